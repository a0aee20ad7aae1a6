' Maps one row of the StockHeader table onto an AbstractEntity subclass and adds lookups around
' it. TableMetaSetup declares the table name, keys and column text sizes for the base class to
' work with. The Get methods load the linked document type, source document, client, supplier and
' StockBodyTable rows through the shared ModelContext. Most lookups run only when the header has
' ids, a last database load and is not marked deleted. Several of them return Nothing when a
' database step fails, but return an empty instance when there is simply nothing to load. The
' three GetEmissaoNextCode methods build the next document code from a stored counter, and they
' are the only members here that save anything.
Imports System.Data.SqlClient
Imports Brirobex.Utils
Namespace Model
Partial Public Class StockHeaderTable
    Inherits AbstractEntity

#Region "Fields"
    ''' <summary>
    ''' Backing store for ID. The property's setter is Protected, so outside code reads the key but
    ''' never assigns it.
    ''' </summary>
    Private _ID As Integer
    Private _Code As String
    Private _DocDate As Date
    Private _DocTypeID As Integer
    Private _DocTypeCode As String
    ''' <summary>
    ''' FromDocID and FromDocCode together name the DocumentoCbTable row that GetDocument loads;
    ''' both must be set, with an id of at least 1 and a non-blank code, for a lookup to happen.
    ''' </summary>
    Private _FromDocID As Long
    Private _FromDocCode As String
    ''' <summary>
    ''' Nullable, so a header can carry a client, a supplier or neither; GetClient and GetSupplier
    ''' need both the id and its code filled before they query anything.
    ''' </summary>
    Private _ClientID As Long?
    Private _ClientCode As String
    Private _SupplierID As Long?
    Private _SupplierCode As String
    Private _Lines As Integer
    Private _IFromDocIDs As String
    Private _IFromDocCodes As String
    Private _OFromDocIDs As String
    Private _OFromDocCodes As String
    Private _IsArchived As Boolean
    Private _IsActive As Boolean
    Private _IsDeleted As Boolean
    Private _CreatedAt As Date
    Private _CreatedBy As String
    Private _UpdatedAt As Date?
    Private _UpdatedBy As String
    Private _DeletedAt As Date?
    Private _DeletedBy As String
