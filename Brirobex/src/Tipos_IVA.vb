' Maintains the TIPOS_IVA table in a form with two modes: a list mode where the grid is shown, and
' an edit mode where the grid is hidden and the bound detail text boxes are used. The add,
' double-click, cancel and save handlers switch the same set of toolbar items between these modes.
' Saving goes through Verifica_Taxas_Activas, so a row marked active is written only when no other
' code is already active in the database. The user level is the first character of
' Principal.User_Level.Text: levels 1 and 2 may add (also with F2) and edit, while level 3 has
' save, add and delete switched off again in many handlers and gets only a read-only view. Search
' menu items refill the table by code, description or rate and fall back to the full list when
' nothing matches, and closing the form logs the event and brings a rates form back if no rate is
' active.
Imports DevComponents.DotNetBar


Public Class Tipos_IVA

    ''' <summary>
    ''' Saves the current record only if the active-rate rule holds. With ActivoCheckBox ticked,
    ''' result is the code of an active row already in the database; with it clear, result is set to
    ''' the record's own code so the test below falls straight into the save branch. Example: the
    ''' database has active code "A"; saving "A" still active gives "A" = "A" and saves, while
    ''' saving a new active "B" gives "A" &lt;&gt; "B" and shows the warning.
    ''' </summary>
    Private Sub TIPOS_IVABindingNavigatorSaveItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TIPOS_IVABindingNavigatorSaveItem.Click
        Dim result As String
        result = String.Empty
        If ActivoCheckBox.Checked Then
            result = Verifica_Taxas_Activas()
        Else
            result = CodigoTextBox.Text
        End If

        ' Equal values mean either the box is clear or the active code found is this record's own
        ' code; in both cases the save goes ahead with no further check.
        If result <> CodigoTextBox.Text Then
            ' VB string comparison treats Nothing and "" as equal, so this branch is taken both
            ' when the query found no active row and when Verifica_Taxas_Activas caught an error
            ' and kept String.Empty.
            If result = Nothing Then
                ' EndEdit must come before Update: it commits the pending edit from the bound
                ' controls into BrirobexDataSet.TIPOS_IVA, and Update only sends rows changed in
                ' that DataTable to the database.
                Me.Validate()
                Me.TIPOS_IVABindingSource.EndEdit()
                Me.TIPOS_IVATableAdapter.Update(Me.BrirobexDataSet.TIPOS_IVA)
                ' Returns to list mode, the exact inverse of the toggles in
                ' BindingNavigatorAddNewItem_Click, with ToolStripButton2 (whose handler cancels
                ' the edit) disabled again.
                Me.TIPOS_IVADataGridView.Visible = True
                Me.TIPOS_IVABindingNavigatorSaveItem.Enabled = False
                Me.BindingNavigatorAddNewItem.Enabled = True
                Me.BindingNavigatorDeleteItem.Enabled = True
                Me.ToolStripDropDownButton1.Enabled = True
                Me.ToolStripButton1.Enabled = True
                Me.ToolStripButton2.Enabled = False
            Else
                ' Another code is already active, so nothing is written and the form stays in edit
                ' mode for the user to untick the box or deactivate the other rate first.
                BrirobexComponents.MessageBox.Show("Já existem taxas de ivas activas!" & vbNewLine & "Por favor desactive as taxas anteriores.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        Else
            ' Same save and list-mode restore as above, used when the check box is clear or the
            ' record is itself the active code that was returned.
            Me.Validate()
                Me.TIPOS_IVABindingSource.EndEdit()
                Me.TIPOS_IVATableAdapter.Update(Me.BrirobexDataSet.TIPOS_IVA)
                Me.TIPOS_IVADataGridView.Visible = True
                Me.TIPOS_IVABindingNavigatorSaveItem.Enabled = False
                Me.BindingNavigatorAddNewItem.Enabled = True
                Me.BindingNavigatorDeleteItem.Enabled = True
                Me.ToolStripDropDownButton1.Enabled = True
                Me.ToolStripButton1.Enabled = True
                Me.ToolStripButton2.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Returns the CODIGO of an active row, or Nothing when none is active; with no As clause it
    ''' returns Object, which callers compare as a string. ExecuteScalar reads only the first column
    ''' of the first row, so with several active rows only one code comes back, and which one
    ''' depends on the order the database returns them in.
    ''' </summary>
    Private Function Verifica_Taxas_Activas()
        Dim conn As SqlClient.SqlConnection = Nothing
        Dim result As String = String.Empty
        Dim connectionString As String = My.Settings.BrirobexConnectionString
        Dim sCmd As SqlClient.SqlCommand
        Try
            conn = New SqlClient.SqlConnection(connectionString)
            sCmd = New SqlClient.SqlCommand
            sCmd.CommandType = CommandType.Text
            sCmd.CommandText = "SELECT CODIGO FROM TIPOS_IVA WHERE ACTIVO = 1"
            sCmd.Connection = conn
            conn.Open()
            ' The Object from ExecuteScalar is converted to String by late binding; when no row
            ' matches, ExecuteScalar gives Nothing.
            result = sCmd.ExecuteScalar()
        Catch ex As Exception
            ' On any failure the message is shown and result stays String.Empty, which callers
            ' cannot tell apart from "no active rate".
            BrirobexComponents.MessageBox.Show("Erro ao verificar taxas de iva activas!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            ' Finally runs on both paths, so the connection is closed after the query as well as
            ' after the error message.
            conn.Close()
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Logs who closed the form and when, then checks that at least one rate is still active.
    ''' </summary>
    Private Sub Tipos_IVA_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The log line has the form user : short date - long time @ form title - FECHAR, with the
        ' user taken from Principal.lblUser.
        Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & DateAndTime.Now.ToShortDateString & " - " & DateAndTime.Now.ToLongTimeString & " @ " & Me.Text & " - FECHAR")
        Principal.Refresh()
        ' CStr turns Nothing into "", so both an empty query result and a failed query match
        ' vbNullString here.
        If CStr(Verifica_Taxas_Activas()) = vbNullString Then
            BrirobexComponents.MessageBox.Show("Tem de ter uma taxa de iva activa!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            ' Passes Tipos_IVA to Principal.AddChildForm so the user is brought back to a rates
            ' form; e.Cancel is left unset, so this handler does not stop the current instance
            ' from closing.
            Call Principal.AddChildForm(Of Tipos_IVA)(sender, True, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' The level is the first character of Principal.User_Level.Text, matched against Integer cases
    ''' through late conversion, so "1" hits Case 1; the text must not be empty or Substring throws.
    ''' Levels 1 and 2 map F2 to the add button, level 3 has no shortcut.
    ''' </summary>
    Private Sub Tipos_IVA_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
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

    Private Sub Tipos_IVA_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Principal.Refresh()
        ' Loads every row before the level check, so the grid is filled for all users.
        Me.TIPOS_IVATableAdapter.Fill(Me.BrirobexDataSet.TIPOS_IVA)
        Select Case Principal.User_Level.Text.Substring(0, 1)
            ' Only level 3 changes the designer state, losing save, add and delete; levels 1 and 2
            ' keep the toolbar as designed.
            Case 3
                Me.TIPOS_IVABindingNavigatorSaveItem.Enabled = False
                Me.BindingNavigatorAddNewItem.Enabled = False
                Me.BindingNavigatorDeleteItem.Enabled = False
        End Select
    End Sub

    ''' <summary>
    ''' Enters edit mode: hides the grid so the bound detail text boxes are the working view, leaves
    ''' only save and ToolStripButton2 usable, and puts the cursor in the code field.
    ''' </summary>
    Private Sub BindingNavigatorAddNewItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BindingNavigatorAddNewItem.Click
        Me.TIPOS_IVADataGridView.Visible = False
        Me.TIPOS_IVABindingNavigatorSaveItem.Enabled = True
        Me.BindingNavigatorAddNewItem.Enabled = False
        Me.BindingNavigatorDeleteItem.Enabled = False
        Me.ToolStripDropDownButton1.Enabled = False
        Me.ToolStripButton1.Enabled = False
        Me.ToolStripButton2.Enabled = True
        Me.CodigoTextBox.Focus()
    End Sub

    ''' <summary>
    ''' Level 3 has save, add and delete disabled again on each grid click, as in several other
    ''' handlers here, so those items stay off for that level whatever enabled them in between.
    ''' </summary>
    Private Sub TIPOS_IVADataGridView_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles TIPOS_IVADataGridView.CellClick
        'ver permissões
        Select Case Principal.User_Level.Text.Substring(0, 1)
            Case 3
                Me.TIPOS_IVABindingNavigatorSaveItem.Enabled = False
                Me.BindingNavigatorAddNewItem.Enabled = False
                Me.BindingNavigatorDeleteItem.Enabled = False
        End Select
    End Sub

    ''' <summary>
    ''' Double-click opens the current row. Levels 1 and 2 get the same edit mode as adding a
    ''' record; level 3 gets a read-only view, with ToolStripButton2 as the way back to the list.
    ''' </summary>
    Private Sub TIPOS_IVADataGridView_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles TIPOS_IVADataGridView.CellDoubleClick
        Select Case Principal.User_Level.Text.Substring(0, 1)
            Case 1
                Me.TIPOS_IVADataGridView.Visible = False
                Me.CodigoTextBox.Focus()
                Me.TIPOS_IVABindingNavigatorSaveItem.Enabled = True
                Me.BindingNavigatorAddNewItem.Enabled = False
                Me.BindingNavigatorDeleteItem.Enabled = False
                Me.ToolStripDropDownButton1.Enabled = False
                Me.ToolStripButton1.Enabled = False
                Me.ToolStripButton2.Enabled = True
            Case 2
                Me.TIPOS_IVADataGridView.Visible = False
                Me.CodigoTextBox.Focus()
                Me.TIPOS_IVABindingNavigatorSaveItem.Enabled = True
                Me.BindingNavigatorAddNewItem.Enabled = False
                Me.BindingNavigatorDeleteItem.Enabled = False
                Me.ToolStripDropDownButton1.Enabled = False
                Me.ToolStripButton1.Enabled = False
                Me.ToolStripButton2.Enabled = True
            Case 3
                Me.TIPOS_IVABindingNavigatorSaveItem.Enabled = False
                Me.BindingNavigatorAddNewItem.Enabled = False
                Me.BindingNavigatorDeleteItem.Enabled = False
                Me.TIPOS_IVADataGridView.Visible = False
                Me.ToolStripDropDownButton1.Enabled = False
                Me.ToolStripButton1.Enabled = False
                Me.ToolStripButton2.Enabled = True
                ' ReadOnly is set here and never cleared in this form, so once a level-3 user
                ' opens a row the detail boxes stay read-only for the life of the form.
                Me.CodigoTextBox.ReadOnly = True
                Me.DescricaoTextBox.ReadOnly = True
                Me.TaxaTextBox.ReadOnly = True
                Me.Focus()
        End Select
    End Sub

    Private Sub CodigoTextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CodigoTextBox.KeyPress
        ' Upper-cases each typed lowercase letter as it is entered, so typing "a" stores "A";
        ' KeyPress does not fire for pasted text, which is kept as pasted.
        If Char.IsLower(e.KeyChar) = True Then
            e.KeyChar = Char.ToUpper(e.KeyChar)
        End If
    End Sub

    ''' <summary>
    ''' BindingSource.CancelEdit discards the pending changes of the current item, and a row just
    ''' created by AddNew is dropped, before list mode is restored. Level 3 keeps save, add and
    ''' delete disabled but gets the other items back.
    ''' </summary>
    Private Sub ToolStripButton2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        Select Case Principal.User_Level.Text.Substring(0, 1)
            Case 1
                Me.TIPOS_IVABindingSource.CancelEdit()
                Me.TIPOS_IVADataGridView.Visible = True
                Me.TIPOS_IVABindingNavigatorSaveItem.Enabled = False
                Me.BindingNavigatorAddNewItem.Enabled = True
                Me.BindingNavigatorDeleteItem.Enabled = True
                Me.ToolStripDropDownButton1.Enabled = True
                Me.ToolStripButton1.Enabled = True
                Me.ToolStripButton2.Enabled = False
                Me.TIPOS_IVADataGridView.Focus()
            Case 2
                Me.TIPOS_IVABindingSource.CancelEdit()
                Me.TIPOS_IVADataGridView.Visible = True
                Me.TIPOS_IVABindingNavigatorSaveItem.Enabled = False
                Me.BindingNavigatorAddNewItem.Enabled = True
                Me.BindingNavigatorDeleteItem.Enabled = True
                Me.ToolStripDropDownButton1.Enabled = True
                Me.ToolStripButton1.Enabled = True
                Me.ToolStripButton2.Enabled = False
                Me.TIPOS_IVADataGridView.Focus()
            Case 3
                Me.TIPOS_IVABindingNavigatorSaveItem.Enabled = False
                Me.BindingNavigatorAddNewItem.Enabled = False
                Me.BindingNavigatorDeleteItem.Enabled = False
                Me.TIPOS_IVABindingSource.CancelEdit()
                Me.TIPOS_IVADataGridView.Visible = True
                Me.ToolStripDropDownButton1.Enabled = True
                Me.ToolStripButton1.Enabled = True
                Me.ToolStripButton2.Enabled = False
                Me.TIPOS_IVADataGridView.Focus()

        End Select
    End Sub

    ''' <summary>
    ''' Search by code. The prompt follows My.Settings.idioma; de-DE reuses the Portuguese prompt,
    ''' and any other value leaves userInput empty. A cancelled InputBox also returns "", which is
    ''' then searched for as a code.
    ''' </summary>
    Private Sub CódigoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CódigoToolStripMenuItem.Click
        Dim userInput As String = ""
        Dim got_rows As Integer

        'impor
        Select Case My.Settings.idioma
            Case "de-DE"
                userInput = InputBox("Introduza o código do tipo de IVA a localizar : ", "Brirobex")
            Case "fr-FR"
                userInput = InputBox("Introduire le code du type de TVA à chercher : ", "Brirobex")
            Case "en-EN"
                userInput = InputBox("Please enter the IVA type code to locate : ", "Brirobex")
            Case "pt-PT"
                userInput = InputBox("Introduza o código do tipo de IVA a localizar : ", "Brirobex")
        End Select

        ' An error during the search is caught and shown in a message.
        Try
            'procura pelo código que o utilizador introduziu
            Me.TIPOS_IVATableAdapter.FillByCodigo(Me.BrirobexDataSet.TIPOS_IVA, userInput)
            'deu resultado
            got_rows = Me.TIPOS_IVADataGridView.RowCount
            ' The grid's RowCount after the fill is taken as the match count. With zero matches
            ' the user is told, the full list is reloaded so the grid is not left empty, and the
            ' level-3 restrictions are applied again.
            If got_rows < 1 Then
                Select Case My.Settings.idioma
                    Case "de-DE"
                        BrirobexComponents.MessageBox.Show("O tipo de IVA com o código " & userInput & " nao existe na base de dados.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Case "fr-FR"
                        BrirobexComponents.MessageBox.Show("Le type de TVA avec le code " & userInput & " n'existe pas dans la base de données.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Case "en-EN"
                        BrirobexComponents.MessageBox.Show("The IVA type with the code " & userInput & " doesn't exist in the database.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Case "pt-PT"
                        BrirobexComponents.MessageBox.Show("O tipo de IVA com o código " & userInput & " nao existe na base de dados.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                End Select

                Me.TIPOS_IVATableAdapter.Fill(Me.BrirobexDataSet.TIPOS_IVA)
                'actualizar os botões
                Select Case Principal.User_Level.Text.Substring(0, 1)
                    Case 3
                        Me.TIPOS_IVABindingNavigatorSaveItem.Enabled = False
                        Me.BindingNavigatorAddNewItem.Enabled = False
                        Me.BindingNavigatorDeleteItem.Enabled = False
                End Select
            End If
        Catch ex As Exception
            ' If the fill throws before got_rows is set, got_rows stays 0, so the block after the
            ' Try does nothing and the grid shows whatever the table holds.
            BrirobexComponents.MessageBox.Show("Erro ao procurar tipos de IVA!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
        'update dos botões
        If got_rows >= 1 Then
            'actualizar os botões
            Select Case Principal.User_Level.Text.Substring(0, 1)
                Case 3
                    Me.TIPOS_IVABindingNavigatorSaveItem.Enabled = False
                    Me.BindingNavigatorAddNewItem.Enabled = False
                    Me.BindingNavigatorDeleteItem.Enabled = False
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Search by description, with the same language handling, not-found fallback and error path as
    ''' the code search.
    ''' </summary>
    Private Sub DescriçãoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DescriçãoToolStripMenuItem.Click
        Dim userInput As String = ""
        Dim got_rows As Integer

        'impor
        Select Case My.Settings.idioma
            Case "de-DE"
                userInput = InputBox("Introduza descrição do tipo de IVA a localizar : ", "Brirobex")
            Case "fr-FR"
                userInput = InputBox("Introduire la description du type de TVA à chercher : ", "Brirobex")
            Case "en-EN"
                userInput = InputBox("Please enter de IVA type description : ", "Brirobex")
            Case "pt-PT"
                userInput = InputBox("Introduza descrição do tipo de IVA a localizar : ", "Brirobex")
        End Select

        ' Appends the SQL wildcard '%', so input "Red" is passed as "Red%", and an empty or
        ' cancelled input becomes "%" alone; the not-found message shows the text with this
        ' trailing %.
        userInput = userInput & "%"

        Try
            'procura pela descrição que o utilizador introduziu
            Me.TIPOS_IVATableAdapter.FillByDescricao(Me.BrirobexDataSet.TIPOS_IVA, userInput)
            'deu resultado
            got_rows = Me.TIPOS_IVADataGridView.RowCount
            ' Same empty-result fallback as the code search: message, full reload, level-3
            ' restrictions again.
            If got_rows < 1 Then
                Select Case My.Settings.idioma
                    Case "de-DE"
                        BrirobexComponents.MessageBox.Show("O tipo de IVA " & userInput & " nao existe na base de dados.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Case "fr-FR"
                        BrirobexComponents.MessageBox.Show("Le type de TVA " & userInput & " n'existe pas dans la base de données.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Case "en-EN"
                        BrirobexComponents.MessageBox.Show("The IVA type " & userInput & " doesn't exist in the database.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Case "pt-PT"
                        BrirobexComponents.MessageBox.Show("O tipo de IVA " & userInput & " nao existe na base de dados.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                End Select
                Me.TIPOS_IVATableAdapter.Fill(Me.BrirobexDataSet.TIPOS_IVA)
                'actualizar os botões
                Select Case Principal.User_Level.Text.Substring(0, 1)
                    Case 3
                        Me.TIPOS_IVABindingNavigatorSaveItem.Enabled = False
                        Me.BindingNavigatorAddNewItem.Enabled = False
                        Me.BindingNavigatorDeleteItem.Enabled = False
                End Select
            End If
        Catch ex As Exception
            BrirobexComponents.MessageBox.Show("Erro ao procurar tipos de IVA!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
        'update dos botões
        If got_rows >= 1 Then
            'actualizar os botões
            Select Case Principal.User_Level.Text.Substring(0, 1)
                Case 3
                    Me.TIPOS_IVABindingNavigatorSaveItem.Enabled = False
                    Me.BindingNavigatorAddNewItem.Enabled = False
                    Me.BindingNavigatorDeleteItem.Enabled = False
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Search by rate. The InputBox text is converted to Double, and a cancelled or non-numeric
    ''' input ends the search. The messages
    ''' append a percent sign, so an input of 23 shows as 23%.
    ''' </summary>
    Private Sub TaxaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TaxaToolStripMenuItem.Click
        ' Stays 0 unless TryParse below succeeds.
        Dim userInput As Double
        Dim got_rows As Integer
        Dim taxaText As String = Nothing

        'impor
        Select Case My.Settings.idioma
            Case "de-DE"
                taxaText = InputBox("Introduza a taxa do IVA a localizar : ", "Brirobex")
            Case "fr-FR"
                taxaText = InputBox("Introduire la taux de TVA à chercher : ", "Brirobex")
            Case "en-EN"
                taxaText = InputBox("Please enter the tax of the IVA to locate : ", "Brirobex")
            Case "pt-PT"
                taxaText = InputBox("Introduza a taxa do IVA a localizar : ", "Brirobex")
        End Select

        ' taxaText is Nothing only when My.Settings.idioma matches no case; then the parse check
        ' is skipped and the search runs with userInput 0. TryParse uses the current culture's
        ' number format, so the accepted decimal separator depends on that culture.
        If taxaText IsNot Nothing AndAlso Not Double.TryParse(taxaText, userInput) Then
            Exit Sub
        End If

        Try
            'procura pela taxa que o utilizador introduziu
            Me.TIPOS_IVATableAdapter.FillByTaxa(Me.BrirobexDataSet.TIPOS_IVA, userInput)
            'deu resultado
            got_rows = Me.TIPOS_IVADataGridView.RowCount
            ' Same empty-result fallback as the other searches; the message prints the parsed
            ' Double, not the typed text.
            If got_rows < 1 Then
                Select Case My.Settings.idioma
                    Case "de-DE"
                        BrirobexComponents.MessageBox.Show("O IVA com a taxa de " & userInput & "% nao existe na base de dados.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Case "fr-FR"
                        BrirobexComponents.MessageBox.Show("La TVA avec le taux " & userInput & "% n'existe pas dans la base de données.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Case "en-EN"
                        BrirobexComponents.MessageBox.Show("The IVA with the tax of " & userInput & "% doesn't exist in the database.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Case "pt-PT"
                        BrirobexComponents.MessageBox.Show("O IVA com a taxa de " & userInput & "% nao existe na base de dados.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                End Select
                Me.TIPOS_IVATableAdapter.Fill(Me.BrirobexDataSet.TIPOS_IVA)
                'actualizar os botões
                Select Case Principal.User_Level.Text.Substring(0, 1)
                    Case 3
                        Me.TIPOS_IVABindingNavigatorSaveItem.Enabled = False
                        Me.BindingNavigatorAddNewItem.Enabled = False
                        Me.BindingNavigatorDeleteItem.Enabled = False
                End Select
            End If
        Catch ex As Exception
            BrirobexComponents.MessageBox.Show("Erro ao procurar tipos de IVA!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
        'update dos botões
        If got_rows >= 1 Then
            'actualizar os botões
            Select Case Principal.User_Level.Text.Substring(0, 1)
                Case 3
                    Me.TIPOS_IVABindingNavigatorSaveItem.Enabled = False
                    Me.BindingNavigatorAddNewItem.Enabled = False
                    Me.BindingNavigatorDeleteItem.Enabled = False
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Reloads the whole table, which undoes any search filter, then applies the level-3
    ''' restrictions again.
    ''' </summary>
    Private Sub ToolStripButton1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        Me.TIPOS_IVATableAdapter.Fill(Me.BrirobexDataSet.TIPOS_IVA)
        'actualizar os botões
        Select Case Principal.User_Level.Text.Substring(0, 1)
            Case 3
                Me.TIPOS_IVABindingNavigatorSaveItem.Enabled = False
                Me.BindingNavigatorAddNewItem.Enabled = False
                Me.BindingNavigatorDeleteItem.Enabled = False
        End Select
    End Sub

    ''' <summary>
    ''' Same level-3 rule as CellClick, for clicks on cell content.
    ''' </summary>
    Private Sub TIPOS_IVADataGridView_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles TIPOS_IVADataGridView.CellContentClick
        Select Case Principal.User_Level.Text.Substring(0, 1)
            Case 3
                Me.TIPOS_IVABindingNavigatorSaveItem.Enabled = False
                Me.BindingNavigatorAddNewItem.Enabled = False
                Me.BindingNavigatorDeleteItem.Enabled = False
        End Select
    End Sub

    ''' <summary>
    ''' F2 on the navigator has the same per-level behaviour as the form's KeyDown.
    ''' </summary>
    Private Sub TIPOS_IVABindingNavigator_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TIPOS_IVABindingNavigator.KeyDown
        Select Case Principal.User_Level.Text.Substring(0, 1)
            Case 1
                ' Utilizador role = 1
                If e.KeyCode = Keys.F2 Then
                    Me.BindingNavigatorAddNewItem.PerformClick()
                End If
            Case 2
                ' Utilizador role = 2
                If e.KeyCode = Keys.F2 Then
                    Me.BindingNavigatorAddNewItem.PerformClick()
                End If
            Case 3
                ' Utilizador role = 3
        End Select
    End Sub

    ''' <summary>
    ''' Same F2 handling for the grid, so the shortcut works whichever of these controls has focus.
    ''' </summary>
    Private Sub TIPOS_IVADataGridView_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TIPOS_IVADataGridView.KeyDown
        Select Case Principal.User_Level.Text.Substring(0, 1)
            Case 1
                ' Utilizador role = 1
                If e.KeyCode = Keys.F2 Then
                    Me.BindingNavigatorAddNewItem.PerformClick()
                End If
            Case 2
                ' Utilizador role = 2
                If e.KeyCode = Keys.F2 Then
                    Me.BindingNavigatorAddNewItem.PerformClick()
                End If
            Case 3
                ' Utilizador role = 3
        End Select
    End Sub

    ''' <summary>
    ''' Increments Principal.m_ChildFormNumber and then opens Lista_Tipos_Iva through
    ''' Principal.AddChildForm.
    ''' </summary>
    Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click
        Principal.m_ChildFormNumber += 1
        Call Principal.AddChildForm(Of Lista_Tipos_Iva)(sender, True, Nothing)
    End Sub

    ''' <summary>
    ''' Hovering over the navigator applies the level-3 restrictions once more.
    ''' </summary>
    Private Sub TIPOS_IVABindingNavigator_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles TIPOS_IVABindingNavigator.MouseHover
        Select Case Principal.User_Level.Text.Substring(0, 1)
            Case 3
                Me.TIPOS_IVABindingNavigatorSaveItem.Enabled = False
                Me.BindingNavigatorAddNewItem.Enabled = False
                Me.BindingNavigatorDeleteItem.Enabled = False
        End Select
    End Sub

End Class
