' Lets the user pick a customer group from a filterable grid and opens a FastReport sales report
' for that group's salesperson over a date range. The grid is loaded on start and refilled by the
' refresh button or the search box, using the code or description mode set by the two menu items.
' The report button builds the query in strSQL and resolves the salesperson code with
' Get_Codigo_Vendedor. It then loads the template, points its connections at the application
' database, injects the query and header texts, and shows it.
Imports FastReport
Imports System.Data
Imports System.Data.SqlClient
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Controls

Public Class VendasPorGrupoClientes


    ''' <summary>
    ''' strSQL holds the query built by the report button before it is handed to the template's data
    ''' source.
    ''' </summary>
    Private strSQL As String, strSQL2 As String, CodOrdem As String

    Private Sub VendasPorGrupoClientes_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Records the user, date, time and form caption with the word FECHAR in the log when the
        ' form closes.
        Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - FECHAR")
        Principal.Refresh()
    End Sub


    Private Sub VendasPorGrupoClientes_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Principal.Refresh()

        DataInicial.Value = Date.Today
        DataFinal.Value = Date.Today

        Me.GRUPOS_CLIENTESTableAdapter.Fill(Me.BrirobexDataSet.GRUPOS_CLIENTES)
    End Sub

    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        Me.GRUPOS_CLIENTESTableAdapter.Fill(Me.BrirobexDataSet.GRUPOS_CLIENTES)
    End Sub

    Private Sub CódigoClienteToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CódigoClienteToolStripMenuItem.Click
        ' These two items act as a radio pair that chooses how the search box filters the grid. If
        ' neither is checked, typing filters nothing.
        Me.CódigoClienteToolStripMenuItem.Checked = True
        Me.NomeClienteToolStripMenuItem.Checked = False
    End Sub

    Private Sub NomeClienteToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NomeClienteToolStripMenuItem.Click
        Me.CódigoClienteToolStripMenuItem.Checked = False
        Me.NomeClienteToolStripMenuItem.Checked = True
    End Sub

    Private Sub ToolStripTextBox1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripTextBox1.TextChanged
        ' An empty box restores the full group list.
        If Me.ToolStripTextBox1.Text = "" Then
            Me.GRUPOS_CLIENTESTableAdapter.Fill(Me.BrirobexDataSet.GRUPOS_CLIENTES)
            Exit Sub
        End If
        If Me.CódigoClienteToolStripMenuItem.Checked = True Then
            Try
                ' CInt throws on non-numeric text. Clearing the box then raises TextChanged again
                ' with empty text, which reloads every group.
                Me.GRUPOS_CLIENTESTableAdapter.FillByCodigo(Me.BrirobexDataSet.GRUPOS_CLIENTES, CInt(Me.ToolStripTextBox1.Text))
            Catch
                Me.ToolStripTextBox1.Clear()
                Me.ToolStripTextBox1.Focus()
            End Try
        End If
        If Me.NomeClienteToolStripMenuItem.Checked = True Then
            ' Prefix match: typing "AB" passes "AB%" to the description query.
            Me.GRUPOS_CLIENTESTableAdapter.FillByDescricao(Me.BrirobexDataSet.GRUPOS_CLIENTES, Me.ToolStripTextBox1.Text & "%")
        End If
    End Sub

    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click

        Me.GRUPOS_CLIENTESDataGridView.Focus()
        Me.DataInicial.Refresh()
        ' With no selected group there is no salesperson to report on.
        If Me.GRUPOS_CLIENTESDataGridView.CurrentRow Is Nothing Then Exit Sub

        Dim frx As New Report
        Dim Qry As FastReport.Data.TableDataSource

        ' CheckBox1 chooses paid documents filtered and ordered by Data_Pago, or all sales by
        ' DataEmissao. The same checkbox also picks the template and the title. CONVERT style 103
        ' reads the date text as day/month/year. Ordering by year, month, then date keeps rows
        ' grouped by month.
        If Me.CheckBox1.Checked Then
            strSQL = "SELECT * FROM dbo.TOTALVENDASVENDEDOR_LIQUIDADO_NEW d WHERE (d.Data_Pago) BETWEEN CONVERT (smalldatetime,'" & Me.DataInicial.Text & "',103)  " & _
                       "AND CONVERT (smalldatetime,'" & Me.DataFinal.Text & "',103) AND VENDEDOR = '" & Get_Codigo_Vendedor(Me.GRUPOS_CLIENTESDataGridView.CurrentRow.Cells(0).Value.ToString) & "' ORDER BY  YEAR(d.Data_Pago), MONTH(d.Data_Pago) , d.Data_Pago"
        Else

            strSQL = "SELECT * FROM dbo.TOTALVENDASVENDEDOR d WHERE (d.DataEmissao) BETWEEN CONVERT (smalldatetime,'" & Me.DataInicial.Text & "',103)  " & _
                       "AND CONVERT (smalldatetime,'" & Me.DataFinal.Text & "',103) AND VENDEDOR = '" & Get_Codigo_Vendedor(Me.GRUPOS_CLIENTESDataGridView.CurrentRow.Cells(0).Value.ToString) & "' ORDER BY  YEAR(d.DataEmissao), MONTH(d.DataEmissao) , d.dataemissao"

        End If

        Try
            If Me.CheckBox1.Checked = True Then
                frx.Load(My.Settings.Reports.ToString & "\VendasPorVendedorLiquidado.frx")
            Else
                frx.Load(My.Settings.Reports.ToString & "\VendasPorVendedor.frx")
            End If
            ' Every connection stored in the template is redirected to the application's
            ' connection string.
            For i As Integer = 0 To frx.Dictionary.Connections.Count - 1
                frx.Dictionary.Connections(i).ConnectionString = My.Settings.BrirobexConnectionString
            Next
        Catch
            BrirobexComponents.MessageBox.Show("Ficheiro de relatório não encontrado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            frx.Dispose()
            Exit Sub
        End Try

        Try
            ' The template's ADOQuery1 source runs strSQL instead of its own stored query.
            Qry = frx.GetDataSource("ADOQuery1")
            Qry.SelectCommand = strSQL

            If Me.CheckBox1.Checked = True Then
                ' Chr(10) & Chr(13) splits the title over two lines.
                DirectCast(frx.FindObject("mmTitulo"), TextObject).Text = "TOTAL VENDAS POR VENDEDOR" & Chr(10) & Chr(13) & "DOCUMENTOS LIQUIDADOS"
            Else
                DirectCast(frx.FindObject("mmTitulo"), TextObject).Text = "TOTAL VENDAS POR VENDEDOR"
            End If

            ' Column 1 of the selected row is shown as the salesperson label, while column 0 was
            ' used for the code lookup.
            DirectCast(frx.FindObject("mmVendedor"), TextObject).Text = "Vendedor : " & Me.GRUPOS_CLIENTESDataGridView.CurrentRow.Cells(1).Value.ToString
            DirectCast(frx.FindObject("mmPeriodo"), TextObject).Text = "Periodo : " & Me.DataInicial.Text & " até " & Me.DataFinal.Text
            frx.Show()
        Finally
            frx.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' ExecuteScalar returns the first column of the first matching row, so only one employee code
    ''' is used even if several employees share the group. When no row matches, Nothing converts to
    ''' 0. After a query error, a warning is shown and 0 is returned, so the report then runs for
    ''' VENDEDOR = '0'.
    ''' </summary>
    Private Function Get_Codigo_Vendedor(ByVal CodGrupo As String)

        Dim strSQL As String = String.Empty, conn As SqlConnection = Nothing, Codigo As Integer
        Dim conString As String = My.Settings.BrirobexConnectionString

        Try

            conn = New SqlConnection(conString)
            Dim cmd As New SqlCommand
            cmd.CommandType = CommandType.Text
            cmd.CommandText = "SELECT CODCONTABILISTICO FROM FUNCIONARIOS WHERE GRUPO_CLIENTES = @GrupoClientes"
            cmd.Parameters.AddWithValue("@GrupoClientes", CodGrupo)
            cmd.Connection = conn
            conn.Open()
            Codigo = cmd.ExecuteScalar()

        Catch ex As Exception
            BrirobexComponents.MessageBox.Show("Erro ao verificar código do vendedor!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Finally
            conn.Close()
        End Try

        Return Codigo

    End Function

End Class
