' Maintains the vehicle table: the VIATURAS table of a typed dataset is filled through a table
' adapter, listed in a grid and edited in detail fields, with a list mode and an edit mode. In
' edit mode the grid is hidden and only Save and the cancel button (ToolStripButton2) stay usable.
' Save and cancel both return the form to list mode. Permissions come from the first character of
' Principal.User_Level.Text: levels 1 and 2 may add, edit and delete, while level 3 only views.
' Because some paths re-enable the toolbar buttons, the level-3 lock is re-applied from many grid
' and navigator events. Search by code, description or plate replaces the grid rows with the
' matches, and the full list is reloaded when nothing matches.
Imports System.Data.OleDb
Imports System.Reflection.Assembly
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Rendering
Imports System.Data.SqlClient
Public Class Viaturas

    ''' <summary>
    ''' Commits the edit and returns to list mode. Validate runs the pending control validation
    ''' before EndEdit moves the bound field values into the current DataRow; Update then writes the
    ''' table's added, changed and deleted rows to the database. If EndEdit ran after Update, the
    ''' open edit would not be saved. No exception is caught here, so if Update fails, the buttons
    ''' below stay in edit mode.
    ''' </summary>
    Private Sub VIATURASBindingNavigatorSaveItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VIATURASBindingNavigatorSaveItem.Click
        ' Uppercases the whole plate text, which also covers pasted text that never passed through
        ' the KeyPress handler.
        MatriculaMaskedTextBox.Text = MatriculaMaskedTextBox.Text.ToUpper
        Me.Validate()
        Me.VIATURASBindingSource.EndEdit()
        Me.VIATURASTableAdapter.Update(Me.BrirobexDataSet.VIATURAS)
        VIATURASDataGridView.Visible = True
        ToolStripButton1.Enabled = True
        ToolStripButton2.Enabled = False
        ' Add and Delete are re-enabled whatever the user level; the level-3 handlers further down
        ' disable them again once the grid is used.
        BindingNavigatorAddNewItem.Enabled = True
        BindingNavigatorDeleteItem.Enabled = True
        ToolStripDropDownButton1.Enabled = True
        VIATURASBindingNavigatorSaveItem.Enabled = False
    End Sub

    Private Sub Viaturas_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Writes one log line of the form "user : date - time @ form title - FECHAR" through
        ' Escreve_Log.
        Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - FECHAR")
        Principal.Refresh()
    End Sub

    Private Sub Viaturas_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' The first character of User_Level.Text is the level, so that text must not be empty, or
        ' Substring(0, 1) throws. The numeric Case labels make VB compare the character as a
        ' number, so a non-digit first character throws here. F2 acts as the Add button only for
        ' levels 1 and 2; level 3 ignores it.
        Select Case Principal.User_Level.Text.Substring(0, 1)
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

    ''' <summary>
    ''' Loads every vehicle row before the grid is shown. For level 3, it disables saving, adding
    ''' and deleting. Levels 1 and 2 keep the designer's default button states.
    ''' </summary>
    Private Sub Viaturas_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.WindowState = FormWindowState.Normal
        Principal.Refresh()
        Me.VIATURASTableAdapter.Fill(Me.BrirobexDataSet.VIATURAS)
        ' This Select compares strings ("1", "2", "3"), unlike the numeric labels in the other
        ' handlers. Any other first character leaves all buttons enabled.
        Select Case Principal.User_Level.Text.Substring(0, 1)
            Case "1"
            Case "2"
            Case "3"
                VIATURASBindingNavigatorSaveItem.Enabled = False
                BindingNavigatorAddNewItem.Enabled = False
                BindingNavigatorDeleteItem.Enabled = False
        End Select
    End Sub

    ''' <summary>
    ''' Switches to edit mode for the new row the navigator adds. Only Save and the cancel button
    ''' stay enabled, so the user cannot search, refresh or delete while the row is pending.
    ''' </summary>
    Private Sub BindingNavigatorAddNewItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BindingNavigatorAddNewItem.Click
        VIATURASDataGridView.Visible = False
        ToolStripButton2.Enabled = True
        VIATURASBindingNavigatorSaveItem.Enabled = True
        BindingNavigatorAddNewItem.Enabled = False
        BindingNavigatorDeleteItem.Enabled = False
        ToolStripDropDownButton1.Enabled = False
        ToolStripButton1.Enabled = False
        VIATURASDataGridView.Visible = False
        ' Focus goes to the description field, the first detail field the user fills in.
        DescricaoTextBox.Focus()
    End Sub

    ''' <summary>
    ''' Re-applies the level-3 lock on every cell click. The same block appears in the
    ''' CellContentClick, CellMouseClick, CellMouseDown, Click, GotFocus, MouseClick, MouseDown and
    ''' navigator MouseHover handlers. Level 1, level 2 and any other level leave the buttons as
    ''' they are.
    ''' </summary>
    Private Sub VIATURASDataGridView_CellClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles VIATURASDataGridView.CellClick
        Select Case Principal.User_Level.Text.Substring(0, 1)
            Case 1
            Case 2
            Case 3
                VIATURASBindingNavigatorSaveItem.Enabled = False
                BindingNavigatorAddNewItem.Enabled = False
                BindingNavigatorDeleteItem.Enabled = False
            Case Else
        End Select
    End Sub

    ''' <summary>
    ''' Same level-3 lock as CellClick, fired when the content of a cell (text or button) is
    ''' clicked.
    ''' </summary>
    Private Sub VIATURASDataGridView_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles VIATURASDataGridView.CellContentClick
        Select Case Principal.User_Level.Text.Substring(0, 1)
            Case 1
            Case 2
            Case 3
                VIATURASBindingNavigatorSaveItem.Enabled = False
                BindingNavigatorAddNewItem.Enabled = False
                BindingNavigatorDeleteItem.Enabled = False
            Case Else
        End Select
    End Sub

    ''' <summary>
    ''' Opens the clicked row in the detail fields. Levels 1 and 2 get edit mode with Save enabled.
    ''' Level 3 gets a read-only view: Save, Add and Delete are off, both text boxes become
    ''' ReadOnly, and the cancel button is the only way back to the grid.
    ''' </summary>
    Private Sub VIATURASDataGridView_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles VIATURASDataGridView.CellDoubleClick
        Select Case Principal.User_Level.Text.Substring(0, 1)
            Case 1
                ToolStripButton2.Enabled = True
                VIATURASBindingNavigatorSaveItem.Enabled = True
                ToolStripDropDownButton1.Enabled = False
                ToolStripButton1.Enabled = False
                VIATURASDataGridView.Visible = False
                DescricaoTextBox.Focus()
            Case 2
                ToolStripButton2.Enabled = True
                VIATURASBindingNavigatorSaveItem.Enabled = True
                ToolStripDropDownButton1.Enabled = False
                ToolStripButton1.Enabled = False
                VIATURASDataGridView.Visible = False
                DescricaoTextBox.Focus()
            Case 3
                VIATURASBindingNavigatorSaveItem.Enabled = False
                BindingNavigatorAddNewItem.Enabled = False
                BindingNavigatorDeleteItem.Enabled = False
                ToolStripButton2.Enabled = True
                ToolStripDropDownButton1.Enabled = False
                ToolStripButton1.Enabled = False
                VIATURASDataGridView.Visible = False
                ' ReadOnly is set here and is not reset in this form, so after a level-3 view the
                ' two boxes stay read-only while the form is open.
                DescricaoTextBox.ReadOnly = True
                MatriculaMaskedTextBox.ReadOnly = True
                ' Focus moves to the form instead of a text box, because the fields cannot be
                ' edited at this level.
                Me.Focus()
        End Select
    End Sub

    ''' <summary>
    ''' Changes each lowercase character to uppercase as it is typed, before the masked box accepts
    ''' it; for example, typing "ab" enters "AB". Characters with no case pass through unchanged.
    ''' </summary>
    Private Sub MatriculaMaskedTextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MatriculaMaskedTextBox.KeyPress
        If (Char.IsLower(e.KeyChar)) Then
            e.KeyChar = Char.ToUpper(e.KeyChar)
        End If
    End Sub

    ''' <summary>
    ''' Leaves edit mode. CancelEdit discards the current item's uncommitted changes, then the grid
    ''' comes back with the list-mode buttons. Levels 1 and 2 get Add and Delete back, while level 3
    ''' keeps them disabled. Any other level does nothing, not even the cancel.
    ''' </summary>
    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        Select Case Principal.User_Level.Text.Substring(0, 1)
            Case 1 : VIATURASBindingSource.CancelEdit()
                VIATURASDataGridView.Visible = True
                ToolStripButton1.Enabled = True
                ToolStripButton2.Enabled = False
                BindingNavigatorAddNewItem.Enabled = True
                BindingNavigatorDeleteItem.Enabled = True
                ToolStripDropDownButton1.Enabled = True
                VIATURASBindingNavigatorSaveItem.Enabled = False
                VIATURASDataGridView.Focus()
            Case 2 : VIATURASBindingSource.CancelEdit()
                VIATURASDataGridView.Visible = True
                ToolStripButton1.Enabled = True
                ToolStripButton2.Enabled = False
                BindingNavigatorAddNewItem.Enabled = True
                BindingNavigatorDeleteItem.Enabled = True
                ToolStripDropDownButton1.Enabled = True
                VIATURASBindingNavigatorSaveItem.Enabled = False
                VIATURASDataGridView.Focus()
            Case 3 : VIATURASBindingSource.CancelEdit()
                VIATURASDataGridView.Visible = True
                ToolStripButton1.Enabled = True
                ToolStripButton2.Enabled = False
                BindingNavigatorAddNewItem.Enabled = False
                BindingNavigatorDeleteItem.Enabled = False
                ToolStripDropDownButton1.Enabled = True
                VIATURASBindingNavigatorSaveItem.Enabled = False
                VIATURASDataGridView.Focus()
        End Select
    End Sub

    ''' <summary>
    ''' Searches by vehicle code. The prompt language follows My.Settings.idioma; for any value
    ''' other than the four listed, no prompt is shown and myvalue1 stays empty. The typed text
    ''' becomes an integer for FillByCodigo, and RowCount of the grid then decides whether any
    ''' vehicle matched.
    ''' </summary>
    Private Sub CódigoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CódigoToolStripMenuItem.Click
        Const myreplacestring As String = ""
        Dim myvalue1 As String = myreplacestring
        Dim icount As Integer
        Select Case My.Settings.idioma
            Case "de-DE" : myvalue1 = InputBox("Introduza o código da viatura a pesquisar : ", "Brirobex", myreplacestring)
            Case "fr-FR" : myvalue1 = InputBox("Introduire de code du véhicule a chercher : ", "Brirobex", myreplacestring)
            Case "en-EN" : myvalue1 = InputBox("Please enter the transporter code : ", "Brirobex", myreplacestring)
            Case "pt-PT" : myvalue1 = InputBox("Introduza o código da viatura a pesquisar : ", "Brirobex", myreplacestring)
        End Select
        Try
            ' CInt throws on empty or non-numeric input, including Cancel. The Catch below
            ' shows the error, except for an empty input such as Cancel; icount stays 0 and the
            ' grid keeps its previous rows.
            Me.VIATURASTableAdapter.FillByCodigo(Me.BrirobexDataSet.VIATURAS, CInt(myvalue1))
            ' The grid is bound to the table that was just refilled, so its row count tells
            ' whether the code exists.
            icount = VIATURASDataGridView.RowCount
            ' With no match, the user is told and the full list is reloaded, so the grid is never
            ' left empty after a failed search.
            If icount < 1 Then
                Select Case My.Settings.idioma
                    Case "de-DE" : BrirobexComponents.MessageBox.Show("A viatura com o código " & myvalue1 & " não existe na base de dados.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Case "fr-FR" : BrirobexComponents.MessageBox.Show("Le véhicule avec le code " & myvalue1 & " n'éxiste pas dans la base de données.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Case "en-EN" : BrirobexComponents.MessageBox.Show("The transporter with the code " & myvalue1 & " doesn't exist in the database.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Case "pt-PT" : BrirobexComponents.MessageBox.Show("A viatura com o código " & myvalue1 & " não existe na base de dados.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                End Select
                Me.VIATURASTableAdapter.Fill(Me.BrirobexDataSet.VIATURAS)
                ' Fill leaves the buttons as they were, so the level-3 lock is applied again after
                ' the reload.
                If Principal.User_Level.Text.Substring(0, 1) = "3" Then
                    VIATURASBindingNavigatorSaveItem.Enabled = False
                    BindingNavigatorAddNewItem.Enabled = False
                    BindingNavigatorDeleteItem.Enabled = False
                End If
            Else
            End If
        Catch ex As Exception
            ' Example: the input "12a" fails the conversion, the message shows the error text and
            ' icount stays 0, so the check after the Try does nothing.
            If myvalue1 <> "" Then BrirobexComponents.MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ' Applies the level-3 lock after a search that matched, which the no-match branch above
        ' did not cover.
        If icount >= 1 Then
            If Principal.User_Level.Text.Substring(0, 1) = "3" Then
                VIATURASBindingNavigatorSaveItem.Enabled = False
                BindingNavigatorAddNewItem.Enabled = False
                BindingNavigatorDeleteItem.Enabled = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Searches by the start of the description. The typed text gets a trailing % before
    ''' FillByDescricao. Otherwise it follows the same flow as the code search: message and full
    ''' reload on no match, and the level-3 lock in both outcomes.
    ''' </summary>
    Private Sub DescriçãoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DescriçãoToolStripMenuItem.Click
        Const myreplacestring As String = ""
        Dim myvalue1 As String = myreplacestring
        Dim icount As Integer
        Select Case My.Settings.idioma
            Case "de-DE" : myvalue1 = InputBox("Introduza a descrição da viatura a pesquisar : ", "Brirobex", myreplacestring)
            Case "fr-FR" : myvalue1 = InputBox("Introduire la description du véhicule a chercher : ", "Brirobex", myreplacestring)
            Case "en-EN" : myvalue1 = InputBox("Please enter the transporter description : ", "Brirobex", myreplacestring)
            Case "pt-PT" : myvalue1 = InputBox("Introduza a descrição da viatura a pesquisar : ", "Brirobex", myreplacestring)
        End Select
        Try
            ' The % is the SQL wildcard; for example, "Car" is sent as "Car%", a prefix pattern.
            ' Empty input, such as a cancelled prompt, is sent as "%" alone.
            Me.VIATURASTableAdapter.FillByDescricao(Me.BrirobexDataSet.VIATURAS, myvalue1 & "%")
            icount = VIATURASDataGridView.RowCount
            If icount < 1 Then
                Select Case My.Settings.idioma
                    Case "de-DE" : BrirobexComponents.MessageBox.Show("A viatura " & myvalue1 & " nao existe na base de dados.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Case "fr-FR" : BrirobexComponents.MessageBox.Show("Le véhicule " & myvalue1 & " n'éxiste pas dans la base de données.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Case "en-EN" : BrirobexComponents.MessageBox.Show("The transporter " & myvalue1 & " doesn't exist in the database.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Case "pt-PT" : BrirobexComponents.MessageBox.Show("A viatura " & myvalue1 & " nao existe na base de dados.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                End Select
                Me.VIATURASTableAdapter.Fill(Me.BrirobexDataSet.VIATURAS)
                If (Principal.User_Level.Text.Substring(0, 1) = "3") Then
                    VIATURASBindingNavigatorSaveItem.Enabled = False
                    BindingNavigatorAddNewItem.Enabled = False
                    BindingNavigatorDeleteItem.Enabled = False
                End If
            Else
            End If
        Catch ex As Exception
            ' Any error from the query is shown as an error box. icount stays 0, so the lock after
            ' the Try is skipped and the grid keeps the rows it had before.
            BrirobexComponents.MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        If icount >= 1 Then
            If Principal.User_Level.Text.Substring(0, 1) = "3" Then
                VIATURASBindingNavigatorSaveItem.Enabled = False
                BindingNavigatorAddNewItem.Enabled = False
                BindingNavigatorDeleteItem.Enabled = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Searches by license plate. The input goes to FillByMatricula exactly as typed, without the
    ''' uppercasing that the plate field applies when saving. Otherwise it follows the same flow as
    ''' the other two searches.
    ''' </summary>
    Private Sub MatriculaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MatriculaToolStripMenuItem.Click
        Const myreplacestring As String = ""
        Dim myvalue1 As String = myreplacestring
        Dim icount As Integer
        Select Case My.Settings.idioma
            Case "de-DE" : myvalue1 = InputBox("Introduza a matricula da viatura a pesquisar : ", "Brirobex", myreplacestring)
            Case "fr-FR" : myvalue1 = InputBox("Introduire le matricule du véhicule a chercher : ", "Brirobex", myreplacestring)
            Case "en-EN" : myvalue1 = InputBox("Please enter the transporter's license plate : ", "Brirobex", myreplacestring)
            Case "pt-PT" : myvalue1 = InputBox("Introduza a matricula da viatura a pesquisar : ", "Brirobex", myreplacestring)
        End Select
        Try
            Me.VIATURASTableAdapter.FillByMatricula(Me.BrirobexDataSet.VIATURAS, myvalue1)
            icount = VIATURASDataGridView.RowCount
            If icount < 1 Then
                Select Case My.Settings.idioma
                    Case "de-DE" : BrirobexComponents.MessageBox.Show("A viatura com a matricula " & myvalue1 & " nao existe na base de dados.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Case "fr-FR" : BrirobexComponents.MessageBox.Show("Le véhicule avec le matricule " & myvalue1 & " n'éxiste pas dans la base de données.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Case "en-EN" : BrirobexComponents.MessageBox.Show("The transporter with the license plate " & myvalue1 & " doesn't exist in the database.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Case "pt-PT" : BrirobexComponents.MessageBox.Show("A viatura com a matricula " & myvalue1 & " nao existe na base de dados.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                End Select
                ' Reloads the full list so a failed plate search leaves all vehicles visible.
                Me.VIATURASTableAdapter.Fill(Me.BrirobexDataSet.VIATURAS)
                If Principal.User_Level.Text.Substring(0, 1) = "3" Then
                    VIATURASBindingNavigatorSaveItem.Enabled = False
                    BindingNavigatorAddNewItem.Enabled = False
                    BindingNavigatorDeleteItem.Enabled = False
                End If
            Else
            End If
        Catch ex As Exception
            ' Any error from the query is shown as an error box. icount stays 0 and the grid keeps
            ' the rows it had before.
            BrirobexComponents.MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        If icount >= 1 Then
            If Principal.User_Level.Text.Substring(0, 1) = "3" Then
                VIATURASBindingNavigatorSaveItem.Enabled = False
                BindingNavigatorAddNewItem.Enabled = False
                BindingNavigatorDeleteItem.Enabled = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Refresh button: reloads every vehicle row, dropping any search filter, then re-applies the
    ''' level-3 lock, because Fill does not change button states.
    ''' </summary>
    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        Me.VIATURASTableAdapter.Fill(Me.BrirobexDataSet.VIATURAS)
        If Principal.User_Level.Text.Substring(0, 1) = "3" Then
            VIATURASBindingNavigatorSaveItem.Enabled = False
            BindingNavigatorAddNewItem.Enabled = False
            BindingNavigatorDeleteItem.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Same level-3 lock as CellClick, raised for a mouse click on a cell.
    ''' </summary>
    Private Sub VIATURASDataGridView_CellMouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles VIATURASDataGridView.CellMouseClick
        Select Case Principal.User_Level.Text.Substring(0, 1)
            Case 1
            Case 2
            Case 3
                VIATURASBindingNavigatorSaveItem.Enabled = False
                BindingNavigatorAddNewItem.Enabled = False
                BindingNavigatorDeleteItem.Enabled = False
            Case Else
        End Select
    End Sub

    ''' <summary>
    ''' Same level-3 lock, applied on mouse down, before the click events that follow it.
    ''' </summary>
    Private Sub VIATURASDataGridView_CellMouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles VIATURASDataGridView.CellMouseDown
        Select Case Principal.User_Level.Text.Substring(0, 1)
            Case 1
            Case 2
            Case 3
                VIATURASBindingNavigatorSaveItem.Enabled = False
                BindingNavigatorAddNewItem.Enabled = False
                BindingNavigatorDeleteItem.Enabled = False
            Case Else
        End Select
    End Sub

    ''' <summary>
    ''' Same level-3 lock for a click anywhere on the grid control.
    ''' </summary>
    Private Sub VIATURASDataGridView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VIATURASDataGridView.Click
        Select Case Principal.User_Level.Text.Substring(0, 1)
            Case 1
            Case 2
            Case 3
                VIATURASBindingNavigatorSaveItem.Enabled = False
                BindingNavigatorAddNewItem.Enabled = False
                BindingNavigatorDeleteItem.Enabled = False
            Case Else
        End Select
    End Sub

    ''' <summary>
    ''' Locks again whenever the grid gets focus, which includes the focus that the cancel button
    ''' gives it on the way back to list mode.
    ''' </summary>
    Private Sub VIATURASDataGridView_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles VIATURASDataGridView.GotFocus
        Select Case Principal.User_Level.Text.Substring(0, 1)
            Case 1
            Case 2
            Case 3
                VIATURASBindingNavigatorSaveItem.Enabled = False
                BindingNavigatorAddNewItem.Enabled = False
                BindingNavigatorDeleteItem.Enabled = False
            Case Else
        End Select
    End Sub

    ''' <summary>
    ''' F2 inside the grid starts a new record for levels 1 and 2, like the form-level handler, so
    ''' the key works while the grid has focus. Level 3 ignores it.
    ''' </summary>
    Private Sub VIATURASDataGridView_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles VIATURASDataGridView.KeyDown
        Select Case Principal.User_Level.Text.Substring(0, 1)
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

    ''' <summary>
    ''' Same F2 shortcut when the navigator toolbar has focus.
    ''' </summary>
    Private Sub VIATURASBindingNavigator_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles VIATURASBindingNavigator.KeyDown
        Select Case Principal.User_Level.Text.Substring(0, 1)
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

    ''' <summary>
    ''' Opens the ListaViaturas form as a child of Principal. The child-form counter on Principal is
    ''' incremented before AddChildForm is called, and the clicked button is passed on as the
    ''' sender.
    ''' </summary>
    Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click
        Principal.m_ChildFormNumber += 1
        Principal.AddChildForm(Of ListaViaturas)(sender, True, Nothing)
    End Sub

    ''' <summary>
    ''' Same level-3 lock for a mouse click on the grid control, including clicks outside cells.
    ''' </summary>
    Private Sub VIATURASDataGridView_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles VIATURASDataGridView.MouseClick
        Select Case Principal.User_Level.Text.Substring(0, 1)
            Case 1
            Case 2
            Case 3
                VIATURASBindingNavigatorSaveItem.Enabled = False
                BindingNavigatorAddNewItem.Enabled = False
                BindingNavigatorDeleteItem.Enabled = False
            Case Else
        End Select
    End Sub

    ''' <summary>
    ''' Same level-3 lock on mouse down anywhere in the grid.
    ''' </summary>
    Private Sub VIATURASDataGridView_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles VIATURASDataGridView.MouseDown
        Select Case Principal.User_Level.Text.Substring(0, 1)
            Case 1
            Case 2
            Case 3
                VIATURASBindingNavigatorSaveItem.Enabled = False
                BindingNavigatorAddNewItem.Enabled = False
                BindingNavigatorDeleteItem.Enabled = False
            Case Else
        End Select
    End Sub

    ''' <summary>
    ''' Re-applies the level-3 lock whenever the pointer rests on the navigator, so its Save, Add
    ''' and Delete buttons are disabled before they can be clicked.
    ''' </summary>
    Private Sub VIATURASBindingNavigator_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles VIATURASBindingNavigator.MouseHover
        Select Case Principal.User_Level.Text.Substring(0, 1)
            Case 1
            Case 2
            Case 3
                VIATURASBindingNavigatorSaveItem.Enabled = False
                BindingNavigatorAddNewItem.Enabled = False
                BindingNavigatorDeleteItem.Enabled = False
            Case Else
        End Select
    End Sub

End Class
