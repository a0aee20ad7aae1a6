' Archives one stock line chosen in the header grid through the model layer, inside a single
' database transaction. The handler reads the row's id, type and archived flag from grid cells and
' asks the user for a justification. It then loads the body row, marks it as type "M" and
' archived, and archives the parent header once every one of its lines is archived. Any failure
' after the transaction starts rolls it back, shows a message and leaves the handler.
Imports Brirobex.Lists
Imports System.Net.Mail
Imports Brirobex.Logging
Imports BrirobexComponents

Partial Public Class FrmStock
    Inherits System.Windows.Forms.Form

#Region "Toolbar - Lines - Archive"

    'arquiva linha
    Private Sub CmsiNRSArchive_Click(sender As System.Object, e As System.EventArgs) Handles CmsiNRSArchive.Click

        Dim code As String = String.Empty
        Dim idNoteRequisitionSheet As Int64 = 0
        Dim type As String = String.Empty
        Dim stockBodyIsArchived As String = String.Empty
        Dim justification As String = String.Empty

        ' Acts only when exactly one row is selected and there is an active row; in any other case
        ' the click does nothing.
        If SgcStockHeader.PrimaryGrid.Rows.Count <> 0 AndAlso SgcStockHeader.PrimaryGrid.SelectedRowCount = 1 AndAlso Not IsNothing(SgcStockHeader.PrimaryGrid.ActiveRow) Then

            ' Column 0 holds the row's code, which becomes the body id.
            code = SgcStockHeader.PrimaryGrid.GetCell(SgcStockHeader.PrimaryGrid.ActiveRow.RowIndex, 0).Value

            ' Only the text before the first "." and then before the first "," must be numeric;
            ' for example "1234.5" is checked as "1234", and "42,7" as "42".
            If Not IsNothing(code) AndAlso code.Trim.Length <> 0 AndAlso IsNumeric(code.Trim.Split(".")(0).Split(",")(0)) Then

                ' The id is converted with CDec and stored in an Int64, so "42,7" gives 42.
                idNoteRequisitionSheet = CDec(code.Trim.Split(".")(0).Split(",")(0))

                ' Column 3 holds the row type; only type "R" rows are archived here.
                type = SgcStockHeader.PrimaryGrid.GetCell(SgcStockHeader.PrimaryGrid.ActiveRow.RowIndex, 3).Value

                ' Nothing compares as zero against an Integer here, so this is a non-empty check.
                If Not IsNothing(type) AndAlso type.Trim.Length <> Nothing AndAlso type.Trim = "R" Then

                    ' Column 28 holds the archived flag; only rows still marked "N" go on.
                    stockBodyIsArchived = SgcStockHeader.PrimaryGrid.GetCell(SgcStockHeader.PrimaryGrid.ActiveRow.RowIndex, 28).Value

                    ' Rows already archived, or with an empty or other flag, are skipped without
                    ' any message.
                    If Not IsNothing(stockBodyIsArchived) AndAlso stockBodyIsArchived.Trim.Length <> Nothing AndAlso stockBodyIsArchived.Trim = "N" Then

                        ' InputBox returns an empty string when cancelled; the suggested text is
                        ' prefilled.
                        justification = InputBox("Qual a justificação para o arquivo?",
                                                 "Motivo",
                                                 "Gestão de Stock Manual")

                        ' A cancelled or blank justification ends the handler before any
                        ' transaction is opened.
                        If Not IsNothing(justification) AndAlso Not justification.Trim.Length = 0 Then

                            ' Every step that writes to the database from here on runs inside this
                            ' transaction.
                            If Not _modelContext.BeginTransaction Then
                                MessageBox.Show("Erro ao iniciar transação!",
                                                Application.ProductName,
                                                MessageBoxButtons.OK,
                                                MessageBoxIcon.Exclamation)
                                Exit Sub
                            End If

                            ' The body row is built from the grid id; Refresh below loads its
                            ' data.
                            Dim order As Model.StockBodyTable = New Model.StockBodyTable(_modelContext,
                                                                                         idNoteRequisitionSheet,
                                                                                         Nothing)

                            If order.Refresh = False Then
                                _modelContext.RollbackTransaction()
                                MessageBox.Show("Erro ao ler corpo de nota de requisição de stock!",
                                                Application.ProductName,
                                                MessageBoxButtons.OK,
                                                MessageBoxIcon.Exclamation)
                                Exit Sub
                            End If

                            ' The parent header comes from the loaded body, so it is needed before
                            ' the header's lines can be checked.
                            Dim noteRequisitionSheet As Model.StockHeaderTable = order.GetStockHeader

                            If IsNothing(noteRequisitionSheet) Then
                                _modelContext.RollbackTransaction()
                                MessageBox.Show("Erro ao ler cabeçalho de nota de requisição de stock!",
                                                Application.ProductName,
                                                MessageBoxButtons.OK,
                                                MessageBoxIcon.Exclamation)
                                Exit Sub
                            End If

                            ' The line changes from type "R" to "M" as it is archived.
                            order.Type = "M"
                            order.IsArchived = True

                            ' Passing the field names limits the save to Type and IsArchived.
                            If order.Save(New String() {"Type", "IsArchived"}) = False Then
                                _modelContext.RollbackTransaction()
                                MessageBox.Show("Erro ao atualizar corpo de nota de requisição de stock!",
                                                Application.ProductName,
                                                MessageBoxButtons.OK,
                                                MessageBoxIcon.Exclamation)
                                Exit Sub
                            End If

                            ' The lines are read after the body save and inside the same
                            ' transaction, so the check below runs after this line was marked
                            ' archived.
                            Dim lines As Dictionary(Of String, Model.StockBodyTable) = noteRequisitionSheet.GetLines

                            If IsNothing(lines) Then
                                _modelContext.RollbackTransaction()
                                MessageBox.Show("Erro ao ler linhas de nota de requisição de stock!",
                                                Application.ProductName,
                                                MessageBoxButtons.OK,
                                                MessageBoxIcon.Exclamation)
                                Exit Sub
                            End If

                            ' Stays True unless a line that is not archived is found; an empty
                            ' dictionary also leaves it True.
                            Dim allLinesAreArchived As Boolean = True

                            ' Stops at the first line that is not archived. For example, with
                            ' three lines of which two were already archived, the header is
                            ' archived only if this line counts as the third.
                            For Each line As Model.StockBodyTable In lines.Values
                                If line.IsArchived = False Then
                                    allLinesAreArchived = False
                                    Exit For
                                End If
                            Next

                            If allLinesAreArchived Then
                                noteRequisitionSheet.IsArchived = True

                                ' Only the IsArchived field of the header is written.
                                If noteRequisitionSheet.Save(New String() {"IsArchived"}) = False Then
                                    _modelContext.RollbackTransaction()
                                    MessageBox.Show("Erro ao atualizar cabeçalho de nota de requisição de stock!",
                                                    Application.ProductName,
                                                    MessageBoxButtons.OK,
                                                    MessageBoxIcon.Exclamation)
                                    Exit Sub
                                End If
                            End If

                            ' A failed commit is followed by an explicit rollback before the error
                            ' is shown.
                            If _modelContext.CommitTransaction() = False Then
                                _modelContext.RollbackTransaction()
                                MessageBox.Show("Erro ao submeter transação!",
                                                Application.ProductName,
                                                MessageBoxButtons.OK,
                                                MessageBoxIcon.Exclamation)
                                Exit Sub
                            End If

                            ' Shown only after a successful commit.
                            MessageBox.Show("Requisição de Stock Arquivada: " & order.Code,
                                            Application.ProductName,
                                            MessageBoxButtons.OK,
                                            MessageBoxIcon.Information)

                            ' A second message is shown whenever the header's IsArchived flag is
                            ' set at this point.
                            If noteRequisitionSheet.IsArchived Then
                                MessageBox.Show("Nota de Requisição de Stock Arquivada: " & noteRequisitionSheet.Code,
                                                Application.ProductName,
                                                MessageBoxButtons.OK,
                                                MessageBoxIcon.Information)
                            End If

                        End If

                    End If

                End If

            End If

        End If

    End Sub

#End Region

End Class
