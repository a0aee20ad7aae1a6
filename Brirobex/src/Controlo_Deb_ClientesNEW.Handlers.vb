Partial Public Class Controlo_Deb_ClientesNEW
    Inherits DevComponents.DotNetBar.Office2007Form

#Region "Avisos de Cobrança A e B"

    ''' <summary>
    ''' First payment reminder (A): the C reminder's steps with its own layout.
    ''' </summary>
    Private Sub AAvisoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AAvisoToolStripMenuItem.Click
        ' The A reminder shares all of its steps with B and differs only in the layout file passed
        ' to Aviso_Cobranca.
        Aviso_Cobranca("Controlo_Debitos_Clientes_C1.frx")
    End Sub

    ''' <summary>
    ''' Second payment reminder (B): the C reminder's steps with its own layout.
    ''' </summary>
    Private Sub BAvisoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BAvisoToolStripMenuItem.Click
        Aviso_Cobranca("Controlo_Debitos_Clientes_C2.frx")
    End Sub

    ''' <summary>
    ''' As CAvisoToolStripMenuItem_Click: refreshes the query, requires exactly one selected customer,
    ''' loads the reminder layout, sets its queries and headings for the kind of query chosen and
    ''' shows it.
    ''' </summary>
    Private Sub Aviso_Cobranca(ByVal relatorio As String)
        ' BtnOk runs first so the rows counted below come from the grid as refreshed with the
        ' current filters.
        BtnOk.PerformClick()
        Dim Codigo_Manual As String = String.Empty
        Dim linha_selecionada As Integer = 0
        ' Every row is scanned and the selected ones are counted. Codigo_Manual keeps column 0 of
        ' the last selected row found. With zero or two selected rows the count is not 1, so the
        ' warning is shown and no report is loaded.
        For i As Integer = 0 To FiltroDataGridView.RowCount - 1
            If FiltroDataGridView.Rows(i).Selected = True Then
                linha_selecionada += 1
                Codigo_Manual = FiltroDataGridView.Rows(i).Cells(0).Value.ToString
            End If
        Next
        If linha_selecionada <> 1 Then
            BrirobexComponents.MessageBox.Show("Seleccione apenas 1 cliente!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        Try
            ' A failure while loading the layout or while rewriting its connections ends up in the
            ' Catch. It is reported as a missing file, and nothing is shown. Every connection in
            ' the layout is pointed at the application's connection string, so the connection
            ' saved in the .frx is not used.
            report.Load(My.Settings.Reports & "\" & relatorio)
            For i As Integer = 0 To report.Dictionary.Connections.Count - 1
                report.Dictionary.Connections(i).ConnectionString = My.Settings.BrirobexConnectionString
            Next
        Catch
            BrirobexComponents.MessageBox.Show("Ficheiro de relatório não encontrado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End Try

        ' With any idioma other than the four listed, conhecido is False. The report then keeps
        ' the mmData and mmTipo_Relatorio text stored in the layout.
        Dim ingles As Boolean = (My.Settings.idioma = "en-EN")
        Dim conhecido As Boolean = ingles OrElse My.Settings.idioma = "de-DE" OrElse My.Settings.idioma = "fr-FR" OrElse My.Settings.idioma = "pt-PT"
        Dim tipo As String = Nothing
        ' Both the Portuguese and the English captions are matched. If the caption matches none of
        ' them, tipo stays Nothing, the layout's own SelectCommand is kept and the headings are
        ' left as they are.
        Select Case GbConsulta.Text
            Case "Por Data", "By Date"
                CType(report.GetDataSource("ADOQuery1"), FastReport.Data.TableDataSource).SelectCommand = Select_Por_Data_Dentro_Prazo2
                tipo = If(ingles, "Report by date", "Relatório Por Data")
            Case "Por Cliente", "By Customer"
                CType(report.GetDataSource("ADOQuery1"), FastReport.Data.TableDataSource).SelectCommand = Select_Por_Cliente_Dentro_Prazo2
                ' Only the by-customer case narrows CLIENTES to the selected customer. Single
                ' quotes are doubled, so O'Neil becomes 'O''Neil' and the literal stays closed.
                CType(report.GetDataSource("CLIENTES"), FastReport.Data.TableDataSource).SelectCommand = "SELECT * FROM CLIENTES WHERE CODIGO_MANUAL = '" & Codigo_Manual.Replace("'", "''") & "'"
                tipo = If(ingles, "Report by customer", "Relatório Por Cliente")
            Case "Por Vendedor", "By Salesman"
                CType(report.GetDataSource("ADOQuery1"), FastReport.Data.TableDataSource).SelectCommand = Select_Por_Cliente_Dentro_Prazo2
                ' This case reuses the by-customer query. Its heading appends column 1 of
                ' CurrentRow, not of the row counted as selected above.
                tipo = If(ingles, "Report by salesman - ", "Relatório Por Vendedor - ") & FiltroDataGridView.CurrentRow.Cells(1).Value.ToString
            Case "Em Contencioso", "On Litigious"
                CType(report.GetDataSource("ADOQuery1"), FastReport.Data.TableDataSource).SelectCommand = Select_Contencioso
                tipo = If(ingles, "Documents on litigious", "Documentos em contencioso")
        End Select
        If tipo IsNot Nothing AndAlso conhecido Then
            ' The range is written from the pickers' displayed text, in the wording of the chosen
            ' language.
            CType(report.FindObject("mmData"), FastReport.TextObject).Text = If(ingles, "From: " & DtpData_Inicio.Text & "    To: " & DtpData_Fim.Text, "De: " & DtpData_Inicio.Text & "    Até: " & DtpData_Fim.Text)
            CType(report.FindObject("mmTipo_Relatorio"), FastReport.TextObject).Text = tipo
        End If

        ' These buttons are set on FastReport's shared Config, so they stay in force for later
        ' previews until another caller changes them.
        FastReport.Utils.Config.PreviewSettings.Buttons = FastReport.PreviewButtons.All Or FastReport.PreviewButtons.Close Or FastReport.PreviewButtons.Open
        ' report is not created here, so each call reloads the same form-level instance with the
        ' new layout.
        report.Show()
    End Sub

#End Region

End Class
