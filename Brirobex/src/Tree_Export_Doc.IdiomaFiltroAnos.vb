' Supports the document export/copy tree form. It reads whether an export is already running,
' looks up a document code by its auto id, and maps numeric document types to their code and
' export column names. It also sets the window caption and status text for the destination type
' and mode. GetDataToExport turns the tree's selection into lists of document ids keyed by the
' parent node's text. The two year combos are kept within 2000–2999 and in order (first year not
' after the second). They share the _isToolStripEditing flag so their own corrections don't
' re-enter each other, and every year change, refresh or filter clear ends with one call to
' ToolStripTextBox1_TextChanged.
Imports Brirobex.Model
Imports WinControls.ListView

Partial Public Class Tree_Export_Doc
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads the single EXPORTCURSO flag from CONFIGURACOES. A failed query logs the exception and
    ''' warns the user, and a Nothing result also warns the user. Both of those cases return False,
    ''' the same value as a real "not running" flag, so a caller cannot tell an error from a clear
    ''' flag by the result alone.
    ''' </summary>
    Private Function VerificaExportacaoCurso() As Boolean
        Dim query As String
        Dim returnValue As Object
        Dim executeSuccess As Boolean

        query = "SELECT EXPORTCURSO FROM CONFIGURACOES"
        ' No parameters are passed; executeSuccess is read after the call as the only success
        ' indicator, and LastException is read only when it is False.
        returnValue = _modelContext.ExecuteScalar(query, Nothing, executeSuccess)

        If Not executeSuccess Then
            _modelContext.LogException(_modelContext.LastException)
            BrirobexComponents.MessageBox.Show("Erro ao verificar exportação em curso!",
                            Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

            VerificaExportacaoCurso = False
        Else
            If IsNothing(returnValue) Then
                BrirobexComponents.MessageBox.Show("Erro ao verificar exportação em curso!",
                                    Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                VerificaExportacaoCurso = False
            Else
                ' The scalar is converted with CBool, so a numeric column value of 0 gives False
                ' and any other number gives True.
                VerificaExportacaoCurso = CBool(returnValue)
            End If
        End If
    End Function

    ''' <summary>
    ''' Returns the CODIGO of the DOCUMENTO_CB row whose CODIGO_AUTO equals id. It returns Nothing
    ''' both when the query fails (with a logged exception and message box) and, silently, when no
    ''' row matches, so callers must check for Nothing.
    ''' </summary>
    Private Function GetDocumentoCbCodeFromId(id As Long) As String
        Dim query As String
        Dim returnValue As Object
        Dim success As Boolean

        ' id is a Long, so the quoted literal only ever holds digits and an optional minus sign;
        ' for id 42 the condition becomes CODIGO_AUTO = '42'.
        query = "SELECT CODIGO FROM DOCUMENTO_CB WHERE CODIGO_AUTO = '" & id & "'"
        returnValue = _modelContext.ExecuteScalar(query, Nothing, success)

        If Not success Then
            _modelContext.LogException(_modelContext.LastException)
            BrirobexComponents.MessageBox.Show("Erro ao obter código de documento!",
                                Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

            GetDocumentoCbCodeFromId = Nothing
        Else
            If IsNothing(returnValue) Then
                GetDocumentoCbCodeFromId = Nothing
            Else
                GetDocumentoCbCodeFromId = CStr(returnValue)
            End If
        End If
    End Function

    ''' <summary>
    ''' Maps a document type number to the name of its code column. Several types share one column,
    ''' e.g. 1, 14 and 33 all give "CodFT" and 22 gives "CodGT". Types 2, 15 and any number not
    ''' listed give String.Empty, so callers must treat an empty name as "no code column for this
    ''' type".
    ''' </summary>
    Private Function GetCodeFieldByDocumentType(ByVal type As Int32) As String
        Select Case type
            Case 1, 14, 33
                'CodFT
                Return "CodFT"
            ' Type 2 has no column of its own and falls into the same empty result as Case Else.
            Case 2
                'Sem NE. Está ligado ao PE...
                Return String.Empty
            Case 3
                'CodOP
                Return "CodOP"
            Case 4
                'CodOPM
                Return "CodOPM"
            Case 5
                'CodOPNC
                Return "CodOPNC"
            Case 6
                'CodOPMT
                Return "CodOPMT"
            Case 7, 16
                'CodGRM
                Return "CodGRM"
            Case 8, 22
                'CodGT
                Return "CodGT"
            Case 9
                'CodGTO
                Return "CodGTO"
            Case 10, 17
                'CodNTD
                Return "CodNTD"
            Case 11, 18, 34
                'CodNTC
                Return "CodNTC"
            Case 12
                'CodORC
                Return "CodORC"
            Case 13, 24
                'CodVND
                Return "CodVND"
            Case 15
                'CodNE
                Return String.Empty
            Case 19, 20
                'CodDEV
                Return "CodDEV"
            Case 21
                'CodEMP
                Return "CodEMP"
            Case 23
                'CodENC
                Return "CodENC"
            ' The column for 25 is spelled "Cod_NC" with an underscore, unlike the other Cod
            ' names.
            Case 25
                'Cod_NC
                Return "Cod_NC"
            Case Else
                Return String.Empty
        End Select
    End Function

    ''' <summary>
    ''' Parallel to GetCodeFieldByDocumentType with exactly the same type groupings, e.g. 7 and 16
    ''' both give "EXPORT_GRM". It returns empty for the same types (2, 15 and unlisted), so a
    ''' change to one mapping normally needs the matching change in the other.
    ''' </summary>
    Private Function GetExportFieldByDocumentType(ByVal type As Int32) As String
        Select Case type
            Case 1, 14, 33
                'Factura
                Return "EXPORT_FT"
            Case 2
                'Sem NE. Está ligado ao PE...
                Return String.Empty
            Case 3
                'Ordem de Produção Automática
                Return "EXPORT_OP"
            Case 4
                'Ordem de Produção Manual
                Return "EXPORT_OPM"
            Case 5
                'Ordem de Produção Não Conforme
                Return "EXPORT_OPNC"
            Case 6
                'Requisição Interna
                Return "EXPORT_OPMT"
            Case 7, 16
                'Guia de Remessa
                Return "EXPORT_GRM"
            Case 8, 22
                'Guia de Transporte
                Return "EXPORT_GT"
            Case 9
                'Guia de Transporte de Obra
                Return "EXPORT_GTO"
            Case 10, 17
                'Nota de Débito
                Return "EXPORT_NTD"
            Case 11, 18, 34
                'Nota de Crédito
                Return "EXPORT_NTC"
            Case 12
                'Orçamento
                Return "EXPORT_ORC"
            Case 13, 24
                'Factura Simplificada
                Return "EXPORT_VND"
            Case 15
                'Pendente de Encomenda
                Return String.Empty
            Case 19, 20
                'Guia de Devolução
                Return "EXPORT_DEV"
            Case 21
                'Guia de Empréstimo
                Return "EXPORT_EMP"
            Case 23
                'Guia de Encomenda
                Return "EXPORT_ENC"
            Case 25
                'Não Conformidade
                Return "EXPORT_NC"
            Case Else
                Return String.Empty
        End Select
    End Function

    ''' <summary>
    ''' Sets the status text and form caption from _tpExportacao and _tpDocDestino. Only the exact
    ''' string "EXPORTA" selects the export wording; any other value gives the copy wording. A
    ''' destination type with no case here (for example 26 to 32) leaves Me.Text as it was.
    ''' </summary>
    Private Sub ApplyFormLanguage()
        ' Refreshes the main form before the captions change.
        My.Forms.Principal.Refresh()

        If _tpExportacao = "EXPORTA" Then
            ToolStripStatusLabel1.Text = "Seleccione documentos a exportar..."
        Else
            ToolStripStatusLabel1.Text = "Seleccione documentos a copiar..."
        End If

        BtnCancel.Text = "&Cancelar"

        ' The match is on the string form of the type, so destination 7 is compared as "7".
        Select Case _tpDocDestino.ToString

            Case "1"
                If _tpExportacao = "EXPORTA" Then
                    Me.Text = "Exportar Para Factura"
                Else
                    Me.Text = "Copiar Factura"
                End If

                Exit Select
            ' Type 2 is titled Recibo here, although both column mappers return empty for it.
            Case "2"
                If _tpExportacao = "EXPORTA" Then
                    Me.Text = "Exportar Para Recibo"
                Else
                    Me.Text = "Copiar Recibo"
                End If

                Exit Select
            Case "3"
                If _tpExportacao = "EXPORTA" Then
                    Me.Text = "Exportar Para Ordem de Produção Automática"
                Else
                    Me.Text = "Copiar Ordem de Produção Automática"
                End If

                Exit Select
            Case "4"
                If _tpExportacao = "EXPORTA" Then
                    Me.Text = "Exportar Para Ordem de Produção Manual"
                Else
                    Me.Text = "Copiar Ordem de Produção Manual"
                End If

                Exit Select
            Case "5"
                If _tpExportacao = "EXPORTA" Then
                    Me.Text = "Exportar Para Ordem de Produção Não Conforme"
                Else
                    Me.Text = "Copiar Ordem de Produção Não Conforme"
                End If

                Exit Select
            Case "6"
                If _tpExportacao = "EXPORTA" Then
                    Me.Text = "Exportar Para Requisição Interna"
                Else
                    Me.Text = "Copiar Requisição Interna"
                End If

                Exit Select
            Case "7"
                If _tpExportacao = "EXPORTA" Then
                    Me.Text = "Exportar Para Guia de Remessa"
                Else
                    Me.Text = "Copiar Guia de Remessa"
                End If

                Exit Select
            Case "8"
                If _tpExportacao = "EXPORTA" Then
                    Me.Text = "Exportar Para Guia de Transporte"
                Else
                    Me.Text = "Copiar Guia de Transporte"
                End If

                Exit Select
            Case "9"
                If _tpExportacao = "EXPORTA" Then
                    Me.Text = "Exportar Para Guia de Transporte Obra"
                Else
                    Me.Text = "Copiar Guia de Transporte Obra"
                End If

                Exit Select
            Case "10"
                If _tpExportacao = "EXPORTA" Then
                    Me.Text = "Exportar Para Nota de Débito"
                Else
                    Me.Text = "Copiar Nota de Débito"
                End If

                Exit Select
            Case "11"
                If _tpExportacao = "EXPORTA" Then
                    Me.Text = "Exportar Para Nota de Crédito"
                Else
                    Me.Text = "Copiar Nota de Crédito"
                End If

                Exit Select
            Case "12"
                If _tpExportacao = "EXPORTA" Then
                    Me.Text = "Exportar Para Orçamento"
                Else
                    Me.Text = "Copiar Orçamento"
                End If

                Exit Select
            Case "13"
                If _tpExportacao = "EXPORTA" Then
                    Me.Text = "Exportar Para Factura Simplificada"
                Else
                    Me.Text = "Copiar Factura Simplificada"
                End If

                Exit Select
            Case "14"
                If _tpExportacao = "EXPORTA" Then
                    Me.Text = "Exportar Para Factura"
                Else
                    Me.Text = "Copiar Factura"
                End If

                Exit Select
            ' Type 15 is titled Guia Movimentação here, while the column mappers return empty for
            ' it.
            Case "15"
                If _tpExportacao = "EXPORTA" Then
                    Me.Text = "Exportar Para Guia Movimentação"
                Else
                    Me.Text = "Copiar Guia Movimentação"
                End If

                Exit Select
            Case "16"
                If _tpExportacao = "EXPORTA" Then
                    Me.Text = "Exportar Para Guia de Remessa"
                Else
                    Me.Text = "Copiar Guia de Remessa"
                End If

                Exit Select
            Case "17"
                If _tpExportacao = "EXPORTA" Then
                    Me.Text = "Exportar Para Nota de Débito"
                Else
                    Me.Text = "Copiar Nota de Débito"
                End If

                Exit Select
            Case "18"
                If _tpExportacao = "EXPORTA" Then
                    Me.Text = "Exportar Para Nota de Crédito"
                Else
                    Me.Text = "Copiar Nota de Crédito"
                End If

                Exit Select
            Case "19"
                If _tpExportacao = "EXPORTA" Then
                    Me.Text = "Exportar Para Guia de Devolução"
                Else
                    Me.Text = "Copiar Guia de Devolução"
                End If

                Exit Select
            Case "20"
                If _tpExportacao = "EXPORTA" Then
                    Me.Text = "Exportar Para Guia de Devolução"
                Else
                    Me.Text = "Copiar Guia de Devolução"
                End If

                Exit Select
            Case "21"
                If _tpExportacao = "EXPORTA" Then
                    Me.Text = "Exportar Para Guia de Empréstimo"
                Else
                    Me.Text = "Copiar Guia de Empréstimo"
                End If

                Exit Select
            Case "22"
                If _tpExportacao = "EXPORTA" Then
                    Me.Text = "Exportar Para Guia de Transporte"
                Else
                    Me.Text = "Copiar Guia de Transporte"
                End If

                Exit Select
            Case "23"
                If _tpExportacao = "EXPORTA" Then
                    Me.Text = "Exportar Para Guia de Encomenda"
                Else
                    Me.Text = "Copiar Guia de Encomenda"
                End If

                Exit Select
            Case "24"
                If _tpExportacao = "EXPORTA" Then
                    Me.Text = "Exportar Para Factura Simplificada"
                Else
                    Me.Text = "Copiar Factura Simplificada"
                End If

                Exit Select
            Case "25"
                If _tpExportacao = "EXPORTA" Then
                    Me.Text = "Exportar Para Não Conformidade"
                Else
                    Me.Text = "Copiar Não Conformidade"
                End If

                Exit Select
            ' Types 33 and 34 get advance-payment titles, yet the column mappers group them with
            ' the ordinary Factura and Nota de Crédito types.
            Case "33"
                If _tpExportacao = "EXPORTA" Then
                    Me.Text = "Exportar Para Factura de Adiantamento"
                Else
                    Me.Text = "Copiar Factura de Adiantamento"
                End If

                Exit Select
            Case "34"
                If _tpExportacao = "EXPORTA" Then
                    Me.Text = "Exportar Para Nota de Crédito de Adiantamento"
                Else
                    Me.Text = "Copiar Nota de Crédito de Adiantamento"
                End If

                Exit Select
        End Select
    End Sub

    ''' <summary>
    ''' Builds one entry per selected top-level node, keyed by that node's Text, holding document
    ''' ids read from the children's sixth sub-item. Unselected parents are skipped even if some of
    ''' their children are selected. Because Dictionary.Add is used, two selected parents with the
    ''' same text make the method throw.
    ''' </summary>
    Private Function GetDataToExport() As Dictionary(Of String, List(Of Long))
        Dim returnValue As New Dictionary(Of String, List(Of Long))
        Dim i As Int32, j As Int32, count As Int32
        Dim key As String

        For i = 0 To TreeListView.Nodes.Count - 1
            ' count is reset for each parent so a previous parent's selected children don't switch
            ' this one into selected-only mode.
            count = 0

            If TreeListView.Nodes(i).Selected Then
                key = CType(TreeListView.Nodes(i), ContainerListViewObject).Text
                returnValue.Add(key, New List(Of Long))

                'Verificar se tem algum filho seleccionado
                For j = 0 To TreeListView.Nodes(i).GetNodeCount(True) - 1
                    ' Counting first decides the mode. If a selected parent has three children and
                    ' none is selected, all three ids are taken; if only the second child is
                    ' selected, just that one id is taken.
                    If TreeListView.Nodes(i).Nodes(j).Selected Then
                        count += 1
                    End If
                Next

                'Se n tem filhos seleccionados
                If count = 0 Then
                    'Guarda todos os documentos
                    For j = 0 To TreeListView.Nodes(i).GetNodeCount(True) - 1
                        ' SubItems(5) holds the document id as text; CLng throws if that cell is
                        ' empty or not a number.
                        returnValue(key).Add(CLng(CType(TreeListView.Nodes(i).Nodes(j), ContainerListViewObject).SubItems(5).Text))
                    Next
                Else
                    'Guarda os documentos seleccionados (filhos)
                    For j = 0 To TreeListView.Nodes(i).GetNodeCount(True) - 1
                        If TreeListView.Nodes(i).Nodes(j).Selected Then
                            returnValue(key).Add(CLng(CType(TreeListView.Nodes(i).Nodes(j), ContainerListViewObject).SubItems(5).Text))
                        End If
                    Next
                End If
            End If
        Next

        'Retorna a colecção
        GetDataToExport = returnValue
    End Function

    ''' <summary>
    ''' Validates the first year after a change and keeps it no later than the second. The flag
    ''' blocks re-entry, because each SelectedItem assignment below raises this or the other combo's
    ''' SelectedIndexChanged again. If Ano1 = 2024 and Ano2 = 2022, Ano1 is pulled down to 2022.
    ''' </summary>
    Private Sub ToolStripComboBoxAno1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripComboBoxAno1.SelectedIndexChanged
        'É para evitar que recarregue os dados...
        If Not _isToolStripEditing Then
            _isToolStripEditing = True

            If IsNumeric(ToolStripComboBoxAno1.SelectedItem) Then
                ' SelectedItem is an Object, so these comparisons are late-bound and work on the
                ' boxed year values.
                If ToolStripComboBoxAno1.SelectedItem >= 2000 And ToolStripComboBoxAno1.SelectedItem < 3000 Then
                    If IsNumeric(ToolStripComboBoxAno2.SelectedItem) Then
                        If ToolStripComboBoxAno2.SelectedItem >= 2000 And ToolStripComboBoxAno2.SelectedItem < 3000 Then
                            If ToolStripComboBoxAno1.SelectedItem > ToolStripComboBoxAno2.SelectedItem Then
                                ' Only Ano1 moves when the order is wrong; Ano2 is treated as the
                                ' fixed bound here.
                                ToolStripComboBoxAno1.SelectedItem = ToolStripComboBoxAno2.SelectedItem
                            End If
                        Else
                            'Selecciona o ano actual
                            ToolStripComboBoxAno2.SelectedItem = DateTime.Now.Year
                        End If
                    Else
                        'Selecciona o ano actual
                        ToolStripComboBoxAno2.SelectedItem = DateTime.Now.Year
                    End If
                Else
                    ' An out-of-range first year falls back by month: January to April picks the
                    ' previous year, May onwards the current one.
                    If Date.Now.Month < 5 Then
                        'Selecciona o ano anterior
                        ToolStripComboBoxAno1.SelectedItem = DateTime.Now.Year - 1
                    Else
                        'Selecciona o ano actual
                        ToolStripComboBoxAno1.SelectedItem = DateTime.Now.Year
                    End If
                End If
            Else
                ' A non-numeric or empty first year uses the same month rule as an out-of-range
                ' one.
                If Date.Now.Month < 5 Then
                    'Selecciona o ano anterior
                    ToolStripComboBoxAno1.SelectedItem = DateTime.Now.Year - 1
                Else
                    'Selecciona o ano actual
                    ToolStripComboBoxAno1.SelectedItem = DateTime.Now.Year
                End If
            End If

            ' The flag is cleared before the call below, and that call runs once after all
            ' corrections rather than once per assignment.
            _isToolStripEditing = False
            ToolStripTextBox1_TextChanged(Nothing, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Mirrors the first-year handler for the second year. Its lower bound is 2001, not 2000, so
    ''' choosing 2000 here resets the second year to the current year. A valid second year earlier
    ''' than the first is raised to match it. For example, Ano1 = 2023 and Ano2 = 2021 makes Ano2
    ''' 2023.
    ''' </summary>
    Private Sub ToolStripComboBoxAno2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripComboBoxAno2.SelectedIndexChanged
        'É para evitar que recarregue os dados...
        If Not _isToolStripEditing Then
            _isToolStripEditing = True

            If IsNumeric(ToolStripComboBoxAno2.SelectedItem) Then
                If ToolStripComboBoxAno2.SelectedItem >= 2001 And ToolStripComboBoxAno2.SelectedItem < 3000 Then
                    If IsNumeric(ToolStripComboBoxAno1.SelectedItem) Then
                        If ToolStripComboBoxAno1.SelectedItem >= 2000 And ToolStripComboBoxAno1.SelectedItem < 3000 Then
                            ' Here only Ano2 moves when the order is wrong, the reverse of the
                            ' first-year handler.
                            If ToolStripComboBoxAno2.SelectedItem < ToolStripComboBoxAno1.SelectedItem Then
                                ToolStripComboBoxAno2.SelectedItem = ToolStripComboBoxAno1.SelectedItem
                            End If
                        Else
                            ' An invalid first year is repaired from this handler too, using the
                            ' same before-May rule, so both combos end up numeric.
                            If Date.Now.Month < 5 Then
                                'Selecciona o ano anterior
                                ToolStripComboBoxAno1.SelectedItem = DateTime.Now.Year - 1
                            Else
                                'Selecciona o ano actual
                                ToolStripComboBoxAno1.SelectedItem = DateTime.Now.Year
                            End If
                        End If
                    Else
                        If Date.Now.Month < 5 Then
                            'Selecciona o ano anterior
                            ToolStripComboBoxAno1.SelectedItem = DateTime.Now.Year - 1
                        Else
                            'Selecciona o ano actual
                            ToolStripComboBoxAno1.SelectedItem = DateTime.Now.Year
                        End If
                    End If
                Else
                    'Selecciona o ano actual
                    ToolStripComboBoxAno2.SelectedItem = DateTime.Now.Year
                End If
            Else
                'Selecciona o ano actual
                ToolStripComboBoxAno2.SelectedItem = DateTime.Now.Year
            End If

            ' Cleared before the call so the year handlers can react again to later user changes.
            _isToolStripEditing = False
            ToolStripTextBox1_TextChanged(Nothing, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Refresh simply re-runs the filter handler with Nothing arguments, so that handler must not
    ''' depend on sender or e.
    ''' </summary>
    Private Sub BtnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnRefresh.Click
        ToolStripTextBox1_TextChanged(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Resets the text filter and both years in one pass. The flag is set first so the year
    ''' handlers ignore the SelectedIndexChanged events these assignments raise. Before May the
    ''' first year becomes the previous year, otherwise the current year; the second year is always
    ''' the current year.
    ''' </summary>
    Private Sub BtnClearFilter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnClearFilter.Click
        _isToolStripEditing = True

        ToolStripTextBox1.Text = String.Empty

        'Selecciona o ano anterior
        If DateTime.Now.Month < 5 Then
            ToolStripComboBoxAno1.SelectedItem = DateTime.Now.Year - 1
        Else
            ToolStripComboBoxAno1.SelectedItem = DateTime.Now.Year
        End If

        ToolStripComboBoxAno2.SelectedItem = DateTime.Now.Year
        ' Pending messages are processed while the flag is still True, so queued combo events
        ' raised by the resets are dropped instead of triggering separate reloads.
        Application.DoEvents()

        _isToolStripEditing = False
        ' With the flag cleared, the filter handler runs exactly once with the reset values.
        ToolStripTextBox1_TextChanged(Nothing, Nothing)
    End Sub
End Class
