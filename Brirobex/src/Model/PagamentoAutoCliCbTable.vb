Namespace Model
    ''' <summary>A customer receipt (PAGAMENTO_AUTO_CLI_CB) settling documents through its lines.</summary>
    Public Class PagamentoAutoCliCbTable
        Inherits AbstractEntity

        ''' <summary>
        ''' Backing field of the auto key; only code inside the class hierarchy can assign it
        ''' through the Protected setter.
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
        ''' The customer code that GetCliente looks up; TableMetaSetup sizes it at 10.
        ''' </summary>
        Public Property Cod_Cliente As String
        Public Property Nome_Cliente As String
        Public Property Codigo As String
        Public Property Data_Emissao As Date?
        Public Property Valor_Pagamento As Decimal?
        Public Property VAtribuido As Decimal?
        ''' <summary>
        ''' Credito, CreditoAnterior and GrandTotal are non-nullable Decimals, so they read 0 when
        ''' unset, unlike the nullable amounts around them.
        ''' </summary>
        Public Property Credito As Decimal
        Public Property CreditoAnterior As Decimal
        Public Property Desconto As Decimal?
        Public Property DescPercent As Boolean?
        Public Property GrandTotal As Decimal
        Public Property NaoReconciliado As Decimal?
        Public Property Cheque As Boolean?
        Public Property Banco As String
        Public Property Num_Cheque As String
        Public Property DataCheque As Date?
        Public Property Letras As Boolean?
        Public Property Cod_Letra As String
        Public Property Numerario As Boolean?
        Public Property Transferencia As Boolean?
        Public Property Num_Conta_Trf As String
        Public Property Debito As Boolean?
        Public Property ENCCONTAS As Boolean?
        Public Property PgPConta As Boolean?
        Public Property Multibanco As Boolean?
        Public Property Documentos As String
        Public Property Extenso As String
        Public Property Literal As String
        Public Property OPrinted As Boolean?
        Public Property ExportCont As Boolean?
        Public Property Criado As String
        Public Property Modificado As String
        Public Property PaymentStatus As String
        Public Property PaymentStatusDate As Date?
        Public Property PaymentStatusReason As String
        Public Property PaymentStatusSource As String
        Public Property PaymentStatusSourceID As String
        Public Property Depositado As Boolean?
        ''' <summary>
        ''' Stored ATCUD text. BuildATCUD returns a value but does not assign this property, so the
        ''' caller must store the result.
        ''' </summary>
        Public Property ATCUD As String

        Public Sub New(modelContext As ModelContext, Optional ByVal id As Object = Nothing, Optional ByVal id2 As Object = Nothing)
            MyBase.New(modelContext, id, id2)
        End Sub

        Protected Overrides Sub TableMetaSetup()
            TableName = "PAGAMENTO_AUTO_CLI_CB"
            TableKey = "Codigo_Auto"
            ' Codigo is registered as the second key (EntityId2); EntityContext.Query uses it to
            ' key a row whose EntityId is Nothing.
            TableKey2 = "Codigo"
            TableIsKeyAuto = True
            ' PaymentStatus, PaymentStatusReason, PaymentStatusSource, PaymentStatusSourceID and
            ' ATCUD are the String fields left without a registered size.
            TableFieldTextSizes.Add("Cod_Cliente", 10)
            TableFieldTextSizes.Add("Nome_Cliente", 100)
            TableFieldTextSizes.Add("Codigo", 20)
            TableFieldTextSizes.Add("Banco", 100)
            TableFieldTextSizes.Add("Num_Cheque", 50)
            TableFieldTextSizes.Add("Cod_Letra", 600)
            TableFieldTextSizes.Add("Num_Conta_Trf", 50)
            TableFieldTextSizes.Add("Documentos", 1500)
            TableFieldTextSizes.Add("Extenso", 160)
            TableFieldTextSizes.Add("Literal", 50)
            TableFieldTextSizes.Add("Criado", 100)
            TableFieldTextSizes.Add("Modificado", 100)
        End Sub

        Public Function GetLines() As Dictionary(Of String, PagamentoAutoCliLnTable)
            ' Returns Nothing for a receipt with no id or one marked deleted.
            If IsNothing(EntityId) Or EntityIsDeleted Then Return Nothing
            ' Lines are matched on their numeric Codigo against this receipt's EntityId, so a
            ' line's Codigo holds the header's key, not the header's text Codigo.
            Return ListOf(Of PagamentoAutoCliLnTable)(New Dictionary(Of String, Object) From {{"Codigo", EntityId}})
        End Function

        ''' <summary>The attached files (IMAGENS_RECEBIMENTOS with this payment's id).</summary>
        Public Function GetImagensRecebimentosList() As Dictionary(Of String, ImagensRecebimentosTable)
            If IsNothing(EntityId) Or EntityIsDeleted Then Return Nothing
            ' Attachments are matched on Id_Documento against the same EntityId that GetLines
            ' uses.
            Return ListOf(Of ImagensRecebimentosTable)(New Dictionary(Of String, Object) From {{"Id_Documento", EntityId}})
        End Function

        ''' <summary>The next code of the receipt in the series; update moves its counter on.</summary>
        Public Function GetNextCode2(serie As SerialTable, update As Boolean, ByRef codeNumber As Integer) As String
            ' Without a series, or for a deleted receipt, no code is produced and codeNumber keeps
            ' the value passed in.
            If serie Is Nothing Or EntityIsDeleted Then Return Nothing
            ' Passes ReciboCliente as the document type, so the series numbers this receipt within
            ' its customer-receipt sequence.
            Return serie.NextCode(DocumentoCbTable.TipoDocumento.ReciboCliente, update, codeNumber)
        End Function

        Public Function CheckIfCodeExists() As Boolean
            Dim success As Boolean
            ' The receipt's own row is excluded by Codigo_Auto <> @id; an unsaved receipt with no
            ' EntityId passes 0 in its place.
            Dim count = ModelContext.ExecuteScalar("SELECT COUNT(*) FROM PAGAMENTO_AUTO_CLI_CB WHERE Codigo = @code AND Codigo_Auto <> @id", NewParams("@code", Codigo, "@id", If(EntityId, 0L)), success)
            ' A failed query counts as an existing code, so a caller that rejects duplicates also
            ' rejects when the check could not run; a Nothing count reads as 0.
            Return Not success OrElse CLng(If(count, 0)) > 0
        End Function

        Public Function CheckCodeNumberSequenceMin() As Boolean
            ' Both sequence checks delegate to the base CheckSequence on this table's Codigo
            ' column with the current code; the only difference is the last flag, False here and
            ' True in the Max check.
            Return CheckSequence("PAGAMENTO_AUTO_CLI_CB", "Codigo", Codigo, False)
        End Function

        Public Function CheckCodeNumberSequenceMax() As Boolean
            Return CheckSequence("PAGAMENTO_AUTO_CLI_CB", "Codigo", Codigo, True)
        End Function

        ''' <summary>Latest Data_Emissao of the codes of this series; Date.MinValue when there is none.</summary>
        Public Function GetLastDataEmissao() As Date?
            ' A blank code, or one without "/", has no series prefix and gives Date.MinValue
            ' without querying.
            If String.IsNullOrWhiteSpace(Codigo) OrElse Codigo.LastIndexOf("/"c) < 0 Then Return Date.MinValue
            Dim success As Boolean
            ' The prefix keeps everything up to and including the last "/". For Codigo "RC A/15"
            ' the filter is LIKE "RC A/%", covering every code of series "RC A/".
            Dim last = ModelContext.ExecuteScalar("SELECT MAX(Data_Emissao) FROM PAGAMENTO_AUTO_CLI_CB WHERE Codigo LIKE @prefix", NewParams("@prefix", Codigo.Substring(0, Codigo.LastIndexOf("/"c) + 1) & "%"), success)
            ' Nothing signals a failed query, which is distinct from the Date.MinValue returned
            ' when there is no prefix or no result.
            If Not success Then Return Nothing
            Return If(last Is Nothing, Date.MinValue, CDate(last))
        End Function

        Public Function GetCliente() As ClientesTable
            If Not IsLoaded Then Return Nothing
            ' Returns Nothing until loaded; after that, the customer is fetched through GetRelated
            ' by Cod_Cliente.
            Return GetRelated(Of ClientesTable)(Cod_Cliente, True)
        End Function

        ''' <summary>"ATCode-number" of the receipt type in the series serieCode.</summary>
        Public Function BuildATCUD(serieCode As String, codeNumber As Integer) As String
            ' The series is addressed by its second key (id Nothing, id2 serieCode) and must load
            ' through Refresh before the ATCUD can be built.
            Dim serie As New SerialTable(ModelContext, Nothing, serieCode)
            ' OrElse skips Refresh when serieCode is blank; a blank code and a failed Refresh both
            ' return Nothing.
            If String.IsNullOrWhiteSpace(serieCode) OrElse Not serie.Refresh() Then Return Nothing
            ' codeNumber is used as given; nothing here checks it against the number inside
            ' Codigo.
            Return serie.BuildATCUD(DocumentoCbTable.TipoDocumento.ReciboCliente, codeNumber)
        End Function
    End Class
End Namespace
