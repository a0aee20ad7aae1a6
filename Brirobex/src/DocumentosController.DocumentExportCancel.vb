' Cancels or deletes a document and undoes the export links that tie it to the document it was
' created from. It reads the document's export tracking, which maps document types to dictionaries
' of ids and strings. The origin type is the key enumerated just before the document's own type.
' The origin's ids are the documents whose lines and header still point at this one. In cancel
' mode it first checks the reason and that the client and server clocks agree. It then marks the
' header (and any final document) with status "A", re-signs the final document and creates a QR
' code where the type needs one. Afterwards it clears the matching export flag and code on every
' origin document, then flags the tracking row as cancelled or deleted.
Imports System.Drawing.Imaging
Imports Brirobex.Model

Partial Public Class DocumentosController

#Region "Cancelamentos de Documentos com Rastreamento"


    ''' <summary>
    ''' Returns True only when every step succeeds; otherwise it returns False at the first failure,
    ''' and in most paths errorMessage says why. Steps already saved before a later failure are not
    ''' undone here, except on the QR-code paths, which roll back the model context's transaction.
    ''' With delete set to True, the reason check, header status changes, final-document signing and
    ''' QR code are all skipped, but origin links are still cleared and DocumentDelete is used
    ''' instead of DocumentCancel.
    ''' </summary>
    Public Function DocumentExportCancel(ByVal documentoCb As DocumentoCbTable, Optional ByVal delete As Boolean = False, Optional ByVal docFinalCb As DocFinalCbTable = Nothing, Optional ByVal reason As String = Nothing, Optional ByRef errorMessage As String = "") As Boolean

        ' One export-table instance, initialised once, serves both the tracking read at the start
        ' and the final DocumentCancel/DocumentDelete call at the end.
        Dim exportation As Model.DocumentExportTable = New Model.DocumentExportTable(Me._modelContext)
        exportation.Init()

        ' ler tabela de export
        Dim tracking As Dictionary(Of Integer, Dictionary(Of Long, String)) = exportation.DocumentTracking(documentoCb)

        ' Three guards run before any write, each with its own message: tracking could not be read
        ' at all, it has no entries, or its first entry is empty. After them, the first key and
        ' its first value are known to exist, so the ElementAtOrDefault(0) lookups below always
        ' hit a real entry.
        If IsNothing(tracking) Then
            errorMessage = "Erro ao ler tabela de exportações!"
            Return False
        End If

        If tracking.Count = 0 Then
            errorMessage = "Erro ao ler tabela de exportações #2!"
            Return False
        End If

        ' Only the first entry is checked for emptiness here; emptiness of the origin entry is
        ' checked separately once the origin type is known.
        If tracking(tracking.Keys.ElementAtOrDefault(0)).Count = 0 Then
            errorMessage = "Erro ao ler tabela de exportações #3"
            Return False
        End If

        ' verificar se o documento a cancelar tem documento de origem

        If Not tracking.ContainsKey(documentoCb.Tipo_Doc) Then

            ' When the document's own type is not among the tracking keys, the tracking is
            ' accepted only if the first value of the first entry is exactly the literal "---".
            ' Any other value stops the method before anything is changed.
            If tracking(tracking.Keys.ElementAtOrDefault(0))(tracking(tracking.Keys.ElementAtOrDefault(0)).Keys.ElementAtOrDefault(0)) <> "---" Then
                errorMessage = "Erro ao rastrear documento!"
                Return False
            End If

        End If

        ' obter tipo de documento de origem
        Dim documentoOrigem As Integer = 0

        ' The origin type is the last key enumerated before the document's own type. Example: keys
        ' enumerate as OrcamentoCliente then FaturaCliente, and the document is FaturaCliente; the
        ' loop sets documentoOrigem to OrcamentoCliente and exits on the next key. If the
        ' document's type is the first key, documentoOrigem stays 0, which means "no origin" for
        ' the rest of the method. If the type is absent, the loop runs to the end and the last key
        ' is taken.
        For Each tipoDoc In tracking.Keys
            If tipoDoc = documentoCb.Tipo_Doc Then
                Exit For
            End If

            documentoOrigem = tipoDoc
        Next

        ' algo está errado, referência a documento de origem não faz sentido
        If documentoOrigem <> 0 Then

            ' An origin type with no ids would leave nothing to unlink, so it is treated as a
            ' tracking error rather than silently skipped.
            If tracking(documentoOrigem).Count() = 0 Then
                errorMessage = "Erro ao obter informações de rastreio de documento!"
                Return False
            End If

        End If

        ' fazer o cancelamento de export segundo o tipo de documento
        Dim campoExport_DocOrigem As String = String.Empty
        Dim campoCod_DocFinal As String = String.Empty
        Dim tabelaDocOrigem As Dictionary(Of Long, String) = Nothing

        ' The keys of tabelaDocOrigem are the ids of the origin documents loaded and updated in
        ' the unlink loop further down; it stays Nothing when there is no origin.
        If documentoOrigem <> 0 Then
            tabelaDocOrigem = tracking(documentoOrigem)
        End If

        ' Maps the document's type to the name of the export flag column on origin documents. The
        ' name is matched as a string in both unlink Select blocks below, so every name used here
        ' must appear there too. Types that share a name clear the same column. An empty name, as
        ' for client quotes, client credit notes and unlisted types, makes the unlink loop load
        ' the origin documents but change nothing on them.
        Select Case documentoCb.Tipo_Doc
            Case Inovaxe.DocumentType.FaturaCliente, Inovaxe.DocumentType.NotaDebitoCliente
                campoExport_DocOrigem = "Export_FT"

            Case Inovaxe.DocumentType.OrcamentoCliente
                campoExport_DocOrigem = String.Empty
                campoCod_DocFinal = String.Empty

            Case Inovaxe.DocumentType.OrdemProducao
                campoExport_DocOrigem = "Export_OP"

            Case Inovaxe.DocumentType.OrdemProducaoModSimplificado

                campoExport_DocOrigem = "Export_OPM"

            Case Inovaxe.DocumentType.OrdemProducaoNivelConformidade

                campoExport_DocOrigem = "Export_OPNC"

            Case Inovaxe.DocumentType.OrdemProducaoNivelConformidadeModTeste

                campoExport_DocOrigem = "Export_OPMT"

            Case Inovaxe.DocumentType.GuiaReqMaterial, Inovaxe.DocumentType.GuiaReqMaterialConcessao

                campoExport_DocOrigem = "Export_GRM"

            Case Inovaxe.DocumentType.GuiaTransporte, Inovaxe.DocumentType.GuiaTransporteAssistencia

                campoExport_DocOrigem = "Export_GT"

            Case Inovaxe.DocumentType.GuiaTransporteOficinaAssistencia

                campoExport_DocOrigem = "Export_GTO"

            Case Inovaxe.DocumentType.NotaDebitoFornecedor, Inovaxe.DocumentType.NotaDebitoEntidadeEstrangeira

                campoExport_DocOrigem = "Export_NTD"

            Case Inovaxe.DocumentType.NotaCreditoFornecedor, Inovaxe.DocumentType.NotaCreditoEntidadeEstrangeira

                campoExport_DocOrigem = "Export_NTC"

            Case Inovaxe.DocumentType.OrcamentoFornecedor

                campoExport_DocOrigem = "Export_ORC"

            Case Inovaxe.DocumentType.Vendas, Inovaxe.DocumentType.VendasBalcao

                campoExport_DocOrigem = "Export_VND"

            Case Inovaxe.DocumentType.NotaCreditoCliente

                campoExport_DocOrigem = String.Empty
                campoCod_DocFinal = String.Empty

            Case Inovaxe.DocumentType.DevolucaoDocAssistencia, Inovaxe.DocumentType.DevolucaoMaterial

                campoExport_DocOrigem = "Export_DEV"

            Case Inovaxe.DocumentType.EmprestimosMaterial

                campoExport_DocOrigem = "Export_EMP"

            Case Inovaxe.DocumentType.EncomendasFornecedor

                campoExport_DocOrigem = "Export_ENC"

            Case Inovaxe.DocumentType.NaoConformidade

                campoExport_DocOrigem = "Export_NC"

            Case Inovaxe.DocumentType.FaturasAdiantamentoCliente

                ' Advance invoices use the same flag and code columns as ordinary client invoices
                ' and client debit notes, so cancelling either clears the Export_FT/CodFT link.
                campoExport_DocOrigem = "Export_FT"

            Case Inovaxe.DocumentType.NotaCreditoClienteAdiantamento

                ' Client advance credit notes share Export_NTC/CodNTC with supplier and
                ' foreign-entity credit notes.
                campoExport_DocOrigem = "Export_NTC"

            Case Else

                campoExport_DocOrigem = String.Empty
                campoCod_DocFinal = String.Empty

        End Select

        ' verificar se motivo está preenchido
        If (Not delete) And IsNothing(reason) Then
            ' A reason is required only when cancelling, because it is written into Observacoes
            ' below; deleting needs none. This first check catches Nothing.
            errorMessage = "O motivo tem que estar preenchido!"
            Return False
        End If

        ' verificar se motivo está preenchido (vazio)
        If (Not delete) And If(IsNothing(reason), 0, reason.Trim.Length) = 0 Then
            ' Reached when the reason is whitespace only, for example "   " trims to length 0. The
            ' If fallback keeps Trim from running on Nothing, which matters because And evaluates
            ' both sides.
            errorMessage = "O motivo tem que estar preenchido (vazio)!"
            Return False
        End If


        ' Documents flagged Emitir whose type is in TipoDocumentosEmissao must come with their
        ' final document, since cancelling also re-signs it. The check applies in delete mode as
        ' well. For other documents docFinalCb may be Nothing, and the final-document block is
        ' then skipped.
        If documentoCb.Emitir AndAlso DocumentoCbTable.TipoDocumentosEmissao.Contains(documentoCb.Tipo_Doc) AndAlso IsNothing(docFinalCb) Then
            errorMessage = "Erro ao carregar documento final (obrigatório)!"
            Return False
        End If

        ' Cancelar / apagar cabeçalho
        If Not delete Then

            ' 2016/04/11 - Preencher o código do Operador do Cabeçalho e da Linha
            Dim currentUser As String = Principal.lblUser.Text

            ' The operator name comes from the user label on the Principal form and is stamped
            ' into Modificado on both headers. "(Unknown)" is used if the label has no text
            ' object.
            If IsNothing(currentUser) Then
                currentUser = "(Unknown)"
            End If

            Dim dateTimeNow As DateTime = DateTime.Now  ' datetime from client pc

            ' Server time, not client time, is the one written into the modification stamp; client
            ' time is used only for the synchronisation check below.
            Dim dateTimeServerNow As DateTime = documentoCb.GetDate().Value ' datetime from server

            If IsNothing(dateTimeNow) Then
                errorMessage = "Erro ao obter data do cliente!"
                Return False
            End If

            If IsNothing(dateTimeServerNow) Then
                errorMessage = "Erro ao obter data do servidor!"
                Return False
            End If


            ' if dates differ by more than 2 minutes then cancel the operation
            Dim difTimeNowAndServerNow As Double = (dateTimeServerNow - dateTimeNow).TotalMinutes

            ' The absolute difference blocks drift in either direction. Example: server 10:03 and
            ' client 10:00 gives 3 minutes and the cancel is refused; a 1.5 minute gap passes.
            ' Nothing has been saved yet at this point.
            If Math.Abs(difTimeNowAndServerNow) > 2 Then
                errorMessage = "Erro: a data do servidor e do posto não estão sincronizadas!"
                Return False
            End If

            Dim minutosServerNow As String = dateTimeServerNow.Minute.ToString

            ' Pads minutes to two digits so the stamp reads like a clock: minute 5 becomes "05".
            ' Day, month and hour are not padded.
            If minutosServerNow.Length = 1 Then
                minutosServerNow = "0" & minutosServerNow
            End If

            ' Status "A" marks the header as cancelled. Only the three named columns are written
            ' by the Save below, leaving other header fields as stored.
            documentoCb.InvoiceStatus = "A"
            ' The reason goes before any existing notes, joined by " - ". Example: reason "Erro"
            ' and notes "Obs" give "Erro - Obs"; with no notes the result is just "Erro".
            documentoCb.Observacoes = reason & If(IsNothing(documentoCb.Observacoes), "", " - " & documentoCb.Observacoes)
            ' The stamp has the form "user : day/month/year - hour:MM", for example "ana :
            ' 3/7/YYYY - 9:05" at 09:05, built from the server time.
            documentoCb.Modificado = String.Concat({currentUser, " : ", dateTimeServerNow.Day.ToString, "/", dateTimeServerNow.Month.ToString, "/", dateTimeServerNow.Year.ToString, " - ", dateTimeServerNow.Hour.ToString, ":", minutosServerNow})

            If documentoCb.Save({"InvoiceStatus", "Observacoes", "Modificado"}) = False Then
                errorMessage = "Erro ao gravar estado de documento!"
                Return False
            End If

            If Not IsNothing(docFinalCb) Then

                docFinalCb.InvoiceStatus = "A"
                ' Unlike the header, the final document gets the reason appended after a space.
                ' Example: notes "Obs" give "Obs Erro"; with no notes the result starts with a
                ' space, " Erro".
                docFinalCb.Observacoes = (If(IsNothing(docFinalCb.Observacoes), "", docFinalCb.Observacoes)) & " " & reason
                docFinalCb.Modificado = String.Concat({currentUser, " : ", dateTimeServerNow.Day.ToString, "/", dateTimeServerNow.Month.ToString, "/", dateTimeServerNow.Year.ToString, " - ", dateTimeServerNow.Hour.ToString, ":", minutosServerNow})

                If docFinalCb.Save({"InvoiceStatus", "Observacoes", "Modificado"}) = False Then
                    errorMessage = "Erro ao gravar estado de documento final!"
                    Return False
                End If

                ' The final document's header changed, so it is signed again after the save, and
                ' the new signature must verify before the cancel continues.
                If docFinalCb.Sign() = False Then
                    errorMessage = "Erro ao assinar cabeçalho do documento final!"
                    Return False
                End If

                ' VerifySignature reports success as the value 1; any other result is treated as
                ' an invalid signature.
                If docFinalCb.VerifySignature() <> 1 Then
                    errorMessage = "Erro: a assinatura do documento final não é válida!"
                    Return False
                End If

            End If


            ' Emission-type documents get a QR code created for their cancelled state. On both
            ' failure paths the model context's transaction is rolled back and the message is
            ' shown to the user directly; errorMessage is left as it was.
            If DocumentoCbTable.TipoDocumentosEmissao.Contains(documentoCb.Tipo_Doc) Then

                ' Criar QR-Code para Documento caso necessário
                Dim _AtQrcode As AtQrCode = Nothing

                _AtQrcode = New AtQrCode(documentoCb, Nothing)

                ' A non-empty ErrorMessage right after construction means the QR code could not be
                ' built, so nothing is saved.
                If _AtQrcode.ErrorMessage.Length > 0 Then
                    Me._modelContext.RollbackTransaction()
                    BrirobexComponents.MessageBox.Show("Erro na Criação de QRCode: " & _AtQrcode.ErrorMessage, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return False

                End If

                ' Writes the QR message text and bytes to the database; ErrorMessage is shown
                ' again if this fails.
                If _AtQrcode.SaveMessageTextAndBytesToDatabase() = False Then
                    Me._modelContext.RollbackTransaction()
                    BrirobexComponents.MessageBox.Show("Erro na Criação de QRCode: " & _AtQrcode.ErrorMessage, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return False

                End If

            End If

        End If

        ' Unlinks each origin document in two stages: first its lines, then its header. A line is
        ' changed only if its code column holds exactly this document's Codigo. Lines exported to
        ' other documents of the same type keep their links.
        If documentoOrigem <> 0 Then

            ' fazer o cancelamento de export no documento de origem

            For Each docOrigemId In tabelaDocOrigem.Keys

                ' The table object is created from the origin id alone; Refresh then loads its
                ' stored data, and a failed load stops the method.
                Dim docOrigem As DocumentoCbTable = New DocumentoCbTable(Me._modelContext, docOrigemId)

                ' ler corpo do documento de origem
                If docOrigem.Refresh() = False Then
                    errorMessage = "Erro ao ler corpo do documento de origem!"
                    Return False
                End If

                ' GetLines returns the origin's lines keyed by string; Nothing means they could
                ' not be read.
                Dim docOrigemLn As Dictionary(Of String, DocumentoLnTable) = docOrigem.GetLines

                If IsNothing(docOrigemLn) Then
                    errorMessage = "Erro ao ler corpo do documento de origem!"
                    Return False
                End If

                ' Example: cancelling a client invoice whose Codigo is "FT 2"; a line with CodFT
                ' "FT 2" gets Export_FT False and CodFT cleared, while a line with CodFT "FT 1" is
                ' left untouched. Each changed line is saved on its own, restricted to its two
                ' columns.
                For Each linha In docOrigemLn.Values
                    Select Case campoExport_DocOrigem
                        Case "Export_FT"
                            If linha.CodFT = documentoCb.Codigo Then
                                linha.Export_FT = False
                                linha.CodFT = Nothing
                                If linha.Save({"Export_FT", "CodFT"}) = False Then
                                    errorMessage = "Erro ao gravar estado de exportação na linha de documento de origem!"
                                    Return False
                                End If
                            End If

                        Case "Export_OP"
                            If linha.CodOP = documentoCb.Codigo Then
                                linha.Export_OP = False
                                linha.CodOP = Nothing
                                If linha.Save({"Export_OP", "CodOP"}) = False Then
                                    errorMessage = "Erro ao gravar estado de exportação na linha de documento de origem!"
                                    Return False
                                End If
                            End If

                        Case "Export_OPM"
                            If linha.CodOPM = documentoCb.Codigo Then
                                linha.Export_OPM = False
                                linha.CodOPM = Nothing
                                If linha.Save({"Export_OPM", "CodOPM"}) = False Then
                                    errorMessage = "Erro ao gravar estado de exportação na linha de documento de origem!"
                                    Return False
                                End If
                            End If

                        Case "Export_OPNC"
                            If linha.CodOPNC = documentoCb.Codigo Then
                                linha.Export_OPNC = False
                                linha.CodOPNC = Nothing
                                If linha.Save({"Export_OPNC", "CodOPNC"}) = False Then
                                    errorMessage = "Erro ao gravar estado de exportação na linha de documento de origem!"
                                    Return False
                                End If
                            End If

                        Case "Export_OPMT"
                            If linha.CodOPMT = documentoCb.Codigo Then
                                linha.Export_OPMT = False
                                linha.CodOPMT = Nothing
                                If linha.Save({"Export_OPMT", "CodOPMT"}) = False Then
                                    errorMessage = "Erro ao gravar estado de exportação na linha de documento de origem!"
                                    Return False
                                End If
                            End If

                        Case "Export_GRM"
                            If linha.CodGRM = documentoCb.Codigo Then
                                linha.Export_GRM = False
                                linha.CodGRM = Nothing
                                If linha.Save({"Export_GRM", "CodGRM"}) = False Then
                                    errorMessage = "Erro ao gravar estado de exportação na linha de documento de origem!"
                                    Return False
                                End If
                            End If

                        Case "Export_GT"
                            If linha.CodGT = documentoCb.Codigo Then
                                linha.Export_GT = False
                                linha.CodGT = Nothing
                                If linha.Save({"Export_GT", "CodGT"}) = False Then
                                    errorMessage = "Erro ao gravar estado de exportação na linha de documento de origem!"
                                    Return False
                                End If
                            End If

                        Case "Export_GTO"
                            If linha.CodGTO = documentoCb.Codigo Then
                                linha.Export_GTO = False
                                linha.CodGTO = Nothing
                                If linha.Save({"Export_GTO", "CodGTO"}) = False Then
                                    errorMessage = "Erro ao gravar estado de exportação na linha de documento de origem!"
                                    Return False
                                End If
                            End If

                        Case "Export_NTD"
                            If linha.CodNTD = documentoCb.Codigo Then
                                linha.Export_NTD = False
                                linha.CodNTD = Nothing
                                If linha.Save({"Export_NTD", "CodNTD"}) = False Then
                                    errorMessage = "Erro ao gravar estado de exportação na linha de documento de origem!"
                                    Return False
                                End If
                            End If

                        Case "Export_NTC"
                            If linha.CodNTC = documentoCb.Codigo Then
                                linha.Export_NTC = False
                                linha.CodNTC = Nothing
                                If linha.Save({"Export_NTC", "CodNTC"}) = False Then
                                    errorMessage = "Erro ao gravar estado de exportação na linha de documento de origem!"
                                    Return False
                                End If
                            End If

                        Case "Export_ORC"
                            If linha.CodORC = documentoCb.Codigo Then
                                linha.Export_ORC = False
                                linha.CodORC = Nothing
                                If linha.Save({"Export_ORC", "CodORC"}) = False Then
                                    errorMessage = "Erro ao gravar estado de exportação na linha de documento de origem!"
                                    Return False
                                End If
                            End If

                        Case "Export_VND"
                            If linha.CodVND = documentoCb.Codigo Then
                                linha.Export_VND = False
                                linha.CodVND = Nothing
                                If linha.Save({"Export_VND", "CodVND"}) = False Then
                                    errorMessage = "Erro ao gravar estado de exportação na linha de documento de origem!"
                                    Return False
                                End If
                            End If

                        Case "Export_DEV"
                            If linha.CodDEV = documentoCb.Codigo Then
                                linha.Export_DEV = False
                                linha.CodDEV = Nothing
                                If linha.Save({"Export_DEV", "CodDEV"}) = False Then
                                    errorMessage = "Erro ao gravar estado de exportação na linha de documento de origem!"
                                    Return False
                                End If
                            End If

                        Case "Export_EMP"
                            If linha.CodEMP = documentoCb.Codigo Then
                                linha.Export_EMP = False
                                linha.CodEMP = Nothing
                                If linha.Save({"Export_EMP", "CodEMP"}) = False Then
                                    errorMessage = "Erro ao gravar estado de exportação na linha de documento de origem!"
                                    Return False
                                End If
                            End If

                        Case "Export_ENC"
                            If linha.CodENC = documentoCb.Codigo Then
                                linha.Export_ENC = False
                                linha.CodENC = Nothing
                                If linha.Save({"Export_ENC", "CodENC"}) = False Then
                                    errorMessage = "Erro ao gravar estado de exportação na linha de documento de origem!"
                                    Return False
                                End If
                            End If

                        Case "Export_NC"
                            ' The non-conformity code property and column are spelled Cod_NC, with
                            ' an underscore, unlike the other code columns.
                            If linha.Cod_NC = documentoCb.Codigo Then
                                linha.Export_NC = False
                                linha.Cod_NC = Nothing
                                If linha.Save({"Export_NC", "Cod_NC"}) = False Then
                                    errorMessage = "Erro ao gravar estado de exportação na linha de documento de origem!"
                                    Return False
                                End If
                            End If
                    End Select

                Next


                ' On the header, the export flag is set to False for the matched column, whatever
                ' other codes remain in the list. The code list itself keeps the codes of other
                ' documents of the same type.
                Select Case campoExport_DocOrigem
                    Case "Export_FT"
                        docOrigem.Export_FT = False
                        ' Strips this document's code from the comma-separated list of linked
                        ' codes. Whole entries are compared, so the separator goes with it. For
                        ' example, "FT 1, FT 2" minus "FT 2" gives "FT 1".
                        docOrigem.CodFT = RemoverCodigoLista(docOrigem.CodFT, documentoCb.Codigo)
                        ' If removing this code leaves nothing but whitespace, the column is
                        ' stored as Nothing instead of an empty string. Example: "FT 2" minus "FT
                        ' 2" gives "", which becomes Nothing.
                        docOrigem.CodFT = If(docOrigem.CodFT.Trim.Length > 0, docOrigem.CodFT, Nothing)
                        If docOrigem.Save({"Export_FT", "CodFT"}) = False Then
                            errorMessage = "Erro ao gravar estado de exportação do documento de origem!"
                            Return False
                        End If

                    Case "Export_OP"
                        docOrigem.Export_OP = False
                        docOrigem.CodOP = RemoverCodigoLista(docOrigem.CodOP, documentoCb.Codigo)
                        docOrigem.CodOP = If(docOrigem.CodOP.Trim.Length > 0, docOrigem.CodOP, Nothing)
                        If docOrigem.Save({"Export_OP", "CodOP"}) = False Then
                            errorMessage = "Erro ao gravar estado de exportação do documento de origem!"
                            Return False
                        End If

                    Case "Export_OPM"
                        docOrigem.Export_OPM = False
                        docOrigem.CodOPM = RemoverCodigoLista(docOrigem.CodOPM, documentoCb.Codigo)
                        docOrigem.CodOPM = If(docOrigem.CodOPM.Trim.Length > 0, docOrigem.CodOPM, Nothing)
                        If docOrigem.Save({"Export_OPM", "CodOPM"}) = False Then
                            errorMessage = "Erro ao gravar estado de exportação do documento de origem!"
                            Return False
                        End If

                    Case "Export_OPNC"
                        docOrigem.Export_OPNC = False
                        docOrigem.CodOPNC = RemoverCodigoLista(docOrigem.CodOPNC, documentoCb.Codigo)
                        docOrigem.CodOPNC = If(docOrigem.CodOPNC.Trim.Length > 0, docOrigem.CodOPNC, Nothing)
                        If docOrigem.Save({"Export_OPNC", "CodOPNC"}) = False Then
                            errorMessage = "Erro ao gravar estado de exportação do documento de origem!"
                            Return False
                        End If

                    Case "Export_OPMT"
                        docOrigem.Export_OPMT = False
                        docOrigem.CodOPMT = RemoverCodigoLista(docOrigem.CodOPMT, documentoCb.Codigo)
                        docOrigem.CodOPMT = If(docOrigem.CodOPMT.Trim.Length > 0, docOrigem.CodOPMT, Nothing)
                        If docOrigem.Save({"Export_OPMT", "CodOPMT"}) = False Then
                            errorMessage = "Erro ao gravar estado de exportação do documento de origem!"
                            Return False
                        End If

                    Case "Export_GRM"
                        docOrigem.Export_GRM = False
                        docOrigem.CodGRM = RemoverCodigoLista(docOrigem.CodGRM, documentoCb.Codigo)
                        docOrigem.CodGRM = If(docOrigem.CodGRM.Trim.Length > 0, docOrigem.CodGRM, Nothing)
                        If docOrigem.Save({"Export_GRM", "CodGRM"}) = False Then
                            errorMessage = "Erro ao gravar estado de exportação do documento de origem!"
                            Return False
                        End If

                    Case "Export_GT"
                        docOrigem.Export_GT = False
                        docOrigem.CodGT = RemoverCodigoLista(docOrigem.CodGT, documentoCb.Codigo)
                        docOrigem.CodGT = If(docOrigem.CodGT.Trim.Length > 0, docOrigem.CodGT, Nothing)
                        If docOrigem.Save({"Export_GT", "CodGT"}) = False Then
                            errorMessage = "Erro ao gravar estado de exportação do documento de origem!"
                            Return False
                        End If

                    Case "Export_GTO"
                        docOrigem.Export_GTO = False
                        docOrigem.CodGTO = RemoverCodigoLista(docOrigem.CodGTO, documentoCb.Codigo)
                        docOrigem.CodGTO = If(docOrigem.CodGTO.Trim.Length > 0, docOrigem.CodGTO, Nothing)
                        If docOrigem.Save({"Export_GTO", "CodGTO"}) = False Then
                            errorMessage = "Erro ao gravar estado de exportação do documento de origem!"
                            Return False
                        End If

                    Case "Export_NTD"
                        docOrigem.Export_NTD = False
                        docOrigem.CodNTD = RemoverCodigoLista(docOrigem.CodNTD, documentoCb.Codigo)
                        docOrigem.CodNTD = If(docOrigem.CodNTD.Trim.Length > 0, docOrigem.CodNTD, Nothing)
                        If docOrigem.Save({"Export_NTD", "CodNTD"}) = False Then
                            errorMessage = "Erro ao gravar estado de exportação do documento de origem!"
                            Return False
                        End If

                    Case "Export_NTC"
                        docOrigem.Export_NTC = False
                        docOrigem.CodNTC = RemoverCodigoLista(docOrigem.CodNTC, documentoCb.Codigo)
                        docOrigem.CodNTC = If(docOrigem.CodNTC.Trim.Length > 0, docOrigem.CodNTC, Nothing)
                        If docOrigem.Save({"Export_NTC", "CodNTC"}) = False Then
                            errorMessage = "Erro ao gravar estado de exportação do documento de origem!"
                            Return False
                        End If

                    Case "Export_ORC"
                        docOrigem.Export_ORC = False
                        ' The supplier-quote case uses the CodOrc property for the same list
                        ' handling as the other code columns.
                        docOrigem.CodOrc = RemoverCodigoLista(docOrigem.CodOrc, documentoCb.Codigo)
                        docOrigem.CodOrc = If(docOrigem.CodOrc.Trim.Length > 0, docOrigem.CodOrc, Nothing)
                        If docOrigem.Save({"Export_ORC", "CodORC"}) = False Then
                            errorMessage = "Erro ao gravar estado de exportação do documento de origem!"
                            Return False
                        End If

                    Case "Export_VND"
                        docOrigem.Export_VND = False
                        docOrigem.CodVND = RemoverCodigoLista(docOrigem.CodVND, documentoCb.Codigo)
                        docOrigem.CodVND = If(docOrigem.CodVND.Trim.Length > 0, docOrigem.CodVND, Nothing)
                        If docOrigem.Save({"Export_VND", "CodVND"}) = False Then
                            errorMessage = "Erro ao gravar estado de exportação do documento de origem!"
                            Return False
                        End If

                    Case "Export_DEV"
                        docOrigem.Export_DEV = False
                        docOrigem.CodDEV = RemoverCodigoLista(docOrigem.CodDEV, documentoCb.Codigo)
                        docOrigem.CodDEV = If(docOrigem.CodDEV.Trim.Length > 0, docOrigem.CodDEV, Nothing)
                        If docOrigem.Save({"Export_DEV", "CodDEV"}) = False Then
                            errorMessage = "Erro ao gravar estado de exportação do documento de origem!"
                            Return False
                        End If

                    Case "Export_EMP"
                        docOrigem.Export_EMP = False
                        docOrigem.CodEMP = RemoverCodigoLista(docOrigem.CodEMP, documentoCb.Codigo)
                        docOrigem.CodEMP = If(docOrigem.CodEMP.Trim.Length > 0, docOrigem.CodEMP, Nothing)
                        If docOrigem.Save({"Export_EMP", "CodEMP"}) = False Then
                            errorMessage = "Erro ao gravar estado de exportação do documento de origem!"
                            Return False
                        End If

                    Case "Export_ENC"
                        docOrigem.Export_ENC = False
                        docOrigem.CodENC = RemoverCodigoLista(docOrigem.CodENC, documentoCb.Codigo)
                        docOrigem.CodENC = If(docOrigem.CodENC.Trim.Length > 0, docOrigem.CodENC, Nothing)
                        If docOrigem.Save({"Export_ENC", "CodENC"}) = False Then
                            errorMessage = "Erro ao gravar estado de exportação do documento de origem!"
                            Return False
                        End If

                    Case "Export_NC"
                        docOrigem.Export_NC = False
                        ' Same list removal for non-conformities, applied to the underscored
                        ' Cod_NC column.
                        docOrigem.Cod_NC = RemoverCodigoLista(docOrigem.Cod_NC, documentoCb.Codigo)
                        docOrigem.Cod_NC = If(docOrigem.Cod_NC.Trim.Length > 0, docOrigem.Cod_NC, Nothing)
                        If docOrigem.Save({"Export_NC", "Cod_NC"}) = False Then
                            errorMessage = "Erro ao gravar estado de exportação do documento de origem!"
                            Return False
                        End If

                End Select


            Next
        End If


        ' The last step flags the document in the export table: DocumentDelete when deleting,
        ' DocumentCancel when cancelling. Both receive the user label text. Because it runs after
        ' all other writes, a failure here leaves the headers and origin links already changed.
        If delete Then

            If Not exportation.DocumentDelete(documentoCb, Principal.lblUser.Text) Then
                errorMessage = "Ocorreu um erro ao sinalizar o documento na tabela de exportaçoes!"
                Return False
            End If

        Else

            If Not exportation.DocumentCancel(documentoCb, Principal.lblUser.Text) Then
                errorMessage = "Ocorreu um erro ao sinalizar o documento na tabela de exportaçoes!"
                Return False
            End If

        End If


        ' Reached only after the checks, the header or final-document updates, every origin unlink
        ' and the export-table flag have all succeeded.
        Return True

    End Function


#End Region

End Class
