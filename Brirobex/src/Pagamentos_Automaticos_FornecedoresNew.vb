' Runs the window for automatic supplier payments: setting up and tearing down its database
' context, routing toolbar clicks, and refiltering the payment list. Load builds the controls,
' hides the payment grid and menu, and creates _modelContext without opening it. Shown opens the
' context and either closes the form or loads data, enters Master mode and reveals the grid.
' Toolbar handlers log each click and then hand off to save, remove, print or mode-change methods,
' and Compute trims the pending document list before entering Detail mode. _modelContext,
' _formMode and _pagamentoAutoFornCb are shared by all these handlers, and Cancel and Compute use
' _pagamentoAutoFornCb being Nothing to choose the next mode.
Imports DevComponents.DotNetBar
Imports System.Linq
Imports System.Windows.Forms
Imports Brirobex.Model

Partial Public Class Pagamentos_Automaticos_FornecedoresNew
    Inherits DevComponents.DotNetBar.Office2007Form

    ''' <summary>
    ''' These controls are declared WithEvents so that the Handles clauses further down, such as the
    ''' ones for BtnToolbarReport and the print menu items, can bind to their events.
    ''' </summary>
    Friend WithEvents LblFornecedorDividaCurrency As System.Windows.Forms.Label
    Friend WithEvents LblFornecedorDivida As System.Windows.Forms.Label
    Friend WithEvents LblDocumentoDividaPercent As System.Windows.Forms.Label
    Friend WithEvents LblDocumentoDivida As System.Windows.Forms.Label
    Friend WithEvents TxtPagamentoModificado As System.Windows.Forms.TextBox
    Friend WithEvents TxtPagamentoCriado As System.Windows.Forms.TextBox
    Friend WithEvents BtnToolbarReport As System.Windows.Forms.ToolStripButton
    Friend WithEvents BtnToolbarPrint As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents BtnToolbarPrintLogo1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BtnToolbarPrintLogo0 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BtnToolbarPrintList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CmbPagamentoDocumentoBanco As ComboBox
    Friend WithEvents BtnPagamentoDocumento As DevComponents.DotNetBar.ButtonX
    Friend WithEvents LblPagamentoDocumentoCodigo As Label
    Friend WithEvents MnuPagamentosContext As ContextMenuStrip
    Friend WithEvents BtnPagamentosAnexoCreate As ToolStripMenuItem
    Friend WithEvents BtnPagamentosAnexoView As ToolStripMenuItem
    Friend WithEvents CmbPagamentosMesesFilter As ToolStripComboBox
    Friend WithEvents CmbPagamentosAnosFilter As ToolStripComboBox
    Friend WithEvents BtnPagamentoValorUnlock As Button
    Friend WithEvents TxtPagamentoDescricao As TextBox
    Friend WithEvents BtnValorPagamentoUnlock As Button
    Friend WithEvents LblPagamentoPaymentStatus As Label
    Friend WithEvents BtnToolbarWalletChecks As ToolStripButton
    Friend WithEvents RadPagamentoTipoMultibanco As RadioButton
    Friend WithEvents DtpPagamentoDocumentoData As DateTimePicker

