' Turns a draft document into an issued final one inside a single database transaction, returning
' the final code, or Nothing after showing a message box. It checks the server date and that the
' local and Internet clocks agree. It then loads and validates the document outside the
' transaction, where a validation result of 0 hands it to FS2FT instead, and repeats the load and
' validation inside the transaction before any write. The writes run in a fixed order: work rows
' and lines are closed and given the final code, the header is renumbered and hashed, then copied
' to a signed final document. After that come the export table and stock notes, and for issued
' types a stored QR code and an ATCUD check against the document number. Each failure branch after
' BeginTransaction calls RollbackTransaction before returning Nothing, and the summary messages
' appear only after the commit succeeds.
Option Explicit On

Imports Brirobex.ModelContext
Imports Brirobex.Model
Imports BrirobexComponents
Partial Public Class DocumentosController

#Region "Methods"

    'Fecha Documento Final
    Public Function EmitirDocumento(ByVal documentoCbId As Long, ByRef fs2ftConversion As Boolean, ByVal creditNoteStockBodyList As Collections.Specialized.OrderedDictionary, Optional docStockSeparate As Boolean = False, Optional iDocCode As String = Nothing) As String
        ' Block 3 dereferences documentosCbTB without a null check and uses docFinalCbId,
        ' documentNumber and documentoFinalNumero without setting them, so these variables rely on
        ' EmitirDocumentoLoad and EmitirDocumentoValidation to fill them.
        Dim empresaTb As EmpresaTable = Nothing
        Dim condPagTb As CondPagamentoTable = Nothing
        Dim cliTb As ClientesTable = Nothing
        Dim fornecedoresTB As FornecedoresTable = Nothing
        Dim documentosWorkCbTB As DocumentoWorkCbTable = Nothing
        Dim documentosCbTB As DocumentoCbTable = Nothing
        Dim documentosLnTB As New Dictionary(Of String, DocumentoLnTable)
        Dim ivaTaxCode As Decimal = 0
        Dim documentosWorkLnTB As New Dictionary(Of String, DocumentoWorkLnTable)
        Dim documentosWorkLn2TB As New Dictionary(Of String, DocumentoWorkLn2Table)
        Dim documentosWorkLn3TB As New Dictionary(Of String, DocumentoWorkLn3Table)
        Dim documentosFCbTB As DocFinalCbTable = Nothing
        Dim documentosFLnTB As Dictionary(Of String, DocFinalLnTable) = Nothing
        ' internalDocumentno holds the validation result. -1 aborts, 0 sends the document to FS2FT
        ' in the first pass, and only values of 1 or more let the transactional pass continue.
        Dim internalDocumentno As Integer = -1
        Dim documentNumber As Integer = 0
        Dim documentoFinalNumero As String = Nothing
        Dim docFinalCbId As String = Nothing
        Dim dataHoraValidacao As Date = Nothing
        Dim dataHoraEmissao As Date = Nothing
        Dim dataEntrada As Date = Nothing
        Dim docFinalId As Long = 0
        Dim showMsg As String = String.Empty

        ' Cleared first so that every early return leaves it False; only the FS2FT path sets it to
        ' True.
        fs2ftConversion = False
        ' The server date, not the local clock, becomes dataEntrada. That value later stamps
        ' DataEmissao, the hash input, the Data_Conclusao fallback and the Criado text.
        Dim dataServidor As Date? = _modelContext.GetDate()
        If Not dataServidor.HasValue Then
            MessageBox.Show("Erro ao obter data do servidor!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return Nothing
        ElseIf IsNothing(dataEntrada) Then
            MessageBox.Show("Erro ao obter hora do servidor!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End If
        dataEntrada = dataServidor.Value

        ' Two clock checks run before any data is read: FilterServers must succeed, then
        ' IsLocalAndInternetDateTimeSync must hold. When either fails, a stored Exception supplies
        ' the message detail if present; otherwise the text reports a clock difference.
        Dim myBrirobexInternetTime As New NorriTix.BrirobexInternetTime
        If Not myBrirobexInternetTime.FilterServers() Then
            Dim msgText As String = "Erro ao verificar servidores para sincronização de Data e Hora com a Internet!"
            If Not IsNothing(myBrirobexInternetTime.Exception) Then
                msgText += " (" + myBrirobexInternetTime.Exception.Message + ")."
            End If
            MessageBox.Show(msgText, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Return Nothing
        End If

        If Not myBrirobexInternetTime.IsLocalAndInternetDateTimeSync Then
            If Not IsNothing(myBrirobexInternetTime.Exception) Then
                MessageBox.Show("Erro ao verificar a Hora da Internet! (" + myBrirobexInternetTime.Exception.Message + ").", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Else
                MessageBox.Show("A Hora do Posto e a Hora da Internet apresentam uma diferença superior a 30 segundos!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
            Return Nothing
        End If

        'Block 1
        Try
            ' First pass, outside any transaction, with the last argument True. Nothing is written
            ' here, and a document that needs FS2FT returns before a transaction is opened.
            If Not EmitirDocumentoLoad(documentoCbId, documentosCbTB, empresaTb, condPagTb, cliTb, fornecedoresTB, ivaTaxCode, documentosLnTB, documentosWorkCbTB, documentosWorkLnTB, documentosWorkLn2TB, documentosWorkLn3TB, dataHoraEmissao, dataEntrada, dataHoraValidacao, docFinalCbId, documentNumber, documentoFinalNumero, True) Then
                Return Nothing
            End If
            internalDocumentno = EmitirDocumentoValidation(documentosCbTB, empresaTb, condPagTb, cliTb, fornecedoresTB, ivaTaxCode, documentosLnTB, documentosWorkCbTB, documentosWorkLnTB, documentosWorkLn2TB, documentosWorkLn3TB, dataHoraEmissao, dataEntrada, dataHoraValidacao, docFinalCbId, documentNumber, documentoFinalNumero, True)
            If internalDocumentno = -1 Then
                Return Nothing
            End If
            ' A validation result of 0 passes the document to FS2FT and returns its code at once.
            ' fs2ftConversion is set to True for the caller, and none of the later writes, stock
            ' updates or ATCUD checks run on this path.
            If internalDocumentno = 0 Then
                docFinalCbId = FS2FT(documentoCbId)

                If IsNothing(docFinalCbId) Then
                    Return Nothing
                Else
                    fs2ftConversion = True
                    Return docFinalCbId
                End If
            End If
        Catch ex As Exception
            ' Any exception from the first pass is reported with a generic text; the exception
            ' message itself is not shown.
            MessageBox.Show("Erro Inesperado ao carregar / validar dados!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return Nothing
        End Try

        'Begin Transaction
        If Not _modelContext.BeginTransaction() Then
            MessageBox.Show("Erro ao iniciar transação!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return Nothing
        End If

        'Block 2
        Try
            ' Second pass inside the transaction: the data is reloaded and revalidated with False.
            ' Here any result below 1, including 0, rolls back instead of converting.
            If Not EmitirDocumentoLoad(documentoCbId, documentosCbTB, empresaTb, condPagTb, cliTb, fornecedoresTB, ivaTaxCode, documentosLnTB, documentosWorkCbTB, documentosWorkLnTB, documentosWorkLn2TB, documentosWorkLn3TB, dataHoraEmissao, dataEntrada, dataHoraValidacao, docFinalCbId, documentNumber, documentoFinalNumero, False) Then
                _modelContext.RollbackTransaction()
                Return Nothing
            End If
            internalDocumentno = EmitirDocumentoValidation(documentosCbTB, empresaTb, condPagTb, cliTb, fornecedoresTB, ivaTaxCode, documentosLnTB, documentosWorkCbTB, documentosWorkLnTB, documentosWorkLn2TB, documentosWorkLn3TB, dataHoraEmissao, dataEntrada, dataHoraValidacao, docFinalCbId, documentNumber, documentoFinalNumero, False)
            If internalDocumentno < 1 Then
                _modelContext.RollbackTransaction()
                Return Nothing
            End If
        Catch ex As Exception
            _modelContext.RollbackTransaction()
            MessageBox.Show("Erro Inesperado, na transação, ao carregar / validar dados!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return Nothing
        End Try

        'Block 3
        Try
            'Atualiza cabeçalho de trabalho
            If Not IsNothing(documentosWorkCbTB) Then
                ' The work header receives the final code, and only CodDocumento is passed to
                ' Save. A missing work header is skipped, not treated as an error.
                documentosWorkCbTB.CodDocumento = docFinalCbId
                If documentosWorkCbTB.Save("CodDocumento") = False Then
                    _modelContext.RollbackTransaction()
                    MessageBox.Show("Erro ao gravar cabeçalho de trabalho do documento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return Nothing
                End If
            End If

            'Atualiza linha de trabalho
            If Not IsNothing(documentosWorkLnTB) Then
                ' Work lines, and below them the VD and VT rows, are each closed by clearing
                ' Executing and setting Pronto. The first failed save rolls back everything
                ' written so far.
                For Each dwlntb As DocumentoWorkLnTable In documentosWorkLnTB.Values
                    dwlntb.Executing = False
                    dwlntb.Pronto = True
                    If dwlntb.Save("Executing", "Pronto") = False Then
                        _modelContext.RollbackTransaction()
                        MessageBox.Show("Erro ao gravar linha de trabalho do documento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Return Nothing
                    End If
                Next
            End If

            'Atualiza Virtual Line
            If Not IsNothing(documentosWorkLn2TB) Then

                For Each dwlntb2 As DocumentoWorkLn2Table In documentosWorkLn2TB.Values
                    dwlntb2.Executing = False
                    dwlntb2.Pronto = True
                    If dwlntb2.Save("Executing", "Pronto") = False Then
                        _modelContext.RollbackTransaction()
                        MessageBox.Show("Erro ao gravar linha de trabalho (VD) do documento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Return Nothing
                    End If
                Next
            End If

            'Atualiza Virtual Taxes
            If Not IsNothing(documentosWorkLn3TB) Then
                For Each dwlntb3 As DocumentoWorkLn3Table In documentosWorkLn3TB.Values
                    dwlntb3.Executing = False
                    dwlntb3.Pronto = True
                    If dwlntb3.Save("Executing", "Pronto") = False Then
                        _modelContext.RollbackTransaction()
                        MessageBox.Show("Erro ao gravar linha de trabalho (VT) do documento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Return Nothing
                    End If
                Next
            End If

            'Atualiza linhas do documento
            For Each dlntb As DocumentoLnTable In documentosLnTB.Values
                ' Tipo_Doc picks which code column receives the final code, on the header and on
                ' this line; an unlisted type changes neither. The header assignment repeats for
                ' every line, so a document with no lines gets no header code column here, though
                ' its Codigo is still replaced below.
                Select Case documentosCbTB.Tipo_Doc
                    Case eDocType.eInvoice, eDocType.eAdvanceInvoice
                        documentosCbTB.CodFT = docFinalCbId
                        dlntb.CodFT = docFinalCbId
                    Case eDocType.eDeliveryNote
                        documentosCbTB.CodGRM = docFinalCbId
                        dlntb.CodGRM = docFinalCbId
                    Case eDocType.eTransportNote, eDocType.eSupplierTransportNote
                        documentosCbTB.CodGT = docFinalCbId
                        dlntb.CodGT = docFinalCbId
                    Case eDocType.eWorksTransportNote
                        documentosCbTB.CodGTO = docFinalCbId
                        dlntb.CodGTO = docFinalCbId
                    Case eDocType.eRawInvoiceNoteDebit
                        documentosCbTB.CodNTD = docFinalCbId
                        dlntb.CodNTD = docFinalCbId
                    Case eDocType.eRawInvoiceNoteCredit, eDocType.eAdvanceCreditNote
                        documentosCbTB.CodNTC = docFinalCbId
                        dlntb.CodNTC = docFinalCbId
                    Case eDocType.eEstimative
                        documentosCbTB.CodOrc = docFinalCbId
                        dlntb.CodORC = docFinalCbId
                    Case eDocType.eSimplifiedInvoice
                        documentosCbTB.CodVND = docFinalCbId
                        dlntb.CodVND = docFinalCbId
                    Case eDocType.eCustomerReturnNote, eDocType.eSupplierReturnNote
                        documentosCbTB.CodDEV = docFinalCbId
                        dlntb.CodDEV = docFinalCbId
                End Select
                dlntb.Executing = False
                dlntb.Pronto = True
                ' A null or blank unit of measure defaults to "UN" before saving; "  " trims to
                ' empty and becomes "UN".
                If IsNothing(dlntb.UMedida) Then
                    dlntb.UMedida = "UN"
                ElseIf dlntb.UMedida.Trim() = "" Then
                    dlntb.UMedida = "UN"
                End If
                If dlntb.Save("CodFT", "CodGRM", "CodGT", "CodGTO", "CodNTD", "CodNTC", "CodORC", "CodVND", "CodDEV", "UMedida", "Executing", "Pronto") = False Then
                    _modelContext.RollbackTransaction()
                    MessageBox.Show("Erro ao gravar linha do documento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return Nothing
                End If
                'Actualiza regime de Isenção da linha do documento
                If Not dlntb.UpdateRIsencao() Then
                    _modelContext.RollbackTransaction()
                    MessageBox.Show("Erro ao atualizar regime de isenção de IVA da linha do documento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return Nothing

                End If
            Next

            ' Order matters here: UpdateDocumentsTempCode and TempCode both need the draft code
            ' still held in Codigo. The next assignment replaces it with the final code, which is
            ' what the function returns.
            documentosCbTB.UpdateDocumentsTempCode(documentosCbTB.Codigo, docFinalCbId)
            documentosCbTB.TempCode = documentosCbTB.Codigo
            documentosCbTB.Codigo = docFinalCbId
            documentosCbTB.intNumero = CLng(documentNumber)
            ' The barcode wraps the final code in asterisks with an O- prefix, so a code X becomes
            ' *O-X*.
            documentosCbTB.CBarras = "*O-" + docFinalCbId + "*"
            documentosCbTB.ATCUD = documentoFinalNumero
            documentosCbTB.Executing = False
            documentosCbTB.Pronto = True
            ' An existing Data_Conclusao is kept; only a missing one takes the server date.
            documentosCbTB.Data_Conclusao = If(Not IsNothing(documentosCbTB.Data_Conclusao), documentosCbTB.Data_Conclusao, dataEntrada)
            ' ivaTaxCode is a Decimal, so IsNumeric is true and the stored rate is the truncated
            ' integer text. For example, 23.9 becomes "23" and 0 stays "0".
            documentosCbTB.Taxa_Iva = "0"
            If IsNumeric(ivaTaxCode) Then
                documentosCbTB.Taxa_Iva = Convert.ToInt32(Math.Truncate(ivaTaxCode)).ToString()
            End If
            ' The due date adds Prazo1 days to DataDocFor for supplier types and to DataEmissao
            ' otherwise, so a Prazo1 of 30 lands 30 days after that date. DataEmissao is read
            ' before the next statement overwrites it with dataEntrada. Without payment terms the
            ' due date is the server date, and a null base date throws into the Catch below, which
            ' rolls back.
            If Not IsNothing(condPagTb) Then
                documentosCbTB.DataVencimento = DateAdd(DateInterval.Day, condPagTb.Prazo1, If(Model.DocumentoCbTable.TipoDocumentosFornecedor.Contains(documentosCbTB.Tipo_Doc), documentosCbTB.DataDocFor, documentosCbTB.DataEmissao).Value)
            Else
                documentosCbTB.DataVencimento = dataEntrada
            End If
            documentosCbTB.DataEmissao = dataEntrada
            documentosCbTB.Emitir = True

            ' Only types in TipoDocumentosEmissao are hashed. HashText is emptied and passed to
            ' BuildDocumentHash2 together with the server date and document number. A hash of "1"
            ' clears HashControl; any other value takes the company's HashControl. VerifyHash runs
            ' only when HashControl is set, and a Nothing hash rolls back.
            If Model.DocumentoCbTable.TipoDocumentosEmissao.Contains(documentosCbTB.Tipo_Doc) Then
                documentosCbTB.HashText = String.Empty
                documentosCbTB.Hash = documentosCbTB.BuildDocumentHash2(dataEntrada, documentNumber, True, documentosCbTB.HashText)
                documentosCbTB.HashControl = If(documentosCbTB.Hash = "1", Nothing, empresaTb.HashControl)
                If IsNothing(documentosCbTB.Hash) Then
                    _modelContext.RollbackTransaction()
                    MessageBox.Show("Erro ao criar assinatura do documento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return Nothing
                ElseIf Not IsNothing(documentosCbTB.HashControl) Then
                    If Not documentosCbTB.VerifyHash(Nothing, Nothing) Then
                        _modelContext.RollbackTransaction()
                        MessageBox.Show("Erro: a assinatura do documento não é válida!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Return Nothing
                    End If
                End If
            End If

            If IsNothing(documentosCbTB.GetUserCriado()) Then
            End If
            ' Minutes are padded to two digits for the Criado text below, so 5 becomes "05"; day,
            ' month and hour are not padded.
            Dim min As String = dataEntrada.Minute.ToString()
            If min.Length = 1 Then min = "0" + min

            ' One Save writes every header field changed above, plus Serie, which this method does
            ' not assign.
            If documentosCbTB.Save("Codigo", "intNumero", "CBarras", "Data_Conclusao", "DataVencimento", "DataEmissao", "Emitir", "Taxa_Iva", "HashControl", "Hash", "HashText", "CodFT", "CodGRM", "CodGT", "CodGTO", "CodNTD", "CodNTC", "CodOrc", "CodVND", "CodDEV", "Executing", "Pronto", "Serie", "TempCode", "ATCUD") = False Then
                _modelContext.RollbackTransaction()
                MessageBox.Show("Erro ao gravar cabeçalho do documento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return Nothing
            End If

            If Model.DocumentoCbTable.TipoDocumentosEmissao.Contains(documentosCbTB.Tipo_Doc) Then

                'Copy Document to Final Document
                docFinalId = documentosCbTB.CopyToDocFinal()
                If docFinalId < 1 Then
                    _modelContext.RollbackTransaction()
                    MessageBox.Show("Erro ao copiar para documento final!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return Nothing
                End If

                documentosFCbTB = New DocFinalCbTable(_modelContext, docFinalId, Nothing)

                If Not documentosFCbTB.Refresh() Then
                    _modelContext.RollbackTransaction()
                    MessageBox.Show("Erro ao ler documento final!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return Nothing
                End If

                documentosFLnTB = documentosFCbTB.GetLines()
                If IsNothing(documentosFLnTB) Then
                    _modelContext.RollbackTransaction()
                    MessageBox.Show("Erro ao ler corpo do documento final!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return Nothing
                End If
                'Assinatura Linha Doc
                For Each dfltb As DocFinalLnTable In documentosFLnTB.Values
                    ' Each final line is signed and must verify with exactly 1 before the header
                    ' is touched. The first line that fails rolls back.
                    If Not dfltb.Sign() Then
                        _modelContext.RollbackTransaction()
                        MessageBox.Show("Erro ao assinar linha do documento final!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Return Nothing
                    End If
                    If dfltb.VerifySignature() <> 1 Then
                        _modelContext.RollbackTransaction()
                        MessageBox.Show("Erro: a assinatura da linha do documento final não é válida!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Return Nothing
                    End If
                Next

                'Assinatura Cabecalho Doc
                documentosFCbTB.Emitir = True
                ' Criado records the user and the server time as user : d/m/yyyy - h:mm, so a time
                ' of 9:05 appears as "9:05"; Modificado is cleared.
                documentosFCbTB.Criado = _username + " : " + dataEntrada.Day.ToString + "/" + dataEntrada.Month.ToString + "/" + dataEntrada.Year.ToString + " - " + dataEntrada.Hour.ToString + ":" + min
                documentosFCbTB.Modificado = Nothing

                ' These header fields are saved before Sign is called on the header, and the
                ' resulting signature must then verify with exactly 1.
                If documentosFCbTB.Save("Emitir", "Criado", "Modificado") = False Then
                    _modelContext.RollbackTransaction()
                    MessageBox.Show("Erro ao gravar cabeçalho do documento final (criado / modificado)!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return Nothing
                End If
                If Not documentosFCbTB.Sign() Then
                    _modelContext.RollbackTransaction()
                    MessageBox.Show("Erro ao assinar cabeçalho do documento final!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return Nothing
                End If
                If documentosFCbTB.VerifySignature() <> 1 Then
                    _modelContext.RollbackTransaction()
                    MessageBox.Show("Erro: a assinatura do documento final não é válida!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return Nothing
                End If
            End If

        Catch ex As Exception
            _modelContext.RollbackTransaction()
            MessageBox.Show("Erro Inesperado, na transação, ao gravar dados!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return Nothing
        End Try

        ' DocumentIssue updates the export table for the issued header under the current user
        ' name, and a False result rolls back.
        Dim documentExportTb As New DocumentExportTable(_modelContext, Nothing, Nothing)

        documentExportTb.Init()
        If Not documentExportTb.DocumentIssue(documentosCbTB, _username) Then
            _modelContext.RollbackTransaction()
            MessageBox.Show("Erro ao atualizar tabela de exportações!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return Nothing
        End If

        ' These hold the results of the stock calls: a list of updated notes, a created note, a
        ' requisition note, a new order and a file name. They stay Nothing unless those calls set
        ' them, and they are read only after the commit to build the summary messages.
        Dim stockHeaderTB As StockHeaderTable = Nothing
        Dim stockHeaderTBList As Dictionary(Of String, StockHeaderTable) = Nothing
        Dim stockHeaderReqTB As StockHeaderTable = Nothing
        Dim encomendaReqTB As DocumentoCbTable = Nothing
        Dim nomeficheiroTB As String = Nothing
        ' Invoices and simplified invoices update existing stock notes and get back a list. The
        ' credit note types create one new note from creditNoteStockBodyList. iDocCode is
        ' cleared first.
        If documentosCbTB.Tipo_Doc = eDocType.eInvoice Or
            documentosCbTB.Tipo_Doc = eDocType.eSimplifiedInvoice Or
            documentosCbTB.Tipo_Doc = eDocType.eInvoiceCredit Or
            documentosCbTB.Tipo_Doc = eDocType.eRawInvoiceNoteCredit Or
            documentosCbTB.Tipo_Doc = eDocType.eStockReturnCreditNote Then
            iDocCode = Nothing
            Dim exceptionMessage As Exception = Nothing
            stockHeaderTB = New StockHeaderTable(_modelContext, Nothing, Nothing)
            stockHeaderTB.Init()

            If documentosCbTB.Tipo_Doc = eDocType.eInvoice Or
                    documentosCbTB.Tipo_Doc = eDocType.eSimplifiedInvoice Then
                stockHeaderTBList = stockHeaderTB.UpdateFromDocument(documentoCbId, exceptionMessage, showMsg)
            ElseIf documentosCbTB.Tipo_Doc = eDocType.eInvoiceCredit Or
                documentosCbTB.Tipo_Doc = eDocType.eRawInvoiceNoteCredit Or
                documentosCbTB.Tipo_Doc = eDocType.eStockReturnCreditNote Then
                stockHeaderTB = stockHeaderTB.CreateFromDocument(documentoCbId, iDocCode, stockHeaderReqTB, encomendaReqTB, creditNoteStockBodyList, nomeficheiroTB, exceptionMessage, showMsg)
            End If

            ' An exception returned through exceptionMessage rolls back and shows its message.
            ' Text placed in showMsg is kept and shown after the commit.
            If Not IsNothing(exceptionMessage) Then
                _modelContext.RollbackTransaction()
                MessageBox.Show(exceptionMessage.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return Nothing
            End If

            ' For invoices and simplified invoices stockHeaderTB is still the instance created above, so
            ' only CreateFromDocument can make it Nothing here.
            If IsNothing(stockHeaderTB) Then
                _modelContext.RollbackTransaction()
                MessageBox.Show("Erro: Cabeçalho de Nota de Stock Vazio!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return Nothing
            End If
        End If
        ' With docStockSeparate, an invoice also gets a new stock note from CreateFromDocument
        ' with no body list. Invoices have already passed the block above, so iDocCode is Nothing
        ' here. Any showMsg from UpdateFromDocument is discarded, and stockHeaderTB is replaced,
        ' while stockHeaderTBList keeps the updated notes.
        If documentosCbTB.Tipo_Doc = VendasController.eDocType.eInvoice AndAlso docStockSeparate Then
            ' The start and end of the separation are logged with the user label and both entity
            ' ids of the document.
            Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ Me.Text - Início do Processo de Separação de Stock " & documentosCbTB.EntityId2 & " (" & documentosCbTB.EntityId & ").")
            Dim exceptionMessage As Exception = Nothing
            showMsg = Nothing
            stockHeaderTB = New StockHeaderTable(_modelContext, Nothing, Nothing)
            stockHeaderTB.Init()
            stockHeaderTB = stockHeaderTB.CreateFromDocument(documentoCbId, iDocCode, stockHeaderReqTB, encomendaReqTB, Nothing, Nothing, exceptionMessage, showMsg)

            If Not IsNothing(exceptionMessage) Then
                _modelContext.RollbackTransaction()
                MessageBox.Show(exceptionMessage.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return Nothing
            End If

            If IsNothing(stockHeaderTB) Then
                _modelContext.RollbackTransaction()
                MessageBox.Show("Erro: Cabeçalho de Nota de Stock Vazio!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return Nothing
            End If
            Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ Me.Text - Fim do Processo de Separação de Stock " & documentosCbTB.EntityId2 & " (" & documentosCbTB.EntityId & ").")
        End If

        ' Issued types get a QR code. A non-empty ErrorMessage rolls back; otherwise the text and
        ' bytes must be stored, still inside the transaction.
        If Model.DocumentoCbTable.TipoDocumentosEmissao.Contains(documentosCbTB.Tipo_Doc) Then
            Dim myQrCode As New AtQrCode(documentosCbTB, Nothing)
            If myQrCode.ErrorMessage.Length > 0 Then
                _modelContext.RollbackTransaction()
                MessageBox.Show("Erro na Criação de QRCode: " + myQrCode.ErrorMessage, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return Nothing
            Else
                If Not myQrCode.SaveMessageTextAndBytesToDatabase() Then
                    _modelContext.RollbackTransaction()
                    MessageBox.Show("Erro na Criação de QRCode: " + myQrCode.ErrorMessage, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return Nothing
                End If
            End If
        End If
        ' And binds tighter than Or, so the ATCUD is checked when both the local and server years
        ' pass the threshold, or whenever an ATCUD is present. A valid one is 10 to 46 characters
        ' once trimmed, has its first hyphen at index 8 or later, and contains exactly one hyphen.
        ' It must also end in an integer equal to documentNumber: ABCDEFGH-123 passes for number
        ' 123 and fails for 124.
        If Model.DocumentoCbTable.TipoDocumentosEmissao.Contains(documentosCbTB.Tipo_Doc) Then
            '2022
            If Now.Year > 2022 And dataEntrada.Year > 2022 Or Not String.IsNullOrWhiteSpace(documentosCbTB.ATCUD) Then
                ' A whitespace-only ATCUD is not Nothing, so it reaches the length check and fails
                ' there. The hyphen position is taken on the untrimmed text, so leading spaces
                ' count toward the index.
                If IsNothing(documentosCbTB.ATCUD) Then
                    _modelContext.RollbackTransaction()
                    MessageBox.Show("A série de documento para emissão do documento não contém um código AT!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return Nothing
                ElseIf documentosCbTB.ATCUD.Trim().Length < 10 Or documentosCbTB.ATCUD.Trim().Length > 46 Then
                    _modelContext.RollbackTransaction()
                    MessageBox.Show("A série de documento para emissão do documento não contém um código AT válido!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return Nothing
                ElseIf documentosCbTB.ATCUD.IndexOf("-") < 8 Then
                    _modelContext.RollbackTransaction()
                    MessageBox.Show("A série de documento para emissão do documento não contém um código AT válido (-)!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return Nothing
                Else
                    Dim parts() As String = documentosCbTB.ATCUD.Split("-"c)
                    If parts.Length <> 2 Then
                        _modelContext.RollbackTransaction()
                        MessageBox.Show("A série de documento para emissão do documento não contém um código AT válido (-2)!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Return Nothing
                    End If
                    Dim part As Object = parts(1)
                    If Not IsNumeric(part) Then
                        _modelContext.RollbackTransaction()
                        MessageBox.Show("A série de documento para emissão do documento não contém um código AT válido (não numérico)!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Return Nothing
                    End If
                    Dim partInt As Integer = 0
                    ' Or evaluates both sides. Digits too large for Integer pass IsNumeric but
                    ' fail TryParse, so they are rejected here.
                    If Not Integer.TryParse(part, partInt) Or Not documentNumber.Equals(partInt) Then
                        _modelContext.RollbackTransaction()
                        MessageBox.Show("A série de documento para emissão do documento não contém um código AT válido (atcudNumber)!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Return Nothing
                    End If
                End If
            End If
        End If
        ' The commit runs only after every write and check above, and a failed commit is also
        ' rolled back.
        If Not _modelContext.CommitTransaction() Then
            _modelContext.RollbackTransaction()
            MessageBox.Show("Erro ao submeter transação!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return Nothing
        End If

        ' Everything from here on is informational and follows a successful commit; any showMsg
        ' collected from the stock calls is shown first.
        If Not IsNothing(showMsg) AndAlso showMsg.Trim.Length > 0 Then
            MessageBox.Show(showMsg, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If

        ' The stock note is announced only when it has a Code. For invoices without separation it
        ' is the instance created before UpdateFromDocument.
        If Not IsNothing(stockHeaderTB) AndAlso Not IsNothing(stockHeaderTB.Code) Then
            MessageBox.Show("Criada Nota de Stock: " & stockHeaderTB.Code, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
        ' A requisition note, and a new order if one was made, is both written to the log and
        ' shown.
        If Not IsNothing(stockHeaderReqTB) Then
            Dim msg As String = "Criada Nota de Requisição de Stock: " & stockHeaderReqTB.Code
            If Not IsNothing(encomendaReqTB) Then
                msg = msg & vbNewLine & "Criada Nova Encomenda: " & encomendaReqTB.Codigo
            End If
            Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ Me.Text - " & msg & " - " & documentosCbTB.EntityId2 & " (" & documentosCbTB.EntityId & ").")
            MessageBox.Show(msg, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
        ' Updated note codes are joined with commas and the trailing comma is trimmed, so codes A
        ' and B show as "A,B".
        If Not IsNothing(stockHeaderTBList) Then
            Dim stock As String = String.Empty
            For Each stockHeader As StockHeaderTable In stockHeaderTBList.Values
                stock += stockHeader.Code + ","
            Next
            stock = stock.TrimEnd(","c)
            MessageBox.Show("Atualizadas Notas de Stock: " & stock, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
        If Not IsNothing(nomeficheiroTB) Then
            MessageBox.Show("Atualizadas Notas de Stock: " & nomeficheiroTB, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If

        ' Codigo holds docFinalCbId, assigned before the header save.
        Return documentosCbTB.Codigo
    End Function

#End Region

End Class
