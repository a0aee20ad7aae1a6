' Pays a seller's selected commission rows and previews two commission reports.
' _PaySellerCommissions checks the grid selection, then inside one _modelContext transaction
' writes a CommissionPayHeader, one CommissionPayBody row per selected DgvData row, and an UPDATE
' that totals the bodies into the header before committing. Every failure after the transaction
' opens rolls back and returns False. Each print method loads a .frx template from the configured
' reports folder and points all its connections at the application connection string. It then
' builds a SELECT filtered by CmbSeller, CmbYear and CmbMonth, installs it as the "DataTable"
' command and shows the preview.
Imports System.Data.SqlClient
Imports Brirobex.Model
Imports QRCoder
Imports System.Drawing.Imaging
Imports Microsoft.Reporting.WinForms

Partial Public Class FrmSellerCommissions
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only None is numbered explicitly, so the rest count up in declaration order from 1
    ''' (SalesQuery) to 11 (CommissionGenerate); inserting or reordering members shifts the numbers
    ''' of those that follow.
    ''' </summary>
    Public Enum FormModeEnum
        None = 0
        SalesQuery
        CommissionsPaymentQuery
        DocumentSellerCheck
        CreditNotesPaymentCheck
        SalesProcessor
        CommissionsPayment
        Selection
        ManageCommissions
        [Default]
        Consult
        CommissionGenerate
    End Enum

    ''' <summary>
    ''' Returns True only after the commit succeeds. The checks before BeginTransaction touch no
    ''' data, so they return False without a rollback; every exit after it rolls back first.
    ''' </summary>
    Private Function _PaySellerCommissions() As Boolean
        Dim sSql As String = String.Empty
        Dim cmdParams As New Dictionary(Of SqlParameter, Object)
        Dim bIsInBD As Boolean = False
        Dim iNumberOfRows As Integer = 0
        Dim oResult As Object = Nothing

        Dim iHeaderID As Integer = 0

        ' _sellerSelectedTotal is computed outside this method; zero or a negative total stops the
        ' payment before any grid or database work.
        If _sellerSelectedTotal <= 0 Then
            BrirobexComponents.MessageBox.Show("O valor a pagamento tem que ser superior a zero!", Application.ProductName,
                            MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If

        iNumberOfRows = DgvData.Rows.GetRowCount(DataGridViewElementStates.Selected)

        If iNumberOfRows < 1 Then
            BrirobexComponents.MessageBox.Show("Não existem comissões selecionadas para pagamento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If

        iNumberOfRows = DgvData.Rows.GetRowCount(DataGridViewElementStates.Selected)

        ' A single selected row needs explicit confirmation; answering No exits before a
        ' transaction exists.
        If iNumberOfRows = 1 Then
            If BrirobexComponents.MessageBox.Show("Selecionou apenas uma linha para pagamento! Confirma a seleção?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                Return False
            End If
        End If

        ' The duplicate checks, header insert, body inserts and header update all run inside this
        ' transaction, so a failure at any step leaves no partial payment behind.
        If Not _modelContext.BeginTransaction() Then
            BrirobexComponents.MessageBox.Show("Erro ao iniciar transação para Pagamento de Comissões a Vendedor!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If

        '# Check for duplicate entries
        sSql = "SELECT COUNT(*) FROM CommissionPayHeader WHERE ID = (SELECT CAST(CAST(YEAR(GETDATE()) AS VARCHAR(4)) + RIGHT('00' + CAST(MONTH(GETDATE()) AS VARCHAR(2)), 2) + RIGHT('0000' + CAST(@SellerID AS VARCHAR(4)), 4) AS INT))" & vbNewLine
        cmdParams = New Dictionary(Of SqlParameter, Object)
        cmdParams.Add(New SqlParameter("@SellerID", SqlDbType.Int), CmbSeller.SelectedValue)
        ' After the call, the code reads bIsInBD as the success flag; when it is False, the
        ' exception is taken from LastException.
        oResult = _modelContext.ExecuteScalar(sSql, cmdParams, bIsInBD)
        If Not bIsInBD Then
            _modelContext.LogException(_modelContext.LastException)
            _modelContext.RollbackTransaction()
            BrirobexComponents.MessageBox.Show("Erro ao verificar duplicação de Cabeçalho de Pagamento de Comissões de Vendedor!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If

        ' The count is checked for being numeric before it is compared with 0 on the next test,
        ' because oResult is an untyped Object.
        If Not IsNumeric(oResult) Then
            _modelContext.RollbackTransaction()
            BrirobexComponents.MessageBox.Show("Erro ao verificar duplicação de Cabeçalho de Pagamento de Comissões de Vendedor!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If

        If oResult <> 0 Then
            '# Already processed
            _modelContext.RollbackTransaction()
            BrirobexComponents.MessageBox.Show("As comissões para este vendedor já foram processadas este mês!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If

        '# Header Write
        sSql = String.Empty
        ' The header is inserted with zero totals; the UPDATE after the body loop fills Amount and
        ' Commission from the inserted bodies.
        sSql += "INSERT INTO CommissionPayHeader" & vbNewLine
        sSql += "(" & vbNewLine
        sSql += "    ID, SellerID, Date, Amount, Commission, Correction, Total, IsActive, CreatedAt, CreatedBy, UpdatedAt, UpdatedBy" & vbNewLine
        sSql += ") " & vbNewLine
        sSql += "VALUES" & vbNewLine
        sSql += "(" & vbNewLine
        sSql += "    (SELECT CAST(CAST(YEAR(GETDATE()) AS VARCHAR(4)) + RIGHT('00' + CAST(MONTH(GETDATE()) AS VARCHAR(2)), 2) + RIGHT('0000' + CAST(@SellerID AS VARCHAR(4)), 4) AS INT)) -- ID" & vbNewLine
        sSql += "    , @SellerID -- SellerID" & vbNewLine
        sSql += "    , GETDATE() -- Date" & vbNewLine
        sSql += "    , 0.000 -- Amount" & vbNewLine
        sSql += "    , 0.000 -- Commission" & vbNewLine
        sSql += "    , 0.000 -- Correction" & vbNewLine
        sSql += "    , 0.000 -- Total" & vbNewLine
        sSql += "    , 1 -- IsActive" & vbNewLine
        sSql += "    , GETDATE() -- CreatedAt" & vbNewLine
        sSql += "    , @Username -- CreatedBy" & vbNewLine
        sSql += "    , NULL -- UpdatedAt" & vbNewLine
        sSql += "    , NULL -- UpdatedBy" & vbNewLine
        sSql += ");" & vbNewLine
        ' The trailing SELECT repeats the ID expression, so ExecuteScalar returns the new header
        ' ID rather than a row count. The batch runs in one command, so both expressions read the
        ' same month.
        sSql += "SELECT (SELECT CAST(CAST(YEAR(GETDATE()) AS VARCHAR(4)) + RIGHT('00' + CAST(MONTH(GETDATE()) AS VARCHAR(2)), 2) + RIGHT('0000' + CAST(@SellerID AS VARCHAR(4)), 4) AS INT));" & vbNewLine
        cmdParams = New Dictionary(Of SqlParameter, Object)
        cmdParams.Add(New SqlParameter("@SellerID", SqlDbType.Int), CmbSeller.SelectedValue)
        cmdParams.Add(New SqlParameter("@Username", SqlDbType.NVarChar, 32), Principal.lblUser.Text.Trim)
        oResult = _modelContext.ExecuteScalar(sSql, cmdParams, bIsInBD)
        If Not bIsInBD Then
            _modelContext.LogException(_modelContext.LastException)
            _modelContext.RollbackTransaction()
            BrirobexComponents.MessageBox.Show("Erro ao escrever Cabeçalho de Pagamento de Comissões de Vendedor!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If

        If Not IsNumeric(oResult) Then
            _modelContext.RollbackTransaction()
            BrirobexComponents.MessageBox.Show("Erro ao obter ID de Cabeçalho de Pagamento de Comissões de Vendedor!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If

        ' Narrowing from Object to Integer; the ID fits because an eight-digit year-month-seller
        ' value followed by padding stays under the INT limit for four-digit seller IDs.
        iHeaderID = oResult

        '# Selected Rows Process
        For i As Integer = 0 To iNumberOfRows - 1

            '# Check for duplicate entries
            sSql = "SELECT COUNT(*) FROM CommissionPayBody WHERE Code = @Code" & vbNewLine
            cmdParams = New Dictionary(Of SqlParameter, Object)
            cmdParams.Add(New SqlParameter("@Code", SqlDbType.Char, 32), DgvData.SelectedRows(i).Cells("DgcCode").Value)
            oResult = _modelContext.ExecuteScalar(sSql, cmdParams, bIsInBD)
            If Not bIsInBD Then
                _modelContext.LogException(_modelContext.LastException)
                _modelContext.RollbackTransaction()
                BrirobexComponents.MessageBox.Show("Erro ao verificar duplicação Linha de Corpo de Pagamento de Comissões de Vendedor!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If

            If Not IsNumeric(oResult) Then
                _modelContext.RollbackTransaction()
                BrirobexComponents.MessageBox.Show("Erro ao verificar duplicação de Linha de Corpo de Pagamento de Comissões de Vendedor!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If

            If oResult <> 0 Then
                '# Already processed
                _modelContext.RollbackTransaction()
                BrirobexComponents.MessageBox.Show("A linha com código " + DgvData.SelectedRows(i).Cells("DgcCode").Value + " já foi processada!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If

            '# Body Write
            sSql = String.Empty
            sSql += "INSERT INTO CommissionPayBody" & vbNewLine
            sSql += "(" & vbNewLine
            sSql += "    ID, HeaderID, Code, TypeID, CommissionID, PaymentLineID, DocumentID, RefDocumentID, CTableID, Amount, Percentage, Commission, IsActive, CreatedAt, CreatedBy, UpdatedAt, UpdatedBy" & vbNewLine
            sSql += ")" & vbNewLine
            sSql += "VALUES" & vbNewLine
            sSql += "(" & vbNewLine
            ' The body ID is the header ID, a dot and the row number padded to four digits, read
            ' as DECIMAL(18,4). For header YYYY030057 and the second selected row, the text is
            ' YYYY030057.0002. The padding keeps the IDs distinct for up to 9999 rows.
            sSql += "    (CAST((CAST(@HeaderID AS VARCHAR) + '.' + RIGHT('0000' + CAST(@RowIx AS VARCHAR(4)), 4)) AS DECIMAL(18, 4))) -- ID" & vbNewLine
            sSql += "    , @HeaderID -- HeaderID" & vbNewLine
            sSql += "    , @Code -- Code" & vbNewLine
            sSql += "    , @TypeID -- TypeID" & vbNewLine
            sSql += "    , @CommissionID -- CommissionID" & vbNewLine
            sSql += "    , @PaymentLineID -- PaymentLineID" & vbNewLine
            sSql += "    , @DocumentID -- DocumentID" & vbNewLine
            sSql += "    , @RefDocumentID -- RefDocumentID" & vbNewLine
            sSql += "    , @CTableID -- CTableID" & vbNewLine
            sSql += "    , @Amount -- Amount" & vbNewLine
            sSql += "    , @Percentage -- Percentage" & vbNewLine
            sSql += "    , @Commission -- Commission" & vbNewLine
            sSql += "    , 1 -- IsActive" & vbNewLine
            sSql += "    , GETDATE() -- CreatedAt" & vbNewLine
            sSql += "    , @Username -- CreatedBy" & vbNewLine
            sSql += "    , NULL -- UpdatedAt" & vbNewLine
            sSql += "    , NULL -- UpdatedBy" & vbNewLine
            sSql += ")" & vbNewLine
            cmdParams = New Dictionary(Of SqlParameter, Object)
            ' Every value except the header ID, row number and user name comes from a Dgc-named
            ' column of the current selected row. Those columns must exist in DgvData even if they
            ' are hidden.
            cmdParams.Add(New SqlParameter("@HeaderID", SqlDbType.Int), iHeaderID)
            cmdParams.Add(New SqlParameter("@RowIx", SqlDbType.Int), i + 1)
            cmdParams.Add(New SqlParameter("@CommissionID", SqlDbType.Decimal), DgvData.SelectedRows(i).Cells("DgcCommissionID").Value)
            cmdParams.Add(New SqlParameter("@PaymentLineID", SqlDbType.BigInt), DgvData.SelectedRows(i).Cells("DgcPaymentLineID").Value)
            cmdParams.Add(New SqlParameter("@DocumentID", SqlDbType.BigInt), DgvData.SelectedRows(i).Cells("DgcDocumentID").Value)
            cmdParams.Add(New SqlParameter("@RefDocumentID", SqlDbType.BigInt), DgvData.SelectedRows(i).Cells("DgcRefDocumentID").Value)
            cmdParams.Add(New SqlParameter("@Code", SqlDbType.Char, 32), DgvData.SelectedRows(i).Cells("DgcCode").Value)
            cmdParams.Add(New SqlParameter("@CTableID", SqlDbType.Int), DgvData.SelectedRows(i).Cells("DgcCTableID").Value)
            cmdParams.Add(New SqlParameter("@TypeID", SqlDbType.TinyInt), DgvData.SelectedRows(i).Cells("DgcTypeID").Value)
            cmdParams.Add(New SqlParameter("@Amount", SqlDbType.Decimal), DgvData.SelectedRows(i).Cells("DgcAmount").Value)
            cmdParams.Add(New SqlParameter("@Percentage", SqlDbType.Decimal), DgvData.SelectedRows(i).Cells("DgcPercentage").Value)
            cmdParams.Add(New SqlParameter("@Commission", SqlDbType.Decimal), DgvData.SelectedRows(i).Cells("DgcCommission").Value)
            cmdParams.Add(New SqlParameter("@Username", SqlDbType.NVarChar, 32), Principal.lblUser.Text.Trim)
            ' Success is judged by bIsInBD alone, as in the scalar calls above.
            oResult = _modelContext.ExecuteNonQuery(sSql, cmdParams, bIsInBD)
            If Not bIsInBD Then
                _modelContext.LogException(_modelContext.LastException)
                _modelContext.RollbackTransaction()
                BrirobexComponents.MessageBox.Show("Erro ao escrever Linha de Corpo de Pagamento de Comissões de Vendedor!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If

        Next

        '# Update Body to Header
        sSql = String.Empty
        ' The header's Amount and Commission become the sums over its own body rows. The guard on
        ' the selection count means at least one body exists here. Correction and Total keep the
        ' 0.000 they were inserted with.
        sSql += "UPDATE CommissionPayHeader" & vbNewLine
        sSql += "SET" & vbNewLine
        sSql += "    Amount = (SELECT SUM(Amount) FROM CommissionPayBody WHERE HeaderID = @HeaderID)" & vbNewLine
        sSql += "    , Commission = (SELECT SUM(Commission) FROM CommissionPayBody WHERE HeaderID = @HeaderID)" & vbNewLine
        sSql += "WHERE" & vbNewLine
        sSql += "    ID = @HeaderID" & vbNewLine
        cmdParams = New Dictionary(Of SqlParameter, Object)
        cmdParams.Add(New SqlParameter("@HeaderID", SqlDbType.BigInt), iHeaderID)
        oResult = _modelContext.ExecuteNonQuery(sSql, cmdParams, bIsInBD)
        If Not bIsInBD Then
            _modelContext.LogException(_modelContext.LastException)
            _modelContext.RollbackTransaction()
            BrirobexComponents.MessageBox.Show("Erro ao atualizar Cabeçalho de Pagamento de Comissões de Vendedor!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If

        ' When the commit fails, the code logs the exception and still asks for a rollback so the
        ' context does not keep an open transaction.
        If Not _modelContext.CommitTransaction Then
            _modelContext.LogException(_modelContext.LastException)
            _modelContext.RollbackTransaction()
            BrirobexComponents.MessageBox.Show("Erro ao submeter Transação de Pagamento de Comissões de Vendedor!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If

        '# Success
        Return True
    End Function

    ''' <summary>
    ''' Previews the Commission rows of the selected seller, optionally narrowed by year and month.
    ''' The filter values are appended to the SQL text rather than passed as parameters.
    ''' </summary>
    Private Sub _PrintSalesQueryData()
        Dim sTemplate As String = My.MySettings.Default.Reports.ToString & "\CommissionsSalesQuery.frx"
        Dim oReport As New FastReport.Report
        Dim sSql As String = String.Empty

        '# Load Template
        Try
            ' Any exception while loading or rewiring the template ends up here and is reported as
            ' a missing report file.
            oReport.Load(sTemplate)
            ' Overwrites every connection stored in the template, so the report queries the
            ' database configured for this application whatever the .frx file holds.
            For i As Integer = 0 To oReport.Dictionary.Connections.Count - 1
                oReport.Dictionary.Connections(i).ConnectionString = My.MySettings.Default.BrirobexConnectionString
            Next
        Catch ex As Exception
            ' The log line records user, date, time and form caption before the message is shown;
            ' the report object is disposed before the early exit.
            Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & "ERRO" & " - Ficheiro de relatório não encontrado!")
            BrirobexComponents.MessageBox.Show("Ficheiro de relatório não encontrado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            oReport.Dispose()
            Exit Sub
        End Try

        '# Set Query in Template
        Try
            '# Include Data
            sSql = String.Empty
            sSql += "SELECT" & vbNewLine
            sSql += "    c.ID" & vbNewLine
            sSql += "    , c.SellerID" & vbNewLine
            sSql += "    , f.Nome AS SellerName" & vbNewLine
            sSql += "    , c.Year" & vbNewLine
            sSql += "    , c.Month" & vbNewLine
            sSql += "    , c.Amount" & vbNewLine
            sSql += "    , c.Percentage" & vbNewLine
            sSql += "    , c.Correction" & vbNewLine
            sSql += "    , c.CorrectionAmount" & vbNewLine
            sSql += "    , c.IsActive" & vbNewLine
            sSql += "FROM Commission c" & vbNewLine
            sSql += "LEFT OUTER JOIN Funcionarios f ON c.SellerID = f.Codigo" & vbNewLine
            sSql += "WHERE" & vbNewLine
            ' CLng forces the seller value into a number before it is concatenated into the SQL;
            ' any conversion error is caught by the handler below.
            sSql += "    c.SellerID = " & CLng(CmbSeller.SelectedValue).ToString & vbNewLine
            '  Report Parameters
            oReport.SetParameterValue("ParamSellerName", CmbSeller.Text)
            '   Year
            If IsNumeric(CmbYear.SelectedValue) AndAlso CmbYear.SelectedValue > 0 Then
                sSql += "    AND c.Year = " & CmbYear.SelectedValue.ToString & vbNewLine
                oReport.SetParameterValue("ParamYear", CmbYear.SelectedValue)
            End If
            '   Month
            If IsNumeric(CmbMonth.SelectedValue) AndAlso CmbMonth.SelectedValue > 0 Then
                sSql &= "    AND c.Month = " & CmbMonth.SelectedValue & vbNewLine
                oReport.SetParameterValue("ParamMonth", CmbMonth.SelectedValue)
            End If
            '   Order
            sSql += "ORDER BY c.ID DESC" & vbNewLine
            '   Add to Report
            CType(oReport.GetDataSource("DataTable"), FastReport.Data.TableDataSource).SelectCommand = sSql
        Catch ex As Exception
            Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & "ERRO" & " - Campos do relatório não encontrados!")
            BrirobexComponents.MessageBox.Show("Campos do relatório não encontrados!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            oReport.Dispose()
            Exit Sub
        End Try

        '# Final Settings
        FastReport.Utils.Config.PreviewSettings.Buttons = FastReport.PreviewButtons.Save Or FastReport.PreviewButtons.Print Or FastReport.PreviewButtons.Find Or FastReport.PreviewButtons.Zoom Or
                                                                  FastReport.PreviewButtons.Outline Or FastReport.PreviewButtons.PageSetup Or FastReport.PreviewButtons.Navigator Or
                                                                  FastReport.PreviewButtons.Close Or FastReport.PreviewButtons.Open Or FastReport.PreviewButtons.Email Or
                                                                  FastReport.PreviewButtons.Edit Or FastReport.PreviewButtons.Watermark Or FastReport.PreviewButtons.Design

        '# Show Report
        oReport.Show()
        oReport.Dispose()

    End Sub

    ''' <summary>
    ''' Previews the paid commission lines of the selected seller, joining each body row to its
    ''' header, the seller name, the payment and document codes and the commission correction.
    ''' </summary>
    Private Sub _PrintCommissionsPaymentQueryData()
        Dim sTemplate As String = My.MySettings.Default.Reports.ToString & "\CommissionsPaymentQuery.frx"
        Dim oReport As New FastReport.Report
        Dim sSql As String = String.Empty

        '# Load Template
        Try
            oReport.Load(sTemplate)
            For i As Integer = 0 To oReport.Dictionary.Connections.Count - 1
                oReport.Dictionary.Connections(i).ConnectionString = My.MySettings.Default.BrirobexConnectionString
            Next
        Catch ex As Exception
            Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & "ERRO" & " - Ficheiro de relatório não encontrado!")
            BrirobexComponents.MessageBox.Show("Ficheiro de relatório não encontrado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            oReport.Dispose()
            Exit Sub
        End Try

        '# Set Query in Template
        Try
            '# Include Data
            sSql = String.Empty
            sSql += "SELECT" & vbNewLine
            sSql += "    cb.ID" & vbNewLine
            sSql += "    , ch.SellerID" & vbNewLine
            sSql += "    , f.Nome AS SellerName" & vbNewLine
            sSql += "    , cb.TypeID" & vbNewLine
            ' TypeID 0 shows as an empty type code; any other value shows as 'R'.
            sSql += "    , CASE cb.TypeID WHEN 0 THEN '' ELSE 'R' END AS TypeCode" & vbNewLine
            sSql += "    , cb.CommissionID" & vbNewLine
            sSql += "    , ph.Codigo AS PaymentCode" & vbNewLine
            sSql += "    , dh.Codigo AS DocumentCode" & vbNewLine
            sSql += "    , cb.Amount" & vbNewLine
            sSql += "    , cb.Percentage" & vbNewLine
            sSql += "    , cb.Commission" & vbNewLine
            sSql += "    , c.Correction" & vbNewLine
            sSql += "FROM CommissionPayBody cb" & vbNewLine
            sSql += "LEFT OUTER JOIN CommissionPayHeader ch ON cb.HeaderID = ch.ID" & vbNewLine
            sSql += "LEFT OUTER JOIN Funcionarios f ON ch.SellerID = f.Codigo" & vbNewLine
            ' The payment code is reached in two steps: body to payment line via Codigo_Auto, then
            ' payment line to payment header via the line's Codigo.
            sSql += "LEFT OUTER JOIN Pagamento_Auto_Cli_Ln pl ON cb.PaymentLineID = pl.Codigo_Auto" & vbNewLine
            sSql += "LEFT OUTER JOIN Pagamento_Auto_Cli_Cb ph ON pl.Codigo = ph.Codigo_Auto" & vbNewLine
            sSql += "LEFT OUTER JOIN Documento_Cb dh ON cb.DocumentID = dh.Codigo_Auto" & vbNewLine
            sSql += "LEFT OUTER JOIN Commission c ON cb.CommissionID = c.ID" & vbNewLine
            sSql += "WHERE" & vbNewLine
            ' The outer joins keep body rows with no matching payment, document or commission, but
            ' this filter on ch.SellerID drops any body row without a header.
            sSql += "    ch.SellerID = " & CLng(CmbSeller.SelectedValue).ToString & vbNewLine
            '  Report Parameters
            oReport.SetParameterValue("ParamSellerName", CmbSeller.Text)
            '   Year
            If IsNumeric(CmbYear.SelectedValue) AndAlso CmbYear.SelectedValue > 0 Then
                ' Year and month are read back from the header ID digits written by
                ' _PaySellerCommissions. The first four characters give the year, and characters
                ' five and six give the month. For header YYYY030057, LEFT(...,6) is YYYY03 and
                ' RIGHT(...,2) gives 3.
                sSql += "    AND CAST(LEFT(CAST(cb.HeaderID AS VARCHAR), 4) AS SMALLINT) = " & CmbYear.SelectedValue.ToString & vbNewLine
                oReport.SetParameterValue("ParamYear", CmbYear.SelectedValue)
            End If
            '   Month
            If IsNumeric(CmbMonth.SelectedValue) AndAlso CmbMonth.SelectedValue > 0 Then
                sSql &= "    AND CAST(RIGHT(LEFT(CAST(cb.HeaderID AS VARCHAR), 6), 2) AS TINYINT) = " & CmbMonth.SelectedValue & vbNewLine
                oReport.SetParameterValue("ParamMonth", CmbMonth.SelectedValue)
            End If
            '   Order
            sSql += "ORDER BY cb.ID ASC" & vbNewLine
            '   Add to Report
            CType(oReport.GetDataSource("DataTable"), FastReport.Data.TableDataSource).SelectCommand = sSql
        Catch ex As Exception
            ' As in the sales report, any failure while building or installing the query is
            ' reported as missing report fields, and the report is disposed before exiting.
            Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & "ERRO" & " - Campos do relatório não encontrados!")
            BrirobexComponents.MessageBox.Show("Campos do relatório não encontrados!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            oReport.Dispose()
            Exit Sub
        End Try

        '# Final Settings
        FastReport.Utils.Config.PreviewSettings.Buttons = FastReport.PreviewButtons.Save Or FastReport.PreviewButtons.Print Or FastReport.PreviewButtons.Find Or FastReport.PreviewButtons.Zoom Or
                                                                  FastReport.PreviewButtons.Outline Or FastReport.PreviewButtons.PageSetup Or FastReport.PreviewButtons.Navigator Or
                                                                  FastReport.PreviewButtons.Close Or FastReport.PreviewButtons.Open Or FastReport.PreviewButtons.Email Or
                                                                  FastReport.PreviewButtons.Edit Or FastReport.PreviewButtons.Watermark Or FastReport.PreviewButtons.Design

        '# Show Report
        oReport.Show()
        oReport.Dispose()

    End Sub

End Class
