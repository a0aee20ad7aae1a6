' Builds a PDF receipt for the customer payment selected in the payments grid and emails it,
' sending one message to each address. The receipt comes from a FastReport template, and the SMTP
' server is configured in the database. _Envia_Pagamento_Email reads the selected row, points the
' template's header and line data sources at queries keyed by the payment's auto id, and exports
' the report to a temporary file. It then lets the user confirm or edit the recipient list, sends
' to each address and sums up the results. The helper functions each read a single SMTP setting
' (server, port, SSL flag, sender) from CONFIGURACOES over their own short-lived connection. The
' sending step reads form-level fields such as _emailNotifySmtp, _emailNotifyFrom and
' _emailNotifyBcc, so these must hold usable values before it runs.
Imports System.Data
Imports System.Data.SqlClient
Imports System.Drawing
Imports System.IO
Imports System.Math
Imports BrirobexComponents
Imports DevComponents.DotNetBar.SuperGrid
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Schedule
Imports FastReport
Imports FastReport.Data
Imports FastReport.Preview
Imports System.Net
Imports System.Net.Mail
Imports System.Net.Mime

Partial Public Class Pagamentos_Automaticos_ClientesNew
    Inherits DevComponents.DotNetBar.Office2007Form

#Region "Declarações"

#End Region

