' A form that lists supplier payment receipts dated within a chosen date range in a grid, then
' opens a FastReport preview of the same rows. The search button picks the source table. When
' Recibos_Pagos_FOR holds any rows, it queries Recibos_Pagos_For_New by Data_Pago. Otherwise it
' queries PAGAMENTO_AUTO_FORN_CB by Data_Emissao. The SQL text of the last search is kept in
' strSelect and reused as the report's query, so a search must run before the report can be shown.
Imports FastReport
Imports System.Data.SqlClient
Imports System
Imports System.Globalization
Imports BrirobexComponents
Imports GarvaNix


Public Class ResPagamentos_FOR
    ''' <summary>
    ''' Holds "VAZIO" until the first search, and the report button refuses to run while it does.
    ''' Only Button1_Click replaces it, with the SQL it just executed.
    ''' </summary>
    Dim strSelect As String = "VAZIO"


    ''' <summary>
    ''' Returns the row count of Recibos_Pagos_FOR. On any failure it shows a warning and returns 0,
    ''' which makes Button1_Click fall back to PAGAMENTO_AUTO_FORN_CB.
    ''' </summary>
    Private Function Verifica_Recibos_Antigos()

        Dim Cx As SqlConnection = Nothing
        Dim Ret As Integer = 0
        Dim vCnnStrg As String = My.Settings.BrirobexConnectionString

        Try
            Cx = New SqlConnection(vCnnStrg)
            Dim Cmd As New SqlCommand
            Cmd.CommandType = CommandType.Text
            Cmd.CommandText = "select count(*) from Recibos_Pagos_FOR"
            Cmd.Connection = Cx

            Cx.Open()
            ' ExecuteScalar returns an Object, and the count is converted implicitly to Integer
            ' here.
            Ret = Cmd.ExecuteScalar
        Catch ex As Exception
            Call MessageBox.Show("Erro ao contar recibos antigos!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Ret = 0
        Finally
            Cx.Close()
        End Try

        Return Ret

    End Function

    ''' <summary>
    ''' Both branches select the same five columns in the same order (Codigo, Cod_Fornecedor, Nome,
    ''' Data, Valor), so the grid formatting by column index 2 to 4 fits either source.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        Dim vCnnVendas As SqlConnection
        Dim ConnectionStringVendas As String
        Dim adapterVendas As SqlDataAdapter
        Dim dsVendas As DataSet

        If Verifica_Recibos_Antigos() > 0 Then

            ConnectionStringVendas = My.Settings.BrirobexConnectionString

            vCnnVendas = New SqlConnection(ConnectionStringVendas)
            ' CONVERT style 105 reads dd-mm-yyyy, matching the ToString format. The upper bound
            ' adds one day so the whole final day is included. The upper bound is exclusive, so a
            ' row at midnight of the following day does not match.
            adapterVendas = New SqlDataAdapter("SELECT Codigo, Cod_Fornecedor, Nome_Fornecedor as Nome, Data_Pago as Data, GrandTotal as Valor FROM Recibos_Pagos_For_New where (Data_Pago >= CONVERT(SMALLDATETIME, '" + DateTimePicker1.Value.ToString("dd-MM-yyyy", CultureInfo.InvariantCulture) + "', 105) AND Data_Pago < DATEADD(DAY, 1, CONVERT(SMALLDATETIME, '" + DateTimePicker2.Value.ToString("dd-MM-yyyy", CultureInfo.InvariantCulture) + "', 105))) Order by Data_Pago Asc", vCnnVendas)
            ' Saved so the report runs exactly the query whose rows the grid shows.
            strSelect = adapterVendas.SelectCommand.CommandText.ToString
            dsVendas = New DataSet
            adapterVendas.Fill(dsVendas, "RECIBOS_PAGOS_FOR_NEW")
            Me.dgvBalancete.DataSource = dsVendas.Tables("RECIBOS_PAGOS_FOR_NEW")
            ' Index 2 is Nome, which stretches to fill the width. Index 3 is Data, shown as a
            ' short date. Index 4 is Valor, shown as currency with two decimals and right-aligned.
            Me.dgvBalancete.Columns(2).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            Me.dgvBalancete.Columns(3).DefaultCellStyle.Format = "d"
            Me.dgvBalancete.Columns(4).DefaultCellStyle.Format = "C2"
            Me.dgvBalancete.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        Else

            ConnectionStringVendas = My.Settings.BrirobexConnectionString

            vCnnVendas = New SqlConnection(ConnectionStringVendas)
            ' Fallback source: rows with PaymentStatus 'A' are left out, and the date filter uses
            ' Data_Emissao. It is aliased Data so the column names match the first branch.
            adapterVendas = New SqlDataAdapter("SELECT Codigo, Cod_Fornecedor, Nome_Fornecedor as Nome, Data_Emissao as Data, GrandTotal as Valor FROM PAGAMENTO_AUTO_FORN_CB where PaymentStatus <> 'A' AND (Data_Emissao >= CONVERT(SMALLDATETIME, '" + DateTimePicker1.Value.ToString("dd-MM-yyyy", CultureInfo.InvariantCulture) + "', 105) AND Data_Emissao < DATEADD(DAY, 1, CONVERT(SMALLDATETIME, '" + DateTimePicker2.Value.ToString("dd-MM-yyyy", CultureInfo.InvariantCulture) + "', 105))) Order by Data_Emissao Asc", vCnnVendas)
            strSelect = adapterVendas.SelectCommand.CommandText.ToString
            dsVendas = New DataSet
            adapterVendas.Fill(dsVendas, "PAGAMENTO_AUTO_FORN_CB")
            Me.dgvBalancete.DataSource = dsVendas.Tables("PAGAMENTO_AUTO_FORN_CB")
            Me.dgvBalancete.Columns(2).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            Me.dgvBalancete.Columns(3).DefaultCellStyle.Format = "d"
            Me.dgvBalancete.Columns(4).DefaultCellStyle.Format = "C2"
            Me.dgvBalancete.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        End If
    End Sub

    ''' <summary>
    ''' Builds the report from the query saved by the last search, not from the current picker
    ''' values.
    ''' </summary>
    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        Dim objReport As FastReport.Report
        Dim aditionalText As String
        Dim i As Integer

        'verifica se já consultou anteriormente
        If strSelect = "VAZIO" Then
            Call MessageBox.Show("Tem de filtrar o período a visualizar!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        'tenta carregar o relatorio
        objReport = New FastReport.Report
        Try
            ' The report file is read from the folder in the Reports setting. Every connection
            ' defined in the report is then repointed to the application's connection string, so
            ' the report reads the same database as the grid.
            objReport.Load(My.Settings.Reports.ToString + "\Recibos_Pagos_Fornecedor.frx")
            For i = 0 To objReport.Dictionary.Connections.Count - 1
                objReport.Dictionary.Connections.Item(i).ConnectionString = My.Settings.BrirobexConnectionString
            Next i
        Catch
            Call MessageBox.Show("Ficheiro de relatório não encontrado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End Try
        'tenta passar o valor para o campo do report
        Try
            ' Replaces the ADOQuery1 data source query with the saved SQL, so the report rows
            ' match the grid's last result.
            DirectCast(objReport.GetDataSource("ADOQuery1"), FastReport.Data.TableDataSource).SelectCommand = strSelect
            aditionalText = "De: " + DateTimePicker1.Text + "    Até: " + DateTimePicker2.Text
            DirectCast(objReport.FindObject("mmData"), FastReport.TextObject).Text = aditionalText
        Catch
            Call MessageBox.Show("Campos do relatório não encontrados!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End Try
        'mostra o report
        FastReport.Utils.Config.PreviewSettings.Buttons = PreviewButtons.All
        objReport.Show()
    End Sub
End Class
