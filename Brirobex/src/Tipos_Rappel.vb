''' <summary>
''' Windows Forms screen for browsing, adding, editing, deleting and searching the TIPO_RAPPEL rows
''' of BrirobexDataSet through a bound grid, a BindingNavigator and text boxes. Every handler reads
''' the first character of Principal.User_Level.Text as the access level: levels 1 and 2 may add,
''' edit, save and delete, while level 3 only views, so its add, delete and save items are disabled
''' again after every fill, click and hover. Double-click and add hide the grid and switch to an
''' edit state; save or cancel return to the grid. The search menu items refill the same table
''' through parameterised TableAdapter queries and reload all rows when nothing matches.
''' </summary>
Public Class Tipos_Rappel

    ''' <summary>
    ''' Commits the row being edited and writes it to the database, then returns to the browse
    ''' state. Validate pushes a pending text box value into its binding, and EndEdit commits the
    ''' current row into the DataTable. Update then sends that DataTable's inserts, updates and
    ''' deletes. If EndEdit were skipped, a row still in edit would not yet be marked as changed, so
    ''' Update would not write it.
    ''' </summary>
    Private Sub TIPO_RAPPELBindingNavigatorSaveItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TIPO_RAPPELBindingNavigatorSaveItem.Click
        Me.Validate()
        Me.TIPO_RAPPELBindingSource.EndEdit()
        Me.TIPO_RAPPELTableAdapter.Update(Me.BrirobexDataSet.TIPO_RAPPEL)
        ' The grid was hidden by add or double-click, so showing it again marks the end of the
        ' edit state.
        Me.TIPO_RAPPELDataGridView.Visible = True
        ' Levels 1 and 2 get the same browse state: add, delete, reload and search are enabled,
        ' while Save and the cancel button are disabled until the next edit. Level 3 only has its
        ' three edit items disabled again. For any other first character, no case matches and the
        ' buttons stay as they were.
        Select Case Principal.User_Level.Text.Substring(0, 1)
            Case "1"
                Me.BindingNavigatorAddNewItem.Enabled = True
                Me.BindingNavigatorDeleteItem.Enabled = True
                Me.ToolStripButton1.Enabled = True
                Me.ToolStripButton2.Enabled = False
                Me.ToolStripDropDownButton1.Enabled = True
                Me.TIPO_RAPPELBindingNavigatorSaveItem.Enabled = False
                Me.TIPO_RAPPELDataGridView.Focus()
            Case "2"
                Me.BindingNavigatorAddNewItem.Enabled = True
                Me.BindingNavigatorDeleteItem.Enabled = True
                Me.ToolStripButton1.Enabled = True
                Me.ToolStripButton2.Enabled = False
                Me.ToolStripDropDownButton1.Enabled = True
                Me.TIPO_RAPPELBindingNavigatorSaveItem.Enabled = False
                Me.TIPO_RAPPELDataGridView.Focus()
            Case "3"
                Me.TIPO_RAPPELBindingNavigatorSaveItem.Enabled = False
                Me.BindingNavigatorAddNewItem.Enabled = False
                Me.BindingNavigatorDeleteItem.Enabled = False
        End Select
    End Sub

    Private Sub Tipos_Rappel_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Writes one log line in the form "user : short date - long time @ form title - FECHAR"
        ' before the form closes.
        Call Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - FECHAR")
        Principal.Refresh()
    End Sub

    ''' <summary>
    ''' F2 starts a new record for levels 1 and 2 by clicking the add item, which runs its own
    ''' handler below. Level 3 ignores the key. The grid and navigator have matching KeyDown
    ''' handlers, so F2 also works when one of them has focus.
    ''' </summary>
    Private Sub Tipos_Rappel_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case Principal.User_Level.Text.Substring(0, 1)
            Case "1"
                Select Case e.KeyCode
                    Case Keys.F2
                        Me.BindingNavigatorAddNewItem.PerformClick()
                End Select
            Case "2"
                Select Case e.KeyCode
                    Case Keys.F2
                        Me.BindingNavigatorAddNewItem.PerformClick()
                End Select
            Case "3"
        End Select
    End Sub

    ''' <summary>
    ''' Loads every TIPO_RAPPEL row into the dataset when the form opens and locks the edit items
    ''' for level 3.
    ''' </summary>
    Private Sub Tipos_Rappel_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.WindowState = FormWindowState.Normal
        Principal.Refresh()

        ' Fill brings in the full table; the search handlers below replace this content with
        ' filtered rows and then call Fill again when a search finds nothing.
        Me.TIPO_RAPPELTableAdapter.Fill(Me.BrirobexDataSet.TIPO_RAPPEL)

        ' A BindingNavigator sets the enabled state of its standard add and delete items itself as
        ' the bound list changes. For that reason, level 3 disables them after each fill here and
        ' in the other handlers, not once only.
        If Principal.User_Level.Text.Substring(0, 1) = "3" Then
            Me.TIPO_RAPPELBindingNavigatorSaveItem.Enabled = False
            Me.BindingNavigatorAddNewItem.Enabled = False
            Me.BindingNavigatorDeleteItem.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Runs after the navigator's own add item has appended a new row to the binding source. It
    ''' hides the grid and switches to the edit state, so the text boxes show that new row. Save and
    ''' the cancel button become the only ways out, because add, delete, reload and the search
    ''' drop-down are disabled.
    ''' </summary>
    Private Sub BindingNavigatorAddNewItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BindingNavigatorAddNewItem.Click
        Me.TIPO_RAPPELDataGridView.Visible = False
        Me.BindingNavigatorAddNewItem.Enabled = False
        Me.BindingNavigatorDeleteItem.Enabled = False
        Me.TIPO_RAPPELBindingNavigatorSaveItem.Enabled = True
        Me.ToolStripButton1.Enabled = False
        Me.ToolStripButton2.Enabled = True
        Me.ToolStripDropDownButton1.Enabled = False
        ' Focus goes to the code box so the user can type the new row's code straight away.
        Me.CodigoTextBox.Focus()
    End Sub

    ''' <summary>
    ''' The navigator's delete removes the row from the DataTable only, so this enables Save, which
    ''' writes the deletion. Level 3 never gets here, as its delete button stays disabled.
    ''' </summary>
    Private Sub BindingNavigatorDeleteItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BindingNavigatorDeleteItem.Click
        Me.TIPO_RAPPELBindingNavigatorSaveItem.Enabled = True
    End Sub


    ''' <summary>
    ''' Clicking a cell moves the current position, and the navigator may re-enable its items, so
    ''' level 3 disables them again.
    ''' </summary>
    Private Sub TIPO_RAPPELDataGridView_CellClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles TIPO_RAPPELDataGridView.CellClick
        If Principal.User_Level.Text.Substring(0, 1) = "3" Then
            Me.TIPO_RAPPELBindingNavigatorSaveItem.Enabled = False
            Me.BindingNavigatorAddNewItem.Enabled = False
            Me.BindingNavigatorDeleteItem.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Double-clicking a row opens it in the text boxes. Levels 1 and 2 get the same editable state
    ''' as after add, with Save enabled. Level 3 sees the row with its four text boxes set to
    ''' read-only and Save still disabled. The cancel button then takes any level back to the grid.
    ''' </summary>
    Private Sub TIPO_RAPPELDataGridView_CellDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles TIPO_RAPPELDataGridView.CellDoubleClick
        Select Case Principal.User_Level.Text.Substring(0, 1)
            Case "1"
                'CODIGO DA OPERACAO
                Me.TIPO_RAPPELDataGridView.Visible = False
                ' Focus goes to the code box for levels 1 and 2, while for level 3 it goes to the
                ' form itself, since its boxes are read-only.
                Me.CodigoTextBox.Focus()
                Me.BindingNavigatorAddNewItem.Enabled = False
                Me.BindingNavigatorDeleteItem.Enabled = False
                Me.TIPO_RAPPELBindingNavigatorSaveItem.Enabled = True
                Me.ToolStripButton1.Enabled = False
                Me.ToolStripButton2.Enabled = True
                Me.ToolStripDropDownButton1.Enabled = False
            Case "2"
                'CODIGO DA OPERACAO
                Me.TIPO_RAPPELDataGridView.Visible = False
                Me.CodigoTextBox.Focus()
                Me.BindingNavigatorAddNewItem.Enabled = False
                Me.BindingNavigatorDeleteItem.Enabled = False
                Me.TIPO_RAPPELBindingNavigatorSaveItem.Enabled = True
                Me.ToolStripButton1.Enabled = False
                Me.ToolStripButton2.Enabled = True
                Me.ToolStripDropDownButton1.Enabled = False
            ' Level 3 still enables the cancel button, because it is the only control that brings
            ' the grid back from this view.
            Case "3"
                'CODIGO DA OPERACAO
                Me.TIPO_RAPPELBindingNavigatorSaveItem.Enabled = False
                Me.BindingNavigatorAddNewItem.Enabled = False
                Me.BindingNavigatorDeleteItem.Enabled = False
                Me.TIPO_RAPPELDataGridView.Visible = False
                Me.ToolStripButton1.Enabled = False
                Me.ToolStripButton2.Enabled = True
                Me.ToolStripDropDownButton1.Enabled = False
                ' Makes the four bound fields read-only, so a level 3 user cannot change the row
                ' shown.
                Me.CodigoTextBox.ReadOnly = True
                Me.Limite_InfTextBox.ReadOnly = True
                Me.Limite_SupTextBox.ReadOnly = True
                Me.DescontoTextBox.ReadOnly = True
                Me.Focus()
        End Select
    End Sub

    ''' <summary>
    ''' Leaves the edit state without saving. BindingSource.CancelEdit throws away uncommitted
    ''' changes to the current row; for a row just created by add and not yet committed, it removes
    ''' that row. For levels 1 and 2, the grid returns with add, delete, reload and search enabled.
    ''' Level 3 gets the grid, reload and search back, but its edit items stay disabled.
    ''' </summary>
    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        Select Case Principal.User_Level.Text.Substring(0, 1)
            Case "1"
                'CANCELAR OPERACAO
                Me.TIPO_RAPPELBindingSource.CancelEdit()
                ' Showing the grid and giving it focus makes the view match the browse state set
                ' by save.
                Me.TIPO_RAPPELDataGridView.Visible = True
                Me.BindingNavigatorAddNewItem.Enabled = True
                Me.BindingNavigatorDeleteItem.Enabled = True
                Me.ToolStripButton1.Enabled = True
                Me.ToolStripButton2.Enabled = False
                Me.ToolStripDropDownButton1.Enabled = True
                Me.TIPO_RAPPELBindingNavigatorSaveItem.Enabled = False
                Me.TIPO_RAPPELDataGridView.Focus()
            Case "2"
                'CANCELAR OPERACAO
                Me.TIPO_RAPPELBindingSource.CancelEdit()
                Me.TIPO_RAPPELDataGridView.Visible = True
                Me.BindingNavigatorAddNewItem.Enabled = True
                Me.BindingNavigatorDeleteItem.Enabled = True
                Me.ToolStripButton1.Enabled = True
                Me.ToolStripButton2.Enabled = False
                Me.ToolStripDropDownButton1.Enabled = True
                Me.TIPO_RAPPELBindingNavigatorSaveItem.Enabled = False
                Me.TIPO_RAPPELDataGridView.Focus()
            Case "3"
                'CANCELAR OPERACAO
                Me.TIPO_RAPPELBindingSource.CancelEdit()
                ' Unlike levels 1 and 2, level 3 keeps Save, add and delete disabled here, and
                ' only reload and the search drop-down come back.
                Me.TIPO_RAPPELDataGridView.Visible = True
                Me.TIPO_RAPPELBindingNavigatorSaveItem.Enabled = False
                Me.BindingNavigatorAddNewItem.Enabled = False
                Me.BindingNavigatorDeleteItem.Enabled = False
                Me.ToolStripButton1.Enabled = True
                Me.ToolStripButton2.Enabled = False
                Me.ToolStripDropDownButton1.Enabled = True
                Me.TIPO_RAPPELDataGridView.Focus()
        End Select
    End Sub

    ''' <summary>
    ''' Asks for a rappel code and loads only the matching rows. The prompt language follows
    ''' My.Settings.idioma. If that setting is not one of the four listed, no prompt appears and
    ''' CODIGO stays empty. A cancelled prompt also returns an empty string. In both cases the query
    ''' runs with an empty code.
    ''' </summary>
    Private Sub CódigoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CódigoToolStripMenuItem.Click
        Dim CONT As Integer
        Dim CODIGO As String = ""
        Select Case My.Settings.idioma
            Case "de-DE"
                CODIGO = InputBox("Introduza o código do rappel a localizar : ", "Brirobex")
            Case "fr-FR"
                CODIGO = InputBox("Introduire le code de rappel a chercher : ", "Brirobex")
            Case "en-EN"
                CODIGO = InputBox("Please enter the rappel code : ", "Brirobex")
            Case "pt-PT"
                CODIGO = InputBox("Introduza o código do rappel a localizar : ", "Brirobex")
            Case Else
        End Select
        Try
            ' FillByCodigo loads the result of the code query into the same TIPO_RAPPEL table the
            ' grid is bound to, so the grid then shows only those rows.
            Me.TIPO_RAPPELTableAdapter.FillByCodigo(Me.BrirobexDataSet.TIPO_RAPPEL, CODIGO)
            ' The grid's row count measures the result: 0 means no match, and anything else leaves
            ' the filtered rows on screen.
            CONT = Me.TIPO_RAPPELDataGridView.RowCount
            If CONT < 1 Then
                Select Case My.Settings.idioma
                    Case "de-DE"
                        BrirobexComponents.MessageBox.Show("O rappel com o código " & CODIGO & " nao existe na base de dados.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Case "fr-FR"
                        BrirobexComponents.MessageBox.Show("Le rappel avec le code " & CODIGO & " n'existe pas dans la base de données.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Case "en-EN"
                        BrirobexComponents.MessageBox.Show("The rappel with the code " & CODIGO & " doesn't exist in the database.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Case "pt-PT"
                        BrirobexComponents.MessageBox.Show("O rappel com o código " & CODIGO & " nao existe na base de dados.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Case Else
                End Select
                ' When nothing matches, the user is told, then the full table is loaded again so
                ' the grid is not left empty. Exit Sub skips the check after the Try.
                Me.TIPO_RAPPELTableAdapter.Fill(Me.BrirobexDataSet.TIPO_RAPPEL)
                If Principal.User_Level.Text.Substring(0, 1) = "3" Then
                    Me.TIPO_RAPPELBindingNavigatorSaveItem.Enabled = False
                    Me.BindingNavigatorAddNewItem.Enabled = False
                    Me.BindingNavigatorDeleteItem.Enabled = False
                End If
                Exit Sub
            End If
        Catch ex As System.Exception
            BrirobexComponents.MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ' If the search threw, CONT is still 0. The exception is shown, and neither this block nor
        ' the reload runs, so the table keeps what it held before.
        If CONT >= 1 Then
            If Principal.User_Level.Text.Substring(0, 1) = "3" Then
                Me.TIPO_RAPPELBindingNavigatorSaveItem.Enabled = False
                Me.BindingNavigatorAddNewItem.Enabled = False
                Me.BindingNavigatorDeleteItem.Enabled = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Searches for an exact discount value. The answer is converted to Double using the current
    ''' culture: in a pt-PT culture "2,5" gives 2.5. A cancelled or non-numeric answer ends the
    ''' search. If the language is not in the list, taxa stays 0.
    ''' </summary>
    Private Sub DescontoToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DescontoToolStripMenuItem1.Click
        Dim taxa As Double
        Dim CONT As Integer
        Dim taxaText As String = Nothing
        Select Case My.Settings.idioma
            Case "de-DE"
                taxaText = InputBox("Introduza o valor exacto da taxa de desconto a localizar : ", "Brirobex")
            Case "fr-FR"
                taxaText = InputBox("Introduire le valeur exacte du taux de réduction a chercher : ", "Brirobex")
            Case "en-EN"
                taxaText = InputBox("Please enter the exact value of the discount tax : ", "Brirobex")
            Case "pt-PT"
                taxaText = InputBox("Introduza o valor exacto da taxa de desconto a localizar : ", "Brirobex")
            Case Else
        End Select
        ' Double.TryParse fails on the empty string that a cancelled prompt returns, so the method
        ' ends there. It also fails on text such as "abc" or "5%", and the method ends without a
        ' message.
        If taxaText IsNot Nothing AndAlso Not Double.TryParse(taxaText, taxa) Then
            Exit Sub
        End If
        Try
            ' FillByDescIgual receives the parsed number, for example 2.5, and loads only rows
            ' whose discount equals it.
            Me.TIPO_RAPPELTableAdapter.FillByDescIgual(Me.BrirobexDataSet.TIPO_RAPPEL, taxa)
            CONT = Me.TIPO_RAPPELDataGridView.RowCount
            If CONT < 1 Then
                Select Case My.Settings.idioma
                    Case "de-DE"
                        ' taxa is a Double here, so the message shows it in the current culture's
                        ' format. For example, 2.5 shows as "2,5%" under pt-PT.
                        BrirobexComponents.MessageBox.Show("O rappel com o desconto de " & taxa & "% nao existe na base de dados.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Case "fr-FR"
                        BrirobexComponents.MessageBox.Show("Le rappel avec la réduction de " & taxa & "% n'existe pas dans la base de données.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Case "en-EN"
                        BrirobexComponents.MessageBox.Show("The rappel with discount of " & taxa & "% doesn't exist in the database.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Case "pt-PT"
                        BrirobexComponents.MessageBox.Show("O rappel com o desconto de " & taxa & "% nao existe na base de dados.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Case Else
                End Select
                ' A search that finds nothing reloads all rows, as the code search does, and
                ' reapplies the level 3 lock.
                Me.TIPO_RAPPELTableAdapter.Fill(Me.BrirobexDataSet.TIPO_RAPPEL)
                If Principal.User_Level.Text.Substring(0, 1) = "3" Then
                    Me.TIPO_RAPPELBindingNavigatorSaveItem.Enabled = False
                    Me.BindingNavigatorAddNewItem.Enabled = False
                    Me.BindingNavigatorDeleteItem.Enabled = False
                End If
                Exit Sub
            End If
        Catch ex As System.Exception
            BrirobexComponents.MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        If CONT >= 1 Then
            If Principal.User_Level.Text.Substring(0, 1) = "3" Then
                Me.TIPO_RAPPELBindingNavigatorSaveItem.Enabled = False
                Me.BindingNavigatorAddNewItem.Enabled = False
                Me.BindingNavigatorDeleteItem.Enabled = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Searches for discounts below the value entered. CDbl sits inside the Try, so an empty answer
    ''' is ignored, a non-numeric one is shown as an error, and the table is left unchanged.
    ''' </summary>
    Private Sub DescontoToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DescontoToolStripMenuItem2.Click
        Dim CONT As Integer
        Dim taxa As String = ""
        Select Case My.Settings.idioma
            Case "de-DE"
                taxa = InputBox("Localizar rappel com taxa de desconto inferior a : ", "Brirobex")
            Case "fr-FR"
                taxa = InputBox("Localiser le rappel avec le taux inférieure à : ", "Brirobex")
            Case "en-EN"
                taxa = InputBox("Search rappel with a discount tax lower than : ", "Brirobex")
            Case "pt-PT"
                taxa = InputBox("Localizar rappel com taxa de desconto inferior a : ", "Brirobex")
            Case Else
        End Select
        Try
            ' CDbl converts the typed text using the current culture, and FillByDescMenor loads
            ' the rows with a lower discount. For example, "5" loads rows whose discount is below
            ' 5.
            Me.TIPO_RAPPELTableAdapter.FillByDescMenor(Me.BrirobexDataSet.TIPO_RAPPEL, CDbl(taxa))
            ' A row count of 0 means no discount is below the value, so the message and a full
            ' reload follow.
            CONT = Me.TIPO_RAPPELDataGridView.RowCount
            If CONT < 1 Then
                Select Case My.Settings.idioma
                    Case "de-DE"
                        BrirobexComponents.MessageBox.Show("O rappel com a taxa de desconto inferior a " & taxa & "% nao existe na base de dados.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Case "fr-FR"
                        BrirobexComponents.MessageBox.Show("Le rappel avec le taux inférieure à " & taxa & "% n'existe pas dans la base de données.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Case "en-EN"
                        BrirobexComponents.MessageBox.Show("The rappel with a discount tax lower than " & taxa & "% doesn't exist in the database.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Case "pt-PT"
                        BrirobexComponents.MessageBox.Show("O rappel com a taxa de desconto inferior a " & taxa & "% nao existe na base de dados.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Case Else
                End Select
                Me.TIPO_RAPPELTableAdapter.Fill(Me.BrirobexDataSet.TIPO_RAPPEL)
                If Principal.User_Level.Text.Substring(0, 1) = "3" Then
                    Me.TIPO_RAPPELBindingNavigatorSaveItem.Enabled = False
                    Me.BindingNavigatorAddNewItem.Enabled = False
                    Me.BindingNavigatorDeleteItem.Enabled = False
                End If
                Exit Sub
            End If
        Catch ex As System.Exception
            ' The empty-text check keeps a cancelled prompt silent. Any other failure, including
            ' text that CDbl cannot convert, is shown to the user, and the grid keeps its previous
            ' rows.
            If taxa <> "" Then BrirobexComponents.MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        If CONT >= 1 Then
            If Principal.User_Level.Text.Substring(0, 1) = "3" Then
                Me.TIPO_RAPPELBindingNavigatorSaveItem.Enabled = False
                Me.BindingNavigatorAddNewItem.Enabled = False
                Me.BindingNavigatorDeleteItem.Enabled = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Searches for discounts above the value entered, through FillByDescMaior, with the same flow
    ''' as the lower-than search. A language outside the list or a cancelled prompt leaves taxa
    ''' empty, so CDbl throws and the error is not shown. Text that cannot be converted produces an
    ''' error message. In both cases the grid keeps its rows.
    ''' </summary>
    Private Sub DescontoToolStripMenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DescontoToolStripMenuItem3.Click
        Dim CONT As Integer
        Dim taxa As String = ""
        Select Case My.Settings.idioma
            Case "de-DE"
                taxa = InputBox("Localizar rappel com taxa de desconto superior a : ", "Brirobex")
            Case "fr-FR"
                taxa = InputBox("Localiser le rappel avec le taux supérieur à : ", "Brirobex")
            Case "en-EN"
                taxa = InputBox("Search rappel with a discount tax upper than : ", "Brirobex")
            Case "pt-PT"
                taxa = InputBox("Localizar rappel com taxa de desconto superior a : ", "Brirobex")
            Case Else
        End Select
        Try
            ' For example, "10" loads only the rows whose discount is greater than 10, and the
            ' message on no match shows the text exactly as typed.
            Me.TIPO_RAPPELTableAdapter.FillByDescMaior(Me.BrirobexDataSet.TIPO_RAPPEL, CDbl(taxa))
            CONT = Me.TIPO_RAPPELDataGridView.RowCount
            If CONT < 1 Then
                Select Case My.Settings.idioma
                    Case "de-DE"
                        BrirobexComponents.MessageBox.Show("O rappel com a taxa de desconto superior a " & taxa & "% nao existe na base de dados.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Case "fr-FR"
                        BrirobexComponents.MessageBox.Show("Le rappel avec le taux supérieur à " & taxa & "% n'existe pas dans la base de données.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Case "en-EN"
                        BrirobexComponents.MessageBox.Show("The rappel with a discount tax upper than " & taxa & "% doesn't exist in the database.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Case "pt-PT"
                        BrirobexComponents.MessageBox.Show("O rappel com a taxa de desconto superior a " & taxa & "% nao existe na base de dados.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Case Else
                End Select
                Me.TIPO_RAPPELTableAdapter.Fill(Me.BrirobexDataSet.TIPO_RAPPEL)
                If Principal.User_Level.Text.Substring(0, 1) = "3" Then
                    Me.TIPO_RAPPELBindingNavigatorSaveItem.Enabled = False
                    Me.BindingNavigatorAddNewItem.Enabled = False
                    Me.BindingNavigatorDeleteItem.Enabled = False
                End If
                Exit Sub
            End If
        Catch ex As System.Exception
            ' An empty answer is treated as a cancelled prompt and skipped; other errors are shown
            ' with their message.
            If taxa <> "" Then BrirobexComponents.MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        If CONT >= 1 Then
            If Principal.User_Level.Text.Substring(0, 1) = "3" Then
                Me.TIPO_RAPPELBindingNavigatorSaveItem.Enabled = False
                Me.BindingNavigatorAddNewItem.Enabled = False
                Me.BindingNavigatorDeleteItem.Enabled = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Clears any search by loading every row again, then locks the edit items again for level 3,
    ''' because the fill can re-enable them.
    ''' </summary>
    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        Me.TIPO_RAPPELTableAdapter.Fill(Me.BrirobexDataSet.TIPO_RAPPEL)
        If Principal.User_Level.Text.Substring(0, 1) = "3" Then
            Me.TIPO_RAPPELBindingNavigatorSaveItem.Enabled = False
            Me.BindingNavigatorAddNewItem.Enabled = False
            Me.BindingNavigatorDeleteItem.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Gives F2 the same add shortcut when the navigator strip has keyboard focus, for levels 1 and
    ''' 2 only.
    ''' </summary>
    Private Sub TIPO_RAPPELBindingNavigator_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TIPO_RAPPELBindingNavigator.KeyDown
        Select Case Principal.User_Level.Text.Substring(0, 1)
            Case "1"
                Select Case e.KeyCode
                    Case Keys.F2
                        Me.BindingNavigatorAddNewItem.PerformClick()
                End Select
            Case "2"
                Select Case e.KeyCode
                    Case Keys.F2
                        Me.BindingNavigatorAddNewItem.PerformClick()
                End Select
            Case "3"
        End Select
    End Sub
    ''' <summary>
    ''' Gives F2 the same add shortcut when the grid has focus. Level 3 presses do nothing.
    ''' </summary>
    Private Sub TIPO_RAPPELDataGridView_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TIPO_RAPPELDataGridView.KeyDown
        Select Case Principal.User_Level.Text.Substring(0, 1)
            Case "1"
                Select Case e.KeyCode
                    Case Keys.F2
                        Me.BindingNavigatorAddNewItem.PerformClick()
                End Select
            Case "2"
                Select Case e.KeyCode
                    Case Keys.F2
                        Me.BindingNavigatorAddNewItem.PerformClick()
                End Select
            Case "3"
        End Select
    End Sub
    ''' <summary>
    ''' Opens a Lista_Tipos_Rappel child form through Principal.AddChildForm, after adding one to
    ''' Principal.m_ChildFormNumber.
    ''' </summary>
    Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click
        Principal.m_ChildFormNumber += 1
        Principal.AddChildForm(Of Lista_Tipos_Rappel)(sender, True, Nothing)
    End Sub

    ''' <summary>
    ''' Hovering over the navigator runs the level 3 lock once more, catching any state where the
    ''' navigator has re-enabled its add or delete item since the last fill or click.
    ''' </summary>
    Private Sub TIPO_RAPPELBindingNavigator_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles TIPO_RAPPELBindingNavigator.MouseHover
        If Principal.User_Level.Text.Substring(0, 1) = "3" Then
            Me.TIPO_RAPPELBindingNavigatorSaveItem.Enabled = False
            Me.BindingNavigatorAddNewItem.Enabled = False
            Me.BindingNavigatorDeleteItem.Enabled = False
        End If
    End Sub
End Class
