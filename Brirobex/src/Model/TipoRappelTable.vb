Namespace Model
    ''' <summary>A rappel (volume discount) type (TIPO_RAPPEL).</summary>
    Public Class TipoRappelTable
        Inherits AbstractEntity

        Public Property Codigo As String
        ''' <summary>
        ''' Desconto and both limits are nullable, so a rappel type may lack a discount or either
        ''' bound.
        ''' </summary>
        Public Property Desconto As Decimal?
        Public Property Limite_Inf As Decimal?
        Public Property Limite_Sup As Decimal?

        Public Sub New(modelContext As ModelContext, Optional ByVal id As Object = Nothing, Optional ByVal id2 As Object = Nothing)
            MyBase.New(modelContext, id, id2)
        End Sub

        Protected Overrides Sub TableMetaSetup()
            TableName = "TIPO_RAPPEL"
            ' Keyed by the Codigo text, with a text size of 2; TableIsKeyAuto is not set here.
            TableKey = "Codigo"
            TableFieldTextSizes.Add("Codigo", 2)
        End Sub
    End Class
End Namespace
