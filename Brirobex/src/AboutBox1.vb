Imports System.IO
Imports DevComponents.DotNetBar
Imports BrirobexComponents
Imports NorriTix

Public NotInheritable Class AboutBox1

    Private Sub AboutBox1_FormClosing(sender As System.Object, e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Call Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & "FECHAR")
        Principal.Refresh()
    End Sub

    Private Sub AboutBox1_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Me.WindowState = FormWindowState.Normal
        Principal.Refresh()
        Dim applicationTitle As String
        If My.Application.Info.Title <> "" Then
            applicationTitle = My.Application.Info.Title
        Else
            applicationTitle = System.IO.Path.GetFileNameWithoutExtension(My.Application.Info.AssemblyName)
        End If
        Me.LabelProductName.Text = My.Application.Info.ProductName
        ' The label's existing text is the format string, so a {0} placeholder in it receives the
        ' version.
        Me.LabelVersion.Text = System.String.Format(LabelVersion.Text, My.Application.Info.Version.ToString)
        Me.LabelCopyright.Text = My.Application.Info.Copyright
        Me.LabelCompanyName.Text = My.Application.Info.CompanyName

        Ler_Licenca()

        ' Clock
        TxtLoginClockLocal.Text = DateTime.Now.ToString("HH:mm:ss")

        Dim modelContext = New Brirobex.Model.ModelContext(My.Settings.BrirobexConnectionString)
        ' If the connection or date lookup fails, the server and internet clocks keep whatever
        ' text they already had.
        If modelContext.Open() Then
            Dim dbTime = modelContext.GetDate()
            If Not IsNothing(dbTime) Then
                TxtLoginClockServer.Text = dbTime.Value.ToString("HH:mm:ss")
                Dim internetTime As New BrirobexInternetTime()
                If internetTime.FilterServers Then
                    Dim localTime = internetTime.GetUTC().ToLocalTime()
                    ' DateTime.MinValue is treated as a failed lookup, so the internet clock is
                    ' left unchanged.
                    If Not localTime.Equals(DateTime.MinValue) Then
                        TxtLoginClockInternet.Text = localTime.ToString("HH:mm:ss")
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub OKButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKButton.Click
        Me.Close()
    End Sub


    Private Sub Ler_Licenca()
        Try
            Dim ficheiro As String
            ' Lines from several .lic files accumulate in one box, in the order GetFiles returns
            ' the files.
            For Each ficheiro In Directory.GetFiles(Application.StartupPath, "*.lic")
                Dim objReader As New StreamReader(ficheiro)
                Dim stInfo As String = ""
                Dim l As Long = 1
                While Not objReader.EndOfStream
                    stInfo = objReader.ReadLine
                    TextBoxDescription.Text = TextBoxDescription.Text & Funcoes_Partilhadas.SimpleCrypt(stInfo) & vbNewLine
                    l = l + 1
                End While
            Next
        Catch ex As Exception
        End Try

        ' This catches a missing or empty licence file, or an exception thrown before any line was
        ' added; a line that decodes to empty still adds a newline, so it passes.
        If TextBoxDescription.Text.Length = 0 Then
            BrirobexComponents.MessageBox.Show("Ficheiro de licença inválido!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub

End Class
