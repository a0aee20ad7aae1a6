Namespace Model
    ''' <summary>A currency (TIPO_MOEDA) and its exchange rate.</summary>
    Public Class TipoMoedaTable
        Inherits AbstractEntity

        Public Property Codigo As String
        Public Property Descricao As String
        ''' <summary>
        ''' Cambio is nullable, so a currency may have no exchange rate and callers must handle
        ''' Nothing.
        ''' </summary>
        Public Property Cambio As Decimal?
        Public Property Pais As String

        Public Sub New(modelContext As ModelContext, Optional ByVal id As Object = Nothing, Optional ByVal id2 As Object = Nothing)
            MyBase.New(modelContext, id, id2)
        End Sub

        Protected Overrides Sub TableMetaSetup()
            TableName = "TIPO_MOEDA"
            ' The key is the Codigo text, declared with a text size of 3, and TableIsKeyAuto is
            ' not set here, unlike the price tables.
            TableKey = "Codigo"
            TableFieldTextSizes.Add("Codigo", 3)
        End Sub
    End Class
End Namespace
