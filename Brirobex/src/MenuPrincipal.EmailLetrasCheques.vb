' Builds two daily notification emails from FastReport templates: one for bills of exchange
' falling due today, tomorrow or in three days, and one for undeposited cheques. Each routine
' computes date strings, loads a report template from the Reports folder, points every report
' connection at the application database and swaps in its own SQL. It then prepares the report,
' exports it to PDF in the working directory and sends the PDF once per configured recipient. Both
' routines read the same SMTP settings and the same recipient list through the Get_Notify_
' helpers.
Imports System.Data.SqlClient
Imports Microsoft.VisualBasic.FileIO
Imports Microsoft.VisualBasic
Imports FastReport

Partial Public Class MenuPrincipal
    Inherits DevComponents.DotNetBar.Office2007Form


#Region "Rotinas Notificações por Email"

    ''' <summary>
    ''' Counts bills due on three dates and mails a PDF listing them, with a body that reports only
    ''' today's and tomorrow's counts.
    ''' </summary>
    Private Sub Envia_Email_Letras()

        Dim Letras_Vencimento_DiaActual As String
        Dim Letras_Vencimento_DiaActual_Conta As Integer
        Dim Letras_Vencimento_Amanha As String
        Dim Letras_Vencimento_Amanha_Conta As Integer
        Dim Letras_Vencimento_3Dias As String
        Dim Letras_Vencimento_3Dias_Conta As Integer

        ' Assigning a Date to a String uses the current culture's short date format. The SQL below
        ' compares this text with CONVERT style 105 (dd-mm-yyyy), so it matches only where that
        ' format gives the same text.
        Letras_Vencimento_DiaActual = Date.Today.Date

        Letras_Vencimento_DiaActual_Conta = Verifica_Letras_Vencimento_DiaActual(Letras_Vencimento_DiaActual)

        Dim dt As DateTime
        ' Parses the culture-formatted string back to a DateTime, so the same culture rule must
        ' hold here too.
        dt = CType(Letras_Vencimento_DiaActual, DateTime)
        Dim myDate = dt.AddDays(1)

        ' Pads day and month to two digits to build dd-mm-yyyy by hand, so day 5 of month 9
        ' becomes "05-09-" followed by the four-digit year.
        Dim Aa As String = myDate.Day
        If Aa.Length = 1 Then Aa = "0" & Aa
        Dim Mm As String = myDate.Month
        If Mm.Length = 1 Then Mm = "0" & Mm
        Letras_Vencimento_Amanha = Aa & "-" & Mm & "-" & myDate.Year.ToString


        Letras_Vencimento_Amanha_Conta = Verifica_Letras_Vencimento_Amanha(Letras_Vencimento_Amanha)

        Dim dt1 As DateTime
        dt1 = CType(Letras_Vencimento_DiaActual, DateTime)
        Dim myDate1 = dt1.AddDays(3)

        ' Same padding as above, but for the date three days ahead.
        Dim Aa1 As String = myDate1.Day
        If Aa1.Length = 1 Then Aa1 = "0" & Aa1
        Dim Mm1 As String = myDate1.Month
        If Mm1.Length = 1 Then Mm1 = "0" & Mm1
        Letras_Vencimento_3Dias = Aa1 & "-" & Mm1 & "-" & myDate1.Year.ToString


        Letras_Vencimento_3Dias_Conta = Verifica_Letras_Vencimento_3Dias(Letras_Vencimento_3Dias)

        Dim Report As Object = New FastReport.Report

        Dim s As String = My.Settings.Reports.ToString & "\RepLetras.frx"
        ' Each query joins header bills (LETRAS_CB) with their instalment lines (LETRAS_LN)
        ' through UNION ALL. The left join keeps lines with no matching header, and their Cliente
        ' is NULL.
        Dim expr As String = "SELECT Codigo,Cliente,DataVencimento,Valor FROM LETRAS_CB WHERE CONVERT(VARCHAR, DataVencimento, 105) =  '" & Letras_Vencimento_DiaActual & "'  union all " & " SELECT dbo.LETRAS_LN.Codigo, dbo.LETRAS_CB.Cliente, dbo.LETRAS_LN.DataVencimento, dbo.LETRAS_LN.Valor " & "FROM dbo.LETRAS_LN LEFT OUTER JOIN dbo.LETRAS_CB ON dbo.LETRAS_LN.ID_CB = dbo.LETRAS_CB.ID WHERE (CONVERT(VARCHAR, dbo.LETRAS_LN.DataVencimento, 105) = '" & Letras_Vencimento_DiaActual & "')"
        Dim expr2 As String = "SELECT Codigo,Cliente,DataVencimento,Valor FROM LETRAS_CB WHERE CONVERT(VARCHAR, DataVencimento, 105) =  '" & Letras_Vencimento_Amanha & "'  union all " & " SELECT dbo.LETRAS_LN.Codigo, dbo.LETRAS_CB.Cliente, dbo.LETRAS_LN.DataVencimento, dbo.LETRAS_LN.Valor " & "FROM dbo.LETRAS_LN LEFT OUTER JOIN dbo.LETRAS_CB ON dbo.LETRAS_LN.ID_CB = dbo.LETRAS_CB.ID WHERE (CONVERT(VARCHAR, dbo.LETRAS_LN.DataVencimento, 105) = '" & Letras_Vencimento_Amanha & "')"
        Dim expr3 As String = "SELECT Codigo,Cliente,DataVencimento,Valor FROM LETRAS_CB WHERE CONVERT(VARCHAR, DataVencimento, 105) =  '" & Letras_Vencimento_3Dias & "'  union all " & " SELECT dbo.LETRAS_LN.Codigo, dbo.LETRAS_CB.Cliente, dbo.LETRAS_LN.DataVencimento, dbo.LETRAS_LN.Valor " & "FROM dbo.LETRAS_LN LEFT OUTER JOIN dbo.LETRAS_CB ON dbo.LETRAS_LN.ID_CB = dbo.LETRAS_CB.ID WHERE (CONVERT(VARCHAR, dbo.LETRAS_LN.DataVencimento, 105) = '" & Letras_Vencimento_3Dias & "')"
        ' Any exception while loading the template or rewriting connections shows the not-found
        ' message and exits, so no PDF or email is produced.
        Try
            Report.load(s)

            For i As Integer = 0 To Report.Dictionary.Connections.Count - 1

                ' Overrides whatever connection string is stored in the .frx with the
                ' application's own.
                Report.Dictionary.Connections(i).ConnectionString = My.Settings.BrirobexConnectionString

            Next

        Catch
            BrirobexComponents.MessageBox.Show("Ficheiro de relatório não encontrado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End Try

        ' The template must define ADOQuery1 to ADOQuery3. These casts run outside the Try, so a
        ' missing or differently typed data source raises to the caller.
        DirectCast(Report.GetDataSource("ADOQuery1"), FastReport.Data.TableDataSource).SelectCommand = expr

        DirectCast(Report.GetDataSource("ADOQuery2"), FastReport.Data.TableDataSource).SelectCommand = expr2

        DirectCast(Report.GetDataSource("ADOQuery3"), FastReport.Data.TableDataSource).SelectCommand = expr3

        Dim pdf As FastReport.Export.Pdf.PDFExport = New FastReport.Export.Pdf.PDFExport

        pdf.Background = True
        pdf.EmbeddingFonts = True
        pdf.Compressed = True
        pdf.PrintOptimized = True

        ' Prepare runs the three queries. The export then writes Letras.pdf relative to the
        ' current working directory.
        Report.prepare()
        Report.Export(pdf, "Letras.pdf")

        Dim Email As FastReport.Export.Email.EmailExport = New FastReport.Export.Email.EmailExport

        'export email account settings
        Email.Account.Host = Get_Notify_SMTP()
        Email.Account.Address = Get_Notify_FROMEMAIL()
        Email.Account.UserName = Get_Notify_USERNAME()
        Email.Account.Password = Get_Notify_USERPASS()
        ' Port 25 with SSL (STARTTLS) is used whatever server is configured.
        Email.Account.Port = 25
        Email.Account.EnableSSL = True

        ' Only two company names set a Subject. Any other value leaves the export's default
        ' subject.
        Select Case Verifica_Empresa()
            Case "Norval Metalurgia, Lda"

                Email.Subject = "Norval - Notificação de letras em vencimento"

            Case "Estrela Boreal"

                Email.Subject = "Estrela - Notificação de letras em vencimento"

            Case Else

        End Select

        ' When both today's and tomorrow's counts are zero, no branch matches and MessageBody
        ' keeps its default. Only the case where both counts are positive adds the attachment and
        ' auto-sent footer lines.
        If Val(Letras_Vencimento_DiaActual_Conta) = 0 And Val(Letras_Vencimento_Amanha_Conta) > 0 Then

            Email.MessageBody = "  " & vbLf & vbCr & "Atenção..." & vbLf & vbCr & vbLf & vbCr & "Tem " & Letras_Vencimento_Amanha_Conta & " Letra(s) a vencer amanhã."

        ElseIf Val(Letras_Vencimento_DiaActual_Conta) > 0 And Val(Letras_Vencimento_Amanha_Conta) = 0 Then

            Email.MessageBody = "  " & vbLf & vbCr & "Atenção..." & vbLf & vbCr & vbLf & vbCr & "Tem " & Letras_Vencimento_DiaActual_Conta & " Letra(s) a vencer hoje."

        ElseIf Val(Letras_Vencimento_DiaActual_Conta) > 0 And Val(Letras_Vencimento_Amanha_Conta) > 0 Then

            Email.MessageBody = "  " & vbLf & vbCr & "Atenção..." & vbLf & vbCr & vbLf & vbCr & "Tem " & Letras_Vencimento_DiaActual_Conta & " Letra(s) a vencer hoje." & vbLf & vbCr & vbLf & vbCr & "Tem " & Letras_Vencimento_Amanha_Conta & " Letra(s) a vencer amanhã." & vbLf & vbCr & vbLf & vbCr & "Consultar relatório em anexo para mais informações." & vbLf & vbCr & vbLf & vbCr & vbLf & vbCr & "Email enviado automaticamente pelo software Brirobex Industry"

        End If

        ' Links the configured PDF export so SendEmail attaches the prepared report in that
        ' format.
        Email.Export = pdf

        Dim emails() As String
        ' Spaces are removed, and commas or semicolons split the list, so "one, two;three" gives
        ' three recipients. Empty entries, such as one after a trailing separator, are skipped.
        emails = Get_Notify_EMAILNOTIFICAR.ToString.Replace(" ", "").Replace(",", ";").Split(New Char() {";"c}, StringSplitOptions.RemoveEmptyEntries)
        Dim s_email As String
        ' Reuses one EmailExport and changes only Address, so each recipient gets a separate
        ' message with the same subject, body and attachment.
        For Each s_email In emails

            Email.Address = s_email

            Email.SendEmail(Report)

        Next

    End Sub

    ''' <summary>
    ''' Mails a PDF of undeposited cheques built from PAGAMENTO_AUTO_CLI_CB, using the same
    ''' template, export and recipient steps as the bills routine.
    ''' </summary>
    Private Sub Envia_Email_Cheques()

        Dim Report As Object = New FastReport.Report

        Dim hoje As String

        ' Culture-formatted short date, parsed by SQL Server with style 105 in the query below.
        hoje = Date.Today.Date

        Dim s As String

        s = My.Settings.Reports.ToString & "\RepCheques.frx"
        ' The first half selects undeposited cheques dated before today whose PaymentStatus is not
        ' 'A'. The second adds undeposited cheques dated exactly today, whatever their
        ' PaymentStatus.
        Dim expr As String = "SELECT Codigo,Nome_Cliente as Cliente,Num_Cheque as Cheque,DataCheque,Valor_Pagamento as Valor FROM PAGAMENTO_AUTO_CLI_CB " &
                            "WHERE PaymentStatus <> 'A' AND (Cheque = 1) AND Depositado = 0 and DataCheque < CONVERT(SMALLDATETIME, '" & hoje & "', 105) " &
                            "union all " &
                            "SELECT Codigo,Nome_Cliente as Cliente,Num_Cheque as Cheque,DataCheque,Valor_Pagamento as Valor FROM PAGAMENTO_AUTO_CLI_CB " &
                            "WHERE (Cheque = 1) AND Depositado = 0 and DataCheque = CONVERT(SMALLDATETIME, '" & hoje & "', 105)"

        ' A load or connection failure aborts the routine before any export or email.
        Try
            Report.load(s)

            For i As Integer = 0 To Report.Dictionary.Connections.Count - 1

                Report.Dictionary.Connections(i).ConnectionString = My.Settings.BrirobexConnectionString

            Next

        Catch
            BrirobexComponents.MessageBox.Show("Ficheiro de relatório não encontrado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End Try

        ' The template must expose ADOQuery1. This line is outside the Try.
        DirectCast(Report.GetDataSource("ADOQuery1"), FastReport.Data.TableDataSource).SelectCommand = expr

        Dim pdf As FastReport.Export.Pdf.PDFExport = New FastReport.Export.Pdf.PDFExport

        pdf.Background = True
        pdf.EmbeddingFonts = True
        pdf.Compressed = True
        pdf.PrintOptimized = True

        ' Writes Cheques.pdf to the current working directory before it is mailed.
        Report.prepare()
        Report.Export(pdf, "Cheques.pdf")

        Dim Email As FastReport.Export.Email.EmailExport = New FastReport.Export.Email.EmailExport

        'export email account settings
        Email.Account.Host = Get_Notify_SMTP()
        Email.Account.Address = Get_Notify_FROMEMAIL()
        Email.Account.UserName = Get_Notify_USERNAME()
        Email.Account.Password = Get_Notify_USERPASS()
        Email.Account.Port = 25
        Email.Account.EnableSSL = True

        ' As with the bills email, a company name outside these two leaves Subject unset.
        Select Case Verifica_Empresa()
            Case "Norval Metalurgia, Lda"

                Email.Subject = "Norval - Notificação de cheques a depositar"

            Case "Estrela Boreal"

                Email.Subject = "Estrela - Notificação de cheques a depositar"

            Case Else

        End Select

        ' The body is fixed and is sent whatever number of rows the report returns.
        Email.MessageBody = "  " & vbLf & vbCr & "Existem cheques a depositar..." & vbLf & vbCr & "Consultar relatório em anexo para mais informações." & vbLf & vbCr & vbLf & vbCr & "Email enviado automaticamente pelo software Brirobex Industry"

        Email.Export = pdf

        Dim emails() As String
        ' Same recipient parsing as the bills routine: spaces are stripped, commas become
        ' semicolons, and empty entries are dropped.
        emails = Get_Notify_EMAILNOTIFICAR.ToString.Replace(" ", "").Replace(",", ";").Split(New Char() {";"c}, StringSplitOptions.RemoveEmptyEntries)
        Dim s_email As String
        For Each s_email In emails

            Email.Address = s_email

            Email.SendEmail(Report)

        Next

    End Sub

#End Region

End Class
