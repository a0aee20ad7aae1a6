Namespace Model
    ''' <summary>
    ''' A document series (table Serial) with one SerialDocType line per document type; each line
    ''' holds the counter and the AT validation code (ATCode) of that type in the series.
    ''' </summary>
    Public Class SerialTable
        Inherits AbstractEntity

        Public Property ID As Integer
        Public Property Code As String
        Public Property ATCode As String
        Public Property Description As String
        Public Property Type As Integer?
        Public Property Period As Integer?
        Public Property BeginDate As Date?
        Public Property EndDate As Date?
        Public Property IsImport As Boolean?
        Public Property IsBoxVAT As Boolean?
        Public Property IsDefault As Boolean?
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
            TableName = "Serial"
            TableKey = "ID"
            TableKey2 = "Code"
            TableIsKeyAuto = True
            TableFieldTextSizes.Add("Code", 20)
            TableFieldTextSizes.Add("ATCode", 35)
            TableFieldTextSizes.Add("CreatedBy", 32)
            TableFieldTextSizes.Add("UpdatedBy", 32)
            TableFieldTextSizes.Add("DeletedBy", 32)
        End Sub

        Public Function GetLines() As Dictionary(Of String, SerialDocTypeTable)
            If IsNothing(EntityId) Or EntityIsDeleted Then Return Nothing
            Return ListOf(Of SerialDocTypeTable)(New Dictionary(Of String, Object) From {{"SerialID", EntityId}}, New Dictionary(Of String, String) From {{"DocTypeID", "ASC"}})
        End Function

        ''' <summary>The active, not deleted line of a document type; Nothing when there is none.</summary>
        Friend Function GetLine(docTypeID As Integer) As SerialDocTypeTable
            Dim lines = GetLines()
            If IsNothing(lines) Then Return Nothing
            Return lines.Values.FirstOrDefault(Function(l) l.DocTypeID = docTypeID AndAlso l.IsActive = True AndAlso Not l.IsDeleted = True)
        End Function

        ''' <summary>ID of the series line of a document type: 0 when the series has none, -1 when the read fails.</summary>
        Public Function GetLineIDFromDocTypeID(docTypeID As Object) As Integer
            Dim lines = GetLines()
            If IsNothing(lines) Then Return -1
            Dim line = lines.Values.FirstOrDefault(Function(l) l.DocTypeID = CInt(docTypeID))
            Return If(line Is Nothing, 0, line.ID)
        End Function

        ''' <summary>Per document type: the counter and "yyyy-MM-dd HH:mm:ss .: user" of its last update.</summary>
        Public Function GetCounters() As Dictionary(Of Integer, KeyValuePair(Of Integer, String))
            Dim lines = GetLines()
            If IsNothing(lines) Then Return Nothing
            Dim counts As New Dictionary(Of Integer, KeyValuePair(Of Integer, String))
            For Each l In lines.Values
                If l.DocTypeID.HasValue AndAlso Not counts.ContainsKey(l.DocTypeID.Value) Then
                    counts.Add(l.DocTypeID.Value, New KeyValuePair(Of Integer, String)(If(l.Counter, 0),
                        If(l.CounterUpdatedAt.HasValue, l.CounterUpdatedAt.Value.ToString("yyyy-MM-dd HH:mm:ss") & " .: " & l.CounterUpdatedBy, Nothing)))
                End If
            Next
            Return counts
        End Function

        ''' <summary>
        ''' The next code "DocTypeCode Serie/Counter" of a document type in this series, which must
        ''' be active and in date with an AT code; update moves the counter on. Nothing on failure.
        ''' </summary>
        Friend Function NextCode(docTypeID As Integer, update As Boolean, ByRef codeNumber As Integer) As String
            If Not IsActive = True Or IsDeleted = True Or String.IsNullOrWhiteSpace(ATCode) Then Return Nothing
            Dim curDate = GetDate()
            If Not curDate.HasValue Then Return Nothing
            If BeginDate > curDate.Value Or EndDate < curDate.Value Then Return Nothing
            Dim line = GetLine(docTypeID)
            If line Is Nothing OrElse Not line.Counter.HasValue OrElse line.Counter < 1 OrElse String.IsNullOrWhiteSpace(line.DocTypeCode) Then Return Nothing
            codeNumber = line.Counter.Value
            If update Then
                line.Counter += 1
                line.CounterUpdatedAt = curDate
                line.CounterUpdatedBy = My.Forms.Principal.lblUser.Text.Trim()
                If Not line.Save("Counter", "CounterUpdatedAt", "CounterUpdatedBy") Then Return Nothing
            End If
            Return line.DocTypeCode & " " & Code & "/" & codeNumber
        End Function

        ''' <summary>"ATCode-number" of the series line of a document type; Nothing without an AT code.</summary>
        Friend Function BuildATCUD(docTypeID As Integer, codeNumber As Integer) As String
            Dim line = GetLine(docTypeID)
            If line Is Nothing OrElse String.IsNullOrWhiteSpace(line.ATCode) Then Return Nothing
            Return line.ATCode.Trim() & "-" & codeNumber
        End Function
    End Class
End Namespace
