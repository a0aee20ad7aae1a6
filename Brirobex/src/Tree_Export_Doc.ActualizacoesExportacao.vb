' Runs the database steps of exporting documents of one type (_tpDocOrigem) into another
' (_tpDocDestino). These steps mark exported lines and headers, link the source and destination
' codes, stamp barcodes, store the type counter and set the ready flags. Each method builds its
' SQL by string concatenation and runs it through _modelContext. On failure it logs LastException,
' shows a message box and returns False (or an empty string or zero), so the caller can stop the
' export. Set_Exportacao_Curso_True begins a transaction and sets CONFIGURACOES.EXPORTCURSO to
' '1'. That transaction is only committed or rolled back by Set_Exportacao_Curso_False, so the two
' must be called as a pair around the other updates. Column names come from
' GetExportFieldByDocumentType and GetCodeFieldByDocumentType, keyed on the source or destination
' type.
Imports BrirobexComponents.ThreadSafeObjects
Imports BrirobexComponents
Imports BrirobexComponents.ComponentsThread
Imports Brirobex.Objects
Imports Brirobex.Helpers.Extensions
Imports Brirobex.Model

Partial Public Class Tree_Export_Doc
  Inherits System.Windows.Forms.Form

#Region "Fields"
#End Region

#Region "Methods"

