' Builds document codes from the PDF file names in a chosen folder and stores each selected file's
' bytes against the matching document record. BtnSource_Click checks the names, looks up each code
' in the main database and marks files already present in the images database. Only when every
' check passes does it store the paths and file names in the form's fields and enable submission.
' BtnSubmit_Click then inserts the selected files inside one transaction, reads each row back and
' compares SHA-256 hashes through the temp folder. After that it moves the files into a
' timestamped folder and commits.
Imports System.Security.Cryptography
Imports System.IO
Imports Brirobex.Model
Imports BrirobexComponents

Public Class FrmFileToDoc

#Region "Objects and Fields"

    ''' <summary>
    ''' Replaced by a new instance for each database phase: first the main connection string, then a
    ''' copy with "NewIndustry" replaced by "NewIndustryImages" for the image rows.
    ''' </summary>
    Private _modelContext As ModelContext
    ''' <summary>
    ''' These fields are assigned only at the end of a fully successful scan, and BtnSubmit_Click
    ''' tests them as its precondition.
    ''' </summary>
    Private _selectedPath As String
    Private _tempPath As String
    Private _importedPath As String
    Private _files As String()
    ''' <summary>
    ''' Parallel to _files by index; BtnSubmit_Click only checks that the two arrays have the same
    ''' length.
    ''' </summary>
    Private _codes As String()

#End Region