#End Region
#Region "Properties"
    ''' <summary>
    ''' The setter is Protected, so only this class or a derived one can change the key once the
    ''' entity exists.
    ''' </summary>
    Public Property ID As Integer
        Get
            Return Me._ID
        End Get
        Protected Set(ByVal value As Integer)
            Me._ID = value
        End Set
    End Property
    Public Property Code As String
        Get
            Return Me._Code
        End Get
        Set(ByVal value As String)
            Me._Code = value
        End Set
    End Property
    Public Property DocDate As Date
        Get
            Return Me._DocDate
        End Get
        Set(ByVal value As Date)
            Me._DocDate = value
        End Set
    End Property
    Public Property DocTypeID As Integer
        Get
            Return Me._DocTypeID
        End Get
        Set(ByVal value As Integer)
            Me._DocTypeID = value
        End Set
    End Property
    Public Property DocTypeCode As String
        Get
            Return Me._DocTypeCode
        End Get
        Set(ByVal value As String)
            Me._DocTypeCode = value
        End Set
    End Property
    Public Property FromDocID As Long
        Get
            Return Me._FromDocID
        End Get
        Set(ByVal value As Long)
            Me._FromDocID = value
        End Set
    End Property
    Public Property FromDocCode As String
        Get
            Return Me._FromDocCode
        End Get
        Set(ByVal value As String)
            Me._FromDocCode = value
        End Set
    End Property
    Public Property ClientID As Long?
        Get
            Return Me._ClientID
        End Get
        Set(ByVal value As Long?)
            Me._ClientID = value
        End Set
    End Property
    Public Property ClientCode As String
        Get
            Return Me._ClientCode
        End Get
        Set(ByVal value As String)
            Me._ClientCode = value
        End Set
    End Property
    Public Property SupplierID As Long?
        Get
            Return Me._SupplierID
        End Get
        Set(ByVal value As Long?)
            Me._SupplierID = value
        End Set
    End Property
    Public Property SupplierCode As String
        Get
            Return Me._SupplierCode
        End Get
        Set(ByVal value As String)
            Me._SupplierCode = value
        End Set
    End Property
    Public Property Lines As Integer
        Get
            Return Me._Lines
        End Get
        Set(ByVal value As Integer)
            Me._Lines = value
        End Set
    End Property
    Public Property IFromDocIDs As String
        Get
            Return Me._IFromDocIDs
        End Get
        Set(ByVal value As String)
            Me._IFromDocIDs = value
        End Set
    End Property
    Public Property IFromDocCodes As String
        Get
            Return Me._IFromDocCodes
        End Get
        Set(ByVal value As String)
            Me._IFromDocCodes = value
        End Set
    End Property
    Public Property OFromDocIDs As String
        Get
            Return Me._OFromDocIDs
        End Get
        Set(ByVal value As String)
            Me._OFromDocIDs = value
        End Set
    End Property
    Public Property OFromDocCodes As String
        Get
            Return Me._OFromDocCodes
        End Get
        Set(ByVal value As String)
            Me._OFromDocCodes = value
        End Set
    End Property
    Public Property IsArchived As Boolean
        Get
            Return Me._IsArchived
        End Get
        Set(ByVal value As Boolean)
            Me._IsArchived = value
        End Set
    End Property
    Public Property IsActive As Boolean
        Get
            Return Me._IsActive
        End Get
        Set(ByVal value As Boolean)
            Me._IsActive = value
        End Set
    End Property
    Public Property IsDeleted As Boolean
        Get
            Return Me._IsDeleted
        End Get
        Set(ByVal value As Boolean)
            Me._IsDeleted = value
        End Set
    End Property
    Public Property CreatedAt As Date
        Get
            Return Me._CreatedAt
        End Get
        Set(ByVal value As Date)
            Me._CreatedAt = value
        End Set
    End Property
    Public Property CreatedBy As String
        Get
            Return Me._CreatedBy
        End Get
        Set(ByVal value As String)
            Me._CreatedBy = value
        End Set
    End Property
    Public Property UpdatedAt As Date?
        Get
            Return Me._UpdatedAt
        End Get
        Set(ByVal value As Date?)
            Me._UpdatedAt = value
        End Set
    End Property
    Public Property UpdatedBy As String
        Get
            Return Me._UpdatedBy
        End Get
        Set(ByVal value As String)
            Me._UpdatedBy = value
        End Set
    End Property
    Public Property DeletedAt As Date?
        Get
            Return Me._DeletedAt
        End Get
        Set(ByVal value As Date?)
            Me._DeletedAt = value
        End Set
    End Property
    Public Property DeletedBy As String
        Get
            Return Me._DeletedBy
        End Get
        Set(ByVal value As String)
            Me._DeletedBy = value
        End Set
    End Property
