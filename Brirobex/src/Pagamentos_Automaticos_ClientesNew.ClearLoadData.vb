Option Explicit On
Option Infer On

Imports Microsoft.VisualBasic.Compatibility

Partial Public Class Pagamentos_Automaticos_ClientesNew
    Inherits DevComponents.DotNetBar.Office2007Form
#Region "Form Controls Data"
    ' Master
    ' Transition

#End Region

#Region "Form Control"
    ''' <summary>
    ''' Clears the data fields first, then the controls. With init every control is reset, otherwise
    ''' only those of the current _formMode.
    ''' </summary>
    Private Sub ClearFormData(Optional init As Boolean = False)
        ClearData(init)
        If init = True Then
            ' clear Pagamentos Autos Clientes Filters
            Me.TxtPagamentosFilter.Text = ""
            Me.CmbPagamentosAnosFilter.Items.Clear()
            Me.CmbPagamentosMesesFilter.Items.Clear()
            ' clear Pagamentos Autos Clientes PagamentosAutos.CliCb
            If IsNothing(Me.DgvPagamentos.DataSource) = False Then
                Try
                    ' Clearing rows of the bound DataTable empties the grid but keeps its columns
                    ' and binding. Any failure, such as a DataSource that is not a DataTable, is
                    ' ignored and the old rows stay.
                    CType(Me.DgvPagamentos.DataSource, DataTable).Rows.Clear()
                Catch
                End Try
            End If
            ' clear Pagamentos Autos Clientes Find Clientes
            Me.TxtClientesFind.Text = ""
            ' clear Pagamentos Autos Clientes Find Clientes Datatable
            If IsNothing(Me.DgvClientes.DataSource) = False Then
                Try
                    CType(Me.DgvClientes.DataSource, DataTable).Rows.Clear()
                Catch
                End Try
            End If
            ' clear Pagamentos Autos Clientes Clientes Documentos
            Try
                ' This grid is cleared through its own Rows collection, which DataGridView refuses
                ' with an exception when the grid is data-bound. The Try ignores that case.
                Me.DgvClienteDocumentos.Rows.Clear()
            Catch
            End Try
            ' VB6.Format with "0.00" always shows two decimals, so 1234.5 becomes "1234.50", with
            ' the separator taken from the current culture.
            Me.LblClienteDividaValue.Text = VB6.Format(0.0, "0.00")
            Me.LblDocumentoDividaValue.Text = VB6.Format(0.0, "0.00")
            Me.LblDocumentoDividaPercentValue.Text = "0%"
            ' clear Pagamento Codigo
            Me.TxtPagamentoCodigo.Text = ""
            ' clear Pagamento Payment Status label
            Me.LblPagamentoPaymentStatus.Visible = False
            ' clear Pagamento Data Emissao
            Me.DtpPagamentoDataEmissao.Value = Date.Today.ToString
            ' clear Pagamento Entidade Codigo
            Me.TxtPagamentoEntidadeCodigo.Text = ""
            ' clear Pagamento Entidade Name
            Me.TxtPagamentoEntidadeNome.Text = ""
            ' clear Pagamento Tipo Numerario Radio
            Me.RadPagamentoTipoNumerario.Checked = True
            ' clear Pagamento Tipo Cheque Radio
            Me.RadPagamentoTipoCheque.Checked = False
            ' clear Pagamento Tipo Transferencia Radio
            Me.RadPagamentoTipoTransferencia.Checked = False
            ' clear Pagamento Tipo Letra Radio
            Me.RadPagamentoTipoLetra.Checked = False
            ' clear Pagamento Tipo Debito Conta Radio
            Me.RadPagamentoTipoDebitoConta.Checked = False
            ' clear Pagamento Tipo Encontro Contas Radio
            Me.RadPagamentoTipoEncontroContas.Checked = False
            ' clear Pagamento Tipo Conta Radio
            Me.RadPagamentoTipoConta.Checked = False
            ' clear Pagamento Tipo Multibanco Radio
            Me.RadPagamentoTipoMultibanco.Checked = False
            ' clear Pagamento Codigo Documento / Codigo Documento Data / Codigo Documento Banco
            Me.LblPagamentoDocumentoCodigo.Text = "----------"
            Me.TxtPagamentoDocumentoCodigo.Text = ""
            If IsNothing(Me.CmbPagamentoDocumentoBanco.DataSource) = False Then
                Try
                    ' Only on init are the bound bank rows emptied. The following LoadControlData
                    ' call on init refills them.
                    CType(Me.CmbPagamentoDocumentoBanco.DataSource, DataTable).Rows.Clear()
                Catch
                End Try
            End If
            Me.DtpPagamentoDocumentoData.Value = Date.Today.ToString
            ' clear Pagamento Codigo Descricao
            Me.TxtPagamentoDescricao.Text = ""
            ' clear Pagamento Codigo Transferencia NIB
            Me.TxtPagamentoTransferenciaNib.Text = ""
            ' clear Pagamento Valor
            Me.TxtPagamentoValor.Text = VB6.Format(0.0, "0.00")
            ' clear Pagamento Credito
            Me.TxtPagamentoCredito.Text = VB6.Format(0.0, "0.00")
            ' clear Pagamento Valor Atribuido
            Me.TxtPagamentoValorAtribuido.Text = VB6.Format(0.0, "0.00")
            ' clear Pagamento Valor Nao Atribuido
            Me.TxtPagamentoValorNaoAtribuido.Text = VB6.Format(0.0, "0.00")
            ' clear Pagamento Descontos
            Me.TxtPagamentoDescontos.Text = VB6.Format(0.0, "0.00")
            ' clear Pagamento Criado
            Me.TxtPagamentoCriado.Text = ""
            ' clear Pagamento Modificado
            Me.TxtPagamentoModificado.Text = ""
            ' clear Pagamento Cliente Documentos
            Try
                Me.DgvPagamentoDocumentos.Rows.Clear()
            Catch
            End Try
        Else
            ' Outside init only the current view's controls are cleared. The other views keep
            ' their contents, and the list filters are never cleared here.
            Select Case _formMode
                Case FormModeEnum.Master
                    ' clear Pagamentos Autos Clientes PagamentosAutos.CliCb
                    If IsNothing(Me.DgvPagamentos.DataSource) = False Then
                        Try
                            CType(Me.DgvPagamentos.DataSource, DataTable).Rows.Clear()
                        Catch
                        End Try
                    End If
                Case FormModeEnum.Transition
                    ' clear Pagamentos Autos Clientes Find Clientes Datatable
                    If IsNothing(Me.DgvClientes.DataSource) = False Then
                        Try
                            CType(Me.DgvClientes.DataSource, DataTable).Rows.Clear()
                        Catch
                        End Try
                    End If
                    ' clear Pagamentos Autos Clientes Clientes Documentos
                    Try
                        Me.DgvClienteDocumentos.Rows.Clear()
                    Catch
                    End Try
                    Me.LblClienteDividaValue.Text = VB6.Format(0.0, "0.00")
                    Me.LblDocumentoDividaValue.Text = VB6.Format(0.0, "0.00")
                    Me.LblDocumentoDividaPercentValue.Text = "0%"
                Case FormModeEnum.Detail

                    ' clear Pagamento Codigo
                    Me.TxtPagamentoCodigo.Text = ""
                    ' clear Pagamento Payment Status label
                    Me.LblPagamentoPaymentStatus.Visible = False
                    ' clear Pagamento Data Emissao
                    Me.DtpPagamentoDataEmissao.Value = Date.Today.ToString
                    ' clear Pagamento Entidade Codigo
                    Me.TxtPagamentoEntidadeCodigo.Text = ""
                    ' clear Pagamento Entidade Name
                    Me.TxtPagamentoEntidadeNome.Text = ""
                    ' clear Pagamento Tipo Numerario Radio
                    Me.RadPagamentoTipoNumerario.Checked = True
                    ' clear Pagamento Tipo Cheque Radio
                    Me.RadPagamentoTipoCheque.Checked = False
                    ' clear Pagamento Tipo Transferencia Radio
                    Me.RadPagamentoTipoTransferencia.Checked = False
                    ' clear Pagamento Tipo Letra Radio
                    Me.RadPagamentoTipoLetra.Checked = False
                    ' clear Pagamento Tipo Debito Conta Radio
                    Me.RadPagamentoTipoDebitoConta.Checked = False
                    ' clear Pagamento Tipo Encontro Contas Radio
                    Me.RadPagamentoTipoEncontroContas.Checked = False
                    ' clear Pagamento Tipo Conta Radio
                    Me.RadPagamentoTipoConta.Checked = False
                    ' clear Pagamento Tipo Multibanco Radio
                    Me.RadPagamentoTipoMultibanco.Checked = False
                    ' clear Pagamento Codigo Documento / Codigo Documento Data / Codigo Documento Banco
                    Me.LblPagamentoDocumentoCodigo.Text = "----------"
                    Me.TxtPagamentoDocumentoCodigo.Text = ""
                    ' Outside init the bank list is kept, because LoadFormData reloads it only on
                    ' init. The selection is reset to the first entry instead, and the check
                    ' avoids ArgumentOutOfRangeException on an empty list.
                    If Me.CmbPagamentoDocumentoBanco.Items.Count > 0 Then
                        Me.CmbPagamentoDocumentoBanco.SelectedIndex = 0
                    End If
                    Me.DtpPagamentoDocumentoData.Value = Date.Today.ToString
                    ' clear Pagamento Codigo Descricao
                    Me.TxtPagamentoDescricao.Text = ""
                    ' clear Pagamento Codigo Transferencia NIB
                    Me.TxtPagamentoTransferenciaNib.Text = ""
                    ' clear Pagamento Valor
                    Me.TxtPagamentoValor.Text = VB6.Format(0.0, "0.00")
                    ' clear Pagamento Credito
                    Me.TxtPagamentoCredito.Text = VB6.Format(0.0, "0.00")
                    ' clear Pagamento Valor Atribuido
                    Me.TxtPagamentoValorAtribuido.Text = VB6.Format(0.0, "0.00")
                    ' clear Pagamento Valor Nao Atribuido
                    Me.TxtPagamentoValorNaoAtribuido.Text = VB6.Format(0.0, "0.00")
                    ' clear Pagamento Descontos
                    Me.TxtPagamentoDescontos.Text = VB6.Format(0.0, "0.00")
                    ' clear Pagamento Criado
                    Me.TxtPagamentoCriado.Text = ""
                    ' clear Pagamento Modificado
                    Me.TxtPagamentoModificado.Text = ""
                    ' clear Pagamento Cliente Documentos
                    Try
                        Me.DgvPagamentoDocumentos.Rows.Clear()
                    Catch
                    End Try
            End Select
        End If
    End Sub
    ''' <summary>
    ''' Resets the fields behind the views. With init everything is reset, otherwise only the fields
    ''' owned by the current _formMode.
    ''' </summary>
    Private Sub ClearData(Optional init As Boolean = False)
        If init = True Then
            ' clear Pagamentos Autos Clientes Filters
            Me._pagamentosFilterText = ""
            ' clear Pagamentos Autos Clientes Filter Pagamento Autos CliCb Anos list
            Me._anosFilter = Nothing
            ' clear Pagamentos Autos Clientes Filter Pagamento Autos CliCb Meses list
            Me._mesesFilter = Nothing
            ' clear Pagamentos Autos Clientes Rc Pagamento
            Me._pagamentoAutoCliCbDataTable = Nothing
            Me._pagamentoAutoCliCb = Nothing
            ' clear Pagamentos Autos Clientes Find Clientes
            Me._clientesFilterText = ""
            '   clear Pagamentos Autos Clientes Find Clientes Datatable
            Me._clientesDataTable = Nothing
            '   clear Pagamentos Autos Clientes Clientes
            Me._documentoCbPorLiquidarList = Nothing
            ' _documentoCbCodigos is reset on init and in Detail mode, but not in Transition mode.
            Me._documentoCbCodigos = Nothing
            Me._cliente = Nothing
            ' clear Pagamentos Autos Clientes Clientes Divida
            Me._clienteDivida = Nothing
            ' clear Pagamentos Autos Clientes Clientes Documentos Divida Total
            Me._clienteDividaDocumento = Nothing
            ' clear Pagamentos Autos Clientes Clientes Documentos Divida Percent.
            Me._clienteDividaPercentDocumento = Nothing
            ' clear Pagamentos Autos Clientes Clientes Documentos Credito
            Me._clienteCredito = Nothing
            ' clear Pagamentos Autos Clientes Rl Pagamento Linhas
            Me._pagamentoAutoCliLnList = Nothing
            ' clear Pagamentos Autos Clientes Rl Pagamento Linhas Atribuido
            Me._pagamentoValorAtribuido = Nothing
            ' clear Pagamentos Autos Clientes Rl Pagamento Linhas Nao Atribuido
            Me._pagamentoValorNaoAtribuido = Nothing
            ' clear Pagamentos Autos Clientes Rl Pagamento Linhas Valor
            Me._pagamentoValor = Nothing
            ' clear Pagamentos Autos Clientes Rl Pagamento Linhas Valor
            Me._pagamentoValorExtenso = Nothing
            ' clear Pagamentos Autos Clientes Rl Pagamento Linhas Descontos
            Me._pagamentoDescontos = Nothing
            ' clear Pagamentos Autos Clientes Rl Pagamento Linhas Documento Valor Nao Atribuido
            Me._documentosValorNaoAtribuido = Nothing
            ' clear Pagamentos Autos Clientes Rl Pagamento Linhas Linha Ini.
            Me._pagamentoLinhaIni = Nothing
            ' Assigning Nothing to a Decimal or Boolean field stores its default, 0 or False, so
            ' these totals reset to zero rather than to null.
            Me._pagamentoLinhaPagamentoIni = Nothing
            Me._pagamentoLinhaVDescontoIni = Nothing
        Else
            Select Case _formMode
                Case FormModeEnum.Master
                    '   clear Pagamentos Autos Clientes Rc Pagamento
                    Me._pagamentoAutoCliCbDataTable = Nothing
                    ' Master clears the list table and the selected payment but keeps the selected
                    ' customer.
                    Me._pagamentoAutoCliCb = Nothing
                ' This also drops the selected payment. Unless it is set again before the detail
                ' view loads, that view takes the create path.
                Case FormModeEnum.Transition
                    '   clear Pagamentos Autos Clientes Find Clientes Datatable
                    Me._clientesDataTable = Nothing
                    '   clear Pagamentos Autos Clientes Clientes
                    Me._documentoCbPorLiquidarList = Nothing
                    Me._cliente = Nothing
                    ' clear Pagamentos Autos Clientes Clientes Divida
                    Me._clienteDivida = Nothing
                    ' clear Pagamentos Autos Clientes Clientes Documentos Divida Total
                    Me._clienteDividaDocumento = Nothing
                    ' clear Pagamentos Autos Clientes Clientes Documentos Divida Percent.
                    Me._clienteDividaPercentDocumento = Nothing
                    ' clear Pagamentos Autos Clientes Clientes Documentos Credito
                    Me._clienteCredito = Nothing
                    '   clear Pagamentos Autos Clientes Rc Pagamento
                    Me._pagamentoAutoCliCb = Nothing
                ' Detail clears the line list and totals but leaves _pagamentoAutoCliCb, _cliente
                ' and _clienteCredito for LoadFormData to read.
                Case FormModeEnum.Detail
                    ' clear Pagamentos Autos Clientes Rl Pagamento Linhas
                    Me._documentoCbCodigos = Nothing
                    ' clear Pagamentos Autos Clientes Rl Pagamento Linhas Document
                    Me._pagamentoAutoCliLnList = Nothing
                    ' clear Pagamentos Autos Clientes Rl Pagamento Linhas Atribuido
                    Me._pagamentoValorAtribuido = Nothing
                    ' clear Pagamentos Autos Clientes Rl Pagamento Linhas Nao Atribuido
                    Me._pagamentoValorNaoAtribuido = Nothing
                    ' clear Pagamentos Autos Clientes Rl Pagamento Linhas Valor
                    Me._pagamentoValor = Nothing
                    ' clear Pagamentos Autos Clientes Rl Pagamento Linhas Valor
                    Me._pagamentoValorExtenso = Nothing
                    ' clear Pagamentos Autos Clientes Rl Pagamento Linhas Descontos
                    Me._pagamentoDescontos = Nothing
                    ' clear Pagamentos Autos Clientes Rl Pagamento Linhas Documento Valor Nao Atribuido
                    Me._documentosValorNaoAtribuido = Nothing
                    ' clear Pagamentos Autos Clientes Rl Pagamento Linhas Linha Ini.
                    Me._pagamentoLinhaIni = Nothing
                    Me._pagamentoLinhaPagamentoIni = Nothing
                    Me._pagamentoLinhaVDescontoIni = Nothing
            End Select
        End If
    End Sub
    ''' <summary>
    ''' Disables the toolbar and grids, clears, then loads. Returns True only when LoadData
    ''' succeeds. On False the controls stay disabled, because nothing re-enables them.
    ''' </summary>
    Private Function LoadFormData(Optional init As Boolean = False) As Boolean
