' Lets the seller-commissions form reassign a document's seller and assemble the month's
' commission-payment worklist for one seller. _UpdateSeller runs two UPDATEs and two lookups
' inside one _modelContext transaction and returns the document code and seller name through ByRef
' arguments. _LoadCommissionsPayment first checks that monthly commission accounting exists for
' the current month and whether the selected seller was already paid. It then binds a unioned SQL
' result of payment-derived rows and correction rows to DgvData. Only when the seller has no
' payment yet this month does it enable multi-selection and the save button.
Imports System.Text.RegularExpressions
Imports System.Web
Imports Excel
Imports Brirobex.Model
Imports BrirobexComponents
Imports NorriTix
Imports Microsoft.Reporting.WinForms
Imports System.Net.Mail

Partial Public Class FrmSellerCommissions
    Inherits System.Windows.Forms.Form

#Region "Methods"

#Region "Change Seller"

    ''' <summary>
    ''' Returns True only after both seller updates and both lookups succeed and the commit goes
    ''' through; every failure path rolls back, shows a numbered message and returns False.
    ''' documentCode is assigned before the seller lookup, so a later failure can return False with
    ''' documentCode already set.
    ''' </summary>
    Private Function _UpdateSeller(ByVal documentID As Long, ByVal sellerID As Integer, ByRef documentCode As String, ByRef sellerName As String) As Boolean

        Dim statementText As String = String.Empty
        Dim statementParams As New Dictionary(Of SqlClient.SqlParameter, Object)()

        Dim success As Boolean = False
        Dim resultObject As Object = Nothing

        'Begin Transaction...
        success = _modelContext.BeginTransaction()
        ' Nothing has been written yet at this point, so there is nothing to roll back.
        If Not success Then
            MessageBox.Show("Erro ao iniciar transação para Contabilização Vendas Mensais!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If

        'Update Doc Header Seller...
        statementText = String.Empty
        ' The header and DocFinal_Cb rows share the same Codigo_Auto key, so both UPDATEs take the
        ' same @DocumentID and @SellerID; a key with no matching row updates nothing but still
        ' counts as success.
        statementText += "UPDATE" & vbCrLf
        statementText += "    Documento_Cb" & vbCrLf
        statementText += "SET" & vbCrLf
        statementText += "    Vendedor = @SellerID" & vbCrLf
        statementText += "WHERE" & vbCrLf
        statementText += "    Codigo_Auto = @DocumentID" & vbCrLf
        ' A fresh dictionary is built for each statement so that no parameter from the previous
        ' statement is sent with the next one.
        statementParams = New Dictionary(Of SqlClient.SqlParameter, Object)()
        statementParams.Add(New SqlClient.SqlParameter("@DocumentID", SqlDbType.BigInt), documentID)
        statementParams.Add(New SqlClient.SqlParameter("@SellerID", SqlDbType.Int), sellerID)
        ' success comes back through the ByRef argument; the returned row count is not checked.
        Dim rowsAffected1 As Integer = _modelContext.ExecuteNonQuery(statementText, statementParams, success)
        If Not success Then
            _modelContext.LogException(_modelContext.LastException)
            _modelContext.RollbackTransaction()
            MessageBox.Show("Erro ao mudar Vendedor de Documento (1)!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If

        'Update DocFinal Seller...
        statementText = String.Empty
        statementText += "UPDATE" & vbCrLf
        statementText += "    DocFinal_Cb" & vbCrLf
        statementText += "SET" & vbCrLf
        statementText += "    Vendedor = @SellerID" & vbCrLf
        statementText += "WHERE" & vbCrLf
        statementText += "    Codigo_Auto = @DocumentID" & vbCrLf
        statementParams = New Dictionary(Of SqlClient.SqlParameter, Object)()
        statementParams.Add(New SqlClient.SqlParameter("@DocumentID", SqlDbType.BigInt), documentID)
        statementParams.Add(New SqlClient.SqlParameter("@SellerID", SqlDbType.Int), sellerID)
        ' Running inside the same transaction means a failure here also undoes the header change
        ' above when rolled back.
        Dim rowsAffected2 As Integer = _modelContext.ExecuteNonQuery(statementText, statementParams, success)
        If Not success Then
            _modelContext.LogException(_modelContext.LastException)
            _modelContext.RollbackTransaction()
            MessageBox.Show("Erro ao mudar Vendedor de Documento (2)!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If

        'Get DocumentCode...
        statementText = String.Empty
        ' The code is read back after the updates, still inside the transaction, so the caller
        ' gets the stored code for the changed document.
        statementText += "SELECT TOP 1" & vbCrLf
        statementText += "    Codigo" & vbCrLf
        statementText += "FROM Documento_Cb" & vbCrLf
        statementText += "WHERE" & vbCrLf
        statementText += "    Codigo_Auto = @DocumentID" & vbCrLf
        statementParams = New Dictionary(Of SqlClient.SqlParameter, Object)()
        statementParams.Add(New SqlClient.SqlParameter("@DocumentID", SqlDbType.BigInt), documentID)
        resultObject = _modelContext.ExecuteScalar(statementText, statementParams, success)
        If Not success Then
            _modelContext.LogException(_modelContext.LastException)
            _modelContext.RollbackTransaction()
            MessageBox.Show("Erro ao mudar Vendedor de Documento (3)!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If
        ' A missing row gives Nothing and aborts the whole change, which also rolls back the two
        ' updates for an unknown @DocumentID.
        If IsNothing(resultObject) Then
            _modelContext.LogException(_modelContext.LastException)
            _modelContext.RollbackTransaction()
            MessageBox.Show("Erro ao mudar Vendedor de Documento (4)!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If
        documentCode = CType(resultObject, String)

        'Get SellerName...
        statementText = String.Empty
        ' The seller must exist in Funcionarios with Vendedor = 1; otherwise the lookup is empty
        ' and the reassignment is rolled back.
        statementText += "SELECT TOP 1" & vbCrLf
        statementText += "    Nome" & vbCrLf
        statementText += "FROM Funcionarios" & vbCrLf
        statementText += "WHERE" & vbCrLf
        statementText += "    Vendedor = 1" & vbCrLf
        statementText += "    AND Codigo = @SellerID" & vbCrLf
        statementParams = New Dictionary(Of SqlClient.SqlParameter, Object)()
        statementParams.Add(New SqlClient.SqlParameter("@SellerID", SqlDbType.Int), sellerID)
        resultObject = _modelContext.ExecuteScalar(statementText, statementParams, success)
        If Not success Then
            _modelContext.LogException(_modelContext.LastException)
            _modelContext.RollbackTransaction()
            MessageBox.Show("Erro ao mudar Vendedor de Documento (5)!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If
        If IsNothing(resultObject) Then
            _modelContext.LogException(_modelContext.LastException)
            _modelContext.RollbackTransaction()
            MessageBox.Show("Erro ao mudar Vendedor de Documento (6)!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If
        ' sellerName, like documentCode, is cast directly to String, so the Nome and Codigo
        ' columns are expected to hold text.
        sellerName = CType(resultObject, String)

        'Commit Transaction...
        success = _modelContext.CommitTransaction()
        ' A failed commit is logged and a rollback is still attempted before returning False.
        If Not success Then
            _modelContext.LogException(_modelContext.LastException)
            _modelContext.RollbackTransaction()
            MessageBox.Show("Erro ao submeter transação para Alteração de Vendedor de Documento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If

        Return True

    End Function

#End Region

#Region "Load & Process Commissions Payment"

    ''' <summary>
    ''' Returns True for ordinary stops (consult mode, no seller chosen, month not yet processed,
    ''' seller already paid) and False only when a query or the selection update fails, so callers
    ''' can tell errors from expected early exits.
    ''' </summary>
    Private Function _LoadCommissionsPayment() As Boolean

        'Validate Mode...
        If _formMode = FormModeEnum.Consult Then
            ' Consult mode returns before the grid is cleared, so whatever is already shown stays
            ' bound.
            Return True
        End If

        'Clear Datagridview...
        DgvData.DataSource = Nothing

        'Local variables...
        Dim statementText As String = String.Empty
        ' This dictionary collects @SellerID for the already-paid check and is replaced later for
        ' the main query.
        Dim statementParams As New Dictionary(Of SqlClient.SqlParameter, Object)()
        Dim success As Boolean = False
        Dim resultObject As Object = Nothing
        Dim resultTable As DataTable = Nothing

        'Validate Seller Selection...
        If Not IsNumeric(CmbSeller.SelectedValue) Then
            MessageBox.Show("Tem que escolher um Vendedor!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return True
        End If
        If CmbSeller.SelectedValue = 0 Then
            MessageBox.Show("Tem que escolher um Vendedor!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return True
        End If

        'Check if Current Month was processed...
        statementText = String.Empty
        ' Builds a YYYYMM integer for the newest Commission.CreatedAt and for the current date,
        ' padding the month to two digits so month 7 becomes '07' and the values compare in order.
        ' An empty Commission table gives NULL, which falls back to 200001 and makes IsProcessed
        ' 0.
        statementText += "SELECT" & vbCrLf
        statementText += "    CASE WHEN (ISNULL(CAST(CAST(YEAR(dt.MaxCreatedAt) AS VARCHAR(4)) + RIGHT('00' + CAST(MONTH(dt.MaxCreatedAt) AS VARCHAR(2)), 2) AS INT), 200001) >= CAST(CAST(YEAR(GETDATE()) AS VARCHAR(4)) + RIGHT('00' + CAST(MONTH(GETDATE()) AS VARCHAR(2)), 2) AS INT)) THEN 1 ELSE 0 END AS IsProcessed" & vbCrLf
        statementText += "FROM" & vbCrLf
        statementText += "(" & vbCrLf
        statementText += "    SELECT" & vbCrLf
        statementText += "        MAX(CreatedAt) AS MaxCreatedAt" & vbCrLf
        statementText += "    FROM Commission" & vbCrLf
        statementText += ") dt" & vbCrLf
        resultObject = _modelContext.ExecuteScalar(statementText, Nothing, success)
        If Not success Then
            _modelContext.LogException(_modelContext.LastException)
            MessageBox.Show("Erro ao verificar existência de processamento de Contabilização Vendas Mensais para o mês corrente (1)!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If
        If IsNothing(resultObject) Then
            _modelContext.LogException(_modelContext.LastException)
            MessageBox.Show("Erro ao verificar existência de processamento de Contabilização Vendas Mensais para o mês corrente (2)!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If
        ' IsProcessed 0 means monthly commission accounting has not been run for the current
        ' month, so no payment list is loaded.
        If resultObject = 0 Then
            MessageBox.Show("O processamento de Contabilização Vendas Mensais para o mês corrente ainda não foi efetuado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return True
        End If

        'Check if Current Month was processed for selected Seller...
        statementText = String.Empty
        statementText += "SELECT" & vbCrLf
        ' Same YYYYMM comparison as above, but against CommissionPayHeader rows of the selected
        ' seller, giving 1 when that seller already has a payment header created this month or
        ' later.
        statementText += "    CASE WHEN (ISNULL(CAST(CAST(YEAR(dt.MaxCreatedAt) AS VARCHAR(4)) + RIGHT('00' + CAST(MONTH(dt.MaxCreatedAt) AS VARCHAR(2)), 2) AS INT), 200001) >= CAST(CAST(YEAR(GETDATE()) AS VARCHAR(4)) + RIGHT('00' + CAST(MONTH(GETDATE()) AS VARCHAR(2)), 2) AS INT)) THEN 1 ELSE 0 END AS IsProcessed" & vbCrLf
        statementText += "FROM" & vbCrLf
        statementText += "(" & vbCrLf
        statementText += "    SELECT" & vbCrLf
        statementText += "        MAX(CreatedAt) AS MaxCreatedAt" & vbCrLf
        statementText += "    FROM CommissionPayHeader" & vbCrLf
        statementText += "    WHERE" & vbCrLf
        statementText += "        SellerID = @SellerID" & vbCrLf
        statementText += ") dt" & vbCrLf
        ' This is the only parameter added to the dictionary created at the top of the method.
        statementParams.Add(New SqlClient.SqlParameter("@SellerID", SqlDbType.Int), CmbSeller.SelectedValue)
        resultObject = _modelContext.ExecuteScalar(statementText, statementParams, success)
        If Not success Then
            _modelContext.LogException(_modelContext.LastException)
            MessageBox.Show("Erro ao verificar existência de processamento de Pagamento de Comissões para o mês corrente (1)!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If
        If IsNothing(resultObject) Then
            _modelContext.LogException(_modelContext.LastException)
            MessageBox.Show("Erro ao verificar existência de processamento de Pagamento de Comissões para o mês corrente (2)!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If
        ' Only a warning: loading continues so the rows can still be viewed, and resultObject
        ' keeps this 1 or 0 for the check after the grid is bound.
        If resultObject <> 0 Then
            MessageBox.Show("O processamento de Pagamento de Comissões para o mês corrente já foi efetuado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If

        'Build Commissions Payment Statement...
        statementText = String.Empty
        ' The outer SELECT adds the commission terms to each payment-derived row dt, and a UNION
        ' ALL branch further down adds correction rows with the same columns.
        statementText += "SELECT" & vbCrLf
        statementText += "    dt.FormatedDocCode" & vbCrLf
        statementText += "    , dt.CustomerName" & vbCrLf
        statementText += "    , dt.IssueDate" & vbCrLf
        statementText += "    , ISNULL(dt.Amount, 0.0) AS Amount" & vbCrLf
        ' AmountType is 1 for zero or positive amounts and -1 for negative ones; the ORDER BY uses
        ' it to sort within each seller and month.
        statementText += "    , (CASE WHEN ISNULL(dt.Amount, 0.0) >= 0 THEN 1 ELSE -1 END) AS AmountType" & vbCrLf
        ' Percentage, Commission, CommissionID and CTableID each come from a scalar subquery on
        ' the active Commission row for the row's seller, year and month. That row must be unique,
        ' since SQL Server rejects a scalar subquery that returns more than one value.
        statementText += "    , (SELECT comm.Percentage FROM Commission comm WHERE comm.SellerID = dt.SellerID AND comm.Year = dt.Year AND comm.Month = dt.Month AND comm.IsActive = 1) AS Percentage" & vbCrLf
        ' Commission is Amount times Percentage/100, rounded to three decimals; an Amount of 60 at
        ' 5 percent gives 3.000. With no active Commission row the product is NULL and ISNULL
        ' turns it into 0.0.
        statementText += "    , ISNULL(ROUND(CAST(dt.Amount * (SELECT comm.Percentage / 100.0 FROM Commission comm WHERE comm.SellerID = dt.SellerID AND comm.Year = dt.Year AND comm.Month = dt.Month AND comm.IsActive = 1) AS DECIMAL(12,3)), 3), 0.0) AS Commission" & vbCrLf
        statementText += "    , dt.SellerID" & vbCrLf
        statementText += "    , f.Nome AS SellerName" & vbCrLf
        statementText += "    , 0 AS TypeID" & vbCrLf
        statementText += "    , dt.Year" & vbCrLf
        statementText += "    , dt.Month" & vbCrLf
        statementText += "    , (SELECT comm.ID FROM Commission comm WHERE comm.SellerID = dt.SellerID AND comm.Year = dt.Year AND comm.Month = dt.Month AND comm.IsActive = 1) AS CommissionID" & vbCrLf
        statementText += "    , dt.PaymentLineID" & vbCrLf
        statementText += "    , dt.DocumentID" & vbCrLf
        statementText += "    , RefDocumentID" & vbCrLf
        statementText += "    , CONVERT(VARCHAR(32), HashBytes('MD5', (CAST(dt.PaymentLineID AS VARCHAR) + '-' + CAST(dt.DocumentID AS VARCHAR) + '-' + CAST(ISNULL(dt.RefDocumentID, 0) AS VARCHAR))), 2) AS Code" & vbCrLf
        statementText += "    , (SELECT comm.CTableID FROM Commission comm WHERE comm.SellerID = dt.SellerID AND comm.Year = dt.Year AND comm.Month = dt.Month AND comm.IsActive = 1) AS CTableID" & vbCrLf
        statementText += "FROM" & vbCrLf
        statementText += "(" & vbCrLf
        ' The first branch turns each non-annulled payment line from 2020 onward into one row for
        ' an issued, non-annulled document of type 1 or 13 whose issue month is before the current
        ' month, and whose seller exists in Funcionarios.
        statementText += "    SELECT" & vbCrLf
        statementText += "        dcb.DataEmissao AS IssueDate" & vbCrLf
        statementText += "        , dcb.Vendedor AS SellerID" & vbCrLf
        statementText += "        , YEAR(dcb.DataEmissao) AS Year" & vbCrLf
        statementText += "        , MONTH(dcb.DataEmissao) AS Month" & vbCrLf
        statementText += "        , dcb.Codigo AS DocCode" & vbCrLf
        statementText += "        , '(' + dcb.Codigo + ')_(' + pcb.Codigo + ')' AS FormatedDocCode" & vbCrLf
        statementText += "        , dcb.Nome_Cliente AS CustomerName" & vbCrLf
        ' Scales the paid value to the stock-moving part of the document and strips its tax. VPago
        ' times stock gross over GrandTotal, then times stock net over stock gross. Paid 100 on a
        ' total of 200 with stock gross 150 and stock net 120 gives 100*150/200 = 75, then
        ' 75*120/150 = 60. Only types 1 and 13 reach this branch, so the sign factor is always 1
        ' here.
        statementText += "        , (CASE dcb.Tipo_Doc WHEN 11 THEN -1 ELSE 1 END) * CAST(ROUND(   (pln.VPago * (SELECT SUM(Preco_Total + Valor_Iva) FROM Documento_Ln LEFT OUTER JOIN Produtos ON Documento_Ln.Cod_Prod = Produtos.Codigo WHERE Documento_Ln.Codigo = dcb.Codigo_Auto AND ISNULL(Produtos.Move_Stock, 0) = 1) / dcb.GrandTotal)   * (SELECT SUM(Preco_Total) FROM Documento_Ln LEFT OUTER JOIN Produtos ON Documento_Ln.Cod_Prod = Produtos.Codigo WHERE Documento_Ln.Codigo = dcb.Codigo_Auto AND ISNULL(Produtos.Move_Stock, 0) = 1) / (SELECT SUM(Preco_Total + Valor_Iva) FROM Documento_Ln LEFT OUTER JOIN Produtos ON Documento_Ln.Cod_Prod = Produtos.Codigo WHERE Documento_Ln.Codigo = dcb.Codigo_Auto AND ISNULL(Produtos.Move_Stock, 0) = 1), 3) AS DECIMAL(12,3)) AS Amount" & vbCrLf
        statementText += "        , pln.Codigo_Auto AS PaymentLineID" & vbCrLf
        statementText += "        , dcb.Codigo_Auto AS DocumentID" & vbCrLf
        statementText += "        , NULL AS RefDocumentID" & vbCrLf
        statementText += "    FROM Pagamento_Auto_Cli_Ln pln" & vbCrLf
        statementText += "    LEFT OUTER JOIN Pagamento_Auto_Cli_Cb pcb ON pln.Codigo = pcb.Codigo_Auto" & vbCrLf
        statementText += "    LEFT OUTER JOIN Documento_Cb dcb ON pln.Cod_Recibo = dcb.Codigo" & vbCrLf
        statementText += "    LEFT OUTER JOIN Funcionarios func ON dcb.Vendedor = func.Codigo" & vbCrLf
        statementText += "    WHERE" & vbCrLf
        statementText += "        pcb.PaymentStatus <> 'A'" & vbCrLf
        statementText += "        AND YEAR(pcb.Data_Emissao) > 2019" & vbCrLf
        statementText += "        AND dcb.Emitir = 1" & vbCrLf
        statementText += "        AND dcb.InvoiceStatus <> 'A'" & vbCrLf
        statementText += "        AND dcb.Tipo_Doc IN (1, 13)" & vbCrLf
        ' Only months strictly before the current one are taken, using the same YYYYMM integers as
        ' the processed checks.
        statementText += "        AND CAST(CAST(YEAR(dcb.DataEmissao) AS VARCHAR(4)) + RIGHT('00' + CAST(MONTH(dcb.DataEmissao) AS VARCHAR(2)), 2) AS INT) < CAST(CAST(YEAR(GETDATE()) AS VARCHAR(4)) + RIGHT('00' + CAST(MONTH(GETDATE()) AS VARCHAR(2)), 2) AS INT)" & vbCrLf
        statementText += "        AND dcb.Vendedor IS NOT NULL" & vbCrLf
        statementText += "        AND func.Codigo IS NOT NULL" & vbCrLf
        ' The second branch handles type 11 documents line by line, so each line can take the
        ' year, month and reference from its own DocumentExport match.
        statementText += "    UNION ALL" & vbCrLf
        statementText += "    SELECT" & vbCrLf
        statementText += "        dt1.IssueDate AS IssueDate" & vbCrLf
        statementText += "        , dt1.SellerID" & vbCrLf
        statementText += "        , dt1.Year" & vbCrLf
        statementText += "        , dt1.Month" & vbCrLf
        statementText += "        , dt1.DocCode" & vbCrLf
        statementText += "        , dt1.FormatedDocCode" & vbCrLf
        statementText += "        , dt1.CustomerName" & vbCrLf
        statementText += "        , SUM(dt1.Amount) AS Amount" & vbCrLf
        statementText += "        , dt1.PaymentLineID" & vbCrLf
        statementText += "        , dt1.DocumentID" & vbCrLf
        statementText += "        , dt1.RefDocumentID" & vbCrLf
        statementText += "    FROM" & vbCrLf
        statementText += "    (" & vbCrLf
        statementText += "        SELECT" & vbCrLf
        statementText += "            dcb.DataEmissao AS IssueDate" & vbCrLf
        statementText += "            , dcb.Vendedor AS SellerID" & vbCrLf
        ' The month used for commission is the issue date of the exported reference when one
        ' exists, otherwise the document's own issue date.
        statementText += "            , YEAR(ISNULL(de.SIssuedDate, dcb.DataEmissao)) AS Year" & vbCrLf
        statementText += "            , MONTH(ISNULL(de.SIssuedDate, dcb.DataEmissao)) AS Month" & vbCrLf
        statementText += "            , dcb.Codigo AS DocCode" & vbCrLf
        ' With a DocumentExport match the code reads '(SCode)_(document)_(payment)'; without one
        ' the concatenation yields NULL and the fallback gives '(document)_(payment)'.
        statementText += "            , ISNULL(('(' + de.SCode + ')_(' + dcb.Codigo + ')'), '(' + dcb.Codigo) + ')_(' + pcb.Codigo + ')' AS FormatedDocCode" & vbCrLf
        statementText += "            , dcb.Nome_Cliente AS CustomerName" & vbCrLf
        ' Type 11 lines are negated, so they reduce the seller's total.
        statementText += "            , (CASE dcb.Tipo_Doc WHEN 11 THEN -1 ELSE 1 END) * dln.Preco_Total AS Amount" & vbCrLf
        statementText += "            , pln.Codigo_Auto AS PaymentLineID" & vbCrLf
        statementText += "            , dcb.Codigo_Auto AS DocumentID" & vbCrLf
        statementText += "            , de.SID AS RefDocumentID" & vbCrLf
        statementText += "        FROM Pagamento_Auto_Cli_Ln pln" & vbCrLf
        statementText += "        LEFT OUTER JOIN Pagamento_Auto_Cli_Cb pcb ON pln.Codigo = pcb.Codigo_Auto" & vbCrLf
        statementText += "        LEFT OUTER JOIN Documento_Cb dcb ON pln.Cod_Recibo = dcb.Codigo" & vbCrLf
        statementText += "        LEFT OUTER JOIN Documento_Ln dln ON dcb.Codigo_Auto = dln.Codigo" & vbCrLf
        statementText += "        LEFT OUTER JOIN Funcionarios func ON dcb.Vendedor = func.Codigo" & vbCrLf
        ' A line can match several DocumentExport rows of type 1 or 13, and each match becomes its
        ' own row with its own RefDocumentID.
        statementText += "        LEFT OUTER JOIN DocumentExport de ON dln.Codigo_Auto = de.DLineId AND de.STypeId IN (1, 13)" & vbCrLf
        statementText += "        WHERE" & vbCrLf
        statementText += "            pcb.PaymentStatus <> 'A'" & vbCrLf
        statementText += "            AND YEAR(pcb.Data_Emissao) > 2019" & vbCrLf
        statementText += "            AND dcb.Emitir = 1" & vbCrLf
        statementText += "            AND dcb.InvoiceStatus <> 'A'" & vbCrLf
        statementText += "            AND dcb.Tipo_Doc IN (11)" & vbCrLf
        statementText += "            AND CAST(CAST(YEAR(ISNULL(de.SIssuedDate, dcb.DataEmissao)) AS VARCHAR(4)) + RIGHT('00' + CAST(MONTH(ISNULL(de.SIssuedDate, dcb.DataEmissao)) AS VARCHAR(2)), 2) AS INT) < CAST(CAST(YEAR(GETDATE()) AS VARCHAR(4)) + RIGHT('00' + CAST(MONTH(GETDATE()) AS VARCHAR(2)), 2) AS INT)" & vbCrLf
        statementText += "            AND dcb.Vendedor IS NOT NULL" & vbCrLf
        statementText += "            AND func.Codigo IS NOT NULL" & vbCrLf
        statementText += "    ) dt1" & vbCrLf
        ' Grouping on every column except Amount sums the negated line totals into one row per
        ' payment line, document and reference.
        statementText += "    GROUP BY" & vbCrLf
        statementText += "        dt1.IssueDate" & vbCrLf
        statementText += "        , dt1.SellerID" & vbCrLf
        statementText += "        , dt1.Year" & vbCrLf
        statementText += "        , dt1.Month" & vbCrLf
        statementText += "        , dt1.DocCode" & vbCrLf
        statementText += "        , dt1.FormatedDocCode" & vbCrLf
        statementText += "        , dt1.CustomerName" & vbCrLf
        statementText += "        , dt1.PaymentLineID" & vbCrLf
        statementText += "        , dt1.DocumentID" & vbCrLf
        statementText += "        , dt1.RefDocumentID" & vbCrLf
        statementText += ") dt" & vbCrLf
        ' The seller name is joined after the union so both branches get it the same way.
        statementText += "LEFT OUTER JOIN Funcionarios f ON dt.SellerID = f.Codigo" & vbCrLf
        statementText += "WHERE" & vbCrLf
        statementText += "    1 = 1" & vbCrLf
        ' Drops payment rows whose document code appears as the SCode of an exported type 11
        ' document dated after 2018 and before the current month. That SCode must have been
        ' settled by a non-annulled payment, and the type 11 document's own code must not appear
        ' on any payment line.
        statementText += "    AND dt.DocCode NOT IN" & vbCrLf
        statementText += "    (" & vbCrLf
        statementText += "        SELECT DISTINCT" & vbCrLf
        statementText += "            de.SCode" & vbCrLf
        statementText += "        FROM Documento_Cb dcb" & vbCrLf
        statementText += "        LEFT OUTER JOIN DocumentExport de ON dcb.Codigo_Auto = de.DId AND de.STypeId IN (1, 13)" & vbCrLf
        statementText += "        LEFT OUTER JOIN Funcionarios func ON dcb.Vendedor = func.Codigo" & vbCrLf
        statementText += "        WHERE" & vbCrLf
        statementText += "            dcb.Emitir = 1" & vbCrLf
        statementText += "            AND dcb.InvoiceStatus <> 'A'" & vbCrLf
        statementText += "            AND dcb.Tipo_Doc = 11" & vbCrLf
        statementText += "            AND de.DId IS NOT NULL" & vbCrLf
        statementText += "            AND CAST(CAST(YEAR(ISNULL(de.SIssuedDate, dcb.DataEmissao)) AS VARCHAR(4)) + RIGHT('00' + CAST(MONTH(ISNULL(de.SIssuedDate, dcb.DataEmissao)) AS VARCHAR(2)), 2) AS INT) < CAST(CAST(YEAR(GETDATE()) AS VARCHAR(4)) + RIGHT('00' + CAST(MONTH(GETDATE()) AS VARCHAR(2)), 2) AS INT)" & vbCrLf
        statementText += "            AND dcb.Vendedor IS NOT NULL" & vbCrLf
        statementText += "            AND func.Codigo IS NOT NULL" & vbCrLf
        statementText += "            AND de.SCode IN" & vbCrLf
        statementText += "            (" & vbCrLf
        statementText += "                SELECT" & vbCrLf
        statementText += "                    pln.Cod_Recibo" & vbCrLf
        statementText += "                FROM Pagamento_Auto_Cli_Ln pln" & vbCrLf
        statementText += "                LEFT OUTER JOIN Pagamento_Auto_Cli_Cb pcb ON pln.Codigo = pcb.Codigo_Auto" & vbCrLf
        statementText += "                WHERE" & vbCrLf
        statementText += "                    pcb.PaymentStatus <> 'A'" & vbCrLf
        statementText += "            )" & vbCrLf
        statementText += "            AND dcb.Codigo NOT IN" & vbCrLf
        statementText += "            (" & vbCrLf
        statementText += "                SELECT" & vbCrLf
        statementText += "                    pln.Cod_Recibo" & vbCrLf
        statementText += "                FROM Pagamento_Auto_Cli_Ln pln" & vbCrLf
        statementText += "                LEFT OUTER JOIN Pagamento_Auto_Cli_Cb pcb ON pln.Codigo = pcb.Codigo_Auto" & vbCrLf
        statementText += "                WHERE" & vbCrLf
        statementText += "                    pcb.PaymentStatus <> 'A'" & vbCrLf
        statementText += "            )" & vbCrLf
        statementText += "            AND YEAR(dcb.DataEmissao) > 2018" & vbCrLf
        statementText += "            AND YEAR(de.SIssuedDate) > 2018" & vbCrLf
        statementText += "    )" & vbCrLf
        ' Rows whose Code already exists in CommissionPayBody were paid before and are left out,
        ' so reloading never lists the same payment line twice.
        statementText += "    AND CONVERT(VARCHAR(32), HashBytes('MD5', (CAST(dt.PaymentLineID AS VARCHAR) + '-' + CAST(dt.DocumentID AS VARCHAR) + '-' + CAST(ISNULL(dt.RefDocumentID, 0) AS VARCHAR))), 2) NOT IN" & vbCrLf
        statementText += "    (" & vbCrLf
        statementText += "        SELECT" & vbCrLf
        statementText += "            Code" & vbCrLf
        statementText += "        FROM CommissionPayBody" & vbCrLf
        statementText += "    )" & vbCrLf
        ' By this point SelectedValue has passed the numeric and non-zero checks, so a positive
        ' value adds the seller filter to the payment rows.
        If IsNumeric(CmbSeller.SelectedValue) Then
            If CmbSeller.SelectedValue > 0 Then
                ' @SellerID is only added to the new dictionary further down; both filters are
                ' part of one batch, so that single parameter serves them both.
                statementText += "    AND dt.SellerID = @SellerID" & vbCrLf
            End If
        End If
        ' Correction rows (TypeID 1) come from Commission entries with Correction text that have
        ' no TypeID 1 line in CommissionPayBody yet, so each correction is listed until it is
        ' saved.
        statementText += "UNION ALL" & vbCrLf
        statementText += "SELECT" & vbCrLf
        ' Correction rows have no document, so FormatedDocCode is built from the Commission ID and
        ' the Correction text is shown as the customer name.
        statementText += "    '__(FIX).(' + CAST(c.ID AS VARCHAR) + ')' AS FormatedDocCode" & vbCrLf
        statementText += "    , c.Correction AS CustomerName" & vbCrLf
        ' The issue date is the first day of the current month, built as a YYYYMM string followed
        ' by '01' and cast to DATETIME.
        statementText += "    , CAST(LEFT(CAST(YEAR(GETDATE()) AS VARCHAR) + RIGHT('00' + CAST(MONTH(GETDATE()) AS VARCHAR), 2), 6) + '01' AS DATETIME) AS IssueDate" & vbCrLf
        statementText += "    , 0.0 AS Amount" & vbCrLf
        statementText += "    , -1 AS AmountType" & vbCrLf
        statementText += "    , c.Percentage" & vbCrLf
        statementText += "    , ISNULL((SELECT SUM(Amount) * c.Percentage / 100.0 FROM CommissionPayBody WHERE CommissionID = c.ID - 0.001) - (SELECT SUM(Commission) FROM CommissionPayBody WHERE CommissionID = c.ID - 0.001), 0.000) AS Commission" & vbCrLf
        statementText += "    , c.SellerID" & vbCrLf
        statementText += "    , f.Nome AS SellerName" & vbCrLf
        statementText += "    , 1 AS TypeID" & vbCrLf
        statementText += "    , c.Year" & vbCrLf
        statementText += "    , c.Month" & vbCrLf
        statementText += "    , c.ID AS CommissionID" & vbCrLf
        statementText += "    , NULL AS PaymentLineID" & vbCrLf
        statementText += "    , NULL AS DocumentID" & vbCrLf
        statementText += "    , NULL AS RefDocumentID" & vbCrLf
        ' Correction codes are the MD5 of the Commission ID alone, which keeps them apart from the
        ' three-part payment codes.
        statementText += "    , CONVERT(VARCHAR(32), HashBytes('MD5', (CAST(c.ID AS VARCHAR))), 2) AS Code" & vbCrLf
        statementText += "    , c.CTableID" & vbCrLf
        statementText += "FROM Commission c" & vbCrLf
        statementText += "LEFT OUTER JOIN CommissionPayBody cpb ON c.ID = cpb.CommissionID AND cpb.TypeID = 1" & vbCrLf
        statementText += "LEFT OUTER JOIN Funcionarios f ON c.SellerID = f.Codigo" & vbCrLf
        statementText += "WHERE" & vbCrLf
        statementText += "    cpb.CommissionID IS NULL" & vbCrLf
        statementText += "    AND c.Correction IS NOT NULL" & vbCrLf
        ' Replacing the dictionary drops the earlier @SellerID entry before the main query is
        ' sent.
        statementParams = New Dictionary(Of SqlClient.SqlParameter, Object)()
        If IsNumeric(CmbSeller.SelectedValue) Then
            If CmbSeller.SelectedValue > 0 Then
                statementText += "    AND c.SellerID = @SellerID" & vbCrLf
                ' The same two checks guard both filters and this parameter, so @SellerID is
                ' always supplied whenever the SQL refers to it.
                statementParams.Add(New SqlClient.SqlParameter("@SellerID", SqlDbType.Int), CmbSeller.SelectedValue)
            End If
        End If
        ' Sorting by seller, year and month and then AmountType DESC places each month's positive
        ' amounts ahead of negative amounts and correction rows, and within each group by issue
        ' date.
        statementText += "ORDER BY" & vbCrLf
        statementText += "    SellerID" & vbCrLf
        statementText += "    , Year" & vbCrLf
        statementText += "    , Month" & vbCrLf
        statementText += "    , AmountType DESC" & vbCrLf
        statementText += "    , IssueDate" & vbCrLf
        ' ExecuteReader returns the full result as a DataTable that the grid binds to directly.
        resultTable = _modelContext.ExecuteReader(statementText, statementParams, success)
        If Not success Then
            _modelContext.LogException(_modelContext.LastException)
            MessageBox.Show("Erro ao carregar Documentos para Pagamento de Comissões!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If

        'Prepare Datagridview...
        DgvData.DataSource = resultTable
        ' Binding can leave the first row selected; clearing it makes sure no row is marked before
        ' the selection logic below runs.
        DgvData.ClearSelection()
        DgvData.Focus()

        'Validate Loading New Commissions Data...
        If resultObject = 1 Then
            Return True
        End If

        'Update Datagridview Selection...
        If Not _UpdateCommissionsPaymentDataGridSelection() Then
            Return False
        End If
        ' Multi-selection and the save button become available only on this full path, after the
        ' seller check and the selection update have both succeeded.
        DgvData.MultiSelect = True

        'Show Save Button...
        BtnCommissionsPaymentSave.Visible = True

        Return True

    End Function

#End Region

#End Region

End Class
