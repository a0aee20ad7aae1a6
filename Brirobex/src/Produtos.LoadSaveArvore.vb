Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports System.Data.Common
Imports NorriTix
Imports BrirobexComponents
Imports Brirobex.Model
Imports System.ComponentModel

Partial Public Class Produtos
    Inherits System.Windows.Forms.Form

#Region "MÉTODOS"

    ''' <summary>
    ''' Parses Med_X and Med_Y with Val, which reads only a dot as the decimal sign and stops at the
    ''' first character it cannot read, so commas are turned into dots first: "12,5" gives 12.5 and
    ''' not 12. Text that is not a number gives 0. Disp_Peso is the product of the two divided by 1
    ''' 000 000, so 2000 by 1500 gives 3. The function always returns 0.
    ''' </summary>
    Private Function Calcula_Preco_Peso()

        Dim peso_prod As String = My.Settings.Var_Peso.ToString

        Dim MedX As Double = Val(Med_XTextBox.Text.Replace(",", "."))
        Dim MedY As Double = Val(Med_YTextBox.Text.Replace(",", "."))
        Dim Disp_Peso As Double

        Disp_Peso = MedX * MedY / 1000000

        ' Does the reverse of the step above for the weight text: dots become commas and the ends
        ' are trimmed, so " 1.25 " becomes "1,25".
        PesoTextBox.Text = Trim(PesoTextBox.Text.Replace(".", ","))
        Return 0
    End Function

    ''' <summary>
    ''' When an existing product's code changes on save, moves its price table lines from the old
    ''' code to the new one. A Nothing code becomes an empty string. Any error is shown in a message
    ''' and not rethrown, and by then the product row itself has already been written.
    ''' </summary>
    Private Sub Verifica_Tabela_Precos(ByVal Old_CodProduto As String, ByVal NewCodProduto As String)

        Dim Objectconnection As SqlConnection = Nothing
        Dim Strconnection As String = My.Settings.BrirobexConnectionString
        Try
            Objectconnection = New SqlClient.SqlConnection(Strconnection)
            Dim SqlCommand As New SqlCommand
            With SqlCommand
                .CommandType = CommandType.Text
                .CommandText = "UPDATE TBPRECOS_LN SET CODPRODUTO = @NewCodProduto WHERE CODPRODUTO = @OldCodProduto"
                .Parameters.AddWithValue("@NewCodProduto", If(NewCodProduto, ""))
                .Parameters.AddWithValue("@OldCodProduto", If(Old_CodProduto, ""))
                .Connection = Objectconnection
            End With
            Objectconnection.Open()
            ' The UPDATE renames every TBPRECOS_LN line with the old code, not just the first one.
            SqlCommand.ExecuteScalar()
        Catch ex As Exception
            MsgBox("Ocorreu um erro ao actualizar artigo na tabela de preços.", MsgBoxStyle.Exclamation, Application.ProductName)
        Finally
            Objectconnection.Close()
        End Try

    End Sub

#End Region

#Region "CONTROLLOS"

    ''' <summary>
    ''' Runs in a fixed order: trim, required fields, code checks, log, normalise, stamp, write to
    ''' the database, rename in the price table, then relock the form. Every check that fails
    ''' returns before anything is written.
    ''' </summary>
    Private Sub PRODUTOSBindingNavigatorSaveItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PRODUTOSBindingNavigatorSaveItem.Click
        CodigoTextBox.Text = CodigoTextBox.Text.Trim
        DescricaoTextBox.Text = DescricaoTextBox.Text.Trim

        If DescricaoTextBox.Text.Trim.Length = 0 Then
            MsgBox("Precisa de atribuir uma descrição ao produto!", MsgBoxStyle.Exclamation, Application.ProductName)
            Return
        End If

        If IsNothing(CategoriaComboBox.SelectedValue) Then
            MsgBox("Precisa de atribuir uma categoria ao produto!", MsgBoxStyle.Exclamation, Application.ProductName)
            Return
        End If

        Dim Input_CodProduto As String = CodigoTextBox.Text

        ' novoprod is set only by the add handler. A new code must not already be in PRODUTOS. For
        ' an existing product, Prod_Select holds the code it had before editing.
        If novoprod Then
            If Verifica_Codigo_Produto(Input_CodProduto) > 0 Then
                MsgBox("Código de produto já existente!", MsgBoxStyle.Exclamation, Application.ProductName)
                Return
            End If
        Else
            ' And evaluates both sides, so the documents query runs even when the code is
            ' unchanged. A used product whose code was changed makes the handler click
            ' ToolStripButton3, which is enabled only while editing, and then show the message.
            If Verifica_Produto_Documentos(Prod_Select) > 0 And (Prod_Select <> Input_CodProduto) Then
                ToolStripButton3.PerformClick()
                MsgBox("Produto já usado nos documentos." + Chr(10) + Chr(13) + "Não pode alterar o código!", MsgBoxStyle.Exclamation, Application.ProductName)
                Return
            End If
        End If

        Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - Gravar Produto : " & CodigoTextBox.Text)
        ' MenuStrip2 is disabled by the add handler and turned back on here.
        MenuStrip2.Enabled = True

        Calcula_Preco_Peso()
        ' Upper-casing happens after the uniqueness check and after Input_CodProduto was captured.
        ' The label then shows the code between asterisks, so "AB12" becomes "*AB12*".
        CodigoTextBox.Text = CodigoTextBox.Text.ToUpper
        CBarrasLabel1.Text = "*" & CodigoTextBox.Text & "*"

        ' Hour, minute, day and month are padded to two digits. Day 3, month 7 at 9:05 gives
        ' "03/07/" plus the year, then " - 09:05".
        Dim horas1 As String = Date.Now.Hour.ToString
        If horas1.Length = 1 Then horas1 = "0" & horas1
        Dim min1 As String = Date.Now.Minute.ToString
        If min1.Length = 1 Then min1 = "0" & min1
        Dim dia1 As String = Date.Now.Date.Day.ToString
        If dia1.Length = 1 Then dia1 = "0" & dia1
        Dim mes1 As String = Date.Now.Date.Month.ToString
        If mes1.Length = 1 Then mes1 = "0" & mes1

        ModificadoTextBox.Text = Principal.lblUser.Text & " : " & dia1 & "/" & mes1 & "/" & Date.Now.Date.Year.ToString & " - " & horas1 & ":" & min1
        ' Validate pushes pending control edits into the bindings, and EndEdit commits the current
        ' row to the DataTable. Update writes the table's changed rows. If EndEdit were skipped, a
        ' row still being edited would not be written.
        Me.Validate()
        Me.PRODUTOSBindingSource.EndEdit()
        Me.PRODUTOSTableAdapter.Update(BrirobexDataSet.PRODUTOS)

        If Not novoprod Then

            ' Uses Prod_Select as the old code and Input_CodProduto, as captured before
            ' upper-casing, as the new one.
            If Prod_Select <> Input_CodProduto Then
                Verifica_Tabela_Precos(Prod_Select, Input_CodProduto)
            End If

        End If

        If novoprod Then Criar_Produto_TBPrecos(Input_CodProduto)

        ' Clearing both values means the next save is treated as an edit of whichever product is
        ' selected then.
        Prod_Select = ""
        novoprod = False

        ' Each control changed by the add handler is switched back here. A control added to one
        ' list has to be added to the other, or it stays in the wrong state.
        EditReg = False
        GrupoContabTextBox.ReadOnly = True
        PRODUTOSDataGridView.Enabled = True
        BindingNavigatorAddNewItem.Enabled = True
        btnApagarArtigo.Enabled = True
        PRODUTOSBindingNavigatorSaveItem.Enabled = False
        ToolStripButton1.Enabled = True
        ToolStripDropDownButton1.Enabled = True
        ToolStripButton2.Enabled = True
        ToolStripButton3.Enabled = False
        TreeView1.Enabled = True

        CodigoTextBox.ReadOnly = True
        DescricaoTextBox.ReadOnly = True
        PesoTextBox.ReadOnly = True
        EspessuraTextBox.ReadOnly = True
        QtCaixaTextBox.ReadOnly = True
        Med_XTextBox.ReadOnly = True
        Med_YTextBox.ReadOnly = True
        Existen_MinTextBox.ReadOnly = True
        CategoriaComboBox.Enabled = False
        NotasTextBox.ReadOnly = True

        ComboBox1.Enabled = False
        ComboBox2.Enabled = False
        ComboBox3.Enabled = False

        ' Rebuilds the tree so a new or renamed product shows up at once.
        Arvore()
        PRODUTOSDataGridView.Focus()
        TpArtigoComboBox.Enabled = False
        ' The add handler turned the close button off so the form cannot close in the middle of an
        ' edit. It is turned back on here.
        m_blnCloseEnabled = True
        modCloseBtn.EnableCloseButton(Me.Handle.ToInt32, m_blnCloseEnabled)
    End Sub

    Private Function Criar_Produto_TBPrecos(CodProd As String)
        Return 0
    End Function

    Private Sub PRODUTOS_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - FECHAR")
        Principal.Refresh()
    End Sub

    ''' <summary>
    ''' _modelContext is opened in Load and closed here, after the closing log line has been
    ''' written.
    ''' </summary>
    Private Sub Produtos_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        _modelContext.Close()
        _modelContext = Nothing
    End Sub

    Private Sub Produtos_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown

        ' Uses the first character of User_Level, so that text must not be empty. VB converts it
        ' to compare with the integer cases. Levels 1 and 2 get F2 to add a product, and level 3
        ' gets nothing, in line with Load disabling add for "3".
        Dim Lvl As String = Principal.User_Level.Text.Substring(0, 1)

        Select Case Lvl
            Case 1
                If e.KeyCode = Keys.F2 Then BindingNavigatorAddNewItem.PerformClick()
            Case 2
                If e.KeyCode = Keys.F2 Then BindingNavigatorAddNewItem.PerformClick()
            Case 3
        End Select
    End Sub

    ''' <summary>
    ''' Counts the PRODUTOS rows with this code. On any error it shows a message and returns 0,
    ''' which the save handler reads as "code not in use".
    ''' </summary>
    Private Function Verifica_Codigo_Produto(CodProd As String)

        Dim Objectconnection As SqlConnection = Nothing
        Dim Strconnection As String = My.Settings.BrirobexConnectionString
        Dim count As Integer = 0

        Try
            Objectconnection = New SqlClient.SqlConnection(Strconnection)
            Dim SqlCommand As New SqlCommand

            With SqlCommand
                .CommandType = CommandType.Text
                .CommandText = "SELECT COUNT(*) FROM PRODUTOS WHERE CODIGO = @CodProd"
                .Parameters.AddWithValue("@CodProd", If(CodProd, ""))
                .Connection = Objectconnection
            End With
            Objectconnection.Open()
            count = SqlCommand.ExecuteScalar()
        Catch ex As Exception
            MsgBox("Erro ao verificar código de produto!", MsgBoxStyle.Exclamation, Application.ProductName)
            count = 0
        Finally
            Objectconnection.Close()
        End Try

        Return count

    End Function

    ''' <summary>
    ''' The model context is opened first. If that fails, the statements joined with colons on the
    ''' same line log the error, show a message, close the form and return, so no table is filled.
    ''' </summary>
    Private Sub Produtos_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        m_blnCloseEnabled = True
        DgvPrecos.AutoGenerateColumns = False
        DgvPrecos.EnableHeadersVisualStyles = False

        _modelContext = New ModelContext(My.Settings.BrirobexConnectionString)
        If Not _modelContext.Open Then Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - INICIO - Erro ao aceder a base de dados!") : BrirobexComponents.MessageBox.Show("Erro ao aceder a base de dados!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation) : Me.Close() : Return

        TabPage2.Enabled = False

        modCloseBtn.EnableCloseButton(Me.Handle.ToInt32, m_blnCloseEnabled)
        Me.WindowState = FormWindowState.Maximized
        Principal.Refresh()

        If Principal.VerificaVersao = "Optimização" Then
            ToolStripButton4.Visible = False
            ToolStripDropDownButton1.Visible = False
            ' After the first RemoveAt(2), the tab that was at index 3 moves to 2, so the two
            ' calls remove the third and fourth tabs.
            TabControl1.TabPages.RemoveAt(2)
            TabControl1.TabPages.RemoveAt(2)
        End If

        ' Lookup tables are filled before PRODUTOS itself.
        Me.TIPOS_PRODUTOS_INVENTARIOTableAdapter.Fill(Me.BrirobexDataSet.TIPOS_PRODUTOS_INVENTARIO)
        Me.TIPOS_PRODUTOSTableAdapter.Fill(Me.BrirobexDataSet.TIPOS_PRODUTOS)
        Me.PRODUTOS_COMPOSTOSTableAdapter.Fill(Me.BrirobexDataSet.PRODUTOS_COMPOSTOS)
        Me.TIPOS_ARTIGOSTableAdapter.Fill(Me.BrirobexDataSet.TIPOS_ARTIGOS)

        PRODUTOS_COMPOSTOSDataGridView.Columns("CodAuto").Visible = False
        PRODUTOS_COMPOSTOSDataGridView.Columns("CodProd").Visible = False

        Me.PRODUTOS_CLIENTESTableAdapter.Fill(Me.BrirobexDataSet.PRODUTOS_CLIENTES)
        Me.PRODUTOS_FORNECEDORESTableAdapter.Fill(Me.BrirobexDataSet.PRODUTOS_FORNECEDORES)
        Me.TIPOS_IVATableAdapter.Fill(Me.BrirobexDataSet.TIPOS_IVA)
        Me.UMEDIDATableAdapter.Fill(Me.BrirobexDataSet.UMEDIDA)
        Me.CAVALETESTableAdapter.Fill(Me.BrirobexDataSet.CAVALETES)
        Me.ARMAZENSTableAdapter.Fill(Me.BrirobexDataSet.ARMAZENS)
        Me.CORESTableAdapter.Fill(Me.BrirobexDataSet.CORES)
        Me.CATEGORIASTableAdapter.Fill(Me.BrirobexDataSet.CATEGORIAS)
        Me.PRODUTOSTableAdapter.Fill(Me.BrirobexDataSet.PRODUTOS)

        ' Level "3" users can browse but cannot save, add or delete.
        If Principal.User_Level.Text.Substring(0, 1) = "3" Then
            PRODUTOSBindingNavigatorSaveItem.Enabled = False
            BindingNavigatorAddNewItem.Enabled = False
            btnApagarArtigo.Enabled = False
        End If

        novoprod = False
        PRODUTOSDataGridView.Focus()
        Arvore()
    End Sub

    Private Sub Produtos_Shown(sender As Object, ByVal e As EventArgs) Handles Me.Shown
        ' Lists the inventory types through the model context. Nothing and an empty list both
        ' close the form with their own messages.
        Dim ctx = New EntityContext(Of TiposProdutosInventarioTable)(_modelContext, New TiposProdutosInventarioTable(_modelContext, Nothing, Nothing))
        Dim Tipos = ctx.List(Nothing, Nothing)
        If IsNothing(Tipos) Then BrirobexComponents.MessageBox.Show("Erro ao carregar Tipos de Inventário para Produtos!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation) : Me.Close() : Return
        If Tipos.Count = 0 Then BrirobexComponents.MessageBox.Show("Erro ao carregar Tipos de Inventário para Produtos (0)!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation) : Me.Close() : Return

        ' "-" is always at index 0, ahead of the type codes. TextBox1_TextChanged is then called
        ' directly with Nothing arguments, once the index is set.
        CmbTiposInventario.Items.Add("-")

        For Each Tipo As TiposProdutosInventarioTable In Tipos.Values
            CmbTiposInventario.Items.Add(Tipo.Codigo)
        Next

        CmbTiposInventario.SelectedIndex = 0
        TextBox1_TextChanged(Nothing, Nothing)

    End Sub

    ''' <summary>
    ''' Builds a three-level tree of category, subcategory and product from three queries, linked in
    ''' one DataSet. It always returns 0.
    ''' </summary>
    Private Function Arvore()

        TreeView1.Nodes.Clear()

        Dim objconnection As String = My.Settings.BrirobexConnectionString
        Dim clientes As New SqlConnection(objconnection)

        Dim command01 As String = "SELECT * FROM Categorias ORDER BY Descricao"
        Dim command02 As String = "SELECT * FROM SubCategorias ORDER BY Descricao"

        ' HasStock is a SELECT alias, and SQL Server cannot use an alias in WHERE. The filter's
        ' "HasStock = 1" is therefore rewritten to the base test, so "Categoria = 2 AND HasStock =
        ' 1" becomes "Categoria = 2 AND Existencias > 0".
        Dim State As String = "SELECT SubCategoria, Codigo, Descricao, Categoria, CASE WHEN Existencias > 0 THEN 1 ELSE 0 END AS HasStock FROM Produtos"
        If m_filter IsNot Nothing AndAlso m_filter.Trim.Length > 0 Then
            State &= " WHERE " & m_filter.Replace("HasStock = 1", "Existencias > 0")
        End If
        State &= " ORDER BY codigo"

        Dim dAdapter001 As New SqlDataAdapter(command01, clientes)
        Dim dAdapter002 As New SqlDataAdapter(command02, clientes)
        Dim dAdapter003 As New SqlDataAdapter(State, clientes)

        Dim ds As New DataSet
        ' The order of the fills does not matter, because the relations are added only after all
        ' three tables are loaded.
        dAdapter001.Fill(ds, "Categorias")
        dAdapter003.Fill(ds, "Produtos")
        dAdapter002.Fill(ds, "SubCategorias")

        ' Relations.Add creates constraints by default. It throws if a parent key repeats or if a
        ' child value has no matching parent. Products link to subcategories by Descricao text,
        ' not by code.
        Dim rel001 As DataRelation = ds.Relations.Add("relCategoriasSubCat", ds.Tables("Categorias").Columns("Cod_Categoria"), ds.Tables("subcategorias").Columns("Code_categoria"))
        Dim rel002 As DataRelation = ds.Relations.Add("relCatProdutos", ds.Tables("subCategorias").Columns("Descricao"), ds.Tables("Produtos").Columns("SubCategoria"))

        With TreeView1
            .BeginUpdate()
            .Nodes.Clear()

            Dim tnAll As TreeNode = TreeView1.Nodes.Add("* TODOS *")
            tnAll.NodeFont = New Font(TreeView1.Font, FontStyle.Bold)
            tnAll.ForeColor = Color.Black

            For Each item001 As DataRow In ds.Tables("Categorias").Rows

                Dim treeCat As TreeNode = TreeView1.Nodes.Add(item001.Item("Descricao").ToString.ToUpper)
                treeCat.NodeFont = New Font(TreeView1.Font, FontStyle.Bold)
                treeCat.ForeColor = Color.DarkBlue

                For Each item002 As DataRow In item001.GetChildRows(rel001)

                    Dim treeSubCat As TreeNode = treeCat.Nodes.Add(item002.Item("Descricao").ToString.ToUpper)
                    treeSubCat.NodeFont = New Font(TreeView1.Font, FontStyle.Bold)
                    treeSubCat.ForeColor = Color.RoyalBlue

                    For Each item003 As DataRow In item002.GetChildRows(rel002)
                        Dim treeProd As TreeNode = treeSubCat.Nodes.Add(item003.Item("Codigo").ToString & " » " & item003.Item("Descricao").ToString)
                        treeProd.NodeFont = New Font("Arial", 10.0!, FontStyle.Regular)
                        treeProd.ForeColor = Color.Black
                    Next
                Next

            Next
            .EndUpdate()
            .Nodes(0).EnsureVisible()
        End With

        Return 0

    End Function

    ''' <summary>
    ''' Puts the form in edit mode: it unlocks the fields, locks the grid, the tree and the other
    ''' buttons, and disables the close button until the save handler restores them.
    ''' </summary>
    Private Sub BindingNavigatorAddNewItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BindingNavigatorAddNewItem.Click
        Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - Adicionar Produto")
        EditReg = True
        novoprod = True
        MenuStrip2.Enabled = False
        CodigoTextBox.Focus()

        BindingNavigatorAddNewItem.Enabled = False
        btnApagarArtigo.Enabled = False
        PRODUTOSBindingNavigatorSaveItem.Enabled = True
        ToolStripButton1.Enabled = False
        ToolStripDropDownButton1.Enabled = False
        ToolStripButton2.Enabled = False
        ToolStripButton3.Enabled = True
        TreeView1.Enabled = False

        CodigoTextBox.ReadOnly = False
        DescricaoTextBox.ReadOnly = False
        PesoTextBox.ReadOnly = False
        EspessuraTextBox.ReadOnly = False
        QtCaixaTextBox.ReadOnly = False
        Existen_MinTextBox.ReadOnly = False
        Med_XTextBox.ReadOnly = False
        Med_YTextBox.ReadOnly = False
        CategoriaComboBox.Enabled = True
        NotasTextBox.ReadOnly = False

        ComboBox1.Enabled = True
        ComboBox2.Enabled = True
        ComboBox3.Enabled = True
        m_blnCloseEnabled = False
        modCloseBtn.EnableCloseButton(Me.Handle.ToInt32, m_blnCloseEnabled)
        TpArtigoComboBox.Enabled = True
    End Sub

#End Region

End Class
