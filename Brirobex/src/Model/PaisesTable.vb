Namespace Model
    ''' <summary>A country (PAISES), keyed by its name as the customers' Pais holds it.</summary>
    Public Class PaisesTable
        Inherits AbstractEntity

        Public Property Nome As String
        Public Property ISO As String
        Public Property Abrv As String

        Public Sub New(modelContext As ModelContext, Optional ByVal id As Object = Nothing, Optional ByVal id2 As Object = Nothing)
            MyBase.New(modelContext, id, id2)
        End Sub

        Protected Overrides Sub TableMetaSetup()
            TableName = "PAISES"
            TableKey = "Nome"
        End Sub
    End Class
End Namespace
