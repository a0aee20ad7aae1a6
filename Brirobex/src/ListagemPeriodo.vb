Imports System.Data.SqlClient
Imports FastReport
Imports FastReport.Data
Imports MessageBox = BrirobexComponents.MessageBox
''' <summary>
''' Listing of a date range (and of an optional code or name filter): Filtrar runs Consulta with
''' @DataInicio, @DataFim and @Filtro into the grid, Imprimir prints the same query through the
''' report Relatorio (ADOQuery1, mmTitulo, mmData, mmTotal). The listings of the reports menu are
''' its subclasses; each gives its title, its query and its report.
''' </summary>
Public Class ListagemPeriodo

    ''' <summary>Report layout in the Reports folder, without ".frx". Nothing hides Imprimir.</summary>
    Protected Relatorio As String
    ''' <summary>Column summed into LblTotal after each query; Nothing for no total.</summary>
    Protected ColunaTotal As String
    ''' <summary>The filter (a code) must be given before the query runs.</summary>
    Protected FiltroObrigatorio As Boolean
    ''' <summary>The filter is an amount: it must be a number.</summary>
    Protected FiltroNumerico As Boolean
    ''' <summary>Rows of the last query; Nothing until Filtrar has run.</summary>
    Protected Dados As DataTable

    Public Sub New()
        InitializeComponent()
        DtpInicio.Value = New Date(Date.Today.Year, Date.Today.Month, 1)
        DtpFim.Value = Date.Today
    End Sub

    ''' <summary>The query of the listing, with the parameters @DataInicio, @DataFim and @Filtro.</summary>
    Protected Overridable Function Consulta() As String
        Return String.Empty
    End Function

    ''' <summary>Text of LblTotal (and of the report's mmTotal) for the rows of the last query.</summary>
    Protected Overridable Function Total(ByVal dt As DataTable) As String
        If ColunaTotal Is Nothing OrElse dt.Rows.Count = 0 Then Return String.Empty
        Dim soma As Object = dt.Compute("SUM([" & ColunaTotal & "])", "")
        Return "Total : " & FormatNumber(If(IsDBNull(soma), 0, soma), 2) & " €"
    End Function

    Private Sub ListagemPeriodo_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.WindowState = FormWindowState.Normal
        BtnImprimir.Visible = Relatorio IsNot Nothing
        Principal.Refresh()
    End Sub

    Private Sub ListagemPeriodo_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & "FECHAR")
        Principal.Refresh()
    End Sub

    Private Sub BtnFiltrar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnFiltrar.Click
        Actualiza()
    End Sub

    Private Sub TxtFiltro_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles TxtFiltro.KeyDown
        If e.KeyCode = Keys.Enter Then Actualiza()
    End Sub

    Private Sub AdicionaParametros(ByVal parametros As SqlParameterCollection)
        parametros.Add("@DataInicio", SqlDbType.DateTime).Value = DtpInicio.Value.Date
        parametros.Add("@DataFim", SqlDbType.DateTime).Value = DtpFim.Value.Date
        parametros.Add("@Filtro", SqlDbType.NVarChar, 100).Value = ValorFiltro()
    End Sub

    ''' <summary>The filter as the queries take it: an amount as invariant text (25000.5).</summary>
    Private Function ValorFiltro() As String
        If FiltroNumerico Then Return CDec(TxtFiltro.Text).ToString(Globalization.CultureInfo.InvariantCulture)
        Return TxtFiltro.Text.Trim
    End Function

    ''' <summary>
    ''' Runs the query into the grid and LblTotal. An end date before the start date, or a missing
    ''' compulsory filter, is refused with a message and leaves the grid as it was.
    ''' </summary>
    Public Sub Actualiza()
        If DtpFim.Value.Date < DtpInicio.Value.Date Then
            MessageBox.Show("A data final não pode ser anterior à data inicial!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        If FiltroObrigatorio AndAlso TxtFiltro.Text.Trim.Length = 0 Then
            MessageBox.Show("Tem de indicar o " & LblFiltro.Text.TrimEnd(":"c, " "c).ToLower & "!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            TxtFiltro.Focus()
            Exit Sub
        End If
        If FiltroNumerico Then
            If Not IsNumeric(TxtFiltro.Text) Then
                MessageBox.Show("O montante indicado não é válido!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
        End If

        Dim da As New SqlDataAdapter(Consulta(), My.Settings.BrirobexConnectionString)
        AdicionaParametros(da.SelectCommand.Parameters)
        Dim dt As New DataTable
        Try
            da.Fill(dt)
        Catch ex As Exception
            Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - ERRO - " & ex.Message)
            MessageBox.Show("Erro ao consultar os dados!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End Try

        Dados = dt
        DgvListagem.DataSource = dt
        For Each col As DataGridViewColumn In DgvListagem.Columns
            Dim tipo As Type = dt.Columns(col.DataPropertyName).DataType
            If tipo Is GetType(Decimal) OrElse tipo Is GetType(Double) Then
                col.DefaultCellStyle.Format = "N2"
                col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            ElseIf tipo Is GetType(Date) Then
                col.DefaultCellStyle.Format = "d"
            End If
        Next
        LblTotal.Text = Total(dt)
    End Sub

    ''' <summary>
    ''' Loads a report of the Reports folder on the program's database, or shows the message and
    ''' returns Nothing when the file cannot be read.
    ''' </summary>
    Protected Function AbreRelatorio(ByVal nome As String) As Report
        Dim report As New Report
        Try
            report.Load(My.Settings.Reports.ToString & "\" & nome & ".frx")
            For i As Integer = 0 To report.Dictionary.Connections.Count - 1
                report.Dictionary.Connections(i).ConnectionString = My.Settings.BrirobexConnectionString
            Next
        Catch ex As Exception
            MessageBox.Show("Ficheiro de relatório não encontrado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return Nothing
        End Try
        Return report
    End Function

    Private Sub BtnImprimir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnImprimir.Click
        If Dados Is Nothing Then
            MessageBox.Show("Tem de filtrar o período a visualizar!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        Dim report As Report = AbreRelatorio(Relatorio)
        If report Is Nothing Then Exit Sub
        Try
            CType(report.GetDataSource("ADOQuery1"), TableDataSource).SelectCommand = Consulta()
            report.SetParameterValue("DataInicio", DtpInicio.Value.Date)
            report.SetParameterValue("DataFim", DtpFim.Value.Date)
            report.SetParameterValue("Filtro", ValorFiltro())
            CType(report.FindObject("mmTitulo"), TextObject).Text = Me.Text
            CType(report.FindObject("mmData"), TextObject).Text = If(TxtFiltro.Visible AndAlso TxtFiltro.Text.Trim.Length > 0, LblFiltro.Text & " " & TxtFiltro.Text.Trim & "    ", "") & "De: " & DtpInicio.Text & "    Até: " & DtpFim.Text
            CType(report.FindObject("mmTotal"), TextObject).Text = LblTotal.Text
        Catch ex As Exception
            MessageBox.Show("Campos do relatório não encontrados!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End Try
        FastReport.Utils.Config.PreviewSettings.Buttons = PreviewButtons.All
        report.Show()
        report.Dispose()
    End Sub

End Class
