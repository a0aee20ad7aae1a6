' Finds, deletes and updates stock note headers that are tied to a sales or stock document. Two
' lookups search live headers by document type and by the source document's id: one needs exactly
' one match, and the other falls back to a fresh, unsaved entity. DeleteDocument soft-deletes this
' header and its lines, and reverses their effect on product stock. For outgoing notes it also
' gives quantities back to the origin entry lines. UpdateFromDocument follows export links from a
' document's lines to stock lines, writes origin data onto them and collects their headers.
' Failures set the ByRef exception and return Nothing, while False means stock balances forbid the
' change.
Imports Brirobex.Utils

Namespace Model
Partial Public Class StockHeaderTable
    Inherits AbstractEntity

#Region "Database relations"

    ''' <summary>
    '''     Returns a valid <see cref="StockHeaderTable"/> Entity from a given <see cref="DocumentoCbTable" /> Entity.
    ''' </summary>
    ''' <returns><see cref="StockHeaderTable"/></returns>
    Public Function LoadNSSFromDocument(ByVal documentoCb As DocumentoCbTable) As StockHeaderTable

        ' VB's Or evaluates every operand, so documentoCb must not be Nothing, and the search is
        ' refused while this calling entity is itself marked deleted.
        If Me.EntityIsDeleted() Or
           IsNothing(documentoCb.EntityId) Or
           IsNothing(documentoCb.EntityId2) Then
            Return Nothing
        End If

        ' Confirm given Document is valid:
        If documentoCb.EntityId2.ToString.Trim.Length = 0 Or
           documentoCb.EntityId < 1 Then
            ' A blank code or an id below 1 means the document has no usable identity, so there is
            ' nothing to search by.
            Return Nothing
        End If

        ' Construct Entity Context:
        Dim _stockContext As New EntityContext(Of StockHeaderTable)(
            ModelContext,
            New StockHeaderTable(ModelContext)
        )

        ' Build search condition:
        Dim _conditions As New Dictionary(Of String, Object)
        ' Only live stock headers match: active, neither deleted nor archived, of the outgoing
        ' note type, and created from this document's id.
        _conditions.Add("IsActive", True)
        _conditions.Add("IsDeleted", False)
        _conditions.Add("IsArchived", False)
        _conditions.Add("DocTypeID", DocumentoCbTable.TipoDocumento.NotaSaidaStock)
        _conditions.Add("FromDocID", documentoCb.EntityId)

        ' Load from database:
        Dim _documentsCb As Dictionary(Of String, StockHeaderTable) = _stockContext.List(_conditions)

        ' Assert Entity retrieved:
        If IsNothing(_documentsCb) Then
            Return Nothing
        End If

        ' Check if Entity is unique:
        If Not _documentsCb.Count = 1 Then
            ' Both zero and several matches return Nothing, so callers cannot tell a missing note
            ' from an ambiguous one.
            Return Nothing
        End If

        ' With exactly one entry, First is that single header.
        Return _documentsCb.First.Value
    End Function

    ''' <summary>
    '''     Returns a valid <see cref="StockHeaderTable"/> Entity from a given <see cref="DocumentoCbTable" /> Entity.
    ''' </summary>
    ''' <returns><see cref="StockHeaderTable"/></returns>
    Public Function LoadNRSFromDocument(ByVal documentoCb As DocumentoCbTable) As StockHeaderTable

        If Me.EntityIsDeleted() Or
           IsNothing(documentoCb.EntityId) Or
           IsNothing(documentoCb.EntityId2) Then
            Return Nothing
        End If

        ' Confirm given Document is valid:
        If documentoCb.EntityId2.ToString.Trim.Length = 0 Or
           documentoCb.EntityId < 1 Then
            Return Nothing
        End If

        ' Construct Entity Context:
        Dim _stockContext As New EntityContext(Of StockHeaderTable)(
            ModelContext,
            New StockHeaderTable(ModelContext)
        )

        ' Build search condition:
        Dim _conditions As New Dictionary(Of String, Object)
        _conditions.Add("IsActive", True)
        _conditions.Add("IsDeleted", False)
        _conditions.Add("IsArchived", False)
        _conditions.Add("DocTypeID", DocumentoCbTable.TipoDocumento.NotaRequisicaoStock)
        _conditions.Add("FromDocID", documentoCb.EntityId)

        ' Load from database:
        Dim _documentsCb As Dictionary(Of String, StockHeaderTable) = _stockContext.List(_conditions)

        ' Assert Entity retrieved:
        If IsNothing(_documentsCb) Then
            Return Nothing
        End If

        ' Return a new Entity if none found:
        If _documentsCb.Count = 0 Then
            ' No match is not an error here: an initialized but unsaved header is returned, so
            ' callers must check whether it was loaded before using it as existing data.
            Dim _stockHeader As New StockHeaderTable(ModelContext)

            _stockHeader.Init()

            Return _stockHeader
        End If

        ' Unlike the outgoing lookup, several matches are accepted and the first in dictionary
        ' order is returned.
        Return _documentsCb.First.Value
    End Function

    ''' <summary>
    ''' Soft-deletes this stock note and reverses its stock effects. It returns True on success,
    ''' False when balances forbid the reversal, and Nothing on technical failure.
    ''' </summary>
    Public Function DeleteDocument(ByVal username As String,
                                    ByRef exception As Exception) As Nullable(Of Boolean)

        ' The header must carry an id and a database load and must not already be deleted; this
        ' guard returns Nothing without setting exception.
        If IsNothing(Me.EntityId) Or
           IsNothing(Me.EntityLastDatabaseLoad) Or
           Me.EntityIsDeleted() Then
            Return Nothing
        End If

        ' One server timestamp is reused for every update and delete stamp written below.
        Dim _datetime As DateTime? = Me.GetDate()

        If IsNothing(_datetime) Then
            exception = New Exception("Erro ao obter data do servidor.")
            Return Nothing
        End If

        ' Get lines from exported StockHeaderTable:
        Dim _linesStockBody As Dictionary(Of String, StockBodyTable) = Me.GetLines()

        If IsNothing(_linesStockBody) Then
            exception = New Exception("Erro ao obter linhas da nota de stock.")
            Return Nothing
        End If

        ' For entry notes every line is checked before anything is changed. For example, a line
        ' with IQuantity 10 and OQuantity 3 has already had stock taken out of it, so the whole
        ' deletion is refused with False.
        If Me.DocTypeID = DocumentoCbTable.TipoDocumento.NotaEntradaStock Then

            For Each _lineStockBody In _linesStockBody.Values

                If IsNothing(_lineStockBody.OQuantity) Then
                    exception = New Exception("Erro ao obter saída de stock de linhas de Nota de Entrada de Stock.")
                    Return Nothing
                End If

                If _lineStockBody.OQuantity <> 0 Then
                    exception = New Exception("Erro ao anular nota de entrada de stock (já foi consumido stock)!")
                    Return False
                End If

            Next

        End If

        ' Each line is processed and saved in turn, so a refusal on a later line comes after
        ' earlier lines' Save calls have already run.
        For Each _lineStockBody In _linesStockBody.Values

            ' Delete line's product references (where necessary):
            If Me.DocTypeID = DocumentoCbTable.TipoDocumento.NotaSaidaStock Then

                ' On an outgoing note, a line's IID identifies the entry line its stock was drawn
                ' from, and that line is reloaded fresh from the database.
                Dim _i_stockBody As New StockBodyTable(ModelContext, _lineStockBody.IID)

                If _i_stockBody.Refresh() = False Then
                    exception = New Exception("Erro ao ler linha de Nota de Entrada de Stock de origem de stock!")
                    Return Nothing
                End If

                If IsNothing(_i_stockBody.IsActive) Or
                    IsNothing(_i_stockBody.IsArchived) Or
                    IsNothing(_i_stockBody.IsDeleted) Then
                    exception = New Exception("Erro ao obter estado de linha de Nota de Entrada de Stock de origem de stock!")
                    Return Nothing
                End If

                ' An archived origin line is still accepted here; only inactive or deleted origin
                ' lines stop the reversal.
                If _i_stockBody.IsActive = False Or
                    _i_stockBody.IsDeleted Then
                    exception = New Exception("Erro ao obter estado válido de linha de Nota de Entrada de Stock de origem de stock!")
                    Return Nothing
                End If

                Dim _i_stockHeader As StockHeaderTable = _i_stockBody.GetStockHeader()

                If IsNothing(_i_stockHeader) Then
                    exception = New Exception("Erro ao ler cabeçalho de Nota de Entrada de Stock de origem de stock!")
                    Return Nothing
                End If

                If IsNothing(_i_stockHeader.EntityId) Then
                    exception = New Exception("Erro ao ler cabeçalho de Nota de Entrada de Stock de origem de stock (não encontrada)!")
                    Return Nothing
                End If

                If IsNothing(_i_stockHeader.IsActive) Or
                    IsNothing(_i_stockHeader.IsArchived) Or
                    IsNothing(_i_stockHeader.IsDeleted) Then
                    exception = New Exception("Erro ao obter estado de cabeçalho de Nota de Entrada de Stock de origem de stock!")
                    Return Nothing
                End If

                If _i_stockHeader.IsActive = False Or
                    _i_stockHeader.IsDeleted Then
                    exception = New Exception("Erro ao obter estado válido de cabeçalho de Nota de Entrada de Stock de origem de stock!")
                    Return Nothing
                End If

                ' Worked example: an origin line has IQuantity 10, OQuantity 4 and Quantity 6, and
                ' this line has OQuantity 4. Then 4-4=0 and 6+4=10, which does not exceed 10, so
                ' both checks pass. If Quantity had been 7, the total of 11 would return False.
                If (_i_stockBody.OQuantity - _lineStockBody.OQuantity) < 0 Then
                    exception = New Exception("Erro ao anular nota de saída de stock (saída de stock menor que zero)!")
                    Return False
                End If

                If (_i_stockBody.Quantity + _lineStockBody.OQuantity) > _i_stockBody.IQuantity Then
                    exception = New Exception("Erro ao anular nota de saída de stock (stock maior que entrada de stock)!")
                    Return False
                End If

                ' Moving the quantity back from out to available keeps the origin line's Quantity
                ' plus OQuantity unchanged.
                _i_stockBody.OQuantity -= _lineStockBody.OQuantity
                _i_stockBody.Quantity += _lineStockBody.OQuantity

                ' The origin line and its header are un-archived because the line holds available
                ' stock again.
                _i_stockBody.IsArchived = False
                _i_stockBody.UpdatedAt = _datetime
                _i_stockBody.UpdatedBy = username

                ' Only the listed columns are written, leaving the rest of the reloaded row as
                ' read.
                If _i_stockBody.Save("OQuantity", "Quantity", "IsArchived", "UpdatedAt", "UpdatedBy") = False Then
                    exception = New Exception("Erro ao atualizar linha de Nota de Entrada de Stock de origem de stock!")
                    Return Nothing
                End If

                _i_stockHeader.IsArchived = False

                If _i_stockHeader.Save("IsArchived") = False Then
                    exception = New Exception("Erro ao atualizar cabeçalho de Nota de Entrada de Stock de origem de stock!")
                    Return Nothing
                End If

            End If

            ' Delete line's Entity reference:
            _lineStockBody.IsActive = False
            ' Every line is soft-deleted whatever the note type: inactive, archived, flagged
            ' deleted and stamped with time and user.
            _lineStockBody.IsArchived = True
            _lineStockBody.DeletedAt = _datetime
            _lineStockBody.DeletedBy = username
            _lineStockBody.IsDeleted = True

            If _lineStockBody.Save("IsActive", "IsArchived", "DeletedAt", "DeletedBy", "IsDeleted") = False Then
                ' Save failures here report the context's own last exception rather than a new
                ' message.
                exception = Me.ModelContext.LastException
                Return Nothing
            End If

            ' The product is updated only after the line's delete has been saved.
            Dim _lineProduct As ProdutosTable = _lineStockBody.GetProduct()

            If IsNothing(_lineProduct) Then
                exception = New Exception("Erro ao obter produto de linha de nota de entrada de stock!")
                Return Nothing
            End If

            ' Incoming lines remove IQuantity from both physical and available stock, with Nothing
            ' counted as 0. For example, Existencias 5 with IQuantity 8 gives -3, so the method
            ' returns False, even though this line was already saved as deleted.
            If _lineStockBody.Type = "I" Then

                ' Subtract from Product:
                If (If(IsNothing(_lineProduct.Existencias), 0, _lineProduct.Existencias) - _lineStockBody.IQuantity) < 0 Then
                    exception = New Exception("Erro ao anular nota de entrada de stock (stock fisico menor que zero)!")
                    Return False
                End If

                If (If(IsNothing(_lineProduct.Existen_Dispon), 0, _lineProduct.Existen_Dispon) - _lineStockBody.IQuantity) < 0 Then
                    exception = New Exception("Erro ao anular nota de entrada de stock (stock disponível menor que zero)!")
                    Return False
                End If

                _lineProduct.Existencias = If(IsNothing(_lineProduct.Existencias), 0, _lineProduct.Existencias) - _lineStockBody.IQuantity
                ' Each result is clamped at zero after the subtraction.
                _lineProduct.Existencias = If(_lineProduct.Existencias < 0, 0, _lineProduct.Existencias)
                _lineProduct.Existen_Dispon = If(IsNothing(_lineProduct.Existen_Dispon), 0, _lineProduct.Existen_Dispon) - _lineStockBody.IQuantity
                _lineProduct.Existen_Dispon = If(_lineProduct.Existen_Dispon < 0, 0, _lineProduct.Existen_Dispon)

            ElseIf _lineStockBody.Type = "O" Then

                ' Add to Product:
                _lineProduct.Existencias = If(IsNothing(_lineProduct.Existencias), 0, _lineProduct.Existencias) + _lineStockBody.OQuantity
                ' Outgoing lines put their OQuantity back into both product counters. Lines of any
                ' other type leave the counters unchanged, but the product is still saved below.
                _lineProduct.Existen_Dispon = If(IsNothing(_lineProduct.Existen_Dispon), 0, _lineProduct.Existen_Dispon) + _lineStockBody.OQuantity

            End If

            ' The product is saved on every pass through the loop, including for lines that are
            ' neither "I" nor "O".
            If _lineProduct.Save("Existencias", "Existen_Dispon") = False Then
                exception = New Exception("Erro ao atualizar stock de produto!")
                Return Nothing
            End If

        Next

        ' Update Header:
        Me.IsActive = False
        ' The header gets the same soft-delete stamps as its lines, and only after every line was
        ' handled without error.
        Me.IsArchived = True
        Me.DeletedAt = _datetime
        Me.DeletedBy = username
        Me.IsDeleted = True

        ' The header is saved last, so True is returned only once all lines, products and the
        ' header have been written.
        If Me.Save(Nothing) = False Then
            exception = Me.ModelContext.LastException
            Return Nothing
        End If

        Return True
    End Function

