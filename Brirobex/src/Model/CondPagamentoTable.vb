Namespace Model
    ''' <summary>Payment terms (COND_PAGAMENTO): Prazo1 days to the due date; documents name them by Descricao.</summary>
    Public Class CondPagamentoTable
        Inherits AbstractEntity

        Public Property Codigo As String
        Public Property Descricao As String
        Public Property Prazo1 As Integer

        Public Sub New(modelContext As ModelContext, Optional ByVal id As Object = Nothing, Optional ByVal id2 As Object = Nothing)
            MyBase.New(modelContext, id, id2)
        End Sub

        Protected Overrides Sub TableMetaSetup()
            TableName = "COND_PAGAMENTO"
            TableKey = "Codigo"
            TableKey2 = "Descricao"
        End Sub
    End Class
End Namespace
