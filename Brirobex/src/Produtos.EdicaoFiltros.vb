' Handles the product form's editing and filtering: it switches the form between browsing and
' editing, narrows the product list, and runs the client search. The first character of
' Principal.User_Level.Text picks the behaviour in almost every handler: levels 1 and 2 may add
' and edit records, while level 3 only browses, with save, add and delete kept disabled.
' Double-clicking a product row sets EditReg, locks the grid, tree and menu, unlocks the fields
' and disables the window's close button. The cancel button reverses all of that and re-enables
' the close button. The tree view and the search box with its inventory-type combo both decide
' which products show, through adapter fills and through the BindingSource filter.
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.SuperGrid
Imports System.Math
Imports System.Windows.Forms
Imports Microsoft.Reporting.WinForms
Imports Microsoft.VisualBasic
Imports System.IO
Imports System.Data.SqlClient

Partial Public Class Produtos
    Inherits System.Windows.Forms.Form


#Region "Butões"

    Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click
        ' Each log entry is built from the user label, the current date and time, and the form
        ' caption, followed by the action taken.
        Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - Cancelar Alterações de Produto")

        ' Clears the code of the product that was being edited, since the edit is being abandoned.
        Prod_Select = ""

        ' Levels 1 and 2 get the full browse state back: every field read-only, the combos
        ' disabled, and the tree and grid usable again. Level 3 never unlocked the fields, so it
        ' only resets the toolbar.
        Select Case Principal.User_Level.Text.Substring(0, 1)
            Case 1, 2
                EditReg = False
                Me.MenuStrip2.Enabled = True
                ' Discards the uncommitted changes to the current row, restoring the values it had
                ' before the edit began.
                Me.PRODUTOSBindingSource.CancelEdit()
                GrupoContabTextBox.ReadOnly = True
                Me.BindingNavigatorAddNewItem.Enabled = True
                btnApagarArtigo.Enabled = True
                Me.PRODUTOSBindingNavigatorSaveItem.Enabled = False
                Me.ToolStripButton1.Enabled = True
                Me.ToolStripDropDownButton1.Enabled = True
                Me.ToolStripButton2.Enabled = True
                Me.ToolStripButton3.Enabled = False
                Me.TreeView1.Enabled = True
                Me.CodigoTextBox.ReadOnly = True
                Me.DescricaoTextBox.ReadOnly = True
                Me.Existen_MinTextBox.ReadOnly = True
                Me.PesoTextBox.ReadOnly = True
                Me.EspessuraTextBox.ReadOnly = True
                Me.QtCaixaTextBox.ReadOnly = True
                Me.Med_XTextBox.ReadOnly = True
                Me.Med_YTextBox.ReadOnly = True
                CategoriaComboBox.Enabled = False
                Me.NotasTextBox.ReadOnly = True
                Me.PRODUTOSDataGridView.Enabled = True
                ComboBox1.Enabled = False
                ComboBox2.Enabled = False
                ComboBox3.Enabled = False
                Me.PRODUTOSDataGridView.Focus()
                TpArtigoComboBox.Enabled = False

            Case 3
                Me.MenuStrip2.Enabled = True
                EditReg = False
                Me.PRODUTOSBindingSource.CancelEdit()
                Me.BindingNavigatorAddNewItem.Enabled = False
                btnApagarArtigo.Enabled = False
                Me.PRODUTOSBindingNavigatorSaveItem.Enabled = False
                Me.ToolStripButton1.Enabled = True
                Me.ToolStripDropDownButton1.Enabled = True
                Me.ToolStripButton2.Enabled = True
                Me.ToolStripButton3.Enabled = False
                Me.PRODUTOSDataGridView.Enabled = True
                Me.PRODUTOSDataGridView.Focus()

        End Select
        ' Turns off the new-product flag and re-enables the close button that the edit handlers
        ' disabled when the edit started.
        novoprod = False
        m_blnCloseEnabled = True
        modCloseBtn.EnableCloseButton(Me.Handle.ToInt32(), m_blnCloseEnabled)
    End Sub

    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - Refresh Tabela de Produtos")

        ' Reloads every lookup table first and the PRODUTOS table last, so the product rows are
        ' rebound only after all the other tables hold fresh data.
        Me.PRODUTOS_COMPOSTOSTableAdapter.Fill(Me.BrirobexDataSet.PRODUTOS_COMPOSTOS)
        Me.TIPOS_ARTIGOSTableAdapter.Fill(Me.BrirobexDataSet.TIPOS_ARTIGOS)
        Me.PRODUTOS_CLIENTESTableAdapter.Fill(Me.BrirobexDataSet.PRODUTOS_CLIENTES)
        Me.PRODUTOS_FORNECEDORESTableAdapter.Fill(Me.BrirobexDataSet.PRODUTOS_FORNECEDORES)
        Me.TIPOS_IVATableAdapter.Fill(Me.BrirobexDataSet.TIPOS_IVA)
        Me.UMEDIDATableAdapter.Fill(Me.BrirobexDataSet.UMEDIDA)
        Me.CAVALETESTableAdapter.Fill(Me.BrirobexDataSet.CAVALETES)
        Me.ARMAZENSTableAdapter.Fill(Me.BrirobexDataSet.ARMAZENS)
        Me.CORESTableAdapter.Fill(Me.BrirobexDataSet.CORES)
        Me.CATEGORIASTableAdapter.Fill(Me.BrirobexDataSet.CATEGORIAS)
        Me.PRODUTOSTableAdapter.Fill(Me.BrirobexDataSet.PRODUTOS)

        ' After the reload, level 3 gets save, add and delete disabled again, which keeps that
        ' level read-only.
        Select Case Principal.User_Level.Text.Substring(0, 1)
            Case 3
                Me.PRODUTOSBindingNavigatorSaveItem.Enabled = False
                Me.BindingNavigatorAddNewItem.Enabled = False
                Me.btnApagarArtigo.Enabled = False
        End Select
    End Sub

