' Fills the month drop-down and the monthly sales grid of the seller commissions form by building
' SQL Server queries as text and running them through _modelContext.ExecuteReader. _LoadMonths
' picks one of several month queries by _formMode and binds the result to CmbMonth.
' _LoadSalesQuery reads Commission rows filtered by the current seller, year and month selections,
' shows them in DgvData and puts totals in the status strip. Both read CmbSeller and CmbYear, and
' _LoadSalesQuery also reads CmbMonth, so the month list is expected to be loaded before the grid
' query runs. In ManageCommissions mode both return True at once without touching any control.
Imports System.Data.SqlClient
Imports Brirobex.Model

Partial Public Class FrmSellerCommissions
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns False only when the query fails, after logging and warning the user. Otherwise
    ''' CmbMonth ends up bound to a table whose ID column holds month numbers and whose first row is
    ''' the blank entry with ID 0. Filters come from the seller and year combo boxes as they are
    ''' currently selected.
    ''' </summary>
    Private Function _LoadMonths(Optional sellerID As Integer? = Nothing, Optional year As Integer? = Nothing) As Boolean
        ' In ManageCommissions mode the method reports success without clearing or querying
        ' anything.
        If _formMode = FormModeEnum.ManageCommissions Then
            Return True
        End If

        'Months
        CmbMonth.DataSource = Nothing

        ' The grid is emptied because its rows were filtered by the old month list and would no
        ' longer match once the month choices change.
        DgvData.DataSource = Nothing

        Dim _sSql As String = String.Empty
        ' Each key is a typed SqlParameter and its value is the selection to bind, so every combo
        ' value reaches the query as a parameter rather than as SQL text.
        Dim _listOfParams As New Dictionary(Of SqlParameter, Object)
        Dim _success As Boolean = False
        Dim _dt As DataTable = Nothing

        _sSql += "SELECT" & vbNewLine
        ' The first row, ID 0 with an empty name, is present in every mode so the user can leave
        ' the month unset. Later filters only act on values above 0, which makes this row mean no
        ' month filter, and ORDER BY ID ASC places it before any positive month number.
        _sSql += "    0 AS ID" & vbNewLine
        _sSql += "    , '' AS Name" & vbNewLine
        _sSql += "    " & vbNewLine
        _sSql += "UNION ALL" & vbNewLine
        _sSql += "    " & vbNewLine

        ' Each branch appends the second half of the UNION ALL, and its two columns must line up
        ' with the first row's ID and Name.
        Select Case _formMode
            Case FormModeEnum.DocumentSellerCheck, FormModeEnum.SalesQuery,
                 FormModeEnum.CommissionsPaymentQuery, FormModeEnum.SalesProcessor, FormModeEnum.CommissionsPayment

                ' In SalesQuery mode the months come from existing Commission rows, narrowed to
                ' the chosen seller and year.
                If _formMode = FormModeEnum.SalesQuery Then
                    _sSql += "SELECT DISTINCT" & vbNewLine
                    _sSql += "    c.Month AS ID" & vbNewLine
                    _sSql += "    , CAST(c.Month AS VARCHAR) AS Name" & vbNewLine
                    _sSql += "FROM Commission c" & vbNewLine
                    _sSql += "WHERE" & vbNewLine
                    _sSql += "    1 = 1" & vbNewLine
                    ' SelectedValue is an Object and the > 0 test is late bound, so IsNumeric
                    ' first rules out Nothing or a DataRowView, which a freshly bound combo can
                    ' report before its ValueMember is set.
                    If IsNumeric(CmbSeller.SelectedValue) Then
                        If CmbSeller.SelectedValue > 0 Then
                            _sSql += "    AND c.SellerID = @SellerID" & vbNewLine

                            ' Seller IDs bind as Int, years as SmallInt and months as TinyInt,
                            ' here and in the other branches.
                            _listOfParams.Add(New SqlParameter("@SellerID", SqlDbType.Int), CmbSeller.SelectedValue)
                        End If
                    End If
                    If IsNumeric(CmbYear.SelectedValue) Then
                        If CmbYear.SelectedValue > 0 Then
                            _sSql += "    AND c.Year = @Year" & vbNewLine

                            _listOfParams.Add(New SqlParameter("@Year", SqlDbType.SmallInt), CmbYear.SelectedValue)
                        End If
                    End If

                ElseIf _formMode = FormModeEnum.CommissionsPaymentQuery Then
                    _sSql += "SELECT DISTINCT" & vbNewLine
                    ' The month is read from the decimal text of the CommissionPayHeader ID,
                    ' taking characters 5 and 6. For an ID of 12345678, LEFT 6 gives '123456' and
                    ' RIGHT 2 gives '56', so ID becomes 56 while Name keeps the text '56'.
                    _sSql += "    CAST(RIGHT(LEFT(CAST(c.ID AS VARCHAR), 6), 2) AS INT) AS ID" & vbNewLine
                    _sSql += "    , RIGHT(LEFT(CAST(c.ID AS VARCHAR), 6), 2) AS Name" & vbNewLine
                    _sSql += "FROM CommissionPayHeader c" & vbNewLine
                    _sSql += "WHERE" & vbNewLine
                    _sSql += "    1 = 1" & vbNewLine
                    If IsNumeric(CmbSeller.SelectedValue) Then
                        If CmbSeller.SelectedValue > 0 Then
                            _sSql += "    AND c.SellerID = @SellerID" & vbNewLine

                            _listOfParams.Add(New SqlParameter("@SellerID", SqlDbType.Int), CmbSeller.SelectedValue)
                        End If
                    End If
                    If IsNumeric(CmbYear.SelectedValue) Then
                        If CmbYear.SelectedValue > 0 Then
                            ' The year filter reads the first four characters of the same ID text,
                            ' so the ID 12345678 would match @Year = 1234.
                            _sSql += "    AND CAST(LEFT(CAST(c.ID AS VARCHAR), 4) AS INT) = @Year" & vbNewLine

                            _listOfParams.Add(New SqlParameter("@Year", SqlDbType.SmallInt), CmbYear.SelectedValue)
                        End If
                    End If

                Else

                    ' The remaining modes (DocumentSellerCheck, SalesProcessor,
                    ' CommissionsPayment) list the issue months of Documento_Cb rows whose
                    ' Codigo_Auto is returned by at least one of three subqueries joined by OR.
                    _sSql += "SELECT DISTINCT" & vbNewLine
                    _sSql += "    MONTH(dcb0.DataEmissao) AS ID" & vbNewLine
                    _sSql += "    , CAST(MONTH(dcb0.DataEmissao) AS VARCHAR) AS Name" & vbNewLine
                    _sSql += "FROM Documento_Cb dcb0" & vbNewLine
                    _sSql += "WHERE" & vbNewLine
                    ' These outer conditions apply on top of every subquery. A document returned
                    ' by any branch still needs one of the listed Tipo_Doc values, Emitir = 1, an
                    ' InvoiceStatus other than 'A' and an issue year after 2018 to contribute its
                    ' month.
                    _sSql += "    dcb0.Tipo_Doc IN (1, 13, 11)" & vbNewLine
                    _sSql += "    AND dcb0.Emitir = 1" & vbNewLine
                    _sSql += "    AND dcb0.InvoiceStatus <> 'A'" & vbNewLine
                    _sSql += "    AND YEAR(dcb0.DataEmissao) > 2018" & vbNewLine
                    _sSql += "    AND" & vbNewLine
                    _sSql += "    (" & vbNewLine
                    _sSql += "        dcb0.Codigo_Auto IN" & vbNewLine 'Invoices + ND + NC without Exports!
                    _sSql += "        (" & vbNewLine
                    _sSql += "            SELECT DISTINCT" & vbNewLine
                    _sSql += "                d.Codigo_Auto" & vbNewLine
                    _sSql += "            FROM Documento_Cb d" & vbNewLine
                    ' The Commission join matches on year and month only, not on seller, so c.ID
                    ' IS NULL keeps only documents from months that have no Commission row for
                    ' anyone.
                    _sSql += "            LEFT OUTER JOIN Commission c ON YEAR(d.DataEmissao) = c.Year AND MONTH(d.DataEmissao) = c.Month" & vbNewLine
                    _sSql += "            LEFT OUTER JOIN CommissionPayBody cb ON d.Codigo_Auto = cb.DocumentID" & vbNewLine
                    _sSql += "            WHERE" & vbNewLine
                    _sSql += "                d.Tipo_Doc IN (1, 13, 11)" & vbNewLine
                    _sSql += "                AND d.Emitir = 1" & vbNewLine
                    _sSql += "                AND d.InvoiceStatus <> 'A'" & vbNewLine
                    _sSql += "                AND YEAR(d.DataEmissao) > 2018" & vbNewLine
                    _sSql += "                AND c.ID IS NULL" & vbNewLine
                    ' Together with the CommissionPayBody join, this drops any document whose
                    ' Codigo_Auto already appears as a DocumentID in a payment body.
                    _sSql += "                AND cb.DocumentID IS NULL" & vbNewLine
                    _sSql += "        )" & vbNewLine
                    _sSql += "        OR dcb0.Codigo_Auto IN" & vbNewLine 'Exports || Exports + NC
                    _sSql += "        (" & vbNewLine
                    ' The second subquery keeps Tipo_Doc 11 documents with no CommissionPayBody
                    ' line. de.DId IS NOT NULL turns the left join into a required match on a
                    ' DocumentExport row with STypeId 1 or 13, and func.Codigo IS NOT NULL
                    ' requires the seller to exist in Funcionarios.
                    _sSql += "            SELECT DISTINCT" & vbNewLine
                    _sSql += "                dcb.Codigo_Auto" & vbNewLine
                    _sSql += "            FROM Documento_Cb dcb" & vbNewLine
                    _sSql += "            LEFT OUTER JOIN DocumentExport de ON dcb.Codigo_Auto = de.DId AND de.STypeId IN (1, 13)" & vbNewLine
                    _sSql += "            LEFT OUTER JOIN Funcionarios func ON dcb.Vendedor = func.Codigo" & vbNewLine
                    _sSql += "            LEFT OUTER JOIN CommissionPayBody cb ON dcb.Codigo_Auto = cb.DocumentID" & vbNewLine
                    _sSql += "            WHERE" & vbNewLine
                    _sSql += "                dcb.Emitir = 1" & vbNewLine
                    _sSql += "                AND dcb.InvoiceStatus <> 'A'" & vbNewLine
                    _sSql += "                AND dcb.Tipo_Doc = 11" & vbNewLine
                    _sSql += "	            AND de.DId IS NOT NULL" & vbNewLine
                    ' Both sides turn a date into a six-digit year-and-month integer, padding the
                    ' month with RIGHT('00' + month, 2) so that month 7 becomes '07'. Comparing
                    ' these integers keeps only periods before the current calendar month. The
                    ' export's SIssuedDate is used when present, with the document's own
                    ' DataEmissao as the fallback.
                    _sSql += "	            AND CAST(CAST(YEAR(ISNULL(de.SIssuedDate, dcb.DataEmissao)) AS VARCHAR(4)) + RIGHT('00' + CAST(MONTH(ISNULL(de.SIssuedDate, dcb.DataEmissao)) AS VARCHAR(2)), 2) AS INT) < CAST(CAST(YEAR(GETDATE()) AS VARCHAR(4)) + RIGHT('00' + CAST(MONTH(GETDATE()) AS VARCHAR(2)), 2) AS INT)" & vbNewLine
                    _sSql += "	            AND dcb.Vendedor IS NOT NULL" & vbNewLine
                    _sSql += "                AND func.Codigo IS NOT NULL" & vbNewLine
                    ' The export's SCode must be a Cod_Recibo on a payment line whose header
                    ' status is not 'A'. Lines with no matching Pagamento_Auto_Cli_Cb header drop
                    ' out too, because comparing a NULL status is never true.
                    _sSql += "                AND de.SCode IN" & vbNewLine
                    _sSql += "                (" & vbNewLine
                    _sSql += "                    SELECT" & vbNewLine
                    _sSql += "                        pln.Cod_Recibo" & vbNewLine
                    _sSql += "                    FROM Pagamento_Auto_Cli_Ln pln" & vbNewLine
                    _sSql += "                    LEFT OUTER JOIN Pagamento_Auto_Cli_Cb pcb ON pln.Codigo = pcb.Codigo_Auto" & vbNewLine
                    _sSql += "                    WHERE" & vbNewLine
                    _sSql += "                        pcb.PaymentStatus <> 'A'" & vbNewLine
                    _sSql += "                )" & vbNewLine
                    ' The document's own Codigo must not appear as a Cod_Recibo on such a payment,
                    ' the opposite of the test applied to SCode above.
                    _sSql += "                AND dcb.Codigo NOT IN" & vbNewLine
                    _sSql += "                (" & vbNewLine
                    _sSql += "                    SELECT" & vbNewLine
                    _sSql += "                        pln.Cod_Recibo" & vbNewLine
                    _sSql += "                    FROM Pagamento_Auto_Cli_Ln pln" & vbNewLine
                    _sSql += "                    LEFT OUTER JOIN Pagamento_Auto_Cli_Cb pcb ON pln.Codigo = pcb.Codigo_Auto" & vbNewLine
                    _sSql += "                    WHERE" & vbNewLine
                    _sSql += "                        pcb.PaymentStatus <> 'A'" & vbNewLine
                    _sSql += "                )" & vbNewLine
                    _sSql += "                AND YEAR(dcb.DataEmissao) > 2018" & vbNewLine
                    _sSql += "                AND YEAR(de.SIssuedDate) > 2018" & vbNewLine
                    _sSql += "                AND cb.DocumentID IS NULL" & vbNewLine
                    _sSql += "        )" & vbNewLine
        ' The third subquery repeats the second one's conditions except the test on dcb.Codigo. It
        ' returns dcb2.Codigo_Auto, the Documento_Cb row whose Codigo equals the export's SCode,
        ' so the month listed is the linked document's rather than the Tipo_Doc 11 document's.
        _sSql += "        OR dcb0.Codigo_Auto IN" & vbNewLine
                    _sSql += "        (" & vbNewLine
                    _sSql += "            SELECT DISTINCT" & vbNewLine
                    _sSql += "                dcb2.Codigo_Auto" & vbNewLine
                    _sSql += "            FROM Documento_Cb dcb" & vbNewLine
                    _sSql += "            LEFT OUTER JOIN DocumentExport de ON dcb.Codigo_Auto = de.DId AND de.STypeId IN (1, 13)" & vbNewLine
                    _sSql += "            LEFT OUTER JOIN Funcionarios func ON dcb.Vendedor = func.Codigo" & vbNewLine
                    _sSql += "            LEFT OUTER JOIN Documento_Cb dcb2 ON de.SCode = dcb2.Codigo" & vbNewLine
                    _sSql += "            LEFT OUTER JOIN CommissionPayBody cb ON dcb.Codigo_Auto = cb.DocumentID" & vbNewLine
                    _sSql += "            WHERE" & vbNewLine
                    _sSql += "                dcb.Emitir = 1" & vbNewLine
                    _sSql += "                AND dcb.InvoiceStatus <> 'A'" & vbNewLine
                    _sSql += "                AND dcb.Tipo_Doc = 11" & vbNewLine
                    _sSql += "	            AND de.DId IS NOT NULL" & vbNewLine
                    _sSql += "	            AND CAST(CAST(YEAR(ISNULL(de.SIssuedDate, dcb.DataEmissao)) AS VARCHAR(4)) + RIGHT('00' + CAST(MONTH(ISNULL(de.SIssuedDate, dcb.DataEmissao)) AS VARCHAR(2)), 2) AS INT) < CAST(CAST(YEAR(GETDATE()) AS VARCHAR(4)) + RIGHT('00' + CAST(MONTH(GETDATE()) AS VARCHAR(2)), 2) AS INT)" & vbNewLine
                    _sSql += "	            AND dcb.Vendedor IS NOT NULL" & vbNewLine
                    _sSql += "                AND func.Codigo IS NOT NULL" & vbNewLine
                    _sSql += "                AND de.SCode IN" & vbNewLine
                    _sSql += "                (" & vbNewLine
                    _sSql += "                    SELECT" & vbNewLine
                    _sSql += "                        pln.Cod_Recibo" & vbNewLine
                    _sSql += "                    FROM Pagamento_Auto_Cli_Ln pln" & vbNewLine
                    _sSql += "                    LEFT OUTER JOIN Pagamento_Auto_Cli_Cb pcb ON pln.Codigo = pcb.Codigo_Auto" & vbNewLine
                    _sSql += "                    WHERE" & vbNewLine
                    _sSql += "                        pcb.PaymentStatus <> 'A'" & vbNewLine
                    _sSql += "                )" & vbNewLine
                    _sSql += "                AND YEAR(dcb.DataEmissao) > 2018" & vbNewLine
                    _sSql += "                AND YEAR(de.SIssuedDate) > 2018" & vbNewLine
                    _sSql += "                AND cb.DocumentID IS NULL" & vbNewLine
                    _sSql += "        )" & vbNewLine
                    _sSql += "    )" & vbNewLine

                    ' These filters follow the closing parenthesis, so they narrow the whole OR
                    ' group. They test dcb0, the document whose month is listed, not the rows
                    ' inside the subqueries.
                    If IsNumeric(CmbSeller.SelectedValue) Then
                        If CmbSeller.SelectedValue > 0 Then
                            _sSql += "    AND dcb0.Vendedor = @SellerID" & vbNewLine

                            _listOfParams.Add(New SqlParameter("@SellerID", SqlDbType.Int), CmbSeller.SelectedValue)
                        End If
                    End If

                    If IsNumeric(CmbYear.SelectedValue) Then
                        If CmbYear.SelectedValue > 0 Then
                            ' The year is taken from the same DataEmissao that supplies the month
                            ' column, not from the export's SIssuedDate.
                            _sSql += "    AND YEAR(dcb0.DataEmissao) = @Year" & vbNewLine

                            _listOfParams.Add(New SqlParameter("@Year", SqlDbType.SmallInt), CmbYear.SelectedValue)
                        End If
                    End If
                End If

            ' CreditNotesPaymentCheck lists months of Tipo_Doc 11 documents that pass the same
            ' export, seller, period and payment tests as the second subquery above. It has no
            ' CommissionPayBody exclusion, so documents already in a payment body still count.
            Case FormModeEnum.CreditNotesPaymentCheck

                _sSql += "SELECT DISTINCT" & vbNewLine
                _sSql += "    MONTH(dcb0.DataEmissao) AS ID" & vbNewLine
                _sSql += "    , CAST(MONTH(dcb0.DataEmissao) AS VARCHAR) AS Name" & vbNewLine
                _sSql += "FROM Documento_Cb dcb0" & vbNewLine
                _sSql += "WHERE" & vbNewLine
                _sSql += "    dcb0.Tipo_Doc = 11" & vbNewLine
                _sSql += "    AND dcb0.Emitir = 1" & vbNewLine
                _sSql += "    AND dcb0.InvoiceStatus <> 'A'" & vbNewLine
                _sSql += "    AND YEAR(dcb0.DataEmissao) > 2018" & vbNewLine
                _sSql += "    AND dcb0.Codigo_Auto IN" & vbNewLine
                _sSql += "    (" & vbNewLine
                _sSql += "        SELECT DISTINCT" & vbNewLine
                _sSql += "            dcb.Codigo_Auto" & vbNewLine
                _sSql += "        FROM Documento_Cb dcb" & vbNewLine
                _sSql += "        LEFT OUTER JOIN DocumentExport de ON dcb.Codigo_Auto = de.DId AND de.STypeId IN (1, 13)" & vbNewLine
                _sSql += "        LEFT OUTER JOIN Funcionarios func ON dcb.Vendedor = func.Codigo" & vbNewLine
                _sSql += "        LEFT OUTER JOIN Documento_Cb dcb2 ON de.SCode = dcb2.Codigo" & vbNewLine
                _sSql += "        WHERE" & vbNewLine
                _sSql += "            dcb.Emitir = 1" & vbNewLine
                _sSql += "            AND dcb.InvoiceStatus <> 'A'" & vbNewLine
                _sSql += "            AND dcb.Tipo_Doc = 11" & vbNewLine
                _sSql += "            AND de.DId IS NOT NULL" & vbNewLine
                _sSql += "	        AND CAST(CAST(YEAR(ISNULL(de.SIssuedDate, dcb.DataEmissao)) AS VARCHAR(4)) + RIGHT('00' + CAST(MONTH(ISNULL(de.SIssuedDate, dcb.DataEmissao)) AS VARCHAR(2)), 2) AS INT) < CAST(CAST(YEAR(GETDATE()) AS VARCHAR(4)) + RIGHT('00' + CAST(MONTH(GETDATE()) AS VARCHAR(2)), 2) AS INT)" & vbNewLine
                _sSql += "	        AND dcb.Vendedor IS NOT NULL" & vbNewLine
                _sSql += "            AND func.Codigo IS NOT NULL" & vbNewLine
                _sSql += "            AND de.SCode IN" & vbNewLine
                _sSql += "            (" & vbNewLine
                _sSql += "                SELECT" & vbNewLine
                _sSql += "                    pln.Cod_Recibo" & vbNewLine
                _sSql += "                FROM Pagamento_Auto_Cli_Ln pln" & vbNewLine
                _sSql += "                LEFT OUTER JOIN Pagamento_Auto_Cli_Cb pcb ON pln.Codigo = pcb.Codigo_Auto" & vbNewLine
                _sSql += "                WHERE" & vbNewLine
                _sSql += "                    pcb.PaymentStatus <> 'A'" & vbNewLine
                _sSql += "            )" & vbNewLine
                _sSql += "            AND dcb.Codigo NOT IN" & vbNewLine
                _sSql += "            (" & vbNewLine
                _sSql += "                SELECT" & vbNewLine
                _sSql += "                    pln.Cod_Recibo" & vbNewLine
                _sSql += "                FROM Pagamento_Auto_Cli_Ln pln" & vbNewLine
                _sSql += "                LEFT OUTER JOIN Pagamento_Auto_Cli_Cb pcb ON pln.Codigo = pcb.Codigo_Auto" & vbNewLine
                _sSql += "                WHERE" & vbNewLine
                _sSql += "                    pcb.PaymentStatus <> 'A'" & vbNewLine
                _sSql += "            )" & vbNewLine
                _sSql += "            AND YEAR(dcb.DataEmissao) > 2018" & vbNewLine
                _sSql += "            AND YEAR(de.SIssuedDate) > 2018" & vbNewLine
                _sSql += "    )" & vbNewLine

                ' This is the same optional seller and year narrowing as above, again tested
                ' against dcb0.
                If IsNumeric(CmbSeller.SelectedValue) Then
                    If CmbSeller.SelectedValue > 0 Then
                        _sSql += "    AND dcb0.Vendedor = @SellerID" & vbNewLine

                        _listOfParams.Add(New SqlParameter("@SellerID", SqlDbType.Int), CmbSeller.SelectedValue)
                    End If
                End If

                If IsNumeric(CmbYear.SelectedValue) Then
                    If CmbYear.SelectedValue > 0 Then
                        _sSql += "    AND YEAR(dcb0.DataEmissao) = @Year" & vbNewLine

                        _listOfParams.Add(New SqlParameter("@Year", SqlDbType.SmallInt), CmbYear.SelectedValue)
                    End If
                End If

        End Select

        ' Because it comes after the UNION ALL, this ORDER BY sorts the combined result, blank row
        ' included.
        _sSql += "ORDER BY" & vbNewLine
        _sSql += "    ID ASC" & vbNewLine

        ' _success is read afterwards to tell a failed query from an empty one; an empty result
        ' still yields the ID 0 row.
        _dt = _modelContext.ExecuteReader(_sSql, _listOfParams, _success)

        If Not _success Then
            'Context Last Exception
            _modelContext.LogException(_modelContext.LastException)

            ' On failure CmbMonth keeps the Nothing DataSource set at the start, so the month list
            ' stays empty.
            BrirobexComponents.MessageBox.Show("Erro ao carregar Meses!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

            Return False
        End If

        ' DisplayMember and ValueMember are set after DataSource, so until they are assigned
        ' SelectedValue can briefly be the DataRowView, which the IsNumeric checks guard against.
        With CmbMonth
            .DataSource = _dt
            .DisplayMember = "Name"
            .ValueMember = "ID"
        End With

        Return True
    End Function

    ''' <summary>
    ''' Fills DgvData with Commission rows for the selected seller, year and month and rebuilds the
    ''' status strip. Each filter applies only when its combo holds a number above 0, and the method
    ''' returns False only if the query fails.
    ''' </summary>
    Private Function _LoadSalesQuery() As Boolean
        If _formMode = FormModeEnum.ManageCommissions Then
            Return True
        End If

        ' Clearing first means a failed query leaves an empty grid instead of rows from the
        ' previous filter.
        DgvData.DataSource = Nothing

        Dim _sSql As String = String.Empty
        Dim _listOfParams As New Dictionary(Of SqlParameter, Object)
        Dim _success As Boolean = False
        Dim _dt As DataTable = Nothing

        _sSql += "SELECT" & vbNewLine
        _sSql += "    c.ID" & vbNewLine
        _sSql += "    , c.SellerID" & vbNewLine
        _sSql += "    , f.Nome AS SellerName" & vbNewLine
        _sSql += "    , c.Year" & vbNewLine
        _sSql += "    , c.Month" & vbNewLine
        _sSql += "    , c.Amount" & vbNewLine
        _sSql += "    , c.Percentage" & vbNewLine
        _sSql += "    , c.Correction" & vbNewLine
        _sSql += "    , c.CorrectionAmount" & vbNewLine
        _sSql += "    , c.IsActive" & vbNewLine
        _sSql += "FROM Commission c" & vbNewLine
        ' The left join keeps commission rows whose SellerID has no Funcionarios match, and their
        ' SellerName comes back as NULL.
        _sSql += "LEFT OUTER JOIN Funcionarios f ON c.SellerID = f.Codigo" & vbNewLine
        _sSql += "WHERE" & vbNewLine
        _sSql += "    1 = 1" & vbNewLine

        'Pass Filter Parameters!
        _listOfParams = New Dictionary(Of SqlParameter, Object)

        If IsNumeric(CmbSeller.SelectedValue) Then
            If CmbSeller.SelectedValue > 0 Then
                _sSql += "    AND c.SellerID = @SellerID" & vbNewLine

                _listOfParams.Add(New SqlParameter("@SellerID", SqlDbType.Int), CmbSeller.SelectedValue)
            End If
        End If

        If IsNumeric(CmbYear.SelectedValue) Then
            If CmbYear.SelectedValue > 0 Then
                _sSql += "    AND c.Year = @Year" & vbNewLine

                _listOfParams.Add(New SqlParameter("@Year", SqlDbType.SmallInt), CmbYear.SelectedValue)
            End If
        End If

        ' Choosing the blank month row (ID 0) skips this filter and shows every month for the
        ' seller and year. Rows are listed from the highest ID down.
        If IsNumeric(CmbMonth.SelectedValue) Then
            If CmbMonth.SelectedValue > 0 Then
                _sSql += "    AND c.Month = @Month" & vbNewLine

                _listOfParams.Add(New SqlParameter("@Month", SqlDbType.TinyInt), CmbMonth.SelectedValue)
            End If
        End If

        _sSql += "ORDER BY c.ID DESC" & vbNewLine

        _dt = _modelContext.ExecuteReader(_sSql, _listOfParams, _success)

        If Not _success Then
            'Context Last Exception
            _modelContext.LogException(_modelContext.LastException)

            BrirobexComponents.MessageBox.Show("Erro ao carregar Consulta de Registo de Vendas Mensais!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

            Return False
        End If

        DgvData.DataSource = _dt
        DgvData.ClearSelection()
        DgvData.Focus()

        'STATUS-STRIP
        LblStatusLabel001.Text = String.Empty
        ' Every status label and value is blanked, reset to black and hidden on each load, so
        ' totals from an earlier seller do not linger when no seller is chosen now.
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

        ' The print button is hidden here and shown again only when a single seller is selected.
        BtnPrint.Visible = False

        If IsNumeric(CmbSeller.SelectedValue) Then
            If CmbSeller.SelectedValue > 0 Then
                Dim _totalAmount As Decimal = 0
                Dim _totalAmountCorrection As Decimal = 0

                ' Totals are computed only when a seller is selected, looping over the same table
                ' just bound to the grid.
                For Each _dr As DataRow In _dt.Rows
                    ' Amount counts only for rows whose IsActive is true, while CorrectionAmount
                    ' is summed over every row, inactive ones included. For an active row with
                    ' Amount 100 and an inactive row with Amount 50, each with CorrectionAmount 5,
                    ' sales show 100 and corrections show 10.
                    If CBool(_dr("IsActive")) Then
                        _totalAmount += _dr("Amount")
                    End If

                    _totalAmountCorrection += _dr("CorrectionAmount")
                Next

                LblStatusLabel001.Text = "Vendas"
                ' The format has a positive and a negative section, so 1234.5 shows as € 1,234.50
                ' and -20 as € (20.00). The group and decimal separators follow the current
                ' culture.
                LblStatusData001.Text = _totalAmount.ToString("€ #,##0.00;€ (#,##0.00)")
                LblStatusData001.ForeColor = Color.DarkGreen

                LblStatusLabel002.Text = "Correção de Comissões"
                LblStatusData002.Text = _totalAmountCorrection.ToString("€ #,##0.00;€ (#,##0.00)")
                LblStatusData002.ForeColor = Color.DarkRed

                LblStatusLabel001.Visible = True
                LblStatusData001.Visible = True
                LblStatusLabel002.Visible = True
                LblStatusData002.Visible = True

                BtnPrint.Visible = True
            End If
        End If

        ' This is also reached when the query returns no rows; with a seller selected, both totals
        ' then read € 0.00.
        Return True
    End Function

End Class
