' Builds and previews the customer-debt control report with the document logo as a watermark. The
' caller first runs the OK button's click handler. The user then picks the detailed or summary
' template. The template's connections are pointed at the configured database. The query, subtitle
' and title are then set from the consultation mode shown in GbConsulta and from the language
' setting, and the report opens in the FastReport preview.
Imports System.Data.OleDb
Imports BrirobexComponents
Imports Brirobex.SignDigital
Imports Brirobex.Utilitarios
Imports System.Collections.Generic
Imports QRCoder
Imports System.Drawing.Imaging
Imports System.Drawing

Imports Brirobex.BLL
Imports Brirobex.DAL


Partial Public Class Controlo_Deb_ClientesNEW
    Inherits DevComponents.DotNetBar.Office2007Form

    ''' <summary>
    ''' Uses the form's report object, the date pickers, the filter grid and the Select_* members,
    ''' so these must be ready before it is called.
    ''' </summary>
    Private Sub Print_Normal_Com_Logotipo()


        Dim j, i As Integer

        Dim wm As FastReport.Watermark


        ' Runs the OK button's Click handler first, so whatever that handler prepares is in place
        ' before the report is set up.
        BtnOk.PerformClick()


        ' Answering Yes loads the detailed template. Answering No loads the "_SP" template
        ' instead. Both branches then do the same connection setup.
        If MessageBox.Show("Deseja imprimir o mapa detalhado?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            Try
                report.Load(My.MySettings.Default.Reports.ToString + "\Controlo_Debitos_Clientes.frx")
                ' Every connection saved in the .frx gets the application's connection string, so
                ' the report queries the configured database and not whatever the template was
                ' designed against.
                For j = 0 To report.Dictionary.Connections.Count - 1
                    report.Dictionary.Connections(j).ConnectionString = My.MySettings.Default.BrirobexConnectionString
                Next
            Catch
                ' Any exception while loading or rewiring connections is reported as a missing
                ' file, and the method stops before a report is shown.
                MessageBox.Show("Ficheiro de relatório não encontrado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End Try
        Else
            Try
                report.Load(My.MySettings.Default.Reports.ToString + "\Controlo_Debitos_Clientes_SP.frx")
                For i = 0 To report.Dictionary.Connections.Count - 1
                    report.Dictionary.Connections(i).ConnectionString = My.MySettings.Default.BrirobexConnectionString
                Next
            Catch
                MessageBox.Show("Ficheiro de relatório não encontrado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End Try
        End If

        ' The image from Funcoes_Partilhadas.Get_Imagem_Doc is stretched across the page as a
        ' watermark. Only the first page gets it.
        wm = New FastReport.Watermark
        wm.Image = Funcoes_Partilhadas.Get_Imagem_Doc
        report.Pages(0).Watermark = wm

        wm.Enabled = True
        wm.ImageSize = FastReport.WatermarkImageSize.Stretch
        Dim TitObj, SubObj As FastReport.TextObject

        ' Both the Portuguese and the English caption of each mode are matched. Any other caption
        ' leaves the template's own query and texts untouched.
        Select Case GbConsulta.Text
            Case "Por Data", "By Date"
                Dim sda2 As FastReport.Data.TableDataSource

                ' The template must contain a table data source named "ADOQuery1". Its SQL is
                ' replaced by the string this form builds for the chosen mode.
                sda2 = report.GetDataSource("ADOQuery1")
                sda2.SelectCommand = Select_Por_Data_Dentro_Prazo2
                SubObj = report.FindObject("mmData")

                ' The subtitle uses the pickers' displayed text, for example "From: <start>    To:
                ' <end>" for "en-EN". Only "en-EN" gets English wording, and the other three
                ' listed languages get "De:/Até:". An unlisted language keeps the template text.
                Select Case My.MySettings.Default.idioma
                    Case "de-DE"
                        SubObj.Text = "De: " + DtpData_Inicio.Text + "    Até: " + DtpData_Fim.Text
                    Case "fr-FR"
                        SubObj.Text = "De: " + DtpData_Inicio.Text + "    Até: " + DtpData_Fim.Text
                    Case "en-EN"
                        SubObj.Text = "From: " + DtpData_Inicio.Text + "    To: " + DtpData_Fim.Text
                    Case "pt-PT"
                        SubObj.Text = "De: " + DtpData_Inicio.Text + "    Até: " + DtpData_Fim.Text
                End Select

                ' The title follows the same language choice. Only "en-EN" differs from the
                ' Portuguese text.
                TitObj = report.FindObject("mmTipo_Relatorio")
                Select Case My.MySettings.Default.idioma
                    Case "de-DE"
                        TitObj.Text = "Relatório Por Data"
                    Case "fr-FR"
                        TitObj.Text = "Relatório Por Data"
                    Case "en-EN"
                        TitObj.Text = "Report by date"
                    Case "pt-PT"
                        TitObj.Text = "Relatório Por Data"
                End Select
            Case "Por Cliente", "By Customer"
                Dim sda2 As FastReport.Data.TableDataSource

                sda2 = report.GetDataSource("ADOQuery1")
                ' Customer mode takes its rows from Select_Por_Cliente_Dentro_Prazo2.
                sda2.SelectCommand = Select_Por_Cliente_Dentro_Prazo2
                SubObj = report.FindObject("mmData")
                Select Case My.MySettings.Default.idioma
                    Case "de-DE"
                        SubObj.Text = "De: " + DtpData_Inicio.Text + "    Até: " + DtpData_Fim.Text
                    Case "fr-FR"
                        SubObj.Text = "De: " + DtpData_Inicio.Text + "    Até: " + DtpData_Fim.Text
                    Case "en-EN"
                        SubObj.Text = "From: " + DtpData_Inicio.Text + "    To: " + DtpData_Fim.Text
                    Case "pt-PT"
                        SubObj.Text = "De: " + DtpData_Inicio.Text + "    Até: " + DtpData_Fim.Text
                End Select


                TitObj = report.FindObject("mmTipo_Relatorio")
                Select Case My.MySettings.Default.idioma
                    Case "de-DE"
                        TitObj.Text = "Relatório Por Cliente"
                    Case "fr-FR"
                        TitObj.Text = "Relatório Por Cliente"
                    Case "en-EN"
                        TitObj.Text = "Report by customer"
                    Case "pt-PT"
                        TitObj.Text = "Relatório Por Cliente"
                End Select

            Case "Por Vendedor", "By Salesman"
                Dim sda2 As FastReport.Data.TableDataSource

                sda2 = report.GetDataSource("ADOQuery1")
                ' Salesman mode uses the same query member as customer mode. It differs from
                ' customer mode only in its title.
                sda2.SelectCommand = Select_Por_Cliente_Dentro_Prazo2
                SubObj = report.FindObject("mmData")
                Select Case My.MySettings.Default.idioma
                    Case "de-DE"
                        SubObj.Text = "De: " + DtpData_Inicio.Text + "    Até: " + DtpData_Fim.Text
                    Case "fr-FR"
                        SubObj.Text = "De: " + DtpData_Inicio.Text + "    Até: " + DtpData_Fim.Text
                    Case "en-EN"
                        SubObj.Text = "From: " + DtpData_Inicio.Text + "    To: " + DtpData_Fim.Text
                    Case "pt-PT"
                        SubObj.Text = "De: " + DtpData_Inicio.Text + "    Até: " + DtpData_Fim.Text
                End Select


                TitObj = report.FindObject("mmTipo_Relatorio")
                Select Case My.MySettings.Default.idioma
                    Case "de-DE"
                        ' The salesman name is taken from the second cell of the grid's current
                        ' row. This needs a selected row, because with none CurrentRow is Nothing
                        ' and the call throws.
                        TitObj.Text = "Relatório Por Vendedor - " + FiltroDataGridView.CurrentRow.Cells(1).Value.ToString
                    Case "fr-FR"
                        TitObj.Text = "Relatório Por Vendedor - " + FiltroDataGridView.CurrentRow.Cells(1).Value.ToString
                    Case "en-EN"
                        TitObj.Text = "Report by salesman - " + FiltroDataGridView.CurrentRow.Cells(1).Value.ToString
                    Case "pt-PT"
                        TitObj.Text = "Relatório Por Vendedor - " + FiltroDataGridView.CurrentRow.Cells(1).Value.ToString
                End Select
            Case "Em Contencioso", "On Litigious"
                Dim sda2 As FastReport.Data.TableDataSource

                sda2 = report.GetDataSource("ADOQuery1")
                ' Litigation mode takes its rows from Select_Contencioso. It still shows the
                ' date-range subtitle.
                sda2.SelectCommand = Select_Contencioso
                SubObj = report.FindObject("mmData")

                Select Case My.MySettings.Default.idioma
                    Case "de-DE"
                        SubObj.Text = "De: " + DtpData_Inicio.Text + "    Até: " + DtpData_Fim.Text
                    Case "fr-FR"
                        SubObj.Text = "De: " + DtpData_Inicio.Text + "    Até: " + DtpData_Fim.Text
                    Case "en-EN"
                        SubObj.Text = "From: " + DtpData_Inicio.Text + "    To: " + DtpData_Fim.Text
                    Case "pt-PT"
                        SubObj.Text = "De: " + DtpData_Inicio.Text + "    Até: " + DtpData_Fim.Text
                End Select


                TitObj = report.FindObject("mmTipo_Relatorio")

                Select Case My.MySettings.Default.idioma
                    Case "de-DE"
                        TitObj.Text = "Documentos em contencioso"
                    Case "fr-FR"
                        TitObj.Text = "Documentos em contencioso"
                    Case "en-EN"
                        TitObj.Text = "Documents on litigious"
                    Case "pt-PT"
                        TitObj.Text = "Documentos em contencioso"
                End Select
        End Select

        ' This is a global FastReport setting, so every preview opened afterwards also shows all
        ' toolbar buttons.
        FastReport.Utils.Config.PreviewSettings.Buttons = FastReport.PreviewButtons.All


        ' Show prepares the report, running the query assigned above, and opens it in the preview
        ' window.
        report.Show()

    End Sub
End Class
