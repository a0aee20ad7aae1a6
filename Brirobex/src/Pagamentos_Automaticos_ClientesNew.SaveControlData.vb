' Saves the amounts entered in the document grid of this form as payment lines and updates the
' documents they settle. For each grid row, SaveControlData reads and checks the Codigo_Auto,
' Tipo_Doc, VPendente, VPagar, VDesconto and Pagamento cells. It finds the row's document in
' _documentoCbPorLiquidarList, whose keys are the id as a string, and takes the line code and
' payment date from the header _pagamentoAutoCliCb. A row with a discount or a payment writes a
' PagamentoAutoCliLnTable line and then updates selected columns of the document. Any failed read,
' check or save rolls back the _modelContext transaction, writes a log line, shows a message and
' returns False. The three transaction helpers wrap the context's begin, rollback and commit with
' the same log-and-message handling.
Imports Brirobex.Model
Imports MessageBox = BrirobexComponents.MessageBox

Partial Public Class Pagamentos_Automaticos_ClientesNew
    Inherits DevComponents.DotNetBar.Office2007Form

    ''' <summary>
    ''' Returns True when the control is not the document grid, or when every row was validated and,
    ''' where needed, saved. It never begins or commits a transaction itself. On the first failure
    ''' it calls RollbackTransaction, ignores that call's result and returns False at once, so rows
    ''' after the failing one are not processed.
    ''' </summary>
    Private Function SaveControlData(control As Object, Optional parameters As Dictionary(Of String, Object) = Nothing) As Boolean
        ' Only the document grid is handled here, and the match is made by control name. Any other
        ' control falls through to Return True with nothing saved.
        If control.Name = DgvPagamentoDocumentos.Name Then
            ' Cleared before the loop so the list holds only the documents touched by this save.
            ' Each one adds its Codigo followed by ", ", so a non-empty result always ends with
            ' that separator.
            _documentoCbCodigos = ""
            ' Every row is validated, including rows with nothing to pay. Only rows with a
            ' discount above zero or a non-zero payment reach the save block further down.
            For Each row As DataGridViewRow In DgvPagamentoDocumentos.Rows
                Dim docId As Long = 0
                Dim docTipo As Integer = 0
                Dim vPendente As Decimal = 0
                Dim vPagar As Decimal = 0
                Dim vDesconto As Decimal = 0
                Dim vPago As Decimal = 0
                Dim dataPagamento As Date? = Nothing

                ' A cell that cannot convert to Long, such as an empty or non-numeric value,
                ' throws here and aborts the whole save.
                Try
                    docId = CLng(row.Cells("Codigo_Auto").Value)
                Catch ex As Exception
                    RollbackTransaction()
                    ' Every log line in this file follows the pattern "user : date - time @ form
                    ' title - ERRO - message", built from Principal.lblUser and Me.Text.
                    Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Date.Now.ToShortDateString & " - " & Date.Now.ToLongTimeString & " @ " & Me.Text & " - " & "ERRO - Erro ao obter id de documento da linha!")
                    MessageBox.Show("Erro ao obter id de documento da linha!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return False
                End Try

                ' The id must already be a key in the cached document list, because the save block
                ' reads and updates that cached entry rather than loading the document again.
                If Not _documentoCbPorLiquidarList.Keys.Contains(docId.ToString()) Then
                    RollbackTransaction()
                    Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Date.Now.ToShortDateString & " - " & Date.Now.ToLongTimeString & " @ " & Me.Text & " - " & "ERRO - Erro ao obter documento da linha!")
                    MessageBox.Show("Erro ao obter documento da linha!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return False
                End If

                Try
                    docTipo = CInt(row.Cells("Tipo_Doc").Value)
                Catch ex As Exception
                    RollbackTransaction()
                    Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Date.Now.ToShortDateString & " - " & Date.Now.ToLongTimeString & " @ " & Me.Text & " - " & "ERRO - Erro ao obter tipo de documento da linha!")
                    MessageBox.Show("Erro ao obter tipo de documento da linha!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return False
                End Try

                ' Credit-note handling depends on this value. NotaCreditoCliente and
                ' NotaCreditoAdiantamentoCliente are the only types allowed negative amounts, and
                ' they are the only types whose VPagar is made negative.
                Dim tipoDoc As Brirobex.Model.DocumentoCbTable.TipoDocumento

                Try
                    tipoDoc = CType(docTipo, Brirobex.Model.DocumentoCbTable.TipoDocumento)
                Catch ex As Exception
                    RollbackTransaction()
                    Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Date.Now.ToShortDateString & " - " & Date.Now.ToLongTimeString & " @ " & Me.Text & " - " & "ERRO - Erro ao obter tipo válido (#2) de documento da linha!")
                    MessageBox.Show("Erro ao obter tipo válido (#2) de documento da linha!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return False
                End Try

                Try
                    vPendente = CDec(row.Cells("VPendente").Value)
                Catch ex As Exception
                    RollbackTransaction()
                    Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Date.Now.ToShortDateString & " - " & Date.Now.ToLongTimeString & " @ " & Me.Text & " - " & "ERRO - Erro ao obter valor pendente de documento da linha!")
                    MessageBox.Show("Erro ao obter valor pendente de documento da linha!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return False
                End Try

                ' For VPendente, a value below zero is accepted only for the two credit-note
                ' types. Any other type with a negative pending value aborts the save. The value
                ' is only checked here and is not written anywhere afterwards.
                If Not IsNumeric(vPendente) Then
                    RollbackTransaction()
                    Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Date.Now.ToShortDateString & " - " & Date.Now.ToLongTimeString & " @ " & Me.Text & " - " & "ERRO - Erro ao obter valor pendente de documento da linha!")
                    MessageBox.Show("Erro ao obter valor pendente de documento da linha!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return False
                ElseIf vPendente < 0 And tipoDoc <> DocumentoCbTable.TipoDocumento.NotaCreditoCliente And tipoDoc <> DocumentoCbTable.TipoDocumento.NotaCreditoAdiantamentoCliente Then
                    RollbackTransaction()
                    Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Date.Now.ToShortDateString & " - " & Date.Now.ToLongTimeString & " @ " & Me.Text & " - " & "ERRO - Erro ao obter valor pendente válido de documento da linha!")
                    MessageBox.Show("Erro ao obter valor pendente válido de documento da linha!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return False
                End If

                Try
                    ' The sign typed in the cell is discarded here and set again from the document
                    ' type at the next check. An invoice with -30 becomes 30, and a credit note
                    ' with either 30 or -30 becomes -30.
                    vPagar = Math.Abs(row.Cells("VPagar").Value)
                Catch ex As Exception
                    RollbackTransaction()
                    Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Date.Now.ToShortDateString & " - " & Date.Now.ToLongTimeString & " @ " & Me.Text & " - " & "ERRO - Erro ao obter valor a pagar de documento da linha!")
                    MessageBox.Show("Erro ao obter valor a pagar de documento da linha!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return False
                End Try

                If Not IsNumeric(vPagar) Then
                    RollbackTransaction()
                    Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Date.Now.ToShortDateString & " - " & Date.Now.ToLongTimeString & " @ " & Me.Text & " - " & "ERRO - Erro ao obter valor a pagar de documento da linha!")
                    MessageBox.Show("Erro ao obter valor a pagar de documento da linha!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return False
                ElseIf vPagar < 0 Then
                    RollbackTransaction()
                    Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Date.Now.ToShortDateString & " - " & Date.Now.ToLongTimeString & " @ " & Me.Text & " - " & "ERRO - Erro ao obter valor a pagar válido de documento da linha!")
                    MessageBox.Show("Erro ao obter valor a pagar válido de documento da linha!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return False
                End If

                ' After this step vPagar carries the document's direction: it is zero or positive
                ' for ordinary documents and zero or negative for credit notes.
                If tipoDoc = DocumentoCbTable.TipoDocumento.NotaCreditoCliente Or tipoDoc = DocumentoCbTable.TipoDocumento.NotaCreditoAdiantamentoCliente Then
                    vPagar = (-1) * vPagar
                End If

                Try
                    ' The discount is never negated, so it must be zero or more for every document
                    ' type, credit notes included.
                    vDesconto = CDec(row.Cells("VDesconto").Value)
                Catch ex As Exception
                    RollbackTransaction()
                    Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Date.Now.ToShortDateString & " - " & Date.Now.ToLongTimeString & " @ " & Me.Text & " - " & "ERRO - Erro ao obter documento da linha!")
                    MessageBox.Show("Erro ao obter desconto de documento da linha!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return False
                End Try

                If Not IsNumeric(vDesconto) Then
                    RollbackTransaction()
                    Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Date.Now.ToShortDateString & " - " & Date.Now.ToLongTimeString & " @ " & Me.Text & " - " & "ERRO - Erro ao obter desconto de documento da linha!")
                    MessageBox.Show("Erro ao obter desconto de documento da linha!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return False
                ElseIf vDesconto < 0 Then
                    RollbackTransaction()
                    Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Date.Now.ToShortDateString & " - " & Date.Now.ToLongTimeString & " @ " & Me.Text & " - " & "ERRO - Erro ao obter desconto válido de documento da linha!")
                    MessageBox.Show("Erro ao obter desconto válido de documento da linha!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return False
                End If

                Try
                    ' The Pagamento cell holds the amount paid now. As with VPendente, it may be
                    ' negative only for the two credit-note types.
                    vPago = CDec(row.Cells("Pagamento").Value)
                Catch ex As Exception
                    RollbackTransaction()
                    Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Date.Now.ToShortDateString & " - " & Date.Now.ToLongTimeString & " @ " & Me.Text & " - " & "ERRO - Erro ao obter desconto de documento da linha!")
                    MessageBox.Show("Erro ao obter desconto de documento da linha!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return False
                End Try

                If Not IsNumeric(vPago) Then
                    RollbackTransaction()
                    Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Date.Now.ToShortDateString & " - " & Date.Now.ToLongTimeString & " @ " & Me.Text & " - " & "ERRO - Erro ao obter desconto de documento da linha!")
                    MessageBox.Show("Erro ao obter desconto de documento da linha!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return False
                ElseIf vPago < 0 And tipoDoc <> DocumentoCbTable.TipoDocumento.NotaCreditoCliente And tipoDoc <> DocumentoCbTable.TipoDocumento.NotaCreditoAdiantamentoCliente Then
                    RollbackTransaction()
                    Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Date.Now.ToShortDateString & " - " & Date.Now.ToLongTimeString & " @ " & Me.Text & " - " & "ERRO - Erro ao obter desconto válido de documento da linha!")
                    MessageBox.Show("Erro ao obter desconto válido de documento da linha!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return False
                End If

                ' The payment date is fetched once per row from the header, and a missing date
                ' aborts the save. That date is written to the document's DataPago, while the
                ' payment line takes its date from the document's issue date.
                dataPagamento = _pagamentoAutoCliCb.GetDate()
                If IsNothing(dataPagamento) Then
                    RollbackTransaction()
                    Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Date.Now.ToShortDateString & " - " & Date.Now.ToLongTimeString & " @ " & Me.Text & " - " & "ERRO - Erro ao obter data do servidor!")
                    MessageBox.Show("Erro ao obter data do servidor!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return False
                End If

                ' A row needs a discount above zero or a payment other than zero to produce a
                ' payment line. A row with both at zero leaves its document untouched, even when
                ' VPagar is already zero.
                If (vDesconto > 0 Or vPago <> 0) Then
                    'registar pagamento em documento
                    _documentoCbCodigos &= _documentoCbPorLiquidarList.Item(docId.ToString()).Codigo & ", "

                    ' The new line is linked to the header through EntityId. The document's own
                    ' Codigo goes into Cod_Recibo.
                    Dim pagamentoLn = New PagamentoAutoCliLnTable(_modelContext, Nothing, Nothing)
                    pagamentoLn.Init()

                    pagamentoLn.Codigo = _pagamentoAutoCliCb.EntityId
                    pagamentoLn.Cod_Recibo = _documentoCbPorLiquidarList.Item(docId.ToString()).Codigo
                    pagamentoLn.Data_Pagamento = _documentoCbPorLiquidarList.Item(docId.ToString()).DataEmissao
                    pagamentoLn.Valor_Recibo = _documentoCbPorLiquidarList.Item(docId.ToString()).GrandTotal
                    ' The line's VPendente is rebuilt as the balance before this payment, and
                    ' VRemanescente keeps the balance after it. For example, VPagar 30 with
                    ' Pagamento 70 and VDesconto 0 gives VPendente 100 and VRemanescente 30. A
                    ' credit note with VPagar -30 and Pagamento -70 gives -100 and -30.
                    pagamentoLn.VPendente = vPagar + vPago + vDesconto
                    pagamentoLn.VDesconto = vDesconto
                    pagamentoLn.VPago = vPago
                    pagamentoLn.VRemanescente = vPagar

                    ' The line is saved before the document is updated. If the document update
                    ' below fails, the rollback is what undoes this line.
                    If pagamentoLn.Save(Nothing) = False Then
                        RollbackTransaction()
                        Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Date.Now.ToShortDateString & " - " & Date.Now.ToLongTimeString & " @ " & Me.Text & " - " & "ERRO - Erro ao criar linha de pagamento!")
                        MessageBox.Show("Erro ao criar linha de pagamento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Return False
                    End If

                    ' The document records the header's Codigo here, while the line above used the
                    ' header's EntityId.
                    _documentoCbPorLiquidarList.Item(docId.ToString()).CodPagamento = _pagamentoAutoCliCb.Codigo
                    _documentoCbPorLiquidarList.Item(docId.ToString()).DataPago = dataPagamento
                    _documentoCbPorLiquidarList.Item(docId.ToString()).PagoPor = Principal.lblUser.Text
                    ' The document always stores its remaining balance as a positive number, even
                    ' for credit notes. In the credit-note example above, the document's VPendente
                    ' becomes 30.
                    _documentoCbPorLiquidarList.Item(docId.ToString()).VPendente = Math.Abs(vPagar)
                    ' A document is marked Liquidado only when nothing remains. This code never
                    ' sets Liquidado back to False, so an entry that was already True stays True.
                    If vPagar = 0 Then
                        _documentoCbPorLiquidarList.Item(docId.ToString()).Liquidado = True
                    End If

                    ' Only the five listed columns are saved, so other properties of the cached
                    ' document are not written by this call.
                    If _documentoCbPorLiquidarList.Item(docId.ToString()).Save(
                        {
                            "CodPagamento", "DataPago", "PagoPor", "VPendente", "Liquidado"
                        }) = False Then
                        RollbackTransaction()
                        Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Date.Now.ToShortDateString & " - " & Date.Now.ToLongTimeString & " @ " & Me.Text & " - " & "ERRO - Erro ao atualizar documento!")
                        MessageBox.Show("Erro ao atualizar documento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Return False
                    End If
                End If
            Next
        End If

        ' Success does not commit anything. Committing through CommitTransaction is left to the
        ' code that called this method.
        Return True
    End Function

#Region "Transaction Handling"
    ''' <summary>
    ''' Returns False after logging and warning the user when the context cannot start a
    ''' transaction. The rollbacks in SaveControlData only undo the saved lines and documents if a
    ''' transaction was opened here first.
    ''' </summary>
    Private Function BeginTransaction() As Boolean    'transaction handling
        If Not _modelContext.BeginTransaction() Then
            Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Date.Now.ToShortDateString & " - " & Date.Now.ToLongTimeString & " @ " & Me.Text & " - " & "ERRO - Erro ao iniciar transação!")
            MessageBox.Show("Erro ao iniciar transação!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Called on every failure path in SaveControlData. If the rollback itself fails, this adds its
    ''' own log line and message to the one the caller then shows, and returns False.
    ''' </summary>
    Private Function RollbackTransaction() As Boolean 'transaction handling
        If Not _modelContext.RollbackTransaction Then
            Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Date.Now.ToShortDateString & " - " & Date.Now.ToLongTimeString & " @ " & Me.Text & " - " & "ERRO - Erro ao anular transação!")
            MessageBox.Show("Erro ao anular transação!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Returns True only when the context reports a successful commit. On failure it logs, shows a
    ''' message and returns False, and it does not roll back.
    ''' </summary>
    Private Function CommitTransaction() As Boolean   'transaction handling
        If Not _modelContext.CommitTransaction Then
            Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Date.Now.ToShortDateString & " - " & Date.Now.ToLongTimeString & " @ " & Me.Text & " - " & "ERRO - Erro ao submeter transação!")
            MessageBox.Show("Erro ao submeter transação!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If
        Return True
    End Function
#End Region
End Class
