Imports System.Runtime.CompilerServices
Imports System.Windows.Forms

Namespace Model
''' <summary>
''' Maps a row of the UMedida table onto AbstractEntity, keyed by an auto-numbered Cod_UM with one
''' description field capped at 50 characters; TableMetaSetup gives the base class this table
''' metadata.
''' </summary>
Public Class UMedidaTable
    Inherits AbstractEntity

    Private _Cod_UM As Integer
    ''' <summary>
    ''' The setter is protected, so outside code cannot assign the key.
    ''' </summary>
    Public Property Cod_UM As Integer
        Get
            Return _Cod_UM
        End Get
        Protected Set(ByVal value As Integer)
            _Cod_UM = value
        End Set
    End Property
    Public Property Descricao As String


    Public Sub New(ByVal modelContext As ModelContext,
                   Optional ByVal id As Object = Nothing, Optional ByVal id2 As Object = Nothing)
        MyBase.New(modelContext, id, id2)
    End Sub

    Protected Overrides Sub TableMetaSetup()
        TableName = "UMedida"
        TableKey = "Cod_UM"
        ' No second key is set, so Cod_UM alone identifies a row.
        TableKey2 = Nothing
        TableIsKeyAuto = True

        TableFieldTextSizes.Add("Descricao", 50)
    End Sub
End Class
End Namespace
