' Recomputes the seller commission status totals from the rows of DgvData, and dispatches printing
' and loading according to _formMode. The summary method reads every grid row once to build
' overall sums, then reads the selected rows to build matching selected sums. It writes both into
' four status label pairs and enables the payment save button from the selected seller total. The
' sum fields are shared form state that the summary method resets and rebuilds on every call.
Imports svm = BrirobexComponents.MessageBox

Partial Public Class FrmSellerCommissions
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns False when any row lacks a document code or has a non-numeric amount or commission.
    ''' In that case the labels and sums stay cleared and hidden.
    ''' </summary>
    Private Function _UpdateCommissionsPaymentDataGridSelection() As Boolean

        ' Labels are blanked and hidden first, so that an early False return leaves no stale
        ' figures from a previous selection on screen.
        LblStatusLabel001.Text = String.Empty
        LblStatusLabel001.Visible = False
        LblStatusData001.Text = String.Empty
        LblStatusData001.ForeColor = Color.Black
        LblStatusData001.Visible = False

        LblStatusLabel002.Text = String.Empty
        LblStatusLabel002.Visible = False
        LblStatusData002.Text = String.Empty
        LblStatusData002.ForeColor = Color.Black
        LblStatusData002.Visible = False

        LblStatusLabel003.Text = String.Empty
        LblStatusLabel003.Visible = False
        LblStatusData003.Text = String.Empty
        LblStatusData003.ForeColor = Color.Black
        LblStatusData003.Visible = False

        LblStatusLabel004.Text = String.Empty
        LblStatusLabel004.Visible = False
        LblStatusData004.Text = String.Empty
        LblStatusData004.ForeColor = Color.Black
        LblStatusData004.Visible = False

        ' The sums are accumulated with += below, so resetting them here is what stops each call
        ' from adding onto the previous totals.
        _salesSum = 0
        _creditsSum = 0

        _commissionsSum = 0
        _correctionsSum = 0

        _total = 0

        _sellerTotal = 0

        _salesSelectedSum = 0
        _creditsSelectedSum = 0

        _commissionsSelectedSum = 0
        _correctionsSelectedSum = 0

        _totalSelected = 0

        _sellerSelectedTotal = 0

        '  Recolher valores
        For Each _row As DataGridViewRow In DgvData.Rows
            ' A single bad row aborts the whole update, including the selection pass, rather than
            ' being skipped.
            If IsNothing(_row.Cells("DgcFormatedDocCode").Value) Or IsDBNull(_row.Cells("DgcFormatedDocCode").Value) Then
                svm.Show("Erro ao obter Documento para Pagamento de Comissões!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If

            If Not IsNumeric(_row.Cells("DgcAmount").Value) Or Not IsNumeric(_row.Cells("DgcCommission").Value) Then
                svm.Show("Erro ao obter Valores para Pagamento de Comissões!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If

            ' Rows whose code starts with "__(FIX).(" count only their commission, as a
            ' correction, and their amount is ignored. For the other rows, the sign of the amount
            ' picks sales or credits, and the commission always goes to the commissions sum.
            ' Example: rows (100, 5), (-40, -2) and a fix row with commission -1 give sales 100,
            ' credits -40, commissions 3 and corrections -1.
            If _row.Cells("DgcFormatedDocCode").Value.ToString.StartsWith("__(FIX).(") Then
                _correctionsSum += _row.Cells("DgcCommission").Value
            ElseIf _row.Cells("DgcAmount").Value >= 0 Then
                _salesSum += _row.Cells("DgcAmount").Value
                _commissionsSum += _row.Cells("DgcCommission").Value
            ElseIf _row.Cells("DgcAmount").Value < 0 Then
                _creditsSum += _row.Cells("DgcAmount").Value
                _commissionsSum += _row.Cells("DgcCommission").Value
            End If
        Next

        ' With the example rows, _total is 60 and _sellerTotal is 3 - 1 = 2.
        _total = _salesSum + _creditsSum
        _sellerTotal = _commissionsSum + _correctionsSum

        '  Determinar selecção
        For Each _row As DataGridViewRow In DgvData.SelectedRows
            ' No validation is repeated here, because every selected row is also in DgvData.Rows
            ' and already passed the checks above.
            If _row.Cells("DgcFormatedDocCode").Value.ToString.StartsWith("__(FIX).(") Then
                _correctionsSelectedSum += _row.Cells("DgcCommission").Value
            ElseIf _row.Cells("DgcAmount").Value >= 0 Then
                _salesSelectedSum += _row.Cells("DgcAmount").Value
                _commissionsSelectedSum += _row.Cells("DgcCommission").Value
            ElseIf _row.Cells("DgcAmount").Value < 0 Then
                _creditsSelectedSum += _row.Cells("DgcAmount").Value
                _commissionsSelectedSum += _row.Cells("DgcCommission").Value
            End If
        Next

        _totalSelected = _salesSelectedSum + _creditsSelectedSum
        _sellerSelectedTotal = _commissionsSelectedSum + _correctionsSelectedSum

        '  Mostrar Vendas e Créditos
        LblStatusLabel001.Text = "Vendas e Créditos"
        ' The second format section shows negatives in parentheses without a minus sign, so
        ' -1234.5 appears as "€ (1,234.50)". Group and decimal separators follow the current
        ' culture.
        LblStatusData001.Text = _total.ToString("€ #,##0.00;€ (#,##0.00)") + " / " + _totalSelected.ToString("€ #,##0.00;€ (#,##0.00)")
        ' The colour reflects only the selected value, not the overall total.
        If _totalSelected >= 0 Then
            LblStatusData001.ForeColor = Color.DarkGreen
        Else
            LblStatusData001.ForeColor = Color.DarkRed
        End If

        '  Mostrar Comissões
        LblStatusLabel002.Text = "Comissões"
        LblStatusData002.Text = _commissionsSum.ToString("€ #,##0.00;€ (#,##0.00)") + " / " + _commissionsSelectedSum.ToString("€ #,##0.00;€ (#,##0.00)")
        If _commissionsSelectedSum >= 0 Then
            LblStatusData002.ForeColor = Color.DarkGreen
        Else
            LblStatusData002.ForeColor = Color.DarkRed
        End If

        '  Mostrar Correcções
        LblStatusLabel003.Text = "Correções"
        LblStatusData003.Text = _correctionsSum.ToString("€ #,##0.00;€ (#,##0.00)") + " / " + _correctionsSelectedSum.ToString("€ #,##0.00;€ (#,##0.00)")
        ' Corrections are always shown in dark red, whatever their sign.
        LblStatusData003.ForeColor = Color.DarkRed

        '  Mostrar Total
        LblStatusLabel004.Text = "Total"
        LblStatusData004.Text = _sellerTotal.ToString("€ #,##0.00;€ (#,##0.00)") + " / " + _sellerSelectedTotal.ToString("€ #,##0.00;€ (#,##0.00)")
        If _sellerSelectedTotal >= 0 Then
            LblStatusData004.ForeColor = Color.DarkGreen
        Else
            LblStatusData004.ForeColor = Color.DarkRed
        End If

        '  Actualizar Status
        LblStatusLabel001.Visible = True
        LblStatusData001.Visible = True
        LblStatusLabel002.Visible = True
        LblStatusData002.Visible = True
        LblStatusLabel003.Visible = True
        LblStatusData003.Visible = True
        LblStatusLabel004.Visible = True
        LblStatusData004.Visible = True

        '  Actualizar Pagamento de Comissões
        If _sellerSelectedTotal > 0 Then
            ' Saving a payment needs a selected seller total strictly above zero, so a selection
            ' netting to 0 keeps the button disabled.
            BtnCommissionsPaymentSave.Enabled = True
        Else
            BtnCommissionsPaymentSave.Enabled = False
        End If

        Return True

    End Function

    ''' <summary>
    ''' Only the two query modes print; any other mode does nothing.
    ''' </summary>
    Private Sub _PrintData()
        Select Case _formMode
            Case FormModeEnum.SalesQuery
                _PrintSalesQueryData()
            Case FormModeEnum.CommissionsPaymentQuery
                _PrintCommissionsPaymentQueryData()
        End Select
    End Sub

    Private Function _LoadBaseData() As Boolean
        ' Every mode except None and SalesProcessor loads sellers. If that load fails, False is
        ' returned before CmbSeller is enabled.
        If _formMode <> FormModeEnum.None And Not _formMode = FormModeEnum.SalesProcessor Then
            If Not _LoadSellers() Then Return False
            CmbSeller.Enabled = True
        Else
            ' The None and SalesProcessor modes clear all three combo sources instead.
            CmbSeller.DataSource = Nothing
            CmbYear.DataSource = Nothing
            CmbMonth.DataSource = Nothing
        End If

        Return True

    End Function

    Private Function _LoadData() As Boolean
        ' Mode None, or any unlisted mode, loads nothing but still falls through to enable the
        ' grid and return True.
        Select Case _formMode
            Case FormModeEnum.SalesQuery
                If Not _LoadSalesQuery() Then Return False
            Case FormModeEnum.CommissionsPaymentQuery
                If Not _LoadCommissionsPaymentQuery() Then Return False
            Case FormModeEnum.DocumentSellerCheck
                If Not _LoadDocumentSellerCheck() Then Return False
            Case FormModeEnum.CreditNotesPaymentCheck
                If Not _LoadCreditNotesPaymentCheck() Then Return False
            Case FormModeEnum.SalesProcessor
                If Not _LoadSalesProcessor() Then Return False
            Case FormModeEnum.CommissionsPayment
                If Not _LoadCommissionsPayment() Then Return False
        End Select

        ' The grid is only enabled after a successful load, because each failing case returns
        ' before this line.
        DgvData.Enabled = True

        Return True

    End Function

End Class
