' Fills the year combo box with the years that have data for the form's current mode, plus a blank
' first row. The one function builds a single SQL text: a fixed blank row, UNION ALL, then a
' distinct-year query chosen by _formMode. When CmbSeller already holds a positive numeric value,
' the query is narrowed to that seller. The text runs through _modelContext.ExecuteReader and the
' table is bound to CmbYear. On failure the context's last exception is logged, a message is shown
' and False is returned.
Imports System.Data.SqlClient
Imports BrirobexComponents
Imports Brirobex.Model

Partial Public Class FrmSellerCommissions
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns False only when the query fails, and True otherwise, including when the mode needs
    ''' no year list. Because both combos are cleared first, a failed load leaves CmbYear and
    ''' CmbMonth without a data source.
    ''' </summary>
    Private Function _LoadYears() As Boolean
        ' Generate mode skips the whole load and leaves both combos untouched, still reporting
        ' success so the caller carries on.
        If _formMode = FormModeEnum.CommissionGenerate Then
            Return True
        End If

        ' CmbMonth is cleared here and never refilled in this function, so the month list stays
        ' empty until other code loads it for the chosen year.
        CmbYear.DataSource = Nothing
        CmbMonth.DataSource = Nothing

        Dim sSQL As String = String.Empty
        ' Values are kept beside their SqlParameter as the dictionary value. Each branch adds at
        ' most one @SellerID entry, so no key can be added twice.
        Dim QueryParams As New Dictionary(Of SqlParameter, Object)
        Dim ok As Boolean = False
        Dim dtYears As DataTable = Nothing

        ' The row 0 / '' gives the combo a blank first entry. UNION ALL keeps it even when the
        ' second query returns no rows, so the combo always has at least this entry after a
        ' successful load.
        sSQL += "SELECT" & vbNewLine
        sSQL += "    0 AS ID" & vbNewLine
        sSQL += "    , '' AS Name" & vbNewLine
        sSQL += "    " & vbNewLine
        sSQL += "UNION ALL" & vbNewLine
        sSQL += "    " & vbNewLine

        ' Each case supplies the second half of the union: a DISTINCT list of years as the integer
        ' ID and the same year as text in Name.
        Select Case _formMode
            Case FormModeEnum.SalesQuery
                sSQL += "SELECT DISTINCT" & vbNewLine
                sSQL += "    c.Year AS ID" & vbNewLine
                sSQL += "    , CAST(c.Year AS VARCHAR) AS Name" & vbNewLine
                sSQL += "FROM Commission c" & vbNewLine

                ' SelectedValue is an Object and may be Nothing or non-numeric. IsNumeric with
                ' AndAlso keeps the late-bound "> 0" test from running on such values, and a value
                ' of 0 means no seller filter.
                If IsNumeric(CmbSeller.SelectedValue) AndAlso CmbSeller.SelectedValue > 0 Then
                    sSQL += "WHERE" & vbNewLine
                    sSQL += "    c.SellerID = @SellerID" & vbNewLine

                    QueryParams.Add(New SqlParameter("@SellerID", SqlDbType.Int), CmbSeller.SelectedValue)
                End If

            Case FormModeEnum.CommissionsPaymentQuery
                sSQL += "SELECT DISTINCT" & vbNewLine
                ' The year comes from the first four characters of the header ID as text. For
                ' example, an ID of 202403007 gives Name '2024' and ID 2024.
                sSQL += "    CAST(LEFT(CAST(c.ID AS VARCHAR), 4) AS INT) AS ID" & vbNewLine
                sSQL += "    , LEFT(CAST(c.ID AS VARCHAR), 4) AS Name" & vbNewLine
                sSQL += "FROM CommissionPayHeader c" & vbNewLine

                If IsNumeric(CmbSeller.SelectedValue) AndAlso CmbSeller.SelectedValue > 0 Then
                    sSQL += "WHERE" & vbNewLine
                    sSQL += "    c.SellerID = @SellerID" & vbNewLine

                    QueryParams.Add(New SqlParameter("@SellerID", SqlDbType.Int), CmbSeller.SelectedValue)
                End If

            ' These three modes share one query: the years of documents of Tipo_Doc 1, 13 or 11
            ' with Emitir = 1, InvoiceStatus other than 'A' and an issue year after 2018. Each
            ' document must also belong to at least one of the three OR'ed sets below.
            Case FormModeEnum.DocumentSellerCheck, _
                 FormModeEnum.SalesProcessor, _
                 FormModeEnum.CommissionsPayment

                sSQL += "SELECT DISTINCT" & vbNewLine
                sSQL += "    YEAR(dcb0.DataEmissao) AS ID" & vbNewLine
                sSQL += "    , CAST(YEAR(dcb0.DataEmissao) AS VARCHAR) AS Name" & vbNewLine
                sSQL += "FROM Documento_Cb dcb0" & vbNewLine
                sSQL += "WHERE" & vbNewLine
                sSQL += "    dcb0.Tipo_Doc IN (1, 13, 11)" & vbNewLine
                sSQL += "    AND dcb0.Emitir = 1" & vbNewLine
                sSQL += "    AND dcb0.InvoiceStatus <> 'A'" & vbNewLine
                sSQL += "    AND YEAR(dcb0.DataEmissao) > 2018" & vbNewLine
                sSQL += "    AND" & vbNewLine
                sSQL += "    (" & vbNewLine
                ' First set: documents whose issue year and month have no Commission row, and that
                ' do not yet appear in CommissionPayBody.
                sSQL += "        dcb0.Codigo_Auto IN" & vbNewLine
                sSQL += "        (" & vbNewLine
                sSQL += "            SELECT DISTINCT" & vbNewLine
                sSQL += "                d.Codigo_Auto" & vbNewLine
                sSQL += "            FROM Documento_Cb d" & vbNewLine
                ' The LEFT JOIN followed by "c.ID IS NULL" acts as an anti-join. A document
                ' survives only when no Commission row matches both its year and its month.
                sSQL += "            LEFT OUTER JOIN Commission c ON YEAR(d.DataEmissao) = c.Year AND MONTH(d.DataEmissao) = c.Month" & vbNewLine
                sSQL += "            LEFT OUTER JOIN CommissionPayBody cb ON d.Codigo_Auto = cb.DocumentID" & vbNewLine
                sSQL += "            WHERE" & vbNewLine
                sSQL += "                d.Tipo_Doc IN (1, 13, 11)" & vbNewLine
                sSQL += "                AND d.Emitir = 1" & vbNewLine
                sSQL += "                AND d.InvoiceStatus <> 'A'" & vbNewLine
                sSQL += "                AND YEAR(d.DataEmissao) > 2018" & vbNewLine
                sSQL += "                AND c.ID IS NULL" & vbNewLine
                sSQL += "                AND cb.DocumentID IS NULL" & vbNewLine
                sSQL += "        )" & vbNewLine
                ' Second set: Tipo_Doc 11 documents with an export row of STypeId 1 or 13 and a
                ' seller found in Funcionarios. The export's SCode must be a Cod_Recibo on a
                ' payment whose status is not 'A', while the document's own Codigo must not be
                ' one. The document must also be absent from CommissionPayBody.
                sSQL += "        OR dcb0.Codigo_Auto IN" & vbNewLine
                sSQL += "        (" & vbNewLine
                sSQL += "            SELECT DISTINCT" & vbNewLine
                sSQL += "                dcb.Codigo_Auto" & vbNewLine
                sSQL += "            FROM Documento_Cb dcb" & vbNewLine
                sSQL += "            LEFT OUTER JOIN DocumentExport de ON dcb.Codigo_Auto = de.DId AND de.STypeId IN (1, 13)" & vbNewLine
                sSQL += "            LEFT OUTER JOIN Funcionarios func ON dcb.Vendedor = func.Codigo" & vbNewLine
                sSQL += "            LEFT OUTER JOIN CommissionPayBody cb ON dcb.Codigo_Auto = cb.DocumentID" & vbNewLine
                sSQL += "            WHERE" & vbNewLine
                sSQL += "                dcb.Emitir = 1" & vbNewLine
                sSQL += "                AND dcb.InvoiceStatus <> 'A'" & vbNewLine
                sSQL += "                AND dcb.Tipo_Doc = 11" & vbNewLine
                sSQL += "	            AND de.DId IS NOT NULL" & vbNewLine
                ' Builds a yyyymm integer from the export issue date, falling back to the document
                ' date when that is NULL, and keeps only months before the current one. For
                ' example, March 2024 gives '2024' + RIGHT('003', 2) = 202403, which is below
                ' 202404 in April 2024, so it is kept.
                sSQL += "	            AND CAST(CAST(YEAR(ISNULL(de.SIssuedDate, dcb.DataEmissao)) AS VARCHAR(4)) + RIGHT('00' + CAST(MONTH(ISNULL(de.SIssuedDate, dcb.DataEmissao)) AS VARCHAR(2)), 2) AS INT) < CAST(CAST(YEAR(GETDATE()) AS VARCHAR(4)) + RIGHT('00' + CAST(MONTH(GETDATE()) AS VARCHAR(2)), 2) AS INT)" & vbNewLine
                sSQL += "	            AND dcb.Vendedor IS NOT NULL" & vbNewLine
                sSQL += "                AND func.Codigo IS NOT NULL" & vbNewLine
                sSQL += "                AND de.SCode IN" & vbNewLine
                sSQL += "                (" & vbNewLine
                sSQL += "                    SELECT" & vbNewLine
                sSQL += "                        pln.Cod_Recibo" & vbNewLine
                sSQL += "                    FROM Pagamento_Auto_Cli_Ln pln" & vbNewLine
                sSQL += "                    LEFT OUTER JOIN Pagamento_Auto_Cli_Cb pcb ON pln.Codigo = pcb.Codigo_Auto" & vbNewLine
                sSQL += "                    WHERE" & vbNewLine
                sSQL += "                        pcb.PaymentStatus <> 'A'" & vbNewLine
                sSQL += "                )" & vbNewLine
                sSQL += "                AND dcb.Codigo NOT IN" & vbNewLine
                sSQL += "                (" & vbNewLine
                sSQL += "                    SELECT" & vbNewLine
                sSQL += "                        pln.Cod_Recibo" & vbNewLine
                sSQL += "                    FROM Pagamento_Auto_Cli_Ln pln" & vbNewLine
                sSQL += "                    LEFT OUTER JOIN Pagamento_Auto_Cli_Cb pcb ON pln.Codigo = pcb.Codigo_Auto" & vbNewLine
                sSQL += "                    WHERE" & vbNewLine
                sSQL += "                        pcb.PaymentStatus <> 'A'" & vbNewLine
                sSQL += "                )" & vbNewLine
                sSQL += "                AND YEAR(dcb.DataEmissao) > 2018" & vbNewLine
                sSQL += "                AND YEAR(de.SIssuedDate) > 2018" & vbNewLine
                sSQL += "                AND cb.DocumentID IS NULL" & vbNewLine
                sSQL += "        )" & vbNewLine
                ' Third set: the same conditions as the second, without the own-Codigo NOT IN
                ' check. It returns dcb2.Codigo_Auto, the document whose Codigo equals de.SCode,
                ' so that document's issue year is what reaches the outer query. When no such
                ' document exists, dcb2.Codigo_Auto is NULL and matches nothing in the IN.
                sSQL += "        OR dcb0.Codigo_Auto IN" & vbNewLine
                sSQL += "        (" & vbNewLine
                sSQL += "            SELECT DISTINCT" & vbNewLine
                sSQL += "                dcb2.Codigo_Auto" & vbNewLine
                sSQL += "            FROM Documento_Cb dcb" & vbNewLine
                sSQL += "            LEFT OUTER JOIN DocumentExport de ON dcb.Codigo_Auto = de.DId AND de.STypeId IN (1, 13)" & vbNewLine
                sSQL += "            LEFT OUTER JOIN Funcionarios func ON dcb.Vendedor = func.Codigo" & vbNewLine
                sSQL += "            LEFT OUTER JOIN Documento_Cb dcb2 ON de.SCode = dcb2.Codigo" & vbNewLine
                sSQL += "            LEFT OUTER JOIN CommissionPayBody cb ON dcb.Codigo_Auto = cb.DocumentID" & vbNewLine
                sSQL += "            WHERE" & vbNewLine
                sSQL += "                dcb.Emitir = 1" & vbNewLine
                sSQL += "                AND dcb.InvoiceStatus <> 'A'" & vbNewLine
                sSQL += "                AND dcb.Tipo_Doc = 11" & vbNewLine
                sSQL += "	            AND de.DId IS NOT NULL" & vbNewLine
                sSQL += "	            AND CAST(CAST(YEAR(ISNULL(de.SIssuedDate, dcb.DataEmissao)) AS VARCHAR(4)) + RIGHT('00' + CAST(MONTH(ISNULL(de.SIssuedDate, dcb.DataEmissao)) AS VARCHAR(2)), 2) AS INT) < CAST(CAST(YEAR(GETDATE()) AS VARCHAR(4)) + RIGHT('00' + CAST(MONTH(GETDATE()) AS VARCHAR(2)), 2) AS INT)" & vbNewLine
                sSQL += "	            AND dcb.Vendedor IS NOT NULL" & vbNewLine
                sSQL += "                AND func.Codigo IS NOT NULL" & vbNewLine
                sSQL += "                AND de.SCode IN" & vbNewLine
                sSQL += "                (" & vbNewLine
                sSQL += "                    SELECT" & vbNewLine
                sSQL += "                        pln.Cod_Recibo" & vbNewLine
                sSQL += "                    FROM Pagamento_Auto_Cli_Ln pln" & vbNewLine
                sSQL += "                    LEFT OUTER JOIN Pagamento_Auto_Cli_Cb pcb ON pln.Codigo = pcb.Codigo_Auto" & vbNewLine
                sSQL += "                    WHERE" & vbNewLine
                sSQL += "                        pcb.PaymentStatus <> 'A'" & vbNewLine
                sSQL += "                )" & vbNewLine
                sSQL += "                AND YEAR(dcb.DataEmissao) > 2018" & vbNewLine
                sSQL += "                AND YEAR(de.SIssuedDate) > 2018" & vbNewLine
                sSQL += "                AND cb.DocumentID IS NULL" & vbNewLine
                sSQL += "        )" & vbNewLine
                sSQL += "    )" & vbNewLine

                ' The seller test is appended after the parenthesis that closes the three OR'ed
                ' sets. It is therefore ANDed with the whole condition on dcb0 rather than with a
                ' single set.
                If IsNumeric(CmbSeller.SelectedValue) AndAlso CmbSeller.SelectedValue > 0 Then
                    sSQL += "    AND" & vbNewLine
                    sSQL += "        dcb0.Vendedor = @SellerID" & vbNewLine

                    QueryParams.Add(New SqlParameter("@SellerID", SqlDbType.Int), CmbSeller.SelectedValue)
                End If

            ' Lists the years of the Tipo_Doc 11 documents themselves that meet the second set's
            ' export, seller, payment and date conditions. Unlike that set, there is no
            ' CommissionPayBody exclusion, so documents already present there still count.
            Case FormModeEnum.CreditNotesPaymentCheck
                sSQL += "SELECT DISTINCT" & vbNewLine
                sSQL += "    YEAR(dcb0.DataEmissao) AS ID" & vbNewLine
                sSQL += "    , CAST(YEAR(dcb0.DataEmissao) AS VARCHAR) AS Name" & vbNewLine
                sSQL += "FROM Documento_Cb dcb0" & vbNewLine
                sSQL += "WHERE" & vbNewLine
                sSQL += "    dcb0.Tipo_Doc = 11" & vbNewLine
                sSQL += "    AND dcb0.Emitir = 1" & vbNewLine
                sSQL += "    AND dcb0.InvoiceStatus <> 'A'" & vbNewLine
                sSQL += "    AND YEAR(dcb0.DataEmissao) > 2018" & vbNewLine
                sSQL += "    AND dcb0.Codigo_Auto IN" & vbNewLine
                sSQL += "    (" & vbNewLine
                sSQL += "        SELECT DISTINCT" & vbNewLine
                sSQL += "            dcb.Codigo_Auto" & vbNewLine
                sSQL += "        FROM Documento_Cb dcb" & vbNewLine
                sSQL += "        LEFT OUTER JOIN DocumentExport de ON dcb.Codigo_Auto = de.DId AND de.STypeId IN (1, 13)" & vbNewLine
                sSQL += "        LEFT OUTER JOIN Funcionarios func ON dcb.Vendedor = func.Codigo" & vbNewLine
                sSQL += "        LEFT OUTER JOIN Documento_Cb dcb2 ON de.SCode = dcb2.Codigo" & vbNewLine
                sSQL += "        WHERE" & vbNewLine
                sSQL += "            dcb.Emitir = 1" & vbNewLine
                sSQL += "            AND dcb.InvoiceStatus <> 'A'" & vbNewLine
                sSQL += "            AND dcb.Tipo_Doc = 11" & vbNewLine
                sSQL += "            AND de.DId IS NOT NULL" & vbNewLine
                sSQL += "	        AND CAST(CAST(YEAR(ISNULL(de.SIssuedDate, dcb.DataEmissao)) AS VARCHAR(4)) + RIGHT('00' + CAST(MONTH(ISNULL(de.SIssuedDate, dcb.DataEmissao)) AS VARCHAR(2)), 2) AS INT) < CAST(CAST(YEAR(GETDATE()) AS VARCHAR(4)) + RIGHT('00' + CAST(MONTH(GETDATE()) AS VARCHAR(2)), 2) AS INT)" & vbNewLine
                sSQL += "	        AND dcb.Vendedor IS NOT NULL" & vbNewLine
                sSQL += "            AND func.Codigo IS NOT NULL" & vbNewLine
                sSQL += "            AND de.SCode IN" & vbNewLine
                sSQL += "            (" & vbNewLine
                sSQL += "                SELECT" & vbNewLine
                sSQL += "                    pln.Cod_Recibo" & vbNewLine
                sSQL += "                FROM Pagamento_Auto_Cli_Ln pln" & vbNewLine
                sSQL += "                LEFT OUTER JOIN Pagamento_Auto_Cli_Cb pcb ON pln.Codigo = pcb.Codigo_Auto" & vbNewLine
                sSQL += "                WHERE" & vbNewLine
                sSQL += "                    pcb.PaymentStatus <> 'A'" & vbNewLine
                sSQL += "            )" & vbNewLine
                sSQL += "            AND dcb.Codigo NOT IN" & vbNewLine
                sSQL += "            (" & vbNewLine
                sSQL += "                SELECT" & vbNewLine
                sSQL += "                    pln.Cod_Recibo" & vbNewLine
                sSQL += "                FROM Pagamento_Auto_Cli_Ln pln" & vbNewLine
                sSQL += "                LEFT OUTER JOIN Pagamento_Auto_Cli_Cb pcb ON pln.Codigo = pcb.Codigo_Auto" & vbNewLine
                sSQL += "                WHERE" & vbNewLine
                sSQL += "                    pcb.PaymentStatus <> 'A'" & vbNewLine
                sSQL += "            )" & vbNewLine
                sSQL += "            AND YEAR(dcb.DataEmissao) > 2018" & vbNewLine
                sSQL += "            AND YEAR(de.SIssuedDate) > 2018" & vbNewLine
                sSQL += "    )" & vbNewLine

                If IsNumeric(CmbSeller.SelectedValue) AndAlso CmbSeller.SelectedValue > 0 Then
                    sSQL += "    AND" & vbNewLine
                    sSQL += "        dcb0.Vendedor = @SellerID" & vbNewLine

                    QueryParams.Add(New SqlParameter("@SellerID", SqlDbType.Int), CmbSeller.SelectedValue)
                End If
        End Select

        ' ORDER BY applies to the whole UNION result. The blank row with ID 0 therefore sorts
        ' before any positive year, and the years follow in ascending order.
        sSQL += "ORDER BY" & vbNewLine
        sSQL += "    ID ASC" & vbNewLine

        ' dtYears is bound only when ok comes back True; on failure it is ignored.
        dtYears = _modelContext.ExecuteReader(sSQL, QueryParams, ok)

        If Not ok Then
            ' Logging happens before the modal message, so the exception is recorded even if the
            ' user leaves the dialog open.
            _modelContext.LogException(_modelContext.LastException)

            MessageBox.Show( _
                "Erro ao carregar Anos!", _
                Application.ProductName, _
                MessageBoxButtons.OK, _
                MessageBoxIcon.Exclamation _
            )

            Return False
        End If

        ' Name is what the list shows and ID becomes SelectedValue. The blank entry yields 0 and
        ' every other entry yields its year as an integer, which the seller-style "> 0" checks
        ' elsewhere can rely on.
        With CmbYear
            .DataSource = dtYears
            .DisplayMember = "Name"
            .ValueMember = "ID"
        End With

        Return True
    End Function
End Class
