Imports Brirobex.Model
Imports DevComponents.DotNetBar

Partial Public Class Pagamentos_Automaticos_FornecedoresNew
    Inherits DevComponents.DotNetBar.Office2007Form

#Region "Class Variables"

#End Region

#Region "Auxiliary Methods"
    ''' <summary>
    ''' Returns False at the first failed check, after logging it and showing the same message, so
    ''' later rows and totals are not checked. Returns True when the control is not the documents
    ''' grid. With an empty grid the assigned and discount totals are zero and the unassigned total
    ''' keeps its starting value, and all three must still match the payment's figures.
    ''' </summary>
    Private Function ValidateControlData(ByVal control As Object, Optional ByVal parameters As Dictionary(Of String, Object) = Nothing) As Boolean
        ' Sum of the payments on rows that are not supplier credit notes. New Decimal starts it at
        ' zero, and after the loop it must equal _pagamentoValorAtribuido exactly.
        Dim valorAtribuidoTemp As New Decimal
        ' Declared here and given its starting pool on the next statement, before any row is read.
        ' Each accepted non-credit-note row then lowers it by that row's payment.
        Dim valorNaoAtribuidoTemp As New Decimal
        ' The unassigned amount starts as everything available: supplier credit plus the
        ' documents' unassigned value plus this payment's value. Each non-credit-note payment is
        ' then subtracted. For example, credit 20, documents 0, payment 100 and one invoice paid
        ' 70 leave 50, which must equal _pagamentoValorNaoAtribuido.
        valorNaoAtribuidoTemp = _fornecedorCredito + _documentosValorNaoAtribuido + _pagamentoValor
        ' Sum of the discounts on every accepted row, starting at zero. A credit note row's
        ' discount counts here even though its payment is left out of the other two totals.
        Dim descontosTemp As New Decimal

        ' control is typed as Object, so Name is resolved at run time. Only the documents grid is
        ' validated here.
        If control.Name = DgvPagamentoDocumentos.Name Then
            ' Rows are checked in grid order. The first row that fails any check ends the method,
            ' so later rows are not inspected and none of the totals are compared.
            For Each row As DataGridViewRow In DgvPagamentoDocumentos.Rows
                ' Each row's values are read into fresh locals, so nothing from a previous row
                ' carries over. The zero here is replaced by the conversion, or the method
                ' returns.
                Dim validTipoDoc As Integer = 0
                ' CInt also accepts numeric text and rounds fractional numbers, so a cell holding
                ' "3" or 2.6 gives 3. An empty (Nothing) value gives 0 without an exception.
                Try
                    ' A row whose document type cannot be converted to an integer stops the whole
                    ' validation.
                    validTipoDoc = CInt(row.Cells("Tipo_Doc").Value)
                Catch ex As Exception
                    ' Every failure path follows the same steps: write a log line built from the
                    ' main form's user label, the current date and time, this form's title and the
                    ' message, then show that same message and return False.
                    Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - ERRO - " & "Erro ao obter tipo de documento da linha!")
                    BrirobexComponents.MessageBox.Show("Erro ao obter tipo de documento da linha!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    ' Returning from inside the Catch leaves the loop and the function at once, so
                    ' an unreadable type on any row rejects the whole grid.
                    Return False
                End Try

                Dim validTipoDocEnum As Brirobex.Model.DocumentoCbTable.TipoDocumento
                Try
                    ' Casting an Integer to an Enum in Visual Basic does not check that the number
                    ' is a defined member. An unknown type number therefore becomes an ordinary
                    ' non-credit-note document for every rule below.
                    validTipoDocEnum = CType(validTipoDoc, Brirobex.Model.DocumentoCbTable.TipoDocumento)
                Catch ex As Exception
                    Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - ERRO - " & "Erro ao obter tipo válido (#2) de documento da linha!")
                    BrirobexComponents.MessageBox.Show("Erro ao obter tipo válido (#2) de documento da linha!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return False
                End Try

                Dim validVPendente As Decimal = 0.0
                Try
                    ' CType to Decimal parses text with the current culture and turns Nothing into
                    ' 0, so an empty pending cell passes as zero. A value that cannot be converted
                    ' lands in the Catch.
                    validVPendente = CType(row.Cells("VPendente").Value, Decimal)
                Catch ex As Exception
                    Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - ERRO - " & "Erro ao obter valor pendente de documento da linha!")
                    BrirobexComponents.MessageBox.Show("Erro ao obter valor pendente de documento da linha!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return False
                End Try
                ' Pending may be below zero only on supplier credit notes. For example, pending
                ' -50 is accepted on a credit note row but stops validation on an invoice row.
                If Not IsNumeric(validVPendente) Then
                    Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - ERRO - " & "Erro ao obter valor pendente de documento da linha!")
                    BrirobexComponents.MessageBox.Show("Erro ao obter valor pendente de documento da linha!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return False
                ElseIf validVPendente < 0 And validTipoDocEnum <> DocumentoCbTable.TipoDocumento.NotaCreditoFornecedor Then
                    Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - ERRO - " & "Erro ao obter valor pendente válido de documento da linha!")
                    BrirobexComponents.MessageBox.Show("Erro ao obter valor pendente válido de documento da linha!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return False
                End If

                Dim validVPagar As Decimal = 0.0
                Try
                    ' Uses the same conversion rules as the pending value: text is parsed with the
                    ' current culture and Nothing becomes 0.
                    validVPagar = CType(row.Cells("VPagar").Value, Decimal)
                Catch ex As Exception
                    Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - ERRO - " & "Erro ao obter valor a pagar de documento da linha!")
                    BrirobexComponents.MessageBox.Show("Erro ao obter valor a pagar de documento da linha!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return False
                End Try
                ' The sign check runs before credit notes have their still-to-pay value forced to
                ' zero. A credit note row with still-to-pay -10 is therefore rejected even though
                ' that value would be replaced.
                If Not IsNumeric(validVPagar) Then
                    Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - ERRO - " & "Erro ao obter valor a pagar de documento da linha!")
                    BrirobexComponents.MessageBox.Show("Erro ao obter valor a pagar de documento da linha!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return False
                ElseIf validVPagar < 0 Then
                    Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - ERRO - " & "Erro ao obter valor a pagar válido de documento da linha!")
                    BrirobexComponents.MessageBox.Show("Erro ao obter valor a pagar válido de documento da linha!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return False
                Else
                    If validTipoDocEnum = DocumentoCbTable.TipoDocumento.NotaCreditoFornecedor Then
                        ' Credit notes always count as nothing still to pay, so for them the row
                        ' rule becomes pending = discount + payment. For example, pending -50 with
                        ' discount 0 and payment -50 passes.
                        validVPagar = 0
                    End If
                End If

                Dim validVDesconto As Decimal = 0.0
                Try
                    ' Discount is read with the same conversion rules. Unlike pending and payment,
                    ' no document type is allowed a negative discount, credit notes included.
                    validVDesconto = CType(row.Cells("VDesconto").Value, Decimal)
                Catch ex As Exception
                    Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - ERRO - " & "Erro ao obter desconto de documento da linha!")
                    BrirobexComponents.MessageBox.Show("Erro ao obter desconto de documento da linha!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return False
                End Try
                ' A discount of 0 passes. A negative discount on any row, credit note or not, ends
                ' validation before the payment cell is read.
                If Not IsNumeric(validVDesconto) Then
                    Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - ERRO - " & "Erro ao obter desconto de documento da linha!")
                    BrirobexComponents.MessageBox.Show("Erro ao obter desconto de documento da linha!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return False
                ElseIf validVDesconto < 0 Then
                    Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - ERRO - " & "Erro ao obter desconto válido de documento da linha!")
                    BrirobexComponents.MessageBox.Show("Erro ao obter desconto válido de documento da linha!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return False
                End If

                Dim validVPagamento As Decimal = 0.0
                Try
                    ' Payment is the last cell read. It is the amount that feeds the assigned and
                    ' unassigned totals once the row's own sum check passes.
                    validVPagamento = CType(row.Cells("Pagamento").Value, Decimal)
                Catch ex As Exception
                    Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - ERRO - " & "Erro ao obter pagamento de documento da linha!")
                    BrirobexComponents.MessageBox.Show("Erro ao obter pagamento de documento da linha!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return False
                End Try
                ' Payment may be negative only on credit notes, which matches their negative
                ' pending value. For example, pending -50 with payment -50 and discount 0 sums
                ' correctly.
                If Not IsNumeric(validVPagamento) Then
                    Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - ERRO - " & "Erro ao obter pagamento de documento da linha!")
                    BrirobexComponents.MessageBox.Show("Erro ao obter pagamento de documento da linha!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return False
                ElseIf validVPagamento < 0 And validTipoDocEnum <> DocumentoCbTable.TipoDocumento.NotaCreditoFornecedor Then
                    Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - ERRO - " & "Erro ao obter pagamento válido de documento da linha!")
                    BrirobexComponents.MessageBox.Show("Erro ao obter pagamento válido de documento da linha!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return False
                End If

                ' This is exact Decimal equality with no rounding tolerance. For example, pending
                ' 100 with still-to-pay 30, discount 5 and payment 65 passes, but a payment of
                ' 64.99 fails.
                If validVPendente <> validVPagar + validVDesconto + validVPagamento Then
                    ' Reached when the row's four values do not balance. The row's other checks
                    ' have already passed, so this message means only the sum is off.
                    Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - ERRO - " & "Erro ao validar valores introduzidos nos documentos a pagamento!")
                    BrirobexComponents.MessageBox.Show("Erro ao validar valores introduzidos nos documentos a pagamento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return False
                Else
                    ' Credit note payments are left out of both the assigned and unassigned
                    ' totals, but their discounts are still added.
                    valorAtribuidoTemp += If(validTipoDocEnum <> DocumentoCbTable.TipoDocumento.NotaCreditoFornecedor, validVPagamento, 0D)
                    ' For example, invoices paid 70 and 30 plus a credit note paid -50 add 100 to
                    ' the assigned total and take 100 from the unassigned pool. The -50 changes
                    ' neither.
                    valorNaoAtribuidoTemp -= If(validTipoDocEnum <> DocumentoCbTable.TipoDocumento.NotaCreditoFornecedor, validVPagamento, 0D)
                    ' Added for every row that balances, whatever its type. With a credit note
                    ' discounting 5 and an invoice discounting 10, the total becomes 15.
                    descontosTemp += validVDesconto
                End If
            Next

            ' The row totals are compared only after every row has passed its own checks, and each
            ' comparison is exact.
            If valorAtribuidoTemp <> _pagamentoValorAtribuido Then
                ' The three totals are compared in a fixed order: assigned, unassigned, then
                ' discounts. Only the first mismatch is logged and shown.
                Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - ERRO - " & "Erro ao validar valores introduzidos nos documentos a pagamento - Valor Atribuido!")
                BrirobexComponents.MessageBox.Show("Erro ao validar valores introduzidos nos documentos a pagamento - Valor Atribuido!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If

            ' The unassigned total loses exactly what the assigned total gains. So when both
            ' comparisons pass, _pagamentoValorAtribuido plus _pagamentoValorNaoAtribuido equals
            ' supplier credit plus the documents' unassigned value plus the payment value, for
            ' example 100 + 20 against a pool of 120.
            If valorNaoAtribuidoTemp <> _pagamentoValorNaoAtribuido Then
                Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - ERRO - " & "Erro ao validar valores introduzidos nos documentos a pagamento - Valor Não Atribuido!")
                BrirobexComponents.MessageBox.Show("Erro ao validar valores introduzidos nos documentos a pagamento - Valor Não Atribuido!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If

            ' Discount totals include credit note rows, unlike the assigned and unassigned totals.
            If descontosTemp <> _pagamentoDescontos Then
                ' Reaching this check means the assigned and unassigned figures already match, so
                ' a mismatch here comes from the discounts alone.
                Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - ERRO - " & "Erro ao validar valores introduzidos nos documentos a pagamento - Descontos!")
                BrirobexComponents.MessageBox.Show("Erro ao validar valores introduzidos nos documentos a pagamento - Descontos!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If
        End If

        ' Reached either because the control was not the documents grid or because every row and
        ' all three totals passed.
        Return True
    End Function
#End Region

End Class
