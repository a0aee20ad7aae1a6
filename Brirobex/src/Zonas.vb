''' <summary>
''' Gives a window for browsing, searching, adding, editing and deleting zone rows in the ZONAS
''' table of a typed dataset, shown in a grid that hides to reveal the detail fields bound to the
''' same binding source. The form switches between a browse state and an edit state: entering edit
''' hides the grid and enables save and ToolStripButton2, while saving or ToolStripButton2 shows the
''' grid again and restores the other buttons. Rights come from the first character of
''' Principal.User_Level.Text, where level 3 is read-only, so many handlers disable save, add and
''' delete again after reloads and clicks. Searches by code or description refill the table with a
''' filtered query and reload the full table when nothing matches. Closing appends a line to the
''' log.
''' </summary>
Public Class Zonas

    Private Sub ZONASBindingNavigatorSaveItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ZONASBindingNavigatorSaveItem.Click
        ' Validate pushes the focused control's pending value into the binding, EndEdit commits
        ' the current row into the dataset, and Update then writes the dataset's added, changed
        ' and deleted rows; without the first two steps the last typed edit would not reach
        ' Update.
        Try
            Me.Validate()
            Me.ZONASBindingSource.EndEdit()
            Me.ZONASTableAdapter.Update(Me.BrirobexDataSet.ZONAS)
        Catch
            BrirobexComponents.MessageBox.Show("Erro ao gravar a zona!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End Try

        ' After a successful save the buttons return to the same browse state that
        ' ToolStripButton2 sets for levels 1 and 2.
        Me.ZONASBindingNavigatorSaveItem.Enabled = False
        Me.BindingNavigatorAddNewItem.Enabled = True
        Me.BindingNavigatorDeleteItem.Enabled = True
        Me.ToolStripDropDownButton1.Enabled = True
        Me.ToolStripButton1.Enabled = True
        Me.ToolStripButton2.Enabled = False

        Me.ZONASDataGridView.Visible = True

        ZONASDataGridView.Focus()

 
    End Sub

    Private Sub Zonas_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Dim Log As String
        ' Builds a line such as "user : short date - long time @ window caption - FECHAR" from the
        ' current user label and the form's caption.
        Log = Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - FECHAR"
        Escreve_Log(Log)
        Principal.Refresh()
    End Sub

    Private Sub Zonas_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' Only the first character of the level text is tested, so the text must not be empty;
        ' levels 1 and 2 treat F2 as Add New, and level 3 ignores it.
        Select Case Principal.User_Level.Text.Substring(0, 1)
            Case 1
                If e.KeyCode = Keys.F2 Then
                    Me.BindingNavigatorAddNewItem.PerformClick()
                End If
            Case 2
                If e.KeyCode = Keys.F2 Then
                    Me.BindingNavigatorAddNewItem.PerformClick()
                End If
            Case 3

        End Select
    End Sub

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.WindowState = FormWindowState.Normal
        Principal.Refresh()
        ' Loads every zone before the level 3 lock is applied, because the lock works on the
        ' navigator buttons and not on the data.
        Me.ZONASTableAdapter.Fill(Me.BrirobexDataSet.ZONAS)


        If Principal.User_Level.Text.Substring(0, 1) = "3" Then
            Me.ZONASBindingNavigatorSaveItem.Enabled = False
            Me.BindingNavigatorAddNewItem.Enabled = False
            Me.BindingNavigatorDeleteItem.Enabled = False
        End If

        ZONASDataGridView.Focus()
    End Sub

    ''' <summary>
    ''' The navigator's own Add New item appends the new row to the binding source; this handler
    ''' only switches to the edit state, hiding the grid so the detail fields can be filled in,
    ''' starting at the description.
    ''' </summary>
    Private Sub BindingNavigatorAddNewItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BindingNavigatorAddNewItem.Click
        Me.ZONASDataGridView.Visible = False
        Me.DescricaoTextBox.Focus()
        Me.ZONASBindingNavigatorSaveItem.Enabled = True
        Me.BindingNavigatorAddNewItem.Enabled = False
        Me.BindingNavigatorDeleteItem.Enabled = False
        Me.ToolStripDropDownButton1.Enabled = False
        Me.ToolStripButton1.Enabled = False
        Me.ToolStripButton2.Enabled = True
    End Sub

    ''' <summary>
    ''' The binding navigator refreshes its own items' enabled state as the current row changes, so
    ''' level 3 has to be locked again after every cell click.
    ''' </summary>
    Private Sub ZONASDataGridView_CellClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles ZONASDataGridView.CellClick
        If Principal.User_Level.Text.Substring(0, 1) = "3" Then
            Me.ZONASBindingNavigatorSaveItem.Enabled = False
            Me.BindingNavigatorAddNewItem.Enabled = False
            Me.BindingNavigatorDeleteItem.Enabled = False
        End If
    End Sub

    Private Sub ZONASDataGridView_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles ZONASDataGridView.CellContentClick
        If Principal.User_Level.Text.Substring(0, 1) = "3" Then
            Me.ZONASBindingNavigatorSaveItem.Enabled = False
            Me.BindingNavigatorAddNewItem.Enabled = False
            Me.BindingNavigatorDeleteItem.Enabled = False
        End If
    End Sub

    Private Sub ZONASDataGridView_CellDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles ZONASDataGridView.CellDoubleClick
        ' Levels 1 and 2 open the clicked row for editing in the same way that Add New does; level
        ' 3 opens it for viewing only, with read-only text boxes and ToolStripButton2 as the only
        ' way back to the grid.
        Select Case Principal.User_Level.Text.Substring(0, 1)
            Case 1
                Me.ZONASDataGridView.Visible = False
                Me.DescricaoTextBox.Focus()
                Me.ZONASBindingNavigatorSaveItem.Enabled = True
                Me.BindingNavigatorAddNewItem.Enabled = False
                Me.BindingNavigatorDeleteItem.Enabled = False
                Me.ToolStripDropDownButton1.Enabled = False
                Me.ToolStripButton1.Enabled = False
                Me.ToolStripButton2.Enabled = True
            Case 2
                Me.ZONASDataGridView.Visible = False
                Me.DescricaoTextBox.Focus()
                Me.ZONASBindingNavigatorSaveItem.Enabled = True
                Me.BindingNavigatorAddNewItem.Enabled = False
                Me.BindingNavigatorDeleteItem.Enabled = False
                Me.ToolStripDropDownButton1.Enabled = False
                Me.ToolStripButton1.Enabled = False
                Me.ToolStripButton2.Enabled = True
            Case 3
                Me.ZONASDataGridView.Visible = False
                Me.ZONASBindingNavigatorSaveItem.Enabled = False
                Me.BindingNavigatorAddNewItem.Enabled = False
                Me.BindingNavigatorDeleteItem.Enabled = False
                Me.ToolStripDropDownButton1.Enabled = False
                Me.ToolStripButton1.Enabled = False
                Me.ToolStripButton2.Enabled = True
                Me.DescricaoTextBox.ReadOnly = True
                Me.CodigoTextBox.ReadOnly = True
                ' Focus goes to the form rather than to a text box because level 3 cannot edit.
                Me.Focus()
        End Select
    End Sub

    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        ' ToolStripButton2 cancels edit mode by discarding changes to the current row that are not
        ' yet committed, including a row just added, and then showing the grid again.
        Select Case Principal.User_Level.Text.Substring(0, 1)
            Case 1

                Me.ZONASBindingSource.CancelEdit()
                Me.ZONASDataGridView.Visible = True
                Me.ZONASBindingNavigatorSaveItem.Enabled = False
                Me.BindingNavigatorAddNewItem.Enabled = True
                Me.BindingNavigatorDeleteItem.Enabled = True
                Me.ToolStripDropDownButton1.Enabled = True
                Me.ToolStripButton1.Enabled = True
                Me.ToolStripButton2.Enabled = False
                Me.ZONASDataGridView.Focus()
            Case 2
                Me.ZONASBindingSource.CancelEdit()
                Me.ZONASDataGridView.Visible = True
                Me.ZONASBindingNavigatorSaveItem.Enabled = False
                Me.BindingNavigatorAddNewItem.Enabled = True
                Me.BindingNavigatorDeleteItem.Enabled = True
                Me.ToolStripDropDownButton1.Enabled = True
                Me.ToolStripButton1.Enabled = True
                Me.ToolStripButton2.Enabled = False
                Me.ZONASDataGridView.Focus()
            ' Level 3 keeps add and delete disabled when it returns to the grid; the text boxes it
            ' made read-only on double-click stay read-only.
            Case 3
                Me.ZONASBindingSource.CancelEdit()
                Me.ZONASDataGridView.Visible = True
                Me.ZONASBindingNavigatorSaveItem.Enabled = False
                Me.BindingNavigatorAddNewItem.Enabled = False
                Me.BindingNavigatorDeleteItem.Enabled = False
                Me.ToolStripDropDownButton1.Enabled = True
                Me.ToolStripButton1.Enabled = True
                Me.ToolStripButton2.Enabled = False
                Me.ZONASDataGridView.Focus()
        End Select
    End Sub

    Private Sub CódigoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CódigoToolStripMenuItem.Click
        Dim Contador As Integer
        Dim pCodigo As Integer
        Dim pTexto As String = ""

        ' The prompt language follows My.Settings.idioma; any value other than these four leaves
        ' pTexto empty, so the search below does nothing.
        Select Case My.Settings.idioma
            Case "de-DE"
                pTexto = InputBox("Introduza o código da zona a localizar : ", "Brirobex")
            Case "fr-FR"
                pTexto = InputBox("Introduire le code de la zone à chercher : ", "Brirobex")
            Case "en-EN"
                pTexto = InputBox("Please enter the zone code : ", "Brirobex")
            Case "pt-PT"
                pTexto = InputBox("Introduza o código da zona a pesquisar : ", "Brirobex")
        End Select

        ' Empty input, a single space, non-numeric text or a cancelled prompt ends the search with
        ' no change.
        If pTexto = "" Or pTexto = " " Or Not IsNumeric(pTexto) Then
        Else
            ' CInt rounds a fractional entry to a whole number, so typing 3.6 searches for code 4.
            pCodigo = CInt(pTexto)
            Try
                Me.ZONASTableAdapter.FillByCodigo(Me.BrirobexDataSet.ZONAS, pCodigo)
                ' The number of grid rows serves as the match count, because the grid shows the
                ' table just refilled by FillByCodigo.
                Contador = Me.ZONASDataGridView.RowCount
                ' If nothing matches, the user is told, the full table is loaded again so the grid
                ' is not left empty, and the level 3 lock is applied again.
                If Contador < 1 Then
                    Select Case My.Settings.idioma
                        Case "de-DE"
                            BrirobexComponents.MessageBox.Show("A zona com o código " & pCodigo & " nao existe na base de dados.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Case "fr-FR"
                            BrirobexComponents.MessageBox.Show("La zone avec le code " & pCodigo & " n'existe pas dans la base de données.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Case "en-EN"
                            BrirobexComponents.MessageBox.Show("The zone with the code " & pCodigo & " doesn't exist in the database.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Case "pt-PT"
                            BrirobexComponents.MessageBox.Show("A zona com o código " & pCodigo & " nao existe na base de dados.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End Select
                    Me.ZONASTableAdapter.Fill(Me.BrirobexDataSet.ZONAS)
                    If Principal.User_Level.Text.Substring(0, 1) = "3" Then
                        Me.ZONASBindingNavigatorSaveItem.Enabled = False
                        Me.BindingNavigatorAddNewItem.Enabled = False
                        Me.BindingNavigatorDeleteItem.Enabled = False
                    End If
                    Exit Sub
                End If
            Catch ex As Exception
                BrirobexComponents.MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
            ' A match leaves only the filtered rows in view; the full list comes back through
            ' ToolStripButton1.
            If Contador >= 1 Then
                If Principal.User_Level.Text.Substring(0, 1) = "3" Then
                    Me.ZONASBindingNavigatorSaveItem.Enabled = False
                    Me.BindingNavigatorAddNewItem.Enabled = False
                    Me.BindingNavigatorDeleteItem.Enabled = False
                End If
            End If
        End If
    End Sub

    Private Sub DescriçãoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DescriçãoToolStripMenuItem.Click
        Dim pCodigo As String = ""
        Dim Contador As Integer

        Select Case My.Settings.idioma
            Case "de-DE"
                pCodigo = InputBox("Introduza a descrição da zona a localizar :", "Brirobex")
            Case "fr-FR"
                pCodigo = InputBox("Introduire la description de la zone à chercher :", "Brirobex")
            Case "en-EN"
                pCodigo = InputBox("Please enter the zone description : ", "Brirobex")
            Case "pt-PT"
                pCodigo = InputBox("Introduza a descrição da zona a pesquisar : ", "Brirobex")
        End Select

        ' Only an empty entry or a single space is rejected; any other text, including digits, is
        ' used as a description.
        If pCodigo = "" Or pCodigo = " " Then
        Else
            Try
                ' The trailing % is the SQL wildcard, so when the query compares with LIKE, the
                ' text works as a prefix: "Nor" becomes "Nor%" and matches every description that
                ' begins with Nor.
                Me.ZONASTableAdapter.FillByDescricao(Me.BrirobexDataSet.ZONAS, pCodigo & "%")
                Contador = Me.ZONASDataGridView.RowCount
                ' A search with no matches follows the same path as the code search: a message, a
                ' full reload, the level 3 lock again, and an exit.
                If Contador < 1 Then
                    Select Case My.Settings.idioma
                        Case "de-DE"
                            BrirobexComponents.MessageBox.Show("A zona " & pCodigo & " nao existe na base de dados.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Case "fr-FR"
                            BrirobexComponents.MessageBox.Show("La zone " & pCodigo & " n'existe pas dans la base de données.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Case "en-EN"
                            BrirobexComponents.MessageBox.Show("The zone " & pCodigo & " doesn't exist in the database.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Case "pt-PT"
                            BrirobexComponents.MessageBox.Show("A zona " & pCodigo & " nao existe na base de dados.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End Select
                    Me.ZONASTableAdapter.Fill(Me.BrirobexDataSet.ZONAS)
                    If Principal.User_Level.Text.Substring(0, 1) = "3" Then
                        Me.ZONASBindingNavigatorSaveItem.Enabled = False
                        Me.BindingNavigatorAddNewItem.Enabled = False
                        Me.BindingNavigatorDeleteItem.Enabled = False
                    End If
                    Exit Sub
                End If
            Catch ex As Exception
                BrirobexComponents.MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
            If Contador >= 1 Then
                If Principal.User_Level.Text.Substring(0, 1) = "3" Then
                    Me.ZONASBindingNavigatorSaveItem.Enabled = False
                    Me.BindingNavigatorAddNewItem.Enabled = False
                    Me.BindingNavigatorDeleteItem.Enabled = False
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' ToolStripButton1 drops any search filter by loading the whole table again, then applies the
    ''' level 3 lock once more, because the reload lets the navigator enable its items again.
    ''' </summary>
    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        Me.ZONASTableAdapter.Fill(Me.BrirobexDataSet.ZONAS)
        If Principal.User_Level.Text.Substring(0, 1) = "3" Then
            Me.ZONASBindingNavigatorSaveItem.Enabled = False
            Me.BindingNavigatorAddNewItem.Enabled = False
            Me.BindingNavigatorDeleteItem.Enabled = False
        End If
    End Sub

    Private Sub ZONASBindingNavigator_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ZONASBindingNavigator.KeyDown
        ' Uses the same F2 rule as the form's KeyDown handler, so the key also works while the
        ' navigator has focus.
        Select Case Principal.User_Level.Text.Substring(0, 1)
            Case 1
                If e.KeyCode = Keys.F2 Then
                    Me.BindingNavigatorAddNewItem.PerformClick()
                End If
            Case 2
                If e.KeyCode = Keys.F2 Then
                    Me.BindingNavigatorAddNewItem.PerformClick()
                End If
            Case 3

        End Select
    End Sub

    Private Sub ZONASDataGridView_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ZONASDataGridView.KeyDown
        ' Uses the same F2 rule again, so the key also works while the grid has focus.
        Select Case Principal.User_Level.Text.Substring(0, 1)
            Case 1
                If e.KeyCode = Keys.F2 Then
                    Me.BindingNavigatorAddNewItem.PerformClick()
                End If
            Case 2
                If e.KeyCode = Keys.F2 Then
                    Me.BindingNavigatorAddNewItem.PerformClick()
                End If
            Case 3

        End Select
    End Sub

    Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click
        ' The child form counter in Principal goes up before ListaZonas opens through
        ' Principal.AddChildForm, with this form's triggering button passed as the sender.
        Principal.m_ChildFormNumber += 1
        Principal.AddChildForm(Of ListaZonas)(sender, True, Nothing)
    End Sub

    ''' <summary>
    ''' Hovering over the navigator is one more point where level 3 is locked again, in case the
    ''' navigator has enabled its items.
    ''' </summary>
    Private Sub ZONASBindingNavigator_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles ZONASBindingNavigator.MouseHover
        If Principal.User_Level.Text.Substring(0, 1) = "3" Then
            Me.ZONASBindingNavigatorSaveItem.Enabled = False
            Me.BindingNavigatorAddNewItem.Enabled = False
            Me.BindingNavigatorDeleteItem.Enabled = False
        End If
    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        ' The market field stores only the first character of the selected combo item's text, so
        ' an item whose text starts with N stores "N".
        Me.MercadoTextBox.Text = Me.ComboBox1.Text.Substring(0, 1)
    End Sub

    Private Sub MercadoTextBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MercadoTextBox.TextChanged
        ' FindString returns the index of the first item that begins with the code, or -1 when
        ' none does, which clears the selection. Setting the index raises SelectedIndexChanged,
        ' which writes the same character back; the text does not change, so the two handlers do
        ' not keep calling each other.
        Me.ComboBox1.FindString(Me.MercadoTextBox.Text)
        Me.ComboBox1.SelectedIndex = Me.ComboBox1.FindString(Me.MercadoTextBox.Text)
    End Sub

    Private Sub BindingNavigatorDeleteItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BindingNavigatorDeleteItem.Click
        ' The navigator's own Delete item removes the row from the binding source, and the
        ' deletion reaches the database only when the user saves; this handler only enables save
        ' and leaves the other buttons as they are.
        Me.ZONASBindingNavigatorSaveItem.Enabled = True

    End Sub
End Class
