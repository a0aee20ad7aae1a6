Partial Public Class Documentos
    Inherits System.Windows.Forms.Form

    Private Sub TabControl1_Selecting(sender As Object, e As System.Windows.Forms.TabControlCancelEventArgs) Handles TabControl1.Selecting
        ' Both the code and the name are trimmed before checking for blanks.
        If (Cod_ClienteTextBox.Text.Trim = "") Or (txtNomeCliente.Text.Trim = "") Then
            e.Cancel = True
        End If
    End Sub
End Class
