<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Vendedores
    Inherits DevComponents.DotNetBar.Office2007Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim CodigoLabel As System.Windows.Forms.Label
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Vendedores))
        Dim NomeLabel As System.Windows.Forms.Label
        Dim MoradaLabel As System.Windows.Forms.Label
        Dim LocalidadeLabel As System.Windows.Forms.Label
        Dim Cod_PostalLabel As System.Windows.Forms.Label
        Dim CidadeLabel As System.Windows.Forms.Label
        Dim DistritoLabel As System.Windows.Forms.Label
        Dim EmailLabel As System.Windows.Forms.Label
        Dim TelefoneLabel As System.Windows.Forms.Label
        Dim TelemovelLabel As System.Windows.Forms.Label
        Dim NIFLabel As System.Windows.Forms.Label
        Dim Data_CriacaoLabel As System.Windows.Forms.Label
        Dim Criado_porLabel As System.Windows.Forms.Label
        Dim IRS_IRCLabel As System.Windows.Forms.Label
        Dim ActivoLabel As System.Windows.Forms.Label
        Dim VendedorLabel As System.Windows.Forms.Label
        Dim Nome_BancoLabel As System.Windows.Forms.Label
        Dim NIBLabel As System.Windows.Forms.Label
        Dim Morada_BancoLabel As System.Windows.Forms.Label
        Dim Localidade_BancoLabel As System.Windows.Forms.Label
        Dim Distrito_BancoLabel As System.Windows.Forms.Label
        Dim Cod_Postal_BancoLabel As System.Windows.Forms.Label
        Dim DepartamentoLabel As System.Windows.Forms.Label
        Dim Alt_Percent_comissao_1Label As System.Windows.Forms.Label
        Dim Alt_Percent_comissao_2Label As System.Windows.Forms.Label
        Dim Alt_Percent_comissao_3Label As System.Windows.Forms.Label
        Dim Calc_Base_Comissao_1Label As System.Windows.Forms.Label
        Dim Calc_Base_Comissao_2Label As System.Windows.Forms.Label
        Dim Metodo_Comissao_1Label As System.Windows.Forms.Label
        Dim Metodo_Comissao_2Label As System.Windows.Forms.Label
        Dim Metodo_Comissao_3Label As System.Windows.Forms.Label
        Dim Comissao_1Label As System.Windows.Forms.Label
        Dim Comissao_2Label As System.Windows.Forms.Label
        Dim Grupo_ClientesLabel As System.Windows.Forms.Label
        Dim NIFLabel1 As System.Windows.Forms.Label
        Dim NSSLabel As System.Windows.Forms.Label
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.btnChangeFoto = New System.Windows.Forms.Button()
        Me.FotoPictureBox = New System.Windows.Forms.PictureBox()
        Me.FUNCIONARIOSBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.BrirobexDataSet = New Brirobex.BrirobexDataset()
        Me.DEPARTAMENTOSDataGridView = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DEPARTAMENTOSBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.NSSTextBox = New System.Windows.Forms.TextBox()
        Me.NIFTextBox1 = New System.Windows.Forms.TextBox()
        Me.Data_CriacaoDateTimePicker = New System.Windows.Forms.DateTimePicker()
        Me.Criado_porTextBox = New System.Windows.Forms.TextBox()
        Me.Mod_By = New System.Windows.Forms.TextBox()
        Me.IRS_IRCTextBox = New System.Windows.Forms.TextBox()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.ActivoCheckBox = New System.Windows.Forms.CheckBox()
        Me.DepartamentoTextBox = New System.Windows.Forms.TextBox()
        Me.VendedorCheckBox = New System.Windows.Forms.CheckBox()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.MoradaTextBox = New System.Windows.Forms.TextBox()
        Me.LocalidadeTextBox = New System.Windows.Forms.TextBox()
        Me.Cod_PostalMaskedTextBox = New System.Windows.Forms.MaskedTextBox()
        Me.CidadeTextBox = New System.Windows.Forms.TextBox()
        Me.DistritoTextBox = New System.Windows.Forms.TextBox()
        Me.EmailTextBox = New System.Windows.Forms.TextBox()
        Me.TelefoneTextBox = New System.Windows.Forms.TextBox()
        Me.TelemovelTextBox = New System.Windows.Forms.TextBox()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.CodigoTextBox = New System.Windows.Forms.TextBox()
        Me.NomeTextBox = New System.Windows.Forms.TextBox()
        Me.NIFTextBox = New System.Windows.Forms.TextBox()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.Morada_BancoTextBox = New System.Windows.Forms.TextBox()
        Me.Localidade_BancoTextBox = New System.Windows.Forms.TextBox()
        Me.Cod_Postal_BancoMaskedTextBox = New System.Windows.Forms.MaskedTextBox()
        Me.Distrito_BancoTextBox = New System.Windows.Forms.TextBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Nome_BancoTextBox = New System.Windows.Forms.TextBox()
        Me.NIBMaskedTextBox = New System.Windows.Forms.MaskedTextBox()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.GRUPOS_CLIENTESDataGridView = New System.Windows.Forms.DataGridView()
        Me.CodigoDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DescricaoDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GRUPOS_CLIENTESBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Grupo_ClientesTextBox = New System.Windows.Forms.TextBox()
        Me.Comissao_2TextBox = New System.Windows.Forms.TextBox()
        Me.Comissao_1TextBox = New System.Windows.Forms.TextBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Metodo_Comissao_3RadioButton = New System.Windows.Forms.RadioButton()
        Me.Metodo_Comissao_2RadioButton = New System.Windows.Forms.RadioButton()
        Me.Metodo_Comissao_1RadioButton = New System.Windows.Forms.RadioButton()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Calc_Base_Comissao_2CheckBox = New System.Windows.Forms.CheckBox()
        Me.Calc_Base_Comissao_1CheckBox = New System.Windows.Forms.CheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Alt_Percent_comissao_3CheckBox = New System.Windows.Forms.CheckBox()
        Me.Alt_Percent_comissao_2CheckBox = New System.Windows.Forms.CheckBox()
        Me.Alt_Percent_comissao_1CheckBox = New System.Windows.Forms.CheckBox()
        Me.FUNCIONARIOSDataGridView1 = New System.Windows.Forms.DataGridView()
        Me.Codigo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn35 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn38 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewCheckBoxColumn8 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DataGridViewCheckBoxColumn9 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.FUNCIONARIOSBindingNavigator = New System.Windows.Forms.BindingNavigator(Me.components)
        Me.BindingNavigatorAddNewItem = New System.Windows.Forms.ToolStripButton()
        Me.BindingNavigatorDeleteItem = New System.Windows.Forms.ToolStripButton()
        Me.FUNCIONARIOSBindingNavigatorSaveItem = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton3 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripDropDownButton1 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.CódigoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NomeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DepartamentoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.FUNCIONARIOSTableAdapter = New Brirobex.BrirobexDatasetTableAdapters.FUNCIONARIOSTableAdapter()
        Me.DEPARTAMENTOSTableAdapter = New Brirobex.BrirobexDatasetTableAdapters.DEPARTAMENTOSTableAdapter()
        Me.GRUPOS_CLIENTESTableAdapter = New Brirobex.BrirobexDatasetTableAdapters.GRUPOS_CLIENTESTableAdapter()
        CodigoLabel = New System.Windows.Forms.Label()
        NomeLabel = New System.Windows.Forms.Label()
        MoradaLabel = New System.Windows.Forms.Label()
        LocalidadeLabel = New System.Windows.Forms.Label()
        Cod_PostalLabel = New System.Windows.Forms.Label()
        CidadeLabel = New System.Windows.Forms.Label()
        DistritoLabel = New System.Windows.Forms.Label()
        EmailLabel = New System.Windows.Forms.Label()
        TelefoneLabel = New System.Windows.Forms.Label()
        TelemovelLabel = New System.Windows.Forms.Label()
        NIFLabel = New System.Windows.Forms.Label()
        Data_CriacaoLabel = New System.Windows.Forms.Label()
        Criado_porLabel = New System.Windows.Forms.Label()
        IRS_IRCLabel = New System.Windows.Forms.Label()
        ActivoLabel = New System.Windows.Forms.Label()
        VendedorLabel = New System.Windows.Forms.Label()
        Nome_BancoLabel = New System.Windows.Forms.Label()
        NIBLabel = New System.Windows.Forms.Label()
        Morada_BancoLabel = New System.Windows.Forms.Label()
        Localidade_BancoLabel = New System.Windows.Forms.Label()
        Distrito_BancoLabel = New System.Windows.Forms.Label()
        Cod_Postal_BancoLabel = New System.Windows.Forms.Label()
        DepartamentoLabel = New System.Windows.Forms.Label()
        Alt_Percent_comissao_1Label = New System.Windows.Forms.Label()
        Alt_Percent_comissao_2Label = New System.Windows.Forms.Label()
        Alt_Percent_comissao_3Label = New System.Windows.Forms.Label()
        Calc_Base_Comissao_1Label = New System.Windows.Forms.Label()
        Calc_Base_Comissao_2Label = New System.Windows.Forms.Label()
        Metodo_Comissao_1Label = New System.Windows.Forms.Label()
        Metodo_Comissao_2Label = New System.Windows.Forms.Label()
        Metodo_Comissao_3Label = New System.Windows.Forms.Label()
        Comissao_1Label = New System.Windows.Forms.Label()
        Comissao_2Label = New System.Windows.Forms.Label()
        Grupo_ClientesLabel = New System.Windows.Forms.Label()
        NIFLabel1 = New System.Windows.Forms.Label()
        NSSLabel = New System.Windows.Forms.Label()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.FotoPictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FUNCIONARIOSBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BrirobexDataSet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DEPARTAMENTOSDataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DEPARTAMENTOSBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        CType(Me.GRUPOS_CLIENTESDataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GRUPOS_CLIENTESBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.FUNCIONARIOSDataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FUNCIONARIOSBindingNavigator, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FUNCIONARIOSBindingNavigator.SuspendLayout()
        Me.SuspendLayout()
        '
        'CodigoLabel
        '
        CodigoLabel.AccessibleDescription = Nothing
        CodigoLabel.AccessibleName = Nothing
        resources.ApplyResources(CodigoLabel, "CodigoLabel")
        CodigoLabel.Name = "CodigoLabel"
        '
        'NomeLabel
        '
        NomeLabel.AccessibleDescription = Nothing
        NomeLabel.AccessibleName = Nothing
        resources.ApplyResources(NomeLabel, "NomeLabel")
        NomeLabel.Name = "NomeLabel"
        '
        'MoradaLabel
        '
        MoradaLabel.AccessibleDescription = Nothing
        MoradaLabel.AccessibleName = Nothing
        resources.ApplyResources(MoradaLabel, "MoradaLabel")
        MoradaLabel.Name = "MoradaLabel"
        '
        'LocalidadeLabel
        '
        LocalidadeLabel.AccessibleDescription = Nothing
        LocalidadeLabel.AccessibleName = Nothing
        resources.ApplyResources(LocalidadeLabel, "LocalidadeLabel")
        LocalidadeLabel.Name = "LocalidadeLabel"
        '
        'Cod_PostalLabel
        '
        Cod_PostalLabel.AccessibleDescription = Nothing
        Cod_PostalLabel.AccessibleName = Nothing
        resources.ApplyResources(Cod_PostalLabel, "Cod_PostalLabel")
        Cod_PostalLabel.Name = "Cod_PostalLabel"
        '
        'CidadeLabel
        '
        CidadeLabel.AccessibleDescription = Nothing
        CidadeLabel.AccessibleName = Nothing
        resources.ApplyResources(CidadeLabel, "CidadeLabel")
        CidadeLabel.Name = "CidadeLabel"
        '
        'DistritoLabel
        '
        DistritoLabel.AccessibleDescription = Nothing
        DistritoLabel.AccessibleName = Nothing
        resources.ApplyResources(DistritoLabel, "DistritoLabel")
        DistritoLabel.Name = "DistritoLabel"
        '
        'EmailLabel
        '
        EmailLabel.AccessibleDescription = Nothing
        EmailLabel.AccessibleName = Nothing
        resources.ApplyResources(EmailLabel, "EmailLabel")
        EmailLabel.Name = "EmailLabel"
        '
        'TelefoneLabel
        '
        TelefoneLabel.AccessibleDescription = Nothing
        TelefoneLabel.AccessibleName = Nothing
        resources.ApplyResources(TelefoneLabel, "TelefoneLabel")
        TelefoneLabel.Name = "TelefoneLabel"
        '
        'TelemovelLabel
        '
        TelemovelLabel.AccessibleDescription = Nothing
        TelemovelLabel.AccessibleName = Nothing
        resources.ApplyResources(TelemovelLabel, "TelemovelLabel")
        TelemovelLabel.Name = "TelemovelLabel"
        '
        'NIFLabel
        '
        NIFLabel.AccessibleDescription = Nothing
        NIFLabel.AccessibleName = Nothing
        resources.ApplyResources(NIFLabel, "NIFLabel")
        NIFLabel.Name = "NIFLabel"
        '
        'Data_CriacaoLabel
        '
        Data_CriacaoLabel.AccessibleDescription = Nothing
        Data_CriacaoLabel.AccessibleName = Nothing
        resources.ApplyResources(Data_CriacaoLabel, "Data_CriacaoLabel")
        Data_CriacaoLabel.Name = "Data_CriacaoLabel"
        '
        'Criado_porLabel
        '
        Criado_porLabel.AccessibleDescription = Nothing
        Criado_porLabel.AccessibleName = Nothing
        resources.ApplyResources(Criado_porLabel, "Criado_porLabel")
        Criado_porLabel.Name = "Criado_porLabel"
        '
        'IRS_IRCLabel
        '
        IRS_IRCLabel.AccessibleDescription = Nothing
        IRS_IRCLabel.AccessibleName = Nothing
        resources.ApplyResources(IRS_IRCLabel, "IRS_IRCLabel")
        IRS_IRCLabel.Name = "IRS_IRCLabel"
        '
        'ActivoLabel
        '
        ActivoLabel.AccessibleDescription = Nothing
        ActivoLabel.AccessibleName = Nothing
        resources.ApplyResources(ActivoLabel, "ActivoLabel")
        ActivoLabel.Name = "ActivoLabel"
        '
        'VendedorLabel
        '
        VendedorLabel.AccessibleDescription = Nothing
        VendedorLabel.AccessibleName = Nothing
        resources.ApplyResources(VendedorLabel, "VendedorLabel")
        VendedorLabel.Name = "VendedorLabel"
        '
        'Nome_BancoLabel
        '
        Nome_BancoLabel.AccessibleDescription = Nothing
        Nome_BancoLabel.AccessibleName = Nothing
        resources.ApplyResources(Nome_BancoLabel, "Nome_BancoLabel")
        Nome_BancoLabel.Name = "Nome_BancoLabel"
        '
        'NIBLabel
        '
        NIBLabel.AccessibleDescription = Nothing
        NIBLabel.AccessibleName = Nothing
        resources.ApplyResources(NIBLabel, "NIBLabel")
        NIBLabel.Name = "NIBLabel"
        '
        'Morada_BancoLabel
        '
        Morada_BancoLabel.AccessibleDescription = Nothing
        Morada_BancoLabel.AccessibleName = Nothing
        resources.ApplyResources(Morada_BancoLabel, "Morada_BancoLabel")
        Morada_BancoLabel.Name = "Morada_BancoLabel"
        '
        'Localidade_BancoLabel
        '
        Localidade_BancoLabel.AccessibleDescription = Nothing
        Localidade_BancoLabel.AccessibleName = Nothing
        resources.ApplyResources(Localidade_BancoLabel, "Localidade_BancoLabel")
        Localidade_BancoLabel.Name = "Localidade_BancoLabel"
        '
        'Distrito_BancoLabel
        '
        Distrito_BancoLabel.AccessibleDescription = Nothing
        Distrito_BancoLabel.AccessibleName = Nothing
        resources.ApplyResources(Distrito_BancoLabel, "Distrito_BancoLabel")
        Distrito_BancoLabel.Name = "Distrito_BancoLabel"
        '
        'Cod_Postal_BancoLabel
        '
        Cod_Postal_BancoLabel.AccessibleDescription = Nothing
        Cod_Postal_BancoLabel.AccessibleName = Nothing
        resources.ApplyResources(Cod_Postal_BancoLabel, "Cod_Postal_BancoLabel")
        Cod_Postal_BancoLabel.Name = "Cod_Postal_BancoLabel"
        '
        'DepartamentoLabel
        '
        DepartamentoLabel.AccessibleDescription = Nothing
        DepartamentoLabel.AccessibleName = Nothing
        resources.ApplyResources(DepartamentoLabel, "DepartamentoLabel")
        DepartamentoLabel.Name = "DepartamentoLabel"
        '
        'Alt_Percent_comissao_1Label
        '
        Alt_Percent_comissao_1Label.AccessibleDescription = Nothing
        Alt_Percent_comissao_1Label.AccessibleName = Nothing
        resources.ApplyResources(Alt_Percent_comissao_1Label, "Alt_Percent_comissao_1Label")
        Alt_Percent_comissao_1Label.Name = "Alt_Percent_comissao_1Label"
        '
        'Alt_Percent_comissao_2Label
        '
        Alt_Percent_comissao_2Label.AccessibleDescription = Nothing
        Alt_Percent_comissao_2Label.AccessibleName = Nothing
        resources.ApplyResources(Alt_Percent_comissao_2Label, "Alt_Percent_comissao_2Label")
        Alt_Percent_comissao_2Label.Name = "Alt_Percent_comissao_2Label"
        '
        'Alt_Percent_comissao_3Label
        '
        Alt_Percent_comissao_3Label.AccessibleDescription = Nothing
        Alt_Percent_comissao_3Label.AccessibleName = Nothing
        resources.ApplyResources(Alt_Percent_comissao_3Label, "Alt_Percent_comissao_3Label")
        Alt_Percent_comissao_3Label.Name = "Alt_Percent_comissao_3Label"
        '
        'Calc_Base_Comissao_1Label
        '
        Calc_Base_Comissao_1Label.AccessibleDescription = Nothing
        Calc_Base_Comissao_1Label.AccessibleName = Nothing
        resources.ApplyResources(Calc_Base_Comissao_1Label, "Calc_Base_Comissao_1Label")
        Calc_Base_Comissao_1Label.Font = Nothing
        Calc_Base_Comissao_1Label.Name = "Calc_Base_Comissao_1Label"
        '
        'Calc_Base_Comissao_2Label
        '
        Calc_Base_Comissao_2Label.AccessibleDescription = Nothing
        Calc_Base_Comissao_2Label.AccessibleName = Nothing
        resources.ApplyResources(Calc_Base_Comissao_2Label, "Calc_Base_Comissao_2Label")
        Calc_Base_Comissao_2Label.Font = Nothing
        Calc_Base_Comissao_2Label.Name = "Calc_Base_Comissao_2Label"
        '
        'Metodo_Comissao_1Label
        '
        Metodo_Comissao_1Label.AccessibleDescription = Nothing
        Metodo_Comissao_1Label.AccessibleName = Nothing
        resources.ApplyResources(Metodo_Comissao_1Label, "Metodo_Comissao_1Label")
        Metodo_Comissao_1Label.Name = "Metodo_Comissao_1Label"
        '
        'Metodo_Comissao_2Label
        '
        Metodo_Comissao_2Label.AccessibleDescription = Nothing
        Metodo_Comissao_2Label.AccessibleName = Nothing
        resources.ApplyResources(Metodo_Comissao_2Label, "Metodo_Comissao_2Label")
        Metodo_Comissao_2Label.Name = "Metodo_Comissao_2Label"
        '
        'Metodo_Comissao_3Label
        '
        Metodo_Comissao_3Label.AccessibleDescription = Nothing
        Metodo_Comissao_3Label.AccessibleName = Nothing
        resources.ApplyResources(Metodo_Comissao_3Label, "Metodo_Comissao_3Label")
        Metodo_Comissao_3Label.Name = "Metodo_Comissao_3Label"
        '
        'Comissao_1Label
        '
        Comissao_1Label.AccessibleDescription = Nothing
        Comissao_1Label.AccessibleName = Nothing
        resources.ApplyResources(Comissao_1Label, "Comissao_1Label")
        Comissao_1Label.Name = "Comissao_1Label"
        '
        'Comissao_2Label
        '
        Comissao_2Label.AccessibleDescription = Nothing
        Comissao_2Label.AccessibleName = Nothing
        resources.ApplyResources(Comissao_2Label, "Comissao_2Label")
        Comissao_2Label.Name = "Comissao_2Label"
        '
        'Grupo_ClientesLabel
        '
        Grupo_ClientesLabel.AccessibleDescription = Nothing
        Grupo_ClientesLabel.AccessibleName = Nothing
        resources.ApplyResources(Grupo_ClientesLabel, "Grupo_ClientesLabel")
        Grupo_ClientesLabel.Name = "Grupo_ClientesLabel"
        '
        'NIFLabel1
        '
        NIFLabel1.AccessibleDescription = Nothing
        NIFLabel1.AccessibleName = Nothing
        resources.ApplyResources(NIFLabel1, "NIFLabel1")
        NIFLabel1.Font = Nothing
        NIFLabel1.Name = "NIFLabel1"
        '
        'NSSLabel
        '
        NSSLabel.AccessibleDescription = Nothing
        NSSLabel.AccessibleName = Nothing
        resources.ApplyResources(NSSLabel, "NSSLabel")
        NSSLabel.Font = Nothing
        NSSLabel.Name = "NSSLabel"
        '
        'TabControl1
        '
        Me.TabControl1.AccessibleDescription = Nothing
        Me.TabControl1.AccessibleName = Nothing
        resources.ApplyResources(Me.TabControl1, "TabControl1")
        Me.TabControl1.BackgroundImage = Nothing
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Font = Nothing
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.AccessibleDescription = Nothing
        Me.TabPage1.AccessibleName = Nothing
        resources.ApplyResources(Me.TabPage1, "TabPage1")
        Me.TabPage1.BackgroundImage = Nothing
        Me.TabPage1.Controls.Add(Me.btnChangeFoto)
        Me.TabPage1.Controls.Add(Me.FotoPictureBox)
        Me.TabPage1.Controls.Add(Me.DEPARTAMENTOSDataGridView)
        Me.TabPage1.Controls.Add(Me.GroupBox8)
        Me.TabPage1.Controls.Add(Me.GroupBox7)
        Me.TabPage1.Controls.Add(Me.GroupBox6)
        Me.TabPage1.Controls.Add(NIFLabel)
        Me.TabPage1.Controls.Add(Me.NIFTextBox)
        Me.TabPage1.Font = Nothing
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'btnChangeFoto
        '
        Me.btnChangeFoto.AccessibleDescription = Nothing
        Me.btnChangeFoto.AccessibleName = Nothing
        resources.ApplyResources(Me.btnChangeFoto, "btnChangeFoto")
        Me.btnChangeFoto.BackgroundImage = Nothing
        Me.btnChangeFoto.Font = Nothing
        Me.btnChangeFoto.Name = "btnChangeFoto"
        Me.btnChangeFoto.UseVisualStyleBackColor = True
        '
        'FotoPictureBox
        '
        Me.FotoPictureBox.AccessibleDescription = Nothing
        Me.FotoPictureBox.AccessibleName = Nothing
        resources.ApplyResources(Me.FotoPictureBox, "FotoPictureBox")
        Me.FotoPictureBox.BackgroundImage = Nothing
        Me.FotoPictureBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FotoPictureBox.DataBindings.Add(New System.Windows.Forms.Binding("Image", Me.FUNCIONARIOSBindingSource, "Foto", True))
        Me.FotoPictureBox.Font = Nothing
        Me.FotoPictureBox.Image = My.Resources.Resources.kuser
        Me.FotoPictureBox.ImageLocation = Nothing
        Me.FotoPictureBox.Name = "FotoPictureBox"
        Me.FotoPictureBox.TabStop = False
        '
        'FUNCIONARIOSBindingSource
        '
        Me.FUNCIONARIOSBindingSource.DataMember = "FUNCIONARIOS"
        Me.FUNCIONARIOSBindingSource.DataSource = Me.BrirobexDataSet
        '
        'BrirobexDataSet
        '
        Me.BrirobexDataSet.DataSetName = "BrirobexDataSet"
        Me.BrirobexDataSet.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'DEPARTAMENTOSDataGridView
        '
        Me.DEPARTAMENTOSDataGridView.AccessibleDescription = Nothing
        Me.DEPARTAMENTOSDataGridView.AccessibleName = Nothing
        Me.DEPARTAMENTOSDataGridView.AllowUserToAddRows = False
        Me.DEPARTAMENTOSDataGridView.AllowUserToDeleteRows = False
        Me.DEPARTAMENTOSDataGridView.AllowUserToResizeColumns = False
        Me.DEPARTAMENTOSDataGridView.AllowUserToResizeRows = False
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.Beige
        Me.DEPARTAMENTOSDataGridView.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle4
        resources.ApplyResources(Me.DEPARTAMENTOSDataGridView, "DEPARTAMENTOSDataGridView")
        Me.DEPARTAMENTOSDataGridView.AutoGenerateColumns = False
        Me.DEPARTAMENTOSDataGridView.BackgroundColor = System.Drawing.SystemColors.Control
        Me.DEPARTAMENTOSDataGridView.BackgroundImage = Nothing
        Me.DEPARTAMENTOSDataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DEPARTAMENTOSDataGridView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn1, Me.DataGridViewTextBoxColumn2})
        Me.DEPARTAMENTOSDataGridView.DataSource = Me.DEPARTAMENTOSBindingSource
        Me.DEPARTAMENTOSDataGridView.Font = Nothing
        Me.DEPARTAMENTOSDataGridView.MultiSelect = False
        Me.DEPARTAMENTOSDataGridView.Name = "DEPARTAMENTOSDataGridView"
        Me.DEPARTAMENTOSDataGridView.ReadOnly = True
        Me.DEPARTAMENTOSDataGridView.RowHeadersVisible = False
        Me.DEPARTAMENTOSDataGridView.RowTemplate.Height = 25
        Me.DEPARTAMENTOSDataGridView.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.DataPropertyName = "Codigo"
        resources.ApplyResources(Me.DataGridViewTextBoxColumn1, "DataGridViewTextBoxColumn1")
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn2.DataPropertyName = "Descricao"
        resources.ApplyResources(Me.DataGridViewTextBoxColumn2, "DataGridViewTextBoxColumn2")
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        '
        'DEPARTAMENTOSBindingSource
        '
        Me.DEPARTAMENTOSBindingSource.DataMember = "DEPARTAMENTOS"
        Me.DEPARTAMENTOSBindingSource.DataSource = Me.BrirobexDataSet
        '
        'GroupBox8
        '
        Me.GroupBox8.AccessibleDescription = Nothing
        Me.GroupBox8.AccessibleName = Nothing
        resources.ApplyResources(Me.GroupBox8, "GroupBox8")
        Me.GroupBox8.BackgroundImage = Nothing
        Me.GroupBox8.Controls.Add(NSSLabel)
        Me.GroupBox8.Controls.Add(Me.NSSTextBox)
        Me.GroupBox8.Controls.Add(NIFLabel1)
        Me.GroupBox8.Controls.Add(Me.NIFTextBox1)
        Me.GroupBox8.Controls.Add(Me.Data_CriacaoDateTimePicker)
        Me.GroupBox8.Controls.Add(Data_CriacaoLabel)
        Me.GroupBox8.Controls.Add(Me.Criado_porTextBox)
        Me.GroupBox8.Controls.Add(Criado_porLabel)
        Me.GroupBox8.Controls.Add(Me.Mod_By)
        Me.GroupBox8.Controls.Add(Me.IRS_IRCTextBox)
        Me.GroupBox8.Controls.Add(Me.Button2)
        Me.GroupBox8.Controls.Add(IRS_IRCLabel)
        Me.GroupBox8.Controls.Add(DepartamentoLabel)
        Me.GroupBox8.Controls.Add(Me.ActivoCheckBox)
        Me.GroupBox8.Controls.Add(Me.DepartamentoTextBox)
        Me.GroupBox8.Controls.Add(ActivoLabel)
        Me.GroupBox8.Controls.Add(VendedorLabel)
        Me.GroupBox8.Controls.Add(Me.VendedorCheckBox)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.TabStop = False
        '
        'NSSTextBox
        '
        Me.NSSTextBox.AccessibleDescription = Nothing
        Me.NSSTextBox.AccessibleName = Nothing
        resources.ApplyResources(Me.NSSTextBox, "NSSTextBox")
        Me.NSSTextBox.BackgroundImage = Nothing
        Me.NSSTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.FUNCIONARIOSBindingSource, "NSS", True))
        Me.NSSTextBox.Font = Nothing
        Me.NSSTextBox.Name = "NSSTextBox"
        '
        'NIFTextBox1
        '
        Me.NIFTextBox1.AccessibleDescription = Nothing
        Me.NIFTextBox1.AccessibleName = Nothing
        resources.ApplyResources(Me.NIFTextBox1, "NIFTextBox1")
        Me.NIFTextBox1.BackgroundImage = Nothing
        Me.NIFTextBox1.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.FUNCIONARIOSBindingSource, "NIF", True))
        Me.NIFTextBox1.Font = Nothing
        Me.NIFTextBox1.Name = "NIFTextBox1"
        '
        'Data_CriacaoDateTimePicker
        '
        Me.Data_CriacaoDateTimePicker.AccessibleDescription = Nothing
        Me.Data_CriacaoDateTimePicker.AccessibleName = Nothing
        resources.ApplyResources(Me.Data_CriacaoDateTimePicker, "Data_CriacaoDateTimePicker")
        Me.Data_CriacaoDateTimePicker.BackgroundImage = Nothing
        Me.Data_CriacaoDateTimePicker.CalendarFont = Nothing
        Me.Data_CriacaoDateTimePicker.CustomFormat = Nothing
        Me.Data_CriacaoDateTimePicker.DataBindings.Add(New System.Windows.Forms.Binding("Value", Me.FUNCIONARIOSBindingSource, "Data_Criacao", True))
        Me.Data_CriacaoDateTimePicker.Name = "Data_CriacaoDateTimePicker"
        '
        'Criado_porTextBox
        '
        Me.Criado_porTextBox.AccessibleDescription = Nothing
        Me.Criado_porTextBox.AccessibleName = Nothing
        resources.ApplyResources(Me.Criado_porTextBox, "Criado_porTextBox")
        Me.Criado_porTextBox.BackgroundImage = Nothing
        Me.Criado_porTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.FUNCIONARIOSBindingSource, "Criado_por", True))
        Me.Criado_porTextBox.Name = "Criado_porTextBox"
        Me.Criado_porTextBox.ReadOnly = True
        '
        'Mod_By
        '
        Me.Mod_By.AccessibleDescription = Nothing
        Me.Mod_By.AccessibleName = Nothing
        resources.ApplyResources(Me.Mod_By, "Mod_By")
        Me.Mod_By.BackgroundImage = Nothing
        Me.Mod_By.Name = "Mod_By"
        Me.Mod_By.ReadOnly = True
        '
        'IRS_IRCTextBox
        '
        Me.IRS_IRCTextBox.AccessibleDescription = Nothing
        Me.IRS_IRCTextBox.AccessibleName = Nothing
        resources.ApplyResources(Me.IRS_IRCTextBox, "IRS_IRCTextBox")
        Me.IRS_IRCTextBox.BackgroundImage = Nothing
        Me.IRS_IRCTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.FUNCIONARIOSBindingSource, "IRS_IRC", True))
        Me.IRS_IRCTextBox.Name = "IRS_IRCTextBox"
        '
        'Button2
        '
        Me.Button2.AccessibleDescription = Nothing
        Me.Button2.AccessibleName = Nothing
        resources.ApplyResources(Me.Button2, "Button2")
        Me.Button2.BackgroundImage = Nothing
        Me.Button2.Name = "Button2"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'ActivoCheckBox
        '
        Me.ActivoCheckBox.AccessibleDescription = Nothing
        Me.ActivoCheckBox.AccessibleName = Nothing
        resources.ApplyResources(Me.ActivoCheckBox, "ActivoCheckBox")
        Me.ActivoCheckBox.BackgroundImage = Nothing
        Me.ActivoCheckBox.DataBindings.Add(New System.Windows.Forms.Binding("CheckState", Me.FUNCIONARIOSBindingSource, "Activo", True))
        Me.ActivoCheckBox.Name = "ActivoCheckBox"
        '
        'DepartamentoTextBox
        '
        Me.DepartamentoTextBox.AccessibleDescription = Nothing
        Me.DepartamentoTextBox.AccessibleName = Nothing
        resources.ApplyResources(Me.DepartamentoTextBox, "DepartamentoTextBox")
        Me.DepartamentoTextBox.BackgroundImage = Nothing
        Me.DepartamentoTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.FUNCIONARIOSBindingSource, "Departamento", True))
        Me.DepartamentoTextBox.Name = "DepartamentoTextBox"
        '
        'VendedorCheckBox
        '
        Me.VendedorCheckBox.AccessibleDescription = Nothing
        Me.VendedorCheckBox.AccessibleName = Nothing
        resources.ApplyResources(Me.VendedorCheckBox, "VendedorCheckBox")
        Me.VendedorCheckBox.BackgroundImage = Nothing
        Me.VendedorCheckBox.DataBindings.Add(New System.Windows.Forms.Binding("CheckState", Me.FUNCIONARIOSBindingSource, "Vendedor", True))
        Me.VendedorCheckBox.Name = "VendedorCheckBox"
        '
        'GroupBox7
        '
        Me.GroupBox7.AccessibleDescription = Nothing
        Me.GroupBox7.AccessibleName = Nothing
        resources.ApplyResources(Me.GroupBox7, "GroupBox7")
        Me.GroupBox7.BackgroundImage = Nothing
        Me.GroupBox7.Controls.Add(Me.MoradaTextBox)
        Me.GroupBox7.Controls.Add(MoradaLabel)
        Me.GroupBox7.Controls.Add(Me.LocalidadeTextBox)
        Me.GroupBox7.Controls.Add(LocalidadeLabel)
        Me.GroupBox7.Controls.Add(Me.Cod_PostalMaskedTextBox)
        Me.GroupBox7.Controls.Add(Cod_PostalLabel)
        Me.GroupBox7.Controls.Add(Me.CidadeTextBox)
        Me.GroupBox7.Controls.Add(CidadeLabel)
        Me.GroupBox7.Controls.Add(Me.DistritoTextBox)
        Me.GroupBox7.Controls.Add(DistritoLabel)
        Me.GroupBox7.Controls.Add(Me.EmailTextBox)
        Me.GroupBox7.Controls.Add(EmailLabel)
        Me.GroupBox7.Controls.Add(Me.TelefoneTextBox)
        Me.GroupBox7.Controls.Add(TelefoneLabel)
        Me.GroupBox7.Controls.Add(Me.TelemovelTextBox)
        Me.GroupBox7.Controls.Add(TelemovelLabel)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.TabStop = False
        '
        'MoradaTextBox
        '
        Me.MoradaTextBox.AccessibleDescription = Nothing
        Me.MoradaTextBox.AccessibleName = Nothing
        resources.ApplyResources(Me.MoradaTextBox, "MoradaTextBox")
        Me.MoradaTextBox.BackgroundImage = Nothing
        Me.MoradaTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.FUNCIONARIOSBindingSource, "Morada", True))
        Me.MoradaTextBox.Name = "MoradaTextBox"
        '
        'LocalidadeTextBox
        '
        Me.LocalidadeTextBox.AccessibleDescription = Nothing
        Me.LocalidadeTextBox.AccessibleName = Nothing
        resources.ApplyResources(Me.LocalidadeTextBox, "LocalidadeTextBox")
        Me.LocalidadeTextBox.BackgroundImage = Nothing
        Me.LocalidadeTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.FUNCIONARIOSBindingSource, "Localidade", True))
        Me.LocalidadeTextBox.Name = "LocalidadeTextBox"
        '
        'Cod_PostalMaskedTextBox
        '
        Me.Cod_PostalMaskedTextBox.AccessibleDescription = Nothing
        Me.Cod_PostalMaskedTextBox.AccessibleName = Nothing
        resources.ApplyResources(Me.Cod_PostalMaskedTextBox, "Cod_PostalMaskedTextBox")
        Me.Cod_PostalMaskedTextBox.BackgroundImage = Nothing
        Me.Cod_PostalMaskedTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.FUNCIONARIOSBindingSource, "Cod_Postal", True))
        Me.Cod_PostalMaskedTextBox.Name = "Cod_PostalMaskedTextBox"
        '
        'CidadeTextBox
        '
        Me.CidadeTextBox.AccessibleDescription = Nothing
        Me.CidadeTextBox.AccessibleName = Nothing
        resources.ApplyResources(Me.CidadeTextBox, "CidadeTextBox")
        Me.CidadeTextBox.BackgroundImage = Nothing
        Me.CidadeTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.FUNCIONARIOSBindingSource, "Cidade", True))
        Me.CidadeTextBox.Name = "CidadeTextBox"
        '
        'DistritoTextBox
        '
        Me.DistritoTextBox.AccessibleDescription = Nothing
        Me.DistritoTextBox.AccessibleName = Nothing
        resources.ApplyResources(Me.DistritoTextBox, "DistritoTextBox")
        Me.DistritoTextBox.BackgroundImage = Nothing
        Me.DistritoTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.FUNCIONARIOSBindingSource, "Distrito", True))
        Me.DistritoTextBox.Name = "DistritoTextBox"
        '
        'EmailTextBox
        '
        Me.EmailTextBox.AccessibleDescription = Nothing
        Me.EmailTextBox.AccessibleName = Nothing
        resources.ApplyResources(Me.EmailTextBox, "EmailTextBox")
        Me.EmailTextBox.BackgroundImage = Nothing
        Me.EmailTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.FUNCIONARIOSBindingSource, "Email", True))
        Me.EmailTextBox.Name = "EmailTextBox"
        '
        'TelefoneTextBox
        '
        Me.TelefoneTextBox.AccessibleDescription = Nothing
        Me.TelefoneTextBox.AccessibleName = Nothing
        resources.ApplyResources(Me.TelefoneTextBox, "TelefoneTextBox")
        Me.TelefoneTextBox.BackgroundImage = Nothing
        Me.TelefoneTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.FUNCIONARIOSBindingSource, "Telefone", True))
        Me.TelefoneTextBox.Name = "TelefoneTextBox"
        '
        'TelemovelTextBox
        '
        Me.TelemovelTextBox.AccessibleDescription = Nothing
        Me.TelemovelTextBox.AccessibleName = Nothing
        resources.ApplyResources(Me.TelemovelTextBox, "TelemovelTextBox")
        Me.TelemovelTextBox.BackgroundImage = Nothing
        Me.TelemovelTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.FUNCIONARIOSBindingSource, "Telemovel", True))
        Me.TelemovelTextBox.Name = "TelemovelTextBox"
        '
        'GroupBox6
        '
        Me.GroupBox6.AccessibleDescription = Nothing
        Me.GroupBox6.AccessibleName = Nothing
        resources.ApplyResources(Me.GroupBox6, "GroupBox6")
        Me.GroupBox6.BackgroundImage = Nothing
        Me.GroupBox6.Controls.Add(Me.CodigoTextBox)
        Me.GroupBox6.Controls.Add(CodigoLabel)
        Me.GroupBox6.Controls.Add(Me.NomeTextBox)
        Me.GroupBox6.Controls.Add(NomeLabel)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.TabStop = False
        '
        'CodigoTextBox
        '
        Me.CodigoTextBox.AccessibleDescription = Nothing
        Me.CodigoTextBox.AccessibleName = Nothing
        resources.ApplyResources(Me.CodigoTextBox, "CodigoTextBox")
        Me.CodigoTextBox.BackgroundImage = Nothing
        Me.CodigoTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.FUNCIONARIOSBindingSource, "Codigo", True))
        Me.CodigoTextBox.Name = "CodigoTextBox"
        Me.CodigoTextBox.ReadOnly = True
        '
        'NomeTextBox
        '
        Me.NomeTextBox.AccessibleDescription = Nothing
        Me.NomeTextBox.AccessibleName = Nothing
        resources.ApplyResources(Me.NomeTextBox, "NomeTextBox")
        Me.NomeTextBox.BackgroundImage = Nothing
        Me.NomeTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.FUNCIONARIOSBindingSource, "Nome", True))
        Me.NomeTextBox.Name = "NomeTextBox"
        '
        'NIFTextBox
        '
        Me.NIFTextBox.AccessibleDescription = Nothing
        Me.NIFTextBox.AccessibleName = Nothing
        resources.ApplyResources(Me.NIFTextBox, "NIFTextBox")
        Me.NIFTextBox.BackgroundImage = Nothing
        Me.NIFTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.FUNCIONARIOSBindingSource, "NIF", True))
        Me.NIFTextBox.Name = "NIFTextBox"
        '
        'TabPage2
        '
        Me.TabPage2.AccessibleDescription = Nothing
        Me.TabPage2.AccessibleName = Nothing
        resources.ApplyResources(Me.TabPage2, "TabPage2")
        Me.TabPage2.BackgroundImage = Nothing
        Me.TabPage2.Controls.Add(Me.GroupBox5)
        Me.TabPage2.Controls.Add(Me.GroupBox4)
        Me.TabPage2.Font = Nothing
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        Me.GroupBox5.AccessibleDescription = Nothing
        Me.GroupBox5.AccessibleName = Nothing
        resources.ApplyResources(Me.GroupBox5, "GroupBox5")
        Me.GroupBox5.BackgroundImage = Nothing
        Me.GroupBox5.Controls.Add(Me.Morada_BancoTextBox)
        Me.GroupBox5.Controls.Add(Morada_BancoLabel)
        Me.GroupBox5.Controls.Add(Cod_Postal_BancoLabel)
        Me.GroupBox5.Controls.Add(Me.Localidade_BancoTextBox)
        Me.GroupBox5.Controls.Add(Me.Cod_Postal_BancoMaskedTextBox)
        Me.GroupBox5.Controls.Add(Localidade_BancoLabel)
        Me.GroupBox5.Controls.Add(Distrito_BancoLabel)
        Me.GroupBox5.Controls.Add(Me.Distrito_BancoTextBox)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.TabStop = False
        '
        'Morada_BancoTextBox
        '
        Me.Morada_BancoTextBox.AccessibleDescription = Nothing
        Me.Morada_BancoTextBox.AccessibleName = Nothing
        resources.ApplyResources(Me.Morada_BancoTextBox, "Morada_BancoTextBox")
        Me.Morada_BancoTextBox.BackgroundImage = Nothing
        Me.Morada_BancoTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.FUNCIONARIOSBindingSource, "Morada_Banco", True))
        Me.Morada_BancoTextBox.Name = "Morada_BancoTextBox"
        '
        'Localidade_BancoTextBox
        '
        Me.Localidade_BancoTextBox.AccessibleDescription = Nothing
        Me.Localidade_BancoTextBox.AccessibleName = Nothing
        resources.ApplyResources(Me.Localidade_BancoTextBox, "Localidade_BancoTextBox")
        Me.Localidade_BancoTextBox.BackgroundImage = Nothing
        Me.Localidade_BancoTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.FUNCIONARIOSBindingSource, "Localidade_Banco", True))
        Me.Localidade_BancoTextBox.Name = "Localidade_BancoTextBox"
        '
        'Cod_Postal_BancoMaskedTextBox
        '
        Me.Cod_Postal_BancoMaskedTextBox.AccessibleDescription = Nothing
        Me.Cod_Postal_BancoMaskedTextBox.AccessibleName = Nothing
        resources.ApplyResources(Me.Cod_Postal_BancoMaskedTextBox, "Cod_Postal_BancoMaskedTextBox")
        Me.Cod_Postal_BancoMaskedTextBox.BackgroundImage = Nothing
        Me.Cod_Postal_BancoMaskedTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.FUNCIONARIOSBindingSource, "Cod_Postal_Banco", True))
        Me.Cod_Postal_BancoMaskedTextBox.Name = "Cod_Postal_BancoMaskedTextBox"
        '
        'Distrito_BancoTextBox
        '
        Me.Distrito_BancoTextBox.AccessibleDescription = Nothing
        Me.Distrito_BancoTextBox.AccessibleName = Nothing
        resources.ApplyResources(Me.Distrito_BancoTextBox, "Distrito_BancoTextBox")
        Me.Distrito_BancoTextBox.BackgroundImage = Nothing
        Me.Distrito_BancoTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.FUNCIONARIOSBindingSource, "Distrito_Banco", True))
        Me.Distrito_BancoTextBox.Name = "Distrito_BancoTextBox"
        '
        'GroupBox4
        '
        Me.GroupBox4.AccessibleDescription = Nothing
        Me.GroupBox4.AccessibleName = Nothing
        resources.ApplyResources(Me.GroupBox4, "GroupBox4")
        Me.GroupBox4.BackgroundImage = Nothing
        Me.GroupBox4.Controls.Add(Me.Nome_BancoTextBox)
        Me.GroupBox4.Controls.Add(Nome_BancoLabel)
        Me.GroupBox4.Controls.Add(Me.NIBMaskedTextBox)
        Me.GroupBox4.Controls.Add(NIBLabel)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.TabStop = False
        '
        'Nome_BancoTextBox
        '
        Me.Nome_BancoTextBox.AccessibleDescription = Nothing
        Me.Nome_BancoTextBox.AccessibleName = Nothing
        resources.ApplyResources(Me.Nome_BancoTextBox, "Nome_BancoTextBox")
        Me.Nome_BancoTextBox.BackgroundImage = Nothing
        Me.Nome_BancoTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.FUNCIONARIOSBindingSource, "Nome_Banco", True))
        Me.Nome_BancoTextBox.Name = "Nome_BancoTextBox"
        '
        'NIBMaskedTextBox
        '
        Me.NIBMaskedTextBox.AccessibleDescription = Nothing
        Me.NIBMaskedTextBox.AccessibleName = Nothing
        resources.ApplyResources(Me.NIBMaskedTextBox, "NIBMaskedTextBox")
        Me.NIBMaskedTextBox.BackgroundImage = Nothing
        Me.NIBMaskedTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.FUNCIONARIOSBindingSource, "NIB", True))
        Me.NIBMaskedTextBox.Name = "NIBMaskedTextBox"
        '
        'TabPage3
        '
        Me.TabPage3.AccessibleDescription = Nothing
        Me.TabPage3.AccessibleName = Nothing
        resources.ApplyResources(Me.TabPage3, "TabPage3")
        Me.TabPage3.BackgroundImage = Nothing
        Me.TabPage3.Controls.Add(Me.GRUPOS_CLIENTESDataGridView)
        Me.TabPage3.Controls.Add(Me.GroupBox3)
        Me.TabPage3.Controls.Add(Me.GroupBox2)
        Me.TabPage3.Controls.Add(Me.GroupBox1)
        Me.TabPage3.Font = Nothing
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'GRUPOS_CLIENTESDataGridView
        '
        Me.GRUPOS_CLIENTESDataGridView.AccessibleDescription = Nothing
        Me.GRUPOS_CLIENTESDataGridView.AccessibleName = Nothing
        Me.GRUPOS_CLIENTESDataGridView.AllowUserToAddRows = False
        Me.GRUPOS_CLIENTESDataGridView.AllowUserToDeleteRows = False
        Me.GRUPOS_CLIENTESDataGridView.AllowUserToResizeColumns = False
        Me.GRUPOS_CLIENTESDataGridView.AllowUserToResizeRows = False
        DataGridViewCellStyle5.BackColor = System.Drawing.Color.Beige
        Me.GRUPOS_CLIENTESDataGridView.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle5
        resources.ApplyResources(Me.GRUPOS_CLIENTESDataGridView, "GRUPOS_CLIENTESDataGridView")
        Me.GRUPOS_CLIENTESDataGridView.AutoGenerateColumns = False
        Me.GRUPOS_CLIENTESDataGridView.BackgroundColor = System.Drawing.SystemColors.Control
        Me.GRUPOS_CLIENTESDataGridView.BackgroundImage = Nothing
        Me.GRUPOS_CLIENTESDataGridView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.CodigoDataGridViewTextBoxColumn, Me.DescricaoDataGridViewTextBoxColumn})
        Me.GRUPOS_CLIENTESDataGridView.DataSource = Me.GRUPOS_CLIENTESBindingSource
        Me.GRUPOS_CLIENTESDataGridView.Font = Nothing
        Me.GRUPOS_CLIENTESDataGridView.MultiSelect = False
        Me.GRUPOS_CLIENTESDataGridView.Name = "GRUPOS_CLIENTESDataGridView"
        Me.GRUPOS_CLIENTESDataGridView.ReadOnly = True
        Me.GRUPOS_CLIENTESDataGridView.RowHeadersVisible = False
        Me.GRUPOS_CLIENTESDataGridView.RowTemplate.Height = 25
        '
        'CodigoDataGridViewTextBoxColumn
        '
        Me.CodigoDataGridViewTextBoxColumn.DataPropertyName = "Codigo"
        resources.ApplyResources(Me.CodigoDataGridViewTextBoxColumn, "CodigoDataGridViewTextBoxColumn")
        Me.CodigoDataGridViewTextBoxColumn.Name = "CodigoDataGridViewTextBoxColumn"
        Me.CodigoDataGridViewTextBoxColumn.ReadOnly = True
        '
        'DescricaoDataGridViewTextBoxColumn
        '
        Me.DescricaoDataGridViewTextBoxColumn.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DescricaoDataGridViewTextBoxColumn.DataPropertyName = "Descricao"
        resources.ApplyResources(Me.DescricaoDataGridViewTextBoxColumn, "DescricaoDataGridViewTextBoxColumn")
        Me.DescricaoDataGridViewTextBoxColumn.Name = "DescricaoDataGridViewTextBoxColumn"
        Me.DescricaoDataGridViewTextBoxColumn.ReadOnly = True
        '
        'GRUPOS_CLIENTESBindingSource
        '
        Me.GRUPOS_CLIENTESBindingSource.DataMember = "GRUPOS_CLIENTES"
        Me.GRUPOS_CLIENTESBindingSource.DataSource = Me.BrirobexDataSet
        '
        'GroupBox3
        '
        Me.GroupBox3.AccessibleDescription = Nothing
        Me.GroupBox3.AccessibleName = Nothing
        resources.ApplyResources(Me.GroupBox3, "GroupBox3")
        Me.GroupBox3.BackgroundImage = Nothing
        Me.GroupBox3.Controls.Add(Me.Button3)
        Me.GroupBox3.Controls.Add(Grupo_ClientesLabel)
        Me.GroupBox3.Controls.Add(Me.Grupo_ClientesTextBox)
        Me.GroupBox3.Controls.Add(Comissao_2Label)
        Me.GroupBox3.Controls.Add(Me.Comissao_2TextBox)
        Me.GroupBox3.Controls.Add(Comissao_1Label)
        Me.GroupBox3.Controls.Add(Me.Comissao_1TextBox)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.TabStop = False
        '
        'Button3
        '
        Me.Button3.AccessibleDescription = Nothing
        Me.Button3.AccessibleName = Nothing
        resources.ApplyResources(Me.Button3, "Button3")
        Me.Button3.BackgroundImage = Nothing
        Me.Button3.Name = "Button3"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Grupo_ClientesTextBox
        '
        Me.Grupo_ClientesTextBox.AccessibleDescription = Nothing
        Me.Grupo_ClientesTextBox.AccessibleName = Nothing
        resources.ApplyResources(Me.Grupo_ClientesTextBox, "Grupo_ClientesTextBox")
        Me.Grupo_ClientesTextBox.BackgroundImage = Nothing
        Me.Grupo_ClientesTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.FUNCIONARIOSBindingSource, "Grupo_Clientes", True))
        Me.Grupo_ClientesTextBox.Name = "Grupo_ClientesTextBox"
        '
        'Comissao_2TextBox
        '
        Me.Comissao_2TextBox.AccessibleDescription = Nothing
        Me.Comissao_2TextBox.AccessibleName = Nothing
        resources.ApplyResources(Me.Comissao_2TextBox, "Comissao_2TextBox")
        Me.Comissao_2TextBox.BackgroundImage = Nothing
        Me.Comissao_2TextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.FUNCIONARIOSBindingSource, "Comissao_2", True))
        Me.Comissao_2TextBox.Name = "Comissao_2TextBox"
        '
        'Comissao_1TextBox
        '
        Me.Comissao_1TextBox.AccessibleDescription = Nothing
        Me.Comissao_1TextBox.AccessibleName = Nothing
        resources.ApplyResources(Me.Comissao_1TextBox, "Comissao_1TextBox")
        Me.Comissao_1TextBox.BackgroundImage = Nothing
        Me.Comissao_1TextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.FUNCIONARIOSBindingSource, "Comissao_1", True))
        Me.Comissao_1TextBox.Name = "Comissao_1TextBox"
        '
        'GroupBox2
        '
        Me.GroupBox2.AccessibleDescription = Nothing
        Me.GroupBox2.AccessibleName = Nothing
        resources.ApplyResources(Me.GroupBox2, "GroupBox2")
        Me.GroupBox2.BackgroundImage = Nothing
        Me.GroupBox2.Controls.Add(Metodo_Comissao_3Label)
        Me.GroupBox2.Controls.Add(Me.Metodo_Comissao_3RadioButton)
        Me.GroupBox2.Controls.Add(Metodo_Comissao_2Label)
        Me.GroupBox2.Controls.Add(Me.Metodo_Comissao_2RadioButton)
        Me.GroupBox2.Controls.Add(Metodo_Comissao_1Label)
        Me.GroupBox2.Controls.Add(Me.Metodo_Comissao_1RadioButton)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.TabStop = False
        '
        'Metodo_Comissao_3RadioButton
        '
        Me.Metodo_Comissao_3RadioButton.AccessibleDescription = Nothing
        Me.Metodo_Comissao_3RadioButton.AccessibleName = Nothing
        resources.ApplyResources(Me.Metodo_Comissao_3RadioButton, "Metodo_Comissao_3RadioButton")
        Me.Metodo_Comissao_3RadioButton.BackgroundImage = Nothing
        Me.Metodo_Comissao_3RadioButton.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.FUNCIONARIOSBindingSource, "Metodo_Comissao_3", True))
        Me.Metodo_Comissao_3RadioButton.Name = "Metodo_Comissao_3RadioButton"
        '
        'Metodo_Comissao_2RadioButton
        '
        Me.Metodo_Comissao_2RadioButton.AccessibleDescription = Nothing
        Me.Metodo_Comissao_2RadioButton.AccessibleName = Nothing
        resources.ApplyResources(Me.Metodo_Comissao_2RadioButton, "Metodo_Comissao_2RadioButton")
        Me.Metodo_Comissao_2RadioButton.BackgroundImage = Nothing
        Me.Metodo_Comissao_2RadioButton.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.FUNCIONARIOSBindingSource, "Metodo_Comissao_2", True))
        Me.Metodo_Comissao_2RadioButton.Name = "Metodo_Comissao_2RadioButton"
        '
        'Metodo_Comissao_1RadioButton
        '
        Me.Metodo_Comissao_1RadioButton.AccessibleDescription = Nothing
        Me.Metodo_Comissao_1RadioButton.AccessibleName = Nothing
        resources.ApplyResources(Me.Metodo_Comissao_1RadioButton, "Metodo_Comissao_1RadioButton")
        Me.Metodo_Comissao_1RadioButton.BackgroundImage = Nothing
        Me.Metodo_Comissao_1RadioButton.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.FUNCIONARIOSBindingSource, "Metodo_Comissao_1", True))
        Me.Metodo_Comissao_1RadioButton.Name = "Metodo_Comissao_1RadioButton"
        '
        'GroupBox1
        '
        Me.GroupBox1.AccessibleDescription = Nothing
        Me.GroupBox1.AccessibleName = Nothing
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.BackgroundImage = Nothing
        Me.GroupBox1.Controls.Add(Alt_Percent_comissao_1Label)
        Me.GroupBox1.Controls.Add(Calc_Base_Comissao_2Label)
        Me.GroupBox1.Controls.Add(Me.Calc_Base_Comissao_2CheckBox)
        Me.GroupBox1.Controls.Add(Calc_Base_Comissao_1Label)
        Me.GroupBox1.Controls.Add(Me.Calc_Base_Comissao_1CheckBox)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Alt_Percent_comissao_3Label)
        Me.GroupBox1.Controls.Add(Me.Alt_Percent_comissao_3CheckBox)
        Me.GroupBox1.Controls.Add(Alt_Percent_comissao_2Label)
        Me.GroupBox1.Controls.Add(Me.Alt_Percent_comissao_2CheckBox)
        Me.GroupBox1.Controls.Add(Me.Alt_Percent_comissao_1CheckBox)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'Calc_Base_Comissao_2CheckBox
        '
        Me.Calc_Base_Comissao_2CheckBox.AccessibleDescription = Nothing
        Me.Calc_Base_Comissao_2CheckBox.AccessibleName = Nothing
        resources.ApplyResources(Me.Calc_Base_Comissao_2CheckBox, "Calc_Base_Comissao_2CheckBox")
        Me.Calc_Base_Comissao_2CheckBox.BackgroundImage = Nothing
        Me.Calc_Base_Comissao_2CheckBox.DataBindings.Add(New System.Windows.Forms.Binding("CheckState", Me.FUNCIONARIOSBindingSource, "Calc_Base_Comissao_2", True))
        Me.Calc_Base_Comissao_2CheckBox.Font = Nothing
        Me.Calc_Base_Comissao_2CheckBox.Name = "Calc_Base_Comissao_2CheckBox"
        '
        'Calc_Base_Comissao_1CheckBox
        '
        Me.Calc_Base_Comissao_1CheckBox.AccessibleDescription = Nothing
        Me.Calc_Base_Comissao_1CheckBox.AccessibleName = Nothing
        resources.ApplyResources(Me.Calc_Base_Comissao_1CheckBox, "Calc_Base_Comissao_1CheckBox")
        Me.Calc_Base_Comissao_1CheckBox.BackgroundImage = Nothing
        Me.Calc_Base_Comissao_1CheckBox.DataBindings.Add(New System.Windows.Forms.Binding("CheckState", Me.FUNCIONARIOSBindingSource, "Calc_Base_Comissao_1", True))
        Me.Calc_Base_Comissao_1CheckBox.Font = Nothing
        Me.Calc_Base_Comissao_1CheckBox.Name = "Calc_Base_Comissao_1CheckBox"
        '
        'Label2
        '
        Me.Label2.AccessibleDescription = Nothing
        Me.Label2.AccessibleName = Nothing
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'Label1
        '
        Me.Label1.AccessibleDescription = Nothing
        Me.Label1.AccessibleName = Nothing
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'Alt_Percent_comissao_3CheckBox
        '
        Me.Alt_Percent_comissao_3CheckBox.AccessibleDescription = Nothing
        Me.Alt_Percent_comissao_3CheckBox.AccessibleName = Nothing
        resources.ApplyResources(Me.Alt_Percent_comissao_3CheckBox, "Alt_Percent_comissao_3CheckBox")
        Me.Alt_Percent_comissao_3CheckBox.BackgroundImage = Nothing
        Me.Alt_Percent_comissao_3CheckBox.DataBindings.Add(New System.Windows.Forms.Binding("CheckState", Me.FUNCIONARIOSBindingSource, "Alt_Percent_comissao_3", True))
        Me.Alt_Percent_comissao_3CheckBox.Name = "Alt_Percent_comissao_3CheckBox"
        '
        'Alt_Percent_comissao_2CheckBox
        '
        Me.Alt_Percent_comissao_2CheckBox.AccessibleDescription = Nothing
        Me.Alt_Percent_comissao_2CheckBox.AccessibleName = Nothing
        resources.ApplyResources(Me.Alt_Percent_comissao_2CheckBox, "Alt_Percent_comissao_2CheckBox")
        Me.Alt_Percent_comissao_2CheckBox.BackgroundImage = Nothing
        Me.Alt_Percent_comissao_2CheckBox.DataBindings.Add(New System.Windows.Forms.Binding("CheckState", Me.FUNCIONARIOSBindingSource, "Alt_Percent_comissao_2", True))
        Me.Alt_Percent_comissao_2CheckBox.Name = "Alt_Percent_comissao_2CheckBox"
        '
        'Alt_Percent_comissao_1CheckBox
        '
        Me.Alt_Percent_comissao_1CheckBox.AccessibleDescription = Nothing
        Me.Alt_Percent_comissao_1CheckBox.AccessibleName = Nothing
        resources.ApplyResources(Me.Alt_Percent_comissao_1CheckBox, "Alt_Percent_comissao_1CheckBox")
        Me.Alt_Percent_comissao_1CheckBox.BackgroundImage = Nothing
        Me.Alt_Percent_comissao_1CheckBox.DataBindings.Add(New System.Windows.Forms.Binding("CheckState", Me.FUNCIONARIOSBindingSource, "Alt_Percent_comissao_1", True))
        Me.Alt_Percent_comissao_1CheckBox.Name = "Alt_Percent_comissao_1CheckBox"
        '
        'FUNCIONARIOSDataGridView1
        '
        Me.FUNCIONARIOSDataGridView1.AccessibleDescription = Nothing
        Me.FUNCIONARIOSDataGridView1.AccessibleName = Nothing
        Me.FUNCIONARIOSDataGridView1.AllowUserToAddRows = False
        Me.FUNCIONARIOSDataGridView1.AllowUserToDeleteRows = False
        Me.FUNCIONARIOSDataGridView1.AllowUserToResizeColumns = False
        Me.FUNCIONARIOSDataGridView1.AllowUserToResizeRows = False
        DataGridViewCellStyle6.BackColor = System.Drawing.Color.Beige
        Me.FUNCIONARIOSDataGridView1.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle6
        resources.ApplyResources(Me.FUNCIONARIOSDataGridView1, "FUNCIONARIOSDataGridView1")
        Me.FUNCIONARIOSDataGridView1.AutoGenerateColumns = False
        Me.FUNCIONARIOSDataGridView1.BackgroundColor = System.Drawing.SystemColors.Control
        Me.FUNCIONARIOSDataGridView1.BackgroundImage = Nothing
        Me.FUNCIONARIOSDataGridView1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.FUNCIONARIOSDataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.FUNCIONARIOSDataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Codigo, Me.DataGridViewTextBoxColumn35, Me.DataGridViewTextBoxColumn38, Me.DataGridViewCheckBoxColumn8, Me.DataGridViewCheckBoxColumn9})
        Me.FUNCIONARIOSDataGridView1.DataSource = Me.FUNCIONARIOSBindingSource
        Me.FUNCIONARIOSDataGridView1.Font = Nothing
        Me.FUNCIONARIOSDataGridView1.MultiSelect = False
        Me.FUNCIONARIOSDataGridView1.Name = "FUNCIONARIOSDataGridView1"
        Me.FUNCIONARIOSDataGridView1.ReadOnly = True
        Me.FUNCIONARIOSDataGridView1.RowHeadersVisible = False
        Me.FUNCIONARIOSDataGridView1.RowTemplate.Height = 25
        Me.FUNCIONARIOSDataGridView1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'Codigo
        '
        Me.Codigo.DataPropertyName = "Codigo"
        resources.ApplyResources(Me.Codigo, "Codigo")
        Me.Codigo.Name = "Codigo"
        Me.Codigo.ReadOnly = True
        '
        'DataGridViewTextBoxColumn35
        '
        Me.DataGridViewTextBoxColumn35.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn35.DataPropertyName = "Nome"
        resources.ApplyResources(Me.DataGridViewTextBoxColumn35, "DataGridViewTextBoxColumn35")
        Me.DataGridViewTextBoxColumn35.Name = "DataGridViewTextBoxColumn35"
        Me.DataGridViewTextBoxColumn35.ReadOnly = True
        '
        'DataGridViewTextBoxColumn38
        '
        Me.DataGridViewTextBoxColumn38.DataPropertyName = "Departamento"
        resources.ApplyResources(Me.DataGridViewTextBoxColumn38, "DataGridViewTextBoxColumn38")
        Me.DataGridViewTextBoxColumn38.Name = "DataGridViewTextBoxColumn38"
        Me.DataGridViewTextBoxColumn38.ReadOnly = True
        '
        'DataGridViewCheckBoxColumn8
        '
        Me.DataGridViewCheckBoxColumn8.DataPropertyName = "Activo"
        resources.ApplyResources(Me.DataGridViewCheckBoxColumn8, "DataGridViewCheckBoxColumn8")
        Me.DataGridViewCheckBoxColumn8.Name = "DataGridViewCheckBoxColumn8"
        Me.DataGridViewCheckBoxColumn8.ReadOnly = True
        '
        'DataGridViewCheckBoxColumn9
        '
        Me.DataGridViewCheckBoxColumn9.DataPropertyName = "Vendedor"
        resources.ApplyResources(Me.DataGridViewCheckBoxColumn9, "DataGridViewCheckBoxColumn9")
        Me.DataGridViewCheckBoxColumn9.Name = "DataGridViewCheckBoxColumn9"
        Me.DataGridViewCheckBoxColumn9.ReadOnly = True
        '
        'FUNCIONARIOSBindingNavigator
        '
        Me.FUNCIONARIOSBindingNavigator.AccessibleDescription = Nothing
        Me.FUNCIONARIOSBindingNavigator.AccessibleName = Nothing
        Me.FUNCIONARIOSBindingNavigator.AddNewItem = Me.BindingNavigatorAddNewItem
        resources.ApplyResources(Me.FUNCIONARIOSBindingNavigator, "FUNCIONARIOSBindingNavigator")
        Me.FUNCIONARIOSBindingNavigator.BackgroundImage = Nothing
        Me.FUNCIONARIOSBindingNavigator.BindingSource = Me.FUNCIONARIOSBindingSource
        Me.FUNCIONARIOSBindingNavigator.CountItem = Nothing
        Me.FUNCIONARIOSBindingNavigator.DeleteItem = Me.BindingNavigatorDeleteItem
        Me.FUNCIONARIOSBindingNavigator.Font = Nothing
        Me.FUNCIONARIOSBindingNavigator.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.FUNCIONARIOSBindingNavigator.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.FUNCIONARIOSBindingNavigator.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BindingNavigatorAddNewItem, Me.BindingNavigatorDeleteItem, Me.FUNCIONARIOSBindingNavigatorSaveItem, Me.ToolStripButton3, Me.ToolStripSeparator1, Me.ToolStripDropDownButton1, Me.ToolStripButton1, Me.ToolStripSeparator2, Me.ToolStripButton2})
        Me.FUNCIONARIOSBindingNavigator.MoveFirstItem = Nothing
        Me.FUNCIONARIOSBindingNavigator.MoveLastItem = Nothing
        Me.FUNCIONARIOSBindingNavigator.MoveNextItem = Nothing
        Me.FUNCIONARIOSBindingNavigator.MovePreviousItem = Nothing
        Me.FUNCIONARIOSBindingNavigator.Name = "FUNCIONARIOSBindingNavigator"
        Me.FUNCIONARIOSBindingNavigator.PositionItem = Nothing
        '
        'BindingNavigatorAddNewItem
        '
        Me.BindingNavigatorAddNewItem.AccessibleDescription = Nothing
        Me.BindingNavigatorAddNewItem.AccessibleName = Nothing
        resources.ApplyResources(Me.BindingNavigatorAddNewItem, "BindingNavigatorAddNewItem")
        Me.BindingNavigatorAddNewItem.BackgroundImage = Nothing
        Me.BindingNavigatorAddNewItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BindingNavigatorAddNewItem.Image = My.Resources.Resources.add
        Me.BindingNavigatorAddNewItem.Name = "BindingNavigatorAddNewItem"
        '
        'BindingNavigatorDeleteItem
        '
        Me.BindingNavigatorDeleteItem.AccessibleDescription = Nothing
        Me.BindingNavigatorDeleteItem.AccessibleName = Nothing
        resources.ApplyResources(Me.BindingNavigatorDeleteItem, "BindingNavigatorDeleteItem")
        Me.BindingNavigatorDeleteItem.BackgroundImage = Nothing
        Me.BindingNavigatorDeleteItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BindingNavigatorDeleteItem.Image = My.Resources.Resources.delete
        Me.BindingNavigatorDeleteItem.Name = "BindingNavigatorDeleteItem"
        '
        'FUNCIONARIOSBindingNavigatorSaveItem
        '
        Me.FUNCIONARIOSBindingNavigatorSaveItem.AccessibleDescription = Nothing
        Me.FUNCIONARIOSBindingNavigatorSaveItem.AccessibleName = Nothing
        resources.ApplyResources(Me.FUNCIONARIOSBindingNavigatorSaveItem, "FUNCIONARIOSBindingNavigatorSaveItem")
        Me.FUNCIONARIOSBindingNavigatorSaveItem.BackgroundImage = Nothing
        Me.FUNCIONARIOSBindingNavigatorSaveItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.FUNCIONARIOSBindingNavigatorSaveItem.Image = My.Resources.Resources.save
        Me.FUNCIONARIOSBindingNavigatorSaveItem.Name = "FUNCIONARIOSBindingNavigatorSaveItem"
        '
        'ToolStripButton3
        '
        Me.ToolStripButton3.AccessibleDescription = Nothing
        Me.ToolStripButton3.AccessibleName = Nothing
        resources.ApplyResources(Me.ToolStripButton3, "ToolStripButton3")
        Me.ToolStripButton3.BackgroundImage = Nothing
        Me.ToolStripButton3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton3.Image = My.Resources.Resources.printer1
        Me.ToolStripButton3.Name = "ToolStripButton3"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.AccessibleDescription = Nothing
        Me.ToolStripSeparator1.AccessibleName = Nothing
        resources.ApplyResources(Me.ToolStripSeparator1, "ToolStripSeparator1")
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        '
        'ToolStripDropDownButton1
        '
        Me.ToolStripDropDownButton1.AccessibleDescription = Nothing
        Me.ToolStripDropDownButton1.AccessibleName = Nothing
        resources.ApplyResources(Me.ToolStripDropDownButton1, "ToolStripDropDownButton1")
        Me.ToolStripDropDownButton1.BackgroundImage = Nothing
        Me.ToolStripDropDownButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripDropDownButton1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CódigoToolStripMenuItem, Me.NomeToolStripMenuItem, Me.DepartamentoToolStripMenuItem})
        Me.ToolStripDropDownButton1.Image = My.Resources.Resources.find
        Me.ToolStripDropDownButton1.Name = "ToolStripDropDownButton1"
        '
        'CódigoToolStripMenuItem
        '
        Me.CódigoToolStripMenuItem.AccessibleDescription = Nothing
        Me.CódigoToolStripMenuItem.AccessibleName = Nothing
        resources.ApplyResources(Me.CódigoToolStripMenuItem, "CódigoToolStripMenuItem")
        Me.CódigoToolStripMenuItem.BackgroundImage = Nothing
        Me.CódigoToolStripMenuItem.Image = My.Resources.Resources.b123
        Me.CódigoToolStripMenuItem.Name = "CódigoToolStripMenuItem"
        Me.CódigoToolStripMenuItem.ShortcutKeyDisplayString = Nothing
        '
        'NomeToolStripMenuItem
        '
        Me.NomeToolStripMenuItem.AccessibleDescription = Nothing
        Me.NomeToolStripMenuItem.AccessibleName = Nothing
        resources.ApplyResources(Me.NomeToolStripMenuItem, "NomeToolStripMenuItem")
        Me.NomeToolStripMenuItem.BackgroundImage = Nothing
        Me.NomeToolStripMenuItem.Image = My.Resources.Resources.abc
        Me.NomeToolStripMenuItem.Name = "NomeToolStripMenuItem"
        Me.NomeToolStripMenuItem.ShortcutKeyDisplayString = Nothing
        '
        'DepartamentoToolStripMenuItem
        '
        Me.DepartamentoToolStripMenuItem.AccessibleDescription = Nothing
        Me.DepartamentoToolStripMenuItem.AccessibleName = Nothing
        resources.ApplyResources(Me.DepartamentoToolStripMenuItem, "DepartamentoToolStripMenuItem")
        Me.DepartamentoToolStripMenuItem.BackgroundImage = Nothing
        Me.DepartamentoToolStripMenuItem.Name = "DepartamentoToolStripMenuItem"
        Me.DepartamentoToolStripMenuItem.ShortcutKeyDisplayString = Nothing
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.AccessibleDescription = Nothing
        Me.ToolStripButton1.AccessibleName = Nothing
        resources.ApplyResources(Me.ToolStripButton1, "ToolStripButton1")
        Me.ToolStripButton1.BackgroundImage = Nothing
        Me.ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton1.Image = My.Resources.Resources.reload
        Me.ToolStripButton1.Name = "ToolStripButton1"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.AccessibleDescription = Nothing
        Me.ToolStripSeparator2.AccessibleName = Nothing
        resources.ApplyResources(Me.ToolStripSeparator2, "ToolStripSeparator2")
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        '
        'ToolStripButton2
        '
        Me.ToolStripButton2.AccessibleDescription = Nothing
        Me.ToolStripButton2.AccessibleName = Nothing
        resources.ApplyResources(Me.ToolStripButton2, "ToolStripButton2")
        Me.ToolStripButton2.BackgroundImage = Nothing
        Me.ToolStripButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton2.Image = My.Resources.Resources.cancel
        Me.ToolStripButton2.Name = "ToolStripButton2"
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        resources.ApplyResources(Me.OpenFileDialog1, "OpenFileDialog1")
        '
        'FUNCIONARIOSTableAdapter
        '
        Me.FUNCIONARIOSTableAdapter.ClearBeforeFill = True
        '
        'DEPARTAMENTOSTableAdapter
        '
        Me.DEPARTAMENTOSTableAdapter.ClearBeforeFill = True
        '
        'GRUPOS_CLIENTESTableAdapter
        '
        Me.GRUPOS_CLIENTESTableAdapter.ClearBeforeFill = True
        '
        'Vendedores
        '
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.FUNCIONARIOSDataGridView1)
        Me.Controls.Add(Me.FUNCIONARIOSBindingNavigator)
        Me.Controls.Add(Me.TabControl1)
        Me.Font = Nothing
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "Vendedores"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        CType(Me.FotoPictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FUNCIONARIOSBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BrirobexDataSet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DEPARTAMENTOSDataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DEPARTAMENTOSBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        CType(Me.GRUPOS_CLIENTESDataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GRUPOS_CLIENTESBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.FUNCIONARIOSDataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FUNCIONARIOSBindingNavigator, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FUNCIONARIOSBindingNavigator.ResumeLayout(False)
        Me.FUNCIONARIOSBindingNavigator.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BrirobexDataSet As Brirobex.BrirobexDataset
    Friend WithEvents FUNCIONARIOSBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents FUNCIONARIOSTableAdapter As Brirobex.BrirobexDatasetTableAdapters.FUNCIONARIOSTableAdapter
    Friend WithEvents FUNCIONARIOSBindingNavigator As System.Windows.Forms.BindingNavigator
    Friend WithEvents BindingNavigatorAddNewItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents BindingNavigatorDeleteItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents FUNCIONARIOSBindingNavigatorSaveItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents ToolStripDropDownButton1 As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents Criado_porTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Data_CriacaoDateTimePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents NIFTextBox As System.Windows.Forms.TextBox
    Friend WithEvents TelemovelTextBox As System.Windows.Forms.TextBox
    Friend WithEvents TelefoneTextBox As System.Windows.Forms.TextBox
    Friend WithEvents EmailTextBox As System.Windows.Forms.TextBox
    Friend WithEvents DistritoTextBox As System.Windows.Forms.TextBox
    Friend WithEvents CidadeTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Cod_PostalMaskedTextBox As System.Windows.Forms.MaskedTextBox
    Friend WithEvents LocalidadeTextBox As System.Windows.Forms.TextBox
    Friend WithEvents MoradaTextBox As System.Windows.Forms.TextBox
    Friend WithEvents NomeTextBox As System.Windows.Forms.TextBox
    Friend WithEvents CodigoTextBox As System.Windows.Forms.TextBox
    Friend WithEvents VendedorCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents ActivoCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents IRS_IRCTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Distrito_BancoTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Localidade_BancoTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Morada_BancoTextBox As System.Windows.Forms.TextBox
    Friend WithEvents NIBMaskedTextBox As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Nome_BancoTextBox As System.Windows.Forms.TextBox
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents Cod_Postal_BancoMaskedTextBox As System.Windows.Forms.MaskedTextBox
    Friend WithEvents FUNCIONARIOSDataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents DepartamentoTextBox As System.Windows.Forms.TextBox
    Friend WithEvents DEPARTAMENTOSBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents DEPARTAMENTOSTableAdapter As Brirobex.BrirobexDatasetTableAdapters.DEPARTAMENTOSTableAdapter
    Friend WithEvents DEPARTAMENTOSDataGridView As System.Windows.Forms.DataGridView
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Alt_Percent_comissao_3CheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents Alt_Percent_comissao_2CheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents Alt_Percent_comissao_1CheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents Calc_Base_Comissao_2CheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents Calc_Base_Comissao_1CheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Metodo_Comissao_1RadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Metodo_Comissao_3RadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents Metodo_Comissao_2RadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents Comissao_2TextBox As System.Windows.Forms.TextBox
    Friend WithEvents Comissao_1TextBox As System.Windows.Forms.TextBox
    Friend WithEvents Grupo_ClientesTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents GRUPOS_CLIENTESBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents GRUPOS_CLIENTESTableAdapter As Brirobex.BrirobexDatasetTableAdapters.GRUPOS_CLIENTESTableAdapter
    Friend WithEvents GRUPOS_CLIENTESDataGridView As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridViewTextBoxColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents Mod_By As System.Windows.Forms.TextBox
    Friend WithEvents CódigoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NomeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DepartamentoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripButton3 As System.Windows.Forms.ToolStripButton
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents NIFTextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents NSSTextBox As System.Windows.Forms.TextBox
    Friend WithEvents btnChangeFoto As System.Windows.Forms.Button
    Friend WithEvents FotoPictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CodigoDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DescricaoDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Codigo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn35 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn38 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewCheckBoxColumn8 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents DataGridViewCheckBoxColumn9 As System.Windows.Forms.DataGridViewCheckBoxColumn
End Class
