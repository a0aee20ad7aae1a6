Imports System.Web
Imports System.Data.SqlClient
Imports System.Math
Imports System.IO
Imports System.IO.Path
Imports System.Security.Cryptography
Imports System.Drawing.Printing
Imports DevComponents.DotNetBar
Imports BrirobexComponents
Imports DevComponents.Schedule.Model

Partial Public Class Documentos
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Emails one document to SEPA direct-debit recipients as a JPEG image of its printed form. It
    ''' builds a header query and a lines query for the document code, loads the Documento.frx
    ''' template and points every connection and both data sources at them. It then prepares the
    ''' report, exports it to a temporary JPEG named after the code, and sends one message per
    ''' recipient address. The temporary file is deleted at the end.
    ''' </summary>
    Private Sub Envia_Email_SEPA_Grava_Documento(ByVal CodDocumento As String, ByVal DataVencimento As String, ByVal Valor As String)

        ' Declared As Object, so calls such as Load, prepare and Export on this report are
        ' resolved at run time rather than checked at compile time.
        Dim lista As Object = New FastReport.Report

        ' The template path is the folder held in the Reports setting plus a backslash and the
        ' file name, so that setting must name a folder without a trailing backslash.
        Dim Reportstr As String = My.Settings.Reports + "\Documento.frx"

        ' strSQL is not declared in this method, so building it here overwrites a value that other
        ' code holding the same variable can see. It ends up as the SELECT command of the report's
        ' DOC_CB data source.
        strSQL = "SELECT" & vbCrLf
        strSQL += "    dcb.Codigo_Auto" & vbCrLf
        strSQL += "    ,dcb.Codigo" & vbCrLf
        strSQL += "    ,dcb.Cod_Cliente AS Cod_Entidade" & vbCrLf
        strSQL += "    ,dcb.Data_Pedido" & vbCrLf
        strSQL += "    ,dcb.Data_Entrega" & vbCrLf
        strSQL += "    ,dcb.Requisicao" & vbCrLf
        strSQL += "    ,dcb.Area_Total" & vbCrLf
        strSQL += "    ,dcb.N_Linhas" & vbCrLf
        strSQL += "    ,dcb.Total_PC" & vbCrLf
        strSQL += "    ,dcb.Modificado" & vbCrLf
        strSQL += "    ,dcb.Observacoes" & vbCrLf
        strSQL += "    ,dcb.Nome_Cliente AS Nome_Entidade" & vbCrLf
        strSQL += "    ,dcb.CBarras" & vbCrLf
        strSQL += "    ,dcb.Peso_Total" & vbCrLf
        strSQL += "    ,dcb.OPrinted" & vbCrLf
        strSQL += "    ,dcb.Valor_Base" & vbCrLf
        strSQL += "    ,dcb.Descontos" & vbCrLf
        strSQL += "    ,dcb.CstTransp" & vbCrLf
        strSQL += "    ,dcb.ValorTotal" & vbCrLf
        strSQL += "    ,dcb.ValorIva" & vbCrLf
        strSQL += "    ,dcb.AgrvEnergetico" & vbCrLf
        strSQL += "    ,dcb.GrandTotal" & vbCrLf
        strSQL += "    ,dcb.Desconto_PP" & vbCrLf
        strSQL += "    ,dcb.PercentDescontoPP" & vbCrLf
        strSQL += "    ,dcb.ValorDescPP" & vbCrLf
        strSQL += "    ,dcb.PercentDescontoGlobal" & vbCrLf
        strSQL += "    ,dcb.DescontosGlobais" & vbCrLf
        strSQL += "    ,dcb.DataEmissao" & vbCrLf
        strSQL += "    ,dcb.CodRecibo" & vbCrLf
        strSQL += "    ,dcb.Export_GRM" & vbCrLf
        strSQL += "    ,dcb.CodGRM" & vbCrLf
        strSQL += "    ,dcb.Export_FT" & vbCrLf
        strSQL += "    ,dcb.CodFT" & vbCrLf
        strSQL += "    ,dcb.Export_GT" & vbCrLf
        strSQL += "    ,dcb.CodGT" & vbCrLf
        strSQL += "    ,dcb.Export_GTO" & vbCrLf
        strSQL += "    ,dcb.CodGTO" & vbCrLf
        strSQL += "    ,dcb.Export_OP" & vbCrLf
        strSQL += "    ,dcb.CodOP" & vbCrLf
        strSQL += "    ,dcb.Export_OPNC" & vbCrLf
        strSQL += "    ,dcb.CodOPNC" & vbCrLf
        strSQL += "    ,dcb.Export_OPM" & vbCrLf
        strSQL += "    ,dcb.CodOPM" & vbCrLf
        strSQL += "    ,dcb.Total_VD" & vbCrLf
        strSQL += "    ,dcb.Cod_Obra" & vbCrLf
        strSQL += "    ,dcb.Viatura" & vbCrLf
        strSQL += "    ,dcb.Local_Carga" & vbCrLf
        ' Prefers the structured delivery address when its detail part is non-empty. With detail
        ' "Rua X", postal code "4000-001" and city "Porto" the result is "Rua X | 4000-001 Porto".
        ' With an empty detail the stored Local_Descarga column is returned unchanged.
        strSQL += "    ,CASE WHEN LEN(dcb.AddressTo_Detail) > 0 THEN CONCAT(dcb.AddressTo_Detail, (CASE WHEN LEN(dcb.AddressTo_PostalCode) > 0 OR LEN(dcb.AddressTo_City) > 0 THEN CONCAT(' | ', dcb.AddressTo_PostalCode) ELSE '' END), (CASE WHEN LEN(dcb.AddressTo_City) > 0 THEN CONCAT(' ', dcb.AddressTo_City) ELSE '' END)) ELSE dcb.Local_Descarga END AS Local_Descarga" & vbCrLf
        strSQL += "    ,dcb.Data_Carga" & vbCrLf
        strSQL += "    ,dcb.Hora_Carga" & vbCrLf
        strSQL += "    ,dcb.Nome" & vbCrLf
        strSQL += "    ,dcb.Morada" & vbCrLf
        strSQL += "    ,dcb.Localidade" & vbCrLf
        strSQL += "    ,dcb.Cod_Postal" & vbCrLf
        strSQL += "    ,dcb.Cidade" & vbCrLf
        strSQL += "    ,dcb.Pais" & vbCrLf
        strSQL += "    ,dcb.Mesmo_Destino" & vbCrLf
        strSQL += "    ,dcb.Tipo_Doc" & vbCrLf
        strSQL += "    ,dcb.Criado" & vbCrLf
        strSQL += "    ,dcb.CodOrc" & vbCrLf
        strSQL += "    ,dcb.Export_ORC" & vbCrLf
        strSQL += "    ,dcb.CodOPMT" & vbCrLf
        strSQL += "    ,dcb.Export_OPMT" & vbCrLf
        strSQL += "    ,dcb.CodNTD" & vbCrLf
        strSQL += "    ,dcb.Export_NTD" & vbCrLf
        strSQL += "    ,dcb.CodNTC" & vbCrLf
        strSQL += "    ,dcb.Export_NTC" & vbCrLf
        strSQL += "    ,dcb.CodVND" & vbCrLf
        strSQL += "    ,dcb.Export_VND" & vbCrLf
        strSQL += "    ,dcb.Pronto" & vbCrLf
        strSQL += "    ,dcb.Executing" & vbCrLf
        strSQL += "    ,dcb.Optimizado" & vbCrLf
        strSQL += "    ,dcb.AreaOptz" & vbCrLf
        strSQL += "    ,dcb.CodDEV" & vbCrLf
        strSQL += "    ,dcb.Export_DEV" & vbCrLf
        strSQL += "    ,dcb.CodEMP" & vbCrLf
        strSQL += "    ,dcb.Export_EMP" & vbCrLf
        strSQL += "    ,dcb.CodENC" & vbCrLf
        strSQL += "    ,dcb.Export_ENC" & vbCrLf
        strSQL += "    ,dcb.Liquidado" & vbCrLf
        strSQL += "    ,dcb.CodDocFor" & vbCrLf
        strSQL += "    ,dcb.DataDocFor" & vbCrLf
        strSQL += "    ,dcb.Vendedor" & vbCrLf
        strSQL += "    , fu.Nome AS Vendedor_Nome" & vbCrLf
        strSQL += "    ,dcb.ExportCont" & vbCrLf
        strSQL += "    ,dcb.Emitir" & vbCrLf
        strSQL += "    ,dcb.Area_Total_Optz" & vbCrLf
        strSQL += "    ,dcb.Peso_Total_Optz" & vbCrLf
        strSQL += "    ,dcb.Cod_NC" & vbCrLf
        strSQL += "    ,dcb.Export_NC" & vbCrLf
        strSQL += "    ,dcb.Total_ML" & vbCrLf
        strSQL += "    ,dcb.Data_Conclusao" & vbCrLf
        strSQL += "    ,dcb.Export_FT_FC" & vbCrLf
        strSQL += "    ,dcb.CodFT_FC" & vbCrLf
        strSQL += "    ,dcb.Export_GRM_FC" & vbCrLf
        strSQL += "    ,dcb.CodGRM_FC" & vbCrLf
        strSQL += "    ,dcb.Export_GT_FC" & vbCrLf
        strSQL += "    ,dcb.CodGT_FC" & vbCrLf
        strSQL += "    ,dcb.Export_GTO_FC" & vbCrLf
        strSQL += "    ,dcb.CodGTO_FC" & vbCrLf
        strSQL += "    ,dcb.Export_VND_FC" & vbCrLf
        strSQL += "    ,dcb.CodVND_FC" & vbCrLf
        strSQL += "    ,dcb.InvoiceStatus" & vbCrLf
        strSQL += "    ,dcb.Hash" & vbCrLf
        strSQL += "    ,dcb.HashControl" & vbCrLf
        strSQL += "    ,dcb.Desc_Vendedor" & vbCrLf
        strSQL += "    ,dcb.DataPago" & vbCrLf
        strSQL += "    ,dcb.Etiq_Caixa" & vbCrLf
        strSQL += "    ,dcb.Liquidado1" & vbCrLf
        strSQL += "    ,dcb.Contencioso" & vbCrLf
        strSQL += "    ,dcb.VPendente" & vbCrLf
        strSQL += "    ,dcb.DataVencimento" & vbCrLf
        strSQL += "    ,dcb.Export_XML" & vbCrLf
        strSQL += "    ,dcb.IntNumero" & vbCrLf
        strSQL += "    ,dcb.InEdit" & vbCrLf
        strSQL += "    ,dcb.PagoPor" & vbCrLf
        strSQL += "    ,dcb.CodPagamento" & vbCrLf
        strSQL += "    ,dcb.Taxa_Iva" & vbCrLf
        strSQL += "    ,dcb.Cond_Pagamento" & vbCrLf
        strSQL += "    ,dcb.RIsencao" & vbCrLf
        strSQL += "    ,dcb.TipoDespesa" & vbCrLf
        strSQL += "    ,dcb.NIF" & vbCrLf
        strSQL += "    ,dcb.Serie" & vbCrLf
        strSQL += "    ,dcb.SentAT" & vbCrLf
        strSQL += "    ,dcb.ATDocCodeID" & vbCrLf
        strSQL += "    ,dcb.Percent_Retencao" & vbCrLf
        strSQL += "    ,dcb.Valor_Retencao" & vbCrLf
        strSQL += "    ,dcb.Total_Sem_Retencao" & vbCrLf
        strSQL += "    ,dcb.ObservInternas" & vbCrLf
        strSQL += "    ,dcb.SEPA" & vbCrLf
        strSQL += "    ,dcb.EmailSEPA" & vbCrLf
        strSQL += "    ,dcb.FicheiroSEPA" & vbCrLf
        strSQL += "    ,dcb.Cambio" & vbCrLf
        strSQL += "    ,dcb.Moeda" & vbCrLf
        strSQL += "    ,dcb.MoedaSec" & vbCrLf
        strSQL += "    ,dcb.HashText" & vbCrLf
        strSQL += "    ,dcb.InEditUser" & vbCrLf
        strSQL += "    ,dcb.InEditDev" & vbCrLf
        strSQL += "    ,dcb.InEditDateTime" & vbCrLf
        strSQL += "    ,dcb.ATCUD" & vbCrLf
        strSQL += "    ,dcb.AdiantFTBanco" & vbCrLf
        strSQL += "    ,dcb.TempCode" & vbCrLf
        strSQL += "    ,dcb.EmailSEPASentDay" & vbCrLf
        strSQL += "    ,dcb.FileSEPASentDay" & vbCrLf

        ' Gathers the distinct exemption texts of the document's lines, except those coded M17,
        ' into one string joined by " | ". STUFF then removes the first three characters, the
        ' leading " | ". Two lines with "(X1) A" and "(X2) B" give "(X1) A | (X2) B", and a
        ' document with no such lines gives NULL.
        strSQL += "    , IsencoesIVA = STUFF((" & vbCrLf
        strSQL += "          SELECT DISTINCT ' | ' + '(' + dln.RIsencaoCode + ') ' + dln.RIsencao" & vbCrLf
        strSQL += "          FROM Documento_Ln dln" & vbCrLf
        strSQL += "          WHERE dcb.Codigo_Auto = dln.Codigo AND dln.RIsencaoCode <> 'M17'" & vbCrLf
        strSQL += "          FOR XML PATH(''), TYPE).value('.', 'NVARCHAR(MAX)'), 1, 3, '')" & vbCrLf
        ' The client and supplier joins below use disjoint Tipo_Doc lists, so at most one of them
        ' matches. ISNULL therefore yields the supplier phone for supplier types, the client phone
        ' otherwise, and NULL for types in neither list.
        strSQL += "    , ISNULL(f.Telefone_1, c.Telefone_1) AS 'Telefone_1'" & vbCrLf
        strSQL += "    , iqr.QRCodeImage" & vbCrLf

        strSQL += "FROM Documento_Cb dcb" & vbCrLf

        ' Tipo_Doc is unqualified here and resolves to the document header column, since
        ' Documento_Cb is the only joined table carrying it in this query.
        strSQL += "LEFT OUTER JOIN Clientes c ON dcb.Cod_Cliente = c.Codigo_manual AND Tipo_Doc IN (1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11, 12, 13, 19, 26, 28, 30, 32, 33, 34, 35, 36)" & vbCrLf
        strSQL += "LEFT OUTER JOIN Fornecedores f ON dcb.Cod_Cliente = f.Codigo_manual AND Tipo_Doc IN (14, 15, 16, 17, 18, 20, 21, 22, 23, 24, 25, 27, 31)" & vbCrLf
        ' The salesperson name is filled only when the employee row is flagged as a seller.
        ' Otherwise Vendedor_Nome comes back NULL while the header row is still returned.
        strSQL += "LEFT OUTER JOIN Funcionarios fu ON dcb.Vendedor = fu.Codigo AND fu.Vendedor = 1" & vbCrLf
        strSQL += "LEFT OUTER JOIN ImageDocQRCode iqr ON dcb.Codigo_Auto = iqr.DocumentID" & vbCrLf

        strSQL += "WHERE" & vbCrLf
        ' Single quotes in the code are doubled so the value stays one SQL string literal. For
        ' example, O'Neil becomes 'O''Neil'.
        strSQL += "    dcb.Codigo = '" & Replace(CodDocumento, "'", "''") & "'"

        ' Becomes the SELECT command of the DOC_LN data source and returns every line of the same
        ' document.
        Dim strSQLLn As String = "SELECT" & vbCrLf
        strSQLLn += "    dln.Codigo_Auto" & vbCrLf
        strSQLLn += "    ,dln.Codigo" & vbCrLf
        strSQLLn += "    ,dln.Cod_Prod" & vbCrLf
        strSQLLn += "    ,dln.Quantidade" & vbCrLf
        strSQLLn += "    ,dln.Largura" & vbCrLf
        strSQLLn += "    ,dln.Altura" & vbCrLf
        strSQLLn += "    ,dln.CBarras" & vbCrLf
        strSQLLn += "    ,dln.Area" & vbCrLf
        strSQLLn += "    ,dln.Peso_Unit" & vbCrLf
        strSQLLn += "    ,dln.Peso_TL" & vbCrLf
        strSQLLn += "    ,dln.CodWork" & vbCrLf
        strSQLLn += "    ,dln.Notas" & vbCrLf
        strSQLLn += "    ,dln.TpProd" & vbCrLf
        strSQLLn += "    ,dln.CaixaDp" & vbCrLf
        strSQLLn += "    ,dln.Cod_Prod_Dp" & vbCrLf
        strSQLLn += "    ,dln.CaixaTrp" & vbCrLf
        strSQLLn += "    ,dln.Cod_Prod_Trp" & vbCrLf
        strSQLLn += "    ,dln.Descricao" & vbCrLf
        strSQLLn += "    ,dln.ArestaMM" & vbCrLf
        strSQLLn += "    ,dln.Area_Unit" & vbCrLf
        strSQLLn += "    ,dln.Preco_M2" & vbCrLf
        strSQLLn += "    ,dln.Preco_Unit" & vbCrLf
        strSQLLn += "    ,dln.Descontos" & vbCrLf
        strSQLLn += "    ,dln.Preco_Total" & vbCrLf
        strSQLLn += "    ,dln.Desconto_1" & vbCrLf
        strSQLLn += "    ,dln.Desconto_2" & vbCrLf
        strSQLLn += "    ,dln.Desconto_3" & vbCrLf
        strSQLLn += "    ,dln.NArestasLarg" & vbCrLf
        strSQLLn += "    ,dln.NArestasAlt" & vbCrLf
        strSQLLn += "    ,dln.Instalacao" & vbCrLf
        strSQLLn += "    ,dln.NPerfilAlt" & vbCrLf
        strSQLLn += "    ,dln.NPerfilLarg" & vbCrLf
        strSQLLn += "    ,dln.Forma" & vbCrLf
        strSQLLn += "    ,dln.Pronto" & vbCrLf
        strSQLLn += "    ,dln.Executing" & vbCrLf
        strSQLLn += "    ,dln.Optimizado" & vbCrLf
        strSQLLn += "    ,dln.Optimizado2" & vbCrLf
        strSQLLn += "    ,dln.Optimizado3" & vbCrLf
        strSQLLn += "    ,dln.Linha" & vbCrLf
        strSQLLn += "    ,dln.AreaOptz" & vbCrLf
        strSQLLn += "    ,dln.Export_GRM" & vbCrLf
        strSQLLn += "    ,dln.Export_GT" & vbCrLf
        strSQLLn += "    ,dln.Export_GTO" & vbCrLf
        strSQLLn += "    ,dln.Export_OP" & vbCrLf
        strSQLLn += "    ,dln.Export_OPNC" & vbCrLf
        strSQLLn += "    ,dln.Export_OPM" & vbCrLf
        strSQLLn += "    ,dln.Export_FT" & vbCrLf
        strSQLLn += "    ,dln.Export_ORC" & vbCrLf
        strSQLLn += "    ,dln.Export_OPMT" & vbCrLf
        strSQLLn += "    ,dln.Export_NTD" & vbCrLf
        strSQLLn += "    ,dln.Export_NTC" & vbCrLf
        strSQLLn += "    ,dln.Export_VND" & vbCrLf
        strSQLLn += "    ,dln.CodGRM" & vbCrLf
        strSQLLn += "    ,dln.CodGT" & vbCrLf
        strSQLLn += "    ,dln.CodGTO" & vbCrLf
        strSQLLn += "    ,dln.CodOP" & vbCrLf
        strSQLLn += "    ,dln.CodOPNC" & vbCrLf
        strSQLLn += "    ,dln.CodOPM" & vbCrLf
        strSQLLn += "    ,dln.CodFT" & vbCrLf
        strSQLLn += "    ,dln.CodORC" & vbCrLf
        strSQLLn += "    ,dln.CodOPMT" & vbCrLf
        strSQLLn += "    ,dln.CodNTD" & vbCrLf
        strSQLLn += "    ,dln.CodNTC" & vbCrLf
        strSQLLn += "    ,dln.CodVND" & vbCrLf
        strSQLLn += "    ,dln.Prioritario" & vbCrLf
        strSQLLn += "    ,dln.Export_DEV" & vbCrLf
        strSQLLn += "    ,dln.Export_ENC" & vbCrLf
        strSQLLn += "    ,dln.Export_EMP" & vbCrLf
        strSQLLn += "    ,dln.CodDEV" & vbCrLf
        strSQLLn += "    ,dln.CodENC" & vbCrLf
        strSQLLn += "    ,dln.CodEMP" & vbCrLf
        strSQLLn += "    ,dln.QuantProduzir" & vbCrLf
        strSQLLn += "    ,dln.ArestaMM_2" & vbCrLf
        strSQLLn += "    ,dln.ArestaMM_3" & vbCrLf
        strSQLLn += "    ,dln.QuantProduzido" & vbCrLf
        strSQLLn += "    ,dln.UMedida" & vbCrLf
        strSQLLn += "    ,dln.Valor1" & vbCrLf
        strSQLLn += "    ,dln.Valor2" & vbCrLf
        strSQLLn += "    ,dln.Valor3" & vbCrLf
        strSQLLn += "    ,dln.PrecoBase" & vbCrLf
        strSQLLn += "    ,dln.ValorCXDP" & vbCrLf
        strSQLLn += "    ,dln.ValorCXTP" & vbCrLf
        strSQLLn += "    ,dln.PrecoManual" & vbCrLf
        strSQLLn += "    ,dln.Taxa_Iva" & vbCrLf
        strSQLLn += "    ,dln.Valor_Iva" & vbCrLf
        strSQLLn += "    ,dln.Referencia" & vbCrLf
        strSQLLn += "    ,dln.Agravamentos" & vbCrLf
        strSQLLn += "    ,dln.LargOpti_1" & vbCrLf
        strSQLLn += "    ,dln.LargOpti_2" & vbCrLf
        strSQLLn += "    ,dln.AltOpti_1" & vbCrLf
        strSQLLn += "    ,dln.AltOpti_2" & vbCrLf
        strSQLLn += "    ,dln.LargOpti_3" & vbCrLf
        strSQLLn += "    ,dln.AltOpti_3" & vbCrLf
        strSQLLn += "    ,dln.Decalado" & vbCrLf
        strSQLLn += "    ,dln.Area_Unit_Optz" & vbCrLf
        strSQLLn += "    ,dln.Area_Total_Optz" & vbCrLf
        strSQLLn += "    ,dln.Peso_Unit_Optz" & vbCrLf
        strSQLLn += "    ,dln.Peso_Total_Optz" & vbCrLf
        strSQLLn += "    ,dln.Cod_NC" & vbCrLf
        strSQLLn += "    ,dln.Export_NC" & vbCrLf
        strSQLLn += "    ,dln.CodFornecedor" & vbCrLf
        strSQLLn += "    ,dln.Export_FT_FC" & vbCrLf
        strSQLLn += "    ,dln.CodFT_FC" & vbCrLf
        strSQLLn += "    ,dln.Export_GRM_FC" & vbCrLf
        strSQLLn += "    ,dln.CodGRM_FC" & vbCrLf
        strSQLLn += "    ,dln.Export_GT_FC" & vbCrLf
        strSQLLn += "    ,dln.CodGT_FC" & vbCrLf
        strSQLLn += "    ,dln.Export_GTO_FC" & vbCrLf
        strSQLLn += "    ,dln.CodGTO_FC" & vbCrLf
        strSQLLn += "    ,dln.Export_VND_FC" & vbCrLf
        strSQLLn += "    ,dln.CodVND_FC" & vbCrLf
        strSQLLn += "    ,dln.MdCalc" & vbCrLf
        strSQLLn += "    ,dln.ChMdCalc" & vbCrLf
        strSQLLn += "    ,dln.CPrdDesc" & vbCrLf
        strSQLLn += "    ,dln.QtCPrd" & vbCrLf
        strSQLLn += "    ,dln.Requisicao" & vbCrLf
        strSQLLn += "    ,dln.Quant_Seguranca" & vbCrLf
        strSQLLn += "    ,dln.Cod_Lote" & vbCrLf
        strSQLLn += "    ,dln.RIsencao" & vbCrLf
        strSQLLn += "    ,dln.Imagem" & vbCrLf
        strSQLLn += "    ,dln.Ref_Forn" & vbCrLf
        strSQLLn += "    ,dln.TaxCountryRegion" & vbCrLf
        strSQLLn += "    ,dln.TaxCode" & vbCrLf
        strSQLLn += "    ,dln.RIsencaoCode" & vbCrLf
        ' For each line, collects the distinct stock entries tied to it, as code, two spaces and
        ' quantity, joined by " | " with the leading separator removed the same way as
        ' IsencoesIVA.
        strSQLLn += "    , Sid = STUFF((" & vbCrLf
        strSQLLn += "          SELECT DISTINCT ' | ' + sb.ICode + '  ' + CAST(sb.OQuantity AS VARCHAR)" & vbCrLf
        strSQLLn += "          FROM StockBody sb" & vbCrLf
        strSQLLn += "          WHERE dln.Codigo_Auto = sb.DocLineID" & vbCrLf
        strSQLLn += "          FOR XML PATH(''), TYPE).value('.', 'NVARCHAR(MAX)'), 1, 3, '')" & vbCrLf
        strSQLLn += "FROM Documento_Ln dln" & vbCrLf
        strSQLLn += "WHERE" & vbCrLf
        ' Lines are matched through the header's Codigo_Auto, found by the document code, so both
        ' queries select the same document. Ordering by Linha keeps the printed lines in entry
        ' order.
        strSQLLn += "    dln.Codigo = (SELECT Codigo_Auto FROM Documento_Cb Where Codigo = '" & Replace(CodDocumento, "'", "''") & "')" & vbCrLf
        strSQLLn += "ORDER BY" & vbCrLf
        strSQLLn += "    dln.Linha" & vbCrLf

        ' The value returned for this code becomes the prefix of the certification text written
        ' into mmNCert further down.
        Dim TextCertfificado As String = Get_Digitos_Hash(CodDocumento)

        Dim SQLStringIL As String = "SELECT * FROM IMAGENS_LINHA WHERE ID_LINHA IN (SELECT CODIGO_AUTO FROM DOCUMENTO_LN WHERE CODIGO = (SELECT CODIGO_AUTO FROM DOCUMENTO_CB WHERE CODIGO = '" & CodDocumento & "'))"

        Try
            ' Loading the template and rewriting connections share one Try. Any exception at
            ' either step is reported as a missing report file.
            lista.Load(Reportstr)
            For i As Integer = 0 To lista.Dictionary.Connections.Count - 1
                ' Every connection in the template's dictionary is pointed at the application's
                ' own database, whatever connection was saved in the .frx.
                lista.Dictionary.Connections(i).ConnectionString = My.Settings.BrirobexConnectionString
            Next
        Catch
            ' The message depends on the language setting. A value matching none of these cases
            ' shows no message, but the report is still disposed and the method still ends without
            ' sending anything.
            Select Case My.Settings.idioma
                Case "de-DE"
                    MessageBox.Show("Ficheiro de relatório não encontrado!", Application.ProductName, System.Windows.Forms.MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Case "fr-FR"
                    MessageBox.Show("Ficheiro de relatório não encontrado!", Application.ProductName, System.Windows.Forms.MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Case "en-EN"
                    MessageBox.Show("Report file not found!", Application.ProductName, System.Windows.Forms.MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Case "pt-PT"
                    MessageBox.Show("Ficheiro de relatório não encontrado!", Application.ProductName, System.Windows.Forms.MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End Select
            lista.Dispose()
            Exit Sub
        End Try

        ' The template must define table data sources named DOC_CB and DOC_LN. These lines run
        ' outside the Try, so a missing or differently typed source raises an exception to the
        ' caller.
        DirectCast(lista.GetDataSource("DOC_CB"), FastReport.Data.TableDataSource).SelectCommand = strSQL
        DirectCast(lista.GetDataSource("DOC_LN"), FastReport.Data.TableDataSource).SelectCommand = strSQLLn

        ' The text of s2Via is replaced by a single space, so the emailed copy prints that field
        ' blank whatever the template holds.
        DirectCast(lista.FindObject("s2Via"), FastReport.TextObject).Text = " "

        ' The watermark carries no visible text. Its image comes from the shared helper, is
        ' stretched over the page, and is set only on the first report page.
        Dim WatermarkAnulado As New FastReport.Watermark
        WatermarkAnulado.Enabled = True
        WatermarkAnulado.Text = " "
        WatermarkAnulado.TextRotation = FastReport.WatermarkTextRotation.ForwardDiagonal
        WatermarkAnulado.Image = Brirobex.Funcoes_Partilhadas.Get_Imagem_Doc()
        WatermarkAnulado.ImageSize = FastReport.WatermarkImageSize.Stretch
        DirectCast(lista.Pages.Item(0), FastReport.ReportPage).Watermark = WatermarkAnulado

        DirectCast(lista.FindObject("mmAnulado"), FastReport.TextObject).Text = " "
        ' The certification line is the helper's result followed by the fixed certification
        ' wording, so the template's own text for this field is discarded.
        DirectCast(lista.FindObject("mmNCert"), FastReport.TextObject).Text = TextCertfificado & "-Processado por Programa Certificado n.º 666/AT"

        Dim exportimg As New FastReport.Export.Image.ImageExport
        ' Preparing runs the two queries set above and lays out the pages. Both the file export
        ' and each email send below use this prepared result.
        lista.prepare()

        ' The image is JPEG at quality 100 and 300 dpi, which gives sharp text but a large
        ' attachment.
        exportimg.ImageFormat = FastReport.Export.Image.ImageExportFormat.Jpeg
        exportimg.JpegQuality = 100
        exportimg.Resolution = 300

        ' The file is written under a relative name, so it lands in the process's current
        ' directory. Spaces and slashes become underscores, so "FT A/15" is saved as
        ' "FT_A_15.jpg", and the same name is rebuilt later to delete it.
        lista.Export(exportimg, CodDocumento.Replace(" ", "_").Replace("/", "_") + ".jpg")

        Dim _exporterEmail As New FastReport.Export.Email.EmailExport()

        ' Host, sender address and credentials come from the notification settings helpers. The
        ' port is fixed at 25 with SSL enabled, whatever those settings hold.
        _exporterEmail.Account.Host = Get_Notify_SMTP()
        _exporterEmail.Account.Address = Get_Notify_FROMEMAIL()
        _exporterEmail.Account.UserName = Get_Notify_USERNAME()
        _exporterEmail.Account.Password = Get_Notify_USERPASS()
        _exporterEmail.Account.Port = 25
        _exporterEmail.Account.EnableSSL = True

        ' Verifica_Empresa returns a company name that is compared by exact string match. Either
        ' of the two recognised names gets the same subject, and any other name leaves the
        ' exporter's Subject untouched.
        Dim rs As Object = Brirobex.Funcoes_Partilhadas.Verifica_Empresa()

        If rs = "Empresa Alfa, Lda" Then
            _exporterEmail.Subject = "Notificação de Emissão de Documento"
        ElseIf rs = "Empresa Beta" Then
            _exporterEmail.Subject = "Notificação de Emissão de Documento"
        End If

        ' The greeting uses the client name looked up from the document code. Each break is
        ' written as a line feed followed by a carriage return.
        _exporterEmail.MessageBody = " Estimado Cliente " & Get_Nome_Cliente_Documento(CodDocumento) & "  " & vbLf & vbCr & "Vimos por este meio informar que procedemos à emissão da factura N.º " & CodDocumento & vbLf & vbCr & " A qual será liquidada por débito directo SEPA na sua data de vencimento." & vbLf & vbCr & "Para mais informações consultar documento em anexo." & vbLf & vbCr & vbLf & vbCr & "Email enviado automaticamente pelo software PRIVINOR®"

        ' Attaching the JPEG exporter makes each message carry the report rendered with the image
        ' settings above.
        _exporterEmail.Export = exportimg

        For Each linha In Get_Notify_EMAILNOTIFICAR_SEPA().ToString.Replace(" ", "").Replace(",", ";").Split(New Char() {";"c}, StringSplitOptions.RemoveEmptyEntries)
            _exporterEmail.Address = linha
            _exporterEmail.SendEmail(lista)
        Next

        ' Convert.ToString turns a Nothing result into an empty string, so a client without
        ' notification addresses receives nothing and no error is raised. An address found in both
        ' lists is sent two separate messages.
        For Each linha1 In Convert.ToString(Get_Cliente_EMAILNOTIFICAR(CodDocumento)).Replace(" ", "").Replace(",", ";").Split(New Char() {";"c}, StringSplitOptions.RemoveEmptyEntries)
            _exporterEmail.Address = linha1
            _exporterEmail.SendEmail(lista)
        Next

        ' The report and exporter are disposed before the temporary JPEG is deleted. File.Delete
        ' does not raise an error if the file is already gone.
        exportimg.Dispose()
        lista.Dispose()
        File.Delete(CodDocumento.Replace(" ", "_").Replace("/", "_") + ".jpg")

    End Sub


End Class
