Partial Public Class Documentos
    Inherits System.Windows.Forms.Form

    Private Sub TabControl1_Selecting(sender As Object, e As System.Windows.Forms.TabControlCancelEventArgs) Handles TabControl1.Selecting
        ' Only the code is trimmed, so a name of just spaces still lets the tab change.
        If (Cod_ClienteTextBox.Text.Trim = "") Or (txtNomeCliente.Text = "") Then
            e.Cancel = True
        End If
    End Sub
End Class
