' Re-reads from the database the company, its currency type, the selected bank, the supplier, the
' supplier's credit, the optional letter record and the supplier's outstanding documents, then
' compares them with snapshots the form already holds. A payment is confirmed only if nothing
' relevant changed since those snapshots were taken. Checks run in a fixed order and stop at the
' first failure. Each failure rolls back the open transaction, writes a log line with user, date,
' time and form caption, shows a warning and returns False. The fields _empresa, _fornecedor,
' _fornecedorCredito, _documentoCbPorLiquidarList and _modelContext must be filled, and a
' transaction opened, before this runs.
Imports Brirobex.Model
Imports System.Data.SqlClient
Imports Brirobex.ListaViewModelo
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Controls
Imports DevComponents.DotNetBar.SuperGrid
Imports DevComponents.DotNetBar.SuperGrid.Style
Imports BrirobexComponents

Partial Public Class Pagamentos_Automaticos_FornecedoresNew
    Inherits DevComponents.DotNetBar.Office2007Form

    ''' <summary>
    ''' Company snapshot used as the baseline here; only its Country is compared against the freshly
    ''' loaded company.
    ''' </summary>
    Private _empresa As EmpresaTable

    ''' <summary>
    ''' Returns True only when every re-read value matches its snapshot; callers should treat False
    ''' as "transaction already rolled back, user already warned".
    ''' </summary>
    Private Function ValidateDatabaseChanges() As Boolean
        ' A Nothing result from LoadEmpresa counts as a load failure, not as an absent company,
        ' and aborts before any other check.
        Dim empresa As EmpresaTable = LoadEmpresa()
        If IsNothing(empresa) Then

            RollbackTransaction()
            Escreve_Log(Principal.lblUser.Text + " : " + Now.ToShortDateString + " - " + Now.ToLongTimeString + " @ " + Text & " - ERRO - " & "Erro ao confirmar empresa!")
            MessageBox.Show("Erro ao confirmar empresa!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False

        ElseIf empresa.Country.CompareTo(_empresa.Country) <> 0 Then

            ' A non-zero CompareTo means the stored country no longer equals the snapshot's, so
            ' the payment may have been prepared under different company settings.
            RollbackTransaction()
            Escreve_Log(Principal.lblUser.Text + " : " + Now.ToShortDateString + " - " + Now.ToLongTimeString + " @ " + Text & " - ERRO - " & "Erro ao confirmar empresa (alterações)!")
            MessageBox.Show("Erro ao confirmar empresa (alterações)!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False

        ElseIf IsNothing(LoadTipoMoeda(empresa)) Then

            ' The currency type is loaded from the fresh company record and only checked for
            ' existence; none of its values are compared.
            RollbackTransaction()
            Escreve_Log(Principal.lblUser.Text + " : " + Now.ToShortDateString + " - " + Now.ToLongTimeString + " @ " + Text & " - ERRO - " & "Erro ao confirmar tipo de moeda!")
            MessageBox.Show("Erro ao confirmar tipo de moeda!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False

        Else

            ' SelectedIndex below 1 covers both no selection (-1) and the first entry (0); either
            ' gives Nothing, so the bank lookup is skipped entirely.
            Dim bankname As String = If(CmbPagamentoDocumentoBanco.SelectedIndex < 1, Nothing, CmbPagamentoDocumentoBanco.Text)
            If Not IsNothing(bankname) Then

                ' The bank is looked up by the combo's display text; Refresh returning False is
                ' taken to mean the bank could not be read.
                Dim banco As New Brirobex.Model.BancosTable(_modelContext, Nothing, bankname)

                If Not banco.Refresh() Then

                    RollbackTransaction()
                    Escreve_Log(Principal.lblUser.Text + " : " + Now.ToShortDateString + " - " + Now.ToLongTimeString + " @ " + Text & " - ERRO - " & "Erro ao confirmar banco!")
                    MessageBox.Show("Erro ao confirmar banco!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return False

                End If

            End If

            ' The supplier is reloaded by the snapshot's EntityId, so a supplier whose code or
            ' name changed is still found and then caught by the comparisons below.
            Dim fornecedor As FornecedoresTable = LoadFornecedor(CLng(_fornecedor.EntityId))
            If IsNothing(fornecedor) Then

                RollbackTransaction()
                Escreve_Log(Principal.lblUser.Text + " : " + Now.ToShortDateString + " - " + Now.ToLongTimeString + " @ " + Text & " - ERRO - " & "Erro ao confirmar fornecedor!")
                MessageBox.Show("Erro ao confirmar fornecedor!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False

            ElseIf fornecedor.Codigo_Manual.CompareTo(_fornecedor.Codigo_Manual) <> 0 Then

                ' Code and name are compared separately so the log and message say which field
                ' changed.
                RollbackTransaction()
                Escreve_Log(Principal.lblUser.Text + " : " + Now.ToShortDateString + " - " + Now.ToLongTimeString + " @ " + Text & " - ERRO - " & "Erro ao confirmar fornecedor (alterações - Código Manual)!")
                MessageBox.Show("Erro ao confirmar fornecedor (alterações - Código Manual)!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False

            ElseIf fornecedor.Nome.CompareTo(_fornecedor.Nome) <> 0 Then

                RollbackTransaction()
                Escreve_Log(Principal.lblUser.Text + " : " + Now.ToShortDateString + " - " + Now.ToLongTimeString + " @ " + Text & " - ERRO - " & "Erro ao confirmar fornecedor (alterações - Nome)!")
                MessageBox.Show("Erro ao confirmar fornecedor (alterações - Nome)!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False

            Else

                ' GetCredito signals failure with -1; any other value must equal the snapshot
                ' exactly, e.g. snapshot 150.0 and fresh 150.0 passes, while fresh 149.5 fails.
                Dim fornecedorCredito As Double = fornecedor.GetCredito
                If fornecedorCredito = -1 Then

                    RollbackTransaction()
                    Escreve_Log(Principal.lblUser.Text + " : " + Now.ToShortDateString + " - " + Now.ToLongTimeString + " @ " + Text & " - ERRO - " & "Erro ao confirmar crédito de fornecedor!")
                    MessageBox.Show("Erro ao confirmar crédito de fornecedor!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return False

                ElseIf fornecedorCredito <> CType(_fornecedorCredito, Double) Then

                    RollbackTransaction()
                    Escreve_Log(Principal.lblUser.Text + " : " + Now.ToShortDateString + " - " + Now.ToLongTimeString + " @ " + Text & " - ERRO - " & "Erro ao confirmar crédito de fornecedor (alterações)!")
                    MessageBox.Show("Erro ao confirmar crédito de fornecedor (alterações)!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return False

                ElseIf RadPagamentoTipoLetra.Checked AndAlso Not New LetrasCbTable(_modelContext, Nothing, TxtPagamentoDocumentoCodigo.Text.Trim).Refresh() Then

                    ' Reached only when letter payment is selected and no letter record matches
                    ' the trimmed document code; other payment types skip this check.
                    RollbackTransaction()
                    Escreve_Log(Principal.lblUser.Text + " : " + Now.ToShortDateString + " - " + Now.ToLongTimeString + " @ " + Text & " - ERRO - " & "Erro ao confirmar Letra!")
                    MessageBox.Show("Erro ao confirmar Letra!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return False

                Else

                    ' Fresh outstanding documents, keyed by the same string keys as the snapshot
                    ' dictionary.
                    Dim documentoCbPorLiquidarList As Dictionary(Of String, DocumentoCbTable) = fornecedor.GetDocumentoCbPorLiquidarList
                    If IsNothing(documentoCbPorLiquidarList) Then

                        RollbackTransaction()
                        Escreve_Log(Principal.lblUser.Text + " : " + Now.ToShortDateString + " - " + Now.ToLongTimeString + " @ " + Text & " - ERRO - " & "Erro ao confirmar documentos por liquidar de fornecedor!")
                        MessageBox.Show("Erro ao confirmar documentos por liquidar de fornecedor!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Return False

                    Else

                        ' Iterates the snapshot, not the fresh list, so documents added since
                        ' loading do not fail the check, while removed or altered ones do; e.g.
                        ' snapshot {A, B} against fresh {A, B, C} passes, against fresh {A} fails
                        ' on B.
                        For Each de As KeyValuePair(Of String, DocumentoCbTable) In _documentoCbPorLiquidarList

                            If Not documentoCbPorLiquidarList.Keys.Contains(de.Key) Then

                                ' A snapshot key absent from the fresh list means that document is
                                ' no longer outstanding for this supplier.
                                RollbackTransaction()
                                Escreve_Log(Principal.lblUser.Text + " : " + Now.ToShortDateString + " - " + Now.ToLongTimeString + " @ " + Text & " - ERRO - " & "Erro ao confirmar documentos por liquidar de fornecedor (alterações)!")
                                MessageBox.Show("Erro ao confirmar documentos por liquidar de fornecedor (alterações)!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                Return False

                            ElseIf documentoCbPorLiquidarList(de.Key).InvoiceStatus.CompareTo(de.Value.InvoiceStatus) <> 0 Then

                                ' Status, settled flag and pending value are checked in that
                                ' order; the first mismatch decides which message is shown.
                                RollbackTransaction()
                                Escreve_Log(Principal.lblUser.Text + " : " + Now.ToShortDateString + " - " + Now.ToLongTimeString + " @ " + Text & " - ERRO - " & "Erro ao confirmar documentos por liquidar de fornecedor (alterações - Estado)!")
                                MessageBox.Show("Erro ao confirmar documentos por liquidar de fornecedor (alterações - Estado)!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                Return False

                            ElseIf documentoCbPorLiquidarList(de.Key).Liquidado <> de.Value.Liquidado Then

                                RollbackTransaction()
                                Escreve_Log(Principal.lblUser.Text + " : " + Now.ToShortDateString + " - " + Now.ToLongTimeString + " @ " + Text & " - ERRO - " & "Erro ao confirmar documentos por liquidar de fornecedor (alterações - Liquidado)!")
                                MessageBox.Show("Erro ao confirmar documentos por liquidar de fornecedor (alterações - Liquidado)!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                Return False

                            ElseIf documentoCbPorLiquidarList(de.Key).VPendente <> de.Value.VPendente Then

                                ' Pending value is compared exactly, so any change, even a small
                                ' partial payment made elsewhere, blocks confirmation.
                                RollbackTransaction()
                                Escreve_Log(Principal.lblUser.Text + " : " + Now.ToShortDateString + " - " + Now.ToLongTimeString + " @ " + Text & " - ERRO - " & "Erro ao confirmar documentos por liquidar de fornecedor (alterações - Valor Pendente)!")
                                MessageBox.Show("Erro ao confirmar documentos por liquidar de fornecedor (alterações - Valor Pendente)!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                Return False

                            End If

                        Next


                    End If

                End If

            End If

            ' Reached only after every check passed; the transaction is left open for the caller
            ' to continue or commit.
            Return True

        End If

    End Function


End Class
