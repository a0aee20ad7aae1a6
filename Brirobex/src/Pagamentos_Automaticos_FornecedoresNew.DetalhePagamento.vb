' Handles the payment side of a supplier payment form: one header payment amount, and a grid of
' documents across which it is split into per-document payments and discounts. The class fields
' hold the running totals that link the two: supplier credit, unassigned document value, header
' amount, attributed amount and discounts. Typing the header amount recomputes the unassigned
' balance. Each grid edit changes the totals by the difference from the row values captured when
' the edit began. Grid editing acts only in Detail mode, and CellBeginEdit must run before
' CellEndEdit because it records the row's starting Pagamento and VDesconto and disables saving
' until the edit is settled.
Partial Public Class Pagamentos_Automaticos_FornecedoresNew
    Inherits DevComponents.DotNetBar.Office2007Form

#Region "Class Level Declarations "

    ''' <summary>
    ''' The grid handlers act only when this is FormModeEnum.Detail; in any other mode they do
    ''' nothing.
    ''' </summary>
    Private _formMode As FormModeEnum
    ''' <summary>
    ''' While this is Nothing, TxtPagamentoValor_TextChanged leaves every total untouched, so text
    ''' set before the context exists has no effect on the balances.
    ''' </summary>
    Private _modelContext As Brirobex.Model.ModelContext

    ''' <summary>
    ''' Keyed by the row's Codigo_Auto value as a string. CellEndEdit takes the amount still owed
    ''' from this entry's VPendente, not from the grid cell, and rejects the edit if the key is
    ''' absent.
    ''' </summary>
    Private _documentoCbPorLiquidarList As Dictionary(Of String, Model.DocumentoCbTable)

    ''' <summary>
    ''' When this is set in Detail mode, SelectionChanged clears every grid selection.
    ''' </summary>
    Private _pagamentoAutoFornCb As Model.PagamentoAutoFornCbTable

    ''' <summary>
    ''' These totals feed the read-only summary boxes. CellEndEdit shifts the attributed and
    ''' discount totals by each row's change, so they stay correct only if every edit starts with
    ''' CellBeginEdit.
    ''' </summary>
    Private _fornecedorCredito As Decimal
    Private _pagamentoValorAtribuido As Decimal
    Private _pagamentoValorNaoAtribuido As Decimal
    Private _pagamentoValor As Decimal
    Private _pagamentoDescontos As Decimal
    Private _documentosValorNaoAtribuido As Decimal

    ''' <summary>
    ''' True only when CellBeginEdit parsed both starting values of the row; CellEndEdit refuses to
    ''' apply anything while it is False.
    ''' </summary>
    Private _pagamentoLinhaIni As Boolean
    Private _pagamentoLinhaPagamentoIni As Decimal
    Private _pagamentoLinhaVDescontoIni As Decimal

#End Region 'Class Level Declarations

#Region "Controls Events"

    Private Sub BtnPagamentoDocumento_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnPagamentoDocumento.Click
        ' The log line records user, date, time, form title and the button pressed, in the same
        ' format as every other handler here.
        Call Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & _
        "Check: " & BtnPagamentoDocumento.Name)
        ' Letras opens in "Pick" mode with the current code, entity and amount. On OK, the chosen
        ' row's column 1 code, its column 3 formatted date and the dialog's bank become the
        ' payment document.
        Dim form As New Letras("Pick", TxtPagamentoDocumentoCodigo.Text, TxtPagamentoEntidadeNome.Text, TxtPagamentoValor.Text)
        If form.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            TxtPagamentoDocumentoCodigo.Text = form.LETRAS_CBDataGridView.CurrentRow.Cells(1).Value.ToString
            DtpPagamentoDocumentoData.Text = form.LETRAS_CBDataGridView.CurrentRow.Cells(3).FormattedValue.ToString
            CmbPagamentoDocumentoBanco.Text = form.BancoComboBox.Text
        End If
        ' Focus moves to the description whether or not the dialog was confirmed.
        TxtPagamentoDescricao.Focus()
    End Sub

    Private Sub TxtPagamentoValor_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles TxtPagamentoValor.KeyPress
        ' Only digits, either decimal separator and control keys such as backspace get through.
        If "0123456789,.".IndexOf(e.KeyChar) = -1 And Not Char.IsControl(e.KeyChar) Then
            e.Handled = True
        End If

        ' A second separator is refused, whichever form the first one took.
        If (e.KeyChar = "." Or e.KeyChar = ",") And (TxtPagamentoValor.Text.IndexOf(".") > -1 Or TxtPagamentoValor.Text.IndexOf(",") > -1) Then
            e.Handled = True
        End If

        ' A dot is swapped for a comma via SendKeys. The sent comma passes through this handler
        ' again, so the one-separator rule still holds.
        If e.KeyChar = "." Then
            e.Handled = True
            SendKeys.Send(",")
        End If
    End Sub

    Private Sub TxtPagamentoValor_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TxtPagamentoValor.TextChanged
        If Not IsNothing(_modelContext) Then
            ' Dots become commas only for the shape checks below; the conversions themselves read
            ' the raw text.
            Dim value As String = TxtPagamentoValor.Text.Trim.Replace(".", ",")

            _pagamentoValor = 0
            ' The text is parsed only while TxtPagamentoCodigo is blank; otherwise _pagamentoValor
            ' stays 0 for this recalculation.
            If TxtPagamentoCodigo.Text.Trim = "" And value <> "" Then
                ' A trailing comma mid-typing is handled this way: "12," drops its commas to "12"
                ' and gives 12, while a lone "," gives 0.
                If value.Substring(value.Length - 1, 1) = "," Then
                    _pagamentoValor = If(value = ",", 0.0, CDec(TxtPagamentoValor.Text.Trim.Replace(",", "")))
                ElseIf value.IndexOf(",") > -1 And value.Substring(value.IndexOf(",") + 1).Length > 2 Then
                    _pagamentoValor = CType(TxtPagamentoValor.Text, Decimal)
                    _pagamentoValor = Math.Floor(_pagamentoValor * 100) / 100
                    TxtPagamentoValor.Text = _pagamentoValor
                Else
                    _pagamentoValor = CType(TxtPagamentoValor.Text, Decimal)
                End If
            End If

            ' Unassigned is credit plus the documents' unassigned value plus the payment, e.g. 100
            ' + 0 + 50 = 150. Nothing attributed is subtracted here.
            _pagamentoValorNaoAtribuido = _fornecedorCredito + _documentosValorNaoAtribuido + _pagamentoValor
            TxtPagamentoValorNaoAtribuido.Text = Format(_pagamentoValorNaoAtribuido, "0.00")
        End If
    End Sub

    Private Sub TxtPagamentoValor_Validated(ByVal sender As Object, ByVal e As EventArgs) Handles TxtPagamentoValor.Validated
        If TxtPagamentoValor.ReadOnly = False Then
            ' Leaving the box rewrites the parsed amount with two decimals, e.g. "12," becomes
            ' "12.00" in the current culture's form.
            TxtPagamentoValor.Text = Format(_pagamentoValor, "0.00")
        End If
    End Sub

    Private Sub BtnPagamentoValorUnlock_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnPagamentoValorUnlock.Click
        Call Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & _
        "Check: " & BtnPagamentoValorUnlock.Name)
        ' The unlock lasts only until the next grid edit ends, since CellEndEdit locks the box and
        ' hides this button again.
        BtnPagamentoValorUnlock.Visible = False
        TxtPagamentoValor.ReadOnly = False
        TxtPagamentoValor.Focus()
    End Sub

    Private Sub DgvPagamentoDocumentos_CellBeginEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles DgvPagamentoDocumentos.CellBeginEdit

        If _formMode = FormModeEnum.Detail Then
            ' Save stays disabled for the whole edit. Only CellEndEdit's unchanged-row exit and
            ' its final step turn it back on, so every error return there leaves it off.
            BtnToolbarSave.Enabled = False

            If _pagamentoValor = 0 Then
                ' With no header payment the discount column is locked, and nothing in these
                ' handlers unlocks it.
                DgvPagamentoDocumentos.Columns("VDesconto").ReadOnly = True
            End If

            Try
                ' These starting values are the baseline CellEndEdit subtracts to get the row's
                ' change. An empty or non-numeric cell (such as "10%") makes the parse fail and
                ' clears the flag.
                _pagamentoLinhaPagamentoIni = CDec(CType(DgvPagamentoDocumentos.CurrentCell.OwningRow.Cells("Pagamento").Value, String).Trim.Replace(".", ","))
                _pagamentoLinhaVDescontoIni = CDec(CType(DgvPagamentoDocumentos.CurrentCell.OwningRow.Cells("VDesconto").Value, String).Trim.Replace(".", ","))
                _pagamentoLinhaIni = True
            Catch ex As Exception
                _pagamentoLinhaIni = False
            End Try
        End If

    End Sub

    Private Sub DgvPagamentoDocumentos_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DgvPagamentoDocumentos.CellEndEdit

        If _formMode = FormModeEnum.Detail Then

            Dim documentoNumero As Long = 0
            Dim vTotal As Decimal = 0
            Dim gTotal As Decimal = 0
            Dim vPendente As Decimal = 0
            Dim vDesconto As Decimal = 0
            Dim vDescontoStr As String = "0"
            Dim pagamento As Decimal = 0
            Dim vPagar As Decimal = 0

            ' Once any row edit ends, the header amount is locked and the unlock button hidden, so
            ' the amount behind the totals cannot change under them.
            TxtPagamentoValor.ReadOnly = True
            BtnPagamentoValorUnlock.Visible = False
            If Not _pagamentoLinhaIni Then
                Call Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & _
                "ERRO - Erro ao obter valores iniciais da linha!")
                BrirobexComponents.MessageBox.Show("Erro ao obter valores iniciais da linha!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return
            End If

            Try
                ' ValorTotal is the base for a percentage discount; GrandTotal is compared with
                ' VPendente to decide whether a percentage is allowed.
                vTotal = CDec(CType(DgvPagamentoDocumentos.CurrentCell.OwningRow.Cells("ValorTotal").Value, String).Trim.Replace(".", ","))
                gTotal = CDec(CType(DgvPagamentoDocumentos.CurrentCell.OwningRow.Cells("GrandTotal").Value, String).Trim.Replace(".", ","))
            Catch ex As Exception
                Call Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & _
                "ERRO - Erro ao obter totais da linha!")
                BrirobexComponents.MessageBox.Show("Erro ao obter totais da linha!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return
            End Try

            If DgvPagamentoDocumentos.CurrentCell.OwningColumn.Name = "VDesconto" Then
                Try
                    ' The string is kept before conversion so a "%" survives. CDec then throws on
                    ' "10%", the catch resets the cell to 0, but vDescontoStr still holds the
                    ' percentage for the step below.
                    vDescontoStr = CType(DgvPagamentoDocumentos.CurrentCell.OwningRow.Cells("VDesconto").Value, String).Trim.Replace(".", ",")
                    vDesconto = CDec(CType(DgvPagamentoDocumentos.CurrentCell.OwningRow.Cells("VDesconto").Value, String).Trim.Replace(".", ","))
                Catch ex As Exception
                    vDesconto = 0
                    DgvPagamentoDocumentos.CurrentCell.OwningRow.Cells("VDesconto").Value = vDesconto
                End Try
            End If

            If DgvPagamentoDocumentos.CurrentCell.OwningColumn.Name = "Pagamento" Then
                Try
                    pagamento = CDec(CType(DgvPagamentoDocumentos.CurrentCell.OwningRow.Cells("Pagamento").Value, String).Trim.Replace(".", ","))
                Catch ex As Exception
                    pagamento = 0
                    DgvPagamentoDocumentos.CurrentCell.OwningRow.Cells("Pagamento").Value = pagamento
                End Try
            End If

            Try
                documentoNumero = CLng(DgvPagamentoDocumentos.CurrentCell.OwningRow.Cells("Codigo_Auto").Value)
                vPendente = CDec(DgvPagamentoDocumentos.CurrentCell.OwningRow.Cells("VPendente").Value)

                ' A percentage turns into an amount on ValorTotal: 250 with "10%" gives 25.00. It
                ' applies only when GrandTotal equals VPendente; otherwise it becomes 0 with a
                ' warning, and values outside 0–100 also become 0.
                If vDescontoStr.Contains("%") Then
                    Dim perc As Decimal = CDec(vDescontoStr.Trim.Replace("%", ""))
                    If gTotal <> vPendente Then
                        perc = 0
                        BrirobexComponents.MessageBox.Show("Não pode aplicar um desconto percentual quando o valor a pagar é diferente do valor do documento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    End If

                    If perc < 0 Or perc > 100 Then
                        perc = 0
                    End If

                    DgvPagamentoDocumentos.CurrentCell.OwningRow.Cells("VDesconto").Value = Math.Round(CDbl(vTotal * perc) / 100, 2, MidpointRounding.AwayFromZero)

                End If
                ' Both cells are read again, so the column not being edited contributes its
                ' current value as well.
                vDesconto = CDec(CType(DgvPagamentoDocumentos.CurrentCell.OwningRow.Cells("VDesconto").Value, String).Trim.Replace(".", ","))
                pagamento = CDec(CType(DgvPagamentoDocumentos.CurrentCell.OwningRow.Cells("Pagamento").Value, String).Trim.Replace(".", ","))
            Catch ex As Exception
                Call Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & _
                "ERRO - Erro ao obter valores da linha!")
                BrirobexComponents.MessageBox.Show("Erro ao obter valores da linha!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return
            End Try

            'Début
            If pagamento = _pagamentoLinhaPagamentoIni And vDesconto = _pagamentoLinhaVDescontoIni Then
                BtnToolbarSave.Enabled = True
                Return
            End If

            If Not _documentoCbPorLiquidarList.Keys.Contains(documentoNumero.ToString) Then
                Call Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & _
                         "ERRO - Erro ao obter documento da linha!")
                BrirobexComponents.MessageBox.Show("Erro ao obter documento da linha!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return
            End If

            If Not IsNumeric(vDesconto) Or Not IsNumeric(pagamento) Then
                Call Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & _
                         "ERRO - Erro ao obter valores numéricos da linha!")
                BrirobexComponents.MessageBox.Show("Erro ao obter valores numéricos da linha!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return
            End If

            ' The amount owed comes from the model entry and must be positive before any clamping
            ' is done.
            vPagar = _documentoCbPorLiquidarList(documentoNumero.ToString).VPendente.Value
            If vPagar <= 0 Then
                Call Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & _
                         "ERRO - Erro ao obter valor pendente válido!")
                BrirobexComponents.MessageBox.Show("Erro ao obter valor pendente válido!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return
            End If

            ' All three amounts are rounded to cents, away from zero, before they are compared.
            vDesconto = Math.Round(vDesconto, 2, MidpointRounding.AwayFromZero)
            pagamento = Math.Round(pagamento, 2, MidpointRounding.AwayFromZero)
            vPagar = Math.Round(vPagar, 2, MidpointRounding.AwayFromZero)

            ' On a discount edit, the discount is forced to 0 when there is no header payment. A
            ' discount above the amount owed takes all of it and zeroes the payment. Otherwise the
            ' payment shrinks to fit: owed 100, payment 80, discount 30 gives payment 70.
            If DgvPagamentoDocumentos.CurrentCell.OwningColumn.Name = "VDesconto" Then
                If _pagamentoValor = 0 Then
                    vDesconto = 0
                    DgvPagamentoDocumentos.CurrentCell.OwningRow.Cells("VDesconto").Value = vDesconto
                ElseIf vDesconto < 0 Then
                    vDesconto = 0
                ElseIf vDesconto > vPagar Then
                    vDesconto = vPagar
                    pagamento = 0
                ElseIf vDesconto > vPagar - pagamento Then
                    pagamento = vPagar - vDesconto
                End If
            ElseIf DgvPagamentoDocumentos.CurrentCell.OwningColumn.Name = "Pagamento" Then
                ' On a payment edit, the payment is clamped to 0..owed minus discount: owed 100,
                ' discount 10 and 95 typed gives 90.
                If pagamento < 0 Then
                    pagamento = 0
                ElseIf pagamento > (vPagar - vDesconto) Then
                    pagamento = vPagar - vDesconto
                End If
            End If

            'Bloqueio para validar pagamento por valor de cheques
            If pagamento > _pagamentoValorNaoAtribuido + _pagamentoLinhaPagamentoIni Then
                ' The row may take the unassigned balance plus what it already held, because its
                ' old payment is already counted as attributed: unassigned 50, old 20, 100 typed
                ' gives 70. The discount is not reduced, so VPagar simply keeps the rest.
                pagamento = _pagamentoValorNaoAtribuido + _pagamentoLinhaPagamentoIni
            End If

            ' What stays owed after this row's payment and discount, e.g. 100 − (70 + 10) = 20.
            vPagar = vPagar - (pagamento + vDesconto)

            Try
                DgvPagamentoDocumentos.CurrentCell.OwningRow.Cells("VDesconto").Value = vDesconto
                DgvPagamentoDocumentos.CurrentCell.OwningRow.Cells("Pagamento").Value = pagamento
                DgvPagamentoDocumentos.CurrentCell.OwningRow.Cells("VPagar").Value = vPagar
            Catch ex As Exception
                Call Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & _
                           "ERRO - Erro ao atribuir valores na linha!")
                BrirobexComponents.MessageBox.Show("Erro ao atribuir valores na linha!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return
            End Try

            ' Totals move by the row's difference from its start: attributed 200 with a row going
            ' from 20 to 70 becomes 250. Unassigned is then recomputed from the full formula,
            ' minus that attributed total.
            _pagamentoDescontos += vDesconto - _pagamentoLinhaVDescontoIni
            _pagamentoValorAtribuido += pagamento - _pagamentoLinhaPagamentoIni
            _pagamentoValorNaoAtribuido = _fornecedorCredito + _documentosValorNaoAtribuido + _pagamentoValor - _pagamentoValorAtribuido
            TxtPagamentoDescontos.Text = Format(_pagamentoDescontos, "0.00")
            TxtPagamentoValorAtribuido.Text = Format(_pagamentoValorAtribuido, "0.00")
            TxtPagamentoValorNaoAtribuido.Text = Format(_pagamentoValorNaoAtribuido, "0.00")

            ' Save comes back only after the row and all totals are consistent again.
            BtnToolbarSave.Enabled = True
        End If

    End Sub

    Private Sub DgvPagamentoDocumentos_CellFormatting(ByVal sender As Object, ByVal e As DataGridViewCellFormattingEventArgs) Handles DgvPagamentoDocumentos.CellFormatting

        If _formMode = FormModeEnum.Detail Then
            Dim Linha As DataGridViewRow

            ' Every row is recoloured on each formatting event; values that can't convert are
            ' skipped silently.
            For Each Linha In DgvPagamentoDocumentos.Rows
                Try
                    If CDec(Linha.Cells("VDesconto").Value) > 0 Then
                        Linha.Cells("VDesconto").Style.ForeColor = Color.DarkGoldenrod
                    Else
                        Linha.Cells("VDesconto").Style.ForeColor = Color.Empty
                    End If
                Catch

                End Try
            Next
        End If

    End Sub

    Private Sub DgvPagamentoDocumentos_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles DgvPagamentoDocumentos.KeyPress

        If _formMode = FormModeEnum.Detail Then
            ' Same key filter as the header box, but without the single-separator check.
            If "0123456789,.".IndexOf(e.KeyChar) = -1 And Not Char.IsControl(e.KeyChar) Then
                e.Handled = True
            End If

            If e.KeyChar = "." Then
                e.Handled = True
                SendKeys.Send(",")
            End If

            ' Enter commits the cell, which raises CellEndEdit and applies the clamping and
            ' totals.
            If e.KeyChar = Chr(Keys.Enter) Then
                DgvPagamentoDocumentos.EndEdit()
            End If
        End If


    End Sub

    Private Sub DgvPagamentoDocumentos_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DgvPagamentoDocumentos.SelectionChanged

        If _formMode = FormModeEnum.Detail Then
            If Not IsNothing(_pagamentoAutoFornCb) Then
                ' While _pagamentoAutoFornCb is set, any selection in the grid is cleared as soon
                ' as it is made.
                DgvPagamentoDocumentos.ClearSelection()
            End If
        End If

    End Sub

#End Region 'Controls Events

End Class
