' Maps the ImpairmentHeader table as an AbstractEntity, one instance per row. Each column is a
' private backing field exposed through a property. The header holds a begin and end date,
' comments, an active flag and the CreatedAt/CreatedBy and UpdatedAt/UpdatedBy audit columns.
' TableMetaSetup passes the table name, the key property ID and the text sizes to the base class,
' using this class's property names.
Namespace Model

    ''' <summary>
    ''' Classe de mapeamento da Tabela ImpairmentHeader 
    ''' </summary>
    Public Class ImpairmentHeaderTable
        Inherits AbstractEntity

#Region "FIELD DECLARATIONS"

        Private _ID As Integer
        Private _BeginDate As Date
        Private _EndDate As Date
        Private _Comments As String

        Private _IsActive As Boolean

        Private _CreatedAt As Date
        Private _CreatedBy As String
        ''' <summary>
        ''' Only the update timestamp is nullable, so it can hold Nothing; an unset _CreatedAt
        ''' instead holds Date's default value of 1 January 0001.
        ''' </summary>
        Private _UpdatedAt? As Date
        Private _UpdatedBy As String

#End Region

#Region "PROPERTIES"

        ''' <summary>
        ''' ID is the key column named in TableMetaSetup; the setter is Protected, so code outside
        ''' this class and its subclasses can read it but not assign it.
        ''' </summary>
        Public Property ID As Integer
            Get
                Return _ID
            End Get
            Protected Set(value As Integer)
                _ID = value
            End Set
        End Property

        Public Property BeginDate As Date
            Get
                Return _BeginDate
            End Get
            Set(value As Date)
                _BeginDate = value
            End Set
        End Property

        Public Property EndDate As Date
            Get
                Return _EndDate
            End Get
            Set(value As Date)
                _EndDate = value
            End Set
        End Property

        Public Property Comments As String
            Get
                Return _Comments
            End Get
            Set(value As String)
                _Comments = value
            End Set
        End Property

        Public Property IsActive As Boolean
            Get
                Return _IsActive
            End Get
            Set(value As Boolean)
                _IsActive = value
            End Set
        End Property

        Public Property CreatedAt As Date
            Get
                Return _CreatedAt
            End Get
            Set(value As Date)
                _CreatedAt = value
            End Set
        End Property

        Public Property CreatedBy As String
            Get
                Return _CreatedBy
            End Get
            Set(value As String)
                _CreatedBy = value
            End Set
        End Property

        Public Property UpdatedAt As Date?
            Get
                Return _UpdatedAt
            End Get
            Set(value As Date?)
                _UpdatedAt = value
            End Set
        End Property

        Public Property UpdatedBy As String
            Get
                Return _UpdatedBy
            End Get
            Set(value As String)
                _UpdatedBy = value
            End Set
        End Property

#End Region


#Region "METHODS DECLARATIONS"

        Sub New(modelContext As ModelContext, Optional id As Object = Nothing, Optional id2 As Object = Nothing)
            MyBase.New(modelContext, id, id2)

            ' New headers start active: VB converts the Integer 1 to the Boolean True, as it does
            ' with any nonzero number.
            IsActive = 1
        End Sub

        Protected Overrides Sub TableMetaSetup()
            TableName = "ImpairmentHeader"
            TableKey = "ID"
            TableKey2 = Nothing
            ' Unlike agravamentos_linha, the ID key is not flagged as automatic, and TableKey2 is
            ' Nothing, so ID alone is the key.
            TableIsKeyAuto = False
            ' Registers a text size of 255 for Comments and 32 for both audit user-name columns.
            TableFieldTextSizes.Add("Comments", 255)
            TableFieldTextSizes.Add("CreatedBy", 32)
            TableFieldTextSizes.Add("UpdatedBy", 32)
        End Sub

        Public Overrides Function Clone() As Object
            Throw New NotImplementedException()
        End Function

#End Region

    End Class


End Namespace
