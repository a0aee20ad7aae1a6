' Lists supplier payments and supports starting a new supplier payment, from the grid and control
' events of one partial form class. A month and year filter reloads the payments grid.
' Double-clicking a payment reloads it into `_pagamentoAutoFornCb` and switches the form to Detail
' mode. In Transition mode, choosing a supplier chains several loads: the supplier, its pending
' documents and its credit. The total of the selected documents is then shown as a share of the
' supplier's debt. Remembered ids (`_lastPagamentoAutoFornCbId`, `_lastFornecedorId`) let the
' rebinding handlers reselect the same row after a grid reload.
#Region "Imports"

Imports Brirobex.Model
Imports BrirobexComponents

#End Region

Partial Public Class Pagamentos_Automaticos_FornecedoresNew
    Inherits DevComponents.DotNetBar.Office2007Form

#Region "Event Handlers"

    ''' <summary>
    ''' Both filter combos share this handler, so a change to either the month or the year reloads
    ''' the payments grid with the current pair.
    ''' </summary>
    Private Sub CmbPagamentosFilter_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CmbPagamentosMesesFilter.SelectedIndexChanged,
                                                                                                    CmbPagamentosAnosFilter.SelectedIndexChanged
        ' Skips reloading while the payments grid is hidden, so setting the combos up front does
        ' not query the database.
        If Not DgvPagamentos.Visible Then
            Exit Sub
        End If

        ' Both combos need a selection. `Or` evaluates both sides, which is harmless here because
        ' both are plain property reads.
        If CmbPagamentosAnosFilter.SelectedIndex < 0 Or _
           CmbPagamentosMesesFilter.SelectedIndex < 0 Then
            Exit Sub
        End If

        ' No text filter has been set yet, so there is nothing to pass to `LoadPagamentos`.
        If IsNothing(_pagamentosFilterText) Then
            Exit Sub
        End If

        ' The year comes from the selected item's text converted with `CInt`, so the combo items
        ' must be numeric.
        _pagamentosFilterAno = CInt(CmbPagamentosAnosFilter.Items(CmbPagamentosAnosFilter.SelectedIndex))
        ' The month is the zero-based position of the selection, not the item text: picking the
        ' third entry passes 2.
        _pagamentosFilterMes = CmbPagamentosMesesFilter.SelectedIndex

        ' `LoadPagamentos` signals failure by returning Nothing. In that case the table field is
        ' left as Nothing and the grid is not rebound.
        _pagamentoAutoFornCbDataTable = LoadPagamentos(_pagamentosFilterText, _pagamentosFilterAno, _pagamentosFilterMes)
        If IsNothing(_pagamentoAutoFornCbDataTable) Then
            Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & _
                        " @ " & Me.Text & " - " & "ERRO" & " - " & "Erro ao ler pagamentos!")
            MessageBox.Show("Erro ao ler pagamentos!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        LoadControlData(DgvPagamentos, Nothing)
    End Sub

    ''' <summary>
    ''' Runs only in Browse mode. Each formatting event walks every row, not just the cell being
    ''' formatted, so all row colours are reapplied together.
    ''' </summary>
    Private Sub DgvPagamentos_CellFormatting(sender As Object, e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles DgvPagamentos.CellFormatting
        If _formMode <> FormModeEnum.Browse Then
            Exit Sub
        End If

        For Each DgvPagamentosRow As DataGridViewRow In DgvPagamentos.Rows
            Try
                ' With late binding, a status of "A" colours the whole row. A missing or
                ' non-string value throws and is swallowed by the empty Catch below.
                If DgvPagamentosRow.Cells("PaymentStatus").Value = "A" Then
                    DgvPagamentosRow.DefaultCellStyle.BackColor = Color.PaleVioletRed
                End If

                ' Highlights only the Desconto cell when its value is above zero. A null or
                ' non-numeric value throws and that row is skipped silently.
                If Decimal.Compare(DgvPagamentosRow.Cells("Desconto").Value, 0) > 0 Then
                    DgvPagamentosRow.Cells("Desconto").Style.ForeColor = Color.DarkGoldenrod
                End If
            Catch

            End Try
        Next DgvPagamentosRow
    End Sub

    ''' <summary>
    ''' Clicks on the "Codigo" header sort the grid by the "Codigo_Auto" column instead, while the
    ''' sort glyph is drawn on "Codigo". Clicks on other headers are ignored by this handler.
    ''' </summary>
    Private Sub DgvPagamentos_ColumnHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DgvPagamentos.ColumnHeaderMouseClick
        If _formMode <> FormModeEnum.Browse Then
            Exit Sub
        End If

        Dim ColumnClicked As DataGridViewColumn = DgvPagamentos.Columns(e.ColumnIndex)
        Dim ColumToSort As DataGridViewColumn = DgvPagamentos.Columns("Codigo_Auto")

        If ColumnClicked.Name = "Codigo" Then
            ' The glyph doubles as the sort state. None or Descending leads to an Ascending sort,
            ' and Ascending leads to Descending, so repeated clicks toggle.
            Select Case ColumnClicked.HeaderCell.SortGlyphDirection
                Case SortOrder.None, SortOrder.Descending
                    DgvPagamentos.Sort(ColumToSort, System.ComponentModel.ListSortDirection.Ascending)
                    ColumnClicked.HeaderCell.SortGlyphDirection = SortOrder.Ascending
                Case SortOrder.Ascending
                    DgvPagamentos.Sort(ColumToSort, System.ComponentModel.ListSortDirection.Descending)
                    ColumnClicked.HeaderCell.SortGlyphDirection = SortOrder.Descending
            End Select
        End If
    End Sub

    Private Sub DgvPagamentos_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DgvPagamentos.CellDoubleClick
        If _formMode <> FormModeEnum.Browse Then
            Exit Sub
        End If

        ' A row index of -1 means the header row was double-clicked, which has no payment behind
        ' it.
        If e.RowIndex = -1 Then
            Exit Sub
        End If

        Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & _
                    " @ " & Me.Text & " - " & "DClick" & ": " & DgvPagamentos.Name)

        Dim PagamentoId As Int64
        Try
            ' The hidden "Codigo_Auto" cell holds the payment id. A null or non-numeric value
            ' makes the conversion throw, which is reported and aborts the open.
            PagamentoId = CType(DgvPagamentos.Rows(e.RowIndex).Cells("Codigo_Auto").Value, Long)
        Catch ex As Exception
            Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & _
                        " @ " & Me.Text & " - " & "ERRO" & " - " & "Erro ao obter id de pagamento!")
            MessageBox.Show("Erro ao obter id de pagamento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End Try

        ' The form field is replaced before `Refresh` runs. If the read fails, it still holds this
        ' new, unloaded object.
        _pagamentoAutoFornCb = New PagamentoAutoFornCbTable(_modelContext, PagamentoId, Nothing)

        'Carrega os dados da linha de pagamento selecionada
        If Not _pagamentoAutoFornCb.Refresh() Then
            Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & _
                        " @ " & Me.Text & " - " & "ERRO" & " - " & "Erro ao ler pagamento!")
            MessageBox.Show("Erro ao ler pagamento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        ' Remembered so that `DgvPagamentos_DataBindingComplete` can reselect this payment after
        ' the grid is rebound.
        _lastPagamentoAutoFornCbId = PagamentoId
        ' Called only after a successful `Refresh`, so Detail mode opens with the payment's data
        ' loaded.
        Call ChangeFormMode(FormModeEnum.Detail, Nothing)
    End Sub

    Private Sub DgvPagamentos_DataBindingComplete(sender As Object, e As DataGridViewBindingCompleteEventArgs) Handles DgvPagamentos.DataBindingComplete
        ' Zero or a negative id means no payment has been opened yet, so there is nothing to
        ' reselect.
        If _lastPagamentoAutoFornCbId <= 0 Then
            Exit Sub
        End If

        'Seleciona a linha que estava anteriormente selecionada (que coincide com um eventual pagamento selecionado)
        For Each DgvPagamentosRow As DataGridViewRow In DgvPagamentos.Rows
            Dim PagamentoId As Int64

            ' A row whose id cannot be converted stops the whole scan, not just that row, so rows
            ' after it are never checked.
            Try
                PagamentoId = CType(DgvPagamentosRow.Cells("Codigo_Auto").Value, Long)
            Catch
                Exit Sub
            End Try

            If PagamentoId = _lastPagamentoAutoFornCbId Then
                ' Setting `CurrentCell` to the visible "Codigo" column scrolls to the row and
                ' makes it current. `Selected` then highlights it.
                DgvPagamentos.CurrentCell = DgvPagamentos.Rows(DgvPagamentosRow.Index).Cells("Codigo")
                DgvPagamentosRow.Selected = True
            End If
        Next DgvPagamentosRow
    End Sub

    Private Sub BtnPagamentosAnexoCreate_Click(sender As Object, e As EventArgs) Handles BtnPagamentosAnexoCreate.Click
        ' Without a current row there is no payment to attach to.
        If IsNothing(DgvPagamentos.CurrentRow) Then
            Exit Sub
        End If

        Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & _
                    " @ " & Me.Text & " - " & "Click" & ": " & BtnPagamentosAnexoCreate.Name)

        Dim PagamentoId As Int64
        Try
            PagamentoId = CType(DgvPagamentos.CurrentRow.Cells("Codigo_Auto").Value, Long)
        Catch ex As Exception
            Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & _
                        " @ " & Me.Text & " - " & "ERRO" & " - " & "Erro ao obter id de pagamento!")
            MessageBox.Show("Erro ao obter id de pagamento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End Try

        ' Opens the attachment dialog modally in "Inserir" mode with the id as text. `Using`
        ' disposes the dialog once it is closed.
        Using Imagens As New Imagens_Recebimentos("Inserir", CStr(PagamentoId))
            Imagens.ShowDialog()
        End Using
    End Sub

    Private Sub BtnPagamentosAnexoView_Click(sender As Object, e As EventArgs) Handles BtnPagamentosAnexoView.Click
        If IsNothing(DgvPagamentos.CurrentRow) Then
            Exit Sub
        End If

        Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & _
                    " @ " & Me.Text & " - " & "Click" & ": " & BtnPagamentosAnexoView.Name)

        Dim PagamentoId As Int64
        Try
            PagamentoId = CType(DgvPagamentos.CurrentRow.Cells("Codigo_Auto").Value, Long)
        Catch ex As Exception
            Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & _
                        " @ " & Me.Text & " - " & "ERRO" & " - " & "Erro ao obter id de pagamento!")
            MessageBox.Show("Erro ao obter id de pagamento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End Try

        ' A local object is used here, so viewing attachments leaves `_pagamentoAutoFornCb` and
        ' the form mode untouched.
        Dim pagamento As PagamentoAutoFornCbTable = New PagamentoAutoFornCbTable(_modelContext, PagamentoId, Nothing)

        If Not pagamento.Refresh() Then
            Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & _
                    " @ " & Me.Text & " - " & "ERRO" & " - " & "Erro ao ler pagamento!")
            MessageBox.Show("Erro ao ler pagamento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        Dim imagens As Dictionary(Of String, ImagensRecebimentosTable) = pagamento.GetImagensRecebimentosList()
        ' Nothing means the read failed, whereas an empty dictionary means the read succeeded and
        ' there are no files. The two cases get different messages.
        If IsNothing(imagens) Then
            Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & _
                    " @ " & Me.Text & " - " & "ERRO" & " - " & "Erro ao ler imagens!")
            MessageBox.Show("Erro ao ler imagens!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        If imagens.Count = 0 Then
            MessageBox.Show("Este documento não tem ficheiros anexados!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        ' Unlike the modal insert dialog, viewing opens a child form through `Principal` in
        ' "Consulta" mode, with the id as text.
        Call Principal.AddChildFormArgs(GetType(Imagens_Recebimentos), sender, {"Consulta", PagamentoId.ToString()}, True, Nothing)
    End Sub

    Private Sub LblFornecedoresFind_DoubleClick(sender As Object, e As EventArgs) Handles LblFornecedoresFind.DoubleClick
        Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & _
                    " @ " & Me.Text & " - " & "DClick" & ": " & LblFornecedoresFind.Name)

        ' Clearing the text raises `TxtFornecedoresFind_TextChanged`, which reloads the suppliers
        ' with an empty filter.
        TxtFornecedoresFind.Text = ""
    End Sub

    Private Sub TxtFornecedoresFind_TextChanged(sender As Object, e As EventArgs) Handles TxtFornecedoresFind.TextChanged
        ' Text changes that happen before `_modelContext` exists, such as during form setup, are
        ' ignored.
        If IsNothing(_modelContext) Then
            Exit Sub
        End If

        ' Every keystroke reloads the supplier list from the database, using the trimmed text as
        ' the filter.
        _fornecedoresFilterText = TxtFornecedoresFind.Text.Trim()

        _fornecedoresDataTable = LoadFornecedores(_fornecedoresFilterText)
        If IsNothing(_fornecedoresDataTable) Then
            Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & _
                        " @ " & Me.Text & " - " & "ERRO" & " - " & "Erro ao ler fornecedores!")
            MessageBox.Show("Erro ao ler fornecedores!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        LoadControlData(DgvFornecedores, Nothing)
    End Sub

    Private Sub DgvFornecedores_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DgvFornecedores.CellDoubleClick
        ' Acts only in Transition mode. `BtnToolbarCompute` is enabled only after a supplier with
        ' documents has loaded, so the double-click cannot compute on a failed or empty selection.
        If _formMode = FormModeEnum.Transition Then
            If BtnToolbarCompute.Enabled = True Then
                Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & _
                            " @ " & Me.Text & " - " & "DClick" & ": " & DgvFornecedores.Name)

                BtnToolbarCompute_Click(Nothing, Nothing)
            End If
        End If
    End Sub

    Private Sub DgvFornecedores_SelectionChanged(sender As Object, e As EventArgs) Handles DgvFornecedores.SelectionChanged
        If _formMode = FormModeEnum.Transition Then

            If IsNothing(DgvFornecedores.CurrentRow) Then
                Exit Sub
            End If

            ' Disabled first so that any early exit below leaves the compute action off for a
            ' supplier whose data did not load.
            BtnToolbarCompute.Enabled = False

            Dim FornecedorId As Int64
            Try
                FornecedorId = CType(DgvFornecedores.CurrentRow.Cells("Codigo").Value, Long)
            Catch ex As Exception
                Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & _
                            " @ " & Me.Text & " - " & "ERRO" & " - " & "Erro ao ler id de fornecedor!")
                MessageBox.Show("Erro ao ler id de fornecedor!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End Try

            ' The loads are chained: supplier, then pending documents, then credit. Each one
            ' relies on the previous result, and the first failure stops the chain.
            _fornecedor = LoadFornecedor(FornecedorId)
            If IsNothing(_fornecedor) Then
                Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & _
                            " @ " & Me.Text & " - " & "ERRO" & " - " & "Erro ao ler fornecedor!")
                MessageBox.Show("Erro ao ler fornecedor!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If

            _documentoCbPorLiquidarList = _fornecedor.GetDocumentoCbPorLiquidarList()
            If IsNothing(_documentoCbPorLiquidarList) Then
                Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & _
                            " @ " & Me.Text & " - " & "ERRO" & " - " & "Erro ao ler documentos por liquidar de fornecedor!")
                MessageBox.Show("Erro ao ler documentos por liquidar de fornecedor!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If

            _fornecedorCredito = _fornecedor.GetCredito()
            ' `GetCredito` returns -1 to signal a read error. A real credit of exactly -1 would
            ' therefore also be reported as an error.
            If Decimal.Compare(_fornecedorCredito, -1) = 0 Then
                Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & _
                                          " @ " & Me.Text & " - " & "ERRO" & " - " & "Erro ao ler crédito de fornecedor!")
                MessageBox.Show("Erro ao ler crédito de fornecedor!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If

            ' The pending-documents grid is bound before the debt is read. `_fornecedorDivida` is
            ' then rounded and displayed as it stands at that point.
            LoadControlData(DgvFornecedorDocumentos, Nothing)

            ' Rounds half away from zero: 12.345 becomes 12.35, where banker's rounding would give
            ' 12.34.
            _fornecedorDivida = Math.Round(_fornecedorDivida, 2, MidpointRounding.AwayFromZero)
            LblFornecedorDividaValue.Text = Format(_fornecedorDivida, "0.00")
            ' Compute is enabled only when the supplier has at least one pending document row.
            BtnToolbarCompute.Enabled = (DgvFornecedorDocumentos.Rows.Count > 0)
        End If
    End Sub

    Private Sub DgvFornecedorDocumentos_SelectionChanged(sender As Object, e As EventArgs) Handles DgvFornecedorDocumentos.SelectionChanged
        If _formMode = FormModeEnum.Transition Then
            ' The totals and labels are reset before the empty-grid exit, so an empty grid always
            ' shows 0.00 and 0%.
            _fornecedorDividaDocumento = 0
            _fornecedorDividaPercentDocumento = 0
            LblDocumentoDividaValue.Text = Format(0.0, "0.00")
            LblDocumentoDividaPercentValue.Text = "0%"

            If (DgvFornecedorDocumentos.Rows.Count() = 0) Then
                Exit Sub
            End If

            For Each DgvRow As DataGridViewRow In DgvFornecedorDocumentos.Rows
                If DgvRow.Selected = True Then
                    ' Only selected rows add their pending value ("VPendente"), so a multi-row
                    ' selection is summed.
                    _fornecedorDividaDocumento += DgvRow.Cells("VPendente").Value
                End If
            Next DgvRow

            _fornecedorDividaDocumento = Math.Round(_fornecedorDividaDocumento, 2, MidpointRounding.AwayFromZero)
            ' The percentage is relative to the supplier's total debt, with a zero debt giving 0.
            ' For example, selected rows of 25.00 and 15.50 sum to 40.50; against a debt of 162.00
            ' that is 40.50*100/162 = 25, shown as "25%".
            _fornecedorDividaPercentDocumento = If(Convert.ToDouble(_fornecedorDivida) = 0.0, 0.0, _
                Math.Round(_fornecedorDividaDocumento * 100 / _fornecedorDivida, 3, MidpointRounding.AwayFromZero))
            LblDocumentoDividaValue.Text = Format(_fornecedorDividaDocumento, "0.00")
            LblDocumentoDividaPercentValue.Text = _fornecedorDividaPercentDocumento.ToString() & "%"
        End If
    End Sub

    Private Sub DgvFornecedores_DataBindingComplete(sender As Object, e As DataGridViewBindingCompleteEventArgs) Handles DgvFornecedores.DataBindingComplete
        ' Reselects the supplier that was selected before the grid was rebound. An id of zero or
        ' less means none was remembered.
        If _lastFornecedorId > 0 Then

            'Seleciona a linha que estava anteriormente selecionada (que coincide com um eventual fornecedor selecionado)
            For Each DgvFornecedoresRow As DataGridViewRow In DgvFornecedores.Rows
                Dim FornecedorId As Int64

                Try
                    FornecedorId = CType(DgvFornecedoresRow.Cells("Codigo").Value, Long)
                Catch
                    ' As with payments, one unconvertible id ends the whole scan.
                    Exit Sub
                End Try

                If FornecedorId = _lastFornecedorId Then
                    DgvFornecedores.CurrentCell = DgvFornecedores.Rows(DgvFornecedoresRow.Index).Cells("Codigo_Manual")
                    DgvFornecedoresRow.Selected = True
                    ' Called explicitly so the reselected supplier's documents, credit and debt
                    ' are reloaded. It does anything only in Transition mode.
                    DgvFornecedores_SelectionChanged(Nothing, Nothing)
                End If
            Next DgvFornecedoresRow
        End If
    End Sub

    ''' <summary>
    ''' All eight payment-type radios share this handler. The branch is chosen by which control
    ''' raised the event.
    ''' </summary>
    Private Sub RadPagamentoTipo_CheckedChanged(sender As Object, e As EventArgs) Handles RadPagamentoTipoLetra.CheckedChanged,
                                                                                                    RadPagamentoTipoTransferencia.CheckedChanged,
                                                                                                    RadPagamentoTipoNumerario.CheckedChanged,
                                                                                                    RadPagamentoTipoCheque.CheckedChanged,
                                                                                                    RadPagamentoTipoEncontroContas.CheckedChanged,
                                                                                                    RadPagamentoTipoDebitoConta.CheckedChanged,
                                                                                                    RadPagamentoTipoConta.CheckedChanged,
                                                                                                    RadPagamentoTipoMultibanco.CheckedChanged

        ' Field changes apply only in Detail mode and only for a new payment. When
        ' `_pagamentoAutoFornCb` holds a loaded payment, the radios leave its fields untouched.
        If Not _formMode = FormModeEnum.Detail Then
            Exit Sub
        End If

        If Not IsNothing(_pagamentoAutoFornCb) Then
            Exit Sub
        End If

        ' Every document field is first reset to its locked, empty state. Each branch below then
        ' unlocks only what its type uses, so no setting from a previous type carries over.
        LblPagamentoDocumentoCodigo.Text = "----------"
        TxtPagamentoDocumentoCodigo.Text = ""
        TxtPagamentoDocumentoCodigo.ReadOnly = True
        CmbPagamentoDocumentoBanco.Enabled = False
        ' Guarded because setting `SelectedIndex` to 0 on an empty combo would throw.
        If CmbPagamentoDocumentoBanco.Items.Count > 0 Then
            CmbPagamentoDocumentoBanco.SelectedIndex = 0
        End If
        TxtPagamentoTransferenciaNib.Text = ""
        BtnPagamentoDocumento.Visible = False
        GrpPagamentoDocumento.Enabled = False
        GrpPagamentoTransferencia.Enabled = False

        'Mudanças nos campos com o tipo de escolhido
        TxtPagamentoDescricao.Focus()
        ' Cash and offset-of-accounts enable only the document group, with no code field and no
        ' bank.
        If sender Is RadPagamentoTipoNumerario Then
            Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & _
                            " @ " & Me.Text & " - " & "Check" & ": " & RadPagamentoTipoNumerario.Name)

            GrpPagamentoDocumento.Enabled = True

        ElseIf sender Is RadPagamentoTipoCheque Then
            Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & _
                           " @ " & Me.Text & " - " & "Check" & ": " & RadPagamentoTipoCheque.Name)

            ' Cheque is the only type whose code field becomes editable, and it is labelled for a
            ' cheque number.
            LblPagamentoDocumentoCodigo.Text = "Nº Cheque : "
            TxtPagamentoDocumentoCodigo.ReadOnly = False
            CmbPagamentoDocumentoBanco.Enabled = True
            GrpPagamentoDocumento.Enabled = True

            TxtPagamentoDocumentoCodigo.Focus()
        ElseIf sender Is RadPagamentoTipoTransferencia Then
            Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & _
                          " @ " & Me.Text & " - " & "Check" & ": " & RadPagamentoTipoTransferencia.Name)
            ' Transfer and account debit both enable the bank combo and the transfer group, which
            ' holds the NIB field.
            CmbPagamentoDocumentoBanco.Enabled = True
            GrpPagamentoDocumento.Enabled = True
            GrpPagamentoTransferencia.Enabled = True

            CmbPagamentoDocumentoBanco.Focus()
        ElseIf sender Is RadPagamentoTipoLetra Then
            Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & _
                           " @ " & Me.Text & " - " & "Check" & ": " & RadPagamentoTipoLetra.Name)
            ' For a bill, the code field stays read-only and the document button is shown, so the
            ' number comes from that button rather than from typing.
            LblPagamentoDocumentoCodigo.Text = "Nº Letra : "
            BtnPagamentoDocumento.Visible = True
            GrpPagamentoDocumento.Enabled = True

            BtnPagamentoDocumento.Focus()
        ElseIf sender Is RadPagamentoTipoDebitoConta Then
            Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & _
                           " @ " & Me.Text & " - " & "Check" & ": " & RadPagamentoTipoDebitoConta.Name)
            CmbPagamentoDocumentoBanco.Enabled = True
            GrpPagamentoDocumento.Enabled = True
            GrpPagamentoTransferencia.Enabled = True

            CmbPagamentoDocumentoBanco.Focus()
        ElseIf sender Is RadPagamentoTipoEncontroContas Then
            Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & _
                            " @ " & Me.Text & " - " & "Check" & ": " & RadPagamentoTipoEncontroContas.Name)
            GrpPagamentoDocumento.Enabled = True

        ElseIf sender Is RadPagamentoTipoConta Then
            Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & _
                            " @ " & Me.Text & " - " & "Check" & ": " & RadPagamentoTipoConta.Name)
            ' Account and Multibanco enable the bank combo but keep the transfer group locked.
            CmbPagamentoDocumentoBanco.Enabled = True
            GrpPagamentoDocumento.Enabled = True

            CmbPagamentoDocumentoBanco.Focus()
        ElseIf sender Is RadPagamentoTipoMultibanco Then
            Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & _
                            " @ " & Me.Text & " - " & "Check" & ": " & RadPagamentoTipoMultibanco.Name)
            CmbPagamentoDocumentoBanco.Enabled = True
            GrpPagamentoDocumento.Enabled = True

            CmbPagamentoDocumentoBanco.Focus()
        End If
    End Sub

#End Region

End Class
