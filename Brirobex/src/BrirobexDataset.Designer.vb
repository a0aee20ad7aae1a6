Option Strict Off
Option Explicit On

''' <summary>
''' The program's typed DataSet: the tables, columns and relations that the forms bind to and the
''' TableAdapters of Brirobex.BrirobexDatasetTableAdapters fill and update.
''' </summary>
<Global.System.Serializable(), _
 Global.System.ComponentModel.DesignerCategoryAttribute("code"), _
 Global.System.ComponentModel.ToolboxItem(True)> _
Partial Public Class BrirobexDataset
    Inherits Global.System.Data.DataSet

    Public Sub New()
        MyBase.New()
        Me.DataSetName = "BrirobexDataset"
        Me.Tables.AddRange(New Global.System.Data.DataTable() { _
            New ABRVDOCSDataTable(), _
            New AGRAVAMENTOS_LINHADataTable(), _
            New ARMAZENSDataTable(), _
            New BANCOSDataTable(), _
            New CATEGORIASDataTable(), _
            New CAVALETESDataTable(), _
            New CLIENTESDataTable(), _
            New COND_PAGAMENTODataTable(), _
            New CONFIGURACOESDataTable(), _
            New CONTACTOSDataTable(), _
            New CONTAS_SNCDataTable(), _
            New CORESDataTable(), _
            New DELETEPASSDataTable(), _
            New DEPARTAMENTOSDataTable(), _
            New DESCONTOS_CLIENTES_WORKSDataTable(), _
            New Descontos_SubCategoriaDataTable(), _
            New DOCFINAL_CBDataTable(), _
            New DOCFINAL_LNDataTable(), _
            New DOCUMENTO_BDataTable(), _
            New DOCUMENTO_CBDataTable(), _
            New DOCUMENTO_LNDataTable(), _
            New DOCUMENTO_WORK_CBDataTable(), _
            New DOCUMENTO_WORK_LNDataTable(), _
            New DOCUMENTO_WORK_LN_2DataTable(), _
            New DOCUMENTO_WORK_LN_3DataTable(), _
            New EMPRESADataTable(), _
            New EMPRESA1DataTable(), _
            New FABRICANTES_MAQUINASDataTable(), _
            New FORNECEDORESDataTable(), _
            New FUNCIONARIOSDataTable(), _
            New GRUPOS_CLIENTESDataTable(), _
            New ISENCOES_IVADataTable(), _
            New LETRAS_CBDataTable(), _
            New LETRAS_LNDataTable(), _
            New LINHA_MAQUINASDataTable(), _
            New LOTES_LNDataTable(), _
            New LOTES_TEMP_CBDataTable(), _
            New LOTES_TEMP_LNDataTable(), _
            New MAQUINASDataTable(), _
            New MODO_CALCULODataTable(), _
            New ModulosDataTable(), _
            New OBRASDataTable(), _
            New ON_USERSDataTable(), _
            New ORDEM_PROD_MAN_CBDataTable(), _
            New ORDEM_PROD_MAN_LNDataTable(), _
            New ORDEM_WORK_MAN_CBDataTable(), _
            New ORDEM_WORK_MAN_LNDataTable(), _
            New PAGAMENTOS_COMISSOES_CBDataTable(), _
            New PAGAMENTOS_COMISSOES_LNDataTable(), _
            New PAGAMENTO_AUTO_CLI_CBDataTable(), _
            New PAGAMENTO_AUTO_CLI_LNDataTable(), _
            New PAGAMENTO_AUTO_FORN_CBDataTable(), _
            New PAGAMENTO_AUTO_FORN_LNDataTable(), _
            New PAISESDataTable(), _
            New PERFIL_VD_DOCUMENTODataTable(), _
            New PRODUTOSDataTable(), _
            New PRODUTOS_CLIENTESDataTable(), _
            New PRODUTOS_COMPOSTOSDataTable(), _
            New PRODUTOS_FORNECEDORESDataTable(), _
            New RECIBOS_CBDataTable(), _
            New RECIBOS_FOR_CBDataTable(), _
            New RECIBOS_FOR_LNDataTable(), _
            New RECIBOS_LNDataTable(), _
            New SMSSDataTable(), _
            New TALAO_DEPOSITO_CBDataTable(), _
            New TALAO_DEPOSITO_LNDataTable(), _
            New TBPRECOS_CBDataTable(), _
            New TBPRECOS_LNDataTable(), _
            New TIPOS_ARTIGOSDataTable(), _
            New TIPOS_CLIENTEDataTable(), _
            New TIPOS_DESCONTOSDataTable(), _
            New TIPOS_DOCUMENTOSDataTable(), _
            New TIPOS_IVADataTable(), _
            New TIPOS_PRODUTOSDataTable(), _
            New TIPOS_PRODUTOS_INVENTARIODataTable(), _
            New TIPOS_TRANSFORMDataTable(), _
            New TIPO_MOEDADataTable(), _
            New TIPO_RAPPELDataTable(), _
            New TRANSFORM_CBDataTable(), _
            New TRANSFORM_LNDataTable(), _
            New UMEDIDADataTable(), _
            New VIATURASDataTable(), _
            New ZONASDataTable()})
        Me.AddRelation("Descontos_SubCategoria_CLIENTES", "CLIENTES", "Codigo_Manual", "Descontos_SubCategoria", "CodCliente")
        Me.AddRelation("FK_ORDEM_WOR_Codig_FT", "DOCUMENTO_WORK_CB", "Codigo_Auto", "DOCUMENTO_WORK_LN", "Codigo")
        Me.AddRelation("FK_PAGAMENTOS_COMISSOES_LN_PAGAMENTOS_COMISSOES_CB", "PAGAMENTOS_COMISSOES_CB", "Id", "PAGAMENTOS_COMISSOES_LN", "Codigo")
        Me.AddRelation("FK_TBPRECOS_LN_TBPRECOS_CB", "TBPRECOS_CB", "ID", "TBPRECOS_LN", "Id_CB")
        Me.AddRelation("FK_TRANSFORM_LN_TRANSFORM_CB", "TRANSFORM_CB", "CodigoCB", "TRANSFORM_LN", "CodigoCB")
        Me.AddRelation("FK__DOCUMENTO_B_Codigo", "DOCUMENTO_CB", "Codigo_Auto", "DOCUMENTO_B", "Codigo")
        Me.AddRelation("FK__DOCUMENTO_LN_DOCUMENTO_CB", "DOCUMENTO_CB", "Codigo_Auto", "DOCUMENTO_LN", "Codigo")
        Me.AddRelation("FK__ORDEM_PRO__Codig__3A179ED3", "ORDEM_PROD_MAN_CB", "Codigo_Auto", "ORDEM_PROD_MAN_LN", "Codigo")
        Me.AddRelation("FK__PAGAMENTO__Codig__1FB8AE52", "PAGAMENTO_AUTO_FORN_CB", "Codigo_Auto", "PAGAMENTO_AUTO_FORN_LN", "Codigo")
        Me.AddRelation("FK__PAGAMENTO__Codig__7A72E661", "PAGAMENTO_AUTO_CLI_CB", "Codigo_Auto", "PAGAMENTO_AUTO_CLI_LN", "Codigo")
        Me.AddRelation("FK__PERFIL_VD__Codigo", "DOCUMENTO_LN", "Codigo_Auto", "PERFIL_VD_DOCUMENTO", "Codigo")
        Me.AddRelation("FK__PRODUTOS___CodPr__190BB0C3", "PRODUTOS", "Cod_Auto", "PRODUTOS_FORNECEDORES", "CodPrdAuto")
        Me.AddRelation("LETRAS_CB_LETRAS_LN", "LETRAS_CB", "ID", "LETRAS_LN", "ID_CB")
        Me.AddRelation("PRODUTOS_CLIENTES_PRODUTOS", "PRODUTOS", "Codigo", "PRODUTOS_CLIENTES", "CodProduto")
        Me.AddRelation("PRODUTOS_PRODUTOS_COMPOSTOS", "PRODUTOS", "Codigo", "PRODUTOS_COMPOSTOS", "CodProd")
    End Sub

    Public ReadOnly Property ABRVDOCS() As ABRVDOCSDataTable
        Get
            Return CType(Me.Tables("ABRVDOCS"), ABRVDOCSDataTable)
        End Get
    End Property

    Public ReadOnly Property AGRAVAMENTOS_LINHA() As AGRAVAMENTOS_LINHADataTable
        Get
            Return CType(Me.Tables("AGRAVAMENTOS_LINHA"), AGRAVAMENTOS_LINHADataTable)
        End Get
    End Property

    Public ReadOnly Property ARMAZENS() As ARMAZENSDataTable
        Get
            Return CType(Me.Tables("ARMAZENS"), ARMAZENSDataTable)
        End Get
    End Property

    Public ReadOnly Property BANCOS() As BANCOSDataTable
        Get
            Return CType(Me.Tables("BANCOS"), BANCOSDataTable)
        End Get
    End Property

    Public ReadOnly Property CATEGORIAS() As CATEGORIASDataTable
        Get
            Return CType(Me.Tables("CATEGORIAS"), CATEGORIASDataTable)
        End Get
    End Property

    Public ReadOnly Property CAVALETES() As CAVALETESDataTable
        Get
            Return CType(Me.Tables("CAVALETES"), CAVALETESDataTable)
        End Get
    End Property

    Public ReadOnly Property CLIENTES() As CLIENTESDataTable
        Get
            Return CType(Me.Tables("CLIENTES"), CLIENTESDataTable)
        End Get
    End Property

    Public ReadOnly Property COND_PAGAMENTO() As COND_PAGAMENTODataTable
        Get
            Return CType(Me.Tables("COND_PAGAMENTO"), COND_PAGAMENTODataTable)
        End Get
    End Property

    Public ReadOnly Property CONFIGURACOES() As CONFIGURACOESDataTable
        Get
            Return CType(Me.Tables("CONFIGURACOES"), CONFIGURACOESDataTable)
        End Get
    End Property

    Public ReadOnly Property CONTACTOS() As CONTACTOSDataTable
        Get
            Return CType(Me.Tables("CONTACTOS"), CONTACTOSDataTable)
        End Get
    End Property

    Public ReadOnly Property CONTAS_SNC() As CONTAS_SNCDataTable
        Get
            Return CType(Me.Tables("CONTAS_SNC"), CONTAS_SNCDataTable)
        End Get
    End Property

    Public ReadOnly Property CORES() As CORESDataTable
        Get
            Return CType(Me.Tables("CORES"), CORESDataTable)
        End Get
    End Property

    Public ReadOnly Property DELETEPASS() As DELETEPASSDataTable
        Get
            Return CType(Me.Tables("DELETEPASS"), DELETEPASSDataTable)
        End Get
    End Property

    Public ReadOnly Property DEPARTAMENTOS() As DEPARTAMENTOSDataTable
        Get
            Return CType(Me.Tables("DEPARTAMENTOS"), DEPARTAMENTOSDataTable)
        End Get
    End Property

    Public ReadOnly Property DESCONTOS_CLIENTES_WORKS() As DESCONTOS_CLIENTES_WORKSDataTable
        Get
            Return CType(Me.Tables("DESCONTOS_CLIENTES_WORKS"), DESCONTOS_CLIENTES_WORKSDataTable)
        End Get
    End Property

    Public ReadOnly Property Descontos_SubCategoria() As Descontos_SubCategoriaDataTable
        Get
            Return CType(Me.Tables("Descontos_SubCategoria"), Descontos_SubCategoriaDataTable)
        End Get
    End Property

    Public ReadOnly Property DOCFINAL_CB() As DOCFINAL_CBDataTable
        Get
            Return CType(Me.Tables("DOCFINAL_CB"), DOCFINAL_CBDataTable)
        End Get
    End Property

    Public ReadOnly Property DOCFINAL_LN() As DOCFINAL_LNDataTable
        Get
            Return CType(Me.Tables("DOCFINAL_LN"), DOCFINAL_LNDataTable)
        End Get
    End Property

    Public ReadOnly Property DOCUMENTO_B() As DOCUMENTO_BDataTable
        Get
            Return CType(Me.Tables("DOCUMENTO_B"), DOCUMENTO_BDataTable)
        End Get
    End Property

    Public ReadOnly Property DOCUMENTO_CB() As DOCUMENTO_CBDataTable
        Get
            Return CType(Me.Tables("DOCUMENTO_CB"), DOCUMENTO_CBDataTable)
        End Get
    End Property

    Public ReadOnly Property DOCUMENTO_LN() As DOCUMENTO_LNDataTable
        Get
            Return CType(Me.Tables("DOCUMENTO_LN"), DOCUMENTO_LNDataTable)
        End Get
    End Property

    Public ReadOnly Property DOCUMENTO_WORK_CB() As DOCUMENTO_WORK_CBDataTable
        Get
            Return CType(Me.Tables("DOCUMENTO_WORK_CB"), DOCUMENTO_WORK_CBDataTable)
        End Get
    End Property

    Public ReadOnly Property DOCUMENTO_WORK_LN() As DOCUMENTO_WORK_LNDataTable
        Get
            Return CType(Me.Tables("DOCUMENTO_WORK_LN"), DOCUMENTO_WORK_LNDataTable)
        End Get
    End Property

    Public ReadOnly Property DOCUMENTO_WORK_LN_2() As DOCUMENTO_WORK_LN_2DataTable
        Get
            Return CType(Me.Tables("DOCUMENTO_WORK_LN_2"), DOCUMENTO_WORK_LN_2DataTable)
        End Get
    End Property

    Public ReadOnly Property DOCUMENTO_WORK_LN_3() As DOCUMENTO_WORK_LN_3DataTable
        Get
            Return CType(Me.Tables("DOCUMENTO_WORK_LN_3"), DOCUMENTO_WORK_LN_3DataTable)
        End Get
    End Property

    Public ReadOnly Property EMPRESA() As EMPRESADataTable
        Get
            Return CType(Me.Tables("EMPRESA"), EMPRESADataTable)
        End Get
    End Property

    Public ReadOnly Property EMPRESA1() As EMPRESA1DataTable
        Get
            Return CType(Me.Tables("EMPRESA1"), EMPRESA1DataTable)
        End Get
    End Property

    Public ReadOnly Property FABRICANTES_MAQUINAS() As FABRICANTES_MAQUINASDataTable
        Get
            Return CType(Me.Tables("FABRICANTES_MAQUINAS"), FABRICANTES_MAQUINASDataTable)
        End Get
    End Property

    Public ReadOnly Property FORNECEDORES() As FORNECEDORESDataTable
        Get
            Return CType(Me.Tables("FORNECEDORES"), FORNECEDORESDataTable)
        End Get
    End Property

    Public ReadOnly Property FUNCIONARIOS() As FUNCIONARIOSDataTable
        Get
            Return CType(Me.Tables("FUNCIONARIOS"), FUNCIONARIOSDataTable)
        End Get
    End Property

    Public ReadOnly Property GRUPOS_CLIENTES() As GRUPOS_CLIENTESDataTable
        Get
            Return CType(Me.Tables("GRUPOS_CLIENTES"), GRUPOS_CLIENTESDataTable)
        End Get
    End Property

    Public ReadOnly Property ISENCOES_IVA() As ISENCOES_IVADataTable
        Get
            Return CType(Me.Tables("ISENCOES_IVA"), ISENCOES_IVADataTable)
        End Get
    End Property

    Public ReadOnly Property LETRAS_CB() As LETRAS_CBDataTable
        Get
            Return CType(Me.Tables("LETRAS_CB"), LETRAS_CBDataTable)
        End Get
    End Property

    Public ReadOnly Property LETRAS_LN() As LETRAS_LNDataTable
        Get
            Return CType(Me.Tables("LETRAS_LN"), LETRAS_LNDataTable)
        End Get
    End Property

    Public ReadOnly Property LINHA_MAQUINAS() As LINHA_MAQUINASDataTable
        Get
            Return CType(Me.Tables("LINHA_MAQUINAS"), LINHA_MAQUINASDataTable)
        End Get
    End Property

    Public ReadOnly Property LOTES_LN() As LOTES_LNDataTable
        Get
            Return CType(Me.Tables("LOTES_LN"), LOTES_LNDataTable)
        End Get
    End Property

    Public ReadOnly Property LOTES_TEMP_CB() As LOTES_TEMP_CBDataTable
        Get
            Return CType(Me.Tables("LOTES_TEMP_CB"), LOTES_TEMP_CBDataTable)
        End Get
    End Property

    Public ReadOnly Property LOTES_TEMP_LN() As LOTES_TEMP_LNDataTable
        Get
            Return CType(Me.Tables("LOTES_TEMP_LN"), LOTES_TEMP_LNDataTable)
        End Get
    End Property

    Public ReadOnly Property MAQUINAS() As MAQUINASDataTable
        Get
            Return CType(Me.Tables("MAQUINAS"), MAQUINASDataTable)
        End Get
    End Property

    Public ReadOnly Property MODO_CALCULO() As MODO_CALCULODataTable
        Get
            Return CType(Me.Tables("MODO_CALCULO"), MODO_CALCULODataTable)
        End Get
    End Property

    Public ReadOnly Property Modulos() As ModulosDataTable
        Get
            Return CType(Me.Tables("Modulos"), ModulosDataTable)
        End Get
    End Property

    Public ReadOnly Property OBRAS() As OBRASDataTable
        Get
            Return CType(Me.Tables("OBRAS"), OBRASDataTable)
        End Get
    End Property

    Public ReadOnly Property ON_USERS() As ON_USERSDataTable
        Get
            Return CType(Me.Tables("ON_USERS"), ON_USERSDataTable)
        End Get
    End Property

    Public ReadOnly Property ORDEM_PROD_MAN_CB() As ORDEM_PROD_MAN_CBDataTable
        Get
            Return CType(Me.Tables("ORDEM_PROD_MAN_CB"), ORDEM_PROD_MAN_CBDataTable)
        End Get
    End Property

    Public ReadOnly Property ORDEM_PROD_MAN_LN() As ORDEM_PROD_MAN_LNDataTable
        Get
            Return CType(Me.Tables("ORDEM_PROD_MAN_LN"), ORDEM_PROD_MAN_LNDataTable)
        End Get
    End Property

    Public ReadOnly Property ORDEM_WORK_MAN_CB() As ORDEM_WORK_MAN_CBDataTable
        Get
            Return CType(Me.Tables("ORDEM_WORK_MAN_CB"), ORDEM_WORK_MAN_CBDataTable)
        End Get
    End Property

    Public ReadOnly Property ORDEM_WORK_MAN_LN() As ORDEM_WORK_MAN_LNDataTable
        Get
            Return CType(Me.Tables("ORDEM_WORK_MAN_LN"), ORDEM_WORK_MAN_LNDataTable)
        End Get
    End Property

    Public ReadOnly Property PAGAMENTOS_COMISSOES_CB() As PAGAMENTOS_COMISSOES_CBDataTable
        Get
            Return CType(Me.Tables("PAGAMENTOS_COMISSOES_CB"), PAGAMENTOS_COMISSOES_CBDataTable)
        End Get
    End Property

    Public ReadOnly Property PAGAMENTOS_COMISSOES_LN() As PAGAMENTOS_COMISSOES_LNDataTable
        Get
            Return CType(Me.Tables("PAGAMENTOS_COMISSOES_LN"), PAGAMENTOS_COMISSOES_LNDataTable)
        End Get
    End Property

    Public ReadOnly Property PAGAMENTO_AUTO_CLI_CB() As PAGAMENTO_AUTO_CLI_CBDataTable
        Get
            Return CType(Me.Tables("PAGAMENTO_AUTO_CLI_CB"), PAGAMENTO_AUTO_CLI_CBDataTable)
        End Get
    End Property

    Public ReadOnly Property PAGAMENTO_AUTO_CLI_LN() As PAGAMENTO_AUTO_CLI_LNDataTable
        Get
            Return CType(Me.Tables("PAGAMENTO_AUTO_CLI_LN"), PAGAMENTO_AUTO_CLI_LNDataTable)
        End Get
    End Property

    Public ReadOnly Property PAGAMENTO_AUTO_FORN_CB() As PAGAMENTO_AUTO_FORN_CBDataTable
        Get
            Return CType(Me.Tables("PAGAMENTO_AUTO_FORN_CB"), PAGAMENTO_AUTO_FORN_CBDataTable)
        End Get
    End Property

    Public ReadOnly Property PAGAMENTO_AUTO_FORN_LN() As PAGAMENTO_AUTO_FORN_LNDataTable
        Get
            Return CType(Me.Tables("PAGAMENTO_AUTO_FORN_LN"), PAGAMENTO_AUTO_FORN_LNDataTable)
        End Get
    End Property

    Public ReadOnly Property PAISES() As PAISESDataTable
        Get
            Return CType(Me.Tables("PAISES"), PAISESDataTable)
        End Get
    End Property

    Public ReadOnly Property PERFIL_VD_DOCUMENTO() As PERFIL_VD_DOCUMENTODataTable
        Get
            Return CType(Me.Tables("PERFIL_VD_DOCUMENTO"), PERFIL_VD_DOCUMENTODataTable)
        End Get
    End Property

    Public ReadOnly Property PRODUTOS() As PRODUTOSDataTable
        Get
            Return CType(Me.Tables("PRODUTOS"), PRODUTOSDataTable)
        End Get
    End Property

    Public ReadOnly Property PRODUTOS_CLIENTES() As PRODUTOS_CLIENTESDataTable
        Get
            Return CType(Me.Tables("PRODUTOS_CLIENTES"), PRODUTOS_CLIENTESDataTable)
        End Get
    End Property

    Public ReadOnly Property PRODUTOS_COMPOSTOS() As PRODUTOS_COMPOSTOSDataTable
        Get
            Return CType(Me.Tables("PRODUTOS_COMPOSTOS"), PRODUTOS_COMPOSTOSDataTable)
        End Get
    End Property

    Public ReadOnly Property PRODUTOS_FORNECEDORES() As PRODUTOS_FORNECEDORESDataTable
        Get
            Return CType(Me.Tables("PRODUTOS_FORNECEDORES"), PRODUTOS_FORNECEDORESDataTable)
        End Get
    End Property

    Public ReadOnly Property RECIBOS_CB() As RECIBOS_CBDataTable
        Get
            Return CType(Me.Tables("RECIBOS_CB"), RECIBOS_CBDataTable)
        End Get
    End Property

    Public ReadOnly Property RECIBOS_FOR_CB() As RECIBOS_FOR_CBDataTable
        Get
            Return CType(Me.Tables("RECIBOS_FOR_CB"), RECIBOS_FOR_CBDataTable)
        End Get
    End Property

    Public ReadOnly Property RECIBOS_FOR_LN() As RECIBOS_FOR_LNDataTable
        Get
            Return CType(Me.Tables("RECIBOS_FOR_LN"), RECIBOS_FOR_LNDataTable)
        End Get
    End Property

    Public ReadOnly Property RECIBOS_LN() As RECIBOS_LNDataTable
        Get
            Return CType(Me.Tables("RECIBOS_LN"), RECIBOS_LNDataTable)
        End Get
    End Property

    Public ReadOnly Property SMSS() As SMSSDataTable
        Get
            Return CType(Me.Tables("SMSS"), SMSSDataTable)
        End Get
    End Property

    Public ReadOnly Property TALAO_DEPOSITO_CB() As TALAO_DEPOSITO_CBDataTable
        Get
            Return CType(Me.Tables("TALAO_DEPOSITO_CB"), TALAO_DEPOSITO_CBDataTable)
        End Get
    End Property

    Public ReadOnly Property TALAO_DEPOSITO_LN() As TALAO_DEPOSITO_LNDataTable
        Get
            Return CType(Me.Tables("TALAO_DEPOSITO_LN"), TALAO_DEPOSITO_LNDataTable)
        End Get
    End Property

    Public ReadOnly Property TBPRECOS_CB() As TBPRECOS_CBDataTable
        Get
            Return CType(Me.Tables("TBPRECOS_CB"), TBPRECOS_CBDataTable)
        End Get
    End Property

    Public ReadOnly Property TBPRECOS_LN() As TBPRECOS_LNDataTable
        Get
            Return CType(Me.Tables("TBPRECOS_LN"), TBPRECOS_LNDataTable)
        End Get
    End Property

    Public ReadOnly Property TIPOS_ARTIGOS() As TIPOS_ARTIGOSDataTable
        Get
            Return CType(Me.Tables("TIPOS_ARTIGOS"), TIPOS_ARTIGOSDataTable)
        End Get
    End Property

    Public ReadOnly Property TIPOS_CLIENTE() As TIPOS_CLIENTEDataTable
        Get
            Return CType(Me.Tables("TIPOS_CLIENTE"), TIPOS_CLIENTEDataTable)
        End Get
    End Property

    Public ReadOnly Property TIPOS_DESCONTOS() As TIPOS_DESCONTOSDataTable
        Get
            Return CType(Me.Tables("TIPOS_DESCONTOS"), TIPOS_DESCONTOSDataTable)
        End Get
    End Property

    Public ReadOnly Property TIPOS_DOCUMENTOS() As TIPOS_DOCUMENTOSDataTable
        Get
            Return CType(Me.Tables("TIPOS_DOCUMENTOS"), TIPOS_DOCUMENTOSDataTable)
        End Get
    End Property

    Public ReadOnly Property TIPOS_IVA() As TIPOS_IVADataTable
        Get
            Return CType(Me.Tables("TIPOS_IVA"), TIPOS_IVADataTable)
        End Get
    End Property

    Public ReadOnly Property TIPOS_PRODUTOS() As TIPOS_PRODUTOSDataTable
        Get
            Return CType(Me.Tables("TIPOS_PRODUTOS"), TIPOS_PRODUTOSDataTable)
        End Get
    End Property

    Public ReadOnly Property TIPOS_PRODUTOS_INVENTARIO() As TIPOS_PRODUTOS_INVENTARIODataTable
        Get
            Return CType(Me.Tables("TIPOS_PRODUTOS_INVENTARIO"), TIPOS_PRODUTOS_INVENTARIODataTable)
        End Get
    End Property

    Public ReadOnly Property TIPOS_TRANSFORM() As TIPOS_TRANSFORMDataTable
        Get
            Return CType(Me.Tables("TIPOS_TRANSFORM"), TIPOS_TRANSFORMDataTable)
        End Get
    End Property

    Public ReadOnly Property TIPO_MOEDA() As TIPO_MOEDADataTable
        Get
            Return CType(Me.Tables("TIPO_MOEDA"), TIPO_MOEDADataTable)
        End Get
    End Property

    Public ReadOnly Property TIPO_RAPPEL() As TIPO_RAPPELDataTable
        Get
            Return CType(Me.Tables("TIPO_RAPPEL"), TIPO_RAPPELDataTable)
        End Get
    End Property

    Public ReadOnly Property TRANSFORM_CB() As TRANSFORM_CBDataTable
        Get
            Return CType(Me.Tables("TRANSFORM_CB"), TRANSFORM_CBDataTable)
        End Get
    End Property

    Public ReadOnly Property TRANSFORM_LN() As TRANSFORM_LNDataTable
        Get
            Return CType(Me.Tables("TRANSFORM_LN"), TRANSFORM_LNDataTable)
        End Get
    End Property

    Public ReadOnly Property UMEDIDA() As UMEDIDADataTable
        Get
            Return CType(Me.Tables("UMEDIDA"), UMEDIDADataTable)
        End Get
    End Property

    Public ReadOnly Property VIATURAS() As VIATURASDataTable
        Get
            Return CType(Me.Tables("VIATURAS"), VIATURASDataTable)
        End Get
    End Property

    Public ReadOnly Property ZONAS() As ZONASDataTable
        Get
            Return CType(Me.Tables("ZONAS"), ZONASDataTable)
        End Get
    End Property

    Public Class ABRVDOCSDataTable
        Inherits TypedTable
        Public Sub New()
            MyBase.New("ABRVDOCS", "ID:i+ InsAno:b OrdProdMan:s OrdProdMan_C:s OrdProdMan_CP:s Pag_Auto_CP:i")
        End Sub
    End Class

    Public Class AGRAVAMENTOS_LINHADataTable
        Inherits TypedTable
        Public Sub New()
            MyBase.New("AGRAVAMENTOS_LINHA", "Codigo_Auto:l+ Codigo:l Descricao:s Valor:d Metodo:s")
        End Sub
    End Class

    Public Class ARMAZENSDataTable
        Inherits TypedTable
        Public Sub New()
            MyBase.New("ARMAZENS", "Cod_Armazem:s* Descricao:s")
        End Sub
    End Class

    Public Class BANCOSDataTable
        Inherits TypedTable
        Public Sub New()
            MyBase.New("BANCOS", "ID:i+ Nome:s Agencia:s NumConta:s NIB:s IBAN:s SWIFT:s Activo:b SEPA:b")
        End Sub
    End Class

    Public Class CATEGORIASDataTable
        Inherits TypedTable
        Public Sub New()
            MyBase.New("CATEGORIAS", "Cod_Categoria:i+ Descricao:s")
        End Sub
    End Class

    Public Class CAVALETESDataTable
        Inherits TypedTable
        Public Sub New()
            MyBase.New("CAVALETES", "Cod_Cavalete:s* Descricao:s Armazem:s Profundidade:i")
        End Sub
    End Class

    Public Class CLIENTESDataTable
        Inherits TypedTable
        Public Sub New()
            MyBase.New("CLIENTES", "Codigo:l+ Codigo_Manual:s Nome_Cliente:s Nome_Firma:s Morada:s Localidade:s Cod_Postal:s " &
                "Cidade:s Distrito:s Email:s Telefone_1:s Telefone_2:s Telemovel:s Fax:s Morada_2:s " &
                "Localidade_2:s Cod_Postal_2:s Cidade_2:s Distrito_2:s Morada_3:s Localidade_3:s Cod_Postal_3:s " &
                "Cidade_3:s Distrito_3:s Pais_3:s Contacto:s Data_Criacao:t Criado_por:s Pais:s Moeda:s Activo:b " &
                "Nome_Banco:s NIB:s Morada_Banco:s Localidade_Banco:s Cod_Postal_Banco:s Distrito_Banco:s IBAN:s " &
                "SWIFT:s Grupo_Clientes:y Pagamento:s Tipo_Rappel:s Limite_Credito:d Preco_Grossista:b " &
                "Dias_Pagamento:h Desconto_PP:d Tipo_Cliente:y=2 Tipo_IVA:s Serie_Facturas:s NCopias:y Nacional:b " &
                "Estrangeiro:b Desconto_1:d Desconto_2:d Desconto_3:d ClientePP:b www:s Zona_Cliente:i NIF:s " &
                "Tb_Precos:l SelfBillingIndicator:i RIsencao:s DescVS:d DescVD:d DescVT:d DescPC:d DescVTp:d " &
                "Observacoes:s VEND:s Percent_Retencao:d DataSEPA:t IdSepa:s ContratoSEPA:b Mandato_SEPA:s " &
                "Email_Cobr_Diario:b Emal_Cobranca:b PagAtrasoBloqueiaDocs:b")
        End Sub
    End Class

    Public Class COND_PAGAMENTODataTable
        Inherits TypedTable
        Public Sub New()
            MyBase.New("COND_PAGAMENTO", "Codigo:s* Descricao:s")
        End Sub
    End Class

    Public Class CONFIGURACOESDataTable
        Inherits TypedTable
        Public Sub New()
            MyBase.New("CONFIGURACOES", "ID:i+ Usar_Planning:b Usar_Agravamentos:b AgrDimensionaisMin:d Ins_Abrev_Docs:b Ins_Ano_Docs:b " &
                "Var_Peso_Vidro:d Vd_Duplo_Preco_Base:d AllowZcut:b Forca_Vertical:b Mostra_Medidas:b " &
                "Mostra_Posicao:b Mostra_OP:b Maquina_Esquerda:b Forca_Horizontal:b Horizontal_Vertical:b " &
                "Maquina_Direita:b Forca_Tamanho:b AgrEnergetico:d Mostra_Numeracao:b Vd_Duplo_Base:s " &
                "Caixa_base:s LocReports:s LocReportsExpress:s Vd_Triplo_Base:s Caixa_Trp_Base:s " &
                "Vd_Trp_Preco_Base:d ArtigoLivre:s LigarContabilidade:b AreaVSmin:d AreaVTmin:d ExportCurso:b " &
                "Actualiza_Automatico:b BuildID:s Pasta_Actual:s dta:s dtv:s dti:s Desbloquear:s " &
                "DesbloqueiaCurso:b Contabilidade:s ContPath:s Controla_Stock_Compra:b SDLotes:b PrintDocSeccao:b " &
                "PCorte:b PDuplo:b PTempera:b VID:s strInforap:s GravaCurso:b IIO:b ArredondaCM:b TConhece:b " &
                "MinTemperado:d AgrAMVS:i LimAgrAMVS:d AgrAMVD:i LimAgrAMVD:d AgrAMVT:i LimAgrAMVT:d AgrAMVTMP:i " &
                "LimAgrAMVTMP:d AgravaWorks:b DescontosTotais:b AgravaAcum:b ArredondaCmWorks:b GravaLinhaCurso:b " &
                "DescontosTProd:b PrintOPT:b PdfPrinter:s CreditPass:s DesbloqueiaCliente:s AreaMinPrecoBase:b " &
                "BloqCliAutoLmCredito:b PassConfs:s PassEditDoc:s Corta_Vidros_Extra:b Usar_Lote_Interno:b " &
                "Percent_Extra:i CEmitir:s ImgProds:s FS_Paga:b CGuiasWBS:b SubUserAT:s SubUserATpwd:s " &
                "PWDCertPFX:s SMTP:s FROMEMAIL:s USERNAME:s USERPASS:s EMAILNOTIFICAR:s NOTIFICACHEQUES:s " &
                "NOTIFICALETRAS:s BD_updateServer:s BD_updateFileName:s BD_changesFileName:s BD_updateUserName:s " &
                "BD_updatePassword:s EMAILNOTIFICARSEPA:s COBRADIARIO:s CobrancasDiarias:b " &
                "Pasta_Emails_Enviados:s CobraSemanal:s CobrancasSemanais:b")
        End Sub
    End Class

    Public Class CONTACTOSDataTable
        Inherits TypedTable
        Public Sub New()
            MyBase.New("CONTACTOS", "")
        End Sub
    End Class

    Public Class CONTAS_SNCDataTable
        Inherits TypedTable
        Public Sub New()
            MyBase.New("CONTAS_SNC", "")
        End Sub
    End Class

    Public Class CORESDataTable
        Inherits TypedTable
        Public Sub New()
            MyBase.New("CORES", "Cod_Cor:i+ Desc_Cor:s")
        End Sub
    End Class

    Public Class DELETEPASSDataTable
        Inherits TypedTable
        Public Sub New()
            MyBase.New("DELETEPASS", "DELPASS:s")
        End Sub
    End Class

    Public Class DEPARTAMENTOSDataTable
        Inherits TypedTable
        Public Sub New()
            MyBase.New("DEPARTAMENTOS", "Codigo:i+ Descricao:s")
        End Sub
    End Class

    Public Class DESCONTOS_CLIENTES_WORKSDataTable
        Inherits TypedTable
        Public Sub New()
            MyBase.New("DESCONTOS_CLIENTES_WORKS", "")
        End Sub
    End Class

    Public Class Descontos_SubCategoriaDataTable
        Inherits TypedTable
        Public Sub New()
            MyBase.New("Descontos_SubCategoria", "ID:i+ CodCliente:s Categoria:s SubCategoria:s Desconto:d")
        End Sub
    End Class

    Public Class DOCFINAL_CBDataTable
        Inherits TypedTable
        Public Sub New()
            MyBase.New("DOCFINAL_CB", "Codigo_Auto:l+ Codigo:s Tipo_Doc:i DataEmissao:t Cod_Cliente:s")
        End Sub
    End Class

    Public Class DOCFINAL_LNDataTable
        Inherits TypedTable
        Public Sub New()
            MyBase.New("DOCFINAL_LN", "Codigo_Auto:l+ Codigo:l")
        End Sub
    End Class

    Public Class DOCUMENTO_BDataTable
        Inherits TypedTable
        Public Sub New()
            MyBase.New("DOCUMENTO_B", "Codigo_Auto:l+ Codigo:l")
        End Sub
    End Class

    Public Class DOCUMENTO_CBDataTable
        Inherits TypedTable
        Public Sub New()
            MyBase.New("DOCUMENTO_CB", "Codigo_Auto:l+ Codigo:s Tipo_Doc:i Serie:s DataEmissao:t Cod_Cliente:s Nome_Cliente:s Nome:s " &
                "Morada:s Localidade:s Cod_Postal:s Cidade:s Pais:s NIF:s Requisicao:s Cond_Pagamento:s " &
                "Vendedor:i Viatura:s Cod_Obra:s Data_Pedido:t Data_Entrega:t Data_Carga:t Hora_Carga:s " &
                "Local_Carga:s Local_Descarga:s CodDocFor:s DataDocFor:t TipoDespesa:s CodDEV:s CodEMP:s CodENC:s " &
                "CodFT:s CodGRM:s CodGT:s CodGTO:s CodNTC:s CodNTD:s CodOP:s CodOPM:s CodOPMT:s CodOPNC:s " &
                "CodORC:s CodRecibo:s CodVND:s Cod_NC:s Export_DEV:b Export_EMP:b Export_ENC:b Export_FT:b " &
                "Export_GRM:b Export_GT:b Export_GTO:b Export_NC:b Export_NTC:b Export_NTD:b Export_OP:b " &
                "Export_OPM:b Export_OPMT:b Export_OPNC:b Export_ORC:b Export_VND:b Emitir:b Executing:b Pronto:b " &
                "OPrinted:b Optimizado:b Mesmo_Destino:b SEPA:b EmailSEPA:b FicheiroSEPA:b Desconto_PP:b DescontosGlobais:b InEdit:b " &
                "InvoiceStatus:s N_Linhas:i Area_Total:d AreaOptz:d Peso_Total:d Total_PC:d Total_VD:d " &
                "AgrvEnergetico:d CstTransp:d Descontos:d PercentDescontoGlobal:d PercentDescontoPP:d " &
                "ValorDescPP:d Valor_Base:d ValorTotal:d ValorIva:d GrandTotal:d Percent_Retencao:d " &
                "Valor_Retencao:d Total_Sem_Retencao:d CBarras:s Criado:s Modificado:s Observacoes:s " &
                "ObservInternas:s IMG:s!")
        End Sub
    End Class

    Public Class DOCUMENTO_LNDataTable
        Inherits TypedTable
        Public Sub New()
            MyBase.New("DOCUMENTO_LN", "Codigo_Auto:l+ Codigo:l Linha:i TpProd:s Cod_Prod:s Descricao:s Referencia:s Requisicao:s " &
                "CBarras:s UMedida:s Quantidade:d Largura:d Altura:d Area:d Area_Unit:d AreaOptz:d Peso_Unit:d " &
                "Peso_TL:d Preco_Unit:d Preco_M2:d Preco_Total:d PrecoBase:d Desconto_1:d Desconto_2:d " &
                "Desconto_3:d Descontos:d Taxa_Iva:d Valor_Iva:d RIsencao:s MdCalc:i ChMdCalc:b PrecoManual:b " &
                "Prioritario:b Optimizado:b Optimizado2:b Optimizado3:b CodFornecedor:s Ref_Forn:s Cod_Prod_Dp:s " &
                "Cod_Prod_Trp:s CaixaDp:s CaixaTrp:s ValorCXDP:d ValorCXTP:d Valor1:d Valor2:d Valor3:d " &
                "ArestaMM:d NArestasAlt:i NArestasLarg:i NPerfilAlt:i NPerfilLarg:i Forma:s Instalacao:s Notas:s " &
                "CodWork:s CPrdDesc:s QtCPrd:d QuantProduzir:d")
        End Sub
    End Class

    Public Class DOCUMENTO_WORK_CBDataTable
        Inherits TypedTable
        Public Sub New()
            MyBase.New("DOCUMENTO_WORK_CB", "Codigo_Auto:l+")
        End Sub
    End Class

    Public Class DOCUMENTO_WORK_LNDataTable
        Inherits TypedTable
        Public Sub New()
            MyBase.New("DOCUMENTO_WORK_LN", "Codigo_Auto:l+ Codigo:l CodLinhaDocumento:l")
        End Sub
    End Class

    Public Class DOCUMENTO_WORK_LN_2DataTable
        Inherits TypedTable
        Public Sub New()
            MyBase.New("DOCUMENTO_WORK_LN_2", "Codigo_Auto:l+ CodLinhaDocumento:l")
        End Sub
    End Class

    Public Class DOCUMENTO_WORK_LN_3DataTable
        Inherits TypedTable
        Public Sub New()
            MyBase.New("DOCUMENTO_WORK_LN_3", "Codigo_Auto:l+ CodLinhaDocumento:l")
        End Sub
    End Class

    Public Class EMPRESADataTable
        Inherits TypedTable
        Public Sub New()
            MyBase.New("EMPRESA", "CompanyID:s* TaxRegistrationNumber:s TaxAccountingBasis:s CompanyName:s AddressDetail:s " &
                "BuildingNumber:s StreetName:s City:s PostalCode:s Region:s Country:s CompanyAddress:s " &
                "FiscalYear:s StartDate:s EndDate:s CurrencyCode:s DateCreated:s TaxEntity:s ProductID:s " &
                "ProductVersion:s HeaderComment:s Telephone:s Fax:s Email:s Website:s AuditFileVersion:s " &
                "HashControl:s")
        End Sub
    End Class

    Public Class EMPRESA1DataTable
        Inherits TypedTable
        Public Sub New()
            MyBase.New("EMPRESA1", "")
        End Sub
    End Class

    Public Class FABRICANTES_MAQUINASDataTable
        Inherits TypedTable
        Public Sub New()
            MyBase.New("FABRICANTES_MAQUINAS", "Codigo_Auto:l+ Descricao:s")
        End Sub
    End Class

    Public Class FORNECEDORESDataTable
        Inherits TypedTable
        Public Sub New()
            MyBase.New("FORNECEDORES", "Codigo:l+ Codigo_Manual:s Nome:s Morada:s Localidade:s Cod_Postal:s Cidade:s Distrito:s Email:s " &
                "Telefone_1:s Telefone_2:s Telemovel:s Fax:s NIF:s Data_Criacao:t Criado_por:s Pais:s Moeda:s " &
                "Pagamento:s Dia_Pagamento:h Activo:b Nome_Banco:s NIB:s Morada_Banco:s Localidade_Banco:s " &
                "Cod_Postal_Banco:s Distrito_Banco:s Regime_IVA:s Serie_Facturas:s NCopias:y Desconto_PP:d " &
                "Percent_IRS_Serie_A:d IBAN:s SWIFT:s Nacional:b Estrangeiro:b Desconto_1:d Desconto_2:d " &
                "Desconto_3:d Contacto:s www:s FornecedorPP:b Observacoes:s SelfBillingIndicator:i RIsencao:s " &
                "observ2:s observ3:s Percent_Retencao:d RIsencaoCode:s")
        End Sub
    End Class

    Public Class FUNCIONARIOSDataTable
        Inherits TypedTable
        Public Sub New()
            MyBase.New("FUNCIONARIOS", "Codigo:i+ Nome:s Apelido:s User_Pass:s Sec_Code:s Nivel:i Departamento:s Morada:s Localidade:s " &
                "Cod_Postal:s Cidade:s Distrito:s Telefone:s Telemovel:s Email:s NIF:s NSS:s IRS_IRC:d " &
                "Nome_Banco:s NIB:s Morada_Banco:s Localidade_Banco:s Cod_Postal_Banco:s Distrito_Banco:s " &
                "Data_Criacao:t Criado_por:s Activo:b Vendedor:b CodContabilistico:i Grupo_Clientes:i " &
                "TComissoes:i Comissao_1:d Comissao_2:d Metodo_Comissao_1:b Metodo_Comissao_2:b " &
                "Metodo_Comissao_3:b Alt_Percent_comissao_1:b Alt_Percent_comissao_2:b Alt_Percent_comissao_3:b " &
                "Calc_Base_Comissao_1:b Calc_Base_Comissao_2:b Foto:x")
        End Sub
    End Class

    Public Class GRUPOS_CLIENTESDataTable
        Inherits TypedTable
        Public Sub New()
            MyBase.New("GRUPOS_CLIENTES", "Codigo:y+ Descricao:s")
        End Sub
    End Class

    Public Class ISENCOES_IVADataTable
        Inherits TypedTable
        Public Sub New()
            MyBase.New("ISENCOES_IVA", "ID:l+ Codigo:s Mencao_Doc:s Norma:s BeginDate:t ExpirationDate:t IsActive:b")
        End Sub
    End Class

    Public Class LETRAS_CBDataTable
        Inherits TypedTable
        Public Sub New()
            MyBase.New("LETRAS_CB", "ID:l+ Codigo:s DataLetra:t DataVencimento:t Valor:d Banco:s Cliente:s Criado:s Modificado:s")
        End Sub
    End Class

    Public Class LETRAS_LNDataTable
        Inherits TypedTable
        Public Sub New()
            MyBase.New("LETRAS_LN", "ID:l+ ID_CB:l Codigo:s DataLetra:t DataVencimento:t Valor:d NumCheque:s BancoCheque:s " &
                "DataCheque:t ValorCheque:d")
        End Sub
    End Class

    Public Class LINHA_MAQUINASDataTable
        Inherits TypedTable
        Public Sub New()
            MyBase.New("LINHA_MAQUINAS", "")
        End Sub
    End Class

    Public Class LOTES_LNDataTable
        Inherits TypedTable
        Public Sub New()
            MyBase.New("LOTES_LN", "")
        End Sub
    End Class

    Public Class LOTES_TEMP_CBDataTable
        Inherits TypedTable
        Public Sub New()
            MyBase.New("LOTES_TEMP_CB", "")
        End Sub
    End Class

    Public Class LOTES_TEMP_LNDataTable
        Inherits TypedTable
        Public Sub New()
            MyBase.New("LOTES_TEMP_LN", "")
        End Sub
    End Class

    Public Class MAQUINASDataTable
        Inherits TypedTable
        Public Sub New()
            MyBase.New("MAQUINAS", "")
        End Sub
    End Class

    Public Class MODO_CALCULODataTable
        Inherits TypedTable
        Public Sub New()
            MyBase.New("MODO_CALCULO", "Cod_Modo:i+ Descricao:s Unid:s")
        End Sub
    End Class

    Public Class ModulosDataTable
        Inherits TypedTable
        Public Sub New()
            MyBase.New("Modulos", "")
        End Sub
    End Class

    Public Class OBRASDataTable
        Inherits TypedTable
        Public Sub New()
            MyBase.New("OBRAS", "Codigo:s* Descricao:s")
        End Sub
    End Class

    Public Class ON_USERSDataTable
        Inherits TypedTable
        Public Sub New()
            MyBase.New("ON_USERS", "ID:i+ Utilizador:s")
        End Sub
    End Class

    Public Class ORDEM_PROD_MAN_CBDataTable
        Inherits TypedTable
        Public Sub New()
            MyBase.New("ORDEM_PROD_MAN_CB", "Codigo_Auto:l+ Codigo:s Cod_Cliente:s Nome_Cliente:s Requisicao:s Data_Pedido:t Data_Entrega:t " &
                "N_Linhas:i Area_Total:d Peso_Total:d Total_PC:d Total_VD:d Executing:b Pronto:b OPrinted:b " &
                "CBarras:s Observacoes:s Modificado:s")
        End Sub
    End Class

    Public Class ORDEM_PROD_MAN_LNDataTable
        Inherits TypedTable
        Public Sub New()
            MyBase.New("ORDEM_PROD_MAN_LN", "Codigo_Auto:l+ Codigo:l Cod_Prod:s Cod_Chapa:s Descricao:s TpProd:s CBarras:s CodWork:s " &
                "Quantidade:d Quant_Desc:d Largura:d Altura:d Area:d Area_Unit:d Peso_Unit:d Peso_TL:d ArestaMM:d " &
                "NArestasAlt:i NArestasLarg:i Executing:b Pronto:b Stock_Descontado:b Notas:s")
        End Sub
    End Class

    Public Class ORDEM_WORK_MAN_CBDataTable
        Inherits TypedTable
        Public Sub New()
            MyBase.New("ORDEM_WORK_MAN_CB", "")
        End Sub
    End Class

    Public Class ORDEM_WORK_MAN_LNDataTable
        Inherits TypedTable
        Public Sub New()
            MyBase.New("ORDEM_WORK_MAN_LN", "")
        End Sub
    End Class

    Public Class PAGAMENTOS_COMISSOES_CBDataTable
        Inherits TypedTable
        Public Sub New()
            MyBase.New("PAGAMENTOS_COMISSOES_CB", "Id:i+ Vendedor:i Data:t Valor_Total:d")
        End Sub
    End Class

    Public Class PAGAMENTOS_COMISSOES_LNDataTable
        Inherits TypedTable
        Public Sub New()
            MyBase.New("PAGAMENTOS_COMISSOES_LN", "Codigo:i CodRec:s Nome_Cliente:s Valor:d Data:t Percentagem:d Comissao:d")
        End Sub
    End Class

    Public Class PAGAMENTO_AUTO_CLI_CBDataTable
        Inherits TypedTable
        Public Sub New()
            MyBase.New("PAGAMENTO_AUTO_CLI_CB", "Codigo_Auto:l+ Codigo:s Cod_Cliente:s Data_Emissao:t Nome_Cliente:s Cheque:b Num_Cheque:s " &
                "Banco:s Numerario:b Transferencia:b Num_Conta_Trf:s Letras:b OPrinted:b Valor_Pagamento:d " &
                "Extenso:s Desconto:d GrandTotal:d Debito:b ENCCONTAS:b DescPercent:b DataCheque:t Credito:d " &
                "CreditoAnterior:d VAtribuido:d PgPConta:b ExportCont:b Documentos:s Modificado:s Literal:s " &
                "Multibanco:b Criado:s Cod_Letra:s NaoReconciliado:d")
        End Sub
    End Class

    Public Class PAGAMENTO_AUTO_CLI_LNDataTable
        Inherits TypedTable
        Public Sub New()
            MyBase.New("PAGAMENTO_AUTO_CLI_LN", "Codigo_Auto:l+ Codigo:l Cod_Recibo:s Data_Pagamento:t Valor_Recibo:d VDesconto:d VPago:d " &
                "VPendente:d VRemanescente:d")
        End Sub
    End Class

    Public Class PAGAMENTO_AUTO_FORN_CBDataTable
        Inherits TypedTable
        Public Sub New()
            MyBase.New("PAGAMENTO_AUTO_FORN_CB", "Codigo_Auto:l+ Codigo:s Cod_Fornecedor:s Data_Emissao:t Nome_Fornecedor:s Cheque:b Num_Cheque:s " &
                "Banco:s Numerario:b Transferencia:b Num_Conta_Trf:s Letras:b OPrinted:b Valor_Pagamento:d " &
                "Extenso:s Desconto:d GrandTotal:d Debito:b ENCCONTAS:b DescPercent:b DataCheque:t Credito:d " &
                "CreditoAnterior:d VAtribuido:d PgPConta:b ExportCont:b Documentos:s Modificado:s Literal:s " &
                "Multibanco:b Criado:s Cod_Letra:s NaoReconciliado:d")
        End Sub
    End Class

    Public Class PAGAMENTO_AUTO_FORN_LNDataTable
        Inherits TypedTable
        Public Sub New()
            MyBase.New("PAGAMENTO_AUTO_FORN_LN", "Codigo_Auto:l+ Codigo:l Cod_Recibo:s CodDocFor:s Data_Pagamento:t Valor_Recibo:d VDesconto:d " &
                "VPago:d VPendente:d VRemanescente:d")
        End Sub
    End Class

    Public Class PAISESDataTable
        Inherits TypedTable
        Public Sub New()
            MyBase.New("PAISES", "Nome:s* Bandeira:s")
        End Sub
    End Class

    Public Class PERFIL_VD_DOCUMENTODataTable
        Inherits TypedTable
        Public Sub New()
            MyBase.New("PERFIL_VD_DOCUMENTO", "Codigo_Auto:l+ Codigo:l Quant_A:i Med_A:d Quant_B:i Med_B:d Quant_C:i Med_C:d Quant_D:i Med_D:d " &
                "Cod_Perfil:s Corte_Recto:b Corte_Inclinado:b Cruzeta:d")
        End Sub
    End Class

    Public Class PRODUTOSDataTable
        Inherits TypedTable
        Public Sub New()
            MyBase.New("PRODUTOS", "Cod_Auto:l+ Codigo:s Descricao:s Categoria:s Tipo_Prod_1:b Tipo_Prod_2:b Tipo_Prod_3:b " &
                "Tipo_Prod_4:b Tipo_Prod_5:b Tipo_Prod_6:b Peso:f Cor:s Espessura:f Recorte_X1:f Recorte_Y1:f " &
                "Recorte_X2:f Recorte_Y2:f Distancia_Min:f Molatura:f Transv_X:f Transv_Y:f Desperdicio_X:f " &
                "Desperdicio_Y:f Rec_Aut_Form:f Ang_Rec_Aut:i Armazem:s Cavalete:s Med_X:f Med_Y:f Transv_XY:s " &
                "Desperdicio:b Notas:s UM_Compra:i UM_Venda:i IVA:s Fornecedor:i Ref_Forn:s Pelicula:f " &
                "Espessura2:f Camara:f Pelicula2:f Espessura3:f Existen_Encom:d Existen_Min:d CBarras:s " &
                "Modificado:s TpPeca:b GrupoContab:d Move_Stock:b Prioritario:i Tipo:s Quant_Etiq_Print:i " &
                "TpTemperado:b SubCategoria:s TpArtigo:s Visivel:b Composto:b=False QtCaixa:d CInterno:b " &
                "TipoInventario:s FichaTecnica:s HasStock:i! Existencias:d! Existen_Dispon:d! CodFornecedor:i!")
        End Sub
    End Class

    Public Class PRODUTOS_CLIENTESDataTable
        Inherits TypedTable
        Public Sub New()
            MyBase.New("PRODUTOS_CLIENTES", "CodAuto:l+ CodProduto:s CodCliente:i NomeCliente:s Preco:d Data_Inicial:t Data_Final:t Fixo:b")
        End Sub
    End Class

    Public Class PRODUTOS_COMPOSTOSDataTable
        Inherits TypedTable
        Public Sub New()
            MyBase.New("PRODUTOS_COMPOSTOS", "CodAuto:l+ CodProd:s Quantidade:d CodComposto:s Preco:d")
        End Sub
    End Class

    Public Class PRODUTOS_FORNECEDORESDataTable
        Inherits TypedTable
        Public Sub New()
            MyBase.New("PRODUTOS_FORNECEDORES", "CodAuto:l+ CodPrdAuto:l CodFornAuto:l CodProduto:s CodFornecedor:i NomeFornecedor:s Ref_Forn:s " &
                "Stock:d PrecoValor:d PrecoData:t PrecoDoc:s")
        End Sub
    End Class

    Public Class RECIBOS_CBDataTable
        Inherits TypedTable
        Public Sub New()
            MyBase.New("RECIBOS_CB", "Codigo_Auto:l+ Codigo:s Cod_Cliente:s Nome_Cliente:s")
        End Sub
    End Class

    Public Class RECIBOS_FOR_CBDataTable
        Inherits TypedTable
        Public Sub New()
            MyBase.New("RECIBOS_FOR_CB", "Codigo_Auto:l+ Codigo:s Cod_Fornecedor:s Nome_Fornecedor:s")
        End Sub
    End Class

    Public Class RECIBOS_FOR_LNDataTable
        Inherits TypedTable
        Public Sub New()
            MyBase.New("RECIBOS_FOR_LN", "Codigo_Auto:l+ Codigo:l CodRecPago:s Data_Pago:t Valor:d Valor_Extenso:s Export_Cont:b " &
                "RPrinted:b Cheque:b Num_Cheque:s Banco:s Numerario:b Transferencia:b Num_Conta_Trf:s Letras:b " &
                "Extenso:s Debito:b ENCCONTAS:b Literal:s")
        End Sub
    End Class

    Public Class RECIBOS_LNDataTable
        Inherits TypedTable
        Public Sub New()
            MyBase.New("RECIBOS_LN", "Codigo_Auto:l+ Codigo:l CodRecPago:s Data_Pago:t Valor:d Valor_Extenso:s Export_Cont:b " &
                "RPrinted:s Cheque:b Num_Cheque:s Banco:s Numerario:b Transferencia:b Num_Conta_Trf:s Letras:b " &
                "Extenso:s Debito:b ENCCONTAS:b SAnterior:b CodDocAnt:s DataDocAnt:t Literal:s")
        End Sub
    End Class

    Public Class SMSSDataTable
        Inherits TypedTable
        Public Sub New()
            MyBase.New("SMSS", "Codigo_Auto:l+ SmsFrom:s SmsTo:s Data:t Data_Mostra:t Assunto:s SmsMgs:s Visto:b")
        End Sub
    End Class

    Public Class TALAO_DEPOSITO_CBDataTable
        Inherits TypedTable
        Public Sub New()
            MyBase.New("TALAO_DEPOSITO_CB", "ID:l+")
        End Sub
    End Class

    Public Class TALAO_DEPOSITO_LNDataTable
        Inherits TypedTable
        Public Sub New()
            MyBase.New("TALAO_DEPOSITO_LN", "ID:l+ ID_CB:l Pagamento:s")
        End Sub
    End Class

    Public Class TBPRECOS_CBDataTable
        Inherits TypedTable
        Public Sub New()
            MyBase.New("TBPRECOS_CB", "ID:l+ Descricao:s Activa:b Data_Criacao:t Modificado:s")
        End Sub
    End Class

    Public Class TBPRECOS_LNDataTable
        Inherits TypedTable
        Public Sub New()
            MyBase.New("TBPRECOS_LN", "ID:l+ Id_CB:l CodProduto:s Preco:d MdCalculo:i Modificado:s Visivel:b PRECO_MEDIO:d")
        End Sub
    End Class

    Public Class TIPOS_ARTIGOSDataTable
        Inherits TypedTable
        Public Sub New()
            MyBase.New("TIPOS_ARTIGOS", "Descricao:s*")
        End Sub
    End Class

    Public Class TIPOS_CLIENTEDataTable
        Inherits TypedTable
        Public Sub New()
            MyBase.New("TIPOS_CLIENTE", "Codigo:y* Descricao:s")
        End Sub
    End Class

    Public Class TIPOS_DESCONTOSDataTable
        Inherits TypedTable
        Public Sub New()
            MyBase.New("TIPOS_DESCONTOS", "Codigo:i* Descricao:s")
        End Sub
    End Class

    Public Class TIPOS_DOCUMENTOSDataTable
        Inherits TypedTable
        Public Sub New()
            MyBase.New("TIPOS_DOCUMENTOS", "Codigo_Auto:i+ Codigo:i Descricao:s Abreviatura:s Contador:i NCopias:i TmpAbrv:s")
        End Sub
    End Class

    Public Class TIPOS_IVADataTable
        Inherits TypedTable
        Public Sub New()
            MyBase.New("TIPOS_IVA", "Codigo:s* Descricao:s Taxa:d Activo:b")
        End Sub
    End Class

    Public Class TIPOS_PRODUTOSDataTable
        Inherits TypedTable
        Public Sub New()
            MyBase.New("TIPOS_PRODUTOS", "Codigo:s* Descricao:s")
        End Sub
    End Class

    Public Class TIPOS_PRODUTOS_INVENTARIODataTable
        Inherits TypedTable
        Public Sub New()
            MyBase.New("TIPOS_PRODUTOS_INVENTARIO", "Codigo:s* Descricao:s")
        End Sub
    End Class

    Public Class TIPOS_TRANSFORMDataTable
        Inherits TypedTable
        Public Sub New()
            MyBase.New("TIPOS_TRANSFORM", "Codigo:s* Descricao:s")
        End Sub
    End Class

    Public Class TIPO_MOEDADataTable
        Inherits TypedTable
        Public Sub New()
            MyBase.New("TIPO_MOEDA", "Codigo:s* Descricao:s Pais:s Cambio:d Bandeira:s")
        End Sub
    End Class

    Public Class TIPO_RAPPELDataTable
        Inherits TypedTable
        Public Sub New()
            MyBase.New("TIPO_RAPPEL", "Codigo:s* Desconto:d Limite_Inf:d Limite_Sup:d")
        End Sub
    End Class

    Public Class TRANSFORM_CBDataTable
        Inherits TypedTable
        Public Sub New()
            MyBase.New("TRANSFORM_CB", "CodigoCB:i+ Descricao:s MdCalculo:i TipoTR:s Modificado:s")
        End Sub
    End Class

    Public Class TRANSFORM_LNDataTable
        Inherits TypedTable
        Public Sub New()
            MyBase.New("TRANSFORM_LN", "Codigo_Auto:i+ CodigoCB:i Descricao:s Valor:d")
        End Sub
    End Class

    Public Class UMEDIDADataTable
        Inherits TypedTable
        Public Sub New()
            MyBase.New("UMEDIDA", "Cod_UM:i+ Descricao:s")
        End Sub
    End Class

    Public Class VIATURASDataTable
        Inherits TypedTable
        Public Sub New()
            MyBase.New("VIATURAS", "Código:i+ Descricao:s Matricula:s")
        End Sub
    End Class

    Public Class ZONASDataTable
        Inherits TypedTable
        Public Sub New()
            MyBase.New("ZONAS", "Codigo:i+ Descricao:s Mercado:s")
        End Sub
    End Class

End Class
