Imports System.Data.SqlClient
Imports BrirobexComponents

Partial Public Class MenuPrincipal
    Inherits DevComponents.DotNetBar.Office2007Form

    ''' <summary>
    ''' Works through each client with Email_Cobr_Diario = 0 and TIPO_CLIENTE not 1 or 5. Only a
    ''' client with at least one due, non-contentious row gets the report rendered as an image,
    ''' e-mailed to each of their addresses, and saved as an RTF copy. Any other client produces
    ''' nothing.
    ''' </summary>
    Private Sub Envia_Email_Cobr_Mensal()


        ' Declared as Object, so the FastReport calls below bind late. The same instance is
        ' reloaded from the file for every client that has due rows.
        Dim vEmail As Object = New FastReport.Report
        Dim rptName As String
        Dim strSelect As String
        Dim connString As String

        Dim strSelect_Rec As String
        Dim dtCliente As DataRow

        Dim Hoje As Date = Date.Today
        Dim vData_Para_Filtro As String = ""

        vData_Para_Filtro = CType(Hoje.Date, String)

        rptName = ""
        strSelect = ""

        rptName = My.Settings.Reports.ToString & "\Email_Cobr_Semanal.frx"

        ' Only the client code is read here. Each value becomes the key of one debt query inside
        ' the loop.
        strSelect = "SELECT CODIGO_MANUAL " & _
                    "FROM CLIENTES " & _
                    "WHERE Email_Cobr_Diario = 0 and TIPO_CLIENTE not in (1,5)"

        connString = My.Settings.BrirobexConnectionString

        Dim conn As New SqlConnection(connString)

        Dim daREC As New SqlDataAdapter(strSelect, conn)
        Dim dtsREC As New DataSet

        ' Fill opens the closed connection itself and closes it again afterwards, so no explicit
        ' Open is needed.
        daREC.Fill(dtsREC, "CLIENTES")

        For Each dtCliente In dtsREC.Tables("CLIENTES").Rows


            ' Quotes in the client code are doubled, so the code stays inside its string literal.
            ' Pagamento must fall on or before today, parsed with style 105 (dd-mm-yyyy), so
            ' today's text must come out in that form under the current culture. Dias counts day
            ' boundaries from now to Pagamento. A payment date five days ago gives -5, and today
            ' gives 0.
            strSelect_Rec = "SELECT Codigo as Documento, Cod_Cliente as Codigo,Cliente,Emissao,Pagamento,Credito,Debito,Pago,Divida,Tipo_doc, datediff(day,GETDATE(),PAGAMENTO) as Dias " & _
                            "FROM CONTROLO_DEBITO_CLIENTES_NEW " & _
                            "WHERE (Emissao >= CONVERT(smalldatetime, '01-01-1990', 105)) and (Emissao < CONVERT(smalldatetime, '01-01-2030', 105)) and (" & _
                            "Cod_Cliente IN ('" & dtCliente.Item("CODIGO_MANUAL").ToString.Replace("'", "''") & "')) and (" & _
                            "Pagamento <= CONVERT(smalldatetime, '" & CType(Date.Today, String) & "', 105)) and Contencioso = 0 " & _
                            "ORDER BY Cliente asc, Emissao asc"

            Dim connStringRec As String
            connStringRec = My.Settings.BrirobexConnectionString
            Dim connRec As New SqlConnection(connStringRec)

            ' Create new SqlDataAdapter 
            Dim daDebitos As New SqlDataAdapter(strSelect_Rec, conn)

            Dim dtsDebitos As New DataSet

            daDebitos.Fill(dtsDebitos, "CONTROLO_DEBITO_CLIENTES_NEW")

            ' A client with no due rows skips the report, the e-mails and the RTF copy.
            If dtsDebitos.Tables("CONTROLO_DEBITO_CLIENTES_NEW").Rows.Count > 0 Then

                Hoje = Date.Today
                Hoje = Hoje.Date

                Try
                    ' Each connection in the file is pointed at the application's connection
                    ' string, so the one saved in the .frx is not used.
                    vEmail.load(rptName)

                    For i As Integer = 0 To (vEmail.Dictionary.Connections.Count - 1)
                        vEmail.Dictionary.Connections(i).ConnectionString = My.Settings.BrirobexConnectionString
                    Next

                Catch
                    ' A load or connection error ends the whole routine, so the clients after this
                    ' one are not processed.
                    MessageBox.Show("Ficheiro de relatório não encontrado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                End Try

                'Actualiza a data da última cobrança semanal 
                Actualiza_Data_Cobra_Mensal(Hoje.ToString)

                ' The date update above runs before any send, so it is recorded even when every
                ' send fails. ADOQuery1 must exist in the .frx as a table data source, and it now
                ' shows only this client's rows.
                CType(vEmail.GetDataSource("ADOQuery1"), FastReport.Data.TableDataSource).SelectCommand = strSelect_Rec

                ' The same export object is attached to the e-mail further down, so each message
                ' carries this JPEG at 300 dpi.
                Dim vrelatorioINV As New FastReport.Export.Image.ImageExport
                vrelatorioINV.JpegQuality = 90
                vrelatorioINV.Resolution = 300
                ' prepare builds the pages that both Export and SendEmail use, so it must run
                ' after the query is set.
                vEmail.prepare()
                vEmail.Export(vrelatorioINV, "Cobranca.jpg")

                Dim Email As New FastReport.Export.Email.EmailExport
                ' Setup an account 
                Email.Account.Host = Get_Notify_SMTP()
                Email.Account.Address = Get_Notify_FROMEMAIL()
                Email.Account.UserName = Get_Notify_USERNAME()
                Email.Account.Password = Get_Notify_USERPASS()
                ' Port 25 is used whatever host is configured, with SSL switched on below.
                Email.Account.Port = 25

                ' Enable ssl (STARTTLS on port 25), so the credentials and data travel encrypted
                Email.Account.EnableSSL = True

                ' Setup an Email addresses 
                Select Case Verifica_Empresa()
                    ' For any other company name the subject is left unset.
                    Case "Primeira Empresa, Lda"
                        Email.Subject = "LEMBRETE - Extrato de Movimentos Vencidos com a Primeira Empresa, Lda"
                    Case "Segunda Empresa"
                        Email.Subject = "LEMBRETE - Extrato de Movimentos Vencidos com a Segunda Empresa, Lda"
                End Select

                ' Each Chr(10) & Chr(13) pair writes LF before CR.
                Email.MessageBody = "LEMBRETE" & Chr(10) & Chr(13) & " " & Chr(10) & "Exmo (s). Senhor (es): " & Get_Nome_Cliente(dtCliente.Item("CODIGO_MANUAL").ToString) & Chr(10) & Chr(13) & _
                                    "Vimos desta forma lembrar que os seguintes documentos se encontram vencidos ou vencem em breve, pelo que solicitamos a V. melhor atenção tendo em vista a sua liquidação." & Chr(10) & Chr(13) & _
                                    "As condições de pagamento são as que constam na Factura." & Chr(10) & _
                                    "No caso do pagamento já ter sido efectuado, por favor considerem este email sem efeito." & Chr(10) & Chr(13) & " " & Chr(10) & _
                                    "Com os melhores cumprimentos," & Chr(10) & "Primeira Empresa, Lda" & Chr(10) & Chr(13) & " " & Chr(10) & "******************************" & Chr(10) & "Email enviado automaticamente pelo software Brirobex Industry"

                Email.Export = vrelatorioINV

                Dim Destinatario As String
                Dim strSeparator_txt As String = ";"
                Dim txtSeparator_txt() As String
                Dim strEmail_Separa As String

                Dim Text_Destino As String

                ' Spaces are removed and commas become semicolons, so "a, b;c" gives three
                ' addresses. Empty entries are not dropped here. The joined list is also written
                ' to the RTF's recipient line.
                Destinatario = Get_Cliente_EMAILNOTIFICAR_CLI(dtCliente.Item("CODIGO_MANUAL").ToString).ToString.Replace(" ", "").Replace(",", ";")

                txtSeparator_txt = Destinatario.Split(strSeparator_txt)

                strEmail_Separa = ""

                ' These are kept because the failure path overwrites Subject and MessageBody.
                Dim Assunto_Lembrete As String = Email.Subject
                Dim Corpo_Lembrete As String = Email.MessageBody

                For Each strEmail_Separa In txtSeparator_txt

                    Text_Destino = strEmail_Separa
                    Email.Address = Text_Destino

                    Try
                        ' Each address gets its own message. When a send fails, a notice naming
                        ' the client goes to a fixed internal address instead, and a failure of
                        ' that notice is ignored.
                        Email.SendEmail(vEmail)
                    Catch
                        Email.Subject = "Erro ao enviar email semanal a cliente"
                        Email.Address = "cobrancas@primeiraempresa.example"
                        Email.MessageBody = "Erro ao enviar email semanal a cliente" & Chr(10) & Chr(13) & "       Cliente :  " & dtCliente.Item("CODIGO_MANUAL").ToString & " - " & Get_Nome_Cliente(dtCliente.Item("CODIGO_MANUAL").ToString) & Chr(10) & Chr(13) & "Por favor verificar o email na ficha do cliente." & Chr(10) & Chr(13) & " " & Chr(10) & Chr(13) & "******************************" & Chr(10) & "Email enviado automaticamente pelo software Brirobex Industry"
                        Try
                            Email.SendEmail(vEmail)
                        Catch
                        End Try
                    End Try
                    ' Restoring after either outcome means the next address gets the reminder.
                    ' Address needs no restore because it is set at the top of each pass.
                    Email.Subject = Assunto_Lembrete
                    Email.MessageBody = Corpo_Lembrete


                Next

                ' Any error while building or writing the RTF copy is swallowed, which leaves the
                ' sent e-mails unaffected.
                Try

                    Dim Hoje_data As Date = Date.Now
                    Dim Dia As String
                    Dim Mes As String
                    Dim Hora As String
                    Dim Minuto As String
                    Dim MesTXT As String
                    Dim Data_Email As String

                    Hoje_data = Hoje_data.Date

                    ' Each part is padded to two digits. For example, day 5 of month 3 at 9:07
                    ' gives 05, 03, 09 and 07.
                    Dia = Hoje_data.Day.ToString
                    If Dia.Length = 1 Then Dia = "0" & Dia

                    Hoje_data = Date.Now
                    Hoje_data = Hoje_data.Date

                    Mes = Hoje_data.Month.ToString
                    If Mes.Length = 1 Then Mes = "0" & Mes

                    Hoje_data = Date.Now
                    Hora = Hoje_data.Hour.ToString
                    If Hora.Length = 1 Then Hora = "0" & Hora

                    Hoje_data = Date.Now
                    Minuto = Hoje_data.Minute.ToString
                    If Minuto.Length = 1 Then Minuto = "0" & Minuto

                    MesTXT = ""
                    ' CInt turns the padded month "03" back into 3 to pick the Portuguese name.
                    Select Case CInt(Mes)
                        Case 1
                            MesTXT = "Janeiro"
                        Case 2
                            MesTXT = "Fevereiro"
                        Case 3
                            MesTXT = "Março"
                        Case 4
                            MesTXT = "Abril"
                        Case 5
                            MesTXT = "Maio"
                        Case 6
                            MesTXT = "Junho"
                        Case 7
                            MesTXT = "Julho"
                        Case 8
                            MesTXT = "Agosto"
                        Case 9
                            MesTXT = "Setembro"
                        Case 10
                            MesTXT = "Outubro"
                        Case 11
                            MesTXT = "Novembro"
                        Case 12
                            MesTXT = "Dezembro"
                    End Select

                    ' The ç is replaced by its RTF escape for code page 1252, which the header
                    ' declares. Março then appears as Mar\'e7o, for example "05 de Mar\'e7o de
                    ' <year> 09:07".
                    Data_Email = Dia & " de " & MesTXT.Replace("ç", "\'e7") & " de " & Date.Now.Date.Year.ToString & " " & Hora & ":" & Minuto

                    ' The RTF mirrors the e-mail body, with the accented letters escaped by hand
                    ' in the literal text. The recipient list and the client name go through
                    ' EscapeRtf. Email.Subject holds the restored reminder subject at this point.
                    Dim Texto_TXTEmail As String = "{\rtf1\ansi\ansicpg1252\deff0\nouicompat\deflang2070{\fonttbl{\f0\fnil\fcharset0 Arial;}}" & Chr(10) & Chr(13) & "{\*\generator Riched20 10.0.10586}\viewkind4\uc1 " & Chr(10) & Chr(13) & "\pard\sa200\sl276\slmult1\b\fs22\lang22\par" & Chr(10) & "\pard\sl240\slmult1\fs24 Inovaglass\par" & Chr(10) & "\fs22 ______________________________________________________________________\par" & Chr(10) & Chr(13) & " " & Chr(10) & Chr(13) & "\pard\sl276\slmult1\ul\par" & Chr(10) & Chr(13) & "\ulnone\lang2070 De:\b0  \tab\tab geral@primeiraempresa.example\par" & Chr(10) & Chr(13) & "\b Enviado:\b0  \tab " & Data_Email & "\par" & Chr(10) & Chr(13) & "\b Para:\b0  \tab\tab " & EscapeRtf(Destinatario) & "\par" & Chr(10) & Chr(13) & "\b Assunto:\b0  \tab " & Email.Subject.ToString & "\par" & Chr(10) & Chr(13) & "\b Anexos:\b0  \tab Email_Cobr_Semanal.zip\par" & Chr(10) & Chr(13) & "\par" & Chr(10) & Chr(13) & "\par" & Chr(10) & Chr(13) & " " & Chr(10) & Chr(13) & "\pard\sl276\slmult1\qj LEMBRETE\par" & Chr(10) & Chr(13) & "\par" & Chr(10) & Chr(13) & "Exmo (s). Senhor (es): " & EscapeRtf(Get_Nome_Cliente(dtCliente.Item("CODIGO_MANUAL").ToString)) & "\par" & Chr(10) & Chr(13) & "\par" & Chr(10) & Chr(13) & "Vimos desta forma lembrar que os seguintes documentos se encontram vencidos ou vencem em breve, pelo que solicitamos a V. melhor aten\'e7\'e3o tendo em vista a sua liquida\'e7\'e3o.\par" & Chr(10) & Chr(13) & "\par" & Chr(10) & Chr(13) & "As condi\'e7\'f5es de pagamento s\'e3o as que constam na Factura.\par" & Chr(10) & Chr(13) & "No caso do pagamento j\'e1 ter sido efectuado, por favor considerem este email sem efeito.\par" & Chr(10) & Chr(13) & "\par" & Chr(10) & Chr(13) & "Com os melhores cumprimentos,\par" & Chr(10) & Chr(13) & "Primeira Empresa, Lda\par" & Chr(10) & Chr(13) & "\par" & Chr(10) & Chr(13) & "\par" & Chr(10) & Chr(13) & "******************************\par" & Chr(10) & Chr(13) & "Email enviado automaticamente pelo software Brirobex Industry\b\lang22\par" & Chr(10) & Chr(13) & "}"

                    Dim Manutencao_aux_Pasta As String
                    Manutencao_aux_Pasta = Verifica_Pasta_Gravar_Email() & "\S_" & dtCliente.Item("CODIGO_MANUAL").ToString & "_" & Dia & Mes

                    ' False overwrites an existing file, so a second run for the same client
                    ' within the same minute replaces the earlier copy.
                    Dim writer As New System.IO.StreamWriter(Manutencao_aux_Pasta & Date.Now.Date.Year.ToString & "_" & Hora & "_" & Minuto & ".rtf", False)
                    writer.WriteLine(Texto_TXTEmail)
                    writer.Close()
                Catch
                End Try
            End If
        Next

    End Sub

    ''' <summary>
    ''' Joins the hash characters at positions 1, 11, 21 and 31 of the documento_cb row for the
    ''' code. A hash of "ABCDEFGHIJKLMNOPQRSTUVWXYZabcdefg" gives "AKUe". Any error gives "####".
    ''' With no As clause, the return type is Object.
    ''' </summary>
    Public Function Get_Digitos_Hash(ByVal CodDocumento As String)

        Dim conn As SqlConnection = Nothing
        Dim Soma As String = String.Empty

        Dim connectionString As String =
            My.Settings.BrirobexConnectionString

        Try
            conn = New SqlConnection(connectionString)

            Dim cmd As New SqlCommand

            cmd.CommandType = CommandType.Text
            cmd.CommandText = "select substring(hash,1,1) + substring(hash,11,1) + substring(hash,21,1) + substring(hash,31,1) from documento_cb where Codigo = @Codigo"
            ' Nothing is replaced by an empty string, so the parameter always carries a value.
            cmd.Parameters.AddWithValue("@Codigo", If(CodDocumento, String.Empty))

            cmd.Connection = conn

            conn.Open()

            ' With no matching row, ExecuteScalar returns Nothing, which does not equal "#" and is
            ' returned as is. A NULL hash fails the conversion to String and ends as "####".
            Soma = cmd.ExecuteScalar()

            ' A hash of exactly "#" yields "#", because the later substrings fall past its end and
            ' are empty. It is widened here to the four-character placeholder.
            If Soma = "#" Then Soma = "####"

        Catch ex As Exception
            Soma = "####"
        Finally
            ' The connection is closed whether the query succeeded or fell into the Catch.
            conn.Close()
        End Try

        Return Soma

    End Function

End Class
