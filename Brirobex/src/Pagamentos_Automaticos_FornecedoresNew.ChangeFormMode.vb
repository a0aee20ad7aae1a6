' Switches the payment form between three screens by toggling which toolbar buttons, panels and
' inputs are usable: the Master list, the Transition supplier picker and the Detail of one
' payment. ChangeFormMode records the chosen mode in _formMode and then calls LoadFormStruct
' followed by LoadFormData. LoadFormStruct reads _formMode, so the field must be set before it
' runs. In Detail mode, whether _pagamentoAutoFornCb is Nothing decides which of Save or Remove
' appears, which inputs are editable and how the detail documents grid is structured.
Partial Public Class Pagamentos_Automaticos_FornecedoresNew
    Inherits DevComponents.DotNetBar.Office2007Form

#Region "Structure"
#Region "Helper functions"
    ''' <summary>
    ''' Each branch sets every toolbar button and every panel, so the visible state does not depend
    ''' on the previous mode. A value outside the three cases changes no controls and leaves
    ''' _formMode as it was, yet still reloads structure and data.
    ''' </summary>
    Private Sub ChangeFormMode(ByVal formMode As FormModeEnum, Optional ByVal parameters As Dictionary(Of String, Object) = Nothing)
        Select Case formMode
            Case FormModeEnum.Master

                ' LoadFormStruct at the end of this method branches on this field, so it must be
                ' assigned inside every case.
                _formMode = FormModeEnum.Master

                BtnToolbarCreate.Visible = True
                BtnToolbarRemove.Visible = False
                BtnToolbarSave.Visible = False
                BtnToolbarCompute.Visible = False
                ' Compute is hidden and disabled here, and Transition shows it still disabled, so
                ' some other code must enable it.
                BtnToolbarCompute.Enabled = False
                BtnToolbarPrint.Visible = True
                BtnToolbarReport.Visible = True
                BtnToolbarWalletChecks.Visible = True
                BtnToolbarCancel.Visible = False

                PnlList.Visible = True
                DgvPagamentos.Enabled = True
                LblPagamentosFind.Enabled = True
                TxtPagamentosFilter.Enabled = True
                CmbPagamentosMesesFilter.Enabled = True
                CmbPagamentosAnosFilter.Enabled = True

                PnlDetail.Visible = False
                TxtPagamentoCodigo.ReadOnly = True
                TxtPagamentoEntidadeCodigo.ReadOnly = True
                TxtPagamentoEntidadeNome.ReadOnly = True
                GrpPagamentoTipo.Enabled = False
                GrpPagamentoDocumento.Enabled = False
                GrpPagamentoTransferencia.Enabled = False
                TxtPagamentoDescricao.ReadOnly = True
                TxtPagamentoValor.ReadOnly = True
                BtnPagamentoValorUnlock.Visible = False
                TxtPagamentoCredito.ReadOnly = True
                TxtPagamentoValorAtribuido.ReadOnly = True
                TxtPagamentoValorNaoAtribuido.ReadOnly = True
                TxtPagamentoDescontos.ReadOnly = True
                DgvPagamentoDocumentos.Enabled = False
                TxtPagamentoCriado.ReadOnly = True
                TxtPagamentoModificado.ReadOnly = True

                PnlTransition.Visible = False
                DgvFornecedores.Enabled = False
                LblFornecedoresFind.Enabled = False
                TxtFornecedoresFind.Enabled = False
                DgvFornecedorDocumentos.Enabled = False

                ' Focus goes to the filter box, which is enabled a few lines above; giving focus
                ' to a disabled control would do nothing.
                TxtPagamentosFilter.Focus()

            Case FormModeEnum.Transition

                _formMode = FormModeEnum.Transition

                BtnToolbarCreate.Visible = False
                BtnToolbarRemove.Visible = False
                BtnToolbarSave.Visible = False
                BtnToolbarCompute.Visible = True
                ' Compute becomes visible but stays disabled in this mode; nothing in this method
                ' turns it on.
                BtnToolbarCompute.Enabled = False
                BtnToolbarPrint.Visible = False
                BtnToolbarReport.Visible = False
                BtnToolbarWalletChecks.Visible = False
                BtnToolbarCancel.Visible = True

                PnlList.Visible = False
                DgvPagamentos.Enabled = False
                LblPagamentosFind.Enabled = False
                TxtPagamentosFilter.Enabled = False
                CmbPagamentosMesesFilter.Enabled = False
                CmbPagamentosAnosFilter.Enabled = False

                PnlDetail.Visible = False
                TxtPagamentoCodigo.ReadOnly = True
                TxtPagamentoEntidadeCodigo.ReadOnly = True
                TxtPagamentoEntidadeNome.ReadOnly = True
                GrpPagamentoTipo.Enabled = False
                GrpPagamentoDocumento.Enabled = False
                GrpPagamentoTransferencia.Enabled = False
                TxtPagamentoDescricao.ReadOnly = True
                TxtPagamentoValor.ReadOnly = True
                BtnPagamentoValorUnlock.Visible = False
                TxtPagamentoCredito.ReadOnly = True
                TxtPagamentoValorAtribuido.ReadOnly = True
                TxtPagamentoValorNaoAtribuido.ReadOnly = True
                TxtPagamentoDescontos.ReadOnly = True
                DgvPagamentoDocumentos.Enabled = False
                TxtPagamentoCriado.ReadOnly = True
                TxtPagamentoModificado.ReadOnly = True

                PnlTransition.Visible = True
                DgvFornecedores.Enabled = True
                LblFornecedoresFind.Enabled = True
                TxtFornecedoresFind.Enabled = True
                DgvFornecedorDocumentos.Enabled = True


                ' The supplier search box gets focus because it is the first input this mode
                ' enables.
                TxtFornecedoresFind.Focus()

            Case FormModeEnum.Detail

                _formMode = FormModeEnum.Detail

                BtnToolbarCreate.Visible = False
                ' Remove and Save are exclusive. When _pagamentoAutoFornCb holds a value, only
                ' Remove shows; when it is Nothing, only Save shows.
                BtnToolbarRemove.Visible = Not IsNothing(_pagamentoAutoFornCb)
                BtnToolbarSave.Visible = If(IsNothing(_pagamentoAutoFornCb), True, False)
                BtnToolbarCompute.Visible = False
                BtnToolbarCompute.Enabled = False
                BtnToolbarPrint.Visible = False
                BtnToolbarReport.Visible = False
                BtnToolbarWalletChecks.Visible = False
                BtnToolbarCancel.Visible = True

                PnlList.Visible = False
                DgvPagamentos.Enabled = False
                LblPagamentosFind.Enabled = False
                TxtPagamentosFilter.Enabled = False
                CmbPagamentosMesesFilter.Enabled = False
                CmbPagamentosAnosFilter.Enabled = False

                PnlDetail.Visible = True

                TxtPagamentoCodigo.ReadOnly = True
                TxtPagamentoEntidadeCodigo.ReadOnly = True
                TxtPagamentoEntidadeNome.ReadOnly = True

                ' The payment type can only be changed while _pagamentoAutoFornCb is Nothing.
                GrpPagamentoTipo.Enabled = If(IsNothing(_pagamentoAutoFornCb), True, False)
                TxtPagamentoDocumentoCodigo.ReadOnly = True
                BtnPagamentoDocumento.Visible = False
                CmbPagamentoDocumentoBanco.Enabled = False

                ' The document group is enabled, but its code box is read-only and its button and
                ' bank combo are off. Only the group's other children, if any, become usable.
                GrpPagamentoDocumento.Enabled = True
                GrpPagamentoTransferencia.Enabled = False

                ' The description stays editable only while _pagamentoAutoFornCb is Nothing.
                TxtPagamentoDescricao.ReadOnly = Not IsNothing(_pagamentoAutoFornCb)

                BtnPagamentoValorUnlock.Visible = False
                ' With _pagamentoAutoFornCb Nothing and _pagamentoValorNaoAtribuido = 0, the
                ' amount becomes editable. With a nonzero value such as 150, only the unlock
                ' button appears, and the amount keeps the ReadOnly value left by the previous
                ' mode (True after Master or Transition).
                If IsNothing(_pagamentoAutoFornCb) Then
                    If _pagamentoValorNaoAtribuido = 0 Then
                        TxtPagamentoValor.ReadOnly = False
                    Else
                        BtnPagamentoValorUnlock.Visible = True
                    End If
                Else
                    TxtPagamentoValor.ReadOnly = True
                End If
                TxtPagamentoCredito.ReadOnly = True
                TxtPagamentoValorAtribuido.ReadOnly = True
                TxtPagamentoValorNaoAtribuido.ReadOnly = True
                TxtPagamentoDescontos.ReadOnly = True

                DgvPagamentoDocumentos.Enabled = True
                TxtPagamentoCriado.ReadOnly = True
                TxtPagamentoModificado.ReadOnly = True

                PnlTransition.Visible = False
                DgvFornecedores.Enabled = False
                LblFornecedoresFind.Enabled = False
                TxtFornecedoresFind.Enabled = False
                DgvFornecedorDocumentos.Enabled = False

                ' The amount is selected before it gets focus, so typing replaces the whole value.
                ' If the amount is read-only, the text is still selected but cannot be
                ' overwritten.
                If IsNothing(_pagamentoAutoFornCb) Then
                    TxtPagamentoValor.SelectAll()
                    TxtPagamentoValor.Focus()
                Else
                    TxtPagamentoDescricao.Focus()
                End If
        End Select

        ' Structure is loaded before data so the grids and combos have their layout before they
        ' are filled.
        LoadFormStruct()
        LoadFormData()
    End Sub
    ''' <summary>
    ''' When init is True, only the filter combos, the main grids and the bank combo get their
    ''' structure, and the mode is ignored. When init is False, only the Detail documents grid is
    ''' rebuilt.
    ''' </summary>
    Private Sub LoadFormStruct(Optional ByVal init As Boolean = False)
        If init Then
            LoadControlStruct(CmbPagamentosMesesFilter)
            LoadControlStruct(CmbPagamentosAnosFilter)
            LoadControlStruct(DgvPagamentos)
            LoadControlStruct(DgvFornecedores)
            LoadControlStruct(DgvFornecedorDocumentos)
            LoadControlStruct(CmbPagamentoDocumentoBanco)

        Else
            ' Master and Transition reuse the structure built during initialization.
            Select Case _formMode
                Case FormModeEnum.Master
                    ' No structure changes

                Case FormModeEnum.Transition
                    ' No structure changes

                Case FormModeEnum.Detail
                    ' The same grid gets a "create" or "detail" layout, depending on whether
                    ' _pagamentoAutoFornCb is Nothing. It is rebuilt on every entry to Detail, so
                    ' switching between the two layouts needs no extra call.
                    If IsNothing(_pagamentoAutoFornCb) Then
                        LoadControlStruct(DgvPagamentoDocumentos, New Dictionary(Of String, Object) From {{"type", "create"}})
                    Else
                        LoadControlStruct(DgvPagamentoDocumentos, New Dictionary(Of String, Object) From {{"type", "detail"}})
                    End If

            End Select
        End If
    End Sub

#End Region
#End Region

End Class
