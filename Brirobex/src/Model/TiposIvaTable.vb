Namespace Model
    ''' <summary>A VAT type (TIPOS_IVA): Tipo is the SAF-T tax code (NOR, RED, INT, ISE, OUT).</summary>
    Public Class TiposIvaTable
        Inherits AbstractEntity

        Public Property Codigo As String
        Public Property Descricao As String
        ''' <summary>
        ''' Taxa is nullable, so a VAT type may carry no rate.
        ''' </summary>
        Public Property Taxa As Decimal?
        Public Property Tipo As String
        Public Property TaxCountryRegion As String
        Public Property Activo As Boolean?

        Public Sub New(modelContext As ModelContext, Optional ByVal id As Object = Nothing, Optional ByVal id2 As Object = Nothing)
            MyBase.New(modelContext, id, id2)
        End Sub

        Protected Overrides Sub TableMetaSetup()
            TableName = "TIPOS_IVA"
            ' Keyed by the Codigo text, with a text size of 3; TableIsKeyAuto is not set here.
            TableKey = "Codigo"
            TableFieldTextSizes.Add("Codigo", 3)
        End Sub
    End Class
End Namespace
