' Lets the sales summary form pick a grouping (by date, customer, salesman or zone) and fill
' FiltroDataGridView with the matching customers, salesmen or zones from SQL Server, searched by
' name or code as the user types. Choosing a grouping reloads the grid and enables or disables the
' filter controls. Each load or search also stores a text copy of the query in Select_Por_Cliente,
' Select_Por_Vendedor or Select_Por_Zona. Two menu items decide whether typed text matches names
' or codes.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports WinControls

Partial Public Class Resumo_Vendas
    Inherits DevComponents.DotNetBar.Office2007Form

    Private Sub Resumo_Vendas_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Logs a line shaped "user : short date - long time @ form title - FECHAR"; the If body is
        ' empty, so the form closes whether or not logging succeeds.
        If Not Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - FECHAR") Then
        End If
        Principal.Refresh()

    End Sub


    Private Sub Resumo_Vendas_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.WindowState = FormWindowState.Maximized
        Principal.Refresh()
        'Setting initial ComboBox Values..


        GbConsulta.SelectedIndex = 0

        ' These designer adapters fill the typed dataset; the grid does not use them, since it
        ' binds to its own DataSets built in the handlers below.
        Me.CLIENTESTableAdapter.Fill(Me.BrirobexDataSet.CLIENTES)
        Me.DOCUMENTO_CBTableAdapter.Fill(Me.BrirobexDataSet.DOCUMENTO_CB)
    End Sub

    Private Sub GbConsulta_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles GbConsulta.SelectedIndexChanged

        ' The connection is never opened by hand; SqlDataAdapter.Fill opens a closed connection
        ' and closes it again when the fill ends.
        Dim Conx As String = My.Settings.BrirobexConnectionString
        Dim DbConx As New SqlConnection(Conx)


        ' Each test accepts the Portuguese or the English label, so the form works in either UI
        ' language; date mode has no list to choose from, so the list controls are disabled.
        If GbConsulta.Text = "Por Data" Or GbConsulta.Text = "By Date" Then
            GroupBox2.Enabled = False
            FiltroDataGridView.Enabled = False
        Else
            GroupBox2.Enabled = True
            FiltroDataGridView.Enabled = True
        End If


        ' A new DataSet on each change replaces the grid's source, so rows from the previous
        ' grouping are dropped.
        If GbConsulta.Text = "Por Cliente" Or GbConsulta.Text = "By Customer" Then
            Dim DatasetLicoes As New DataSet
            Dim contador As Integer

            Select_Por_Cliente = "SELECT Codigo_Manual as Codigo, Nome_Cliente FROM CLIENTES"
            Dim CmdSelect As New SqlDataAdapter(Select_Por_Cliente, DbConx)
            CmdSelect.Fill(DatasetLicoes, "CLIENTES")
            FiltroDataGridView.DataSource = DatasetLicoes.Tables("CLIENTES")
        End If

        If GbConsulta.Text = "Por Vendedor" Or GbConsulta.Text = "By Salesman" Then
            Dim DatasetLicoes As New DataSet
            Dim contador As Integer

            ' Only employees with Vendedor = 1 are listed, and the aliases give them the same
            ' Codigo and Nome_Cliente columns as the customer list.
            Select_Por_Vendedor = "SELECT CodContabilistico as Codigo, Nome  as Nome_Cliente FROM   FUNCIONARIOS  WHERE  (Vendedor = 1)"
            Dim CmdSelect As New SqlDataAdapter(Select_Por_Vendedor, DbConx)
            CmdSelect.Fill(DatasetLicoes, "FUNCIONARIOS")
            FiltroDataGridView.DataSource = DatasetLicoes.Tables("FUNCIONARIOS")
        End If

        If GbConsulta.Text = "Por Zona" Or GbConsulta.Text = "By Zone" Then
            Dim DatasetLicoes As New DataSet
            Dim contador As Integer

            ' Zone description is aliased to Nome_Cliente so the grid keeps the same two column
            ' names in every mode.
            Select_Por_Zona = "SELECT Codigo as Codigo, Descricao as Nome_Cliente FROM ZONAS"
            Dim CmdSelect As New SqlDataAdapter(Select_Por_Zona, DbConx)
            CmdSelect.Fill(DatasetLicoes, "ZONAS")
            FiltroDataGridView.DataSource = DatasetLicoes.Tables("ZONAS")
        End If

    End Sub

    ''' <summary>
    ''' Reruns the list query for the active grouping on every keystroke; name or code matching
    ''' depends on NomeToolStripMenuItem.
    ''' </summary>
    Private Sub ToolStripTextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripTextBox1.TextChanged
        Dim Conx As String = My.Settings.BrirobexConnectionString
        Dim DbConx As New SqlConnection(Conx)
        ' Wraps the typed text in wildcards for a contains search, so typing "ab" gives "%ab%" and
        ' matches any value holding "ab".
        Dim Filtro As String = "%" & ToolStripTextBox1.Text & "%"
        ' Doubling single quotes keeps the text inside one SQL string literal, so "O'Neil" becomes
        ' "O''Neil" in the stored query text.
        Dim TextoFiltro As String = ToolStripTextBox1.Text.Replace("'", "''")

        ' When the name item is unchecked, the Else branch searches code columns instead.
        If NomeToolStripMenuItem.Checked = True Then
            If GbConsulta.Text = "Por Cliente" Or GbConsulta.Text = "By Customer" Then
                Dim DatasetLicoes As New DataSet

                Dim contador As Integer
                Dim CmdSelect As New SqlDataAdapter("SELECT Codigo_Manual as Codigo, Nome_Cliente  FROM CLIENTES where Nome_Cliente like @Filtro ", DbConx)
                ' The value is sent as a parameter of the executed command, apart from the text
                ' copy built on the next line.
                CmdSelect.SelectCommand.Parameters.AddWithValue("@Filtro", Filtro)
                Select_Por_Cliente = "SELECT Codigo_Manual as Codigo, Nome_Cliente  FROM CLIENTES where Nome_Cliente like '%" & TextoFiltro & "%' "
                CmdSelect.Fill(DatasetLicoes, "CLIENTES")
                FiltroDataGridView.DataSource = DatasetLicoes.Tables("CLIENTES")
            End If
            If GbConsulta.Text = "Por Vendedor" Or GbConsulta.Text = "By Salesman" Then

                Dim DatasetLicoes As New DataSet
                Dim contador As Integer

                Dim CmdSelect As New SqlDataAdapter("SELECT CodContabilistico as Codigo, Nome as Nome_Cliente FROM   FUNCIONARIOS  WHERE  (Vendedor = 1) and  Nome like @Filtro", DbConx)
                CmdSelect.SelectCommand.Parameters.AddWithValue("@Filtro", Filtro)
                Select_Por_Vendedor = "SELECT CodContabilistico as Codigo, Nome as Nome_Cliente FROM   FUNCIONARIOS  WHERE  (Vendedor = 1) and  Nome like '%" & TextoFiltro & "%'"
                CmdSelect.Fill(DatasetLicoes, "FUNCIONARIOS")
                FiltroDataGridView.DataSource = DatasetLicoes.Tables("FUNCIONARIOS")
            End If

            If GbConsulta.Text = "Por Zona" Or GbConsulta.Text = "By Zone" Then
                Dim DatasetLicoes As New DataSet

                Dim contador As Integer

                ' Descricao keeps its own name here, so in this search the grid's second column
                ' header is Descricao, not Nome_Cliente.
                Dim CmdSelect As New SqlDataAdapter("SELECT Codigo as Codigo, Descricao  FROM zonas where Descricao like @Filtro ", DbConx)
                CmdSelect.SelectCommand.Parameters.AddWithValue("@Filtro", Filtro)
                Select_Por_Zona = "SELECT Codigo_Manual as Codigo, Descricao  FROM Zonas where Descricao like '%" & TextoFiltro & "%' "
                CmdSelect.Fill(DatasetLicoes, "Zonas")
                FiltroDataGridView.DataSource = DatasetLicoes.Tables("Zonas")
            End If
        Else

            ' Code search: the same LIKE pattern is applied to Codigo_Manual, CodContabilistico or
            ' the zone Codigo.
            If GbConsulta.Text = "Por Cliente" Or GbConsulta.Text = "By Customer" Then
                Dim DatasetLicoes As New DataSet

                Dim contador As Integer
                Dim CmdSelect As New SqlDataAdapter("SELECT Codigo_Manual as Codigo, Nome_Cliente FROM CLIENTES where Codigo_Manual like @Filtro ", DbConx)
                CmdSelect.SelectCommand.Parameters.AddWithValue("@Filtro", Filtro)
                Select_Por_Cliente = "SELECT Codigo_Manual as Codigo, Nome_Cliente FROM CLIENTES where Codigo_Manual like '%" & TextoFiltro & "%' "
                CmdSelect.Fill(DatasetLicoes, "CLIENTES")
                FiltroDataGridView.DataSource = DatasetLicoes.Tables("CLIENTES")
            End If

            If GbConsulta.Text = "Por Vendedor" Or GbConsulta.Text = "By Salesman" Then

                Dim DatasetLicoes As New DataSet
                Dim contador As Integer

                Dim CmdSelect As New SqlDataAdapter("SELECT CodContabilistico as Codigo, Nome as Nome_Cliente FROM   FUNCIONARIOS  WHERE  (Vendedor = 1) and  CodContabilistico like @Filtro", DbConx)
                CmdSelect.SelectCommand.Parameters.AddWithValue("@Filtro", Filtro)
                Select_Por_Vendedor = "SELECT CodContabilistico as Codigo, Nome as Nome_Cliente FROM   FUNCIONARIOS  WHERE  (Vendedor = 1) and  CodContabilistico like '%" & TextoFiltro & "%'"
                CmdSelect.Fill(DatasetLicoes, "FUNCIONARIOS")
                FiltroDataGridView.DataSource = DatasetLicoes.Tables("FUNCIONARIOS")
            End If

            If GbConsulta.Text = "Por Zona" Or GbConsulta.Text = "By Zone" Then
                Dim DatasetLicoes As New DataSet

                Dim contador As Integer
                Dim CmdSelect As New SqlDataAdapter("SELECT Codigo as Codigo, Descricao FROM Zonas where Codigo like @Filtro ", DbConx)
                CmdSelect.SelectCommand.Parameters.AddWithValue("@Filtro", Filtro)
                Select_Por_Zona = "SELECT Codigo as Codigo, Descricao FROM Zonas where Codigo like '%" & TextoFiltro & "%' "
                CmdSelect.Fill(DatasetLicoes, "Zonas")
                FiltroDataGridView.DataSource = DatasetLicoes.Tables("Zonas")
            End If


        End If
        ' After the text is cleared, the pattern above was "%%", which only matches non-null
        ' values; this block reloads each list with no WHERE clause and resets the stored query
        ' text.
        If ToolStripTextBox1.Text = "" Then
            If GbConsulta.Text = "Por Cliente" Or GbConsulta.Text = "By Customer" Then
                Dim DatasetLicoes As New DataSet

                Dim contador As Integer
                Dim CmdSelect As New SqlDataAdapter("SELECT Codigo_Manual as Codigo, Nome_Cliente FROM CLIENTES", DbConx)
                ' The stored text aliases the name column as Nome, while the query that fills the
                ' grid uses Nome_Cliente.
                Select_Por_Cliente = "SELECT Codigo_Manual as Codigo, Nome_Cliente as Nome FROM CLIENTES"
                CmdSelect.Fill(DatasetLicoes, "CLIENTES")
                FiltroDataGridView.DataSource = DatasetLicoes.Tables("CLIENTES")
            End If

            If GbConsulta.Text = "Por Vendedor" Or GbConsulta.Text = "By Salesman" Then

                Dim DatasetLicoes As New DataSet
                Dim contador As Integer

                Dim CmdSelect As New SqlDataAdapter("SELECT CodContabilistico as Codigo, Nome  as Nome_Cliente FROM   FUNCIONARIOS  WHERE  (Vendedor = 1)", DbConx)
                Select_Por_Vendedor = "SELECT CodContabilistico as Codigo, Nome  as Nome_Cliente FROM   FUNCIONARIOS  WHERE  (Vendedor = 1)"
                CmdSelect.Fill(DatasetLicoes, "FUNCIONARIOS")
                FiltroDataGridView.DataSource = DatasetLicoes.Tables("FUNCIONARIOS")
            End If

            If GbConsulta.Text = "Por Zona" Or GbConsulta.Text = "By Zone" Then
                Dim DatasetLicoes As New DataSet

                Dim contador As Integer
                Dim CmdSelect As New SqlDataAdapter("SELECT Codigo as Codigo, Descricao as Nome_Cliente FROM Zonas", DbConx)
                ' Here too the stored text uses the alias Nome while the grid query keeps
                ' Nome_Cliente.
                Select_Por_Zona = "SELECT Codigo as Codigo, Descricao as Nome FROM Zonas"
                CmdSelect.Fill(DatasetLicoes, "Zonas")
                FiltroDataGridView.DataSource = DatasetLicoes.Tables("Zonas")
            End If
        End If


    End Sub

    ''' <summary>
    ''' Selecting code search unchecks name search, so exactly one of the two items stays checked
    ''' after either click.
    ''' </summary>
    Private Sub CódigoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CódigoToolStripMenuItem.Click
        CódigoToolStripMenuItem.Checked = True
        NomeToolStripMenuItem.Checked = False
    End Sub

    ''' <summary>
    ''' The mirror of the code item: name search becomes active and the code item is unchecked; the
    ''' grid refreshes on the next keystroke, not here.
    ''' </summary>
    Private Sub NomeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NomeToolStripMenuItem.Click

        CódigoToolStripMenuItem.Checked = False
        NomeToolStripMenuItem.Checked = True

    End Sub
End Class
