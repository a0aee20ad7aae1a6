Imports System.Collections.Specialized
Imports System.Data.SqlClient
Imports System.Globalization
Imports System.Security.Cryptography
Imports System.Text

Namespace Model
    ''' <summary>
    ''' Header of a document (DOCUMENTO_CB). Codigo_Auto is the key, Codigo (the document code) the
    ''' second key; Tipo_Doc is a TIPOS_DOCUMENTOS.Codigo.
    ''' </summary>
    Public Class DocumentoCbTable
        Inherits AbstractEntity

        ''' <summary>Document types by their Tipo_Doc; the "Orcamento" pair are the simplified invoices that FS2FT turns into invoices.</summary>
        Public Enum TipoDocumento As Integer
            ''' <summary>
            ''' FaturaCliente and FaturaSimplificada share 1, and FaturaFornecedor and
            ''' FaturaSimplificadaOffline share 14. Each pair compares equal, and converting the
            ''' number back to a name can show only one of the two.
            ''' </summary>
            FaturaCliente = 1
            FaturaSimplificada = 1
            NotaDebitoCliente = 10
            NotaCreditoCliente = 11
            OrcamentoSimplificado = 13
            FaturaFornecedor = 14
            FaturaSimplificadaOffline = 14
            NotaCreditoFornecedor = 18
            NotaDebitoFornecedor = 17
            ''' <summary>
            ''' OrcamentoOffline (24) is in TipoDocumentosFornecedor, while OrcamentoSimplificado
            ''' (13) is in the client list and in TipoDocumentosEmissao.
            ''' </summary>
            OrcamentoOffline = 24
            ReciboCliente = 26
            ReciboFornecedor = 27
            NotaCreditoAdiantamentoCliente = 34
            NotaEntradaStock = 37
            NotaSaidaStock = 38
            NotaRequisicaoStock = 39
            NotaStockDanificado = 40
            NotaPedidoStock = 41
            NotaEntradaStockDevolvido = 42
        End Enum

        ''' <summary>
        ''' The client and supplier lists share no number. Types such as 29 and the stock notes 37
        ''' to 42 are in neither list, so checking one list and assuming the other is not enough.
        ''' </summary>
        Public Shared ReadOnly TipoDocumentosCliente As New List(Of Integer) From {1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11, 12, 13, 19, 26, 28, 30, 32, 33, 34, 35, 36}
        Public Shared ReadOnly TipoDocumentosFornecedor As New List(Of Integer) From {14, 15, 16, 17, 18, 20, 21, 22, 23, 24, 25, 27, 31}
        ''' <summary>Types issued with a hash, a final copy and an AT code.</summary>
        Public Shared ReadOnly TipoDocumentosEmissao As New List(Of Integer) From {1, 7, 8, 9, 10, 11, 12, 13, 15, 19, 20, 33, 34}
        ''' <summary>Types whose prices and VAT go into the AT QR code.</summary>
        Public Shared ReadOnly TipoDocumentosPrecos As New List(Of Integer) From {1, 3, 4, 10, 11, 12, 13, 33, 34}
        ''' <summary>
        ''' Several types share one web-service kind: 1 and 33 map to FT, 11 and 34 to NC, 3 and 4
        ''' to NE, 19 and 20 to GD. Unlisted types such as 14 have no entry, so indexing the
        ''' dictionary with them throws KeyNotFoundException. Numbers with no enum name are
        ''' converted with CType.
        ''' </summary>
        Public Shared ReadOnly TorviDexDocTypeTranslator As New Dictionary(Of TipoDocumento, TorviDex.SeriesWSProxy.TipoDocEnum) From {
            {TipoDocumento.FaturaCliente, TorviDex.SeriesWSProxy.TipoDocEnum.FT}, {CType(33, TipoDocumento), TorviDex.SeriesWSProxy.TipoDocEnum.FT},
            {CType(13, TipoDocumento), TorviDex.SeriesWSProxy.TipoDocEnum.FS}, {TipoDocumento.NotaDebitoCliente, TorviDex.SeriesWSProxy.TipoDocEnum.ND},
            {TipoDocumento.NotaCreditoCliente, TorviDex.SeriesWSProxy.TipoDocEnum.NC}, {TipoDocumento.NotaCreditoAdiantamentoCliente, TorviDex.SeriesWSProxy.TipoDocEnum.NC},
            {CType(7, TipoDocumento), TorviDex.SeriesWSProxy.TipoDocEnum.GR}, {CType(8, TipoDocumento), TorviDex.SeriesWSProxy.TipoDocEnum.GT},
            {CType(19, TipoDocumento), TorviDex.SeriesWSProxy.TipoDocEnum.GD}, {CType(20, TipoDocumento), TorviDex.SeriesWSProxy.TipoDocEnum.GD},
            {CType(15, TipoDocumento), TorviDex.SeriesWSProxy.TipoDocEnum.GA}, {CType(12, TipoDocumento), TorviDex.SeriesWSProxy.TipoDocEnum.OR},
            {CType(3, TipoDocumento), TorviDex.SeriesWSProxy.TipoDocEnum.NE}, {CType(4, TipoDocumento), TorviDex.SeriesWSProxy.TipoDocEnum.NE},
            {CType(9, TipoDocumento), TorviDex.SeriesWSProxy.TipoDocEnum.FO}, {TipoDocumento.ReciboCliente, TorviDex.SeriesWSProxy.TipoDocEnum.RG}}

        ''' <summary>Export flag and code columns, one pair per kind of destination document.</summary>
        Friend Shared ReadOnly CodeColumns As String() = {"CodFT", "CodOrc", "CodGRM", "CodGT", "CodGTO", "CodNTD", "CodNTC", "CodVND", "CodDEV", "CodOP", "CodOPM", "CodOPNC", "CodOPMT", "CodEMP", "CodENC", "Cod_NC"}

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
        ''' Codigo is either the temporary code from GetTempNextCode2 or the definitive series code.
        ''' UpdateDocumentsTempCode swaps the first for the second in the code lists of other rows.
        ''' </summary>
        Public Property Codigo As String
        Public Property Tipo_Doc As Integer?
        Public Property Serie As String
        ''' <summary>
        ''' intNumero orders the issued documents of a type and series. BuildDocumentHash2 chains to
        ''' the Hash of the issued row with the highest intNumero below the new number.
        ''' </summary>
        Public Property intNumero As Integer?
        Public Property TempCode As String
        Public Property ATCUD As String
        Public Property ATDocCodeID As String
        Public Property DataEmissao As Date?
        ''' <summary>
        ''' Only rows with Emitir = 1 take part in GetLastDataEmissao and the previous-hash lookup.
        ''' A document that is not issued therefore never becomes a link in the chain.
        ''' </summary>
        Public Property Emitir As Boolean?
        Public Property InvoiceStatus As String
        Public Property SentAT As Boolean?
        ''' <summary>
        ''' Hash is the base-64 signature and HashText the exact text that was signed. Any change to
        ''' HashText, even whitespace, makes VerifyHash fail.
        ''' </summary>
        Public Property Hash As String
        Public Property HashText As String
        Public Property HashControl As String
        Public Property Cod_Cliente As String
        Public Property Nome_Cliente As String
        Public Property NIF As String
        Public Property Nome As String
        Public Property Morada As String
        Public Property Localidade As String
        Public Property Cod_Postal As String
        Public Property Cidade As String
        Public Property Pais As String
        Public Property AddressTo_Name As String
        Public Property AddressTo_Detail As String
        Public Property AddressTo_City As String
        Public Property AddressTo_PostalCode As String
        Public Property AddressTo_Country As String
        Public Property Vendedor As Integer?
        Public Property Desc_Vendedor As Boolean?
        Public Property N_Linhas As Integer?
        Public Property Valor_Base As Decimal?
        Public Property Descontos As Decimal?
        Public Property CstTransp As Decimal?
        Public Property ValorTotal As Decimal?
        Public Property ValorIva As Decimal?
        Public Property AgrvEnergetico As Decimal?
        Public Property GrandTotal As Decimal?
        Public Property Total_Sem_Retencao As Decimal?
        Public Property Percent_Retencao As Decimal?
        Public Property Valor_Retencao As Decimal
        Public Property VPendente As Decimal?
        Public Property Total_PC As Decimal?
        Public Property Total_VD As Decimal?
        Public Property Total_ML As Decimal?
        Public Property Desconto_PP As Boolean?
        Public Property PercentDescontoPP As Decimal?
        Public Property ValorDescPP As Decimal?
        Public Property DescontosGlobais As Boolean?
        Public Property PercentDescontoGlobal As Decimal?
        Public Property Area_Total As Decimal?
        Public Property Peso_Total As Decimal?
        Public Property Optimizado As Boolean?
        Public Property AreaOptz As Decimal?
        Public Property Area_Total_Optz As Decimal?
        Public Property Peso_Total_Optz As Decimal?
        Public Property Taxa_Iva As String
        Public Property RIsencao As String
        Public Property TipoDespesa As String
        Public Property Cond_Pagamento As String
        Public Property DataVencimento As Date?
        Public Property Liquidado As Boolean?
        Public Property Liquidado1 As Boolean?
        Public Property DataPago As Date?
        Public Property PagoPor As String
        Public Property CodPagamento As String
        Public Property CodRecibo As String
        Public Property Contencioso As Boolean?
        Public Property Moeda As String
        Public Property MoedaSec As String
        Public Property Cambio As Decimal?
        Public Property CodDocFor As String
        Public Property DataDocFor As Date?
        Public Property Data_Pedido As Date?
        Public Property Data_Entrega As Date?
        Public Property Data_Conclusao As Date?
        Public Property Requisicao As String
        Public Property Cod_Obra As String
        Public Property Viatura As String
        Public Property Local_Carga As String
        Public Property Local_Descarga As String
        Public Property Data_Carga As Date?
        Public Property Hora_Carga As String
        Public Property Mesmo_Destino As Boolean?
        Public Property Observacoes As String
        Public Property ObservInternas As String
        Public Property SEPA As Boolean?
        Public Property EmailSEPA As Boolean?
        Public Property FicheiroSEPA As Boolean?
        Public Property CBarras As String
        Public Property Etiq_Caixa As Boolean?
        Public Property OPrinted As Boolean?
        Public Property ExportCont As Boolean?
        Public Property Export_XML As Boolean?
        Public Property Executing As Boolean?
        Public Property Pronto As Boolean?
        Public Property InEdit As Boolean?
        Public Property Criado As String
        Public Property Modificado As String
        ''' <summary>
        ''' Each CodXX column holds a comma-separated list of document codes.
        ''' UpdateDocumentsTempCode splits and rejoins this list, and
        ''' DocumentExportTable.DocumentExportedStatus2 reads the paired Export_XX flags.
        ''' </summary>
        Public Property CodFT As String
        Public Property Export_FT As Boolean?
        Public Property CodOrc As String
        Public Property Export_ORC As Boolean?
        Public Property CodGRM As String
        Public Property Export_GRM As Boolean?
        Public Property CodGT As String
        Public Property Export_GT As Boolean?
        Public Property CodGTO As String
        Public Property Export_GTO As Boolean?
        Public Property CodNTD As String
        Public Property Export_NTD As Boolean?
        Public Property CodNTC As String
        Public Property Export_NTC As Boolean?
        Public Property CodVND As String
        Public Property Export_VND As Boolean?
        Public Property CodDEV As String
        Public Property Export_DEV As Boolean?
        Public Property CodOP As String
        Public Property Export_OP As Boolean?
        Public Property CodOPM As String
        Public Property Export_OPM As Boolean?
        Public Property CodOPNC As String
        Public Property Export_OPNC As Boolean?
        Public Property CodOPMT As String
        Public Property Export_OPMT As Boolean?
        Public Property CodEMP As String
        Public Property Export_EMP As Boolean?
        Public Property CodENC As String
        Public Property Export_ENC As Boolean?
        Public Property Cod_NC As String
        Public Property Export_NC As Boolean?
        ''' <summary>
        ''' The _FC code columns are not listed in CodeColumns, so UpdateDocumentsTempCode leaves
        ''' their codes untouched.
        ''' </summary>
        Public Property CodFT_FC As String
        Public Property Export_FT_FC As Boolean?
        Public Property CodGRM_FC As String
        Public Property Export_GRM_FC As Boolean?
        Public Property CodGT_FC As String
        Public Property Export_GT_FC As Boolean?
        Public Property CodGTO_FC As String
        Public Property Export_GTO_FC As Boolean?
        Public Property CodVND_FC As String
        Public Property Export_VND_FC As Boolean?
        Public Property BLOQUEIA_EXPORTACOES As Boolean?

        Public Sub New(modelContext As ModelContext, Optional ByVal id As Object = Nothing, Optional ByVal id2 As Object = Nothing)
            MyBase.New(modelContext, id, id2)
        End Sub

        Protected Overrides Sub TableMetaSetup()
            TableName = "DOCUMENTO_CB"
            TableKey = "Codigo_Auto"
            TableKey2 = "Codigo"
            TableIsKeyAuto = True
            ' Codigo and TempCode share the 20-character size that DOCFINAL_CB and DocumentExport
            ' also give their code columns.
            TableFieldTextSizes.Add("Codigo", 20)
            TableFieldTextSizes.Add("TempCode", 20)
            TableFieldTextSizes.Add("Cod_Cliente", 10)
            ' InvoiceStatus is a single character. DocumentExportTable copies it into
            ' SStatus/DStatus and treats "A" as cancelled.
            TableFieldTextSizes.Add("InvoiceStatus", 1)
            TableFieldTextSizes.Add("Hash", 200)
            TableFieldDecimalSizes.Add("GrandTotal", 18.2D)
            TableFieldDecimalSizes.Add("ValorTotal", 18.2D)
            TableFieldDecimalSizes.Add("ValorIva", 18.2D)
        End Sub

#Region "Lookups"
        Public Function GetLines() As Dictionary(Of String, DocumentoLnTable)
            ' `Or` evaluates both sides. Lines are found by their Codigo, which holds this
            ' header's Codigo_Auto, and are ordered by Linha.
            If IsNothing(EntityId) Or EntityIsDeleted Then Return Nothing
            Return ListOf(Of DocumentoLnTable)(New Dictionary(Of String, Object) From {{"Codigo", EntityId}}, New Dictionary(Of String, String) From {{"Linha", "ASC"}})
        End Function

        Public Function GetCliente() As ClientesTable
            If Not IsLoaded Then Return Nothing
            ' This returns Nothing until the header has been loaded, because Cod_Cliente would
            ' otherwise be unset.
            Return GetRelated(Of ClientesTable)(Cod_Cliente, True)
        End Function

        Public Function GetFornecedor() As FornecedoresTable
            If Not IsLoaded Then Return Nothing
            ' Suppliers are looked up by the same Cod_Cliente field that GetCliente uses; no
            ' separate supplier column is read.
            Return GetRelated(Of FornecedoresTable)(Cod_Cliente, True)
        End Function

        Public Function GetTipoDocumento() As TiposDocumentosTable
            If Not IsLoaded Then Return Nothing
            ' DocumentExportTable.DocumentIssue picks Abreviatura or TmpAbrv from this type
            ' record, depending on Emitir.
            Return GetRelated(Of TiposDocumentosTable)(Tipo_Doc, True)
        End Function

        ''' <summary>The payment terms named (by description) in Cond_Pagamento.</summary>
        Public Function GetCondPagamento() As CondPagamentoTable
            If Not IsLoaded Then Return Nothing
            Return GetRelated(Of CondPagamentoTable)(Cond_Pagamento, True)
        End Function

        ''' <summary>The work header whose CodDocumento is this document's code; a blank one when there is none.</summary>
        Public Function GetDocumentoWorkCb() As DocumentoWorkCbTable
            If Not IsLoaded Then Return Nothing
            ' Work headers are matched by the text code, not by Codigo_Auto. After
            ' UpdateDocumentsTempCode changes Codigo, a header still holding the old code no
            ' longer matches.
            Dim list = ListOf(Of DocumentoWorkCbTable)(New Dictionary(Of String, Object) From {{"CodDocumento", Codigo}})
            If IsNothing(list) Then Return Nothing
            ' With several matches, the last one enumerated is returned. Nothing means the read
            ' failed, and a blank entity means there is no match.
            Return If(list.Count = 0, New DocumentoWorkCbTable(ModelContext), list.Values.Last())
        End Function

        Private Function WorkLines(Of T As AbstractEntity)() As Dictionary(Of String, T)
            If Not IsLoaded Then Return Nothing
            ' CreateInstance needs T to have a (ModelContext, Object, Object) constructor, as the
            ' entities here do. If the constructor is missing, MissingMethodException is thrown at
            ' run time, not at compile time.
            Dim proto = DirectCast(Activator.CreateInstance(GetType(T), ModelContext, Nothing, Nothing), T)
            ' The subquery takes every line id of this document, so the three work tables are all
            ' reached through the document's lines, never through the header directly.
            Return New EntityContext(Of T)(ModelContext, proto).ListSql("CodLinhaDocumento IN (SELECT Codigo_Auto FROM DOCUMENTO_LN WHERE Codigo = @id)", NewParams("@id", EntityId))
        End Function

        Public Function GetWorkLines() As Dictionary(Of String, DocumentoWorkLnTable)
            Return WorkLines(Of DocumentoWorkLnTable)()
        End Function

        Public Function GetWorkLines2() As Dictionary(Of String, DocumentoWorkLn2Table)
            Return WorkLines(Of DocumentoWorkLn2Table)()
        End Function

        Public Function GetWorkLines3() As Dictionary(Of String, DocumentoWorkLn3Table)
            Return WorkLines(Of DocumentoWorkLn3Table)()
        End Function

        ''' <summary>The active impairment lines (TypeID "I") of this document, keyed by their ID.</summary>
        Public Function GetImpairmentBodyLinesAsOrderedDictionary() As OrderedDictionary
            If Not IsLoaded Then Return Nothing
            ' Only active rows of type "I" are returned, and the list is requested in ascending ID
            ' order.
            Dim list = ListOf(Of ImpairmentBodyTable)(New Dictionary(Of String, Object) From {{"IDocID", EntityId}, {"TypeID", "I"}, {"IsActive", True}},
                                                      New Dictionary(Of String, String) From {{"ID", "ASC"}})
            If IsNothing(list) Then Return Nothing
            Dim result As New OrderedDictionary
            ' The OrderedDictionary keeps the order in which the list is enumerated, so callers
            ' can read the lines both by key and by position.
            For Each item In list
                result.Add(item.Key, item.Value)
            Next
            Return result
        End Function

        ''' <summary>The user part of "user : d/m/yyyy - h:mm" (Modificado, else Criado).</summary>
        Public Function GetUserModificado() As String
            ' A stamp that is only whitespace counts as missing, so the method falls back to
            ' Criado.
            Return UserOf(If(String.IsNullOrWhiteSpace(Modificado), Criado, Modificado))
        End Function

        Public Function GetUserCriado() As String
            Return UserOf(Criado)
        End Function

        Private Shared Function UserOf(stamp As String) As String
            If String.IsNullOrWhiteSpace(stamp) Then Return Nothing
            Dim i = stamp.IndexOf(" : ")
            ' Example: "admin : 3/4/yyyy - 9:05" gives "admin". Without " : ", the whole stamp
            ' comes back trimmed.
            Return If(i < 0, stamp.Trim(), stamp.Substring(0, i).Trim())
        End Function

        ''' <summary>Total with VAT of the lines whose product is (or is not) a service (TipoInventario "S"); -1 on failure.</summary>
        Private Function LinesTotal(services As Boolean) As Decimal
            ' A document with no id returns -1, the same value as a failed query, so callers
            ' cannot tell the two apart.
            If IsNothing(EntityId) Then Return -1
            Dim success As Boolean
            ' The LEFT OUTER JOIN with ISNULL counts lines whose product is missing as
            ' non-services. Example: a service line of 100 with VAT 23 and a product line of 50
            ' with NULL VAT give 123 for services and 50 for products. A line whose Preco_Total is
            ' NULL adds nothing.
            Dim total = ModelContext.ExecuteScalar("SELECT SUM(ln.Preco_Total + ISNULL(ln.Valor_Iva, 0)) FROM DOCUMENTO_LN ln LEFT OUTER JOIN PRODUTOS p ON ln.Cod_Prod = p.Codigo " &
                                                   "WHERE ln.Codigo = @id AND ISNULL(p.TipoInventario, '') " & If(services, "=", "<>") & " 'S'", NewParams("@id", EntityId), success)
            Return If(success, CDec(If(total, 0D)), -1D)
        End Function

        Public Function GetServicosPrice() As Decimal
            Return LinesTotal(True)
        End Function

        Public Function GetProdutosPrice() As Decimal
            Return LinesTotal(False)
        End Function
