' Reads and writes one row of the StockBody table as an entity built on AbstractEntity, and adds
' stock-movement logic to it. TableMetaSetup gives the base class the table name, the key columns
' and the column sizes. The single-entity getters follow this row's ID/code pairs to the related
' header, stock line, document type, document, document line, client, supplier or product. Each of
' them returns an empty initialised entity when the link is missing or the row is not found, and
' Nothing on a database or refresh failure. CreateNSD chains several of those getters and checks
' stock, then writes in this order: this line, its header's archive state, a damaged-stock header,
' a damaged-stock line, a StockDamaged record, the product-supplier stock and the product stock.
' ClientCreditNoteStockTracking runs a separate parameterised query that returns rows in StockBody
' shape for one credit note.
Imports Brirobex.DAO

Namespace Model

    ''' <summary>
    ''' Property names match the column names used in TableMetaSetup, in the Save column lists and
    ''' in the where dictionary of GetNSDStockBodyEntries, so renaming a property means renaming
    ''' those strings as well.
    ''' </summary>
    Public Class StockBodyTable

        Inherits AbstractEntity

        '---------------------------------------------------------------------------------------------------
        'MODEL CODE -- MODEL CODE -- MODEL CODE -- MODEL CODE -- MODEL CODE -- MODEL CODE -- MODEL CODE -- 
        '---------------------------------------------------------------------------------------------------

#Region "Table Meta"


#End Region

#Region "Structure"

        'ID - LONG - PK/A
        Private _ID As Long
        ''' <summary>
        ''' ID is the primary key and TableMetaSetup marks it as generated automatically, so its
        ''' setter is protected; CreateNSD reads it to fill a new line's IID and a StockDamaged
        ''' record's StockBodyID.
        ''' </summary>
        Public Property ID As Long
            Get
                Return _ID
            End Get
            Protected Set(value As Long)
                _ID = value
            End Set
        End Property

        'Code - VARCHAR(60)
        Private _Code As String
        ''' <summary>
        ''' Code is the second key (TableKey2). CreateNSD builds a damaged line's code by appending
        ''' "D" and one letter to the source line's Code, and GetNSDStockBodyEntries finds those
        ''' lines by ICode, so a source Code longer than 58 characters cannot take the two-character
        ''' suffix within the registered size of 60.
        ''' </summary>
        Public Property Code As String
            Get
                Return _Code
            End Get
            Set(value As String)
                _Code = value
            End Set
        End Property

        'StockHeaderID - BIGINT
        Private _StockHeaderID As Long
        ''' <summary>
        ''' StockHeaderID and StockHeaderCode together name the owning header; GetStockHeader loads
        ''' by the ID only after checking that the code is not blank and the ID is at least 1.
        ''' </summary>
        Public Property StockHeaderID As Long
            Get
                Return _StockHeaderID
            End Get
            Set(value As Long)
                _StockHeaderID = value
            End Set
        End Property

        'StockHeaderCode - VARCHAR(20)
        Private _StockHeaderCode As String
        Public Property StockHeaderCode As String
            Get
                Return _StockHeaderCode
            End Get
            Set(value As String)
                _StockHeaderCode = value
            End Set
        End Property

        'Type - CHAR(1)
        Private _Type As String
        ''' <summary>
        ''' Type is a one-character discriminator. The values in use here are "I" (the only type
        ''' CreateNSD accepts as a source), "O" (the only type GetIStockBody follows), "D" (written
        ''' by CreateNSD and listed by GetNSDStockBodyEntries) and "B" (a literal in
        ''' ClientCreditNoteStockTracking). Comparisons are exact, except in GetIStockBody, which
        ''' trims first.
        ''' </summary>
        Public Property Type As String
            Get
                Return _Type
            End Get
            Set(value As String)
                _Type = value
            End Set
        End Property

        'IID - BIGINT
        Private _IID As Nullable(Of Long)
        ''' <summary>
        ''' The I-prefixed fields point back to another stock line and its documents: CreateNSD sets
        ''' IID/ICode to the source line's ID/Code, GetIStockBody and GetIStockHeader load the line
        ''' whose ID equals IID, and GetNSDStockBodyEntries matches on ICode.
        ''' </summary>
        Public Property IID As Nullable(Of Long)
            Get
                Return _IID
            End Get
            Set(value As Nullable(Of Long))
                _IID = value
            End Set
        End Property

        'ICode - VARCHAR(60)
        Private _ICode As String
        Public Property ICode As String
            Get
                Return _ICode
            End Get
            Set(value As String)
                _ICode = value
            End Set
        End Property

        'IDocTypeID - INT
        Private _IDocTypeID As Nullable(Of Integer)
        Public Property IDocTypeID As Nullable(Of Integer)
            Get
                Return _IDocTypeID
            End Get
            Set(value As Nullable(Of Integer))
                _IDocTypeID = value
            End Set
        End Property

        'IDocTypeCode - VARCHAR(4)
        Private _IDocTypeCode As String
        Public Property IDocTypeCode As String
            Get
                Return _IDocTypeCode
            End Get
            Set(value As String)
                _IDocTypeCode = value
            End Set
        End Property

        'IDocLineID - BIGINT
        Private _IDocLineID As Nullable(Of Long)
        Public Property IDocLineID As Nullable(Of Long)
            Get
                Return _IDocLineID
            End Get
            Set(value As Nullable(Of Long))
                _IDocLineID = value
            End Set
        End Property

        'IDocLineCode - SHORT
        Private _IDocLineCode As Nullable(Of Short)
        Public Property IDocLineCode As Nullable(Of Short)
            Get
                Return _IDocLineCode
            End Get
            Set(value As Nullable(Of Short))
                _IDocLineCode = value
            End Set
        End Property

        'IDocID - BIGINT
        Private _IDocID As Nullable(Of Long)
        Public Property IDocID As Nullable(Of Long)
            Get
                Return _IDocID
            End Get
            Set(value As Nullable(Of Long))
                _IDocID = value
            End Set
        End Property

        'IDocCode - VARCHAR(20)
        Private _IDocCode As String
        Public Property IDocCode As String
            Get
                Return _IDocCode
            End Get
            Set(value As String)
                _IDocCode = value
            End Set
        End Property

        'DocTypeID - INT
        Private _DocTypeID As Integer
        ''' <summary>
        ''' DocTypeID is a plain Integer, so an unset value is 0 rather than Nothing, and
        ''' GetDocType's "less than 1" test treats that as no link.
        ''' </summary>
        Public Property DocTypeID As Integer
            Get
                Return _DocTypeID
            End Get
            Set(value As Integer)
                _DocTypeID = value
            End Set
        End Property

        'DocTypeCode - VARCHAR(4)
        Private _DocTypeCode As String
        Public Property DocTypeCode As String
            Get
                Return _DocTypeCode
            End Get
            Set(value As String)
                _DocTypeCode = value
            End Set
        End Property

        'DocLineID - BIGINT
        Private _DocLineID As Nullable(Of Long)
        Public Property DocLineID As Nullable(Of Long)
            Get
                Return _DocLineID
            End Get
            Set(value As Nullable(Of Long))
                _DocLineID = value
            End Set
        End Property

        'DocLineCode - SHORT
        Private _DocLineCode As Short
        ''' <summary>
        ''' DocLineCode is a plain Short, unlike the nullable IDocLineCode and ODocLineCode, so it
        ''' defaults to 0; CreateNSD copies it into both IDocLineCode and DocLineCode of the new
        ''' damaged line.
        ''' </summary>
        Public Property DocLineCode As Short
            Get
                Return _DocLineCode
            End Get
            Set(value As Short)
                _DocLineCode = value
            End Set
        End Property

        'OID - BIGINT
        Private _OID As Nullable(Of Long)
        ''' <summary>
        ''' The O-prefixed fields are set to Nothing on every line CreateNSD creates;
        ''' ClientCreditNoteStockTracking fills its O output columns from the matched stock line's
        ''' own ID, Code and document fields.
        ''' </summary>
        Public Property OID As Nullable(Of Long)
            Get
                Return _OID
            End Get
            Set(value As Nullable(Of Long))
                _OID = value
            End Set
        End Property

        'OCode - VARCHAR(60)
        Private _OCode As String
        Public Property OCode As String
            Get
                Return _OCode
            End Get
            Set(value As String)
                _OCode = value
            End Set
        End Property

        'DocID - BIGINT
        Private _DocID As Long
        ''' <summary>
        ''' DocID is a non-nullable Long, so an unset value is 0, which GetDocument rejects through
        ''' its "less than 1" test. CreateNSD copies DocID and DocCode into the new header's FromDoc
        ''' and IFromDoc fields and into the new line's IDoc and Doc fields.
        ''' </summary>
        Public Property DocID As Long
            Get
                Return _DocID
            End Get
            Set(value As Long)
                _DocID = value
            End Set
        End Property

        'DocCode -- VARCHAR(20)
        Private _DocCode As String
        Public Property DocCode As String
            Get
                Return _DocCode
            End Get
            Set(value As String)
                _DocCode = value
            End Set
        End Property

        'ODocTypeID - INT
        Private _ODocTypeID As Nullable(Of Integer)
        Public Property ODocTypeID As Nullable(Of Integer)
            Get
                Return _ODocTypeID
            End Get
            Set(value As Nullable(Of Integer))
                _ODocTypeID = value
            End Set
        End Property

        'ODocTypeCode - VARCHAR(4)
        Private _ODocTypeCode As String
        Public Property ODocTypeCode As String
            Get
                Return _ODocTypeCode
            End Get
            Set(value As String)
                _ODocTypeCode = value
            End Set
        End Property

        'ODocLineID - BIGINT
        Private _ODocLineID As Nullable(Of Long)
        Public Property ODocLineID As Nullable(Of Long)
            Get
                Return _ODocLineID
            End Get
            Set(value As Nullable(Of Long))
                _ODocLineID = value
            End Set
        End Property

        'ODocLineCode - SHORT
        Private _ODocLineCode As Nullable(Of Short)
        Public Property ODocLineCode As Nullable(Of Short)
            Get
                Return _ODocLineCode
            End Get
            Set(value As Nullable(Of Short))
                _ODocLineCode = value
            End Set
        End Property

        'ODocID - BIGINT
        Private _ODocID As Nullable(Of Long)
        Public Property ODocID As Nullable(Of Long)
            Get
                Return _ODocID
            End Get
            Set(value As Nullable(Of Long))
                _ODocID = value
            End Set
        End Property

        'ODocCode -- VARCHAR(20)
        Private _ODocCode As String
        Public Property ODocCode As String
            Get
                Return _ODocCode
            End Get
            Set(value As String)
                _ODocCode = value
            End Set
        End Property

        'ClientID - BIGINT
        Private _ClientID As Nullable(Of Long)
        ''' <summary>
        ''' ClientID and ClientCode are copied unchanged onto every header, line and StockDamaged
        ''' record that CreateNSD creates; GetClient needs both before it loads anything.
        ''' </summary>
        Public Property ClientID As Nullable(Of Long)
            Get
                Return _ClientID
            End Get
            Set(value As Nullable(Of Long))
                _ClientID = value
            End Set
        End Property

        'ClientCode - VARCHAR(10)
        Private _ClientCode As String
        Public Property ClientCode As String
            Get
                Return _ClientCode
            End Get
            Set(value As String)
                _ClientCode = value
            End Set
        End Property

        'SupplierID - BIGINT
        Private _SupplierID As Nullable(Of Long)
        ''' <summary>
        ''' CreateNSD uses SupplierID only to choose between two matching rules for the
        ''' product-supplier link. When SupplierID has a value, the comparison runs on SupplierCode
        ''' converted with CDbl, so SupplierCode must then hold numeric text.
        ''' </summary>
        Public Property SupplierID As Nullable(Of Long)
            Get
                Return _SupplierID
            End Get
            Set(value As Nullable(Of Long))
                _SupplierID = value
            End Set
        End Property

        'SupplierCode - VARCHAR(10)
        Private _SupplierCode As String
        Public Property SupplierCode As String
            Get
                Return _SupplierCode
            End Get
            Set(value As String)
                _SupplierCode = value
            End Set
        End Property

        'ProductID - BIGINT
        Private _ProductID As Long
        ''' <summary>
        ''' ProductID is a plain Long; GetProduct rejects values below 1, so an unset 0 means no
        ''' product.
        ''' </summary>
        Public Property ProductID As Long
            Get
                Return _ProductID
            End Get
            Set(value As Long)
                _ProductID = value
            End Set
        End Property

        'ProductCode -- VARCHAR(50)
        Private _ProductCode As String
        Public Property ProductCode As String
            Get
                Return _ProductCode
            End Get
            Set(value As String)
                _ProductCode = value
            End Set
        End Property

        'StockDate - DATETIME
        Private _StockDate As Date
        ''' <summary>
        ''' CreateNSD stamps StockDate on new damaged lines with the server date from GetDate, and
        ''' that date is copied to the StockDamaged record.
        ''' </summary>
        Public Property StockDate As Date
            Get
                Return _StockDate
            End Get
            Set(value As Date)
                _StockDate = value
            End Set
        End Property

        'ZQuantity - DECIMAL(18, 6)
        Private _ZQuantity As Decimal
        Public Property ZQuantity As Decimal
            Get
                Return _ZQuantity
            End Get
            Set(value As Decimal)
                _ZQuantity = value
            End Set
        End Property

        'BQuantity - DECIMAL(18, 6)
        Private _BQuantity As Decimal
        Public Property BQuantity As Decimal
            Get
                Return _BQuantity
            End Get
            Set(value As Decimal)
                _BQuantity = value
            End Set
        End Property

        'IQuantity - DECIMAL(18, 6)
        Private _IQuantity As Decimal
        ''' <summary>
        ''' CreateNSD requires IQuantity to be positive on a source line but never changes it; the
        ''' lines it creates store 0 here.
        ''' </summary>
        Public Property IQuantity As Decimal
            Get
                Return _IQuantity
            End Get
            Set(value As Decimal)
                _IQuantity = value
            End Set
        End Property

        'OQuantity - DECIMAL(18, 6)
        Private _OQuantity As Decimal
        ''' <summary>
        ''' OQuantity accumulates what has left this line: CreateNSD adds each damaged amount here
        ''' and subtracts the same amount from Quantity.
        ''' </summary>
        Public Property OQuantity As Decimal
            Get
                Return _OQuantity
            End Get
            Set(value As Decimal)
                _OQuantity = value
            End Set
        End Property

        'Quantity - DECIMAL(18, 6)
        Private _Quantity As Decimal
        ''' <summary>
        ''' Quantity is the remaining balance that CreateNSD checks against the requested amount and
        ''' then reduces. On a damaged line it holds the negated amount, e.g. 4 taken gives -4,
        ''' while OQuantity holds 4.
        ''' </summary>
        Public Property Quantity As Decimal
            Get
                Return _Quantity
            End Get
            Set(value As Decimal)
                _Quantity = value
            End Set
        End Property

        'Comments - VARCHAR(255)
        Private _Comments As String
        Public Property Comments As String
            Get
                Return _Comments
            End Get
            Set(value As String)
                _Comments = value
            End Set
        End Property

        'IsArchived -- BIT
        Private _IsArchived As Boolean
        ''' <summary>
        ''' CreateNSD refuses archived source lines, sets IsArchived on a source line exactly when
        ''' its Quantity reaches 0, and writes the damaged header and line as archived from the
        ''' start.
        ''' </summary>
        Public Property IsArchived As Boolean
            Get
                Return _IsArchived
            End Get
            Set(value As Boolean)
                _IsArchived = value
            End Set
        End Property

        'IsActive - BIT
        Private _IsActive As Boolean
        Public Property IsActive As Boolean
            Get
                Return _IsActive
            End Get
            Set(value As Boolean)
                _IsActive = value
            End Set
        End Property

        'IsDeleted - BIT
        Private _IsDeleted As Boolean
        ''' <summary>
        ''' GetNSDStockBodyEntries filters IsActive = True and IsDeleted = False, so only active,
        ''' undeleted "D" lines count toward the suffix letter CreateNSD picks.
        ''' </summary>
        Public Property IsDeleted As Boolean
            Get
                Return _IsDeleted
            End Get
            Set(value As Boolean)
                _IsDeleted = value
            End Set
        End Property

        'CreatedAt - DateTime
        Private _CreatedAt As Date
        ''' <summary>
        ''' The constructor fills CreatedAt from the local clock; CreateNSD sets it on each new row
        ''' from GetDate instead.
        ''' </summary>
        Public Property CreatedAt As Date
            Get
                Return _CreatedAt
            End Get
            Set(value As Date)
                _CreatedAt = value
            End Set
        End Property

        'CreatedBy -- VARCHAR(32)
        Private _CreatedBy As String
        Public Property CreatedBy As String
            Get
                Return _CreatedBy
            End Get
            Set(value As String)
                _CreatedBy = value
            End Set
        End Property

        'UpdatedAt - DATETIME
        Private _UpdatedAt As Nullable(Of Date)
        ''' <summary>
        ''' UpdatedAt, DeletedAt and their By fields are nullable or string and are set to Nothing
        ''' on rows CreateNSD creates; only the source line gets UpdatedAt and UpdatedBy when it is
        ''' reduced.
        ''' </summary>
        Public Property UpdatedAt As Nullable(Of Date)
            Get
                Return _UpdatedAt
            End Get
            Set(value As Nullable(Of Date))
                _UpdatedAt = value
            End Set
        End Property

        'UpdatedBy -- VARCHAR(32)
        Private _UpdatedBy As String
        Public Property UpdatedBy As String
            Get
                Return _UpdatedBy
            End Get
            Set(value As String)
                _UpdatedBy = value
            End Set
        End Property

        'DeletedAt - DATETIME
        Private _DeletedAt As Nullable(Of Date)
        Public Property DeletedAt As Nullable(Of Date)
            Get
                Return _DeletedAt
            End Get
            Set(value As Nullable(Of Date))
                _DeletedAt = value
            End Set
        End Property

        'DeletedBy -- VARCHAR(32)
        Private _DeletedBy As String
        Public Property DeletedBy As String
            Get
                Return _DeletedBy
            End Get
            Set(value As String)
                _DeletedBy = value
            End Set
        End Property

#End Region

        ''' <summary>
        ''' Model Setup
        ''' </summary>
        Public Sub New(ByVal modelContext As ModelContext,
                       Optional ByVal id As Object = Nothing,
                       Optional ByVal id2 As Object = Nothing)

            ' Init Base 
            MyBase.New(modelContext, id, id2)

            ' Default Values
            Me.IsArchived = False
            ' A new instance starts active, not archived and not deleted; the id and id2 arguments
            ' go straight to the base constructor, and the getters below pass a single ID when
            ' they want a row loaded by primary key.
            Me.IsActive = True
            Me.IsDeleted = False
            ' DateTime.Now reads the local machine's clock, not the database server's.
            Me.CreatedAt = DateTime.Now

        End Sub

        ''' <summary>
        ''' This override tells the base class the table name, that ID is the primary key and Code
        ''' the second key, and that ID values are generated automatically.
        ''' </summary>
        Protected Overrides Sub TableMetaSetup()

            Me.TableName = "StockBody"
            Me.TableKey = "ID"
            Me.TableKey2 = "Code"

            Me.TableIsKeyAuto = True

            ' The keys are column names spelled exactly like the properties. Each number repeats
            ' the length from the field comment, e.g. Type is CHAR(1) so its entry is 1, and
            ' Comments is VARCHAR(255) so its entry is 255.
            Me.TableFieldTextSizes.Add("Code", 60)
            Me.TableFieldTextSizes.Add("StockHeaderCode", 20)
            Me.TableFieldTextSizes.Add("Type", 1)
            Me.TableFieldTextSizes.Add("ICode", 60)
            Me.TableFieldTextSizes.Add("IDocTypeCode", 4)
            Me.TableFieldTextSizes.Add("IDocCode", 20)
            Me.TableFieldTextSizes.Add("DocTypeCode", 4)
            Me.TableFieldTextSizes.Add("DocCode", 20)
            Me.TableFieldTextSizes.Add("OCode", 60)
            Me.TableFieldTextSizes.Add("ODocTypeCode", 4)
            Me.TableFieldTextSizes.Add("ODocCode", 20)
            Me.TableFieldTextSizes.Add("ClientCode", 10)
            Me.TableFieldTextSizes.Add("SupplierCode", 10)
            Me.TableFieldTextSizes.Add("ProductCode", 50)
            Me.TableFieldTextSizes.Add("Comments", 255)
            Me.TableFieldTextSizes.Add("CreatedBy", 32)
            Me.TableFieldTextSizes.Add("UpdatedBy", 32)
            Me.TableFieldTextSizes.Add("DeletedBy", 32)

            ' The five quantity columns are registered here as decimal fields, all with the same
            ' size value.
            Me.TableFieldDecimalSizes.Add("ZQuantity", 18.3D)
            Me.TableFieldDecimalSizes.Add("BQuantity", 18.3D)
            Me.TableFieldDecimalSizes.Add("IQuantity", 18.3D)
            Me.TableFieldDecimalSizes.Add("OQuantity", 18.3D)
            Me.TableFieldDecimalSizes.Add("Quantity", 18.3D)


        End Sub

        ''' <summary>
        ''' Loads the header this line belongs to. It starts from an initialised empty
        ''' StockHeaderTable, so "no link" and "row not found" both return an object whose EntityId
        ''' callers can test. A Failure from IsInDatabase or a failed Refresh returns Nothing
        ''' instead, and CreateNSD depends on this split to choose its error message.
        ''' </summary>
        Public Function GetStockHeader() As StockHeaderTable

            Dim stockHeader As New StockHeaderTable(Me.ModelContext)
            stockHeader.Init()

            ' Only a loaded, non-deleted row is followed: it needs both keys and a recorded
            ' database load, otherwise the empty header comes back without a query.
            If IsNothing(Me.EntityId) Or
                IsNothing(Me.EntityId2) Or
                IsNothing(Me.EntityLastDatabaseLoad) Or
                Me.EntityIsDeleted Or
                IsNothing(Me.StockHeaderID) Or
                IsNothing(Me.StockHeaderCode) Then

                Return stockHeader

            End If

            ' A blank header code or an ID below 1 counts as no link; e.g. StockHeaderID 0 returns
            ' the empty header without touching the database.
            If Me.StockHeaderCode.Trim.Length = 0 Or
                Me.StockHeaderID < 1 Then

                Return stockHeader

            End If

            ' A new instance is built with the key so that IsInDatabase can check existence before
            ' Refresh loads the columns; NotExists returns this keyed but unrefreshed instance
            ' rather than Nothing.
            stockHeader = New StockHeaderTable(Me.ModelContext, Me.StockHeaderID)
            stockHeader.Init()
            Dim stockHeaderIsInDb = stockHeader.IsInDatabase
            If stockHeaderIsInDb = CrudOperationsResult.Failure Then
                'db error
                Return Nothing
            ElseIf stockHeaderIsInDb = CrudOperationsResult.NotExists Then
                'not in db
                Return stockHeader
            End If

            'Refresh
            If Not stockHeader.Refresh Then
                'something went wrong
                Return Nothing
            Else
                'refreshed stockHeader is ok
                Return stockHeader
            End If


        End Function

        ''' <summary>
        ''' Follows two links: from this line through IID to the referenced stock line, then from
        ''' that line's StockHeaderID to its header. The empty header comes back when this row is
        ''' not loaded, lacks IID or ICode, or the referenced line or header does not exist. Nothing
        ''' comes back on any database or refresh failure, and also when the referenced line arrives
        ''' without a positive EntityId or StockHeaderID.
        ''' </summary>
        Public Function GetIStockHeader() As StockHeaderTable

            ' The empty stockBody set up here is replaced by the IID lookup further down before
            ' any of its values are read.
            Dim stockBody As New StockBodyTable(Me.ModelContext)
            Dim stockHeader As New StockHeaderTable(Me.ModelContext)
            stockBody.Init()
            stockHeader.Init()

            ' The guard also needs this line's own header link, although the header returned at
            ' the end comes from the referenced line.
            If IsNothing(Me.EntityId) Or
                IsNothing(Me.EntityId2) Or
                IsNothing(Me.EntityLastDatabaseLoad) Or
                Me.EntityIsDeleted Or
                IsNothing(Me.StockHeaderID) Or
                IsNothing(Me.StockHeaderCode) Then

                Return stockHeader

            End If

            If IsNothing(Me.ICode) Or IsNothing(Me.IID) Then

                Return stockHeader

            End If

            ' A blank ICode or an IID below 1 means there is no source line, e.g. IID 0 returns
            ' the empty header.
            If Me.ICode.Trim.Length = 0 Or Me.IID < 1 Then

                Return stockHeader

            End If

            stockBody = New StockBodyTable(Me.ModelContext, Me.IID)
            stockBody.Init()
            Dim stockBodyIsInDb = stockBody.IsInDatabase
            If stockBodyIsInDb = CrudOperationsResult.Failure Then
                'db error
                Return Nothing
            ElseIf stockBodyIsInDb = CrudOperationsResult.NotExists Then
                'not in db
                Return stockHeader
            End If

            'Refresh
            If Not stockBody.Refresh Then
                'something went wrong
                Return Nothing
            End If

            ' Unlike the not-found case, a refreshed line without a positive ID or header ID is
            ' treated as an error and gives Nothing.
            If IsNothing(stockBody.EntityId) Then
                Return Nothing
            ElseIf stockBody.EntityId <= 0 Then
                Return Nothing
            End If

            If IsNothing(stockBody.StockHeaderID) Then
                Return Nothing
            ElseIf stockBody.StockHeaderID <= 0 Then
                Return Nothing
            End If

            ' The header is looked up from the referenced line's StockHeaderID, not from this
            ' line's, so the result can differ from GetStockHeader.
            stockHeader = New StockHeaderTable(Me.ModelContext, stockBody.StockHeaderID)
            stockHeader.Init()
            Dim stockHeaderIsInDb = stockHeader.IsInDatabase
            If stockHeaderIsInDb = CrudOperationsResult.Failure Then
                'db error
                Return Nothing
            ElseIf stockHeaderIsInDb = CrudOperationsResult.NotExists Then
                'not in db
                Return stockHeader
            End If

            'Refresh
            If Not stockHeader.Refresh Then
                'something went wrong
                Return Nothing
            Else
                'refreshed stockHeader is ok
                Return stockHeader
            End If

        End Function

        ''' <summary>
        ''' Returns the stock line that an outgoing ("O") line was taken from, via IID. Lines of any
        ''' other type get an empty initialised StockBodyTable, and Nothing means a database or
        ''' refresh failure.
        ''' </summary>
        Public Function GetIStockBody() As StockBodyTable

            Dim stockBody As New StockBodyTable(Me.ModelContext)
            stockBody.Init()

            If IsNothing(Me.EntityId) Or
                IsNothing(Me.EntityId2) Or
                IsNothing(Me.EntityLastDatabaseLoad) Or
                Me.EntityIsDeleted Or
                IsNothing(Me.Type) Or
                IsNothing(Me.IID) Then

                Return stockBody

            End If

            ' Type is trimmed before the comparison here, so "O " qualifies; a "D" line returns
            ' the empty line even though CreateNSD always sets its IID.
            If Me.Type.Trim.Length = 0 Or Me.Type.Trim() <> "O" Or Me.IID < 1 Then

                Return stockBody

            End If

            stockBody = New StockBodyTable(Me.ModelContext, Me.IID)
            stockBody.Init()
            Dim stockBodyIsInDb = stockBody.IsInDatabase
            If stockBodyIsInDb = CrudOperationsResult.Failure Then
                'db error
                Return Nothing
            ElseIf stockBodyIsInDb = CrudOperationsResult.NotExists Then
                'not in db
                Return stockBody
            End If

            'Refresh
            If Not stockBody.Refresh Then
                'something went wrong
                Return Nothing
            Else
                'refreshed stockBody is ok
                Return stockBody
            End If


        End Function

        ''' <summary>
        ''' Loads the document type named by DocTypeID, using the same empty/Nothing convention.
        ''' Only the ID's range is checked; there is no code test, and an unset DocTypeID of 0
        ''' returns the empty type without a query.
        ''' </summary>
        Public Function GetDocType() As TiposDocumentosTable

            Dim tipoDocumento As New TiposDocumentosTable(Me.ModelContext)
            tipoDocumento.Init()

            If IsNothing(Me.EntityId) Or
                IsNothing(Me.EntityId2) Or
                IsNothing(Me.EntityLastDatabaseLoad) Or
                Me.EntityIsDeleted Or
                IsNothing(Me.DocTypeID) Then

                Return tipoDocumento

            End If

            If Me.DocTypeID < 1 Then

                Return tipoDocumento

            End If

            'Tipo de Documento
            tipoDocumento = New TiposDocumentosTable(Me.ModelContext, Me.DocTypeID)
            tipoDocumento.Init()
            Dim tipoDocumentIsInDb = tipoDocumento.IsInDatabase
            If tipoDocumentIsInDb = CrudOperationsResult.Failure Then
                'db error
                Return Nothing
            ElseIf tipoDocumentIsInDb = CrudOperationsResult.NotExists Then
                'not in db
                Return tipoDocumento
            End If

            'Refresh
            If Not tipoDocumento.Refresh Then
                'something went wrong
                Return Nothing
            Else
                'refreshed tipoDocumento is ok
                Return tipoDocumento
            End If


        End Function

        ''' <summary>
        ''' Loads the document header named by DocID and also requires a non-blank DocCode. The code
        ''' is only tested for blankness; the row is loaded by ID alone.
        ''' </summary>
        Public Function GetDocument() As DocumentoCbTable

            Dim documento As New DocumentoCbTable(Me.ModelContext)
            documento.Init()

            If IsNothing(Me.EntityId) Or
                IsNothing(Me.EntityId2) Or
                IsNothing(Me.EntityLastDatabaseLoad) Or
                Me.EntityIsDeleted Or
                IsNothing(Me.DocID) Or
                IsNothing(Me.DocCode) Then

                Return documento

            End If

            If Me.DocCode.Trim.Length = 0 Or
                Me.DocID < 1 Then

                Return documento

            End If

            documento = New DocumentoCbTable(Me.ModelContext, Me.DocID)
            documento.Init()
            Dim documentoIsInDb = documento.IsInDatabase
            If documentoIsInDb = CrudOperationsResult.Failure Then
                'db error
                Return Nothing
            ElseIf documentoIsInDb = CrudOperationsResult.NotExists Then
                'not in db
                Return documento
            End If

            'Refresh
            If Not documento.Refresh Then
                'something went wrong
                Return Nothing
            Else
                'refreshed documento is ok
                Return documento
            End If


        End Function

        ''' <summary>
        ''' Loads the document line named by DocLineID; after the guard only the ID's range is
        ''' tested, and DocLineCode is not compared with the loaded row.
        ''' </summary>
        Public Function GetDocumentLine() As DocumentoLnTable

            Dim documentoLn As New DocumentoLnTable(Me.ModelContext)
            documentoLn.Init()

            If IsNothing(Me.EntityId) Or
                IsNothing(Me.EntityId2) Or
                IsNothing(Me.EntityLastDatabaseLoad) Or
                Me.EntityIsDeleted Or
                IsNothing(Me.DocLineID) Or
                IsNothing(Me.DocLineCode) Then

                Return documentoLn

            End If

            If Me.DocLineID < 1 Then

                Return documentoLn

            End If

            'Linha
            documentoLn = New DocumentoLnTable(Me.ModelContext, Me.DocLineID)
            documentoLn.Init()
            Dim documentoLnIsInDb = documentoLn.IsInDatabase
            If documentoLnIsInDb = CrudOperationsResult.Failure Then
                'db error
                Return Nothing
            ElseIf documentoLnIsInDb = CrudOperationsResult.NotExists Then
                'not in db
                Return documentoLn
            End If

            'Refresh
            If Not documentoLn.Refresh Then
                'something went wrong
                Return Nothing
            Else
                'refreshed documentoLn is ok
                Return documentoLn
            End If

        End Function

        ''' <summary>
        ''' Loads the document named by the IDoc fields. On a damaged line these are copies of the
        ''' source line's DocID and DocCode, so this returns the same document as the source line's
        ''' GetDocument.
        ''' </summary>
        Public Function GetIDocument() As DocumentoCbTable

            Dim documento As New DocumentoCbTable(Me.ModelContext)
            documento.Init()

            If IsNothing(Me.EntityId) Or
                IsNothing(Me.EntityId2) Or
                IsNothing(Me.EntityLastDatabaseLoad) Or
                Me.EntityIsDeleted Or
                IsNothing(Me.IDocID) Or
                IsNothing(Me.IDocCode) Then

                Return documento

            End If

            If Me.IDocCode.Trim.Length = 0 Or
                Me.IDocID < 1 Then

                Return documento

            End If

            documento = New DocumentoCbTable(Me.ModelContext, Me.IDocID)
            documento.Init()
            Dim documentoIsInDb = documento.IsInDatabase
            If documentoIsInDb = CrudOperationsResult.Failure Then
                'db error
                Return Nothing
            ElseIf documentoIsInDb = CrudOperationsResult.NotExists Then
                'not in db
                Return documento
            End If

            'Refresh
            If Not documento.Refresh Then
                'something went wrong
                Return Nothing
            Else
                'refreshed documento is ok
                Return documento
            End If


        End Function

        ''' <summary>
        ''' Loads the document line named by IDocLineID; as in GetDocumentLine, the line code only
        ''' has to be present and is not matched against the loaded row.
        ''' </summary>
        Public Function GetIDocumentLine() As DocumentoLnTable

            Dim documentoLn As New DocumentoLnTable(Me.ModelContext)
            documentoLn.Init()

            If IsNothing(Me.EntityId) Or
                IsNothing(Me.EntityId2) Or
                IsNothing(Me.EntityLastDatabaseLoad) Or
                Me.EntityIsDeleted Or
                IsNothing(Me.IDocLineID) Or
                IsNothing(Me.IDocLineCode) Then

                Return documentoLn

            End If

            If Me.IDocLineID < 1 Then

                Return documentoLn

            End If

            'Linha
            documentoLn = New DocumentoLnTable(Me.ModelContext, Me.IDocLineID)
            documentoLn.Init()
            Dim documentoLnIsInDb = documentoLn.IsInDatabase
            If documentoLnIsInDb = CrudOperationsResult.Failure Then
                'db error
                Return Nothing
            ElseIf documentoLnIsInDb = CrudOperationsResult.NotExists Then
                'not in db
                Return documentoLn
            End If

            'Refresh
            If Not documentoLn.Refresh Then
                'something went wrong
                Return Nothing
            Else
                'refreshed documentoLn is ok
                Return documentoLn
            End If

        End Function

        ''' <summary>
        ''' Loads the client named by ClientID. ClientCode must not be blank, but the client is
        ''' loaded by ID alone and its code is not compared.
        ''' </summary>
        Public Function GetClient() As ClientesTable

            Dim cliente As New ClientesTable(Me.ModelContext)
            cliente.Init()

            If IsNothing(Me.EntityId) Or
                IsNothing(Me.EntityId2) Or
                IsNothing(Me.EntityLastDatabaseLoad) Or
                Me.EntityIsDeleted Or
                IsNothing(Me.ClientID) Or
                IsNothing(Me.ClientCode) Then

                Return cliente

            End If

            'Cliente
            If Me.ClientCode.Trim.Length = 0 Or
                Me.ClientID < 1 Then

                Return cliente

            End If

            cliente = New ClientesTable(Me.ModelContext, Me.ClientID)
            cliente.Init()
            Dim isInDbCli = cliente.IsInDatabase
            If isInDbCli = CrudOperationsResult.Failure Then
                Return Nothing
            ElseIf isInDbCli = CrudOperationsResult.NotExists Then
                Return cliente
            End If

            'Refresh
            If Not cliente.Refresh Then
                'something went wrong
                Return Nothing
            Else
                'refreshed cliente is ok
                Return cliente
            End If

        End Function

        ''' <summary>
        ''' Loads the supplier named by SupplierID, using the same rules as GetClient: a non-blank
        ''' SupplierCode, an ID of at least 1, an empty result when not found and Nothing on
        ''' failure.
        ''' </summary>
        Public Function GetSupplier() As FornecedoresTable

            Dim fornecedor As New FornecedoresTable(Me.ModelContext)
            fornecedor.Init()

            If IsNothing(Me.EntityId) Or
                IsNothing(Me.EntityId2) Or
                IsNothing(Me.EntityLastDatabaseLoad) Or
                Me.EntityIsDeleted Or
                IsNothing(Me.SupplierID) Or
                IsNothing(Me.SupplierCode) Then

                Return fornecedor

            End If

            If Me.SupplierCode.Trim.Length = 0 Or
                Me.SupplierID < 1 Then

                Return fornecedor

            End If

            'Fornecedor
            fornecedor = New FornecedoresTable(Me.ModelContext, Me.SupplierID)
            fornecedor.Init()
            Dim fornecedorIsInDb = fornecedor.IsInDatabase
            If fornecedorIsInDb = CrudOperationsResult.Failure Then
                'db error
                Return Nothing
            ElseIf fornecedorIsInDb = CrudOperationsResult.NotExists Then
                'not in db
                Return fornecedor
            End If

            'Refresh
            If Not fornecedor.Refresh Then
                'something went wrong
                Return Nothing
            Else
                'refreshed fornecedor is ok
                Return fornecedor
            End If


        End Function

        ''' <summary>
        ''' Loads the product named by ProductID. CreateNSD reads the result three ways: Nothing
        ''' means a database or refresh failure, an empty EntityId means the product was not found,
        ''' and a loaded product supplies Existencias and Existen_Dispon for the stock checks.
        ''' </summary>
        Public Function GetProduct() As ProdutosTable

            Dim produto As New ProdutosTable(Me.ModelContext)
            produto.Init()

            If IsNothing(Me.EntityId) Or
                IsNothing(Me.EntityId2) Or
                IsNothing(Me.EntityLastDatabaseLoad) Or
                Me.EntityIsDeleted Or
                IsNothing(Me.ProductID) Or
                IsNothing(Me.ProductCode) Then

                Return produto

            End If

            'Produto
            If Me.ProductCode.Trim.Length = 0 Or
                Me.ProductID < 1 Then

                Return produto

            End If

            produto = New ProdutosTable(Me.ModelContext, Me.ProductID)
            produto.Init()
            Dim isInDbProd = produto.IsInDatabase
            If isInDbProd = CrudOperationsResult.Failure Then
                Return Nothing
            ElseIf isInDbProd = CrudOperationsResult.NotExists Then
                Return produto
            End If

            'Refresh
            If Not produto.Refresh Then
                'something went wrong
                Return Nothing
            Else
                'refreshed produto is ok
                Return produto
            End If

        End Function

        ''' <summary>
        ''' Lists the damaged-stock lines already derived from this line: active, not deleted, Type
        ''' "D" and ICode equal to this Code, ordered by ID ascending. Unlike the single-entity
        ''' getters, it returns Nothing when this row is not loaded or lacks Type or Code, and it
        ''' does not require EntityId2.
        ''' </summary>
        Public Function GetNSDStockBodyEntries() As Dictionary(Of String, StockBodyTable)

            If IsNothing(Me.EntityId) Or
                IsNothing(Me.EntityLastDatabaseLoad) Or
                Me.EntityIsDeleted Or
                IsNothing(Me.Type) Or
                IsNothing(Me.Code) Then

                Return Nothing

            End If

            Dim stockBodyContext As New EntityContext(Of StockBodyTable)(Me.ModelContext, New StockBodyTable(Me.ModelContext))

            Dim stockBodyWhereFields As New Dictionary(Of String, Object)
            stockBodyWhereFields.Add("IsActive", True)
            stockBodyWhereFields.Add("IsDeleted", False)
            stockBodyWhereFields.Add("Type", "D")
            ' Matching is on ICode rather than IID, so if this line's Code changes, "D" lines
            ' created earlier drop out of the list and out of CreateNSD's count.
            stockBodyWhereFields.Add("ICode", Me.Code)

            Dim stockBodyOrderFields As New Dictionary(Of String, String) From {{"ID", "ASC"}}

            Return stockBodyContext.List(stockBodyWhereFields, stockBodyOrderFields)

        End Function

        ''' <summary>
        '''  Create Related NSD Documents
        '''  MUST BE CALLED WHILE EXISTING IN DATABASE WITH CURRENT LOADED DATA
        ''' </summary>
        Public Function CreateNSD(ByVal serial As SerialTable,
                                  ByVal dQuantity As Decimal,
                                  ByVal comments As String,
                                  ByVal username As String,
                                  Optional ByRef exception As Exception = Nothing) As StockHeaderTable

            ' Records a damaged-stock movement out of this incoming line. The serial must be
            ' present with an ID and a non-blank Code, because that Code seeds the new header's
            ' number. Most failure paths set the ByRef exception to a user message and return
            ' Nothing.
            If IsNothing(serial) Then
                exception = New Exception("Série de documento não definida!")
                Return Nothing
            ElseIf IsNothing(serial.ID) Then
                exception = New Exception("Série de documento não definida!")
                Return Nothing
            ElseIf String.IsNullOrWhiteSpace(serial.Code) Then
                exception = New Exception("Série de documento não definida!")
                Return Nothing
            End If

            'Check needed values
            If IsNothing(Me.EntityId) Or
                IsNothing(Me.EntityId2) Or
                IsNothing(Me.EntityLastDatabaseLoad) Or
                Me.EntityIsDeleted Or
                IsNothing(Me.StockHeaderID) Or
                IsNothing(Me.Type) Or
                IsNothing(Me.IsActive) Or
                IsNothing(Me.IsArchived) Or
                IsNothing(Me.IsDeleted) Or
                IsNothing(Me.IQuantity) Or
                IsNothing(Me.OQuantity) Or
                IsNothing(Me.Quantity) Then

                ' A missing key, load stamp, header link or type stops the method here, before
                ' anything is read or written.
                exception = New Exception("Impossível determinar parâmetros mínimos!")
                Return Nothing

            End If

            'Check ID
            If Me.EntityId < 1 Then

                ' All checks up to the quantity test work on loaded values only; the first
                ' database access is GetDate below.
                exception = New Exception("Impossível determinar ID!")
                Return Nothing

            End If

            'Check state
            If Not Me.IsActive Or Me.IsArchived Or Me.IsDeleted Then

                ' CreateNSD archives a line itself once its Quantity reaches 0, so a fully drained
                ' line is refused here on a later call.
                exception = New Exception("Estado Incorreto!")
                Return Nothing

            End If

            'Check Type
            If Me.Type <> "I" Then

                ' Type must be exactly "I", with no trimming, so damaged stock is only ever taken
                ' from an incoming line, never from an "O" or "D" line.
                exception = New Exception("Tipo Incorreto!")
                Return Nothing

            End If

            'Check Quantities
            If Me.IQuantity <= 0 Or Me.Quantity <= 0 Then

                ' Both the original and the remaining quantity must be positive.
                exception = New Exception("Quantidade Incorreta!")
                Return Nothing

            End If

            If dQuantity > Me.Quantity Then

                ' The request may be at most the remaining balance, e.g. Quantity 10 accepts
                ' dQuantity 10 and refuses 10.5.
                exception = New Exception("Quantidade Insuficiente!")
                Return Nothing

            End If


            'Server Date
            Dim serverDate As Date? = Me.GetDate()
            ' The server date stamps every row written below, so a failure here stops the method
            ' before any change is made.
            If IsNothing(serverDate) Then
                exception = New Exception("Erro ao obter data do servidor!")
                Return Nothing
            End If

            '------------------------------------------------------------------------------------
            'We have the right stock body line and the required amount of movement
            'Start calculating the hierarchy and creating the new line stock out with product exit

            'Stock entries load header
            Dim _StockEntriesHeader As StockHeaderTable = Me.GetStockHeader()
            ' GetStockHeader returns Nothing on a database error and an empty header when the row
            ' is missing; each case gets its own message.
            If IsNothing(_StockEntriesHeader) Then
                exception = New Exception("Erro ao ler cabeçalho de Nota de Entrada de Stock!")
                Return Nothing
            ElseIf IsNothing(_StockEntriesHeader.EntityId) Then
                exception = New Exception("Erro ao ler cabeçalho de Nota de Entrada de Stock (não encontrada)!")
                Return Nothing
            End If

            'Load Product
            Dim produto As ProdutosTable = Me.GetProduct()
            ' The product lookup is split the same way, and both stock counters must be loaded
            ' because both are reduced at the end.
            If IsNothing(produto) Then

                exception = New Exception("Erro ao ler produto de Linha de Nota de Entrada de Stock!")
                Return Nothing

            ElseIf IsNothing(produto.EntityId) Then

                exception = New Exception("Erro ao ler produto de linha de Nota de Entrada de Stock (não encontrado)!")
                Return Nothing

            ElseIf IsNothing(produto.Existencias) Or IsNothing(produto.Existen_Dispon) Then

                exception = New Exception("Erro ao ler existencias físicas/disponíveis de produto de linha de Nota de Entrada de Stock!")
                Return Nothing

            End If

            ' Physical stock must cover the request, e.g. Existencias 3 with dQuantity 4 stops
            ' here; Existen_Dispon is not checked, and at the end it is only clamped at 0.
            If produto.Existencias - dQuantity < 0 Then

                exception = New Exception("Erro ao atualizar existencias de produto (<0)!")
                Return Nothing

            End If

            '------------------------------------------------------------------------------------
            '################### PRODUTO COM STOCK POR FORNECEDOR ################
            '------------------------------------------------------------------------------------
            Dim prodForns As Dictionary(Of String, ProdutosFornecedoresTable) = produto.GetProdutosFornecedores()
            ' Nothing here is a read failure; an empty dictionary instead falls through to the
            ' "not found" error below.
            If IsNothing(prodForns) Then

                exception = New Exception("Erro ao ler carregar lista de relação produto e fornecedores!")
                Return Nothing

            End If

            Dim prodForn As ProdutosFornecedoresTable = Nothing

            If prodForns.Count > 0 Then

                For Each prodForn2 In prodForns.Values

                    ' A line without a SupplierID takes the first link with no CodFornecedor; a
                    ' line with a supplier takes the first link whose CodFornecedor equals
                    ' CDbl(SupplierCode), e.g. SupplierCode "42" matches 42. With several
                    ' candidates, the first one in the dictionary's order wins.
                    If IsNothing(Me.SupplierID) Then

                        If IsNothing(prodForn2.CodFornecedor) Then

                            prodForn = prodForn2
                            Exit For

                        End If

                    ElseIf CDbl(Me.SupplierCode) = prodForn2.CodFornecedor Then

                        prodForn = prodForn2
                        Exit For

                    End If

                Next

            End If

            If IsNothing(prodForn) Then

                exception = New Exception("Erro: Associação produtos/fornecedores não encontrada!")
                Return Nothing

            End If

            ' The stock of the supplier link must also cover the request; it is checked again
            ' after the subtraction further down.
            If prodForn.Stock - dQuantity < 0 Then

                exception = New Exception("Erro ao atualizar existencias de produto / fornecedor (<0)!")
                Return Nothing

            End If

            '------------------------------------------------------------------------------------
            '################### FIM PRODUTO COM STOCK POR FORNECEDOR ############
            '------------------------------------------------------------------------------------

            '------------------------------------------------------------------------------------
            'Update Stock Body line
            Me.OQuantity += dQuantity
            ' Worked example: Quantity 10, OQuantity 0 and dQuantity 4 give OQuantity 4, Quantity
            ' 6 and IsArchived False; dQuantity 10 instead gives Quantity 0 and IsArchived True.
            Me.Quantity -= dQuantity
            Me.IsArchived = (Me.Quantity = 0)
            Me.UpdatedAt = serverDate
            Me.UpdatedBy = username

            ' Only the five changed columns are written. This is the first write; on failure the
            ' context's last exception is logged through ModelContext rather than returned in the
            ' exception argument.
            If Me.Save({"OQuantity", "Quantity", "IsArchived", "UpdatedAt", "UpdatedBy"}) = False Then
                Me.ModelContext.LogException(Me.ModelContext.LastException)
                Return Nothing
            End If

            'Update Ancestors IsArchived
            If Not _StockEntriesHeader.UpdateLinesAndRelatedIsArchived(_StockEntriesHeader, Nothing) Then
                ' The header's archive state is recalculated only after this line is saved, so it
                ' sees the new Quantity and IsArchived values.
                exception = New Exception("Erro ao atualizar estado de arquivo de cabeçalho de Nota de Entrada de Stock!")
                Return Nothing
            End If

            '------------------------------------------------------------------------------------
            'Create StockHeader and StockBody Line Stock Damaged entries
            'Create StockHeader NSD entry

            'Load NSD TipoDoc
            Dim _TipoDocumentoNotaStockDanificado As New TiposDocumentosTable(Me.ModelContext, DocumentoCbTable.TipoDocumento.NotaStockDanificado)
            ' The damaged-stock document type is loaded by the fixed
            ' DocumentoCbTable.TipoDocumento.NotaStockDanificado value; its EntityId and
            ' Abreviatura fill the new header's type fields.
            If Not _TipoDocumentoNotaStockDanificado.Refresh Then
                exception = New Exception("Erro ao ler tipo de documento para cabeçalho de nota de stock danificado!")
                Return Nothing
            End If

            Dim _StockDamagedHeader As New StockHeaderTable(Me.ModelContext)
            ' codeIndex and the serial's Code are passed to GetEmissaoNextCode2, which supplies
            ' the new header number.
            Dim codeIndex = 0
            _StockDamagedHeader.Init()

            _StockDamagedHeader.DocTypeID = _TipoDocumentoNotaStockDanificado.EntityId
            _StockDamagedHeader.Code = _StockDamagedHeader.GetEmissaoNextCode2(True,
                                                                                codeIndex,
                                                                                serial.Code)
            _StockDamagedHeader.DocDate = serverDate
            _StockDamagedHeader.DocTypeCode = _TipoDocumentoNotaStockDanificado.Abreviatura
            ' The new header records this line's document both as FromDoc and in the IFromDoc
            ' lists, while the OFromDoc lists stay empty.
            _StockDamagedHeader.FromDocID = Me.DocID
            _StockDamagedHeader.FromDocCode = Me.DocCode
            _StockDamagedHeader.ClientID = Me.ClientID
            _StockDamagedHeader.ClientCode = Me.ClientCode
            _StockDamagedHeader.SupplierID = Me.SupplierID
            _StockDamagedHeader.SupplierCode = Me.SupplierCode
            ' The header is written archived with Lines = 1, which matches the single archived "D"
            ' line created below.
            _StockDamagedHeader.Lines = 1
            ' IFromDocIDs is a string field, so the numeric DocID is converted with CStr, e.g. 157
            ' becomes "157".
            _StockDamagedHeader.IFromDocIDs = CStr(Me.DocID)
            _StockDamagedHeader.IFromDocCodes = Me.DocCode
            _StockDamagedHeader.OFromDocIDs = Nothing
            _StockDamagedHeader.OFromDocCodes = Nothing
            _StockDamagedHeader.IsArchived = True
            _StockDamagedHeader.IsActive = True
            _StockDamagedHeader.IsDeleted = False
            _StockDamagedHeader.CreatedAt = serverDate
            _StockDamagedHeader.CreatedBy = username
            _StockDamagedHeader.UpdatedAt = Nothing
            _StockDamagedHeader.UpdatedBy = Nothing
            _StockDamagedHeader.DeletedAt = Nothing
            _StockDamagedHeader.DeletedBy = Nothing

            ' The header is saved before the line is built because the line copies its EntityId
            ' and Code; Save(Nothing) passes no column list, unlike the partial saves elsewhere.
            If _StockDamagedHeader.Save(Nothing) = False Then

                exception = New Exception("Erro ao criar cabeçalho de nota de stock danificado!")
                Return Nothing

            End If

            'Create StockBody  Stock Damaged Entry
            Dim stockDamagedEntries = Me.GetNSDStockBodyEntries
            ' The list is read after the header save but before the new line is saved, so its
            ' count excludes the line about to be created.
            If IsNothing(stockDamagedEntries) Then
                exception = New Exception("Erro ao obter lista de stock danificado!")
                Return Nothing
            End If

            Dim newIndex As Integer = 65 'A = 65
            ' The count picks the suffix letter: counts 0 to 25 give Chr(65) to Chr(90), "A" to
            ' "Z"; from 26 on, the extra 6 skips the six punctuation codes between "Z" and "a", so
            ' a count of 26 gives Chr(97), "a".
            If stockDamagedEntries.Count <= 25 Then

                newIndex = newIndex + stockDamagedEntries.Count

            Else

                newIndex = newIndex + stockDamagedEntries.Count + 6

            End If

            Dim _StockDamagedBody As New StockBodyTable(Me.ModelContext)
            _StockDamagedBody.Init()

            ' With source Code L1 and two earlier "D" lines, newIndex is 67 and the new code is
            ' L1DC.
            _StockDamagedBody.Code = Me.Code + "D" + Chr(newIndex)
            ' StockHeaderID is read back from the saved header, which is why the header save had
            ' to come first.
            _StockDamagedBody.StockHeaderID = _StockDamagedHeader.EntityId
            _StockDamagedBody.StockHeaderCode = _StockDamagedHeader.Code
            _StockDamagedBody.Type = "D"
            _StockDamagedBody.IID = Me.ID
            _StockDamagedBody.ICode = Me.Code
            _StockDamagedBody.IDocTypeID = Me.DocTypeID
            _StockDamagedBody.IDocTypeCode = Me.DocTypeCode
            _StockDamagedBody.IDocID = Me.DocID
            _StockDamagedBody.IDocCode = Me.DocCode
            _StockDamagedBody.IDocLineID = Me.DocLineID
            _StockDamagedBody.IDocLineCode = Me.DocLineCode
            _StockDamagedBody.DocTypeID = Me.DocTypeID
            _StockDamagedBody.DocTypeCode = Me.DocTypeCode
            _StockDamagedBody.DocID = Me.DocID
            _StockDamagedBody.DocCode = Me.DocCode
            _StockDamagedBody.DocLineID = Me.DocLineID
            _StockDamagedBody.DocLineCode = Me.DocLineCode
            _StockDamagedBody.OID = Nothing
            _StockDamagedBody.OCode = Nothing
            _StockDamagedBody.ODocTypeID = Nothing
            _StockDamagedBody.ODocTypeCode = Nothing
            _StockDamagedBody.ODocID = Nothing
            _StockDamagedBody.ODocCode = Nothing
            _StockDamagedBody.ODocLineID = Nothing
            _StockDamagedBody.ODocLineCode = Nothing
            _StockDamagedBody.ClientID = Me.ClientID
            _StockDamagedBody.ClientCode = Me.ClientCode
            _StockDamagedBody.SupplierID = Me.SupplierID
            _StockDamagedBody.SupplierCode = Me.SupplierCode
            _StockDamagedBody.ProductID = Me.ProductID
            _StockDamagedBody.ProductCode = Me.ProductCode
            _StockDamagedBody.StockDate = serverDate
            _StockDamagedBody.ZQuantity = 0
            _StockDamagedBody.BQuantity = 0
            _StockDamagedBody.IQuantity = 0

            _StockDamagedBody.OQuantity = dQuantity
            _StockDamagedBody.Quantity = (-1 * dQuantity)

            _StockDamagedBody.Comments = comments
            _StockDamagedBody.IsArchived = True
            _StockDamagedBody.IsActive = True
            _StockDamagedBody.IsDeleted = False
            _StockDamagedBody.CreatedAt = serverDate
            _StockDamagedBody.CreatedBy = username
            _StockDamagedBody.UpdatedAt = Nothing
            _StockDamagedBody.UpdatedBy = Nothing
            _StockDamagedBody.DeletedAt = Nothing
            _StockDamagedBody.DeletedBy = Nothing

            ' The line is saved before the StockDamaged record because that record copies its ID
            ' and Code.
            If _StockDamagedBody.Save(Nothing) = False Then
                exception = New Exception("Erro ao criar linha de nota de entrada de stock danificado!")
                Return Nothing
            End If

            '------------------------------------------------------------------------------------
            'Create Line Stock Damaged entries
            'Create StockDamagedBody for NSD
            Dim _StockDamaged As New StockDamagedTable(Me.ModelContext)
            ' The StockDamaged record repeats the line's references and adds the product's
            ' Descricao; unlike the header and the line, it is created unarchived.
            _StockDamaged.Init()

            _StockDamaged.ProductID = _StockDamagedBody.ProductID
            _StockDamaged.ProductCode = _StockDamagedBody.ProductCode
            _StockDamaged.Description = produto.Descricao
            _StockDamaged.StockDate = _StockDamagedBody.StockDate
            _StockDamaged.Quantity = _StockDamagedBody.OQuantity

            ' The caller's comments become Reason here, while the record's own Comments column
            ' stays empty.
            _StockDamaged.Reason = _StockDamagedBody.Comments

            _StockDamaged.StockHeaderID = _StockDamagedBody.StockHeaderID
            _StockDamaged.StockHeaderCode = _StockDamagedBody.StockHeaderCode

            ' ID is read after the line's Save, because the key is generated automatically and has
            ' no value before that.
            _StockDamaged.StockBodyID = _StockDamagedBody.ID
            _StockDamaged.StockBodyCode = _StockDamagedBody.Code

            _StockDamaged.ClientID = _StockDamagedBody.ClientID
            _StockDamaged.ClientCode = _StockDamagedBody.ClientCode

            _StockDamaged.SupplierID = _StockDamagedBody.SupplierID
            _StockDamaged.SupplierCode = _StockDamagedBody.SupplierCode

            _StockDamaged.IID = _StockDamagedBody.IID
            _StockDamaged.ICode = _StockDamagedBody.ICode
            _StockDamaged.IDocID = _StockDamagedBody.IDocID
            _StockDamaged.IDocCode = _StockDamagedBody.IDocCode
            _StockDamaged.IDocLineID = _StockDamagedBody.IDocLineID
            _StockDamaged.IDocLineCode = _StockDamagedBody.IDocLineCode

            _StockDamaged.DocID = _StockDamagedBody.DocID
            _StockDamaged.DocCode = _StockDamagedBody.DocCode
            _StockDamaged.DocLineID = _StockDamagedBody.DocLineID
            _StockDamaged.DocLineCode = _StockDamagedBody.DocLineCode
            ' The InvDoc references and all O references are left empty when the record is
            ' created.
            _StockDamaged.InvDocID = Nothing
            _StockDamaged.InvDocCode = Nothing
            _StockDamaged.InvDocLineID = Nothing
            _StockDamaged.InvDocLineCode = Nothing

            _StockDamaged.OID = Nothing
            _StockDamaged.OCode = Nothing
            _StockDamaged.ODocID = Nothing
            _StockDamaged.ODocCode = Nothing
            _StockDamaged.ODocLineID = Nothing
            _StockDamaged.ODocLineCode = Nothing

            _StockDamaged.Comments = Nothing
            _StockDamaged.IsArchived = False
            _StockDamaged.IsActive = True
            _StockDamaged.IsDeleted = False
            ' The creation stamps are copied from the line, so every row of this movement shares
            ' the same server date and user.
            _StockDamaged.CreatedAt = _StockDamagedBody.CreatedAt
            _StockDamaged.CreatedBy = _StockDamagedBody.CreatedBy
            _StockDamaged.UpdatedAt = Nothing
            _StockDamaged.UpdatedBy = Nothing
            _StockDamaged.DeletedAt = Nothing
            _StockDamaged.DeletedBy = Nothing

            If _StockDamaged.Save(Nothing) = False Then
                exception = New Exception("Erro ao criar linha de stock danificado!")
                Return Nothing
            End If

            '------------------------------------------------------------------------------------
            'Update Product and Produto Cód Fornecedor Stocks
            'Update Produto Cód Fornecedor
            prodForn.Stock = prodForn.Stock - _StockDamagedBody.OQuantity
            ' The link's stock is reduced by the line's OQuantity, which equals dQuantity, and
            ' checked again after the subtraction, e.g. Stock 5 with dQuantity 4 leaves 1.
            If prodForn.Stock < 0 Then
                exception = New Exception("Erro: Associação produtos/fornecedores com stock inferior a zero!")
                Return Nothing
            End If

            ' Only the Stock column of the link is written.
            If prodForn.Save({"Stock"}) = False Then
                exception = New Exception("Erro ao atualizar existências de produtos/fornecedores!")
                Return Nothing
            End If

            'Update Produto

            produto.Existencias = (If(IsNothing(produto.Existencias), 0, produto.Existencias) - dQuantity)
            ' Both counters are reduced and clamped at 0, e.g. Existen_Dispon 3 minus 4 gives -1,
            ' which is stored as 0. Existencias already passed the check against dQuantity, so
            ' with the loaded values only Existen_Dispon can reach the clamp.
            produto.Existencias = If(produto.Existencias < 0, 0, produto.Existencias)

            produto.Existen_Dispon = (If(IsNothing(produto.Existen_Dispon), 0, produto.Existen_Dispon) - dQuantity)
            produto.Existen_Dispon = If(produto.Existen_Dispon < 0, 0, produto.Existen_Dispon)

            ' Only the two stock columns of the product are written.
            If produto.Save({"Existencias", "Existen_Dispon"}) = False Then
                exception = New Exception("Erro ao atualizar stock de produto!")
                Return Nothing
            End If

            ' The result is the new damaged-stock header; every failure path above returns Nothing
            ' instead.
            Return _StockDamagedHeader

        End Function

        ''' <summary>
        ''' Returns stock-tracking rows for one credit note, joining DocumentExport to the credit
        ''' note and source document headers and lines, to the stock line whose ODocLineID is the
        ''' export's source line, to that line's document, to the document type and to the product.
        ''' Nothing comes back for a missing or unsaved document and when the query fails; only the
        ''' last case is logged.
        ''' </summary>
        Public Function ClientCreditNoteStockTracking(ByVal documentCb As DocumentoCbTable) As DataTable

            ' dResult receives the success flag from ExecuteReader and is tested right after the
            ' call.
            Dim dResult As Boolean

            If IsNothing(documentCb) Then
                Return Nothing
            End If

            ' An unsaved document has no EntityId to bind to @CNDocID.
            If IsNothing(documentCb.EntityId) Then
                Return Nothing
            End If

            If IsNothing(Not documentCb.Tipo_Doc = DocumentoCbTable.TipoDocumento.NotaCreditoCliente) Then
                Return Nothing
            End If

            Dim query As String = String.Empty
            ' Columns are aliased to StockBody property names, with constants or NULL where the
            ' query supplies no value, so each row reads like a stock line of Type "B".
            query &= "SELECT" & vbNewLine
            query &= "    NULL AS ID" & vbNewLine
            query &= "    , NULL AS Code" & vbNewLine
            query &= "    , NULL AS StockHeaderID" & vbNewLine
            query &= "    , NULL AS StockHeaderCode" & vbNewLine
            query &= "    , 'B' AS Type" & vbNewLine
            query &= "    " & vbNewLine
            query &= "    , sb.IID AS IID" & vbNewLine
            query &= "    , sb.ICode AS ICode" & vbNewLine
            query &= "    , sb.IDocTypeID AS IDocTypeID" & vbNewLine
            query &= "    , sb.IDocTypeCode AS IDocTypeCode" & vbNewLine
            query &= "    , sb.IDocID AS IDocID" & vbNewLine
            query &= "    , sb.IDocCode AS IDocCode" & vbNewLine
            query &= "    , sb.IDocLineID AS IDocLineID" & vbNewLine
            query &= "    , sb.IDocLineCode AS IDocLineCode" & vbNewLine
            query &= "    , sb.OQuantity AS IDocLineQuantity" & vbNewLine
            query &= "    " & vbNewLine
            ' The Doc columns describe the credit note and its line from DocumentExport;
            ' DocLineQuantity falls back to 0 through ISNULL when no line row joined.
            query &= "    ,de.DTypeID AS DocTypeID" & vbNewLine
            query &= "    , dedt.Abreviatura AS DocTypeCode" & vbNewLine
            query &= "    , de.DID AS DocID" & vbNewLine
            query &= "    , de.DCode AS DocCode" & vbNewLine
            query &= "    , de.DLineID AS DocLineID" & vbNewLine
            query &= "    , de.DLineCode AS DocLineCode" & vbNewLine
            query &= "    , ISNULL(cndln.Quantidade, 0) AS DocLineQuantity" & vbNewLine
            query &= "    " & vbNewLine
            ' The O columns describe the matched stock line itself: its ID and Code become OID and
            ' OCode, and its document line's Quantidade becomes ODocLineQuantity.
            query &= "    , sb.ID AS OID" & vbNewLine
            query &= "    , sb.Code AS OCode" & vbNewLine
            query &= "    , sb.DocTypeID AS ODocTypeID" & vbNewLine
            query &= "    , sb.DocTypeCode AS ODocTypeCode" & vbNewLine
            query &= "    , sb.DocID AS ODocID" & vbNewLine
            query &= "    , sb.DocCode AS ODocCode" & vbNewLine
            query &= "    , sb.DocLineID AS ODocLineID" & vbNewLine
            query &= "    , sb.DocLineCode AS ODocLineCode" & vbNewLine
            query &= "    , modln.Quantidade AS ODocLineQuantity" & vbNewLine
            query &= "    " & vbNewLine
            ' The InvDoc columns come from DocumentExport's S-prefixed document and line, with the
            ' quantity taken from that document line.
            query &= "    , de.STypeId AS InvDocTypeID" & vbNewLine
            query &= "    , de.STypeCode AS InvDocTypeCode" & vbNewLine
            query &= "    , de.SID AS InvDocID" & vbNewLine
            query &= "    , de.SCode AS InvDocCode" & vbNewLine
            query &= "    , de.SLineID AS InvDocLineID" & vbNewLine
            query &= "    , de.SLineCode AS InvDocLineCode" & vbNewLine
            query &= "    , invdln.Quantidade AS InvDocLineQuantity" & vbNewLine
            query &= "    " & vbNewLine
            query &= "    , sb.ClientID AS ClientID" & vbNewLine
            query &= "    , sb.ClientCode AS ClientCode" & vbNewLine
            query &= "    , sb.SupplierID AS SupplierID" & vbNewLine
            query &= "    , sb.SupplierCode AS SupplierCode" & vbNewLine
            query &= "    " & vbNewLine
            query &= "    , sb.ProductID AS ProductID" & vbNewLine
            query &= "    , sb.ProductCode AS ProductCode" & vbNewLine
            query &= "    " & vbNewLine
            query &= "    , NULL AS StockDate" & vbNewLine
            query &= "    " & vbNewLine
            query &= "    , 0 AS ZQuantity" & vbNewLine
            query &= "    , 0 AS BQuantity" & vbNewLine
            query &= "    , NULL AS IQuantity" & vbNewLine
            query &= "    , NULL AS OQuantity" & vbNewLine
            query &= "    , NULL AS Quantity" & vbNewLine
            query &= "    " & vbNewLine
            query &= "    , NULL AS Comments" & vbNewLine
            query &= "    , 1 AS IsArchived" & vbNewLine
            query &= "    , 1 AS IsActive" & vbNewLine
            query &= "    , 0 AS IsDeleted" & vbNewLine
            query &= "    , NULL AS CreatedAt" & vbNewLine
            query &= "    , NULL AS CreatedBy" & vbNewLine
            query &= "    , NULL AS UpdatedAt" & vbNewLine
            query &= "    , NULL AS UpdatedBy" & vbNewLine
            query &= "    , NULL AS DeletedAt" & vbNewLine
            query &= "    , NULL AS DeletedBy" & vbNewLine
            query &= "    " & vbNewLine
            query &= "    , NULL AS ODocLineQuantityReasonText" & vbNewLine
            query &= "    , NULL AS ODocLineQuantityReasonQuantity" & vbNewLine
            query &= "    " & vbNewLine
            ' The columns ending in 2 repeat values from above; DocLineQuantity2 is not wrapped in
            ' ISNULL, so it can be NULL where DocLineQuantity shows 0.
            query &= "    , de.DLineCode AS DocLineCode2" & vbNewLine
            query &= "    , sb.ProductCode AS ProductCode2" & vbNewLine
            query &= "    , cndln.Quantidade AS DocLineQuantity2" & vbNewLine
            query &= "    " & vbNewLine
            query &= "    , de.SCode AS InvDocCode2" & vbNewLine
            query &= "    , de.SLineCode AS InvDocLineCode2" & vbNewLine
            query &= "    , invdln.Quantidade AS InvDocLineQuantity2" & vbNewLine
            query &= "    " & vbNewLine
            query &= "    , sb.DocCode AS ODocCode2" & vbNewLine
            query &= "    , sb.DocLineCode AS ODocLineCode2" & vbNewLine
            query &= "    , modln.Quantidade AS ODocLineQuantity2" & vbNewLine
            query &= "    , sb.Code AS OCode2" & vbNewLine
            query &= "    " & vbNewLine
            query &= "    , sb.ICode AS ICode2" & vbNewLine
            query &= "    , sb.IDocCode AS IDocCode2" & vbNewLine
            query &= "    , sb.IDocLineCode AS IDocLineCode2" & vbNewLine
            query &= "    , sb.OQuantity AS IDocLineQuantity2" & vbNewLine
            query &= "    " & vbNewLine
            query &= "    , NULL AS IQuantity2" & vbNewLine
            query &= "    , NULL AS OQuantity2" & vbNewLine
            query &= "    , NULL AS OQuantityReasonQuantity2" & vbNewLine
            query &= "    " & vbNewLine
            ' Every join is LEFT OUTER, but the WHERE tests on p.Move_Stock and sb.IDocID drop
            ' rows without a matching product or stock line, so those two joins act as inner
            ' joins.
            query &= "FROM DocumentExport de" & vbNewLine
            query &= "LEFT OUTER JOIN Documento_Cb cndcb ON de.DID = cndcb.Codigo_Auto" & vbNewLine
            query &= "LEFT OUTER JOIN Documento_Cb invdcb ON de.SID = invdcb.Codigo_Auto" & vbNewLine
            query &= "LEFT OUTER JOIN Documento_Ln cndln ON de.DLineId = cndln.Codigo_Auto" & vbNewLine
            query &= "LEFT OUTER JOIN Documento_Ln invdln ON de.SLineId = invdln.Codigo_Auto" & vbNewLine
            query &= "LEFT OUTER JOIN StockBody sb ON de.SLineId = sb.ODocLineID" & vbNewLine
            query &= "LEFT OUTER JOIN Documento_Cb modcb ON sb.DocID = modcb.Codigo_Auto" & vbNewLine
            query &= "LEFT OUTER JOIN Documento_Ln modln ON sb.DocLineID = modln.Codigo_Auto" & vbNewLine
            query &= "LEFT OUTER JOIN Tipos_Documentos dedt ON de.DTypeId = dedt.Codigo_Auto" & vbNewLine
            query &= "LEFT OUTER JOIN Produtos p ON cndln.Cod_Prod = p.Codigo" & vbNewLine
            query &= "WHERE" & vbNewLine
            ' Rows are kept when neither side has status 'A', the source side is issued, the
            ' export row is active, undeleted and has a ParentId, the source type is one of the
            ' two listed IDs, the product moves stock, the stock line has an IDocID, and DID is
            ' the requested credit note.
            query &= "    de.DStatus <> 'A'" & vbNewLine
            query &= "    AND de.SStatus <> 'A'" & vbNewLine
            query &= "    AND de.SIssued = 1" & vbNewLine
            query &= "    AND de.IsActive = 1" & vbNewLine
            query &= "    AND de.IsDeleted = 0" & vbNewLine
            query &= "    AND de.ParentId IS NOT NULL" & vbNewLine
            query &= "    AND de.STypeId IN (1, 13)" & vbNewLine
            query &= "    AND p.Move_Stock = 1" & vbNewLine
            query &= "    AND sb.IDocID IS NOT NULL" & vbNewLine
            ' The credit note ID is bound as @CNDocID rather than concatenated into the SQL text.
            query &= "    AND de.DID = @CNDocID" & vbNewLine
            query &= "ORDER BY" & vbNewLine
            ' Rows come back grouped by credit note and then by its line ID.
            query &= "    de.DID, de.DLineID" & vbNewLine

            Dim queryParameters As New Dictionary(Of SqlClient.SqlParameter, Object)
            ' The parameter is declared BigInt to match the Long EntityId it carries.
            queryParameters.Add(New SqlClient.SqlParameter("@CNDocID", SqlDbType.BigInt), documentCb.EntityId)

            ' On failure the context's last exception is logged and Nothing is returned, the same
            ' value as the early returns above.
            Dim dt = Me.ModelContext.ExecuteReader(query, queryParameters, dResult)
            If Not dResult Then
                Me.ModelContext.LogException(Me.ModelContext.LastException)
                Return Nothing
            End If

            Return dt


        End Function

    End Class

End Namespace
