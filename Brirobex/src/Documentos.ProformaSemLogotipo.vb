' Builds, previews and optionally prints a pro-forma of the document selected in the grid, using
' the shared Documento.frx FastReport template. The click handler reads the code of grid row Nrow
' and looks up whether that document was already printed, whether it is cancelled, and its hash
' digits. It then places two SQL queries, one for the header and one for the lines, into the
' template's DOC_CB and DOC_LN data sources. The printed state, document type, year and
' certification module decide the second-copy label, cancelled stamp, certification footer and
' watermark. Finally it forces the title to PRO FORMA, previews the report, and prints and marks
' the document only when the user confirms.
Imports System.Data.SqlClient
Imports Microsoft.Reporting.WinForms
Imports System.IO
Imports Brirobex.Funcoes_Partilhadas
Imports System.Drawing
Imports BrirobexComponents
Imports GarvaNix
Imports RenmeVo.RenmeVo
Imports BSE.Windows.Forms
Imports DevComponents.DotNetBar.SuperGrid
Imports DevComponents.DotNetBar
Imports System.Drawing.Printing

Partial Public Class Documentos

#Region "Button Imprimir Pro-Forma Sem Logotipo: Report(s) - Enabled (YES); Visible (NO)"

    ''' <summary>
    ''' Click handler for the no-logo pro-forma menu item. It works on the form-level Report object
    ''' and on the grid row Nrow, and each run rebuilds the report from the template.
    ''' </summary>
    Private Sub SemLogotipoToolStripMenuItem3_Click(sender As Object, e As EventArgs) Handles SemLogotipoToolStripMenuItem3.Click
        ' Audit log line in the form "user : date - time @ form title - Imprimir Pro-Forma Sem
        ' Logotipo code".
        Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Text & " - Imprimir Pro-Forma Sem Logotipo " & CodigoTextBox2.Text)
        Dim countnum As String = String.Empty
        ' The copy count is read from the document type label now and is applied only later, as
        ' the preset in the print dialog.
        Dim CopyNumber As Integer = GetNCopiasDoc(lblTipoDoc.Text)
        ' The previous report instance is disposed before a new one replaces it, so repeated
        ' clicks do not accumulate undisposed reports.
        If Report IsNot Nothing Then Report.Dispose()
        Report = New FastReport.Report
        countnum = My.Settings.Reports & "\Documento.frx"
        ' These shared form fields are reset on every run so that values left by an earlier print
        ' do not carry over.
        NotPrinted = ""
        CodOrdem = ""
        NoPrint = False
        NoPrint2 = False
        ' The same CodDoc cell feeds all three lookups and both queries. IsPrinted chooses between
        ' the first-print branch and the "2ª VIA" branch below.
        Dim IsPrinted As Boolean = Verifica_Doc_Impresso(DOCUMENTO_CBDataGridView.Rows(Nrow).Cells("CodDoc").Value.ToString)
        Dim IsAnulado As String = Get_Documento_Anulado(DOCUMENTO_CBDataGridView.Rows(Nrow).Cells("CodDoc").Value.ToString)
        Dim DigitosHash As String = Get_Digitos_Hash(DOCUMENTO_CBDataGridView.Rows(Nrow).Cells("CodDoc").Value.ToString)
        ' Each single quote in the document code is doubled before it is spliced into the literal,
        ' so a code such as AB'1 becomes 'AB''1'. Local_Descarga prefers the structured address:
        ' "Rua A", "1000-001" and "Lisboa" give "Rua A | 1000-001 Lisboa". With no postal code the
        ' result is "Rua A |  Lisboa". LEN of NULL is not > 0, so a NULL detail falls back to
        ' dcb.Local_Descarga. IsencoesIVA joins the distinct exemption texts of the lines except
        ' code M17, and STUFF strips the leading " | ". The phone comes from the supplier when
        ' there is one, otherwise from the customer. Each of those joins applies only to its own
        ' list of Tipo_Doc values.
        strSQL = "SELECT
                    dcb.Codigo_Auto
                    ,dcb.Codigo
                    ,dcb.Cod_Cliente AS Cod_Entidade
                    ,dcb.Data_Pedido
                    ,dcb.Data_Entrega
                    ,dcb.Requisicao
                    ,dcb.Area_Total
                    ,dcb.N_Linhas
                    ,dcb.Total_PC
                    ,dcb.Modificado
                    ,dcb.Observacoes
                    ,dcb.Nome_Cliente AS Nome_Entidade
                    ,dcb.CBarras
                    ,dcb.Peso_Total
                    ,dcb.OPrinted
                    ,dcb.Valor_Base
                    ,dcb.Descontos
                    ,dcb.CstTransp
                    ,dcb.ValorTotal
                    ,dcb.ValorIva
                    ,dcb.AgrvEnergetico
                    ,dcb.GrandTotal
                    ,dcb.Desconto_PP
                    ,dcb.PercentDescontoPP
                    ,dcb.ValorDescPP
                    ,dcb.PercentDescontoGlobal
                    ,dcb.DescontosGlobais
                    ,dcb.DataEmissao
                    ,dcb.CodRecibo
                    ,dcb.Export_GRM
                    ,dcb.CodGRM
                    ,dcb.Export_FT
                    ,dcb.CodFT
                    ,dcb.Export_GT
                    ,dcb.CodGT
                    ,dcb.Export_GTO
                    ,dcb.CodGTO
                    ,dcb.Export_OP
                    ,dcb.CodOP
                    ,dcb.Export_OPNC
                    ,dcb.CodOPNC
                    ,dcb.Export_OPM
                    ,dcb.CodOPM
                    ,dcb.Total_VD
                    ,dcb.Cod_Obra
                    ,dcb.Viatura
                    ,dcb.Local_Carga
                    ,CASE WHEN LEN(dcb.AddressTo_Detail) > 0 THEN CONCAT(dcb.AddressTo_Detail, (CASE WHEN LEN(dcb.AddressTo_PostalCode) > 0 OR LEN(dcb.AddressTo_City) > 0 THEN CONCAT(' | ', dcb.AddressTo_PostalCode) ELSE '' END), (CASE WHEN LEN(dcb.AddressTo_City) > 0 THEN CONCAT(' ', dcb.AddressTo_City) ELSE '' END)) ELSE dcb.Local_Descarga END AS Local_Descarga
                    ,dcb.Data_Carga
                    ,dcb.Hora_Carga
                    ,dcb.Nome
                    ,dcb.Morada
                    ,dcb.Localidade
                    ,dcb.Cod_Postal
                    ,dcb.Cidade
                    ,dcb.Pais
                    ,dcb.Mesmo_Destino
                    ,dcb.Tipo_Doc
                    ,dcb.Criado
                    ,dcb.CodOrc
                    ,dcb.Export_ORC
                    ,dcb.CodOPMT
                    ,dcb.Export_OPMT
                    ,dcb.CodNTD
                    ,dcb.Export_NTD
                    ,dcb.CodNTC
                    ,dcb.Export_NTC
                    ,dcb.CodVND
                    ,dcb.Export_VND
                    ,dcb.Pronto
                    ,dcb.Executing
                    ,dcb.Optimizado
                    ,dcb.AreaOptz
                    ,dcb.CodDEV
                    ,dcb.Export_DEV
                    ,dcb.CodEMP
                    ,dcb.Export_EMP
                    ,dcb.CodENC
                    ,dcb.Export_ENC
                    ,dcb.Liquidado
                    ,dcb.CodDocFor
                    ,dcb.DataDocFor
                    ,dcb.Vendedor
                    , fu.Nome AS Vendedor_Nome
                    ,dcb.ExportCont
                    ,dcb.Emitir
                    ,dcb.Area_Total_Optz
                    ,dcb.Peso_Total_Optz
                    ,dcb.Cod_NC
                    ,dcb.Export_NC
                    ,dcb.Total_ML
                    ,dcb.Data_Conclusao
                    ,dcb.Export_FT_FC
                    ,dcb.CodFT_FC
                    ,dcb.Export_GRM_FC
                    ,dcb.CodGRM_FC
                    ,dcb.Export_GT_FC
                    ,dcb.CodGT_FC
                    ,dcb.Export_GTO_FC
                    ,dcb.CodGTO_FC
                    ,dcb.Export_VND_FC
                    ,dcb.CodVND_FC
                    ,dcb.InvoiceStatus
                    ,dcb.Hash
                    ,dcb.HashControl
                    ,dcb.Desc_Vendedor
                    ,dcb.DataPago
                    ,dcb.Etiq_Caixa
                    ,dcb.Liquidado1
                    ,dcb.Contencioso
                    ,dcb.VPendente
                    ,dcb.DataVencimento
                    ,dcb.Export_XML
                    ,dcb.IntNumero
                    ,dcb.InEdit
                    ,dcb.PagoPor
                    ,dcb.CodPagamento
                    ,dcb.Taxa_Iva
                    ,dcb.Cond_Pagamento
                    ,dcb.RIsencao
                    ,dcb.TipoDespesa
                    ,dcb.NIF
                    ,dcb.Serie
                    ,dcb.SentAT
                    ,dcb.ATDocCodeID
                    ,dcb.Percent_Retencao
                    ,dcb.Valor_Retencao
                    ,dcb.Total_Sem_Retencao
                    ,dcb.ObservInternas
                    ,dcb.SEPA
                    ,dcb.EmailSEPA
                    ,dcb.FicheiroSEPA
                    ,dcb.Cambio
                    ,dcb.Moeda
                    ,dcb.MoedaSec
                    ,dcb.HashText
                    ,dcb.InEditUser
                    ,dcb.InEditDev
                    ,dcb.InEditDateTime
                    ,dcb.ATCUD
                    ,dcb.AdiantFTBanco
                    ,dcb.TempCode
                    ,dcb.EmailSEPASentDay
                    ,dcb.FileSEPASentDay
                    , IsencoesIVA = STUFF((
                          SELECT DISTINCT ' | ' + '(' + dln.RIsencaoCode + ') ' + dln.RIsencao
                          FROM Documento_Ln dln
                          WHERE dcb.Codigo_Auto = dln.Codigo AND dln.RIsencaoCode <> 'M17'
                          FOR XML PATH(''), TYPE).value('.', 'NVARCHAR(MAX)'), 1, 3, '')
                    , ISNULL(f.Telefone_1, c.Telefone_1) AS 'Telefone_1'
                    , iqr.QRCodeImage
                FROM Documento_Cb dcb
                LEFT OUTER JOIN Clientes c ON dcb.Cod_Cliente = c.Codigo_manual AND Tipo_Doc IN (1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11, 12, 13, 19, 26, 28, 30, 32, 33, 34, 35, 36)
                LEFT OUTER JOIN Fornecedores f ON dcb.Cod_Cliente = f.Codigo_manual AND Tipo_Doc IN (14, 15, 16, 17, 18, 20, 21, 22, 23, 24, 25, 27, 31)
                LEFT OUTER JOIN Funcionarios fu ON dcb.Vendedor = fu.Codigo AND fu.Vendedor = 1
                LEFT OUTER JOIN ImageDocQRCode iqr ON dcb.Codigo_Auto = iqr.DocumentID
                WHERE
                    dcb.Codigo = '" + DOCUMENTO_CBDataGridView.Rows(Nrow).Cells("CodDoc").Value.ToString.Replace("'", "''") + "'"

        ' The lines are matched through the header's Codigo_Auto, found by a subquery on the same
        ' code, and are returned in Linha order. Sid lists the distinct stock entries of each line
        ' as "ICode  quantity", separated by " | ", with the leading separator removed. It is NULL
        ' when a line has no stock rows.
        Dim strSQLSub As String = "SELECT
                    dln.Codigo_Auto
                    ,dln.Codigo
                    ,dln.Cod_Prod
                    ,dln.Quantidade
                    ,dln.Largura
                    ,dln.Altura
                    ,dln.CBarras
                    ,dln.Area
                    ,dln.Peso_Unit
                    ,dln.Peso_TL
                    ,dln.CodWork
                    ,dln.Notas
                    ,dln.TpProd
                    ,dln.CaixaDp
                    ,dln.Cod_Prod_Dp
                    ,dln.CaixaTrp
                    ,dln.Cod_Prod_Trp
                    ,dln.Descricao
                    ,dln.ArestaMM
                    ,dln.Area_Unit
                    ,dln.Preco_M2
                    ,dln.Preco_Unit
                    ,dln.Descontos
                    ,dln.Preco_Total
                    ,dln.Desconto_1
                    ,dln.Desconto_2
                    ,dln.Desconto_3
                    ,dln.NArestasLarg
                    ,dln.NArestasAlt
                    ,dln.Instalacao
                    ,dln.NPerfilAlt
                    ,dln.NPerfilLarg
                    ,dln.Forma
                    ,dln.Pronto
                    ,dln.Executing
                    ,dln.Optimizado
                    ,dln.Optimizado2
                    ,dln.Optimizado3
                    ,dln.Linha
                    ,dln.AreaOptz
                    ,dln.Export_GRM
                    ,dln.Export_GT
                    ,dln.Export_GTO
                    ,dln.Export_OP
                    ,dln.Export_OPNC
                    ,dln.Export_OPM
                    ,dln.Export_FT
                    ,dln.Export_ORC
                    ,dln.Export_OPMT
                    ,dln.Export_NTD
                    ,dln.Export_NTC
                    ,dln.Export_VND
                    ,dln.CodGRM
                    ,dln.CodGT
                    ,dln.CodGTO
                    ,dln.CodOP
                    ,dln.CodOPNC
                    ,dln.CodOPM
                    ,dln.CodFT
                    ,dln.CodORC
                    ,dln.CodOPMT
                    ,dln.CodNTD
                    ,dln.CodNTC
                    ,dln.CodVND
                    ,dln.Prioritario
                    ,dln.Export_DEV
                    ,dln.Export_ENC
                    ,dln.Export_EMP
                    ,dln.CodDEV
                    ,dln.CodENC
                    ,dln.CodEMP
                    ,dln.QuantProduzir
                    ,dln.ArestaMM_2
                    ,dln.ArestaMM_3
                    ,dln.QuantProduzido
                    ,dln.UMedida
                    ,dln.Valor1
                    ,dln.Valor2
                    ,dln.Valor3
                    ,dln.PrecoBase
                    ,dln.ValorCXDP
                    ,dln.ValorCXTP
                    ,dln.PrecoManual
                    ,dln.Taxa_Iva
                    ,dln.Valor_Iva
                    ,dln.Referencia
                    ,dln.Agravamentos
                    ,dln.LargOpti_1
                    ,dln.LargOpti_2
                    ,dln.AltOpti_1
                    ,dln.AltOpti_2
                    ,dln.LargOpti_3
                    ,dln.AltOpti_3
                    ,dln.Decalado
                    ,dln.Area_Unit_Optz
                    ,dln.Area_Total_Optz
                    ,dln.Peso_Unit_Optz
                    ,dln.Peso_Total_Optz
                    ,dln.Cod_NC
                    ,dln.Export_NC
                    ,dln.CodFornecedor
                    ,dln.Export_FT_FC
                    ,dln.CodFT_FC
                    ,dln.Export_GRM_FC
                    ,dln.CodGRM_FC
                    ,dln.Export_GT_FC
                    ,dln.CodGT_FC
                    ,dln.Export_GTO_FC
                    ,dln.CodGTO_FC
                    ,dln.Export_VND_FC
                    ,dln.CodVND_FC
                    ,dln.MdCalc
                    ,dln.ChMdCalc
                    ,dln.CPrdDesc
                    ,dln.QtCPrd
                    ,dln.Requisicao
                    ,dln.Quant_Seguranca
                    ,dln.Cod_Lote
                    ,dln.RIsencao
                    ,dln.Imagem
                    ,dln.Ref_Forn
                    ,dln.TaxCountryRegion
                    ,dln.TaxCode
                    ,dln.RIsencaoCode
                    , Sid = STUFF((
                          SELECT DISTINCT ' | ' + sb.ICode + '  ' + CAST(sb.OQuantity AS VARCHAR)
                          FROM StockBody sb
                          WHERE dln.Codigo_Auto = sb.DocLineID
                          FOR XML PATH(''), TYPE).value('.', 'NVARCHAR(MAX)'), 1, 3, '')
                FROM Documento_Ln dln
                WHERE
                    dln.Codigo = (SELECT Codigo_Auto FROM Documento_Cb Where Codigo = '" + DOCUMENTO_CBDataGridView.Rows(Nrow).Cells("CodDoc").Value.ToString.Replace("'", "''") + "')
                ORDER BY
                    dln.Linha"

        ' countnum holds the template path. Every connection defined in the template is pointed at
        ' the application's configured database, so the report does not use whatever connection
        ' string was saved in the file.
        Try
            Report.Load(countnum)
            For i As Integer = 0 To Report.Dictionary.Connections.Count - 1
                Report.Dictionary.Connections(i).ConnectionString = My.Settings.BrirobexConnectionString
            Next

        Catch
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
            Exit Sub
        End Try

        ' Both branches set the same data sources and cancelled stamp. The first print blanks the
        ' s2Via label, while a reprint shows "2ª VIA", and the two branches handle the watermark
        ' differently for types outside the certified list.
        If Not IsPrinted Then
            CType(Report.GetDataSource("DOC_CB"), FastReport.Data.TableDataSource).SelectCommand = strSQL
            CType(Report.GetDataSource("DOC_LN"), FastReport.Data.TableDataSource).SelectCommand = strSQLSub

            ' The label is set to a single space rather than left empty.
            CType(Report.FindObject("s2Via"), FastReport.TextObject).Text = " "
            Dim wm As New FastReport.Watermark()
            ' An issued document (Emitir checked) gets a watermark with blank text. Otherwise the
            ' page carries the diagonal "IMPRESSÃO APENAS PARA CONFERÊNCIA DE DADOS" text, which
            ' marks it as a data-checking print.
            If EmitirCheckBox.Checked Then
                wm.Enabled = True
                wm.Text = " "
            Else
                wm.Enabled = True
                wm.Text = "IMPRESSÃO APENAS PARA CONFERÊNCIA DE DADOS"
            End If
            wm.TextRotation = FastReport.WatermarkTextRotation.ForwardDiagonal

            Report.Pages(0).Watermark = wm

            ' A status of "A" from Get_Documento_Anulado stamps the page "DOCUMENTO ANULADO". Any
            ' other value leaves the field blank.
            Dim txtUtilizadores As FastReport.TextObject = CType(Report.FindObject("mmAnulado"), FastReport.TextObject)
            If IsAnulado = "A" Then
                txtUtilizadores.Text = "DOCUMENTO ANULADO"
            Else
                txtUtilizadores.Text = " "
            End If

            Dim txtUtilizadores2 As FastReport.TextObject

            ' Only the listed type codes get the hash digits prefixed to the certification footer,
            ' and only when their year is after 2010.
            Select Case lblTipoDoc.Text
                Case "1", "7", "8", "9", "10", "11", "12", "13", "15", "19", "20", "33", "34"
                    txtUtilizadores2 = CType(Report.FindObject("mmNCert"), FastReport.TextObject)
                    ' Val turns the returned year text into a number, so "2011" gives 2011 > 2010
                    ' and takes this branch. Text that does not start with digits gives 0 and
                    ' falls to the Else branch.
                    If Val(Verifica_Ano_Doc(DOCUMENTO_CBDataGridView.Rows(Nrow).Cells("CodDoc").Value.ToString)) > Val("2010") Then
                        txtUtilizadores2.Text = DigitosHash & "-Processado por Programa Certificado n.º 666/AT"
                        ' When the module check returns False and TpDoc is "8", both the watermark
                        ' text and the hash prefix are dropped. The footer keeps only the
                        ' certificate text.
                        If Get_Modulo_Certificacao_Abril_2012() = False And TpDoc = "8" Then
                            wm.Text = " "
                            txtUtilizadores2.Text = "Processado por Programa Certificado n.º 666/AT"
                        End If

                    Else
                        ' For documents dated 2010 or earlier the footer reads "Documento
                        ' Processado por Computador". The page watermark is also replaced by a
                        ' disabled one, so no watermark shows whatever the Emitir state.
                        txtUtilizadores2.Text = "Documento Processado por Computador"
                        Dim wminiciais As New FastReport.Watermark()
                        wminiciais.Enabled = False
                        wminiciais.Text = "IMPRESSÃO APENAS PARA CONFERÊNCIA DE DADOS"
                        ' This check reads lblTipoDoc.Text, while the check above reads TpDoc.
                        If Get_Modulo_Certificacao_Abril_2012() = False And lblTipoDoc.Text = "8" Then
                            wminiciais.Text = " "
                            txtUtilizadores2.Text = "Processado por Programa Certificado n.º 666/AT"
                        End If
                        wminiciais.TextRotation = FastReport.WatermarkTextRotation.ForwardDiagonal
                        Report.Pages(0).Watermark = wminiciais
                    End If
                ' Other types get the certificate text without hash digits when dated after 2010.
                ' In this first-print branch they keep the Emitir-based watermark set above.
                Case Else
                    txtUtilizadores2 = CType(Report.FindObject("mmNCert"), FastReport.TextObject)
                    If Val(Verifica_Ano_Doc(DOCUMENTO_CBDataGridView.Rows(Nrow).Cells("CodDoc").Value.ToString)) > Val("2010") Then
                        txtUtilizadores2.Text = "Processado por Programa Certificado n.º 666/AT"
                    Else
                        txtUtilizadores2.Text = "Documento Processado por Computador"
                    End If
            End Select
        Else
            ' The reprint branch binds the same two queries, so the data is identical to a first
            ' print. Only the labels and watermark differ.
            CType(Report.GetDataSource("DOC_CB"), FastReport.Data.TableDataSource).SelectCommand = strSQL
            CType(Report.GetDataSource("DOC_LN"), FastReport.Data.TableDataSource).SelectCommand = strSQLSub

            CType(Report.FindObject("s2Via"), FastReport.TextObject).Text = "2ª VIA"
            Dim wm As New FastReport.Watermark()
            If EmitirCheckBox.Checked Then
                wm.Enabled = True
                wm.Text = " "
            Else
                wm.Enabled = True
                wm.Text = "IMPRESSÃO APENAS PARA CONFERÊNCIA DE DADOS"
            End If
            ' Here the module/type-8 blanking is applied to the watermark before it is attached to
            ' the page, for every document type.
            If Get_Modulo_Certificacao_Abril_2012() = False And TpDoc = "8" Then
                wm.Text = " "
            End If
            wm.TextRotation = FastReport.WatermarkTextRotation.ForwardDiagonal
            Report.Pages(0).Watermark = wm

            Dim ann As FastReport.TextObject = CType(Report.FindObject("mmAnulado"), FastReport.TextObject)
            If IsAnulado = "A" Then
                ann.Text = "DOCUMENTO ANULADO"
            Else
                ann.Text = " "
            End If

            Dim txtUtilizadores3 As FastReport.TextObject

            Select Case lblTipoDoc.Text
                Case "1", "7", "8", "9", "10", "11", "12", "13", "15", "19", "20", "33", "34"
                    txtUtilizadores3 = CType(Report.FindObject("mmNCert"), FastReport.TextObject)
                    If Val(Verifica_Ano_Doc(DOCUMENTO_CBDataGridView.Rows(Nrow).Cells("CodDoc").Value.ToString)) > Val("2010") Then
                        txtUtilizadores3.Text = DigitosHash & "-Processado por Programa Certificado n.º 666/AT"
                        If Get_Modulo_Certificacao_Abril_2012() = False And TpDoc = "8" Then
                            wm.Text = " "
                            txtUtilizadores3.Text = "Processado por Programa Certificado n.º 666/AT"
                        End If

                    Else
                        ' As in the first-print branch, documents dated 2010 or earlier lose the
                        ' watermark through a disabled replacement.
                        txtUtilizadores3.Text = "Documento Processado por Computador"
                        Dim wminiciais As New FastReport.Watermark()
                        wminiciais.Enabled = False
                        wminiciais.Text = "IMPRESSÃO APENAS PARA CONFERÊNCIA DE DADOS"
                        If Get_Modulo_Certificacao_Abril_2012() = False And lblTipoDoc.Text = "8" Then
                            wminiciais.Text = " "
                            txtUtilizadores3.Text = "Processado por Programa Certificado n.º 666/AT"
                        End If
                        wminiciais.TextRotation = FastReport.WatermarkTextRotation.ForwardDiagonal
                        Report.Pages(0).Watermark = wminiciais
                    End If
                ' Reprints of types outside the certified list always end with a disabled
                ' watermark replacing wm. So neither the conference text nor the Emitir choice is
                ' visible on these reprints.
                Case Else
                    txtUtilizadores3 = CType(Report.FindObject("mmNCert"), FastReport.TextObject)

                    If Val(Verifica_Ano_Doc(DOCUMENTO_CBDataGridView.Rows(Nrow).Cells("CodDoc").Value.ToString)) > Val("2010") Then
                        txtUtilizadores3.Text = "Processado por Programa Certificado n.º 666/AT"
                        If Get_Modulo_Certificacao_Abril_2012() = False And lblTipoDoc.Text = "8" Then
                            txtUtilizadores3.Text = "Processado por Programa Certificado n.º 666/AT"
                        End If
                    Else
                        txtUtilizadores3.Text = "Documento Processado por Computador"
                    End If
                    ' The replacement is built even when the document is dated after 2010. That is
                    ' the difference from the Case Else of the first-print branch.
                    Dim wminiciais As New FastReport.Watermark()
                    wminiciais.Enabled = False
                    wminiciais.Text = "IMPRESSÃO APENAS PARA CONFERÊNCIA DE DADOS"
                    If Get_Modulo_Certificacao_Abril_2012() = False And lblTipoDoc.Text = "8" Then
                        wminiciais.Text = " "
                    End If
                    wminiciais.TextRotation = FastReport.WatermarkTextRotation.ForwardDiagonal
                    Report.Pages(0).Watermark = wminiciais
            End Select
        End If

        ' The shared template's title field is overwritten, so the page is headed PRO FORMA
        ' whatever the real document type is.
        Dim Rcode = CType(Report.FindObject("TxtTipoDocumento"), FastReport.TextObject)
        Rcode.Text = "PRO FORMA"

        ' This is a global FastReport setting, so it also applies to later previews in the
        ' process. The Print button is not among the chosen flags, so the preview window offers no
        ' print button and printing is left to the prompt below.
        FastReport.Utils.Config.PreviewSettings.Buttons = FastReport.PreviewButtons.Close + FastReport.PreviewButtons.Save + FastReport.PreviewButtons.Zoom + FastReport.PreviewButtons.Find + FastReport.PreviewButtons.Navigator
        ' The question below is asked only after this preview call returns.
        Report.Show()

        ' Only a Yes answer prints. The print dialog opens with the copy count for the document
        ' type preset, and the user can still change it there.
        If MessageBox.Show("Deseja imprimir os documentos?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            Report.PrintSettings.ShowDialog = True
            Report.PrintSettings.Copies = CopyNumber
            Report.Print()
            ' The document is marked as printed only when Emitir is checked, so conference prints
            ' leave its printed state unchanged. The mark is written for the grid's CurrentRow,
            ' while the lookups above used row Nrow.
            If EmitirCheckBox.Checked Then
                MarcaImpresso(DOCUMENTO_CBDataGridView.CurrentRow.Cells("CodDoc").Value.ToString)
            End If
        End If

    End Sub

#End Region

End Class
