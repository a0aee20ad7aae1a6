' Runs the monthly seller commission close inside one database transaction, then shows the
' commission rows created in the current month. In consult mode it does nothing. Otherwise it
' checks whether commission rows were already created this month and requires two relation checks
' that are flagged elsewhere on the form. It then asks for confirmation and runs three statements
' in order: insert one commission row per seller and past month that has none yet, insert
' correction rows for periods whose recomputed sales total has dropped, and deactivate all but the
' highest-ID row of each seller and month. A failure in any database step logs the context's last
' exception, rolls back and returns False. The final grid load runs only after the transaction has
' been committed or rolled back.
Imports BrirobexComponents

Partial Public Class FrmSellerCommissions
    Inherits System.Windows.Forms.Form

#Region "Privados"

    ''' <summary>
    ''' Returns False only when a database step fails. It returns True on success, in consult mode,
    ''' when the month was already processed, and when the user stops before any write.
    ''' </summary>
    Private Function _LoadSalesProcessor() As Boolean

        ' Consult mode returns before the grid is unbound or a transaction is opened, so the grid
        ' keeps whatever it was already showing.
        If Me._formMode = FormModeEnum.Consult Then
            Return True
        End If

        ' Unbinding first means that every exit before the final load leaves the grid blank,
        ' including a failed run and a run the user cancels.
        Me.DgvData.DataSource = Nothing

        Dim sql As String = String.Empty

        ' Variáveis auxiliares
        Dim parameters As New Dictionary(Of SqlClient.SqlParameter, Object)
        Dim cmdResult As Object = Nothing
        ' Set by each ExecuteScalar, ExecuteNonQuery and ExecuteReader call below, and tested
        ' right after each one to decide whether to log, roll back and stop.
        Dim cmdSuccess As Boolean = False
        Dim linesErrorsCount As Integer = 0
        Dim dtTemp As DataTable = Nothing

        ' The check query and all three writes share this transaction, so a failure in any of
        ' them, or in the commit, undoes the others.
        If Not Me._modelContext.BeginTransaction() Then
            MessageBox.Show("Erro ao iniciar transação para Contabilização Vendas Mensais!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End If

        ' Verificar se Processamento de Comissões do Mês Corrente Já foi Efetuado
        sql = String.Empty

        sql += "SELECT" & vbCrLf
        ' Each period is built as text and cast to INT: the year, then the month left-padded to
        ' two digits. Month 3 of a year becomes the year followed by 03, so periods compare in
        ' calendar order as plain integers; the same expression recurs in every statement below.
        ' When Commission is empty, MAX(CreatedAt) is NULL and the fallback period is lower than
        ' the current one, so IsProcessed is 0.
        sql += "    CASE WHEN (ISNULL(CAST(CAST(YEAR(dt.MaxCreatedAt) AS VARCHAR(4)) + RIGHT('00' + CAST(MONTH(dt.MaxCreatedAt) AS VARCHAR(2)), 2) AS INT), 200001) >= CAST(CAST(YEAR(GETDATE()) AS VARCHAR(4)) + RIGHT('00' + CAST(MONTH(GETDATE()) AS VARCHAR(2)), 2) AS INT)) THEN 1 ELSE 0 END AS IsProcessed" & vbCrLf
        sql += "FROM" & vbCrLf
        sql += "(" & vbCrLf
        sql += "    SELECT" & vbCrLf
        sql += "        MAX(CreatedAt) AS MaxCreatedAt" & vbCrLf
        sql += "    FROM Commission" & vbCrLf
        sql += ") dt" & vbCrLf

        ' MAX over the whole table always yields exactly one row, so a Nothing result is treated
        ' as an error rather than as not processed.
        cmdResult = Me._modelContext.ExecuteScalar(sql, , cmdSuccess)

        If Not cmdSuccess Then
            Me._modelContext.LogException(Me._modelContext.LastException)
            Me._modelContext.RollbackTransaction()
            MessageBox.Show("Erro ao verificar existência de processamento de Contabilização Vendas Mensais para o mês corrente (1)!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        ElseIf IsNothing(cmdResult) Then
            Me._modelContext.LogException(Me._modelContext.LastException)
            Me._modelContext.RollbackTransaction()
            MessageBox.Show("Erro ao verificar existência de processamento de Contabilização Vendas Mensais para o mês corrente (2)!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        ElseIf cmdResult <> 0 Then
            Me._modelContext.RollbackTransaction()
            MessageBox.Show("O processamento de Contabilização Vendas Mensais para o mês corrente já foi efetuado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Else

            ' Verificar se Relação "Documentos / Vendedores" foi Efetuada
            If Me._isDocumentSellerChecked = False Or Me._isCreditNotesPaymentChecked = False Then

                Me._modelContext.RollbackTransaction()

                MessageBox.Show("Antes de Processar as Vendas Mensais Deverá Verificar as Relações [Documentos / Vendedores] e [Notas de Crédito / Pagamentos]!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)

                Return True

            Else

                ' The flags are cleared before confirmation, so even if the user answers No, both
                ' checks must be redone before the next attempt.
                Me._isDocumentSellerChecked = False
                Me._isCreditNotesPaymentChecked = False

                MessageBox.Show("Este é Um Processo DEFINITIVO!" & vbCrLf & "Deverá Verificar as Relações [Documentos / Vendedores] e [Notas de Crédito / Pagamentos]!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)

            End If

            ' The default button is No, so pressing Enter cancels. Cancelling rolls back the
            ' still-empty transaction and returns True.
            If MessageBox.Show("Confirma o Processamento de Contabilização Vendas Mensais para o mês corrente!", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = System.Windows.Forms.DialogResult.No Then
                Me._modelContext.RollbackTransaction()
                Return True
            End If

            ' Obtenção dos dados e respectivos objectos

            ' ----------------------------------------------------------------------------------------------------
            ' INSERIR DOCUMENTOS EMITIDOS
            ' ----------------------------------------------------------------------------------------------------

            sql = String.Empty

            ' Inserts one row per seller, year and month built from sales in months before the
            ' current one. The INSERT has no column list, so this SELECT must produce the
            ' Commission columns in their table order.
            sql += "INSERT INTO Commission" & vbCrLf
            sql += "SELECT" & vbCrLf
            sql += "    dt.ID" & vbCrLf
            sql += "    , dt.SellerID" & vbCrLf
            sql += "    , dt.CTableID" & vbCrLf
            sql += "    , dt.Year" & vbCrLf
            sql += "    , dt.Month" & vbCrLf
            sql += "    , dt.Amount" & vbCrLf
            ' Percentage is NULL when no bracket of the seller's table covers the total, and is
            ' stored as 0 in that case.
            sql += "    , ISNULL(dt.Percentage, 0) AS Percentage" & vbCrLf
            sql += "    , dt.Correction" & vbCrLf
            sql += "    , dt.CorrectionAmount" & vbCrLf
            sql += "    , 0 AS IsArchived" & vbCrLf
            sql += "    , dt.IsActive" & vbCrLf
            sql += "    , dt.CreatedAt" & vbCrLf
            sql += "    , dt.CreatedBy" & vbCrLf
            sql += "    , NULL AS UpdatedAt" & vbCrLf
            sql += "    , NULL AS UpdatedBy" & vbCrLf
            sql += "FROM" & vbCrLf
            sql += "(" & vbCrLf
            sql += "    SELECT" & vbCrLf
            ' The ID is the year, the two-digit month, the four-digit seller code, a dot, and a
            ' three-digit sequence equal to the count of Commission rows already in that
            ' seller-period plus one, cast to DECIMAL(13,3). For month 4, seller 17 and no prior
            ' rows, it is the year digits followed by 040017.001; a later row for the same period
            ' ends in .002, which is why MAX(ID) later picks the newest row. The layout holds
            ' seller codes of up to four digits and up to 999 rows per period.
            sql += "        CAST(CAST(dt0.Year AS VARCHAR(4)) + RIGHT('00' + CAST(dt0.Month AS VARCHAR(2)), 2) + RIGHT('0000' + CAST(dt0.SellerID AS VARCHAR(4)), 4) + '.' + (SELECT RIGHT('000' + CAST(COUNT(*) + 1 AS VARCHAR(3)), 3) FROM Commission WHERE SellerID = dt0.SellerID AND Year = dt0.Year AND Month = dt0.Month) AS DECIMAL(13,3)) AS ID" & vbCrLf
            sql += "        , dt0.SellerID" & vbCrLf
            ' CTableID is the seller's commission table from Funcionarios.TComissoes; the same
            ' value selects the brackets used in the Percentage lookup.
            sql += "        , (SELECT TComissoes FROM Funcionarios WHERE Codigo = dt0.SellerID) AS CTableID" & vbCrLf
            sql += "        , dt0.Year" & vbCrLf
            sql += "        , dt0.Month" & vbCrLf
            sql += "        , CAST(SUM(dt0.Amount) AS DECIMAL(12,3)) AS Amount" & vbCrLf
            ' Picks the bracket where Limite_Inf <= total < Limite_Sup. With brackets 0–5000 and
            ' 5000–10000, a total of exactly 5000 falls in the second. If two brackets match, the
            ' scalar subquery returns more than one row and the statement fails, which rolls back
            ' the whole run.
            sql += "        , (SELECT CAST(Percentagem AS DECIMAL(12,3)) FROM Limites_Comissoes WHERE Codigo = (SELECT TComissoes FROM Funcionarios WHERE Codigo = dt0.SellerID) AND SUM(dt0.Amount) >= Limite_Inf AND SUM(dt0.Amount) < Limite_Sup) AS Percentage" & vbCrLf
            sql += "        , NULL AS Correction" & vbCrLf
            sql += "        , 0.000 AS CorrectionAmount" & vbCrLf
            sql += "        , 1 AS IsActive" & vbCrLf
            sql += "        , GETDATE() AS CreatedAt" & vbCrLf
            sql += "        , @Username AS CreatedBy" & vbCrLf
            sql += "    FROM" & vbCrLf
            sql += "    (" & vbCrLf
            sql += "        SELECT" & vbCrLf
            sql += "            dcb.DataEmissao AS IssueDate" & vbCrLf
            sql += "            , dcb.Vendedor AS SellerID" & vbCrLf
            sql += "            , YEAR(dcb.DataEmissao) AS Year" & vbCrLf
            sql += "            , MONTH(dcb.DataEmissao) AS Month" & vbCrLf
            sql += "            , dcb.Codigo AS DocCode" & vbCrLf
            ' Type 11 documents count negatively and all others positively. This branch admits
            ' only types 1 and 13, so its lines always add positive amounts.
            sql += "            , (CASE dcb.Tipo_Doc WHEN 11 THEN -1 ELSE 1 END) * dln.Preco_Total AS Amount" & vbCrLf
            sql += "        FROM Documento_Ln dln" & vbCrLf
            ' The WHERE conditions on dcb, p and func columns discard lines with no matching
            ' header, product or seller, so these outer joins behave as inner joins.
            sql += "        LEFT OUTER JOIN Documento_Cb dcb ON dln.Codigo = dcb.Codigo_Auto" & vbCrLf
            sql += "        LEFT OUTER JOIN Produtos p ON dln.Cod_Prod = p.Codigo" & vbCrLf
            sql += "        LEFT OUTER JOIN Funcionarios func ON dcb.Vendedor = func.Codigo" & vbCrLf
            sql += "        WHERE" & vbCrLf
            sql += "            dcb.Emitir = 1" & vbCrLf
            sql += "            AND dcb.InvoiceStatus <> 'A'" & vbCrLf
            sql += "            AND dcb.Tipo_Doc IN (1, 13)" & vbCrLf
            ' Only months strictly before the current one are closed, so sales of the running
            ' month are never counted.
            sql += "            AND CAST(CAST(YEAR(dcb.DataEmissao) AS VARCHAR(4)) + RIGHT('00' + CAST(MONTH(dcb.DataEmissao) AS VARCHAR(2)), 2) AS INT) < CAST(CAST(YEAR(GETDATE()) AS VARCHAR(4)) + RIGHT('00' + CAST(MONTH(GETDATE()) AS VARCHAR(2)), 2) AS INT)" & vbCrLf
            sql += "            AND dcb.Vendedor IS NOT NULL" & vbCrLf
            sql += "            AND p.Move_Stock = 1" & vbCrLf
            sql += "            AND func.Codigo IS NOT NULL" & vbCrLf
            ' This second branch handles type 11 lines. Each line is assigned to the period of its
            ' linked export row's SIssuedDate when there is one, and otherwise to its own issue
            ' date. The lines are then summed per document within that period before the
            ' per-seller total.
            sql += "        UNION ALL" & vbCrLf
            sql += "        SELECT" & vbCrLf
            sql += "            dt1.IssueDate AS IssueDate" & vbCrLf
            sql += "            , dt1.SellerID" & vbCrLf
            sql += "            , dt1.Year" & vbCrLf
            sql += "            , dt1.Month" & vbCrLf
            sql += "            , dt1.DocCode" & vbCrLf
            sql += "            , SUM(dt1.Amount) AS Amount" & vbCrLf
            sql += "        FROM" & vbCrLf
            sql += "        (" & vbCrLf
            sql += "            SELECT" & vbCrLf
            sql += "                dcb.DataEmissao AS IssueDate" & vbCrLf
            sql += "                , dcb.Vendedor AS SellerID" & vbCrLf
            sql += "                , YEAR(ISNULL(de.SIssuedDate, dcb.DataEmissao)) AS Year" & vbCrLf
            sql += "                , MONTH(ISNULL(de.SIssuedDate, dcb.DataEmissao)) AS Month" & vbCrLf
            ' DocCode gains the export's SCode prefix when a link exists. Without a link the
            ' concatenation is NULL, so the plain document code is used.
            sql += "                , ISNULL((de.SCode + '@' + dcb.Codigo), dcb.Codigo) AS DocCode" & vbCrLf
            sql += "                , (CASE dcb.Tipo_Doc WHEN 11 THEN -1 ELSE 1 END) * dln.Preco_Total AS Amount" & vbCrLf
            sql += "            FROM Documento_Ln dln" & vbCrLf
            sql += "            LEFT OUTER JOIN Documento_Cb dcb ON dln.Codigo = dcb.Codigo_Auto" & vbCrLf
            sql += "            LEFT OUTER JOIN Produtos p ON dln.Cod_Prod = p.Codigo" & vbCrLf
            sql += "            LEFT OUTER JOIN Funcionarios func ON dcb.Vendedor = func.Codigo" & vbCrLf
            ' Only export rows with STypeId 1 or 13 join, so a type 11 line linked to any other
            ' type falls back to its own issue date.
            sql += "            LEFT OUTER JOIN DocumentExport de ON dln.Codigo_Auto = de.DLineId AND de.STypeId IN (1, 13)" & vbCrLf
            sql += "            WHERE" & vbCrLf
            sql += "                dcb.Emitir = 1" & vbCrLf
            sql += "                AND dcb.InvoiceStatus <> 'A'" & vbCrLf
            sql += "                AND dcb.Tipo_Doc IN (11)" & vbCrLf
            sql += "                AND CAST(CAST(YEAR(ISNULL(de.SIssuedDate, dcb.DataEmissao)) AS VARCHAR(4)) + RIGHT('00' + CAST(MONTH(ISNULL(de.SIssuedDate, dcb.DataEmissao)) AS VARCHAR(2)), 2) AS INT) < CAST(CAST(YEAR(GETDATE()) AS VARCHAR(4)) + RIGHT('00' + CAST(MONTH(GETDATE()) AS VARCHAR(2)), 2) AS INT)" & vbCrLf
            sql += "                AND dcb.Vendedor IS NOT NULL" & vbCrLf
            sql += "                AND p.Move_Stock = 1" & vbCrLf
            sql += "                AND func.Codigo IS NOT NULL" & vbCrLf
            sql += "        ) dt1" & vbCrLf
            sql += "        GROUP BY" & vbCrLf
            sql += "            dt1.IssueDate" & vbCrLf
            sql += "            , dt1.SellerID" & vbCrLf
            sql += "            , dt1.Year" & vbCrLf
            sql += "            , dt1.Month" & vbCrLf
            sql += "            , dt1.DocCode" & vbCrLf
            sql += "    ) dt0" & vbCrLf
            sql += "    GROUP BY" & vbCrLf
            sql += "        dt0.Year" & vbCrLf
            sql += "        , dt0.Month" & vbCrLf
            sql += "        , dt0.SellerID" & vbCrLf
            sql += ") dt" & vbCrLf
            ' This anti-join inserts a seller-period only when no Commission row exists for it,
            ' whatever its IsActive or IsArchived state. Periods already closed are never
            ' re-inserted here; later changes to them can only arrive through the correction step.
            sql += "LEFT OUTER JOIN Commission comm ON dt.SellerID = comm.SellerID AND dt.Year = comm.Year AND dt.Month = comm.Month" & vbCrLf
            sql += "WHERE" & vbCrLf
            sql += "    comm.SellerID IS NULL" & vbCrLf
            sql += "    AND comm.Year IS NULL" & vbCrLf
            sql += "    AND comm.Month IS NULL" & vbCrLf
            ' The fixed lower bound on Year keeps earlier periods out of both inserts.
            sql += "    AND dt.Year > 2018" & vbCrLf
            sql += "ORDER BY" & vbCrLf
            sql += "    dt.Year" & vbCrLf
            sql += "    , dt.Month" & vbCrLf
            sql += "    , dt.SellerID" & vbCrLf

            parameters = New Dictionary(Of SqlClient.SqlParameter, Object)
            ' Each statement gets a fresh dictionary holding the user name taken from the main
            ' form's label, stored as CreatedBy or UpdatedBy.
            parameters.Add(New SqlClient.SqlParameter("@Username", SqlDbType.VarChar, 32), My.Forms.Principal.lblUser.Text.Trim)

            ' A failure here rolls back before anything is committed, so no partial close remains.
            linesErrorsCount = Me._modelContext.ExecuteNonQuery(sql, parameters, cmdSuccess)

            If Not cmdSuccess Then

                Me._modelContext.LogException(Me._modelContext.LastException)
                Me._modelContext.RollbackTransaction()

                MessageBox.Show("Erro ao processar Contabilização Vendas Mensais (1)!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)

                Return False

            End If

            ' ----------------------------------------------------------------------------------------------------
            ' ACERTO DOS VALORES DOS REGISTOS SINALIZADOS PARA CORRECÇÃO DOS QUE JÁ EXISTEM
            ' ----------------------------------------------------------------------------------------------------

            sql = String.Empty

            ' Inserts a correction row for each seller-period whose recomputed total has fallen
            ' more than 0.99 below an active, unarchived Commission row, but only when some credit
            ' lines are not yet recorded in an earlier correction. It runs after the first insert,
            ' so a period inserted a moment ago matches its own fresh total with a difference of 0
            ' and is left out.
            sql += "INSERT INTO Commission" & vbCrLf
            sql += "SELECT" & vbCrLf
            sql += "    ID" & vbCrLf
            sql += "    , SellerID" & vbCrLf
            sql += "    , CTableID" & vbCrLf
            sql += "    , Year" & vbCrLf
            sql += "    , Month" & vbCrLf
            sql += "    , Amount" & vbCrLf
            sql += "    , Percentage" & vbCrLf
            sql += "    , Correction" & vbCrLf
            sql += "    , CorrectionAmount" & vbCrLf
            sql += "    , 0 AS IsArchived" & vbCrLf
            sql += "    , IsActive" & vbCrLf
            sql += "    , CreatedAt" & vbCrLf
            sql += "    , CreatedBy" & vbCrLf
            sql += "    , UpdatedAt" & vbCrLf
            sql += "    , UpdatedBy" & vbCrLf
            sql += "FROM" & vbCrLf
            sql += "(" & vbCrLf
            sql += "SELECT" & vbCrLf
            sql += "    dt.ID" & vbCrLf
            sql += "    , dt.SellerID" & vbCrLf
            sql += "    , dt.CTableID" & vbCrLf
            sql += "    , dt.Year" & vbCrLf
            sql += "    , dt.Month" & vbCrLf
            sql += "    , dt.Amount" & vbCrLf
            sql += "    , ISNULL(dt.Percentage, 0) AS Percentage" & vbCrLf
            sql += "    , dt.Correction" & vbCrLf
            ' Applies the new percentage and the old one to the Amount sum in CommissionPayBody
            ' for the matched row and takes the difference, divided by 100. With a sum of 2000, an
            ' old 5 and a new 3, this gives 60 minus 100, that is -40. With no CommissionPayBody
            ' rows or no matching new bracket, the expression is NULL and becomes 0.
            sql += "    , ISNULL((SELECT SUM(Amount) * dt.Percentage / 100.0 FROM CommissionPayBody WHERE CommissionID = comm.ID) - (SELECT SUM(Amount) * comm.Percentage / 100.0 FROM CommissionPayBody WHERE CommissionID = comm.ID), 0) AS CorrectionAmount" & vbCrLf
            sql += "    , dt.IsActive" & vbCrLf
            sql += "    , dt.CreatedAt" & vbCrLf
            sql += "    , dt.CreatedBy" & vbCrLf
            sql += "    , NULL AS UpdatedAt" & vbCrLf
            sql += "    , NULL AS UpdatedBy" & vbCrLf
            sql += "FROM" & vbCrLf
            sql += "(" & vbCrLf
            sql += "    SELECT" & vbCrLf
            ' This uses the same ID rule as the first insert. Because the period already has rows,
            ' the suffix continues, so one prior row gives .002.
            sql += "        CAST(CAST(dt0.Year AS VARCHAR(4)) + RIGHT('00' + CAST(dt0.Month AS VARCHAR(2)), 2) + RIGHT('0000' + CAST(dt0.SellerID AS VARCHAR(4)), 4) + '.' + (SELECT RIGHT('000' + CAST(COUNT(*) + 1 AS VARCHAR(3)), 3) FROM Commission WHERE SellerID = dt0.SellerID AND Year = dt0.Year AND Month = dt0.Month) AS DECIMAL(13,3)) AS ID" & vbCrLf
            sql += "        , dt0.SellerID" & vbCrLf
            sql += "        , (SELECT TComissoes FROM Funcionarios WHERE Codigo = dt0.SellerID) AS CTableID" & vbCrLf
            sql += "        , dt0.Year" & vbCrLf
            sql += "        , dt0.Month" & vbCrLf
            sql += "        , CAST(SUM(dt0.Amount) AS DECIMAL(12,3)) AS Amount" & vbCrLf
            sql += "        , (SELECT CAST(Percentagem AS DECIMAL(12,3)) FROM Limites_Comissoes WHERE Codigo = (SELECT TComissoes FROM Funcionarios WHERE Codigo = dt0.SellerID) AND SUM(dt0.Amount) >= Limite_Inf AND SUM(dt0.Amount) < Limite_Sup) AS Percentage" & vbCrLf
            ' Correction is a bracketed list of credit lines, built against the newest active row
            ' of the seller-period (TOP 1 by ID DESC). Each item is '(' followed by the part of
            ' that row's ID after the last dot (via PARSENAME), then ')', the period, '.',
            ' DocCode, '#', the line number, '_' and the signed amount.
            sql += "        , (" & vbCrLf
            sql += "            SELECT" & vbCrLf
            sql += "                SUBSTRING(dt2.Detail, 2, LEN(dt2.Detail)) + ' ]' AS Detail" & vbCrLf
            sql += "            FROM" & vbCrLf
            sql += "            (" & vbCrLf
            sql += "                SELECT TOP 1" & vbCrLf
            ' FOR XML PATH with TYPE and .value concatenates the items in date, document and line
            ' order. STUFF drops the leading space, the outer SUBSTRING drops the stray ']', and '
            ' ]' closes the list, so ' ][ (001)A' plus ' ][ (001)B' becomes '[ (001)A ][ (001)B
            ' ]'. When no line qualifies, the result is NULL.
            sql += "                    Detail = STUFF" & vbCrLf
            sql += "                    (" & vbCrLf
            sql += "                        (" & vbCrLf
            sql += "                            SELECT" & vbCrLf
            sql += "                                ' ][ ', + '(' + PARSENAME(comm2.ID, 1) + ')' + CAST(YEAR(ISNULL(de.SIssuedDate, dcb.DataEmissao)) AS VARCHAR(4)) + RIGHT('00' + CAST(MONTH(ISNULL(de.SIssuedDate, dcb.DataEmissao)) AS VARCHAR(2)), 2) + '.' + ISNULL((de.SCode + '@' + dcb.Codigo), dcb.Codigo) + '#' + CAST(dln.Linha AS VARCHAR) + '_' + CAST(((CASE dcb.Tipo_Doc WHEN 11 THEN -1 ELSE 1 END) * dln.Preco_Total) AS VARCHAR) AS Detail" & vbCrLf
            sql += "                            FROM Documento_Ln dln" & vbCrLf
            sql += "                            LEFT OUTER JOIN Documento_Cb dcb ON dln.Codigo = dcb.Codigo_Auto" & vbCrLf
            sql += "                            LEFT OUTER JOIN Funcionarios func ON dcb.Vendedor = func.Codigo" & vbCrLf
            sql += "                            LEFT OUTER JOIN DocumentExport de ON dln.Codigo_Auto = de.DLineId AND de.STypeId IN (1, 13)" & vbCrLf
            sql += "                            WHERE" & vbCrLf
            sql += "                                dcb.Emitir = 1" & vbCrLf
            sql += "                                AND dcb.InvoiceStatus <> 'A'" & vbCrLf
            sql += "                                AND dcb.Tipo_Doc IN (11)" & vbCrLf
            ' Only credit lines linked to an export row with an SIssuedDate qualify. They must
            ' also belong to the same seller and fall in the period of the row being corrected.
            sql += "                                AND de.SIssuedDate IS NOT NULL" & vbCrLf
            sql += "                                AND dcb.Vendedor IS NOT NULL" & vbCrLf
            sql += "                                AND func.Codigo IS NOT NULL" & vbCrLf
            sql += "                                AND dcb.Vendedor = comm2.SellerID" & vbCrLf
            sql += "                                AND YEAR(ISNULL(de.SIssuedDate, dcb.DataEmissao)) = comm2.Year" & vbCrLf
            sql += "                                AND MONTH(ISNULL(de.SIssuedDate, dcb.DataEmissao)) = comm2.Month" & vbCrLf
            sql += "                                AND" & vbCrLf
            sql += "                                    (" & vbCrLf
            sql += "                                        (" & vbCrLf
            ' A line qualifies when the seller-period has no correction yet, or when no existing
            ' Correction text for it contains ')' + period + '.' + DocCode + '#' + line + '_'.
            ' Here [_] stops the underscore acting as a LIKE wildcard. A line once listed as
            ' '(001)' + period + '.X#2_-5' is therefore skipped by later runs.
            sql += "                                            (SELECT COUNT(*) FROM Commission comm3 WHERE comm3.Correction IS NOT NULL AND comm3.SellerID = comm2.SellerID AND comm3.Year = comm2.Year AND comm3.Month = comm2.Month) = 0" & vbCrLf
            sql += "                                        )" & vbCrLf
            sql += "                                        OR" & vbCrLf
            sql += "                                        (" & vbCrLf
            sql += "                                            (SELECT STUFF((SELECT '', + Correction FROM Commission comm3 WHERE comm3.Correction IS NOT NULL AND comm3.SellerID = comm2.SellerID AND comm3.Year = comm2.Year AND comm3.Month = comm2.Month ORDER BY ID DESC FOR XML PATH(''), TYPE).value('.', 'NVARCHAR(MAX)'), 1, 0, '')) NOT LIKE ('%)' + CAST(YEAR(ISNULL(de.SIssuedDate, dcb.DataEmissao)) AS VARCHAR(4)) + RIGHT('00' + CAST(MONTH(ISNULL(de.SIssuedDate, dcb.DataEmissao)) AS VARCHAR(2)), 2) + '.' + ISNULL((de.SCode + '@' + dcb.Codigo), dcb.Codigo) + '#' + CAST(dln.Linha AS VARCHAR) + '[_]%')" & vbCrLf
            sql += "                                        )" & vbCrLf
            sql += "                                    )" & vbCrLf
            ' The export's DIssuedDate must also fall in a later month than the corrected period,
            ' so credit lines issued in or before that period are left out.
            sql += "                                AND CAST(CAST(YEAR(de.DIssuedDate) AS VARCHAR(4)) + RIGHT('00' + CAST(MONTH(de.DIssuedDate) AS VARCHAR(2)), 2) AS INT) > CAST(CAST(comm2.Year AS VARCHAR(4)) + RIGHT('00' + CAST(comm2.Month AS VARCHAR(2)), 2) AS INT)" & vbCrLf
            sql += "                            ORDER BY ISNULL(de.SIssuedDate, dcb.DataEmissao), dcb.Codigo, dln.Linha" & vbCrLf
            sql += "                            FOR XML PATH(''), TYPE" & vbCrLf
            sql += "                        ).value('.', 'NVARCHAR(MAX)'), 1, 1, ''" & vbCrLf
            sql += "                    )" & vbCrLf
            sql += "                FROM Commission comm2" & vbCrLf
            sql += "                WHERE" & vbCrLf
            sql += "                    comm2.SellerID = dt0.SellerID" & vbCrLf
            sql += "                    AND comm2.Year = dt0.Year" & vbCrLf
            sql += "                    AND comm2.Month = dt0.Month" & vbCrLf
            sql += "                    AND comm2.IsActive = 1" & vbCrLf
            sql += "                ORDER BY" & vbCrLf
            sql += "                    comm2.ID DESC" & vbCrLf
            sql += "            ) dt2" & vbCrLf
            sql += "        ) AS Correction" & vbCrLf
            sql += "        , 0 AS CorrectionAmount" & vbCrLf
            sql += "        , 1 AS IsActive" & vbCrLf
            sql += "        , GETDATE() AS CreatedAt" & vbCrLf
            sql += "        , @Username AS CreatedBy" & vbCrLf
            sql += "    FROM" & vbCrLf
            sql += "    (" & vbCrLf
            sql += "        SELECT" & vbCrLf
            sql += "            dcb.DataEmissao AS IssueDate" & vbCrLf
            sql += "            , dcb.Vendedor AS SellerID" & vbCrLf
            sql += "            , YEAR(dcb.DataEmissao) AS Year" & vbCrLf
            sql += "            , MONTH(dcb.DataEmissao) AS Month" & vbCrLf
            sql += "            , dcb.Codigo AS DocCode" & vbCrLf
            sql += "            , (CASE dcb.Tipo_Doc WHEN 11 THEN -1 ELSE 1 END) * dln.Preco_Total AS Amount" & vbCrLf
            sql += "        FROM Documento_Ln dln" & vbCrLf
            sql += "        LEFT OUTER JOIN Documento_Cb dcb ON dln.Codigo = dcb.Codigo_Auto" & vbCrLf
            sql += "        LEFT OUTER JOIN Produtos p ON dln.Cod_Prod = p.Codigo" & vbCrLf
            sql += "        LEFT OUTER JOIN Funcionarios func ON dcb.Vendedor = func.Codigo" & vbCrLf
            sql += "        WHERE" & vbCrLf
            sql += "            dcb.Emitir = 1" & vbCrLf
            sql += "            AND dcb.InvoiceStatus <> 'A'" & vbCrLf
            sql += "            AND dcb.Tipo_Doc IN (1, 13)" & vbCrLf
            sql += "            AND CAST(CAST(YEAR(dcb.DataEmissao) AS VARCHAR(4)) + RIGHT('00' + CAST(MONTH(dcb.DataEmissao) AS VARCHAR(2)), 2) AS INT) < CAST(CAST(YEAR(GETDATE()) AS VARCHAR(4)) + RIGHT('00' + CAST(MONTH(GETDATE()) AS VARCHAR(2)), 2) AS INT)" & vbCrLf
            sql += "            AND dcb.Vendedor IS NOT NULL" & vbCrLf
            sql += "            AND p.Move_Stock = 1" & vbCrLf
            sql += "            AND func.Codigo IS NOT NULL" & vbCrLf
            sql += "        UNION ALL" & vbCrLf
            sql += "        SELECT" & vbCrLf
            sql += "            dt1.IssueDate AS IssueDate" & vbCrLf
            sql += "            , dt1.SellerID" & vbCrLf
            sql += "            , dt1.Year" & vbCrLf
            sql += "            , dt1.Month" & vbCrLf
            sql += "            , dt1.DocCode" & vbCrLf
            sql += "            , SUM(dt1.Amount) AS Amount" & vbCrLf
            sql += "        FROM" & vbCrLf
            sql += "        (" & vbCrLf
            sql += "            SELECT" & vbCrLf
            sql += "                dcb.DataEmissao AS IssueDate" & vbCrLf
            sql += "                , dcb.Vendedor AS SellerID" & vbCrLf
            sql += "                , YEAR(ISNULL(de.SIssuedDate, dcb.DataEmissao)) AS Year" & vbCrLf
            sql += "                , MONTH(ISNULL(de.SIssuedDate, dcb.DataEmissao)) AS Month" & vbCrLf
            sql += "                , ISNULL((de.SCode + '@' + dcb.Codigo), dcb.Codigo) AS DocCode" & vbCrLf
            sql += "                , (CASE dcb.Tipo_Doc WHEN 11 THEN -1 ELSE 1 END) * dln.Preco_Total AS Amount" & vbCrLf
            sql += "            FROM Documento_Ln dln" & vbCrLf
            sql += "            LEFT OUTER JOIN Documento_Cb dcb ON dln.Codigo = dcb.Codigo_Auto" & vbCrLf
            sql += "            LEFT OUTER JOIN Produtos p ON dln.Cod_Prod = p.Codigo" & vbCrLf
            sql += "            LEFT OUTER JOIN Funcionarios func ON dcb.Vendedor = func.Codigo" & vbCrLf
            sql += "            LEFT OUTER JOIN DocumentExport de ON dln.Codigo_Auto = de.DLineId AND de.STypeId IN (1, 13)" & vbCrLf
            sql += "            WHERE" & vbCrLf
            sql += "                dcb.Emitir = 1" & vbCrLf
            sql += "                AND dcb.InvoiceStatus <> 'A'" & vbCrLf
            sql += "                AND dcb.Tipo_Doc IN (11)" & vbCrLf
            sql += "                AND CAST(CAST(YEAR(ISNULL(de.SIssuedDate, dcb.DataEmissao)) AS VARCHAR(4)) + RIGHT('00' + CAST(MONTH(ISNULL(de.SIssuedDate, dcb.DataEmissao)) AS VARCHAR(2)), 2) AS INT) < CAST(CAST(YEAR(GETDATE()) AS VARCHAR(4)) + RIGHT('00' + CAST(MONTH(GETDATE()) AS VARCHAR(2)), 2) AS INT)" & vbCrLf
            sql += "                AND dcb.Vendedor IS NOT NULL" & vbCrLf
            sql += "                AND p.Move_Stock = 1" & vbCrLf
            sql += "                AND func.Codigo IS NOT NULL" & vbCrLf
            sql += "        ) dt1" & vbCrLf
            sql += "        GROUP BY" & vbCrLf
            sql += "            dt1.IssueDate" & vbCrLf
            sql += "            , dt1.SellerID" & vbCrLf
            sql += "            , dt1.Year" & vbCrLf
            sql += "            , dt1.Month" & vbCrLf
            sql += "            , dt1.DocCode" & vbCrLf
            sql += "    ) dt0" & vbCrLf
            sql += "    GROUP BY" & vbCrLf
            sql += "        dt0.Year" & vbCrLf
            sql += "        , dt0.Month" & vbCrLf
            sql += "        , dt0.SellerID" & vbCrLf
            sql += ") dt" & vbCrLf
            sql += "LEFT OUTER JOIN Commission comm ON dt.SellerID = comm.SellerID AND dt.Year = comm.Year AND dt.Month = comm.Month" & vbCrLf
            sql += "WHERE" & vbCrLf
            ' Unlike the first insert, this keeps only the periods that match an existing row.
            sql += "    comm.SellerID IS NOT NULL" & vbCrLf
            sql += "    AND comm.Year IS NOT NULL" & vbCrLf
            sql += "    AND comm.Month IS NOT NULL" & vbCrLf
            sql += "    AND comm.IsActive = 1" & vbCrLf
            ' The total must drop by more than 0.99. Against 1000.000, a new total of 998.500
            ' (difference -1.5) qualifies, while 999.500 (-0.5) does not; an increase never
            ' produces a correction.
            sql += "    AND dt.Amount - comm.Amount < -0.99" & vbCrLf
            sql += "    AND comm.IsArchived = 0" & vbCrLf
            sql += "    AND dt.Year > 2018" & vbCrLf
            sql += ") t" & vbCrLf
            ' A period with a drop but no new credit lines gets a NULL Correction and is filtered
            ' out here. Lines already recorded in a correction are not listed again.
            sql += "WHERE t.Correction IS NOT NULL" & vbCrLf
            sql += "ORDER BY" & vbCrLf
            sql += "    t.Year" & vbCrLf
            sql += "    , t.Month" & vbCrLf
            sql += "    , t.SellerID" & vbCrLf

            parameters = New Dictionary(Of SqlClient.SqlParameter, Object)
            parameters.Add(New SqlClient.SqlParameter("@Username", SqlDbType.VarChar, 32), My.Forms.Principal.lblUser.Text.Trim)

            linesErrorsCount = Me._modelContext.ExecuteNonQuery(sql, parameters, cmdSuccess)

            If Not cmdSuccess Then

                Me._modelContext.LogException(Me._modelContext.LastException)
                Me._modelContext.RollbackTransaction()

                MessageBox.Show("Erro ao processar Contabilização Vendas Mensais (2)!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)

                Return False

            End If

            ' ----------------------------------------------------------------------------------------------------
            ' DESACTIVAR REGISTOS MÚLTIPLOS, MANTENDO APENAS O MAIS RECENTE
            ' ----------------------------------------------------------------------------------------------------

            sql = String.Empty

            ' Deactivates, across the whole table, every active row that is not the highest ID of
            ' its seller, year and month, stamping UpdatedAt and UpdatedBy. Because the ID suffix
            ' grows with each row, a correction ending in .002 stays active and the .001 row it
            ' follows is switched off.
            sql += "UPDATE" & vbCrLf
            sql += "    Commission" & vbCrLf
            sql += "SET" & vbCrLf
            sql += "    IsActive = 0" & vbCrLf
            sql += "    , UpdatedAT = GETDATE()" & vbCrLf
            sql += "    , UpdatedBy = @Username" & vbCrLf
            sql += "WHERE" & vbCrLf
            sql += "    IsActive = 1" & vbCrLf
            sql += "    AND ID NOT IN" & vbCrLf
            sql += "    (" & vbCrLf
            sql += "        SELECT" & vbCrLf
            sql += "            ID" & vbCrLf
            sql += "        FROM" & vbCrLf
            sql += "        (" & vbCrLf
            sql += "            SELECT" & vbCrLf
            sql += "                comm.SellerID" & vbCrLf
            sql += "                , comm.Year" & vbCrLf
            sql += "                , comm.Month" & vbCrLf
            sql += "                , COUNT(*) AS IDCount" & vbCrLf
            sql += "                , MAX(ID) AS MaxID" & vbCrLf
            sql += "            FROM Commission comm" & vbCrLf
            sql += "            GROUP BY" & vbCrLf
            sql += "                comm.SellerID" & vbCrLf
            sql += "                , comm.Year" & vbCrLf
            sql += "                , comm.Month" & vbCrLf
            sql += "            HAVING" & vbCrLf
            ' COUNT(*) >= 1 holds for every group, so every seller-period contributes its MaxID.
            ' The join back to Commission supplies the ID column that NOT IN compares against; a
            ' group whose highest row is already inactive has no active row left after this.
            sql += "                COUNT(*) >= 1" & vbCrLf
            sql += "        ) dt" & vbCrLf
            sql += "        LEFT OUTER JOIN Commission comm ON dt.MaxID = comm.ID" & vbCrLf
            sql += "    )" & vbCrLf

            parameters = New Dictionary(Of SqlClient.SqlParameter, Object)
            parameters.Add(New SqlClient.SqlParameter("@Username", SqlDbType.VarChar, 32), My.Forms.Principal.lblUser.Text.Trim)

            linesErrorsCount = Me._modelContext.ExecuteNonQuery(sql, parameters, cmdSuccess)

            If Not cmdSuccess Then

                Me._modelContext.LogException(Me._modelContext.LastException)
                Me._modelContext.RollbackTransaction()

                MessageBox.Show("Erro ao processar Contabilização Vendas Mensais (3)!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)

                Return False

            End If

            ' Commit ao processamento
            If Not Me._modelContext.CommitTransaction() Then
                ' A failed commit is logged and rolled back in the same way as a failed statement.
                Me._modelContext.LogException(Me._modelContext.LastException)
                Me._modelContext.RollbackTransaction()
                MessageBox.Show("Erro ao submeter transação para Contabilização Vendas Mensais!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            Else
                ' After a successful commit, control falls through to load and show the rows just
                ' written.
                MessageBox.Show("Contabilização de Vendas Mensais Processada com Sucesso!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

        End If

        ' Obter registos de comissões do mês corrente para visualização
        sql = String.Empty

        ' Shows every Commission row created in the current month or later, newest ID first. This
        ' covers rows written by this run and by an earlier run in the same month.
        sql += "SELECT" & vbCrLf
        sql += "    c.ID" & vbCrLf
        sql += "    , c.SellerID" & vbCrLf
        sql += "    , f.Nome AS SellerName" & vbCrLf
        sql += "    , c.Year" & vbCrLf
        sql += "    , c.Month" & vbCrLf
        sql += "    , c.Amount" & vbCrLf
        sql += "    , c.Percentage" & vbCrLf
        sql += "    , c.Correction" & vbCrLf
        sql += "    , c.CorrectionAmount" & vbCrLf
        sql += "FROM Commission c" & vbCrLf
        ' The outer join keeps rows whose seller code has no Funcionarios match, with a NULL name.
        sql += "LEFT OUTER JOIN Funcionarios f ON c.SellerID = f.Codigo" & vbCrLf
        sql += "WHERE" & vbCrLf
        sql += "    CAST(CAST(YEAR(c.CreatedAt) AS VARCHAR(4)) + RIGHT('00' + CAST(MONTH(c.CreatedAt) AS VARCHAR(2)), 2) AS INT) >= CAST(CAST(YEAR(GETDATE()) AS VARCHAR(4)) + RIGHT('00' + CAST(MONTH(GETDATE()) AS VARCHAR(2)), 2) AS INT)" & vbCrLf
        sql += "ORDER BY c.ID DESC" & vbCrLf

        ' ExecuteReader returns a DataTable here. The read runs after the transaction has ended,
        ' and a failure returns False with the grid left empty.
        dtTemp = Me._modelContext.ExecuteReader(sql, , cmdSuccess)

        If Not cmdSuccess Then
            Me._modelContext.LogException(Me._modelContext.LastException)
            MessageBox.Show("Erro ao carregar Consulta de Registo de Vendas para o mês corrente!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End If

        ' Visualizar
        Me.DgvData.DataSource = dtTemp

        ' Also reached in the already-processed path, which returns True after showing this
        ' month's rows.
        Return True

    End Function

#End Region

End Class
