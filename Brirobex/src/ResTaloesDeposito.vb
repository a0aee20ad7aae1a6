Imports BrirobexComponents
Imports FastReport
Imports FastReport.Data

Public Class ResTaloesDeposito

    ''' <summary>
    ''' Holds the last query built by Button1_Click so the print handler can reuse it; it keeps the
    ''' "VAZIO" marker until a filter has run.
    ''' </summary>
    Dim strSelect As String = "VAZIO"

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        Dim strConnString As String
        strConnString = My.Settings.BrirobexConnectionString
        Dim SqlConn As New SqlClient.SqlConnection(strConnString)
        Dim TotalD As Double = 0.0

        Select Case cboBancos.Text
            Case "Todos"
                ' Both dates are read with SQL Server style 105 (dd-mm-yyyy), so the pickers' text
                ' must be in that order; BETWEEN includes both end days.
                strSelect = "SELECT " & _
                            " dbo.TALAO_DEPOSITO_CB.Codigo, dbo.TALAO_DEPOSITO_LN.Pagamento, dbo.PAGAMENTO_AUTO_CLI_CB.Nome_Cliente AS Cliente, dbo.TALAO_DEPOSITO_LN.Num_Cheque," & _
                            " dbo.TALAO_DEPOSITO_LN.Banco, dbo.TALAO_DEPOSITO_LN.Data_Cheque, dbo.TALAO_DEPOSITO_LN.Valor" & _
                            " FROM dbo.TALAO_DEPOSITO_LN INNER JOIN" & _
                            " dbo.TALAO_DEPOSITO_CB ON dbo.TALAO_DEPOSITO_LN.ID_CB = dbo.TALAO_DEPOSITO_CB.ID INNER JOIN" & _
                            " dbo.PAGAMENTO_AUTO_CLI_CB ON dbo.TALAO_DEPOSITO_LN.Pagamento = dbo.PAGAMENTO_AUTO_CLI_CB.Codigo" & _
                            " WHERE (dbo.TALAO_DEPOSITO_LN.ID_CB IN (SELECT ID FROM dbo.TALAO_DEPOSITO_CB AS TALAO_DEPOSITO_CB_1" & _
                            " WHERE (DataEmissao BETWEEN CONVERT(SMALLDATETIME, '" & DateTimePicker1.Text & "', 105)" & _
                            " AND CONVERT(SMALLDATETIME, '" & DateTimePicker2.Text & "', 105)))) ORDER BY dbo.TALAO_DEPOSITO_LN.ID_CB"
            Case Else
                ' Same query plus a bank condition on the slip header. Quotes in the name are
                ' doubled, so a name like A'B is sent as 'A''B'.
                strSelect = "SELECT " & _
                            " dbo.TALAO_DEPOSITO_CB.Codigo, dbo.TALAO_DEPOSITO_LN.Pagamento, dbo.PAGAMENTO_AUTO_CLI_CB.Nome_Cliente AS Cliente, dbo.TALAO_DEPOSITO_LN.Num_Cheque," & _
                            " dbo.TALAO_DEPOSITO_LN.Banco, dbo.TALAO_DEPOSITO_LN.Data_Cheque, dbo.TALAO_DEPOSITO_LN.Valor" & _
                            " FROM dbo.TALAO_DEPOSITO_LN INNER JOIN" & _
                            " dbo.TALAO_DEPOSITO_CB ON dbo.TALAO_DEPOSITO_LN.ID_CB = dbo.TALAO_DEPOSITO_CB.ID INNER JOIN" & _
                            " dbo.PAGAMENTO_AUTO_CLI_CB ON dbo.TALAO_DEPOSITO_LN.Pagamento = dbo.PAGAMENTO_AUTO_CLI_CB.Codigo" & _
                            " WHERE (dbo.TALAO_DEPOSITO_LN.ID_CB IN (SELECT ID FROM dbo.TALAO_DEPOSITO_CB AS TALAO_DEPOSITO_CB_1" & _
                            " WHERE (DataEmissao BETWEEN CONVERT(SMALLDATETIME, '" & DateTimePicker1.Text & "', 105)" & _
                            " AND CONVERT(SMALLDATETIME, '" & DateTimePicker2.Text & "', 105)) AND  (Banco = '" & cboBancos.Text.Replace("'", "''") & "'))) ORDER BY dbo.TALAO_DEPOSITO_LN.ID_CB"

        End Select

        Dim da As New SqlClient.SqlDataAdapter(strSelect, SqlConn)
        Dim ds As New DataSet

        ' The adapter opens and closes the connection itself during Fill.
        da.Fill(ds, "TALAO_DEPOSITO_LN")
        Me.dgvBalancete.DataSource = ds.Tables("TALAO_DEPOSITO_LN")
        Dim y As Integer
        ' Adds up cell 6, which is Valor in the SELECT order (Codigo, Pagamento, Cliente,
        ' Num_Cheque, Banco, Data_Cheque, Valor). For example, two cheques of 100 and 250.5 give
        ' 350.5.
        For y = 0 To dgvBalancete.RowCount - 1
            TotalD += dgvBalancete.Rows(y).Cells(6).Value
        Next

        ' The "c" format uses the current culture's currency symbol and decimals.
        txtTotal.Text = String.Format("{0:c}", TotalD)

        ' These indexes follow the same SELECT order: 2 is Cliente, 5 is Data_Cheque and 6 is
        ' Valor.
        dgvBalancete.Columns(2).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        dgvBalancete.Columns(5).DefaultCellStyle.Format = "d"
        dgvBalancete.Columns(6).DefaultCellStyle.Format = "C2"
        dgvBalancete.Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
    End Sub

    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        ' Refreshes the grid and strSelect first, so the report uses the current filter.
        Button1.PerformClick()
        If strSelect = "VAZIO" Then
            MessageBox.Show("Tem de filtrar o período a visualizar!", Application.ProductName,
                            MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        Dim report1 As New Report
        Try
            ' A missing file or a load error is caught below and stops the print.
            report1.Load(My.Settings.Reports.ToString & "\Resumo_Despositos.frx")
            ' Points every connection stored in the report at the application's own database.
            For i As Integer = 0 To report1.Dictionary.Connections.Count - 1
                report1.Dictionary.Connections(i).ConnectionString = My.Settings.BrirobexConnectionString
            Next
        Catch
            MessageBox.Show("Ficheiro de relatório não encontrado!", Application.ProductName,
                            MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End Try


        'cabeçalho e codigo
        Try

            Dim dataSource As TableDataSource = report1.GetDataSource("ADOQuery1")

            ' Replaces the report's query with the grid's query, so the printout lists the same
            ' cheques.
            dataSource.SelectCommand = strSelect

            ' If the report has no object with this name, the error is caught below and nothing is
            ' shown.
            Dim mmData As TextObject = report1.FindObject("mmData")
            mmData.Text = "De: " & DateTimePicker1.Text & "    Até: " & DateTimePicker2.Text


            Dim mmBanco As TextObject = report1.FindObject("mmBanco")
            mmBanco.Text = "Banco : " & cboBancos.Text
        Catch

            MessageBox.Show("Campos do relatório não encontrados!", Application.ProductName,
                               MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End Try


        ' Turns on every preview toolbar button before the preview opens.
        FastReport.Utils.Config.PreviewSettings.Buttons = FastReport.PreviewButtons.All
        report1.Show()
    End Sub

    Private Sub ResTaloesDeposito_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        cboBancos.Items.Clear()

        Dim strConnString As String
        strConnString = My.Settings.BrirobexConnectionString
        Dim SqlConn As New SqlClient.SqlConnection(strConnString)
        Dim da As New SqlClient.SqlDataAdapter("SELECT Nome FROM BANCOS WHERE ACTIVO = 1", SqlConn)
        Dim ds As New DataSet
        da.Fill(ds, "BANCOS")
        ' Added before the banks so that index 0, chosen below, means all banks.
        cboBancos.Items.Add("Todos")
        For Each oRow As DataRow In ds.Tables("BANCOS").Rows
            cboBancos.Items.Add(oRow("Nome").ToString)
        Next
        cboBancos.SelectedIndex = 0
    End Sub
End Class
