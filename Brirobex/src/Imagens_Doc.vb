' Views and attaches the files linked to one document, whose id is Documento, in one of two
' layouts chosen by Abertura. In "Consulta" mode, DataGridView1 lists image attachments and shows
' the chosen one in PictureBox1, zoomed by Slider1. DataGridView2 lists the other file types,
' which open by writing their bytes to disk and shell-executing them. Both lists support delete,
' and images can also be printed through a FastReport report. In any other mode only the attach
' panel shows: a file chosen by dialog or by drag-drop sets TextBox1, Ficheiro and Extension, and
' Button2 then inserts it. Each read and delete first asks AnoDoDocumento for the year on the main
' database; for years below 2019 it switches to the archive connection string and the 2018 tables,
' while inserts always go to the main table.
Imports System.IO
Imports System.Data.SqlClient
Imports System.Windows.Forms.ScrollBar
Imports System.Drawing.Drawing2D
Imports BrirobexComponents
Public Class Imagens_Doc

    ''' <summary>
    ''' Layout mode set by the constructor; Load compares it with "Consulta" exactly, and any other
    ''' value gives the attach layout.
    ''' </summary>
    Dim Abertura As String
    Dim Documento As String
    ''' <summary>
    ''' Name of the picked file without its directory; it is stored in the Ficheiro column, which is
    ''' the key Get_Imagens_Doc and the image delete look rows up by.
    ''' </summary>
    Dim Ficheiro As String
    ''' <summary>
    ''' Extension of the picked file with its leading dot, as Path.GetExtension gives it; it stays
    ''' empty until a file is picked, chooses how Button2 gets the bytes, and is stored unchanged as
    ''' FileType.
    ''' </summary>
    Dim Extension As String = String.Empty
    ''' <summary>
    ''' Last slider value already applied to PictureBox1's size, so ValueChanged can tell growing
    ''' from shrinking.
    ''' </summary>
    Dim OldValue As Integer = 0 'Original Value
    ''' <summary>
    ''' Windows ShellExecute, used by downLoadFile to open a written file with the program
    ''' associated with its extension.
    ''' </summary>
    Private Declare Function ShellEx Lib "shell32.dll" Alias "ShellExecuteA" _
  (ByVal hWnd As Integer, ByVal lpOperation As String, _
  ByVal lpFile As String, ByVal lpParameters As String, _
  ByVal lpDirectory As String, ByVal nShowCmd As Integer) _
  As Integer

    ''' <summary>
    ''' Both fields are stored here because Load reads them to choose the layout and every query
    ''' reads Documento.
    ''' </summary>
    Public Sub New(strAbertura As String, strDocumento As String)

        Abertura = strAbertura
        Documento = strDocumento
        ' This call is required by the designer.
        InitializeComponent()


        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' Without setting Effect the drop is refused and DragDrop never fires; only file-list data is
    ''' accepted, and Load sets AllowDrop.
    ''' </summary>
    Private Sub Form1_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Me.DragEnter
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            ' Indica que o Drag provêm de ficheiros ( externos) 
            e.Effect = DragDropEffects.Copy
        End If
    End Sub
    Private Sub Form1_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Me.DragDrop

        ' A route irá passar para um Array as várias rotas (Ficheiros)
        Dim files() As String

        ' Only the first dropped path is used, even when several files are dragged together.
        files = e.Data.GetData(DataFormats.FileDrop)
        TextBox1.Text = files(0)

        PictureBox1.BackgroundImageLayout = ImageLayout.Zoom
        Ficheiro = Path.GetFileName(TextBox1.Text)
        Dim filePath As String = LTrim(RTrim(TextBox1.Text))
        Extension = Path.GetExtension(filePath)
        ' The match is case-sensitive against the listed spellings, so "photo.Jpg" falls to Case
        ' Else: it shows the generic icon, and Button2 stores the raw file bytes instead of a
        ' re-encoded image.
        Select Case Extension
            Case ".bmp", ".jpg", ".jpeg", ".gif", ".png", ".BMP", ".JPG", ".JPEG", ".GIF", ".PNG"
                ' The file is read fully into memory first, so the shown image does not rely on
                ' keeping the file open.
                PictureBox1.BackgroundImage = Image.FromStream(New MemoryStream(IO.File.ReadAllBytes(TextBox1.Text)))
            Case Else
                ' Non-image files show the myfiles placeholder; Button2 later reads their bytes
                ' from the path in TextBox1.
                PictureBox1.BackgroundImage = My.Resources.myfiles

        End Select

    End Sub

    Private Sub Imagens_Doc_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Me.AllowDrop = True

        ' Viewer layout: image names are loaded before the first row is selected, and the first
        ' image is shown only when the list is not empty.
        If Abertura = "Consulta" Then


            Panel1.Visible = False
            Fill_Nomes_Imagens()
            If DataGridView1.RowCount > 0 Then
                DataGridView1.Rows(0).Selected = True
                Get_Imagens_Doc(DataGridView1.Rows(0).Cells(0).Value.ToString)
            End If

            'Imagens do Projecto
            GetFilesFromDatabase()


        Else

            ' Attach layout hides the list pane, navigator and zoom slider, and narrows the form
            ' to the attach panel.
            splitcontainer1.Panel1Collapsed = True
            BindingNavigator1.Visible = False
            Slider1.Visible = False

            Panel1.Visible = True
            PictureBox1.BorderStyle = BorderStyle.FixedSingle
            Me.Width = 705
            CenterToScreen()

        End If

    End Sub

    ''' <summary>
    ''' Rebuilds DataGridView1 from scratch, one row per attachment of this document whose filetype
    ''' is outside the non-image list; column 0 holds the file name, which later clicks, deletes and
    ''' prints use as the key.
    ''' </summary>
    Private Sub Fill_Nomes_Imagens()

        DataGridView1.Rows.Clear()
        Dim cn As SqlConnection
        Dim sql As String
        Dim ds As DataSet
        Dim dr As DataRow
        Dim strConnString As String = My.Settings.BrirobexConnectionString

        ' Tenta estabelecer a ligação
        cn = New SqlConnection(strConnString)

        Try
            cn.Open()

            ' Documento_Cb is read on the main connection, so the year is known before deciding
            ' whether to reconnect to the archive database.
            Dim year As Integer = AnoDoDocumento(cn)
            If year < 2019 Then
                ' The archive connection string comes from replacing every "NewIndustry" in the
                ' main one; if that text is absent the string is unchanged and the 2018 table is
                ' queried in the main database.
                strConnString = My.Settings.BrirobexConnectionString.Replace("NewIndustry", "NewIndustryImages2018")
                cn.Close()
                cn = New SqlConnection(strConnString)
                cn.Open()
            End If

            sql = ""
            If year < 2019 Then
                ' The exclusion list is lowercase, while Button2 stores FileType with its original
                ' case, so whether ".PDF" is excluded depends on the column's collation.
                sql = "SELECT FICHEIRO FROM IMAGENS_DOCUMENTO2018 WHERE Id_Documento = @Documento and filetype not in ('.pdf','.txt','.doc','.xls','.xlsx','.docx')"
            Else
                sql = "SELECT FICHEIRO FROM IMAGENS_DOCUMENTO WHERE Id_Documento = @Documento and filetype not in ('.pdf','.txt','.doc','.xls','.xlsx','.docx')"
            End If
            Dim da As New SqlDataAdapter(sql, cn)
            da.SelectCommand.Parameters.AddWithValue("@Documento", Documento)

            ds = New DataSet
            ' The DataSet table is always named IMAGENS_DOCUMENTO, whichever source table was
            ' queried, so the loop below reads the same name in both cases.
            da.Fill(ds, "IMAGENS_DOCUMENTO")

            For Each dr In ds.Tables("IMAGENS_DOCUMENTO").Rows
                DataGridView1.Rows.Add()
                DataGridView1.Rows(DataGridView1.RowCount - 1).Cells(0).Value = dr!FICHEIRO.ToString
            Next

        Catch ex As Exception
            ' On failure the grid keeps whatever rows were added before the error, and callers
            ' then act on that RowCount.
            MessageBox.Show("Erro ao verificar ficheiros nome de ficheiro anexado ao documento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)

        Finally
            ' Closes whichever connection cn points to now; the main connection was already closed
            ' before cn was reassigned.
            cn.Close()

        End Try



    End Sub

    ''' <summary>
    ''' Builds a fresh single-file dialog each time; the filter offers images first and then each
    ''' document type, starting on the Desktop.
    ''' </summary>
    Private Function GetOpenFileDialog() As OpenFileDialog
        Return New OpenFileDialog With {
            .CheckPathExists = True,
            .CheckFileExists = True,
            .Filter = "Imagens (*.bmp;*.jpg;*.jpeg;*.GIF;*.png)|*.bmp;*.jpg;*.jpeg;*.GIF;*.png" &
                      "|pdf files (*.pdf)|*.pdf|text files (*.txt)|*.txt|doc files (*.doc)|*.doc" &
                      "|docx files (*.docx)|*.docx|XLS files (*.xls)|*.xls|XLSX files (*.xlsx)|*.xlsx",
            .Multiselect = False,
            .AddExtension = True,
            .ValidateNames = True,
            .InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.Desktop)
        }
    End Function

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

        Using OpenFD = GetOpenFileDialog()

            ' Same handling as a drop, except Ficheiro comes from SafeFileName.
            If OpenFD.ShowDialog(Me) = DialogResult.OK Then
                TextBox1.Text = OpenFD.FileName
                PictureBox1.BackgroundImageLayout = ImageLayout.Zoom
                Ficheiro = OpenFD.SafeFileName
                Dim filePath As String = LTrim(RTrim(TextBox1.Text))
                Extension = Path.GetExtension(filePath)
                Select Case Extension
                    Case ".bmp", ".jpg", ".jpeg", ".gif", ".png", ".BMP", ".JPG", ".JPEG", ".GIF", ".PNG"
                        PictureBox1.BackgroundImage = Image.FromStream(New MemoryStream(IO.File.ReadAllBytes(OpenFD.FileName)))
                    Case Else
                        PictureBox1.BackgroundImage = My.Resources.myfiles

                End Select

            End If

        End Using

    End Sub

    ' The issue year of this form's document, read on the open connection cn. Documents from
    ' before 2019 keep their attachments in the archive database. ExecuteScalar gives Nothing
    ' when no Documento_Cb row matches, which converts to 0 and so selects the archive database.
    ' A null DataEmissao cannot convert to Integer and throws, landing in the caller's Catch.
    Private Function AnoDoDocumento(ByVal cn As SqlConnection) As Integer
        Using cmdyear As New SqlCommand("SELECT YEAR(DataEmissao) FROM Documento_Cb WHERE Codigo_Auto = @Documento", cn)
            cmdyear.Parameters.AddWithValue("@Documento", Documento)
            Return cmdyear.ExecuteScalar()
        End Using
    End Function

    ''' <summary>
    ''' Reads the whole file with one ReadBytes call sized from FileInfo.Length; CInt throws
    ''' OverflowException for files larger than Integer.MaxValue bytes.
    ''' </summary>
    Private Function ReadFile(ByVal sPath As String) As Byte()
        ' Initialize byte array with a null value initially.
        Dim data As Byte() = Nothing

        ' Use FileInfo object to get file size.
        Dim fInfo As New FileInfo(sPath)
        Dim numBytes As Long = fInfo.Length

        ' Open FileStream to read file
        Using fStream As New FileStream(sPath, FileMode.Open, FileAccess.Read)

            ' Use BinaryReader to read file stream into byte array.
            Using br As New BinaryReader(fStream)
                ' When you use BinaryReader, you need to supply number of bytes 
                ' to read from file.
                ' In this case we want to read entire file. 
                ' So supplying total number of bytes.
                data = br.ReadBytes(CInt(numBytes))
            End Using
        End Using

        Return data
    End Function

    ''' <summary>
    ''' Inserts the picked file as a new row of the main Imagens_Documento table, whatever the
    ''' document's year.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        If TextBox1.Text = "" Then
            MessageBox.Show("Não escolheu nenhum ficheiro para anexar ao documento.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        Dim strConnString As String
        Dim cn As SqlConnection
        Dim cm As SqlCommand
        Dim strSql As String
        Dim ms As New MemoryStream
        Dim picture_byte As Byte()
        Dim hasError As Boolean = False

        strConnString = My.Settings.BrirobexConnectionString
        ' Tenta estabelecer a ligação
        cn = New SqlConnection(strConnString)
        ' Elabora a instrução SQL
        strSql = "INSERT INTO Imagens_Documento (Id_Documento,Imagem,Ficheiro,FileType) VALUES (@Documento,@Imagem,@Ficheiro,@FileType)"
        ' Prepara o comando
        cm = New SqlCommand(strSql, cn)
        cm.Parameters.AddWithValue("@Documento", Documento)
        cm.Parameters.AddWithValue("@Ficheiro", Ficheiro)

        ' Efetua o update na base de dados

        Try

            ' Images are stored from the decoded picture, and other files from their bytes on
            ' disk.
            Select Case Extension
                Case ".bmp", ".jpg", ".jpeg", ".gif", ".png", ".BMP", ".JPG", ".JPEG", ".GIF", ".PNG"
                    ' Re-encodes the shown image in its RawFormat, which for an image decoded from
                    ' a file is that file's format.
                    PictureBox1.BackgroundImage.Save(ms, PictureBox1.BackgroundImage.RawFormat)
                    picture_byte = ms.ToArray()
                    ms.Close()

                    ' Image bytes are typed SqlDbType.Image explicitly, while the other branch
                    ' lets the parameter infer its type from the Byte array.
                    cm.Parameters.Add(New SqlParameter("@Imagem", SqlDbType.Image)).Value = picture_byte
                Case Else

                    Dim reader As Byte()
                    reader = ReadFile(TextBox1.Text)
                    ' The path is read again at save time, so the file must still exist where it
                    ' was picked.
                    cm.Parameters.Add(New SqlParameter("@Imagem", reader))
            End Select

            cm.Parameters.Add(New SqlParameter("@FileType", Extension))

            ' The connection opens only after all parameters are built, so a failure while
            ' encoding or reading the file also lands in Catch without opening it.
            cn.Open()

            cm.ExecuteNonQuery()
        Catch ex As Exception
            ' hasError is True when an error happened. Only while it stays False does the form
            ' report success and close with OK.
            hasError = True
            MessageBox.Show("Erro ao gravar a ficheiro anexo!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)

        Finally
            cn.Close()
            ms.Dispose()
            If Not hasError Then
                MessageBox.Show("Ficheiro anexo gravado com sucesso!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                DialogResult = Windows.Forms.DialogResult.OK
                Close()
            End If
        End Try


    End Sub

    ''' <summary>
    ''' Fetches one stored file by row Id, writes it under its own name in the current working
    ''' directory, and asks the shell to open it.
    ''' </summary>
    Private Sub downLoadFile(ByVal iFileId As Long, ByVal sFileName As String, ByVal sFileExtension As String)

        Dim cn As SqlConnection
        Dim sql As String
        Dim strConnString As String = My.Settings.BrirobexConnectionString
        ' Tenta estabelecer a ligação
        cn = New SqlConnection(strConnString)

        Dim data As Byte() = Nothing

        Try
            cn.Open()
            Dim year As Integer = AnoDoDocumento(cn)
            If year < 2019 Then
                strConnString = My.Settings.BrirobexConnectionString.Replace("NewIndustry", "NewIndustryImages2018")
                cn.Close()
                cn = New SqlConnection(strConnString)
                cn.Open()
            End If
            sql = ""
            If year < 2019 Then
                sql = "Select Imagem from imagens_documento2018 WHERE Id=" & iFileId
            Else
                sql = "Select Imagem from imagens_documento WHERE Id=" & iFileId
            End If
            Dim cmd As New SqlCommand(sql, cn)

            ' ExecuteScalar gives Nothing when no row has that Id, and then nothing is written; a
            ' NULL Imagem fails the cast and lands in Catch.
            data = CType(cmd.ExecuteScalar, Byte())

            If Not data Is Nothing Then

                ' The directory is stripped, and the extension is appended only when the name
                ' lacks it, ignoring case: "Relatorio" with ".pdf" becomes "Relatorio.pdf", while
                ' "a.PDF" with ".pdf" stays "a.PDF".
                sFileName = Path.GetFileName(sFileName)
                If Not String.Equals(Path.GetExtension(sFileName), sFileExtension, StringComparison.OrdinalIgnoreCase) Then
                    sFileName = sFileName & sFileExtension
                End If

                ' FileMode.Create overwrites any earlier file with the same name.
                Using objStream = New FileStream(sFileName, FileMode.Create, FileAccess.Write)
                    objStream.Write(data, 0, data.Length)
                    objStream.Flush()
                    objStream.Close()
                End Using
                Const SW_SHOWDEFAULT = 10
                Dim hWndForm As Integer = Me.Handle

                ShellEx(hWndForm, "Open", sFileName, "", "", SW_SHOWDEFAULT)


            End If
            cn.Close()
        Catch ex As Exception
            MessageBox.Show("Erro ao abrir o ficheiro anexo!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)

        Finally
            cn.Close()

        End Try
    End Sub


    ''' <summary>
    ''' Loads the stored bytes of the attachment named img for this document and shows them as
    ''' PictureBox1's background.
    ''' </summary>
    Private Sub Get_Imagens_Doc(ByVal img As String)

        Dim cn As SqlConnection
        Dim sql As String
        Dim strConnString As String = My.Settings.BrirobexConnectionString
        ' Tenta estabelecer a ligação
        cn = New SqlConnection(strConnString)
        Try
            cn.Open()
            Dim year As Integer = AnoDoDocumento(cn)
            If year < 2019 Then
                strConnString = My.Settings.BrirobexConnectionString.Replace("NewIndustry", "NewIndustryImages2018")
                cn.Close()
                cn = New SqlConnection(strConnString)
                cn.Open()
            End If

            sql = ""
            If year < 2019 Then
                sql = "SELECT IMAGEM FROM IMAGENS_DOCUMENTO2018 WHERE Id_Documento = @Documento AND FICHEIRO = @Ficheiro"
            Else
                sql = "SELECT IMAGEM FROM IMAGENS_DOCUMENTO WHERE Id_Documento = @Documento AND FICHEIRO = @Ficheiro"
            End If

            Dim MyCommand As New SqlCommand(sql, cn)
            MyCommand.Parameters.AddWithValue("@Documento", Documento)
            MyCommand.Parameters.AddWithValue("@Ficheiro", img)

            Dim myDA As New SqlDataAdapter(MyCommand)
            Dim myData As New DataSet


            myDA.Fill(myData)


            Dim my_bytes As Byte()
            ' Rows(0) throws when no row matches, so Catch clears the picture; when several rows
            ' share the name, the first one returned is shown.
            my_bytes = CType(myData.Tables(0).Rows(0)(0), Byte())
            Dim ms As MemoryStream = New MemoryStream(my_bytes)
            ' ms is left open, because a Bitmap built from a stream needs that stream for its
            ' whole lifetime.
            Dim bm As Bitmap = New Bitmap(ms)


            ' The new image is assigned before the old one is disposed, so the box never holds a
            ' disposed image.
            Dim oldImg As Image = PictureBox1.BackgroundImage
            PictureBox1.BackgroundImage = bm
            If oldImg IsNot Nothing Then oldImg.Dispose()
            MyCommand.Dispose()
            myData.Dispose()
            MyCommand.Dispose()


            ' The slider is reset before the box size. Setting Value to 0 raises ValueChanged,
            ' which shrinks the box and sets OldValue back to 0; the size set after it then
            ' makes the next zoom start from 600×545.
            Slider1.Value = 0
            PictureBox1.Width = 600
            PictureBox1.Height = 545

        Catch ex As Exception
            PictureBox1.BackgroundImage = Nothing
            PictureBox1.Refresh()
            MessageBox.Show("Erro ao carregar a imagem!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Finally
            cn.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Zooms PictureBox1 by resizing it while the background stays in the layout set elsewhere.
    ''' Going up adds Value/10 of the current size: from 600 at 0, moving to 1 gives 600 + 60 = 660.
    ''' Widths are Integers, so each result is rounded.
    ''' </summary>
    Private Sub Slider1_ValueChanged(sender As Object, e As EventArgs) Handles Slider1.ValueChanged

        If Slider1.Value > OldValue Then
            PictureBox1.Width += (PictureBox1.Width * (Slider1.Value / 10))
            PictureBox1.Height += (PictureBox1.Height * (Slider1.Value / 10))

            OldValue = Slider1.Value
        ElseIf Slider1.Value < OldValue Then
            ' Going down divides out each step's growth, from the old value down. From 792, going
            ' 2→1 divides by 1.2 and gives 660 again.
            For k As Integer = OldValue To Slider1.Value + 1 Step -1
                PictureBox1.Width = CInt(PictureBox1.Width / (1 + k / 10))
                PictureBox1.Height = CInt(PictureBox1.Height / (1 + k / 10))
            Next
            OldValue = Slider1.Value

        End If
    End Sub

    ''' <summary>
    ''' Deletes from the list of the selected tab after a Yes confirmation, then reloads that list.
    ''' </summary>
    Private Sub ToolStripButton2_Click(sender As Object, e As EventArgs) Handles ToolStripButton2.Click

        Dim strConnString As String
        Dim strSql As String = String.Empty
        Dim strMessage As String = String.Empty
        Dim rowcount As Integer = 0
        Dim sqlParams As New List(Of SqlParameter)
        If SuperTabControl1.SelectedTabIndex = 0 Then 'Imagens
            ' Selected rows are counted only to reject more than one; the row actually deleted is
            ' CurrentRow.
            If DataGridView1.RowCount <= 0 Then Exit Sub

            For line As Integer = 0 To DataGridView1.RowCount - 1

                If DataGridView1.Rows(line).Selected = True Then
                    rowcount = rowcount + 1
                End If


            Next

            If rowcount > 1 Then
                Messagebox.Show("Seleccione apenas uma imagem para apagar!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            strMessage = "Deseja apagar a imagem seleccionada?"
            ' Images are deleted by document and file name, so every row of this document with
            ' that name goes. The delete runs on the database the list was read from.
            strSql = "DELETE FROM IMAGENS_DOCUMENTO WHERE ID_DOCUMENTO = @Documento AND FICHEIRO = @Ficheiro"
            sqlParams.Add(New SqlParameter("@Documento", Documento))
            sqlParams.Add(New SqlParameter("@Ficheiro", DataGridView1.CurrentRow.Cells(0).Value.ToString))
        Else 'Outros Ficheiros
            If DataGridView2.RowCount <= 0 Then Exit Sub

            For line As Integer = 0 To DataGridView2.RowCount - 1

                If DataGridView2.Rows(line).Selected = True Then
                    rowcount = rowcount + 1
                End If


            Next

            If rowcount > 1 Then
                Messagebox.Show("Seleccione apenas um ficheiro para apagar!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            strMessage = "Deseja apagar o ficheiro seleccionado?"
            ' Other files are deleted by their row Id, so only that one row goes.
            strSql = "DELETE FROM IMAGENS_DOCUMENTO WHERE ID = @Id"
            sqlParams.Add(New SqlParameter("@Id", DataGridView2.CurrentRow.Cells("id").Value.ToString))


        End If

        If MessageBox.Show(strMessage, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then Exit Sub
        Dim cn As SqlConnection = Nothing
        Dim cm As SqlCommand
        Dim hasError As Boolean = False
        ' Prepara a ligação à base de dados
        strConnString = My.Settings.BrirobexConnectionString

        ' Tenta estabelecer a ligação
        Try
            cn = New SqlConnection(strConnString)
            cn.Open()
            ' The year is read and the connection closed; for the archive, a new connection
            ' replaces cn, and on the main database the same cn is reopened below.
            Dim year As Integer = AnoDoDocumento(cn)
            cn.Close()
            If year < 2019 Then
                strConnString = My.Settings.BrirobexConnectionString.Replace("NewIndustry", "NewIndustryImages2018")
                cn = New SqlConnection(strConnString)
                ' Replace is case-sensitive, and both DELETE texts spell the table in uppercase,
                ' so each gets the 2018 name.
                strSql = strSql.Replace("IMAGENS_DOCUMENTO", "IMAGENS_DOCUMENTO2018")
            End If

            cm = New SqlCommand
            cm.CommandType = CommandType.Text
            cm.CommandText = strSql
            cm.Parameters.AddRange(sqlParams.ToArray())
            cm.Connection = cn


            cn.Open()

            cm.ExecuteNonQuery()


        Catch ex As Exception
            Messagebox.Show("Erro ao apagar o ficheiro anexado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            hasError = True
        Finally
            cn.Close()
        End Try

        ' After a successful image delete the list is reloaded and its first image shown, or the
        ' blank picture when no images remain.
        If hasError = False Then

            If SuperTabControl1.SelectedTabIndex = 0 Then 'Imagens
                Fill_Nomes_Imagens()
                If DataGridView1.RowCount = 0 Then
                    PictureBox1.BackgroundImage = My.Resources.FBranco
                    Exit Sub
                End If
                Get_Imagens_Doc(DataGridView1.Rows(0).Cells(0).Value.ToString)
            Else 'Outros Ficheiros
                GetFilesFromDatabase()


            End If

        End If


    End Sub

    Private Sub DataGridView1_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellClick

        Get_Imagens_Doc(DataGridView1.CurrentRow.Cells(0).Value.ToString)

    End Sub

    Private Sub DataGridView1_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick
        Get_Imagens_Doc(DataGridView1.CurrentRow.Cells(0).Value.ToString)
    End Sub

    ''' <summary>
    ''' Prints the selected images through ImagemDocumento.frx in the Reports setting folder, with
    ''' the document's Codigo as a header text.
    ''' </summary>
    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles ToolStripButton1.Click
        Dim strConnString As String = My.Settings.BrirobexConnectionString

        Dim year As Integer
        Dim docreference As String = ""
        Dim cn As New SqlConnection(strConnString)

        Try
            cn.Open()
            Dim cmdref As New SqlCommand()
            cmdref.CommandType = CommandType.Text
            cmdref.CommandText = "SELECT Codigo FROM Documento_Cb WHERE Codigo_Auto = @Documento"
            cmdref.Parameters.AddWithValue("@Documento", Documento)
            cmdref.Connection = cn
            docreference = cmdref.ExecuteScalar()
            year = AnoDoDocumento(cn)
            If year < 2019 Then
                strConnString = My.Settings.BrirobexConnectionString.Replace("NewIndustry", "NewIndustryImages2018")
                cn.Close()
                cn = New SqlConnection(strConnString)
                cn.Open()
            End If

            ' Selected rows are used here, so several images can print at once, unlike delete.
            Dim rowselectedstring As String = ""

            For line As Integer = 0 To DataGridView1.RowCount - 1

                If DataGridView1.Rows(line).Selected = True Then
                    If rowselectedstring = "" Then
                        ' Each name is quoted with its single quotes doubled, because the list is
                        ' pasted into SQL text. Names a.jpg and O'Neil.png give
                        ' 'a.jpg','O''Neil.png'. With no rows selected nothing is printed.
                        rowselectedstring = rowselectedstring & "'" & DataGridView1.Rows(line).Cells(0).Value.ToString.Replace("'", "''") & "'"
                    Else
                        rowselectedstring = rowselectedstring & "," & "'" & DataGridView1.Rows(line).Cells(0).Value.ToString.Replace("'", "''") & "'"
                    End If

                End If
            Next
            ' Exit Sub inside Try still runs Finally, which closes the connection.
            If rowselectedstring = "" Then Exit Sub


            'Imprimir relatório
            Dim report As New FastReport.Report()

            Try
                ' Each report connection is pointed at the same database the images are read from,
                ' archive or main.
                report.Load(My.Settings.Reports.ToString & "\ImagemDocumento.frx")

                For i As Integer = 0 To (report.Dictionary.Connections.Count - 1)
                    report.Dictionary.Connections(i).ConnectionString = strConnString
                Next
            Catch ex As Exception
                MessageBox.Show("Ficheiro de relatório não encontrado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                report.Dispose()
                Exit Sub

            End Try


            ' The ADOQuery1 data source gets its whole SQL text replaced; the archive query gives
            ' its table the main table's name as an alias.
            Dim mainData = CType(report.GetDataSource("ADOQuery1"), FastReport.Data.TableDataSource)
            Dim sqldatasource As String = ""
            If year < 2019 Then
                ' CLng throws for non-numeric Documento text, and the outer Catch reports a print
                ' error.
                sqldatasource = "SELECT * FROM IMAGENS_DOCUMENTO2018 IMAGENS_DOCUMENTO WHERE ID_DOCUMENTO = " & CLng(Documento) & " AND FICHEIRO IN (" & rowselectedstring & ")"
            Else
                sqldatasource = "SELECT * FROM IMAGENS_DOCUMENTO WHERE ID_DOCUMENTO = " & CLng(Documento) & " AND FICHEIRO IN (" & rowselectedstring & ")"

            End If
            mainData.SelectCommand = sqldatasource
            ' FindObject returns Nothing when the report has no Text3, and the resulting exception
            ' reaches the outer Catch.
            CType(report.FindObject("Text3"), FastReport.TextObject).Text = docreference


            FastReport.Utils.Config.PreviewSettings.Buttons = CType(8191, FastReport.PreviewButtons)


            report.Show()
            report.Dispose()

        Catch ex As Exception
            MessageBox.Show("Erro ao imprimir o ficheiro!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)

        Finally
            cn.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Handles clicks on DataGridView2's ViewFile button column; negative column indexes are
    ''' skipped.
    ''' </summary>
    Private Sub dbGridView_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView2.CellContentClick


        Try
            If e.ColumnIndex > -1 Then
                If sender.Columns(e.ColumnIndex).Name = "ViewFile" Then


                    ' The type is matched only in all-lowercase or all-uppercase spelling; any
                    ' other mix does nothing.
                    Select Case DataGridView2.Rows(e.RowIndex).Cells("FileType").Value
                        Case ".pdf", ".txt", ".doc", ".xls", ".xlsx", ".docx", ".PDF", ".TXT", ".DOC", ".XLS", ".XLSX", ".DOCX"
                            ' The grid cell values are converted implicitly to downLoadFile's Long
                            ' and String parameters.
                            downLoadFile(DataGridView2.Rows(e.RowIndex).Cells("id").Value, DataGridView2.Rows(e.RowIndex).Cells("Ficheiro").Value, DataGridView2.Rows(e.RowIndex).Cells("FileType").Value)


                    End Select

                End If
            End If
        Catch ex As Exception
            MessageBox.Show("Erro ao abrir o ficheiro anexo!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)

        End Try
    End Sub
    ''' <summary>
    ''' Binds DataGridView2 to this document's non-image attachments, adds the ViewFile button
    ''' column, and hides id and FileType, which the handlers still read by name.
    ''' </summary>
    Private Sub GetFilesFromDatabase()
        Dim strConnString As String = My.Settings.BrirobexConnectionString


        Dim cn As New SqlConnection(strConnString)


        Try


            cn.Open()
            Dim year As Integer = AnoDoDocumento(cn)
            If year < 2019 Then
                strConnString = My.Settings.BrirobexConnectionString.Replace("NewIndustry", "NewIndustryImages2018")
                cn.Close()
                cn = New SqlConnection(strConnString)
                cn.Open()
            End If

            Dim sql As String = ""
            If year < 2019 Then
                sql = "Select id,Ficheiro,FileType from imagens_documento2018 where filetype in ('.pdf','.txt','.doc','.xls','.xlsx','.docx') and id_documento = @Documento"
            Else
                sql = "Select id,Ficheiro,FileType from imagens_documento where filetype in ('.pdf','.txt','.doc','.xls','.xlsx','.docx') and id_documento = @Documento"

            End If
            Dim MyDataAdaptador As New SqlDataAdapter(sql, cn)
            MyDataAdaptador.SelectCommand.Parameters.AddWithValue("@Documento", Documento)

            Dim conjuntoRegistos As New DataSet()

            MyDataAdaptador.Fill(conjuntoRegistos, "IMAGENS_DOCUMENTO")

            ' The lowercase name still finds the table filled as "IMAGENS_DOCUMENTO", because
            ' DataTableCollection lookup falls back to a case-insensitive match when it is unique.
            DataGridView2.DataSource = conjuntoRegistos.Tables("imagens_documento")

            Dim btnCol As New DataGridViewButtonColumn()
            btnCol.HeaderText = ""
            btnCol.UseColumnTextForButtonValue = True
            btnCol.Text = "Visualizar"
            btnCol.Name = "ViewFile"
            btnCol.ToolTipText = "Visualizar"
            btnCol.AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCellsExceptHeader
            btnCol.FlatStyle = FlatStyle.System
            btnCol.DefaultCellStyle.BackColor = Color.Gray
            btnCol.DefaultCellStyle.ForeColor = Color.White
            ' This runs on load and after each delete, so the guard keeps a second button column
            ' from being added.
            If Not DataGridView2.Columns.Contains("ViewFile") Then
                DataGridView2.Columns.Add(btnCol)
            End If

            DataGridView2.Columns("id").Visible = False
            DataGridView2.Columns("FileType").Visible = False
            DataGridView2.Columns("Ficheiro").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

        Catch ex As Exception
            MessageBox.Show("Erro ao gravar o ficheiro!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)

        Finally
            cn.Close()

        End Try

    End Sub

    ''' <summary>
    ''' Tab 0 re-enables printing and zoom and reloads the first image; other tabs disable both and
    ''' show the generic file picture.
    ''' </summary>
    Private Sub SuperTabControl1_SelectedTabChanged(sender As Object, e As DevComponents.DotNetBar.SuperTabStripSelectedTabChangedEventArgs) Handles SuperTabControl1.SelectedTabChanged

        If SuperTabControl1.SelectedTabIndex = 0 Then
            ToolStripButton1.Enabled = True
            PictureBox1.BackgroundImage = My.Resources.FBranco
            PictureBox1.BackgroundImageLayout = ImageLayout.Zoom
            ' The selection is cleared first, so that only row 0, the image being shown, stays
            ' selected.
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