#End Region

#Region "Technical Procedures"

    ''' <summary>
    ''' Loads the document by id and stamps origin document data onto the stock lines linked to its
    ''' lines through exports. It returns the distinct headers of those lines, keyed by their
    ''' EntityId as text.
    ''' </summary>
    Public Function UpdateFromDocument(ByVal documentoCbId As Long,
                                        Optional ByRef exception As Exception = Nothing,
                                        Optional ByRef warnings As String = Nothing) As Dictionary(Of String, StockHeaderTable)

        Dim _i_documentoCb As New DocumentoCbTable(Me.ModelContext, documentoCbId)

        If _i_documentoCb.Refresh() = False Then
            exception = New Exception("Erro ao ler documento para criação de Nota de Stock!")
            Return Nothing
        End If

        ' Documents whose Tipo_Doc is neither 1 nor 13 return Nothing without setting exception.
        Dim _blacklistedTypes As Boolean? = _i_documentoCb.Tipo_Doc <> 1 AndAlso
                                            _i_documentoCb.Tipo_Doc <> 13

        If _blacklistedTypes Then
            Return Nothing
        End If

        Dim _datetime As DateTime? = _i_documentoCb.GetDate()

        If IsNothing(_datetime) Then
            ' The context's last exception is logged before a clearer message replaces it for the
            ' caller.
            Me.ModelContext.LogException(Me.ModelContext.LastException)
            exception = New Exception("Erro ao obter data do servidor para atualização de Nota de Saída de Stock!")
            Return Nothing
        End If

        ' Get tipo de documento:
        Dim _tipoDocumento As TiposDocumentosTable = _i_documentoCb.GetTipoDocumento()

        If IsNothing(_tipoDocumento) Then
            exception = New Exception("Erro ao ler tipo de documento para atualização de nota de saída de stock!")
            Return Nothing
        End If

        If IsNothing(_tipoDocumento.EntityId) Then
            exception = New Exception("Erro ao ler tipo de documento para atualização de nota de saída de stock (vazio)!")
            Return Nothing
        End If

        ' Get document's lines from document's lines entity reference:
        Dim _linesDocumentoLn As Dictionary(Of String, DocumentoLnTable) = _i_documentoCb.GetLines()

        If IsNothing(_linesDocumentoLn) Then
            exception = New Exception("Erro ao ler corpo do documento para atualização de Nota de Stock!")
            Return Nothing
        End If

        ' A document with no lines is treated as an error, not as an empty result.
        If _linesDocumentoLn.Count = 0 Then
            exception = New Exception("O documento não tem corpo para atualização de Nota de Saída de Stock!")
            Return Nothing
        End If

        ' Get related EXPORTS FROM_DocumentoLn(DocumentoLn.EntityId, [OF_Quantity, EF_DocID]):
        Dim _documentExport As New DocumentExportTable(Me.ModelContext)

        ' The export entity is initialized before it is used for the lookup.
        _documentExport.Init()

        ' Each key is used below as a stock line's DocLineID, and its array holds ids that are
        ' matched against this document's line EntityIds.
        Dim _ofDocumentLnDictionary As Dictionary(Of Long, Long()) = _documentExport.GetOFDocumentLnListFromFTDocumentCb(_i_documentoCb)

        If IsNothing(_ofDocumentLnDictionary) Then
            ' This failure is shown to the user in a message box and returns Nothing without
            ' setting exception, unlike the other errors.
            BrirobexComponents.MessageBox.Show("Erro ao consultar exportações para atualização de Nota de Saída de Stock!",
                                            Application.ProductName,
                                            MessageBoxButtons.OK,
                                            MessageBoxIcon.Warning)
            Return Nothing
        End If

        Dim _stockHeaders As New Dictionary(Of String, StockHeaderTable)

        ' Get associated NSS (FT <-> NSS)
        For Each _entry As KeyValuePair(Of Long, Long()) In _ofDocumentLnDictionary

            ' For every export key, a new context lists the active, non-deleted stock lines whose
            ' DocLineID equals that key.
            Dim _stockBodyContext As New EntityContext(Of StockBodyTable)(Me.ModelContext,
                                                                        New StockBodyTable(Me.ModelContext))

            Dim _conditions As New Dictionary(Of String, Object)
            _conditions.Add("DocLineID", _entry.Key)
            _conditions.Add("IsActive", True)
            _conditions.Add("IsDeleted", False)

            Dim _stockBodies As Dictionary(Of String, StockBodyTable) = _stockBodyContext.List(_conditions)

            ' A failed list also returns Nothing without setting exception.
            If IsNothing(_stockBodies) Then
                Return Nothing
            End If

            If _stockBodies.Count > 0 Then

                For Each _stockBody In _stockBodies.Values

                    ' Each stock line is compared with every document line. If several document
                    ' lines appear in the key's array, each one overwrites and saves the origin
                    ' fields again, so the last match in enumeration order is what remains.
                    For Each _lineMat As DocumentoLnTable In _linesDocumentoLn.Values

                        If _entry.Value.Contains(CLng(_lineMat.EntityId)) Then

                            ' Add origin data:
                            _stockBody.ODocTypeID = _i_documentoCb.Tipo_Doc
                            _stockBody.ODocTypeCode = _tipoDocumento.Abreviatura
                            _stockBody.ODocID = _i_documentoCb.EntityId
                            _stockBody.ODocCode = _i_documentoCb.EntityId2
                            _stockBody.ODocLineID = _lineMat.EntityId
                            _stockBody.ODocLineCode = _lineMat.Linha
                            _stockBody.UpdatedAt = _datetime
                            ' The user stamp is read from the main form's user label, not passed
                            ' in by the caller.
                            _stockBody.UpdatedBy = My.Forms.Principal.lblUser.Text

                            If _stockBody.Save("ODocTypeID", "ODocTypeCode", "ODocID", "ODocCode",
                                "ODocLineID", "ODocLineCode", "UpdatedAt", "UpdatedBy") = False Then

                                BrirobexComponents.MessageBox.Show("Erro ao atualizar Nota de Saída de Stock!",
                                                                    Application.ProductName,
                                                                    MessageBoxButtons.OK,
                                                                    MessageBoxIcon.Warning)

                                Return Nothing
                            End If

                            Dim _stockHeader As StockHeaderTable = _stockBody.GetStockHeader()

                            If IsNothing(_stockHeader) Then
                                exception = New Exception("Erro ao ler cabeçalho de Nota de saída de Stock para atualização!")
                                Return Nothing
                            End If

                            If IsNothing(_stockHeader.EntityId) Then
                                exception = New Exception("Erro ao ler cabeçalho de Nota de saída de Stock para atualização (não encontrada)!")
                                Return Nothing
                            End If

                            ' Keep ODoc references in stockhead:
                            If Not _stockHeaders.ContainsKey(CStr(_stockHeader.EntityId)) Then
                                ' The header is read again for each matching line, but only its
                                ' first occurrence is kept, so each header appears once however
                                ' many of its lines were updated.
                                _stockHeaders.Add(CStr(_stockHeader.EntityId), _stockHeader)
                            End If

                        End If
                    Next
                Next

            End If
        Next

        ' If no stock lines match any export key, an empty dictionary is returned rather than
        ' Nothing.
        Return _stockHeaders
    End Function

#End Region

End Class
End Namespace
