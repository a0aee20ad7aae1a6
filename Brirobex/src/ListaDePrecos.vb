' A price-list window. A tree groups transformation records (Transform_CB) under their type codes
' (Tipos_Transform), and clicking a leaf moves the bound TRANSFORM_CB record to the one with that
' description. Load and the refresh button fill the form's typed dataset. For user levels 1 and 2,
' double-clicking a leaf sets EditTR and unlocks the calculation combo, save and cancel; save
' stamps and writes every changed table, cancel discards pending edits, and both lock the controls
' again. The calculation combo and code box keep each other in step, and two menu items print the
' list through FastReport.
Imports System.Windows.Forms
Imports System.Data.SqlClient
Imports DevComponents.DotNetBar

Public Class ListaDePrecos

    ''' <summary>
    ''' Set by a leaf double-click for levels 1 and 2; save writes only while it is True, and save
    ''' and cancel both clear it.
    ''' </summary>
    Dim EditTR As Boolean = False
    Dim EditPR As Boolean = False
    Dim strSQL As String


    ''' <summary>
    ''' Rebuilds TreeView2 from its own queries, apart from the typed dataset. Each Tipos_Transform
    ''' code becomes a bold root, and each Transform_CB row whose TipoTR equals that code becomes a
    ''' child showing its Descricao. A type with no transformations still appears as an empty root.
    ''' </summary>
    Private Function Arvore2()
        Dim conn As String
        TreeView2.Nodes.Clear()

        conn = My.Settings.BrirobexConnectionString

        Dim myConnection As New SqlConnection(conn)

        ' Get the data for multiple parent rows 
        Dim parentCmd As New SqlDataAdapter( _
           "SELECT * FROM Transform_CB", myConnection)

        ' Get the data for the child rows. 
        Dim childCmd As New SqlDataAdapter( _
           "SELECT * FROM Tipos_Transform", myConnection)

        ' Fill a DataSet with both result sets. 
        Dim ds As New DataSet
        parentCmd.Fill(ds, "Transform_CB")
        ' Both tables must be filled before the relation is added. Adding it also puts a unique
        ' constraint on Tipos_Transform.Codigo and a foreign-key constraint on
        ' Transform_CB.TipoTR, so duplicate codes or a TipoTR with no matching code make Add
        ' throw.
        childCmd.Fill(ds, "Tipos_Transform")

        ' Establish the relation and view the data. 
        Dim relation As DataRelation = _
           ds.Relations.Add("relTransform_Tipos", _
           ds.Tables("Tipos_Transform").Columns("Codigo"), _
           ds.Tables("Transform_CB").Columns("TipoTR"))

        With TreeView2
            ' BeginUpdate and EndUpdate stop the tree repainting while all nodes are added.
            .BeginUpdate()
            .Nodes.Clear()
            Dim masterRow As DataRow
            Dim childRow As DataRow
            Dim nodeCustomer As TreeNode
            For Each masterRow In ds.Tables("Tipos_Transform").Rows
                nodeCustomer = TreeView2.Nodes.Add(masterRow("Codigo").ToString)
                nodeCustomer.NodeFont = New Font(TreeView2.Font, FontStyle.Bold)
                ' GetChildRows follows the relation from a type row to its transformations; type 2
                ' with rows A and B gets child nodes A and B.
                For Each childRow In masterRow.GetChildRows(relation)
                    nodeCustomer.Nodes.Add(childRow("Descricao").ToString)
                Next
            Next
            .EndUpdate()
            ' An empty type table leaves the tree empty and skips the scroll.
            If .Nodes.Count > 0 Then
                .Nodes(0).EnsureVisible()
            End If
        End With

        Return 0
    End Function
    ''' <summary>
    ''' Logs a closing entry, 'user : date - time @ window title - FECHAR', through Escreve_Log.
    ''' </summary>
    Private Sub ListaDePrecos_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        Escreve_Log(Principal.lblUser.Text + " : " + Now.ToShortDateString + " - " + Now.ToLongTimeString + " @ " + Me.Text + " - FECHAR")
        Principal.Refresh()

    End Sub
    ''' <summary>
    ''' Fills the tables the bound controls show, starts with editing off, then builds the tree.
    ''' </summary>
    Private Sub ListaDePrecos_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Principal.Refresh()

        Me.UMEDIDATableAdapter.Fill(Me.BrirobexDataSet.UMEDIDA)
        Me.MODO_CALCULOTableAdapter.Fill(Me.BrirobexDataSet.MODO_CALCULO)
        Me.PRODUTOSTableAdapter.Fill(Me.BrirobexDataSet.PRODUTOS)
        Me.TRANSFORM_CBTableAdapter.Fill(Me.BrirobexDataSet.TRANSFORM_CB)
        Me.TRANSFORM_LNTableAdapter.Fill(Me.BrirobexDataSet.TRANSFORM_LN)

        EditTR = False
        EditPR = False

        Arvore2()

    End Sub
    ''' <summary>
    ''' For level 3 only, each mouse entry turns save and cancel off and the print menus and refresh
    ''' on; other levels are left alone. Substring(0, 1) needs a non-empty level text.
    ''' </summary>
    Private Sub PRODUTOSBindingNavigator_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles PRODUTOSBindingNavigator.MouseEnter

        If Principal.User_Level.Text.Substring(0, 1) = "3" Then

            Me.PRODUTOSBindingNavigatorSaveItem.Enabled = False
            Me.ToolStripDropDownButton1.Enabled = True
            Me.ToolStripDropDownButton2.Enabled = True
            Me.ToolStripButton2.Enabled = True
            Me.ToolStripButton3.Enabled = False

        End If

    End Sub
    ''' <summary>
    ''' Same level-3 state as MouseEnter, applied again on hover.
    ''' </summary>
    Private Sub PRODUTOSBindingNavigator_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles PRODUTOSBindingNavigator.MouseHover

        If Principal.User_Level.Text.Substring(0, 1) = "3" Then

            Me.PRODUTOSBindingNavigatorSaveItem.Enabled = False
            Me.ToolStripDropDownButton1.Enabled = True
            Me.ToolStripDropDownButton2.Enabled = True
            Me.ToolStripButton2.Enabled = True
            Me.ToolStripButton3.Enabled = False

        End If

    End Sub
    ''' <summary>
    ''' Only child nodes react: their FullPath holds the parent text, the default backslash
    ''' separator and their own text, while roots have no separator. Find returns the first
    ''' TRANSFORM_CB row with that Descricao, or -1, which leaves the record unchanged.
    ''' </summary>
    Private Sub TreeView2_NodeMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles TreeView2.NodeMouseClick

        If InStr(e.Node.FullPath, "\") > 0 Then

            Dim procura As String = e.Node.Text
            Dim pos As Integer = Me.TRANSFORM_CBBindingSource.Find("Descricao", procura)
            If pos >= 0 Then
                Me.TRANSFORM_CBBindingSource.Position = pos
            End If
        End If

    End Sub
    ''' <summary>
    ''' The first character of the user level picks the case and is compared as a number. Levels 1
    ''' and 2 act the same: EditTR is set even on a root, but only a child node unlocks the combo,
    ''' save and cancel. Level 3 gets nothing.
    ''' </summary>
    Private Sub TreeView2_NodeMouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles TreeView2.NodeMouseDoubleClick

        Select Case Principal.User_Level.Text.Substring(0, 1)

            Case 1
                EditTR = True

                If InStr(e.Node.FullPath, "\") > 0 Then
                    Dim procura As String = e.Node.Text
                    Me.txtCalculo2.Enabled = True
                    Me.PRODUTOSBindingNavigatorSaveItem.Enabled = True
                    Me.ToolStripButton3.Enabled = True

                End If
            Case 2
                EditTR = True

                If InStr(e.Node.FullPath, "\") > 0 Then
                    Dim procura As String = e.Node.Text
                    Me.txtCalculo2.Enabled = True
                    Me.PRODUTOSBindingNavigatorSaveItem.Enabled = True
                    Me.ToolStripButton3.Enabled = True

                End If

            Case 3

        End Select

    End Sub
    Private Sub PRODUTOSBindingNavigatorSaveItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PRODUTOSBindingNavigatorSaveItem.Click

        ' Minutes are padded to two digits, so five past two is written 14:05, not 14:5; hour, day
        ' and month stay unpadded.
        Dim HoraMinutos_String As String = Date.Now.Minute.ToString()
        If HoraMinutos_String.Length = 1 Then
            HoraMinutos_String = "0" + HoraMinutos_String
        End If

        If EditTR Then
            Me.ModificadoTextBox1.Text = Principal.lblUser.Text + " a " + Date.Now.Date.Day.ToString() + "/" + Date.Now.Date.Month.ToString() + "/" + Date.Now.Date.Year.ToString() + " às " + Date.Now.Hour.ToString() + ":" + HoraMinutos_String
            ' Validate pushes the focused control's value into its source and EndEdit commits the
            ' current TRANSFORM_CB row; without both, the last typed value would be missing from
            ' UpdateAll. UpdateAll sends pending changes of every table in the dataset, not only
            ' this row.
            Me.Validate()
            Me.TRANSFORM_CBBindingSource.EndEdit()
            Me.TableAdapterManager.UpdateAll(Me.BrirobexDataSet)

            Me.txtCalculo2.Enabled = False
            Me.PRODUTOSBindingNavigatorSaveItem.Enabled = False
            Me.ToolStripButton3.Enabled = False

            EditTR = False

        End If

    End Sub
    ''' <summary>
    ''' CancelEdit drops only edits on the current rows that EndEdit has not committed yet. The
    ''' handler then resets both flags and locks the combo, grid, save and cancel.
    ''' </summary>
    Private Sub ToolStripButton3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click

        Me.PRODUTOSBindingSource.CancelEdit()
        Me.TRANSFORM_CBBindingSource.CancelEdit()

        Me.ToolStripButton3.Enabled = False
        Me.PRODUTOSBindingNavigatorSaveItem.Enabled = False

        Me.txtCalculo2.Enabled = False

        Me.TRANSFORM_LNDataGridView.ReadOnly = True

        EditTR = False
        EditPR = False

    End Sub
    ''' <summary>
    ''' The record detail controls are visible only on the second tab (index 1); every other tab
    ''' hides them.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged

        If TabControl1.SelectedIndex = 1 Then
            Me.CodigoCBLabel.Visible = True
            Me.CodigoCBTextBox.Visible = True
            Me.DescricaoLabel.Visible = True
            Me.DescricaoTextBox.Visible = True
            Me.MdCalculoLabel1.Visible = True
            Me.MdCalculoTextBox1.Visible = True
            Me.txtCalculo2.Visible = True
            Me.TipoTRLabel.Visible = True
            Me.TipoTRTextBox.Visible = True
            Me.TRANSFORM_LNDataGridView.Visible = True
            Me.ModificadoTextBox1.Visible = True
            Me.ModificadoLabel1.Visible = True
        Else
            Me.CodigoCBLabel.Visible = False
            Me.CodigoCBTextBox.Visible = False
            Me.DescricaoLabel.Visible = False
            Me.DescricaoTextBox.Visible = False
            Me.MdCalculoLabel1.Visible = False
            Me.MdCalculoTextBox1.Visible = False
            Me.txtCalculo2.Visible = False
            Me.TipoTRLabel.Visible = False
            Me.TipoTRTextBox.Visible = False
            Me.TRANSFORM_LNDataGridView.Visible = False
            Me.ModificadoTextBox1.Visible = False
            Me.ModificadoLabel1.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Each opening of the list queries the distinct descriptions again, so new calculation modes
    ''' show without reopening the form. The description is both the shown text and the value.
    ''' </summary>
    Private Sub txtCalculo2_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCalculo2.DropDown
        Dim conn As String
        conn = My.Settings.BrirobexConnectionString
        Dim da As SqlDataAdapter
        Dim ds As DataSet
        Dim Sql As String

        Sql = "SELECT DISTINCT Descricao FROM MODO_CALCULO"
        Dim myConnection As New SqlConnection(conn)

        da = New SqlDataAdapter(Sql, myConnection)
        ds = New DataSet
        da.Fill(ds, "MODO_CALCULO")

        txtCalculo2.DataSource = ds.Tables("MODO_CALCULO")
        txtCalculo2.DisplayMember = "Descricao"
        txtCalculo2.ValueMember = "Descricao"

    End Sub
    ''' <summary>
    ''' Writes the code for the chosen description into MdCalculoTextBox1, which raises that box's
    ''' TextChanged and looks the description up again, so the two stay in step whichever one
    ''' changes.
    ''' </summary>
    Private Sub txtCalculo2_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCalculo2.TextChanged

        If (Me.txtCalculo2.Text <> "") Then
            Me.MdCalculoTextBox1.Text = Me.MODO_CALCULOTableAdapter.GetCodigo(Me.txtCalculo2.Text)
        End If

    End Sub
    Private Sub MdCalculoTextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MdCalculoTextBox1.TextChanged

        If (Me.MdCalculoTextBox1.Text <> "") Then
            ' CInt needs a whole number whenever the box is not empty.
            Me.txtCalculo2.Text = Me.MODO_CALCULOTableAdapter.GetDescricao(CInt(Me.MdCalculoTextBox1.Text))
        End If

    End Sub
    ''' <summary>
    ''' With the grid itself focused, keeps digits, comma, period and control keys such as
    ''' Backspace. A period is swapped for a comma sent through SendKeys, so typing 3.5 gives 3,5.
    ''' </summary>
    Private Sub TRANSFORM_LNDataGridView_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TRANSFORM_LNDataGridView.KeyPress

        If (("0123456789,.".IndexOf(e.KeyChar) = -1) And Not Char.IsControl(e.KeyChar)) Then
            e.Handled = True
        End If

        If e.KeyChar = "." Then
            e.Handled = True
            SendKeys.Send(",")
        End If

    End Sub
    Private Sub TRANSFORM_LNDataGridView_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles TRANSFORM_LNDataGridView.EditingControlShowing

        ' The cast requires the cell's editing control to be a TextBox.
        Dim _TextBox As TextBox = CType(e.Control, TextBox)

        ' Remove an existing event-handler, if present, to avoid  
        ' adding multiple handlers when the editing control is reused. 
        RemoveHandler _TextBox.KeyPress, AddressOf txtEdit_Keypress
        AddHandler _TextBox.KeyPress, AddressOf txtEdit_Keypress

    End Sub
    ''' <summary>
    ''' Restricts only the second column (index 1) to digits, Backspace and comma, so a period is
    ''' dropped there; other columns take any key.
    ''' </summary>
    Private Sub txtEdit_Keypress(ByVal sender As Object, ByVal e As KeyPressEventArgs)

        If Me.TRANSFORM_LNDataGridView.CurrentCell.ColumnIndex = 1 Then

            If IsNumeric(e.KeyChar.ToString) Or _
                e.KeyChar = ChrW(Keys.Back) Or _
                e.KeyChar = "," Then
                e.Handled = False
            Else
                e.Handled = True
            End If
        End If

    End Sub
    ''' <summary>
    ''' Reloads the same tables as Load except UMEDIDA, then rebuilds the tree.
    ''' </summary>
    Private Sub ToolStripButton2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click

        Me.MODO_CALCULOTableAdapter.Fill(Me.BrirobexDataSet.MODO_CALCULO)
        Me.PRODUTOSTableAdapter.Fill(Me.BrirobexDataSet.PRODUTOS)
        Me.TRANSFORM_CBTableAdapter.Fill(Me.BrirobexDataSet.TRANSFORM_CB)
        Me.TRANSFORM_LNTableAdapter.Fill(Me.BrirobexDataSet.TRANSFORM_LN)

        Arvore2()

    End Sub
    ''' <summary>
    ''' The two print items differ only in the report file they pass to Imprime_Lista.
    ''' </summary>
    Private Sub ComLogotipoToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComLogotipoToolStripMenuItem.Click
        Imprime_Lista("ListaPrecos.frx")
    End Sub
    Private Sub SemLogotipoToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SemLogotipoToolStripMenuItem.Click
        Imprime_Lista("ListaPrecos_SL.frx")
    End Sub

    ''' <summary>
    ''' Prints the list the tree shows with the price tables' layouts (Tabelas_Precos): each
    ''' transformation as a table, its lines (Descricao, Valor) as the table's lines.
    ''' </summary>
    Private Sub Imprime_Lista(ByVal ficheiro As String)
        Dim RptTabelaPreco As New FastReport.Report
        ' Any failure while loading the file or setting connections shows the 'not found' message
        ' and leaves, so nothing below runs. Every connection in the report is pointed at the
        ' application's database.
        Try
            RptTabelaPreco.Load(My.Settings.Reports.ToString & "\" & ficheiro)
            For Iterator As Integer = 0 To RptTabelaPreco.Dictionary.Connections.Count - 1
                RptTabelaPreco.Dictionary.Connections(Iterator).ConnectionString = My.Settings.BrirobexConnectionString
            Next
        Catch
            BrirobexComponents.MessageBox.Show("Ficheiro de relatório não encontrado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End Try

        ' Replaces the queries of both data sources. Transformations come as ID and Descricao,
        ' ordered by type and then description. Their lines come with CodigoCB as ID_CB and Valor
        ' as Preco, ordered by description.
        CType(RptTabelaPreco.GetDataSource("ADOQuery1"), FastReport.Data.TableDataSource).SelectCommand = "SELECT CodigoCB AS ID, Descricao FROM TRANSFORM_CB ORDER BY TipoTR, Descricao"
        CType(RptTabelaPreco.GetDataSource("ADOTable1"), FastReport.Data.TableDataSource).SelectCommand = "SELECT CodigoCB AS ID_CB, Descricao, Valor AS Preco FROM TRANSFORM_LN ORDER BY Descricao"

        RptTabelaPreco.Show()
        RptTabelaPreco.Dispose()
    End Sub
End Class
