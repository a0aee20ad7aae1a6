' Validates a customer automatic payment and every document it settles, and loads the company, VAT
' type, customer and supplier records that go with it. Each method checks fields in a fixed order
' and stops at the first failure, so the caller learns only the first problem found. Validators
' return False and loaders return Nothing, with a reason written to the ByRef errorMessage.
' errorMessage is written only on failure, so a successful call leaves the caller's value as it
' was. The customer and supplier loaders return Nothing with an empty message when the document
' belongs to the other party's kind, which sets that case apart from a real error.
Imports Brirobex.Utils
Imports Brirobex.Model
Imports BaseForm = Brirobex.Scripts.ScriptForm

Partial Public Class AtQrCode

#Region "Controls"
#End Region

#Region "Table Rows"

    ''' <summary>
    ''' Checks the payment header first (date, ids, amounts, status) and then walks each payment
    ''' line, loading its document and checking it the same way. True is returned only when every
    ''' check on the header and on every line passes. Messages for line documents end in "from
    ''' Payment", so a failure in a settled document can be told apart from a failure in the payment
    ''' itself.
    ''' </summary>
    Private Function _validatePagamentoAutoCliCb(ByVal pagamentoAutoCliCb As PagamentoAutoCliCbTable, ByRef errorMessage As String) As Boolean
        If IsNothing(pagamentoAutoCliCb) Then
            errorMessage = "Empty Document"
            Return False
        End If
        ' Date Time
        Dim pEntityDate As System.Nullable(Of Date) = pagamentoAutoCliCb.GetDate()
        ' GetDate yields a Nullable(Of Date); a missing value is treated as an unknown server date
        ' and rejects the payment before any other field is looked at.
        If Not pEntityDate.HasValue Then
            errorMessage = "Unknown Server Date"
            Return False
        End If
        ' Entity Id
        If IsNothing(pagamentoAutoCliCb.EntityId) Then
            errorMessage = "Empty Document ID"
            Return False
        ElseIf pagamentoAutoCliCb.EntityId.ToString.Trim.Length = 0 Then
            errorMessage = "Empty Document ID"
            Return False
        End If
        ' NumeroDocumento
        If IsNothing(pagamentoAutoCliCb.Codigo) Then
            errorMessage = "Empty Document Code"
            Return False
        ElseIf pagamentoAutoCliCb.Codigo.ToString.Trim.Length = 0 Then
            errorMessage = "Empty Document Code"
            Return False
        End If
        ' EntityCode
        If IsNothing(pagamentoAutoCliCb.Cod_Cliente) Then
            errorMessage = "Empty Document Entity Code"
            Return False
        ElseIf pagamentoAutoCliCb.Cod_Cliente.ToString.Trim.Length = 0 Then
            errorMessage = "Empty Document Entity Code"
            Return False
        End If
        ' TotalAmount
        If IsNothing(pagamentoAutoCliCb.Valor_Pagamento) Then
            errorMessage = "Empty Document Total Amount"
            Return False
        ElseIf Not IsNumeric(pagamentoAutoCliCb.Valor_Pagamento) Then
            errorMessage = "Invalid Document Total Amount"
            Return False
        ElseIf pagamentoAutoCliCb.Valor_Pagamento < 0 Then
            errorMessage = "Invalid Document Total Amount (<0)"
            Return False
        End If
        ' VAtribuido
        If IsNothing(pagamentoAutoCliCb.VAtribuido) Then
            errorMessage = "Empty Document Assigned Value"
            Return False
        ElseIf Not IsNumeric(pagamentoAutoCliCb.VAtribuido) Then
            errorMessage = "Invalid Document Assigned Value"
            Return False
        ElseIf pagamentoAutoCliCb.VAtribuido < 0 Then
            errorMessage = "Invalid Document Assigned Value (<0)"
            Return False
        End If
        ' GrandTotal
        If IsNothing(pagamentoAutoCliCb.GrandTotal) Then
            errorMessage = "Empty Document GrandTotal"
            Return False
        ElseIf Not IsNumeric(pagamentoAutoCliCb.GrandTotal) Then
            errorMessage = "Invalid Document GrandTotal"
            Return False
        ElseIf pagamentoAutoCliCb.GrandTotal < 0 Then
            errorMessage = "Invalid Document GrandTotal (<0)"
            Return False
        End If
        ' Document Status
        If IsNothing(pagamentoAutoCliCb.PaymentStatus) Then
            errorMessage = "Empty Document Status"
            Return False
        ElseIf pagamentoAutoCliCb.PaymentStatus.Trim.Length = 0 Then
            errorMessage = "Empty Document Status"
            Return False
        ElseIf Not New String() {"N", "A"}.Contains(pagamentoAutoCliCb.PaymentStatus) Then
            errorMessage = "InvalidDocument Status"
            Return False
        End If
        ' Document Lines
        Dim pDocumentLines As Dictionary(Of String, PagamentoAutoCliLnTable) = pagamentoAutoCliCb.GetLines()
        If IsNothing(pDocumentLines) Then
            errorMessage = "Empty Document Body (error)"
            Return False
        ElseIf pDocumentLines.Count = 0 Then
            errorMessage = "Empty Document Body (no lines)"
            Return False
        Else
            ' The loop returns at the first line whose document fails. Lines after it are not
            ' checked, and their documents are not loaded.
            For Each pPagamentoAutoLn As PagamentoAutoCliLnTable In pDocumentLines.Values
                Dim pDocumentoCb As Model.DocumentoCbTable = pPagamentoAutoLn.GetDocumentoCb
                ' GetDocumentoCb may give Nothing when the linked document cannot be loaded. That
                ' case is rejected before any of the document's fields are read.
                If IsNothing(pDocumentoCb) Then
                    errorMessage = "Error loading Document from Payment"
                    Return False
                End If
                If IsNothing(pDocumentoCb.EntityId) Then
                    errorMessage = "Empty Document ID from Payment"
                    Return False
                ElseIf pDocumentoCb.EntityId.ToString.Trim.Length = 0 Then
                    errorMessage = "Empty Document ID from Payment"
                    Return False
                End If
                ' NumeroDocumento
                If IsNothing(pDocumentoCb.Codigo) Then
                    errorMessage = "Empty Document Code from Payment"
                    Return False
                ElseIf pDocumentoCb.Codigo.ToString.Trim.Length = 0 Then
                    errorMessage = "Empty Document Code from Payment"
                    Return False
                End If
                ' Document Type
                If IsNothing(pDocumentoCb.Tipo_Doc) Then
                    errorMessage = "Empty Document Type from Payment"
                    Return False
                ElseIf pDocumentoCb.Tipo_Doc.ToString.Trim.Length = 0 Then
                    errorMessage = "Empty Document Type from Payment"
                    Return False
                ElseIf Not (DocumentoCbTable.TipoDocumentosCliente.Contains(pDocumentoCb.Tipo_Doc)) _
                    And Not (DocumentoCbTable.TipoDocumentosFornecedor.Contains(pDocumentoCb.Tipo_Doc)) Then
                    errorMessage = "Unknown Document Type from Payment"
                    Return False
                End If
                ' EntityCode
                If IsNothing(pDocumentoCb.Cod_Cliente) Then
                    errorMessage = "Empty Document Entity Code from Payment"
                    Return False
                ElseIf pDocumentoCb.Cod_Cliente.ToString.Trim.Length = 0 Then
                    errorMessage = "Empty Document Entity Code from Payment"
                    Return False
                End If
                ' TotalAmount
                If IsNothing(pDocumentoCb.ValorTotal) Then
                    errorMessage = "Empty Document Total Amount from Payment"
                    Return False
                ElseIf Not IsNumeric(pDocumentoCb.ValorTotal) Then
                    errorMessage = "Invalid Document Total Amount from Payment"
                    Return False
                ElseIf pDocumentoCb.ValorTotal < 0 Then
                    errorMessage = "Invalid Document Total Amount (<0) from Payment"
                    Return False
                End If
                ' Total_Sem_Retencao
                If IsNothing(pDocumentoCb.Total_Sem_Retencao) Then
                    errorMessage = "Empty Document Total from Payment"
                    Return False
                ElseIf Not IsNumeric(pDocumentoCb.Total_Sem_Retencao) Then
                    errorMessage = "Invalid Document Total from Payment"
                    Return False
                ElseIf pDocumentoCb.Total_Sem_Retencao < 0 Then
                    errorMessage = "Invalid Document Total (<0) from Payment"
                    Return False
                End If
                ' GrandTotal
                If IsNothing(pDocumentoCb.GrandTotal) Then
                    errorMessage = "Empty Document GrandTotal from Payment"
                    Return False
                ElseIf Not IsNumeric(pDocumentoCb.GrandTotal) Then
                    errorMessage = "Invalid Document GrandTotal from Payment"
                    Return False
                ElseIf pDocumentoCb.GrandTotal < 0 Then
                    errorMessage = "Invalid Document GrandTotal (<0) from Payment"
                    Return False
                End If
                ' Valor_Base
                If IsNothing(pDocumentoCb.Valor_Base) Then
                    errorMessage = "Empty Document Base Amount from Payment"
                    Return False
                ElseIf Not IsNumeric(pDocumentoCb.Valor_Base) Then
                    errorMessage = "Invalid Document Base Amount from Payment"
                    Return False
                ElseIf pDocumentoCb.Valor_Base < 0 Then
                    errorMessage = "Invalid Document Base Amount (<0) from Payment"
                    Return False
                End If
                ' ValorIva
                If IsNothing(pDocumentoCb.ValorIva) Then
                    errorMessage = "Empty Document VAT Amount from Payment"
                    Return False
                ElseIf Not IsNumeric(pDocumentoCb.ValorIva) Then
                    errorMessage = "Invalid Document VAT Amount from Payment"
                    Return False
                ElseIf pDocumentoCb.ValorIva < 0 Then
                    errorMessage = "Invalid Document VAT Amount (<0) from Payment"
                    Return False
                ElseIf pDocumentoCb.ValorIva > pDocumentoCb.Valor_Base Then
                    errorMessage = "Invalid Document VAT Amount ( VAT > Base) from Payment"
                    Return False
                End If
                ' GrandTotal3D
                If IsNothing(pDocumentoCb.GrandTotal) Then
                    errorMessage = "Empty Document GrandTotal3D from Payment"
                    Return False
                ElseIf Not IsNumeric(pDocumentoCb.GrandTotal) Then
                    errorMessage = "Invalid Document GrandTotal3D from Payment"
                    Return False
                ElseIf pDocumentoCb.GrandTotal < 0 Then
                    errorMessage = "Invalid Document GrandTotal3D (<0) from Payment"
                    Return False
                End If
                ' Document Status
                If IsNothing(pDocumentoCb.InvoiceStatus) Then
                    errorMessage = "Empty Document Status from Payment"
                    Return False
                ElseIf pDocumentoCb.InvoiceStatus.Trim.Length = 0 Then
                    errorMessage = "Empty Document Status from Payment"
                    Return False
                ElseIf Not New String() {"N", "A"}.Contains(pDocumentoCb.InvoiceStatus) Then
                    errorMessage = "InvalidDocument Status from Payment"
                    Return False
                End If
                ' Document Issuing Status
                If IsNothing(pDocumentoCb.Emitir) Then
                    errorMessage = "Empty Document Issue Status from Payment"
                    Return False
                ElseIf Not pDocumentoCb.Emitir Then
                    errorMessage = "Document Not Issued from Payment"
                    Return False
                End If
                ' Document Lines
                Dim pDocLinesISaft As Dictionary(Of String, DocumentoLnTable) = pDocumentoCb.GetLines()
                If IsNothing(pDocLinesISaft) Then
                    errorMessage = "Empty Document Body (error) from Payment"
                    Return False
                ElseIf pDocLinesISaft.Count = 0 Then
                    errorMessage = "Empty Document Body (no lines) from Payment"
                    Return False
                End If
            Next
            ' Reached only after every line's document has passed all checks; an empty line set
            ' was already rejected above.
            Return True
        End If
    End Function

    ''' <summary>
    ''' Opens an EntityContext over the given model context, lists every company and returns the
    ''' last one enumerated. The result must have a non-blank id and tax registration number,
    ''' otherwise Nothing is returned with a reason.
    ''' </summary>
    Private Function _loadDatabaseEmpresa(ByVal modelContext As Model.ModelContext, ByRef errorMessage As String) As EmpresaTable
        If IsNothing(modelContext) Then
            errorMessage = "Empty Model Context (EmpresaTable)"
            Return Nothing
        End If
        ' A fresh EntityContext is built on each call, so nothing loaded here is kept between
        ' calls.
        Dim pEntity As New EntityContext(Of EmpresaTable)(modelContext, New EmpresaTable(modelContext))
        Dim pEntityList As Dictionary(Of String, EmpresaTable) = pEntity.List()
        If IsNothing(pEntityList) Then
            errorMessage = "Empty Companies List"
            Return Nothing
        ElseIf pEntityList.Count = 0 Then
            errorMessage = "No Companies in Companies List"
            Return Nothing
        End If
        ' Last is safe because the count was checked above. When several companies exist, the one
        ' returned depends on the order in which the listed dictionary yields its values.
        Dim pEmpresa As EmpresaTable = pEntityList.Values.Last
        If IsNothing(pEmpresa) Then
            errorMessage = "Empty Company"
            Return Nothing
        ElseIf IsNothing(pEmpresa.EntityId) Then
            errorMessage = "Empty Company ID"
            Return Nothing
        ElseIf pEmpresa.EntityId.ToString.Trim.Length = 0 Then
            errorMessage = "Empty Company ID"
            Return Nothing
        ElseIf IsNothing(pEmpresa.TaxRegistrationNumber) Then
            errorMessage = "Empty Company TaxRegistrationNumber"
            Return Nothing
        ElseIf pEmpresa.TaxRegistrationNumber.ToString.Trim.Length = 0 Then
            errorMessage = "Empty Company TaxRegistrationNumber"
            Return Nothing
        End If
        Return pEmpresa
    End Function

    ''' <summary>
    ''' Lists every VAT type and checks each one. A single bad entry makes the whole load return
    ''' Nothing, so callers get either a fully checked dictionary or none at all, never part of one.
    ''' </summary>
    Private Function _loadIipoIvas(ByVal modelContext As Model.ModelContext, ByRef errorMessage As String) As Dictionary(Of String, TiposIvaTable)
        If IsNothing(modelContext) Then
            errorMessage = "Empty Model Context (TiposIvaTable)"
            Return Nothing
        End If
        Dim pEntity As New EntityContext(Of TiposIvaTable)(modelContext, New TiposIvaTable(modelContext))
        Dim pEntityList As Dictionary(Of String, TiposIvaTable) = pEntity.List()
        If IsNothing(pEntityList) Then
            errorMessage = "Empty VAT Types List"
            Return Nothing
        ElseIf pEntityList.Count = 0 Then
            errorMessage = "No VAT Types in VAT Types List"
            Return Nothing
        End If
        ' Checks run in order: id, then rate, then type code, then region, then active flag. The
        ' message names the first field that failed on the first bad entry.
        For Each pTiposIva In pEntityList.Values
            If IsNothing(pTiposIva) Then
                errorMessage = "Empty VAT Type"
                Return Nothing
            ElseIf IsNothing(pTiposIva.EntityId) Then
                errorMessage = "Empty VAT Type ID"
                Return Nothing
            ElseIf pTiposIva.EntityId.ToString.Trim.Length = 0 Then
                errorMessage = "Empty VAT Type ID"
                Return Nothing
            ElseIf IsNothing(pTiposIva.Taxa) Then
                errorMessage = "Empty VAT Type Tax"
                Return Nothing
            ElseIf Not IsNumeric(pTiposIva.Taxa) Then
                errorMessage = "Invalid VAT Type Tax"
                Return Nothing
            ElseIf pTiposIva.Taxa < 0 Or pTiposIva.Taxa > 100 Then
                errorMessage = "Invalid VAT Type Tax (0-100)"
                Return Nothing
            ElseIf IsNothing(pTiposIva.Tipo) Then
                errorMessage = "Empty VAT Type Type"
                Return Nothing
            ElseIf pTiposIva.Tipo.ToString.Trim.Length = 0 Then
                errorMessage = "Empty VAT Type Type"
                Return Nothing
            ElseIf Not New String() {"RED", "INT", "NOR", "ISE", "OUT"}.Contains(pTiposIva.Tipo) Then
                errorMessage = "Invalid VAT Type Type"
                Return Nothing
            ElseIf IsNothing(pTiposIva.TaxCountryRegion) Then
                errorMessage = "Empty VAT Type Region"
                Return Nothing
            ElseIf pTiposIva.TaxCountryRegion.ToString.Trim.Length = 0 Then
                errorMessage = "Empty VAT Type Region"
                Return Nothing
            ElseIf IsNothing(pTiposIva.Activo) Then
                errorMessage = "Empty VAT Type State"
                Return Nothing
            End If
        Next
        ' Returns the same dictionary that List produced, with nothing filtered out.
        Return pEntityList
    End Function

    ' checkClient

    Private Function _loadDatabaseCliente(ByVal documentoCb As DocumentoCbTable,
                                          ByVal pagamentoAutoCliCb As PagamentoAutoCliCbTable,
                                          ByRef errorMessage As String) As ClientesTable
        ' Either a document or a payment may be passed. When both are given, only the document
        ' path runs, because it is tested first.
        If IsNothing(documentoCb) And IsNothing(pagamentoAutoCliCb) Then
            errorMessage = "Empty Document"
            Return Nothing
        End If
        Dim pEntity As ClientesTable = Nothing
        If Not (IsNothing(documentoCb)) Then
            If IsNothing(documentoCb.Tipo_Doc) Then
                errorMessage = "Empty Document Type"
                Return Nothing
            ElseIf documentoCb.Tipo_Doc.ToString.Trim.Length = 0 Then
                errorMessage = "Empty Document Type"
                Return Nothing
            ElseIf Not (DocumentoCbTable.TipoDocumentosCliente.Contains(documentoCb.Tipo_Doc)) Then
                errorMessage = String.Empty
                Return Nothing
            ElseIf IsNothing(documentoCb.Cod_Cliente) Then
                errorMessage = "Empty Document Customer Code"
                Return Nothing
            ElseIf documentoCb.Cod_Cliente.ToString.Trim.Length = 0 Then
                errorMessage = "Empty Document Customer Code"
                Return Nothing
            End If
            pEntity = documentoCb.GetCliente
        ElseIf Not (IsNothing(pagamentoAutoCliCb)) Then
            If IsNothing(pagamentoAutoCliCb.Cod_Cliente) Then
                errorMessage = "Empty Document Customer Code"
                Return Nothing
            ElseIf pagamentoAutoCliCb.Cod_Cliente.ToString.Trim.Length = 0 Then
                errorMessage = "Empty Document Customer Code"
                Return Nothing
            End If
            pEntity = pagamentoAutoCliCb.GetCliente
        End If
        ' These checks apply to the customer from either path: id, EntityId2, NIF and country must
        ' all be present and non-blank. A failure on EntityId2 is reported as a missing customer
        ' code.
        If IsNothing(pEntity) Then
            errorMessage = "Empty Document Customer"
            Return Nothing
        ElseIf IsNothing(pEntity.EntityId) Then
            errorMessage = "Empty Document Customer ID"
            Return Nothing
        ElseIf pEntity.EntityId.ToString.Trim.Length = 0 Then
            errorMessage = "Empty Document Customer ID"
            Return Nothing
        ElseIf IsNothing(pEntity.EntityId2) Then
            errorMessage = "Empty Document Customer Code"
            Return Nothing
        ElseIf pEntity.EntityId2.ToString.Trim.Length = 0 Then
            errorMessage = "Empty Document Customer Code"
            Return Nothing
        ElseIf IsNothing(pEntity.NIF) Then
            errorMessage = "Empty Document Customer NIF"
            Return Nothing
        ElseIf pEntity.NIF.ToString.Trim.Length = 0 Then
            errorMessage = "Empty Document Customer NIF"
            Return Nothing
        ElseIf IsNothing(pEntity.Pais) Then
            errorMessage = "Empty Document Customer Country"
            Return Nothing
        ElseIf pEntity.Pais.ToString.Trim.Length = 0 Then
            errorMessage = "Empty Document Customer Country"
            Return Nothing
        End If
        Return pEntity
    End Function

    ' checkSupplier
    Private Function _loadDatabaseFornecedor(ByVal documentoCb As DocumentoCbTable,
                                             ByVal pagamentoAutoCliCb As PagamentoAutoCliCbTable,
                                             ByRef errorMessage As String) As FornecedoresTable
        ' Works like the customer loader but for suppliers, and reads the supplier code from
        ' Cod_Cliente. Only a document can lead to a supplier; a payment passed alone ends in the
        ' Else branch.
        If IsNothing(documentoCb) And IsNothing(pagamentoAutoCliCb) Then
            errorMessage = "Empty Document"
            Return Nothing
        End If
        Dim pEntity As FornecedoresTable = Nothing
        If Not (IsNothing(documentoCb)) Then
            If IsNothing(documentoCb.Tipo_Doc) Then
                errorMessage = "Empty Document Type"
                Return Nothing
            ElseIf documentoCb.Tipo_Doc.ToString.Trim.Length = 0 Then
                errorMessage = "Empty Document Type"
                Return Nothing
            ElseIf Not (DocumentoCbTable.TipoDocumentosFornecedor.Contains(documentoCb.Tipo_Doc)) Then
                errorMessage = String.Empty
                Return Nothing
            ElseIf IsNothing(documentoCb.Cod_Cliente) Then
                errorMessage = "Empty Document Supplier Code"
                Return Nothing
            ElseIf documentoCb.Cod_Cliente.ToString.Trim.Length = 0 Then
                errorMessage = "Empty Document Supplier Code"
                Return Nothing
            End If
            pEntity = documentoCb.GetFornecedor
        Else
            errorMessage = String.Empty
            Return Nothing
        End If
        ' The supplier must have a non-blank id, EntityId2, NIF and country, checked in that
        ' order. The first one missing decides the message.
        If IsNothing(pEntity) Then
            errorMessage = "Empty Document Supplier"
            Return Nothing
        ElseIf IsNothing(pEntity.EntityId) Then
            errorMessage = "Empty Document Supplier ID"
            Return Nothing
        ElseIf pEntity.EntityId.ToString.Trim.Length = 0 Then
            errorMessage = "Empty Document Supplier ID"
            Return Nothing
        ElseIf IsNothing(pEntity.EntityId2) Then
            errorMessage = "Empty Document Supplier Code"
            Return Nothing
        ElseIf pEntity.EntityId2.ToString.Trim.Length = 0 Then
            errorMessage = "Empty Document Supplier Code"
            Return Nothing
        ElseIf IsNothing(pEntity.NIF) Then
            errorMessage = "Empty Document Supplier NIF"
            Return Nothing
        ElseIf pEntity.NIF.ToString.Trim.Length = 0 Then
            errorMessage = "Empty Document Supplier NIF"
            Return Nothing
        ElseIf IsNothing(pEntity.Pais) Then
            errorMessage = "Empty Document Supplier Country"
            Return Nothing
        ElseIf pEntity.Pais.ToString.Trim.Length = 0 Then
            errorMessage = "Empty Document Supplier Country"
            Return Nothing
        End If
        Return pEntity
    End Function

#End Region

End Class
