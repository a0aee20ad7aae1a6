' Builds the seller list for the seller combo box of the commissions form by choosing one SQL text
' per form mode and binding the result. _LoadSellers reads the shared _formMode field to pick the
' query, runs it through _modelContext, and on success binds the returned table to CmbSeller by
' its ID and Name columns. Every query starts with a blank row of ID 0, joined by UNION ALL to the
' sellers that the mode allows, and the whole result is ordered by ID. In Default mode nothing is
' touched; when the query fails, the error is logged, a message is shown and the combo boxes are
' left unbound.
Imports DevComponents.DotNetBar.Controls
Imports DevComponents.AdvTree
Imports DevComponents.DotNetBar
Imports QRCoder
Imports DevComponents.DotNetBar.SuperGrid
Imports DevComponents.DotNetBar.SuperGrid.Style
Imports Microsoft.Reporting.WinForms

Partial Public Class FrmSellerCommissions
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns False only when the query fails. It returns True both when the list is bound and
    ''' when the mode is Default, so callers cannot tell a skipped load from a successful one by the
    ''' result alone.
    ''' </summary>
    Private Function _LoadSellers() As Boolean
        ' Default mode exits before the combos are cleared, so whatever they already show stays
        ' bound.
        If _formMode = FormModeEnum.Default Then
            Return True
        End If

        'Limpa ComboBoxes de ano, mês e vendedor
        Me.CmbSeller.DataSource = Nothing
        ' The three combos are unbound before the query runs, so a failed load leaves all three
        ' empty instead of showing data from the previous mode. Year and month are only cleared
        ' here and are not refilled by this method.
        Me.CmbYear.DataSource = Nothing
        Me.CmbMonth.DataSource = Nothing

        ' The SQL text is built by appending fixed lines. Nothing from user input is concatenated
        ' into it, and it is run with no parameters.
        Dim query As String = String.Empty
        Dim success As Boolean = False
        Dim data As DataTable = Nothing

        ' The first branch of the union yields a single row with ID 0 and an empty Name, which
        ' gives the combo a blank first choice. Its column names ID and Name also name the columns
        ' of the whole union.
        query += "SELECT" & vbCrLf
        query += "    0 AS ID" & vbCrLf
        query += "    , '' AS Name" & vbCrLf
        query += "    " & vbCrLf
        ' UNION ALL keeps the blank row as it is, while the SELECT DISTINCT in each mode's branch
        ' removes repeated sellers within that branch.
        query += "UNION ALL" & vbCrLf
        query += "    " & vbCrLf

        ' Every mode other than Default is expected to match one of these cases. With no match,
        ' the text would end at UNION ALL followed directly by ORDER BY, the database would reject
        ' it, and the method would take its failure branch.
        Select Case _formMode
            ' In this mode and the next, the only filter besides the seller flag f.Vendedor = 1 is
            ' that the seller code already appears in a commission table: Commission here and
            ' CommissionPayHeader below.
            Case FormModeEnum.SalesQuery
                query += "SELECT DISTINCT" & vbCrLf
                query += "    f.Codigo AS ID" & vbCrLf
                query += "    , f.Nome AS Name" & vbCrLf
                query += "FROM Funcionarios f" & vbCrLf
                query += "WHERE" & vbCrLf
                query += "    f.Vendedor = 1" & vbCrLf
                query += "    AND f.Codigo IN (SELECT DISTINCT SellerID FROM Commission)" & vbCrLf
            Case FormModeEnum.CommissionsPaymentQuery
                query += "SELECT DISTINCT" & vbCrLf
                query += "    f.Codigo AS ID" & vbCrLf
                query += "    , f.Nome AS Name" & vbCrLf
                query += "FROM Funcionarios f" & vbCrLf
                query += "WHERE" & vbCrLf
                query += "    f.Vendedor = 1" & vbCrLf
                query += "    AND f.Codigo IN (SELECT DISTINCT SellerID FROM CommissionPayHeader)" & vbCrLf
            ' Both modes share one query made of three alternatives joined by OR. A seller is
            ' listed when any one of the three subqueries returns that seller's code.
            Case FormModeEnum.DocumentSellerCheck, FormModeEnum.SalesProcessor
                query += "SELECT DISTINCT" & vbCrLf
                query += "    f.Codigo AS ID" & vbCrLf
                query += "    , f.Nome AS Name" & vbCrLf
                query += "FROM Funcionarios f" & vbCrLf
                query += "WHERE" & vbCrLf
                query += "    f.Vendedor = 1" & vbCrLf
                query += "    AND" & vbCrLf
                query += "    (" & vbCrLf
                query += "        f.Codigo IN" & vbCrLf
                query += "        (" & vbCrLf
                query += "            SELECT DISTINCT" & vbCrLf
                query += "                d.Vendedor" & vbCrLf
                query += "            FROM Documento_Cb d" & vbCrLf
                ' The LEFT JOIN matches each document to the Commission rows with the same year
                ' and month as DataEmissao. Together with c.ID IS NULL below, it keeps only
                ' documents whose month has no Commission row.
                query += "            LEFT OUTER JOIN Commission c ON YEAR(d.DataEmissao) = c.Year AND MONTH(d.DataEmissao) = c.Month" & vbCrLf
                ' Joining CommissionPayBody on Codigo_Auto and then requiring cb.DocumentID IS
                ' NULL keeps only documents that no CommissionPayBody row references yet.
                query += "            LEFT OUTER JOIN CommissionPayBody cb ON d.Codigo_Auto = cb.DocumentID" & vbCrLf
                query += "            WHERE" & vbCrLf
                ' The Tipo_Doc list is fixed text. The CommissionsPayment query repeats the same
                ' list, so editing it here changes only this branch.
                query += "                d.Tipo_Doc IN (1, 13, 11)" & vbCrLf
                query += "                AND d.Emitir = 1" & vbCrLf
                query += "                AND d.InvoiceStatus <> 'A'" & vbCrLf
                ' YEAR(...) > 2018 drops documents issued in 2018 or earlier. A NULL DataEmissao
                ' also fails this test, because a comparison with NULL is not true.
                query += "                AND YEAR(d.DataEmissao) > 2018" & vbCrLf
                query += "                AND c.ID IS NULL" & vbCrLf
                query += "                AND cb.DocumentID IS NULL" & vbCrLf
                query += "        )" & vbCrLf
                ' The second alternative starts from documents of Tipo_Doc 11 that have a
                ' DocumentExport row with STypeId 1 or 13, and it returns the document's own
                ' seller.
                query += "        OR f.Codigo IN" & vbCrLf
                query += "        (" & vbCrLf
                query += "            SELECT DISTINCT" & vbCrLf
                query += "                dcb.Vendedor" & vbCrLf
                query += "            FROM Documento_Cb dcb" & vbCrLf
                ' These are written as LEFT JOINs, but the later conditions de.DId IS NOT NULL and
                ' func.Codigo IS NOT NULL drop every document that has no export row or no
                ' matching employee. The joins therefore act as required matches.
                query += "            LEFT OUTER JOIN DocumentExport de ON dcb.Codigo_Auto = de.DId AND de.STypeId IN (1, 13)" & vbCrLf
                query += "            LEFT OUTER JOIN Funcionarios func ON dcb.Vendedor = func.Codigo" & vbCrLf
                query += "            LEFT OUTER JOIN CommissionPayBody cb ON dcb.Codigo_Auto = cb.DocumentID" & vbCrLf
                query += "            WHERE" & vbCrLf
                query += "                dcb.Emitir = 1" & vbCrLf
                query += "                AND dcb.InvoiceStatus <> 'A'" & vbCrLf
                query += "                AND dcb.Tipo_Doc = 11" & vbCrLf
                query += vbTab & "            AND de.DId IS NOT NULL" & vbCrLf
                ' Year and month are turned into one six-digit number, the year followed by the
                ' month padded to two digits, and compared with the same number built from
                ' GETDATE(). For a year Y, month 3 gives Y followed by 03 and month 11 gives Y
                ' followed by 11, so the padding makes numeric order match calendar order. The
                ' strict less-than admits only months before the current one, so documents from
                ' the current month are left out.
                query += vbTab & "            AND CAST(CAST(YEAR(ISNULL(de.SIssuedDate, dcb.DataEmissao)) AS VARCHAR(4)) + RIGHT('00' + CAST(MONTH(ISNULL(de.SIssuedDate, dcb.DataEmissao)) AS VARCHAR(2)), 2) AS INT) < CAST(CAST(YEAR(GETDATE()) AS VARCHAR(4)) + RIGHT('00' + CAST(MONTH(GETDATE()) AS VARCHAR(2)), 2) AS INT)" & vbCrLf
                query += vbTab & "            AND dcb.Vendedor IS NOT NULL" & vbCrLf
                query += "                AND func.Codigo IS NOT NULL" & vbCrLf
                ' de.SCode must appear as a Cod_Recibo in a payment line whose header status
                ' differs from 'A'. Lines with no header fail that status test after the LEFT JOIN
                ' and are excluded.
                query += "                AND de.SCode IN" & vbCrLf
                query += "                (" & vbCrLf
                query += "                    SELECT" & vbCrLf
                query += "                        pln.Cod_Recibo" & vbCrLf
                query += "                    FROM Pagamento_Auto_Cli_Ln pln" & vbCrLf
                query += "                    LEFT OUTER JOIN Pagamento_Auto_Cli_Cb pcb ON pln.Codigo = pcb.Codigo_Auto" & vbCrLf
                query += "                    WHERE" & vbCrLf
                query += "                        pcb.PaymentStatus <> 'A'" & vbCrLf
                query += "                )" & vbCrLf
                ' The same set of payment lines is then used the other way round: the document's
                ' own Codigo must not appear as a Cod_Recibo there.
                query += "                AND dcb.Codigo NOT IN" & vbCrLf
                query += "                (" & vbCrLf
                query += "                    SELECT" & vbCrLf
                query += "                        pln.Cod_Recibo" & vbCrLf
                query += "                    FROM Pagamento_Auto_Cli_Ln pln" & vbCrLf
                query += "                    LEFT OUTER JOIN Pagamento_Auto_Cli_Cb pcb ON pln.Codigo = pcb.Codigo_Auto" & vbCrLf
                query += "                    WHERE" & vbCrLf
                query += "                        pcb.PaymentStatus <> 'A'" & vbCrLf
                query += "                )" & vbCrLf
                query += "                AND YEAR(dcb.DataEmissao) > 2018" & vbCrLf
                ' This test also requires de.SIssuedDate to be present, because a NULL date makes
                ' the comparison fail.
                query += "                AND YEAR(de.SIssuedDate) > 2018" & vbCrLf
                query += "                AND cb.DocumentID IS NULL" & vbCrLf
                query += "        )" & vbCrLf
                ' The third alternative repeats the filters of the second one but returns
                ' dcb2.Vendedor instead of the seller of the document being filtered. dcb2 is the
                ' document whose Codigo equals de.SCode.
                query += "        OR f.Codigo IN" & vbCrLf
                query += "        (" & vbCrLf
                query += "            SELECT DISTINCT" & vbCrLf
                query += "                dcb2.Vendedor" & vbCrLf
                query += "            FROM Documento_Cb dcb" & vbCrLf
                query += "            LEFT OUTER JOIN DocumentExport de ON dcb.Codigo_Auto = de.DId AND de.STypeId IN (1, 13)" & vbCrLf
                query += "            LEFT OUTER JOIN Funcionarios func ON dcb.Vendedor = func.Codigo" & vbCrLf
                ' When no document has a Codigo equal to de.SCode, dcb2.Vendedor is NULL. A NULL
                ' in the IN list matches no f.Codigo, so such rows add no seller.
                query += "            LEFT OUTER JOIN Documento_Cb dcb2 ON de.SCode = dcb2.Codigo" & vbCrLf
                query += "            LEFT OUTER JOIN CommissionPayBody cb ON dcb.Codigo_Auto = cb.DocumentID" & vbCrLf
                query += "            WHERE" & vbCrLf
                query += "                dcb.Emitir = 1" & vbCrLf
                query += "                AND dcb.InvoiceStatus <> 'A'" & vbCrLf
                query += "                AND dcb.Tipo_Doc = 11" & vbCrLf
                query += vbTab & "            AND de.DId IS NOT NULL" & vbCrLf
                query += vbTab & "            AND CAST(CAST(YEAR(ISNULL(de.SIssuedDate, dcb.DataEmissao)) AS VARCHAR(4)) + RIGHT('00' + CAST(MONTH(ISNULL(de.SIssuedDate, dcb.DataEmissao)) AS VARCHAR(2)), 2) AS INT) < CAST(CAST(YEAR(GETDATE()) AS VARCHAR(4)) + RIGHT('00' + CAST(MONTH(GETDATE()) AS VARCHAR(2)), 2) AS INT)" & vbCrLf
                query += vbTab & "            AND dcb.Vendedor IS NOT NULL" & vbCrLf
                query += "                AND func.Codigo IS NOT NULL" & vbCrLf
                query += "                AND de.SCode IN" & vbCrLf
                query += "                (" & vbCrLf
                query += "                    SELECT" & vbCrLf
                query += "                        pln.Cod_Recibo" & vbCrLf
                query += "                    FROM Pagamento_Auto_Cli_Ln pln" & vbCrLf
                query += "                    LEFT OUTER JOIN Pagamento_Auto_Cli_Cb pcb ON pln.Codigo = pcb.Codigo_Auto" & vbCrLf
                query += "                    WHERE" & vbCrLf
                query += "                        pcb.PaymentStatus <> 'A'" & vbCrLf
                query += "                )" & vbCrLf
                query += "                AND dcb.Codigo NOT IN" & vbCrLf
                query += "                (" & vbCrLf
                query += "                    SELECT" & vbCrLf
                query += "                        pln.Cod_Recibo" & vbCrLf
                query += "                    FROM Pagamento_Auto_Cli_Ln pln" & vbCrLf
                query += "                    LEFT OUTER JOIN Pagamento_Auto_Cli_Cb pcb ON pln.Codigo = pcb.Codigo_Auto" & vbCrLf
                query += "                    WHERE" & vbCrLf
                query += "                        pcb.PaymentStatus <> 'A'" & vbCrLf
                query += "                )" & vbCrLf
                query += "                AND YEAR(dcb.DataEmissao) > 2018" & vbCrLf
                query += "                AND YEAR(de.SIssuedDate) > 2018" & vbCrLf
                query += "                AND cb.DocumentID IS NULL" & vbCrLf
                query += "        )" & vbCrLf
                query += "    )" & vbCrLf
            ' This mode uses only the logic of the third alternative above, returning the seller
            ' of the referenced dcb2 document. It has no CommissionPayBody join, so documents
            ' already listed in CommissionPayBody still count.
            Case FormModeEnum.CreditNotesPaymentCheck
                query += "SELECT DISTINCT" & vbCrLf
                query += "    f.Codigo AS ID" & vbCrLf
                query += "    , f.Nome AS Name" & vbCrLf
                query += "FROM Funcionarios f" & vbCrLf
                query += "WHERE" & vbCrLf
                query += "    f.Vendedor = 1" & vbCrLf
                query += "    AND f.Codigo IN" & vbCrLf
                query += "    (" & vbCrLf
                query += "        SELECT DISTINCT" & vbCrLf
                query += "            dcb2.Vendedor" & vbCrLf
                query += "        FROM Documento_Cb dcb" & vbCrLf
                query += "        LEFT OUTER JOIN DocumentExport de ON dcb.Codigo_Auto = de.DId AND de.STypeId IN (1, 13)" & vbCrLf
                query += "        LEFT OUTER JOIN Funcionarios func ON dcb.Vendedor = func.Codigo" & vbCrLf
                query += "        LEFT OUTER JOIN Documento_Cb dcb2 ON de.SCode = dcb2.Codigo" & vbCrLf
                query += "        WHERE" & vbCrLf
                query += "            dcb.Emitir = 1" & vbCrLf
                query += "            AND dcb.InvoiceStatus <> 'A'" & vbCrLf
                query += "            AND dcb.Tipo_Doc = 11" & vbCrLf
                query += "            AND de.DId IS NOT NULL" & vbCrLf
                query += vbTab & "        AND CAST(CAST(YEAR(ISNULL(de.SIssuedDate, dcb.DataEmissao)) AS VARCHAR(4)) + RIGHT('00' + CAST(MONTH(ISNULL(de.SIssuedDate, dcb.DataEmissao)) AS VARCHAR(2)), 2) AS INT) < CAST(CAST(YEAR(GETDATE()) AS VARCHAR(4)) + RIGHT('00' + CAST(MONTH(GETDATE()) AS VARCHAR(2)), 2) AS INT)" & vbCrLf
                query += vbTab & "        AND dcb.Vendedor IS NOT NULL" & vbCrLf
                query += "            AND func.Codigo IS NOT NULL" & vbCrLf
                query += "            AND de.SCode IN" & vbCrLf
                query += "            (" & vbCrLf
                query += "                SELECT" & vbCrLf
                query += "                    pln.Cod_Recibo" & vbCrLf
                query += "                FROM Pagamento_Auto_Cli_Ln pln" & vbCrLf
                query += "                LEFT OUTER JOIN Pagamento_Auto_Cli_Cb pcb ON pln.Codigo = pcb.Codigo_Auto" & vbCrLf
                query += "                WHERE" & vbCrLf
                query += "                    pcb.PaymentStatus <> 'A'" & vbCrLf
                query += "            )" & vbCrLf
                query += "            AND dcb.Codigo NOT IN" & vbCrLf
                query += "            (" & vbCrLf
                query += "                SELECT" & vbCrLf
                query += "                    pln.Cod_Recibo" & vbCrLf
                query += "                FROM Pagamento_Auto_Cli_Ln pln" & vbCrLf
                query += "                LEFT OUTER JOIN Pagamento_Auto_Cli_Cb pcb ON pln.Codigo = pcb.Codigo_Auto" & vbCrLf
                query += "                WHERE" & vbCrLf
                query += "                    pcb.PaymentStatus <> 'A'" & vbCrLf
                query += "            )" & vbCrLf
                query += "            AND YEAR(dcb.DataEmissao) > 2018" & vbCrLf
                query += "            AND YEAR(de.SIssuedDate) > 2018" & vbCrLf
                query += "    )" & vbCrLf
            ' This query has the same structure as the DocumentSellerCheck and SalesProcessor
            ' query except in its first alternative. That alternative requires a Commission row
            ' for the document's month (c.ID IS NOT NULL) instead of requiring that none exists.
            Case FormModeEnum.CommissionsPayment
                query += "SELECT DISTINCT" & vbCrLf
                query += "    f.Codigo AS ID" & vbCrLf
                query += "    , f.Nome AS Name" & vbCrLf
                query += "FROM Funcionarios f" & vbCrLf
                query += "WHERE" & vbCrLf
                query += "    f.Vendedor = 1" & vbCrLf
                query += "    AND" & vbCrLf
                query += "    (" & vbCrLf
                query += "        f.Codigo IN" & vbCrLf
                query += "        (" & vbCrLf
                query += "            SELECT DISTINCT" & vbCrLf
                query += "                d.Vendedor" & vbCrLf
                query += "            FROM Documento_Cb d" & vbCrLf
                query += "            LEFT OUTER JOIN Commission c ON YEAR(d.DataEmissao) = c.Year AND MONTH(d.DataEmissao) = c.Month" & vbCrLf
                query += "            LEFT OUTER JOIN CommissionPayBody cb ON d.Codigo_Auto = cb.DocumentID" & vbCrLf
                query += "            WHERE" & vbCrLf
                query += "                d.Tipo_Doc IN (1, 13, 11)" & vbCrLf
                query += "                AND d.Emitir = 1" & vbCrLf
                query += "                AND d.InvoiceStatus <> 'A'" & vbCrLf
                query += "                AND YEAR(d.DataEmissao) > 2018" & vbCrLf
                query += "                AND c.ID IS NOT NULL" & vbCrLf
                query += "                AND cb.DocumentID IS NULL" & vbCrLf
                query += "        )" & vbCrLf
                query += "        OR f.Codigo IN" & vbCrLf
                query += "        (" & vbCrLf
                query += "            SELECT DISTINCT" & vbCrLf
                query += "                dcb.Vendedor" & vbCrLf
                query += "            FROM Documento_Cb dcb" & vbCrLf
                query += "            LEFT OUTER JOIN DocumentExport de ON dcb.Codigo_Auto = de.DId AND de.STypeId IN (1, 13)" & vbCrLf
                query += "            LEFT OUTER JOIN Funcionarios func ON dcb.Vendedor = func.Codigo" & vbCrLf
                query += "            LEFT OUTER JOIN CommissionPayBody cb ON dcb.Codigo_Auto = cb.DocumentID" & vbCrLf
                query += "            WHERE" & vbCrLf
                query += "                dcb.Emitir = 1" & vbCrLf
                query += "                AND dcb.InvoiceStatus <> 'A'" & vbCrLf
                query += "                AND dcb.Tipo_Doc = 11" & vbCrLf
                query += vbTab & "            AND de.DId IS NOT NULL" & vbCrLf
                query += vbTab & "            AND CAST(CAST(YEAR(ISNULL(de.SIssuedDate, dcb.DataEmissao)) AS VARCHAR(4)) + RIGHT('00' + CAST(MONTH(ISNULL(de.SIssuedDate, dcb.DataEmissao)) AS VARCHAR(2)), 2) AS INT) < CAST(CAST(YEAR(GETDATE()) AS VARCHAR(4)) + RIGHT('00' + CAST(MONTH(GETDATE()) AS VARCHAR(2)), 2) AS INT)" & vbCrLf
                query += vbTab & "            AND dcb.Vendedor IS NOT NULL" & vbCrLf
                query += "                AND func.Codigo IS NOT NULL" & vbCrLf
                query += "                AND de.SCode IN" & vbCrLf
                query += "                (" & vbCrLf
                query += "                    SELECT" & vbCrLf
                query += "                        pln.Cod_Recibo" & vbCrLf
                query += "                    FROM Pagamento_Auto_Cli_Ln pln" & vbCrLf
                query += "                    LEFT OUTER JOIN Pagamento_Auto_Cli_Cb pcb ON pln.Codigo = pcb.Codigo_Auto" & vbCrLf
                query += "                    WHERE" & vbCrLf
                query += "                        pcb.PaymentStatus <> 'A'" & vbCrLf
                query += "                )" & vbCrLf
                query += "                AND dcb.Codigo NOT IN" & vbCrLf
                query += "                (" & vbCrLf
                query += "                    SELECT" & vbCrLf
                query += "                        pln.Cod_Recibo" & vbCrLf
                query += "                    FROM Pagamento_Auto_Cli_Ln pln" & vbCrLf
                query += "                    LEFT OUTER JOIN Pagamento_Auto_Cli_Cb pcb ON pln.Codigo = pcb.Codigo_Auto" & vbCrLf
                query += "                    WHERE" & vbCrLf
                query += "                        pcb.PaymentStatus <> 'A'" & vbCrLf
                query += "                )" & vbCrLf
                query += "                AND YEAR(dcb.DataEmissao) > 2018" & vbCrLf
                query += "                AND YEAR(de.SIssuedDate) > 2018" & vbCrLf
                query += "                AND cb.DocumentID IS NULL" & vbCrLf
                query += "        )" & vbCrLf
                query += "        OR f.Codigo IN" & vbCrLf
                query += "        (" & vbCrLf
                query += "            SELECT DISTINCT" & vbCrLf
                query += "                dcb2.Vendedor" & vbCrLf
                query += "            FROM Documento_Cb dcb" & vbCrLf
                query += "            LEFT OUTER JOIN DocumentExport de ON dcb.Codigo_Auto = de.DId AND de.STypeId IN (1, 13)" & vbCrLf
                query += "            LEFT OUTER JOIN Funcionarios func ON dcb.Vendedor = func.Codigo" & vbCrLf
                query += "            LEFT OUTER JOIN Documento_Cb dcb2 ON de.SCode = dcb2.Codigo" & vbCrLf
                query += "            LEFT OUTER JOIN CommissionPayBody cb ON dcb.Codigo_Auto = cb.DocumentID" & vbCrLf
                query += "            WHERE" & vbCrLf
                query += "                dcb.Emitir = 1" & vbCrLf
                query += "                AND dcb.InvoiceStatus <> 'A'" & vbCrLf
                query += "                AND dcb.Tipo_Doc = 11" & vbCrLf
                query += vbTab & "            AND de.DId IS NOT NULL" & vbCrLf
                query += vbTab & "            AND CAST(CAST(YEAR(ISNULL(de.SIssuedDate, dcb.DataEmissao)) AS VARCHAR(4)) + RIGHT('00' + CAST(MONTH(ISNULL(de.SIssuedDate, dcb.DataEmissao)) AS VARCHAR(2)), 2) AS INT) < CAST(CAST(YEAR(GETDATE()) AS VARCHAR(4)) + RIGHT('00' + CAST(MONTH(GETDATE()) AS VARCHAR(2)), 2) AS INT)" & vbCrLf
                query += vbTab & "            AND dcb.Vendedor IS NOT NULL" & vbCrLf
                query += "                AND func.Codigo IS NOT NULL" & vbCrLf
                query += "                AND de.SCode IN" & vbCrLf
                query += "                (" & vbCrLf
                query += "                    SELECT" & vbCrLf
                query += "                        pln.Cod_Recibo" & vbCrLf
                query += "                    FROM Pagamento_Auto_Cli_Ln pln" & vbCrLf
                query += "                    LEFT OUTER JOIN Pagamento_Auto_Cli_Cb pcb ON pln.Codigo = pcb.Codigo_Auto" & vbCrLf
                query += "                    WHERE" & vbCrLf
                query += "                        pcb.PaymentStatus <> 'A'" & vbCrLf
                query += "                )" & vbCrLf
                query += "                AND dcb.Codigo NOT IN" & vbCrLf
                query += "                (" & vbCrLf
                query += "                    SELECT" & vbCrLf
                query += "                        pln.Cod_Recibo" & vbCrLf
                query += "                    FROM Pagamento_Auto_Cli_Ln pln" & vbCrLf
                query += "                    LEFT OUTER JOIN Pagamento_Auto_Cli_Cb pcb ON pln.Codigo = pcb.Codigo_Auto" & vbCrLf
                query += "                    WHERE" & vbCrLf
                query += "                        pcb.PaymentStatus <> 'A'" & vbCrLf
                query += "                )" & vbCrLf
                query += "                AND YEAR(dcb.DataEmissao) > 2018" & vbCrLf
                query += "                AND YEAR(de.SIssuedDate) > 2018" & vbCrLf
                query += "                AND cb.DocumentID IS NULL" & vbCrLf
                query += "        )" & vbCrLf
                query += "    )" & vbCrLf
        End Select

        ' ORDER BY applies to the whole union, so the blank row with ID 0 comes first as long as
        ' every seller code is above zero.
        query += "ORDER BY" & vbCrLf
        query += "    ID ASC" & vbCrLf

        ' success is read after this call to choose the branch, so ExecuteReader is relied on to
        ' set it. The query text is complete, so no parameter collection is passed.
        data = _modelContext.ExecuteReader(query, Nothing, success)

        If Not success Then
            ' The exception is taken from _modelContext.LastException and logged before the
            ' message box appears. The seller combo stays unbound from the clearing step above.
            _modelContext.LogException(_modelContext.LastException)
            BrirobexComponents.MessageBox.Show("Erro ao carregar vendedores!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        Else
            ' DisplayMember and ValueMember use the Name and ID aliases from the query, so
            ' renaming those aliases in any branch breaks this binding. SelectedValue then yields
            ' the seller code, or 0 for the blank row.
            With Me.CmbSeller
                .DataSource = data
                .DisplayMember = "Name"
                .ValueMember = "ID"
            End With
        End If

        'Retorna
        Return True
    End Function
End Class
