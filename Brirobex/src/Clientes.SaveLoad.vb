' Validates, saves and loads client records on this form, and handles its close, key and click
' events. The save handler checks the fields in a fixed order and returns on the first failure. It
' then opens a transaction on the shared _modelContext and copies the client name onto documents
' and receipts. Next it writes the CLIENTES row through the table adapter, stores the VAT
' exemption code and commits. Any failure after the transaction starts rolls back and closes the
' form. Load fills the lookup and client tables, sets up the grid columns and creates the
' _modelContext that the save handler needs, and NewCliente decides which NIF and code checks
' apply.
Partial Public Class Clientes
    Inherits DevComponents.DotNetBar.Office2007Form

    '--------------------- Inalterações a efectuar aos Registos na Tabela de Clientes ------------------------
    Private Sub CLIENTESBindingNavigatorSaveItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CLIENTESBindingNavigatorSaveItem.Click
        ' Both accounting settings are re-read on every save attempt, before any validation can
        ' leave the handler.
        ExportaContab = GetExportaContabilidade()
        PContab = GetContabilidade()


        ' FAZ UNDO AS ALTERAÇÕES PARA PODER PROVOCA O EVENTO Click PARA GRAVAR
        SuperTabControl1.SelectedTabIndex = 2
        SuperTabControl1.SelectedTabIndex = 0
        SuperTabControl1.SelectedTabIndex = 0

        ' New clients need a nine-digit NIF that no other client has; existing clients only get
        ' the length check, and a zero NIF is accepted there.
        If NewCliente = True Then
            'Verifica se o utilizador já introduziu os 9 digitos do NIF correctamente
            If NacionalRadioButton.Checked = True Then
                ' Val ignores blanks and stops at the first non-digit, and the leading zeros are
                ' lost when its number becomes a string: "501 234 567" gives 501234567 (9 digits,
                ' passes), but "012345678" gives 12345678 (8 digits, rejected).
                If Val(NIFTextBox.Text).ToString.Length <> 9 Then
                    BrirobexComponents.MessageBox.Show("NIF de cliente inválido!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End If
                'Verifica se o NIF já existe
                If Verifica_NIF_CLI(NIFTextBox.Text) = True Then
                    BrirobexComponents.MessageBox.Show("NIF de cliente já existente!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End If
            End If
        Else
            If NacionalRadioButton.Checked = True Then
                ' An empty or all-zero NIF parses to 0, whose string "0" has length 1, so it goes
                ' to the branch below instead of the error message.
                If Val(NIFTextBox.Text.Replace(" ", "")).ToString.Length <> 9 Then
                    If Val(NIFTextBox.Text.Replace(" ", "")).ToString = "0" Then
                        ' The "000 000 000" placeholder is only allowed for existing clients; a
                        ' new national client with a zero NIF is rejected by the check above.
                        NIFTextBox.Text = "000 000 000"
                    Else
                        BrirobexComponents.MessageBox.Show("NIF de cliente inválido! : " & Val(NIFTextBox.Text.Replace(" ", "")).ToString, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Exit Sub
                    End If
                End If
            End If
        End If

        'Verifica se o utilizador já introduziu o email do novo cliente
        If EmailTextBox.Text.Length = 0 Then
            ' Each required-field check returns before anything is written, so the order of the
            ' checks decides which message the user sees first.
            BrirobexComponents.MessageBox.Show("Tem de especificar o email do cliente!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        'Verifica se o utilizador já inseriu o código do cliente
        If Codigo_ManualTextBox.Text.Length = 0 Then
            BrirobexComponents.MessageBox.Show("Tem de especificar o código do cliente!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        'Verifica se o utilizador já inseriu as condições de pagamento do novo cliente
        If PagamentoComboBox.Text.Length = 0 Then
            BrirobexComponents.MessageBox.Show("Tem de especificar as condições de pagamento do cliente!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        'Verifica se o utilizador já inseriu a taxa de iva que o novo cliente pertence
        If Tipo_IVAComboBox.Text.Length = 0 Then
            BrirobexComponents.MessageBox.Show("Tem de especificar a taxa de iva do cliente!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        'Verifica se o utilizador já inseriu a zona em que se insere o novo cliente
        If Zona_ClienteComboBox.Text.Length = 0 Then
            BrirobexComponents.MessageBox.Show("Tem de especificar a zona do cliente!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        'Verifica se o codigo manual do cliente não está repetido
        If NewCliente = True Then
            ' On a duplicate code the box gets a freshly generated code and the save stops, so the
            ' user must press save again to accept it.
            If CStr(Verifica_Novo_Codigo(Codigo_ManualTextBox.Text)) Then
                BrirobexComponents.MessageBox.Show("Código de cliente já existente!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Codigo_ManualTextBox.Text = Gerar_Novo_Codigo.ToString
                Exit Sub
            End If
        End If

        'Coloco o Nome da firma igual ao nome do Cliente caso não se preencha
        If Nome_FirmaTextBox.Text.Length = 0 Then
            Nome_FirmaTextBox.Text = Nome_ClienteTextBox.Text
        End If

        'Preenche automaticamente o campo relativo ao Criador do Cliente
        Dim minuto As String = Date.Now.Minute.ToString
        ' Pads the minute to two digits (5 becomes "05") for the Criado_por stamp built further
        ' down; hour, day and month stay unpadded.
        If minuto.Length = 1 Then minuto = "0" & minuto

        'Verifica se o Utilizador preencheu o campo relativo ao País do Cliente
        If PaisComboBox.Text.Length = 0 Then
            BrirobexComponents.MessageBox.Show("Tem de especificar o País do cliente!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        'Verifica se o Utilizador preencheu o campo relativo à moeda do cliente, ou seja, se o cliente é europeu ou não

        If MoedaComboBox.Text.Length = 0 Then
            BrirobexComponents.MessageBox.Show("Tem de especificar a moeda do cliente!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        'Verifica se o campo do Código Postal tem o formato correcto
        If NacionalRadioButton.Checked = True Then
            ' Only national clients are checked; a complete entry in the 0000-000 pattern, such as
            ' 4000-123, is eight characters long.
            If Cod_PostalMaskedTextBox.Text.Length < 8 Then
                BrirobexComponents.MessageBox.Show("Código postal incompleto!" & Chr(10) & Chr(13) & "Tem de introduzir o código postal no formato 0000-000",
                                Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                Exit Sub
            End If
        End If

        'BEGIN TRANSACTION
        Dim CodigoDoRegimeDeIsencaoDoCliente = RIsencaoComboBox.SelectedItem
        ' The selected exemption regime is mapped to its code here; Nothing means no mapping was
        ' found, and the save stops before any transaction opens.
        Dim RIsencaoCode As String = RIsencaoCodeFromRIsencaoComboBox()

        If IsNothing(RIsencaoCode) Then
            BrirobexComponents.MessageBox.Show("Não foi possível mapear o código do regime de isenção de IVA!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        ' The selected VAT rate is read from the bound row's Taxa column; a rate of 0 combined
        ' with code M17 is rejected, while any other rate accepts M17.
        If DirectCast(Tipo_IVAComboBox.SelectedItem, DataRowView)("Taxa") = 0 Then 'A taxa de iva selecionada corresponde a 0?
            If RIsencaoCode = "M17" Then
                BrirobexComponents.MessageBox.Show("Tem de Selecionar um Motivo de Isenção de IVA!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
        End If

        ' Written into the bound field just before the update, so the stamp (for example "<user> a
        ' d/m/yyyy às 9:05") is replaced on every successful save, not only on creation.
        Criado_porTextBox.Text = TextBox1.Text & " a " & Date.Now.Date.Day.ToString & "/" & Date.Now.Date.Month.ToString & "/" & Date.Now.Date.Year.ToString & " às " & Date.Now.Hour.ToString & ":" & minuto

        ' The adapter has to share the context's connection before the transaction starts, so that
        ' the transaction attached below belongs to the same connection.
        CLIENTESTableAdapter.Connection = _modelContext.SqlConnection
        If Not _modelContext.BeginTransaction() Then
            BrirobexComponents.MessageBox.Show("Não foi possível Iniciar Transação!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        CLIENTESTableAdapter.Transaction = _modelContext.SqlTransaction
        ' Client names on documents are updated before the client row itself; if that fails,
        ' nothing has been written yet beyond what the rollback undoes.
        If Actualiza_Nome_Clientes(_modelContext) = -1 Then
            _modelContext.RollbackTransaction()
            BrirobexComponents.MessageBox.Show("Erro ao actualizar nome de cliente nos documentos!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        Try
            ' Validate and the explicit WriteValue push pending edits, including the SEPA date
            ' picker's value, into the data source; EndEdit then commits the current row to the
            ' DataTable, and Update sends it inside the open transaction.
            Me.Validate()
            Me.DataSEPADateTimePicker.DataBindings(0).WriteValue()
            Me.CLIENTESBindingSource.EndEdit()
            Me.CLIENTESTableAdapter.Update(Me.BrirobexDataSet.CLIENTES)
        Catch ex As Exception
            _modelContext.RollbackTransaction()
            BrirobexComponents.MessageBox.Show("Erro ao actualizar cliente!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            ' Failures after the transaction has started close the form; failures during
            ' validation leave it open so the user can correct the fields.
            Me.Close()
            Exit Sub
        End Try

        Dim CodigoCliente As String = Nothing
        ' Accepts codes of 1 to 10 characters that are numeric and between 1 and 999999999:
        ' "0000012" is kept as written (value 12), while "1234567890" is rejected for exceeding
        ' the upper bound.
        If Codigo_ManualTextBox.Text.Trim.Length > 0 And Codigo_ManualTextBox.Text.Trim.Length <= 10 Then
            If IsNumeric(Codigo_ManualTextBox.Text.Trim) Then
                If CLng(Codigo_ManualTextBox.Text.Trim) > 0 And CLng(Codigo_ManualTextBox.Text.Trim) <= 999999999 Then
                    CodigoCliente = Codigo_ManualTextBox.Text.Trim
                End If
            End If
        End If

        ' IsNumeric(Nothing) is False, so any code rejected above reaches this rollback, which
        ' also undoes the row update already sent.
        If Not IsNumeric(CodigoCliente) Then
            _modelContext.RollbackTransaction()
            BrirobexComponents.MessageBox.Show("Erro ao obter código de cliente!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Me.Close()
            Exit Sub
        End If

        ' The exemption code is stored through a separate call keyed by the validated client code;
        ' if it fails, the name and row updates made earlier are rolled back.
        If Not RIsencaoCodeDatabaseUpdate(CodigoCliente, RIsencaoCode) Then
            _modelContext.RollbackTransaction()
            BrirobexComponents.MessageBox.Show("Erro ao actualizar código de Regime de Isenção!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Me.Close()
            Exit Sub
        End If

        ' Commit is the last database step; the form only leaves edit mode after it succeeds.
        If Not _modelContext.CommitTransaction() Then
            _modelContext.RollbackTransaction()
            BrirobexComponents.MessageBox.Show("Não foi possível submeter Transação!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Me.Close()
            Exit Sub
        End If

        'Coloco o Painel que contem os dados principais de novo visível
        Me.Panel1.Visible = True

        ' Only reached after a commit; clearing NewCliente makes the next save treat the record as
        ' existing, which skips the NIF uniqueness and duplicate-code checks.
        Me.ApplyFormEditMode(False)

        NewCliente = False
    End Sub

    ''' <summary>
    ''' Returns 0 on success and -1 if either UPDATE throws. One SqlCommand is reused, with its
    ''' parameters cleared between statements, and both statements run on the caller's connection
    ''' and transaction, so a rollback by the caller undoes them. For a code with no documents or
    ''' receipts yet, both touch zero rows and still return 0.
    ''' </summary>
    Private Function Actualiza_Nome_Clientes(ByRef modelContext As Model.ModelContext)
        Try
            'Altera o Nome do Cliente nos Documentos
            Dim SqlCmd As New SqlClient.SqlCommand
            With SqlCmd
                .CommandType = CommandType.Text
                ' Only documents whose TIPO_DOC is in the listed set get the new name; every
                ' receipt of the client is renamed by the second statement.
                .CommandText = "UPDATE DOCUMENTO_CB SET NOME_CLIENTE = @NomeCliente WHERE (COD_CLIENTE = @CodCliente) AND (TIPO_DOC IN (1,2,3,4,5,6,7,8,9,10,11,12,13,19))"
                .Parameters.Clear()
                .Parameters.AddWithValue("@NomeCliente", Nome_ClienteTextBox.Text)
                .Parameters.AddWithValue("@CodCliente", Codigo_ManualTextBox.Text)
                .Connection = modelContext.SqlConnection
                .Transaction = modelContext.SqlTransaction
            End With
            SqlCmd.ExecuteNonQuery()
            'Actualiza o nome da empresa nos recibos
            With SqlCmd
                .CommandType = CommandType.Text
                .CommandText = "UPDATE RECIBOS_CB SET NOME_CLIENTE = @NomeCliente WHERE COD_CLIENTE = @CodCliente"
                .Parameters.Clear()
                .Parameters.AddWithValue("@NomeCliente", Nome_ClienteTextBox.Text)
                .Parameters.AddWithValue("@CodCliente", Codigo_ManualTextBox.Text)
                .Connection = modelContext.SqlConnection
                .Transaction = modelContext.SqlTransaction
            End With
            SqlCmd.ExecuteNonQuery()
        Catch ex As Exception
            Return -1 'Retorna -1 em caso de Erro
        End Try

        Return 0
    End Function

    ''' <summary>
    ''' Opens its own connection from the settings, outside the save transaction, and counts clients
    ''' whose NIF matches once spaces are stripped on both sides, so "501 234 567" matches a stored
    ''' "501234567". Returns True for any non-zero count, including -1 after an error.
    ''' </summary>
    Private Function Verifica_NIF_CLI(ByVal NIFCli As String)
        Dim NumReg As Integer = 0
        Dim SqlConn As SqlClient.SqlConnection = Nothing
        Dim SqlCmd As SqlClient.SqlCommand
        Dim connStr As String = My.Settings.BrirobexConnectionString

        Try
            SqlConn = New SqlClient.SqlConnection(connStr)
            SqlCmd = New SqlClient.SqlCommand
            With SqlCmd
                .CommandType = CommandType.Text
                .CommandText = "select count (replace(NIF,' ','')) from clientes where (replace(NIF,' ','')) = (replace(@NIF,' ',''))"
                .Parameters.AddWithValue("@NIF", NIFCli)
                .Connection = SqlConn
            End With
            SqlConn.Open()
            ' ExecuteScalar returns the count as an Object, which is converted to Integer on
            ' assignment.
            NumReg = SqlCmd.ExecuteScalar
        Catch ex As Exception
            BrirobexComponents.MessageBox.Show("Erro ao verificar NIF do cliente!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            NumReg = -1
        Finally
            SqlConn.Close()
        End Try

        If NumReg = 0 Then
            Return False
        Else
            Return True
        End If
    End Function

    Private Sub Clientes_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Click
        ' Clicking the form's own surface hides the rappel grid.
        TIPO_RAPPELDataGridView.Visible = False
    End Sub

    Private Sub Clientes_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Writes a log entry of the form "user : date - time @ form title - FECHAR" each time the
        ' form closes.
        Escreve_Log(Principal.lblUser.Text & " : " & DateAndTime.Now.ToShortDateString & " - " & DateAndTime.Now.ToLongTimeString & " @ " & Me.Text & " - " & "FECHAR")
        Principal.Refresh()
    End Sub

    Private Sub Clientes_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Only the first character of the user level text is compared; VB converts it to match the
        ' numeric cases, so levels 1 and 2 get F2 to add a record, and level 3 or any other value
        ' gets no shortcut.
        Dim Result As String = Principal.User_Level.Text.Substring(0, 1)
        Select Case Result
            Case 1
                If e.KeyCode = Keys.F2 Then
                    Me.BindingNavigatorAddNewItem.PerformClick()
                End If
            Case 2
                If e.KeyCode = Keys.F2 Then
                    Me.BindingNavigatorAddNewItem.PerformClick()
                End If
            Case 3
        End Select
    End Sub

    Private Sub Clientes_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.WindowState = FormWindowState.Maximized
        Principal.Refresh()

        ' Every lookup table is filled into the shared BrirobexDataSet before CLIENTES itself.
        Me.CATEGORIASTableAdapter.Fill(Me.BrirobexDataSet.CATEGORIAS)
        Me.Descontos_SubCategoriaTableAdapter.Fill(Me.BrirobexDataSet.Descontos_SubCategoria)
        Me.ISENCOES_IVATableAdapter.Fill(Me.BrirobexDataSet.ISENCOES_IVA)
        Me.TBPRECOS_CBTableAdapter.Fill(Me.BrirobexDataSet.TBPRECOS_CB)
        Me.TIPOS_CLIENTETableAdapter.Fill(Me.BrirobexDataSet.TIPOS_CLIENTE)
        Me.TIPOS_IVATableAdapter.Fill(Me.BrirobexDataSet.TIPOS_IVA)
        Me.GRUPOS_CLIENTESTableAdapter.Fill(Me.BrirobexDataSet.GRUPOS_CLIENTES)
        Me.TIPO_RAPPELTableAdapter.Fill(Me.BrirobexDataSet.TIPO_RAPPEL)
        Me.ZONASTableAdapter.Fill(Me.BrirobexDataSet.ZONAS)
        Me.TIPOS_DESCONTOSTableAdapter.Fill(Me.BrirobexDataSet.TIPOS_DESCONTOS)
        Me.COND_PAGAMENTOTableAdapter.Fill(Me.BrirobexDataSet.COND_PAGAMENTO)
        Me.TIPO_MOEDATableAdapter.Fill(Me.BrirobexDataSet.TIPO_MOEDA)
        Me.PAISESTableAdapter.Fill(Me.BrirobexDataSet.PAISES)
        Me.CLIENTESTableAdapter.Fill(Me.BrirobexDataSet.CLIENTES)

        Me.Panel1.Visible = True
        Me.ApplyFormEditMode(False)

        'Altera os nomes das colunas
        SuperGridControl1.PrimaryGrid.Columns("Nome_Cliente").Visible = True
        SuperGridControl1.PrimaryGrid.Columns("Telefone_1").Visible = True
        SuperGridControl1.PrimaryGrid.Columns("Fax").Visible = True
        SuperGridControl1.PrimaryGrid.Columns("NIF").Visible = True
        SuperGridControl1.PrimaryGrid.Columns("Codigo_Manual").Visible = True
        SuperGridControl1.PrimaryGrid.Columns("Nome_Cliente").HeaderText = "Nome"
        SuperGridControl1.PrimaryGrid.Columns("Telefone_1").HeaderText = "Telefone"
        SuperGridControl1.PrimaryGrid.Columns("Codigo_Manual").HeaderText = "Código"
        ' Moves the client code to the first grid column; the rest of the block shows the list
        ' columns and hides every detail column.
        SuperGridControl1.PrimaryGrid.Columns("Codigo_Manual").DisplayIndex = 0
        SuperGridControl1.PrimaryGrid.Columns("Cod_Postal").Visible = True
        SuperGridControl1.PrimaryGrid.Columns("Cod_Postal").HeaderText = "Cod. Postal"
        SuperGridControl1.PrimaryGrid.Columns("Codigo").Visible = False
        SuperGridControl1.PrimaryGrid.Columns("Nome_Firma").Visible = False
        SuperGridControl1.PrimaryGrid.Columns("Morada").Visible = False
        SuperGridControl1.PrimaryGrid.Columns("Localidade").Visible = False
        SuperGridControl1.PrimaryGrid.Columns("Cidade").Visible = False
        SuperGridControl1.PrimaryGrid.Columns("Distrito").Visible = False
        SuperGridControl1.PrimaryGrid.Columns("Email").Visible = False
        SuperGridControl1.PrimaryGrid.Columns("Telefone_2").Visible = False
        SuperGridControl1.PrimaryGrid.Columns("Telemovel").Visible = False
        SuperGridControl1.PrimaryGrid.Columns("Morada_2").Visible = False
        SuperGridControl1.PrimaryGrid.Columns("Localidade_2").Visible = False
        SuperGridControl1.PrimaryGrid.Columns("Cod_Postal_2").Visible = False
        SuperGridControl1.PrimaryGrid.Columns("Cidade_2").Visible = False
        SuperGridControl1.PrimaryGrid.Columns("Distrito_2").Visible = False
        SuperGridControl1.PrimaryGrid.Columns("Contacto").Visible = False
        SuperGridControl1.PrimaryGrid.Columns("Data_Criacao").Visible = False
        SuperGridControl1.PrimaryGrid.Columns("Criado_por").Visible = False
        SuperGridControl1.PrimaryGrid.Columns("Pais").Visible = False
        SuperGridControl1.PrimaryGrid.Columns("Moeda").Visible = False
        SuperGridControl1.PrimaryGrid.Columns("Observacoes").Visible = False
        SuperGridControl1.PrimaryGrid.Columns("Activo").Visible = False
        SuperGridControl1.PrimaryGrid.Columns("Zona_Cliente").Visible = False
        SuperGridControl1.PrimaryGrid.Columns("Nome_Banco").Visible = False
        SuperGridControl1.PrimaryGrid.Columns("NIB").Visible = False
        SuperGridControl1.PrimaryGrid.Columns("Morada_Banco").Visible = False
        SuperGridControl1.PrimaryGrid.Columns("Localidade_Banco").Visible = False
        SuperGridControl1.PrimaryGrid.Columns("Cod_Postal_Banco").Visible = False
        SuperGridControl1.PrimaryGrid.Columns("Distrito_Banco").Visible = False
        SuperGridControl1.PrimaryGrid.Columns("Grupo_Clientes").Visible = False
        SuperGridControl1.PrimaryGrid.Columns("Pagamento").Visible = False
        SuperGridControl1.PrimaryGrid.Columns("Tipo_Rappel").Visible = False
        SuperGridControl1.PrimaryGrid.Columns("Limite_Credito").Visible = False
        SuperGridControl1.PrimaryGrid.Columns("Preco_Grossista").Visible = False
        SuperGridControl1.PrimaryGrid.Columns("Dias_Pagamento").Visible = False
        SuperGridControl1.PrimaryGrid.Columns("Desconto_PP").Visible = False
        SuperGridControl1.PrimaryGrid.Columns("Tipo_Cliente").Visible = False
        SuperGridControl1.PrimaryGrid.Columns("Tipo_IVA").Visible = False
        SuperGridControl1.PrimaryGrid.Columns("Serie_Facturas").Visible = False
        SuperGridControl1.PrimaryGrid.Columns("NCopias").Visible = False
        SuperGridControl1.PrimaryGrid.Columns("IBAN").Visible = False
        SuperGridControl1.PrimaryGrid.Columns("SWIFT").Visible = False
        SuperGridControl1.PrimaryGrid.Columns("Nacional").Visible = False
        SuperGridControl1.PrimaryGrid.Columns("Estrangeiro").Visible = False
        SuperGridControl1.PrimaryGrid.Columns("Desconto_1").Visible = False
        SuperGridControl1.PrimaryGrid.Columns("Desconto_2").Visible = False
        SuperGridControl1.PrimaryGrid.Columns("Desconto_3").Visible = False
        SuperGridControl1.PrimaryGrid.Columns("ClientePP").Visible = False
        SuperGridControl1.PrimaryGrid.Columns("www").Visible = False
        SuperGridControl1.PrimaryGrid.Columns("Tb_Precos").Visible = False
        SuperGridControl1.PrimaryGrid.Columns("SelfBillingIndicator").Visible = False
        SuperGridControl1.PrimaryGrid.Columns("RIsencao").Visible = False
        SuperGridControl1.PrimaryGrid.Columns("Morada_3").Visible = False
        SuperGridControl1.PrimaryGrid.Columns("Localidade_3").Visible = False
        SuperGridControl1.PrimaryGrid.Columns("Cod_Postal_3").Visible = False
        SuperGridControl1.PrimaryGrid.Columns("Cidade_3").Visible = False
        SuperGridControl1.PrimaryGrid.Columns("Distrito_3").Visible = False
        SuperGridControl1.PrimaryGrid.Columns("Pais_3").Visible = False
        SuperGridControl1.PrimaryGrid.Columns("VEND").Visible = False
        SuperGridControl1.PrimaryGrid.Columns("DescVS").Visible = False
        SuperGridControl1.PrimaryGrid.Columns("DescVD").Visible = False
        SuperGridControl1.PrimaryGrid.Columns("DescVT").Visible = False
        SuperGridControl1.PrimaryGrid.Columns("DescPC").Visible = False
        SuperGridControl1.PrimaryGrid.Columns("DescVTp").Visible = False
        SuperGridControl1.PrimaryGrid.Columns("Percent_Retencao").Visible = False
        SuperGridControl1.PrimaryGrid.Columns("IdSEPA").Visible = False
        SuperGridControl1.PrimaryGrid.Columns("DataSEPA").Visible = False
        SuperGridControl1.PrimaryGrid.Columns("ContratoSEPA").Visible = False
        SuperGridControl1.PrimaryGrid.Columns("Mandato_SEPA").Visible = False
        ' The name column takes up whatever width the other visible columns leave.
        SuperGridControl1.PrimaryGrid.Columns("Nome_Cliente").AutoSizeMode = DevComponents.DotNetBar.SuperGrid.ColumnAutoSizeMode.Fill
        ' Limits typed observations to 650 characters.
        ObservacoesTextBox.MaxLength = 650

        ' The save handler needs the context created here; if it cannot be opened, the form closes
        ' straight after loading.
        _modelContext = New Model.ModelContext(My.Settings.BrirobexConnectionString)
        If Not _modelContext.Open() Then
            BrirobexComponents.MessageBox.Show("Erro ao aceder a base de dados!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Me.Close()
        End If
    End Sub

    Private Sub Clientes_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' The flag only turns True once the form is shown, so it stays False throughout Load,
        ' including the table fills and grid changes.
        Me._isFormLoaded = True
    End Sub


End Class
