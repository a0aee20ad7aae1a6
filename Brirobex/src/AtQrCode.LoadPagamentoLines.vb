' Checks a payment record from its header down to its lines, the document each line settles, that
' document's lines, and their product, VAT type and exemption records. Every check stops at the
' first failure, returns Nothing and writes a message into the ByRef errorMessage, so callers must
' test the result for Nothing before reading the message. For price-carrying document types, each
' payment line prorates its document's line amounts by the paid share into per-VAT-type
' accumulators. It then compares their rounded sums with the document's header totals and with the
' QRCode_I2 to QRCode_I8 values stored on that payment line. On success the payment's own line
' dictionary is returned as loaded.
Imports System.Collections.Generic
Imports System.Data.SqlClient
Imports System.Collections
Imports System.Windows.Forms
Imports Brirobex.Tools
Imports Brirobex.Configuration
Imports Brirobex.Model

Partial Public Class AtQrCode

#Region "Load From Model"

    ''' <summary>
    ''' Returns the payment's lines keyed by string, or Nothing at the first rule broken. Checks run
    ''' in a fixed order: payment header, then for each payment line its document, that document's
    ''' lines and their lookups, and last the prorated totals. The message therefore names the
    ''' earliest failing check in that order. errorMessage is assigned only on failure.
    ''' </summary>
    Private Function _loadDatabasePagamentoAutoCliLines(ByVal pagamentoAutoClicb As Model.PagamentoAutoCliCbTable, ByRef errorMessage As String) As System.Collections.Generic.Dictionary(Of String, Model.PagamentoAutoCliLnTable)
        ' Header checks: the payment must exist and have a non-blank id. Valor_Pagamento,
        ' VAtribuido and GrandTotal must each be present and numeric.
        If IsNothing(pagamentoAutoClicb) Then
            errorMessage = "Empty Document"
            Return Nothing
        End If
        If IsNothing(pagamentoAutoClicb.EntityId) Then
            errorMessage = "Empty Document ID"
            Return Nothing
        End If
        ' ToString.Trim rejects an id made only of spaces as well as an empty one. The same
        ' pattern guards every text field checked below.
        If pagamentoAutoClicb.EntityId.ToString.Trim.Length = 0 Then
            errorMessage = "Empty Document ID"
            Return Nothing
        End If
        If IsNothing(pagamentoAutoClicb.Valor_Pagamento) Then
            errorMessage = "Empty Document Total Amount"
            Return Nothing
        End If
        If Not IsNumeric(pagamentoAutoClicb.Valor_Pagamento) Then
            errorMessage = "Invalid Document Total Amount"
            Return Nothing
        End If

        If IsNothing(pagamentoAutoClicb.VAtribuido) Then
            errorMessage = "Empty Document Assigned value"
            Return Nothing
        End If
        If Not IsNumeric(pagamentoAutoClicb.VAtribuido) Then
            errorMessage = "Invalid Document Assigned value"
            Return Nothing
        End If

        If IsNothing(pagamentoAutoClicb.GrandTotal) Then
            errorMessage = "Empty Document GrandTotal"
            Return Nothing
        End If
        If Not IsNumeric(pagamentoAutoClicb.GrandTotal) Then
            errorMessage = "Invalid Document GrandTotal"
            Return Nothing
        End If
        ' These payment lines are both what the loop walks and what the function returns at the
        ' end. A caller therefore receives exactly the dictionary that passed validation.
        Dim ht As System.Collections.Generic.Dictionary(Of String, Model.PagamentoAutoCliLnTable) = pagamentoAutoClicb.GetLines()
        If IsNothing(ht) Then
            errorMessage = "Empty Payment Body (error)"
            Return Nothing
        End If
        ' A payment with no lines is rejected rather than returned empty, so a non-Nothing result
        ' holds at least one line.
        If ht.Count = 0 Then
            errorMessage = "Empty Payment Body (no lines)"
            Return Nothing
        End If
        ' Each payment line is validated on its own. The accumulators below are declared inside
        ' this loop, so they restart at zero for every payment line. They are compared only with
        ' that line's own QRCode fields and its own document.
        For Each pagamentoAutoclnTable In ht.Values
            ' i5 to i11 receive prorated amounts per VAT type further down. All of i5 to i25 feed
            ' iTotalBase or iTotalVAT at the end.
            Dim i5 As Decimal = 0
            Dim i6 As Decimal = 0
            Dim i7 As Decimal = 0
            Dim i8 As Decimal = 0
            Dim i9 As Decimal = 0
            Dim i10 As Decimal = 0
            Dim i11 As Decimal = 0
            Dim i12 As Decimal = 0
            Dim i13 As Decimal = 0
            Dim i14 As Decimal = 0
            Dim i15 As Decimal = 0
            Dim i16 As Decimal = 0
            Dim i17 As Decimal = 0
            Dim i18 As Decimal = 0
            Dim i19 As Decimal = 0
            Dim i20 As Decimal = 0
            Dim i21 As Decimal = 0
            Dim i22 As Decimal = 0
            Dim i23 As Decimal = 0
            Dim i24 As Decimal = 0
            Dim i25 As Decimal = 0

            ' The document this payment line settles. Its header fields are all checked before any
            ' of its lines are looked at.
            Dim documentoCb As DocumentoCbTable = pagamentoAutoclnTable.GetDocumentoCb()
            If IsNothing(documentoCb) Then
                errorMessage = "Error loading Document from Payment"
                Return Nothing
            End If
            If IsNothing(documentoCb.EntityId) Then
                errorMessage = "Empty Document ID from Payment"
                Return Nothing
            End If
            If documentoCb.EntityId.ToString.Trim.Length = 0 Then
                errorMessage = "Empty Document ID from Payment"
                Return Nothing
            End If
            If IsNothing(documentoCb.Codigo) Then
                errorMessage = "Empty Document Code from Payment"
                Return Nothing
            End If
            If documentoCb.Codigo.ToString.Trim.Length = 0 Then
                errorMessage = "Empty Document Code from Payment"
                Return Nothing
            End If
            If IsNothing(documentoCb.Tipo_Doc) Then
                errorMessage = "Empty Document Type from Payment"
                Return Nothing
            End If
            If documentoCb.Tipo_Doc.ToString.Trim.Length = 0 Then
                errorMessage = "Empty Document Type from Payment"
                Return Nothing
            End If

            ' The type must be in the client list or the supplier list. And evaluates both
            ' Contains calls, which causes no problem here because Tipo_Doc was already shown to
            ' be non-blank.
            If (Not (Model.DocumentoCbTable.TipoDocumentosCliente.Contains(documentoCb.Tipo_Doc))) And (Not (Model.DocumentoCbTable.TipoDocumentosFornecedor.Contains(documentoCb.Tipo_Doc))) Then
                errorMessage = "Unknown Document Type from Payment"
                Return Nothing
            End If

            If IsNothing(documentoCb.Cod_Cliente) Then
                errorMessage = "Empty Document Entity Code from Payment"
                Return Nothing
            End If
            If documentoCb.Cod_Cliente.ToString.Trim.Length = 0 Then
                errorMessage = "Empty Document Entity Code from Payment"
                Return Nothing
            End If
            ' Each document amount passes through the same three steps: present, numeric, then not
            ' below zero. Zero itself is accepted.
            If IsNothing(documentoCb.ValorTotal) Then
                errorMessage = "Empty Document Total Amount from Payment"
                Return Nothing
            End If
            If Not IsNumeric(documentoCb.ValorTotal) Then
                errorMessage = "Invalid Document Total Amount from Payment"
                Return Nothing
            End If
            If documentoCb.ValorTotal < 0 Then
                errorMessage = "Invalid Document Total Amount (<0) from Payment"
                Return Nothing
            End If

            If IsNothing(documentoCb.Total_Sem_Retencao) Then
                errorMessage = "Empty Document Total from Payment"
                Return Nothing
            End If
            If Not IsNumeric(documentoCb.Total_Sem_Retencao) Then
                errorMessage = "Invalid Document Total from Payment"
                Return Nothing
            End If
            If documentoCb.Total_Sem_Retencao < 0 Then
                errorMessage = "Invalid Document Total (<0) from Payment"
                Return Nothing
            End If

            If IsNothing(documentoCb.GrandTotal) Then
                errorMessage = "Empty Document GrandTotal from Payment"
                Return Nothing
            End If
            If Not IsNumeric(documentoCb.GrandTotal) Then
                errorMessage = "Invalid Document GrandTotal from Payment"
                Return Nothing
            End If
            If documentoCb.GrandTotal < 0 Then
                errorMessage = "Invalid Document GrandTotal (<0) from Payment"
                Return Nothing
            End If

            If IsNothing(documentoCb.Valor_Base) Then
                errorMessage = "Empty Document Base Amount from Payment"
                Return Nothing
            End If
            If Not IsNumeric(documentoCb.Valor_Base) Then
                errorMessage = "Invalid Document Base Amount from Payment"
                Return Nothing
            End If
            If documentoCb.Valor_Base < 0 Then
                errorMessage = "Invalid Document Base Amount (<0) from Payment"
                Return Nothing
            End If

            If IsNothing(documentoCb.ValorIva) Then
                errorMessage = "Empty Document VAT Amount from Payment"
                Return Nothing
            End If
            If Not IsNumeric(documentoCb.ValorIva) Then
                errorMessage = "Invalid Document VAT Amount from Payment"
                Return Nothing
            End If
            If documentoCb.ValorIva < 0 Then
                errorMessage = "Invalid Document VAT Amount (<0) from Payment"
                Return Nothing
            End If

            ' VAT may equal the base but not exceed it. For example, base 100 with VAT 23 passes,
            ' while base 10 with VAT 12 fails.
            If (documentoCb.ValorIva > documentoCb.Valor_Base) Then
                errorMessage = "Invalid Document VAT Amount ( VAT > Base) from Payment"
                Return Nothing
            End If

            If IsNothing(documentoCb.GrandTotal) Then
                errorMessage = "Empty Document GrandTotal3D from Payment"
                Return Nothing
            End If
            If Not IsNumeric(documentoCb.GrandTotal) Then
                errorMessage = "Invalid Document GrandTotal3D from Payment"
                Return Nothing
            End If
            If documentoCb.GrandTotal < 0 Then
                errorMessage = "Invalid Document GrandTotal3D (<0) from Payment"
                Return Nothing
            End If

            ' The status must be exactly "N" or "A". The Contains test compares the untrimmed
            ' value case-sensitively, so "n" or "N " fails even though the blank check above
            ' trims.
            If IsNothing(documentoCb.InvoiceStatus) Then
                errorMessage = "Empty Document Status from Payment"
                Return Nothing
            End If
            If documentoCb.InvoiceStatus.Trim.Length = 0 Then
                errorMessage = "Empty Document Status from Payment"
                Return Nothing
            End If
            If Not {"N", "A"}.Contains(documentoCb.InvoiceStatus) Then
                errorMessage = "InvalidDocument Status from Payment"
                Return Nothing
            End If


            ' Only issued documents are accepted. One unissued document rejects the whole payment,
            ' not just its own payment line.
            If IsNothing(documentoCb.Emitir) Then
                errorMessage = "Empty Document Issue Status from Payment"
                Return Nothing
            End If
            If Not documentoCb.Emitir Then
                errorMessage = "Document Not Issued from Payment"
                Return Nothing
            End If

            ' The document must have at least one line, because its lines drive the VAT
            ' accumulators for this payment line.
            Dim ht2 As System.Collections.Generic.Dictionary(Of String, Model.DocumentoLnTable) = documentoCb.GetLines()
            If IsNothing(ht2) Then
                errorMessage = "Empty Document Body (error) from Payment"
                Return Nothing
            End If
            If ht2.Count = 0 Then
                errorMessage = "Empty Document Body (no lines) from Payment"
                Return Nothing
            End If
            ' An empty string marks that no VAT region has been seen yet for this document. It is
            ' reset for each payment line's document, so different documents in one payment may
            ' use different regions.
            Dim regioesFiscais As String = String.Empty
            For Each documentoLn As Model.DocumentoLnTable In ht2.Values

                ' Generic line checks apply to every document type: id, numeric line number and
                ' quantity, description, unit, calc mode, product type and product code.
                If IsNothing(documentoLn) Then
                    errorMessage = "Empty Document Line"
                    Return Nothing
                End If
                If IsNothing(documentoLn.EntityId) Then
                    errorMessage = "Empty Document Line ID"
                    Return Nothing
                End If
                If documentoLn.EntityId.ToString.Trim.Length = 0 Then
                    errorMessage = "Empty Document Line ID"
                    Return Nothing
                End If
                If IsNothing(documentoLn.Linha) Then
                    errorMessage = "Empty Document Line Number"
                    Return Nothing
                End If
                If Not IsNumeric(documentoLn.Linha) Then
                    errorMessage = "Invalid Document Line Number"
                    Return Nothing
                End If


                If IsNothing(documentoLn.Quantidade) Then
                    errorMessage = "Empty Document Line Quantity"
                    Return Nothing
                End If
                If Not IsNumeric(documentoLn.Quantidade) Then
                    errorMessage = "Invalid Document Line Quantity"
                    Return Nothing
                End If

                If IsNothing(documentoLn.Descricao) Then
                    errorMessage = "Empty Document Line Description"
                    Return Nothing
                End If
                If documentoLn.Descricao.ToString.Trim.Length = 0 Then
                    errorMessage = "Empty Document Line Description"
                    Return Nothing
                End If
                ' The description may be at most 200 characters after trimming, and the unit and
                ' calc mode at most 20. A value exactly at the limit passes.
                If documentoLn.Descricao.ToString.Trim.Length > 200 Then
                    errorMessage = "Document Line Description too large"
                    Return Nothing
                End If
                If IsNothing(documentoLn.UMedida) Then
                    errorMessage = "Empty Document Line Measure Unit"
                    Return Nothing
                End If
                If documentoLn.UMedida.Trim.Length = 0 Then
                    errorMessage = "Empty Document Line Measure Unit"
                    Return Nothing
                End If
                If documentoLn.UMedida.Trim.Length > 20 Then
                    errorMessage = "Document Line Measure Unit too large"
                    Return Nothing
                End If
                If IsNothing(documentoLn.MdCalc) Then
                    errorMessage = "Empty Document Line Calc Mode"
                    Return Nothing
                End If
                If documentoLn.MdCalc.Trim.Length = 0 Then
                    errorMessage = "Empty Document Line Calc Mode"
                    Return Nothing
                End If
                If documentoLn.MdCalc.Trim.Length > 20 Then
                    errorMessage = "Document Line Calc Mode too large"
                    Return Nothing
                End If
                If IsNothing(documentoLn.TpProd) Then
                    errorMessage = "Empty Document Line Type"
                    Return Nothing
                End If
                If documentoLn.TpProd.ToString.Trim.Length = 0 Then
                    errorMessage = "Empty Document Line Type"
                    Return Nothing
                End If

                If IsNothing(documentoLn.Cod_Prod) Then
                    errorMessage = "Empty Document Line Product Code"
                    Return Nothing
                End If
                If documentoLn.Cod_Prod.ToString.Trim.Length = 0 Then
                    errorMessage = "Empty Document Line Product Code"
                    Return Nothing
                End If

                ' The product must resolve to a record with a non-blank id; no other product field
                ' is checked.
                Dim produto As Model.ProdutosTable = documentoLn.GetProduto()
                If IsNothing(produto) Then
                    errorMessage = "Empty Document Product"
                    Return Nothing
                End If
                If IsNothing(produto.EntityId) Then
                    errorMessage = "Empty Document Product ID"
                    Return Nothing
                End If
                If produto.EntityId.ToString.Trim.Length = 0 Then
                    errorMessage = "Empty Document Product ID"
                    Return Nothing
                End If
                ' Only document types in TipoDocumentosPrecos get price, VAT and exemption checks
                ' and add to the accumulators. Lines of other types pass with just the generic
                ' checks above and contribute nothing.
                If Model.DocumentoCbTable.TipoDocumentosPrecos.Contains(documentoCb.Tipo_Doc) Then
                    If IsNothing(documentoLn.Taxa_Iva) Then
                        errorMessage = "Empty Document Line VAT Tax"
                        Return Nothing
                    End If
                    If Not IsNumeric(documentoLn.Taxa_Iva) Then
                        errorMessage = "Invalid Document Line VAT Tax"
                        Return Nothing
                    End If
                    ' The rate is a percentage. 0 and 100 both pass; only values outside that
                    ' closed range fail.
                    If documentoLn.Taxa_Iva < 0 Or documentoLn.Taxa_Iva > 100 Then
                        errorMessage = "Invalid Document Line VAT Tax (0-100)"
                        Return Nothing
                    End If

                    ' GetTipoIva3 reports problems through msgErro, which is tested before the
                    ' returned object. Its own message therefore takes precedence over the generic
                    ' empty-VAT-type message.
                    Dim msgErro As String = String.Empty
                    Dim tipoIva As Model.TiposIvaTable = documentoLn.GetTipoIva3(msgErro)
                    If (msgErro.Trim.Length > 0) Then
                        errorMessage = msgErro
                        Return Nothing
                    End If

                    If IsNothing(tipoIva) Then
                        errorMessage = "Empty Document Line VAT Type"
                        Return Nothing
                    End If

                    If IsNothing(tipoIva.TaxCountryRegion) Then
                        errorMessage = "Empty Document Line VAT Type ID"
                        Return Nothing
                    End If

                    ' An empty VAT type id is rejected only for the regions PT, PT-AC and PT-MA.
                    ' For any other region, a type without an id can still pass.
                    If IsNothing(tipoIva.EntityId) And (tipoIva.TaxCountryRegion = "PT" Or tipoIva.TaxCountryRegion = "PT-AC" Or tipoIva.TaxCountryRegion = "PT-MA") Then
                        errorMessage = "Empty Document Line VAT Type ID (PT, PT-AC, PT-MA)"
                        Return Nothing
                    End If

                    ' The VAT type must be marked active, and its own rate must lie in the same 0
                    ' to 100 range as the line's rate.
                    If IsNothing(tipoIva.Activo) Then
                        errorMessage = "Empty Document Line VAT Type State"
                        Return Nothing
                    End If
                    If Not tipoIva.Activo Then
                        errorMessage = "Document Line VAT Type State Inactive"
                        Return Nothing
                    End If
                    If IsNothing(tipoIva.Taxa) Then
                        errorMessage = "Empty VAT Type Tax"
                        Return Nothing
                    End If
                    If Not IsNumeric(tipoIva.Taxa) Then
                        errorMessage = "Invalid VAT Type Tax"
                        Return Nothing
                    End If
                    If tipoIva.Taxa < 0 Or tipoIva.Taxa > 100 Then
                        errorMessage = "Invalid VAT Type Tax (0-100)"
                        Return Nothing
                    End If

                    If IsNothing(tipoIva.Tipo) Then
                        errorMessage = "Empty VAT Type Type"
                        Return Nothing
                    End If
                    If tipoIva.Tipo.ToString.Trim.Length = 0 Then
                        errorMessage = "Empty VAT Type Type"
                        Return Nothing
                    End If
                    ' Tipo must be one of these five codes, matched exactly. The same codes choose
                    ' the accumulator further down, so a code outside this list never reaches the
                    ' arithmetic.
                    If {"RED", "INT", "NOR", "ISE", "OUT"}.Contains(tipoIva.Tipo) = False Then
                        errorMessage = "Invalid VAT Type Type"
                        Return Nothing
                    End If
                    If IsNothing(tipoIva.TaxCountryRegion) Then
                        errorMessage = "Empty VAT Type Region"
                        Return Nothing
                    End If
                    If tipoIva.TaxCountryRegion.ToString.Trim.Length = 0 Then
                        errorMessage = "Empty VAT Type Region"
                        Return Nothing
                    End If

                    If IsNothing(documentoLn.TaxCode) Then
                        errorMessage = "Empty Document Line VAT Type Type"
                        Return Nothing
                    End If
                    If documentoLn.TaxCode.ToString.Trim.Length = 0 Then
                        errorMessage = "Empty Document Line VAT Type Type"
                        Return Nothing
                    End If
                    If IsNothing(documentoLn.TaxCountryRegion) Then
                        errorMessage = "Empty Document VAT Type Region"
                        Return Nothing
                    End If
                    If documentoLn.TaxCountryRegion.ToString.Trim.Length = 0 Then
                        errorMessage = "Empty Document VAT Type Region"
                        Return Nothing
                    End If
                    ' The line's own TaxCode and TaxCountryRegion must equal the looked-up VAT
                    ' type's values, compared with Equals and no trimming.
                    If Not documentoLn.TaxCode.Equals(tipoIva.Tipo) Then
                        errorMessage = "Document VAT Type Different From TipoIva Type"
                        Return Nothing
                    End If
                    If Not documentoLn.TaxCountryRegion.Equals(tipoIva.TaxCountryRegion) Then
                        errorMessage = "Document VAT Type Region Different From TipoIva Type Region"
                        Return Nothing
                    End If
                    ' A zero rate requires an exemption: non-blank reason text, and a code that is
                    ' neither blank nor "M17". It also requires an exemption record with both
                    ' EntityId and EntityId2 filled. A non-zero rate skips this block entirely.
                    If (documentoLn.Taxa_Iva = 0) Then
                        If IsNothing(documentoLn.RIsencao) Then
                            errorMessage = "Empty VAT Exemption"
                            Return Nothing
                        End If
                        If documentoLn.RIsencao.Trim.Length = 0 Then
                            errorMessage = "Empty VAT Exemption"
                            Return Nothing
                        End If

                        If IsNothing(documentoLn.RIsencaoCode) Then
                            errorMessage = "Empty VAT Exemption Code"
                            Return Nothing
                        End If
                        ' A code of exactly M17 after trimming is rejected with the same message
                        ' as a blank code.
                        If documentoLn.RIsencaoCode.Trim.Length = 0 Or documentoLn.RIsencaoCode.Trim = "M17" Then
                            errorMessage = "Empty VAT Exemption Code"
                            Return Nothing
                        End If
                        Dim isencaoIva As Model.IsencoesIvaTable = documentoLn.GetIsencaoIva()
                        If IsNothing(isencaoIva) Then
                            errorMessage = "Empty VAT Exemption"
                            Return Nothing
                        End If
                        If IsNothing(isencaoIva.EntityId) Then
                            errorMessage = "Empty VAT Exemption ID"
                            Return Nothing
                        End If
                        If isencaoIva.EntityId.ToString.Trim.Length = 0 Then
                            errorMessage = "Empty VAT Exemption ID"
                            Return Nothing
                        End If
                        If IsNothing(isencaoIva.EntityId2) Then
                            errorMessage = "Empty VAT Exemption Code"
                            Return Nothing
                        End If
                        If isencaoIva.EntityId2.ToString.Trim.Length = 0 Then
                            errorMessage = "Empty VAT Exemption Code"
                            Return Nothing
                        End If
                    End If
                    ' All four prices and the VAT amount must be present, numeric and
                    ' non-negative. Of these, only Preco_Total and Valor_Iva enter the arithmetic
                    ' below.
                    If IsNothing(documentoLn.Preco_M2) Then
                        errorMessage = "Empty Square Meter Price"
                        Return Nothing
                    End If
                    If Not IsNumeric(documentoLn.Preco_M2) Then
                        errorMessage = "Invalid Square Meter Price"
                        Return Nothing
                    End If
                    If documentoLn.Preco_M2 < 0 Then
                        errorMessage = "Invalid Square Meter Price (<0)"
                        Return Nothing
                    End If

                    If IsNothing(documentoLn.Preco_Unit) Then
                        errorMessage = "Empty Unit Price"
                        Return Nothing
                    End If
                    If Not IsNumeric(documentoLn.Preco_Unit) Then
                        errorMessage = "Invalid Unit Price"
                        Return Nothing
                    End If
                    If documentoLn.Preco_Unit < 0 Then
                        errorMessage = "Invalid Unit Price (<0)"
                        Return Nothing
                    End If

                    If IsNothing(documentoLn.PrecoBase) Then
                        errorMessage = "Empty Base Price"
                        Return Nothing
                    End If
                    If Not IsNumeric(documentoLn.PrecoBase) Then
                        errorMessage = "Invalid Base Price"
                        Return Nothing
                    End If
                    If documentoLn.PrecoBase < 0 Then
                        errorMessage = "Invalid Base Price (<0)"
                        Return Nothing
                    End If

                    If IsNothing(documentoLn.Preco_Total) Then
                        errorMessage = "Empty Total Price"
                        Return Nothing
                    End If
                    If Not IsNumeric(documentoLn.Preco_Total) Then
                        errorMessage = "Invalid Total Price"
                        Return Nothing
                    End If
                    If documentoLn.Preco_Total < 0 Then
                        errorMessage = "Invalid Total Price (<0)"
                        Return Nothing
                    End If

                    If IsNothing(documentoLn.Valor_Iva) Then
                        errorMessage = "Empty Vat Amount"
                        Return Nothing
                    End If
                    If Not IsNumeric(documentoLn.Valor_Iva) Then
                        errorMessage = "Invalid Vat Amount"
                        Return Nothing
                    End If
                    If documentoLn.Valor_Iva < 0 Then
                        errorMessage = "Invalid Vat Amount (<0)"
                        Return Nothing
                    End If
                    ' Line VAT may not exceed the line total. For example, total 100 with VAT 23
                    ' passes.
                    If (documentoLn.Valor_Iva > documentoLn.Preco_Total) Then
                        errorMessage = "Invalid Vat Amount ( > Base Price)"
                        Return Nothing
                    End If

                    ' The first priced line fixes the document's region. Any later line of the
                    ' same document with a different region rejects the payment.
                    If regioesFiscais = String.Empty Then
                        regioesFiscais = tipoIva.TaxCountryRegion
                    Else
                        If regioesFiscais <> tipoIva.TaxCountryRegion Then
                            errorMessage = "Multiple TaxCountryRegion not Allowed"
                            Return Nothing
                        End If
                    End If
                    ' TwoPlacesDecimals is a plain multiplier of 1, so each share is the amount
                    ' times VPago divided by Valor_Recibo. Example: a NOR line with Preco_Total
                    ' 100 and Valor_Iva 23, on a payment line with VPago 50 and Valor_Recibo 200,
                    ' adds 25 to i10 and 5.75 to i11.
                    Dim TwoPlacesDecimals As Integer = 1
                    ' ISE adds only a base share, to i5. RED, INT and NOR each add a base and a
                    ' VAT share to their own pair: i6/i7, i8/i9 and i10/i11. OUT adds to the NOR
                    ' pair, as the receipt's QRCode_I7/I8 hold it.
                    If tipoIva.Tipo = "ISE" Then
                        i5 += TwoPlacesDecimals * (((documentoLn.Preco_Total * pagamentoAutoclnTable.VPago) / pagamentoAutoclnTable.Valor_Recibo))
                    ElseIf tipoIva.Tipo = "RED" Then
                        i6 += TwoPlacesDecimals * (((documentoLn.Preco_Total * pagamentoAutoclnTable.VPago) / pagamentoAutoclnTable.Valor_Recibo))
                        i7 += TwoPlacesDecimals * (((documentoLn.Valor_Iva * pagamentoAutoclnTable.VPago) / pagamentoAutoclnTable.Valor_Recibo))
                    ElseIf tipoIva.Tipo = "INT" Then
                        i8 += TwoPlacesDecimals * (((documentoLn.Preco_Total * pagamentoAutoclnTable.VPago) / pagamentoAutoclnTable.Valor_Recibo))
                        i9 += TwoPlacesDecimals * (((documentoLn.Valor_Iva * pagamentoAutoclnTable.VPago) / pagamentoAutoclnTable.Valor_Recibo))
                    ElseIf tipoIva.Tipo = "NOR" OrElse tipoIva.Tipo = "OUT" Then
                        i10 += TwoPlacesDecimals * (((documentoLn.Preco_Total * pagamentoAutoclnTable.VPago) / pagamentoAutoclnTable.Valor_Recibo))
                        i11 += TwoPlacesDecimals * (((documentoLn.Valor_Iva * pagamentoAutoclnTable.VPago) / pagamentoAutoclnTable.Valor_Recibo))
                    End If
                End If
            Next
            ' This totals check runs once per payment line, after all its document lines are
            ' summed. It runs only for price-carrying types, the same condition that gates the
            ' accumulation above.
            If Model.DocumentoCbTable.TipoDocumentosPrecos.Contains(documentoCb.Tipo_Doc) Then
                ' Base and VAT are summed separately so that each can be compared with its own
                ' document header amount, prorated the same way as the lines.
                Dim iTotalBase As Decimal = i5 + i6 + i8 + i10 + i12 + i13 + i15 + i17 + i19 + i20 + i22 + i24
                Dim iTotalVAT As Decimal = i7 + i9 + i11 + i14 + i16 + i18 + i21 + i23 + i25
                Dim iTotal3D As Decimal = iTotalBase + iTotalVAT
                ' Both sides are rounded to whole units, away from zero, and may differ by at most
                ' 1. Example: lines give base 40.4, which rounds to 40. Valor_Base 162 prorated by
                ' 50/200 is 40.5, which rounds to 41. The gap of 1 passes; a gap of 2 would fail.
                Dim iTotalBaseRound As Decimal = Math.Round(iTotalBase, 0, MidpointRounding.AwayFromZero)
                ' GetValueOrDefault turns a missing prorated header value into 0 before rounding,
                ' so that side of the comparison becomes 0.
                If Math.Abs(iTotalBaseRound - Math.Round(((documentoCb.Valor_Base * pagamentoAutoclnTable.VPago) / pagamentoAutoclnTable.Valor_Recibo).GetValueOrDefault, 0, MidpointRounding.AwayFromZero)) > 1 Then
                    errorMessage = "Invalid Base Amount Sum (linesBaseSum <> Document Base Amount)"
                    Return Nothing
                End If
                ' The VAT sum uses the same whole-unit rounding and tolerance of 1, against
                ' ValorIva prorated by VPago over Valor_Recibo.
                Dim iTotalVATRound As Decimal = Math.Round(iTotalVAT, 0, MidpointRounding.AwayFromZero)
                If Math.Abs(iTotalVATRound - Math.Round(((documentoCb.ValorIva * pagamentoAutoclnTable.VPago) / pagamentoAutoclnTable.Valor_Recibo).GetValueOrDefault, 0, MidpointRounding.AwayFromZero)) > 1 Then
                    errorMessage = "Invalid VAT Amount Sum (linesVATSum <> Document VAT Amount)"
                    Return Nothing
                End If
                ' The grand total is compared with base plus VAT from the lines. A document whose
                ' GrandTotal, once prorated, lies more than about one unit away from that sum
                ' fails here even if both parts passed.
                Dim iTotal3DRound As Decimal = Math.Round(iTotal3D, 0, MidpointRounding.AwayFromZero)
                If Math.Abs(iTotal3DRound - Math.Round(((documentoCb.GrandTotal * pagamentoAutoclnTable.VPago) / pagamentoAutoclnTable.Valor_Recibo).GetValueOrDefault, 0, MidpointRounding.AwayFromZero)) > 1 Then
                    errorMessage = "Invalid GrandTotal Amount Sum (linesTotalSum <> Document GrandTotal3D Amount)"
                    Return Nothing
                End If
                ' Accumulator checks are exact at three decimals, with no tolerance. Each
                ' accumulator is paired with the QRCode field numbered three lower: i5 with
                ' QRCode_I2, i6 with QRCode_I3, and so on up to i11 with QRCode_I8. Example: i10
                ' of 25.0004 rounds to 25.000 and matches a QRCode_I7 of 25, while 25.0006 rounds
                ' to 25.001 and fails.
                If Math.Round(i5, 3, MidpointRounding.AwayFromZero) <> Math.Round(pagamentoAutoclnTable.QRCode_I2, 3, MidpointRounding.AwayFromZero) Then
                    errorMessage = "Invalid QRCode_I2 Amount Sum (i2Sum <> QRCode_I2 Amount)"
                    Return Nothing
                End If
                If Math.Round(i6, 3, MidpointRounding.AwayFromZero) <> Math.Round(pagamentoAutoclnTable.QRCode_I3, 3, MidpointRounding.AwayFromZero) Then
                    errorMessage = "Invalid QRCode_I3 Amount Sum (i3Sum <> QRCode_I3 Amount)"
                    Return Nothing
                End If
                If Math.Round(i7, 3, MidpointRounding.AwayFromZero) <> Math.Round(pagamentoAutoclnTable.QRCode_I4, 3, MidpointRounding.AwayFromZero) Then
                    errorMessage = "Invalid QRCode_I4 Amount Sum (i4Sum <> QRCode_I4 Amount)"
                    Return Nothing
                End If
                If Math.Round(i8, 3, MidpointRounding.AwayFromZero) <> Math.Round(pagamentoAutoclnTable.QRCode_I5, 3, MidpointRounding.AwayFromZero) Then
                    errorMessage = "Invalid QRCode_I5 Amount Sum (i5Sum <> QRCode_I5 Amount)"
                    Return Nothing
                End If
                If Math.Round(i9, 3, MidpointRounding.AwayFromZero) <> Math.Round(pagamentoAutoclnTable.QRCode_I6, 3, MidpointRounding.AwayFromZero) Then
                    errorMessage = "Invalid QRCode_I6 Amount Sum (i6Sum <> QRCode_I6 Amount)"
                    Return Nothing
                End If
                ' These are the NOR and OUT shares, since both codes add to i10 and i11.
                If Math.Round(i10, 3, MidpointRounding.AwayFromZero) <> Math.Round(pagamentoAutoclnTable.QRCode_I7, 3, MidpointRounding.AwayFromZero) Then
                    errorMessage = "Invalid QRCode_I7 Amount Sum (i7Sum <> QRCode_I7 Amount)"
                    Return Nothing
                End If
                If Math.Round(i11, 3, MidpointRounding.AwayFromZero) <> Math.Round(pagamentoAutoclnTable.QRCode_I8, 3, MidpointRounding.AwayFromZero) Then
                    errorMessage = "Invalid QRCode_I8 Amount Sum (i8Sum <> QRCode_I8 Amount)"
                    Return Nothing
                End If
            End If
        Next
        ' This line is reached only when every payment line and every document line has passed.
        ' errorMessage is left as the caller set it.
        Return ht
    End Function

#End Region

End Class
