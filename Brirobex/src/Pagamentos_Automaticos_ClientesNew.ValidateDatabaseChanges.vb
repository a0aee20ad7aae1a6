' The partial form class re-reads from the database the company, its currency type, an optional
' bank, the client, the client's credit, an optional letter and the client's open documents. It
' compares them with the snapshot the form already holds in _empresa, _cliente, _clienteCredito
' and _documentoCbPorLiquidarList. Checks run in a fixed order and stop at the first failure. Each
' failure calls RollbackTransaction, writes a log line with user, date, time and form title, shows
' a warning and returns False, so a False result means the rollback has already been requested.
Imports DevComponents.DotNetBar
Imports Brirobex.Model

Partial Public Class Pagamentos_Automaticos_ClientesNew
    Inherits DevComponents.DotNetBar.Office2007Form

#Region "Fields"

#End Region

#Region "Training"

    ''' <summary>
    ''' Returns True only when every reloaded value still matches the form's snapshot. The nested
    ''' If/ElseIf chain means later loads are skipped once an earlier check fails, so at most one
    ''' rollback, log line and message happen per call.
    ''' </summary>
    Private Function ValidateDatabaseChanges() As Boolean
        ' A Nothing result is treated as a failed load of the company, before any field is
        ' compared.
        Dim trainingEmpresa As EmpresaTable = LoadEmpresa()
        If IsNothing(trainingEmpresa) Then
            RollbackTransaction()
            Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - ERRO - Erro ao confirmar empresa!")
            BrirobexComponents.MessageBox.Show("Erro ao confirmar empresa!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        ElseIf Not (trainingEmpresa.Country.CompareTo(_empresa.Country) = 0) Then
            ' Only Country is compared for the company; CompareTo returning anything other than 0
            ' counts as a change made since the snapshot was taken.
            RollbackTransaction()
            Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - ERRO - Erro ao confirmar empresa (alterações)!")
            BrirobexComponents.MessageBox.Show("Erro ao confirmar empresa (alterações)!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        ElseIf IsNothing(LoadTipoMoeda(trainingEmpresa)) Then
            ' The currency type is looked up through the freshly reloaded company, and its result
            ' is only tested for Nothing, never compared with a stored value.
            RollbackTransaction()
            Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - ERRO - Erro ao confirmar tipo de moeda!")
            BrirobexComponents.MessageBox.Show("Erro ao confirmar tipo de moeda!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        Else

            ' Index 0, like no selection at -1, leaves bankCode as Nothing and skips the bank
            ' check. For example, SelectedIndex 0 gives Nothing, while SelectedIndex 2 uses the
            ' combo's displayed Text as the bank code.
            Dim bankCode As String = If(CmbPagamentoDocumentoBanco.SelectedIndex >= 1, CmbPagamentoDocumentoBanco.Text, Nothing)
            ' AndAlso short-circuits, so no BancosTable is built when there is no bank. A Refresh
            ' that returns False means the bank code could not be confirmed.
            If Not IsNothing(bankCode) AndAlso Not New BancosTable(_modelContext, Nothing, bankCode).Refresh Then
                RollbackTransaction()
                Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - ERRO - Erro ao confirmar banco!")
                BrirobexComponents.MessageBox.Show("Erro ao confirmar banco!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If

            ' The client is reloaded by the snapshot's EntityId converted with CLng, so the code
            ' and name checks below compare the same record against what the form loaded earlier.
            Dim trainingCliente As ClientesTable = LoadCliente(CLng(_cliente.EntityId))
            If IsNothing(trainingCliente) Then
                RollbackTransaction()
                Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - ERRO - Erro ao confirmar cliente!")
                BrirobexComponents.MessageBox.Show("Erro ao confirmar cliente!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            ElseIf Not (trainingCliente.Codigo_Manual.CompareTo(_cliente.Codigo_Manual) = 0) Then
                ' A different manual code on the same client id is reported as a change, not as a
                ' missing client.
                RollbackTransaction()
                Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - ERRO - Erro ao confirmar cliente (alterações - Código Manual)!")
                BrirobexComponents.MessageBox.Show("Erro ao confirmar cliente (alterações - Código Manual)!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            ElseIf Not (trainingCliente.Nome_Cliente.CompareTo(_cliente.Nome_Cliente) = 0) Then
                RollbackTransaction()
                Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - ERRO - Erro ao confirmar cliente (alterações - Nome)!")
                BrirobexComponents.MessageBox.Show("Erro ao confirmar cliente (alterações - Nome)!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            Else

                ' GetCredito signals a read failure with -1, so that value is tested before the
                ' equality check below.
                Dim clienteCredito As Double = trainingCliente.GetCredito()
                If clienteCredito = -1 Then
                    RollbackTransaction()
                    Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - ERRO - Erro ao confirmar crédito de cliente!")
                    BrirobexComponents.MessageBox.Show("Erro ao confirmar crédito de cliente!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return False
                ElseIf Not (clienteCredito = CType(_clienteCredito, Double)) Then
                    ' Exact Double equality is used, so any difference fails. For example, a
                    ' snapshot of 100.0 against a reloaded 100.0 passes, but 100.0 against 99.5
                    ' rolls back.
                    RollbackTransaction()
                    Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - ERRO - Erro ao confirmar crédito de cliente (alterações)!")
                    BrirobexComponents.MessageBox.Show("Erro ao confirmar crédito de cliente (alterações)!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return False
                ElseIf RadPagamentoTipoLetra.Checked AndAlso Not New LetrasCbTable(_modelContext, Nothing, TxtPagamentoDocumentoCodigo.Text.Trim()).Refresh _
                    Then
                    ' Checked only when the letter payment type is selected. The document code is
                    ' trimmed first, so " L1 " is looked up as "L1"; a Refresh that returns False
                    ' means the letter could not be confirmed.
                    RollbackTransaction()
                    Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - ERRO - Erro ao confirmar Letra!")
                    BrirobexComponents.MessageBox.Show("Erro ao confirmar Letra!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return False
                Else

                    ' The reloaded open documents are keyed by string, and the snapshot list is
                    ' looked up by the same keys.
                    Dim clienteDocumentosCbPorLiquidar As Dictionary(Of String, DocumentoCbTable) = trainingCliente.GetDocumentoCbPorLiquidarList()
                    If IsNothing(clienteDocumentosCbPorLiquidar) Then
                        RollbackTransaction()
                        Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - ERRO - Erro ao confirmar documentos por liquidar de cliente!")
                        BrirobexComponents.MessageBox.Show("Erro ao confirmar documentos por liquidar de cliente!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Return False
                    Else

                        ' The loop walks the form's snapshot, not the reloaded dictionary.
                        ' Documents that now exist only in the database do not cause a failure,
                        ' and an empty snapshot skips the loop and goes straight to True.
                        For Each documentoCbPorLiquidar As KeyValuePair(Of String, DocumentoCbTable) In _documentoCbPorLiquidarList

                            If Not clienteDocumentosCbPorLiquidar.Keys.Contains(documentoCbPorLiquidar.Key) Then
                                ' A snapshot key absent from the reloaded dictionary means that
                                ' document is no longer among the client's open documents.
                                RollbackTransaction()
                                Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - ERRO - Erro ao confirmar documentos por liquidar de cliente (alterações)!")
                                BrirobexComponents.MessageBox.Show("Erro ao confirmar documentos por liquidar de cliente (alterações)!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                Return False
                            ElseIf Not (clienteDocumentosCbPorLiquidar(documentoCbPorLiquidar.Key).InvoiceStatus.CompareTo(documentoCbPorLiquidar.Value.InvoiceStatus) = 0) Then
                                ' The document's InvoiceStatus must compare equal (CompareTo = 0)
                                ' with the status captured in the snapshot.
                                RollbackTransaction()
                                Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - ERRO - Erro ao confirmar documentos por liquidar de cliente (alterações - Estado)!")
                                BrirobexComponents.MessageBox.Show("Erro ao confirmar documentos por liquidar de cliente (alterações - Estado)!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                Return False
                            ElseIf clienteDocumentosCbPorLiquidar(documentoCbPorLiquidar.Key).Liquidado <> documentoCbPorLiquidar.Value.Liquidado Then
                                ' A change in the Liquidado value between snapshot and database
                                ' fails the check.
                                RollbackTransaction()
                                Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - ERRO - Erro ao confirmar documentos por liquidar de cliente (alterações - Liquidado)!")
                                BrirobexComponents.MessageBox.Show("Erro ao confirmar documentos por liquidar de cliente (alterações - Liquidado)!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                Return False
                            ElseIf clienteDocumentosCbPorLiquidar(documentoCbPorLiquidar.Key).VPendente <> documentoCbPorLiquidar.Value.VPendente Then
                                ' The pending value (VPendente) must be unchanged; any difference
                                ' between the snapshot and the reloaded document rolls back.
                                RollbackTransaction()
                                Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - ERRO - Erro ao confirmar documentos por liquidar de cliente (alterações - Valor Pendente)!")
                                BrirobexComponents.MessageBox.Show("Erro ao confirmar documentos por liquidar de cliente (alterações - Valor Pendente)!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                Return False
                            End If

                        Next

                        ' Reached only after every document in the snapshot has passed all four
                        ' comparisons, with no rollback having been called.
                        Return True

                    End If
                End If
            End If
        End If
    End Function

#End Region

End Class
