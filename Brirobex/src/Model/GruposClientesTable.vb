' Maps a record with a Byte code and a description onto the AbstractEntity base class.
' TableMetaSetup supplies the table name, the key and the text size of the description.
Option Explicit On
Option Strict On

Namespace Model
    Public Class GruposClientesTable
        Inherits AbstractEntity

        Private _Codigo As Byte
        Private _Descricao As String

        ''' <summary>
        ''' Byte limits the code to 0 through 255. The setter is Protected, so code outside this
        ''' class and its subclasses can read the key but not assign it.
        ''' </summary>
        Public Property Codigo() As Byte
            Get
                Return _Codigo
            End Get
            Protected Set(value As Byte)
                _Codigo = value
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

        Public Sub New(modelContext As ModelContext,
                       Optional ByVal id As Object = Nothing,
                       Optional ByVal id2 As Object = Nothing)

            MyBase.New(modelContext,
                       id, id2)
        End Sub

        Protected Overrides Sub TableMetaSetup()
            TableName = "grupos_clientes"

            TableKey = "Codigo"
            TableIsKeyAuto = True

            TableFieldTextSizes.Add("Descricao", 20)
        End Sub
    End Class
End Namespace
