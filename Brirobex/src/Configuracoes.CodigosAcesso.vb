' Handles the settings form's work: changing access codes, listing and opening report files,
' clearing stuck save and export flags, picking folders and storing company images.
' ToolStripButton9_Click drives the access-code changes. For each ticked group it compares the
' typed old code with SimpleCrypt of the stored one, then passes SimpleCrypt of the new code to
' the matching Actualiza_Pass_ function. Each of those functions, and each unlock button, opens
' its own SqlConnection from My.Settings.BrirobexConnectionString and runs an UPDATE with no WHERE
' clause. Data-bound settings go through CONFIGURACOESBindingSource and CONFIGURACOESTableAdapter,
' where EndEdit must come before Update so that the current row's edits reach the database.
Imports System.Data.SqlClient
Imports FastReport
Imports BrirobexComponents
Imports DevComponents.DotNetBar
Imports Microsoft.Win32
Imports System.Runtime.InteropServices
Imports System.IO

Partial Public Class Configuracoes
    Inherits DevComponents.DotNetBar.Office2007Form

    ''' <summary>
    ''' The new code is written to every row of CONFIGURACOES, because there is no WHERE clause. An
    ''' UPDATE returns no result set, so ExecuteScalar gives Nothing. The function returns True when
    ''' the update ran and False when it failed.
    ''' </summary>
    Private Function Actualiza_Pass_Confs(ByVal NewPass As String)
        Dim conn As SqlConnection = Nothing
        Dim connectionString As [String] = My.Settings.BrirobexConnectionString
        Dim strConsult As String = String.Empty
        Try
            conn = New SqlConnection(connectionString)
            Dim cmd As New SqlCommand()
            cmd.CommandType = CommandType.Text
            cmd.CommandText = "UPDATE CONFIGURACOES SET PASSCONFS = @NewPass"
            ' The code is sent as a parameter, not joined into the SQL text, so quotes or other
            ' SQL characters in it are stored as plain text.
            cmd.Parameters.AddWithValue("@NewPass", NewPass)
            cmd.Connection = conn
            conn.Open()
            'executa o comando sql
            strConsult = cmd.ExecuteScalar()
        Catch ex As Exception
            MessageBox.Show("Erro ao actualizar o código de acesso às configurações!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        Finally
            conn.Close()
        End Try
        Return True
    End Function
    ''' <summary>
    ''' Works like Actualiza_Pass_Confs, but writes PASSEDITDOC on every CONFIGURACOES row. It
    ''' returns boxed True after a successful run and False after a warning, and the caller reads
    ''' that with CBool.
    ''' </summary>
    Private Function Actualiza_Pass_EditDoc(ByVal NewPass As String)
        Dim conn As SqlConnection = Nothing
        Dim connectionString As [String] = My.Settings.BrirobexConnectionString
        Dim strConsult As String = String.Empty
        Try
            conn = New SqlConnection(connectionString)
            Dim cmd As New SqlCommand()
            cmd.CommandType = CommandType.Text
            cmd.CommandText = "UPDATE CONFIGURACOES SET PASSEDITDOC = @NewPass"
            cmd.Parameters.AddWithValue("@NewPass", NewPass)
            cmd.Connection = conn
            conn.Open()
            'executa o comando sql
            strConsult = cmd.ExecuteScalar()
        Catch ex As Exception
            MessageBox.Show("Erro ao actualizar o código de desbloqueio de documentos abertos!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        Finally
            conn.Close()
        End Try
        Return True
    End Function
    ''' <summary>
    ''' Unlike its siblings, this writes to DELPASS in the DELETEPASS table, on every row there. If
    ''' DELETEPASS has no rows, the UPDATE changes nothing and the function still returns True.
    ''' </summary>
    Private Function Actualiza_Pass_ApagarDoc(ByVal NewPass As String)
        Dim conn As SqlConnection = Nothing
        Dim connectionString As [String] = My.Settings.BrirobexConnectionString
        Dim strConsult As String = String.Empty
        Try
            conn = New SqlConnection(connectionString)
            Dim cmd As New SqlCommand()
            cmd.CommandType = CommandType.Text
            cmd.CommandText = "UPDATE DELETEPASS SET DELPASS = @NewPass"
            cmd.Parameters.AddWithValue("@NewPass", NewPass)
            cmd.Connection = conn
            conn.Open()
            'executa o comando sql
            strConsult = cmd.ExecuteScalar()
        Catch ex As Exception
            MessageBox.Show("Erro ao actualizar o código de desbloqueio!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        Finally
            conn.Close()
        End Try
        Return True
    End Function
    ''' <summary>
    ''' Writes DESBLOQUEAR on every CONFIGURACOES row. On any exception from opening or running the
    ''' command, it shows the warning and returns False; otherwise it returns True.
    ''' </summary>
    Private Function Actualiza_Pass_Desbloqueio(ByVal NewPass As String)
        Dim conn As SqlConnection = Nothing
        Dim connectionString As [String] = My.Settings.BrirobexConnectionString
        Dim strConsult As String = String.Empty
        Try
            conn = New SqlConnection(connectionString)
            Dim cmd As New SqlCommand()
            cmd.CommandType = CommandType.Text
            cmd.CommandText = "UPDATE CONFIGURACOES SET DESBLOQUEAR = @NewPass"
            cmd.Parameters.AddWithValue("@NewPass", NewPass)
            cmd.Connection = conn
            conn.Open()
            'executa o comando sql
            strConsult = cmd.ExecuteScalar()
        Catch ex As Exception
            MessageBox.Show("Erro ao actualizar o código de desbloqueio!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        Finally
            conn.Close()
        End Try
        Return True
    End Function
    ''' <summary>
    ''' Writes CREDITPASS on every CONFIGURACOES row, with the same True/False return contract as
    ''' the other Actualiza_Pass_ functions.
    ''' </summary>
    Private Function Actualiza_Pass_Credito(ByVal NewPass As String)
        Dim conn As SqlConnection = Nothing
        Dim connectionString As [String] = My.Settings.BrirobexConnectionString
        Dim strConsult As String = String.Empty
        Try
            conn = New SqlConnection(connectionString)
            Dim cmd As New SqlCommand()
            cmd.CommandType = CommandType.Text
            cmd.CommandText = "UPDATE CONFIGURACOES SET CREDITPASS = @NewPass"
            cmd.Parameters.AddWithValue("@NewPass", NewPass)
            cmd.Connection = conn
            conn.Open()
            'executa o comando sql
            strConsult = cmd.ExecuteScalar()
        Catch ex As Exception
            MessageBox.Show("Erro ao actualizar o código de limite de crédito!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        Finally
            conn.Close()
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Opens the double-clicked report in the FastReport designer, after pointing every connection
    ''' in the report's dictionary at the application's own database.
    ''' </summary>
    Private Sub ListView1_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles ListView1.MouseDoubleClick
        Dim _report As New Report
        Try
            ' The path is the Reports folder plus the item's text, which is the bare file name.
            ' Example: "Fatura.frx" becomes My.Settings.Reports & "\Fatura.frx". With no selected
            ' item, Item(0) throws, and that also lands in the catch below.
            _report.Load(My.Settings.Reports & "\" & ListView1.SelectedItems.Item(0).Text.ToString)
            ' Every connection the report defines is overwritten, so a report saved against
            ' another server still runs against this installation's database.
            For I As Integer = 0 To _report.Dictionary.Connections.Count - 1 Step 1
                _report.Dictionary.Connections.Item(I).ConnectionString = My.Settings.BrirobexConnectionString
            Next
        Catch
            MessageBox.Show("Ficheiro de relatório não encontrado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End Try
        ' Design is outside the Try, so it runs only when loading and rewriting the connections
        ' both succeeded.
        _report.Design()
    End Sub

    ''' <summary>
    ''' Rebuilds the report list each time the tab control is clicked while the tab at index 4 is
    ''' selected. Clearing first keeps repeated clicks from duplicating rows.
    ''' </summary>
    Private Sub TabControl1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.Click
        If TabControl1.SelectedIndex = 4 Then
            Dim count As Integer
            ListView1.Items.Clear()
            Try
                Dim info As String
                Dim fileName As String
                ' A missing or unreadable Reports folder makes GetFiles throw, and that lands in
                ' the catch's warning with an empty list.
                For Each fileName In Directory.GetFiles(My.Settings.Reports & "\")
                    info = File.GetLastWriteTime(fileName).ToString
                    ' The text is everything after the last backslash. Example: "C:\Rel\Guia.frx"
                    ' gives "Guia.frx". ListView1_MouseDoubleClick later rebuilds the full path
                    ' from this text.
                    ListView1.Items.Add(fileName.Substring(fileName.LastIndexOf("\"c) + 1), fileName.ToString)
                    ' count always equals the index of the item just added, because the list was
                    ' cleared and items are added one per file. The last-write time becomes the
                    ' item's second column.
                    ListView1.Items.Item(count).SubItems.Add(info.ToString)
                    count += 1
                Next
            Catch ex As Exception
                MessageBox.Show("Erro ao verificar ficheiros de relatórios de impressao!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Ticking the box unlocks the old/new code pair for the delete code and focuses the old-code
    ''' box. Unticking locks and empties both, so a hidden pair never keeps typed codes.
    ''' </summary>
    Private Sub CheckBox2_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox2.CheckedChanged
        If CheckBox2.Checked Then
            TextBox5.ReadOnly = False
            TextBox6.ReadOnly = False
            TextBox5.Focus()
        Else
            TextBox5.ReadOnly = True
            TextBox6.ReadOnly = True
            TextBox5.Clear()
            TextBox6.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Cancelling the dialog leaves LocReportsTextBox unchanged. The browser starts on the desktop
    ''' and offers no new-folder button, so only an existing folder can be chosen.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        FolderBrowserDialog1.Description = "Especifique a pasta do servidor onde estão os relatórios."
        FolderBrowserDialog1.ShowNewFolderButton = False
        FolderBrowserDialog1.RootFolder = System.Environment.SpecialFolder.Desktop
        FolderBrowserDialog1.SelectedPath = My.Computer.FileSystem.SpecialDirectories.Desktop
        If FolderBrowserDialog1.ShowDialog = DialogResult.OK Then
            LocReportsTextBox.Text = FolderBrowserDialog1.SelectedPath
        End If
    End Sub

    ''' <summary>
    ''' Same as Button2_Click, but the chosen folder goes to LocReportsExpressTextBox.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        FolderBrowserDialog1.Description = "Especifique a pasta local onde estão os relatórios."
        FolderBrowserDialog1.ShowNewFolderButton = False
        FolderBrowserDialog1.RootFolder = System.Environment.SpecialFolder.Desktop
        FolderBrowserDialog1.SelectedPath = My.Computer.FileSystem.SpecialDirectories.Desktop
        If FolderBrowserDialog1.ShowDialog = DialogResult.OK Then
            LocReportsExpressTextBox.Text = FolderBrowserDialog1.SelectedPath
        End If
    End Sub

    ''' <summary>
    ''' Unlocks or locks and clears the old/new pair for the unlock code. ToolStripButton9_Click
    ''' checks this pair only while CheckBox1 is ticked.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox1.CheckedChanged
        If CheckBox1.Checked Then
            txtoldCodigo.ReadOnly = False
            txtNewCodigo.ReadOnly = False
            txtoldCodigo.Focus()
        Else
            txtoldCodigo.ReadOnly = True
            txtNewCodigo.ReadOnly = True
            txtoldCodigo.Clear()
            txtNewCodigo.Clear()
        End If
    End Sub

    Private Sub ToolStripButton2_Click(sender As Object, e As EventArgs) Handles ToolStripButton2.Click
        ' Validate commits any pending edit in the focused control. The explicit WriteValue then
        ' pushes the combo box's first binding into the data source before the row is ended.
        Me.Validate()
        Me.ContabilidadeComboBox.DataBindings.Item(0).WriteValue()
        ' Strips one trailing backslash from the accounting path. Example: "D:\Cont\" becomes
        ' "D:\Cont"; "D:\Cont" and an empty box are left alone.
        If ContPathTextBox.Text.Length > 0 AndAlso ContPathTextBox.Text.Substring((ContPathTextBox.Text.Length - 1), 1) = "\" Then
            ContPathTextBox.Text = ContPathTextBox.Text.Remove((ContPathTextBox.Text.Length - 1), 1)
        End If
        ' EndEdit commits the current row in the binding source. Update then writes every changed
        ' CONFIGURACOES row through the table adapter. Reversing the order would leave the current
        ' edits out of the save.
        Me.CONFIGURACOESBindingSource.EndEdit()
        Me.CONFIGURACOESTableAdapter.Update(Me.BrirobexDataSet.CONFIGURACOES)
    End Sub

    Private Sub ToolStripButton6_Click(sender As Object, e As EventArgs) Handles ToolStripButton6.Click
        ' Discards edits to the current binding-source row that have not been ended yet. Rows
        ' already written by Update are not affected.
        Me.CONFIGURACOESBindingSource.CancelEdit()
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        FolderBrowserDialog1.Description = "Especifique a pasta de destino do ficheiro da contabilidade"
        FolderBrowserDialog1.ShowNewFolderButton = False
        FolderBrowserDialog1.RootFolder = System.Environment.SpecialFolder.Desktop
        FolderBrowserDialog1.SelectedPath = My.Computer.FileSystem.SpecialDirectories.Desktop
        If FolderBrowserDialog1.ShowDialog = DialogResult.OK Then
            ContPathTextBox.Text = FolderBrowserDialog1.SelectedPath
        End If
    End Sub

    ''' <summary>
    ''' Index 0 locks the accounting path box and its browse button. Any other selection allows the
    ''' path to be typed or browsed.
    ''' </summary>
    Private Sub ContabilidadeComboBox_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ContabilidadeComboBox.SelectedIndexChanged
        If ContabilidadeComboBox.SelectedIndex = 0 Then
            ContPathTextBox.ReadOnly = True
            Button4.Enabled = False
        Else
            ContPathTextBox.ReadOnly = False
            Button4.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Runs only when the Delete_Pass dialog returns OK and the user then answers Yes. Cancelling
    ''' either one leaves the flags untouched.
    ''' </summary>
    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        Dim delete_pass As New Delete_Pass
        If delete_pass.ShowDialog = DialogResult.OK Then
            If MessageBox.Show("Atenção, só deverá efectuar este passo caso a gravação esteja bloqueada à mais de 2 minutos!" & vbCrLf & _
                "Deseja continuar?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                Dim conn As SqlConnection = Nothing
                Dim connectionString As [String] = My.Settings.BrirobexConnectionString
                Dim strConsult As String = String.Empty
                Try
                    conn = New SqlConnection(connectionString)
                    Dim cmd As New SqlCommand()
                    cmd.CommandType = CommandType.Text
                    ' Both flags are set to 0 on every CONFIGURACOES row.
                    cmd.CommandText = "UPDATE CONFIGURACOES SET GRAVACURSO = 0, GRAVALINHACURSO = 0"
                    cmd.Connection = conn
                    conn.Open()
                    'executa o comando sql
                    strConsult = cmd.ExecuteScalar()
                    ' This message is inside the Try after the command, so it appears only when
                    ' the UPDATE raised no exception.
                    MessageBox.Show("Gravação de documentos desbloqueada", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Catch ex As Exception
                    MessageBox.Show("Erro ao desbloquear gravação de documentos!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Finally
                    conn.Close()
                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same two-step gate as Button6_Click: first the Delete_Pass dialog, then the Yes/No question.
    ''' </summary>
    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click
        Dim delete_pass As New Delete_Pass
        If delete_pass.ShowDialog = DialogResult.OK Then
            If MessageBox.Show("Atenção, só deverá efectuar este passo caso a exportação de documentos esteja bloqueada à mais de 2 minutos!" & vbCrLf & _
                "Deseja continuar?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                Dim conn As SqlConnection = Nothing
                Dim connectionString As [String] = My.Settings.BrirobexConnectionString
                Dim strConsult As String = String.Empty
                Try
                    conn = New SqlConnection(connectionString)
                    Dim cmd As New SqlCommand()
                    cmd.CommandType = CommandType.Text
                    ' Only EXPORTCURSO is cleared, on every CONFIGURACOES row. The save flags
                    ' reset by Button6_Click are left as they are.
                    cmd.CommandText = "UPDATE CONFIGURACOES SET EXPORTCURSO = 0"
                    cmd.Connection = conn
                    conn.Open()
                    'executa o comando sql
                    strConsult = cmd.ExecuteScalar()
                    MessageBox.Show("Exportação de documentos desbloqueada", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Catch ex As Exception
                    MessageBox.Show("Erro ao desbloquear exportação de documentos!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Finally
                    conn.Close()
                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' Each ticked group is checked and saved on its own, so a wrong old code in one group does not
    ''' stop the other groups from being written. no_error becomes True as soon as any old code
    ''' fails to match or a new code fails to save, and then the success message is not shown.
    ''' </summary>
    Private Sub ToolStripButton9_Click(sender As Object, e As EventArgs) Handles ToolStripButton9.Click
        ' Starts as False. Any failed group sets it to True, and nothing sets it back, so one
        ' failure among several groups is enough to suppress the success message.
        Dim no_error As Boolean
        If CheckBox2.Checked Then
            Dim oldPass_ApagarDoc As String
            oldPass_ApagarDoc = VerificaOldPassApagarDoc()
            ' The typed old code must equal SimpleCrypt of the stored value exactly, case
            ' included. The new code is stored only after passing through SimpleCrypt.
            If SimpleCrypt(oldPass_ApagarDoc) = TextBox5.Text Then
                ' CBool turns the Actualiza_Pass_ function's boxed True/False back into a Boolean.
                ' A False there means its warning has already been shown.
                If Not CBool(Actualiza_Pass_ApagarDoc(SimpleCrypt(TextBox6.Text))) Then no_error = True
            Else
                MessageBox.Show("Código antigo inválido!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                no_error = True
            End If
        End If
        If CheckBox1.Checked Then
            Dim oldPass As String
            oldPass = VerificaOldPass()
            If SimpleCrypt(oldPass) = txtoldCodigo.Text Then
                If Not CBool(Actualiza_Pass_Desbloqueio(SimpleCrypt(txtNewCodigo.Text))) Then no_error = True
            Else
                MessageBox.Show("Código antigo inválido!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                no_error = True
            End If
        End If
        If CheckBox3.Checked Then
            Dim oldPass_Credito As String
            oldPass_Credito = VerificaOldPassCredito()
            If SimpleCrypt(oldPass_Credito) = txtCodigoCredito.Text Then
                If Not CBool(Actualiza_Pass_Credito(SimpleCrypt(txtNewCodigoCredito.Text))) Then no_error = True
            Else
                MessageBox.Show("Código antigo inválido!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                no_error = True
            End If
        End If
        If CheckBox4.Checked Then
            Dim oldPass_DBCliente As String
            oldPass_DBCliente = VerificaOldPassDBCliente()
            If SimpleCrypt(oldPass_DBCliente) = txtDBCliente.Text Then
                ' Actualiza_Pass_DBCliente is called here with the same pattern as the other
                ' groups.
                If Not CBool(Actualiza_Pass_DBCliente(SimpleCrypt(txtDBClienteNew.Text))) Then no_error = True
            Else
                MessageBox.Show("Código antigo inválido!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                no_error = True
            End If
        End If
        If CheckBox5.Checked Then
            Dim oldPass_Confs As String
            oldPass_Confs = VerificaOldPassConfs()
            If SimpleCrypt(oldPass_Confs) = TextBox7.Text Then
                If Not CBool(Actualiza_Pass_Confs(SimpleCrypt(TextBox3.Text))) Then no_error = True
            Else
                MessageBox.Show("Código antigo inválido!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                no_error = True
            End If
        End If
        If CheckBox6.Checked Then
            Dim oldPass_EditDoc As String
            oldPass_EditDoc = VerificaOldPassDocEdit()
            If SimpleCrypt(oldPass_EditDoc) = TextBox22.Text Then
                If Not CBool(Actualiza_Pass_EditDoc(SimpleCrypt(TextBox21.Text))) Then no_error = True
            Else
                MessageBox.Show("Código antigo inválido!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                no_error = True
            End If
        End If
        ' All code boxes are emptied whether or not their group was ticked or succeeded.
        TextBox7.Clear()
        TextBox3.Clear()
        TextBox5.Clear()
        TextBox6.Clear()
        TextBox21.Clear()
        TextBox22.Clear()
        txtoldCodigo.Clear()
        txtNewCodigo.Clear()
        txtCodigoCredito.Clear()
        txtNewCodigoCredito.Clear()
        txtDBCliente.Clear()
        txtDBClienteNew.Clear()
        ' Unticking each box also fires its CheckedChanged handler, which sets its pair back to
        ' read-only.
        CheckBox1.Checked = False
        CheckBox2.Checked = False
        CheckBox3.Checked = False
        CheckBox4.Checked = False
        CheckBox5.Checked = False
        CheckBox6.Checked = False
        ' The success message shows whenever no ticked group failed. If no group was ticked at
        ' all, it still shows.
        If no_error = False Then
            MessageBox.Show("Alterações gravadas com sucesso!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    Private Sub TIPOS_DOCUMENTOSDataGridView_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles TIPOS_DOCUMENTOSDataGridView.DataError
        ' Only this one error is silenced, and it is matched by its exact message text, so the
        ' same error reported in another language would not match. Every other data error keeps
        ' whatever ThrowException value the event arrived with.
        If e.Exception.Message = "O índice 0 não contém um valor." Then
            e.ThrowException = False
        End If
    End Sub

    ''' <summary>
    ''' Unlocks or locks and clears the old/new pair for the credit-limit code that
    ''' ToolStripButton9_Click checks when CheckBox3 is ticked.
    ''' </summary>
    Private Sub CheckBox3_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox3.CheckedChanged
        If CheckBox3.Checked Then
            txtCodigoCredito.ReadOnly = False
            txtNewCodigoCredito.ReadOnly = False
            txtCodigoCredito.Focus()
        Else
            txtCodigoCredito.ReadOnly = True
            txtNewCodigoCredito.ReadOnly = True
            txtCodigoCredito.Clear()
            txtNewCodigoCredito.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Unlocks or locks and clears the old/new pair that feeds Actualiza_Pass_DBCliente.
    ''' </summary>
    Private Sub CheckBox4_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox4.CheckedChanged
        If CheckBox4.Checked Then
            txtDBCliente.ReadOnly = False
            txtDBClienteNew.ReadOnly = False
            txtDBCliente.Focus()
        Else
            txtDBCliente.ReadOnly = True
            txtDBClienteNew.ReadOnly = True
            txtDBCliente.Clear()
            txtDBClienteNew.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Unlocks or locks and clears the pair for the settings code. TextBox7 holds the old code and
    ''' TextBox3 the new one.
    ''' </summary>
    Private Sub CheckBox5_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox5.CheckedChanged
        If CheckBox5.Checked Then
            TextBox7.ReadOnly = False
            TextBox3.ReadOnly = False
            TextBox7.Focus()
        Else
            TextBox7.ReadOnly = True
            TextBox3.ReadOnly = True
            TextBox7.Clear()
            TextBox3.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Unlocks or locks and clears the pair for the edit-document code. TextBox22 holds the old
    ''' code and TextBox21 the new one.
    ''' </summary>
    Private Sub CheckBox6_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox6.CheckedChanged
        If CheckBox6.Checked Then
            TextBox22.ReadOnly = False
            TextBox21.ReadOnly = False
            TextBox22.Focus()
        Else
            TextBox22.ReadOnly = True
            TextBox21.ReadOnly = True
            TextBox22.Clear()
            TextBox21.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Saves the bound settings in the same EndEdit-then-Update order as ToolStripButton2_Click,
    ''' then confirms in the language set in My.Settings.idioma.
    ''' </summary>
    Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click
        Me.Validate()
        Me.CONFIGURACOESBindingSource.EndEdit()
        Me.CONFIGURACOESTableAdapter.Update(Me.BrirobexDataSet.CONFIGURACOES)
        ' de-DE and fr-FR show the Portuguese text. Any value not listed, such as "es-ES", shows
        ' no message even though the save has already run.
        Select Case My.Settings.idioma
            Case "de-DE"
                MessageBox.Show("Alterações gravadas com sucesso.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Case "fr-FR"
                MessageBox.Show("Alterações gravadas com sucesso.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Case "en-EN"
                MessageBox.Show("Changes saved successfully.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Case "pt-PT"
                MessageBox.Show("Alterações gravadas com sucesso.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Select
    End Sub

    Private Sub Button9_Click(sender As Object, e As EventArgs) Handles Button9.Click
        With OpenFileDialog1
            .InitialDirectory = "C:\"
            .Filter = "Todos os ficheiros|*.*|JPEGs|*.jpg|PNGs|*.png"
            .FilterIndex = 1
            ' The filter starts on "all files", so a file that is not an image makes
            ' Image.FromFile throw.
            If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                With PictureBox1
                    Dim oldImage As Image = .Image
                    ' The new image is assigned before the old one is disposed, so the picture box
                    ' never displays a disposed image.
                    .Image = Image.FromFile(OpenFileDialog1.FileName)
                    If oldImage IsNot Nothing Then oldImage.Dispose()
                    .SizeMode = PictureBoxSizeMode.Zoom
                End With
            End If
        End With
        ' This runs even when the dialog was cancelled. It then re-saves whatever image
        ' PictureBox1 already holds, or does nothing if it is empty.
        GravarImagemDocumento()
    End Sub
    ''' <summary>
    ''' Same as Button9_Click, but for PictureBox2. It finishes by storing the logo through
    ''' GravarImagemLogotipo, whether or not a file was chosen.
    ''' </summary>
    Private Sub Button10_Click(sender As Object, e As EventArgs) Handles Button10.Click
        With OpenFileDialog1
            .InitialDirectory = "C:\"
            .Filter = "Todos os ficheiros|*.*|JPEGs|*.jpg|PNGs|*.png"
            .FilterIndex = 1
            If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                With PictureBox2
                    Dim oldImage As Image = .Image
                    .Image = Image.FromFile(OpenFileDialog1.FileName)
                    If oldImage IsNot Nothing Then oldImage.Dispose()
                    .SizeMode = PictureBoxSizeMode.Zoom
                End With
            End If
        End With
        GravarImagemLogotipo()
    End Sub
    ''' <summary>
    ''' Writes PictureBox1's image into IMAGEMDOC of the IMAGEMEMPRESA row for the current company.
    ''' If no row matches, the UPDATE changes nothing and no error is shown.
    ''' </summary>
    Private Sub GravarImagemDocumento()
        Dim imagen As New MemoryStream
        Dim cnx As String = My.Settings.BrirobexConnectionString
        Dim conn As SqlConnection = New SqlConnection(cnx)
        Dim str As String = "UPDATE IMAGEMEMPRESA SET IMAGEMDOC=@Imagem WHERE EMPRESA = @Empresa"
        Dim comm As SqlCommand = New SqlCommand(str, conn)
        ' Joining with "" turns a Nothing result into an empty string, so the parameter always
        ' holds a String.
        comm.Parameters.AddWithValue("@Empresa", Funcoes_Partilhadas.Verifica_Empresa() & "")
        ' An empty picture box writes nothing; any other failure shows a warning message.
        If PictureBox1.Image Is Nothing Then Exit Sub
        Try
            ' RawFormat keeps the image's own encoding, so a loaded PNG is stored as PNG bytes
            ' rather than re-encoded.
            PictureBox1.Image.Save(imagen, PictureBox1.Image.RawFormat)
            Dim data As Byte() = imagen.ToArray()
            imagen.Close()
            ' The byte array is bound as SqlDbType.Image to match the binary column. It is added
            ' only after the image has been encoded successfully.
            comm.Parameters.Add(New SqlParameter("@Imagem", SqlDbType.Image)).Value = data
            conn.Open()
            comm.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show("Erro ao gravar a imagem do documento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Finally
            conn.Close()
            imagen.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Mirror of GravarImagemDocumento for PictureBox2. It writes the LOGOTIPO column of the
    ''' current company's IMAGEMEMPRESA row, and returns without touching the database when the box
    ''' is empty.
    ''' </summary>
    Private Sub GravarImagemLogotipo()
        Dim imagen As New MemoryStream
        Dim cnx As String = My.Settings.BrirobexConnectionString
        Dim conn As SqlConnection = New SqlConnection(cnx)
        Dim str As String = "UPDATE IMAGEMEMPRESA SET LOGOTIPO=@Imagem WHERE EMPRESA = @Empresa"
        Dim comm As SqlCommand = New SqlCommand(str, conn)
        comm.Parameters.AddWithValue("@Empresa", Funcoes_Partilhadas.Verifica_Empresa() & "")
        If PictureBox2.Image Is Nothing Then Exit Sub
        Try
            PictureBox2.Image.Save(imagen, PictureBox2.Image.RawFormat)
            Dim data As Byte() = imagen.ToArray()
            imagen.Close()
            comm.Parameters.Add(New SqlParameter("@Imagem", SqlDbType.Image)).Value = data
            conn.Open()
            comm.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show("Erro ao gravar o logotipo!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Finally
            conn.Close()
            imagen.Dispose()
        End Try
    End Sub

End Class
