''' <summary>
''' Dialog that either confirms with OK or previews a document through a FastReport template. The
''' preview loads the template from the configured reports folder and points its connections at the
''' application database. It then filters the header and line data by the code shown in lblDoc,
''' fills two text objects, shows the report and closes with Cancel.
''' </summary>
Public Class VCompromisso

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnView_Click(sender As System.Object, e As System.EventArgs) Handles btnView.Click
        Dim DB_Brirobex_Connection_String = My.Settings.BrirobexConnectionString
        Dim _Documentos As New Documentos
        Dim Report As New FastReport.Report

        Dim reportPath As String = My.Settings.Reports.ToString & "\" & "Ordens_Prod_Auto_SL.frx"

        Try
            Report.Load(reportPath)
            ' Every connection stored in the template is overwritten, so the report reads the
            ' database named in the application settings rather than the one it was designed
            ' against.
            For i As Integer = 0 To Report.Dictionary.Connections.Count - 1
                Report.Dictionary.Connections(i).ConnectionString = My.Settings.BrirobexConnectionString
            Next

        Catch
            BrirobexComponents.MessageBox.Show("Relatório de impressão não encontrado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Report.Dispose()
            Exit Sub
        End Try

        Try
            ' Single quotes are doubled so the code stays inside the SQL string literal; A'B
            ' becomes 'A''B'.
            Dim codigoDoc As String = lblDoc.Text.Replace("'", "''")
            CType(Report.GetDataSource("DOCUMENTO_CB"), FastReport.Data.TableDataSource).SelectCommand = "SELECT  * FROM VW_CABEC_DOCS WHERE CODIGO  = '" & codigoDoc & "'"
            ' Lines are matched through a subquery that maps the document code to its CODIGO_AUTO
            ' value.
            CType(Report.GetDataSource("DOCUMENTO_LN"), FastReport.Data.TableDataSource).SelectCommand = "SELECT  * FROM view_linhas_docs WHERE CODIGO  = (SELECT  CODIGO_AUTO FROM DOCUMENTO_CB WHERE CODIGO  = '" & codigoDoc & "')"

            CType(Report.FindObject("mmAnulado"), FastReport.TextObject).Text = " "
            CType(Report.FindObject("mmNCert"), FastReport.TextObject).Text = "Processado por Programa Certificado n.º 666/AT     -     Empresa Exemplo, Lda"

        Catch
            BrirobexComponents.MessageBox.Show("Campos do relatório não encontrados!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try

        Report.Show()
        Report.Dispose()

        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
