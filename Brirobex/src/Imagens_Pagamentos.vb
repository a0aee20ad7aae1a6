Imports System.Data.SqlClient
Imports System.IO
Imports System.Data.OleDb
Imports FastReport
Imports System.Runtime.InteropServices
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.SuperGrid

Public Class Imagens_Pagamentos
    Inherits DevComponents.DotNetBar.OfficeForm

    ''' <summary>
    ''' Win32 ShellExecute, ANSI variant, declared with Integer parameters. downLoadFile uses it to
    ''' open a saved attachment with the application that Windows associates with its extension. The
    ''' return code is never checked.
    ''' </summary>
    Private Declare Function ShellEx Lib "shell32.dll" Alias "ShellExecuteA" _
    (ByVal hWnd As Integer, _
     ByVal lpOperation As String, _
     ByVal lpFile As String, _
     ByVal lpParameters As String, _
     ByVal lpDirectory As String, _
     ByVal nShowCmd As Integer) As Integer

    ''' <summary>
    ''' Open mode passed by the caller. The value "Consulta" makes the form a viewer for existing
    ''' attachments. Any other value makes it an attach-a-new-file form.
    ''' </summary>
    Private Abertura As String
    ''' <summary>
    ''' Document key. It filters every query in the form, is bound as a parameter when saving and
    ''' deleting, and is concatenated into the report's select command.
    ''' </summary>
    Private Documento As String
    ''' <summary>
    ''' File name only, without a folder. It is set when a file is picked or dropped and stored in
    ''' the FICHEIRO column by Button2_Click.
    ''' </summary>
    Private Ficheiro As String
    ''' <summary>
    ''' Extension of the picked or dropped file, with its original case. It decides whether
    ''' Button2_Click re-encodes the preview image or stores the raw file bytes.
    ''' </summary>
    Private Extension As String = String.Empty
    ''' <summary>
    ''' Slider position before the current change. Slider1_ValueChanged compares against it to
    ''' decide whether to grow or shrink the picture.
    ''' </summary>
    Dim OldValue As Integer = 0

    ''' <summary>
    ''' Both fields are assigned before InitializeComponent, so they already hold values when the
    ''' Load handler reads them.
    ''' </summary>
    Sub New(ByVal strAbertura As String, ByVal strDocumento As String)
        Abertura = strAbertura
        Documento = strDocumento
        InitializeComponent()
    End Sub

    Private Sub Form1_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Me.DragEnter
        ' The Copy effect is set only when the drag carries Explorer files. Any other data leaves
        ' the effect at None, so DragDrop is not raised for it.
        If (e.Data.GetDataPresent(DataFormats.FileDrop)) Then
            e.Effect = DragDropEffects.Copy
        End If
    End Sub

    Private Sub Form1_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Me.DragDrop

        ' Only the first dropped file is used; any others in the drop are ignored.
        Dim DroppedFiles() As String
        Dim caminho As String
        DroppedFiles = e.Data.GetData(DataFormats.FileDrop)
        Me.TextBox1.Text = DroppedFiles(0)
        Me.PictureBox1.BackgroundImageLayout = ImageLayout.Zoom
        Ficheiro = Path.GetFileName(Me.TextBox1.Text)
        caminho = LTrim(RTrim(Me.TextBox1.Text))
        ' Path.GetExtension keeps the dot and the case, for example "scan.JPG" gives ".JPG".
        Extension = Path.GetExtension(caminho)

        ' Only all-lowercase or all-uppercase image extensions are previewed. A mixed-case name
        ' such as ".Jpg", and every document type, shows the generic files picture and keeps
        ' Extension for the save step.
        Select Case Extension
            Case ".bmp"
            Case ".jpg"
            Case ".jpeg"
            Case ".gif"
            Case ".png"
            Case ".BMP"
            Case ".JPG"
            Case ".JPEG"
            Case ".GIF"
            Case ".PNG"
            Case Else
                Me.PictureBox1.BackgroundImage = My.Resources.myfiles
                Exit Sub
        End Select

        ' The bytes are read into memory first, so the image does not keep the file on disk locked
        ' while it is displayed.
        Me.PictureBox1.BackgroundImage = System.Drawing.Image.FromStream(New MemoryStream(IO.File.ReadAllBytes(Me.TextBox1.Text)))
    End Sub

    Private Sub Imagens_Pagamentos_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Drag-and-drop is turned on in both modes, so a file can be dropped onto the form whether
        ' it is viewing or attaching.
        Me.AllowDrop = True

        ' Viewer mode hides Panel1, lists the image attachments, shows the first one and then
        ' fills the documents grid.
        If Abertura = "Consulta" Then
            Me.Panel1.Visible = False

            Fill_Nomes_Imagens()

            If Me.DataGridView1.RowCount > 0 Then
                Me.DataGridView1.Rows(0).Selected = True
                Get_Imagens_Doc(Me.DataGridView1.Rows(0).Cells(0).Value.ToString)
            End If

            GetFilesFromDatabase()

        Else
            ' Attach mode collapses the list side and hides the navigator and zoom slider. It then
            ' sizes and centres the form around Panel1 and the preview.
            Me.SplitContainer1.Panel1Collapsed = True
            Me.BindingNavigator1.Visible = False
            Me.Slider1.Visible = False

            Me.Panel1.Visible = True
            Me.PictureBox1.BorderStyle = BorderStyle.FixedSingle
            Me.Width = 705
            Me.CenterToScreen()
        End If
    End Sub

    ''' <summary>
    ''' Lists the stored names of this document's attachments whose filetype is not one of the six
    ''' document extensions. These are the complement of the rows that GetFilesFromDatabase loads.
    ''' </summary>
    Private Sub Fill_Nomes_Imagens()
        ' Clearing first lets this method be called again after a delete without duplicating rows.
        Me.DataGridView1.Rows.Clear()

        Dim ConnectionString As String = My.Settings.BrirobexConnectionString
        Dim Connection As SqlClient.SqlConnection = New SqlClient.SqlConnection(ConnectionString)

        Dim DB_Comm As New SqlClient.SqlDataAdapter("SELECT FICHEIRO FROM IMAGENS_PAGAMENTOS WHERE Id_Documento = @Id_Documento and filetype not in ('.pdf','.txt','.doc','.xls','.xlsx','.docx')", Connection)
        DB_Comm.SelectCommand.Parameters.AddWithValue("@Id_Documento", Documento)

        Dim DS As New DataSet

        DB_Comm.Fill(DS, "IMAGENS_PAGAMENTOS")

        For Each DR As DataRow In DS.Tables("IMAGENS_PAGAMENTOS").Rows
            Me.DataGridView1.Rows.Add()
            Me.DataGridView1.Rows(Me.DataGridView1.RowCount - 1).Cells(0).Value = DR("FICHEIRO").ToString
        Next

    End Sub

    Private Function GetOpenFileDialog() As OpenFileDialog
        ' Multiselect is off, so FileName and SafeFileName always refer to a single file. The
        ' first filter entry restricts the dialog to images.
        Return New OpenFileDialog() With { _
        .CheckPathExists = True, _
        .CheckFileExists = True, _
        .Filter = "Imagens (*.bmp;*.jpg;*.jpeg;*.GIF;*.png)|*.bmp;*.jpg;*.jpeg;*.GIF;*.png|pdf files (*.pdf)|*.pdf|text files (*.txt)|*.txt|doc files (*.doc)|*.doc|docx files (*.docx)|*.docx|XLS files (*.xls)|*.xls|XLSX files (*.xlsx)|*.xlsx", _
        .Multiselect = False, _
        .AddExtension = True, _
        .ValidateNames = True, _
        .InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.Desktop) _
        }
    End Function

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Using b As OpenFileDialog = Me.GetOpenFileDialog
            If b.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
                Me.TextBox1.Text = b.FileName
                Me.PictureBox1.BackgroundImageLayout = ImageLayout.Zoom
                ' SafeFileName is the name without its folder, the same value that the
                ' drag-and-drop path takes from Path.GetFileName.
                Ficheiro = b.SafeFileName

                Dim caminho As String
                caminho = LTrim(RTrim(Me.TextBox1.Text))
                Extension = Path.GetExtension(caminho)

                ' The extension check is the same one the drag-and-drop handler uses, so a file
                ' gets the same preview rule whether it is picked or dropped.
                Select Case Extension
                    Case ".bmp"
                    Case ".jpg"
                    Case ".jpeg"
                    Case ".gif"
                    Case ".png"
                    Case ".BMP"
                    Case ".JPG"
                    Case ".JPEG"
                    Case ".GIF"
                    Case ".PNG"
                    Case Else
                        Me.PictureBox1.BackgroundImage = My.Resources.myfiles
                        Exit Sub
                End Select

                Me.PictureBox1.BackgroundImage = System.Drawing.Image.FromStream(New MemoryStream(IO.File.ReadAllBytes(b.FileName)))

            End If
        End Using
    End Sub

    'Led funsções para ler ficheiros
    Private Function ReadFile(ByVal sPath As String) As Byte()

        'Initialize byte array with a null value initially.
        Dim data As Byte() = Nothing

        'Use FileInfo object to get file size.
        Dim fInfo As New FileInfo(sPath)
        ' The file length is a Long. Converting it to Integer in ReadBytes throws
        ' OverflowException for files above Integer.MaxValue bytes, and the caller's Try reports
        ' that as a save failure.
        Dim numBytes As Long = fInfo.Length

        'Open FileStream to read file
        Using fStream As New FileStream(sPath, FileMode.Open, FileAccess.Read)

        'Use BinaryReader to read file stream into byte array.
        Dim br As New BinaryReader(fStream)

        'When you use BinaryReader, you need to supply number of bytes 
        'to read from file.
        'In this case we want to read entire file. 
        '
        'So supplying total number of bytes.
        data = br.ReadBytes(CType(numBytes, Integer))
        End Using

        ' Returns the whole file content, and is used only for attachments that are not images.
        Return data

    End Function

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click

        ' An empty path means nothing was picked or dropped, so no insert is attempted.
        If Me.TextBox1.Text = "" Then

            BrirobexComponents.MessageBox.Show("Não escolheu nenhum ficheiro para anexar ao documento.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        Dim Erro As Boolean = False
        Dim FileCopy As New System.IO.MemoryStream()
        Dim ConnectionString As String

        ConnectionString = My.Settings.BrirobexConnectionString

        Dim Connection As SqlClient.SqlConnection = New SqlClient.SqlConnection(ConnectionString)

        Dim CommInsert As New SqlClient.SqlCommand("INSERT INTO IMAGENS_PAGAMENTOS (Id_Documento,Imagem,Ficheiro,FileType) VALUES (@Id_Documento,@Imagem,@Ficheiro,@FileType)", Connection)
        CommInsert.Parameters.AddWithValue("@Id_Documento", Documento)
        CommInsert.Parameters.AddWithValue("@Ficheiro", Ficheiro)
        Try

            ' For images, the bytes come from re-saving the preview bitmap in its own RawFormat
            ' rather than from the file on disk. Everything else is read unchanged from TextBox1's
            ' path.
            Select Case Extension
                Case ".bmp", ".jpg", ".jpeg", ".gif", ".png", ".BMP", ".JPG", ".JPEG", ".GIF", ".PNG"

                    Me.PictureBox1.BackgroundImage.Save(FileCopy, Me.PictureBox1.BackgroundImage.RawFormat)
                    Dim Img() As Byte = FileCopy.ToArray()
                    FileCopy.Close()

                    ' Images are bound explicitly as SqlDbType.Image. In the other branch the
                    ' parameter type is inferred from the byte array.
                    CommInsert.Parameters.Add(New SqlClient.SqlParameter("@Imagem", SqlDbType.Image)).Value = Img

                Case Else

                    Dim Img() As Byte = ReadFile(Me.TextBox1.Text)
                    CommInsert.Parameters.Add(New SqlClient.SqlParameter("@Imagem", Img))

            End Select


            CommInsert.Parameters.Add(New SqlClient.SqlParameter("@FileType", Extension))

            ' The connection opens only after all parameters are built, so a failure while reading
            ' or encoding the file never opens it.
            Connection.Open()
            CommInsert.ExecuteNonQuery()

        Catch ex As Exception
            Erro = True
            BrirobexComponents.MessageBox.Show("Erro ao gravar o ficheiro anexo!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            ' Close is called whether or not Open succeeded, and closing a connection that never
            ' opened does nothing.
            Connection.Close()
            FileCopy.Dispose()

            ' Success is announced and the dialog returns OK to its caller only when neither
            ' encoding nor the insert threw.
            If Erro = False Then
                BrirobexComponents.MessageBox.Show("Ficheiro anexo gravado com sucesso!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.DialogResult = System.Windows.Forms.DialogResult.OK
                Me.Close()
            End If

        End Try

    End Sub

    Private Sub downLoadFile(ByVal iFileId As Long, ByVal sFileName As String, ByVal sFileExtension As String)
        Dim imageData As Byte()
        Try
            Dim ConnectionString As String
            ConnectionString = My.Settings.BrirobexConnectionString

            Using connection As New SqlConnection(ConnectionString)
            Dim strSQL As String
            connection.Open()
            ' Fetches the binary content of one attachment row by its id. ExecuteScalar returns
            ' Nothing when no row matches, which skips the write below.
            strSQL = "Select Imagem from IMAGENS_PAGAMENTOS WHERE Id=" & iFileId
            Dim cmd As New SqlCommand(strSQL, connection)
            imageData = CType(cmd.ExecuteScalar(), Byte())
            Dim sTempfileName As String = "C:\Brirobex\" + sFileName
            ' The local name has no folder, so the file is written relative to the process's
            ' current directory.
            Dim sLocalFileName As String = Path.GetFileName(sFileName)
            ' The stored extension is appended only when the name lacks it, ignoring case. For
            ' example "recibo" with ".pdf" becomes "recibo.pdf", while "recibo.PDF" is left as it
            ' is.
            If Not String.Equals(Path.GetExtension(sLocalFileName), sFileExtension, StringComparison.OrdinalIgnoreCase) Then
                sLocalFileName &= sFileExtension
            End If

            If Not (imageData Is Nothing) Then
                ' FileMode.Create overwrites a previous copy with the same name, so opening the
                ' same attachment twice reuses one file.
                Using fs As New System.IO.FileStream(sLocalFileName, IO.FileMode.Create, IO.FileAccess.Write)
                    fs.Write(imageData, 0, imageData.Length)
                    fs.Flush()
                    fs.Close()
                End Using

                Dim open As String = "Open"
                Dim hWnd As Integer = CType(Me.Handle, Integer)

                ' The "Open" verb launches the written file in the application that Windows
                ' associates with its extension.
                ShellEx(hWnd, open, sLocalFileName, "", "", 10)

            End If
            connection.Close()
            End Using

        Catch exc As Exception
            BrirobexComponents.MessageBox.Show("Erro ao abrir o ficheiro anexo!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    ''' <summary>
    ''' Loads into the preview the first stored image of this document whose FICHEIRO equals img,
    ''' then resets the zoom.
    ''' </summary>
    Private Sub Get_Imagens_Doc(ByVal img As String)
        Try

            Dim ConnectionString As String
            ConnectionString = My.Settings.BrirobexConnectionString
            Dim Connection As SqlClient.SqlConnection = New SqlClient.SqlConnection(ConnectionString)

            Dim sSQL As String = "SELECT IMAGEM FROM IMAGENS_PAGAMENTOS WHERE Id_Documento = @Id_Documento AND FICHEIRO = @Ficheiro"

            Dim Comm As New SqlClient.SqlCommand(sSQL, Connection)
            Comm.Parameters.AddWithValue("@Id_Documento", Documento)
            Comm.Parameters.AddWithValue("@Ficheiro", img)

            Dim da As New SqlClient.SqlDataAdapter(Comm)

            Dim ds As New DataSet
            Dim bin() As Byte
            Dim ms As IO.MemoryStream
            Dim bm As Bitmap

            da.Fill(ds)
            ' An empty result throws here on Rows(0), and the Catch block clears the preview and
            ' shows an error.
            bin = CType(ds.Tables(0).Rows(0)(0), Byte())
            ms = New IO.MemoryStream(bin)

            ' The MemoryStream is left open because a GDI+ Bitmap built from a stream needs that
            ' stream for as long as the bitmap lives.
            bm = New Bitmap(ms)
            ' The previous image is disposed only after the new one is assigned, so the PictureBox
            ' never points at a disposed image.
            Dim oldImg As Image = Me.PictureBox1.BackgroundImage
            Me.PictureBox1.BackgroundImage = bm
            If oldImg IsNot Nothing Then oldImg.Dispose()

            Comm.Dispose()
            ds.Dispose()
            Comm.Dispose()

            ' The preview is reset to the same base size each time, so zoom steps always start
            ' from 600 by 545.
            Me.PictureBox1.Width = 600
            Me.PictureBox1.Height = 545

            'Métodos não administrados que libertam memória
            SetProcessWorkingSetSize(System.Diagnostics.Process.GetCurrentProcess.Handle, 4294967295, 4294967295)
            SetProcessWorkingSetSize(System.Diagnostics.Process.GetCurrentProcess.Handle, -1, -1)
            ReleaseCapture()

            ' OldValue is reset before the slider. When Slider1_ValueChanged then runs, it sees
            ' equal values and does not resize the base size just set.
            OldValue = 0
            Me.Slider1.Value = 0

        Catch ex As Exception
            Me.PictureBox1.BackgroundImage = Nothing
            Me.PictureBox1.Refresh()
            BrirobexComponents.MessageBox.Show("Erro ao carregar a imagem!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try

    End Sub

    Private Sub Slider1_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Slider1.ValueChanged

        If Slider1.Value > OldValue Then
            ' Each step up multiplies both sides by 1 + Value/10. For example, from 600 wide at 0,
            ' moving to 1 gives 660, and moving on to 2 gives 792.
            Me.PictureBox1.Width = Me.PictureBox1.Width + Me.PictureBox1.Width * (Slider1.Value / 10)
            Me.PictureBox1.Height = Me.PictureBox1.Height + Me.PictureBox1.Height * (Slider1.Value / 10)
            OldValue = Slider1.Value
        ElseIf Slider1.Value < OldValue Then
            ' A step down divides by 1 + OldValue/10, undoing the growth made when that level was
            ' reached. For example, going from 2 back to 1 turns 792 into 660, and going from 1
            ' back to 0 turns 660 into 600.
            Me.PictureBox1.Width = Me.PictureBox1.Width / (1 + OldValue / 10)
            Me.PictureBox1.Height = Me.PictureBox1.Height / (1 + OldValue / 10)
            OldValue = Slider1.Value
        End If

    End Sub

    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click

        Dim sSQL As String = String.Empty
        Dim msg As String = String.Empty
        Dim NomeFicheiro As String = String.Empty
        Dim RowsSelected As Integer = 0

        ' The selected tab decides both the target grid and the form of the delete. Tab 0 deletes
        ' by document and stored name, and the other tab deletes by row id.
        If Me.SuperTabControl1.SelectedTabIndex = 0 Then

            If Me.DataGridView1.RowCount > 0 Then

                ' Selected rows are counted only to refuse multiple selections. The row actually
                ' deleted is always CurrentRow.
                For i As Integer = 0 To Me.DataGridView1.RowCount - 1
                    If Me.DataGridView1.Rows(i).Selected Then
                        RowsSelected += 1
                    End If
                Next

                If RowsSelected > 1 Then
                    BrirobexComponents.MessageBox.Show("Seleccione apenas uma imagem para apagar!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End If

                msg = "Deseja apagar a imagem seleccionada?"
                NomeFicheiro = Me.DataGridView1.CurrentRow.Cells(0).Value.ToString
                ' This removes every row of the document with that stored name, so identically
                ' named images go together.
                sSQL = "DELETE FROM IMAGENS_PAGAMENTOS WHERE ID_DOCUMENTO = @Id_Documento AND FICHEIRO = @Ficheiro"

            Else
                Exit Sub
            End If

        Else
            'Outros dados
            If Me.DataGridView2.RowCount > 0 Then

                For i As Integer = 0 To Me.DataGridView2.RowCount - 1
                    If Me.DataGridView2.Rows(i).Selected Then
                        RowsSelected += 1
                    End If
                Next

                If RowsSelected > 1 Then
                    BrirobexComponents.MessageBox.Show("Seleccione apenas um ficheiro para apagar!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End If

                msg = "Deseja apagar o ficheiro seleccionado?"
                ' The id is read from the hidden id column that GetFilesFromDatabase binds.
                sSQL = "DELETE FROM IMAGENS_PAGAMENTOS WHERE ID = " & Me.DataGridView2.CurrentRow.Cells("id").Value.ToString

            Else
                Exit Sub
            End If

        End If

        ' The confirmation comes after validation and before any connection is created, so
        ' answering No touches nothing.
        If BrirobexComponents.MessageBox.Show(msg, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.No Then
            Exit Sub
        End If

        Dim Connection As SqlClient.SqlConnection = Nothing
        Dim Cmd As SqlClient.SqlCommand
        Dim ConnectionString As String = String.Empty
        Dim ErrorOcurred As Boolean = False

        ConnectionString = My.Settings.BrirobexConnectionString

        Try
            Connection = New SqlClient.SqlConnection(ConnectionString)
            Cmd = New SqlClient.SqlCommand

            Cmd.CommandType = CommandType.Text
            Cmd.CommandText = sSQL
            Cmd.Connection = Connection
            ' Both parameters are added whichever statement was chosen; the id-based delete has no
            ' placeholders for them.
            Cmd.Parameters.AddWithValue("@Id_Documento", Documento)
            Cmd.Parameters.AddWithValue("@Ficheiro", NomeFicheiro)

            Connection.Open()

            Cmd.ExecuteNonQuery()

        Catch ex As Exception
            BrirobexComponents.MessageBox.Show("Erro ao apagar o ficheiro anexado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            ErrorOcurred = True
        Finally
            Connection.Close()
        End Try

        ' After a successful delete, only the grid of the active tab is reloaded. The image tab
        ' then shows the first remaining image, or the blank picture when none are left.
        If ErrorOcurred = False Then
            If Me.SuperTabControl1.SelectedTabIndex = 0 Then
                Fill_Nomes_Imagens()


                If Me.DataGridView1.RowCount = 0 Then
                    Me.PictureBox1.Image = My.Resources.FBranco
                    Me.PictureBox1.BackgroundImage = My.Resources.FBranco
                Else
                    Get_Imagens_Doc(Me.DataGridView1.Rows(0).Cells(0).Value.ToString)
                End If
            Else
                GetFilesFromDatabase()
            End If
        End If

    End Sub

    ''' <summary>
    ''' A click anywhere in a row reloads the preview for that row's stored name.
    ''' </summary>
    Private Sub DataGridView1_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellClick
        Get_Imagens_Doc(Me.DataGridView1.CurrentRow.Cells(0).Value.ToString)
    End Sub

    ''' <summary>
    ''' A content click raises CellClick as well, so the same row is loaded again.
    ''' </summary>
    Private Sub DataGridView1_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick
        Get_Imagens_Doc(Me.DataGridView1.CurrentRow.Cells(0).Value.ToString)
    End Sub

    Private Sub ToolStripButton1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click

        Dim filtro As String = ""

        ' Builds a SQL IN list of the selected names, doubling apostrophes inside each one. For
        ' example, a.jpg and O'Neil.png give 'a.jpg','O''Neil.png'.
        For i As Integer = 0 To Me.DataGridView1.RowCount - 1
            If Me.DataGridView1.Rows(i).Selected Then

                If filtro = "" Then
                    filtro = filtro + "'" & Me.DataGridView1.Rows(i).Cells(0).Value.ToString().Replace("'", "''") & "'"
                Else
                    filtro = filtro + ",'" & Me.DataGridView1.Rows(i).Cells(0).Value.ToString().Replace("'", "''") & "'"
                End If
            End If
        Next

        ' Without any selected row, no report is loaded.
        If filtro = "" Then Exit Sub

        Dim report As FastReport.Report = New FastReport.Report

        Try
            ' The report layout is loaded from the folder in My.Settings.Reports. Each of its
            ' connections is then pointed at the application's database.
            report.Load(My.Settings.Reports.ToString + "\ImagemDocumento.frx")

            For c As Integer = 0 To report.Dictionary.Connections.Count - 1
                report.Dictionary.Connections(c).ConnectionString = My.Settings.BrirobexConnectionString
            Next

        Catch
            BrirobexComponents.MessageBox.Show("Ficheiro de relatório não encontrado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            report.Dispose()
            Exit Sub
        End Try

        ' The report's "ADOQuery1" source is re-queried so that it prints only this document's
        ' selected images.
        Dim Source As FastReport.Data.TableDataSource = CType(report.GetDataSource("ADOQuery1"), FastReport.Data.TableDataSource)
        Source.SelectCommand = "SELECT * FROM IMAGENS_PAGAMENTOS WHERE ID_DOCUMENTO = " & Me.Documento & " AND FICHEIRO IN (" & filtro & ")"

        ' This is a global FastReport setting, so every later preview in the process also shows
        ' all buttons.
        FastReport.Utils.Config.PreviewSettings.Buttons = FastReport.PreviewButtons.All
        report.Show()

        ' Dispose runs when Show returns.
        report.Dispose()

    End Sub

    Private Sub dbGridView_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView2.CellContentClick

        Try

            ' ColumnIndex -1 is the row header. Only the "Visualizar" button column added by
            ' GetFilesFromDatabase opens a file.
            If e.ColumnIndex > -1 AndAlso sender.Columns(e.ColumnIndex).Name = "ViewFile" Then

                Dim FileType As Object = DataGridView2.Rows(e.RowIndex).Cells("FileType").Value

                ' The six document extensions are accepted in either all-lowercase or
                ' all-uppercase form; other values do nothing.
                If FileType = ".pdf" OrElse FileType = ".txt" OrElse FileType = ".doc" OrElse FileType = ".xls" OrElse FileType = ".xlsx" OrElse FileType = ".docx" OrElse _
                    FileType = ".PDF" OrElse FileType = ".TXT" OrElse FileType = ".DOC" OrElse FileType = ".XLS" OrElse FileType = ".XLSX" OrElse FileType = ".DOCX" Then

                    ' The id, name and extension come from the bound columns, including the two
                    ' hidden ones.
                    downLoadFile(DataGridView2.Rows(e.RowIndex).Cells("id").Value, DataGridView2.Rows(e.RowIndex).Cells("Ficheiro").Value, DataGridView2.Rows(e.RowIndex).Cells("FileType").Value)

                End If

            End If

        Catch ex As Exception
            BrirobexComponents.MessageBox.Show("Erro ao abrir o ficheiro anexo!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try

    End Sub

    ''' <summary>
    ''' Binds this document's rows whose filetype is one of the six document extensions, then sets
    ''' up the grid for viewing them.
    ''' </summary>
    Private Sub GetFilesFromDatabase()
        Try
            Dim ConnectionString As String = My.Settings.BrirobexConnectionString
            Dim Connection As SqlClient.SqlConnection = New SqlClient.SqlConnection(ConnectionString)

            Dim DB_Comm As New SqlClient.SqlDataAdapter("Select id,Ficheiro,FileType from IMAGENS_PAGAMENTOS where filetype in ('.pdf','.txt','.doc','.xls','.xlsx','.docx') and id_documento = @Id_Documento", Connection)
            DB_Comm.SelectCommand.Parameters.AddWithValue("@Id_Documento", Documento)
            Dim DS As New DataSet

            DB_Comm.Fill(DS, "IMAGENS_PAGAMENTOS")

            ' Rebinding replaces the rows on every call, which the delete handler relies on to
            ' refresh the list.
            DataGridView2.DataSource = DS.Tables("IMAGENS_PAGAMENTOS")

            ' The button column survives rebinding, so it is added only on the first load.
            If Not DataGridView2.Columns.Contains("ViewFile") Then
                Dim dbButtom As New DataGridViewButtonColumn

                dbButtom.HeaderText = ""
                dbButtom.UseColumnTextForButtonValue = True
                dbButtom.Text = "Visualizar"
                dbButtom.Name = "ViewFile"
                dbButtom.ToolTipText = "Visualizar"
                dbButtom.AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCellsExceptHeader
                dbButtom.FlatStyle = FlatStyle.System
                dbButtom.DefaultCellStyle.BackColor = Color.Gray
                dbButtom.DefaultCellStyle.ForeColor = Color.White

                DataGridView2.Columns.Add(dbButtom)
            End If

            ' id and FileType are hidden but stay bound, because the view and delete handlers read
            ' them by name.
            DataGridView2.Columns("id").Visible = False
            DataGridView2.Columns("FileType").Visible = False
            DataGridView2.Columns("Ficheiro").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

        Catch ex As Exception
            BrirobexComponents.MessageBox.Show("Erro ao gravar o ficheiro anexo!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try

    End Sub

    Private Sub SuperTabControl1_SelectedTabChanged(ByVal sender As Object, ByVal e As DevComponents.DotNetBar.SuperTabStripSelectedTabChangedEventArgs) Handles SuperTabControl1.SelectedTabChanged

        ' The image tab re-enables the print button and the zoom slider and starts from the blank
        ' picture. It then selects and previews the first image row, if any.
        If Me.SuperTabControl1.SelectedTabIndex = 0 Then
            Me.ToolStripButton1.Enabled = True
            Me.PictureBox1.BackgroundImage = My.Resources.FBranco
            Me.PictureBox1.BackgroundImageLayout = ImageLayout.Zoom
            Me.DataGridView1.ClearSelection()

            If Me.DataGridView1.RowCount > 0 Then
                Me.DataGridView1.Rows(0).Selected = True
                Get_Imagens_Doc(Me.DataGridView1.Rows(0).Cells(0).Value.ToString)
            End If
            Me.Slider1.Visible = True
        Else
            ' The documents tab has no print or zoom, and it shows the generic files picture in
            ' place of a preview.
            Me.ToolStripButton1.Enabled = False
            Me.Slider1.Visible = False
            Me.PictureBox1.BackgroundImageLayout = ImageLayout.Zoom
            Me.PictureBox1.BackgroundImage = My.Resources.myfiles
        End If

    End Sub

End Class