#End Region

    Private Sub PRODUTOSBindingNavigator_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles PRODUTOSBindingNavigator.KeyDown
        ' F2 is a shortcut for "add new" at levels 1 and 2 only. Level 3 has an empty branch, so
        ' the key does nothing there.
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

    Private Sub PRODUTOSBindingNavigator_MouseEnter(sender As Object, e As EventArgs) Handles PRODUTOSBindingNavigator.MouseEnter
        ' Re-applies the read-only toolbar for level 3 whenever the pointer enters the navigator.
        ' The EditReg check stops this from changing the toolbar while a record is being edited.
        If Principal.User_Level.Text.Substring(0, 1) = "3" Then
            If EditReg = False Then
                Me.PRODUTOSBindingNavigatorSaveItem.Enabled = False
                Me.BindingNavigatorAddNewItem.Enabled = False
                btnApagarArtigo.Enabled = False
                Me.ToolStripDropDownButton1.Enabled = True
                Me.ToolStripButton1.Enabled = True
                Me.ToolStripButton2.Enabled = True
                Me.ToolStripButton3.Enabled = False
            End If
        End If
    End Sub

    Private Sub PRODUTOSBindingNavigator_MouseHover(sender As Object, e As EventArgs) Handles PRODUTOSBindingNavigator.MouseHover
        ' Does the same job as the MouseEnter handler, so the read-only toolbar is also restored
        ' when the pointer rests on the navigator.
        If Principal.User_Level.Text.Substring(0, 1) = "3" Then
            If EditReg = False Then
                Me.PRODUTOSBindingNavigatorSaveItem.Enabled = False
                Me.BindingNavigatorAddNewItem.Enabled = False
                btnApagarArtigo.Enabled = False
                Me.ToolStripDropDownButton1.Enabled = True
                Me.ToolStripButton1.Enabled = True
                Me.ToolStripButton2.Enabled = True
                Me.ToolStripButton3.Enabled = False
            End If
        End If
    End Sub

    Private Sub ToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem1.Click
        ' Sets the flag on Categorias before the form is created, then raises the child-form
        ' counter ahead of AddChildForm.
        Categorias.CatArvore = True
        Principal.m_ChildFormNumber += 1
        Principal.AddChildForm(Of Categorias)(sender, True, Nothing)
    End Sub


    Private Sub ToolStripMenuItem2_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem2.Click
        ' The menu entry only forwards to the navigator's add button, so it reaches add through
        ' the same path as the button.
        BindingNavigatorAddNewItem.PerformClick()
    End Sub

    Private Sub TreeView1_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles TreeView1.KeyDown
        ' Same F2 shortcut as on the navigator, so "add new" also works while the tree has focus.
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

    Private Sub TreeView1_NodeMouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles TreeView1.NodeMouseClick
        ' The node's FullPath joins its ancestors with the tree's separator, for example
        ' "Cat\Sub\P01 » Desc" for a product node under a subcategory.
        Dim path As String = e.Node.FullPath
        Dim Position As Integer
        Dim Position2 As Integer

        LblTreePath.Text = path

        ' InStr is 1-based and returns 0 when the character is missing. In "Cat\Sub" it returns 4.
        Position = InStr(path, "\")     'Encontra a posição do primeiro '\'
        Position2 = InStr(path, "»")    'Encontra a posição do primeiro '»'
        Try
            If path.Trim = "* TODOS *" Then
                PRODUTOSTableAdapter.Fill(BrirobexDataSet.PRODUTOS)
                Exit Sub
            End If

            ' A path with a separator is treated as a subcategory: Remove(0, 4) turns "Cat\Sub"
            ' into "Sub". A path with no separator is passed unchanged as a category that has no
            ' subcategory.
            If Position > 0 Then
                Dim resultado As String
                resultado = path
                resultado = resultado.Remove(0, Position)
                PRODUTOSTableAdapter.FillBySubCategoria(BrirobexDataSet.PRODUTOS, resultado)
                SubCatSelec = resultado
            ElseIf Position = 0 Then
                Dim resultado As String
                resultado = path
                PRODUTOSTableAdapter.FillByCategoriaSemSub(BrirobexDataSet.PRODUTOS, resultado)
                CatSelec = resultado
            End If

            ' A "»" marks a product node. The subcategory fill above has already run on the longer
            ' text, and this code fill replaces its rows.
            If Position2 > 0 Then
                Dim resultado As String
                resultado = path
                ' Trace for "Cat\Sub\P01 » Desc": removing up to the first "\" gives "Sub\P01 »
                ' Desc", and removing up to the next one gives "P01 » Desc". "»" is then at
                ' position 5, so Substring(0, 3) yields "P01", the code without the space before
                ' "»".
                resultado = resultado.Remove(0, Position)
                Position = InStr(resultado, "\")
                resultado = resultado.Remove(0, Position)

                Position2 = InStr(resultado, "»")
                resultado = resultado.Substring(0, Position2 - 2)
                PRODUTOSTableAdapter.FillByCodigo(BrirobexDataSet.PRODUTOS, resultado)
            End If
        Catch
            Exit Sub
        End Try
    End Sub 'Fim Por Categoria/sub

    Private Sub TextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripTextBox1.TextChanged
        ' Rebuilds the BindingSource filter from scratch on every change, combining the
        ' inventory-type combo and the search text.
        m_filter = String.Empty

        ' With nothing selected in the combo, both conditions are skipped and the filter is
        ' cleared, even if search text was typed.
        If IsNothing(CmbTiposInventario.SelectedItem) = False Then
            If ((CmbTiposInventario.SelectedItem.Trim.Length > 0) And (CmbTiposInventario.SelectedItem.Trim <> "-")) Or (ToolStripTextBox1.Text.Trim.Length > 0) Then

                If m_filter.Trim.Length > 0 Then m_filter &= " AND "

                ' Index 0 and the "-" entry both mean "no type", so only a real choice from index
                ' 1 onward adds a TipoInventario condition.
                If (CmbTiposInventario.SelectedItem.Trim.Length > 0) And CmbTiposInventario.SelectedItem.Trim <> "-" And CmbTiposInventario.SelectedIndex > 0 Then
                    m_filter &= "TipoInventario = '" & CmbTiposInventario.SelectedItem.Trim & "'"
                End If

                ' Joins the two conditions. For example, type "A" with search text "ab'c" gives
                ' "TipoInventario = 'A' AND Descricao LIKE '%ab''c%'".
                If (m_filter.Trim.Length > 0) And (ToolStripTextBox1.Text.Trim.Length > 0) Then m_filter &= " AND "

                If (ToolStripTextBox1.Text.Trim.Length > 0) Then
                    ' The checked menu item decides whether the text is matched anywhere in the
                    ' code or anywhere in the description. Single quotes are doubled so the text
                    ' stays inside the filter's string literal.
                    If CódigoToolStripMenuItem.Checked Then
                        m_filter &= "Codigo LIKE '%" & ToolStripTextBox1.Text.Replace("'", "''") & "%'"
                    Else
                        m_filter &= "Descricao LIKE '%" & ToolStripTextBox1.Text.Replace("'", "''") & "%'"
                    End If

                End If

            End If
        End If

        ' An empty filter is set to Nothing so the BindingSource shows every row.
        If m_filter.Trim.Length = 0 Then m_filter = Nothing

        PRODUTOSBindingSource.Filter = m_filter

        ' Arvore is called after every change to the filter, whichever control triggered it.
        Me.Arvore()

    End Sub

    Private Sub CmbTiposInventario_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CmbTiposInventario.SelectedIndexChanged
        ' Reuses the text-box handler, which reads neither sender nor e, so a change of inventory
        ' type re-runs the same filter logic.
        TextBox1_TextChanged(Nothing, Nothing)     'Chamada da função de filtrar dados...
    End Sub

    Private Sub PRODUTOSDataGridView_CellClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles PRODUTOSDataGridView.CellClick

        ' A single click changes nothing at levels 1 and 2. At level 3 it forces the read-only
        ' toolbar and clears EditReg.
        Select Case Principal.User_Level.Text.Substring(0, 1)

            Case 1
            Case 2
            Case 3
                EditReg = False
                PRODUTOSBindingNavigatorSaveItem.Enabled = False
                BindingNavigatorAddNewItem.Enabled = False
                btnApagarArtigo.Enabled = False
                ToolStripDropDownButton1.Enabled = True
                ToolStripButton1.Enabled = True
                ToolStripButton2.Enabled = True
                ToolStripButton3.Enabled = False

        End Select
    End Sub

    Private Sub PRODUTOSDataGridView_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles PRODUTOSDataGridView.CellContentClick

        ' Same rule as the single-click handler, applied when a cell's content is clicked.
        Select Case Principal.User_Level.Text.Substring(0, 1)

            Case 1
            Case 2
            Case 3
                EditReg = False
                PRODUTOSBindingNavigatorSaveItem.Enabled = False
                BindingNavigatorAddNewItem.Enabled = False
                btnApagarArtigo.Enabled = False
                ToolStripDropDownButton1.Enabled = True
                ToolStripButton1.Enabled = True
                ToolStripButton2.Enabled = True
                ToolStripButton3.Enabled = False

        End Select
    End Sub

    Private Sub PRODUTOSDataGridView_CellContentDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles PRODUTOSDataGridView.CellContentDoubleClick
        ' Logs the edit and records the current product code in Prod_Select before the fields are
        ' unlocked.
        Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - Editar Produto : " & Me.CodigoTextBox.Text)
        Prod_Select = CodigoTextBox.Text

        Select Case Principal.User_Level.Text.Substring(0, 1)

            Case 1
                ' Entering edit mode disables the menu and the grid, so another row cannot be
                ' selected while the current one is being changed.
                EditReg = True
                MenuStrip2.Enabled = False
                PRODUTOSDataGridView.Enabled = False
                GrupoContabTextBox.ReadOnly = False
                Me.PRODUTOSBindingNavigatorSaveItem.Enabled = True
                Me.BindingNavigatorAddNewItem.Enabled = False
                btnApagarArtigo.Enabled = False
                Me.ToolStripDropDownButton1.Enabled = False
                Me.ToolStripButton1.Enabled = False
                Move_StockCheckBox.Enabled = True
                Me.ToolStripButton2.Enabled = False
                Me.ToolStripButton3.Enabled = True
                Me.Existen_MinTextBox.ReadOnly = False

                Dim BlnArtigoEmUso As Boolean = True
                ' Counts document lines that reference this product code, with single quotes
                ' doubled for the SQL literal. Only a count of 0 marks the product as unused.
                If Executa_Query_Retorna_Scalar_Integer("SELECT COUNT(*) FROM Documento_Ln dln WHERE Cod_Prod = '" & Me.CodigoTextBox.Text.Trim.Replace("'", "''") & "'", "", "Erro ao verificar utilização do código nos documentos!", 1) = 0 Then
                    BlnArtigoEmUso = False
                End If

                Me.DescricaoTextBox.ReadOnly = False
                Me.PesoTextBox.ReadOnly = False
                Me.EspessuraTextBox.ReadOnly = False
                Me.QtCaixaTextBox.ReadOnly = False
                Me.Med_XTextBox.ReadOnly = False
                Me.Med_YTextBox.ReadOnly = False
                CategoriaComboBox.Enabled = True
                TpArtigoComboBox.Enabled = True
                Me.NotasTextBox.ReadOnly = False

                ' The code can be edited only while no document line uses it, because changing it
                ' would break those references. Otherwise the code stays read-only and focus goes
                ' to the description instead.
                If BlnArtigoEmUso = False Then
                    Me.CodigoTextBox.ReadOnly = False
                    Me.CodigoTextBox.Focus()
                Else
                    Me.CodigoTextBox.ReadOnly = True
                    Me.DescricaoTextBox.Focus()
                End If
                ComboBox1.Enabled = True
                ComboBox2.Enabled = True
                ComboBox3.Enabled = True
                ' The tree is disabled because clicking a node refills the product table, which
                ' would replace the row being edited.
                TreeView1.Enabled = False

            Case 2
                EditReg = True

                MenuStrip2.Enabled = False
                PRODUTOSDataGridView.Enabled = False
                GrupoContabTextBox.ReadOnly = False
                Me.PRODUTOSBindingNavigatorSaveItem.Enabled = True
                Me.BindingNavigatorAddNewItem.Enabled = False
                btnApagarArtigo.Enabled = False
                Me.ToolStripDropDownButton1.Enabled = False
                Me.ToolStripButton1.Enabled = False
                Move_StockCheckBox.Enabled = True
                Me.ToolStripButton2.Enabled = False
                Me.ToolStripButton3.Enabled = True
                Me.Existen_MinTextBox.ReadOnly = False

                Dim BlnArtigoEmUso As Boolean = True
                If Executa_Query_Retorna_Scalar_Integer("SELECT COUNT(*) FROM Documento_Ln dln WHERE Cod_Prod = '" & Me.CodigoTextBox.Text.Trim.Replace("'", "''") & "'", "", "Erro ao verificar utilização do código nos documentos!", 1) = 0 Then
                    BlnArtigoEmUso = False
                End If

                Me.DescricaoTextBox.ReadOnly = False
                Me.PesoTextBox.ReadOnly = False
                Me.EspessuraTextBox.ReadOnly = False
                Me.QtCaixaTextBox.ReadOnly = False
                Me.Med_XTextBox.ReadOnly = False
                Me.Med_YTextBox.ReadOnly = False
                CategoriaComboBox.Enabled = True
                TpArtigoComboBox.Enabled = True
                Me.NotasTextBox.ReadOnly = False

                If BlnArtigoEmUso = False Then
                    Me.CodigoTextBox.ReadOnly = False
                    Me.CodigoTextBox.Focus()
                Else
                    Me.CodigoTextBox.ReadOnly = True
                    Me.DescricaoTextBox.Focus()
                End If
                ComboBox1.Enabled = True
                ComboBox2.Enabled = True
                ComboBox3.Enabled = True
                TreeView1.Enabled = False

            Case 3
                ' Level 3 never enters edit mode. Focus moves back to the form.
                EditReg = False
                Me.Focus()

        End Select

        ' Outside level 3, the close button stays disabled until the cancel button re-enables it.
        m_blnCloseEnabled = (Principal.User_Level.Text.Substring(0, 1) = "3")
        modCloseBtn.EnableCloseButton(Me.Handle.ToInt32(), m_blnCloseEnabled)
    End Sub

    Private Sub PRODUTOSDataGridView_CellDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles PRODUTOSDataGridView.CellDoubleClick
        ' Repeats the content-double-click edit setup for a double-click anywhere in a cell, with
        ' levels 1 and 2 in one branch.
        Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - Editar Produto : " & Me.CodigoTextBox.Text)
        Prod_Select = CodigoTextBox.Text

        Select Case Principal.User_Level.Text.Substring(0, 1)

            Case 1, 2
                EditReg = True
                MenuStrip2.Enabled = False
                PRODUTOSDataGridView.Enabled = False
                GrupoContabTextBox.ReadOnly = False
                Me.PRODUTOSBindingNavigatorSaveItem.Enabled = True
                Me.BindingNavigatorAddNewItem.Enabled = False
                btnApagarArtigo.Enabled = False
                Me.ToolStripDropDownButton1.Enabled = False
                Me.ToolStripButton1.Enabled = False
                Move_StockCheckBox.Enabled = True
                Me.ToolStripButton2.Enabled = False
                Me.ToolStripButton3.Enabled = True
                Me.Existen_MinTextBox.ReadOnly = False

                Dim BlnArtigoEmUso As Boolean = True
                ' Same usage check as in the content-double-click handler: a count of 0 lets the
                ' code be edited.
                If Executa_Query_Retorna_Scalar_Integer("SELECT COUNT(*) FROM Documento_Ln dln WHERE Cod_Prod = '" & Me.CodigoTextBox.Text.Trim.Replace("'", "''") & "'", "", "Erro ao verificar utilização do código nos documentos!", 1) = 0 Then
                    BlnArtigoEmUso = False
                End If

                Me.DescricaoTextBox.ReadOnly = False
                Me.PesoTextBox.ReadOnly = False
                Me.EspessuraTextBox.ReadOnly = False
                Me.QtCaixaTextBox.ReadOnly = False
                Me.Med_XTextBox.ReadOnly = False
                Me.Med_YTextBox.ReadOnly = False
                CategoriaComboBox.Enabled = True
                TpArtigoComboBox.Enabled = True
                Me.NotasTextBox.ReadOnly = False

                If BlnArtigoEmUso = False Then
                    Me.CodigoTextBox.ReadOnly = False
                    Me.CodigoTextBox.Focus()
                Else
                    Me.CodigoTextBox.ReadOnly = True
                    Me.DescricaoTextBox.Focus()
                End If
                ComboBox1.Enabled = True
                ComboBox2.Enabled = True
                ComboBox3.Enabled = True
                TreeView1.Enabled = False

            Case 3
                EditReg = False
                Me.Focus()

        End Select

        ' Applies the same close-button rule as the content-double-click handler.
        m_blnCloseEnabled = (Principal.User_Level.Text.Substring(0, 1) = "3")
        modCloseBtn.EnableCloseButton(Me.Handle.ToInt32(), m_blnCloseEnabled)
    End Sub

    Private Sub CodigoTextBox_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CodigoTextBox.KeyPress
        'Validação de Carateres em Maiúsculas/minúsculas --> Apenas Maiúsculas
        If " ABCÇDEFGHIJKLMNOPQRSTUVWXYZabcçdefghijklmnopqrstuvwxyz.-+/0123456789".IndexOf(e.KeyChar) = -1 And Not Char.IsControl(e.KeyChar) Then
            e.Handled = True
        End If

        ' Lowercase letters are replaced before they reach the box, so "ç" is entered as "Ç" and
        ' codes are always typed in uppercase.
        If Char.IsLower(e.KeyChar) Then e.KeyChar = Char.ToUpper(e.KeyChar)
    End Sub

    Private Sub FORNECEDORESDataGridView_CellContentDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles FORNECEDORESDataGridView.CellContentDoubleClick
        ' Leaving the supplier grid restores the product view: the supplier grid and its menu are
        ' hidden, and the product grid and its menu are shown.
        MenuStrip1.Visible = False
        FORNECEDORESDataGridView.Visible = False
        PRODUTOSDataGridView.Visible = True
        MenuStrip2.Visible = True
    End Sub

    Private Sub fornecedoresDataGridView_CellDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles FORNECEDORESDataGridView.CellDoubleClick
        MenuStrip1.Visible = False
        FORNECEDORESDataGridView.Visible = False
        PRODUTOSDataGridView.Visible = True
        MenuStrip2.Visible = True
    End Sub

    Private Sub CodigoToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles CodigoToolStripMenuItem1.Click
        ' These three menu items act as one exclusive choice of the client search field, and the
        ' text-change handler reads which one is checked.
        CodigoToolStripMenuItem1.Checked = True
        NomeToolStripMenuItem1.Checked = False
        NIFToolStripMenuItem1.Checked = False
    End Sub

    Private Sub NomeToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles NomeToolStripMenuItem1.Click
        CodigoToolStripMenuItem1.Checked = False
        NomeToolStripMenuItem1.Checked = True
        NIFToolStripMenuItem1.Checked = False
    End Sub

    Private Sub NIFToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles NIFToolStripMenuItem1.Click
        CodigoToolStripMenuItem1.Checked = False
        NomeToolStripMenuItem1.Checked = False
        NIFToolStripMenuItem1.Checked = True
    End Sub

    Private Sub ToolStripTextBox2_TextChanged(sender As Object, e As EventArgs) Handles ToolStripTextBox2.TextChanged
        ' In code mode the text is trimmed and the search is skipped when the box is empty or
        ' holds the "Pesquisa rápida" placeholder.
        If CodigoToolStripMenuItem1.Checked = True Then

            ToolStripTextBox2.Text = ToolStripTextBox2.Text.Trim
            If ToolStripTextBox2.Text = "Pesquisa rápida" Or ToolStripTextBox2.Text = "" Then
                Exit Sub
            End If
            ' Each search appends "%" to the typed text, so the adapter query receives a trailing
            ' wildcard.
            Me.CLIENTESTableAdapter.FillByCodigoMan(Me.BrirobexDataSet.CLIENTES, ToolStripTextBox2.Text & "%")
        End If

        ' Name and NIF modes skip only the placeholder. Empty text is still sent, as just "%".
        If NomeToolStripMenuItem1.Checked = True Then

            If ToolStripTextBox2.Text = "Pesquisa rápida" Then
                Exit Sub
            End If
            Me.CLIENTESTableAdapter.FillByNome(Me.BrirobexDataSet.CLIENTES, ToolStripTextBox2.Text & "%")
        End If

        If NIFToolStripMenuItem1.Checked = True Then

            If ToolStripTextBox2.Text = "Pesquisa rápida" Then
                Exit Sub
            End If
            Me.CLIENTESTableAdapter.FillByNIF(Me.BrirobexDataSet.CLIENTES, ToolStripTextBox2.Text & "%")
        End If

    End Sub

    Private Sub ToolStripTextBox2_GotFocus(sender As Object, e As EventArgs) Handles ToolStripTextBox2.GotFocus
        ' Clearing the box on focus removes the placeholder. This raises TextChanged with empty
        ' text, which in name or NIF mode triggers a "%" search.
        Me.ToolStripTextBox2.Clear()
        Me.ToolStripTextBox2.ForeColor = Color.Black
    End Sub

    Private Sub ToolStripTextBox2_LostFocus(sender As Object, e As EventArgs) Handles ToolStripTextBox2.LostFocus
        ' Putting the placeholder back in gray also raises TextChanged, which the placeholder
        ' check ignores, so no search runs.
        Me.ToolStripTextBox2.Text = "Pesquisa rápida"
        Me.ToolStripTextBox2.ForeColor = Color.Gray
    End Sub

    Private Sub PesoTextBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PesoTextBox.TextChanged
        ' An emptied weight box is reset to "0", and the zero is selected so the next keystroke
        ' replaces it.
        If PesoTextBox.Text = "" Then
            PesoTextBox.Text = "0"
            PesoTextBox.SelectAll()
        End If
    End Sub

    Private Sub TabControl1_KeyDown(sender As Object, e As KeyEventArgs) Handles TabControl1.KeyDown
        ' The F2 add shortcut is repeated here so it works while the tab control has focus, again
        ' for levels 1 and 2 only.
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

    Private Sub SplitContainer1_KeyDown(sender As Object, e As KeyEventArgs) Handles SplitContainer1.KeyDown
        ' Same F2 shortcut for the split container, keeping "add new" reachable wherever focus
        ' sits on the form.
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

End Class