#Region "NOTIFY"
    ''' <summary>
    ''' Runs only when the form is in Browse mode and the grid has a current row, and rejects
    ''' payments whose PaymentStatus is "A". Every failure before the address dialog logs a line,
    ''' shows a warning and returns, so no temporary PDF is left behind at that stage.
    ''' </summary>
    Private Sub _Envia_Pagamento_Email()
        ' This sets the protocol for the whole process, not just this method. Every later secure
        ' connection the application opens is limited to TLS 1.2 or 1.1.
        ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12 Or SecurityProtocolType.Tls11
        If _formMode = FormModeEnum.Browse Then
            If IsNothing(DgvPagamentos.CurrentRow) = False Then
                If DgvPagamentos.CurrentRow.Cells("PaymentStatus").Value.ToString = "A" Then
                    Call MessageBox.Show("O pagamento está anulado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Return
                End If
                ' Each grid cell is read inside its own Try, so the log and the warning name the
                ' exact column that could not be read or converted. Any single failure stops the
                ' whole send.
                Dim _CodPagamento As Long = 0
                Try
                    ' Codigo_Auto is the numeric key. Both report queries below filter on it.
                    _CodPagamento = DgvPagamentos.CurrentRow.Cells("Codigo_Auto").Value
                Catch ex As Exception
                    Call Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Date.Now.ToShortDateString & " - " & Date.Now.ToLongTimeString & " @ " & Me.Text & " - ERRO - Erro ao obter id de pagamento!")
                    Call MessageBox.Show("Erro ao obter id de pagamento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Return
                End Try
                Dim _TipoRecibo As String = 0
                Try
                    _TipoRecibo = CType(DgvPagamentos.CurrentRow.Cells("Tipo").Value, String)
                Catch ex As Exception
                    Call Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Date.Now.ToShortDateString & " - " & Date.Now.ToLongTimeString & " @ " & Me.Text & " - ERRO - Erro ao obter tipo de pagamento!")
                    Call MessageBox.Show("Erro ao obter tipo de pagamento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Return
                End Try
                Dim _CodCliente As String = String.Empty
                Try
                    _CodCliente = CType(DgvPagamentos.CurrentRow.Cells("Cod_Cliente").Value, String)
                Catch ex As Exception
                    Call Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Date.Now.ToShortDateString & " - " & Date.Now.ToLongTimeString & " @ " & Me.Text & " - ERRO - Erro ao obter código de cliente!")
                    Call MessageBox.Show("Erro ao obter código de cliente!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Return
                End Try
                Dim _NomeCliente As String = ""
                Try
                    _NomeCliente = CType(DgvPagamentos.CurrentRow.Cells("Nome_Cliente").Value, String)
                Catch ex As Exception
                    Call Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Date.Now.ToShortDateString & " - " & Date.Now.ToLongTimeString & " @ " & Me.Text & " - ERRO - Erro ao obter nome de cliente!")
                    Call MessageBox.Show("Erro ao obter nome de cliente!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Return
                End Try
                ' Codigo is the document number shown to people. It names the temporary PDF,
                ' appears in the email body and is the key passed to the address lookup.
                Dim _CodPagamentoInterno As String = 0
                Try
                    _CodPagamentoInterno = CType(DgvPagamentos.CurrentRow.Cells("Codigo").Value, String)
                Catch ex As Exception
                    Call Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Date.Now.ToShortDateString & " - " & Date.Now.ToLongTimeString & " @ " & Me.Text & " - ERRO - Erro ao obter código de pagamento!")
                    Call MessageBox.Show("Erro ao obter código de pagamento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Return
                End Try
                ' The template is always the file Pagamento.frx in the folder held by
                ' My.Settings.Reports. A missing or unreadable file ends up in the Catch below.
                Dim _BrirobexTemplate As String = My.Settings.Reports.ToString & "\Pagamento" & ".frx"
                Dim _Report As New FastReport.Report
                Try
                    _Report.Load(_BrirobexTemplate)
                    ' Every connection stored in the template is pointed at the application's own
                    ' database. This keeps the report from querying whatever server the template
                    ' was designed against.
                    For i = 0 To _Report.Dictionary.Connections.Count - 1
                        _Report.Dictionary.Connections.Item(i).ConnectionString = My.Settings.BrirobexConnectionString
                    Next
                Catch ex As Exception
                    Call Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Date.Now.ToShortDateString & " - " & Date.Now.ToLongTimeString & " @ " & Me.Text & " - ERRO - Ficheiro de relatório não encontrado!")
                    Call MessageBox.Show("Ficheiro de relatório não encontrado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Return
                End Try
                ' The template's own select commands are replaced, so the printed data always
                ' belongs to the selected payment. If a data source name is missing from the
                ' template, or is not a TableDataSource, the cast or member access throws and this
                ' Catch handles it.
                Try
                    Dim _SQLCB As String = String.Empty
                    ' The header query returns the payment row with a fixed 'C' type, customer
                    ' address fields and the stored QR image. The LEFT joins still give a row,
                    ' with NULLs, when the customer or the image is absent.
                    _SQLCB += "SELECT" & vbCrLf
                    _SQLCB += "    'C' AS Tipo" & vbCrLf
                    _SQLCB += "    , pccb.Codigo_Auto" & vbCrLf
                    _SQLCB += "    , pccb.Codigo" & vbCrLf
                    _SQLCB += "    , pccb.Cod_Cliente AS Cod_Entidade" & vbCrLf
                    _SQLCB += "    , pccb.Data_Emissao" & vbCrLf
                    _SQLCB += "    , pccb.Nome_Cliente AS Nome_Entidade" & vbCrLf
                    _SQLCB += "    , c.Morada" & vbCrLf
                    _SQLCB += "    , c.Localidade" & vbCrLf
                    _SQLCB += "    , c.Cod_Postal" & vbCrLf
                    _SQLCB += "    , c.Cidade" & vbCrLf
                    _SQLCB += "    , c.Pais" & vbCrLf
                    _SQLCB += "    , c.Nif" & vbCrLf
                    _SQLCB += "    , pccb.Cheque" & vbCrLf
                    _SQLCB += "    , pccb.Num_Cheque" & vbCrLf
                    _SQLCB += "    , pccb.Banco" & vbCrLf
                    _SQLCB += "    , pccb.Numerario" & vbCrLf
                    _SQLCB += "    , pccb.Transferencia" & vbCrLf
                    _SQLCB += "    , pccb.Num_Conta_Trf" & vbCrLf
                    _SQLCB += "    , pccb.Letras" & vbCrLf
                    _SQLCB += "    , pccb.OPrinted" & vbCrLf
                    _SQLCB += "    , pccb.Valor_Pagamento" & vbCrLf
                    _SQLCB += "    , pccb.Extenso" & vbCrLf
                    _SQLCB += "    , pccb.Desconto" & vbCrLf
                    _SQLCB += "    , pccb.GrandTotal" & vbCrLf
                    _SQLCB += "    , pccb.Debito" & vbCrLf
                    _SQLCB += "    , pccb.ENCCONTAS" & vbCrLf
                    _SQLCB += "    , pccb.DescPercent" & vbCrLf
                    _SQLCB += "    , pccb.Modificado" & vbCrLf
                    _SQLCB += "    , pccb.Literal" & vbCrLf
                    _SQLCB += "    , pccb.DataCheque" & vbCrLf
                    _SQLCB += "    , pccb.Credito" & vbCrLf
                    _SQLCB += "    , pccb.Cod_Letra" & vbCrLf
                    _SQLCB += "    , pccb.CreditoAnterior" & vbCrLf
                    _SQLCB += "    , pccb.VAtribuido" & vbCrLf
                    _SQLCB += "    , pccb.PgPConta" & vbCrLf
                    _SQLCB += "    , pccb.ExportCont" & vbCrLf
                    _SQLCB += "    , pccb.Documentos" & vbCrLf
                    _SQLCB += "    , pccb.Multibanco" & vbCrLf
                    _SQLCB += "    , pccb.Criado" & vbCrLf
                    _SQLCB += "    , pccb.NaoReconciliado" & vbCrLf
                    _SQLCB += "    , pccb.Depositado" & vbCrLf
                    _SQLCB += "    , pccb.PaymentStatus" & vbCrLf
                    _SQLCB += "    , pccb.PaymentStatusDate" & vbCrLf
                    _SQLCB += "    , pccb.PaymentStatusReason" & vbCrLf
                    _SQLCB += "    , pccb.PaymentStatusSourceID" & vbCrLf
                    _SQLCB += "    , pccb.PaymentStatusSource" & vbCrLf
                    _SQLCB += "    , pccb.ATCUD" & vbCrLf
                    _SQLCB += "    , iqr.QRCodeImage" & vbCrLf
                    _SQLCB += "FROM Pagamento_Auto_Cli_Cb pccb" & vbCrLf
                    _SQLCB += "LEFT OUTER JOIN Clientes c ON pccb.Cod_Cliente = c.Codigo_manual" & vbCrLf
                    _SQLCB += "LEFT OUTER JOIN ImageDocQRCode iqr ON pccb.Codigo_Auto = iqr.CustomerPaymentID" & vbCrLf
                    _SQLCB += "WHERE" & vbCrLf
                    ' _CodPagamento is a Long, so it is appended as a bare number with no quoting.
                    _SQLCB += "    pccb.Codigo_Auto = " & _CodPagamento
                    ' The line query picks every line whose Codigo equals the header's
                    ' Codigo_Auto, ordered by the line's own auto id. Cod_Fact_For and CodDocFor
                    ' are always NULL here, and DataDoc comes from Documento_Cb through
                    ' Cod_Recibo.
                    Dim _SQLLN As String = String.Empty
                    _SQLLN += "SELECT" & vbCrLf
                    _SQLLN += "    pcln.Codigo_Auto" & vbCrLf
                    _SQLLN += "    ,pcln.Codigo" & vbCrLf
                    _SQLLN += "    ,pcln.Cod_Recibo" & vbCrLf
                    _SQLLN += "    ,pcln.Valor_Recibo" & vbCrLf
                    _SQLLN += "    ,pcln.Data_Pagamento" & vbCrLf
                    _SQLLN += "    ,pcln.VDesconto" & vbCrLf
                    _SQLLN += "    ,pcln.VPago" & vbCrLf
                    _SQLLN += "    ,pcln.VPendente" & vbCrLf
                    _SQLLN += "    ,pcln.VRemanescente" & vbCrLf
                    _SQLLN += "    , NULL AS Cod_Fact_For" & vbCrLf
                    _SQLLN += "    , NULL AS CodDocFor" & vbCrLf
                    _SQLLN += "    , dcb.DataEmissao AS DataDoc" & vbCrLf
                    _SQLLN += "    ,pcln.QRCode_I1" & vbCrLf
                    _SQLLN += "    ,pcln.QRCode_I2" & vbCrLf
                    _SQLLN += "    ,pcln.QRCode_I3" & vbCrLf
                    _SQLLN += "    ,pcln.QRCode_I4" & vbCrLf
                    _SQLLN += "    ,pcln.QRCode_I5" & vbCrLf
                    _SQLLN += "    ,pcln.QRCode_I6" & vbCrLf
                    _SQLLN += "    ,pcln.QRCode_I7" & vbCrLf
                    _SQLLN += "    ,pcln.QRCode_I8" & vbCrLf
                    _SQLLN += "    ,pcln.QRCode_J1" & vbCrLf
                    _SQLLN += "    ,pcln.QRCode_J2" & vbCrLf
                    _SQLLN += "    ,pcln.QRCode_J3" & vbCrLf
                    _SQLLN += "    ,pcln.QRCode_J4" & vbCrLf
                    _SQLLN += "    ,pcln.QRCode_J5" & vbCrLf
                    _SQLLN += "    ,pcln.QRCode_J6" & vbCrLf
                    _SQLLN += "    ,pcln.QRCode_J7" & vbCrLf
                    _SQLLN += "    ,pcln.QRCode_J8" & vbCrLf
                    _SQLLN += "    ,pcln.QRCode_K1" & vbCrLf
                    _SQLLN += "    ,pcln.QRCode_K2" & vbCrLf
                    _SQLLN += "    ,pcln.QRCode_K3" & vbCrLf
                    _SQLLN += "    ,pcln.QRCode_K4" & vbCrLf
                    _SQLLN += "    ,pcln.QRCode_K5" & vbCrLf
                    _SQLLN += "    ,pcln.QRCode_K6" & vbCrLf
                    _SQLLN += "    ,pcln.QRCode_K7" & vbCrLf
                    _SQLLN += "    ,pcln.QRCode_K8" & vbCrLf
                    _SQLLN += "FROM Pagamento_Auto_Cli_Ln pcln" & vbCrLf
                    _SQLLN += "LEFT OUTER JOIN Documento_Cb dcb ON pcln.Cod_Recibo = dcb.Codigo" & vbCrLf
                    _SQLLN += "WHERE" & vbCrLf
                    _SQLLN += "    pcln.Codigo = " & _CodPagamento & vbCrLf
                    _SQLLN += "ORDER BY" & vbCrLf
                    _SQLLN += "    pcln.Codigo_Auto"
                    ' These data source names must match the template exactly. Otherwise
                    ' GetDataSource yields nothing usable and the Catch reports that the report
                    ' fields were not found.
                    CType(_Report.GetDataSource("PAGAMENTO_AUTO_CB"), TableDataSource).SelectCommand = _SQLCB
                    CType(_Report.GetDataSource("PAGAMENTO_AUTO_LN"), TableDataSource).SelectCommand = _SQLLN
                Catch ex As Exception
                    Call Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Date.Now.ToShortDateString & " - " & Date.Now.ToLongTimeString & " @ " & Me.Text & " - ERRO - Campos do relatório não encontrados!")
                    Call MessageBox.Show("Campos do relatório não encontrados!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Return
                End Try
                ' The document image from Get_Imagem_Doc is stretched as a watermark over the
                ' first report page object of the template.
                Dim objMyWater As FastReport.Watermark = New FastReport.Watermark
                objMyWater.Enabled = True
                objMyWater.ImageSize = FastReport.WatermarkImageSize.Stretch
                objMyWater.Image = Funcoes_Partilhadas.Get_Imagem_Doc()
                CType(_Report.Pages(0), FastReport.ReportPage).Watermark = objMyWater
                ' A single copy is produced, labelled ORIGINAL.
                _Report.PrintSettings.CopyNames = New String() {"ORIGINAL"}
                _Report.Prepare()
                Dim _Export As New FastReport.Export.Pdf.PDFExport
                Dim _TempPath As String = _CodPagamentoInterno
                ' The file name is the document number with spaces turned into underscores and
                ' slashes into hyphens, placed in the user's temp folder. For example, "REC A/15"
                ' becomes "REC_A-15.pdf".
                Dim _TempFile As String = IO.Path.Combine(IO.Path.GetTempPath(), _TempPath.Replace(" ", "_").Replace("/", "-") & ".pdf")
                Try
                    ' Any earlier file with the same name is removed first. Errors are ignored, so
                    ' a file that is absent or locked does not stop the export.
                    IO.File.Delete(_TempFile)
                Catch
                End Try
                Try
                    _Export.Export(_Report, _TempFile) ' ### GERAR PDF ###
                Catch ex As Exception
                    Call Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Date.Now.ToShortDateString & " - " & Date.Now.ToLongTimeString & " @ " & Me.Text & " - Erro ao Enviar Documento por Email - gerar anexo - " & ex.Message)
                    Call MessageBox.Show("Erro ao gerar anexo!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Return
                Finally
                    ' The report and exporter are released whether or not the export succeeded.
                    ' After this point only the PDF on disk is used.
                    _Report.Clear()
                    _Report.Dispose()
                    _Report = Nothing
                    _Export.Clear()
                    _Export.Dispose()
                    _Export = Nothing
                End Try
                Dim _EnderecoEmail As String = _Get_Cliente_EMAILNOTIFICAR(_CodPagamentoInterno)
                If IsNothing(_EnderecoEmail) Then
                    _EnderecoEmail = ""
                Else
                    'Check if there is another email to send ; not sure what char was used so let's do the replacement with both chars
                    _EnderecoEmail = _EnderecoEmail.ToString.Trim.Replace(" ", "").Replace(",", ";")
                End If

                ' The dialog starts with the normalised list. On OK, the text in TextBox1 replaces
                ' it as it stands, so after editing only ";" separates addresses. On cancel, the
                ' Else branch at the end deletes the PDF.
                Dim _frm As New EnderecosEmail(_EnderecoEmail)
                If (_frm.ShowDialog() = DialogResult.OK) Then
                    _EnderecoEmail = _frm.TextBox1.Text
                    ' One Attachment object is shared by every message in the loop. Its
                    ' disposition dates are copied from the temporary file, and failing to read
                    ' them aborts before any mail is sent.
                    Dim _Attachment As New Attachment(_TempFile, "application/pdf")
                    Dim _disposition As ContentDisposition = _Attachment.ContentDisposition
                    Try
                        _disposition.CreationDate = IO.File.GetCreationTime(_TempFile)
                        _disposition.ModificationDate = IO.File.GetLastWriteTime(_TempFile)
                        _disposition.ReadDate = IO.File.GetLastAccessTime(_TempFile)
                    Catch ex As Exception
                        Call Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Date.Now.ToShortDateString & " - " & Date.Now.ToLongTimeString & " @ " & Me.Text & " - Erro ao Enviar Documento por Email - atualizar metadados do anexo - " & ex.Message)
                        Call MessageBox.Show("Erro ao atualizar metadados do anexo!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Return
                    End Try
                    ' These two lists collect each address by outcome. They drive the summary
                    ' shown after the loop.
                    Dim sents As New List(Of String)
                    Dim failure As New List(Of String)
                    Dim _mailAddressBcc As MailAddress = Nothing
                    ' The BCC copy is added only when a BCC address is configured and passes
                    ' _ValidateEmail. An invalid one is dropped without any warning.
                    If Not _emailNotifyBcc.Trim.Count = 0 Then
                        If _ValidateEmail(_emailNotifyBcc) Then
                            _mailAddressBcc = New MailAddress(_emailNotifyBcc)
                        End If
                    End If

                    ' Empty entries, for example from a trailing ";", are warned about and
                    ' skipped. An invalid address returns at once, so addresses earlier in the
                    ' list may already have been sent and no summary is shown.
                    For Each _tmpEndereco As String In _EnderecoEmail.Split(";")
                        _tmpEndereco = _tmpEndereco.Trim
                        If _tmpEndereco.Length = 0 Then
                            Call Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Date.Now.ToShortDateString & " - " & Date.Now.ToLongTimeString & " @ " & Me.Text & " - Erro ao Enviar Documento por Email - Endereço de Email Vazio.")
                            Call MessageBox.Show("Endereço de Email Vazio!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                            Continue For
                        End If
                        If Not _ValidateEmail(_tmpEndereco) Then
                            Call Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Date.Now.ToShortDateString & " - " & Date.Now.ToLongTimeString & " @ " & Me.Text & " - Erro ao Enviar Documento por Email - Endereço de Email inválido.")
                            Call MessageBox.Show("Endereço de Email inválido!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                            Return
                        End If
                        ' ### SEND EMAIL ###
                        Dim _strEmailText As String = " Estimado Cliente " & _NomeCliente & "  " & vbLf & vbCr &
                            "Vimos por este meio informar que procedemos à emissão do documento de pagamento N.º " & _CodPagamentoInterno & vbLf & vbCr &
                            " Para mais informações consultar documento em anexo." & vbLf & vbCr & vbLf & vbCr &
                                Funcoes_Partilhadas.Verifica_Empresa.ToString() & vbLf & vbCr & "(enviado pelo software BRIROBEX GLASS®)"
                        ' Each recipient gets a separate message from _emailNotifyFrom, with a
                        ' fixed subject and a plain-text UTF-8 body. The Message-Id is built from
                        ' a new GUID and the SMTP host name, giving "<guid@host>".
                        Dim _MailMessage As New Net.Mail.MailMessage(_emailNotifyFrom, _tmpEndereco) ' from / to)
                        With _MailMessage
                            .Subject = "Notificação de Emissão de Documento" ' ### TITULO DO EMAIL ###
                            .Body = _strEmailText ' ### CONTEUDO TEXTUAL DO EMAIL ###
                            ' ### OPÇÕES PADRÃO ###
                            .BodyEncoding = System.Text.Encoding.UTF8
                            .IsBodyHtml = False
                            .SubjectEncoding = System.Text.Encoding.UTF8
                            .Attachments.Add(_Attachment)
                            If Not IsNothing(_mailAddressBcc) Then
                                .Bcc.Add(_mailAddressBcc)
                            End If
                            .Headers.Add("Message-Id", String.Format("<{0}@{1}>", Guid.NewGuid().ToString(), _emailNotifySmtp))
                        End With
                        ' A new client is created for each address, using the configured host,
                        ' port, SSL flag and explicit credentials. Windows default credentials are
                        ' never used.
                        Dim _SMTPClient As New Net.Mail.SmtpClient(_emailNotifySmtp, _emailNotifyPort)
                        _SMTPClient.EnableSsl = _emailNotifySsl
                        _SMTPClient.UseDefaultCredentials = False
                        _SMTPClient.Credentials = New NetworkCredential(_emailNotifyUsername, _emailNotifyPassword)
                        Try
                            ' Send blocks until the server answers. DoEvents then lets the form
                            ' repaint between recipients. A failure is logged, shown and recorded,
                            ' and the loop moves on to the next address.
                            _SMTPClient.Send(_MailMessage)
                            Application.DoEvents()
                            sents.Add(_tmpEndereco)
                        Catch ex As Exception
                            failure.Add(_tmpEndereco)
                            Call Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Date.Now.ToShortDateString & " - " & Date.Now.ToLongTimeString & " @ " & Me.Text & " - Erro ao Enviar Documento por Email " & ex.Message)
                            Call MessageBox.Show("Erro ao enviar email para (" & _tmpEndereco & ")!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        End Try
                        ' The shared attachment is removed before the message is disposed, because
                        ' disposing a MailMessage also disposes its attachments. Without this, the
                        ' next recipient's message would carry a disposed attachment.
                        _MailMessage.Attachments.Remove(_Attachment)
                        _MailMessage.Dispose()
                        _SMTPClient.Dispose()
                    Next

                    ' Disposing the attachment releases its stream on the PDF. The delete that
                    ' follows needs this to succeed.
                    _Attachment.Dispose()
                    Try
                        IO.File.Delete(_TempFile)
                    Catch
                    End Try
                    ' With no failures, the success message is singular for one send and plural
                    ' for several. No message appears if every entry was empty. With exactly one
                    ' failure and no successes, only the per-address error already shown remains.
                    ' One failure and one success gives a two-line message.
                    If failure.Count = 0 Then
                        If sents.Count = 1 Then
                            MessageBox.Show("email enviado com sucesso!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        ElseIf sents.Count > 1 Then
                            MessageBox.Show("emails enviados com sucesso!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End If
                    ElseIf failure.Count = 1 AndAlso sents.Count <= 1 Then
                        If sents.Count <> 0 Then
                            If sents.Count = 1 Then
                                MessageBox.Show(failure(0) & " - Erro!" & vbNewLine & sents(0) & " - Sucesso!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                            End If
                        End If
                    Else
                        ' With two or more failures, or one failure and several successful sends,
                        ' all failed addresses are listed first, then
                        ' all successful ones.
                        Dim msg As String = ""
                        For Each fail In failure
                            msg += fail & " - Erro!" & vbNewLine
                        Next
                        For Each fail In sents
                            msg += fail & " - Sucesso!" & vbNewLine
                        Next
                        MessageBox.Show(msg, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    End If
                Else
                    ' When the dialog is cancelled, the PDF is discarded. Delete errors are
                    ' ignored.
                    Try
                        IO.File.Delete(_TempFile)
                    Catch
                    End Try
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Reads the SMTP host name from CONFIGURACOES. ExecuteScalar takes the first column of the
    ''' first row, so only one configuration row counts. The function has no declared return type
    ''' and returns the string as Object. On any error it warns and returns an empty string.
    ''' </summary>
    Private Function _Get_Notify_SMTP()
        ' ### RECUPERAR VALOR ###
        Dim _Connection As SqlConnection = Nothing
        Dim cmd As SqlCommand
        Dim _Result As String = String.Empty
        Dim _connectionString As String = My.Settings.BrirobexConnectionString
        Try
            ' ### Conexão
            _Connection = New SqlConnection(_connectionString)
            ' ### COMANDOS SQL
            cmd = New SqlCommand()
            cmd.CommandType = CommandType.Text
            ' Each helper opens and closes its own connection to read one value, rather than
            ' sharing one connection across settings.
            cmd.CommandText = "SELECT SMTP FROM CONFIGURACOES"
            cmd.Connection = _Connection
            _Connection.Open()
            _Result = cmd.ExecuteScalar()
            ' ### RESULTADO ###
        Catch ex As Exception
            Call MessageBox.Show("Erro ao verificar servidor email de envio de notificação!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Finally
            ' The connection is closed in Finally, so it is released whether the query succeeded
            ' or failed.
            _Connection.Close()
        End Try
        Return _Result
    End Function
    ''' <summary>
    ''' Reads the SMTP port. The result starts at 25, and errors are swallowed without a message, so
    ''' a failure before the assignment yields port 25.
    ''' </summary>
    Private Function _Get_Notify_PORT() As Integer
        ' ### RECUPERAR VALOR ###
        Dim _Connection As SqlConnection = Nothing
        Dim cmd As SqlCommand
        Dim _Result As Integer = 25
        Dim _connectionString As String = My.Settings.BrirobexConnectionString
        Try
            ' ### Conexão
            _Connection = New SqlConnection(_connectionString)
            ' ### COMANDOS SQL
            cmd = New SqlCommand()
            cmd.CommandType = CommandType.Text
            cmd.CommandText = "SELECT SmtpPort FROM CONFIGURACOES"
            cmd.Connection = _Connection
            _Connection.Open()
            ' The scalar is converted implicitly to Integer. A value that cannot be converted ends
            ' in the silent Catch, and 25 is returned.
            _Result = cmd.ExecuteScalar()
            ' ### RESULTADO ###
        Catch ex As Exception
        Finally
            _Connection.Close()
        End Try
        Return _Result
    End Function
    ''' <summary>
    ''' Reads the SSL flag for the SMTP connection. It starts as False and errors are swallowed, so
    ''' a failed read means the connection is made without SSL.
    ''' </summary>
    Private Function _Get_Notify_SSL() As Boolean
        ' ### RECUPERAR VALOR ###
        Dim _Connection As SqlConnection = Nothing
        Dim cmd As SqlCommand
        Dim _Result As Boolean = False
        Dim _connectionString As String = My.Settings.BrirobexConnectionString
        Try
            ' ### Conexão
            _Connection = New SqlConnection(_connectionString)
            ' ### COMANDOS SQL
            cmd = New SqlCommand()
            cmd.CommandType = CommandType.Text
            cmd.CommandText = "SELECT SmtpSsl FROM CONFIGURACOES"
            cmd.Connection = _Connection
            _Connection.Open()
            _Result = cmd.ExecuteScalar()
            ' ### RESULTADO ###
        Catch ex As Exception
        Finally
            _Connection.Close()
        End Try
        Return _Result
    End Function
    ''' <summary>
    ''' Reads the sender address used as the From of every notification. The function has no
    ''' declared return type. On error it warns and returns an empty string, which the MailMessage
    ''' constructor would then receive.
    ''' </summary>
    Private Function _Get_Notify_FROMEMAIL()
        ' ### RECUPERAR VALOR ###
        Dim _Connection As SqlConnection = Nothing
        Dim cmd As SqlCommand
        Dim _Result As String = String.Empty
        Dim _connectionString As String = My.Settings.BrirobexConnectionString
        Try
            ' ### Conexão
            _Connection = New SqlConnection(_connectionString)
            ' ### COMANDOS SQL
            cmd = New SqlCommand()
            cmd.CommandType = CommandType.Text
            cmd.CommandText = "SELECT FROMEMAIL FROM CONFIGURACOES"
            cmd.Connection = _Connection
            _Connection.Open()
            _Result = cmd.ExecuteScalar()
            ' ### RESULTADO ###
        Catch ex As Exception
            Call MessageBox.Show("Erro ao verificar email de envio de email de notificação!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Finally
            _Connection.Close()
        End Try
        Return _Result
    End Function

#End Region
End Class
