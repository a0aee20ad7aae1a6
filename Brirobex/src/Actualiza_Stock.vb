''' <summary>
''' Lets the user edit product stock quantities in a grid bound to the PRODUTOS table, which is
''' filled on load through FillbyActualizaStocks. Saving writes each changed quantity, then the rest
''' of the dataset, and then reloads the table. A quick-search box refills the same table by code or
''' by description, depending on which of two menu items is checked. Refresh and cancel both refill
''' the table from the database.
''' </summary>
Public Class Actualiza_Stock

    Private Sub Actualiza_Stock_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The log line holds the user name from the main form, the date, the time, this form's
        ' caption and "FECHAR".
        Escreve_Log(Principal.lblUser.Text & " : " & Now().ToShortDateString & " - " & Now().ToLongTimeString & " @ " & Me.Text & " - FECHAR")
        Principal.Refresh()

    End Sub

    Private Sub Actualiza_Stock_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.WindowState = FormWindowState.Normal
        Principal.Refresh()

        Me.PRODUTOSTableAdapter.FillbyActualizaStocks(Me.BrirobexDataset.PRODUTOS)

    End Sub

    Private Sub PRODUTOSBindingNavigatorSaveItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PRODUTOSBindingNavigatorSaveItem.Click
        ' Validate and EndEdit commit the grid's pending cell edit so that its row is marked
        ' modified before the loop looks for modified rows.
        Me.Validate()
        Me.PRODUTOSBindingSource.EndEdit()
        ' The table's UPDATE leaves Existencias out (it is not a column of the typed table), so
        ' each edited quantity is written with the adapter's own UpdateExistencias.
        For Each linha As DataRow In Me.BrirobexDataset.PRODUTOS.Select("", "", DataViewRowState.ModifiedCurrent)
            Me.PRODUTOSTableAdapter.UpdateExistencias(CInt(linha("Existencias")), linha("Codigo").ToString)
        Next
        ' UpdateAll comes after the loop because accepting the changes would stop the rows being
        ' ModifiedCurrent.
        Me.TableAdapterManager.UpdateAll(Me.BrirobexDataset)
        PRODUTOSTableAdapter.FillbyActualizaStocks(Me.BrirobexDataset.PRODUTOS)
        BrirobexComponents.MessageBox.Show("Stock actualizado com sucesso.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)

    End Sub

    Private Sub DescriçãoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DescriçãoToolStripMenuItem.Click
        ' The two menu items work as a radio pair, and only one search field is checked at a time.
        DescriçãoToolStripMenuItem.Checked = True
        CódigoToolStripMenuItem.Checked = False
    End Sub

    Private Sub CódigoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CódigoToolStripMenuItem.Click
        DescriçãoToolStripMenuItem.Checked = False
        CódigoToolStripMenuItem.Checked = True
    End Sub

    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        Me.PRODUTOSTableAdapter.FillbyActualizaStocks(Me.BrirobexDataset.PRODUTOS)
    End Sub

    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        Me.Validate()
        ' CancelEdit drops the current row's uncommitted edit, and the refill then replaces the
        ' table's contents.
        Me.PRODUTOSBindingSource.CancelEdit()
        Me.PRODUTOSTableAdapter.FillbyActualizaStocks(Me.BrirobexDataset.PRODUTOS)
    End Sub


    Private Sub ToolStripTextBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripTextBox1.Click
        ' Clearing on click or focus removes the grey placeholder, but it also erases any search
        ' text already typed.
        ToolStripTextBox1.Clear()
        ToolStripTextBox1.ForeColor = Color.Black
    End Sub

    Private Sub ToolStripTextBox1_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripTextBox1.GotFocus
        ToolStripTextBox1.Clear()
        ToolStripTextBox1.ForeColor = Color.Black
    End Sub

    Private Sub ToolStripTextBox1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripTextBox1.LostFocus
        ' Restoring the placeholder raises TextChanged, which skips the text "Pesquisa rápida".
        ToolStripTextBox1.Text = "Pesquisa rápida"
        ToolStripTextBox1.ForeColor = Color.Gray
    End Sub

    Private Sub ToolStripTextBox1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripTextBox1.TextChanged
        If CódigoToolStripMenuItem.Checked = True Then
            ' Setting Text to its trimmed value raises TextChanged again only if the text changed,
            ' and that second pass finds it already trimmed.
            ToolStripTextBox1.Text = ToolStripTextBox1.Text.Trim
            If ToolStripTextBox1.Text = "Pesquisa rápida" Or ToolStripTextBox1.Text = "" Then
                Exit Sub

            Else
                ' Appending % means that typing "AB" passes the pattern "AB%".
                PRODUTOSTableAdapter.FillByCodigo(BrirobexDataset.PRODUTOS, ToolStripTextBox1.Text & "%")
            End If

        End If

        If DescriçãoToolStripMenuItem.Checked = True Then
            If ToolStripTextBox1.Text <> "Pesquisa rápida" Then
                ' The description search is not trimmed and still runs on empty text, which passes
                ' "%".
                PRODUTOSTableAdapter.FillByDescricao(BrirobexDataset.PRODUTOS, ToolStripTextBox1.Text & "%")
            End If
        End If

    End Sub
End Class
