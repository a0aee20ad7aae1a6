' Renders a FastReport template once per copy name, signs each resulting PDF and files it in local
' and FTP folders by document series and type; the first copy is also stored in a database. For
' each copy, the method runs a fixed pipeline: load and bind the report, prepare it, export to a
' temporary PDF and sign it. It then derives the type and series from the document code, builds
' the folder trees and copies the signed PDF into the local PDF tree. Finally it uploads the PDF
' over FTP, and for the first copy only it inserts the bytes into DocData and reads them back.
' Every step that fails returns -1 with a Portuguese message in the ByRef argument, and later
' steps assume all earlier ones succeeded.
Imports System.IO
Imports System.Media
Imports System.Data.SqlClient
Imports System.Security.Cryptography
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.SuperGrid
Imports Brirobex.PDFSigner
Imports Brirobex.BrirobexWS
Imports System.Net
Imports System.Net.Security
Imports System.Security.Cryptography.X509Certificates
Imports System.Xml
Imports System.Web
Imports FastReport
Imports FastReport.Export.Pdf
Imports FastReport.Data

Partial Public Class Pagamentos_Automaticos_ClientesNew
    Inherits DevComponents.DotNetBar.Office2007Form

#Region "Store Report File"

    ''' <summary>
    ''' Returns 0 once every copy name has been processed, or -1 as soon as any step fails, with the
    ''' reason in message. Failures inside Prepare are rethrown rather than turned into -1. An empty
    ''' rptCopyNames skips the loop and returns 0 without producing anything. rptDataSQL maps report
    ''' data source names to the SELECT text each should run. The XML path and FTP path arguments
    ''' are used only to check or create folders; nothing is written into them here.
    ''' </summary>
    Private Function _StoreReportFile( _
        code As String, _
        docCode As String, _
        issueDate As DateTime, _
        status As String, _
        isDuplicated As String, _
        isLocked As String, _
        dbReadCnnString As String, _
        dbWriteCnnString As String, _
         rptDataSQL As Dictionary(Of String, String), _
         rptDataImage As Image, _
         rptFilename As String, _
         rptCopyNames As String(), _
        tmpPath As String, _
        xmlPath As String, _
        pdfPath As String, _
        ftpServer As String, _
        ftpPort As Integer, _
        ftpCredential As NetworkCredential, _
        xmlFTPPath As String, _
        pdfFTPPath As String, _
        xmlFilename As String, _
        pdfFilename As String, _
        CreatedAt As DateTime, _
        CreatedBy As String, _
        ByRef message As String _
        ) As Long

        ' This sets the protocols for the whole process, not just this call, so HTTPS requests
        ' made elsewhere, such as the one to the timestamp server during signing, are limited to
        ' TLS 1.1 and 1.2 from here on.
        System.Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12

        ' Tells FastReport not to show its progress window, so batch processing does not pop up
        ' dialogs.
        Dim rptEnvSettings As New EnvironmentSettings
        rptEnvSettings.ReportSettings.ShowProgress = False

        ' Clears any earlier text, so an empty message together with a return of 0 means success.
        message = ""

        ' One-based copy counter. It is appended to the PDF name and selects the iteration that
        ' writes to the database. For example, with copies {"Original","Duplicate"} it is 1 and
        ' then 2.
        Dim idx As Integer = 1

        ' Each copy name gets its own full pass: a new Report, a new PDF, a new signature and a
        ' new upload.
        For Each rptCopyName As String In rptCopyNames

            ' REPORT

            Dim rptObj As New Report
            ' A new watermark and exporter are created for each copy, because both are disposed at
            ' the end of the export step.
            Dim rptWatermark As New Watermark
            ' Every early return before the export step disposes both rptObj and this exporter, so
            ' neither outlives a failed iteration.
            Dim rptExportPDF As New PDFExport

            ' FILENAME

            Dim pdfFilenameCopy As String = pdfFilename.Replace(".pdf", idx & ".pdf")

            ' FILE PATH

            Dim pdfFilePath As String = Path.Combine(tmpPath, pdfFilenameCopy)

            ' LOAD FILE

            Try
                ' Loads the template file. A missing or unreadable file lands in the catch below.
                rptObj.Load(rptFilename)
                ' Every connection defined in the template is pointed at the read connection
                ' string, so the report never uses the connection saved in the template file.
                For idxc As Integer = 0 To rptObj.Dictionary.Connections.Count - 1
                    rptObj.Dictionary.Connections(idxc).ConnectionString = dbReadCnnString
                Next
            Catch ex As Exception
                ' Both load failures and connection rebinding failures end up here with the same
                ' message.
                message = "Ficheiro de relatório não encontrado (" & ex.Message & ")!"
                rptObj.Dispose()
                rptExportPDF.Dispose()
                Return -1
            End Try

            Try
                ' Replaces the SQL of each named data source. A key that does not match a data
                ' source makes GetDataSource yield Nothing, and setting SelectCommand on it then
                ' throws into the catch below.
                For Each kvp In rptDataSQL
                    ' CType fails here if the named source exists but is not a table source.
                    Dim rptTableData = CType(rptObj.GetDataSource(kvp.Key), TableDataSource)
                    rptTableData.SelectCommand = kvp.Value
                Next
            Catch ex As Exception
                message = "Campos do relatório não encontrados (" & ex.Message & ")!"
                rptObj.Dispose()
                rptExportPDF.Dispose()
                Return -1
            End Try

            ' WATERMARK

            rptWatermark.Enabled = True
            ' Stretch scales the supplied image over the whole page area.
            rptWatermark.ImageSize = WatermarkImageSize.Stretch
            ' rptDataImage is used as given. A Nothing image still leaves the watermark enabled.
            rptWatermark.Image = rptDataImage

            ' ASSIGN WATERMARK

            CType(rptObj.Pages(0), ReportPage).Watermark = rptWatermark

            ' PRINT COPIES

            rptObj.PrintSettings.CopyNames = {rptCopyName}
            ' Only the first page receives the watermark object. Setting CopyNames to a single
            ' name makes this prepared report contain just the copy labelled with the current loop
            ' name.
            rptObj.SmoothGraphics = True

            ' PREPARE

            Try
                ' Runs the queries and lays out the pages. This is the only step whose exception
                ' propagates to the caller instead of becoming -1.
                rptObj.Prepare()
            Catch
                rptObj.Dispose()
                rptExportPDF.Dispose()
                ' Rethrows after disposing, so the original exception and stack reach the caller.
                Throw
            End Try

            ' SAVE TO PDF FILE

            Try
                ' The document metadata fields are filled with fixed constant strings, independent
                ' of the document being produced.
                rptExportPDF.Author = "NewIndustry"
                rptExportPDF.Creator = "NewIndustry"
                rptExportPDF.Producer = "NewIndustry"
                rptExportPDF.BaseName = "NewIndustry"
                rptExportPDF.Name = "NewIndustry"
                rptExportPDF.Subject = "NewIndustry Document"
                rptExportPDF.Title = "NewIndustry Document"
                rptExportPDF.Keywords = "NewIndustry, Document"
                ' Compression, JPEG quality 50 and embedded fonts keep the file self-contained
                ' while limiting its size. Outline adds the bookmarks tree.
                rptExportPDF.ShowProgress = False
                rptExportPDF.Compressed = True
                rptExportPDF.JpegQuality = 50
                rptExportPDF.PrintOptimized = False
                rptExportPDF.EmbeddingFonts = True
                rptExportPDF.PrintScaling = False
                rptExportPDF.RichTextQuality = 100
                rptExportPDF.Outline = True
                ' Writes the unsigned PDF into tmpPath. For example, pdfFilename "Doc.pdf" with
                ' idx 2 gives "Doc2.pdf". Replace acts on every ".pdf" occurrence, not just the
                ' extension.
                rptExportPDF.Export(rptObj, pdfFilePath)
            Catch ex As Exception
                message = "Erro ao gerar anexo (" & ex.Message & ")!"
                ' The Finally block below still runs, so report and exporter are cleared and
                ' disposed on both success and failure.
                Return -1
            Finally
                rptObj.Clear()
                rptObj.Dispose()
                rptExportPDF.Clear()
                rptExportPDF.Dispose()
            End Try

            ' SIGN PDF

            Dim certPath As String = System.Windows.Forms.Application.StartupPath & "\506122590.pfx"
            ' The certificate file is expected beside the executable. Its password comes from a
            ' shared helper, not from the arguments.
            Dim certPassword As String = Funcoes_Partilhadas.GetPWDCertPFX()
            Dim algorithm = "SHA-512"
            ' The signer uses the certificate, its password and a SHA-512 digest.
            Dim pdfSigner As New RenmeVo.PDFSigner(certPath, certPassword, algorithm)

            ' Timestamp servers are passed as an ordered collection keyed by position. This one
            ' gets key 0.
            Dim tsaServers As New Collections.Specialized.OrderedDictionary()

            Dim tsaURL = "https://freetsa.org/tsr"
            Dim tsaUsername = ""
            Dim tsaPassword = ""

            ' The credential carries empty user and password, and the server address goes in its
            ' domain slot, which is how the URL reaches the signer.
            tsaServers.Add(0, New System.Net.NetworkCredential(tsaUsername, tsaPassword, tsaURL))

            pdfSigner.TsaServers = tsaServers
            ' The visible signature field goes on page 1 at the given coordinates, with a fixed
            ' reason and location.
            pdfSigner.SignFieldPage = 1
            pdfSigner.SignFieldName = "Signature"
            pdfSigner.SignFieldRect = New Rectangle(470, 780, 540, 810)
            pdfSigner.Reason = "Document Seal"
            pdfSigner.Location = "PT"

            Dim signRes = "_signed"
            ' The signed output sits beside the unsigned file. For example, "tmp\Doc2.pdf" becomes
            ' "tmp\Doc2_signed.pdf".
            Dim pdfSignedFilePath = pdfFilePath.Replace(".pdf", signRes & ".pdf")

            ' Sign reports failure through its return value and ErrorMessage rather than by
            ' throwing.
            If Not pdfSigner.Sign(pdfFilePath, pdfSignedFilePath) Then
                message = "Erro ao assinar ficheiro (" & pdfSigner.ErrorMessage & ")!"
                Return -1
            End If

            Try
                ' Only the signed copy is needed from here on. A failed delete is silently ignored
                ' and does not stop the upload.
                System.IO.File.Delete(pdfFilePath)
            Catch
            End Try

            ' GET DOCCODE PARTS

            Dim docCodeParts As String() = docCode.Split(New Char() {CChar(" ")})
            ' The document code must be exactly two space-separated parts. For example, "FT A/123"
            ' splits into "FT" and "A/123". An extra space anywhere gives three parts and fails.
            If docCodeParts.Length <> 2 Then
                message = "Erro ao decompor Código de Documento para obtenção de Tipo de Documento!"
                Return -1
            Else
                ' The type prefix must be 2 to 4 characters after trimming, so "FT" passes and "F"
                ' fails.
                If docCodeParts(0).Trim.Length < 2 Or docCodeParts(0).Trim.Length > 4 Then
                    message = "Erro ao obter Tipo de Documento!"
                    Return -1
                End If
            End If
            Dim docType As String = docCodeParts(0).Trim
            ' The second part must split on "/" into exactly two pieces. "A/123" gives series "A"
            ' and "123", and the number part is not checked or used.
            docCodeParts = docCodeParts(1).Split(New Char() {CChar("/")})
            If docCodeParts.Length <> 2 Then
                message = "Erro ao decompor Código de Documento para obtenção de Série de Documento!"
                Return -1
            Else
                ' The series must be 1 to 10 characters after trimming.
                If docCodeParts(0).Trim.Length < 1 Or docCodeParts(0).Trim.Length > 10 Then
                    message = "Erro ao obter Série de Documento!"
                    Return -1
                End If
            End If
            Dim docSerie As String = docCodeParts(0).Trim

            '' CREATE FILE PATH

            If Not Directory.Exists(xmlPath) Then
                message = "Erro ao obter pasta de ficheiros XML!"
                Return -1
            End If

            If Not Directory.Exists(pdfPath) Then
                message = "Erro ao obter pasta de ficheiros PDF!"
                Return -1
            End If

            ' The local layout is root\series\type. For example, pdfPath\A\FT for "FT A/123", and
            ' the same shape under xmlPath.
            Dim xmlFilePath As String = Path.Combine(xmlPath, docSerie)
            If Not Directory.Exists(xmlFilePath) Then
                Try
                    Directory.CreateDirectory(xmlFilePath)
                Catch ex As Exception
                    message = "Erro ao criar pasta de XML de Série de Documento (" & ex.Message & ")!"
                    Return -1
                End Try
            End If

            Dim pdfFilePath0 As String = Path.Combine(pdfPath, docSerie)
            If Not Directory.Exists(pdfFilePath0) Then
                Try
                    Directory.CreateDirectory(pdfFilePath0)
                Catch ex As Exception
                    message = "Erro ao criar pasta de PDF de Série de Documento (" & ex.Message & ")!"
                    Return -1
                End Try
            End If

            xmlFilePath = Path.Combine(xmlFilePath, docType)

            If Not Directory.Exists(xmlFilePath) Then
                Try
                    Directory.CreateDirectory(xmlFilePath)
                Catch ex As Exception
                    message = "Erro ao criar pasta de XML de Tipo de Documento (" & ex.Message & ")!"
                    Return -1
                End Try
            End If

            pdfFilePath0 = Path.Combine(pdfFilePath0, docType)

            If Not Directory.Exists(pdfFilePath0) Then
                Try
                    Directory.CreateDirectory(pdfFilePath0)
                Catch ex As Exception
                    message = "Erro ao criar pasta de PDF de Tipo de Documento (" & ex.Message & ")!"
                    Return -1
                End Try
            End If

            ' The destination keeps the unsigned name, for example "Doc2.pdf", even though its
            ' content is the signed file.
            Dim pdfSignedFilePath0 As String = Path.Combine(pdfFilePath0, pdfFilenameCopy)

            ' COPY PDF FILE TO PDF FOLDER

            Try
                ' Overwrite is False, so an existing file of the same name makes this iteration
                ' fail with -1. Rerunning the same document and copy index is therefore rejected
                ' here.
                System.IO.File.Copy(pdfSignedFilePath, pdfSignedFilePath0, False)
            Catch ex As Exception
                message = "Erro ao copiar ficheiro para a pasta de PDF (" & ex.Message & ")!"
                Return -1
            End Try

            '' PREPARE FTP FILES UPLOAD

            '' Get the object used to communicate with the server.

            Dim ftpUri As String = ftpServer & ":" & ftpPort
            If Not ftpUri.StartsWith("ftp://") Then
                ftpUri = "ftp://" & ftpUri
            End If
            Dim xmlFtpUri As String = ftpUri & "/" & xmlFTPPath
            Dim pdfFtpUri As String = ftpUri & "/" & pdfFTPPath

            '' VERIFY CONNECTIONS TO FTP

            Dim request As FtpWebRequest = DirectCast(FtpWebRequest.Create(xmlFtpUri), FtpWebRequest)
            Dim request0 As FtpWebRequest = DirectCast(FtpWebRequest.Create(pdfFtpUri), FtpWebRequest)

            request.Credentials = ftpCredential
            request0.Credentials = ftpCredential

            request.Method = WebRequestMethods.Ftp.ListDirectory
            request0.Method = WebRequestMethods.Ftp.ListDirectory

            Dim folderExists As Boolean = False
            Try
                ' Any response counts as success here; the status code is not inspected. Only an
                ' exception marks the root as unreachable.
                Using response As FtpWebResponse = DirectCast(request.GetResponse(), FtpWebResponse)
                    folderExists = True
                End Using
            Catch ex As Exception
                message = "Erro ao verificar ligação a servidor e pasta FTP de XML (" & ex.Message & ")!"
                Return -1
            End Try
            If Not folderExists Then
                message = "Erro ao ligar a servidor e pasta FTP de XML!"
                Return -1
            End If

            Dim folderExists0 As Boolean = False
            Try
                Using response As FtpWebResponse = DirectCast(request0.GetResponse(), FtpWebResponse)
                    folderExists0 = True
                End Using
            Catch ex As Exception
                message = "Erro ao verificar ligação a servidor e pasta FTP de PDF (" & ex.Message & ")!"
                Return -1
            End Try
            If Not folderExists0 Then
                message = "Erro ao ligar a servidor e pasta FTP de PDF!"
                Return -1
            End If

            '' VERIFY AND CREATE Serie Folders FTP

            Dim xmlFtpUri1 As String = xmlFtpUri & "/" & docSerie
            Dim pdfFtpUri1 As String = pdfFtpUri & "/" & docSerie

            ' Each FtpWebRequest can be sent only once, so new requests are created for every path
            ' level and for every method.
            request = DirectCast(WebRequest.Create(xmlFtpUri1), FtpWebRequest)
            request0 = DirectCast(WebRequest.Create(pdfFtpUri1), FtpWebRequest)

            request.Credentials = ftpCredential
            request0.Credentials = ftpCredential

            request.Method = WebRequestMethods.Ftp.ListDirectory
            request0.Method = WebRequestMethods.Ftp.ListDirectory

            Dim folderExists1 As Boolean = False
            Try
                Using response As FtpWebResponse = DirectCast(request.GetResponse(), FtpWebResponse)
                    ' A listing counts as proof of existence only when the server answers with
                    ' OpeningData. Any other successful status leaves the flag False, and creation
                    ' is attempted.
                    If response.StatusCode = FtpStatusCode.OpeningData Then
                        folderExists1 = True
                    End If
                End Using
            Catch ex As WebException ' Check if the folder exists 
                ' A WebException with no response means the connection itself failed, so that is
                ' reported as an error rather than treated as a missing folder.
                If ex.Response Is Nothing Then
                    message = "Erro ao verificar pasta FTP de XML de Série de Documento (" & ex.Message & ")!"
                    Return -1
                End If
                ' Any server error response leaves the flag False. The unavailable-file code is
                ' simply the expected case, and every path then falls through to MakeDirectory
                ' below.
                Using response As FtpWebResponse = DirectCast(ex.Response, FtpWebResponse)
                    If response.StatusCode = FtpStatusCode.ActionNotTakenFileUnavailable Then
                        folderExists1 = False
                    End If
                End Using
            Catch ex As Exception
                message = "Erro ao verificar pasta FTP de XML de Série de Documento (" & ex.Message & ")!"
                Return -1
            End Try
            If Not folderExists1 Then
                ' MakeDirectory needs a fresh request, because the listing request has already
                ' been used.
                request = DirectCast(WebRequest.Create(xmlFtpUri1), FtpWebRequest)
                request.Credentials = ftpCredential
                request.Method = WebRequestMethods.Ftp.MakeDirectory
                folderExists1 = False
                Try
                    Using response As FtpWebResponse = DirectCast(request.GetResponse(), FtpWebResponse)
                        folderExists1 = True
                    End Using
                Catch ex As Exception
                    message = "Erro ao criar pasta FTP de XML de Série de Documento (" & ex.Message & ")!"
                    Return -1
                End Try
                If Not folderExists1 Then
                    message = "Erro ao criar pasta FTP de XML de Série de Documento!"
                    Return -1
                End If
            End If

            ' The PDF series check reuses request0, which was built at the series level and has
            ' not been sent yet.
            Dim folderExists10 As Boolean = False
            Try
                Using response As FtpWebResponse = DirectCast(request0.GetResponse(), FtpWebResponse)
                    If response.StatusCode = FtpStatusCode.OpeningData Then
                        folderExists10 = True
                    End If
                End Using
            Catch ex As WebException ' Check if the folder exists 
                If ex.Response Is Nothing Then
                    message = "Erro ao verificar pasta FTP de PDF de Série de Documento (" & ex.Message & ")!"
                    Return -1
                End If
                Using response As FtpWebResponse = DirectCast(ex.Response, FtpWebResponse)
                    If response.StatusCode = FtpStatusCode.ActionNotTakenFileUnavailable Then
                        folderExists10 = False
                    End If
                End Using
            Catch ex As Exception
                message = "Erro ao verificar pasta FTP de PDF de Série de Documento (" & ex.Message & ")!"
                Return -1
            End Try
            If Not folderExists10 Then
                request0 = DirectCast(WebRequest.Create(pdfFtpUri1), FtpWebRequest)
                request0.Credentials = ftpCredential
                request0.Method = WebRequestMethods.Ftp.MakeDirectory
                folderExists10 = False
                Try
                    Using response As FtpWebResponse = DirectCast(request0.GetResponse(), FtpWebResponse)
                        folderExists10 = True
                    End Using
                Catch ex As Exception
                    message = "Erro ao criar pasta FTP de PDF de Série de Documento (" & ex.Message & ")!"
                    Return -1
                End Try
                If Not folderExists10 Then
                    message = "Erro ao criar pasta FTP de PDF de Série de Documento!"
                    Return -1
                End If
            End If

            '' VERIFY AND CREATE DocType Folders FTP

            Dim xmlFtpUri2 As String = xmlFtpUri1 & "/" & docType
            ' The remote layout mirrors the local one, for example ".../xml/A/FT" and
            ' ".../pdf/A/FT", and the same check-then-create sequence is repeated for the type
            ' level.
            Dim pdfFtpUri2 As String = pdfFtpUri1 & "/" & docType

            request = DirectCast(FtpWebRequest.Create(xmlFtpUri2), FtpWebRequest)
            request0 = DirectCast(FtpWebRequest.Create(pdfFtpUri2), FtpWebRequest)

            request.Credentials = ftpCredential
            request0.Credentials = ftpCredential

            request.Method = WebRequestMethods.Ftp.ListDirectory
            request0.Method = WebRequestMethods.Ftp.ListDirectory

            Dim folderExists2 As Boolean = False
            Try
                Using response As FtpWebResponse = DirectCast(request.GetResponse(), FtpWebResponse)
                    If response.StatusCode = FtpStatusCode.OpeningData Then
                        folderExists2 = True
                    End If
                End Using
            Catch ex As WebException ' Check if the folder exists 
                If ex.Response Is Nothing Then
                    message = "Erro ao verificar ligação a pasta FTP de XML de Tipo de Documento (" & ex.Message & ")!"
                    Return -1
                End If
                Using response As FtpWebResponse = DirectCast(ex.Response, FtpWebResponse)
                    If response.StatusCode = FtpStatusCode.ActionNotTakenFileUnavailable Then
                        folderExists2 = False
                    End If
                End Using
            Catch ex As Exception
                message = "Erro ao verificar ligação a pasta FTP de XML de Tipo de Documento (" & ex.Message & ")!"
                Return -1
            End Try
            If Not folderExists2 Then
                request = DirectCast(FtpWebRequest.Create(xmlFtpUri2), FtpWebRequest)
                request.Credentials = ftpCredential
                request.Method = WebRequestMethods.Ftp.MakeDirectory
                folderExists2 = False
                Try
                    Using response As FtpWebResponse = DirectCast(request.GetResponse(), FtpWebResponse)
                        folderExists2 = True
                    End Using
                Catch ex As Exception
                    message = "Erro ao criar pasta FTP de XML de Tipo de Documento (" & ex.Message & ")!"
                    Return -1
                End Try
                If Not folderExists2 Then
                    message = "Erro ao criar pasta FTP de XML de Tipo de Documento!"
                    Return -1
                End If
            End If

            Dim folderExists20 As Boolean = False
            Try
                ' request0 here is the type-level listing request created just above and not yet
                ' sent.
                Using response As FtpWebResponse = DirectCast(request0.GetResponse(), FtpWebResponse)
                    If response.StatusCode = FtpStatusCode.OpeningData Then
                        folderExists20 = True
                    End If
                End Using
            Catch ex As WebException ' Check if the folder exists 
                If ex.Response Is Nothing Then
                    message = "Erro ao verificar pasta FTP de PDF de Tipo de Documento (" & ex.Message & ")!"
                    Return -1
                End If
                Using response As FtpWebResponse = DirectCast(ex.Response, FtpWebResponse)
                    If response.StatusCode = FtpStatusCode.ActionNotTakenFileUnavailable Then
                        folderExists20 = False
                    End If
                End Using
            Catch ex As Exception
                message = "Erro ao verificar pasta FTP de PDF de Tipo de Documento (" & ex.Message & ")!"
                Return -1
            End Try
            If Not folderExists20 Then
                request0 = DirectCast(FtpWebRequest.Create(pdfFtpUri2), FtpWebRequest)
                request0.Credentials = ftpCredential
                request0.Method = WebRequestMethods.Ftp.MakeDirectory
                folderExists20 = False
                Try
                    Using response As FtpWebResponse = DirectCast(request0.GetResponse(), FtpWebResponse)
                        folderExists20 = True
                    End Using
                Catch ex As Exception
                    message = "Erro ao criar pasta FTP de PDF de Tipo de Documento (" & ex.Message & ")!"
                    Return -1
                End Try
                If Not folderExists20 Then
                    message = "Erro ao criar pasta FTP de PDF de Tipo de Documento!"
                    Return -1
                End If
            End If

            '' VERIFY AND COPY PDF UPLOAD

            Dim pdfFtpUriPath = pdfFtpUri2 & "/" & pdfFilenameCopy
            Dim request00 As FtpWebRequest = DirectCast(FtpWebRequest.Create(pdfFtpUriPath), FtpWebRequest)
            request00.Credentials = ftpCredential
            request00.Method = WebRequestMethods.Ftp.UploadFile

            '' CREATE STREAM
            Try
                ' The signed local file is streamed directly into the FTP request. Closing the
                ' request stream at the end of the Using completes the upload.
                Using fileStream As Stream = File.OpenRead(pdfSignedFilePath)
                    Using ftpStream As Stream = request00.GetRequestStream()
                        fileStream.CopyTo(ftpStream)
                    End Using
                End Using
            Catch ex As Exception
                message = "Erro ao fazer upload de ficheiro para servidor FTP (" & ex.Message & ")!"
                Return -1
            End Try

            ' Shows a modal box after each successful upload. The loop does not continue until the
            ' user closes it.
            MessageBox.Show("OK")

            '' Write to File Data DB
            If idx = 1 Then

                ' The length is read first so that ReadBytes can be asked for the whole file in
                ' one call.
                Dim fileLength As Long
                Try
                    Dim fileInfo As New FileInfo(pdfSignedFilePath)
                    fileLength = fileInfo.Length
                Catch ex As Exception
                    message = "Erro ao aceder a ficheiro para gravação na base de dados de ficheiros (" & ex.Message & ")!"
                    Return -1
                End Try

                Dim fileStream As FileStream
                Try
                    fileStream = New FileStream(pdfSignedFilePath, FileMode.Open, FileAccess.Read)
                Catch ex As Exception
                    message = "Erro ao ler ficheiro para gravação na base de dados de ficheiros (" & ex.Message & ")!"
                    Return -1
                End Try
                Dim fileData As Byte()
                Dim reader As BinaryReader = Nothing
                Try
                    reader = New BinaryReader(fileStream)
                    ' Reads the entire signed PDF into memory for the insert.
                    fileData = reader.ReadBytes(fileLength)
                Catch ex As Exception
                    message = "Erro ao obter dados do ficheiro para gravação na base de dados de ficheiros (" & ex.Message & ")!"
                    Return -1
                Finally
                    ' The reader is created before anything can throw in this Try, so closing both
                    ' objects here is reached on success and on failure.
                    fileStream.Close()
                    fileStream.Dispose()
                    reader.Close()
                    reader.Dispose()
                End Try

                ' The insert uses the write connection string, separate from the read string given
                ' to the report.
                Dim dbConn As New SqlConnection(dbWriteCnnString)
                Try
                    dbConn.Open()
                Catch ex As Exception
                    message = "Erro ao aceder a base de dados de ficheiros (" & ex.Message & ")!"
                    Return -1
                End Try

                Dim cmdText As String = "INSERT INTO DocData (" & vbNewLine
                cmdText &= "    Code" & vbNewLine
                cmdText &= "    , DocCode" & vbNewLine
                cmdText &= "    , Status" & vbNewLine
                cmdText &= "    , IsDuplicated" & vbNewLine
                cmdText &= "    , IsLocked" & vbNewLine
                cmdText &= "    , IssueDate" & vbNewLine
                cmdText &= "    , DocXML" & vbNewLine
                cmdText &= "    , FileData" & vbNewLine
                cmdText &= "    , CreatedAt" & vbNewLine
                cmdText &= "    , CreatedBy" & vbNewLine
                cmdText &= "    , IsActive" & vbNewLine
                cmdText &= ") VALUES (" & vbNewLine
                cmdText &= "    @Code" & vbNewLine
                cmdText &= "    , @DocCode" & vbNewLine
                cmdText &= "    , @Status" & vbNewLine
                cmdText &= "    , @IsDuplicated" & vbNewLine
                cmdText &= "    , @IsLocked" & vbNewLine
                cmdText &= "    , @IssueDate" & vbNewLine
                cmdText &= "    , @DocXML" & vbNewLine
                cmdText &= "    , @FileData" & vbNewLine
                cmdText &= "    , @CreatedAt" & vbNewLine
                cmdText &= "    , @CreatedBy" & vbNewLine
                cmdText &= "    , @IsActive" & vbNewLine
                cmdText &= ")" & vbNewLine

                Dim dbCmd As New SqlCommand(cmdText, dbConn)

                ' Every value goes in as a typed parameter. Code, DocCode and CreatedBy are
                ' length-limited to 20, 16 and 32, and Status is a single character.
                dbCmd.Parameters.Add(New SqlParameter("@Code", SqlDbType.VarChar, 20)).Value = code
                dbCmd.Parameters.Add(New SqlParameter("@DocCode", SqlDbType.VarChar, 16)).Value = docCode
                dbCmd.Parameters.Add(New SqlParameter("@Status", SqlDbType.Char, 1)).Value = status
                ' isDuplicated and isLocked arrive as strings and are handed to Bit parameters, so
                ' they must be values ADO.NET can convert to a boolean.
                dbCmd.Parameters.Add(New SqlParameter("@IsDuplicated", SqlDbType.Bit)).Value = isDuplicated
                dbCmd.Parameters.Add(New SqlParameter("@IsLocked", SqlDbType.Bit)).Value = isLocked
                dbCmd.Parameters.Add(New SqlParameter("@IssueDate", SqlDbType.DateTime)).Value = issueDate
                ' DocXML is always inserted as NULL, and IsActive as True.
                dbCmd.Parameters.Add(New SqlParameter("@DocXML", SqlDbType.Xml)).Value = DBNull.Value
                dbCmd.Parameters.Add(New SqlParameter("@FileData", SqlDbType.Image)).Value = fileData
                dbCmd.Parameters.Add(New SqlParameter("@CreatedAt", SqlDbType.DateTime)).Value = CreatedAt
                dbCmd.Parameters.Add(New SqlParameter("@CreatedBy", SqlDbType.VarChar, 32)).Value = CreatedBy
                dbCmd.Parameters.Add(New SqlParameter("@IsActive", SqlDbType.Bit)).Value = True

                Try
                    dbCmd.ExecuteNonQuery()
                Catch ex As Exception
                    message = "Erro ao gravar na base de dados de ficheiros (" & ex.Message & ")!"
                    Return -1
                Finally
                    dbCmd.Dispose()
                    dbConn.Close()
                    dbConn.Dispose()
                End Try

                '' QA

                dbConn = New SqlConnection(dbWriteCnnString)
                Try
                    dbConn.Open()
                Catch ex As Exception
                    message = "Erro ao aceder a base de dados de ficheiros (" & ex.Message & ")!"
                    Return -1
                End Try

                cmdText = "SELECT" & vbNewLine
                cmdText &= "    FileData" & vbNewLine
                cmdText &= "FROM DocData" & vbNewLine
                cmdText &= "WHERE" & vbNewLine
                cmdText &= "    Code = @Code" & vbNewLine

                dbCmd = New SqlCommand(cmdText, dbConn)

                dbCmd.Parameters.Add(New SqlParameter("@Code", SqlDbType.VarChar, 20)).Value = code

                Try
                    ' ExecuteScalar returns the FileData of the first matching row. If no row
                    ' matches, it returns Nothing and no file is written.
                    Dim fileDataR As Byte() = dbCmd.ExecuteScalar
                    ' The read-back bytes go to a separate "_db.pdf" file beside the signed one.
                    ' For example, "Doc1_signed_db.pdf", which can be compared with the original.
                    Dim pdfSignedFilePath0R As String = pdfSignedFilePath.Replace(".pdf", "_db.pdf")
                    If Not fileDataR Is Nothing Then
                        ' Create replaces any existing file of the same name.
                        Using streamR As New FileStream(pdfSignedFilePath0R, FileMode.Create, FileAccess.Write)
                            streamR.Write(fileDataR, 0, fileDataR.Length)
                            streamR.Flush()
                            streamR.Close()
                        End Using
                    End If
                Catch ex As Exception
                    message = "Erro ao ler da base de dados de ficheiros (" & ex.Message & ")!"
                    Return -1
                Finally
                    dbCmd.Dispose()
                    dbConn.Close()
                    dbConn.Dispose()
                End Try

            End If

            Try
                ' Removes the signed temporary file once it has been copied, uploaded and, for the
                ' first copy, stored. Errors are ignored, and the "_db.pdf" file is not removed.
                System.IO.File.Delete(pdfSignedFilePath)
            Catch
            End Try

            ' Advancing idx gives the next copy a distinct file name and keeps it out of the
            ' database block.
            idx += 1

        Next

        ' Reached only after every copy has passed every step.
        Return 0

    End Function

#End Region

End Class
