' Maps one row of the Ticket table. A ticket holds a request text from a user and a response, a
' numeric state, optional document and product codes, and the same audit and soft-delete fields as
' the other entities. The constructor passes its keys straight to AbstractEntity. TableMetaSetup
' supplies the table name, the single automatic key and text limits for each string column.
Imports System.Runtime.CompilerServices
Imports System.Windows.Forms

Namespace Model
Public Class TicketTable
    Inherits AbstractEntity

    ''' <summary>
    ''' This key is an Integer, unlike the Long key in StockDamagedTable. The setter is protected
    ''' because the key is marked automatic.
    ''' </summary>
    Private _ID As Integer
    Public Property ID As Integer
        Get
            Return _ID
        End Get
        Protected Set(ByVal value As Integer)
            _ID = value
        End Set
    End Property
    Public Property SubjectID As Integer
    Public Property DocCode As String
    Public Property ProductCode As String
    Public Property RequestText As String
    Public Property RequestBy As String
    Public Property RequestAt As Date
    Public Property State As Short
    Public Property ResponseText As String
    Public Property ResponseBy As String
    ''' <summary>
    ''' Nullable while RequestAt is not, so an unanswered ticket can have no response time.
    ''' </summary>
    Public Property ResponseAt As Nullable(Of Date)
    Public Property IsArchived As Boolean = False
    Public Property IsActive As Boolean = True
    Public Property IsDeleted As Boolean = False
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

    Protected Overrides Sub TableMetaSetup()
        TableName = "Ticket"
        TableKey = "ID"
        TableKey2 = Nothing
        TableIsKeyAuto = True

        TableFieldTextSizes.Add("DocCode", 20)
        TableFieldTextSizes.Add("ProductCode", 50)
        TableFieldTextSizes.Add("RequestText", 512)
        TableFieldTextSizes.Add("RequestBy", 32)
        ' ResponseText gets the largest limit, 4000 characters, against 512 for RequestText.
        TableFieldTextSizes.Add("ResponseText", 4000)
        TableFieldTextSizes.Add("ResponseBy", 32)
        TableFieldTextSizes.Add("CreatedBy", 32)
        TableFieldTextSizes.Add("UpdatedBy", 32)
        TableFieldTextSizes.Add("DeletedBy", 32)

    End Sub
End Class
End Namespace
