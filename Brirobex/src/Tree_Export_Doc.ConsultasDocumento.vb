' Reads document header and line data from DOCUMENTO_CB and documento_ln for the export form, and
' funnels several line-update entry points into one routine. Each query is built as a literal SQL
' string with single quotes in the value doubled, then run through _modelContext.ExecuteScalar,
' which reports success through its IsExecuted flag. When a query fails, the method logs
' _modelContext.LastException and shows a warning box before returning a sentinel value, so
' callers get a value back rather than an exception. The four ActualizaLinhas wrappers differ only
' in which filter they pass on to ActualizaLinhas.
Partial Public Class Tree_Export_Doc
    Inherits System.Windows.Forms.Form

#Region "Funções Privadas"

    ''' <summary>
    ''' Returns Codigo_Auto for the header whose Codigo matches, or -1 when the query fails. Because
    ''' the function is declared As Long, the Return Nothing for a missing row reaches the caller as
    ''' 0, so 0 and -1 mark different failures.
    ''' </summary>
    Private Function GetDocumentoCbId(ByVal Codigo As String) As Long

        Dim IsExecuted As Boolean = False
        Dim ParameterList As Dictionary(Of SqlClient.SqlParameter, Object) = Nothing
        Dim xSql As String = ""

        ' Doubling single quotes keeps the value inside the literal, so a code such as AB'1 is
        ' sent as 'AB''1'.
        xSql = "SELECT Codigo_Auto FROM DOCUMENTO_CB where Codigo = '" & Replace(Codigo, "'", "''") & "'"

        Dim ObjResut As Object = Nothing
        ObjResut = _modelContext.ExecuteScalar(xSql, ParameterList, IsExecuted)

        If Not IsExecuted Then
            _modelContext.LogException(_modelContext.LastException)
            BrirobexComponents.MessageBox.Show("Erro ao ler ID de documento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return -1
        End If

        If IsNothing(ObjResut) Then
            BrirobexComponents.MessageBox.Show("Erro ao ler ID de documento (não encontrado)!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return Nothing
        End If

        Return ObjResut

    End Function

    ''' <summary>
    ''' True only when at least one header has this code. A failed query also gives False, so the
    ''' warning box is the only sign that separates an error from absence.
    ''' </summary>
    Private Function VerificaCodigoDocumento(ByVal CodDocumento As String) As Boolean

        Dim IsExecuted As Boolean = False
        Dim ParameterList As Dictionary(Of SqlClient.SqlParameter, Object) = Nothing
        Dim ResultObject As Object = Nothing
        Dim xSql As String = ""

        xSql = "SELECT COUNT(*) FROM DOCUMENTO_CB WHERE CODIGO = '" & Replace(CodDocumento, "'", "''") & "'"
        ResultObject = _modelContext.ExecuteScalar(xSql, ParameterList, IsExecuted)

        If Not IsExecuted Then
            _modelContext.LogException(_modelContext.LastException)
            BrirobexComponents.MessageBox.Show("Erro ao verificar existência de documento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End If

        ' ResultObject holds the COUNT(*) value, and this comparison relies on late-bound
        ' conversion of that object to a number.
        If ResultObject > 0 Then Return True Else Return False

    End Function

    ''' <summary>
    ''' Counts the lines of one document that are not flagged as exported to any of the included
    ''' target types, and returns -1 on failure. Types listed in excludeType are left out of the
    ''' check, so a line whose excluded flag is 1 can still be counted.
    ''' </summary>
    Private Function GetDocumentUnexportedLinesCount(ByVal code As String, Optional ByVal excludeType() As String = Nothing) As Integer

        Dim IsExecuted As Boolean = False
        Dim ParameterList As Dictionary(Of SqlClient.SqlParameter, Object) = Nothing
        Dim ResultObject As Object = Nothing
        Dim xSql As String = String.Empty

        Dim la As New List(Of String)
        Dim xWhe As String = String.Empty

        If IsNothing(excludeType) Then
            ' With no argument this gives a one-element array holding Nothing, so none of the
            ' Contains checks below match and all 21 types are checked.
            ReDim excludeType(0)
        End If

        ' Se não for passada exclusão de linhas lemos todas as linhas
        If Not excludeType.Contains("GRM") Then la.Add("GRM")
        If Not excludeType.Contains("GT") Then la.Add("GT")
        If Not excludeType.Contains("GTO") Then la.Add("GTO")
        If Not excludeType.Contains("OP") Then la.Add("OP")
        If Not excludeType.Contains("OPNC") Then la.Add("OPNC")
        If Not excludeType.Contains("OPM") Then la.Add("OPM")
        If Not excludeType.Contains("FT") Then la.Add("FT")
        If Not excludeType.Contains("ORC") Then la.Add("ORC")
        If Not excludeType.Contains("OPMT") Then la.Add("OPMT")
        If Not excludeType.Contains("NTD") Then la.Add("NTD")
        If Not excludeType.Contains("NTC") Then la.Add("NTC")
        If Not excludeType.Contains("VND") Then la.Add("VND")
        If Not excludeType.Contains("DEV") Then la.Add("DEV")
        If Not excludeType.Contains("ENC") Then la.Add("ENC")
        If Not excludeType.Contains("EMP") Then la.Add("EMP")
        If Not excludeType.Contains("NC") Then la.Add("NC")
        If Not excludeType.Contains("FT_FC") Then la.Add("FT_FC")
        If Not excludeType.Contains("GRM_FC") Then la.Add("GRM_FC")
        If Not excludeType.Contains("GT_FC") Then la.Add("GT_FC")
        If Not excludeType.Contains("GTO_FC") Then la.Add("GTO_FC")
        If Not excludeType.Contains("VND_FC") Then la.Add("VND_FC")

        ' Joins the column tests with AND, leaving none after the last one. For example,
        ' excludeType {"FT","GT"} leaves 19 types and gives dln.Export_GRM <> 1 AND dln.Export_GTO
        ' <> 1 AND ... AND dln.Export_VND_FC <> 1.
        Dim index As Integer = 0
        For Each sql As String In la
            xWhe = xWhe & "dln.Export_" & sql & " <> 1"
            index += 1
            If index < la.Count Then
                xWhe = xWhe & " AND "
            End If
        Next

        ' The filter on dcb.codigo drops lines with no matching header, so the outer join acts as
        ' an inner one here. Under SQL comparison rules a NULL flag fails its <> 1 test, so such a
        ' line is not counted.
        xSql = "SELECT COUNT(*) FROM documento_ln dln LEFT OUTER JOIN documento_cb dcb ON dln.codigo = dcb.codigo_auto WHERE dcb.codigo = '" & Replace(code, "'", "''") & "' AND " & xWhe

        ResultObject = _modelContext.ExecuteScalar(xSql, ParameterList, IsExecuted)

        If Not IsExecuted Then
            _modelContext.LogException(_modelContext.LastException)
            BrirobexComponents.MessageBox.Show("Erro contar número de linhas por exportar do documento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return -1
        End If

        If IsNothing(ResultObject) Then
            BrirobexComponents.MessageBox.Show("Erro contar número de linhas por exportar do documento - zero!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return -1
        End If

        Return ResultObject

    End Function

    ''' <summary>
    ''' Returns Cod_Cliente of the header with this code, or Nothing when the query fails or no row
    ''' matches. A warning is shown in both of those cases.
    ''' </summary>
    Private Function VerificaCodigoEntidade(ByVal CodDocumento As String) As String

        Dim IsExecuted As Boolean = False
        Dim ParameterList As Dictionary(Of SqlClient.SqlParameter, Object) = Nothing
        Dim ResultObject As Object = Nothing
        Dim xSql As String = ""

        xSql = "SELECT Cod_Cliente FROM DOCUMENTO_CB " &
                "WHERE CODIGO = '" & Replace(CodDocumento, "'", "''") & "'"
        ResultObject = _modelContext.ExecuteScalar(xSql, ParameterList, IsExecuted)

        If Not IsExecuted Then
            _modelContext.LogException(_modelContext.LastException)
            BrirobexComponents.MessageBox.Show("Erro ao ler código de entidade!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return Nothing
        End If

        If IsNothing(ResultObject) Then
            BrirobexComponents.MessageBox.Show("Erro ao ler código de entidade (não encontrado)!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return Nothing
        End If

        Return ResultObject

    End Function

#End Region

#Region "Funções para linhas"

    ''' <summary>
    ''' Each wrapper passes at most one filter to ActualizaLinhas and Nothing in the other filter
    ''' positions, and returns that call's result unchanged. This one passes no filter.
    ''' </summary>
    Private Function ActualizaLinhasTodas(ByVal TipoDoc As String, ByVal DocDestino As String) As Boolean
        Return ActualizaLinhas(TipoDoc, DocDestino, Nothing, Nothing, Nothing)
    End Function

    Private Function ActualizaLinhasCodDoc(ByVal TipoDoc As String, ByVal DocDestino As String, ByVal CodDoc As String) As Boolean
        Return ActualizaLinhas(TipoDoc, DocDestino, CodDoc, Nothing, Nothing)
    End Function

    Private Function ActualizaLinhasCodCliente(ByVal TipoDoc As String, ByVal DocDestino As String, ByVal CodCliente As String) As Boolean
        Return ActualizaLinhas(TipoDoc, DocDestino, Nothing, CodCliente, Nothing)
    End Function

    Private Function ActualizaLinhasNomeCliente(ByVal TipoDoc As String, ByVal DocDestino As String, ByVal NomeCliente As String) As Boolean
        Return ActualizaLinhas(TipoDoc, DocDestino, Nothing, Nothing, NomeCliente)
    End Function

#End Region

End Class
