' Entity holding an image as a byte array, plus a file name, a file type and an optional document
' id, under a Long Id key. The constructor only passes the context and optional ids to the base
' class. TableMetaSetup supplies the table name, the key and the text sizes of the two string
' columns.
Option Explicit On
Option Strict On

Namespace Model
    Public Class ImagensRecebimentosTable
        Inherits AbstractEntity

        Private _Id As Long
        ''' <summary>
        ''' Long? lets Id_Documento be Nothing, so an image can exist with no document id set.
        ''' </summary>
        Private _Id_Documento As Long?
        ''' <summary>
        ''' The property stores and returns the array reference itself, not a copy. A caller that
        ''' changes the array after getting or setting it also changes what this entity holds.
        ''' </summary>
        Private _Imagem As Byte()
        Private _Ficheiro As String
        Private _FileType As String

        Public Property Id() As Long
            Get
                Return _Id
            End Get
            Protected Set(value As Long)
                _Id = value
            End Set
        End Property

        Public Property Id_Documento() As Long?
            Get
                Return _Id_Documento
            End Get
            Set(value As Long?)
                _Id_Documento = value
            End Set
        End Property

        Public Property Imagem() As Byte()
            Get
                Return _Imagem
            End Get
            Set(value As Byte())
                _Imagem = value
            End Set
        End Property

        Public Property Ficheiro() As String
            Get
                Return _Ficheiro
            End Get
            Set(value As String)
                _Ficheiro = value
            End Set
        End Property

        Public Property FileType() As String
            Get
                Return _FileType
            End Get
            Set(value As String)
                _FileType = value
            End Set
        End Property

        Public Sub New(modelContext As ModelContext,
                       Optional ByVal id As Object = Nothing,
                       Optional ByVal id2 As Object = Nothing)

            MyBase.New(modelContext,
                       id, id2)
        End Sub

        Protected Overrides Sub TableMetaSetup()
            TableName = "imagens_recebimentos"

            TableKey = "Id"
            TableIsKeyAuto = True

            TableFieldTextSizes.Add("Ficheiro", 150)
            TableFieldTextSizes.Add("FileType", 10)
        End Sub
    End Class
End Namespace
