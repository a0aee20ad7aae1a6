' Builds and runs the stock-movement query behind the SgcStockHeader grid, and creates a
' damaged-stock note from one selected grid row. LoadStockHeader turns optional row-limit, type
' and date-range filters into one SQL text. It returns the result as a DataTable, or Nothing after
' logging the failure. The filter-edit and date-picker handlers store their filter values in form
' fields, call LoadStockHeader again, and then refill the grid through LoadControlData.
' CmsiNSD_Click checks the selected row's cells, asks for a quantity and a reason, and creates the
' note inside one model-context transaction that it commits or rolls back.
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions

Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Validator
Imports DevComponents.DotNetBar.SuperGrid
Imports DevComponents.Editors

Partial Public Class FrmStock
    Inherits System.Windows.Forms.Form

#Region "Load"
    ''' <summary>
    ''' Returns one row per StockBody movement with its entity, document links and computed purchase
    ''' and sale prices, or Nothing when the query fails. Callers pass dateBegin and dateEnd as
    ''' values because their .Value is read without a check. A maxRows or type that is Nothing or
    ''' not above zero adds no TOP clause and no type filter.
    ''' </summary>
    Private Function LoadStockHeader( _
        Optional ByVal maxRows As Nullable(Of Integer) = Nothing, _
        Optional ByVal type As Nullable(Of Integer) = Nothing, _
        Optional ByVal dateBegin As Nullable(Of DateTime) = Nothing, _
        Optional ByVal dateEnd As Nullable(Of DateTime) = Nothing _
        ) As DataTable
        Dim commandText As String
        Dim commandParameters As New Dictionary(Of SqlParameter, Object)

        Dim clientesTable As New Model.ClientesTable(_modelContext, Nothing, Nothing)
        Dim stockHeaderTable As New Model.StockHeaderTable(_modelContext, Nothing, Nothing)

        Dim beginTime = "2000-01-01 00:00:00"
        Dim endTime = "2050-12-31 23:59:59"

        ' Builds the range bounds as fixed-width "yyyy-MM-dd HH:mm:ss" text. PadLeft turns a month
        ' of 3 into "03" and a day of 7 into "07". The bounds start at midnight and end at
        ' 23:59:59, so both end days are fully included.
        beginTime = String.Concat(dateBegin.Value.Year.ToString, "-", dateBegin.Value.Month.ToString.PadLeft(2, "0"), "-", dateBegin.Value.Day.ToString.PadLeft(2, "0"), " 00:00:00")
        endTime = String.Concat(dateEnd.Value.Year.ToString, "-", dateEnd.Value.Month.ToString.PadLeft(2, "0"), "-", dateEnd.Value.Day.ToString.PadLeft(2, "0"), " 23:59:59")

        clientesTable.Init()
        stockHeaderTable.Init()

        commandText = String.Empty
        commandText += "SELECT"
        ' TOP(@MaxRows) is only written when maxRows is above zero, so a limit of 0 returns every
        ' matching row.
        If Not IsNothing(maxRows) Then
            If maxRows > 0 Then
                commandText += " TOP(@MaxRows)"
                commandParameters.Add(New SqlParameter("@MaxRows", SqlDbType.Int), maxRows)
            End If
        End If
        commandText += vbNewLine
        commandText += "    dt.*,"                              + vbNewLine
        commandText += "    CASE"                               + vbNewLine
        ' Unit purchase price is the line's Preco_Total divided by Quantidade, rounded to 3
        ' decimals. For example, 10 / 3 gives 3.333. 'I' rows price from their own DocLineID,
        ' while 'O', 'B' and 'D' rows price from the entry line in IDocLineID.
        commandText += "        WHEN dt.Type = 'I' THEN (SELECT CAST(ROUND(dln.Preco_Total / dln.Quantidade, 3) AS DECIMAL(18,3)) FROM Documento_Ln dln WHERE dln.Codigo_Auto = dt.DocLineID)"                               + vbNewLine
        commandText += "        WHEN dt.Type = 'O' OR dt.Type = 'B' OR dt.Type = 'D' THEN (SELECT CAST(ROUND(dln.Preco_Total / dln.Quantidade, 3) AS DECIMAL(18,3)) FROM Documento_Ln dln WHERE dln.Codigo_Auto = dt.IDocLineID)"                               + vbNewLine
        commandText += "        ELSE NULL"                               + vbNewLine
        commandText += "    END AS Preco_Compra_Unit,"                               + vbNewLine
        commandText += "    CASE"                               + vbNewLine
        ' Total purchase price scales the unit price by the moved quantity: IQuantity for 'I' and
        ' 'B', OQuantity for 'O' and 'D'. With IQuantity 2, Preco_Total 10 and Quantidade 3, it
        ' gives 2*10/3 = 6.667. The multiplication happens before the division, so this is not the
        ' rounded unit price times the quantity.
        commandText += "        WHEN dt.Type = 'I' THEN (SELECT CAST(ROUND(dt.IQuantity * dln.Preco_Total / dln.Quantidade, 3) AS DECIMAL(18,3)) FROM Documento_Ln dln WHERE dln.Codigo_Auto = dt.DocLineID)"                               + vbNewLine
        commandText += "        WHEN dt.Type = 'O' THEN (SELECT CAST(ROUND(dt.OQuantity * dln.Preco_Total / dln.Quantidade, 3) AS DECIMAL(18,3)) FROM Documento_Ln dln WHERE dln.Codigo_Auto = dt.IDocLineID)"                               + vbNewLine
        commandText += "        WHEN dt.Type = 'B' THEN (SELECT CAST(ROUND(dt.IQuantity * dln.Preco_Total / dln.Quantidade, 3) AS DECIMAL(18,3)) FROM Documento_Ln dln WHERE dln.Codigo_Auto = dt.IDocLineID)"                               + vbNewLine
        commandText += "        WHEN dt.Type = 'D' THEN (SELECT CAST(ROUND(dt.OQuantity * dln.Preco_Total / dln.Quantidade, 3) AS DECIMAL(18,3)) FROM Documento_Ln dln WHERE dln.Codigo_Auto = dt.IDocLineID)"                               + vbNewLine
        commandText += "        ELSE NULL"                               + vbNewLine
        commandText += "    END AS Preco_Compra_Total,"                               + vbNewLine
        commandText += "    CASE"                               + vbNewLine
        ' Sale prices come from the line in FTLineID, which the inner query resolves. Types other
        ' than 'B', 'D' and 'O' get NULL.
        commandText += "        WHEN dt.Type = 'B' OR dt.Type = 'D' OR dt.Type = 'O' THEN (SELECT CAST(ROUND(dln.Preco_Total / dln.Quantidade, 3) AS DECIMAL(18,3)) FROM Documento_Ln dln WHERE dln.Codigo_Auto = dt.FTLineID)"                               + vbNewLine
        commandText += "        ELSE NULL"                               + vbNewLine
        commandText += "    END AS Preco_Venda_Unit,"                               + vbNewLine
        commandText += "    CASE"                               + vbNewLine
        ' Same quantity choice as the purchase total: OQuantity for 'O' and 'D', IQuantity for
        ' 'B'.
        commandText += "        WHEN dt.Type = 'O' THEN (SELECT CAST(ROUND(dt.OQuantity * dln.Preco_Total / dln.Quantidade, 3) AS DECIMAL(18,3)) FROM Documento_Ln dln WHERE dln.Codigo_Auto = dt.FTLineID)"                               + vbNewLine
        commandText += "        WHEN dt.Type = 'B' THEN (SELECT CAST(ROUND(dt.IQuantity * dln.Preco_Total / dln.Quantidade, 3) AS DECIMAL(18,3)) FROM Documento_Ln dln WHERE dln.Codigo_Auto = dt.FTLineID)"                               + vbNewLine
        commandText += "        WHEN dt.Type = 'D' THEN (SELECT CAST(ROUND(dt.OQuantity * dln.Preco_Total / dln.Quantidade, 3) AS DECIMAL(18,3)) FROM Documento_Ln dln WHERE dln.Codigo_Auto = dt.FTLineID)"                               + vbNewLine
        commandText += "        ELSE NULL"                               + vbNewLine
        commandText += "    END AS Preco_Venda_Total"                               + vbNewLine
        commandText += "FROM"                               + vbNewLine
        commandText += "("                               + vbNewLine
        ' The inner query, aliased dt, flattens StockBody with its header, supplier and client.
        ' The outer query can then refer to its derived columns such as FTLineID by name.
        commandText += "SELECT"                               + vbNewLine
        commandText += "    sb.ID,"                               + vbNewLine
        ' For DocTypeID 37 the supplier code and name come first and the client is the fallback.
        ' Every other document type prefers the client. ISNULL covers rows that have only one of
        ' the two.
        commandText += "    CASE sb.DocTypeID WHEN 37 THEN ISNULL(sb.SupplierCode, sb.ClientCode) ELSE ISNULL(sb.ClientCode, sb.SupplierCode) END AS EntityCode,"                               + vbNewLine
        commandText += "    CASE sb.DocTypeID WHEN 37 THEN ISNULL(f.Nome, c.Nome_Cliente) ELSE ISNULL(c.Nome_Cliente, f.Nome) END AS EntityName,"                               + vbNewLine
        commandText += "    sb.Type,"                               + vbNewLine
        commandText += "    sb.StockDate,"                               + vbNewLine
        commandText += "    sb.StockHeaderCode,"                               + vbNewLine
        commandText += "    sh.Lines,"                               + vbNewLine
        commandText += "    sb.DocCode,"                               + vbNewLine
        commandText += "    sb.DocLineID,"                               + vbNewLine
        commandText += "    sb.DocLineCode,"                               + vbNewLine
        commandText += "    sb.IDocCode,"                               + vbNewLine
        commandText += "    sb.IDocLineID,"                               + vbNewLine
        commandText += "    sb.IDocLineCode,"                               + vbNewLine
        commandText += "    CASE"                               + vbNewLine
        ' For 'B' and 'D' rows, the sale document is found through DocumentExport from the
        ' original document line (ODocID, ODocLineID), limited to DTypeId 1, 11 or 13. A DTypeId
        ' of 1 gives DCode directly. Any other value follows one more export hop whose source is
        ' that destination line. TOP 1 keeps a single value when several exports match. 'O' rows
        ' take ODocCode as stored.
        commandText += "        WHEN sb.Type = 'B' OR sb.Type = 'D' THEN (SELECT TOP 1 CASE WHEN de.DTypeId = 1 THEN de.DCode ELSE (SELECT de2.DCode FROM DocumentExport de2 WHERE de2.SID = de.DID AND de2.SLineId = de.DLineId) END FROM DocumentExport de WHERE de.SID = sb.ODocID AND de.SLineId = sb.ODocLineID AND de.DTypeId in (1, 11, 13))"                               + vbNewLine
        commandText += "        WHEN sb.Type = 'O' THEN sb.ODocCode"                               + vbNewLine
        commandText += "        ELSE NULL"                               + vbNewLine
        commandText += "    END AS FTCode,"                               + vbNewLine
        commandText += "    CASE"                               + vbNewLine
        ' Same lookup as FTCode but returns the destination line ID. The outer query uses it to
        ' fetch sale prices from Documento_Ln.
        commandText += "        WHEN sb.Type = 'B' OR sb.Type = 'D' THEN (SELECT TOP 1 CASE WHEN de.DTypeId = 1 THEN de.DLineId ELSE (SELECT de2.DLineId FROM DocumentExport de2 WHERE de2.SID = de.DID AND de2.SLineId = de.DLineId) END FROM DocumentExport de WHERE de.SID = sb.ODocID AND de.SLineId = sb.ODocLineID AND de.DTypeId in (1, 11, 13))"                               + vbNewLine
        commandText += "        WHEN sb.Type = 'O' THEN sb.ODocLineID"                               + vbNewLine
        commandText += "        ELSE NULL"                               + vbNewLine
        commandText += "    END AS FTLineID,"                               + vbNewLine
        commandText += "    CASE"                               + vbNewLine
        ' Same lookup again, returning the destination line code.
        commandText += "        WHEN sb.Type = 'B' OR sb.Type = 'D' THEN (SELECT TOP 1 CASE WHEN de.DTypeId = 1 THEN de.DLineCode ELSE (SELECT de2.DLineCode FROM DocumentExport de2 WHERE de2.SID = de.DID AND de2.SLineId = de.DLineId) END FROM DocumentExport de WHERE de.SID = sb.ODocID AND de.SLineId = sb.ODocLineID AND de.DTypeId in (1, 11, 13))"                               + vbNewLine
        commandText += "        WHEN sb.Type = 'O' THEN sb.ODocLineCode"                               + vbNewLine
        commandText += "        ELSE NULL"                               + vbNewLine
        commandText += "    END AS FTLineCode, "                               + vbNewLine
        commandText += "    sb.ProductCode,"                               + vbNewLine
        commandText += "    sb.ProductID,"                               + vbNewLine
        ' Rows dated on or before a fixed cutoff show the largest ZQuantity found across all
        ' StockBody rows of the same product. Later rows show NULL.
        commandText += "    CASE WHEN sb.StockDate <= '2018-01-01T23:59:59' THEN (SELECT MAX(sb2.ZQuantity) FROM StockBody sb2 GROUP BY sb2.ProductID HAVING sb2.ProductID = sb.ProductID) ELSE NULL END AS ZQuantity,"                               + vbNewLine
        commandText += "    sb.BQuantity,"                               + vbNewLine
        commandText += "    sb.IQuantity,"                               + vbNewLine
        commandText += "    sb.OQuantity,"                               + vbNewLine
        commandText += "    sb.Quantity,"                               + vbNewLine
        ' The flags become letters with opposite senses. IsArchived 1 gives 'A', while IsActive 1
        ' gives 'N', so 'N' in the IsActive column marks an active row.
        commandText += "    CASE sb.IsArchived WHEN 1 THEN 'A' ELSE 'N' END AS IsArchived,"                               + vbNewLine
        commandText += "    CASE sb.IsActive WHEN 1 THEN 'N' ELSE 'A' END AS IsActive"                               + vbNewLine
        commandText += "FROM StockBody sb"                               + vbNewLine
        commandText += "LEFT OUTER JOIN StockHeader sh ON sb.StockHeaderID = sh.ID"                               + vbNewLine
        commandText += "LEFT OUTER JOIN Fornecedores f ON sb.SupplierID = f.Codigo"                               + vbNewLine
        commandText += "LEFT OUTER JOIN Clientes c ON sb.ClientID = c.Codigo"                               + vbNewLine
        commandText += ") dt"                               + vbNewLine
        ' Rows whose entry and exit quantities are both zero are dropped; ABS keeps negative
        ' quantities from cancelling out.
        commandText += "WHERE ABS(dt.IQuantity) + ABS(dt.OQuantity) > 0 AND"                              + vbNewLine
        ' Style 120 renders StockDate in the same fixed-width format as beginTime and endTime.
        ' Plain string comparison therefore orders the values the same way as the dates do.
        commandText += "CONVERT(varchar, dt.StockDate, 120) >= '" + beginTime + "' AND " +
                       "CONVERT(varchar, dt.StockDate, 120) <= '" + endTime + "'"                         + vbNewLine
        commandParameters.Add(New SqlParameter("@StockDateBegin", SqlDbType.DateTime), dateBegin)
        commandParameters.Add(New SqlParameter("@StockDateEnd", SqlDbType.DateTime), dateEnd)
        ' Type codes: 1 keeps 'I' and 'O', 2 to 6 keep 'I', 'O', 'R', 'E' and 'D' in turn. A value
        ' above 6 matches no Case and adds no condition. The unqualified Type resolves to dt.Type.
        If Not IsNothing(type) Then
            If type > 0 Then
                commandText += vbNewLine
                Select Case type
                    Case 1 : commandText += " AND Type IN('I', 'O')" : commandParameters.Add(New SqlParameter("@Type1", SqlDbType.Char), "I") : commandParameters.Add(New SqlParameter("@Type2", SqlDbType.Char), "O")
                    Case 2 : commandText += " AND Type = 'I'" : commandParameters.Add(New SqlParameter("@Type", SqlDbType.Char), "I")
                    Case 3 : commandText += " AND Type = 'O'" : commandParameters.Add(New SqlParameter("@Type", SqlDbType.Char), "O")
                    Case 4 : commandText += " AND Type = 'R'" : commandParameters.Add(New SqlParameter("@Type", SqlDbType.Char), "R")
                    Case 5 : commandText += " AND Type = 'E'" : commandParameters.Add(New SqlParameter("@Type", SqlDbType.Char), "E")
                    Case 6 : commandText += " AND Type = 'D'" : commandParameters.Add(New SqlParameter("@Type", SqlDbType.Char), "D")
                End Select
            End If
        End If
        commandText += vbNewLine
        ' Newest movements come first. Combined with TOP, a row limit keeps the most recent rows.
        commandText += "ORDER BY dt.StockDate DESC" + vbNewLine
        commandParameters = Nothing

        Dim result As Boolean = False
        Dim stockHeader_Table As DataTable
        ' ExecuteReader reports success through the ByRef result flag rather than by throwing. On
        ' failure the model context's last exception is logged and Nothing goes back to the
        ' caller, which shows the error to the user.
        stockHeader_Table = _modelContext.ExecuteReader(commandText, commandParameters, result)
        If Not result Then
            _modelContext.LogException(_modelContext.LastException)
            Return Nothing
        End If

        Return stockHeader_Table
    End Function