#Region "Form (Load, Show and Close)"

    ''' <summary>
    ''' Runs before Shown, so the form is built and emptied before any database access is attempted.
    ''' </summary>
    Private Sub Pagamentos_Automaticos_FornecedoresNew_Load(sender As Object, e As EventArgs)
        Dim toolTip As New ToolTip()
        toolTip.SetToolTip(BtnPagamentoValorUnlock, "Existe valor não atribuído. Desbloquear e acrescentar valor a pagamento?")

        '' Load Visual Elements
        LoadFormStruct(True)
        ClearFormData(True)

        '' Start Invisible
        DgvPagamentos.Visible = False
        MnuPagamentos.Visible = False

        ' The context is only constructed here and is opened in Shown. Until this line runs,
        ' TxtPagamentosFilter_TextChanged sees Nothing and skips its query, so text changes raised
        ' while the form is being built do not touch the database.
        _modelContext = New ModelContext(My.Settings.BrirobexConnectionString)
    End Sub

    ''' <summary>
    ''' Everything that needs a live connection starts here, because Shown is raised after Load has
    ''' created _modelContext.
    ''' </summary>
    Private Sub Pagamentos_Automaticos_FornecedoresNew_Shown(sender As Object, e As EventArgs)
        '' No Connection No Fun
        If Not _modelContext.Open() Then
            ' After Me.Close the sub keeps running, so the INICIO log line at the end is also
            ' written when the connection fails.
            Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - INICIO - Erro ao aceder a base de dados!")
            BrirobexComponents.MessageBox.Show("Erro ao aceder a base de dados!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Me.Close()
        Else
            '' Database Connection exists
            '' Load Visual Elements
            LoadFormData(True)
            ' The grid and menu are made visible only after the data is loaded and the mode is
            ' set, and only when Open succeeded.
            ChangeFormMode(FormModeEnum.Master, Nothing)

            '' Go Visible
            DgvPagamentos.Visible = True
            MnuPagamentos.Visible = True
        End If

        Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - INICIO")
    End Sub

    Private Sub Pagamentos_Automaticos_FornecedoresNew_FormClosing(sender As Object, e As FormClosingEventArgs)
        Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - FECHO")
    End Sub

    ''' <summary>
    ''' Releases the context and sets it to Nothing. Any filter text change raised after this,
    ''' including one caused by ClearFormData, then exits early in TxtPagamentosFilter_TextChanged
    ''' instead of querying.
    ''' </summary>
    Private Sub Pagamentos_Automaticos_FornecedoresNew_Closed(sender As Object, e As EventArgs)
        _modelContext.Close()
        _modelContext = Nothing
        ClearFormData(True)
    End Sub

#End Region

