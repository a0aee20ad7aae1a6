Namespace Model

    ''' <summary>
    ''' Classe de mapeamento da Tabela ImpairmentBody 
    ''' </summary>
    Public Class ImpairmentBodyTable
        Inherits AbstractEntity

#Region "FIELD DECLARATIONS"

        ''' <summary>
        ''' Backing field for ID, which has a Protected setter, so outside code cannot change it.
        ''' </summary>
        Private _ID As Integer
        ''' <summary>
        ''' Backing field for Code, which TableMetaSetup names as the second key and limits to 32.
        ''' </summary>
        Private _Code As String
        ''' <summary>
        ''' ParentID and HeaderID are plain integers and read 0 when unset. This mapping does not
        ''' check that they point to existing rows.
        ''' </summary>
        Private _ParentID As Integer
        Private _HeaderID As Integer
        ''' <summary>
        ''' TypeID is a String, while ParentID, HeaderID and IntervalID are Integers.
        ''' </summary>
        Private _TypeID As String
        Private _IntervalID As Integer
        ''' <summary>
        ''' IntervalValue is a column of its own, so it can differ from the current Value of the
        ''' interval row named by IntervalID.
        ''' </summary>
        Private _IntervalValue As Decimal
        ''' <summary>
        ''' IssueDays is a plain Integer, so it reads 0 until it is set.
        ''' </summary>
        Private _IssueDays As Integer
        Private _IDocID As Int64
        ''' <summary>
        ''' The three IDocDebt amounts and ITotal, IAmount and ITaxAmount are nullable Decimals, so
        ''' each can hold Nothing, unlike the three R amounts further down.
        ''' </summary>
        Private _IDocDebtTotal? As Decimal
        Private _IDocDebtAmount? As Decimal
        Private _IDocDebtTaxAmount? As Decimal
        Private _ITotal? As Decimal
        Private _IAmount? As Decimal
        Private _ITaxAmount? As Decimal
        ''' <summary>
        ''' RDocID is the only nullable document ID, so a line may have no R document. IDocID always
        ''' holds a value, 0 if unset.
        ''' </summary>
        Private _RDocID? As Int64
        ''' <summary>
        ''' Not nullable: a line without an R document still holds 0 here rather than Nothing.
        ''' </summary>
        Private _RTotal As Decimal
        Private _RAmount As Decimal
        Private _RTaxAmount As Decimal
        ''' <summary>
        ''' CustomerID is a plain Int64, so it reads 0 until it is set.
        ''' </summary>
        Private _CustomerID As Int64
        ''' <summary>
        ''' IsLocked, IsArchived and IsActive are plain Booleans, so they never hold Nothing. Their
        ''' starting values are set in the constructor.
        ''' </summary>
        Private _IsLocked As Boolean
        Private _IsArchived As Boolean

        Private _IsActive As Boolean

        ''' <summary>
        ''' CreatedAt is a plain Date and reads Date.MinValue until it is set, while UpdatedAt is
        ''' nullable and stays Nothing; nothing in this class fills the four audit fields.
        ''' </summary>
        Private _CreatedAt As Date
        Private _CreatedBy As String
        Private _UpdatedAt? As Date
        Private _UpdatedBy As String

#End Region

#Region "PROPERTIES"

        ''' <summary>
        ''' The setter is Protected, so the key is assigned only from this class or a subclass.
        ''' </summary>
        Public Property ID As Integer
            Get
                Return _ID
            End Get
            Protected Set(value As Integer)
                _ID = value
            End Set
        End Property

        ''' <summary>
        ''' Like every setter in this class, it stores the value as given, with no length, null or
        ''' range check; the size for Code is recorded only as metadata in TableMetaSetup.
        ''' </summary>
        Public Property Code As String
            Get
                Return _Code
            End Get
            Set(value As String)
                _Code = value
            End Set
        End Property

        ''' <summary>
        ''' Zero and negative values are accepted unchanged, and the same holds for HeaderID and
        ''' IntervalID.
        ''' </summary>
        Public Property ParentID As Integer
            Get
                Return _ParentID
            End Get
            Set(value As Integer)
                _ParentID = value
            End Set
        End Property

        Public Property HeaderID As Integer
            Get
                Return _HeaderID
            End Get
            Set(value As Integer)
                _HeaderID = value
            End Set
        End Property

        Public Property TypeID As String
            Get
                Return _TypeID
            End Get
            Set(value As String)
                _TypeID = value
            End Set
        End Property

        Public Property IntervalID As Integer
            Get
                Return _IntervalID
            End Get
            Set(value As Integer)
                _IntervalID = value
            End Set
        End Property

        Public Property IntervalValue As Decimal
            Get
                Return _IntervalValue
            End Get
            Set(value As Decimal)
                _IntervalValue = value
            End Set
        End Property

        Public Property IssueDays As Integer
            Get
                Return _IssueDays
            End Get
            Set(value As Integer)
                _IssueDays = value
            End Set
        End Property

        Public Property IDocID As Int64
            Get
                Return _IDocID
            End Get
            Set(value As Int64)
                _IDocID = value
            End Set
        End Property

        Public Property IDocDebtTotal As Decimal?
            Get
                Return _IDocDebtTotal
            End Get
            Set(value As Decimal?)
                _IDocDebtTotal = value
            End Set
        End Property

        Public Property IDocDebtAmount As Decimal?
            Get
                Return _IDocDebtAmount
            End Get
            Set(value As Decimal?)
                _IDocDebtAmount = value
            End Set
        End Property

        Public Property IDocDebtTaxAmount As Decimal?
            Get
                Return _IDocDebtTaxAmount
            End Get
            Set(value As Decimal?)
                _IDocDebtTaxAmount = value
            End Set
        End Property

        Public Property ITotal As Decimal?
            Get
                Return _ITotal
            End Get
            Set(value As Decimal?)
                _ITotal = value
            End Set
        End Property

        Public Property IAmount As Decimal?
            Get
                Return _IAmount
            End Get
            Set(value As Decimal?)
                _IAmount = value
            End Set
        End Property

        Public Property ITaxAmount As Decimal?
            Get
                Return _ITaxAmount
            End Get
            Set(value As Decimal?)
                _ITaxAmount = value
            End Set
        End Property

        ''' <summary>
        ''' Nothing here means the line has no R document, which a value of 0 does not express.
        ''' </summary>
        Public Property RDocID As Int64?
            Get
                Return _RDocID
            End Get
            Set(value As Int64?)
                _RDocID = value
            End Set
        End Property

        ''' <summary>
        ''' Assigning a value here does not update RAmount or RTaxAmount, because no setter in this
        ''' class computes one amount from another.
        ''' </summary>
        Public Property RTotal As Decimal
            Get
                Return _RTotal
            End Get
            Set(value As Decimal)
                _RTotal = value
            End Set
        End Property

        Public Property RAmount As Decimal
            Get
                Return _RAmount
            End Get
            Set(value As Decimal)
                _RAmount = value
            End Set
        End Property

        Public Property RTaxAmount As Decimal
            Get
                Return _RTaxAmount
            End Get
            Set(value As Decimal)
                _RTaxAmount = value
            End Set
        End Property

        Public Property CustomerID As Int64
            Get
                Return _CustomerID
            End Get
            Set(value As Int64)
                _CustomerID = value
            End Set
        End Property

        ''' <summary>
        ''' No setter in this class reads IsLocked, so the other properties can still be assigned
        ''' while it is True.
        ''' </summary>
        Public Property IsLocked As Boolean
            Get
                Return _IsLocked
            End Get
            Set(value As Boolean)
                _IsLocked = value
            End Set
        End Property

        Public Property IsArchived As Boolean
            Get
                Return _IsArchived
            End Get
            Set(value As Boolean)
                _IsArchived = value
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

        ''' <summary>
        ''' UpdatedAt stays Nothing until some caller sets it, because this class never writes it.
        ''' </summary>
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
            ' The base constructor receives the context, id and id2 unchanged and runs before the
            ' three flags below are assigned.
            MyBase.New(modelContext, id, id2)

            ' 0 converts to False and 1 to True, so a new line starts unlocked, not archived and
            ' active.
            IsLocked = 0
            ' False is assigned directly here, while the other two flags use 0 and 1; all three
            ' end up as Boolean values.
            IsArchived = False

            IsActive = 1
        End Sub

        Protected Overrides Sub TableMetaSetup()
            ' ID is the main key and Code the second key, matching the two properties that carry a
            ' size or a Protected setter above.
            TableName = "ImpairmentBody"
            TableKey = "ID"
            TableKey2 = "Code"
            TableIsKeyAuto = True
            TableFieldTextSizes.Add("Code", 32)
            ' TypeID holds a single character.
            TableFieldTextSizes.Add("TypeID", 1)
            ' Uses the same 18.3 decimal size as the interval Value and the surcharge Valor.
            TableFieldDecimalSizes.Add("IntervalValue", 18.3)
            ' Together with IntervalValue, these lines give each of the ten Decimal properties an
            ' entry, whether nullable or not; Integer, Int64, Boolean and Date columns get none.
            TableFieldDecimalSizes.Add("ITotal", 18.3)
            TableFieldDecimalSizes.Add("IAmount", 18.3)
            TableFieldDecimalSizes.Add("ITaxAmount", 18.3)
            TableFieldDecimalSizes.Add("RTotal", 18.3)
            TableFieldDecimalSizes.Add("RAmount", 18.3)
            TableFieldDecimalSizes.Add("RTaxAmount", 18.3)
            TableFieldDecimalSizes.Add("IDocDebtTotal", 18.3)
            TableFieldDecimalSizes.Add("IDocDebtAmount", 18.3)
            TableFieldDecimalSizes.Add("IDocDebtTaxAmount", 18.3)
        End Sub

        Public Overrides Function Clone() As Object
            Throw New NotImplementedException()
        End Function

#End Region

    End Class


End Namespace
