' Lists paid receipts for a chosen date range in a grid and previews the same rows in a FastReport
' report. Button1_Click picks the source: if Recibos_Pagos has any rows it queries
' RECIBOS_PAGOS_NEW by payment date, otherwise PAGAMENTO_AUTO_CLI_CB by issue date. The SQL it
' runs is saved in strSelect, and ToolStripButton1_Click reuses that text as the report's query.
' So the grid must be filtered before the report can be shown.
Imports FastReport
Imports FastReport.Data
Imports FastReport.Utils
Imports System.Data.SqlClient
Imports BrirobexComponents
Public Class ResPagamentos

    ''' <summary>
    ''' The marker "VAZIO" means no filter has run yet. Button1_Click overwrites it with the last
    ''' query, and ToolStripButton1_Click refuses to build the report while it is still set.
    ''' </summary>
    Dim strSelect As String = "VAZIO"


    ''' <summary>
    ''' Returns the row count of Recibos_Pagos. On any error it warns and returns 0, which sends
    ''' Button1_Click to the PAGAMENTO_AUTO_CLI_CB branch.
    ''' </summary>
    Private Function Verifica_Recibos_Antigos()
        Dim myConnection As SqlConnection = Nothing
        Dim qtd_recibos As Integer = 0
        Dim DBConnstring As String
        DBConnstring = My.Settings.BrirobexConnectionString

        Try
            myConnection = New SqlConnection(DBConnstring)
            Dim cmd As New SqlCommand
            cmd.CommandType = CommandType.Text
            cmd.CommandText = "select count(*) from Recibos_Pagos "
            cmd.Connection = myConnection
            myConnection.Open()

            ' ExecuteScalar yields an Object, which is converted implicitly to Integer here.
            qtd_recibos = cmd.ExecuteScalar
        Catch ex As Exception
            MessageBox.Show("Erro ao contar recibos antigos!", Application.ProductName,
                    MessageBoxButtons.OK, MessageBoxIcon.Warning)
            qtd_recibos = 0
        Finally
            ' Runs on success and on failure, so the connection opened above is released either
            ' way.
            myConnection.Close()
        End Try

        Return qtd_recibos

    End Function

    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click

        Dim dbConnectionString As String
        Dim dbConnection As SqlConnection
        Dim dbCommand As SqlDataAdapter
        Dim Result As DataSet

        ' A count of 0 selects the older table, including when the count itself failed.
        If Verifica_Recibos_Antigos() > 0 Then

            ' Create the ADO connection settings
            dbConnectionString = My.Settings.BrirobexConnectionString
            dbConnection = New SqlConnection(dbConnectionString)

            ' The upper bound is the day after the end date at 00:00, so the whole end day is
            ' included. Picking the 5th to the 7th gives an upper bound of the 8th at 00:00, and
            ' that bound is excluded, so a row stamped exactly at that instant is not matched. The
            ' dd-MM-yyyy text must match SQL style 105.
            dbCommand = New SqlDataAdapter("SELECT Codigo, Cod_Cliente, Nome_Cliente as Nome, Data_Pago as Data, GrandTotal as Valor FROM RECIBOS_PAGOS_NEW where (Data_Pago >= CONVERT(SMALLDATETIME, '" & DateTimePicker1.Value.ToString("dd-MM-yyyy", Globalization.CultureInfo.InvariantCulture) & "', 105) AND Data_Pago < DATEADD(DAY, 1, CONVERT(SMALLDATETIME, '" & DateTimePicker2.Value.ToString("dd-MM-yyyy", Globalization.CultureInfo.InvariantCulture) & "', 105))) Order by Data_Pago Asc", dbConnection)

            ' Keeps the exact SQL so the report queries the same rows as the grid.
            strSelect = dbCommand.SelectCommand.CommandText.ToString

            Result = New DataSet
            dbCommand.Fill(Result, "RECIBOS_PAGOS_NEW")
            ' The column indexes below follow the SELECT order: 2 is Nome, 3 is Data and 4 is
            ' Valor. Reordering the selected fields shifts these formats onto the wrong columns.
            dgvBalancete.DataSource = Result.Tables("RECIBOS_PAGOS_NEW")

            ' ajusta o tamanho das colunas !
            dgvBalancete.Columns(2).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

            ' "d" shows a short date and "C2" shows currency with two decimals, both in the
            ' current culture.
            dgvBalancete.Columns(3).DefaultCellStyle.Format = "d"
            dgvBalancete.Columns(4).DefaultCellStyle.Format = "C2"
            dgvBalancete.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        Else


            ' Create the ADO connection settings
            dbConnectionString = My.Settings.BrirobexConnectionString
            dbConnection = New SqlConnection(dbConnectionString)

            ' Uses the same day bounds as the other branch, on Data_Emissao, and leaves out rows
            ' whose PaymentStatus is 'A'.
            dbCommand = New SqlDataAdapter("SELECT Codigo, Cod_Cliente, Nome_Cliente as Nome, Data_Emissao as Data, GrandTotal as Valor FROM PAGAMENTO_AUTO_CLI_CB where PaymentStatus <> 'A' AND (Data_Emissao >= CONVERT(SMALLDATETIME, '" & DateTimePicker1.Value.ToString("dd-MM-yyyy", Globalization.CultureInfo.InvariantCulture) & "', 105) AND Data_Emissao < DATEADD(DAY, 1, CONVERT(SMALLDATETIME, '" & DateTimePicker2.Value.ToString("dd-MM-yyyy", Globalization.CultureInfo.InvariantCulture) & "', 105))) Order by Data_Emissao Asc", dbConnection)

            strSelect = dbCommand.SelectCommand.CommandText.ToString

            Result = New DataSet
            dbCommand.Fill(Result, "PAGAMENTO_AUTO_CLI_CB")
            dgvBalancete.DataSource = Result.Tables("PAGAMENTO_AUTO_CLI_CB")

            ' ajusta o tamanho das colunas !
            dgvBalancete.Columns(2).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

            dgvBalancete.Columns(3).DefaultCellStyle.Format = "d"
            dgvBalancete.Columns(4).DefaultCellStyle.Format = "C2"
            dgvBalancete.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        End If

    End Sub

    Private Sub ToolStripButton1_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripButton1.Click

        ' Stops if Button1 has not been clicked yet, since there would be no query to give the
        ' report.
        If strSelect = "VAZIO" Then

            MessageBox.Show("Tem de filtrar o período a visualizar!", Application.ProductName,
                    MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        Dim report As Report
        report = New Report

        Try
            ' The template path comes from the Reports setting. Any failure here, including while
            ' repointing connections, shows the same "not found" warning.
            report.Load(My.Settings.Reports.ToString & "\Recibos_Pagos.frx")
            ' muda caminho para a tabela em SQL2008 e cliente
            Dim I As Integer
            ' Every connection stored in the template is switched to the application's connection
            ' string, so the report reads the database the grid used.
            For I = 0 To report.Dictionary.Connections.Count - 1
                report.Dictionary.Connections(I).ConnectionString = My.Settings.BrirobexConnectionString
            Next I
        Catch
            MessageBox.Show("Ficheiro de relatório não encontrado!", Application.ProductName,
                    MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End Try
        Try
            ' The template must contain a TableDataSource named ADOQuery1 and a text object named
            ' mmData. If either is missing or of another type, the cast or assignment fails and
            ' the catch below reports it.
            CType(report.GetDataSource("ADOQuery1"), TableDataSource).SelectCommand = strSelect
            Dim mmData As FastReport.TextObject
            mmData = report.FindObject("mmData")
            mmData.Text = "De: " & DateTimePicker1.Text & "    Até: " & DateTimePicker2.Text
        Catch
            MessageBox.Show("Campos do relatório não encontrados!", Application.ProductName,
                    MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End Try

        ' This is a global FastReport setting, so it also affects previews opened elsewhere
        ' afterwards.
        Config.PreviewSettings.Buttons = PreviewButtons.All
        report.Show()

    End Sub

End Class