#End Region
    ''' <summary>
    ''' The flags and CreatedAt are set after MyBase.New has run. A new instance therefore starts
    ''' active, not archived and not deleted, and CreatedAt holds the local time at which the object
    ''' was built.
    ''' </summary>
    Public Sub New(modelContext As ModelContext, Optional id As Object = Nothing, Optional id2 As Object = Nothing)
        MyBase.New(modelContext, id, id2)
        Me.IsArchived = False
        Me.IsActive = True
        Me.IsDeleted = False
        Me.CreatedAt = Date.Now
    End Sub

    ''' <summary>
    ''' The base class calls this hook to learn the table name, the key column ID (flagged as auto),
    ''' the second key Code, and a size for each listed text column.
    ''' </summary>
    Protected Overrides Sub TableMetaSetup()
        Me.TableName = "StockHeader"
        Me.TableKey = "ID"
        Me.TableKey2 = "Code"
        Me.TableIsKeyAuto = True
        ' Each entry pairs a column name with its text size, for example Code with 20 and
        ' DocTypeCode with 4; a column that has no entry gets no size from this method.
        Me.TableFieldTextSizes.Add("Code", 20)
        Me.TableFieldTextSizes.Add("DocTypeCode", 4)
        Me.TableFieldTextSizes.Add("FromDocCode", 20)
        Me.TableFieldTextSizes.Add("ClientCode", 10)
        Me.TableFieldTextSizes.Add("SupplierCode", 10)
        Me.TableFieldTextSizes.Add("IFromDocIDs", 255)
        Me.TableFieldTextSizes.Add("IFromDocCodes", 255)
        Me.TableFieldTextSizes.Add("CreatedBy", 32)
        Me.TableFieldTextSizes.Add("UpdatedBy", 32)
        Me.TableFieldTextSizes.Add("DeletedBy", 32)
    End Sub

    ''' <summary>
    ''' Gives back a TiposDocumentosTable for DocTypeID. If the header is not loaded, or the id is
    ''' below 1, the result is an empty initialised instance. If the existence check or the refresh
    ''' fails, the result is Nothing. Callers must tell these two outcomes apart.
    ''' </summary>
    Public Function GetDocType() As TiposDocumentosTable
        ' Local variables
        Dim tmp As New TiposDocumentosTable(Me.ModelContext)
        tmp.Init()

        ' Check for null
        If IsNothing(Me.EntityId) _
            Or IsNothing(Me.EntityId2) _
            Or IsNothing(Me.EntityLastDatabaseLoad) _
            Or Me.EntityIsDeleted _
            Or IsNothing(Me.DocTypeID) Then
            ' Reached when the header lacks either key, has never been loaded or is marked
            ' deleted; the caller receives a blank instance rather than Nothing.
            Return tmp
        End If

        ' Check for value
        If Me.DocTypeID < 1 Then
            Return tmp
        End If

        ' Load tmp from database
        tmp = New TiposDocumentosTable(Me.ModelContext, Me.DocTypeID)
        tmp.Init()
        ' IsInDatabase has three outcomes. Failure means an error and returns Nothing. NotExists
        ' returns the keyed but unloaded instance. Any other result leads to Refresh, which fills
        ' the fields.
        Dim isInDb = tmp.IsInDatabase()
        If isInDb = CrudOperationsResult.Failure Then
            Return Nothing
        ElseIf isInDb = CrudOperationsResult.NotExists Then
            ' The instance handed back here carries the requested id, but its other fields were
            ' never loaded from the database.
            Return tmp
        Else
            Dim refreshResult As Boolean = tmp.Refresh()
            If refreshResult = False Then
                Return Nothing
            End If
        End If
        Return tmp
    End Function

    ''' <summary>
    ''' Loads the DocumentoCbTable named by FromDocID. The return rules match GetDocType: a blank
    ''' instance when the header is not loaded or the reference is empty, and Nothing on a database
    ''' failure.
    ''' </summary>
    Public Function GetDocument() As DocumentoCbTable
        ' Local variables
        Dim tmp As New DocumentoCbTable(Me.ModelContext)
        tmp.Init()

        ' Check for null
        If IsNothing(Me.EntityId) _
            Or IsNothing(Me.EntityId2) _
            Or IsNothing(Me.EntityLastDatabaseLoad) _
            Or Me.EntityIsDeleted _
            Or IsNothing(Me.FromDocID) _
            Or IsNothing(Me.FromDocCode) Then
            Return tmp
        End If

        ' Check for value
        If Me.FromDocCode.Trim().Length = 0 _
            Or Me.FromDocID < 1 Then
            Return tmp
        End If

        ' Load tmp from database
        tmp = New DocumentoCbTable(Me.ModelContext, Me.FromDocID)
        tmp.Init()
        Dim isInDb = tmp.IsInDatabase()
        If isInDb = CrudOperationsResult.Failure Then
            Return Nothing
        ElseIf isInDb = CrudOperationsResult.NotExists Then
            Return tmp
        Else
            Dim refreshResult As Boolean = tmp.Refresh()
            If refreshResult = False Then
                Return Nothing
            End If
        End If
        Return tmp
    End Function

    ''' <summary>
    ''' Resolves the client in the same way GetDocument resolves the source document. A ClientID of
    ''' 0 or a blank ClientCode both lead to an empty ClientesTable, and an instance is only looked
    ''' up when both are filled.
    ''' </summary>
    Public Function GetClient() As ClientesTable
        ' Local variables
        Dim tmp As New ClientesTable(Me.ModelContext)
        tmp.Init()

        ' Check for null
        If IsNothing(Me.EntityId) _
            Or IsNothing(Me.EntityId2) _
            Or IsNothing(Me.EntityLastDatabaseLoad) _
            Or Me.EntityIsDeleted _
            Or IsNothing(Me.ClientID) _
            Or IsNothing(Me.ClientCode) Then
            Return tmp
        End If

        ' Check for value
        If Me.ClientID < 1 _
            Or Me.ClientCode.Trim().Length = 0 Then
            Return tmp
        End If

        ' Load tmp from database
        tmp = New ClientesTable(Me.ModelContext, Me.ClientID)
        tmp.Init()
        Dim isInDb = tmp.IsInDatabase()
        If isInDb = CrudOperationsResult.Failure Then
            Return Nothing
        ElseIf isInDb = CrudOperationsResult.NotExists Then
            Return tmp
        Else
            Dim refreshResult As Boolean = tmp.Refresh()
            If refreshResult = False Then
                Return Nothing
            End If
        End If
        Return tmp
    End Function
    ''' <summary>
    ''' Loads the supplier the same way GetClient loads the client. It needs a positive SupplierID
    ''' and a non-blank SupplierCode, and it returns Nothing only when the database check or the
    ''' refresh fails.
    ''' </summary>
    Public Function GetSupplier() As FornecedoresTable
        ' Local variables
        Dim tmp As New FornecedoresTable(Me.ModelContext)
        tmp.Init()

        ' Check for null
        If IsNothing(Me.EntityId) _
            Or IsNothing(Me.EntityId2) _
            Or IsNothing(Me.EntityLastDatabaseLoad) _
            Or Me.EntityIsDeleted _
            Or IsNothing(Me.SupplierID) _
            Or IsNothing(Me.SupplierCode) Then
            Return tmp
        End If

        ' Check for value
        If Me.SupplierID < 1 _
            Or Me.SupplierCode.Trim().Length = 0 Then
            Return tmp
        End If

        ' Load tmp from database
        tmp = New FornecedoresTable(Me.ModelContext, Me.SupplierID)
        tmp.Init()
        Dim isInDb = tmp.IsInDatabase()
        If isInDb = CrudOperationsResult.Failure Then
            Return Nothing
        ElseIf isInDb = CrudOperationsResult.NotExists Then
            Return tmp
        Else
            Dim refreshResult As Boolean = tmp.Refresh()
            If refreshResult = False Then
                Return Nothing
            End If
        End If
        Return tmp
    End Function
    ''' <summary>
    ''' Lists the StockBodyTable rows whose StockHeaderID equals this header's EntityId. Unlike the
    ''' single-row lookups, it does not require EntityId2, and it returns Nothing instead of an
    ''' empty result when the header is not usable.
    ''' </summary>
    Public Function GetLines() As Dictionary(Of String, StockBodyTable)

        ' Check for null
        If IsNothing(Me.EntityId) _
            Or IsNothing(Me.EntityLastDatabaseLoad) _
            Or Me.EntityIsDeleted Then
            Return Nothing
        End If

        ' Initialize context
        Dim tmpContext = New EntityContext(Of StockBodyTable)(Me.ModelContext, New StockBodyTable(Me.ModelContext))

        ' Initialize WHERE clause
        Dim whereClause As New Dictionary(Of String, Object)
        ' ... stock header id
        whereClause.Add("StockHeaderID", Me.EntityId)

        ' Load data from database
        Dim tmpList As Dictionary(Of String, StockBodyTable) = tmpContext.List(whereClause)

        Return tmpList
    End Function
    ''' <summary>
    ''' Builds the next code for this document type within the named serie, in the form DocTypeCode,
    ''' space, serial Code, slash, counter. For example "XY", "S1" and a counter of 7 give "XY
    ''' S1/7". When update is True, the stored counter is moved on by one and saved.
    ''' </summary>
    Public Function GetEmissaoNextCode2(update As Boolean, serie As String, ByRef codeNumber As Integer) As String
        ' Check if instance is marked as deleted
        If Me.EntityIsDeleted Then
            Return Nothing
        End If

        ' Check if serie was provided
        If String.IsNullOrWhiteSpace(serie) Then
            Return Nothing
        End If

        ' Check the doctype id
        If String.IsNullOrWhiteSpace(Me.DocTypeID) Then


            Return Nothing
        End If

        ' Get serial instance 
        Dim serialCb As New SerialTable(Me.ModelContext, Nothing, serie)
        Dim registryExists = serialCb.Refresh()
        If registryExists = False Then
            Return Nothing
        End If

        ' Check for serial consistency
        If serialCb.IsActive = False Or serialCb.IsDeleted = True Then
            Return Nothing
        End If
        ' All later checks use the date from GetDate. The same value is written to
        ' CounterUpdatedAt when the counter is moved on.
        Dim curDate = Me.GetDate()
        If IsNothing(curDate) Then
            Return Nothing
        End If

        ' Check if the document date is in the date range of the serie
        If serialCb.BeginDate > curDate _
            Or serialCb.EndDate < curDate _
            Or String.IsNullOrWhiteSpace(serialCb.ATCode) Then
            Return Nothing
        End If

        ' Check if the document type exists in the serial

        Dim serialDocTypeCb As SerialDocTypeTable = Nothing
        Dim serialDocTypes = serialCb.GetLines()
        If IsNothing(serialDocTypes) Then
            Return Nothing
        End If
        ' Takes the first active, non-deleted serial line whose DocTypeID matches this header's.
        ' If several lines match, the order in which the dictionary yields its values decides
        ' which one is used.
        For Each reg As SerialDocTypeTable In serialDocTypes.Values
            If reg.DocTypeID = Me.DocTypeID And reg.IsActive And reg.IsDeleted = False Then
                serialDocTypeCb = reg
                Exit For
            End If
        Next
        If IsNothing(serialDocTypeCb) Then
            Return Nothing
        End If

        ' Load doctype information
        Dim docTypeCb As New TiposDocumentosTable(Me.ModelContext, Me.DocTypeID)
        registryExists = docTypeCb.Refresh()
        If registryExists = False Then
            Return Nothing
        End If

        ' Abreviatura and TmpAbrv only have to be non-blank here; the code that gets built takes
        ' its prefix from the serial line's DocTypeCode instead.
        If String.IsNullOrWhiteSpace(docTypeCb.Abreviatura) Then
            Return Nothing
        End If

        ' Temporary document type code
        If String.IsNullOrWhiteSpace(docTypeCb.TmpAbrv) Then
            Return Nothing
        End If

        ' Check for counter
        If IsNothing(serialDocTypeCb.Counter) Then
            Return Nothing
        End If
        ' The counter must be at least 1 here. GetEmissaoNextCode, by contrast, also accepts 0.
        If serialDocTypeCb.Counter < 1 Then
            Return Nothing
        End If
        ' codeNumber is written before the remaining checks run, so the caller's variable may
        ' already hold the counter even when Nothing is returned further down.
        codeNumber = serialDocTypeCb.Counter

        ' Get the doctype code
        Dim documentType As String = serialDocTypeCb.DocTypeCode


        If String.IsNullOrWhiteSpace(documentType) Then

            Return Nothing
        End If

        ' Get the serial code
        Dim serialCode = serialCb.Code

        If String.IsNullOrWhiteSpace(serialCode) Then

            Return Nothing
        End If

        ' Get the next voucher code
        Dim voucherCode As String = documentType & " " & serialCode & "/" & codeNumber

        ' Update counter
        If update Then
            ' Only the three named columns are saved. If the save fails, Nothing is returned, but
            ' this in-memory line already holds the increased counter.
            serialDocTypeCb.Counter += 1
            serialDocTypeCb.CounterUpdatedAt = curDate
            ' The user name is read from a label on the main form, so this branch needs that form
            ' to be loaded.
            serialDocTypeCb.CounterUpdatedBy = My.Forms.Principal.lblUser.Text.Trim()
            If serialDocTypeCb.Save(New String() {"Counter", "CounterUpdatedAt", "CounterUpdatedBy"}) = False Then

                Return Nothing
            End If
        End If


        Return voucherCode
    End Function
    ''' <summary>
    ''' Same steps and result as the overload above, with codeNumber and serie in swapped positions.
    ''' The DocTypeID guard here is an IsNothing test instead of a blank-text test.
    ''' </summary>
    Public Function GetEmissaoNextCode2(update As Boolean, ByRef codeNumber As Integer, serie As String) As String
        ' Check if instance is marked as deleted
        If Me.EntityIsDeleted Then
            Return Nothing
        End If

        ' Check if serie was provided
        If String.IsNullOrWhiteSpace(serie) Then
            Return Nothing
        End If

        ' Check the doctype id
        If IsNothing(Me.DocTypeID) Then


            Return Nothing
        End If

        ' Get serial instance 
        Dim serialCb As New SerialTable(Me.ModelContext, Nothing, serie)
        Dim registryExists = serialCb.Refresh()
        If registryExists = False Then
            Return Nothing
        End If

        ' Check for serial consistency
        If serialCb.IsActive = False Or serialCb.IsDeleted = True Then
            Return Nothing
        End If
        ' As in the other overload, this one date drives the serial range check and is also stored
        ' as CounterUpdatedAt.
        Dim curDate = Me.GetDate()
        If IsNothing(curDate) Then
            Return Nothing
        End If

        ' Check if the document date is in the date range of the serie
        If serialCb.BeginDate > curDate _
            Or serialCb.EndDate < curDate _
            Or String.IsNullOrWhiteSpace(serialCb.ATCode) Then
            Return Nothing
        End If

        ' Check if the document type exists in the serial

        Dim serialDocTypeCb As SerialDocTypeTable = Nothing
        Dim serialDocTypes = serialCb.GetLines()
        If IsNothing(serialDocTypes) Then
            Return Nothing
        End If
        ' Picks the first active, non-deleted serial line for this DocTypeID. If none matches, the
        ' method stops and returns Nothing.
        For Each reg As SerialDocTypeTable In serialDocTypes.Values
            If reg.DocTypeID = Me.DocTypeID And reg.IsActive And reg.IsDeleted = False Then
                serialDocTypeCb = reg
                Exit For
            End If
        Next
        If IsNothing(serialDocTypeCb) Then
            Return Nothing
        End If

        ' Load doctype information
        Dim docTypeCb As New TiposDocumentosTable(Me.ModelContext, Me.DocTypeID)
        registryExists = docTypeCb.Refresh()
        If registryExists = False Then
            Return Nothing
        End If

        If String.IsNullOrWhiteSpace(docTypeCb.Abreviatura) Then
            Return Nothing
        End If

        ' Temporary document type code
        If String.IsNullOrWhiteSpace(docTypeCb.TmpAbrv) Then
            Return Nothing
        End If

        ' Check for counter
        If IsNothing(serialDocTypeCb.Counter) Then
            Return Nothing
        End If
        If serialDocTypeCb.Counter < 1 Then
            Return Nothing
        End If
        ' Set before the checks that follow, so the caller's variable can change even when the
        ' method ends up returning Nothing.
        codeNumber = serialDocTypeCb.Counter

        ' Get the doctype code
        Dim documentType As String = serialDocTypeCb.DocTypeCode


        If String.IsNullOrWhiteSpace(documentType) Then

            Return Nothing
        End If

        ' Get the serial code
        Dim serialCode = serialCb.Code

        If String.IsNullOrWhiteSpace(serialCode) Then

            Return Nothing
        End If

        ' Get the next voucher code
        Dim voucherCode As String = documentType & " " & serialCode & "/" & codeNumber

        ' Update counter
        If update Then
            ' The counter increment and the returned code work as in the first overload: the code
            ' keeps the value from before the increment.
            serialDocTypeCb.Counter += 1
            serialDocTypeCb.CounterUpdatedAt = curDate
            serialDocTypeCb.CounterUpdatedBy = My.Forms.Principal.lblUser.Text.Trim()
            If serialDocTypeCb.Save(New String() {"Counter", "CounterUpdatedAt", "CounterUpdatedBy"}) = False Then

                Return Nothing
            End If
        End If


        Return voucherCode
    End Function
    ''' <summary>
    ''' Builds a code from the document type alone, without any serie: Abreviatura, space, the last
    ''' two digits of the current year, slash, and Contador. With update set, Contador is increased
    ''' and the whole TiposDocumentosTable row is saved.
    ''' </summary>
    Public Function GetEmissaoNextCode(update As Boolean, ByRef codeNumber As Integer) As String
        If Me.EntityIsDeleted Then
            Return Nothing
        End If

        If IsNothing(Me.DocTypeID) Then
            Return Nothing
        End If
        Dim auxDocTypeID As Integer = Me.DocTypeID

        ' Procura o tipo de documento associado
        Dim auxTiposDocumentos = New TiposDocumentosTable(Me.ModelContext, auxDocTypeID)
        Dim auxAbreviatura As String = String.Empty
        Dim auxContador As String = String.Empty

        Dim registryExists = auxTiposDocumentos.Refresh()
        If registryExists = False Then
            Return Nothing
        End If

        ' Verifica a abreviatura
        If IsNothing(auxTiposDocumentos.Abreviatura) Then
            Return Nothing
        End If
        If auxTiposDocumentos.Abreviatura.Trim().Length = 0 Then
            Return Nothing
        End If
        auxAbreviatura = auxTiposDocumentos.Abreviatura
        ' codeNumber is taken straight from Contador. A value of 0 is accepted and only negative
        ' values are rejected, unlike GetEmissaoNextCode2.
        codeNumber = auxTiposDocumentos.Contador
        If IsNothing(codeNumber) Then
            Return Nothing
        End If
        If codeNumber < 0 Then
            Return Nothing
        End If
        ' Substring(2, 2) of a four-digit year keeps its last two digits. The year comes from
        ' DateTime.Now and not from GetDate, so the document's own date plays no part here.
        Dim emissaoNextCode = auxAbreviatura & " " & DateTime.Now.Year().ToString.Substring(2, 2) & "/" & codeNumber

        ' Save is called without a column list, so every field of the document type row is written
        ' together with the new Contador.
        If update Then
            auxTiposDocumentos.Contador += 1
            Dim saveResult = auxTiposDocumentos.Save()
            If saveResult = False Then
                Return Nothing
            End If
        End If
        Return emissaoNextCode
    End Function
    ''' <summary>
    ''' Finds the incoming ("I") stock rows for one product, oldest StockDate first, with an
    ''' optional DocCode filter. The header only acts as a guard: its own id is not part of the
    ''' query.
    ''' </summary>
    Public Function GetInStockBodyEntriesByProduct(product As ProdutosTable, Optional iDocCode As String = Nothing) As Dictionary(Of String, StockBodyTable)

        ' Check for null
        If IsNothing(Me.EntityId) _
            Or IsNothing(Me.EntityLastDatabaseLoad) _
            Or Me.EntityIsDeleted Then
            Return Nothing
        End If
        ' The product must be non-Nothing and must have an EntityId whose text form is not blank;
        ' otherwise Nothing is returned before any query runs.
        If IsNothing(product) Then
            Return Nothing
        End If
        If IsNothing(product.EntityId) Then
            Return Nothing
        End If
        If product.EntityId.ToString().Trim().Length = 0 Then
            Return Nothing
        End If


        ' Initialize context
        Dim tmpContext = New EntityContext(Of StockBodyTable)(Me.ModelContext, New StockBodyTable(Me.ModelContext))

        ' Initialize WHERE clause
        Dim whereClause As New Dictionary(Of String, Object)
        ' ... active
        whereClause.Add("IsActive", True)
        ' ... not deleted
        whereClause.Add("IsDeleted", False)
        ' ... not archived
        whereClause.Add("IsArchived", False)
        ' ... transaction type
        whereClause.Add("Type", "I")
        ' ... product id
        whereClause.Add("ProductID", product.EntityId)
        ' ... document code
        If Not IsNothing(iDocCode) Then
            whereClause.Add("DocCode", iDocCode)
        End If


        ' Initialize ORDER BY
        Dim orderBy As New Dictionary(Of String, String)
        ' Ascending StockDate puts the earliest incoming entries first in the result.
        orderBy.Add("StockDate", "ASC")

        ' Load data from database
        Dim tmpList As Dictionary(Of String, StockBodyTable) = tmpContext.List(whereClause, orderBy)

        Return tmpList

    End Function
    ''' <summary>
    ''' Lists the outgoing ("O") stock rows for one document line and product, oldest first. It
    ''' checks nothing about this header's state, and it does not filter on IsArchived, so archived
    ''' rows are included.
    ''' </summary>
    Public Function GetOutStockBodyHistory(docId As Long, docLineID As Long, productId As Long) As Dictionary(Of String, StockBodyTable)
        ' Initialize context
        Dim tmpContext = New EntityContext(Of StockBodyTable)(Me.ModelContext, New StockBodyTable(Me.ModelContext))

        ' Initialize WHERE clause
        Dim whereClause As New Dictionary(Of String, Object)
        ' ... active
        whereClause.Add("IsActive", True)
        ' ... not deleted
        whereClause.Add("IsDeleted", False)
        ' ... transaction type
        whereClause.Add("Type", "O")
        ' ... transaction id
        whereClause.Add("DocID", docId)
        ' ... transaction line id
        whereClause.Add("DocLineID", docLineID)
        ' ... product id
        whereClause.Add("ProductID", productId)


        ' Initialize ORDER BY
        Dim orderBy As New Dictionary(Of String, String)
        orderBy.Add("StockDate", "ASC")

        ' Load data from database
        Dim tmpList As Dictionary(Of String, StockBodyTable) = tmpContext.List(whereClause, orderBy)

        Return tmpList
    End Function
    ''' <summary>
    ''' Looks for the single active, non-deleted, non-archived header of type NotaEntradaStock whose
    ''' FromDocID is the given document's id. The documentoCb argument is used directly, so callers
    ''' pass an instance.
    ''' </summary>
    Public Function LoadNESFromDocument(documentoCb As DocumentoCbTable) As StockHeaderTable
        ' Check for nulls
        If Me.EntityIsDeleted _
            Or IsNothing(documentoCb.EntityId) _
            Or IsNothing(documentoCb.EntityId2) Then
            Return Nothing
        End If

        ' Check for values
        If documentoCb.EntityId2.ToString().Trim().Length = 0 _
            Or documentoCb.EntityId < 1 Then
            Return Nothing
        End If

        ' Initialize context
        Dim tmpContext = New EntityContext(Of StockHeaderTable)(Me.ModelContext, New StockHeaderTable(Me.ModelContext))

        ' Initialize WHERE clause
        Dim whereClause As New Dictionary(Of String, Object)
        ' ... active
        whereClause.Add("IsActive", True)
        ' ... not deleted
        whereClause.Add("IsDeleted", False)
        ' ... not archived
        whereClause.Add("IsArchived", False)
        ' ... from document type id
        whereClause.Add("DocTypeID", DocumentoCbTable.TipoDocumento.NotaEntradaStock)
        ' ... from document id
        whereClause.Add("FromDocID", documentoCb.EntityId)

        ' Load data from database
        Dim tmpList As Dictionary(Of String, StockHeaderTable) = tmpContext.List(whereClause, Nothing)

        ' Check for nulls and results in list
        If IsNothing(tmpList) Then
            Return Nothing
        End If

        ' Check if the result list contains a single element    
        If tmpList.Count <> 1 Then
            Return Nothing
        End If

        ' Get the first element from the result list
        Return tmpList.First().Value

    End Function
End Class
End Namespace
