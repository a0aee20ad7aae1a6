Namespace Model
    ''' <summary>A line of a supplier payment (PAGAMENTO_AUTO_FORN_LN).</summary>
    Public Class PagamentoAutoFornLnTable
        Inherits AbstractEntity

        ''' <summary>
        ''' Backing field of the line's auto key; assignable only inside the class hierarchy.
        ''' </summary>
        Private _Codigo_Auto As Long
        Public Property Codigo_Auto As Long
            Get
                Return _Codigo_Auto
            End Get
            Protected Set(value As Long)
                _Codigo_Auto = value
            End Set
        End Property
        ''' <summary>
        ''' Holds the header's numeric key; PagamentoAutoFornCbTable.GetLines filters on it.
        ''' </summary>
        Public Property Codigo As Long?
        Public Property Cod_Recibo As String
        Public Property Data_Pagamento As Date?
        ''' <summary>
        ''' Unlike the customer line, Valor_Recibo here is nullable like the other amounts.
        ''' </summary>
        Public Property Valor_Recibo As Decimal?
        Public Property VDesconto As Decimal?
        Public Property VPago As Decimal?
        Public Property VPendente As Decimal?
        Public Property VRemanescente As Decimal?
        Public Property CodDocFor As String
        Public Property DataDocFor As Date?

        Public Sub New(modelContext As ModelContext, Optional ByVal id As Object = Nothing, Optional ByVal id2 As Object = Nothing)
            MyBase.New(modelContext, id, id2)
        End Sub

        Protected Overrides Sub TableMetaSetup()
            TableName = "PAGAMENTO_AUTO_FORN_LN"
            TableKey = "Codigo_Auto"
            TableIsKeyAuto = True
            ' Cod_Recibo is the only field given a text size; CodDocFor has none registered.
            TableFieldTextSizes.Add("Cod_Recibo", 20)
        End Sub
    End Class
End Namespace
