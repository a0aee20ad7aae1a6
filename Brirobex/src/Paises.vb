''' <summary>
''' Provides a countries table editor in which a grid and detail fields are bound to the PAISES
''' table of BrirobexDataSet through a binding source and table adapter. Access depends on the first
''' character of Principal.User_Level.Text: level 3 can only browse and search, while levels 1 and 2
''' can add, delete and save, and can press F2 to add. Adding switches the form into an entry mode
''' by hiding the grid and enabling only save and cancel. Saving or cancelling returns the form to
''' browse mode. Because the navigator changes its own add and delete buttons, several grid and
''' navigator events lock them again for level 3.
''' </summary>
Public Class Paises

    Private Sub PAISESBindingNavigatorSaveItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PAISESBindingNavigatorSaveItem.Click
        ' The order matters. Validate commits any edit still pending in a bound control, and
        ' EndEdit pushes the current row into the dataset. Only then does Update send the added,
        ' changed and deleted rows to the database, so a row still being typed would be missed if
        ' either earlier step were skipped.
        Me.Validate()
        Me.PAISESBindingSource.EndEdit()
        Me.PAISESTableAdapter.Update(Me.BrirobexDataSet.PAISES)
        ' Leaves the entry mode that the add handler set up: the grid is shown again, save and
        ' cancel are disabled, and add, delete, search and refresh are re-enabled.
        PAISESDataGridView.Visible = True
        PAISESBindingNavigatorSaveItem.Enabled = False
        BindingNavigatorAddNewItem.Enabled = True
        BindingNavigatorDeleteItem.Enabled = True
        ToolStripDropDownButton1.Enabled = True
        ToolStripButton1.Enabled = True
        ToolStripButton2.Enabled = False
        PAISESDataGridView.Focus()
    End Sub

    Private Sub Paises_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Appends a log line in the form "user : date - time @ form caption - FECHAR" before the
        ' form closes.
        Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - FECHAR")

        Principal.Refresh()
    End Sub

    Private Sub Paises_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        ' Expects User_Level text of at least one character. Levels 1 and 2 map F2 to the
        ' navigator's add button, and level 3 has no shortcut. The same mapping is repeated for
        ' the navigator and grid key handlers below, so F2 works wherever focus sits.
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

    Private Sub Paises_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.WindowState = FormWindowState.Normal
        Principal.Refresh()
        ' Loads every country before the level check, so restricted users still see the full list.
        Me.PAISESTableAdapter.Fill(Me.BrirobexDataSet.PAISES)
        ' Level 3 is reduced to read-only by disabling save, add and delete.
        If Principal.User_Level.Text.Substring(0, 1) = CStr(3) Then
            PAISESBindingNavigatorSaveItem.Enabled = False
            BindingNavigatorAddNewItem.Enabled = False
            BindingNavigatorDeleteItem.Enabled = False
        End If
    End Sub

    Private Sub NomeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NomeToolStripMenuItem.Click
        Dim _Pais = ""

        ' If the language setting matches none of the four cases, no prompt is shown and the
        ' search runs with an empty name.
        Select Case My.Settings.idioma
            Case "de-DE"
                _Pais = InputBox("Introduza o nome do país a localizar :", "Brirobex", "")
            Case "fr-FR"
                _Pais = InputBox("Introduire le nom du pays à chercher :", "Brirobex", "")
            Case "en-EN"
                _Pais = InputBox("Please enter the country name :", "Brirobex", "")
            Case "pt-PT"
                _Pais = InputBox("Introduza o nome do país a localizar :", "Brirobex", "")
        End Select

        Try
            ' The appended % acts as a trailing wildcard if the adapter's query matches with LIKE.
            ' For example, "Port" becomes "Port%" and matches names starting with Port. A
            ' cancelled prompt gives "" and so just "%".
            Me.PAISESTableAdapter.FillByNome(Me.BrirobexDataSet.PAISES, _Pais & "%")
            ' When nothing matches, the user is told and the full table is reloaded, so the grid
            ' is not left empty.
            If PAISESDataGridView.RowCount < 1 Then
                Select Case My.Settings.idioma
                    Case "de-DE"
                        BrirobexComponents.MessageBox.Show("O país " & _Pais & " nao existe na base de dados.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Case "fr-FR"
                        BrirobexComponents.MessageBox.Show("Le pays " & _Pais & " n'existe pas dans la base de données.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Case "en-EN"
                        BrirobexComponents.MessageBox.Show("The country " & _Pais & " doesn't exist in the database.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Case "pt-PT"
                        BrirobexComponents.MessageBox.Show("O país " & _Pais & " nao existe na base de dados.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                End Select

                Me.PAISESTableAdapter.Fill(Me.BrirobexDataSet.PAISES)
                ' The level-3 lock is reapplied after every refill, as in Load.
                If Principal.User_Level.Text.Substring(0, 1) = CStr(3) Then
                    PAISESBindingNavigatorSaveItem.Enabled = False
                    BindingNavigatorAddNewItem.Enabled = False
                    BindingNavigatorDeleteItem.Enabled = False
                End If
            End If
        Catch ex As Exception
            ' Any error from the search query is shown to the user rather than ending the handler.
            BrirobexComponents.MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        ' Discards the current filter and reloads all countries, then locks editing again for
        ' level 3.
        Me.PAISESTableAdapter.Fill(Me.BrirobexDataSet.PAISES)
        If Principal.User_Level.Text.Substring(0, 1) = CStr(3) Then
            PAISESBindingNavigatorSaveItem.Enabled = False
            BindingNavigatorAddNewItem.Enabled = False
            BindingNavigatorDeleteItem.Enabled = False
        End If
    End Sub

    Private Sub PAISESBindingNavigator_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles PAISESBindingNavigator.KeyDown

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
    ''' The navigator recomputes its add and delete buttons' Enabled state as the bound list or
    ''' position changes. Grid clicks, content clicks, plain clicks and navigator hovers therefore
    ''' all reapply the level-3 lock.
    ''' </summary>
    Private Sub PAISESDataGridView_CellClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles PAISESDataGridView.CellClick
        If Principal.User_Level.Text.Substring(0, 1) = CStr(3) Then
            PAISESBindingNavigatorSaveItem.Enabled = False
            BindingNavigatorAddNewItem.Enabled = False
            BindingNavigatorDeleteItem.Enabled = False
        End If
    End Sub

    Private Sub PAISESDataGridView_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles PAISESDataGridView.CellContentClick
        If Principal.User_Level.Text.Substring(0, 1) = CStr(3) Then
            PAISESBindingNavigatorSaveItem.Enabled = False
            BindingNavigatorAddNewItem.Enabled = False
            BindingNavigatorDeleteItem.Enabled = False
        End If
    End Sub

    Private Sub PAISESDataGridView_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PAISESDataGridView.Click
        If Principal.User_Level.Text.Substring(0, 1) = CStr(3) Then
            PAISESBindingNavigatorSaveItem.Enabled = False
            BindingNavigatorAddNewItem.Enabled = False
            BindingNavigatorDeleteItem.Enabled = False
        End If
    End Sub

    Private Sub PAISESDataGridView_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles PAISESDataGridView.KeyDown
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

    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        ' Cancels the entry mode. CancelEdit discards uncommitted changes to the current item,
        ' then the grid and browse buttons return. Levels 1 and 2 get add and delete back, and
        ' level 3 keeps them disabled. Any other first character leaves the form unchanged.
        Dim userLevel = Principal.User_Level.Text.Substring(0, 1)
        If userLevel = CStr(1) Then
            Me.PAISESBindingSource.CancelEdit()
            PAISESDataGridView.Visible = True
            PAISESBindingNavigatorSaveItem.Enabled = False
            BindingNavigatorAddNewItem.Enabled = True
            BindingNavigatorDeleteItem.Enabled = True
            ToolStripDropDownButton1.Enabled = True
            ToolStripButton1.Enabled = True
            ToolStripButton2.Enabled = False
            PAISESDataGridView.Focus()
        ElseIf userLevel = CStr(2) Then
            Me.PAISESBindingSource.CancelEdit()
            PAISESDataGridView.Visible = True
            PAISESBindingNavigatorSaveItem.Enabled = False
            BindingNavigatorAddNewItem.Enabled = True
            BindingNavigatorDeleteItem.Enabled = True
            ToolStripDropDownButton1.Enabled = True
            ToolStripButton1.Enabled = True
            ToolStripButton2.Enabled = False
            PAISESDataGridView.Focus()
        ElseIf userLevel = CStr(3) Then
            Me.PAISESBindingSource.CancelEdit()
            PAISESDataGridView.Visible = True
            PAISESBindingNavigatorSaveItem.Enabled = False
            BindingNavigatorAddNewItem.Enabled = False
            BindingNavigatorDeleteItem.Enabled = False
            ToolStripDropDownButton1.Enabled = True
            ToolStripButton1.Enabled = True
            ToolStripButton2.Enabled = False
            PAISESDataGridView.Focus()
        End If
    End Sub

    ''' <summary>
    ''' The navigator itself creates the new row through its binding source. This handler only sets
    ''' up entry mode. The grid is hidden so the record is typed into the detail fields, and search,
    ''' refresh, add and delete are disabled until save or cancel (ToolStripButton2) is pressed.
    ''' </summary>
    Private Sub BindingNavigatorAddNewItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BindingNavigatorAddNewItem.Click
        PAISESDataGridView.Visible = False
        PAISESBindingNavigatorSaveItem.Enabled = True
        BindingNavigatorAddNewItem.Enabled = False
        BindingNavigatorDeleteItem.Enabled = False
        ToolStripDropDownButton1.Enabled = False
        ToolStripButton1.Enabled = False
        ToolStripButton2.Enabled = True
        ' Focus goes to the name field so typing can start at once.
        NomeTextBox.Focus()
    End Sub

    Private Sub PAISESBindingNavigator_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PAISESBindingNavigator.MouseHover
        ' Hovering over the navigator reapplies the level-3 lock, in case the navigator re-enabled
        ' its buttons.
        If Principal.User_Level.Text.Substring(0, 1) = CStr(3) Then
            PAISESBindingNavigatorSaveItem.Enabled = False
            BindingNavigatorAddNewItem.Enabled = False
            BindingNavigatorDeleteItem.Enabled = False
        End If
    End Sub
End Class
