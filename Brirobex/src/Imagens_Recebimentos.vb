Imports FastReport
Imports System.IO
Imports FastReport.Utils
Imports DevComponents.DotNetBar

''' <summary>
''' Form that works in two modes chosen by the constructor's first argument. With "Consulta" it
''' lists the attachments stored in IMAGENS_RECEBIMENTOS for one document: images go in
''' DataGridView1 on the first tab and other files in DataGridView2 on the second. With any other
''' value it shows Panel1, where one file is picked or dropped and then inserted for that document.
''' </summary>
Public Class Imagens_Recebimentos
    Inherits OfficeForm
    Declare Function ShellEx Lib "shell32.dll" Alias "ShellExecuteA" _
        (ByVal hWnd As Integer, ByVal lpOperation As String, _
         ByVal lpFile As String, ByVal lpParameters As String, _
         ByVal lpDirectory As String, ByVal nShowCmd As Integer) As Integer

    ''' <summary>
    ''' Mode string from the constructor; Load only tests for "Consulta", so any other value,
    ''' including Nothing, gives the attach layout.
    ''' </summary>
    Dim Abertura As String
    ''' <summary>
    ''' Document key used as Id_Documento in every query here, both as a filter when reading and
    ''' deleting and as the value when inserting.
    ''' </summary>
    Dim Documento As String
    ''' <summary>
    ''' Name of the picked or dropped file without its folder; Button2_Click stores it in the
    ''' FICHEIRO column, which is the name DataGridView1 later shows and that Get_Imagens_Doc and
    ''' the image delete match on.
    ''' </summary>
    Dim Ficheiro As String
    ''' <summary>
    ''' Extension with its leading dot as returned by Path.GetExtension, e.g. ".jpg" for
    ''' "C:\x\foto.jpg"; it picks the preview, decides how Button2_Click gets the bytes, and is
    ''' saved as FileType. It stays empty until a file is chosen.
    ''' </summary>
    Dim Extension As String = String.Empty
    ''' <summary>
    ''' Slider value seen on the previous ValueChanged, so the handler can tell zoom in from zoom
    ''' out.
    ''' </summary>
    Dim OldValue As Integer = 0

    ''' <summary>
    ''' Both fields are set before InitializeComponent; Load reads them afterwards to choose the
    ''' layout and the queries.
    ''' </summary>
    Public Sub New(ByVal strAbertura As String, ByVal strDocumento As String)
        Abertura = strAbertura
        Documento = strDocumento
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
    End Sub

    ''' <summary>
    ''' Only data that carries file paths gets the Copy effect; for anything else the effect stays
    ''' None, so the drop is refused and DragDrop does not run.
    ''' </summary>
    Private Sub Form1_DragEnter(ByVal sender As Object, _
        ByVal e As System.Windows.Forms.DragEventArgs) _
        Handles MyBase.DragEnter
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            ' Autorise le glisser-déplacer.
            e.Effect = DragDropEffects.Copy
        End If
    End Sub

    ''' <summary>
    ''' Does the same as Button1_Click for a file dragged onto the form; only the first dropped path
    ''' is used and any other dropped files are ignored.
    ''' </summary>
    Private Sub Form1_DragDrop(ByVal sender As Object, _
        ByVal e As System.Windows.Forms.DragEventArgs) _
        Handles MyBase.DragDrop
        Dim FileList() As String
        FileList = e.Data.GetData(DataFormats.FileDrop)
        TextBox1.Text = FileList(0)
        PictureBox1.BackgroundImageLayout = ImageLayout.Zoom
        Ficheiro = Path.GetFileName(TextBox1.Text)
        Dim Fichier As String = LTrim(RTrim(TextBox1.Text))
        Extension = System.IO.Path.GetExtension(Fichier)
        ' The match is case-sensitive, so only all-lower or all-upper forms count as images;
        ' ".Jpg" falls to Case Else, shows the generic icon, and Button2_Click then stores the raw
        ' file bytes.
        Select Case Extension
            Case ".bmp", ".jpg", ".jpeg", ".gif", ".png", ".BMP", ".JPG", ".JPEG", ".GIF", ".PNG"
                ' The whole file is read into memory first, so no handle on the file stays open
                ' once the image is built.
                PictureBox1.BackgroundImage = System.Drawing.Image.FromStream(New MemoryStream(IO.File.ReadAllBytes(TextBox1.Text)))
            Case Else
                PictureBox1.BackgroundImage = My.Resources.myfiles
        End Select
    End Sub

    ''' <summary>
    ''' Chooses the layout from Abertura; in "Consulta" mode both grids are loaded and the first
    ''' image is shown straight away.
    ''' </summary>
    Private Sub Imagens_Recebimentos_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Needed for DragEnter and DragDrop to be raised at all.
        Me.AllowDrop = True
        If Abertura = "Consulta" Then
            Panel1.Visible = False
            Fill_Nomes_Imagens()
            ' Get_Imagens_Doc needs a file name, so it is only called when at least one image row
            ' exists.
            If DataGridView1.RowCount > 0 Then
                DataGridView1.Rows(0).Selected = True
                Get_Imagens_Doc(DataGridView1.Rows(0).Cells(0).Value.ToString)
            End If
            GetFilesFromDatabase()
        Else
            ' Attach mode: the list side, navigator and slider are hidden and the form is narrowed
            ' to 705 and recentred around Panel1 and the preview.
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
    ''' Refills DataGridView1 by hand, not by binding, with one row per stored name for this
    ''' document; column 0 holds the FICHEIRO text that the other methods pass back as the key. The
    ''' adapter opens and closes the connection itself during Fill.
    ''' </summary>
    Private Sub Fill_Nomes_Imagens()
        Me.DataGridView1.Rows.Clear()
        Dim strSql As String
        Dim MyConnection As SqlClient.SqlConnection
        Dim MyDataAdapter As SqlClient.SqlDataAdapter
        Dim MyDataSet As DataSet
        Dim Row As DataRow
        strSql = My.Settings.BrirobexConnectionString
        MyConnection = New SqlClient.SqlConnection(strSql)
        ' This filter is the opposite of the one in GetFilesFromDatabase, so a row lands in only
        ' one grid; a row whose FileType is NULL matches neither IN nor NOT IN and shows in no
        ' grid, while an empty FileType counts as an image.
        MyDataAdapter = New SqlClient.SqlDataAdapter("SELECT FICHEIRO FROM IMAGENS_RECEBIMENTOS WHERE Id_Documento = @Documento and filetype not in ('.pdf','.txt','.doc','.xls','.xlsx','.docx')", MyConnection)
        MyDataAdapter.SelectCommand.Parameters.AddWithValue("@Documento", Documento)
        MyDataSet = New DataSet()
        MyDataAdapter.Fill(MyDataSet, "IMAGENS_RECEBIMENTOS")
        For Each Row In MyDataSet.Tables("IMAGENS_RECEBIMENTOS").Rows
            Me.DataGridView1.Rows.Add()
            Me.DataGridView1.Rows(Me.DataGridView1.RowCount - 1).Cells(0).Value = Row("FICHEIRO").ToString()
        Next
    End Sub

    ''' <summary>
    ''' Builds a single-file open dialog that accepts only existing files; the caller owns it and
    ''' disposes it through its Using block.
    ''' </summary>
    Private Function GetOpenFileDialog() As System.Windows.Forms.OpenFileDialog
        Dim Dlg As New System.Windows.Forms.OpenFileDialog

        ' check that the file that user specifies exists

        Dlg.CheckPathExists = True
        Dlg.CheckFileExists = True

        ' Entries come in description|pattern pairs; the first pair, all image types together, is
        ' the one selected when the dialog opens.
        Dlg.Filter = "Imagens (*.bmp;*.jpg;*.jpeg;*.GIF;*.png)|*.bmp;*.jpg;*.jpeg;*.GIF;*.png|pdf files (*.pdf)|*.pdf|text files (*.txt)|*.txt|doc files (*.doc)|*.doc|docx files (*.docx)|*.docx|XLS files (*.xls)|*.xls|XLSX files (*.xlsx)|*.xlsx"

        ' we don't want the dialog to allow multiple file to be selected

        Dlg.Multiselect = False

        ' a few other nice to have things

        Dlg.AddExtension = True
        Dlg.ValidateNames = True
        Dlg.InitialDirectory = System.Environment.GetFolderPath(Environment.SpecialFolder.Desktop)

        Return Dlg
    End Function

    ''' <summary>
    ''' Same steps as the drop handler; SafeFileName gives the name without its folder for Ficheiro.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Using Dlg As System.Windows.Forms.OpenFileDialog = GetOpenFileDialog()
            If Dlg.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                TextBox1.Text = Dlg.FileName
                PictureBox1.BackgroundImageLayout = ImageLayout.Zoom
                Ficheiro = Dlg.SafeFileName
                Dim Fichier As String = LTrim(RTrim(TextBox1.Text))
                Extension = System.IO.Path.GetExtension(Fichier)
                Select Case Extension
                    Case ".bmp", ".jpg", ".jpeg", ".gif", ".png", ".BMP", ".JPG", ".JPEG", ".GIF", ".PNG"
                        PictureBox1.BackgroundImage = System.Drawing.Image.FromStream(New MemoryStream(IO.File.ReadAllBytes(Dlg.FileName)))
                    Case Else
                        PictureBox1.BackgroundImage = My.Resources.myfiles
                End Select
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Returns every byte of the file at sPath. The length is converted with CInt, so a file over
    ''' Int32.MaxValue bytes raises an OverflowException, which Button2_Click's Try catches. The
    ''' Using block closes the stream even when the read fails.
    ''' </summary>
    Private Function ReadFile(ByVal sPath As String) As Byte()

        'Initialize byte array with a null value initially.
        Dim data As Byte() = Nothing

        'Use FileInfo object to get file size.
        Dim fInfo As New FileInfo(sPath)
        Dim numBytes As Long = fInfo.Length

        'Open FileStream to read file
        Using fStream As New FileStream(sPath, FileMode.Open, FileAccess.Read)

        'Use BinaryReader to read file stream into byte array.
        Dim br As New BinaryReader(fStream)

        'When you use BinaryReader, you need to supply number of bytes 
        'to read from file.
        'In this case we want to read entire file. 
        'So supplying total number of bytes.
        data = br.ReadBytes(CInt(numBytes))
        End Using

        Return data

    End Function

    ''' <summary>
    ''' Inserts one row for Documento with the file's name, bytes and extension. On success it
    ''' reports, sets DialogResult to OK and closes, so the caller can tell that something was
    ''' saved; on any error the form stays open with the same file.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        If TextBox1.Text = "" Then
            BrirobexComponents.MessageBox.Show("Não escolheu nenhum ficheiro para anexar ao documento.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        Dim Erro As Boolean = False
        Dim MS As New System.IO.MemoryStream
        Dim ConString As String = My.Settings.BrirobexConnectionString
        Dim cn As New SqlClient.SqlConnection(ConString)
        Dim SQL As String = "INSERT INTO IMAGENS_RECEBIMENTOS (Id_Documento,Imagem,Ficheiro,FileType) VALUES (@Documento,@Imagem,@Ficheiro,@FileType)"
        Dim cmd As New SqlClient.SqlCommand(SQL, cn)
        cmd.Parameters.AddWithValue("@Documento", Documento)
        cmd.Parameters.AddWithValue("@Ficheiro", Ficheiro)
        ' Building the bytes sits inside the Try as well, so a failed image save or file read ends
        ' in the same error message as a failed insert.
        Try
            '*****************************************************************
            Select Case Extension
                Case ".bmp", ".jpg", ".jpeg", ".gif", ".png", ".BMP", ".JPG", ".JPEG", ".GIF", ".PNG"
                    ' Saving with RawFormat keeps the image's original encoding, so a JPEG is
                    ' stored as JPEG and not re-encoded in another format.
                    Me.PictureBox1.BackgroundImage.Save(MS, Me.PictureBox1.BackgroundImage.RawFormat)
                    Dim arrImage() As Byte = MS.ToArray()
                    MS.Close()
                    ' The image branch gives the parameter an explicit Image type; the other
                    ' branch lets the type be inferred from the byte array.
                    cmd.Parameters.Add(New SqlClient.SqlParameter("@Imagem", SqlDbType.Image)).Value = arrImage
                Case Else
                    Dim theData As Byte() = ReadFile(TextBox1.Text)
                    cmd.Parameters.Add(New SqlClient.SqlParameter("@Imagem", theData))
            End Select
            '*****************************************************************
            cmd.Parameters.Add(New SqlClient.SqlParameter("@FileType", Extension))
            cn.Open()
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            Erro = True
            BrirobexComponents.MessageBox.Show("Erro ao gravar o ficheiro anexo!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Finally
            ' The Finally runs on both paths: Close on a connection that never opened does not
            ' fail, and the success message and close happen only when Erro stayed False.
            cn.Close()
            MS.Dispose()
            If Erro = False Then
                BrirobexComponents.MessageBox.Show("Ficheiro anexo gravado com sucesso!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.DialogResult = Windows.Forms.DialogResult.OK
                Me.Close()
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Writes the stored bytes of row iFileId to a file and asks the shell to open it with its
    ''' associated program. ExecuteScalar returns Nothing when no row matches, and then nothing is
    ''' written; a NULL Imagem fails the cast and ends in the error message.
    ''' </summary>
    Private Sub downLoadFile(ByVal iFileId As Long, ByVal sFileName As String, ByVal sFileExtension As String)
        Try
            Dim sSql As String
            Dim sConString As String = My.Settings.BrirobexConnectionString
            Using conn As New SqlClient.SqlConnection(sConString)
            conn.Open()
            sSql = "Select Imagem from IMAGENS_RECEBIMENTOS WHERE Id=" & iFileId

            Dim cmd As New SqlClient.SqlCommand(sSql, conn)
            Dim myData As Byte() = DirectCast(cmd.ExecuteScalar(), Byte())

            If myData IsNot Nothing Then

                ' Path.GetFileName drops any folder in the stored name, so the file is written
                ' under the process's current directory, and FileMode.Create overwrites a file
                ' already there with that name.
                Dim sLocalName As String = Path.GetFileName(sFileName)

                Using fs As New FileStream(sLocalName, FileMode.Create, FileAccess.Write)
                    fs.Write(myData, 0, myData.Length)
                    fs.Flush()
                    fs.Close()
                End Using

                ' The shell call comes after the Using block has closed the file, so the program
                ' that opens it sees the complete contents.
                ShellEx(Me.Handle, "Open", _
                     sLocalName, "", "", 10)
            End If
            conn.Close()
            End Using
        Catch ex As Exception
            BrirobexComponents.MessageBox.Show("Erro ao abrir o ficheiro anexo!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub
    ''' <summary>
    ''' Loads the bytes stored under this document and file name and shows them as the preview. When
    ''' several rows share the name, only the first returned is shown; no row, NULL bytes or data
    ''' that is not an image all end in the Catch, which blanks the picture and warns.
    ''' </summary>
    Private Sub Get_Imagens_Doc(ByVal img As String)
        Try
            Dim strSql As String
            Dim MyConnection As SqlClient.SqlConnection
            Dim MyDataAdapter As SqlClient.SqlDataAdapter
            Dim MyDataSet As System.Data.DataSet
            strSql = My.Settings.BrirobexConnectionString

            MyConnection = New SqlClient.SqlConnection(strSql)
            strSql = "SELECT IMAGEM FROM IMAGENS_RECEBIMENTOS WHERE Id_Documento = @Documento AND FICHEIRO = @Ficheiro"
            MyDataAdapter = New SqlClient.SqlDataAdapter(New SqlClient.SqlCommand(strSql, MyConnection))
            MyDataAdapter.SelectCommand.Parameters.AddWithValue("@Documento", Documento)
            MyDataAdapter.SelectCommand.Parameters.AddWithValue("@Ficheiro", img)

            MyDataSet = New System.Data.DataSet()
            MyDataAdapter.Fill(MyDataSet)

            Dim data As Byte() = DirectCast(MyDataSet.Tables(0).Rows(0).Item(0), Byte())
            Dim ms As New MemoryStream(data)
            ' The MemoryStream is left open because the Bitmap reads from it for as long as the
            ' Bitmap is in use.
            Dim bmp As New Bitmap(ms)
            ' The new image is set before the previous one is disposed, so the PictureBox never
            ' points at a disposed image.
            Dim oldImg As Image = PictureBox1.BackgroundImage
            PictureBox1.BackgroundImage = bmp
            If oldImg IsNot Nothing Then oldImg.Dispose()

            Dim cmd1 As SqlClient.SqlCommand
            cmd1 = New SqlClient.SqlCommand(strSql, MyConnection)

            MyDataAdapter.Dispose()
            MyDataSet.Dispose()
            cmd1.Dispose()

            ' Resets the zoom; the fixed 600 by 545 size is set after the slider so that any
            ' resize Slider1_ValueChanged makes in response is overwritten.
            Slider1.Value = 0
            PictureBox1.Width = 600
            PictureBox1.Height = 545
        Catch
            PictureBox1.BackgroundImage = Nothing
            PictureBox1.Refresh()
            BrirobexComponents.MessageBox.Show("Erro ao carregar a imagem!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try

    End Sub

    ''' <summary>
    ''' Zoom in multiplies both sides by 1 + new value/10, and zoom out divides by 1 + old value/10,
    ''' with CInt rounding. One step up and back restores the size: 600 becomes 660 going from 0 to
    ''' 1, and 660 / 1.1 = 600 going from 1 back to 0.
    ''' </summary>
    Private Sub Slider1_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Slider1.ValueChanged
        If Slider1.Value > OldValue Then
            PictureBox1.Width = CInt(PictureBox1.Width + (PictureBox1.Width * (Slider1.Value / 10)))
            PictureBox1.Height = CInt(PictureBox1.Height + (PictureBox1.Height * (Slider1.Value / 10)))
            OldValue = Slider1.Value
        ElseIf Slider1.Value < OldValue Then
            PictureBox1.Width = CInt(PictureBox1.Width / (1 + (OldValue / 10)))
            PictureBox1.Height = CInt(PictureBox1.Height / (1 + (OldValue / 10)))
            OldValue = Slider1.Value
        End If
    End Sub

    ''' <summary>
    ''' Deletes the selected attachment on the active tab after a confirmation. On the image tab it
    ''' removes every row of this document with that file name; on the files tab it removes one row
    ''' by its hidden id. More than one selected row is refused, and with none selected the current
    ''' row is used.
    ''' </summary>
    Private Sub ToolStripButton2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        Dim strSql As String = String.Empty
        Dim strMsg As String = String.Empty
        Dim strValor As String = String.Empty
        Dim fa As Integer = 0
        If Me.SuperTabControl1.SelectedTabIndex = 0 Then
            If Me.DataGridView1.RowCount > 0 Then
                For r As Integer = 0 To Me.DataGridView1.RowCount - 1
                    If Me.DataGridView1.Rows(r).Selected Then
                        fa = fa + 1
                    End If
                Next
                If fa > 1 Then
                    BrirobexComponents.MessageBox.Show("Seleccione apenas uma imagem para apagar!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                End If
                strMsg = ("Deseja apagar a imagem seleccionada?")
                strSql = "DELETE FROM IMAGENS_RECEBIMENTOS WHERE ID_DOCUMENTO = @Documento AND FICHEIRO = @Valor"
                strValor = Me.DataGridView1.CurrentRow.Cells(0).Value.ToString
            Else
                Exit Sub
            End If

        Else
            If Me.DataGridView2.RowCount > 0 Then
                For r As Integer = 0 To Me.DataGridView2.RowCount - 1
                    If Me.DataGridView2.Rows(r).Selected Then
                        fa = fa + 1
                    End If
                Next
                If fa > 1 Then
                    BrirobexComponents.MessageBox.Show("Seleccione apenas um ficheiro para apagar!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                End If
                strMsg = ("Deseja apagar o ficheiro seleccionado?")
                strSql = "DELETE FROM IMAGENS_RECEBIMENTOS WHERE ID = @Valor"
                strValor = Me.DataGridView2.CurrentRow.Cells("id").Value.ToString
            Else
                Exit Sub
            End If
        End If
        ' Anything other than No goes ahead with the delete.
        If BrirobexComponents.MessageBox.Show(strMsg, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.No Then
            Dim cn As SqlClient.SqlConnection = Nothing
            Dim erro As Boolean = False
            Dim conString As String = My.Settings.BrirobexConnectionString
            Try
                'ABRIR A BASE DE DADOS
                cn = New SqlClient.SqlConnection(conString)

                Dim cmd As New SqlClient.SqlCommand
                cmd.CommandType = CommandType.Text
                cmd.CommandText = strSql
                ' Gives an empty string when Documento is Nothing, so the parameter always has a
                ' value; the by-id statement does not use it.
                cmd.Parameters.AddWithValue("@Documento", If(Documento, String.Empty))
                cmd.Parameters.AddWithValue("@Valor", strValor)
                cmd.Connection = cn
                cn.Open()
                cmd.ExecuteNonQuery()
            Catch ex As Exception
                BrirobexComponents.MessageBox.Show("Erro ao apagar o ficheiro anexado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                erro = True
            Finally
                cn.Close()
            End Try
            ' After a delete, only the grid of the active tab is reloaded; an empty image list
            ' shows the blank resource instead of a stale picture.
            If erro = False Then
                If Me.SuperTabControl1.SelectedTabIndex = 0 Then
                    Fill_Nomes_Imagens()
                    If Me.DataGridView1.RowCount = 0 Then
                        PictureBox1.BackgroundImage = My.Resources.FBranco
                    Else
                        Get_Imagens_Doc(Me.DataGridView1.Rows(0).Cells(0).Value.ToString)
                    End If
                Else
                    GetFilesFromDatabase()
                End If
            End If

        End If
    End Sub

    ''' <summary>
    ''' Clicking any cell shows the image named in the current row.
    ''' </summary>
    Private Sub DataGridView1_CellClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellClick
        Get_Imagens_Doc(DataGridView1.CurrentRow.Cells(0).Value.ToString)
    End Sub

    Private Sub DataGridView1_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick
        Get_Imagens_Doc(DataGridView1.CurrentRow.Cells(0).Value.ToString)
    End Sub

    ''' <summary>
    ''' Previews a report of the selected images. The names are joined into an SQL list with each
    ''' quote doubled, e.g. a.jpg and O'Neil.png become 'a.jpg','O''Neil.png'; with no row selected
    ''' nothing happens.
    ''' </summary>
    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        Dim StrSql As String = ""
        Dim rpt As FastReport.Report
        For r As Integer = 0 To Me.DataGridView1.RowCount - 1
            If Me.DataGridView1.Rows(r).Selected Then
                If StrSql = "" Then
                    StrSql = StrSql & ("'" & Me.DataGridView1.Rows(r).Cells(0).Value.ToString.Replace("'", "''") & "'")
                Else
                    StrSql = StrSql & ("," & "'" & Me.DataGridView1.Rows(r).Cells(0).Value.ToString.Replace("'", "''") & "'")
                End If
            End If
        Next
        If StrSql = "" Then Exit Sub
        rpt = New FastReport.Report()
        Try
            ' The template is loaded from the folder in the Reports setting, and every connection
            ' in it is pointed at the application's database. A load failure is reported as a
            ' missing report file.
            rpt.Load(My.Settings.Reports.ToString() & "\ImagemDocumento.frx")
            For c As Integer = 0 To rpt.Dictionary.Connections.Count - 1
                rpt.Dictionary.Connections(c).ConnectionString = My.Settings.BrirobexConnectionString
            Next
        Catch
            BrirobexComponents.MessageBox.Show("Ficheiro de relatório não encontrado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            rpt.Dispose()
            Exit Sub
        End Try
        ' Replaces the report data source's query so it covers only this document and the selected
        ' names.
        CType(rpt.GetDataSource("ADOQuery1"), FastReport.Data.TableDataSource).SelectCommand = "SELECT * FROM IMAGENS_RECEBIMENTOS WHERE ID_DOCUMENTO = " & Documento & " AND FICHEIRO IN (" & StrSql & ")"
        Config.PreviewSettings.Buttons = PreviewButtons.All
        rpt.Show()
        rpt.Dispose()
    End Sub

    ''' <summary>
    ''' Handles the "Visualizar" button column of DataGridView2; ColumnIndex above -1 excludes the
    ''' row header, and only the listed document types are opened, while any other FileType is
    ''' ignored.
    ''' </summary>
    Private Sub dbGridView_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView2.CellContentClick
        Try
            If e.ColumnIndex > -1 Then
                If sender.Columns(e.ColumnIndex).Name = "ViewFile" Then
                    Select Case DataGridView2.Rows(e.RowIndex).Cells("FileType").Value
                        Case ".pdf", ".txt", ".doc", ".xls", ".xlsx", ".docx", ".PDF", ".TXT", ".DOC", ".XLS", ".XLSX", ".DOCX"
                            Me.downLoadFile(DataGridView2.Rows(e.RowIndex).Cells("id").Value, DataGridView2.Rows(e.RowIndex).Cells("Ficheiro").Value, _
                            DataGridView2.Rows(e.RowIndex).Cells("FileType").Value)
                    End Select

                End If
            End If
        Catch ex As Exception
            BrirobexComponents.MessageBox.Show("Erro ao abrir o ficheiro anexo!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try

    End Sub

    ''' <summary>
    ''' Binds DataGridView2 to this document's non-image rows and appends the "Visualizar" button
    ''' column. It runs again after each delete, so the Contains check stops a second button column
    ''' from being added. id and FileType are hidden but stay in the grid because the delete and
    ''' view handlers read them by name.
    ''' </summary>
    Private Sub GetFilesFromDatabase()
        Try
            Dim strSql As String
            Dim MyConnection As SqlClient.SqlConnection
            Dim MyDataAdapter As SqlClient.SqlDataAdapter
            Dim MyDataSet As DataSet
            strSql = My.Settings.BrirobexConnectionString
            MyConnection = New SqlClient.SqlConnection(strSql)
            MyDataAdapter = New SqlClient.SqlDataAdapter("Select id,Ficheiro,FileType from IMAGENS_RECEBIMENTOS where filetype in ('.pdf','.txt','.doc','.xls','.xlsx','.docx') and id_documento = @Documento", MyConnection)
            MyDataAdapter.SelectCommand.Parameters.AddWithValue("@Documento", Documento)
            MyDataSet = New DataSet
            MyDataAdapter.Fill(MyDataSet, "IMAGENS_RECEBIMENTOS")
            Me.DataGridView2.DataSource = MyDataSet.Tables("IMAGENS_RECEBIMENTOS")
            Dim bc As New DataGridViewButtonColumn()
            bc.HeaderText = ""
            bc.UseColumnTextForButtonValue = True
            bc.Text = "Visualizar"
            bc.Name = "ViewFile"
            bc.ToolTipText = "Visualizar"
            bc.AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCellsExceptHeader
            bc.FlatStyle = FlatStyle.System
            bc.DefaultCellStyle.BackColor = Color.Gray
            bc.DefaultCellStyle.ForeColor = Color.White
            If Not Me.DataGridView2.Columns.Contains("ViewFile") Then
                Me.DataGridView2.Columns.Add(bc)
            End If
            Me.DataGridView2.Columns("id").Visible = False
            Me.DataGridView2.Columns("FileType").Visible = False
            Me.DataGridView2.Columns("Ficheiro").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        Catch ex As Exception
            BrirobexComponents.MessageBox.Show("Erro ao gravar o ficheiro anexo!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub

    ''' <summary>
    ''' The image tab enables printing and the slider and reselects the first image; the files tab
    ''' disables both, because ToolStripButton1_Click only reads DataGridView1, and shows the
    ''' generic icon.
    ''' </summary>
    Private Sub SuperTabControl1_SelectedTabChanged(ByVal sender As System.Object, ByVal e As DevComponents.DotNetBar.SuperTabStripSelectedTabChangedEventArgs) Handles SuperTabControl1.SelectedTabChanged
        If Me.SuperTabControl1.SelectedTabIndex = 0 Then
            Me.ToolStripButton1.Enabled = True
            PictureBox1.BackgroundImage = My.Resources.FBranco
            PictureBox1.BackgroundImageLayout = ImageLayout.Zoom
            Me.DataGridView1.ClearSelection()
            If Me.DataGridView1.RowCount > 0 Then
                Me.DataGridView1.Rows(0).Selected = True
                Get_Imagens_Doc(Me.DataGridView1.Rows(0).Cells(0).Value.ToString)
            End If
            Me.Slider1.Visible = True
        Else
            Me.ToolStripButton1.Enabled = False
            Me.Slider1.Visible = False
            PictureBox1.BackgroundImageLayout = ImageLayout.Zoom
            PictureBox1.BackgroundImage = My.Resources.myfiles
        End If
    End Sub
End Class
