Partial Class Pagamentos_Automaticos_ClientesNew_OLD
    Inherits DevComponents.DotNetBar.Office2007Form

    'NOTA: O procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim CodigoLabel As System.Windows.Forms.Label
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Pagamentos_Automaticos_ClientesNew_OLD))
        Dim Data_EmissaoLabel As System.Windows.Forms.Label
        Dim Nome_FornecedorLabel As System.Windows.Forms.Label
        Dim BancoLabel As System.Windows.Forms.Label
        Dim Num_Conta_TrfLabel As System.Windows.Forms.Label
        Dim Valor_PagamentoLabel As System.Windows.Forms.Label
        Dim Codigo_AutoLabel As System.Windows.Forms.Label
        Dim DescontoLabel As System.Windows.Forms.Label
        Dim DataChequeLabel As System.Windows.Forms.Label
        Dim Label3 As System.Windows.Forms.Label
        Dim Label7 As System.Windows.Forms.Label
        Dim Label9 As System.Windows.Forms.Label
        Dim Label8 As System.Windows.Forms.Label
        Dim ModificadoLabel As System.Windows.Forms.Label
        Dim CriadoLabel As System.Windows.Forms.Label
        Dim DataGridViewCellStyle37 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle38 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle39 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle40 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle41 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle42 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle43 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle44 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle45 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle46 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle47 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle48 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle49 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle50 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle51 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle52 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle53 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle54 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle55 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle56 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle57 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.Num_ChequeLabel = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.CLIENTESDataGridView = New System.Windows.Forms.DataGridView
        Me.CodCli = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.NomeCli = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.CLIENTESBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.BrirobexDataSet = New Brirobex.BrirobexDataset
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.btnReloadForn = New System.Windows.Forms.ToolStripMenuItem
        Me.PesquisaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CódigoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.NomeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripTextBox1 = New System.Windows.Forms.ToolStripTextBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.DGDocs = New System.Windows.Forms.DataGridView
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.LiquidarDocumentosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.RECIBOS_CBBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.PAGAMENTO_AUTO_Cli_CBDataGridView = New System.Windows.Forms.DataGridView
        Me.CodPag = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.CodClienteDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.NomeClienteDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataEmissaoDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Valor_Pagamento = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Desconto = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.GrandTotal = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ContextMenuStrip2 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.AnexarImagemAoDocumentoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.VisualizarImagensAnexadasAoDocumentoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PAGAMENTO_AUTO_CLI_CBBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.ToolStripDropDownButton1 = New System.Windows.Forms.ToolStripDropDownButton
        Me.PagamentoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DevoluçãoDeChequeLetraToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripButton6 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton7 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripButton5 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripDropDownButton2 = New System.Windows.Forms.ToolStripDropDownButton
        Me.ComLogotipoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SemLogotipoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator
        Me.ListagemToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripButton3 = New System.Windows.Forms.ToolStripButton
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.MenuStrip2 = New System.Windows.Forms.MenuStrip
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.NomeToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.CódigoToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.NIFToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.txtPesquisa = New System.Windows.Forms.ToolStripTextBox
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.BtnValorPagamentoUnlock = New System.Windows.Forms.Button
        Me.CriadoTextBox = New System.Windows.Forms.TextBox
        Me.ModificadoTextBox = New System.Windows.Forms.TextBox
        Me.Credito = New System.Windows.Forms.TextBox
        Me.VPendente = New System.Windows.Forms.TextBox
        Me.VAtribuido = New System.Windows.Forms.TextBox
        Me.DescontoTextBox = New System.Windows.Forms.TextBox
        Me.Nome_FornecedorTextBox = New System.Windows.Forms.TextBox
        Me.Codigo_AutoTextBox = New System.Windows.Forms.TextBox
        Me.DataGridView1 = New System.Windows.Forms.DataGridView
        Me.CodRecibo = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Dat_Pagamento = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.VDocumento = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ValorRec = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.CodCB = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.VDesconto = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Tipo_Doc = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.VFinal = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.VFinal2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Pagamento = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.MultibancoRadioButton = New System.Windows.Forms.RadioButton
        Me.PgPContaRadioButton = New System.Windows.Forms.RadioButton
        Me.TransferenciaRadioButton = New System.Windows.Forms.RadioButton
        Me.ENCCONTASRadioButton = New System.Windows.Forms.RadioButton
        Me.ChequeRadioButton = New System.Windows.Forms.RadioButton
        Me.NumerarioRadioButton = New System.Windows.Forms.RadioButton
        Me.DebitoRadioButton = New System.Windows.Forms.RadioButton
        Me.LetrasRadioButton = New System.Windows.Forms.RadioButton
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.Num_Conta_TrfTextBox = New System.Windows.Forms.TextBox
        Me.DocumentosTextBox = New System.Windows.Forms.TextBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.BancoTextBox = New System.Windows.Forms.ComboBox
        Me.BANCOSBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.ButtonX1 = New DevComponents.DotNetBar.ButtonX
        Me.txtCodLetra = New System.Windows.Forms.TextBox
        Me.DataChequeDateTimePicker = New System.Windows.Forms.DateTimePicker
        Me.Num_ChequeTextBox = New System.Windows.Forms.TextBox
        Me.PAGAMENTO_AUTO_Cli_LNDataGridView = New System.Windows.Forms.DataGridView
        Me.codRecFor = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn14 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn13 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.VPago = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.VRemanescente = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.PAGAMENTO_AUTO_CLI_LNBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.CodigoTextBox = New System.Windows.Forms.TextBox
        Me.Cod_FornecedorTextBox = New System.Windows.Forms.TextBox
        Me.Data_EmissaoDateTimePicker = New System.Windows.Forms.DateTimePicker
        Me.Valor_PagamentoTextBox = New System.Windows.Forms.TextBox
        Me.Pag_Auto_For_CPNumericUpDown = New System.Windows.Forms.NumericUpDown
        Me.ABRVDOCSBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.ExtensoTextBox = New System.Windows.Forms.TextBox
        Me.GrandTotalTextBox = New System.Windows.Forms.TextBox
        Me.PAGAMENTO_AUTO_FORN_LNBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.PAGAMENTO_AUTO_FORN_CBBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.lblDivida = New System.Windows.Forms.Label
        Me.lblPagar = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblPercent = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.RECIBOS_FOR_CBBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.CLIENTESTableAdapter = New Brirobex.BrirobexDatasetTableAdapters.CLIENTESTableAdapter
        Me.DOCUMENTO_CBBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.DOCUMENTO_CBTableAdapter = New Brirobex.BrirobexDatasetTableAdapters.DOCUMENTO_CBTableAdapter
        Me.PAGAMENTO_AUTO_FORN_CBTableAdapter = New Brirobex.BrirobexDatasetTableAdapters.PAGAMENTO_AUTO_FORN_CBTableAdapter
        Me.PAGAMENTO_AUTO_FORN_LNTableAdapter = New Brirobex.BrirobexDatasetTableAdapters.PAGAMENTO_AUTO_FORN_LNTableAdapter
        Me.ABRVDOCSTableAdapter = New Brirobex.BrirobexDatasetTableAdapters.ABRVDOCSTableAdapter
        Me.PAGAMENTO_AUTO_CLI_CBTableAdapter = New Brirobex.BrirobexDatasetTableAdapters.PAGAMENTO_AUTO_CLI_CBTableAdapter
        Me.TableAdapterManager = New Brirobex.BrirobexDatasetTableAdapters.TableAdapterManager
        Me.PAGAMENTO_AUTO_CLI_LNTableAdapter = New Brirobex.BrirobexDatasetTableAdapters.PAGAMENTO_AUTO_CLI_LNTableAdapter
        Me.BANCOSTableAdapter = New Brirobex.BrirobexDatasetTableAdapters.BANCOSTableAdapter
        CodigoLabel = New System.Windows.Forms.Label
        Data_EmissaoLabel = New System.Windows.Forms.Label
        Nome_FornecedorLabel = New System.Windows.Forms.Label
        BancoLabel = New System.Windows.Forms.Label
        Num_Conta_TrfLabel = New System.Windows.Forms.Label
        Valor_PagamentoLabel = New System.Windows.Forms.Label
        Codigo_AutoLabel = New System.Windows.Forms.Label
        DescontoLabel = New System.Windows.Forms.Label
        DataChequeLabel = New System.Windows.Forms.Label
        Label3 = New System.Windows.Forms.Label
        Label7 = New System.Windows.Forms.Label
        Label9 = New System.Windows.Forms.Label
        Label8 = New System.Windows.Forms.Label
        ModificadoLabel = New System.Windows.Forms.Label
        CriadoLabel = New System.Windows.Forms.Label
        Me.GroupBox1.SuspendLayout()
        CType(Me.CLIENTESDataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CLIENTESBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BrirobexDataSet, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuStrip1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.DGDocs, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        CType(Me.RECIBOS_CBBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PAGAMENTO_AUTO_Cli_CBDataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip2.SuspendLayout()
        CType(Me.PAGAMENTO_AUTO_CLI_CBBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.MenuStrip2.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.BANCOSBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PAGAMENTO_AUTO_Cli_LNDataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PAGAMENTO_AUTO_CLI_LNBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pag_Auto_For_CPNumericUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ABRVDOCSBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PAGAMENTO_AUTO_FORN_LNBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PAGAMENTO_AUTO_FORN_CBBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        CType(Me.RECIBOS_FOR_CBBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DOCUMENTO_CBBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'CodigoLabel
        '
        resources.ApplyResources(CodigoLabel, "CodigoLabel")
        CodigoLabel.ForeColor = System.Drawing.Color.Black
        CodigoLabel.Name = "CodigoLabel"
        '
        'Data_EmissaoLabel
        '
        resources.ApplyResources(Data_EmissaoLabel, "Data_EmissaoLabel")
        Data_EmissaoLabel.ForeColor = System.Drawing.Color.Black
        Data_EmissaoLabel.Name = "Data_EmissaoLabel"
        '
        'Nome_FornecedorLabel
        '
        resources.ApplyResources(Nome_FornecedorLabel, "Nome_FornecedorLabel")
        Nome_FornecedorLabel.ForeColor = System.Drawing.Color.Black
        Nome_FornecedorLabel.Name = "Nome_FornecedorLabel"
        '
        'BancoLabel
        '
        resources.ApplyResources(BancoLabel, "BancoLabel")
        BancoLabel.ForeColor = System.Drawing.Color.Black
        BancoLabel.Name = "BancoLabel"
        '
        'Num_Conta_TrfLabel
        '
        resources.ApplyResources(Num_Conta_TrfLabel, "Num_Conta_TrfLabel")
        Num_Conta_TrfLabel.ForeColor = System.Drawing.Color.Black
        Num_Conta_TrfLabel.Name = "Num_Conta_TrfLabel"
        '
        'Valor_PagamentoLabel
        '
        resources.ApplyResources(Valor_PagamentoLabel, "Valor_PagamentoLabel")
        Valor_PagamentoLabel.ForeColor = System.Drawing.Color.Black
        Valor_PagamentoLabel.Name = "Valor_PagamentoLabel"
        '
        'Codigo_AutoLabel
        '
        resources.ApplyResources(Codigo_AutoLabel, "Codigo_AutoLabel")
        Codigo_AutoLabel.Name = "Codigo_AutoLabel"
        '
        'DescontoLabel
        '
        resources.ApplyResources(DescontoLabel, "DescontoLabel")
        DescontoLabel.Name = "DescontoLabel"
        '
        'DataChequeLabel
        '
        resources.ApplyResources(DataChequeLabel, "DataChequeLabel")
        DataChequeLabel.Name = "DataChequeLabel"
        '
        'Label3
        '
        resources.ApplyResources(Label3, "Label3")
        Label3.ForeColor = System.Drawing.Color.Black
        Label3.Name = "Label3"
        '
        'Label7
        '
        resources.ApplyResources(Label7, "Label7")
        Label7.ForeColor = System.Drawing.Color.Black
        Label7.Name = "Label7"
        '
        'Label9
        '
        resources.ApplyResources(Label9, "Label9")
        Label9.ForeColor = System.Drawing.Color.Black
        Label9.Name = "Label9"
        '
        'Label8
        '
        resources.ApplyResources(Label8, "Label8")
        Label8.ForeColor = System.Drawing.Color.Black
        Label8.Name = "Label8"
        '
        'ModificadoLabel
        '
        resources.ApplyResources(ModificadoLabel, "ModificadoLabel")
        ModificadoLabel.Name = "ModificadoLabel"
        '
        'CriadoLabel
        '
        resources.ApplyResources(CriadoLabel, "CriadoLabel")
        CriadoLabel.Name = "CriadoLabel"
        '
        'Num_ChequeLabel
        '
        resources.ApplyResources(Me.Num_ChequeLabel, "Num_ChequeLabel")
        Me.Num_ChequeLabel.ForeColor = System.Drawing.Color.Black
        Me.Num_ChequeLabel.Name = "Num_ChequeLabel"
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.CLIENTESDataGridView)
        Me.GroupBox1.Controls.Add(Me.MenuStrip1)
        Me.GroupBox1.ForeColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'CLIENTESDataGridView
        '
        Me.CLIENTESDataGridView.AllowUserToAddRows = False
        Me.CLIENTESDataGridView.AllowUserToDeleteRows = False
        Me.CLIENTESDataGridView.AllowUserToResizeRows = False
        DataGridViewCellStyle37.BackColor = System.Drawing.Color.Beige
        Me.CLIENTESDataGridView.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle37
        Me.CLIENTESDataGridView.AutoGenerateColumns = False
        Me.CLIENTESDataGridView.BackgroundColor = System.Drawing.SystemColors.Control
        Me.CLIENTESDataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.CLIENTESDataGridView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.CodCli, Me.NomeCli})
        Me.CLIENTESDataGridView.DataSource = Me.CLIENTESBindingSource
        DataGridViewCellStyle38.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle38.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle38.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle38.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle38.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle38.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle38.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.CLIENTESDataGridView.DefaultCellStyle = DataGridViewCellStyle38
        resources.ApplyResources(Me.CLIENTESDataGridView, "CLIENTESDataGridView")
        Me.CLIENTESDataGridView.MultiSelect = False
        Me.CLIENTESDataGridView.Name = "CLIENTESDataGridView"
        Me.CLIENTESDataGridView.ReadOnly = True
        Me.CLIENTESDataGridView.RowHeadersVisible = False
        Me.CLIENTESDataGridView.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.CLIENTESDataGridView.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'CodCli
        '
        Me.CodCli.DataPropertyName = "Codigo_Manual"
        resources.ApplyResources(Me.CodCli, "CodCli")
        Me.CodCli.Name = "CodCli"
        Me.CodCli.ReadOnly = True
        '
        'NomeCli
        '
        Me.NomeCli.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.NomeCli.DataPropertyName = "Nome_Cliente"
        resources.ApplyResources(Me.NomeCli, "NomeCli")
        Me.NomeCli.Name = "NomeCli"
        Me.NomeCli.ReadOnly = True
        '
        'CLIENTESBindingSource
        '
        Me.CLIENTESBindingSource.DataMember = "CLIENTES"
        Me.CLIENTESBindingSource.DataSource = Me.BrirobexDataSet
        '
        'BrirobexDataSet
        '
        Me.BrirobexDataSet.DataSetName = "BrirobexDataSet"
        Me.BrirobexDataSet.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'MenuStrip1
        '
        Me.MenuStrip1.AllowMerge = False
        resources.ApplyResources(Me.MenuStrip1, "MenuStrip1")
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnReloadForn, Me.PesquisaToolStripMenuItem, Me.ToolStripTextBox1})
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        '
        'btnReloadForn
        '
        Me.btnReloadForn.Image = My.Resources.Resources.reload
        Me.btnReloadForn.Name = "btnReloadForn"
        resources.ApplyResources(Me.btnReloadForn, "btnReloadForn")
        '
        'PesquisaToolStripMenuItem
        '
        Me.PesquisaToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CódigoToolStripMenuItem, Me.NomeToolStripMenuItem})
        Me.PesquisaToolStripMenuItem.Image = My.Resources.Resources.find1
        Me.PesquisaToolStripMenuItem.Name = "PesquisaToolStripMenuItem"
        resources.ApplyResources(Me.PesquisaToolStripMenuItem, "PesquisaToolStripMenuItem")
        '
        'CódigoToolStripMenuItem
        '
        Me.CódigoToolStripMenuItem.Checked = True
        Me.CódigoToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CódigoToolStripMenuItem.Name = "CódigoToolStripMenuItem"
        resources.ApplyResources(Me.CódigoToolStripMenuItem, "CódigoToolStripMenuItem")
        '
        'NomeToolStripMenuItem
        '
        Me.NomeToolStripMenuItem.Name = "NomeToolStripMenuItem"
        resources.ApplyResources(Me.NomeToolStripMenuItem, "NomeToolStripMenuItem")
        '
        'ToolStripTextBox1
        '
        Me.ToolStripTextBox1.Name = "ToolStripTextBox1"
        resources.ApplyResources(Me.ToolStripTextBox1, "ToolStripTextBox1")
        '
        'GroupBox2
        '
        resources.ApplyResources(Me.GroupBox2, "GroupBox2")
        Me.GroupBox2.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox2.Controls.Add(Me.DGDocs)
        Me.GroupBox2.ForeColor = System.Drawing.Color.Black
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.TabStop = False
        '
        'DGDocs
        '
        Me.DGDocs.AllowUserToAddRows = False
        Me.DGDocs.AllowUserToDeleteRows = False
        Me.DGDocs.AllowUserToResizeRows = False
        DataGridViewCellStyle39.BackColor = System.Drawing.Color.Beige
        Me.DGDocs.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle39
        Me.DGDocs.BackgroundColor = System.Drawing.SystemColors.Control
        Me.DGDocs.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGDocs.ContextMenuStrip = Me.ContextMenuStrip1
        resources.ApplyResources(Me.DGDocs, "DGDocs")
        Me.DGDocs.Name = "DGDocs"
        Me.DGDocs.ReadOnly = True
        Me.DGDocs.RowHeadersVisible = False
        Me.DGDocs.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LiquidarDocumentosToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        resources.ApplyResources(Me.ContextMenuStrip1, "ContextMenuStrip1")
        '
        'LiquidarDocumentosToolStripMenuItem
        '
        Me.LiquidarDocumentosToolStripMenuItem.Image = My.Resources.Resources.dollar_16px
        Me.LiquidarDocumentosToolStripMenuItem.Name = "LiquidarDocumentosToolStripMenuItem"
        resources.ApplyResources(Me.LiquidarDocumentosToolStripMenuItem, "LiquidarDocumentosToolStripMenuItem")
        '
        'RECIBOS_CBBindingSource
        '
        Me.RECIBOS_CBBindingSource.DataMember = "RECIBOS_CB"
        Me.RECIBOS_CBBindingSource.DataSource = Me.BrirobexDataSet
        '
        'PAGAMENTO_AUTO_Cli_CBDataGridView
        '
        Me.PAGAMENTO_AUTO_Cli_CBDataGridView.AllowUserToAddRows = False
        Me.PAGAMENTO_AUTO_Cli_CBDataGridView.AllowUserToDeleteRows = False
        Me.PAGAMENTO_AUTO_Cli_CBDataGridView.AllowUserToResizeRows = False
        DataGridViewCellStyle40.BackColor = System.Drawing.Color.Beige
        Me.PAGAMENTO_AUTO_Cli_CBDataGridView.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle40
        Me.PAGAMENTO_AUTO_Cli_CBDataGridView.AutoGenerateColumns = False
        Me.PAGAMENTO_AUTO_Cli_CBDataGridView.BackgroundColor = System.Drawing.SystemColors.Control
        Me.PAGAMENTO_AUTO_Cli_CBDataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.PAGAMENTO_AUTO_Cli_CBDataGridView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.CodPag, Me.CodClienteDataGridViewTextBoxColumn, Me.NomeClienteDataGridViewTextBoxColumn, Me.DataEmissaoDataGridViewTextBoxColumn, Me.Valor_Pagamento, Me.Desconto, Me.GrandTotal})
        Me.PAGAMENTO_AUTO_Cli_CBDataGridView.ContextMenuStrip = Me.ContextMenuStrip2
        Me.PAGAMENTO_AUTO_Cli_CBDataGridView.DataSource = Me.PAGAMENTO_AUTO_CLI_CBBindingSource
        resources.ApplyResources(Me.PAGAMENTO_AUTO_Cli_CBDataGridView, "PAGAMENTO_AUTO_Cli_CBDataGridView")
        Me.PAGAMENTO_AUTO_Cli_CBDataGridView.MultiSelect = False
        Me.PAGAMENTO_AUTO_Cli_CBDataGridView.Name = "PAGAMENTO_AUTO_Cli_CBDataGridView"
        Me.PAGAMENTO_AUTO_Cli_CBDataGridView.ReadOnly = True
        Me.PAGAMENTO_AUTO_Cli_CBDataGridView.RowHeadersVisible = False
        Me.PAGAMENTO_AUTO_Cli_CBDataGridView.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.PAGAMENTO_AUTO_Cli_CBDataGridView.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'CodPag
        '
        Me.CodPag.DataPropertyName = "Codigo"
        resources.ApplyResources(Me.CodPag, "CodPag")
        Me.CodPag.Name = "CodPag"
        Me.CodPag.ReadOnly = True
        '
        'CodClienteDataGridViewTextBoxColumn
        '
        Me.CodClienteDataGridViewTextBoxColumn.DataPropertyName = "Cod_Cliente"
        resources.ApplyResources(Me.CodClienteDataGridViewTextBoxColumn, "CodClienteDataGridViewTextBoxColumn")
        Me.CodClienteDataGridViewTextBoxColumn.Name = "CodClienteDataGridViewTextBoxColumn"
        Me.CodClienteDataGridViewTextBoxColumn.ReadOnly = True
        '
        'NomeClienteDataGridViewTextBoxColumn
        '
        Me.NomeClienteDataGridViewTextBoxColumn.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.NomeClienteDataGridViewTextBoxColumn.DataPropertyName = "Nome_Cliente"
        resources.ApplyResources(Me.NomeClienteDataGridViewTextBoxColumn, "NomeClienteDataGridViewTextBoxColumn")
        Me.NomeClienteDataGridViewTextBoxColumn.Name = "NomeClienteDataGridViewTextBoxColumn"
        Me.NomeClienteDataGridViewTextBoxColumn.ReadOnly = True
        '
        'DataEmissaoDataGridViewTextBoxColumn
        '
        Me.DataEmissaoDataGridViewTextBoxColumn.DataPropertyName = "Data_Emissao"
        DataGridViewCellStyle41.Format = "d"
        Me.DataEmissaoDataGridViewTextBoxColumn.DefaultCellStyle = DataGridViewCellStyle41
        resources.ApplyResources(Me.DataEmissaoDataGridViewTextBoxColumn, "DataEmissaoDataGridViewTextBoxColumn")
        Me.DataEmissaoDataGridViewTextBoxColumn.Name = "DataEmissaoDataGridViewTextBoxColumn"
        Me.DataEmissaoDataGridViewTextBoxColumn.ReadOnly = True
        '
        'Valor_Pagamento
        '
        Me.Valor_Pagamento.DataPropertyName = "Valor_Pagamento"
        DataGridViewCellStyle42.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle42.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle42.Format = "C2"
        DataGridViewCellStyle42.NullValue = Nothing
        Me.Valor_Pagamento.DefaultCellStyle = DataGridViewCellStyle42
        resources.ApplyResources(Me.Valor_Pagamento, "Valor_Pagamento")
        Me.Valor_Pagamento.Name = "Valor_Pagamento"
        Me.Valor_Pagamento.ReadOnly = True
        '
        'Desconto
        '
        Me.Desconto.DataPropertyName = "Desconto"
        DataGridViewCellStyle43.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle43.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle43.Format = "C2"
        DataGridViewCellStyle43.NullValue = Nothing
        Me.Desconto.DefaultCellStyle = DataGridViewCellStyle43
        resources.ApplyResources(Me.Desconto, "Desconto")
        Me.Desconto.Name = "Desconto"
        Me.Desconto.ReadOnly = True
        '
        'GrandTotal
        '
        Me.GrandTotal.DataPropertyName = "GrandTotal"
        DataGridViewCellStyle44.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle44.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle44.Format = "C2"
        DataGridViewCellStyle44.NullValue = Nothing
        Me.GrandTotal.DefaultCellStyle = DataGridViewCellStyle44
        resources.ApplyResources(Me.GrandTotal, "GrandTotal")
        Me.GrandTotal.Name = "GrandTotal"
        Me.GrandTotal.ReadOnly = True
        '
        'ContextMenuStrip2
        '
        Me.ContextMenuStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AnexarImagemAoDocumentoToolStripMenuItem, Me.VisualizarImagensAnexadasAoDocumentoToolStripMenuItem})
        Me.ContextMenuStrip2.Name = "ContextMenuStrip2"
        resources.ApplyResources(Me.ContextMenuStrip2, "ContextMenuStrip2")
        '
        'AnexarImagemAoDocumentoToolStripMenuItem
        '
        Me.AnexarImagemAoDocumentoToolStripMenuItem.Name = "AnexarImagemAoDocumentoToolStripMenuItem"
        resources.ApplyResources(Me.AnexarImagemAoDocumentoToolStripMenuItem, "AnexarImagemAoDocumentoToolStripMenuItem")
        '
        'VisualizarImagensAnexadasAoDocumentoToolStripMenuItem
        '
        Me.VisualizarImagensAnexadasAoDocumentoToolStripMenuItem.Name = "VisualizarImagensAnexadasAoDocumentoToolStripMenuItem"
        resources.ApplyResources(Me.VisualizarImagensAnexadasAoDocumentoToolStripMenuItem, "VisualizarImagensAnexadasAoDocumentoToolStripMenuItem")
        '
        'PAGAMENTO_AUTO_CLI_CBBindingSource
        '
        Me.PAGAMENTO_AUTO_CLI_CBBindingSource.DataMember = "PAGAMENTO_AUTO_CLI_CB"
        Me.PAGAMENTO_AUTO_CLI_CBBindingSource.DataSource = Me.BrirobexDataSet
        '
        'ToolStrip1
        '
        Me.ToolStrip1.AllowMerge = False
        Me.ToolStrip1.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.ToolStrip1, "ToolStrip1")
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripDropDownButton1, Me.ToolStripButton6, Me.ToolStripButton2, Me.ToolStripButton7, Me.ToolStripSeparator2, Me.ToolStripButton5, Me.ToolStripDropDownButton2, Me.ToolStripButton1, Me.ToolStripSeparator1, Me.ToolStripButton3})
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        '
        'ToolStripDropDownButton1
        '
        Me.ToolStripDropDownButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripDropDownButton1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PagamentoToolStripMenuItem, Me.DevoluçãoDeChequeLetraToolStripMenuItem})
        Me.ToolStripDropDownButton1.Image = My.Resources.Resources.add
        resources.ApplyResources(Me.ToolStripDropDownButton1, "ToolStripDropDownButton1")
        Me.ToolStripDropDownButton1.Name = "ToolStripDropDownButton1"
        '
        'PagamentoToolStripMenuItem
        '
        Me.PagamentoToolStripMenuItem.Name = "PagamentoToolStripMenuItem"
        resources.ApplyResources(Me.PagamentoToolStripMenuItem, "PagamentoToolStripMenuItem")
        '
        'DevoluçãoDeChequeLetraToolStripMenuItem
        '
        Me.DevoluçãoDeChequeLetraToolStripMenuItem.Name = "DevoluçãoDeChequeLetraToolStripMenuItem"
        resources.ApplyResources(Me.DevoluçãoDeChequeLetraToolStripMenuItem, "DevoluçãoDeChequeLetraToolStripMenuItem")
        '
        'ToolStripButton6
        '
        Me.ToolStripButton6.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton6.Image = My.Resources.Resources.delete
        resources.ApplyResources(Me.ToolStripButton6, "ToolStripButton6")
        Me.ToolStripButton6.Name = "ToolStripButton6"
        '
        'ToolStripButton2
        '
        Me.ToolStripButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.ToolStripButton2, "ToolStripButton2")
        Me.ToolStripButton2.Image = My.Resources.Resources.save
        Me.ToolStripButton2.Name = "ToolStripButton2"
        '
        'ToolStripButton7
        '
        Me.ToolStripButton7.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton7.Image = My.Resources.Resources.reload
        resources.ApplyResources(Me.ToolStripButton7, "ToolStripButton7")
        Me.ToolStripButton7.Name = "ToolStripButton7"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        resources.ApplyResources(Me.ToolStripSeparator2, "ToolStripSeparator2")
        '
        'ToolStripButton5
        '
        Me.ToolStripButton5.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.ToolStripButton5, "ToolStripButton5")
        Me.ToolStripButton5.Image = My.Resources.Resources.xcalc1
        Me.ToolStripButton5.Name = "ToolStripButton5"
        '
        'ToolStripDropDownButton2
        '
        Me.ToolStripDropDownButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripDropDownButton2.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ComLogotipoToolStripMenuItem, Me.SemLogotipoToolStripMenuItem, Me.ToolStripMenuItem2, Me.ListagemToolStripMenuItem})
        Me.ToolStripDropDownButton2.Image = My.Resources.Resources.printer1
        resources.ApplyResources(Me.ToolStripDropDownButton2, "ToolStripDropDownButton2")
        Me.ToolStripDropDownButton2.Name = "ToolStripDropDownButton2"
        '
        'ComLogotipoToolStripMenuItem
        '
        Me.ComLogotipoToolStripMenuItem.Name = "ComLogotipoToolStripMenuItem"
        resources.ApplyResources(Me.ComLogotipoToolStripMenuItem, "ComLogotipoToolStripMenuItem")
        '
        'SemLogotipoToolStripMenuItem
        '
        Me.SemLogotipoToolStripMenuItem.Name = "SemLogotipoToolStripMenuItem"
        resources.ApplyResources(Me.SemLogotipoToolStripMenuItem, "SemLogotipoToolStripMenuItem")
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        resources.ApplyResources(Me.ToolStripMenuItem2, "ToolStripMenuItem2")
        '
        'ListagemToolStripMenuItem
        '
        Me.ListagemToolStripMenuItem.Name = "ListagemToolStripMenuItem"
        resources.ApplyResources(Me.ListagemToolStripMenuItem, "ListagemToolStripMenuItem")
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton1.Image = My.Resources.Resources.chtDoc
        resources.ApplyResources(Me.ToolStripButton1, "ToolStripButton1")
        Me.ToolStripButton1.Name = "ToolStripButton1"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        resources.ApplyResources(Me.ToolStripSeparator1, "ToolStripSeparator1")
        '
        'ToolStripButton3
        '
        Me.ToolStripButton3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton3.Image = My.Resources.Resources.cancel
        resources.ApplyResources(Me.ToolStripButton3, "ToolStripButton3")
        Me.ToolStripButton3.Name = "ToolStripButton3"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.PAGAMENTO_AUTO_Cli_CBDataGridView)
        Me.Panel1.Controls.Add(Me.MenuStrip2)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'MenuStrip2
        '
        Me.MenuStrip2.AllowMerge = False
        resources.ApplyResources(Me.MenuStrip2, "MenuStrip2")
        Me.MenuStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem1, Me.txtPesquisa})
        Me.MenuStrip2.Name = "MenuStrip2"
        Me.MenuStrip2.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NomeToolStripMenuItem1, Me.CódigoToolStripMenuItem1, Me.NIFToolStripMenuItem1})
        Me.ToolStripMenuItem1.Image = My.Resources.Resources.find1
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        resources.ApplyResources(Me.ToolStripMenuItem1, "ToolStripMenuItem1")
        '
        'NomeToolStripMenuItem1
        '
        Me.NomeToolStripMenuItem1.Checked = True
        Me.NomeToolStripMenuItem1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.NomeToolStripMenuItem1.Name = "NomeToolStripMenuItem1"
        resources.ApplyResources(Me.NomeToolStripMenuItem1, "NomeToolStripMenuItem1")
        '
        'CódigoToolStripMenuItem1
        '
        Me.CódigoToolStripMenuItem1.Name = "CódigoToolStripMenuItem1"
        resources.ApplyResources(Me.CódigoToolStripMenuItem1, "CódigoToolStripMenuItem1")
        '
        'NIFToolStripMenuItem1
        '
        Me.NIFToolStripMenuItem1.Name = "NIFToolStripMenuItem1"
        resources.ApplyResources(Me.NIFToolStripMenuItem1, "NIFToolStripMenuItem1")
        '
        'txtPesquisa
        '
        Me.txtPesquisa.BackColor = System.Drawing.Color.Beige
        Me.txtPesquisa.Name = "txtPesquisa"
        resources.ApplyResources(Me.txtPesquisa, "txtPesquisa")
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.Transparent
        Me.Panel2.Controls.Add(Me.BtnValorPagamentoUnlock)
        Me.Panel2.Controls.Add(CriadoLabel)
        Me.Panel2.Controls.Add(Me.CriadoTextBox)
        Me.Panel2.Controls.Add(ModificadoLabel)
        Me.Panel2.Controls.Add(Me.ModificadoTextBox)
        Me.Panel2.Controls.Add(Label9)
        Me.Panel2.Controls.Add(Me.Credito)
        Me.Panel2.Controls.Add(Label7)
        Me.Panel2.Controls.Add(Me.VPendente)
        Me.Panel2.Controls.Add(Label3)
        Me.Panel2.Controls.Add(Me.VAtribuido)
        Me.Panel2.Controls.Add(DescontoLabel)
        Me.Panel2.Controls.Add(Me.DescontoTextBox)
        Me.Panel2.Controls.Add(Me.Nome_FornecedorTextBox)
        Me.Panel2.Controls.Add(Codigo_AutoLabel)
        Me.Panel2.Controls.Add(Me.Codigo_AutoTextBox)
        Me.Panel2.Controls.Add(Me.DataGridView1)
        Me.Panel2.Controls.Add(Me.GroupBox5)
        Me.Panel2.Controls.Add(Me.GroupBox4)
        Me.Panel2.Controls.Add(Me.GroupBox3)
        Me.Panel2.Controls.Add(Me.PAGAMENTO_AUTO_Cli_LNDataGridView)
        Me.Panel2.Controls.Add(CodigoLabel)
        Me.Panel2.Controls.Add(Me.CodigoTextBox)
        Me.Panel2.Controls.Add(Me.Cod_FornecedorTextBox)
        Me.Panel2.Controls.Add(Data_EmissaoLabel)
        Me.Panel2.Controls.Add(Me.Data_EmissaoDateTimePicker)
        Me.Panel2.Controls.Add(Nome_FornecedorLabel)
        Me.Panel2.Controls.Add(Valor_PagamentoLabel)
        Me.Panel2.Controls.Add(Me.Valor_PagamentoTextBox)
        Me.Panel2.Controls.Add(Me.Pag_Auto_For_CPNumericUpDown)
        Me.Panel2.Controls.Add(Me.ExtensoTextBox)
        Me.Panel2.Controls.Add(Me.GrandTotalTextBox)
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Name = "Panel2"
        '
        'BtnValorPagamentoUnlock
        '
        Me.BtnValorPagamentoUnlock.BackgroundImage = My.Resources.Resources.lock
        resources.ApplyResources(Me.BtnValorPagamentoUnlock, "BtnValorPagamentoUnlock")
        Me.BtnValorPagamentoUnlock.FlatAppearance.BorderSize = 0
        Me.BtnValorPagamentoUnlock.ForeColor = System.Drawing.Color.White
        Me.BtnValorPagamentoUnlock.Name = "BtnValorPagamentoUnlock"
        Me.BtnValorPagamentoUnlock.UseVisualStyleBackColor = True
        '
        'CriadoTextBox
        '
        resources.ApplyResources(Me.CriadoTextBox, "CriadoTextBox")
        Me.CriadoTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PAGAMENTO_AUTO_CLI_CBBindingSource, "Criado", True))
        Me.CriadoTextBox.Name = "CriadoTextBox"
        Me.CriadoTextBox.ReadOnly = True
        '
        'ModificadoTextBox
        '
        resources.ApplyResources(Me.ModificadoTextBox, "ModificadoTextBox")
        Me.ModificadoTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PAGAMENTO_AUTO_CLI_CBBindingSource, "Modificado", True))
        Me.ModificadoTextBox.Name = "ModificadoTextBox"
        Me.ModificadoTextBox.ReadOnly = True
        '
        'Credito
        '
        Me.Credito.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PAGAMENTO_AUTO_CLI_CBBindingSource, "CreditoAnterior", True))
        resources.ApplyResources(Me.Credito, "Credito")
        Me.Credito.Name = "Credito"
        Me.Credito.ReadOnly = True
        '
        'VPendente
        '
        Me.VPendente.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PAGAMENTO_AUTO_CLI_CBBindingSource, "Credito", True))
        resources.ApplyResources(Me.VPendente, "VPendente")
        Me.VPendente.Name = "VPendente"
        Me.VPendente.ReadOnly = True
        '
        'VAtribuido
        '
        Me.VAtribuido.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PAGAMENTO_AUTO_CLI_CBBindingSource, "VAtribuido", True))
        resources.ApplyResources(Me.VAtribuido, "VAtribuido")
        Me.VAtribuido.Name = "VAtribuido"
        Me.VAtribuido.ReadOnly = True
        '
        'DescontoTextBox
        '
        Me.DescontoTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PAGAMENTO_AUTO_CLI_CBBindingSource, "Desconto", True))
        resources.ApplyResources(Me.DescontoTextBox, "DescontoTextBox")
        Me.DescontoTextBox.Name = "DescontoTextBox"
        Me.DescontoTextBox.ReadOnly = True
        '
        'Nome_FornecedorTextBox
        '
        Me.Nome_FornecedorTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PAGAMENTO_AUTO_CLI_CBBindingSource, "Nome_Cliente", True))
        resources.ApplyResources(Me.Nome_FornecedorTextBox, "Nome_FornecedorTextBox")
        Me.Nome_FornecedorTextBox.Name = "Nome_FornecedorTextBox"
        Me.Nome_FornecedorTextBox.ReadOnly = True
        '
        'Codigo_AutoTextBox
        '
        Me.Codigo_AutoTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PAGAMENTO_AUTO_CLI_CBBindingSource, "Codigo_Auto", True))
        resources.ApplyResources(Me.Codigo_AutoTextBox, "Codigo_AutoTextBox")
        Me.Codigo_AutoTextBox.Name = "Codigo_AutoTextBox"
        Me.Codigo_AutoTextBox.ReadOnly = True
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.AllowUserToResizeRows = False
        DataGridViewCellStyle45.BackColor = System.Drawing.Color.Beige
        Me.DataGridView1.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle45
        resources.ApplyResources(Me.DataGridView1, "DataGridView1")
        Me.DataGridView1.BackgroundColor = System.Drawing.SystemColors.Control
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.CodRecibo, Me.Dat_Pagamento, Me.VDocumento, Me.ValorRec, Me.CodCB, Me.VDesconto, Me.Tipo_Doc, Me.VFinal, Me.VFinal2, Me.Pagamento})
        Me.DataGridView1.MultiSelect = False
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.RowHeadersVisible = False
        Me.DataGridView1.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.DataGridView1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'CodRecibo
        '
        Me.CodRecibo.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        resources.ApplyResources(Me.CodRecibo, "CodRecibo")
        Me.CodRecibo.Name = "CodRecibo"
        Me.CodRecibo.ReadOnly = True
        Me.CodRecibo.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Dat_Pagamento
        '
        DataGridViewCellStyle46.Format = "d"
        DataGridViewCellStyle46.NullValue = Nothing
        Me.Dat_Pagamento.DefaultCellStyle = DataGridViewCellStyle46
        resources.ApplyResources(Me.Dat_Pagamento, "Dat_Pagamento")
        Me.Dat_Pagamento.Name = "Dat_Pagamento"
        Me.Dat_Pagamento.ReadOnly = True
        Me.Dat_Pagamento.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'VDocumento
        '
        DataGridViewCellStyle47.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle47.Format = "C3"
        Me.VDocumento.DefaultCellStyle = DataGridViewCellStyle47
        resources.ApplyResources(Me.VDocumento, "VDocumento")
        Me.VDocumento.Name = "VDocumento"
        Me.VDocumento.ReadOnly = True
        Me.VDocumento.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'ValorRec
        '
        DataGridViewCellStyle48.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle48.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle48.Format = "C3"
        DataGridViewCellStyle48.NullValue = "0"
        Me.ValorRec.DefaultCellStyle = DataGridViewCellStyle48
        resources.ApplyResources(Me.ValorRec, "ValorRec")
        Me.ValorRec.Name = "ValorRec"
        Me.ValorRec.ReadOnly = True
        Me.ValorRec.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'CodCB
        '
        resources.ApplyResources(Me.CodCB, "CodCB")
        Me.CodCB.Name = "CodCB"
        Me.CodCB.ReadOnly = True
        Me.CodCB.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'VDesconto
        '
        DataGridViewCellStyle49.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle49.Format = "C3"
        DataGridViewCellStyle49.NullValue = "0"
        Me.VDesconto.DefaultCellStyle = DataGridViewCellStyle49
        resources.ApplyResources(Me.VDesconto, "VDesconto")
        Me.VDesconto.Name = "VDesconto"
        Me.VDesconto.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Tipo_Doc
        '
        resources.ApplyResources(Me.Tipo_Doc, "Tipo_Doc")
        Me.Tipo_Doc.Name = "Tipo_Doc"
        Me.Tipo_Doc.ReadOnly = True
        Me.Tipo_Doc.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'VFinal
        '
        DataGridViewCellStyle50.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle50.Format = "C3"
        Me.VFinal.DefaultCellStyle = DataGridViewCellStyle50
        resources.ApplyResources(Me.VFinal, "VFinal")
        Me.VFinal.Name = "VFinal"
        Me.VFinal.ReadOnly = True
        Me.VFinal.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'VFinal2
        '
        DataGridViewCellStyle51.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle51.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle51.Format = "C3"
        Me.VFinal2.DefaultCellStyle = DataGridViewCellStyle51
        resources.ApplyResources(Me.VFinal2, "VFinal2")
        Me.VFinal2.Name = "VFinal2"
        Me.VFinal2.ReadOnly = True
        Me.VFinal2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Pagamento
        '
        DataGridViewCellStyle52.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle52.Format = "C3"
        Me.Pagamento.DefaultCellStyle = DataGridViewCellStyle52
        resources.ApplyResources(Me.Pagamento, "Pagamento")
        Me.Pagamento.Name = "Pagamento"
        Me.Pagamento.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.MultibancoRadioButton)
        Me.GroupBox5.Controls.Add(Me.PgPContaRadioButton)
        Me.GroupBox5.Controls.Add(Me.TransferenciaRadioButton)
        Me.GroupBox5.Controls.Add(Me.ENCCONTASRadioButton)
        Me.GroupBox5.Controls.Add(Me.ChequeRadioButton)
        Me.GroupBox5.Controls.Add(Me.NumerarioRadioButton)
        Me.GroupBox5.Controls.Add(Me.DebitoRadioButton)
        Me.GroupBox5.Controls.Add(Me.LetrasRadioButton)
        Me.GroupBox5.ForeColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.GroupBox5, "GroupBox5")
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.TabStop = False
        '
        'MultibancoRadioButton
        '
        Me.MultibancoRadioButton.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.PAGAMENTO_AUTO_CLI_CBBindingSource, "Multibanco", True))
        resources.ApplyResources(Me.MultibancoRadioButton, "MultibancoRadioButton")
        Me.MultibancoRadioButton.Name = "MultibancoRadioButton"
        Me.MultibancoRadioButton.TabStop = True
        Me.MultibancoRadioButton.UseVisualStyleBackColor = True
        '
        'PgPContaRadioButton
        '
        Me.PgPContaRadioButton.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.PAGAMENTO_AUTO_CLI_CBBindingSource, "PgPConta", True))
        resources.ApplyResources(Me.PgPContaRadioButton, "PgPContaRadioButton")
        Me.PgPContaRadioButton.Name = "PgPContaRadioButton"
        Me.PgPContaRadioButton.TabStop = True
        Me.PgPContaRadioButton.UseVisualStyleBackColor = True
        '
        'TransferenciaRadioButton
        '
        Me.TransferenciaRadioButton.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.PAGAMENTO_AUTO_CLI_CBBindingSource, "Transferencia", True))
        Me.TransferenciaRadioButton.ForeColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.TransferenciaRadioButton, "TransferenciaRadioButton")
        Me.TransferenciaRadioButton.Name = "TransferenciaRadioButton"
        '
        'ENCCONTASRadioButton
        '
        Me.ENCCONTASRadioButton.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.PAGAMENTO_AUTO_CLI_CBBindingSource, "ENCCONTAS", True))
        resources.ApplyResources(Me.ENCCONTASRadioButton, "ENCCONTASRadioButton")
        Me.ENCCONTASRadioButton.Name = "ENCCONTASRadioButton"
        Me.ENCCONTASRadioButton.TabStop = True
        Me.ENCCONTASRadioButton.UseVisualStyleBackColor = True
        '
        'ChequeRadioButton
        '
        Me.ChequeRadioButton.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.PAGAMENTO_AUTO_CLI_CBBindingSource, "Cheque", True))
        Me.ChequeRadioButton.ForeColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.ChequeRadioButton, "ChequeRadioButton")
        Me.ChequeRadioButton.Name = "ChequeRadioButton"
        '
        'NumerarioRadioButton
        '
        Me.NumerarioRadioButton.Checked = True
        Me.NumerarioRadioButton.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.PAGAMENTO_AUTO_CLI_CBBindingSource, "Numerario", True))
        Me.NumerarioRadioButton.ForeColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.NumerarioRadioButton, "NumerarioRadioButton")
        Me.NumerarioRadioButton.Name = "NumerarioRadioButton"
        Me.NumerarioRadioButton.TabStop = True
        '
        'DebitoRadioButton
        '
        Me.DebitoRadioButton.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.PAGAMENTO_AUTO_CLI_CBBindingSource, "Debito", True))
        resources.ApplyResources(Me.DebitoRadioButton, "DebitoRadioButton")
        Me.DebitoRadioButton.Name = "DebitoRadioButton"
        Me.DebitoRadioButton.TabStop = True
        Me.DebitoRadioButton.UseVisualStyleBackColor = True
        '
        'LetrasRadioButton
        '
        Me.LetrasRadioButton.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.PAGAMENTO_AUTO_CLI_CBBindingSource, "Letras", True))
        Me.LetrasRadioButton.ForeColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.LetrasRadioButton, "LetrasRadioButton")
        Me.LetrasRadioButton.Name = "LetrasRadioButton"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Num_Conta_TrfTextBox)
        Me.GroupBox4.Controls.Add(Num_Conta_TrfLabel)
        Me.GroupBox4.Controls.Add(Me.DocumentosTextBox)
        Me.GroupBox4.ForeColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.GroupBox4, "GroupBox4")
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.TabStop = False
        '
        'Num_Conta_TrfTextBox
        '
        Me.Num_Conta_TrfTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PAGAMENTO_AUTO_CLI_CBBindingSource, "Num_Conta_Trf", True))
        resources.ApplyResources(Me.Num_Conta_TrfTextBox, "Num_Conta_TrfTextBox")
        Me.Num_Conta_TrfTextBox.Name = "Num_Conta_TrfTextBox"
        '
        'DocumentosTextBox
        '
        Me.DocumentosTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PAGAMENTO_AUTO_CLI_CBBindingSource, "Documentos", True))
        resources.ApplyResources(Me.DocumentosTextBox, "DocumentosTextBox")
        Me.DocumentosTextBox.Name = "DocumentosTextBox"
        Me.DocumentosTextBox.ReadOnly = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.BancoTextBox)
        Me.GroupBox3.Controls.Add(Me.ButtonX1)
        Me.GroupBox3.Controls.Add(Me.txtCodLetra)
        Me.GroupBox3.Controls.Add(Label8)
        Me.GroupBox3.Controls.Add(DataChequeLabel)
        Me.GroupBox3.Controls.Add(Me.DataChequeDateTimePicker)
        Me.GroupBox3.Controls.Add(Me.Num_ChequeTextBox)
        Me.GroupBox3.Controls.Add(BancoLabel)
        Me.GroupBox3.Controls.Add(Me.Num_ChequeLabel)
        Me.GroupBox3.ForeColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.GroupBox3, "GroupBox3")
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.TabStop = False
        '
        'BancoTextBox
        '
        Me.BancoTextBox.DataBindings.Add(New System.Windows.Forms.Binding("SelectedValue", Me.PAGAMENTO_AUTO_CLI_CBBindingSource, "Banco", True))
        Me.BancoTextBox.DataSource = Me.BANCOSBindingSource
        Me.BancoTextBox.DisplayMember = "Nome"
        Me.BancoTextBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.BancoTextBox.FormattingEnabled = True
        resources.ApplyResources(Me.BancoTextBox, "BancoTextBox")
        Me.BancoTextBox.Name = "BancoTextBox"
        Me.BancoTextBox.ValueMember = "Nome"
        '
        'BANCOSBindingSource
        '
        Me.BANCOSBindingSource.DataMember = "BANCOS"
        Me.BANCOSBindingSource.DataSource = Me.BrirobexDataSet
        '
        'ButtonX1
        '
        Me.ButtonX1.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButtonX1.ColorTable = CType(3, DevComponents.DotNetBar.eButtonColor)
        resources.ApplyResources(Me.ButtonX1, "ButtonX1")
        Me.ButtonX1.Name = "ButtonX1"
        Me.ButtonX1.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        '
        'txtCodLetra
        '
        Me.txtCodLetra.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PAGAMENTO_AUTO_CLI_CBBindingSource, "Cod_Letra", True))
        resources.ApplyResources(Me.txtCodLetra, "txtCodLetra")
        Me.txtCodLetra.Name = "txtCodLetra"
        '
        'DataChequeDateTimePicker
        '
        Me.DataChequeDateTimePicker.DataBindings.Add(New System.Windows.Forms.Binding("Value", Me.PAGAMENTO_AUTO_CLI_CBBindingSource, "DataCheque", True))
        Me.DataChequeDateTimePicker.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        resources.ApplyResources(Me.DataChequeDateTimePicker, "DataChequeDateTimePicker")
        Me.DataChequeDateTimePicker.Name = "DataChequeDateTimePicker"
        '
        'Num_ChequeTextBox
        '
        Me.Num_ChequeTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PAGAMENTO_AUTO_CLI_CBBindingSource, "Num_Cheque", True))
        resources.ApplyResources(Me.Num_ChequeTextBox, "Num_ChequeTextBox")
        Me.Num_ChequeTextBox.Name = "Num_ChequeTextBox"
        '
        'PAGAMENTO_AUTO_Cli_LNDataGridView
        '
        Me.PAGAMENTO_AUTO_Cli_LNDataGridView.AllowUserToAddRows = False
        Me.PAGAMENTO_AUTO_Cli_LNDataGridView.AllowUserToDeleteRows = False
        Me.PAGAMENTO_AUTO_Cli_LNDataGridView.AllowUserToResizeRows = False
        DataGridViewCellStyle53.BackColor = System.Drawing.Color.Beige
        Me.PAGAMENTO_AUTO_Cli_LNDataGridView.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle53
        resources.ApplyResources(Me.PAGAMENTO_AUTO_Cli_LNDataGridView, "PAGAMENTO_AUTO_Cli_LNDataGridView")
        Me.PAGAMENTO_AUTO_Cli_LNDataGridView.AutoGenerateColumns = False
        Me.PAGAMENTO_AUTO_Cli_LNDataGridView.BackgroundColor = System.Drawing.SystemColors.Control
        Me.PAGAMENTO_AUTO_Cli_LNDataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.PAGAMENTO_AUTO_Cli_LNDataGridView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.codRecFor, Me.DataGridViewTextBoxColumn14, Me.DataGridViewTextBoxColumn13, Me.DataGridViewTextBoxColumn1, Me.DataGridViewTextBoxColumn2, Me.VPago, Me.VRemanescente})
        Me.PAGAMENTO_AUTO_Cli_LNDataGridView.DataSource = Me.PAGAMENTO_AUTO_CLI_LNBindingSource
        Me.PAGAMENTO_AUTO_Cli_LNDataGridView.MultiSelect = False
        Me.PAGAMENTO_AUTO_Cli_LNDataGridView.Name = "PAGAMENTO_AUTO_Cli_LNDataGridView"
        Me.PAGAMENTO_AUTO_Cli_LNDataGridView.ReadOnly = True
        Me.PAGAMENTO_AUTO_Cli_LNDataGridView.RowHeadersVisible = False
        Me.PAGAMENTO_AUTO_Cli_LNDataGridView.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.PAGAMENTO_AUTO_Cli_LNDataGridView.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'codRecFor
        '
        Me.codRecFor.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.codRecFor.DataPropertyName = "Cod_Recibo"
        resources.ApplyResources(Me.codRecFor, "codRecFor")
        Me.codRecFor.Name = "codRecFor"
        Me.codRecFor.ReadOnly = True
        '
        'DataGridViewTextBoxColumn14
        '
        Me.DataGridViewTextBoxColumn14.DataPropertyName = "Data_Pagamento"
        DataGridViewCellStyle54.Format = "d"
        DataGridViewCellStyle54.NullValue = Nothing
        Me.DataGridViewTextBoxColumn14.DefaultCellStyle = DataGridViewCellStyle54
        resources.ApplyResources(Me.DataGridViewTextBoxColumn14, "DataGridViewTextBoxColumn14")
        Me.DataGridViewTextBoxColumn14.Name = "DataGridViewTextBoxColumn14"
        Me.DataGridViewTextBoxColumn14.ReadOnly = True
        '
        'DataGridViewTextBoxColumn13
        '
        Me.DataGridViewTextBoxColumn13.DataPropertyName = "Valor_Recibo"
        DataGridViewCellStyle55.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle55.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle55.Format = "C2"
        Me.DataGridViewTextBoxColumn13.DefaultCellStyle = DataGridViewCellStyle55
        resources.ApplyResources(Me.DataGridViewTextBoxColumn13, "DataGridViewTextBoxColumn13")
        Me.DataGridViewTextBoxColumn13.Name = "DataGridViewTextBoxColumn13"
        Me.DataGridViewTextBoxColumn13.ReadOnly = True
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.DataPropertyName = "VPendente"
        DataGridViewCellStyle56.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle56.Format = "C2"
        DataGridViewCellStyle56.NullValue = "0"
        Me.DataGridViewTextBoxColumn1.DefaultCellStyle = DataGridViewCellStyle56
        resources.ApplyResources(Me.DataGridViewTextBoxColumn1, "DataGridViewTextBoxColumn1")
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.DataPropertyName = "VDesconto"
        DataGridViewCellStyle57.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle57.Format = "C3"
        DataGridViewCellStyle57.NullValue = "0"
        Me.DataGridViewTextBoxColumn2.DefaultCellStyle = DataGridViewCellStyle57
        resources.ApplyResources(Me.DataGridViewTextBoxColumn2, "DataGridViewTextBoxColumn2")
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        '
        'VPago
        '
        Me.VPago.DataPropertyName = "VPago"
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle1.Format = "C3"
        DataGridViewCellStyle1.NullValue = "0"
        Me.VPago.DefaultCellStyle = DataGridViewCellStyle1
        resources.ApplyResources(Me.VPago, "VPago")
        Me.VPago.Name = "VPago"
        Me.VPago.ReadOnly = True
        '
        'VRemanescente
        '
        Me.VRemanescente.DataPropertyName = "VRemanescente"
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle2.Format = "C3"
        DataGridViewCellStyle2.NullValue = "0"
        Me.VRemanescente.DefaultCellStyle = DataGridViewCellStyle2
        resources.ApplyResources(Me.VRemanescente, "VRemanescente")
        Me.VRemanescente.Name = "VRemanescente"
        Me.VRemanescente.ReadOnly = True
        '
        'PAGAMENTO_AUTO_CLI_LNBindingSource
        '
        Me.PAGAMENTO_AUTO_CLI_LNBindingSource.DataMember = "FK__PAGAMENTO__Codig__7A72E661"
        Me.PAGAMENTO_AUTO_CLI_LNBindingSource.DataSource = Me.PAGAMENTO_AUTO_CLI_CBBindingSource
        '
        'CodigoTextBox
        '
        Me.CodigoTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PAGAMENTO_AUTO_CLI_CBBindingSource, "Codigo", True))
        resources.ApplyResources(Me.CodigoTextBox, "CodigoTextBox")
        Me.CodigoTextBox.Name = "CodigoTextBox"
        Me.CodigoTextBox.ReadOnly = True
        '
        'Cod_FornecedorTextBox
        '
        Me.Cod_FornecedorTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PAGAMENTO_AUTO_CLI_CBBindingSource, "Cod_Cliente", True))
        resources.ApplyResources(Me.Cod_FornecedorTextBox, "Cod_FornecedorTextBox")
        Me.Cod_FornecedorTextBox.Name = "Cod_FornecedorTextBox"
        Me.Cod_FornecedorTextBox.ReadOnly = True
        '
        'Data_EmissaoDateTimePicker
        '
        Me.Data_EmissaoDateTimePicker.DataBindings.Add(New System.Windows.Forms.Binding("Value", Me.PAGAMENTO_AUTO_CLI_CBBindingSource, "Data_Emissao", True))
        resources.ApplyResources(Me.Data_EmissaoDateTimePicker, "Data_EmissaoDateTimePicker")
        Me.Data_EmissaoDateTimePicker.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.Data_EmissaoDateTimePicker.Name = "Data_EmissaoDateTimePicker"
        '
        'Valor_PagamentoTextBox
        '
        Me.Valor_PagamentoTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PAGAMENTO_AUTO_CLI_CBBindingSource, "Valor_Pagamento", True))
        resources.ApplyResources(Me.Valor_PagamentoTextBox, "Valor_PagamentoTextBox")
        Me.Valor_PagamentoTextBox.Name = "Valor_PagamentoTextBox"
        '
        'Pag_Auto_For_CPNumericUpDown
        '
        Me.Pag_Auto_For_CPNumericUpDown.DataBindings.Add(New System.Windows.Forms.Binding("Value", Me.ABRVDOCSBindingSource, "Pag_Auto_CP", True))
        resources.ApplyResources(Me.Pag_Auto_For_CPNumericUpDown, "Pag_Auto_For_CPNumericUpDown")
        Me.Pag_Auto_For_CPNumericUpDown.Name = "Pag_Auto_For_CPNumericUpDown"
        '
        'ABRVDOCSBindingSource
        '
        Me.ABRVDOCSBindingSource.DataMember = "ABRVDOCS"
        Me.ABRVDOCSBindingSource.DataSource = Me.BrirobexDataSet
        '
        'ExtensoTextBox
        '
        Me.ExtensoTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PAGAMENTO_AUTO_CLI_CBBindingSource, "Extenso", True))
        resources.ApplyResources(Me.ExtensoTextBox, "ExtensoTextBox")
        Me.ExtensoTextBox.Name = "ExtensoTextBox"
        Me.ExtensoTextBox.ReadOnly = True
        '
        'GrandTotalTextBox
        '
        Me.GrandTotalTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PAGAMENTO_AUTO_CLI_CBBindingSource, "GrandTotal", True))
        resources.ApplyResources(Me.GrandTotalTextBox, "GrandTotalTextBox")
        Me.GrandTotalTextBox.Name = "GrandTotalTextBox"
        Me.GrandTotalTextBox.ReadOnly = True
        '
        'PAGAMENTO_AUTO_FORN_LNBindingSource
        '
        Me.PAGAMENTO_AUTO_FORN_LNBindingSource.DataMember = "FK__PAGAMENTO__Codig__1FB8AE52"
        Me.PAGAMENTO_AUTO_FORN_LNBindingSource.DataSource = Me.PAGAMENTO_AUTO_FORN_CBBindingSource
        '
        'PAGAMENTO_AUTO_FORN_CBBindingSource
        '
        Me.PAGAMENTO_AUTO_FORN_CBBindingSource.DataMember = "PAGAMENTO_AUTO_FORN_CB"
        Me.PAGAMENTO_AUTO_FORN_CBBindingSource.DataSource = Me.BrirobexDataSet
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.Transparent
        Me.Panel3.Controls.Add(Me.lblDivida)
        Me.Panel3.Controls.Add(Me.lblPagar)
        Me.Panel3.Controls.Add(Me.Label1)
        Me.Panel3.Controls.Add(Me.lblPercent)
        Me.Panel3.Controls.Add(Me.Label2)
        Me.Panel3.Controls.Add(Me.Label4)
        Me.Panel3.Controls.Add(Me.Label6)
        Me.Panel3.Controls.Add(Me.Label5)
        Me.Panel3.Controls.Add(Me.GroupBox1)
        Me.Panel3.Controls.Add(Me.GroupBox2)
        resources.ApplyResources(Me.Panel3, "Panel3")
        Me.Panel3.Name = "Panel3"
        '
        'lblDivida
        '
        resources.ApplyResources(Me.lblDivida, "lblDivida")
        Me.lblDivida.BackColor = System.Drawing.Color.Transparent
        Me.lblDivida.ForeColor = System.Drawing.Color.Black
        Me.lblDivida.Name = "lblDivida"
        '
        'lblPagar
        '
        resources.ApplyResources(Me.lblPagar, "lblPagar")
        Me.lblPagar.BackColor = System.Drawing.Color.Transparent
        Me.lblPagar.ForeColor = System.Drawing.Color.Black
        Me.lblPagar.Name = "lblPagar"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Name = "Label1"
        '
        'lblPercent
        '
        resources.ApplyResources(Me.lblPercent, "lblPercent")
        Me.lblPercent.BackColor = System.Drawing.Color.Transparent
        Me.lblPercent.ForeColor = System.Drawing.Color.Black
        Me.lblPercent.Name = "lblPercent"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Name = "Label2"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Name = "Label4"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.Name = "Label6"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Name = "Label5"
        '
        'RECIBOS_FOR_CBBindingSource
        '
        Me.RECIBOS_FOR_CBBindingSource.DataMember = "RECIBOS_FOR_CB"
        Me.RECIBOS_FOR_CBBindingSource.DataSource = Me.BrirobexDataSet
        '
        'CLIENTESTableAdapter
        '
        Me.CLIENTESTableAdapter.ClearBeforeFill = True
        '
        'DOCUMENTO_CBBindingSource
        '
        Me.DOCUMENTO_CBBindingSource.DataMember = "DOCUMENTO_CB"
        Me.DOCUMENTO_CBBindingSource.DataSource = Me.BrirobexDataSet
        '
        'DOCUMENTO_CBTableAdapter
        '
        Me.DOCUMENTO_CBTableAdapter.ClearBeforeFill = True
        '
        'PAGAMENTO_AUTO_FORN_CBTableAdapter
        '
        Me.PAGAMENTO_AUTO_FORN_CBTableAdapter.ClearBeforeFill = True
        '
        'PAGAMENTO_AUTO_FORN_LNTableAdapter
        '
        Me.PAGAMENTO_AUTO_FORN_LNTableAdapter.ClearBeforeFill = True
        '
        'ABRVDOCSTableAdapter
        '
        Me.ABRVDOCSTableAdapter.ClearBeforeFill = True
        '
        'PAGAMENTO_AUTO_CLI_CBTableAdapter
        '
        Me.PAGAMENTO_AUTO_CLI_CBTableAdapter.ClearBeforeFill = True
        '
        'TableAdapterManager
        '
        Me.TableAdapterManager.ABRVDOCSTableAdapter = Me.ABRVDOCSTableAdapter
        Me.TableAdapterManager.AGRAVAMENTOS_LINHATableAdapter = Nothing
        Me.TableAdapterManager.ARMAZENSTableAdapter = Nothing
        Me.TableAdapterManager.BackupDataSetBeforeUpdate = False
        Me.TableAdapterManager.BANCOSTableAdapter = Nothing
        Me.TableAdapterManager.CATEGORIASTableAdapter = Nothing
        Me.TableAdapterManager.CAVALETESTableAdapter = Nothing
        Me.TableAdapterManager.CLIENTESTableAdapter = Me.CLIENTESTableAdapter
        Me.TableAdapterManager.COND_PAGAMENTOTableAdapter = Nothing
        Me.TableAdapterManager.CONFIGURACOESTableAdapter = Nothing
        Me.TableAdapterManager.CONTACTOSTableAdapter = Nothing
        Me.TableAdapterManager.CONTAS_SNCTableAdapter = Nothing
        Me.TableAdapterManager.CORESTableAdapter = Nothing
        Me.TableAdapterManager.DELETEPASSTableAdapter = Nothing
        Me.TableAdapterManager.DEPARTAMENTOSTableAdapter = Nothing
        Me.TableAdapterManager.DESCONTOS_CLIENTES_WORKSTableAdapter = Nothing
        Me.TableAdapterManager.Descontos_SubCategoriaTableAdapter = Nothing
        Me.TableAdapterManager.DOCFINAL_CBTableAdapter = Nothing
        Me.TableAdapterManager.DOCFINAL_LNTableAdapter = Nothing
        Me.TableAdapterManager.DOCUMENTO_BTableAdapter = Nothing
        Me.TableAdapterManager.DOCUMENTO_CBTableAdapter = Me.DOCUMENTO_CBTableAdapter
        Me.TableAdapterManager.DOCUMENTO_LNTableAdapter = Nothing
        Me.TableAdapterManager.DOCUMENTO_WORK_CBTableAdapter = Nothing
        Me.TableAdapterManager.DOCUMENTO_WORK_LN_2TableAdapter = Nothing
        Me.TableAdapterManager.DOCUMENTO_WORK_LN_3TableAdapter = Nothing
        Me.TableAdapterManager.DOCUMENTO_WORK_LNTableAdapter = Nothing
        Me.TableAdapterManager.EMPRESA1TableAdapter = Nothing
        Me.TableAdapterManager.EMPRESATableAdapter = Nothing
        Me.TableAdapterManager.FABRICANTES_MAQUINASTableAdapter = Nothing
        Me.TableAdapterManager.FORNECEDORESTableAdapter = Nothing
        Me.TableAdapterManager.FUNCIONARIOSTableAdapter = Nothing
        Me.TableAdapterManager.GRUPOS_CLIENTESTableAdapter = Nothing
        Me.TableAdapterManager.ISENCOES_IVATableAdapter = Nothing
        Me.TableAdapterManager.LETRAS_CBTableAdapter = Nothing
        Me.TableAdapterManager.LETRAS_LNTableAdapter = Nothing
        Me.TableAdapterManager.LINHA_MAQUINASTableAdapter = Nothing
        Me.TableAdapterManager.LOTES_TEMP_CBTableAdapter = Nothing
        Me.TableAdapterManager.LOTES_TEMP_LNTableAdapter = Nothing
        Me.TableAdapterManager.MAQUINASTableAdapter = Nothing
        Me.TableAdapterManager.MODO_CALCULOTableAdapter = Nothing
        Me.TableAdapterManager.ModulosTableAdapter = Nothing
        Me.TableAdapterManager.OBRASTableAdapter = Nothing
        Me.TableAdapterManager.ON_USERSTableAdapter = Nothing
        Me.TableAdapterManager.ORDEM_PROD_MAN_CBTableAdapter = Nothing
        Me.TableAdapterManager.ORDEM_PROD_MAN_LNTableAdapter = Nothing
        Me.TableAdapterManager.ORDEM_WORK_MAN_CBTableAdapter = Nothing
        Me.TableAdapterManager.ORDEM_WORK_MAN_LNTableAdapter = Nothing
        Me.TableAdapterManager.PAGAMENTO_AUTO_CLI_CBTableAdapter = Me.PAGAMENTO_AUTO_CLI_CBTableAdapter
        Me.TableAdapterManager.PAGAMENTO_AUTO_CLI_LNTableAdapter = Me.PAGAMENTO_AUTO_CLI_LNTableAdapter
        Me.TableAdapterManager.PAGAMENTO_AUTO_FORN_CBTableAdapter = Me.PAGAMENTO_AUTO_FORN_CBTableAdapter
        Me.TableAdapterManager.PAGAMENTO_AUTO_FORN_LNTableAdapter = Me.PAGAMENTO_AUTO_FORN_LNTableAdapter
        Me.TableAdapterManager.PAGAMENTOS_COMISSOES_CBTableAdapter = Nothing
        Me.TableAdapterManager.PAGAMENTOS_COMISSOES_LNTableAdapter = Nothing
        Me.TableAdapterManager.PAISESTableAdapter = Nothing
        Me.TableAdapterManager.PERFIL_VD_DOCUMENTOTableAdapter = Nothing
        Me.TableAdapterManager.PRODUTOS_CLIENTESTableAdapter = Nothing
        Me.TableAdapterManager.PRODUTOS_COMPOSTOSTableAdapter = Nothing
        Me.TableAdapterManager.PRODUTOS_FORNECEDORESTableAdapter = Nothing
        Me.TableAdapterManager.PRODUTOSTableAdapter = Nothing
        Me.TableAdapterManager.RECIBOS_CBTableAdapter = Nothing
        Me.TableAdapterManager.RECIBOS_FOR_CBTableAdapter = Nothing
        Me.TableAdapterManager.RECIBOS_FOR_LNTableAdapter = Nothing
        Me.TableAdapterManager.RECIBOS_LNTableAdapter = Nothing
        Me.TableAdapterManager.SMSSTableAdapter = Nothing
        Me.TableAdapterManager.TALAO_DEPOSITO_CBTableAdapter = Nothing
        Me.TableAdapterManager.TALAO_DEPOSITO_LNTableAdapter = Nothing
        Me.TableAdapterManager.TBPRECOS_CBTableAdapter = Nothing
        Me.TableAdapterManager.TBPRECOS_LNTableAdapter = Nothing
        Me.TableAdapterManager.TIPO_MOEDATableAdapter = Nothing
        Me.TableAdapterManager.TIPO_RAPPELTableAdapter = Nothing
        Me.TableAdapterManager.TIPOS_ARTIGOSTableAdapter = Nothing
        Me.TableAdapterManager.TIPOS_CLIENTETableAdapter = Nothing
        Me.TableAdapterManager.TIPOS_DESCONTOSTableAdapter = Nothing
        Me.TableAdapterManager.TIPOS_DOCUMENTOSTableAdapter = Nothing
        Me.TableAdapterManager.TIPOS_IVATableAdapter = Nothing
        Me.TableAdapterManager.TIPOS_PRODUTOS_INVENTARIOTableAdapter = Nothing
        Me.TableAdapterManager.TIPOS_PRODUTOSTableAdapter = Nothing
        Me.TableAdapterManager.TRANSFORM_CBTableAdapter = Nothing
        Me.TableAdapterManager.TRANSFORM_LNTableAdapter = Nothing
        Me.TableAdapterManager.UMEDIDATableAdapter = Nothing
        Me.TableAdapterManager.UpdateOrder = Brirobex.BrirobexDatasetTableAdapters.TableAdapterManager.UpdateOrderOption.InsertUpdateDelete
        Me.TableAdapterManager.VIATURASTableAdapter = Nothing
        Me.TableAdapterManager.ZONASTableAdapter = Nothing
        '
        'PAGAMENTO_AUTO_CLI_LNTableAdapter
        '
        Me.PAGAMENTO_AUTO_CLI_LNTableAdapter.ClearBeforeFill = True
        '
        'BANCOSTableAdapter
        '
        Me.BANCOSTableAdapter.ClearBeforeFill = True
        '
        'Pagamentos_Automaticos_ClientesNew
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.ToolStrip1)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "Pagamentos_Automaticos_ClientesNew"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.CLIENTESDataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CLIENTESBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BrirobexDataSet, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.DGDocs, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        CType(Me.RECIBOS_CBBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PAGAMENTO_AUTO_Cli_CBDataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip2.ResumeLayout(False)
        CType(Me.PAGAMENTO_AUTO_CLI_CBBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.MenuStrip2.ResumeLayout(False)
        Me.MenuStrip2.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.BANCOSBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PAGAMENTO_AUTO_Cli_LNDataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PAGAMENTO_AUTO_CLI_LNBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pag_Auto_For_CPNumericUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ABRVDOCSBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PAGAMENTO_AUTO_FORN_LNBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PAGAMENTO_AUTO_FORN_CBBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        CType(Me.RECIBOS_FOR_CBBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DOCUMENTO_CBBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
