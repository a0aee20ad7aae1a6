' Saves the payment form in one of two ways, depending on whether a payment record is already
' loaded. With a loaded record it rewrites only its description and modification stamp. Otherwise
' it issues a new payment through a fixed chain of steps: on-screen checks, credit-note balancing,
' opening a transaction, getting and checking the sequence number, checking server and workstation
' clocks, filling the header, checking the ATCUD, saving the header and grid lines, writing
' impairment reversals, computing per-line QR tax totals, building the QR code and committing. The
' steps share the form's amount fields and `_pagamentoAutoCliCb`, which is replaced by the new
' record. Each failed check between opening the transaction and committing rolls it back and
' leaves the method.
Imports Brirobex.Model
Imports BrirobexComponents
Imports System.Collections.Specialized
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6.Support

Partial Public Class Pagamentos_Automaticos_ClientesNew
    Inherits DevComponents.DotNetBar.Office2007Form


    ''' <summary>
    ''' Entry point for both saving paths. A non-Nothing `_pagamentoAutoCliCb` means the form holds
    ''' a saved payment, so only a partial update runs. Nothing means a new payment is issued. The
    ''' issuing path reads `_pagamentoValor`, `_pagamentoValorAtribuido`,
    ''' `_pagamentoValorNaoAtribuido`, `_pagamentoDescontos`, `_clienteCredito` and `_cliente`, so
    ''' those must already match the grid before this is called.
    ''' </summary>
    Private Sub SaveFormData()
        If Not IsNothing(_pagamentoAutoCliCb) Then
            _pagamentoAutoCliCb.Cod_Letra = TxtPagamentoDescricao.Text
            ' The stamp is built as user, then day/month/year without zero padding, then hour and
            ' a minute padded to two digits. For example, 9 hours and 7 minutes gives "9:07",
            ' while the day and month stay unpadded. The same expression is repeated for Criado
            ' and Modificado on the new-payment path.
            _pagamentoAutoCliCb.Modificado = Principal.lblUser.Text & " : " & Date.Now.Date.Day.ToString & "/" & Date.Now.Date.Month.ToString & "/" & Date.Now.Date.Year.ToString & " - " & Date.Now.Hour.ToString & ":" & Date.Now.Minute.ToString.PadLeft(2, "0")
            ' Only the two named columns are written, so every other stored field of the existing
            ' payment stays as it was.
            If _pagamentoAutoCliCb.Save(New String() {"Cod_Letra", "Modificado"}) = False Then
                Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & "ERRO" & " - " & "Erro ao atualizar pagamento!")
                MessageBox.Show("Erro ao atualizar pagamento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
            Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & "ATUALIZADO" & " - " & "Pagamento " & _pagamentoAutoCliCb.Codigo & " Gravado!")
            ChangeFormMode(FormModeEnum.Master)
        Else
            ' Nothing is due when no document amount is assigned and the payment value is zero.
            ' Either value being non-zero lets the save go on.
            If _pagamentoValorAtribuido = 0 And _pagamentoValor = 0 Then
                MessageBox.Show("Não tem documentos a descontar nem valor em crédito a usar!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If

            ' A payment by letra must name a letra that exists. Refresh returning False on the
            ' lookup built from the trimmed number is treated as "not found".
            If RadPagamentoTipoLetra.Checked Then
                If TxtPagamentoDocumentoCodigo.Text.Trim.Length = 0 Then
                    MessageBox.Show("Tem de introduzir o nº da letra!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End If
                Dim letraCheck As New LetrasCbTable(_modelContext, Nothing, TxtPagamentoDocumentoCodigo.Text.Trim)
                If letraCheck.Refresh = False Then
                    MessageBox.Show("Letra inexistente!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End If
            End If

            ' Cheques need a number, and both cheques and transfers need a bank. `SelectedIndex <
            ' 1` rejects no selection (-1) as well as index 0, so the first combo item counts as
            ' "no bank". Banco is stored as Nothing under the same rule further down.
            If RadPagamentoTipoCheque.Checked And TxtPagamentoDocumentoCodigo.Text.Trim.Length = 0 Then
                MessageBox.Show("Tem de introduzir o nº de cheque!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If

            If (RadPagamentoTipoCheque.Checked Or RadPagamentoTipoTransferencia.Checked) And CmbPagamentoDocumentoBanco.SelectedIndex < 1 Then
                MessageBox.Show("Tem de introduzir o banco correspondente!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If

            ' Credit-note balancing only runs while part of the payment is still unassigned. It
            ' splits the grid into credit-note rows (the two NotaCredito types, counted by
            ' absolute Pagamento) and all other rows (Pagamento summed as is).
            If _pagamentoValorNaoAtribuido > 0 Then
                Dim changeUseCredSign As Boolean = False
                Dim tlUseCredSign As Decimal = 0
                Dim tlPayments As Decimal = 0
                For Each dRow As DataGridViewRow In DgvPagamentoDocumentos.Rows
                    If dRow.Cells("Tipo_Doc").Value = DocumentoCbTable.TipoDocumento.NotaCreditoCliente Or dRow.Cells("Tipo_Doc").Value = DocumentoCbTable.TipoDocumento.NotaCreditoAdiantamentoCliente Then
                        tlUseCredSign += Math.Abs(dRow.Cells("Pagamento").Value)
                    Else
                        tlPayments += dRow.Cells("Pagamento").Value
                    End If
                Next
                ' Credit notes outweigh the documents being paid. The user must either cancel, or
                ' let the loop below cut the credit-note amounts down to the payment total.
                If tlUseCredSign - tlPayments > 0 Then
                    If MessageBox.Show("O valor das Notas de Crédito usadas é superior ao valor das Faturas a pagamento." & vbNewLine _
                    & "Se continuar os valores a descontar das Notas de Crédito serão ajustados." & vbNewLine _
                    & "Deseja continuar?", _
                                        Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                        Exit Sub
                    Else
                        changeUseCredSign = True
                        ' Walks the credit-note rows in grid order, using `tlPayments` as the
                        ' budget left to absorb. Example: invoices total 100, credit notes have
                        ' Pagamento -70 and -50. The first takes 70 in full (budget 30). The
                        ' second is cut to Pagamento -30 and VPagar -50+30 = -20, which is added
                        ' to the unassigned amount (budget 0). Any later credit note gets
                        ' Pagamento 0, and VPagar is set back to VPendente.
                        For Each dRow As DataGridViewRow In DgvPagamentoDocumentos.Rows
                            If dRow.Cells("Tipo_Doc").Value = DocumentoCbTable.TipoDocumento.NotaCreditoCliente Or dRow.Cells("Tipo_Doc").Value = DocumentoCbTable.TipoDocumento.NotaCreditoAdiantamentoCliente Then
                                If tlPayments > 0 Then
                                    If tlPayments >= Math.Abs(dRow.Cells("Pagamento").Value) Then
                                        tlPayments += dRow.Cells("Pagamento").Value
                                    Else
                                        dRow.Cells("VPagar").Value = dRow.Cells("Pagamento").Value + tlPayments
                                        dRow.Cells("Pagamento").Value = -tlPayments
                                        tlPayments += dRow.Cells("Pagamento").Value
                                        _pagamentoValorNaoAtribuido += dRow.Cells("VPagar").Value
                                        ' The unassigned total shown on screen is refreshed with
                                        ' two decimals after each change, so it matches the field
                                        ' used later as Credito.
                                        TxtPagamentoValorNaoAtribuido.Text = VB6.Format(_pagamentoValorNaoAtribuido, "0.00")
                                    End If
                                Else
                                    dRow.Cells("VPagar").Value = dRow.Cells("VPendente").Value
                                    dRow.Cells("Pagamento").Value = 0
                                    _pagamentoValorNaoAtribuido += dRow.Cells("VPagar").Value
                                    TxtPagamentoValorNaoAtribuido.Text = VB6.Format(_pagamentoValorNaoAtribuido, "0.00")
                                End If
                            End If
                        Next
                    End If
                End If

                ' After an automatic adjustment nothing is saved. The user must look at the
                ' changed grid and save again, which repeats all checks on the new values.
                If changeUseCredSign Then
                    MessageBox.Show("Verifique a nova configuração do pagamento antes de continuar.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                ElseIf tlUseCredSign > 0 Then
                    ' When credit notes are used unchanged, a payment with a positive value must
                    ' not also leave an unassigned balance, because that balance would become
                    ' account credit.
                    If _pagamentoValorNaoAtribuido > 0 AndAlso _pagamentoValor > 0 Then
                        Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & "ERRO" & " - " & "Não são permitidas Notas de Crédito num pagamento com valor > 0 e que crie Crédito de Conta-Corrente!")
                        MessageBox.Show("Não são permitidas Notas de Crédito num pagamento com valor > 0 e que crie Crédito de Conta-Corrente!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Exit Sub
                    End If
                End If
            End If

            ' Any unassigned balance left at this point becomes customer account credit, so the
            ' user is asked to confirm before anything is written.
            If _pagamentoValorNaoAtribuido > 0 Then
                If MessageBox.Show("Ainda existe saldo por atribuir." & vbNewLine _
                    & "Se continuar vai ficar com um crédito em conta-corrente." & vbNewLine _
                    & "Deseja continuar?", _
                                        Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                    Exit Sub
                End If
            End If

            ' The payments toolstrip is disabled from here on. It is re-enabled only at the end of
            ' the successful commit path.
            TstPagamentos.Enabled = False
            If ValidateControlData(DgvPagamentoDocumentos) Then
                ' Builds the amount in words from `_pagamentoValor`. Proper-casing capitalises
                ' every word, so the connector " E " is put back to lower case " e ".
                _pagamentoValorExtenso = StrConv(NumeroToEuro.NumberToEuro(_pagamentoValor), vbProperCase).Replace(" E ", " e ")

                ' `AndAlso` means ValidateDatabaseChanges runs only once a transaction is open.
                ' From here on, each failure branch rolls back before leaving.
                If BeginTransaction() AndAlso ValidateDatabaseChanges() Then
                    Dim codeSerie As Model.SerialTable, nSerie As Integer

                    ' A fresh header entity is created and initialised before a code is requested
                    ' for it. `nSerie` starts at 0 and is the number later passed to BuildATCUD
                    ' and compared with the ATCUD's numeric part.
                    _pagamentoAutoCliCb = New PagamentoAutoCliCbTable(_modelContext, Nothing, Nothing)
                    _pagamentoAutoCliCb.Init()

                    codeSerie = GetSerialForPGC()
                    nSerie = 0

                    _pagamentoAutoCliCb.Codigo = _pagamentoAutoCliCb.GetNextCode2(codeSerie, True, nSerie)
                    ' A Nothing code means no number could be allocated. The allocated code must
                    ' then pass three checks in order: the minimum-sequence check, not already
                    ' existing, and the maximum-sequence check. Each failure rolls back so the
                    ' number is not kept.
                    If IsNothing(_pagamentoAutoCliCb.Codigo) Then
                        RollbackTransaction()
                        Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & "ERRO" & " - " & "Erro ao obter código de pagamento!")
                        MessageBox.Show("Erro ao obter código de pagamento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Exit Sub
                    Else
                        If Not _pagamentoAutoCliCb.CheckCodeNumberSequenceMin() Then
                            RollbackTransaction()
                            Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & "ERRO" & " - " & "O código definitivo para emissão do documento não passou na validação da sequencia (Min)!")
                            MessageBox.Show("Erro: o código definitivo para emissão do documento não passou na validação da sequencia (Min)!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            Exit Sub
                        ElseIf _pagamentoAutoCliCb.CheckIfCodeExists Then
                            RollbackTransaction()
                            Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & "ERRO" & " - " & "O código definitivo para emissão do documento já existe!")
                            MessageBox.Show("Erro: o código definitivo para emissão do documento já existe!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            Exit Sub
                        ElseIf Not _pagamentoAutoCliCb.CheckCodeNumberSequenceMax() Then
                            RollbackTransaction()
                            Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & "ERRO" & " - " & "O código definitivo para emissão do documento não passou na validação da sequencia (Max)!")
                            MessageBox.Show("Erro: o código definitivo para emissão do documento não passou na validação da sequencia (Max)!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            Exit Sub
                        End If
                    End If

                    ' `date1` is the workstation clock, `date2` the server date and `date3` the
                    ' emission date of the last stored payment. `date2` becomes the emission date
                    ' and the timestamp for every record written below.
                    Dim date1 As Date = Date.Now
                    If IsNothing(date1) Then
                        RollbackTransaction()
                        Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & "ERRO" & " - " & "não é possível obter data do cliente!")
                        MessageBox.Show("Erro ao obter data do cliente!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Exit Sub
                    End If
                    Dim date2 As Date = _pagamentoAutoCliCb.GetDate.GetValueOrDefault
                    If date2 = Nothing Then
                        RollbackTransaction()
                        Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & "ERRO" & " - " & "não é possível obter data do servidor!")
                        MessageBox.Show("Erro ao obter data do servidor!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Exit Sub
                    End If
                    Dim date3 As Date = _pagamentoAutoCliCb.GetLastDataEmissao
                    If IsNothing(date3) Then
                        RollbackTransaction()
                        Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & "ERRO" & " - " & "não é possível obter data do último documento do servidor!")
                        MessageBox.Show("Erro ao obter data do último documento do servidor!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Exit Sub
                    Else
                        ' The two clocks may differ by at most 2 minutes either way. For example,
                        ' a workstation at 10:00:00 and a server at 10:02:30 differ by 2.5
                        ' minutes, which is rejected.
                        Dim diffDate As TimeSpan = date2 - date1
                        If (Math.Abs(diffDate.TotalMinutes) > 2) Then
                            RollbackTransaction()
                            Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & "ERRO" & " - " & "a data do servidor e do posto não estão sincronizadas!")
                            MessageBox.Show("Erro: a data do servidor e do posto não estão sincronizadas!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            Exit Sub
                        End If
                        ' Emission dates must not go backwards. If the last stored document is
                        ' even one second later than the server's current date, the payment is
                        ' refused.
                        Dim diffDate2 As TimeSpan = date3 - date2
                        If diffDate2.TotalSeconds > 0 Then
                            RollbackTransaction()
                            Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & "ERRO" & " - " & "a data do último documento no servidor é superior à data atual!")
                            MessageBox.Show("Erro: a data do último documento no servidor é superior à data atual!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            Exit Sub
                        End If
                    End If

                    ' Copies the customer, payment method flags, amounts and audit data into the
                    ' header. Valor_Pagamento and GrandTotal both take `_pagamentoValor`. Credito
                    ' and NaoReconciliado both take the unassigned balance confirmed above.
                    ' CreditoAnterior keeps the customer's credit from before this payment.
                    _pagamentoAutoCliCb.Cod_Cliente = _cliente.Codigo_Manual
                    _pagamentoAutoCliCb.Data_Emissao = date2
                    _pagamentoAutoCliCb.Nome_Cliente = _cliente.Nome_Cliente

                    _pagamentoAutoCliCb.Cheque = RadPagamentoTipoCheque.Checked
                    ' Blank document number and blank transfer account text are stored as Nothing,
                    ' not as empty strings.
                    _pagamentoAutoCliCb.Num_Cheque = If(TxtPagamentoDocumentoCodigo.Text.Trim.Length = 0, Nothing, TxtPagamentoDocumentoCodigo.Text.Trim)
                    _pagamentoAutoCliCb.DataCheque = DtpPagamentoDocumentoData.Value
                    _pagamentoAutoCliCb.Banco = If(CmbPagamentoDocumentoBanco.SelectedIndex < 1, Nothing, CmbPagamentoDocumentoBanco.Text)
                    _pagamentoAutoCliCb.Numerario = RadPagamentoTipoNumerario.Checked
                    _pagamentoAutoCliCb.Transferencia = RadPagamentoTipoTransferencia.Checked
                    _pagamentoAutoCliCb.Num_Conta_Trf = If(TxtPagamentoTransferenciaNib.Text.Trim.Length = 0, Nothing, TxtPagamentoTransferenciaNib.Text.Trim)
                    _pagamentoAutoCliCb.Letras = RadPagamentoTipoLetra.Checked
                    _pagamentoAutoCliCb.OPrinted = Nothing
                    _pagamentoAutoCliCb.Valor_Pagamento = _pagamentoValor
                    _pagamentoAutoCliCb.Extenso = _pagamentoValorExtenso
                    _pagamentoAutoCliCb.Desconto = _pagamentoDescontos
                    _pagamentoAutoCliCb.GrandTotal = _pagamentoValor
                    _pagamentoAutoCliCb.Debito = RadPagamentoTipoDebitoConta.Checked
                    _pagamentoAutoCliCb.ENCCONTAS = RadPagamentoTipoEncontroContas.Checked
                    _pagamentoAutoCliCb.DescPercent = False
                    _pagamentoAutoCliCb.Credito = _pagamentoValorNaoAtribuido
                    _pagamentoAutoCliCb.Cod_Letra = TxtPagamentoDescricao.Text
                    _pagamentoAutoCliCb.CreditoAnterior = _clienteCredito
                    _pagamentoAutoCliCb.VAtribuido = _pagamentoValorAtribuido

                    _pagamentoAutoCliCb.PgPConta = RadPagamentoTipoConta.Checked
                    _pagamentoAutoCliCb.ExportCont = False
                    ' Documents starts as Nothing. It is filled only after the grid lines are
                    ' saved, from the codes collected in `_documentoCbCodigos`.
                    _pagamentoAutoCliCb.Documentos = Nothing
                    _pagamentoAutoCliCb.Multibanco = RadPagamentoTipoMultibanco.Checked
                    _pagamentoAutoCliCb.Criado = Principal.lblUser.Text & " : " & Date.Now.Date.Day.ToString & "/" & Date.Now.Date.Month.ToString & "/" & Date.Now.Date.Year.ToString & " - " & Date.Now.Hour.ToString & ":" & Date.Now.Minute.ToString.PadLeft(2, "0")
                    _pagamentoAutoCliCb.Modificado = Principal.lblUser.Text & " : " & Date.Now.Date.Day.ToString & "/" & Date.Now.Date.Month.ToString & "/" & Date.Now.Date.Year.ToString & " - " & Date.Now.Hour.ToString & ":" & Date.Now.Minute.ToString.PadLeft(2, "0")
                    _pagamentoAutoCliCb.NaoReconciliado = _pagamentoValorNaoAtribuido
                    _pagamentoAutoCliCb.Depositado = False

                    ' The status fields are set from the server date and the current user, so the
                    ' status history starts at the same moment as the emission.
                    _pagamentoAutoCliCb.PaymentStatus = "N"
                    _pagamentoAutoCliCb.PaymentStatusDate = date2
                    _pagamentoAutoCliCb.PaymentStatusReason = Nothing
                    _pagamentoAutoCliCb.PaymentStatusSourceID = Principal.lblUser.Text
                    _pagamentoAutoCliCb.PaymentStatusSource = "P"

                    ' Builds the ATCUD from the series code and the sequence number that
                    ' GetNextCode2 produced.
                    _pagamentoAutoCliCb.ATCUD = _pagamentoAutoCliCb.BuildATCUD(codeSerie.Code, nSerie)

                    ' The ATCUD is checked when both the current year and the emission year pass
                    ' the year threshold in the condition, or when an ATCUD was produced anyway.
                    ' When the year test is what triggers it, a Nothing ATCUD is an error.
                    If (DateAndTime.Now.Year > 2022 And date2.Year > 2022) Or Not String.IsNullOrWhiteSpace(_pagamentoAutoCliCb.ATCUD) Then
                        If IsNothing(_pagamentoAutoCliCb.ATCUD) Then
                            RollbackTransaction()
                            MessageBox.Show("A série de documento para emissão do pagamento não contém um código AT!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            Exit Sub
                        End If
                        ' Format rules, in order: the trimmed length is 10 to 46, a hyphen appears
                        ' at index 8 or later (a missing hyphen gives -1 and fails), there is
                        ' exactly one hyphen, and the part after it is an integer equal to
                        ' `nSerie`. For example, "ABCD1234-57" passes only when `nSerie` is 57.
                        If _pagamentoAutoCliCb.ATCUD.Trim.Length < 10 Or _pagamentoAutoCliCb.ATCUD.Trim.Length > 46 Then
                            RollbackTransaction()
                            MessageBox.Show("A série de documento para emissão do pagamento não contém um código AT válido!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            Exit Sub
                        End If
                        If _pagamentoAutoCliCb.ATCUD.IndexOf("-") < 8 Then
                            RollbackTransaction()
                            MessageBox.Show("A série de documento para emissão do pagamento não contém um código AT válido (-)!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            Exit Sub
                        End If
                        Dim atcudPart() As String = _pagamentoAutoCliCb.ATCUD.Split("-")
                        If atcudPart.Length <> 2 Then
                            RollbackTransaction()
                            MessageBox.Show("A série de documento para emissão do pagamento não contém um código AT válido (-2)!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            Exit Sub
                        End If
                        If Not IsNumeric(atcudPart(1)) Then
                            RollbackTransaction()
                            MessageBox.Show("A série de documento para emissão do pagamento não contém um código AT válido (não numérico)!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            Exit Sub
                        End If
                        Dim atcudNumber As Integer = 0
                        If Not Integer.TryParse(atcudPart(1), atcudNumber) Or nSerie.Equals(atcudNumber) = False Then
                            RollbackTransaction()
                            MessageBox.Show("A série de documento para emissão do pagamento não contém um código AT válido (atcudNumber)!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            Exit Sub
                        End If
                    End If

                    ' The header is inserted in full before the grid lines are saved. Everything
                    ' below reads back through it: GetLines, Codigo and Codigo_Auto.
                    If _pagamentoAutoCliCb.Save = False Then
                        RollbackTransaction()
                        Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & "ERRO" & " - " & "Erro ao gravar pagamento!")
                        MessageBox.Show("Erro ao gravar pagamento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Exit Sub
                    End If
                    ' SaveControlData writes the grid's payment lines. The rest of issuing happens
                    ' only when it returns True, and nothing in this method handles a False
                    ' result.
                    If SaveControlData(DgvPagamentoDocumentos) Then
                        If _documentoCbCodigos.Trim.Length > 0 Then
                            ' Drops one trailing ", " separator, so "A1, B2, " is stored as "A1,
                            ' B2".
                            If _documentoCbCodigos.Substring(_documentoCbCodigos.Length - 2) = ", " Then
                                _documentoCbCodigos = _documentoCbCodigos.Substring(0, _documentoCbCodigos.Length - 2)
                            End If
                            _pagamentoAutoCliCb.Documentos = _documentoCbCodigos
                            If _pagamentoAutoCliCb.Save(New String() {"Documentos"}) = False Then
                                RollbackTransaction()
                                Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & "ERRO" & " - " & "Erro ao gravar pagamento!")
                                MessageBox.Show("Erro ao gravar pagamento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                Exit Sub
                            End If
                        End If

                        ' Reloads the saved payment lines from the database. Nothing is treated as
                        ' an error, while an empty dictionary skips both the impairment and the QR
                        ' tax steps.
                        Dim linesListPagamento As Dictionary(Of String, PagamentoAutoCliLnTable) = _pagamentoAutoCliCb.GetLines()
                        If IsNothing(linesListPagamento) Then
                            RollbackTransaction()
                            Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & "ERRO" & " - " & "Erro ao obter linhas de pagamentos para lista de imparidades. Pagamento não gravado!")
                            MessageBox.Show("Erro ao obter linhas de pagamentos para lista de imparidades. Pagamento não gravado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            Exit Sub
                        End If

                        If linesListPagamento.Count > 0 Then
                            For Each linePagamento In linesListPagamento.Values
                                Dim documentCb As DocumentoCbTable = linePagamento.GetDocumentoCb
                                If IsNothing(documentCb) Then
                                    RollbackTransaction()
                                    Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & "ERRO" & " - " & "Erro ao obter documento de linha de pagamento para lista de imparidades. Pagamento não gravado!")
                                    MessageBox.Show("Erro ao obter documento de linha de pagamento para lista de imparidades. Pagamento não gravado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                    Exit Sub
                                End If
                                ' A document object whose EntityId is Nothing was not found in
                                ' storage, so the line cannot be tied to impairments.
                                If IsNothing(documentCb.EntityId) Then
                                    RollbackTransaction()
                                    Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & "ERRO" & " - " & "Erro ao obter documento de linha de pagamento para lista de imparidades (não encontrado). Pagamento não gravado!")
                                    MessageBox.Show("Erro ao obter documento de linha de pagamento para lista de imparidades (não encontrado). Pagamento não gravado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                    Exit Sub
                                End If
                                ' Impairment lines are consumed in the dictionary's order. The
                                ' line's paid amount reverses the earliest entries first and moves
                                ' to the next entry only while money is left.
                                Dim documentImpairments As OrderedDictionary = documentCb.GetImpairmentBodyLinesAsOrderedDictionary
                                If IsNothing(documentImpairments) Then
                                    RollbackTransaction()
                                    Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & "ERRO" & " - " & "Erro ao obter imparidades de documento de linha de pagamento para lista de imparidades (não encontrado). Pagamento não gravado!")
                                    MessageBox.Show("Erro ao obter imparidades de documento de linha de pagamento para lista de imparidades (não encontrado). Pagamento não gravado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                    Exit Sub
                                End If
                                If documentImpairments.Count > 0 Then
                                    Dim lineVPago As Decimal = linePagamento.VPago
                                    For Each impLine As DictionaryEntry In documentImpairments
                                        Dim docImpairmentLine As ImpairmentBodyTable = impLine.Value
                                        ' Reversal amount example: ITotal 100 with RTotal 30
                                        ' leaves 70. With `lineVPago` 50 the new RTotal is min(50,
                                        ' 70) = 50. With ValorIva 23 and Total_Sem_Retencao 123,
                                        ' RTaxAmount is 23*50/123 ≈ 9.350 and RAmount 40.650. A
                                        ' Nothing result in the tax expression becomes 0.
                                        Dim remainingValue As Decimal = docImpairmentLine.ITotal - docImpairmentLine.RTotal
                                        Dim impLineNew As New ImpairmentBodyTable(_modelContext, Nothing, Nothing)
                                        With impLineNew
                                            .Init()
                                            ' The reversal code is "R", the impairment code, "-",
                                            ' then the payment code with spaces and slashes turned
                                            ' into dots. For example, impairment "IMP7" and
                                            ' payment "PG A/15" give "RIMP7-PG.A.15".
                                            .Code = "R" & docImpairmentLine.Code & "-" & _pagamentoAutoCliCb.Codigo.Replace(" ", ".").Replace("/", ".")
                                            .ParentID = docImpairmentLine.ID
                                            .HeaderID = docImpairmentLine.HeaderID
                                            .TypeID = "R"
                                            .IntervalID = docImpairmentLine.IntervalID
                                            .IntervalValue = docImpairmentLine.IntervalValue
                                            ' IssueDays counts whole days from the document's
                                            ' emission date to the payment's server date.
                                            .IssueDays = DateDiff(DateInterval.Day, documentCb.DataEmissao.Value, date2)
                                            .IDocID = docImpairmentLine.IDocID
                                            .IDocDebtTotal = Nothing
                                            .IDocDebtAmount = Nothing
                                            .IDocDebtTaxAmount = Nothing
                                            .ITotal = Nothing
                                            .IAmount = Nothing
                                            .ITaxAmount = Nothing
                                            ' RDocID links the reversal to the payment header just
                                            ' saved. ITotal and the debt fields stay Nothing
                                            ' because a reversal row carries only R amounts.
                                            .RDocID = _pagamentoAutoCliCb.Codigo_Auto
                                            .RTotal = Math.Round(IIf(lineVPago < remainingValue, lineVPago, remainingValue), 3)
                                            .RTaxAmount = Math.Round((documentCb.ValorIva * .RTotal / documentCb.Total_Sem_Retencao).GetValueOrDefault, 3)
                                            .RAmount = Math.Round(.RTotal - .RTaxAmount, 3)
                                            .CustomerID = docImpairmentLine.CustomerID
                                            .IsLocked = False
                                            .IsArchived = True
                                            .IsActive = True
                                            .CreatedAt = date2
                                            .CreatedBy = Principal.lblUser.Text
                                            .UpdatedAt = Nothing
                                            .UpdatedBy = Nothing
                                            If .Save = False Then
                                                RollbackTransaction()
                                                Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & "ERRO" & " - " & "Erro ao escrever reversões de imparidades. Pagamento não gravado!")
                                                MessageBox.Show("Erro ao escrever reversões de imparidades. Pagamento não gravado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                                Exit Sub
                                            End If
                                        End With

                                        ' The original impairment accumulates the reversed totals,
                                        ' and only the six named columns are written. IsArchived
                                        ' becomes True only once RTotal equals ITotal exactly, so
                                        ' in the example above (80 of 100) it stays False.
                                        With docImpairmentLine
                                            .RTotal += impLineNew.RTotal
                                            .RAmount += impLineNew.RAmount
                                            .RTaxAmount += impLineNew.RTaxAmount
                                            .IsArchived = IIf(.ITotal = .RTotal, True, False)
                                            .UpdatedAt = date2
                                            .UpdatedBy = Principal.lblUser.Text
                                            If .Save(New String() {"RTotal", "RAmount", "RTaxAmount", "IsArchived", "UpdatedAt", "UpdatedBy"}) = False Then
                                                RollbackTransaction()
                                                Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & "ERRO" & " - " & "Erro ao atualizar reversões de imparidades. Pagamento não gravado!")
                                                MessageBox.Show("Erro ao atualizar reversões de imparidades. Pagamento não gravado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                                Exit Sub
                                            End If
                                        End With

                                        ' The full remaining value is subtracted, not the amount
                                        ' applied. In the example, 50-70 = -20 ends the loop. Only
                                        ' a payment larger than an entry's remaining value goes on
                                        ' to the next entry.
                                        lineVPago -= remainingValue
                                        If lineVPago <= 0 Then Exit For
                                    Next
                                End If
                            Next
                        End If

                        ' Second pass over the same lines: it fills the QR tax fields I1 to I8 of
                        ' each payment line. The region list and the has-flags are shared across
                        ' all lines, so the region check after the loop covers the whole payment.
                        If linesListPagamento.Count > 0 Then
                            Dim mainTaxCountryRegionList As New List(Of String)
                            Dim hasTaxCodeISE As Boolean = False
                            Dim hasTaxCodeRED As Boolean = False
                            Dim hasTaxCodeINT As Boolean = False
                            Dim hasTaxCodeNOR As Boolean = False
                            For Each linePagamento In linesListPagamento.Values
                                Dim docBaseISE As Decimal = 0
                                Dim docBaseRED As Decimal = 0
                                Dim docIvaRED As Decimal = 0
                                Dim docBaseINT As Decimal = 0
                                Dim docIvaINT As Decimal = 0
                                Dim docBaseNOR As Decimal = 0
                                Dim docIvaNOR As Decimal = 0
                                Dim documentCb As DocumentoCbTable = linePagamento.GetDocumentoCb
                                If IsNothing(documentCb) Then
                                    RollbackTransaction()
                                    Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & "ERRO" & " - " & "Erro ao obter documento de linha de pagamento para cálculo de impostos. Pagamento não gravado!")
                                    MessageBox.Show("Erro ao obter documento de linha de pagamento para cálculo de impostos. Pagamento não gravado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                    Exit Sub
                                End If
                                If IsNothing(documentCb.EntityId) Then
                                    RollbackTransaction()
                                    Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & "ERRO" & " - " & "Erro ao obter documento de linha de pagamento para cálculo de impostos (não encontrado). Pagamento não gravado!")
                                    MessageBox.Show("Erro ao obter documento de linha de pagamento para cálculo de impostos (não encontrado). Pagamento não gravado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                    Exit Sub
                                End If
                                If IsNothing(documentCb.Tipo_Doc) Then
                                    RollbackTransaction()
                                    Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & "ERRO" & " - " & "Erro ao obter tipo de documento de linha de pagamento para cálculo de impostos (não encontrado). Pagamento não gravado!")
                                    MessageBox.Show("Erro ao obter tipo de documento de linha de pagamento para cálculo de impostos (não encontrado). Pagamento não gravado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                    Exit Sub
                                End If
                                ' The document type must be non-blank and belong to either the
                                ' customer or the supplier document type lists. Any other value
                                ' stops the save.
                                If documentCb.Tipo_Doc.ToString.Trim.Length = 0 Then
                                    RollbackTransaction()
                                    Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & "ERRO" & " - " & "Erro ao obter tipo de documento de linha de pagamento para cálculo de impostos (não encontrado). Pagamento não gravado!")
                                    MessageBox.Show("Erro ao obter tipo de documento de linha de pagamento para cálculo de impostos (não encontrado). Pagamento não gravado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                    Exit Sub
                                ElseIf Not DocumentoCbTable.TipoDocumentosCliente.Contains(documentCb.Tipo_Doc) And Not DocumentoCbTable.TipoDocumentosFornecedor.Contains(documentCb.Tipo_Doc) Then
                                    RollbackTransaction()
                                    Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & "ERRO" & " - " & "Erro ao obter tipo de documento de linha de pagamento para cálculo de impostos (não encontrado). Pagamento não gravado!")
                                    MessageBox.Show("Erro ao obter tipo de documento de linha de pagamento para cálculo de impostos (não encontrado). Pagamento não gravado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                    Exit Sub
                                End If
                                Dim docLines As Dictionary(Of String, DocumentoLnTable) = documentCb.GetLines()
                                ' A document with no lines cannot be split by tax code, so the
                                ' payment is refused.
                                If docLines.Count = 0 Then
                                    RollbackTransaction()
                                    Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & "ERRO" & " - " & "Erro ao obter linhas de documento de linha de pagamento para cálculo de impostos (não encontrado). Pagamento não gravado!")
                                    MessageBox.Show("Erro ao obter linhas de documento de linha de pagamento para cálculo de impostos (não encontrado). Pagamento não gravado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                    Exit Sub
                                Else
                                    ' Only document types in TipoDocumentosPrecos add to the tax
                                    ' bases. Lines of other documents still get I1 to I8 written,
                                    ' with zero bases.
                                    If DocumentoCbTable.TipoDocumentosPrecos.Contains(documentCb.Tipo_Doc) Then
                                        Dim multDoc As Integer = 1
                                        For Each docLine As DocumentoLnTable In docLines.Values
                                            ' A line missing TaxCountryRegion or TaxCode has both
                                            ' filled in from GetTipoIva3 and saved straight away.
                                            ' A non-empty `errorMsg` after the call, or a Nothing
                                            ' result, aborts.
                                            If If(IsNothing(docLine.TaxCountryRegion), String.Empty, docLine.TaxCountryRegion.Trim) = String.Empty Or If(IsNothing(docLine.TaxCode), String.Empty, docLine.TaxCode.Trim) = String.Empty Then
                                                Dim errorMsg As String = String.Empty
                                                Dim dLineTipoIvaNew As TiposIvaTable = docLine.GetTipoIva3(errorMsg)
                                                If errorMsg.Length > 0 Then
                                                    RollbackTransaction()
                                                    Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & "ERRO" & " - " & errorMsg & ". Pagamento não gravado!")
                                                    MessageBox.Show(errorMsg, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                                    Exit Sub
                                                End If
                                                If IsNothing(dLineTipoIvaNew) Then
                                                    RollbackTransaction()
                                                    Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & "ERRO" & " - " & "Erro ao obter Tipo de IVA de linha do documento! Pagamento não gravado!")
                                                    MessageBox.Show("Erro ao obter Tipo de IVA de linha do documento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                                    Exit Sub
                                                End If
                                                docLine.TaxCountryRegion = dLineTipoIvaNew.TaxCountryRegion
                                                docLine.TaxCode = dLineTipoIvaNew.Tipo
                                                If Not docLine.Save(New String() {"TaxCountryRegion", "TaxCode"}) Then
                                                    RollbackTransaction()
                                                    Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & "ERRO" & " - " & "Erro ao obter TaxCountryRegion / TaxCode de IVA de linha do documento!")
                                                    MessageBox.Show("Erro ao obter TaxCountryRegion / TaxCode de IVA de linha do documento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                                    Exit Sub
                                                End If
                                            End If
                                            ' Collects each distinct tax region across all lines
                                            ' of all documents in this payment.
                                            If Not mainTaxCountryRegionList.Contains(docLine.TaxCountryRegion) Then
                                                mainTaxCountryRegionList.Add(docLine.TaxCountryRegion)
                                            End If
                                            ' Each line adds its value in proportion to what this
                                            ' payment covers of the receipt. For example,
                                            ' Preco_Total 200 with VPago 50 and Valor_Recibo 100
                                            ' adds 100. ISE adds only a base. RED and INT add base
                                            ' and VAT. Any other code, including unrecognised
                                            ' ones, goes to NOR.
                                            If docLine.TaxCode = "ISE" Then
                                                docBaseISE += multDoc * (docLine.Preco_Total * linePagamento.VPago / linePagamento.Valor_Recibo)
                                                hasTaxCodeISE = True
                                            ElseIf docLine.TaxCode = "RED" Then
                                                docBaseRED += multDoc * (docLine.Preco_Total * linePagamento.VPago / linePagamento.Valor_Recibo)
                                                docIvaRED += multDoc * (docLine.Valor_Iva * linePagamento.VPago / linePagamento.Valor_Recibo)
                                                hasTaxCodeRED = True
                                            ElseIf docLine.TaxCode = "INT" Then
                                                docBaseINT += multDoc * (docLine.Preco_Total * linePagamento.VPago / linePagamento.Valor_Recibo)
                                                docIvaINT += multDoc * (docLine.Valor_Iva * linePagamento.VPago / linePagamento.Valor_Recibo)
                                                hasTaxCodeINT = True
                                            Else
                                                docBaseNOR += multDoc * (docLine.Preco_Total * linePagamento.VPago / linePagamento.Valor_Recibo)
                                                docIvaNOR += multDoc * (docLine.Valor_Iva * linePagamento.VPago / linePagamento.Valor_Recibo)
                                                hasTaxCodeNOR = True
                                            End If
                                        Next

                                    End If
                                    ' I1 is the first region collected so far over the whole
                                    ' payment, or Nothing if none has been collected yet.
                                    linePagamento.QRCode_I1 = mainTaxCountryRegionList.FirstOrDefault
                                    ' The bases and VAT amounts are rounded to 3 decimals with
                                    ' midpoints away from zero, so 12.3455 becomes 12.346.
                                    linePagamento.QRCode_I2 = Math.Round(docBaseISE, 3, MidpointRounding.AwayFromZero)
                                    linePagamento.QRCode_I3 = Math.Round(docBaseRED, 3, MidpointRounding.AwayFromZero)
                                    linePagamento.QRCode_I4 = Math.Round(docIvaRED, 3, MidpointRounding.AwayFromZero)
                                    linePagamento.QRCode_I5 = Math.Round(docBaseINT, 3, MidpointRounding.AwayFromZero)
                                    linePagamento.QRCode_I6 = Math.Round(docIvaINT, 3, MidpointRounding.AwayFromZero)
                                    linePagamento.QRCode_I7 = Math.Round(docBaseNOR, 3, MidpointRounding.AwayFromZero)
                                    linePagamento.QRCode_I8 = Math.Round(docIvaNOR, 3, MidpointRounding.AwayFromZero)
                                    linePagamento.QRCode_J1 = Nothing
                                    linePagamento.QRCode_J2 = Nothing
                                    linePagamento.QRCode_J3 = Nothing
                                    linePagamento.QRCode_J4 = Nothing
                                    linePagamento.QRCode_J5 = Nothing
                                    linePagamento.QRCode_J6 = Nothing
                                    linePagamento.QRCode_J7 = Nothing
                                    linePagamento.QRCode_J8 = Nothing
                                    linePagamento.QRCode_K1 = Nothing
                                    linePagamento.QRCode_K2 = Nothing
                                    linePagamento.QRCode_K3 = Nothing
                                    linePagamento.QRCode_K4 = Nothing
                                    linePagamento.QRCode_K5 = Nothing
                                    linePagamento.QRCode_K6 = Nothing
                                    linePagamento.QRCode_K7 = Nothing
                                    linePagamento.QRCode_K8 = Nothing
                                    If linePagamento.Save(New String() {"QRCode_I1", "QRCode_I2", "QRCode_I3", "QRCode_I4",
                                                                        "QRCode_I5", "QRCode_I6", "QRCode_I7", "QRCode_I8"}) = False Then
                                        RollbackTransaction()
                                        Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & "ERRO" & " - " & "Erro ao actualizar linha de pagamento (QRCode_I)!. Pagamento não gravado!")
                                        MessageBox.Show("Erro ao actualizar linha de pagamento (QRCode_I. Pagamento não gravado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                        Exit Sub
                                    End If
                                End If
                            Next
                            ' The whole payment must resolve to exactly one tax region. None (for
                            ' example, no priced documents) or more than one rolls everything
                            ' back.
                            If mainTaxCountryRegionList.Count <> 1 Then
                                RollbackTransaction()
                                Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & "ERRO" & " - " & "Missing or too many Main Tax Country Region. Pagamento não gravado!")
                                MessageBox.Show("Erro: Missing or too many Main Tax Country Region. Pagamento não gravado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                Exit Sub
                            End If
                        End If

                        ' The QR code is built from the saved header. A non-empty ErrorMessage
                        ' means it could not be produced, and the transaction is rolled back
                        ' through the model context.
                        Dim atQr As New AtQrCode(Nothing, _pagamentoAutoCliCb)

                        If atQr.ErrorMessage.Length > 0 Then
                            _modelContext.RollbackTransaction()
                            Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & "ERRO" & " - " & "Erro na Criação de QRCode: " + atQr.ErrorMessage + ". Pagamento não gravado!")
                            MessageBox.Show("Erro na Criação de QRCode: " + atQr.ErrorMessage + ". Pagamento não gravado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            Exit Sub
                        End If

                        ' Stores the QR message text and bytes inside the same transaction, so a
                        ' failure here also discards the payment.
                        If Not atQr.SaveMessageTextAndBytesToDatabase() Then
                            _modelContext.RollbackTransaction()
                            Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & "ERRO" & " - " & "Erro na Criação de QRCode: " + atQr.ErrorMessage + ". Pagamento não gravado!")
                            MessageBox.Show("Erro na Criação de QRCode: " + atQr.ErrorMessage + ". Pagamento não gravado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            Exit Sub
                        End If

                        ' Once committed, the list filters are reset to the new payment's year and
                        ' month so it shows in the master view. The month index is the month
                        ' number.
                        If CommitTransaction() Then
                            Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & "INSERIDO" & " - " & "Pagamento " & _pagamentoAutoCliCb.Codigo & " Gravado!")
                            _lastPagamentoAutoCliCbId = _pagamentoAutoCliCb.EntityId
                            _pagamentosFilterText = ""
                            _pagamentosFilterAno = Year(_pagamentoAutoCliCb.Data_Emissao)
                            _pagamentosFilterMes = Month(_pagamentoAutoCliCb.Data_Emissao)
                            TxtPagamentosFilter.Text = _pagamentosFilterText
                            CmbPagamentosMesesFilter.SelectedIndex = _pagamentosFilterMes
                            ' The year combo is first set to index 0, then to the position of the
                            ' emission year's text. IndexOf returns -1 when that year is not
                            ' listed. Any exception from the selection is swallowed so the form
                            ' still returns to Master mode.
                            CmbPagamentosAnosFilter.SelectedIndex = 0
                            Try
                                CmbPagamentosAnosFilter.SelectedIndex = CmbPagamentosAnosFilter.Items.IndexOf(_pagamentosFilterAno.ToString)
                            Catch ex As Exception

                            End Try

                            ChangeFormMode(FormModeEnum.Master)
                            TstPagamentos.Enabled = True
                        End If
                    End If
                End If
            End If
        End If
    End Sub

End Class
