Imports System.Data.SqlClient
Imports System.IO
Imports FastReport

''' <summary>
''' Form that attaches a file to one deposit document and lets the user browse what is attached.
''' Image attachments are shown in DataGridView1 and the picture box. The document types (pdf, txt,
''' doc, docx, xls, xlsx) are shown in DataGridView2, where each row can be opened in its associated
''' program. All rows live in IMAGENS_TALOES_DEPOSITO and are keyed by Documento.
''' </summary>
Public Class Imagens_Taloes_Deposito

    ''' <summary>
    ''' Mode chosen by the caller: "Consulta" opens the browse/delete/print layout in Load; any
    ''' other value opens the single-file attach layout.
    ''' </summary>
    Dim Abertura As String
    Dim Documento As String
    ''' <summary>
    ''' File name without its directory, taken from the drop or from SafeFileName. Saved in the
    ''' FICHEIRO column, which Get_Imagens_Doc and the image delete later match on.
    ''' </summary>
    Dim Ficheiro As String
    ''' <summary>
    ''' Extension of the chosen file, including the dot. Button2 uses it to decide between
    ''' re-encoding the picture and storing the raw bytes, and it is stored as FileType.
    ''' </summary>
    Dim Extension As String = String.Empty
    ''' <summary>
    ''' Last Slider1 value already applied to the picture box size. Zoom is applied relative to it
    ''' rather than to a fixed base size.
    ''' </summary>
    Private OldValue As Integer = 0

    ''' <summary>
    ''' The fields are set before InitializeComponent so they are ready when the Load handler reads
    ''' them.
    ''' </summary>
    Public Sub New(ByVal strAbertura As String, ByVal strDocumento As String)
        Abertura = strAbertura
        Documento = strDocumento
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Win32 ShellExecuteA, used by downLoadFile to open an extracted attachment with whatever
    ''' program the system associates with its extension.
    ''' </summary>
    Private Declare Function ShellEx Lib "shell32.dll" Alias "ShellExecuteA" (ByVal hwnd As Integer, ByVal lpOperation As String, ByVal lpFile As String, ByVal lpParameters As String, ByVal lpDirectory As String, ByVal nShowCmd As Integer) As Integer

    ''' <summary>
    ''' Only drags that carry file paths get the Copy effect. Anything else keeps the default None
    ''' effect, so DragDrop does not fire for it.
    ''' </summary>
    Private Sub Form1_DragEnter(sender As Object, e As DragEventArgs) Handles Me.DragEnter
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then e.Effect = DragDropEffects.Copy
    End Sub

    ''' <summary>
    ''' Mirrors Button1_Click for drag and drop. Only the first dropped path is used when several
    ''' files are dropped.
    ''' </summary>
    Private Sub Form1_DragDrop(sender As Object, e As DragEventArgs) Handles Me.DragDrop
        Dim fileNames() As String = e.Data.GetData(DataFormats.FileDrop)
        TextBox1.Text = fileNames(0)
        PictureBox1.BackgroundImageLayout = ImageLayout.Zoom
        Ficheiro = Path.GetFileName(TextBox1.Text)

        Dim strExt As String = LTrim(RTrim(TextBox1.Text))
        Extension = Path.GetExtension(strExt)
        ' The match is case-sensitive and covers only all-lower or all-upper spellings. For
        ' example "foto.Jpg" falls to Case Else, so it shows the generic icon and is later stored
        ' as raw bytes.
        Select Case Extension
            Case ".bmp", ".jpg", ".jpeg", ".gif", ".png", ".BMP", ".JPG", ".JPEG", ".GIF", ".PNG"
                ' The file is read fully into memory before decoding, so the image does not keep
                ' the file open after this line.
                PictureBox1.BackgroundImage = System.Drawing.Image.FromStream(New MemoryStream(IO.File.ReadAllBytes(TextBox1.Text)))
            Case Else
                PictureBox1.BackgroundImage = My.Resources.myfiles
        End Select
    End Sub

    ''' <summary>
    ''' In "Consulta" mode both lists are filled and the first image is shown. Otherwise the form
    ''' shrinks to the picture box plus Panel1, which holds the pick and save buttons.
    ''' </summary>
    Private Sub Imagens_Taloes_Deposito_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.AllowDrop = True
        If Abertura = "Consulta" Then
            Panel1.Visible = False
            Fill_Nomes_Imagens()
            ' Selecting row 0 and loading it keeps the grid highlight in step with the picture
            ' shown on open.
            If DataGridView1.RowCount > 0 Then
                DataGridView1.Rows(0).Selected = True
                Get_Imagens_Doc(DataGridView1.Rows(0).Cells(0).Value.ToString)
            End If
            GetFilesFromDatabase()
        Else
            SplitContainer1.Panel1Collapsed = True
            BindingNavigator1.Visible = False
            Slider1.Visible = False
            Panel1.Visible = True
            PictureBox1.BorderStyle = BorderStyle.FixedSingle
            Me.Width = 705
            Me.CenterToScreen()
        End If

    End Sub

    ''' <summary>
    ''' Lists the FICHEIRO names of the document's image rows. Image rows are everything whose
    ''' filetype is outside the six document types that GetFilesFromDatabase lists, so the two grids
    ''' split the table between them.
    ''' </summary>
    Private Sub Fill_Nomes_Imagens()
        ' Rows are added by hand rather than by data binding, so the grid is emptied first. This
        ' matters because the list is refilled after each delete.
        DataGridView1.Rows.Clear()
        Dim ConnString As String
        ConnString = My.Settings.BrirobexConnectionString
        Dim Connection As SqlConnection = New SqlConnection(ConnString)
        Dim da As New SqlDataAdapter("SELECT FICHEIRO FROM IMAGENS_TALOES_DEPOSITO WHERE Id_Documento = @Id_Documento and filetype not in ('.pdf','.txt','.doc','.xls','.xlsx','.docx')", Connection)
        da.SelectCommand.Parameters.AddWithValue("@Id_Documento", Documento)
        Dim ds As DataSet = New DataSet
        ' Fill opens and closes the connection itself, so the connection is never opened
        ' explicitly here.
        da.Fill(ds, "IMAGENS_TALOES_DEPOSITO")
        Dim dr As DataRow
        For Each dr In ds.Tables("IMAGENS_TALOES_DEPOSITO").Rows
            DataGridView1.Rows.Add()
            ' Only the name is kept; the image bytes are fetched on demand by Get_Imagens_Doc.
            DataGridView1.Rows(DataGridView1.RowCount - 1).Cells(0).Value = dr("FICHEIRO").ToString
        Next dr
    End Sub

    ''' <summary>
    ''' Dialog for attach mode. The filter offers the same image and document extensions that the
    ''' rest of the form recognises, and Multiselect is off so FileName is a single path.
    ''' </summary>
    Private Function GetOpenFileDialog() As OpenFileDialog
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

    ''' <summary>
    ''' Same handling as Form1_DragDrop, but the file comes from the dialog.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Using ofd As OpenFileDialog = GetOpenFileDialog()
            If ofd.ShowDialog(Me) = DialogResult.OK Then
                TextBox1.Text = ofd.FileName
                PictureBox1.BackgroundImageLayout = ImageLayout.Zoom
                ' SafeFileName has no directory part, matching Path.GetFileName in the drop path.
                Ficheiro = ofd.SafeFileName
                Dim strExt As String = LTrim(RTrim(TextBox1.Text))
                Extension = Path.GetExtension(strExt)
                Select Case Extension
                    Case ".bmp", ".jpg", ".jpeg", ".gif", ".png", ".BMP", ".JPG", ".JPEG", ".GIF", ".PNG"
                        PictureBox1.BackgroundImage = System.Drawing.Image.FromStream(New MemoryStream(IO.File.ReadAllBytes(ofd.FileName)))
                    Case Else
                        PictureBox1.BackgroundImage = My.Resources.myfiles
                End Select

            End If
        End Using
    End Sub

    ''' <summary>
    ''' Reads the whole file into a byte array sized from FileInfo.Length. The cast to Integer
    ''' throws OverflowException for files larger than Integer.MaxValue bytes; Button2_Click's Try
    ''' catches that and shows its save error.
    ''' </summary>
    Private Function ReadFile(ByVal sPath As String) As Byte()
        Dim data As Byte() = Nothing

        Dim fInfo As New FileInfo(sPath)
        Dim numBytes As Long = fInfo.Length
        Using fStream As New FileStream(sPath, FileMode.Open, FileAccess.Read)

            Dim br As New BinaryReader(fStream)

            data = br.ReadBytes(CType(numBytes, Integer))
        End Using
        Return data

    End Function

    ''' <summary>
    ''' Inserts the chosen file as a new row for Documento. On success the form closes with
    ''' DialogResult.OK, and on failure it stays open.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        If TextBox1.Text = "" Then
            BrirobexComponents.MessageBox.Show("Não escolheu nenhum ficheiro para anexar ao documento.", Application.ProductName, MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Warning)
            Exit Sub
        End If
        Dim Abortar As Boolean = False
        Dim ms As New System.IO.MemoryStream()

        Dim img As Byte()

        Dim connectionString As String
        connectionString = My.Settings.BrirobexConnectionString
        Dim cnn As SqlConnection = New SqlConnection(connectionString)
        Dim sql As String

        sql = "INSERT INTO IMAGENS_TALOES_DEPOSITO " & _
                "(Id_Documento,Imagem,Ficheiro,FileType)" & _
        " VALUES (@Id_Documento,@Imagem,@Ficheiro,@FileType)"

        Dim cmd As SqlCommand = New SqlCommand(sql, cnn)
        cmd.Parameters.AddWithValue("@Id_Documento", Documento)
        cmd.Parameters.AddWithValue("@Ficheiro", Ficheiro)
        Try
            ' Images are stored from the decoded picture, the others as the original file bytes.
            Select Case Extension
                Case ".bmp", ".jpg", ".jpeg", ".gif", ".png", ".BMP", ".JPG", ".JPEG", ".GIF", ".PNG"
                    ' Saving with RawFormat writes the image back in the format it was decoded
                    ' from. The stored bytes are a re-encoding, not necessarily identical to the
                    ' file on disk.
                    PictureBox1.BackgroundImage.Save(ms, PictureBox1.BackgroundImage.RawFormat)
                    img = ms.ToArray()
                    ms.Close()
                    cmd.Parameters.Add(New SqlParameter("@Imagem", SqlDbType.Image)).Value = img
                Case Else
                    Dim ddd As Byte() = ReadFile(TextBox1.Text)
                    ' Without an explicit SqlDbType the parameter type is inferred from the Byte()
                    ' value.
                    cmd.Parameters.Add(New SqlParameter("@Imagem", ddd))

            End Select
            ' The extension is stored exactly as typed, case included. The SQL filetype lists in
            ' Fill_Nomes_Imagens and GetFilesFromDatabase then decide which grid the row appears
            ' in.
            cmd.Parameters.Add(New SqlParameter("@FileType", Extension))
            cnn.Open()
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            Abortar = True
            BrirobexComponents.MessageBox.Show("Erro ao gravar o ficheiro anexo!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Finally
            ' Cleanup runs on both paths. The success message, OK result and Close happen only
            ' when no exception set Abortar.
            cnn.Close()
            ms.Dispose()
            If Abortar = False Then
                BrirobexComponents.MessageBox.Show("Ficheiro anexo gravado com sucesso!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.DialogResult = System.Windows.Forms.DialogResult.OK
                Me.Close()
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Fetches one attachment's bytes by row id and writes them to a file named from sFileName and
    ''' sFileExtension. It then asks the shell to open that file.
    ''' </summary>
    Private Sub downLoadFile(ByVal iFileId As Long, ByVal sFileName As String, ByVal sFileExtension As String)
        Try
            Dim connectionString As String
            Dim sqlString As String
            connectionString = My.Settings.BrirobexConnectionString
            Using cnn As SqlConnection = New SqlConnection(connectionString)
            cnn.Open()

            sqlString = "Select Imagem from IMAGENS_TALOES_DEPOSITO WHERE Id=" & iFileId
            Dim cmd As SqlCommand = New SqlCommand(sqlString, cnn)
            ' ExecuteScalar returns Nothing when no row matches, which skips the write below. A
            ' DBNull value makes the cast throw, which the Catch turns into the open error.
            Dim img As Byte() = CType(cmd.ExecuteScalar(), Byte())
            Dim filePath As String = "C:\Brirobex\" & sFileName
            ' Example: sFileName "extracto.pdf" with sFileExtension ".pdf" gives "extracto.pdf".
            ' The name has no directory, so it is resolved against the process's current
            ' directory.
            Dim localFileName As String = Path.GetFileNameWithoutExtension(Path.GetFileName(sFileName)) & sFileExtension
            If Not img Is Nothing Then
                Using fs As New FileStream(localFileName, FileMode.Create, FileAccess.Write)
                    fs.Write(img, 0, img.Length)
                    fs.Flush()
                    fs.Close()
                End Using
                Dim hw As Integer = Handle
                Dim lpOp As String = "Open"
                Dim lpRet As String = ""
                Dim sDir As String = ""
                ' Opens the file with the program associated with its extension, using this form's
                ' handle as the owner window.
                Dim res As Integer = ShellEx(hw, lpOp, localFileName, lpRet, sDir, 10)
            End If
            cnn.Close()
            End Using
        Catch ex As Exception
            BrirobexComponents.MessageBox.Show("Erro ao abrir o ficheiro anexo!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub

    ''' <summary>
    ''' Loads the image stored under Documento and the given file name into PictureBox1. Only the
    ''' first matching row is used. When no row matches, Rows(0) throws, and the Catch blanks the
    ''' picture and reports the error.
    ''' </summary>
    Private Sub Get_Imagens_Doc(ByVal img As String)
        Try
            Dim ConnString As String
            ConnString = My.Settings.BrirobexConnectionString
            Dim Connection As SqlConnection = New SqlConnection(ConnString)
            Dim strsql As String = "SELECT IMAGEM FROM IMAGENS_TALOES_DEPOSITO WHERE Id_Documento = @Id_Documento AND FICHEIRO = @Ficheiro"
            Dim command As SqlCommand = New SqlCommand(strsql, Connection)
            command.Parameters.AddWithValue("@Id_Documento", Documento)
            command.Parameters.AddWithValue("@Ficheiro", img)
            Dim da As New SqlDataAdapter(command)
            Dim ds As New DataSet()
            da.Fill(ds)
            Dim imageBytes As Byte() = CType(ds.Tables(0).Rows(0)(0), Byte())
            Dim ms As New MemoryStream(imageBytes)
            ' The MemoryStream is not closed because a Bitmap built from a stream needs that
            ' stream for as long as the Bitmap lives.
            Dim bm As New Bitmap(ms)
            ' The new image is assigned before the old one is disposed, so the picture box never
            ' paints a disposed image.
            Dim oldImg As Image = PictureBox1.BackgroundImage
            PictureBox1.BackgroundImage = bm
            If oldImg IsNot Nothing Then oldImg.Dispose()
            command.Dispose()
            ds.Dispose()
            command.Dispose()
            ' Setting the value to 0 raises Slider1_ValueChanged, which rescales from the old zoom
            ' and resets OldValue to 0. The explicit 600 x 545 size then becomes the new base for
            ' zooming.
            Slider1.Value = 0
            PictureBox1.Width = 600
            PictureBox1.Height = 545
        Catch ex As Exception
            PictureBox1.BackgroundImage = Nothing
            PictureBox1.Refresh()
            BrirobexComponents.MessageBox.Show("Erro ao carregar a imagem!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub

    ''' <summary>
    ''' Scales the picture box by the ratio between the new and previous slider steps. Example:
    ''' width 600 going from 0 to 5 becomes 600 * 15 / 10 = 900, and going back to 0 gives 900 * 10
    ''' / 15 = 600. Each result is rounded to an integer pixel size, and an unchanged value does
    ''' nothing.
    ''' </summary>
    Private Sub Slider1_ValueChanged(sender As Object, e As EventArgs) Handles Slider1.ValueChanged
        If Slider1.Value > OldValue Then
            PictureBox1.Width = PictureBox1.Width * (10 + Slider1.Value) / (10 + OldValue)
            PictureBox1.Height = PictureBox1.Height * (10 + Slider1.Value) / (10 + OldValue)
            OldValue = Slider1.Value
        ElseIf Slider1.Value < OldValue Then
            PictureBox1.Width = PictureBox1.Width * (10 + Slider1.Value) / (10 + OldValue)
            PictureBox1.Height = PictureBox1.Height * (10 + Slider1.Value) / (10 + OldValue)
            OldValue = Slider1.Value
        End If
    End Sub

    ''' <summary>
    ''' Deletes the selected attachment on the current tab. On the image tab it deletes by document
    ''' and file name, and on the files tab by row id. The matching list is then refreshed.
    ''' </summary>
    Private Sub ToolStripButton2_Click(sender As Object, e As EventArgs) Handles ToolStripButton2.Click
        Dim sql As String = String.Empty
        Dim msg As String = String.Empty
        Dim selectedRows As Integer = 0
        Dim fileName As String = String.Empty

        If SuperTabControl1.SelectedTabIndex = 0 Then
            If DataGridView1.RowCount > 0 Then
                For q As Integer = 0 To DataGridView1.RowCount - 1
                    If DataGridView1.Rows(q).Selected = True Then
                        selectedRows += 1
                    End If
                Next

                ' A count of zero also reaches the Else, in which case the current row is the one
                ' deleted.
                If selectedRows > 1 Then
                    BrirobexComponents.MessageBox.Show("Seleccione apenas uma imagem para apagar!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Return
                Else
                    msg = "Deseja apagar a imagem seleccionada?"
                    fileName = DataGridView1.CurrentRow.Cells(0).Value.ToString
                    ' Matching by name removes every row of this document that shares the file
                    ' name, not just one.
                    sql = "DELETE FROM IMAGENS_TALOES_DEPOSITO WHERE ID_DOCUMENTO = @Id_Documento AND FICHEIRO = @Ficheiro"
                End If
            Else
                Exit Sub
            End If

        Else
            If DataGridView2.RowCount > 0 Then
                For q As Integer = 0 To DataGridView2.RowCount - 1
                    If DataGridView2.Rows(q).Selected = True Then
                        selectedRows += 1
                    End If
                Next
                If selectedRows > 1 Then
                    BrirobexComponents.MessageBox.Show("Seleccione apenas um ficheiro para apagar!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Return
                Else
                    msg = "Deseja apagar o ficheiro seleccionado?"
                    ' This statement ignores the @Id_Documento and @Ficheiro parameters added
                    ' below. They are still added, but the text does not reference them.
                    sql = "DELETE FROM IMAGENS_TALOES_DEPOSITO WHERE ID = " & DataGridView2.CurrentRow.Cells("id").Value.ToString
                End If
            Else
                Exit Sub
            End If

        End If


        Dim result As DialogResult = BrirobexComponents.MessageBox.Show(msg, Application.ProductName, MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Question)
        If result = System.Windows.Forms.DialogResult.No Then Return
        Dim conn As SqlConnection = Nothing
        Dim Err As Boolean = False
        Dim connstring As String = My.Settings.BrirobexConnectionString
        Try

            conn = New SqlConnection(connstring)
            Dim cmd As SqlCommand = New SqlCommand()
            cmd.CommandType = CommandType.Text
            cmd.CommandText = sql
            cmd.Parameters.AddWithValue("@Id_Documento", Documento)
            cmd.Parameters.AddWithValue("@Ficheiro", fileName)
            cmd.Connection = conn
            conn.Open()
            cmd.ExecuteNonQuery()

        Catch ex As Exception
            BrirobexComponents.MessageBox.Show("Erro ao apagar o ficheiro anexado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Err = True
        Finally
            conn.Close()

        End Try
        ' Refreshing only after a successful delete keeps a failed delete from clearing the view.
        If Err = False Then
            If SuperTabControl1.SelectedTabIndex = 0 Then
                Fill_Nomes_Imagens()
                If DataGridView1.RowCount = 0 Then
                    ' With no images left, the blank placeholder replaces the deleted image.
                    PictureBox1.BackgroundImage = My.Resources.FBranco
                Else
                    Get_Imagens_Doc(DataGridView1.Rows(0).Cells(0).Value.ToString)
                End If
            Else
                GetFilesFromDatabase()
            End If


        End If

    End Sub

    ''' <summary>
    ''' A click on the cell text raises both this and CellContentClick, and each loads the current
    ''' row's image.
    ''' </summary>
    Private Sub DataGridView1_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellClick
        Get_Imagens_Doc(DataGridView1.CurrentRow.Cells(0).Value.ToString)
    End Sub

    Private Sub DataGridView1_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick
        Get_Imagens_Doc(DataGridView1.CurrentRow.Cells(0).Value.ToString)
    End Sub

    ''' <summary>
    ''' Prints the selected images through the ImagemDocumento.frx FastReport report. The report's
    ''' query is rewritten to return only this document's rows with the selected file names.
    ''' </summary>
    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles ToolStripButton1.Click
        Dim Grid As String = ""
        For q As Integer = 0 To DataGridView1.RowCount - 1
            If DataGridView1.Rows(q).Selected = True Then
                If Grid = "" Then
                    ' Each name is quoted and embedded single quotes are doubled. Example: a.jpg
                    ' and o'b.png give 'a.jpg','o''b.png' for the IN list.
                    Grid += "'" & DataGridView1.Rows(q).Cells(0).Value.ToString.Replace("'", "''") & "'"
                Else
                    Grid += ",'" & DataGridView1.Rows(q).Cells(0).Value.ToString.Replace("'", "''") & "'"
                End If
            End If
        Next
        ' Nothing is printed when no row is selected.
        If Grid = "" Then Return

        Dim report As Report = New Report()
        Try
            report.Load(My.Settings.Reports.ToString & "\ImagemDocumento.frx")
            ' Every connection in the report is pointed at the application's own database,
            ' whatever the .frx file stored.
            For i As Integer = 0 To report.Dictionary.Connections.Count - 1
                report.Dictionary.Connections(i).ConnectionString = My.Settings.BrirobexConnectionString
            Next
        Catch ex As Exception
            BrirobexComponents.MessageBox.Show("Ficheiro de relatório não encontrado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            report.Dispose()
            Return
        End Try
        DirectCast(report.GetDataSource("ADOQuery1"), FastReport.Data.TableDataSource).SelectCommand = "SELECT * FROM IMAGENS_TALOES_DEPOSITO WHERE ID_DOCUMENTO = " & Documento & " AND FICHEIRO IN (" & Grid & ")"

        ' This is a global FastReport setting, so it affects any later preview in the process too.
        FastReport.Utils.Config.PreviewSettings.Buttons = FastReport.PreviewButtons.All
        report.Show()
        report.Dispose()
    End Sub

    ''' <summary>
    ''' Opens a document attachment when its "Visualizar" button is clicked. The column index check
    ''' skips row-header clicks.
    ''' </summary>
    Private Sub dbGridView_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView2.CellContentClick
        Try
            If e.ColumnIndex > (-1) Then
                If sender.Columns(e.ColumnIndex).Name = "ViewFile" Then
                    Dim fileType As Object = DataGridView2.Rows(e.RowIndex).Cells("FileType").Value
                    ' fileType is an Object, so these are late-bound comparisons. Upper-case
                    ' extensions are accepted here as well as lower-case ones.
                    If fileType = ".pdf" OrElse _
                       fileType = ".txt" OrElse _
                       fileType = ".doc" OrElse _
                       fileType = ".xls" OrElse _
                       fileType = ".xlsx" OrElse _
                       fileType = ".docx" OrElse _
                       fileType = ".PDF" OrElse _
                       fileType = ".TXT" OrElse _
                       fileType = ".DOC" OrElse _
                       fileType = ".XLS" OrElse _
                       fileType = ".XLSX" OrElse _
                       fileType = ".DOCX" Then
                        downLoadFile(DataGridView2.Rows(e.RowIndex).Cells("id").Value, DataGridView2.Rows(e.RowIndex).Cells("Ficheiro").Value, DataGridView2.Rows(e.RowIndex).Cells("FileType").Value)
                    End If
                End If
            End If
        Catch ex As Exception
            BrirobexComponents.MessageBox.Show("Erro ao abrir o ficheiro anexo!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try

    End Sub

    ''' <summary>
    ''' Binds DataGridView2 to the document's pdf, txt, doc, docx, xls and xlsx rows and adds the
    ''' open button column. It is called on open and after each delete on the files tab.
    ''' </summary>
    Private Sub GetFilesFromDatabase()
        Try

            Dim ConnString As String
            ConnString = My.Settings.BrirobexConnectionString
            Dim Connection As SqlConnection = New SqlConnection(ConnString)
            Dim da As New SqlDataAdapter("Select id,Ficheiro,FileType from IMAGENS_TALOES_DEPOSITO where filetype in ('.pdf','.txt','.doc','.xls','.xlsx','.docx') and id_documento = @Id_Documento", Connection)
            da.SelectCommand.Parameters.AddWithValue("@Id_Documento", Documento)
            Dim ds As DataSet = New DataSet
            da.Fill(ds, "IMAGENS_TALOES_DEPOSITO")
            DataGridView2.DataSource = ds.Tables("IMAGENS_TALOES_DEPOSITO")
            ' Rebinding keeps columns that were added by hand, so the button column is added only
            ' the first time.
            If Not DataGridView2.Columns.Contains("ViewFile") Then
                'Add View Button
                Dim btnopen As DataGridViewButtonColumn = New DataGridViewButtonColumn()
                btnopen.HeaderText = ""
                btnopen.UseColumnTextForButtonValue = True
                btnopen.Text = "Visualizar"
                btnopen.Name = "ViewFile"
                'Set Button Cell Tool Tip
                btnopen.ToolTipText = "Visualizar"
                btnopen.AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCellsExceptHeader
                'Set Flat Style
                btnopen.FlatStyle = System.Windows.Forms.FlatStyle.System
                btnopen.DefaultCellStyle.BackColor = Color.Gray
                btnopen.DefaultCellStyle.ForeColor = Color.White

                DataGridView2.Columns.Add(btnopen)
            End If

            ' id and FileType are hidden but still read by name in dbGridView_CellContentClick and
            ' the delete handler.
            DataGridView2.Columns("id").Visible = False
            DataGridView2.Columns("FileType").Visible = False
            DataGridView2.Columns("Ficheiro").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        Catch ex As Exception
            BrirobexComponents.MessageBox.Show("Erro ao gravar o ficheiro anexo!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try

    End Sub

    ''' <summary>
    ''' Switching to the image tab re-enables printing and the zoom slider and reloads the first
    ''' image. Switching to the files tab disables both and shows the generic files icon, since that
    ''' tab has no preview.
    ''' </summary>
    Private Sub SuperTabControl1_SelectedTabChanged(sender As Object, e As DevComponents.DotNetBar.SuperTabStripSelectedTabChangedEventArgs) Handles SuperTabControl1.SelectedTabChanged
        If SuperTabControl1.SelectedTabIndex = 0 Then
            ToolStripButton1.Enabled = True
            PictureBox1.BackgroundImage = My.Resources.FBranco
            PictureBox1.BackgroundImageLayout = ImageLayout.Zoom
            DataGridView1.ClearSelection()
            If DataGridView1.RowCount > 0 Then
                DataGridView1.Rows(0).Selected = True
                Get_Imagens_Doc(DataGridView1.Rows(0).Cells(0).Value.ToString)
            End If
            Slider1.Visible = True
        Else
            ToolStripButton1.Enabled = False
            Slider1.Visible = False
            PictureBox1.BackgroundImageLayout = ImageLayout.Zoom
            PictureBox1.BackgroundImage = My.Resources.myfiles
        End If
    End Sub
End Class
