Imports System.Data.SqlClient
Imports MessageBox = BrirobexComponents.MessageBox

''' <summary>
''' A form letter to the customers the caller selected (filter: the SELECT of those CLIENTES rows):
''' the subject and text typed here are printed once per customer, with its name and address, by
''' the report CartaTipo.frx (data source Entidades, parameters Assunto, Texto and Data).
''' CartaTipoFOR is the same letter for suppliers.
''' </summary>
Public Class CartaTipo

    Protected Filtro As String
    Protected Relatorio As String = "CartaTipo"

    Public Sub New(ByVal filter As String)
        InitializeComponent()
        Filtro = filter
    End Sub

    Private Sub CartaTipo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.WindowState = FormWindowState.Normal
        Principal.Refresh()
        Dim dt As New DataTable
        Try
            Call New SqlDataAdapter(Filtro, My.Settings.BrirobexConnectionString).Fill(dt)
        Catch ex As Exception
            MessageBox.Show("Erro ao ler os destinatários!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
        LblDestinatarios.Text = dt.Rows.Count & " destinatário(s)"
    End Sub

    Private Sub CartaTipo_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - FECHAR")
        Principal.Refresh()
    End Sub

    ''' <summary>The letters' report, ready to show or export; Nothing after a message.</summary>
    Public Function Relatorio_Cartas() As FastReport.Report
        If TextoTextBox.Text.Trim.Length = 0 Then
            MessageBox.Show("Escreva o texto da carta!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return Nothing
        End If
        Dim report As New FastReport.Report
        Try
            report.Load(My.Settings.Reports & "\" & Relatorio & ".frx")
            For i As Integer = 0 To report.Dictionary.Connections.Count - 1
                report.Dictionary.Connections(i).ConnectionString = My.Settings.BrirobexConnectionString
            Next
            CType(report.GetDataSource("Entidades"), FastReport.Data.TableDataSource).SelectCommand = Filtro
        Catch ex As Exception
            MessageBox.Show("Ficheiro de relatório não encontrado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return Nothing
        End Try
        report.SetParameterValue("Assunto", AssuntoTextBox.Text.Trim)
        report.SetParameterValue("Texto", TextoTextBox.Text)
        report.SetParameterValue("Data", Now.ToLongDateString)
        Return report
    End Function

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim report As FastReport.Report = Relatorio_Cartas()
        If report Is Nothing Then Exit Sub
        Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - Imprimir Cartas : " & AssuntoTextBox.Text)
        FastReport.Utils.Config.PreviewSettings.Buttons = FastReport.PreviewButtons.All
        report.Show()
        report.Dispose()
    End Sub

End Class
