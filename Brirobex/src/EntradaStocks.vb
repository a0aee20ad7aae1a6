' Shows stock receipt records from LANCASTOCKS between two picker dates, lets the user narrow them
' by product code or article text, prints them through a FastReport template, and deletes a
' receipt with an optional reversal of its quantity on PRODUTOS. Each load builds its query into
' the shared strSQL field and binds a fresh DataSet to the grid. The print button runs BtnOk
' first, so the report gets the date-range query without the search filter. After a deletion the
' grid is reloaded through the text-changed handler, which keeps the current filter. Right-click
' selection depends on MouseDown storing the hit-test result that MouseUp then reads.
Imports System.Data.SqlClient
Imports FastReport

Public Class EntradaStocks
    Inherits DevComponents.DotNetBar.OfficeForm

    Dim strCN As String = My.Settings.BrirobexConnectionString
    ''' <summary>
    ''' Shared by the read-only adapters. SqlDataAdapter.Fill opens a closed connection and closes
    ''' it again, so this connection is never left open here.
    ''' </summary>
    Dim cn As New SqlConnection(strCN)
    Private ds As New DataSet
    ''' <summary>
    ''' Holds the query most recently built by a load. The print button passes it to the report as
    ''' its select command.
    ''' </summary>
    Dim strSQL As String
#Region "Variaveis"
    ''' <summary>
    ''' Written on every MouseDown and read on the following MouseUp to find the row under the
    ''' pointer.
    ''' </summary>
    Private hit As System.Windows.Forms.DataGridView.HitTestInfo
