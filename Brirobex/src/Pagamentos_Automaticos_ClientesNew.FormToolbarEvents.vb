' Handles the lifecycle and toolbar events of the automatic client payments form. Load builds the
' form structure, hides the payments grid and menu, creates the model context and reads the email
' notification settings into fields. Shown then opens that context and either loads the data and
' enters Master mode or closes the form, and Closed closes and releases the context. Most toolbar
' handlers log the click with user, date, time and form title, then delegate to the save, remove
' and print routines or move between Master, Transition and Detail modes. Compute records the
' chosen client, drops unselected documents from _documentoCbPorLiquidarList and clears
' _pagamentoAutoCliCb before entering Detail.
Imports NorriTix
Imports FastReport
Imports Brirobex.Model.Notify
Imports QRCoder
Imports BrirobexComponents

Partial Public Class Pagamentos_Automaticos_ClientesNew
    Inherits DevComponents.DotNetBar.Office2007Form

    ''' <summary>
    ''' The model context is only created here and is opened later in Shown, so nothing in Load can
    ''' read the database.
    ''' </summary>
    Private Sub Pagamentos_Automaticos_ClientesNew_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '/// tooltip
        Dim Tip1 As New System.Windows.Forms.ToolTip()
        Tip1.SetToolTip(BtnPagamentoValorUnlock, "Existe valor não atribuído. Desbloquear e acrescentar valor a pagamento?")
        '/// inicio de form
        LoadFormStruct(True)
        ClearFormData(True)
        '/// o datagrid precisa de estar invisivel ate a form estar totalmente inicializada para nao consumir demasiado tempo no load
        DgvPagamentos.Visible = False
        MnuPagamentos.Visible = False
        '/// open model manager
        _modelContext = New Model.ModelContext(My.Settings.BrirobexConnectionString)
        '/// notify settings
        _emailNotifySmtp = _Get_Notify_SMTP()
        ' Each notification setting is read once here and kept in its own form field.
        _emailNotifyPort = _Get_Notify_PORT()
        _emailNotifySsl = _Get_Notify_SSL()
        _emailNotifyFrom = _Get_Notify_FROMEMAIL()
        _emailNotifyBcc = _Get_Notify_BccEMAIL()
        _emailNotifyUsername = _Get_Notify_USERNAME()
        _emailNotifyPassword = _Get_Notify_USERPASS()
    End Sub

    ''' <summary>
    ''' If the context fails to open, the user is warned and the form closes without loading data,
    ''' and the grid and menu stay hidden.
    ''' </summary>
    Private Sub Pagamentos_Automaticos_ClientesNew_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        '/// open model manager e dados iniciais
        If Not _modelContext.Open() Then
            Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - INICIO - " & "Erro ao aceder a base de dados!")
            Dim msg As String = "Erro ao aceder a base de dados!"
            MessageBox.Show(msg, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Me.Close()
        Else
            '/// inicio de form
            LoadFormData(True)
            ' The data is loaded before Master mode is entered, and the grid and menu are made
            ' visible only after both steps.
            ChangeFormMode(FormModeEnum.Master, Nothing)
            '/// o datagrid precisa de estar invisivel ate a form estar totalmente inicializada para nao consumir demasiado tempo no load
            DgvPagamentos.Visible = True
            MnuPagamentos.Visible = True
        End If
        ' This runs on both branches, so the INICIO entry is logged even after Close was called on
        ' a failed open.
        Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - INICIO")
    End Sub

    ''' <summary>
    ''' This only logs and never sets e.Cancel, so closing always goes ahead.
    ''' </summary>
    Private Sub Pagamentos_Automaticos_ClientesNew_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & "FECHO")
    End Sub


    ''' <summary>
    ''' This runs after FormClosing and closes the context before the reference is dropped and the
    ''' form data is cleared.
    ''' </summary>
    Private Sub Pagamentos_Automaticos_ClientesNew_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed
        '/// close model manager
        _modelContext.Close()
        _modelContext = Nothing
        '/// limpa a mem
        ClearFormData(True)
    End Sub

    Private Sub BtnToolbarCreateNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnToolbarCreateNew.Click
        Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & "Click: " & Me.BtnToolbarCreateNew.Name)
        ' New goes to Transition rather than straight to Detail. Cancel from Detail with no
        ' current payment also returns here.
        ChangeFormMode(FormModeEnum.Transition, Nothing)
    End Sub

    Private Sub BtnToolbarCreateDevolucao_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnToolbarCreateDevolucao.Click
        Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & "Click: " & Me.BtnToolbarCreateDevolucao.Name)
        ' This opens DevolucaoCheque as a separate child form and does not change this form's mode
        ' or data.
        Principal.AddChildForm(Of DevolucaoCheque)(sender, True, Nothing)
    End Sub

    Private Sub BtnToolbarSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnToolbarSave.Click
        Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & "Click: " & Me.BtnToolbarSave.Name)
        SaveFormData()
    End Sub

    Private Sub BtnToolbarRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnToolbarRemove.Click
        Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & "Click: " & Me.BtnToolbarRemove.Name)
        RemoveFormData()
    End Sub

    Private Sub BtnToolbarCompute_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnToolbarCompute.Click
        Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & "Click: " & Me.BtnToolbarCompute.Name)

        ' The id starts at 0. If there is no current client row or its Codigo cell cannot be
        ' converted to Long, the error is logged and shown and the handler stops before any state
        ' changes.
        Dim documentoCliId = 0L
        Try
            documentoCliId = CType(Me.DgvClientes.CurrentRow.Cells("Codigo").Value, Long)
        Catch ex As Exception
            Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & "ERRO - " & "Erro ao ler id de cliente!")
            Dim msg As String = "Erro ao ler id de cliente!"
            MessageBox.Show(msg, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End Try
        ' The client id is stored before any documents are pruned, so a later failure in the loop
        ' still leaves it set.
        _lastClienteId = documentoCliId
        'remover itens não selecionados
        If Me.DgvClienteDocumentos.SelectedRows.Count Then
            For Each row As DataGridViewRow In Me.DgvClienteDocumentos.Rows
                If Not row.Selected Then
                    Dim documentoCbId = 0L
                    Try
                        ' An unreadable Codigo_Auto stops the loop. Keys removed in earlier
                        ' iterations stay removed and the mode does not change.
                        documentoCbId = CType(row.Cells("Codigo_Auto").Value, Long)
                    Catch ex As Exception
                        Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & "ERRO - " & "Erro ao obter id de documento a pagar!")
                        Dim msg As String = "Erro ao obter id de documento a pagar!"
                        MessageBox.Show(msg, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Exit Sub
                    End Try
                    ' The list is keyed by the string form of the Codigo_Auto id, so the Long is
                    ' converted before lookup and removal.
                    If _documentoCbPorLiquidarList.Keys.Contains(documentoCbId.ToString) Then
                        _documentoCbPorLiquidarList.Remove(documentoCbId.ToString)
                    End If
                End If
            Next

        End If
        ' Clearing the current payment makes Detail start without one. Cancel tests this field to
        ' choose where to return.
        _pagamentoAutoCliCb = Nothing

        ChangeFormMode(FormModeEnum.Detail, Nothing)

    End Sub

    Private Sub BtnToolbarPrintLogo1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnToolbarPrintLogo1.Click
        Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & "Click: " & Me.BtnToolbarPrintLogo1.Name)
        ' The Logo1 button passes True and the Logo0 button passes False to the same detail print
        ' routine.
        PrintFormDetailData(True)
    End Sub

    Private Sub BtnToolbarPrintLogo0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnToolbarPrintLogo0.Click
        Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & "Click: " & Me.BtnToolbarPrintLogo0.Name)
        PrintFormDetailData(False)
    End Sub

    Private Sub BtnToolbarPrintList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnToolbarPrintList.Click
        Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & "Click: " & Me.BtnToolbarPrintList.Name)
        PrintFormMasterData()
    End Sub

    Private Sub BtnToolbarReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnToolbarReport.Click
        Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & "Click: " & Me.BtnToolbarReport.Name)
        '/// abre form filha
        Principal.AddChildFormArgs(GetType(MapaPagamentos), sender, New Object() {"Clientes"}, True, Nothing)
    End Sub

    Private Sub BtnToolbarCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnToolbarCancel.Click
        ' In Detail mode, a Nothing payment leads back to Transition and any other value leads to
        ' Master. Every other mode goes to Master, and the payment field is cleared on every path.
        Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & "Click: " & Me.BtnToolbarCancel.Name)
        'reinicio de form
        If _formMode = FormModeEnum.Detail Then
            If IsNothing(_pagamentoAutoCliCb) Then
                ' sem alterações, volta a criar documento de cobranca
                _pagamentoAutoCliCb = Nothing
                ChangeFormMode(FormModeEnum.Transition, Nothing)
            Else
                'continua em alterações de documento de cobranca
                _pagamentoAutoCliCb = Nothing
                ChangeFormMode(FormModeEnum.Master, Nothing)
            End If
        Else
            _pagamentoAutoCliCb = Nothing
            ChangeFormMode(FormModeEnum.Master, Nothing)
        End If

    End Sub

    Private Sub LblPagamentosFind_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LblPagamentosFind.DoubleClick
        Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & "DClick: " & Me.LblPagamentosFind.Name)
        ' A double-click on the label empties the payments filter text box.
        TxtPagamentosFilter.Text = ""
    End Sub

End Class
