' Computes sales commissions for one seller from documents stored in SQL Server, saves selected
' ones as a payment, and lists, prints and deletes past payments. Choosing a seller runs
' Calcular_Comissoes, which walks every year in GridAnos and every month. For each month it loads
' receipts and credit notes into GridRecibos, used as a scratch grid, looks up the rate for that
' month's net sales, and appends rows to GridComissoes. Saving (ToolStripButton1) writes the
' payment header through the typed table adapter, inserts a line for each selected row, and flags
' each source document with DESC_VENDEDOR = 1 so later calculations skip it. Deleting a payment
' sets those flags back to 0 before it removes the payment's lines and header.
Imports System.Data.SqlClient
Public Class Paga_Comissoes
    ''' <summary>
    ''' Holds the header query for the report in ToolStripButton2_Click; every other method that
    ''' builds SQL declares its own local strSQL, which hides this field.
    ''' </summary>
    Dim strSQL As String


    ''' <summary>
    ''' Writes a log entry with the user label from Principal, the current date and time, this
    ''' form's caption and the word FECHAR, then repaints Principal.
    ''' </summary>
    Private Sub Paga_Comissoes_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & "FECHAR")
        Principal.Refresh()
    End Sub

    ''' <summary>
    ''' Fills the header table and the lines table of the typed data set, which feed the list of
    ''' saved payments and its bound edit controls.
    ''' </summary>
    Private Sub Paga_Comissoes_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Principal.Refresh()
        Me.PAGAMENTOS_COMISSOES_CBTableAdapter.Fill(Me.BrirobexDataSet.PAGAMENTOS_COMISSOES_CB)
        Me.PAGAMENTOS_COMISSOES_LNTableAdapter.Fill(Me.BrirobexDataSet.PAGAMENTOS_COMISSOES_LN)

    End Sub

    ''' <summary>
    ''' Loads into GridRecibos the seller's documents of type 1 issued in the given month and year
    ''' that are flagged EMITIR and LIQUIDADO, are not marked 'A', and are not yet paid out
    ''' (DESC_VENDEDOR = 0). Calcular_Comissoes reads GridRecibos straight after this call, and the
    ''' next load replaces its contents.
    ''' </summary>
    Private Sub Carregar_Recibos(ByVal CodVendedor As String, ByVal Mes As String, ByVal Ano As String)
        Dim strSQL As String
        Dim DocDataSet As DataSet
        Dim DocAdapter As SqlDataAdapter
        Dim strConn As String
        strConn = My.Settings.BrirobexConnectionString
        Dim sqlConn As SqlConnection = New SqlConnection(strConn)

        strSQL = "SELECT CODIGO,NOME_CLIENTE,DATAEMISSAO,VALORTOTAL FROM DOCUMENTO_CB WHERE TIPO_DOC = 1 AND EMITIR = 1 AND LIQUIDADO = 1 AND INVOICESTATUS <> 'A' AND VENDEDOR = @Vendedor AND DESC_VENDEDOR = 0 AND MONTH(DATAEMISSAO) = @Mes AND YEAR(DATAEMISSAO) = @Ano"

        DocAdapter = New SqlDataAdapter(strSQL, sqlConn)
        DocAdapter.SelectCommand.Parameters.AddWithValue("@Vendedor", CodVendedor)
        DocAdapter.SelectCommand.Parameters.AddWithValue("@Mes", Mes)
        DocAdapter.SelectCommand.Parameters.AddWithValue("@Ano", Ano)
        DocDataSet = New DataSet
        DocAdapter.Fill(DocDataSet, "DOCUMENTO_CB")

        GridRecibos.DataSource = DocDataSet.Tables("DOCUMENTO_CB")
        GridRecibos.Refresh()
    End Sub

    ''' <summary>
    ''' Works like Carregar_Recibos but for documents of type 11, which Calcular_Comissoes adds as
    ''' negative rows; unlike receipts, these need not be flagged LIQUIDADO. The result overwrites
    ''' whatever Carregar_Recibos left in GridRecibos.
    ''' </summary>
    Private Sub Carregar_NCredito(ByVal CodVendedor As String, ByVal Mes As String, ByVal Ano As String)
        Dim strSQL As String
        Dim DocDataSet As DataSet
        Dim DocAdapter As SqlDataAdapter
        Dim strConn As String
        strConn = My.Settings.BrirobexConnectionString
        Dim sqlConn As SqlConnection = New SqlConnection(strConn)

        strSQL = "SELECT CODIGO,NOME_CLIENTE,DATAEMISSAO,VALORTOTAL FROM DOCUMENTO_CB WHERE TIPO_DOC = 11 AND EMITIR = 1 AND INVOICESTATUS <> 'A' AND VENDEDOR = @Vendedor AND DESC_VENDEDOR = 0 AND MONTH(DATAEMISSAO) = @Mes AND YEAR(DATAEMISSAO) = @Ano"

        DocAdapter = New SqlDataAdapter(strSQL, sqlConn)
        DocAdapter.SelectCommand.Parameters.AddWithValue("@Vendedor", CodVendedor)
        DocAdapter.SelectCommand.Parameters.AddWithValue("@Mes", Mes)
        DocAdapter.SelectCommand.Parameters.AddWithValue("@Ano", Ano)
        DocDataSet = New DataSet
        DocAdapter.Fill(DocDataSet, "DOCUMENTO_CB")

        GridRecibos.DataSource = DocDataSet.Tables("DOCUMENTO_CB")
        GridRecibos.Refresh()
    End Sub

    ''' <summary>
    ''' Binds cboVendedores to the employees flagged VENDEDOR = 1, sorted by name, showing NOME and
    ''' keeping CODIGO as the value. Elsewhere the code reads the combo's Text (the name) and turns
    ''' it back into a code with GetCodigoVendedor.
    ''' </summary>
    Private Sub Carregar_Vendedores()
        Dim strSQL As String
        Dim FuncionarioDataSet As DataSet
        Dim FuncionarioAdapter As SqlDataAdapter
        Dim strConn As String
        strConn = My.Settings.BrirobexConnectionString
        Dim sqlConn As SqlConnection = New SqlConnection(strConn)

        strSQL = "SELECT CODIGO, NOME FROM FUNCIONARIOS WHERE VENDEDOR = 1 ORDER BY NOME"

        FuncionarioAdapter = New SqlDataAdapter(strSQL, sqlConn)
        FuncionarioDataSet = New DataSet
        FuncionarioAdapter.Fill(FuncionarioDataSet, "FUNCIONARIOS")

        cboVendedores.DisplayMember = "Nome"
        cboVendedores.ValueMember = "Codigo"
        cboVendedores.DataSource = FuncionarioDataSet.Tables("FUNCIONARIOS")
    End Sub

    ''' <summary>
    ''' Lists in GridAnos each distinct year that has at least one document with DESC_VENDEDOR = 0,
    ''' for any seller and any document type; Calcular_Comissoes reads these years through the
    ''' unnamed column at Cells(0).
    ''' </summary>
    Private Sub Carregar_Anos_Recibos()
        Dim strSQL As String
        Dim DocDataSet As DataSet
        Dim DocAdapter As SqlDataAdapter
        Dim strConn As String
        strConn = My.Settings.BrirobexConnectionString
        Dim sqlConn As SqlConnection = New SqlConnection(strConn)

        strSQL = "SELECT DISTINCT YEAR(DATAEMISSAO) FROM DOCUMENTO_CB WHERE DESC_VENDEDOR = 0 ORDER BY YEAR(DATAEMISSAO)"

        DocAdapter = New SqlDataAdapter(strSQL, sqlConn)
        DocDataSet = New DataSet
        DocAdapter.Fill(DocDataSet, "DOCUMENTO_CB")

        GridAnos.DataSource = DocDataSet.Tables("DOCUMENTO_CB")

    End Sub

    ''' <summary>
    ''' Builds GridComissoes for one seller. For each year in GridAnos and each month 1 to 12, it
    ''' loads the receipts, gets the month's net sales from GetTotalVendasMes and the rate for that
    ''' total from Verificar_Percentagem, then copies each receipt as a row with its rate and
    ''' commission. It then loads the month's credit notes and copies them with value and commission
    ''' negated, using the same rate. Rows are only appended here, so the caller must clear
    ''' GridComissoes first.
    ''' </summary>
    Private Sub Calcular_Comissoes(ByVal CodVendedor As String)
        Dim i As Integer = 0
        Dim j As Integer = 0
        Dim k As Integer = 0
        Dim TotalVendas As Double = 0
        Dim Totalcomissoes As Double = 0
        Dim TotalVendasSoma As Double = 0

        For i = 0 To (GridAnos.RowCount - 1)
            For j = 1 To 12
                TotalVendas = 0
                Carregar_Recibos(CodVendedor, j.ToString, GridAnos.Rows(i).Cells(0).Value.ToString)
                ' The rate depends on the whole month's net total, not on each document, so every
                ' receipt of a month gets the same percentage; for example, a month with 4000 in
                ' invoices and 500 in credit notes is rated on 3500.
                TotalVendas = CDbl(GetTotalVendasMes(CodVendedor, j.ToString, GridAnos.Rows(i).Cells(0).Value.ToString))
                ' The total is passed as invariant-culture text, so its decimal separator is a dot
                ' whatever the client culture. When no commission band matches, the function
                ' returns Nothing, which converts to 0 here.
                Dim Percentagem As Double = Verificar_Percentagem(CodVendedor, TotalVendas.ToString(Globalization.CultureInfo.InvariantCulture))

                ' Receipts produce rows only when the month has a positive rate, so a month whose
                ' total falls in no band adds no receipt rows.
                If GridRecibos.RowCount > 0 And Percentagem > 0 Then
                    For k = 0 To GridRecibos.RowCount - 1
                        GridComissoes.Rows.Add()
                        GridComissoes.Rows(GridComissoes.RowCount - 1).Cells(0).Value = GridRecibos.Rows(k).Cells(0).Value
                        GridComissoes.Rows(GridComissoes.RowCount - 1).Cells(1).Value = GridRecibos.Rows(k).Cells(1).Value
                        GridComissoes.Rows(GridComissoes.RowCount - 1).Cells(2).Value = GridRecibos.Rows(k).Cells(2).Value
                        GridComissoes.Rows(GridComissoes.RowCount - 1).Cells(3).Value = GridRecibos.Rows(k).Cells(3).Value
                        GridComissoes.Rows(GridComissoes.RowCount - 1).Cells(4).Value = Percentagem.ToString
                        ' Commission is value × rate / 100, rounded to cents with halves away from
                        ' zero: a receipt of 250.50 at 3% gives 7.515, stored as 7.52.
                        GridComissoes.Rows(GridComissoes.RowCount - 1).Cells(5).Value = Math.Round((GridRecibos.Rows(k).Cells(3).Value * Percentagem / 100), 2, MidpointRounding.AwayFromZero)
                        ' Both running totals add the rounded cell values, so txtTotal equals the
                        ' sum of the column as displayed.
                        Totalcomissoes += GridComissoes.Rows(GridComissoes.RowCount - 1).Cells(5).Value
                        TotalVendasSoma += GridComissoes.Rows(GridComissoes.RowCount - 1).Cells(3).Value
                    Next
                End If

                ' Runs even when the rate is 0, so the credit notes of such a month still appear,
                ' each with a commission of 0.
                Carregar_NCredito(CodVendedor, j.ToString, GridAnos.Rows(i).Cells(0).Value.ToString)

                If GridRecibos.RowCount > 0 Then
                    For k = 0 To GridRecibos.RowCount - 1
                        GridComissoes.Rows.Add()
                        GridComissoes.Rows(GridComissoes.RowCount - 1).Cells(0).Value = GridRecibos.Rows(k).Cells(0).Value
                        GridComissoes.Rows(GridComissoes.RowCount - 1).Cells(1).Value = GridRecibos.Rows(k).Cells(1).Value
                        GridComissoes.Rows(GridComissoes.RowCount - 1).Cells(2).Value = GridRecibos.Rows(k).Cells(2).Value
                        ' Credit notes reduce the totals: a note of 100 at 3% becomes value -100
                        ' and commission -3.00, and both running totals drop by those amounts.
                        GridComissoes.Rows(GridComissoes.RowCount - 1).Cells(3).Value = GridRecibos.Rows(k).Cells(3).Value * -1
                        GridComissoes.Rows(GridComissoes.RowCount - 1).Cells(4).Value = Percentagem.ToString
                        GridComissoes.Rows(GridComissoes.RowCount - 1).Cells(5).Value = Math.Round((GridRecibos.Rows(k).Cells(3).Value * Percentagem / 100), 2, MidpointRounding.AwayFromZero) * -1
                        Totalcomissoes += GridComissoes.Rows(GridComissoes.RowCount - 1).Cells(5).Value
                        TotalVendasSoma += GridComissoes.Rows(GridComissoes.RowCount - 1).Cells(3).Value
                    Next
                End If

            Next
        Next

        ' Rows with a negative value, that is the credit notes added above, are shaded dark
        ' orange.
        For k = 0 To GridComissoes.RowCount - 1
            If GridComissoes.Rows(k).Cells(3).Value < 0 Then
                GridComissoes.Rows(k).DefaultCellStyle.BackColor = Color.DarkOrange
            End If
        Next

        ' Rounded totals are shown with a comma as decimal separator and a euro sign, so 1234.5
        ' becomes "1234,5 €". ToolStripButton1_Click strips the " €" from the selection total,
        ' which is built the same way.
        txtTotal.Text = (Math.Round(Totalcomissoes, 2, MidpointRounding.AwayFromZero)).ToString.Replace(".", ",") & " €"
        txtTotal.TextAlign = HorizontalAlignment.Right
        txtTotalVendas.Text = (Math.Round(TotalVendasSoma, 2, MidpointRounding.AwayFromZero)).ToString.Replace(".", ",") & " €"
        txtTotalVendas.TextAlign = HorizontalAlignment.Right
        GridComissoes.Focus()

    End Sub

    ''' <summary>
    ''' Returns the PERCENTAGEM from the seller's commission table (named by
    ''' GetTabelaComissoesVendedor) whose LIMITE_INF to LIMITE_SUP range contains the total, both
    ''' bounds inclusive. If two ranges share a bound, ExecuteScalar takes the first matching row.
    ''' On an exception it shows a message and returns "0".
    ''' </summary>
    Private Function Verificar_Percentagem(ByVal CodVendedor As String, ByVal Total_Vendas As String)
        Dim perc As String = String.Empty
        Dim Tabela As String = GetTabelaComissoesVendedor(CodVendedor)
        Dim sqlConn As SqlConnection = Nothing
        Dim sqlComm As SqlCommand
        Dim strConn As String
        strConn = My.Settings.BrirobexConnectionString
        Try
            sqlConn = New SqlConnection(strConn)
            sqlComm = New SqlCommand
            With sqlComm
                .CommandType = CommandType.Text
                .CommandText = "SELECT PERCENTAGEM FROM LIMITES_COMISSOES WHERE CODIGO = @Tabela AND (@Total >= LIMITE_INF AND @Total <= LIMITE_SUP)"
                .Parameters.AddWithValue("@Tabela", Tabela)
                .Parameters.AddWithValue("@Total", Total_Vendas)
                .Connection = sqlConn
            End With
            sqlConn.Open()
            perc = sqlComm.ExecuteScalar()
        Catch caught As Exception
            MsgBox("Erro ao verificar tabela de comissoes do vendedor!", MsgBoxStyle.Exclamation, Application.ProductName)
            perc = "0"
        Finally
            sqlConn.Close()
        End Try
        Return perc
    End Function

    ''' <summary>
    ''' Returns the seller's net sales for one month: the sum of VALORTOTAL for documents of type 1
    ''' or 13, minus the sum for type 11, each flagged EMITIR and not marked 'A'. ISNULL turns an
    ''' empty side into 0, so a month with no documents gives 0 rather than NULL. Unlike the grid
    ''' loads, this ignores DESC_VENDEDOR and LIQUIDADO, so documents already paid out still count
    ''' toward the band.
    ''' </summary>
    Private Function GetTotalVendasMes(ByVal CodVendedor As String, ByVal Mes As String, ByVal Ano As String)
        Dim total As String = "0"
        Dim sqlConn As SqlConnection = Nothing
        Dim sqlComm As SqlCommand
        Dim strConn As String
        strConn = My.Settings.BrirobexConnectionString
        Try
            sqlConn = New SqlConnection(strConn)
            sqlComm = New SqlCommand
            With sqlComm
                .CommandType = CommandType.Text
                .CommandText = "SELECT(SELECT ISNULL(SUM(VALORTOTAL),0) FROM DOCUMENTO_CB WHERE (Tipo_Doc=1 OR Tipo_Doc=13) AND MONTH(DATAEMISSAO) =@Mes AND YEAR(DATAEMISSAO) =@Ano AND VENDEDOR = @Vendedor AND EMITIR=1 AND INVOICESTATUS <> 'A')-(select isnull(sum(valortotal),0) from DOCUMENTO_CB where Tipo_Doc=11 and month(DataEmissao) =@Mes and year(DataEmissao) =@Ano and Vendedor = @Vendedor and Emitir=1 and InvoiceStatus <> 'A')"
                .Parameters.AddWithValue("@Mes", Mes)
                .Parameters.AddWithValue("@Ano", Ano)
                .Parameters.AddWithValue("@Vendedor", CodVendedor)
                .Connection = sqlConn
            End With
            sqlConn.Open()
            total = sqlComm.ExecuteScalar()
        Catch caught As Exception
            MsgBox("Erro ao verificar total de vendas mensais!", MsgBoxStyle.Exclamation, Application.ProductName)
            total = "0"
        Finally
            sqlConn.Close()
        End Try
        Return total
    End Function

    ''' <summary>
    ''' Sums the value and commission columns over the selected rows of GridComissoes and shows them
    ''' with the same formatting as the totals. ToolStripButton1_Click saves txtTotalSelec as the
    ''' payment's total, and the same selection decides which rows become payment lines.
    ''' </summary>
    Private Sub GridComissoes_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridComissoes.SelectionChanged
        Dim i As Integer = 0
        Dim Comissoes As Double = 0
        Dim Vendas As Double = 0

        For i = 0 To GridComissoes.RowCount - 1
            If GridComissoes.Rows(i).Selected Then
                Comissoes += GridComissoes.Rows(i).Cells(5).Value
                Vendas += GridComissoes.Rows(i).Cells(3).Value
            End If
        Next

        txtTotalSelec.Text = (Math.Round(Comissoes, 2, MidpointRounding.AwayFromZero)).ToString.Replace(".", ",") & " €"
        txtTotalSelec.TextAlign = HorizontalAlignment.Right
        txtVendasSelec.Text = (Math.Round(Vendas, 2, MidpointRounding.AwayFromZero)).ToString.Replace(".", ",") & " €"
        txtVendasSelec.TextAlign = HorizontalAlignment.Right
    End Sub

    ''' <summary>
    ''' Reads the seller's TCOMISSOES, the table code that Verificar_Percentagem filters bands on.
    ''' On an exception it shows a message and returns an empty string.
    ''' </summary>
    Private Function GetTabelaComissoesVendedor(ByVal CodVendedor As String)
        Dim sqlConn As SqlConnection = Nothing
        Dim sqlComm As SqlCommand
        Dim tabela As String = String.Empty
        Dim strConn As String
        strConn = My.Settings.BrirobexConnectionString
        Try
            sqlConn = New SqlConnection(strConn)
            sqlComm = New SqlCommand
            With sqlComm
                .CommandType = CommandType.Text
                .CommandText = "SELECT TCOMISSOES  FROM FUNCIONARIOS WHERE CODIGO = @Codigo"
                .Parameters.AddWithValue("@Codigo", CodVendedor)
                .Connection = sqlConn
            End With
            sqlConn.Open()
            tabela = sqlComm.ExecuteScalar()
        Catch caught As Exception
            MsgBox("Erro ao verificar tabela de comissoes do vendedor!", MsgBoxStyle.Exclamation, Application.ProductName)
        Finally
            sqlConn.Close()
        End Try
        Return tabela
    End Function

    ''' <summary>
    ''' Turns a seller's name into CODIGO by exact match; if two employees share a name,
    ''' ExecuteScalar takes the first row returned. On an exception it shows a message and returns
    ''' an empty string.
    ''' </summary>
    Private Function GetCodigoVendedor(ByVal Nome As String)
        Dim sqlConn As SqlConnection = Nothing
        Dim sqlComm As SqlCommand
        Dim Codigo As String = String.Empty
        Dim strConn As String
        strConn = My.Settings.BrirobexConnectionString
        Try
            sqlConn = New SqlConnection(strConn)
            sqlComm = New SqlCommand
            With sqlComm
                .CommandType = CommandType.Text
                .CommandText = "SELECT CODIGO FROM FUNCIONARIOS WHERE NOME = @Nome"
                .Parameters.AddWithValue("@Nome", Nome)
                .Connection = sqlConn
            End With
            sqlConn.Open()
            Codigo = CStr(sqlComm.ExecuteScalar())
        Catch caught As Exception
            MsgBox("Erro ao verificar código do vendedor!", MsgBoxStyle.Exclamation, Application.ProductName)
        Finally
            sqlConn.Close()
        End Try
        Return Codigo
    End Function


    ''' <summary>
    ''' Runs each time the selected seller changes. It clears GridComissoes, since
    ''' Calcular_Comissoes only appends, and rebuilds it for the seller named in the combo. Any
    ''' exception during the rebuild is discarded without a message, leaving whatever rows were
    ''' already added.
    ''' </summary>
    Private Sub cboVendedores_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboVendedores.SelectedIndexChanged
        Try
            GridComissoes.Rows.Clear()
            Calcular_Comissoes(GetCodigoVendedor(cboVendedores.Text).ToString)
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Inserts one payment line for each selected row. It takes the line's CODIGO from the current
    ''' header row, whose Id the adapter's insert read back, so the header must be saved just before
    ''' this call. A failed row shows a message and makes the result False, but the remaining rows
    ''' are still inserted.
    ''' </summary>
    Private Function Criar_Lista_Recibos_Pagos()
        Dim sqlConn As SqlConnection = Nothing
        Dim sqlComm As SqlCommand
        Dim respose As String = String.Empty
        Dim resultado As Boolean = True
        Dim i As Integer = 0
        Dim strConn As String
        strConn = My.Settings.BrirobexConnectionString
        For i = 0 To (GridComissoes.RowCount - 1)
            If GridComissoes.Rows(i).Selected Then
                Try
                    sqlConn = New SqlConnection(strConn)
                    sqlComm = New SqlCommand()
                    sqlConn.Open()
                    ' Read again for each selected row; the current header row does not move
                    ' during the loop, so every inserted line carries the same Id.
                    respose = CType(Me.PAGAMENTOS_COMISSOES_CBBindingSource.Current, DataRowView)("Id").ToString
                    With sqlComm
                        .CommandType = CommandType.Text
                        ' Style 103 in CONVERT reads text dates as dd/mm/yyyy.
                        .CommandText = "INSERT INTO PAGAMENTOS_COMISSOES_LN (CODIGO, CODREC, NOME_CLIENTE, VALOR, DATA, PERCENTAGEM, COMISSAO) VALUES (@Codigo,@CodRec,@NomeCliente,@Valor,CONVERT (smalldatetime,@Data,103),@Percentagem,@Comissao)"
                        .Parameters.AddWithValue("@Codigo", respose)
                        .Parameters.AddWithValue("@CodRec", GridComissoes.Rows(i).Cells(0).Value.ToString)
                        .Parameters.AddWithValue("@NomeCliente", GridComissoes.Rows(i).Cells(1).Value.ToString)
                        ' Value, rate and commission are sent as text with the comma replaced by a
                        ' dot, so a value shown as 12,5 is passed as 12.5.
                        .Parameters.AddWithValue("@Valor", GridComissoes.Rows(i).Cells(3).Value.ToString.Replace(",", "."))
                        .Parameters.AddWithValue("@Data", GridComissoes.Rows(i).Cells(2).Value)
                        .Parameters.AddWithValue("@Percentagem", GridComissoes.Rows(i).Cells(4).Value.ToString.Replace(",", "."))
                        .Parameters.AddWithValue("@Comissao", GridComissoes.Rows(i).Cells(5).Value.ToString.Replace(",", "."))
                        .Connection = sqlConn
                    End With
                    respose = sqlComm.ExecuteNonQuery()
                Catch caught As Exception
                    MsgBox("Erro ao criar linha de pagamento!", MsgBoxStyle.Exclamation, Application.ProductName)
                    resultado = False
                Finally
                    sqlConn.Close()
                End Try
            End If
        Next
        Return resultado
    End Function

    ''' <summary>
    ''' Sets DESC_VENDEDOR = '1' on the document behind each selected row, which removes it from
    ''' later Carregar_Recibos, Carregar_NCredito and Carregar_Anos_Recibos results. A failing row
    ''' shows a message and the loop goes on; the caller is not told.
    ''' </summary>
    Private Sub Marca_Comissoes_Pagas()
        Dim sqlConn As SqlConnection = Nothing
        Dim sqlComm As SqlCommand
        Dim i As Integer = 0
        Dim strConn As String
        strConn = My.Settings.BrirobexConnectionString
        For i = 0 To (GridComissoes.RowCount - 1)
            If GridComissoes.Rows(i).Selected Then
                Try
                    sqlConn = New SqlConnection(strConn)
                    sqlComm = New SqlCommand()
                    With sqlComm
                        .CommandType = CommandType.Text
                        .CommandText = "UPDATE DOCUMENTO_CB SET DESC_VENDEDOR = '1' WHERE CODIGO = @Codigo"
                        .Parameters.AddWithValue("@Codigo", GridComissoes.Rows(i).Cells(0).Value.ToString)
                        .Connection = sqlConn
                    End With
                    sqlConn.Open()
                    sqlComm.ExecuteNonQuery()
                Catch caught As Exception
                    MsgBox("Erro ao marcar comissao paga!", MsgBoxStyle.Exclamation, Application.ProductName)
                Finally
                    sqlConn.Close()
                End Try
            End If
        Next
    End Sub

    ''' <summary>
    ''' Saves a payment for the selected rows. The header fields are filled in code and pushed into
    ''' the bound row with WriteValue, because setting Text alone does not update the data source
    ''' until validation. EndEdit then commits the row and Update writes it, so the header exists
    ''' and has an Id before Criar_Lista_Recibos_Pagos reads it. Documents are flagged as paid only
    ''' when every line was inserted.
    ''' </summary>
    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        Panel3.Visible = True
        ' Vendedor holds the seller's code and Valor_Total a number, not the name and the euro text shown.
        VendedorTextBox.Text = GetCodigoVendedor(cboVendedores.Text)
        ' txtTotalSelec holds text such as "152,30 €"; removing the suffix leaves "152,30" for the
        ' bound total field.
        Valor_TotalTextBox.Text = txtTotalSelec.Text.Replace(" €", "")
        ' Converts today to text in the current culture and back, which gives today's date at
        ' midnight.
        DataDateTimePicker.Value = CDate(Date.Today.ToString)
        Me.VendedorTextBox.DataBindings(0).WriteValue()
        Me.Valor_TotalTextBox.DataBindings(0).WriteValue()
        Me.DataDateTimePicker.DataBindings(0).WriteValue()
        Me.PAGAMENTOS_COMISSOES_CBBindingSource.EndEdit()
        Me.PAGAMENTOS_COMISSOES_CBTableAdapter.Update(Me.BrirobexDataSet.PAGAMENTOS_COMISSOES_CB)
        If Criar_Lista_Recibos_Pagos() Then
            Marca_Comissoes_Pagas()
        End If

        'Apenas esta implementação para que seja possivel imprimir
        Panel1.Visible = False
        ' Shows Panel2, the list of payments, once the save is done.
        Panel2.Visible = True
        Panel3.Visible = False


        ' Reloads both tables so the list shows the new header and its lines.
        Me.PAGAMENTOS_COMISSOES_CBTableAdapter.Fill(Me.BrirobexDataSet.PAGAMENTOS_COMISSOES_CB)
        Me.PAGAMENTOS_COMISSOES_LNTableAdapter.Fill(Me.BrirobexDataSet.PAGAMENTOS_COMISSOES_LN)
    End Sub

    ''' <summary>
    ''' Double-clicking a payment's cell content shows only Panel3, the same panel that
    ''' CellDoubleClick below opens.
    ''' </summary>
    Private Sub PAGAMENTOS_COMISSOES_CBDataGridView_CellContentDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles PAGAMENTOS_COMISSOES_CBDataGridView.CellContentDoubleClick
        Panel1.Visible = False
        Panel2.Visible = False
        Panel3.Visible = True
    End Sub

    ''' <summary>
    ''' Discards the pending edit on the current header, including a row added by btnAdicionar_Click
    ''' that was never saved, and returns to Panel2.
    ''' </summary>
    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        Me.PAGAMENTOS_COMISSOES_CBBindingSource.CancelEdit()
        Panel1.Visible = False
        Panel2.Visible = True
        Panel3.Visible = False
    End Sub

    Private Sub PAGAMENTOS_COMISSOES_CBDataGridView_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles PAGAMENTOS_COMISSOES_CBDataGridView.CellDoubleClick

        Panel1.Visible = False
        Panel2.Visible = False
        Panel3.Visible = True
    End Sub

    ''' <summary>
    ''' Starts a new payment: AddNew creates a pending header row that ToolStripButton1_Click later
    ''' commits or btnCancelar_Click discards. Years are loaded before sellers because binding and
    ''' selecting a seller runs cboVendedores_SelectedIndexChanged, which reads GridAnos.
    ''' </summary>
    Private Sub btnAdicionar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdicionar.Click
        Me.PAGAMENTOS_COMISSOES_CBBindingSource.AddNew()

        Carregar_Anos_Recibos()
        Carregar_Vendedores()
        cboVendedores.SelectedIndex = 0

        Panel1.Visible = True
        Panel2.Visible = False
        Panel3.Visible = False
    End Sub

    ''' <summary>
    ''' Previews the report for the payment in the grid's current row. The .frx file is loaded from
    ''' the folder in My.Settings.Reports, and each of its connections is pointed at the
    ''' application's database. The select commands of its header and line data sources are replaced
    ''' so they return only that payment, keyed on the row's first cell. A missing file or a missing
    ''' data source shows a warning and stops.
    ''' </summary>
    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        Dim strSQL2 As String
        Dim rpt As FastReport.Report

        If PAGAMENTOS_COMISSOES_CBDataGridView.CurrentRow Is Nothing Then
            Exit Sub
        End If

        strSQL = "SELECT * FROM PAGAMENTOS_COMISSOES_CB WHERE ID = '" & PAGAMENTOS_COMISSOES_CBDataGridView.CurrentRow.Cells(0).Value.ToString & "'"
        strSQL2 = "SELECT * FROM VW_LINHAS_COMISSOES WHERE CODIGO = '" & PAGAMENTOS_COMISSOES_CBDataGridView.CurrentRow.Cells(0).Value.ToString & "'"

        rpt = New FastReport.Report
        Try
            rpt.Load(My.Settings.Reports.ToString & "\Pag_Comissoes.frx")

            For i As Integer = 0 To rpt.Dictionary.Connections.Count - 1
                rpt.Dictionary.Connections(i).ConnectionString = My.Settings.BrirobexConnectionString
            Next

        Catch
            BrirobexComponents.MessageBox.Show("Ficheiro de relatório não encontrado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End Try

        Try
            DirectCast(rpt.GetDataSource("PAGAMENTOS_COMISSOES_CB"), FastReport.Data.TableDataSource).SelectCommand = strSQL
            DirectCast(rpt.GetDataSource("PAGAMENTOS_COMISSOES_LN"), FastReport.Data.TableDataSource).SelectCommand = strSQL2
        Catch
            BrirobexComponents.MessageBox.Show("Campos do relatório não encontrados!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End Try

        ' PreviewSettings is a global FastReport setting, so this button set also applies to later
        ' previews in the process.
        FastReport.Utils.Config.PreviewSettings.Buttons = FastReport.PreviewButtons.Print Or FastReport.PreviewButtons.Open Or FastReport.PreviewButtons.Save Or FastReport.PreviewButtons.Email Or FastReport.PreviewButtons.Find Or FastReport.PreviewButtons.Zoom Or FastReport.PreviewButtons.Outline Or FastReport.PreviewButtons.PageSetup Or FastReport.PreviewButtons.Edit Or FastReport.PreviewButtons.Watermark Or FastReport.PreviewButtons.Navigator Or FastReport.PreviewButtons.Close Or FastReport.PreviewButtons.Design
        rpt.Show()

    End Sub

    ''' <summary>
    ''' Deletes the payment whose Id is in IdTextBox, after a Yes/No confirmation and a Delete_Pass
    ''' dialog that returns OK. It first sets DESC_VENDEDOR back to '0' on every document listed in
    ''' the payment's lines, so those documents appear again in commission calculations. Only then
    ''' does it call Apaga_Pagamento and reload both tables.
    ''' </summary>
    Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click

        Dim Msg As String = String.Empty
        Dim Erro As Boolean = False
        If PAGAMENTOS_COMISSOES_CBDataGridView.RowCount = 0 Then
            Exit Sub
        Else
            ' The prompt depends on My.Settings.idioma: de-DE and fr-FR get the Portuguese text,
            ' and any value not listed leaves the prompt empty.
            Select Case My.Settings.idioma
                Case "de-DE"
                    Msg = "Deseja apagar o pagamento seleccionado?"
                Case "fr-FR"
                    Msg = "Deseja apagar o pagamento seleccionado?"
                Case "en-EN"
                    Msg = "Do you wish to delete the selected payment?"
                Case "pt-PT"
                    Msg = "Deseja apagar o pagamento seleccionado?"
            End Select

            Dim answer As DialogResult
            answer = BrirobexComponents.MessageBox.Show(Msg, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If answer = DialogResult.Yes Then
                Dim AP As New Delete_Pass
                Dim result = AP.ShowDialog
                If result = DialogResult.OK Then
                    Dim sqlConn As SqlConnection = Nothing
                    Dim sqlComm As SqlCommand
                    Dim strConn As String = My.Settings.BrirobexConnectionString
                    Try
                        sqlConn = New SqlConnection(strConn)
                        sqlComm = New SqlCommand
                        sqlConn.Open()

                        Dim strSQL As String
                        Dim DocDataSet_1 As DataSet
                        Dim DocAdapter_1 As SqlDataAdapter
                        Dim strConn_1 As String
                        strConn_1 = My.Settings.BrirobexConnectionString
                        Dim sqlConn_1 As SqlConnection = New SqlConnection(strConn_1)

                        'Buscar recibos do pagamento
                        strSQL = "SELECT CODREC FROM PAGAMENTOS_COMISSOES_LN WHERE CODIGO = @Codigo"
                        DocAdapter_1 = New SqlDataAdapter(strSQL, sqlConn_1)
                        DocAdapter_1.SelectCommand.Parameters.AddWithValue("@Codigo", IdTextBox.Text)
                        DocDataSet_1 = New DataSet
                        DocAdapter_1.Fill(DocDataSet_1, "PAGAMENTOS_COMISSOES_LN")

                        ' One command is reused for every line; Parameters.Clear stops @Codigo
                        ' from being added a second time.
                        For Each rows As DataRow In DocDataSet_1.Tables("PAGAMENTOS_COMISSOES_LN").Rows
                            With sqlComm
                                .CommandType = CommandType.Text
                                .CommandText = "UPDATE DOCUMENTO_CB SET DESC_VENDEDOR = '0' WHERE Codigo = @Codigo"
                                .Parameters.Clear()
                                .Parameters.AddWithValue("@Codigo", rows("CODREC").ToString)
                                .Connection = sqlConn
                            End With
                            sqlComm.ExecuteNonQuery()
                        Next
                    Catch caught As Exception
                        BrirobexComponents.MessageBox.Show("Erro ao marcar comissão não paga no documento ! ", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Erro = True
                        ' Exit Sub still runs Finally to close the connection, and Apaga_Pagamento
                        ' is never reached, so the payment and its lines remain.
                        Exit Sub
                    Finally
                        sqlConn.Close()
                    End Try

                    If Not Erro Then
                        Apaga_Pagamento(IdTextBox.Text)
                        Me.PAGAMENTOS_COMISSOES_CBTableAdapter.Fill(Me.BrirobexDataSet.PAGAMENTOS_COMISSOES_CB)
                        Me.PAGAMENTOS_COMISSOES_LNTableAdapter.Fill(Me.BrirobexDataSet.PAGAMENTOS_COMISSOES_LN)
                    End If
                End If
            End If
        End If

    End Sub

    Private Function Apaga_Pagamento(ByVal CodPag As String)
        Dim sqlConn As SqlConnection = Nothing
        Dim sqlComm As SqlCommand
        Dim response As String = String.Empty
        Dim strConn As String = My.Settings.BrirobexConnectionString

        Try
            sqlConn = New SqlConnection(strConn)
            sqlComm = New SqlCommand
            With sqlComm
                .CommandType = CommandType.Text
                .CommandText = "DELETE FROM PAGAMENTOS_COMISSOES_LN WHERE CODIGO = @CodPag"
                .Parameters.AddWithValue("@CodPag", CodPag)
                .Connection = sqlConn
            End With
            sqlConn.Open()
            response = sqlComm.ExecuteNonQuery()

            With sqlComm
                .CommandType = CommandType.Text
                .CommandText = "DELETE FROM PAGAMENTOS_COMISSOES_CB WHERE ID = @CodPag"
                .Connection = sqlConn
            End With
            response = sqlComm.ExecuteNonQuery()
        Catch caught As Exception
            MsgBox("Erro ao apagar pagamento de comissões!", MsgBoxStyle.Exclamation, Application.ProductName)
        Finally
            sqlConn.Close()
        End Try
        Return response
    End Function

End Class
