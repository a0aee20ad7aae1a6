' Lets the user choose products and label quantities in a grid, then prints product labels through
' FastReport, with or without a QR code. Quantities live in the Quant_Etiq_Print column of
' PRODUTOS. Reset_Quant_Etiquetas zeroes that column on open, close and refresh, and the user
' edits it in the grid. Each print handler then saves the grid to the database and builds a query
' that selects only products with a positive quantity. The search box refills the grid by code or
' by description, depending on which menu item is checked.
Imports System.Data.SqlClient
Imports Brirobex.My.Resources
Imports FastReport
Imports BrirobexComponents
Public Class Etiquetas_Artigos
    'Fecha form etiquetas
    Private Sub Etiquetas_Artigos_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Zeroing on close means quantities left in the grid are not carried into the next
        ' session.
        Call Reset_Quant_Etiquetas()
        Escreve_Log(Principal.lblUser.Text + " : " + Now.ToShortDateString + " - " + Now.ToLongTimeString + " @ " + Me.Text + " - FECHAR")
        Principal.Refresh()
    End Sub
    'Abre form etiquetas
    Private Sub Etiquetas_Artigos_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.WindowState = FormWindowState.Normal

        Principal.Refresh()
        ' The reset runs before Fill, so the grid loads with every quantity already at zero.
        Call Reset_Quant_Etiquetas()
        Me.PRODUTOSTableAdapter.Fill(Me.BrirobexDataSet.PRODUTOS)
    End Sub

    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        ' Discards every entered quantity by zeroing the whole table and reloading the grid from
        ' the database.
        Call Reset_Quant_Etiquetas()
        Me.PRODUTOSTableAdapter.Fill(Me.BrirobexDataSet.PRODUTOS)
    End Sub
    Private Sub ToolStripTextBox1_Click(sender As Object, e As EventArgs) Handles ToolStripTextBox1.Click
        ' Clicking clears the placeholder, but it also erases any search text typed earlier.
        ToolStripTextBox1.Clear()
        ToolStripTextBox1.ForeColor = Color.Black
    End Sub

    Private Sub ToolStripTextBox1_GotFocus(sender As Object, e As EventArgs) Handles ToolStripTextBox1.GotFocus
        ToolStripTextBox1.Clear()
        ToolStripTextBox1.ForeColor = Color.Black
    End Sub


    Private Sub ToolStripTextBox1_LostFocus(sender As Object, e As EventArgs) Handles ToolStripTextBox1.LostFocus
        ' Restoring the placeholder raises TextChanged with this text, which is why TextChanged
        ' checks for it.
        ToolStripTextBox1.Text = "Pesquisa rápida"
        ToolStripTextBox1.ForeColor = Color.Gray
    End Sub


    Private Sub ToolStripTextBox1_TextChanged(sender As Object, e As EventArgs) Handles ToolStripTextBox1.TextChanged
        If CódigoToolStripMenuItem.Checked = True Then
            ' When trimming removes spaces, reassigning Text raises TextChanged again, and the
            ' nested call finds nothing left to trim.
            ToolStripTextBox1.Text = ToolStripTextBox1.Text.Trim


            If ToolStripTextBox1.Text = "Pesquisa rápida" Or ToolStripTextBox1.Text = "" Then
                Exit Sub
            Else

                ' The typed text is sent with a trailing wildcard, so typing AP.B passes AP.B%.
                PRODUTOSTableAdapter.FillByCodigo(BrirobexDataSet.PRODUTOS, ToolStripTextBox1.Text + "%")

            End If
        End If


        ' Description mode neither trims nor skips empty text, so clearing the box sends just "%".
        If DescriçãoToolStripMenuItem.Checked = True Then
            If ToolStripTextBox1.Text <> "Pesquisa rápida" Then
                PRODUTOSTableAdapter.FillByDescricao(BrirobexDataSet.PRODUTOS, ToolStripTextBox1.Text + "%")

            End If
        End If

    End Sub

    Private Sub FiltrarCategoriaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FiltrarCategoriaToolStripMenuItem.Click
        Dim sCateg As String
        ' InputBox returns an empty string on Cancel, so Cancel and a blank entry both leave the
        ' grid unchanged.
        sCateg = InputBox("Introduza a categoria que deseja filtrar : ", "Brirobex Industry")

        If Trim(sCateg).Length = 0 Then
            Exit Sub
        Else
            ' The untrimmed input is passed, so surrounding spaces reach the query.
            PRODUTOSTableAdapter.FillByCategoria(BrirobexDataSet.PRODUTOS, sCateg)

        End If
    End Sub

    Private Sub CódigoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CódigoToolStripMenuItem.Click
        ' These two items act as an exclusive pair, because TextChanged tests each one separately
        ' and would run both searches if both were checked.
        CódigoToolStripMenuItem.Checked = True
        DescriçãoToolStripMenuItem.Checked = False
    End Sub

    Private Sub DescriçãoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DescriçãoToolStripMenuItem.Click
        CódigoToolStripMenuItem.Checked = False
        DescriçãoToolStripMenuItem.Checked = True
    End Sub

    ''' <summary>
    ''' Sets every product's print quantity to zero in one UPDATE and always returns 0. A failure is
    ''' only reported by message box, and callers go on to fill the grid anyway.
    ''' </summary>
    Private Function Reset_Quant_Etiquetas()
        Dim conn As SqlConnection = Nothing
        Dim sConnstring As String = My.Settings.BrirobexConnectionString

        Try
            conn = New SqlConnection(sConnstring)
            Dim comm As New SqlCommand()

            comm.CommandType = CommandType.Text
            comm.CommandText = "UPDATE PRODUTOS SET Quant_Etiq_Print = '0'"
            comm.Connection = conn
            conn.Open()
            comm.ExecuteNonQuery()

        Catch ex As Exception
            MsgBox(" Erro ao inicializar quantidades de etiquetas!", MsgBoxStyle.Critical + MsgBoxStyle.Information + MsgBoxStyle.Question, Application.ProductName)

        Finally
            conn.Close()
        End Try

        Return 0
    End Function
    ''' <summary>
    ''' Shared by both print handlers, and each click rebuilds it before use.
    ''' </summary>
    Dim strSQL As String
    Private Sub ComCódigoQRToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ComCódigoQRToolStripMenuItem.Click

        Dim _report As New FastReport.Report 'Cria um novo relatório
        Dim i As Integer, _NumMarf As Integer, _pos As Integer
        Dim sFiltro As String = ""

        ' The report query filters on the database column, so quantities typed in the grid must be
        ' committed and saved first or they would not be printed.
        Me.Validate()
        Me.PRODUTOSBindingSource.EndEdit()
        Me.PRODUTOSTableAdapter.Update(Me.BrirobexDataSet.PRODUTOS)

        _NumMarf = 0
        ' Rows with a nonzero value in column 3 are counted to choose between an IN list and a
        ' single equality.
        i = PRODUTOSDataGridView.RowCount
        For _pos = 0 To (PRODUTOSDataGridView.RowCount - 1)
            If PRODUTOSDataGridView.Rows(_pos).Cells(3).Value.ToString <> "0" Then
                _NumMarf = _NumMarf + 1
            End If
        Next _pos


        If _NumMarf > 1 Then

            For _pos = 0 To (PRODUTOSDataGridView.RowCount - 1)
                If PRODUTOSDataGridView.Rows(_pos).Cells.Item("Quant").Value.ToString <> "0" Then
                    ' Single quotes in a code are doubled so the literal stays intact, for example
                    ' O'X becomes 'O''X'.
                    sFiltro = sFiltro + "'" + PRODUTOSDataGridView.Rows(_pos).Cells(0).Value.ToString.Replace("'", "''") + "',"
                End If
            Next _pos

            sFiltro = sFiltro.Remove(sFiltro.Length - 1, 1)


            ' Ficha is a link built from the code with AP.I, AP.B and AP.V all mapped to AP.M plus
            ' .pdf, so code AP.B12 yields AP.M12.pdf. The repeated Quant_Etiq_Print > 0 test means
            ' only saved positive quantities print.
            strSQL = "SELECT *,'http://fichas.example/fichastecnicas/' + REPLACE(replace(REPLACE(Codigo,'AP.I','AP.M'),'AP.B','AP.M'),'AP.V','AP.M') + '.pdf' as Ficha FROM PRODUTOS WHERE CODIGO IN (" + sFiltro + ") AND Quant_Etiq_Print > 0 ORDER BY CATEGORIA"
        Else

            For _pos = 0 To (i - 1)
                If PRODUTOSDataGridView.Rows(_pos).Cells.Item("Quant").Value.ToString <> "0" Then
                    ' Each match overwrites sFiltro, so the last matching row wins. With at most
                    ' one nonzero row, that row is the one printed; with none, NULL matches no
                    ' product.
                    sFiltro = "'" + PRODUTOSDataGridView.Rows(_pos).Cells(0).Value.ToString.Replace("'", "''") + "'"
                End If
            Next _pos
            If sFiltro = "" Then sFiltro = "NULL"

            strSQL = "SELECT *,'http://fichas.example/fichastecnicas/' + REPLACE(replace(REPLACE(Codigo,'AP.I','AP.M'),'AP.B','AP.M'),'AP.V','AP.M') + '.pdf' as Ficha FROM PRODUTOS WHERE CODIGO = " + sFiltro + " AND Quant_Etiq_Print > 0 ORDER BY CATEGORIA"

        End If


        Try

            ' Every connection defined in the report file is pointed at the application's own
            ' connection string, so the report reads the same database the grid just saved to.
            _report.Load(My.Settings.Reports + "\Etiqueta_Produtos_QR.frx")

            For f As Integer = 0 To _report.Dictionary.Connections.Count - 1
                _report.Dictionary.Connections(f).ConnectionString = My.Settings.BrirobexConnectionString

            Next


        Catch
            ' Any exception from loading or reconnecting shows this not-found message, and the
            ' handler stops before running the query.
            MessageBox.Show("Ficheiro de relatório não encontrado!", System.Windows.Forms.Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)

            Exit Sub

        End Try

        ' The report's data source named ADOQuery1 has its query replaced with the one built
        ' above.
        CType(_report.GetDataSource("ADOQuery1"), FastReport.Data.TableDataSource).SelectCommand = strSQL

        ' Config is global to FastReport, so this button set also applies to any later preview in
        ' the application.
        FastReport.Utils.Config.PreviewSettings.Buttons = (PreviewButtons.Print Or PreviewButtons.Open Or PreviewButtons.Save Or PreviewButtons.Email Or PreviewButtons.Find Or PreviewButtons.Zoom Or PreviewButtons.Outline Or PreviewButtons.PageSetup Or PreviewButtons.Edit Or PreviewButtons.Watermark Or PreviewButtons.Navigator Or PreviewButtons.Close Or PreviewButtons.Design)
        ' The report is disposed after Show returns.
        _report.Show()
        _report.Dispose()

    End Sub

    ''' <summary>
    ''' Follows the same steps as the QR handler, including saving, filter building and query text,
    ''' and differs only in the report file it loads.
    ''' </summary>
    Private Sub SemCódigoQRToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SemCódigoQRToolStripMenuItem.Click
        Dim _report As New FastReport.Report 'Cria um novo relatório
        Dim i As Integer, _NumMarf As Integer, _pos As Integer
        Dim sFiltro As String = ""

        Me.Validate()
        Me.PRODUTOSBindingSource.EndEdit()
        Me.PRODUTOSTableAdapter.Update(Me.BrirobexDataSet.PRODUTOS)

        _NumMarf = 0
        i = PRODUTOSDataGridView.RowCount
        For _pos = 0 To (PRODUTOSDataGridView.RowCount - 1)
            If PRODUTOSDataGridView.Rows(_pos).Cells(3).Value.ToString <> "0" Then
                _NumMarf = _NumMarf + 1
            End If
        Next _pos


        If _NumMarf > 1 Then

            For _pos = 0 To (PRODUTOSDataGridView.RowCount - 1)
                If PRODUTOSDataGridView.Rows(_pos).Cells.Item("Quant").Value.ToString <> "0" Then
                    sFiltro = sFiltro + "'" + PRODUTOSDataGridView.Rows(_pos).Cells(0).Value.ToString.Replace("'", "''") + "',"
                End If
            Next _pos

            sFiltro = sFiltro.Remove(sFiltro.Length - 1, 1)


            strSQL = "SELECT *,'http://fichas.example/fichastecnicas/' + REPLACE(replace(REPLACE(Codigo,'AP.I','AP.M'),'AP.B','AP.M'),'AP.V','AP.M') + '.pdf' as Ficha FROM PRODUTOS WHERE CODIGO IN (" + sFiltro + ") AND Quant_Etiq_Print > 0 ORDER BY CATEGORIA"
        Else

            For _pos = 0 To (i - 1)
                If PRODUTOSDataGridView.Rows(_pos).Cells.Item("Quant").Value.ToString <> "0" Then
                    ' As in the QR handler, the last nonzero row overwrites earlier ones.
                    sFiltro = "'" + PRODUTOSDataGridView.Rows(_pos).Cells(0).Value.ToString.Replace("'", "''") + "'"
                End If
            Next _pos
            If sFiltro = "" Then sFiltro = "NULL"

            strSQL = "SELECT *,'http://fichas.example/fichastecnicas/' + REPLACE(replace(REPLACE(Codigo,'AP.I','AP.M'),'AP.B','AP.M'),'AP.V','AP.M') + '.pdf' as Ficha FROM PRODUTOS WHERE CODIGO = " + sFiltro + " AND Quant_Etiq_Print > 0 ORDER BY CATEGORIA"

        End If


        Try

            ' This is the label layout without the QR code, and it receives the same Ficha column.
            _report.Load(My.Settings.Reports + "\Etiqueta_Produtos.frx")

            For f As Integer = 0 To _report.Dictionary.Connections.Count - 1
                _report.Dictionary.Connections(f).ConnectionString = My.Settings.BrirobexConnectionString

            Next


        Catch
            MessageBox.Show("Ficheiro de relatório não encontrado!", System.Windows.Forms.Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)

            Exit Sub

        End Try

        ' The data source name must match the one defined in this report file, or the cast and
        ' assignment fail.
        CType(_report.GetDataSource("ADOQuery1"), FastReport.Data.TableDataSource).SelectCommand = strSQL

        FastReport.Utils.Config.PreviewSettings.Buttons = (PreviewButtons.Print Or PreviewButtons.Open Or PreviewButtons.Save Or PreviewButtons.Email Or PreviewButtons.Find Or PreviewButtons.Zoom Or PreviewButtons.Outline Or PreviewButtons.PageSetup Or PreviewButtons.Edit Or PreviewButtons.Watermark Or PreviewButtons.Navigator Or PreviewButtons.Close Or PreviewButtons.Design)
        _report.Show()
        _report.Dispose()
    End Sub
End Class