#Region "Prevent form enter bug"
        'Prevent form enter bug
        Me.TstPagamentos.Enabled = False
        Me.DgvPagamentos.Enabled = False
#End Region

#Region "DgvClientes bug lost focus"
        'DgvClientes bug lost focus
        Me.DgvClientes.Enabled = False
#End Region

#Region "Clears form data"
        'Clears form data
        ClearFormData(init)
#End Region

#Region "Loads form data"
        'Loads form data
        If LoadData(init) Then
            ' Loads Combo data
            If init Then
                ' The month and year combos were emptied by ClearFormData(init). These calls are
                ' what repopulate them.
                LoadControlData(Me.CmbPagamentosMesesFilter, Nothing)
                LoadControlData(Me.CmbPagamentosAnosFilter, Nothing)
                LoadControlData(Me.CmbPagamentoDocumentoBanco, Nothing)
                Me.TstPagamentos.Enabled = True
                Me.DgvPagamentos.Enabled = True
                Me.DgvClientes.Enabled = True
                ' The init path returns here after filling the filter and bank combos, so no grid
                ' or detail is loaded on init. The mode Select below runs only on later calls.
                Return True
            End If
            ' Loads form data
            Select Case Me._formMode
                Case FormModeEnum.Master
                    LoadControlData(Me.DgvPagamentos, Nothing)
                Case FormModeEnum.Transition
                    LoadControlData(Me.DgvClientes, Nothing)
                Case FormModeEnum.Detail
                    ' _pagamentoAutoCliCb being Nothing is what selects create mode here, so
                    ' ClearData keeps it, along with _cliente and _clienteCredito, in Detail mode.
                    ' Clearing them in that branch would turn every detail reload into a create,
                    ' or a NullReferenceException on _cliente.
                    If IsNothing(Me._pagamentoAutoCliCb) Then
                        ' On create, both the unassigned box and the credit box start at the
                        ' customer's existing credit. With a credit of 25 both read "25.00". When
                        ' viewing, they come from different fields, CreditoAnterior and Credito.
                        Me.TxtPagamentoValorNaoAtribuido.Text = _
                            VB6.Format(Me._clienteCredito, "0.00")
                        ' The "type" entry tells LoadControlData which of two grid loads to do,
                        ' "create" here and "detail" when viewing a stored payment.
                        LoadControlData(Me.DgvPagamentoDocumentos, New Generic.Dictionary(Of String, Object) From {{"type", "create"}})
                        ' On the create path _cliente must be set, because it is dereferenced
                        ' without a check. Transition-mode clearing sets it to Nothing, so
                        ' something must assign it again before a Detail load.
                        Me.TxtPagamentoEntidadeCodigo.Text = Me._cliente.Codigo_Manual
                        Me.TxtPagamentoEntidadeNome.Text = Me._cliente.Nome_Cliente
                        Me.TxtPagamentoCredito.Text = _
                            VB6.Format(Me._clienteCredito, "0.00")
                    Else
                        ' Data_Emissao is read through .Value, so a stored payment with no
                        ' emission date throws InvalidOperationException instead of loading.
                        LoadControlData(Me.DgvPagamentoDocumentos, New Generic.Dictionary(Of String, Object) From {{"type", "detail"}})
                        ' Loads Pagamento Codigo
                        Me.TxtPagamentoCodigo.Text = Me._pagamentoAutoCliCb.Codigo
                        ' Loads Pagamento Payment Status label
                        Me.LblPagamentoPaymentStatus.Visible = Me._pagamentoAutoCliCb.PaymentStatus = "A"
                        ' Loads Pagamento Data Emissao
                        Me.DtpPagamentoDataEmissao.Value = Me._pagamentoAutoCliCb.Data_Emissao.Value
                        ' Loads Pagamento Entidade Codigo
                        Me.TxtPagamentoEntidadeCodigo.Text = Me._pagamentoAutoCliCb.Cod_Cliente
                        ' Loads Pagamento Entidade Name
                        Me.TxtPagamentoEntidadeNome.Text = Me._pagamentoAutoCliCb.Nome_Cliente
                        ' Loads Pagamento Tipo Numerario Radio
                        Me.RadPagamentoTipoNumerario.Checked = If(Me._pagamentoAutoCliCb.Numerario, True, False)
                        ' Loads Pagamento Tipo Cheque Radio
                        Me.RadPagamentoTipoCheque.Checked = If(Me._pagamentoAutoCliCb.Cheque, True, False)
                        ' Loads Pagamento Tipo Transferencia Radio
                        Me.RadPagamentoTipoTransferencia.Checked = If(Me._pagamentoAutoCliCb.Transferencia, True, False)
                        ' Loads Pagamento Tipo Letra Radio
                        Me.RadPagamentoTipoLetra.Checked = If(Me._pagamentoAutoCliCb.Letras, True, False)
                        ' Each radio is set from its own flag. If these radios share a container,
                        ' setting one to True unchecks the others, so when several flags are set
                        ' the last one assigned wins, with Multibanco last. When no flag is set,
                        ' none stays checked.
                        Me.RadPagamentoTipoDebitoConta.Checked = If(Me._pagamentoAutoCliCb.Debito, True, False)
                        ' Loads Pagamento Tipo Encontro Contas Radio
                        Me.RadPagamentoTipoEncontroContas.Checked = If(Me._pagamentoAutoCliCb.ENCCONTAS, True, False)
                        ' Loads Pagamento Tipo Conta Radio
                        Me.RadPagamentoTipoConta.Checked = If(Me._pagamentoAutoCliCb.PgPConta, True, False)
                        ' Loads Pagamento Tipo Multibanco Radio
                        Me.RadPagamentoTipoMultibanco.Checked = If(Me._pagamentoAutoCliCb.Multibanco, True, False)
                        ' Loads Pagamento Codigo Documento / Codigo Documento Data / Codigo Documento Banco
                        If Me._pagamentoAutoCliCb.Cheque = True Then
                            ' Cheque is tested before Letras, so a record with both flags gets the
                            ' cheque caption.
                            Me.LblPagamentoDocumentoCodigo.Text = "Nº Cheque : "
                        ElseIf Me._pagamentoAutoCliCb.Letras = True Then
                            Me.LblPagamentoDocumentoCodigo.Text = "Nº Letra : "
                        Else
                            Me.LblPagamentoDocumentoCodigo.Text = "----------"
                        End If
                        ' Num_Cheque is shown whatever the payment type; only the caption above it
                        ' changes.
                        Me.TxtPagamentoDocumentoCodigo.Text = Me._pagamentoAutoCliCb.Num_Cheque
                        ' A null bank is mapped to "" so SelectedValue gets a string instead of
                        ' Nothing.
                        Me.CmbPagamentoDocumentoBanco.SelectedValue = If(IsNothing(Me._pagamentoAutoCliCb.Banco), "", Me._pagamentoAutoCliCb.Banco)
                        ' A stored payment with no cheque date, such as one paid in cash, shows
                        ' today's date here.
                        Me.DtpPagamentoDocumentoData.Value = Me._pagamentoAutoCliCb.DataCheque.GetValueOrDefault(Date.Today)
                        ' Loads Pagamento Codigo Descricao
                        Me.TxtPagamentoDescricao.Text = Me._pagamentoAutoCliCb.Cod_Letra
                        ' Loads Pagamento Codigo Transferencia NIB
                        Me.TxtPagamentoTransferenciaNib.Text = Me._pagamentoAutoCliCb.Num_Conta_Trf
                        ' Loads Pagamento Valor
                        Me.TxtPagamentoValor.Text = _
                            VB6.Format(Me._pagamentoAutoCliCb.Valor_Pagamento, "0.00")
                        ' Loads Pagamento Credito
                        Me.TxtPagamentoCredito.Text = VB6.Format(Me._pagamentoAutoCliCb.CreditoAnterior, "0.00")
                        ' Loads Pagamento Valor Atribuido
                        Me.TxtPagamentoValorAtribuido.Text = _
                            VB6.Format(Me._pagamentoAutoCliCb.VAtribuido, "0.00")
                        ' Loads Pagamento Valor Nao Atribuido
                        Me.TxtPagamentoValorNaoAtribuido.Text = _
                            VB6.Format(Me._pagamentoAutoCliCb.Credito, "0.00")
                        ' Loads Pagamento Descontos
                        Me.TxtPagamentoDescontos.Text = _
                            VB6.Format(Me._pagamentoAutoCliCb.Desconto, "0.00")
                        ' Loads Pagamento Criado
                        Me.TxtPagamentoCriado.Text = Me._pagamentoAutoCliCb.Criado
                        ' Loads Pagamento Modificado
                        Me.TxtPagamentoModificado.Text = Me._pagamentoAutoCliCb.Modificado
                    End If
            End Select
            Me.TstPagamentos.Enabled = True
            Me.DgvPagamentos.Enabled = True
            Me.DgvClientes.Enabled = True
            Return True
        End If
        Return False
#End Region
    End Function

#End Region

End Class
