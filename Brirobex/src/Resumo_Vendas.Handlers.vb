Imports FastReport
Imports FastReport.Data

Partial Public Class Resumo_Vendas

    ''' <summary>
    ''' Grouped report: the sales of the screen grouped by document type. In summary mode the
    ''' general summary is printed instead, as in the other summaries.
    ''' </summary>
    Private Sub AgrupadoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AgrupadoToolStripMenuItem.Click
        If chkResumido.Checked Then
            GeralToolStripMenuItem.PerformClick()
            Exit Sub
        End If
        Imprime_Resumo("Resumo_De_Vendas_AG.frx")
    End Sub

    ''' <summary>General report: the summary (totals by document type) or every document.</summary>
    Private Sub GeralToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles GeralToolStripMenuItem.Click
        Imprime_Resumo(If(chkResumido.Checked, "Resumo_De_Vendas.frx", "Resumo_De_Vendas_Detalhado.frx"))
    End Sub

    ''' <summary>
    ''' Runs Actualiza, so the report shows what the grid shows, then loads the layout with the
    ''' query Actualiza kept, the period, the grouping, the selection and the totals.
    ''' </summary>
    Private Sub Imprime_Resumo(ByVal ficheiro As String)
        Select_Por_Data = String.Empty
        Actualiza()
        If Select_Por_Data.Length = 0 Then Exit Sub

        Dim report As New Report
        Try
            report.Load(My.Settings.Reports.ToString & "\" & ficheiro)
            For i As Integer = 0 To report.Dictionary.Connections.Count - 1
                report.Dictionary.Connections(i).ConnectionString = My.Settings.BrirobexConnectionString
            Next
        Catch
            BrirobexComponents.MessageBox.Show("Ficheiro de relatório não encontrado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End Try

        Try
            DirectCast(report.GetDataSource("ADOQuery1"), TableDataSource).SelectCommand = Select_Por_Data
            DirectCast(report.FindObject("mmData"), TextObject).Text = "De: " & DtpData_Inicio.Text & "    Até: " & DtpData_Fim.Text
            DirectCast(report.FindObject("mmTipo_Relatorio"), TextObject).Text = GbConsulta.Text
            DirectCast(report.FindObject("mmZona"), TextObject).Text = If(Filtro_Nome.Length > 0, Filtro_Nome, " ")
            DirectCast(report.FindObject("memoValor"), TextObject).Text = TxtValor.Text
            DirectCast(report.FindObject("memoIva"), TextObject).Text = TxtIva.Text
            DirectCast(report.FindObject("memoTotal"), TextObject).Text = TxtValor_Total.Text
            Dim tipos As New List(Of String)
            If chkFAC.Checked Then tipos.Add("FACTURAS")
            If chkNTC.Checked Then tipos.Add("NOTAS DE CRÉDITO")
            If chkNTD.Checked Then tipos.Add("NOTAS DE DÉBITO")
            If chkVD.Checked Then tipos.Add("VENDAS A DINHEIRO")
            DirectCast(report.FindObject("memoDocumentos"), TextObject).Text = String.Join(" E ", tipos)
        Catch
            BrirobexComponents.MessageBox.Show("Campos do relatório não encontrados!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End Try

        Utils.Config.PreviewSettings.Buttons = PreviewButtons.All
        report.Show()
    End Sub

End Class
