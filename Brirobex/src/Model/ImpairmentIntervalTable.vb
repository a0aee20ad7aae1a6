' Maps the ImpairmentInterval table as an AbstractEntity, one instance per row, in the same shape
' as ImpairmentHeaderTable. A row carries a Code number, an integer range from BeginInterval to
' EndInterval, a Decimal Value and two single-character codes, IntervalType and ValueType, plus
' the same active flag and audit columns. Each column is a private field behind a property.
' TableMetaSetup gives the base class the table name, the key ID and the sizes of the text and
' decimal columns.
Namespace Model

    ''' <summary>
    ''' Classe de mapeamento da Tabela ImpairmentInterval 
    ''' </summary>
    Public Class ImpairmentIntervalTable
        Inherits AbstractEntity

#Region "FIELD DECLARATIONS"

        Private _ID As Integer
        Private _Code As Integer
        Private _IntervalType As String
        Private _BeginInterval As Integer
        Private _EndInterval As Integer
        Private _ValueType As String
        ''' <summary>
        ''' _Value is a non-nullable Decimal, so a new instance holds 0 until it is set; it is the
        ''' decimal column registered in TableMetaSetup.
        ''' </summary>
        Private _Value As Decimal

        Private _IsActive As Boolean

        Private _CreatedAt As Date
        Private _CreatedBy As String
        ''' <summary>
        ''' Nullable, unlike _CreatedAt, so the update timestamp can hold Nothing.
        ''' </summary>
        Private _UpdatedAt? As Date
        Private _UpdatedBy As String

#End Region

#Region "PROPERTIES"

        ''' <summary>
        ''' Key column named in TableMetaSetup; the Protected setter keeps assignment within this
        ''' class and its subclasses.
        ''' </summary>
        Public Property ID As Integer
            Get
                Return _ID
            End Get
            Protected Set(value As Integer)
                _ID = value
            End Set
        End Property

        Public Property Code As Integer
            Get
                Return _Code
            End Get
            Set(value As Integer)
                _Code = value
            End Set
        End Property

        Public Property IntervalType As String
            Get
                Return _IntervalType
            End Get
            Set(value As String)
                _IntervalType = value
            End Set
        End Property

        Public Property BeginInterval As Integer
            Get
                Return _BeginInterval
            End Get
            Set(value As Integer)
                _BeginInterval = value
            End Set
        End Property

        Public Property EndInterval As Integer
            Get
                Return _EndInterval
            End Get
            Set(value As Integer)
                _EndInterval = value
            End Set
        End Property

        Public Property ValueType As String
            Get
                Return _ValueType
            End Get
            Set(value As String)
                _ValueType = value
            End Set
        End Property

        Public Property Value As Decimal
            Get
                Return _Value
            End Get
            Set(value As Decimal)
                _Value = value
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

            ' New intervals start active, because VB converts the nonzero Integer 1 to True.
            IsActive = 1
        End Sub

        Protected Overrides Sub TableMetaSetup()
            TableName = "ImpairmentInterval"
            TableKey = "ID"
            TableKey2 = Nothing
            ' As in ImpairmentHeaderTable, ID is the only key (TableKey2 is Nothing) and is not
            ' flagged as automatic.
            TableIsKeyAuto = False
            ' IntervalType and ValueType each get a text size of 1, a single character, and the
            ' audit user names get 32, matching the header table.
            TableFieldTextSizes.Add("IntervalType", 1)
            TableFieldTextSizes.Add("ValueType", 1)
            TableFieldTextSizes.Add("CreatedBy", 32)
            TableFieldTextSizes.Add("UpdatedBy", 32)
            ' Value is registered with the same 18.3 decimal size that agravamentos_linha uses for
            ' Valor.
            TableFieldDecimalSizes.Add("Value", 18.3)
        End Sub

        Public Overrides Function Clone() As Object
            Throw New NotImplementedException()
        End Function

#End Region

    End Class


End Namespace
