' Saves the supplier automatic payment form, either by updating an existing payment or by
' inserting a new one. An existing payment only gets its description and modification stamp
' rewritten. A new payment first passes input checks and grid validation. It then runs inside a
' database transaction that allocates a code, checks the server and client clocks, writes the
' header and its document rows, and commits. After a successful commit, the filter fields below
' point the payments list at the new record's issue month and year. The method reads form state
' computed elsewhere: the payment value, the assigned and unassigned amounts, the discounts, the
' supplier and the joined document codes.
Imports BrirobexComponents

Partial Public Class Pagamentos_Automaticos_FornecedoresNew
    Inherits DevComponents.DotNetBar.Office2007Form

#Region "Class Constants"

#End Region

#Region "Class Fields"
    ''' <summary>
    ''' Year used by the payments list filter; after a commit it holds the issue year of the payment
    ''' just inserted.
    ''' </summary>
    Private _pagamentosFilterAno As Integer
    ''' <summary>
    ''' Month used by the payments list filter; after a commit it is set from the issue month and
    ''' also used directly as the month combo's SelectedIndex, so month 3 selects index 3.
    ''' </summary>
    Private _pagamentosFilterMes As Integer
    ''' <summary>
    ''' EntityId of the last payment inserted, recorded only once the transaction has committed.
    ''' </summary>
    Private _lastPagamentoAutoFornCbId As Long
#End Region

#Region "Class Controls"
#End Region

#Region "Class Properties"

#End Region

#Region "Class Events"

#End Region

#Region "Class Constructor"

#End Region

#Region "Class Methods"

    ''' <summary>
    ''' Chooses the path by whether _pagamentoAutoFornCb is already loaded: a loaded entity means an
    ''' edit, Nothing means a new payment built from the form controls.
    ''' </summary>
    Private Sub SaveFormData()
        'Check New or Update
        If Not IsNothing(_pagamentoAutoFornCb) Then
            'It's an update

            'Update entity properties
            _pagamentoAutoFornCb.Cod_Letra = TxtPagamentoDescricao.Text

            ' Stamp format is "user : d/m/yyyy - h:mm", where only the minutes are zero-padded;
            ' day 5, month 3 at 9:07 gives "user : 5/3/yyyy - 9:07".
            _pagamentoAutoFornCb.Modificado = Principal.lblUser.Text & " : " & Date.Now.Date.Day.ToString & "/" & Date.Now.Date.Month.ToString & "/" & Date.Now.Date.Year.ToString & " - " & Date.Now.Hour.ToString & ":" & Date.Now.Minute.ToString.PadLeft(2, "0"c)

            ' Passing a field list saves just these two columns; on failure the form stays in its
            ' current mode so the user can retry.
            If _pagamentoAutoFornCb.Save(New String() {"Cod_Letra", "Modificado"}) = False Then
                'Error updating payment
                Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - ERRO - " & "Erro ao atualizar pagamento!")
                MessageBox.Show("Erro ao atualizar pagamento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return
            End If

            ' The success log includes the payment code, then the form goes back to master mode.
            Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & "ATUALIZADO - " & "Pagamento " & _pagamentoAutoFornCb.Codigo & " Gravado!")

            ChangeFormMode(FormModeEnum.Master, Nothing)
        Else
            'It's a new payment
            If _pagamentoValorAtribuido = 0 And _pagamentoValor = 0 Then
                ' A new payment needs either an amount assigned to documents or a payment value;
                ' with both at zero there is nothing to record.
                MessageBox.Show("Não tem documentos a descontar nem valor em crédito a usar!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return
            End If

            'Check for documento values
            If RadPagamentoTipoLetra.Checked Then
                ' A bill-of-exchange payment needs a bill number, and that number must match an
                ' existing bill record.
                If TxtPagamentoDocumentoCodigo.Text.Trim.Length = 0 Then
                    MessageBox.Show("Tem de introduzir o nº da letra!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Return
                Else
                    ' The bill is looked up by its trimmed code; Refresh returning False means no
                    ' matching record was loaded.
                    Dim letraCb As New Model.LetrasCbTable(_modelContext, Nothing, TxtPagamentoDocumentoCodigo.Text.Trim)
                    If letraCb.Refresh = False Then
                        MessageBox.Show("Letra inexistente!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Return
                    End If
                End If
            End If

            ' A cheque needs a number, but its existence is not checked the way a bill's is.
            If RadPagamentoTipoCheque.Checked And TxtPagamentoDocumentoCodigo.Text.Trim.Length = 0 Then
                MessageBox.Show("Tem de introduzir o nº de cheque!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return
            End If

            ' SelectedIndex below 1 rejects both no selection (-1) and the first item (0), so the
            ' first combo entry never counts as a bank.
            If (RadPagamentoTipoCheque.Checked Or RadPagamentoTipoTransferencia.Checked) And CmbPagamentoDocumentoBanco.SelectedIndex < 1 Then
                MessageBox.Show("Tem de introduzir o banco correspondente!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return
            End If

            ' A positive unassigned balance is stored later as Credito and NaoReconciliado, so the
            ' user must confirm before it becomes account credit.
            If _pagamentoValorNaoAtribuido > 0 Then
                If MessageBox.Show("Ainda existe saldo por atribuir." & vbCrLf &
                                   "Se continuar vai ficar com um crédito em conta-corrente." & vbCrLf &
                                   "Deseja continuar?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                    Return
                End If
            End If

            ' The toolbar is disabled for the rest of the save and is re-enabled only at the end
            ' of the successful commit path.
            TstPagamentos.Enabled = False

            ' The document grid is validated before any transaction starts, so a grid error costs
            ' no database work.
            If ValidateControlData(DgvPagamentoDocumentos, Nothing) Then

                'Get the payment value written out in words
                _pagamentoValorExtenso = StrConv(NumeroToEuro.NumberToEuro(_pagamentoValor), VbStrConv.ProperCase).Replace(" E ", " e ")

                ' From here on, each failed check calls RollbackTransaction before returning, so
                ' nothing written in this transaction survives.
                If BeginTransaction() = True Then
                    'New valid register, may proceed with database modifications
                    If ValidateDatabaseChanges() = True Then

                        'Create new document
                        _pagamentoAutoFornCb = New Model.PagamentoAutoFornCbTable(_modelContext, Nothing, Nothing)
                        ' A fresh entity is created and initialised before it is given a code,
                        ' dates or field values.
                        _pagamentoAutoFornCb.Init()

                        'Get serial
                        Dim pgfSerie = GetSerialForPGF()
                        ' Starts at 0, because Nothing is 0 for an Integer; it is passed to
                        ' GetNextCode2 together with the series.
                        Dim pgfSerieNumber As Integer = Nothing

                        'Get code
                        _pagamentoAutoFornCb.Codigo = _pagamentoAutoFornCb.GetNextCode2(pgfSerie, True, pgfSerieNumber)

                        'Check if code was obtained (comes with no protection)
                        If IsNothing(_pagamentoAutoFornCb.Codigo) Then
                            ' Without a code the payment cannot be stored, so the transaction is
                            ' abandoned here.
                            RollbackTransaction()

                            Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - ERRO - " & "Erro ao obter código de pagamento!")
                            MessageBox.Show("Erro ao obter código de pagamento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)

                            Return
                        End If

                        'Check if code is still valid - sequence check (Min)
                        If _pagamentoAutoFornCb.CheckCodeNumberSequenceMin() = False Then
                            ' The allocated code is checked in a fixed order: the lower sequence
                            ' bound first, then that it is not already used, then the upper
                            ' sequence bound.
                            RollbackTransaction()

                            Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - ERRO - " & "O código definitivo para emissão do documento não passou na validação da sequencia (Min)!")
                            MessageBox.Show("Erro: o código definitivo para emissão do documento não passou na validação da sequencia (Min)!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)

                            Return
                        End If

                        'Check if code is still valid - doesn't exist
                        If _pagamentoAutoFornCb.CheckIfCodeExists() = True Then
                            ' A code that already exists would duplicate a payment number, so the
                            ' save stops.
                            RollbackTransaction()

                            Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - ERRO - " & "O código definitivo para emissão do documento já existe!")
                            MessageBox.Show("Erro: o código definitivo para emissão do documento já existe!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)

                            Return
                        End If

                        'Check if code is still valid - sequence check (Max)
                        If _pagamentoAutoFornCb.CheckCodeNumberSequenceMax() = False Then
                            ' Last of the three code checks; only a code that passes all three
                            ' reaches the date checks.
                            RollbackTransaction()

                            Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - ERRO - " & "O código definitivo para emissão do documento não passou na validação da sequencia (Max)!")
                            MessageBox.Show("Erro: o código definitivo para emissão do documento não passou na validação da sequencia (Max)!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)

                            Return
                        End If

                        'Get date
                        Dim clientDateTime As DateTime = DateTime.Now
                        If IsNothing(clientDateTime) Then
                            RollbackTransaction()

                            Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - ERRO - " & "não é possível obter data do cliente!")
                            MessageBox.Show("Erro ao obter data do cliente!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)

                            Return
                        End If

                        'Get Server date
                        Dim serverDateTime As Date = _pagamentoAutoFornCb.GetDate.GetValueOrDefault
                        ' GetValueOrDefault turns a missing server date into DateTime.MinValue,
                        ' which equals Nothing for a Date, so a missing date takes this branch.
                        If serverDateTime = Nothing Then
                            RollbackTransaction()

                            Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - ERRO - " & "não é possível obter data do servidor!")
                            MessageBox.Show("Erro ao obter data do servidor!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)

                            Return
                        End If

                        'Get last documento de compra data
                        Dim lastDocumentoDate As DateTime = _pagamentoAutoFornCb.GetLastDataEmissao
                        If IsNothing(lastDocumentoDate) Then
                            RollbackTransaction()

                            Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - ERRO - " & "não é possível obter data do último documento do servidor!")
                            MessageBox.Show("Erro ao obter data do último documento do servidor!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)

                            Return
                        End If

                        'Check date range
                        Dim timespanClient = serverDateTime - clientDateTime
                        ' The clocks may differ by at most 2 minutes in either direction; a server
                        ' at 10:03:00 and a client at 10:00:30 differ by 2.5 minutes and are
                        ' rejected.
                        If Math.Abs(timespanClient.TotalMinutes) > 2 Then
                            RollbackTransaction()

                            Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - ERRO - " & "a data do servidor e do posto não estão sincronizadas!")
                            MessageBox.Show("Erro: a data do servidor e do posto não estão sincronizadas!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)

                            Return
                        End If

                        'Check last documento de compra date
                        Dim timespanLastDoc = lastDocumentoDate - serverDateTime
                        ' The last issued document must not be dated after the server time; even a
                        ' 1 second lead makes TotalSeconds positive and rejects the save.
                        If timespanLastDoc.TotalSeconds > 0 Then
                            RollbackTransaction()

                            Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - ERRO - " & "a data do último documento no servidor é superior à data atual!")
                            MessageBox.Show("Erro: a data do último documento no servidor é superior à data atual!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)

                            Return
                        End If

                        ' Supplier code and name are copied onto the header, so the payment keeps
                        ' them as they were at issue time.
                        _pagamentoAutoFornCb.Cod_Fornecedor = _fornecedor.Codigo_Manual
                        ' The issue date comes from the server clock checked above, not from the
                        ' client.
                        _pagamentoAutoFornCb.Data_Emissao = serverDateTime
                        _pagamentoAutoFornCb.Nome_Fornecedor = _fornecedor.Nome
                        _pagamentoAutoFornCb.Cheque = RadPagamentoTipoCheque.Checked
                        ' Empty text fields are stored as Nothing rather than as empty strings.
                        _pagamentoAutoFornCb.Num_Cheque = If(TxtPagamentoDocumentoCodigo.Text.Trim.Length = 0, Nothing, TxtPagamentoDocumentoCodigo.Text.Trim)
                        _pagamentoAutoFornCb.DataCheque = DtpPagamentoDocumentoData.Value
                        ' The same below-1 rule as the bank check applies, so no bank is stored
                        ' unless a real bank was chosen.
                        _pagamentoAutoFornCb.Banco = If(CmbPagamentoDocumentoBanco.SelectedIndex < 1, Nothing, CmbPagamentoDocumentoBanco.Text)
                        _pagamentoAutoFornCb.Numerario = RadPagamentoTipoNumerario.Checked
                        _pagamentoAutoFornCb.Transferencia = RadPagamentoTipoTransferencia.Checked
                        _pagamentoAutoFornCb.Num_Conta_Trf = If(TxtPagamentoTransferenciaNib.Text.Trim.Length = 0, Nothing, TxtPagamentoTransferenciaNib.Text.Trim)
                        _pagamentoAutoFornCb.Letras = RadPagamentoTipoLetra.Checked
                        _pagamentoAutoFornCb.OPrinted = Nothing
                        ' The payment value is written to both Valor_Pagamento and GrandTotal,
                        ' while the discounts go separately into Desconto.
                        _pagamentoAutoFornCb.Valor_Pagamento = _pagamentoValor
                        _pagamentoAutoFornCb.Extenso = _pagamentoValorExtenso
                        _pagamentoAutoFornCb.Desconto = _pagamentoDescontos
                        _pagamentoAutoFornCb.GrandTotal = _pagamentoValor
                        _pagamentoAutoFornCb.Debito = RadPagamentoTipoDebitoConta.Checked
                        _pagamentoAutoFornCb.ENCCONTAS = RadPagamentoTipoEncontroContas.Checked
                        _pagamentoAutoFornCb.DescPercent = False
                        ' The unassigned remainder is written both as credit and as the
                        ' not-reconciled amount.
                        _pagamentoAutoFornCb.Credito = _pagamentoValorNaoAtribuido
                        _pagamentoAutoFornCb.Cod_Letra = TxtPagamentoDescricao.Text
                        _pagamentoAutoFornCb.CreditoAnterior = _fornecedorCredito
                        _pagamentoAutoFornCb.VAtribuido = _pagamentoValorAtribuido
                        _pagamentoAutoFornCb.PgPConta = RadPagamentoTipoConta.Checked
                        _pagamentoAutoFornCb.ExportCont = False
                        ' Documentos stays empty on the first insert and is filled by a second,
                        ' narrower save once the rows are stored.
                        _pagamentoAutoFornCb.Documentos = Nothing
                        _pagamentoAutoFornCb.Multibanco = RadPagamentoTipoMultibanco.Checked
                        ' Criado and Modificado each read the clock separately, so they can differ
                        ' if a minute passes between the two lines.
                        _pagamentoAutoFornCb.Criado = Principal.lblUser.Text & " : " & Date.Now.Date.Day.ToString & "/" & Date.Now.Date.Month.ToString & "/" & Date.Now.Date.Year.ToString & " - " & Date.Now.Hour.ToString & ":" & Date.Now.Minute.ToString.PadLeft(2, "0"c)

                        _pagamentoAutoFornCb.Modificado = Principal.lblUser.Text & " : " & Date.Now.Date.Day.ToString & "/" & Date.Now.Date.Month.ToString & "/" & Date.Now.Date.Year.ToString & " - " & Date.Now.Hour.ToString & ":" & Date.Now.Minute.ToString.PadLeft(2, "0"c)

                        _pagamentoAutoFornCb.NaoReconciliado = _pagamentoValorNaoAtribuido

                        ' A new payment starts with status "N" and source "P", stamped with the
                        ' server time and the current user.
                        _pagamentoAutoFornCb.PaymentStatus = "N"
                        _pagamentoAutoFornCb.PaymentStatusDate = serverDateTime
                        _pagamentoAutoFornCb.PaymentStatusReason = Nothing
                        _pagamentoAutoFornCb.PaymentStatusSourceID = Principal.lblUser.Text
                        _pagamentoAutoFornCb.PaymentStatusSource = "P"

                        ' This full save inserts the header; the document rows below are saved
                        ' afterwards, inside the same transaction.
                        If _pagamentoAutoFornCb.Save() = False Then
                            RollbackTransaction()

                            Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - ERRO - " & "Erro ao gravar pagamento!")
                            MessageBox.Show("Erro ao gravar pagamento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)

                            Return
                        End If

                        'Save documentos
                        If SaveControlData(DgvPagamentoDocumentos, Nothing) = True Then
                            If _documentoCbCodigos.Trim.Length > 0 Then
                                'Check for last ", " and remove that
                                If _documentoCbCodigos.Substring(_documentoCbCodigos.Length - 2) = ", " Then
                                    _documentoCbCodigos = _documentoCbCodigos.Substring(0, _documentoCbCodigos.Length - 2)
                                End If

                                _pagamentoAutoFornCb.Documentos = _documentoCbCodigos
                                ' Only the Documentos column is written in this second save.
                                If _pagamentoAutoFornCb.Save(New String() {"Documentos"}) = False Then
                                    'error updating documentos field
                                    RollbackTransaction()

                                    Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - ERRO - " & "Erro ao gravar pagamento!")
                                    MessageBox.Show("Erro ao gravar pagamento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)

                                    Return
                                End If
                            End If

                            ' The success log, filter changes and toolbar re-enable happen only
                            ' when the commit succeeds.
                            If CommitTransaction() Then
                                'Successfully committed
                                Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & "INSERIDO - " & "Pagamento " & _pagamentoAutoFornCb.Codigo & " Gravado!")

                                'Configure filtering
                                _lastPagamentoAutoFornCbId = _pagamentoAutoFornCb.EntityId
                                ' The text filter is cleared so the new payment is not hidden by
                                ' earlier search text.
                                _pagamentosFilterText = ""
                                _pagamentosFilterAno = Year(_pagamentoAutoFornCb.Data_Emissao.Value)
                                _pagamentosFilterMes = Month(_pagamentoAutoFornCb.Data_Emissao.Value)

                                'load it
                                TxtPagamentosFilter.Text = _pagamentosFilterText
                                ' Selecting the month before the year lets the list land on the
                                ' issue month of the new payment.
                                CmbPagamentosMesesFilter.SelectedIndex = _pagamentosFilterMes

                                ' The year combo is reset to the first item first, so it holds a
                                ' known selection before the lookup.
                                CmbPagamentosAnosFilter.SelectedIndex = 0
                                Try
                                    ' IndexOf returns -1 when the year text is not among the
                                    ' items; any exception from the assignment is swallowed, and
                                    ' the form carries on.
                                    CmbPagamentosAnosFilter.SelectedIndex = CmbPagamentosAnosFilter.Items.IndexOf(_pagamentosFilterAno.ToString)
                                Catch
                                End Try

                                ' The form returns to master mode only after the filters point at
                                ' the new payment.
                                ChangeFormMode(FormModeEnum.Master, Nothing)

                                ' The toolbar disabled before the transaction is re-enabled here.
                                TstPagamentos.Enabled = True
                            End If
                        End If
                    End If
                End If
            End If
        End If
    End Sub

#End Region

End Class
