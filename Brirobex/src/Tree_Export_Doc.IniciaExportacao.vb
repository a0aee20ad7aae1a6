Imports WinControls.ListView
Imports Brirobex.Model

Partial Public Class Tree_Export_Doc
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns 1 when every document is exported. It returns 0 when the selection must change or
    ''' the user is stopped by a check, and a negative value when reading or writing fails.
    ''' </summary>
    Private Function Inicia_Exportacao() As Integer

        If TreeListView.SelectedItems.Count = 0 Then Return 0

        Dim Agrupados As Boolean = False

        ' A child line may only be selected if its document header is selected too. Header nodes
        ' without children are not checked.
        For i As Integer = 0 To Me.TreeListView.Nodes.Count - 1
            '-- Verifica se todos os cabeçalhos estão seleccionados
            If Not Me.TreeListView.Nodes(i).Selected AndAlso Me.TreeListView.Nodes(i).GetNodeCount(True) > 0 Then
                For k As Integer = 0 To Me.TreeListView.Nodes(i).GetNodeCount(True) - 1
                    If Me.TreeListView.Nodes(i).Nodes(k).Selected Then
                        BrirobexComponents.MessageBox.Show("Nem todos os cabeçalhos dos documentos estão selecionados!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Return 0
                    End If
                Next
            End If
        Next
        '-- Efectua algumas validações de forma a obter os dados correctos para exportação...
        If _tpExportacao = "EXPORTA" Then
            ' Any result below 1 from the validation is passed straight back to the caller.
            Dim result As Long = ValidateExportData()
            If result < 1 Then Return result
        End If

        Dim Documento_Origem As String = String.Empty

        _dataExported = New List(Of String)
        _dataToExport = GetDataToExport()

        If _dataToExport.Count = 0 Then
            BrirobexComponents.MessageBox.Show("Tem de seleccionar o código dos documentos!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return 0
        End If

        '' Filtra os documento e as linhas seleccionadas que têm linhas para exportar
        Dim FltDict As New Dictionary(Of String, List(Of Long))
        ' Every check here runs before anything is written, so one document with no lines cancels
        ' the whole export. The filtered dictionary is filled from the last key to the first.
        For q As Integer = _dataToExport.Count - 1 To 0 Step -1
            If _dataToExport(_dataToExport.Keys(q)).Count = 0 Then
                BrirobexComponents.MessageBox.Show("O documento " & _dataToExport.Keys(q) & " não tem linhas para exportar!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return 0
            Else
                FltDict.Add(_dataToExport.Keys(q), _dataToExport(_dataToExport.Keys(q)))
            End If
        Next q
        _dataToExport = FltDict

        '-- Verifica se tem mais que 1 documento seleccionado -> se sim, permite o modo agrupado
        If _dataToExport.Count > 1 Then

            '-- Valida o documento de Origem...
            For Each _documentId In _dataToExport.Keys
                ' All source documents are read first, so a failed read aborts with -1 before the
                ' grouping question is asked.
                Dim documentoCb = New DocumentoCbTable(_modelContext, Nothing, _documentId)
                If Not documentoCb.Refresh() Then
                    BrirobexComponents.MessageBox.Show("Erro ao ler documento de origem!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Return -1
                End If
            Next

            Dim answer = BrirobexComponents.MessageBox.Show("Seleccionou mais de um documento. Deseja exportar os documentos no modo agrupado ?", Application.ProductName,
                                         MessageBoxButtons.YesNo, MessageBoxIcon.Question)

            If answer = Windows.Forms.DialogResult.Yes Then

                ' The first document's entity code, even an empty one, becomes the reference.
                Dim EntidadeAtual As String = Nothing
                Dim _entidadeCodigo As String
                For Each _documentId In _dataToExport.Keys
                    _entidadeCodigo = VerificaCodigoEntidade(_documentId)
                    ' Nothing from the entity lookup counts as a read error, not a mismatch.
                    If IsNothing(_entidadeCodigo) Then Return -1
                    If EntidadeAtual Is Nothing Then
                        EntidadeAtual = _entidadeCodigo

                    ElseIf EntidadeAtual <> _entidadeCodigo Then
                        BrirobexComponents.MessageBox.Show("Para exportar em modo agrupado tem que seleccionar documentos relativos à mesma entidade!",
                                        Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Return 0
                    End If
                Next

                Agrupados = True
            End If
        End If

        Escreve_Log(My.Forms.Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - Docs. Agrupados : " _
                    & String.Join(",", _dataToExport.Keys.ToArray))

        ' Declared outside the loop, so one counter is passed for every document, including
        ' grouped ones.
        Dim CodLinha As Integer = 0
        For Each _documentId In _dataToExport.Keys
            ' In grouped mode only the first key creates the header, and later documents add lines
            ' to it. Is compares references, which matches because both come from the same key
            ' collection.
            Dim _documentoCbId As Integer
            '-- checks if is grouped documents, then creates document header in the first iteration
            'OR
            '-- checks if is NOT setted grouped by then creates document header every iteration
            If Not Agrupados Or (Agrupados And _documentId Is _dataToExport.Keys.First) Then
                '-- Exporta o documento seleccionado...
                _documentoCbId = Exporta_Documento_CB(_documentId, _tpDocDestino)
                ' A zero or negative header id is passed back unchanged as the result.
                If _documentoCbId <= 0 Then
                    Return _documentoCbId
                End If
            End If

            ' For example, line ids {12, 15, 20} become "12,15,20". The same string is logged and
            ' saved with the export.
            Dim _documentoCbLinhas As String =
                String.Join(",",
                            _dataToExport(_documentId).ConvertAll(Of String)(Function(ByVal l As Long) l.ToString()).ToArray)
            '-- Exporta as linhas
            If Not Exporta_Linhas(_documentId, _documentoCbLinhas, CodLinha) Then Return -1
            ' The new document's totals from its lines, as Documentos computes them.
            If Not Documentos.Totais_Documento(_modelContext.SqlConnection, _modelContext.SqlTransaction, _codDocAuto, VerificaCodigoEntidade(_documentId)) Then Return -1

            If GetDocumentoCbId(_documentId) <= 0 Then Return -1

            If _tpExportacao = "EXPORTA" Then
                If Not DocumentosController.SaveDocumentExport(_modelContext, _documentId, _novoDocumento, _documentoCbLinhas) Then Return -1
            End If

            '-- Se existir código de barras pendente faz a actualização na BD
            If Not Actualiza_CodBarras_Linha(_codDocAuto) Then Return -1

            Escreve_Log(My.Forms.Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - Docs. " & _
                       _documentId & " - Linhas : " & _documentoCbLinhas)
            '-- Marcar documentos exportados
            Select Case _tpDocOrigem
                ' Case 3 To 9 includes both 3 and 9.
                Case 3 To 9, 16, 22, 23
                    If Not Marcar_Documentos_Emitidos(_documentId) Then Return -1
            End Select

            If _tpExportacao = "EXPORTA" Then
                '-- Actualiza estado de reparação
                Select Case _tpDocDestino
                    ' The order is set ready for each source document, grouped or not.
                    Case 1 To 13, 19, 33, 34
                        If Not Ordem_Set_Pronta(GetDocumentoCbId(_documentId)) Then Return -1
                End Select

                '' Importa ObsRequisição para Requisição Destino
                If DocumentoCbTable.TipoDocumentosCliente.Contains(_tpDocDestino) Then
                    ' The leading ", " separates this id from origin codes already stored on the
                    ' new document.
                    If Not Actualiza_CodOrigem_Agrupado(", " & _documentId, _novoDocumento) Then Return -1
                End If

                '' Se passou mais que um documento é actualizado apenas o documento no cabeçalho do csv, marca toda a setrabalho pronta e importa informação de requisição para o documento destino
                If Agrupados Then
                    '-- Envia as observações dos Quartos
                    If Not Actualiza_Requisicao_Observacoes(_documentId, _novoDocumento) Then Return -1

                    Escreve_Log(My.Forms.Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - Docs. " & _
                                _documentId & " - Linhas : " & _documentoCbLinhas)

                    '-- Marca setrabalho como pronta...
                    If DocumentoCbTable.TipoDocumentosCliente.Contains(_tpDocDestino) Then
                        If Not Set_All_Linhas_Prontas(GetDocumentoCbId(_documentId)) Then Return -1
                    End If

                End If
            End If
        Next

        Return 1

    End Function

End Class
