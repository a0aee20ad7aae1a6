' Builds and shows a pro forma print of the document in grid row Nrow of the Documentos form,
' using the shared Documento.frx FastReport template. The click handler builds two SQL statements,
' one for the header and one for the lines, and hands them to the template's DOC_CB and DOC_LN
' data sources. It then fills the s2Via, mmAnulado, mmNCert and TxtTipoDocumento text objects and
' the page watermark. What it writes depends on the Verifica_Doc_Impresso and
' Get_Documento_Anulado results, the type code in lblTipoDoc and the document year. Form fields
' shared with the rest of the class (Report, strSQL, Nrow, TpDoc and the NotPrinted, CodOrdem and
' NoPrint flags) are read or reset here. After the preview the user is asked whether to print, and
' the print dialog opens only on Yes.
Imports Brirobex.Funcoes_Partilhadas
Imports Brirobex.ReportSupport
Imports System.IO
Imports DevComponents.DotNetBar.SuperGrid
Imports DevComponents.DotNetBar
Imports System.Data.SqlClient
Imports FastReport
Imports FastReport.Export
Imports FastReport.Export.Pdf
Partial Public Class Documentos
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every document value this handler shows comes from the row at index Nrow of
    ''' DOCUMENTO_CBDataGridView, so Nrow must point at an existing row, or the Rows(Nrow) lookups
    ''' throw before the template is even loaded.
    ''' </summary>
    Private Sub ComLogotipoToolStripMenuItem3_Click(sender As Object, e As EventArgs) Handles ComLogotipoToolStripMenuItem3.Click
        ' The log line joins the user label, short date, long time, form title, the action text
        ' and the code shown in CodigoTextBox2. The report itself takes its code from the grid
        ' cell instead.
        Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Date.Now.ToShortDateString & " - " & Date.Now.ToLongTimeString & " @ " & Me.Text & " - " & "Imprimir Pro-Forma Com Logotipo " & CodigoTextBox2.Text)

        Dim strNomeFile As String = String.Empty
        ' The copy count depends only on the type code in lblTipoDoc. It is read up front but
        ' applied to PrintSettings.Copies only if the user later chooses to print.
        Dim numCopias As Integer = GetNCopiasDoc(lblTipoDoc.Text)

        ' The report of the previous print is released before a new one takes its place.
        If Report IsNot Nothing Then Report.Dispose()
        ' Report is a form-level field, so this instance outlives the handler and is the one
        ' disposed by the next click.
        Report = New FastReport.Report
        ' The template is the generic document layout in the folder given by My.Settings.Reports.
        ' This output becomes a pro forma only because TxtTipoDocumento is overwritten near the
        ' end.
        strNomeFile = My.Settings.Reports & "\Documento.frx"

        ' These four form fields are reset to empty or False at the start of every run, so nothing
        ' left by an earlier print in this form is seen by later code.
        NotPrinted = ""
        CodOrdem = ""
        NoPrint = False
        NoPrint2 = False

        ' The three lookups all take the document code from the CodDoc cell of row Nrow.
        ' DocPrinted chooses between the first-print branch and the "2ª VIA" branch below, and a
        ' CopyDoc of "A" adds the annulled notice.
        Dim DocPrinted As Boolean = Verifica_Doc_Impresso(DOCUMENTO_CBDataGridView.Rows(Nrow).Cells("CodDoc").Value.ToString())
        Dim CopyDoc As String = Get_Documento_Anulado(DOCUMENTO_CBDataGridView.Rows(Nrow).Cells("CodDoc").Value.ToString())
        ' For the listed document types dated after 2010, Doc_Hash is placed in front of the
        ' certification text, giving the form <Doc_Hash>-Processado por Programa Certificado....
        Dim Doc_Hash As String = Get_Digitos_Hash(DOCUMENTO_CBDataGridView.Rows(Nrow).Cells("CodDoc").Value.ToString())

        '' Para imprimir documento
        strSQL = "SELECT" & vbNewLine &
                 "    dcb.Codigo_Auto" & vbNewLine &
                 "    ,dcb.Codigo" & vbNewLine &
                 "    ,dcb.Cod_Cliente AS Cod_Entidade" & vbNewLine &
                 "    ,dcb.Data_Pedido" & vbNewLine &
                 "    ,dcb.Data_Entrega" & vbNewLine &
                 "    ,dcb.Requisicao" & vbNewLine &
                 "    ,dcb.Area_Total" & vbNewLine &
                 "    ,dcb.N_Linhas" & vbNewLine &
                 "    ,dcb.Total_PC" & vbNewLine &
                 "    ,dcb.Modificado" & vbNewLine &
                 "    ,dcb.Observacoes" & vbNewLine &
                 "    ,dcb.Nome_Cliente AS Nome_Entidade" & vbNewLine &
                 "    ,dcb.CBarras" & vbNewLine &
                 "    ,dcb.Peso_Total" & vbNewLine &
                 "    ,dcb.OPrinted" & vbNewLine &
                 "    ,dcb.Valor_Base" & vbNewLine &
                 "    ,dcb.Descontos" & vbNewLine &
                 "    ,dcb.CstTransp" & vbNewLine &
                 "    ,dcb.ValorTotal" & vbNewLine &
                 "    ,dcb.ValorIva" & vbNewLine &
                 "    ,dcb.AgrvEnergetico" & vbNewLine &
                 "    ,dcb.GrandTotal" & vbNewLine &
                 "    ,dcb.Desconto_PP" & vbNewLine &
                 "    ,dcb.PercentDescontoPP" & vbNewLine &
                 "    ,dcb.ValorDescPP" & vbNewLine &
                 "    ,dcb.PercentDescontoGlobal" & vbNewLine &
                 "    ,dcb.DescontosGlobais" & vbNewLine &
                 "    ,dcb.DataEmissao" & vbNewLine &
                 "    ,dcb.CodRecibo" & vbNewLine &
                 "    ,dcb.Export_GRM" & vbNewLine &
                 "    ,dcb.CodGRM" & vbNewLine &
                 "    ,dcb.Export_FT" & vbNewLine &
                 "    ,dcb.CodFT" & vbNewLine &
                 "    ,dcb.Export_GT" & vbNewLine &
                 "    ,dcb.CodGT" & vbNewLine &
                 "    ,dcb.Export_GTO" & vbNewLine &
                 "    ,dcb.CodGTO" & vbNewLine &
                 "    ,dcb.Export_OP" & vbNewLine &
                 "    ,dcb.CodOP" & vbNewLine &
                 "    ,dcb.Export_OPNC" & vbNewLine &
                 "    ,dcb.CodOPNC" & vbNewLine &
                 "    ,dcb.Export_OPM" & vbNewLine &
                 "    ,dcb.CodOPM" & vbNewLine &
                 "    ,dcb.Total_VD" & vbNewLine &
                 "    ,dcb.Cod_Obra" & vbNewLine &
                 "    ,dcb.Viatura" & vbNewLine &
                 "    ,dcb.Local_Carga" & vbNewLine &
                 "    ,CASE WHEN LEN(dcb.AddressTo_Detail) > 0 THEN CONCAT(dcb.AddressTo_Detail, (CASE WHEN LEN(dcb.AddressTo_PostalCode) > 0 OR LEN(dcb.AddressTo_City) > 0 THEN CONCAT(' | ', dcb.AddressTo_PostalCode) ELSE '' END), (CASE WHEN LEN(dcb.AddressTo_City) > 0 THEN CONCAT(' ', dcb.AddressTo_City) ELSE '' END)) ELSE dcb.Local_Descarga END AS Local_Descarga" & vbNewLine &
                 "    ,dcb.Data_Carga" & vbNewLine &
                 "    ,dcb.Hora_Carga" & vbNewLine &
                 "    ,dcb.Nome" & vbNewLine &
                 "    ,dcb.Morada" & vbNewLine &
                 "    ,dcb.Localidade" & vbNewLine &
                 "    ,dcb.Cod_Postal" & vbNewLine &
                 "    ,dcb.Cidade" & vbNewLine &
                 "    ,dcb.Pais" & vbNewLine &
                 "    ,dcb.Mesmo_Destino" & vbNewLine &
                 "    ,dcb.Tipo_Doc" & vbNewLine &
                 "    ,dcb.Criado" & vbNewLine &
                 "    ,dcb.CodOrc" & vbNewLine &
                 "    ,dcb.Export_ORC" & vbNewLine &
                 "    ,dcb.CodOPMT" & vbNewLine &
                 "    ,dcb.Export_OPMT" & vbNewLine &
                 "    ,dcb.CodNTD" & vbNewLine &
                 "    ,dcb.Export_NTD" & vbNewLine &
                 "    ,dcb.CodNTC" & vbNewLine &
                 "    ,dcb.Export_NTC" & vbNewLine &
                 "    ,dcb.CodVND" & vbNewLine &
                 "    ,dcb.Export_VND" & vbNewLine &
                 "    ,dcb.Pronto" & vbNewLine &
                 "    ,dcb.Executing" & vbNewLine &
                 "    ,dcb.Optimizado" & vbNewLine &
                 "    ,dcb.AreaOptz" & vbNewLine &
                 "    ,dcb.CodDEV" & vbNewLine &
                 "    ,dcb.Export_DEV" & vbNewLine &
                 "    ,dcb.CodEMP" & vbNewLine &
                 "    ,dcb.Export_EMP" & vbNewLine &
                 "    ,dcb.CodENC" & vbNewLine &
                 "    ,dcb.Export_ENC" & vbNewLine &
                 "    ,dcb.Liquidado" & vbNewLine &
                 "    ,dcb.CodDocFor" & vbNewLine &
                 "    ,dcb.DataDocFor" & vbNewLine &
                 "    ,dcb.Vendedor" & vbNewLine &
                 "    , fu.Nome AS Vendedor_Nome" & vbNewLine &
                 "    ,dcb.ExportCont" & vbNewLine &
                 "    ,dcb.Emitir" & vbNewLine &
                 "    ,dcb.Area_Total_Optz" & vbNewLine &
                 "    ,dcb.Peso_Total_Optz" & vbNewLine &
                 "    ,dcb.Cod_NC" & vbNewLine &
                 "    ,dcb.Export_NC" & vbNewLine &
                 "    ,dcb.Total_ML" & vbNewLine &
                 "    ,dcb.Data_Conclusao" & vbNewLine &
                 "    ,dcb.Export_FT_FC" & vbNewLine &
                 "    ,dcb.CodFT_FC" & vbNewLine &
                 "    ,dcb.Export_GRM_FC" & vbNewLine &
                 "    ,dcb.CodGRM_FC" & vbNewLine &
                 "    ,dcb.Export_GT_FC" & vbNewLine &
                 "    ,dcb.CodGT_FC" & vbNewLine &
                 "    ,dcb.Export_GTO_FC" & vbNewLine &
                 "    ,dcb.CodGTO_FC" & vbNewLine &
                 "    ,dcb.Export_VND_FC" & vbNewLine &
                 "    ,dcb.CodVND_FC" & vbNewLine &
                 "    ,dcb.InvoiceStatus" & vbNewLine &
                 "    ,dcb.Hash" & vbNewLine &
                 "    ,dcb.HashControl" & vbNewLine &
                 "    ,dcb.Desc_Vendedor" & vbNewLine &
                 "    ,dcb.DataPago" & vbNewLine &
                 "    ,dcb.Etiq_Caixa" & vbNewLine &
                 "    ,dcb.Liquidado1" & vbNewLine &
                 "    ,dcb.Contencioso" & vbNewLine &
                 "    ,dcb.VPendente" & vbNewLine &
                 "    ,dcb.DataVencimento" & vbNewLine &
                 "    ,dcb.Export_XML" & vbNewLine &
                 "    ,dcb.IntNumero" & vbNewLine &
                 "    ,dcb.InEdit" & vbNewLine &
                 "    ,dcb.PagoPor" & vbNewLine &
                 "    ,dcb.CodPagamento" & vbNewLine &
                 "    ,dcb.Taxa_Iva" & vbNewLine &
                 "    ,dcb.Cond_Pagamento" & vbNewLine &
                 "    ,dcb.RIsencao" & vbNewLine &
                 "    ,dcb.TipoDespesa" & vbNewLine &
                 "    ,dcb.NIF" & vbNewLine &
                 "    ,dcb.Serie" & vbNewLine &
                 "    ,dcb.SentAT" & vbNewLine &
                 "    ,dcb.ATDocCodeID" & vbNewLine &
                 "    ,dcb.Percent_Retencao" & vbNewLine &
                 "    ,dcb.Valor_Retencao" & vbNewLine &
                 "    ,dcb.Total_Sem_Retencao" & vbNewLine &
                 "    ,dcb.ObservInternas" & vbNewLine &
                 "    ,dcb.SEPA" & vbNewLine &
                 "    ,dcb.EmailSEPA" & vbNewLine &
                 "    ,dcb.FicheiroSEPA" & vbNewLine &
                 "    ,dcb.Cambio" & vbNewLine &
                 "    ,dcb.Moeda" & vbNewLine &
                 "    ,dcb.MoedaSec" & vbNewLine &
                 "    ,dcb.HashText" & vbNewLine &
                 "    ,dcb.InEditUser" & vbNewLine &
                 "    ,dcb.InEditDev" & vbNewLine &
                 "    ,dcb.InEditDateTime" & vbNewLine &
                 "    ,dcb.ATCUD" & vbNewLine &
                 "    ,dcb.AdiantFTBanco" & vbNewLine &
                 "    ,dcb.TempCode" & vbNewLine &
                 "    ,dcb.EmailSEPASentDay" & vbNewLine &
                 "    ,dcb.FileSEPASentDay" & vbNewLine &
                 "    , IsencoesIVA = STUFF((" & vbNewLine &
                 "          SELECT DISTINCT ' | ' + '(' + dln.RIsencaoCode + ') ' + dln.RIsencao" & vbNewLine &
                 "          FROM Documento_Ln dln" & vbNewLine &
                 "          WHERE dcb.Codigo_Auto = dln.Codigo AND dln.RIsencaoCode <> 'M17'" & vbNewLine &
                 "          FOR XML PATH(''), TYPE).value('.', 'NVARCHAR(MAX)'), 1, 3, '')" & vbNewLine &
                 "    , ISNULL(f.Telefone_1, c.Telefone_1) AS 'Telefone_1'" & vbNewLine &
                 "    , iqr.QRCodeImage" & vbNewLine &
                 "FROM Documento_Cb dcb" & vbNewLine &
                 "LEFT OUTER JOIN Clientes c ON dcb.Cod_Cliente = c.Codigo_manual AND Tipo_Doc IN (1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11, 12, 13, 19, 26, 28, 30, 32, 33, 34, 35, 36)" & vbNewLine &
                 "LEFT OUTER JOIN Fornecedores f ON dcb.Cod_Cliente = f.Codigo_manual AND Tipo_Doc IN (14, 15, 16, 17, 18, 20, 21, 22, 23, 24, 25, 27, 31)" & vbNewLine &
                 "LEFT OUTER JOIN Funcionarios fu ON dcb.Vendedor = fu.Codigo AND fu.Vendedor = 1" & vbNewLine &
                 "LEFT OUTER JOIN ImageDocQRCode iqr ON dcb.Codigo_Auto = iqr.DocumentID" & vbNewLine &
                 "WHERE" & vbNewLine &
                 "    dcb.Codigo = '" & DOCUMENTO_CBDataGridView.Rows(Nrow).Cells("CodDoc").Value.ToString().Replace("'", "''") & "'"

        ' Selects every line of the document, ordered by Linha, and finds the header key through a
        ' subquery on Codigo. That Codigo must match a single Documento_Cb row, because the =
        ' comparison fails when the subquery returns more than one. Sid joins the distinct
        ' StockBody entries of each line as code, two spaces and quantity, separated by ' | ', and
        ' STUFF(...,1,3,'') strips the leading separator. For example, entries A/2 and B/5 give 'A
        ' 2 | B  5', and a line with no stock rows gets NULL.
        Dim strSQLLn As String = "SELECT" & vbNewLine &
                                 "    dln.Codigo_Auto" & vbNewLine &
                                 "    ,dln.Codigo" & vbNewLine &
                                 "    ,dln.Cod_Prod" & vbNewLine &
                                 "    ,dln.Quantidade" & vbNewLine &
                                 "    ,dln.Largura" & vbNewLine &
                                 "    ,dln.Altura" & vbNewLine &
                                 "    ,dln.CBarras" & vbNewLine &
                                 "    ,dln.Area" & vbNewLine &
                                 "    ,dln.Peso_Unit" & vbNewLine &
                                 "    ,dln.Peso_TL" & vbNewLine &
                                 "    ,dln.CodWork" & vbNewLine &
                                 "    ,dln.Notas" & vbNewLine &
                                 "    ,dln.TpProd" & vbNewLine &
                                 "    ,dln.CaixaDp" & vbNewLine &
                                 "    ,dln.Cod_Prod_Dp" & vbNewLine &
                                 "    ,dln.CaixaTrp" & vbNewLine &
                                 "    ,dln.Cod_Prod_Trp" & vbNewLine &
                                 "    ,dln.Descricao" & vbNewLine &
                                 "    ,dln.ArestaMM" & vbNewLine &
                                 "    ,dln.Area_Unit" & vbNewLine &
                                 "    ,dln.Preco_M2" & vbNewLine &
                                 "    ,dln.Preco_Unit" & vbNewLine &
                                 "    ,dln.Descontos" & vbNewLine &
                                 "    ,dln.Preco_Total" & vbNewLine &
                                 "    ,dln.Desconto_1" & vbNewLine &
                                 "    ,dln.Desconto_2" & vbNewLine &
                                 "    ,dln.Desconto_3" & vbNewLine &
                                 "    ,dln.NArestasLarg" & vbNewLine &
                                 "    ,dln.NArestasAlt" & vbNewLine &
                                 "    ,dln.Instalacao" & vbNewLine &
                                 "    ,dln.NPerfilAlt" & vbNewLine &
                                 "    ,dln.NPerfilLarg" & vbNewLine &
                                 "    ,dln.Forma" & vbNewLine &
                                 "    ,dln.Pronto" & vbNewLine &
                                 "    ,dln.Executing" & vbNewLine &
                                 "    ,dln.Optimizado" & vbNewLine &
                                 "    ,dln.Optimizado2" & vbNewLine &
                                 "    ,dln.Optimizado3" & vbNewLine &
                                 "    ,dln.Linha" & vbNewLine &
                                 "    ,dln.AreaOptz" & vbNewLine &
                                 "    ,dln.Export_GRM" & vbNewLine &
                                 "    ,dln.Export_GT" & vbNewLine &
                                 "    ,dln.Export_GTO" & vbNewLine &
                                 "    ,dln.Export_OP" & vbNewLine &
                                 "    ,dln.Export_OPNC" & vbNewLine &
                                 "    ,dln.Export_OPM" & vbNewLine &
                                 "    ,dln.Export_FT" & vbNewLine &
                                 "    ,dln.Export_ORC" & vbNewLine &
                                 "    ,dln.Export_OPMT" & vbNewLine &
                                 "    ,dln.Export_NTD" & vbNewLine &
                                 "    ,dln.Export_NTC" & vbNewLine &
                                 "    ,dln.Export_VND" & vbNewLine &
                                 "    ,dln.CodGRM" & vbNewLine &
                                 "    ,dln.CodGT" & vbNewLine &
                                 "    ,dln.CodGTO" & vbNewLine &
                                 "    ,dln.CodOP" & vbNewLine &
                                 "    ,dln.CodOPNC" & vbNewLine &
                                 "    ,dln.CodOPM" & vbNewLine &
                                 "    ,dln.CodFT" & vbNewLine &
                                 "    ,dln.CodORC" & vbNewLine &
                                 "    ,dln.CodOPMT" & vbNewLine &
                                 "    ,dln.CodNTD" & vbNewLine &
                                 "    ,dln.CodNTC" & vbNewLine &
                                 "    ,dln.CodVND" & vbNewLine &
                                 "    ,dln.Prioritario" & vbNewLine &
                                 "    ,dln.Export_DEV" & vbNewLine &
                                 "    ,dln.Export_ENC" & vbNewLine &
                                 "    ,dln.Export_EMP" & vbNewLine &
                                 "    ,dln.CodDEV" & vbNewLine &
                                 "    ,dln.CodENC" & vbNewLine &
                                 "    ,dln.CodEMP" & vbNewLine &
                                 "    ,dln.QuantProduzir" & vbNewLine &
                                 "    ,dln.ArestaMM_2" & vbNewLine &
                                 "    ,dln.ArestaMM_3" & vbNewLine &
                                 "    ,dln.QuantProduzido" & vbNewLine &
                                 "    ,dln.UMedida" & vbNewLine &
                                 "    ,dln.Valor1" & vbNewLine &
                                 "    ,dln.Valor2" & vbNewLine &
                                 "    ,dln.Valor3" & vbNewLine &
                                 "    ,dln.PrecoBase" & vbNewLine &
                                 "    ,dln.ValorCXDP" & vbNewLine &
                                 "    ,dln.ValorCXTP" & vbNewLine &
                                 "    ,dln.PrecoManual" & vbNewLine &
                                 "    ,dln.Taxa_Iva" & vbNewLine &
                                 "    ,dln.Valor_Iva" & vbNewLine &
                                 "    ,dln.Referencia" & vbNewLine &
                                 "    ,dln.Agravamentos" & vbNewLine &
                                 "    ,dln.LargOpti_1" & vbNewLine &
                                 "    ,dln.LargOpti_2" & vbNewLine &
                                 "    ,dln.AltOpti_1" & vbNewLine &
                                 "    ,dln.AltOpti_2" & vbNewLine &
                                 "    ,dln.LargOpti_3" & vbNewLine &
                                 "    ,dln.AltOpti_3" & vbNewLine &
                                 "    ,dln.Decalado" & vbNewLine &
                                 "    ,dln.Area_Unit_Optz" & vbNewLine &
                                 "    ,dln.Area_Total_Optz" & vbNewLine &
                                 "    ,dln.Peso_Unit_Optz" & vbNewLine &
                                 "    ,dln.Peso_Total_Optz" & vbNewLine &
                                 "    ,dln.Cod_NC" & vbNewLine &
                                 "    ,dln.Export_NC" & vbNewLine &
                                 "    ,dln.CodFornecedor" & vbNewLine &
                                 "    ,dln.Export_FT_FC" & vbNewLine &
                                 "    ,dln.CodFT_FC" & vbNewLine &
                                 "    ,dln.Export_GRM_FC" & vbNewLine &
                                 "    ,dln.CodGRM_FC" & vbNewLine &
                                 "    ,dln.Export_GT_FC" & vbNewLine &
                                 "    ,dln.CodGT_FC" & vbNewLine &
                                 "    ,dln.Export_GTO_FC" & vbNewLine &
                                 "    ,dln.CodGTO_FC" & vbNewLine &
                                 "    ,dln.Export_VND_FC" & vbNewLine &
                                 "    ,dln.CodVND_FC" & vbNewLine &
                                 "    ,dln.MdCalc" & vbNewLine &
                                 "    ,dln.ChMdCalc" & vbNewLine &
                                 "    ,dln.CPrdDesc" & vbNewLine &
                                 "    ,dln.QtCPrd" & vbNewLine &
                                 "    ,dln.Requisicao" & vbNewLine &
                                 "    ,dln.Quant_Seguranca" & vbNewLine &
                                 "    ,dln.Cod_Lote" & vbNewLine &
                                 "    ,dln.RIsencao" & vbNewLine &
                                 "    ,dln.Imagem" & vbNewLine &
                                 "    ,dln.Ref_Forn" & vbNewLine &
                                 "    ,dln.TaxCountryRegion" & vbNewLine &
                                 "    ,dln.TaxCode" & vbNewLine &
                                 "    ,dln.RIsencaoCode" & vbNewLine &
                                 "    , Sid = STUFF((" & vbNewLine &
                                 "          SELECT DISTINCT ' | ' + sb.ICode + '  ' + CAST(sb.OQuantity AS VARCHAR)" & vbNewLine &
                                 "          FROM StockBody sb" & vbNewLine &
                                 "          WHERE dln.Codigo_Auto = sb.DocLineID" & vbNewLine &
                                 "          FOR XML PATH(''), TYPE).value('.', 'NVARCHAR(MAX)'), 1, 3, '')" & vbNewLine &
                                 "FROM Documento_Ln dln" & vbNewLine &
                                 "WHERE" & vbNewLine &
                                 "    dln.Codigo = (SELECT Codigo_Auto FROM Documento_Cb Where Codigo = '" & DOCUMENTO_CBDataGridView.Rows(Nrow).Cells("CodDoc").Value.ToString().Replace("'", "''") & "')" & vbNewLine &
                                 "ORDER BY" & vbNewLine &
                                 "    dln.Linha" & vbNewLine

        ' Only the load and the connection swap are guarded. Any exception here, whether the file
        ' is missing or the load fails for another reason, ends in the same "not found" message
        ' and leaves the handler.
        Try

            Report.Load(strNomeFile)
            ' Every connection defined in the template gets the application's connection string,
            ' so the template's own saved connection is never used by the two queries.
            For i = 0 To Report.Dictionary.Connections.Count - 1
                Report.Dictionary.Connections(i).ConnectionString = My.Settings.BrirobexConnectionString
            Next


        Catch
            ' The message text follows My.Settings.idioma, and only "en-EN" gets the English
            ' wording. With any value not listed, no message is shown, but the handler still
            ' exits.
            Select Case My.Settings.idioma
                Case "de-DE"
                    BrirobexComponents.MessageBox.Show("Ficheiro de relatório não encontrado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                Case "fr-FR"
                    BrirobexComponents.MessageBox.Show("Ficheiro de relatório não encontrado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)


                Case "en-EN"
                    BrirobexComponents.MessageBox.Show("Report file not found!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                Case "pt-PT"
                    BrirobexComponents.MessageBox.Show("Ficheiro de relatório não encontrado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

            End Select
            ' Leaving here means nothing is previewed, printed or marked for this click.
            Exit Sub
        End Try


        ' In the first-print branch s2Via stays blank. The Else branch sets the same data sources,
        ' prints "2ª VIA" and handles the watermark differently for unlisted types.
        If DocPrinted = False Then

            ' strSQL, a form-level field, reads the one header row by Codigo, with single quotes
            ' in the code doubled so the value stays inside the SQL literal. Local_Descarga
            ' becomes AddressTo_Detail plus ' | ' and the postal code, then ' ' and the city, when
            ' Detail is non-empty: D, P and C give 'D | P C'. Otherwise the stored Local_Descarga
            ' is kept. IsencoesIVA joins the distinct '(code) text' exemption reasons of the
            ' lines, leaving out code M17, with the same STUFF trim as Sid. Telefone_1 prefers the
            ' supplier's phone, and the two Tipo_Doc lists share no value, so at most one of those
            ' joins matches.
            CType(Report.GetDataSource("DOC_CB"), FastReport.Data.TableDataSource).SelectCommand = strSQL
            CType(Report.GetDataSource("DOC_LN"), FastReport.Data.TableDataSource).SelectCommand = strSQLLn

            Dim txtSegundaVia As FastReport.TextObject
            ' The result of each FindObject call is used without a Nothing check. The template
            ' must therefore contain text objects named s2Via, mmAnulado, mmNCert and
            ' TxtTipoDocumento.
            txtSegundaVia = Report.FindObject("s2Via")
            ' A single space is written rather than an empty string. The same convention is used
            ' for every cleared text below.
            txtSegundaVia.Text = " "

            'Imagem Marca de Agua
            Dim marca As New Watermark
            ' The watermark is enabled in both cases. With Emitir checked it carries only the
            ' image; otherwise the data-checking-only text is drawn diagonally over that image.
            If EmitirCheckBox.Checked Then
                marca.Enabled = True

                marca.Text = " "
            Else
                marca.Enabled = True
                marca.Text = "IMPRESSÃO APENAS PARA CONFERÊNCIA DE DADOS"
            End If
            marca.TextRotation = FastReport.WatermarkTextRotation.ForwardDiagonal
            ' The image from Get_Imagem_Doc is stretched over the watermark area. The branches
            ' below may still replace this watermark, so the last assignment to Pages(0).Watermark
            ' is what appears.
            marca.Image = Get_Imagem_Doc()
            marca.ImageSize = FastReport.WatermarkImageSize.Stretch
            CType(Report.Pages(0), FastReport.ReportPage).Watermark = marca

            Dim ic As FastReport.TextObject
            ic = Report.FindObject("mmAnulado")

            ' Only the exact value "A" marks the document as annulled; any other value clears the
            ' notice.
            If CopyDoc = "A" Then
                ic.Text = "DOCUMENTO ANULADO"
            Else
                ic.Text = " "

            End If


            ' The type code decides whether the hash is shown. The listed codes get Doc_Hash in
            ' front of the certification text, and all other codes get the text alone.
            Select Case lblTipoDoc.Text
                Case "1", "7", "8", "9", "10", "11", "12", "13", "15", "19", "20", "33", "34"
                    Dim mmNCert As FastReport.TextObject
                    mmNCert = Report.FindObject("mmNCert")
                    ' Val turns the year from Verifica_Ano_Doc into a number, and a non-numeric
                    ' result becomes 0 and takes the Else path. For example, "2011" gives 2011 >
                    ' 2010, so the hashed text is used, while "2010" falls to the generic text.
                    If Val(Verifica_Ano_Doc(DOCUMENTO_CBDataGridView.Rows(Nrow).Cells("CodDoc").Value.ToString())) > 2010 Then
                        mmNCert.Text = Doc_Hash & "-Processado por Programa Certificado n.º 666/AT"
                        ' When Get_Modulo_Certificacao_Abril_2012 returns False and the form field
                        ' TpDoc is 8, the hash is dropped from mmNCert and the watermark text is
                        ' blanked, leaving only its image.
                        If Get_Modulo_Certificacao_Abril_2012() = False And TpDoc = 8 Then

                            marca.Text = " "

                            mmNCert.Text = "Processado por Programa Certificado n.º 666/AT"

                        End If
                    Else
                        ' Documents dated 2010 or earlier, or with a non-numeric year, get the
                        ' generic computer-processed text and no hash.
                        mmNCert.Text = "Documento Processado por Computador"

                        ' A new, disabled Watermark replaces the one assigned above. For these
                        ' older documents neither the image nor the checking text is drawn, so the
                        ' Text set on marca10 has no visible effect while Enabled is False.
                        Dim marca10 As New Watermark

                        marca10.Enabled = False

                        marca10.Text = "IMPRESSÃO APENAS PARA CONFERÊNCIA DE DADOS"
                        ' In this path the check reads lblTipoDoc. Its only visible effect is to
                        ' replace the generic text with the certification text, still without the
                        ' hash.
                        If Get_Modulo_Certificacao_Abril_2012() = False And lblTipoDoc.Text = "8" Then

                            marca10.Text = " "

                            mmNCert.Text = "Processado por Programa Certificado n.º 666/AT"

                        End If

                        marca10.TextRotation = FastReport.WatermarkTextRotation.ForwardDiagonal
                        CType(Report.Pages(0), FastReport.ReportPage).Watermark = marca10
                    End If

                ' Types not in the list keep the watermark built above. They get the certification
                ' text without the hash for years after 2010, and the generic text otherwise.
                Case Else
                    Dim mmNCert As FastReport.TextObject
                    mmNCert = Report.FindObject("mmNCert")


                    ' Unlisted types never show Doc_Hash, whatever the year.
                    If Val(Verifica_Ano_Doc(DOCUMENTO_CBDataGridView.Rows(Nrow).Cells("CodDoc").Value.ToString())) > 2010 Then
                        mmNCert.Text = "Processado por Programa Certificado n.º 666/AT"

                    Else
                        mmNCert.Text = "Documento Processado por Computador"

                    End If
            End Select

        Else
            ' Reprint branch: it uses the same queries and data sources as the first print. It
            ' differs only in the "2ª VIA" text and in the watermark handling for unlisted types.
            CType(Report.GetDataSource("DOC_CB"), FastReport.Data.TableDataSource).SelectCommand = strSQL
            CType(Report.GetDataSource("DOC_LN"), FastReport.Data.TableDataSource).SelectCommand = strSQLLn

            Dim txtSegundaVia As FastReport.TextObject

            txtSegundaVia = Report.FindObject("s2Via")

            ' s2Via is the one text that tells the two branches apart on paper.
            txtSegundaVia.Text = "2ª VIA"

            'Imagem Marca de Agua
            Dim marca As New Watermark

            If EmitirCheckBox.Checked Then
                marca.Enabled = True
                marca.Text = " "
            Else
                marca.Enabled = True
                marca.Text = "IMPRESSÃO APENAS PARA CONFERÊNCIA DE DADOS"
            End If
            ' Unlike the first-print path, this TpDoc 8 check runs for every type before the
            ' watermark is assigned. As a result, a reprint with TpDoc 8 and the module check
            ' False never shows the checking text.
            If Get_Modulo_Certificacao_Abril_2012() = False And TpDoc = 8 Then

                marca.Text = " "

            End If
            marca.TextRotation = FastReport.WatermarkTextRotation.ForwardDiagonal
            marca.Image = Get_Imagem_Doc()
            marca.ImageSize = FastReport.WatermarkImageSize.Stretch
            CType(Report.Pages(0), FastReport.ReportPage).Watermark = marca

            Dim id As FastReport.TextObject
            id = Report.FindObject("mmAnulado")

            If CopyDoc = "A" Then
                id.Text = "DOCUMENTO ANULADO"
            Else
                id.Text = " "

            End If
            ' The listed-type handling below matches the first-print branch step for step.
            Select Case lblTipoDoc.Text
                Case "1", "7", "8", "9", "10", "11", "12", "13", "15", "19", "20", "33", "34"
                    Dim mmNCert As FastReport.TextObject
                    mmNCert = Report.FindObject("mmNCert")
                    If Val(Verifica_Ano_Doc(DOCUMENTO_CBDataGridView.Rows(Nrow).Cells("CodDoc").Value.ToString())) > 2010 Then
                        mmNCert.Text = Doc_Hash & "-Processado por Programa Certificado n.º 666/AT"
                        If Get_Modulo_Certificacao_Abril_2012() = False And TpDoc = 8 Then

                            marca.Text = " "

                            mmNCert.Text = "Processado por Programa Certificado n.º 666/AT"

                        End If
                    Else
                        mmNCert.Text = "Documento Processado por Computador"

                        Dim marca10 As New Watermark

                        marca10.Enabled = False

                        marca10.Text = "IMPRESSÃO APENAS PARA CONFERÊNCIA DE DADOS"
                        If Get_Modulo_Certificacao_Abril_2012() = False And lblTipoDoc.Text = "8" Then

                            marca10.Text = " "

                            mmNCert.Text = "Processado por Programa Certificado n.º 666/AT"

                        End If

                        marca10.TextRotation = FastReport.WatermarkTextRotation.ForwardDiagonal
                        CType(Report.Pages(0), FastReport.ReportPage).Watermark = marca10
                    End If

                ' For unlisted types the reprint differs from the first print. Whatever the year,
                ' the page watermark is replaced by a disabled one, so these reprints show neither
                ' the image nor the checking text.
                Case Else
                    Dim mmNCert As FastReport.TextObject
                    mmNCert = Report.FindObject("mmNCert")

                    If Val(Verifica_Ano_Doc(DOCUMENTO_CBDataGridView.Rows(Nrow).Cells("CodDoc").Value.ToString())) > 2010 Then

                        mmNCert.Text = "Processado por Programa Certificado n.º 666/AT"
                        If Get_Modulo_Certificacao_Abril_2012() = False And lblTipoDoc.Text = "8" Then

                            mmNCert.Text = "Processado por Programa Certificado n.º 666/AT"

                        End If
                    Else
                        mmNCert.Text = "Documento Processado por Computador"

                    End If

                    Dim marca10 As New Watermark

                    marca10.Enabled = False

                    marca10.Text = "IMPRESSÃO APENAS PARA CONFERÊNCIA DE DADOS"
                    If Get_Modulo_Certificacao_Abril_2012() = False And lblTipoDoc.Text = "8" Then
                        marca10.Text = " "
                    End If

                    marca10.TextRotation = FastReport.WatermarkTextRotation.ForwardDiagonal
                    CType(Report.Pages(0), FastReport.ReportPage).Watermark = marca10


            End Select


        End If

        ' Whichever branch ran, the type caption is forced to "PRO FORMA", and this is what turns
        ' the generic Documento.frx layout into this print.
        Dim txtTipoDocumento As FastReport.TextObject
        txtTipoDocumento = Report.FindObject("TxtTipoDocumento")
        txtTipoDocumento.Text = "PRO FORMA"


        ' FastReport.Utils.Config is static, so this button set also applies to any later preview
        ' in the application. Print is not among the buttons, which leaves printing to the prompt
        ' below.
        FastReport.Utils.Config.PreviewSettings.Buttons = FastReport.PreviewButtons.Save Or FastReport.PreviewButtons.Find Or FastReport.PreviewButtons.Zoom Or FastReport.PreviewButtons.Navigator Or FastReport.PreviewButtons.Close
        ' The preview runs with the two SQL statements, texts and watermark set above.
        Report.Show()

        ' The question comes after the preview. Answering No ends the handler without printing or
        ' calling MarcaImpresso.
        Dim resposta As DialogResult = BrirobexComponents.MessageBox.Show("Deseja imprimir os documentos?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If (resposta = Windows.Forms.DialogResult.Yes) Then
            ' The print dialog still opens with the copy count preset from the document type, and
            ' the user can change it there.
            Report.PrintSettings.ShowDialog = True
            Report.PrintSettings.Copies = numCopias
            Report.Print()
            ' Only a confirmed print with EmitirCheckBox checked calls MarcaImpresso, which takes
            ' its code from the grid's CurrentRow.
            If EmitirCheckBox.Checked = True Then
                MarcaImpresso(DOCUMENTO_CBDataGridView.CurrentRow.Cells("CodDoc").Value.ToString())
            End If
        End If

    End Sub

End Class
