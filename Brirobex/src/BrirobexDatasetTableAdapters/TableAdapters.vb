Option Strict Off
Option Explicit On

Namespace BrirobexDatasetTableAdapters

    ' The TableAdapters of the DataSet's tables, each with its SELECT and the named queries the
    ' forms call; Connection, Fill, Update and the INSERT/UPDATE/DELETE commands come from
    ' TableAdapterBase. DOCUMENTO_CB has its own file.

    Public Class ABRVDOCSTableAdapter
        Inherits TableAdapterBase(Of BrirobexDataset.ABRVDOCSDataTable)

        ''' <summary>
        ''' Each constructor hands TableAdapterBase the SELECT for its table. SELECT * with no WHERE
        ''' reads every row and every column, in the database's own column order. The query
        ''' therefore follows the table's current schema rather than a fixed column list.
        ''' </summary>
        Public Sub New()
            MyBase.New("SELECT * FROM ABRVDOCS")
        End Sub
    End Class

    ''' <summary>
    ''' The class name matters outside this file. UpdateAll in TableAdapterManager drops
    ''' "TableAdapter" from the class name to get the DataSet table name, which here gives
    ''' AGRAVAMENTOS_LINHA.
    ''' </summary>
    Public Class AGRAVAMENTOS_LINHATableAdapter
        Inherits TableAdapterBase(Of BrirobexDataset.AGRAVAMENTOS_LINHADataTable)

        Public Sub New()
            MyBase.New("SELECT * FROM AGRAVAMENTOS_LINHA")
        End Sub
    End Class

    Public Class ARMAZENSTableAdapter
        Inherits TableAdapterBase(Of BrirobexDataset.ARMAZENSDataTable)

        Public Sub New()
            MyBase.New("SELECT * FROM ARMAZENS")
        End Sub
    End Class

    Public Class BANCOSTableAdapter
        Inherits TableAdapterBase(Of BrirobexDataset.BANCOSDataTable)

        Public Sub New()
            MyBase.New("SELECT * FROM BANCOS")
        End Sub

        ''' <summary>
        ''' Keeps only rows whose Activo equals 1. The value is fixed in the SQL text, so there is
        ''' no parameter. Rows with Activo 0 or NULL are left out, because NULL = 1 is not true in
        ''' SQL.
        ''' </summary>
        Public Overridable Function FillByActivos(ByVal dataTable As BrirobexDataset.BANCOSDataTable) As Integer
            Return Me.FillBy(dataTable, "SELECT * FROM BANCOS WHERE Activo = 1")
        End Function
    End Class

    Public Class CATEGORIASTableAdapter
        Inherits TableAdapterBase(Of BrirobexDataset.CATEGORIASDataTable)

        Public Sub New()
            MyBase.New("SELECT * FROM CATEGORIAS")
        End Sub
    End Class

    Public Class COND_PAGAMENTOTableAdapter
        Inherits TableAdapterBase(Of BrirobexDataset.COND_PAGAMENTODataTable)

        Public Sub New()
            MyBase.New("SELECT * FROM COND_PAGAMENTO")
        End Sub
    End Class

    Public Class CONTACTOSTableAdapter
        Inherits TableAdapterBase(Of BrirobexDataset.CONTACTOSDataTable)

        Public Sub New()
            MyBase.New("SELECT * FROM CONTACTOS")
        End Sub
    End Class

    Public Class CONTAS_SNCTableAdapter
        Inherits TableAdapterBase(Of BrirobexDataset.CONTAS_SNCDataTable)

        Public Sub New()
            MyBase.New("SELECT * FROM CONTAS_SNC")
        End Sub
    End Class

    Public Class CORESTableAdapter
        Inherits TableAdapterBase(Of BrirobexDataset.CORESDataTable)

        Public Sub New()
            MyBase.New("SELECT * FROM CORES")
        End Sub
    End Class

    Public Class DELETEPASSTableAdapter
        Inherits TableAdapterBase(Of BrirobexDataset.DELETEPASSDataTable)

        Public Sub New()
            MyBase.New("SELECT * FROM DELETEPASS")
        End Sub
    End Class

    Public Class DEPARTAMENTOSTableAdapter
        Inherits TableAdapterBase(Of BrirobexDataset.DEPARTAMENTOSDataTable)

        Public Sub New()
            MyBase.New("SELECT * FROM DEPARTAMENTOS")
        End Sub
    End Class

    Public Class DESCONTOS_CLIENTES_WORKSTableAdapter
        Inherits TableAdapterBase(Of BrirobexDataset.DESCONTOS_CLIENTES_WORKSDataTable)

        Public Sub New()
            MyBase.New("SELECT * FROM DESCONTOS_CLIENTES_WORKS")
        End Sub
    End Class

    ''' <summary>
    ''' The class is named Descontos_SubCategoria while the SQL reads DESCONTOS_SUBCATEGORIA. The
    ''' database resolves the name in the SQL. UpdateAll looks up the class name, less
    ''' "TableAdapter", among the DataSet's tables. The two spellings serve different lookups.
    ''' </summary>
    Public Class Descontos_SubCategoriaTableAdapter
        Inherits TableAdapterBase(Of BrirobexDataset.Descontos_SubCategoriaDataTable)

        Public Sub New()
            MyBase.New("SELECT * FROM DESCONTOS_SUBCATEGORIA")
        End Sub
    End Class

    ''' <summary>
    ''' DOCFINAL_CB and DOCFINAL_LN each have their own adapter. Any order between saving them comes
    ''' from the DataSet's relations, through Depth in UpdateAll, not from these classes.
    ''' </summary>
    Public Class DOCFINAL_CBTableAdapter
        Inherits TableAdapterBase(Of BrirobexDataset.DOCFINAL_CBDataTable)

        Public Sub New()
            MyBase.New("SELECT * FROM DOCFINAL_CB")
        End Sub
    End Class

    Public Class DOCFINAL_LNTableAdapter
        Inherits TableAdapterBase(Of BrirobexDataset.DOCFINAL_LNDataTable)

        Public Sub New()
            MyBase.New("SELECT * FROM DOCFINAL_LN")
        End Sub
    End Class

    Public Class DOCUMENTO_BTableAdapter
        Inherits TableAdapterBase(Of BrirobexDataset.DOCUMENTO_BDataTable)

        Public Sub New()
            MyBase.New("SELECT * FROM DOCUMENTO_B")
        End Sub
    End Class

    ''' <summary>
    ''' Besides the full read, this adapter offers two fill queries and two SUM totals over document
    ''' lines. Each passes its value as a named parameter, and the SQL text stays constant.
    ''' </summary>
    Public Class DOCUMENTO_LNTableAdapter
        Inherits TableAdapterBase(Of BrirobexDataset.DOCUMENTO_LNDataTable)

        Public Sub New()
            ' The default read is sorted by Codigo and then by Linha, so the lines of one document
            ' come together and in line order. Rows (Codigo, Linha) of (2,1), (1,2) and (1,1)
            ' arrive as (1,1), (1,2), (2,1).
            MyBase.New("SELECT * FROM DOCUMENTO_LN ORDER BY Codigo, Linha")
        End Sub

        ''' <summary>
        ''' Reads the lines of one document. Every row shares that Codigo, so sorting by Linha alone
        ''' gives line order. A Codigo with no lines makes the query return no rows.
        ''' </summary>
        Public Overridable Function FillLinhasDoc(ByVal dataTable As BrirobexDataset.DOCUMENTO_LNDataTable, ByVal Codigo As Long) As Integer
            Return Me.FillBy(dataTable, "SELECT * FROM DOCUMENTO_LN WHERE Codigo = @Codigo ORDER BY Linha", P("@Codigo", Codigo))
        End Function

        ''' <summary>
        ''' Filters on Codigo_Auto rather than on Codigo. The query has no ORDER BY, so it does not
        ''' fix the order of the rows it returns.
        ''' </summary>
        Public Overridable Function FillByCodSelec(ByVal dataTable As BrirobexDataset.DOCUMENTO_LNDataTable, ByVal Codigo_Auto As Long) As Integer
            Return Me.FillBy(dataTable, "SELECT * FROM DOCUMENTO_LN WHERE Codigo_Auto = @Codigo_Auto", P("@Codigo_Auto", Codigo_Auto))
        End Function

        ''' <summary>
        ''' Adds up Peso_TL over the lines of one document. In SQL, SUM skips NULL values, and over
        ''' no matching rows it gives NULL, not 0. So the query itself returns NULL for a document
        ''' without lines.
        ''' </summary>
        Public Overridable Function GetPesoTotal(ByVal Codigo As Long) As Object
            Return Me.Scalar("SELECT SUM(Peso_TL) FROM DOCUMENTO_LN WHERE Codigo = @Codigo", P("@Codigo", Codigo))
        End Function

        ''' <summary>
        ''' Works like GetPesoTotal but sums AreaOptz. Lines whose AreaOptz is NULL add nothing; for
        ''' example, values 2.5, NULL and 1.5 give 4.0.
        ''' </summary>
        Public Overridable Function GetAreaTotalOptz(ByVal Codigo As Long) As Object
            Return Me.Scalar("SELECT SUM(AreaOptz) FROM DOCUMENTO_LN WHERE Codigo = @Codigo", P("@Codigo", Codigo))
        End Function
    End Class

    Public Class DOCUMENTO_WORK_CBTableAdapter
        Inherits TableAdapterBase(Of BrirobexDataset.DOCUMENTO_WORK_CBDataTable)

        Public Sub New()
            MyBase.New("SELECT * FROM DOCUMENTO_WORK_CB")
        End Sub
    End Class

    Public Class DOCUMENTO_WORK_LNTableAdapter
        Inherits TableAdapterBase(Of BrirobexDataset.DOCUMENTO_WORK_LNDataTable)

        Public Sub New()
            MyBase.New("SELECT * FROM DOCUMENTO_WORK_LN")
        End Sub
    End Class

    ''' <summary>
    ''' The _2 and _3 adapters read tables of their own, not subsets of DOCUMENTO_WORK_LN. UpdateAll
    ''' also matches each one to its own DataSet table by class name.
    ''' </summary>
    Public Class DOCUMENTO_WORK_LN_2TableAdapter
        Inherits TableAdapterBase(Of BrirobexDataset.DOCUMENTO_WORK_LN_2DataTable)

        Public Sub New()
            MyBase.New("SELECT * FROM DOCUMENTO_WORK_LN_2")
        End Sub
    End Class

    Public Class DOCUMENTO_WORK_LN_3TableAdapter
        Inherits TableAdapterBase(Of BrirobexDataset.DOCUMENTO_WORK_LN_3DataTable)

        Public Sub New()
            MyBase.New("SELECT * FROM DOCUMENTO_WORK_LN_3")
        End Sub
    End Class

    Public Class EMPRESATableAdapter
        Inherits TableAdapterBase(Of BrirobexDataset.EMPRESADataTable)

        Public Sub New()
            MyBase.New("SELECT * FROM EMPRESA")
        End Sub
    End Class

    ''' <summary>
    ''' EMPRESA and EMPRESA1 are separate tables with separate adapters. UpdateAll finds this one's
    ''' DataSet table by the full name EMPRESA1.
    ''' </summary>
    Public Class EMPRESA1TableAdapter
        Inherits TableAdapterBase(Of BrirobexDataset.EMPRESA1DataTable)

        Public Sub New()
            MyBase.New("SELECT * FROM EMPRESA1")
        End Sub
    End Class

    Public Class FORNECEDORESTableAdapter
        Inherits TableAdapterBase(Of BrirobexDataset.FORNECEDORESDataTable)

        Public Sub New()
            MyBase.New("SELECT * FROM FORNECEDORES")
        End Sub

        Public Overridable Function FillByCodigoMan(ByVal dataTable As BrirobexDataset.FORNECEDORESDataTable, ByVal Codigo_Manual As String) As Integer
            ' Uses = rather than LIKE, so Codigo_Manual must equal the value under the column's
            ' collation. Characters such as % in the value have no special meaning here.
            Return Me.FillBy(dataTable, "SELECT * FROM FORNECEDORES WHERE Codigo_Manual = @Codigo_Manual", P("@Codigo_Manual", Codigo_Manual))
        End Function

        Public Overridable Function FillByNIF(ByVal dataTable As BrirobexDataset.FORNECEDORESDataTable, ByVal NIF As String) As Integer
            ' LIKE adds no wildcards of its own, so the caller's value is the whole pattern.
            ' Passing "5%" finds every NIF that starts with 5, while passing "5" finds only a NIF
            ' equal to "5". Results are sorted by Nome, not by NIF.
            Return Me.FillBy(dataTable, "SELECT * FROM FORNECEDORES WHERE NIF LIKE @NIF ORDER BY Nome", P("@NIF", NIF))
        End Function

        Public Overridable Function FillByNomeForn(ByVal dataTable As BrirobexDataset.FORNECEDORESDataTable, ByVal Nome As String) As Integer
            ' Follows the same pattern rule as FillByNIF: "%ab%" matches any Nome containing ab,
            ' and the rows come back in Nome order.
            Return Me.FillBy(dataTable, "SELECT * FROM FORNECEDORES WHERE Nome LIKE @Nome ORDER BY Nome", P("@Nome", Nome))
        End Function
    End Class

    ''' <summary>
    ''' UpdatePassword sends its UPDATE straight to the database instead of changing DataSet rows. A
    ''' FUNCIONARIOS table already loaded keeps the old values until it is read again.
    ''' </summary>
    Public Class FUNCIONARIOSTableAdapter
        Inherits TableAdapterBase(Of BrirobexDataset.FUNCIONARIOSDataTable)

        Public Sub New()
            MyBase.New("SELECT * FROM FUNCIONARIOS")
        End Sub

        Public Overridable Function FillByCodigo(ByVal dataTable As BrirobexDataset.FUNCIONARIOSDataTable, ByVal Codigo As Integer) As Integer
            ' An exact match on the integer Codigo. The query returns no rows when no employee has
            ' that code.
            Return Me.FillBy(dataTable, "SELECT * FROM FUNCIONARIOS WHERE Codigo = @Codigo", P("@Codigo", Codigo))
        End Function

        Public Overridable Function FillByDepartamento(ByVal dataTable As BrirobexDataset.FUNCIONARIOSDataTable, ByVal Departamento As String) As Integer
            ' Departamento is matched with LIKE and the result is sorted by Nome. To get the
            ' employees of every department starting with a prefix, pass the prefix followed by %.
            Return Me.FillBy(dataTable, "SELECT * FROM FUNCIONARIOS WHERE Departamento LIKE @Departamento ORDER BY Nome", P("@Departamento", Departamento))
        End Function

        Public Overridable Function FillByNome(ByVal dataTable As BrirobexDataset.FUNCIONARIOSDataTable, ByVal Nome As String) As Integer
            Return Me.FillBy(dataTable, "SELECT * FROM FUNCIONARIOS WHERE Nome LIKE @Nome ORDER BY Nome", P("@Nome", Nome))
        End Function

        ''' <summary>
        ''' Returns a count, not an Apelido: the number of rows whose Apelido equals the value. That
        ''' is 0 when no row matches and more than 1 when the value repeats. COUNT(*) always yields
        ''' exactly one row, so there is a value even when nothing matches.
        ''' </summary>
        Public Overridable Function GetApelido(ByVal Apelido As String) As Object
            Return Me.Scalar("SELECT COUNT(*) FROM FUNCIONARIOS WHERE Apelido = @Apelido", P("@Apelido", Apelido))
        End Function

        ''' <summary>
        ''' Overwrites all four columns at once on the rows whose Codigo matches. A caller changing
        ''' only User_Pass must still pass the current Apelido, Sec_Code and Nivel, or they are
        ''' replaced. A Codigo that matches no row changes nothing.
        ''' </summary>
        Public Overridable Function UpdatePassword(ByVal Apelido As String, ByVal User_Pass As String, ByVal Sec_Code As String, ByVal Nivel As Integer, ByVal Codigo As Integer) As Integer
            Return Me.NonQuery("UPDATE FUNCIONARIOS SET Apelido = @Apelido, User_Pass = @User_Pass, Sec_Code = @Sec_Code, Nivel = @Nivel WHERE Codigo = @Codigo", _
                P("@Apelido", Apelido), P("@User_Pass", User_Pass), P("@Sec_Code", Sec_Code), P("@Nivel", Nivel), P("@Codigo", Codigo))
        End Function
    End Class

    Public Class GRUPOS_CLIENTESTableAdapter
        Inherits TableAdapterBase(Of BrirobexDataset.GRUPOS_CLIENTESDataTable)

        Public Sub New()
            MyBase.New("SELECT * FROM GRUPOS_CLIENTES")
        End Sub

        Public Overridable Function FillByCodigo(ByVal dataTable As BrirobexDataset.GRUPOS_CLIENTESDataTable, ByVal Codigo As Integer) As Integer
            Return Me.FillBy(dataTable, "SELECT * FROM GRUPOS_CLIENTES WHERE Codigo = @Codigo", P("@Codigo", Codigo))
        End Function

        Public Overridable Function FillByDescricao(ByVal dataTable As BrirobexDataset.GRUPOS_CLIENTESDataTable, ByVal Descricao As String) As Integer
            ' Filters with LIKE and sorts by the same column, Descricao.
            Return Me.FillBy(dataTable, "SELECT * FROM GRUPOS_CLIENTES WHERE Descricao LIKE @Descricao ORDER BY Descricao", P("@Descricao", Descricao))
        End Function
    End Class

    Public Class ISENCOES_IVATableAdapter
        Inherits TableAdapterBase(Of BrirobexDataset.ISENCOES_IVADataTable)

        Public Sub New()
            MyBase.New("SELECT * FROM ISENCOES_IVA")
        End Sub
    End Class

    Public Class LETRAS_CBTableAdapter
        Inherits TableAdapterBase(Of BrirobexDataset.LETRAS_CBDataTable)

        Public Sub New()
            MyBase.New("SELECT * FROM LETRAS_CB")
        End Sub
    End Class

    Public Class LETRAS_LNTableAdapter
        Inherits TableAdapterBase(Of BrirobexDataset.LETRAS_LNDataTable)

        Public Sub New()
            MyBase.New("SELECT * FROM LETRAS_LN")
        End Sub
    End Class

    Public Class LINHA_MAQUINASTableAdapter
        Inherits TableAdapterBase(Of BrirobexDataset.LINHA_MAQUINASDataTable)

        Public Sub New()
            MyBase.New("SELECT * FROM LINHA_MAQUINAS")
        End Sub
    End Class

    Public Class LOTES_TEMP_CBTableAdapter
        Inherits TableAdapterBase(Of BrirobexDataset.LOTES_TEMP_CBDataTable)

        Public Sub New()
            MyBase.New("SELECT * FROM LOTES_TEMP_CB")
        End Sub
    End Class

    Public Class LOTES_TEMP_LNTableAdapter
        Inherits TableAdapterBase(Of BrirobexDataset.LOTES_TEMP_LNDataTable)

        Public Sub New()
            MyBase.New("SELECT * FROM LOTES_TEMP_LN")
        End Sub
    End Class

    Public Class MAQUINASTableAdapter
        Inherits TableAdapterBase(Of BrirobexDataset.MAQUINASDataTable)

        Public Sub New()
            MyBase.New("SELECT * FROM MAQUINAS")
        End Sub
    End Class

    Public Class MODO_CALCULOTableAdapter
        Inherits TableAdapterBase(Of BrirobexDataset.MODO_CALCULODataTable)

        Public Sub New()
            MyBase.New("SELECT * FROM MODO_CALCULO")
        End Sub

        ''' <summary>
        ''' Returns the Cod_Modo of a row whose Descricao equals the value. The query has no ORDER
        ''' BY, so if several rows share that Descricao, it does not say which Cod_Modo comes back.
        ''' </summary>
        Public Overridable Function GetCodigo(ByVal Descricao As String) As Object
            Return Me.Scalar("SELECT Cod_Modo FROM MODO_CALCULO WHERE Descricao = @Descricao", P("@Descricao", Descricao))
        End Function

        ''' <summary>
        ''' The reverse of GetCodigo, from Cod_Modo to Descricao. Going from a Descricao to its code
        ''' and back gives the same text only while each Descricao appears in one row.
        ''' </summary>
        Public Overridable Function GetDescricao(ByVal Cod_Modo As Integer) As Object
            Return Me.Scalar("SELECT Descricao FROM MODO_CALCULO WHERE Cod_Modo = @Cod_Modo", P("@Cod_Modo", Cod_Modo))
        End Function
    End Class

    ''' <summary>
    ''' The class is spelled Modulos and the table MODULOS. As with Descontos_SubCategoria,
    ''' UpdateAll's DataSet lookup uses the class spelling.
    ''' </summary>
    Public Class ModulosTableAdapter
        Inherits TableAdapterBase(Of BrirobexDataset.ModulosDataTable)

        Public Sub New()
            MyBase.New("SELECT * FROM MODULOS")
        End Sub
    End Class

    Public Class OBRASTableAdapter
        Inherits TableAdapterBase(Of BrirobexDataset.OBRASDataTable)

        Public Sub New()
            MyBase.New("SELECT * FROM OBRAS")
        End Sub
    End Class

    Public Class ON_USERSTableAdapter
        Inherits TableAdapterBase(Of BrirobexDataset.ON_USERSDataTable)

        Public Sub New()
            MyBase.New("SELECT * FROM ON_USERS")
        End Sub

        ''' <summary>
        ''' Deletes every ON_USERS row with that Utilizador, not just one, and acts directly on the
        ''' database. A loaded ON_USERS DataTable still shows those rows until it is refilled.
        ''' </summary>
        Public Overridable Function DeleteUser(ByVal Utilizador As String) As Integer
            Return Me.NonQuery("DELETE FROM ON_USERS WHERE Utilizador = @Utilizador", P("@Utilizador", Utilizador))
        End Function
    End Class

    Public Class ORDEM_PROD_MAN_CBTableAdapter
        Inherits TableAdapterBase(Of BrirobexDataset.ORDEM_PROD_MAN_CBDataTable)

        Public Sub New()
            MyBase.New("SELECT * FROM ORDEM_PROD_MAN_CB")
        End Sub
    End Class

    Public Class ORDEM_PROD_MAN_LNTableAdapter
        Inherits TableAdapterBase(Of BrirobexDataset.ORDEM_PROD_MAN_LNDataTable)

        Public Sub New()
            MyBase.New("SELECT * FROM ORDEM_PROD_MAN_LN")
        End Sub
    End Class

    Public Class ORDEM_WORK_MAN_CBTableAdapter
        Inherits TableAdapterBase(Of BrirobexDataset.ORDEM_WORK_MAN_CBDataTable)

        Public Sub New()
            MyBase.New("SELECT * FROM ORDEM_WORK_MAN_CB")
        End Sub
    End Class

    Public Class ORDEM_WORK_MAN_LNTableAdapter
        Inherits TableAdapterBase(Of BrirobexDataset.ORDEM_WORK_MAN_LNDataTable)

        Public Sub New()
            MyBase.New("SELECT * FROM ORDEM_WORK_MAN_LN")
        End Sub
    End Class

    Public Class PAGAMENTOS_COMISSOES_CBTableAdapter
        Inherits TableAdapterBase(Of BrirobexDataset.PAGAMENTOS_COMISSOES_CBDataTable)

        Public Sub New()
            MyBase.New("SELECT * FROM PAGAMENTOS_COMISSOES_CB")
        End Sub
    End Class

    Public Class PAGAMENTOS_COMISSOES_LNTableAdapter
        Inherits TableAdapterBase(Of BrirobexDataset.PAGAMENTOS_COMISSOES_LNDataTable)

        Public Sub New()
            MyBase.New("SELECT * FROM PAGAMENTOS_COMISSOES_LN")
        End Sub
    End Class

    Public Class PAGAMENTO_AUTO_CLI_LNTableAdapter
        Inherits TableAdapterBase(Of BrirobexDataset.PAGAMENTO_AUTO_CLI_LNDataTable)

        Public Sub New()
            MyBase.New("SELECT * FROM PAGAMENTO_AUTO_CLI_LN")
        End Sub
    End Class

    Public Class PAGAMENTO_AUTO_FORN_LNTableAdapter
        Inherits TableAdapterBase(Of BrirobexDataset.PAGAMENTO_AUTO_FORN_LNDataTable)

        Public Sub New()
            MyBase.New("SELECT * FROM PAGAMENTO_AUTO_FORN_LN")
        End Sub
    End Class

    Public Class PAISESTableAdapter
        Inherits TableAdapterBase(Of BrirobexDataset.PAISESDataTable)

        Public Sub New()
            MyBase.New("SELECT * FROM PAISES")
        End Sub

        ''' <summary>
        ''' Nome is matched with LIKE and sorted by Nome, so "P%" lists every country name that
        ''' starts with P, in alphabetical order.
        ''' </summary>
        Public Overridable Function FillByNome(ByVal dataTable As BrirobexDataset.PAISESDataTable, ByVal Nome As String) As Integer
            Return Me.FillBy(dataTable, "SELECT * FROM PAISES WHERE Nome LIKE @Nome ORDER BY Nome", P("@Nome", Nome))
        End Function
    End Class

    Public Class PERFIL_VD_DOCUMENTOTableAdapter
        Inherits TableAdapterBase(Of BrirobexDataset.PERFIL_VD_DOCUMENTODataTable)

        Public Sub New()
            MyBase.New("SELECT * FROM PERFIL_VD_DOCUMENTO")
        End Sub
    End Class

    Public Class PRODUTOS_CLIENTESTableAdapter
        Inherits TableAdapterBase(Of BrirobexDataset.PRODUTOS_CLIENTESDataTable)

        Public Sub New()
            MyBase.New("SELECT * FROM PRODUTOS_CLIENTES")
        End Sub
    End Class

    Public Class PRODUTOS_COMPOSTOSTableAdapter
        Inherits TableAdapterBase(Of BrirobexDataset.PRODUTOS_COMPOSTOSDataTable)

        Public Sub New()
            MyBase.New("SELECT * FROM PRODUTOS_COMPOSTOS")
        End Sub
    End Class

    Public Class RECIBOS_CBTableAdapter
        Inherits TableAdapterBase(Of BrirobexDataset.RECIBOS_CBDataTable)

        Public Sub New()
            MyBase.New("SELECT * FROM RECIBOS_CB")
        End Sub
    End Class

    Public Class RECIBOS_FOR_CBTableAdapter
        Inherits TableAdapterBase(Of BrirobexDataset.RECIBOS_FOR_CBDataTable)

        Public Sub New()
            MyBase.New("SELECT * FROM RECIBOS_FOR_CB")
        End Sub
    End Class

    Public Class SMSSTableAdapter
        Inherits TableAdapterBase(Of BrirobexDataset.SMSSDataTable)

        Public Sub New()
            MyBase.New("SELECT * FROM SMSS")
        End Sub
    End Class

    Public Class TALAO_DEPOSITO_CBTableAdapter
        Inherits TableAdapterBase(Of BrirobexDataset.TALAO_DEPOSITO_CBDataTable)

        Public Sub New()
            MyBase.New("SELECT * FROM TALAO_DEPOSITO_CB")
        End Sub
    End Class

    Public Class TALAO_DEPOSITO_LNTableAdapter
        Inherits TableAdapterBase(Of BrirobexDataset.TALAO_DEPOSITO_LNDataTable)

        Public Sub New()
            MyBase.New("SELECT * FROM TALAO_DEPOSITO_LN")
        End Sub
    End Class

    Public Class TBPRECOS_CBTableAdapter
        Inherits TableAdapterBase(Of BrirobexDataset.TBPRECOS_CBDataTable)

        Public Sub New()
            MyBase.New("SELECT * FROM TBPRECOS_CB")
        End Sub
    End Class

    Public Class TBPRECOS_LNTableAdapter
        Inherits TableAdapterBase(Of BrirobexDataset.TBPRECOS_LNDataTable)

        Public Sub New()
            MyBase.New("SELECT * FROM TBPRECOS_LN")
        End Sub

        ''' <summary>
        ''' The product code is passed as a String and compared with =. There is no ORDER BY, so the
        ''' price lines come in no order set by the query.
        ''' </summary>
        Public Overridable Function FillByCodProduto(ByVal dataTable As BrirobexDataset.TBPRECOS_LNDataTable, ByVal CodProduto As String) As Integer
            Return Me.FillBy(dataTable, "SELECT * FROM TBPRECOS_LN WHERE CodProduto = @CodProduto", P("@CodProduto", CodProduto))
        End Function
    End Class

    Public Class TIPOS_ARTIGOSTableAdapter
        Inherits TableAdapterBase(Of BrirobexDataset.TIPOS_ARTIGOSDataTable)

        Public Sub New()
            MyBase.New("SELECT * FROM TIPOS_ARTIGOS")
        End Sub
    End Class

    Public Class TIPOS_CLIENTETableAdapter
        Inherits TableAdapterBase(Of BrirobexDataset.TIPOS_CLIENTEDataTable)

        Public Sub New()
            MyBase.New("SELECT * FROM TIPOS_CLIENTE")
        End Sub
    End Class

    Public Class TIPOS_DESCONTOSTableAdapter
        Inherits TableAdapterBase(Of BrirobexDataset.TIPOS_DESCONTOSDataTable)

        Public Sub New()
            MyBase.New("SELECT * FROM TIPOS_DESCONTOS")
        End Sub
    End Class

    Public Class TIPOS_DOCUMENTOSTableAdapter
        Inherits TableAdapterBase(Of BrirobexDataset.TIPOS_DOCUMENTOSDataTable)

        Public Sub New()
            MyBase.New("SELECT * FROM TIPOS_DOCUMENTOS")
        End Sub
    End Class

    Public Class TIPOS_IVATableAdapter
        Inherits TableAdapterBase(Of BrirobexDataset.TIPOS_IVADataTable)

        Public Sub New()
            MyBase.New("SELECT * FROM TIPOS_IVA")
        End Sub

        ''' <summary>
        ''' Codigo is searched with LIKE, while FillByTaxa compares Taxa exactly. Without wildcards,
        ''' this LIKE matches only the same text, so "A1" finds only Codigo "A1".
        ''' </summary>
        Public Overridable Function FillByCodigo(ByVal dataTable As BrirobexDataset.TIPOS_IVADataTable, ByVal Codigo As String) As Integer
            Return Me.FillBy(dataTable, "SELECT * FROM TIPOS_IVA WHERE Codigo LIKE @Codigo", P("@Codigo", Codigo))
        End Function

        Public Overridable Function FillByDescricao(ByVal dataTable As BrirobexDataset.TIPOS_IVADataTable, ByVal Descricao As String) As Integer
            Return Me.FillBy(dataTable, "SELECT * FROM TIPOS_IVA WHERE Descricao LIKE @Descricao", P("@Descricao", Descricao))
        End Function

        ''' <summary>
        ''' Taxa is compared with = on a Decimal value. So 23 and 23.0 select the same rows, but
        ''' 22.99 does not.
        ''' </summary>
        Public Overridable Function FillByTaxa(ByVal dataTable As BrirobexDataset.TIPOS_IVADataTable, ByVal Taxa As Decimal) As Integer
            Return Me.FillBy(dataTable, "SELECT * FROM TIPOS_IVA WHERE Taxa = @Taxa", P("@Taxa", Taxa))
        End Function
    End Class

    Public Class TIPOS_PRODUTOSTableAdapter
        Inherits TableAdapterBase(Of BrirobexDataset.TIPOS_PRODUTOSDataTable)

        Public Sub New()
            MyBase.New("SELECT * FROM TIPOS_PRODUTOS")
        End Sub
    End Class

    Public Class TIPOS_PRODUTOS_INVENTARIOTableAdapter
        Inherits TableAdapterBase(Of BrirobexDataset.TIPOS_PRODUTOS_INVENTARIODataTable)

        Public Sub New()
            MyBase.New("SELECT * FROM TIPOS_PRODUTOS_INVENTARIO")
        End Sub
    End Class

    Public Class TIPO_MOEDATableAdapter
        Inherits TableAdapterBase(Of BrirobexDataset.TIPO_MOEDADataTable)

        Public Sub New()
            MyBase.New("SELECT * FROM TIPO_MOEDA")
        End Sub

        ''' <summary>
        ''' All three TIPO_MOEDA lookups use LIKE patterns with no ORDER BY. The caller supplies any
        ''' wildcards, and the rows come in no order set by the query.
        ''' </summary>
        Public Overridable Function FillByCodigo(ByVal dataTable As BrirobexDataset.TIPO_MOEDADataTable, ByVal Codigo As String) As Integer
            Return Me.FillBy(dataTable, "SELECT * FROM TIPO_MOEDA WHERE Codigo LIKE @Codigo", P("@Codigo", Codigo))
        End Function

        Public Overridable Function FillByDescricao(ByVal dataTable As BrirobexDataset.TIPO_MOEDADataTable, ByVal Descricao As String) As Integer
            Return Me.FillBy(dataTable, "SELECT * FROM TIPO_MOEDA WHERE Descricao LIKE @Descricao", P("@Descricao", Descricao))
        End Function

        Public Overridable Function FillByPais(ByVal dataTable As BrirobexDataset.TIPO_MOEDADataTable, ByVal Pais As String) As Integer
            Return Me.FillBy(dataTable, "SELECT * FROM TIPO_MOEDA WHERE Pais LIKE @Pais", P("@Pais", Pais))
        End Function
    End Class

    Public Class TIPO_RAPPELTableAdapter
        Inherits TableAdapterBase(Of BrirobexDataset.TIPO_RAPPELDataTable)

        Public Sub New()
            MyBase.New("SELECT * FROM TIPO_RAPPEL")
        End Sub

        Public Overridable Function FillByCodigo(ByVal dataTable As BrirobexDataset.TIPO_RAPPELDataTable, ByVal Codigo As String) As Integer
            Return Me.FillBy(dataTable, "SELECT * FROM TIPO_RAPPEL WHERE Codigo LIKE @Codigo", P("@Codigo", Codigo))
        End Function

        ''' <summary>
        ''' An exact match on Desconto, with no ORDER BY.
        ''' </summary>
        Public Overridable Function FillByDescIgual(ByVal dataTable As BrirobexDataset.TIPO_RAPPELDataTable, ByVal Desconto As Decimal) As Integer
            Return Me.FillBy(dataTable, "SELECT * FROM TIPO_RAPPEL WHERE Desconto = @Desconto", P("@Desconto", Desconto))
        End Function

        ''' <summary>
        ''' Strictly greater, sorted ascending. With Desconto 5, a row of 5 is left out, and rows of
        ''' 10 and 7 come back as 7, 10.
        ''' </summary>
        Public Overridable Function FillByDescMaior(ByVal dataTable As BrirobexDataset.TIPO_RAPPELDataTable, ByVal Desconto As Decimal) As Integer
            Return Me.FillBy(dataTable, "SELECT * FROM TIPO_RAPPEL WHERE Desconto > @Desconto ORDER BY Desconto", P("@Desconto", Desconto))
        End Function

        ''' <summary>
        ''' Strictly less, also ascending. With 5, rows of 4 and 2 arrive as 2, 4, and a row of
        ''' exactly 5 is excluded. Together, FillByDescIgual, FillByDescMaior and FillByDescMenor
        ''' cover each non-NULL Desconto exactly once for a given value.
        ''' </summary>
        Public Overridable Function FillByDescMenor(ByVal dataTable As BrirobexDataset.TIPO_RAPPELDataTable, ByVal Desconto As Decimal) As Integer
            Return Me.FillBy(dataTable, "SELECT * FROM TIPO_RAPPEL WHERE Desconto < @Desconto ORDER BY Desconto", P("@Desconto", Desconto))
        End Function
    End Class

    Public Class TRANSFORM_CBTableAdapter
        Inherits TableAdapterBase(Of BrirobexDataset.TRANSFORM_CBDataTable)

        Public Sub New()
            MyBase.New("SELECT * FROM TRANSFORM_CB")
        End Sub
    End Class

    Public Class TRANSFORM_LNTableAdapter
        Inherits TableAdapterBase(Of BrirobexDataset.TRANSFORM_LNDataTable)

        Public Sub New()
            MyBase.New("SELECT * FROM TRANSFORM_LN")
        End Sub
    End Class

    Public Class UMEDIDATableAdapter
        Inherits TableAdapterBase(Of BrirobexDataset.UMEDIDADataTable)

        Public Sub New()
            MyBase.New("SELECT * FROM UMEDIDA")
        End Sub
    End Class

    Public Class VIATURASTableAdapter
        Inherits TableAdapterBase(Of BrirobexDataset.VIATURASDataTable)

        Public Sub New()
            MyBase.New("SELECT * FROM VIATURAS")
        End Sub

        Public Overridable Function FillByCodigo(ByVal dataTable As BrirobexDataset.VIATURASDataTable, ByVal Codigo As Integer) As Integer
            ' The column name carries an accent, so it is quoted as [Código], while the parameter
            ' is spelled @Codigo without one. Only the placeholder in the SQL and the name given
            ' to P must match each other.
            Return Me.FillBy(dataTable, "SELECT * FROM VIATURAS WHERE [Código] = @Codigo", P("@Codigo", Codigo))
        End Function

        Public Overridable Function FillByDescricao(ByVal dataTable As BrirobexDataset.VIATURASDataTable, ByVal Descricao As String) As Integer
            Return Me.FillBy(dataTable, "SELECT * FROM VIATURAS WHERE Descricao LIKE @Descricao ORDER BY Descricao", P("@Descricao", Descricao))
        End Function

        Public Overridable Function FillByMatricula(ByVal dataTable As BrirobexDataset.VIATURASDataTable, ByVal Matricula As String) As Integer
            ' Matricula is searched with LIKE and no ORDER BY, so a pattern such as "%12%" finds
            ' every row whose Matricula contains 12.
            Return Me.FillBy(dataTable, "SELECT * FROM VIATURAS WHERE Matricula LIKE @Matricula", P("@Matricula", Matricula))
        End Function
    End Class

    Public Class ZONASTableAdapter
        Inherits TableAdapterBase(Of BrirobexDataset.ZONASDataTable)

        Public Sub New()
            MyBase.New("SELECT * FROM ZONAS")
        End Sub

        ''' <summary>
        ''' Here Codigo is an Integer compared with =. In TIPO_MOEDA and TIPO_RAPPEL, Codigo is a
        ''' String matched with LIKE.
        ''' </summary>
        Public Overridable Function FillByCodigo(ByVal dataTable As BrirobexDataset.ZONASDataTable, ByVal Codigo As Integer) As Integer
            Return Me.FillBy(dataTable, "SELECT * FROM ZONAS WHERE Codigo = @Codigo", P("@Codigo", Codigo))
        End Function

        Public Overridable Function FillByDescricao(ByVal dataTable As BrirobexDataset.ZONASDataTable, ByVal Descricao As String) As Integer
            ' Filters and sorts on Descricao. The pattern "%" returns every row whose Descricao is
            ' not NULL, in Descricao order.
            Return Me.FillBy(dataTable, "SELECT * FROM ZONAS WHERE Descricao LIKE @Descricao ORDER BY Descricao", P("@Descricao", Descricao))
        End Function
    End Class

End Namespace
