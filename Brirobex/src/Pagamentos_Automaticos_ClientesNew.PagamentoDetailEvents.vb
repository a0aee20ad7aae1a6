' Event handlers for the payment section of the Pagamentos_Automaticos_ClientesNew form, acting
' only in detail mode. The payment-type radios decide which document fields (code, bank, transfer
' group) can be edited. The payment value box filters keys, keeps _pagamentoValor and the
' unassigned amount up to date, and then locks once allocation to documents starts. Each grid edit
' of a document row is bracketed by CellBeginEdit, which records the row's starting Pagamento and
' VDesconto and disables saving, and CellEndEdit, which clamps the new values, writes VPagar and
' updates the form-wide totals by the difference from those starting values. CellEndEdit depends
' on CellBeginEdit having run first for the same row.
Imports System.ComponentModel
Imports System.Data.OleDb
Imports DevComponents.DotNetBar.Controls
Imports System.IO.Ports
Imports System.Data.SqlClient
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Public Class Pagamentos_Automaticos_ClientesNew
    Inherits DevComponents.DotNetBar.Office2007Form

#Region "Pagamento"

#Region "Controls & Form Events"

    ''' <summary>
    ''' Runs for whichever payment-type radio raised CheckedChanged, without checking its Checked
    ''' state. Every document control is first reset to read-only, disabled or empty, and the branch
    ''' for the sender then re-enables only what that type needs.
    ''' </summary>
    Private Sub RadPagamentoTipo_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles RadPagamentoTipoLetra.CheckedChanged, RadPagamentoTipoTransferencia.CheckedChanged, RadPagamentoTipoNumerario.CheckedChanged, RadPagamentoTipoCheque.CheckedChanged, RadPagamentoTipoEncontroContas.CheckedChanged, RadPagamentoTipoDebitoConta.CheckedChanged, RadPagamentoTipoConta.CheckedChanged, RadPagamentoTipoMultibanco.CheckedChanged
        ' The layout only changes in detail mode while _pagamentoAutoCliCb holds nothing;
        ' otherwise the radios leave the fields as they are.
        If _formMode = FormModeEnum.Detail AndAlso IsNothing(_pagamentoAutoCliCb) Then
            LblPagamentoDocumentoCodigo.Text = "----------"
            TxtPagamentoDocumentoCodigo.Text = ""
            TxtPagamentoDocumentoCodigo.ReadOnly = True
            CmbPagamentoDocumentoBanco.Enabled = False
            If CmbPagamentoDocumentoBanco.Items.Count > 0 Then CmbPagamentoDocumentoBanco.SelectedIndex = 0
            TxtPagamentoTransferenciaNib.Text = ""
            BtnPagamentoDocumento.Visible = False
            GrpPagamentoDocumento.Enabled = False
            GrpPagamentoTransferencia.Enabled = False
            TxtPagamentoDescricao.Focus()
            ' Cash and compensation only enable the document group, so the code stays read-only
            ' and the bank stays disabled.
            If sender Is RadPagamentoTipoNumerario Then
                '23↔Numerário
                Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString() & " - " & Now.ToLongTimeString() & " @ " & Me.Text & " - Check: " & RadPagamentoTipoNumerario.Name)
                GrpPagamentoDocumento.Enabled = True
            ElseIf sender Is RadPagamentoTipoCheque Then
                '21↔Cheques
                Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString() & " - " & Now.ToLongTimeString() & " @ " & Me.Text & " - Check: " & RadPagamentoTipoCheque.Name)
                ' A cheque is the only type whose number is typed by hand, so it is the only
                ' branch that makes the code box editable.
                LblPagamentoDocumentoCodigo.Text = "Nº Cheque : "
                TxtPagamentoDocumentoCodigo.ReadOnly = False
                CmbPagamentoDocumentoBanco.Enabled = True
                GrpPagamentoDocumento.Enabled = True
                TxtPagamentoDocumentoCodigo.Focus()
            ElseIf sender Is RadPagamentoTipoTransferencia Then
                '6↔Transferências
                Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString() & " - " & Now.ToLongTimeString() & " @ " & Me.Text & " - Check: " & RadPagamentoTipoTransferencia.Name)
                ' Transfers and account debits also enable the transfer group holding the NIB box,
                ' which the reset above cleared.
                CmbPagamentoDocumentoBanco.Enabled = True
                GrpPagamentoDocumento.Enabled = True
                GrpPagamentoTransferencia.Enabled = True
                CmbPagamentoDocumentoBanco.Focus()
            ElseIf sender Is RadPagamentoTipoLetra Then
                '5↔Letras
                Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString() & " - " & Now.ToLongTimeString() & " @ " & Me.Text & " - Check: " & RadPagamentoTipoLetra.Name)
                ' For a bill (letra) the code box stays read-only; it is filled only through the
                ' picker button made visible here.
                LblPagamentoDocumentoCodigo.Text = "Nº Letra : "
                BtnPagamentoDocumento.Visible = True
                GrpPagamentoDocumento.Enabled = True
                BtnPagamentoDocumento.Focus()
            ElseIf sender Is RadPagamentoTipoDebitoConta Then
                Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString() & " - " & Now.ToLongTimeString() & " @ " & Me.Text & " - Check: " & RadPagamentoTipoDebitoConta.Name)
                CmbPagamentoDocumentoBanco.Enabled = True
                GrpPagamentoDocumento.Enabled = True
                GrpPagamentoTransferencia.Enabled = True
                CmbPagamentoDocumentoBanco.Focus()
            ElseIf sender Is RadPagamentoTipoEncontroContas Then
                '37↔Compensação
                Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString() & " - " & Now.ToLongTimeString() & " @ " & Me.Text & " - Check: " & RadPagamentoTipoEncontroContas.Name)
                GrpPagamentoDocumento.Enabled = True
            ElseIf sender Is RadPagamentoTipoConta Then
                '36↔Conta corrente
                Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString() & " - " & Now.ToLongTimeString() & " @ " & Me.Text & " - Check: " & RadPagamentoTipoConta.Name)
                CmbPagamentoDocumentoBanco.Enabled = True
                GrpPagamentoDocumento.Enabled = True
                CmbPagamentoDocumentoBanco.Focus()
            ElseIf sender Is RadPagamentoTipoMultibanco Then
                Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString() & " - " & Now.ToLongTimeString() & " @ " & Me.Text & " - Check: " & RadPagamentoTipoMultibanco.Name)
                CmbPagamentoDocumentoBanco.Enabled = True
                GrpPagamentoDocumento.Enabled = True
                CmbPagamentoDocumentoBanco.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens the Letras form in "Pick" mode, seeded with the current code, entity name and value.
    ''' On OK the picked row fills the payment's document fields.
    ''' </summary>
    Private Sub BtnPagamentoDocumento_Click(sender As System.Object, e As System.EventArgs) Handles BtnPagamentoDocumento.Click
        Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString() & " - " & Now.ToLongTimeString() & " @ " & Me.Text & " - Check: " & BtnPagamentoDocumento.Name)
        Dim formPickLetras As New Letras("Pick", TxtPagamentoDocumentoCodigo.Text, TxtPagamentoEntidadeNome.Text, TxtPagamentoValor.Text)
        If formPickLetras.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            ' The number comes from cell 1 and the date from cell 3's formatted text of the
            ' picker's current row; the bank is copied from the picker's combo text.
            TxtPagamentoDocumentoCodigo.Text = formPickLetras.LETRAS_CBDataGridView.CurrentRow.Cells(1).Value.ToString
            DtpPagamentoDocumentoData.Text = formPickLetras.LETRAS_CBDataGridView.CurrentRow.Cells(3).FormattedValue.ToString
            CmbPagamentoDocumentoBanco.Text = formPickLetras.BancoComboBox.Text
        End If
        ' Focus moves to the description whether the dialog was confirmed or cancelled.
        TxtPagamentoDescricao.Focus()
    End Sub

    ''' <summary>
    ''' Accepts digits, control keys and one decimal separator. Since "." is then always rejected,
    ''' the comma is the only separator that can be typed, e.g. "12,50" is accepted while "12.5"
    ''' loses the dot.
    ''' </summary>
    Private Sub TxtPagamentoValor_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TxtPagamentoValor.KeyPress
        'permitir apenas números
        If "0123456789,.".IndexOf(e.KeyChar) = -1 And Char.IsControl(e.KeyChar) = False Then
            e.Handled = True
        End If
        'Não permitir introduzir mais do que uma "." ou "," (ou ","+".")
        If (e.KeyChar = "." Or e.KeyChar = ",") And (TxtPagamentoValor.Text.IndexOf(".") > -1 Or TxtPagamentoValor.Text.IndexOf(",") > -1) Then
            e.Handled = True
        End If
        ' This rejects "." even when no separator is present yet.
        If (e.KeyChar = ".") Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Recomputes _pagamentoValor and the unassigned amount on every keystroke, but only once
    ''' _modelContext is set.
    ''' </summary>
    Private Sub TxtPagamentoValor_TextChanged(sender As System.Object, e As System.EventArgs) Handles TxtPagamentoValor.TextChanged
        If Not IsNothing(_modelContext) Then
            'Cálculo de _pagamentoValorNaoAtribuido
            Dim txtValor As String = TxtPagamentoValor.Text.Trim.Replace(".", ",")

            ' Starts at zero, so empty or non-numeric text counts as a zero payment.
            _pagamentoValor = 0
            ' A value is only taken while TxtPagamentoCodigo is blank; otherwise _pagamentoValor
            ' stays 0 in the sum below.
            If TxtPagamentoCodigo.Text.Trim = "" And txtValor <> "" Then
                If txtValor.Substring(txtValor.Length - 1, 1) = "," Then
                    If txtValor = "," Then
                        _pagamentoValor = 0
                    Else
                        ' A trailing separator is dropped before converting, e.g. "12," gives 12,
                        ' and a lone "," gives 0.
                        _pagamentoValor = CDbl(CDec(TxtPagamentoValor.Text.Trim.Replace(",", "")))
                    End If
                ElseIf txtValor.IndexOf(",") > -1 And txtValor.Substring(txtValor.IndexOf(",") + 1).Length > 2 Then
                    ' More than two decimals are truncated, not rounded: "12,349" gives
                    ' Floor(1234.9) = 1234, so 12.34.
                    _pagamentoValor = TxtPagamentoValor.Text
                    _pagamentoValor = CDec(CInt(Math.Floor(_pagamentoValor * 100.0))) / 100.0
                    ' Writing the truncated value back raises TextChanged again, and that pass
                    ' lands in the two-decimal branch below.
                    TxtPagamentoValor.Text = _pagamentoValor
                Else
                    ' Text with at most two decimals is used only if IsNumeric accepts it.
                    If IsNumeric(TxtPagamentoValor.Text) Then _pagamentoValor = TxtPagamentoValor.Text
                End If
            End If
            ' Here the unassigned amount is credit plus unassigned document value plus this
            ' payment, with no assigned amount subtracted. CellEndEdit uses the same sum minus
            ' _pagamentoValorAtribuido.
            _pagamentoValorNaoAtribuido = _clienteCredito + _documentosValorNaoAtribuido + _pagamentoValor
            TxtPagamentoValorNaoAtribuido.Text = VB6.Format(_pagamentoValorNaoAtribuido, "0.00")
        End If
    End Sub

    Private Sub TxtPagamentoValor_Validated(sender As System.Object, e As System.EventArgs) Handles TxtPagamentoValor.Validated
        If TxtPagamentoValor.ReadOnly = False Then
            ' On leaving the editable box its text is normalised to _pagamentoValor with two
            ' decimals, so unparseable text shows as 0.00.
            TxtPagamentoValor.Text = VB6.Format(_pagamentoValor, "0.00")
        End If
    End Sub

    ''' <summary>
    ''' Makes the payment value editable again after CellEndEdit locked it, and hides the button
    ''' until the next grid edit shows or hides it again.
    ''' </summary>
    Private Sub BtnPagamentoValorUnlock_Click(sender As System.Object, e As System.EventArgs) Handles BtnPagamentoValorUnlock.Click
        Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString() & " - " & Now.ToLongTimeString() & " @ " & Me.Text & " - Check: " & BtnPagamentoValorUnlock.Name)
        BtnPagamentoValorUnlock.Visible = False

        TxtPagamentoValor.ReadOnly = False
        TxtPagamentoValor.Focus()
    End Sub

    ''' <summary>
    ''' Takes a snapshot of the row before an edit so CellEndEdit can tell what changed and apply
    ''' only the difference to the totals.
    ''' </summary>
    Private Sub DgvPagamentoDocumentos_CellBeginEdit(sender As System.Object, e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles DgvPagamentoDocumentos.CellBeginEdit
        If _formMode = FormModeEnum.Detail Then
            ' Saving stays disabled until CellEndEdit finishes, and it is re-enabled only on its
            ' no-change or success paths.
            BtnToolbarSave.Enabled = False

            ' With a zero payment no discount may be typed. This handler only ever sets the column
            ' to read-only.
            If _pagamentoValor = 0 Then DgvPagamentoDocumentos.Columns("VDesconto").ReadOnly = True
            Try
                ' Both values are stored as text with "." replaced by ",". Any failure reading
                ' them, such as an empty cell, clears _pagamentoLinhaIni, and CellEndEdit then
                ' refuses to go on.
                _pagamentoLinhaPagamentoIni = CStr(DgvPagamentoDocumentos.CurrentCell.OwningRow.Cells("Pagamento").Value).Trim.Replace(".", ",")
                _pagamentoLinhaVDescontoIni = CStr(DgvPagamentoDocumentos.CurrentCell.OwningRow.Cells("VDesconto").Value).Trim.Replace(".", ",")
                _pagamentoLinhaIni = True
            Catch ex As Exception
                _pagamentoLinhaIni = False
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Validates one edited Pagamento or VDesconto cell, clamps it against the document's pending
    ''' value and the unassigned money, writes the row's VPagar and moves the form totals by the
    ''' change.
    ''' </summary>
    Private Sub DgvPagamentoDocumentos_CellEndEdit(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DgvPagamentoDocumentos.CellEndEdit
        If _formMode = FormModeEnum.Detail Then
            Dim DocAuto As Long = 0

            Dim VTotal As Decimal = 0
            Dim GTotal As Decimal = 0
            Dim VPendente As Decimal = 0
            Dim VDescontoStr As String = "0"
            Dim VDesconto As Decimal = 0
            Dim Atribuido As Decimal = 0

            '- Disable paymentValor edit
            TxtPagamentoValor.ReadOnly = True
            ' Once allocation starts the payment value is locked, so the amounts being shared out
            ' cannot change underneath.
            BtnPagamentoValorUnlock.Visible = False
            ' Without the snapshot from CellBeginEdit no difference can be computed, so the edit
            ' is left as is.
            If Not _pagamentoLinhaIni Then
                Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString() & " - " & Now.ToLongTimeString() & " @ " & Me.Text & " - ERRO - Erro ao obter valores iniciais da linha!")
                BrirobexComponents.MessageBox.Show("Erro ao obter valores iniciais da linha!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If

            Try
                ' ValorTotal is the base of a percentage discount, and GrandTotal is compared with
                ' the row's VPendente to allow one.
                VTotal = CStr(DgvPagamentoDocumentos.CurrentCell.OwningRow.Cells("ValorTotal").Value).Trim.Replace(".", ",")
                GTotal = CStr(DgvPagamentoDocumentos.CurrentCell.OwningRow.Cells("GrandTotal").Value).Trim.Replace(".", ",")
            Catch ex As Exception
                Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString() & " - " & Now.ToLongTimeString() & " @ " & Me.Text & " - ERRO - Erro ao obter totais da linha!")
                BrirobexComponents.MessageBox.Show("Erro ao obter totais da linha!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End Try

            'Get VDesconto
            If DgvPagamentoDocumentos.CurrentCell.OwningColumn.Name = "VDesconto" Then
                Try
                    ' The raw text is kept apart from the decimal so that a "%" suffix can be
                    ' found later.
                    VDescontoStr = CStr(DgvPagamentoDocumentos.CurrentCell.OwningRow.Cells("VDesconto").Value).Trim.Replace(".", ",")
                    ' Text such as "10%" fails to convert, so the catch puts 0 in the cell; the
                    ' percentage branch below then overwrites it from VDescontoStr.
                    VDesconto = CStr(DgvPagamentoDocumentos.CurrentCell.OwningRow.Cells("VDesconto").Value).Trim.Replace(".", ",")
                Catch ex As Exception
                    VDesconto = 0
                    DgvPagamentoDocumentos.CurrentCell.OwningRow.Cells("VDesconto").Value = VDesconto
                End Try
            End If

            'Get Pagamento
            If DgvPagamentoDocumentos.CurrentCell.OwningColumn.Name = "Pagamento" Then
                Try
                    ' A Pagamento cell that cannot be converted is reset to 0 in the grid.
                    Atribuido = CStr(DgvPagamentoDocumentos.CurrentCell.OwningRow.Cells("Pagamento").Value).Trim.Replace(".", ",")
                Catch ex As Exception
                    Atribuido = 0
                    DgvPagamentoDocumentos.CurrentCell.OwningRow.Cells("Pagamento").Value = Atribuido
                End Try
            End If

            Try
                ' Codigo_Auto is the key, as text, into _documentoCbPorLiquidarList.
                DocAuto = DgvPagamentoDocumentos.CurrentCell.OwningRow.Cells("Codigo_Auto").Value
                VPendente = DgvPagamentoDocumentos.CurrentCell.OwningRow.Cells("VPendente").Value

                ' A percentage turns into an amount: "10%" on a ValorTotal of 123.45 gives 12.345,
                ' stored as 12.35 because of away-from-zero rounding.
                If VDescontoStr.Contains("%") Then 'Desconto %
                    Dim VDescontoPerc As Decimal = VDescontoStr.Trim.Replace("%", "")
                    ' Percentages are refused when the row's pending value differs from
                    ' GrandTotal, which is the case for a document already partly paid.
                    If GTotal <> VPendente Then
                        VDescontoPerc = 0
                        BrirobexComponents.MessageBox.Show("Não pode aplicar um desconto percentual quando o valor a pagar é diferente do valor do documento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    End If
                    ' Anything outside 0 to 100 becomes a 0% discount.
                    If VDescontoPerc < 0 Or VDescontoPerc > 100 Then VDescontoPerc = 0
                    DgvPagamentoDocumentos.CurrentCell.OwningRow.Cells("VDesconto").Value = Math.Round((VTotal * VDescontoPerc) / 100.0, 2, MidpointRounding.AwayFromZero)
                End If
                ' Both values are read back from the cells so the rules below see the converted
                ' percentage and any reset done above.
                VDesconto = CStr(DgvPagamentoDocumentos.CurrentCell.OwningRow.Cells("VDesconto").Value).Trim.Replace(".", ",")
                Atribuido = CStr(DgvPagamentoDocumentos.CurrentCell.OwningRow.Cells("Pagamento").Value).Trim.Replace(".", ",")
            Catch ex As Exception
                Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString() & " - " & Now.ToLongTimeString() & " @ " & Me.Text & " - ERRO - Erro ao obter valores da linha!")
                BrirobexComponents.MessageBox.Show("Erro ao obter valores da linha!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End Try

            'Check Changes
            If Atribuido = _pagamentoLinhaPagamentoIni And VDesconto = _pagamentoLinhaVDescontoIni Then 'No Changes
                ' Nothing changed against the snapshot, so the totals stay as they are and saving
                ' is allowed again.
                BtnToolbarSave.Enabled = True
                Exit Sub
            End If

            'Check Document
            If Not _documentoCbPorLiquidarList.Keys.Contains(DocAuto.ToString) Then
                ' The row's document must be in the list of documents still to settle, since the
                ' pending value comes from there and not from the grid.
                Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString() & " - " & Now.ToLongTimeString() & " @ " & Me.Text & " - ERRO - Erro ao obter documento da linha!")
                BrirobexComponents.MessageBox.Show("Erro ao obter documento da linha!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If

            ' Rejects the edit when either value is not numeric.
            If Not IsNumeric(VDesconto) Or Not IsNumeric(Atribuido) Then
                Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString() & " - " & Now.ToLongTimeString() & " @ " & Me.Text & " - ERRO - Erro ao obter valores numéricos da linha!")
                BrirobexComponents.MessageBox.Show("Erro ao obter valores numéricos da linha!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If

            ' The pending value from the list is the upper bound for discount plus payment on this
            ' row.
            Dim DocPendente As Decimal = _documentoCbPorLiquidarList(DocAuto.ToString).VPendente.Value
            ' A document with nothing pending cannot take any allocation.
            If DocPendente <= 0 Then
                Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString() & " - " & Now.ToLongTimeString() & " @ " & Me.Text & " - ERRO - Erro ao obter valor pendente válido!")
                BrirobexComponents.MessageBox.Show("Erro ao obter valor pendente válido!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If

            ' All three are brought to cents so the comparisons below and the stored totals agree.
            VDesconto = Math.Round(VDesconto, 2, MidpointRounding.AwayFromZero)
            Atribuido = Math.Round(Atribuido, 2, MidpointRounding.AwayFromZero)
            DocPendente = Math.Round(DocPendente, 2, MidpointRounding.AwayFromZero)

            If DgvPagamentoDocumentos.CurrentCell.OwningColumn.Name = "VDesconto" Then
                ' A discount is only allowed against a non-zero payment; otherwise it is forced
                ' back to 0.
                If _pagamentoValor = 0 Then
                    VDesconto = 0
                    DgvPagamentoDocumentos.CurrentCell.OwningRow.Cells("VDesconto").Value = VDesconto
                ElseIf VDesconto < 0 Then
                    VDesconto = 0
                ElseIf VDesconto > DocPendente Then
                    ' A discount above the pending value takes the whole pending value and leaves
                    ' nothing to pay.
                    VDesconto = DocPendente
                    Atribuido = 0
                ElseIf VDesconto > (DocPendente - Atribuido) Then
                    ' The payment gives way to the discount: pending 100 with 80 paid and a 30
                    ' discount lowers the payment to 70.
                    Atribuido = DocPendente - VDesconto
                End If
            ElseIf DgvPagamentoDocumentos.CurrentCell.OwningColumn.Name = "Pagamento" Then
                ' A payment edit keeps the discount and caps the payment at what remains, e.g.
                ' pending 100 with discount 10 allows at most 90.
                If Atribuido < 0 Then
                    Atribuido = 0
                ElseIf Atribuido > (DocPendente - VDesconto) Then
                    ' Pending minus discount is the most this row can take.
                    Atribuido = DocPendente - VDesconto
                End If
            End If

            'Check in case _pagamentoValorNaoAtribuido <0 (out of sync with server)
            If Atribuido > (_pagamentoValorNaoAtribuido + _pagamentoLinhaPagamentoIni) Then Atribuido = (_pagamentoValorNaoAtribuido + _pagamentoLinhaPagamentoIni)

            ' The cap above adds back the row's old payment because it is already counted as
            ' assigned: 50 unassigned with 20 already on the row allows at most 70. VPagar then
            ' becomes what is left, e.g. 100 - (70 + 10) = 20.
            DocPendente = DocPendente - (Atribuido + VDesconto)

            'assegurar valores
            Try
                ' The clamped values are written back so the grid shows exactly what the totals
                ' include.
                DgvPagamentoDocumentos.CurrentCell.OwningRow.Cells("VDesconto").Value = VDesconto
                DgvPagamentoDocumentos.CurrentCell.OwningRow.Cells("Pagamento").Value = Atribuido
                DgvPagamentoDocumentos.CurrentCell.OwningRow.Cells("VPagar").Value = DocPendente
            Catch ex As Exception
                Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString() & " - " & Now.ToLongTimeString() & " @ " & Me.Text & " - ERRO - Erro ao atribuir valores na linha!")
                BrirobexComponents.MessageBox.Show("Erro ao atribuir valores na linha!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End Try

            'Actualizar totais de condições de pagamento
            _pagamentoDescontos += (VDesconto - _pagamentoLinhaVDescontoIni)
            ' The totals move only by the difference from the snapshot, so editing the same row
            ' twice does not count it twice.
            _pagamentoValorAtribuido += (Atribuido - _pagamentoLinhaPagamentoIni)
            ' Unassigned equals credit plus unassigned document value plus the payment, minus
            ' everything assigned: 0 + 0 + 100 - 70 gives 30.
            _pagamentoValorNaoAtribuido = (_clienteCredito + _documentosValorNaoAtribuido + _pagamentoValor) - _pagamentoValorAtribuido

            ' All three totals are shown with two decimals.
            TxtPagamentoDescontos.Text = VB6.Format(_pagamentoDescontos, "0.00")
            TxtPagamentoValorAtribuido.Text = VB6.Format(_pagamentoValorAtribuido, "0.00")
            TxtPagamentoValorNaoAtribuido.Text = VB6.Format(_pagamentoValorNaoAtribuido, "0.00")
            BtnToolbarSave.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Raised for each cell being painted, yet each call re-colours VDesconto on every row.
    ''' </summary>
    Private Sub DgvPagamentoDocumentos_CellFormatting(sender As System.Object, e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles DgvPagamentoDocumentos.CellFormatting
        If _formMode = FormModeEnum.Detail Then
            ' Rows whose discount cannot be converted, such as empty cells, throw inside the Try
            ' and keep their current colour.
            For Each row As DataGridViewRow In DgvPagamentoDocumentos.Rows
                Try
                    ' A positive discount is highlighted, and zero or negative goes back to
                    ' Color.Empty, the default colour.
                    If CDec(row.Cells("VDesconto").Value) > 0 Then
                        row.Cells("VDesconto").Style.ForeColor = Color.DarkGoldenrod
                    Else
                        row.Cells("VDesconto").Style.ForeColor = Color.Empty
                    End If
                Catch ex As Exception
                End Try
            Next
        End If
    End Sub

    ''' <summary>
    ''' The same filter as the payment box, with digits, control keys and "," only, for keys the
    ''' grid itself receives in detail mode.
    ''' </summary>
    Private Sub DgvPagamentoDocumentos_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles DgvPagamentoDocumentos.KeyPress
        If _formMode = FormModeEnum.Detail Then
            If "0123456789,.".IndexOf(e.KeyChar) = -1 And Char.IsControl(e.KeyChar) = False Then e.Handled = True
            If (e.KeyChar = ".") Then e.Handled = True
            ' Enter commits the current edit, which raises CellEndEdit and its checks.
            If (e.KeyChar = Chr(13)) Then
                DgvPagamentoDocumentos.EndEdit()
            End If
        End If
    End Sub


    ''' <summary>
    ''' In detail mode, while _pagamentoAutoCliCb holds a value, every selection is cleared so no
    ''' row stays highlighted.
    ''' </summary>
    Private Sub DgvPagamentoDocumentos_SelectionChanged(sender As System.Object, e As System.EventArgs) Handles DgvPagamentoDocumentos.SelectionChanged
        If _formMode = FormModeEnum.Detail Then
            If Not IsNothing(_pagamentoAutoCliCb) Then
                DgvPagamentoDocumentos.ClearSelection()
            End If
        End If
    End Sub


#End Region

#End Region

End Class
