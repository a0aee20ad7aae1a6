' Three loaders fill the shared grid DgvData and the status strip for one query each, and all
' three follow the same sequence. In selection mode they return True at once. Otherwise they empty
' the grid, build a SELECT by string concatenation, and append optional seller, year and month
' filters from CmbSeller, CmbYear and CmbMonth as typed parameters. The query runs through
' _modelContext.ExecuteReader. On failure the method logs _modelContext.LastException, shows a
' message and returns False. On success it binds the table, resets all four label/data pairs to
' blank, hidden and black, and then shows only the pairs it fills.
Imports System.Data.SqlClient

Partial Public Class FrmSellerCommissions
    Inherits System.Windows.Forms.Form

#Region "Methods"

    ''' <summary>
    ''' Lists commission payment lines from CommissionPayBody with their header seller, payment
    ''' code, document code and the matching Commission correction. When one seller is chosen it
    ''' also sums those lines into the status strip and reveals BtnPrint.
    ''' </summary>
    Private Function _LoadCommissionsPaymentQuery() As Boolean

        ' In selection mode nothing is queried and the grid is left untouched, yet the caller
        ' still sees success.
        If _formMode = FormModeEnum.Selection Then Return True

        ' Unbinding first means a failed query leaves an empty grid rather than the rows of the
        ' previous query.
        DgvData.DataSource = Nothing

        Dim sql As String = String.Empty
        Dim sqlParameters As New Dictionary(Of SqlParameter, Object)
        Dim sqlExecutedWithSucess As Boolean = False
        Dim data As DataTable = Nothing

        'Build 

        sql += "SELECT" & vbNewLine
        sql += "    cb.ID" & vbNewLine
        sql += "    , ch.SellerID" & vbNewLine
        sql += "    , f.Nome AS SellerName" & vbNewLine
        sql += "    , cb.TypeID" & vbNewLine
        ' Only TypeID 0 yields an empty code; every other TypeID, including 1 used for corrections
        ' below, yields 'R'.
        sql += "    , CASE cb.TypeID WHEN 0 THEN '' ELSE 'R' END AS TypeCode" & vbNewLine
        sql += "    , cb.CommissionID" & vbNewLine
        sql += "    , ph.Codigo AS PaymentCode" & vbNewLine
        sql += "    , dh.Codigo AS DocumentCode" & vbNewLine
        sql += "    , cb.Amount" & vbNewLine
        sql += "    , cb.Percentage" & vbNewLine
        sql += "    , cb.Commission" & vbNewLine
        sql += "    , c.Correction" & vbNewLine
        sql += "FROM CommissionPayBody cb" & vbNewLine
        ' Outer joins keep a body line even when its header, seller, payment or document is
        ' absent; those columns then come back NULL.
        sql += "LEFT OUTER JOIN CommissionPayHeader ch ON cb.HeaderID = ch.ID" & vbNewLine
        sql += "LEFT OUTER JOIN Funcionarios f ON ch.SellerID = f.Codigo" & vbNewLine
        ' The payment line links through pl.Codigo to its payment header, which supplies
        ' PaymentCode.
        sql += "LEFT OUTER JOIN Pagamento_Auto_Cli_Ln pl ON cb.PaymentLineID = pl.Codigo_Auto" & vbNewLine
        sql += "LEFT OUTER JOIN Pagamento_Auto_Cli_Cb ph ON pl.Codigo = ph.Codigo_Auto" & vbNewLine
        sql += "LEFT OUTER JOIN Documento_Cb dh ON cb.DocumentID = dh.Codigo_Auto" & vbNewLine
        sql += "LEFT OUTER JOIN Commission c ON cb.CommissionID = c.ID" & vbNewLine
        sql += "WHERE" & vbNewLine
        ' The always-true condition lets every optional filter begin with AND, whichever filters
        ' are added.
        sql += "    1 = 1" & vbNewLine

        'Add Filters
        sqlParameters = New Dictionary(Of SqlParameter, Object)
        ' IsNumeric is checked first, and AndAlso skips the late-bound "> 0" comparison for a
        ' value such as Nothing. A value of 0 or less means no seller filter.
        If IsNumeric(CmbSeller.SelectedValue) AndAlso CmbSeller.SelectedValue > 0 Then
            sql += "    AND ch.SellerID = @SellerID" & vbNewLine
            sqlParameters.Add(New SqlParameter("@SellerID", SqlDbType.Int), CmbSeller.SelectedValue)
        End If
        If IsNumeric(CmbYear.SelectedValue) AndAlso CmbYear.SelectedValue > 0 Then
            ' The year is read from the first four characters of HeaderID as text, so a match
            ' requires those digits to hold the year; for example, HeaderID 2023057 gives "2023",
            ' which is 2023.
            sql += "    AND CAST(LEFT(CAST(cb.HeaderID AS VARCHAR), 4) AS SMALLINT) = @Year" & vbNewLine
            sqlParameters.Add(New SqlParameter("@Year", SqlDbType.SmallInt), CmbYear.SelectedValue)
        End If
        If IsNumeric(CmbMonth.SelectedValue) AndAlso CmbMonth.SelectedValue > 0 Then
            ' The month is characters 5–6 of HeaderID: 2023057 gives LEFT 6 "202305", then RIGHT 2
            ' "05", which is 5. A HeaderID shorter than six digits yields a different slice.
            sql += "    AND CAST(RIGHT(LEFT(CAST(cb.HeaderID AS VARCHAR), 6), 2) AS TINYINT) = @Month" & vbNewLine
            sqlParameters.Add(New SqlParameter("@Month", SqlDbType.TinyInt), CmbMonth.SelectedValue)
        End If

        'OrderBy
        sql += "ORDER BY cb.ID ASC" & vbNewLine

        'Execute Query
        data = _modelContext.ExecuteReader(sql, sqlParameters, sqlExecutedWithSucess)
        If sqlExecutedWithSucess = False Then
            _modelContext.LogException(_modelContext.LastException)
            BrirobexComponents.MessageBox.Show("Erro ao carregar Consulta de Registo de Pagamento de Comissões!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If

        'Fill 
        DgvData.DataSource = data
        ' After binding, no row is preselected, and the focus moves to the grid.
        DgvData.ClearSelection()
        DgvData.Focus()


        'Results
        LblStatusLabel001.Text = String.Empty
        ' Every pair and the print button are hidden before any pair is filled, so values left by
        ' a previous query cannot linger when this one shows fewer.
        LblStatusLabel001.Visible = False
        LblStatusData001.Text = String.Empty
        LblStatusData001.ForeColor = Color.Black
        LblStatusData001.Visible = False
        LblStatusLabel002.Text = String.Empty
        LblStatusLabel002.Visible = False
        LblStatusData002.Text = String.Empty
        LblStatusData002.ForeColor = Color.Black
        LblStatusData002.Visible = False
        LblStatusLabel003.Text = String.Empty
        LblStatusLabel003.Visible = False
        LblStatusData003.Text = String.Empty
        LblStatusData003.ForeColor = Color.Black
        LblStatusData003.Visible = False
        LblStatusLabel004.Text = String.Empty
        LblStatusLabel004.Visible = False
        LblStatusData004.Text = String.Empty
        LblStatusData004.ForeColor = Color.Black
        LblStatusData004.Visible = False
        BtnPrint.Visible = False
        ' Totals and BtnPrint appear only for a specific seller. Without a seller filter the rows
        ' are listed but the status strip stays empty.
        If IsNumeric(CmbSeller.SelectedValue) AndAlso CmbSeller.SelectedValue > 0 Then

            Dim commission As Decimal = 0.0
            Dim correction As Decimal = 0.0
            Dim total As Decimal = 0.0
            ' Rows with TypeID 0 add to commission, rows with TypeID 1 add to correction, and any
            ' other type is ignored. For example, rows (0, 100.00), (0, 50.00) and (1, -30.00)
            ' give 150.00, -30.00 and a total of 120.00.
            For Each row As DataRow In data.Rows
                If row("TypeID") = 0 Then
                    commission += row("Commission")
                ElseIf row("TypeID") = 1 Then
                    correction += row("Commission")
                End If
            Next
            total = commission + correction

            'Show controls and set values
            LblStatusLabel001.Text = "Comissões"
            ' A negative value uses the second section of the format and prints in parentheses, as
            ' in "€ (30.00)". The group and decimal marks follow the current culture.
            LblStatusData001.Text = commission.ToString("€ #,##0.00;€ (#,##0.00)")
            LblStatusData001.ForeColor = Color.DarkGreen
            LblStatusLabel002.Text = "Correção de Comissões"
            LblStatusData002.Text = correction.ToString("€ #,##0.00;€ (#,##0.00)")
            LblStatusData002.ForeColor = Color.DarkRed
            LblStatusLabel003.Text = "Total"
            LblStatusData003.Text = total.ToString("€ #,##0.00;€ (#,##0.00)")
            ' A total of exactly zero is shown in green.
            If (total >= 0) Then
                LblStatusData003.ForeColor = Color.DarkGreen
            Else
                LblStatusData003.ForeColor = Color.DarkRed
            End If
            LblStatusLabel001.Visible = True
            LblStatusData001.Visible = True
            LblStatusLabel002.Visible = True
            LblStatusData002.Visible = True
            LblStatusLabel003.Visible = True
            LblStatusData003.Visible = True
            BtnPrint.Visible = True

        End If

        Return True

    End Function

    ''' <summary>
    ''' Lists issued documents of types 1, 13 and 11 from closed months after 2018 whose seller
    ''' exists in Funcionarios but whose issue month has no Commission row. It then counts the
    ''' distinct sellers, the non-negative documents and the negative documents.
    ''' </summary>
    Private Function _LoadDocumentSellerCheck() As Boolean

        If _formMode = FormModeEnum.Selection Then Return True

        DgvData.DataSource = Nothing

        Dim sql As String = String.Empty
        Dim sqlParameters As New Dictionary(Of SqlParameter, Object)
        Dim sqlExecutedWithSucess As Boolean = False
        Dim data As DataTable = Nothing

        'Build 
        sql += "SELECT" & vbNewLine
        sql += "    dcb.Codigo AS FormatedDocCode" & vbNewLine
        sql += "    , dcb.Nome_Cliente AS CustomerName" & vbNewLine
        sql += "    , dcb.DataEmissao AS IssueDate" & vbNewLine
        sql += "    , dcb.ValorTotal AS Amount" & vbNewLine
        ' A zero or NULL total counts as 1. AmountType drives both the sort and the sale/credit
        ' counts below.
        sql += "    , (CASE WHEN ISNULL(dcb.ValorTotal, 0.0) >= 0 THEN 1 ELSE -1 END) AS AmountType" & vbNewLine
        ' These constant NULL columns come back empty for every row.
        sql += "    , NULL AS Percentage" & vbNewLine
        sql += "    , NULL AS Commission" & vbNewLine
        sql += "    , dcb.Vendedor AS SellerID" & vbNewLine
        sql += "    , f.Nome AS SellerName" & vbNewLine
        sql += "    , YEAR(dcb.DataEmissao) AS Year" & vbNewLine
        sql += "    , MONTH(dcb.DataEmissao) AS Month" & vbNewLine
        sql += "    , NULL AS CommissionID" & vbNewLine
        sql += "    , NULL AS PaymentLineID" & vbNewLine
        sql += "    , dcb.Codigo_Auto AS DocumentID" & vbNewLine
        sql += "    , NULL AS RefDocumentID" & vbNewLine
        sql += "    , NULL AS Code" & vbNewLine
        sql += "    , NULL AS CTableID" & vbNewLine
        sql += "FROM Documento_Cb dcb" & vbNewLine
        ' The join matches on year and month only. Together with "c.ID IS NULL" below it keeps a
        ' document only when no Commission row exists for its issue month. Several matching rows
        ' therefore exclude the document rather than repeat it.
        sql += "LEFT OUTER JOIN Commission c ON YEAR(dcb.DataEmissao) = c.Year AND MONTH(dcb.DataEmissao) = c.Month" & vbNewLine
        sql += "LEFT OUTER JOIN Funcionarios f ON dcb.Vendedor = f.Codigo" & vbNewLine
        sql += "WHERE" & vbNewLine
        sql += "    dcb.Emitir = 1" & vbNewLine
        sql += "    AND dcb.InvoiceStatus <> 'A'" & vbNewLine
        sql += "    AND dcb.Tipo_Doc IN (1, 13, 11)" & vbNewLine
        ' Both sides become yyyyMM integers, with the month padded to two digits. A document
        ' issued 2023-05-14 gives 202305, which is kept when the current month gives 202306.
        ' Documents from the current month are excluded.
        sql += "    AND CAST(CAST(YEAR(dcb.DataEmissao) AS VARCHAR(4)) + RIGHT('00' + CAST(MONTH(dcb.DataEmissao) AS VARCHAR(2)), 2) AS INT) < CAST(CAST(YEAR(GETDATE()) AS VARCHAR(4)) + RIGHT('00' + CAST(MONTH(GETDATE()) AS VARCHAR(2)), 2) AS INT)" & vbNewLine
        sql += "    AND Year(dcb.DataEmissao) > 2018" & vbNewLine
        sql += "    AND dcb.Vendedor IS NOT NULL" & vbNewLine
        ' Requiring a matched employee turns the outer join into a check that the seller code
        ' exists.
        sql += "    AND f.Codigo IS NOT NULL" & vbNewLine
        sql += "    AND c.ID IS NULL" & vbNewLine

        'Add Filters
        sqlParameters = New Dictionary(Of SqlParameter, Object)
        If IsNumeric(CmbSeller.SelectedValue) AndAlso CmbSeller.SelectedValue > 0 Then
            sql += "    AND dcb.Vendedor = @SellerID" & vbNewLine
            sqlParameters.Add(New SqlParameter("@SellerID", SqlDbType.Int), CmbSeller.SelectedValue)
        End If
        ' In this query the year and month filters apply directly to the issue date.
        If IsNumeric(CmbYear.SelectedValue) AndAlso CmbYear.SelectedValue > 0 Then
            sql += "    AND YEAR(dcb.DataEmissao) = @Year" & vbNewLine
            sqlParameters.Add(New SqlParameter("@Year", SqlDbType.SmallInt), CmbYear.SelectedValue)
        End If
        If IsNumeric(CmbMonth.SelectedValue) AndAlso CmbMonth.SelectedValue > 0 Then
            sql += "    AND MONTH(dcb.DataEmissao) = @Month" & vbNewLine
            sqlParameters.Add(New SqlParameter("@Month", SqlDbType.TinyInt), CmbMonth.SelectedValue)
        End If

        'OrderBy
        sql += "ORDER BY" & vbNewLine
        ' The sort uses column aliases, so the newest month comes first, and within a month
        ' non-negative documents (1) come before negative ones (-1).
        sql += "    Year DESC" & vbNewLine
        sql += "    , Month DESC" & vbNewLine
        sql += "    , AmountType DESC" & vbNewLine
        sql += "    , IssueDate DESC" & vbNewLine
        sql += "    , SellerID" & vbNewLine

        'Execute Query
        data = _modelContext.ExecuteReader(sql, sqlParameters, sqlExecutedWithSucess)
        If sqlExecutedWithSucess = False Then
            _modelContext.LogException(_modelContext.LastException)
            BrirobexComponents.MessageBox.Show("Erro ao carregar Verificação Doc / Vendedor!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If

        'Fill 
        DgvData.DataSource = data


        'Results
        LblStatusLabel001.Text = String.Empty
        LblStatusLabel001.Visible = False
        LblStatusData001.Text = String.Empty
        LblStatusData001.ForeColor = Color.Black
        LblStatusData001.Visible = False
        LblStatusLabel002.Text = String.Empty
        LblStatusLabel002.Visible = False
        LblStatusData002.Text = String.Empty
        LblStatusData002.ForeColor = Color.Black
        LblStatusData002.Visible = False
        LblStatusLabel003.Text = String.Empty
        LblStatusLabel003.Visible = False
        LblStatusData003.Text = String.Empty
        LblStatusData003.ForeColor = Color.Black
        LblStatusData003.Visible = False
        LblStatusLabel004.Text = String.Empty
        LblStatusLabel004.Visible = False
        LblStatusData004.Text = String.Empty
        LblStatusData004.ForeColor = Color.Black
        LblStatusData004.Visible = False


        'Caluculate Stats
        Dim sellerList As New List(Of Integer)
        Dim saleList As New List(Of String)
        Dim creditList As New List(Of String)
        Dim sellerCounter As Integer = 0
        Dim saleCounter As Integer = 0
        Dim creditCounter As Integer = 0
        ' Each list guards against counting a value twice, so each counter equals its list's size.
        ' For example, document A (seller 5, +), B (seller 5, −) and C (seller 7, +) give 2
        ' sellers, 2 sales and 1 credit.
        For Each row As DataRow In data.Rows

            ' A SellerID that is not numeric is not counted as a seller.
            If (IsNumeric(row("SellerID"))) Then
                If Not sellerList.Contains(row("SellerID")) Then
                    sellerList.Add(row("SellerID"))
                    sellerCounter += 1
                End If
            End If

            ' Sales and credits are tracked in separate lists, so a code seen with both signs
            ' counts once in each.
            If row("AmountType") = 1 Then
                If Not saleList.Contains(row("FormatedDocCode")) Then
                    saleList.Add(row("FormatedDocCode"))
                    saleCounter += 1
                End If
            ElseIf row("AmountType") = -1 Then
                If Not creditList.Contains(row("FormatedDocCode")) Then
                    creditList.Add(row("FormatedDocCode"))
                    creditCounter += 1
                End If
            End If

        Next

        'Show controls and set values
        LblStatusLabel001.Text = "Vendedores"
        LblStatusData001.Text = sellerCounter.ToString
        LblStatusData001.ForeColor = Color.DarkBlue
        LblStatusLabel002.Text = "Vendas"
        LblStatusData002.Text = saleCounter.ToString
        LblStatusData002.ForeColor = Color.DarkGreen
        LblStatusLabel003.Text = "Créditos"
        LblStatusData003.Text = creditCounter.ToString
        LblStatusData003.ForeColor = Color.DarkRed
        LblStatusLabel001.Visible = True
        LblStatusData001.Visible = True
        LblStatusLabel002.Visible = True
        LblStatusData002.Visible = True
        LblStatusLabel003.Visible = True
        LblStatusData003.Visible = True

        Return True

    End Function

    ''' <summary>
    ''' Lists type-11 documents linked through DocumentExport to a source document of type 1 or 13
    ''' whose code appears on a payment line with PaymentStatus other than 'A', while the type-11
    ''' document's own code does not. Only the row count goes to the status strip.
    ''' </summary>
    Private Function _LoadCreditNotesPaymentCheck() As Boolean

        If _formMode = FormModeEnum.Selection Then Return True

        DgvData.DataSource = Nothing

        Dim sql As String = String.Empty
        Dim sqlParameters As New Dictionary(Of SqlParameter, Object)
        Dim sqlExecutedWithSucess As Boolean = False
        Dim data As DataTable = Nothing

        'Build 
        sql = String.Empty
        ' DISTINCT collapses identical rows that several export links or joins can produce.
        sql += "SELECT DISTINCT" & vbNewLine
        sql += "    dcb.Codigo AS Code" & vbNewLine
        sql += "    , dcb.DataEmissao AS IssueDate" & vbNewLine
        sql += "    , de.SCode AS SCode" & vbNewLine
        sql += "    , de.SIssuedDate AS SIssueDate" & vbNewLine
        sql += "    , dcb.Vendedor AS SellerID" & vbNewLine
        sql += "    , f.Nome AS SellerName" & vbNewLine
        sql += "    , sdcb.Vendedor AS SSellerID" & vbNewLine
        sql += "    , sf.Nome AS SSellerName" & vbNewLine
        sql += "FROM Documento_Cb dcb" & vbNewLine
        ' The STypeId restriction sits in the join. Together with "de.DId IS NOT NULL" below, it
        ' keeps only documents that have such a link.
        sql += "LEFT OUTER JOIN DocumentExport de ON dcb.Codigo_Auto = de.DId AND de.STypeId IN (1, 13)" & vbNewLine
        sql += "LEFT OUTER JOIN Funcionarios f ON dcb.Vendedor = f.Codigo" & vbNewLine
        ' sdcb is the linked source document found through de.SID, and sf is that document's
        ' seller.
        sql += "LEFT OUTER JOIN Documento_Cb sdcb ON de.SID = sdcb.Codigo_Auto" & vbNewLine
        sql += "LEFT OUTER JOIN Funcionarios sf ON sdcb.Vendedor = sf.Codigo" & vbNewLine
        sql += "WHERE" & vbNewLine
        sql += "    dcb.Emitir = 1" & vbNewLine
        sql += "    AND dcb.InvoiceStatus <> 'A'" & vbNewLine
        sql += "    AND dcb.Tipo_Doc = 11" & vbNewLine
        sql += "	AND de.DId IS NOT NULL" & vbNewLine
        ' The yyyyMM cutoff uses the source issue date when present and the document's own date
        ' otherwise, excluding the current month.
        sql += "	AND CAST(CAST(YEAR(ISNULL(de.SIssuedDate, dcb.DataEmissao)) AS VARCHAR(4)) + RIGHT('00' + CAST(MONTH(ISNULL(de.SIssuedDate, dcb.DataEmissao)) AS VARCHAR(2)), 2) AS INT) < CAST(CAST(YEAR(GETDATE()) AS VARCHAR(4)) + RIGHT('00' + CAST(MONTH(GETDATE()) AS VARCHAR(2)), 2) AS INT)" & vbNewLine
        sql += "	AND dcb.Vendedor IS NOT NULL" & vbNewLine
        sql += "    AND f.Codigo IS NOT NULL" & vbNewLine
        sql += "    AND de.SCode IN" & vbNewLine
        sql += "    (" & vbNewLine
        sql += "        SELECT" & vbNewLine
        sql += "            pln.Cod_Recibo" & vbNewLine
        sql += "        FROM Pagamento_Auto_Cli_Ln pln" & vbNewLine
        ' Although the join is outer, the WHERE test on pcb drops payment lines that have no
        ' header.
        sql += "        LEFT OUTER JOIN Pagamento_Auto_Cli_Cb pcb ON pln.Codigo = pcb.Codigo_Auto" & vbNewLine
        sql += "        WHERE" & vbNewLine
        sql += "            pcb.PaymentStatus <> 'A'" & vbNewLine
        sql += "    )" & vbNewLine
        sql += "    AND dcb.Codigo NOT IN" & vbNewLine
        sql += "    (" & vbNewLine
        sql += "        SELECT" & vbNewLine
        sql += "            pln.Cod_Recibo" & vbNewLine
        sql += "        FROM Pagamento_Auto_Cli_Ln pln" & vbNewLine
        sql += "        LEFT OUTER JOIN Pagamento_Auto_Cli_Cb pcb ON pln.Codigo = pcb.Codigo_Auto" & vbNewLine
        sql += "        WHERE" & vbNewLine
        sql += "            pcb.PaymentStatus <> 'A'" & vbNewLine
        sql += "    )" & vbNewLine
        sql += "    AND YEAR(dcb.DataEmissao) > 2018" & vbNewLine
        ' A NULL SIssuedDate fails this comparison, so such rows are dropped.
        sql += "    AND YEAR(de.SIssuedDate) > 2018" & vbNewLine

        'Add Filters
        sqlParameters = New Dictionary(Of SqlParameter, Object)
        If IsNumeric(CmbSeller.SelectedValue) AndAlso CmbSeller.SelectedValue > 0 Then
            ' A row qualifies when either its own seller or the linked document's seller is the
            ' selected one.
            sql += "    AND (dcb.Vendedor = @SellerID OR sdcb.Vendedor = @SellerID)" & vbNewLine
            sqlParameters.Add(New SqlParameter("@SellerID", SqlDbType.Int), CmbSeller.SelectedValue)
        End If
        If IsNumeric(CmbYear.SelectedValue) AndAlso CmbYear.SelectedValue > 0 Then
            ' The year and month filters match either date. When both are set, year and month
            ' must come from the same document.
            sql += "    AND (YEAR(dcb.DataEmissao) = @Year OR YEAR(sdcb.DataEmissao) = @Year)" & vbNewLine
            sqlParameters.Add(New SqlParameter("@Year", SqlDbType.SmallInt), CmbYear.SelectedValue)
        End If
        If IsNumeric(CmbMonth.SelectedValue) AndAlso CmbMonth.SelectedValue > 0 Then
            ' When both filters are set, the pairing is enforced. A document from 2023-03 with a
            ' source from 2022-05, filtered for 2023/05, passes the year clause through dcb but
            ' fails both pairs, so it is excluded. The year test here reads sdcb.DataEmissao, not
            ' de.SIssuedDate.
            If IsNumeric(CmbYear.SelectedValue) AndAlso CmbYear.SelectedValue > 0 Then
                sql += "    AND ((YEAR(dcb.DataEmissao) = @Year AND MONTH(dcb.DataEmissao) = @Month) OR (YEAR(sdcb.DataEmissao) = @Year AND MONTH(sdcb.DataEmissao) = @Month))" & vbNewLine
            Else
                sql += "    AND (MONTH(dcb.DataEmissao) = @Month OR MONTH(sdcb.DataEmissao) = @Month)" & vbNewLine
            End If
            ' The pairing branch can reference @Year because that branch requires the year combo
            ' to be set, so @Year has already been added above.
            sqlParameters.Add(New SqlParameter("@Month", SqlDbType.TinyInt), CmbMonth.SelectedValue)
        End If

        'OrderBy
        sql += "ORDER BY dcb.DataEmissao" & vbNewLine

        'Execute Query
        data = _modelContext.ExecuteReader(sql, sqlParameters, sqlExecutedWithSucess)
        If sqlExecutedWithSucess = False Then
            _modelContext.LogException(_modelContext.LastException)
            BrirobexComponents.MessageBox.Show("Erro ao verificar NC / Pagamentos!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If

        'Fill 
        DgvData.DataSource = data


        'Results
        LblStatusLabel001.Text = String.Empty
        LblStatusLabel001.Visible = False
        LblStatusData001.Text = String.Empty
        LblStatusData001.ForeColor = Color.Black
        LblStatusData001.Visible = False
        LblStatusLabel002.Text = String.Empty
        LblStatusLabel002.Visible = False
        LblStatusData002.Text = String.Empty
        LblStatusData002.ForeColor = Color.Black
        LblStatusData002.Visible = False
        LblStatusLabel003.Text = String.Empty
        LblStatusLabel003.Visible = False
        LblStatusData003.Text = String.Empty
        LblStatusData003.ForeColor = Color.Black
        LblStatusData003.Visible = False
        LblStatusLabel004.Text = String.Empty
        LblStatusLabel004.Visible = False
        LblStatusData004.Text = String.Empty
        LblStatusData004.ForeColor = Color.Black
        LblStatusData004.Visible = False


        'Caluculate Stats
        Dim counter As Integer = 0
        ' The loop counts rows, so the result equals data.Rows.Count.
        For Each row As DataRow In data.Rows
            counter += 1
        Next

        'Show controls and set values
        LblStatusLabel001.Text = "Documentos"
        LblStatusData001.Text = counter.ToString
        LblStatusData001.ForeColor = Color.DarkBlue
        LblStatusLabel001.Visible = True
        LblStatusData001.Visible = True

        Return True

    End Function

#End Region

End Class
