''' <summary>
''' Maintains the CORES table through a grid and a detail text box that share one binding source,
''' switching between a browse mode with the grid visible and an edit mode with the grid hidden. The
''' access level is the first character of Principal.User_Level.Text: levels 1 and 2 may add, edit
''' and save, level 3 can only view, and any other character matches no case. Adding a row or
''' double-clicking a cell enters edit mode, and save or ToolStripButton3 return to browse mode.
''' Each of these toggles the same set of toolstrip buttons in opposite ways. Loading, reloading and
''' several grid and navigator events disable save, add and delete again for level 3, and closing
''' the form writes a log line.
''' </summary>
Public Class Cores
    Private Sub CORESBindingNavigatorSaveItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CORESBindingNavigatorSaveItem.Click
        ' Validate commits the value still held by the focused control, and EndEdit pushes the
        ' current row into the dataset. Update only sees changes that have reached the dataset, so
        ' skipping either step can lose the last edit.
        Me.Validate()
        Me.CORESBindingSource.EndEdit()
        Me.CORESTableAdapter.Update(Me.BrirobexDataSet.CORES)
        ' Returns to browse mode by reversing exactly the toggles made when add or double-click
        ' entered edit mode.
        BindingNavigatorAddNewItem.Enabled = True
        BindingNavigatorDeleteItem.Enabled = True
        CORESBindingNavigatorSaveItem.Enabled = False
        ToolStripButton1.Enabled = True
        ToolStripDropDownButton1.Enabled = True
        ToolStripButton2.Enabled = True
        ToolStripButton3.Enabled = False
        CORESDataGridView.Visible = True
        CORESDataGridView.Focus()
    End Sub
    Private Sub Cores_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The log text is joined as "user : date - time @ caption - FECHAR", taking the user from
        ' Principal.lblUser and the caption from this form.
        Call Escreve_Log(Principal.lblUser.Text + " : " + Now.ToShortDateString + " - " + Now.ToLongTimeString + " @ " + Me.Text + " - FECHAR")
        Principal.Refresh()
    End Sub
    Private Sub Cores_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Substring(0, 1) throws if User_Level.Text is empty. The one-character string is compared
        ' with the integer cases by numeric conversion, so "2" matches Case 2, while a non-numeric
        ' first character cannot be converted and throws.
        Dim User_Type As String = Principal.User_Level.Text.Substring(0, 1)
        Select Case User_Type
            Case 1
                ' F2 is the shortcut for add. PerformClick does nothing while the add button is
                ' disabled, so F2 is ignored during edit mode.
                If e.KeyCode = Keys.F2 Then BindingNavigatorAddNewItem.PerformClick()
            Case 2
                If e.KeyCode = Keys.F2 Then BindingNavigatorAddNewItem.PerformClick()
            Case 3
        End Select
    End Sub
    Private Sub Cores_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Me.WindowState = FormWindowState.Normal
        Principal.Refresh()
        ' Fills the dataset that both the grid and the detail text box are bound to.
        CORESTableAdapter.Fill(Me.BrirobexDataSet.CORES)
        ' Level 3 gets a navigator with save, add and delete disabled, and the same three lines
        ' recur in the click, hover and reload handlers.
        If Principal.User_Level.Text.Substring(0, 1) = "3" Then
            CORESBindingNavigatorSaveItem.Enabled = False
            BindingNavigatorAddNewItem.Enabled = False
            BindingNavigatorDeleteItem.Enabled = False
        End If
        CORESDataGridView.Focus()
    End Sub
    ''' <summary>
    ''' The level 3 lock is reapplied on clicks, hover and reload because save enables these
    ''' buttons for every level.
    ''' </summary>
    Private Sub CORESDataGridView_CellClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles CORESDataGridView.CellClick
        If Principal.User_Level.Text.Substring(0, 1) = "3" Then
            CORESBindingNavigatorSaveItem.Enabled = False
            BindingNavigatorAddNewItem.Enabled = False
            BindingNavigatorDeleteItem.Enabled = False
        End If
    End Sub
    Private Sub CORESDataGridView_CellContentClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles CORESDataGridView.CellContentClick
        If Principal.User_Level.Text.Substring(0, 1) = "3" Then
            CORESBindingNavigatorSaveItem.Enabled = False
            BindingNavigatorAddNewItem.Enabled = False
            BindingNavigatorDeleteItem.Enabled = False
        End If
    End Sub
    Private Sub CORESDataGridView_CellDoubleClick(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles CORESDataGridView.CellDoubleClick
        ' Levels 1 and 2 open the selected row for editing, while level 3 opens it for viewing
        ' only.
        Dim User_Type As String = Principal.User_Level.Text.Substring(0, 1)
        Select Case User_Type
            Case 1
                CORESDataGridView.Visible = False
                Desc_CorTextBox.Focus()
                CORESBindingNavigatorSaveItem.Enabled = True
                BindingNavigatorAddNewItem.Enabled = False
                BindingNavigatorDeleteItem.Enabled = False
                ToolStripDropDownButton1.Enabled = False
                ToolStripButton1.Enabled = False
                ToolStripButton2.Enabled = False
                ToolStripButton3.Enabled = True
            Case 2
                CORESDataGridView.Visible = False
                Desc_CorTextBox.Focus()
                CORESBindingNavigatorSaveItem.Enabled = True
                BindingNavigatorAddNewItem.Enabled = False
                BindingNavigatorDeleteItem.Enabled = False
                ToolStripDropDownButton1.Enabled = False
                ToolStripButton1.Enabled = False
                ToolStripButton2.Enabled = False
                ToolStripButton3.Enabled = True
            Case 3
                ' The grid is hidden for every level, so the detail text box shows the row that
                ' was double-clicked.
                CORESDataGridView.Visible = False
                CORESBindingNavigatorSaveItem.Enabled = False
                BindingNavigatorAddNewItem.Enabled = False
                BindingNavigatorDeleteItem.Enabled = False
                ToolStripDropDownButton1.Enabled = False
                ToolStripButton1.Enabled = False
                ToolStripButton2.Enabled = False
                ToolStripButton3.Enabled = True
                ' With the text box read-only and save disabled, level 3 cannot change the row.
                ' Only ToolStripButton3 stays enabled, as the way back to the grid, and focus goes
                ' to the form rather than the text box.
                Desc_CorTextBox.ReadOnly = True
                Me.Focus()
        End Select
    End Sub
    Private Sub BindingNavigatorAddNewItem_Click(sender As Object, e As System.EventArgs) Handles BindingNavigatorAddNewItem.Click
        ' Hides the grid so only the detail text box is shown for the new entry. Every button that
        ' could leave the row stays disabled until save or ToolStripButton3 is used.
        CORESDataGridView.Visible = False
        Desc_CorTextBox.Focus()
        BindingNavigatorAddNewItem.Enabled = False
        BindingNavigatorDeleteItem.Enabled = False
        CORESBindingNavigatorSaveItem.Enabled = True
        ToolStripButton1.Enabled = False
        ToolStripDropDownButton1.Enabled = False
        ToolStripButton2.Enabled = False
        ToolStripButton3.Enabled = True
    End Sub
    Private Sub ToolStripButton3_Click(sender As Object, e As System.EventArgs) Handles ToolStripButton3.Click
        Dim User_Type As String = Principal.User_Level.Text.Substring(0, 1)
        Select Case User_Type
            Case 1
                ' CancelEdit discards uncommitted changes to the current row before the grid is
                ' shown again.
                CORESBindingSource.CancelEdit()
                CORESDataGridView.Visible = True
                BindingNavigatorAddNewItem.Enabled = True
                BindingNavigatorDeleteItem.Enabled = True
                CORESBindingNavigatorSaveItem.Enabled = False
                ToolStripButton1.Enabled = True
                ToolStripDropDownButton1.Enabled = True
                ToolStripButton2.Enabled = True
                ToolStripButton3.Enabled = False
                CORESDataGridView.Focus()
            Case 2
                CORESBindingSource.CancelEdit()
                CORESDataGridView.Visible = True
                BindingNavigatorAddNewItem.Enabled = True
                BindingNavigatorDeleteItem.Enabled = True
                CORESBindingNavigatorSaveItem.Enabled = False
                ToolStripButton1.Enabled = True
                ToolStripDropDownButton1.Enabled = True
                ToolStripButton2.Enabled = True
                ToolStripButton3.Enabled = False
                CORESDataGridView.Focus()
            Case 3
                CORESBindingSource.CancelEdit()
                CORESDataGridView.Visible = True
                ' Unlike levels 1 and 2, level 3 returns to browse mode with add and delete still
                ' disabled.
                BindingNavigatorAddNewItem.Enabled = False
                BindingNavigatorDeleteItem.Enabled = False
                CORESBindingNavigatorSaveItem.Enabled = False
                ToolStripButton1.Enabled = True
                ToolStripDropDownButton1.Enabled = True
                ToolStripButton2.Enabled = True
                ToolStripButton3.Enabled = False
                CORESDataGridView.Focus()
        End Select
    End Sub
    Private Sub ToolStripButton2_Click(sender As Object, e As System.EventArgs) Handles ToolStripButton2.Click
        ' Reloads the table from the database, then applies the level 3 lock again, because the
        ' reload itself sets no button state.
        CORESTableAdapter.Fill(Me.BrirobexDataSet.CORES)
        If Principal.User_Level.Text.Substring(0, 1) = "3" Then
            CORESBindingNavigatorSaveItem.Enabled = False
            BindingNavigatorAddNewItem.Enabled = False
            BindingNavigatorDeleteItem.Enabled = False
        End If
    End Sub
    Private Sub CORESBindingNavigator_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles CORESBindingNavigator.KeyDown
        Dim User_Type As String = Principal.User_Level.Text.Substring(0, 1)
        Select Case User_Type
            Case 1
                ' Uses the same F2 mapping as the form handler, so the shortcut also works while
                ' the navigator has focus.
                If e.KeyCode = Keys.F2 Then BindingNavigatorAddNewItem.PerformClick()
            Case 2
                If e.KeyCode = Keys.F2 Then BindingNavigatorAddNewItem.PerformClick()
            Case 3
        End Select
    End Sub
    Private Sub CORESDataGridView_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles CORESDataGridView.KeyDown
        Dim User_Type As String = Principal.User_Level.Text.Substring(0, 1)
        Select Case User_Type
            Case 1
                ' Uses the same F2 mapping as the form handler, so the shortcut also works while
                ' the grid has focus.
                If e.KeyCode = Keys.F2 Then BindingNavigatorAddNewItem.PerformClick()
            Case 2
                If e.KeyCode = Keys.F2 Then BindingNavigatorAddNewItem.PerformClick()
            Case 3
        End Select
    End Sub
    Private Sub CORESBindingNavigator_MouseHover(sender As System.Object, e As System.EventArgs) Handles CORESBindingNavigator.MouseHover
        ' Runs each time the pointer rests over the navigator, so the lock is restored before a
        ' level 3 user can click save, add or delete there.
        If Principal.User_Level.Text.Substring(0, 1) = "3" Then
            CORESBindingNavigatorSaveItem.Enabled = False
            BindingNavigatorAddNewItem.Enabled = False
            BindingNavigatorDeleteItem.Enabled = False
        End If
    End Sub
End Class
