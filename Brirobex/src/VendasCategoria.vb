' Shows the sales of one product category over a date range, one row per product, and can print
' them as a FastReport report. On load the category combo is filled. ButtonX1 builds a query,
' keeps it in strSQL, fills the grid and writes the three totals into text boxes. ToolStripButton1
' first runs that query again, then passes the same SQL and the totals to the report. So the
' report always matches what the grid shows.
Imports System.Data.SqlClient
Imports BrirobexComponents
Imports FastReport
Public Class VendasCategoria
    ''' <summary>
    ''' Shared by both buttons: ButtonX1 writes it and the report reads it as its SelectCommand.
    ''' </summary>
    Dim strSQL As String = String.Empty

    Private Sub Carrega_Categorias()
        Dim objConn As SqlConnection = New SqlConnection(My.Settings.BrirobexConnectionString)
        Try
            objConn.Open()
            ' COD_CATEGORIA is fetched but not bound.
            Dim objComm As SqlDataAdapter = New SqlDataAdapter("SELECT COD_CATEGORIA, DESCRICAO FROM CATEGORIAS ORDER BY DESCRICAO", objConn)
            Dim objDataTable As DataSet = New DataSet
            objComm.Fill(objDataTable, "CATEGORIAS")
            Me.ComboBoxEx1.DataSource = objDataTable.Tables("CATEGORIAS").DefaultView
            Me.ComboBoxEx1.DisplayMember = "DESCRICAO"
            ' The value member is the description, because the sales query compares
            ' PRODUTOS.Categoria with the combo text.
            Me.ComboBoxEx1.ValueMember = "DESCRICAO"
            ' If there are no categories this line throws, the Catch shows the warning, and
            ' Finally still closes the connection.
            Me.ComboBoxEx1.SelectedIndex = 0
        Catch
            BrirobexComponents.MessageBox.Show("Não foi possível carregar as categorias!", Application.ProductName, _
            MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            objConn.Close()
        End Try
    End Sub

    Private Sub VendasCategoria_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Carrega_Categorias()
    End Sub

    Private Sub ButtonX1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonX1.Click

        ' Old columns are cleared first, so the index-based formatting below applies to this
        ' result's columns.
        Me.DataGridViewX1.Columns.Clear()

        Dim connString As String
        connString = My.Settings.BrirobexConnectionString
        Dim conn As SqlConnection = New SqlConnection(connString)
        Dim dsConta As DataSet = New DataSet

        ' The query has two halves joined by UNION ALL. The first sums lines of documents of type
        ' '1' and '13'. The second sums lines of type '11' multiplied by -1, so those lines
        ' subtract. Both halves skip documents whose INVOICESTATUS is 'A' and keep only products
        ' of the chosen category. DataEmissao goes through varchar style 105 and back, which drops
        ' its time of day, so BETWEEN includes the whole end date. Style 105 is dd-mm-yyyy, so the
        ' picker text must parse in that form.
        strSQL = "SELECT Cod_Prod, Descricao, SUM(Quantidade) AS Quantidade, Preco_M2 as Preco, SUM(Preco_Total) AS Preco_Total, SUM(Valor_Iva) AS " & _
            "Valor_Iva, SUM(Preco_Total + Valor_Iva) AS Preco_C_IVA FROM dbo.DOCUMENTO_LN WHERE (Codigo IN (SELECT Codigo_Auto FROM " & _
            "dbo.DOCUMENTO_CB WHERE (Tipo_Doc IN ('1', '13')) AND (INVOICESTATUS <> 'A') AND (CONVERT(SMALLDATETIME,convert(varchar(10),DataEmissao,105),105) BETWEEN CONVERT(SMALLDATETIME, '" & dtpData_Inicio.Text & "', 105) AND  CONVERT(SMALLDATETIME, '" & dtpData_Fim.Text & "', 105)))) " & _
            "GROUP BY Cod_Prod, Descricao, Preco_M2 HAVING (Cod_Prod IN (SELECT Codigo FROM dbo.PRODUTOS WHERE (Categoria = '" & Me.ComboBoxEx1.Text.Replace("'", "''") & "'))) UNION ALL SELECT " & _
            "Cod_Prod, Descricao, SUM(Quantidade * -1) AS Quantidade, Preco_M2 as Preco, SUM(Preco_Total * -1) AS Preco_Total, SUM(Valor_Iva * -1) AS Valor_Iva, " & _
            "SUM((Preco_Total + Valor_Iva) * -1) AS Preco_C_IVA FROM dbo.DOCUMENTO_LN WHERE (Codigo IN (SELECT Codigo_Auto FROM dbo.DOCUMENTO_CB " & _
            "WHERE (Tipo_Doc IN ('11')) AND (INVOICESTATUS <> 'A') AND (CONVERT(SMALLDATETIME,convert(varchar(10),DataEmissao,105),105) BETWEEN CONVERT(SMALLDATETIME, '" & dtpData_Inicio.Text & "', 105) AND  CONVERT(SMALLDATETIME, '" & dtpData_Fim.Text & "', 105)))) GROUP BY Cod_Prod, Descricao, Preco_M2 HAVING " & _
            "(Cod_Prod IN (SELECT Codigo FROM dbo.PRODUTOS WHERE (Categoria = '" & Me.ComboBoxEx1.Text.Replace("'", "''") & "'))) ORDER BY Descricao"

        ' The adapter opens and closes the connection itself during Fill.
        Dim dtaConta As SqlDataAdapter = New SqlDataAdapter(strSQL, conn)
        dtaConta.Fill(dsConta, "DOCUMENTO_LN")

        Me.DataGridViewX1.DataSource = dsConta.Tables("DOCUMENTO_LN")
        ' Column order comes from the SELECT: 0 Cod_Prod, 1 Descricao, 2 Quantidade, 3 Preco, 4
        ' Preco_Total, 5 Valor_Iva and 6 Preco_C_IVA. Columns 3 to 6 are the money columns.
        Me.DataGridViewX1.Columns(0).Width = 150
        Me.DataGridViewX1.Columns(1).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewX1.Columns(3).DefaultCellStyle.Format = "C2"
        Me.DataGridViewX1.Columns(4).DefaultCellStyle.Format = "C2"
        Me.DataGridViewX1.Columns(5).DefaultCellStyle.Format = "C2"
        Me.DataGridViewX1.Columns(6).DefaultCellStyle.Format = "C2"
        Me.DataGridViewX1.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewX1.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewX1.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewX1.Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        Dim total As Double = 0
        Dim totalIva As Double = 0
        Dim totalComIva As Double = 0

        If Me.DataGridViewX1.RowCount > 0 Then
            For i As Integer = 0 To Me.DataGridViewX1.RowCount - 1

                ' Rows with a negative total come from the negated half of the query and are shown
                ' in red.
                If CDbl(Me.DataGridViewX1.Rows(i).Cells("Preco_Total").Value) < 0 Then
                    DataGridViewX1.Rows(i).DefaultCellStyle.ForeColor = Color.Red
                Else
                    DataGridViewX1.Rows(i).DefaultCellStyle.ForeColor = Color.Black
                End If

                ' The totals are signed sums, so negative rows subtract. For example, rows of 100
                ' and -20 give 80.
                total = total + CDbl(Me.DataGridViewX1.Rows(i).Cells("Preco_Total").Value)
                totalIva = totalIva + CDbl(Me.DataGridViewX1.Rows(i).Cells("Valor_Iva").Value)
                totalComIva = totalComIva + CDbl(Me.DataGridViewX1.Rows(i).Cells("Preco_C_IVA").Value)
            Next
            ' Rounding to two places uses MidpointRounding.AwayFromZero, so exact midpoints round
            ' away from zero instead of to even.
            Me.txtTotalSIva.Text = Math.Round(total, 2, MidpointRounding.AwayFromZero).ToString & " €"
            Me.txtTotalIva.Text = Math.Round(totalIva, 2, MidpointRounding.AwayFromZero).ToString & " €"
            Me.txtTotalCIva.Text = Math.Round(totalComIva, 2, MidpointRounding.AwayFromZero).ToString & " €"
        Else
            ' When there are no rows, a fixed zero text is shown instead of a computed one.
            Me.txtTotalSIva.Text = "0,00 €"
            Me.txtTotalIva.Text = "0,00 €"
            Me.txtTotalCIva.Text = "0,00 €"
        End If

    End Sub

    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click

        ' The click runs the query again first, so strSQL and the total boxes reflect the current
        ' category and dates.
        ButtonX1.PerformClick()

        Dim relatorio As Report = New Report

        Try
            relatorio.Load(My.Settings.Reports.ToString & "\Resumo_De_Vendas_Categoria.frx")

            ' Each connection in the report is pointed at the application's configured database.
            For i As Integer = 0 To relatorio.Dictionary.Connections.Count - 1
                relatorio.Dictionary.Connections(i).ConnectionString = My.Settings.BrirobexConnectionString
            Next

        Catch
            BrirobexComponents.MessageBox.Show("Ficheiro de relatório não encontrado!", Application.ProductName, _
            MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End Try

        Try

            ' A missing data source or text object gives a null, so the cast or the assignment
            ' fails, and the Catch below handles it.
            CType(relatorio.GetDataSource("ADOQuery1"), FastReport.Data.TableDataSource).SelectCommand = strSQL
            CType(relatorio.FindObject("memoCategoria"), TextObject).Text = "Categoria : " & Me.ComboBoxEx1.Text
            CType(relatorio.FindObject("mmData"), TextObject).Text = "De: " & Me.dtpData_Inicio.Text & "    Até: " & Me.dtpData_Fim.Text
            CType(relatorio.FindObject("memoSubTotal"), TextObject).Text = "Sub-Total : " & Me.txtTotalSIva.Text
            CType(relatorio.FindObject("memoIva"), TextObject).Text = "Total Iva : " & Me.txtTotalIva.Text
            CType(relatorio.FindObject("memoTotal"), TextObject).Text = "Total : " & Me.txtTotalCIva.Text

        Catch
            BrirobexComponents.MessageBox.Show("Campos do relatório não encontrados!", Application.ProductName, _
            MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End Try

        ' The Config preview settings are shared by the whole process, so this button set stays in
        ' force for later previews too.
        FastReport.Utils.Config.PreviewSettings.Buttons = CType(8191, PreviewButtons)
        relatorio.Show()
    End Sub

End Class
