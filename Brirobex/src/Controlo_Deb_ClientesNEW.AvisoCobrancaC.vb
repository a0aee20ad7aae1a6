' Builds the "C" collection-notice report preview and handles the print-menu controls of the
' customer debt control form. The C notice handler first raises the OK button's click and then
' reads the selection in FiltroDataGridView. It loads a FastReport file into the shared report
' object and points its connections at the application database. It then picks the query and
' header texts from the consultation type shown in GbConsulta.Text and the language in
' My.Settings.idioma. The other handlers enable the notice menu items only for the by-customer
' consultation, pass the logo choices on to the normal print routines, and show or hide the days
' options.
Imports System.Data.OleDb
Imports Brirobex.Connections

Partial Public Class Controlo_Deb_ClientesNEW
    Inherits DevComponents.DotNetBar.Office2007Form

#Region "Seleção do Tipo de Consulta"

    Private Sub CAvisoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CAvisoToolStripMenuItem.Click
        ' PerformClick raises the OK button's Click event, and its handler runs to the end before
        ' the grid selection below is read.
        BtnOk.PerformClick()
        ' Stays empty when no row is selected. Only the by-customer branch uses it, to filter the
        ' CLIENTES data source.
        Dim Codigo_Manual As String = String.Empty
        Dim linha_selecionada As Integer = 0
        ' Counts the selected rows and keeps the first cell of the last selected one. With no row
        ' selected the count stays 0 and the check below stops before the report is loaded.
        For i As Integer = 0 To FiltroDataGridView.RowCount - 1
            ' If several rows are selected, Codigo_Manual ends up holding the code of the last one
            ' in grid order. For example, with rows 2 and 5 selected the count becomes 2 and the
            ' check below rejects the selection.
            If FiltroDataGridView.Rows(i).Selected = True Then
                linha_selecionada += 1
                'dentro da linha_selecionada
                Codigo_Manual = FiltroDataGridView.Rows(i).Cells(0).Value.ToString
            End If
        Next
        'Se a linha seleccionada for diferente de 1 - Não é possível
        If linha_selecionada <> 1 Then
            ' Leaves before the report is loaded, so nothing is shown unless exactly one customer
            ' is selected.
            BrirobexComponents.MessageBox.Show("Seleccione apenas 1 cliente!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
            'Termina
        End If
        ' Any exception while loading the file or setting the connections shows the
        ' report-not-found message and leaves before any query is set.
        Try
            report.Load(My.Settings.Reports & "\Controlo_Debitos_Clientes_C3.frx")
            ' Each connection in the report's dictionary gets the application's connection string,
            ' so the report reads from the same database as the form whatever string is saved in
            ' the .frx file.
            For i As Integer = 0 To report.Dictionary.Connections.Count - 1
                report.Dictionary.Connections(i).ConnectionString = My.Settings.BrirobexConnectionString
            Next
        Catch
            BrirobexComponents.MessageBox.Show("Ficheiro de relatório não encontrado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End Try

        ' Both the Portuguese and English captions are matched. Any other caption matches no case,
        ' so the report is shown with the data sources and texts exactly as loaded from the file.
        Select Case GbConsulta.Text
            Case "Por Data", "By Date"

                ' ADOQuery1 is the report's main data source. Its SQL comes from
                ' Select_Por_Data_Dentro_Prazo2, which this handler only reads.
                CType(report.GetDataSource("ADOQuery1"), FastReport.Data.TableDataSource).SelectCommand = Select_Por_Data_Dentro_Prazo2
                'Obtem os nomes para o cabeçalho do relatório
                Dim mmData As FastReport.TextObject = CType(report.FindObject("mmData"), FastReport.TextObject)
                ' The de-DE and fr-FR cases write the same Portuguese text as pt-PT. Only en-EN
                ' gets English. A language outside these four leaves mmData with the text stored
                ' in the report file.
                Select Case My.Settings.idioma
                    Case "de-DE"
                        mmData.Text = "De: " & DtpData_Inicio.Text & "    Até: " & DtpData_Fim.Text
                    Case "fr-FR"
                        mmData.Text = "De: " & DtpData_Inicio.Text & "    Até: " & DtpData_Fim.Text
                    Case "en-EN"
                        mmData.Text = "From: " & DtpData_Inicio.Text & "    To: " & DtpData_Fim.Text
                    Case "pt-PT"
                        mmData.Text = "De: " & DtpData_Inicio.Text & "    Até: " & DtpData_Fim.Text
                End Select
                Dim mmTipo_Relatorio As FastReport.TextObject = CType(report.FindObject("mmTipo_Relatorio"), FastReport.TextObject)
                Select Case My.Settings.idioma
                    Case "de-DE"
                        mmTipo_Relatorio.Text = "Relatório Por Data"
                    Case "fr-FR"
                        mmTipo_Relatorio.Text = "Relatório Por Data"
                    Case "en-EN"
                        mmTipo_Relatorio.Text = "Report by date"
                    Case "pt-PT"
                        mmTipo_Relatorio.Text = "Relatório Por Data"
                End Select
            Case "Por Cliente", "By Customer"

                ' Customer and salesman consultations both feed ADOQuery1 from
                ' Select_Por_Cliente_Dentro_Prazo2.
                CType(report.GetDataSource("ADOQuery1"), FastReport.Data.TableDataSource).SelectCommand = Select_Por_Cliente_Dentro_Prazo2
                ' Single quotes in the code are doubled before the code is placed in the SQL
                ' literal. For example, a code O'X becomes 'O''X', so the literal stays closed
                ' around the whole code.
                CType(report.GetDataSource("CLIENTES"), FastReport.Data.TableDataSource).SelectCommand = "SELECT * FROM CLIENTES WHERE CODIGO_MANUAL = '" & Codigo_Manual.Replace("'", "''") & "'"
                'Obtem os nomes para o cabeçalho do relatório
                Dim mmData As FastReport.TextObject = CType(report.FindObject("mmData"), FastReport.TextObject)
                Select Case My.Settings.idioma
                    Case "de-DE"
                        mmData.Text = "De: " & DtpData_Inicio.Text & "    Até: " & DtpData_Fim.Text
                    Case "fr-FR"
                        mmData.Text = "De: " & DtpData_Inicio.Text & "    Até: " & DtpData_Fim.Text
                    Case "en-EN"
                        mmData.Text = "From: " & DtpData_Inicio.Text & "    To: " & DtpData_Fim.Text
                    Case "pt-PT"
                        mmData.Text = "De: " & DtpData_Inicio.Text & "    Até: " & DtpData_Fim.Text
                End Select
                ' In every branch the report title follows the same language rule as the date
                ' line: only en-EN differs from the Portuguese text.
                Dim mmTipo_Relatorio As FastReport.TextObject = CType(report.FindObject("mmTipo_Relatorio"), FastReport.TextObject)
                Select Case My.Settings.idioma
                    Case "de-DE"
                        mmTipo_Relatorio.Text = "Relatório Por Cliente"
                    Case "fr-FR"
                        mmTipo_Relatorio.Text = "Relatório Por Cliente"
                    Case "en-EN"
                        mmTipo_Relatorio.Text = "Report by customer"
                    Case "pt-PT"
                        mmTipo_Relatorio.Text = "Relatório Por Cliente"
                End Select
            Case "Por Vendedor", "By Salesman"
                'O Select_Por_Cliente é igual ao Select_Por_Vendedor
                CType(report.GetDataSource("ADOQuery1"), FastReport.Data.TableDataSource).SelectCommand = Select_Por_Cliente_Dentro_Prazo2
                'Obtem os nomes para o cabeçalho do relatório
                Dim mmData As FastReport.TextObject = CType(report.FindObject("mmData"), FastReport.TextObject)
                Select Case My.Settings.idioma
                    Case "de-DE"
                        mmData.Text = "De: " & DtpData_Inicio.Text & "    Até: " & DtpData_Fim.Text
                    Case "fr-FR"
                        mmData.Text = "De: " & DtpData_Inicio.Text & "    Até: " & DtpData_Fim.Text
                    Case "en-EN"
                        mmData.Text = "From: " & DtpData_Inicio.Text & "    To: " & DtpData_Fim.Text
                    Case "pt-PT"
                        mmData.Text = "De: " & DtpData_Inicio.Text & "    Até: " & DtpData_Fim.Text
                End Select
                Dim mmTipo_Relatorio As FastReport.TextObject = CType(report.FindObject("mmTipo_Relatorio"), FastReport.TextObject)
                Select Case My.Settings.idioma
                    Case "de-DE"
                        ' The salesman name is taken from the second cell of CurrentRow. That is
                        ' the grid's current row, which can differ from the single selected row
                        ' counted above.
                        mmTipo_Relatorio.Text = "Relatório Por Vendedor - " & FiltroDataGridView.CurrentRow.Cells(1).Value.ToString
                    Case "fr-FR"
                        mmTipo_Relatorio.Text = "Relatório Por Vendedor - " & FiltroDataGridView.CurrentRow.Cells(1).Value.ToString
                    Case "en-EN"
                        mmTipo_Relatorio.Text = "Report by salesman - " & FiltroDataGridView.CurrentRow.Cells(1).Value.ToString
                    Case "pt-PT"
                        mmTipo_Relatorio.Text = "Relatório Por Vendedor - " & FiltroDataGridView.CurrentRow.Cells(1).Value.ToString
                End Select
            Case "Em Contencioso", "On Litigious"

                ' The litigation case uses its own query, Select_Contencioso, but still prints the
                ' date range from the two date pickers.
                CType(report.GetDataSource("ADOQuery1"), FastReport.Data.TableDataSource).SelectCommand = Select_Contencioso
                'Obtem os nomes para o cabeçalho do relatório
                Dim mmData As FastReport.TextObject = CType(report.FindObject("mmData"), FastReport.TextObject)
                Select Case My.Settings.idioma
                    Case "de-DE"
                        mmData.Text = "De: " & DtpData_Inicio.Text & "    Até: " & DtpData_Fim.Text
                    Case "fr-FR"
                        mmData.Text = "De: " & DtpData_Inicio.Text & "    Até: " & DtpData_Fim.Text
                    Case "en-EN"
                        mmData.Text = "From: " & DtpData_Inicio.Text & "    To: " & DtpData_Fim.Text
                    Case "pt-PT"
                        mmData.Text = "De: " & DtpData_Inicio.Text & "    Até: " & DtpData_Fim.Text
                End Select
                Dim mmTipo_Relatorio As FastReport.TextObject = CType(report.FindObject("mmTipo_Relatorio"), FastReport.TextObject)
                Select Case My.Settings.idioma
                    Case "de-DE"
                        mmTipo_Relatorio.Text = "Documentos em contencioso"
                    Case "fr-FR"
                        mmTipo_Relatorio.Text = "Documentos em contencioso"
                    Case "en-EN"
                        mmTipo_Relatorio.Text = "Documents on litigious"
                    Case "pt-PT"
                        mmTipo_Relatorio.Text = "Documentos em contencioso"
                End Select
        End Select


        ' This writes FastReport's global preview configuration, so the same button set also
        ' applies to any later preview in the application.
        FastReport.Utils.Config.PreviewSettings.Buttons = FastReport.PreviewButtons.All Or FastReport.PreviewButtons.Close Or FastReport.PreviewButtons.Open

        ' Abre o "report"
        report.Show()
    End Sub

#End Region

#Region "Print Normal"

    ''' <summary>
    ''' This runs when the dropdown button is clicked. All four notice items are enabled only for
    ''' the by-customer consultation and disabled for every other caption, so these menu items can
    ''' be picked only in that consultation.
    ''' </summary>
    Private Sub ToolStripDropDownButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripDropDownButton2.Click
        If GbConsulta.Text = "Por Cliente" Or GbConsulta.Text = "By Customer" Then
            AAvisoToolStripMenuItem.Enabled = True
            BAvisoToolStripMenuItem.Enabled = True
            CAvisoToolStripMenuItem.Enabled = True
            AvisoDeCobrançaToolStripMenuItem.Enabled = True
        Else
            AAvisoToolStripMenuItem.Enabled = False
            BAvisoToolStripMenuItem.Enabled = False
            CAvisoToolStripMenuItem.Enabled = False
            AvisoDeCobrançaToolStripMenuItem.Enabled = False
        End If

    End Sub

    Private Sub SemLogotipoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SemLogotipoToolStripMenuItem.Click
        Print_Normal_Sem_Logotipo()
    End Sub

    Private Sub ComLogotipoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComLogotipoToolStripMenuItem.Click
        Print_Normal_Com_Logotipo()
    End Sub

    ''' <summary>
    ''' Checking the box shows the days group. Unchecking it hides the group and also clears the
    ''' 180-days option, so a hidden choice is not left turned on.
    ''' </summary>
    Private Sub ChkNewQuery_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkNewQuery.CheckedChanged
        If ChkNewQuery.Checked = True Then
            GrpDays.Visible = True
        Else
            GrpDays.Visible = False
            ChkMoreOrEqualThanDays180.Checked = False
        End If

    End Sub
#End Region

End Class
