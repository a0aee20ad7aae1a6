Partial Class Produtos
    Inherits System.Windows.Forms.Form

    'NOTA: o procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DescricaoLabel As System.Windows.Forms.Label
        Dim CategoriaLabel As System.Windows.Forms.Label
        Dim PesoLabel As System.Windows.Forms.Label
        Dim CorLabel As System.Windows.Forms.Label
        Dim EspessuraLabel As System.Windows.Forms.Label
        Dim Label1 As System.Windows.Forms.Label
        Dim Label2 As System.Windows.Forms.Label
        Dim Label10 As System.Windows.Forms.Label
        Dim ExistenciasLabel As System.Windows.Forms.Label
        Dim ArmazemLabel As System.Windows.Forms.Label
        Dim CavaleteLabel As System.Windows.Forms.Label
        Dim Med_XLabel As System.Windows.Forms.Label
        Dim NotasLabel As System.Windows.Forms.Label
        Dim IVALabel As System.Windows.Forms.Label
        Dim UM_CompraLabel As System.Windows.Forms.Label
        Dim UM_VendaLabel As System.Windows.Forms.Label
        Dim CodAutoLabel As System.Windows.Forms.Label
        Dim CodProdutoLabel As System.Windows.Forms.Label
        Dim CodClienteLabel As System.Windows.Forms.Label
        Dim PrecoLabel1 As System.Windows.Forms.Label
        Dim Data_InicialLabel1 As System.Windows.Forms.Label
        Dim Data_FinalLabel1 As System.Windows.Forms.Label
        Dim FixoLabel1 As System.Windows.Forms.Label
        Dim Label6 As System.Windows.Forms.Label
        Dim Existen_MinLabel As System.Windows.Forms.Label
        Dim Existen_EncomLabel As System.Windows.Forms.Label
        Dim GrupoContabLabel As System.Windows.Forms.Label
        Dim Label17 As System.Windows.Forms.Label
        Dim Label3 As System.Windows.Forms.Label
        Dim QtCaixaLabel As System.Windows.Forms.Label
        Dim TpArtigoLabel As System.Windows.Forms.Label
        Dim CompostoLabel As System.Windows.Forms.Label
        Dim ModificadoLabel As System.Windows.Forms.Label
        Dim Label4 As System.Windows.Forms.Label
        Dim Label5 As System.Windows.Forms.Label
        Dim Label7 As System.Windows.Forms.Label
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Produtos))
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.PRODUTOSDataGridView = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PopupArtigos = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.DuplicarArtigoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PRODUTOSBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.BrirobexDataSet = New Brirobex.BrirobexDataset()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.PesquisarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CodigoToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.NomeToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.NIFToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripTextBox2 = New System.Windows.Forms.ToolStripTextBox()
        Me.MenuStrip2 = New System.Windows.Forms.MenuStrip()
        Me.PesquisaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DescriçãoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CódigoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripTextBox1 = New System.Windows.Forms.ToolStripTextBox()
        Me.CmbTiposInventario = New System.Windows.Forms.ToolStripComboBox()
        Me.CLIENTESDataGridView = New System.Windows.Forms.DataGridView()
        Me.CodCli = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NmCliente = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NomeClienteDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CodPostalDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CidadeDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DistritoDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.EmailDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Telefone1DataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Telefone2DataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TelemovelDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FaxDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CodPostal2DataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Cidade2DataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Distrito2DataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ContactoDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataCriacaoDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CriadoporDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PaisDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.MoedaDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ActivoDataGridViewCheckBoxColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.NomeBancoDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NIBDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.MoradaBancoDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.LocalidadeBancoDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CodPostalBancoDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DistritoBancoDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GrupoClientesDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PagamentoDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TipoRappelDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.LimiteCreditoDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PrecoGrossistaDataGridViewCheckBoxColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DiasPagamentoDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DescontoPPDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TipoClienteDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TipoIVADataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SerieFacturasDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NCopiasDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CodigoManualDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.IBANDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SWIFTDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NacionalDataGridViewCheckBoxColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.EstrangeiroDataGridViewCheckBoxColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Desconto1DataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Desconto2DataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Desconto3DataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ClientePPDataGridViewCheckBoxColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.WwwDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ZonaClienteDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.MoradaDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.LocalidadeDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Morada2DataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Localidade2DataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NIFDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NomeFirmaDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CodigoDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TbPrecosDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SelfBillingIndicatorDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.RIsencaoDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DescVSDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DescVDDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DescVTDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DescPCDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DescVTpDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ObservacoesDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CLIENTESBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.FORNECEDORESDataGridView = New System.Windows.Forms.DataGridView()
        Me.CodForn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn11 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FORNECEDORESBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.PnlFilter = New System.Windows.Forms.Panel()
        Me.ChkHideStock = New System.Windows.Forms.CheckBox()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.LblTreePath = New System.Windows.Forms.ToolStripStatusLabel()
        Me.TreeView1 = New System.Windows.Forms.TreeView()
        Me.PopupArvore = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.NovaSubCategoriaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ImprimirCategoriaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImprimirSubCategoriaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DGPrecos_CB = New System.Windows.Forms.DataGridView()
        Me.CATEGORIASBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.CORESBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.ARMAZENSBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.UMEDIDABindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.TIPOS_IVABindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.Cod_AutoLabel = New System.Windows.Forms.Label()
        Me.Cod_AutoTextBox = New System.Windows.Forms.TextBox()
        Me.CodigoTextBox = New System.Windows.Forms.TextBox()
        Me.DescricaoTextBox = New System.Windows.Forms.TextBox()
        Me.PesoTextBox = New System.Windows.Forms.TextBox()
        Me.EspessuraTextBox = New System.Windows.Forms.TextBox()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.DgvPrecos = New System.Windows.Forms.DataGridView()
        Me.DgcPrecosTipo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DgcPrecosTabela = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DgcPrecosPreco = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.QtCaixaTextBox = New System.Windows.Forms.TextBox()
        Me.ArmazemComboBox = New System.Windows.Forms.ComboBox()
        Me.CavaleteComboBox = New System.Windows.Forms.ComboBox()
        Me.CAVALETESBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.CorComboBox = New System.Windows.Forms.ComboBox()
        Me.UM_VendaComboBox = New System.Windows.Forms.ComboBox()
        Me.UM_CompraComboBox = New System.Windows.Forms.ComboBox()
        Me.IVAComboBox = New System.Windows.Forms.ComboBox()
        Me.Existen_DisponTextbox = New System.Windows.Forms.TextBox()
        Me.Existen_EncomTextBox = New System.Windows.Forms.TextBox()
        Me.Existen_MinTextBox = New System.Windows.Forms.TextBox()
        Me.ExistenciasTextBox = New System.Windows.Forms.TextBox()
        Me.Med_XTextBox = New System.Windows.Forms.TextBox()
        Me.Med_YTextBox = New System.Windows.Forms.TextBox()
        Me.CBarrasLabel1 = New System.Windows.Forms.Label()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.PRODUTOS_CLIENTESDataGridView = New System.Windows.Forms.DataGridView()
        Me.NomeCliente = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PrecoDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataInicialDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataFinalDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FixoDataGridViewCheckBoxColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.PRODUTOS_CLIENTESBindingSource1 = New System.Windows.Forms.BindingSource(Me.components)
        Me.NomeClienteTextBox = New System.Windows.Forms.TextBox()
        Me.ToolStrip2 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButton9 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton10 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton11 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton12 = New System.Windows.Forms.ToolStripButton()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.CodClienteTextBox = New System.Windows.Forms.TextBox()
        Me.PrecoTextBox1 = New System.Windows.Forms.TextBox()
        Me.Data_InicialDateTimePicker1 = New System.Windows.Forms.DateTimePicker()
        Me.Data_FinalDateTimePicker1 = New System.Windows.Forms.DateTimePicker()
        Me.FixoCheckBox1 = New System.Windows.Forms.CheckBox()
        Me.CodAutoTextBox1 = New System.Windows.Forms.TextBox()
        Me.CodProdutoTextBox1 = New System.Windows.Forms.TextBox()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.ComboBox3 = New System.Windows.Forms.ComboBox()
        Me.TIPOS_PRODUTOS_INVENTARIOBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.ComboBox2 = New System.Windows.Forms.ComboBox()
        Me.TIPOS_PRODUTOSBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.CInternoCheckBox = New System.Windows.Forms.CheckBox()
        Me.ModificadoTextBox = New System.Windows.Forms.TextBox()
        Me.VisivelCheckBox = New System.Windows.Forms.CheckBox()
        Me.Move_StockCheckBox = New System.Windows.Forms.CheckBox()
        Me.NotasTextBox = New System.Windows.Forms.TextBox()
        Me.GrupoContabTextBox = New System.Windows.Forms.TextBox()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.PRODUTOS_COMPOSTOSDataGridView = New System.Windows.Forms.DataGridView()
        Me.CodAuto = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CodProd = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CodComposto = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Quant = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Preco = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PRODUTOS_COMPOSTOSBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButton5 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton6 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton7 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton8 = New System.Windows.Forms.ToolStripButton()
        Me.PRODUTOS_FORNECEDORESBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.PRODUTOSBindingNavigator = New System.Windows.Forms.BindingNavigator(Me.components)
        Me.BindingNavigatorAddNewItem = New System.Windows.Forms.ToolStripButton()
        Me.btnApagarArtigo = New System.Windows.Forms.ToolStripButton()
        Me.PRODUTOSBindingNavigatorSaveItem = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton4 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripDropDownButton1 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.ListagemGeralPorCategoriasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ListagemGeralDePreçosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ListagemVendaDeArtigosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ListagemGeralDePreçosDeCompraToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton3 = New System.Windows.Forms.ToolStripButton()
        Me.CodigoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NomeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NIFToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.PRODUTOSTableAdapter = New Brirobex.BrirobexDatasetTableAdapters.PRODUTOSTableAdapter()
        Me.CATEGORIASTableAdapter = New Brirobex.BrirobexDatasetTableAdapters.CATEGORIASTableAdapter()
        Me.CORESTableAdapter = New Brirobex.BrirobexDatasetTableAdapters.CORESTableAdapter()
        Me.ARMAZENSTableAdapter = New Brirobex.BrirobexDatasetTableAdapters.ARMAZENSTableAdapter()
        Me.UMEDIDATableAdapter = New Brirobex.BrirobexDatasetTableAdapters.UMEDIDATableAdapter()
        Me.TIPOS_IVATableAdapter = New Brirobex.BrirobexDatasetTableAdapters.TIPOS_IVATableAdapter()
        Me.FORNECEDORESTableAdapter = New Brirobex.BrirobexDatasetTableAdapters.FORNECEDORESTableAdapter()
        Me.PRODUTOS_FORNECEDORESTableAdapter = New Brirobex.BrirobexDatasetTableAdapters.PRODUTOS_FORNECEDORESTableAdapter()
        Me.PRODUTOS_CLIENTESTableAdapter = New Brirobex.BrirobexDatasetTableAdapters.PRODUTOS_CLIENTESTableAdapter()
        Me.CLIENTESTableAdapter = New Brirobex.BrirobexDatasetTableAdapters.CLIENTESTableAdapter()
        Me.TableAdapterManager = New Brirobex.BrirobexDatasetTableAdapters.TableAdapterManager()
        Me.CategoriaComboBox = New System.Windows.Forms.ComboBox()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.CAVALETESTableAdapter = New Brirobex.BrirobexDatasetTableAdapters.CAVALETESTableAdapter()
        Me.TpArtigoComboBox = New System.Windows.Forms.ComboBox()
        Me.TIPOS_ARTIGOSBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.TIPOS_ARTIGOSTableAdapter = New Brirobex.BrirobexDatasetTableAdapters.TIPOS_ARTIGOSTableAdapter()
        Me.CompostoCheckBox = New System.Windows.Forms.CheckBox()
        Me.PRODUTOS_COMPOSTOSTableAdapter = New Brirobex.BrirobexDatasetTableAdapters.PRODUTOS_COMPOSTOSTableAdapter()
        Me.TIPOS_PRODUTOSTableAdapter = New Brirobex.BrirobexDatasetTableAdapters.TIPOS_PRODUTOSTableAdapter()
        Me.TIPOS_PRODUTOS_INVENTARIOTableAdapter = New Brirobex.BrirobexDatasetTableAdapters.TIPOS_PRODUTOS_INVENTARIOTableAdapter()
        Me.BtnImparidades = New System.Windows.Forms.Button()
        DescricaoLabel = New System.Windows.Forms.Label()
        CategoriaLabel = New System.Windows.Forms.Label()
        PesoLabel = New System.Windows.Forms.Label()
        CorLabel = New System.Windows.Forms.Label()
        EspessuraLabel = New System.Windows.Forms.Label()
        Label1 = New System.Windows.Forms.Label()
        Label2 = New System.Windows.Forms.Label()
        Label10 = New System.Windows.Forms.Label()
        ExistenciasLabel = New System.Windows.Forms.Label()
        ArmazemLabel = New System.Windows.Forms.Label()
        CavaleteLabel = New System.Windows.Forms.Label()
        Med_XLabel = New System.Windows.Forms.Label()
        NotasLabel = New System.Windows.Forms.Label()
        IVALabel = New System.Windows.Forms.Label()
        UM_CompraLabel = New System.Windows.Forms.Label()
        UM_VendaLabel = New System.Windows.Forms.Label()
        CodAutoLabel = New System.Windows.Forms.Label()
        CodProdutoLabel = New System.Windows.Forms.Label()
        CodClienteLabel = New System.Windows.Forms.Label()
        PrecoLabel1 = New System.Windows.Forms.Label()
        Data_InicialLabel1 = New System.Windows.Forms.Label()
        Data_FinalLabel1 = New System.Windows.Forms.Label()
        FixoLabel1 = New System.Windows.Forms.Label()
        Label6 = New System.Windows.Forms.Label()
        Existen_MinLabel = New System.Windows.Forms.Label()
        Existen_EncomLabel = New System.Windows.Forms.Label()
        GrupoContabLabel = New System.Windows.Forms.Label()
        Label17 = New System.Windows.Forms.Label()
        Label3 = New System.Windows.Forms.Label()
        QtCaixaLabel = New System.Windows.Forms.Label()
        TpArtigoLabel = New System.Windows.Forms.Label()
        CompostoLabel = New System.Windows.Forms.Label()
        ModificadoLabel = New System.Windows.Forms.Label()
        Label4 = New System.Windows.Forms.Label()
        Label5 = New System.Windows.Forms.Label()
        Label7 = New System.Windows.Forms.Label()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.PRODUTOSDataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PopupArtigos.SuspendLayout()
        CType(Me.PRODUTOSBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BrirobexDataSet, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuStrip1.SuspendLayout()
        Me.MenuStrip2.SuspendLayout()
        CType(Me.CLIENTESDataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CLIENTESBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FORNECEDORESDataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FORNECEDORESBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PnlFilter.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.PopupArvore.SuspendLayout()
        CType(Me.DGPrecos_CB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CATEGORIASBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CORESBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ARMAZENSBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UMEDIDABindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TIPOS_IVABindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.DgvPrecos, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CAVALETESBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage4.SuspendLayout()
        CType(Me.PRODUTOS_CLIENTESDataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PRODUTOS_CLIENTESBindingSource1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip2.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        CType(Me.TIPOS_PRODUTOS_INVENTARIOBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TIPOS_PRODUTOSBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        CType(Me.PRODUTOS_COMPOSTOSDataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PRODUTOS_COMPOSTOSBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        CType(Me.PRODUTOS_FORNECEDORESBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PRODUTOSBindingNavigator, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PRODUTOSBindingNavigator.SuspendLayout()
        CType(Me.TIPOS_ARTIGOSBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DescricaoLabel
        '
        resources.ApplyResources(DescricaoLabel, "DescricaoLabel")
        DescricaoLabel.BackColor = System.Drawing.Color.Transparent
        DescricaoLabel.Name = "DescricaoLabel"
        '
        'CategoriaLabel
        '
        resources.ApplyResources(CategoriaLabel, "CategoriaLabel")
        CategoriaLabel.BackColor = System.Drawing.Color.Transparent
        CategoriaLabel.Name = "CategoriaLabel"
        '
        'PesoLabel
        '
        resources.ApplyResources(PesoLabel, "PesoLabel")
        PesoLabel.Name = "PesoLabel"
        '
        'CorLabel
        '
        resources.ApplyResources(CorLabel, "CorLabel")
        CorLabel.Name = "CorLabel"
        '
        'EspessuraLabel
        '
        resources.ApplyResources(EspessuraLabel, "EspessuraLabel")
        EspessuraLabel.Name = "EspessuraLabel"
        '
        'Label1
        '
        resources.ApplyResources(Label1, "Label1")
        Label1.Name = "Label1"
        '
        'Label2
        '
        resources.ApplyResources(Label2, "Label2")
        Label2.Name = "Label2"
        '
        'Label10
        '
        resources.ApplyResources(Label10, "Label10")
        Label10.Name = "Label10"
        '
        'ExistenciasLabel
        '
        resources.ApplyResources(ExistenciasLabel, "ExistenciasLabel")
        ExistenciasLabel.Name = "ExistenciasLabel"
        '
        'ArmazemLabel
        '
        resources.ApplyResources(ArmazemLabel, "ArmazemLabel")
        ArmazemLabel.Name = "ArmazemLabel"
        '
        'CavaleteLabel
        '
        resources.ApplyResources(CavaleteLabel, "CavaleteLabel")
        CavaleteLabel.Name = "CavaleteLabel"
        '
        'Med_XLabel
        '
        resources.ApplyResources(Med_XLabel, "Med_XLabel")
        Med_XLabel.Name = "Med_XLabel"
        '
        'NotasLabel
        '
        resources.ApplyResources(NotasLabel, "NotasLabel")
        NotasLabel.Name = "NotasLabel"
        '
        'IVALabel
        '
        resources.ApplyResources(IVALabel, "IVALabel")
        IVALabel.Name = "IVALabel"
        '
        'UM_CompraLabel
        '
        resources.ApplyResources(UM_CompraLabel, "UM_CompraLabel")
        UM_CompraLabel.Name = "UM_CompraLabel"
        '
        'UM_VendaLabel
        '
        resources.ApplyResources(UM_VendaLabel, "UM_VendaLabel")
        UM_VendaLabel.Name = "UM_VendaLabel"
        '
        'CodAutoLabel
        '
        resources.ApplyResources(CodAutoLabel, "CodAutoLabel")
        CodAutoLabel.Name = "CodAutoLabel"
        '
        'CodProdutoLabel
        '
        resources.ApplyResources(CodProdutoLabel, "CodProdutoLabel")
        CodProdutoLabel.Name = "CodProdutoLabel"
        '
        'CodClienteLabel
        '
        resources.ApplyResources(CodClienteLabel, "CodClienteLabel")
        CodClienteLabel.Name = "CodClienteLabel"
        '
        'PrecoLabel1
        '
        resources.ApplyResources(PrecoLabel1, "PrecoLabel1")
        PrecoLabel1.Name = "PrecoLabel1"
        '
        'Data_InicialLabel1
        '
        resources.ApplyResources(Data_InicialLabel1, "Data_InicialLabel1")
        Data_InicialLabel1.Name = "Data_InicialLabel1"
        '
        'Data_FinalLabel1
        '
        resources.ApplyResources(Data_FinalLabel1, "Data_FinalLabel1")
        Data_FinalLabel1.Name = "Data_FinalLabel1"
        '
        'FixoLabel1
        '
        resources.ApplyResources(FixoLabel1, "FixoLabel1")
        FixoLabel1.Name = "FixoLabel1"
        '
        'Label6
        '
        resources.ApplyResources(Label6, "Label6")
        Label6.Name = "Label6"
        '
        'Existen_MinLabel
        '
        resources.ApplyResources(Existen_MinLabel, "Existen_MinLabel")
        Existen_MinLabel.Name = "Existen_MinLabel"
        '
        'Existen_EncomLabel
        '
        resources.ApplyResources(Existen_EncomLabel, "Existen_EncomLabel")
        Existen_EncomLabel.Name = "Existen_EncomLabel"
        '
        'GrupoContabLabel
        '
        resources.ApplyResources(GrupoContabLabel, "GrupoContabLabel")
        GrupoContabLabel.Name = "GrupoContabLabel"
        '
        'Label17
        '
        resources.ApplyResources(Label17, "Label17")
        Label17.Name = "Label17"
        '
        'Label3
        '
        resources.ApplyResources(Label3, "Label3")
        Label3.BackColor = System.Drawing.Color.Transparent
        Label3.Name = "Label3"
        '
        'QtCaixaLabel
        '
        resources.ApplyResources(QtCaixaLabel, "QtCaixaLabel")
        QtCaixaLabel.Name = "QtCaixaLabel"
        '
        'TpArtigoLabel
        '
        resources.ApplyResources(TpArtigoLabel, "TpArtigoLabel")
        TpArtigoLabel.BackColor = System.Drawing.Color.Transparent
        TpArtigoLabel.Name = "TpArtigoLabel"
        '
        'CompostoLabel
        '
        resources.ApplyResources(CompostoLabel, "CompostoLabel")
        CompostoLabel.BackColor = System.Drawing.Color.Transparent
        CompostoLabel.Name = "CompostoLabel"
        '
        'ModificadoLabel
        '
        resources.ApplyResources(ModificadoLabel, "ModificadoLabel")
        ModificadoLabel.Name = "ModificadoLabel"
        '
        'Label4
        '
        resources.ApplyResources(Label4, "Label4")
        Label4.BackColor = System.Drawing.Color.Transparent
        Label4.Name = "Label4"
        '
        'Label5
        '
        resources.ApplyResources(Label5, "Label5")
        Label5.BackColor = System.Drawing.Color.Transparent
        Label5.Name = "Label5"
        '
        'Label7
        '
        resources.ApplyResources(Label7, "Label7")
        Label7.Name = "Label7"
        '
        'SplitContainer1
        '
        resources.ApplyResources(Me.SplitContainer1, "SplitContainer1")
        Me.SplitContainer1.BackColor = System.Drawing.Color.Transparent
        Me.SplitContainer1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.PRODUTOSDataGridView)
        Me.SplitContainer1.Panel1.Controls.Add(Me.MenuStrip1)
        Me.SplitContainer1.Panel1.Controls.Add(Me.MenuStrip2)
        Me.SplitContainer1.Panel1.Controls.Add(Me.CLIENTESDataGridView)
        Me.SplitContainer1.Panel1.Controls.Add(Me.FORNECEDORESDataGridView)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.PnlFilter)
        Me.SplitContainer1.Panel2.Controls.Add(Me.StatusStrip1)
        Me.SplitContainer1.Panel2.Controls.Add(Me.TreeView1)
        Me.SplitContainer1.Panel2.Controls.Add(Me.DGPrecos_CB)
        '
        'PRODUTOSDataGridView
        '
        Me.PRODUTOSDataGridView.AllowUserToAddRows = False
        Me.PRODUTOSDataGridView.AllowUserToDeleteRows = False
        Me.PRODUTOSDataGridView.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.Beige
        Me.PRODUTOSDataGridView.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.PRODUTOSDataGridView.AutoGenerateColumns = False
        Me.PRODUTOSDataGridView.BackgroundColor = System.Drawing.SystemColors.Control
        Me.PRODUTOSDataGridView.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.PRODUTOSDataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.PRODUTOSDataGridView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn2, Me.DataGridViewTextBoxColumn3})
        Me.PRODUTOSDataGridView.ContextMenuStrip = Me.PopupArtigos
        Me.PRODUTOSDataGridView.DataSource = Me.PRODUTOSBindingSource
        resources.ApplyResources(Me.PRODUTOSDataGridView, "PRODUTOSDataGridView")
        Me.PRODUTOSDataGridView.MultiSelect = False
        Me.PRODUTOSDataGridView.Name = "PRODUTOSDataGridView"
        Me.PRODUTOSDataGridView.ReadOnly = True
        Me.PRODUTOSDataGridView.RowHeadersVisible = False
        Me.PRODUTOSDataGridView.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.PRODUTOSDataGridView.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.DataPropertyName = "Codigo"
        resources.ApplyResources(Me.DataGridViewTextBoxColumn2, "DataGridViewTextBoxColumn2")
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn3.DataPropertyName = "Descricao"
        resources.ApplyResources(Me.DataGridViewTextBoxColumn3, "DataGridViewTextBoxColumn3")
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.ReadOnly = True
        '
        'PopupArtigos
        '
        Me.PopupArtigos.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DuplicarArtigoToolStripMenuItem})
        Me.PopupArtigos.Name = "PopupArtigos"
        resources.ApplyResources(Me.PopupArtigos, "PopupArtigos")
        '
        'DuplicarArtigoToolStripMenuItem
        '
        Me.DuplicarArtigoToolStripMenuItem.Name = "DuplicarArtigoToolStripMenuItem"
        resources.ApplyResources(Me.DuplicarArtigoToolStripMenuItem, "DuplicarArtigoToolStripMenuItem")
        '
        'PRODUTOSBindingSource
        '
        Me.PRODUTOSBindingSource.DataMember = "PRODUTOS"
        Me.PRODUTOSBindingSource.DataSource = Me.BrirobexDataSet
        '
        'BrirobexDataSet
        '
        Me.BrirobexDataSet.DataSetName = "BrirobexDataSet"
        Me.BrirobexDataSet.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'MenuStrip1
        '
        Me.MenuStrip1.AccessibleRole = System.Windows.Forms.AccessibleRole.MenuBar
        Me.MenuStrip1.AllowMerge = False
        resources.ApplyResources(Me.MenuStrip1, "MenuStrip1")
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PesquisarToolStripMenuItem, Me.ToolStripTextBox2})
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        '
        'PesquisarToolStripMenuItem
        '
        Me.PesquisarToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CodigoToolStripMenuItem1, Me.NomeToolStripMenuItem1, Me.NIFToolStripMenuItem1})
        Me.PesquisarToolStripMenuItem.Image = My.Resources.Resources.find1
        Me.PesquisarToolStripMenuItem.Name = "PesquisarToolStripMenuItem"
        resources.ApplyResources(Me.PesquisarToolStripMenuItem, "PesquisarToolStripMenuItem")
        '
        'CodigoToolStripMenuItem1
        '
        Me.CodigoToolStripMenuItem1.Name = "CodigoToolStripMenuItem1"
        resources.ApplyResources(Me.CodigoToolStripMenuItem1, "CodigoToolStripMenuItem1")
        '
        'NomeToolStripMenuItem1
        '
        Me.NomeToolStripMenuItem1.Checked = True
        Me.NomeToolStripMenuItem1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.NomeToolStripMenuItem1.Name = "NomeToolStripMenuItem1"
        resources.ApplyResources(Me.NomeToolStripMenuItem1, "NomeToolStripMenuItem1")
        '
        'NIFToolStripMenuItem1
        '
        Me.NIFToolStripMenuItem1.Name = "NIFToolStripMenuItem1"
        resources.ApplyResources(Me.NIFToolStripMenuItem1, "NIFToolStripMenuItem1")
        '
        'ToolStripTextBox2
        '
        resources.ApplyResources(Me.ToolStripTextBox2, "ToolStripTextBox2")
        Me.ToolStripTextBox2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ToolStripTextBox2.ForeColor = System.Drawing.Color.Gray
        Me.ToolStripTextBox2.Name = "ToolStripTextBox2"
        '
        'MenuStrip2
        '
        Me.MenuStrip2.AllowMerge = False
        resources.ApplyResources(Me.MenuStrip2, "MenuStrip2")
        Me.MenuStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PesquisaToolStripMenuItem, Me.ToolStripTextBox1, Me.CmbTiposInventario})
        Me.MenuStrip2.Name = "MenuStrip2"
        Me.MenuStrip2.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        '
        'PesquisaToolStripMenuItem
        '
        Me.PesquisaToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DescriçãoToolStripMenuItem, Me.CódigoToolStripMenuItem})
        Me.PesquisaToolStripMenuItem.Image = My.Resources.Resources.find1
        Me.PesquisaToolStripMenuItem.Name = "PesquisaToolStripMenuItem"
        resources.ApplyResources(Me.PesquisaToolStripMenuItem, "PesquisaToolStripMenuItem")
        '
        'DescriçãoToolStripMenuItem
        '
        Me.DescriçãoToolStripMenuItem.Name = "DescriçãoToolStripMenuItem"
        resources.ApplyResources(Me.DescriçãoToolStripMenuItem, "DescriçãoToolStripMenuItem")
        '
        'CódigoToolStripMenuItem
        '
        Me.CódigoToolStripMenuItem.Checked = True
        Me.CódigoToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CódigoToolStripMenuItem.Name = "CódigoToolStripMenuItem"
        resources.ApplyResources(Me.CódigoToolStripMenuItem, "CódigoToolStripMenuItem")
        '
        'ToolStripTextBox1
        '
        resources.ApplyResources(Me.ToolStripTextBox1, "ToolStripTextBox1")
        Me.ToolStripTextBox1.Name = "ToolStripTextBox1"
        '
        'CmbTiposInventario
        '
        Me.CmbTiposInventario.Name = "CmbTiposInventario"
        resources.ApplyResources(Me.CmbTiposInventario, "CmbTiposInventario")
        '
        'CLIENTESDataGridView
        '
        Me.CLIENTESDataGridView.AllowUserToAddRows = False
        Me.CLIENTESDataGridView.AllowUserToDeleteRows = False
        Me.CLIENTESDataGridView.AllowUserToResizeRows = False
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.Beige
        Me.CLIENTESDataGridView.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle2
        Me.CLIENTESDataGridView.AutoGenerateColumns = False
        Me.CLIENTESDataGridView.BackgroundColor = System.Drawing.SystemColors.Control
        Me.CLIENTESDataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.CLIENTESDataGridView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.CodCli, Me.NmCliente, Me.NomeClienteDataGridViewTextBoxColumn, Me.CodPostalDataGridViewTextBoxColumn, Me.CidadeDataGridViewTextBoxColumn, Me.DistritoDataGridViewTextBoxColumn, Me.EmailDataGridViewTextBoxColumn, Me.Telefone1DataGridViewTextBoxColumn, Me.Telefone2DataGridViewTextBoxColumn, Me.TelemovelDataGridViewTextBoxColumn, Me.FaxDataGridViewTextBoxColumn, Me.CodPostal2DataGridViewTextBoxColumn, Me.Cidade2DataGridViewTextBoxColumn, Me.Distrito2DataGridViewTextBoxColumn, Me.ContactoDataGridViewTextBoxColumn, Me.DataCriacaoDataGridViewTextBoxColumn, Me.CriadoporDataGridViewTextBoxColumn, Me.PaisDataGridViewTextBoxColumn, Me.MoedaDataGridViewTextBoxColumn, Me.ActivoDataGridViewCheckBoxColumn, Me.NomeBancoDataGridViewTextBoxColumn, Me.NIBDataGridViewTextBoxColumn, Me.MoradaBancoDataGridViewTextBoxColumn, Me.LocalidadeBancoDataGridViewTextBoxColumn, Me.CodPostalBancoDataGridViewTextBoxColumn, Me.DistritoBancoDataGridViewTextBoxColumn, Me.GrupoClientesDataGridViewTextBoxColumn, Me.PagamentoDataGridViewTextBoxColumn, Me.TipoRappelDataGridViewTextBoxColumn, Me.LimiteCreditoDataGridViewTextBoxColumn, Me.PrecoGrossistaDataGridViewCheckBoxColumn, Me.DiasPagamentoDataGridViewTextBoxColumn, Me.DescontoPPDataGridViewTextBoxColumn, Me.TipoClienteDataGridViewTextBoxColumn, Me.TipoIVADataGridViewTextBoxColumn, Me.SerieFacturasDataGridViewTextBoxColumn, Me.NCopiasDataGridViewTextBoxColumn, Me.CodigoManualDataGridViewTextBoxColumn, Me.IBANDataGridViewTextBoxColumn, Me.SWIFTDataGridViewTextBoxColumn, Me.NacionalDataGridViewCheckBoxColumn, Me.EstrangeiroDataGridViewCheckBoxColumn, Me.Desconto1DataGridViewTextBoxColumn, Me.Desconto2DataGridViewTextBoxColumn, Me.Desconto3DataGridViewTextBoxColumn, Me.ClientePPDataGridViewCheckBoxColumn, Me.WwwDataGridViewTextBoxColumn, Me.ZonaClienteDataGridViewTextBoxColumn, Me.MoradaDataGridViewTextBoxColumn, Me.LocalidadeDataGridViewTextBoxColumn, Me.Morada2DataGridViewTextBoxColumn, Me.Localidade2DataGridViewTextBoxColumn, Me.NIFDataGridViewTextBoxColumn, Me.NomeFirmaDataGridViewTextBoxColumn, Me.CodigoDataGridViewTextBoxColumn, Me.TbPrecosDataGridViewTextBoxColumn, Me.SelfBillingIndicatorDataGridViewTextBoxColumn, Me.RIsencaoDataGridViewTextBoxColumn, Me.DescVSDataGridViewTextBoxColumn, Me.DescVDDataGridViewTextBoxColumn, Me.DescVTDataGridViewTextBoxColumn, Me.DescPCDataGridViewTextBoxColumn, Me.DescVTpDataGridViewTextBoxColumn, Me.ObservacoesDataGridViewTextBoxColumn})
        Me.CLIENTESDataGridView.DataSource = Me.CLIENTESBindingSource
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
        'NmCliente
        '
        Me.NmCliente.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.NmCliente.DataPropertyName = "Nome_Cliente"
        resources.ApplyResources(Me.NmCliente, "NmCliente")
        Me.NmCliente.Name = "NmCliente"
        Me.NmCliente.ReadOnly = True
        '
        'NomeClienteDataGridViewTextBoxColumn
        '
        Me.NomeClienteDataGridViewTextBoxColumn.DataPropertyName = "Nome_Cliente"
        resources.ApplyResources(Me.NomeClienteDataGridViewTextBoxColumn, "NomeClienteDataGridViewTextBoxColumn")
        Me.NomeClienteDataGridViewTextBoxColumn.Name = "NomeClienteDataGridViewTextBoxColumn"
        Me.NomeClienteDataGridViewTextBoxColumn.ReadOnly = True
        '
        'CodPostalDataGridViewTextBoxColumn
        '
        Me.CodPostalDataGridViewTextBoxColumn.DataPropertyName = "Cod_Postal"
        resources.ApplyResources(Me.CodPostalDataGridViewTextBoxColumn, "CodPostalDataGridViewTextBoxColumn")
        Me.CodPostalDataGridViewTextBoxColumn.Name = "CodPostalDataGridViewTextBoxColumn"
        Me.CodPostalDataGridViewTextBoxColumn.ReadOnly = True
        '
        'CidadeDataGridViewTextBoxColumn
        '
        Me.CidadeDataGridViewTextBoxColumn.DataPropertyName = "Cidade"
        resources.ApplyResources(Me.CidadeDataGridViewTextBoxColumn, "CidadeDataGridViewTextBoxColumn")
        Me.CidadeDataGridViewTextBoxColumn.Name = "CidadeDataGridViewTextBoxColumn"
        Me.CidadeDataGridViewTextBoxColumn.ReadOnly = True
        '
        'DistritoDataGridViewTextBoxColumn
        '
        Me.DistritoDataGridViewTextBoxColumn.DataPropertyName = "Distrito"
        resources.ApplyResources(Me.DistritoDataGridViewTextBoxColumn, "DistritoDataGridViewTextBoxColumn")
        Me.DistritoDataGridViewTextBoxColumn.Name = "DistritoDataGridViewTextBoxColumn"
        Me.DistritoDataGridViewTextBoxColumn.ReadOnly = True
        '
        'EmailDataGridViewTextBoxColumn
        '
        Me.EmailDataGridViewTextBoxColumn.DataPropertyName = "Email"
        resources.ApplyResources(Me.EmailDataGridViewTextBoxColumn, "EmailDataGridViewTextBoxColumn")
        Me.EmailDataGridViewTextBoxColumn.Name = "EmailDataGridViewTextBoxColumn"
        Me.EmailDataGridViewTextBoxColumn.ReadOnly = True
        '
        'Telefone1DataGridViewTextBoxColumn
        '
        Me.Telefone1DataGridViewTextBoxColumn.DataPropertyName = "Telefone_1"
        resources.ApplyResources(Me.Telefone1DataGridViewTextBoxColumn, "Telefone1DataGridViewTextBoxColumn")
        Me.Telefone1DataGridViewTextBoxColumn.Name = "Telefone1DataGridViewTextBoxColumn"
        Me.Telefone1DataGridViewTextBoxColumn.ReadOnly = True
        '
        'Telefone2DataGridViewTextBoxColumn
        '
        Me.Telefone2DataGridViewTextBoxColumn.DataPropertyName = "Telefone_2"
        resources.ApplyResources(Me.Telefone2DataGridViewTextBoxColumn, "Telefone2DataGridViewTextBoxColumn")
        Me.Telefone2DataGridViewTextBoxColumn.Name = "Telefone2DataGridViewTextBoxColumn"
        Me.Telefone2DataGridViewTextBoxColumn.ReadOnly = True
        '
        'TelemovelDataGridViewTextBoxColumn
        '
        Me.TelemovelDataGridViewTextBoxColumn.DataPropertyName = "Telemovel"
        resources.ApplyResources(Me.TelemovelDataGridViewTextBoxColumn, "TelemovelDataGridViewTextBoxColumn")
        Me.TelemovelDataGridViewTextBoxColumn.Name = "TelemovelDataGridViewTextBoxColumn"
        Me.TelemovelDataGridViewTextBoxColumn.ReadOnly = True
        '
        'FaxDataGridViewTextBoxColumn
        '
        Me.FaxDataGridViewTextBoxColumn.DataPropertyName = "Fax"
        resources.ApplyResources(Me.FaxDataGridViewTextBoxColumn, "FaxDataGridViewTextBoxColumn")
        Me.FaxDataGridViewTextBoxColumn.Name = "FaxDataGridViewTextBoxColumn"
        Me.FaxDataGridViewTextBoxColumn.ReadOnly = True
        '
        'CodPostal2DataGridViewTextBoxColumn
        '
        Me.CodPostal2DataGridViewTextBoxColumn.DataPropertyName = "Cod_Postal_2"
        resources.ApplyResources(Me.CodPostal2DataGridViewTextBoxColumn, "CodPostal2DataGridViewTextBoxColumn")
        Me.CodPostal2DataGridViewTextBoxColumn.Name = "CodPostal2DataGridViewTextBoxColumn"
        Me.CodPostal2DataGridViewTextBoxColumn.ReadOnly = True
        '
        'Cidade2DataGridViewTextBoxColumn
        '
        Me.Cidade2DataGridViewTextBoxColumn.DataPropertyName = "Cidade_2"
        resources.ApplyResources(Me.Cidade2DataGridViewTextBoxColumn, "Cidade2DataGridViewTextBoxColumn")
        Me.Cidade2DataGridViewTextBoxColumn.Name = "Cidade2DataGridViewTextBoxColumn"
        Me.Cidade2DataGridViewTextBoxColumn.ReadOnly = True
        '
        'Distrito2DataGridViewTextBoxColumn
        '
        Me.Distrito2DataGridViewTextBoxColumn.DataPropertyName = "Distrito_2"
        resources.ApplyResources(Me.Distrito2DataGridViewTextBoxColumn, "Distrito2DataGridViewTextBoxColumn")
        Me.Distrito2DataGridViewTextBoxColumn.Name = "Distrito2DataGridViewTextBoxColumn"
        Me.Distrito2DataGridViewTextBoxColumn.ReadOnly = True
        '
        'ContactoDataGridViewTextBoxColumn
        '
        Me.ContactoDataGridViewTextBoxColumn.DataPropertyName = "Contacto"
        resources.ApplyResources(Me.ContactoDataGridViewTextBoxColumn, "ContactoDataGridViewTextBoxColumn")
        Me.ContactoDataGridViewTextBoxColumn.Name = "ContactoDataGridViewTextBoxColumn"
        Me.ContactoDataGridViewTextBoxColumn.ReadOnly = True
        '
        'DataCriacaoDataGridViewTextBoxColumn
        '
        Me.DataCriacaoDataGridViewTextBoxColumn.DataPropertyName = "Data_Criacao"
        resources.ApplyResources(Me.DataCriacaoDataGridViewTextBoxColumn, "DataCriacaoDataGridViewTextBoxColumn")
        Me.DataCriacaoDataGridViewTextBoxColumn.Name = "DataCriacaoDataGridViewTextBoxColumn"
        Me.DataCriacaoDataGridViewTextBoxColumn.ReadOnly = True
        '
        'CriadoporDataGridViewTextBoxColumn
        '
        Me.CriadoporDataGridViewTextBoxColumn.DataPropertyName = "Criado_por"
        resources.ApplyResources(Me.CriadoporDataGridViewTextBoxColumn, "CriadoporDataGridViewTextBoxColumn")
        Me.CriadoporDataGridViewTextBoxColumn.Name = "CriadoporDataGridViewTextBoxColumn"
        Me.CriadoporDataGridViewTextBoxColumn.ReadOnly = True
        '
        'PaisDataGridViewTextBoxColumn
        '
        Me.PaisDataGridViewTextBoxColumn.DataPropertyName = "Pais"
        resources.ApplyResources(Me.PaisDataGridViewTextBoxColumn, "PaisDataGridViewTextBoxColumn")
        Me.PaisDataGridViewTextBoxColumn.Name = "PaisDataGridViewTextBoxColumn"
        Me.PaisDataGridViewTextBoxColumn.ReadOnly = True
        '
        'MoedaDataGridViewTextBoxColumn
        '
        Me.MoedaDataGridViewTextBoxColumn.DataPropertyName = "Moeda"
        resources.ApplyResources(Me.MoedaDataGridViewTextBoxColumn, "MoedaDataGridViewTextBoxColumn")
        Me.MoedaDataGridViewTextBoxColumn.Name = "MoedaDataGridViewTextBoxColumn"
        Me.MoedaDataGridViewTextBoxColumn.ReadOnly = True
        '
        'ActivoDataGridViewCheckBoxColumn
        '
        Me.ActivoDataGridViewCheckBoxColumn.DataPropertyName = "Activo"
        resources.ApplyResources(Me.ActivoDataGridViewCheckBoxColumn, "ActivoDataGridViewCheckBoxColumn")
        Me.ActivoDataGridViewCheckBoxColumn.Name = "ActivoDataGridViewCheckBoxColumn"
        Me.ActivoDataGridViewCheckBoxColumn.ReadOnly = True
        '
        'NomeBancoDataGridViewTextBoxColumn
        '
        Me.NomeBancoDataGridViewTextBoxColumn.DataPropertyName = "Nome_Banco"
        resources.ApplyResources(Me.NomeBancoDataGridViewTextBoxColumn, "NomeBancoDataGridViewTextBoxColumn")
        Me.NomeBancoDataGridViewTextBoxColumn.Name = "NomeBancoDataGridViewTextBoxColumn"
        Me.NomeBancoDataGridViewTextBoxColumn.ReadOnly = True
        '
        'NIBDataGridViewTextBoxColumn
        '
        Me.NIBDataGridViewTextBoxColumn.DataPropertyName = "NIB"
        resources.ApplyResources(Me.NIBDataGridViewTextBoxColumn, "NIBDataGridViewTextBoxColumn")
        Me.NIBDataGridViewTextBoxColumn.Name = "NIBDataGridViewTextBoxColumn"
        Me.NIBDataGridViewTextBoxColumn.ReadOnly = True
        '
        'MoradaBancoDataGridViewTextBoxColumn
        '
        Me.MoradaBancoDataGridViewTextBoxColumn.DataPropertyName = "Morada_Banco"
        resources.ApplyResources(Me.MoradaBancoDataGridViewTextBoxColumn, "MoradaBancoDataGridViewTextBoxColumn")
        Me.MoradaBancoDataGridViewTextBoxColumn.Name = "MoradaBancoDataGridViewTextBoxColumn"
        Me.MoradaBancoDataGridViewTextBoxColumn.ReadOnly = True
        '
        'LocalidadeBancoDataGridViewTextBoxColumn
        '
        Me.LocalidadeBancoDataGridViewTextBoxColumn.DataPropertyName = "Localidade_Banco"
        resources.ApplyResources(Me.LocalidadeBancoDataGridViewTextBoxColumn, "LocalidadeBancoDataGridViewTextBoxColumn")
        Me.LocalidadeBancoDataGridViewTextBoxColumn.Name = "LocalidadeBancoDataGridViewTextBoxColumn"
        Me.LocalidadeBancoDataGridViewTextBoxColumn.ReadOnly = True
        '
        'CodPostalBancoDataGridViewTextBoxColumn
        '
        Me.CodPostalBancoDataGridViewTextBoxColumn.DataPropertyName = "Cod_Postal_Banco"
        resources.ApplyResources(Me.CodPostalBancoDataGridViewTextBoxColumn, "CodPostalBancoDataGridViewTextBoxColumn")
        Me.CodPostalBancoDataGridViewTextBoxColumn.Name = "CodPostalBancoDataGridViewTextBoxColumn"
        Me.CodPostalBancoDataGridViewTextBoxColumn.ReadOnly = True
        '
        'DistritoBancoDataGridViewTextBoxColumn
        '
        Me.DistritoBancoDataGridViewTextBoxColumn.DataPropertyName = "Distrito_Banco"
        resources.ApplyResources(Me.DistritoBancoDataGridViewTextBoxColumn, "DistritoBancoDataGridViewTextBoxColumn")
        Me.DistritoBancoDataGridViewTextBoxColumn.Name = "DistritoBancoDataGridViewTextBoxColumn"
        Me.DistritoBancoDataGridViewTextBoxColumn.ReadOnly = True
        '
        'GrupoClientesDataGridViewTextBoxColumn
        '
        Me.GrupoClientesDataGridViewTextBoxColumn.DataPropertyName = "Grupo_Clientes"
        resources.ApplyResources(Me.GrupoClientesDataGridViewTextBoxColumn, "GrupoClientesDataGridViewTextBoxColumn")
        Me.GrupoClientesDataGridViewTextBoxColumn.Name = "GrupoClientesDataGridViewTextBoxColumn"
        Me.GrupoClientesDataGridViewTextBoxColumn.ReadOnly = True
        '
        'PagamentoDataGridViewTextBoxColumn
        '
        Me.PagamentoDataGridViewTextBoxColumn.DataPropertyName = "Pagamento"
        resources.ApplyResources(Me.PagamentoDataGridViewTextBoxColumn, "PagamentoDataGridViewTextBoxColumn")
        Me.PagamentoDataGridViewTextBoxColumn.Name = "PagamentoDataGridViewTextBoxColumn"
        Me.PagamentoDataGridViewTextBoxColumn.ReadOnly = True
        '
        'TipoRappelDataGridViewTextBoxColumn
        '
        Me.TipoRappelDataGridViewTextBoxColumn.DataPropertyName = "Tipo_Rappel"
        resources.ApplyResources(Me.TipoRappelDataGridViewTextBoxColumn, "TipoRappelDataGridViewTextBoxColumn")
        Me.TipoRappelDataGridViewTextBoxColumn.Name = "TipoRappelDataGridViewTextBoxColumn"
        Me.TipoRappelDataGridViewTextBoxColumn.ReadOnly = True
        '
        'LimiteCreditoDataGridViewTextBoxColumn
        '
        Me.LimiteCreditoDataGridViewTextBoxColumn.DataPropertyName = "Limite_Credito"
        resources.ApplyResources(Me.LimiteCreditoDataGridViewTextBoxColumn, "LimiteCreditoDataGridViewTextBoxColumn")
        Me.LimiteCreditoDataGridViewTextBoxColumn.Name = "LimiteCreditoDataGridViewTextBoxColumn"
        Me.LimiteCreditoDataGridViewTextBoxColumn.ReadOnly = True
        '
        'PrecoGrossistaDataGridViewCheckBoxColumn
        '
        Me.PrecoGrossistaDataGridViewCheckBoxColumn.DataPropertyName = "Preco_Grossista"
        resources.ApplyResources(Me.PrecoGrossistaDataGridViewCheckBoxColumn, "PrecoGrossistaDataGridViewCheckBoxColumn")
        Me.PrecoGrossistaDataGridViewCheckBoxColumn.Name = "PrecoGrossistaDataGridViewCheckBoxColumn"
        Me.PrecoGrossistaDataGridViewCheckBoxColumn.ReadOnly = True
        '
        'DiasPagamentoDataGridViewTextBoxColumn
        '
        Me.DiasPagamentoDataGridViewTextBoxColumn.DataPropertyName = "Dias_Pagamento"
        resources.ApplyResources(Me.DiasPagamentoDataGridViewTextBoxColumn, "DiasPagamentoDataGridViewTextBoxColumn")
        Me.DiasPagamentoDataGridViewTextBoxColumn.Name = "DiasPagamentoDataGridViewTextBoxColumn"
        Me.DiasPagamentoDataGridViewTextBoxColumn.ReadOnly = True
        '
        'DescontoPPDataGridViewTextBoxColumn
        '
        Me.DescontoPPDataGridViewTextBoxColumn.DataPropertyName = "Desconto_PP"
        resources.ApplyResources(Me.DescontoPPDataGridViewTextBoxColumn, "DescontoPPDataGridViewTextBoxColumn")
        Me.DescontoPPDataGridViewTextBoxColumn.Name = "DescontoPPDataGridViewTextBoxColumn"
        Me.DescontoPPDataGridViewTextBoxColumn.ReadOnly = True
        '
        'TipoClienteDataGridViewTextBoxColumn
        '
        Me.TipoClienteDataGridViewTextBoxColumn.DataPropertyName = "Tipo_Cliente"
        resources.ApplyResources(Me.TipoClienteDataGridViewTextBoxColumn, "TipoClienteDataGridViewTextBoxColumn")
        Me.TipoClienteDataGridViewTextBoxColumn.Name = "TipoClienteDataGridViewTextBoxColumn"
        Me.TipoClienteDataGridViewTextBoxColumn.ReadOnly = True
        '
        'TipoIVADataGridViewTextBoxColumn
        '
        Me.TipoIVADataGridViewTextBoxColumn.DataPropertyName = "Tipo_IVA"
        resources.ApplyResources(Me.TipoIVADataGridViewTextBoxColumn, "TipoIVADataGridViewTextBoxColumn")
        Me.TipoIVADataGridViewTextBoxColumn.Name = "TipoIVADataGridViewTextBoxColumn"
        Me.TipoIVADataGridViewTextBoxColumn.ReadOnly = True
        '
        'SerieFacturasDataGridViewTextBoxColumn
        '
        Me.SerieFacturasDataGridViewTextBoxColumn.DataPropertyName = "Serie_Facturas"
        resources.ApplyResources(Me.SerieFacturasDataGridViewTextBoxColumn, "SerieFacturasDataGridViewTextBoxColumn")
        Me.SerieFacturasDataGridViewTextBoxColumn.Name = "SerieFacturasDataGridViewTextBoxColumn"
        Me.SerieFacturasDataGridViewTextBoxColumn.ReadOnly = True
        '
        'NCopiasDataGridViewTextBoxColumn
        '
        Me.NCopiasDataGridViewTextBoxColumn.DataPropertyName = "NCopias"
        resources.ApplyResources(Me.NCopiasDataGridViewTextBoxColumn, "NCopiasDataGridViewTextBoxColumn")
        Me.NCopiasDataGridViewTextBoxColumn.Name = "NCopiasDataGridViewTextBoxColumn"
        Me.NCopiasDataGridViewTextBoxColumn.ReadOnly = True
        '
        'CodigoManualDataGridViewTextBoxColumn
        '
        Me.CodigoManualDataGridViewTextBoxColumn.DataPropertyName = "Codigo_Manual"
        resources.ApplyResources(Me.CodigoManualDataGridViewTextBoxColumn, "CodigoManualDataGridViewTextBoxColumn")
        Me.CodigoManualDataGridViewTextBoxColumn.Name = "CodigoManualDataGridViewTextBoxColumn"
        Me.CodigoManualDataGridViewTextBoxColumn.ReadOnly = True
        '
        'IBANDataGridViewTextBoxColumn
        '
        Me.IBANDataGridViewTextBoxColumn.DataPropertyName = "IBAN"
        resources.ApplyResources(Me.IBANDataGridViewTextBoxColumn, "IBANDataGridViewTextBoxColumn")
        Me.IBANDataGridViewTextBoxColumn.Name = "IBANDataGridViewTextBoxColumn"
        Me.IBANDataGridViewTextBoxColumn.ReadOnly = True
        '
        'SWIFTDataGridViewTextBoxColumn
        '
        Me.SWIFTDataGridViewTextBoxColumn.DataPropertyName = "SWIFT"
        resources.ApplyResources(Me.SWIFTDataGridViewTextBoxColumn, "SWIFTDataGridViewTextBoxColumn")
        Me.SWIFTDataGridViewTextBoxColumn.Name = "SWIFTDataGridViewTextBoxColumn"
        Me.SWIFTDataGridViewTextBoxColumn.ReadOnly = True
        '
        'NacionalDataGridViewCheckBoxColumn
        '
        Me.NacionalDataGridViewCheckBoxColumn.DataPropertyName = "Nacional"
        resources.ApplyResources(Me.NacionalDataGridViewCheckBoxColumn, "NacionalDataGridViewCheckBoxColumn")
        Me.NacionalDataGridViewCheckBoxColumn.Name = "NacionalDataGridViewCheckBoxColumn"
        Me.NacionalDataGridViewCheckBoxColumn.ReadOnly = True
        '
        'EstrangeiroDataGridViewCheckBoxColumn
        '
        Me.EstrangeiroDataGridViewCheckBoxColumn.DataPropertyName = "Estrangeiro"
        resources.ApplyResources(Me.EstrangeiroDataGridViewCheckBoxColumn, "EstrangeiroDataGridViewCheckBoxColumn")
        Me.EstrangeiroDataGridViewCheckBoxColumn.Name = "EstrangeiroDataGridViewCheckBoxColumn"
        Me.EstrangeiroDataGridViewCheckBoxColumn.ReadOnly = True
        '
        'Desconto1DataGridViewTextBoxColumn
        '
        Me.Desconto1DataGridViewTextBoxColumn.DataPropertyName = "Desconto_1"
        resources.ApplyResources(Me.Desconto1DataGridViewTextBoxColumn, "Desconto1DataGridViewTextBoxColumn")
        Me.Desconto1DataGridViewTextBoxColumn.Name = "Desconto1DataGridViewTextBoxColumn"
        Me.Desconto1DataGridViewTextBoxColumn.ReadOnly = True
        '
        'Desconto2DataGridViewTextBoxColumn
        '
        Me.Desconto2DataGridViewTextBoxColumn.DataPropertyName = "Desconto_2"
        resources.ApplyResources(Me.Desconto2DataGridViewTextBoxColumn, "Desconto2DataGridViewTextBoxColumn")
        Me.Desconto2DataGridViewTextBoxColumn.Name = "Desconto2DataGridViewTextBoxColumn"
        Me.Desconto2DataGridViewTextBoxColumn.ReadOnly = True
        '
        'Desconto3DataGridViewTextBoxColumn
        '
        Me.Desconto3DataGridViewTextBoxColumn.DataPropertyName = "Desconto_3"
        resources.ApplyResources(Me.Desconto3DataGridViewTextBoxColumn, "Desconto3DataGridViewTextBoxColumn")
        Me.Desconto3DataGridViewTextBoxColumn.Name = "Desconto3DataGridViewTextBoxColumn"
        Me.Desconto3DataGridViewTextBoxColumn.ReadOnly = True
        '
        'ClientePPDataGridViewCheckBoxColumn
        '
        Me.ClientePPDataGridViewCheckBoxColumn.DataPropertyName = "ClientePP"
        resources.ApplyResources(Me.ClientePPDataGridViewCheckBoxColumn, "ClientePPDataGridViewCheckBoxColumn")
        Me.ClientePPDataGridViewCheckBoxColumn.Name = "ClientePPDataGridViewCheckBoxColumn"
        Me.ClientePPDataGridViewCheckBoxColumn.ReadOnly = True
        '
        'WwwDataGridViewTextBoxColumn
        '
        Me.WwwDataGridViewTextBoxColumn.DataPropertyName = "www"
        resources.ApplyResources(Me.WwwDataGridViewTextBoxColumn, "WwwDataGridViewTextBoxColumn")
        Me.WwwDataGridViewTextBoxColumn.Name = "WwwDataGridViewTextBoxColumn"
        Me.WwwDataGridViewTextBoxColumn.ReadOnly = True
        '
        'ZonaClienteDataGridViewTextBoxColumn
        '
        Me.ZonaClienteDataGridViewTextBoxColumn.DataPropertyName = "Zona_Cliente"
        resources.ApplyResources(Me.ZonaClienteDataGridViewTextBoxColumn, "ZonaClienteDataGridViewTextBoxColumn")
        Me.ZonaClienteDataGridViewTextBoxColumn.Name = "ZonaClienteDataGridViewTextBoxColumn"
        Me.ZonaClienteDataGridViewTextBoxColumn.ReadOnly = True
        '
        'MoradaDataGridViewTextBoxColumn
        '
        Me.MoradaDataGridViewTextBoxColumn.DataPropertyName = "Morada"
        resources.ApplyResources(Me.MoradaDataGridViewTextBoxColumn, "MoradaDataGridViewTextBoxColumn")
        Me.MoradaDataGridViewTextBoxColumn.Name = "MoradaDataGridViewTextBoxColumn"
        Me.MoradaDataGridViewTextBoxColumn.ReadOnly = True
        '
        'LocalidadeDataGridViewTextBoxColumn
        '
        Me.LocalidadeDataGridViewTextBoxColumn.DataPropertyName = "Localidade"
        resources.ApplyResources(Me.LocalidadeDataGridViewTextBoxColumn, "LocalidadeDataGridViewTextBoxColumn")
        Me.LocalidadeDataGridViewTextBoxColumn.Name = "LocalidadeDataGridViewTextBoxColumn"
        Me.LocalidadeDataGridViewTextBoxColumn.ReadOnly = True
        '
        'Morada2DataGridViewTextBoxColumn
        '
        Me.Morada2DataGridViewTextBoxColumn.DataPropertyName = "Morada_2"
        resources.ApplyResources(Me.Morada2DataGridViewTextBoxColumn, "Morada2DataGridViewTextBoxColumn")
        Me.Morada2DataGridViewTextBoxColumn.Name = "Morada2DataGridViewTextBoxColumn"
        Me.Morada2DataGridViewTextBoxColumn.ReadOnly = True
        '
        'Localidade2DataGridViewTextBoxColumn
        '
        Me.Localidade2DataGridViewTextBoxColumn.DataPropertyName = "Localidade_2"
        resources.ApplyResources(Me.Localidade2DataGridViewTextBoxColumn, "Localidade2DataGridViewTextBoxColumn")
        Me.Localidade2DataGridViewTextBoxColumn.Name = "Localidade2DataGridViewTextBoxColumn"
        Me.Localidade2DataGridViewTextBoxColumn.ReadOnly = True
        '
        'NIFDataGridViewTextBoxColumn
        '
        Me.NIFDataGridViewTextBoxColumn.DataPropertyName = "NIF"
        resources.ApplyResources(Me.NIFDataGridViewTextBoxColumn, "NIFDataGridViewTextBoxColumn")
        Me.NIFDataGridViewTextBoxColumn.Name = "NIFDataGridViewTextBoxColumn"
        Me.NIFDataGridViewTextBoxColumn.ReadOnly = True
        '
        'NomeFirmaDataGridViewTextBoxColumn
        '
        Me.NomeFirmaDataGridViewTextBoxColumn.DataPropertyName = "Nome_Firma"
        resources.ApplyResources(Me.NomeFirmaDataGridViewTextBoxColumn, "NomeFirmaDataGridViewTextBoxColumn")
        Me.NomeFirmaDataGridViewTextBoxColumn.Name = "NomeFirmaDataGridViewTextBoxColumn"
        Me.NomeFirmaDataGridViewTextBoxColumn.ReadOnly = True
        '
        'CodigoDataGridViewTextBoxColumn
        '
        Me.CodigoDataGridViewTextBoxColumn.DataPropertyName = "Codigo"
        resources.ApplyResources(Me.CodigoDataGridViewTextBoxColumn, "CodigoDataGridViewTextBoxColumn")
        Me.CodigoDataGridViewTextBoxColumn.Name = "CodigoDataGridViewTextBoxColumn"
        Me.CodigoDataGridViewTextBoxColumn.ReadOnly = True
        '
        'TbPrecosDataGridViewTextBoxColumn
        '
        Me.TbPrecosDataGridViewTextBoxColumn.DataPropertyName = "Tb_Precos"
        resources.ApplyResources(Me.TbPrecosDataGridViewTextBoxColumn, "TbPrecosDataGridViewTextBoxColumn")
        Me.TbPrecosDataGridViewTextBoxColumn.Name = "TbPrecosDataGridViewTextBoxColumn"
        Me.TbPrecosDataGridViewTextBoxColumn.ReadOnly = True
        '
        'SelfBillingIndicatorDataGridViewTextBoxColumn
        '
        Me.SelfBillingIndicatorDataGridViewTextBoxColumn.DataPropertyName = "SelfBillingIndicator"
        resources.ApplyResources(Me.SelfBillingIndicatorDataGridViewTextBoxColumn, "SelfBillingIndicatorDataGridViewTextBoxColumn")
        Me.SelfBillingIndicatorDataGridViewTextBoxColumn.Name = "SelfBillingIndicatorDataGridViewTextBoxColumn"
        Me.SelfBillingIndicatorDataGridViewTextBoxColumn.ReadOnly = True
        '
        'RIsencaoDataGridViewTextBoxColumn
        '
        Me.RIsencaoDataGridViewTextBoxColumn.DataPropertyName = "RIsencao"
        resources.ApplyResources(Me.RIsencaoDataGridViewTextBoxColumn, "RIsencaoDataGridViewTextBoxColumn")
        Me.RIsencaoDataGridViewTextBoxColumn.Name = "RIsencaoDataGridViewTextBoxColumn"
        Me.RIsencaoDataGridViewTextBoxColumn.ReadOnly = True
        '
        'DescVSDataGridViewTextBoxColumn
        '
        Me.DescVSDataGridViewTextBoxColumn.DataPropertyName = "DescVS"
        resources.ApplyResources(Me.DescVSDataGridViewTextBoxColumn, "DescVSDataGridViewTextBoxColumn")
        Me.DescVSDataGridViewTextBoxColumn.Name = "DescVSDataGridViewTextBoxColumn"
        Me.DescVSDataGridViewTextBoxColumn.ReadOnly = True
        '
        'DescVDDataGridViewTextBoxColumn
        '
        Me.DescVDDataGridViewTextBoxColumn.DataPropertyName = "DescVD"
        resources.ApplyResources(Me.DescVDDataGridViewTextBoxColumn, "DescVDDataGridViewTextBoxColumn")
        Me.DescVDDataGridViewTextBoxColumn.Name = "DescVDDataGridViewTextBoxColumn"
        Me.DescVDDataGridViewTextBoxColumn.ReadOnly = True
        '
        'DescVTDataGridViewTextBoxColumn
        '
        Me.DescVTDataGridViewTextBoxColumn.DataPropertyName = "DescVT"
        resources.ApplyResources(Me.DescVTDataGridViewTextBoxColumn, "DescVTDataGridViewTextBoxColumn")
        Me.DescVTDataGridViewTextBoxColumn.Name = "DescVTDataGridViewTextBoxColumn"
        Me.DescVTDataGridViewTextBoxColumn.ReadOnly = True
        '
        'DescPCDataGridViewTextBoxColumn
        '
        Me.DescPCDataGridViewTextBoxColumn.DataPropertyName = "DescPC"
        resources.ApplyResources(Me.DescPCDataGridViewTextBoxColumn, "DescPCDataGridViewTextBoxColumn")
        Me.DescPCDataGridViewTextBoxColumn.Name = "DescPCDataGridViewTextBoxColumn"
        Me.DescPCDataGridViewTextBoxColumn.ReadOnly = True
        '
        'DescVTpDataGridViewTextBoxColumn
        '
        Me.DescVTpDataGridViewTextBoxColumn.DataPropertyName = "DescVTp"
        resources.ApplyResources(Me.DescVTpDataGridViewTextBoxColumn, "DescVTpDataGridViewTextBoxColumn")
        Me.DescVTpDataGridViewTextBoxColumn.Name = "DescVTpDataGridViewTextBoxColumn"
        Me.DescVTpDataGridViewTextBoxColumn.ReadOnly = True
        '
        'ObservacoesDataGridViewTextBoxColumn
        '
        Me.ObservacoesDataGridViewTextBoxColumn.DataPropertyName = "Observacoes"
        resources.ApplyResources(Me.ObservacoesDataGridViewTextBoxColumn, "ObservacoesDataGridViewTextBoxColumn")
        Me.ObservacoesDataGridViewTextBoxColumn.Name = "ObservacoesDataGridViewTextBoxColumn"
        Me.ObservacoesDataGridViewTextBoxColumn.ReadOnly = True
        '
        'CLIENTESBindingSource
        '
        Me.CLIENTESBindingSource.DataMember = "CLIENTES"
        Me.CLIENTESBindingSource.DataSource = Me.BrirobexDataSet
        '
        'FORNECEDORESDataGridView
        '
        Me.FORNECEDORESDataGridView.AllowUserToAddRows = False
        Me.FORNECEDORESDataGridView.AllowUserToDeleteRows = False
        Me.FORNECEDORESDataGridView.AllowUserToResizeRows = False
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.Beige
        Me.FORNECEDORESDataGridView.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle3
        Me.FORNECEDORESDataGridView.AutoGenerateColumns = False
        Me.FORNECEDORESDataGridView.BackgroundColor = System.Drawing.SystemColors.Control
        Me.FORNECEDORESDataGridView.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.FORNECEDORESDataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.FORNECEDORESDataGridView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.CodForn, Me.DataGridViewTextBoxColumn11})
        Me.FORNECEDORESDataGridView.DataSource = Me.FORNECEDORESBindingSource
        resources.ApplyResources(Me.FORNECEDORESDataGridView, "FORNECEDORESDataGridView")
        Me.FORNECEDORESDataGridView.MultiSelect = False
        Me.FORNECEDORESDataGridView.Name = "FORNECEDORESDataGridView"
        Me.FORNECEDORESDataGridView.ReadOnly = True
        Me.FORNECEDORESDataGridView.RowHeadersVisible = False
        Me.FORNECEDORESDataGridView.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.FORNECEDORESDataGridView.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'CodForn
        '
        Me.CodForn.DataPropertyName = "Codigo_Manual"
        resources.ApplyResources(Me.CodForn, "CodForn")
        Me.CodForn.Name = "CodForn"
        Me.CodForn.ReadOnly = True
        '
        'DataGridViewTextBoxColumn11
        '
        Me.DataGridViewTextBoxColumn11.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn11.DataPropertyName = "Nome"
        resources.ApplyResources(Me.DataGridViewTextBoxColumn11, "DataGridViewTextBoxColumn11")
        Me.DataGridViewTextBoxColumn11.Name = "DataGridViewTextBoxColumn11"
        Me.DataGridViewTextBoxColumn11.ReadOnly = True
        '
        'FORNECEDORESBindingSource
        '
        Me.FORNECEDORESBindingSource.DataMember = "FORNECEDORES"
        Me.FORNECEDORESBindingSource.DataSource = Me.BrirobexDataSet
        '
        'PnlFilter
        '
        resources.ApplyResources(Me.PnlFilter, "PnlFilter")
        Me.PnlFilter.BackColor = System.Drawing.Color.Silver
        Me.PnlFilter.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PnlFilter.Controls.Add(Me.ChkHideStock)
        Me.PnlFilter.Name = "PnlFilter"
        '
        'ChkHideStock
        '
        resources.ApplyResources(Me.ChkHideStock, "ChkHideStock")
        Me.ChkHideStock.Checked = True
        Me.ChkHideStock.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkHideStock.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ChkHideStock.Name = "ChkHideStock"
        Me.ChkHideStock.UseVisualStyleBackColor = True
        '
        'StatusStrip1
        '
        resources.ApplyResources(Me.StatusStrip1, "StatusStrip1")
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LblTreePath})
        Me.StatusStrip1.Name = "StatusStrip1"
        '
        'LblTreePath
        '
        Me.LblTreePath.Name = "LblTreePath"
        resources.ApplyResources(Me.LblTreePath, "LblTreePath")
        '
        'TreeView1
        '
        resources.ApplyResources(Me.TreeView1, "TreeView1")
        Me.TreeView1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TreeView1.ContextMenuStrip = Me.PopupArvore
        Me.TreeView1.Name = "TreeView1"
        '
        'PopupArvore
        '
        Me.PopupArvore.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem1, Me.NovaSubCategoriaToolStripMenuItem, Me.ToolStripMenuItem2, Me.ToolStripMenuItem3, Me.ImprimirCategoriaToolStripMenuItem, Me.ImprimirSubCategoriaToolStripMenuItem})
        Me.PopupArvore.Name = "PopupArvore"
        resources.ApplyResources(Me.PopupArvore, "PopupArvore")
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        resources.ApplyResources(Me.ToolStripMenuItem1, "ToolStripMenuItem1")
        '
        'NovaSubCategoriaToolStripMenuItem
        '
        Me.NovaSubCategoriaToolStripMenuItem.Name = "NovaSubCategoriaToolStripMenuItem"
        resources.ApplyResources(Me.NovaSubCategoriaToolStripMenuItem, "NovaSubCategoriaToolStripMenuItem")
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        resources.ApplyResources(Me.ToolStripMenuItem2, "ToolStripMenuItem2")
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        resources.ApplyResources(Me.ToolStripMenuItem3, "ToolStripMenuItem3")
        '
        'ImprimirCategoriaToolStripMenuItem
        '
        Me.ImprimirCategoriaToolStripMenuItem.Name = "ImprimirCategoriaToolStripMenuItem"
        resources.ApplyResources(Me.ImprimirCategoriaToolStripMenuItem, "ImprimirCategoriaToolStripMenuItem")
        '
        'ImprimirSubCategoriaToolStripMenuItem
        '
        Me.ImprimirSubCategoriaToolStripMenuItem.Name = "ImprimirSubCategoriaToolStripMenuItem"
        resources.ApplyResources(Me.ImprimirSubCategoriaToolStripMenuItem, "ImprimirSubCategoriaToolStripMenuItem")
        '
        'DGPrecos_CB
        '
        Me.DGPrecos_CB.AllowUserToAddRows = False
        Me.DGPrecos_CB.AllowUserToDeleteRows = False
        resources.ApplyResources(Me.DGPrecos_CB, "DGPrecos_CB")
        Me.DGPrecos_CB.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGPrecos_CB.Name = "DGPrecos_CB"
        Me.DGPrecos_CB.ReadOnly = True
        '
        'CATEGORIASBindingSource
        '
        Me.CATEGORIASBindingSource.DataMember = "CATEGORIAS"
        Me.CATEGORIASBindingSource.DataSource = Me.BrirobexDataSet
        '
        'CORESBindingSource
        '
        Me.CORESBindingSource.DataMember = "CORES"
        Me.CORESBindingSource.DataSource = Me.BrirobexDataSet
        '
        'ARMAZENSBindingSource
        '
        Me.ARMAZENSBindingSource.DataMember = "ARMAZENS"
        Me.ARMAZENSBindingSource.DataSource = Me.BrirobexDataSet
        '
        'UMEDIDABindingSource
        '
        Me.UMEDIDABindingSource.DataMember = "UMEDIDA"
        Me.UMEDIDABindingSource.DataSource = Me.BrirobexDataSet
        '
        'TIPOS_IVABindingSource
        '
        Me.TIPOS_IVABindingSource.DataMember = "TIPOS_IVA"
        Me.TIPOS_IVABindingSource.DataSource = Me.BrirobexDataSet
        '
        'Cod_AutoLabel
        '
        resources.ApplyResources(Me.Cod_AutoLabel, "Cod_AutoLabel")
        Me.Cod_AutoLabel.BackColor = System.Drawing.Color.Transparent
        Me.Cod_AutoLabel.Name = "Cod_AutoLabel"
        '
        'Cod_AutoTextBox
        '
        Me.Cod_AutoTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PRODUTOSBindingSource, "Cod_Auto", True))
        resources.ApplyResources(Me.Cod_AutoTextBox, "Cod_AutoTextBox")
        Me.Cod_AutoTextBox.Name = "Cod_AutoTextBox"
        Me.Cod_AutoTextBox.ReadOnly = True
        '
        'CodigoTextBox
        '
        Me.CodigoTextBox.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.CodigoTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PRODUTOSBindingSource, "Codigo", True))
        resources.ApplyResources(Me.CodigoTextBox, "CodigoTextBox")
        Me.CodigoTextBox.Name = "CodigoTextBox"
        Me.CodigoTextBox.ReadOnly = True
        '
        'DescricaoTextBox
        '
        Me.DescricaoTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PRODUTOSBindingSource, "Descricao", True))
        resources.ApplyResources(Me.DescricaoTextBox, "DescricaoTextBox")
        Me.DescricaoTextBox.Name = "DescricaoTextBox"
        Me.DescricaoTextBox.ReadOnly = True
        '
        'PesoTextBox
        '
        Me.PesoTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PRODUTOSBindingSource, "Peso", True))
        resources.ApplyResources(Me.PesoTextBox, "PesoTextBox")
        Me.PesoTextBox.Name = "PesoTextBox"
        Me.PesoTextBox.ReadOnly = True
        '
        'EspessuraTextBox
        '
        Me.EspessuraTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PRODUTOSBindingSource, "Espessura", True))
        resources.ApplyResources(Me.EspessuraTextBox, "EspessuraTextBox")
        Me.EspessuraTextBox.Name = "EspessuraTextBox"
        Me.EspessuraTextBox.ReadOnly = True
        '
        'TabControl1
        '
        resources.ApplyResources(Me.TabControl1, "TabControl1")
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        '
        'TabPage1
        '
        resources.ApplyResources(Me.TabPage1, "TabPage1")
        Me.TabPage1.Controls.Add(Me.BtnImparidades)
        Me.TabPage1.Controls.Add(Me.DgvPrecos)
        Me.TabPage1.Controls.Add(Label7)
        Me.TabPage1.Controls.Add(Me.PictureBox1)
        Me.TabPage1.Controls.Add(QtCaixaLabel)
        Me.TabPage1.Controls.Add(Me.QtCaixaTextBox)
        Me.TabPage1.Controls.Add(Me.ArmazemComboBox)
        Me.TabPage1.Controls.Add(Me.CavaleteComboBox)
        Me.TabPage1.Controls.Add(Me.CorComboBox)
        Me.TabPage1.Controls.Add(Me.UM_VendaComboBox)
        Me.TabPage1.Controls.Add(Me.UM_CompraComboBox)
        Me.TabPage1.Controls.Add(Me.IVAComboBox)
        Me.TabPage1.Controls.Add(Me.Existen_DisponTextbox)
        Me.TabPage1.Controls.Add(Label17)
        Me.TabPage1.Controls.Add(Existen_EncomLabel)
        Me.TabPage1.Controls.Add(Me.Existen_EncomTextBox)
        Me.TabPage1.Controls.Add(Existen_MinLabel)
        Me.TabPage1.Controls.Add(Me.Existen_MinTextBox)
        Me.TabPage1.Controls.Add(IVALabel)
        Me.TabPage1.Controls.Add(UM_CompraLabel)
        Me.TabPage1.Controls.Add(UM_VendaLabel)
        Me.TabPage1.Controls.Add(Label10)
        Me.TabPage1.Controls.Add(Me.ExistenciasTextBox)
        Me.TabPage1.Controls.Add(ExistenciasLabel)
        Me.TabPage1.Controls.Add(ArmazemLabel)
        Me.TabPage1.Controls.Add(CavaleteLabel)
        Me.TabPage1.Controls.Add(Me.Med_XTextBox)
        Me.TabPage1.Controls.Add(Med_XLabel)
        Me.TabPage1.Controls.Add(Me.Med_YTextBox)
        Me.TabPage1.Controls.Add(Label2)
        Me.TabPage1.Controls.Add(Label1)
        Me.TabPage1.Controls.Add(Me.PesoTextBox)
        Me.TabPage1.Controls.Add(PesoLabel)
        Me.TabPage1.Controls.Add(CorLabel)
        Me.TabPage1.Controls.Add(Me.EspessuraTextBox)
        Me.TabPage1.Controls.Add(EspessuraLabel)
        Me.TabPage1.Controls.Add(Me.CBarrasLabel1)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'DgvPrecos
        '
        Me.DgvPrecos.AllowUserToAddRows = False
        Me.DgvPrecos.AllowUserToDeleteRows = False
        Me.DgvPrecos.AllowUserToResizeColumns = False
        Me.DgvPrecos.AllowUserToResizeRows = False
        Me.DgvPrecos.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DgvPrecos.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.DgvPrecos.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DgvPrecos.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DgcPrecosTipo, Me.DgcPrecosTabela, Me.DgcPrecosPreco})
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DgvPrecos.DefaultCellStyle = DataGridViewCellStyle5
        Me.DgvPrecos.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        resources.ApplyResources(Me.DgvPrecos, "DgvPrecos")
        Me.DgvPrecos.MultiSelect = False
        Me.DgvPrecos.Name = "DgvPrecos"
        Me.DgvPrecos.ReadOnly = True
        Me.DgvPrecos.RowHeadersVisible = False
        Me.DgvPrecos.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'DgcPrecosTipo
        '
        Me.DgcPrecosTipo.DataPropertyName = "Tipo"
        resources.ApplyResources(Me.DgcPrecosTipo, "DgcPrecosTipo")
        Me.DgcPrecosTipo.Name = "DgcPrecosTipo"
        Me.DgcPrecosTipo.ReadOnly = True
        '
        'DgcPrecosTabela
        '
        Me.DgcPrecosTabela.DataPropertyName = "Tabela"
        resources.ApplyResources(Me.DgcPrecosTabela, "DgcPrecosTabela")
        Me.DgcPrecosTabela.Name = "DgcPrecosTabela"
        Me.DgcPrecosTabela.ReadOnly = True
        '
        'DgcPrecosPreco
        '
        Me.DgcPrecosPreco.DataPropertyName = "Preco"
        resources.ApplyResources(Me.DgcPrecosPreco, "DgcPrecosPreco")
        Me.DgcPrecosPreco.Name = "DgcPrecosPreco"
        Me.DgcPrecosPreco.ReadOnly = True
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.White
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Image = My.Resources.Resources.noimage
        resources.ApplyResources(Me.PictureBox1, "PictureBox1")
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.TabStop = False
        '
        'QtCaixaTextBox
        '
        Me.QtCaixaTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PRODUTOSBindingSource, "QtCaixa", True))
        resources.ApplyResources(Me.QtCaixaTextBox, "QtCaixaTextBox")
        Me.QtCaixaTextBox.Name = "QtCaixaTextBox"
        Me.QtCaixaTextBox.ReadOnly = True
        '
        'ArmazemComboBox
        '
        Me.ArmazemComboBox.DataBindings.Add(New System.Windows.Forms.Binding("SelectedValue", Me.PRODUTOSBindingSource, "Armazem", True))
        Me.ArmazemComboBox.DataSource = Me.ARMAZENSBindingSource
        Me.ArmazemComboBox.DisplayMember = "Descricao"
        Me.ArmazemComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ArmazemComboBox.FormattingEnabled = True
        resources.ApplyResources(Me.ArmazemComboBox, "ArmazemComboBox")
        Me.ArmazemComboBox.Name = "ArmazemComboBox"
        Me.ArmazemComboBox.ValueMember = "Descricao"
        '
        'CavaleteComboBox
        '
        Me.CavaleteComboBox.DataBindings.Add(New System.Windows.Forms.Binding("SelectedValue", Me.PRODUTOSBindingSource, "Cavalete", True))
        Me.CavaleteComboBox.DataSource = Me.CAVALETESBindingSource
        Me.CavaleteComboBox.DisplayMember = "Descricao"
        Me.CavaleteComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CavaleteComboBox.FormattingEnabled = True
        resources.ApplyResources(Me.CavaleteComboBox, "CavaleteComboBox")
        Me.CavaleteComboBox.Name = "CavaleteComboBox"
        Me.CavaleteComboBox.ValueMember = "Descricao"
        '
        'CAVALETESBindingSource
        '
        Me.CAVALETESBindingSource.DataMember = "CAVALETES"
        Me.CAVALETESBindingSource.DataSource = Me.BrirobexDataSet
        '
        'CorComboBox
        '
        Me.CorComboBox.DataBindings.Add(New System.Windows.Forms.Binding("SelectedValue", Me.PRODUTOSBindingSource, "Cor", True))
        Me.CorComboBox.DataSource = Me.CORESBindingSource
        Me.CorComboBox.DisplayMember = "Desc_Cor"
        Me.CorComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CorComboBox.FormattingEnabled = True
        resources.ApplyResources(Me.CorComboBox, "CorComboBox")
        Me.CorComboBox.Name = "CorComboBox"
        Me.CorComboBox.ValueMember = "Desc_Cor"
        '
        'UM_VendaComboBox
        '
        Me.UM_VendaComboBox.DataBindings.Add(New System.Windows.Forms.Binding("SelectedValue", Me.PRODUTOSBindingSource, "UM_Venda", True))
        Me.UM_VendaComboBox.DataSource = Me.UMEDIDABindingSource
        Me.UM_VendaComboBox.DisplayMember = "Descricao"
        Me.UM_VendaComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.UM_VendaComboBox.FormattingEnabled = True
        resources.ApplyResources(Me.UM_VendaComboBox, "UM_VendaComboBox")
        Me.UM_VendaComboBox.Name = "UM_VendaComboBox"
        Me.UM_VendaComboBox.ValueMember = "Cod_UM"
        '
        'UM_CompraComboBox
        '
        Me.UM_CompraComboBox.DataBindings.Add(New System.Windows.Forms.Binding("SelectedValue", Me.PRODUTOSBindingSource, "UM_Compra", True))
        Me.UM_CompraComboBox.DataSource = Me.UMEDIDABindingSource
        Me.UM_CompraComboBox.DisplayMember = "Descricao"
        Me.UM_CompraComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.UM_CompraComboBox.FormattingEnabled = True
        resources.ApplyResources(Me.UM_CompraComboBox, "UM_CompraComboBox")
        Me.UM_CompraComboBox.Name = "UM_CompraComboBox"
        Me.UM_CompraComboBox.ValueMember = "Cod_UM"
        '
        'IVAComboBox
        '
        Me.IVAComboBox.DataBindings.Add(New System.Windows.Forms.Binding("SelectedValue", Me.PRODUTOSBindingSource, "IVA", True))
        Me.IVAComboBox.DataSource = Me.TIPOS_IVABindingSource
        Me.IVAComboBox.DisplayMember = "Descricao"
        Me.IVAComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.IVAComboBox.FormattingEnabled = True
        resources.ApplyResources(Me.IVAComboBox, "IVAComboBox")
        Me.IVAComboBox.Name = "IVAComboBox"
        Me.IVAComboBox.ValueMember = "Codigo"
        '
        'Existen_DisponTextbox
        '
        resources.ApplyResources(Me.Existen_DisponTextbox, "Existen_DisponTextbox")
        Me.Existen_DisponTextbox.Name = "Existen_DisponTextbox"
        Me.Existen_DisponTextbox.ReadOnly = True
        '
        'Existen_EncomTextBox
        '
        resources.ApplyResources(Me.Existen_EncomTextBox, "Existen_EncomTextBox")
        Me.Existen_EncomTextBox.Name = "Existen_EncomTextBox"
        Me.Existen_EncomTextBox.ReadOnly = True
        '
        'Existen_MinTextBox
        '
        Me.Existen_MinTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PRODUTOSBindingSource, "Existen_Min", True))
        resources.ApplyResources(Me.Existen_MinTextBox, "Existen_MinTextBox")
        Me.Existen_MinTextBox.Name = "Existen_MinTextBox"
        Me.Existen_MinTextBox.ReadOnly = True
        '
        'ExistenciasTextBox
        '
        resources.ApplyResources(Me.ExistenciasTextBox, "ExistenciasTextBox")
        Me.ExistenciasTextBox.Name = "ExistenciasTextBox"
        Me.ExistenciasTextBox.ReadOnly = True
        '
        'Med_XTextBox
        '
        Me.Med_XTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PRODUTOSBindingSource, "Med_X", True))
        resources.ApplyResources(Me.Med_XTextBox, "Med_XTextBox")
        Me.Med_XTextBox.Name = "Med_XTextBox"
        Me.Med_XTextBox.ReadOnly = True
        '
        'Med_YTextBox
        '
        Me.Med_YTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PRODUTOSBindingSource, "Med_Y", True))
        resources.ApplyResources(Me.Med_YTextBox, "Med_YTextBox")
        Me.Med_YTextBox.Name = "Med_YTextBox"
        Me.Med_YTextBox.ReadOnly = True
        '
        'CBarrasLabel1
        '
        Me.CBarrasLabel1.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PRODUTOSBindingSource, "CBarras", True))
        resources.ApplyResources(Me.CBarrasLabel1, "CBarrasLabel1")
        Me.CBarrasLabel1.Name = "CBarrasLabel1"
        '
        'TabPage4
        '
        resources.ApplyResources(Me.TabPage4, "TabPage4")
        Me.TabPage4.Controls.Add(Me.PRODUTOS_CLIENTESDataGridView)
        Me.TabPage4.Controls.Add(Me.NomeClienteTextBox)
        Me.TabPage4.Controls.Add(Me.ToolStrip2)
        Me.TabPage4.Controls.Add(Me.Button2)
        Me.TabPage4.Controls.Add(Label6)
        Me.TabPage4.Controls.Add(CodClienteLabel)
        Me.TabPage4.Controls.Add(Me.CodClienteTextBox)
        Me.TabPage4.Controls.Add(PrecoLabel1)
        Me.TabPage4.Controls.Add(Me.PrecoTextBox1)
        Me.TabPage4.Controls.Add(Data_InicialLabel1)
        Me.TabPage4.Controls.Add(Me.Data_InicialDateTimePicker1)
        Me.TabPage4.Controls.Add(Data_FinalLabel1)
        Me.TabPage4.Controls.Add(Me.Data_FinalDateTimePicker1)
        Me.TabPage4.Controls.Add(FixoLabel1)
        Me.TabPage4.Controls.Add(Me.FixoCheckBox1)
        Me.TabPage4.Controls.Add(CodAutoLabel)
        Me.TabPage4.Controls.Add(Me.CodAutoTextBox1)
        Me.TabPage4.Controls.Add(CodProdutoLabel)
        Me.TabPage4.Controls.Add(Me.CodProdutoTextBox1)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'PRODUTOS_CLIENTESDataGridView
        '
        Me.PRODUTOS_CLIENTESDataGridView.AllowUserToAddRows = False
        Me.PRODUTOS_CLIENTESDataGridView.AllowUserToDeleteRows = False
        Me.PRODUTOS_CLIENTESDataGridView.AllowUserToResizeRows = False
        DataGridViewCellStyle6.BackColor = System.Drawing.Color.Beige
        Me.PRODUTOS_CLIENTESDataGridView.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle6
        Me.PRODUTOS_CLIENTESDataGridView.AutoGenerateColumns = False
        Me.PRODUTOS_CLIENTESDataGridView.BackgroundColor = System.Drawing.SystemColors.Control
        Me.PRODUTOS_CLIENTESDataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.PRODUTOS_CLIENTESDataGridView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.NomeCliente, Me.PrecoDataGridViewTextBoxColumn, Me.DataInicialDataGridViewTextBoxColumn, Me.DataFinalDataGridViewTextBoxColumn, Me.FixoDataGridViewCheckBoxColumn})
        Me.PRODUTOS_CLIENTESDataGridView.DataSource = Me.PRODUTOS_CLIENTESBindingSource1
        resources.ApplyResources(Me.PRODUTOS_CLIENTESDataGridView, "PRODUTOS_CLIENTESDataGridView")
        Me.PRODUTOS_CLIENTESDataGridView.MultiSelect = False
        Me.PRODUTOS_CLIENTESDataGridView.Name = "PRODUTOS_CLIENTESDataGridView"
        Me.PRODUTOS_CLIENTESDataGridView.ReadOnly = True
        Me.PRODUTOS_CLIENTESDataGridView.RowHeadersVisible = False
        Me.PRODUTOS_CLIENTESDataGridView.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.PRODUTOS_CLIENTESDataGridView.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'NomeCliente
        '
        Me.NomeCliente.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.NomeCliente.DataPropertyName = "NomeCliente"
        resources.ApplyResources(Me.NomeCliente, "NomeCliente")
        Me.NomeCliente.Name = "NomeCliente"
        Me.NomeCliente.ReadOnly = True
        '
        'PrecoDataGridViewTextBoxColumn
        '
        Me.PrecoDataGridViewTextBoxColumn.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.PrecoDataGridViewTextBoxColumn.DataPropertyName = "Preco"
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle7.Format = "C3"
        Me.PrecoDataGridViewTextBoxColumn.DefaultCellStyle = DataGridViewCellStyle7
        resources.ApplyResources(Me.PrecoDataGridViewTextBoxColumn, "PrecoDataGridViewTextBoxColumn")
        Me.PrecoDataGridViewTextBoxColumn.Name = "PrecoDataGridViewTextBoxColumn"
        Me.PrecoDataGridViewTextBoxColumn.ReadOnly = True
        '
        'DataInicialDataGridViewTextBoxColumn
        '
        Me.DataInicialDataGridViewTextBoxColumn.DataPropertyName = "Data_Inicial"
        DataGridViewCellStyle8.Format = "d"
        Me.DataInicialDataGridViewTextBoxColumn.DefaultCellStyle = DataGridViewCellStyle8
        resources.ApplyResources(Me.DataInicialDataGridViewTextBoxColumn, "DataInicialDataGridViewTextBoxColumn")
        Me.DataInicialDataGridViewTextBoxColumn.Name = "DataInicialDataGridViewTextBoxColumn"
        Me.DataInicialDataGridViewTextBoxColumn.ReadOnly = True
        '
        'DataFinalDataGridViewTextBoxColumn
        '
        Me.DataFinalDataGridViewTextBoxColumn.DataPropertyName = "Data_Final"
        DataGridViewCellStyle9.Format = "d"
        Me.DataFinalDataGridViewTextBoxColumn.DefaultCellStyle = DataGridViewCellStyle9
        resources.ApplyResources(Me.DataFinalDataGridViewTextBoxColumn, "DataFinalDataGridViewTextBoxColumn")
        Me.DataFinalDataGridViewTextBoxColumn.Name = "DataFinalDataGridViewTextBoxColumn"
        Me.DataFinalDataGridViewTextBoxColumn.ReadOnly = True
        '
        'FixoDataGridViewCheckBoxColumn
        '
        Me.FixoDataGridViewCheckBoxColumn.DataPropertyName = "Fixo"
        resources.ApplyResources(Me.FixoDataGridViewCheckBoxColumn, "FixoDataGridViewCheckBoxColumn")
        Me.FixoDataGridViewCheckBoxColumn.Name = "FixoDataGridViewCheckBoxColumn"
        Me.FixoDataGridViewCheckBoxColumn.ReadOnly = True
        '
        'PRODUTOS_CLIENTESBindingSource1
        '
        Me.PRODUTOS_CLIENTESBindingSource1.DataMember = "PRODUTOS_CLIENTES_PRODUTOS"
        Me.PRODUTOS_CLIENTESBindingSource1.DataSource = Me.PRODUTOSBindingSource
        '
        'NomeClienteTextBox
        '
        Me.NomeClienteTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PRODUTOS_CLIENTESBindingSource1, "NomeCliente", True))
        resources.ApplyResources(Me.NomeClienteTextBox, "NomeClienteTextBox")
        Me.NomeClienteTextBox.Name = "NomeClienteTextBox"
        Me.NomeClienteTextBox.ReadOnly = True
        '
        'ToolStrip2
        '
        Me.ToolStrip2.AllowMerge = False
        Me.ToolStrip2.BackgroundImage = My.Resources.Resources.CleanIndustry
        resources.ApplyResources(Me.ToolStrip2, "ToolStrip2")
        Me.ToolStrip2.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip2.ImageScalingSize = New System.Drawing.Size(22, 22)
        Me.ToolStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton9, Me.ToolStripButton10, Me.ToolStripButton11, Me.ToolStripButton12})
        Me.ToolStrip2.Name = "ToolStrip2"
        Me.ToolStrip2.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        '
        'ToolStripButton9
        '
        Me.ToolStripButton9.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton9.Image = My.Resources.Resources.add
        resources.ApplyResources(Me.ToolStripButton9, "ToolStripButton9")
        Me.ToolStripButton9.Name = "ToolStripButton9"
        '
        'ToolStripButton10
        '
        Me.ToolStripButton10.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton10.Image = My.Resources.Resources.delete
        resources.ApplyResources(Me.ToolStripButton10, "ToolStripButton10")
        Me.ToolStripButton10.Name = "ToolStripButton10"
        '
        'ToolStripButton11
        '
        Me.ToolStripButton11.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton11.Image = My.Resources.Resources.save
        resources.ApplyResources(Me.ToolStripButton11, "ToolStripButton11")
        Me.ToolStripButton11.Name = "ToolStripButton11"
        '
        'ToolStripButton12
        '
        Me.ToolStripButton12.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton12.Image = My.Resources.Resources.cancel
        resources.ApplyResources(Me.ToolStripButton12, "ToolStripButton12")
        Me.ToolStripButton12.Name = "ToolStripButton12"
        '
        'Button2
        '
        resources.ApplyResources(Me.Button2, "Button2")
        Me.Button2.Name = "Button2"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'CodClienteTextBox
        '
        Me.CodClienteTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PRODUTOS_CLIENTESBindingSource1, "CodCliente", True))
        resources.ApplyResources(Me.CodClienteTextBox, "CodClienteTextBox")
        Me.CodClienteTextBox.Name = "CodClienteTextBox"
        '
        'PrecoTextBox1
        '
        Me.PrecoTextBox1.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PRODUTOS_CLIENTESBindingSource1, "Preco", True))
        resources.ApplyResources(Me.PrecoTextBox1, "PrecoTextBox1")
        Me.PrecoTextBox1.Name = "PrecoTextBox1"
        '
        'Data_InicialDateTimePicker1
        '
        Me.Data_InicialDateTimePicker1.DataBindings.Add(New System.Windows.Forms.Binding("Value", Me.PRODUTOS_CLIENTESBindingSource1, "Data_Inicial", True))
        Me.Data_InicialDateTimePicker1.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        resources.ApplyResources(Me.Data_InicialDateTimePicker1, "Data_InicialDateTimePicker1")
        Me.Data_InicialDateTimePicker1.Name = "Data_InicialDateTimePicker1"
        '
        'Data_FinalDateTimePicker1
        '
        Me.Data_FinalDateTimePicker1.DataBindings.Add(New System.Windows.Forms.Binding("Value", Me.PRODUTOS_CLIENTESBindingSource1, "Data_Final", True))
        Me.Data_FinalDateTimePicker1.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        resources.ApplyResources(Me.Data_FinalDateTimePicker1, "Data_FinalDateTimePicker1")
        Me.Data_FinalDateTimePicker1.Name = "Data_FinalDateTimePicker1"
        '
        'FixoCheckBox1
        '
        Me.FixoCheckBox1.DataBindings.Add(New System.Windows.Forms.Binding("CheckState", Me.PRODUTOS_CLIENTESBindingSource1, "Fixo", True))
        resources.ApplyResources(Me.FixoCheckBox1, "FixoCheckBox1")
        Me.FixoCheckBox1.Name = "FixoCheckBox1"
        '
        'CodAutoTextBox1
        '
        Me.CodAutoTextBox1.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PRODUTOS_CLIENTESBindingSource1, "CodAuto", True))
        resources.ApplyResources(Me.CodAutoTextBox1, "CodAutoTextBox1")
        Me.CodAutoTextBox1.Name = "CodAutoTextBox1"
        '
        'CodProdutoTextBox1
        '
        Me.CodProdutoTextBox1.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PRODUTOS_CLIENTESBindingSource1, "CodProduto", True))
        resources.ApplyResources(Me.CodProdutoTextBox1, "CodProdutoTextBox1")
        Me.CodProdutoTextBox1.Name = "CodProdutoTextBox1"
        '
        'TabPage5
        '
        resources.ApplyResources(Me.TabPage5, "TabPage5")
        Me.TabPage5.Controls.Add(Me.ComboBox3)
        Me.TabPage5.Controls.Add(Label5)
        Me.TabPage5.Controls.Add(Me.ComboBox2)
        Me.TabPage5.Controls.Add(Label4)
        Me.TabPage5.Controls.Add(Me.CInternoCheckBox)
        Me.TabPage5.Controls.Add(ModificadoLabel)
        Me.TabPage5.Controls.Add(Me.ModificadoTextBox)
        Me.TabPage5.Controls.Add(Me.VisivelCheckBox)
        Me.TabPage5.Controls.Add(Me.Move_StockCheckBox)
        Me.TabPage5.Controls.Add(NotasLabel)
        Me.TabPage5.Controls.Add(Me.NotasTextBox)
        Me.TabPage5.Controls.Add(GrupoContabLabel)
        Me.TabPage5.Controls.Add(Me.GrupoContabTextBox)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'ComboBox3
        '
        Me.ComboBox3.DataBindings.Add(New System.Windows.Forms.Binding("SelectedValue", Me.PRODUTOSBindingSource, "TipoInventario", True))
        Me.ComboBox3.DataSource = Me.TIPOS_PRODUTOS_INVENTARIOBindingSource
        Me.ComboBox3.DisplayMember = "Descricao"
        Me.ComboBox3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.ComboBox3, "ComboBox3")
        Me.ComboBox3.FormattingEnabled = True
        Me.ComboBox3.Name = "ComboBox3"
        Me.ComboBox3.ValueMember = "Codigo"
        '
        'TIPOS_PRODUTOS_INVENTARIOBindingSource
        '
        Me.TIPOS_PRODUTOS_INVENTARIOBindingSource.DataMember = "TIPOS_PRODUTOS_INVENTARIO"
        Me.TIPOS_PRODUTOS_INVENTARIOBindingSource.DataSource = Me.BrirobexDataSet
        '
        'ComboBox2
        '
        Me.ComboBox2.DataBindings.Add(New System.Windows.Forms.Binding("SelectedValue", Me.PRODUTOSBindingSource, "Tipo", True))
        Me.ComboBox2.DataSource = Me.TIPOS_PRODUTOSBindingSource
        Me.ComboBox2.DisplayMember = "Descricao"
        Me.ComboBox2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.ComboBox2, "ComboBox2")
        Me.ComboBox2.FormattingEnabled = True
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox2.ValueMember = "Codigo"
        '
        'TIPOS_PRODUTOSBindingSource
        '
        Me.TIPOS_PRODUTOSBindingSource.DataMember = "TIPOS_PRODUTOS"
        Me.TIPOS_PRODUTOSBindingSource.DataSource = Me.BrirobexDataSet
        '
        'CInternoCheckBox
        '
        Me.CInternoCheckBox.DataBindings.Add(New System.Windows.Forms.Binding("CheckState", Me.PRODUTOSBindingSource, "CInterno", True))
        resources.ApplyResources(Me.CInternoCheckBox, "CInternoCheckBox")
        Me.CInternoCheckBox.Name = "CInternoCheckBox"
        Me.CInternoCheckBox.UseVisualStyleBackColor = True
        '
        'ModificadoTextBox
        '
        resources.ApplyResources(Me.ModificadoTextBox, "ModificadoTextBox")
        Me.ModificadoTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PRODUTOSBindingSource, "Modificado", True))
        Me.ModificadoTextBox.Name = "ModificadoTextBox"
        Me.ModificadoTextBox.ReadOnly = True
        '
        'VisivelCheckBox
        '
        Me.VisivelCheckBox.DataBindings.Add(New System.Windows.Forms.Binding("CheckState", Me.PRODUTOSBindingSource, "Visivel", True))
        resources.ApplyResources(Me.VisivelCheckBox, "VisivelCheckBox")
        Me.VisivelCheckBox.Name = "VisivelCheckBox"
        Me.VisivelCheckBox.UseVisualStyleBackColor = True
        '
        'Move_StockCheckBox
        '
        Me.Move_StockCheckBox.DataBindings.Add(New System.Windows.Forms.Binding("CheckState", Me.PRODUTOSBindingSource, "Move_Stock", True))
        resources.ApplyResources(Me.Move_StockCheckBox, "Move_StockCheckBox")
        Me.Move_StockCheckBox.Name = "Move_StockCheckBox"
        Me.Move_StockCheckBox.UseVisualStyleBackColor = True
        '
        'NotasTextBox
        '
        resources.ApplyResources(Me.NotasTextBox, "NotasTextBox")
        Me.NotasTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PRODUTOSBindingSource, "Notas", True))
        Me.NotasTextBox.Name = "NotasTextBox"
        Me.NotasTextBox.ReadOnly = True
        '
        'GrupoContabTextBox
        '
        Me.GrupoContabTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PRODUTOSBindingSource, "GrupoContab", True))
        resources.ApplyResources(Me.GrupoContabTextBox, "GrupoContabTextBox")
        Me.GrupoContabTextBox.Name = "GrupoContabTextBox"
        Me.GrupoContabTextBox.ReadOnly = True
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.PRODUTOS_COMPOSTOSDataGridView)
        Me.TabPage2.Controls.Add(Me.ToolStrip1)
        resources.ApplyResources(Me.TabPage2, "TabPage2")
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'PRODUTOS_COMPOSTOSDataGridView
        '
        Me.PRODUTOS_COMPOSTOSDataGridView.AllowUserToAddRows = False
        Me.PRODUTOS_COMPOSTOSDataGridView.AllowUserToDeleteRows = False
        Me.PRODUTOS_COMPOSTOSDataGridView.AllowUserToResizeRows = False
        DataGridViewCellStyle10.BackColor = System.Drawing.Color.Beige
        Me.PRODUTOS_COMPOSTOSDataGridView.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle10
        Me.PRODUTOS_COMPOSTOSDataGridView.AutoGenerateColumns = False
        Me.PRODUTOS_COMPOSTOSDataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.PRODUTOS_COMPOSTOSDataGridView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.CodAuto, Me.CodProd, Me.CodComposto, Me.Quant, Me.Preco})
        Me.PRODUTOS_COMPOSTOSDataGridView.DataSource = Me.PRODUTOS_COMPOSTOSBindingSource
        resources.ApplyResources(Me.PRODUTOS_COMPOSTOSDataGridView, "PRODUTOS_COMPOSTOSDataGridView")
        Me.PRODUTOS_COMPOSTOSDataGridView.MultiSelect = False
        Me.PRODUTOS_COMPOSTOSDataGridView.Name = "PRODUTOS_COMPOSTOSDataGridView"
        Me.PRODUTOS_COMPOSTOSDataGridView.RowHeadersVisible = False
        Me.PRODUTOS_COMPOSTOSDataGridView.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.PRODUTOS_COMPOSTOSDataGridView.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'CodAuto
        '
        Me.CodAuto.DataPropertyName = "CodAuto"
        resources.ApplyResources(Me.CodAuto, "CodAuto")
        Me.CodAuto.Name = "CodAuto"
        Me.CodAuto.ReadOnly = True
        '
        'CodProd
        '
        Me.CodProd.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.CodProd.DataPropertyName = "CodProd"
        resources.ApplyResources(Me.CodProd, "CodProd")
        Me.CodProd.Name = "CodProd"
        Me.CodProd.ReadOnly = True
        '
        'CodComposto
        '
        Me.CodComposto.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.CodComposto.DataPropertyName = "CodComposto"
        resources.ApplyResources(Me.CodComposto, "CodComposto")
        Me.CodComposto.Name = "CodComposto"
        Me.CodComposto.ReadOnly = True
        '
        'Quant
        '
        Me.Quant.DataPropertyName = "Quantidade"
        resources.ApplyResources(Me.Quant, "Quant")
        Me.Quant.Name = "Quant"
        '
        'Preco
        '
        Me.Preco.DataPropertyName = "Preco"
        DataGridViewCellStyle11.Format = "N2"
        DataGridViewCellStyle11.NullValue = "0"
        Me.Preco.DefaultCellStyle = DataGridViewCellStyle11
        resources.ApplyResources(Me.Preco, "Preco")
        Me.Preco.Name = "Preco"
        '
        'PRODUTOS_COMPOSTOSBindingSource
        '
        Me.PRODUTOS_COMPOSTOSBindingSource.DataMember = "PRODUTOS_PRODUTOS_COMPOSTOS"
        Me.PRODUTOS_COMPOSTOSBindingSource.DataSource = Me.PRODUTOSBindingSource
        '
        'ToolStrip1
        '
        Me.ToolStrip1.AllowMerge = False
        Me.ToolStrip1.BackgroundImage = My.Resources.Resources.CleanIndustry
        resources.ApplyResources(Me.ToolStrip1, "ToolStrip1")
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(22, 22)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton5, Me.ToolStripButton6, Me.ToolStripButton7, Me.ToolStripButton8})
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        '
        'ToolStripButton5
        '
        Me.ToolStripButton5.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton5.Image = My.Resources.Resources.add
        resources.ApplyResources(Me.ToolStripButton5, "ToolStripButton5")
        Me.ToolStripButton5.Name = "ToolStripButton5"
        '
        'ToolStripButton6
        '
        Me.ToolStripButton6.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton6.Image = My.Resources.Resources.delete
        resources.ApplyResources(Me.ToolStripButton6, "ToolStripButton6")
        Me.ToolStripButton6.Name = "ToolStripButton6"
        '
        'ToolStripButton7
        '
        Me.ToolStripButton7.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.ToolStripButton7, "ToolStripButton7")
        Me.ToolStripButton7.Image = My.Resources.Resources.save
        Me.ToolStripButton7.Name = "ToolStripButton7"
        '
        'ToolStripButton8
        '
        Me.ToolStripButton8.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.ToolStripButton8, "ToolStripButton8")
        Me.ToolStripButton8.Image = My.Resources.Resources.cancel
        Me.ToolStripButton8.Name = "ToolStripButton8"
        '
        'PRODUTOS_FORNECEDORESBindingSource
        '
        Me.PRODUTOS_FORNECEDORESBindingSource.DataMember = "FK__PRODUTOS___CodPr__190BB0C3"
        Me.PRODUTOS_FORNECEDORESBindingSource.DataSource = Me.PRODUTOSBindingSource
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "ADD.ico")
        Me.ImageList1.Images.SetKeyName(1, "DELETE.ico")
        '
        'PRODUTOSBindingNavigator
        '
        Me.PRODUTOSBindingNavigator.AddNewItem = Me.BindingNavigatorAddNewItem
        Me.PRODUTOSBindingNavigator.BackgroundImage = My.Resources.Resources.CleanIndustry
        resources.ApplyResources(Me.PRODUTOSBindingNavigator, "PRODUTOSBindingNavigator")
        Me.PRODUTOSBindingNavigator.BindingSource = Me.PRODUTOSBindingSource
        Me.PRODUTOSBindingNavigator.CountItem = Nothing
        Me.PRODUTOSBindingNavigator.DeleteItem = Nothing
        Me.PRODUTOSBindingNavigator.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.PRODUTOSBindingNavigator.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.PRODUTOSBindingNavigator.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BindingNavigatorAddNewItem, Me.btnApagarArtigo, Me.PRODUTOSBindingNavigatorSaveItem, Me.ToolStripButton1, Me.ToolStripButton4, Me.ToolStripSeparator1, Me.ToolStripDropDownButton1, Me.ToolStripButton2, Me.ToolStripSeparator2, Me.ToolStripButton3})
        Me.PRODUTOSBindingNavigator.MoveFirstItem = Nothing
        Me.PRODUTOSBindingNavigator.MoveLastItem = Nothing
        Me.PRODUTOSBindingNavigator.MoveNextItem = Nothing
        Me.PRODUTOSBindingNavigator.MovePreviousItem = Nothing
        Me.PRODUTOSBindingNavigator.Name = "PRODUTOSBindingNavigator"
        Me.PRODUTOSBindingNavigator.PositionItem = Nothing
        '
        'BindingNavigatorAddNewItem
        '
        Me.BindingNavigatorAddNewItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BindingNavigatorAddNewItem.Image = My.Resources.Resources.add
        Me.BindingNavigatorAddNewItem.Name = "BindingNavigatorAddNewItem"
        resources.ApplyResources(Me.BindingNavigatorAddNewItem, "BindingNavigatorAddNewItem")
        '
        'btnApagarArtigo
        '
        Me.btnApagarArtigo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnApagarArtigo.Image = My.Resources.Resources.delete
        resources.ApplyResources(Me.btnApagarArtigo, "btnApagarArtigo")
        Me.btnApagarArtigo.Name = "btnApagarArtigo"
        '
        'PRODUTOSBindingNavigatorSaveItem
        '
        Me.PRODUTOSBindingNavigatorSaveItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.PRODUTOSBindingNavigatorSaveItem, "PRODUTOSBindingNavigatorSaveItem")
        Me.PRODUTOSBindingNavigatorSaveItem.Image = My.Resources.Resources.save
        Me.PRODUTOSBindingNavigatorSaveItem.Name = "PRODUTOSBindingNavigatorSaveItem"
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton1.Image = My.Resources.Resources.printer1
        resources.ApplyResources(Me.ToolStripButton1, "ToolStripButton1")
        Me.ToolStripButton1.Name = "ToolStripButton1"
        '
        'ToolStripButton4
        '
        Me.ToolStripButton4.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton4.Image = My.Resources.Resources.label
        resources.ApplyResources(Me.ToolStripButton4, "ToolStripButton4")
        Me.ToolStripButton4.Name = "ToolStripButton4"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        resources.ApplyResources(Me.ToolStripSeparator1, "ToolStripSeparator1")
        '
        'ToolStripDropDownButton1
        '
        Me.ToolStripDropDownButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripDropDownButton1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ListagemGeralPorCategoriasToolStripMenuItem, Me.ListagemGeralDePreçosToolStripMenuItem, Me.ListagemVendaDeArtigosToolStripMenuItem, Me.ListagemGeralDePreçosDeCompraToolStripMenuItem})
        Me.ToolStripDropDownButton1.Image = My.Resources.Resources.find
        resources.ApplyResources(Me.ToolStripDropDownButton1, "ToolStripDropDownButton1")
        Me.ToolStripDropDownButton1.Name = "ToolStripDropDownButton1"
        '
        'ListagemGeralPorCategoriasToolStripMenuItem
        '
        Me.ListagemGeralPorCategoriasToolStripMenuItem.Name = "ListagemGeralPorCategoriasToolStripMenuItem"
        resources.ApplyResources(Me.ListagemGeralPorCategoriasToolStripMenuItem, "ListagemGeralPorCategoriasToolStripMenuItem")
        '
        'ListagemGeralDePreçosToolStripMenuItem
        '
        Me.ListagemGeralDePreçosToolStripMenuItem.Name = "ListagemGeralDePreçosToolStripMenuItem"
        resources.ApplyResources(Me.ListagemGeralDePreçosToolStripMenuItem, "ListagemGeralDePreçosToolStripMenuItem")
        '
        'ListagemVendaDeArtigosToolStripMenuItem
        '
        Me.ListagemVendaDeArtigosToolStripMenuItem.Name = "ListagemVendaDeArtigosToolStripMenuItem"
        resources.ApplyResources(Me.ListagemVendaDeArtigosToolStripMenuItem, "ListagemVendaDeArtigosToolStripMenuItem")
        '
        'ListagemGeralDePreçosDeCompraToolStripMenuItem
        '
        Me.ListagemGeralDePreçosDeCompraToolStripMenuItem.Name = "ListagemGeralDePreçosDeCompraToolStripMenuItem"
        resources.ApplyResources(Me.ListagemGeralDePreçosDeCompraToolStripMenuItem, "ListagemGeralDePreçosDeCompraToolStripMenuItem")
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
        'CodigoToolStripMenuItem
        '
        Me.CodigoToolStripMenuItem.Name = "CodigoToolStripMenuItem"
        resources.ApplyResources(Me.CodigoToolStripMenuItem, "CodigoToolStripMenuItem")
        '
        'NomeToolStripMenuItem
        '
        Me.NomeToolStripMenuItem.Checked = True
        Me.NomeToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.NomeToolStripMenuItem.Name = "NomeToolStripMenuItem"
        resources.ApplyResources(Me.NomeToolStripMenuItem, "NomeToolStripMenuItem")
        '
        'NIFToolStripMenuItem
        '
        Me.NIFToolStripMenuItem.Name = "NIFToolStripMenuItem"
        resources.ApplyResources(Me.NIFToolStripMenuItem, "NIFToolStripMenuItem")
        '
        'Label15
        '
        resources.ApplyResources(Me.Label15, "Label15")
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Name = "Label15"
        '
        'ToolTip1
        '
        Me.ToolTip1.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
        Me.ToolTip1.ToolTipTitle = "Prioridade"
        '
        'PRODUTOSTableAdapter
        '
        Me.PRODUTOSTableAdapter.ClearBeforeFill = True
        '
        'CATEGORIASTableAdapter
        '
        Me.CATEGORIASTableAdapter.ClearBeforeFill = True
        '
        'CORESTableAdapter
        '
        Me.CORESTableAdapter.ClearBeforeFill = True
        '
        'ARMAZENSTableAdapter
        '
        Me.ARMAZENSTableAdapter.ClearBeforeFill = True
        '
        'UMEDIDATableAdapter
        '
        Me.UMEDIDATableAdapter.ClearBeforeFill = True
        '
        'TIPOS_IVATableAdapter
        '
        Me.TIPOS_IVATableAdapter.ClearBeforeFill = True
        '
        'FORNECEDORESTableAdapter
        '
        Me.FORNECEDORESTableAdapter.ClearBeforeFill = True
        '
        'PRODUTOS_FORNECEDORESTableAdapter
        '
        Me.PRODUTOS_FORNECEDORESTableAdapter.ClearBeforeFill = True
        '
        'PRODUTOS_CLIENTESTableAdapter
        '
        Me.PRODUTOS_CLIENTESTableAdapter.ClearBeforeFill = True
        '
        'CLIENTESTableAdapter
        '
        Me.CLIENTESTableAdapter.ClearBeforeFill = True
        '
        'TableAdapterManager
        '
        Me.TableAdapterManager.ABRVDOCSTableAdapter = Nothing
        Me.TableAdapterManager.AGRAVAMENTOS_LINHATableAdapter = Nothing
        Me.TableAdapterManager.ARMAZENSTableAdapter = Me.ARMAZENSTableAdapter
        Me.TableAdapterManager.BackupDataSetBeforeUpdate = False
        Me.TableAdapterManager.BANCOSTableAdapter = Nothing
        Me.TableAdapterManager.CATEGORIASTableAdapter = Me.CATEGORIASTableAdapter
        Me.TableAdapterManager.CAVALETESTableAdapter = Nothing
        Me.TableAdapterManager.CLIENTESTableAdapter = Me.CLIENTESTableAdapter
        Me.TableAdapterManager.COND_PAGAMENTOTableAdapter = Nothing
        Me.TableAdapterManager.CONFIGURACOESTableAdapter = Nothing
        Me.TableAdapterManager.CONTACTOSTableAdapter = Nothing
        Me.TableAdapterManager.CONTAS_SNCTableAdapter = Nothing
        Me.TableAdapterManager.CORESTableAdapter = Me.CORESTableAdapter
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
        Me.TableAdapterManager.PAISESTableAdapter = Nothing
        Me.TableAdapterManager.PERFIL_VD_DOCUMENTOTableAdapter = Nothing
        Me.TableAdapterManager.PRODUTOS_CLIENTESTableAdapter = Me.PRODUTOS_CLIENTESTableAdapter
        Me.TableAdapterManager.PRODUTOS_COMPOSTOSTableAdapter = Nothing
        Me.TableAdapterManager.PRODUTOS_FORNECEDORESTableAdapter = Me.PRODUTOS_FORNECEDORESTableAdapter
        Me.TableAdapterManager.PRODUTOSTableAdapter = Me.PRODUTOSTableAdapter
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
        Me.TableAdapterManager.TIPOS_IVATableAdapter = Me.TIPOS_IVATableAdapter
        Me.TableAdapterManager.TIPOS_PRODUTOS_INVENTARIOTableAdapter = Nothing
        Me.TableAdapterManager.TIPOS_PRODUTOSTableAdapter = Nothing
        Me.TableAdapterManager.TRANSFORM_CBTableAdapter = Nothing
        Me.TableAdapterManager.TRANSFORM_LNTableAdapter = Nothing
        Me.TableAdapterManager.UMEDIDATableAdapter = Me.UMEDIDATableAdapter
        Me.TableAdapterManager.UpdateOrder = Brirobex.BrirobexDatasetTableAdapters.TableAdapterManager.UpdateOrderOption.InsertUpdateDelete
        Me.TableAdapterManager.VIATURASTableAdapter = Nothing
        Me.TableAdapterManager.ZONASTableAdapter = Nothing
        '
        'CategoriaComboBox
        '
        Me.CategoriaComboBox.DataBindings.Add(New System.Windows.Forms.Binding("SelectedValue", Me.PRODUTOSBindingSource, "Categoria", True))
        Me.CategoriaComboBox.DataSource = Me.CATEGORIASBindingSource
        Me.CategoriaComboBox.DisplayMember = "Descricao"
        Me.CategoriaComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.CategoriaComboBox, "CategoriaComboBox")
        Me.CategoriaComboBox.FormattingEnabled = True
        Me.CategoriaComboBox.Name = "CategoriaComboBox"
        Me.CategoriaComboBox.ValueMember = "Descricao"
        '
        'ComboBox1
        '
        Me.ComboBox1.DataBindings.Add(New System.Windows.Forms.Binding("SelectedValue", Me.PRODUTOSBindingSource, "SubCategoria", True))
        Me.ComboBox1.DataSource = Me.CATEGORIASBindingSource
        Me.ComboBox1.DisplayMember = "Descricao"
        Me.ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.ComboBox1, "ComboBox1")
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.ValueMember = "Descricao"
        '
        'CAVALETESTableAdapter
        '
        Me.CAVALETESTableAdapter.ClearBeforeFill = True
        '
        'TpArtigoComboBox
        '
        Me.TpArtigoComboBox.DataBindings.Add(New System.Windows.Forms.Binding("SelectedValue", Me.PRODUTOSBindingSource, "TpArtigo", True))
        Me.TpArtigoComboBox.DataSource = Me.TIPOS_ARTIGOSBindingSource
        Me.TpArtigoComboBox.DisplayMember = "Descricao"
        Me.TpArtigoComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.TpArtigoComboBox, "TpArtigoComboBox")
        Me.TpArtigoComboBox.FormattingEnabled = True
        Me.TpArtigoComboBox.Name = "TpArtigoComboBox"
        Me.TpArtigoComboBox.ValueMember = "Descricao"
        '
        'TIPOS_ARTIGOSBindingSource
        '
        Me.TIPOS_ARTIGOSBindingSource.DataMember = "TIPOS_ARTIGOS"
        Me.TIPOS_ARTIGOSBindingSource.DataSource = Me.BrirobexDataSet
        '
        'TIPOS_ARTIGOSTableAdapter
        '
        Me.TIPOS_ARTIGOSTableAdapter.ClearBeforeFill = True
        '
        'CompostoCheckBox
        '
        Me.CompostoCheckBox.BackColor = System.Drawing.Color.Transparent
        Me.CompostoCheckBox.DataBindings.Add(New System.Windows.Forms.Binding("CheckState", Me.PRODUTOSBindingSource, "Composto", True))
        resources.ApplyResources(Me.CompostoCheckBox, "CompostoCheckBox")
        Me.CompostoCheckBox.Name = "CompostoCheckBox"
        Me.CompostoCheckBox.UseVisualStyleBackColor = False
        '
        'PRODUTOS_COMPOSTOSTableAdapter
        '
        Me.PRODUTOS_COMPOSTOSTableAdapter.ClearBeforeFill = True
        '
        'TIPOS_PRODUTOSTableAdapter
        '
        Me.TIPOS_PRODUTOSTableAdapter.ClearBeforeFill = True
        '
        'TIPOS_PRODUTOS_INVENTARIOTableAdapter
        '
        Me.TIPOS_PRODUTOS_INVENTARIOTableAdapter.ClearBeforeFill = True
        '
        'BtnImparidades
        '
        Me.BtnImparidades.Image = My.Resources.Resources.About
        resources.ApplyResources(Me.BtnImparidades, "BtnImparidades")
        Me.BtnImparidades.Name = "BtnImparidades"
        Me.BtnImparidades.UseVisualStyleBackColor = True
        '
        'Produtos
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.Resources.CleanIndustry
        Me.Controls.Add(CompostoLabel)
        Me.Controls.Add(Me.CompostoCheckBox)
        Me.Controls.Add(TpArtigoLabel)
        Me.Controls.Add(Me.TpArtigoComboBox)
        Me.Controls.Add(Me.ComboBox1)
        Me.Controls.Add(Label3)
        Me.Controls.Add(Me.CategoriaComboBox)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.PRODUTOSBindingNavigator)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(CategoriaLabel)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(DescricaoLabel)
        Me.Controls.Add(Me.DescricaoTextBox)
        Me.Controls.Add(Me.Cod_AutoTextBox)
        Me.Controls.Add(Me.CodigoTextBox)
        Me.Controls.Add(Me.Cod_AutoLabel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MainMenuStrip = Me.MenuStrip2
        Me.Name = "Produtos"
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.PerformLayout()
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.Panel2.PerformLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        CType(Me.PRODUTOSDataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PopupArtigos.ResumeLayout(False)
        CType(Me.PRODUTOSBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BrirobexDataSet, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.MenuStrip2.ResumeLayout(False)
        Me.MenuStrip2.PerformLayout()
        CType(Me.CLIENTESDataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CLIENTESBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FORNECEDORESDataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FORNECEDORESBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PnlFilter.ResumeLayout(False)
        Me.PnlFilter.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.PopupArvore.ResumeLayout(False)
        CType(Me.DGPrecos_CB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CATEGORIASBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CORESBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ARMAZENSBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UMEDIDABindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TIPOS_IVABindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        CType(Me.DgvPrecos, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CAVALETESBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        CType(Me.PRODUTOS_CLIENTESDataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PRODUTOS_CLIENTESBindingSource1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip2.ResumeLayout(False)
        Me.ToolStrip2.PerformLayout()
        Me.TabPage5.ResumeLayout(False)
        Me.TabPage5.PerformLayout()
        CType(Me.TIPOS_PRODUTOS_INVENTARIOBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TIPOS_PRODUTOSBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        CType(Me.PRODUTOS_COMPOSTOSDataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PRODUTOS_COMPOSTOSBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.PRODUTOS_FORNECEDORESBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PRODUTOSBindingNavigator, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PRODUTOSBindingNavigator.ResumeLayout(False)
        Me.PRODUTOSBindingNavigator.PerformLayout()
        CType(Me.TIPOS_ARTIGOSBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
