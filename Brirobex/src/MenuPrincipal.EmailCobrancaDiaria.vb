' Sends a daily reminder email about overdue documents to each customer flagged for it, and keeps
' an RTF copy of each message on disk. It first loads the list of flagged customer codes, then
' queries each customer's overdue, non-litigation documents. Customers with at least one such
' document get further processing: the FastReport template is loaded and the same SQL is fed to
' its data source. The report is then prepared, exported as a JPEG and sent through FastReport's
' EmailExport to every address on file. One FastReport.Report instance is shared by all customers
' and reloaded for each one. EscapeRtf makes the customer name and recipient list safe to embed in
' the saved RTF text.
Imports System.IO
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.SuperGrid
Imports Brirobex.Licenciamento.Library.Shared
Imports System.Data.SqlClient
Imports fi.computersolutions.License
Imports System.Web.Services
Imports Microsoft.Reporting.WinForms
Imports BSE.Windows.Forms
Imports FastReport.Export.RichText
Imports FastReport.Export
Imports FastReport.Export.Html
Imports FastReport.Export.Image
Imports FastReport.Export.Email


Partial Public Class MenuPrincipal
    Inherits DevComponents.DotNetBar.Office2007Form

    ''' <summary>
    ''' Runs once over every flagged customer. If the report template fails to load, that customer
    ''' is skipped. A failed send for one address shows a message box and the loop moves on to the
    ''' remaining addresses and customers.
    ''' </summary>
    Private Sub Envia_Email_Cobr_Diario()

        '** Inicio Variáveis Email reports

        Dim reportConvert As Object = New FastReport.Report
        Dim reportFile As String
        Dim DataNow As String
        reportFile = ""
        DataNow = ""

        '** Fim Variáveis Email reports

        DataNow = Date.Today().Date

        Dim StrQry As String
        Dim StrSvrDetails As String
        Dim DBase As SqlConnection
        Dim Cmd As SqlCommand
        Dim DRead As SqlDataReader
        Dim ds As New DataSet

        ' The template must sit in the configured Reports folder; if the file is missing, load
        ' throws and the Catch further down handles it.
        reportFile = My.Settings.Reports.ToString + "\Email_Cobr_Diario.frx"

        Dim Cod_Cliente_A_Utilizar As String

        ' Only customers with the daily-collection flag set are selected, and customer types 1 and
        ' 5 are excluded.
        strQry = "SELECT CODIGO_MANUAL" & _
                " FROM CLIENTES" & _
                " WHERE Email_Cobr_Diario = 1 AND TIPO_CLIENTE NOT IN (1,5)"



        StrSvrDetails = My.Settings.BrirobexConnectionString
        ' The connection is never opened explicitly, because SqlDataAdapter.Fill opens a closed
        ' connection and closes it again afterwards.
        DBase = New SqlConnection(StrSvrDetails)

        Dim DataAdapter_Lista_Clientes As SqlClient.SqlDataAdapter = New SqlClient.SqlDataAdapter(strQry, DBase)

        ' The whole customer list is loaded into memory before the loop starts, so no reader stays
        ' open while the per-customer queries and emails run.
        DataAdapter_Lista_Clientes.Fill(ds, "CLIENTES")

        '**** Aqui inicia o loop para cada um dos clientes que consta na tabela de Clientes


        For Each m As DataRow In ds.Tables("CLIENTES").Rows

            ' CODIGO_MANUAL is the key for the debt query and for the name and email lookups
            ' below.
            Cod_Cliente_A_Utilizar = m.Item("CODIGO_MANUAL").ToString

            '***********************************************************
            'Verificar se o email a enviar tem alguma divida por saldar
            '***********************************************************

            strQry = "SELECT Codigo as Documento, Cod_Cliente as Codigo,Cliente,Emissao,Pagamento,Credito,Debito,Pago,Divida,Tipo_doc, datediff(day,GETDATE(),PAGAMENTO) as Dias " & _
              "FROM CONTROLO_DEBITO_CLIENTES_NEW WHERE (Emissao >= CONVERT(smalldatetime, '01-01-1990', 105)) and " & _
              "(Emissao < CONVERT(smalldatetime, '01-01-2030', 105)) and (Cod_Cliente IN ('" & Cod_Cliente_A_Utilizar.Replace("'", "''") & "')) and " & _
              "(Pagamento <= CONVERT(smalldatetime, '" & Date.Today() & "', 105)) and Contencioso = 0 ORDER BY Cliente asc, " & _
              "Emissao asc"

            ' The query above keeps this customer's documents whose payment date is on or before
            ' today and whose Contencioso is 0. Single quotes in the code are doubled so the value
            ' stays inside its SQL literal. Dias is days from now to the payment date, so it is
            ' zero or negative here; a document due 5 days ago gives -5.
            StrSvrDetails = My.Settings.BrirobexConnectionString
            DBase = New SqlConnection(StrSvrDetails)

            Dim DataAdapter_Consulta_Dividas_Email_REPORT As SqlClient.SqlDataAdapter = New SqlClient.SqlDataAdapter(strQry, DBase)

            Dim ds_Data_DiasLimite As New DataSet
            DataAdapter_Consulta_Dividas_Email_REPORT.Fill(ds_Data_DiasLimite, "CONTROLO_DEBITO_CLIENTES_NEW")

            ' With no overdue rows nothing is sent, nothing is stamped and no RTF copy is written
            ' for that customer.
            If ds_Data_DiasLimite.Tables("CONTROLO_DEBITO_CLIENTES_NEW").Rows.Count > 0 Then

                '* Que report vai ser utilizado ficheiro fastrepor tem de estar na directoria general dos reports
                Try
                    ' Any failure in this block shows the message and moves on to the next
                    ' customer in the list.
                    reportConvert.load(reportFile)
                    Dim i As Integer
                    'Muda da conexão para a da BD.
                    For i = 0 To reportConvert.Dictionary.Connections.Count - 1
                        ' Every connection in the template's dictionary is pointed at the
                        ' application's database, so the report reads the same data as the query
                        ' built in this method.
                        reportConvert.Dictionary.Connections(i).ConnectionString = My.Settings.BrirobexConnectionString
                    Next
                Catch
                    BrirobexComponents.MessageBox.Show("Ficheiro de relatório não encontrado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    ' Skips to the next customer before the send date is stamped, so a missing
                    ' template leaves the stored date unchanged.
                    Continue For
                End Try

                ' The date is stamped only after the report has loaded.
                DataNow = Date.Today().Date.ToString
                'Alterar a data para a data e hora Diario_data_envio_COBRANCA
                Actualiza_Data_Cobra_Diario(DataNow.ToString)

                'coloca a query na datasource
                CType(reportConvert.GetDataSource("ADOQuery1"), FastReport.Data.TableDataSource).SelectCommand = strQry

                'Exportar o reports
                Dim excel As ImageExport
                ' This export object both writes the image file and, once assigned to
                ' email.Export, defines the attachment format.
                excel = New ImageExport()
                excel.JpegQuality = 90
                excel.Resolution = 300

                'Prepara o reports com os dados
                reportConvert.prepare()
                ' prepare must run before Export and SendEmail because both work on the prepared
                ' pages. Cobranca.jpg is a relative path, so it lands in the current working
                ' directory and is overwritten for each customer.
                reportConvert.Export(excel, "Cobranca.jpg")


                Dim email As New EmailExport
                ' SMTP host, sender and credentials come from the notification settings helpers;
                ' the port is fixed at 25 with SSL enabled.
                email.Account.Host = Get_Notify_SMTP()
                email.Account.Address = Get_Notify_FROMEMAIL()
                email.Account.UserName = Get_Notify_USERNAME()
                email.Account.Password = Get_Notify_USERPASS()
                email.Account.Port = 25

                email.Account.EnableSSL = True
                ' The subject depends on the company name Verifica_Empresa returns; if neither
                ' Case matches, Subject is not assigned here.
                Select Case Verifica_Empresa()
                    Case "Empresa Alfa, Lda"
                        email.Subject = "ULTIMO AVISO - Valores pendentes com a Empresa Alfa, Lda"
                    Case "Parábola Inédita"
                        email.Subject = "ULTIMO AVISO - Valores pendentes com a Empresa Beta, Lda"

                End Select

                ' The plain-text body is built with Chr(10)/Chr(13) pairs and bare Chr(10) line
                ' feeds; the customer name is looked up again by code.
                email.MessageBody = "Assunto : VALORES PENDENTES" & Chr(10) & Chr(13) & Chr(10) & Chr(13) & "Exmo (s). Senhor (es): " _
                    & Get_Nome_Cliente(m.Item("CODIGO_MANUAL").ToString) & Chr(10) & Chr(13) & "" & Chr(10) & Chr(13) & "Vimos desta forma lembrar que os documentos em anexo se encontram vencidos." _
                    & Chr(10) & "Solicitamos a V. melhor atenção tendo em vista a sua imediata liquidação." & Chr(10) & "" & Chr(10) & "As condições de pagamento são as que constam na Factura." _
                    & Chr(10) & "" & Chr(10) & "Caso já tenham efectuado o pagamento destes valores, queiram por favor considerar este pedido de pagamento sem efeito e, enviem-nos o respectivo comprovativo por fax ou email." & Chr(10) & Chr(13) _
                    & "" & Chr(10) & "Sem outro assunto de momento, ficamos à inteira disposição de V. Exas." & Chr(10) & Chr(13) & "" & Chr(10) & Chr(13) & "" & Chr(10) & Chr(13) & "" & Chr(10) & Chr(13) _
                    & "******************************" & Chr(10) & "Email enviado automaticamente pelo software Brirobex Industry"

                ' The attachment sent with each message is the ImageExport configured above,
                ' applied to the prepared report.
                email.Export = excel
                Dim strDestinations As String = Get_Cliente_EMAILNOTIFICAR_CLI(m.Item("CODIGO_MANUAL").ToString).ToString().Replace(" ", "").Replace(",", ";")
                Dim arrDestinations As String()
                Dim Var_Para_CARIMBAR_EMAIL As String

                'Fazer o split dos Emails
                arrDestinations = strDestinations.Split(CChar(";"))
                ' Each address gets its own separate message, because email.Address is replaced
                ' before each SendEmail call.
                For Each Var_Para_CARIMBAR_EMAIL In arrDestinations
                    email.Address = Var_Para_CARIMBAR_EMAIL

                    Try
                        email.SendEmail(reportConvert)
                    Catch ex As System.Exception
                        MsgBox(ex.Message)
                    End Try
                Next

                Dim MyDayNow As String
                Dim MyMonthNow As String
                Dim MyYearNow As String
                Dim MyHourNow As String
                Dim MyMinuteNow As String

                Try
                    ' Day, month, hour and minute are padded to two digits, so 7 becomes "07";
                    ' these values build both the header date and the file name.
                    MyDayNow = Date.Now.Date.Day.ToString
                    If MyDayNow.Length = 1 Then
                        MyDayNow = "0" & MyDayNow
                    End If
                    MyMonthNow = Date.Now.Date.Month.ToString
                    If MyMonthNow.Length = 1 Then
                        MyMonthNow = "0" & MyMonthNow
                    End If
                    MyHourNow = Date.Now.Hour.ToString
                    If MyHourNow.Length = 1 Then
                        MyHourNow = "0" & MyHourNow
                    End If
                    MyMinuteNow = Date.Now.Minute.ToString
                    If MyMinuteNow.Length = 1 Then
                        MyMinuteNow = "0" & MyMinuteNow
                    End If

                    '*** Verifica o Mês para colocar por extenso para o Email
                    Dim Var_Mes_Extenso As String = ""
                    ' Turns the month number into its Portuguese name for the "Enviado" line of
                    ' the saved RTF.
                    Select Case CInt(MyMonthNow)
                        Case 1
                            Var_Mes_Extenso = "Janeiro"
                        Case 2
                            Var_Mes_Extenso = "Fevereiro"
                        Case 3
                            Var_Mes_Extenso = "Março"
                        Case 4
                            Var_Mes_Extenso = "Abril"
                        Case 5
                            Var_Mes_Extenso = "Maio"
                        Case 6
                            Var_Mes_Extenso = "Junho"
                        Case 7
                            Var_Mes_Extenso = "Julho"
                        Case 8
                            Var_Mes_Extenso = "Agosto"
                        Case 9
                            Var_Mes_Extenso = "Setembro"
                        Case 10
                            Var_Mes_Extenso = "Outubro"
                        Case 11
                            Var_Mes_Extenso = "Novembro"
                        Case 12
                            Var_Mes_Extenso = "Dezembro"
                    End Select
                    '*** Fim Verifica o Mês para colocar por extenso para o Email


                    Dim MyEmailDateNow As String = MyDayNow & " de " & Var_Mes_Extenso.Replace("ç", "\'e7") & " de " & Date.Now.Date().Year.ToString() & " " & MyHourNow & ":" & MyMinuteNow
                    ' The saved RTF uses code page 1252. The fixed Portuguese text already carries
                    ' \'xx escapes, while the recipients and customer name go through EscapeRtf.
                    ' Without escaping, a backslash or brace in those values would corrupt the RTF
                    ' group structure.
                    Dim MyEmailText As String = "{\rtf1\ansi\ansicpg1252\deff0\nouicompat\deflang2070{\fonttbl{\f0\fnil\fcharset0 Arial;}}" & Chr(10) & Chr(13) & _
                    "{\*\generator Riched20 10.0.10586}\viewkind4\uc1" & Chr(10) & Chr(13) & "\pard\sa200\sl276\slmult1\b\fs22\lang22\par" & Chr(10) & Chr(13) & "" & Chr(10) & Chr(13) & _
                    "\pard\sl240\slmult1\fs24 Inovaglass\par" & Chr(10) & Chr(13) & "\fs22 ______________________________________________________________________\par" & Chr(10) & Chr(13) & "" & Chr(10) & Chr(13) & _
                    "\pard\sl276\slmult1\ul\par" & Chr(10) & Chr(13) & "\ulnone\lang2070 De:\b0  \tab\tab\tab cobrancas@empresa-alfa.example\par" & Chr(10) & Chr(13) & "\b Enviado:\b0  \tab\tab " & MyEmailDateNow & "\par" & Chr(10) & Chr(13) & _
                    "\b Para:\b0  \tab\tab\tab " & EscapeRtf(strDestinations) & "\par" & Chr(10) & Chr(13) & _
                    "\b Assunto:\b0  \tab\tab ULTIMO AVISO - Valores pendentes com a Empresa Alfa, Lda\par" & Chr(10) & Chr(13) & _
                    "\b Anexos:\b0  \tab\tab Email_Cobr_Diario.zip\par" & Chr(10) & Chr(13) & "\par" & Chr(10) & Chr(13) & "\par" & Chr(10) & Chr(13) & _
                    "" & Chr(10) & Chr(13) & "\pard\sl276\slmult1\qj Assunto : VALORES PENDENTES\par" & Chr(10) & Chr(13) & "\par" & Chr(10) & Chr(13) & "Exmo (s). Senhor (es): " _
                    & EscapeRtf(Get_Nome_Cliente(m.Item("CODIGO_MANUAL").ToString)) & "\par" & Chr(10) & Chr(13) & "\par" & Chr(10) & Chr(13) & _
                    "Vimos desta forma lembrar que os documentos em anexo se encontram vencidos.\par" & Chr(10) & Chr(13) _
                    & "Solicitamos a V. melhor aten\'e7\'e3o tendo em vista a sua imediata liquida\'e7\'e3o.\par" & Chr(10) & Chr(13) & "\par" & Chr(10) & Chr(13) & "As condi\'e7\'f5es de pagamento s\'e3o as que constam na Factura.\par" _
                    & Chr(10) & Chr(13) & "\par" & Chr(10) & Chr(13) & "Caso j\'e1 tenham efectuado o pagamento destes valores, queiram por favor considerar este pedido de pagamento sem efeito e, enviem-nos o respectivo comprovativo por fax ou email.\par" & Chr(10) & Chr(13) _
                    & "\par" & Chr(10) & Chr(13) & "Sem outro assunto de momento, ficamos \'e0 inteira disposi\'e7\'e3o de V. Exas.\par" & Chr(10) & Chr(13) & "\par" & Chr(10) & Chr(13) & "\par" & Chr(10) & Chr(13) & "\par" & Chr(10) & Chr(13) _
                    & "******************************\par" & Chr(10) & Chr(13) & "Email enviado automaticamente pelo software Brirobex Industry\b\lang22\par" & Chr(10) & Chr(13) & "}"

                    ' The file name is the save folder, then code_DDMM, followed on the next line
                    ' by YYYY_HH_MM.rtf. For example, customer C001 on day 5 of month 3 at 9:07
                    ' gives C001_0503<year>_09_07.rtf.
                    Dim MyEmail As String = Verifica_Pasta_Gravar_Email() & "\" & m.Item("CODIGO_MANUAL").ToString & "_" & MyDayNow & MyMonthNow
                    ' Append is False, so a second run for the same customer within the same
                    ' minute replaces the earlier copy.
                    Dim OutFile As System.IO.StreamWriter = New System.IO.StreamWriter(MyEmail & Date.Now.Date().Year.ToString() & "_" & MyHourNow & "_" & MyMinuteNow & ".rtf", False)
                    OutFile.WriteLine(MyEmailText)
                    ' Closing flushes the text to disk. The empty Catch after it means a missing
                    ' folder or write error is ignored and the loop continues.
                    OutFile.Close()

                Catch
                End Try

            End If

        Next m

    End Sub

    Private Function EscapeRtf(ByVal text As String) As String
        Dim sb As New System.Text.StringBuilder()
        For Each c As Char In text
            Dim code As Integer = AscW(c)
            If c = "\"c OrElse c = "{"c OrElse c = "}"c Then
                sb.Append("\").Append(c)
            ElseIf code > 127 Then
                If code > 32767 Then code -= 65536
                sb.Append("\u").Append(code.ToString(System.Globalization.CultureInfo.InvariantCulture)).Append("?")
            Else
                sb.Append(c)
            End If
        Next
        Return sb.ToString()
    End Function

End Class
