''' <summary>
''' Lets the user browse and edit the CATEGORIAS table: a grid lists the rows, and a detail view
''' built around DescricaoTextBox is used for editing. Rows are loaded by
''' CATEGORIASTableAdapter.Fill into BrirobexDataSet, edited through CATEGORIASBindingSource, and
''' written back by Update on save. What the user may do depends on the first character of
''' Principal.User_Level.Text: levels 1 and 2 may add, edit and delete, while level 3 gets a
''' view-only path. Adding or double-clicking hides the grid and swaps which toolbar items are
''' enabled, and saving or ToolStripButton3 swaps them back, so these handlers must be kept in step
''' with each other.
''' </summary>
Public Class Categorias

    ''' <summary>
    ''' Set back to False after every save; no other code in this class reads or sets it.
    ''' </summary>
    Public CatArvore As Boolean = False

    Private Sub CATEGORIASBindingNavigatorSaveItem_Click(sender As Object, e As EventArgs) Handles CATEGORIASBindingNavigatorSaveItem.Click
        ' The order matters: Validate commits edits still pending in the focused control, EndEdit
        ' then pushes the current row into the DataTable, and only after that does Update send the
        ' table's changes to the database; without EndEdit the row being edited would stay pending
        ' and be left out of the update.
        Validate()
        CATEGORIASBindingSource.EndEdit()
        CATEGORIASTableAdapter.Update(Me.BrirobexDataSet.CATEGORIAS)
        ' Restores the browsing layout, undoing the edit layout set by
        ' BindingNavigatorAddNewItem_Click and the double-click handler.
        BindingNavigatorAddNewItem.Enabled = True
        BindingNavigatorDeleteItem.Enabled = True
        CATEGORIASBindingNavigatorSaveItem.Enabled = False
        ToolStripButton1.Enabled = True
        ToolStripDropDownButton1.Enabled = True
        ToolStripButton2.Enabled = True
        ToolStripButton3.Enabled = False
        CATEGORIASDataGridView.Visible = True
        CATEGORIASDataGridView.Focus()
        CatArvore = False

    End Sub

    Private Sub Cores_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Builds one line in the form "user : date - time @ form caption - FECHAR" and passes it
        ' to Escreve_Log.
        Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & "FECHAR")
        Principal.Refresh()
    End Sub

    Private Sub Categorias_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        Dim sNivel As String

        ' Only the first character is used, so Principal.User_Level.Text must not be empty or
        ' Substring throws; the string is matched against the numeric cases, so text starting with
        ' "2" takes Case 2.
        sNivel = Principal.User_Level.Text.Substring(0, 1)
        Select Case sNivel
            Case 1
                If e.KeyCode = Keys.F2 Then
                    BindingNavigatorAddNewItem.PerformClick()
                End If
            Case 2
                If e.KeyCode = Keys.F2 Then
                    BindingNavigatorAddNewItem.PerformClick()
                End If
            ' Level 3 has no action, so F2 does nothing for view-only users.
            Case 3
        End Select
    End Sub

    Private Sub Categorias_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.WindowState = FormWindowState.Normal
        Principal.Refresh()
        ' The table is reloaded before the level-3 lock is applied, so the lock is in place once
        ' the form shows.
        Me.CATEGORIASTableAdapter.Fill(Me.BrirobexDataSet.CATEGORIAS)
        If Principal.User_Level.Text.Substring(0, 1) = "3" Then
            CATEGORIASBindingNavigatorSaveItem.Enabled = False
            BindingNavigatorAddNewItem.Enabled = False
            BindingNavigatorDeleteItem.Enabled = False
        End If
        CATEGORIASDataGridView.Focus()
    End Sub

    Private Sub categoriasDataGridView_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles CATEGORIASDataGridView.CellClick
        ' The lock is reapplied on each click because the BindingNavigator can re-enable its own
        ' add and delete items when the list or position changes.
        If Principal.User_Level.Text.Substring(0, 1) = "3" Then
            CATEGORIASBindingNavigatorSaveItem.Enabled = False
            BindingNavigatorAddNewItem.Enabled = False
            BindingNavigatorDeleteItem.Enabled = False
        End If
    End Sub

    Private Sub categoriasDataGridView_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles CATEGORIASDataGridView.CellContentClick
        If Principal.User_Level.Text.Substring(0, 1) = "3" Then
            CATEGORIASBindingNavigatorSaveItem.Enabled = False
            BindingNavigatorAddNewItem.Enabled = False
            BindingNavigatorDeleteItem.Enabled = False
        End If
    End Sub

    Private Sub categoriasDataGridView_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles CATEGORIASDataGridView.CellDoubleClick
        Dim sNivel As String

        sNivel = Principal.User_Level.Text.Substring(0, 1)
        Select Case sNivel
            ' Levels 1 and 2 get the same edit layout: the grid is hidden, focus goes to the
            ' description box, and Save and ToolStripButton3 are the only exits.
            Case 1
                CATEGORIASDataGridView.Visible = False
                DescricaoTextBox.Focus()
                CATEGORIASBindingNavigatorSaveItem.Enabled = True
                BindingNavigatorAddNewItem.Enabled = False
                BindingNavigatorDeleteItem.Enabled = False
                ToolStripDropDownButton1.Enabled = False
                ToolStripButton1.Enabled = False
                ToolStripButton2.Enabled = False
                ToolStripButton3.Enabled = True
            Case 2
                CATEGORIASDataGridView.Visible = False
                DescricaoTextBox.Focus()
                CATEGORIASBindingNavigatorSaveItem.Enabled = True
                BindingNavigatorAddNewItem.Enabled = False
                BindingNavigatorDeleteItem.Enabled = False
                ToolStripDropDownButton1.Enabled = False
                ToolStripButton1.Enabled = False
                ToolStripButton2.Enabled = False
                ToolStripButton3.Enabled = True
            ' Level 3 still opens the detail view, but with Save disabled and the description box
            ' read-only.
            Case 3
                CATEGORIASDataGridView.Visible = False
                CATEGORIASBindingNavigatorSaveItem.Enabled = False
                BindingNavigatorAddNewItem.Enabled = False
                BindingNavigatorDeleteItem.Enabled = False
                ToolStripDropDownButton1.Enabled = False
                ToolStripButton1.Enabled = False
                ToolStripButton2.Enabled = False
                ToolStripButton3.Enabled = True
                ' Nothing in this class sets ReadOnly back to False, so the box stays read-only
                ' for the rest of the form's life.
                DescricaoTextBox.ReadOnly = True
                ' Focus goes to the form itself rather than to the read-only text box.
                Focus()
        End Select
    End Sub

    ''' <summary>
    ''' The navigator's built-in add handling creates the new row in the binding source; this
    ''' handler only switches to the edit layout.
    ''' </summary>
    Private Sub BindingNavigatorAddNewItem_Click(sender As Object, e As EventArgs) Handles BindingNavigatorAddNewItem.Click
        CATEGORIASDataGridView.Visible = False
        DescricaoTextBox.Focus()
        BindingNavigatorAddNewItem.Enabled = False
        BindingNavigatorDeleteItem.Enabled = False
        CATEGORIASBindingNavigatorSaveItem.Enabled = True
        ToolStripButton1.Enabled = False
        ToolStripDropDownButton1.Enabled = False
        ToolStripButton2.Enabled = False
        ToolStripButton3.Enabled = True
    End Sub

    Private Sub ToolStripButton3_Click(sender As Object, e As EventArgs) Handles ToolStripButton3.Click
        Dim sNivel As String
        sNivel = Principal.User_Level.Text.Substring(0, 1)
        Select Case sNivel
            Case 1
                ' CancelEdit discards the current row's uncommitted changes, including a newly
                ' added row that was never ended, before the grid is shown again.
                CATEGORIASBindingSource.CancelEdit()
                CATEGORIASDataGridView.Visible = True
                BindingNavigatorAddNewItem.Enabled = True
                BindingNavigatorDeleteItem.Enabled = True
                CATEGORIASBindingNavigatorSaveItem.Enabled = False
                ToolStripButton1.Enabled = True
                ToolStripDropDownButton1.Enabled = True
                ToolStripButton2.Enabled = True
                ToolStripButton3.Enabled = False
                CATEGORIASDataGridView.Focus()
            Case 2
                CATEGORIASBindingSource.CancelEdit()
                CATEGORIASDataGridView.Visible = True
                BindingNavigatorAddNewItem.Enabled = True
                BindingNavigatorDeleteItem.Enabled = True
                CATEGORIASBindingNavigatorSaveItem.Enabled = False
                ToolStripButton1.Enabled = True
                ToolStripDropDownButton1.Enabled = True
                ToolStripButton2.Enabled = True
                ToolStripButton3.Enabled = False
                CATEGORIASDataGridView.Focus()
            ' Unlike levels 1 and 2, this branch leaves add and delete disabled, so cancelling
            ' does not unlock them for view-only users.
            Case 3
                CATEGORIASBindingSource.CancelEdit()
                CATEGORIASDataGridView.Visible = True
                CATEGORIASBindingNavigatorSaveItem.Enabled = False
                ToolStripButton1.Enabled = True
                ToolStripDropDownButton1.Enabled = True
                ToolStripButton2.Enabled = True
                ToolStripButton3.Enabled = False
                CATEGORIASDataGridView.Focus()
        End Select
    End Sub

    Private Sub ToolStripButton2_Click(sender As Object, e As EventArgs) Handles ToolStripButton2.Click
        ' Reloads the table from the database, then applies the level-3 lock again, since
        ' reloading the list can lead the navigator to re-enable its items.
        Me.CATEGORIASTableAdapter.Fill(Me.BrirobexDataSet.CATEGORIAS)
        If Principal.User_Level.Text.Substring(0, 1) = "3" Then
            CATEGORIASBindingNavigatorSaveItem.Enabled = False
            BindingNavigatorAddNewItem.Enabled = False
            BindingNavigatorDeleteItem.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' The same F2 rule appears in the form, navigator and grid key handlers, so the shortcut
    ''' responds whichever of them receives the key.
    ''' </summary>
    Private Sub categoriasBindingNavigator_KeyDown(sender As Object, e As KeyEventArgs) Handles CATEGORIASBindingNavigator.KeyDown
        Dim sNivel As String

        sNivel = Principal.User_Level.Text.Substring(0, 1)
        Select Case sNivel
            Case 1
                If e.KeyCode = Keys.F2 Then
                    BindingNavigatorAddNewItem.PerformClick()
                End If
            Case 2
                If e.KeyCode = Keys.F2 Then
                    BindingNavigatorAddNewItem.PerformClick()
                End If
            Case 3
        End Select
    End Sub

    Private Sub CATEGORIASDataGridView_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles CATEGORIASDataGridView.DataError
        Dim sTexto As String = e.Exception.Message
        ' Matches the exact Portuguese message text, so only that one error is suppressed; any
        ' other message, or the same error worded differently, is left unhandled here.
        If sTexto = "O índice 0 não contém um valor." Then
            e.ThrowException = False
        End If
    End Sub

    Private Sub categoriasDataGridView_KeyDown(sender As Object, e As KeyEventArgs) Handles CATEGORIASDataGridView.KeyDown
        Dim sNivel As String

        sNivel = Principal.User_Level.Text.Substring(0, 1)
        Select Case sNivel
            Case 1
                If e.KeyCode = Keys.F2 Then
                    BindingNavigatorAddNewItem.PerformClick()
                End If
            Case 2
                If e.KeyCode = Keys.F2 Then
                    BindingNavigatorAddNewItem.PerformClick()
                End If
            Case 3
        End Select
    End Sub

    Private Sub CATEGORIASBindingNavigator_MouseEnter(sender As Object, e As EventArgs) Handles CATEGORIASBindingNavigator.MouseEnter
        ' The lock is reapplied on mouse enter and hover so the navigator's items are disabled
        ' again before a level-3 user can click them.
        If Principal.User_Level.Text.Substring(0, 1) = "3" Then
            CATEGORIASBindingNavigatorSaveItem.Enabled = False
            BindingNavigatorAddNewItem.Enabled = False
            BindingNavigatorDeleteItem.Enabled = False
        End If
    End Sub

    Private Sub categoriasBindingNavigator_MouseHover(sender As Object, e As EventArgs) Handles CATEGORIASBindingNavigator.MouseHover
        If Principal.User_Level.Text.Substring(0, 1) = "3" Then
            CATEGORIASBindingNavigatorSaveItem.Enabled = False
            BindingNavigatorAddNewItem.Enabled = False
            BindingNavigatorDeleteItem.Enabled = False
        End If
    End Sub
End Class
