Imports System.Data.SqlClient

Namespace Model
    ''' <summary>
    ''' The export register (DocumentExport): one header record per source (S) document exported
    ''' into a destination (D) document (ParentId Nothing) and one record per exported line
    ''' (ParentId = the header record). Only active, not deleted records link documents.
    ''' </summary>
    Public Class DocumentExportTable
        Inherits AbstractEntity

        Private _ID As Long
        Public Property ID As Long
            Get
                Return _ID
            End Get
            Protected Set(value As Long)
                _ID = value
            End Set
        End Property
        Public Property ParentId As Long?
        Public Property STypeId As Integer?
        Public Property STypeCode As String
        Public Property SId As Long?
        Public Property SCode As String
        Public Property SIssued As Boolean?
        Public Property SIssuedDate As Date?
        Public Property SStatus As String
        Public Property SLinesCount As Short?
        Public Property SLineId As Long?
        Public Property SLineCode As Integer?
        Public Property DTypeId As Integer?
        Public Property DTypeCode As String
        Public Property DId As Long?
        Public Property DCode As String
        Public Property DIssued As Boolean?
        Public Property DIssuedDate As Date?
        Public Property DStatus As String
        Public Property DLinesCount As Short?
        Public Property DLineId As Long?
        Public Property DLineCode As Integer?
        Public Property IsExportedForce As Boolean?
        Public Property IsActive As Boolean?
        Public Property IsDeleted As Boolean?
        Public Property CreatedAt As Date?
        Public Property CreatedBy As String
        Public Property UpdatedAt As Date?
        Public Property UpdatedBy As String
        Public Property DeletedAt As Date?
        Public Property DeletedBy As String

        Public Sub New(modelContext As ModelContext, Optional ByVal id As Object = Nothing, Optional ByVal id2 As Object = Nothing)
            MyBase.New(modelContext, id, id2)
        End Sub

        Protected Overrides Sub TableMetaSetup()
            TableName = "DocumentExport"
            TableKey = "ID"
            TableIsKeyAuto = True
            TableFieldTextSizes.Add("SCode", 20)
            TableFieldTextSizes.Add("DCode", 20)
            TableFieldTextSizes.Add("CreatedBy", 32)
            TableFieldTextSizes.Add("UpdatedBy", 32)
            TableFieldTextSizes.Add("DeletedBy", 32)
        End Sub

        Private Const Linked As String = "IsActive = 1 AND IsDeleted = 0"

        Private Function Execute(sql As String, ParamArray nameValues() As Object) As Boolean
            Dim success As Boolean
            ModelContext.ExecuteNonQuery(sql, NewParams(nameValues), success)
            Return success
        End Function

        Private Function Records(whereSql As String, ParamArray nameValues() As Object) As Dictionary(Of String, DocumentExportTable)
            Return New EntityContext(Of DocumentExportTable)(ModelContext, Me).ListSql(whereSql, NewParams(nameValues), "ID")
        End Function

        ''' <summary>How many linked records already join this record's documents (or lines); -1 when the read fails.</summary>
        Public Function WasExported() As Long
            Dim success As Boolean
            Dim count = ModelContext.ExecuteScalar("SELECT COUNT(*) FROM DocumentExport WHERE " & Linked & " AND SId = @s AND DId = @d AND " &
                                                   If(ParentId.HasValue, "SLineId = @sl AND DLineId = @dl", "ParentId IS NULL"),
                                                   NewParams("@s", SId, "@d", DId, "@sl", SLineId, "@dl", DLineId), success)
            Return If(success, CLng(If(count, 0)), -1L)
        End Function

        ''' <summary>Brings the document's code, type code, issue state and status into the records that name it.</summary>
        Public Function DocumentIssue(documento As DocumentoCbTable, user As String) As Boolean
            Dim tipo = documento.GetTipoDocumento()
            If IsNothing(tipo) Then Return False
            Dim typeCode = If(documento.Emitir = True, tipo.Abreviatura, tipo.TmpAbrv)
            For Each side In {"S", "D"}
                If Not Execute("UPDATE DocumentExport SET " & side & "Code = @code, " & side & "TypeCode = @type, " & side & "Issued = @issued, " & side & "IssuedDate = @date, " &
                               side & "Status = @status, UpdatedAt = GETDATE(), UpdatedBy = @user WHERE " & side & "Id = @id",
                               "@code", documento.Codigo, "@type", typeCode, "@issued", documento.Emitir = True,
                               "@date", If(documento.Emitir = True, documento.DataEmissao, Nothing), "@status", documento.InvoiceStatus, "@user", user, "@id", documento.EntityId) Then Return False
            Next
            Return True
        End Function

        ''' <summary>Marks the document cancelled ("A") and releases the links to its origins.</summary>
        Public Function DocumentCancel(documento As DocumentoCbTable, user As String) As Boolean
            Return Execute("UPDATE DocumentExport SET SStatus = 'A', UpdatedAt = GETDATE(), UpdatedBy = @user WHERE SId = @id", "@user", user, "@id", documento.EntityId) AndAlso
                   Execute("UPDATE DocumentExport SET DStatus = 'A', IsActive = 0, UpdatedAt = GETDATE(), UpdatedBy = @user WHERE DId = @id", "@user", user, "@id", documento.EntityId)
        End Function

        ''' <summary>Marks every record of the document deleted.</summary>
        Public Function DocumentDelete(documento As DocumentoCbTable, user As String) As Boolean
            Return Execute("UPDATE DocumentExport SET IsActive = 0, IsDeleted = 1, DeletedAt = GETDATE(), DeletedBy = @user WHERE SId = @id OR DId = @id2",
                           "@user", user, "@id", documento.EntityId, "@id2", documento.EntityId)
        End Function

        ''' <summary>
        ''' The source line of a destination line: returns its id (0 when the line was not exported,
        ''' -1 on failure), with its line number in sLineIndex and the register record id in sLineId.
        ''' </summary>
        Public Function DocumentSLineId(documentoLn As DocumentoLnTable, ByRef sLineIndex As Integer, ByRef sLineId As Long) As Long
            Dim list = Records(Linked & " AND ParentId IS NOT NULL AND DLineId = @dl", "@dl", documentoLn.EntityId)
            If IsNothing(list) Then Return -1
            If list.Count = 0 Then Return 0
            Dim record = list.Values.First()
            sLineIndex = If(record.SLineCode, 0)
            sLineId = record.ID
            Return If(record.SLineId, 0L)
        End Function

        ''' <summary>
        ''' Marks the line records of a destination line deleted; linesLeft gets how many line
        ''' records still join the two documents (at 0 the header record is released too).
        ''' </summary>
        Public Function DocumentLineDelete(documentoLn As DocumentoLnTable, user As String, ByRef linesLeft As Integer) As Boolean
            Dim list = Records(Linked & " AND ParentId IS NOT NULL AND DLineId = @dl", "@dl", documentoLn.EntityId)
            If IsNothing(list) Then Return False
            For Each record In list.Values
                If Not Execute("UPDATE DocumentExport SET IsActive = 0, IsDeleted = 1, DeletedAt = GETDATE(), DeletedBy = @user WHERE ID = @id", "@user", user, "@id", record.ID) Then Return False
                Dim success As Boolean
                Dim left = ModelContext.ExecuteScalar("SELECT COUNT(*) FROM DocumentExport WHERE " & Linked & " AND ParentId = @p", NewParams("@p", record.ParentId), success)
                If Not success Then Return False
                linesLeft = CInt(If(left, 0))
                If linesLeft = 0 AndAlso Not Execute("UPDATE DocumentExport SET IsActive = 0, UpdatedAt = GETDATE(), UpdatedBy = @user WHERE ID = @id", "@user", user, "@id", record.ParentId) Then Return False
            Next
            Return True
        End Function

        ''' <summary>
        ''' Ids of the lines of a document already exported (billed) into another document and not
        ''' released for export again (IsExportedForce, set by Documentos' re-export); Nothing on failure.
        ''' </summary>
        Public Function DocumentBilledExportStatus(documentId As Long) As List(Of Long)
            Dim list = Records(Linked & " AND IsExportedForce = 0 AND ParentId IS NOT NULL AND SId = @s", "@s", documentId)
            If IsNothing(list) Then Return Nothing
            Return list.Values.Where(Function(r) r.SLineId.HasValue).Select(Function(r) r.SLineId.Value).Distinct().ToList()
        End Function

        ''' <summary>Per source line exported into this document: the ids of the lines it became.</summary>
        Public Function GetOFDocumentLnListFromFTDocumentCb(documento As DocumentoCbTable) As Dictionary(Of Long, Long())
            Dim list = Records(Linked & " AND ParentId IS NOT NULL AND DId = @d", "@d", documento.EntityId)
            If IsNothing(list) Then Return Nothing
            Return list.Values.Where(Function(r) r.SLineId.HasValue And r.DLineId.HasValue).GroupBy(Function(r) r.SLineId.Value).
                ToDictionary(Function(g) g.Key, Function(g) g.Select(Function(r) r.DLineId.Value).ToArray())
        End Function

        ''' <summary>
        ''' Export state of the documents of a type issued between two dates: per document (Id),
        ''' IsExportedXX (its Export_XX flag) and ExportedXXLinesCount (its lines flagged so).
        ''' </summary>
        Public Function DocumentExportedStatus2(beginDate As Date, endDate As Date, tipoDoc As Integer) As DataTable
            Dim sql = "SELECT cb.Codigo_Auto AS Id"
            For Each kind In {"OP", "OPM", "OPNC", "OPMT", "GRM", "GT", "GTO", "NTD", "NTC", "ORC", "FT", "VND", "DEV", "EMP", "ENC", "NC"}
                sql &= ", CAST(CASE WHEN cb.Export_" & kind & " = 1 THEN 1 ELSE 0 END AS BIT) AS IsExported" & kind &
                       ", (SELECT COUNT(*) FROM DOCUMENTO_LN ln WHERE ln.Codigo = cb.Codigo_Auto AND ln.Export_" & kind & " = 1) AS Exported" & kind & "LinesCount"
            Next
            Dim success As Boolean
            Dim table = ModelContext.ExecuteReader(sql & " FROM DOCUMENTO_CB cb WHERE cb.Tipo_Doc = @tipo AND cb.DataEmissao BETWEEN @b AND @e",
                                                   NewParams("@tipo", tipoDoc, "@b", beginDate, "@e", endDate), success)
            Return If(success, table, Nothing)
        End Function

        ''' <summary>
        ''' The documents joined to a document through the register, nearest origins first: per
        ''' type, id, then value(id, record); the document's own type is among the keys. Nothing on failure.
        ''' </summary>
        Private Function Trace(documento As DocumentoCbTable, withDeleted As Boolean, value As Func(Of Long, DocumentExportTable, Boolean, String)) As Dictionary(Of Integer, Dictionary(Of Long, String))
            Dim where = If(withDeleted, "ParentId IS NULL", Linked & " AND ParentId IS NULL")
            Dim levels As New SortedDictionary(Of Integer, List(Of KeyValuePair(Of Integer, KeyValuePair(Of Long, String))))
            Dim seen As New HashSet(Of Long) From {CLng(documento.EntityId)}
            Dim pending As New Queue(Of KeyValuePair(Of Long, Integer))
            pending.Enqueue(New KeyValuePair(Of Long, Integer)(CLng(documento.EntityId), 0))
            While pending.Count > 0
                Dim current = pending.Dequeue()
                Dim list = Records(where & " AND (SId = @id OR DId = @id2)", "@id", current.Key, "@id2", current.Key)
                If IsNothing(list) Then Return Nothing
                For Each r In list.Values
                    Dim isOrigin = r.DId = current.Key
                    Dim otherId = If(isOrigin, r.SId, r.DId)
                    If Not otherId.HasValue OrElse seen.Contains(otherId.Value) Then Continue For
                    seen.Add(otherId.Value)
                    Dim level = current.Value + If(isOrigin, -1, 1)
                    If Not levels.ContainsKey(level) Then levels.Add(level, New List(Of KeyValuePair(Of Integer, KeyValuePair(Of Long, String))))
                    levels(level).Add(New KeyValuePair(Of Integer, KeyValuePair(Of Long, String))(If(isOrigin, r.STypeId, r.DTypeId).GetValueOrDefault(),
                                      New KeyValuePair(Of Long, String)(otherId.Value, value(otherId.Value, r, isOrigin))))
                    pending.Enqueue(New KeyValuePair(Of Long, Integer)(otherId.Value, level))
                Next
            End While
            Dim result As New Dictionary(Of Integer, Dictionary(Of Long, String))
            If levels.Count = 0 Then
                result.Add(0, New Dictionary(Of Long, String) From {{0, "---"}})
                Return result
            End If
            levels(0) = New List(Of KeyValuePair(Of Integer, KeyValuePair(Of Long, String))) From {
                New KeyValuePair(Of Integer, KeyValuePair(Of Long, String))(documento.Tipo_Doc.GetValueOrDefault(), New KeyValuePair(Of Long, String)(CLng(documento.EntityId), value(CLng(documento.EntityId), Nothing, False)))}
            For Each level In levels.Values
                For Each entry In level
                    If Not result.ContainsKey(entry.Key) Then result.Add(entry.Key, New Dictionary(Of Long, String))
                    result(entry.Key)(entry.Value.Key) = entry.Value.Value
                Next
            Next
            Return result
        End Function

        ''' <summary>Origins and destinations of a document (type, id, code); {0: {0: "---"}} when it has none.</summary>
        Public Function DocumentTracking(documento As DocumentoCbTable) As Dictionary(Of Integer, Dictionary(Of Long, String))
            Return Trace(documento, False, Function(id, r, isOrigin) If(r Is Nothing, documento.Codigo, If(isOrigin, r.SCode, r.DCode)))
        End Function

        ''' <summary>
        ''' As DocumentTracking, each value "(1|0)(A|N|E)@code" (issued, status, E for deleted), and
        ''' in lineExports per type, document and line: the comma lists of the line ids it was
        ''' exported into and of their documents' codes.
        ''' </summary>
        Public Function DocumentTracking2(documento As DocumentoCbTable, ByRef lineExports As Dictionary(Of Integer, Dictionary(Of Long, Dictionary(Of Long, KeyValuePair(Of String, String))))) As Dictionary(Of Integer, Dictionary(Of Long, String))
            Dim state = Function(issued As Boolean?, status As String, deleted As Boolean?, code As String) _
                            If(issued = True, "1", "0") & If(deleted = True, "E", If(status = "A", "A", "N")) & "@" & code
            Dim result = Trace(documento, True, Function(id, r, isOrigin) If(r Is Nothing, state(documento.Emitir, documento.InvoiceStatus, False, documento.Codigo),
                                                   If(isOrigin, state(r.SIssued, r.SStatus, r.IsDeleted, r.SCode), state(r.DIssued, r.DStatus, r.IsDeleted, r.DCode))))
            If IsNothing(result) Then Return Nothing
            lineExports = New Dictionary(Of Integer, Dictionary(Of Long, Dictionary(Of Long, KeyValuePair(Of String, String))))
            For Each type In result
                For Each doc In type.Value.Keys
                    Dim lines = Records(Linked & " AND ParentId IS NOT NULL AND SId = @s", "@s", doc)
                    If IsNothing(lines) Then Return Nothing
                    For Each byLine In lines.Values.Where(Function(r) r.SLineId.HasValue).GroupBy(Function(r) r.SLineId.Value)
                        If Not lineExports.ContainsKey(type.Key) Then lineExports.Add(type.Key, New Dictionary(Of Long, Dictionary(Of Long, KeyValuePair(Of String, String))))
                        If Not lineExports(type.Key).ContainsKey(doc) Then lineExports(type.Key).Add(doc, New Dictionary(Of Long, KeyValuePair(Of String, String)))
                        lineExports(type.Key)(doc)(byLine.Key) = New KeyValuePair(Of String, String)(String.Join(",", byLine.Select(Function(r) CStr(r.DLineId))),
                                                                                                  String.Join(",", byLine.Select(Function(r) r.DCode)))
                    Next
                Next
            Next
            Return result
        End Function
    End Class
End Namespace