#End Region

#Region "SuperGrid"
    Private Sub SgcStockHeader_FilterEditValueChanged(sender As Object, e As GridFilterEditValueChangedEventArgs) Handles SgcStockHeader.FilterEditValueChanged
    End Sub

    ''' <summary>
    ''' Reloads the whole table with all four stored filters whenever a grid filter edit ends. The
    ''' grid is only refilled when the load succeeded.
    ''' </summary>
    Private Sub SgcStockHeader_FilterEndEdit(sender As Object, e As GridFilterEndEditEventArgs) Handles SgcStockHeader.FilterEndEdit
        ' No load is attempted while there is no model context to query.
        If IsNothing(_modelContext) Then Return

        _stockHeaderDataTable = LoadStockHeader(_stockFilterMaxRows, _stockFilterType, _stockHeaderFilterDateBegin, _stockHeaderFilterDateEnd)
        If IsNothing(_stockHeaderDataTable) Then
            Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - ERRO - Erro ao ler stocks!")
            BrirobexComponents.MessageBox.Show("Erro ao ler stocks!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If

        LoadControlData(SgcStockHeader, Nothing)
    End Sub

    ''' <summary>
    ''' Stores the new start date and reloads. The equality check skips a reload when the picker
    ''' reports a value equal to the stored filter.
    ''' </summary>
    Private Sub _dtpDateBegin_ValueChanged(sender As Object, e As EventArgs) Handles _dtpDateBegin.ValueChanged
        If IsNothing(_modelContext) Then Return

        If _stockHeaderFilterDateBegin = _dtpDateBegin.Value Then Return

        _stockHeaderFilterDateBegin = _dtpDateBegin.Value
        _stockHeaderDataTable = LoadStockHeader(_stockFilterMaxRows, _stockFilterType, _stockHeaderFilterDateBegin, _stockHeaderFilterDateEnd)
        If IsNothing(_stockHeaderDataTable) Then
            Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - ERRO - Erro ao ler stocks!")
            BrirobexComponents.MessageBox.Show("Erro ao ler stocks!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If

        LoadControlData(SgcStockHeader, Nothing)
    End Sub

    ''' <summary>
    ''' Mirror of the start-date handler for the end of the range. The date stored here is the one
    ''' LoadStockHeader pads to 23:59:59.
    ''' </summary>
    Private Sub _dtpDateEnd_ValueChanged(sender As Object, e As EventArgs) Handles _dtpDateEnd.ValueChanged
        If IsNothing(_modelContext) Then Return

        If _stockHeaderFilterDateEnd = _dtpDateEnd.Value Then Return

        _stockHeaderFilterDateEnd = _dtpDateEnd.Value
        _stockHeaderDataTable = LoadStockHeader(_stockFilterMaxRows, _stockFilterType, _stockHeaderFilterDateBegin, _stockHeaderFilterDateEnd)
        If IsNothing(_stockHeaderDataTable) Then
            Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - ERRO - Erro ao ler stocks!")
            BrirobexComponents.MessageBox.Show("Erro ao ler stocks!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If

        LoadControlData(SgcStockHeader, Nothing)
    End Sub

    ''' <summary>
    ''' Creates a damaged-stock note from the selected entry row. Every check that fails exits
    ''' silently; only failures after the transaction begins show a message. The note is built from
    ''' the StockBody row whose ID is in column 0, using a user-entered quantity and reason.
    ''' </summary>
    Private Sub CmsiNSD_Click(sender As Object, e As EventArgs) Handles CmsiNSD.Click
        Dim det_docid As String = String.Empty
        Dim det_qty As String = String.Empty
        Dim det_netunitprice As String = String.Empty
        Dim det_nettotal As String = String.Empty
        Dim det_baseqtd As String = String.Empty
        Dim baseid As Int64 = 0
        Dim doctypeid As String = String.Empty
        Dim isactive As String = String.Empty

        If SgcStockHeader.PrimaryGrid.Rows.Count() = 0 Then Exit Sub

        ' Verificar se só existe uma linha selecionada, e no modo anterior sem sub-grelha é selecionada uma linha de cabeçalho!
        If SgcStockHeader.PrimaryGrid.SelectedRowCount <> 1 Then Exit Sub

        ' Verificar se existe uma linha activa!
        If IsNothing(SgcStockHeader.PrimaryGrid.ActiveRow) Then Exit Sub

        ' Column 0 holds the row ID. The text is cut at the first '.' or ',' before it is checked
        ' and converted, so "1234.00" or "1234,00" both give 1234.
        det_docid = SgcStockHeader.PrimaryGrid.GetCell(SgcStockHeader.PrimaryGrid.ActiveRow.RowIndex, 0).Value

        If IsNothing(det_docid) Then Exit Sub
        If det_docid.Trim.Length = 0 Then Exit Sub
        If Not IsNumeric(det_docid.Trim.Split(".")(0).Split(",")(0)) Then Exit Sub
        baseid = Convert.ToInt64(CDec(det_docid.Trim.Split(".")(0).Split(",")(0)))

        doctypeid = SgcStockHeader.PrimaryGrid.GetCell(SgcStockHeader.PrimaryGrid.ActiveRow.RowIndex, 3).Value

        If IsNothing(doctypeid) Then Exit Sub
        If doctypeid.Trim.Length = 0 Then Exit Sub
        ' Only rows whose column 3 holds 'I' can produce a note.
        If doctypeid.Trim <> "I" Then Exit Sub

        isactive = SgcStockHeader.PrimaryGrid.GetCell(SgcStockHeader.PrimaryGrid.ActiveRow.RowIndex, 26).Value

        If IsNothing(isactive) Then Exit Sub
        If isactive.Trim.Length = 0 Then Exit Sub
        ' The row's column 26 must hold exactly 'N', otherwise nothing is created.
        If isactive.Trim <> "N" Then Exit Sub

        ' Columns 19, 20 and 21 must each be non-empty and numeric, or the handler exits. Column
        ' 21's value is the upper bound for the damaged quantity.
        det_qty = SgcStockHeader.PrimaryGrid.GetCell(SgcStockHeader.PrimaryGrid.ActiveRow.RowIndex, 19).Value

        If IsNothing(det_qty) Then Exit Sub
        If det_qty.Trim.Length = 0 Then Exit Sub
        If Not IsNumeric(det_qty.Trim) Then Exit Sub
        Dim iqty As Decimal = CDec(det_qty)

        det_netunitprice = SgcStockHeader.PrimaryGrid.GetCell(SgcStockHeader.PrimaryGrid.ActiveRow.RowIndex, 20).Value

        If IsNothing(det_netunitprice) Then Exit Sub
        If det_netunitprice.Trim.Length = 0 Then Exit Sub
        If Not IsNumeric(det_netunitprice.Trim) Then Exit Sub
        Dim inetunitprice As Decimal = CDec(det_netunitprice)

        det_nettotal = SgcStockHeader.PrimaryGrid.GetCell(SgcStockHeader.PrimaryGrid.ActiveRow.RowIndex, 21).Value

        If IsNothing(det_nettotal) Then Exit Sub
        If det_nettotal.Trim.Length = 0 Then Exit Sub
        If Not IsNumeric(det_nettotal.Trim) Then Exit Sub
        Dim inettotal As Decimal = CDec(det_nettotal)

        ' InputBox returns an empty string when the user cancels, so the length check below treats
        ' Cancel like blank input.
        det_baseqtd = InputBox("Quantidade de Stock Danificado?", "Criação de Nota de Stock Danificado")
        If IsNothing(det_baseqtd) Then Exit Sub
        If det_baseqtd.Trim.Length = 0 Then Exit Sub
        If Not IsNumeric(det_baseqtd.Trim) Then Exit Sub
        ' Range example: with 5 in column 21, an entry of 2.5 passes, while 0, -1 or 6 end the
        ' handler.
        Dim dqty As Decimal = CDec(det_baseqtd)

        ' The entered quantity must be positive and may not exceed the line's Quantity (column 21).
        If dqty <= 0 OrElse dqty > inettotal Then
            ' Quantidade inválida!
            Exit Sub
        End If

        ' The reason box opens with a default text. Clearing it or pressing Cancel aborts before
        ' any transaction starts.
        Dim daux As String = InputBox("Qual a justificação dos danos?", "Motivo", "Stock danificado")
        If IsNothing(daux) Then Exit Sub
        If daux.Trim.Length = 0 Then Exit Sub

        ' Everything from reading the source row to creating the note runs in one transaction.
        ' Each later failure path rolls it back before showing its message.
        If Not _modelContext.BeginTransaction() Then
            BrirobexComponents.MessageBox.Show("Erro ao iniciar transação!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If

        ' Criar nota de stock cujos dados são baseados numa nota de stock
        '  quantidade = quantidade no mesmo artigo
        Dim stockBodyTable As New Model.StockBodyTable(_modelContext, baseid, Nothing)
        ' Refresh loads the StockBody row for baseid; if it cannot be read no note is created.
        If Not stockBodyTable.Refresh() Then
            _modelContext.RollbackTransaction()
            BrirobexComponents.MessageBox.Show("Erro ao ler corpo de nota de entrada de stock!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If

        Dim newStockSerial As Model.StockHeaderTable = Nothing
        Dim exception As Exception = Nothing

        Dim SerialStockNDano As Model.SerialTable = GetSerialForNSD()
        ' CreateNSD gets the serial from GetSerialForNSD along with the quantity, reason and
        ' current user name. It reports failure either through the exception out-parameter or by
        ' returning Nothing, and each case is checked separately.
        newStockSerial = stockBodyTable.CreateNSD(SerialStockNDano, dqty, daux, Principal.lblUser.Text, exception)
        If Not IsNothing(exception) Then
            _modelContext.RollbackTransaction()
            BrirobexComponents.MessageBox.Show(exception.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If

        If IsNothing(newStockSerial) Then
            _modelContext.RollbackTransaction()
            BrirobexComponents.MessageBox.Show("Não foi possível criar Nota de Stock Danificado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If

        ' A failed commit is followed by an explicit rollback, so the note is not left
        ' half-written.
        If Not _modelContext.CommitTransaction() Then
            _modelContext.RollbackTransaction()
            BrirobexComponents.MessageBox.Show("Erro ao submeter transação!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If

        ' The new note's code is shown only after a successful commit.
        BrirobexComponents.MessageBox.Show("Criada Nota de Stock Danificado: " & newStockSerial.Code, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)

    End Sub

#End Region

End Class
