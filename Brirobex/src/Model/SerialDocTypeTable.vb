Namespace Model
    ''' <summary>
    ''' Entity over the SerialDocType table, with ID as its auto key and Code as its second key, so
    ''' EntityContext.Query keys loaded rows by ID and falls back to Code.
    ''' </summary>
    Public Class SerialDocTypeTable
        Inherits AbstractEntity

        ''' <summary>
        ''' ID is an Integer with a public setter, unlike the Long Codigo_Auto keys with Protected
        ''' setters on the payment and work tables.
        ''' </summary>
        Public Property ID As Integer
        Public Property SerialID As Integer?
        Public Property SerialCode As String
        Public Property Code As String
        Public Property DocTypeID As Integer?
        Public Property DocTypeCode As String
        Public Property ATDocTypeCode As String
        Public Property ATCode As String
        ''' <summary>
        ''' Start and Counter are nullable, so a row can exist with neither value set.
        ''' </summary>
        Public Property Start As Integer?
        Public Property Counter As Integer?
        Public Property CounterUpdatedAt As Date?
        Public Property CounterUpdatedBy As String
        ''' <summary>
        ''' IsDefault, IsActive and IsDeleted are Boolean?; nothing in this class acts on them.
        ''' </summary>
        Public Property IsDefault As Boolean?
        Public Property IsActive As Boolean?
        Public Property IsDeleted As Boolean?
        Public Property CreatedAt As Date?
        Public Property CreatedBy As String
        Public Property UpdatedAt As Date?
        Public Property UpdatedBy As String
        Public Property DeletedAt As Date?
        Public Property DeletedBy As String

        Public Sub New(modelContext As ModelContext, Optional ByVal id As Object = Nothing, Optional ByVal id2 As Object = Nothing)
            MyBase.New(modelContext, id, id2)
        End Sub

        Protected Overrides Sub TableMetaSetup()
            TableName = "SerialDocType"
            TableKey = "ID"
            TableKey2 = "Code"
            TableIsKeyAuto = True
            ' DocTypeCode and ATDocTypeCode are the only String fields without a registered text
            ' size.
            TableFieldTextSizes.Add("SerialCode", 20)
            TableFieldTextSizes.Add("Code", 38)
            TableFieldTextSizes.Add("ATCode", 35)
            TableFieldTextSizes.Add("CounterUpdatedBy", 32)
            TableFieldTextSizes.Add("CreatedBy", 32)
            TableFieldTextSizes.Add("UpdatedBy", 32)
            TableFieldTextSizes.Add("DeletedBy", 32)
        End Sub
    End Class
End Namespace
