Partial Class Clientes
    Inherits DevComponents.DotNetBar.Office2007Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim CodigoLabel As System.Windows.Forms.Label
        Dim Nome_ClienteLabel As System.Windows.Forms.Label
        Dim Nome_FirmaLabel As System.Windows.Forms.Label
        Dim MoradaLabel As System.Windows.Forms.Label
        Dim Cod_PostalLabel As System.Windows.Forms.Label
        Dim LocalidadeLabel As System.Windows.Forms.Label
        Dim CidadeLabel As System.Windows.Forms.Label
        Dim DistritoLabel As System.Windows.Forms.Label
        Dim EmailLabel As System.Windows.Forms.Label
        Dim Telefone_1Label As System.Windows.Forms.Label
        Dim Telefone_2Label As System.Windows.Forms.Label
        Dim FaxLabel As System.Windows.Forms.Label
        Dim TelemovelLabel As System.Windows.Forms.Label
        Dim NIFLabel As System.Windows.Forms.Label
        Dim ContactoLabel As System.Windows.Forms.Label
        Dim Data_CriacaoLabel As System.Windows.Forms.Label
        Dim Criado_porLabel As System.Windows.Forms.Label
        Dim PaisLabel As System.Windows.Forms.Label
        Dim MoedaLabel As System.Windows.Forms.Label
        Dim ActivoLabel As System.Windows.Forms.Label
        Dim Nome_BancoLabel As System.Windows.Forms.Label
        Dim NIBLabel As System.Windows.Forms.Label
        Dim Morada_BancoLabel As System.Windows.Forms.Label
        Dim Cod_Postal_BancoLabel As System.Windows.Forms.Label
        Dim Localidade_BancoLabel As System.Windows.Forms.Label
        Dim Distrito_BancoLabel As System.Windows.Forms.Label
        Dim CodigoLabel1 As System.Windows.Forms.Label
        Dim Nome_ClienteLabel1 As System.Windows.Forms.Label
        Dim Nome_FirmaLabel1 As System.Windows.Forms.Label
        Dim Grupo_ClientesLabel As System.Windows.Forms.Label
        Dim PagamentoLabel As System.Windows.Forms.Label
        Dim Limite_CreditoLabel As System.Windows.Forms.Label
        Dim Dias_PagamentoLabel As System.Windows.Forms.Label
        Dim Desconto_PPLabel As System.Windows.Forms.Label
        Dim Zona_ClienteLabel As System.Windows.Forms.Label
        Dim Tipo_IVALabel As System.Windows.Forms.Label
        Dim Tipo_ClienteLabel As System.Windows.Forms.Label
        Dim Serie_FacturasLabel As System.Windows.Forms.Label
        Dim NCopiasLabel As System.Windows.Forms.Label
        Dim IBANLabel As System.Windows.Forms.Label
        Dim SWIFTLabel As System.Windows.Forms.Label
        Dim Label3 As System.Windows.Forms.Label
        Dim Label4 As System.Windows.Forms.Label
        Dim WwwLabel As System.Windows.Forms.Label
        Dim Tb_PrecosLabel As System.Windows.Forms.Label
        Dim Label5 As System.Windows.Forms.Label
        Dim Label2 As System.Windows.Forms.Label
        Dim Label1 As System.Windows.Forms.Label
        Dim Desconto_2Label As System.Windows.Forms.Label
        Dim Desconto_1Label As System.Windows.Forms.Label
        Dim Tipo_RappelLabel As System.Windows.Forms.Label
        Dim Label11 As System.Windows.Forms.Label
        Dim Label12 As System.Windows.Forms.Label
        Dim Percent_RetencaoLabel As System.Windows.Forms.Label
        Dim Label6 As System.Windows.Forms.Label
        Dim CodClienteLabel As System.Windows.Forms.Label
        Dim CategoriaLabel As System.Windows.Forms.Label
        Dim SubCategoriaLabel As System.Windows.Forms.Label
        Dim DescontoLabel As System.Windows.Forms.Label
        Dim ContratoSEPALabel As System.Windows.Forms.Label
        Dim IdSEPALabel As System.Windows.Forms.Label
        Dim DataSEPALabel As System.Windows.Forms.Label
        Dim Mandato_SEPALabel As System.Windows.Forms.Label
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Clientes))
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.CLIENTESBindingNavigator = New System.Windows.Forms.BindingNavigator(Me.components)
        Me.CLIENTESBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.BrirobexDataSet = New Brirobex.BrirobexDataset()
        Me.BindingNavigatorAddNewItem = New System.Windows.Forms.ToolStripButton()
        Me.BindingNavigatorDeleteItem = New System.Windows.Forms.ToolStripButton()
        Me.CLIENTESBindingNavigatorSaveItem = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripDropDownButton1 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.GeralToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TabelaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SeleccionadosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VendedorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ZonaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CondiçõesDeVendaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.EtiquetasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CartaTiposToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripButton5 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton8 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.DesbloquearClienteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.MoedaComboBox = New System.Windows.Forms.ComboBox()
        Me.TIPO_MOEDABindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.PaisComboBox = New System.Windows.Forms.ComboBox()
        Me.PAISESBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.Criado_porTextBox = New System.Windows.Forms.TextBox()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.ActivoCheckBox = New System.Windows.Forms.CheckBox()
        Me.Data_CriacaoDateTimePicker = New System.Windows.Forms.DateTimePicker()
        Me.ContactoTextBox = New System.Windows.Forms.TextBox()
        Me.NIFTextBox = New System.Windows.Forms.TextBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.WwwTextBox = New System.Windows.Forms.TextBox()
        Me.Cod_PostalMaskedTextBox = New System.Windows.Forms.MaskedTextBox()
        Me.TelemovelTextBox = New System.Windows.Forms.TextBox()
        Me.FaxTextBox = New System.Windows.Forms.TextBox()
        Me.Telefone_2TextBox = New System.Windows.Forms.TextBox()
        Me.Telefone_1TextBox = New System.Windows.Forms.TextBox()
        Me.EmailTextBox = New System.Windows.Forms.TextBox()
        Me.DistritoTextBox = New System.Windows.Forms.TextBox()
        Me.CidadeTextBox = New System.Windows.Forms.TextBox()
        Me.LocalidadeTextBox = New System.Windows.Forms.TextBox()
        Me.MoradaTextBox = New System.Windows.Forms.TextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Codigo_ManualTextBox = New System.Windows.Forms.TextBox()
        Me.EstrangeiroRadioButton = New System.Windows.Forms.RadioButton()
        Me.NacionalRadioButton = New System.Windows.Forms.RadioButton()
        Me.Nome_FirmaTextBox = New System.Windows.Forms.TextBox()
        Me.Nome_ClienteTextBox = New System.Windows.Forms.TextBox()
        Me.CodigoTextBox = New System.Windows.Forms.TextBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.Distrito_BancoTextBox = New System.Windows.Forms.TextBox()
        Me.Localidade_BancoTextBox = New System.Windows.Forms.TextBox()
        Me.Cod_Postal_BancoMaskedTextBox = New System.Windows.Forms.MaskedTextBox()
        Me.Morada_BancoTextBox = New System.Windows.Forms.TextBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.SWIFTTextBox = New System.Windows.Forms.TextBox()
        Me.IBANTextBox = New System.Windows.Forms.TextBox()
        Me.NIBMaskedTextBox = New System.Windows.Forms.MaskedTextBox()
        Me.Nome_BancoTextBox = New System.Windows.Forms.TextBox()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.Codigo_ManualMaskedTextBox1 = New System.Windows.Forms.MaskedTextBox()
        Me.Nome_FirmaTextBox1 = New System.Windows.Forms.TextBox()
        Me.Nome_ClienteTextBox1 = New System.Windows.Forms.TextBox()
        Me.CodigoTextBox1 = New System.Windows.Forms.TextBox()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.ChkPagAtrasoBloqueiaDocs = New System.Windows.Forms.CheckBox()
        Me.RIsencaoComboBox = New System.Windows.Forms.ComboBox()
        Me.ISENCOES_IVABindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.Tipo_IVAComboBox = New System.Windows.Forms.ComboBox()
        Me.TIPOS_IVABindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.Tipo_ClienteComboBox = New System.Windows.Forms.ComboBox()
        Me.TIPOS_CLIENTEBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.NCopiasTextBox = New System.Windows.Forms.TextBox()
        Me.Serie_FacturasTextBox = New System.Windows.Forms.TextBox()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.Percent_RetencaoTextBox = New System.Windows.Forms.TextBox()
        Me.PagamentoComboBox = New System.Windows.Forms.ComboBox()
        Me.COND_PAGAMENTOBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.Grupo_ClientesComboBox = New System.Windows.Forms.ComboBox()
        Me.GRUPOS_CLIENTESBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.Tb_PrecosComboBox = New System.Windows.Forms.ComboBox()
        Me.TBPRECOS_CBBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.Desconto_PPTextBox = New System.Windows.Forms.TextBox()
        Me.Dias_PagamentoTextBox = New System.Windows.Forms.TextBox()
        Me.Limite_CreditoTextBox = New System.Windows.Forms.TextBox()
        Me.Zona_ClienteComboBox = New System.Windows.Forms.ComboBox()
        Me.ZONASBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.DataGridViewX1 = New DevComponents.DotNetBar.Controls.DataGridViewX()
        Me.IDDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CodClienteDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CategoriaDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SubCategoriaDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DescontoDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Descontos_SubCategoriaBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.IDTextBox = New System.Windows.Forms.TextBox()
        Me.DescontoTextBox = New System.Windows.Forms.TextBox()
        Me.CodClienteTextBox = New System.Windows.Forms.TextBox()
        Me.SubCategoriaComboBox = New System.Windows.Forms.ComboBox()
        Me.CategoriaComboBox = New System.Windows.Forms.ComboBox()
        Me.CATEGORIASBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.Desconto_1TextBox = New System.Windows.Forms.TextBox()
        Me.Desconto_2TextBox = New System.Windows.Forms.TextBox()
        Me.Desconto_3TextBox = New System.Windows.Forms.TextBox()
        Me.TIPO_RAPPELDataGridView = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn15 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn16 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn17 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn18 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TIPO_RAPPELBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Tipo_RappelTextBox = New System.Windows.Forms.TextBox()
        Me.ObservacoesTextBox = New System.Windows.Forms.TextBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.SuperGridControl1 = New DevComponents.DotNetBar.SuperGrid.SuperGridControl()
        Me.SuperTabControl1 = New DevComponents.DotNetBar.SuperTabControl()
        Me.SuperTabControlPanel1 = New DevComponents.DotNetBar.SuperTabControlPanel()
        Me.SuperTabItem1 = New DevComponents.DotNetBar.SuperTabItem()
        Me.SuperTabControlPanel3 = New DevComponents.DotNetBar.SuperTabControlPanel()
        Me.SuperTabItem3 = New DevComponents.DotNetBar.SuperTabItem()
        Me.SuperTabControlPanel5 = New DevComponents.DotNetBar.SuperTabControlPanel()
        Me.GroupPanel1 = New DevComponents.DotNetBar.Controls.GroupPanel()
        Me.SuperTabItem5 = New DevComponents.DotNetBar.SuperTabItem()
        Me.SuperTabControlPanel4 = New DevComponents.DotNetBar.SuperTabControlPanel()
        Me.GroupPanel3 = New DevComponents.DotNetBar.Controls.GroupPanel()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButton3 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton4 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton6 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton7 = New System.Windows.Forms.ToolStripButton()
        Me.GroupPanel2 = New DevComponents.DotNetBar.Controls.GroupPanel()
        Me.SuperTabItem4 = New DevComponents.DotNetBar.SuperTabItem()
        Me.SuperTabControlPanel2 = New DevComponents.DotNetBar.SuperTabControlPanel()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.Mandato_SEPATextBox = New System.Windows.Forms.TextBox()
        Me.DataSEPADateTimePicker = New System.Windows.Forms.DateTimePicker()
        Me.IdSEPATextBox = New System.Windows.Forms.TextBox()
        Me.ContratoSEPACheckBox = New System.Windows.Forms.CheckBox()
        Me.SuperTabItem2 = New DevComponents.DotNetBar.SuperTabItem()
        Me.TIPOS_DESCONTOSBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.CLIENTESTableAdapter = New Brirobex.BrirobexDatasetTableAdapters.CLIENTESTableAdapter()
        Me.PAISESTableAdapter = New Brirobex.BrirobexDatasetTableAdapters.PAISESTableAdapter()
        Me.TIPO_MOEDATableAdapter = New Brirobex.BrirobexDatasetTableAdapters.TIPO_MOEDATableAdapter()
        Me.COND_PAGAMENTOTableAdapter = New Brirobex.BrirobexDatasetTableAdapters.COND_PAGAMENTOTableAdapter()
        Me.TIPOS_DESCONTOSTableAdapter = New Brirobex.BrirobexDatasetTableAdapters.TIPOS_DESCONTOSTableAdapter()
        Me.ZONASTableAdapter = New Brirobex.BrirobexDatasetTableAdapters.ZONASTableAdapter()
        Me.TIPO_RAPPELTableAdapter = New Brirobex.BrirobexDatasetTableAdapters.TIPO_RAPPELTableAdapter()
        Me.GRUPOS_CLIENTESTableAdapter = New Brirobex.BrirobexDatasetTableAdapters.GRUPOS_CLIENTESTableAdapter()
        Me.TIPOS_IVATableAdapter = New Brirobex.BrirobexDatasetTableAdapters.TIPOS_IVATableAdapter()
        Me.TIPOS_CLIENTETableAdapter = New Brirobex.BrirobexDatasetTableAdapters.TIPOS_CLIENTETableAdapter()
        Me.TableAdapterManager = New Brirobex.BrirobexDatasetTableAdapters.TableAdapterManager()
        Me.TBPRECOS_CBTableAdapter = New Brirobex.BrirobexDatasetTableAdapters.TBPRECOS_CBTableAdapter()
        Me.ISENCOES_IVATableAdapter = New Brirobex.BrirobexDatasetTableAdapters.ISENCOES_IVATableAdapter()
        Me.Descontos_SubCategoriaTableAdapter = New Brirobex.BrirobexDatasetTableAdapters.Descontos_SubCategoriaTableAdapter()
        Me.CATEGORIASTableAdapter = New Brirobex.BrirobexDatasetTableAdapters.CATEGORIASTableAdapter()
        CodigoLabel = New System.Windows.Forms.Label()
        Nome_ClienteLabel = New System.Windows.Forms.Label()
        Nome_FirmaLabel = New System.Windows.Forms.Label()
        MoradaLabel = New System.Windows.Forms.Label()
        Cod_PostalLabel = New System.Windows.Forms.Label()
        LocalidadeLabel = New System.Windows.Forms.Label()
        CidadeLabel = New System.Windows.Forms.Label()
        DistritoLabel = New System.Windows.Forms.Label()
        EmailLabel = New System.Windows.Forms.Label()
        Telefone_1Label = New System.Windows.Forms.Label()
        Telefone_2Label = New System.Windows.Forms.Label()
        FaxLabel = New System.Windows.Forms.Label()
        TelemovelLabel = New System.Windows.Forms.Label()
        NIFLabel = New System.Windows.Forms.Label()
        ContactoLabel = New System.Windows.Forms.Label()
        Data_CriacaoLabel = New System.Windows.Forms.Label()
        Criado_porLabel = New System.Windows.Forms.Label()
        PaisLabel = New System.Windows.Forms.Label()
        MoedaLabel = New System.Windows.Forms.Label()
        ActivoLabel = New System.Windows.Forms.Label()
        Nome_BancoLabel = New System.Windows.Forms.Label()
        NIBLabel = New System.Windows.Forms.Label()
        Morada_BancoLabel = New System.Windows.Forms.Label()
        Cod_Postal_BancoLabel = New System.Windows.Forms.Label()
        Localidade_BancoLabel = New System.Windows.Forms.Label()
        Distrito_BancoLabel = New System.Windows.Forms.Label()
        CodigoLabel1 = New System.Windows.Forms.Label()
        Nome_ClienteLabel1 = New System.Windows.Forms.Label()
        Nome_FirmaLabel1 = New System.Windows.Forms.Label()
        Grupo_ClientesLabel = New System.Windows.Forms.Label()
        PagamentoLabel = New System.Windows.Forms.Label()
        Limite_CreditoLabel = New System.Windows.Forms.Label()
        Dias_PagamentoLabel = New System.Windows.Forms.Label()
        Desconto_PPLabel = New System.Windows.Forms.Label()
        Zona_ClienteLabel = New System.Windows.Forms.Label()
        Tipo_IVALabel = New System.Windows.Forms.Label()
        Tipo_ClienteLabel = New System.Windows.Forms.Label()
        Serie_FacturasLabel = New System.Windows.Forms.Label()
        NCopiasLabel = New System.Windows.Forms.Label()
        IBANLabel = New System.Windows.Forms.Label()
        SWIFTLabel = New System.Windows.Forms.Label()
        Label3 = New System.Windows.Forms.Label()
        Label4 = New System.Windows.Forms.Label()
        WwwLabel = New System.Windows.Forms.Label()
        Tb_PrecosLabel = New System.Windows.Forms.Label()
        Label5 = New System.Windows.Forms.Label()
        Label2 = New System.Windows.Forms.Label()
        Label1 = New System.Windows.Forms.Label()
        Desconto_2Label = New System.Windows.Forms.Label()
        Desconto_1Label = New System.Windows.Forms.Label()
        Tipo_RappelLabel = New System.Windows.Forms.Label()
        Label11 = New System.Windows.Forms.Label()
        Label12 = New System.Windows.Forms.Label()
        Percent_RetencaoLabel = New System.Windows.Forms.Label()
        Label6 = New System.Windows.Forms.Label()
        CodClienteLabel = New System.Windows.Forms.Label()
        CategoriaLabel = New System.Windows.Forms.Label()
        SubCategoriaLabel = New System.Windows.Forms.Label()
        DescontoLabel = New System.Windows.Forms.Label()
        ContratoSEPALabel = New System.Windows.Forms.Label()
        IdSEPALabel = New System.Windows.Forms.Label()
        DataSEPALabel = New System.Windows.Forms.Label()
        Mandato_SEPALabel = New System.Windows.Forms.Label()
        CType(Me.CLIENTESBindingNavigator, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.CLIENTESBindingNavigator.SuspendLayout()
        CType(Me.CLIENTESBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BrirobexDataSet, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.TIPO_MOEDABindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PAISESBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        CType(Me.ISENCOES_IVABindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TIPOS_IVABindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TIPOS_CLIENTEBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox6.SuspendLayout()
        CType(Me.COND_PAGAMENTOBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GRUPOS_CLIENTESBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TBPRECOS_CBBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ZONASBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridViewX1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Descontos_SubCategoriaBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CATEGORIASBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TIPO_RAPPELDataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TIPO_RAPPELBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.SuperTabControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuperTabControl1.SuspendLayout()
        Me.SuperTabControlPanel1.SuspendLayout()
        Me.SuperTabControlPanel3.SuspendLayout()
        Me.SuperTabControlPanel5.SuspendLayout()
        Me.GroupPanel1.SuspendLayout()
        Me.SuperTabControlPanel4.SuspendLayout()
        Me.GroupPanel3.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.GroupPanel2.SuspendLayout()
        Me.SuperTabControlPanel2.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        CType(Me.TIPOS_DESCONTOSBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'CodigoLabel
        '
        resources.ApplyResources(CodigoLabel, "CodigoLabel")
        CodigoLabel.Name = "CodigoLabel"
        '
        'Nome_ClienteLabel
        '
        resources.ApplyResources(Nome_ClienteLabel, "Nome_ClienteLabel")
        Nome_ClienteLabel.Name = "Nome_ClienteLabel"
        '
        'Nome_FirmaLabel
        '
        resources.ApplyResources(Nome_FirmaLabel, "Nome_FirmaLabel")
        Nome_FirmaLabel.Name = "Nome_FirmaLabel"
        '
        'MoradaLabel
        '
        resources.ApplyResources(MoradaLabel, "MoradaLabel")
        MoradaLabel.Name = "MoradaLabel"
        '
        'Cod_PostalLabel
        '
        resources.ApplyResources(Cod_PostalLabel, "Cod_PostalLabel")
        Cod_PostalLabel.Name = "Cod_PostalLabel"
        '
        'LocalidadeLabel
        '
        resources.ApplyResources(LocalidadeLabel, "LocalidadeLabel")
        LocalidadeLabel.Name = "LocalidadeLabel"
        '
        'CidadeLabel
        '
        resources.ApplyResources(CidadeLabel, "CidadeLabel")
        CidadeLabel.Name = "CidadeLabel"
        '
        'DistritoLabel
        '
        resources.ApplyResources(DistritoLabel, "DistritoLabel")
        DistritoLabel.Name = "DistritoLabel"
        '
        'EmailLabel
        '
        resources.ApplyResources(EmailLabel, "EmailLabel")
        EmailLabel.Name = "EmailLabel"
        '
        'Telefone_1Label
        '
        resources.ApplyResources(Telefone_1Label, "Telefone_1Label")
        Telefone_1Label.Name = "Telefone_1Label"
        '
        'Telefone_2Label
        '
        resources.ApplyResources(Telefone_2Label, "Telefone_2Label")
        Telefone_2Label.Name = "Telefone_2Label"
        '
        'FaxLabel
        '
        resources.ApplyResources(FaxLabel, "FaxLabel")
        FaxLabel.Name = "FaxLabel"
        '
        'TelemovelLabel
        '
        resources.ApplyResources(TelemovelLabel, "TelemovelLabel")
        TelemovelLabel.Name = "TelemovelLabel"
        '
        'NIFLabel
        '
        resources.ApplyResources(NIFLabel, "NIFLabel")
        NIFLabel.Name = "NIFLabel"
        '
        'ContactoLabel
        '
        resources.ApplyResources(ContactoLabel, "ContactoLabel")
        ContactoLabel.Name = "ContactoLabel"
        '
        'Data_CriacaoLabel
        '
        resources.ApplyResources(Data_CriacaoLabel, "Data_CriacaoLabel")
        Data_CriacaoLabel.Name = "Data_CriacaoLabel"
        '
        'Criado_porLabel
        '
        resources.ApplyResources(Criado_porLabel, "Criado_porLabel")
        Criado_porLabel.Name = "Criado_porLabel"
        '
        'PaisLabel
        '
        resources.ApplyResources(PaisLabel, "PaisLabel")
        PaisLabel.Name = "PaisLabel"
        '
        'MoedaLabel
        '
        resources.ApplyResources(MoedaLabel, "MoedaLabel")
        MoedaLabel.Name = "MoedaLabel"
        '
        'ActivoLabel
        '
        resources.ApplyResources(ActivoLabel, "ActivoLabel")
        ActivoLabel.Name = "ActivoLabel"
        '
        'Nome_BancoLabel
        '
        resources.ApplyResources(Nome_BancoLabel, "Nome_BancoLabel")
        Nome_BancoLabel.Name = "Nome_BancoLabel"
        '
        'NIBLabel
        '
        resources.ApplyResources(NIBLabel, "NIBLabel")
        NIBLabel.Name = "NIBLabel"
        '
        'Morada_BancoLabel
        '
        resources.ApplyResources(Morada_BancoLabel, "Morada_BancoLabel")
        Morada_BancoLabel.Name = "Morada_BancoLabel"
        '
        'Cod_Postal_BancoLabel
        '
        resources.ApplyResources(Cod_Postal_BancoLabel, "Cod_Postal_BancoLabel")
        Cod_Postal_BancoLabel.Name = "Cod_Postal_BancoLabel"
        '
        'Localidade_BancoLabel
        '
        resources.ApplyResources(Localidade_BancoLabel, "Localidade_BancoLabel")
        Localidade_BancoLabel.Name = "Localidade_BancoLabel"
        '
        'Distrito_BancoLabel
        '
        resources.ApplyResources(Distrito_BancoLabel, "Distrito_BancoLabel")
        Distrito_BancoLabel.Name = "Distrito_BancoLabel"
        '
        'CodigoLabel1
        '
        resources.ApplyResources(CodigoLabel1, "CodigoLabel1")
        CodigoLabel1.Name = "CodigoLabel1"
        '
        'Nome_ClienteLabel1
        '
        resources.ApplyResources(Nome_ClienteLabel1, "Nome_ClienteLabel1")
        Nome_ClienteLabel1.Name = "Nome_ClienteLabel1"
        '
        'Nome_FirmaLabel1
        '
        resources.ApplyResources(Nome_FirmaLabel1, "Nome_FirmaLabel1")
        Nome_FirmaLabel1.Name = "Nome_FirmaLabel1"
        '
        'Grupo_ClientesLabel
        '
        resources.ApplyResources(Grupo_ClientesLabel, "Grupo_ClientesLabel")
        Grupo_ClientesLabel.Name = "Grupo_ClientesLabel"
        '
        'PagamentoLabel
        '
        resources.ApplyResources(PagamentoLabel, "PagamentoLabel")
        PagamentoLabel.Name = "PagamentoLabel"
        '
        'Limite_CreditoLabel
        '
        resources.ApplyResources(Limite_CreditoLabel, "Limite_CreditoLabel")
        Limite_CreditoLabel.Name = "Limite_CreditoLabel"
        '
        'Dias_PagamentoLabel
        '
        resources.ApplyResources(Dias_PagamentoLabel, "Dias_PagamentoLabel")
        Dias_PagamentoLabel.Name = "Dias_PagamentoLabel"
        '
        'Desconto_PPLabel
        '
        resources.ApplyResources(Desconto_PPLabel, "Desconto_PPLabel")
        Desconto_PPLabel.Name = "Desconto_PPLabel"
        '
        'Zona_ClienteLabel
        '
        resources.ApplyResources(Zona_ClienteLabel, "Zona_ClienteLabel")
        Zona_ClienteLabel.Name = "Zona_ClienteLabel"
        '
        'Tipo_IVALabel
        '
        resources.ApplyResources(Tipo_IVALabel, "Tipo_IVALabel")
        Tipo_IVALabel.Name = "Tipo_IVALabel"
        '
        'Tipo_ClienteLabel
        '
        resources.ApplyResources(Tipo_ClienteLabel, "Tipo_ClienteLabel")
        Tipo_ClienteLabel.Name = "Tipo_ClienteLabel"
        '
        'Serie_FacturasLabel
        '
        resources.ApplyResources(Serie_FacturasLabel, "Serie_FacturasLabel")
        Serie_FacturasLabel.Name = "Serie_FacturasLabel"
        '
        'NCopiasLabel
        '
        resources.ApplyResources(NCopiasLabel, "NCopiasLabel")
        NCopiasLabel.Name = "NCopiasLabel"
        '
        'IBANLabel
        '
        resources.ApplyResources(IBANLabel, "IBANLabel")
        IBANLabel.Name = "IBANLabel"
        '
        'SWIFTLabel
        '
        resources.ApplyResources(SWIFTLabel, "SWIFTLabel")
        SWIFTLabel.Name = "SWIFTLabel"
        '
        'Label3
        '
        resources.ApplyResources(Label3, "Label3")
        Label3.Name = "Label3"
        '
        'Label4
        '
        resources.ApplyResources(Label4, "Label4")
        Label4.Name = "Label4"
        '
        'WwwLabel
        '
        resources.ApplyResources(WwwLabel, "WwwLabel")
        WwwLabel.Name = "WwwLabel"
        '
        'Tb_PrecosLabel
        '
        resources.ApplyResources(Tb_PrecosLabel, "Tb_PrecosLabel")
        Tb_PrecosLabel.Name = "Tb_PrecosLabel"
        '
        'Label5
        '
        resources.ApplyResources(Label5, "Label5")
        Label5.Name = "Label5"
        '
        'Label2
        '
        resources.ApplyResources(Label2, "Label2")
        Label2.Name = "Label2"
        '
        'Label1
        '
        resources.ApplyResources(Label1, "Label1")
        Label1.Name = "Label1"
        '
        'Desconto_2Label
        '
        resources.ApplyResources(Desconto_2Label, "Desconto_2Label")
        Desconto_2Label.Name = "Desconto_2Label"
        '
        'Desconto_1Label
        '
        resources.ApplyResources(Desconto_1Label, "Desconto_1Label")
        Desconto_1Label.Name = "Desconto_1Label"
        '
        'Tipo_RappelLabel
        '
        resources.ApplyResources(Tipo_RappelLabel, "Tipo_RappelLabel")
        Tipo_RappelLabel.BackColor = System.Drawing.Color.Transparent
        Tipo_RappelLabel.Name = "Tipo_RappelLabel"
        '
        'Label11
        '
        resources.ApplyResources(Label11, "Label11")
        Label11.Name = "Label11"
        '
        'Label12
        '
        resources.ApplyResources(Label12, "Label12")
        Label12.Name = "Label12"
        '
        'Percent_RetencaoLabel
        '
        resources.ApplyResources(Percent_RetencaoLabel, "Percent_RetencaoLabel")
        Percent_RetencaoLabel.Name = "Percent_RetencaoLabel"
        '
        'Label6
        '
        resources.ApplyResources(Label6, "Label6")
        Label6.Name = "Label6"
        '
        'CodClienteLabel
        '
        resources.ApplyResources(CodClienteLabel, "CodClienteLabel")
        CodClienteLabel.Name = "CodClienteLabel"
        '
        'CategoriaLabel
        '
        resources.ApplyResources(CategoriaLabel, "CategoriaLabel")
        CategoriaLabel.Name = "CategoriaLabel"
        '
        'SubCategoriaLabel
        '
        resources.ApplyResources(SubCategoriaLabel, "SubCategoriaLabel")
        SubCategoriaLabel.Name = "SubCategoriaLabel"
        '
        'DescontoLabel
        '
        resources.ApplyResources(DescontoLabel, "DescontoLabel")
        DescontoLabel.Name = "DescontoLabel"
        '
        'ContratoSEPALabel
        '
        resources.ApplyResources(ContratoSEPALabel, "ContratoSEPALabel")
        ContratoSEPALabel.Name = "ContratoSEPALabel"
        '
        'IdSEPALabel
        '
        resources.ApplyResources(IdSEPALabel, "IdSEPALabel")
        IdSEPALabel.Name = "IdSEPALabel"
        '
        'DataSEPALabel
        '
        resources.ApplyResources(DataSEPALabel, "DataSEPALabel")
        DataSEPALabel.Name = "DataSEPALabel"
        '
        'Mandato_SEPALabel
        '
        resources.ApplyResources(Mandato_SEPALabel, "Mandato_SEPALabel")
        Mandato_SEPALabel.Name = "Mandato_SEPALabel"
        '
        'CLIENTESBindingNavigator
        '
        Me.CLIENTESBindingNavigator.AddNewItem = Nothing
        resources.ApplyResources(Me.CLIENTESBindingNavigator, "CLIENTESBindingNavigator")
        Me.CLIENTESBindingNavigator.BindingSource = Me.CLIENTESBindingSource
        Me.CLIENTESBindingNavigator.CountItem = Nothing
        Me.CLIENTESBindingNavigator.DeleteItem = Nothing
        Me.CLIENTESBindingNavigator.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.CLIENTESBindingNavigator.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.CLIENTESBindingNavigator.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BindingNavigatorAddNewItem, Me.BindingNavigatorDeleteItem, Me.CLIENTESBindingNavigatorSaveItem, Me.ToolStripDropDownButton1, Me.ToolStripButton5, Me.ToolStripButton8, Me.ToolStripSeparator1, Me.ToolStripButton1, Me.ToolStripSeparator2, Me.ToolStripButton2})
        Me.CLIENTESBindingNavigator.MoveFirstItem = Nothing
        Me.CLIENTESBindingNavigator.MoveLastItem = Nothing
        Me.CLIENTESBindingNavigator.MoveNextItem = Nothing
        Me.CLIENTESBindingNavigator.MovePreviousItem = Nothing
        Me.CLIENTESBindingNavigator.Name = "CLIENTESBindingNavigator"
        Me.CLIENTESBindingNavigator.PositionItem = Nothing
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
        'BindingNavigatorAddNewItem
        '
        Me.BindingNavigatorAddNewItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BindingNavigatorAddNewItem.Image = My.Resources.Resources.add
        Me.BindingNavigatorAddNewItem.Name = "BindingNavigatorAddNewItem"
        resources.ApplyResources(Me.BindingNavigatorAddNewItem, "BindingNavigatorAddNewItem")
        '
        'BindingNavigatorDeleteItem
        '
        Me.BindingNavigatorDeleteItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BindingNavigatorDeleteItem.Image = My.Resources.Resources.delete
        resources.ApplyResources(Me.BindingNavigatorDeleteItem, "BindingNavigatorDeleteItem")
        Me.BindingNavigatorDeleteItem.Name = "BindingNavigatorDeleteItem"
        '
        'CLIENTESBindingNavigatorSaveItem
        '
        Me.CLIENTESBindingNavigatorSaveItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.CLIENTESBindingNavigatorSaveItem, "CLIENTESBindingNavigatorSaveItem")
        Me.CLIENTESBindingNavigatorSaveItem.Image = My.Resources.Resources.save
        Me.CLIENTESBindingNavigatorSaveItem.Name = "CLIENTESBindingNavigatorSaveItem"
        '
        'ToolStripDropDownButton1
        '
        Me.ToolStripDropDownButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripDropDownButton1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.GeralToolStripMenuItem, Me.TabelaToolStripMenuItem, Me.SeleccionadosToolStripMenuItem, Me.VendedorToolStripMenuItem, Me.ZonaToolStripMenuItem, Me.CondiçõesDeVendaToolStripMenuItem, Me.ToolStripMenuItem2, Me.EtiquetasToolStripMenuItem, Me.CartaTiposToolStripMenuItem})
        Me.ToolStripDropDownButton1.Image = My.Resources.Resources.printer1
        resources.ApplyResources(Me.ToolStripDropDownButton1, "ToolStripDropDownButton1")
        Me.ToolStripDropDownButton1.Name = "ToolStripDropDownButton1"
        '
        'GeralToolStripMenuItem
        '
        Me.GeralToolStripMenuItem.Name = "GeralToolStripMenuItem"
        resources.ApplyResources(Me.GeralToolStripMenuItem, "GeralToolStripMenuItem")
        '
        'TabelaToolStripMenuItem
        '
        Me.TabelaToolStripMenuItem.Name = "TabelaToolStripMenuItem"
        resources.ApplyResources(Me.TabelaToolStripMenuItem, "TabelaToolStripMenuItem")
        '
        'SeleccionadosToolStripMenuItem
        '
        Me.SeleccionadosToolStripMenuItem.Name = "SeleccionadosToolStripMenuItem"
        resources.ApplyResources(Me.SeleccionadosToolStripMenuItem, "SeleccionadosToolStripMenuItem")
        '
        'VendedorToolStripMenuItem
        '
        Me.VendedorToolStripMenuItem.Name = "VendedorToolStripMenuItem"
        resources.ApplyResources(Me.VendedorToolStripMenuItem, "VendedorToolStripMenuItem")
        '
        'ZonaToolStripMenuItem
        '
        Me.ZonaToolStripMenuItem.Name = "ZonaToolStripMenuItem"
        resources.ApplyResources(Me.ZonaToolStripMenuItem, "ZonaToolStripMenuItem")
        '
        'CondiçõesDeVendaToolStripMenuItem
        '
        Me.CondiçõesDeVendaToolStripMenuItem.Name = "CondiçõesDeVendaToolStripMenuItem"
        resources.ApplyResources(Me.CondiçõesDeVendaToolStripMenuItem, "CondiçõesDeVendaToolStripMenuItem")
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        resources.ApplyResources(Me.ToolStripMenuItem2, "ToolStripMenuItem2")
        '
        'EtiquetasToolStripMenuItem
        '
        Me.EtiquetasToolStripMenuItem.Name = "EtiquetasToolStripMenuItem"
        resources.ApplyResources(Me.EtiquetasToolStripMenuItem, "EtiquetasToolStripMenuItem")
        '
        'CartaTiposToolStripMenuItem
        '
        Me.CartaTiposToolStripMenuItem.Name = "CartaTiposToolStripMenuItem"
        resources.ApplyResources(Me.CartaTiposToolStripMenuItem, "CartaTiposToolStripMenuItem")
        '
        'ToolStripButton5
        '
        Me.ToolStripButton5.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton5.Image = My.Resources.Resources.internet
        resources.ApplyResources(Me.ToolStripButton5, "ToolStripButton5")
        Me.ToolStripButton5.Name = "ToolStripButton5"
        '
        'ToolStripButton8
        '
        Me.ToolStripButton8.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.ToolStripButton8, "ToolStripButton8")
        Me.ToolStripButton8.Image = My.Resources.Resources.agt_family3
        Me.ToolStripButton8.Name = "ToolStripButton8"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        resources.ApplyResources(Me.ToolStripSeparator1, "ToolStripSeparator1")
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton1.Image = My.Resources.Resources.reload
        resources.ApplyResources(Me.ToolStripButton1, "ToolStripButton1")
        Me.ToolStripButton1.Name = "ToolStripButton1"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        resources.ApplyResources(Me.ToolStripSeparator2, "ToolStripSeparator2")
        '
        'ToolStripButton2
        '
        Me.ToolStripButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.ToolStripButton2, "ToolStripButton2")
        Me.ToolStripButton2.Image = My.Resources.Resources.cancel
        Me.ToolStripButton2.Name = "ToolStripButton2"
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DesbloquearClienteToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        resources.ApplyResources(Me.ContextMenuStrip1, "ContextMenuStrip1")
        '
        'DesbloquearClienteToolStripMenuItem
        '
        Me.DesbloquearClienteToolStripMenuItem.Name = "DesbloquearClienteToolStripMenuItem"
        resources.ApplyResources(Me.DesbloquearClienteToolStripMenuItem, "DesbloquearClienteToolStripMenuItem")
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox3.Controls.Add(Me.CheckBox1)
        Me.GroupBox3.Controls.Add(Me.MoedaComboBox)
        Me.GroupBox3.Controls.Add(Me.PaisComboBox)
        Me.GroupBox3.Controls.Add(Me.Criado_porTextBox)
        Me.GroupBox3.Controls.Add(Me.TextBox1)
        Me.GroupBox3.Controls.Add(ActivoLabel)
        Me.GroupBox3.Controls.Add(Me.ActivoCheckBox)
        Me.GroupBox3.Controls.Add(MoedaLabel)
        Me.GroupBox3.Controls.Add(PaisLabel)
        Me.GroupBox3.Controls.Add(Criado_porLabel)
        Me.GroupBox3.Controls.Add(Data_CriacaoLabel)
        Me.GroupBox3.Controls.Add(Me.Data_CriacaoDateTimePicker)
        Me.GroupBox3.Controls.Add(ContactoLabel)
        Me.GroupBox3.Controls.Add(Me.ContactoTextBox)
        Me.GroupBox3.Controls.Add(NIFLabel)
        Me.GroupBox3.Controls.Add(Me.NIFTextBox)
        resources.ApplyResources(Me.GroupBox3, "GroupBox3")
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.TabStop = False
        '
        'CheckBox1
        '
        Me.CheckBox1.DataBindings.Add(New System.Windows.Forms.Binding("CheckState", Me.CLIENTESBindingSource, "Email_Cobr_Diario", True))
        resources.ApplyResources(Me.CheckBox1, "CheckBox1")
        Me.CheckBox1.Name = "CheckBox1"
        '
        'MoedaComboBox
        '
        Me.MoedaComboBox.DataBindings.Add(New System.Windows.Forms.Binding("SelectedValue", Me.CLIENTESBindingSource, "Moeda", True))
        Me.MoedaComboBox.DataSource = Me.TIPO_MOEDABindingSource
        Me.MoedaComboBox.DisplayMember = "Descricao"
        Me.MoedaComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.MoedaComboBox.FormattingEnabled = True
        resources.ApplyResources(Me.MoedaComboBox, "MoedaComboBox")
        Me.MoedaComboBox.Name = "MoedaComboBox"
        Me.MoedaComboBox.ValueMember = "Codigo"
        '
        'TIPO_MOEDABindingSource
        '
        Me.TIPO_MOEDABindingSource.DataMember = "TIPO_MOEDA"
        Me.TIPO_MOEDABindingSource.DataSource = Me.BrirobexDataSet
        '
        'PaisComboBox
        '
        Me.PaisComboBox.DataBindings.Add(New System.Windows.Forms.Binding("SelectedValue", Me.CLIENTESBindingSource, "Pais", True))
        Me.PaisComboBox.DataSource = Me.PAISESBindingSource
        Me.PaisComboBox.DisplayMember = "Nome"
        Me.PaisComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.PaisComboBox.FormattingEnabled = True
        resources.ApplyResources(Me.PaisComboBox, "PaisComboBox")
        Me.PaisComboBox.Name = "PaisComboBox"
        Me.PaisComboBox.ValueMember = "Nome"
        '
        'PAISESBindingSource
        '
        Me.PAISESBindingSource.DataMember = "PAISES"
        Me.PAISESBindingSource.DataSource = Me.BrirobexDataSet
        '
        'Criado_porTextBox
        '
        Me.Criado_porTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.CLIENTESBindingSource, "Criado_por", True))
        resources.ApplyResources(Me.Criado_porTextBox, "Criado_porTextBox")
        Me.Criado_porTextBox.Name = "Criado_porTextBox"
        Me.Criado_porTextBox.ReadOnly = True
        '
        'TextBox1
        '
        resources.ApplyResources(Me.TextBox1, "TextBox1")
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.ReadOnly = True
        '
        'ActivoCheckBox
        '
        Me.ActivoCheckBox.DataBindings.Add(New System.Windows.Forms.Binding("CheckState", Me.CLIENTESBindingSource, "Activo", True))
        resources.ApplyResources(Me.ActivoCheckBox, "ActivoCheckBox")
        Me.ActivoCheckBox.Name = "ActivoCheckBox"
        '
        'Data_CriacaoDateTimePicker
        '
        Me.Data_CriacaoDateTimePicker.DataBindings.Add(New System.Windows.Forms.Binding("Value", Me.CLIENTESBindingSource, "Data_Criacao", True))
        resources.ApplyResources(Me.Data_CriacaoDateTimePicker, "Data_CriacaoDateTimePicker")
        Me.Data_CriacaoDateTimePicker.Name = "Data_CriacaoDateTimePicker"
        '
        'ContactoTextBox
        '
        Me.ContactoTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.CLIENTESBindingSource, "Contacto", True))
        resources.ApplyResources(Me.ContactoTextBox, "ContactoTextBox")
        Me.ContactoTextBox.Name = "ContactoTextBox"
        '
        'NIFTextBox
        '
        Me.NIFTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.CLIENTESBindingSource, "NIF", True))
        resources.ApplyResources(Me.NIFTextBox, "NIFTextBox")
        Me.NIFTextBox.Name = "NIFTextBox"
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox2.Controls.Add(WwwLabel)
        Me.GroupBox2.Controls.Add(Me.WwwTextBox)
        Me.GroupBox2.Controls.Add(Me.Cod_PostalMaskedTextBox)
        Me.GroupBox2.Controls.Add(TelemovelLabel)
        Me.GroupBox2.Controls.Add(Me.TelemovelTextBox)
        Me.GroupBox2.Controls.Add(FaxLabel)
        Me.GroupBox2.Controls.Add(Me.FaxTextBox)
        Me.GroupBox2.Controls.Add(Telefone_2Label)
        Me.GroupBox2.Controls.Add(Me.Telefone_2TextBox)
        Me.GroupBox2.Controls.Add(Telefone_1Label)
        Me.GroupBox2.Controls.Add(Me.Telefone_1TextBox)
        Me.GroupBox2.Controls.Add(EmailLabel)
        Me.GroupBox2.Controls.Add(Me.EmailTextBox)
        Me.GroupBox2.Controls.Add(DistritoLabel)
        Me.GroupBox2.Controls.Add(Me.DistritoTextBox)
        Me.GroupBox2.Controls.Add(CidadeLabel)
        Me.GroupBox2.Controls.Add(Me.CidadeTextBox)
        Me.GroupBox2.Controls.Add(LocalidadeLabel)
        Me.GroupBox2.Controls.Add(Me.LocalidadeTextBox)
        Me.GroupBox2.Controls.Add(Cod_PostalLabel)
        Me.GroupBox2.Controls.Add(MoradaLabel)
        Me.GroupBox2.Controls.Add(Me.MoradaTextBox)
        resources.ApplyResources(Me.GroupBox2, "GroupBox2")
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.TabStop = False
        '
        'WwwTextBox
        '
        Me.WwwTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.CLIENTESBindingSource, "www", True))
        resources.ApplyResources(Me.WwwTextBox, "WwwTextBox")
        Me.WwwTextBox.Name = "WwwTextBox"
        '
        'Cod_PostalMaskedTextBox
        '
        Me.Cod_PostalMaskedTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.CLIENTESBindingSource, "Cod_Postal", True))
        resources.ApplyResources(Me.Cod_PostalMaskedTextBox, "Cod_PostalMaskedTextBox")
        Me.Cod_PostalMaskedTextBox.Name = "Cod_PostalMaskedTextBox"
        '
        'TelemovelTextBox
        '
        Me.TelemovelTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.CLIENTESBindingSource, "Telemovel", True))
        resources.ApplyResources(Me.TelemovelTextBox, "TelemovelTextBox")
        Me.TelemovelTextBox.Name = "TelemovelTextBox"
        '
        'FaxTextBox
        '
        Me.FaxTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.CLIENTESBindingSource, "Fax", True))
        resources.ApplyResources(Me.FaxTextBox, "FaxTextBox")
        Me.FaxTextBox.Name = "FaxTextBox"
        '
        'Telefone_2TextBox
        '
        Me.Telefone_2TextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.CLIENTESBindingSource, "Telefone_2", True))
        resources.ApplyResources(Me.Telefone_2TextBox, "Telefone_2TextBox")
        Me.Telefone_2TextBox.Name = "Telefone_2TextBox"
        '
        'Telefone_1TextBox
        '
        Me.Telefone_1TextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.CLIENTESBindingSource, "Telefone_1", True))
        resources.ApplyResources(Me.Telefone_1TextBox, "Telefone_1TextBox")
        Me.Telefone_1TextBox.Name = "Telefone_1TextBox"
        '
        'EmailTextBox
        '
        Me.EmailTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.CLIENTESBindingSource, "Email", True))
        resources.ApplyResources(Me.EmailTextBox, "EmailTextBox")
        Me.EmailTextBox.Name = "EmailTextBox"
        '
        'DistritoTextBox
        '
        Me.DistritoTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.CLIENTESBindingSource, "Distrito", True))
        resources.ApplyResources(Me.DistritoTextBox, "DistritoTextBox")
        Me.DistritoTextBox.Name = "DistritoTextBox"
        '
        'CidadeTextBox
        '
        Me.CidadeTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.CLIENTESBindingSource, "Cidade", True))
        resources.ApplyResources(Me.CidadeTextBox, "CidadeTextBox")
        Me.CidadeTextBox.Name = "CidadeTextBox"
        '
        'LocalidadeTextBox
        '
        Me.LocalidadeTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.CLIENTESBindingSource, "Localidade", True))
        resources.ApplyResources(Me.LocalidadeTextBox, "LocalidadeTextBox")
        Me.LocalidadeTextBox.Name = "LocalidadeTextBox"
        '
        'MoradaTextBox
        '
        Me.MoradaTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.CLIENTESBindingSource, "Morada", True))
        resources.ApplyResources(Me.MoradaTextBox, "MoradaTextBox")
        Me.MoradaTextBox.Name = "MoradaTextBox"
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.Codigo_ManualTextBox)
        Me.GroupBox1.Controls.Add(Me.EstrangeiroRadioButton)
        Me.GroupBox1.Controls.Add(Me.NacionalRadioButton)
        Me.GroupBox1.Controls.Add(Nome_FirmaLabel)
        Me.GroupBox1.Controls.Add(Me.Nome_FirmaTextBox)
        Me.GroupBox1.Controls.Add(Nome_ClienteLabel)
        Me.GroupBox1.Controls.Add(Me.Nome_ClienteTextBox)
        Me.GroupBox1.Controls.Add(CodigoLabel)
        Me.GroupBox1.Controls.Add(Me.CodigoTextBox)
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'Codigo_ManualTextBox
        '
        Me.Codigo_ManualTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.CLIENTESBindingSource, "Codigo_Manual", True))
        resources.ApplyResources(Me.Codigo_ManualTextBox, "Codigo_ManualTextBox")
        Me.Codigo_ManualTextBox.Name = "Codigo_ManualTextBox"
        '
        'EstrangeiroRadioButton
        '
        Me.EstrangeiroRadioButton.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.CLIENTESBindingSource, "Estrangeiro", True))
        resources.ApplyResources(Me.EstrangeiroRadioButton, "EstrangeiroRadioButton")
        Me.EstrangeiroRadioButton.Name = "EstrangeiroRadioButton"
        '
        'NacionalRadioButton
        '
        Me.NacionalRadioButton.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.CLIENTESBindingSource, "Nacional", True))
        resources.ApplyResources(Me.NacionalRadioButton, "NacionalRadioButton")
        Me.NacionalRadioButton.Name = "NacionalRadioButton"
        '
        'Nome_FirmaTextBox
        '
        Me.Nome_FirmaTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.CLIENTESBindingSource, "Nome_Firma", True))
        resources.ApplyResources(Me.Nome_FirmaTextBox, "Nome_FirmaTextBox")
        Me.Nome_FirmaTextBox.Name = "Nome_FirmaTextBox"
        '
        'Nome_ClienteTextBox
        '
        Me.Nome_ClienteTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.CLIENTESBindingSource, "Nome_Cliente", True))
        resources.ApplyResources(Me.Nome_ClienteTextBox, "Nome_ClienteTextBox")
        Me.Nome_ClienteTextBox.Name = "Nome_ClienteTextBox"
        '
        'CodigoTextBox
        '
        Me.CodigoTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.CLIENTESBindingSource, "Codigo", True))
        resources.ApplyResources(Me.CodigoTextBox, "CodigoTextBox")
        Me.CodigoTextBox.Name = "CodigoTextBox"
        Me.CodigoTextBox.ReadOnly = True
        '
        'GroupBox5
        '
        Me.GroupBox5.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox5.Controls.Add(Distrito_BancoLabel)
        Me.GroupBox5.Controls.Add(Me.Distrito_BancoTextBox)
        Me.GroupBox5.Controls.Add(Localidade_BancoLabel)
        Me.GroupBox5.Controls.Add(Me.Localidade_BancoTextBox)
        Me.GroupBox5.Controls.Add(Cod_Postal_BancoLabel)
        Me.GroupBox5.Controls.Add(Me.Cod_Postal_BancoMaskedTextBox)
        Me.GroupBox5.Controls.Add(Morada_BancoLabel)
        Me.GroupBox5.Controls.Add(Me.Morada_BancoTextBox)
        resources.ApplyResources(Me.GroupBox5, "GroupBox5")
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.TabStop = False
        '
        'Distrito_BancoTextBox
        '
        Me.Distrito_BancoTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.CLIENTESBindingSource, "Distrito_Banco", True))
        resources.ApplyResources(Me.Distrito_BancoTextBox, "Distrito_BancoTextBox")
        Me.Distrito_BancoTextBox.Name = "Distrito_BancoTextBox"
        '
        'Localidade_BancoTextBox
        '
        Me.Localidade_BancoTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.CLIENTESBindingSource, "Localidade_Banco", True))
        resources.ApplyResources(Me.Localidade_BancoTextBox, "Localidade_BancoTextBox")
        Me.Localidade_BancoTextBox.Name = "Localidade_BancoTextBox"
        '
        'Cod_Postal_BancoMaskedTextBox
        '
        Me.Cod_Postal_BancoMaskedTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.CLIENTESBindingSource, "Cod_Postal_Banco", True))
        resources.ApplyResources(Me.Cod_Postal_BancoMaskedTextBox, "Cod_Postal_BancoMaskedTextBox")
        Me.Cod_Postal_BancoMaskedTextBox.Name = "Cod_Postal_BancoMaskedTextBox"
        '
        'Morada_BancoTextBox
        '
        Me.Morada_BancoTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.CLIENTESBindingSource, "Morada_Banco", True))
        resources.ApplyResources(Me.Morada_BancoTextBox, "Morada_BancoTextBox")
        Me.Morada_BancoTextBox.Name = "Morada_BancoTextBox"
        '
        'GroupBox4
        '
        Me.GroupBox4.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox4.Controls.Add(SWIFTLabel)
        Me.GroupBox4.Controls.Add(Me.SWIFTTextBox)
        Me.GroupBox4.Controls.Add(IBANLabel)
        Me.GroupBox4.Controls.Add(Me.IBANTextBox)
        Me.GroupBox4.Controls.Add(NIBLabel)
        Me.GroupBox4.Controls.Add(Me.NIBMaskedTextBox)
        Me.GroupBox4.Controls.Add(Nome_BancoLabel)
        Me.GroupBox4.Controls.Add(Me.Nome_BancoTextBox)
        resources.ApplyResources(Me.GroupBox4, "GroupBox4")
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.TabStop = False
        '
        'SWIFTTextBox
        '
        Me.SWIFTTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.CLIENTESBindingSource, "SWIFT", True))
        resources.ApplyResources(Me.SWIFTTextBox, "SWIFTTextBox")
        Me.SWIFTTextBox.Name = "SWIFTTextBox"
        '
        'IBANTextBox
        '
        Me.IBANTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.CLIENTESBindingSource, "IBAN", True))
        resources.ApplyResources(Me.IBANTextBox, "IBANTextBox")
        Me.IBANTextBox.Name = "IBANTextBox"
        '
        'NIBMaskedTextBox
        '
        Me.NIBMaskedTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.CLIENTESBindingSource, "NIB", True))
        resources.ApplyResources(Me.NIBMaskedTextBox, "NIBMaskedTextBox")
        Me.NIBMaskedTextBox.Name = "NIBMaskedTextBox"
        '
        'Nome_BancoTextBox
        '
        Me.Nome_BancoTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.CLIENTESBindingSource, "Nome_Banco", True))
        resources.ApplyResources(Me.Nome_BancoTextBox, "Nome_BancoTextBox")
        Me.Nome_BancoTextBox.Name = "Nome_BancoTextBox"
        '
        'GroupBox8
        '
        Me.GroupBox8.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox8.Controls.Add(Me.Codigo_ManualMaskedTextBox1)
        Me.GroupBox8.Controls.Add(Nome_FirmaLabel1)
        Me.GroupBox8.Controls.Add(Me.Nome_FirmaTextBox1)
        Me.GroupBox8.Controls.Add(Nome_ClienteLabel1)
        Me.GroupBox8.Controls.Add(Me.Nome_ClienteTextBox1)
        Me.GroupBox8.Controls.Add(CodigoLabel1)
        Me.GroupBox8.Controls.Add(Me.CodigoTextBox1)
        resources.ApplyResources(Me.GroupBox8, "GroupBox8")
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.TabStop = False
        '
        'Codigo_ManualMaskedTextBox1
        '
        Me.Codigo_ManualMaskedTextBox1.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.CLIENTESBindingSource, "Codigo_Manual", True))
        resources.ApplyResources(Me.Codigo_ManualMaskedTextBox1, "Codigo_ManualMaskedTextBox1")
        Me.Codigo_ManualMaskedTextBox1.Name = "Codigo_ManualMaskedTextBox1"
        Me.Codigo_ManualMaskedTextBox1.ReadOnly = True
        Me.Codigo_ManualMaskedTextBox1.ValidatingType = GetType(Integer)
        '
        'Nome_FirmaTextBox1
        '
        Me.Nome_FirmaTextBox1.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.CLIENTESBindingSource, "Nome_Firma", True))
        resources.ApplyResources(Me.Nome_FirmaTextBox1, "Nome_FirmaTextBox1")
        Me.Nome_FirmaTextBox1.Name = "Nome_FirmaTextBox1"
        Me.Nome_FirmaTextBox1.ReadOnly = True
        '
        'Nome_ClienteTextBox1
        '
        Me.Nome_ClienteTextBox1.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.CLIENTESBindingSource, "Nome_Cliente", True))
        resources.ApplyResources(Me.Nome_ClienteTextBox1, "Nome_ClienteTextBox1")
        Me.Nome_ClienteTextBox1.Name = "Nome_ClienteTextBox1"
        Me.Nome_ClienteTextBox1.ReadOnly = True
        '
        'CodigoTextBox1
        '
        Me.CodigoTextBox1.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.CLIENTESBindingSource, "Codigo", True))
        resources.ApplyResources(Me.CodigoTextBox1, "CodigoTextBox1")
        Me.CodigoTextBox1.Name = "CodigoTextBox1"
        Me.CodigoTextBox1.ReadOnly = True
        '
        'GroupBox7
        '
        Me.GroupBox7.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox7.Controls.Add(Me.ChkPagAtrasoBloqueiaDocs)
        Me.GroupBox7.Controls.Add(Me.RIsencaoComboBox)
        Me.GroupBox7.Controls.Add(Label5)
        Me.GroupBox7.Controls.Add(Me.Tipo_IVAComboBox)
        Me.GroupBox7.Controls.Add(Me.Tipo_ClienteComboBox)
        Me.GroupBox7.Controls.Add(NCopiasLabel)
        Me.GroupBox7.Controls.Add(Me.NCopiasTextBox)
        Me.GroupBox7.Controls.Add(Serie_FacturasLabel)
        Me.GroupBox7.Controls.Add(Me.Serie_FacturasTextBox)
        Me.GroupBox7.Controls.Add(Tipo_ClienteLabel)
        Me.GroupBox7.Controls.Add(Tipo_IVALabel)
        resources.ApplyResources(Me.GroupBox7, "GroupBox7")
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.TabStop = False
        '
        'ChkPagAtrasoBloqueiaDocs
        '
        resources.ApplyResources(Me.ChkPagAtrasoBloqueiaDocs, "ChkPagAtrasoBloqueiaDocs")
        Me.ChkPagAtrasoBloqueiaDocs.DataBindings.Add(New System.Windows.Forms.Binding("CheckState", Me.CLIENTESBindingSource, "PagAtrasoBloqueiaDocs", True))
        Me.ChkPagAtrasoBloqueiaDocs.Name = "ChkPagAtrasoBloqueiaDocs"
        Me.ChkPagAtrasoBloqueiaDocs.UseVisualStyleBackColor = True
        '
        'RIsencaoComboBox
        '
        Me.RIsencaoComboBox.DataBindings.Add(New System.Windows.Forms.Binding("SelectedValue", Me.CLIENTESBindingSource, "RIsencao", True))
        Me.RIsencaoComboBox.DataSource = Me.ISENCOES_IVABindingSource
        Me.RIsencaoComboBox.DisplayMember = "Mencao_Doc"
        Me.RIsencaoComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.RIsencaoComboBox.FormattingEnabled = True
        resources.ApplyResources(Me.RIsencaoComboBox, "RIsencaoComboBox")
        Me.RIsencaoComboBox.Name = "RIsencaoComboBox"
        Me.RIsencaoComboBox.ValueMember = "Mencao_Doc"
        '
        'ISENCOES_IVABindingSource
        '
        Me.ISENCOES_IVABindingSource.DataMember = "ISENCOES_IVA"
        Me.ISENCOES_IVABindingSource.DataSource = Me.BrirobexDataSet
        '
        'Tipo_IVAComboBox
        '
        Me.Tipo_IVAComboBox.DataBindings.Add(New System.Windows.Forms.Binding("SelectedValue", Me.CLIENTESBindingSource, "Tipo_IVA", True))
        Me.Tipo_IVAComboBox.DataSource = Me.TIPOS_IVABindingSource
        Me.Tipo_IVAComboBox.DisplayMember = "Descricao"
        Me.Tipo_IVAComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Tipo_IVAComboBox.FormattingEnabled = True
        resources.ApplyResources(Me.Tipo_IVAComboBox, "Tipo_IVAComboBox")
        Me.Tipo_IVAComboBox.Name = "Tipo_IVAComboBox"
        Me.Tipo_IVAComboBox.ValueMember = "Codigo"
        '
        'TIPOS_IVABindingSource
        '
        Me.TIPOS_IVABindingSource.DataMember = "TIPOS_IVA"
        Me.TIPOS_IVABindingSource.DataSource = Me.BrirobexDataSet
        '
        'Tipo_ClienteComboBox
        '
        Me.Tipo_ClienteComboBox.DataBindings.Add(New System.Windows.Forms.Binding("SelectedValue", Me.CLIENTESBindingSource, "Tipo_Cliente", True))
        Me.Tipo_ClienteComboBox.DataSource = Me.TIPOS_CLIENTEBindingSource
        Me.Tipo_ClienteComboBox.DisplayMember = "Descricao"
        Me.Tipo_ClienteComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Tipo_ClienteComboBox.FormattingEnabled = True
        resources.ApplyResources(Me.Tipo_ClienteComboBox, "Tipo_ClienteComboBox")
        Me.Tipo_ClienteComboBox.Name = "Tipo_ClienteComboBox"
        Me.Tipo_ClienteComboBox.ValueMember = "Codigo"
        '
        'TIPOS_CLIENTEBindingSource
        '
        Me.TIPOS_CLIENTEBindingSource.DataMember = "TIPOS_CLIENTE"
        Me.TIPOS_CLIENTEBindingSource.DataSource = Me.BrirobexDataSet
        '
        'NCopiasTextBox
        '
        Me.NCopiasTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.CLIENTESBindingSource, "NCopias", True))
        resources.ApplyResources(Me.NCopiasTextBox, "NCopiasTextBox")
        Me.NCopiasTextBox.Name = "NCopiasTextBox"
        '
        'Serie_FacturasTextBox
        '
        Me.Serie_FacturasTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.CLIENTESBindingSource, "Serie_Facturas", True))
        resources.ApplyResources(Me.Serie_FacturasTextBox, "Serie_FacturasTextBox")
        Me.Serie_FacturasTextBox.Name = "Serie_FacturasTextBox"
        '
        'GroupBox6
        '
        Me.GroupBox6.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox6.Controls.Add(Label6)
        Me.GroupBox6.Controls.Add(Percent_RetencaoLabel)
        Me.GroupBox6.Controls.Add(Me.Percent_RetencaoTextBox)
        Me.GroupBox6.Controls.Add(Me.PagamentoComboBox)
        Me.GroupBox6.Controls.Add(Me.Grupo_ClientesComboBox)
        Me.GroupBox6.Controls.Add(Tb_PrecosLabel)
        Me.GroupBox6.Controls.Add(Me.Tb_PrecosComboBox)
        Me.GroupBox6.Controls.Add(Label4)
        Me.GroupBox6.Controls.Add(Label3)
        Me.GroupBox6.Controls.Add(Zona_ClienteLabel)
        Me.GroupBox6.Controls.Add(Desconto_PPLabel)
        Me.GroupBox6.Controls.Add(Me.Desconto_PPTextBox)
        Me.GroupBox6.Controls.Add(Dias_PagamentoLabel)
        Me.GroupBox6.Controls.Add(Me.Dias_PagamentoTextBox)
        Me.GroupBox6.Controls.Add(Limite_CreditoLabel)
        Me.GroupBox6.Controls.Add(Me.Limite_CreditoTextBox)
        Me.GroupBox6.Controls.Add(PagamentoLabel)
        Me.GroupBox6.Controls.Add(Grupo_ClientesLabel)
        Me.GroupBox6.Controls.Add(Me.Zona_ClienteComboBox)
        resources.ApplyResources(Me.GroupBox6, "GroupBox6")
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.TabStop = False
        '
        'Percent_RetencaoTextBox
        '
        Me.Percent_RetencaoTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.CLIENTESBindingSource, "Percent_Retencao", True))
        resources.ApplyResources(Me.Percent_RetencaoTextBox, "Percent_RetencaoTextBox")
        Me.Percent_RetencaoTextBox.Name = "Percent_RetencaoTextBox"
        '
        'PagamentoComboBox
        '
        Me.PagamentoComboBox.DataBindings.Add(New System.Windows.Forms.Binding("SelectedValue", Me.CLIENTESBindingSource, "Pagamento", True))
        Me.PagamentoComboBox.DataSource = Me.COND_PAGAMENTOBindingSource
        Me.PagamentoComboBox.DisplayMember = "Descricao"
        Me.PagamentoComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.PagamentoComboBox.FormattingEnabled = True
        resources.ApplyResources(Me.PagamentoComboBox, "PagamentoComboBox")
        Me.PagamentoComboBox.Name = "PagamentoComboBox"
        Me.PagamentoComboBox.ValueMember = "Codigo"
        '
        'COND_PAGAMENTOBindingSource
        '
        Me.COND_PAGAMENTOBindingSource.DataMember = "COND_PAGAMENTO"
        Me.COND_PAGAMENTOBindingSource.DataSource = Me.BrirobexDataSet
        '
        'Grupo_ClientesComboBox
        '
        Me.Grupo_ClientesComboBox.DataBindings.Add(New System.Windows.Forms.Binding("SelectedValue", Me.CLIENTESBindingSource, "Grupo_Clientes", True))
        Me.Grupo_ClientesComboBox.DataSource = Me.GRUPOS_CLIENTESBindingSource
        Me.Grupo_ClientesComboBox.DisplayMember = "Descricao"
        Me.Grupo_ClientesComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Grupo_ClientesComboBox.FormattingEnabled = True
        resources.ApplyResources(Me.Grupo_ClientesComboBox, "Grupo_ClientesComboBox")
        Me.Grupo_ClientesComboBox.Name = "Grupo_ClientesComboBox"
        Me.Grupo_ClientesComboBox.ValueMember = "Codigo"
        '
        'GRUPOS_CLIENTESBindingSource
        '
        Me.GRUPOS_CLIENTESBindingSource.DataMember = "GRUPOS_CLIENTES"
        Me.GRUPOS_CLIENTESBindingSource.DataSource = Me.BrirobexDataSet
        '
        'Tb_PrecosComboBox
        '
        Me.Tb_PrecosComboBox.DataBindings.Add(New System.Windows.Forms.Binding("SelectedValue", Me.CLIENTESBindingSource, "Tb_Precos", True))
        Me.Tb_PrecosComboBox.DataSource = Me.TBPRECOS_CBBindingSource
        Me.Tb_PrecosComboBox.DisplayMember = "Descricao"
        Me.Tb_PrecosComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Tb_PrecosComboBox.FormattingEnabled = True
        resources.ApplyResources(Me.Tb_PrecosComboBox, "Tb_PrecosComboBox")
        Me.Tb_PrecosComboBox.Name = "Tb_PrecosComboBox"
        Me.Tb_PrecosComboBox.ValueMember = "ID"
        '
        'TBPRECOS_CBBindingSource
        '
        Me.TBPRECOS_CBBindingSource.DataMember = "TBPRECOS_CB"
        Me.TBPRECOS_CBBindingSource.DataSource = Me.BrirobexDataSet
        '
        'Desconto_PPTextBox
        '
        Me.Desconto_PPTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.CLIENTESBindingSource, "Desconto_PP", True))
        resources.ApplyResources(Me.Desconto_PPTextBox, "Desconto_PPTextBox")
        Me.Desconto_PPTextBox.Name = "Desconto_PPTextBox"
        '
        'Dias_PagamentoTextBox
        '
        Me.Dias_PagamentoTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.CLIENTESBindingSource, "Dias_Pagamento", True))
        resources.ApplyResources(Me.Dias_PagamentoTextBox, "Dias_PagamentoTextBox")
        Me.Dias_PagamentoTextBox.Name = "Dias_PagamentoTextBox"
        '
        'Limite_CreditoTextBox
        '
        Me.Limite_CreditoTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.CLIENTESBindingSource, "Limite_Credito", True))
        resources.ApplyResources(Me.Limite_CreditoTextBox, "Limite_CreditoTextBox")
        Me.Limite_CreditoTextBox.Name = "Limite_CreditoTextBox"
        '
        'Zona_ClienteComboBox
        '
        Me.Zona_ClienteComboBox.DataBindings.Add(New System.Windows.Forms.Binding("SelectedValue", Me.CLIENTESBindingSource, "Zona_Cliente", True))
        Me.Zona_ClienteComboBox.DataSource = Me.ZONASBindingSource
        Me.Zona_ClienteComboBox.DisplayMember = "Descricao"
        Me.Zona_ClienteComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Zona_ClienteComboBox.FormattingEnabled = True
        resources.ApplyResources(Me.Zona_ClienteComboBox, "Zona_ClienteComboBox")
        Me.Zona_ClienteComboBox.Name = "Zona_ClienteComboBox"
        Me.Zona_ClienteComboBox.ValueMember = "Codigo"
        '
        'ZONASBindingSource
        '
        Me.ZONASBindingSource.DataMember = "ZONAS"
        Me.ZONASBindingSource.DataSource = Me.BrirobexDataSet
        '
        'DataGridViewX1
        '
        Me.DataGridViewX1.AllowUserToAddRows = False
        Me.DataGridViewX1.AllowUserToDeleteRows = False
        Me.DataGridViewX1.AllowUserToResizeRows = False
        Me.DataGridViewX1.AutoGenerateColumns = False
        Me.DataGridViewX1.BackgroundColor = System.Drawing.SystemColors.Control
        Me.DataGridViewX1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DataGridViewX1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridViewX1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.IDDataGridViewTextBoxColumn, Me.CodClienteDataGridViewTextBoxColumn, Me.CategoriaDataGridViewTextBoxColumn, Me.SubCategoriaDataGridViewTextBoxColumn, Me.DescontoDataGridViewTextBoxColumn})
        Me.DataGridViewX1.DataSource = Me.Descontos_SubCategoriaBindingSource
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewX1.DefaultCellStyle = DataGridViewCellStyle3
        resources.ApplyResources(Me.DataGridViewX1, "DataGridViewX1")
        Me.DataGridViewX1.GridColor = System.Drawing.Color.FromArgb(CType(CType(208, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(229, Byte), Integer))
        Me.DataGridViewX1.MultiSelect = False
        Me.DataGridViewX1.Name = "DataGridViewX1"
        Me.DataGridViewX1.ReadOnly = True
        Me.DataGridViewX1.RowHeadersVisible = False
        Me.DataGridViewX1.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.DataGridViewX1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'IDDataGridViewTextBoxColumn
        '
        Me.IDDataGridViewTextBoxColumn.DataPropertyName = "ID"
        resources.ApplyResources(Me.IDDataGridViewTextBoxColumn, "IDDataGridViewTextBoxColumn")
        Me.IDDataGridViewTextBoxColumn.Name = "IDDataGridViewTextBoxColumn"
        Me.IDDataGridViewTextBoxColumn.ReadOnly = True
        '
        'CodClienteDataGridViewTextBoxColumn
        '
        Me.CodClienteDataGridViewTextBoxColumn.DataPropertyName = "CodCliente"
        resources.ApplyResources(Me.CodClienteDataGridViewTextBoxColumn, "CodClienteDataGridViewTextBoxColumn")
        Me.CodClienteDataGridViewTextBoxColumn.Name = "CodClienteDataGridViewTextBoxColumn"
        Me.CodClienteDataGridViewTextBoxColumn.ReadOnly = True
        '
        'CategoriaDataGridViewTextBoxColumn
        '
        Me.CategoriaDataGridViewTextBoxColumn.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.CategoriaDataGridViewTextBoxColumn.DataPropertyName = "Categoria"
        resources.ApplyResources(Me.CategoriaDataGridViewTextBoxColumn, "CategoriaDataGridViewTextBoxColumn")
        Me.CategoriaDataGridViewTextBoxColumn.Name = "CategoriaDataGridViewTextBoxColumn"
        Me.CategoriaDataGridViewTextBoxColumn.ReadOnly = True
        '
        'SubCategoriaDataGridViewTextBoxColumn
        '
        Me.SubCategoriaDataGridViewTextBoxColumn.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.SubCategoriaDataGridViewTextBoxColumn.DataPropertyName = "SubCategoria"
        resources.ApplyResources(Me.SubCategoriaDataGridViewTextBoxColumn, "SubCategoriaDataGridViewTextBoxColumn")
        Me.SubCategoriaDataGridViewTextBoxColumn.Name = "SubCategoriaDataGridViewTextBoxColumn"
        Me.SubCategoriaDataGridViewTextBoxColumn.ReadOnly = True
        '
        'DescontoDataGridViewTextBoxColumn
        '
        Me.DescontoDataGridViewTextBoxColumn.DataPropertyName = "Desconto"
        resources.ApplyResources(Me.DescontoDataGridViewTextBoxColumn, "DescontoDataGridViewTextBoxColumn")
        Me.DescontoDataGridViewTextBoxColumn.Name = "DescontoDataGridViewTextBoxColumn"
        Me.DescontoDataGridViewTextBoxColumn.ReadOnly = True
        '
        'Descontos_SubCategoriaBindingSource
        '
        Me.Descontos_SubCategoriaBindingSource.DataMember = "Descontos_SubCategoria_CLIENTES"
        Me.Descontos_SubCategoriaBindingSource.DataSource = Me.CLIENTESBindingSource
        '
        'IDTextBox
        '
        Me.IDTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.Descontos_SubCategoriaBindingSource, "ID", True))
        resources.ApplyResources(Me.IDTextBox, "IDTextBox")
        Me.IDTextBox.Name = "IDTextBox"
        Me.IDTextBox.ReadOnly = True
        '
        'DescontoTextBox
        '
        Me.DescontoTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.Descontos_SubCategoriaBindingSource, "Desconto", True))
        resources.ApplyResources(Me.DescontoTextBox, "DescontoTextBox")
        Me.DescontoTextBox.Name = "DescontoTextBox"
        '
        'CodClienteTextBox
        '
        Me.CodClienteTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.Descontos_SubCategoriaBindingSource, "CodCliente", True))
        resources.ApplyResources(Me.CodClienteTextBox, "CodClienteTextBox")
        Me.CodClienteTextBox.Name = "CodClienteTextBox"
        Me.CodClienteTextBox.ReadOnly = True
        '
        'SubCategoriaComboBox
        '
        Me.SubCategoriaComboBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.Descontos_SubCategoriaBindingSource, "SubCategoria", True))
        Me.SubCategoriaComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.SubCategoriaComboBox.FormattingEnabled = True
        resources.ApplyResources(Me.SubCategoriaComboBox, "SubCategoriaComboBox")
        Me.SubCategoriaComboBox.Name = "SubCategoriaComboBox"
        '
        'CategoriaComboBox
        '
        Me.CategoriaComboBox.DataBindings.Add(New System.Windows.Forms.Binding("SelectedValue", Me.Descontos_SubCategoriaBindingSource, "Categoria", True))
        Me.CategoriaComboBox.DataSource = Me.CATEGORIASBindingSource
        Me.CategoriaComboBox.DisplayMember = "Descricao"
        Me.CategoriaComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CategoriaComboBox.FormattingEnabled = True
        resources.ApplyResources(Me.CategoriaComboBox, "CategoriaComboBox")
        Me.CategoriaComboBox.Name = "CategoriaComboBox"
        Me.CategoriaComboBox.ValueMember = "Descricao"
        '
        'CATEGORIASBindingSource
        '
        Me.CATEGORIASBindingSource.DataMember = "CATEGORIAS"
        Me.CATEGORIASBindingSource.DataSource = Me.BrirobexDataSet
        '
        'Desconto_1TextBox
        '
        Me.Desconto_1TextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.CLIENTESBindingSource, "Desconto_1", True))
        resources.ApplyResources(Me.Desconto_1TextBox, "Desconto_1TextBox")
        Me.Desconto_1TextBox.Name = "Desconto_1TextBox"
        '
        'Desconto_2TextBox
        '
        Me.Desconto_2TextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.CLIENTESBindingSource, "Desconto_2", True))
        resources.ApplyResources(Me.Desconto_2TextBox, "Desconto_2TextBox")
        Me.Desconto_2TextBox.Name = "Desconto_2TextBox"
        '
        'Desconto_3TextBox
        '
        Me.Desconto_3TextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.CLIENTESBindingSource, "Desconto_3", True))
        resources.ApplyResources(Me.Desconto_3TextBox, "Desconto_3TextBox")
        Me.Desconto_3TextBox.Name = "Desconto_3TextBox"
        '
        'TIPO_RAPPELDataGridView
        '
        Me.TIPO_RAPPELDataGridView.AllowUserToAddRows = False
        Me.TIPO_RAPPELDataGridView.AllowUserToDeleteRows = False
        Me.TIPO_RAPPELDataGridView.AllowUserToResizeColumns = False
        Me.TIPO_RAPPELDataGridView.AllowUserToResizeRows = False
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.Beige
        Me.TIPO_RAPPELDataGridView.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle4
        Me.TIPO_RAPPELDataGridView.AutoGenerateColumns = False
        Me.TIPO_RAPPELDataGridView.BackgroundColor = System.Drawing.SystemColors.Control
        Me.TIPO_RAPPELDataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.TIPO_RAPPELDataGridView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn15, Me.DataGridViewTextBoxColumn16, Me.DataGridViewTextBoxColumn17, Me.DataGridViewTextBoxColumn18})
        Me.TIPO_RAPPELDataGridView.DataSource = Me.TIPO_RAPPELBindingSource
        resources.ApplyResources(Me.TIPO_RAPPELDataGridView, "TIPO_RAPPELDataGridView")
        Me.TIPO_RAPPELDataGridView.MultiSelect = False
        Me.TIPO_RAPPELDataGridView.Name = "TIPO_RAPPELDataGridView"
        Me.TIPO_RAPPELDataGridView.ReadOnly = True
        Me.TIPO_RAPPELDataGridView.RowHeadersVisible = False
        Me.TIPO_RAPPELDataGridView.RowTemplate.Height = 25
        Me.TIPO_RAPPELDataGridView.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'DataGridViewTextBoxColumn15
        '
        Me.DataGridViewTextBoxColumn15.DataPropertyName = "Codigo"
        resources.ApplyResources(Me.DataGridViewTextBoxColumn15, "DataGridViewTextBoxColumn15")
        Me.DataGridViewTextBoxColumn15.Name = "DataGridViewTextBoxColumn15"
        Me.DataGridViewTextBoxColumn15.ReadOnly = True
        '
        'DataGridViewTextBoxColumn16
        '
        Me.DataGridViewTextBoxColumn16.DataPropertyName = "Limite_Inf"
        resources.ApplyResources(Me.DataGridViewTextBoxColumn16, "DataGridViewTextBoxColumn16")
        Me.DataGridViewTextBoxColumn16.Name = "DataGridViewTextBoxColumn16"
        Me.DataGridViewTextBoxColumn16.ReadOnly = True
        '
        'DataGridViewTextBoxColumn17
        '
        Me.DataGridViewTextBoxColumn17.DataPropertyName = "Limite_Sup"
        resources.ApplyResources(Me.DataGridViewTextBoxColumn17, "DataGridViewTextBoxColumn17")
        Me.DataGridViewTextBoxColumn17.Name = "DataGridViewTextBoxColumn17"
        Me.DataGridViewTextBoxColumn17.ReadOnly = True
        '
        'DataGridViewTextBoxColumn18
        '
        Me.DataGridViewTextBoxColumn18.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn18.DataPropertyName = "Desconto"
        resources.ApplyResources(Me.DataGridViewTextBoxColumn18, "DataGridViewTextBoxColumn18")
        Me.DataGridViewTextBoxColumn18.Name = "DataGridViewTextBoxColumn18"
        Me.DataGridViewTextBoxColumn18.ReadOnly = True
        '
        'TIPO_RAPPELBindingSource
        '
        Me.TIPO_RAPPELBindingSource.DataMember = "TIPO_RAPPEL"
        Me.TIPO_RAPPELBindingSource.DataSource = Me.BrirobexDataSet
        '
        'Button4
        '
        resources.ApplyResources(Me.Button4, "Button4")
        Me.Button4.Name = "Button4"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Tipo_RappelTextBox
        '
        Me.Tipo_RappelTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.CLIENTESBindingSource, "Tipo_Rappel", True))
        resources.ApplyResources(Me.Tipo_RappelTextBox, "Tipo_RappelTextBox")
        Me.Tipo_RappelTextBox.Name = "Tipo_RappelTextBox"
        '
        'ObservacoesTextBox
        '
        resources.ApplyResources(Me.ObservacoesTextBox, "ObservacoesTextBox")
        Me.ObservacoesTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.CLIENTESBindingSource, "Observacoes", True))
        Me.ObservacoesTextBox.Name = "ObservacoesTextBox"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.SuperGridControl1)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'SuperGridControl1
        '
        resources.ApplyResources(Me.SuperGridControl1, "SuperGridControl1")
        Me.SuperGridControl1.FilterExprColors.SysFunction = System.Drawing.Color.DarkRed
        Me.SuperGridControl1.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.SuperGridControl1.Name = "SuperGridControl1"
        Me.SuperGridControl1.PrimaryGrid.AllowEdit = False
        Me.SuperGridControl1.PrimaryGrid.AllowNullCellMerge = False
        Me.SuperGridControl1.PrimaryGrid.DataSource = Me.CLIENTESBindingSource
        Me.SuperGridControl1.PrimaryGrid.EnableColumnFiltering = True
        Me.SuperGridControl1.PrimaryGrid.EnableFiltering = True
        Me.SuperGridControl1.PrimaryGrid.EnableRowFiltering = True
        Me.SuperGridControl1.PrimaryGrid.Filter.Visible = True
        Me.SuperGridControl1.PrimaryGrid.FilterMatchType = CType(2, DevComponents.DotNetBar.SuperGrid.FilterMatchType)
        Me.SuperGridControl1.PrimaryGrid.Footer.Visible = False
        Me.SuperGridControl1.PrimaryGrid.GroupByRow.Visible = True
        Me.SuperGridControl1.PrimaryGrid.GroupByRow.WatermarkText = "Arrastar para aqui a coluna a agrupar"
        Me.SuperGridControl1.PrimaryGrid.PrimaryColumnIndex = 35
        Me.SuperGridControl1.PrimaryGrid.SelectionGranularity = DevComponents.DotNetBar.SuperGrid.SelectionGranularity.Row
        Me.SuperGridControl1.PrimaryGrid.ShowTreeButtons = True
        Me.SuperGridControl1.PrimaryGrid.ShowTreeLines = True
        Me.SuperGridControl1.PrimaryGrid.UseAlternateRowStyle = True
        '
        'SuperTabControl1
        '
        Me.SuperTabControl1.BackColor = System.Drawing.Color.Transparent
        Me.SuperTabControl1.ControlBox.CloseBox.Name = ""
        Me.SuperTabControl1.ControlBox.MenuBox.Name = ""
        Me.SuperTabControl1.ControlBox.Name = ""
        Me.SuperTabControl1.ControlBox.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.SuperTabControl1.ControlBox.MenuBox, Me.SuperTabControl1.ControlBox.CloseBox})
        Me.SuperTabControl1.Controls.Add(Me.SuperTabControlPanel1)
        Me.SuperTabControl1.Controls.Add(Me.SuperTabControlPanel3)
        Me.SuperTabControl1.Controls.Add(Me.SuperTabControlPanel5)
        Me.SuperTabControl1.Controls.Add(Me.SuperTabControlPanel4)
        Me.SuperTabControl1.Controls.Add(Me.SuperTabControlPanel2)
        resources.ApplyResources(Me.SuperTabControl1, "SuperTabControl1")
        Me.SuperTabControl1.Name = "SuperTabControl1"
        Me.SuperTabControl1.ReorderTabsEnabled = True
        Me.SuperTabControl1.SelectedTabIndex = 0
        Me.SuperTabControl1.Tabs.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.SuperTabItem1, Me.SuperTabItem2, Me.SuperTabItem3, Me.SuperTabItem4, Me.SuperTabItem5})
        '
        'SuperTabControlPanel1
        '
        Me.SuperTabControlPanel1.Controls.Add(Me.GroupBox3)
        Me.SuperTabControlPanel1.Controls.Add(Me.GroupBox1)
        Me.SuperTabControlPanel1.Controls.Add(Me.GroupBox2)
        resources.ApplyResources(Me.SuperTabControlPanel1, "SuperTabControlPanel1")
        Me.SuperTabControlPanel1.Name = "SuperTabControlPanel1"
        Me.SuperTabControlPanel1.TabItem = Me.SuperTabItem1
        '
        'SuperTabItem1
        '
        Me.SuperTabItem1.AttachedControl = Me.SuperTabControlPanel1
        Me.SuperTabItem1.GlobalItem = False
        Me.SuperTabItem1.Name = "SuperTabItem1"
        resources.ApplyResources(Me.SuperTabItem1, "SuperTabItem1")
        '
        'SuperTabControlPanel3
        '
        Me.SuperTabControlPanel3.Controls.Add(Me.GroupBox8)
        Me.SuperTabControlPanel3.Controls.Add(Me.GroupBox7)
        Me.SuperTabControlPanel3.Controls.Add(Me.GroupBox6)
        resources.ApplyResources(Me.SuperTabControlPanel3, "SuperTabControlPanel3")
        Me.SuperTabControlPanel3.Name = "SuperTabControlPanel3"
        Me.SuperTabControlPanel3.TabItem = Me.SuperTabItem3
        '
        'SuperTabItem3
        '
        Me.SuperTabItem3.AttachedControl = Me.SuperTabControlPanel3
        Me.SuperTabItem3.GlobalItem = False
        Me.SuperTabItem3.Name = "SuperTabItem3"
        resources.ApplyResources(Me.SuperTabItem3, "SuperTabItem3")
        '
        'SuperTabControlPanel5
        '
        Me.SuperTabControlPanel5.Controls.Add(Me.GroupPanel1)
        resources.ApplyResources(Me.SuperTabControlPanel5, "SuperTabControlPanel5")
        Me.SuperTabControlPanel5.Name = "SuperTabControlPanel5"
        Me.SuperTabControlPanel5.TabItem = Me.SuperTabItem5
        '
        'GroupPanel1
        '
        Me.GroupPanel1.BackColor = System.Drawing.Color.Transparent
        Me.GroupPanel1.CanvasColor = System.Drawing.SystemColors.Control
        Me.GroupPanel1.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.GroupPanel1.Controls.Add(Me.ObservacoesTextBox)
        Me.GroupPanel1.DisabledBackColor = System.Drawing.Color.Empty
        resources.ApplyResources(Me.GroupPanel1, "GroupPanel1")
        Me.GroupPanel1.Name = "GroupPanel1"
        Me.GroupPanel1.Style.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.GroupPanel1.Style.BackColorGradientAngle = 90
        Me.GroupPanel1.Style.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.GroupPanel1.Style.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.GroupPanel1.Style.BorderBottomWidth = 1
        Me.GroupPanel1.Style.BorderColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.GroupPanel1.Style.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.GroupPanel1.Style.BorderLeftWidth = 1
        Me.GroupPanel1.Style.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.GroupPanel1.Style.BorderRightWidth = 1
        Me.GroupPanel1.Style.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.GroupPanel1.Style.BorderTopWidth = 1
        Me.GroupPanel1.Style.CornerDiameter = 4
        Me.GroupPanel1.Style.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
        Me.GroupPanel1.Style.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.GroupPanel1.Style.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.GroupPanel1.Style.TextLineAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Near
        Me.GroupPanel1.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.GroupPanel1.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'SuperTabItem5
        '
        Me.SuperTabItem5.AttachedControl = Me.SuperTabControlPanel5
        Me.SuperTabItem5.GlobalItem = False
        Me.SuperTabItem5.Name = "SuperTabItem5"
        resources.ApplyResources(Me.SuperTabItem5, "SuperTabItem5")
        '
        'SuperTabControlPanel4
        '
        Me.SuperTabControlPanel4.Controls.Add(Me.GroupPanel3)
        Me.SuperTabControlPanel4.Controls.Add(Me.GroupPanel2)
        Me.SuperTabControlPanel4.Controls.Add(Me.TIPO_RAPPELDataGridView)
        Me.SuperTabControlPanel4.Controls.Add(Me.Button4)
        Me.SuperTabControlPanel4.Controls.Add(Me.Tipo_RappelTextBox)
        Me.SuperTabControlPanel4.Controls.Add(Tipo_RappelLabel)
        resources.ApplyResources(Me.SuperTabControlPanel4, "SuperTabControlPanel4")
        Me.SuperTabControlPanel4.Name = "SuperTabControlPanel4"
        Me.SuperTabControlPanel4.TabItem = Me.SuperTabItem4
        '
        'GroupPanel3
        '
        Me.GroupPanel3.BackColor = System.Drawing.Color.Transparent
        Me.GroupPanel3.CanvasColor = System.Drawing.SystemColors.Control
        Me.GroupPanel3.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.GroupPanel3.Controls.Add(Me.DataGridViewX1)
        Me.GroupPanel3.Controls.Add(Me.ToolStrip1)
        Me.GroupPanel3.Controls.Add(Me.CategoriaComboBox)
        Me.GroupPanel3.Controls.Add(Me.DescontoTextBox)
        Me.GroupPanel3.Controls.Add(SubCategoriaLabel)
        Me.GroupPanel3.Controls.Add(CodClienteLabel)
        Me.GroupPanel3.Controls.Add(CategoriaLabel)
        Me.GroupPanel3.Controls.Add(DescontoLabel)
        Me.GroupPanel3.Controls.Add(Me.SubCategoriaComboBox)
        Me.GroupPanel3.Controls.Add(Me.CodClienteTextBox)
        Me.GroupPanel3.Controls.Add(Me.IDTextBox)
        Me.GroupPanel3.DisabledBackColor = System.Drawing.Color.Empty
        resources.ApplyResources(Me.GroupPanel3, "GroupPanel3")
        Me.GroupPanel3.Name = "GroupPanel3"
        Me.GroupPanel3.Style.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.GroupPanel3.Style.BackColorGradientAngle = 90
        Me.GroupPanel3.Style.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.GroupPanel3.Style.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.GroupPanel3.Style.BorderBottomWidth = 1
        Me.GroupPanel3.Style.BorderColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.GroupPanel3.Style.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.GroupPanel3.Style.BorderLeftWidth = 1
        Me.GroupPanel3.Style.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.GroupPanel3.Style.BorderRightWidth = 1
        Me.GroupPanel3.Style.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.GroupPanel3.Style.BorderTopWidth = 1
        Me.GroupPanel3.Style.CornerDiameter = 4
        Me.GroupPanel3.Style.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
        Me.GroupPanel3.Style.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.GroupPanel3.Style.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.GroupPanel3.Style.TextLineAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Near
        Me.GroupPanel3.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.GroupPanel3.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'ToolStrip1
        '
        Me.ToolStrip1.AllowMerge = False
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton3, Me.ToolStripButton4, Me.ToolStripButton6, Me.ToolStripSeparator3, Me.ToolStripButton7})
        resources.ApplyResources(Me.ToolStrip1, "ToolStrip1")
        Me.ToolStrip1.Name = "ToolStrip1"
        '
        'ToolStripButton3
        '
        Me.ToolStripButton3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton3.Image = My.Resources.Resources.add
        resources.ApplyResources(Me.ToolStripButton3, "ToolStripButton3")
        Me.ToolStripButton3.Name = "ToolStripButton3"
        '
        'ToolStripButton4
        '
        Me.ToolStripButton4.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton4.Image = My.Resources.Resources.delete
        resources.ApplyResources(Me.ToolStripButton4, "ToolStripButton4")
        Me.ToolStripButton4.Name = "ToolStripButton4"
        '
        'ToolStripButton6
        '
        Me.ToolStripButton6.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton6.Image = My.Resources.Resources.save
        resources.ApplyResources(Me.ToolStripButton6, "ToolStripButton6")
        Me.ToolStripButton6.Name = "ToolStripButton6"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        resources.ApplyResources(Me.ToolStripSeparator3, "ToolStripSeparator3")
        '
        'ToolStripButton7
        '
        Me.ToolStripButton7.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton7.Image = My.Resources.Resources.cancel
        resources.ApplyResources(Me.ToolStripButton7, "ToolStripButton7")
        Me.ToolStripButton7.Name = "ToolStripButton7"
        '
        'GroupPanel2
        '
        Me.GroupPanel2.BackColor = System.Drawing.Color.Transparent
        Me.GroupPanel2.CanvasColor = System.Drawing.SystemColors.Control
        Me.GroupPanel2.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.GroupPanel2.Controls.Add(Label12)
        Me.GroupPanel2.Controls.Add(Desconto_1Label)
        Me.GroupPanel2.Controls.Add(Label2)
        Me.GroupPanel2.Controls.Add(Me.Desconto_1TextBox)
        Me.GroupPanel2.Controls.Add(Label1)
        Me.GroupPanel2.Controls.Add(Me.Desconto_2TextBox)
        Me.GroupPanel2.Controls.Add(Me.Desconto_3TextBox)
        Me.GroupPanel2.Controls.Add(Label11)
        Me.GroupPanel2.Controls.Add(Desconto_2Label)
        Me.GroupPanel2.DisabledBackColor = System.Drawing.Color.Empty
        resources.ApplyResources(Me.GroupPanel2, "GroupPanel2")
        Me.GroupPanel2.Name = "GroupPanel2"
        Me.GroupPanel2.Style.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.GroupPanel2.Style.BackColorGradientAngle = 90
        Me.GroupPanel2.Style.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.GroupPanel2.Style.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.GroupPanel2.Style.BorderBottomWidth = 1
        Me.GroupPanel2.Style.BorderColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.GroupPanel2.Style.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.GroupPanel2.Style.BorderLeftWidth = 1
        Me.GroupPanel2.Style.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.GroupPanel2.Style.BorderRightWidth = 1
        Me.GroupPanel2.Style.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.GroupPanel2.Style.BorderTopWidth = 1
        Me.GroupPanel2.Style.CornerDiameter = 4
        Me.GroupPanel2.Style.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
        Me.GroupPanel2.Style.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.GroupPanel2.Style.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.GroupPanel2.Style.TextLineAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Near
        Me.GroupPanel2.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.GroupPanel2.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'SuperTabItem4
        '
        Me.SuperTabItem4.AttachedControl = Me.SuperTabControlPanel4
        Me.SuperTabItem4.GlobalItem = False
        Me.SuperTabItem4.Name = "SuperTabItem4"
        resources.ApplyResources(Me.SuperTabItem4, "SuperTabItem4")
        '
        'SuperTabControlPanel2
        '
        resources.ApplyResources(Me.SuperTabControlPanel2, "SuperTabControlPanel2")
        Me.SuperTabControlPanel2.Controls.Add(Me.GroupBox9)
        Me.SuperTabControlPanel2.Controls.Add(Me.GroupBox5)
        Me.SuperTabControlPanel2.Controls.Add(Me.GroupBox4)
        Me.SuperTabControlPanel2.Name = "SuperTabControlPanel2"
        Me.SuperTabControlPanel2.TabItem = Me.SuperTabItem2
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Mandato_SEPALabel)
        Me.GroupBox9.Controls.Add(Me.Mandato_SEPATextBox)
        Me.GroupBox9.Controls.Add(DataSEPALabel)
        Me.GroupBox9.Controls.Add(Me.DataSEPADateTimePicker)
        Me.GroupBox9.Controls.Add(IdSEPALabel)
        Me.GroupBox9.Controls.Add(Me.IdSEPATextBox)
        Me.GroupBox9.Controls.Add(ContratoSEPALabel)
        Me.GroupBox9.Controls.Add(Me.ContratoSEPACheckBox)
        resources.ApplyResources(Me.GroupBox9, "GroupBox9")
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.TabStop = False
        '
        'Mandato_SEPATextBox
        '
        Me.Mandato_SEPATextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.CLIENTESBindingSource, "Mandato_SEPA", True))
        resources.ApplyResources(Me.Mandato_SEPATextBox, "Mandato_SEPATextBox")
        Me.Mandato_SEPATextBox.Name = "Mandato_SEPATextBox"
        '
        'DataSEPADateTimePicker
        '
        Me.DataSEPADateTimePicker.DataBindings.Add(New System.Windows.Forms.Binding("Value", Me.CLIENTESBindingSource, "DataSEPA", True))
        Me.DataSEPADateTimePicker.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        resources.ApplyResources(Me.DataSEPADateTimePicker, "DataSEPADateTimePicker")
        Me.DataSEPADateTimePicker.Name = "DataSEPADateTimePicker"
        '
        'IdSEPATextBox
        '
        Me.IdSEPATextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.CLIENTESBindingSource, "IdSEPA", True))
        resources.ApplyResources(Me.IdSEPATextBox, "IdSEPATextBox")
        Me.IdSEPATextBox.Name = "IdSEPATextBox"
        '
        'ContratoSEPACheckBox
        '
        Me.ContratoSEPACheckBox.DataBindings.Add(New System.Windows.Forms.Binding("CheckState", Me.CLIENTESBindingSource, "ContratoSEPA", True))
        resources.ApplyResources(Me.ContratoSEPACheckBox, "ContratoSEPACheckBox")
        Me.ContratoSEPACheckBox.Name = "ContratoSEPACheckBox"
        Me.ContratoSEPACheckBox.UseVisualStyleBackColor = True
        '
        'SuperTabItem2
        '
        Me.SuperTabItem2.AttachedControl = Me.SuperTabControlPanel2
        Me.SuperTabItem2.GlobalItem = False
        Me.SuperTabItem2.Name = "SuperTabItem2"
        resources.ApplyResources(Me.SuperTabItem2, "SuperTabItem2")
        '
        'TIPOS_DESCONTOSBindingSource
        '
        Me.TIPOS_DESCONTOSBindingSource.DataMember = "TIPOS_DESCONTOS"
        Me.TIPOS_DESCONTOSBindingSource.DataSource = Me.BrirobexDataSet
        '
        'CLIENTESTableAdapter
        '
        Me.CLIENTESTableAdapter.ClearBeforeFill = True
        '
        'PAISESTableAdapter
        '
        Me.PAISESTableAdapter.ClearBeforeFill = True
        '
        'TIPO_MOEDATableAdapter
        '
        Me.TIPO_MOEDATableAdapter.ClearBeforeFill = True
        '
        'COND_PAGAMENTOTableAdapter
        '
        Me.COND_PAGAMENTOTableAdapter.ClearBeforeFill = True
        '
        'TIPOS_DESCONTOSTableAdapter
        '
        Me.TIPOS_DESCONTOSTableAdapter.ClearBeforeFill = True
        '
        'ZONASTableAdapter
        '
        Me.ZONASTableAdapter.ClearBeforeFill = True
        '
        'TIPO_RAPPELTableAdapter
        '
        Me.TIPO_RAPPELTableAdapter.ClearBeforeFill = True
        '
        'GRUPOS_CLIENTESTableAdapter
        '
        Me.GRUPOS_CLIENTESTableAdapter.ClearBeforeFill = True
        '
        'TIPOS_IVATableAdapter
        '
        Me.TIPOS_IVATableAdapter.ClearBeforeFill = True
        '
        'TIPOS_CLIENTETableAdapter
        '
        Me.TIPOS_CLIENTETableAdapter.ClearBeforeFill = True
        '
        'TableAdapterManager
        '
        Me.TableAdapterManager.ABRVDOCSTableAdapter = Nothing
        Me.TableAdapterManager.AGRAVAMENTOS_LINHATableAdapter = Nothing
        Me.TableAdapterManager.ARMAZENSTableAdapter = Nothing
        Me.TableAdapterManager.BackupDataSetBeforeUpdate = False
        Me.TableAdapterManager.BANCOSTableAdapter = Nothing
        Me.TableAdapterManager.CATEGORIASTableAdapter = Nothing
        Me.TableAdapterManager.CAVALETESTableAdapter = Nothing
        Me.TableAdapterManager.CLIENTESTableAdapter = Me.CLIENTESTableAdapter
        Me.TableAdapterManager.COND_PAGAMENTOTableAdapter = Me.COND_PAGAMENTOTableAdapter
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
        Me.TableAdapterManager.DOCUMENTO_CBTableAdapter = Nothing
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
        Me.TableAdapterManager.GRUPOS_CLIENTESTableAdapter = Me.GRUPOS_CLIENTESTableAdapter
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
        Me.TableAdapterManager.PAGAMENTO_AUTO_CLI_CBTableAdapter = Nothing
        Me.TableAdapterManager.PAGAMENTO_AUTO_CLI_LNTableAdapter = Nothing
        Me.TableAdapterManager.PAGAMENTO_AUTO_FORN_CBTableAdapter = Nothing
        Me.TableAdapterManager.PAGAMENTO_AUTO_FORN_LNTableAdapter = Nothing
        Me.TableAdapterManager.PAGAMENTOS_COMISSOES_CBTableAdapter = Nothing
        Me.TableAdapterManager.PAGAMENTOS_COMISSOES_LNTableAdapter = Nothing
        Me.TableAdapterManager.PAISESTableAdapter = Me.PAISESTableAdapter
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
        Me.TableAdapterManager.TBPRECOS_CBTableAdapter = Me.TBPRECOS_CBTableAdapter
        Me.TableAdapterManager.TBPRECOS_LNTableAdapter = Nothing
        Me.TableAdapterManager.TIPO_MOEDATableAdapter = Me.TIPO_MOEDATableAdapter
        Me.TableAdapterManager.TIPO_RAPPELTableAdapter = Me.TIPO_RAPPELTableAdapter
        Me.TableAdapterManager.TIPOS_ARTIGOSTableAdapter = Nothing
        Me.TableAdapterManager.TIPOS_CLIENTETableAdapter = Me.TIPOS_CLIENTETableAdapter
        Me.TableAdapterManager.TIPOS_DESCONTOSTableAdapter = Me.TIPOS_DESCONTOSTableAdapter
        Me.TableAdapterManager.TIPOS_DOCUMENTOSTableAdapter = Nothing
        Me.TableAdapterManager.TIPOS_IVATableAdapter = Me.TIPOS_IVATableAdapter
        Me.TableAdapterManager.TIPOS_PRODUTOS_INVENTARIOTableAdapter = Nothing
        Me.TableAdapterManager.TIPOS_PRODUTOSTableAdapter = Nothing
        Me.TableAdapterManager.TRANSFORM_CBTableAdapter = Nothing
        Me.TableAdapterManager.TRANSFORM_LNTableAdapter = Nothing
        Me.TableAdapterManager.UMEDIDATableAdapter = Nothing
        Me.TableAdapterManager.UpdateOrder = Brirobex.BrirobexDatasetTableAdapters.TableAdapterManager.UpdateOrderOption.InsertUpdateDelete
        Me.TableAdapterManager.VIATURASTableAdapter = Nothing
        Me.TableAdapterManager.ZONASTableAdapter = Me.ZONASTableAdapter
        '
        'TBPRECOS_CBTableAdapter
        '
        Me.TBPRECOS_CBTableAdapter.ClearBeforeFill = True
        '
        'ISENCOES_IVATableAdapter
        '
        Me.ISENCOES_IVATableAdapter.ClearBeforeFill = True
        '
        'Descontos_SubCategoriaTableAdapter
        '
        Me.Descontos_SubCategoriaTableAdapter.ClearBeforeFill = True
        '
        'CATEGORIASTableAdapter
        '
        Me.CATEGORIASTableAdapter.ClearBeforeFill = True
        '
        'Clientes
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.SuperTabControl1)
        Me.Controls.Add(Me.CLIENTESBindingNavigator)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "Clientes"
        CType(Me.CLIENTESBindingNavigator, System.ComponentModel.ISupportInitialize).EndInit()
        Me.CLIENTESBindingNavigator.ResumeLayout(False)
        Me.CLIENTESBindingNavigator.PerformLayout()
        CType(Me.CLIENTESBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BrirobexDataSet, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.TIPO_MOEDABindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PAISESBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        CType(Me.ISENCOES_IVABindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TIPOS_IVABindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TIPOS_CLIENTEBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        CType(Me.COND_PAGAMENTOBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GRUPOS_CLIENTESBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TBPRECOS_CBBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ZONASBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridViewX1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Descontos_SubCategoriaBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CATEGORIASBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TIPO_RAPPELDataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TIPO_RAPPELBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        CType(Me.SuperTabControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SuperTabControl1.ResumeLayout(False)
        Me.SuperTabControlPanel1.ResumeLayout(False)
        Me.SuperTabControlPanel3.ResumeLayout(False)
        Me.SuperTabControlPanel5.ResumeLayout(False)
        Me.GroupPanel1.ResumeLayout(False)
        Me.GroupPanel1.PerformLayout()
        Me.SuperTabControlPanel4.ResumeLayout(False)
        Me.SuperTabControlPanel4.PerformLayout()
        Me.GroupPanel3.ResumeLayout(False)
        Me.GroupPanel3.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.GroupPanel2.ResumeLayout(False)
        Me.GroupPanel2.PerformLayout()
        Me.SuperTabControlPanel2.ResumeLayout(False)
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        CType(Me.TIPOS_DESCONTOSBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
