' Two click handlers: one loads the ChequesCarteira_For.frx report from the reports folder in
' settings, points it at the application's database and previews it, and the other unlocks the
' payment amount text box for editing.
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.ToolBar
Imports System.Data.SqlClient
Imports System.IO


Partial Public Class Pagamentos_Automaticos_FornecedoresNew_OLD
    Inherits DevComponents.DotNetBar.Office2007Form


    Private Sub ToolStripButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton4.Click

        Dim Report As New FastReport.Report

        Try
            Report.Load(My.Settings.Reports.ToString & "\ChequesCarteira_For.frx")

            ' Each data connection stored in the report file is repointed so the report queries
            ' the configured database.
            For i As Integer = 0 To Report.Dictionary.Connections.Count - 1

                Report.Dictionary.Connections.Item(i).ConnectionString = My.Settings.BrirobexConnectionString

            Next
        Catch
            ' Any exception from loading or rewiring is reported as a missing file, in the
            ' configured language; an idioma value outside these five shows no message.
            Select Case My.Settings.idioma
                Case "de-DE" 'alemão
                    BrirobexComponents.MessageBox.Show("Ficheiro de relatório não encontrado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Case "fr-FR" 'francês
                    BrirobexComponents.MessageBox.Show("Ficheiro de relatório não encontrado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Case "en-EN" 'inglês
                    BrirobexComponents.MessageBox.Show("Report file not found!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Case "pt-PT" 'português de Portugal
                    BrirobexComponents.MessageBox.Show("Ficheiro de relatório não encontrado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Case "es-ES" 'espanhol
                    BrirobexComponents.MessageBox.Show("Archivo no encontrado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End Select

            ' Leaving here keeps Show from running on a report that failed to load.
            Exit Sub
        End Try

        ' Sets a shared preview configuration, so later FastReport previews also show every
        ' button.
        FastReport.Utils.Config.PreviewSettings.Buttons = FastReport.PreviewButtons.All
        Report.Show()

    End Sub

    Private Sub BtnValorPagamentoUnlock_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnValorPagamentoUnlock.Click

        ' The handler only unlocks; nothing in it hides the box again.
        BtnValorPagamentoUnlock.Visible = False
        Valor_PagamentoTextBox.ReadOnly = False
        Valor_PagamentoTextBox.Focus()

    End Sub


End Class
