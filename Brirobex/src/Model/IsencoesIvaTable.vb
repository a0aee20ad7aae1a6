' Entity with an ID, a short code, a document mention text, a norm text, a validity period and an
' active flag. TableMetaSetup declares the table name, two key fields and the text sizes. No
' Option statements appear in this file, so Option Explicit and Option Strict follow the project
' settings rather than being forced On as in the other entity files.
Namespace Model
    Public Class IsencoesIvaTable
        Inherits AbstractEntity

        Private _ID As Long
        Private _Codigo As String
        Private _Mencao_Doc As String
        Private _Norma As String
        ''' <summary>
        ''' BeginDate and ExpirationDate are plain Date, not Date?. An unset value is the Date
        ''' type's default rather than Nothing, so code that needs to detect a missing date must
        ''' compare against that default.
        ''' </summary>
        Private _BeginDate As Date
        Private _ExpirationDate As Date
        Private _IsActive As Boolean

        Public Property ID() As Long
            Get
                Return _ID
            End Get
            Protected Set(value As Long)
                _ID = value
            End Set
        End Property

        Public Property Codigo() As String
            Get
                Return _Codigo
            End Get
            Set(value As String)
                _Codigo = value
            End Set
        End Property

        Public Property Mencao_Doc() As String
            Get
                Return _Mencao_Doc
            End Get
            Set(value As String)
                _Mencao_Doc = value
            End Set
        End Property

        Public Property Norma() As String
            Get
                Return _Norma
            End Get
            Set(value As String)
                _Norma = value
            End Set
        End Property

        Public Property BeginDate() As Date
            Get
                Return _BeginDate
            End Get
            Set(value As Date)
                _BeginDate = value
            End Set
        End Property

        Public Property ExpirationDate() As Date
            Get
                Return _ExpirationDate
            End Get
            Set(value As Date)
                _ExpirationDate = value
            End Set
        End Property

        ''' <summary>
        ''' IsActive is stored on its own; nothing in this class derives it from BeginDate or
        ''' ExpirationDate.
        ''' </summary>
        Public Property IsActive() As Boolean
            Get
                Return _IsActive
            End Get
            Set(value As Boolean)
                _IsActive = value
            End Set
        End Property

        Public Sub New(modelContext As ModelContext,
                       Optional ByVal id As Object = Nothing,
                       Optional ByVal id2 As Object = Nothing)

            MyBase.New(modelContext,
                       id, id2)
        End Sub

        Protected Overrides Sub TableMetaSetup()
            TableName = "Isencoes_Iva"

            ' This table sets both TableKey and TableKey2, so Codigo is a second key field next to
            ' the numeric ID, unlike the single-key entities.
            TableKey = "ID"
            TableKey2 = "Codigo"
            TableIsKeyAuto = True

            TableFieldTextSizes.Add("Codigo", 4)
            TableFieldTextSizes.Add("Mencao_Doc", 150)
            TableFieldTextSizes.Add("Norma", 400)
        End Sub
    End Class
End Namespace
