' Converts a simplified quote (OrcamentoSimplificado or OrcamentoOffline) into a simplified
' invoice by giving it a newly generated code, type and barcode, and also holds small helpers that
' load the configuration and company rows and round numbers. FS2FT drives the conversion. It calls
' FS2FTLoad to read the header, its work header and its lines and to get the next code, then calls
' FS2FTValidation to check that the header is still unissued. It repeats both calls inside a
' transaction on the shared _modelContext before writing anything. Every failure shows a warning
' and makes FS2FT return Nothing, and failures after the transaction begins also roll it back.
Imports Brirobex.Model

Partial Public Class DocumentosController

    ''' <summary>
    ''' Returns the new document code on success, or Nothing after any failed step. The first load
    ''' and validation run outside the transaction in preview mode, so most problems are reported
    ''' before a transaction is opened. The check that the generated code is not already taken runs
    ''' only in the second, transactional pass.
    ''' </summary>
    Private Function FS2FT(documentoCbId As Int64) As String

        Dim documentoCb As DocumentoCbTable = Nothing
        ' Keyed by string as GetLines returns it; only the values are used, when each line is
        ' relinked to the new code.
        Dim documentoLnList As New Dictionary(Of String, DocumentoLnTable)
        Dim documentoWorkCb As DocumentoWorkCbTable = Nothing

        Dim success As Boolean = False
        ' Filled through ByRef by FS2FTLoad, then written to the header's intNumero once every
        ' check has passed.
        Dim newCodeNumber As Integer = 0
        Dim newCode As String = Nothing

        Try

            ' load

            success = FS2FTLoad(documentoCbId, documentoCb, documentoLnList, documentoWorkCb, newCode, newCodeNumber)
            If Not success Then Return Nothing

            ' validate

            If Not FS2FTValidation(documentoCb, documentoLnList, documentoWorkCb, newCode, newCodeNumber, True) Then Return Nothing

        Catch ex As Exception
            ' A failure in the preview pass needs no rollback, because no transaction has been
            ' started yet.
            BrirobexComponents.MessageBox.Show("Erro Inesperado ao carregar / validar dados!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return Nothing
        End Try

        ' From here on, every failure exit rolls back the transaction before returning Nothing.
        If Not _modelContext.BeginTransaction() Then
            BrirobexComponents.MessageBox.Show("Erro ao iniciar transação!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return Nothing
        End If

        ' The load is repeated after the transaction starts, so the header, lines and new code
        ' used for the writes are read inside it. The validation that follows also includes the
        ' check that the code does not already exist.
        Try

            ' load

            success = success = FS2FTLoad(documentoCbId, documentoCb, documentoLnList, documentoWorkCb, newCode, newCodeNumber)
            If Not success Then
                Me._modelContext.RollbackTransaction()
                Return Nothing
            End If

            ' validate

            If Not FS2FTValidation(documentoCb, documentoLnList, documentoWorkCb, newCode, newCodeNumber, False) Then
                Me._modelContext.RollbackTransaction()
                Return Nothing
            End If

        Catch ex As Exception
            _modelContext.RollbackTransaction()
            BrirobexComponents.MessageBox.Show("Erro Inesperado, na transação, ao carregar / validar dados!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return Nothing
        End Try

        Try

            ' Writes go in this order: the work header, then every line, then the main header.
            ' Each Save names the field it changed, and a False result or an exception at any
            ' point rolls back the writes already made in the transaction.
            documentoWorkCb.CodDocumento = newCode
            If documentoWorkCb.Save("CodDocumento") = False Then
                _modelContext.RollbackTransaction()
                BrirobexComponents.MessageBox.Show("Erro ao gravar cabeçalho de trabalho do documento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return Nothing
            End If

            For Each documentoLn In documentoLnList.Values

                ' Each line's CodFT is pointed at the new code, so the lines stay linked to the
                ' converted document.
                documentoLn.CodFT = newCode
                If documentoLn.Save("CodFT") = False Then
                    _modelContext.RollbackTransaction()
                    BrirobexComponents.MessageBox.Show("Erro ao gravar linha do documento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Return Nothing
                End If

            Next

            documentoCb.Codigo = newCode
            documentoCb.intNumero = newCodeNumber
            ' The barcode wraps the code in asterisks with an O- prefix, so a code of ABC gives
            ' *O-ABC*.
            documentoCb.CBarras = "*O-" & newCode & "*"
            documentoCb.CodFT = newCode
            ' The converted invoice starts out unsettled.
            documentoCb.Liquidado = False
            ' Mirrors the type choice in FS2FTLoad, so the saved type matches the type the code
            ' was drawn for. OrcamentoSimplificado becomes FaturaSimplificada, and the only other
            ' accepted type, OrcamentoOffline, becomes FaturaSimplificadaOffline.
            documentoCb.Tipo_Doc = If(documentoCb.Tipo_Doc = DocumentoCbTable.TipoDocumento.OrcamentoSimplificado, DocumentoCbTable.TipoDocumento.FaturaSimplificada, DocumentoCbTable.TipoDocumento.FaturaSimplificadaOffline)

            If documentoCb.Save("Codigo", "intNumero", "CBarras", "CodFT", "Liquidado", "Tipo_Doc", "Serie") = False Then
                _modelContext.RollbackTransaction()
                BrirobexComponents.MessageBox.Show("Erro ao gravar cabeçalho do documento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return Nothing
            End If

        Catch ex As Exception
            _modelContext.RollbackTransaction()
            BrirobexComponents.MessageBox.Show("Erro Inesperado, na transação, ao gravar dados!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return Nothing
        End Try

        ' A failed commit is followed by an explicit rollback before the error is reported.
        If Not _modelContext.CommitTransaction() Then
            _modelContext.RollbackTransaction()
            BrirobexComponents.MessageBox.Show("Erro ao submeter transação!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return Nothing
        End If

        ' Codigo now holds newCode, so the caller receives the invoice's new code.
        Return documentoCb.Codigo

    End Function

    ''' <summary>
    ''' Fills the ByRef outputs in order (header, work header, lines, then number and code) and
    ''' returns False at the first missing piece after showing a warning. Outputs set before a
    ''' failure keep their values. The header is built from its id and refreshed on every call,
    ''' which is what lets FS2FT call this twice.
    ''' </summary>
    Private Function FS2FTLoad(documentoCbId As Int64, ByRef documentoCb As DocumentoCbTable, ByRef documentoLnList As Dictionary(Of String, DocumentoLnTable), ByRef documentoWorkCb As DocumentoWorkCbTable, ByRef code As String, ByRef codeNumber As Integer) As Boolean

        Dim newType As DocumentoCbTable.TipoDocumento = Nothing

        ' read document

        documentoCb = New DocumentoCbTable(_modelContext, documentoCbId)
        If Not documentoCb.Refresh() Then
            BrirobexComponents.MessageBox.Show("Erro ao ler documento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End If

        ' Only OrcamentoSimplificado and OrcamentoOffline headers can be converted; any other type
        ' stops the load.
        If Not New Integer() {DocumentoCbTable.TipoDocumento.OrcamentoSimplificado, DocumentoCbTable.TipoDocumento.OrcamentoOffline}.Contains(CType(documentoCb.Tipo_Doc, Integer)) Then
            BrirobexComponents.MessageBox.Show("Erro: o documento não é do tipo Fatura Simplificada!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End If

        ' read document work cabeçalho

        documentoWorkCb = documentoCb.GetDocumentoWorkCb
        If IsNothing(documentoWorkCb) Then
            BrirobexComponents.MessageBox.Show("Erro ao obter cabeçalho de trabalhos!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End If

        ' read document lines

        documentoLnList = documentoCb.GetLines
        If IsNothing(documentoLnList) Then
            BrirobexComponents.MessageBox.Show("Erro ao ler corpo do documento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End If

        ' get new code

        newType = If(documentoCb.Tipo_Doc = DocumentoCbTable.TipoDocumento.OrcamentoSimplificado, DocumentoCbTable.TipoDocumento.FaturaSimplificada, DocumentoCbTable.TipoDocumento.FaturaSimplificadaOffline)

        ' codeNumber is zeroed before GetTempNextCode2 receives it, so a value left from the
        ' earlier call is not carried over. newType decides which invoice type the code is drawn
        ' for.
        codeNumber = 0
        code = DocumentoCbTable.GetTempNextCode2(_modelContext, newType, True, codeNumber)
        If IsNothing(code) Then
            BrirobexComponents.MessageBox.Show("Erro ao obter código temporário do documento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End If

        Return True

    End Function

    ''' <summary>
    ''' Runs its checks in a fixed order and stops at the first failure with a warning. With
    ''' previewMode True, the last check (whether the generated code already exists) is skipped, so
    ''' only the transactional pass rejects a taken code.
    ''' </summary>
    Private Function FS2FTValidation(documentoCb As DocumentoCbTable, documentoLnList As Dictionary(Of String, DocumentoLnTable), documentoWorkCb As DocumentoWorkCbTable,
                                     code As String, codeNumber As Integer, previewMode As Boolean) As Boolean

        ' validate cabeçalho

        If IsNothing(documentoCb) Then
            BrirobexComponents.MessageBox.Show("Erro ao ler documento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End If

        ' valida se o codigo do doc está vazio

        If IsNothing(documentoCb.Codigo) Then
            BrirobexComponents.MessageBox.Show("Erro ao obter código de documento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End If

        ' Codigo must be non-empty after trimming, even though FS2FT later replaces it with the
        ' new code.
        If documentoCb.Codigo.Trim = "" Then
            BrirobexComponents.MessageBox.Show("Erro: o código do documento tem que ser preenchido!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End If

        ' valida se o tipo de documento foi definido

        If IsNothing(documentoCb.Tipo_Doc) Then
            BrirobexComponents.MessageBox.Show("Erro ao obter tipo de documento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End If

        ' valida se o documento não é uma fatura simplificada

        If documentoCb.Tipo_Doc <> CType(DocumentoCbTable.TipoDocumento.OrcamentoSimplificado, Integer?) AndAlso documentoCb.Tipo_Doc <> CType(DocumentoCbTable.TipoDocumento.OrcamentoOffline, Integer?) Then
            BrirobexComponents.MessageBox.Show("O documento não é do tipo Fatura Simplificada!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End If

        ' valida se já está emitido

        If documentoCb.Emitir Then
            BrirobexComponents.MessageBox.Show("O documento já se encontra emitido!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End If

        ' valida Invoice Status

        If IsNothing(documentoCb.InvoiceStatus) Then
            BrirobexComponents.MessageBox.Show("Erro ao obter invoice status do documento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End If

        ' Only a status that trims to N passes: " N " passes, and "A" fails.
        If documentoCb.InvoiceStatus.Trim <> "N" Then
            BrirobexComponents.MessageBox.Show("Erro: o invoice status do documento tem que ser N!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End If

        ' valida série

        If String.IsNullOrWhiteSpace(documentoCb.Serie) Then
            BrirobexComponents.MessageBox.Show("Erro ao obter série do documento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End If

        ' valida hash

        If Not IsNothing(documentoCb.Hash) AndAlso documentoCb.Hash.Trim.Length > 4 Then
            ' A hash counts as already set only when its trimmed text is longer than four
            ' characters, so Nothing, blank or values of up to four characters let the conversion
            ' continue.
            BrirobexComponents.MessageBox.Show("Erro: o hash do documento já se encontra definido!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End If

        ' valida estado de comunicação da AT

        If IsNothing(documentoCb.SentAT) Then
            BrirobexComponents.MessageBox.Show("Erro ao obter estado de comunicação do documento à AT!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End If

        If documentoCb.SentAT Then
            BrirobexComponents.MessageBox.Show("Erro: o documento já foi comunicado à AT!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End If

        ' valida AT Code

        If Not IsNothing(documentoCb.ATDocCodeID) AndAlso documentoCb.ATDocCodeID <> "VAZIO" Then
            ' ATDocCodeID may be Nothing or the literal VAZIO. Any other value means a code was
            ' already assigned, and it blocks the conversion.
            BrirobexComponents.MessageBox.Show("Erro: o código de comunicação da AT para o documento já foi atribuido!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End If

        ' valida número de linhas

        If IsNothing(documentoCb.N_Linhas) Then
            BrirobexComponents.MessageBox.Show("Erro ao obter número de linhas do documento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End If

        ' N_Linhas must be at least 1 and must equal the number of loaded lines, so a header
        ' saying 3 with only 2 lines in the dictionary is rejected.
        If documentoCb.N_Linhas < 1 Then
            BrirobexComponents.MessageBox.Show("Erro: o número de linhas do documento tem que maior que zero!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End If

        ' valida corpo

        If IsNothing(documentoLnList) Then
            BrirobexComponents.MessageBox.Show("Erro ao ler corpo do documento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End If

        If documentoCb.N_Linhas <> documentoLnList.Count Then
            BrirobexComponents.MessageBox.Show("Erro: o número de linhas indicado para o documento é diferente do número de linhas real!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End If

        ' valida o cabeçalho de trabalhos

        If IsNothing(documentoWorkCb) Then
            BrirobexComponents.MessageBox.Show("Erro ao obter cabeçalho de trabalhos!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End If

        ' valida código

        If Not previewMode AndAlso documentoCb.CheckIfCodeExists(code) Then
            BrirobexComponents.MessageBox.Show("Erro: o código temporário do documento já existe!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End If

        Return True

    End Function

    ''' <summary>
    ''' Lists every configuration row through an EntityContext with no filter. It returns the last
    ''' value in the dictionary's enumeration order, or Nothing when the list is Nothing or empty.
    ''' </summary>
    Private Function LoadConfiguracao() As ConfiguracoesTable
        Dim entityContext As EntityContext(Of ConfiguracoesTable) = New EntityContext(Of ConfiguracoesTable)(_modelContext, New ConfiguracoesTable(_modelContext))

        Dim assiduidade As Dictionary(Of String, ConfiguracoesTable) = entityContext.List(Nothing, Nothing)
        Dim configuracao As ConfiguracoesTable = Nothing

        If IsNothing(assiduidade) Then
            configuracao = Nothing
        Else
            If assiduidade.Count = 0 Then
                configuracao = Nothing
            Else
                configuracao = assiduidade.Values.Last()
            End If
        End If

        Return configuracao
    End Function

    ''' <summary>
    ''' Same pattern as LoadConfiguracao: it lists all company rows unfiltered and returns the last
    ''' value enumerated, or Nothing when the list is Nothing or empty.
    ''' </summary>
    Private Function LoadEmpresa() As EmpresaTable
        Dim entityContext As EntityContext(Of EmpresaTable) = New EntityContext(Of EmpresaTable)(_modelContext, New EmpresaTable(_modelContext))

        Dim assiduidade As Dictionary(Of String, EmpresaTable) = entityContext.List(Nothing, Nothing)
        Dim empresa As EmpresaTable = Nothing

        If IsNothing(assiduidade) Then
            empresa = Nothing
        Else
            If assiduidade.Count = 0 Then
                empresa = Nothing
            Else
                empresa = assiduidade.Values.Last()
            End If
        End If

        Return empresa
    End Function

    ''' <summary>
    ''' Adds the distance to the next multiple of iRoundTo, so RoundUp(10, 4) gives 10 + (4 - 2) =
    ''' 12. A value already on a multiple still moves up a full step, so RoundUp(8, 4) gives 12. An
    ''' iRoundTo of zero makes Mod throw DivideByZeroException.
    ''' </summary>
    Private Function RoundUp(iNum As Int64, iRoundTo As Int64) As Int64
        Return iNum + (iRoundTo - (iNum Mod iRoundTo))
    End Function

End Class
