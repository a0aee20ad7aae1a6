Imports System.Collections.Specialized


Imports DevComponents.DotNetBar.SuperGrid
Imports DevComponents.DotNetBar.SuperGrid.Style

Namespace Model
Partial Public Class StockHeaderTable
    Inherits AbstractEntity

    ''' <summary>
    ''' Builds stock notes from the stock document documentoCbId and returns its main stock header.
    ''' On failure it returns Nothing with the reason in exception. Returned goods are taken from
    ''' creditNoteStockBodyList; every other type is taken from the document lines. A shortfall on a
    ''' withdrawal goes into requestStockHeader and is then split into the new document returned in
    ''' documentoCb2. Warnings pile up in warnings and never stop the run. Every failure returns at
    ''' once, and records already saved by this call are not touched again here.
    ''' </summary>
    Public Function CreateFromDocument(documentoCbId As Long, Optional iDocCode As String = Nothing, Optional ByRef requestStockHeader As StockHeaderTable = Nothing, Optional ByRef documentoCb2 As DocumentoCbTable = Nothing, Optional creditNoteStockBodyList As OrderedDictionary = Nothing, Optional ByRef createdStockDocuments As String = Nothing, Optional ByRef exception As Exception = Nothing, Optional ByRef warnings As String = Nothing) As StockHeaderTable
        Dim documentoCb As New DocumentoCbTable(Me.ModelContext, documentoCbId)
        If Not documentoCb.Refresh() Then
            exception = New Exception("Erro ao ler documento para criação de Nota de Stock!")
            Return Nothing
        End If
        ' The stock note a document makes: a customer credit note takes the goods it returns back
        ' into stock (note of returned stock, with the damaged part apart); the stock notes make their own.
        Dim tipoStock As Integer = If(documentoCb.Tipo_Doc = DocumentoCbTable.TipoDocumento.NotaCreditoCliente, DocumentoCbTable.TipoDocumento.NotaEntradaStockDevolvido, documentoCb.Tipo_Doc)
        ' Only four resulting types get past this test: stock entry, stock withdrawal,
        ' returned-stock entry and stock order. tipoStock is the source type itself except for a
        ' customer credit note, so a source of any other type is rejected here, for example an
        ' invoice. Everything after this branches on documentoCb.Tipo_Doc. A source already typed
        ' as a returned-stock entry therefore also takes the return path.
        If tipoStock <> DocumentoCbTable.TipoDocumento.NotaEntradaStock And tipoStock <> DocumentoCbTable.TipoDocumento.NotaSaidaStock And
           tipoStock <> DocumentoCbTable.TipoDocumento.NotaEntradaStockDevolvido And tipoStock <> DocumentoCbTable.TipoDocumento.NotaPedidoStock Then

            exception = New Exception("Erro: O tipo de documento em causa não suporta separação!")
            Return Nothing
        End If

        ' GetLines returning Nothing is treated as a failed read, and an empty result as a
        ' document without body. Both stop the run before any record is created. This same
        ' dictionary is used again at the end to find the source line behind each requisition
        ' line.
        Dim documentoLnDictionary = documentoCb.GetLines()
        If IsNothing(documentoLnDictionary) Then
            exception = New Exception("Erro ao ler corpo do documento para criação de Nota de Stock!")
            Return Nothing
        End If

        If documentoLnDictionary.Count = 0 Then
            exception = New Exception("O documento não tem corpo para criação de Nota de Stock!")
            Return Nothing
        End If

        Dim cliente As ClientesTable = Nothing
        Dim fornecedor As FornecedoresTable = Nothing
        ' Only one of cliente and fornecedor is loaded, chosen by whether the source type is
        ' listed among the client or the supplier document types. The header fields below read
        ' fornecedor for stock entries and stock orders and cliente for every other type. Those
        ' two types are therefore expected to be supplier types and the rest client types, and the
        ' variable not loaded stays Nothing.
        If DocumentoCbTable.TipoDocumentosCliente.Contains(documentoCb.Tipo_Doc) Then
            cliente = documentoCb.GetCliente()
            If IsNothing(cliente) Then
                exception = New Exception("Erro ao obter entidade para criação de Nota de Stock!")
                Return Nothing
            End If
        ElseIf DocumentoCbTable.TipoDocumentosFornecedor.Contains(documentoCb.Tipo_Doc) Then
            fornecedor = documentoCb.GetFornecedor()
            If IsNothing(fornecedor) Then
                exception = New Exception("Erro ao obter entidade para criação de Nota de Stock!")
                Return Nothing
            End If
        Else
            exception = New Exception("Erro ao obter entidade para o tipo de documento para criação de Nota de Stock!")
            Return Nothing
        End If

        ' This date is taken from the source document once. It becomes DocDate, StockDate,
        ' CreatedAt and UpdatedAt on every record this call writes, so all of them carry the same
        ' time.
        Dim currentDateTime As DateTime? = documentoCb.GetDate()
        If IsNothing(currentDateTime) Then
            exception = New Exception("Erro ao obter data do servidor para criação de Nota de Stock!")
            Return Nothing
        End If

        Dim tipoStockDocumento As TiposDocumentosTable = Nothing
        ' Only the four accepted types get past the check above, so one of these branches always
        ' runs and tipoStockDocumento is never Nothing when it is refreshed below. Its Abreviatura
        ' becomes the header's DocTypeCode.
        If tipoStock = DocumentoCbTable.TipoDocumento.NotaEntradaStock Then
            tipoStockDocumento = New TiposDocumentosTable(Me.ModelContext, DocumentoCbTable.TipoDocumento.NotaEntradaStock)
        ElseIf tipoStock = DocumentoCbTable.TipoDocumento.NotaEntradaStockDevolvido Then
            tipoStockDocumento = New TiposDocumentosTable(Me.ModelContext, DocumentoCbTable.TipoDocumento.NotaEntradaStockDevolvido)
        ElseIf tipoStock = DocumentoCbTable.TipoDocumento.NotaSaidaStock Then
            tipoStockDocumento = New TiposDocumentosTable(Me.ModelContext, DocumentoCbTable.TipoDocumento.NotaSaidaStock)
        ElseIf tipoStock = DocumentoCbTable.TipoDocumento.NotaPedidoStock Then
            tipoStockDocumento = New TiposDocumentosTable(Me.ModelContext, DocumentoCbTable.TipoDocumento.NotaPedidoStock)
        End If

        If Not tipoStockDocumento.Refresh() Then
            exception = New Exception("Erro ao ler tipo de documento para cabeçalho de nota de stock!")
            Return Nothing
        End If

        Dim stockHeader As New StockHeaderTable(Me.ModelContext)
        Dim lastCode As Integer = 0
        Dim newStockHeaderCode As String = Nothing
        With stockHeader
            .Init()
            ' The nested If maps each accepted type to itself, with the stock order as the last
            ' fallback, so for the four accepted types DocTypeID ends equal to tipoStock. A
            ' customer credit note therefore gives a header of the returned-stock entry type.
            .DocTypeID = If(tipoStock = DocumentoCbTable.TipoDocumento.NotaEntradaStock, DocumentoCbTable.TipoDocumento.NotaEntradaStock, If(tipoStock = DocumentoCbTable.TipoDocumento.NotaEntradaStockDevolvido, DocumentoCbTable.TipoDocumento.NotaEntradaStockDevolvido, If(tipoStock = DocumentoCbTable.TipoDocumento.NotaSaidaStock, DocumentoCbTable.TipoDocumento.NotaSaidaStock, DocumentoCbTable.TipoDocumento.NotaPedidoStock)))
            ' The header code comes from GetEmissaoNextCode2 with the source document's Serie. The
            ' damaged-stock and requisition headers below take their codes the same way, each with
            ' its own counter variable passed in.
            .Code = .GetEmissaoNextCode2(True, documentoCb.Serie, lastCode)
            .DocDate = currentDateTime
            .DocTypeCode = tipoStockDocumento.Abreviatura
            ' FromDocID and FromDocCode hold the two keys of the source document. The
            ' damaged-stock and requisition headers copy them from this header, so every header of
            ' one call points at the same source.
            .FromDocID = documentoCb.EntityId
            .FromDocCode = documentoCb.EntityId2
            ' Client fields are left empty for stock entries and stock orders, and supplier fields
            ' are left empty for every other type. A credit note therefore yields a header with
            ' the customer and no supplier.
            .ClientID = If(documentoCb.Tipo_Doc = DocumentoCbTable.TipoDocumento.NotaEntradaStock OrElse documentoCb.Tipo_Doc = DocumentoCbTable.TipoDocumento.NotaPedidoStock, Nothing, cliente.EntityId)
            .ClientCode = If(documentoCb.Tipo_Doc = DocumentoCbTable.TipoDocumento.NotaEntradaStock OrElse documentoCb.Tipo_Doc = DocumentoCbTable.TipoDocumento.NotaPedidoStock, Nothing, cliente.EntityId2)
            .SupplierID = If(documentoCb.Tipo_Doc = DocumentoCbTable.TipoDocumento.NotaEntradaStock OrElse documentoCb.Tipo_Doc = DocumentoCbTable.TipoDocumento.NotaPedidoStock, fornecedor.EntityId, Nothing)
            .SupplierCode = If(documentoCb.Tipo_Doc = DocumentoCbTable.TipoDocumento.NotaEntradaStock OrElse documentoCb.Tipo_Doc = DocumentoCbTable.TipoDocumento.NotaPedidoStock, fornecedor.EntityId2, Nothing)
            ' Lines starts at zero. The header is passed to UpdateLinesAndRelatedIsArchived only
            ' after all of its lines are written.
            .Lines = 0
            ' The I-lists start as Nothing. The withdrawal path turns them into empty strings
            ' before appending the source document ids and codes of the entries it consumes.
            .IFromDocIDs = Nothing
            .IFromDocCodes = Nothing
            .OFromDocIDs = Nothing
            .OFromDocCodes = Nothing
            .IsArchived = False
            .IsActive = True
            .IsDeleted = False
            .CreatedAt = currentDateTime
            ' The creating user is taken from the source document, through GetUserModificado.
            ' Every stock line created below gets the same user, and the other headers copy it
            ' from this header.
            .CreatedBy = documentoCb.GetUserModificado()
            .UpdatedAt = Nothing
            .UpdatedBy = Nothing
            .DeletedAt = Nothing
            .DeletedBy = Nothing
        End With

        ' The header is saved before any line so the lines can carry its EntityId and Code.
        If stockHeader.Save() = False Then
            exception = New Exception("Erro ao criar cabeçalho de nota de stock!")
            Return Nothing
        End If

        ' Stays Nothing unless the return path finds a non-empty return list. The final refresh
        ' and archiving step for the damaged header runs only when it was created.
        Dim stockHeaderDamaged As StockHeaderTable = Nothing
        If tipoStock = DocumentoCbTable.TipoDocumento.NotaEntradaStockDevolvido Then
            'nota de stock danificado (relativa a devolução de crédito a liquidar a fornecedores)
            If IsNothing(creditNoteStockBodyList) Then
                exception = New Exception("Erro ao ler lista de devoluções para corpo de nota de entrada de stock devolvido!")
                Return Nothing
            End If
            ' The damaged-stock document type is read and checked even when the return list is
            ' empty and no damaged header will be made. A failed read stops the run either way.
            Dim tipoStockDocumentoDamaged = New TiposDocumentosTable(Me.ModelContext, DocumentoCbTable.TipoDocumento.NotaStockDanificado)
            If Not tipoStockDocumentoDamaged.Refresh() Then
                exception = New Exception("Erro ao ler tipo de documento para registo de stock danificado!")
                Return Nothing
            End If

            If creditNoteStockBodyList.Count > 0 Then
                ' Only a return with lines gets a damaged-stock note.
                stockHeaderDamaged = New StockHeaderTable(Me.ModelContext)
                Dim lastCodeDamaged As Integer = 0
                With stockHeaderDamaged
                    .Init()
                    .DocTypeID = tipoStockDocumentoDamaged.EntityId
                    ' The damaged header takes its code from the same series as the main header,
                    ' but through its own call and its own counter variable, so it gets a separate
                    ' code of its own type.
                    .Code = .GetEmissaoNextCode2(True, documentoCb.Serie, lastCodeDamaged)
                    .DocDate = currentDateTime
                    .DocTypeCode = tipoStockDocumentoDamaged.Abreviatura
                    ' Source document, client and supplier are copied from the main header, so the
                    ' damaged-stock note refers to the same credit note and customer.
                    .FromDocID = stockHeader.FromDocID
                    .FromDocCode = stockHeader.FromDocCode
                    .ClientID = stockHeader.ClientID
                    .ClientCode = stockHeader.ClientCode
                    .SupplierID = stockHeader.SupplierID
                    .SupplierCode = stockHeader.SupplierCode
                    .Lines = 0
                    .IFromDocIDs = Nothing
                    .IFromDocCodes = Nothing
                    .OFromDocIDs = Nothing
                    .OFromDocCodes = Nothing
                    ' The damaged-stock header is created already archived.
                    .IsArchived = True
                    .IsActive = True
                    .IsDeleted = False
                    .CreatedAt = currentDateTime
                    ' CreatedBy comes from the main header, which took it from the source
                    ' document.
                    .CreatedBy = stockHeader.CreatedBy
                    .UpdatedAt = Nothing
                    .UpdatedBy = Nothing
                    .DeletedAt = Nothing
                    .DeletedBy = Nothing
                End With

                If stockHeaderDamaged.Save() = False Then
                    exception = New Exception("Erro ao criar cabeçalho de nota de stock danificado!")
                    Return Nothing
                End If
            End If

            ' OrderedDictionary keeps insertion order, so return lines are handled in the order
            ' the caller added them. Each value is cast to StockBodyTable, and a value of any
            ' other type throws InvalidCastException. The return lines already carry product,
            ' quantities, supplier, ICode, OCode and comments. This loop sets only the header
            ' link, the document code, the date and the creator.
            For Each creditNoteStockBody As StockBodyTable In creditNoteStockBodyList.Values
                'nota de entrada de stock devolvido
                creditNoteStockBody.ModelContext = Me.ModelContext
                ' The return lines come from the caller; their ModelContext is replaced so their
                ' saves go through this method's context.
                Dim product = New ProdutosTable(Me.ModelContext, creditNoteStockBody.ProductID)
                If Not product.Refresh() Then
                    exception = New Exception("Erro ao ler produto para corpo de nota de entrada de stock!")
                    Return Nothing
                End If

                ' Products that do not move stock, those coded LIVRE, FSE or AFT, and inventory
                ' type "F" get no stock line and no stock change.
                If Not product.Move_Stock Or product.EntityId2 = "LIVRE" Or product.EntityId2 = "FSE" Or product.EntityId2 = "AFT" Or product.TipoInventario = "F" Then
                    Continue For
                End If

                ' Nothing means the product-supplier rows could not be read. An empty dictionary
                ' is accepted; further down it leads to a new row without supplier being created.
                Dim productSupplierDictionary = product.GetProdutosFornecedores()
                If IsNothing(productSupplierDictionary) Then
                    exception = New Exception("Erro ao ler carregar lista de relação produto e fornecedores!")
                    Return Nothing
                End If

                ' The entry lines are read before this return is saved, so the consistency check
                ' sees stock as it was before the return.
                Dim stockBodyInDictionary = stockHeader.GetInStockBodyEntriesByProduct(product, iDocCode)
                If IsNothing(stockBodyInDictionary) Then
                    exception = New Exception("Erro ao obter entradas de stock de produto!")
                    Return Nothing
                End If

                ' existencias_IN is the sum of Quantity over the entry lines returned for this
                ' product. existencias_PRD is the sum of Stock over all its product-supplier rows.
                ' Both are compared with Existencias just below.
                Dim existencias_IN As Decimal = 0
                For Each pair As KeyValuePair(Of String, StockBodyTable) In stockBodyInDictionary
                    existencias_IN = Decimal.Add(existencias_IN, pair.Value.Quantity)
                Next

                Dim existencias_PRD As Decimal = 0
                For Each productSupplier As ProdutosFornecedoresTable In productSupplierDictionary.Values
                    existencias_PRD += productSupplier.Stock
                Next

                If product.Existencias <> existencias_IN Or product.Existencias <> existencias_PRD Then
                    ' The product's stock, the sum of open entry lines and the sum of
                    ' product-supplier stock must all agree. A mismatch is only tolerated when
                    ' iDocCode is given and the entry sum exceeds neither of the other two. For
                    ' example, with Existencias 10, entries 8 and supplier stock 10, the check
                    ' passes when iDocCode is set and fails when it is Nothing.
                    If existencias_IN > product.Existencias Or IsNothing(iDocCode) Or existencias_IN > existencias_PRD Then
                        exception = New Exception("Erro: A quantidade em stock é diferente entre as três tabelas de controlo!")
                        Return Nothing
                    End If
                End If

                Dim tipoStockDocumentoIN As TiposDocumentosTable = documentoCb.GetTipoDocumento()
                If IsNothing(tipoStockDocumentoIN) Then
                    exception = New Exception("Erro ao ler tipo de documento para cabeçalho de nota de saída de stock!")
                    Return Nothing
                End If

                If IsNothing(tipoStockDocumentoIN.EntityId) Then
                    exception = New Exception("Erro ao ler tipo de documento para cabeçalho de nota de saída de stock (vazio)!")
                    Return Nothing
                End If

                ' The return line is linked to the main header and stamped with the credit note
                ' code and this call's date and user. It is saved before its origin entry is
                ' updated.
                creditNoteStockBody.StockHeaderID = stockHeader.EntityId
                creditNoteStockBody.StockHeaderCode = stockHeader.Code
                creditNoteStockBody.DocCode = documentoCb.EntityId2
                creditNoteStockBody.StockDate = currentDateTime
                creditNoteStockBody.CreatedAt = currentDateTime
                creditNoteStockBody.CreatedBy = documentoCb.GetUserModificado()
                ' Saved without a column list, unlike the partial saves that follow. A failure
                ' here leaves the headers already saved in place.
                If creditNoteStockBody.Save() = False Then
                    exception = New Exception("Erro ao criar linha de nota de entrada de stock!")
                    Return Nothing
                End If

                'atualizar origem
                Dim stockBodyOrigin As StockBodyTable = New StockBodyTable(Me.ModelContext, Nothing, creditNoteStockBody.ICode)
                If Not stockBodyOrigin.Refresh() Then
                    exception = New Exception("Erro ao ler origem de stock!")
                    Return Nothing
                End If

                ' The returned quantity goes back into the original entry line, raising both
                ' BQuantity and Quantity, and the line is un-archived. For example, an entry at
                ' Quantity 0 and BQuantity 0 receiving 3 ends at 3 and 3.
                stockBodyOrigin.BQuantity = Decimal.Add(stockBodyOrigin.BQuantity, creditNoteStockBody.Quantity)
                stockBodyOrigin.Quantity = Decimal.Add(stockBodyOrigin.Quantity, creditNoteStockBody.Quantity)

                ' Clearing IsArchived lets later withdrawals consume the origin entry again.
                ' Withdrawal archives an entry when it takes all of its Quantity.
                stockBodyOrigin.IsArchived = False
                stockBodyOrigin.UpdatedAt = currentDateTime
                stockBodyOrigin.UpdatedBy = documentoCb.GetUserModificado()

                ' Only the listed columns are written.
                If stockBodyOrigin.Save("BQuantity", "Quantity", "IsArchived", "UpdatedAt", "UpdatedBy") = False Then
                    exception = New Exception("Erro ao atualizar origem de produto!")
                    Return Nothing
                End If

                ' A Nothing stock value counts as zero before the return is added.
                product.Existencias = If(IsNothing(product.Existencias), New Decimal(0), product.Existencias) + creditNoteStockBody.Quantity
                ' Available stock rises by the same amount as Existencias. With Existencias 4 and
                ' Existen_Dispon Nothing, a return of 2 leaves them at 6 and 2.
                product.Existen_Dispon = If(IsNothing(product.Existen_Dispon), New Decimal(0), product.Existen_Dispon) + creditNoteStockBody.Quantity
                ' Both columns are written in one partial save. By this point the return line and
                ' its origin entry are already saved.
                If product.Save("Existencias", "Existen_Dispon") = False Then
                    exception = New Exception("Erro ao atualizar stock de produto!")
                    Return Nothing
                End If

                ' A line without a supplier matches the first product-supplier row without
                ' CodFornecedor. A line with a supplier matches the first row with the same
                ' supplier code.
                Dim productSupplier2 As ProdutosFornecedoresTable = Nothing
                If productSupplierDictionary.Count > 0 Then
                    For Each productSupplier As ProdutosFornecedoresTable In productSupplierDictionary.Values
                        If IsNothing(creditNoteStockBody.SupplierID) Then
                            If IsNothing(productSupplier.CodFornecedor) Then
                                productSupplier2 = productSupplier
                                Exit For
                            Else
                                Continue For
                            End If
                        ElseIf creditNoteStockBody.SupplierCode = productSupplier.CodFornecedor Then
                            productSupplier2 = productSupplier
                            Exit For
                        End If
                    Next
                End If

                ' A return line with a supplier but no matching row stops the run. A line without
                ' a supplier gets a new row without supplier, which starts at zero stock and then
                ' receives the returned quantity.
                If IsNothing(productSupplier2) AndAlso Not IsNothing(creditNoteStockBody.SupplierID) Then
                    exception = New Exception("Erro: Associação produtos/fornecedores não encontrada!")
                    Return Nothing
                ElseIf IsNothing(productSupplier2) Then
                    productSupplier2 = CreateProductSupplierWithoutSupplier(product)
                    If IsNothing(productSupplier2) Then
                        exception = New Exception("Erro ao criar associação de produtos/fornecedores!")
                        Return Nothing
                    End If
                End If

                ' The matched or new row's Stock rises by the full returned quantity. This keeps
                ' the sum of supplier-row stock moving in step with Existencias.
                productSupplier2.Stock += creditNoteStockBody.Quantity
                If productSupplier2.Save("Stock") = False Then
                    exception = New Exception("Erro ao atualizar existências de produtos/fornecedores!")
                    Return Nothing
                End If

                ' A positive OQuantity marks part of the return as damaged. Those records are
                ' written to StockDamagedTable, and the return line is still added to stock in
                ' full above.
                If creditNoteStockBody.OQuantity > Decimal.Zero Then
                    'ativar stock danificado
                    Dim stockBodyDamagedOrigin = New StockBodyTable(Me.ModelContext, Nothing, creditNoteStockBody.OCode)
                    If Not stockBodyDamagedOrigin.Refresh() Then
                        exception = New Exception("Erro ao ler nota de saida de stock de origem para registo de stock danificado!")
                        Return Nothing
                    End If

                    ' For damaged returns, Comments holds one "quantity@reason" entry per line,
                    ' separated by CR; the LF of a CRLF pair is trimmed off. "2.5@x" followed by
                    ' "1@y" gives two damaged records of 2,5 and 1. Every non-blank entry must
                    ' contain "@", or detailInfo(1) throws.
                    Dim comentarios As String() = creditNoteStockBody.Comments.Split(ControlChars.Cr)
                    For Each comment In comentarios
                        ' Trim(Lf) only removes line feeds at the ends of an entry. Splitting on
                        ' "@" can give more than two parts, and only the first two are used:
                        ' "2@a@b" gives quantity 2 and reason "a".
                        Dim comment2 = comment.Trim(ControlChars.Lf)
                        Dim detailInfo As String() = comment2.Split("@")
                        ' Blank entries are skipped without a record, such as the empty entry left
                        ' after a trailing CR.
                        If comment2.Trim().Length > 0 Then
                            Dim stockDamagedTable As New StockDamagedTable(Me.ModelContext)
                            With stockDamagedTable
                                .Init()
                                .ProductID = creditNoteStockBody.ProductID
                                .ProductCode = creditNoteStockBody.ProductCode
                                .Description = product.Descricao
                                .StockDate = creditNoteStockBody.StockDate
                                ' The dot is turned into a comma before CDec, which parses with
                                ' the current culture. The quantity text is therefore read as a
                                ' decimal comma: "2.5" becomes 2,5.
                                .Quantity = CDec(detailInfo(0).ToString.Replace(".", ","))
                                .Reason = detailInfo(1).ToString

                                ' The header and body ids are taken from the return line after its
                                ' save above. Each damaged record therefore points at the main
                                ' returned-stock header and the return line, not at the
                                ' damaged-stock header created earlier.
                                .StockHeaderID = creditNoteStockBody.StockHeaderID
                                .StockHeaderCode = creditNoteStockBody.StockHeaderCode

                                .StockBodyID = creditNoteStockBody.ID
                                .StockBodyCode = creditNoteStockBody.Code

                                .ClientID = creditNoteStockBody.ClientID
                                .ClientCode = creditNoteStockBody.ClientCode
                                ' SupplierID, IDocID, IDocLineID and IDocLineCode are read with
                                ' .Value. A damaged return with any of them unset throws
                                ' InvalidOperationException.
                                .SupplierID = creditNoteStockBody.SupplierID.Value
                                .SupplierCode = creditNoteStockBody.SupplierCode

                                .IID = creditNoteStockBody.IID
                                .ICode = creditNoteStockBody.ICode
                                .IDocID = creditNoteStockBody.IDocID.Value
                                .IDocCode = creditNoteStockBody.IDocCode
                                .IDocLineID = creditNoteStockBody.IDocLineID.Value
                                .IDocLineCode = creditNoteStockBody.IDocLineCode.Value

                                ' DocID, DocLineID and DocLineCode come from the return line as
                                ' the caller set them. DocCode is the credit note code, the same
                                ' value written to the return line above.
                                .DocID = creditNoteStockBody.DocID
                                .DocCode = documentoCb.EntityId2
                                .DocLineID = creditNoteStockBody.DocLineID
                                .DocLineCode = creditNoteStockBody.DocLineCode

                                ' The invoice link is taken from the outgoing body named by OCode,
                                ' not from the return line.
                                .InvDocID = stockBodyDamagedOrigin.ODocID
                                .InvDocCode = stockBodyDamagedOrigin.ODocCode
                                .InvDocLineID = stockBodyDamagedOrigin.ODocLineID
                                .InvDocLineCode = stockBodyDamagedOrigin.ODocLineCode

                                ' OID and OCode identify the outgoing line itself. The O-document
                                ' fields come from the return line.
                                .OID = stockBodyDamagedOrigin.ID
                                .OCode = stockBodyDamagedOrigin.Code
                                .ODocID = creditNoteStockBody.ODocID
                                .ODocCode = creditNoteStockBody.ODocCode
                                .ODocLineID = creditNoteStockBody.ODocLineID
                                .ODocLineCode = creditNoteStockBody.ODocLineCode

                                ' The raw comment text is not copied. Each record keeps only its
                                ' own quantity and reason.
                                .Comments = Nothing

                                .IsArchived = False
                                .IsActive = True
                                .IsDeleted = False
                                ' CreatedAt and CreatedBy come from the return line, which was
                                ' stamped with this call's date and user just before its save.
                                .CreatedAt = creditNoteStockBody.CreatedAt
                                .CreatedBy = creditNoteStockBody.CreatedBy
                                .UpdatedAt = Nothing
                                .UpdatedBy = Nothing
                                .DeletedAt = Nothing
                                .DeletedBy = Nothing
                            End With

                            ' Damaged records are saved one by one. A failure midway leaves the
                            ' earlier records of the same line saved.
                            If stockDamagedTable.Save() = False Then
                                exception = New Exception("Erro ao criar linha de stock danificado!")
                                Return Nothing
                            End If
                        End If
                    Next
                End If
            Next 'For Each creditNoteStockBody In creditNoteStockBodyList

        Else
            ' This path covers stock entries, stock orders and stock withdrawals, each built from
            ' the document's own lines; creditNoteStockBodyList is not read here.
            For Each documentoLn In documentoLnDictionary.Values
                ' Zero-quantity lines are skipped before the product is read, so they leave no
                ' stock line and no warning.
                If documentoLn.Quantidade = Decimal.Zero Then
                    Continue For
                End If
                ' The product is loaded by its code Cod_Prod, passed as the second key, unlike the
                ' return path, which uses the id.
                Dim produto As New ProdutosTable(Me.ModelContext, Nothing, documentoLn.Cod_Prod)
                If Not produto.Refresh() Then
                    exception = New Exception("Erro ao ler produto para corpo de nota de entrada de stock!")
                    Return Nothing
                End If

                ' Same exclusion as on the return path: these products are skipped with no line
                ' and no stock change.
                If Not produto.Move_Stock Or produto.EntityId2 = "LIVRE" Or produto.EntityId2 = "FSE" Or produto.EntityId2 = "AFT" Or produto.TipoInventario = "F" Then
                    Continue For
                End If

                ' As on the return path, Nothing means a failed read and an empty set is allowed.
                ' With no matching row, the entry path creates a row without supplier, while the
                ' withdrawal path stops.
                Dim produtoFornecedorDictionary = produto.GetProdutosFornecedores()
                If IsNothing(produtoFornecedorDictionary) Then
                    exception = New Exception("Erro ao ler carregar lista de relação produto e fornecedores!")
                    Return Nothing
                End If

                ' These are the same consistency inputs as on the return path. They are read
                ' before this line changes any stock.
                Dim stockBodyInDictionary = stockHeader.GetInStockBodyEntriesByProduct(produto, iDocCode)
                If IsNothing(stockBodyInDictionary) Then
                    exception = New Exception("Erro ao obter entradas de stock de produto!")
                    Return Nothing
                End If

                Dim existencias_IN As Decimal = 0
                For Each pair As KeyValuePair(Of String, StockBodyTable) In stockBodyInDictionary
                    existencias_IN = Decimal.Add(existencias_IN, pair.Value.Quantity)
                Next

                Dim existencias_PRD As Decimal = 0
                For Each produtoFornecedor As ProdutosFornecedoresTable In produtoFornecedorDictionary.Values
                    existencias_PRD += produtoFornecedor.Stock
                Next

                If produto.Existencias <> existencias_IN Or produto.Existencias <> existencias_PRD Then
                    ' Same three-way rule as on the return path: mismatch allowed only with
                    ' iDocCode set and the entry sum not above product or supplier stock.
                    If existencias_IN > produto.Existencias Or IsNothing(iDocCode) Or existencias_IN > existencias_PRD Then
                        exception = New Exception("Erro: A quantidade em stock é diferente entre as três tabelas de controlo!")
                        Return Nothing
                    End If
                End If

                ' The source document's type record is read again for every line. Its Abreviatura
                ' becomes DocTypeCode on the entry, order, output and requisition lines written
                ' for this document line.
                Dim tipoStockDocumentoIN As TiposDocumentosTable = documentoCb.GetTipoDocumento()
                If IsNothing(tipoStockDocumentoIN) Then
                    exception = New Exception("Erro ao ler tipo de documento para cabeçalho de nota de saída de stock!")
                    Return Nothing
                End If

                If IsNothing(tipoStockDocumentoIN.EntityId) Then
                    exception = New Exception("Erro ao ler tipo de documento para cabeçalho de nota de saída de stock (vazio)!")
                    Return Nothing
                End If
                ' Three paths follow: purchase entry (Type "I"), stock order (Type "A") and, for
                ' any other type, withdrawal (Type "O"). Returned goods never reach this loop.
                If documentoCb.Tipo_Doc = DocumentoCbTable.TipoDocumento.NotaEntradaStock Then
                    Dim stockBody As New StockBodyTable(Me.ModelContext)
                    'nota de entrada de stock de compras
                    With stockBody
                        .Init()
                        ' Stock line codes are product id, a dash, and document line id. Output
                        ' lines add "O" plus a letter, and requisition lines add "R".
                        .Code = produto.EntityId & "-" & documentoLn.EntityId
                        .StockHeaderID = stockHeader.EntityId
                        .StockHeaderCode = stockHeader.Code
                        ' Type "I" marks an entry line. Withdrawals find open entry lines through
                        ' GetInStockBodyEntriesByProduct and consume their Quantity.
                        .Type = "I"
                        ' An entry line has no origin of its own, so all its I-links stay empty.
                        .IID = Nothing
                        .ICode = Nothing
                        .IDocTypeID = Nothing
                        .IDocTypeCode = Nothing
                        .IDocID = Nothing
                        .IDocCode = Nothing
                        .IDocLineID = Nothing
                        .IDocLineCode = Nothing
                        ' The Doc fields point at the source document and line. DocLineID is the
                        ' line's EntityId and DocLineCode its Linha number.
                        .DocTypeID = documentoCb.Tipo_Doc
                        .DocTypeCode = tipoStockDocumentoIN.Abreviatura
                        .DocID = documentoCb.EntityId
                        .DocCode = documentoCb.EntityId2
                        .DocLineID = documentoLn.EntityId
                        .DocLineCode = documentoLn.Linha
                        ' This path only runs for NotaEntradaStock, so the client fields come out
                        ' Nothing and the supplier fields come from fornecedor.
                        .ClientID = If(documentoCb.Tipo_Doc = DocumentoCbTable.TipoDocumento.NotaEntradaStockDevolvido, cliente.EntityId, Nothing)
                        .ClientCode = If(documentoCb.Tipo_Doc = DocumentoCbTable.TipoDocumento.NotaEntradaStockDevolvido, cliente.EntityId2, Nothing)
                        .SupplierID = If(documentoCb.Tipo_Doc = DocumentoCbTable.TipoDocumento.NotaEntradaStock, fornecedor.EntityId, Nothing)
                        .SupplierCode = If(documentoCb.Tipo_Doc = DocumentoCbTable.TipoDocumento.NotaEntradaStock, fornecedor.EntityId2, Nothing)
                        .ProductID = produto.EntityId
                        .ProductCode = produto.EntityId2
                        ' An entry is dated with the supplier document date when present,
                        ' otherwise with the document date.
                        .StockDate = If(documentoCb.Tipo_Doc = DocumentoCbTable.TipoDocumento.NotaEntradaStock, If(IsNothing(documentoCb.DataDocFor), currentDateTime, documentoCb.DataDocFor), currentDateTime)
                        ' An entry starts with IQuantity and Quantity both equal to the line
                        ' quantity, and nothing taken yet. Quantity is the part still available,
                        ' and each withdrawal moves part of it into OQuantity. An entry of 10
                        ' followed by a withdrawal of 4 holds IQuantity 10, OQuantity 4 and
                        ' Quantity 6.
                        .ZQuantity = New Decimal(0)
                        .BQuantity = New Decimal(0)
                        .IQuantity = documentoLn.Quantidade
                        .OQuantity = New Decimal(0)
                        .Quantity = documentoLn.Quantidade
                        .IsArchived = False
                        .IsActive = True
                        .IsDeleted = False
                        .CreatedAt = currentDateTime
                        .CreatedBy = documentoCb.GetUserModificado()
                        .UpdatedAt = Nothing
                        .UpdatedBy = Nothing
                        .DeletedAt = Nothing
                        .DeletedBy = Nothing
                    End With

                    ' The new entry line is saved in full before product stock is raised.
                    If stockBody.Save() = False Then
                        exception = New Exception("Erro ao criar linha de nota de entrada de stock!")
                        Return Nothing
                    End If

                    'atualizar o stock do produto
                    produto.Existencias = If(IsNothing(produto.Existencias), New Decimal(0), produto.Existencias) + documentoLn.Quantidade
                    produto.Existen_Dispon = If(IsNothing(produto.Existen_Dispon), New Decimal(0), produto.Existen_Dispon) + documentoLn.Quantidade
                    If produto.Save("Existencias", "Existen_Dispon") = False Then
                        exception = New Exception("Erro ao atualizar stock de produto!")
                        Return Nothing
                    End If

                    ' The row is matched by the entry's supplier, which on this path is always the
                    ' document's supplier. The first row without supplier is only used when that
                    ' supplier's EntityId is Nothing.
                    Dim produtoFornecedor2 As ProdutosFornecedoresTable = Nothing
                    If produtoFornecedorDictionary.Count > 0 Then
                        For Each produtoFornecedor As ProdutosFornecedoresTable In produtoFornecedorDictionary.Values
                            If IsNothing(stockBody.SupplierID) Then
                                If IsNothing(produtoFornecedor.CodFornecedor) Then
                                    produtoFornecedor2 = produtoFornecedor
                                    Exit For
                                Else
                                    Continue For
                                End If
                            ElseIf stockBody.SupplierCode = produtoFornecedor.CodFornecedor Then
                                produtoFornecedor2 = produtoFornecedor
                                Exit For
                            End If
                        Next
                    End If

                    ' With no matching row and no supplier on the line, a product-supplier row
                    ' without a supplier is created with zero stock and zero price, and the
                    ' entry's quantity is then added to it.
                    If IsNothing(produtoFornecedor2) Then
                        If Not IsNothing(stockBody.SupplierID) Then
                            exception = New Exception("Erro: Associação produtos/fornecedores não encontrada!")
                            Return Nothing
                        Else
                            produtoFornecedor2 = CreateProductSupplierWithoutSupplier(produto)
                            If IsNothing(produtoFornecedor2) Then
                                exception = New Exception("Erro ao criar associação de produtos/fornecedores!")
                                Return Nothing
                            End If
                        End If
                    End If

                    ' Price alerts apply only to rows tied to a supplier (CodFornAuto set). An
                    ' alert is raised when the line price is zero or differs from the stored
                    ' price.
                    If Not IsNothing(produtoFornecedor2.CodFornAuto) Then
                        If documentoLn.Preco_Unit = Decimal.Zero OrElse produtoFornecedor2.PrecoValor <> documentoLn.Preco_Unit Then
                            ' The alert is an internal message record with a fixed sender and
                            ' recipient. Data takes the entry's stock date, Data_Mostra takes this
                            ' call's date, and the message starts unseen.
                            Dim smss As New SmssTable(Me.ModelContext)
                            With smss
                                .Init()
                                .SmsFrom = "Administrador"
                                .SmsTo = "Marta"
                                .Data = stockBody.StockDate
                                .Data_Mostra = currentDateTime
                                .Visto = False

                                ' Both message texts name the product, the document code and the
                                ' supplier's code and name. The zero-price text says the stored
                                ' price is not updated, which matches the price rule below.
                                If documentoLn.Preco_Unit = Decimal.Zero Then
                                    .Assunto = "Preço Compra ZERO para <" + stockBody.ProductCode + ">!"
                                    .SmsMgs = "O preço de compra para o produto <" + stockBody.ProductCode + "> foi definido, na fatura <" + stockBody.DocCode + "> (fornecedor: <" + stockBody.SupplierCode + "> - <" + documentoCb.Nome_Cliente + ">), com o valor ZERO!" + vbCrLf +
                                             "O preço do produto NÃO será atualizado na associação produto / fornecedor."
                                End If

                                ' This block only runs for a non-zero line price whose value
                                ' differs from the stored price, so the zero-price text is kept.
                                If documentoLn.Preco_Unit <> Decimal.Zero AndAlso produtoFornecedor2.PrecoValor <> documentoLn.Preco_Unit Then
                                    ' Equal prices never reach here, because the outer test needs
                                    ' a difference. CStr writes both prices in the current
                                    ' culture's format.
                                    If documentoLn.Preco_Unit > produtoFornecedor2.PrecoValor Then
                                        .Assunto = "Aumento Preço Compra para <" + stockBody.ProductCode + ">!"
                                        .SmsMgs = "O preço de compra para o produto <" + stockBody.ProductCode + "> sofreu aumento, na fatura <" + stockBody.DocCode + "> (fornecedor: <" + stockBody.SupplierCode + "> - <" + documentoCb.Nome_Cliente + ">), passando do valor <" + CStr(produtoFornecedor2.PrecoValor) + "> para <" + CStr(documentoLn.Preco_Unit) + ">!" + vbCrLf +
                                                  "O preço do produto será atualizado na associação produto / fornecedor."
                                    ElseIf documentoLn.Preco_Unit < produtoFornecedor2.PrecoValor Then
                                        .Assunto = "Redução Preço Compra para <" + stockBody.ProductCode + ">!"
                                        .SmsMgs = "O preço de compra para o produto <" + stockBody.ProductCode + "> sofreu uma diminuição, na fatura <" + stockBody.DocCode + "> (fornecedor: <" + stockBody.SupplierCode + "> - <" + documentoCb.Nome_Cliente + ">), passando do valor <" + CStr(produtoFornecedor2.PrecoValor) + "> para <" + CStr(documentoLn.Preco_Unit) + ">!" + vbCrLf +
                                                  "O preço do produto será atualizado na associação produto / fornecedor."
                                    End If
                                End If
                            End With
                            ' The alert is saved after the entry line and product stock. If the
                            ' save fails, those stay saved and the product-supplier row is not
                            ' updated.
                            If smss.Save() = False Then
                                exception = New Exception("Erro ao criar alerta interno!")
                                Return Nothing
                            End If
                        End If
                    End If

                    ' A row without a supplier first takes the last purchase price for the
                    ' product; -1 means that lookup failed.
                    If IsNothing(produtoFornecedor2.CodFornAuto) Then
                        ' The last purchase price is looked up by product code, and any value
                        ' other than -1 is taken as the price, zero included. This applies only to
                        ' rows without supplier, and a positive line price just below can replace
                        ' it.
                        Dim lastPrice As Decimal = produtoFornecedor2.GetLastPriceFromProdutoCode(produto.EntityId2)
                        If lastPrice = -1 Then
                            exception = New Exception("Erro ao obter último preço de compra!")
                            Return Nothing
                        End If
                        produtoFornecedor2.PrecoValor = lastPrice
                    End If
                    ' Stock rises by IQuantity, which equals the line quantity.
                    produtoFornecedor2.Stock += stockBody.IQuantity
                    ' The stored price changes only for a positive line price on an entry
                    ' document. A zero or negative price keeps the previous value: 4.20 replaces
                    ' it, 0 leaves it.
                    produtoFornecedor2.PrecoValor = If(documentoLn.Preco_Unit <= 0 OrElse stockBody.DocTypeID <> DocumentoCbTable.TipoDocumento.NotaEntradaStock, produtoFornecedor2.PrecoValor, documentoLn.Preco_Unit)
                    ' Entry documents date the price with the supplier document date, other types
                    ' with the issue date.
                    produtoFornecedor2.PrecoData = If(stockBody.DocTypeID <> DocumentoCbTable.TipoDocumento.NotaEntradaStock, documentoCb.DataEmissao, documentoCb.DataDocFor)
                    produtoFornecedor2.PrecoDoc = documentoCb.Codigo
                    ' Only these four columns of the row are written.
                    If produtoFornecedor2.Save("Stock", "PrecoValor", "PrecoData", "PrecoDoc") = False Then
                        exception = New Exception("Erro ao atualizar existências de produtos/fornecedores!")
                        Return Nothing
                    End If
                Else
                    ' A stock order only raises the ordered quantity Existen_Encom. Existencias,
                    ' available stock and supplier stock are left unchanged.
                    If documentoCb.Tipo_Doc = DocumentoCbTable.TipoDocumento.NotaPedidoStock Then
                        ' Type "A" marks an ordered-stock line. It is linked to the document's
                        ' supplier and, unlike a purchase entry, dated with this call's date.
                        Dim stockBody As New StockBodyTable(Me.ModelContext)
                        'nota de pedido de stock
                        With stockBody
                            .Init()
                            .Code = produto.EntityId & "-" & documentoLn.EntityId
                            .StockHeaderID = stockHeader.EntityId
                            .StockHeaderCode = stockHeader.Code
                            .Type = "A"
                            .IID = Nothing
                            .ICode = Nothing
                            .IDocTypeID = Nothing
                            .IDocTypeCode = Nothing
                            .IDocID = Nothing
                            .IDocCode = Nothing
                            .IDocLineID = Nothing
                            .IDocLineCode = Nothing
                            .DocTypeID = documentoCb.Tipo_Doc
                            .DocTypeCode = tipoStockDocumentoIN.Abreviatura
                            .DocID = documentoCb.EntityId
                            .DocCode = documentoCb.EntityId2
                            .DocLineID = documentoLn.EntityId
                            .DocLineCode = documentoLn.Linha
                            .ClientID = Nothing
                            .ClientCode = Nothing
                            .SupplierID = fornecedor.EntityId
                            .SupplierCode = fornecedor.EntityId2
                            .ProductID = produto.EntityId
                            .ProductCode = produto.EntityId2
                            .StockDate = currentDateTime
                            .ZQuantity = New Decimal(0)
                            .BQuantity = New Decimal(0)
                            .IQuantity = documentoLn.Quantidade
                            .OQuantity = New Decimal(0)
                            .Quantity = documentoLn.Quantidade
                            .IsArchived = False
                            .IsActive = True
                            .IsDeleted = False
                            .CreatedAt = currentDateTime
                            .CreatedBy = documentoCb.GetUserModificado()
                            .UpdatedAt = Nothing
                            .UpdatedBy = Nothing
                            .DeletedAt = Nothing
                            .DeletedBy = Nothing
                        End With

                        If stockBody.Save() = False Then
                            exception = New Exception("Erro ao criar linha de nota de stock encomendado!")
                            Return Nothing
                        End If

                        'atualizar o stock encomendado do produto
                        produto.Existen_Encom = If(IsNothing(produto.Existen_Encom), New Decimal(0), produto.Existen_Encom) + documentoLn.Quantidade
                        ' Only the ordered quantity column is written.
                        If produto.Save("Existen_Encom") = False Then
                            exception = New Exception("Erro ao atualizar stock encomendado de produto!")
                            Return Nothing
                        End If
                    Else
                        ' Only stock withdrawals reach this branch. requestedStockQuantity starts
                        ' at the full line quantity and shrinks as entries are consumed. Whatever
                        ' is left after the loop is the shortfall.
                        Dim requestedStockQuantity As Decimal = documentoLn.Quantidade
                        ' For each key of stockBodyInDictionary, records how much was taken from
                        ' that entry. The output lines are written from these amounts.
                        Dim depleteStockBodyDictionary As New Dictionary(Of String, Decimal)
                        ' The entries are read again with the same arguments as for the
                        ' consistency check above. This second read is the one consumed.
                        stockBodyInDictionary = stockHeader.GetInStockBodyEntriesByProduct(produto, iDocCode)
                        If IsNothing(stockBodyInDictionary) Then
                            exception = New Exception("Erro ao obter entradas de stock de produto!")
                            Return Nothing
                        End If

                        ' Collects every entry the loop touches, whether emptied or reduced, keyed
                        ' by EntityId.
                        Dim stockBodyInDictionary2 As New Dictionary(Of String, StockBodyTable)
                        ' These warnings do not stop the withdrawal; each is appended on a new
                        ' line of warnings.
                        If stockBodyInDictionary.Count = 0 Then
                            ' A Nothing warnings text is made empty first so that Trim works. The
                            ' first warning therefore gets no leading newline.
                            warnings = If(IsNothing(warnings), "", warnings)
                            warnings &= If(warnings.Trim().Length > 0, Environment.NewLine, String.Empty) & "Artigo " & produto.EntityId2 & " sem existências (stock de compras)!"
                        End If
                        If produto.Existencias <= Decimal.Zero Then
                            warnings = If(IsNothing(warnings), "", warnings)
                            warnings &= If(warnings.Trim().Length > 0, Environment.NewLine, String.Empty) & "Artigo " & produto.EntityId2 & " sem existências (stock de produto)!"
                        End If
                        If produto.Existen_Dispon <= Decimal.Zero Then
                            warnings = If(IsNothing(warnings), "", warnings)
                            warnings &= If(warnings.Trim().Length > 0, Environment.NewLine, String.Empty) & "Artigo " & produto.EntityId2 & " sem existências disponíveis (stock disponivel de produto)!"
                        End If

                        ' Withdrawal consumes the entries in the order
                        ' GetInStockBodyEntriesByProduct returns them. An entry smaller than or
                        ' equal to the rest is emptied and archived; the first larger one is
                        ' reduced, and the loop stops. For example, with a request of 7 and
                        ' entries of 5 and 4, the first goes to 0 (OQuantity +5), the second to 2
                        ' (OQuantity +2), and nothing is left. With entries totalling only 3, the
                        ' remaining 4 is left in requestedStockQuantity for the requisition.
                        For Each pair As KeyValuePair(Of String, StockBodyTable) In stockBodyInDictionary
                            ' Once the request reaches zero, the remaining entries are visited but
                            ' left untouched. An entry whose Quantity is already zero still passes
                            ' the ">=" test. It is archived with nothing taken and recorded with a
                            ' depleted amount of 0, so it gets no output line later.
                            If requestedStockQuantity > Decimal.Zero Then
                                If requestedStockQuantity >= pair.Value.Quantity Then
                                    depleteStockBodyDictionary(pair.Key) = pair.Value.Quantity
                                    requestedStockQuantity = Decimal.Subtract(requestedStockQuantity, pair.Value.Quantity)

                                    ' The whole remaining Quantity moves to OQuantity. An entry at
                                    ' IQuantity 5, OQuantity 0 and Quantity 5 ends at OQuantity 5
                                    ' and Quantity 0, and is archived.
                                    pair.Value.OQuantity = Decimal.Add(pair.Value.OQuantity, pair.Value.Quantity)
                                    pair.Value.Quantity = Decimal.Zero
                                    pair.Value.IsArchived = True
                                    pair.Value.UpdatedAt = currentDateTime
                                    pair.Value.UpdatedBy = documentoCb.GetUserModificado()

                                    If pair.Value.Save("OQuantity", "Quantity", "IsArchived", "UpdatedAt", "UpdatedBy") = False Then
                                        ' Entries are saved one at a time. A failure midway leaves
                                        ' the earlier entries already consumed.
                                        exception = New Exception("Erro ao atualizar existências!")
                                        Return Nothing
                                    End If

                                    ' Emptied entries are kept so an output line can be written
                                    ' for each after the loop.
                                    stockBodyInDictionary2.Add(pair.Value.EntityId, pair.Value)
                                Else
                                    ' A partial take leaves the entry open. A request of 2 against
                                    ' Quantity 4 records 2, raises OQuantity by 2, leaves Quantity
                                    ' at 2, and sets the request to zero.
                                    depleteStockBodyDictionary(pair.Key) = requestedStockQuantity

                                    pair.Value.OQuantity = Decimal.Add(pair.Value.OQuantity, requestedStockQuantity)
                                    pair.Value.Quantity = Decimal.Subtract(pair.Value.Quantity, requestedStockQuantity)

                                    pair.Value.UpdatedAt = currentDateTime
                                    pair.Value.UpdatedBy = documentoCb.GetUserModificado()

                                    requestedStockQuantity = Decimal.Zero
                                    ' IsArchived is not in this column list, so the entry keeps
                                    ' its open state.
                                    If pair.Value.Save("OQuantity", "Quantity", "UpdatedAt", "UpdatedBy") = False Then
                                        exception = New Exception("Erro ao atualizar existências!")
                                        Return Nothing
                                    End If
                                    stockBodyInDictionary2.Add(pair.Value.EntityId, pair.Value)
                                    Exit For
                                End If
                            End If
                        Next

                        ' Each output line gets a letter suffix from Chr(i): 65 gives "A". After
                        ' "Z" (90) the counter jumps to 97, so the 27th output line of one
                        ' document line gets "a". The counter restarts at "A" for every document
                        ' line.
                        Dim i As Integer = 65
                        ' Output lines are written in the order the entries were touched, one for
                        ' each entry with a positive taken amount.
                        For Each pair As KeyValuePair(Of String, StockBodyTable) In stockBodyInDictionary2
                            ' depleteStockBodyDictionary is keyed by the keys of
                            ' stockBodyInDictionary, while stockBodyInDictionary2 is keyed by
                            ' EntityId. This lookup therefore only works when those keys are each
                            ' entry's EntityId. Entries whose depleted amount is zero or less get
                            ' no output line.
                            If depleteStockBodyDictionary(pair.Key) <= 0 Then
                                Continue For
                            End If
                            Dim stockBody As New StockBodyTable(Me.ModelContext)
                            With stockBody
                                .Init()
                                .Code = produto.EntityId & "-" & documentoLn.EntityId & "O" & Chr(i)
                                .StockHeaderID = stockHeader.EntityId
                                .StockHeaderCode = stockHeader.Code
                                ' Type "O" marks an output line. Its I-links copy the consumed
                                ' entry's id, code, type and source document line, so each output
                                ' points at the entry it drew from.
                                .Type = "O"
                                .IID = pair.Value.ID
                                .ICode = pair.Value.Code
                                .IDocTypeID = pair.Value.DocTypeID
                                .IDocTypeCode = pair.Value.DocTypeCode
                                .IDocID = pair.Value.DocID
                                .IDocCode = pair.Value.DocCode
                                .IDocLineID = pair.Value.DocLineID
                                .IDocLineCode = pair.Value.DocLineCode
                                .DocTypeID = documentoCb.Tipo_Doc
                                .DocTypeCode = tipoStockDocumentoIN.Abreviatura
                                .DocID = documentoCb.EntityId
                                .DocCode = documentoCb.EntityId2
                                .DocLineID = documentoLn.EntityId
                                .DocLineCode = documentoLn.Linha
                                ' An output line carries the customer of the withdrawal and the
                                ' supplier of the consumed entry. That supplier decides which
                                ' product-supplier row is reduced below.
                                .ClientID = cliente.EntityId
                                .ClientCode = cliente.EntityId2
                                .SupplierID = pair.Value.SupplierID
                                .SupplierCode = pair.Value.SupplierCode
                                .ProductID = produto.EntityId
                                .ProductCode = produto.EntityId2
                                .StockDate = currentDateTime
                                .ZQuantity = New Decimal(0)
                                .BQuantity = New Decimal(0)
                                .IQuantity = New Decimal(0)
                                .OQuantity = depleteStockBodyDictionary(pair.Key)
                                ' The output line stores the taken amount as positive OQuantity
                                ' and negative Quantity, and is created already archived.
                                .Quantity = Decimal.Multiply(-1, depleteStockBodyDictionary(pair.Key))
                                .IsArchived = True
                                .IsActive = True
                                .IsDeleted = False
                                .CreatedAt = currentDateTime
                                .CreatedBy = documentoCb.GetUserModificado()
                                .UpdatedAt = Nothing
                                .UpdatedBy = Nothing
                                .DeletedAt = Nothing
                                .DeletedBy = Nothing
                            End With

                            If stockBody.Save() = False Then
                                exception = New Exception("Erro ao criar linha de nota de entrada de stock!")
                                Return Nothing
                            End If

                            ' Nothing lists are made empty so the separator test in the appends
                            ' works. The first id is written without a leading ";".
                            If IsNothing(stockHeader.IFromDocIDs) Then
                                stockHeader.IFromDocIDs = String.Empty
                            End If

                            If IsNothing(stockHeader.IFromDocCodes) Then
                                stockHeader.IFromDocCodes = String.Empty
                            End If

                            With stockHeader
                                ' The source document ids and codes of every entry used are
                                ' appended as ";"-separated lists, without removing repeats, e.g.
                                ' "12;15;12".
                                .IFromDocIDs &= If(stockHeader.IFromDocIDs.Trim().Length > 0, ";", "") & stockBody.IDocID
                                .IFromDocCodes &= If(stockHeader.IFromDocCodes.Trim().Length > 0, ";", "") & stockBody.IDocCode
                            End With

                            ' The header's lists are saved after each output line, so they grow
                            ' one entry at a time.
                            If stockHeader.Save("IFromDocIDs", "IFromDocCodes") = False Then
                                exception = New Exception("Erro ao alterar cabeçalho de nota de saída de stock!")
                                Return Nothing
                            End If
                            i += 1
                            ' Skipping codes 91 to 96 moves the suffix from "Z" straight to "a".
                            ' There is no second jump, so the 53rd output line of one document
                            ' line gets Chr(123).
                            If i = 91 Then
                                i = 97
                            End If

                            ' The row is matched by the consumed entry's supplier, with the same
                            ' first-match rule as on the entry path.
                            Dim produtoFornecedor2 As ProdutosFornecedoresTable = Nothing
                            If produtoFornecedorDictionary.Count > 0 Then
                                For Each produtoFornecedor As ProdutosFornecedoresTable In produtoFornecedorDictionary.Values
                                    If IsNothing(stockBody.SupplierID) Then
                                        If IsNothing(produtoFornecedor.CodFornecedor) Then
                                            produtoFornecedor2 = produtoFornecedor
                                            Exit For
                                        Else
                                            Continue For
                                        End If
                                    ElseIf stockBody.SupplierCode = produtoFornecedor.CodFornecedor Then
                                        produtoFornecedor2 = produtoFornecedor
                                        Exit For
                                    End If
                                Next
                            End If

                            If IsNothing(produtoFornecedor2) Then
                                exception = New Exception("Erro: Associação produtos/fornecedores não encontrada!")
                                Return Nothing
                            Else
                                ' Withdrawal needs an existing product-supplier row; unlike the
                                ' entry path, none is created. A row whose stock would drop below
                                ' zero stops the run.
                                produtoFornecedor2.Stock -= stockBody.OQuantity
                                If produtoFornecedor2.Stock < Decimal.Zero Then
                                    exception = New Exception("Erro: Associação produtos/fornecedores com stock inferior a zero!")
                                    Return Nothing
                                End If
                            End If

                            ' Only Stock is written. The test above ensures it is not below zero.
                            If produtoFornecedor2.Save("Stock") = False Then
                                exception = New Exception("Erro ao atualizar existências de produtos/fornecedores!")
                                Return Nothing
                            End If
                        Next

                        ' The source document is marked ready and not executing once for every
                        ' withdrawal line, before that line's shortfall is handled.
                        documentoCb.Executing = False
                        documentoCb.Pronto = True
                        If documentoCb.Save("Executing", "Pronto") = False Then
                            exception = New Exception("Erro ao alterar estado de produção de documento!")
                            Return Nothing
                        End If

                        'nota de requisição de stock
                        If requestedStockQuantity > Decimal.Zero Then
                            warnings = If(IsNothing(warnings), "", warnings)
                            warnings &= If(warnings.Trim().Length > 0, Environment.NewLine, String.Empty) & "Artigo " & produto.EntityId2 & " sem existências suficientes (stock de compras)!"
                            Dim fornecedor2 As FornecedoresTable = Nothing
                            ' -1 and the empty string mean that no supplier was found. Both become
                            ' Nothing on the requisition line.
                            Dim fornecedorID As Long? = -1
                            Dim fornecedorCode As String = String.Empty
                            If produtoFornecedorDictionary.Count > 0 Then
                                ' Picks the product-supplier row with the lowest positive price;
                                ' null and zero prices are skipped. With prices 0, 12.5 and 10,
                                ' the row at 10 wins. On a tie the first row stays, because the
                                ' test is a strict "<".
                                Dim maxPrice As Decimal = Decimal.MaxValue
                                For Each prodForn As ProdutosFornecedoresTable In produtoFornecedorDictionary.Values
                                    If If(IsNothing(prodForn.PrecoValor), 0, prodForn.PrecoValor) < maxPrice AndAlso If(IsNothing(prodForn.PrecoValor), 0, prodForn.PrecoValor) > 0 Then
                                        maxPrice = If(IsNothing(prodForn.PrecoValor), 0, prodForn.PrecoValor)
                                        ' The supplier is loaded for every row that becomes the
                                        ' new lowest price, and a failed load stops the run even
                                        ' if a cheaper row follows. A supplier with either key
                                        ' Nothing leaves fornecedorID at -1 but still sets
                                        ' fornecedor2, and that also skips the invoice fallback
                                        ' below.
                                        fornecedor2 = prodForn.GetFornecedor()
                                        If IsNothing(fornecedor2) Then
                                            exception = New Exception("Erro ao ler carregar fornecedor de produto!")
                                            Return Nothing
                                        End If

                                        ' And evaluates both tests. The supplier is taken only
                                        ' when both keys are present.
                                        If Not IsNothing(fornecedor2.EntityId) And Not IsNothing(fornecedor2.EntityId2) Then
                                            fornecedorID = fornecedor2.EntityId
                                            fornecedorCode = fornecedor2.EntityId2
                                        End If
                                    End If
                                Next
                            End If

                            ' When no priced product-supplier row exists, the supplier of the
                            ' product's last supplier invoice is used. If that invoice has no
                            ' EntityId, the requisition line carries no supplier.
                            If IsNothing(fornecedor2) Then
                                ' This runs only when no priced product-supplier row gave a
                                ' supplier object. A Nothing result is a failure that stops the
                                ' run.
                                Dim documentoCb4 As DocumentoCbTable = produto.GetLastIssuedFaturaFornecedorDocumentoCb()
                                If IsNothing(documentoCb4) Then
                                    exception = New Exception("Erro ao ler carregar última fatura de fornecedor relativa ao produto!")
                                    Return Nothing
                                End If
                                If Not IsNothing(documentoCb4.EntityId) Then
                                    fornecedor2 = documentoCb4.GetFornecedor()
                                    If IsNothing(fornecedor2) Then
                                        exception = New Exception("Erro ao ler carregar fornecedor de produto!")
                                        Return Nothing
                                    End If

                                    If Not IsNothing(fornecedor2.EntityId) And Not IsNothing(fornecedor2.EntityId2) Then
                                        fornecedorID = fornecedor2.EntityId
                                        fornecedorCode = fornecedor2.EntityId2
                                    End If
                                End If
                            End If

                            ' The requisition header is created only on the first shortfall. Later
                            ' lines, and later calls that pass the same header back by reference,
                            ' add to it.
                            If IsNothing(requestStockHeader) Then
                                'nota de requisição de stock (para conhecimento)
                                Dim tipoStockDocumentoRequest = New TiposDocumentosTable(Me.ModelContext, DocumentoCbTable.TipoDocumento.NotaRequisicaoStock)
                                ' The requisition document type is read only when the header is
                                ' first created here.
                                If Not tipoStockDocumentoRequest.Refresh() Then
                                    exception = New Exception("Erro ao ler tipo de documento para cabeçalho de nota de stock (requisição)!")
                                    Return Nothing
                                End If

                                Dim lastCodeRequest As Integer = 0
                                ' requestStockHeader is a ByRef argument. The caller therefore
                                ' holds this header even when a later step fails and the method
                                ' returns Nothing.
                                requestStockHeader = New StockHeaderTable(Me.ModelContext)
                                With requestStockHeader
                                    .Init()
                                    .DocTypeID = DocumentoCbTable.TipoDocumento.NotaRequisicaoStock
                                    ' The code is drawn from the same series as the main header,
                                    ' under the requisition type.
                                    .Code = .GetEmissaoNextCode2(True, documentoCb.Serie, lastCodeRequest)
                                    .DocDate = currentDateTime
                                    .DocTypeCode = tipoStockDocumentoRequest.Abreviatura
                                    .FromDocID = stockHeader.FromDocID
                                    .FromDocCode = stockHeader.FromDocCode
                                    .ClientID = stockHeader.ClientID
                                    .ClientCode = stockHeader.ClientCode
                                    ' The requisition header carries the customer but no supplier.
                                    ' The chosen supplier is stored on each line.
                                    .SupplierID = Nothing
                                    .SupplierCode = Nothing
                                    .Lines = 0
                                    .IFromDocIDs = Nothing
                                    .IFromDocCodes = Nothing
                                    .IsArchived = False
                                    .IsActive = True
                                    .IsDeleted = False
                                    .CreatedAt = currentDateTime
                                    ' CreatedBy comes from the main header, so all headers of one
                                    ' call share the creator.
                                    .CreatedBy = stockHeader.CreatedBy
                                    .UpdatedAt = Nothing
                                    .UpdatedBy = Nothing
                                    .DeletedAt = Nothing
                                    .DeletedBy = Nothing
                                End With

                                If requestStockHeader.Save() = False Then
                                    exception = New Exception("Erro ao criar cabeçalho de nota de stock (requisição)!")
                                    Return Nothing
                                End If
                            End If

                            Dim stockBodyRequest As New StockBodyTable(Me.ModelContext)
                            With stockBodyRequest
                                .Init()
                                .Code = produto.EntityId & "-" & documentoLn.EntityId & "R"
                                .StockHeaderID = requestStockHeader.EntityId
                                .StockHeaderCode = requestStockHeader.Code
                                .Type = "R"
                                .IID = Nothing
                                .ICode = Nothing
                                .IDocTypeID = Nothing
                                .IDocTypeCode = Nothing
                                .IDocID = Nothing
                                .IDocCode = Nothing
                                .IDocLineID = Nothing
                                .IDocLineCode = Nothing
                                .DocTypeID = documentoCb.Tipo_Doc
                                .DocTypeCode = tipoStockDocumentoIN.Abreviatura
                                ' Unlike the output lines, DocID and DocCode come from Codigo_Auto
                                ' and Codigo of the source document. DocLineID holds the document
                                ' line's EntityId, and the split below uses it to find the source
                                ' line.
                                .DocID = documentoCb.Codigo_Auto
                                .DocCode = documentoCb.Codigo
                                .DocLineID = documentoLn.EntityId
                                .DocLineCode = documentoLn.Linha
                                .ClientID = cliente.EntityId
                                .ClientCode = cliente.EntityId2
                                ' A fornecedorID of -1 becomes Nothing, and so does a code that is
                                ' blank after Trim.
                                .SupplierID = If(fornecedorID <= 0, Nothing, fornecedorID)
                                .SupplierCode = If(fornecedorCode.Trim.Length = 0, Nothing, fornecedorCode.Trim)
                                .ProductID = produto.EntityId
                                .ProductCode = produto.EntityId2
                                .StockDate = currentDateTime
                                .ZQuantity = New Decimal(0)
                                .BQuantity = New Decimal(0)
                                ' IQuantity and Quantity both equal the shortfall. A line of 8
                                ' with 5 taken from entries gives a requisition line of 3.
                                .IQuantity = requestedStockQuantity
                                .OQuantity = New Decimal(0)
                                .Quantity = requestedStockQuantity
                                .IsArchived = False
                                .IsActive = True
                                .IsDeleted = False
                                .CreatedAt = currentDateTime
                                .CreatedBy = documentoCb.GetUserModificado()
                                .UpdatedAt = Nothing
                                .UpdatedBy = Nothing
                                .DeletedAt = Nothing
                                .DeletedBy = Nothing
                            End With
                            If stockBodyRequest.Save() = False Then
                                exception = New Exception("Erro ao criar linha de nota de requisição de stock!")
                                Return Nothing
                            End If
                        End If

                        'atualizar o stock do produto
                        produto.Existencias = If(IsNothing(produto.Existencias), New Decimal(0), produto.Existencias) - documentoLn.Quantidade
                        ' Product stock drops by the full line quantity, including the part sent
                        ' to the requisition, and is floored at zero. Existencias 5 with a line of
                        ' 8 ends at 0, not -3.
                        produto.Existencias = If(produto.Existencias < Decimal.Zero, New Decimal(0), produto.Existencias)
                        ' Available stock follows the same floor rule: Existen_Dispon 2 with a
                        ' line of 8 ends at 0.
                        produto.Existen_Dispon = If(IsNothing(produto.Existen_Dispon), New Decimal(0), produto.Existen_Dispon) - documentoLn.Quantidade
                        produto.Existen_Dispon = If(produto.Existen_Dispon < Decimal.Zero, New Decimal(0), produto.Existen_Dispon)

                        ' Product stock is saved once per withdrawal line, after that line's
                        ' output and requisition lines.
                        If produto.Save("Existencias", "Existen_Dispon") = False Then
                            exception = New Exception("Erro ao atualizar stock de produto!")
                            Return Nothing
                        End If
                    End If
                End If
            Next 'For Each documentoLn In documentoLnDictionary
        End If

        ' Reloaded before its line count and related archiving are updated; createdStockDocuments
        ' is passed through by reference.
        If stockHeader.Refresh() = False Then
            exception = New Exception("Erro ao obter ID de Nota de Stock!")
            Return Nothing
        End If

        ' The line count and related archiving of the main header are updated only after all of
        ' its lines exist.
        If Not Me.UpdateLinesAndRelatedIsArchived(stockHeader, createdStockDocuments) Then
            exception = New Exception("Erro ao atualizar numero de linhas no cabeçalho da Nota de Stock e estado de arquivamento nas Notas de Entrada de Stock relacionadas!")
            Return Nothing
        End If

        If Not IsNothing(stockHeaderDamaged) Then
            If stockHeaderDamaged.Refresh() = False Then
                exception = New Exception("Erro ao obter ID de Nota de Stock danificado!")
                Return Nothing
            End If

            ' The damaged header is processed only when it has an EntityId after the refresh. It
            ' is passed without createdStockDocuments.
            If Not IsNothing(stockHeaderDamaged.EntityId) Then
                If Not Me.UpdateLinesAndRelatedIsArchived(stockHeaderDamaged) Then
                    exception = New Exception("Erro ao atualizar numero de linhas no cabeçalho da Nota de Stock e estado de arquivamento nas Notas de Entrada de Stock relacionadas!")
                    Return Nothing
                End If
            End If
        End If

        'nota de requisição
        If Not IsNothing(requestStockHeader) Then
            ' This block runs whenever requestStockHeader is set, including when the caller passed
            ' one in and this call added no shortfall to it.
            Dim stockRequestBodyDictionary = requestStockHeader.GetLines()
            If IsNothing(stockRequestBodyDictionary) Then
                exception = New Exception("Erro ao ler corpo de Nota de Requisição de Stock!")
                Return Nothing
            End If

            ' A requisition header without lines stops the run before any new document is created.
            If stockRequestBodyDictionary.Count = 0 Then
                exception = New Exception("Erro ao obter linhas de Nota de Requisição de Stock!")
                Return Nothing
            End If

            'criar um novo documento com as linhas de produto em falta
            documentoCb2 = New DocumentoCbTable(Me.ModelContext)
            Dim lastDocumentoCode As Integer = 0
            Dim newDocumentoCod As String = Nothing
            With documentoCb2
                .Init()
                ' The new document has the same series and type as the source, so it is a stock
                ' withdrawal like the one it splits.
                .Serie = documentoCb.Serie
                .Tipo_Doc = documentoCb.Tipo_Doc
                ' GetTempNextCode2 returns Nothing on failure. lastDocumentoCode is passed in here
                ' and stored as intNumero further down.
                newDocumentoCod = DocumentoCbTable.GetTempNextCode2(Me.ModelContext, documentoCb.Tipo_Doc, True, lastDocumentoCode)
                If newDocumentoCod Is Nothing Then
                    exception = New Exception("Erro ao obter código do documento!")
                    Return Nothing
                End If
                .Codigo = newDocumentoCod
                .Cod_Cliente = documentoCb.Cod_Cliente
                .Data_Pedido = documentoCb.Data_Pedido
                .Data_Entrega = documentoCb.Data_Entrega
                .Requisicao = documentoCb.Requisicao
                ' Monetary totals and counts start at zero and are filled in after the new lines
                ' exist.
                .Area_Total = New Decimal(0)
                .N_Linhas = 0
                .Total_PC = 0
                .Modificado = Nothing
                .Observacoes = documentoCb.Observacoes
                .Nome_Cliente = documentoCb.Nome_Cliente
                .CBarras = Nothing
                .Peso_Total = New Decimal(0)
                .OPrinted = False
                .Valor_Base = New Decimal(0)
                .Descontos = New Decimal(0)
                .CstTransp = documentoCb.CstTransp
                .ValorTotal = New Decimal(0)
                .ValorIva = New Decimal(0)
                .AgrvEnergetico = New Decimal(0)
                .GrandTotal = New Decimal(0)
                .Desconto_PP = documentoCb.Desconto_PP
                .PercentDescontoPP = documentoCb.PercentDescontoPP
                .ValorDescPP = New Decimal(0)
                .PercentDescontoGlobal = documentoCb.PercentDescontoGlobal
                .DescontosGlobais = documentoCb.DescontosGlobais
                .DataEmissao = documentoCb.DataEmissao
                .CodRecibo = Nothing
                .Export_GRM = False
                .CodGRM = Nothing
                .Export_FT = False
                .CodFT = Nothing
                .Export_GT = False
                .CodGT = Nothing
                .Export_GTO = False
                .CodGTO = Nothing
                .Export_OP = documentoCb.Export_OP
                ' The new document's production code is its own new code.
                .CodOP = .Codigo
                .Export_OPNC = False
                .CodOPNC = Nothing
                .Export_OPM = False
                .CodOPM = Nothing
                .Total_VD = 0
                .Cod_Obra = documentoCb.Cod_Obra
                .Viatura = documentoCb.Viatura
                .Local_Carga = documentoCb.Local_Carga
                .Local_Descarga = documentoCb.Local_Descarga
                .Data_Carga = documentoCb.Data_Carga
                .Hora_Carga = documentoCb.Hora_Carga
                .Nome = documentoCb.Nome
                .Morada = documentoCb.Morada
                .Localidade = documentoCb.Localidade
                .Cod_Postal = documentoCb.Cod_Postal
                .Cidade = documentoCb.Cidade
                .Pais = documentoCb.Pais
                .Mesmo_Destino = documentoCb.Mesmo_Destino
                .Criado = documentoCb.Modificado
                .CodOrc = documentoCb.CodOrc
                .Export_ORC = False
                .CodOPMT = Nothing
                .Export_OPMT = False
                .CodNTD = Nothing
                .Export_NTD = False
                .CodNTC = Nothing
                .Export_NTC = False
                .CodVND = Nothing
                .Export_VND = False
                ' The ready and executing flags start cleared, while the source was marked ready
                ' by the withdrawal path.
                .Pronto = False
                .Executing = False
                .Optimizado = False
                .AreaOptz = New Decimal(0)
                .CodDEV = Nothing
                .Export_DEV = False
                .CodEMP = Nothing
                .Export_EMP = False
                .CodENC = Nothing
                .Export_ENC = False
                .Liquidado = False
                .CodDocFor = documentoCb.CodDocFor
                .DataDocFor = documentoCb.DataDocFor
                .Vendedor = documentoCb.Vendedor
                .ExportCont = False
                .Emitir = False
                .Area_Total_Optz = New Decimal(0)
                .Peso_Total_Optz = New Decimal(0)
                .Cod_NC = Nothing
                .Export_NC = False
                .Total_ML = New Decimal(0)
                .Data_Conclusao = documentoCb.Data_Conclusao
                .Export_FT_FC = False
                .CodFT_FC = Nothing
                .Export_GRM_FC = False
                .CodGRM_FC = Nothing
                .Export_GT_FC = False
                .CodGT_FC = Nothing
                .Export_GTO_FC = False
                .CodGTO_FC = Nothing
                .Export_VND_FC = False
                .CodVND_FC = Nothing
                .InvoiceStatus = "N"
                .Hash = "####"
                .HashControl = Nothing
                .Desc_Vendedor = documentoCb.Desc_Vendedor
                .DataPago = documentoCb.DataPago
                .Etiq_Caixa = documentoCb.Etiq_Caixa
                .Liquidado1 = False
                .Contencioso = False
                .VPendente = New Decimal(0)
                .DataVencimento = documentoCb.DataVencimento
                .Export_XML = False
                .intNumero = lastDocumentoCode
                .InEdit = False
                .PagoPor = Nothing
                .CodPagamento = Nothing
                .Taxa_Iva = Nothing
                .Cond_Pagamento = documentoCb.Cond_Pagamento
                .RIsencao = documentoCb.RIsencao
                .TipoDespesa = documentoCb.TipoDespesa
                .NIF = documentoCb.NIF
                .SentAT = False
                .ATDocCodeID = "VAZIO"
                .Percent_Retencao = documentoCb.Percent_Retencao
                .Valor_Retencao = New Decimal(0)
                .Total_Sem_Retencao = New Decimal(0)
                ' The new document's internal notes name the source document whose missing
                ' material it holds.
                .ObservInternas = documentoCb.ObservInternas + vbCrLf + "Material em falta do documento " & documentoCb.EntityId2
                .SEPA = documentoCb.SEPA
                .EmailSEPA = documentoCb.EmailSEPA
                .FicheiroSEPA = documentoCb.FicheiroSEPA
                .Cambio = documentoCb.Cambio
                .Moeda = documentoCb.Moeda
                .MoedaSec = documentoCb.MoedaSec
                .HashText = Nothing
            End With
            ' The new header is saved in full before its lines, which link to it through its
            ' EntityId.
            If documentoCb2.Save() = False Then
                exception = New Exception("Erro ao criar novo documento!")
                Return Nothing
            End If

            'criar as linhas do novo documento
            Dim lineIndex As Integer = 1
            For Each stockHeaderRequestBody In stockRequestBodyDictionary.Values
                ' The source line is found in the lines read at the start, by the requisition
                ' line's DocLineID. The dictionary's keys must therefore be the line EntityIds
                ' stored there. The object found is the one reduced further down.
                Dim documentoLn2 As DocumentoLnTable = documentoLnDictionary(stockHeaderRequestBody.DocLineID.Value)
                Dim documentoLn3 As New DocumentoLnTable(Me.ModelContext)
                With documentoLn3
                    .Init()
                    ' The new line's Codigo takes the new header's EntityId.
                    .Codigo = documentoCb2.EntityId
                    .Cod_Prod = documentoLn2.Cod_Prod
                    ' Quantity is the shortfall. Sizes, description, prices, discount rates, VAT
                    ' rate and the other product details are copied from the source line, while
                    ' areas, weights and computed values start at zero.
                    .Quantidade = stockHeaderRequestBody.Quantity
                    .Largura = documentoLn2.Largura
                    .Altura = documentoLn2.Altura
                    .CBarras = Nothing
                    .Area = New Decimal(0)
                    .Peso_Unit = New Decimal(0)
                    .Peso_TL = New Decimal(0)
                    .CodWork = documentoLn2.CodWork
                    .Notas = documentoLn2.Notas
                    .TpProd = documentoLn2.TpProd
                    .CaixaDp = documentoLn2.CaixaDp
                    .Cod_Prod_Dp = documentoLn2.Cod_Prod_Dp
                    .CaixaTrp = documentoLn2.CaixaTrp
                    .Cod_Prod_Trp = documentoLn2.Cod_Prod_Trp
                    .Descricao = documentoLn2.Descricao
                    .ArestaMM = documentoLn2.ArestaMM
                    .Area_Unit = documentoLn2.Area_Unit
                    .Preco_M2 = documentoLn2.Preco_M2
                    .Preco_Unit = documentoLn2.Preco_Unit
                    .Descontos = New Decimal(0)
                    ' Preco_Total starts as unit price times quantity. It is the base of the first
                    ' discount and is recomputed once the discounts are known.
                    .Preco_Total = .Preco_Unit * .Quantidade
                    .Desconto_1 = documentoLn2.Desconto_1
                    .Desconto_2 = documentoLn2.Desconto_2
                    .Desconto_3 = documentoLn2.Desconto_3
                    .NArestasLarg = documentoLn2.NArestasLarg
                    .NArestasAlt = documentoLn2.NArestasAlt
                    .Instalacao = documentoLn2.Instalacao
                    .NPerfilAlt = documentoLn2.NPerfilAlt
                    .NPerfilLarg = documentoLn2.NPerfilLarg
                    .Forma = documentoLn2.Forma
                    .Pronto = False
                    .Executing = False
                    .Optimizado = False
                    .Optimizado2 = False
                    .Optimizado3 = False
                    .Linha = lineIndex
                    .AreaOptz = New Decimal(0)
                    .Export_GRM = False
                    .Export_GT = False
                    .Export_GTO = False
                    .Export_OP = documentoLn2.Export_OP
                    .Export_OPNC = False
                    .Export_OPM = False
                    .Export_FT = False
                    .Export_ORC = documentoLn2.Export_ORC
                    .Export_OPMT = False
                    .Export_NTD = False
                    .Export_NTC = False
                    .Export_VND = False
                    .CodGRM = Nothing
                    .CodGT = Nothing
                    .CodGTO = Nothing
                    ' Like the header, each new line takes the new document's code as its
                    ' production code.
                    .CodOP = documentoCb2.Codigo
                    .CodOPNC = Nothing
                    .CodOPM = Nothing
                    .CodFT = Nothing
                    .CodORC = documentoLn2.CodORC
                    .CodOPMT = Nothing
                    .CodNTD = Nothing
                    .CodNTC = Nothing
                    .CodVND = Nothing
                    .Prioritario = documentoLn2.Prioritario
                    .Export_DEV = False
                    .Export_ENC = False
                    .Export_EMP = False
                    .CodDEV = Nothing
                    .CodENC = Nothing
                    .CodEMP = Nothing
                    ' QuantProduzir is the shortfall converted with CInt, which rounds half to
                    ' even.
                    .QuantProduzir = CInt(stockHeaderRequestBody.Quantity)
                    .ArestaMM_2 = documentoLn2.ArestaMM_2
                    .ArestaMM_3 = documentoLn2.ArestaMM_3
                    .QuantProduzido = 0
                    .UMedida = documentoLn2.UMedida
                    .Valor1 = New Decimal(0)
                    .Valor2 = New Decimal(0)
                    .Valor3 = New Decimal(0)
                    .PrecoBase = documentoLn2.PrecoBase
                    .ValorCXDP = documentoLn2.ValorCXDP
                    .ValorCXTP = documentoLn2.ValorCXTP
                    .PrecoManual = documentoLn2.PrecoManual
                    .Taxa_Iva = documentoLn2.Taxa_Iva
                    .Valor_Iva = New Decimal(0)
                    .Referencia = documentoLn2.Referencia
                    .Agravamentos = documentoLn2.Agravamentos
                    .LargOpti_1 = 0
                    .LargOpti_2 = 0
                    .AltOpti_1 = 0
                    .AltOpti_2 = 0
                    .LargOpti_3 = 0
                    .AltOpti_3 = 0
                    .Decalado = documentoLn2.Decalado
                    .Area_Unit_Optz = documentoLn2.Area_Unit_Optz
                    .Area_Total_Optz = New Decimal(0)
                    .Peso_Unit_Optz = documentoLn2.Peso_Unit_Optz
                    .Peso_Total_Optz = New Decimal(0)
                    .Cod_NC = Nothing
                    .Export_NC = False
                    .CodFornecedor = documentoLn2.CodFornecedor
                    .Export_FT_FC = False
                    .CodFT_FC = Nothing
                    .Export_GRM_FC = False
                    .CodGRM_FC = Nothing
                    .Export_GT_FC = False
                    .CodGT_FC = Nothing
                    .Export_GTO_FC = False
                    .CodGTO_FC = Nothing
                    .Export_VND_FC = False
                    .CodVND_FC = Nothing
                    .MdCalc = documentoLn2.MdCalc
                    .ChMdCalc = documentoLn2.ChMdCalc
                    .CPrdDesc = documentoLn2.CPrdDesc
                    .QtCPrd = documentoLn2.QtCPrd
                    .Requisicao = documentoLn2.Requisicao
                    .Quant_Seguranca = documentoLn2.Quant_Seguranca
                    .Cod_Lote = documentoLn2.Cod_Lote
                    .RIsencao = documentoLn2.RIsencao
                    .Imagem = documentoLn2.Imagem
                    .Ref_Forn = documentoLn2.Ref_Forn
                End With

                If Not IsNothing(documentoLn3.Desconto_1) Then
                    If documentoLn3.Desconto_1 > Decimal.Zero Then
                        ' Discounts cascade, each one applied to what is left after the previous
                        ' one. Gross 100 with 10, 5 and 2 percent gives 10, then 90*5%=4.5, then
                        ' 85.5*2%=1.71, for a total of 16.21.
                        documentoLn3.Descontos += documentoLn3.Preco_Total * documentoLn3.Desconto_1 / 100
                    End If
                End If

                ' The second and third discounts apply to the gross total minus the discounts so
                ' far, which gives the cascade.
                If Not IsNothing(documentoLn3.Desconto_2) Then
                    If documentoLn3.Desconto_2 > Decimal.Zero Then
                        documentoLn3.Descontos += (documentoLn3.Preco_Total - documentoLn3.Descontos) * documentoLn3.Desconto_2 / 100
                    End If
                End If

                If Not IsNothing(documentoLn3.Desconto_3) Then
                    If documentoLn3.Desconto_3 > Decimal.Zero Then
                        documentoLn3.Descontos += (documentoLn3.Preco_Total - documentoLn3.Descontos) * documentoLn3.Desconto_3 / 100
                    End If
                End If
                ' Rounded to 3 places, away from zero. Continuing the example: net is
                ' 100-16.21=83.79, and 23% VAT on 83.79 is 19.2717, which rounds to 19.272.
                documentoLn3.Descontos = Math.Round(CDec(documentoLn3.Descontos), 3, MidpointRounding.AwayFromZero)
                ' The total is the gross, rounded to 3 places, minus the rounded discounts, not
                ' the unrounded running total.
                documentoLn3.Preco_Total = Math.Round(CDec(documentoLn3.Preco_Unit * documentoLn3.Quantidade), 3, MidpointRounding.AwayFromZero) - documentoLn3.Descontos
                ' Taxa_Iva is a percentage: 23 means 23%.
                documentoLn3.Valor_Iva = Math.Round(CDec(documentoLn3.Preco_Total * (documentoLn3.Taxa_Iva / 100)), 3, MidpointRounding.AwayFromZero)

                ' The new line is saved in full before its barcode and exemption regime are set.
                If documentoLn3.Save() = False Then
                    exception = New Exception("Erro ao criar nova linha de documento!")
                    Return Nothing
                End If

                ' The barcode uses the line's EntityId, so it is written in a second save after
                ' the line is first saved.
                documentoLn3.CBarras = "*L-" & documentoLn3.EntityId & "*"
                ' EntityId 512 gives the barcode "*L-512*". Only that column is written.
                If documentoLn3.Save("CBarras") = False Then
                    exception = New Exception("Erro ao criar código de barras de nova linha de documento!")
                    Return Nothing
                End If

                ' UpdateRIsencao runs after the barcode save. If it fails the run stops, and the
                ' new line stays saved.
                If documentoLn3.UpdateRIsencao() = False Then
                    exception = New Exception("Erro ao atualizar regime de isenção de IVA da linha do documento!")
                    Return Nothing
                End If

                ' The source line keeps only what was served from stock. A line of 8 with a
                ' requisition of 3 drops to 5, and its discounts, total and VAT are worked out
                ' again from that new quantity.
                documentoLn2.Quantidade = documentoLn2.Quantidade - stockHeaderRequestBody.Quantity
                ' CInt rounds half to even: 2.5 gives 2 and 3.5 gives 4. A value beyond the
                ' Integer range throws OverflowException.
                documentoLn2.QuantProduzir = CInt(documentoLn2.Quantidade)
                ' The gross total is taken from the reduced quantity: 5 at 20 gives 100.
                documentoLn2.Preco_Total = documentoLn2.Preco_Unit * documentoLn2.Quantidade
                ' Discounts are reset before the cascade because each step adds onto Descontos.
                ' Without the reset, the new discounts would be added onto the old ones for the
                ' full quantity.
                documentoLn2.Descontos = Decimal.Zero
                If Not IsNothing(documentoLn2.Desconto_1) Then
                    If documentoLn2.Desconto_1 > Decimal.Zero Then
                        documentoLn2.Descontos += documentoLn2.Preco_Total * documentoLn2.Desconto_1 / 100
                    End If
                End If
                If Not IsNothing(documentoLn2.Desconto_2) Then
                    If documentoLn2.Desconto_2 > Decimal.Zero Then
                        documentoLn2.Descontos += (documentoLn2.Preco_Total - documentoLn2.Descontos) * documentoLn2.Desconto_2 / 100
                    End If
                End If

                If Not IsNothing(documentoLn2.Desconto_3) Then
                    If documentoLn2.Desconto_3 > Decimal.Zero Then
                        documentoLn2.Descontos += (documentoLn2.Preco_Total - documentoLn2.Descontos) * documentoLn2.Desconto_3 / 100
                    End If
                End If
                documentoLn2.Descontos = Math.Round(CDec(documentoLn2.Descontos), 3, MidpointRounding.AwayFromZero)
                documentoLn2.Preco_Total = Math.Round(CDec(documentoLn2.Preco_Unit * documentoLn2.Quantidade), 3, MidpointRounding.AwayFromZero) - documentoLn2.Descontos
                documentoLn2.Valor_Iva = Math.Round(CDec(documentoLn2.Preco_Total * (documentoLn2.Taxa_Iva / 100)), 3, MidpointRounding.AwayFromZero)

                ' Only the quantity, the production quantity and the three computed values are
                ' written. Discount rates and prices stay as they were.
                If documentoLn2.Save("Quantidade", "QuantProduzir", "Descontos", "Preco_Total", "Valor_Iva") = False Then
                    exception = New Exception("Erro ao atualizar linha de documento!")
                    Return Nothing
                End If

                ' A source line moved in full is deleted. The requisition line's DocLineID is
                ' cleared first so it does not point at a deleted line, and N_Linhas drops by one.
                If documentoLn2.Quantidade = Decimal.Zero Then
                    ' Only DocLineID is written on the requisition line, so it keeps its quantity
                    ' and supplier.
                    stockHeaderRequestBody.DocLineID = Nothing
                    If stockHeaderRequestBody.Save("DocLineID") = False Then
                        exception = New Exception("Erro ao atualizar ID de linha de nota de requisição de stock!")
                        Return Nothing
                    End If

                    ' The source line is deleted only after the requisition line has been unlinked
                    ' from it.
                    If documentoLn2.Delete() = False Then
                        exception = New Exception("Erro ao eliminar linha de documento!")
                        Return Nothing
                    End If
                    ' N_Linhas is lowered in memory and saved right after each deletion. It is
                    ' tested after the loop.
                    documentoCb.N_Linhas = documentoCb.N_Linhas - 1
                    If documentoCb.Save("N_Linhas") = False Then
                        exception = New Exception("Erro ao atualizar numero de linhas de documento!")
                        Return Nothing
                    End If
                End If

                lineIndex += 1
            Next

            ' If every line was moved to the new document, this fails. By then the new document
            ' and the line deletions are already saved.
            If documentoCb.N_Linhas = 0 Then
                exception = New Exception("Não existem qualquer produto em stock para este documento!")
                Return Nothing
            End If

            ' The source totals are worked out from scratch over the remaining lines.
            Dim totalPC As Integer = 0
            Dim i_Descontos As Decimal = Decimal.Zero
            Dim i_Valor_Base As Decimal = Decimal.Zero
            Dim i_ValorTotal As Decimal = Decimal.Zero
            Dim i_ValorIva As Decimal = Decimal.Zero
            ' Lines are read again because some may have been deleted or changed above.
            Dim documentoLnDictionary2 = documentoCb.GetLines()
            If IsNothing(documentoLnDictionary2) Then
                exception = New Exception("Erro ao ler linhas de documento!")
                Return Nothing
            End If
            If documentoLnDictionary2.Count = 0 Then
                exception = New Exception("Erro ao obter linhas de documento!")
                Return Nothing
            End If

            For Each documentoLn In documentoLnDictionary2.Values
                ' Every remaining line must have a readable product, or the run stops.
                If IsNothing(documentoLn.GetProduto()) Then
                    exception = New Exception("Erro ao ler produto de documento!")
                    Return Nothing
                End If
                ' totalPC is an Integer fed with Decimal quantities, so each addition rounds half
                ' to even. For 1.5 twice, it goes 0+1.5 to 2, then 2+1.5=3.5 to 4. This total is
                ' saved as Total_PC of documentoCb.
                totalPC += documentoLn.Quantidade
                i_Descontos += documentoLn.Descontos
                i_Valor_Base += documentoLn.Preco_Total
                i_ValorTotal += documentoLn.Preco_Total
                i_ValorIva += documentoLn.Valor_Iva
            Next

            ' Only these eight columns of the source document are written.
            documentoCb.Total_PC = totalPC
            documentoCb.Descontos = i_Descontos
            documentoCb.Valor_Base = i_Valor_Base
            documentoCb.ValorTotal = i_ValorTotal
            documentoCb.ValorIva = i_ValorIva
            ' Valor_Base and ValorTotal are both the sum of net line totals. Total_Sem_Retencao,
            ' GrandTotal and VPendente are all net plus VAT, with no withholding applied.
            documentoCb.Total_Sem_Retencao = i_ValorTotal + i_ValorIva
            documentoCb.GrandTotal = i_ValorTotal + i_ValorIva
            documentoCb.VPendente = documentoCb.Total_Sem_Retencao
            If documentoCb.Save("Total_PC", "Descontos", "Valor_Base", "ValorTotal", "ValorIva", "Total_Sem_Retencao", "GrandTotal", "VPendente") = False Then
                exception = New Exception("Erro ao atualizar valores de documento!")
                Return Nothing
            End If

            ' The new document's lines are read back, and their count becomes its N_Linhas.
            Dim documentoLnDictionary3 = documentoCb2.GetLines()
            If IsNothing(documentoLnDictionary3) Then
                exception = New Exception("Erro ao ler linhas de novo documento!")
                Return Nothing
            End If
            If documentoLnDictionary3.Count = 0 Then
                exception = New Exception("Erro ao obter linhas de novo documento!")
                Return Nothing
            End If
            documentoCb2.N_Linhas = documentoLnDictionary3.Count
            ' The new document's barcode wraps its code: a code of "123" gives "*O-123*".
            documentoCb2.CBarras = "*O-" & newDocumentoCod & "*"

            ' The totals are reset and summed again over the new document's lines, with the same
            ' rules as for the source.
            totalPC = 0
            i_Descontos = Decimal.Zero
            i_Valor_Base = Decimal.Zero
            i_ValorTotal = Decimal.Zero
            i_ValorIva = Decimal.Zero
            For Each documentoLn3 In documentoLnDictionary3.Values
                If IsNothing(documentoLn3.GetProduto()) Then
                    exception = New Exception("Erro ao ler produto de novo documento!")
                    Return Nothing
                End If
                ' Same half-to-even rounding on each addition as above. This total is saved as
                ' Total_PC of the new document.
                totalPC += documentoLn3.Quantidade
                i_Descontos += documentoLn3.Descontos
                i_Valor_Base += documentoLn3.Preco_Total
                i_ValorTotal += documentoLn3.Preco_Total
                i_ValorIva += documentoLn3.Valor_Iva
            Next

            documentoCb2.Total_PC = totalPC
            documentoCb2.Descontos = i_Descontos
            documentoCb2.Valor_Base = i_Valor_Base
            documentoCb2.ValorTotal = i_ValorTotal
            documentoCb2.ValorIva = i_ValorIva
            documentoCb2.Total_Sem_Retencao = i_ValorTotal + i_ValorIva
            documentoCb2.GrandTotal = i_ValorTotal + i_ValorIva
            documentoCb2.VPendente = documentoCb2.Total_Sem_Retencao
            ' Line count, barcode and totals of the new document are written in one partial save.
            If documentoCb2.Save("N_Linhas", "CBarras", "Total_PC", "Descontos", "Valor_Base", "ValorTotal", "ValorIva", "Total_Sem_Retencao", "GrandTotal", "VPendente") = False Then
                exception = New Exception("Erro ao atualizar valores de novo documento!")
                Return Nothing
            End If
        End If

        ' Only the main header is returned. The requisition header and the new document reach the
        ' caller through requestStockHeader and documentoCb2.
        Return stockHeader
    End Function

    ''' <summary>
    ''' Creates and saves a product-supplier row of the product without a supplier, with zero stock
    ''' and zero price. Returns Nothing when the save fails.
    ''' </summary>
    Private Function CreateProductSupplierWithoutSupplier(product As ProdutosTable) As ProdutosFornecedoresTable
        Dim productSupplier As New ProdutosFornecedoresTable(Me.ModelContext)
        productSupplier.Init()
        ' The row is tied to the product only, by its id and code. CodFornAuto and CodFornecedor
        ' stay Nothing, which is what the matching loops look for on a line without supplier. It
        ' also makes the entry path take the last purchase price and skip price alerts.
        productSupplier.CodPrdAuto = product.EntityId
        productSupplier.CodFornAuto = Nothing
        productSupplier.CodProduto = product.EntityId2
        productSupplier.CodFornecedor = Nothing
        productSupplier.NomeFornecedor = Nothing
        ' Ref_Forn takes the product code.
        productSupplier.Ref_Forn = product.EntityId2
        ' Stock and price start at zero. The callers add the quantity and save the Stock column
        ' themselves.
        productSupplier.Stock = New Decimal(0)
        productSupplier.PrecoValor = New Decimal(0)
        productSupplier.PrecoData = Nothing
        productSupplier.PrecoDoc = Nothing
        ' The row is saved in full, and a failure returns Nothing, which each caller turns into
        ' its own error.
        If productSupplier.Save() = False Then Return Nothing
        Return productSupplier
    End Function

End Class
End Namespace
