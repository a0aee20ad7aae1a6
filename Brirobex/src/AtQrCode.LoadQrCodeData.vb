Imports Brirobex.Model

Partial Public Class AtQrCode
    ''' <summary>
    ''' Returns True and publishes the built fields on success. On failure it returns False with a
    ''' reason in errorMessage, and _data and _isValid are not touched by this call.
    ''' </summary>
    Private Function _loadAtQrCodeData(ByRef errorMessage As String) As Boolean
        Dim data As New AtQrCodeData

        Dim i1SumNotNormal As Decimal = 0
        Dim i2SumNotNormal As Decimal = 0
        Dim i4SumNotNormal As Decimal = 0

        Dim i5SumSupported As Decimal = 0
        Dim i6SumSupported As Decimal = 0
        Dim i7SumSupported As Decimal = 0
        Dim i8SumSupported As Decimal = 0

        Dim j2SumReverseCharges As Decimal = 0
        Dim j3SumReverseCharges As Decimal = 0
        Dim j4SumReverseCharges As Decimal = 0

        Dim j5SumReverseStamps As Decimal = 0
        Dim j6SumReverseStamps As Decimal = 0
        Dim j7SumReverseStamps As Decimal = 0
        Dim j8SumReverseStamps As Decimal = 0

        Dim k2SumNotTaxable As Decimal = 0
        Dim k3SumNotTaxable As Decimal = 0
        Dim k4SumNotTaxable As Decimal = 0

        Dim k5SumOutOfScope As Decimal = 0
        Dim k6SumOutOfScope As Decimal = 0
        Dim k7SumOutOfScope As Decimal = 0
        Dim k8SumOutOfScope As Decimal = 0


        '1
        If Not IsNothing(_empresa.TaxRegistrationNumber) Then
            data.A = _empresa.TaxRegistrationNumber
        Else
            data.A = String.Empty
        End If

        '2

        If Not IsNothing(_cliente) Then
            If Not IsNothing(_cliente.NIF) Then
                data.B = _cliente.NIF
            Else
                data.B = String.Empty
            End If

        ElseIf Not IsNothing(_fornecedor) Then
            If Not IsNothing(_fornecedor.NIF) Then
                data.B = _fornecedor.NIF
            Else
                data.B = String.Empty
            End If
        End If

        '3
        If Not IsNothing(_pais.Abrv) Then
            data.C = _pais.Abrv
        Else
            data.C = String.Empty
        End If

        '4
        If Not IsNothing(_documentoCb) Then
            ' Maps the numeric document type to a two-letter code, with several types sharing a
            ' code (1 and 33 both give "FT"); any type not listed gives an empty D, which the
            ' required-field check below may reject.
            Select Case _documentoCb.Tipo_Doc
                Case 1
                    data.D = "FT"
                Case 33
                    data.D = "FT"
                Case 13
                    data.D = "FS"
                Case 10
                    data.D = "ND"
                Case 11
                    data.D = "NC"
                Case 34
                    data.D = "NC"
                Case 7
                    data.D = "GR"
                Case 8
                    data.D = "GT"
                Case 20
                    data.D = "GD"
                Case 19
                    data.D = "GD"
                Case 15
                    data.D = "GA"
                Case 12
                    data.D = "OR"
                Case 3
                    data.D = "NE"
                Case 4
                    data.D = "NE"
                Case 9
                    data.D = "FO"
                Case Else
                    data.D = String.Empty
            End Select
        ElseIf Not IsNothing(_pagamentoAutoCliCb) Then
            data.D = "RG"
        End If

        '5
        If Not IsNothing(_documentoCb) Then
            If Not IsNothing(_documentoCb.InvoiceStatus) Then
                data.E = _documentoCb.InvoiceStatus
            Else
                data.E = String.Empty
            End If
        ElseIf Not IsNothing(_pagamentoAutoCliCb) Then
            If Not IsNothing(_pagamentoAutoCliCb.PaymentStatus) Then
                data.E = _pagamentoAutoCliCb.PaymentStatus
            Else
                data.E = String.Empty
            End If
        End If

        '6
        If Not IsNothing(_documentoCb) Then
            If Not IsNothing(_documentoCb.DataEmissao) Then
                ' Formats the issue date as "yyyyMMdd", a four-digit year followed by a two-digit
                ' month and day, with no separators.
                data.F = _documentoCb.DataEmissao.Value.ToString("yyyyMMdd")
            Else
                data.F = String.Empty
            End If
        ElseIf Not IsNothing(_pagamentoAutoCliCb) Then
            If Not IsNothing(_pagamentoAutoCliCb.Data_Emissao) Then
                data.F = _pagamentoAutoCliCb.Data_Emissao.Value.ToString("yyyyMMdd")
            Else
                data.F = String.Empty
            End If
        End If

        '7
        If Not IsNothing(_documentoCb) Then
            If Not IsNothing(_documentoCb.Codigo) Then
                data.G = _documentoCb.Codigo
            Else
                data.G = String.Empty
            End If
        ElseIf Not IsNothing(_pagamentoAutoCliCb) Then
            If Not IsNothing(_pagamentoAutoCliCb.Codigo) Then
                data.G = _pagamentoAutoCliCb.Codigo
            Else
                data.G = String.Empty
            End If
        End If

        '8
        If Not IsNothing(_documentoCb) Then
            ' A missing or blank ATCUD is written as the literal "0" rather than left empty.
            If String.IsNullOrWhiteSpace(_documentoCb.ATCUD) Then
                data.H = "0"
            Else
                data.H = _documentoCb.ATCUD
            End If
        ElseIf Not IsNothing(_pagamentoAutoCliCb) Then
            If String.IsNullOrWhiteSpace(_pagamentoAutoCliCb.ATCUD) Then
                data.H = "0"
            Else
                data.H = _pagamentoAutoCliCb.ATCUD
            End If
        End If

        'I1 - I8
        Dim allMainTaxCountryRegion As New List(Of String)
        Dim hasTaxCodeISE As Object = False
        Dim hasTaxCodeRED As Object = False
        Dim hasTaxCodeINT As Object = False
        Dim hasTaxCodeNS As Object = False

        If Not IsNothing(_documentoCb) Then
            ' Only document types listed in TipoDocumentosPrecos have their lines summed; other
            ' types fall to the I1 = "0" branch below.
            If Model.DocumentoCbTable.TipoDocumentosPrecos.Contains(_documentoCb.Tipo_Doc) Then
                For Each linha As DocumentoLnTable In _documentoLns.Values
                    allMainTaxCountryRegion.Add(linha.TaxCountryRegion)
                    Dim precoTotal = linha.Preco_Total
                    ' Taxa_Iva holds a percentage, so 23 becomes 0.23 here.
                    Dim taxaIva = linha.Taxa_Iva / 100
                    Dim valorIvaCalculado As Decimal = precoTotal * taxaIva
                    Dim valorIva = linha.Valor_Iva
                    ' Rejects a line whose stored VAT differs from base × rate by more than 1.
                    ' With Preco_Total 100 at rate 23, the computed VAT is 23, so a stored 23.40
                    ' passes and 24.50 fails. A Nothing Valor_Iva makes the difference Nothing,
                    ' which GetValueOrDefault turns into 0, so that line passes.
                    If Math.Abs((valorIvaCalculado - valorIva).GetValueOrDefault) > 1.0 Then
                        errorMessage = "IVA Round Errors"
                        Return False
                    End If
                    ' Routes each line by TaxCode: ISE adds base only, while RED, INT and any
                    ' other code add both base and the computed VAT to their own pair of
                    ' accumulators.
                    If linha.TaxCode = "ISE" Then
                        i1SumNotNormal += linha.Preco_Total
                        hasTaxCodeISE = True
                    ElseIf linha.TaxCode = "RED" Then
                        i2SumNotNormal += linha.Preco_Total
                        i4SumNotNormal += valorIvaCalculado
                        hasTaxCodeRED = True
                    ElseIf linha.TaxCode = "INT" Then
                        i5SumSupported += linha.Preco_Total
                        i6SumSupported += valorIvaCalculado
                        hasTaxCodeINT = True
                    Else
                        i7SumSupported += linha.Preco_Total
                        i8SumSupported += valorIvaCalculado
                        hasTaxCodeNS = True
                    End If
                Next
            End If
        ElseIf Not IsNothing(_pagamentoAutoCliCb) Then
            ' Payment lines carry precomputed QR amounts. A nonzero QRCode_I2, I3, I5 or I7 adds
            ' that line's amounts to i1, i2/i4, i5/i6 or i7/i8 respectively and sets the matching
            ' flag.
            For Each linha As PagamentoAutoCliLnTable In _pagamentoAutoCliLns.Values
                allMainTaxCountryRegion.Add(linha.QRCode_I1)
                If (linha.QRCode_I2 <> 0) Then
                    i1SumNotNormal += linha.QRCode_I2
                    hasTaxCodeISE = True
                End If
                If (linha.QRCode_I3 <> 0) Then
                    i2SumNotNormal += linha.QRCode_I3
                    i4SumNotNormal += linha.QRCode_I4
                    hasTaxCodeRED = True
                End If
                If (linha.QRCode_I5 <> 0) Then
                    i5SumSupported += linha.QRCode_I5
                    i6SumSupported += linha.QRCode_I6
                    hasTaxCodeINT = True
                End If
                If (linha.QRCode_I7 <> 0) Then
                    i7SumSupported += linha.QRCode_I7
                    i8SumSupported += linha.QRCode_I8
                    hasTaxCodeNS = True
                End If
            Next
        End If

        ' Both operands are always evaluated, and If() supplies type 0 when there is no document
        ' so that Tipo_Doc is not read on Nothing.
        If Not IsNothing(_pagamentoAutoCliCb) Or Model.DocumentoCbTable.TipoDocumentosPrecos.Contains(If(IsNothing(_documentoCb), 0, _documentoCb.Tipo_Doc)) Then
            'I1
            If allMainTaxCountryRegion.Count > 0 Then
                data.I1 = allMainTaxCountryRegion.FirstOrDefault
            Else
                data.I1 = String.Empty
                _errorMessage = "Missing or too many Main Tax Country Region"
                Return False
            End If

            'I2
            If (i1SumNotNormal = 0) And ((data.I1 = String.Empty) Or (data.I1 = "0")) And (Not hasTaxCodeISE) Then
                data.I2 = String.Empty
            Else
                data.I2 = Math.Round(i1SumNotNormal, 2, MidpointRounding.AwayFromZero).ToString.Replace(",", ".")
            End If

            'I3
            If (i2SumNotNormal = 0) And ((data.I1 = String.Empty) Or (data.I1 = "0")) And (Not hasTaxCodeRED) Then
                data.I3 = String.Empty
            Else
                data.I3 = Math.Round(i2SumNotNormal, 2, MidpointRounding.AwayFromZero).ToString.Replace(",", ".")
            End If

            'I4
            If (i4SumNotNormal = 0) And ((data.I1 = String.Empty) Or (data.I1 = "0")) And (Not hasTaxCodeRED) Then
                data.I4 = String.Empty
            Else
                data.I4 = Math.Round(i4SumNotNormal, 2, MidpointRounding.AwayFromZero).ToString.Replace(",", ".")
            End If

            'I5
            If (i5SumSupported = 0) And ((data.I1 = String.Empty) Or (data.I1 = "0")) And (Not hasTaxCodeINT) Then
                data.I5 = String.Empty
            Else
                data.I5 = Math.Round(i5SumSupported, 2, MidpointRounding.AwayFromZero).ToString.Replace(",", ".")
            End If

            'I6
            If (i6SumSupported = 0) And ((data.I1 = String.Empty) Or (data.I1 = "0")) And (Not hasTaxCodeINT) Then
                data.I6 = String.Empty
            Else
                data.I6 = Math.Round(i6SumSupported, 2, MidpointRounding.AwayFromZero).ToString.Replace(",", ".")
            End If

            'I7
            If (i7SumSupported = 0) And ((data.I1 = String.Empty) Or (data.I1 = "0")) And (Not hasTaxCodeNS) Then
                data.I7 = String.Empty
            Else
                data.I7 = Math.Round(i7SumSupported, 2, MidpointRounding.AwayFromZero).ToString.Replace(",", ".")
            End If

            'I8
            If (i8SumSupported = 0) And ((data.I1 = String.Empty) Or (data.I1 = "0")) And (Not hasTaxCodeNS) Then
                data.I8 = String.Empty
            Else
                data.I8 = Math.Round(i8SumSupported, 2, MidpointRounding.AwayFromZero).ToString.Replace(",", ".")
            End If
        Else
            data.I1 = "0"
            data.I2 = String.Empty
            data.I3 = String.Empty
            data.I4 = String.Empty
            data.I5 = String.Empty
            data.I6 = String.Empty
            data.I7 = String.Empty
            data.I8 = String.Empty
        End If

        'J1 - J8
        data.J1 = String.Empty
        data.J2 = String.Empty
        data.J3 = String.Empty
        data.J4 = String.Empty
        data.J5 = String.Empty
        data.J6 = String.Empty
        data.J7 = String.Empty
        data.J8 = String.Empty

        'K1 - K8
        data.K1 = String.Empty
        data.K2 = String.Empty
        data.K3 = String.Empty
        data.K4 = String.Empty
        data.K5 = String.Empty
        data.K6 = String.Empty
        data.K7 = String.Empty
        data.K8 = String.Empty

        'L
        data.L = String.Empty

        'M
        data.M = String.Empty

        ' The document branch reads N, O and P from the header totals; the payment branch derives
        ' N from the line VAT sums instead.
        If Not IsNothing(_documentoCb) Then
            If Model.DocumentoCbTable.TipoDocumentosPrecos.Contains(_documentoCb.Tipo_Doc) Then
                'N
                Dim valorIva As String
                If Not IsNothing(_documentoCb.ValorIva) Then
                    valorIva = Math.Round((_documentoCb.ValorIva).GetValueOrDefault, 2, MidpointRounding.AwayFromZero).ToString.Replace(",", ".")
                Else
                    valorIva = String.Empty
                End If
                data.N = valorIva

                'O
                Dim total As String
                If Not IsNothing(_documentoCb.Total_Sem_Retencao) Then
                    total = Math.Round((_documentoCb.Total_Sem_Retencao).GetValueOrDefault, 2, MidpointRounding.AwayFromZero).ToString.Replace(",", ".")
                Else
                    total = String.Empty
                End If
                data.O = total

                'P
                Dim retencao As String
                ' P is filled only for a non-null, nonzero retention; zero retention leaves it
                ' empty.
                If Not IsNothing(_documentoCb.Valor_Retencao) AndAlso Not _documentoCb.Valor_Retencao = 0 Then
                    retencao = Math.Round(_documentoCb.Valor_Retencao, 2, MidpointRounding.AwayFromZero).ToString.Replace(",", ".")
                Else
                    retencao = String.Empty
                End If
                data.P = retencao
            Else
                ' Documents without priced lines still report zero VAT and total, as "0.00".
                data.N = "0.00"
                data.O = "0.00"
                data.P = String.Empty
            End If

            'Q
            data.Q = _documentoCb.Hash.Substring(0, 1) & _documentoCb.Hash.Substring(10, 1) & _documentoCb.Hash.Substring(20, 1) & _documentoCb.Hash.Substring(30, 1)
        ElseIf Not IsNothing(_pagamentoAutoCliCb) Then
            'N
            data.N = Math.Round(i4SumNotNormal + i6SumSupported + i8SumSupported, 2, MidpointRounding.AwayFromZero).ToString.Replace(",", ".")

            'O
            Dim total As String
            If Not IsNothing(_pagamentoAutoCliCb.GrandTotal) Then
                total = Math.Round(_pagamentoAutoCliCb.GrandTotal, 2, MidpointRounding.AwayFromZero).ToString.Replace(",", ".")
            Else
                total = String.Empty
            End If
            data.O = total

            'P
            data.P = String.Empty

            'Q
            data.Q = "0"
        End If

        'R
        data.R = "666"

        'S
        data.S = String.Empty

        'After loads validate QR creation conditions
        Dim linesBaseSum As Decimal = i1SumNotNormal + i2SumNotNormal + i5SumSupported + i7SumSupported + j2SumReverseCharges + j3SumReverseCharges + j5SumReverseStamps + j7SumReverseStamps + k2SumNotTaxable + k3SumNotTaxable + k5SumOutOfScope + k7SumOutOfScope
        Dim linesVatSum As Decimal = i4SumNotNormal + i6SumSupported + i8SumSupported + j4SumReverseCharges + j6SumReverseStamps + j8SumReverseStamps + k4SumNotTaxable + k6SumOutOfScope + k8SumOutOfScope
        Dim linesTotalSum As Decimal = linesBaseSum + linesVatSum

        If Not IsNothing(_documentoCb) Then
            If Model.DocumentoCbTable.TipoDocumentosPrecos.Contains(_documentoCb.Tipo_Doc) Then

                If Math.Abs(Math.Round(linesBaseSum, 0, MidpointRounding.AwayFromZero) - Math.Round((_documentoCb.Valor_Base).GetValueOrDefault, 0, MidpointRounding.AwayFromZero)) > 1 Then
                    errorMessage = "Invalid Base Amount Sum (linesBaseSum <> Document Base Amount)"
                    Return False
                End If

                If Math.Abs(Math.Round(linesVatSum, 0, MidpointRounding.AwayFromZero) - Math.Round((_documentoCb.ValorIva).GetValueOrDefault, 0, MidpointRounding.AwayFromZero)) > 1 Then
                    errorMessage = "Invalid VAT Amount Sum (linesVATSum <> Document VAT Amount)"
                    Return False
                End If

                ' Missing header totals count as 0 through GetValueOrDefault.
                If Math.Abs(Math.Round(linesTotalSum, 0, MidpointRounding.AwayFromZero) - Math.Round((_documentoCb.GrandTotal).GetValueOrDefault, 0, MidpointRounding.AwayFromZero)) > 1 Then
                    errorMessage = "Invalid GrandTotal Amount Sum (linesTotalSum <> Document GrandTotal3D Amount)"
                    Return False
                End If
            End If
        ElseIf Not IsNothing(_pagamentoAutoCliCb) Then
            ' For payments, the line total adjusted by Credito minus CreditoAnterior must match
            ' GrandTotal within the same whole-unit tolerance.
            If Math.Abs(Math.Round(linesTotalSum + _pagamentoAutoCliCb.Credito - _pagamentoAutoCliCb.CreditoAnterior, 0, MidpointRounding.AwayFromZero) - Math.Round(_pagamentoAutoCliCb.GrandTotal, 0, MidpointRounding.AwayFromZero)) > 1 Then
                errorMessage = "Invalid GrandTotal Amount Sum (linesTotalSum <> Document GrandTotal3D Amount)"
                Return False
            End If
        End If

        'Check field data sizes
        For Each dataSize In _dataValidation.DataSizes
            Dim value As String = Nothing
            Try
                value = CallByName(data, dataSize.Key, CallType.Get)
            Catch ex As Exception
                errorMessage = "Error checking for data size (" & dataSize.Key & ")"
                Return False
            End Try

            If Not IsNothing(value) Then
                ' Length is measured after trimming, so leading and trailing spaces do not count
                ' against the limit; a Nothing value is never too long.
                If value.Trim.Length > dataSize.Value Then
                    errorMessage = "data size too long (" & dataSize.Key & ")"
                    Return False
                End If
            End If
        Next

        'Check required fields
        For Each field In _dataValidation.DataRequired
            Dim value As String = Nothing
            Try
                value = CallByName(data, field, CallType.Get)
            Catch ex As Exception
                errorMessage = "Error checking for data missing (" & field & ")"
                Return False
            End Try

            If IsNothing(value) Then
                errorMessage = "data missing (" & field & ")"
                Return False
            Else
                If value.Trim.Length = 0 Then
                    errorMessage = "Required data missing (" & field & ")"
                    Return False
                End If
            End If
        Next

        ' Reached only after every check has passed, so _data never holds a partly validated set.
        _data = data
        _isValid = True

        Return True
    End Function

End Class
