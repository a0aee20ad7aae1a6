' Backs a form with three modes (Master, Transition, Detail), each owning its own grid or panel
' plus the cached query results and running totals it uses. LoadFormData is the entry point: it
' disables the toolstrip and two grids, calls ClearFormData (which first calls ClearData), then
' LoadData, then fills controls through LoadControlData, and re-enables the controls. With init
' set, every field and control is reset and only the filter and bank combo lists are filled.
' Otherwise only the slice belonging to the current _formMode is reset and reloaded. Detail mode
' relies on _pagamentoAutoFornCb and _fornecedor surviving from the earlier mode, because its
' branch of ClearData leaves them untouched.
Partial Public Class Pagamentos_Automaticos_FornecedoresNew
    Inherits DevComponents.DotNetBar.Office2007Form

    ''' <summary>
    ''' Year and month filter values; both go back to Nothing only on an init reset, never on a
    ''' per-mode reset.
    ''' </summary>
    Private _anosFilter As String()
    Private _mesesFilter As String()

    'Consultas BD
    Private _pagamentoAutoFornCbDataTable As DataTable
    Private _fornecedoresDataTable As DataTable
    'Object Model
    Private _fornecedor As Model.FornecedoresTable
    Private _documentoCbCodigos As String
    ''' <summary>
    ''' Payment lines keyed by string; discarded on an init reset or a Detail-mode reset so a
    ''' reopened payment starts with no lines.
    ''' </summary>
    Private _pagamentoAutoFornLnList As Dictionary(Of String, Model.PagamentoAutoFornLnTable)

    'Parametros de filtro da pesquisa
    Private _pagamentosFilterText As String
    Private _fornecedoresFilterText As String

    'Valores de calculo
    Private _fornecedorDivida As Decimal
    ''' <summary>
    ''' This value and the percentage below are cleared together with _fornecedorDivida on
    ''' Transition resets and shown in the debt labels that ClearFormData zeroes.
    ''' </summary>
    Private _fornecedorDividaDocumento As Decimal
    Private _fornecedorDividaPercentDocumento As Decimal
    Private _pagamentoValorExtenso As String

    'Variaveis de suporte

    '//////////////////////////////////////////////
    'Interface Load/UnLoad
    '//////////////////////////////////////////////
    Private Sub ClearFormData(Optional ByVal init As Boolean = False)
        ' Field state is cleared before the controls, using the same init flag and mode, so fields
        ' and controls always reset the same slice.
        ClearData(init)

        If init Then
            'Pagamentos
            TxtPagamentosFilter.Text = ""
            CmbPagamentosAnosFilter.Items.Clear()
            CmbPagamentosMesesFilter.Items.Clear()
            If Not IsNothing(DgvPagamentos.DataSource) Then
                Try
                    ' The empty Catch means a DataSource that cannot be cast to DataTable, or a
                    ' clear that throws, is ignored and the reset carries on with the next
                    ' control.
                    CType(DgvPagamentos.DataSource, DataTable).Rows.Clear()
                Catch
                End Try
            End If

            'Fornecedores
            TxtFornecedoresFind.Text = ""
            If Not IsNothing(DgvFornecedores.DataSource) Then
                Try
                    CType(DgvFornecedores.DataSource, DataTable).Rows.Clear()
                Catch
                End Try
            End If
            Try
                ' This grid is cleared through its Rows collection, not a DataSource table like
                ' the grids above.
                DgvFornecedorDocumentos.Rows.Clear()
            Catch
            End Try
            ' Format uses the current culture, so this shows zero with two decimals and the
            ' culture's decimal separator.
            LblFornecedorDividaValue.Text = Format(0.0, "0.00")
            LblDocumentoDividaValue.Text = Format(0.0, "0.00")
            LblDocumentoDividaPercentValue.Text = "0%"

            'Pagamento
            'Cabecalho
            TxtPagamentoCodigo.Text = ""
            LblPagamentoPaymentStatus.Visible = False
            DtpPagamentoDataEmissao.Value = Date.Today.ToString
            TxtPagamentoEntidadeCodigo.Text = ""
            TxtPagamentoEntidadeNome.Text = ""
            ' Cash is the default payment type on a blank form; the other seven type options are
            ' explicitly unchecked.
            RadPagamentoTipoNumerario.Checked = True
            RadPagamentoTipoCheque.Checked = False
            RadPagamentoTipoTransferencia.Checked = False
            RadPagamentoTipoLetra.Checked = False
            RadPagamentoTipoDebitoConta.Checked = False
            RadPagamentoTipoEncontroContas.Checked = False
            RadPagamentoTipoConta.Checked = False
            RadPagamentoTipoMultibanco.Checked = False
            LblPagamentoDocumentoCodigo.Text = "----------"
            TxtPagamentoDocumentoCodigo.Text = ""
            If Not IsNothing(CmbPagamentoDocumentoBanco.DataSource) Then
                Try
                    ' On init the bank list rows are emptied; LoadFormData refills this combo
                    ' later in the same init pass.
                    CType(CmbPagamentoDocumentoBanco.DataSource, DataTable).Rows.Clear()
                Catch
                End Try
            End If
            DtpPagamentoDocumentoData.Value = Date.Today.ToString
            TxtPagamentoDescricao.Text = ""
            TxtPagamentoTransferenciaNib.Text = ""
            TxtPagamentoValor.Text = Format(0.0, "0.00")
            TxtPagamentoCredito.Text = Format(0.0, "0.00")
            TxtPagamentoValorAtribuido.Text = Format(0.0, "0.00")
            TxtPagamentoValorNaoAtribuido.Text = Format(0.0, "0.00")
            TxtPagamentoDescontos.Text = Format(0.0, "0.00")
            'Linhas
            TxtPagamentoCriado.Text = ""
            TxtPagamentoModificado.Text = ""

            Try
                DgvPagamentoDocumentos.Rows.Clear()
            Catch
            End Try

        Else
            ' Non-init reset touches only the section for the active mode; a mode not listed here
            ' resets no controls.
            Select Case _formMode
                Case FormModeEnum.Master
                    'Pagamentos
                    If Not IsNothing(DgvPagamentos.DataSource) Then
                        Try
                            CType(DgvPagamentos.DataSource, DataTable).Rows.Clear()
                        Catch
                        End Try
                    End If

                Case FormModeEnum.Transition
                    'Fornecedores
                    If Not IsNothing(DgvFornecedores.DataSource) Then
                        Try
                            CType(DgvFornecedores.DataSource, DataTable).Rows.Clear()
                        Catch
                        End Try
                    End If
                    Try
                        DgvFornecedorDocumentos.Rows.Clear()
                    Catch
                    End Try
                    LblFornecedorDividaValue.Text = Format(0.0, "0.00")
                    LblDocumentoDividaValue.Text = Format(0.0, "0.00")
                    LblDocumentoDividaPercentValue.Text = "0%"

                Case FormModeEnum.Detail
                    'Pagamento
                    'Cabecalho
                    TxtPagamentoCodigo.Text = ""
                    LblPagamentoPaymentStatus.Visible = False
                    DtpPagamentoDataEmissao.Value = Date.Today.ToString
                    TxtPagamentoEntidadeCodigo.Text = ""
                    TxtPagamentoEntidadeNome.Text = ""
                    RadPagamentoTipoNumerario.Checked = True
                    RadPagamentoTipoCheque.Checked = False
                    RadPagamentoTipoTransferencia.Checked = False
                    RadPagamentoTipoLetra.Checked = False
                    RadPagamentoTipoDebitoConta.Checked = False
                    RadPagamentoTipoEncontroContas.Checked = False
                    RadPagamentoTipoConta.Checked = False
                    RadPagamentoTipoMultibanco.Checked = False
                    LblPagamentoDocumentoCodigo.Text = "----------"
                    TxtPagamentoDocumentoCodigo.Text = ""
                    ' In Detail mode the bank list is kept and only its selection goes back to the
                    ' first item, because the list is filled only on init and clearing its rows
                    ' here would leave it empty until the next init.
                    If CmbPagamentoDocumentoBanco.Items.Count > 0 Then
                        CmbPagamentoDocumentoBanco.SelectedIndex = 0
                    End If
                    DtpPagamentoDocumentoData.Value = Date.Today.ToString
                    TxtPagamentoDescricao.Text = ""
                    TxtPagamentoTransferenciaNib.Text = ""
                    TxtPagamentoValor.Text = Format(0.0, "0.00")
                    TxtPagamentoCredito.Text = Format(0.0, "0.00")
                    TxtPagamentoValorAtribuido.Text = Format(0.0, "0.00")
                    TxtPagamentoValorNaoAtribuido.Text = Format(0.0, "0.00")
                    TxtPagamentoDescontos.Text = Format(0.0, "0.00")
                    'Linhas
                    TxtPagamentoCriado.Text = ""
                    TxtPagamentoModificado.Text = ""

                    Try
                        DgvPagamentoDocumentos.Rows.Clear()
                    Catch
                    End Try

            End Select
        End If
    End Sub

    ''' <summary>
    ''' Mirrors ClearFormData on the field side: init clears all cached tables, models and totals,
    ''' while a mode reset clears only that mode's fields.
    ''' </summary>
    Private Sub ClearData(Optional ByVal init As Boolean = False)
        If init Then
            'Filter
            _pagamentosFilterText = ""
            _anosFilter = Nothing
            _mesesFilter = Nothing
            _pagamentoAutoFornCbDataTable = Nothing
            _pagamentoAutoFornCb = Nothing
            _fornecedoresFilterText = ""
            _fornecedoresDataTable = Nothing
            _documentoCbPorLiquidarList = Nothing
            _documentoCbCodigos = Nothing
            _fornecedor = Nothing
            _fornecedorDivida = 0D
            _fornecedorDividaDocumento = 0D
            _fornecedorDividaPercentDocumento = 0D
            _fornecedorCredito = 0D
            _pagamentoAutoFornLnList = Nothing
            _pagamentoValorAtribuido = 0D
            _pagamentoValorNaoAtribuido = 0D
            _pagamentoValor = 0D
            _pagamentoValorExtenso = Nothing
            _pagamentoDescontos = 0D
            _documentosValorNaoAtribuido = 0D
            _pagamentoLinhaIni = False
            _pagamentoLinhaPagamentoIni = 0D
            _pagamentoLinhaVDescontoIni = 0D

        Else
            Select Case _formMode
                Case FormModeEnum.Master
                    _pagamentoAutoFornCbDataTable = Nothing
                    ' The selected payment header is dropped on both Master and Transition resets
                    ' but kept on a Detail reset, which is how LoadFormData's Detail branch can
                    ' still see the payment chosen earlier.
                    _pagamentoAutoFornCb = Nothing

                Case FormModeEnum.Transition
                    _fornecedoresDataTable = Nothing
                    _documentoCbPorLiquidarList = Nothing
                    ' The supplier is cleared only here and on init, so it remains available when
                    ' the form later switches to Detail for a new payment.
                    _fornecedor = Nothing
                    _fornecedorDivida = 0D
                    _fornecedorDividaDocumento = 0D
                    _fornecedorDividaPercentDocumento = 0D
                    _fornecedorCredito = 0D
                    _pagamentoAutoFornCb = Nothing

                Case FormModeEnum.Detail
                    _documentoCbCodigos = Nothing
                    _pagamentoAutoFornLnList = Nothing
                    _pagamentoValorAtribuido = 0D
                    _pagamentoValorNaoAtribuido = 0D
                    _pagamentoValor = 0D
                    _pagamentoValorExtenso = Nothing
                    _pagamentoDescontos = 0D
                    _documentosValorNaoAtribuido = 0D
                    _pagamentoLinhaIni = False
                    _pagamentoLinhaPagamentoIni = 0D
                    _pagamentoLinhaVDescontoIni = 0D

            End Select
        End If
    End Sub

    ''' <summary>
    ''' Returns False only when LoadData fails, and returns without re-enabling, so the toolstrip
    ''' and both grids stay disabled; otherwise returns True after re-enabling them.
    ''' </summary>
    Private Function LoadFormData(Optional ByVal init As Boolean = False) As Boolean
        'Disable all form controls
        TstPagamentos.Enabled = False
        DgvPagamentos.Enabled = False
        DgvFornecedores.Enabled = False

        'Clear the form
        ClearFormData(init)

        'Create the form Data
        If Not LoadData(init) Then
            Return False
        End If

        ' The init pass fills only the month, year and bank combos and returns; no grid is loaded
        ' until a later call with a specific mode.
        If init Then
            'Pagamentos
            LoadControlData(CmbPagamentosMesesFilter, Nothing)
            LoadControlData(CmbPagamentosAnosFilter, Nothing)

            'Pagamento
            LoadControlData(CmbPagamentoDocumentoBanco, Nothing)

            'Enable all form controls
            TstPagamentos.Enabled = True
            DgvPagamentos.Enabled = True
            DgvFornecedores.Enabled = True

            Return True
        End If

        ' Each mode loads only its own control, matching the slice that ClearData and
        ' ClearFormData just reset.
        Select Case _formMode
            Case FormModeEnum.Master
                'Pagamentos
                LoadControlData(DgvPagamentos, Nothing)

            Case FormModeEnum.Transition
                'Fornecedores
                LoadControlData(DgvFornecedores, Nothing)

            Case FormModeEnum.Detail
                'Pagamento
                If IsNothing(_pagamentoAutoFornCb) Then
                    'Documentos
                    TxtPagamentoValorNaoAtribuido.Text = Format(_fornecedorCredito, "0.00")
                    ' The "type" entry tells LoadControlData whether to build the lines for a new
                    ' payment ("create") or to show a saved one ("detail").
                    LoadControlData(DgvPagamentoDocumentos, New Dictionary(Of String, Object)() From {{"type", "create"}})

                    'Cabecalho
                    TxtPagamentoEntidadeCodigo.Text = _fornecedor.Codigo_Manual
                    TxtPagamentoEntidadeNome.Text = _fornecedor.Nome
                    TxtPagamentoCredito.Text = Format(_fornecedorCredito, "0.00")

                Else
                    'Documentos
                    LoadControlData(DgvPagamentoDocumentos, New Dictionary(Of String, Object)() From {{"type", "detail"}})

                    'Cabecalho
                    TxtPagamentoCodigo.Text = _pagamentoAutoFornCb.Codigo
                    ' The status label is shown only when PaymentStatus is exactly "A".
                    LblPagamentoPaymentStatus.Visible = (_pagamentoAutoFornCb.PaymentStatus = "A")
                    DtpPagamentoDataEmissao.Value = _pagamentoAutoFornCb.Data_Emissao.Value
                    TxtPagamentoEntidadeCodigo.Text = _pagamentoAutoFornCb.Cod_Fornecedor
                    TxtPagamentoEntidadeNome.Text = _pagamentoAutoFornCb.Nome_Fornecedor
                    ' A null payment-type flag reads as False, so each option is checked only when
                    ' its stored flag is True.
                    RadPagamentoTipoNumerario.Checked = If(_pagamentoAutoFornCb.Numerario.GetValueOrDefault(), True, False)
                    RadPagamentoTipoCheque.Checked = If(_pagamentoAutoFornCb.Cheque.GetValueOrDefault(), True, False)
                    RadPagamentoTipoTransferencia.Checked = If(_pagamentoAutoFornCb.Transferencia.GetValueOrDefault(), True, False)
                    RadPagamentoTipoLetra.Checked = If(_pagamentoAutoFornCb.Letras.GetValueOrDefault(), True, False)
                    RadPagamentoTipoDebitoConta.Checked = If(_pagamentoAutoFornCb.Debito.GetValueOrDefault(), True, False)
                    RadPagamentoTipoEncontroContas.Checked = If(_pagamentoAutoFornCb.ENCCONTAS.GetValueOrDefault(), True, False)
                    RadPagamentoTipoConta.Checked = If(_pagamentoAutoFornCb.PgPConta.GetValueOrDefault(), True, False)
                    RadPagamentoTipoMultibanco.Checked = If(_pagamentoAutoFornCb.Multibanco.GetValueOrDefault(), True, False)

                    ' Cheque is tested before Letras, so a header with both flags set gets the
                    ' cheque caption.
                    If _pagamentoAutoFornCb.Cheque.GetValueOrDefault() Then
                        LblPagamentoDocumentoCodigo.Text = "Nº Cheque : "
                    ElseIf _pagamentoAutoFornCb.Letras.GetValueOrDefault() Then
                        LblPagamentoDocumentoCodigo.Text = "Nº Letra : "
                    Else
                        LblPagamentoDocumentoCodigo.Text = "----------"
                    End If
                    TxtPagamentoDocumentoCodigo.Text = _pagamentoAutoFornCb.Num_Cheque
                    ' A null bank becomes an empty string before it is assigned as the combo's
                    ' selected value.
                    CmbPagamentoDocumentoBanco.SelectedValue = If(IsNothing(_pagamentoAutoFornCb.Banco), "", _pagamentoAutoFornCb.Banco)
                    ' A saved header with no cheque date, such as one paid in cash, shows today's
                    ' date here.
                    DtpPagamentoDocumentoData.Value = _pagamentoAutoFornCb.DataCheque.GetValueOrDefault(Date.Today)
                    TxtPagamentoDescricao.Text = _pagamentoAutoFornCb.Cod_Letra
                    TxtPagamentoTransferenciaNib.Text = _pagamentoAutoFornCb.Num_Conta_Trf

                    'Linhas
                    TxtPagamentoValor.Text = Format(_pagamentoAutoFornCb.Valor_Pagamento, "0.00")
                    TxtPagamentoCredito.Text = Format(_pagamentoAutoFornCb.CreditoAnterior, "0.00")
                    TxtPagamentoValorAtribuido.Text = Format(_pagamentoAutoFornCb.VAtribuido, "0.00")
                    TxtPagamentoValorNaoAtribuido.Text = Format(_pagamentoAutoFornCb.Credito, "0.00")
                    TxtPagamentoDescontos.Text = Format(_pagamentoAutoFornCb.Desconto, "0.00")
                    TxtPagamentoCriado.Text = _pagamentoAutoFornCb.Criado
                    TxtPagamentoModificado.Text = _pagamentoAutoFornCb.Modificado

                End If
        End Select

        'Enable all form controls
        TstPagamentos.Enabled = True
        DgvPagamentos.Enabled = True
        DgvFornecedores.Enabled = True

        Return True
    End Function

End Class
