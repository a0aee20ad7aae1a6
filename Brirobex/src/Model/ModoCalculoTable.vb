' Entity with an Integer key Cod_Modo, a Descricao text and a short Unid text. TableMetaSetup
' supplies the table name, the key and the text sizes of both strings.
Option Explicit On
Option Strict On

Namespace Model
    Public Class ModoCalculoTable
        Inherits AbstractEntity

        Private _Cod_Modo As Integer
        Private _Descricao As String
        Private _Unid As String

        ''' <summary>
        ''' The key is an Integer, unlike GruposClientesTable's Byte key. Its Protected setter keeps
        ''' outside code from assigning it.
        ''' </summary>
        Public Property Cod_Modo() As Integer
            Get
                Return _Cod_Modo
            End Get
            Protected Set(value As Integer)
                _Cod_Modo = value
            End Set
        End Property

        Public Property Descricao() As String
            Get
                Return _Descricao
            End Get
            Set(value As String)
                _Descricao = value
            End Set
        End Property

        Public Property Unid() As String
            Get
                Return _Unid
            End Get
            Set(value As String)
                _Unid = value
            End Set
        End Property

        ''' <summary>
        ''' The constructor only passes the context and the optional id and id2 to the base class.
        ''' TableMetaSetup supplies everything specific to this table.
        ''' </summary>
        Public Sub New(modelContext As ModelContext,
                       Optional ByVal id As Object = Nothing,
                       Optional ByVal id2 As Object = Nothing)

            MyBase.New(modelContext,
                       id, id2)
        End Sub

        Protected Overrides Sub TableMetaSetup()
            TableName = "modo_calculo"

            TableKey = "Cod_Modo"
            TableIsKeyAuto = True

            TableFieldTextSizes.Add("Descricao", 50)
            TableFieldTextSizes.Add("Unid", 5)
        End Sub
    End Class
End Namespace
