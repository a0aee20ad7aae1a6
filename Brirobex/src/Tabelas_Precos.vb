' Windows form for maintaining price tables: a header grid of price tables with per-product price
' lines, a category tree of products that chooses which lines, supplier prices and picture are
' shown, and printable price lists. Load fills the typed dataset tables and calls Arvore to build
' the tree. Clicking a product node parses the product code out of the node path and reloads the
' price lines, supplier filter and picture for that code. Double-clicking the price box enters
' edit mode and disables the tree until Save or Cancel ends it. CatSelec and SubCatSelec are set
' by tree clicks and read by the category report. A supplier picker grid with a live search fills
' the supplier code and name fields.
Imports DevComponents.DotNetBar
Imports DevComponents.Editors
Imports System.ComponentModel
Imports System.Data.SqlClient

Public Class Tabelas_Precos

    ''' <summary>
    ''' Holds the state passed to EnableCloseButton: set True on load and after cancelling a
    ''' supplier price, False while a new supplier price row is being added.
    ''' </summary>
    Private m_blnCloseEnabled As Boolean
    ''' <summary>
    ''' Scratch SQL text shared by the report handlers; each one overwrites it before use, so no
    ''' value carries between them.
    ''' </summary>
    Private strSQL As String = String.Empty
    ''' <summary>
    ''' Category chosen by the last tree click, or the literal "NULL" when a subcategory was chosen;
    ''' the category report uses this marker to pick its filter and its report file.
    ''' </summary>
    Private CatSelec As String = String.Empty
    ''' <summary>
    ''' Subcategory chosen by the last tree click, or the literal "NULL" when a category was chosen.
    ''' Clicking a product node leaves both values as they were.
    ''' </summary>
    Private SubCatSelec As String = String.Empty
    ''' <summary>
    ''' Initial product code for the supplier price filter. A single space makes the supplier grid
    ''' start filtered to that code instead of listing every product's rows.
    ''' </summary>
    Private CodArtigo As String = " "

    Private Sub TBPRECOS_CBBindingNavigatorSaveItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TBPRECOS_CBBindingNavigatorSaveItem.Click
        Dim Hora As String
        Dim Minuto As String

        ' Hour and minute are read as plain numbers and padded below to two digits, so 9:05 is
        ' written as "09:05" and not "9:5". Day and month are not padded.
        Hora = DateTime.Now.Hour.ToString
        Minuto = DateTime.Now.Minute.ToString
        ' Validate commits the control being edited into its binding before the stamp is written
        ' and EndEdit runs, so the last typed value is not lost.
        Me.Validate()
        If Minuto.Length = 1 Then
            Minuto = "0" & Minuto
        End If
        If Hora.Length = 1 Then
            Hora = "0" & Hora
        End If

        ' Both stamp boxes get the same "user : d/m/yyyy - hh:mm" text, one bound to the header
        ' row and one to the line row, so both tables record who changed them.
        Me.ModificadoTextBox.Text = Principal.lblUser.Text & " : " & DateTime.Now.Date.Day.ToString & "/" & DateTime.Now.Date.Month.ToString & "/" & DateTime.Now.Date.Year.ToString & " - " & Hora & ":" & Minuto
        Me.ModificadoTextBox1.Text = Principal.lblUser.Text & " : " & DateTime.Now.Date.Day.ToString & "/" & DateTime.Now.Date.Month.ToString & "/" & DateTime.Now.Date.Year.ToString & " - " & Hora & ":" & Minuto

        ' Lines are ended before the header, then UpdateAll writes every pending insert, update
        ' and delete in the dataset through the adapter manager in one call.
        Me.TBPRECOS_LNBindingSource.EndEdit()
        Me.TBPRECOS_CBBindingSource.EndEdit()
        Me.TableAdapterManager.UpdateAll(Me.BrirobexDataset)

        ' Leaves price edit mode, undoing what PrecoTextBox_MouseDoubleClick set, so the tree can
        ' again be used to change product.
        PrecoTextBox.ReadOnly = True
        MdCalculoComboBox.Enabled = False
        TreeView1.Enabled = True
    End Sub

    Private Sub Tabelas_Precos_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Writes a close entry to the log with user, date, time and window title before the form
        ' goes away.
        Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & "FECHAR")
        Principal.Refresh()
    End Sub

    Private Sub Tabelas_Precos_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The administrator account always sees Panel2. Any other user sees it only when the
        ' VENDEDOR query for their short name does not return True, so salespeople have it hidden.
        ' Single quotes in the name are doubled to keep the SQL literal intact.
        If Principal.lblUser.Text <> "Administrador" Then
            If Executa_Query_Retorna_Scalar_Boolean("SELECT VENDEDOR FROM FUNCIONARIOS WHERE APELIDO = '" + Principal.lblUser.Text.Replace("'", "''") + "'", "", "Erro ao verificar se o utilizador é vendedor.", False) = True Then
                Me.Panel2.Visible = False
            Else
                Me.Panel2.Visible = True
            End If
        Else
            Me.Panel2.Visible = True
        End If
        ' The supplier picker toolbar starts hidden and is shown only while the supplier grid is
        ' open.
        Me.ToolStrip2.Visible = False
        m_blnCloseEnabled = True
        EnableCloseButton(Me.Handle.ToInt32, m_blnCloseEnabled)

        ' The supplier price table is loaded in full and then narrowed with a client-side filter;
        ' tree clicks change only the filter, not the loaded data.
        Me.PRODUTOS_FORNECEDORESTableAdapter.Fill(Me.BrirobexDataset.PRODUTOS_FORNECEDORES)
        Me.PRODUTOS_FORNECEDORESBindingSource.Filter = "CodProduto = '" & CodArtigo & "'"
        Principal.Refresh()
        ' MODO_CALCULO is filled before the price tables, so the calculation-mode combo has its
        ' lookup rows when the bound rows arrive.
        Me.MODO_CALCULOTableAdapter.Fill(Me.BrirobexDataset.MODO_CALCULO)
        Me.TBPRECOS_CBTableAdapter.Fill(Me.BrirobexDataset.TBPRECOS_CB)
        Me.TBPRECOS_LNTableAdapter.Fill(Me.BrirobexDataset.TBPRECOS_LN)

        ' The tree is built last, from its own queries, independent of the typed dataset.
        Call Arvore()
    End Sub

    ''' <summary>
    ''' Rebuilds the product tree from four queries on a fresh untyped DataSet. The levels are
    ''' category, then products with no subcategory, then subcategories with their products. The
    ''' return value is always 0 and callers ignore it.
    ''' </summary>
    Private Function Arvore()
        TreeView1.Nodes.Clear()
        Dim ConBrirobex As String = My.Settings.BrirobexConnectionString
        Dim mySqlConnection As SqlConnection = New SqlConnection(ConBrirobex)

        Dim DA1 As SqlDataAdapter = New SqlDataAdapter("SELECT * FROM Categorias ORDER BY Descricao", mySqlConnection)
        ' Produtos holds every listed product, while Produtos2 holds only those with no
        ' subcategory. Both keep products that are visible or whose notes start with the given
        ' prefix.
        Dim DA2 As SqlDataAdapter = New SqlDataAdapter("SELECT SubCategoria, Codigo, Descricao, Categoria FROM Produtos where (visivel = 1 OR NOTAS LIKE 'ACTIVAR EM 2016%') order by codigo", mySqlConnection)
        Dim DA3 As SqlDataAdapter = New SqlDataAdapter("SELECT SubCategoria, Codigo, Descricao, Categoria FROM Produtos WHERE SUBCATEGORIA IS NULL and (visivel = 1 OR NOTAS LIKE 'ACTIVAR EM 2016%') order by codigo", mySqlConnection)
        Dim DA4 As SqlDataAdapter = New SqlDataAdapter("SELECT * FROM SubCategorias", mySqlConnection)

        ' Each Fill opens and closes the connection itself because it is closed when the call
        ' starts.
        Dim ds As System.Data.DataSet = New DataSet()

        '' Create Categorias DataTable.
        DA1.Fill(ds, "Categorias")

        '' Create Produtos DataTables.
        DA2.Fill(ds, "Produtos")
        DA3.Fill(ds, "Produtos2")

        '' Create SubCategorias DataTable.
        DA4.Fill(ds, "SubCategorias")

        '' Create DataRelation.
        Dim relCatSubCat As System.Data.DataRelation = ds.Relations.Add("relCategoriasSubCat", ds.Tables("Categorias").Columns("Cod_Categoria"), ds.Tables("subcategorias").Columns("Code_categoria"))
        ' Products join their subcategory by the subcategory's description text, not by a code.
        ' Renaming a subcategory therefore detaches its products from the tree unless
        ' Produtos.SubCategoria is changed too.
        Dim relCatProdutos As System.Data.DataRelation = ds.Relations.Add("relCatProdutos", ds.Tables("subCategorias").Columns("Descricao"), ds.Tables("Produtos").Columns("SubCategoria"))
        ' Products with no subcategory join their category by the category's description text.
        Dim relPRodutosSemSubCat As System.Data.DataRelation = ds.Relations.Add("relPRodutosSemSubCat", ds.Tables("Categorias").Columns("Descricao"), ds.Tables("Produtos2").Columns("Categoria"))

        '' Add TreeView nodes.
        With TreeView1

            ' BeginUpdate and EndUpdate stop the control repainting for each added node while the
            ' whole tree is rebuilt.
            .BeginUpdate()
            .Nodes.Clear()

            For Each rowCategoria As DataRow In ds.Tables("Categorias").Rows
                '' Add Root Nodes.
                Dim rootNode As TreeNode = TreeView1.Nodes.Add(rowCategoria("Descricao").ToString.ToUpper)
                rootNode.NodeFont = New Font(TreeView1.Font, FontStyle.Bold)
                rootNode.ForeColor = Color.DarkBlue

                '' Add products without sub-cat.
                For Each rowSemSubCategoria As DataRow In rowCategoria.GetChildRows(relPRodutosSemSubCat)
                    Dim productSemSubNode As TreeNode = rootNode.Nodes.Add(rowSemSubCategoria("Codigo").ToString & " » " & rowSemSubCategoria("Descricao").ToString)
                    productSemSubNode.NodeFont = New Font("Arial", 10, FontStyle.Regular)
                    productSemSubNode.ForeColor = Color.Black
                Next

                '' Add child nodes (SubCategories).
                For Each rowSubCategoria As DataRow In rowCategoria.GetChildRows(relCatSubCat)
                    Dim subNode As TreeNode = rootNode.Nodes.Add(rowSubCategoria("Descricao").ToString.ToUpper)
                    subNode.NodeFont = New Font(TreeView1.Font, FontStyle.Bold)
                    subNode.ForeColor = Color.RoyalBlue

                    '' Add child nodes (Produtos).
                    For Each rowProduto As DataRow In rowSubCategoria.GetChildRows(relCatProdutos)
                        Dim productNode As TreeNode = subNode.Nodes.Add(rowProduto("Codigo").ToString & " » " & rowProduto("Descricao").ToString)
                        productNode.NodeFont = New Font("Arial", 10, FontStyle.Regular)
                        productNode.ForeColor = Color.Black
                    Next
                Next
            Next

            ' The tree is shown collapsed; FindRecursive later expands only the branches that
            ' match a search.
            .CollapseAll()
            .EndUpdate()
            .Nodes(0).EnsureVisible()
        End With
        Return 0
    End Function

    Private Sub Apagar_Tabela()
        Dim Conn As SqlConnection = Nothing
        Dim ConBrirobex As String = My.Settings.BrirobexConnectionString
        Try
            Conn = New SqlConnection(ConBrirobex)
            Dim cmd As New SqlCommand()

            With cmd
                .CommandType = CommandType.Text
                .CommandText = "SELECT COUNT(*) FROM CLIENTES WHERE Tb_Precos = @ID"
                .Parameters.AddWithValue("@ID", Me.IDTextBox.Text)
                .Connection = Conn

                Conn.Open()

                If CInt(.ExecuteScalar()) = 0 Then

                    .CommandType = CommandType.Text
                    .CommandText = "DELETE FROM TBPRECOS_LN WHERE ID_CB = @ID"
                    .Connection = Conn
                    .ExecuteNonQuery()

                    .CommandType = CommandType.Text
                    .CommandText = "DELETE FROM TBPRECOS_CB WHERE ID = @ID"
                    .Connection = Conn
                    .ExecuteNonQuery()
                Else
                    MsgBox("Esta tabela de preços está associada a um ou mais clientes." & vbLf & vbCr & "Não pode ser apagada!", MsgBoxStyle.Exclamation, Application.ProductName)
                End If
            End With
        Catch ex As Exception
            MsgBox("Erro ao apagar tabela de preços!", MsgBoxStyle.Exclamation, Application.ProductName)
        Finally
            Conn.Close()
        End Try
    End Sub

    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        MsgBox("Nao pode apagar a tabela de preços!", MsgBoxStyle.Exclamation, Application.ProductName)
    End Sub

    ''' <summary>
    ''' Works out what was clicked from the node's full path, which uses "\" between levels. With no
    ''' "\" and no "»" it is a category; with "\" but no "»" it is a subcategory; with "»" it is a
    ''' product. Any exception resets both selections to "NULL".
    ''' </summary>
    Private Sub TreeView1_NodeMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles TreeView1.NodeMouseClick
        Dim FullPath As String = e.Node.FullPath
        Me.TextBox2.Text = FullPath
        Dim SubStr As String
        Dim PosI As Integer 'Posição Inicial
        Dim PosF As Integer 'Posição Final
        ' InStr is 1-based and gives 0 when the character is absent. So PosI is the count of
        ' characters up to and including the first "\", and that count is exactly what Remove(0,
        ' PosI) strips.
        PosI = InStr(FullPath, "\")
        PosF = InStr(FullPath, "»")

        Try
            If PosI = 0 And PosF = 0 Then
                CatSelec = FullPath
                SubCatSelec = "NULL"
            ElseIf PosI > 0 And PosF = 0 Then
                ' For "FERRAGENS\PARAFUSOS", PosI is 10 and removing 10 characters leaves
                ' "PARAFUSOS".
                SubCatSelec = FullPath
                SubCatSelec = SubCatSelec.Remove(0, PosI)
                CatSelec = "NULL"
            End If

            If PosF > 0 Then
                ' Product trace for "CAT\SUB\P001 » Desc". The first Remove leaves "SUB\P001 »
                ' Desc", and the second leaves "P001 » Desc". Then PosF is 6 and Substring(0, 4)
                ' gives "P001", with the space before "»" left out. For a product with no
                ' subcategory the second InStr is 0, so Remove(0, 0) changes nothing.
                SubStr = FullPath
                SubStr = SubStr.Remove(0, PosI)
                PosI = InStr(SubStr, "\")
                SubStr = SubStr.Remove(0, PosI)
                PosF = InStr(SubStr, "»")
                SubStr = SubStr.Substring(0, PosF - 2)

                ' Loads the price lines of this product from the database into the typed table,
                ' replacing its previous contents.
                Me.TBPRECOS_LNTableAdapter.FillByCodProduto(Me.BrirobexDataset.TBPRECOS_LN, SubStr)

                Me.PRODUTOS_FORNECEDORESBindingSource.Filter = "CodProduto = '" & SubStr & "'"

                Try
                    ' The old image is detached and disposed before loading the next one.
                    ' Image.FromFile keeps its file open until disposal, so this releases the
                    ' previous file each time.
                    Dim OldImage As Image = PictureBox1.Image
                    PictureBox1.Image = Nothing
                    If OldImage IsNot Nothing Then OldImage.Dispose()
                    ' The picture is expected as "<code>.png" in the folder GetImgProds returns;
                    ' any failure, such as a missing file, falls back to the built-in placeholder
                    ' image.
                    PictureBox1.Image = Image.FromFile(GetImgProds() & "\" & SubStr & ".png")
                Catch
                    PictureBox1.Image = My.Resources.noimage
                End Try
            End If

        Catch
            CatSelec = "NULL"
            SubCatSelec = "NULL"
        End Try
    End Sub

    ''' <summary>
    ''' Deleting and duplicating price tables are blocked from the menu and the toolbar; these
    ''' handlers only show a refusal.
    ''' </summary>
    Private Sub ApagarTabelaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ApagarTabelaToolStripMenuItem.Click
        MsgBox("Nao pode apagar a tabela de preços!", MsgBoxStyle.Exclamation, Application.ProductName)
    End Sub

    Private Sub DuplicarTabelaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DuplicarTabelaToolStripMenuItem.Click
        MsgBox("Nao pode duplicar a tabela de preços!", MsgBoxStyle.Exclamation, Application.ProductName)
    End Sub

    Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click
        ' Refresh: reloads both price tables from the database and rebuilds the tree, which also
        ' clears search highlights and collapses it.
        Me.TBPRECOS_CBTableAdapter.Fill(Me.BrirobexDataset.TBPRECOS_CB)
        Me.TBPRECOS_LNTableAdapter.Fill(Me.BrirobexDataset.TBPRECOS_LN)
        Arvore()
    End Sub

    Private Sub ToolStripButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton4.Click
        ' Cancel: drops pending changes to the current header row, goes back from the detail
        ' layout to the header grid and leaves price edit mode.
        Me.TBPRECOS_CBBindingSource.CancelEdit()
        TableLayoutPanel1.Visible = False
        TBPRECOS_CBDataGridView.Visible = True

        PrecoTextBox.ReadOnly = True
        MdCalculoComboBox.Enabled = False
        TreeView1.Enabled = True
    End Sub

    ''' <summary>
    ''' Both cell double-click events switch from the header grid to the detail layout, so a click
    ''' on the content or elsewhere in the cell opens the detail view. Setting visibility twice when
    ''' both fire has no further effect.
    ''' </summary>
    Private Sub TBPRECOS_CBDataGridView_CellContentDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles TBPRECOS_CBDataGridView.CellContentDoubleClick
        TBPRECOS_CBDataGridView.Visible = False
        TableLayoutPanel1.Visible = True
    End Sub

    Private Sub TBPRECOS_CBDataGridView_CellDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles TBPRECOS_CBDataGridView.CellDoubleClick
        TBPRECOS_CBDataGridView.Visible = False
        TableLayoutPanel1.Visible = True
    End Sub

    ''' <summary>
    ''' Accepts digits, comma, period and control keys such as Backspace. A period is swallowed and
    ''' a comma is sent in its place through SendKeys, so the box always ends up with a comma as
    ''' decimal separator.
    ''' </summary>
    Private Sub PrecoTextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles PrecoTextBox.KeyPress
        If (-1 = "0123456789,.".IndexOf(e.KeyChar)) And Not Char.IsControl(e.KeyChar) Then
            e.Handled = True
        End If
        If e.KeyChar = "." Then
            e.Handled = True
            SendKeys.Send(",")
        End If
    End Sub

    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        ' Opens the price list form as a child of the main window.
        Principal.AddChildForm(Of ListaDePrecos)(sender, True, Nothing)
    End Sub

    ''' <summary>
    ''' Raises every line price of the current table by a percentage. The prompt repeats until the
    ''' answer is numeric once commas become periods; an empty answer, which InputBox also returns
    ''' on Cancel, keeps asking. Nothing changes unless the user confirms with Yes.
    ''' </summary>
    Private Sub AumentarNoPreçoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AumentarNoPreçoToolStripMenuItem.Click
        Dim m_Percent_Increase As String = String.Empty
        Do While IsNumeric(m_Percent_Increase.Replace(",", ".")) = False
            m_Percent_Increase = InputBox("Qual a percentagem a aumentar ?", Application.ProductName)
        Loop
        Const strPrompt As String = "Vai aumentar os preços da tabela {0}." & vbCrLf & "Deseja continuar ?"
        If MsgBox(String.Format(strPrompt, Me.DescricaoTextBox.Text), MsgBoxStyle.Question Or _
                    MsgBoxStyle.YesNo, Application.ProductName) = MsgBoxResult.Yes Then
            Dim Conn As System.Data.SqlClient.SqlConnection = Nothing
            Dim cmd As System.Data.SqlClient.SqlCommand
            Dim ConBrirobex As String = My.Settings.BrirobexConnectionString
            Dim intError As Boolean = False

            Try
                Conn = New SqlConnection(ConBrirobex)
                cmd = New System.Data.SqlClient.SqlCommand()

                With cmd
                    .CommandType = CommandType.Text
                    ' One UPDATE on the server changes every line of the header whose ID is in
                    ' IDTextBox. With 12,5 a price of 40 becomes 40 + 40*12.5/100 = 45, and a
                    ' negative percentage lowers prices. The form's own tables are not reloaded
                    ' here, so the grid shows old prices until a refresh.
                    .CommandText = "update TBPRECOS_LN set Preco=Preco+(Preco*@Percentagem/100) where ID_CB = @ID_CB"
                    ' Val reads a period as the decimal point in any culture. So "12,5" is turned
                    ' into "12.5" first, giving 12.5 and not 12.
                    .Parameters.AddWithValue("@Percentagem", CDec(Val(m_Percent_Increase.Replace(",", "."))))
                    .Parameters.AddWithValue("@ID_CB", Me.IDTextBox.Text)
                    .Connection = Conn
                End With
                Conn.Open()
                cmd.ExecuteNonQuery()
                intError = False
            Catch ex As Exception
                MsgBox("Erro ao actualizar tabela de preços!", MsgBoxStyle.Exclamation, Application.ProductName)
                intError = True
            Finally
                Conn.Close()
                ' The success message appears only when no exception was caught; intError carries
                ' that result out of the Try into the Finally block.
                If Not intError Then
                    MsgBox("Tabela de preços actualizada com sucesso!", MsgBoxStyle.Information, Application.ProductName)
                End If
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Starts the search from each root category node. FindRecursive looks only at children, so
    ''' category texts are never matched themselves, only what lies below them.
    ''' </summary>
    Private Sub FindByText()
        With TreeView1

            ' recurse through all nodes in the root collection
            For Each n As TreeNode In .Nodes

                FindRecursive(n)

            Next n

        End With
    End Sub

    ''' <summary>
    ''' Depth-first search that highlights in yellow every node whose text contains TextBox1's text,
    ''' ignoring case, and expands it and up to two ancestors. It also recurses into matched nodes,
    ''' so further matches below them are found as well.
    ''' </summary>
    Private Sub FindRecursive(ByVal tNode As TreeNode)

        ' look in all nodes of the passed tree  
        For Each n As TreeNode In tNode.Nodes

            ' test for node text matching search string  
            If InStr(n.Text.ToUpper, TextBox1.Text.ToUpper) > 0 Then

                n.BackColor = Color.Yellow
                Try
                    n.Expand()
                Catch
                End Try

                ' For a subcategory node the grandparent is Nothing, so the third Expand throws;
                ' each expand sits in its own empty Catch so that failure does not stop the
                ' search.
                Try
                    n.Parent.Expand()
                Catch
                End Try

                Try
                    n.Parent.Parent.Expand()
                Catch
                End Try
            End If

            ' recurse though all nodes in each subtree  
            FindRecursive(n)

        Next n

    End Sub

    ''' <summary>
    ''' An apostrophe is swallowed and replaced by a hyphen via SendKeys, so the search text never
    ''' carries a quote. Enter rebuilds the tree to clear old highlights and collapse it, then
    ''' searches unless the box is empty or a single space.
    ''' </summary>
    Private Sub TextBox1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox1.KeyPress
        If e.KeyChar = "'" Then
            e.Handled = True
            SendKeys.Send("-")
        End If
        If (e.KeyChar = Convert.ToChar(13)) Then
            If TextBox1.Text = " " Or TextBox1.Text.Length = 0 Then
                Arvore()
            Else
                Arvore()
                FindByText()
            End If
        End If
    End Sub

    Private Sub ComLogotipoToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComLogotipoToolStripMenuItem1.Click
        ' Prints the current price table with a logo. The report file is loaded from the Reports
        ' folder setting, and every connection in it is pointed at the application's database. A
        ' load or connection failure shows a not-found message and stops.
        Dim RptTabelaPreco As New FastReport.Report
        Dim strReport As String
        strSQL = "SELECT * FROM TBPRECOS_CB WHERE ID = " & Me.IDTextBox.Text

        Try
            strReport = My.Settings.Reports.ToString & "\ListaPrecos.frx"
            RptTabelaPreco.Load(strReport)
            For Iterator As Integer = 0 To RptTabelaPreco.Dictionary.Connections.Count - 1
                RptTabelaPreco.Dictionary.Connections(Iterator).ConnectionString = My.Settings.BrirobexConnectionString
            Next
        Catch
            BrirobexComponents.MessageBox.Show("Ficheiro de relatório não encontrado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End Try

        ' ADOQuery1 is the report's master source and gets the header row; ADOTable1 is the detail
        ' source and gets that header's lines from the view, sorted by category then description.
        Dim TxtMaster As FastReport.Data.TableDataSource = CType(RptTabelaPreco.GetDataSource("ADOQuery1"), FastReport.Data.TableDataSource)
        TxtMaster.SelectCommand = strSQL
        Dim TxtDetail As FastReport.Data.TableDataSource = CType(RptTabelaPreco.GetDataSource("ADOTable1"), FastReport.Data.TableDataSource)
        TxtDetail.SelectCommand = "SELECT * FROM VW_TBPRECOS_LN2 WHERE ID_CB = (" & Me.IDTextBox.Text & ") ORDER BY CATEGORIA,DESCRICAO"

        RptTabelaPreco.Show()
        RptTabelaPreco.Dispose()
    End Sub

    Private Sub SemLogotipoToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SemLogotipoToolStripMenuItem1.Click
        ' Same steps as the logo version, but with the no-logo report file.
        Dim RptTabelaPreco As New FastReport.Report
        Dim strReport As String
        strSQL = "SELECT * FROM TBPRECOS_CB WHERE ID = " & Me.IDTextBox.Text

        Try
            strReport = My.Settings.Reports.ToString & "\ListaPrecos_SL.frx"
            RptTabelaPreco.Load(strReport)
            For Iterator As Integer = 0 To RptTabelaPreco.Dictionary.Connections.Count - 1
                RptTabelaPreco.Dictionary.Connections(Iterator).ConnectionString = My.Settings.BrirobexConnectionString
            Next
        Catch
            BrirobexComponents.MessageBox.Show("Ficheiro de relatório não encontrado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End Try

        Dim TxtMaster As FastReport.Data.TableDataSource = CType(RptTabelaPreco.GetDataSource("ADOQuery1"), FastReport.Data.TableDataSource)
        TxtMaster.SelectCommand = strSQL
        Dim TxtDetail As FastReport.Data.TableDataSource = CType(RptTabelaPreco.GetDataSource("ADOTable1"), FastReport.Data.TableDataSource)
        TxtDetail.SelectCommand = "SELECT * FROM VW_TBPRECOS_LN2 WHERE ID_CB = (" & Me.IDTextBox.Text & ") ORDER BY CATEGORIA,DESCRICAO"

        RptTabelaPreco.Show()
        RptTabelaPreco.Dispose()
    End Sub

    ''' <summary>
    ''' Prints the current table's lines for the clicked subcategory when CatSelec is the "NULL"
    ''' marker, otherwise for the clicked category. Each case uses its own report file. Quotes in
    ''' the name are doubled for the SQL literal. This report keeps the connection stored in its
    ''' file.
    ''' </summary>
    Private Sub CategoriaSubCategoriaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CategoriaSubCategoriaToolStripMenuItem.Click
        Dim RptTabelaPreco As New FastReport.Report
        Dim strReport As String

        If CatSelec = "NULL" Then
            strSQL = "SELECT * FROM VW_TBPrecos_LN2 where SubCategoria = '" & SubCatSelec.Replace("'", "''") & "'  AND ID_CB = " & Me.IDTextBox.Text & " order by codproduto"
        Else
            strSQL = "SELECT * FROM VW_TBPrecos_LN2 where Categoria = '" & CatSelec.Replace("'", "''") & "'  AND ID_CB = " & Me.IDTextBox.Text & " order by codproduto"
        End If

        Try
            If CatSelec = "NULL" Then
                strReport = My.Settings.Reports.ToString & "\ListaPrecos_SubCategoria_SL.frx"
            Else
                strReport = My.Settings.Reports.ToString & "\ListaPrecos_Categoria_SL.frx"
            End If
            RptTabelaPreco.Load(strReport)
        Catch
            MsgBox("Ficheiro de relatório não encontrado!", MsgBoxStyle.Exclamation, Application.ProductName)
            Exit Sub
        End Try

        Dim TxtMaster As FastReport.Data.TableDataSource = CType(RptTabelaPreco.GetDataSource("ADOQuery1"), FastReport.Data.TableDataSource)
        TxtMaster.SelectCommand = strSQL
        RptTabelaPreco.Show()
        RptTabelaPreco.Dispose()

    End Sub

    ''' <summary>
    ''' Deletes one supplier price row by its CodAuto key, then reloads the whole supplier price
    ''' table, even after a failed delete, so the grid matches the database. The affected row count
    ''' is stored locally and the function always returns 0.
    ''' </summary>
    Function Apaga_Atipica_Produto_Fornecedor(ByVal CodAtipica As Integer)
        Dim Conn As System.Data.SqlClient.SqlConnection = Nothing
        Dim ConBrirobex As String = My.Settings.BrirobexConnectionString
        Dim lngNewQuoteNumber As String = String.Empty

        Try
            Conn = New SqlConnection(ConBrirobex)
            Dim cmd As New SqlCommand()

            With cmd
                .CommandType = CommandType.Text
                .CommandText = "DELETE FROM PRODUTOS_FORNECEDORES WHERE CodAuto = '" + CodAtipica.ToString + "'"
                .Connection = Conn

                Conn.Open()

                lngNewQuoteNumber = .ExecuteNonQuery
            End With
        Catch ex As Exception
            MsgBox("Ocorreu um erro ao apagar a linha.", MsgBoxStyle.Exclamation, Application.ProductName)
        Finally
            Conn.Close()
        End Try
        Me.PRODUTOS_FORNECEDORESTableAdapter.Fill(Me.BrirobexDataset.PRODUTOS_FORNECEDORES)
        Return 0
    End Function

    Private Sub ToolStripButton5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - Adicionar Preço Especial Produto Compra : " & Me.CodProdutoTextBox.Text)
        PRODUTOS_FORNECEDORESDataGridView.Visible = False
        PRODUTOS_FORNECEDORESBindingSource.AddNew()
        Me.Data_InicialDateTimePicker.Text = Date.Today
        Me.CodProdutoTextBox1.Text = Me.CodProdutoTextBox.Text
        m_blnCloseEnabled = False
        EnableCloseButton(Me.Handle.ToInt32, m_blnCloseEnabled)
    End Sub

    Private Sub ToolStripButton6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If MsgBox("Deseja apagar a linha seleccionada?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, Application.ProductName) = MsgBoxResult.Yes Then
            Apaga_Atipica_Produto_Fornecedor(CInt(Me.CodAutoTextBox.Text))
            Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - Apagar Preço Especial Produto Compra : " & Me.CodProdutoTextBox.Text)
        End If
    End Sub

    ''' <summary>
    ''' Cancels the supplier price being added: drops the pending new row, shows the supplier price
    ''' grid again, hides the picker toolbar and re-enables the close button.
    ''' </summary>
    Private Sub ToolStripButton8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton8.Click
        Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - Cancelar Preço Especial Produto Compra : " & Me.CodProdutoTextBox.Text)
        PRODUTOS_FORNECEDORESBindingSource.CancelEdit()
        PRODUTOS_FORNECEDORESDataGridView.Visible = True
        Me.ToolStrip2.Visible = False
        m_blnCloseEnabled = True
        EnableCloseButton(Me.Handle.ToInt32, m_blnCloseEnabled)
    End Sub

    Private Sub Button1_Click_1(sender As System.Object, e As System.EventArgs)
        If FORNECEDORESDataGridView.Visible = True Then
            FORNECEDORESDataGridView.Visible = False
            Me.ToolStrip2.Visible = False
        Else
            Dim ConBrirobex As String = My.Settings.BrirobexConnectionString
            Dim cnBrirobex As New SqlClient.SqlConnection(ConBrirobex)
            Dim DSCliente As New DataSet
            Dim DACliente As New SqlClient.SqlDataAdapter("SELECT * from FORNECEDORES", cnBrirobex)
            DACliente.Fill(DSCliente, "FORNECEDORES")
            FORNECEDORESDataGridView.DataSource = DSCliente.Tables("FORNECEDORES")
            FORNECEDORESDataGridView.Visible = True
            Me.ToolStrip2.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Copies code and name from the chosen supplier row and closes the picker. Setting the code
    ''' first fires CodFornecedorTextBox_TextChanged, which looks the name up by CODIGO_MANUAL. The
    ''' next line then overwrites that with the grid's NomeFor, so the grid's value is what stays.
    ''' </summary>
    Private Sub FORNECEDORESDataGridView_CellContentDoubleClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles FORNECEDORESDataGridView.CellContentDoubleClick
        Me.CodFornecedorTextBox.Text = FORNECEDORESDataGridView.CurrentRow.Cells("CodFor").Value.ToString
        Me.NomeFornecedorTextBox.Text = FORNECEDORESDataGridView.CurrentRow.Cells("NomeFor").Value.ToString
        FORNECEDORESDataGridView.Visible = False
        Me.ToolStrip2.Visible = False
    End Sub

    ''' <summary>
    ''' Same as the content double-click, so a double-click anywhere in a row picks the supplier.
    ''' </summary>
    Private Sub FORNECEDORESDataGridView_CellDoubleClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles FORNECEDORESDataGridView.CellDoubleClick
        Me.CodFornecedorTextBox.Text = FORNECEDORESDataGridView.CurrentRow.Cells("CodFor").Value.ToString
        Me.NomeFornecedorTextBox.Text = FORNECEDORESDataGridView.CurrentRow.Cells("NomeFor").Value.ToString
        FORNECEDORESDataGridView.Visible = False
        Me.ToolStrip2.Visible = False
    End Sub

    ''' <summary>
    ''' Same key filter as PrecoTextBox: digits, separators and control keys only, with a period
    ''' turned into a comma.
    ''' </summary>
    Private Sub PrecoTextBox1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles PrecoTextBox1.KeyPress
        If (-1 = "0123456789,.".IndexOf(e.KeyChar)) And Not Char.IsControl(e.KeyChar) Then
            e.Handled = True
        End If
        If e.KeyChar = "." Then
            e.Handled = True
            SendKeys.Send(",")
        End If
    End Sub

    ''' <summary>
    ''' Same key filter for the stock quantity.
    ''' </summary>
    Private Sub StockTextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles StockTextBox.KeyPress
        If (-1 = "0123456789,.".IndexOf(e.KeyChar)) And Not Char.IsControl(e.KeyChar) Then
            e.Handled = True
        End If
        If e.KeyChar = "." Then
            e.Handled = True
            SendKeys.Send(",")
        End If
    End Sub

    ''' <summary>
    ''' Double-clicking a supplier price row hides the grid to show the bound detail fields for that
    ''' row.
    ''' </summary>
    Private Sub PRODUTOS_FORNECEDORESDataGridView_CellContentDoubleClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles PRODUTOS_FORNECEDORESDataGridView.CellContentDoubleClick
        PRODUTOS_FORNECEDORESDataGridView.Visible = False
    End Sub

    Private Sub PRODUTOS_FORNECEDORESDataGridView_CellDoubleClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles PRODUTOS_FORNECEDORESDataGridView.CellDoubleClick
        PRODUTOS_FORNECEDORESDataGridView.Visible = False
    End Sub

    ''' <summary>
    ''' Enters price edit mode. The tree is disabled so the current product cannot change while its
    ''' price is being edited, until Save or Cancel turns it back on.
    ''' </summary>
    Private Sub PrecoTextBox_MouseDoubleClick(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles PrecoTextBox.MouseDoubleClick
        PrecoTextBox.ReadOnly = False
        MdCalculoComboBox.Enabled = True
        TreeView1.Enabled = False
    End Sub

    Private Sub MargemTextBox_MouseDoubleClick(sender As System.Object, e As System.Windows.Forms.MouseEventArgs)
        PrecoTextBox.ReadOnly = False
        MdCalculoComboBox.Enabled = True
        TreeView1.Enabled = False
    End Sub

    Private Sub Preco_MedioTextBox_MouseDoubleClick(sender As System.Object, e As System.Windows.Forms.MouseEventArgs)
        PrecoTextBox.ReadOnly = False
        MdCalculoComboBox.Enabled = True
        TreeView1.Enabled = False
    End Sub

    ''' <summary>
    ''' Re-queries the supplier list on every keystroke. Empty text lists all suppliers. Otherwise
    ''' the checked menu item picks the column: name containing the text, manual code starting with
    ''' it, or, when neither is checked, NIF containing it. The text is passed as a parameter and
    ''' the "%" wildcards are added around it.
    ''' </summary>
    Private Sub ToolStripTextBox1_TextChanged(sender As System.Object, e As System.EventArgs) Handles ToolStripTextBox1.TextChanged

        If ToolStripTextBox1.Text.Length = 0 Then
            Dim ConBrirobex As String = My.Settings.BrirobexConnectionString
            Dim cnBrirobex As New SqlClient.SqlConnection(ConBrirobex)
            Dim DSCliente As New DataSet
            Dim DACliente As New SqlClient.SqlDataAdapter("SELECT * from FORNECEDORES", cnBrirobex)
            DACliente.Fill(DSCliente, "FORNECEDORES")
            FORNECEDORESDataGridView.DataSource = DSCliente.Tables("FORNECEDORES")
        Else
            If NomeToolStripMenuItem1.Checked = True Then
                Dim ConBrirobex As String = My.Settings.BrirobexConnectionString
                Dim cnBrirobex As New SqlClient.SqlConnection(ConBrirobex)
                Dim DSCliente As New DataSet
                Dim DACliente As New SqlClient.SqlDataAdapter("SELECT * from FORNECEDORES where Nome like @Pesquisa", cnBrirobex)
                DACliente.SelectCommand.Parameters.AddWithValue("@Pesquisa", "%" & Me.ToolStripTextBox1.Text & "%")
                DACliente.Fill(DSCliente, "FORNECEDORES")
                FORNECEDORESDataGridView.DataSource = DSCliente.Tables("FORNECEDORES")
            ElseIf CódigoToolStripMenuItem1.Checked = True Then
                Dim ConBrirobex As String = My.Settings.BrirobexConnectionString
                Dim cnBrirobex As New SqlClient.SqlConnection(ConBrirobex)
                Dim DSCliente As New DataSet
                Dim DACliente As New SqlClient.SqlDataAdapter("SELECT * from FORNECEDORES where Codigo_Manual like @Pesquisa", cnBrirobex)
                DACliente.SelectCommand.Parameters.AddWithValue("@Pesquisa", Me.ToolStripTextBox1.Text & "%")
                DACliente.Fill(DSCliente, "FORNECEDORES")
                FORNECEDORESDataGridView.DataSource = DSCliente.Tables("FORNECEDORES")
            Else
                Dim ConBrirobex As String = My.Settings.BrirobexConnectionString
                Dim cnBrirobex As New SqlClient.SqlConnection(ConBrirobex)
                Dim DSCliente As New DataSet
                Dim DACliente As New SqlClient.SqlDataAdapter("SELECT * from FORNECEDORES where nif like @Pesquisa", cnBrirobex)
                DACliente.SelectCommand.Parameters.AddWithValue("@Pesquisa", "%" & Me.ToolStripTextBox1.Text & "%")
                DACliente.Fill(DSCliente, "FORNECEDORES")
                FORNECEDORESDataGridView.DataSource = DSCliente.Tables("FORNECEDORES")
            End If
        End If
    End Sub

    ''' <summary>
    ''' The three search-column menu items act as a single choice: each click checks its own item
    ''' and unchecks the other two.
    ''' </summary>
    Private Sub NomeToolStripMenuItem1_Click(sender As System.Object, e As System.EventArgs) Handles NomeToolStripMenuItem1.Click
        NomeToolStripMenuItem1.Checked = True
        CódigoToolStripMenuItem1.Checked = False
        NIFToolStripMenuItem1.Checked = False
    End Sub

    Private Sub CódigoToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles CódigoToolStripMenuItem1.Click
        NomeToolStripMenuItem1.Checked = False
        CódigoToolStripMenuItem1.Checked = True
        NIFToolStripMenuItem1.Checked = False
    End Sub

    Private Sub NIFToolStripMenuItem1_Click(sender As System.Object, e As System.EventArgs) Handles NIFToolStripMenuItem1.Click
        NomeToolStripMenuItem1.Checked = False
        CódigoToolStripMenuItem1.Checked = False
        NIFToolStripMenuItem1.Checked = True
    End Sub

    Private Sub ToolStripTextBox1_Click(sender As System.Object, e As System.EventArgs)

    End Sub

    Private Sub BindingNavigatorAddNewItem_Click(sender As System.Object, e As System.EventArgs) Handles BindingNavigatorAddNewItem.Click

    End Sub

    ''' <summary>
    ''' Looks the supplier name up again on every change of the code, with surrounding spaces
    ''' trimmed.
    ''' </summary>
    Private Sub CodFornecedorTextBox_TextChanged(sender As Object, e As System.EventArgs) Handles CodFornecedorTextBox.TextChanged
        Me.NomeFornecedorTextBox.Text = GetNomeFornecedor(Trim(Me.CodFornecedorTextBox.Text))
    End Sub

    ''' <summary>
    ''' Returns the Nome of the supplier whose CODIGO_MANUAL equals the given code. When no supplier
    ''' matches, ExecuteScalar yields Nothing, so the result is Nothing and a TextBox shows it as
    ''' empty. Any exception, including a database null that cannot become a String, gives "".
    ''' </summary>
    Private Function GetNomeFornecedor(ByVal CodCliente As String)
        'Declarings
        Dim Conn As SqlConnection = Nothing
        Dim NomeCliente As String = String.Empty
        Dim ConBrirobex As String = My.Settings.BrirobexConnectionString

        Try
            Conn = New SqlConnection(ConBrirobex)
            Dim cmd As New SqlCommand()

            'Get value
            With cmd
                .CommandType = CommandType.Text
                .CommandText = "SELECT Nome FROM FORNECEDORES WHERE CODIGO_MANUAL = @CodFornecedor"
                .Parameters.AddWithValue("@CodFornecedor", CodCliente)
                .Connection = Conn
                Conn.Open()

                NomeCliente = .ExecuteScalar

            End With

        Catch ex As Exception

            NomeCliente = ""

        Finally
            Conn.Close()

        End Try

        'Return
        Return NomeCliente
    End Function
End Class
