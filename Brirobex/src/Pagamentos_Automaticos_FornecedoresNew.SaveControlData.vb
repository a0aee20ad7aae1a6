' Saves a supplier-payment screen's grid into the database, inside a transaction on the shared
' _modelContext. SaveControlData walks the rows of DgvPagamentoDocumentos and matches each row to
' an open document in _documentoCbPorLiquidarList, keyed by the row's Codigo_Auto as a string. It
' checks the row's amounts, writes a payment line linked to the _pagamentoAutoFornCb header, and
' marks the document as paid or partly paid. Any failure rolls back, writes a log entry, shows a
' message box and returns False. SaveControlData rolls back on its own failures but never commits,
' so a transaction opened with BeginTransaction needs to be in place before it runs, and
' CommitTransaction belongs after it returns True.
Partial Public Class Pagamentos_Automaticos_FornecedoresNew
    Inherits DevComponents.DotNetBar.Office2007Form

    ''' <summary>
    ''' Only acts when the control passed in is the payment grid, matched by Name through a
    ''' late-bound call on Object; any other control returns True with nothing saved.
    ''' </summary>
    Private Function SaveControlData(control As Object, Optional parameters As Dictionary(Of String, Object) = Nothing) As Boolean
        If control.Name = DgvPagamentoDocumentos.Name Then
            ' Cleared on each call so it lists only documents paid in this save; every code is
            ' appended with a trailing ", ", so a non-empty result ends in that separator.
            _documentoCbCodigos = ""
            ' Rows are processed in grid order, and the first failing row stops the loop; lines
            ' and documents already saved for earlier rows are undone by the rollback on that
            ' failure path.
            For Each row As DataGridViewRow In DgvPagamentoDocumentos.Rows
                Dim tipoDocInt As Integer = 0
                Dim tipoDocumento As Model.DocumentoCbTable.TipoDocumento
                Dim codigoAuto As Long = 0
                Dim valorPendente As Decimal = 0
                Dim valorAPagar As Decimal = 0
                Dim valorDesconto As Decimal = 0
                Dim valorPagamento As Decimal = 0
                Dim dataServidor As Nullable(Of DateTime) = Nothing

                Try
                    ' A null, DBNull or non-numeric cell makes CLng throw, which lands in the
                    ' Catch below.
                    codigoAuto = CLng(row.Cells("Codigo_Auto").Value)
                Catch ex As Exception
                    RollbackTransaction()
                    Funcoes_Partilhadas.Escreve_Log(My.Forms.Principal.lblUser.Text & " : " & Now.ToShortDateString() & " - " & Now.ToLongTimeString() & " @ " & Me.Text & " - ERRO - Erro ao obter id de documento da linha!")
                    BrirobexComponents.MessageBox.Show("Erro ao obter id de documento da linha!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return False
                End Try

                ' A row is accepted only if its id is a key of the open-documents dictionary,
                ' compared in its string form, for example 1234 as "1234".
                If Not _documentoCbPorLiquidarList.Keys.Contains(codigoAuto.ToString()) Then
                    RollbackTransaction()
                    Funcoes_Partilhadas.Escreve_Log(My.Forms.Principal.lblUser.Text & " : " & Now.ToShortDateString() & " - " & Now.ToLongTimeString() & " @ " & Me.Text & " - ERRO - Erro ao obter documento da linha!")
                    BrirobexComponents.MessageBox.Show("Erro ao obter documento da linha!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return False
                End If

                Try
                    tipoDocInt = CInt(row.Cells("Tipo_Doc").Value)
                Catch ex As Exception
                    RollbackTransaction()
                    Funcoes_Partilhadas.Escreve_Log(My.Forms.Principal.lblUser.Text & " : " & Now.ToShortDateString() & " - " & Now.ToLongTimeString() & " @ " & Me.Text & " - ERRO - Erro ao obter tipo de documento da linha!")
                    BrirobexComponents.MessageBox.Show("Erro ao obter tipo de documento da linha!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return False
                End Try

                Try
                    ' An integer with no matching enum member still converts here; it then counts
                    ' as a type other than NotaCreditoFornecedor in the checks below.
                    tipoDocumento = CType(tipoDocInt, Model.DocumentoCbTable.TipoDocumento)
                Catch ex As Exception
                    RollbackTransaction()
                    Funcoes_Partilhadas.Escreve_Log(My.Forms.Principal.lblUser.Text & " : " & Now.ToShortDateString() & " - " & Now.ToLongTimeString() & " @ " & Me.Text & " - ERRO - Erro ao obter tipo válido (#2) de documento da linha!")
                    BrirobexComponents.MessageBox.Show("Erro ao obter tipo válido (#2) de documento da linha!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return False
                End Try

                Try
                    ' Each amount cell goes through CDec, so an empty or non-numeric cell fails
                    ' here rather than being read as zero.
                    valorPendente = CDec(row.Cells("VPendente").Value)
                Catch ex As Exception
                    RollbackTransaction()
                    Funcoes_Partilhadas.Escreve_Log(My.Forms.Principal.lblUser.Text & " : " & Now.ToShortDateString() & " - " & Now.ToLongTimeString() & " @ " & Me.Text & " - ERRO - Erro ao obter valor pendente de documento da linha!")
                    BrirobexComponents.MessageBox.Show("Erro ao obter valor pendente de documento da linha!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return False
                End Try

                If Not IsNumeric(valorPendente) Then
                    RollbackTransaction()
                    Funcoes_Partilhadas.Escreve_Log(My.Forms.Principal.lblUser.Text & " : " & Now.ToShortDateString() & " - " & Now.ToLongTimeString() & " @ " & Me.Text & " - ERRO - Erro ao obter valor pendente de documento da linha!")
                    BrirobexComponents.MessageBox.Show("Erro ao obter valor pendente de documento da linha!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return False
                End If

                ' A negative pending amount is allowed only for a supplier credit note; for every
                ' other type it aborts the whole save.
                If valorPendente < 0 And Not tipoDocumento = Model.DocumentoCbTable.TipoDocumento.NotaCreditoFornecedor Then
                    RollbackTransaction()
                    Funcoes_Partilhadas.Escreve_Log(My.Forms.Principal.lblUser.Text & " : " & Now.ToShortDateString() & " - " & Now.ToLongTimeString() & " @ " & Me.Text & " - ERRO - Erro ao obter valor pendente válido de documento da linha!")
                    BrirobexComponents.MessageBox.Show("Erro ao obter valor pendente válido de documento da linha!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return False
                End If

                Try
                    valorAPagar = CDec(row.Cells("VPagar").Value)
                Catch ex As Exception
                    RollbackTransaction()
                    Funcoes_Partilhadas.Escreve_Log(My.Forms.Principal.lblUser.Text & " : " & Now.ToShortDateString() & " - " & Now.ToLongTimeString() & " @ " & Me.Text & " - ERRO - Erro ao obter valor a pagar de documento da linha!")
                    BrirobexComponents.MessageBox.Show("Erro ao obter valor a pagar de documento da linha!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return False
                End Try

                If Not IsNumeric(valorAPagar) Then
                    RollbackTransaction()
                    Funcoes_Partilhadas.Escreve_Log(My.Forms.Principal.lblUser.Text & " : " & Now.ToShortDateString() & " - " & Now.ToLongTimeString() & " @ " & Me.Text & " - ERRO - Erro ao obter valor a pagar de documento da linha!")
                    BrirobexComponents.MessageBox.Show("Erro ao obter valor a pagar de documento da linha!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return False
                End If

                ' The amount left to pay must never be negative, whatever the document type.
                If valorAPagar < 0 Then
                    RollbackTransaction()
                    Funcoes_Partilhadas.Escreve_Log(My.Forms.Principal.lblUser.Text & " : " & Now.ToShortDateString() & " - " & Now.ToLongTimeString() & " @ " & Me.Text & " - ERRO - Erro ao obter valor a pagar válido de documento da linha!")
                    BrirobexComponents.MessageBox.Show("Erro ao obter valor a pagar válido de documento da linha!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return False
                End If

                ' A credit note always ends with nothing left to pay, so further down its
                ' VRemanescente is 0 and its document is marked Liquidado once the row is saved.
                If tipoDocumento = Model.DocumentoCbTable.TipoDocumento.NotaCreditoFornecedor Then
                    valorAPagar = 0
                End If

                Try
                    ' The discount is read after the credit-note reset, so it stays as entered for
                    ' every type.
                    valorDesconto = CDec(row.Cells("VDesconto").Value)
                Catch ex As Exception
                    RollbackTransaction()
                    Funcoes_Partilhadas.Escreve_Log(My.Forms.Principal.lblUser.Text & " : " & Now.ToShortDateString() & " - " & Now.ToLongTimeString() & " @ " & Me.Text & " - ERRO - Erro ao obter documento da linha!")
                    BrirobexComponents.MessageBox.Show("Erro ao obter desconto de documento da linha!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return False
                End Try

                If Not IsNumeric(valorDesconto) Then
                    RollbackTransaction()
                    Funcoes_Partilhadas.Escreve_Log(My.Forms.Principal.lblUser.Text & " : " & Now.ToShortDateString() & " - " & Now.ToLongTimeString() & " @ " & Me.Text & " - ERRO - Erro ao obter desconto de documento da linha!")
                    BrirobexComponents.MessageBox.Show("Erro ao obter desconto de documento da linha!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return False
                End If

                ' A negative discount is rejected for every document type, with no credit-note
                ' exception.
                If valorDesconto < 0 Then
                    RollbackTransaction()
                    Funcoes_Partilhadas.Escreve_Log(My.Forms.Principal.lblUser.Text & " : " & Now.ToShortDateString() & " - " & Now.ToLongTimeString() & " @ " & Me.Text & " - ERRO - Erro ao obter desconto válido de documento da linha!")
                    BrirobexComponents.MessageBox.Show("Erro ao obter desconto válido de documento da linha!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return False
                End If

                Try
                    valorPagamento = CDec(row.Cells("Pagamento").Value)
                Catch ex As Exception
                    RollbackTransaction()
                    Funcoes_Partilhadas.Escreve_Log(My.Forms.Principal.lblUser.Text & " : " & Now.ToShortDateString() & " - " & Now.ToLongTimeString() & " @ " & Me.Text & " - ERRO - Erro ao obter desconto de documento da linha!")
                    BrirobexComponents.MessageBox.Show("Erro ao obter desconto de documento da linha!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return False
                End Try

                If Not IsNumeric(valorPagamento) Then
                    RollbackTransaction()
                    Funcoes_Partilhadas.Escreve_Log(My.Forms.Principal.lblUser.Text & " : " & Now.ToShortDateString() & " - " & Now.ToLongTimeString() & " @ " & Me.Text & " - ERRO - Erro ao obter desconto de documento da linha!")
                    BrirobexComponents.MessageBox.Show("Erro ao obter desconto de documento da linha!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return False
                End If

                ' As with the pending amount, only a credit note may carry a negative payment,
                ' which is how a credit is applied against the supplier.
                If valorPagamento < 0 And Not tipoDocumento = Model.DocumentoCbTable.TipoDocumento.NotaCreditoFornecedor Then
                    RollbackTransaction()
                    Funcoes_Partilhadas.Escreve_Log(My.Forms.Principal.lblUser.Text & " : " & Now.ToShortDateString() & " - " & Now.ToLongTimeString() & " @ " & Me.Text & " - ERRO - Erro ao obter desconto válido de documento da linha!")
                    BrirobexComponents.MessageBox.Show("Erro ao obter desconto válido de documento da linha!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return False
                End If

                ' The server date is fetched again for every row, including rows that the check
                ' below will skip; a Nothing result aborts the save even for those rows.
                dataServidor = _pagamentoAutoFornCb.GetDate()
                If IsNothing(dataServidor) Then
                    RollbackTransaction()
                    Funcoes_Partilhadas.Escreve_Log(My.Forms.Principal.lblUser.Text & " : " & Now.ToShortDateString() & " - " & Now.ToLongTimeString() & " @ " & Me.Text & " - ERRO - Erro ao obter data do servidor!")
                    BrirobexComponents.MessageBox.Show("Erro ao obter data do servidor!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return False
                End If

                ' Rows with no positive discount and a zero payment are validated but write
                ' nothing, so unpaid documents stay untouched.
                If valorDesconto > 0 Or valorPagamento <> 0 Then
                    _documentoCbCodigos &= _documentoCbPorLiquidarList(codigoAuto.ToString()).Codigo & ", "

                    ' The new line comes from the shared model context, so its save joins the open
                    ' transaction.
                    Dim pagamentoLinha As New Model.PagamentoAutoFornLnTable(_modelContext, Nothing, Nothing)
                    pagamentoLinha.Init()
                    ' The line points to the header through the header's EntityId, while the
                    ' document update below stores the header's Codigo.
                    pagamentoLinha.Codigo = CLng(_pagamentoAutoFornCb.EntityId)
                    pagamentoLinha.Cod_Recibo = _documentoCbPorLiquidarList(codigoAuto.ToString()).Codigo
                    pagamentoLinha.Data_Pagamento = _documentoCbPorLiquidarList(codigoAuto.ToString()).DataEmissao
                    pagamentoLinha.Valor_Recibo = _documentoCbPorLiquidarList(codigoAuto.ToString()).GrandTotal
                    ' Rebuilds the amount that was pending before this payment from its three
                    ' parts. For example, 40 still to pay, 50 paid and 10 discount give 100. For a
                    ' credit note paying -30 with no discount it gives 0 + -30 + 0 = -30.
                    pagamentoLinha.VPendente = valorAPagar + valorPagamento + valorDesconto
                    pagamentoLinha.VDesconto = valorDesconto
                    pagamentoLinha.VPago = valorPagamento
                    ' Whatever the row leaves unpaid becomes the remaining amount on the line and,
                    ' below, the document's new pending amount.
                    pagamentoLinha.VRemanescente = valorAPagar
                    pagamentoLinha.CodDocFor = _documentoCbPorLiquidarList(codigoAuto.ToString()).CodDocFor
                    pagamentoLinha.DataDocFor = _documentoCbPorLiquidarList(codigoAuto.ToString()).DataDocFor

                    ' The payment line is saved before the document is updated; if the document
                    ' update fails, the rollback discards this line too.
                    If pagamentoLinha.Save(Nothing) = False Then
                        RollbackTransaction()
                        Funcoes_Partilhadas.Escreve_Log(My.Forms.Principal.lblUser.Text & " : " & Now.ToShortDateString() & " - " & Now.ToLongTimeString() & " @ " & Me.Text & " - ERRO - Erro ao criar linha de pagamento!")
                        BrirobexComponents.MessageBox.Show("Erro ao criar linha de pagamento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Return False
                    End If

                    ' The dictionary entry is changed in memory before its save, so after a failed
                    ' save it already holds the new values.
                    _documentoCbPorLiquidarList(codigoAuto.ToString()).CodPagamento = _pagamentoAutoFornCb.Codigo
                    _documentoCbPorLiquidarList(codigoAuto.ToString()).DataPago = dataServidor
                    _documentoCbPorLiquidarList(codigoAuto.ToString()).PagoPor = My.Forms.Principal.lblUser.Text
                    _documentoCbPorLiquidarList(codigoAuto.ToString()).VPendente = valorAPagar
                    ' Liquidado is set only when nothing is left to pay; on a partial payment it
                    ' keeps its loaded value, yet it is still in the field list saved below.
                    If valorAPagar = 0 Then
                        _documentoCbPorLiquidarList(codigoAuto.ToString()).Liquidado = True
                    End If

                    ' Names the five fields set above; the array is the only argument passed to
                    ' this Save.
                    If _documentoCbPorLiquidarList(codigoAuto.ToString()).Save(New String() {"CodPagamento", "DataPago", "PagoPor", "VPendente", "Liquidado"}) = False Then
                        RollbackTransaction()
                        Funcoes_Partilhadas.Escreve_Log(My.Forms.Principal.lblUser.Text & " : " & Now.ToShortDateString() & " - " & Now.ToLongTimeString() & " @ " & Me.Text & " - ERRO - Erro ao atualizar documento!")
                        BrirobexComponents.MessageBox.Show("Erro ao atualizar documento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Return False
                    End If
                End If
            Next
        End If
        ' Also reached when the control is not the grid or the grid has no rows, so True alone
        ' does not mean anything was written.
        Return True
    End Function

    ''' <summary>
    ''' Thin wrapper over _modelContext.BeginTransaction. On failure it writes a log entry in the
    ''' same user, date, time and form-title format used throughout this form, shows a warning and
    ''' returns False, so callers only need to test the result.
    ''' </summary>
    Private Function BeginTransaction() As Boolean
        If Not _modelContext.BeginTransaction() Then
            Funcoes_Partilhadas.Escreve_Log(My.Forms.Principal.lblUser.Text & " : " & Now.ToShortDateString() & " - " & Now.ToLongTimeString() & " @ " & Me.Text & " - ERRO - Erro ao iniciar transação!")
            BrirobexComponents.MessageBox.Show("Erro ao iniciar transação!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Called on every failure path of SaveControlData just before it returns False; those callers
    ''' ignore the result, so a failed rollback only adds a second log entry and a second message
    ''' box after the one for the original error.
    ''' </summary>
    Private Function RollbackTransaction() As Boolean
        If Not _modelContext.RollbackTransaction() Then
            Funcoes_Partilhadas.Escreve_Log(My.Forms.Principal.lblUser.Text & " : " & Now.ToShortDateString() & " - " & Now.ToLongTimeString() & " @ " & Me.Text & " - ERRO - Erro ao anular transação!")
            BrirobexComponents.MessageBox.Show("Erro ao anular transação!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Wrapper over _modelContext.CommitTransaction with the same log-and-warn pattern; a False
    ''' result means the saved lines and document changes were not committed.
    ''' </summary>
    Private Function CommitTransaction() As Boolean
        If Not _modelContext.CommitTransaction() Then
            Funcoes_Partilhadas.Escreve_Log(My.Forms.Principal.lblUser.Text & " : " & Now.ToShortDateString() & " - " & Now.ToLongTimeString() & " @ " & Me.Text & " - ERRO - Erro ao submeter transação!")
            BrirobexComponents.MessageBox.Show("Erro ao submeter transação!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        Else
            Return True
        End If
    End Function
End Class
