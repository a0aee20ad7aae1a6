Namespace Model


Public Class SmssTable
    Inherits AbstractEntity


#Region " Campos "

    ''' <summary>
    ''' Key column named in TableMetaSetup. Its setter is Protected, so code outside this class and
    ''' its subclasses can only read it, and TableIsKeyAuto marks it as an auto key.
    ''' </summary>
    Private _Codigo_Auto As Long

    Private _SmsFrom As String

    Private _SmsTo As String

    ''' <summary>
    ''' Nullable, so a record can exist with no date; _Data_Mostra works the same way.
    ''' </summary>
    Private _Data As DateTime?

    Private _Data_Mostra As DateTime?

    Private _Assunto As String

    Private _SmsMgs As String

    ''' <summary>
    ''' Starts as False rather than Nothing, so a new record counts as not seen until set; Nothing
    ''' appears only if assigned explicitly.
    ''' </summary>
    Private _Visto As Boolean? = False

#End Region

#Region " Propriedades "

    Public Property Codigo_Auto() As Long
        Get
            Return _Codigo_Auto
        End Get
        Protected Set(ByVal value As Long)
            _Codigo_Auto = value
        End Set
    End Property

    Public Property SmsFrom() As String
        Get
            Return _SmsFrom
        End Get
        Set(ByVal value As String)
            _SmsFrom = value
        End Set
    End Property

    Public Property SmsTo() As String
        Get
            Return _SmsTo
        End Get
        Set(ByVal value As String)
            _SmsTo = value
        End Set
    End Property

    Public Property Data() As DateTime?
        Get
            Return _Data
        End Get
        Set(ByVal value As DateTime?)
            _Data = value
        End Set
    End Property

    Public Property Data_Mostra() As DateTime?
        Get
            Return _Data_Mostra
        End Get
        Set(ByVal value As DateTime?)
            _Data_Mostra = value
        End Set
    End Property

    Public Property Assunto() As String
        Get
            Return _Assunto
        End Get
        Set(ByVal value As String)
            _Assunto = value
        End Set
    End Property

    Public Property SmsMgs() As String
        Get
            Return _SmsMgs
        End Get
        Set(ByVal value As String)
            _SmsMgs = value
        End Set
    End Property

    Public Property Visto() As Boolean?
        Get
            Return _Visto
        End Get
        Set(ByVal value As Boolean?)
            _Visto = value
        End Set
    End Property


#End Region

    ''' <summary>
    ''' Both identifiers go straight to AbstractEntity; TableMetaSetup sets TableKey2 to Nothing, so
    ''' this table has no second key column.
    ''' </summary>
    Public Sub New(modelContext As ModelContext, Optional id As Object = Nothing, Optional ByVal id2 As Object = Nothing)
        MyBase.New(modelContext, id, id2)

    End Sub

    ''' <summary>
    ''' Maps this entity to the Smss table with one auto key, no second key, and a text size for
    ''' each of the four string columns.
    ''' </summary>
    Protected Overrides Sub TableMetaSetup()
        TableName = "Smss"
        TableKey = "Codigo_Auto"
        TableKey2 = Nothing
        TableIsKeyAuto = True

        ' The size entries use the property names spelled exactly as declared above, so renaming a
        ' property means updating its entry here.
        TableFieldTextSizes.Add("SmsFrom", 30)
        TableFieldTextSizes.Add("SmsTo", 30)
        TableFieldTextSizes.Add("Assunto", 100)
        TableFieldTextSizes.Add("SmsMgs", 500)
    End Sub

    Public Overrides Function Clone() As Object
        Throw New NotImplementedException
    End Function
End Class
End Namespace
