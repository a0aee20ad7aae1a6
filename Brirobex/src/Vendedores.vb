' Maintains the FUNCIONARIOS table through a grid that swaps with a tabbed detail editor:
' double-clicking a row or adding one hides the grid and shows TabControl1, and saving or
' cancelling swaps them back and resets the toolbar buttons. The first character of
' Principal.User_Level sets what is allowed, and level 3 gets a read-only view; several handlers
' disable save, add and delete again for it after any action that could have re-enabled them. The
' photo stays outside the data binding. The save handler runs the table adapter update first, then
' GravarFotos writes the picture box image with its own UPDATE, and MostraFoto reads it back by
' the code in CodigoTextBox. The search menu items refill the table with filtered queries and fall
' back to the full list when nothing matches, and ToolStripButton3 builds a SELECT from the
' selected grid rows to feed a FastReport report.
Imports System.Data.SqlClient

Public Class Vendedores
    ''' <summary>
    ''' Set only by ToolStripButton3_Click, which hands it to the report's ADOQuery1 data source as
    ''' its select command.
    ''' </summary>
    Dim strSQL As String
    ''' <summary>
    ''' Read again from Funcoes_Partilhadas on every save, so a settings change counts from the next
    ''' save without reopening the form.
    ''' </summary>
    Dim ExportaContab As Boolean
    ''' <summary>
    ''' Holds the accounting target name; the value "ERRO" is treated as "no usable target" and
    ''' skips the export branch.
    ''' </summary>
    Dim PContab As String = String.Empty

    ''' <summary>
    ''' Save runs in a fixed order: stamp the audit text, validate, run the accounting branch,
    ''' commit the binding, update the table, then write the photo and restore the grid view.
    ''' </summary>
    Private Sub FUNCIONARIOSBindingNavigatorSaveItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FUNCIONARIOSBindingNavigatorSaveItem.Click
        ExportaContab = Funcoes_Partilhadas.GetExportaContabilidade()
        PContab = Funcoes_Partilhadas.GetContabilidade()

        ' Only the minute is zero-padded. Minute 5 of hour 9 becomes "05", giving "9:05", while
        ' the hour, day and month keep their natural width.
        Dim min As String = Date.Now.Minute.ToString
        If min.Length = 1 Then
            min = "0" + min
        End If
        ' Mod_By was set to the current user when the editor was opened (double-click or add new),
        ' so the stamp names whoever is saving.
        Criado_porTextBox.Text = Mod_By.Text + " a " + Date.Now.Date.Day.ToString() + "/" + Date.Now.Date.Month.ToString() + "/" + Date.Now.Date.Year.ToString() + " às " + Date.Now.Hour.ToString() + ":" + min

        ' Validate runs validation for the focused control, so a value still being typed reaches
        ' its binding before EndEdit below commits the row.
        Me.Validate()

        ' Both conditions must hold: export switched on and a target name that is not the "ERRO"
        ' marker; otherwise the row is saved with no accounting step.
        If ExportaContab = True And PContab <> "ERRO" Then
            Select Case PContab
                Case "Inforap"
                    Dim NomeFunc As String = NomeTextBox.Text
                    ' Names longer than 20 characters are cut to their first 20, so a 26-character
                    ' name keeps characters 0 to 19. The text in NomeTextBox itself is not
                    ' changed.
                    If NomeFunc.Length > 20 Then
                        NomeFunc = NomeFunc.Substring(0, 20)
                    End If

                Case "Infologia"
            End Select
        End If

        ' EndEdit must come before Update. Without it, the row being edited is still pending in
        ' the binding source and the adapter would not see its changes.
        Me.FUNCIONARIOSBindingSource.EndEdit()
        Me.FUNCIONARIOSTableAdapter.Update(Me.BrirobexDataSet.FUNCIONARIOS)
        ' The photo is written after the table adapter update, once the row exists.
        GravarFotos()
        ' Returns to the grid with the same button states the cancel handler sets for levels 1 and
        ' 2: save and cancel off, add, delete, search and refresh on.
        TabControl1.Visible = False
        FUNCIONARIOSDataGridView1.Visible = True
        FUNCIONARIOSBindingNavigatorSaveItem.Enabled = False
        BindingNavigatorAddNewItem.Enabled = True
        BindingNavigatorDeleteItem.Enabled = True
        ToolStripDropDownButton1.Enabled = True
        ToolStripButton1.Enabled = True
        ToolStripButton2.Enabled = False
        FUNCIONARIOSDataGridView1.Focus()
    End Sub

    Private Sub btnChangeFoto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChangeFoto.Click

        With Me.OpenFileDialog1
            .InitialDirectory = "C:\"
            ' "All files" is listed first and preselected, so the dialog does not limit the choice
            ' to JPEG files.
            .Filter = "Todos os ficheiros|*.*|JPEGs|*.jpg"
            .FilterIndex = 1

            ' Call ShowDialog and test if user clicked OK in the dialog box
            If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then

                ' Assign image to PictureBox control
                With Me.FotoPictureBox
                    '-Passar ficheiro para o picture box
                    Dim oldImage As System.Drawing.Image = .Image
                    ' The file is read fully into memory and the image is built from that stream,
                    ' so the image does not hold the file on disk open.
                    .Image = System.Drawing.Image.FromStream(New System.IO.MemoryStream(System.IO.File.ReadAllBytes(OpenFileDialog1.FileName)))
                    ' The previous image is disposed only after the new one is in place, so the
                    ' picture box never paints a disposed image.
                    If oldImage IsNot Nothing Then oldImage.Dispose()
                    ' Zoom scales the photo to fit the box while keeping its aspect ratio,
                    ' whatever the size of the chosen file.
                    .SizeMode = PictureBoxSizeMode.Zoom
                End With
            End If
        End With
    End Sub
    ''' <summary>
    ''' Writes the photo with its own UPDATE on the row whose Codigo is in CodigoTextBox, apart from
    ''' the table adapter update. Errors are shown to the user, and the connection is always closed in
    ''' Finally.
    ''' </summary>
    Private Sub GravarFotos()
        Dim mstream As New System.IO.MemoryStream()
        Dim ConStr As String = My.Settings.BrirobexConnectionString
        Dim con As New SqlConnection(ConStr)
        Dim sqlcmd As New SqlCommand("UPDATE FUNCIONARIOS SET Foto=@Foto WHERE CODIGO = @Codigo", con)
        ' The code is sent as the text from CodigoTextBox. A new row therefore needs its code
        ' filled in by the time the table adapter update has run.
        sqlcmd.Parameters.AddWithValue("@Codigo", CodigoTextBox.Text)
        Dim arrImage() As Byte

        ' Exit Try jumps to Finally, so the connection and stream are still closed when there is
        ' no image to write.
        Try
            ' With no image in the picture box, no UPDATE is sent. RawFormat keeps the image's own
            ' encoding.
            If FotoPictureBox.Image Is Nothing Then Exit Try
            FotoPictureBox.Image.Save(mstream, FotoPictureBox.Image.RawFormat)
            arrImage = mstream.ToArray()
            mstream.Close()
            ' A new command is built on each call, so @Foto is added exactly once; the bytes go as
            ' a binary Image parameter.
            sqlcmd.Parameters.Add(New SqlParameter("@Foto", SqlDbType.Image)).Value = arrImage
            con.Open()
            sqlcmd.ExecuteNonQuery()
        Catch ex As Exception
            ' A failed write only shows its message. The form has already been switched back to
            ' the grid and the table row has already been saved.
            BrirobexComponents.MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            ' Closing a connection that never opened (the no-image path, or a failure before Open)
            ' does nothing, so Finally can always call Close.
            con.Close()
            mstream.Dispose()
        End Try
        ' Reloads the photo from the database, so the box shows what was actually stored.
        ' MostraFoto catches its own errors, and this outer catch drops anything else.
        Try
            MostraFoto(CodigoTextBox.Text)
        Catch
        End Try
    End Sub

    Private Sub Funcionarios_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Log line format: "user : short date - long time @ form title - FECHAR", written through
        ' Funcoes_Partilhadas.Escreve_Log.
        Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - FECHAR")
        Principal.Refresh()
    End Sub

    Private Sub Funcionarios_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' The Select compares a one-character string with the Integer cases 1, 2 and 3, which
        ' Visual Basic converts, so "1" matches Case 1. Empty User_Level text makes Substring
        ' throw.
        Select Case Principal.User_Level.Text.Substring(0, 1)
            ' For levels 1 and 2, F2 clicks the add button, which runs the same path as a mouse
            ' click, including BindingNavigatorAddNewItem_Click below; level 3 gets no shortcut.
            Case 1
                If (e.KeyCode = Keys.F2) Then
                    'guardado teclas rapidas
                    BindingNavigatorAddNewItem.PerformClick()
                    Exit Sub
                End If

            Case 2
                If (e.KeyCode = Keys.F2) Then
                    'guardado teclas rapidas
                    BindingNavigatorAddNewItem.PerformClick()
                    Exit Sub
                End If

            Case 3
        End Select
    End Sub

    Private Sub Funcionarios_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        WindowState = FormWindowState.Normal
        Principal.Refresh()

        ' The department and customer-group tables are filled first; they feed the picker grids
        ' opened by Button2 and Button3.
        Me.GRUPOS_CLIENTESTableAdapter.Fill(Me.BrirobexDataSet.GRUPOS_CLIENTES)
        Me.DEPARTAMENTOSTableAdapter.Fill(Me.BrirobexDataSet.DEPARTAMENTOS)
        Me.FUNCIONARIOSTableAdapter.Fill(Me.BrirobexDataSet.FUNCIONARIOS)
        FUNCIONARIOSDataGridView1.Focus()

        ' Read-only users start with save, add and delete disabled; later handlers disable them
        ' again for the same level.
        If Principal.User_Level.Text.Substring(0, 1) = "3" Then
            FUNCIONARIOSBindingNavigatorSaveItem.Enabled = False
            BindingNavigatorAddNewItem.Enabled = False
            BindingNavigatorDeleteItem.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Levels 1 and 2 open the row for editing and record the current user in Mod_By. Level 3 opens
    ''' it with save off and the eight group boxes disabled, leaving only cancel to go back.
    ''' </summary>
    Private Sub FUNCIONARIOSDataGridView1_CellDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles FUNCIONARIOSDataGridView1.CellDoubleClick
        Select Case Principal.User_Level.Text.Substring(0, 1)
            Case 1
                TabControl1.Visible = True
                FUNCIONARIOSDataGridView1.Visible = False
                Mod_By.Text = Principal.lblUser.Text()
                NomeTextBox.Focus()
                FUNCIONARIOSBindingNavigatorSaveItem.Enabled = True
                BindingNavigatorDeleteItem.Enabled = False
                ToolStripDropDownButton1.Enabled = False
                ToolStripButton1.Enabled = False
                ToolStripButton2.Enabled = True
                BindingNavigatorAddNewItem.Enabled = False

            Case 2
                TabControl1.Visible = True
                FUNCIONARIOSDataGridView1.Visible = False
                Mod_By.Text = Principal.lblUser.Text()
                NomeTextBox.Focus()
                FUNCIONARIOSBindingNavigatorSaveItem.Enabled = True
                BindingNavigatorDeleteItem.Enabled = False
                ToolStripDropDownButton1.Enabled = False
                ToolStripButton1.Enabled = False
                ToolStripButton2.Enabled = True
                BindingNavigatorAddNewItem.Enabled = False

            Case 3
                TabControl1.Visible = True
                FUNCIONARIOSDataGridView1.Visible = False
                ' Cancel (ToolStripButton2) is the only editing button left enabled for level 3,
                ' and its handler restores the grid for that level.
                FUNCIONARIOSBindingNavigatorSaveItem.Enabled = False
                BindingNavigatorAddNewItem.Enabled = False
                BindingNavigatorDeleteItem.Enabled = False
                ToolStripDropDownButton1.Enabled = False
                ToolStripButton1.Enabled = False
                ToolStripButton2.Enabled = True

                GroupBox1.Enabled = False
                GroupBox2.Enabled = False
                GroupBox3.Enabled = False
                GroupBox4.Enabled = False
                GroupBox5.Enabled = False
                GroupBox6.Enabled = False
                GroupBox7.Enabled = False
                GroupBox8.Enabled = False
                Me.Focus()
        End Select

        Try
            ' Loads the photo of the row just opened, whichever level opened it; any failure is
            ' ignored here.
            MostraFoto(CodigoTextBox.Text)
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Reads one photo by code. Fill opens and closes the connection by itself, and the first
    ''' column of the first row is cast to a byte array and decoded as a bitmap.
    ''' </summary>
    Private Sub MostraFoto(ByVal CodFunc As String)
        Dim ConStr As String
        Dim Query As String
        Try
            ConStr = My.Settings.BrirobexConnectionString
            Dim con As New SqlConnection(ConStr)
            Query = "select Foto from Funcionarios where codigo = @Codigo"
            Dim sqlcmd As New SqlCommand(Query, con)
            sqlcmd.Parameters.AddWithValue("@Codigo", CodFunc)
            Dim sdr As New SqlDataAdapter(sqlcmd)
            Dim dsPhs As New DataSet
            sdr.Fill(dsPhs)
            ' No matching row (Rows(0) fails), a NULL Foto (the cast fails) and bytes that are not
            ' an image all end in the Catch, which blanks the picture box.
            Dim ImageDta As Byte() = DirectCast(dsPhs.Tables(0).Rows(0)(0), Byte())
            ' The stream is left open on purpose: a Bitmap built from a stream needs that stream
            ' for as long as the bitmap is used.
            Dim mstream As New System.IO.MemoryStream(ImageDta)
            Dim bm1 As New System.Drawing.Bitmap(mstream)
            FotoPictureBox.Image = bm1
            sqlcmd.Dispose()
            dsPhs.Dispose()
            sdr.Dispose()
        Catch
            FotoPictureBox.Image = Nothing
            FotoPictureBox.Refresh()
        End Try
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Opens the department picker; a double-click in it (below) fills the field and hides it
        ' again.
        DEPARTAMENTOSDataGridView.Visible = True
    End Sub

    Private Sub DEPARTAMENTOSDataGridView_CellClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DEPARTAMENTOSDataGridView.CellClick
        ' Clicking inside the department grid disables save, add and delete again for read-only
        ' users, in case another path enabled them.
        If Principal.User_Level.Text.Substring(0, 1) = "3" Then
            FUNCIONARIOSBindingNavigatorSaveItem.Enabled = False
            BindingNavigatorAddNewItem.Enabled = False
            BindingNavigatorDeleteItem.Enabled = False
        End If
    End Sub

    Private Sub DEPARTAMENTOSDataGridView_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DEPARTAMENTOSDataGridView.CellContentClick
        If Principal.User_Level.Text.Substring(0, 1) = "3" Then
            FUNCIONARIOSBindingNavigatorSaveItem.Enabled = False
            BindingNavigatorAddNewItem.Enabled = False
            BindingNavigatorDeleteItem.Enabled = False
        End If
    End Sub

    Private Sub DEPARTAMENTOSDataGridView_CellDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DEPARTAMENTOSDataGridView.CellDoubleClick
        ' The first cell of the chosen row becomes the department value. VendedorCheckBox follows
        ' it: "VEN" ticks the box, and any other value, such as "ADM", clears it.
        DepartamentoTextBox.Text = DEPARTAMENTOSDataGridView.CurrentRow.Cells(0).Value
        DEPARTAMENTOSDataGridView.Visible = False
        If DEPARTAMENTOSDataGridView.CurrentRow.Cells(0).Value = "VEN" Then
            VendedorCheckBox.Checked = True
        Else
            VendedorCheckBox.Checked = False
        End If
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' Opens the customer-group picker; its double-click below copies the chosen value and
        ' hides it.
        GRUPOS_CLIENTESDataGridView.Visible = True
    End Sub

    Private Sub GRUPOS_CLIENTESDataGridView_CellDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles GRUPOS_CLIENTESDataGridView.CellDoubleClick
        ' The first cell of the chosen row becomes the group value, with no further checks.
        Grupo_ClientesTextBox.Text = GRUPOS_CLIENTESDataGridView.CurrentRow.Cells(0).Value
        GRUPOS_CLIENTESDataGridView.Visible = False
    End Sub

    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        ' Every level discards pending edits on the current row and returns to the grid. They
        ' differ only in add and delete, which level 3 keeps disabled while search and refresh are
        ' enabled again.
        Select Case Principal.User_Level.Text.Substring(0, 1)
            Case 1
                'cancelar edicao e regressar ao datagrid
                Me.FUNCIONARIOSBindingSource.CancelEdit()
                TabControl1.Visible = False
                FUNCIONARIOSDataGridView1.Visible = True
                FUNCIONARIOSBindingNavigatorSaveItem.Enabled = False
                BindingNavigatorDeleteItem.Enabled = True
                ToolStripDropDownButton1.Enabled = True
                ToolStripButton1.Enabled = True
                ToolStripButton2.Enabled = False
                BindingNavigatorAddNewItem.Enabled = True
                FUNCIONARIOSDataGridView1.Focus()

            Case 2
                'cancelar edicao e regressar ao datagrid
                Me.FUNCIONARIOSBindingSource.CancelEdit()
                TabControl1.Visible = False
                FUNCIONARIOSDataGridView1.Visible = True
                FUNCIONARIOSBindingNavigatorSaveItem.Enabled = False
                BindingNavigatorDeleteItem.Enabled = True
                ToolStripDropDownButton1.Enabled = True
                ToolStripButton1.Enabled = True
                ToolStripButton2.Enabled = False
                BindingNavigatorAddNewItem.Enabled = True
                FUNCIONARIOSDataGridView1.Focus()

            Case 3
                'cancelar edicao e regressar ao datagrid
                Me.FUNCIONARIOSBindingSource.CancelEdit()
                TabControl1.Visible = False
                FUNCIONARIOSDataGridView1.Visible = True
                FUNCIONARIOSBindingNavigatorSaveItem.Enabled = False
                ' Add stays disabled for level 3 on both of these lines; delete is kept off too.
                BindingNavigatorAddNewItem.Enabled = False
                BindingNavigatorDeleteItem.Enabled = False
                ToolStripDropDownButton1.Enabled = True
                ToolStripButton1.Enabled = True
                ToolStripButton2.Enabled = False
                BindingNavigatorAddNewItem.Enabled = False
                FUNCIONARIOSDataGridView1.Focus()
        End Select
    End Sub

    Private Sub CódigoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CódigoToolStripMenuItem.Click
        Dim intRow As Integer
        Dim CodFunc As Integer
        Dim Resposta As String = ""
        ' The prompt language comes from My.Settings.idioma. A value other than the four listed
        ' leaves Resposta empty, so the search below is skipped.
        Select Case My.Settings.idioma
            Case "de-DE"
                Resposta = InputBox("Introduza o código do funcionário a localizar : ", "Brirobex")
            Case "fr-FR"
                Resposta = InputBox("Introduire le code de l’employé à chercher : ", "Brirobex")
            Case "en-EN"
                Resposta = InputBox("Please enter the employee code : ", "Brirobex")
            Case "pt-PT"
                Resposta = InputBox("Introduza o código do funcionário a pesquisar : ", "Brirobex")
        End Select

        ' An empty answer (also what a cancelled InputBox returns) or a single space does nothing;
        ' the table keeps its current rows.
        If Resposta = "" Or Resposta = " " Then
        Else
            Try
                ' Non-numeric text such as "abc" makes CInt throw. The Catch shows the message,
                ' intRow stays 0, and the table is left as it was.
                CodFunc = CInt(Resposta)
                FUNCIONARIOSTableAdapter.FillByCodigo(BrirobexDataSet.FUNCIONARIOS, CodFunc)
                ' The result is judged by the grid's row count after the filtered fill, not by the
                ' DataTable's count.
                intRow = FUNCIONARIOSDataGridView1.RowCount
                If intRow < 1 Then
                    Select Case My.Settings.idioma
                        Case "de-DE"
                            BrirobexComponents.MessageBox.Show("O funcionário com o código " & CodFunc & " nao existe na base de dados.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Case "fr-FR"
                            BrirobexComponents.MessageBox.Show("L'employé avec le code " & CodFunc & " n’existe pas dans la base de données.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Case "en-EN"
                            BrirobexComponents.MessageBox.Show("The emplyee with the code " & CodFunc & " doesn't exist in the database.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Case "pt-PT"
                            BrirobexComponents.MessageBox.Show("O funcionário com o código " & CodFunc & " nao existe na base de dados.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End Select
                    ' When nothing matches, the full list is loaded back, so the grid is never
                    ' left empty after a failed search.
                    FUNCIONARIOSTableAdapter.Fill(BrirobexDataSet.FUNCIONARIOS)
                    If Principal.User_Level.Text.Substring(0, 1) = "3" Then
                        FUNCIONARIOSBindingNavigatorSaveItem.Enabled = False
                        BindingNavigatorAddNewItem.Enabled = False
                        BindingNavigatorDeleteItem.Enabled = False
                    End If
                    Exit Sub
                End If
            Catch ex As Exception
                BrirobexComponents.MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End Try
            ' Reached after a successful search or after an exception. intRow is 0 after an
            ' exception, so the level-3 lock is applied again only after a real match.
            If intRow >= 1 Then
                If Principal.User_Level.Text.Substring(0, 1) = "3" Then
                    FUNCIONARIOSBindingNavigatorSaveItem.Enabled = False
                    BindingNavigatorAddNewItem.Enabled = False
                    BindingNavigatorDeleteItem.Enabled = False
                End If
            End If
        End If
    End Sub

    Private Sub NomeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NomeToolStripMenuItem.Click
        Dim intRow As Integer
        Dim Result As String = ""
        Select Case My.Settings.idioma
            Case "de-DE"
                Result = InputBox("Introduza o nome do funcionário a localizar :", "Brirobex")
            Case "fr-FR"
                Result = InputBox("Introduire le nom de l’employé à chercher :", "Brirobex")
            Case "en-EN"
                Result = InputBox("Please enter the employee name : ", "Brirobex")
            Case "pt-PT"
                Result = InputBox("Introduza o nome do funcionário a pesquisar : ", "Brirobex")
        End Select

        If Result = "" Or Result = " " Then
        Else
            Try
                ' "%" is appended to the typed text before it is passed to FillByNome, so "Ana" is
                ' sent as "Ana%".
                FUNCIONARIOSTableAdapter.FillByNome(BrirobexDataSet.FUNCIONARIOS, Result & "%")
                intRow = FUNCIONARIOSDataGridView1.RowCount
                If intRow < 1 Then
                    Select Case My.Settings.idioma
                        Case "de-DE"
                            BrirobexComponents.MessageBox.Show("O funcionario " & Result & " nao existe na base de dados.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Case "fr-FR"
                            BrirobexComponents.MessageBox.Show("L'employé " & Result & " n’existe pas dans la base de données.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Case "en-EN"
                            BrirobexComponents.MessageBox.Show("The employee " & Result & " doesn't exist in the database.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Case "pt-PT"
                            BrirobexComponents.MessageBox.Show("O funcionario " & Result & " nao existe na base de dados.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End Select
                    ' Same fallback as the code search: report the miss, reload everything and
                    ' apply the level-3 lock again.
                    FUNCIONARIOSTableAdapter.Fill(BrirobexDataSet.FUNCIONARIOS)
                    If Principal.User_Level.Text.Substring(0, 1) = "3" Then
                        FUNCIONARIOSBindingNavigatorSaveItem.Enabled = False
                        BindingNavigatorAddNewItem.Enabled = False
                        BindingNavigatorDeleteItem.Enabled = False
                    End If
                    Exit Sub
                End If
            Catch ex As Exception
                BrirobexComponents.MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End Try
            If intRow >= 1 Then
                If Principal.User_Level.Text.Substring(0, 1) = "3" Then
                    FUNCIONARIOSBindingNavigatorSaveItem.Enabled = False
                    BindingNavigatorAddNewItem.Enabled = False
                    BindingNavigatorDeleteItem.Enabled = False
                End If
            End If
        End If
    End Sub

    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        ' Reloads the whole table, undoing any search filter, then applies the read-only lock
        ' again for level 3.
        FUNCIONARIOSTableAdapter.Fill(BrirobexDataSet.FUNCIONARIOS)
        If Principal.User_Level.Text.Substring(0, 1) = "3" Then
            FUNCIONARIOSBindingNavigatorSaveItem.Enabled = False
            BindingNavigatorAddNewItem.Enabled = False
            BindingNavigatorDeleteItem.Enabled = False
        End If
    End Sub

    Private Sub DepartamentoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DepartamentoToolStripMenuItem.Click
        Dim intRow As Integer
        Dim Result As String = ""
        Select Case My.Settings.idioma
            Case "de-DE"
                Result = InputBox("Introduza o nome departamento dos funcionários a pesquisar : ", "Brirobex")
            Case "fr-FR"
                Result = InputBox("Introduire le nom département de l’employé à chercher  : ", "Brirobex")
            Case "en-EN"
                Result = InputBox("Please enter the department name : ", "Brirobex")
            Case "pt-PT"
                Result = InputBox("Introduza o nome departamento dos funcionários a pesquisar : ", "Brirobex")
        End Select

        If Result = "" Or Result = " " Then
        Else
            Try
                ' Unlike the name search, the department text is passed exactly as typed, with no
                ' wildcard added.
                FUNCIONARIOSTableAdapter.FillByDepartamento(BrirobexDataSet.FUNCIONARIOS, Result)
                intRow = FUNCIONARIOSDataGridView1.RowCount
                If intRow < 1 Then
                    Select Case My.Settings.idioma
                        Case "de-DE"
                            BrirobexComponents.MessageBox.Show("O departamento " & Result & " não tem funcionários associados.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Case "fr-FR"
                            BrirobexComponents.MessageBox.Show("Le département " & Result & " ne possède pas d’employés associés .", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Case "en-EN"
                            BrirobexComponents.MessageBox.Show("The department " & Result & " doesn't have employees associated.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Case "pt-PT"
                            BrirobexComponents.MessageBox.Show("O departamento " & Result & " não tem funcionários associados.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End Select
                    ' An empty department result also restores the full list before leaving.
                    FUNCIONARIOSTableAdapter.Fill(BrirobexDataSet.FUNCIONARIOS)
                    If Principal.User_Level.Text.Substring(0, 1) = "3" Then
                        FUNCIONARIOSBindingNavigatorSaveItem.Enabled = False
                        BindingNavigatorAddNewItem.Enabled = False
                        BindingNavigatorDeleteItem.Enabled = False
                    End If
                    Exit Sub
                End If
            Catch ex As Exception
                BrirobexComponents.MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End Try
            If intRow >= 1 Then
                If Principal.User_Level.Text.Substring(0, 1) = "3" Then
                    FUNCIONARIOSBindingNavigatorSaveItem.Enabled = False
                    BindingNavigatorAddNewItem.Enabled = False
                    BindingNavigatorDeleteItem.Enabled = False
                End If
            End If
        End If
    End Sub

    Private Sub FUNCIONARIOSDataGridView1_DataError(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles FUNCIONARIOSDataGridView1.DataError
        ' Only an error whose message is exactly this text gets ThrowException set to False; every
        ' other grid data error keeps the event's own setting.
        If e.Exception.Message = "O índice 0 não contém um valor." Then
            e.ThrowException = False
        End If
    End Sub

    ''' <summary>
    ''' Same F2 shortcut as the form's KeyDown, so it also works while the grid has focus.
    ''' </summary>
    Private Sub FUNCIONARIOSDataGridView1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles FUNCIONARIOSDataGridView1.KeyDown
        Select Case Principal.User_Level.Text.Substring(0, 1)
            Case 1
                If (e.KeyCode = Keys.F2) Then
                    'guardado teclas rapidas
                    BindingNavigatorAddNewItem.PerformClick()
                    Exit Sub
                End If

            Case 2
                If (e.KeyCode = Keys.F2) Then
                    'guardado teclas rapidas
                    BindingNavigatorAddNewItem.PerformClick()
                    Exit Sub
                End If

            Case 3
        End Select
    End Sub

    ''' <summary>
    ''' Same F2 shortcut again, for when the binding navigator has focus.
    ''' </summary>
    Private Sub FUNCIONARIOSBindingNavigator_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles FUNCIONARIOSBindingNavigator.KeyDown
        Select Case Principal.User_Level.Text.Substring(0, 1)
            Case 1
                If (e.KeyCode = Keys.F2) Then
                    'guardado teclas rapidas
                    BindingNavigatorAddNewItem.PerformClick()
                    Exit Sub
                End If

            Case 2
                If (e.KeyCode = Keys.F2) Then
                    'guardado teclas rapidas
                    BindingNavigatorAddNewItem.PerformClick()
                    Exit Sub
                End If

            Case 3
        End Select
    End Sub

    Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click
        Dim strselected As String
        Dim i, J, q, s As Integer

        Dim report As New FastReport.Report()

        strselected = ""
        J = 0
        ' i is the grid's row count, and each loop over q looks at rows 0 to i-1 by their Selected
        ' flag.
        i = FUNCIONARIOSDataGridView1.RowCount

        For q = 0 To i - 1
            If FUNCIONARIOSDataGridView1.Rows(q).Selected Then
                J += 1
            End If
        Next q
        ' No selected rows means no report. The report object is disposed here because it was
        ' created before the check.
        If J = 0 Then
            report.Dispose()
            Exit Sub
        End If
        If J > 1 Then
            For q = 0 To i - 1
                If FUNCIONARIOSDataGridView1.Rows(q).Selected Then
                    ' Each selected code is quoted and followed by a comma. Codes 4 and 9 give
                    ' "'4','9',", and the next line removes the final comma, giving IN ('4','9').
                    strselected = strselected & "'" & FUNCIONARIOSDataGridView1.Rows(q).Cells("Codigo").Value.ToString + "',"
                End If
            Next q
            strselected = strselected.Remove(strselected.Length - 1, 1)
            strSQL = "SELECT * FROM FUNCIONARIOS WHERE CODIGO IN (" + strselected + ")"
        Else
            For q = 0 To i - 1
                If FUNCIONARIOSDataGridView1.Rows(q).Selected Then
                    ' J is 1 here, so exactly one row matches and the result is a single quoted
                    ' code, used with "=".
                    strselected = "'" & FUNCIONARIOSDataGridView1.Rows(q).Cells("Codigo").Value.ToString + "'"
                End If
            Next q
            strSQL = "SELECT * FROM FUNCIONARIOS WHERE CODIGO = " + strselected
        End If

        ' The grid is hidden while the detail editor is open, so that state prints the detail
        ' report; with the grid showing, the list report is used.
        If Not FUNCIONARIOSDataGridView1.Visible Then
            Try
                report.Load(My.Settings.Reports.ToString + "\Funcionarios_Detalhe.frx")
                ' Every connection in the loaded report gets the application's connection string,
                ' so the report reads the same database as the form.
                For s = 0 To report.Dictionary.Connections.Count - 1
                    report.Dictionary.Connections(s).ConnectionString = My.Settings.BrirobexConnectionString
                Next
            Catch
                BrirobexComponents.MessageBox.Show("Ficheiro de relatório não encontrado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End Try
            ' The report's ADOQuery1 source must be a TableDataSource. Its query is replaced by
            ' strSQL, so only the selected employees are printed.
            CType(report.GetDataSource("ADOQuery1"), FastReport.Data.TableDataSource).SelectCommand = strSQL
            FastReport.Utils.Config.PreviewSettings.Buttons = FastReport.PreviewButtons.All
            report.Show()
            report.Dispose()
        Else
            Try
                report.Load(My.Settings.Reports.ToString + "\Funcionarios_Lista.frx")
                For s = 0 To report.Dictionary.Connections.Count - 1
                    report.Dictionary.Connections(s).ConnectionString = My.Settings.BrirobexConnectionString
                Next
            Catch
                BrirobexComponents.MessageBox.Show("Ficheiro de relatório não encontrado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End Try
            CType(report.GetDataSource("ADOQuery1"), FastReport.Data.TableDataSource).SelectCommand = strSQL
            FastReport.Utils.Config.PreviewSettings.Buttons = FastReport.PreviewButtons.All
            report.Show()
            report.Dispose()
        End If
    End Sub

    Private Sub FUNCIONARIOSBindingNavigator_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles FUNCIONARIOSBindingNavigator.MouseHover
        ' Hovering over the navigator disables the three buttons again for level 3, covering any
        ' path that left them enabled.
        If Principal.User_Level.Text.Substring(0, 1) = "3" Then
            FUNCIONARIOSBindingNavigatorSaveItem.Enabled = False
            BindingNavigatorAddNewItem.Enabled = False
            BindingNavigatorDeleteItem.Enabled = False
        End If
    End Sub

    Private Sub TabPage3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabPage3.Click
        ' Clicking blank areas of the editor closes the customer-group picker. The department
        ' picker is hidden only by its own double-click.
        GRUPOS_CLIENTESDataGridView.Visible = False
    End Sub

    Private Sub GroupBox1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupBox1.Click
        GRUPOS_CLIENTESDataGridView.Visible = False
    End Sub

    Private Sub GroupBox3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupBox3.Click
        GRUPOS_CLIENTESDataGridView.Visible = False
    End Sub

    Private Sub GroupBox2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupBox2.Click
        GRUPOS_CLIENTESDataGridView.Visible = False
    End Sub

    Private Sub BindingNavigatorAddNewItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BindingNavigatorAddNewItem.Click
        ' Puts the form in editing mode: only save and cancel are enabled, so the user must finish
        ' or cancel the new row before searching or refreshing.
        FUNCIONARIOSBindingNavigatorSaveItem.Enabled = True
        BindingNavigatorAddNewItem.Enabled = False
        BindingNavigatorDeleteItem.Enabled = False
        ToolStripDropDownButton1.Enabled = False
        ToolStripButton1.Enabled = False
        ToolStripButton2.Enabled = True

        TabControl1.Visible = True
        FUNCIONARIOSDataGridView1.Visible = False
        ' A new row starts with the current user's name in both audit fields; the save handler
        ' later overwrites Criado_por with a timestamped text.
        Criado_porTextBox.Text = Principal.lblUser.Text()
        Mod_By.Text = Principal.lblUser.Text()
        With Me.FotoPictureBox
            ' A default picture is always set. GravarFotos therefore finds an image on save and
            ' writes this default unless the user picks another photo.
            .Image = My.Resources.User
            .SizeMode = PictureBoxSizeMode.Zoom
        End With
        NomeTextBox.Focus()
    End Sub

End Class
