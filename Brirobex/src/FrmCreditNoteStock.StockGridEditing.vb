' Validates quantity edits in the stock grid row by row, setting any rejected cell to DBNull
' without reporting it. An edit ending in column 79 checks the incoming quantity against its line
' limits, and one in column 80 checks the outgoing quantity against the incoming and reason
' quantities; each clears the cells that depend on it. Double-clicking column 81 opens a reason
' dialog seeded with the outgoing quantity and any existing text, and writes its results back only
' on OK. Cancel discards the stock body list and closes the form with a Cancel result.
Partial Public Class FrmCreditNoteStock
    Inherits System.Windows.Forms.Form

    Private Sub DgvStock_CellEndEdit(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DgvStock.CellEndEdit
        If e.ColumnIndex = 79 Then

            Dim docLineID = DgvStock.Rows(e.RowIndex).Cells("DgcDocLineID").Value
            Dim docLineQuantity = DgvStock.Rows(e.RowIndex).Cells("DgcDocLineQuantity").Value
            Dim docLineInvQuantity = DgvStock.Rows(e.RowIndex).Cells("DgcInvDocLineQuantity").Value
            Dim docLineODocQty = DgvStock.Rows(e.RowIndex).Cells("DgcODocLineQuantity").Value
            Dim docLineIDocQty = DgvStock.Rows(e.RowIndex).Cells("DgcIDocLineQuantity").Value
            Dim cell As DataGridViewCell = DgvStock.Rows(e.RowIndex).Cells("DgcIQuantity2")
            Dim value = cell.Value
            Dim cellO As DataGridViewCell = DgvStock.Rows(e.RowIndex).Cells("DgcOQuantity2")
            Dim cellR As DataGridViewCell = DgvStock.Rows(e.RowIndex).Cells("DgcOQuantityReasonQuantity2")
            Dim cellT As DataGridViewCell = DgvStock.Rows(e.RowIndex).Cells("DgcOQuantityReasonText")

            ' Before CDec, points are replaced with commas, so parsing expects a comma-decimal
            ' culture; for example "2.5" becomes "2,5".
            If Not IsNumeric(value) Or Not IsNumeric(docLineIDocQty) Or Not IsNumeric(docLineID) Or Not IsNumeric(docLineQuantity) Then
                cell.Value = DBNull.Value
            ElseIf CDec(value.ToString.Replace(".", ",")) > docLineIDocQty Then
                cell.Value = DBNull.Value
            Else
                ' Sums the incoming quantity of every row with this document line ID, including
                ' the edited row, so several rows share one line's limit. For example, rows
                ' holding 3 and 4 against a line quantity of 6 total 7, so the edited cell is
                ' cleared.
                Dim incomingQuantity As Decimal = 0D
                For x As Integer = 0 To DgvStock.RowCount - 1
                    If DgvStock.Rows(x).Cells("DgcDocLineID").Value.Equals(docLineID) AndAlso IsNumeric(DgvStock.Rows(x).Cells("DgcIQuantity2").Value) Then
                        incomingQuantity += CDec(DgvStock.Rows(x).Cells("DgcIQuantity2").Value.ToString.Replace(".", ","))
                    End If
                Next
                If incomingQuantity > docLineQuantity Or incomingQuantity > docLineInvQuantity Or incomingQuantity > docLineODocQty Then
                    cell.Value = DBNull.Value
                End If
            End If

            ' A new incoming quantity invalidates the outgoing quantity and its reason, so these
            ' three cells are cleared whatever the check above decided.
            cellO.Value = DBNull.Value
            cellR.Value = DBNull.Value
            cellT.Value = DBNull.Value
        ElseIf e.ColumnIndex = 80 Then

            Dim value = DgvStock.Rows(e.RowIndex).Cells("DgcIQuantity2").Value
            Dim cellO As DataGridViewCell = DgvStock.Rows(e.RowIndex).Cells("DgcOQuantity2")
            Dim valueO = cellO.Value
            Dim cellR As DataGridViewCell = DgvStock.Rows(e.RowIndex).Cells("DgcOQuantityReasonQuantity2")
            Dim valueR = cellR.Value
            Dim cellT As DataGridViewCell = DgvStock.Rows(e.RowIndex).Cells("DgcOQuantityReasonText")

            If Not IsNumeric(valueO) Or Not IsNumeric(value) Then
                cellO.Value = DBNull.Value
            ElseIf CDec(valueO.ToString.Replace(".", ",")) > CDec(value.ToString.Replace(".", ",")) Then
                cellO.Value = DBNull.Value
            ElseIf IsNumeric(valueR) AndAlso CDec(valueR.ToString.Replace(".", ",")) > CDec(valueO.ToString.Replace(".", ",")) Then
                cellO.Value = DBNull.Value
            End If

            ' The reason depends on the outgoing quantity, so it is cleared even when the new
            ' value is kept.
            cellR.Value = DBNull.Value
            cellT.Value = DBNull.Value
        End If
    End Sub

    Private Sub DgvStock_CellDoubleClick(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DgvStock.CellDoubleClick

        If e.ColumnIndex = 81 Then
            Dim valueO = DgvStock.Rows(e.RowIndex).Cells("DgcOQuantity2").Value
            Dim cellR As DataGridViewCell = DgvStock.Rows(e.RowIndex).Cells("DgcOQuantityReasonQuantity2")
            Dim cellT As DataGridViewCell = DgvStock.Rows(e.RowIndex).Cells("DgcOQuantityReasonText")
            Dim valueT = cellT.Value

            If IsNumeric(valueO) Then

                ' An empty or DBNull reason text becomes an empty string so that CStr receives a
                ' usable value.
                If IsNothing(valueT) Or IsDBNull(valueT) Then valueT = String.Empty
                Dim reasonForm As New FrmCreditNoteStockReason(CDec(valueO.ToString.Replace(".", ",")), CStr(valueT))
                ' If the dialog is closed any other way, the reason cells keep their previous
                ' values.
                If reasonForm.ShowDialog = Windows.Forms.DialogResult.OK Then
                    cellR.Value = reasonForm.Quantity
                    cellT.Value = reasonForm.ReasonsText
                End If

            End If

        End If

    End Sub

    Private Sub BtnCancel_Click(sender As Object, e As EventArgs) Handles BtnCancel.Click
        ' After Cancel, _stockBodyList is Nothing rather than holding the entries edited on this
        ' form.
        _stockBodyList = Nothing
        DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

End Class
