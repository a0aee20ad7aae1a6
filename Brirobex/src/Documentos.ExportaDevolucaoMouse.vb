' Exports the shown document to a return guide, limits the price-per-m2 box to numeric input, and
' makes a right-click select the clicked grid row. The mouse handlers share the hit field:
' MouseDown stores the hit-test result and MouseUp reads it, so MouseDown must run first.
Partial Public Class Documentos
    Inherits System.Windows.Forms.Form

    Private Sub GuiaDeDevoluçãoToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles GuiaDeDevoluçãoToolStripMenuItem.Click
        Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - Exportar Documento para Guias de Devolução")
        ' Each document type maps to destination type 19 or 20, and unlisted types such as "26"
        ' leave TpDocDestino at its earlier value.
        Select Case lblTipoDoc.Text
            Case "1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "19", "33", "34"
                Principal.TpDocDestino = 19
            Case "14", "15", "16", "17", "18", "20", "21", "22", "23", "24", "25"
                Principal.TpDocDestino = 20
        End Select
        Principal.TpDocOrigem = CInt(lblTipoDoc.Text)
        Principal.AddChildFormArgs(GetType(Tree_Export_Doc), sender, New Object() {"EXPORTA", CodigoTextBox2.Text}, True, Nothing)
    End Sub
    Private Sub Preco_M2TextBox_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Preco_M2TextBox.KeyPress
        If ("0123456789,.").IndexOf(e.KeyChar) = -1 And Not Char.IsControl(e.KeyChar) Then
            e.Handled = True
        End If

        ' The first check lets "." through, so it is swallowed here and a comma is sent instead,
        ' turning "12.5" into "12,5".
        If e.KeyChar = "." Then
            e.Handled = True
            SendKeys.Send(",")
        End If
    End Sub
    Private Sub DOCUMENTO_CBDataGridView_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DOCUMENTO_CBDataGridView.MouseDown
        hit = DOCUMENTO_CBDataGridView.HitTest(e.X, e.Y)
    End Sub

    Private Sub DOCUMENTO_CBDataGridView_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DOCUMENTO_CBDataGridView.MouseUp
        If e.Button = Windows.Forms.MouseButtons.Right Then
            For i As Integer = 0 To DOCUMENTO_CBDataGridView.RowCount - 1 Step 1
                DOCUMENTO_CBDataGridView.Rows(i).Selected = False
            Next
            Try
                ' A click outside the rows gives RowIndex -1, which throws, and the empty Catch
                ' leaves every row unselected.
                DOCUMENTO_CBDataGridView.Rows(hit.RowIndex).Selected = True
                Me.DOCUMENTO_CBDataGridView.CurrentCell = DOCUMENTO_CBDataGridView.Rows(hit.RowIndex).Cells(hit.ColumnIndex)

                ' Nrow stores the index of the row the right-click selected.
                Nrow = Me.DOCUMENTO_CBDataGridView.CurrentRow.Index
            Catch
            End Try

        End If
    End Sub


End Class
