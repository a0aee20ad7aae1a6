''' <summary>
''' Maintains the customer groups table in a grid bound to a dataset, with a detail editor shown in
''' place of the grid. Access follows the first character of Principal.User_Level.Text: levels "1"
''' and "2" may add, edit and delete, while level "3" only views, so its save, add and delete
''' buttons are switched off again after almost every load or grid interaction. Adding a row or
''' double-clicking one hides the grid and enters an edit mode, which ends through save or through
''' ToolStripButton2, which cancels. Search menus reload the table filtered by code or by
''' description and fall back to all rows when nothing matches.
''' </summary>
Public Class Grupos_Clientes

   Private Sub GRUPOS_CLIENTESBindingNavigatorSaveItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GRUPOS_CLIENTESBindingNavigatorSaveItem.Click
      ' The order matters: Validate pushes the focused control's value into the binding, EndEdit
      ' commits the pending row to the DataTable, and only then does Update write the table's
      ' added, changed and deleted rows to the database. Skipping either earlier step would leave
      ' the last typed value unsaved.
      Me.Validate()
      Me.GRUPOS_CLIENTESBindingSource.EndEdit()
      Me.GRUPOS_CLIENTESTableAdapter.Update(Me.BrirobexDataSet.GRUPOS_CLIENTES)
      ' Leaves edit mode by restoring the grid and the browse-mode buttons, mirroring the levels 1
      ' and 2 branch of ToolStripButton2_Click.
      Me.GRUPOS_CLIENTESDataGridView.Visible = True
      Me.GRUPOS_CLIENTESBindingNavigatorSaveItem.Enabled = False
      Me.BindingNavigatorAddNewItem.Enabled = True
      Me.BindingNavigatorDeleteItem.Enabled = True
      Me.ToolStripDropDownButton1.Enabled = True
      Me.ToolStripButton1.Enabled = True
      Me.ToolStripButton2.Enabled = False
      Me.GRUPOS_CLIENTESDataGridView.Focus()
   End Sub

   Private Sub Grupos_Clientes_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

      ' Writes a close entry built from the logged-in user, the current date and time, and the
      ' form title, for example "user : date - time @ title - FECHAR".
      Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - FECHAR")
      Principal.Refresh()

   End Sub

   Private Sub Grupos_Clientes_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
      ' F2 starts a new record only for levels "1" and "2". Level "3" and any other value do
      ' nothing. Substring(0, 1) throws if the label text is empty, so every handler here assumes
      ' the level label is filled.
      Select Case Principal.User_Level.Text.Substring(0, 1)
         Case "1"
            If e.KeyCode = Keys.F2 Then
               BindingNavigatorAddNewItem.PerformClick()
            End If
         Case "2"
            If e.KeyCode = Keys.F2 Then
               BindingNavigatorAddNewItem.PerformClick()
            End If
         Case "3"
      End Select
   End Sub


   Private Sub Grupos_Clientes_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
      Me.WindowState = FormWindowState.Normal

      Principal.Refresh()

      ' Loads every customer group into the dataset table that the grid and detail controls are
      ' bound to.
      Me.GRUPOS_CLIENTESTableAdapter.Fill(Me.BrirobexDataSet.GRUPOS_CLIENTES)
      ' Disabling these items after Fill is needed because a BindingNavigator re-evaluates its add
      ' and delete items when its list changes, which could enable them again.
      If Principal.User_Level.Text.Substring(0, 1) = "3" Then
         Me.GRUPOS_CLIENTESBindingNavigatorSaveItem.Enabled = False
         Me.BindingNavigatorAddNewItem.Enabled = False
         Me.BindingNavigatorDeleteItem.Enabled = False
      End If
   End Sub

   Private Sub BindingNavigatorAddNewItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BindingNavigatorAddNewItem.Click
      ' Enters edit mode for the row the navigator has just added: the grid is hidden, save and
      ' cancel become the only active actions, and focus goes to the description field.
      Me.GRUPOS_CLIENTESDataGridView.Visible = False
      Me.GRUPOS_CLIENTESBindingNavigatorSaveItem.Enabled = True
      Me.BindingNavigatorAddNewItem.Enabled = False
      Me.BindingNavigatorDeleteItem.Enabled = False
      Me.ToolStripDropDownButton1.Enabled = False
      Me.ToolStripButton1.Enabled = False
      Me.ToolStripButton2.Enabled = True
      Me.DescricaoTextBox.Focus()
   End Sub

   Private Sub GRUPOS_CLIENTESDataGridView_CellClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles GRUPOS_CLIENTESDataGridView.CellClick
      ' Re-applies the level "3" lock on each grid click. The same check is repeated in the other
      ' grid and navigator handlers so the buttons stay off after any interaction.
      If Principal.User_Level.Text.Substring(0, 1) = "3" Then
         Me.GRUPOS_CLIENTESBindingNavigatorSaveItem.Enabled = False
         Me.BindingNavigatorAddNewItem.Enabled = False
         Me.BindingNavigatorDeleteItem.Enabled = False
      End If
   End Sub

   Private Sub GRUPOS_CLIENTESDataGridView_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles GRUPOS_CLIENTESDataGridView.CellContentClick
      If Principal.User_Level.Text.Substring(0, 1) = "3" Then
         Me.GRUPOS_CLIENTESBindingNavigatorSaveItem.Enabled = False
         Me.BindingNavigatorAddNewItem.Enabled = False
         Me.BindingNavigatorDeleteItem.Enabled = False
      End If
   End Sub

   Private Sub GRUPOS_CLIENTESDataGridView_CellDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles GRUPOS_CLIENTESDataGridView.CellDoubleClick
      ' Opens the current row in the detail view. Levels "1" and "2" get the same editable edit
      ' mode as adding a record.
      Select Case Principal.User_Level.Text.Substring(0, 1)
         Case "1"
            Me.GRUPOS_CLIENTESDataGridView.Visible = False
            Me.GRUPOS_CLIENTESBindingNavigatorSaveItem.Enabled = True
            Me.BindingNavigatorAddNewItem.Enabled = False
            Me.BindingNavigatorDeleteItem.Enabled = False
            Me.ToolStripDropDownButton1.Enabled = False
            Me.ToolStripButton1.Enabled = False
            Me.ToolStripButton2.Enabled = True
            Me.DescricaoTextBox.Focus()
         Case "2"
            Me.GRUPOS_CLIENTESDataGridView.Visible = False
            Me.GRUPOS_CLIENTESBindingNavigatorSaveItem.Enabled = True
            Me.BindingNavigatorAddNewItem.Enabled = False
            Me.BindingNavigatorDeleteItem.Enabled = False
            Me.ToolStripDropDownButton1.Enabled = False
            Me.ToolStripButton1.Enabled = False
            Me.ToolStripButton2.Enabled = True
            Me.DescricaoTextBox.Focus()
         Case "3"
            ' Level "3" sees the detail view with save disabled and both text boxes read-only, and
            ' focus goes to the form rather than a field. Cancel stays enabled as the only way
            ' back to the grid.
            Me.GRUPOS_CLIENTESDataGridView.Visible = False
            Me.GRUPOS_CLIENTESBindingNavigatorSaveItem.Enabled = False
            Me.BindingNavigatorAddNewItem.Enabled = False
            Me.BindingNavigatorDeleteItem.Enabled = False
            Me.ToolStripDropDownButton1.Enabled = False
            Me.ToolStripButton1.Enabled = False
            Me.ToolStripButton2.Enabled = True
            Me.DescricaoTextBox.ReadOnly = True
            Me.CodigoTextBox.ReadOnly = True
            Me.Focus()
      End Select
   End Sub

   Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
      ' Cancel discards uncommitted changes to the current item, including a row just added by the
      ' navigator, then returns to browse mode.
      Select Case Principal.User_Level.Text.Substring(0, 1)
         Case "1"
            Me.GRUPOS_CLIENTESBindingSource.CancelEdit()
            Me.GRUPOS_CLIENTESDataGridView.Visible = True
            Me.GRUPOS_CLIENTESBindingNavigatorSaveItem.Enabled = False
            Me.BindingNavigatorAddNewItem.Enabled = True
            Me.BindingNavigatorDeleteItem.Enabled = True
            Me.ToolStripDropDownButton1.Enabled = True
            Me.ToolStripButton1.Enabled = True
            Me.ToolStripButton2.Enabled = False
            Me.GRUPOS_CLIENTESDataGridView.Focus()
         Case "2"
            Me.GRUPOS_CLIENTESBindingSource.CancelEdit()
            Me.GRUPOS_CLIENTESDataGridView.Visible = True
            Me.GRUPOS_CLIENTESBindingNavigatorSaveItem.Enabled = False
            Me.BindingNavigatorAddNewItem.Enabled = True
            Me.BindingNavigatorDeleteItem.Enabled = True
            Me.ToolStripDropDownButton1.Enabled = True
            Me.ToolStripButton1.Enabled = True
            Me.ToolStripButton2.Enabled = False
            Me.GRUPOS_CLIENTESDataGridView.Focus()
         Case "3"
            ' Level "3" returns to the grid without getting the add and delete buttons that levels
            ' "1" and "2" regain.
            Me.GRUPOS_CLIENTESBindingSource.CancelEdit()
            Me.GRUPOS_CLIENTESDataGridView.Visible = True
            Me.GRUPOS_CLIENTESBindingNavigatorSaveItem.Enabled = False
            Me.BindingNavigatorAddNewItem.Enabled = False
            Me.BindingNavigatorDeleteItem.Enabled = False
            Me.ToolStripDropDownButton1.Enabled = True
            Me.ToolStripButton1.Enabled = True
            Me.ToolStripButton2.Enabled = False
            Me.GRUPOS_CLIENTESDataGridView.Focus()
      End Select
   End Sub

   Private Sub CodigoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CodigoToolStripMenuItem.Click
      ' Searches by numeric code. The prompt language comes from the idioma setting, and "de-DE"
      ' and "pt-PT" show the same text.
      Dim strSQL As String = ""

      Select Case My.MySettings.Default.idioma
         Case "de-DE"
            strSQL = InputBox("Introduza o código do grupo de clientes a localizar :", "Brirobex")
         Case "fr-FR"
            strSQL = InputBox("Introduire le code du groupe de clients à chercher :", "Brirobex")
         Case "en-EN"
            strSQL = InputBox("Please enter the code of the customers group :", "Brirobex")
         Case "pt-PT"
            strSQL = InputBox("Introduza o código do grupo de clientes a localizar :", "Brirobex")

      End Select


      Try
         ' CInt throws on empty or non-numeric input, including a cancelled InputBox or an idioma
         ' with no matching Case. The Catch shows the error message, except for an empty input
         ' such as Cancel, and the grid keeps its previous rows. With ClearBeforeFill set, a
         ' successful fill replaces the table with only the matching rows.
         Me.GRUPOS_CLIENTESTableAdapter.FillByCodigo(Me.BrirobexDataSet.GRUPOS_CLIENTES, CInt(strSQL))
         ' No rows means no match, for example when a code such as 7 does not exist. The user is
         ' told, and the full table is reloaded so the grid is not left empty.
         If Me.GRUPOS_CLIENTESDataGridView.RowCount < 1 Then
            Select Case My.MySettings.Default.idioma
               Case "de-DE"
                  BrirobexComponents.MessageBox.Show("O grupo de clientes com o código " & strSQL & " nao existe na base de dados.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
               Case "fr-FR"
                  BrirobexComponents.MessageBox.Show("Le groupe de clients avec le code " & strSQL & " n'existe pas dans la base de données.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
               Case "en-EN"
                  BrirobexComponents.MessageBox.Show("The customers group with the code " & strSQL & " doesn't exist in the database.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
               Case "pt-PT"
                  BrirobexComponents.MessageBox.Show("O grupo de clientes com o código " & strSQL & " nao existe na base de dados.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)

            End Select
            Me.GRUPOS_CLIENTESTableAdapter.Fill(Me.BrirobexDataSet.GRUPOS_CLIENTES)
            ' The reload can re-enable the navigator buttons, so the level "3" lock is applied
            ' again.
            If Principal.User_Level.Text.Substring(0, 1) = "3" Then
               Me.GRUPOS_CLIENTESBindingNavigatorSaveItem.Enabled = False
               Me.BindingNavigatorAddNewItem.Enabled = False
               Me.BindingNavigatorDeleteItem.Enabled = False
            End If
         End If
      Catch ex As Exception
         ' An empty string, as returned by a cancelled InputBox, suppresses the error box, so
         ' cancelling the prompt is silent. Any other conversion or fill error is shown.
         If strSQL <> "" Then BrirobexComponents.MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
      End Try
   End Sub

   Private Sub DescriçãoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DescriçãoToolStripMenuItem.Click
      ' Searches by description, with prompts chosen the same way as in the code search.
      Dim strSQL As String = ""

      Select Case My.MySettings.Default.idioma
         Case "de-DE"
            strSQL = InputBox("Introduza a descrição do grupo de clientes a localizar :", "Brirobex")
         Case "fr-FR"
            strSQL = InputBox("Introduire la description du groupe de clients à chercher :", "Brirobex")
         Case "en-EN"
            strSQL = InputBox("Please enter the description of the customers group :", "Brirobex")
         Case "pt-PT"
            strSQL = InputBox("Introduza a descrição do grupo de clientes a localizar :", "Brirobex")
      End Select


      Try
         ' The "%" is appended so the typed text acts as a leading pattern, for example "Rev"
         ' becomes "Rev%". A cancelled prompt therefore sends just "%", and no check on empty
         ' input happens here.
         Me.GRUPOS_CLIENTESTableAdapter.FillByDescricao(Me.BrirobexDataSet.GRUPOS_CLIENTES, strSQL & "%")
         ' As in the code search, an empty result triggers a localized message followed by a full
         ' reload.
         If Me.GRUPOS_CLIENTESDataGridView.RowCount < 1 Then
            Select Case My.MySettings.Default.idioma
               Case "de-DE"
                  BrirobexComponents.MessageBox.Show("O grupo de clientes " & strSQL & " nao existe na base de dados.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
               Case "fr-FR"
                  BrirobexComponents.MessageBox.Show("Le groupe de clients " & strSQL & " n'existe pas dans la base de données.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
               Case "en-EN"
                  BrirobexComponents.MessageBox.Show("The customers group " & strSQL & " doesn't exist in the database.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
               Case "pt-PT"
                  BrirobexComponents.MessageBox.Show("O grupo de clientes " & strSQL & " nao existe na base de dados.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Select
            Me.GRUPOS_CLIENTESTableAdapter.Fill(Me.BrirobexDataSet.GRUPOS_CLIENTES)
            If Principal.User_Level.Text.Substring(0, 1) = "3" Then
               Me.GRUPOS_CLIENTESBindingNavigatorSaveItem.Enabled = False
               Me.BindingNavigatorAddNewItem.Enabled = False
               Me.BindingNavigatorDeleteItem.Enabled = False
            End If
         End If
      Catch ex As Exception
         ' Unlike the code search, every error is shown here, whether or not the input was empty.
         BrirobexComponents.MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
      End Try
   End Sub

   Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
      ' Shows all rows again after a filtered search and then re-applies the level "3" lock, which
      ' the fill could otherwise undo.
      Me.GRUPOS_CLIENTESTableAdapter.Fill(Me.BrirobexDataSet.GRUPOS_CLIENTES)
      If Principal.User_Level.Text.Substring(0, 1) = "3" Then
         Me.GRUPOS_CLIENTESBindingNavigatorSaveItem.Enabled = False
         Me.BindingNavigatorAddNewItem.Enabled = False
         Me.BindingNavigatorDeleteItem.Enabled = False
      End If
   End Sub

   Private Sub GRUPOS_CLIENTESBindingNavigator_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles GRUPOS_CLIENTESBindingNavigator.KeyDown
      ' Same F2 shortcut as the form-level handler, handled when the navigator has focus.
      Select Case Principal.User_Level.Text.Substring(0, 1)
         Case "1"
            If e.KeyCode = Keys.F2 Then
               BindingNavigatorAddNewItem.PerformClick()
            End If
         Case "2"
            If e.KeyCode = Keys.F2 Then
               BindingNavigatorAddNewItem.PerformClick()
            End If
         Case "3"
      End Select
   End Sub

   Private Sub GRUPOS_CLIENTESDataGridView_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GRUPOS_CLIENTESDataGridView.Click
      ' Plain grid clicks outside cells also re-apply the level "3" lock.
      If Principal.User_Level.Text.Substring(0, 1) = "3" Then
         Me.GRUPOS_CLIENTESBindingNavigatorSaveItem.Enabled = False
         Me.BindingNavigatorAddNewItem.Enabled = False
         Me.BindingNavigatorDeleteItem.Enabled = False
      End If
   End Sub

   Private Sub GRUPOS_CLIENTESDataGridView_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles GRUPOS_CLIENTESDataGridView.KeyDown
      ' Same F2 shortcut, handled when the grid has focus.
      Select Case Principal.User_Level.Text.Substring(0, 1)
         Case "1"
            If e.KeyCode = Keys.F2 Then
               BindingNavigatorAddNewItem.PerformClick()
            End If
         Case "2"
            If e.KeyCode = Keys.F2 Then
               BindingNavigatorAddNewItem.PerformClick()
            End If
         Case "3"
      End Select
   End Sub

   Private Sub GRUPOS_CLIENTESBindingNavigator_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles GRUPOS_CLIENTESBindingNavigator.MouseHover
      ' Hovering over the navigator re-applies the level "3" lock, which catches any re-enabling
      ' of the buttons before the user can click them.
      If Principal.User_Level.Text.Substring(0, 1) = "3" Then
         Me.GRUPOS_CLIENTESBindingNavigatorSaveItem.Enabled = False
         Me.BindingNavigatorAddNewItem.Enabled = False
         Me.BindingNavigatorDeleteItem.Enabled = False
      End If
   End Sub

   Private Sub BindingNavigatorDeleteItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BindingNavigatorDeleteItem.Click
      ' The navigator's delete item removes the current row only from the DataTable, and that
      ' removal reaches the database only through Update in the save handler. Enabling save here
      ' lets the deletion be persisted.
      Me.GRUPOS_CLIENTESBindingNavigatorSaveItem.Enabled = True
   End Sub
End Class
