' Maps one row of the StockDamaged table: a damaged quantity of a product, with the IDs and codes
' of its stock header and body, client, supplier and several linked documents, plus audit and
' soft-delete fields. TableMetaSetup gives AbstractEntity the table name, key and column sizes.
' GetClient, GetSupplier and GetProduct turn the stored links into entity objects. Each lookup
' only queries the database when this row has been loaded and is not deleted; otherwise it returns
' an empty, initialized entity.
Imports System.Runtime.CompilerServices
Imports System.Windows.Forms

Namespace Model
Public Class StockDamagedTable
    Inherits AbstractEntity

    ''' <summary>
    ''' Backing field for ID. The setter is protected because the key is marked automatic
    ''' (TableIsKeyAuto), so outside code only reads it.
    ''' </summary>
    Private _ID As Long
    Public Property ID As Long
        Get
            Return _ID
        End Get
        Protected Set(ByVal value As Long)
            _ID = value
        End Set
    End Property
    Public Property ProductID As Long
    Public Property ProductCode As String
    Public Property Description As String
    Public Property StockDate As Date
    Public Property Quantity As Decimal
    Public Property Reason As String
    Public Property StockHeaderID As Integer
    Public Property StockHeaderCode As String
    Public Property StockBodyID As Long
    Public Property StockBodyCode As String
    ''' <summary>
    ''' Nullable because a damage row may have no client. GetClient treats Nothing, a value below 1
    ''' and a blank ClientCode all as "no client".
    ''' </summary>
    Public Property ClientID As Nullable(Of Long)
    Public Property ClientCode As String
    Public Property SupplierID As Long
    Public Property SupplierCode As String
    Public Property IID As Long
    Public Property ICode As String
    Public Property IDocID As Long
    Public Property IDocCode As String
    Public Property IDocLineID As Long
    Public Property IDocLineCode As Short
    Public Property DocID As Long
    Public Property DocCode As String
    Public Property DocLineID As Long
    Public Property DocLineCode As Short
    Public Property InvDocID As Nullable(Of Long)
    Public Property InvDocCode As String
    Public Property InvDocLineID As Nullable(Of Long)
    Public Property InvDocLineCode As Nullable(Of Short)
    Public Property OID As Nullable(Of Long)
    Public Property OCode As String
    Public Property ODocID As Nullable(Of Long)
    Public Property ODocCode As String
    Public Property ODocLineID As Nullable(Of Long)
    Public Property ODocLineCode As Nullable(Of Short)
    Public Property Comments As String
    Public Property IsArchived As Boolean = False
    Public Property IsActive As Boolean = True
    Public Property IsDeleted As Boolean = False
    ''' <summary>
    ''' Takes the time the object is constructed, not the time it is saved.
    ''' </summary>
    Public Property CreatedAt As Date = Date.Now
    Public Property CreatedBy As String
    Public Property UpdatedAt As Nullable(Of Date)
    Public Property UpdatedBy As String
    Public Property DeletedAt As Nullable(Of Date)
    Public Property DeletedBy As String


    Public Sub New(ByVal modelContext As ModelContext,
                   Optional ByVal id As Object = Nothing, Optional ByVal id2 As Object = Nothing)
        MyBase.New(modelContext, id, id2)
    End Sub

    ''' <summary>
    ''' Sets a single automatic key with no second key. Text sizes are keyed by property name, and
    ''' Quantity is the only decimal-size entry.
    ''' </summary>
    Protected Overrides Sub TableMetaSetup()
        TableName = "StockDamaged"
        TableKey = "ID"
        TableKey2 = Nothing
        TableIsKeyAuto = True


        TableFieldTextSizes.Add("ProductCode", 50)
        TableFieldTextSizes.Add("Description", 100)
        TableFieldTextSizes.Add("Reason", 127)
        TableFieldTextSizes.Add("StockHeaderCode", 20)
        TableFieldTextSizes.Add("StockBodyCode", 40)
        TableFieldTextSizes.Add("ClientCode", 10)
        TableFieldTextSizes.Add("SupplierCode", 10)
        TableFieldTextSizes.Add("IDocCode", 20)
        TableFieldTextSizes.Add("DocCode", 20)
        TableFieldTextSizes.Add("InvDocCode", 20)
        TableFieldTextSizes.Add("ODocCode", 20)
        TableFieldTextSizes.Add("Comments", 255)
        TableFieldTextSizes.Add("CreatedBy", 32)
        TableFieldTextSizes.Add("UpdatedBy", 32)
        TableFieldTextSizes.Add("DeletedBy", 32)

        TableFieldDecimalSizes.Add("Quantity", 18.3D)

    End Sub

    ''' <summary>
    ''' Returns one of three things. It returns an empty, initialized ClientesTable when this row is
    ''' unsaved, deleted or has no usable client link. It returns Nothing when the existence check
    ''' or the refresh fails. Otherwise it returns the client loaded by ClientID. Callers must tell
    ''' Nothing (an error) apart from an empty object (no client).
    ''' </summary>
    Public Function GetClient() As ClientesTable
        Dim auxClient As New ClientesTable(Me.ModelContext)
        auxClient.Init()

        ' VB's Or evaluates every operand, so the ClientCode.Trim test sits in a separate If
        ' below. It is reached only after ClientCode is known not to be Nothing.
        If IsNothing(EntityId) Or
                IsNothing(EntityLastDatabaseLoad) Or
                EntityIsDeleted Or
                IsNothing(ClientID) Or
                IsNothing(ClientCode) Then
            Return auxClient
        End If
        ' Example: ClientID = 0, or ClientCode = "  ", both return the empty object without
        ' touching the database.
        If ClientID < 1 Or ClientCode.Trim.Length = 0 Then
            Return auxClient
        End If

        auxClient = New ClientesTable(Me.ModelContext, ClientID)
        auxClient.Init()

        ' Failure maps to Nothing, and NotExists maps to the keyed but unloaded object. Any other
        ' result falls through to Refresh, which fills the object from its row.
        Select Case auxClient.IsInDatabase()
            Case CrudOperationsResult.Failure
                Return Nothing
            Case CrudOperationsResult.NotExists
                Return auxClient
        End Select

        If Not auxClient.Refresh() Then
            Return Nothing
        End If

        Return auxClient
    End Function
    ''' <summary>
    ''' Same contract and steps as GetClient, using SupplierID and SupplierCode to load a
    ''' FornecedoresTable.
    ''' </summary>
    Public Function GetSupplier() As FornecedoresTable
        Dim auxSupplier As New FornecedoresTable(Me.ModelContext)
        auxSupplier.Init()

        If IsNothing(EntityId) Or
                IsNothing(EntityLastDatabaseLoad) Or
                EntityIsDeleted Or
                IsNothing(SupplierID) Or
                IsNothing(SupplierCode) Then
            Return auxSupplier
        End If
        If SupplierCode.Trim.Length = 0 Or SupplierID < 1 Then
            Return auxSupplier
        End If

        auxSupplier = New FornecedoresTable(Me.ModelContext, SupplierID)
        auxSupplier.Init()

        Select Case auxSupplier.IsInDatabase()
            Case CrudOperationsResult.Failure
                Return Nothing
            Case CrudOperationsResult.NotExists
                Return auxSupplier
        End Select

        If Not auxSupplier.Refresh() Then
            Return Nothing
        End If

        Return auxSupplier
    End Function
    ''' <summary>
    ''' Same contract as GetClient, using ProductID and ProductCode. A valid ProductID with a blank
    ''' ProductCode still returns the empty ProdutosTable.
    ''' </summary>
    Public Function GetProduct() As ProdutosTable
        Dim auxProduct As New ProdutosTable(Me.ModelContext)
        auxProduct.Init()

        If IsNothing(EntityId) Or
                IsNothing(EntityLastDatabaseLoad) Or
                EntityIsDeleted Or
                IsNothing(ProductID) Or
                IsNothing(ProductCode) Then
            Return auxProduct
        End If
        If ProductCode.Trim.Length = 0 Or ProductID < 1 Then
            Return auxProduct
        End If

        auxProduct = New ProdutosTable(Me.ModelContext, ProductID)
        auxProduct.Init()

        Select Case auxProduct.IsInDatabase()
            Case CrudOperationsResult.Failure
                Return Nothing
            Case CrudOperationsResult.NotExists
                Return auxProduct
        End Select

        If Not auxProduct.Refresh() Then
            Return Nothing
        End If

        Return auxProduct
    End Function
End Class
End Namespace
