Partial Class Ordem_Prod_Man
    Inherits DevComponents.DotNetBar.Office2007Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim Label1 As System.Windows.Forms.Label
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Ordem_Prod_Man))
        Dim Peso_TotalLabel As System.Windows.Forms.Label
        Dim Area_TotalLabel As System.Windows.Forms.Label
        Dim CBarrasLabel4 As System.Windows.Forms.Label
        Dim N_LinhasLabel As System.Windows.Forms.Label
        Dim ExecutingLabel As System.Windows.Forms.Label
        Dim ObservacoesLabel As System.Windows.Forms.Label
        Dim ProntoLabel As System.Windows.Forms.Label
        Dim Total_PCLabel As System.Windows.Forms.Label
        Dim CodigoLabel As System.Windows.Forms.Label
        Dim Cod_ClienteLabel As System.Windows.Forms.Label
        Dim RequisicaoLabel As System.Windows.Forms.Label
        Dim Data_PedidoLabel As System.Windows.Forms.Label
        Dim Data_EntregaLabel As System.Windows.Forms.Label
        Dim ModificadoLabel As System.Windows.Forms.Label
        Dim DescricaoLabel1 As System.Windows.Forms.Label
        Dim Label8 As System.Windows.Forms.Label
        Dim Label3 As System.Windows.Forms.Label
        Dim DescricaoLabel As System.Windows.Forms.Label
        Dim AreaLabel As System.Windows.Forms.Label
        Dim Label2 As System.Windows.Forms.Label
        Dim Peso_TLLabel As System.Windows.Forms.Label
        Dim Peso_UnitLabel As System.Windows.Forms.Label
        Dim CBarrasLabel2 As System.Windows.Forms.Label
        Dim ExecutingLabel1 As System.Windows.Forms.Label
        Dim ProntoLabel1 As System.Windows.Forms.Label
        Dim DescricaoLabel2 As System.Windows.Forms.Label
        Dim Area_UnitLabel As System.Windows.Forms.Label
        Dim Label4 As System.Windows.Forms.Label
        Dim Label28 As System.Windows.Forms.Label
        Dim NArestasAltLabel As System.Windows.Forms.Label
        Dim Total_VDLabel As System.Windows.Forms.Label
        Dim OPrintedLabel As System.Windows.Forms.Label
        Dim Column1 As TreeListView.Column = New TreeListView.Column
        Dim Column2 As TreeListView.Column = New TreeListView.Column
        Dim Column3 As TreeListView.Column = New TreeListView.Column
        Dim Column4 As TreeListView.Column = New TreeListView.Column
        Dim Column5 As TreeListView.Column = New TreeListView.Column
        Dim Column11 As TreeListView.Column = New TreeListView.Column
        Dim Column6 As TreeListView.Column = New TreeListView.Column
        Dim Column7 As TreeListView.Column = New TreeListView.Column
        Dim Column8 As TreeListView.Column = New TreeListView.Column
        Dim Column9 As TreeListView.Column = New TreeListView.Column
        Dim Column10 As TreeListView.Column = New TreeListView.Column
        Dim Column12 As TreeListView.Column = New TreeListView.Column
        Dim Column13 As TreeListView.Column = New TreeListView.Column
        Dim CLIENTESDataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim ORDEM_PROD_MAN_CBDataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.ORDEM_PROD_MAN_CBBindingNavigator = New System.Windows.Forms.BindingNavigator(Me.components)
        Me.BindingNavigatorAddNewItem = New System.Windows.Forms.ToolStripButton
        Me.ORDEM_PROD_MAN_CBBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.BrirobexDataSet = New Brirobex.BrirobexDataset
        Me.btnDelete = New System.Windows.Forms.ToolStripButton
        Me.ORDEM_PROD_MAN_CBBindingNavigatorSaveItem = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripDropDownButton2 = New System.Windows.Forms.ToolStripDropDownButton
        Me.ExportarParaGuiaDeRemessaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripDropDownButton1 = New System.Windows.Forms.ToolStripDropDownButton
        Me.AProduzirPorProdutoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ProdutoProduzidoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AProduzirPorClienteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ProduzidoPorClienteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripButton3 = New System.Windows.Forms.ToolStripButton
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Total_VDTextBox = New System.Windows.Forms.TextBox
        Me.Peso_TotalTextBox = New System.Windows.Forms.TextBox
        Me.Area_TotalTextBox = New System.Windows.Forms.TextBox
        Me.CBarrasLabel7 = New System.Windows.Forms.Label
        Me.N_LinhasTextBox = New System.Windows.Forms.TextBox
        Me.CBarrasLabel5 = New System.Windows.Forms.Label
        Me.ExecutingRadioButton = New System.Windows.Forms.RadioButton
        Me.Total_PCTextBox = New System.Windows.Forms.TextBox
        Me.ProntoRadioButton = New System.Windows.Forms.RadioButton
        Me.ObservacoesTextBox = New System.Windows.Forms.TextBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Button3 = New System.Windows.Forms.Button
        Me.RequisicaoTextBox = New System.Windows.Forms.TextBox
        Me.OrdProdAuto_CPMaskedTextBox = New System.Windows.Forms.MaskedTextBox
        Me.ABRVDOCSBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.CodigoTextBox2 = New System.Windows.Forms.TextBox
        Me.txtNomeCliente = New System.Windows.Forms.TextBox
        Me.Nome_ClienteTextBox = New System.Windows.Forms.TextBox
        Me.InsAnoCheckBox = New System.Windows.Forms.CheckBox
        Me.OrdProdAuto_CTextBox = New System.Windows.Forms.TextBox
        Me.Button7 = New System.Windows.Forms.Button
        Me.Codigo_AutoTextBox = New System.Windows.Forms.TextBox
        Me.CodigoTextBox = New System.Windows.Forms.TextBox
        Me.Cod_ClienteTextBox = New System.Windows.Forms.TextBox
        Me.OrdProdAutoTextBox = New System.Windows.Forms.TextBox
        Me.Data_PedidoDateTimePicker = New System.Windows.Forms.DateTimePicker
        Me.Data_EntregaDateTimePicker = New System.Windows.Forms.DateTimePicker
        Me.ModificadoTextBox = New System.Windows.Forms.TextBox
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.TRANSFORM_CBDataGridView = New System.Windows.Forms.DataGridView
        Me.DataGridViewTextBoxColumn10 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.TRANSFORM_CBBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.ARMAZENSDataGridView = New System.Windows.Forms.DataGridView
        Me.Cod_Armazem = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Descricao = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ARMAZENSBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.Button2 = New System.Windows.Forms.Button
        Me.DescricaoComboBox = New System.Windows.Forms.ComboBox
        Me.btnCancelar = New System.Windows.Forms.Button
        Me.btnSelec = New System.Windows.Forms.Button
        Me.TreeVidros = New TreeListView.TreeListView
        Me.LarguraTextBox = New System.Windows.Forms.TextBox
        Me.ORDEM_PROD_MAN_LNBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.QuantidadeTextBox = New System.Windows.Forms.TextBox
        Me.ListBox1 = New System.Windows.Forms.ListBox
        Me.PRODUTOSBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.Button1 = New System.Windows.Forms.Button
        Me.AlturaTextBox = New System.Windows.Forms.TextBox
        Me.Cod_ProdTextBox = New System.Windows.Forms.TextBox
        Me.Codigo_AutoTextBox3 = New System.Windows.Forms.TextBox
        Me.CodigoTextBox1 = New System.Windows.Forms.TextBox
        Me.ORDEM_PROD_MAN_LNDataGridView = New System.Windows.Forms.DataGridView
        Me.Stock_Descontado = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.CodAuto = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Cod_Prod = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Quantidade = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Largura = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Altura = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.CBarras = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewCheckBoxColumn3 = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.DataGridViewCheckBoxColumn4 = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.Area = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Area_Unit = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Peso_Unit = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Peso_TL = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn22 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Notas = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.TpProd = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DescricaoLN = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ArestaMM = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn27 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn28 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.NArestasLarg = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.NArestasAlt = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.BindingNavigator1 = New System.Windows.Forms.BindingNavigator(Me.components)
        Me.ToolStripButton6 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton9 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.btnDeleteLinha = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton4 = New System.Windows.Forms.ToolStripButton
        Me.btnCalcPrecPeso = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripButton5 = New System.Windows.Forms.ToolStripButton
        Me.ProntoCheckBox = New System.Windows.Forms.CheckBox
        Me.ExecutingCheckBox = New System.Windows.Forms.CheckBox
        Me.DescricaoTextBox1 = New System.Windows.Forms.TextBox
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.ArestaMMNumericUpDown = New System.Windows.Forms.NumericUpDown
        Me.NArestasAltNumericUpDown = New System.Windows.Forms.NumericUpDown
        Me.NArestasLargNumericUpDown = New System.Windows.Forms.NumericUpDown
        Me.Label13 = New System.Windows.Forms.Label
        Me.NotasLabel = New System.Windows.Forms.Label
        Me.NotasTextBox = New System.Windows.Forms.TextBox
        Me.TreeView1 = New System.Windows.Forms.TreeView
        Me.TreeListView1 = New TreeListView.TreeListView
        Me.MenuWork = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.AdicionarTrabalhoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.RemoverTrabalhoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator
        Me.RemoverLinhaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.Area_UnitTextBox = New System.Windows.Forms.TextBox
        Me.AreaTextBox = New System.Windows.Forms.TextBox
        Me.DescricaoTextBox = New System.Windows.Forms.TextBox
        Me.Peso_TLTextBox = New System.Windows.Forms.TextBox
        Me.Peso_UnitTextBox = New System.Windows.Forms.TextBox
        Me.CategoriaTextBox = New System.Windows.Forms.TextBox
        Me.CBarrasLabel3 = New System.Windows.Forms.Label
        Me.CBarrasLabel1 = New System.Windows.Forms.Label
        Me.AlturaLabel = New System.Windows.Forms.Label
        Me.LarguraLabel = New System.Windows.Forms.Label
        Me.QuantidadeLabel = New System.Windows.Forms.Label
        Me.Cod_ProdLabel = New System.Windows.Forms.Label
        Me.Codigo_AutoTextBox1 = New System.Windows.Forms.TextBox
        Me.Codigo_AutoTextBox2 = New System.Windows.Forms.TextBox
        Me.TpProdTextBox = New System.Windows.Forms.TextBox
        Me.Quant_DescTextBox = New System.Windows.Forms.TextBox
        Me.Cod_ChapaTextBox = New System.Windows.Forms.TextBox
        Me.DGWorks = New System.Windows.Forms.DataGridView
        Me.DGPrecoWorks = New System.Windows.Forms.DataGridView
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.CLIENTESDataGridView = New System.Windows.Forms.DataGridView
        Me.Codigo = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Nome = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Nif = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.CLIENTESBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.CódigoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.NomeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ContribuinteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.TelefoneToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.txtSearch = New System.Windows.Forms.ToolStripTextBox
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.ORDEM_PROD_MAN_CBDataGridView = New System.Windows.Forms.DataGridView
        Me.DataGridViewCheckBoxColumn1 = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.DataGridViewCheckBoxColumn2 = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.CodOP = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn12 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn6 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn7 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn8 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn9 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn11 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn14 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.MenuStrip2 = New System.Windows.Forms.MenuStrip
        Me.PesquisaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CódigoDeOrdemToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CódigoClienteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.NomeClienteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DataDePedidoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripTextBox1 = New System.Windows.Forms.ToolStripTextBox
        Me.ORDEM_PROD_MAN_CBTableAdapter = New Brirobex.BrirobexDatasetTableAdapters.ORDEM_PROD_MAN_CBTableAdapter
        Me.ABRVDOCSTableAdapter = New Brirobex.BrirobexDatasetTableAdapters.ABRVDOCSTableAdapter
        Me.CLIENTESTableAdapter = New Brirobex.BrirobexDatasetTableAdapters.CLIENTESTableAdapter
        Me.ORDEM_WORK_MAN_CBBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.ORDEM_WORK_MAN_CBTableAdapter = New Brirobex.BrirobexDatasetTableAdapters.ORDEM_WORK_MAN_CBTableAdapter
        Me.PRODUTOSTableAdapter = New Brirobex.BrirobexDatasetTableAdapters.PRODUTOSTableAdapter
        Me.ORDEM_WORK_MAN_LNBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.ORDEM_WORK_MAN_LNTableAdapter = New Brirobex.BrirobexDatasetTableAdapters.ORDEM_WORK_MAN_LNTableAdapter
        Me.ARMAZENSTableAdapter = New Brirobex.BrirobexDatasetTableAdapters.ARMAZENSTableAdapter
        Me.ORDEM_PROD_MAN_LNTableAdapter = New Brirobex.BrirobexDatasetTableAdapters.ORDEM_PROD_MAN_LNTableAdapter
        Me.OPrintedCheckBox = New System.Windows.Forms.CheckBox
        Label1 = New System.Windows.Forms.Label
        Peso_TotalLabel = New System.Windows.Forms.Label
        Area_TotalLabel = New System.Windows.Forms.Label
        CBarrasLabel4 = New System.Windows.Forms.Label
        N_LinhasLabel = New System.Windows.Forms.Label
        ExecutingLabel = New System.Windows.Forms.Label
        ObservacoesLabel = New System.Windows.Forms.Label
        ProntoLabel = New System.Windows.Forms.Label
        Total_PCLabel = New System.Windows.Forms.Label
        CodigoLabel = New System.Windows.Forms.Label
        Cod_ClienteLabel = New System.Windows.Forms.Label
        RequisicaoLabel = New System.Windows.Forms.Label
        Data_PedidoLabel = New System.Windows.Forms.Label
        Data_EntregaLabel = New System.Windows.Forms.Label
        ModificadoLabel = New System.Windows.Forms.Label
        DescricaoLabel1 = New System.Windows.Forms.Label
        Label8 = New System.Windows.Forms.Label
        Label3 = New System.Windows.Forms.Label
        DescricaoLabel = New System.Windows.Forms.Label
        AreaLabel = New System.Windows.Forms.Label
        Label2 = New System.Windows.Forms.Label
        Peso_TLLabel = New System.Windows.Forms.Label
        Peso_UnitLabel = New System.Windows.Forms.Label
        CBarrasLabel2 = New System.Windows.Forms.Label
        ExecutingLabel1 = New System.Windows.Forms.Label
        ProntoLabel1 = New System.Windows.Forms.Label
        DescricaoLabel2 = New System.Windows.Forms.Label
        Area_UnitLabel = New System.Windows.Forms.Label
        Label4 = New System.Windows.Forms.Label
        Label28 = New System.Windows.Forms.Label
        NArestasAltLabel = New System.Windows.Forms.Label
        Total_VDLabel = New System.Windows.Forms.Label
        OPrintedLabel = New System.Windows.Forms.Label
        CType(Me.ORDEM_PROD_MAN_CBBindingNavigator, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ORDEM_PROD_MAN_CBBindingNavigator.SuspendLayout()
        CType(Me.ORDEM_PROD_MAN_CBBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BrirobexDataSet, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.ABRVDOCSBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.TRANSFORM_CBDataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TRANSFORM_CBBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ARMAZENSDataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ARMAZENSBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ORDEM_PROD_MAN_LNBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PRODUTOSBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ORDEM_PROD_MAN_LNDataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BindingNavigator1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.BindingNavigator1.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        CType(Me.ArestaMMNumericUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NArestasAltNumericUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NArestasLargNumericUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuWork.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.DGWorks, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DGPrecoWorks, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.CLIENTESDataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CLIENTESBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuStrip1.SuspendLayout()
        Me.Panel3.SuspendLayout()
        CType(Me.ORDEM_PROD_MAN_CBDataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuStrip2.SuspendLayout()
        CType(Me.ORDEM_WORK_MAN_CBBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ORDEM_WORK_MAN_LNBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        resources.ApplyResources(Label1, "Label1")
        Label1.Name = "Label1"
        '
        'Peso_TotalLabel
        '
        resources.ApplyResources(Peso_TotalLabel, "Peso_TotalLabel")
        Peso_TotalLabel.Name = "Peso_TotalLabel"
        '
        'Area_TotalLabel
        '
        resources.ApplyResources(Area_TotalLabel, "Area_TotalLabel")
        Area_TotalLabel.Name = "Area_TotalLabel"
        '
        'CBarrasLabel4
        '
        resources.ApplyResources(CBarrasLabel4, "CBarrasLabel4")
        CBarrasLabel4.Name = "CBarrasLabel4"
        '
        'N_LinhasLabel
        '
        resources.ApplyResources(N_LinhasLabel, "N_LinhasLabel")
        N_LinhasLabel.Name = "N_LinhasLabel"
        '
        'ExecutingLabel
        '
        resources.ApplyResources(ExecutingLabel, "ExecutingLabel")
        ExecutingLabel.Name = "ExecutingLabel"
        '
        'ObservacoesLabel
        '
        resources.ApplyResources(ObservacoesLabel, "ObservacoesLabel")
        ObservacoesLabel.Name = "ObservacoesLabel"
        '
        'ProntoLabel
        '
        resources.ApplyResources(ProntoLabel, "ProntoLabel")
        ProntoLabel.Name = "ProntoLabel"
        '
        'Total_PCLabel
        '
        resources.ApplyResources(Total_PCLabel, "Total_PCLabel")
        Total_PCLabel.Name = "Total_PCLabel"
        '
        'CodigoLabel
        '
        resources.ApplyResources(CodigoLabel, "CodigoLabel")
        CodigoLabel.Name = "CodigoLabel"
        '
        'Cod_ClienteLabel
        '
        resources.ApplyResources(Cod_ClienteLabel, "Cod_ClienteLabel")
        Cod_ClienteLabel.Name = "Cod_ClienteLabel"
        '
        'RequisicaoLabel
        '
        resources.ApplyResources(RequisicaoLabel, "RequisicaoLabel")
        RequisicaoLabel.Name = "RequisicaoLabel"
        '
        'Data_PedidoLabel
        '
        resources.ApplyResources(Data_PedidoLabel, "Data_PedidoLabel")
        Data_PedidoLabel.Name = "Data_PedidoLabel"
        '
        'Data_EntregaLabel
        '
        resources.ApplyResources(Data_EntregaLabel, "Data_EntregaLabel")
        Data_EntregaLabel.Name = "Data_EntregaLabel"
        '
        'ModificadoLabel
        '
        resources.ApplyResources(ModificadoLabel, "ModificadoLabel")
        ModificadoLabel.Name = "ModificadoLabel"
        '
        'DescricaoLabel1
        '
        resources.ApplyResources(DescricaoLabel1, "DescricaoLabel1")
        DescricaoLabel1.Name = "DescricaoLabel1"
        '
        'Label8
        '
        resources.ApplyResources(Label8, "Label8")
        Label8.Name = "Label8"
        '
        'Label3
        '
        resources.ApplyResources(Label3, "Label3")
        Label3.Name = "Label3"
        '
        'DescricaoLabel
        '
        resources.ApplyResources(DescricaoLabel, "DescricaoLabel")
        DescricaoLabel.Name = "DescricaoLabel"
        '
        'AreaLabel
        '
        resources.ApplyResources(AreaLabel, "AreaLabel")
        AreaLabel.Name = "AreaLabel"
        '
        'Label2
        '
        resources.ApplyResources(Label2, "Label2")
        Label2.Name = "Label2"
        '
        'Peso_TLLabel
        '
        resources.ApplyResources(Peso_TLLabel, "Peso_TLLabel")
        Peso_TLLabel.Name = "Peso_TLLabel"
        '
        'Peso_UnitLabel
        '
        resources.ApplyResources(Peso_UnitLabel, "Peso_UnitLabel")
        Peso_UnitLabel.Name = "Peso_UnitLabel"
        '
        'CBarrasLabel2
        '
        resources.ApplyResources(CBarrasLabel2, "CBarrasLabel2")
        CBarrasLabel2.Name = "CBarrasLabel2"
        '
        'ExecutingLabel1
        '
        resources.ApplyResources(ExecutingLabel1, "ExecutingLabel1")
        ExecutingLabel1.Name = "ExecutingLabel1"
        '
        'ProntoLabel1
        '
        resources.ApplyResources(ProntoLabel1, "ProntoLabel1")
        ProntoLabel1.Name = "ProntoLabel1"
        '
        'DescricaoLabel2
        '
        resources.ApplyResources(DescricaoLabel2, "DescricaoLabel2")
        DescricaoLabel2.Name = "DescricaoLabel2"
        '
        'Area_UnitLabel
        '
        resources.ApplyResources(Area_UnitLabel, "Area_UnitLabel")
        Area_UnitLabel.Name = "Area_UnitLabel"
        '
        'Label4
        '
        resources.ApplyResources(Label4, "Label4")
        Label4.Name = "Label4"
        '
        'Label28
        '
        resources.ApplyResources(Label28, "Label28")
        Label28.Name = "Label28"
        '
        'NArestasAltLabel
        '
        resources.ApplyResources(NArestasAltLabel, "NArestasAltLabel")
        NArestasAltLabel.Name = "NArestasAltLabel"
        '
        'Total_VDLabel
        '
        resources.ApplyResources(Total_VDLabel, "Total_VDLabel")
        Total_VDLabel.Name = "Total_VDLabel"
        '
        'ORDEM_PROD_MAN_CBBindingNavigator
        '
        Me.ORDEM_PROD_MAN_CBBindingNavigator.AddNewItem = Me.BindingNavigatorAddNewItem
        Me.ORDEM_PROD_MAN_CBBindingNavigator.AllowMerge = False
        Me.ORDEM_PROD_MAN_CBBindingNavigator.BackgroundImage = Nothing
        resources.ApplyResources(Me.ORDEM_PROD_MAN_CBBindingNavigator, "ORDEM_PROD_MAN_CBBindingNavigator")
        Me.ORDEM_PROD_MAN_CBBindingNavigator.BindingSource = Me.ORDEM_PROD_MAN_CBBindingSource
        Me.ORDEM_PROD_MAN_CBBindingNavigator.CountItem = Nothing
        Me.ORDEM_PROD_MAN_CBBindingNavigator.DeleteItem = Nothing
        Me.ORDEM_PROD_MAN_CBBindingNavigator.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ORDEM_PROD_MAN_CBBindingNavigator.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.ORDEM_PROD_MAN_CBBindingNavigator.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BindingNavigatorAddNewItem, Me.btnDelete, Me.ORDEM_PROD_MAN_CBBindingNavigatorSaveItem, Me.ToolStripButton1, Me.ToolStripSeparator1, Me.ToolStripDropDownButton2, Me.ToolStripDropDownButton1, Me.ToolStripButton2, Me.ToolStripSeparator2, Me.ToolStripButton3})
        Me.ORDEM_PROD_MAN_CBBindingNavigator.MoveFirstItem = Nothing
        Me.ORDEM_PROD_MAN_CBBindingNavigator.MoveLastItem = Nothing
        Me.ORDEM_PROD_MAN_CBBindingNavigator.MoveNextItem = Nothing
        Me.ORDEM_PROD_MAN_CBBindingNavigator.MovePreviousItem = Nothing
        Me.ORDEM_PROD_MAN_CBBindingNavigator.Name = "ORDEM_PROD_MAN_CBBindingNavigator"
        Me.ORDEM_PROD_MAN_CBBindingNavigator.PositionItem = Nothing
        '
        'BindingNavigatorAddNewItem
        '
        Me.BindingNavigatorAddNewItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BindingNavigatorAddNewItem.Image = My.Resources.Resources.add
        Me.BindingNavigatorAddNewItem.Name = "BindingNavigatorAddNewItem"
        resources.ApplyResources(Me.BindingNavigatorAddNewItem, "BindingNavigatorAddNewItem")
        '
        'ORDEM_PROD_MAN_CBBindingSource
        '
        Me.ORDEM_PROD_MAN_CBBindingSource.DataMember = "ORDEM_PROD_MAN_CB"
        Me.ORDEM_PROD_MAN_CBBindingSource.DataSource = Me.BrirobexDataSet
        '
        'BrirobexDataSet
        '
        Me.BrirobexDataSet.DataSetName = "BrirobexDataSet"
        Me.BrirobexDataSet.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'btnDelete
        '
        Me.btnDelete.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnDelete.Image = My.Resources.Resources.delete
        resources.ApplyResources(Me.btnDelete, "btnDelete")
        Me.btnDelete.Name = "btnDelete"
        '
        'ORDEM_PROD_MAN_CBBindingNavigatorSaveItem
        '
        Me.ORDEM_PROD_MAN_CBBindingNavigatorSaveItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.ORDEM_PROD_MAN_CBBindingNavigatorSaveItem, "ORDEM_PROD_MAN_CBBindingNavigatorSaveItem")
        Me.ORDEM_PROD_MAN_CBBindingNavigatorSaveItem.Image = My.Resources.Resources.save
        Me.ORDEM_PROD_MAN_CBBindingNavigatorSaveItem.Name = "ORDEM_PROD_MAN_CBBindingNavigatorSaveItem"
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton1.Image = My.Resources.Resources.printer1
        resources.ApplyResources(Me.ToolStripButton1, "ToolStripButton1")
        Me.ToolStripButton1.Name = "ToolStripButton1"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        resources.ApplyResources(Me.ToolStripSeparator1, "ToolStripSeparator1")
        '
        'ToolStripDropDownButton2
        '
        Me.ToolStripDropDownButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripDropDownButton2.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ExportarParaGuiaDeRemessaToolStripMenuItem})
        Me.ToolStripDropDownButton2.Image = My.Resources.Resources.exportar
        resources.ApplyResources(Me.ToolStripDropDownButton2, "ToolStripDropDownButton2")
        Me.ToolStripDropDownButton2.Name = "ToolStripDropDownButton2"
        '
        'ExportarParaGuiaDeRemessaToolStripMenuItem
        '
        Me.ExportarParaGuiaDeRemessaToolStripMenuItem.Name = "ExportarParaGuiaDeRemessaToolStripMenuItem"
        resources.ApplyResources(Me.ExportarParaGuiaDeRemessaToolStripMenuItem, "ExportarParaGuiaDeRemessaToolStripMenuItem")
        '
        'ToolStripDropDownButton1
        '
        Me.ToolStripDropDownButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripDropDownButton1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AProduzirPorProdutoToolStripMenuItem, Me.ProdutoProduzidoToolStripMenuItem, Me.AProduzirPorClienteToolStripMenuItem, Me.ProduzidoPorClienteToolStripMenuItem})
        Me.ToolStripDropDownButton1.Image = My.Resources.Resources.kchart
        resources.ApplyResources(Me.ToolStripDropDownButton1, "ToolStripDropDownButton1")
        Me.ToolStripDropDownButton1.Name = "ToolStripDropDownButton1"
        '
        'AProduzirPorProdutoToolStripMenuItem
        '
        Me.AProduzirPorProdutoToolStripMenuItem.Name = "AProduzirPorProdutoToolStripMenuItem"
        resources.ApplyResources(Me.AProduzirPorProdutoToolStripMenuItem, "AProduzirPorProdutoToolStripMenuItem")
        '
        'ProdutoProduzidoToolStripMenuItem
        '
        Me.ProdutoProduzidoToolStripMenuItem.Name = "ProdutoProduzidoToolStripMenuItem"
        resources.ApplyResources(Me.ProdutoProduzidoToolStripMenuItem, "ProdutoProduzidoToolStripMenuItem")
        '
        'AProduzirPorClienteToolStripMenuItem
        '
        Me.AProduzirPorClienteToolStripMenuItem.Name = "AProduzirPorClienteToolStripMenuItem"
        resources.ApplyResources(Me.AProduzirPorClienteToolStripMenuItem, "AProduzirPorClienteToolStripMenuItem")
        '
        'ProduzidoPorClienteToolStripMenuItem
        '
        Me.ProduzidoPorClienteToolStripMenuItem.Name = "ProduzidoPorClienteToolStripMenuItem"
        resources.ApplyResources(Me.ProduzidoPorClienteToolStripMenuItem, "ProduzidoPorClienteToolStripMenuItem")
        '
        'ToolStripButton2
        '
        Me.ToolStripButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton2.Image = My.Resources.Resources.reload
        resources.ApplyResources(Me.ToolStripButton2, "ToolStripButton2")
        Me.ToolStripButton2.Name = "ToolStripButton2"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        resources.ApplyResources(Me.ToolStripSeparator2, "ToolStripSeparator2")
        '
        'ToolStripButton3
        '
        Me.ToolStripButton3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.ToolStripButton3, "ToolStripButton3")
        Me.ToolStripButton3.Image = My.Resources.Resources.cancel
        Me.ToolStripButton3.Name = "ToolStripButton3"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        resources.ApplyResources(Me.TabControl1, "TabControl1")
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        '
        'TabPage1
        '
        resources.ApplyResources(Me.TabPage1, "TabPage1")
        Me.TabPage1.Controls.Add(OPrintedLabel)
        Me.TabPage1.Controls.Add(Me.OPrintedCheckBox)
        Me.TabPage1.Controls.Add(Me.GroupBox2)
        Me.TabPage1.Controls.Add(Me.GroupBox1)
        Me.TabPage1.Controls.Add(ModificadoLabel)
        Me.TabPage1.Controls.Add(Me.ModificadoTextBox)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        resources.ApplyResources(Me.GroupBox2, "GroupBox2")
        Me.GroupBox2.Controls.Add(Total_VDLabel)
        Me.GroupBox2.Controls.Add(Me.Total_VDTextBox)
        Me.GroupBox2.Controls.Add(Me.Peso_TotalTextBox)
        Me.GroupBox2.Controls.Add(Label1)
        Me.GroupBox2.Controls.Add(Peso_TotalLabel)
        Me.GroupBox2.Controls.Add(Me.Area_TotalTextBox)
        Me.GroupBox2.Controls.Add(Me.CBarrasLabel7)
        Me.GroupBox2.Controls.Add(Area_TotalLabel)
        Me.GroupBox2.Controls.Add(CBarrasLabel4)
        Me.GroupBox2.Controls.Add(Me.N_LinhasTextBox)
        Me.GroupBox2.Controls.Add(Me.CBarrasLabel5)
        Me.GroupBox2.Controls.Add(N_LinhasLabel)
        Me.GroupBox2.Controls.Add(ExecutingLabel)
        Me.GroupBox2.Controls.Add(ObservacoesLabel)
        Me.GroupBox2.Controls.Add(Me.ExecutingRadioButton)
        Me.GroupBox2.Controls.Add(Me.Total_PCTextBox)
        Me.GroupBox2.Controls.Add(ProntoLabel)
        Me.GroupBox2.Controls.Add(Me.ProntoRadioButton)
        Me.GroupBox2.Controls.Add(Me.ObservacoesTextBox)
        Me.GroupBox2.Controls.Add(Total_PCLabel)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.TabStop = False
        '
        'Total_VDTextBox
        '
        Me.Total_VDTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.ORDEM_PROD_MAN_CBBindingSource, "Total_VD", True))
        resources.ApplyResources(Me.Total_VDTextBox, "Total_VDTextBox")
        Me.Total_VDTextBox.Name = "Total_VDTextBox"
        Me.Total_VDTextBox.ReadOnly = True
        '
        'Peso_TotalTextBox
        '
        Me.Peso_TotalTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.ORDEM_PROD_MAN_CBBindingSource, "Peso_Total", True))
        resources.ApplyResources(Me.Peso_TotalTextBox, "Peso_TotalTextBox")
        Me.Peso_TotalTextBox.Name = "Peso_TotalTextBox"
        Me.Peso_TotalTextBox.ReadOnly = True
        '
        'Area_TotalTextBox
        '
        Me.Area_TotalTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.ORDEM_PROD_MAN_CBBindingSource, "Area_Total", True))
        resources.ApplyResources(Me.Area_TotalTextBox, "Area_TotalTextBox")
        Me.Area_TotalTextBox.Name = "Area_TotalTextBox"
        Me.Area_TotalTextBox.ReadOnly = True
        '
        'CBarrasLabel7
        '
        Me.CBarrasLabel7.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.ORDEM_PROD_MAN_CBBindingSource, "CBarras", True))
        resources.ApplyResources(Me.CBarrasLabel7, "CBarrasLabel7")
        Me.CBarrasLabel7.Name = "CBarrasLabel7"
        '
        'N_LinhasTextBox
        '
        Me.N_LinhasTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.ORDEM_PROD_MAN_CBBindingSource, "N_Linhas", True))
        resources.ApplyResources(Me.N_LinhasTextBox, "N_LinhasTextBox")
        Me.N_LinhasTextBox.Name = "N_LinhasTextBox"
        Me.N_LinhasTextBox.ReadOnly = True
        '
        'CBarrasLabel5
        '
        Me.CBarrasLabel5.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.ORDEM_PROD_MAN_CBBindingSource, "CBarras", True))
        resources.ApplyResources(Me.CBarrasLabel5, "CBarrasLabel5")
        Me.CBarrasLabel5.Name = "CBarrasLabel5"
        '
        'ExecutingRadioButton
        '
        resources.ApplyResources(Me.ExecutingRadioButton, "ExecutingRadioButton")
        Me.ExecutingRadioButton.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.ORDEM_PROD_MAN_CBBindingSource, "Executing", True))
        Me.ExecutingRadioButton.Name = "ExecutingRadioButton"
        '
        'Total_PCTextBox
        '
        Me.Total_PCTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.ORDEM_PROD_MAN_CBBindingSource, "Total_PC", True))
        resources.ApplyResources(Me.Total_PCTextBox, "Total_PCTextBox")
        Me.Total_PCTextBox.Name = "Total_PCTextBox"
        Me.Total_PCTextBox.ReadOnly = True
        '
        'ProntoRadioButton
        '
        resources.ApplyResources(Me.ProntoRadioButton, "ProntoRadioButton")
        Me.ProntoRadioButton.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.ORDEM_PROD_MAN_CBBindingSource, "Pronto", True))
        Me.ProntoRadioButton.Name = "ProntoRadioButton"
        '
        'ObservacoesTextBox
        '
        resources.ApplyResources(Me.ObservacoesTextBox, "ObservacoesTextBox")
        Me.ObservacoesTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.ORDEM_PROD_MAN_CBBindingSource, "Observacoes", True))
        Me.ObservacoesTextBox.Name = "ObservacoesTextBox"
        '
        'GroupBox1
        '
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Controls.Add(Me.Button3)
        Me.GroupBox1.Controls.Add(Me.RequisicaoTextBox)
        Me.GroupBox1.Controls.Add(Me.OrdProdAuto_CPMaskedTextBox)
        Me.GroupBox1.Controls.Add(CodigoLabel)
        Me.GroupBox1.Controls.Add(Me.CodigoTextBox2)
        Me.GroupBox1.Controls.Add(Me.txtNomeCliente)
        Me.GroupBox1.Controls.Add(Me.Nome_ClienteTextBox)
        Me.GroupBox1.Controls.Add(Me.InsAnoCheckBox)
        Me.GroupBox1.Controls.Add(Me.OrdProdAuto_CTextBox)
        Me.GroupBox1.Controls.Add(Me.Button7)
        Me.GroupBox1.Controls.Add(Me.Codigo_AutoTextBox)
        Me.GroupBox1.Controls.Add(Me.CodigoTextBox)
        Me.GroupBox1.Controls.Add(Me.Cod_ClienteTextBox)
        Me.GroupBox1.Controls.Add(Cod_ClienteLabel)
        Me.GroupBox1.Controls.Add(Me.OrdProdAutoTextBox)
        Me.GroupBox1.Controls.Add(RequisicaoLabel)
        Me.GroupBox1.Controls.Add(Me.Data_PedidoDateTimePicker)
        Me.GroupBox1.Controls.Add(Data_PedidoLabel)
        Me.GroupBox1.Controls.Add(Me.Data_EntregaDateTimePicker)
        Me.GroupBox1.Controls.Add(Data_EntregaLabel)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'Button3
        '
        resources.ApplyResources(Me.Button3, "Button3")
        Me.Button3.Name = "Button3"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'RequisicaoTextBox
        '
        resources.ApplyResources(Me.RequisicaoTextBox, "RequisicaoTextBox")
        Me.RequisicaoTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.ORDEM_PROD_MAN_CBBindingSource, "Requisicao", True))
        Me.RequisicaoTextBox.Name = "RequisicaoTextBox"
        '
        'OrdProdAuto_CPMaskedTextBox
        '
        Me.OrdProdAuto_CPMaskedTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.ABRVDOCSBindingSource, "OrdProdMan_CP", True))
        resources.ApplyResources(Me.OrdProdAuto_CPMaskedTextBox, "OrdProdAuto_CPMaskedTextBox")
        Me.OrdProdAuto_CPMaskedTextBox.Name = "OrdProdAuto_CPMaskedTextBox"
        '
        'ABRVDOCSBindingSource
        '
        Me.ABRVDOCSBindingSource.DataMember = "ABRVDOCS"
        Me.ABRVDOCSBindingSource.DataSource = Me.BrirobexDataSet
        '
        'CodigoTextBox2
        '
        Me.CodigoTextBox2.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.ORDEM_PROD_MAN_CBBindingSource, "Codigo", True))
        resources.ApplyResources(Me.CodigoTextBox2, "CodigoTextBox2")
        Me.CodigoTextBox2.Name = "CodigoTextBox2"
        Me.CodigoTextBox2.ReadOnly = True
        '
        'txtNomeCliente
        '
        resources.ApplyResources(Me.txtNomeCliente, "txtNomeCliente")
        Me.txtNomeCliente.Name = "txtNomeCliente"
        Me.txtNomeCliente.ReadOnly = True
        '
        'Nome_ClienteTextBox
        '
        Me.Nome_ClienteTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.ORDEM_PROD_MAN_CBBindingSource, "Nome_Cliente", True))
        resources.ApplyResources(Me.Nome_ClienteTextBox, "Nome_ClienteTextBox")
        Me.Nome_ClienteTextBox.Name = "Nome_ClienteTextBox"
        '
        'InsAnoCheckBox
        '
        Me.InsAnoCheckBox.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.ABRVDOCSBindingSource, "InsAno", True))
        resources.ApplyResources(Me.InsAnoCheckBox, "InsAnoCheckBox")
        Me.InsAnoCheckBox.Name = "InsAnoCheckBox"
        '
        'OrdProdAuto_CTextBox
        '
        Me.OrdProdAuto_CTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.ABRVDOCSBindingSource, "OrdProdMan_C", True))
        resources.ApplyResources(Me.OrdProdAuto_CTextBox, "OrdProdAuto_CTextBox")
        Me.OrdProdAuto_CTextBox.Name = "OrdProdAuto_CTextBox"
        '
        'Button7
        '
        resources.ApplyResources(Me.Button7, "Button7")
        Me.Button7.Name = "Button7"
        Me.Button7.UseVisualStyleBackColor = True
        '
        'Codigo_AutoTextBox
        '
        Me.Codigo_AutoTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.ORDEM_PROD_MAN_CBBindingSource, "Codigo_Auto", True))
        resources.ApplyResources(Me.Codigo_AutoTextBox, "Codigo_AutoTextBox")
        Me.Codigo_AutoTextBox.Name = "Codigo_AutoTextBox"
        '
        'CodigoTextBox
        '
        Me.CodigoTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.ORDEM_PROD_MAN_CBBindingSource, "Codigo", True))
        resources.ApplyResources(Me.CodigoTextBox, "CodigoTextBox")
        Me.CodigoTextBox.Name = "CodigoTextBox"
        '
        'Cod_ClienteTextBox
        '
        Me.Cod_ClienteTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.ORDEM_PROD_MAN_CBBindingSource, "Cod_Cliente", True))
        resources.ApplyResources(Me.Cod_ClienteTextBox, "Cod_ClienteTextBox")
        Me.Cod_ClienteTextBox.Name = "Cod_ClienteTextBox"
        '
        'OrdProdAutoTextBox
        '
        Me.OrdProdAutoTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.ABRVDOCSBindingSource, "OrdProdMan", True))
        resources.ApplyResources(Me.OrdProdAutoTextBox, "OrdProdAutoTextBox")
        Me.OrdProdAutoTextBox.Name = "OrdProdAutoTextBox"
        '
        'Data_PedidoDateTimePicker
        '
        Me.Data_PedidoDateTimePicker.DataBindings.Add(New System.Windows.Forms.Binding("Value", Me.ORDEM_PROD_MAN_CBBindingSource, "Data_Pedido", True))
        Me.Data_PedidoDateTimePicker.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        resources.ApplyResources(Me.Data_PedidoDateTimePicker, "Data_PedidoDateTimePicker")
        Me.Data_PedidoDateTimePicker.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.Data_PedidoDateTimePicker.Name = "Data_PedidoDateTimePicker"
        '
        'Data_EntregaDateTimePicker
        '
        Me.Data_EntregaDateTimePicker.DataBindings.Add(New System.Windows.Forms.Binding("Value", Me.ORDEM_PROD_MAN_CBBindingSource, "Data_Entrega", True))
        Me.Data_EntregaDateTimePicker.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        resources.ApplyResources(Me.Data_EntregaDateTimePicker, "Data_EntregaDateTimePicker")
        Me.Data_EntregaDateTimePicker.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.Data_EntregaDateTimePicker.Name = "Data_EntregaDateTimePicker"
        '
        'ModificadoTextBox
        '
        Me.ModificadoTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.ORDEM_PROD_MAN_CBBindingSource, "Modificado", True))
        resources.ApplyResources(Me.ModificadoTextBox, "ModificadoTextBox")
        Me.ModificadoTextBox.Name = "ModificadoTextBox"
        Me.ModificadoTextBox.ReadOnly = True
        '
        'TabPage2
        '
        resources.ApplyResources(Me.TabPage2, "TabPage2")
        Me.TabPage2.Controls.Add(Me.Panel2)
        Me.TabPage2.Controls.Add(Me.LarguraTextBox)
        Me.TabPage2.Controls.Add(Me.QuantidadeTextBox)
        Me.TabPage2.Controls.Add(Me.ListBox1)
        Me.TabPage2.Controls.Add(Me.Button1)
        Me.TabPage2.Controls.Add(Me.AlturaTextBox)
        Me.TabPage2.Controls.Add(Me.Cod_ProdTextBox)
        Me.TabPage2.Controls.Add(Me.Codigo_AutoTextBox3)
        Me.TabPage2.Controls.Add(Me.CodigoTextBox1)
        Me.TabPage2.Controls.Add(Me.ORDEM_PROD_MAN_LNDataGridView)
        Me.TabPage2.Controls.Add(Me.BindingNavigator1)
        Me.TabPage2.Controls.Add(Me.ProntoCheckBox)
        Me.TabPage2.Controls.Add(Me.ExecutingCheckBox)
        Me.TabPage2.Controls.Add(DescricaoLabel1)
        Me.TabPage2.Controls.Add(Me.DescricaoTextBox1)
        Me.TabPage2.Controls.Add(Me.GroupBox4)
        Me.TabPage2.Controls.Add(Me.NotasLabel)
        Me.TabPage2.Controls.Add(Me.NotasTextBox)
        Me.TabPage2.Controls.Add(Me.TreeView1)
        Me.TabPage2.Controls.Add(Me.TreeListView1)
        Me.TabPage2.Controls.Add(Me.GroupBox3)
        Me.TabPage2.Controls.Add(CBarrasLabel2)
        Me.TabPage2.Controls.Add(Me.CBarrasLabel3)
        Me.TabPage2.Controls.Add(Me.CBarrasLabel1)
        Me.TabPage2.Controls.Add(ExecutingLabel1)
        Me.TabPage2.Controls.Add(ProntoLabel1)
        Me.TabPage2.Controls.Add(Me.AlturaLabel)
        Me.TabPage2.Controls.Add(Me.LarguraLabel)
        Me.TabPage2.Controls.Add(Me.QuantidadeLabel)
        Me.TabPage2.Controls.Add(Me.Cod_ProdLabel)
        Me.TabPage2.Controls.Add(Me.Codigo_AutoTextBox1)
        Me.TabPage2.Controls.Add(Me.Codigo_AutoTextBox2)
        Me.TabPage2.Controls.Add(Me.TpProdTextBox)
        Me.TabPage2.Controls.Add(Me.Quant_DescTextBox)
        Me.TabPage2.Controls.Add(Me.Cod_ChapaTextBox)
        Me.TabPage2.Controls.Add(Me.DGWorks)
        Me.TabPage2.Controls.Add(Me.DGPrecoWorks)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Controls.Add(Me.TRANSFORM_CBDataGridView)
        Me.Panel2.Controls.Add(Me.ARMAZENSDataGridView)
        Me.Panel2.Controls.Add(Me.Button2)
        Me.Panel2.Controls.Add(DescricaoLabel2)
        Me.Panel2.Controls.Add(Me.DescricaoComboBox)
        Me.Panel2.Controls.Add(Me.btnCancelar)
        Me.Panel2.Controls.Add(Me.btnSelec)
        Me.Panel2.Controls.Add(Me.TreeVidros)
        Me.Panel2.Name = "Panel2"
        '
        'TRANSFORM_CBDataGridView
        '
        Me.TRANSFORM_CBDataGridView.AllowUserToAddRows = False
        Me.TRANSFORM_CBDataGridView.AllowUserToDeleteRows = False
        Me.TRANSFORM_CBDataGridView.AutoGenerateColumns = False
        Me.TRANSFORM_CBDataGridView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn10})
        Me.TRANSFORM_CBDataGridView.DataSource = Me.TRANSFORM_CBBindingSource
        resources.ApplyResources(Me.TRANSFORM_CBDataGridView, "TRANSFORM_CBDataGridView")
        Me.TRANSFORM_CBDataGridView.Name = "TRANSFORM_CBDataGridView"
        Me.TRANSFORM_CBDataGridView.ReadOnly = True
        Me.TRANSFORM_CBDataGridView.RowHeadersVisible = False
        '
        'DataGridViewTextBoxColumn10
        '
        Me.DataGridViewTextBoxColumn10.DataPropertyName = "Descricao"
        resources.ApplyResources(Me.DataGridViewTextBoxColumn10, "DataGridViewTextBoxColumn10")
        Me.DataGridViewTextBoxColumn10.Name = "DataGridViewTextBoxColumn10"
        Me.DataGridViewTextBoxColumn10.ReadOnly = True
        '
        'TRANSFORM_CBBindingSource
        '
        Me.TRANSFORM_CBBindingSource.DataMember = "TRANSFORM_CB"
        Me.TRANSFORM_CBBindingSource.DataSource = Me.BrirobexDataSet
        '
        'ARMAZENSDataGridView
        '
        Me.ARMAZENSDataGridView.AllowUserToAddRows = False
        Me.ARMAZENSDataGridView.AllowUserToDeleteRows = False
        Me.ARMAZENSDataGridView.AutoGenerateColumns = False
        Me.ARMAZENSDataGridView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Cod_Armazem, Me.Descricao})
        Me.ARMAZENSDataGridView.DataSource = Me.ARMAZENSBindingSource
        resources.ApplyResources(Me.ARMAZENSDataGridView, "ARMAZENSDataGridView")
        Me.ARMAZENSDataGridView.Name = "ARMAZENSDataGridView"
        Me.ARMAZENSDataGridView.ReadOnly = True
        Me.ARMAZENSDataGridView.RowTemplate.Height = 24
        '
        'Cod_Armazem
        '
        Me.Cod_Armazem.DataPropertyName = "Cod_Armazem"
        resources.ApplyResources(Me.Cod_Armazem, "Cod_Armazem")
        Me.Cod_Armazem.Name = "Cod_Armazem"
        Me.Cod_Armazem.ReadOnly = True
        '
        'Descricao
        '
        Me.Descricao.DataPropertyName = "Descricao"
        resources.ApplyResources(Me.Descricao, "Descricao")
        Me.Descricao.Name = "Descricao"
        Me.Descricao.ReadOnly = True
        '
        'ARMAZENSBindingSource
        '
        Me.ARMAZENSBindingSource.DataMember = "ARMAZENS"
        Me.ARMAZENSBindingSource.DataSource = Me.BrirobexDataSet
        '
        'Button2
        '
        resources.ApplyResources(Me.Button2, "Button2")
        Me.Button2.Name = "Button2"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'DescricaoComboBox
        '
        Me.DescricaoComboBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.ARMAZENSBindingSource, "Descricao", True))
        Me.DescricaoComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.DescricaoComboBox.FormattingEnabled = True
        resources.ApplyResources(Me.DescricaoComboBox, "DescricaoComboBox")
        Me.DescricaoComboBox.Name = "DescricaoComboBox"
        '
        'btnCancelar
        '
        resources.ApplyResources(Me.btnCancelar, "btnCancelar")
        Me.btnCancelar.Name = "btnCancelar"
        Me.btnCancelar.UseVisualStyleBackColor = True
        '
        'btnSelec
        '
        resources.ApplyResources(Me.btnSelec, "btnSelec")
        Me.btnSelec.Name = "btnSelec"
        Me.btnSelec.UseVisualStyleBackColor = True
        '
        'TreeVidros
        '
        Column1.Align = TreeListView.ColumnAlignment.Left
        Column1.Name = "Descricao"
        Column1.Text = "Descrição"
        Column1.Width = 200
        Column2.Align = TreeListView.ColumnAlignment.Right
        Column2.Name = "Largura"
        Column2.Text = "Largura"
        Column2.Width = 50
        Column3.Align = TreeListView.ColumnAlignment.Right
        Column3.Name = "Altura"
        Column3.Text = "Altura"
        Column3.Width = 50
        Column4.Align = TreeListView.ColumnAlignment.Left
        Column4.Name = "Armazem"
        Column4.Text = "Armazém"
        Column4.Width = 140
        Column5.Align = TreeListView.ColumnAlignment.Left
        Column5.Name = "Stock"
        Column5.Text = "Stock  ( D/F )"
        Column5.Width = 85
        Column11.Align = TreeListView.ColumnAlignment.Left
        Column11.Name = "Codigo"
        Column11.Text = "Código"
        Column11.Width = 100
        Me.TreeVidros.Columns.Add(Column1)
        Me.TreeVidros.Columns.Add(Column2)
        Me.TreeVidros.Columns.Add(Column3)
        Me.TreeVidros.Columns.Add(Column4)
        Me.TreeVidros.Columns.Add(Column5)
        Me.TreeVidros.Columns.Add(Column11)
        Me.TreeVidros.Indent = 6
        resources.ApplyResources(Me.TreeVidros, "TreeVidros")
        Me.TreeVidros.Name = "TreeVidros"
        Me.TreeVidros.SelectedColor = System.Drawing.Color.LawnGreen
        Me.TreeVidros.SortType = TreeListView.SortType.Index
        '
        'LarguraTextBox
        '
        Me.LarguraTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.ORDEM_PROD_MAN_LNBindingSource, "Largura", True))
        resources.ApplyResources(Me.LarguraTextBox, "LarguraTextBox")
        Me.LarguraTextBox.Name = "LarguraTextBox"
        Me.LarguraTextBox.ReadOnly = True
        '
        'ORDEM_PROD_MAN_LNBindingSource
        '
        Me.ORDEM_PROD_MAN_LNBindingSource.AllowNew = True
        Me.ORDEM_PROD_MAN_LNBindingSource.DataMember = "FK__ORDEM_PRO__Codig__3A179ED3"
        Me.ORDEM_PROD_MAN_LNBindingSource.DataSource = Me.ORDEM_PROD_MAN_CBBindingSource
        '
        'QuantidadeTextBox
        '
        Me.QuantidadeTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.ORDEM_PROD_MAN_LNBindingSource, "Quantidade", True))
        resources.ApplyResources(Me.QuantidadeTextBox, "QuantidadeTextBox")
        Me.QuantidadeTextBox.Name = "QuantidadeTextBox"
        Me.QuantidadeTextBox.ReadOnly = True
        '
        'ListBox1
        '
        Me.ListBox1.DataSource = Me.PRODUTOSBindingSource
        Me.ListBox1.DisplayMember = "Descricao"
        Me.ListBox1.FormattingEnabled = True
        resources.ApplyResources(Me.ListBox1, "ListBox1")
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.ValueMember = "Descricao"
        '
        'PRODUTOSBindingSource
        '
        Me.PRODUTOSBindingSource.DataMember = "PRODUTOS"
        Me.PRODUTOSBindingSource.DataSource = Me.BrirobexDataSet
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.SystemColors.Control
        resources.ApplyResources(Me.Button1, "Button1")
        Me.Button1.Name = "Button1"
        Me.Button1.UseVisualStyleBackColor = False
        '
        'AlturaTextBox
        '
        Me.AlturaTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.ORDEM_PROD_MAN_LNBindingSource, "Altura", True))
        resources.ApplyResources(Me.AlturaTextBox, "AlturaTextBox")
        Me.AlturaTextBox.Name = "AlturaTextBox"
        Me.AlturaTextBox.ReadOnly = True
        '
        'Cod_ProdTextBox
        '
        Me.Cod_ProdTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.ORDEM_PROD_MAN_LNBindingSource, "Cod_Prod", True))
        resources.ApplyResources(Me.Cod_ProdTextBox, "Cod_ProdTextBox")
        Me.Cod_ProdTextBox.Name = "Cod_ProdTextBox"
        Me.Cod_ProdTextBox.ReadOnly = True
        '
        'Codigo_AutoTextBox3
        '
        Me.Codigo_AutoTextBox3.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.ORDEM_PROD_MAN_LNBindingSource, "Codigo_Auto", True))
        resources.ApplyResources(Me.Codigo_AutoTextBox3, "Codigo_AutoTextBox3")
        Me.Codigo_AutoTextBox3.Name = "Codigo_AutoTextBox3"
        Me.Codigo_AutoTextBox3.ReadOnly = True
        '
        'CodigoTextBox1
        '
        Me.CodigoTextBox1.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.ORDEM_PROD_MAN_LNBindingSource, "Codigo", True))
        resources.ApplyResources(Me.CodigoTextBox1, "CodigoTextBox1")
        Me.CodigoTextBox1.Name = "CodigoTextBox1"
        '
        'ORDEM_PROD_MAN_LNDataGridView
        '
        Me.ORDEM_PROD_MAN_LNDataGridView.AllowUserToAddRows = False
        Me.ORDEM_PROD_MAN_LNDataGridView.AllowUserToDeleteRows = False
        Me.ORDEM_PROD_MAN_LNDataGridView.AutoGenerateColumns = False
        Me.ORDEM_PROD_MAN_LNDataGridView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Stock_Descontado, Me.CodAuto, Me.DataGridViewTextBoxColumn2, Me.Cod_Prod, Me.Quantidade, Me.Largura, Me.Altura, Me.CBarras, Me.DataGridViewCheckBoxColumn3, Me.DataGridViewCheckBoxColumn4, Me.Area, Me.Area_Unit, Me.Peso_Unit, Me.Peso_TL, Me.DataGridViewTextBoxColumn22, Me.Notas, Me.TpProd, Me.DescricaoLN, Me.ArestaMM, Me.DataGridViewTextBoxColumn27, Me.DataGridViewTextBoxColumn28, Me.NArestasLarg, Me.NArestasAlt})
        Me.ORDEM_PROD_MAN_LNDataGridView.DataSource = Me.ORDEM_PROD_MAN_LNBindingSource
        resources.ApplyResources(Me.ORDEM_PROD_MAN_LNDataGridView, "ORDEM_PROD_MAN_LNDataGridView")
        Me.ORDEM_PROD_MAN_LNDataGridView.Name = "ORDEM_PROD_MAN_LNDataGridView"
        Me.ORDEM_PROD_MAN_LNDataGridView.ReadOnly = True
        Me.ORDEM_PROD_MAN_LNDataGridView.RowHeadersVisible = False
        Me.ORDEM_PROD_MAN_LNDataGridView.RowTemplate.Height = 24
        '
        'Stock_Descontado
        '
        Me.Stock_Descontado.DataPropertyName = "Stock_Descontado"
        resources.ApplyResources(Me.Stock_Descontado, "Stock_Descontado")
        Me.Stock_Descontado.Name = "Stock_Descontado"
        Me.Stock_Descontado.ReadOnly = True
        '
        'CodAuto
        '
        Me.CodAuto.DataPropertyName = "Codigo_Auto"
        resources.ApplyResources(Me.CodAuto, "CodAuto")
        Me.CodAuto.Name = "CodAuto"
        Me.CodAuto.ReadOnly = True
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.DataPropertyName = "Codigo"
        resources.ApplyResources(Me.DataGridViewTextBoxColumn2, "DataGridViewTextBoxColumn2")
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        '
        'Cod_Prod
        '
        Me.Cod_Prod.DataPropertyName = "Cod_Prod"
        resources.ApplyResources(Me.Cod_Prod, "Cod_Prod")
        Me.Cod_Prod.Name = "Cod_Prod"
        Me.Cod_Prod.ReadOnly = True
        '
        'Quantidade
        '
        Me.Quantidade.DataPropertyName = "Quantidade"
        resources.ApplyResources(Me.Quantidade, "Quantidade")
        Me.Quantidade.Name = "Quantidade"
        Me.Quantidade.ReadOnly = True
        '
        'Largura
        '
        Me.Largura.DataPropertyName = "Largura"
        resources.ApplyResources(Me.Largura, "Largura")
        Me.Largura.Name = "Largura"
        Me.Largura.ReadOnly = True
        '
        'Altura
        '
        Me.Altura.DataPropertyName = "Altura"
        resources.ApplyResources(Me.Altura, "Altura")
        Me.Altura.Name = "Altura"
        Me.Altura.ReadOnly = True
        '
        'CBarras
        '
        Me.CBarras.DataPropertyName = "CBarras"
        resources.ApplyResources(Me.CBarras, "CBarras")
        Me.CBarras.Name = "CBarras"
        Me.CBarras.ReadOnly = True
        '
        'DataGridViewCheckBoxColumn3
        '
        Me.DataGridViewCheckBoxColumn3.DataPropertyName = "Pronto"
        resources.ApplyResources(Me.DataGridViewCheckBoxColumn3, "DataGridViewCheckBoxColumn3")
        Me.DataGridViewCheckBoxColumn3.Name = "DataGridViewCheckBoxColumn3"
        Me.DataGridViewCheckBoxColumn3.ReadOnly = True
        '
        'DataGridViewCheckBoxColumn4
        '
        Me.DataGridViewCheckBoxColumn4.DataPropertyName = "Executing"
        resources.ApplyResources(Me.DataGridViewCheckBoxColumn4, "DataGridViewCheckBoxColumn4")
        Me.DataGridViewCheckBoxColumn4.Name = "DataGridViewCheckBoxColumn4"
        Me.DataGridViewCheckBoxColumn4.ReadOnly = True
        '
        'Area
        '
        Me.Area.DataPropertyName = "Area"
        resources.ApplyResources(Me.Area, "Area")
        Me.Area.Name = "Area"
        Me.Area.ReadOnly = True
        '
        'Area_Unit
        '
        Me.Area_Unit.DataPropertyName = "Area_Unit"
        resources.ApplyResources(Me.Area_Unit, "Area_Unit")
        Me.Area_Unit.Name = "Area_Unit"
        Me.Area_Unit.ReadOnly = True
        '
        'Peso_Unit
        '
        Me.Peso_Unit.DataPropertyName = "Peso_Unit"
        resources.ApplyResources(Me.Peso_Unit, "Peso_Unit")
        Me.Peso_Unit.Name = "Peso_Unit"
        Me.Peso_Unit.ReadOnly = True
        '
        'Peso_TL
        '
        Me.Peso_TL.DataPropertyName = "Peso_TL"
        resources.ApplyResources(Me.Peso_TL, "Peso_TL")
        Me.Peso_TL.Name = "Peso_TL"
        Me.Peso_TL.ReadOnly = True
        '
        'DataGridViewTextBoxColumn22
        '
        Me.DataGridViewTextBoxColumn22.DataPropertyName = "CodWork"
        resources.ApplyResources(Me.DataGridViewTextBoxColumn22, "DataGridViewTextBoxColumn22")
        Me.DataGridViewTextBoxColumn22.Name = "DataGridViewTextBoxColumn22"
        Me.DataGridViewTextBoxColumn22.ReadOnly = True
        '
        'Notas
        '
        Me.Notas.DataPropertyName = "Notas"
        resources.ApplyResources(Me.Notas, "Notas")
        Me.Notas.Name = "Notas"
        Me.Notas.ReadOnly = True
        '
        'TpProd
        '
        Me.TpProd.DataPropertyName = "TpProd"
        resources.ApplyResources(Me.TpProd, "TpProd")
        Me.TpProd.Name = "TpProd"
        Me.TpProd.ReadOnly = True
        '
        'DescricaoLN
        '
        Me.DescricaoLN.DataPropertyName = "Descricao"
        resources.ApplyResources(Me.DescricaoLN, "DescricaoLN")
        Me.DescricaoLN.Name = "DescricaoLN"
        Me.DescricaoLN.ReadOnly = True
        '
        'ArestaMM
        '
        Me.ArestaMM.DataPropertyName = "ArestaMM"
        resources.ApplyResources(Me.ArestaMM, "ArestaMM")
        Me.ArestaMM.Name = "ArestaMM"
        Me.ArestaMM.ReadOnly = True
        '
        'DataGridViewTextBoxColumn27
        '
        Me.DataGridViewTextBoxColumn27.DataPropertyName = "Cod_Chapa"
        resources.ApplyResources(Me.DataGridViewTextBoxColumn27, "DataGridViewTextBoxColumn27")
        Me.DataGridViewTextBoxColumn27.Name = "DataGridViewTextBoxColumn27"
        Me.DataGridViewTextBoxColumn27.ReadOnly = True
        '
        'DataGridViewTextBoxColumn28
        '
        Me.DataGridViewTextBoxColumn28.DataPropertyName = "Quant_Desc"
        resources.ApplyResources(Me.DataGridViewTextBoxColumn28, "DataGridViewTextBoxColumn28")
        Me.DataGridViewTextBoxColumn28.Name = "DataGridViewTextBoxColumn28"
        Me.DataGridViewTextBoxColumn28.ReadOnly = True
        '
        'NArestasLarg
        '
        Me.NArestasLarg.DataPropertyName = "NArestasLarg"
        resources.ApplyResources(Me.NArestasLarg, "NArestasLarg")
        Me.NArestasLarg.Name = "NArestasLarg"
        Me.NArestasLarg.ReadOnly = True
        '
        'NArestasAlt
        '
        Me.NArestasAlt.DataPropertyName = "NArestasAlt"
        resources.ApplyResources(Me.NArestasAlt, "NArestasAlt")
        Me.NArestasAlt.Name = "NArestasAlt"
        Me.NArestasAlt.ReadOnly = True
        '
        'BindingNavigator1
        '
        Me.BindingNavigator1.AddNewItem = Nothing
        Me.BindingNavigator1.AllowMerge = False
        Me.BindingNavigator1.BackgroundImage = Nothing
        resources.ApplyResources(Me.BindingNavigator1, "BindingNavigator1")
        Me.BindingNavigator1.BindingSource = Me.ORDEM_PROD_MAN_LNBindingSource
        Me.BindingNavigator1.CountItem = Nothing
        Me.BindingNavigator1.DeleteItem = Nothing
        Me.BindingNavigator1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.BindingNavigator1.ImageScalingSize = New System.Drawing.Size(22, 22)
        Me.BindingNavigator1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton6, Me.ToolStripButton9, Me.ToolStripSeparator3, Me.btnDeleteLinha, Me.ToolStripButton4, Me.btnCalcPrecPeso, Me.ToolStripSeparator5, Me.ToolStripButton5})
        Me.BindingNavigator1.MoveFirstItem = Nothing
        Me.BindingNavigator1.MoveLastItem = Nothing
        Me.BindingNavigator1.MoveNextItem = Nothing
        Me.BindingNavigator1.MovePreviousItem = Nothing
        Me.BindingNavigator1.Name = "BindingNavigator1"
        Me.BindingNavigator1.PositionItem = Nothing
        Me.BindingNavigator1.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        '
        'ToolStripButton6
        '
        Me.ToolStripButton6.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton6.Image = My.Resources.Resources.VSimples
        resources.ApplyResources(Me.ToolStripButton6, "ToolStripButton6")
        Me.ToolStripButton6.Name = "ToolStripButton6"
        '
        'ToolStripButton9
        '
        Me.ToolStripButton9.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton9.Image = My.Resources.Resources.exec
        resources.ApplyResources(Me.ToolStripButton9, "ToolStripButton9")
        Me.ToolStripButton9.Name = "ToolStripButton9"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        resources.ApplyResources(Me.ToolStripSeparator3, "ToolStripSeparator3")
        '
        'btnDeleteLinha
        '
        Me.btnDeleteLinha.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.btnDeleteLinha, "btnDeleteLinha")
        Me.btnDeleteLinha.Image = My.Resources.Resources.delete
        Me.btnDeleteLinha.Name = "btnDeleteLinha"
        '
        'ToolStripButton4
        '
        Me.ToolStripButton4.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.ToolStripButton4, "ToolStripButton4")
        Me.ToolStripButton4.Image = My.Resources.Resources.save
        Me.ToolStripButton4.Name = "ToolStripButton4"
        '
        'btnCalcPrecPeso
        '
        Me.btnCalcPrecPeso.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.btnCalcPrecPeso, "btnCalcPrecPeso")
        Me.btnCalcPrecPeso.Image = My.Resources.Resources.db_status
        Me.btnCalcPrecPeso.Name = "btnCalcPrecPeso"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        resources.ApplyResources(Me.ToolStripSeparator5, "ToolStripSeparator5")
        '
        'ToolStripButton5
        '
        Me.ToolStripButton5.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.ToolStripButton5, "ToolStripButton5")
        Me.ToolStripButton5.Image = My.Resources.Resources.cancel
        Me.ToolStripButton5.Name = "ToolStripButton5"
        '
        'ProntoCheckBox
        '
        Me.ProntoCheckBox.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.ORDEM_PROD_MAN_LNBindingSource, "Pronto", True))
        resources.ApplyResources(Me.ProntoCheckBox, "ProntoCheckBox")
        Me.ProntoCheckBox.Name = "ProntoCheckBox"
        '
        'ExecutingCheckBox
        '
        Me.ExecutingCheckBox.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.ORDEM_PROD_MAN_LNBindingSource, "Executing", True))
        resources.ApplyResources(Me.ExecutingCheckBox, "ExecutingCheckBox")
        Me.ExecutingCheckBox.Name = "ExecutingCheckBox"
        '
        'DescricaoTextBox1
        '
        Me.DescricaoTextBox1.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.ORDEM_PROD_MAN_LNBindingSource, "Descricao", True))
        resources.ApplyResources(Me.DescricaoTextBox1, "DescricaoTextBox1")
        Me.DescricaoTextBox1.Name = "DescricaoTextBox1"
        Me.DescricaoTextBox1.ReadOnly = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.ArestaMMNumericUpDown)
        Me.GroupBox4.Controls.Add(Label28)
        Me.GroupBox4.Controls.Add(NArestasAltLabel)
        Me.GroupBox4.Controls.Add(Me.NArestasAltNumericUpDown)
        Me.GroupBox4.Controls.Add(Me.NArestasLargNumericUpDown)
        Me.GroupBox4.Controls.Add(Me.Label13)
        resources.ApplyResources(Me.GroupBox4, "GroupBox4")
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.TabStop = False
        '
        'ArestaMMNumericUpDown
        '
        Me.ArestaMMNumericUpDown.DataBindings.Add(New System.Windows.Forms.Binding("Value", Me.ORDEM_PROD_MAN_LNBindingSource, "ArestaMM", True))
        resources.ApplyResources(Me.ArestaMMNumericUpDown, "ArestaMMNumericUpDown")
        Me.ArestaMMNumericUpDown.Maximum = New Decimal(New Integer() {3, 0, 0, 0})
        Me.ArestaMMNumericUpDown.Name = "ArestaMMNumericUpDown"
        '
        'NArestasAltNumericUpDown
        '
        Me.NArestasAltNumericUpDown.DataBindings.Add(New System.Windows.Forms.Binding("Value", Me.ORDEM_PROD_MAN_LNBindingSource, "NArestasAlt", True))
        resources.ApplyResources(Me.NArestasAltNumericUpDown, "NArestasAltNumericUpDown")
        Me.NArestasAltNumericUpDown.Maximum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.NArestasAltNumericUpDown.Name = "NArestasAltNumericUpDown"
        '
        'NArestasLargNumericUpDown
        '
        Me.NArestasLargNumericUpDown.DataBindings.Add(New System.Windows.Forms.Binding("Value", Me.ORDEM_PROD_MAN_LNBindingSource, "NArestasLarg", True))
        resources.ApplyResources(Me.NArestasLargNumericUpDown, "NArestasLargNumericUpDown")
        Me.NArestasLargNumericUpDown.Maximum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.NArestasLargNumericUpDown.Name = "NArestasLargNumericUpDown"
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.Name = "Label13"
        '
        'NotasLabel
        '
        resources.ApplyResources(Me.NotasLabel, "NotasLabel")
        Me.NotasLabel.Name = "NotasLabel"
        '
        'NotasTextBox
        '
        Me.NotasTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.ORDEM_PROD_MAN_LNBindingSource, "Notas", True))
        resources.ApplyResources(Me.NotasTextBox, "NotasTextBox")
        Me.NotasTextBox.Name = "NotasTextBox"
        Me.NotasTextBox.ReadOnly = True
        '
        'TreeView1
        '
        resources.ApplyResources(Me.TreeView1, "TreeView1")
        Me.TreeView1.Name = "TreeView1"
        '
        'TreeListView1
        '
        resources.ApplyResources(Me.TreeListView1, "TreeListView1")
        Me.TreeListView1.BackColor = System.Drawing.SystemColors.Control
        Column6.Align = TreeListView.ColumnAlignment.Left
        Column6.Name = "Column"
        Column6.Text = "Linha"
        Column6.Width = 70
        Column7.Align = TreeListView.ColumnAlignment.Left
        Column7.Name = "Column"
        Column7.Text = "Descrição"
        Column7.Width = 280
        Column8.Align = TreeListView.ColumnAlignment.Left
        Column8.Name = "Column"
        Column8.Text = "Quant."
        Column8.Width = 60
        Column9.Align = TreeListView.ColumnAlignment.Left
        Column9.Name = "Column"
        Column9.Text = "Largura"
        Column9.Width = 70
        Column10.Align = TreeListView.ColumnAlignment.Left
        Column10.Name = "Column"
        Column10.Text = "Altura"
        Column10.Width = 70
        Column12.Align = TreeListView.ColumnAlignment.Left
        Column12.Name = "Column"
        Column12.Text = "Área"
        Column12.Width = 70
        Column13.Align = TreeListView.ColumnAlignment.Left
        Column13.Name = "Column"
        Column13.Text = "ID"
        Column13.Width = 25
        Me.TreeListView1.Columns.Add(Column6)
        Me.TreeListView1.Columns.Add(Column7)
        Me.TreeListView1.Columns.Add(Column8)
        Me.TreeListView1.Columns.Add(Column9)
        Me.TreeListView1.Columns.Add(Column10)
        Me.TreeListView1.Columns.Add(Column12)
        Me.TreeListView1.Columns.Add(Column13)
        Me.TreeListView1.ContextMenuStrip = Me.MenuWork
        Me.TreeListView1.Indent = 19
        Me.TreeListView1.Name = "TreeListView1"
        Me.TreeListView1.SelectedColor = System.Drawing.Color.LimeGreen
        Me.TreeListView1.SortType = TreeListView.SortType.Text
        '
        'MenuWork
        '
        Me.MenuWork.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AdicionarTrabalhoToolStripMenuItem, Me.RemoverTrabalhoToolStripMenuItem, Me.ToolStripMenuItem2, Me.RemoverLinhaToolStripMenuItem})
        Me.MenuWork.Name = "MenuWork"
        resources.ApplyResources(Me.MenuWork, "MenuWork")
        '
        'AdicionarTrabalhoToolStripMenuItem
        '
        Me.AdicionarTrabalhoToolStripMenuItem.Name = "AdicionarTrabalhoToolStripMenuItem"
        resources.ApplyResources(Me.AdicionarTrabalhoToolStripMenuItem, "AdicionarTrabalhoToolStripMenuItem")
        '
        'RemoverTrabalhoToolStripMenuItem
        '
        Me.RemoverTrabalhoToolStripMenuItem.Name = "RemoverTrabalhoToolStripMenuItem"
        resources.ApplyResources(Me.RemoverTrabalhoToolStripMenuItem, "RemoverTrabalhoToolStripMenuItem")
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        resources.ApplyResources(Me.ToolStripMenuItem2, "ToolStripMenuItem2")
        '
        'RemoverLinhaToolStripMenuItem
        '
        Me.RemoverLinhaToolStripMenuItem.Name = "RemoverLinhaToolStripMenuItem"
        resources.ApplyResources(Me.RemoverLinhaToolStripMenuItem, "RemoverLinhaToolStripMenuItem")
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Label4)
        Me.GroupBox3.Controls.Add(Area_UnitLabel)
        Me.GroupBox3.Controls.Add(Label8)
        Me.GroupBox3.Controls.Add(Me.Area_UnitTextBox)
        Me.GroupBox3.Controls.Add(Me.AreaTextBox)
        Me.GroupBox3.Controls.Add(Label3)
        Me.GroupBox3.Controls.Add(Me.DescricaoTextBox)
        Me.GroupBox3.Controls.Add(Me.Peso_TLTextBox)
        Me.GroupBox3.Controls.Add(DescricaoLabel)
        Me.GroupBox3.Controls.Add(AreaLabel)
        Me.GroupBox3.Controls.Add(Label2)
        Me.GroupBox3.Controls.Add(Peso_TLLabel)
        Me.GroupBox3.Controls.Add(Peso_UnitLabel)
        Me.GroupBox3.Controls.Add(Me.Peso_UnitTextBox)
        Me.GroupBox3.Controls.Add(Me.CategoriaTextBox)
        resources.ApplyResources(Me.GroupBox3, "GroupBox3")
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.TabStop = False
        '
        'Area_UnitTextBox
        '
        Me.Area_UnitTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.ORDEM_PROD_MAN_LNBindingSource, "Area_Unit", True))
        resources.ApplyResources(Me.Area_UnitTextBox, "Area_UnitTextBox")
        Me.Area_UnitTextBox.Name = "Area_UnitTextBox"
        Me.Area_UnitTextBox.ReadOnly = True
        '
        'AreaTextBox
        '
        Me.AreaTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.ORDEM_PROD_MAN_LNBindingSource, "Area", True))
        resources.ApplyResources(Me.AreaTextBox, "AreaTextBox")
        Me.AreaTextBox.Name = "AreaTextBox"
        Me.AreaTextBox.ReadOnly = True
        '
        'DescricaoTextBox
        '
        Me.DescricaoTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PRODUTOSBindingSource, "Descricao", True))
        resources.ApplyResources(Me.DescricaoTextBox, "DescricaoTextBox")
        Me.DescricaoTextBox.Name = "DescricaoTextBox"
        Me.DescricaoTextBox.ReadOnly = True
        '
        'Peso_TLTextBox
        '
        Me.Peso_TLTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.ORDEM_PROD_MAN_LNBindingSource, "Peso_TL", True))
        resources.ApplyResources(Me.Peso_TLTextBox, "Peso_TLTextBox")
        Me.Peso_TLTextBox.Name = "Peso_TLTextBox"
        Me.Peso_TLTextBox.ReadOnly = True
        '
        'Peso_UnitTextBox
        '
        Me.Peso_UnitTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.ORDEM_PROD_MAN_LNBindingSource, "Peso_Unit", True))
        resources.ApplyResources(Me.Peso_UnitTextBox, "Peso_UnitTextBox")
        Me.Peso_UnitTextBox.Name = "Peso_UnitTextBox"
        Me.Peso_UnitTextBox.ReadOnly = True
        '
        'CategoriaTextBox
        '
        Me.CategoriaTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PRODUTOSBindingSource, "Categoria", True))
        resources.ApplyResources(Me.CategoriaTextBox, "CategoriaTextBox")
        Me.CategoriaTextBox.Name = "CategoriaTextBox"
        Me.CategoriaTextBox.ReadOnly = True
        '
        'CBarrasLabel3
        '
        Me.CBarrasLabel3.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.ORDEM_PROD_MAN_LNBindingSource, "CBarras", True))
        resources.ApplyResources(Me.CBarrasLabel3, "CBarrasLabel3")
        Me.CBarrasLabel3.Name = "CBarrasLabel3"
        '
        'CBarrasLabel1
        '
        Me.CBarrasLabel1.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.ORDEM_PROD_MAN_LNBindingSource, "CBarras", True))
        resources.ApplyResources(Me.CBarrasLabel1, "CBarrasLabel1")
        Me.CBarrasLabel1.Name = "CBarrasLabel1"
        '
        'AlturaLabel
        '
        resources.ApplyResources(Me.AlturaLabel, "AlturaLabel")
        Me.AlturaLabel.Name = "AlturaLabel"
        '
        'LarguraLabel
        '
        resources.ApplyResources(Me.LarguraLabel, "LarguraLabel")
        Me.LarguraLabel.Name = "LarguraLabel"
        '
        'QuantidadeLabel
        '
        resources.ApplyResources(Me.QuantidadeLabel, "QuantidadeLabel")
        Me.QuantidadeLabel.Name = "QuantidadeLabel"
        '
        'Cod_ProdLabel
        '
        resources.ApplyResources(Me.Cod_ProdLabel, "Cod_ProdLabel")
        Me.Cod_ProdLabel.Name = "Cod_ProdLabel"
        '
        'Codigo_AutoTextBox1
        '
        Me.Codigo_AutoTextBox1.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.ORDEM_PROD_MAN_LNBindingSource, "Codigo_Auto", True))
        resources.ApplyResources(Me.Codigo_AutoTextBox1, "Codigo_AutoTextBox1")
        Me.Codigo_AutoTextBox1.Name = "Codigo_AutoTextBox1"
        Me.Codigo_AutoTextBox1.ReadOnly = True
        '
        'Codigo_AutoTextBox2
        '
        Me.Codigo_AutoTextBox2.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.ORDEM_PROD_MAN_LNBindingSource, "Codigo_Auto", True))
        resources.ApplyResources(Me.Codigo_AutoTextBox2, "Codigo_AutoTextBox2")
        Me.Codigo_AutoTextBox2.Name = "Codigo_AutoTextBox2"
        '
        'TpProdTextBox
        '
        Me.TpProdTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.ORDEM_PROD_MAN_LNBindingSource, "TpProd", True))
        resources.ApplyResources(Me.TpProdTextBox, "TpProdTextBox")
        Me.TpProdTextBox.Name = "TpProdTextBox"
        '
        'Quant_DescTextBox
        '
        Me.Quant_DescTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.ORDEM_PROD_MAN_LNBindingSource, "Quant_Desc", True))
        resources.ApplyResources(Me.Quant_DescTextBox, "Quant_DescTextBox")
        Me.Quant_DescTextBox.Name = "Quant_DescTextBox"
        '
        'Cod_ChapaTextBox
        '
        Me.Cod_ChapaTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.ORDEM_PROD_MAN_LNBindingSource, "Cod_Chapa", True))
        resources.ApplyResources(Me.Cod_ChapaTextBox, "Cod_ChapaTextBox")
        Me.Cod_ChapaTextBox.Name = "Cod_ChapaTextBox"
        '
        'DGWorks
        '
        Me.DGWorks.AllowUserToAddRows = False
        Me.DGWorks.AllowUserToDeleteRows = False
        Me.DGWorks.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        resources.ApplyResources(Me.DGWorks, "DGWorks")
        Me.DGWorks.Name = "DGWorks"
        Me.DGWorks.ReadOnly = True
        '
        'DGPrecoWorks
        '
        Me.DGPrecoWorks.AllowUserToAddRows = False
        Me.DGPrecoWorks.AllowUserToDeleteRows = False
        Me.DGPrecoWorks.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        resources.ApplyResources(Me.DGPrecoWorks, "DGPrecoWorks")
        Me.DGPrecoWorks.Name = "DGPrecoWorks"
        Me.DGPrecoWorks.ReadOnly = True
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.CLIENTESDataGridView)
        Me.Panel1.Controls.Add(Me.MenuStrip1)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'CLIENTESDataGridView
        '
        Me.CLIENTESDataGridView.AllowUserToAddRows = False
        Me.CLIENTESDataGridView.AllowUserToDeleteRows = False
        Me.CLIENTESDataGridView.AllowUserToResizeRows = False
        CLIENTESDataGridViewCellStyle1.BackColor = System.Drawing.Color.Beige
        Me.CLIENTESDataGridView.AlternatingRowsDefaultCellStyle = CLIENTESDataGridViewCellStyle1
        Me.CLIENTESDataGridView.AutoGenerateColumns = False
        Me.CLIENTESDataGridView.BackgroundColor = System.Drawing.SystemColors.Control
        Me.CLIENTESDataGridView.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.CLIENTESDataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.CLIENTESDataGridView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Codigo, Me.Nome, Me.Nif})
        Me.CLIENTESDataGridView.DataSource = Me.CLIENTESBindingSource
        resources.ApplyResources(Me.CLIENTESDataGridView, "CLIENTESDataGridView")
        Me.CLIENTESDataGridView.MultiSelect = False
        Me.CLIENTESDataGridView.Name = "CLIENTESDataGridView"
        Me.CLIENTESDataGridView.ReadOnly = True
        Me.CLIENTESDataGridView.RowHeadersVisible = False
        Me.CLIENTESDataGridView.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.CLIENTESDataGridView.RowTemplate.Height = 24
        Me.CLIENTESDataGridView.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'Codigo
        '
        Me.Codigo.DataPropertyName = "Codigo"
        resources.ApplyResources(Me.Codigo, "Codigo")
        Me.Codigo.Name = "Codigo"
        Me.Codigo.ReadOnly = True
        '
        'Nome
        '
        Me.Nome.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Nome.DataPropertyName = "Nome_Cliente"
        resources.ApplyResources(Me.Nome, "Nome")
        Me.Nome.Name = "Nome"
        Me.Nome.ReadOnly = True
        '
        'Nif
        '
        Me.Nif.DataPropertyName = "NIF"
        resources.ApplyResources(Me.Nif, "Nif")
        Me.Nif.Name = "Nif"
        Me.Nif.ReadOnly = True
        '
        'CLIENTESBindingSource
        '
        Me.CLIENTESBindingSource.DataMember = "CLIENTES"
        Me.CLIENTESBindingSource.DataSource = Me.BrirobexDataSet
        '
        'MenuStrip1
        '
        Me.MenuStrip1.AllowMerge = False
        Me.MenuStrip1.BackColor = System.Drawing.SystemColors.Control
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem1, Me.txtSearch})
        resources.ApplyResources(Me.MenuStrip1, "MenuStrip1")
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.BackColor = System.Drawing.SystemColors.Control
        Me.ToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CódigoToolStripMenuItem, Me.NomeToolStripMenuItem, Me.ContribuinteToolStripMenuItem, Me.TelefoneToolStripMenuItem})
        resources.ApplyResources(Me.ToolStripMenuItem1, "ToolStripMenuItem1")
        Me.ToolStripMenuItem1.Image = My.Resources.Resources.find
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        '
        'CódigoToolStripMenuItem
        '
        Me.CódigoToolStripMenuItem.CheckOnClick = True
        Me.CódigoToolStripMenuItem.Name = "CódigoToolStripMenuItem"
        resources.ApplyResources(Me.CódigoToolStripMenuItem, "CódigoToolStripMenuItem")
        '
        'NomeToolStripMenuItem
        '
        Me.NomeToolStripMenuItem.Checked = True
        Me.NomeToolStripMenuItem.CheckOnClick = True
        Me.NomeToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.NomeToolStripMenuItem.Name = "NomeToolStripMenuItem"
        resources.ApplyResources(Me.NomeToolStripMenuItem, "NomeToolStripMenuItem")
        '
        'ContribuinteToolStripMenuItem
        '
        Me.ContribuinteToolStripMenuItem.CheckOnClick = True
        Me.ContribuinteToolStripMenuItem.Name = "ContribuinteToolStripMenuItem"
        resources.ApplyResources(Me.ContribuinteToolStripMenuItem, "ContribuinteToolStripMenuItem")
        '
        'TelefoneToolStripMenuItem
        '
        Me.TelefoneToolStripMenuItem.CheckOnClick = True
        Me.TelefoneToolStripMenuItem.Name = "TelefoneToolStripMenuItem"
        resources.ApplyResources(Me.TelefoneToolStripMenuItem, "TelefoneToolStripMenuItem")
        '
        'txtSearch
        '
        Me.txtSearch.BackColor = System.Drawing.Color.Beige
        Me.txtSearch.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSearch.Name = "txtSearch"
        resources.ApplyResources(Me.txtSearch, "txtSearch")
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.ORDEM_PROD_MAN_CBDataGridView)
        Me.Panel3.Controls.Add(Me.MenuStrip2)
        resources.ApplyResources(Me.Panel3, "Panel3")
        Me.Panel3.Name = "Panel3"
        '
        'ORDEM_PROD_MAN_CBDataGridView
        '
        Me.ORDEM_PROD_MAN_CBDataGridView.AllowUserToAddRows = False
        Me.ORDEM_PROD_MAN_CBDataGridView.AllowUserToDeleteRows = False
        Me.ORDEM_PROD_MAN_CBDataGridView.AllowUserToOrderColumns = True
        Me.ORDEM_PROD_MAN_CBDataGridView.AllowUserToResizeRows = False
        ORDEM_PROD_MAN_CBDataGridViewCellStyle2.BackColor = System.Drawing.Color.Beige
        Me.ORDEM_PROD_MAN_CBDataGridView.AlternatingRowsDefaultCellStyle = ORDEM_PROD_MAN_CBDataGridViewCellStyle2
        Me.ORDEM_PROD_MAN_CBDataGridView.AutoGenerateColumns = False
        Me.ORDEM_PROD_MAN_CBDataGridView.BackgroundColor = System.Drawing.SystemColors.Control
        Me.ORDEM_PROD_MAN_CBDataGridView.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.ORDEM_PROD_MAN_CBDataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.ORDEM_PROD_MAN_CBDataGridView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewCheckBoxColumn1, Me.DataGridViewCheckBoxColumn2, Me.CodOP, Me.DataGridViewTextBoxColumn12, Me.DataGridViewTextBoxColumn4, Me.DataGridViewTextBoxColumn5, Me.DataGridViewTextBoxColumn6, Me.DataGridViewTextBoxColumn7, Me.DataGridViewTextBoxColumn8, Me.DataGridViewTextBoxColumn9, Me.DataGridViewTextBoxColumn11, Me.DataGridViewTextBoxColumn14})
        Me.ORDEM_PROD_MAN_CBDataGridView.DataSource = Me.ORDEM_PROD_MAN_CBBindingSource
        resources.ApplyResources(Me.ORDEM_PROD_MAN_CBDataGridView, "ORDEM_PROD_MAN_CBDataGridView")
        Me.ORDEM_PROD_MAN_CBDataGridView.Name = "ORDEM_PROD_MAN_CBDataGridView"
        Me.ORDEM_PROD_MAN_CBDataGridView.ReadOnly = True
        Me.ORDEM_PROD_MAN_CBDataGridView.RowHeadersVisible = False
        Me.ORDEM_PROD_MAN_CBDataGridView.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.ORDEM_PROD_MAN_CBDataGridView.RowTemplate.Height = 24
        Me.ORDEM_PROD_MAN_CBDataGridView.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'DataGridViewCheckBoxColumn1
        '
        Me.DataGridViewCheckBoxColumn1.DataPropertyName = "Pronto"
        resources.ApplyResources(Me.DataGridViewCheckBoxColumn1, "DataGridViewCheckBoxColumn1")
        Me.DataGridViewCheckBoxColumn1.Name = "DataGridViewCheckBoxColumn1"
        Me.DataGridViewCheckBoxColumn1.ReadOnly = True
        '
        'DataGridViewCheckBoxColumn2
        '
        Me.DataGridViewCheckBoxColumn2.DataPropertyName = "Executing"
        resources.ApplyResources(Me.DataGridViewCheckBoxColumn2, "DataGridViewCheckBoxColumn2")
        Me.DataGridViewCheckBoxColumn2.Name = "DataGridViewCheckBoxColumn2"
        Me.DataGridViewCheckBoxColumn2.ReadOnly = True
        '
        'CodOP
        '
        Me.CodOP.DataPropertyName = "Codigo"
        resources.ApplyResources(Me.CodOP, "CodOP")
        Me.CodOP.Name = "CodOP"
        Me.CodOP.ReadOnly = True
        '
        'DataGridViewTextBoxColumn12
        '
        Me.DataGridViewTextBoxColumn12.DataPropertyName = "Nome_Cliente"
        resources.ApplyResources(Me.DataGridViewTextBoxColumn12, "DataGridViewTextBoxColumn12")
        Me.DataGridViewTextBoxColumn12.Name = "DataGridViewTextBoxColumn12"
        Me.DataGridViewTextBoxColumn12.ReadOnly = True
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.DataPropertyName = "Data_Pedido"
        resources.ApplyResources(Me.DataGridViewTextBoxColumn4, "DataGridViewTextBoxColumn4")
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.ReadOnly = True
        '
        'DataGridViewTextBoxColumn5
        '
        Me.DataGridViewTextBoxColumn5.DataPropertyName = "Data_Entrega"
        resources.ApplyResources(Me.DataGridViewTextBoxColumn5, "DataGridViewTextBoxColumn5")
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.ReadOnly = True
        '
        'DataGridViewTextBoxColumn6
        '
        Me.DataGridViewTextBoxColumn6.DataPropertyName = "Requisicao"
        resources.ApplyResources(Me.DataGridViewTextBoxColumn6, "DataGridViewTextBoxColumn6")
        Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        Me.DataGridViewTextBoxColumn6.ReadOnly = True
        '
        'DataGridViewTextBoxColumn7
        '
        Me.DataGridViewTextBoxColumn7.DataPropertyName = "Area_Total"
        resources.ApplyResources(Me.DataGridViewTextBoxColumn7, "DataGridViewTextBoxColumn7")
        Me.DataGridViewTextBoxColumn7.Name = "DataGridViewTextBoxColumn7"
        Me.DataGridViewTextBoxColumn7.ReadOnly = True
        '
        'DataGridViewTextBoxColumn8
        '
        Me.DataGridViewTextBoxColumn8.DataPropertyName = "N_Linhas"
        resources.ApplyResources(Me.DataGridViewTextBoxColumn8, "DataGridViewTextBoxColumn8")
        Me.DataGridViewTextBoxColumn8.Name = "DataGridViewTextBoxColumn8"
        Me.DataGridViewTextBoxColumn8.ReadOnly = True
        '
        'DataGridViewTextBoxColumn9
        '
        Me.DataGridViewTextBoxColumn9.DataPropertyName = "Total_PC"
        resources.ApplyResources(Me.DataGridViewTextBoxColumn9, "DataGridViewTextBoxColumn9")
        Me.DataGridViewTextBoxColumn9.Name = "DataGridViewTextBoxColumn9"
        Me.DataGridViewTextBoxColumn9.ReadOnly = True
        '
        'DataGridViewTextBoxColumn11
        '
        Me.DataGridViewTextBoxColumn11.DataPropertyName = "Observacoes"
        resources.ApplyResources(Me.DataGridViewTextBoxColumn11, "DataGridViewTextBoxColumn11")
        Me.DataGridViewTextBoxColumn11.Name = "DataGridViewTextBoxColumn11"
        Me.DataGridViewTextBoxColumn11.ReadOnly = True
        '
        'DataGridViewTextBoxColumn14
        '
        Me.DataGridViewTextBoxColumn14.DataPropertyName = "Peso_Total"
        resources.ApplyResources(Me.DataGridViewTextBoxColumn14, "DataGridViewTextBoxColumn14")
        Me.DataGridViewTextBoxColumn14.Name = "DataGridViewTextBoxColumn14"
        Me.DataGridViewTextBoxColumn14.ReadOnly = True
        '
        'MenuStrip2
        '
        Me.MenuStrip2.AllowMerge = False
        resources.ApplyResources(Me.MenuStrip2, "MenuStrip2")
        Me.MenuStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PesquisaToolStripMenuItem, Me.ToolStripTextBox1})
        Me.MenuStrip2.Name = "MenuStrip2"
        '
        'PesquisaToolStripMenuItem
        '
        Me.PesquisaToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CódigoDeOrdemToolStripMenuItem, Me.CódigoClienteToolStripMenuItem, Me.NomeClienteToolStripMenuItem, Me.DataDePedidoToolStripMenuItem})
        Me.PesquisaToolStripMenuItem.Image = My.Resources.Resources.find1
        Me.PesquisaToolStripMenuItem.Name = "PesquisaToolStripMenuItem"
        resources.ApplyResources(Me.PesquisaToolStripMenuItem, "PesquisaToolStripMenuItem")
        '
        'CódigoDeOrdemToolStripMenuItem
        '
        Me.CódigoDeOrdemToolStripMenuItem.Checked = True
        Me.CódigoDeOrdemToolStripMenuItem.CheckOnClick = True
        Me.CódigoDeOrdemToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CódigoDeOrdemToolStripMenuItem.Name = "CódigoDeOrdemToolStripMenuItem"
        resources.ApplyResources(Me.CódigoDeOrdemToolStripMenuItem, "CódigoDeOrdemToolStripMenuItem")
        '
        'CódigoClienteToolStripMenuItem
        '
        Me.CódigoClienteToolStripMenuItem.CheckOnClick = True
        Me.CódigoClienteToolStripMenuItem.Name = "CódigoClienteToolStripMenuItem"
        resources.ApplyResources(Me.CódigoClienteToolStripMenuItem, "CódigoClienteToolStripMenuItem")
        '
        'NomeClienteToolStripMenuItem
        '
        Me.NomeClienteToolStripMenuItem.CheckOnClick = True
        Me.NomeClienteToolStripMenuItem.Name = "NomeClienteToolStripMenuItem"
        resources.ApplyResources(Me.NomeClienteToolStripMenuItem, "NomeClienteToolStripMenuItem")
        '
        'DataDePedidoToolStripMenuItem
        '
        Me.DataDePedidoToolStripMenuItem.CheckOnClick = True
        Me.DataDePedidoToolStripMenuItem.Name = "DataDePedidoToolStripMenuItem"
        resources.ApplyResources(Me.DataDePedidoToolStripMenuItem, "DataDePedidoToolStripMenuItem")
        '
        'ToolStripTextBox1
        '
        Me.ToolStripTextBox1.BackColor = System.Drawing.Color.Beige
        resources.ApplyResources(Me.ToolStripTextBox1, "ToolStripTextBox1")
        Me.ToolStripTextBox1.Name = "ToolStripTextBox1"
        '
        'ORDEM_PROD_MAN_CBTableAdapter
        '
        Me.ORDEM_PROD_MAN_CBTableAdapter.ClearBeforeFill = True
        '
        'ABRVDOCSTableAdapter
        '
        Me.ABRVDOCSTableAdapter.ClearBeforeFill = True
        '
        'CLIENTESTableAdapter
        '
        Me.CLIENTESTableAdapter.ClearBeforeFill = True
        '
        'ORDEM_WORK_MAN_CBBindingSource
        '
        Me.ORDEM_WORK_MAN_CBBindingSource.DataMember = "ORDEM_WORK_MAN_CB"
        Me.ORDEM_WORK_MAN_CBBindingSource.DataSource = Me.BrirobexDataSet
        '
        'ORDEM_WORK_MAN_CBTableAdapter
        '
        Me.ORDEM_WORK_MAN_CBTableAdapter.ClearBeforeFill = True
        '
        'PRODUTOSTableAdapter
        '
        Me.PRODUTOSTableAdapter.ClearBeforeFill = True
        '
        'ORDEM_WORK_MAN_LNBindingSource
        '
        Me.ORDEM_WORK_MAN_LNBindingSource.DataMember = "ORDEM_WORK_MAN_LN"
        Me.ORDEM_WORK_MAN_LNBindingSource.DataSource = Me.BrirobexDataSet
        '
        'ORDEM_WORK_MAN_LNTableAdapter
        '
        Me.ORDEM_WORK_MAN_LNTableAdapter.ClearBeforeFill = True
        '
        'ARMAZENSTableAdapter
        '
        Me.ARMAZENSTableAdapter.ClearBeforeFill = True
        '
        'ORDEM_PROD_MAN_LNTableAdapter
        '
        Me.ORDEM_PROD_MAN_LNTableAdapter.ClearBeforeFill = True
        '
        'OPrintedLabel
        '
        resources.ApplyResources(OPrintedLabel, "OPrintedLabel")
        OPrintedLabel.Name = "OPrintedLabel"
        '
        'OPrintedCheckBox
        '
        Me.OPrintedCheckBox.DataBindings.Add(New System.Windows.Forms.Binding("CheckState", Me.ORDEM_PROD_MAN_CBBindingSource, "OPrinted", True))
        resources.ApplyResources(Me.OPrintedCheckBox, "OPrintedCheckBox")
        Me.OPrintedCheckBox.Name = "OPrintedCheckBox"
        '
        'Ordem_Prod_Man
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.ORDEM_PROD_MAN_CBBindingNavigator)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "Ordem_Prod_Man"
        CType(Me.ORDEM_PROD_MAN_CBBindingNavigator, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ORDEM_PROD_MAN_CBBindingNavigator.ResumeLayout(False)
        Me.ORDEM_PROD_MAN_CBBindingNavigator.PerformLayout()
        CType(Me.ORDEM_PROD_MAN_CBBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BrirobexDataSet, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.ABRVDOCSBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.TRANSFORM_CBDataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TRANSFORM_CBBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ARMAZENSDataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ARMAZENSBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ORDEM_PROD_MAN_LNBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PRODUTOSBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ORDEM_PROD_MAN_LNDataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BindingNavigator1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.BindingNavigator1.ResumeLayout(False)
        Me.BindingNavigator1.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        CType(Me.ArestaMMNumericUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NArestasAltNumericUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NArestasLargNumericUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuWork.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.DGWorks, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DGPrecoWorks, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.CLIENTESDataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CLIENTESBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        CType(Me.ORDEM_PROD_MAN_CBDataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuStrip2.ResumeLayout(False)
        Me.MenuStrip2.PerformLayout()
        CType(Me.ORDEM_WORK_MAN_CBBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ORDEM_WORK_MAN_LNBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