#Region "Form Events"

    '########################################################################
    Private Sub FrmFileToDoc_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Resets all state so that BtnSubmit_Click rejects a submission until a folder has been
        ' scanned.
        _modelContext = Nothing

        _selectedPath = ""
        _tempPath = ""
        _importedPath = ""

        ' Empty arrays rather than Nothing, so the Count checks in BtnSubmit_Click need no null
        ' test.
        _files = New String() {}
        _codes = New String() {}

    End Sub
    '########################################################################
    Private Sub BtnSource_Click(sender As Object, e As EventArgs) Handles BtnSource.Click

        ' Cancelling the dialog leaves the grid and all fields as they were.
        If FbdSource.ShowDialog() <> Windows.Forms.DialogResult.OK Then Return

        LblSource.Text = FbdSource.SelectedPath
        WriteLog("I", "Seleção de Pasta: " & LblSource.Text)

        '#Get Files From Selected Folder
        Dim files As String()

        Try
            ' Only PDFs directly in the chosen folder are taken; subfolders, including the _temp
            ' and _i_ folders made below, are not searched.
            files = Directory.GetFiles(FbdSource.SelectedPath, "*.pdf", SearchOption.TopDirectoryOnly)

        Catch ex As Exception

            WriteLog("E", "Erro ao obter ficheiros PDF da pasta selecionada! " & ex.Message)

            Return
        End Try
        '#Validate Directory Contents
        If files.Count = 0 Then

            WriteLog("I", "A pasta selecionada não contém ficheiros PDF. Fim de Operação!")

            Return
        End If
        '#Prepare Temp Directory
        Dim tempPath As String = Path.Combine(FbdSource.SelectedPath, "_temp")

        ' The temp folder is recreated empty on each scan, so leftovers from an earlier run cannot
        ' be mistaken for read-back copies.
        If Directory.Exists(tempPath) Then
            Try
                Directory.Delete(tempPath, True)
            Catch ex As Exception
                WriteLog("E", "Erro ao remover pasta temporária! " & ex.Message)

                Return
            End Try
        End If

        Try
            My.Computer.FileSystem.CreateDirectory(tempPath)
        Catch ex As Exception
            WriteLog("E", "Erro ao criar pasta temporária! " & ex.Message)

            Return
        End Try
        '#Prepare Processed Folder
        Dim importedPath As String = Path.Combine(FbdSource.SelectedPath, "_i_" & Date.Now.ToString("yyyyMMddHHmmss"))

        If Directory.Exists(importedPath) Then
            WriteLog("E", "Pasta de Importação já existe (" & importedPath & ")!")

            Return
        End If

        Try
            My.Computer.FileSystem.CreateDirectory(importedPath)
        Catch ex As Exception
            WriteLog("E", "Erro ao criar pasta de Importação! " & ex.Message)

            Return
        End Try
        '#Clear File Names
        For i = 0 To files.Count - 1
            ' Paths are reduced to bare names because the grid, the database lookups and later
            ' Path.Combine calls all work on the name alone.
            files(i) = My.Computer.FileSystem.GetFileInfo(files(i)).Name.Trim
        Next
        '#Generate Document Codes
        Dim documents As New List(Of String)

        For Each f As String In files

            ' Or does not short-circuit, so all three tests run. A name is rejected if it is
            ' longer than 20 characters, lacks an upper-case "FAF" prefix, or has no hyphen or a
            ' hyphen before index 4, which would leave an empty series.
            If f.Length > 20 Or Not f.StartsWith("FAF") Or f.IndexOf("-") < 4 Then

                WriteLog("E", "Nome de ficheiro com formato inválido (FAF{serie}-{contador}) | " & f & ". Fim de Operação!")

                Return
            End If

            ' Drops the last four characters on the assumption that they are ".pdf"; the
            ' round-trip check below rejects any name where this is wrong.
            Dim temp As String = f.Substring(0, f.Length - 4)

            Dim nomeDoc As String = temp.Substring(0, 3).ToUpper()
            ' The substring after "FAF" is split on hyphens. For "FAF2023-15.pdf" the temp value
            ' is "FAF2023-15", the substring is "2023-15", the series is "2023" and the number is
            ' "15".
            Dim serieDoc As String = temp.Substring(3, f.Length - 7).Split("-"c)(0)
            Dim numeroDoc As String = temp.Substring(3, f.Length - 7).Split("-"c)(1)

            ' Rebuilding the name and comparing rejects extra hyphens. For "FAF2023-15-b.pdf" the
            ' number is only "15", so the rebuilt name differs. The comparison ignores case, so
            ' ".PDF" passes.
            If Not f.Equals(nomeDoc & serieDoc & "-" & numeroDoc & ".pdf", StringComparison.CurrentCultureIgnoreCase) Then

                WriteLog("E", "Erro ao decompor nome de ficheiro para formação de código de documento (" & f & "). Fim de Operação!")

                Return
            End If

            ' The code takes the form "FAF 2023/15", which is the value matched against Codigo in
            ' the database.
            documents.Add(nomeDoc & " " & serieDoc & "/" & numeroDoc)
        Next
        '#Validate Documents in Database
        _modelContext = New ModelContext(My.Settings.BrirobexConnectionString)

        ' If the main database cannot be opened, the form closes.
        If Not _modelContext.Open Then

            Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - INICIO - Erro ao aceder a base de dados!")

            BrirobexComponents.MessageBox.Show("Erro ao aceder a base de dados!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)

            Me.Close()

            Return
        End If

        For Each d As String In documents

            Dim isChecked As Boolean = False
            ' Each code must match exactly one row; no row or several rows both abort the scan at
            ' the check below.
            Dim sqlChk As String = "SELECT COUNT(*) FROM Documento_Cb WHERE Tipo_Doc = 14 AND Emitir = 1 AND Codigo = @Code"
            Dim paramsChk As New Dictionary(Of SqlClient.SqlParameter, Object)
            paramsChk.Add(New SqlClient.SqlParameter("@Code", SqlDbType.VarChar, 20), d)

            ' isChecked starts False and is read after the call as the success flag for the query.
            Dim result As Integer? = _modelContext.ExecuteScalar(sqlChk, paramsChk, isChecked)

            ' IsNumeric returns False for Nothing, so a null result is treated as a failed query.
            If Not isChecked Or Not IsNumeric(result) Then
                WriteLog("E", "Erro ao verificar documento na base de dados (" & d & "). Fim de Operação!")

                If Not IsNothing(_modelContext.LastException) Then WriteLog("E", _modelContext.LastException.Message)
                _modelContext.Close()

                Return
            End If

            If result <> 1 Then

                WriteLog("E", "Documento não encontrado na base de dados (" & d & "). Fim de Operação!")

                _modelContext.Close()

                Return
            End If
        Next
        '#Load Documents to Listing
        DgvData.Rows.Clear()
        Dim documentID As Long
        Dim documentCode As String

        ' The codes are derived again exactly as in the loop above, so row order in the grid
        ' follows the order of files and the first column holds the 1-based position.
        For i = 0 To files.Count - 1
            Dim temp As String = files(i).Substring(0, files(i).Length - 4)

            Dim nomeDoc As String = temp.Substring(0, 3).ToUpper()
            Dim serieDoc As String = temp.Substring(3, files(i).Length - 7).Split("-"c)(0)
            Dim numeroDoc As String = temp.Substring(3, files(i).Length - 7).Split("-"c)(1)

            documentCode = nomeDoc & " " & serieDoc & "/" & numeroDoc

            Dim isChecked As Boolean = False
            Dim sqlDocID As String = "SELECT Codigo_Auto FROM Documento_Cb WHERE Tipo_Doc = 14 AND Emitir = 1 AND Codigo = @Code"
            Dim paramsDocID As New Dictionary(Of SqlClient.SqlParameter, Object)
            paramsDocID.Add(New SqlClient.SqlParameter("@Code", SqlDbType.VarChar, 20), documentCode)

            ' This runs the same filter as the count query, which has just confirmed exactly one
            ' match, so Codigo_Auto is that row's id.
            Dim result As Long? = _modelContext.ExecuteScalar(sqlDocID, paramsDocID, isChecked)

            If Not isChecked Or Not IsNumeric(result) Then
                WriteLog("E", "Erro ao obter ID de documento na base de dados (" & documentCode & "). Fim de Operação!")

                If Not IsNothing(_modelContext.LastException) Then WriteLog("E", _modelContext.LastException.Message)
                _modelContext.Close()

                Return
            End If

            documentID = result.Value

            ' The values are positional and must follow the grid's column order: row number,
            ' document id, file name, code, selected flag and duplicated flag.
            DgvData.Rows.Add(i + 1, documentID, files(i), documentCode, False, False)
        Next

        ' The main connection is closed before the field is replaced with the images-database
        ' context.
        _modelContext.Close()

        '#Validate Files in Database
        _modelContext = New ModelContext(My.Settings.BrirobexConnectionString.Replace("NewIndustry", "NewIndustryImages"))

        If Not _modelContext.Open Then

            Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - INICIO - Erro ao aceder a base de dados!")

            BrirobexComponents.MessageBox.Show("Erro ao aceder a base de dados!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)

            Me.Close()

            Return
        End If

        Dim dupCount As Integer = 0

        ' A file whose name already appears in Imagens_Documento gets a locked, unchecked
        ' selection cell, so neither ChkAllNone nor a submission can include it.
        For Each row As DataGridViewRow In DgvData.Rows
            Dim fileName As String = row.Cells(DgcFilename.Name).Value
            Dim isChecked As Boolean = False

            Dim sql As String = "SELECT COUNT(*) FROM Imagens_Documento WHERE Ficheiro = @File"
            Dim params As New Dictionary(Of SqlClient.SqlParameter, Object)
            params.Add(New SqlClient.SqlParameter("@File", SqlDbType.VarChar, 150), fileName)

            Dim result As Integer? = _modelContext.ExecuteScalar(sql, params, isChecked)

            If Not isChecked Or Not IsNumeric(result) Then
                WriteLog("E", "Erro ao verificar existência de ficheiro na base de dados (" & fileName & "). Fim de Operação!")

                If Not IsNothing(_modelContext.LastException) Then WriteLog("E", _modelContext.LastException.Message)
                _modelContext.Close()

                Return
            End If

            If result > 0 Then

                WriteLog("I", "O ficheiro " & fileName & " já se encontra na base de dados!")

                row.Cells(DgcIsDuplicated.Name).Value = True
                row.Cells(DgcIsSelected.Name).ReadOnly = True
                row.Cells(DgcIsSelected.Name).Value = False

                dupCount += 1
            End If

        Next

        ' When every file is a duplicate, the scan stops here, so the fields stay unset and
        ' submission stays disabled.
        If dupCount = files.Count Then

            WriteLog("I", "Todos os ficheiros estão presentes na base de dados. Nada para fazer!")

            _modelContext.Close()

            Return
        End If

        ' State is stored only after every check has passed.
        _selectedPath = FbdSource.SelectedPath
        _tempPath = tempPath
        _importedPath = importedPath
        _files = files
        _codes = documents.ToArray

        _modelContext.Close()

        ' Source selection is locked so the grid and the stored fields cannot fall out of step.
        GrpSource.Enabled = False
        DgvData.Enabled = True
        ChkAllNone.Enabled = True
        BtnSubmit.Enabled = True

        WriteLog("I", "Encontrados " & _files.Count & " ficheiros com " & dupCount & " já inseridos. Podem ser adicionados " & _files.Count - dupCount & " ficheiros.")


    End Sub
    '########################################################################
    Private Sub WriteLog(type As String, message As String)

        ' New entries go to index 0, so the newest message appears first. Any type other than "I",
        ' "E" or "D" is dropped without output.
        Select Case type
            Case "I"
                LstLog.Items.Insert(0, "Info : " & message.Trim)
            Case "E"
                LstLog.Items.Insert(0, "Error: " & message.Trim)
            Case "D"
                LstLog.Items.Insert(0, "DeBug: " & message.Trim)
        End Select

    End Sub
    '########################################################################
    Private Sub ChkAllNone_CheckedChanged(sender As Object, e As EventArgs) Handles ChkAllNone.CheckedChanged

        ' An indeterminate check state changes nothing, and read-only duplicate rows are skipped.
        For Each row As DataGridViewRow In DgvData.Rows
            If Not row.Cells(DgcIsSelected.Name).ReadOnly Then
                If ChkAllNone.CheckState = CheckState.Checked Then
                    row.Cells(DgcIsSelected.Name).Value = True
                ElseIf ChkAllNone.CheckState = CheckState.Unchecked Then
                    row.Cells(DgcIsSelected.Name).Value = False
                End If
            End If

        Next


    End Sub
    '########################################################################
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

        Me.Close()

    End Sub
    '########################################################################
    Private Sub BtnSubmit_Click(sender As Object, e As EventArgs) Handles BtnSubmit.Click

#Region "Transaction Validations"

        ' Guards against submission without a completed scan, or with file and code arrays of
        ' unequal length.
        If _tempPath.Trim.Length = 0 Or _importedPath.Trim.Length = 0 Or _files.Count = 0 Or _codes.Count <> _files.Count Then
            WriteLog("E", "Erro ao obter dados para operação!")

            Return
        End If

        Dim count As Integer = 0
        For Each row As DataGridViewRow In DgvData.Rows
            ' Counts the checked rows; the transaction is not opened when none are selected.
            If row.Cells(DgcIsSelected.Name).Value = True Then count = CInt(count + 1)
        Next

        If count = 0 Then
            WriteLog("I", "Não foram selecionados ficheiros para importação!")

            Return
        End If

        ' The rows are written to the images database, the same one the duplicate check used.
        _modelContext = New ModelContext(My.Settings.BrirobexConnectionString.Replace("NewIndustry", "NewIndustryImages"))

        If Not _modelContext.Open Then

            Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - INICIO - Erro ao aceder a base de dados!")

            BrirobexComponents.MessageBox.Show("Erro ao aceder a base de dados!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)

            Me.Close()

            Return
        End If

        Dim insertSQL As String = "INSERT INTO Imagens_Documento (Id_Documento, Imagem, Ficheiro, FileType) VALUES (@DocID, @FileData, @Filename, @FileType)"
        ' The scan ensured that no stored row had this file name, so the first row by ID found
        ' inside the transaction is taken to be the one just inserted.
        Dim GetSQL As String = "SELECT TOP 1 * FROM Imagens_Documento WHERE Ficheiro = @Filename ORDER BY ID"

#End Region

#Region "Transation Begin"

        WriteLog("I", "=== A Iníciar Transação! ===")

        ' One transaction covers every selected file, so any failure below rolls back all inserts
        ' made so far.
        If Not _modelContext.BeginTransaction Then
            WriteLog("E", "Erro ao iniciar transação!")

            _modelContext.Close()

            Return
        End If

#End Region

#Region "Start Insertion"

        For Each row As DataGridViewRow In DgvData.Rows
            If row.Cells(DgcIsSelected.Name).Value = True Then

                Dim docID As Long = row.Cells(DgcDocID.Name).Value
                Dim fileName As String = row.Cells(DgcFilename.Name).Value

                Dim fullFile As String = Path.Combine(_selectedPath, fileName)
                Dim fileData As Byte() = Nothing
                Dim fileType As String = ".pdf"
                Dim checksum As String = ""

                Try
                    ' The hash of the source file is taken before insertion and serves as the
                    ' reference for the read-back comparison.
                    fileData = ReadFile(fullFile)
                    checksum = GetFileChecksum(fullFile)
                Catch ex As Exception
                    WriteLog("E", "Erro ao ler ficheiro (" & fileName & "). Fim de Operação! - " & ex.Message)

                    _modelContext.RollbackTransaction()
                    _modelContext.Close()

                    Return
                End Try

                #Region "Insert File in Database"

                Dim isResult As Boolean = False
                Dim paramsIns As New Dictionary(Of SqlClient.SqlParameter, Object)
                paramsIns.Add(New SqlClient.SqlParameter("@DocID", SqlDbType.BigInt), docID)
                paramsIns.Add(New SqlClient.SqlParameter("@FileData", SqlDbType.Image), fileData)
                paramsIns.Add(New SqlClient.SqlParameter("@Filename", SqlDbType.VarChar, 150), fileName)
                paramsIns.Add(New SqlClient.SqlParameter("@FileType", SqlDbType.VarChar, 10), fileType)

                ' The row count returned by the insert is checked separately from the success
                ' flag; zero rows also counts as a failure.
                Dim rows As Long = _modelContext.ExecuteNonQuery(insertSQL, paramsIns, isResult)

                If Not isResult Then
                    WriteLog("E", "Erro ao inserir registo na base de dados (" & fileName & "). Fim de Operação!")

                    If Not IsNothing(_modelContext.LastException) Then WriteLog("E", _modelContext.LastException.Message)

                    _modelContext.RollbackTransaction()
                    _modelContext.Close()

                    Return
                End If

                If rows = 0 Then

                    WriteLog("E", "Não foi possível inserir registo na base de dados (" & fileName & "). Fim de Operação!")

                    _modelContext.RollbackTransaction()
                    _modelContext.Close()

                    Return
                End If

                #End Region

                #Region "Validate Insert"

                isResult = False
                Dim paramsSel As New Dictionary(Of SqlClient.SqlParameter, Object)
                paramsSel.Add(New SqlClient.SqlParameter("@Filename", SqlDbType.VarChar, 150), fileName)

                ' The row is read back before the commit, so the check covers data written in this
                ' same transaction.
                Dim dataTable As DataTable = _modelContext.ExecuteReader(GetSQL, paramsSel, isResult)

                If Not isResult Then

                    WriteLog("E", "Erro ao obter registo inserido para verificação (" & fileName & "). Fim de Operação!")

                    If Not IsNothing(_modelContext.LastException) Then WriteLog("E", _modelContext.LastException.Message)

                    _modelContext.RollbackTransaction()
                    _modelContext.Close()

                    Return
                End If

                ' Anything other than exactly one row aborts the whole batch.
                If dataTable.Rows.Count <> 1 Then

                    WriteLog("E", "Não foi possível obter registo inserido para verificação (" & fileName & "). Fim de Operação!")

                    _modelContext.RollbackTransaction()
                    _modelContext.Close()

                    Return
                End If

                ' The read-back copy is written into the temp folder under the original name, and
                ' FileMode.Create overwrites any earlier copy.
                Dim originalFile As String = Path.Combine(_tempPath, fileName)

                Dim dbb As Byte() = DirectCast(dataTable.Rows(0)("Imagem"), Byte())

                ' The bytes read back from the database are written to the temp folder, hashed, and
                ' compared with the hash taken from the source file before insertion.
                If Not dbb Is Nothing Then
                    Using mStream As New FileStream(originalFile, FileMode.Create, FileAccess.Write)
                        mStream.Write(dbb, 0, dbb.Length)
                        mStream.Flush()
                        mStream.Close()
                    End Using
                End If
                ' The two hashes are upper-case hex strings compared ordinally; any byte
                ' difference rolls back the batch.
                Dim newChecksum As String = GetFileChecksum(originalFile)
                If Not checksum.Equals(newChecksum) Then

                    WriteLog("E", "A verificação binária entre o ficheiro e os dados da base de dados apresenta discrepâncias (" & fileName & "). Fim de Operação!")

                    _modelContext.RollbackTransaction()
                    _modelContext.Close()

                    Return
                End If

                #End Region

            End If
        Next

#End Region

#Region "Start Moving of Files"

        ' Files are moved only after every selected insert has been verified. If a move fails, the
        ' inserts are rolled back, but files already moved remain in the imported folder.
        For Each row As DataGridViewRow In DgvData.Rows
            If row.Cells(DgcIsSelected.Name).Value = True Then

                Dim fileName As String = row.Cells(DgcFilename.Name).Value
                Dim fullFile As String = Path.Combine(_selectedPath, fileName)
                Dim movedFile As String = Path.Combine(_importedPath, fileName)

                Try
                    My.Computer.FileSystem.MoveFile(fullFile, movedFile)
                Catch ex As Exception
                    WriteLog("E", "Erro ao mover ficheiro (" & fileName & "). Fim de Operação! - " & ex.Message)

                    _modelContext.RollbackTransaction()
                    _modelContext.Close()

                    Return
                End Try


            End If
        Next
        #End Region

#Region "Submit Transaction"

        Try
            ' The temp folder is removed before the commit, and a failure here also rolls back the
            ' inserts.
            Directory.Delete(_tempPath, True)
        Catch ex As Exception
            WriteLog("E", "Erro ao remover pasta temporária! " & ex.Message)

            _modelContext.RollbackTransaction()
            _modelContext.Close()

            Return
        End Try

        ' By this point the files have been moved and the temp folder deleted, so a failed commit
        ' leaves the files in the imported folder without their database rows.
        If Not _modelContext.CommitTransaction Then
            WriteLog("E", "Erro ao submeter transação!")

            _modelContext.Close()

            Return
        End If

#End Region

        WriteLog("I", "=== Transação Concluída com Sucesso ! ===")

        ' Disabling submission stops the same batch from being inserted twice, and the source
        ' group stays locked.
        BtnSubmit.Enabled = False

    End Sub
    '########################################################################
    Private Function GetFileChecksum(filename As String) As String

        ' Hashes the whole file with SHA-256 and returns 64 upper-case hex characters with the
        ' hyphens from BitConverter removed.
        Using stream As FileStream = File.OpenRead(filename)
            Dim sha As SHA256Managed = New SHA256Managed()
            Dim checksum As Byte() = sha.ComputeHash(stream)
            Return BitConverter.ToString(checksum).Replace("-", String.Empty)
        End Using

    End Function
    '########################################################################
    Private Function ReadFile(ByVal sPath As String) As Byte()

        ' Initialize the stream to read the image file
        Dim b As Byte() = Nothing

        Dim fInfo As FileInfo = New FileInfo(sPath)
        ' The length is read before the file is opened, and CInt below throws OverflowException
        ' for files larger than Int32.MaxValue bytes.
        Dim numBytes As Long = fInfo.Length

        Dim fStream As New FileStream(sPath, FileMode.Open, FileAccess.Read)

        ' Initialize the binary reader from the fStream stream
        Dim br As New BinaryReader(fStream)

        ' Store the binary data in the b array variable
        b = br.ReadBytes(CInt(numBytes))

        ' The reader and stream are closed explicitly rather than with Using, so an exception in
        ' ReadBytes would leave them open until collected.
        br.Close()
        fStream.Close()

        br.Dispose()
        fStream.Dispose()

        Return b

    End Function

#End Region

End Class
