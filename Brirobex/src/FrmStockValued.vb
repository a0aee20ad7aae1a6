' Builds a valued stock report for a date range, shows it in a grid, and exports it as
' tab-separated clipboard text, an XML stock file or a semicolon-separated file. The form builds
' one ModelContext in its constructor, opens it when first shown, and releases it on close or
' whenever LoadData fails. LoadData assembles a single T-SQL batch from the checkbox states. The
' batch fills a table variable with product, impairment, depreciation, reversal and damaged rows,
' then selects them totalled per product, or per product and type. The copy and export handlers
' read only from the grid, by cell index, so both file exports first check a fixed set of options
' and rerun LoadData through the refresh button.
Imports System.Data.SqlClient
Imports System.IO
Imports System.Text
Imports System.Xml

Public Class FrmStockValued

    ''' <summary>
    ''' The form's only database context. It is Nothing after a failed open or a failed load, which
    ''' tells FormClosed not to call Close on it a second time.
    ''' </summary>
    Private _modelContext As Model.ModelContext = Nothing

    Public Sub New()
        InitializeComponent()
        ' Only constructs the context with the connection string from settings; no connection is
        ' opened until the Shown handler runs.
        _modelContext = New Model.ModelContext(My.Settings.BrirobexConnectionString)
    End Sub

    ''' <summary>
    ''' Opening and the first load happen on Shown rather than in the constructor, so the form can
    ''' show a message and close itself if either step fails.
    ''' </summary>
    Private Sub FrmStockValued_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        If Not _modelContext.Open() Then
            ' Clearing the field before Me.Close means FormClosed skips Close on a context that
            ' never opened.
            _modelContext = Nothing
            Call Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString() & " - " & Now.ToLongTimeString() & " @ " & Me.Text & " - " & "INICIO" & " - " & "Erro ao aceder a base de dados!")
            BrirobexComponents.MessageBox.Show("Erro ao aceder a base de dados!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Me.Close()
            Exit Sub
        End If
        ' LoadData reports failure through its return value, not an exception. On failure the
        ' context is closed and cleared here first, so the FormClosed handler finds Nothing and
        ' does not close it twice.
        If Not LoadData() Then
            _modelContext.Close()
            _modelContext = Nothing
            Call Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString() & " - " & Now.ToLongTimeString() & " @ " & Me.Text & " - " & "INICIO" & " - " & "Erro ao aceder a documentos de stock!")
            BrirobexComponents.MessageBox.Show("Erro ao calcular dados de stock!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Runs on every close path, including the error paths above that have already cleared the
    ''' field, hence the null check.
    ''' </summary>
    Private Sub FrmStockValued_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        If _modelContext IsNot Nothing Then
            Call _modelContext.Close()
        End If
        _modelContext = Nothing
    End Sub

    ''' <summary>
    ''' Builds one T-SQL batch whose parts depend on the checkboxes, runs it with date and optional
    ''' product-code parameters, and binds the result to DgvData. It returns False, after logging
    ''' the context's last exception, only when the query fails; callers decide how to recover.
    ''' </summary>
    Public Function LoadData() As Boolean

        ' Snaps the begin picker to midnight and the end picker (next line) to 23:59:59, so the
        ' BETWEEN filters below cover whole days. The pickers themselves are changed, and the
        ' export guards compare against these snapped values.
        DtpBegin.Value = New Date(DtpBegin.Value.Year, DtpBegin.Value.Month, DtpBegin.Value.Day, 0, 0, 0)
        DtpEnd.Value = New Date(DtpEnd.Value.Year, DtpEnd.Value.Month, DtpEnd.Value.Day, 23, 59, 59)

        Dim success As Boolean

        Dim sqlCommandText As String = String.Empty

        ' Every enabled section inserts rows with these eight columns into this table variable,
        ' and the final SELECT reads only from it. Each section must therefore select its values
        ' in this exact column order.
        sqlCommandText += "DECLARE @StockValuedTemp table (" & vbNewLine
        sqlCommandText += "    Type CHAR(2)" & vbNewLine
        sqlCommandText += "    , Category VARCHAR(255)" & vbNewLine
        sqlCommandText += "    , SubCategory VARCHAR(255)" & vbNewLine
        sqlCommandText += "    , ProductCode VARCHAR(255)" & vbNewLine
        sqlCommandText += "    , ProductDescription VARCHAR(255)" & vbNewLine
        sqlCommandText += "    , Stock DECIMAL(18,3)" & vbNewLine
        sqlCommandText += "    , Amount DECIMAL(18,3)" & vbNewLine
        sqlCommandText += "    , Total DECIMAL(18,3)" & vbNewLine
        sqlCommandText += ")" & vbNewLine

        ' Product section. It works out a stock quantity per product from StockBody in two periods
        ' split at a fixed timestamp, merges the two periods, prices each product and inserts type
        ' 'P' rows.
        If ChkProducts.Checked = True Then
            sqlCommandText += "INSERT INTO @StockValuedTemp" & vbNewLine
            sqlCommandText += "SELECT" & vbNewLine
            sqlCommandText += "    'P' AS Type," & vbNewLine
            sqlCommandText += "    dtx0.Category AS Category," & vbNewLine
            sqlCommandText += "    dtx0.SubCategory AS SubCategory," & vbNewLine
            sqlCommandText += "    dtx0.ProductCode AS ProductCode," & vbNewLine
            sqlCommandText += "    dtx0.ProductDescription AS ProductDescription," & vbNewLine
            sqlCommandText += "    dtx0.Stock AS Stock," & vbNewLine
            sqlCommandText += "    dtx0.Amount AS Amount," & vbNewLine
            sqlCommandText += "    dtx0.Total" & vbNewLine
            sqlCommandText += "FROM" & vbNewLine
            sqlCommandText += "(" & vbNewLine
            sqlCommandText += "SELECT" & vbNewLine
            sqlCommandText += "    gquantities.Categoria AS Category," & vbNewLine
            sqlCommandText += "    gquantities.SubCategoria AS SubCategory," & vbNewLine
            sqlCommandText += "    gquantities.Codigo AS ProductCode," & vbNewLine
            sqlCommandText += "    gquantities.Descricao AS ProductDescription," & vbNewLine
            sqlCommandText += "    gquantities.Stock AS Stock," & vbNewLine
            ' A product with no qualifying price row gets a price of 0. Its row is still inserted,
            ' with an Amount and a Total of 0.
            sqlCommandText += "    ISNULL(dprices.Preco, 0) AS 'Amount'," & vbNewLine
            ' The value is stock times unit price, rounded to 3 decimals; for example, a stock of
            ' 7 at a price of 2.5 gives 17.500.
            sqlCommandText += "    CAST(ROUND(gquantities.Stock * ISNULL(dprices.Preco, 0), 3) AS DECIMAL(18,3)) AS 'Total'" & vbNewLine
            sqlCommandText += "FROM" & vbNewLine
            sqlCommandText += "(" & vbNewLine
            sqlCommandText += "SELECT" & vbNewLine
            ' The two period subqueries are FULL OUTER JOINed, so a product may exist in only one
            ' of them. Each attribute takes the earlier-period value when it exists and falls back
            ' to the later one otherwise.
            sqlCommandText += "    ISNULL(mdzquantities.ID, mdquantities.ID) AS ID," & vbNewLine
            sqlCommandText += "    ISNULL(mdzquantities.Codigo, mdquantities.Codigo) AS Codigo," & vbNewLine
            sqlCommandText += "    ISNULL(mdzquantities.Descricao, mdquantities.Descricao) AS Descricao," & vbNewLine
            sqlCommandText += "    ISNULL(mdzquantities.TipoInventario, mdquantities.TipoInventario) AS TipoInventario," & vbNewLine
            sqlCommandText += "	ISNULL(mdzquantities.Categoria, mdquantities.Categoria) AS Categoria," & vbNewLine
            sqlCommandText += "    ISNULL(mdzquantities.SubCategoria, mdquantities.SubCategoria) AS SubCategoria," & vbNewLine
            ' A missing side counts as 0. For example, 10 in the earlier period and -3 in the
            ' later period give 7; a product only in the later period with 4 gives 4.
            sqlCommandText += "    ISNULL(mdzquantities.Stock, 0) + ISNULL(mdquantities.Stock, 0) AS Stock" & vbNewLine
            sqlCommandText += "FROM" & vbNewLine
            sqlCommandText += "(" & vbNewLine
            sqlCommandText += "-- Zero Quantity Between '2000-01-01T00:00:00' AND '2017-12-31T23:59:59'" & vbNewLine
            sqlCommandText += "SELECT" & vbNewLine
            sqlCommandText += "    dquantities.ID," & vbNewLine
            sqlCommandText += "	dquantities.Codigo," & vbNewLine
            sqlCommandText += "	dquantities.Descricao," & vbNewLine
            sqlCommandText += "	dquantities.TipoInventario," & vbNewLine
            sqlCommandText += "	dquantities.Categoria," & vbNewLine
            sqlCommandText += "    dquantities.SubCategoria," & vbNewLine
            sqlCommandText += "    dquantities.Stock" & vbNewLine
            sqlCommandText += "FROM" & vbNewLine
            sqlCommandText += "(" & vbNewLine
            sqlCommandText += "    SELECT" & vbNewLine
            sqlCommandText += "        p.Cod_Auto AS 'ID'," & vbNewLine
            sqlCommandText += "        p.Codigo AS 'Codigo'," & vbNewLine
            sqlCommandText += "        p.Descricao AS 'Descricao'," & vbNewLine
            sqlCommandText += "        p.TipoInventario," & vbNewLine
            sqlCommandText += "        p.Categoria," & vbNewLine
            sqlCommandText += "        p.SubCategoria," & vbNewLine
            ' Per product, the earlier period uses the smaller of the summed ZQuantity and the
            ' summed IQuantity. For example, sums of 10 and 12 give 10.
            sqlCommandText += "       Case WHEN SUM(sbd.ZQuantity) <= SUM(sbd.IQuantity) THEN SUM(sbd.ZQuantity) ELSE SUM(sbd.IQuantity) END AS 'Stock'" & vbNewLine
            sqlCommandText += "    FROM Produtos p" & vbNewLine
            sqlCommandText += "    LEFT OUTER JOIN" & vbNewLine
            sqlCommandText += "    (" & vbNewLine
            sqlCommandText += "        -- Data From StockBody and Documento_Cb (ZQuantities)" & vbNewLine
            sqlCommandText += "        SELECT" & vbNewLine
            sqlCommandText += "            sb.ProductID AS 'ProductID'," & vbNewLine
            sqlCommandText += "            sb.ProductCode AS 'ProductCode'," & vbNewLine
            sqlCommandText += "            sb.DocID AS 'DocID'," & vbNewLine
            sqlCommandText += "            sb.DocCode AS 'DocCode'," & vbNewLine
            sqlCommandText += "            sb.DocLineID AS 'DocLineID'," & vbNewLine
            sqlCommandText += "            sb.DocLineCode AS 'DocLineCode'," & vbNewLine
            sqlCommandText += "            sb.ZQuantity AS 'ZQuantity'," & vbNewLine
            sqlCommandText += "            sb.IQuantity AS 'IQuantity'," & vbNewLine
            sqlCommandText += "            dcb.Codigo AS 'DocumentCode'," & vbNewLine
            sqlCommandText += "            dln.Linha AS 'DocumentLineNr'" & vbNewLine
            sqlCommandText += "        FROM StockBody sb" & vbNewLine
            sqlCommandText += "        LEFT OUTER JOIN Documento_Cb dcb ON sb.DocID = dcb.Codigo_Auto" & vbNewLine
            sqlCommandText += "        LEFT OUTER JOIN Documento_Ln dln ON sb.DocLineID = dln.Codigo_Auto" & vbNewLine
            sqlCommandText += "        WHERE" & vbNewLine
            sqlCommandText += "            sb.IsActive = 1" & vbNewLine
            sqlCommandText += "            AND sb.IsDeleted = 0" & vbNewLine
            ' Only type 'I' rows count here. They must fall both within the fixed earlier period
            ' and within the user's range, so a range that begins after that period leaves this
            ' subquery empty.
            sqlCommandText += "            AND sb.Type IN ('I') AND" & vbNewLine
            sqlCommandText += "            sb.StockDate BETWEEN '2000-01-01T00:00:00' AND '2017-12-31T23:59:59' AND" & vbNewLine
            sqlCommandText += "			sb.StockDate BETWEEN @BeginDate AND @EndDate" & vbNewLine
            sqlCommandText += "    ) sbd ON p.Cod_Auto = sbd.ProductID" & vbNewLine
            sqlCommandText += "    GROUP BY" & vbNewLine
            sqlCommandText += "        p.Cod_Auto," & vbNewLine
            sqlCommandText += "        p.Codigo," & vbNewLine
            sqlCommandText += "        p.Descricao," & vbNewLine
            sqlCommandText += "        p.TipoInventario," & vbNewLine
            sqlCommandText += "        p.Categoria," & vbNewLine
            sqlCommandText += "        p.SubCategoria" & vbNewLine
            sqlCommandText += "    HAVING" & vbNewLine
            sqlCommandText += "        p.TipoInventario <> 'F' AND" & vbNewLine
            ' The HAVING clause keeps only products whose inventory type is not 'F' and whose
            ' chosen quantity is positive. Products with no matching StockBody rows get a NULL sum
            ' and are dropped as well.
            sqlCommandText += "        CASE WHEN SUM(sbd.ZQuantity) <= SUM(sbd.IQuantity) THEN SUM(sbd.ZQuantity) ELSE SUM(sbd.IQuantity) END > 0" & vbNewLine
            sqlCommandText += ") dquantities" & vbNewLine
            sqlCommandText += ") mdzquantities" & vbNewLine
            ' The later period holds signed movements from the fixed cut-over onward. It is joined
            ' on product code, not on ID.
            sqlCommandText += "FULL OUTER JOIN" & vbNewLine
            sqlCommandText += "(" & vbNewLine
            sqlCommandText += "-- Quantity After '2017-12-31T23:59:59'" & vbNewLine
            sqlCommandText += "SELECT" & vbNewLine
            sqlCommandText += "    dquantities.ID," & vbNewLine
            sqlCommandText += "	dquantities.Codigo," & vbNewLine
            sqlCommandText += "	dquantities.Descricao," & vbNewLine
            sqlCommandText += "	dquantities.TipoInventario," & vbNewLine
            sqlCommandText += "	dquantities.Categoria," & vbNewLine
            sqlCommandText += "    dquantities.SubCategoria," & vbNewLine
            sqlCommandText += "    dquantities.Stock" & vbNewLine
            sqlCommandText += "FROM" & vbNewLine
            sqlCommandText += "(" & vbNewLine
            sqlCommandText += "    SELECT" & vbNewLine
            sqlCommandText += "        p.Cod_Auto AS 'ID'," & vbNewLine
            sqlCommandText += "        p.Codigo AS 'Codigo'," & vbNewLine
            sqlCommandText += "        p.Descricao AS 'Descricao'," & vbNewLine
            sqlCommandText += "        p.TipoInventario," & vbNewLine
            sqlCommandText += "        p.Categoria," & vbNewLine
            sqlCommandText += "        p.SubCategoria," & vbNewLine
            sqlCommandText += "        SUM(sbd.Quantity) AS 'Stock'" & vbNewLine
            sqlCommandText += "    FROM Produtos p" & vbNewLine
            sqlCommandText += "    LEFT OUTER JOIN" & vbNewLine
            sqlCommandText += "    (" & vbNewLine
            sqlCommandText += "        -- Data From StockBody and Documento_Cb (Quantities)" & vbNewLine
            sqlCommandText += "        SELECT" & vbNewLine
            sqlCommandText += "            sb.ProductID AS 'ProductID'," & vbNewLine
            sqlCommandText += "            sb.ProductCode AS 'ProductCode'," & vbNewLine
            sqlCommandText += "            sb.DocID AS 'DocID'," & vbNewLine
            sqlCommandText += "            sb.DocCode AS 'DocCode'," & vbNewLine
            sqlCommandText += "            sb.DocLineID AS 'DocLineID'," & vbNewLine
            sqlCommandText += "            sb.DocLineCode AS 'DocLineCode'," & vbNewLine
            ' Turns each movement type into one signed quantity. 'I' takes IQuantity; 'B' and 'M'
            ' take IQuantity minus OQuantity, with NULLs read as 0; 'O' and 'D' take Quantity
            ' exactly as stored.
            sqlCommandText += "            CASE sb.Type" & vbNewLine
            sqlCommandText += "                WHEN 'I' THEN sb.IQuantity" & vbNewLine
            sqlCommandText += "                WHEN 'B' THEN ISNULL(sb.IQuantity, 0) - ISNULL(sb.OQuantity, 0)" & vbNewLine
            sqlCommandText += "                WHEN 'O' THEN sb.Quantity" & vbNewLine
            sqlCommandText += "                WHEN 'D' THEN sb.Quantity" & vbNewLine
            sqlCommandText += "                WHEN 'M' THEN ISNULL(sb.IQuantity, 0) - ISNULL(sb.OQuantity, 0)" & vbNewLine
            sqlCommandText += "            END AS 'Quantity'," & vbNewLine
            sqlCommandText += "            dcb.Codigo AS 'DocumentCode'," & vbNewLine
            sqlCommandText += "            dln.Linha AS 'DocumentLineNr'" & vbNewLine
            sqlCommandText += "        FROM StockBody sb" & vbNewLine
            sqlCommandText += "        LEFT OUTER JOIN Documento_Cb dcb ON sb.DocID = dcb.Codigo_Auto" & vbNewLine
            sqlCommandText += "        LEFT OUTER JOIN Documento_Ln dln ON sb.DocLineID = dln.Codigo_Auto" & vbNewLine
            sqlCommandText += "        WHERE" & vbNewLine
            sqlCommandText += "            sb.IsActive = 1" & vbNewLine
            sqlCommandText += "            AND sb.IsDeleted = 0" & vbNewLine
            sqlCommandText += "            AND sb.Type IN ('I', 'B', 'O', 'D', 'M')" & vbNewLine
            ' Both conditions apply, so only the part of the user range from the cut-over onward
            ' is counted in this subquery.
            sqlCommandText += "			AND sb.StockDate >= '2018-01-01T00:00:00'" & vbNewLine
            sqlCommandText += "			AND sb.StockDate BETWEEN @BeginDate AND @EndDate" & vbNewLine
            sqlCommandText += "    ) sbd ON p.Cod_Auto = sbd.ProductID" & vbNewLine
            sqlCommandText += "    GROUP BY" & vbNewLine
            sqlCommandText += "        p.Cod_Auto," & vbNewLine
            sqlCommandText += "        p.Codigo," & vbNewLine
            sqlCommandText += "        p.Descricao," & vbNewLine
            sqlCommandText += "        p.TipoInventario," & vbNewLine
            sqlCommandText += "        p.Categoria," & vbNewLine
            sqlCommandText += "        p.SubCategoria" & vbNewLine
            sqlCommandText += "    HAVING" & vbNewLine
            sqlCommandText += "        p.TipoInventario <> 'F' AND" & vbNewLine
            ' Products with no later-period movement have a NULL sum and are dropped here. They
            ' then reach the merge only through the earlier-period subquery.
            sqlCommandText += "        SUM(sbd.Quantity) IS NOT NULL" & vbNewLine
            sqlCommandText += ") dquantities" & vbNewLine
            sqlCommandText += "WHERE" & vbNewLine
            sqlCommandText += "    dquantities.Stock IS NOT NULL" & vbNewLine
            sqlCommandText += ") mdquantities ON mdzquantities.Codigo = mdquantities.Codigo" & vbNewLine
            sqlCommandText += ") gquantities" & vbNewLine
            sqlCommandText += "LEFT OUTER JOIN" & vbNewLine
            sqlCommandText += "(" & vbNewLine
            ' The price subquery returns the lowest positive unit price per product. It looks at
            ' 'I' rows dated up to @EndDate only, so movements before @BeginDate still count.
            sqlCommandText += "SELECT" & vbNewLine
            sqlCommandText += "       p.Cod_Auto AS 'ID'," & vbNewLine
            sqlCommandText += "       p.Codigo AS 'Codigo'," & vbNewLine
            sqlCommandText += "       p.TipoInventario," & vbNewLine
            sqlCommandText += "       MIN(sbd.UnitPriceCalc) AS 'Preco'" & vbNewLine
            sqlCommandText += "FROM Produtos p" & vbNewLine
            sqlCommandText += "LEFT OUTER JOIN" & vbNewLine
            sqlCommandText += "(" & vbNewLine
            sqlCommandText += "-- Data From StockBody and Documento_Cb (Prices)" & vbNewLine
            sqlCommandText += "SELECT" & vbNewLine
            sqlCommandText += "       sb.ProductID AS 'ProductID'," & vbNewLine
            sqlCommandText += "       sb.ProductCode AS 'ProductCode'," & vbNewLine
            sqlCommandText += "       sb.DocID AS 'DocID'," & vbNewLine
            sqlCommandText += "       sb.DocCode AS 'DocCode'," & vbNewLine
            sqlCommandText += "       sb.DocLineID AS 'DocLineID'," & vbNewLine
            sqlCommandText += "       sb.DocLineCode AS 'DocLineCode'," & vbNewLine
            sqlCommandText += "       sb.IQuantity AS 'IQuantity'," & vbNewLine
            sqlCommandText += "       sb.Quantity AS 'Quantity'," & vbNewLine
            sqlCommandText += "       dcb.Codigo AS 'DocumentCode'," & vbNewLine
            sqlCommandText += "       dln.Linha AS 'DocumentLineNr'," & vbNewLine
            ' Works out each line's unit price as its total price divided by its quantity, rounded
            ' to 3 decimals. For example, 25.00 over 8 units gives 3.125.
            sqlCommandText += "       CAST(ROUND(dln.Preco_Total / dln.Quantidade, 3) AS DECIMAL(18,3)) AS 'UnitPriceCalc'" & vbNewLine
            sqlCommandText += "FROM StockBody sb" & vbNewLine
            sqlCommandText += "LEFT OUTER JOIN Documento_Cb dcb ON sb.DocID = dcb.Codigo_Auto" & vbNewLine
            sqlCommandText += "LEFT OUTER JOIN Documento_Ln dln ON sb.DocLineID = dln.Codigo_Auto" & vbNewLine
            sqlCommandText += "WHERE" & vbNewLine
            sqlCommandText += "       sb.IsActive = 1" & vbNewLine
            sqlCommandText += "       AND sb.IsDeleted = 0" & vbNewLine
            sqlCommandText += "       AND sb.Type = 'I' AND" & vbNewLine
            ' Only positive unit prices qualify, so a zero-priced line can never become the MIN
            ' below.
            sqlCommandText += "       CAST(ROUND(dln.Preco_Total / dln.Quantidade, 3) AS DECIMAL(18,3)) > 0" & vbNewLine
            sqlCommandText += "       AND sb.StockDate <= @EndDate" & vbNewLine
            sqlCommandText += ") sbd ON p.Cod_Auto = sbd.ProductID" & vbNewLine
            sqlCommandText += "GROUP BY" & vbNewLine
            sqlCommandText += "       p.Cod_Auto," & vbNewLine
            sqlCommandText += "       p.Codigo," & vbNewLine
            sqlCommandText += "       p.TipoInventario" & vbNewLine
            sqlCommandText += "HAVING" & vbNewLine
            sqlCommandText += "       p.TipoInventario <> 'F'" & vbNewLine
            sqlCommandText += ") dprices ON dprices.ID = gquantities.ID" & vbNewLine
            ' WHERE 1 = 1 gives the optional filters below a fixed clause to append AND conditions
            ' to, whichever ones are enabled.
            sqlCommandText += "WHERE 1 = 1" & vbNewLine
            ' The minimum-quantity filter is applied only inside the product section; impairment,
            ' depreciation, reversal and damaged rows ignore it.
            If ChkGreaterThanOrEqualToOne.Checked = True Then
                sqlCommandText += "AND gquantities.Stock >= 1" & vbNewLine
            End If
            ' This adds the @ProductCode condition to the SQL text. The matching parameter is
            ' added later only under the same trimmed-length test, so both checks must stay in
            ' step.
            If TxtProductCode.Text.Trim().Length > 0 Then
                sqlCommandText += "AND gquantities.Codigo = @ProductCode" & vbNewLine
            End If
            sqlCommandText += ") dtx0" & vbNewLine
            sqlCommandText += "ORDER BY" & vbNewLine
            sqlCommandText += "    dtx0.Category," & vbNewLine
            sqlCommandText += "	dtx0.SubCategory," & vbNewLine
            sqlCommandText += "    dtx0.ProductCode" & vbNewLine
        End If
        ' Impairment rows carry Type 'I' and a negated amount, so they reduce the total. Like the
        ' product rows, they are bounded by @BeginDate and @EndDate.
        If ChkImpairments.Checked = True Then
            ' Each adjustment section below appends its own INSERT to the same batch, so any
            ' combination of checkboxes adds up in the table variable.
            sqlCommandText += "INSERT INTO @StockValuedTemp" & vbNewLine
            sqlCommandText += "SELECT" & vbNewLine
            sqlCommandText += "    piad.Type AS Type," & vbNewLine
            sqlCommandText += "    p.Categoria AS Category," & vbNewLine
            sqlCommandText += "    p.SubCategoria AS SubCategory," & vbNewLine
            sqlCommandText += "    p.Codigo AS ProductCode," & vbNewLine
            sqlCommandText += "    p.Descricao AS ProductDescription," & vbNewLine
            sqlCommandText += "    ISNULL(piad.DepreciationQuantity, 0) AS Stock," & vbNewLine
            ' Unit amount is the impairment amount divided by its quantity, rounded to 3 decimals.
            ' Stock on the line above falls back to 0 when the quantity is NULL.
            sqlCommandText += "    CAST(ROUND(piad.DepreciationAmount / piad.DepreciationQuantity, 3) AS DECIMAL(18,3)) AS Amount," & vbNewLine
            sqlCommandText += "    -1.0 * piad.DepreciationAmount AS Total" & vbNewLine
            sqlCommandText += "FROM Product_ImpAndDep piad" & vbNewLine
            sqlCommandText += "LEFT OUTER JOIN Produtos p ON piad.ProductID = p.Cod_Auto" & vbNewLine
            sqlCommandText += "WHERE" & vbNewLine
            sqlCommandText += "    piad.Type = 'I'" & vbNewLine
            sqlCommandText += "    AND piad.IsActive = 1" & vbNewLine
            sqlCommandText += "    AND piad.DepreciationDate BETWEEN @BeginDate AND @EndDate" & vbNewLine
            If TxtProductCode.Text.Trim().Length > 0 Then
                sqlCommandText += "    AND piad.ProductCode = @ProductCode" & vbNewLine
            End If
        End If

        ' Same shape as the impairment section, but it takes type 'D' rows, and again the Total is
        ' the negated DepreciationAmount.
        If ChkDepreciations.Checked = True Then
            sqlCommandText += "INSERT INTO @StockValuedTemp" & vbNewLine
            sqlCommandText += "SELECT" & vbNewLine
            sqlCommandText += "    piad.Type AS Type," & vbNewLine
            sqlCommandText += "    p.Categoria AS Category," & vbNewLine
            sqlCommandText += "    p.SubCategoria AS SubCategory," & vbNewLine
            sqlCommandText += "    p.Codigo AS ProductCode," & vbNewLine
            sqlCommandText += "    p.Descricao AS ProductDescription," & vbNewLine
            sqlCommandText += "    ISNULL(piad.DepreciationQuantity, 0) AS Stock," & vbNewLine
            sqlCommandText += "    CAST(ROUND(piad.DepreciationAmount / piad.DepreciationQuantity, 3) AS DECIMAL(18,3)) AS Amount," & vbNewLine
            sqlCommandText += "    -1.0 * piad.DepreciationAmount AS Total" & vbNewLine
            sqlCommandText += "FROM Product_ImpAndDep piad" & vbNewLine
            sqlCommandText += "LEFT OUTER JOIN Produtos p ON piad.ProductID = p.Cod_Auto" & vbNewLine
            sqlCommandText += "WHERE" & vbNewLine
            sqlCommandText += "    piad.Type = 'D'" & vbNewLine
            sqlCommandText += "    AND piad.IsActive = 1" & vbNewLine
            sqlCommandText += "    AND piad.DepreciationDate BETWEEN @BeginDate AND @EndDate" & vbNewLine
            If TxtProductCode.Text.Trim().Length > 0 Then
                sqlCommandText += "    AND piad.ProductCode = @ProductCode" & vbNewLine
            End If
        End If

        If ChkReversals.Checked = True Then
            sqlCommandText += "INSERT INTO @StockValuedTemp" & vbNewLine
            sqlCommandText += "SELECT" & vbNewLine
            sqlCommandText += "    piad.Type AS Type," & vbNewLine
            sqlCommandText += "    p.Categoria AS Category," & vbNewLine
            sqlCommandText += "    p.SubCategoria AS SubCategory," & vbNewLine
            sqlCommandText += "    p.Codigo AS ProductCode," & vbNewLine
            sqlCommandText += "    p.Descricao AS ProductDescription," & vbNewLine
            sqlCommandText += "    ISNULL(piad.ReversalQuantity, 0) AS Stock," & vbNewLine
            sqlCommandText += "    CAST(ROUND(piad.ReversalAmount / piad.ReversalQuantity, 3) AS DECIMAL(18,3)) AS Amount," & vbNewLine
            ' Reversals keep the sign of ReversalAmount, unlike the impairment and depreciation
            ' sections, which negate theirs.
            sqlCommandText += "    piad.ReversalAmount AS Total" & vbNewLine
            sqlCommandText += "FROM Product_ImpAndDep piad" & vbNewLine
            sqlCommandText += "LEFT OUTER JOIN Produtos p ON piad.ProductID = p.Cod_Auto" & vbNewLine
            sqlCommandText += "WHERE" & vbNewLine
            ' Matches every type code that starts with R. The rows keep that stored code as their
            ' Type, which the ungrouped ORDER BY places in its last bucket.
            sqlCommandText += "    piad.Type LIKE 'R%'" & vbNewLine
            sqlCommandText += "    AND piad.IsActive = 1" & vbNewLine
            ' Reversals are filtered on ReversalDate, not DepreciationDate, and they are read from
            ' the same Product_ImpAndDep table.
            sqlCommandText += "    AND piad.ReversalDate BETWEEN @BeginDate AND @EndDate" & vbNewLine
            If TxtProductCode.Text.Trim().Length > 0 Then
                sqlCommandText += "    AND piad.ProductCode = @ProductCode" & vbNewLine
            End If
        End If
        ' Damaged stock rows are inserted with the fixed type 'X'. Each row is valued at the unit
        ' price of the document line it links to.
        If ChkDamaged.Checked = True Then
            sqlCommandText += "INSERT INTO @StockValuedTemp" & vbNewLine
            sqlCommandText += "SELECT" & vbNewLine
            sqlCommandText += "    'X' AS Type," & vbNewLine
            sqlCommandText += "    p.Categoria AS Category," & vbNewLine
            sqlCommandText += "    p.SubCategoria AS SubCategory," & vbNewLine
            sqlCommandText += "    p.Codigo AS ProductCode," & vbNewLine
            sqlCommandText += "    p.Descricao AS ProductDescription," & vbNewLine
            sqlCommandText += "    ISNULL(sd.Quantity, 0) AS Stock," & vbNewLine
            ' When there is no linked document line, the unit price becomes 0 through ISNULL, so
            ' the row stays in the report with a value of 0.
            sqlCommandText += "    CAST(ISNULL(ROUND((dln.Preco_Total / dln.Quantidade), 3), 0) AS DECIMAL(18,3)) AS Amount," & vbNewLine
            ' Total is the unit price times the damaged quantity. For example, 3.125 times 4 gives
            ' 12.500, added with a positive sign.
            sqlCommandText += "    CAST(ISNULL(ROUND((dln.Preco_Total / dln.Quantidade), 3), 0) * ISNULL(sd.Quantity, 0) AS DECIMAL(18,3)) AS Total" & vbNewLine
            sqlCommandText += "FROM StockDamaged sd" & vbNewLine
            sqlCommandText += "LEFT OUTER JOIN Produtos p ON sd.ProductID = p.Cod_Auto" & vbNewLine
            sqlCommandText += "LEFT OUTER JOIN Documento_Ln dln ON sd.InvDocLineID = dln.Codigo_Auto" & vbNewLine
            sqlCommandText += "WHERE" & vbNewLine
            sqlCommandText += "    sd.IsActive = 1" & vbNewLine
            ' Unlike StockBody, StockDamaged is filtered only on IsActive here; no IsDeleted test
            ' is applied.
            sqlCommandText += "    AND sd.StockDate BETWEEN @BeginDate AND @EndDate" & vbNewLine
            If TxtProductCode.Text.Trim().Length > 0 Then
                sqlCommandText += "    AND sd.ProductCode = @ProductCode" & vbNewLine
            End If
        End If

        ' The displayed Type becomes 'G' and the stored type is left out of GROUP BY, so a product
        ' with both 'P' and 'I' rows yields one 'G' row that nets them.
        If ChkGroup.Checked = True Then
            ' Grouped output. For example, a 'P' row with stock 7 and total 17.5 plus an 'I' row
            ' with stock 2 and total -4 give one 'G' row with stock 9, total 13.5 and amount 13.5
            ' / 9 = 1.5. A stock sum of 0 gives an amount of 0 instead of dividing by zero. UM is
            ' the upper-cased name of the product's purchase unit.
            sqlCommandText += "SELECT 'G' AS Type, Category, SubCategory, ProductCode, ProductDescription, (SELECT TOP 1 UPPER(um.Descricao) FROM UMedida um WHERE um.Cod_UM = (SELECT TOP 1 p.UM_Compra FROM Produtos p WHERE p.codigo = ProductCode)) AS UM, ISNULL(SUM(Stock), 0) AS Stock, CASE WHEN ISNULL(SUM(Stock), 0) = 0 THEN 0 ELSE CAST(ROUND(ISNULL(SUM(Total), 0) / ISNULL(SUM(Stock), 0), 3) AS DECIMAL(18,3)) END AS Amount, ISNULL(SUM(Total), 0) AS Total FROM @StockValuedTemp GROUP BY ProductCode, ProductDescription, Category, SubCategory ORDER BY ProductCode, ProductDescription, Category, SubCategory" & vbNewLine
        Else
            ' Ungrouped output keeps one row per type and product, with the amount worked out the
            ' same way. Rows are ordered P, I, D, X, then every other type (such as reversals),
            ' and within each type by category, subcategory and code.
            sqlCommandText += "SELECT Type, Category, SubCategory, ProductCode, ProductDescription, (SELECT TOP 1 UPPER(um.Descricao) FROM UMedida um WHERE um.Cod_UM = (SELECT TOP 1 p.UM_Compra FROM Produtos p WHERE p.codigo = ProductCode)) AS UM, ISNULL(SUM(Stock), 0) AS Stock, CASE WHEN ISNULL(SUM(Stock), 0) = 0 THEN 0 ELSE CAST(ROUND(ISNULL(SUM(Total), 0) / ISNULL(SUM(Stock), 0), 3) AS DECIMAL(18,3)) END AS Amount, ISNULL(SUM(Total), 0) AS Total FROM @StockValuedTemp GROUP BY Type, ProductCode, ProductDescription, Category, SubCategory ORDER BY (CASE Type WHEN 'P' THEN 1 WHEN 'I' THEN 2 WHEN 'D' THEN 3 WHEN 'X' THEN 4 ELSE 5 END), Category, SubCategory, ProductCode" & vbNewLine
        End If

        ' Each parameter is paired with its value in a dictionary and handed to ExecuteReader. The
        ' two dates are always present because every section that can be enabled uses them.
        Dim sqlParamList As New Dictionary(Of SqlParameter, Object)
        sqlParamList.Add(New SqlParameter("@BeginDate", SqlDbType.DateTime), DtpBegin.Value)
        sqlParamList.Add(New SqlParameter("@EndDate", SqlDbType.DateTime), DtpEnd.Value)
        If TxtProductCode.Text.Trim().Length > 0 Then
            ' Adds @ProductCode only when the box holds non-blank text, under the same test that
            ' added the matching SQL conditions above.
            sqlParamList.Add(New SqlParameter("@ProductCode", SqlDbType.NVarChar), TxtProductCode.Text.Trim())
        End If

        ' success is set by ExecuteReader. When it is False, the exception stored on the context
        ' is logged and the grid keeps whatever it showed before.
        Dim dt As DataTable = _modelContext.ExecuteReader(sqlCommandText, sqlParamList, success)
        If Not success Then
            Call _modelContext.LogException(_modelContext.LastException)
            Return False
        End If

        ' Binding replaces the previous result. LblCount then takes the new grid's row count
        ' through implicit conversion to text.
        DgvData.DataSource = dt
        LblCount.Text = DgvData.Rows.Count()

        ' The grand total adds up the grid's DgcTotal cells. The final SELECT wraps Total in
        ' ISNULL, so each bound cell holds a number.
        Dim totalGeral As Decimal = 0
        For Each linhas As DataGridViewRow In DgvData.Rows
            totalGeral = totalGeral + linhas.Cells("DgcTotal").Value
        Next

        ' The decimal sum is written to the text box through implicit conversion, so its display
        ' format follows the current culture.
        TxtTotal.Text = totalGeral

        Return True

    End Function

#Region "EVENTS"
    ''' <summary>
    ''' Refreshes the grid with the current options. On failure it releases the context and closes
    ''' the form, as the Shown handler does, so the refresh button is also the failure path for both
    ''' exports.
    ''' </summary>
    Private Sub BtnRefresh_Click(sender As Object, e As EventArgs) Handles BtnRefresh.Click
        If Not LoadData() Then
            _modelContext.Close()
            _modelContext = Nothing
            Call Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString() & " - " & Now.ToLongTimeString() & " @ " & Me.Text & " - " & "INICIO" & " - " & "Erro ao aceder a documentos de stock!")
            BrirobexComponents.MessageBox.Show("Erro ao calcular dados de stock!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' The minimum-quantity option only changes the product section of the query, so it is disabled
    ''' while products are excluded.
    ''' </summary>
    Private Sub ChkProducts_CheckedChanged(sender As Object, e As EventArgs) Handles ChkProducts.CheckedChanged
        If ChkProducts.Checked = False Then
            ChkGreaterThanOrEqualToOne.Enabled = False
        Else
            ChkGreaterThanOrEqualToOne.Enabled = True
        End If
    End Sub

    Private Sub BtnCancel_Click(sender As Object, e As EventArgs) Handles BtnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Copies the visible grid columns as tab-separated text: a header line of column titles, then
    ''' one line per row, each field followed by a tab.
    ''' </summary>
    Private Sub BtnCopy_Click(sender As Object, e As EventArgs) Handles BtnCopy.Click

        ' Clears the clipboard first, so a failure while building the text leaves nothing stale on
        ' it.
        System.Windows.Forms.Clipboard.Clear()

        Dim dataGrid As DataGridView = DgvData
        Dim copy As New StringBuilder

        ' Walking with GetFirstColumn and GetNextColumn filtered to Visible follows the grid's
        ' display order and skips hidden columns; the Do loop handles the first column before
        ' testing for the end.
        Dim col As System.Windows.Forms.DataGridViewColumn = dataGrid.Columns.GetFirstColumn(DataGridViewElementStates.Visible)

        Do
            copy.Append(col.HeaderText & vbTab)
            col = dataGrid.Columns.GetNextColumn(col, DataGridViewElementStates.Visible, DataGridViewElementStates.None)
        Loop While (Not (col) Is Nothing)

        copy.Append(Environment.NewLine)

        For Each row As System.Windows.Forms.DataGridViewRow In dataGrid.Rows
            col = dataGrid.Columns.GetFirstColumn(DataGridViewElementStates.Visible)
            Do
                ' A cell whose Value is Nothing is written as an empty field, but the tab after it
                ' is still written, so the columns stay aligned.
                If (row.Cells(col.Index).Value IsNot Nothing) Then
                    copy.Append(row.Cells(col.Index).Value.ToString)
                End If
                copy.Append(ControlChars.Tab)
                col = dataGrid.Columns.GetNextColumn(col, DataGridViewElementStates.Visible, DataGridViewElementStates.None)
            Loop While (Not (col) Is Nothing)
            copy.Append(Environment.NewLine)
        Next

        Dim dataObj As New DataObject
        dataObj.SetText(copy.ToString)
        ' Passing True to SetDataObject keeps the text on the clipboard after the application
        ' exits.
        System.Windows.Forms.Clipboard.SetDataObject(dataObj, True)

    End Sub

    ''' <summary>
    ''' Writes the grid as an XML stock file. It first requires every source and the grouped mode,
    ''' the minimum-quantity filter, the fixed begin date, an end date on the last day of the
    ''' previous month and no product filter. It then reloads the grid with those settings and
    ''' writes one Stock element per row.
    ''' </summary>
    Private Sub BtnXML_Click(sender As Object, e As EventArgs) Handles BtnXML.Click

        ' Each guard below stops at the first unmet condition and shows only that one message.
        If ChkProducts.Checked <> True Then
            BrirobexComponents.MessageBox.Show("Os Produtos têm que estar selecionados!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        If ChkGreaterThanOrEqualToOne.Checked <> True Then
            BrirobexComponents.MessageBox.Show("A Quantidade de Produtos têm que ser superior a 1!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        If ChkImpairments.Checked <> True Then
            BrirobexComponents.MessageBox.Show("As Imparidades têm que estar selecionadas!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        If ChkDepreciations.Checked <> True Then
            BrirobexComponents.MessageBox.Show("As Depreciações têm que estar selecionadas!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        If ChkReversals.Checked <> True Then
            BrirobexComponents.MessageBox.Show("As Reversões têm que estar selecionadas!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        If ChkDamaged.Checked <> True Then
            BrirobexComponents.MessageBox.Show("Os Produtos Danificados têm que estar selecionados!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        If ChkGroup.Checked <> True Then
            BrirobexComponents.MessageBox.Show("Os dados têm que estar agrupados!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        ' Data Inicial tem que ser 2000-01-01T00:00:00
        If DtpBegin.Value <> New Date(2000, 1, 1, 0, 0, 0) Then
            BrirobexComponents.MessageBox.Show("A data inícial tem que ser igual a 2000-01-01T00:00:00!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        ' Data Final tem que ser o último dia do mês anterior
        Dim endDateCompareWith As Date = DateSerial(Year(Now()), Month(Now()), 0)
        ' DateSerial with day 0 resolves to the last day of the month before the current one; in
        ' month 1 it rolls back to month 12 of the previous year. The time is then set to 23:59:59
        ' to match the value LoadData snaps the end picker to.
        endDateCompareWith = New Date(endDateCompareWith.Year, endDateCompareWith.Month, endDateCompareWith.Day, 23, 59, 59)
        If DtpEnd.Value <> endDateCompareWith Then
            BrirobexComponents.MessageBox.Show("A data final tem que ser igual ao último dia do mês anterior!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        If TxtProductCode.Text.Trim().Length > 0 Then
            BrirobexComponents.MessageBox.Show("O filtro de Produto tem que estar limpo!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        ' Reloads the grid so the file reflects the settings just checked. If LoadData fails, the
        ' refresh handler closes the form.
        BtnRefresh.PerformClick()

        ' An empty grid after the reload means nothing to export, so no dialog is shown and no
        ' file is written.
        If DgvData.RowCount = 0 Then
            BrirobexComponents.MessageBox.Show("Não filtrou os artigos com existencias em stock.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        Dim obstException As Boolean = False

        ' Suggested default file name; the user can replace it in the save dialog, and cancelling
        ' the dialog skips the export entirely.
        Dim fileName As String = "Stock_1_03.xml"

        SaveFileDialog1.FileName = fileName
        SaveFileDialog1.Filter = "xml files (*.xml)|*.xml|All files (*.*)|*.*"

        If SaveFileDialog1.ShowDialog() = DialogResult.OK Then

            fileName = SaveFileDialog1.FileName

            Try

                Dim writer As XmlTextWriter
                ' Passing Nothing for the encoding makes XmlTextWriter write UTF-8 and emit no
                ' declaration of its own; the declaration is written raw on the next line.
                writer = New XmlTextWriter(fileName, Nothing)

                writer.WriteRaw("<?xml version= ""1.0"" encoding=""UTF-8""?>")
                writer.Formatting = Formatting.Indented
                writer.WriteString("")

                ' The root element is written raw, so the writer tracks no namespace scope. The
                ' ns: prefix in every element name below relies on the xmlns:ns declaration in
                ' this raw text, and the root is closed by a matching raw tag later.
                writer.WriteRaw("<ns:StockFile xmlns:doc=""urn:schemas-basda-org:schema-extensions:documentation"" xmlns:ns=""urn:StockFile:PT_1_03"" xmlns:xsi=""http://www.w3.org/2001/XMLSchema-instance"">")
                writer.WriteStartElement("ns:StockHeader")
                writer.WriteElementString("ns:FileVersion", "1_03")
                ' The tax registration number comes from Get_NIF_Empresa, which opens its own
                ' connection and returns an empty string on any error.
                writer.WriteElementString("ns:TaxRegistrationNumber", Get_NIF_Empresa())

                Dim strAno As String
                Dim strMes As String
                Dim strDia As String

                ' Day and month are left-padded to two digits so EndDate reads year-month-day; for
                ' example, day 5 of month 3 becomes 05 and 03.
                strDia = DtpEnd.Value.Day
                If strDia.Length = 1 Then
                    strDia = "0" & strDia
                End If

                strMes = DtpEnd.Value.Month
                If strMes.Length = 1 Then
                    strMes = "0" & strMes
                End If

                strAno = DtpEnd.Value.Year

                writer.WriteElementString("ns:FiscalYear", DtpEnd.Value.Year.ToString())
                writer.WriteElementString("ns:EndDate", strAno + "-" + strMes + "-" + strDia)
                ' NoStock is always written as false; the RowCount check above has already ensured
                ' at least one row.
                writer.WriteElementString("ns:NoStock", "false")
                writer.WriteEndElement()

                ' One Stock element per grid row, in grid order. The cell indices assume the
                ' grid's columns follow the final SELECT's order: Type, Category, SubCategory,
                ' ProductCode, ProductDescription, UM, Stock, Amount, Total.
                For i As Integer = 0 To DgvData.RowCount - 1

                    writer.WriteStartElement("ns:Stock")
                    writer.WriteElementString("ns:ProductCategory", DgvData.Rows(i).Cells(1).Value.ToString())
                    writer.WriteElementString("ns:ProductCode", DgvData.Rows(i).Cells(3).Value.ToString())

                    ' The description passes through both shared character filters and is then cut
                    ' to its first 60 characters.
                    Dim strNomeArtigo As String = Funcoes_Partilhadas.RCE2(Funcoes_Partilhadas.retiraCaracteresEspeciais(Trim(DgvData.Rows(i).Cells(4).Value.ToString())))
                    If strNomeArtigo.Length > 60 Then
                        strNomeArtigo = strNomeArtigo.Substring(0, 60)
                    End If

                    writer.WriteElementString("ns:ProductDescription", strNomeArtigo)
                    ' ProductNumberCode repeats the product code from cell 3.
                    writer.WriteElementString("ns:ProductNumberCode", DgvData.Rows(i).Cells(3).Value.ToString())

                    Dim strStockArtigo As String = DgvData.Rows(i).Cells(6).Value.ToString()

                    If strStockArtigo.Length = 0 Then
                        strStockArtigo = 0
                    End If

                    ' The quantity is rounded to 2 decimals away from zero and formatted as 0.00,
                    ' and any comma is replaced with a dot, so the output has a dot decimal mark
                    ' whatever the culture. For example, 7.125 becomes 7.13.
                    writer.WriteElementString("ns:ClosingStockQuantity", Math.Round(CDec(strStockArtigo), 2, MidpointRounding.AwayFromZero).ToString("0.00").Replace(",", "."))

                    ' A blank unit of measure falls back to Un, and a warning is shown for each
                    ' row that needs this fallback.
                    Dim strUnidadeMedida As String = Trim(DgvData.Rows(i).Cells(5).Value.ToString())
                    If strUnidadeMedida.Length = 0 Then
                        strUnidadeMedida = "Un"

                        BrirobexComponents.MessageBox.Show("Atenção, produto x sem unidade de medida na ficha de produto." & vbLf & vbCr & "Vai gerado ficheiro com a unidade : UN", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)

                    End If
                    writer.WriteElementString("ns:UnitOfMeasure", strUnidadeMedida)

                    ' The closing value comes from cell 8, the Total column, which in grouped mode
                    ' is the net of all sources for the product.
                    Dim strValorArtigo As String = DgvData.Rows(i).Cells(8).Value.ToString()
                    If strValorArtigo.Length = 0 Then
                        strValorArtigo = 0
                    End If

                    writer.WriteElementString("ns:ClosingStockValue", Math.Round(CDec(strValorArtigo), 2, MidpointRounding.AwayFromZero).ToString("0.00").Replace(",", "."))
                    writer.WriteEndElement()

                Next

                ' Closes the raw root opened above; the writer itself never opened that element.
                writer.WriteRaw("</ns:StockFile>")
                ' Close flushes the file. An exception anywhere before this point skips it and
                ' shows the error message instead.
                writer.Close()

            Catch ex As Exception

                BrirobexComponents.MessageBox.Show("Erro ao gerar ficheiro de stocks.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                obstException = True

            Finally
                ' Finally runs after success or after the Catch, so the flag is what keeps the
                ' success message from following an error.
                If ((obstException = False)) Then
                    BrirobexComponents.MessageBox.Show("Ficheiro de stocks gerado com sucesso.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End Try

        End If

    End Sub

    ''' <summary>
    ''' Writes the same rows as the XML export to a semicolon-separated file, after the same guards,
    ''' reload and empty-grid check.
    ''' </summary>
    Private Sub BtnCSV_Click(sender As Object, e As EventArgs) Handles BtnCSV.Click

        If ChkProducts.Checked <> True Then
            BrirobexComponents.MessageBox.Show("Os Produtos têm que estar selecionados!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        If ChkGreaterThanOrEqualToOne.Checked <> True Then
            BrirobexComponents.MessageBox.Show("A Quantidade de Produtos têm que ser superior a 1!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        If ChkImpairments.Checked <> True Then
            BrirobexComponents.MessageBox.Show("As Imparidades têm que estar selecionadas!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        If ChkDepreciations.Checked <> True Then
            BrirobexComponents.MessageBox.Show("As Depreciações têm que estar selecionadas!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        If ChkReversals.Checked <> True Then
            BrirobexComponents.MessageBox.Show("As Reversões têm que estar selecionadas!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        If ChkDamaged.Checked <> True Then
            BrirobexComponents.MessageBox.Show("Os Produtos Danificados têm que estar selecionados!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        If ChkGroup.Checked <> True Then
            BrirobexComponents.MessageBox.Show("Os dados têm que estar agrupados!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        ' Data Inicial tem que ser 2000-01-01T00:00:00
        If DtpBegin.Value <> New Date(2000, 1, 1, 0, 0, 0) Then
            BrirobexComponents.MessageBox.Show("A data inícial tem que ser igual a 2000-01-01T00:00:00!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        ' Data Final tem que ser o último dia do mês anterior
        Dim endDateCompareWith As Date = DateSerial(Year(Now()), Month(Now()), 0)
        endDateCompareWith = New Date(endDateCompareWith.Year, endDateCompareWith.Month, endDateCompareWith.Day, 23, 59, 59)
        If DtpEnd.Value <> endDateCompareWith Then
            BrirobexComponents.MessageBox.Show("A data final tem que ser igual ao último dia do mês anterior!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        If TxtProductCode.Text.Trim().Length > 0 Then
            BrirobexComponents.MessageBox.Show("O filtro de Produto tem que estar limpo!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        BtnRefresh.PerformClick()

        If DgvData.RowCount = 0 Then
            BrirobexComponents.MessageBox.Show("Não filtrou os artigos com existencias em stock.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        Dim obstException As Boolean = False

        Dim fileName As String = "Stock_1_03.csv"

        SaveFileDialog1.FileName = fileName
        SaveFileDialog1.Filter = "csv files (*.csv)|*.csv|All files (*.*)|*.*"

        If SaveFileDialog1.ShowDialog() = DialogResult.OK Then

            fileName = SaveFileDialog1.FileName

            Try

                Dim writer As StreamWriter
                ' Passing False overwrites any existing file at the chosen path rather than
                ' appending to it.
                writer = New StreamWriter(fileName, False)

                ' The header names mirror the XML element names, in the same field order as each
                ' data line below.
                writer.WriteLine("ProductCategory;ProductCode;ProductDescription;ProductNumberCode;ClosingStockQuantity;UnitOfMeasure;ClosingStockValue")

                For i As Integer = 0 To DgvData.RowCount - 1

                    writer.Write(DgvData.Rows(i).Cells(1).Value.ToString() + ";")
                    writer.Write(DgvData.Rows(i).Cells(3).Value.ToString() + ";")

                    Dim strNomeArtigo As String = Funcoes_Partilhadas.RCE2(Funcoes_Partilhadas.retiraCaracteresEspeciais(Trim(DgvData.Rows(i).Cells(4).Value.ToString())))
                    If strNomeArtigo.Length > 60 Then
                        strNomeArtigo = strNomeArtigo.Substring(0, 60)
                    End If

                    ' A description containing a double quote after its first character gets its
                    ' quotes doubled and is wrapped in quotes, so semicolons and quotes inside it
                    ' stay in one field.
                    If strNomeArtigo.IndexOf("""") > 0 Then
                        strNomeArtigo = strNomeArtigo.Replace("""", """""")
                        strNomeArtigo = """" + strNomeArtigo + """"
                    End If

                    writer.Write(strNomeArtigo + ";")

                    ' The fourth field repeats the product code, matching the XML
                    ' ProductNumberCode.
                    writer.Write(DgvData.Rows(i).Cells(3).Value.ToString() + ";")

                    Dim strStockArtigo As String = DgvData.Rows(i).Cells(6).Value.ToString()

                    If strStockArtigo.Length = 0 Then
                        strStockArtigo = 0
                    End If

                    ' The quantity is rounded to 2 decimals with the default ToString, then dots
                    ' are turned into commas. For example, 7.5 is written as 7,5. The value field
                    ' below is formatted differently.
                    writer.Write(Math.Round(CDbl(strStockArtigo), 2, MidpointRounding.AwayFromZero).ToString().Replace(".", ",") + ";")

                    Dim strUnidadeMedida As String = Trim(DgvData.Rows(i).Cells(5).Value.ToString())
                    If strUnidadeMedida.Length = 0 Then
                        strUnidadeMedida = "Un"

                        BrirobexComponents.MessageBox.Show("Atenção, produto x sem unidade de medida na ficha de produto." & vbLf & vbCr & "Vai gerado ficheiro com a unidade : UN", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)

                    End If
                    writer.Write(strUnidadeMedida + ";")

                    Dim strValorArtigo As String = DgvData.Rows(i).Cells(8).Value.ToString()
                    If strValorArtigo.Length = 0 Then
                        strValorArtigo = 0
                    End If

                    ' The value is formatted as 0.00 with a dot decimal mark, as in the XML; for
                    ' example, 13.5 is written as 13.50. WriteLine ends the record.
                    writer.WriteLine(Math.Round(CDec(strValorArtigo), 2, MidpointRounding.AwayFromZero).ToString("0.00").Replace(",", "."))

                Next

                ' Close flushes and releases the file; an exception before this line leaves it to
                ' the Catch branch.
                writer.Close()

            Catch ex As Exception

                BrirobexComponents.MessageBox.Show("Erro ao gerar ficheiro de stocks.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                obstException = True

            Finally
                If ((obstException = False)) Then
                    BrirobexComponents.MessageBox.Show("Ficheiro de stocks gerado com sucesso.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End Try

        End If

    End Sub

    ''' <summary>
    ''' Reads the company's tax registration number using a connection of its own, separate from the
    ''' form's model context. Any error is swallowed and the result stays an empty string.
    ''' </summary>
    Private Function Get_NIF_Empresa()

        Dim svrSql As SqlConnection = Nothing
        Dim result As String = String.Empty
        Dim cs As String = My.Settings.BrirobexConnectionString

        Try

            ' The connection uses the same settings string as the model context, but it is opened
            ' and closed entirely within this function.
            svrSql = New SqlConnection(cs)

            Dim cmdSql As New SqlCommand

            cmdSql.CommandType = CommandType.Text
            ' Takes the first column of the first row of EMPRESA; with several rows, which one is
            ' returned depends on the database.
            cmdSql.CommandText = "SELECT TAXREGISTRATIONNUMBER FROM EMPRESA"
            cmdSql.Connection = svrSql

            svrSql.Open()

            ' ExecuteScalar's Object result is converted implicitly to the String result.
            result = cmdSql.ExecuteScalar

        Catch ex As Exception

        Finally

            ' Runs after success or failure, so the connection opened above is closed before
            ' returning.
            svrSql.Close()

        End Try

        Return result

    End Function

#End Region

End Class
