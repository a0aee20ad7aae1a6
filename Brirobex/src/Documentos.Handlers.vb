Imports System.Data.SqlClient
Imports DevComponents.AdvTree

''' <summary>
''' The form's start and end, and the handlers of the controls that had none: new / edit / cancel
''' of a document, the line buttons, the search-field menu, the line menu (duplicate, split,
''' un-multiply, labels), the export menu items, unlock and re-export.
''' </summary>
Partial Public Class Documentos
    Inherits System.Windows.Forms.Form

#Region "Form"

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    ''' <summary>
    ''' The form opens on the document type the Principal button asked for (Principal.TipoDocumento),
    ''' loads the lookups the bound combos need, the mail settings and the list of documents of that
    ''' type (year and month combos; TDocs then fills the grid).
    ''' </summary>
    Private Sub Documentos_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        lblTipoDoc.Text = Principal.TipoDocumento
        TpDoc = CInt(lblTipoDoc.Text)

        Liga_Bindings(Me)
        ' Mono's BindingSource takes no relation of another BindingSource as its member (it keeps
        ' none from InitializeComponent); these tables only ever hold the rows of the current
        ' document or line (FillLinhasDoc, FillByCodSelec...), so they are bound to them directly.
        For Each bs As BindingSource In {DOCUMENTO_LNBindingSource, DOCUMENTO_BBindingSource, PERFIL_VD_DOCUMENTOBindingSource, DOCUMENTO_WORK_LNBindingSource}
            If bs.DataMember = String.Empty Then
                Dim tabela As String = If(bs Is DOCUMENTO_LNBindingSource, "DOCUMENTO_LN", If(bs Is DOCUMENTO_BBindingSource, "DOCUMENTO_B", If(bs Is DOCUMENTO_WORK_LNBindingSource, "DOCUMENTO_WORK_LN", "PERFIL_VD_DOCUMENTO")))
                bs.DataSource = BrirobexDataSet
                bs.DataMember = tabela
            End If
        Next

        _modelContext = New Model.ModelContext(My.Settings.BrirobexConnectionString)
        If Not _modelContext.Open() Then
            Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - INICIO - Erro ao aceder a base de dados!")
            MessageBox.Show("Erro ao aceder a base de dados!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Me.Close()
            Exit Sub
        End If
        _documentoLnListBegin = New Dictionary(Of String, Model.DocumentoLnTable)
        Report = New FastReport.Report

        Using cn As New SqlConnection(My.Settings.BrirobexConnectionString)
            Dim cmd As New SqlCommand("SELECT TOP 1 Descricao FROM TIPOS_DOCUMENTOS WHERE Codigo = @Codigo", cn)
            cmd.Parameters.AddWithValue("@Codigo", TpDoc)
            Try
                cn.Open()
                Dim descricao As Object = cmd.ExecuteScalar()
                If descricao IsNot Nothing AndAlso Not IsDBNull(descricao) Then Me.Text = descricao.ToString
            Catch ex As Exception
            End Try
        End Using

        Try
            COND_PAGAMENTOTableAdapter.Fill(BrirobexDataSet.COND_PAGAMENTO)
            FUNCIONARIOSTableAdapter.Fill(BrirobexDataSet.FUNCIONARIOS)
            ISENCOES_IVATableAdapter.Fill(BrirobexDataSet.ISENCOES_IVA)
            MODO_CALCULOTableAdapter.Fill(BrirobexDataSet.MODO_CALCULO)
            FORNECEDORESTableAdapter.Fill(BrirobexDataSet.FORNECEDORES)
        Catch ex As Exception
            MessageBox.Show("Erro ao carregar tabelas auxiliares!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
        LoadCmbCmbAddressToCountries()
        ' Mono's ComboBox finds no item by SelectedValue when its list is a BindingSource, so the
        ' bound lookup combos take the BindingSource's view itself.
        For Each cbo As ComboBox In {cboPagamento, VendedorComboBox, RIsencaoComboBox, MdCalcComboBox, CodFornecedorComboBox}
            If TypeOf cbo.DataSource Is BindingSource Then
                Dim exibe As String = cbo.DisplayMember, valor As String = cbo.ValueMember
                cbo.DataSource = CType(cbo.DataSource, BindingSource).List
                cbo.DisplayMember = exibe
                cbo.ValueMember = valor
            End If
        Next

        _emailNotifySmtp = Get_Notify_SMTP()
        _emailNotifyPort = Get_Notify_PORT()
        _emailNotifySsl = Get_Notify_SSL()
        _emailNotifyFrom = Get_Notify_FROMEMAIL()
        _emailNotifyBcc = If(Get_Notify_BccEMAIL(), String.Empty)
        _emailNotifyUsername = Get_Notify_USERNAME()
        _emailNotifyPassword = Get_Notify_USERPASS()

        DOCUMENTO_CBBindingNavigatorSaveItem.Enabled = False
        ToolStripButton3.Enabled = False
        Painel_DocCB.Visible = True
        Painel_DocCB.BringToFront()

        ' While NewJanela is set the year and month combos do not query; TDocs (set last by
        ' Preenche_cbo_Anos_Meses) clears it and fills the grid once.
        NewJanela = True
        Preenche_cbo_Anos_Meses(lblTipoDoc.Text)
        _isFormLoaded = True
    End Sub

    ''' <summary>
    ''' What Windows Forms' bindings do with formatting enabled and Mono's do not: a Boolean shown as
    ''' a CheckState (and back), an empty column (DBNull) shown as empty text, an unchecked box or
    ''' the control's current value, and empty text stored as an empty column. Mono's EndEdit also
    ''' takes no value from the controls, so a value the code writes into a box reaches the row at
    ''' once.
    ''' </summary>
    Private Shared Sub Liga_Bindings(ByVal pai As Control)
        For Each c As Control In pai.Controls
            For Each b As Binding In c.DataBindings
                Dim ligacao As Binding = b
                b.DataSourceUpdateMode = DataSourceUpdateMode.OnPropertyChanged
                If TypeOf c Is CheckBox AndAlso b.PropertyName = "CheckState" Then
                    AddHandler CType(c, CheckBox).CheckStateChanged, Sub(s As Object, ev As EventArgs) ligacao.WriteValue()
                    AddHandler CType(c, CheckBox).CheckedChanged, Sub(s As Object, ev As EventArgs) ligacao.WriteValue()
                End If
                AddHandler b.Format, Sub(s As Object, ev As ConvertEventArgs)
                                         If ev.Value Is Nothing OrElse IsDBNull(ev.Value) Then
                                             If ev.DesiredType Is GetType(String) Then
                                                 ev.Value = String.Empty
                                             ElseIf ev.DesiredType Is GetType(CheckState) Then
                                                 ev.Value = CheckState.Unchecked
                                             ElseIf ev.DesiredType IsNot Nothing AndAlso ev.DesiredType.IsValueType Then
                                                 ev.Value = System.ComponentModel.TypeDescriptor.GetProperties(ligacao.Control)(ligacao.PropertyName).GetValue(ligacao.Control)
                                             Else
                                                 ev.Value = Nothing
                                             End If
                                         ElseIf TypeOf ev.Value Is Boolean AndAlso ev.DesiredType Is GetType(CheckState) Then
                                             ev.Value = If(CBool(ev.Value), CheckState.Checked, CheckState.Unchecked)
                                         End If
                                     End Sub
                AddHandler b.Parse, Sub(s As Object, ev As ConvertEventArgs)
                                        If TypeOf ev.Value Is CheckState Then
                                            ev.Value = (CType(ev.Value, CheckState) <> CheckState.Unchecked)
                                        ElseIf TypeOf ev.Value Is String AndAlso CStr(ev.Value).Trim.Length = 0 AndAlso ev.DesiredType IsNot GetType(String) Then
                                            ev.Value = DBNull.Value
                                        End If
                                    End Sub
            Next
            Liga_Bindings(c)
        Next
    End Sub

    ''' <summary>Releases this device's edit lock on the open document.</summary>
    Private Sub Documentos_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If TmrInEditLock.Enabled Then InEditUnlock()
        Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & "FECHAR")
    End Sub

    Private Sub Documentos_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        If _modelContext IsNot Nothing Then _modelContext.Close()
    End Sub

    ''' <summary>Keeps Nrow on the document the user picked in the list.</summary>
    Private Sub DOCUMENTO_CBDataGridView_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DOCUMENTO_CBDataGridView.SelectionChanged
        If DOCUMENTO_CBDataGridView.CurrentRow IsNot Nothing Then Nrow = DOCUMENTO_CBDataGridView.CurrentRow.Index
    End Sub

    ''' <summary>Opens the chosen document (header tab; its lines are loaded for the lines tab).</summary>
    Private Sub DOCUMENTO_CBDataGridView_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DOCUMENTO_CBDataGridView.CellDoubleClick
        If e.RowIndex < 0 OrElse DOCUMENTO_CBBindingSource.Current Is Nothing Then Exit Sub
        Nrow = e.RowIndex
        Abre_Documento()
    End Sub

    Private Sub Abre_Documento()
        NewReg = False
        EditReg = False
        DOCUMENTO_LNTableAdapter.FillLinhasDoc(BrirobexDataSet.DOCUMENTO_LN, CLng(Codigo_AutoTextBox.Text))
        ' The unbound customer box that the save checks (Documentos.TabControlSelecting.vb) shows the document's customer.
        txtNomeCliente.Text = Nome_ClienteTextBox.Text
        SelectCmbSerialValue()
        SelectCmbAddressTo()
        Carrega_Combo_Produtos()
        ToolStripButton1.Enabled = Not EmitirCheckBox.Checked
        TabControl1.SelectedIndex = 0
        Painel_DocCB.Visible = False
    End Sub

    ' The tree stand-in raises the TreeView events; the program's tree handlers take AdvTree's.
    Private Sub AdvTree1_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles AdvTree1.AfterSelect
        AdvTree1_SelectedIndexChanged(sender, EventArgs.Empty)
    End Sub

    Private Sub AdvTree1_AfterExpand_Tree(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles AdvTree1.AfterExpand
        AdvTree1_AfterExpand(sender, New AdvTreeNodeEventArgs(TryCast(e.Node, Node)))
    End Sub

#End Region

#Region "Documento"

    ''' <summary>
    ''' New document of the form's type: a new header row with today's dates, the default series
    ''' and no flags; the header tab is shown. Selecting the lines tab saves and numbers it
    ''' (TabControl1_Selected).
    ''' </summary>
    Private Sub BindingNavigatorAddNewItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BindingNavigatorAddNewItem.Click
        Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - Novo Documento")

        DOCUMENTO_LNBindingSource.CancelEdit()
        DOCUMENTO_CBBindingSource.CancelEdit()
        Dim row As DataRowView = CType(DOCUMENTO_CBBindingSource.AddNew(), DataRowView)
        DOCUMENTO_CBBindingSource.Position = DOCUMENTO_CBBindingSource.IndexOf(row)
        row("Tipo_Doc") = TpDoc
        row("Percent_Retencao") = 0
        row("InvoiceStatus") = "N"
        row("DataEmissao") = Now
        row("Data_Pedido") = Today
        row("Data_Entrega") = Today
        row("Data_Carga") = Today
        row("DataDocFor") = Today
        row("Hora_Carga") = Now.ToString("HH:mm")
        Sem_Marcas(row)
        DOCUMENTO_CBBindingSource.ResetBindings(False)
        If COND_PAGAMENTOBindingSource.Count > 0 Then cboPagamento.SelectedIndex = 0
        LoadCmbSerial()
        ' Mono's list combo raises no TextChanged on a selection made in code.
        row("Serie") = If(CmbSerial.Text.Length = 0, CObj(DBNull.Value), CmbSerial.Text)

        NewReg = True
        EditReg = False
        EditDoc = True
        AdvTree1.Nodes.Clear()
        NomeTextBox.ReadOnly = False
        MoradaTextBox.ReadOnly = False
        LocalidadeTextBox.ReadOnly = False
        Cod_PostalTextBox.ReadOnly = False
        CidadeTextBox.ReadOnly = False
        PaísTextBox.ReadOnly = False
        NIFTextBox.ReadOnly = False
        cboPagamento.Enabled = True
        DataEmissaoDateTimePicker.Enabled = True
        Percent_RetencaoTextbox.ReadOnly = Not Verifica_Se_Empresa_Faz_Retencao()

        BindingNavigatorAddNewItem.Enabled = False
        btnDeleteFactura.Enabled = False
        ToolStripDropDownButton1.Enabled = False
        DOCUMENTO_CBBindingNavigatorSaveItem.Enabled = True
        ToolStripButton3.Enabled = True
        TabControl1.SelectedIndex = 0
        Painel_DocCB.Visible = False
    End Sub

    ''' <summary>
    ''' A new row starts as the database's defaults would make it (the adapter writes every column):
    ''' every flag cleared (not issued, not exported, not ready...) and every amount 0.
    ''' </summary>
    Private Shared Sub Sem_Marcas(ByVal row As DataRowView)
        For Each col As DataColumn In row.Row.Table.Columns
            If Not IsDBNull(row(col.ColumnName)) OrElse col.AutoIncrement Then Continue For
            If col.DataType Is GetType(Boolean) Then
                row(col.ColumnName) = False
            ElseIf col.DataType Is GetType(Decimal) OrElse col.DataType Is GetType(Double) Then
                row(col.ColumnName) = 0
            End If
        Next
    End Sub

    ''' <summary>
    ''' Edits the document chosen in the list. An issued document cannot be changed, and one that
    ''' another user or device has open is refused; otherwise this device takes the edit lock.
    ''' </summary>
    Private Sub ToolStripButton1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        If DOCUMENTO_CBBindingSource.Current Is Nothing Then Exit Sub
        Select Case Is_Documento_Emitido(CLng(Codigo_AutoTextBox.Text))
            Case -1
                MessageBox.Show("Ocorreu um erro ao verificar o estado de emissão do documento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            Case 1
                MessageBox.Show("O documento já foi emitido e não pode ser alterado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
        End Select
        Dim inEditBy As String = InEditCheck(True)
        If IsNothing(inEditBy) Then Exit Sub
        If inEditBy.Length > 0 Then
            MessageBox.Show("Documento aberto por outro utilizador (" & inEditBy & ")!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - Editar Documento " & CodigoTextBox2.Text)
        If Painel_DocCB.Visible Then Abre_Documento()
        EditReg = True
        EditDoc = True
        cboPagamento.Enabled = True
        BindingNavigatorAddNewItem.Enabled = False
        btnDeleteFactura.Enabled = False
        ToolStripButton1.Enabled = False
        DOCUMENTO_CBBindingNavigatorSaveItem.Enabled = True
        ToolStripButton3.Enabled = True
    End Sub

    ''' <summary>
    ''' Cancels the new or edited document: unsaved changes are dropped, the edit lock is released
    ''' and the list is shown again.
    ''' </summary>
    Private Sub ToolStripButton3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click
        Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - Cancelar Documento " & CodigoTextBox2.Text)
        DOCUMENTO_LNBindingSource.CancelEdit()
        DOCUMENTO_CBBindingSource.CancelEdit()
        BrirobexDataSet.DOCUMENTO_LN.RejectChanges()
        BrirobexDataSet.DOCUMENTO_CB.RejectChanges()
        If TmrInEditLock.Enabled Then InEditUnlock()
        NewReg = False
        EditReg = False
        EditDoc = False
        NovoPedido = False
        DisableTXTs()
        DOCUMENTO_CBBindingNavigatorSaveItem.Enabled = False
        ToolStripButton3.Enabled = False
        BindingNavigatorAddNewItem.Enabled = True
        btnDeleteFactura.Enabled = True
        ToolStripDropDownButton1.Enabled = True
        TabControl1.SelectedIndex = 0
        Painel_DocCB.Visible = True
        ToolStripButton2.PerformClick()
    End Sub

    ''' <summary>
    ''' Unlocks a document left in edit (INEDIT) by a closed session, after the unlock code.
    ''' </summary>
    Private Sub DesbloquearDocumentoToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DesbloquearDocumentoToolStripMenuItem.Click
        Dim Desb As New Desbloqueia
        If Desb.ShowDialog <> Windows.Forms.DialogResult.OK Then Exit Sub
        Dim SecCode As String = Desb.TextBox1.Text
        Desb.Dispose()
        If Not Verifica_Sec_Code(SecCode) Then Exit Sub
        Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - Desbloquear Documento " & CodigoTextBox2.Text)
        If Verifica_Documento_Editado(CodigoTextBox2.Text) Then
            Set_Documento_Edit_False(CodigoTextBox2.Text)
        End If
        MessageBox.Show("Documento desbloqueado", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        ToolStripButton2.PerformClick()
    End Sub

    ''' <summary>Clears the document's export marks so it can be converted again, after the unlock code.</summary>
    Private Sub PermitirReexportarToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PermitirReexportarToolStripMenuItem.Click
        Dim Desb As New Desbloqueia
        If Desb.ShowDialog <> Windows.Forms.DialogResult.OK Then Exit Sub
        Dim SecCode As String = Desb.TextBox1.Text
        Desb.Dispose()
        If Not Verifica_Sec_Code(SecCode) Then Exit Sub
        Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - Permitir Reexportar " & CodigoTextBox2.Text)
        ReExportarDocumento(Codigo_AutoTextBox.Text)
        ToolStripButton2.PerformClick()
    End Sub

    Private Sub ApagarDocumentoToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ApagarDocumentoToolStripMenuItem.Click
        btnDeleteFactura.PerformClick()
    End Sub

    Private Sub RastrearToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RastrearToolStripMenuItem.Click
        RastrearV2ToolStripMenuItem.PerformClick()
    End Sub

    ''' <summary>
    ''' Same destination as the customer's own address: the guide takes the customer's name and no
    ''' separate delivery address; unticked, the delivery address can be filled.
    ''' </summary>
    Private Sub Mesmo_DestinoCheckBox_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Mesmo_DestinoCheckBox.CheckedChanged, Mesmo_DestinoCheckBox.Click
        If Not (NewReg Or EditReg) Then Exit Sub
        If Mesmo_DestinoCheckBox.Checked Then
            txtNomeCliente.Text = NomeTextBox.Text
            TxtAddressTo_Name.Text = String.Empty
            TxtAddressTo_Detail.Text = String.Empty
            TxtAddressTo_City.Text = String.Empty
            TxtAddressTo_PostalCode.Text = String.Empty
            CmbAddressTo_Country.SelectedValue = String.Empty
        End If
        For Each c As Control In {TxtAddressTo_Name, TxtAddressTo_Detail, TxtAddressTo_City, TxtAddressTo_PostalCode, CmbAddressTo_Country, btnOutrosDestinos}
            c.Enabled = Not Mesmo_DestinoCheckBox.Checked
        Next
    End Sub

#End Region

#Region "Pesquisa"

    ''' <summary>The field the search box looks in: one item of the six is checked.</summary>
    Private Sub Campo_Pesquisa_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CódigoClienteToolStripMenuItem1.Click, CódigoDaFacturaToolStripMenuItem1.Click, DataDeEmissaoToolStripMenuItem1.Click, NomeClienteToolStripMenuItem1.Click, FacturaFornecedorToolStripMenuItem.Click
        For Each item As ToolStripMenuItem In {CódigoClienteToolStripMenuItem1, NomeClienteToolStripMenuItem1, DataDeEmissaoToolStripMenuItem1, CódigoDaFacturaToolStripMenuItem1, RequisiçãoToolStripMenuItem, FacturaFornecedorToolStripMenuItem}
            item.Checked = item Is sender
        Next
    End Sub

#End Region

#Region "Linhas"

    ''' <summary>
    ''' Inserts a new line in the saved document (F6): an empty line row with quantity 1 and no
    ''' discounts, the line boxes unlocked and the product list of this document's type loaded.
    ''' Also clears a line whose product could not be validated.
    ''' </summary>
    Private Sub ToolStripButton5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton5.Click
        If NewReg OrElse Not IsNumeric(Codigo_AutoTextBox.Text) OrElse CLng(Codigo_AutoTextBox.Text) <= 0 Then Exit Sub
        If EmitirCheckBox.Checked Or ChkExecuting.Checked Or ChkPronto.Checked Then Exit Sub
        DOCUMENTO_LNBindingSource.CancelEdit()
        Dim row As DataRowView = CType(DOCUMENTO_LNBindingSource.AddNew(), DataRowView)
        DOCUMENTO_LNBindingSource.Position = DOCUMENTO_LNBindingSource.IndexOf(row)
        ' The product list is reloaded on the new line: the bound box clears that line, not the saved one.
        Carrega_Combo_Produtos()
        row("Codigo") = CLng(Codigo_AutoTextBox.Text)
        row("Linha") = AdvTree1.Nodes.Count + 1
        row("Quantidade") = 1
        row("Desconto_1") = 0
        row("Desconto_2") = 0
        row("Desconto_3") = 0
        row("Descontos") = 0
        row("Taxa_Iva") = 0
        row("Valor_Iva") = 0
        Sem_Marcas(row)
        row("MdCalc") = 2
        DOCUMENTO_LNBindingSource.ResetBindings(False)
        ' The customer's (or supplier's) VAT exemption, else none (M17).
        If Not SetDefaultRIsencaoComboBoxSelectedValue() Then RIsencaoComboBox.SelectedValue = " "
        NovoPedido = True
        For Each caixa As TextBox In {QuantidadeTextBox, Desconto_1TextBox, Desconto_2TextBox, Desconto_3TextBox, ReferenciaTextBox, NotasTextBox, Taxa_IvaTextBox}
            caixa.ReadOnly = False
        Next
        Preco_M2TextBox.ReadOnly = Not PrecoManualCheckBox.Checked
        Vd1.SelectedIndex = -1
        Vd1.Focus()
    End Sub

    ''' <summary>Saves the line being edited into the document (F5) and recomputes the totals.</summary>
    Private Sub ToolStripButton4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton4.Click
        If NewReg OrElse Not IsNumeric(Codigo_AutoTextBox.Text) Then Exit Sub
        If EmitirCheckBox.Checked Or ChkExecuting.Checked Or ChkPronto.Checked Then Exit Sub
        If DOCUMENTO_LNBindingSource.Current Is Nothing Then Exit Sub
        Termina_Grava_Linha()
    End Sub

    Private Sub ToolStripButton9_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton9.Click
        Button10.PerformClick()
    End Sub

    ''' <summary>The line may be changed: not issued, executing, ready, nor a credit note.</summary>
    Private Function Linha_Alteravel() As Boolean
        If EmitirCheckBox.Checked Or ChkExecuting.Checked Or ChkPronto.Checked Then Return False
        If lblTipoDoc.Text = "11" Then
            MessageBox.Show("Não é possível alterar linhas de Notas de Crédito", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        End If
        Return IsNumeric(Codigo_AutoTextBox1.Text)
    End Function

    ''' <summary>Reloads the lines, renumbers them and recomputes the totals.</summary>
    Private Sub Refresca_Linhas()
        DOCUMENTO_LNTableAdapter.FillLinhasDoc(BrirobexDataSet.DOCUMENTO_LN, CLng(Codigo_AutoTextBox.Text))
        Actualiza_Indice_Linhas()
        Actualiza_Linhas()
        Calcula_Totais_Documento(Codigo_AutoTextBox.Text, Cod_ClienteTextBox.Text)
    End Sub

    ''' <summary>Sets a line's quantity and recomputes its area, weight, discount, total and VAT.</summary>
    Private Sub Actualiza_Quantidade_Linha(ByVal CodLinha As String, ByVal Quantidade As Decimal)
        Using cn As New SqlConnection(My.Settings.BrirobexConnectionString)
            Dim cmd As New SqlCommand("UPDATE DOCUMENTO_LN SET " &
                "Area = ISNULL(Area_Unit, 0) * @Qt, Peso_TL = ISNULL(Peso_Unit, 0) * @Qt, " &
                "Descontos = ROUND(ISNULL(Preco_Unit, 0) * @Qt * (ISNULL(Desconto_1, 0) + ISNULL(Desconto_2, 0) + ISNULL(Desconto_3, 0)) / 100, 2), " &
                "Preco_Total = ROUND(ISNULL(Preco_Unit, 0) * @Qt * (100 - ISNULL(Desconto_1, 0) - ISNULL(Desconto_2, 0) - ISNULL(Desconto_3, 0)) / 100, 2), " &
                "Quantidade = @Qt WHERE Codigo_Auto = @Id; " &
                "UPDATE DOCUMENTO_LN SET Valor_Iva = ROUND(Preco_Total * ISNULL(Taxa_Iva, 0) / 100, 2) WHERE Codigo_Auto = @Id", cn)
            cmd.Parameters.AddWithValue("@Qt", Quantidade)
            cmd.Parameters.AddWithValue("@Id", CLng(CodLinha))
            cn.Open()
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    Private Sub DuplicarLinhaToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DuplicarLinhaToolStripMenuItem.Click
        If Not Linha_Alteravel() Then Exit Sub
        If MessageBox.Show("Deseja duplicar a linha seleccionada?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.Yes Then Exit Sub
        Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - Duplicar Linha de Documento " & CodigoTextBox2.Text)
        LinhasDivididas = String.Empty
        If Duplicar_Linha_Documento(Codigo_AutoTextBox.Text) Then Refresca_Linhas()
    End Sub

    ''' <summary>Splits the selected line in two: the quantity given goes to a copy, the rest stays.</summary>
    Private Sub SubDividirLinhaToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SubDividirLinhaToolStripMenuItem.Click
        If Not Linha_Alteravel() Then Exit Sub
        Dim CodLinha As String = Codigo_AutoTextBox1.Text
        Dim Qt As Decimal = DocNum(QuantidadeTextBox.Text)
        Dim Resposta As String = InputBox("Quantidade a separar da linha (menor que " & Qt.ToString & "):", Application.ProductName, "1").Trim.Replace(".", ",")
        If Resposta.Length = 0 Then Exit Sub
        Dim n As Decimal = DocNum(Resposta)
        If n <= 0 OrElse n >= Qt Then
            MessageBox.Show("Quantidade inválida!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - Subdividir Linha de Documento " & CodigoTextBox2.Text)
        LinhasDivididas = String.Empty
        If Not Duplicar_Linha_Documento(Codigo_AutoTextBox.Text) Then Exit Sub
        For Each CodNova As String In LinhasDivididas.Split(New Char() {","c}, StringSplitOptions.RemoveEmptyEntries)
            Actualiza_Quantidade_Linha(CodNova, n)
        Next
        Actualiza_Quantidade_Linha(CodLinha, Qt - n)
        Refresca_Linhas()
    End Sub

    ''' <summary>Turns the selected line of quantity q into q lines of quantity 1.</summary>
    Private Sub DesmultiplicarLinhaToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DesmultiplicarLinhaToolStripMenuItem.Click
        If Not Linha_Alteravel() Then Exit Sub
        Dim CodLinha As String = Codigo_AutoTextBox1.Text
        Dim Qt As Decimal = DocNum(QuantidadeTextBox.Text)
        If Qt <= 1 OrElse Qt <> Math.Truncate(Qt) Then Exit Sub
        If MessageBox.Show("Deseja desmultiplicar a linha seleccionada em " & Qt.ToString & " linhas?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.Yes Then Exit Sub
        Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - Desmultiplicar Linha de Documento " & CodigoTextBox2.Text)
        LinhasDivididas = String.Empty
        For i As Integer = 1 To CInt(Qt) - 1
            Codigo_AutoTextBox1.Text = CodLinha
            If Not Duplicar_Linha_Documento(Codigo_AutoTextBox.Text) Then Exit For
        Next
        For Each CodNova As String In LinhasDivididas.Split(New Char() {","c}, StringSplitOptions.RemoveEmptyEntries)
            Actualiza_Quantidade_Linha(CodNova, 1)
        Next
        Actualiza_Quantidade_Linha(CodLinha, 1)
        Refresca_Linhas()
    End Sub

    ''' <summary>
    ''' Labels of the selected lines, one per line with its quantity (Etiqueta_Produtos.frx), or the
    ''' large label without certification text (Etiqueta_Grande.frx).
    ''' </summary>
    Private Sub EtiquetaPorLinhaToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles EtiquetaPorLinhaToolStripMenuItem.Click, EtiquetaGrandeNãoCertificadaToolStripMenuItem.Click
        Dim sCodLinhas As New List(Of String)
        For I As Integer = 0 To AdvTree1.Nodes.Count - 1
            If AdvTree1.Nodes(I).IsSelected AndAlso IsNumeric(AdvTree1.Nodes(I).Cells(7).Text) Then
                sCodLinhas.Add(CLng(AdvTree1.Nodes(I).Cells(7).Text).ToString)
            End If
        Next
        If sCodLinhas.Count = 0 Then Exit Sub
        Dim Ficheiro As String = If(sender Is EtiquetaGrandeNãoCertificadaToolStripMenuItem, "Etiqueta_Grande.frx", "Etiqueta_Produtos.frx")
        Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - Imprimir Etiqueta " & If(sender Is EtiquetaGrandeNãoCertificadaToolStripMenuItem, "Grande Não Certificada ", "Por Linha ") & CodigoTextBox2.Text)
        strSQL = "SELECT dbo.DOCUMENTO_LN.Quantidade AS Quant_Etiq_Print, dbo.DOCUMENTO_LN.Descricao, dbo.PRODUTOS.Categoria, dbo.PRODUTOS.SubCategoria, dbo.PRODUTOS.CBarras, dbo.DOCUMENTO_LN.Linha, dbo.DOCUMENTO_LN.Referencia " &
                 "FROM dbo.DOCUMENTO_LN INNER JOIN dbo.PRODUTOS ON dbo.DOCUMENTO_LN.Cod_Prod = dbo.PRODUTOS.Codigo WHERE dbo.DOCUMENTO_LN.CODIGO_AUTO IN (" & String.Join(",", sCodLinhas) & ") ORDER BY dbo.DOCUMENTO_LN.Linha"
        Dim Rpt As New FastReport.Report
        Try
            Rpt.Load(My.Settings.Reports + "\" + Ficheiro)
            For d As Integer = 0 To Rpt.Dictionary.Connections.Count - 1
                Rpt.Dictionary.Connections(d).ConnectionString = My.Settings.BrirobexConnectionString
            Next
        Catch
            MessageBox.Show("Ficheiro de relatório não encontrado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End Try
        CType(Rpt.GetDataSource("ADOQuery1"), FastReport.Data.TableDataSource).SelectCommand = strSQL
        Rpt.Show()
        Rpt.Dispose()
    End Sub

    Private Sub EtiquetaParaStockToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles EtiquetaParaStockToolStripMenuItem.Click, EtiquetaAToolStripMenuItem.Click, EtiquetaBToolStripMenuItem.Click, ArtigosToolStripMenuItem.Click, LinhaToolStripMenuItem.Click
        If sender Is LinhaToolStripMenuItem Then
            EtiquetaPorLinhaToolStripMenuItem.PerformClick()
        Else
            EtiquetaPorArtigoToolStripMenuItem.PerformClick()
        End If
    End Sub

#End Region

#Region "Imprimir / Exportar"

    ''' <summary>The document with or without the company logo (Documento.frx).</summary>
    Private Sub ComLogotipoToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComLogotipoToolStripMenuItem.Click, SemLogotipoToolStripMenuItem.Click
        If DOCUMENTO_CBDataGridView.RowCount = 0 Then Exit Sub
        Print_Factura(lblTipoDoc.Text, If(sender Is ComLogotipoToolStripMenuItem, "CL", "SL"))
    End Sub

    ''' <summary>Opens the conversion of this document into the type given for customers / suppliers.</summary>
    Private Sub Exporta_Documento(ByVal sender As Object, ByVal Descricao As String, ByVal TpCliente As Integer, ByVal TpFornecedor As Integer)
        Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - Exportar Documento para " & Descricao)
        If Model.DocumentoCbTable.TipoDocumentosFornecedor.Contains(TpDoc) AndAlso Not Model.DocumentoCbTable.TipoDocumentosCliente.Contains(TpDoc) Then
            Principal.TpDocDestino = TpFornecedor
        Else
            Principal.TpDocDestino = TpCliente
        End If
        Principal.TpDocOrigem = CInt(lblTipoDoc.Text)
        Principal.AddChildFormArgs(GetType(Tree_Export_Doc), sender, New Object() {"EXPORTA", CodigoTextBox2.Text}, True, Nothing)
    End Sub

    Private Sub FacturaToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles FacturaToolStripMenuItem.Click, FacturaToolStripMenuItem1.Click
        Exporta_Documento(sender, "Facturas", 1, 14)
    End Sub

    Private Sub OrdemDeProduçãoManualToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OrdemDeProduçãoManualToolStripMenuItem.Click
        Exporta_Documento(sender, "Ordens de Produção Manual", 4, 4)
    End Sub

    Private Sub VendasADinheiroToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles VendasADinheiroToolStripMenuItem.Click, VendaADinheiroToolStripMenuItem.Click
        Exporta_Documento(sender, "Vendas a Dinheiro", 13, 24)
    End Sub

    Private Sub GuiaDeRemessaToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GuiaDeRemessaToolStripMenuItem1.Click
        Exporta_Documento(sender, "Guias de Remessa", 7, 16)
    End Sub

    Private Sub GuiaDeTransporteToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GuiaDeTransporteToolStripMenuItem1.Click
        Exporta_Documento(sender, "Guias de Transporte", 8, 22)
    End Sub

    Private Sub GuiaDeTransporteObraToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GuiaDeTransporteObraToolStripMenuItem1.Click
        Exporta_Documento(sender, "Guias de Transporte Obra", 9, 9)
    End Sub

#End Region

End Class