#Region "Boolean"

  ''' <summary>
  ''' Sets the destination type's export column to '1' on the chosen DOCUMENTO_LN rows. It then
  ''' hands over to Verifica_Documentos_Exportados_Completos, so that headers whose lines are now
  ''' all flagged get flagged too. Linhas is placed inside IN ( ) unchanged, so it must already be a
  ''' comma-separated list of numeric Codigo_Auto values, such as "12,15,20". An empty Linhas gives
  ''' "IN ()", which the server rejects, and the method returns False after message #2.
  ''' </summary>
  Private Function Marcar_Linhas_Exportadas_Agrupadas(ByVal NewCodDocumento As String,
                                                      ByVal Linhas As String) As Boolean
    ' An empty name means the destination type has no export column; stopping here avoids running
    ' "SET  = '1'", which has no column.
    Dim fieldToBeChanged As String = GetExportFieldByDocumentType(_tpDocDestino)
    If (fieldToBeChanged = String.Empty) Then
      MessageBox.Show("Erro ao marcar linhas do documento como exportadas #1!",
                      Application.ProductName,
                      MessageBoxButtons.OK,
                      MessageBoxIcon.Exclamation)
      Return False
    End If

    Dim oSQLParameters As Dictionary(Of SqlClient.SqlParameter, Object) = Nothing
    Dim success As Boolean = False
    Dim strSQL As String = "UPDATE DOCUMENTO_LN SET " & fieldToBeChanged & " = '1' WHERE CODIGO_AUTO IN (" & Linhas & ")"

    ' The outcome is read from success after the call rather than from an exception, which is the
    ' pattern every method in this class follows.
    _modelContext.ExecuteNonQuery(strSQL, oSQLParameters, success)

    If Not success Then
      _modelContext.LogException(_modelContext.LastException)
      MessageBox.Show("Erro ao marcar linhas do documento como exportadas #2!",
                      Application.ProductName,
                      MessageBoxButtons.OK,
                      MessageBoxIcon.Exclamation)
      Return False
    End If

    ' The header check runs only after the line update has succeeded. If the check fails, this
    ' method returns False even though the lines were already written in this statement.
    If Not Verifica_Documentos_Exportados_Completos() Then Return False

    Return True
  End Function

  ''' <summary>
  ''' Each key of _dataToExport is a header CODIGO. For each one, the method finds the header's
  ''' Codigo_Auto, counts all its lines and counts the lines whose export column is '1'. When the
  ''' two counts match, it sets the same column on the header. An empty _dataToExport returns True
  ''' with no queries. The first failure stops the loop and returns False, and headers handled
  ''' earlier in the loop stay updated. For example, 5 lines with 5 flagged marks the header; 5
  ''' lines with 3 flagged leaves it unchanged and is not an error.
  ''' </summary>
  Private Function Verifica_Documentos_Exportados_Completos() As Boolean
    Dim fieldToBeChanged As String = GetExportFieldByDocumentType(_tpDocDestino)
    If (fieldToBeChanged = String.Empty) Then
      MessageBox.Show("Erro ao marcar documento como exportado #1!",
                      Application.ProductName,
                      MessageBoxButtons.OK,
                      MessageBoxIcon.Exclamation)
      Return False
    End If

    Dim oSQLParameters As Dictionary(Of SqlClient.SqlParameter, Object) = Nothing
    Dim success As Boolean = False

    Dim codigoAutoCb As Object = Nothing
    Dim numLinhas As Object = Nothing
    Dim numLinhasExp As Object = Nothing

    For Each key As String In _dataToExport.Keys

      ' The key is quoted as a text literal, so it is escaped first. The result is the header's
      ' identity, which its lines carry in their Codigo column.
      Dim strSQL As String = "SELECT Codigo_Auto FROM Documento_Cb WHERE CODIGO = '" & EscapeSqlLiteral(key) & "'"
      codigoAutoCb = _modelContext.ExecuteScalar(strSQL, oSQLParameters, success)
      If Not success Then
        _modelContext.LogException(_modelContext.LastException)
        MessageBox.Show("Erro ao marcar documento como exportado #2!",
                        Application.ProductName,
                        MessageBoxButtons.OK,
                        MessageBoxIcon.Exclamation)
        Return False
      End If

      ' A key with no matching header is treated as an error (#3) rather than skipped, so one
      ' missing document aborts the remaining keys.
      If IsNothing(codigoAutoCb) Then
        MessageBox.Show("Erro ao marcar documento como exportado #3!",
                        Application.ProductName,
                        MessageBoxButtons.OK,
                        MessageBoxIcon.Exclamation)
        Return False
      End If

      ' Documento_Ln.Codigo holds the header's Codigo_Auto, not the header's CODIGO, which is why
      ' the value looked up above is used here.
      strSQL = "SELECT COUNT(*) FROM Documento_Ln WHERE Codigo = '" & codigoAutoCb.ToString() & "'"
      numLinhas = _modelContext.ExecuteScalar(strSQL, oSQLParameters, success)
      If Not success Then
        _modelContext.LogException(_modelContext.LastException)
        MessageBox.Show("Erro ao marcar documento como exportado #4!",
                        Application.ProductName,
                        MessageBoxButtons.OK,
                        MessageBoxIcon.Exclamation)
        Return False
      End If

      If IsNothing(numLinhas) Then
        MessageBox.Show("Erro ao marcar documento como exportado #5!",
                        Application.ProductName,
                        MessageBoxButtons.OK,
                        MessageBoxIcon.Exclamation)
        Return False
      End If

      ' Same count, restricted to lines already carrying '1' in the destination type's export
      ' column.
      strSQL = "SELECT COUNT(*) FROM Documento_Ln WHERE Codigo = '" & codigoAutoCb.ToString() & "' AND " & fieldToBeChanged & " = '1'"
      numLinhasExp = _modelContext.ExecuteScalar(strSQL, oSQLParameters, success)
      If Not success Then
        _modelContext.LogException(_modelContext.LastException)
        MessageBox.Show("Erro ao marcar documento como exportado #6!",
                        Application.ProductName,
                        MessageBoxButtons.OK,
                        MessageBoxIcon.Exclamation)
        Return False
      End If

      If IsNothing(numLinhasExp) Then
        MessageBox.Show("Erro ao marcar documento como exportado #7!",
                        Application.ProductName,
                        MessageBoxButtons.OK,
                        MessageBoxIcon.Exclamation)
        Return False
      End If

      ' Both counts are Objects, so this compares their values at run time. A header with no lines
      ' gives 0 = 0 and is therefore marked as exported.
      If numLinhas = numLinhasExp Then
        strSQL = "UPDATE Documento_Cb SET " & fieldToBeChanged & " = '1' WHERE Codigo_Auto = '" & codigoAutoCb.ToString() & "'"
        _modelContext.ExecuteNonQuery(strSQL, oSQLParameters, success)
        If Not success Then
          _modelContext.LogException(_modelContext.LastException)
          MessageBox.Show("Erro ao marcar documento como exportado #8!",
                          Application.ProductName,
                          MessageBoxButtons.OK,
                          MessageBoxIcon.Exclamation)
          Return False
        End If
      End If
    Next

    Return True
  End Function

  ''' <summary>
  ''' Folds the old document's Requisicao and Observacoes into the header whose Codigo is NewDoc,
  ''' with the rules given below. For example, Requisicao "A1" on NewDoc and "B2" on OldDoc becomes
  ''' "A1, B2". A NewDoc with no header row updates nothing and still returns True.
  ''' </summary>
  Private Function Actualiza_Requisicao_Observacoes(ByVal OldDoc As String,
                                                    ByVal NewDoc As String) As Boolean
    Dim oSQLParameters As Dictionary(Of SqlClient.SqlParameter, Object) = Nothing
    Dim success As Boolean = False
    ' The old document's Requisicao is appended after ", " and cut to 100 characters. Its
    ' Observacoes are appended after ". " and cut to 500. A NULL on either side, or an OldDoc
    ' with no row, keeps whichever value is present. More
    ' than one row for OldDoc makes the subquery fail.
    Dim strSql As String = "UPDATE DOCUMENTO_CB SET Requisicao = LEFT(COALESCE(Requisicao + ', ' + (SELECT Requisicao from Documento_Cb WHERE Codigo = '" & EscapeSqlLiteral(OldDoc) & "'), Requisicao, (SELECT Requisicao from Documento_Cb WHERE Codigo = '" & EscapeSqlLiteral(OldDoc) & "')), 100), Observacoes = LEFT(COALESCE(Observacoes + '. ' + (SELECT Observacoes FROM Documento_Cb WHERE Codigo = '" & EscapeSqlLiteral(OldDoc) & "'), Observacoes, (SELECT Observacoes FROM Documento_Cb WHERE Codigo = '" & EscapeSqlLiteral(OldDoc) & "')), 500) WHERE Codigo = '" & EscapeSqlLiteral(NewDoc) & "'"

    _modelContext.ExecuteNonQuery(strSql, oSQLParameters, success)

    If Not success Then
      _modelContext.LogException(_modelContext.LastException)
      MessageBox.Show("Erro atualizar requisição / observações de documentos!",
                      Application.ProductName,
                      MessageBoxButtons.OK,
                      MessageBoxIcon.Exclamation)
      Return False
    End If

    Return True
  End Function

  ''' <summary>
  ''' Sets EMITIR to 1 on the header with this Codigo. The EMITIR &lt;&gt; 1 filter skips rows
  ''' already at 1, and under SQL comparison rules it also skips rows where EMITIR is NULL. Matching
  ''' no row is not an error, so the method returns True in that case.
  ''' </summary>
  Private Function Marcar_Documentos_Emitidos(ByVal Codigo As String) As Boolean

    Dim oSQLParameters As Dictionary(Of SqlClient.SqlParameter, Object) = Nothing
    Dim success As Boolean = False
    Dim strSql As String = "UPDATE DOCUMENTO_CB SET EMITIR = 1 WHERE EMITIR <> 1 AND CODIGO = '" & EscapeSqlLiteral(Codigo) & "'"

    _modelContext.ExecuteNonQuery(strSql, oSQLParameters, success)

    If Not success Then
      _modelContext.LogException(_modelContext.LastException)
      MessageBox.Show("Erro ao marcar documentos emitidos!",
                      Application.ProductName,
                      MessageBoxButtons.OK,
                      MessageBoxIcon.Exclamation)
      Return False
    End If

    Return True
  End Function

  ''' <summary>
  ''' Marks one header, chosen by its Codigo_Auto, as Pronto '1' and clears Executing to '0'. A
  ''' value matching no row still returns True.
  ''' </summary>
  Private Function Ordem_Set_Pronta(ByVal CodigoAuto As String) As Boolean

    Dim oSQLParameters As Dictionary(Of SqlClient.SqlParameter, Object) = Nothing
    Dim success As Boolean = False
    Dim strSql As String = "UPDATE DOCUMENTO_CB SET Pronto = '1', Executing = '0' WHERE Codigo_Auto = '" & EscapeSqlLiteral(CodigoAuto) & "'"

    _modelContext.ExecuteNonQuery(strSql, oSQLParameters, success)

    If Not success Then
      _modelContext.LogException(_modelContext.LastException)
      MessageBox.Show("Erro ao marcar documento pronto!",
                      Application.ProductName,
                      MessageBoxButtons.OK,
                      MessageBoxIcon.Exclamation)
      Return False
    End If

    Return True
  End Function

  ''' <summary>
  ''' CodOP is a header's Codigo_Auto, matched against DOCUMENTO_LN.Codigo. The method marks that
  ''' header's lines ready, then the rows of the three work tables whose CodLinhaDocumento points at
  ''' those lines. Each work-table update selects the lines again by Codigo rather than by the new
  ''' flag, so the order matters only for stopping. A failure returns False at once and leaves the
  ''' tables already updated as they are.
  ''' </summary>
  Private Function Set_All_Linhas_Prontas(ByVal CodOP As String) As Boolean
    Dim success As Boolean = False
    Dim oSQLParameters As Dictionary(Of SqlClient.SqlParameter, Object) = Nothing

    Dim strSql As String = "UPDATE DOCUMENTO_LN SET Pronto = '1', Executing = '0' WHERE Codigo = '" & EscapeSqlLiteral(CodOP) & "'"
    _modelContext.ExecuteNonQuery(strSql, oSQLParameters, success)
    If Not success Then
      _modelContext.LogException(_modelContext.LastException)
      MessageBox.Show("Erro ao marcar linhas de documento prontas!",
                      Application.ProductName,
                      MessageBoxButtons.OK,
                      MessageBoxIcon.Exclamation)
      Return False
    End If

    ' The subquery returns the Codigo_Auto of every line of the header, the key the work rows use
    ' in CodLinhaDocumento.
    strSql = "UPDATE DOCUMENTO_WORK_LN SET Pronto = '1', Executing = '0' WHERE CodLinhaDocumento IN (SELECT Codigo_Auto FROM DOCUMENTO_LN WHERE Codigo = '" & EscapeSqlLiteral(CodOP) & "')"
    _modelContext.ExecuteNonQuery(strSql, oSQLParameters, success)
    If Not success Then
      _modelContext.LogException(_modelContext.LastException)
      MessageBox.Show("Erro ao marcar linhas de documento prontas!",
                      Application.ProductName,
                      MessageBoxButtons.OK,
                      MessageBoxIcon.Exclamation)
      Return False
    End If

    ' Same update for the second work table, selected through the same line ids.
    strSql = "UPDATE DOCUMENTO_WORK_LN_2 SET Pronto = '1', Executing = '0' WHERE CodLinhaDocumento IN (SELECT Codigo_Auto FROM DOCUMENTO_LN WHERE Codigo = '" & EscapeSqlLiteral(CodOP) & "')"
    _modelContext.ExecuteNonQuery(strSql, oSQLParameters, success)
    If Not success Then
      _modelContext.LogException(_modelContext.LastException)
      MessageBox.Show("Erro ao marcar linhas de documento prontas!",
                      Application.ProductName,
                      MessageBoxButtons.OK,
                      MessageBoxIcon.Exclamation)
      Return False
    End If

    ' Same update for the third work table; only after all four succeed does the method return
    ' True.
    strSql = "UPDATE DOCUMENTO_WORK_LN_3 SET Pronto = '1', Executing = '0' WHERE CodLinhaDocumento IN (SELECT Codigo_Auto FROM DOCUMENTO_LN WHERE Codigo = '" & EscapeSqlLiteral(CodOP) & "')"
    _modelContext.ExecuteNonQuery(strSql, oSQLParameters, success)
    If Not success Then
      _modelContext.LogException(_modelContext.LastException)
      MessageBox.Show("Erro ao marcar linhas de documento prontas!",
                      Application.ProductName,
                      MessageBoxButtons.OK,
                      MessageBoxIcon.Exclamation)
      Return False
    End If

    Return True
  End Function

  ''' <summary>
  ''' Writes the barcode "*O-" + code + "*" to the header whose Codigo_Auto equals
  ''' IDENT_CURRENT('Documento_Cb'). For example, NewCodDocumento "OP 12" gives "*O-OP 12*".
  ''' IDENT_CURRENT returns the last identity generated for that table in any session or scope. So
  ''' this must run right after the new header is inserted; an insert by anyone in between would
  ''' receive the barcode instead.
  ''' </summary>
  Private Function Actualiza_CodBarras_Documento(ByVal NewCodDocumento As String) As Boolean
    Dim oSQLParameters As Dictionary(Of SqlClient.SqlParameter, Object) = Nothing
    Dim success As Boolean = False
    Dim strSql As String = "UPDATE Documento_Cb SET CBarras = '*O-" & EscapeSqlLiteral(NewCodDocumento) & "*' WHERE Codigo_Auto = (SELECT IDENT_CURRENT ('Documento_Cb'))"

    _modelContext.ExecuteNonQuery(strSql, oSQLParameters, success)

    If Not success Then
      _modelContext.LogException(_modelContext.LastException)
      MessageBox.Show("Erro ao actualizar código de barras do documento!",
                      Application.ProductName,
                      MessageBoxButtons.OK,
                      MessageBoxIcon.Exclamation)
      Return False
    End If
    Return True
  End Function

  ''' <summary>
  ''' Gives every line of header DestinationId a barcode built from that line's own Codigo_Auto. For
  ''' example, the line with Codigo_Auto 345 gets "*L-345*". DestinationId is a Long, so it is
  ''' concatenated as a bare number without quotes.
  ''' </summary>
  Private Function Actualiza_CodBarras_Linha(ByVal DestinationId As Long) As Boolean
    Dim oSQLParameters As Dictionary(Of SqlClient.SqlParameter, Object) = Nothing
    Dim success As Boolean = False
    Dim strSql As String = "UPDATE Documento_Ln SET CBarras = '*L-' + (SELECT CAST(Codigo_Auto AS VARCHAR)) + '*' WHERE CODIGO = " & DestinationId

    _modelContext.ExecuteNonQuery(strSql, oSQLParameters, success)

    If Not success Then
      _modelContext.LogException(_modelContext.LastException)
      MessageBox.Show("Erro ao actualizar código de barras do documento!",
                      Application.ProductName,
                      MessageBoxButtons.OK,
                      MessageBoxIcon.Exclamation)
      Return False
    End If
    Return True
  End Function

  ''' <summary>
  ''' For the destination types listed below, the method returns True without writing anything. For
  ''' any other type, it stores _contadorDocumento in TIPOS_DOCUMENTOS.CONTADOR, the column
  ''' GetContadorDocumento reads, so the value must already be set before this call.
  ''' </summary>
  Private Function Actualiza_Contador_Documento() As Boolean
    Select Case _tpDocDestino
      Case "1", "7", "8", "9", "10", "11", "12", "13", "15", "19", "33", "34"
        Return True
      Case Else
        Dim oSQLParameters As Dictionary(Of SqlClient.SqlParameter, Object) = Nothing
        Dim success As Boolean = False
        ' _contadorDocumento is written as a quoted text literal. _tpDocDestino is also quoted and
        ' matched against CODIGO, the key GetAbrvDocumento and GetContadorDocumento use.
        Dim strSql As String = "UPDATE TIPOS_DOCUMENTOS SET CONTADOR = '" & EscapeSqlLiteral(_contadorDocumento) & "' WHERE CODIGO = '" & _tpDocDestino & "'"

        _modelContext.ExecuteNonQuery(strSql, oSQLParameters, success)

        If Not success Then
          _modelContext.LogException(_modelContext.LastException)
          MessageBox.Show("Erro ao actualizar contador do documento!",
                          Application.ProductName,
                          MessageBoxButtons.OK,
                          MessageBoxIcon.Exclamation)
          Return False
        End If
    End Select

        ' Reached by the listed types directly and by the other types after a successful update.
        Return True
  End Function

  ''' <summary>
  ''' Writes the destination document's code into the destination type's code column on the chosen
  ''' lines. Linhas follows the same rule as in Marcar_Linhas_Exportadas_Agrupadas: a
  ''' comma-separated list of numeric ids placed inside IN ( ). An empty list makes the statement
  ''' fail and returns False (#2).
  ''' </summary>
  Private Function Actualiza_CodDestino(ByVal CodDocumentoDest As String,
                                        ByVal Linhas As String) As Boolean
    Dim fieldToBeChanged As String = GetCodeFieldByDocumentType(_tpDocDestino)
    If (fieldToBeChanged = String.Empty) Then
      MessageBox.Show("Erro ao actualizar codigo de documento exportado #1!",
                      Application.ProductName,
                      MessageBoxButtons.OK,
                      MessageBoxIcon.Exclamation)
      Return False
    End If

    Dim oSQLParameters As Dictionary(Of SqlClient.SqlParameter, Object) = Nothing
    Dim success As Boolean = False
    Dim strSQL As String = "UPDATE DOCUMENTO_LN SET " & fieldToBeChanged & " = '" & EscapeSqlLiteral(CodDocumentoDest) & "' WHERE Codigo_Auto IN (" & Linhas & ")"

    _modelContext.ExecuteNonQuery(strSQL, oSQLParameters, success)

    If Not success Then
      _modelContext.LogException(_modelContext.LastException)
      MessageBox.Show("Erro ao actualizar codigo de documento exportado #2!",
                      Application.ProductName,
                      MessageBoxButtons.OK,
                      MessageBoxIcon.Exclamation)
      Return False
    End If

    Return True
  End Function

  ''' <summary>
  ''' Links a source header and a destination header in both directions, capping each column at 100
  ''' characters. The destination header (Codigo = CodDoc) gets CodDocumentos appended to the source
  ''' type's code column. The source header gets ", " + CodDoc appended to the destination type's
  ''' code column. The source header is found by removing every ", " from CodDocumentos, so
  ''' CodDocumentos is expected in the form ", FT 5". Both columns are then stripped of a leading ",
  ''' ", which appears when the column started out NULL or empty.
  ''' </summary>
  Private Function Actualiza_CodOrigem_Agrupado(ByVal CodDocumentos As String,
                                                ByVal CodDoc As String) As Boolean
    Dim fieldToBeChangedBySource As String = GetCodeFieldByDocumentType(_tpDocOrigem)
    If (fieldToBeChangedBySource = String.Empty) Then
      MessageBox.Show("Erro ao actualizar codigo de documento (agrupado) #1!",
                      Application.ProductName,
                      MessageBoxButtons.OK,
                      MessageBoxIcon.Exclamation)
      Return False
    End If

    Dim fieldToBeChangedByDestination As String = GetCodeFieldByDocumentType(_tpDocDestino)
    If (fieldToBeChangedByDestination = String.Empty) Then
      MessageBox.Show("Erro ao actualizar codigo de documento (agrupado) #2!",
                      Application.ProductName,
                      MessageBoxButtons.OK,
                      MessageBoxIcon.Exclamation)
      Return False
    End If

    Dim oSQLParameters As Dictionary(Of SqlClient.SqlParameter, Object) = Nothing
    Dim success As Boolean = False
    Dim strSQL As String = String.Empty

    ' ISNULL turns a NULL column into '' so the append does not yield NULL. For example, NULL + ",
    ' FT 5" becomes ", FT 5", which the last step turns into "FT 5".
    strSQL = "UPDATE DOCUMENTO_CB SET " & fieldToBeChangedBySource & " = LEFT(ISNULL(" & fieldToBeChangedBySource & ",'') + '" & EscapeSqlLiteral(CodDocumentos) & "', 100) WHERE Codigo = '" & EscapeSqlLiteral(CodDoc) & "'"

    _modelContext.ExecuteNonQuery(strSQL, oSQLParameters, success)
    If Not success Then
      _modelContext.LogException(_modelContext.LastException())
      MessageBox.Show("Erro ao actualizar codigo de documento (agrupado) #3!",
                      Application.ProductName,
                      MessageBoxButtons.OK,
                      MessageBoxIcon.Exclamation)
      Return False
    End If

    ' Replace removes every ", " in CodDocumentos, not only the leading one, to get the source
    ' header's Codigo.
    strSQL = "UPDATE DOCUMENTO_CB SET " & fieldToBeChangedByDestination & " = LEFT(ISNULL(" & fieldToBeChangedByDestination & ",'') + ', " & EscapeSqlLiteral(CodDoc) & "', 100) WHERE Codigo = '" & EscapeSqlLiteral(CodDocumentos.Replace(", ", "")) & "'"

    _modelContext.ExecuteNonQuery(strSQL, oSQLParameters, success)
    If Not success Then
      _modelContext.LogException(_modelContext.LastException())
      MessageBox.Show("Erro ao actualizar codigo de documento (agrupado) #4!",
                      Application.ProductName,
                      MessageBoxButtons.OK,
                      MessageBoxIcon.Exclamation)
      Return False
    End If

    'Reparar strings
    strSQL = "IF SUBSTRing((SELECT " & fieldToBeChangedByDestination & " FROM DOCUMENTO_CB WHERE CODIGO = '" & EscapeSqlLiteral(CodDocumentos.Replace(", ", "")) & "'),0,3) = ', ' " _
               & "UPDATE  DOCUMENTO_CB SET " & fieldToBeChangedByDestination & " = LEFT(SUBSTRing(" & fieldToBeChangedByDestination &
             ",3,LEN(" & fieldToBeChangedByDestination & ")), 100) WHERE CODIGO = '" & EscapeSqlLiteral(CodDocumentos.Replace(", ", "")) & "'"
    ' SUBSTRING(x, 0, 3) starts before the first character and so yields only the first two, for
    ' example ", " from ", OP 7". SUBSTRING(x, 3, LEN(x)) then keeps everything from the third
    ' character, turning ", OP 7" into "OP 7".
    _modelContext.ExecuteNonQuery(strSQL, oSQLParameters, success)
    If Not success Then
      _modelContext.LogException(_modelContext.LastException)
      MessageBox.Show("Erro ao actualizar codigo de documento (agrupado) #5!",
                      Application.ProductName,
                      MessageBoxButtons.OK,
                      MessageBoxIcon.Exclamation)
      Return False
    End If

    ' Same repair on the destination header's source-type column, whose appended CodDocumentos
    ' begins with ", " when the column was empty before.
    strSQL = "IF SUBSTRing((SELECT " & fieldToBeChangedBySource & " FROM DOCUMENTO_CB WHERE CODIGO = '" & EscapeSqlLiteral(CodDoc) & "'),0,3) = ', ' " _
             & "UPDATE  DOCUMENTO_CB SET " & fieldToBeChangedBySource & " = LEFT(SUBSTRing(" & fieldToBeChangedBySource &
           ",3,LEN(" & fieldToBeChangedBySource & ")), 100) WHERE CODIGO = '" & EscapeSqlLiteral(CodDoc) & "'"
    _modelContext.ExecuteNonQuery(strSQL, oSQLParameters, success)
    If Not success Then
      _modelContext.LogException(_modelContext.LastException)
      MessageBox.Show("Erro ao actualizar codigo de documento (agrupado) #5!",
                      Application.ProductName,
                      MessageBoxButtons.OK,
                      MessageBoxIcon.Exclamation)
      Return False
    End If

    Return True
  End Function

  ''' <summary>
  ''' Refuses to start when a transaction is already open, then begins one that stays open on
  ''' success. It calls VerificaExportacaoCurso repeatedly, with no wait between calls, for as long
  ''' as it returns True. The 10000th call ends the attempt with a rollback and a retry message,
  ''' even if that call returned False. It then sets EXPORTCURSO to '1'. Every failure path rolls
  ''' back before returning False. The transaction is closed only by Set_Exportacao_Curso_False.
  ''' </summary>
  Private Function Set_Exportacao_Curso_True() As Boolean

    If _modelContext.IsInTransaction Then Return False

    If Not _modelContext.BeginTransaction Then
      _modelContext.LogException(_modelContext.LastException)
      MessageBox.Show("Erro ao iniciar transação!",
                      Application.ProductName,
                      MessageBoxButtons.OK,
                      MessageBoxIcon.Exclamation)
      Return False
    End If

    Dim repeat As Boolean = True
    Dim rptCount As Integer = 0
    Do While (repeat)
      rptCount += 1
      repeat = VerificaExportacaoCurso()
      ' The count is checked after the call, so when rptCount reaches 10000 the result of that
      ' call is discarded.
      If rptCount = 10000 Then
        If Not _modelContext.RollbackTransaction Then
          _modelContext.LogException(_modelContext.LastException)
          MessageBox.Show("Erro ao anular transação #1 (marcar exportação)!",
                          Application.ProductName,
                          MessageBoxButtons.OK,
                          MessageBoxIcon.Exclamation)
        End If
        MessageBox.Show("De momento não é possivel exportar o documento. Por favor tente de novo dentro de alguns segundos.",
                        Application.ProductName,
                        MessageBoxButtons.OK,
                        MessageBoxIcon.Information)
        Return False
      End If
    Loop

    Dim oSQLParameters As Dictionary(Of SqlClient.SqlParameter, Object) = Nothing
    Dim success As Boolean = False
    Dim affectedRecords As Object = Nothing
    Dim strSQL As String = "UPDATE CONFIGURACOES SET EXPORTCURSO = '1'"

    ' ExecuteNonQuery's return value is kept as an Object and compared with 1 below at run time.
    affectedRecords = _modelContext.ExecuteNonQuery(strSQL, oSQLParameters, success)

    If Not success Then
      _modelContext.LogException(_modelContext.LastException)
      If Not _modelContext.RollbackTransaction Then
        _modelContext.LogException(_modelContext.LastException)
        MessageBox.Show("Erro ao anular transação #2 (marcar exportação)!",
                        Application.ProductName,
                        MessageBoxButtons.OK,
                        MessageBoxIcon.Exclamation)
      End If
      MessageBox.Show("Erro ao marcar exportação em curso!",
                      Application.ProductName,
                      MessageBoxButtons.OK,
                      MessageBoxIcon.Exclamation)
      Return False
    End If

    ' Exactly one row must change. An empty CONFIGURACOES table (0 rows) or a table with several
    ' rows both roll back and fail.
    If affectedRecords <> 1 Then
      If Not _modelContext.RollbackTransaction Then
        _modelContext.LogException(_modelContext.LastException)
        MessageBox.Show("Erro ao anular transação #3 (marcar exportação)!",
                        Application.ProductName,
                        MessageBoxButtons.OK,
                        MessageBoxIcon.Exclamation)
      End If
      MessageBox.Show("Erro ao marcar exportação em curso!",
                      Application.ProductName,
                      MessageBoxButtons.OK,
                      MessageBoxIcon.Exclamation)
      Return False
    End If

    Return True
  End Function

  ''' <summary>
  ''' success is the outcome of the export steps run since Set_Exportacao_Curso_True. When no
  ''' transaction is open, the method returns False without touching anything. When success is
  ''' False, the transaction is only rolled back and no '0' update runs here. Otherwise, the method
  ''' sets EXPORTCURSO to '0', requires exactly one affected row and commits. It rolls back on any
  ''' failure along that path.
  ''' </summary>
  Private Function Set_Exportacao_Curso_False(ByVal success As Boolean) As Boolean

    If Not _modelContext.IsInTransaction Then Return False

    If Not success Then
      If Not _modelContext.RollbackTransaction Then
        _modelContext.LogException(_modelContext.LastException)
        MessageBox.Show("Erro ao anular transação #1 (desmarcar exportação)!",
                        Application.ProductName,
                        MessageBoxButtons.OK,
                        MessageBoxIcon.Exclamation)
      End If
      Return False
    End If

    Dim oSQLParameters As Dictionary(Of SqlClient.SqlParameter, Object) = Nothing
    Dim affectedRecords As Object = Nothing
    Dim retValue As Boolean = False
    Dim strSQL As String = "UPDATE CONFIGURACOES SET EXPORTCURSO = '0'"

    ' retValue receives the outcome of this statement because the name success is already taken by
    ' the parameter.
    affectedRecords = _modelContext.ExecuteNonQuery(strSQL, oSQLParameters, retValue)

    If Not retValue Then
      _modelContext.LogException(_modelContext.LastException)
      If Not _modelContext.RollbackTransaction Then
        _modelContext.LogException(_modelContext.LastException)
        MessageBox.Show("Erro ao anular transação #2 (desmarcar exportação)!",
                        Application.ProductName,
                        MessageBoxButtons.OK,
                        MessageBoxIcon.Exclamation)
      End If
      MessageBox.Show("Erro ao desmarcar exportação em curso!",
                      Application.ProductName,
                      MessageBoxButtons.OK,
                      MessageBoxIcon.Exclamation)
      Return False
    End If

    If affectedRecords <> 1 Then
      If Not _modelContext.RollbackTransaction Then
        _modelContext.LogException(_modelContext.LastException)
        MessageBox.Show("Erro ao anular transação #3 (desmarcar exportação)!",
                        Application.ProductName,
                        MessageBoxButtons.OK,
                        MessageBoxIcon.Exclamation)
      End If
      MessageBox.Show("Erro ao desmarcar exportação em curso!",
                      Application.ProductName,
                      MessageBoxButtons.OK,
                      MessageBoxIcon.Exclamation)
      Return False
    End If

    ' The commit is the last step, so the flag reset and all updates made since the transaction
    ' began are submitted together. A failed commit still attempts a rollback.
    If Not _modelContext.CommitTransaction Then
      _modelContext.LogException(_modelContext.LastException)
      If Not _modelContext.RollbackTransaction Then
        _modelContext.LogException(_modelContext.LastException)
        MessageBox.Show("Erro ao anular transação #4 (desmarcar exportação)!",
                        Application.ProductName,
                        MessageBoxButtons.OK,
                        MessageBoxIcon.Exclamation)
      End If
      MessageBox.Show("Erro ao submeter transação (desmarcar exportação)!",
                      Application.ProductName,
                      MessageBoxButtons.OK,
                      MessageBoxIcon.Exclamation)
      Return False
    End If
    Return True
  End Function

#End Region

#Region "String"

  ''' <summary>
  ''' Reads ABREVIATURA of the document type whose CODIGO is TipoDoc. A failed query returns
  ''' String.Empty after the message, so callers test for an empty result rather than catching an
  ''' error.
  ''' </summary>
  Private Function GetAbrvDocumento(ByVal TipoDoc As String) As String
    Dim oSQLParameters As Dictionary(Of SqlClient.SqlParameter, Object) = Nothing
    Dim success As Boolean = False
    Dim oValue As Object = Nothing
    Dim strSQL As String = "SELECT ABREVIATURA FROM TIPOS_DOCUMENTOS WHERE CODIGO = '" & EscapeSqlLiteral(TipoDoc) & "'"

    oValue = _modelContext.ExecuteScalar(strSQL, oSQLParameters, success)

    If Not success Then
      _modelContext.LogException(_modelContext.LastException)
      MessageBox.Show("Erro ao ler obter abreviatura de tipo de documento!",
                      Application.ProductName,
                      MessageBoxButtons.OK,
                      MessageBoxIcon.Exclamation)
      Return String.Empty
    End If

    Return CStr(oValue)
  End Function

  ''' <summary>
  ''' Same lookup as GetAbrvDocumento, but it reads the TMPABRV column; on a failed query it
  ''' likewise returns String.Empty.
  ''' </summary>
  Private Function GetAbrvDocumentoTMP(ByVal TipoDoc As String) As String
    Dim oSQLParameters As Dictionary(Of SqlClient.SqlParameter, Object) = Nothing
    Dim success As Boolean = False
    Dim oValue As Object = Nothing
    Dim strSQL As String = "SELECT TMPABRV FROM TIPOS_DOCUMENTOS WHERE CODIGO = '" & EscapeSqlLiteral(TipoDoc) & "'"

    oValue = _modelContext.ExecuteScalar(strSQL, oSQLParameters, success)

    If Not success Then
      _modelContext.LogException(_modelContext.LastException)
      MessageBox.Show("Erro ao ler obter abreviatura temporária de tipo de documento!",
                      Application.ProductName,
                      MessageBoxButtons.OK,
                      MessageBoxIcon.Exclamation)
      Return String.Empty
    End If

    Return CStr(oValue)
  End Function

  ''' <summary>
  ''' Doubles each single quote so a value can sit inside a '...' SQL literal; for example, O'B
  ''' becomes O''B. Nothing is returned unchanged, and VB's &amp; operator then concatenates it as
  ''' an empty string, giving ''.
  ''' </summary>
  Private Shared Function EscapeSqlLiteral(ByVal value As String) As String
    If value Is Nothing Then Return Nothing
    Return value.Replace("'", "''")
  End Function

#End Region

#Region "Long"

  ''' <summary>
  ''' Reads CONTADOR for the type and converts it with CLng, so a stored "42" returns 42. A failed
  ''' query returns 0 after the message, and Actualiza_Contador_Documento later writes the counter
  ''' back to the same column.
  ''' </summary>
  Private Function GetContadorDocumento(ByVal TipoDoc As String) As Long
    Dim oSQLParameters As Dictionary(Of SqlClient.SqlParameter, Object) = Nothing
    Dim success As Boolean = False
    Dim oValue As Object = Nothing
    Dim strSQL As String = "SELECT CONTADOR FROM TIPOS_DOCUMENTOS WHERE CODIGO = '" & EscapeSqlLiteral(TipoDoc) & "'"

    oValue = _modelContext.ExecuteScalar(strSQL, oSQLParameters, success)

    If Not success Then
      _modelContext.LogException(_modelContext.LastException)
      MessageBox.Show("Erro ao ler obter contador de tipo de documento!",
                      Application.ProductName,
                      MessageBoxButtons.OK,
                      MessageBoxIcon.Exclamation)
      Return 0
    End If

    Return CLng(oValue)
  End Function

#End Region

#End Region

End Class
