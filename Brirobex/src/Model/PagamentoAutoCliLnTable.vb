Namespace Model
    ''' <summary>A line of a customer receipt (PAGAMENTO_AUTO_CLI_LN): the document Cod_Recibo and what was paid of it, with its AT QR tax fields.</summary>
    Public Class PagamentoAutoCliLnTable
        Inherits AbstractEntity

        ''' <summary>
        ''' Backing field of the line's own auto key; it can be set only from within the class
        ''' hierarchy.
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
        ''' Numeric link to the header: PagamentoAutoCliCbTable.GetLines selects the lines whose
        ''' Codigo equals the header's EntityId.
        ''' </summary>
        Public Property Codigo As Long?
        Public Property Cod_Recibo As String
        Public Property Data_Pagamento As Date?
        ''' <summary>
        ''' Valor_Recibo is a plain Decimal that reads 0 when unset, while the discount and the
        ''' paid, pending and remaining amounts are nullable.
        ''' </summary>
        Public Property Valor_Recibo As Decimal
        Public Property VDesconto As Decimal?
        Public Property VPago As Decimal?
        Public Property VPendente As Decimal?
        Public Property VRemanescente As Decimal?
        ''' <summary>
        ''' The QR tax fields come in three groups (I, J and K) of one shape: a text value in slot
        ''' 1, then seven non-nullable Decimal amounts in slots 2 to 8.
        ''' </summary>
        Public Property QRCode_I1 As String
        Public Property QRCode_I2 As Decimal
        Public Property QRCode_I3 As Decimal
        Public Property QRCode_I4 As Decimal
        Public Property QRCode_I5 As Decimal
        Public Property QRCode_I6 As Decimal
        Public Property QRCode_I7 As Decimal
        Public Property QRCode_I8 As Decimal
        Public Property QRCode_J1 As String
        Public Property QRCode_J2 As Decimal
        Public Property QRCode_J3 As Decimal
        Public Property QRCode_J4 As Decimal
        Public Property QRCode_J5 As Decimal
        Public Property QRCode_J6 As Decimal
        Public Property QRCode_J7 As Decimal
        Public Property QRCode_J8 As Decimal
        Public Property QRCode_K1 As String
        Public Property QRCode_K2 As Decimal
        Public Property QRCode_K3 As Decimal
        Public Property QRCode_K4 As Decimal
        Public Property QRCode_K5 As Decimal
        Public Property QRCode_K6 As Decimal
        Public Property QRCode_K7 As Decimal
        Public Property QRCode_K8 As Decimal

        Public Sub New(modelContext As ModelContext, Optional ByVal id As Object = Nothing, Optional ByVal id2 As Object = Nothing)
            MyBase.New(modelContext, id, id2)
        End Sub

        Protected Overrides Sub TableMetaSetup()
            TableName = "PAGAMENTO_AUTO_CLI_LN"
            TableKey = "Codigo_Auto"
            TableIsKeyAuto = True
            ' Only Cod_Recibo gets a text size; the QR text slots I1, J1 and K1 have none
            ' registered.
            TableFieldTextSizes.Add("Cod_Recibo", 20)
        End Sub

        ''' <summary>The settled document (by its code, Cod_Recibo).</summary>
        Public Function GetDocumentoCb() As DocumentoCbTable
            ' Returns Nothing until the line is loaded; after that, the settled document is
            ' fetched with Cod_Recibo as its key.
            If Not IsLoaded Then Return Nothing
            Return GetRelated(Of DocumentoCbTable)(Cod_Recibo, True)
        End Function
    End Class
End Namespace
