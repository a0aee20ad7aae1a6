Imports System.Data.SqlClient
Imports System.Net
''' <summary>
''' Shows the changes file of the update server: the address CONFIGURACOES.BD_changesFileName, read
''' with the update server's user and password as Principal's update check reads its file.
''' </summary>
Public Class VerChanges

    ''' <summary>
    ''' Reads the changes address and the update credentials, stops with a message if they cannot be
    ''' read or the address is blank, then downloads the file and shows it in TxtAlteracoes.
    ''' </summary>
    Private Sub VerChanges_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.WindowState = FormWindowState.Normal
        Principal.Refresh()
        Dim config As New DataTable
        Try
            ' Only the first row of CONFIGURACOES is used below.
            Dim da As New SqlDataAdapter("SELECT BD_changesFileName, BD_updateUserName, BD_updatePassword FROM CONFIGURACOES", My.Settings.BrirobexConnectionString)
            da.Fill(config)
        Catch ex As Exception
            BrirobexComponents.MessageBox.Show("Erro ao ler as configurações de actualização!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End Try
        ' A missing row, or a file name that is blank or only spaces, ends the load before any
        ' download is attempted.
        If config.Rows.Count = 0 OrElse config.Rows(0)("BD_changesFileName").ToString.Trim.Length = 0 Then
            BrirobexComponents.MessageBox.Show("Não está configurado o ficheiro de alterações!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        Try
            Using cliente As New WebClient
                ' The stored password passes through SimpleCrypt before it becomes the credential.
                cliente.Credentials = New NetworkCredential(config.Rows(0)("BD_updateUserName").ToString, SimpleCrypt(config.Rows(0)("BD_updatePassword").ToString))
                cliente.Encoding = System.Text.Encoding.UTF8
                ' Line endings are normalised to CRLF for the text box. "a\nb" becomes "a\r\nb".
                ' "a\r\nb" first becomes "a\r\r\nb" and is then folded back to "a\r\nb".
                TxtAlteracoes.Text = cliente.DownloadString(config.Rows(0)("BD_changesFileName").ToString.Trim).Replace(vbLf, vbCrLf).Replace(vbCr & vbCrLf, vbCrLf)
            End Using
            ' Leaves no text selected, with the caret at the start.
            TxtAlteracoes.Select(0, 0)
        Catch ex As Exception
            ' Only download failures are logged here; a failed configuration read above is shown
            ' to the user but not logged.
            Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - ERRO - " & ex.Message)
            BrirobexComponents.MessageBox.Show("Erro ao ler o ficheiro de alterações!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    Private Sub VerChanges_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & "FECHAR")
        Principal.Refresh()
    End Sub
End Class
