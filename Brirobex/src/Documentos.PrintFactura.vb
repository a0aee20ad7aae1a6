' Prints the document selected in the documents grid through the FastReport template
' Documento.frx. It first builds two SQL queries from the selected row's code: a header query and
' an ordered line query. It then loads the template, points every connection at the application's
' database and hands both queries to the DOC_CB and DOC_LN data sources. Before the preview is
' shown, it decides which watermark, copy marker, cancellation banner and certification footer the
' page carries. That choice depends on whether the document was printed before, the document type,
' the EmitirCheckBox state and the value from Verifica_ATDocCodeID. After the preview the user is
' asked whether to print, and a yes answer hands over to Imprime_Ordens with the copy count for
' the type.
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports System.Math
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.SuperGrid
Imports DevComponents.Editors
Imports System.IO
Imports BrirobexComponents
Imports RenmeVo
Imports System.Web.Services
Imports System.Xml
Imports QRCoder
Imports NorriTix
Imports TorviDex
Imports System.Data.SqlTypes


Partial Public Class Documentos
    Inherits System.Windows.Forms.Form

#Region "Funções Diversas"

    ''' <summary>
    ''' TPDoc is the document type as text and is compared with literals such as "3" or "8". Logo
    ''' equal to "CL" adds the image from Funcoes_Partilhadas.Get_Imagem_Doc to the watermark. The
    ''' method reads the selected row through the form field Nrow, so Nrow must index an existing
    ''' row of DOCUMENTO_CBDataGridView.
    ''' </summary>
    Private Sub Print_Factura(ByVal TPDoc As String, ByVal Logo As String)
        ' With an empty grid the method warns and returns before any lookup can index a row
        ' through Nrow.
        If Not DOCUMENTO_CBDataGridView.RowCount > 0 Then
            MessageBox.Show("Nenhum documento seleccionado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        Dim RepImg As Boolean = Verifica_Impressao_Seccao()

        Dim RepXLS As String = String.Empty

        ' The copy count is keyed on lblTipoDoc.Text, not on TPDoc, and is only used at the end
        ' when the user confirms printing.
        Dim copies As Integer = GetNCopiasDoc(lblTipoDoc.Text)

        ' Only the template path is built here. Whether the file can be loaded is checked by the
        ' Try block below.
        RepXLS = My.Settings.Reports + "\Documento.frx"

        ' These form-level fields are shared with other members, so they are cleared at the start
        ' of each run and values from an earlier run do not carry over.
        NotPrinted = ""
        CodOrdem = ""
        NoPrint = False
        NoPrint2 = False

        Dim DocAnulado As String
        Dim HashDig As String
        Dim ATDocCodeIDN As String

        ' The printed-before flag selects one of two near-identical branches below. A first print
        ' leaves the copy marker blank, while a reprint stamps "2ª VIA" and handles some
        ' watermarks differently.
        Dim OPrinted As Boolean = Verifica_Doc_Impresso(DOCUMENTO_CBDataGridView.Rows(Nrow).Cells("CodDoc").Value.ToString)

        ' The header query returns the single Documento_Cb row whose Codigo matches the selected
        ' grid row. Customer and supplier codes share Cod_Cliente and Nome_Cliente, which are
        ' aliased to Cod_Entidade and Nome_Entidade for the template.
        strSQL = "SELECT" & vbNewLine
        strSQL &= "    dcb.Codigo_Auto" & vbNewLine
        strSQL &= "    ,dcb.Codigo" & vbNewLine
        strSQL &= "    ,dcb.Cod_Cliente AS Cod_Entidade" & vbNewLine
        strSQL &= "    ,dcb.Data_Pedido" & vbNewLine
        strSQL &= "    ,dcb.Data_Entrega" & vbNewLine
        strSQL &= "    ,dcb.Requisicao" & vbNewLine
        strSQL &= "    ,dcb.Area_Total" & vbNewLine
        strSQL &= "    ,dcb.N_Linhas" & vbNewLine
        strSQL &= "    ,dcb.Total_PC" & vbNewLine
        strSQL &= "    ,dcb.Modificado" & vbNewLine
        strSQL &= "    ,dcb.Observacoes" & vbNewLine
        strSQL &= "    ,dcb.Nome_Cliente AS Nome_Entidade" & vbNewLine
        strSQL &= "    ,dcb.CBarras" & vbNewLine
        strSQL &= "    ,dcb.Peso_Total" & vbNewLine
        strSQL &= "    ,dcb.OPrinted" & vbNewLine
        strSQL &= "    ,dcb.Valor_Base" & vbNewLine
        strSQL &= "    ,dcb.Descontos" & vbNewLine
        strSQL &= "    ,dcb.CstTransp" & vbNewLine
        strSQL &= "    ,dcb.ValorTotal" & vbNewLine
        strSQL &= "    ,dcb.ValorIva" & vbNewLine
        strSQL &= "    ,dcb.AgrvEnergetico" & vbNewLine
        strSQL &= "    ,dcb.GrandTotal" & vbNewLine
        strSQL &= "    ,dcb.Desconto_PP" & vbNewLine
        strSQL &= "    ,dcb.PercentDescontoPP" & vbNewLine
        strSQL &= "    ,dcb.ValorDescPP" & vbNewLine
        strSQL &= "    ,dcb.PercentDescontoGlobal" & vbNewLine
        strSQL &= "    ,dcb.DescontosGlobais" & vbNewLine
        strSQL &= "    ,dcb.DataEmissao" & vbNewLine
        strSQL &= "    ,dcb.CodRecibo" & vbNewLine
        strSQL &= "    ,dcb.Export_GRM" & vbNewLine
        strSQL &= "    ,dcb.CodGRM" & vbNewLine
        strSQL &= "    ,dcb.Export_FT" & vbNewLine
        strSQL &= "    ,dcb.CodFT" & vbNewLine
        strSQL &= "    ,dcb.Export_GT" & vbNewLine
        strSQL &= "    ,dcb.CodGT" & vbNewLine
        strSQL &= "    ,dcb.Export_GTO" & vbNewLine
        strSQL &= "    ,dcb.CodGTO" & vbNewLine
        strSQL &= "    ,dcb.Export_OP" & vbNewLine
        strSQL &= "    ,dcb.CodOP" & vbNewLine
        strSQL &= "    ,dcb.Export_OPNC" & vbNewLine
        strSQL &= "    ,dcb.CodOPNC" & vbNewLine
        strSQL &= "    ,dcb.Export_OPM" & vbNewLine
        strSQL &= "    ,dcb.CodOPM" & vbNewLine
        strSQL &= "    ,dcb.Total_VD" & vbNewLine
        strSQL &= "    ,dcb.Cod_Obra" & vbNewLine
        strSQL &= "    ,dcb.Viatura" & vbNewLine
        strSQL &= "    ,dcb.Local_Carga" & vbNewLine
        ' The delivery place prefers the structured address when AddressTo_Detail is filled. For
        ' example, detail "Rua A", postal code "1000-001" and city "Lisboa" give "Rua A | 1000-001
        ' Lisboa". When the detail is empty, the stored Local_Descarga is returned unchanged.
        strSQL &= "    ,CASE WHEN LEN(dcb.AddressTo_Detail) > 0 THEN CONCAT(dcb.AddressTo_Detail, (CASE WHEN LEN(dcb.AddressTo_PostalCode) > 0 OR LEN(dcb.AddressTo_City) > 0 THEN CONCAT(' | ', dcb.AddressTo_PostalCode) ELSE '' END), (CASE WHEN LEN(dcb.AddressTo_City) > 0 THEN CONCAT(' ', dcb.AddressTo_City) ELSE '' END)) ELSE dcb.Local_Descarga END AS Local_Descarga" & vbNewLine
        strSQL &= "    ,dcb.Data_Carga" & vbNewLine
        strSQL &= "    ,dcb.Hora_Carga" & vbNewLine
        strSQL &= "    ,dcb.Nome" & vbNewLine
        strSQL &= "    ,dcb.Morada" & vbNewLine
        strSQL &= "    ,dcb.Localidade" & vbNewLine
        strSQL &= "    ,dcb.Cod_Postal" & vbNewLine
        strSQL &= "    ,dcb.Cidade" & vbNewLine
        strSQL &= "    ,dcb.Pais" & vbNewLine
        strSQL &= "    ,dcb.Mesmo_Destino" & vbNewLine
        strSQL &= "    ,dcb.Tipo_Doc" & vbNewLine
        strSQL &= "    ,dcb.Criado" & vbNewLine
        strSQL &= "    ,dcb.CodOrc" & vbNewLine
        strSQL &= "    ,dcb.Export_ORC" & vbNewLine
        strSQL &= "    ,dcb.CodOPMT" & vbNewLine
        strSQL &= "    ,dcb.Export_OPMT" & vbNewLine
        strSQL &= "    ,dcb.CodNTD" & vbNewLine
        strSQL &= "    ,dcb.Export_NTD" & vbNewLine
        strSQL &= "    ,dcb.CodNTC" & vbNewLine
        strSQL &= "    ,dcb.Export_NTC" & vbNewLine
        strSQL &= "    ,dcb.CodVND" & vbNewLine
        strSQL &= "    ,dcb.Export_VND" & vbNewLine
        strSQL &= "    ,dcb.Pronto" & vbNewLine
        strSQL &= "    ,dcb.Executing" & vbNewLine
        strSQL &= "    ,dcb.Optimizado" & vbNewLine
        strSQL &= "    ,dcb.AreaOptz" & vbNewLine
        strSQL &= "    ,dcb.CodDEV" & vbNewLine
        strSQL &= "    ,dcb.Export_DEV" & vbNewLine
        strSQL &= "    ,dcb.CodEMP" & vbNewLine
        strSQL &= "    ,dcb.Export_EMP" & vbNewLine
        strSQL &= "    ,dcb.CodENC" & vbNewLine
        strSQL &= "    ,dcb.Export_ENC" & vbNewLine
        strSQL &= "    ,dcb.Liquidado" & vbNewLine
        strSQL &= "    ,dcb.CodDocFor" & vbNewLine
        strSQL &= "    ,dcb.DataDocFor" & vbNewLine
        strSQL &= "    ,dcb.Vendedor" & vbNewLine
        strSQL &= "    , fu.Nome AS Vendedor_Nome" & vbNewLine
        strSQL &= "    ,dcb.ExportCont" & vbNewLine
        strSQL &= "    ,dcb.Emitir" & vbNewLine
        strSQL &= "    ,dcb.Area_Total_Optz" & vbNewLine
        strSQL &= "    ,dcb.Peso_Total_Optz" & vbNewLine
        strSQL &= "    ,dcb.Cod_NC" & vbNewLine
        strSQL &= "    ,dcb.Export_NC" & vbNewLine
        strSQL &= "    ,dcb.Total_ML" & vbNewLine
        strSQL &= "    ,dcb.Data_Conclusao" & vbNewLine
        strSQL &= "    ,dcb.Export_FT_FC" & vbNewLine
        strSQL &= "    ,dcb.CodFT_FC" & vbNewLine
        strSQL &= "    ,dcb.Export_GRM_FC" & vbNewLine
        strSQL &= "    ,dcb.CodGRM_FC" & vbNewLine
        strSQL &= "    ,dcb.Export_GT_FC" & vbNewLine
        strSQL &= "    ,dcb.CodGT_FC" & vbNewLine
        strSQL &= "    ,dcb.Export_GTO_FC" & vbNewLine
        strSQL &= "    ,dcb.CodGTO_FC" & vbNewLine
        strSQL &= "    ,dcb.Export_VND_FC" & vbNewLine
        strSQL &= "    ,dcb.CodVND_FC" & vbNewLine
        strSQL &= "    ,dcb.InvoiceStatus" & vbNewLine
        strSQL &= "    ,dcb.Hash" & vbNewLine
        strSQL &= "    ,dcb.HashControl" & vbNewLine
        strSQL &= "    ,dcb.Desc_Vendedor" & vbNewLine
        strSQL &= "    ,dcb.DataPago" & vbNewLine
        strSQL &= "    ,dcb.Etiq_Caixa" & vbNewLine
        strSQL &= "    ,dcb.Liquidado1" & vbNewLine
        strSQL &= "    ,dcb.Contencioso" & vbNewLine
        strSQL &= "    ,dcb.VPendente" & vbNewLine
        strSQL &= "    ,dcb.DataVencimento" & vbNewLine
        strSQL &= "    ,dcb.Export_XML" & vbNewLine
        strSQL &= "    ,dcb.IntNumero" & vbNewLine
        strSQL &= "    ,dcb.InEdit" & vbNewLine
        strSQL &= "    ,dcb.PagoPor" & vbNewLine
        strSQL &= "    ,dcb.CodPagamento" & vbNewLine
        strSQL &= "    ,dcb.Taxa_Iva" & vbNewLine
        strSQL &= "    ,dcb.Cond_Pagamento" & vbNewLine
        strSQL &= "    ,dcb.RIsencao" & vbNewLine
        strSQL &= "    ,dcb.TipoDespesa" & vbNewLine
        strSQL &= "    ,dcb.NIF" & vbNewLine
        strSQL &= "    ,dcb.Serie" & vbNewLine
        strSQL &= "    ,dcb.SentAT" & vbNewLine
        strSQL &= "    ,dcb.ATDocCodeID" & vbNewLine
        strSQL &= "    ,dcb.Percent_Retencao" & vbNewLine
        strSQL &= "    ,dcb.Valor_Retencao" & vbNewLine
        strSQL &= "    ,dcb.Total_Sem_Retencao" & vbNewLine
        strSQL &= "    ,dcb.ObservInternas" & vbNewLine
        strSQL &= "    ,dcb.SEPA" & vbNewLine
        strSQL &= "    ,dcb.EmailSEPA" & vbNewLine
        strSQL &= "    ,dcb.FicheiroSEPA" & vbNewLine
        strSQL &= "    ,dcb.Cambio" & vbNewLine
        strSQL &= "    ,dcb.Moeda" & vbNewLine
        strSQL &= "    ,dcb.MoedaSec" & vbNewLine
        strSQL &= "    ,dcb.HashText" & vbNewLine
        strSQL &= "    ,dcb.InEditUser" & vbNewLine
        strSQL &= "    ,dcb.InEditDev" & vbNewLine
        strSQL &= "    ,dcb.InEditDateTime" & vbNewLine
        strSQL &= "    ,dcb.ATCUD" & vbNewLine
        strSQL &= "    ,dcb.AdiantFTBanco" & vbNewLine
        strSQL &= "    ,dcb.TempCode" & vbNewLine
        strSQL &= "    ,dcb.EmailSEPASentDay" & vbNewLine
        strSQL &= "    ,dcb.FileSEPASentDay" & vbNewLine
        ' This builds one text from the distinct exemption reasons of the document's lines,
        ' skipping lines whose code is 'M17'. Each item is written as " | (code) reason" through
        ' FOR XML PATH, and STUFF then removes the first three characters. Two lines with codes X1
        ' and X2 therefore give "(X1) r1 | (X2) r2". With no qualifying lines the column is NULL.
        strSQL &= "    , IsencoesIVA = STUFF((" & vbNewLine
        strSQL &= "          SELECT DISTINCT ' | ' + '(' + dln.RIsencaoCode + ') ' + dln.RIsencao" & vbNewLine
        strSQL &= "          FROM Documento_Ln dln" & vbNewLine
        strSQL &= "          WHERE dcb.Codigo_Auto = dln.Codigo AND dln.RIsencaoCode <> 'M17'" & vbNewLine
        strSQL &= "          FOR XML PATH(''), TYPE).value('.', 'NVARCHAR(MAX)'), 1, 3, '')" & vbNewLine
        ' Each join is restricted to its own Tipo_Doc list, so at most one of Clientes or
        ' Fornecedores matches. The phone is taken from the supplier first, then from the
        ' customer. A type in neither list, such as 29, always yields NULL.
        strSQL &= "    , ISNULL(f.Telefone_1, c.Telefone_1) AS 'Telefone_1'" & vbNewLine
        ' The QR image comes from ImageDocQRCode by the header's Codigo_Auto and is NULL when no
        ' image row exists.
        strSQL &= "    , iqr.QRCodeImage" & vbNewLine
        strSQL &= "FROM Documento_Cb dcb" & vbNewLine
        strSQL &= "LEFT OUTER JOIN Clientes c ON dcb.Cod_Cliente = c.Codigo_manual AND Tipo_Doc IN (1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11, 12, 13, 19, 26, 28, 30, 32, 33, 34, 35, 36)" & vbNewLine
        strSQL &= "LEFT OUTER JOIN Fornecedores f ON dcb.Cod_Cliente = f.Codigo_manual AND Tipo_Doc IN (14, 15, 16, 17, 18, 20, 21, 22, 23, 24, 25, 27, 31)" & vbNewLine
        ' The seller's name is filled only when the employee row is flagged Vendedor = 1.
        ' Otherwise Vendedor_Nome is NULL even if dcb.Vendedor is set.
        strSQL &= "LEFT OUTER JOIN Funcionarios fu ON dcb.Vendedor = fu.Codigo AND fu.Vendedor = 1" & vbNewLine
        strSQL &= "LEFT OUTER JOIN ImageDocQRCode iqr ON dcb.Codigo_Auto = iqr.DocumentID" & vbNewLine
        strSQL &= "WHERE" & vbNewLine
        ' Doubling single quotes keeps the code inside the SQL string literal. For example, O'X
        ' becomes 'O''X'.
        strSQL &= "    dcb.Codigo = '" + DOCUMENTO_CBDataGridView.Rows(Nrow).Cells("CodDoc").Value.ToString.Replace("'", "''") + "'"

        ' The line query returns every Documento_Ln row of the document, with the same column set
        ' the DOC_LN data source of the template reads.
        Dim StrSQLLinhas As String = "SELECT" & vbNewLine
        StrSQLLinhas += "    dln.Codigo_Auto" & vbNewLine
        StrSQLLinhas += "    ,dln.Codigo" & vbNewLine
        StrSQLLinhas += "    ,dln.Cod_Prod" & vbNewLine
        StrSQLLinhas += "    ,dln.Quantidade" & vbNewLine
        StrSQLLinhas += "    ,dln.Largura" & vbNewLine
        StrSQLLinhas += "    ,dln.Altura" & vbNewLine
        StrSQLLinhas += "    ,dln.CBarras" & vbNewLine
        StrSQLLinhas += "    ,dln.Area" & vbNewLine
        StrSQLLinhas += "    ,dln.Peso_Unit" & vbNewLine
        StrSQLLinhas += "    ,dln.Peso_TL" & vbNewLine
        StrSQLLinhas += "    ,dln.CodWork" & vbNewLine
        StrSQLLinhas += "    ,dln.Notas" & vbNewLine
        StrSQLLinhas += "    ,dln.TpProd" & vbNewLine
        StrSQLLinhas += "    ,dln.CaixaDp" & vbNewLine
        StrSQLLinhas += "    ,dln.Cod_Prod_Dp" & vbNewLine
        StrSQLLinhas += "    ,dln.CaixaTrp" & vbNewLine
        StrSQLLinhas += "    ,dln.Cod_Prod_Trp" & vbNewLine
        StrSQLLinhas += "    ,dln.Descricao" & vbNewLine
        StrSQLLinhas += "    ,dln.ArestaMM" & vbNewLine
        StrSQLLinhas += "    ,dln.Area_Unit" & vbNewLine
        StrSQLLinhas += "    ,dln.Preco_M2" & vbNewLine
        StrSQLLinhas += "    ,dln.Preco_Unit" & vbNewLine
        StrSQLLinhas += "    ,dln.Descontos" & vbNewLine
        StrSQLLinhas += "    ,dln.Preco_Total" & vbNewLine
        StrSQLLinhas += "    ,dln.Desconto_1" & vbNewLine
        StrSQLLinhas += "    ,dln.Desconto_2" & vbNewLine
        StrSQLLinhas += "    ,dln.Desconto_3" & vbNewLine
        StrSQLLinhas += "    ,dln.NArestasLarg" & vbNewLine
        StrSQLLinhas += "    ,dln.NArestasAlt" & vbNewLine
        StrSQLLinhas += "    ,dln.Instalacao" & vbNewLine
        StrSQLLinhas += "    ,dln.NPerfilAlt" & vbNewLine
        StrSQLLinhas += "    ,dln.NPerfilLarg" & vbNewLine
        StrSQLLinhas += "    ,dln.Forma" & vbNewLine
        StrSQLLinhas += "    ,dln.Pronto" & vbNewLine
        StrSQLLinhas += "    ,dln.Executing" & vbNewLine
        StrSQLLinhas += "    ,dln.Optimizado" & vbNewLine
        StrSQLLinhas += "    ,dln.Optimizado2" & vbNewLine
        StrSQLLinhas += "    ,dln.Optimizado3" & vbNewLine
        StrSQLLinhas += "    ,dln.Linha" & vbNewLine
        StrSQLLinhas += "    ,dln.AreaOptz" & vbNewLine
        StrSQLLinhas += "    ,dln.Export_GRM" & vbNewLine
        StrSQLLinhas += "    ,dln.Export_GT" & vbNewLine
        StrSQLLinhas += "    ,dln.Export_GTO" & vbNewLine
        StrSQLLinhas += "    ,dln.Export_OP" & vbNewLine
        StrSQLLinhas += "    ,dln.Export_OPNC" & vbNewLine
        StrSQLLinhas += "    ,dln.Export_OPM" & vbNewLine
        StrSQLLinhas += "    ,dln.Export_FT" & vbNewLine
        StrSQLLinhas += "    ,dln.Export_ORC" & vbNewLine
        StrSQLLinhas += "    ,dln.Export_OPMT" & vbNewLine
        StrSQLLinhas += "    ,dln.Export_NTD" & vbNewLine
        StrSQLLinhas += "    ,dln.Export_NTC" & vbNewLine
        StrSQLLinhas += "    ,dln.Export_VND" & vbNewLine
        StrSQLLinhas += "    ,dln.CodGRM" & vbNewLine
        StrSQLLinhas += "    ,dln.CodGT" & vbNewLine
        StrSQLLinhas += "    ,dln.CodGTO" & vbNewLine
        StrSQLLinhas += "    ,dln.CodOP" & vbNewLine
        StrSQLLinhas += "    ,dln.CodOPNC" & vbNewLine
        StrSQLLinhas += "    ,dln.CodOPM" & vbNewLine
        StrSQLLinhas += "    ,dln.CodFT" & vbNewLine
        StrSQLLinhas += "    ,dln.CodORC" & vbNewLine
        StrSQLLinhas += "    ,dln.CodOPMT" & vbNewLine
        StrSQLLinhas += "    ,dln.CodNTD" & vbNewLine
        StrSQLLinhas += "    ,dln.CodNTC" & vbNewLine
        StrSQLLinhas += "    ,dln.CodVND" & vbNewLine
        StrSQLLinhas += "    ,dln.Prioritario" & vbNewLine
        StrSQLLinhas += "    ,dln.Export_DEV" & vbNewLine
        StrSQLLinhas += "    ,dln.Export_ENC" & vbNewLine
        StrSQLLinhas += "    ,dln.Export_EMP" & vbNewLine
        StrSQLLinhas += "    ,dln.CodDEV" & vbNewLine
        StrSQLLinhas += "    ,dln.CodENC" & vbNewLine
        StrSQLLinhas += "    ,dln.CodEMP" & vbNewLine
        StrSQLLinhas += "    ,dln.QuantProduzir" & vbNewLine
        StrSQLLinhas += "    ,dln.ArestaMM_2" & vbNewLine
        StrSQLLinhas += "    ,dln.ArestaMM_3" & vbNewLine
        StrSQLLinhas += "    ,dln.QuantProduzido" & vbNewLine
        StrSQLLinhas += "    ,dln.UMedida" & vbNewLine
        StrSQLLinhas += "    ,dln.Valor1" & vbNewLine
        StrSQLLinhas += "    ,dln.Valor2" & vbNewLine
        StrSQLLinhas += "    ,dln.Valor3" & vbNewLine
        StrSQLLinhas += "    ,dln.PrecoBase" & vbNewLine
        StrSQLLinhas += "    ,dln.ValorCXDP" & vbNewLine
        StrSQLLinhas += "    ,dln.ValorCXTP" & vbNewLine
        StrSQLLinhas += "    ,dln.PrecoManual" & vbNewLine
        StrSQLLinhas += "    ,dln.Taxa_Iva" & vbNewLine
        StrSQLLinhas += "    ,dln.Valor_Iva" & vbNewLine
        StrSQLLinhas += "    ,dln.Referencia" & vbNewLine
        StrSQLLinhas += "    ,dln.Agravamentos" & vbNewLine
        StrSQLLinhas += "    ,dln.LargOpti_1" & vbNewLine
        StrSQLLinhas += "    ,dln.LargOpti_2" & vbNewLine
        StrSQLLinhas += "    ,dln.AltOpti_1" & vbNewLine
        StrSQLLinhas += "    ,dln.AltOpti_2" & vbNewLine
        StrSQLLinhas += "    ,dln.LargOpti_3" & vbNewLine
        StrSQLLinhas += "    ,dln.AltOpti_3" & vbNewLine
        StrSQLLinhas += "    ,dln.Decalado" & vbNewLine
        StrSQLLinhas += "    ,dln.Area_Unit_Optz" & vbNewLine
        StrSQLLinhas += "    ,dln.Area_Total_Optz" & vbNewLine
        StrSQLLinhas += "    ,dln.Peso_Unit_Optz" & vbNewLine
        StrSQLLinhas += "    ,dln.Peso_Total_Optz" & vbNewLine
        StrSQLLinhas += "    ,dln.Cod_NC" & vbNewLine
        StrSQLLinhas += "    ,dln.Export_NC" & vbNewLine
        StrSQLLinhas += "    ,dln.CodFornecedor" & vbNewLine
        StrSQLLinhas += "    ,dln.Export_FT_FC" & vbNewLine
        StrSQLLinhas += "    ,dln.CodFT_FC" & vbNewLine
        StrSQLLinhas += "    ,dln.Export_GRM_FC" & vbNewLine
        StrSQLLinhas += "    ,dln.CodGRM_FC" & vbNewLine
        StrSQLLinhas += "    ,dln.Export_GT_FC" & vbNewLine
        StrSQLLinhas += "    ,dln.CodGT_FC" & vbNewLine
        StrSQLLinhas += "    ,dln.Export_GTO_FC" & vbNewLine
        StrSQLLinhas += "    ,dln.CodGTO_FC" & vbNewLine
        StrSQLLinhas += "    ,dln.Export_VND_FC" & vbNewLine
        StrSQLLinhas += "    ,dln.CodVND_FC" & vbNewLine
        StrSQLLinhas += "    ,dln.MdCalc" & vbNewLine
        StrSQLLinhas += "    ,dln.ChMdCalc" & vbNewLine
        StrSQLLinhas += "    ,dln.CPrdDesc" & vbNewLine
        StrSQLLinhas += "    ,dln.QtCPrd" & vbNewLine
        StrSQLLinhas += "    ,dln.Requisicao" & vbNewLine
        StrSQLLinhas += "    ,dln.Quant_Seguranca" & vbNewLine
        StrSQLLinhas += "    ,dln.Cod_Lote" & vbNewLine
        StrSQLLinhas += "    ,dln.RIsencao" & vbNewLine
        StrSQLLinhas += "    ,dln.Imagem" & vbNewLine
        StrSQLLinhas += "    ,dln.Ref_Forn" & vbNewLine
        StrSQLLinhas += "    ,dln.TaxCountryRegion" & vbNewLine
        StrSQLLinhas += "    ,dln.TaxCode" & vbNewLine
        StrSQLLinhas += "    ,dln.RIsencaoCode" & vbNewLine
        ' Sid lists the stock rows linked to each line by DocLineID. Each row is written as ICode,
        ' two spaces and the quantity, with " | " separators and the leading separator removed.
        ' For example, items A and B with quantities 2 and 5 give "A  2 | B  5".
        StrSQLLinhas += "    , Sid = STUFF((" & vbNewLine
        StrSQLLinhas += "          SELECT DISTINCT ' | ' + sb.ICode + '  ' + CAST(sb.OQuantity AS VARCHAR)" & vbNewLine
        StrSQLLinhas += "          FROM StockBody sb" & vbNewLine
        StrSQLLinhas += "          WHERE dln.Codigo_Auto = sb.DocLineID" & vbNewLine
        StrSQLLinhas += "          FOR XML PATH(''), TYPE).value('.', 'NVARCHAR(MAX)'), 1, 3, '')" & vbNewLine
        StrSQLLinhas += "FROM Documento_Ln dln" & vbNewLine
        StrSQLLinhas += "WHERE" & vbNewLine
        ' Lines reference the header by its numeric Codigo_Auto, so the subquery translates the
        ' text code first. ORDER BY Linha keeps the printed order equal to the entry order.
        StrSQLLinhas += "    dln.Codigo = (SELECT Codigo_Auto FROM Documento_Cb Where Codigo = '" + DOCUMENTO_CBDataGridView.Rows(Nrow).Cells("CodDoc").Value.ToString.Replace("'", "''") + "')" & vbNewLine
        StrSQLLinhas += "ORDER BY" & vbNewLine
        StrSQLLinhas += "    dln.Linha" & vbNewLine

        'HASH validacao Maio 2012

        DocAnulado = Get_Documento_Anulado(DOCUMENTO_CBDataGridView.Rows(Nrow).Cells("CodDoc").Value.ToString)

        ' The hash digits are only used as a prefix of the certification footer for certified
        ' types dated after 2010.
        HashDig = Get_Digitos_Hash(DOCUMENTO_CBDataGridView.Rows(Nrow).Cells("CodDoc").Value.ToString)

        ' The value "VAZIO" or a blank string here makes types 7, 15, 19, 20 and 8 print with the
        ' data-check watermark.
        ATDocCodeIDN = Verifica_ATDocCodeID(DOCUMENTO_CBDataGridView.Rows(Nrow).Cells("CodDoc").Value.ToString)

        '-----------------------PICTURE REPORT----------------------------

        Dim StrSQLimg As String = "SELECT * FROM IMAGENS_LINHA WHERE ID_LINHA IN (SELECT CODIGO_AUTO FROM DOCUMENTO_LN WHERE CODIGO = (SELECT CODIGO_AUTO FROM DOCUMENTO_CB WHERE CODIGO = '" + DOCUMENTO_CBDataGridView.Rows(Nrow).Cells("CodDoc").Value.ToString + "'))"


        'Here we set up a FastReport.Report object 
        Try

            ' Any exception raised while loading the template or rewriting its connections ends in
            ' the Catch block below, not only a missing file.
            Report.Load(RepXLS) 'alterar o ficheiro de acordo com a necessidade

            'Update Connection String to DB
            Dim strConnection As String = My.Settings.BrirobexConnectionString

            Dim cc As Integer
            ' Every connection stored in the template is overwritten with the application's
            ' connection string. The report therefore queries the same database as the form,
            ' whatever the template was designed against.
            For cc = 0 To Report.Dictionary.Connections.Count - 1
                Report.Dictionary.Connections.Item(cc).ConnectionString = strConnection
            Next

        Catch

            ' The message depends on My.Settings.idioma. The de-DE and fr-FR cases show the
            ' Portuguese text, and any other language value shows no message but still leaves the
            ' method.
            Select Case My.Settings.idioma

                Case "de-DE"
                    MessageBox.Show("Ficheiro de relatório não encontrado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                Case "fr-FR"
                    MessageBox.Show("Ficheiro de relatório não encontrado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                Case "en-EN"
                    MessageBox.Show("Report file not found!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                Case "pt-PT"
                    MessageBox.Show("Ficheiro de relatório não encontrado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

            End Select

            ' The method leaves here without a preview or a print prompt, so a broken template
            ' never reaches Imprime_Ordens.
            Exit Sub

        End Try

        ' First-print branch. The reprint branch below repeats the same steps with a few
        ' differences in the copy marker and the watermark.
        If Not OPrinted = True Then 'Se nao for impresso

            ' These replace the template's select commands. The names DOC_CB and DOC_LN must match
            ' data sources defined in Documento.frx.
            CType(Report.GetDataSource("DOC_CB"), FastReport.Data.TableDataSource).SelectCommand = strSQL

            CType(Report.GetDataSource("DOC_LN"), FastReport.Data.TableDataSource).SelectCommand = StrSQLLinhas


            Dim Zero As Boolean = TPDoc = "3" Or TPDoc = "12"

            ' A single space rather than an empty text blanks the copy marker on a first print.
            CType(Report.FindObject("s2Via"), FastReport.TextObject).Text = " "

            Dim letraQuadro As New FastReport.Watermark

            ' Both outcomes keep the watermark enabled, so a logo image can still show when the
            ' text is blank. An unchecked EmitirCheckBox puts the data-check text on the page.
            If EmitirCheckBox.Checked Then
                letraQuadro.Enabled = True
                letraQuadro.Text = " "
            Else
                letraQuadro.Enabled = True
                letraQuadro.Text = "IMPRESSÃO APENAS PARA CONFERÊNCIA DE DADOS"
            End If

            ' The type overrides the checkbox result. Types 3 to 6 always get a blank text. Types
            ' 7, 15, 19, 20 and 8 show the data-check text only while the value from
            ' Verifica_ATDocCodeID is "VAZIO" or blank. Type 12 is not listed here, so on a first
            ' print it keeps the checkbox result.
            Select Case TPDoc
                Case "4", "5", "6", "3"
                    letraQuadro.Text = " "
                Case "7", "15", "19", "20"
                    If ATDocCodeIDN = "VAZIO" Or Trim(ATDocCodeIDN) = "" Then
                        letraQuadro.Text = "IMPRESSÃO APENAS PARA CONFERÊNCIA DE DADOS"
                    Else
                        letraQuadro.Text = " "
                    End If
                Case "8"
                    If ATDocCodeIDN = "VAZIO" Or Trim(ATDocCodeIDN) = "" Then
                        letraQuadro.Text = "IMPRESSÃO APENAS PARA CONFERÊNCIA DE DADOS"
                    Else
                        letraQuadro.Text = " "
                    End If
            End Select

            ' When the certification module check returns False, type 8 always ends with a blank
            ' text, even over the rule just above.
            If Get_Modulo_Certificacao_Abril_2012() = False And TPDoc = "8" Then
                letraQuadro.Text = " "
            End If

            letraQuadro.TextRotation = FastReport.WatermarkTextRotation.ForwardDiagonal

            ' With Logo "CL" the image is stretched over the page behind the text.
            If Logo = "CL" Then
                letraQuadro.Image = Funcoes_Partilhadas.Get_Imagem_Doc
                letraQuadro.ImageSize = FastReport.WatermarkImageSize.Stretch
            End If

            ' Only the first page receives the watermark.
            CType(Report.Pages(0), FastReport.ReportPage).Watermark = letraQuadro


            Dim DocCancelado As FastReport.TextObject = CType(Report.FindObject("mmAnulado"), FastReport.TextObject)
            ' Only the status value "A" prints the cancellation banner. Any other value blanks it.
            If DocAnulado = "A" Then
                DocCancelado.Text = "DOCUMENTO ANULADO"
            Else
                DocCancelado.Text = " "
            End If

            'HASH validacao Maio 2012
            Select Case lblTipoDoc.Text
                ' The footer is chosen by lblTipoDoc.Text, while the watermark above used TPDoc,
                ' so both must agree for the rules to line up. Val turns a year text that does not
                ' start with digits into 0, which sends it to the pre-2011 path.
                Case "1", "7", "8", "9", "10", "11", "12", "13", "15", "19", "20", "33", "34"
                    Dim NCert As FastReport.TextObject = CType(Report.FindObject("mmNCert"), FastReport.TextObject)

                    If Val(Verifica_Ano_Doc(DOCUMENTO_CBDataGridView.Rows(Nrow).Cells("CodDoc").Value.ToString)) > 2010 Then
                        ' For the listed types dated after 2010, the footer is the hash digits, a
                        ' hyphen and the certificate text.
                        NCert.Text = HashDig + "-Processado por Programa Certificado n.º 666/AT"

                        '---Modulo de Certificação---
                        If Get_Modulo_Certificacao_Abril_2012() = False And TPDoc = "8" Then
                            letraQuadro.Text = " "
                            NCert.Text = "Processado por Programa Certificado n.º 666/AT"
                        End If

                    Else
                        ' For documents dated 2010 or earlier, the page watermark is replaced by a
                        ' disabled one. This removes the logo and any text set above.
                        NCert.Text = "Documento Processado por Computador"
                        Dim not_certificado As New FastReport.Watermark
                        not_certificado.Enabled = False
                        not_certificado.Text = "IMPRESSÃO APENAS PARA CONFERÊNCIA DE DADOS"

                        '---Modulo de Certificação---
                        If Get_Modulo_Certificacao_Abril_2012() = False And lblTipoDoc.Text = "8" Then
                            not_certificado.Text = " "
                            NCert.Text = "Processado por Programa Certificado n.º 666/AT"
                        End If

                        not_certificado.TextRotation = FastReport.WatermarkTextRotation.ForwardDiagonal
                        CType(Report.Pages(0), FastReport.ReportPage).Watermark = not_certificado

                    End If
                ' Types outside the certified list get the certificate text without the hash, or
                ' the computer-processed text up to 2010, and they keep the watermark built above.
                Case Else
                    Dim NCert As FastReport.TextObject = CType(Report.FindObject("mmNCert"), FastReport.TextObject)

                    If Val(Verifica_Ano_Doc(DOCUMENTO_CBDataGridView.Rows(Nrow).Cells("CodDoc").Value.ToString)) > 2010 Then
                        NCert.Text = "Processado por Programa Certificado n.º 666/AT"
                    Else
                        NCert.Text = "Documento Processado por Computador"
                    End If
            End Select


        Else
            ' Reprint branch. It uses the same data sources and queries as a first print.
            CType(Report.GetDataSource("DOC_CB"), FastReport.Data.TableDataSource).SelectCommand = strSQL
            CType(Report.GetDataSource("DOC_LN"), FastReport.Data.TableDataSource).SelectCommand = StrSQLLinhas

            Dim Zero As Boolean = TPDoc = "3" Or TPDoc = "12"

            ' Reprints are marked as a second copy on the page.
            CType(Report.FindObject("s2Via"), FastReport.TextObject).Text = "2ª VIA"

            Dim letraQuadro As New FastReport.Watermark

            If EmitirCheckBox.Checked Then
                letraQuadro.Enabled = True
                letraQuadro.Text = " "
            Else
                letraQuadro.Enabled = True
                letraQuadro.Text = "IMPRESSÃO APENAS PARA CONFERÊNCIA DE DADOS"
            End If

            Select Case TPDoc
                ' Unlike a first print, type 12 also gets a blank watermark text on a reprint.
                Case "4", "5", "6", "3", "12"
                    letraQuadro.Text = " "
                Case "7", "15", "19", "20"

                    If ATDocCodeIDN = "VAZIO" Or Trim(ATDocCodeIDN) = "" Then
                        letraQuadro.Text = "IMPRESSÃO APENAS PARA CONFERÊNCIA DE DADOS"
                    Else
                        letraQuadro.Text = " "
                    End If
                Case "8"
                    If ATDocCodeIDN = "VAZIO" Or Trim(ATDocCodeIDN) = "" Then
                        letraQuadro.Text = "IMPRESSÃO APENAS PARA CONFERÊNCIA DE DADOS"
                    Else
                        letraQuadro.Text = " "
                    End If
            End Select

            If Get_Modulo_Certificacao_Abril_2012() = False And TPDoc = "8" Then
                letraQuadro.Text = " "
            End If

            letraQuadro.TextRotation = FastReport.WatermarkTextRotation.ForwardDiagonal

            If Logo = "CL" Then
                letraQuadro.Image = Funcoes_Partilhadas.Get_Imagem_Doc
                letraQuadro.ImageSize = FastReport.WatermarkImageSize.Stretch
            End If

            CType(Report.Pages(0), FastReport.ReportPage).Watermark = letraQuadro

            Dim DocCancelado As FastReport.TextObject = CType(Report.FindObject("mmAnulado"), FastReport.TextObject)
            If DocAnulado = "A" Then
                DocCancelado.Text = "DOCUMENTO ANULADO"
            Else
                DocCancelado.Text = " "
            End If

            'HASH validacao Maio 2012
            Select Case lblTipoDoc.Text
                ' This is the same footer logic as the first-print branch for the certified types,
                ' including the disabled watermark for documents dated 2010 or earlier.
                Case "1", "7", "8", "9", "10", "11", "12", "13", "15", "19", "20", "33", "34"
                    Dim NCert As FastReport.TextObject = CType(Report.FindObject("mmNCert"), FastReport.TextObject)

                    If Val(Verifica_Ano_Doc(DOCUMENTO_CBDataGridView.Rows(Nrow).Cells("CodDoc").Value.ToString)) > 2010 Then
                        NCert.Text = HashDig + "-Processado por Programa Certificado n.º 666/AT"

                        '---Modulo de Certificação---
                        If Get_Modulo_Certificacao_Abril_2012() = False And TPDoc = "8" Then
                            letraQuadro.Text = " "
                            NCert.Text = "Processado por Programa Certificado n.º 666/AT"
                        End If

                    Else
                        NCert.Text = "Documento Processado por Computador"
                        Dim not_certificado As New FastReport.Watermark
                        not_certificado.Enabled = False
                        not_certificado.Text = "IMPRESSÃO APENAS PARA CONFERÊNCIA DE DADOS"

                        '---Modulo de Certificação---
                        If Get_Modulo_Certificacao_Abril_2012() = False And lblTipoDoc.Text = "8" Then
                            not_certificado.Text = " "
                            NCert.Text = "Processado por Programa Certificado n.º 666/AT"
                        End If

                        not_certificado.TextRotation = FastReport.WatermarkTextRotation.ForwardDiagonal
                        CType(Report.Pages(0), FastReport.ReportPage).Watermark = not_certificado

                    End If
                ' On a reprint, types outside the certified list get a new watermark with blank
                ' text and the optional logo. This replaces the one built above, so neither
                ' EmitirCheckBox nor the Verifica_ATDocCodeID value has any effect for these
                ' types.
                Case Else
                    Dim NCert As FastReport.TextObject = CType(Report.FindObject("mmNCert"), FastReport.TextObject)

                    If Val(Verifica_Ano_Doc(DOCUMENTO_CBDataGridView.Rows(Nrow).Cells("CodDoc").Value.ToString)) > 2010 Then
                        NCert.Text = "Processado por Programa Certificado n.º 666/AT"
                        '---Modulo de Certificação---
                        If Get_Modulo_Certificacao_Abril_2012() = False And lblTipoDoc.Text = "8" Then
                            NCert.Text = "Processado por Programa Certificado n.º 666/AT"
                        End If
                    Else
                        NCert.Text = "Documento Processado por Computador"
                    End If

                    Dim letraQuadro2 As New FastReport.Watermark
                    letraQuadro2.Enabled = True
                    letraQuadro2.Text = " "

                    '---Modulo de Certificação---
                    If Get_Modulo_Certificacao_Abril_2012() = False And lblTipoDoc.Text = "8" Then
                        letraQuadro2.Text = " "
                    End If

                    If Logo = "CL" Then
                        letraQuadro2.Image = Funcoes_Partilhadas.Get_Imagem_Doc
                        letraQuadro2.ImageSize = FastReport.WatermarkImageSize.Stretch
                    End If
                    letraQuadro2.TextRotation = FastReport.WatermarkTextRotation.ForwardDiagonal

                    CType(Report.Pages(0), FastReport.ReportPage).Watermark = letraQuadro2
            End Select

        End If

        ' This is a global FastReport preview setting. The button set has no print button, so
        ' printing is reached only through the question that follows the preview.
        FastReport.Utils.Config.PreviewSettings.Buttons = FastReport.PreviewButtons.Save Or _
                                                           FastReport.PreviewButtons.Email Or _
                                                           FastReport.PreviewButtons.Find Or _
                                                           FastReport.PreviewButtons.Zoom Or _
                                                           FastReport.PreviewButtons.Navigator Or _
                                                           FastReport.PreviewButtons.Close

        'Show the report 
        Report.Show()

        ' A yes answer passes TPDoc twice together with the copy count read at the start. A no
        ' answer ends the method after the preview.
        If MessageBox.Show("Deseja imprimir os documentos?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then

            Imprime_Ordens(TPDoc, Logo, copies, TPDoc)

        End If

    End Sub


#End Region

End Class