#End Region

#Region "Numbering"
        ''' <summary>The temporary code "TmpAbrv yy/Contador" of a document type; update moves Contador on.</summary>
        Public Shared Function GetTempNextCode2(modelContext As ModelContext, tipoDoc As Integer, update As Boolean, ByRef codeNumber As Integer) As String
            Dim tipo As New TiposDocumentosTable(modelContext, Nothing, tipoDoc)
            ' The method gives up with Nothing when the type record cannot be read, when TmpAbrv
            ' is blank, or when Contador is missing or negative.
            If Not tipo.Refresh() OrElse String.IsNullOrWhiteSpace(tipo.TmpAbrv) OrElse Not tipo.Contador.HasValue OrElse tipo.Contador < 0 Then Return Nothing
            codeNumber = tipo.Contador.Value
            ' The code uses the last two digits of the current year and the counter before it is
            ' incremented. Example: TmpAbrv "OR" with Contador 7 gives "OR yy/7" and codeNumber 7,
            ' and with update set Contador becomes 8.
            Dim code = tipo.TmpAbrv.Trim() & " " & Date.Now.Year.ToString().Substring(2, 2) & "/" & codeNumber
            If update Then
                tipo.Contador += 1
                ' If saving the new counter fails, the method returns Nothing even though
                ' codeNumber has already been set.
                If Not tipo.Save("Contador") Then Return Nothing
            End If
            Return code
        End Function

        Private Function GetSerial() As SerialTable
            ' `Or` evaluates both sides. The Tipo_Doc check is what allows the callers to use
            ' Tipo_Doc.Value whenever a serial comes back.
            If String.IsNullOrWhiteSpace(Serie) Or Not Tipo_Doc.HasValue Then Return Nothing
            ' The series is loaded through its second key, the Serie text. If Refresh fails,
            ' Nothing is returned.
            Dim serial As New SerialTable(ModelContext, Nothing, Serie)
            Return If(serial.Refresh(), serial, Nothing)
        End Function

        ''' <summary>The definitive code of this document's type in its series (Serie); update moves the counter on.</summary>
        Public Function GetEmissaoNextCode2(update As Boolean, ByRef codeNumber As Integer) As String
            If EntityIsDeleted Then Return Nothing
            Dim serial = GetSerial()
            ' A deleted document, or one without a series or type, gets Nothing. The numbering
            ' itself is done by SerialTable.NextCode.
            Return If(serial Is Nothing, Nothing, serial.NextCode(Tipo_Doc.Value, update, codeNumber))
        End Function

        Public Function BuildATCUD(codeNumber As Integer) As String
            Dim serial = GetSerial()
            ' Unlike GetEmissaoNextCode2, this does not check EntityIsDeleted.
            Return If(serial Is Nothing, Nothing, serial.BuildATCUD(Tipo_Doc.Value, codeNumber))
        End Function

        Public Function CheckIfCodeExists(code As String) As Boolean
            Dim success As Boolean
            ' The document's own row is excluded. A document not yet saved uses id 0, so its code
            ' is compared with every row.
            Dim count = ModelContext.ExecuteScalar("SELECT COUNT(*) FROM DOCUMENTO_CB WHERE Codigo = @code AND Codigo_Auto <> @id", NewParams("@code", code, "@id", If(EntityId, 0L)), success)
            ' A failed count is reported as "exists", so a read error blocks the code instead of
            ' letting a duplicate through.
            Return Not success OrElse CLng(If(count, 0)) > 0
        End Function

        Public Function CheckCodeNumberSequenceMin(code As String) As Boolean
            ' The Min and Max checks differ only in the last argument passed to CheckSequence.
            Return CheckSequence("DOCUMENTO_CB", "Codigo", code, False)
        End Function

        Public Function CheckCodeNumberSequenceMax(code As String) As Boolean
            Return CheckSequence("DOCUMENTO_CB", "Codigo", code, True)
        End Function

        ''' <summary>Latest DataEmissao of the issued documents of this type and series; Date.MinValue when there is none.</summary>
        Public Function GetLastDataEmissao() As Date?
            Dim success As Boolean
            ' Only issued documents of the same type and series count.
            Dim last = ModelContext.ExecuteScalar("SELECT MAX(DataEmissao) FROM DOCUMENTO_CB WHERE Tipo_Doc = @tipo AND Serie = @serie AND Emitir = 1",
                                                  NewParams("@tipo", Tipo_Doc, "@serie", Serie), success)
            If Not success Then Return Nothing
            ' Nothing means the read failed, and Date.MinValue means no document has been issued
            ' yet. This lets callers tell the two apart.
            Return If(last Is Nothing, Date.MinValue, CDate(last))
        End Function

        ''' <summary>
        ''' Replaces the temporary code by the definitive one wherever other documents, their lines
        ''' and the export table name it.
        ''' </summary>
        Public Function UpdateDocumentsTempCode(oldCode As String, newCode As String) As Boolean
            ' Both codes must be non-blank. `Or` evaluates both sides.
            If String.IsNullOrWhiteSpace(oldCode) Or String.IsNullOrWhiteSpace(newCode) Then Return False
            Dim success As Boolean
            For Each table In {"DOCUMENTO_CB", "DOCUMENTO_LN"}
                For Each col In CodeColumns
                    ' LIKE only finds candidate rows; the match on whole items is made below.
                    ' Example: oldCode "OR 3" also finds "OR 31" here.
                    Dim rows = ModelContext.ExecuteReader("SELECT Codigo_Auto, [" & col & "] FROM " & table & " WHERE [" & col & "] LIKE @like", NewParams("@like", "%" & oldCode & "%"), success)
                    If Not success Then Return False
                    For Each row As DataRow In rows.Rows
                        ' Each comma item is trimmed and replaced only when it equals oldCode
                        ' exactly. Example: "FT 9,OR 3" with oldCode "OR 3" and newCode "OR A/5"
                        ' gives "FT 9, OR A/5", while "OR 31" stays as it is.
                        Dim items = CStr(row(1)).Split(","c).Select(Function(x) If(x.Trim() = oldCode, newCode, x.Trim()))
                        ' Every candidate row is rewritten with the ", " separator, even when no
                        ' item was replaced. The method stops at the first failed read or write.
                        ModelContext.ExecuteNonQuery("UPDATE " & table & " SET [" & col & "] = @v WHERE Codigo_Auto = @id", NewParams("@v", String.Join(", ", items), "@id", row(0)), success)
                        If Not success Then Return False
                    Next
                Next
            Next
            ' In DocumentExport, SCode and DCode hold a single code, so they are replaced only on
            ' an exact match. Each statement gets its own parameter names.
            ModelContext.ExecuteNonQuery("UPDATE DocumentExport SET SCode = @new WHERE SCode = @old; UPDATE DocumentExport SET DCode = @new2 WHERE DCode = @old2",
                                         NewParams("@new", newCode, "@old", oldCode, "@new2", newCode, "@old2", oldCode), success)
            Return success
        End Function
#End Region

#Region "Hash and final copy"
        ''' <summary>
        ''' Signs "date;date-time;document code;gross total;previous hash" of this document issued
        ''' at issueDate with number codeNumber (isFinal: Codigo already holds the definitive code,
        ''' otherwise it is built from the series). hashText gets the signed text; returns the
        ''' base-64 RSA-SHA1 signature, or Nothing when it cannot be made.
        ''' </summary>
        Public Function BuildDocumentHash2(issueDate As Date, codeNumber As Integer, isFinal As Boolean, ByRef hashText As String) As String
            ' hashText is cleared first, so callers never see the text of an earlier attempt when
            ' this call fails.
            hashText = Nothing
            Dim code As String = Codigo
            If Not isFinal Then
                Dim serial = GetSerial()
                Dim line = If(serial Is Nothing, Nothing, serial.GetLine(Tipo_Doc.Value))
                If line Is Nothing Then Return Nothing
                ' The definitive code is rebuilt from the series line. Example: DocTypeCode "FT",
                ' series code "A" and number 5 give "FT A/5".
                code = line.DocTypeCode & " " & serial.Code & "/" & codeNumber
            End If
            If String.IsNullOrWhiteSpace(code) Then Return Nothing
            Dim success As Boolean
            ' The previous hash is taken from the issued document of the same type and series with
            ' the highest intNumero below codeNumber, excluding this document itself. For the
            ' first document of a series no row is found and the text ends with an empty field.
            Dim previous = ModelContext.ExecuteScalar("SELECT TOP 1 Hash FROM DOCUMENTO_CB WHERE Tipo_Doc = @tipo AND Serie = @serie AND Emitir = 1 AND intNumero < @n AND Codigo_Auto <> @id ORDER BY intNumero DESC",
                                                      NewParams("@tipo", Tipo_Doc, "@serie", Serie, "@n", codeNumber, "@id", If(EntityId, 0L)), success)
            If Not success Then Return Nothing
            ' The fields are built with the invariant culture, so the separators do not depend on
            ' the machine's locale. Example: a GrandTotal of 12.5 is written "12.50", with a
            ' missing total written "0.00", giving "yyyy-MM-dd;yyyy-MM-ddTHH:mm:ss;FT
            ' A/5;12.50;<previous hash>".
            Dim text = issueDate.ToString("yyyy-MM-dd", CultureInfo.InvariantCulture) & ";" & issueDate.ToString("yyyy-MM-ddTHH:mm:ss", CultureInfo.InvariantCulture) & ";" &
                       code.Trim() & ";" & If(GrandTotal, 0D).ToString("0.00", CultureInfo.InvariantCulture) & ";" & If(previous, "").ToString().Trim()
            Dim signature = SignText(text)
            If signature Is Nothing Then Return Nothing
            ' hashText is set only once a signature exists, so on every failure path it stays
            ' Nothing.
            hashText = text
            Return signature
        End Function

        ''' <summary>Checks a hash against its text (by default this document's Hash and HashText).</summary>
        Public Function VerifyHash(Optional hash As String = Nothing, Optional text As String = Nothing) As Boolean
            ' Each argument, when supplied, replaces the stored value. A result of -1 (such as no
            ' key file) counts as False.
            Return VerifyText(If(text, HashText), If(hash, Me.Hash)) = 1
        End Function

        ''' <summary>Copies this document and its lines to DOCFINAL_CB / DOCFINAL_LN; returns the new final header id, or -1.</summary>
        Public Function CopyToDocFinal() As Long
            ' The header must be loaded; otherwise -1 is returned before any SQL runs.
            If Not IsLoaded Then Return -1
            Dim success As Boolean
            ' The header is copied in one INSERT ... SELECT, and SCOPE_IDENTITY in the same batch
            ' returns the DOCFINAL_CB key just generated.
            Dim newId = ModelContext.ExecuteScalar(CopySql("DOCUMENTO_CB", "DOCFINAL_CB", "Codigo_Auto", Nothing) & " WHERE Codigo_Auto = @id; SELECT SCOPE_IDENTITY()", NewParams("@id", EntityId), success)
            If Not success OrElse newId Is Nothing Then Return -1
            ' Lines are copied with Codigo replaced by @final, so they point at the new final
            ' header. ORDER BY Linha makes their identity values follow the line order.
            ModelContext.ExecuteNonQuery(CopySql("DOCUMENTO_LN", "DOCFINAL_LN", "Codigo", "@final") & " WHERE Codigo = @id ORDER BY Linha", NewParams("@final", CLng(newId), "@id", EntityId), success)
            ' When the header copy succeeded but the line copy failed, -1 is returned although the
            ' header row has already been inserted.
            Return If(success, CLng(newId), -1L)
        End Function

        ''' <summary>INSERT INTO target (the columns both tables share) SELECT ... FROM source; parentValue replaces the column parentColumn.</summary>
        Private Function CopySql(source As String, target As String, parentColumn As String, parentValue As String) As String
            Dim success As Boolean
            ' These queries return no rows and are only used to read each table's column names.
            Dim src = ModelContext.ExecuteReader("SELECT * FROM " & source & " WHERE 1 = 0", Nothing, success)
            Dim dst = ModelContext.ExecuteReader("SELECT * FROM " & target & " WHERE 1 = 0", Nothing, success)
            ' The null check takes the place of success, which the second read overwrites. If
            ' either schema is missing, the SQL returned inserts nothing.
            If src Is Nothing Or dst Is Nothing Then Return "SELECT 1 FROM " & target & " WHERE 1 = 0"
            ' Only columns present in both tables are copied. Codigo_Auto is left for the target
            ' to generate, and RSHA1 is left out so that no source signature is copied.
            Dim cols = src.Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName).Where(Function(c) dst.Columns.Contains(c) AndAlso Not c.Equals("Codigo_Auto", StringComparison.OrdinalIgnoreCase) AndAlso Not c.Equals("RSHA1", StringComparison.OrdinalIgnoreCase)).ToList()
            Return "INSERT INTO " & target & " (" & String.Join(", ", cols.Select(Function(c) "[" & c & "]")) & ") SELECT " &
                String.Join(", ", cols.Select(Function(c) If(parentValue IsNot Nothing AndAlso c.Equals(parentColumn, StringComparison.OrdinalIgnoreCase), parentValue, "[" & c & "]"))) & " FROM " & source
        End Function

        ''' <summary>The signing key: an RSA key (XML form) in this file beside the program.</summary>
        Friend Shared ReadOnly Property PrivateKeyFile As String
            Get
                ' The path is relative to the program's folder, not to the working directory.
                Return IO.Path.Combine(Application.StartupPath, "ChavePrivada.xml")
            End Get
        End Property

        ''' <summary>Base-64 RSA-SHA1 signature of the UTF-8 text; Nothing when there is no key.</summary>
        Friend Shared Function SignText(text As String) As String
            ' The key file is read again on every call, so replacing the file takes effect without
            ' a restart.
            If text Is Nothing OrElse Not IO.File.Exists(PrivateKeyFile) Then Return Nothing
            Try
                Using rsa As New RSACryptoServiceProvider()
                    rsa.FromXmlString(IO.File.ReadAllText(PrivateKeyFile))
                    ' RSACryptoServiceProvider.SignData with a SHA1 hasher gives a PKCS#1 v1.5
                    ' signature over the UTF-8 bytes of the text.
                    Return Convert.ToBase64String(rsa.SignData(Encoding.UTF8.GetBytes(text), New SHA1CryptoServiceProvider()))
                End Using
            Catch ex As Exception
                ' Any failure, such as an unreadable key XML, returns Nothing like a missing key
                ' does. BuildDocumentHash2 then fails too.
                Return Nothing
            End Try
        End Function

        ''' <summary>1 valid, 0 invalid, -1 unknown (no text, signature or key).</summary>
        Friend Shared Function VerifyText(text As String, signature As String) As Integer
            ' The first test (`Or`) evaluates both sides. A missing text, signature or key file
            ' returns -1 before any key is loaded.
            If String.IsNullOrEmpty(text) Or String.IsNullOrWhiteSpace(signature) OrElse Not IO.File.Exists(PrivateKeyFile) Then Return -1
            Try
                Using rsa As New RSACryptoServiceProvider()
                    rsa.FromXmlString(IO.File.ReadAllText(PrivateKeyFile))
                    ' Verification uses the same key file that signs, read through FromXmlString.
                    ' The signature is trimmed before its base-64 is decoded.
                    Return If(rsa.VerifyData(Encoding.UTF8.GetBytes(text), New SHA1CryptoServiceProvider(), Convert.FromBase64String(signature.Trim())), 1, 0)
                End Using
            Catch ex As FormatException
                ' A signature that is not valid base-64 counts as invalid (0), not unknown.
                Return 0
            Catch ex As Exception
                ' Any other error, such as a bad key file, returns -1, so callers cannot tell it
                ' from a missing key.
                Return -1
            End Try
        End Function
#End Region
    End Class
End Namespace
