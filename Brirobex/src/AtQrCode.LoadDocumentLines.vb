' Validates a stored document and its lines before a QR code is built, and returns the document's
' lines only if every check passes. The method checks the header first, then fetches the lines
' through GetLines. Each line is checked along with its product, VAT type and VAT exemption
' records. For document types listed in TipoDocumentosPrecos, line bases and VAT are summed per
' VAT type and compared against the header totals. Any failure writes a message to the ByRef
' errorMessage and returns Nothing, so callers must test the return value before reading the
' lines.
Partial Public Class AtQrCode

#Region "Private Methods"

    ''' <summary>
    ''' Returns the dictionary produced by documentoCb.GetLines unchanged when the document passes,
    ''' or Nothing with errorMessage set to the first failing rule. errorMessage is only written on
    ''' failure, so on success it keeps whatever value the caller passed in.
    ''' </summary>
    Private Function _loadDatabaseDocumentLines(ByVal documentoCb As Model.DocumentoCbTable, ByRef errorMessage As String) As Dictionary(Of String, Model.DocumentoLnTable)

        'invalid data
        If IsNothing(documentoCb) Then
            ' Header checks run in a fixed order and stop at the first failure. A blank EntityId
            ' after ToString.Trim counts as empty, the same as Nothing, and Tipo_Doc must be a
            ' positive number.
            errorMessage = "Empty Document"
            Return Nothing
        ElseIf IsNothing(documentoCb.EntityId) Then
            errorMessage = "Empty Document ID"
            Return Nothing
        ElseIf documentoCb.EntityId.ToString.Trim.Length = 0 Then
            errorMessage = "Empty Document ID"
            Return Nothing
        ElseIf IsNothing(documentoCb.Tipo_Doc) Then
            errorMessage = "Empty Document Type"
            Return Nothing
        ElseIf (documentoCb.Tipo_Doc <= 0) Then
            errorMessage = "Invalid Document Type"
            Return Nothing
        ElseIf Model.DocumentoCbTable.TipoDocumentosPrecos.Contains(documentoCb.Tipo_Doc) Then

            'invalid data
            If IsNothing(documentoCb.ValorTotal) Then
                ' Monetary header fields are required only when Tipo_Doc is in
                ' TipoDocumentosPrecos. Each one must be present, numeric and not negative,
                ' checked in that order, and the same values are compared with the line sums after
                ' the loop.
                errorMessage = "Empty Document Total Amount"
                Return Nothing
            ElseIf Not IsNumeric(documentoCb.ValorTotal) Then
                errorMessage = "Invalid Document Total Amount"
                Return Nothing
            ElseIf documentoCb.ValorTotal < 0 Then
                errorMessage = "Invalid Document Total Amount (<0)"
                Return Nothing
            ElseIf IsNothing(documentoCb.Total_Sem_Retencao) Then
                errorMessage = "Empty Document Total" 'Document amount without retention
                Return Nothing
            ElseIf Not IsNumeric(documentoCb.Total_Sem_Retencao) Then
                errorMessage = "Invalid Document Total" 'Document amount without retention
                Return Nothing
            ElseIf documentoCb.Total_Sem_Retencao < 0 Then
                errorMessage = "Invalid Document Total (<0)" 'Document amount without retention
                Return Nothing
            ElseIf IsNothing(documentoCb.GrandTotal) Then
                errorMessage = "Empty Document GrandTotal"
                Return Nothing
            ElseIf Not IsNumeric(documentoCb.GrandTotal) Then
                errorMessage = "Invalid Document GrandTotal"
                Return Nothing
            ElseIf documentoCb.GrandTotal < 0 Then
                errorMessage = "Invalid Document GrandTotal (<0)"
                Return Nothing
            ElseIf IsNothing(documentoCb.Valor_Base) Then
                errorMessage = "Empty Document Base Amount"
                Return Nothing
            ElseIf Not IsNumeric(documentoCb.Valor_Base) Then
                errorMessage = "Invalid Document Base Amount"
                Return Nothing
            ElseIf documentoCb.Valor_Base < 0 Then
                errorMessage = "Invalid Document Base Amount (<0)"
                Return Nothing
            ElseIf IsNothing(documentoCb.ValorIva) Then
                errorMessage = "Empty Document VAT Amount"
                Return Nothing
            ElseIf Not IsNumeric(documentoCb.ValorIva) Then
                errorMessage = "Invalid Document VAT Amount"
                Return Nothing
            ElseIf documentoCb.ValorIva < 0 Then
                errorMessage = "Invalid Document VAT Amount (<0)"
                Return Nothing
            ElseIf documentoCb.ValorIva > documentoCb.Valor_Base Then
                ' Header VAT may not exceed the header base amount; for example, a base of 100
                ' with VAT of 120 is refused here.
                errorMessage = "Invalid Document VAT Amount ( VAT > Base)"
                Return Nothing
            ElseIf IsNothing(documentoCb.GrandTotal) Then
                errorMessage = "Empty Document GrandTotal3D"
                Return Nothing
            ElseIf Not IsNumeric(documentoCb.GrandTotal) Then
                errorMessage = "Invalid Document GrandTotal3D"
                Return Nothing
            ElseIf documentoCb.GrandTotal < 0 Then
                errorMessage = "Invalid Document GrandTotal3D (<0)"
                Return Nothing
            End If

        End If

        ' The lines are keyed by String, but only the values are read here; the same dictionary
        ' object is what the method returns on success.
        Dim documentoLns As Dictionary(Of String, Brirobex.Model.DocumentoLnTable) = documentoCb.GetLines

        'invalid data
        If IsNothing(documentoLns) Then
            ' A Nothing result and an empty dictionary give different messages, so a caller can
            ' tell a failed load from a document with no lines.
            errorMessage = "Empty Document Body (error)"
            Return Nothing
        ElseIf documentoLns.Count = 0 Then
            errorMessage = "Empty Document Body (no lines)"
            Return Nothing
        End If

        'vat totals
        Dim IsentoIncidenceTotalSum As Decimal = 0
        ' All per-type accumulators start at zero and are Decimal. A VAT type with no lines on the
        ' document therefore adds nothing to the totals compared after the loop.
        Dim RedVATIncidenceTotalSum As Decimal = 0
        Dim RedVATTaxTotalSum As Decimal = 0
        Dim IntermediateVATIncidenceTotalSum As Decimal = 0
        Dim IntermediateVATTaxTotalSum As Decimal = 0
        Dim normalVATIncidenceTotalSum As Decimal = 0
        Dim normalVATTaxTotalSum As Decimal = 0
        Dim OutrasIncidenceTotalSum As Decimal = 0
        Dim OutrasVATTaxTotalSum As Decimal = 0
        Dim InsularVATIncidenceTotalSum As Decimal = 0
        Dim InsularVATTaxTotalSum As Decimal = 0

        Dim NotClassifiedVATIncidenceTotalSum As Decimal = 0
        Dim NotClassifiedVATTaxTotalSum As Decimal = 0
        Dim ExternVATIncidenceTotalSum As Decimal = 0
        Dim ExternVATTaxTotalSum As Decimal = 0
        Dim NotTaxableVATIncidenceTotalSum As Decimal = 0
        Dim SelfVATIncidenceTotalSum As Decimal = 0
        Dim SelfVATTaxTotalSum As Decimal = 0
        Dim IntraVATIncidenceTotalSum As Decimal = 0
        Dim IntraVATTaxTotalSum As Decimal = 0
        Dim ImportVATIncidenceTotalSum As Decimal = 0
        Dim ImportVATTaxTotalSum As Decimal = 0

        ' Empty means no line has set a region yet; the first priced line stores its VAT type
        ' region here.
        Dim documentoRegiao As String = String.Empty

        'check line(s) data
        For Each documentoLn As Model.DocumentoLnTable In documentoLns.Values

            'invalid data
            If IsNothing(documentoLn) Then
                ' Per-line checks apply to every document type, priced or not. The first failing
                ' line aborts the whole document, with no attempt to continue to later lines.
                errorMessage = "Empty Document Line"
                Return Nothing
            ElseIf IsNothing(documentoLn.EntityId) Then
                errorMessage = "Empty Document Line ID"
                Return Nothing
            ElseIf (documentoLn.EntityId.ToString.Trim.Length = 0) Then
                errorMessage = "Empty Document Line ID"
                Return Nothing
            ElseIf IsNothing(documentoLn.Linha) Then
                errorMessage = "Empty Document Line Number"
                Return Nothing
            ElseIf Not IsNumeric(documentoLn.Linha) Then
                errorMessage = "Invalid Document Line Number"
                Return Nothing
            ElseIf IsNothing(documentoLn.Quantidade) Then
                errorMessage = "Empty Document Line Quantity"
                Return Nothing
            ElseIf Not IsNumeric(documentoLn.Quantidade) Then
                errorMessage = "Invalid Document Line Quantity"
                Return Nothing
            ElseIf IsNothing(documentoLn.Descricao) Then
                errorMessage = "Empty Document Line Description"
                Return Nothing
            ElseIf (documentoLn.Descricao.ToString.Trim.Length = 0) Then
                errorMessage = "Empty Document Line Description"
                Return Nothing
            ElseIf (documentoLn.Descricao.ToString.Trim.Length > 200) Then
                ' Lengths are measured after Trim, so a 205-character description with 10
                ' surrounding spaces (195 trimmed) passes the 200 limit.
                errorMessage = "Document Line Description too large"
                Return Nothing
            ElseIf IsNothing(documentoLn.UMedida) Then
                errorMessage = "Empty Document Line Measure Unit"
                Return Nothing
            ElseIf (documentoLn.UMedida.Trim.Length = 0) Then
                errorMessage = "Empty Document Line Measure Unit"
                Return Nothing
            ElseIf (documentoLn.UMedida.Trim.Length > 20) Then
                ' Measure unit and calc mode share the same rule: not blank after Trim and at most
                ' 20 characters.
                errorMessage = "Document Line Measure Unit too large"
                Return Nothing
            ElseIf IsNothing(documentoLn.MdCalc) Then
                errorMessage = "Empty Document Line Calc Mode"
                Return Nothing
            ElseIf (documentoLn.MdCalc.Trim.Length = 0) Then
                errorMessage = "Empty Document Line Calc Mode"
                Return Nothing
            ElseIf (documentoLn.MdCalc.Trim.Length > 20) Then
                errorMessage = "Document Line Calc Mode too large"
                Return Nothing
            ElseIf (IsNothing(documentoLn.TpProd)) Then
                errorMessage = "Empty Document Line Type"
                Return Nothing
            ElseIf (documentoLn.TpProd.ToString.Trim.Length = 0) Then
                errorMessage = "Empty Document Line Type"
                Return Nothing
            ElseIf IsNothing(documentoLn.Cod_Prod) Then
                errorMessage = "Empty Document Line Product Code"
                Return Nothing
            ElseIf (documentoLn.Cod_Prod.ToString.Trim.Length = 0) Then
                errorMessage = "Empty Document Line Product Code"
                Return Nothing
            End If

            ' Only the existence of the product and a non-blank EntityId are checked for the
            ' product.
            Dim produtoTable As Model.ProdutosTable = documentoLn.GetProduto()

            'invalid data
            If IsNothing(produtoTable) Then
                errorMessage = "Empty Document Product"
                Return Nothing
            ElseIf IsNothing(produtoTable.EntityId()) Then
                errorMessage = "Empty Document Product ID"
                Return Nothing
            ElseIf produtoTable.EntityId.ToString.Trim.Length = 0 Then
                errorMessage = "Empty Document Product ID"
                Return Nothing
            End If

            If Model.DocumentoCbTable.TipoDocumentosPrecos.Contains(documentoCb.Tipo_Doc) Then

                If IsNothing(documentoLn.Taxa_Iva) Then
                    ' Everything from here to the end of the loop body applies only to types in
                    ' TipoDocumentosPrecos. The line rate must lie between 0 and 100 inclusive.
                    errorMessage = "Empty Document Line VAT Tax"
                    Return Nothing
                ElseIf Not IsNumeric(documentoLn.Taxa_Iva) Then
                    errorMessage = "Invalid Document Line VAT Tax"
                    Return Nothing
                ElseIf documentoLn.Taxa_Iva < 0 Or documentoLn.Taxa_Iva > 100 Then
                    errorMessage = "Invalid Document Line VAT Tax (0-100)"
                    Return Nothing
                End If


                ' Starts as String.Empty so the Trim test below works even when GetTipoIva3 leaves
                ' it untouched.
                Dim errorMessageGeral As String = String.Empty

                Dim tipoivaTable As Model.TiposIvaTable = documentoLn.GetTipoIva3(errorMessageGeral)

                If (errorMessageGeral.Trim().Length > 0) Then
                    ' Any non-blank message from GetTipoIva3 is passed through unchanged to the
                    ' caller, ahead of the VAT type checks below.
                    errorMessage = errorMessageGeral
                    Return Nothing
                End If

                'check VAT type entity
                If (IsNothing(tipoivaTable)) Then
                    errorMessage = "Empty Document Line VAT Type"
                    Return Nothing
                ElseIf (IsNothing(tipoivaTable.TaxCountryRegion)) Then
                    ' A VAT type must carry a region. Its EntityId is required only when the
                    ' region is PT, PT-AC or PT-MA, so types for other regions may have no ID.
                    errorMessage = "Empty Document Line VAT Type ID"
                    Return Nothing
                ElseIf (IsNothing(tipoivaTable.EntityId) And (tipoivaTable.TaxCountryRegion = "PT" Or tipoivaTable.TaxCountryRegion = "PT-AC" Or tipoivaTable.TaxCountryRegion = "PT-MA")) Then
                    errorMessage = "Empty Document Line VAT Type ID (PT, PT-AC, PT-MA)"
                    Return Nothing
                ElseIf IsNothing(tipoivaTable.Activo) Then
                    errorMessage = "Empty Document Line VAT Type State"
                    Return Nothing
                ElseIf Not tipoivaTable.Activo Then
                    errorMessage = "Document Line VAT Type State Inactive"
                    Return Nothing
                ElseIf IsNothing(tipoivaTable.Taxa) Then
                    errorMessage = "Empty VAT Type Tax"
                    Return Nothing
                ElseIf Not IsNumeric(tipoivaTable.Taxa) Then
                    errorMessage = "Invalid VAT Type Tax"
                    Return Nothing
                ElseIf tipoivaTable.Taxa < 0 Or tipoivaTable.Taxa > 100 Then
                    errorMessage = "Invalid VAT Type Tax (0-100)"
                    Return Nothing
                ElseIf IsNothing(tipoivaTable.Tipo) Then
                    errorMessage = "Empty VAT Type Type"
                    Return Nothing
                ElseIf tipoivaTable.Tipo.ToString.Trim().Length = 0 Then
                    errorMessage = "Empty VAT Type Type"
                    Return Nothing
                ElseIf Not {"RED", "INT", "NOR", "ISE", "OUT"}.Contains(tipoivaTable.Tipo) Then

                    ' Only the five codes RED, INT, NOR, ISE and OUT are accepted; the match is
                    ' exact, so a lowercase code fails. The later sums have a bucket for each of
                    ' these five.
                    errorMessage = "Invalid VAT Type Type"
                    Return Nothing

                ElseIf IsNothing(tipoivaTable.TaxCountryRegion) Then
                    errorMessage = "Empty VAT Type Region"
                    Return Nothing
                ElseIf tipoivaTable.TaxCountryRegion.ToString.Trim().Length = 0 Then
                    errorMessage = "Empty VAT Type Region"
                    Return Nothing
                ElseIf IsNothing(documentoLn.TaxCode) Then
                    errorMessage = "Empty Document Line VAT Type Type"
                    Return Nothing
                ElseIf documentoLn.TaxCode.ToString.Trim().Length = 0 Then
                    errorMessage = "Empty Document Line VAT Type Type"
                    Return Nothing
                ElseIf IsNothing(documentoLn.TaxCountryRegion) Then
                    errorMessage = "Empty Document VAT Type Region"
                    Return Nothing
                ElseIf documentoLn.TaxCountryRegion.ToString.Trim().Length = 0 Then
                    errorMessage = "Empty Document VAT Type Region"
                    Return Nothing
                ElseIf Not (documentoLn.TaxCode.Equals(tipoivaTable.Tipo)) Then
                    ' The line's own TaxCode and TaxCountryRegion must equal the VAT type's Tipo
                    ' and region exactly. Together with the region check below, this ties every
                    ' line to one region and one of the five codes.
                    errorMessage = "Document VAT Type Different From TipoIva Type"
                    Return Nothing
                ElseIf Not (documentoLn.TaxCountryRegion.Equals(tipoivaTable.TaxCountryRegion)) Then
                    errorMessage = "Document VAT Type Region Different From TipoIva Type Region"
                    Return Nothing
                End If

                If (documentoLn.Taxa_Iva = 0) Then
                    If (IsNothing(documentoLn.RIsencao)) Then
                        ' A zero line rate requires both an exemption reason and an exemption
                        ' code. Non-zero rates skip this block entirely.
                        errorMessage = "Empty VAT Exemption"
                        Return Nothing
                    ElseIf (documentoLn.RIsencao.Trim().Length = 0) Then
                        errorMessage = "Empty VAT Exemption"
                        Return Nothing
                    ElseIf (IsNothing(documentoLn.RIsencaoCode)) Then
                        errorMessage = "Empty VAT Exemption Code"
                        Return Nothing
                    ElseIf (documentoLn.RIsencaoCode.Trim().Length = 0 Or documentoLn.RIsencaoCode.Trim() = "M17") Then
                        ' A code of M17 after trimming is refused with the same message as a blank
                        ' code.
                        errorMessage = "Empty VAT Exemption Code"
                        Return Nothing
                    End If

                    ' The exemption record found through the line must exist and have both
                    ' EntityId and EntityId2 non-blank.
                    Dim isencaoTable As Model.IsencoesIvaTable = documentoLn.GetIsencaoIva()

                    'invalid data
                    If IsNothing(isencaoTable) Then
                        errorMessage = "Empty VAT Exemption"
                        Return Nothing
                    ElseIf IsNothing(isencaoTable.EntityId) Then
                        errorMessage = "Empty VAT Exemption ID"
                        Return Nothing
                    ElseIf (isencaoTable.EntityId.ToString.Trim.Length = 0) Then
                        errorMessage = "Empty VAT Exemption ID"
                        Return Nothing
                    ElseIf (IsNothing(isencaoTable.EntityId2)) Then
                        errorMessage = "Empty VAT Exemption Code"
                        Return Nothing
                    ElseIf (isencaoTable.EntityId2.ToString.Trim.Length = 0) Then
                        errorMessage = "Empty VAT Exemption Code"
                        Return Nothing
                    End If
                End If

                If (IsNothing(documentoLn.Preco_M2)) Then
                    ' Each of the four price fields must be present, numeric and not negative,
                    ' checked one field at a time in this order.
                    errorMessage = "Empty Square Meter Price"
                    Return Nothing
                ElseIf (Not IsNumeric(documentoLn.Preco_M2)) Then
                    errorMessage = "Invalid Square Meter Price"
                    Return Nothing
                ElseIf (documentoLn.Preco_M2 < 0) Then
                    errorMessage = "Invalid Square Meter Price (<0)"
                    Return Nothing
                End If

                If (IsNothing(documentoLn.Preco_Unit)) Then
                    errorMessage = "Empty Unit Price"
                    Return Nothing
                ElseIf (Not IsNumeric(documentoLn.Preco_Unit)) Then
                    errorMessage = "Invalid Unit Price"
                    Return Nothing
                ElseIf (documentoLn.Preco_Unit < 0) Then
                    errorMessage = "Invalid Unit Price (<0)"
                    Return Nothing
                End If

                If (IsNothing(documentoLn.PrecoBase)) Then
                    errorMessage = "Empty Base Price"
                    Return Nothing
                ElseIf (Not IsNumeric(documentoLn.PrecoBase)) Then
                    errorMessage = "Invalid Base Price"
                    Return Nothing
                ElseIf (documentoLn.PrecoBase < 0) Then
                    errorMessage = "Invalid Base Price (<0)"
                    Return Nothing
                End If

                If (IsNothing(documentoLn.Preco_Total)) Then
                    errorMessage = "Empty Total Price"
                    Return Nothing
                ElseIf (Not IsNumeric(documentoLn.Preco_Total)) Then
                    errorMessage = "Invalid Total Price"
                    Return Nothing
                ElseIf (documentoLn.Preco_Total < 0) Then
                    errorMessage = "Invalid Total Price (<0)"
                    Return Nothing
                End If

                If (IsNothing(documentoLn.Valor_Iva)) Then
                    errorMessage = "Empty Vat Amount"
                    Return Nothing
                ElseIf (Not IsNumeric(documentoLn.Valor_Iva)) Then
                    errorMessage = "Invalid Vat Amount"
                    Return Nothing
                ElseIf (documentoLn.Valor_Iva < 0) Then
                    errorMessage = "Invalid Vat Amount (<0)"
                    Return Nothing
                ElseIf (documentoLn.Valor_Iva > documentoLn.Preco_Total) Then
                    ' Line VAT may not exceed the line total; with Preco_Total 50, a Valor_Iva of
                    ' 60 is refused.
                    errorMessage = "Invalid Vat Amount ( > Base Price)"
                    Return Nothing
                End If

                'check REGION for all lines is same
                If (documentoRegiao = String.Empty) Then
                    ' The region is taken from the VAT type, not from the line. For example, a
                    ' first line in PT followed by a line in PT-MA fails with the multiple-region
                    ' message.
                    documentoRegiao = tipoivaTable.TaxCountryRegion
                ElseIf (documentoRegiao <> tipoivaTable.TaxCountryRegion) Then
                    errorMessage = "Multiple TaxCountryRegion not Allowed"
                    Return Nothing
                End If

                'get VAT tax
                Dim VATTax As Decimal = documentoLn.Preco_Total * (documentoLn.Taxa_Iva / 100)

                'check difference on MONEY ROUND
                If (Math.Abs(VATTax - documentoLn.Valor_Iva.Value) > 1.0) Then
                    ' VATTax is recomputed from the total and the rate and must match the stored
                    ' Valor_Iva within 1.0. For example, Preco_Total 100 at Taxa_Iva 23 gives
                    ' 23.00, so a stored 22.50 passes and 24.10 fails. The recomputed value, not
                    ' Valor_Iva, is what goes into the sums below.
                    errorMessage = "IVA Round Errors"
                    Return Nothing
                End If

                'totals
                If (tipoivaTable.Tipo = "ISE") Then
                    ' ISE, RED, INT, NOR and OUT add to the sums. Exempt lines add base only,
                    ' with no tax.
                    IsentoIncidenceTotalSum += documentoLn.Preco_Total
                ElseIf (tipoivaTable.Tipo = "RED") Then
                    ' RED, INT, NOR and OUT lines each add their total to the type's base sum and
                    ' VATTax to the type's tax sum.
                    RedVATIncidenceTotalSum += documentoLn.Preco_Total
                    RedVATTaxTotalSum += VATTax
                ElseIf (tipoivaTable.Tipo = "INT") Then
                    IntermediateVATIncidenceTotalSum += documentoLn.Preco_Total
                    IntermediateVATTaxTotalSum += VATTax
                ElseIf (tipoivaTable.Tipo = "NOR") Then
                    normalVATIncidenceTotalSum += documentoLn.Preco_Total
                    normalVATTaxTotalSum += VATTax
                ElseIf (tipoivaTable.Tipo = "OUT") Then
                    OutrasIncidenceTotalSum += documentoLn.Preco_Total
                    OutrasVATTaxTotalSum += VATTax
                End If

            End If

        Next

        ' Header comparisons run only for types in TipoDocumentosPrecos. Other types return their
        ' lines after the per-line checks alone.
        If (Model.DocumentoCbTable.TipoDocumentosPrecos.Contains(documentoCb.Tipo_Doc)) Then

            'sum all line totals
            Dim linesBaseSum As Decimal = IsentoIncidenceTotalSum + RedVATIncidenceTotalSum + IntermediateVATIncidenceTotalSum + normalVATIncidenceTotalSum _
                                        + OutrasIncidenceTotalSum + InsularVATIncidenceTotalSum _
                                        + NotClassifiedVATIncidenceTotalSum _
                                        + ExternVATIncidenceTotalSum _
                                        + NotTaxableVATIncidenceTotalSum _
                                        + SelfVATIncidenceTotalSum _
                                        + IntraVATIncidenceTotalSum _
                                        + ImportVATIncidenceTotalSum
            Dim linesVATSum As Decimal = RedVATTaxTotalSum + IntermediateVATTaxTotalSum _
                                        + normalVATTaxTotalSum + OutrasVATTaxTotalSum _
                                        + InsularVATTaxTotalSum _
                                        + NotClassifiedVATTaxTotalSum _
                                        + ExternVATTaxTotalSum _
                                        + SelfVATTaxTotalSum _
                                        + IntraVATTaxTotalSum _
                                        + ImportVATTaxTotalSum
            ' The expected grand total is the summed bases plus the summed recomputed VAT, so
            ' exempt lines raise it by their base only.
            Dim linesTotalSum As Decimal = linesBaseSum + linesVATSum

            ' Both sides are rounded to whole units, with halves rounded away from zero, before
            ' comparing, and a difference of up to 1 is allowed. For example, 1000.5 rounds to
            ' 1001 and 1001.5 rounds to 1002, a difference of 1 that passes. A line sum of 1000.49
            ' (1000) against 1001.5 (1002) differs by 2 and fails.
            If (Math.Abs(Math.Round(linesBaseSum, 0, MidpointRounding.AwayFromZero) - Math.Round(documentoCb.Valor_Base.Value, 0, MidpointRounding.AwayFromZero)) > 1) Then
                errorMessage = "Invalid Base Amount Sum (linesBaseSum <> Document Base Amount)"
                Return Nothing
            End If

            ' The same rounding and tolerance apply to VAT. Because each line's VATTax may already
            ' differ from its stored VAT by up to 1.0, the header check keeps those line-level
            ' differences from adding up unnoticed.
            If (Math.Abs(Math.Round(linesVATSum, 0, MidpointRounding.AwayFromZero) - Math.Round(documentoCb.ValorIva.Value, 0, MidpointRounding.AwayFromZero)) > 1) Then
                errorMessage = "Invalid VAT Amount Sum (linesVATSum <> Document VAT Amount)"
                Return Nothing
            End If

            ' The grand total is compared last, so a document failing on base or VAT reports that
            ' message instead.
            If (Math.Abs(Math.Round(linesTotalSum, 0, MidpointRounding.AwayFromZero) - Math.Round(documentoCb.GrandTotal.Value, 0, MidpointRounding.AwayFromZero)) > 1) Then
                errorMessage = "Invalid GrandTotal Amount Sum (linesTotalSum <> Document GrandTotal3D Amount)"
                Return Nothing
            End If

        End If


        ' Reached only after every check has passed; the dictionary is returned as GetLines
        ' produced it.
        Return documentoLns


    End Function

#End Region

End Class
