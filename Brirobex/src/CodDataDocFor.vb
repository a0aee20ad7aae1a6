''' <summary>
''' Small dialog with a TextBox1 code field that refills itself with "CÓDIGO" whenever it is
''' emptied. It closes with OK and logs its closing together with the user label from Principal.
''' </summary>
Public Class CodDataDocFor

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub TextBox1_Click(sender As Object, e As EventArgs) Handles TextBox1.Click
        ' A click empties the box, which makes TextBox1_TextChanged put "CÓDIGO" back selected, so
        ' the next keystroke replaces it.
        TextBox1.Clear()
        TextBox1.ForeColor = Color.Black
    End Sub

    Private Sub TextBox1_TextChanged(sender As Object, e As EventArgs) Handles TextBox1.TextChanged
        If TextBox1.Text = "" Then
            TextBox1.Text = "CÓDIGO"
            TextBox1.SelectAll()
        End If
    End Sub

    Private Sub CodDataDocFor_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Runs on every close, OK included, logging user, date, time, caption and "FECHAR".
        Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - FECHAR")
        Principal.Refresh()
    End Sub

    Private Sub CodDataDocFor_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Principal.Refresh()
    End Sub

End Class