#End Region
    Private Sub BtnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOk.Click
        ' This local shadows the ds field, so each load binds a new DataSet rather than adding to
        ' an old one.
        Dim ds As New DataSet
        ' End bound is the day after DtpData_Fim and is exclusive, so receipts at any time on the
        ' end date are included. Style 105 reads dd-mm-yyyy, so the pickers' Short text must come
        ' out day-first under the current culture.
        strSQL = "SELECT  Utilizador, Data, Quantidade, CodProduto, Artigo as Produto,id " & _
                 " FROM LANCASTOCKS" & _
                 " WHERE    (dbo.LANCASTOCKS.Data >= CONVERT(SMALLDATETIME, '" & Me.DtpData_Inicio.Text & "', 105) AND dbo.LANCASTOCKS.Data < DATEADD(DAY, 1, CONVERT(SMALLDATETIME, '" & Me.DtpData_Fim.Text & "', 105))) " & _
                 "ORDER BY LANCASTOCKS.DATA"

        Dim da As SqlDataAdapter = New SqlDataAdapter(strSQL, cn)
        da.Fill(ds, "LANCASTOCKS")
        Me.DataGridViewX1.DataSource = ds.Tables("LANCASTOCKS")
        ' The column order follows the SELECT list: Utilizador, Data, Quantidade, CodProduto,
        ' Produto, id. The id column is hidden but stays bound, because the delete menu reads
        ' Cells("id") from the current row.
        Me.DataGridViewX1.Columns(5).Visible = False
        Me.DataGridViewX1.Columns(0).Width = 120
        Me.DataGridViewX1.Columns(1).Width = 120
        Me.DataGridViewX1.Columns(2).Width = 120
        Me.DataGridViewX1.Columns(3).Width = 200
        ' Produto takes up whatever width is left after the four fixed widths.
        Me.DataGridViewX1.Columns(4).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
    End Sub

    ''' <summary>
    ''' This item and DescriçãoToolStripMenuItem act as a pair of radio choices. The search handler
    ''' checks only CódigoToolStripMenuItem.Checked, so any other state searches Artigo.
    ''' </summary>
    Private Sub CódigoToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CódigoToolStripMenuItem.Click
        CódigoToolStripMenuItem.Checked = True
        DescriçãoToolStripMenuItem.Checked = False
    End Sub

    Private Sub DescriçãoToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DescriçãoToolStripMenuItem.Click
        CódigoToolStripMenuItem.Checked = False
        DescriçãoToolStripMenuItem.Checked = True
    End Sub

    ''' <summary>
    ''' Runs a new query on every keystroke. Empty text gives the same query and layout as BtnOk.
    ''' </summary>
    Private Sub ToolStripTextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripTextBox1.TextChanged
        Dim ds As New DataSet
        If Me.ToolStripTextBox1.Text = "" Then
            strSQL = "SELECT  Utilizador, Data, Quantidade, CodProduto, Artigo as Produto,id " & _
                     " FROM LANCASTOCKS" & _
                     " WHERE    (dbo.LANCASTOCKS.Data >= CONVERT(SMALLDATETIME, '" & Me.DtpData_Inicio.Text & "', 105) AND dbo.LANCASTOCKS.Data < DATEADD(DAY, 1, CONVERT(SMALLDATETIME, '" & Me.DtpData_Fim.Text & "', 105))) " & _
                     "ORDER BY LANCASTOCKS.DATA"

            Dim da As SqlDataAdapter = New SqlDataAdapter(strSQL, cn)
            da.Fill(ds, "LANCASTOCKS")
            Me.DataGridViewX1.DataSource = ds.Tables("LANCASTOCKS")
            Me.DataGridViewX1.Columns(5).Visible = False
            Me.DataGridViewX1.Columns(0).Width = 120
            Me.DataGridViewX1.Columns(1).Width = 120
            Me.DataGridViewX1.Columns(2).Width = 120
            Me.DataGridViewX1.Columns(3).Width = 200
            Me.DataGridViewX1.Columns(4).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        Else
            If CódigoToolStripMenuItem.Checked = True Then
                ' The typed text goes in as a parameter and is wrapped in % on both sides, so
                ' typing "12" matches a code such as "A123". Any % or _ the user types still acts
                ' as a LIKE wildcard.
                strSQL = "SELECT  Utilizador, Data, Quantidade, CodProduto, Artigo as Produto,id " & _
                         " FROM LANCASTOCKS" & _
                         " WHERE    (dbo.LANCASTOCKS.Data >= CONVERT(SMALLDATETIME, '" & Me.DtpData_Inicio.Text & "', 105) AND dbo.LANCASTOCKS.Data < DATEADD(DAY, 1, CONVERT(SMALLDATETIME, '" & Me.DtpData_Fim.Text & "', 105))) AND CODPRODUTO LIKE '%' + @Pesquisa + '%' " & _
                         "ORDER BY LANCASTOCKS.DATA"

                Dim da As SqlDataAdapter = New SqlDataAdapter(strSQL, cn)
                da.SelectCommand.Parameters.AddWithValue("@Pesquisa", Me.ToolStripTextBox1.Text)
                da.Fill(ds, "LANCASTOCKS")
                Me.DataGridViewX1.DataSource = ds.Tables("LANCASTOCKS")
                Me.DataGridViewX1.Columns(5).Visible = False
                Me.DataGridViewX1.Columns(0).Width = 120
                Me.DataGridViewX1.Columns(1).Width = 120
                Me.DataGridViewX1.Columns(2).Width = 120
                Me.DataGridViewX1.Columns(3).Width = 200
                Me.DataGridViewX1.Columns(4).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

            Else
                ' Same date range as above, but the substring match is on the article text instead
                ' of the product code.
                strSQL = "SELECT  Utilizador, Data, Quantidade, CodProduto, Artigo as Produto,id " & _
                         " FROM LANCASTOCKS" & _
                         " WHERE    (dbo.LANCASTOCKS.Data >= CONVERT(SMALLDATETIME, '" & Me.DtpData_Inicio.Text & "', 105) AND dbo.LANCASTOCKS.Data < DATEADD(DAY, 1, CONVERT(SMALLDATETIME, '" & Me.DtpData_Fim.Text & "', 105))) AND ARTIGO LIKE '%' + @Pesquisa + '%' " & _
                         "ORDER BY LANCASTOCKS.DATA"

                Dim da As SqlDataAdapter = New SqlDataAdapter(strSQL, cn)
                da.SelectCommand.Parameters.AddWithValue("@Pesquisa", Me.ToolStripTextBox1.Text)
                da.Fill(ds, "LANCASTOCKS")
                Me.DataGridViewX1.DataSource = ds.Tables("LANCASTOCKS")
                Me.DataGridViewX1.Columns(5).Visible = False
                Me.DataGridViewX1.Columns(0).Width = 120
                Me.DataGridViewX1.Columns(1).Width = 120
                Me.DataGridViewX1.Columns(2).Width = 120
                Me.DataGridViewX1.Columns(3).Width = 200
                Me.DataGridViewX1.Columns(4).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

            End If
        End If
    End Sub

    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        ' Reloads the grid and resets strSQL to the date-range query, which is then given to the
        ' report.
        Me.BtnOk.PerformClick()

        Dim report1 As New FastReport.Report()
        Try
            report1.Load(My.Settings.Reports + "\Entrada_Stocks.frx")
            ' Every connection in the template is pointed at the application's database, whatever
            ' the .frx file had stored.
            For i As Integer = 0 To report1.Dictionary.Connections.Count - 1
                report1.Dictionary.Connections(i).ConnectionString = My.Settings.BrirobexConnectionString
            Next
        Catch
            BrirobexComponents.MessageBox.Show("Ficheiro de relatório não encontrado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End Try
        Try
            ' This throws when the template has no "ADOQuery1" source or when that source is not a
            ' TableDataSource. Either case lands in the catch below.
            CType(report1.GetDataSource("ADOQuery1"), FastReport.Data.TableDataSource).SelectCommand = strSQL
        Catch
            BrirobexComponents.MessageBox.Show("Campos do relatório não encontrados!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End Try

        FastReport.Utils.Config.PreviewSettings.Buttons = CType(8191, FastReport.PreviewButtons)
        report1.Show()
    End Sub

    Private Sub AnularEntradaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AnularEntradaToolStripMenuItem.Click
        Dim iRet As Integer
        Dim Pass As Delete_Pass

        ' With no rows there is no current row to read.
        If Me.DataGridViewX1.RowCount = 0 Then Exit Sub

        iRet = BrirobexComponents.MessageBox.Show("Deseja apagar a entrada de stock seleccionada?", System.Windows.Forms.Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If iRet = DialogResult.Yes Then
            Pass = New Delete_Pass
            ' The deletion goes ahead only when the Delete_Pass dialog returns OK. Cancelling
            ' leaves everything as it was.
            If Pass.ShowDialog() = Windows.Forms.DialogResult.OK Then
                iRet = BrirobexComponents.MessageBox.Show("Deseja retirar o stock desta entrada?", System.Windows.Forms.Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                If iRet = DialogResult.Yes Then
                    ' Answering Yes subtracts the entry's quantity from the product's stock before
                    ' the entry is deleted. Answering No removes only the LANCASTOCKS row.
                    Apaga_Entrada_Retira_Stock(Me.DataGridViewX1.CurrentRow.Cells("CodProduto").Value.ToString, CInt(Me.DataGridViewX1.CurrentRow.Cells("Quantidade").Value.ToString), Me.DataGridViewX1.CurrentRow.Cells("id").Value.ToString)
                Else
                    Apaga_Entrada(Me.DataGridViewX1.CurrentRow.Cells("id").Value.ToString)
                End If
                ' Reloads using the current search text and mode, so the removed row disappears
                ' without clearing the filter.
                ToolStripTextBox1_TextChanged(Me, EventArgs.Empty)
            End If
            ' A form shown with ShowDialog is not disposed on close, so it is released here
            ' whichever button was pressed.
            Pass.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Deletes one LANCASTOCKS row by id on its own connection. Errors are shown to the user and
    ''' not rethrown, and the result is always 0.
    ''' </summary>
    Private Function Apaga_Entrada(ByVal Cod As String)
        Dim strconn As String = My.Settings.BrirobexConnectionString
        Dim sqlConn As SqlConnection = Nothing

        Try
            sqlConn = New SqlConnection(strconn)
            Dim sqlCmd As New SqlCommand
            With sqlCmd
                .CommandType = CommandType.Text
                .CommandText = "DELETE FROM LANCASTOCKS WHERE ID = @Cod"
                .Parameters.AddWithValue("@Cod", Cod)
                .Connection = sqlConn
            End With
            sqlConn.Open()
            Dim Ret = sqlCmd.ExecuteNonQuery()
        Catch ex As Exception
            BrirobexComponents.MessageBox.Show("Erro ao apagar entrada de stock!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            sqlConn.Close()
        End Try
        Return 0
    End Function

    ''' <summary>
    ''' Runs two statements in sequence on one connection with no transaction. The UPDATE on
    ''' PRODUTOS takes effect first, so if the DELETE then fails, the stock stays reduced while the
    ''' entry remains.
    ''' </summary>
    Private Function Apaga_Entrada_Retira_Stock(ByVal CodProduto As String, ByVal Quant As Integer, ByVal Cod As String)
        Dim strconn As String = My.Settings.BrirobexConnectionString
        Dim sqlConn As SqlConnection = Nothing
        Dim sqlCmd As SqlCommand
        Try
            sqlConn = New SqlConnection(strconn)
            sqlCmd = New SqlCommand
            With sqlCmd
                .CommandType = CommandType.Text
                ' Quant is an Integer, so only digits and a sign reach the SQL text. For example,
                ' Quant 5 gives "EXISTENCIAS - 5", and Quant -3 gives "EXISTENCIAS - -3", which
                ' adds 3. Both the total and the available stock columns change by the same
                ' amount.
                .CommandText = "UPDATE PRODUTOS SET EXISTENCIAS = EXISTENCIAS - " & Quant.ToString & ", EXISTEN_DISPON = EXISTEN_DISPON - " & Quant.ToString & " WHERE CODIGO = @CodProduto"
                .Parameters.AddWithValue("@CodProduto", CodProduto)
                .Connection = sqlConn
            End With
            sqlConn.Open()
            Dim Ret = sqlCmd.ExecuteNonQuery()
            With sqlCmd
                .CommandType = CommandType.Text
                .CommandText = "DELETE FROM LANCASTOCKS WHERE ID = @Cod"
                ' The command object is reused, so @CodProduto stays in its Parameters collection
                ' alongside @Cod. The DELETE text refers only to @Cod.
                .Parameters.AddWithValue("@Cod", Cod)
                .Connection = sqlConn
            End With
            Ret = sqlCmd.ExecuteNonQuery()
        Catch ex As Exception
            BrirobexComponents.MessageBox.Show("Erro ao apagar entrada de stock!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            sqlConn.Close()
        End Try
        Return 0
    End Function

    Private Sub DataGridViewX1_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles DataGridViewX1.MouseDown
        hit = Me.DataGridViewX1.HitTest(e.X, e.Y)
    End Sub

    Private Sub DataGridViewX1_MouseUp(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles DataGridViewX1.MouseUp

        ' A right click moves the selection and current cell to the row under the pointer. That
        ' way the context-menu delete acts on the row that was clicked and not on the one that was
        ' current before.
        If e.Button = Windows.Forms.MouseButtons.Right Then
            For i As Integer = 0 To Me.DataGridViewX1.RowCount - 1
                Me.DataGridViewX1.Rows(i).Selected = False
            Next
            ' The hit test gives RowIndex -1 for headers and empty space, so Rows(-1) throws. The
            ' empty catch then leaves no row selected.
            Try
                Me.DataGridViewX1.Rows(hit.RowIndex).Selected = True
                Me.DataGridViewX1.CurrentCell = Me.DataGridViewX1.Rows(hit.RowIndex).Cells(hit.ColumnIndex)
            Catch
            End Try
        End If
    End Sub

    Private Sub DataGridViewX1_DataError(sender As Object, e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles DataGridViewX1.DataError
        ' Only this exact message text is suppressed, so the check matches only when the framework
        ' reports errors in Portuguese. Every other data error keeps the grid's default handling.
        If e.Exception.Message = "O índice 0 não contém um valor." Then
            e.ThrowException = False
        End If
    End Sub

End Class
