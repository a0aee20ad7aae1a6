Partial Class Fornecedores
    Inherits DevComponents.DotNetBar.Office2007Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim CodigoLabel As System.Windows.Forms.Label
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Fornecedores))
        Dim NomeLabel As System.Windows.Forms.Label
        Dim MoradaLabel As System.Windows.Forms.Label
        Dim Cod_PostalLabel As System.Windows.Forms.Label
        Dim LocalidadeLabel As System.Windows.Forms.Label
        Dim CidadeLabel As System.Windows.Forms.Label
        Dim DistritoLabel As System.Windows.Forms.Label
        Dim Telefone_1Label As System.Windows.Forms.Label
        Dim Telefone_2Label As System.Windows.Forms.Label
        Dim FaxLabel As System.Windows.Forms.Label
        Dim TelemovelLabel As System.Windows.Forms.Label
        Dim EmailLabel As System.Windows.Forms.Label
        Dim NIFLabel As System.Windows.Forms.Label
        Dim Data_CriacaoLabel As System.Windows.Forms.Label
        Dim PaisLabel As System.Windows.Forms.Label
        Dim MoedaLabel As System.Windows.Forms.Label
        Dim PagamentoLabel As System.Windows.Forms.Label
        Dim Dia_PagamentoLabel As System.Windows.Forms.Label
        Dim ActivoLabel As System.Windows.Forms.Label
        Dim Criado_porLabel As System.Windows.Forms.Label
        Dim Nome_BancoLabel As System.Windows.Forms.Label
        Dim NIBLabel As System.Windows.Forms.Label
        Dim Morada_BancoLabel As System.Windows.Forms.Label
        Dim Cod_Postal_BancoLabel As System.Windows.Forms.Label
        Dim Localidade_BancoLabel As System.Windows.Forms.Label
        Dim Distrito_BancoLabel As System.Windows.Forms.Label
        Dim CodigoLabel1 As System.Windows.Forms.Label
        Dim NomeLabel1 As System.Windows.Forms.Label
        Dim Serie_FacturasLabel As System.Windows.Forms.Label
        Dim NCopiasLabel As System.Windows.Forms.Label
        Dim Percent_IRS_Serie_ALabel As System.Windows.Forms.Label
        Dim Regime_IVALabel As System.Windows.Forms.Label
        Dim Desconto_PPLabel As System.Windows.Forms.Label
        Dim IBANLabel As System.Windows.Forms.Label
        Dim SWIFTLabel As System.Windows.Forms.Label
        Dim Desconto_1Label As System.Windows.Forms.Label
        Dim Label2 As System.Windows.Forms.Label
        Dim ContactoLabel As System.Windows.Forms.Label
        Dim WwwLabel As System.Windows.Forms.Label
        Dim Percent_RetencaoLabel As System.Windows.Forms.Label
        Dim Label3 As System.Windows.Forms.Label
        Dim Label5 As System.Windows.Forms.Label
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.FORNECEDORESDataGridView = New System.Windows.Forms.DataGridView()
        Me.CodigoManual = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn9 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn12 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn13 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FORNECEDORESBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.BrirobexDataSet = New Brirobex.BrirobexDataset()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.PagamentoComboBox = New System.Windows.Forms.ComboBox()
        Me.COND_PAGAMENTOBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.MoedaComboBox = New System.Windows.Forms.ComboBox()
        Me.TIPO_MOEDABindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.PaisComboBox = New System.Windows.Forms.ComboBox()
        Me.PAISESBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.ContactoTextBox = New System.Windows.Forms.TextBox()
        Me.Criado_porTextBox = New System.Windows.Forms.TextBox()
        Me.Desconto_PPTextBox = New System.Windows.Forms.TextBox()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.ActivoCheckBox = New System.Windows.Forms.CheckBox()
        Me.Dia_PagamentoTextBox = New System.Windows.Forms.TextBox()
        Me.Data_CriacaoDateTimePicker = New System.Windows.Forms.DateTimePicker()
        Me.NIFTextBox = New System.Windows.Forms.TextBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.WwwTextBox = New System.Windows.Forms.TextBox()
        Me.EmailTextBox = New System.Windows.Forms.TextBox()
        Me.TelemovelTextBox = New System.Windows.Forms.TextBox()
        Me.FaxTextBox = New System.Windows.Forms.TextBox()
        Me.Telefone_2TextBox = New System.Windows.Forms.TextBox()
        Me.Telefone_1TextBox = New System.Windows.Forms.TextBox()
        Me.DistritoTextBox = New System.Windows.Forms.TextBox()
        Me.CidadeTextBox = New System.Windows.Forms.TextBox()
        Me.LocalidadeTextBox = New System.Windows.Forms.TextBox()
        Me.Cod_PostalMaskedTextBox = New System.Windows.Forms.MaskedTextBox()
        Me.MoradaTextBox = New System.Windows.Forms.TextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Codigo_ManualTextBox = New System.Windows.Forms.TextBox()
        Me.EstrangeiroRadioButton = New System.Windows.Forms.RadioButton()
        Me.NacionalRadioButton = New System.Windows.Forms.RadioButton()
        Me.NomeTextBox = New System.Windows.Forms.TextBox()
        Me.CodigoTextBox = New System.Windows.Forms.TextBox()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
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
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.RIsencaoComboBox1 = New System.Windows.Forms.ComboBox()
        Me.ISENCOES_IVABindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.Regime_IVAComboBox = New System.Windows.Forms.ComboBox()
        Me.TIPOS_IVABindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.Percent_RetencaoTextBox = New System.Windows.Forms.TextBox()
        Me.Desconto_3TextBox = New System.Windows.Forms.TextBox()
        Me.Desconto_2TextBox = New System.Windows.Forms.TextBox()
        Me.Desconto_1TextBox = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Percent_IRS_Serie_ATextBox = New System.Windows.Forms.TextBox()
        Me.NCopiasTextBox = New System.Windows.Forms.TextBox()
        Me.Serie_FacturasTextBox = New System.Windows.Forms.TextBox()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.NomeTextBox1 = New System.Windows.Forms.TextBox()
        Me.CodigoTextBox1 = New System.Windows.Forms.TextBox()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.ObservacoesTextBox = New System.Windows.Forms.TextBox()
        Me.FORNECEDORESBindingNavigator = New System.Windows.Forms.BindingNavigator(Me.components)
        Me.BindingNavigatorAddNewItem = New System.Windows.Forms.ToolStripButton()
        Me.BindingNavigatorDeleteItem = New System.Windows.Forms.ToolStripButton()
        Me.FORNECEDORESBindingNavigatorSaveItem = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripDropDownButton1 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.GeralToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SeleccionadosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.EtiquetasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CartasTipoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripButton4 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton()
        Me.FORNECEDORESTableAdapter = New Brirobex.BrirobexDatasetTableAdapters.FORNECEDORESTableAdapter()
        Me.PAISESTableAdapter = New Brirobex.BrirobexDatasetTableAdapters.PAISESTableAdapter()
        Me.TIPO_MOEDATableAdapter = New Brirobex.BrirobexDatasetTableAdapters.TIPO_MOEDATableAdapter()
        Me.COND_PAGAMENTOTableAdapter = New Brirobex.BrirobexDatasetTableAdapters.COND_PAGAMENTOTableAdapter()
        Me.TIPOS_IVATableAdapter = New Brirobex.BrirobexDatasetTableAdapters.TIPOS_IVATableAdapter()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.MenuStrip2 = New System.Windows.Forms.MenuStrip()
        Me.PesquisaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CódigoClienteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NomeClienteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripTextBox1 = New System.Windows.Forms.ToolStripTextBox()
        Me.TableAdapterManager = New Brirobex.BrirobexDatasetTableAdapters.TableAdapterManager()
        Me.ISENCOES_IVATableAdapter = New Brirobex.BrirobexDatasetTableAdapters.ISENCOES_IVATableAdapter()
        CodigoLabel = New System.Windows.Forms.Label()
        NomeLabel = New System.Windows.Forms.Label()
        MoradaLabel = New System.Windows.Forms.Label()
        Cod_PostalLabel = New System.Windows.Forms.Label()
        LocalidadeLabel = New System.Windows.Forms.Label()
        CidadeLabel = New System.Windows.Forms.Label()
        DistritoLabel = New System.Windows.Forms.Label()
        Telefone_1Label = New System.Windows.Forms.Label()
        Telefone_2Label = New System.Windows.Forms.Label()
        FaxLabel = New System.Windows.Forms.Label()
        TelemovelLabel = New System.Windows.Forms.Label()
        EmailLabel = New System.Windows.Forms.Label()
        NIFLabel = New System.Windows.Forms.Label()
        Data_CriacaoLabel = New System.Windows.Forms.Label()
        PaisLabel = New System.Windows.Forms.Label()
        MoedaLabel = New System.Windows.Forms.Label()
        PagamentoLabel = New System.Windows.Forms.Label()
        Dia_PagamentoLabel = New System.Windows.Forms.Label()
        ActivoLabel = New System.Windows.Forms.Label()
        Criado_porLabel = New System.Windows.Forms.Label()
        Nome_BancoLabel = New System.Windows.Forms.Label()
        NIBLabel = New System.Windows.Forms.Label()
        Morada_BancoLabel = New System.Windows.Forms.Label()
        Cod_Postal_BancoLabel = New System.Windows.Forms.Label()
        Localidade_BancoLabel = New System.Windows.Forms.Label()
        Distrito_BancoLabel = New System.Windows.Forms.Label()
        CodigoLabel1 = New System.Windows.Forms.Label()
        NomeLabel1 = New System.Windows.Forms.Label()
        Serie_FacturasLabel = New System.Windows.Forms.Label()
        NCopiasLabel = New System.Windows.Forms.Label()
        Percent_IRS_Serie_ALabel = New System.Windows.Forms.Label()
        Regime_IVALabel = New System.Windows.Forms.Label()
        Desconto_PPLabel = New System.Windows.Forms.Label()
        IBANLabel = New System.Windows.Forms.Label()
        SWIFTLabel = New System.Windows.Forms.Label()
        Desconto_1Label = New System.Windows.Forms.Label()
        Label2 = New System.Windows.Forms.Label()
        ContactoLabel = New System.Windows.Forms.Label()
        WwwLabel = New System.Windows.Forms.Label()
        Percent_RetencaoLabel = New System.Windows.Forms.Label()
        Label3 = New System.Windows.Forms.Label()
        Label5 = New System.Windows.Forms.Label()
        CType(Me.FORNECEDORESDataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FORNECEDORESBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BrirobexDataSet, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.COND_PAGAMENTOBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TIPO_MOEDABindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PAISESBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        CType(Me.ISENCOES_IVABindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TIPOS_IVABindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        CType(Me.FORNECEDORESBindingNavigator, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FORNECEDORESBindingNavigator.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.MenuStrip2.SuspendLayout()
        Me.SuspendLayout()
        'CodigoLabel
        resources.ApplyResources(CodigoLabel, "CodigoLabel")
        CodigoLabel.Name = "CodigoLabel"
        'NomeLabel
        resources.ApplyResources(NomeLabel, "NomeLabel")
        NomeLabel.Name = "NomeLabel"
        'MoradaLabel
        resources.ApplyResources(MoradaLabel, "MoradaLabel")
        MoradaLabel.Name = "MoradaLabel"
        'Cod_PostalLabel
        resources.ApplyResources(Cod_PostalLabel, "Cod_PostalLabel")
        Cod_PostalLabel.Name = "Cod_PostalLabel"
        'LocalidadeLabel
        resources.ApplyResources(LocalidadeLabel, "LocalidadeLabel")
        LocalidadeLabel.Name = "LocalidadeLabel"
        'CidadeLabel
        resources.ApplyResources(CidadeLabel, "CidadeLabel")
        CidadeLabel.Name = "CidadeLabel"
        'DistritoLabel
        resources.ApplyResources(DistritoLabel, "DistritoLabel")
        DistritoLabel.Name = "DistritoLabel"
        'Telefone_1Label
        resources.ApplyResources(Telefone_1Label, "Telefone_1Label")
        Telefone_1Label.Name = "Telefone_1Label"
        'Telefone_2Label
        resources.ApplyResources(Telefone_2Label, "Telefone_2Label")
        Telefone_2Label.Name = "Telefone_2Label"
        'FaxLabel
        resources.ApplyResources(FaxLabel, "FaxLabel")
        FaxLabel.Name = "FaxLabel"
        'TelemovelLabel
        resources.ApplyResources(TelemovelLabel, "TelemovelLabel")
        TelemovelLabel.Name = "TelemovelLabel"
        'EmailLabel
        resources.ApplyResources(EmailLabel, "EmailLabel")
        EmailLabel.Name = "EmailLabel"
        'NIFLabel
        resources.ApplyResources(NIFLabel, "NIFLabel")
        NIFLabel.Name = "NIFLabel"
        'Data_CriacaoLabel
        resources.ApplyResources(Data_CriacaoLabel, "Data_CriacaoLabel")
        Data_CriacaoLabel.Name = "Data_CriacaoLabel"
        'PaisLabel
        resources.ApplyResources(PaisLabel, "PaisLabel")
        PaisLabel.Name = "PaisLabel"
        'MoedaLabel
        resources.ApplyResources(MoedaLabel, "MoedaLabel")
        MoedaLabel.Name = "MoedaLabel"
        'PagamentoLabel
        resources.ApplyResources(PagamentoLabel, "PagamentoLabel")
        PagamentoLabel.Name = "PagamentoLabel"
        'Dia_PagamentoLabel
        resources.ApplyResources(Dia_PagamentoLabel, "Dia_PagamentoLabel")
        Dia_PagamentoLabel.Name = "Dia_PagamentoLabel"
        'ActivoLabel
        resources.ApplyResources(ActivoLabel, "ActivoLabel")
        ActivoLabel.Name = "ActivoLabel"
        'Criado_porLabel
        resources.ApplyResources(Criado_porLabel, "Criado_porLabel")
        Criado_porLabel.Name = "Criado_porLabel"
        'Nome_BancoLabel
        resources.ApplyResources(Nome_BancoLabel, "Nome_BancoLabel")
        Nome_BancoLabel.Name = "Nome_BancoLabel"
        'NIBLabel
        resources.ApplyResources(NIBLabel, "NIBLabel")
        NIBLabel.Name = "NIBLabel"
        'Morada_BancoLabel
        resources.ApplyResources(Morada_BancoLabel, "Morada_BancoLabel")
        Morada_BancoLabel.Name = "Morada_BancoLabel"
        'Cod_Postal_BancoLabel
        resources.ApplyResources(Cod_Postal_BancoLabel, "Cod_Postal_BancoLabel")
        Cod_Postal_BancoLabel.Name = "Cod_Postal_BancoLabel"
        'Localidade_BancoLabel
        resources.ApplyResources(Localidade_BancoLabel, "Localidade_BancoLabel")
        Localidade_BancoLabel.Name = "Localidade_BancoLabel"
        'Distrito_BancoLabel
        resources.ApplyResources(Distrito_BancoLabel, "Distrito_BancoLabel")
        Distrito_BancoLabel.Name = "Distrito_BancoLabel"
        'CodigoLabel1
        resources.ApplyResources(CodigoLabel1, "CodigoLabel1")
        CodigoLabel1.Name = "CodigoLabel1"
        'NomeLabel1
        resources.ApplyResources(NomeLabel1, "NomeLabel1")
        NomeLabel1.Name = "NomeLabel1"
        'Serie_FacturasLabel
        resources.ApplyResources(Serie_FacturasLabel, "Serie_FacturasLabel")
        Serie_FacturasLabel.Name = "Serie_FacturasLabel"
        'NCopiasLabel
        resources.ApplyResources(NCopiasLabel, "NCopiasLabel")
        NCopiasLabel.Name = "NCopiasLabel"
        'Percent_IRS_Serie_ALabel
        resources.ApplyResources(Percent_IRS_Serie_ALabel, "Percent_IRS_Serie_ALabel")
        Percent_IRS_Serie_ALabel.Name = "Percent_IRS_Serie_ALabel"
        'Regime_IVALabel
        resources.ApplyResources(Regime_IVALabel, "Regime_IVALabel")
        Regime_IVALabel.Name = "Regime_IVALabel"
        'Desconto_PPLabel
        resources.ApplyResources(Desconto_PPLabel, "Desconto_PPLabel")
        Desconto_PPLabel.Name = "Desconto_PPLabel"
        'IBANLabel
        resources.ApplyResources(IBANLabel, "IBANLabel")
        IBANLabel.Name = "IBANLabel"
        'SWIFTLabel
        resources.ApplyResources(SWIFTLabel, "SWIFTLabel")
        SWIFTLabel.Name = "SWIFTLabel"
        'Desconto_1Label
        resources.ApplyResources(Desconto_1Label, "Desconto_1Label")
        Desconto_1Label.Name = "Desconto_1Label"
        'Label2
        resources.ApplyResources(Label2, "Label2")
        Label2.Name = "Label2"
        'ContactoLabel
        resources.ApplyResources(ContactoLabel, "ContactoLabel")
        ContactoLabel.Name = "ContactoLabel"
        'WwwLabel
        resources.ApplyResources(WwwLabel, "WwwLabel")
        WwwLabel.Name = "WwwLabel"
        'Percent_RetencaoLabel
        resources.ApplyResources(Percent_RetencaoLabel, "Percent_RetencaoLabel")
        Percent_RetencaoLabel.Name = "Percent_RetencaoLabel"
        'Label3
        resources.ApplyResources(Label3, "Label3")
        Label3.Name = "Label3"
        'Label5
        resources.ApplyResources(Label5, "Label5")
        Label5.Name = "Label5"
        'FORNECEDORESDataGridView
        Me.FORNECEDORESDataGridView.AllowUserToAddRows = False
        Me.FORNECEDORESDataGridView.AllowUserToDeleteRows = False
        Me.FORNECEDORESDataGridView.AllowUserToResizeColumns = False
        Me.FORNECEDORESDataGridView.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.Beige
        Me.FORNECEDORESDataGridView.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.FORNECEDORESDataGridView.AutoGenerateColumns = False
        Me.FORNECEDORESDataGridView.BackgroundColor = System.Drawing.SystemColors.Control
        Me.FORNECEDORESDataGridView.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.FORNECEDORESDataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.FORNECEDORESDataGridView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.CodigoManual, Me.DataGridViewTextBoxColumn2, Me.DataGridViewTextBoxColumn9, Me.DataGridViewTextBoxColumn12, Me.DataGridViewTextBoxColumn13})
        Me.FORNECEDORESDataGridView.DataSource = Me.FORNECEDORESBindingSource
        resources.ApplyResources(Me.FORNECEDORESDataGridView, "FORNECEDORESDataGridView")
        Me.FORNECEDORESDataGridView.Name = "FORNECEDORESDataGridView"
        Me.FORNECEDORESDataGridView.ReadOnly = True
        Me.FORNECEDORESDataGridView.RowHeadersVisible = False
        Me.FORNECEDORESDataGridView.RowTemplate.Height = 25
        Me.FORNECEDORESDataGridView.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        'CodigoManual
        Me.CodigoManual.DataPropertyName = "Codigo_Manual"
        resources.ApplyResources(Me.CodigoManual, "CodigoManual")
        Me.CodigoManual.Name = "CodigoManual"
        Me.CodigoManual.ReadOnly = True
        'DataGridViewTextBoxColumn2
        Me.DataGridViewTextBoxColumn2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn2.DataPropertyName = "Nome"
        resources.ApplyResources(Me.DataGridViewTextBoxColumn2, "DataGridViewTextBoxColumn2")
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        'DataGridViewTextBoxColumn9
        Me.DataGridViewTextBoxColumn9.DataPropertyName = "Telefone_1"
        resources.ApplyResources(Me.DataGridViewTextBoxColumn9, "DataGridViewTextBoxColumn9")
        Me.DataGridViewTextBoxColumn9.Name = "DataGridViewTextBoxColumn9"
        Me.DataGridViewTextBoxColumn9.ReadOnly = True
        'DataGridViewTextBoxColumn12
        Me.DataGridViewTextBoxColumn12.DataPropertyName = "Fax"
        resources.ApplyResources(Me.DataGridViewTextBoxColumn12, "DataGridViewTextBoxColumn12")
        Me.DataGridViewTextBoxColumn12.Name = "DataGridViewTextBoxColumn12"
        Me.DataGridViewTextBoxColumn12.ReadOnly = True
        'DataGridViewTextBoxColumn13
        Me.DataGridViewTextBoxColumn13.DataPropertyName = "NIF"
        resources.ApplyResources(Me.DataGridViewTextBoxColumn13, "DataGridViewTextBoxColumn13")
        Me.DataGridViewTextBoxColumn13.Name = "DataGridViewTextBoxColumn13"
        Me.DataGridViewTextBoxColumn13.ReadOnly = True
        'FORNECEDORESBindingSource
        Me.FORNECEDORESBindingSource.DataMember = "FORNECEDORES"
        Me.FORNECEDORESBindingSource.DataSource = Me.BrirobexDataSet
        'BrirobexDataSet
        Me.BrirobexDataSet.DataSetName = "BrirobexDataSet"
        Me.BrirobexDataSet.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        'TabControl1
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        resources.ApplyResources(Me.TabControl1, "TabControl1")
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        'TabPage1
        resources.ApplyResources(Me.TabPage1, "TabPage1")
        Me.TabPage1.Controls.Add(Me.GroupBox3)
        Me.TabPage1.Controls.Add(Me.GroupBox2)
        Me.TabPage1.Controls.Add(Me.GroupBox1)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.UseVisualStyleBackColor = True
        'GroupBox3
        Me.GroupBox3.Controls.Add(Me.PagamentoComboBox)
        Me.GroupBox3.Controls.Add(Me.MoedaComboBox)
        Me.GroupBox3.Controls.Add(Me.PaisComboBox)
        Me.GroupBox3.Controls.Add(ContactoLabel)
        Me.GroupBox3.Controls.Add(Me.ContactoTextBox)
        Me.GroupBox3.Controls.Add(Me.Criado_porTextBox)
        Me.GroupBox3.Controls.Add(Desconto_PPLabel)
        Me.GroupBox3.Controls.Add(Me.Desconto_PPTextBox)
        Me.GroupBox3.Controls.Add(Me.TextBox1)
        Me.GroupBox3.Controls.Add(Criado_porLabel)
        Me.GroupBox3.Controls.Add(ActivoLabel)
        Me.GroupBox3.Controls.Add(Me.ActivoCheckBox)
        Me.GroupBox3.Controls.Add(Dia_PagamentoLabel)
        Me.GroupBox3.Controls.Add(Me.Dia_PagamentoTextBox)
        Me.GroupBox3.Controls.Add(PagamentoLabel)
        Me.GroupBox3.Controls.Add(MoedaLabel)
        Me.GroupBox3.Controls.Add(PaisLabel)
        Me.GroupBox3.Controls.Add(Data_CriacaoLabel)
        Me.GroupBox3.Controls.Add(Me.Data_CriacaoDateTimePicker)
        Me.GroupBox3.Controls.Add(NIFLabel)
        Me.GroupBox3.Controls.Add(Me.NIFTextBox)
        resources.ApplyResources(Me.GroupBox3, "GroupBox3")
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.TabStop = False
        'PagamentoComboBox
        Me.PagamentoComboBox.DataBindings.Add(New System.Windows.Forms.Binding("SelectedValue", Me.FORNECEDORESBindingSource, "Pagamento", True))
        Me.PagamentoComboBox.DataSource = Me.COND_PAGAMENTOBindingSource
        Me.PagamentoComboBox.DisplayMember = "Descricao"
        Me.PagamentoComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.PagamentoComboBox.FormattingEnabled = True
        resources.ApplyResources(Me.PagamentoComboBox, "PagamentoComboBox")
        Me.PagamentoComboBox.Name = "PagamentoComboBox"
        Me.PagamentoComboBox.ValueMember = "Codigo"
        'COND_PAGAMENTOBindingSource
        Me.COND_PAGAMENTOBindingSource.DataMember = "COND_PAGAMENTO"
        Me.COND_PAGAMENTOBindingSource.DataSource = Me.BrirobexDataSet
        'MoedaComboBox
        Me.MoedaComboBox.DataBindings.Add(New System.Windows.Forms.Binding("SelectedValue", Me.FORNECEDORESBindingSource, "Moeda", True))
        Me.MoedaComboBox.DataSource = Me.TIPO_MOEDABindingSource
        Me.MoedaComboBox.DisplayMember = "Descricao"
        Me.MoedaComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.MoedaComboBox.FormattingEnabled = True
        resources.ApplyResources(Me.MoedaComboBox, "MoedaComboBox")
        Me.MoedaComboBox.Name = "MoedaComboBox"
        Me.MoedaComboBox.ValueMember = "Codigo"
        'TIPO_MOEDABindingSource
        Me.TIPO_MOEDABindingSource.DataMember = "TIPO_MOEDA"
        Me.TIPO_MOEDABindingSource.DataSource = Me.BrirobexDataSet
        'PaisComboBox
        Me.PaisComboBox.DataBindings.Add(New System.Windows.Forms.Binding("SelectedValue", Me.FORNECEDORESBindingSource, "Pais", True))
        Me.PaisComboBox.DataSource = Me.PAISESBindingSource
        Me.PaisComboBox.DisplayMember = "Nome"
        Me.PaisComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.PaisComboBox.FormattingEnabled = True
        resources.ApplyResources(Me.PaisComboBox, "PaisComboBox")
        Me.PaisComboBox.Name = "PaisComboBox"
        Me.PaisComboBox.ValueMember = "Nome"
        'PAISESBindingSource
        Me.PAISESBindingSource.DataMember = "PAISES"
        Me.PAISESBindingSource.DataSource = Me.BrirobexDataSet
        'ContactoTextBox
        Me.ContactoTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.FORNECEDORESBindingSource, "Contacto", True))
        resources.ApplyResources(Me.ContactoTextBox, "ContactoTextBox")
        Me.ContactoTextBox.Name = "ContactoTextBox"
        'Criado_porTextBox
        Me.Criado_porTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.FORNECEDORESBindingSource, "Criado_por", True))
        resources.ApplyResources(Me.Criado_porTextBox, "Criado_porTextBox")
        Me.Criado_porTextBox.Name = "Criado_porTextBox"
        Me.Criado_porTextBox.ReadOnly = True
        'Desconto_PPTextBox
        Me.Desconto_PPTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.FORNECEDORESBindingSource, "Desconto_PP", True))
        resources.ApplyResources(Me.Desconto_PPTextBox, "Desconto_PPTextBox")
        Me.Desconto_PPTextBox.Name = "Desconto_PPTextBox"
        'TextBox1
        resources.ApplyResources(Me.TextBox1, "TextBox1")
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.ReadOnly = True
        'ActivoCheckBox
        Me.ActivoCheckBox.DataBindings.Add(New System.Windows.Forms.Binding("CheckState", Me.FORNECEDORESBindingSource, "Activo", True))
        resources.ApplyResources(Me.ActivoCheckBox, "ActivoCheckBox")
        Me.ActivoCheckBox.Name = "ActivoCheckBox"
        'Dia_PagamentoTextBox
        Me.Dia_PagamentoTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.FORNECEDORESBindingSource, "Dia_Pagamento", True))
        resources.ApplyResources(Me.Dia_PagamentoTextBox, "Dia_PagamentoTextBox")
        Me.Dia_PagamentoTextBox.Name = "Dia_PagamentoTextBox"
        'Data_CriacaoDateTimePicker
        Me.Data_CriacaoDateTimePicker.DataBindings.Add(New System.Windows.Forms.Binding("Value", Me.FORNECEDORESBindingSource, "Data_Criacao", True))
        Me.Data_CriacaoDateTimePicker.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        resources.ApplyResources(Me.Data_CriacaoDateTimePicker, "Data_CriacaoDateTimePicker")
        Me.Data_CriacaoDateTimePicker.Name = "Data_CriacaoDateTimePicker"
        'NIFTextBox
        Me.NIFTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.FORNECEDORESBindingSource, "NIF", True))
        resources.ApplyResources(Me.NIFTextBox, "NIFTextBox")
        Me.NIFTextBox.Name = "NIFTextBox"
        'GroupBox2
        Me.GroupBox2.Controls.Add(WwwLabel)
        Me.GroupBox2.Controls.Add(Me.WwwTextBox)
        Me.GroupBox2.Controls.Add(EmailLabel)
        Me.GroupBox2.Controls.Add(Me.EmailTextBox)
        Me.GroupBox2.Controls.Add(TelemovelLabel)
        Me.GroupBox2.Controls.Add(Me.TelemovelTextBox)
        Me.GroupBox2.Controls.Add(FaxLabel)
        Me.GroupBox2.Controls.Add(Me.FaxTextBox)
        Me.GroupBox2.Controls.Add(Telefone_2Label)
        Me.GroupBox2.Controls.Add(Me.Telefone_2TextBox)
        Me.GroupBox2.Controls.Add(Telefone_1Label)
        Me.GroupBox2.Controls.Add(Me.Telefone_1TextBox)
        Me.GroupBox2.Controls.Add(DistritoLabel)
        Me.GroupBox2.Controls.Add(Me.DistritoTextBox)
        Me.GroupBox2.Controls.Add(CidadeLabel)
        Me.GroupBox2.Controls.Add(Me.CidadeTextBox)
        Me.GroupBox2.Controls.Add(LocalidadeLabel)
        Me.GroupBox2.Controls.Add(Me.LocalidadeTextBox)
        Me.GroupBox2.Controls.Add(Cod_PostalLabel)
        Me.GroupBox2.Controls.Add(Me.Cod_PostalMaskedTextBox)
        Me.GroupBox2.Controls.Add(MoradaLabel)
        Me.GroupBox2.Controls.Add(Me.MoradaTextBox)
        resources.ApplyResources(Me.GroupBox2, "GroupBox2")
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.TabStop = False
        'WwwTextBox
        Me.WwwTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.FORNECEDORESBindingSource, "www", True))
        resources.ApplyResources(Me.WwwTextBox, "WwwTextBox")
        Me.WwwTextBox.Name = "WwwTextBox"
        'EmailTextBox
        Me.EmailTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.FORNECEDORESBindingSource, "Email", True))
        resources.ApplyResources(Me.EmailTextBox, "EmailTextBox")
        Me.EmailTextBox.Name = "EmailTextBox"
        'TelemovelTextBox
        Me.TelemovelTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.FORNECEDORESBindingSource, "Telemovel", True))
        resources.ApplyResources(Me.TelemovelTextBox, "TelemovelTextBox")
        Me.TelemovelTextBox.Name = "TelemovelTextBox"
        'FaxTextBox
        Me.FaxTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.FORNECEDORESBindingSource, "Fax", True))
        resources.ApplyResources(Me.FaxTextBox, "FaxTextBox")
        Me.FaxTextBox.Name = "FaxTextBox"
        'Telefone_2TextBox
        Me.Telefone_2TextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.FORNECEDORESBindingSource, "Telefone_2", True))
        resources.ApplyResources(Me.Telefone_2TextBox, "Telefone_2TextBox")
        Me.Telefone_2TextBox.Name = "Telefone_2TextBox"
        'Telefone_1TextBox
        Me.Telefone_1TextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.FORNECEDORESBindingSource, "Telefone_1", True))
        resources.ApplyResources(Me.Telefone_1TextBox, "Telefone_1TextBox")
        Me.Telefone_1TextBox.Name = "Telefone_1TextBox"
        'DistritoTextBox
        Me.DistritoTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.FORNECEDORESBindingSource, "Distrito", True))
        resources.ApplyResources(Me.DistritoTextBox, "DistritoTextBox")
        Me.DistritoTextBox.Name = "DistritoTextBox"
        'CidadeTextBox
        Me.CidadeTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.FORNECEDORESBindingSource, "Cidade", True))
        resources.ApplyResources(Me.CidadeTextBox, "CidadeTextBox")
        Me.CidadeTextBox.Name = "CidadeTextBox"
        'LocalidadeTextBox
        Me.LocalidadeTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.FORNECEDORESBindingSource, "Localidade", True))
        resources.ApplyResources(Me.LocalidadeTextBox, "LocalidadeTextBox")
        Me.LocalidadeTextBox.Name = "LocalidadeTextBox"
        'Cod_PostalMaskedTextBox
        Me.Cod_PostalMaskedTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.FORNECEDORESBindingSource, "Cod_Postal", True))
        resources.ApplyResources(Me.Cod_PostalMaskedTextBox, "Cod_PostalMaskedTextBox")
        Me.Cod_PostalMaskedTextBox.Name = "Cod_PostalMaskedTextBox"
        'MoradaTextBox
        Me.MoradaTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.FORNECEDORESBindingSource, "Morada", True))
        resources.ApplyResources(Me.MoradaTextBox, "MoradaTextBox")
        Me.MoradaTextBox.Name = "MoradaTextBox"
        'GroupBox1
        Me.GroupBox1.Controls.Add(Me.Codigo_ManualTextBox)
        Me.GroupBox1.Controls.Add(Me.EstrangeiroRadioButton)
        Me.GroupBox1.Controls.Add(Me.NacionalRadioButton)
        Me.GroupBox1.Controls.Add(NomeLabel)
        Me.GroupBox1.Controls.Add(Me.NomeTextBox)
        Me.GroupBox1.Controls.Add(CodigoLabel)
        Me.GroupBox1.Controls.Add(Me.CodigoTextBox)
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        'Codigo_ManualTextBox
        Me.Codigo_ManualTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.FORNECEDORESBindingSource, "Codigo_Manual", True))
        resources.ApplyResources(Me.Codigo_ManualTextBox, "Codigo_ManualTextBox")
        Me.Codigo_ManualTextBox.Name = "Codigo_ManualTextBox"
        'EstrangeiroRadioButton
        Me.EstrangeiroRadioButton.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.FORNECEDORESBindingSource, "Estrangeiro", True))
        resources.ApplyResources(Me.EstrangeiroRadioButton, "EstrangeiroRadioButton")
        Me.EstrangeiroRadioButton.Name = "EstrangeiroRadioButton"
        'NacionalRadioButton
        Me.NacionalRadioButton.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.FORNECEDORESBindingSource, "Nacional", True))
        resources.ApplyResources(Me.NacionalRadioButton, "NacionalRadioButton")
        Me.NacionalRadioButton.Name = "NacionalRadioButton"
        'NomeTextBox
        Me.NomeTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.FORNECEDORESBindingSource, "Nome", True))
        resources.ApplyResources(Me.NomeTextBox, "NomeTextBox")
        Me.NomeTextBox.Name = "NomeTextBox"
        'CodigoTextBox
        Me.CodigoTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.FORNECEDORESBindingSource, "Codigo", True))
        resources.ApplyResources(Me.CodigoTextBox, "CodigoTextBox")
        Me.CodigoTextBox.Name = "CodigoTextBox"
        Me.CodigoTextBox.ReadOnly = True
        'TabPage2
        resources.ApplyResources(Me.TabPage2, "TabPage2")
        Me.TabPage2.Controls.Add(Me.GroupBox5)
        Me.TabPage2.Controls.Add(Me.GroupBox4)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.UseVisualStyleBackColor = True
        'GroupBox5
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
        'Distrito_BancoTextBox
        Me.Distrito_BancoTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.FORNECEDORESBindingSource, "Distrito_Banco", True))
        resources.ApplyResources(Me.Distrito_BancoTextBox, "Distrito_BancoTextBox")
        Me.Distrito_BancoTextBox.Name = "Distrito_BancoTextBox"
        'Localidade_BancoTextBox
        Me.Localidade_BancoTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.FORNECEDORESBindingSource, "Localidade_Banco", True))
        resources.ApplyResources(Me.Localidade_BancoTextBox, "Localidade_BancoTextBox")
        Me.Localidade_BancoTextBox.Name = "Localidade_BancoTextBox"
        'Cod_Postal_BancoMaskedTextBox
        Me.Cod_Postal_BancoMaskedTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.FORNECEDORESBindingSource, "Cod_Postal_Banco", True))
        resources.ApplyResources(Me.Cod_Postal_BancoMaskedTextBox, "Cod_Postal_BancoMaskedTextBox")
        Me.Cod_Postal_BancoMaskedTextBox.Name = "Cod_Postal_BancoMaskedTextBox"
        'Morada_BancoTextBox
        Me.Morada_BancoTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.FORNECEDORESBindingSource, "Morada_Banco", True))
        resources.ApplyResources(Me.Morada_BancoTextBox, "Morada_BancoTextBox")
        Me.Morada_BancoTextBox.Name = "Morada_BancoTextBox"
        'GroupBox4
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
        'SWIFTTextBox
        Me.SWIFTTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.FORNECEDORESBindingSource, "SWIFT", True))
        resources.ApplyResources(Me.SWIFTTextBox, "SWIFTTextBox")
        Me.SWIFTTextBox.Name = "SWIFTTextBox"
        'IBANTextBox
        Me.IBANTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.FORNECEDORESBindingSource, "IBAN", True))
        resources.ApplyResources(Me.IBANTextBox, "IBANTextBox")
        Me.IBANTextBox.Name = "IBANTextBox"
        'NIBMaskedTextBox
        Me.NIBMaskedTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.FORNECEDORESBindingSource, "NIB", True))
        resources.ApplyResources(Me.NIBMaskedTextBox, "NIBMaskedTextBox")
        Me.NIBMaskedTextBox.Name = "NIBMaskedTextBox"
        'Nome_BancoTextBox
        Me.Nome_BancoTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.FORNECEDORESBindingSource, "Nome_Banco", True))
        resources.ApplyResources(Me.Nome_BancoTextBox, "Nome_BancoTextBox")
        Me.Nome_BancoTextBox.Name = "Nome_BancoTextBox"
        'TabPage3
        resources.ApplyResources(Me.TabPage3, "TabPage3")
        Me.TabPage3.Controls.Add(Me.GroupBox8)
        Me.TabPage3.Controls.Add(Me.GroupBox7)
        Me.TabPage3.Controls.Add(Me.GroupBox6)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.UseVisualStyleBackColor = True
        'GroupBox8
        Me.GroupBox8.Controls.Add(Label5)
        Me.GroupBox8.Controls.Add(Me.RIsencaoComboBox1)
        Me.GroupBox8.Controls.Add(Me.Regime_IVAComboBox)
        Me.GroupBox8.Controls.Add(Regime_IVALabel)
        resources.ApplyResources(Me.GroupBox8, "GroupBox8")
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.TabStop = False
        'RIsencaoComboBox1
        Me.RIsencaoComboBox1.DataBindings.Add(New System.Windows.Forms.Binding("SelectedValue", Me.FORNECEDORESBindingSource, "RIsencao", True))
        Me.RIsencaoComboBox1.DataSource = Me.ISENCOES_IVABindingSource
        Me.RIsencaoComboBox1.DisplayMember = "Mencao_Doc"
        Me.RIsencaoComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.RIsencaoComboBox1.FormattingEnabled = True
        resources.ApplyResources(Me.RIsencaoComboBox1, "RIsencaoComboBox1")
        Me.RIsencaoComboBox1.Name = "RIsencaoComboBox1"
        Me.RIsencaoComboBox1.ValueMember = "Mencao_Doc"
        'ISENCOES_IVABindingSource
        Me.ISENCOES_IVABindingSource.DataMember = "ISENCOES_IVA"
        Me.ISENCOES_IVABindingSource.DataSource = Me.BrirobexDataSet
        'Regime_IVAComboBox
        Me.Regime_IVAComboBox.DataBindings.Add(New System.Windows.Forms.Binding("SelectedValue", Me.FORNECEDORESBindingSource, "Regime_IVA", True))
        Me.Regime_IVAComboBox.DataSource = Me.TIPOS_IVABindingSource
        Me.Regime_IVAComboBox.DisplayMember = "Descricao"
        Me.Regime_IVAComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Regime_IVAComboBox.FormattingEnabled = True
        resources.ApplyResources(Me.Regime_IVAComboBox, "Regime_IVAComboBox")
        Me.Regime_IVAComboBox.Name = "Regime_IVAComboBox"
        Me.Regime_IVAComboBox.ValueMember = "Codigo"
        'TIPOS_IVABindingSource
        Me.TIPOS_IVABindingSource.DataMember = "TIPOS_IVA"
        Me.TIPOS_IVABindingSource.DataSource = Me.BrirobexDataSet
        'GroupBox7
        Me.GroupBox7.Controls.Add(Label3)
        Me.GroupBox7.Controls.Add(Percent_RetencaoLabel)
        Me.GroupBox7.Controls.Add(Me.Percent_RetencaoTextBox)
        Me.GroupBox7.Controls.Add(Label2)
        Me.GroupBox7.Controls.Add(Me.Desconto_3TextBox)
        Me.GroupBox7.Controls.Add(Me.Desconto_2TextBox)
        Me.GroupBox7.Controls.Add(Desconto_1Label)
        Me.GroupBox7.Controls.Add(Me.Desconto_1TextBox)
        Me.GroupBox7.Controls.Add(Me.Label1)
        Me.GroupBox7.Controls.Add(Percent_IRS_Serie_ALabel)
        Me.GroupBox7.Controls.Add(Me.Percent_IRS_Serie_ATextBox)
        Me.GroupBox7.Controls.Add(NCopiasLabel)
        Me.GroupBox7.Controls.Add(Me.NCopiasTextBox)
        Me.GroupBox7.Controls.Add(Serie_FacturasLabel)
        Me.GroupBox7.Controls.Add(Me.Serie_FacturasTextBox)
        resources.ApplyResources(Me.GroupBox7, "GroupBox7")
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.TabStop = False
        'Percent_RetencaoTextBox
        Me.Percent_RetencaoTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.FORNECEDORESBindingSource, "Percent_Retencao", True))
        resources.ApplyResources(Me.Percent_RetencaoTextBox, "Percent_RetencaoTextBox")
        Me.Percent_RetencaoTextBox.Name = "Percent_RetencaoTextBox"
        'Desconto_3TextBox
        Me.Desconto_3TextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.FORNECEDORESBindingSource, "Desconto_3", True))
        resources.ApplyResources(Me.Desconto_3TextBox, "Desconto_3TextBox")
        Me.Desconto_3TextBox.Name = "Desconto_3TextBox"
        'Desconto_2TextBox
        Me.Desconto_2TextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.FORNECEDORESBindingSource, "Desconto_2", True))
        resources.ApplyResources(Me.Desconto_2TextBox, "Desconto_2TextBox")
        Me.Desconto_2TextBox.Name = "Desconto_2TextBox"
        'Desconto_1TextBox
        Me.Desconto_1TextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.FORNECEDORESBindingSource, "Desconto_1", True))
        resources.ApplyResources(Me.Desconto_1TextBox, "Desconto_1TextBox")
        Me.Desconto_1TextBox.Name = "Desconto_1TextBox"
        'Label1
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        'Percent_IRS_Serie_ATextBox
        Me.Percent_IRS_Serie_ATextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.FORNECEDORESBindingSource, "Percent_IRS_Serie_A", True))
        resources.ApplyResources(Me.Percent_IRS_Serie_ATextBox, "Percent_IRS_Serie_ATextBox")
        Me.Percent_IRS_Serie_ATextBox.Name = "Percent_IRS_Serie_ATextBox"
        'NCopiasTextBox
        Me.NCopiasTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.FORNECEDORESBindingSource, "NCopias", True))
        resources.ApplyResources(Me.NCopiasTextBox, "NCopiasTextBox")
        Me.NCopiasTextBox.Name = "NCopiasTextBox"
        'Serie_FacturasTextBox
        Me.Serie_FacturasTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.FORNECEDORESBindingSource, "Serie_Facturas", True))
        resources.ApplyResources(Me.Serie_FacturasTextBox, "Serie_FacturasTextBox")
        Me.Serie_FacturasTextBox.Name = "Serie_FacturasTextBox"
        'GroupBox6
        Me.GroupBox6.Controls.Add(NomeLabel1)
        Me.GroupBox6.Controls.Add(Me.NomeTextBox1)
        Me.GroupBox6.Controls.Add(CodigoLabel1)
        Me.GroupBox6.Controls.Add(Me.CodigoTextBox1)
        resources.ApplyResources(Me.GroupBox6, "GroupBox6")
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.TabStop = False
        'NomeTextBox1
        Me.NomeTextBox1.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.FORNECEDORESBindingSource, "Nome", True))
        resources.ApplyResources(Me.NomeTextBox1, "NomeTextBox1")
        Me.NomeTextBox1.Name = "NomeTextBox1"
        Me.NomeTextBox1.ReadOnly = True
        'CodigoTextBox1
        Me.CodigoTextBox1.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.FORNECEDORESBindingSource, "Codigo_Manual", True))
        resources.ApplyResources(Me.CodigoTextBox1, "CodigoTextBox1")
        Me.CodigoTextBox1.Name = "CodigoTextBox1"
        Me.CodigoTextBox1.ReadOnly = True
        'TabPage4
        Me.TabPage4.Controls.Add(Me.ObservacoesTextBox)
        resources.ApplyResources(Me.TabPage4, "TabPage4")
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.UseVisualStyleBackColor = True
        'ObservacoesTextBox
        Me.ObservacoesTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.FORNECEDORESBindingSource, "Observacoes", True))
        resources.ApplyResources(Me.ObservacoesTextBox, "ObservacoesTextBox")
        Me.ObservacoesTextBox.Name = "ObservacoesTextBox"
        'FORNECEDORESBindingNavigator
        Me.FORNECEDORESBindingNavigator.AddNewItem = Nothing
        resources.ApplyResources(Me.FORNECEDORESBindingNavigator, "FORNECEDORESBindingNavigator")
        Me.FORNECEDORESBindingNavigator.BindingSource = Me.FORNECEDORESBindingSource
        Me.FORNECEDORESBindingNavigator.CountItem = Nothing
        Me.FORNECEDORESBindingNavigator.DeleteItem = Nothing
        Me.FORNECEDORESBindingNavigator.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.FORNECEDORESBindingNavigator.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.FORNECEDORESBindingNavigator.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BindingNavigatorAddNewItem, Me.BindingNavigatorDeleteItem, Me.FORNECEDORESBindingNavigatorSaveItem, Me.ToolStripDropDownButton1, Me.ToolStripButton4, Me.ToolStripSeparator1, Me.ToolStripButton1, Me.ToolStripSeparator2, Me.ToolStripButton2})
        Me.FORNECEDORESBindingNavigator.MoveFirstItem = Nothing
        Me.FORNECEDORESBindingNavigator.MoveLastItem = Nothing
        Me.FORNECEDORESBindingNavigator.MoveNextItem = Nothing
        Me.FORNECEDORESBindingNavigator.MovePreviousItem = Nothing
        Me.FORNECEDORESBindingNavigator.Name = "FORNECEDORESBindingNavigator"
        Me.FORNECEDORESBindingNavigator.PositionItem = Nothing
        Me.FORNECEDORESBindingNavigator.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        'BindingNavigatorAddNewItem
        Me.BindingNavigatorAddNewItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BindingNavigatorAddNewItem.Image = My.Resources.Resources.add
        Me.BindingNavigatorAddNewItem.Name = "BindingNavigatorAddNewItem"
        resources.ApplyResources(Me.BindingNavigatorAddNewItem, "BindingNavigatorAddNewItem")
        'BindingNavigatorDeleteItem
        Me.BindingNavigatorDeleteItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BindingNavigatorDeleteItem.Image = My.Resources.Resources.delete
        resources.ApplyResources(Me.BindingNavigatorDeleteItem, "BindingNavigatorDeleteItem")
        Me.BindingNavigatorDeleteItem.Name = "BindingNavigatorDeleteItem"
        'FORNECEDORESBindingNavigatorSaveItem
        Me.FORNECEDORESBindingNavigatorSaveItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.FORNECEDORESBindingNavigatorSaveItem, "FORNECEDORESBindingNavigatorSaveItem")
        Me.FORNECEDORESBindingNavigatorSaveItem.Image = My.Resources.Resources.save
        Me.FORNECEDORESBindingNavigatorSaveItem.Name = "FORNECEDORESBindingNavigatorSaveItem"
        'ToolStripDropDownButton1
        Me.ToolStripDropDownButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripDropDownButton1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.GeralToolStripMenuItem, Me.SeleccionadosToolStripMenuItem, Me.ToolStripMenuItem2, Me.EtiquetasToolStripMenuItem, Me.CartasTipoToolStripMenuItem})
        Me.ToolStripDropDownButton1.Image = My.Resources.Resources.printer1
        resources.ApplyResources(Me.ToolStripDropDownButton1, "ToolStripDropDownButton1")
        Me.ToolStripDropDownButton1.Name = "ToolStripDropDownButton1"
        'GeralToolStripMenuItem
        Me.GeralToolStripMenuItem.Name = "GeralToolStripMenuItem"
        resources.ApplyResources(Me.GeralToolStripMenuItem, "GeralToolStripMenuItem")
        'SeleccionadosToolStripMenuItem
        Me.SeleccionadosToolStripMenuItem.Name = "SeleccionadosToolStripMenuItem"
        resources.ApplyResources(Me.SeleccionadosToolStripMenuItem, "SeleccionadosToolStripMenuItem")
        'ToolStripMenuItem2
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        resources.ApplyResources(Me.ToolStripMenuItem2, "ToolStripMenuItem2")
        'EtiquetasToolStripMenuItem
        Me.EtiquetasToolStripMenuItem.Name = "EtiquetasToolStripMenuItem"
        resources.ApplyResources(Me.EtiquetasToolStripMenuItem, "EtiquetasToolStripMenuItem")
        'CartasTipoToolStripMenuItem
        Me.CartasTipoToolStripMenuItem.Name = "CartasTipoToolStripMenuItem"
        resources.ApplyResources(Me.CartasTipoToolStripMenuItem, "CartasTipoToolStripMenuItem")
        'ToolStripButton4
        Me.ToolStripButton4.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton4.Image = My.Resources.Resources.internet
        resources.ApplyResources(Me.ToolStripButton4, "ToolStripButton4")
        Me.ToolStripButton4.Name = "ToolStripButton4"
        'ToolStripSeparator1
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        resources.ApplyResources(Me.ToolStripSeparator1, "ToolStripSeparator1")
        'ToolStripButton1
        Me.ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton1.Image = My.Resources.Resources.reload
        resources.ApplyResources(Me.ToolStripButton1, "ToolStripButton1")
        Me.ToolStripButton1.Name = "ToolStripButton1"
        'ToolStripSeparator2
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        resources.ApplyResources(Me.ToolStripSeparator2, "ToolStripSeparator2")
        'ToolStripButton2
        Me.ToolStripButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.ToolStripButton2, "ToolStripButton2")
        Me.ToolStripButton2.Image = My.Resources.Resources.cancel
        Me.ToolStripButton2.Name = "ToolStripButton2"
        'FORNECEDORESTableAdapter
        Me.FORNECEDORESTableAdapter.ClearBeforeFill = True
        'PAISESTableAdapter
        Me.PAISESTableAdapter.ClearBeforeFill = True
        'TIPO_MOEDATableAdapter
        Me.TIPO_MOEDATableAdapter.ClearBeforeFill = True
        'COND_PAGAMENTOTableAdapter
        Me.COND_PAGAMENTOTableAdapter.ClearBeforeFill = True
        'TIPOS_IVATableAdapter
        Me.TIPOS_IVATableAdapter.ClearBeforeFill = True
        'Panel1
        Me.Panel1.Controls.Add(Me.FORNECEDORESDataGridView)
        Me.Panel1.Controls.Add(Me.MenuStrip2)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        'MenuStrip2
        Me.MenuStrip2.AllowMerge = False
        resources.ApplyResources(Me.MenuStrip2, "MenuStrip2")
        Me.MenuStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PesquisaToolStripMenuItem, Me.ToolStripTextBox1})
        Me.MenuStrip2.Name = "MenuStrip2"
        Me.MenuStrip2.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        'PesquisaToolStripMenuItem
        Me.PesquisaToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CódigoClienteToolStripMenuItem, Me.NomeClienteToolStripMenuItem, Me.ToolStripMenuItem1})
        resources.ApplyResources(Me.PesquisaToolStripMenuItem, "PesquisaToolStripMenuItem")
        Me.PesquisaToolStripMenuItem.Name = "PesquisaToolStripMenuItem"
        'CódigoClienteToolStripMenuItem
        Me.CódigoClienteToolStripMenuItem.CheckOnClick = True
        Me.CódigoClienteToolStripMenuItem.Name = "CódigoClienteToolStripMenuItem"
        resources.ApplyResources(Me.CódigoClienteToolStripMenuItem, "CódigoClienteToolStripMenuItem")
        'NomeClienteToolStripMenuItem
        Me.NomeClienteToolStripMenuItem.Checked = True
        Me.NomeClienteToolStripMenuItem.CheckOnClick = True
        Me.NomeClienteToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.NomeClienteToolStripMenuItem.Name = "NomeClienteToolStripMenuItem"
        resources.ApplyResources(Me.NomeClienteToolStripMenuItem, "NomeClienteToolStripMenuItem")
        'ToolStripMenuItem1
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        resources.ApplyResources(Me.ToolStripMenuItem1, "ToolStripMenuItem1")
        'ToolStripTextBox1
        Me.ToolStripTextBox1.BackColor = System.Drawing.Color.Beige
        resources.ApplyResources(Me.ToolStripTextBox1, "ToolStripTextBox1")
        Me.ToolStripTextBox1.Name = "ToolStripTextBox1"
        'TableAdapterManager
        Me.TableAdapterManager.ABRVDOCSTableAdapter = Nothing
        Me.TableAdapterManager.AGRAVAMENTOS_LINHATableAdapter = Nothing
        Me.TableAdapterManager.ARMAZENSTableAdapter = Nothing
        Me.TableAdapterManager.BackupDataSetBeforeUpdate = False
        Me.TableAdapterManager.BANCOSTableAdapter = Nothing
        Me.TableAdapterManager.CATEGORIASTableAdapter = Nothing
        Me.TableAdapterManager.CAVALETESTableAdapter = Nothing
        Me.TableAdapterManager.CLIENTESTableAdapter = Nothing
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
        Me.TableAdapterManager.FORNECEDORESTableAdapter = Me.FORNECEDORESTableAdapter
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
        Me.TableAdapterManager.TBPRECOS_CBTableAdapter = Nothing
        Me.TableAdapterManager.TBPRECOS_LNTableAdapter = Nothing
        Me.TableAdapterManager.TIPO_MOEDATableAdapter = Me.TIPO_MOEDATableAdapter
        Me.TableAdapterManager.TIPO_RAPPELTableAdapter = Nothing
        Me.TableAdapterManager.TIPOS_ARTIGOSTableAdapter = Nothing
        Me.TableAdapterManager.TIPOS_CLIENTETableAdapter = Nothing
        Me.TableAdapterManager.TIPOS_DESCONTOSTableAdapter = Nothing
        Me.TableAdapterManager.TIPOS_DOCUMENTOSTableAdapter = Nothing
        Me.TableAdapterManager.TIPOS_IVATableAdapter = Me.TIPOS_IVATableAdapter
        Me.TableAdapterManager.TIPOS_PRODUTOS_INVENTARIOTableAdapter = Nothing
        Me.TableAdapterManager.TIPOS_PRODUTOSTableAdapter = Nothing
        Me.TableAdapterManager.TRANSFORM_CBTableAdapter = Nothing
        Me.TableAdapterManager.TRANSFORM_LNTableAdapter = Nothing
        Me.TableAdapterManager.UMEDIDATableAdapter = Nothing
        Me.TableAdapterManager.UpdateOrder = Brirobex.BrirobexDatasetTableAdapters.TableAdapterManager.UpdateOrderOption.InsertUpdateDelete
        Me.TableAdapterManager.VIATURASTableAdapter = Nothing
        Me.TableAdapterManager.ZONASTableAdapter = Nothing
        'ISENCOES_IVATableAdapter
        Me.ISENCOES_IVATableAdapter.ClearBeforeFill = True
        'Fornecedores
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.FORNECEDORESBindingNavigator)
        Me.Controls.Add(Me.TabControl1)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "Fornecedores"
        CType(Me.FORNECEDORESDataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FORNECEDORESBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BrirobexDataSet, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.COND_PAGAMENTOBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TIPO_MOEDABindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PAISESBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        CType(Me.ISENCOES_IVABindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TIPOS_IVABindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        CType(Me.FORNECEDORESBindingNavigator, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FORNECEDORESBindingNavigator.ResumeLayout(False)
        Me.FORNECEDORESBindingNavigator.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.MenuStrip2.ResumeLayout(False)
        Me.MenuStrip2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
