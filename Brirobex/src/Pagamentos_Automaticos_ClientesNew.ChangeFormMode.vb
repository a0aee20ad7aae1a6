' Switches a payments form between three screens by toggling toolbar buttons, panels and field
' editability: a filterable payment list, a transition screen for choosing a client and its
' documents, and a detail screen for one payment. ChangeFormMode stores the chosen mode in
' _formMode, adjusts the controls, then calls LoadFormStruct(False) and LoadFormData(False) so the
' grids follow the new mode. In detail mode, whether _pagamentoAutoCliCb is Nothing chooses
' between entering a new payment and viewing an existing one. LoadFormStruct with init True builds
' the filter combos and grids once; otherwise it reconfigures only the detail documents grid.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports DevComponents.DotNetBar.SuperGrid

Partial Public Class Pagamentos_Automaticos_ClientesNew
    Inherits DevComponents.DotNetBar.Office2007Form

    Private Sub ChangeFormMode(ByVal formMode As FormModeEnum, Optional ByVal parameters As Dictionary(Of String, Object) = Nothing)

        Select Case formMode
            Case FormModeEnum.Master

                ' _formMode must be set here, before LoadFormStruct runs at the end, because that
                ' method branches on the stored field and not on the argument.
                _formMode = FormModeEnum.Master

                BtnToolbarCreate.Visible = True
                BtnToolbarRemove.Visible = False
                BtnToolbarSave.Visible = False
                ' Compute is both hidden and disabled in the list screen, so it cannot be
                ' triggered from here.
                BtnToolbarCompute.Visible = False
                BtnToolbarCompute.Enabled = False
                BtnToolbarPrint.Visible = True
                BtnToolbarEmail.Visible = True
                BtnToolbarReport.Visible = True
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
                ' The client grids and search are disabled so that only the payment list and its
                ' filters respond in this screen.
                DgvClientes.Enabled = False
                LblClientesFind.Enabled = False
                TxtClientesFind.Enabled = False
                DgvClienteDocumentos.Enabled = False

                TxtPagamentosFilter.Focus()

            Case FormModeEnum.Transition

                _formMode = FormModeEnum.Transition

                BtnToolbarCreate.Visible = False
                BtnToolbarRemove.Visible = False
                BtnToolbarSave.Visible = False
                ' Compute becomes visible on entering this screen but starts disabled; nothing in
                ' this method enables it.
                BtnToolbarCompute.Visible = True
                BtnToolbarCompute.Enabled = False
                BtnToolbarPrint.Visible = False
                BtnToolbarEmail.Visible = False
                BtnToolbarReport.Visible = False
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
                ' Only the client search and the client grids are enabled here, and the focus
                ' moves to the client search box.
                DgvClientes.Enabled = True
                LblClientesFind.Enabled = True
                TxtClientesFind.Enabled = True
                DgvClienteDocumentos.Enabled = True

                TxtClientesFind.Focus()

            Case FormModeEnum.Detail

                _formMode = FormModeEnum.Detail

                BtnToolbarCreate.Visible = False
                ' Remove and Save are mutually exclusive: Remove appears only for an existing
                ' payment (_pagamentoAutoCliCb set), and Save only for a new one (Nothing).
                BtnToolbarRemove.Visible = (IsNothing(_pagamentoAutoCliCb) = False)
                BtnToolbarSave.Visible = If(IsNothing(_pagamentoAutoCliCb), True, False)
                BtnToolbarCompute.Visible = False
                BtnToolbarCompute.Enabled = False
                BtnToolbarPrint.Visible = False
                BtnToolbarEmail.Visible = False
                BtnToolbarReport.Visible = False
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
                ' The payment type can be changed only while a new payment is being entered.
                GrpPagamentoTipo.Enabled = If(IsNothing(_pagamentoAutoCliCb), True, False)
                TxtPagamentoDocumentoCodigo.ReadOnly = True
                BtnPagamentoDocumento.Visible = False
                CmbPagamentoDocumentoBanco.Enabled = False
                ' The document group is enabled, but its code field is read-only, its button is
                ' hidden and the bank combo is disabled, so only the group's other contents stay
                ' usable.
                GrpPagamentoDocumento.Enabled = True
                GrpPagamentoTransferencia.Enabled = False
                TxtPagamentoDescricao.ReadOnly = (IsNothing(_pagamentoAutoCliCb) = False)
                BtnPagamentoValorUnlock.Visible = False

                ' For a new payment the amount is directly editable only when
                ' _pagamentoValorNaoAtribuido is 0. With any other value, say 25, the unlock
                ' button appears and the amount keeps the read-only state set by the other modes,
                ' which both set it to True.
                If IsNothing(_pagamentoAutoCliCb) Then
                    If _pagamentoValorNaoAtribuido = 0 Then
                        TxtPagamentoValor.ReadOnly = False
                    Else
                        BtnPagamentoValorUnlock.Visible = True
                    End If
                Else
                    ' An existing payment's amount is always read-only and no unlock button is
                    ' shown.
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
                DgvClientes.Enabled = False
                LblClientesFind.Enabled = False
                TxtClientesFind.Enabled = False
                DgvClienteDocumentos.Enabled = False

                ' The whole amount is selected before focusing so that typing replaces the value;
                ' an existing payment instead starts at its description, the only field still
                ' editable.
                If IsNothing(_pagamentoAutoCliCb) Then
                    TxtPagamentoValor.SelectAll()
                    TxtPagamentoValor.Focus()
                Else
                    TxtPagamentoDescricao.Focus()
                End If

        End Select

        ' Runs after every mode change, including Master and Transition, where LoadFormStruct does
        ' nothing and only LoadFormData acts. The structure is set up before the data is loaded.
        LoadFormStruct(False)
        LoadFormData(False)

    End Sub

    ''' <summary>
    ''' With init True it builds the month and year filters, the three list grids and the bank
    ''' combo, all without parameters. With the default False it only adjusts the detail documents
    ''' grid for the current mode.
    ''' </summary>
    Private Sub LoadFormStruct(Optional ByVal init As Boolean = False)

        If init = True Then

            LoadControlStruct(CmbPagamentosMesesFilter, Nothing)
            LoadControlStruct(CmbPagamentosAnosFilter, Nothing)
            LoadControlStruct(DgvPagamentos, Nothing)
            LoadControlStruct(DgvClientes, Nothing)
            LoadControlStruct(DgvClienteDocumentos, Nothing)
            LoadControlStruct(CmbPagamentoDocumentoBanco, Nothing)

        Else

            Select Case _formMode

                ' The list and transition screens need no structural change after the first build,
                ' so these cases are empty.
                Case FormModeEnum.Master

                Case FormModeEnum.Detail

                    ' The documents grid gets a "type" parameter: "create" when no existing
                    ' payment is loaded, "detail" when _pagamentoAutoCliCb holds one. This matches
                    ' the Save/Remove choice in ChangeFormMode.
                    If IsNothing(_pagamentoAutoCliCb) Then

                        Dim parameters As New Dictionary(Of String, Object)

                        parameters.Add("type", "create")

                        LoadControlStruct(DgvPagamentoDocumentos, parameters)

                    Else

                        Dim parameters As New Dictionary(Of String, Object)

                        parameters.Add("type", "detail")

                        LoadControlStruct(DgvPagamentoDocumentos, parameters)

                    End If

                Case FormModeEnum.Transition

            End Select

        End If

    End Sub

End Class
