' Records that selected lines of a source document were carried over into a destination document,
' by writing one header row and one child row per selected line into the export table. The source
' header, its lines, the destination header, both document types, the destination lines and a
' server date are loaded and checked first. Then the header row is checked against earlier exports
' and saved, and each comma-separated source line id gets a child row linked by ParentId and
' paired with a destination line by barcode. Source types 3 to 6 are then passed to DocumentIssue.
' Every failure shows a warning and returns False, and this method leaves rows already saved in
' place.
Partial Public Class DocumentosController

    ''' <summary>
    ''' CodDocSelec and NewCodDocumento are the codes of the source and destination headers, and
    ''' lineIdsText is a comma-separated list of source line ids. Returns True only when every
    ''' check, save and the optional issue step succeed.
    ''' </summary>
    Public Shared Function SaveDocumentExport(modelContext As Brirobex.Model.ModelContext, CodDocSelec As String, NewCodDocumento As String, lineIdsText As String) As Boolean

        Try

            ' The header is located by its code (the third constructor argument), and Refresh
            ' fills its fields from storage.
            Dim newHeaderDoc As New Model.DocumentoCbTable(modelContext, Nothing, CodDocSelec)

            If newHeaderDoc.Refresh() = False Then
                ' A failed Refresh leaves its error in LastException, so it is logged before the
                ' user sees the warning; the null-field checks below have no exception to log.
                modelContext.LogException(modelContext.LastException)
                BrirobexComponents.MessageBox.Show("Erro ao ler documento de origem!",
                                Application.ProductName,
                                MessageBoxButtons.OK,
                                MessageBoxIcon.Warning)
                Return False
            End If
            ' Emitir, InvoiceStatus and Tipo_Doc must all be present: Emitir chooses the type code
            ' and issue date of the export row, and Tipo_Doc selects the document type record.
            If IsNothing(newHeaderDoc.Emitir) Then
                BrirobexComponents.MessageBox.Show("Erro ao verificar estado de emissão de documento de origem!",
                                Application.ProductName,
                                MessageBoxButtons.OK,
                                MessageBoxIcon.Warning)
                Return False
            End If
            If IsNothing(newHeaderDoc.InvoiceStatus) Then
                BrirobexComponents.MessageBox.Show("Erro ao verificar estado de documento de origem!",
                                Application.ProductName,
                                MessageBoxButtons.OK,
                                MessageBoxIcon.Warning)
                Return False
            End If
            If IsNothing(newHeaderDoc.Tipo_Doc) Then
                BrirobexComponents.MessageBox.Show("Erro ao verificar tipo de documento de origem!",
                                Application.ProductName,
                                MessageBoxButtons.OK,
                                MessageBoxIcon.Warning)
                Return False
            End If

            ' GetLines returns Nothing on a read error; the source line count is used only for
            ' SLinesCount.
            Dim lines As Dictionary(Of String, Brirobex.Model.DocumentoLnTable) = newHeaderDoc.GetLines()
            If IsNothing(lines) Then
                modelContext.LogException(modelContext.LastException)
                BrirobexComponents.MessageBox.Show("Erro ao ler corpo do documento de origem!",
                                Application.ProductName,
                                MessageBoxButtons.OK,
                                MessageBoxIcon.Warning)
                Return False
            End If

            ' The destination header is loaded and checked in the same way as the source header.
            Dim tmpDoc As New Model.DocumentoCbTable(modelContext, Nothing, NewCodDocumento)

            If tmpDoc.Refresh() = False Then
                modelContext.LogException(modelContext.LastException)
                BrirobexComponents.MessageBox.Show("Erro ao ler documento de destino!",
                                Application.ProductName,
                                MessageBoxButtons.OK,
                                MessageBoxIcon.Warning)
                Return False
            End If
            If IsNothing(tmpDoc.Emitir) Then
                BrirobexComponents.MessageBox.Show("Erro ao verificar estado de emissão de documento de destino!",
                                Application.ProductName,
                                MessageBoxButtons.OK,
                                MessageBoxIcon.Warning)
                Return False
            End If
            If IsNothing(tmpDoc.InvoiceStatus) Then
                BrirobexComponents.MessageBox.Show("Erro ao verificar estado de documento de destino!",
                                Application.ProductName,
                                MessageBoxButtons.OK,
                                MessageBoxIcon.Warning)
                Return False
            End If
            If IsNothing(tmpDoc.Tipo_Doc) Then
                BrirobexComponents.MessageBox.Show("Erro ao verificar tipo de documento de destino!",
                                Application.ProductName,
                                MessageBoxButtons.OK,
                                MessageBoxIcon.Warning)
                Return False
            End If

            ' The type record of the source document supplies the code stored in STypeCode.
            Dim stm As New Brirobex.Model.TiposDocumentosTable(modelContext, Nothing, newHeaderDoc.Tipo_Doc)

            If stm.Refresh() = False Then
                modelContext.LogException(modelContext.LastException)
                BrirobexComponents.MessageBox.Show("Erro ao ler tipo de documento de origem!",
                                Application.ProductName,
                                MessageBoxButtons.OK,
                                MessageBoxIcon.Warning)
                Return False
            End If
            If IsNothing(stm.Abreviatura) Then
                BrirobexComponents.MessageBox.Show("Erro ao verificar abreviatura de tipo de documento de origem!",
                                Application.ProductName,
                                MessageBoxButtons.OK,
                                MessageBoxIcon.Warning)
                Return False
            End If
            If IsNothing(stm.TmpAbrv) Then
                BrirobexComponents.MessageBox.Show("Erro ao verificar abreviatura temporária de tipo de documento de origem!",
                                Application.ProductName,
                                MessageBoxButtons.OK,
                                MessageBoxIcon.Warning)
                Return False
            End If

            ' The destination type record is loaded and checked in the same way to fill DTypeCode.
            Dim dtm As New Brirobex.Model.TiposDocumentosTable(modelContext, Nothing, tmpDoc.Tipo_Doc)

            If dtm.Refresh() = False Then
                modelContext.LogException(modelContext.LastException)
                BrirobexComponents.MessageBox.Show("Erro ao ler tipo de documento de destino!",
                                Application.ProductName,
                                MessageBoxButtons.OK,
                                MessageBoxIcon.Warning)
                Return False
            End If
            If IsNothing(dtm.Abreviatura) Then
                BrirobexComponents.MessageBox.Show("Erro ao verificar abreviatura de tipo de documento de destino!",
                                Application.ProductName,
                                MessageBoxButtons.OK,
                                MessageBoxIcon.Warning)
                Return False
            End If
            If IsNothing(dtm.TmpAbrv) Then
                BrirobexComponents.MessageBox.Show("Erro ao verificar abreviatura temporária de tipo de documento de destino!",
                                Application.ProductName,
                                MessageBoxButtons.OK,
                                MessageBoxIcon.Warning)
                Return False
            End If

            ' These destination lines are the candidates matched to each selected source line
            ' inside the loop.
            Dim tmpLines As Dictionary(Of String, Brirobex.Model.DocumentoLnTable) = tmpDoc.GetLines
            If IsNothing(tmpLines) Then
                modelContext.LogException(modelContext.LastException)
                BrirobexComponents.MessageBox.Show("Erro ao ler corpo do documento de destino!",
                                Application.ProductName,
                                MessageBoxButtons.OK,
                                MessageBoxIcon.Warning)
                Return False
            End If

            Dim serverDateTime As DateTime? = newHeaderDoc.GetDate
            If IsNothing(serverDateTime) Then
                modelContext.LogException(modelContext.LastException)
                BrirobexComponents.MessageBox.Show("Erro ao obter data do servidor!",
                                Application.ProductName,
                                MessageBoxButtons.OK,
                                MessageBoxIcon.Warning)
                Return False
            End If

            ' Split does no trimming and keeps empty entries, so "12,15" gives two ids, "12,,15"
            ' gives three with an empty one, and an empty text gives one empty id.
            Dim newLines As String() = lineIdsText.Split(","c)
            ' Init is called before any field is set; the fields are then all assigned explicitly.
            Dim exportTable As New Model.DocumentExportTable(modelContext, Nothing, Nothing)
            exportTable.Init()
            ' A ParentId of Nothing together with empty line ids marks this row as the header;
            ' child rows point back to it.
            exportTable.ParentId = Nothing
            ' The counts are narrowed to Short, so a count above 32767 raises an overflow
            ' exception, which the Catch block handles.
            exportTable.SLinesCount = New Nullable(Of Short)(lines.Count)
            ' DLinesCount holds the number of requested source line ids, not the number of lines
            ' in the destination document.
            exportTable.DLinesCount = New Nullable(Of Short)(newLines.Count)
            exportTable.STypeId = newHeaderDoc.Tipo_Doc
            exportTable.STypeCode = If(newHeaderDoc.Emitir, stm.Abreviatura, stm.TmpAbrv)
            exportTable.DTypeId = tmpDoc.Tipo_Doc
            exportTable.DTypeCode = If(tmpDoc.Emitir, dtm.Abreviatura, dtm.TmpAbrv)
            exportTable.SId = newHeaderDoc.EntityId
            exportTable.SCode = newHeaderDoc.EntityId2
            exportTable.DId = tmpDoc.EntityId
            exportTable.DCode = tmpDoc.EntityId2
            exportTable.SIssued = newHeaderDoc.Emitir
            exportTable.DIssued = tmpDoc.Emitir
            ' The issue date is kept only for an issued document, otherwise Nothing.
            exportTable.SIssuedDate = If(newHeaderDoc.Emitir, newHeaderDoc.DataEmissao, Nothing)
            exportTable.DIssuedDate = If(tmpDoc.Emitir, tmpDoc.DataEmissao, Nothing)
            exportTable.SStatus = newHeaderDoc.InvoiceStatus
            exportTable.DStatus = tmpDoc.InvoiceStatus
            exportTable.SLineId = Nothing
            exportTable.SLineCode = Nothing
            exportTable.DLineId = Nothing
            exportTable.DLineCode = Nothing
            exportTable.IsExportedForce = False
            exportTable.IsActive = True
            exportTable.IsDeleted = False
            exportTable.CreatedAt = serverDateTime
            exportTable.CreatedBy = Principal.lblUser.Text
            exportTable.UpdatedAt = Nothing
            exportTable.UpdatedBy = Nothing
            exportTable.DeletedAt = Nothing
            exportTable.DeletedBy = Nothing

            ' WasExported returns a negative value on a read error, a positive value when a
            ' matching export already exists, and zero when the header may be saved.
            Dim result As Long = exportTable.WasExported()
            If result < 0 Then
                modelContext.LogException(modelContext.LastException)
                BrirobexComponents.MessageBox.Show("Erro ao ler verificar estado da exportação!",
                                Application.ProductName,
                                MessageBoxButtons.OK,
                                MessageBoxIcon.Warning)
                Return False
            ElseIf result > 0 Then
                BrirobexComponents.MessageBox.Show("Erro: cabeçalho já exportado!",
                                Application.ProductName,
                                 MessageBoxButtons.OK,
                                 MessageBoxIcon.Warning)
                Return False
            Else
                ' The header must be saved before the loop, since its EntityId becomes the
                ' ParentId of every child row.
                If exportTable.Save(Nothing) = False Then
                    modelContext.LogException(modelContext.LastException)
                    BrirobexComponents.MessageBox.Show("Erro ao gravar cabeçalho de exportação!",
                                    Application.ProductName,
                                    MessageBoxButtons.OK,
                                    MessageBoxIcon.Warning)
                    Return False
                End If
            End If

            ' Lines are processed in list order; a failure on any id stops the method while the
            ' header and earlier child rows stay saved.
            For Each nl As String In newLines

                ' Unlike the headers, each line is located by its id (the second constructor
                ' argument).
                Dim lineTable As New Model.DocumentoLnTable(modelContext, nl, Nothing)

                If lineTable.Refresh() = False Then
                    modelContext.LogException(modelContext.LastException)
                    BrirobexComponents.MessageBox.Show("Erro ao ler linha de documento de origem!",
                                    Application.ProductName,
                                    MessageBoxButtons.OK,
                                    MessageBoxIcon.Warning)
                    Return False
                End If

                If IsNothing(lineTable.Linha) Then
                    BrirobexComponents.MessageBox.Show("Erro ao verificar número de linha de documento de origem!",
                                   Application.ProductName,
                                   MessageBoxButtons.OK,
                                   MessageBoxIcon.Warning)
                    Return False
                End If
                ' Codigo must match the source header's EntityId, so an id belonging to another
                ' document stops the export.
                If lineTable.Codigo <> newHeaderDoc.EntityId Then
                    BrirobexComponents.MessageBox.Show("Erro ao verificar integridade de linha de documento de origem!",
                                   Application.ProductName,
                                   MessageBoxButtons.OK,
                                   MessageBoxIcon.Warning)
                    Return False
                End If

                ' The first destination line in dictionary order with the same CBarras is chosen,
                ' so several source lines sharing a barcode all pair with that same destination
                ' line.
                Dim tmpLine As Model.DocumentoLnTable = Nothing
                For Each tl As Model.DocumentoLnTable In tmpLines.Values
                    If tl.CBarras = lineTable.CBarras Then
                        tmpLine = tl
                        Exit For
                    End If
                Next
                ' Without a barcode match the first destination line is used; if the destination
                ' has no lines, First throws and the Catch block returns False.
                If IsNothing(tmpLine) = True Then
                    tmpLine = tmpLines.Values.First
                End If
                If IsNothing(tmpLine.Linha) Then
                    BrirobexComponents.MessageBox.Show("Erro ao verificar número de linha de documento de destino!",
                                   Application.ProductName,
                                   MessageBoxButtons.OK,
                                   MessageBoxIcon.Warning)
                    Return False
                End If
                ' The paired destination line must belong to the destination header, which is
                ' checked the same way as the source line.
                If tmpLine.Codigo <> tmpDoc.EntityId Then
                    BrirobexComponents.MessageBox.Show("Erro ao verificar integridade de linha de documento de destino!",
                                   Application.ProductName,
                                   MessageBoxButtons.OK,
                                   MessageBoxIcon.Warning)
                    Return False
                End If

                ' Each child row repeats the header's type, document, issue and status fields and
                ' adds the ids and line numbers of the paired source and destination lines.
                Dim exportLineTable As New Model.DocumentExportTable(modelContext, Nothing, Nothing)
                exportLineTable.Init()
                exportLineTable.ParentId = exportTable.EntityId
                exportLineTable.SLinesCount = Nothing
                exportLineTable.DLinesCount = Nothing
                exportLineTable.STypeId = exportTable.STypeId
                exportLineTable.STypeCode = exportTable.STypeCode
                exportLineTable.DTypeId = exportTable.DTypeId
                exportLineTable.DTypeCode = exportTable.DTypeCode
                exportLineTable.SId = exportTable.SId
                exportLineTable.SCode = exportTable.SCode
                exportLineTable.DId = exportTable.DId
                exportLineTable.DCode = exportTable.DCode
                exportLineTable.SIssued = exportTable.SIssued
                exportLineTable.DIssued = exportTable.DIssued
                exportLineTable.SIssuedDate = exportTable.SIssuedDate
                exportLineTable.DIssuedDate = exportTable.DIssuedDate
                exportLineTable.SStatus = exportTable.SStatus
                exportLineTable.DStatus = exportTable.DStatus
                exportLineTable.SLineId = lineTable.EntityId
                exportLineTable.SLineCode = lineTable.Linha
                exportLineTable.DLineId = tmpLine.EntityId
                exportLineTable.DLineCode = tmpLine.Linha
                exportLineTable.IsExportedForce = False
                exportLineTable.IsActive = True
                exportLineTable.IsDeleted = False
                ' Each child row takes its own date from GetDate, so its CreatedAt can differ from
                ' the header's.
                exportLineTable.CreatedAt = exportLineTable.GetDate
                exportLineTable.CreatedBy = Principal.lblUser.Text
                exportLineTable.UpdatedAt = Nothing
                exportLineTable.UpdatedBy = Nothing
                exportLineTable.DeletedAt = Nothing
                exportLineTable.DeletedBy = Nothing

                ' The same three-way result is applied per line, so a line exported before ends
                ' the method with the rows already saved left in place.
                Dim lineResult As Long = exportLineTable.WasExported()

                If lineResult < 0 Then
                    modelContext.LogException(modelContext.LastException)
                    BrirobexComponents.MessageBox.Show("Erro ao ler verificar estado da exportação da linha!",
                                    Application.ProductName,
                                    MessageBoxButtons.OK,
                                    MessageBoxIcon.Warning)
                    Return False
                ElseIf lineResult > 0 Then
                    BrirobexComponents.MessageBox.Show("Erro: linha já exportada!",
                                    Application.ProductName,
                                    MessageBoxButtons.OK,
                                    MessageBoxIcon.Warning)
                    Return False
                Else
                    If exportLineTable.Save(Nothing) = False Then
                        modelContext.LogException(modelContext.LastException)
                        BrirobexComponents.MessageBox.Show("Erro ao gravar detalhe de exportação!",
                                         Application.ProductName,
                                         MessageBoxButtons.OK,
                                         MessageBoxIcon.Warning)
                        Return False
                    End If
                End If


            Next

            ' Only source types 3, 4, 5 and 6 reach DocumentIssue, which receives the source
            ' header and the current user name; other types finish without it.
            Select Case exportTable.STypeId
                Case 3, 4, 5, 6
                    If exportTable.DocumentIssue(newHeaderDoc, Principal.lblUser.Text) = False Then
                        modelContext.LogException(modelContext.LastException)
                        BrirobexComponents.MessageBox.Show("Erro ao assinalar OF, como emitida, na tabela de exportações!",
                                        Application.ProductName,
                                        MessageBoxButtons.OK,
                                        MessageBoxIcon.Warning)
                        Return False
                    End If
            End Select

            Return True

        Catch ex As Exception
            ' Any exception raised above, such as the Short overflow or First on an empty line
            ' set, is logged and reported with a single generic message.
            modelContext.LogException(ex)
            BrirobexComponents.MessageBox.Show("Erro inesperado ao atualizar tabela de exportação!",
                            Application.ProductName,
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Warning)
            Return False
        End Try
    End Function

End Class
