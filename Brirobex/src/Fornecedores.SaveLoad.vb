' Drives a supplier maintenance form: it loads lookup tables and the supplier list, switches
' between list view and edit mode, and saves a supplier through the shared _modelContext opened in
' Load. Saving runs in a fixed order: field checks, creator stamp, begin transaction, renaming the
' supplier in documents and receipts, the TableAdapter update, then the exemption-code update, and
' commit or rollback. New codes come from Gerar_Novo_Codigo, which asks Verifica_Novo_Codigo on
' separate connections outside the transaction. The search box refilters the grid by code, name or
' NIF. The print menu runs a FastReport listing sorted by the clicked column.
Imports BrirobexComponents
Imports FastReport
Imports Brirobex.Model
Imports System.Data.SqlClient
Partial Public Class Fornecedores
    Inherits DevComponents.DotNetBar.Office2007Form

    ''' <summary>
    ''' Every failed check exits before a transaction exists. From BeginTransaction on, each failure
    ''' rolls back, and the later ones also close the form.
    ''' </summary>
    Private Sub FORNECEDORESBindingNavigatorSaveItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FORNECEDORESBindingNavigatorSaveItem.Click
        Dim MinString As String
        Dim RIsencaoCode As String
        ' Both values are read before validation but used only at the end, to choose the
        ' accounting export branch.
        ExportaContab = GetExportaContabilidade()
        PContab = GetContabilidade()
        ' Selecting tab 2 and then tab 0 passes through that page before saving and leaves the
        ' user on the first tab.
        TabControl1.SelectedIndex = 2
        TabControl1.SelectedIndex = 0

        If NewFornecedor = True Then
            If NacionalRadioButton.Checked = True Then
                ' Val keeps only the leading numeric part, so only text that parses to a 9-digit
                ' number passes. "123456789" passes; "12345678a" becomes 12345678, 8 digits, and
                ' is rejected; "012345678" also becomes 8 digits.
                If Val(NIFTextBox.Text).ToString.Length <> 9 Then
                    MessageBox.Show("NIF de fornecedor inválido!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End If
                ' The duplicate-NIF lookup runs only for new suppliers. An edited supplier is
                ' checked only for length.
                If Verifica_NIF_FOR(NIFTextBox.Text) Then
                    MessageBox.Show("NIF de fornecedor já existente!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End If
            End If
        Else
            If NacionalRadioButton.Checked = True Then
                If Val(NIFTextBox.Text.Replace(" ", "")).ToString.Length <> 9 Then
                    MessageBox.Show("NIF de fornecedor inválido!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End If
            End If
        End If
        If Codigo_ManualTextBox.Text.Length = 0 Then
            MessageBox.Show("Tem de especificar o código do fornecedor!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        If PagamentoComboBox.Text.Length = 0 Then
            MessageBox.Show("Tem de especificar as condições de pagamento do fornecedor!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        If Regime_IVAComboBox.Text.Length = 0 Then
            MessageBox.Show("Tem de especificar a taxa de iva do fornecedor!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        If NewFornecedor = True Then
            ' Verifica_Novo_Codigo returns a Boolean, stored here as "True" or "False" and turned
            ' back by CBool. On a clash, a fresh code is put in the box and the save stops so the
            ' user can press save again.
            Dim z As String = Verifica_Novo_Codigo(Codigo_ManualTextBox.Text)
            If CBool(z) = True Then
                MessageBox.Show("Código de fornecedor já existente!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Codigo_ManualTextBox.Text = Gerar_Novo_Codigo.ToString
                Exit Sub
            End If
        End If
        If PaisComboBox.Text.Length = 0 Then
            MessageBox.Show("Tem de especificar o País do fornecedor!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        If MoedaComboBox.Text.Length = 0 Then
            MessageBox.Show("Tem de especificar a moeda do fornecedor!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        If NacionalRadioButton.Checked = True Then
            ' With the "0000-000" mask set by NacionalRadioButton_CheckedChanged, a full code such
            ' as 1000-001 is 8 characters. Foreign suppliers have no mask and skip this check.
            If Cod_PostalMaskedTextBox.Text.Length < 8 Then
                MessageBox.Show("Código postal incompleto!" + vbLf + vbCr + "Tem de introduzir o código postal no formato 0000-000", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
        End If
        ' Pads minutes to two digits for the creator stamp: minute 5 becomes "05".
        MinString = Date.Now.Minute.ToString
        If MinString.Length = 1 Then
            MinString = "0" & MinString
        End If
        Dim TmpVar As Object = RIsencaoComboBox1.SelectedItem
        ' A Nothing result means no exemption code could be found for the selection, so the save
        ' stops before any database work.
        RIsencaoCode = RIsencaoCodeFromRIsencaoComboBox()
        If IsNothing(RIsencaoCode) Then
            MessageBox.Show("Não foi possível mapear o código do regime de isenção de IVA!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        ' With a zero-rate VAT regime, the code M17 is refused and a specific exemption reason is
        ' required. Non-zero rates accept any code.
        If CType(Regime_IVAComboBox.SelectedItem, DataRowView)("Taxa") = 0 Then
            If RIsencaoCode = "M17" Then
                MessageBox.Show("Tem de Selecionar um Motivo de Isenção de IVA!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
        End If

        ' Builds "<user> a d/m/yyyy às h:mm". Day, month and hour are not padded; only the minutes
        ' are.
        Criado_porTextBox.Text = TextBox1.Text + " a " + Date.Now.Date.Day.ToString + "/" + Date.Now.Date.Month.ToString + "/" + Date.Now.Date.Year.ToString + " às " + Date.Now.Hour.ToString + ":" + MinString
        ' The adapter must use the same connection as _modelContext so that its Update can join
        ' the transaction set on it a few lines below.
        FORNECEDORESTableAdapter.Connection = _modelContext.SqlConnection

        If Not _modelContext.BeginTransaction() Then
            MessageBox.Show("Não foi possível Iniciar Transação!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        FORNECEDORESTableAdapter.Transaction = _modelContext.SqlTransaction

        ' The renames run inside the transaction before the supplier row is written, so a later
        ' failure also undoes them.
        If Actualiza_Nome_Fornecedores(_modelContext) = -1 Then
            _modelContext.RollbackTransaction()
            MessageBox.Show("Erro ao actualizar nome de fornecedor nos documentos!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        Try

            ' Validate pushes the focused control's value, EndEdit commits the current row to the
            ' DataTable, and Update writes every pending change in FORNECEDORES.
            Validate()
            FORNECEDORESBindingSource.EndEdit()

            FORNECEDORESTableAdapter.Update(Me.BrirobexDataSet.FORNECEDORES)

        Catch ex As Exception
            _modelContext.RollbackTransaction()
            MessageBox.Show("Erro ao actualizar fornecedor!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Me.Close()
            Exit Sub
        End Try

        ' The code saved for the exemption update comes from the text box, not from the updated
        ' row.
        Dim CODIGO_MANUAL As String = Nothing

        ' Accepts 1 to 10 characters of numeric text whose value is between 1 and 999999999.
        ' AndAlso stops CLng from running on non-numeric text. "0" and "1000000000" both leave
        ' CODIGO_MANUAL as Nothing, which fails the IsNumeric test below.
        If (Codigo_ManualTextBox.Text.Trim.Length > 0 And Codigo_ManualTextBox.Text.Trim.Length <= 10) AndAlso IsNumeric(Codigo_ManualTextBox.Text.Trim) AndAlso (CLng(Codigo_ManualTextBox.Text.Trim) > 0 And CLng(Codigo_ManualTextBox.Text.Trim) <= 999999999) Then
            CODIGO_MANUAL = Codigo_ManualTextBox.Text.Trim
        End If
        If Not IsNumeric(CODIGO_MANUAL) Then
            _modelContext.RollbackTransaction()
            MessageBox.Show("Erro ao obter código de fornecedor!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Me.Close()
            Exit Sub
        End If

        ' This is the last write in the transaction. A False result undoes the supplier row and
        ' the renames as well.
        If Not RIsencaoCodeDatabaseUpdate(CODIGO_MANUAL, RIsencaoCode) Then
            _modelContext.RollbackTransaction()
            MessageBox.Show("Erro ao actualizar código de Regime de Isenção!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Me.Close()
            Exit Sub
        End If

        If Not _modelContext.CommitTransaction() Then
            _modelContext.RollbackTransaction()
            MessageBox.Show("Não foi possível submeter Transação!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Me.Close()
            Exit Sub
        End If

        ' Export runs only after a successful commit, and only when it is enabled and the
        ' accounting system lookup did not return "ERRO".
        If ExportaContab = True And PContab <> "ERRO" Then
            Select Case PContab
                Case "Inforap"

                    Dim n = NomeTextBox.Text
                    Dim m = MoradaTextBox.Text
                    Dim l = LocalidadeTextBox.Text
                    Dim p = PaisComboBox.Text
                    ' Name is cut to 70 characters, and address and locality to 60 characters.
                    If n.Length > 70 Then n = n.Substring(0, 70)
                    If m.Length > 60 Then m = m.Substring(0, 60)
                    If l.Length > 60 Then l = l.Substring(0, 60)


                Case "Infologia"

            End Select
        End If

        ' Returns to the list view in read-only mode, so the next save is treated as an edit.
        Panel1.Visible = True
        ApplyFormEditMode(False)
        NewFornecedor = False

    End Sub
    ''' <summary>
    ''' Runs two UPDATEs on the caller's connection and transaction and returns 0 or -1. It never
    ''' rolls back itself; the caller does that on -1.
    ''' </summary>
    Private Function Actualiza_Nome_Fornecedores(ByRef dbContext As ModelContext)
        Try
            Dim cmd As New SqlCommand
            With cmd
                .CommandType = CommandType.Text
                ' Only documents whose TIPO_DOC is in the listed set get the new name. @Codigo is
                ' the supplier code matched against COD_CLIENTE.
                .CommandText = "UPDATE DOCUMENTO_CB SET NOME_CLIENTE = @Nome WHERE (COD_CLIENTE = @Codigo) AND (TIPO_DOC IN (14,15,16,17,18,20,21,22,23,24,25))"
                .Parameters.AddWithValue("@Nome", NomeTextBox.Text)
                .Parameters.AddWithValue("@Codigo", Codigo_ManualTextBox.Text)
                .Connection = dbContext.SqlConnection
                .Transaction = dbContext.SqlTransaction
            End With
            cmd.ExecuteNonQuery()

            ' The same command object is reused, so @Nome and @Codigo stay bound with the same
            ' values for the receipts statement.
            With cmd
                .CommandType = CommandType.Text
                .CommandText = "UPDATE RECIBOS_FOR_CB SET NOME_FORNECEDOR = @Nome WHERE COD_FORNECEDOR = @Codigo"
                .Connection = dbContext.SqlConnection
                .Transaction = dbContext.SqlTransaction
            End With
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            Return -1
        End Try

        Return 0
    End Function
    ''' <summary>
    ''' Takes the highest numeric CODIGO_MANUAL plus one, then keeps adding one until
    ''' Verifica_Novo_Codigo reports the code free. It opens its own connection from settings,
    ''' outside any transaction.
    ''' </summary>
    Private Function Gerar_Novo_Codigo()
        Dim myString As String = String.Empty
        Dim Encontrado As Boolean = True
        Dim sqlconn As SqlConnection = Nothing
        Dim Base_Dados As String = My.Settings.BrirobexConnectionString
        Try
            sqlconn = New SqlConnection(Base_Dados)
            Dim comando As New SqlCommand
            With comando
                .CommandType = CommandType.Text
                .CommandText = "SELECT TOP 1 cast(CODIGO_MANUAL as int) AS CODIGO FROM FORNECEDORES ORDER BY cast(CODIGO_MANUAL as int) DESC"
                .Connection = sqlconn
                sqlconn.Open()

                ' An empty table gives no row, so the result is Nothing and the count starts from
                ' "0".
                myString = CType(.ExecuteScalar, String)
                If myString = Nothing Then
                    myString = 0
                End If
                ' Strips every non-digit before the increment. If the highest code is 41, the
                ' first candidate is 42; if 42 exists, the loop tries 43.
                Dim rgx As New System.Text.RegularExpressions.Regex("[^\d]")
                myString = rgx.Replace(myString, "")
                myString = CLng(myString) + 1
                Encontrado = Verifica_Novo_Codigo(myString)

                While (Encontrado = True)
                    myString = CLng(myString) + 1
                    Encontrado = Verifica_Novo_Codigo(myString)
                End While
            End With
        Catch ex As Exception
            ' After an error, the message is shown and whatever myString held at that point is
            ' returned.
            MessageBox.Show("Erro ao gerar código do fornecedor!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            sqlconn.Close()
        End Try
        Return myString
    End Function
    ''' <summary>
    ''' Compares after CONVERT to BIGINT, so stored "007" and a requested "7" count as the same
    ''' code.
    ''' </summary>
    Private Function Verifica_Novo_Codigo(ByVal Codigo As String)
        Dim myCount As Integer = 0
        Dim sqlconn As SqlConnection = Nothing
        Dim Base_Dados As String = My.Settings.BrirobexConnectionString
        Try
            sqlconn = New SqlConnection(Base_Dados)
            Dim comando As New SqlCommand
            With comando
                .CommandType = CommandType.Text
                .CommandText = "SELECT COUNT (*) FROM FORNECEDORES WHERE CONVERT(BIGINT, CODIGO_MANUAL) = @Codigo"
                .Parameters.AddWithValue("@Codigo", Codigo)
                .Connection = sqlconn
                sqlconn.Open()
                myCount = CInt(.ExecuteScalar)
            End With
        Catch ex As Exception
            MessageBox.Show("Erro ao verificar código do fornecedor!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return True
        Finally
            sqlconn.Close()
        End Try
        ' If the query throws, the code is reported as taken.
        If myCount = 0 Then
            Return False
        Else
            Return True
        End If
    End Function
    ''' <summary>
    ''' Writes a log line with user, date, time, form title and FECHAR, then refreshes the main
    ''' window.
    ''' </summary>
    Private Sub Fornecedores_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString + " - " + Now.ToLongTimeString + " @ " & Me.Text & " - FECHAR")
        Principal.Refresh()
    End Sub
    ''' <summary>
    ''' Only the first character of the user level matters. Levels 1 and 2 get F2 as a shortcut for
    ''' a new supplier; level 3 gets none.
    ''' </summary>
    Private Sub Fornecedores_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        Select Case Principal.User_Level.Text.Substring(0, 1)
            Case 1
                If e.KeyCode = Keys.F2 Then
                    BindingNavigatorAddNewItem.PerformClick()
                End If
            Case 2
                If e.KeyCode = Keys.F2 Then
                    BindingNavigatorAddNewItem.PerformClick()
                End If
            Case 3

        End Select

    End Sub

    Private Sub Fornecedores_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Lookup tables are filled before the supplier table, so the bound combo boxes have their
        ' lists when rows appear.
        Me.ISENCOES_IVATableAdapter.Fill(Me.BrirobexDataSet.ISENCOES_IVA)
        Me.WindowState = FormWindowState.Maximized
        Principal.Refresh()

        TIPOS_IVATableAdapter.Fill(BrirobexDataSet.TIPOS_IVA)
        COND_PAGAMENTOTableAdapter.Fill(BrirobexDataSet.COND_PAGAMENTO)
        TIPO_MOEDATableAdapter.Fill(BrirobexDataSet.TIPO_MOEDA)
        PAISESTableAdapter.Fill(BrirobexDataSet.PAISES)

        FORNECEDORESTableAdapter.Fill(Me.BrirobexDataSet.FORNECEDORES)
        Panel1.Visible = True
        ApplyFormEditMode(False)
        ' Notes are capped at 650 characters in the text box.
        ObservacoesTextBox.MaxLength = 650

        ' The save handler depends on this context. If it cannot open, the form closes before it
        ' can be used.
        _modelContext = New ModelContext(My.Settings.BrirobexConnectionString)
        If Not _modelContext.Open() Then
            MessageBox.Show("Erro ao aceder a base de dados!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Close()
        End If
    End Sub
    Private Sub Fornecedores_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' _isFormLoaded becomes True only after the first display, not during Load.
        _isFormLoaded = True
    End Sub

    ''' <summary>
    ''' Hides the list panel to show the selected supplier read-only. TextBox1 gets the current
    ''' user, who is later written into the creator stamp.
    ''' </summary>
    Private Sub FORNECEDORESDataGridView_CellContentDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles FORNECEDORESDataGridView.CellContentDoubleClick
        Panel1.Visible = False
        ApplyFormEditMode(False)
        TextBox1.Text = Principal.lblUser.Text
    End Sub

    Private Sub FORNECEDORESDataGridView_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles FORNECEDORESDataGridView.CellDoubleClick
        Panel1.Visible = False
        ApplyFormEditMode(False)
        TextBox1.Text = Principal.lblUser.Text
    End Sub

    ''' <summary>
    ''' CancelEdit drops uncommitted changes to the current row before returning to the list.
    ''' </summary>
    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        FORNECEDORESBindingSource.CancelEdit()
        Panel1.Visible = True
        ApplyFormEditMode(False)
        NewFornecedor = False
    End Sub

    ''' <summary>
    ''' Adds a row, marks it as new so that save runs the NIF and code duplicate checks, proposes
    ''' the next free code, and defaults country and currency before edit mode starts.
    ''' </summary>
    Private Sub BindingNavigatorAddNewItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BindingNavigatorAddNewItem.Click
        FORNECEDORESBindingSource.AddNew()
        NewFornecedor = True
        TextBox1.Text = Principal.lblUser.Text
        Codigo_ManualTextBox.Text = Gerar_Novo_Codigo.ToString
        PaisComboBox.Text = "Portugal"
        MoedaComboBox.Text = "Euro"

        Panel1.Visible = False
        ApplyFormEditMode(True)
    End Sub

    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        ' Refilling from the database discards unsaved changes in the local table.
        FORNECEDORESTableAdapter.Fill(Me.BrirobexDataSet.FORNECEDORES)
        Panel1.Visible = True
        ApplyFormEditMode(False)
    End Sub

    ''' <summary>
    ''' Same F2 rule by user level as the form's KeyDown handler.
    ''' </summary>
    Private Sub FORNECEDORESBindingNavigator_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles FORNECEDORESBindingNavigator.KeyDown
        Select Case Principal.User_Level.Text.Substring(0, 1)
            Case 1
                If e.KeyCode = Keys.F2 Then
                    BindingNavigatorAddNewItem.PerformClick()
                End If
            Case 2
                If e.KeyCode = Keys.F2 Then
                    BindingNavigatorAddNewItem.PerformClick()
                End If
            Case 3

        End Select
    End Sub
    ''' <summary>
    ''' Same F2 rule by user level as the form's KeyDown handler.
    ''' </summary>
    Private Sub FORNECEDORESDataGridView_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles FORNECEDORESDataGridView.KeyDown
        Select Case Principal.User_Level.Text.Substring(0, 1)
            Case 1
                If e.KeyCode = Keys.F2 Then
                    BindingNavigatorAddNewItem.PerformClick()
                End If
            Case 2
                If e.KeyCode = Keys.F2 Then
                    BindingNavigatorAddNewItem.PerformClick()
                End If
            Case 3

        End Select
    End Sub

    Private Sub FORNECEDORESBindingNavigator_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles FORNECEDORESBindingNavigator.MouseHover
    End Sub
    ''' <summary>
    ''' National suppliers use the 0000-000 postal mask and the NIB field. IBAN and SWIFT are
    ''' emptied and locked, so only one bank-identifier style is kept.
    ''' </summary>
    Private Sub NacionalRadioButton_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NacionalRadioButton.CheckedChanged
        If NacionalRadioButton.Checked = True Then
            Cod_PostalMaskedTextBox.Mask = "0000-000"
            Cod_Postal_BancoMaskedTextBox.Mask = "0000-000"
            Cod_Postal_BancoMaskedTextBox.Enabled = True
            NIBMaskedTextBox.Enabled = True

            IBANTextBox.Clear()
            SWIFTTextBox.Clear()
            IBANTextBox.Enabled = False
            SWIFTTextBox.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Foreign suppliers lose the postal masks, and the bank postal code and NIB are emptied and
    ''' locked. IBAN and SWIFT are enabled instead.
    ''' </summary>
    Private Sub EstrangeiroRadioButton_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EstrangeiroRadioButton.CheckedChanged
        If EstrangeiroRadioButton.Checked = True Then
            Cod_PostalMaskedTextBox.Mask = ""
            Cod_Postal_BancoMaskedTextBox.Mask = ""
            Cod_Postal_BancoMaskedTextBox.Clear()
            NIBMaskedTextBox.Clear()
            Cod_Postal_BancoMaskedTextBox.Enabled = False
            NIBMaskedTextBox.Enabled = False

            IBANTextBox.Enabled = True
            SWIFTTextBox.Enabled = True
        End If
    End Sub

    Private Sub Desconto_1TextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Desconto_1TextBox.KeyPress
        Dim inputChar As String
        inputChar = "0123456789,"

        ' Only digits, the comma and control keys such as Backspace pass; any other key is
        ' swallowed. Pasted text is not filtered here.
        If inputChar.IndexOf(e.KeyChar) = -1 And Char.IsControl(e.KeyChar) = False Then
            e.Handled = True
            Exit Sub
        End If
    End Sub

    Private Sub Desconto_2TextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Desconto_2TextBox.KeyPress
        Dim inputChar As String
        inputChar = "0123456789,"

        ' Same digit-and-comma filter as the first discount box.
        If inputChar.IndexOf(e.KeyChar) = -1 And Char.IsControl(e.KeyChar) = False Then
            e.Handled = True
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Re-queries on every keystroke in the mode that is checked. An empty box reloads all
    ''' suppliers.
    ''' </summary>
    Private Sub ToolStripTextBox1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripTextBox1.TextChanged
        If ToolStripTextBox1.Text = "" Then
            Me.FORNECEDORESTableAdapter.Fill(Me.BrirobexDataSet.FORNECEDORES)
            Exit Sub
        End If
        If CódigoClienteToolStripMenuItem.Checked = True Then
            Try
                ' A non-integer entry makes CInt throw, so the box is cleared and refocused.
                Me.FORNECEDORESTableAdapter.FillByCodigoMan(Me.BrirobexDataSet.FORNECEDORES, CInt(ToolStripTextBox1.Text))
            Catch
                ToolStripTextBox1.Clear()
                ToolStripTextBox1.Focus()
            End Try
        End If
        If NomeClienteToolStripMenuItem.Checked = True Then
            ' The % on both sides makes a contains search on the name.
            Me.FORNECEDORESTableAdapter.FillByNomeForn(Me.BrirobexDataSet.FORNECEDORES, "%" & ToolStripTextBox1.Text & "%")
        End If
        If ToolStripMenuItem1.Checked = True Then
            Try
                ' Only a trailing % is added, so NIF search matches by prefix.
                Me.FORNECEDORESTableAdapter.FillByNIF(Me.BrirobexDataSet.FORNECEDORES, ToolStripTextBox1.Text + "%")
            Catch
            End Try
        End If
    End Sub

    ''' <summary>
    ''' The three search-mode items act as one choice: each click checks one item and unchecks the
    ''' other two.
    ''' </summary>
    Private Sub CódigoClienteToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CódigoClienteToolStripMenuItem.Click
        CódigoClienteToolStripMenuItem.Checked = True
        NomeClienteToolStripMenuItem.Checked = False
        ToolStripMenuItem1.Checked = False
    End Sub

    Private Sub NomeClienteToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NomeClienteToolStripMenuItem.Click
        CódigoClienteToolStripMenuItem.Checked = False
        NomeClienteToolStripMenuItem.Checked = True
        ToolStripMenuItem1.Checked = False
    End Sub

    Private Sub ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem1.Click
        CódigoClienteToolStripMenuItem.Checked = False
        NomeClienteToolStripMenuItem.Checked = False
        ToolStripMenuItem1.Checked = True
    End Sub


    ''' <summary>
    ''' Passes the address through fields on Principal, which must be set before the Mapa child form
    ''' is opened.
    ''' </summary>
    Private Sub ToolStripButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton4.Click
        Principal.Rua = MoradaTextBox.Text
        Principal.Localidade = LocalidadeTextBox.Text
        Principal.Cidade = CidadeTextBox.Text
        Principal.CodPostal = Cod_PostalMaskedTextBox.Text
        Principal.AddChildForm(Of Mapa)(sender, True, Nothing)
    End Sub

    Private Sub GeralToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GeralToolStripMenuItem.Click
        Dim Str As String = String.Empty
        ' The sort order depends on clickedColumn, set elsewhere in the class.
        Dim report As New Report

        ' "1" sorts by name; "NADA", "0" and any other column sort by code.
        Select Case clickedColumn
            Case "NADA"
                Str = "SELECT * FROM FORNECEDORES ORDER BY CODIGO_MANUAL"
            Case "0"
                Str = "SELECT * FROM FORNECEDORES ORDER BY CODIGO_MANUAL"
            Case "1"
                Str = "SELECT * FROM FORNECEDORES ORDER BY NOME"
            Case Else
                Str = "SELECT * FROM FORNECEDORES ORDER BY CODIGO_MANUAL"
        End Select

        Try
            ' The report file is loaded from the configured folder, and each of its connections is
            ' pointed at the application's database. Any failure here is reported as a missing
            ' report file.
            report.Load(My.Settings.Reports & "\ListagemFornecedores.frx")
            For kk As Integer = 0 To report.Dictionary.Connections.Count - 1
                report.Dictionary.Connections(kk).ConnectionString = My.Settings.BrirobexConnectionString
            Next
        Catch
            MessageBox.Show("Ficheiro de relatório não encontrado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End Try

        ' Replaces the query of the ADOQuery1 data source so the listing uses the chosen sort
        ' order.
        CType(report.GetDataSource("ADOQuery1"), FastReport.Data.TableDataSource).SelectCommand = Str

        FastReport.Utils.Config.PreviewSettings.Buttons = FastReport.PreviewButtons.All
        report.Show()
        report.Dispose()
    End Sub

End Class
