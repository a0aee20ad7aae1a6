''' <summary>
''' A Windows Forms screen for viewing and editing rows of the ARMAZENS table in BrirobexDataSet:
''' ARMAZENSTableAdapter fills the table, ARMAZENSBindingSource binds it to the grid and the detail
''' text boxes, and saving sends changes back through the same adapter. The form switches between
''' two modes. Browse mode shows the grid. Edit mode hides the grid, enables the save item and
''' ToolStripButton3, and disables add, delete, ToolStripDropDownButton1 and ToolStripButton2.
''' Saving or ToolStripButton3 returns to browse mode. Permissions come from the first character of
''' Principal.User_Level.Text; level "3" has save, add and delete disabled, and that restriction is
''' re-applied after every action that could change the buttons.
''' </summary>
Public Class Armazens

    Private Sub ARMAZENSBindingNavigatorSaveItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ARMAZENSBindingNavigatorSaveItem.Click
        ' The order matters: Validate commits the focused control's value, EndEdit pushes the
        ' current row into the DataTable, and only then does Update write the changed rows.
        ' Without EndEdit, the row being edited would not be sent.
        Me.Validate()
        Me.ARMAZENSBindingSource.EndEdit()
        Me.ARMAZENSTableAdapter.Update(Me.BrirobexDataSet.ARMAZENS)

        ' Restores browse mode, the exact inverse of the edit-mode settings in the double-click
        ' and add handlers.
        ARMAZENSBindingNavigatorSaveItem.Enabled = False
        BindingNavigatorAddNewItem.Enabled = True
        BindingNavigatorDeleteItem.Enabled = True
        ToolStripDropDownButton1.Enabled = True
        ToolStripButton2.Enabled = True
        ToolStripButton3.Enabled = False

        ARMAZENSDataGridView.Visible = True
        ARMAZENSDataGridView.Focus()
    End Sub

    Private Sub Armazens_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.WindowState = FormWindowState.Normal

        ' Principal.User_Level.Text must be non-empty here and in every handler below, or
        ' Substring(0, 1) throws.
        Principal.Refresh()

        ' Loads the data before the level check, so a level 3 user still sees every row but cannot
        ' save, add or delete.
        Me.ARMAZENSTableAdapter.Fill(Me.BrirobexDataSet.ARMAZENS)

        If Principal.User_Level.Text.Substring(0, 1) = "3" Then
            ARMAZENSBindingNavigatorSaveItem.Enabled = False
            BindingNavigatorAddNewItem.Enabled = False
            BindingNavigatorDeleteItem.Enabled = False
        End If

        ARMAZENSDataGridView.Focus()

    End Sub

    Private Sub Armazens_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Writes one line, e.g. "user : date - time @ form caption - FECHAR", on every close,
        ' however the form is closed.
        Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - FECHAR")
        Principal.Refresh()
    End Sub

    Private Sub Armazens_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' The one-character string is compared against the numbers 1, 2 and 3. A level outside
        ' these matches no case, and the key is ignored.
        Select Case Principal.User_Level.Text.Substring(0, 1)
            Case 1  'ADMIN
                ' F2 works as a shortcut for the add item, for levels 1 and 2 only.
                If e.KeyCode = Keys.F2 Then
                    BindingNavigatorAddNewItem.PerformClick()
                    Exit Sub
                End If
            Case 2  'Operador
                If e.KeyCode = Keys.F2 Then
                    BindingNavigatorAddNewItem.PerformClick()
                    Exit Sub
                End If
            Case 3  'Visualização
                ' Level 3 gets no shortcut, so F2 cannot start an add.
                Exit Sub
        End Select
    End Sub

    Private Sub ARMAZENSDataGridView_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles ARMAZENSDataGridView.CellClick
        ' Re-applies the level 3 restriction on each cell click, so the save, add and delete items
        ' stay disabled even if something re-enabled them.
        If Principal.User_Level.Text.Substring(0, 1) = "3" Then
            ARMAZENSBindingNavigatorSaveItem.Enabled = False
            BindingNavigatorAddNewItem.Enabled = False
            BindingNavigatorDeleteItem.Enabled = False
        End If
    End Sub

    Private Sub ARMAZENSDataGridView_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles ARMAZENSDataGridView.CellContentClick
        ' Same restriction as CellClick, repeated for clicks on cell content such as buttons or
        ' checkboxes.
        If Principal.User_Level.Text.Substring(0, 1) = "3" Then
            ARMAZENSBindingNavigatorSaveItem.Enabled = False
            BindingNavigatorAddNewItem.Enabled = False
            BindingNavigatorDeleteItem.Enabled = False
        End If
    End Sub

    Private Sub ARMAZENSDataGridView_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles ARMAZENSDataGridView.CellDoubleClick
        ' Double-clicking a row opens it in the detail view. Levels 1 and 2 enter full edit mode
        ' with focus on DescricaoTextBox.
        Select Case Principal.User_Level.Text.Substring(0, 1)
            Case 1  'ADMIN
                ARMAZENSDataGridView.Visible = False
                DescricaoTextBox.Focus()
                ARMAZENSBindingNavigatorSaveItem.Enabled = True
                BindingNavigatorAddNewItem.Enabled = False
                BindingNavigatorDeleteItem.Enabled = False
                ToolStripDropDownButton1.Enabled = False
                ToolStripButton2.Enabled = False
                ToolStripButton3.Enabled = True
            Case 2  'Operador
                ARMAZENSDataGridView.Visible = False
                DescricaoTextBox.Focus()
                ARMAZENSBindingNavigatorSaveItem.Enabled = True
                BindingNavigatorAddNewItem.Enabled = False
                BindingNavigatorDeleteItem.Enabled = False
                ToolStripDropDownButton1.Enabled = False
                ToolStripButton2.Enabled = False
                ToolStripButton3.Enabled = True
            Case 3  'Visualização
                ' Level 3 still gets the detail view, but save stays disabled and ToolStripButton3
                ' is the only way back to the grid.
                ARMAZENSDataGridView.Visible = False
                ARMAZENSBindingNavigatorSaveItem.Enabled = False
                BindingNavigatorAddNewItem.Enabled = False
                BindingNavigatorDeleteItem.Enabled = False
                ToolStripDropDownButton1.Enabled = False
                ToolStripButton2.Enabled = False
                ToolStripButton3.Enabled = True
                ' Once set, these read-only flags are never cleared anywhere in this form, so they
                ' last for the form's lifetime.
                DescricaoTextBox.ReadOnly = True
                Cod_ArmazemTextBox.ReadOnly = True
                Me.Focus()
        End Select
    End Sub

    Private Sub BindingNavigatorAddNewItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BindingNavigatorAddNewItem.Click
        ' Uses the same edit-mode settings as a double-click by levels 1 and 2. The F2 handlers
        ' reach this method through PerformClick.
        ARMAZENSDataGridView.Visible = False
        DescricaoTextBox.Focus()
        ARMAZENSBindingNavigatorSaveItem.Enabled = True
        BindingNavigatorAddNewItem.Enabled = False
        BindingNavigatorDeleteItem.Enabled = False
        ToolStripDropDownButton1.Enabled = False
        ToolStripButton2.Enabled = False
        ToolStripButton3.Enabled = True
    End Sub

    Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click
        Select Case Principal.User_Level.Text.Substring(0, 1)
            Case 1
                ' CancelEdit discards uncommitted changes to the current row before the grid is
                ' shown again, so a cancelled edit or add is not saved later.
                ARMAZENSBindingSource.CancelEdit()
                ARMAZENSDataGridView.Visible = True
                ARMAZENSBindingNavigatorSaveItem.Enabled = False
                BindingNavigatorAddNewItem.Enabled = True
                BindingNavigatorDeleteItem.Enabled = True
                ToolStripDropDownButton1.Enabled = True
                ToolStripButton2.Enabled = True
                ToolStripButton3.Enabled = False
                ARMAZENSDataGridView.Focus()
            Case 2
                ARMAZENSBindingSource.CancelEdit()
                ARMAZENSDataGridView.Visible = True
                ARMAZENSBindingNavigatorSaveItem.Enabled = False
                BindingNavigatorAddNewItem.Enabled = True
                BindingNavigatorDeleteItem.Enabled = True
                ToolStripDropDownButton1.Enabled = True
                ToolStripButton2.Enabled = True
                ToolStripButton3.Enabled = False
                ARMAZENSDataGridView.Focus()
            Case 3
                ARMAZENSBindingSource.CancelEdit()
                ARMAZENSDataGridView.Visible = True
                ARMAZENSBindingNavigatorSaveItem.Enabled = False
                ' For level 3, returning to the grid re-enables the drop-down and refresh items
                ' but keeps add and delete disabled, unlike levels 1 and 2.
                BindingNavigatorAddNewItem.Enabled = False
                BindingNavigatorDeleteItem.Enabled = False
                ToolStripDropDownButton1.Enabled = True
                ToolStripButton2.Enabled = True
                ToolStripButton3.Enabled = False
                ARMAZENSDataGridView.Focus()
        End Select
    End Sub

    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        ' Refill reloads the table from the database, which replaces the bound rows. The level 3
        ' restriction is then re-applied afterwards.
        Me.ARMAZENSTableAdapter.Fill(Me.BrirobexDataSet.ARMAZENS)
        If Principal.User_Level.Text.Substring(0, 1) = "3" Then
            ARMAZENSBindingNavigatorSaveItem.Enabled = False
            BindingNavigatorAddNewItem.Enabled = False
            BindingNavigatorDeleteItem.Enabled = False
        End If
    End Sub

    Private Sub ARMAZENSBindingNavigator_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ARMAZENSBindingNavigator.KeyDown
        ' Same F2 handling as the form's KeyDown, so the shortcut also works while the navigator
        ' has focus.
        Select Case Principal.User_Level.Text.Substring(0, 1)
            Case 1  'ADMIN
                If e.KeyCode = Keys.F2 Then
                    BindingNavigatorAddNewItem.PerformClick()
                    Exit Sub
                End If
            Case 2  'Operador
                If e.KeyCode = Keys.F2 Then
                    BindingNavigatorAddNewItem.PerformClick()
                    Exit Sub
                End If
            Case 3  'Visualização
                Exit Sub
        End Select
    End Sub

    Private Sub ARMAZENSDataGridView_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles ARMAZENSDataGridView.DataError
        ' Suppresses only the grid error whose message matches this exact text. Every other data
        ' error keeps the default behaviour. The match depends on the message wording and the
        ' language it is shown in.
        If e.Exception.Message = "O índice 0 não contém um valor." Then
            e.ThrowException = False
        End If
    End Sub

    Private Sub ARMAZENSDataGridView_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ARMAZENSDataGridView.KeyDown
        ' Same F2 handling again, for when the grid itself has focus.
        Select Case Principal.User_Level.Text.Substring(0, 1)
            Case 1  'ADMIN
                If e.KeyCode = Keys.F2 Then
                    BindingNavigatorAddNewItem.PerformClick()
                    Exit Sub
                End If
            Case 2  'Operador
                If e.KeyCode = Keys.F2 Then
                    BindingNavigatorAddNewItem.PerformClick()
                    Exit Sub
                End If
            Case 3  'Visualização
                Exit Sub
        End Select
    End Sub

    Private Sub ARMAZENSBindingNavigator_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles ARMAZENSBindingNavigator.MouseHover
        ' Re-applies the level 3 restriction whenever the pointer rests over the navigator, before
        ' any of its items can be clicked.
        If Principal.User_Level.Text.Substring(0, 1) = "3" Then
            ARMAZENSBindingNavigatorSaveItem.Enabled = False
            BindingNavigatorAddNewItem.Enabled = False
            BindingNavigatorDeleteItem.Enabled = False
        End If
    End Sub
End Class
