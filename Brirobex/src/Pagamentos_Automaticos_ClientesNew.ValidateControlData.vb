' Checks the document allocation grid of a customer payment form row by row, then checks the
' grid's totals against the assigned, unassigned and discount amounts held in form fields. For
' each row, the type, pending, to-pay, discount and payment cells are converted and range-checked,
' and the row must balance exactly. Rows that pass feed three running sums. The first failure
' writes a log line, shows a warning box and returns False, so later rows and totals are not
' examined. Any control whose name differs from the grid's passes without checks.
Imports Brirobex.Model

Partial Public Class Pagamentos_Automaticos_ClientesNew
    Inherits DevComponents.DotNetBar.Office2007Form

#Region "Validações"
    ''' <summary>
    ''' Returns True when the control is not the document grid, or when every grid row and all three
    ''' totals pass; otherwise returns False at the first failing check. The form fields read here
    ''' (_clienteCredito, _documentosValorNaoAtribuido, _pagamentoValor and the three _pagamento
    ''' totals) must already hold current figures. The grid sums are compared to them with exact
    ''' Decimal equality, so no rounding tolerance applies.
    ''' </summary>
    Private Function ValidateControlData(control As Object, Optional parameters As Dictionary(Of String, Object) = Nothing) As Boolean
        Dim isValido As Boolean

        ' Sum of payments placed on documents that are not customer credit notes; credit-note rows
        ' add nothing to it.
        Dim creditoUsado_Calculado As Decimal = 0
        ' The unassigned amount starts as customer credit plus the documents' unassigned value
        ' plus the payment value, and each row then adjusts it. For example, a credit of 100, an
        ' unassigned value of 0 and a payment of 500 start it at 600.
        Dim creditoNaoUsado_Calculado As Decimal = _clienteCredito + _documentosValorNaoAtribuido + _pagamentoValor
        Dim vdescontos_Calculado As Decimal = 0

        ' Matching is by Name, so only the documents grid gets these checks. For an empty grid the
        ' sums stay as initialised, so the assigned and discount totals must be zero and the
        ' unassigned total must equal the starting value.
        If control.Name = DgvPagamentoDocumentos.Name Then

            'VALIDA VALORES PREENCHIDOS NOS DOCUMENTOS
            For Each linha As DataGridViewRow In DgvPagamentoDocumentos.Rows
                Dim tipoDoc As Integer = 0

                Try
                    ' A null, empty or non-numeric type cell makes CInt throw and ends validation
                    ' here.
                    tipoDoc = CInt(linha.Cells("Tipo_Doc").Value)
                Catch ex As Exception
                    Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - ERRO - " & "Erro ao obter tipo de documento da linha!")
                    BrirobexComponents.MessageBox.Show("Erro ao obter tipo de documento da linha!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return False
                End Try

                Dim auxTipoDoc As DocumentoCbTable.TipoDocumento

                Try
                    ' The integer is cast to the document type enumeration; the type decides
                    ' whether negative amounts are allowed and how the row counts in the sums
                    ' below.
                    auxTipoDoc = CType(tipoDoc, DocumentoCbTable.TipoDocumento)
                Catch ex As Exception
                    Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - ERRO - " & "Erro ao obter tipo válido (#2) de documento da linha!")
                    BrirobexComponents.MessageBox.Show("Erro ao obter tipo válido (#2) de documento da linha!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return False
                End Try

                Dim vpendente As Decimal = 0
                Try
                    ' Each amount cell is converted with CDec, and a cell that cannot convert ends
                    ' validation with its own message.
                    vpendente = CDec(linha.Cells("VPendente").Value)
                Catch ex As Exception
                    Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - ERRO - " & "Erro ao obter valor pendente de documento da linha!")
                    BrirobexComponents.MessageBox.Show("Erro ao obter valor pendente de documento da linha!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return False
                End Try
                If Not IsNumeric(vpendente) Then
                    Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - ERRO - " & "Erro ao obter valor pendente de documento da linha!")
                    BrirobexComponents.MessageBox.Show("Erro ao obter valor pendente de documento da linha!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return False
                End If
                ' A negative pending amount is accepted only for the two customer credit note
                ' types; every other type must be zero or more.
                If vpendente < 0 And Not (auxTipoDoc = DocumentoCbTable.TipoDocumento.NotaCreditoCliente Or auxTipoDoc = DocumentoCbTable.TipoDocumento.NotaCreditoAdiantamentoCliente) Then
                    Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - ERRO - " & "Erro ao obter valor pendente válido de documento da linha!")
                    BrirobexComponents.MessageBox.Show("Erro ao obter valor pendente válido de documento da linha!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return False
                End If

                Dim vapagar As Decimal = 0
                Try
                    vapagar = CDec(linha.Cells("VPagar").Value)
                Catch ex As Exception
                    Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - ERRO - " & "Erro ao obter valor a pagar de documento da linha!")
                    BrirobexComponents.MessageBox.Show("Erro ao obter valor a pagar de documento da linha!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return False
                End Try
                If Not IsNumeric(vapagar) Then
                    Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - ERRO - " & "Erro ao obter valor a pagar de documento da linha!")
                    BrirobexComponents.MessageBox.Show("Erro ao obter valor a pagar de documento da linha!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return False
                End If
                ' The amount to pay follows the same sign rule as the pending amount: only credit
                ' notes may carry a negative value.
                If vapagar < 0 And Not (auxTipoDoc = DocumentoCbTable.TipoDocumento.NotaCreditoCliente Or auxTipoDoc = DocumentoCbTable.TipoDocumento.NotaCreditoAdiantamentoCliente) Then
                    Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - ERRO - " & "Erro ao obter valor a pagar válido de documento da linha!")
                    BrirobexComponents.MessageBox.Show("Erro ao obter valor a pagar válido de documento da linha!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return False
                End If

                Dim vdesconto As Decimal = 0
                Try
                    vdesconto = CDec(linha.Cells("VDesconto").Value)
                Catch ex As Exception
                    Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - ERRO - " & "Erro ao obter desconto de documento da linha!")
                    BrirobexComponents.MessageBox.Show("Erro ao obter desconto de documento da linha!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return False
                End Try
                If Not IsNumeric(vdesconto) Then
                    Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - ERRO - " & "Erro ao obter desconto de documento da linha!")
                    BrirobexComponents.MessageBox.Show("Erro ao obter desconto de documento da linha!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return False
                End If
                ' Discounts may never be negative, whatever the document type.
                If vdesconto < 0 Then
                    Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - ERRO - " & "Erro ao obter desconto válido de documento da linha!")
                    BrirobexComponents.MessageBox.Show("Erro ao obter desconto válido de documento da linha!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return False
                End If

                Dim vpagamento As Decimal = 0
                Try
                    vpagamento = CDec(linha.Cells("Pagamento").Value)
                Catch ex As Exception
                    Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - ERRO - " & "Erro ao obter pagamento de documento da linha!")
                    BrirobexComponents.MessageBox.Show("Erro ao obter pagamento de documento da linha!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return False
                End Try
                If Not IsNumeric(vpagamento) Then
                    Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - ERRO - " & "Erro ao obter pagamento de documento da linha!")
                    BrirobexComponents.MessageBox.Show("Erro ao obter pagamento de documento da linha!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return False
                End If
                ' The payment also follows the same sign rule, so a credit note can carry a
                ' negative payment.
                If vpagamento < 0 And Not (auxTipoDoc = DocumentoCbTable.TipoDocumento.NotaCreditoCliente Or auxTipoDoc = DocumentoCbTable.TipoDocumento.NotaCreditoAdiantamentoCliente) Then
                    Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - ERRO - " & "Erro ao obter pagamento válido de documento da linha!")
                    BrirobexComponents.MessageBox.Show("Erro ao obter pagamento válido de documento da linha!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return False
                End If

                ' Each row must balance exactly, with pending equal to to-pay plus discount plus
                ' payment. For example, 100 = 20 + 5 + 75 passes, while 100 against 20 + 5 + 70
                ' fails.
                If vpendente <> vapagar + vdesconto + vpagamento Then
                    Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - ERRO - " & "Erro ao validar valores introduzidos nos documentos a pagamento!")
                    BrirobexComponents.MessageBox.Show("Erro ao validar valores introduzidos nos documentos a pagamento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return False
                End If

                'Soma quantidades introduzidas nos documentos - ATRIBUIDO
                creditoUsado_Calculado += If((auxTipoDoc = DocumentoCbTable.TipoDocumento.NotaCreditoCliente Or auxTipoDoc = DocumentoCbTable.TipoDocumento.NotaCreditoAdiantamentoCliente), 0, vpagamento)

                'Soma quantidades introduzidas nos documentos - NÃO ATRIBUIDO
                creditoNaoUsado_Calculado -= If((auxTipoDoc = DocumentoCbTable.TipoDocumento.NotaCreditoCliente Or auxTipoDoc = DocumentoCbTable.TipoDocumento.NotaCreditoAdiantamentoCliente), -1 * (vpendente - vpagamento), vpagamento)

                ' Because each row balances, the credit-note branch just above, which subtracts
                ' -(pending - payment), in effect adds to-pay plus discount to the unassigned sum.
                ' For example, pending -50, payment -30, to-pay -20 and discount 0 lower it by 20,
                ' while a non-credit-note row lowers it by its payment. Discounts are summed for
                ' every type.
                vdescontos_Calculado += vdesconto
            Next

            'Valida Valor Atribuido
            If creditoUsado_Calculado <> _pagamentoValorAtribuido Then
                ' The total checks run only after every row has passed. The sum of payments on
                ' non-credit-note documents must equal the assigned payment amount.
                Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - ERRO - " & "Erro ao validar valores introduzidos nos documentos a pagamento - Valor Atribuido!")
                BrirobexComponents.MessageBox.Show("Erro ao validar valores introduzidos nos documentos a pagamento - Valor Atribuido!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If

            'Valida Valor Não Atribuido
            If creditoNaoUsado_Calculado <> _pagamentoValorNaoAtribuido Then
                ' The remaining unassigned sum must equal the payment's unassigned amount. For
                ' example, a start of 600 with one invoice paid 450 and no credit notes leaves
                ' 150, which must match.
                Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - ERRO - " & "Erro ao validar valores introduzidos nos documentos a pagamento - Valor Não Atribuido!")
                BrirobexComponents.MessageBox.Show("Erro ao validar valores introduzidos nos documentos a pagamento - Valor Não Atribuido!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If

            'Valida Descontos
            If vdescontos_Calculado <> _pagamentoDescontos Then
                ' The row discounts must add up exactly to the payment's discount total.
                Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - ERRO - " & "Erro ao validar valores introduzidos nos documentos a pagamento - Descontos!")
                BrirobexComponents.MessageBox.Show("Erro ao validar valores introduzidos nos documentos a pagamento - Descontos!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If
        End If

        ' Reached only when the control is not the grid or when every row and total check passed.
        isValido = True

        Return isValido
    End Function
#End Region

End Class
