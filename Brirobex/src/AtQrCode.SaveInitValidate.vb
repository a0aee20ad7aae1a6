Imports Brirobex.Model

Partial Public Class AtQrCode


#Region "Private Declarations"

#End Region

    ' Public Methods
#Region "Save To Database"

    ''' <summary>
    ''' Returns True only after one row has been inserted or updated; each earlier exit sets
    ''' _errorMessage and returns False. The checks run in a fixed order: validation flag, manual
    ''' flag, message text, message bytes, then the lookup by ID. It needs _modelContext and either
    ''' _documentoCb or _pagamentoAutoCliCb to have been loaded by _loadAndValidateDatabase.
    ''' </summary>
    Public Function SaveMessageTextAndBytesToDatabase() As Boolean

        If Not _isValid Then
            _errorMessage = "Validation Failed!"
            Return False
        End If

        If _isManual Then
            _errorMessage = "Manual Data Cannot Be Saved To Database!"
            Return False
        End If

        Dim messageText As String = GetMessageText()
        ' Only an exact empty string is rejected here; text made only of spaces passes.
        If String.Empty.Equals(messageText) Then
            _errorMessage = "Empty Message Text!"
            Return False
        End If

        Dim messageBytes As Byte() = GetMessageBytes()
        ' A zero-length byte array is treated as a failed encoding and nothing is written.
        If messageBytes.Length = 0 Then
            _errorMessage = "Empty Message Bytes!"
            Return False
        End If

        ' Get Data
        Dim res As Boolean = False
        Dim sql As String = String.Empty
        Dim prms As Dictionary(Of SqlClient.SqlParameter, Object) = nothing
        Dim qrCodeRecords As Integer? = nothing

        ' Query If Already Exists
        Dim id As String = String.Empty
        ' The key depends on which entity is loaded, and the document wins if both are set; an
        ' EntityId of 42 gives "DOC.42" for a document or "REC.42" for a payment. The @ID
        ' parameter is declared as VarChar 20.
        If Not IsNothing(_documentoCb) Then
            id = "DOC." & _documentoCb.EntityId.ToString
        Else
            ' This branch assumes that _pagamentoAutoCliCb is loaded whenever _documentoCb is
            ' Nothing.
            id = "REC." & _pagamentoAutoCliCb.EntityId.ToString
        End If

        sql = "SELECT COUNT(*) FROM ImageDocQRCode WHERE ID = @ID"
        prms = New Dictionary(Of SqlClient.SqlParameter, Object)
        prms.Add(New SqlClient.SqlParameter("@ID", SqlDbType.VarChar, 20), id)
        ' ExecuteScalar reports success through the res argument passed by reference, separately
        ' from the returned count.
        qrCodeRecords = _modelContext.ExecuteScalar(sql, prms, res)

        ' Either a failed query or a Nothing count stops the method before any write is attempted.
        If Not res Or IsNothing(qrCodeRecords) Then
            _errorMessage = "Error Checking for QRCode in Database!"
            Return False
        End If

        ' The count chooses the statement. With 0 rows the full row is inserted. With 1 row only
        ' the message and image are updated, and ID, DocumentID, CustomerPaymentID and Code keep
        ' their stored values. With more than 1 row nothing is written, because the ID does not
        ' pick out a single row.
        If qrCodeRecords > 1 Then
            _errorMessage = "QRCode already exists in Database (> 1)!"
            Return False
        ElseIf qrCodeRecords = 1 Then
            sql = "UPDATE ImageDocQRCode SET QRCodeMessage = @QRCodeMessage, QRCodeImage = @QRCodeImage WHERE ID = @ID"
        Else
            sql = "INSERT INTO ImageDocQRCode (ID, DocumentID, CustomerPaymentID, Code, QRCodeMessage, QRCodeImage) VALUES (@ID, @DocumentID, @CustomerPaymentID, @Code, @QRCodeMessage, @QRCodeImage)"
        End If

        ' Save QRCode
        prms = New Dictionary(Of SqlClient.SqlParameter, Object)
        ' The same parameter set is built for both INSERT and UPDATE, so the UPDATE gets the
        ' entity parameters as well even though its text does not use them.
        prms.Add(New SqlClient.SqlParameter("@ID", SqlDbType.VarChar, 20), id)
        ' Exactly one of DocumentID and CustomerPaymentID gets a value and the other gets DBNull.
        ' This follows the same document-first choice that built the DOC. or REC. prefix.
        If Not IsNothing(_documentoCb) Then
            prms.Add(New SqlClient.SqlParameter("@DocumentID", SqlDbType.BigInt), _documentoCb.EntityId)
            prms.Add(New SqlClient.SqlParameter("@CustomerPaymentID", SqlDbType.BigInt), DbNull.Value)
            prms.Add(New SqlClient.SqlParameter("@Code", SqlDbType.VarChar, 20), _documentoCb.Codigo)

        ElseIf Not IsNothing(_pagamentoAutoCliCb) Then
            prms.Add(New SqlClient.SqlParameter("@DocumentID", SqlDbType.BigInt), DbNull.Value)
            prms.Add(New SqlClient.SqlParameter("@CustomerPaymentID", SqlDbType.BigInt), _pagamentoAutoCliCb.EntityId)
            prms.Add(New SqlClient.SqlParameter("@Code", SqlDbType.VarChar, 20), _pagamentoAutoCliCb.Codigo)
        End If

        ' The message is declared as VarChar 1024 and the bytes as an Image parameter of size
        ' 4096.
        prms.Add(New SqlClient.SqlParameter("@QRCodeMessage", SqlDbType.VarChar, 1024), messageText)
        prms.Add(New SqlClient.SqlParameter("@QRCodeImage", SqlDbType.Image, 4096), messageBytes)

        ' res is reused from the lookup, and ExecuteNonQuery overwrites it with the result of the
        ' write.
        _modelContext.ExecuteNonQuery(sql, prms, res)
        If Not res Then
            _errorMessage = "Error Saving QRCode in Database!"
            Return False
        End If

        Return True

    End Function

