Namespace Model
    ''' <summary>A product inventory type (TIPOS_PRODUTOS_INVENTARIO).</summary>
    Public Class TiposProdutosInventarioTable
        Inherits AbstractEntity

        Public Property Codigo As String
        Public Property Descricao As String

        Public Sub New(modelContext As ModelContext, Optional ByVal id As Object = Nothing, Optional ByVal id2 As Object = Nothing)
            MyBase.New(modelContext, id, id2)
        End Sub

        Protected Overrides Sub TableMetaSetup()
            TableName = "TIPOS_PRODUTOS_INVENTARIO"
            ' Only the table name and the Codigo key are set. No text size is registered for
            ' Codigo, unlike the other Codigo-keyed tables.
            TableKey = "Codigo"
        End Sub
    End Class
End Namespace
