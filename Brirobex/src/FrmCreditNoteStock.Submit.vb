' Validates the credit-note stock grid and turns its rows into stock body records when the submit
' button is pressed. DgvStock is walked three times, in order: per-row checks of quantities and
' reason fields, then a check that the IQuantity2 values of consecutive rows sharing a document
' line do not add up to more than that line's quantity, then one Model.StockBodyTable built for
' each row with a numeric IQuantity2. Any failed check shows a warning and leaves the handler at
' once, so _stockBodyList keeps its earlier value. On success the records replace _stockBodyList,
' keyed by position, and DialogResult becomes OK.
Partial Public Class FrmCreditNoteStock
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rows whose DgcDocLineID is not numeric are skipped in all three passes, so they neither
    ''' block the submit nor produce a record.
    ''' </summary>
    Private Sub BtnSubmit_Click(sender As Object, e As EventArgs) Handles BtnSubmit.Click

        ' Ir ao formulário buscar os NC a criar.
        For r As Integer = 0 To DgvStock.RowCount - 1

            ' First pass: each check here looks at a single row, and nothing is built until every
            ' row has passed, so a failure anywhere in the grid leaves no partial result behind.
            If IsNumeric(DgvStock.Rows(r).Cells("DgcDocLineID").Value) Then

                ' Verificar conteúdos que foram para a base de dados
                If Not IsNumeric(DgvStock.Rows(r).Cells("DgcIDocLineQuantity").Value) Or _
                    Not IsNumeric(DgvStock.Rows(r).Cells("DgcDocLineQuantity").Value) Or _
                    Not IsNumeric(DgvStock.Rows(r).Cells("DgcODocLineQuantity").Value) Or _
                    Not IsNumeric(DgvStock.Rows(r).Cells("DgcInvDocLineQuantity").Value) Then
                    ' The four line quantities are the limits IQuantity2 is compared against
                    ' below, so each must be numeric before any per-row check runs.
                    BrirobexComponents.MessageBox.Show("Dados recolhidos da base de dados incorretos!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    ' Leaving here keeps DialogResult unset, so the form stays open and the user
                    ' can correct the grid and submit again.
                    Exit Sub
                End If

                ' QUANTITY2 - VERIFICAÇÕES
                If Not IsDBNull(DgvStock.Rows(r).Cells("DgcIQuantity2").Value) And Not IsNothing(DgvStock.Rows(r).Cells("DgcIQuantity2").Value) Then
                    ' A cell holding an empty string counts as no IQuantity2, so the row is
                    ' accepted without further checks, including the OQuantity2 checks nested
                    ' inside this branch.
                    If DgvStock.Rows(r).Cells("DgcIQuantity2").Value.ToString.Length > 0 Then

                        ' Quantity2 apenas numérico
                        If Not IsNumeric(DgvStock.Rows(r).Cells("DgcIQuantity2").Value) Then
                            BrirobexComponents.MessageBox.Show("Dados incorretos (a)!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            Exit Sub
                        Else
                            ' IQuantity2 não pode ser maior que a quantidade
                            If CDec(DgvStock.Rows(r).Cells("DgcIQuantity2").Value.ToString.Replace(".", ",")) > DgvStock.Rows(r).Cells("DgcIDocLineQuantity").Value Or _
                                CDec(DgvStock.Rows(r).Cells("DgcIQuantity2").Value.ToString.Replace(".", ",")) > DgvStock.Rows(r).Cells("DgcODocLineQuantity").Value Or _
                                CDec(DgvStock.Rows(r).Cells("DgcIQuantity2").Value.ToString.Replace(".", ",")) > DgvStock.Rows(r).Cells("DgcInvDocLineQuantity").Value Or _
                                CDec(DgvStock.Rows(r).Cells("DgcIQuantity2").Value.ToString.Replace(".", ",")) > DgvStock.Rows(r).Cells("DgcDocLineQuantity").Value Then
                                ' IQuantity2 may not exceed any of the four line quantities, so
                                ' the smallest of them is the real ceiling: with 10, 8, 12 and 9,
                                ' an IQuantity2 of 8 passes and 8.5 fails. The dot is swapped for
                                ' a comma before CDec so an entry typed with a dot is read with a
                                ' comma as the decimal separator.
                                BrirobexComponents.MessageBox.Show("Dados incorretos (a01)!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                Exit Sub
                            Else
                                ' Ver OQuantity2
                                ' Devem ser <= IQuantity2
                                If Not IsDBNull(DgvStock.Rows(r).Cells("DgcOQuantity2").Value) And Not IsNothing(DgvStock.Rows(r).Cells("DgcOQuantity2").Value) Then
                                    ' OQuantity2 is only examined when IQuantity2 has content; an
                                    ' OQuantity2 on a row with an empty IQuantity2 is not checked
                                    ' in this pass.
                                    If DgvStock.Rows(r).Cells("DgcOQuantity2").Value.ToString.Length > 0 Then

                                        ' Há conteúdo em Oquanitty2 

                                        ' OQuantity2 apenas numérico
                                        If Not IsNumeric(DgvStock.Rows(r).Cells("DgcOQuantity2").Value) Then
                                            BrirobexComponents.MessageBox.Show("Dados incorretos (b)!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                            Exit Sub
                                        Else
                                            ' OQuantity2 não pode ser maior que a IQuantity2
                                            If CDec(DgvStock.Rows(r).Cells("DgcOQuantity2").Value.ToString.Replace(".", ",")) > CDec(DgvStock.Rows(r).Cells("DgcIQuantity2").Value.ToString.Replace(".", ",")) Then
                                                ' The build pass stores IQuantity2 minus OQuantity2
                                                ' as the record's Quantity, and this check keeps
                                                ' that difference from going below zero.
                                                BrirobexComponents.MessageBox.Show("Dados incorretos (b01)!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                                Exit Sub
                                            Else
                                                ' Once OQuantity2 has a value the reason columns
                                                ' become mandatory: the reason quantity must be
                                                ' numeric and equal to OQuantity2, and the reason
                                                ' text must be present and not blank.
                                                If Not IsNumeric(DgvStock.Rows(r).Cells("DgcOQuantityReasonQuantity2").Value) Then
                                                    BrirobexComponents.MessageBox.Show("Dados incorretos (c)!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                                    Exit Sub
                                                Else
                                                    ' Both sides go through the same dot-to-comma
                                                    ' replacement before CDec, so an entry of "2.5" and
                                                    ' one of "2,5" compare as equal.
                                                    If CDec(DgvStock.Rows(r).Cells("DgcOQuantityReasonQuantity2").Value.ToString.Replace(".", ",")) <> CDec(DgvStock.Rows(r).Cells("DgcOQuantity2").Value.ToString.Replace(".", ",")) Then
                                                        ' OQuantityReasonQuantity2 tem que ser = OQuantity2
                                                        BrirobexComponents.MessageBox.Show("Dados incorretos (c01)!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                                        Exit Sub
                                                    Else
                                                        ' OQuantityReasonText deve existir
                                                        If IsDBNull(DgvStock.Rows(r).Cells("DgcOQuantityReasonText").Value) Or IsNothing(DgvStock.Rows(r).Cells("DgcOQuantityReasonText").Value) Then
                                                            BrirobexComponents.MessageBox.Show("Dados incorretos (c02)!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                                            Exit Sub
                                                        Else
                                                            ' Text made only of spaces is rejected as well,
                                                            ' because it is trimmed before its length is tested.
                                                            If DgvStock.Rows(r).Cells("DgcOQuantityReasonText").Value.ToString.Trim.Length = 0 Then
                                                                BrirobexComponents.MessageBox.Show("Dados incorretos (c03)!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                                                Exit Sub
                                                            End If
                                                        End If
                                                    End If
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If

            End If


        Next r


        ' Second pass: rows are grouped by runs of consecutive equal DgcDocLineID values, so rows
        ' of one document line must sit next to each other in the grid for their IQuantity2 values
        ' to be summed together.
        Dim docLineID As Long = 0
        ' qty holds the line quantity of the current run and stockBodyIQty its running IQuantity2
        ' total; both start at zero.
        Dim qty, stockBodyIQty As Decimal
        For r As Integer = 0 To DgvStock.RowCount - 1

            If IsNumeric(DgvStock.Rows(r).Cells("DgcDocLineID").Value) Then

                ' A change of DgcDocLineID closes the previous run, whose total is checked before
                ' the variables are reset. The check is skipped while docLineID is still 0, which
                ' covers the first row and any run whose line ID is 0.
                If docLineID <> DgvStock.Rows(r).Cells("DgcDocLineID").Value Then
                    ' É uma nova linha

                    If docLineID <> 0 And stockBodyIQty > qty Then
                        ' A LINHA ANTERIOR EM ANÁLISE TEM PROBLEMAS!
                        BrirobexComponents.MessageBox.Show("Dados incorretos (d)!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Exit Sub
                    End If

                    docLineID = DgvStock.Rows(r).Cells("DgcDocLineID").Value
                    ' Only the first row's DgcDocLineQuantity is kept for the run; the same column
                    ' on later rows of the run is not read.
                    qty = DgvStock.Rows(r).Cells("DgcDocLineQuantity").Value

                    ' SOMA IQUANTITY
                    If IsNumeric(DgvStock.Rows(r).Cells("DgcIQuantity2").Value) Then
                        stockBodyIQty = CDec(DgvStock.Rows(r).Cells("DgcIQuantity2").Value.ToString.Replace(".", ","))
                    Else
                        ' A first row with an empty or non-numeric IQuantity2 starts the run total
                        ' at zero rather than carrying over the previous run's sum.
                        stockBodyIQty = 0
                    End If
                Else

                    If IsNumeric(DgvStock.Rows(r).Cells("DgcIQuantity2").Value) Then
                        stockBodyIQty = stockBodyIQty + CDec(DgvStock.Rows(r).Cells("DgcIQuantity2").Value.ToString.Replace(".", ","))
                    End If
                End If

            End If

        Next r

        ' A ÚLTIMA LINHA EM ANÁLISE
        If docLineID <> 0 And stockBodyIQty > qty Then
            ' The last run has no following row to trigger the check inside the loop, so it is
            ' checked once here after the loop ends.
            BrirobexComponents.MessageBox.Show("Dados incorretos (d)!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If


        'Preencher os dados a transferir do grid
        Dim oVarList As New Specialized.OrderedDictionary
        ' Third pass reuses docLineID to detect runs again, this time counting only rows that will
        ' produce a record.
        docLineID = 0
        ' cont is the zero-based position of the row within its run and becomes the trailing
        ' letter of the record Code.
        Dim cont As Integer = 0

        ' IR BUSCAR OS VALORES AO GRID
        For r As Integer = 0 To DgvStock.RowCount - 1


            ' A record is built only for rows with a numeric IQuantity2; rows without one are
            ' skipped and neither advance nor reset cont.
            If IsNumeric(DgvStock.Rows(r).Cells("DgcDocLineID").Value) Then

                ' QUANTITY2 - VERIFICAÇÕES
                If IsNumeric(DgvStock.Rows(r).Cells("DgcIQuantity2").Value) Then
                    ' Há conteúdo em Iquanitty2

                    If docLineID = DgvStock.Rows(r).Cells("DgcDocLineID").Value Then

                        ' cont advances only for a repeat of a non-zero line ID; a change of line
                        ' ID resets it to 0 in the Else branch below.
                        If docLineID <> 0 Then
                            cont = cont + 1
                        End If

                    Else

                        cont = 0

                    End If

                    docLineID = DgvStock.Rows(r).Cells("DgcDocLineID").Value

                    ' Each record is created on _documentoCb's ModelContext and Init runs before
                    ' any field is set, so every assignment below overrides what Init put there.
                    Dim stockBody As New Model.StockBodyTable(_documentoCb.ModelContext, Nothing, Nothing)
                    With stockBody
                        .Init()

                        ' Code joins product, line and position: DgcProductID 12, DgcDocLineID 345
                        ' and cont 2 give "12-345BC", since Chr(65 + cont) counts letters from
                        ' "A".
                        .Code = DgvStock.Rows(r).Cells("DgcProductID").Value & "-" & DgvStock.Rows(r).Cells("DgcDocLineID").Value & "B" & Chr(65 + cont)
                        ' The header fields are set to 0 and an empty string, so the records are
                        ' not tied to a stock header here.
                        .StockHeaderID = 0
                        .StockHeaderCode = String.Empty

                        .Type = DgvStock.Rows(r).Cells("DgcType").Value
                        .IID = DgvStock.Rows(r).Cells("DgcIID").Value
                        .ICode = DgvStock.Rows(r).Cells("DgcICode").Value
                        .IDocTypeID = DgvStock.Rows(r).Cells("DgcIDocTypeID").Value
                        .IDocTypeCode = DgvStock.Rows(r).Cells("DgcIDocTypeCode").Value
                        .IDocID = DgvStock.Rows(r).Cells("DgcIDocID").Value
                        .IDocCode = DgvStock.Rows(r).Cells("DgcIDocCode").Value
                        .IDocLineID = DgvStock.Rows(r).Cells("DgcIDocLineID").Value
                        .IDocLineCode = DgvStock.Rows(r).Cells("DgcIDocLineCode").Value

                        .DocTypeID = DgvStock.Rows(r).Cells("DgcDocTypeID").Value
                        .DocTypeCode = DgvStock.Rows(r).Cells("DgcDocTypeCode").Value
                        .DocID = DgvStock.Rows(r).Cells("DgcDocID").Value
                        .DocCode = DgvStock.Rows(r).Cells("DgcDocCode").Value
                        .DocLineID = DgvStock.Rows(r).Cells("DgcDocLineID").Value
                        .DocLineCode = DgvStock.Rows(r).Cells("DgcDocLineCode").Value

                        .OID = DgvStock.Rows(r).Cells("DgcOID").Value
                        .OCode = DgvStock.Rows(r).Cells("DgcOCode").Value
                        .ODocTypeID = DgvStock.Rows(r).Cells("DgcODocTypeID").Value
                        .ODocTypeCode = DgvStock.Rows(r).Cells("DgcODocTypeCode").Value
                        .ODocID = DgvStock.Rows(r).Cells("DgcODocID").Value
                        .ODocCode = DgvStock.Rows(r).Cells("DgcODocCode").Value
                        .ODocLineID = DgvStock.Rows(r).Cells("DgcODocLineID").Value
                        .ODocLineCode = DgvStock.Rows(r).Cells("DgcODocLineCode").Value

                        .ClientID = DgvStock.Rows(r).Cells("DgcClientID").Value
                        .ClientCode = DgvStock.Rows(r).Cells("DgcClientCode").Value
                        .SupplierID = DgvStock.Rows(r).Cells("DgcSupplierID").Value
                        .SupplierCode = DgvStock.Rows(r).Cells("DgcSupplierCode").Value

                        .ProductID = DgvStock.Rows(r).Cells("DgcProductID").Value
                        .ProductCode = DgvStock.Rows(r).Cells("DgcProductCode").Value

                        ' New Date() is the default Date value, midnight on 1 January of year 1,
                        ' not the current date.
                        .StockDate = New Date()

                        ' Numeric quantities are passed on as text with the dot replaced by a
                        ' comma; values that are not numeric are passed through unchanged.
                        If IsNumeric(DgvStock.Rows(r).Cells("DgcZQuantity").Value) Then
                            .ZQuantity = DgvStock.Rows(r).Cells("DgcZQuantity").Value.ToString.Replace(".", ",")
                        Else
                            .ZQuantity = DgvStock.Rows(r).Cells("DgcZQuantity").Value
                        End If
                        If IsNumeric(DgvStock.Rows(r).Cells("DgcBQuantity").Value) Then
                            .BQuantity = DgvStock.Rows(r).Cells("DgcBQuantity").Value.ToString.Replace(".", ",")
                        Else
                            .BQuantity = DgvStock.Rows(r).Cells("DgcBQuantity").Value
                        End If
                        If IsNumeric(DgvStock.Rows(r).Cells("DgcIQuantity2").Value) Then
                            .IQuantity = DgvStock.Rows(r).Cells("DgcIQuantity2").Value.ToString.Replace(".", ",")
                        Else
                            .IQuantity = DgvStock.Rows(r).Cells("DgcIQuantity2").Value
                        End If
                        ' Unlike the other quantities, a missing or non-numeric OQuantity2 is
                        ' stored as 0 instead of being passed through.
                        If IsNumeric(DgvStock.Rows(r).Cells("DgcOQuantity2").Value) Then
                            .OQuantity = DgvStock.Rows(r).Cells("DgcOQuantity2").Value.ToString.Replace(".", ",")
                        Else
                            .OQuantity = 0
                        End If
                        ' Quantity is the net of the two: IQuantity2 5 and OQuantity2 2 store 3,
                        ' and with no numeric OQuantity2 it equals IQuantity2.
                        If IsNumeric(DgvStock.Rows(r).Cells("DgcIQuantity2").Value) And IsNumeric(DgvStock.Rows(r).Cells("DgcOQuantity2").Value) Then
                            .Quantity = CDec(DgvStock.Rows(r).Cells("DgcIQuantity2").Value.ToString.Replace(".", ",")) - CDec(DgvStock.Rows(r).Cells("DgcOQuantity2").Value.ToString.Replace(".", ","))
                        ElseIf IsNumeric(DgvStock.Rows(r).Cells("DgcIQuantity2").Value) Then
                            .Quantity = CDec(DgvStock.Rows(r).Cells("DgcIQuantity2").Value.ToString.Replace(".", ","))
                        Else
                            ' Nada por enquanto que fazer para Quantity
                        End If

                        ' The reason text is copied into Comments whenever it is present, even on
                        ' rows with no OQuantity2; DBNull and Nothing both become Nothing.
                        If Not IsDBNull(DgvStock.Rows(r).Cells("DgcOQuantityReasonText").Value) And _
                            Not IsNothing(DgvStock.Rows(r).Cells("DgcOQuantityReasonText").Value) Then
                            .Comments = DgvStock.Rows(r).Cells("DgcOQuantityReasonText").Value
                        Else
                            .Comments = Nothing
                        End If

                        .IsArchived = DgvStock.Rows(r).Cells("DgcIsArchived").Value
                        .IsActive = DgvStock.Rows(r).Cells("DgcIsActive").Value
                        .IsDeleted = DgvStock.Rows(r).Cells("DgcIsDeleted").Value

                        .CreatedAt = Nothing
                        .CreatedBy = Nothing
                        .UpdatedAt = Nothing
                        .UpdatedBy = Nothing
                        .DeletedAt = Nothing
                        .DeletedBy = Nothing

                    End With


                    ' Using the current count as key numbers the records 0, 1, 2 and so on in grid
                    ' order, so keys never collide. The finished dictionary then replaces
                    ' _stockBodyList, and setting DialogResult to OK closes the form when it was
                    ' shown as a dialog.
                    oVarList.Add(oVarList.Count, stockBody)


                End If
            End If

        Next r

        ' TRANSFERIR O ORDERED DICTIONARY
        ' PARA A VARIÁVEL GLOBAL _stockBodyList
        _stockBodyList = oVarList

        'Fechar o formulário devolvendo OK  
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub


End Class