#End Region

    ' Private Methods
#Region "Init"

    ''' <summary>
    ''' Puts the object back to an unloaded, invalid state. Saving then fails at the _isValid check
    ''' until validation runs again, and the entity fields must be reloaded before a save can build
    ''' its key.
    ''' </summary>
    Private Sub initializeData()

        _isValid = False
        _errorMessage = String.Empty

        ' All forty data fields are set to String.Empty rather than Nothing. Their keys match
        ' those used in the DataRequired, DataTypes and DataSizes tables set by _config.
        With _data
            .A = String.Empty
            .B = String.Empty
            .C = String.Empty
            .D = String.Empty
            .E = String.Empty
            .F = String.Empty
            .G = String.Empty
            .H = String.Empty
            .I1 = String.Empty
            .I2 = String.Empty
            .I3 = String.Empty
            .I4 = String.Empty
            .I5 = String.Empty
            .I6 = String.Empty
            .I7 = String.Empty
            .I8 = String.Empty
            .J1 = String.Empty
            .J2 = String.Empty
            .J3 = String.Empty
            .J4 = String.Empty
            .J5 = String.Empty
            .J6 = String.Empty
            .J7 = String.Empty
            .J8 = String.Empty
            .K1 = String.Empty
            .K2 = String.Empty
            .K3 = String.Empty
            .K4 = String.Empty
            .K5 = String.Empty
            .K6 = String.Empty
            .K7 = String.Empty
            .K8 = String.Empty
            .L = String.Empty
            .M = String.Empty
            .N = String.Empty
            .O = String.Empty
            .P = String.Empty
            .Q = String.Empty
            .R = String.Empty
            .S = String.Empty
        End With

        ' The rendering settings are cleared here too, so calling this after _config undoes that
        ' configuration.
        With _techConfig
            .ECC = Nothing
            .Type = Nothing
            .Size = 0
            .Version = 0
            .WDimension = 0
            .HDimension = 0
            .Margin = 0
        End With

        With _dataConfig
            .DataSeparator = Nothing
            .FieldSeparator = Nothing
        End With

        With _dataValidation
            .DataRequired = Nothing
            .DataTypes = Nothing
            .DataSizes = Nothing
        End With

        ' Drops every loaded entity reference. _loadAndValidateDatabase is the only method here
        ' that sets these fields again.
        _modelContext = nothing
        _documentoCb = Nothing
        _documentoLns = Nothing
        _pagamentoAutoCliCb = Nothing
        _pagamentoAutoCliLns = Nothing
        _empresa = Nothing
        _tiposIvaDic = Nothing

        _cliente = Nothing
        _fornecedor = Nothing
        _pais = Nothing

    End Sub

    ''' <summary>
    ''' Sets fixed values: ECC level "M", "Byte" type, size 2, version 9, 30 by 30 dimensions and a
    ''' 0.25 margin. It also sets the separator characters and the validation tables for the forty
    ''' data keys.
    ''' </summary>
    Private Sub _config()

        With _techConfig
            .ECC = "M"
            .Type = "Byte"
            .Size = 2
            .Version = 9
            .WDimension = 30
            .HDimension = 30
            .Margin = 0.25D
        End With

        ' These separators exist only after this method runs, because initializeData sets both to
        ' Nothing.
        With _dataConfig
            .DataSeparator = ":"
            .FieldSeparator = "*"
        End With

        With _dataValidation

            ' Thirteen keys are required: A to H, I1, N, O, Q and R.
            .DataRequired = New String() {
                        "A", "B", "C", "D", "E", "F", "G", "H", "I1", "N", "O", "Q", "R"}


            ' F is the only DateTime key; the other 26 listed keys are Decimal amounts. Keys not
            ' listed, such as A, I1, J1, K1, Q, R and S, have no type entry.
            .DataTypes = New Dictionary(Of String, Type) From {
                        {"F", GetType(DateTime)}, {"I2", GetType(Decimal)}, {"I3", GetType(Decimal)}, {"I4", GetType(Decimal)},
                        {"I5", GetType(Decimal)}, {"I6", GetType(Decimal)}, {"I7", GetType(Decimal)}, {"I8", GetType(Decimal)},
                        {"J2", GetType(Decimal)}, {"J3", GetType(Decimal)}, {"J4", GetType(Decimal)}, {"J5", GetType(Decimal)},
                        {"J6", GetType(Decimal)}, {"J7", GetType(Decimal)}, {"J8", GetType(Decimal)}, {"K2", GetType(Decimal)},
                        {"K3", GetType(Decimal)}, {"K4", GetType(Decimal)}, {"K5", GetType(Decimal)}, {"K6", GetType(Decimal)},
                        {"K7", GetType(Decimal)}, {"K8", GetType(Decimal)}, {"L", GetType(Decimal)}, {"M", GetType(Decimal)},
                        {"N", GetType(Decimal)}, {"O", GetType(Decimal)}, {"P", GetType(Decimal)}}

            ' Every one of the forty keys has a size. Amount keys allow 16, while text keys range
            ' from 1 for "E" up to 70 for "H" and 65 for "S".
            .DataSizes = New Dictionary(Of String, Decimal) From {
                        {"A", 9}, {"B", 30}, {"C", 12}, {"D", 2}, {"E", 1}, {"F", 8}, {"G", 60}, {"H", 70},
                        {"I1", 5}, {"I2", 16}, {"I3", 16}, {"I4", 16}, {"I5", 16}, {"I6", 16},
                        {"I7", 16}, {"I8", 16}, {"J1", 5}, {"J2", 16}, {"J3", 16}, {"J4", 16},
                        {"J5", 16}, {"J6", 16}, {"J7", 16}, {"J8", 16}, {"K1", 5}, {"K2", 16},
                        {"K3", 16}, {"K4", 16}, {"K5", 16}, {"K6", 16}, {"K7", 16}, {"K8", 16},
                        {"L", 16}, {"M", 16}, {"N", 16}, {"O", 16}, {"P", 16}, {"Q", 4},
                        {"R", 4}, {"S", 65}}

        End With

    End Sub

