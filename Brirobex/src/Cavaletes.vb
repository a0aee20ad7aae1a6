''' <summary>
''' Maintains the CAVALETES table through a bound grid and a detail panel, switching between a
''' browse mode (grid visible) and an edit mode (grid hidden). Entering edit mode by add or
''' double-click, then leaving it by save or cancel, toggles one shared set of toolstrip buttons.
''' Each handler reads the first character of Principal.User_Level.Text, and level 3 gets a
''' read-only view. The warehouse description picked in DescricaoComboBox, filled from ARMAZENS at
''' load, is copied into ArmazemTextBox, which is what gets stored with the record.
''' </summary>
Public Class Cavaletes

    ''' <summary>
    ''' Leaves edit mode by committing the current record to the database, then restores the
    ''' browse-mode buttons exactly as the cancel handler does for levels 1 and 2.
    ''' </summary>
    Private Sub CAVALETESBindingNavigatorSaveItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CAVALETESBindingNavigatorSaveItem.Click
        ' The combo's text is copied first so that the bound ArmazemTextBox already holds the
        ' chosen warehouse description when the binding is validated and committed.
        Me.ArmazemTextBox.Text = Me.DescricaoComboBox.Text
        ' Order matters: Validate pushes control values into the binding, EndEdit commits them to
        ' the DataTable row, and only then does Update send pending row changes to the database.
        Me.Validate()
        Me.CAVALETESBindingSource.EndEdit()
        Me.CAVALETESTableAdapter.Update(Me.BrirobexDataSet.CAVALETES)
        CAVALETESBindingNavigatorSaveItem.Enabled = False
        BindingNavigatorAddNewItem.Enabled = True
        BindingNavigatorDeleteItem.Enabled = True
        ToolStripDropDownButton1.Enabled = True
        ToolStripButton2.Enabled = True
        ToolStripButton3.Enabled = False
        CAVALETESDataGridView.Visible = True
        CAVALETESDataGridView.Focus()
    End Sub

    Private Sub Cavaletes_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        ' Only the first character is compared, so a level text starting with "2" matches Case 2.
        ' The string is converted to a number for the Case test, and an empty level text makes
        ' Substring throw. Levels 1 and 2 map F2 to the add button. Level 3, or any other value,
        ' does nothing.
        Select Case Principal.User_Level.Text.Substring(0, 1)
            Case 1
                If e.KeyCode = Keys.F2 Then BindingNavigatorAddNewItem.PerformClick()
            Case 2
                If e.KeyCode = Keys.F2 Then BindingNavigatorAddNewItem.PerformClick()
            Case 3
        End Select

    End Sub

    ''' <summary>
    ''' ARMAZENS is filled before CAVALETES so the warehouse combo already has its list when the
    ''' records bind.
    ''' </summary>
    Private Sub Cavaletes_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.WindowState = FormWindowState.Normal

        ' Tratamento da Descricao do Armazem

        Principal.Refresh()
        ' Descrição do Armazém
        Me.ARMAZENSTableAdapter.Fill(Me.BrirobexDataSet.ARMAZENS)
        ' The combo shows the Descricao column of ARMAZENS; its text, not a key, is what flows
        ' into ArmazemTextBox.
        Me.DescricaoComboBox.DataSource = BrirobexDataSet.ARMAZENS
        Me.DescricaoComboBox.DisplayMember = "Descricao"

        ' Carrega os registos da tabela principal

        Me.CAVALETESTableAdapter.Fill(Me.BrirobexDataSet.CAVALETES)

        ' Level 3 loses save, add and delete from the start. Several handlers below reapply the
        ' same three settings, so these buttons stay off after later state changes.
        If Principal.User_Level.Text.Substring(0, 1) = 3 Then
            CAVALETESBindingNavigatorSaveItem.Enabled = False
            BindingNavigatorAddNewItem.Enabled = False
            BindingNavigatorDeleteItem.Enabled = False
        End If
        Me.CAVALETESDataGridView.Focus()
    End Sub

    Private Sub Cavaletes_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Writes one log line of user, short date, long time and window title, marked as a close.
        Escreve_Log(Principal.lblUser.Text + " : " + Now.ToShortDateString + " - " + Now.ToLongTimeString + " @ " + Me.Text + " - FECHAR")
        Principal.Refresh()
    End Sub

    ''' <summary>
    ''' Clicking a cell does nothing for levels 1 and 2; for level 3 it only reapplies the read-only
    ''' button state.
    ''' </summary>
    Private Sub CAVALETESDataGridView_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles CAVALETESDataGridView.CellClick
        If Principal.User_Level.Text.Substring(0, 1) = "3" Then
            CAVALETESBindingNavigatorSaveItem.Enabled = False
            BindingNavigatorAddNewItem.Enabled = False
            BindingNavigatorDeleteItem.Enabled = False
        End If

    End Sub

    Private Sub CAVALETESDataGridView_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles CAVALETESDataGridView.CellContentClick
        If Principal.User_Level.Text.Substring(0, 1) = "3" Then
            CAVALETESBindingNavigatorSaveItem.Enabled = False
            BindingNavigatorAddNewItem.Enabled = False
            BindingNavigatorDeleteItem.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Double-clicking a row opens it in edit mode. Levels 1 and 2 get an editable panel with save
    ''' and cancel.
    ''' </summary>
    Private Sub CAVALETESDataGridView_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles CAVALETESDataGridView.CellDoubleClick
        Select Case Principal.User_Level.Text.Substring(0, 1)
            Case 1
                CAVALETESDataGridView.Visible = False
                Me.DescricaoTextBox.Focus()
                CAVALETESBindingNavigatorSaveItem.Enabled = True
                BindingNavigatorAddNewItem.Enabled = False
                BindingNavigatorDeleteItem.Enabled = False
                ToolStripDropDownButton1.Enabled = False
                ToolStripButton2.Enabled = False
                ToolStripButton3.Enabled = True
            Case 2
                CAVALETESDataGridView.Visible = False
                Me.DescricaoTextBox.Focus()
                CAVALETESBindingNavigatorSaveItem.Enabled = True
                BindingNavigatorAddNewItem.Enabled = False
                BindingNavigatorDeleteItem.Enabled = False
                ToolStripDropDownButton1.Enabled = False
                ToolStripButton2.Enabled = False
                ToolStripButton3.Enabled = True
            ' Level 3 sees the same detail panel, but save stays off and DescricaoTextBox is made
            ' read-only, so the record can only be viewed and then cancelled.
            Case 3
                CAVALETESDataGridView.Visible = False
                CAVALETESBindingNavigatorSaveItem.Enabled = False
                BindingNavigatorAddNewItem.Enabled = False
                BindingNavigatorDeleteItem.Enabled = False
                ToolStripDropDownButton1.Enabled = False
                ToolStripButton2.Enabled = False
                ToolStripButton3.Enabled = True
                DescricaoTextBox.ReadOnly = True
                Me.Focus()
        End Select

    End Sub

    ''' <summary>
    ''' Enters edit mode for a new row. The navigator has already added it, so cancel
    ''' (ToolStripButton3) can discard it through CancelEdit.
    ''' </summary>
    Private Sub BindingNavigatorAddNewItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BindingNavigatorAddNewItem.Click
        CAVALETESDataGridView.Visible = False
        Me.DescricaoTextBox.Focus()
        CAVALETESBindingNavigatorSaveItem.Enabled = True
        BindingNavigatorAddNewItem.Enabled = False
        BindingNavigatorDeleteItem.Enabled = False
        ToolStripDropDownButton1.Enabled = False
        ToolStripButton2.Enabled = False
        ToolStripButton3.Enabled = True
    End Sub

    ''' <summary>
    ''' Cancel discards uncommitted edits to the current row with CancelEdit and returns to the
    ''' grid. Levels 1 and 2 get add and delete back.
    ''' </summary>
    Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click
        Select Case Principal.User_Level.Text.Substring(0, 1)
            Case 1
                CAVALETESBindingSource.CancelEdit()
                CAVALETESDataGridView.Visible = True
                CAVALETESBindingNavigatorSaveItem.Enabled = False
                BindingNavigatorAddNewItem.Enabled = True
                BindingNavigatorDeleteItem.Enabled = True
                ToolStripDropDownButton1.Enabled = True
                ToolStripButton2.Enabled = True
                ToolStripButton3.Enabled = False
                CAVALETESDataGridView.Focus()
            Case 2
                CAVALETESBindingSource.CancelEdit()
                CAVALETESDataGridView.Visible = True
                CAVALETESBindingNavigatorSaveItem.Enabled = False
                BindingNavigatorAddNewItem.Enabled = True
                BindingNavigatorDeleteItem.Enabled = True
                ToolStripDropDownButton1.Enabled = True
                ToolStripButton2.Enabled = True
                ToolStripButton3.Enabled = False
                CAVALETESDataGridView.Focus()
            ' Level 3 returns to browsing with save, add and delete still off, matching the state
            ' set at load.
            Case 3
                CAVALETESBindingSource.CancelEdit()
                CAVALETESDataGridView.Visible = True
                CAVALETESBindingNavigatorSaveItem.Enabled = False
                BindingNavigatorAddNewItem.Enabled = False
                BindingNavigatorDeleteItem.Enabled = False
                ToolStripDropDownButton1.Enabled = True
                ToolStripButton2.Enabled = True
                ToolStripButton3.Enabled = False
                CAVALETESDataGridView.Focus()
        End Select

    End Sub

    ''' <summary>
    ''' Reloads CAVALETES from the database, replacing what the grid shows, then reapplies the level
    ''' 3 restrictions.
    ''' </summary>
    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        CAVALETESTableAdapter.Fill(BrirobexDataSet.CAVALETES)

        If Principal.User_Level.Text.Substring(0, 1) = "3" Then
            CAVALETESBindingNavigatorSaveItem.Enabled = False
            BindingNavigatorAddNewItem.Enabled = False
            BindingNavigatorDeleteItem.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Same F2 mapping as the form and grid key handlers, so the shortcut works whichever of the
    ''' three has focus.
    ''' </summary>
    Private Sub CAVALETESBindingNavigator_KeyDown(sender As Object, e As KeyEventArgs) Handles CAVALETESBindingNavigator.KeyDown
        Select Case Principal.User_Level.Text.Substring(0, 1)
            Case 1
                If e.KeyCode = Keys.F2 Then BindingNavigatorAddNewItem.PerformClick()
            Case 2
                If e.KeyCode = Keys.F2 Then BindingNavigatorAddNewItem.PerformClick()
            Case 3
        End Select

    End Sub

    Private Sub CAVALETESDataGridView_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles CAVALETESDataGridView.DataError
        ' Only a data error whose message equals this exact text is suppressed. Any other error
        ' keeps the grid's default handling.
        If (e.Exception.Message = "O índice 0 não contém um valor.") Then
            e.ThrowException = False
        End If
    End Sub

    Private Sub CAVALETESDataGridView_KeyDown(sender As Object, e As KeyEventArgs) Handles CAVALETESDataGridView.KeyDown
        Select Case Principal.User_Level.Text.Substring(0, 1)
            Case 1
                If e.KeyCode = Keys.F2 Then BindingNavigatorAddNewItem.PerformClick()
            Case 2
                If e.KeyCode = Keys.F2 Then BindingNavigatorAddNewItem.PerformClick()
            Case 3
        End Select
    End Sub

    ''' <summary>
    ''' Hovering over the navigator reapplies the level 3 restrictions once more.
    ''' </summary>
    Private Sub CAVALETESBindingNavigator_MouseHover(sender As Object, e As EventArgs) Handles CAVALETESBindingNavigator.MouseHover
        If Principal.User_Level.Text.Substring(0, 1) = "3" Then
            CAVALETESBindingNavigatorSaveItem.Enabled = False
            BindingNavigatorAddNewItem.Enabled = False
            BindingNavigatorDeleteItem.Enabled = False
        End If
    End Sub

    Private Sub DescricaoComboBox_SelectedIndexChanged(sender As Object, e As EventArgs) Handles DescricaoComboBox.SelectedIndexChanged
        ' Keeps ArmazemTextBox in step with each new combo selection, not only at save time.
        Me.ArmazemTextBox.Text = Me.DescricaoComboBox.Text
    End Sub
End Class
