Namespace Model
    ''' <summary>The company (EMPRESA): tax number, country, currency and the hash control (signing key version).</summary>
    Public Class EmpresaTable
        Inherits AbstractEntity

        ''' <summary>
        ''' CompanyID is the table key (see TableMetaSetup). Unlike the auto-key tables, it is a
        ''' plain String with a public setter.
        ''' </summary>
        Public Property CompanyID As String
        Public Property CompanyName As String
        Public Property TaxRegistrationNumber As String
        Public Property Country As String
        Public Property CurrencyCode As String
        Public Property HashControl As String

        Public Sub New(modelContext As ModelContext, Optional ByVal id As Object = Nothing, Optional ByVal id2 As Object = Nothing)
            MyBase.New(modelContext, id, id2)
        End Sub

        ''' <summary>
        ''' No second key and no text sizes are registered, so CompanyID alone identifies a row.
        ''' </summary>
        Protected Overrides Sub TableMetaSetup()
            TableName = "EMPRESA"
            TableKey = "CompanyID"
        End Sub

        ''' <summary>
        ''' Returns Nothing until the entity is loaded; after that, CurrencyCode is handed to
        ''' GetRelated to fetch the matching TipoMoedaTable row.
        ''' </summary>
        Public Function GetTipoMoeda() As TipoMoedaTable
            If Not IsLoaded Then Return Nothing
            Return GetRelated(Of TipoMoedaTable)(CurrencyCode)
        End Function
    End Class
End Namespace
