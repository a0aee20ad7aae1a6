' Clears the export link left by a document line that is being deleted. It finds the source line
' the deleted line was exported from and flags the line as deleted in the export table. It then
' resets the export flag and code on that source line and on its header, so the messages describe
' the source as available for re-export. The steps run in a fixed order: export lookup, loading
' the export record and its header, the deletion flag, reading three document records, and finally
' two writes chosen by the source document type. Each failure shows a Portuguese message box and
' returns False, and steps already saved before the failure are not undone here. True covers both
' the fully updated case and the cases where there was nothing to undo.
Imports System.Math
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Controls
Imports Brirobex.Scripts

Partial Public Class Documentos
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True when the deletion may go ahead, whether or not any source record was changed,
    ''' and returns False after showing a message whenever a read or a save fails. The caller's
    ''' documentoLn is used in two ways: it is the line handed to the export table, and its Codigo
    ''' leads to the header whose code the source fields store as their link.
    ''' </summary>
    Private Function DocumentLineExportDelete(ByVal documentoLn As Model.DocumentoLnTable) As Boolean

        ' This table is built with no ids and serves only as the entry point for DocumentSLineId.
        ' Init must run on it before that lookup.
        Dim exportglobal As New Model.DocumentExportTable(_modelContext, Nothing, Nothing)
        exportglobal.Init()

        ' Both values start at -1 and are passed into the lookup. Only sLineId is read again in
        ' this method.
        Dim sLineIndex As Integer = -1
        Dim sLineId As Long = -1
        ' The result is read three ways. A negative value means the export table could not be
        ' read, zero means the line has no source line to release, and a positive value is the id
        ' of that source line. sLineId, as the call leaves it, selects the export record loaded
        ' next.
        Dim sDocumentoLnId As Long = exportglobal.DocumentSLineId(documentoLn, sLineIndex, sLineId)
        If sDocumentoLnId < 0 Then
            BrirobexComponents.MessageBox.Show("Ocorreu um erro ao ler a tabela de exportações para sinalizar a linha de documento de origem como disponível para reexportação!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        ElseIf sDocumentoLnId = 0 Then
            ' Zero ends the method with success before anything is flagged or saved, so a line
            ' with no source line is deleted with no export bookkeeping at all.
            Return True
        End If

        ' exportglobal is replaced by a table on the export record named by sLineId. Refresh must
        ' succeed before its ParentId and DocumentLineDelete are used.
        exportglobal = New Model.DocumentExportTable(_modelContext, sLineId, Nothing)
        ' A failed read stops here, before any write, so nothing has been changed yet.
        If Not exportglobal.Refresh() Then
            BrirobexComponents.MessageBox.Show("Erro ao ler tabela de exportações!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If

        ' The ParentId of the export record leads to its export header, which is loaded as a
        ' separate table.
        Dim exporth As New Model.DocumentExportTable(_modelContext, exportglobal.ParentId, Nothing)
        If Not exporth.Refresh() Then
            BrirobexComponents.MessageBox.Show("Erro ao ler cabeçalho de exportação na tabela de exportações!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If

        ' Only whether DLinesCount has a value is checked; the count itself is not used later in
        ' this method. A header whose line count cannot be read therefore stops the deletion while
        ' the data is still unchanged.
        If IsNothing(exporth.DLinesCount) Then
            BrirobexComponents.MessageBox.Show("Erro ao contar linhas de cabeçalho de exportação na tabela de exportações!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If

        ' Flag document line as deleted
        Dim documentLineId As Integer = -1
        ' This is the first write of the method. It flags the line on the export record, passing
        ' the user name shown on the main form's label, and it fills documentLineId. That value
        ' later decides whether this document's code is removed from the source header's list. Any
        ' failure after this call returns False with the line already flagged.
        If Not exportglobal.DocumentLineDelete(documentoLn, _
                                               Principal.lblUser.Text, _
                                               documentLineId) Then
            BrirobexComponents.MessageBox.Show("Ocorreu um erro ao sinalizar o documento na tabela de exportaçoes!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If

        ' Update Source Document Line
        Dim documentoLnSource As New Model.DocumentoLnTable(_modelContext, sDocumentoLnId, Nothing)
        ' The source line is loaded by the positive id that DocumentSLineId returned, and its own
        ' Codigo names the source header read next.
        If Not documentoLnSource.Refresh() Then
            BrirobexComponents.MessageBox.Show("Erro ao ler linha de documento de origem para sinalizar como disponível para reexportação!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If

        ' documentoSource is the header of the source line. Its Tipo_Doc chooses which field pair
        ' is reset, and it is the record saved in the second Select.
        Dim documentoSource As New Model.DocumentoCbTable(_modelContext, documentoLnSource.Codigo, Nothing)
        If Not documentoSource.Refresh() Then
            BrirobexComponents.MessageBox.Show("Erro ao ler documento de origem para sinalizar como disponível para reexportação!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If

        ' documento is the header of the line being deleted. Its Codigo is the value compared
        ' against, and removed from, the code fields of both the source line and the source
        ' header.
        Dim documento As New Model.DocumentoCbTable(_modelContext, documentoLn.Codigo, Nothing)
        If Not documento.Refresh() Then
            BrirobexComponents.MessageBox.Show("Erro ao ler documento de origem para sinalizar como disponível para reexportação!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If

        ' The type comes from the source header, not from the deleted line's own document, so the
        ' field pair depends on the kind of document the line was exported from.
        Dim TpDoc As Short = documentoSource.Tipo_Doc.Value

        Dim fieldConfiguration As String = String.Empty
        Dim fieldCodigo As String = String.Empty

        ' Maps each source type to one flag field and one code field, and several types share a
        ' pair. For example, a source header with Tipo_Doc 14 falls in the first case and yields
        ' Export_FT and CodFT, while Tipo_Doc 17 yields Export_NTD and CodNTD.
        Select Case TpDoc
            Case 1, 14, 33 ' Factura
                fieldConfiguration = "Export_FT"
                fieldCodigo = "CodFT"
            ' Types 2 and 15, and any type not listed, leave both names empty, which sends them to
            ' the early return below.
            Case 2 ' Rececao Fatura
                fieldConfiguration = String.Empty
                fieldCodigo = String.Empty
            Case 3 ' Encomenda a Fornecedor
                fieldConfiguration = "Export_OP"
                fieldCodigo = "CodOP"
            Case 4 ' Requisicao a Fornecedor
                fieldConfiguration = "Export_OPM"
                fieldCodigo = "CodOPM"
            Case 5 ' Nota Credito a Fornecedor
                fieldConfiguration = "Export_OPNC"
                fieldCodigo = "CodOPNC"
            Case 6 ' Guia Transporte Fornecedor
                fieldConfiguration = "Export_OPMT"
                fieldCodigo = "CodOPMT"
            Case 7, 16 ' Guia de Remessa de Material
                fieldConfiguration = "Export_GRM"
                fieldCodigo = "CodGRM"
            Case 8, 22 ' Guia de Transporte
                fieldConfiguration = "Export_GT"
                fieldCodigo = "CodGT"
            Case 9 ' Guia Transporte Obras
                fieldConfiguration = "Export_GTO"
                fieldCodigo = "CodGTO"
            Case 10, 17 ' Nota de Débito
                fieldConfiguration = "Export_NTD"
                fieldCodigo = "CodNTD"
            Case 11, 18 ' Nota de Crédito
                fieldConfiguration = "Export_NTC"
                fieldCodigo = "CodNTC"
            ' Type 32 gets its own configuration name, but the cases that use that name below work
            ' on the Export_NTC and CodNTC fields.
            Case 32 ' Nota de Crédito a Cliente
                fieldConfiguration = "Export_NTCA"
                fieldCodigo = "CodNTCA"
            Case 12 ' Orçamento
                fieldConfiguration = "Export_ORC"
                fieldCodigo = "CodORC"
            Case 13, 24 ' Venda a Dinheiro
                fieldConfiguration = "Export_VND"
                fieldCodigo = "CodVND"
            Case 15 ' Guia de Devolução Devolvida
                fieldConfiguration = String.Empty
                fieldCodigo = String.Empty
            Case 19, 20 ' Guia de Devolução/Nota de Crédito
                fieldConfiguration = "Export_DEV"
                fieldCodigo = "CodDEV"
            Case 21 ' Guia de Empréstimo
                fieldConfiguration = "Export_EMP"
                fieldCodigo = "CodEMP"
            Case 23 ' Encomenda a Cliente
                fieldConfiguration = "Export_ENC"
                fieldCodigo = "CodENC"
            ' Type 25 pairs Export_NC with Cod_NC, the only code field here written with an
            ' underscore.
            Case 25 ' Nota de Crédito/Devolução
                fieldConfiguration = "Export_NC"
                fieldCodigo = "Cod_NC"
            Case Else
                fieldConfiguration = String.Empty
                fieldCodigo = String.Empty
        End Select

        ' Success is still reported even though neither source record is changed, and the export
        ' line was already flagged by DocumentLineDelete. For example, a source of type 2, or an
        ' unlisted type such as 26, stops here with True.
        If fieldConfiguration = String.Empty Or fieldCodigo = String.Empty Then
            ' Continue deleting export record even if no configuration exists
            Return True
        End If

        ' The first pass resets the source line. Each case clears the flag and the code only when
        ' the line's code field equals the deleted line's header Codigo. If the field names a
        ' different document, the line is left untouched and no save is made. Save is given the
        ' names of the two fields that were just changed.
        Select Case fieldConfiguration
            Case "Export_FT"
                ' Example: a source line whose CodFT holds the Codigo of the deleted line's header
                ' gets Export_FT set to False and CodFT set to Nothing, and is then saved. If
                ' CodFT holds any other code, this case does nothing and the header pass below
                ' still runs.
                If documentoLnSource.CodFT = documento.Codigo Then
                    ' Update source document line export state
                    documentoLnSource.Export_FT = False
                    documentoLnSource.CodFT = Nothing
                    ' A failed save here returns False after the export line was flagged but
                    ' before the source header is touched.
                    If documentoLnSource.Save("Export_FT", "CodFT") = False Then
                        BrirobexComponents.MessageBox.Show("Erro ao gravar estado de exportação na linha de documento de origem!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Return False
                    End If
                End If
            Case "Export_OP"
                ' The same match-then-clear rule applies to every case below, each on its own pair
                ' of fields.
                If documentoLnSource.CodOP = documento.Codigo Then
                    ' Update source document line export state
                    documentoLnSource.Export_OP = False
                    documentoLnSource.CodOP = Nothing
                    If documentoLnSource.Save("Export_OP", "CodOP") = False Then
                        BrirobexComponents.MessageBox.Show("Erro ao gravar estado de exportação na linha de documento de origem!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Return False
                    End If
                End If
            Case "Export_OPM"
                If documentoLnSource.CodOPM = documento.Codigo Then
                    ' Update source document line export state
                    documentoLnSource.Export_OPM = False
                    documentoLnSource.CodOPM = Nothing
                    If documentoLnSource.Save("Export_OPM", "CodOPM") = False Then
                        BrirobexComponents.MessageBox.Show("Erro ao gravar estado de exportação na linha de documento de origem!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Return False
                    End If
                End If
            Case "Export_OPNC"
                If documentoLnSource.CodOPNC = documento.Codigo Then
                    ' Update source document line export state
                    documentoLnSource.Export_OPNC = False
                    documentoLnSource.CodOPNC = Nothing
                    If documentoLnSource.Save("Export_OPNC", "CodOPNC") = False Then
                        BrirobexComponents.MessageBox.Show("Erro ao gravar estado de exportação na linha de documento de origem!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Return False
                    End If
                End If
            Case "Export_OPMT"
                If documentoLnSource.CodOPMT = documento.Codigo Then
                    ' Update source document line export state
                    documentoLnSource.Export_OPMT = False
                    documentoLnSource.CodOPMT = Nothing
                    If documentoLnSource.Save("Export_OPMT", "CodOPMT") = False Then
                        BrirobexComponents.MessageBox.Show("Erro ao gravar estado de exportação na linha de documento de origem!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Return False
                    End If
                End If
            Case "Export_GRM"
                If documentoLnSource.CodGRM = documento.Codigo Then
                    ' Update source document line export state
                    documentoLnSource.Export_GRM = False
                    documentoLnSource.CodGRM = Nothing
                    If documentoLnSource.Save("Export_GRM", "CodGRM") = False Then
                        BrirobexComponents.MessageBox.Show("Erro ao gravar estado de exportação na linha de documento de origem!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Return False
                    End If
                End If
            Case "Export_GT"
                If documentoLnSource.CodGT = documento.Codigo Then
                    ' Update source document line export state
                    documentoLnSource.Export_GT = False
                    documentoLnSource.CodGT = Nothing
                    If documentoLnSource.Save("Export_GT", "CodGT") = False Then
                        BrirobexComponents.MessageBox.Show("Erro ao gravar estado de exportação na linha de documento de origem!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Return False
                    End If
                End If
            Case "Export_GTO"
                If documentoLnSource.CodGTO = documento.Codigo Then
                    ' Update source document line export state
                    documentoLnSource.Export_GTO = False
                    documentoLnSource.CodGTO = Nothing
                    If documentoLnSource.Save("Export_GTO", "CodGTO") = False Then
                        BrirobexComponents.MessageBox.Show("Erro ao gravar estado de exportação na linha de documento de origem!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Return False
                    End If
                End If
            Case "Export_NTD"
                If documentoLnSource.CodNTD = documento.Codigo Then
                    ' Update source document line export state
                    documentoLnSource.Export_NTD = False
                    documentoLnSource.CodNTD = Nothing
                    If documentoLnSource.Save("Export_NTD", "CodNTD") = False Then
                        BrirobexComponents.MessageBox.Show("Erro ao gravar estado de exportação na linha de documento de origem!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Return False
                    End If
                End If
            Case "Export_NTC"
                If documentoLnSource.CodNTC = documento.Codigo Then
                    ' Update source document line export state
                    documentoLnSource.Export_NTC = False
                    documentoLnSource.CodNTC = Nothing
                    If documentoLnSource.Save("Export_NTC", "CodNTC") = False Then
                        BrirobexComponents.MessageBox.Show("Erro ao gravar estado de exportação na linha de documento de origem!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Return False
                    End If
                End If
            ' Type 32 lands in this case, yet the comparison, the reset and the save all use
            ' Export_NTC and CodNTC, exactly as types 11 and 18 do.
            Case "Export_NTCA"
                If documentoLnSource.CodNTC = documento.Codigo Then
                    ' Update source document line export state
                    documentoLnSource.Export_NTC = False
                    documentoLnSource.CodNTC = Nothing
                    If documentoLnSource.Save("Export_NTC", "CodNTC") = False Then
                        BrirobexComponents.MessageBox.Show("Erro ao gravar estado de exportação na linha de documento de origem!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Return False
                    End If
                End If
            Case "Export_ORC"
                If documentoLnSource.CodORC = documento.Codigo Then
                    ' Update source document line export state
                    documentoLnSource.Export_ORC = False
                    documentoLnSource.CodORC = Nothing
                    If documentoLnSource.Save("Export_ORC", "CodORC") = False Then
                        BrirobexComponents.MessageBox.Show("Erro ao gravar estado de exportação na linha de documento de origem!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Return False
                    End If
                End If
            Case "Export_VND"
                If documentoLnSource.CodVND = documento.Codigo Then
                    ' Update source document line export state
                    documentoLnSource.Export_VND = False
                    documentoLnSource.CodVND = Nothing
                    If documentoLnSource.Save("Export_VND", "CodVND") = False Then
                        BrirobexComponents.MessageBox.Show("Erro ao gravar estado de exportação na linha de documento de origem!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Return False
                    End If
                End If
            Case "Export_DEV"
                If documentoLnSource.CodDEV = documento.Codigo Then
                    ' Update source document line export state
                    documentoLnSource.Export_DEV = False
                    documentoLnSource.CodDEV = Nothing
                    If documentoLnSource.Save("Export_DEV", "CodDEV") = False Then
                        BrirobexComponents.MessageBox.Show("Erro ao gravar estado de exportação na linha de documento de origem!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Return False
                    End If
                End If
            Case "Export_EMP"
                If documentoLnSource.CodEMP = documento.Codigo Then
                    ' Update source document line export state
                    documentoLnSource.Export_EMP = False
                    documentoLnSource.CodEMP = Nothing
                    If documentoLnSource.Save("Export_EMP", "CodEMP") = False Then
                        BrirobexComponents.MessageBox.Show("Erro ao gravar estado de exportação na linha de documento de origem!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Return False
                    End If
                End If
            Case "Export_ENC"
                If documentoLnSource.CodENC = documento.Codigo Then
                    ' Update source document line export state
                    documentoLnSource.Export_ENC = False
                    documentoLnSource.CodENC = Nothing
                    If documentoLnSource.Save("Export_ENC", "CodENC") = False Then
                        BrirobexComponents.MessageBox.Show("Erro ao gravar estado de exportação na linha de documento de origem!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Return False
                    End If
                End If
            ' This follows the same pattern on Export_NC and Cod_NC. Its line save names only
            ' these two fields, while the header save for this type further down names a third.
            Case "Export_NC"
                If documentoLnSource.Cod_NC = documento.Codigo Then
                    ' Update source document line export state
                    documentoLnSource.Export_NC = False
                    documentoLnSource.Cod_NC = Nothing
                    If documentoLnSource.Save("Export_NC", "Cod_NC") = False Then
                        BrirobexComponents.MessageBox.Show("Erro ao gravar estado de exportação na linha de documento de origem!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Return False
                    End If
                End If
        End Select

        ' Update document record for return

        Select Case fieldConfiguration
            ' The second pass resets the source header. Unlike the line pass, this pass clears the
            ' flag without checking which document the code field names, and it saves the header
            ' for every type that has a field pair. The code list is changed only when
            ' documentLineId is 0.
            Case "Export_FT"
                ' Update document export state
                documentoSource.Export_FT = False
                ' The code field can hold several codes joined by ", ". With "A1, B2, C3" and
                ' Codigo "B2", the removal gives "A1, C3". With just "B2", the removal leaves "",
                ' which the next line turns into Nothing.
                If documentLineId = 0 Then documentoSource.CodFT = RemoverCodigoLista(documentoSource.CodFT, documento.Codigo)
                documentoSource.CodFT = If(String.IsNullOrWhiteSpace(documentoSource.CodFT), Nothing, documentoSource.CodFT)
                ' A failed header save returns False after the export line has been flagged and
                ' the source line may already have been saved in the first pass.
                If documentoSource.Save("Export_FT", "CodFT") = False Then
                    BrirobexComponents.MessageBox.Show("Erro ao gravar estado de exportação do documento de origem!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return False
                End If
            Case "Export_OP"
                ' Update document export state
                documentoSource.Export_OP = False
                ' Each case below repeats the same three steps on its own fields: clear the flag,
                ' remove the code from the list when documentLineId is 0, and turn a blank result
                ' into Nothing before saving.
                If documentLineId = 0 Then documentoSource.CodOP = RemoverCodigoLista(documentoSource.CodOP, documento.Codigo)
                documentoSource.CodOP = If(String.IsNullOrWhiteSpace(documentoSource.CodOP), Nothing, documentoSource.CodOP)
                If documentoSource.Save("Export_OP", "CodOP") = False Then
                    BrirobexComponents.MessageBox.Show("Erro ao gravar estado de exportação do documento de origem!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return False
                End If
            Case "Export_OPM"
                ' Update document export state
                documentoSource.Export_OPM = False
                If documentLineId = 0 Then documentoSource.CodOPM = RemoverCodigoLista(documentoSource.CodOPM, documento.Codigo)
                documentoSource.CodOPM = If(String.IsNullOrWhiteSpace(documentoSource.CodOPM), Nothing, documentoSource.CodOPM)
                If documentoSource.Save("Export_OPM", "CodOPM") = False Then
                    BrirobexComponents.MessageBox.Show("Erro ao gravar estado de exportação do documento de origem!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return False
                End If
            Case "Export_OPNC"
                ' Update document export state
                documentoSource.Export_OPNC = False
                If documentLineId = 0 Then documentoSource.CodOPNC = RemoverCodigoLista(documentoSource.CodOPNC, documento.Codigo)
                documentoSource.CodOPNC = If(String.IsNullOrWhiteSpace(documentoSource.CodOPNC), Nothing, documentoSource.CodOPNC)
                If documentoSource.Save("Export_OPNC", "CodOPNC") = False Then
                    BrirobexComponents.MessageBox.Show("Erro ao gravar estado de exportação do documento de origem!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return False
                End If
            Case "Export_OPMT"
                ' Update document export state
                documentoSource.Export_OPMT = False
                If documentLineId = 0 Then documentoSource.CodOPMT = RemoverCodigoLista(documentoSource.CodOPMT, documento.Codigo)
                documentoSource.CodOPMT = If(String.IsNullOrWhiteSpace(documentoSource.CodOPMT), Nothing, documentoSource.CodOPMT)
                If documentoSource.Save("Export_OPMT", "CodOPMT") = False Then
                    BrirobexComponents.MessageBox.Show("Erro ao gravar estado de exportação do documento de origem!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return False
                End If
            Case "Export_GRM"
                ' Update document export state
                documentoSource.Export_GRM = False
                If documentLineId = 0 Then documentoSource.CodGRM = RemoverCodigoLista(documentoSource.CodGRM, documento.Codigo)
                documentoSource.CodGRM = If(String.IsNullOrWhiteSpace(documentoSource.CodGRM), Nothing, documentoSource.CodGRM)
                If documentoSource.Save("Export_GRM", "CodGRM") = False Then
                    BrirobexComponents.MessageBox.Show("Erro ao gravar estado de exportação do documento de origem!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return False
                End If
            Case "Export_GT"
                ' Update document export state
                documentoSource.Export_GT = False
                If documentLineId = 0 Then documentoSource.CodGT = RemoverCodigoLista(documentoSource.CodGT, documento.Codigo)
                documentoSource.CodGT = If(String.IsNullOrWhiteSpace(documentoSource.CodGT), Nothing, documentoSource.CodGT)
                If documentoSource.Save("Export_GT", "CodGT") = False Then
                    BrirobexComponents.MessageBox.Show("Erro ao gravar estado de exportação do documento de origem!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return False
                End If
            Case "Export_GTO"
                ' Update document export state
                documentoSource.Export_GTO = False
                If documentLineId = 0 Then documentoSource.CodGTO = RemoverCodigoLista(documentoSource.CodGTO, documento.Codigo)
                documentoSource.CodGTO = If(String.IsNullOrWhiteSpace(documentoSource.CodGTO), Nothing, documentoSource.CodGTO)
                If documentoSource.Save("Export_GTO", "CodGTO") = False Then
                    BrirobexComponents.MessageBox.Show("Erro ao gravar estado de exportação do documento de origem!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return False
                End If
            Case "Export_NTD"
                ' Update document export state
                documentoSource.Export_NTD = False
                If documentLineId = 0 Then documentoSource.CodNTD = RemoverCodigoLista(documentoSource.CodNTD, documento.Codigo)
                documentoSource.CodNTD = If(String.IsNullOrWhiteSpace(documentoSource.CodNTD), Nothing, documentoSource.CodNTD)
                If documentoSource.Save("Export_NTD", "CodNTD") = False Then
                    BrirobexComponents.MessageBox.Show("Erro ao gravar estado de exportação do documento de origem!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return False
                End If
            ' Types 11, 18 and 32 all arrive here, so each of them clears Export_NTC and edits
            ' CodNTC on the source header.
            Case "Export_NTC", "Export_NTCA"
                ' Update document export state
                documentoSource.Export_NTC = False
                If documentLineId = 0 Then documentoSource.CodNTC = RemoverCodigoLista(documentoSource.CodNTC, documento.Codigo)
                documentoSource.CodNTC = If(String.IsNullOrWhiteSpace(documentoSource.CodNTC), Nothing, documentoSource.CodNTC)
                If documentoSource.Save("Export_NTC", "CodNTC") = False Then
                    BrirobexComponents.MessageBox.Show("Erro ao gravar estado de exportação do documento de origem!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return False
                End If
            Case "Export_ORC"
                ' Update document export state
                documentoSource.Export_ORC = False
                ' Visual Basic identifiers are not case-sensitive, so CodOrc is the same property
                ' that the line pass wrote as CodORC.
                If documentLineId = 0 Then documentoSource.CodOrc = RemoverCodigoLista(documentoSource.CodOrc, documento.Codigo)
                documentoSource.CodOrc = If(String.IsNullOrWhiteSpace(documentoSource.CodOrc), Nothing, documentoSource.CodOrc)
                If documentoSource.Save("Export_ORC", "CodORC") = False Then
                    BrirobexComponents.MessageBox.Show("Erro ao gravar estado de exportação do documento de origem!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return False
                End If
            Case "Export_VND"
                ' Update document export state
                documentoSource.Export_VND = False
                If documentLineId = 0 Then documentoSource.CodVND = RemoverCodigoLista(documentoSource.CodVND, documento.Codigo)
                documentoSource.CodVND = If(String.IsNullOrWhiteSpace(documentoSource.CodVND), Nothing, documentoSource.CodVND)
                If documentoSource.Save("Export_VND", "CodVND") = False Then
                    BrirobexComponents.MessageBox.Show("Erro ao gravar estado de exportação do documento de origem!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return False
                End If
            Case "Export_DEV"
                ' Update document export state
                documentoSource.Export_DEV = False
                If documentLineId = 0 Then documentoSource.CodDEV = RemoverCodigoLista(documentoSource.CodDEV, documento.Codigo)
                documentoSource.CodDEV = If(String.IsNullOrWhiteSpace(documentoSource.CodDEV), Nothing, documentoSource.CodDEV)
                If documentoSource.Save("Export_DEV", "CodDEV") = False Then
                    BrirobexComponents.MessageBox.Show("Erro ao gravar estado de exportação do documento de origem!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return False
                End If
            Case "Export_EMP"
                ' Update document export state
                documentoSource.Export_EMP = False
                If documentLineId = 0 Then documentoSource.CodEMP = RemoverCodigoLista(documentoSource.CodEMP, documento.Codigo)
                documentoSource.CodEMP = If(String.IsNullOrWhiteSpace(documentoSource.CodEMP), Nothing, documentoSource.CodEMP)
                If documentoSource.Save("Export_EMP", "CodEMP") = False Then
                    BrirobexComponents.MessageBox.Show("Erro ao gravar estado de exportação do documento de origem!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return False
                End If
            Case "Export_ENC"
                ' Update document export state
                documentoSource.Export_ENC = False
                If documentLineId = 0 Then documentoSource.CodENC = RemoverCodigoLista(documentoSource.CodENC, documento.Codigo)
                documentoSource.CodENC = If(String.IsNullOrWhiteSpace(documentoSource.CodENC), Nothing, documentoSource.CodENC)
                If documentoSource.Save("Export_ENC", "CodENC") = False Then
                    BrirobexComponents.MessageBox.Show("Erro ao gravar estado de exportação do documento de origem!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return False
                End If
            Case "Export_NC"
                ' Update document export state
                documentoSource.Export_NC = False
                ' Cod_NC gets the same list removal and blank-to-Nothing treatment as the other
                ' code fields.
                If documentLineId = 0 Then documentoSource.Cod_NC = RemoverCodigoLista(documentoSource.Cod_NC, documento.Codigo)
                documentoSource.Cod_NC = If(String.IsNullOrWhiteSpace(documentoSource.Cod_NC), Nothing, documentoSource.Cod_NC)
                ' This is the only header save that is also given BLOQUEIA_EXPORTACOES, a field
                ' this method never assigns.
                If documentoSource.Save("Export_NC", "Cod_NC", "BLOQUEIA_EXPORTACOES") = False Then
                    BrirobexComponents.MessageBox.Show("Erro ao gravar estado de exportação do documento de origem!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return False
                End If
        End Select

        ' Reached after the header pass for every type that has a field pair. This includes types
        ' whose source line code did not match, in which case the line was left as it was but the
        ' header flag was still cleared.
        Return True

    End Function

End Class
