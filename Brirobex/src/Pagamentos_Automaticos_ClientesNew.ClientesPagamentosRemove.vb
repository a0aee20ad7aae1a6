' Supports a form for finding clients, listing automatic client payments and voiding the loaded
' payment, all through the shared _modelContext. LoadClientes and LoadPagamentos build
' parameterised LIKE searches and return a DataTable, or Nothing after logging the context's last
' exception. LoadCliente returns a client only when both its manual code and name hold text.
' RemoveFormData voids _pagamentoAutoCliCb in one transaction: it checks each line in
' _pagamentoAutoCliLnList for commission payments and impairment reversals, reopens each paid
' document, sets the header status to "A", builds the ATCUD/QR data, and then commits. Every
' failure rolls back and returns, and the toolbar is re-enabled on every exit.
Imports BrirobexComponents
Imports System.Data.SqlClient
Imports System.Collections.Generic
Imports System.Windows.Forms
Imports System.Data
Imports Brirobex.Model

Partial Public Class Pagamentos_Automaticos_ClientesNew
    Inherits DevComponents.DotNetBar.Office2007Form

    ''' <summary>
    ''' Matches clients whose Codigo_Manual or Nome_Cliente contains the text, ordered by Codigo.
    ''' The same text is bound to both parameters, so "23" returns a client with code "A123" as well
    ''' as one whose name contains "23".
    ''' </summary>
    Private Function LoadClientes(text As String) As DataTable

        Dim sqlParameters As New Dictionary(Of SqlParameter, Object)
        ' The table object is built with no key and serves only for its table name and column
        ' metadata, so Init runs before those are read.
        Dim ttClientes As New Brirobex.Model.ClientesTable(_modelContext, Nothing, Nothing)
        ttClientes.Init()

        ' The wildcards are joined in SQL around the parameters, so the user text is never spliced
        ' into the command. Any % or _ it contains still acts as a LIKE wildcard, and empty text
        ' matches every non-null value.
        Dim sqlCommand As String = "SELECT Codigo, Codigo_Manual, Nome_Cliente FROM " & ttClientes.TableName & " WHERE Codigo_Manual LIKE '%' + @Codigo_Manual + '%' OR Nome_Cliente LIKE '%' + @Nome_Cliente + '%' ORDER BY Codigo ASC"

        ' Parameter type and size come from the model's column definitions rather than fixed
        ' values.
        sqlParameters.Add(New SqlParameter("@Codigo_Manual", ttClientes.GetDBType(ttClientes.GetPropertyType("Codigo_Manual")), ttClientes.TableFieldTextSizes("Codigo_Manual")), text)
        sqlParameters.Add(New SqlParameter("@Nome_Cliente", ttClientes.GetDBType(ttClientes.GetPropertyType("Nome_Cliente")), ttClientes.TableFieldTextSizes("Nome_Cliente")), text)

        Dim queryResult As Boolean
        ' Success comes back through queryResult, not through the returned table, so the flag
        ' decides between returning the rows and logging.
        Dim ret As DataTable = _modelContext.ExecuteReader(sqlCommand, sqlParameters, queryResult)
        If queryResult = True Then
            Return ret
        Else
            _modelContext.LogException(_modelContext.LastException)
            Return Nothing
        End If

    End Function

    ''' <summary>
    ''' Returns Nothing when the row cannot be read or when the manual code or name is missing or
    ''' blank. Callers therefore get a client only when both fields have text.
    ''' </summary>
    Private Function LoadCliente(id As Int64) As ClientesTable

        Dim ttCliente As New ClientesTable(_modelContext, id, Nothing)
        If ttCliente.Refresh() = False Then
            Return Nothing
        End If

        ' The Nothing checks come before Trim, because Trim on Nothing would throw.
        If IsNothing(ttCliente.Codigo_Manual) Then
            Return Nothing
        End If
        ' Whitespace-only values count as empty: "   " trims to length 0 and is rejected.
        If ttCliente.Codigo_Manual.Trim.Length = 0 Then
            Return Nothing
        End If
        If IsNothing(ttCliente.Nome_Cliente) Then
            Return Nothing
        End If
        If ttCliente.Nome_Cliente.Trim.Length = 0 Then
            Return Nothing
        End If

        Return ttCliente

    End Function

    ''' <summary>
    ''' Lists payment headers emitted in the given year, and in the given month when month is
    ''' neither Nothing nor 0. Rows are filtered by text on Codigo or Nome_Cliente, newest
    ''' Codigo_Auto first.
    ''' </summary>
    Private Function LoadPagamentos(text As String, Optional year As Integer? = Nothing, Optional month As Integer? = Nothing) As DataTable

        Dim sqlParameters As New Dictionary(Of SqlParameter, Object)
        Dim ttClientes As New Brirobex.Model.ClientesTable(_modelContext, Nothing, Nothing)
        Dim ttPagamentoAutoCliCb As New Brirobex.Model.PagamentoAutoCliCbTable(_modelContext, Nothing, Nothing)
        ttClientes.Init()
        ttPagamentoAutoCliCb.Init()

        ' The inner query takes the first flag equal to 1 in the order Numerario N, Cheque C,
        ' Transferencia T, Letras L, Debito D, ENCCONTAS E, PgPConta P, Multibanco M, else O. A
        ' row with both Cheque and Multibanco set therefore gets 'C'. The left join keeps payments
        ' with no matching client, and no client column is selected.
        Dim sqlCommand As String = "SELECT p.Codigo, p.Tipo, p.Cod_Cliente AS Cod_Cliente, p.Nome_Cliente, p.Data_Emissao, p.Desconto, p.GrandTotal, p.PaymentStatus, p.Codigo_Auto " &
            "FROM (SELECT Codigo, CAST(Cod_Cliente AS INT) AS Cod_Cliente, Nome_Cliente, Data_Emissao, Desconto, GrandTotal, PaymentStatus, Codigo_Auto, " &
            "CASE WHEN Numerario = 1 THEN 'N' Else Case When Cheque = 1 Then 'C' " &
            "ELSE CASE WHEN Transferencia = 1 THEN 'T' " &
            "ELSE CASE WHEN Letras = 1 THEN 'L' " &
            "ELSE CASE WHEN Debito = 1 THEN 'D' " &
            "ELSE CASE WHEN ENCCONTAS = 1 THEN 'E' " &
            "ELSE CASE WHEN PgPConta = 1 THEN 'P' " &
            "ELSE CASE WHEN Multibanco = 1 THEN 'M' ELSE 'O' END END END END END END END END AS 'Tipo' FROM " & ttPagamentoAutoCliCb.TableName & " WHERE " &
            "YEAR(Data_Emissao) = @Data_Emissao_Year" & (If(month Is Nothing OrElse month = 0, "", " AND MONTH(Data_Emissao) = @Data_Emissao_Month")) & ") p LEFT OUTER JOIN clientes c " &
            "ON p.Cod_Cliente = c.Codigo_Manual WHERE (p.Codigo LIKE '%' + @Codigo + '%' OR p.Nome_Cliente LIKE '%' + @Nome_Cliente + '%') " &
            "ORDER BY p.Codigo_Auto DESC"

        ' Both search parameters take their size from the payment table's own columns, not the
        ' clients table.
        sqlParameters.Add(New SqlParameter("@Codigo", ttPagamentoAutoCliCb.GetDBType(ttPagamentoAutoCliCb.GetPropertyType("Codigo")), ttPagamentoAutoCliCb.TableFieldTextSizes("Codigo")), text)
        sqlParameters.Add(New SqlParameter("@Nome_Cliente", ttPagamentoAutoCliCb.GetDBType(ttPagamentoAutoCliCb.GetPropertyType("Nome_Cliente")), ttPagamentoAutoCliCb.TableFieldTextSizes("Nome_Cliente")), text)

        If IsNothing(year) = False Then
            sqlParameters.Add(New SqlParameter("@Data_Emissao_Year", SqlDbType.Int), year)
        End If

        ' When month is 0 the parameter is still added, but the query text has no month condition,
        ' so it has no effect.
        If IsNothing(month) = False Then
            sqlParameters.Add(New SqlParameter("@Data_Emissao_Month", SqlDbType.Int), month)
        End If

        Dim queryResult As Boolean
        ' Same success-flag handling as LoadClientes.
        Dim ret As DataTable = _modelContext.ExecuteReader(sqlCommand, sqlParameters, queryResult)
        If queryResult = True Then
            Return ret
        Else
            _modelContext.LogException(_modelContext.LastException)
            Return Nothing
        End If

    End Function

    ''' <summary>
    ''' Each line is checked and its paid document updated before the header changes. Any failed
    ''' check or write rolls back the whole transaction, so earlier lines' document updates are
    ''' undone too.
    ''' </summary>
    Private Sub RemoveFormData()

        If IsNothing(_pagamentoAutoCliCb) Then
            BrirobexComponents.MessageBox.Show("Não existe pagamento para anular!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If

        ' Any answer other than Yes returns before the toolbar or the data is touched.
        If BrirobexComponents.MessageBox.Show("Deseja anular o pagamento seleccionado?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.Yes Then Return

        ' The toolbar is disabled while the void runs and is enabled again when it ends, whatever
        ' the outcome.
        TstPagamentos.Enabled = False
        Try

        ' When the transaction cannot start, nothing changes and no message is shown; Finally
        ' still re-enables the toolbar.
        If BeginTransaction() = True Then

            ' Each line settled one document, identified by Cod_Recibo, and carries the paid and
            ' discount amounts that are given back to it.
            For Each ttPagamentoAutoCliLn As PagamentoAutoCliLnTable In _pagamentoAutoCliLnList.Values

                Dim sqlCommand As String
                Dim sqlParameters As Dictionary(Of SqlParameter, Object)

                Dim querySucceeded As Boolean
                Dim scalarResult As Object

                sqlCommand = String.Empty
                sqlParameters = New Dictionary(Of SqlParameter, Object)
                querySucceeded = False
                scalarResult = Nothing

                ' Counts commission payment rows that reference this line's Codigo_Auto. A count
                ' above zero means a commission was already paid on the line, which blocks the
                ' void.
                sqlCommand += "SELECT" & vbNewLine
                sqlCommand += "    COUNT(*)" & vbNewLine
                sqlCommand += "FROM CommissionPayBody cb" & vbNewLine
                sqlCommand += "WHERE" & vbNewLine
                sqlCommand += "    PaymentLineID = @PaymentLineID" & vbNewLine

                sqlParameters = New Dictionary(Of SqlParameter, Object)
                sqlParameters.Add(New SqlParameter("@PaymentLineID", SqlDbType.Int), ttPagamentoAutoCliLn.Codigo_Auto)

                scalarResult = _modelContext.ExecuteScalar(sqlCommand, sqlParameters, querySucceeded)
                If querySucceeded = False Then
                    RollbackTransaction()
                    Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & "ERRO" & " - " & "Erro ao contar de Registo de Pagamento de Comissões!")
                    BrirobexComponents.MessageBox.Show("Erro ao contar de Registo de Pagamento de Comissões!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Return
                End If

                ' The count is converted with CInt only after this check, so a non-numeric scalar
                ' is treated as a failed query instead of raising a conversion error.
                If Not IsNumeric(scalarResult) Then 'Garantia adicional de segurança de retorno!
                    RollbackTransaction()
                    Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & "ERRO" & " - " & "Erro ao contar de Registo de Pagamento de Comissões!")
                    BrirobexComponents.MessageBox.Show("Erro ao contar de Registo de Pagamento de Comissões!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Return
                End If

                If CInt(scalarResult) > 0 Then
                    RollbackTransaction()
                    BrirobexComponents.MessageBox.Show("Já foi paga uma comissão sobre este pagamento. Não é possível anular pagamento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Return
                End If

                sqlCommand = String.Empty
                sqlParameters = New Dictionary(Of SqlParameter, Object)
                querySucceeded = False
                scalarResult = Nothing

                ' Counts impairment rows whose RDocID is the payment header's Codigo_Auto, bound
                ' as BigInt. Any such row means an impairment reversal came from this payment,
                ' which blocks the void.
                sqlCommand += "SELECT" & vbNewLine
                sqlCommand += "    COUNT(*)" & vbNewLine
                sqlCommand += "FROM ImpairmentBody ib" & vbNewLine
                sqlCommand += "WHERE" & vbNewLine
                sqlCommand += "    ib.RDocID = @PaymentID" & vbNewLine

                sqlParameters = New Dictionary(Of SqlParameter, Object)
                sqlParameters.Add(New SqlParameter("@PaymentID", SqlDbType.BigInt), _pagamentoAutoCliCb.Codigo_Auto)

                scalarResult = _modelContext.ExecuteScalar(sqlCommand, sqlParameters, querySucceeded)
                If querySucceeded = False Then
                    RollbackTransaction()
                    Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & "ERRO" & " - " & "Erro ao contar de Registo de Reversões de Imparidades!")
                    BrirobexComponents.MessageBox.Show("Erro ao contar de Registo de Reversões de Imparidades!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Return
                End If

                If Not IsNumeric(scalarResult) Then 'Garantia adicional de segurança de retorno!
                    RollbackTransaction()
                    Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & "ERRO" & " - " & "Erro ao contar de Registo de Reversões de Imparidades!")
                    BrirobexComponents.MessageBox.Show("Erro ao contar de Registo de Reversões de Imparidades!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Return
                End If

                If CInt(scalarResult) > 0 Then
                    RollbackTransaction()
                    BrirobexComponents.MessageBox.Show("Já foi registada uma reversão de imparidade proveniente deste pagamento. Não é possível anular pagamento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Return
                End If

                ' Loads the paid document by the line's Cod_Recibo and passes no key in the second
                ' argument.
                Dim ttDocumentoCb As New DocumentoCbTable(_modelContext, Nothing, ttPagamentoAutoCliLn.Cod_Recibo)

                If ttDocumentoCb.Refresh() = False Then
                    RollbackTransaction()
                    Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & "ERRO" & " - " & "Erro ao ler documento pago!")
                    BrirobexComponents.MessageBox.Show("Erro ao ler documento pago!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Return
                End If

                ' Reopens the document: the payment link, date and payer are cleared, and the
                ' absolute paid and discount amounts are added back to VPendente. With VPendente
                ' 0, VPago -80 and VDesconto 20, the new pending value is 0 + 80 + 20 = 100,
                ' whatever the sign of the stored amounts.
                ttDocumentoCb.CodPagamento = Nothing
                ttDocumentoCb.DataPago = Nothing
                ttDocumentoCb.PagoPor = Nothing
                ttDocumentoCb.VPendente = ttDocumentoCb.VPendente + Math.Abs(ttPagamentoAutoCliLn.VPago.Value) + Math.Abs(ttPagamentoAutoCliLn.VDesconto.Value)
                ttDocumentoCb.Liquidado = False

                ' Only the listed columns are written, so other fields of the document stay as
                ' read.
                If ttDocumentoCb.Save("CodPagamento", "DataPago", "PagoPor", "VPendente", "Liquidado") = False Then
                    RollbackTransaction()
                    Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & "ERRO" & " - " & "Erro ao atualizar documento pago!")
                    BrirobexComponents.MessageBox.Show("Erro ao atualizar documento pago!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Return
                End If

            Next

            ' The payment's identifier is captured before the status change so it can be named in
            ' the success log.
            Dim pagamentoText As String = _pagamentoAutoCliCb.EntityId2
            ' Voiding is a status change, not a delete: the status becomes "A", the date comes
            ' from GetDate, the reason is cleared, and the source is the logged-in user's label
            ' text.
            _pagamentoAutoCliCb.PaymentStatus = "A"
            _pagamentoAutoCliCb.PaymentStatusDate = _pagamentoAutoCliCb.GetDate()
            _pagamentoAutoCliCb.PaymentStatusReason = Nothing
            _pagamentoAutoCliCb.PaymentStatusSourceID = Principal.lblUser.Text
            If _pagamentoAutoCliCb.Save("PaymentStatus", "PaymentStatusDate", "PaymentStatusReason", "PaymentStatusSourceID") = False Then
                RollbackTransaction()
                Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & "ERRO" & " - " & "Erro ao atualizar documento pago!")
                BrirobexComponents.MessageBox.Show("Erro ao atualizar estado do pagamento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return
            End If

            'ATCUD e QR Code / Text
            Dim ttAtQrCode As AtQrCode
            ' The ATCUD/QR data is built from the header after its status change. A non-empty
            ' ErrorMessage aborts, and the transaction is rolled back through the model context.
            ttAtQrCode = New AtQrCode(Nothing, _pagamentoAutoCliCb)
            If ttAtQrCode.ErrorMessage.Length > 0 Then
                _modelContext.RollbackTransaction()
                Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & "ERRO" & " - " & "Erro na Criação de QRCode: " & ttAtQrCode.ErrorMessage & ". Pagamento não gravado!")
                BrirobexComponents.MessageBox.Show("Erro na Criação de QRCode: " & ttAtQrCode.ErrorMessage & ". Pagamento não gravado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return
            End If

            'Save a copy of the Message Text and Bytes to the Database.
            If ttAtQrCode.SaveMessageTextAndBytesToDatabase = False Then
                _modelContext.RollbackTransaction()
                Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & "ERRO" & " - " & "Erro na Criação de QRCode: " & ttAtQrCode.ErrorMessage & ". Pagamento não gravado!")
                BrirobexComponents.MessageBox.Show("Erro na Criação de QRCode: " & ttAtQrCode.ErrorMessage & ". Pagamento não gravado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return
            End If

            ' The log entry, the message and the return to Master mode happen only after a
            ' successful commit; a failed commit shows nothing.
            If CommitTransaction() = True Then
                Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & "ANULADO" & " - " & "Pagamento " & pagamentoText & " Anulado!")
                BrirobexComponents.MessageBox.Show("Pagamento Anulado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                ChangeFormMode(FormModeEnum.Master, Nothing)
                TstPagamentos.Enabled = True
            End If

        End If
        Finally
            ' Runs on every exit from the Try, including each early Return and any exception, so
            ' the toolbar never stays disabled.
            TstPagamentos.Enabled = True
        End Try

    End Sub

End Class
