Imports System.Data.SqlClient
Imports System.IO

Partial Public Class Principal

    ''' <summary>
    ''' Every 5 minutes: when the online orders table exists and holds orders, shows the online
    ''' orders button and a toast, as the home screen does on opening.
    ''' </summary>
    Private Sub EncOnlineTimer_Tick(sender As Object, e As EventArgs) Handles EncOnlineTimer.Tick
        Dim pedidos As Integer = 0
        Try
            Using cn As New SqlConnection(My.Settings.BrirobexConnectionString)
                cn.Open()
                Using cmd As New SqlCommand("SELECT COUNT(*) FROM INFORMATION_SCHEMA.TABLES WHERE TABLE_NAME = 'PEDIDOS_ONLINE'", cn)
                    If CInt(cmd.ExecuteScalar()) = 0 Then Exit Sub
                End Using
                Using cmd As New SqlCommand("SELECT COUNT(*) FROM PEDIDOS_ONLINE", cn)
                    pedidos = CInt(cmd.ExecuteScalar())
                End Using
            End Using
        Catch
            Exit Sub
        End Try
        ButtonItem83.Visible = True
        If pedidos > 0 Then
            Dim toast As New ToastForm(5000, "Tem novas encomendas online!")
            toast.Height = 127
            toast.Width = 405
            toast.Show()
        End If
    End Sub

    ''' <summary>"Ajuda": how to get help, offering a support request.</summary>
    Private Sub ButtonItem85_Click(sender As Object, e As EventArgs) Handles ButtonItem85.Click
        Escreve_Log(lblUser.Text + " : " + Now.ToShortDateString + " - " + Now.ToLongTimeString & " @ " & Me.Text & " - Click: " + ButtonItem85.Text)
        If BrirobexComponents.MessageBox.Show(Application.ProductName & " " & Application.ProductVersion & vbCrLf & vbCrLf &
                "Para obter ajuda, envie um pedido de suporte à assistência." & vbCrLf & "Deseja criar um pedido de suporte agora?",
                Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            BtnTicket.RaiseClick()
        End If
    End Sub

    ''' <summary>The program's log folder (one file per day), to send with a support request.</summary>
    Private Sub ButtonItem86_Click(sender As Object, e As EventArgs) Handles ButtonItem86.Click
        Dim pasta As String = Path.Combine(Application.StartupPath, "Log")
        Try
            Directory.CreateDirectory(pasta)
            Process.Start(pasta)
        Catch
            BrirobexComponents.MessageBox.Show("Os registos do programa estão em:" & vbCrLf & pasta, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    ''' <summary>German, as the other language buttons: saved, applied at the next start.</summary>
    Private Sub ButtonX23_Click(sender As Object, e As EventArgs) Handles ButtonX23.Click
        My.Settings.idioma = "de-DE"
        My.Settings.Save()

        If BrirobexComponents.MessageBox.Show("Sie müssen das Programm neu starten, um die Einstellung zu ändern." & vbCrLf & "Möchten Sie jetzt neu starten?", System.Windows.Forms.Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            ON_USERSTableAdapter.DeleteUser(lblUser.Text)
            ON_USERSTableAdapter.Update(BrirobexDataSet.ON_USERS)
            Try
                System.Windows.Forms.Application.Restart()
            Catch
            End Try
        End If
    End Sub

End Class
