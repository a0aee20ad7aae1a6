Partial Public Class Armazens

    ''' <summary>"Imprimir": a listagem dos armazéns (Listagem_Armazens.frx).</summary>
    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles ToolStripButton1.Click
        Dim Report As New FastReport.Report
        Try
            Report.Load(My.Settings.Reports & "\Listagem_Armazens.frx")
            ' Every connection saved in the report is pointed at the application's database before
            ' it is shown.
            For i As Integer = 0 To Report.Dictionary.Connections.Count - 1
                Report.Dictionary.Connections(i).ConnectionString = My.Settings.BrirobexConnectionString
            Next
        Catch
            ' Any failure in loading or rewiring the report, not only a missing file, ends here
            ' with this message.
            BrirobexComponents.MessageBox.Show("Ficheiro de relatório não encontrado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End Try
        ' Config is shared across FastReport, so later previews get these buttons too.
        FastReport.Utils.Config.PreviewSettings.Buttons = FastReport.PreviewButtons.All
        Report.Show()
        Report.Dispose()
    End Sub

End Class