#End Region

#Region "Load Entity And Database"

    ' Private Methods
    Private Function _loadModelContext(ByRef documentoCb As DocumentoCbTable, ByRef pagamentoAutoCliCb As PagamentoAutoCliCbTable,
                                       ByRef errorMessage As String) As ModelContext

        ' Both entities missing is reported as an error with a Nothing result. Callers therefore
        ' check both the returned value and errorMessage.
        If IsNothing(documentoCb) And IsNothing(pagamentoAutoCliCb) Then
            errorMessage = "Empty Entity (ModelContext)"
            Return nothing

        ElseIf If(IsNothing(documentoCb), IsNothing(pagamentoAutoCliCb.ModelContext), IsNothing(documentoCb.ModelContext)) Then
            ' The inline If chooses which context to test: the payment's when documentoCb is
            ' Nothing, and otherwise the document's.
            errorMessage = "Empty Model Context (DocumentoCbTable / PagamentoAutoCliCb)"
            Return nothing

        ElseIf IsNothing(documentoCb) Then
            Return pagamentoAutoCliCb.ModelContext

        End If

        ' When both entities are passed, the document's context is returned;
        ' _loadAndValidateDatabase rejects that case before calling this.
        Return documentoCb.ModelContext

    End Function

    ' Private Methods
    Private Function _loadAndValidateDatabase(ByRef documentoCb As DocumentoCbTable, ByRef pagamentoAutoCliCb As PagamentoAutoCliCbTable,
                                              ByRef errorMessage As String) As Boolean

        ' Cleared first so that the later "Not errorMessage = String.Empty" tests only react to
        ' messages set during this call.
        errorMessage = String.Empty

        ' Validate Document Entities 
        If IsNothing(documentoCb) And IsNothing(pagamentoAutoCliCb) Then
            ' Exactly one entity is required. These two checks write the _errorMessage field,
            ' while every later failure writes the errorMessage argument.
            _errorMessage = "No entity!"
            Return False
        ElseIf Not IsNothing(documentoCb) And Not IsNothing(pagamentoAutoCliCb) Then
            _errorMessage = "Only one entity allowed!"
            Return False
        End If

        ' Validate Document
        If Not IsNothing(documentoCb) Then
            ' The entity's own fields are validated before any database lookup runs.
            If Not _validateDocumentoCb(documentoCb, errorMessage) Then
                Return False
            End If
        End If

        ' Validate PagamentoAutoCli
        If Not IsNothing(pagamentoAutoCliCb) Then
            If Not _validatePagamentoAutoCliCb(pagamentoAutoCliCb, errorMessage) Then
                Return False
            End If
        End If

        ' Get / Validate Model Context
        Dim modelCxt As ModelContext = _loadModelContext(documentoCb, pagamentoAutoCliCb, errorMessage)
        ' Each loader can fail in two ways, by returning Nothing or by setting errorMessage, so
        ' both are tested.
        If IsNothing(modelCxt) Or Not errorMessage = String.Empty Then
            Return False
        End If

        ' Get / Validate Company
        Dim empresa As EmpresaTable = _loadDatabaseEmpresa(modelCxt, errorMessage)
        If IsNothing(empresa) Or Not errorMessage = String.Empty Then
            Return False
        End If
        ' Load VAT Codes Dictionary
        Dim tiposIvaDic As Dictionary(Of String, TiposIvaTable) = _loadIipoIvas(modelCxt, errorMessage)
        If IsNothing(tiposIvaDic) Or Not errorMessage = String.Empty Then
            Return False
        End If


        ' Get Document Entity (Cliente/Fornecedor)
        Dim cliente As ClientesTable = _loadDatabaseCliente(documentoCb, pagamentoAutoCliCb, errorMessage)
        ' A missing customer or supplier is not a failure on its own; only errorMessage is checked
        ' here, and the later test requires at least one of the two.
        If errorMessage <> String.Empty Then
            Return False
        End If
        Dim fornecedor As FornecedoresTable = _loadDatabaseFornecedor(documentoCb, pagamentoAutoCliCb, errorMessage)
        If errorMessage <> String.Empty Then
            Return False
        End If

        If IsNothing(cliente) And IsNothing(fornecedor) Then
            errorMessage = "Unknown Document Entity"
            Return False
        End If

        ' Load country
        Dim pais As PaisesTable = _loadDatabasePais(modelCxt, If(Not IsNothing(cliente), cliente, fornecedor), errorMessage)
        ' The country is looked up from the customer when there is one, and otherwise from the
        ' supplier.
        If IsNothing(pais) Or Not errorMessage = String.Empty Then
            Return False
        End If

        ' Get Entity Lines
        Dim docLinesDic As Dictionary(Of String, DocumentoLnTable) = nothing
        If Not IsNothing(documentoCb) Then
            docLinesDic = _loadDatabaseDocumentLines(documentoCb, errorMessage)
            ' For the lines, only a Nothing dictionary counts as failure; errorMessage is not
            ' checked in this step.
            If IsNothing(docLinesDic) Then
                Return False
            End If
        End If

        Dim pagAutoCliLinesDic As Dictionary(Of String, PagamentoAutoCliLnTable) = nothing
        If Not IsNothing(pagamentoAutoCliCb) Then
            pagAutoCliLinesDic = _loadDatabasePagamentoAutoCliLines(pagamentoAutoCliCb, errorMessage)
            If IsNothing(pagAutoCliLinesDic) Then
                Return False
            End If
        End If

        If IsNothing(docLinesDic) And IsNothing(pagAutoCliLinesDic) Then
            errorMessage = "Entity without lines!"
            Return False
        End If


        ' Load Document
        _documentoCb = documentoCb
        ' The entity fields are written here and in the line just above, after every check has
        ' passed. A failed load therefore leaves the previously loaded entity state as it was.
        _pagamentoAutoCliCb = pagamentoAutoCliCb
        _modelContext = modelCxt
        _empresa = empresa
        _tiposIvaDic = tiposIvaDic

        _cliente = cliente
        _fornecedor = fornecedor
        _pais = pais

        _documentoLns = docLinesDic
        _pagamentoAutoCliLns = pagAutoCliLinesDic

        Return True

    End Function

    ''' <summary>
    ''' Checks the document header field by field and stops at the first failure, setting
    ''' errorMessage. The checks cover server date, ID, code, type, customer code, the amounts,
    ''' status, issue flag, hash length and lines.
    ''' </summary>
    Private Function _validateDocumentoCb(documentoCb As DocumentoCbTable, ByRef errorMessage As String) As Boolean

        If IsNothing(documentoCb) Then
            errorMessage = "Empty Document"
            Return False
        End If

        ' ServerDate
        If Not documentoCb.GetDate.HasValue Then
            errorMessage = "Unknown Server Date"
            Return False
        End If

        ' EntityID
        If IsNothing(documentoCb.EntityId) Then
            errorMessage = "Empty Document ID"
            Return False
        ElseIf documentoCb.EntityId.ToString.Trim.Length = 0 Then
            errorMessage = "Empty Document ID"
            Return False
        End If

        ' Code
        If IsNothing(documentoCb.Codigo) Then
            errorMessage = "Empty Document Code"
            Return False
        ElseIf documentoCb.Codigo.ToString.Trim.Length = 0 Then
            errorMessage = "Empty Document Code"
            Return False
        End If

        ' Type 
        If IsNothing(documentoCb.Tipo_Doc) Then
            errorMessage = "Empty Document Type"
            Return False
        ElseIf documentoCb.Tipo_Doc.ToString.Trim.Length = 0 Then
            errorMessage = "Empty Document Type"
            Return False
        ElseIf Not DocumentoCbTable.TipoDocumentosCliente.Contains(documentoCb.Tipo_Doc) _
                    And Not DocumentoCbTable.TipoDocumentosFornecedor.Contains(documentoCb.Tipo_Doc) Then

            ' The type must appear in either the customer or the supplier type list; appearing in
            ' one is enough.
            errorMessage = "Unknown Document Type"
            Return False
        End If

        ' EntityCode
        If IsNothing(documentoCb.Cod_Cliente) Then
            errorMessage = "Empty Document Entity Code"
            Return False
        ElseIf documentoCb.Cod_Cliente.ToString.Trim.Length = 0 Then
            errorMessage = "Empty Document Entity Code"
            Return False
        End If

        ' ValorTotal 
        If IsNothing(documentoCb.ValorTotal) Then
            ' Each amount passes three tests in turn: present, numeric and not negative. Zero is
            ' allowed.
            errorMessage = "Empty Document Total Amount"
            Return False
        ElseIf Not IsNumeric(documentoCb.ValorTotal) Then
            errorMessage = "Invalid Document Total Amount"
            Return False
        ElseIf documentoCb.ValorTotal < 0 Then
            errorMessage = "Invalid Document Total Amount (<0)"
            Return False
        End If

        ' Total_Sem_Retencao  
        If IsNothing(documentoCb.Total_Sem_Retencao) Then
            errorMessage = "Empty Document Total"
            Return False
        ElseIf Not IsNumeric(documentoCb.Total_Sem_Retencao) Then
            errorMessage = "Invalid Document Total"
            Return False
        ElseIf documentoCb.Total_Sem_Retencao < 0 Then
            errorMessage = "Invalid Document Total (<0)"
            Return False
        End If

        ' GrandTotal   
        If IsNothing(documentoCb.GrandTotal) Then
            errorMessage = "Empty Document GrandTotal"
            Return False
        ElseIf Not IsNumeric(documentoCb.GrandTotal) Then
            errorMessage = "Invalid Document GrandTotal"
            Return False
        ElseIf documentoCb.GrandTotal < 0 Then
            errorMessage = "Invalid Document GrandTotal (<0)"
            Return False
        End If

        ' Valor_Base   
        If IsNothing(documentoCb.Valor_Base) Then
            errorMessage = "Empty Document Base Amount"
            Return False
        ElseIf Not IsNumeric(documentoCb.Valor_Base) Then
            errorMessage = "Invalid Document Base Amount"
            Return False
        ElseIf documentoCb.Valor_Base < 0 Then
            errorMessage = "Invalid Document Base Amount (<0)"
            Return False
        End If

        ' ValorIva  
        If IsNothing(documentoCb.ValorIva) Then
            errorMessage = "Empty Document VAT Amount"
            Return False
        ElseIf Not IsNumeric(documentoCb.ValorIva) Then
            errorMessage = "Invalid Document VAT Amount"
            Return False
        ElseIf documentoCb.ValorIva < 0 Then
            errorMessage = "Invalid Document VAT Amount (<0)"
            Return False
        ElseIf documentoCb.ValorIva > documentoCb.Valor_Base Then
            ' VAT may not exceed the base amount. With a base of 100, a VAT of 23 passes and a VAT
            ' of 120 fails.
            errorMessage = "Invalid Document VAT Amount ( VAT > Base)"
            Return False
        End If

        ' GrandTotal3D  
        If IsNothing(documentoCb.GrandTotal) Then
            ' Tests the GrandTotal property again with the same three rules as the GrandTotal
            ' block above; only the messages differ.
            errorMessage = "Empty Document GrandTotal3D"
            Return False
        ElseIf Not IsNumeric(documentoCb.GrandTotal) Then
            errorMessage = "Invalid Document GrandTotal3D"
            Return False
        ElseIf documentoCb.GrandTotal < 0 Then
            errorMessage = "Invalid Document GrandTotal3D (<0)"
            Return False
        End If

        ' InvoiceStatus 
        If IsNothing(documentoCb.InvoiceStatus) Then
            errorMessage = "Empty Document Status"
            Return False
        ElseIf documentoCb.InvoiceStatus.Trim.Length = 0 Then
            errorMessage = "Empty Document Status"
            Return False
        ElseIf Not New String() {"N", "A"}.Contains(documentoCb.InvoiceStatus) Then
            errorMessage = "InvalidDocument Status"
            Return False
        End If

        ' Emitir
        If IsNothing(documentoCb.Emitir) Then
            errorMessage = "Empty Document Issue Status"
            Return False
        ElseIf Not documentoCb.Emitir Then
            ' The document must be marked as issued; a False value fails even though it is
            ' present.
            errorMessage = "Document Not Issued"
            Return False
        End If

        ' Hash
        If IsNothing(documentoCb.Hash) Then
            errorMessage = "Empty Document Hash"
            Return False
        ElseIf documentoCb.Hash.Trim.Length = 0 Then
            errorMessage = "Empty Document Hash"
            Return False
        ElseIf documentoCb.Hash.Trim.Length <> 172 Then
            errorMessage = "Invalid Document Hash"
            Return False
        End If

        ' Lines Not Empty
        Dim documentoLns As Dictionary(Of String, DocumentoLnTable) = documentoCb.GetLines
        If IsNothing(documentoLns) Then
            errorMessage = "Empty Document Body (error)"
            Return False
        ElseIf documentoLns.Count = 0 Then
            errorMessage = "Empty Document Body (no lines)"
            Return False
        End If

        Return True

    End Function

#End Region

End Class