#Region "ToolBar"

    Private Sub BtnToolbarCreateNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnToolbarCreate.Click
        Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - Click: " & BtnToolbarCreate.Name)
        ' Create does not build a record directly. It switches to Transition mode, where the
        ' supplier and documents are chosen before Compute moves on to Detail.
        ChangeFormMode(FormModeEnum.Transition, Nothing)
    End Sub

    Private Sub BtnToolbarSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnToolbarSave.Click
        Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - Click: " & BtnToolbarSave.Name)
        SaveFormData()
    End Sub

    Private Sub BtnToolbarRemove_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnToolbarRemove.Click
        Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - Click: " & BtnToolbarRemove.Name)
        RemoveFormData()
    End Sub

    ''' <summary>
    ''' Compute needs a current supplier row. If CurrentRow is Nothing, or Codigo cannot convert to
    ''' Int64 (for example a DBNull), the exception is caught, logged and shown, and the mode stays
    ''' unchanged.
    ''' </summary>
    Private Sub BtnToolbarCompute_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnToolbarCompute.Click
        Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - Click: " & BtnToolbarCompute.Name)
        Dim forId As Int64 = 0

        Try
            forId = DgvFornecedores.CurrentRow.Cells("Codigo").Value
        Catch ex As Exception
            Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - ERRO - Erro ao ler id de fornecedor!")
            BrirobexComponents.MessageBox.Show("Erro ao ler id de fornecedor!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End Try

        ''' Save Settings
        _lastFornecedorId = forId

        ''Remove Documents from List
        If DgvFornecedorDocumentos.SelectedRows.Count <> 0 Then
            For Each row As DataGridViewRow In DgvFornecedorDocumentos.Rows
                If Not row.Selected Then
                    Dim pagamentoOrigemId As Int64 = 0
                    Try
                        pagamentoOrigemId = row.Cells("Codigo_Auto").Value
                    Catch ex As Exception
                        Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - ERRO - Erro ao obter id de documento a pagar!")
                        BrirobexComponents.MessageBox.Show("Erro ao obter id de documento a pagar!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        ' Leaving here stops the loop partway. Keys already removed for earlier
                        ' rows stay removed, and ChangeFormMode is not called.
                        Exit Sub
                    End Try

                    ''''Remove
                    If _documentoCbPorLiquidarList.Keys.Contains(pagamentoOrigemId.ToString) Then
                        _documentoCbPorLiquidarList.Remove(pagamentoOrigemId.ToString)
                    End If
                End If
            Next
        End If

        ''' Change Mode
        _pagamentoAutoFornCb = Nothing
        ChangeFormMode(FormModeEnum.Detail, Nothing)

    End Sub

    Private Sub BtnToolbarPrintLogo1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnToolbarPrintLogo1.Click
        Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - Click: " & BtnToolbarPrintLogo1.Name)
        ' The two logo menu items differ only in the Boolean passed to PrintFormDetailData: True
        ' for Logo1 and False for Logo0.
        PrintFormDetailData(True)
    End Sub

    Private Sub BtnToolbarPrintLogo0_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnToolbarPrintLogo0.Click
        Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - Click: " & BtnToolbarPrintLogo0.Name)
        PrintFormDetailData(False)
    End Sub

    Private Sub BtnToolbarPrintList_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnToolbarPrintList.Click
        Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - Click: " & BtnToolbarPrintList.Name)
        PrintFormMasterData()
    End Sub

    Private Sub BtnToolbarReport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnToolbarReport.Click
        Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - Click: " & BtnToolbarReport.Name)

        '''''''''''''''''''''''''''''
        '''' Parent : Principal ''''
        Dim args(0) As Object
        args(0) = "Fornecedores"

        ' Opens MapaPagamentos as a child of Principal, passing the single string argument
        ' "Fornecedores".
        Principal.AddChildFormArgs(GetType(MapaPagamentos), sender, args, True, Nothing)
    End Sub

    Private Sub BtnToolbarWalletChecks_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnToolbarWalletChecks.Click
        Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - Click: " & BtnToolbarWalletChecks.Name)
        PrintFormWalletChecks()
    End Sub

    Private Sub BtnToolbarCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnToolbarCancel.Click
        Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - Click: " & BtnToolbarCancel.Name)

        ' Cancel & Destroy (Kill)
        If _formMode = FormModeEnum.Detail And IsNothing(_pagamentoAutoFornCb) Then
            _pagamentoAutoFornCb = Nothing
            ChangeFormMode(FormModeEnum.Transition, Nothing)
        Else
            _pagamentoAutoFornCb = Nothing
            ChangeFormMode(FormModeEnum.Master, Nothing)
        End If
    End Sub

#End Region

#Region "Navegacao"

    Private Sub LblPagamentosFind_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LblPagamentosFind.DoubleClick
        Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - DClick: " & LblPagamentosFind.Name)
        ' UnFilter
        TxtPagamentosFilter.Text = ""
    End Sub

    Private Sub TxtPagamentosFilter_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtPagamentosFilter.TextChanged
        ' This event can fire before Load creates the context or after Closed clears it, so a
        ' Nothing context skips the query.
        If IsNothing(_modelContext) Then
            Exit Sub
        Else
            ' get
            _pagamentosFilterText = TxtPagamentosFilter.Text.Trim

            ''' Populate FIlter
            _pagamentoAutoFornCbDataTable = LoadPagamentos(_pagamentosFilterText, _pagamentosFilterAno, _pagamentosFilterMes)
            ' LoadPagamentos signals failure by returning Nothing. In that case the error is
            ' reported and DgvPagamentos is not reloaded, even though the field now holds Nothing.
            If IsNothing(_pagamentoAutoFornCbDataTable) Then
                Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - ERRO - Erro ao ler pagamentos!")
                BrirobexComponents.MessageBox.Show("Erro ao ler pagamentos!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            Else
                ' Called only after the field holds the newly loaded table, so the grid is rebuilt
                ' from the filtered result.
                LoadControlData(DgvPagamentos, Nothing)
            End If
        End If
    End Sub

#End Region

End Class
