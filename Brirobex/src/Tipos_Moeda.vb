''' <summary>
''' A maintenance form for the TIPO_MOEDA table of BrirobexDataSet, shown in a grid with a detail
''' panel of text boxes, loaded and saved through TIPO_MOEDATableAdapter. It switches between browse
''' mode, with the grid visible, and edit mode, with the grid hidden and Save and Cancel active; Add
''' and double-click enter edit mode, and Save or Cancel return to browse mode. The first character
''' of Principal.User_Level.Text sets the rights: levels "1" and "2" may add, edit and delete, and
''' level "3" may only view and search. Because several events can switch the navigator buttons back
''' on, the level 3 lock is applied again after each reload, cell click and mouse hover. Searches by
''' code, description or country fill the same table, and the full table is reloaded when a search
''' finds nothing.
''' </summary>
Public Class Tipos_Moeda

    Private Sub TIPO_MOEDABindingNavigatorSaveItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TIPO_MOEDABindingNavigatorSaveItem.Click
        ' Validate pushes the focused text box's value into the binding, EndEdit commits the
        ' pending row edit into the DataTable, and only then does Update write the added, changed
        ' and deleted rows to the database; if either earlier step is skipped, the last edit is
        ' not saved.
        Me.Validate()
        Me.TIPO_MOEDABindingSource.EndEdit()
        Me.TIPO_MOEDATableAdapter.Update(Me.BrirobexDataSet.TIPO_MOEDA)

        'Torna visivél a DataGrid
        TIPO_MOEDADataGridView.Visible = True

        'Desliga o botão Save
        TIPO_MOEDABindingNavigatorSaveItem.Enabled = False

        'Liga Botão Novo
        BindingNavigatorAddNewItem.Enabled = True

        'Liga Botão Apaga
        BindingNavigatorDeleteItem.Enabled = True

        'Liga Botão Seleccionar
        ToolStripDropDownButton1.Enabled = True

        'Liga Botão Refresh
        ToolStripButton1.Enabled = True

        'Desliga Botão Cancelar
        ToolStripButton2.Enabled = False

    End Sub

    Private Sub Tipos_Moeda_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim sumario As String
        ' Builds a log line of the form "user : short date - long time @ form title - FECHAR",
        ' taking the user name from the main form's label.
        sumario = Principal.lblUser.Text + " : " + Now.ToShortDateString + " - " + Now.ToLongTimeString + " @ " + Me.Text + " - " + "FECHAR"
        Funcoes_Partilhadas.Escreve_Log(sumario)
        Principal.Refresh()
    End Sub

    Private Sub Tipos_Moeda_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown

        ' Only the first character of the level text is read, so the text must hold at least one
        ' character or Substring throws; the same holds for every level check in this class.
        Select Case Principal.User_Level.Text.Substring(0, 1)
            Case "1"
                If e.KeyCode = Keys.F2 Then
                    ' F2 acts like a click on the Add button, so the grid is hidden and the Save
                    ' and Cancel buttons are enabled.
                    Call Me.BindingNavigatorAddNewItem.PerformClick()
                End If

            Case "2"
                If e.KeyCode = Keys.F2 Then
                    Me.BindingNavigatorAddNewItem.PerformClick()
                End If

            ' Level 3 is read-only, so F2 does nothing; a level whose first character is not "1",
            ' "2" or "3" also does nothing here.
            Case "3"

        End Select

    End Sub


    Private Sub Tipos_Moeda_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.WindowState = FormWindowState.Normal
        Principal.Refresh()

        ' Loads every row of TIPO_MOEDA into the dataset that the grid and text boxes are bound
        ' to.
        Me.TIPO_MOEDATableAdapter.Fill(Me.BrirobexDataSet.TIPO_MOEDA)

        ' The navigator enables its own Add and Delete items from the state of the bound list, so
        ' for level 3 they are turned off after the data is loaded, not before.
        If Principal.User_Level.Text.Substring(0, 1) = "3" Then
            Me.TIPO_MOEDABindingNavigatorSaveItem.Enabled = False
            Me.BindingNavigatorAddNewItem.Enabled = False
            Me.BindingNavigatorDeleteItem.Enabled = False
        End If

    End Sub


    Private Sub DescriçãoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DescriçãoToolStripMenuItem.Click

        ' Starts empty so that, if the language setting matches none of the four cases, no prompt
        ' appears and the search runs with an empty description.
        Dim tipo As String = ""

        ' Each language case shows the prompt text set for it; the text typed, or an empty string
        ' when the box is cancelled, becomes the search value.
        Select Case My.Settings.idioma
            Case Is = "de-DE"
                tipo = InputBox("Introduza a descrição do tipo de moeda a localizar : ", "Brirobex")
            Case Is = "fr-FR"
                tipo = InputBox("Introduire la description du type de monnaie a chercher : ", "Brirobex")
            Case Is = "en-EN"
                tipo = InputBox("Please enter the currency type description : ", "Brirobex")
            Case Is = "pt-PT"
                tipo = InputBox("Introduza a descrição do tipo de moeda a localizar : ", "Brirobex")
        End Select


        ' The filtered query replaces the table's contents, so after a search the grid shows only
        ' the matching rows until a reload.
        Try
            ' An exception from the query is reported to the user. Execution then falls through to
            ' the level 3 lock below, with whatever the table holds.
            Me.TIPO_MOEDATableAdapter.FillByDescricao(Me.BrirobexDataSet.TIPO_MOEDA, tipo)
            ' An empty grid means the search found nothing, so the user is told and the full table
            ' is loaded again, so the grid is never left empty.
            If TIPO_MOEDADataGridView.RowCount < 1 Then
                Select Case My.Settings.idioma
                    Case Is = "de-DE"
                        BrirobexComponents.MessageBox.Show("O tipo de moeda " + tipo + " nao existe na base de dados.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                    Case Is = "fr-FR"
                        BrirobexComponents.MessageBox.Show("Le type de monnaie " + tipo + " n'existe pas dans la base de données.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                    Case Is = "en-EN"
                        BrirobexComponents.MessageBox.Show("The currency type " + tipo + " doesn't exist in the database.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                    Case Is = "pt-PT"
                        BrirobexComponents.MessageBox.Show("O tipo de moeda " + tipo + " nao existe na base de dados.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                End Select
                ' Reloading the table lets the navigator enable its items again, which is why the
                ' level 3 lock follows straight after.
                Me.TIPO_MOEDATableAdapter.Fill(Me.BrirobexDataSet.TIPO_MOEDA)
                If Principal.User_Level.Text.Substring(0, 1) = "3" Then
                    Me.TIPO_MOEDABindingNavigatorSaveItem.Enabled = False
                    Me.BindingNavigatorAddNewItem.Enabled = False
                    Me.BindingNavigatorDeleteItem.Enabled = False
                End If
                ' Returns here because the lock has already been applied; the lock below covers a
                ' search that found rows and a query that failed.
                Exit Sub
            End If
        Catch ex As Exception
            BrirobexComponents.MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


        ' Applied when the search found rows, as the filter changed the bound list and with it the
        ' navigator's item states.
        If Principal.User_Level.Text.Substring(0, 1) = "3" Then
            Me.TIPO_MOEDABindingNavigatorSaveItem.Enabled = False
            Me.BindingNavigatorAddNewItem.Enabled = False
            Me.BindingNavigatorDeleteItem.Enabled = False
        End If

    End Sub

    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        ' The refresh button drops any search filter by reloading the whole table.
        Me.TIPO_MOEDATableAdapter.Fill(Me.BrirobexDataSet.TIPO_MOEDA)

        If Principal.User_Level.Text.Substring(0, 1) = "3" Then
            Me.TIPO_MOEDABindingNavigatorSaveItem.Enabled = False
            Me.BindingNavigatorAddNewItem.Enabled = False
            Me.BindingNavigatorDeleteItem.Enabled = False
        End If

    End Sub

    Private Sub CódigoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CódigoToolStripMenuItem.Click

        ' Starts empty so that ToUpper below has a string to work on even when no language case
        ' matches.
        Dim tipoMoeda As String = ""

        Select Case My.Settings.idioma
            Case Is = "de-DE"
                tipoMoeda = InputBox("Introduza o código do tipo da moeda a localizar : ", "Brirobex")
            Case Is = "fr-FR"
                tipoMoeda = InputBox("Introduire le code du type de monnaie à chercher : ", "Brirobex")
            Case Is = "en-EN"
                tipoMoeda = InputBox("Please enter de currency type code : ", "Brirobex")
            Case Is = "pt-PT"
                tipoMoeda = InputBox("Introduza o código do tipo da moeda a localizar : ", "Brirobex")
        End Select

        ' Codes are searched in upper case, so an entry of "eur" is sent to the query as "EUR";
        ' the description and country searches send the text as typed.
        tipoMoeda = tipoMoeda.ToUpper()

        Try
            ' The matching rows replace the table's contents, and any exception from the query is
            ' caught below and shown to the user.
            Me.TIPO_MOEDATableAdapter.FillByCodigo(Me.BrirobexDataSet.TIPO_MOEDA, tipoMoeda)
            ' No rows means the code was not found; the message shows the upper-case value that
            ' was searched, then the full table is reloaded.
            If TIPO_MOEDADataGridView.RowCount < 1 Then
                Select Case My.Settings.idioma
                    Case Is = "de-DE"
                        BrirobexComponents.MessageBox.Show("O tipo de moeda com o código " + tipoMoeda + " nao existe na base de dados.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                    Case Is = "fr-FR"
                        BrirobexComponents.MessageBox.Show("Le type de monnaie avec le code " + tipoMoeda + " n'existe pas dans la base de données.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                    Case Is = "en-EN"
                        BrirobexComponents.MessageBox.Show("The currency type with the code " + tipoMoeda + " doesn't exist in the database.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                    Case Is = "pt-PT"
                        BrirobexComponents.MessageBox.Show("O tipo de moeda com o código " + tipoMoeda + " nao existe na base de dados.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                End Select
                Me.TIPO_MOEDATableAdapter.Fill(Me.BrirobexDataSet.TIPO_MOEDA)
                If Principal.User_Level.Text.Substring(0, 1) = "3" Then
                    Me.TIPO_MOEDABindingNavigatorSaveItem.Enabled = False
                    Me.BindingNavigatorAddNewItem.Enabled = False
                    Me.BindingNavigatorDeleteItem.Enabled = False
                End If
                ' Leaves before the lock at the end of the method, as the lock for this path has
                ' already been set.
                Exit Sub
            End If
        Catch ex As Exception
            BrirobexComponents.MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        ' Runs when rows were found or the query failed, and keeps level 3 without Save, Add and
        ' Delete.
        If Principal.User_Level.Text.Substring(0, 1) = "3" Then
            Me.TIPO_MOEDABindingNavigatorSaveItem.Enabled = False
            Me.BindingNavigatorAddNewItem.Enabled = False
            Me.BindingNavigatorDeleteItem.Enabled = False
        End If

    End Sub


    Private Sub PaísToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PaísToolStripMenuItem.Click

        ' Starts empty so that the query gets an empty country when no language case matches.
        Dim Pais As String = ""

        Select Case My.Settings.idioma
            Case Is = "de-DE"
                Pais = InputBox("Introduza o país da moeda a localizar : ", "Brirobex")
            Case Is = "fr-FR"
                Pais = InputBox("Introduire le pays de la monnaie à chercher : ", "Brirobex")
            Case Is = "en-EN"
                Pais = InputBox("Please enter the country of the currency to locate : ", "Brirobex")
            Case Is = "pt-PT"
                Pais = InputBox("Introduza o país da moeda a localizar : ", "Brirobex")
        End Select

        ' An exception from the query is reported to the user, as in the other searches.
        Try
            ' The country text goes to the query unchanged, with no change of case.
            Me.TIPO_MOEDATableAdapter.FillByPais(Me.BrirobexDataSet.TIPO_MOEDA, Pais)
            ' With no matching currency the user is told, the whole table is reloaded and, for
            ' level 3, the editing buttons are locked again.
            If TIPO_MOEDADataGridView.RowCount < 1 Then
                Select Case My.Settings.idioma
                    Case Is = "de-DE"
                        BrirobexComponents.MessageBox.Show("A moeda do país " + Pais + " nao existe na base de dados.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                    Case Is = "fr-FR"
                        BrirobexComponents.MessageBox.Show("La monnaie du pays " + Pais + " n'existe pas dans la base de données.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                    Case Is = "en-EN"
                        BrirobexComponents.MessageBox.Show("The currency of the country " + Pais + " doesn't exist in the database.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                    Case Is = "pt-PT"
                        BrirobexComponents.MessageBox.Show("A moeda do país " + Pais + " nao existe na base de dados.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                End Select
                Me.TIPO_MOEDATableAdapter.Fill(Me.BrirobexDataSet.TIPO_MOEDA)
                If Principal.User_Level.Text.Substring(0, 1) = "3" Then
                    Me.TIPO_MOEDABindingNavigatorSaveItem.Enabled = False
                    Me.BindingNavigatorAddNewItem.Enabled = False
                    Me.BindingNavigatorDeleteItem.Enabled = False
                End If
                Exit Sub
            End If
        Catch ex As Exception
            BrirobexComponents.MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        ' Applied when the country search returned rows or the query failed, in the same way as in
        ' the other two searches.
        If Principal.User_Level.Text.Substring(0, 1) = "3" Then
            Me.TIPO_MOEDABindingNavigatorSaveItem.Enabled = False
            Me.BindingNavigatorAddNewItem.Enabled = False
            Me.BindingNavigatorDeleteItem.Enabled = False
        End If

    End Sub

    Private Sub TIPO_MOEDADataGridView_CellClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles TIPO_MOEDADataGridView.CellClick
        ' Clicking a cell moves the current row, which can make the navigator enable its Delete
        ' item again, so the level 3 lock is set again on each click.
        If Principal.User_Level.Text.Substring(0, 1) = "3" Then
            Me.TIPO_MOEDABindingNavigatorSaveItem.Enabled = False
            Me.BindingNavigatorAddNewItem.Enabled = False
            Me.BindingNavigatorDeleteItem.Enabled = False
            Exit Sub
        End If
    End Sub

    Private Sub TIPO_MOEDADataGridView_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles TIPO_MOEDADataGridView.CellContentClick
        ' The same lock as in the cell click handler, for clicks on the contents of a cell.
        If Principal.User_Level.Text.Substring(0, 1) = "3" Then
            Me.TIPO_MOEDABindingNavigatorSaveItem.Enabled = False
            Me.BindingNavigatorAddNewItem.Enabled = False
            Me.BindingNavigatorDeleteItem.Enabled = False
            Exit Sub
        End If
    End Sub

    Private Sub TIPO_MOEDADataGridView_CellDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles TIPO_MOEDADataGridView.CellDoubleClick
        ' A double-click opens the current row in the detail panel; what may be done there depends
        ' on the user level.
        Select Case Principal.User_Level.Text.Substring(0, 1)
            ' Level 1 enters edit mode on the row already selected: Save and Cancel are the only
            ' buttons enabled, so Add, Delete, search and refresh cannot run while an edit is
            ' open.
            Case "1"
                'Desliga Grid
                TIPO_MOEDADataGridView.Visible = False

                'Foca Primeiro Campo
                CodigoTextBox.Focus()

                'Liga Botão Save
                TIPO_MOEDABindingNavigatorSaveItem.Enabled = True
                'Desliga Botão Novo
                BindingNavigatorAddNewItem.Enabled = False

                'Desliga Botão Apaga
                BindingNavigatorDeleteItem.Enabled = False

                'Desliga Botão Seleccionar
                ToolStripDropDownButton1.Enabled = False

                'Desliga Botão Refresh
                ToolStripButton1.Enabled = False

                'Liga Botão Cancelar
                ToolStripButton2.Enabled = True

            ' Level 2 enters edit mode the same way as level 1.
            Case "2"
                'Desliga Grid
                TIPO_MOEDADataGridView.Visible = False

                'Foca Primeiro Campo
                CodigoTextBox.Focus()

                'Liga Botão Save
                TIPO_MOEDABindingNavigatorSaveItem.Enabled = True
                'Desliga Botão Novo
                BindingNavigatorAddNewItem.Enabled = False

                'Desliga Botão Apaga
                BindingNavigatorDeleteItem.Enabled = False

                'Desliga Botão Seleccionar
                ToolStripDropDownButton1.Enabled = False

                'Desliga Botão Refresh
                ToolStripButton1.Enabled = False

                'Liga Botão Cancelar
                ToolStripButton2.Enabled = True


            ' Level 3 gets a view-only panel: every editing button is off, and Cancel is the only
            ' way back to the grid.
            Case "3"
                'Desliga Botão Save
                TIPO_MOEDABindingNavigatorSaveItem.Enabled = False

                'Desliga Botão Novo
                BindingNavigatorAddNewItem.Enabled = False

                'Desliga Botão Apaga
                BindingNavigatorDeleteItem.Enabled = False

                'Desliga Botão Seleccionar
                ToolStripDropDownButton1.Enabled = False

                'Desliga Botão Refresh
                ToolStripButton1.Enabled = False

                'Liga Botão Cancelar
                ToolStripButton2.Enabled = True

                'Desliga Grid
                TIPO_MOEDADataGridView.Visible = False

                'Só leitura nas caixas de texto
                Me.CodigoTextBox.ReadOnly = True
                ' Each detail text box is made read-only so the bound row cannot be changed from
                ' the panel.
                Me.DescricaoTextBox.ReadOnly = True
                Me.PaisTextBox.ReadOnly = True
                Me.BandeiraTextBox.ReadOnly = True
                Me.CambioTextBox.ReadOnly = True

                ' Gives focus to the form itself rather than to a text box, as none of the boxes
                ' can be edited.
                Me.Focus()

        End Select

    End Sub


    ''' <summary>
    ''' This handler only switches the form into edit mode; the navigator's own Add item adds the
    ''' new row to the binding source, and the bound text boxes show it.
    ''' </summary>
    Private Sub BindingNavigatorAddNewItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BindingNavigatorAddNewItem.Click
        'Desliga Grid
        TIPO_MOEDADataGridView.Visible = False

        'Foca Primeiro Campo
        CodigoTextBox.Focus()

        'Liga Botão Save
        TIPO_MOEDABindingNavigatorSaveItem.Enabled = True

        'Desliga Botão Novo
        BindingNavigatorAddNewItem.Enabled = False

        'Desliga Botão Apaga
        BindingNavigatorDeleteItem.Enabled = False

        'Desliga Botão Seleccionar
        ToolStripDropDownButton1.Enabled = False

        'Desliga Botão Refresh
        ToolStripButton1.Enabled = False

        'Liga Botão Cancelar
        ToolStripButton2.Enabled = True

    End Sub

    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click

        ' Cancel returns to browse mode by the user's level; a level not matched here leaves the
        ' form as it is.
        Select Case Principal.User_Level.Text.Substring(0, 1)
            Case "1"
                ' CancelEdit drops the changes not yet committed on the current row, and a row
                ' just added and not yet committed is removed, so nothing from it reaches the next
                ' Save.
                Me.TIPO_MOEDABindingSource.CancelEdit()

                'Torna visivél a DataGrid
                TIPO_MOEDADataGridView.Visible = True

                'Desliga Botão Save
                TIPO_MOEDABindingNavigatorSaveItem.Enabled = False

                'Liga Botão Novo
                BindingNavigatorAddNewItem.Enabled = True

                'Liga Botão Apaga
                BindingNavigatorDeleteItem.Enabled = True

                'Liga Botão Seleccionar
                ToolStripDropDownButton1.Enabled = True

                'Liga Botão Refresh
                ToolStripButton1.Enabled = True

                'Desliga Botão Cancelar
                ToolStripButton2.Enabled = False

                'FOCO na DataGrid
                TIPO_MOEDADataGridView.Focus()

            ' Level 2 returns to browse mode with the same steps and buttons as level 1.
            Case "2"
                Me.TIPO_MOEDABindingSource.CancelEdit()

                'Torna visivél a DataGrid
                TIPO_MOEDADataGridView.Visible = True

                'Desliga Botão Save
                TIPO_MOEDABindingNavigatorSaveItem.Enabled = False

                'Liga Botão Novo
                BindingNavigatorAddNewItem.Enabled = True

                'Liga Botão Apaga
                BindingNavigatorDeleteItem.Enabled = True

                'Liga Botão Seleccionar
                ToolStripDropDownButton1.Enabled = True

                'Liga Botão Refresh
                ToolStripButton1.Enabled = True

                'Desliga Botão Cancelar
                ToolStripButton2.Enabled = False

                'FOCO na DataGrid
                TIPO_MOEDADataGridView.Focus()

            ' Level 3 goes back to the grid with Add and Delete still off, while search and
            ' refresh are enabled again.
            Case "3"
                Me.TIPO_MOEDABindingSource.CancelEdit()

                'Torna visivél a DataGrid
                TIPO_MOEDADataGridView.Visible = True

                'Desliga Botão Save
                TIPO_MOEDABindingNavigatorSaveItem.Enabled = False

                'Desliga Botão Novo
                BindingNavigatorAddNewItem.Enabled = False

                'Desliga Botão Apaga
                BindingNavigatorDeleteItem.Enabled = False

                'Liga Botão Seleccionar
                ToolStripDropDownButton1.Enabled = True

                'Liga Botão Refresh
                ToolStripButton1.Enabled = True

                'Desliga Botão Cancelar
                ToolStripButton2.Enabled = False

                'FOCO na DataGrid
                TIPO_MOEDADataGridView.Focus()

        End Select


    End Sub

    Private Sub TIPO_MOEDABindingNavigator_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TIPO_MOEDABindingNavigator.KeyDown
        ' F2 on the navigator opens a new row for levels 1 and 2, as it does on the form.
        Select Case Principal.User_Level.Text.Substring(0, 1)
            Case "1"
                If e.KeyCode = Keys.F2 Then
                    Call Me.BindingNavigatorAddNewItem.PerformClick()
                End If

            Case "2"
                If e.KeyCode = Keys.F2 Then
                    Call Me.BindingNavigatorAddNewItem.PerformClick()
                End If

            Case "3"

        End Select
    End Sub

    Private Sub TIPO_MOEDADataGridView_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TIPO_MOEDADataGridView.KeyDown
        ' F2 in the grid opens a new row for levels 1 and 2; level 3 ignores it.
        Select Case Principal.User_Level.Text.Substring(0, 1)
            Case "1"
                If e.KeyCode = Keys.F2 Then
                    Call Me.BindingNavigatorAddNewItem.PerformClick()
                End If

            Case "2"
                If e.KeyCode = Keys.F2 Then
                    Call Me.BindingNavigatorAddNewItem.PerformClick()
                End If

            Case "3"

        End Select
    End Sub

    Private Sub TIPO_MOEDABindingNavigator_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles TIPO_MOEDABindingNavigator.MouseHover
        ' Hovering over the navigator applies the level 3 lock again, in case any event since the
        ' last check has enabled Save, Add or Delete.
        If Principal.User_Level.Text.Substring(0, 1) = "3" Then
            Me.TIPO_MOEDABindingNavigatorSaveItem.Enabled = False
            Me.BindingNavigatorAddNewItem.Enabled = False
            Me.BindingNavigatorDeleteItem.Enabled = False
        End If
    End Sub
End Class
