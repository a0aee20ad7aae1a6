Imports System.Data.SqlClient
Imports MessageBox = BrirobexComponents.MessageBox

''' <summary>
''' Read-only listing of one query in a grid, with Actualizar and, when the subclass names a
''' report, Imprimir (its .frx in the Reports folder, whose data source runs the same rows). The
''' lists that the maintenance screens open (ListaZonas, Lista_Tipos_Iva...) and the document
''' queries (Verificar_Pagamentos, EstadoOrdem) are its subclasses.
''' </summary>
Public Class ListaConsulta

    ''' <summary>The query; parameters by name in Parametros.</summary>
    Protected Consulta As String
    Protected ReadOnly Parametros As New Dictionary(Of String, Object)
    ''' <summary>Report in the Reports folder, without ".frx"; Nothing hides Imprimir.</summary>
    Protected Relatorio As String
    ''' <summary>Grid headers, "Column:Header".</summary>
    Protected Cabecalhos() As String = New String() {}

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>Text shown above the grid (e.g. the state of a document); empty hides it.</summary>
    Protected Overridable Function Resumo() As String
        Return String.Empty
    End Function

    Private Sub ListaConsulta_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.WindowState = FormWindowState.Normal
        Principal.Refresh()
        ToolStripButton2.Visible = Relatorio IsNot Nothing
        Actualiza()
    End Sub

    Private Sub ListaConsulta_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - FECHAR")
        Principal.Refresh()
    End Sub

    ''' <summary>Runs the query (with Parametros) into a table.</summary>
    Protected Function Le(ByVal sql As String) As DataTable
        Dim dt As New DataTable
        Dim da As New SqlDataAdapter(sql, My.Settings.BrirobexConnectionString)
        For Each p As KeyValuePair(Of String, Object) In Parametros
            da.SelectCommand.Parameters.AddWithValue(p.Key, p.Value)
        Next
        da.Fill(dt)
        Return dt
    End Function

    Public Sub Actualiza()
        Dim dt As DataTable
        Try
            dt = Le(Consulta)
            LblResumo.Text = Resumo()
        Catch ex As Exception
            Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - ERRO - " & ex.Message)
            MessageBox.Show("Erro ao consultar os dados!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End Try
        LblResumo.Visible = LblResumo.Text.Length > 0
        DataGridView1.DataSource = dt
        For Each col As DataGridViewColumn In DataGridView1.Columns
            Dim tipo As Type = dt.Columns(col.DataPropertyName).DataType
            If tipo Is GetType(Decimal) OrElse tipo Is GetType(Double) Then
                col.DefaultCellStyle.Format = "N2"
                col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            ElseIf tipo Is GetType(Date) Then
                col.DefaultCellStyle.Format = "d"
            End If
            For Each c As String In Cabecalhos
                If String.Equals(c.Split(":"c)(0), col.DataPropertyName, StringComparison.OrdinalIgnoreCase) Then col.HeaderText = c.Split(":"c)(1)
            Next
        Next
    End Sub

    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        Actualiza()
    End Sub

    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        Dim report As New FastReport.Report
        Try
            report.Load(My.Settings.Reports.ToString & "\" & Relatorio & ".frx")
            For i As Integer = 0 To report.Dictionary.Connections.Count - 1
                report.Dictionary.Connections(i).ConnectionString = My.Settings.BrirobexConnectionString
            Next
        Catch ex As Exception
            MessageBox.Show("Ficheiro de relatório não encontrado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End Try
        For Each p As KeyValuePair(Of String, Object) In Parametros
            report.SetParameterValue(p.Key.TrimStart("@"c), p.Value)
        Next
        FastReport.Utils.Config.PreviewSettings.Buttons = FastReport.PreviewButtons.All
        report.Show()
        report.Dispose()
    End Sub

End Class
