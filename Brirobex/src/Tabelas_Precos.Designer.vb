<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Tabelas_Precos
    Inherits DevComponents.DotNetBar.Office2007Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim IDLabel As System.Windows.Forms.Label
        Dim DescricaoLabel As System.Windows.Forms.Label
        Dim Data_CriacaoLabel As System.Windows.Forms.Label
        Dim ModificadoLabel As System.Windows.Forms.Label
        Dim IDLabel1 As System.Windows.Forms.Label
        Dim Id_CBLabel As System.Windows.Forms.Label
        Dim CodProdutoLabel As System.Windows.Forms.Label
        Dim PrecoLabel As System.Windows.Forms.Label
        Dim ModificadoLabel1 As System.Windows.Forms.Label
        Dim MdCalculoLabel As System.Windows.Forms.Label
        Dim CodFornecedorLabel As System.Windows.Forms.Label
        Dim PrecoLabel1 As System.Windows.Forms.Label
        Dim Data_InicialLabel As System.Windows.Forms.Label
        Dim CodProdutoLabel1 As System.Windows.Forms.Label
        Dim Ref_FornLabel As System.Windows.Forms.Label
        Dim StockLabel As System.Windows.Forms.Label
        Dim CodPrdAutoLabel As System.Windows.Forms.Label
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.TBPRECOS_CBBindingNavigator = New System.Windows.Forms.BindingNavigator(Me.components)
        Me.BindingNavigatorAddNewItem = New System.Windows.Forms.ToolStripButton()
        Me.TBPRECOS_CBBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.BrirobexDataset = New Brirobex.BrirobexDataset()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.TBPRECOS_CBBindingNavigatorSaveItem = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripDropDownButton1 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.GeralToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ComLogotipoToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.SemLogotipoToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CategoriaSubCategoriaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripButton3 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripDropDownButton2 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.AumentarNoPreçoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton4 = New System.Windows.Forms.ToolStripButton()
        Me.TBPRECOS_CBDataGridView = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewCheckBoxColumn1 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.ctxMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.DuplicarTabelaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ApagarTabelaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TBPRECOS_LNBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.TBPRECOS_LNDataGridView = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TreeView1 = New System.Windows.Forms.TreeView()
        Me.IDTextBox = New System.Windows.Forms.TextBox()
        Me.DescricaoTextBox = New System.Windows.Forms.TextBox()
        Me.Data_CriacaoDateTimePicker = New System.Windows.Forms.DateTimePicker()
        Me.ModificadoTextBox = New System.Windows.Forms.TextBox()
        Me.ActivaCheckBox = New System.Windows.Forms.CheckBox()
        Me.IDTextBox1 = New System.Windows.Forms.TextBox()
        Me.Id_CBTextBox = New System.Windows.Forms.TextBox()
        Me.CodProdutoTextBox = New System.Windows.Forms.TextBox()
        Me.PrecoTextBox = New System.Windows.Forms.TextBox()
        Me.ModificadoTextBox1 = New System.Windows.Forms.TextBox()
        Me.MdCalculoComboBox = New System.Windows.Forms.ComboBox()
        Me.MODO_CALCULOBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.TBPRECOS_CBTableAdapter = New Brirobex.BrirobexDatasetTableAdapters.TBPRECOS_CBTableAdapter()
        Me.TableAdapterManager = New Brirobex.BrirobexDatasetTableAdapters.TableAdapterManager()
        Me.MODO_CALCULOTableAdapter = New Brirobex.BrirobexDatasetTableAdapters.MODO_CALCULOTableAdapter()
        Me.TBPRECOS_LNTableAdapter = New Brirobex.BrirobexDatasetTableAdapters.TBPRECOS_LNTableAdapter()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.CodAutoTextBox = New System.Windows.Forms.TextBox()
        Me.PRODUTOS_FORNECEDORESBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.PRODUTOS_FORNECEDORESDataGridView = New System.Windows.Forms.DataGridView()
        Me.CodProdutoDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NomeFornecedorDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Ref_Forn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Stock = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PrecoValor = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FORNECEDORESDataGridView = New System.Windows.Forms.DataGridView()
        Me.CodFor = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NomeFor = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FORNECEDORESBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.ToolStrip2 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripDropDownButton3 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.NomeToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CódigoToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.NIFToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripTextBox1 = New System.Windows.Forms.ToolStripTextBox()
        Me.CodFornecedorTextBox = New System.Windows.Forms.TextBox()
        Me.PrecoTextBox1 = New System.Windows.Forms.TextBox()
        Me.Data_InicialDateTimePicker = New System.Windows.Forms.DateTimePicker()
        Me.CodProdutoTextBox1 = New System.Windows.Forms.TextBox()
        Me.NomeFornecedorTextBox = New System.Windows.Forms.TextBox()
        Me.Ref_FornTextBox = New System.Windows.Forms.TextBox()
        Me.StockTextBox = New System.Windows.Forms.TextBox()
        Me.CodPrdAutoTextBox = New System.Windows.Forms.TextBox()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButton8 = New System.Windows.Forms.ToolStripButton()
        Me.PRODUTOS_FORNECEDORESTableAdapter = New Brirobex.BrirobexDatasetTableAdapters.PRODUTOS_FORNECEDORESTableAdapter()
        Me.FORNECEDORESTableAdapter = New Brirobex.BrirobexDatasetTableAdapters.FORNECEDORESTableAdapter()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        IDLabel = New System.Windows.Forms.Label()
        DescricaoLabel = New System.Windows.Forms.Label()
        Data_CriacaoLabel = New System.Windows.Forms.Label()
        ModificadoLabel = New System.Windows.Forms.Label()
        IDLabel1 = New System.Windows.Forms.Label()
        Id_CBLabel = New System.Windows.Forms.Label()
        CodProdutoLabel = New System.Windows.Forms.Label()
        PrecoLabel = New System.Windows.Forms.Label()
        ModificadoLabel1 = New System.Windows.Forms.Label()
        MdCalculoLabel = New System.Windows.Forms.Label()
        CodFornecedorLabel = New System.Windows.Forms.Label()
        PrecoLabel1 = New System.Windows.Forms.Label()
        Data_InicialLabel = New System.Windows.Forms.Label()
        CodProdutoLabel1 = New System.Windows.Forms.Label()
        Ref_FornLabel = New System.Windows.Forms.Label()
        StockLabel = New System.Windows.Forms.Label()
        CodPrdAutoLabel = New System.Windows.Forms.Label()
        CType(Me.TBPRECOS_CBBindingNavigator, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TBPRECOS_CBBindingNavigator.SuspendLayout()
        CType(Me.TBPRECOS_CBBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BrirobexDataset, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TBPRECOS_CBDataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ctxMenu.SuspendLayout()
        CType(Me.TBPRECOS_LNBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TBPRECOS_LNDataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MODO_CALCULOBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.PRODUTOS_FORNECEDORESBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.PRODUTOS_FORNECEDORESDataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FORNECEDORESDataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FORNECEDORESBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip2.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'IDLabel
        '
        IDLabel.AutoSize = True
        IDLabel.Location = New System.Drawing.Point(67, 239)
        IDLabel.Name = "IDLabel"
        IDLabel.Size = New System.Drawing.Size(21, 13)
        IDLabel.TabIndex = 81
        IDLabel.Text = "ID:"
        '
        'DescricaoLabel
        '
        DescricaoLabel.AutoSize = True
        DescricaoLabel.BackColor = System.Drawing.Color.Transparent
        DescricaoLabel.Location = New System.Drawing.Point(48, 15)
        DescricaoLabel.Name = "DescricaoLabel"
        DescricaoLabel.Size = New System.Drawing.Size(58, 13)
        DescricaoLabel.TabIndex = 83
        DescricaoLabel.Text = "Descricao:"
        '
        'Data_CriacaoLabel
        '
        Data_CriacaoLabel.AutoSize = True
        Data_CriacaoLabel.BackColor = System.Drawing.Color.Transparent
        Data_CriacaoLabel.Location = New System.Drawing.Point(48, 42)
        Data_CriacaoLabel.Name = "Data_CriacaoLabel"
        Data_CriacaoLabel.Size = New System.Drawing.Size(72, 13)
        Data_CriacaoLabel.TabIndex = 85
        Data_CriacaoLabel.Text = "Data Criacao:"
        '
        'ModificadoLabel
        '
        ModificadoLabel.AutoSize = True
        ModificadoLabel.BackColor = System.Drawing.Color.Transparent
        ModificadoLabel.Location = New System.Drawing.Point(48, 67)
        ModificadoLabel.Name = "ModificadoLabel"
        ModificadoLabel.Size = New System.Drawing.Size(62, 13)
        ModificadoLabel.TabIndex = 87
        ModificadoLabel.Text = "Modificado:"
        '
        'IDLabel1
        '
        IDLabel1.AutoSize = True
        IDLabel1.Location = New System.Drawing.Point(68, 274)
        IDLabel1.Name = "IDLabel1"
        IDLabel1.Size = New System.Drawing.Size(21, 13)
        IDLabel1.TabIndex = 90
        IDLabel1.Text = "ID:"
        '
        'Id_CBLabel
        '
        Id_CBLabel.AutoSize = True
        Id_CBLabel.Location = New System.Drawing.Point(68, 300)
        Id_CBLabel.Name = "Id_CBLabel"
        Id_CBLabel.Size = New System.Drawing.Size(36, 13)
        Id_CBLabel.TabIndex = 92
        Id_CBLabel.Text = "Id CB:"
        '
        'CodProdutoLabel
        '
        CodProdutoLabel.AutoSize = True
        CodProdutoLabel.Location = New System.Drawing.Point(68, 326)
        CodProdutoLabel.Name = "CodProdutoLabel"
        CodProdutoLabel.Size = New System.Drawing.Size(69, 13)
        CodProdutoLabel.TabIndex = 94
        CodProdutoLabel.Text = "Cod Produto:"
        '
        'PrecoLabel
        '
        PrecoLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        PrecoLabel.AutoSize = True
        PrecoLabel.BackColor = System.Drawing.Color.Transparent
        PrecoLabel.Location = New System.Drawing.Point(431, 95)
        PrecoLabel.Name = "PrecoLabel"
        PrecoLabel.Size = New System.Drawing.Size(38, 13)
        PrecoLabel.TabIndex = 96
        PrecoLabel.Text = "Preco:"
        '
        'ModificadoLabel1
        '
        ModificadoLabel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        ModificadoLabel1.AutoSize = True
        ModificadoLabel1.BackColor = System.Drawing.Color.Transparent
        ModificadoLabel1.Location = New System.Drawing.Point(470, 538)
        ModificadoLabel1.Name = "ModificadoLabel1"
        ModificadoLabel1.Size = New System.Drawing.Size(62, 13)
        ModificadoLabel1.TabIndex = 102
        ModificadoLabel1.Text = "Modificado:"
        '
        'MdCalculoLabel
        '
        MdCalculoLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        MdCalculoLabel.AutoSize = True
        MdCalculoLabel.BackColor = System.Drawing.Color.Transparent
        MdCalculoLabel.Location = New System.Drawing.Point(431, 121)
        MdCalculoLabel.Name = "MdCalculoLabel"
        MdCalculoLabel.Size = New System.Drawing.Size(63, 13)
        MdCalculoLabel.TabIndex = 104
        MdCalculoLabel.Text = "Md Calculo:"
        '
        'CodFornecedorLabel
        '
        CodFornecedorLabel.AutoSize = True
        CodFornecedorLabel.Location = New System.Drawing.Point(16, 55)
        CodFornecedorLabel.Name = "CodFornecedorLabel"
        CodFornecedorLabel.Size = New System.Drawing.Size(64, 13)
        CodFornecedorLabel.TabIndex = 101
        CodFornecedorLabel.Text = "Fornecedor:"
        '
        'PrecoLabel1
        '
        PrecoLabel1.AutoSize = True
        PrecoLabel1.Location = New System.Drawing.Point(16, 81)
        PrecoLabel1.Name = "PrecoLabel1"
        PrecoLabel1.Size = New System.Drawing.Size(38, 13)
        PrecoLabel1.TabIndex = 103
        PrecoLabel1.Text = "Preco:"
        '
        'Data_InicialLabel
        '
        Data_InicialLabel.AutoSize = True
        Data_InicialLabel.Location = New System.Drawing.Point(16, 108)
        Data_InicialLabel.Name = "Data_InicialLabel"
        Data_InicialLabel.Size = New System.Drawing.Size(33, 13)
        Data_InicialLabel.TabIndex = 105
        Data_InicialLabel.Text = "Data:"
        '
        'CodProdutoLabel1
        '
        CodProdutoLabel1.AutoSize = True
        CodProdutoLabel1.Location = New System.Drawing.Point(16, 159)
        CodProdutoLabel1.Name = "CodProdutoLabel1"
        CodProdutoLabel1.Size = New System.Drawing.Size(69, 13)
        CodProdutoLabel1.TabIndex = 111
        CodProdutoLabel1.Text = "Cod Produto:"
        '
        'Ref_FornLabel
        '
        Ref_FornLabel.AutoSize = True
        Ref_FornLabel.Location = New System.Drawing.Point(16, 185)
        Ref_FornLabel.Name = "Ref_FornLabel"
        Ref_FornLabel.Size = New System.Drawing.Size(51, 13)
        Ref_FornLabel.TabIndex = 115
        Ref_FornLabel.Text = "Ref Forn:"
        '
        'StockLabel
        '
        StockLabel.AutoSize = True
        StockLabel.Location = New System.Drawing.Point(16, 211)
        StockLabel.Name = "StockLabel"
        StockLabel.Size = New System.Drawing.Size(38, 13)
        StockLabel.TabIndex = 117
        StockLabel.Text = "Stock:"
        '
        'CodPrdAutoLabel
        '
        CodPrdAutoLabel.AutoSize = True
        CodPrdAutoLabel.Location = New System.Drawing.Point(16, 133)
        CodPrdAutoLabel.Name = "CodPrdAutoLabel"
        CodPrdAutoLabel.Size = New System.Drawing.Size(65, 13)
        CodPrdAutoLabel.TabIndex = 119
        CodPrdAutoLabel.Text = "Documento:"
        CodPrdAutoLabel.Visible = False
        '
        'TBPRECOS_CBBindingNavigator
        '
        Me.TBPRECOS_CBBindingNavigator.AddNewItem = Me.BindingNavigatorAddNewItem
        Me.TBPRECOS_CBBindingNavigator.AllowMerge = False
        Me.TBPRECOS_CBBindingNavigator.BackgroundImage = My.Resources.Resources.CleanIndustry
        Me.TBPRECOS_CBBindingNavigator.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.TBPRECOS_CBBindingNavigator.BindingSource = Me.TBPRECOS_CBBindingSource
        Me.TBPRECOS_CBBindingNavigator.CountItem = Nothing
        Me.TBPRECOS_CBBindingNavigator.DeleteItem = Nothing
        Me.TBPRECOS_CBBindingNavigator.Dock = System.Windows.Forms.DockStyle.Left
        Me.TBPRECOS_CBBindingNavigator.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.TBPRECOS_CBBindingNavigator.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.TBPRECOS_CBBindingNavigator.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BindingNavigatorAddNewItem, Me.ToolStripButton1, Me.TBPRECOS_CBBindingNavigatorSaveItem, Me.ToolStripDropDownButton1, Me.ToolStripButton3, Me.ToolStripDropDownButton2, Me.ToolStripSeparator1, Me.ToolStripButton4})
        Me.TBPRECOS_CBBindingNavigator.Location = New System.Drawing.Point(0, 0)
        Me.TBPRECOS_CBBindingNavigator.MoveFirstItem = Nothing
        Me.TBPRECOS_CBBindingNavigator.MoveLastItem = Nothing
        Me.TBPRECOS_CBBindingNavigator.MoveNextItem = Nothing
        Me.TBPRECOS_CBBindingNavigator.MovePreviousItem = Nothing
        Me.TBPRECOS_CBBindingNavigator.Name = "TBPRECOS_CBBindingNavigator"
        Me.TBPRECOS_CBBindingNavigator.PositionItem = Nothing
        Me.TBPRECOS_CBBindingNavigator.Size = New System.Drawing.Size(46, 609)
        Me.TBPRECOS_CBBindingNavigator.TabIndex = 0
        Me.TBPRECOS_CBBindingNavigator.Text = "BindingNavigator1"
        '
        'BindingNavigatorAddNewItem
        '
        Me.BindingNavigatorAddNewItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BindingNavigatorAddNewItem.Image = My.Resources.Resources.add
        Me.BindingNavigatorAddNewItem.Name = "BindingNavigatorAddNewItem"
        Me.BindingNavigatorAddNewItem.RightToLeftAutoMirrorImage = True
        Me.BindingNavigatorAddNewItem.Size = New System.Drawing.Size(43, 36)
        Me.BindingNavigatorAddNewItem.Text = "Adicionar"
        '
        'TBPRECOS_CBBindingSource
        '
        Me.TBPRECOS_CBBindingSource.DataMember = "TBPRECOS_CB"
        Me.TBPRECOS_CBBindingSource.DataSource = Me.BrirobexDataset
        '
        'BrirobexDataset
        '
        Me.BrirobexDataset.DataSetName = "BrirobexDataset"
        Me.BrirobexDataset.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton1.Image = My.Resources.Resources.delete
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(43, 36)
        Me.ToolStripButton1.Text = "Apagar"
        '
        'TBPRECOS_CBBindingNavigatorSaveItem
        '
        Me.TBPRECOS_CBBindingNavigatorSaveItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TBPRECOS_CBBindingNavigatorSaveItem.Image = My.Resources.Resources.save
        Me.TBPRECOS_CBBindingNavigatorSaveItem.Name = "TBPRECOS_CBBindingNavigatorSaveItem"
        Me.TBPRECOS_CBBindingNavigatorSaveItem.Size = New System.Drawing.Size(43, 36)
        Me.TBPRECOS_CBBindingNavigatorSaveItem.Text = "Gravar"
        '
        'ToolStripDropDownButton1
        '
        Me.ToolStripDropDownButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripDropDownButton1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.GeralToolStripMenuItem, Me.CategoriaSubCategoriaToolStripMenuItem})
        Me.ToolStripDropDownButton1.Image = My.Resources.Resources.printer1
        Me.ToolStripDropDownButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripDropDownButton1.Name = "ToolStripDropDownButton1"
        Me.ToolStripDropDownButton1.Size = New System.Drawing.Size(43, 36)
        Me.ToolStripDropDownButton1.Text = "Imprimir"
        '
        'GeralToolStripMenuItem
        '
        Me.GeralToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ComLogotipoToolStripMenuItem1, Me.SemLogotipoToolStripMenuItem1})
        Me.GeralToolStripMenuItem.Name = "GeralToolStripMenuItem"
        Me.GeralToolStripMenuItem.Size = New System.Drawing.Size(212, 22)
        Me.GeralToolStripMenuItem.Text = "Geral"
        '
        'ComLogotipoToolStripMenuItem1
        '
        Me.ComLogotipoToolStripMenuItem1.Name = "ComLogotipoToolStripMenuItem1"
        Me.ComLogotipoToolStripMenuItem1.Size = New System.Drawing.Size(151, 22)
        Me.ComLogotipoToolStripMenuItem1.Text = "Com Logotipo"
        '
        'SemLogotipoToolStripMenuItem1
        '
        Me.SemLogotipoToolStripMenuItem1.Name = "SemLogotipoToolStripMenuItem1"
        Me.SemLogotipoToolStripMenuItem1.Size = New System.Drawing.Size(151, 22)
        Me.SemLogotipoToolStripMenuItem1.Text = "Sem Logotipo"
        '
        'CategoriaSubCategoriaToolStripMenuItem
        '
        Me.CategoriaSubCategoriaToolStripMenuItem.Name = "CategoriaSubCategoriaToolStripMenuItem"
        Me.CategoriaSubCategoriaToolStripMenuItem.Size = New System.Drawing.Size(212, 22)
        Me.CategoriaSubCategoriaToolStripMenuItem.Text = "Categoria / Sub-Categoria"
        '
        'ToolStripButton3
        '
        Me.ToolStripButton3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton3.Image = My.Resources.Resources.reload
        Me.ToolStripButton3.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton3.Name = "ToolStripButton3"
        Me.ToolStripButton3.Size = New System.Drawing.Size(43, 36)
        Me.ToolStripButton3.Text = "Actualizar"
        '
        'ToolStripDropDownButton2
        '
        Me.ToolStripDropDownButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripDropDownButton2.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AumentarNoPreçoToolStripMenuItem})
        Me.ToolStripDropDownButton2.Image = My.Resources.Resources.dollar
        Me.ToolStripDropDownButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripDropDownButton2.Name = "ToolStripDropDownButton2"
        Me.ToolStripDropDownButton2.Size = New System.Drawing.Size(43, 36)
        Me.ToolStripDropDownButton2.Text = "Alterar Tabela"
        '
        'AumentarNoPreçoToolStripMenuItem
        '
        Me.AumentarNoPreçoToolStripMenuItem.Name = "AumentarNoPreçoToolStripMenuItem"
        Me.AumentarNoPreçoToolStripMenuItem.Size = New System.Drawing.Size(202, 22)
        Me.AumentarNoPreçoToolStripMenuItem.Text = "Aumentar ... % no preço"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(43, 6)
        '
        'ToolStripButton4
        '
        Me.ToolStripButton4.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton4.Image = My.Resources.Resources.cancel
        Me.ToolStripButton4.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton4.Name = "ToolStripButton4"
        Me.ToolStripButton4.Size = New System.Drawing.Size(43, 36)
        Me.ToolStripButton4.Text = "Cancelar / Voltar"
        '
        'TBPRECOS_CBDataGridView
        '
        Me.TBPRECOS_CBDataGridView.AllowUserToAddRows = False
        Me.TBPRECOS_CBDataGridView.AllowUserToDeleteRows = False
        Me.TBPRECOS_CBDataGridView.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.Beige
        Me.TBPRECOS_CBDataGridView.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.TBPRECOS_CBDataGridView.AutoGenerateColumns = False
        Me.TBPRECOS_CBDataGridView.BackgroundColor = System.Drawing.SystemColors.Control
        Me.TBPRECOS_CBDataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.TBPRECOS_CBDataGridView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn2, Me.DataGridViewCheckBoxColumn1})
        Me.TBPRECOS_CBDataGridView.ContextMenuStrip = Me.ctxMenu
        Me.TBPRECOS_CBDataGridView.DataSource = Me.TBPRECOS_CBBindingSource
        Me.TBPRECOS_CBDataGridView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TBPRECOS_CBDataGridView.Location = New System.Drawing.Point(46, 0)
        Me.TBPRECOS_CBDataGridView.Name = "TBPRECOS_CBDataGridView"
        Me.TBPRECOS_CBDataGridView.ReadOnly = True
        Me.TBPRECOS_CBDataGridView.RowHeadersVisible = False
        Me.TBPRECOS_CBDataGridView.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.TBPRECOS_CBDataGridView.Size = New System.Drawing.Size(859, 583)
        Me.TBPRECOS_CBDataGridView.TabIndex = 1
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn2.DataPropertyName = "Descricao"
        Me.DataGridViewTextBoxColumn2.HeaderText = "Descrição"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        '
        'DataGridViewCheckBoxColumn1
        '
        Me.DataGridViewCheckBoxColumn1.DataPropertyName = "Activa"
        Me.DataGridViewCheckBoxColumn1.HeaderText = "Activa"
        Me.DataGridViewCheckBoxColumn1.Name = "DataGridViewCheckBoxColumn1"
        Me.DataGridViewCheckBoxColumn1.ReadOnly = True
        '
        'ctxMenu
        '
        Me.ctxMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DuplicarTabelaToolStripMenuItem, Me.ToolStripMenuItem1, Me.ApagarTabelaToolStripMenuItem})
        Me.ctxMenu.Name = "ContextMenuStrip1"
        Me.ctxMenu.Size = New System.Drawing.Size(155, 54)
        '
        'DuplicarTabelaToolStripMenuItem
        '
        Me.DuplicarTabelaToolStripMenuItem.Image = My.Resources.Resources.db_add
        Me.DuplicarTabelaToolStripMenuItem.Name = "DuplicarTabelaToolStripMenuItem"
        Me.DuplicarTabelaToolStripMenuItem.Size = New System.Drawing.Size(154, 22)
        Me.DuplicarTabelaToolStripMenuItem.Text = "Duplicar Tabela"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(151, 6)
        '
        'ApagarTabelaToolStripMenuItem
        '
        Me.ApagarTabelaToolStripMenuItem.Image = My.Resources.Resources.edit_remove
        Me.ApagarTabelaToolStripMenuItem.Name = "ApagarTabelaToolStripMenuItem"
        Me.ApagarTabelaToolStripMenuItem.Size = New System.Drawing.Size(154, 22)
        Me.ApagarTabelaToolStripMenuItem.Text = "Apagar Tabela"
        '
        'TBPRECOS_LNBindingSource
        '
        Me.TBPRECOS_LNBindingSource.DataMember = "FK_TBPRECOS_LN_TBPRECOS_CB"
        Me.TBPRECOS_LNBindingSource.DataSource = Me.TBPRECOS_CBBindingSource
        '
        'TBPRECOS_LNDataGridView
        '
        Me.TBPRECOS_LNDataGridView.AllowUserToAddRows = False
        Me.TBPRECOS_LNDataGridView.AllowUserToDeleteRows = False
        Me.TBPRECOS_LNDataGridView.AllowUserToResizeRows = False
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.Beige
        Me.TBPRECOS_LNDataGridView.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle2
        Me.TBPRECOS_LNDataGridView.AutoGenerateColumns = False
        Me.TBPRECOS_LNDataGridView.BackgroundColor = System.Drawing.SystemColors.Control
        Me.TBPRECOS_LNDataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.TBPRECOS_LNDataGridView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn4, Me.DataGridViewTextBoxColumn5})
        Me.TBPRECOS_LNDataGridView.DataSource = Me.TBPRECOS_LNBindingSource
        Me.TBPRECOS_LNDataGridView.Location = New System.Drawing.Point(261, 412)
        Me.TBPRECOS_LNDataGridView.Name = "TBPRECOS_LNDataGridView"
        Me.TBPRECOS_LNDataGridView.ReadOnly = True
        Me.TBPRECOS_LNDataGridView.RowHeadersVisible = False
        Me.TBPRECOS_LNDataGridView.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.TBPRECOS_LNDataGridView.Size = New System.Drawing.Size(84, 70)
        Me.TBPRECOS_LNDataGridView.TabIndex = 2
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn4.DataPropertyName = "CodProduto"
        Me.DataGridViewTextBoxColumn4.HeaderText = "CodProduto"
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.ReadOnly = True
        '
        'DataGridViewTextBoxColumn5
        '
        Me.DataGridViewTextBoxColumn5.DataPropertyName = "Preco"
        Me.DataGridViewTextBoxColumn5.HeaderText = "Preco"
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.ReadOnly = True
        '
        'TreeView1
        '
        Me.TreeView1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TreeView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TreeView1.Location = New System.Drawing.Point(0, 0)
        Me.TreeView1.Name = "TreeView1"
        Me.TreeView1.Size = New System.Drawing.Size(367, 456)
        Me.TreeView1.TabIndex = 81
        '
        'IDTextBox
        '
        Me.IDTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.TBPRECOS_CBBindingSource, "ID", True))
        Me.IDTextBox.Location = New System.Drawing.Point(94, 236)
        Me.IDTextBox.Name = "IDTextBox"
        Me.IDTextBox.ReadOnly = True
        Me.IDTextBox.Size = New System.Drawing.Size(60, 20)
        Me.IDTextBox.TabIndex = 82
        '
        'DescricaoTextBox
        '
        Me.DescricaoTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.TBPRECOS_CBBindingSource, "Descricao", True))
        Me.DescricaoTextBox.Location = New System.Drawing.Point(126, 12)
        Me.DescricaoTextBox.Name = "DescricaoTextBox"
        Me.DescricaoTextBox.Size = New System.Drawing.Size(482, 20)
        Me.DescricaoTextBox.TabIndex = 84
        '
        'Data_CriacaoDateTimePicker
        '
        Me.Data_CriacaoDateTimePicker.DataBindings.Add(New System.Windows.Forms.Binding("Value", Me.TBPRECOS_CBBindingSource, "Data_Criacao", True))
        Me.Data_CriacaoDateTimePicker.Enabled = False
        Me.Data_CriacaoDateTimePicker.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.Data_CriacaoDateTimePicker.Location = New System.Drawing.Point(126, 38)
        Me.Data_CriacaoDateTimePicker.Name = "Data_CriacaoDateTimePicker"
        Me.Data_CriacaoDateTimePicker.Size = New System.Drawing.Size(92, 20)
        Me.Data_CriacaoDateTimePicker.TabIndex = 86
        '
        'ModificadoTextBox
        '
        Me.ModificadoTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.TBPRECOS_CBBindingSource, "Modificado", True))
        Me.ModificadoTextBox.Location = New System.Drawing.Point(126, 64)
        Me.ModificadoTextBox.Name = "ModificadoTextBox"
        Me.ModificadoTextBox.ReadOnly = True
        Me.ModificadoTextBox.Size = New System.Drawing.Size(549, 20)
        Me.ModificadoTextBox.TabIndex = 88
        '
        'ActivaCheckBox
        '
        Me.ActivaCheckBox.BackColor = System.Drawing.Color.Transparent
        Me.ActivaCheckBox.DataBindings.Add(New System.Windows.Forms.Binding("CheckState", Me.TBPRECOS_CBBindingSource, "Activa", True))
        Me.ActivaCheckBox.Location = New System.Drawing.Point(235, 37)
        Me.ActivaCheckBox.Name = "ActivaCheckBox"
        Me.ActivaCheckBox.Size = New System.Drawing.Size(99, 24)
        Me.ActivaCheckBox.TabIndex = 90
        Me.ActivaCheckBox.Text = "Tabela Activa"
        Me.ActivaCheckBox.UseVisualStyleBackColor = False
        '
        'IDTextBox1
        '
        Me.IDTextBox1.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.TBPRECOS_LNBindingSource, "ID", True))
        Me.IDTextBox1.Location = New System.Drawing.Point(143, 271)
        Me.IDTextBox1.Name = "IDTextBox1"
        Me.IDTextBox1.ReadOnly = True
        Me.IDTextBox1.Size = New System.Drawing.Size(30, 20)
        Me.IDTextBox1.TabIndex = 91
        '
        'Id_CBTextBox
        '
        Me.Id_CBTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.TBPRECOS_LNBindingSource, "Id_CB", True))
        Me.Id_CBTextBox.Location = New System.Drawing.Point(143, 297)
        Me.Id_CBTextBox.Name = "Id_CBTextBox"
        Me.Id_CBTextBox.ReadOnly = True
        Me.Id_CBTextBox.Size = New System.Drawing.Size(30, 20)
        Me.Id_CBTextBox.TabIndex = 93
        '
        'CodProdutoTextBox
        '
        Me.CodProdutoTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.TBPRECOS_LNBindingSource, "CodProduto", True))
        Me.CodProdutoTextBox.Location = New System.Drawing.Point(143, 323)
        Me.CodProdutoTextBox.Name = "CodProdutoTextBox"
        Me.CodProdutoTextBox.ReadOnly = True
        Me.CodProdutoTextBox.Size = New System.Drawing.Size(30, 20)
        Me.CodProdutoTextBox.TabIndex = 95
        '
        'PrecoTextBox
        '
        Me.PrecoTextBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PrecoTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.TBPRECOS_LNBindingSource, "Preco", True))
        Me.PrecoTextBox.Location = New System.Drawing.Point(528, 92)
        Me.PrecoTextBox.Name = "PrecoTextBox"
        Me.PrecoTextBox.ReadOnly = True
        Me.PrecoTextBox.Size = New System.Drawing.Size(147, 20)
        Me.PrecoTextBox.TabIndex = 97
        Me.PrecoTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ModificadoTextBox1
        '
        Me.ModificadoTextBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ModificadoTextBox1.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.TBPRECOS_LNBindingSource, "Modificado", True))
        Me.ModificadoTextBox1.Location = New System.Drawing.Point(470, 554)
        Me.ModificadoTextBox1.Name = "ModificadoTextBox1"
        Me.ModificadoTextBox1.ReadOnly = True
        Me.ModificadoTextBox1.Size = New System.Drawing.Size(423, 20)
        Me.ModificadoTextBox1.TabIndex = 103
        '
        'MdCalculoComboBox
        '
        Me.MdCalculoComboBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MdCalculoComboBox.DataBindings.Add(New System.Windows.Forms.Binding("SelectedValue", Me.TBPRECOS_LNBindingSource, "MdCalculo", True))
        Me.MdCalculoComboBox.DataSource = Me.MODO_CALCULOBindingSource
        Me.MdCalculoComboBox.DisplayMember = "Descricao"
        Me.MdCalculoComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.MdCalculoComboBox.Enabled = False
        Me.MdCalculoComboBox.FormattingEnabled = True
        Me.MdCalculoComboBox.Location = New System.Drawing.Point(506, 118)
        Me.MdCalculoComboBox.Name = "MdCalculoComboBox"
        Me.MdCalculoComboBox.Size = New System.Drawing.Size(169, 21)
        Me.MdCalculoComboBox.TabIndex = 108
        Me.MdCalculoComboBox.ValueMember = "Cod_Modo"
        '
        'MODO_CALCULOBindingSource
        '
        Me.MODO_CALCULOBindingSource.DataMember = "MODO_CALCULO"
        Me.MODO_CALCULOBindingSource.DataSource = Me.BrirobexDataset
        '
        'TBPRECOS_CBTableAdapter
        '
        Me.TBPRECOS_CBTableAdapter.ClearBeforeFill = True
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
        Me.TableAdapterManager.CLIENTESTableAdapter = Nothing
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
        Me.TableAdapterManager.GRUPOS_CLIENTESTableAdapter = Nothing
        Me.TableAdapterManager.ISENCOES_IVATableAdapter = Nothing
        Me.TableAdapterManager.LETRAS_CBTableAdapter = Nothing
        Me.TableAdapterManager.LETRAS_LNTableAdapter = Nothing
        Me.TableAdapterManager.LINHA_MAQUINASTableAdapter = Nothing
        Me.TableAdapterManager.LOTES_TEMP_CBTableAdapter = Nothing
        Me.TableAdapterManager.LOTES_TEMP_LNTableAdapter = Nothing
        Me.TableAdapterManager.MAQUINASTableAdapter = Nothing
        Me.TableAdapterManager.MODO_CALCULOTableAdapter = Me.MODO_CALCULOTableAdapter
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
        Me.TableAdapterManager.TBPRECOS_LNTableAdapter = Me.TBPRECOS_LNTableAdapter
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
        'MODO_CALCULOTableAdapter
        '
        Me.MODO_CALCULOTableAdapter.ClearBeforeFill = True
        '
        'TBPRECOS_LNTableAdapter
        '
        Me.TBPRECOS_LNTableAdapter.ClearBeforeFill = True
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.Controls.Add(Me.TreeView1)
        Me.Panel1.Controls.Add(Me.CodAutoTextBox)
        Me.Panel1.Location = New System.Drawing.Point(51, 118)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(367, 456)
        Me.Panel1.TabIndex = 111
        '
        'CodAutoTextBox
        '
        Me.CodAutoTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PRODUTOS_FORNECEDORESBindingSource, "CodAuto", True))
        Me.CodAutoTextBox.Location = New System.Drawing.Point(278, 21)
        Me.CodAutoTextBox.Name = "CodAutoTextBox"
        Me.CodAutoTextBox.ReadOnly = True
        Me.CodAutoTextBox.Size = New System.Drawing.Size(37, 20)
        Me.CodAutoTextBox.TabIndex = 100
        '
        'PRODUTOS_FORNECEDORESBindingSource
        '
        Me.PRODUTOS_FORNECEDORESBindingSource.DataMember = "PRODUTOS_FORNECEDORES"
        Me.PRODUTOS_FORNECEDORESBindingSource.DataSource = Me.BrirobexDataset
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.BackColor = System.Drawing.SystemColors.Menu
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 13.82406!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 86.17594!))
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.TextBox1, 1, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(46, 583)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(859, 26)
        Me.TableLayoutPanel1.TabIndex = 112
        Me.TableLayoutPanel1.Visible = False
        '
        'Label1
        '
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label1.Image = My.Resources.Resources.find1
        Me.Label1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label1.Location = New System.Drawing.Point(3, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(112, 26)
        Me.Label1.TabIndex = 113
        Me.Label1.Text = "Pesquisa"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TextBox1
        '
        Me.TextBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox1.Location = New System.Drawing.Point(121, 3)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(735, 20)
        Me.TextBox1.TabIndex = 113
        '
        'Panel2
        '
        Me.Panel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel2.BackColor = System.Drawing.Color.Transparent
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.PRODUTOS_FORNECEDORESDataGridView)
        Me.Panel2.Controls.Add(Me.FORNECEDORESDataGridView)
        Me.Panel2.Controls.Add(Me.ToolStrip2)
        Me.Panel2.Controls.Add(CodFornecedorLabel)
        Me.Panel2.Controls.Add(Me.CodFornecedorTextBox)
        Me.Panel2.Controls.Add(PrecoLabel1)
        Me.Panel2.Controls.Add(Me.PrecoTextBox1)
        Me.Panel2.Controls.Add(Data_InicialLabel)
        Me.Panel2.Controls.Add(Me.Data_InicialDateTimePicker)
        Me.Panel2.Controls.Add(CodProdutoLabel1)
        Me.Panel2.Controls.Add(Me.CodProdutoTextBox1)
        Me.Panel2.Controls.Add(Me.NomeFornecedorTextBox)
        Me.Panel2.Controls.Add(Ref_FornLabel)
        Me.Panel2.Controls.Add(Me.Ref_FornTextBox)
        Me.Panel2.Controls.Add(StockLabel)
        Me.Panel2.Controls.Add(Me.StockTextBox)
        Me.Panel2.Controls.Add(CodPrdAutoLabel)
        Me.Panel2.Controls.Add(Me.CodPrdAutoTextBox)
        Me.Panel2.Controls.Add(Me.ToolStrip1)
        Me.Panel2.Location = New System.Drawing.Point(427, 203)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(469, 328)
        Me.Panel2.TabIndex = 115
        Me.Panel2.Visible = False
        '
        'PRODUTOS_FORNECEDORESDataGridView
        '
        Me.PRODUTOS_FORNECEDORESDataGridView.AllowUserToAddRows = False
        Me.PRODUTOS_FORNECEDORESDataGridView.AllowUserToDeleteRows = False
        Me.PRODUTOS_FORNECEDORESDataGridView.AllowUserToResizeRows = False
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.Beige
        Me.PRODUTOS_FORNECEDORESDataGridView.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle3
        Me.PRODUTOS_FORNECEDORESDataGridView.AutoGenerateColumns = False
        Me.PRODUTOS_FORNECEDORESDataGridView.BackgroundColor = System.Drawing.SystemColors.Control
        Me.PRODUTOS_FORNECEDORESDataGridView.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PRODUTOS_FORNECEDORESDataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.PRODUTOS_FORNECEDORESDataGridView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.CodProdutoDataGridViewTextBoxColumn, Me.NomeFornecedorDataGridViewTextBoxColumn, Me.Ref_Forn, Me.Stock, Me.PrecoValor})
        Me.PRODUTOS_FORNECEDORESDataGridView.DataSource = Me.PRODUTOS_FORNECEDORESBindingSource
        Me.PRODUTOS_FORNECEDORESDataGridView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PRODUTOS_FORNECEDORESDataGridView.Location = New System.Drawing.Point(0, 29)
        Me.PRODUTOS_FORNECEDORESDataGridView.MultiSelect = False
        Me.PRODUTOS_FORNECEDORESDataGridView.Name = "PRODUTOS_FORNECEDORESDataGridView"
        Me.PRODUTOS_FORNECEDORESDataGridView.ReadOnly = True
        Me.PRODUTOS_FORNECEDORESDataGridView.RowHeadersVisible = False
        Me.PRODUTOS_FORNECEDORESDataGridView.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.PRODUTOS_FORNECEDORESDataGridView.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.PRODUTOS_FORNECEDORESDataGridView.Size = New System.Drawing.Size(467, 272)
        Me.PRODUTOS_FORNECEDORESDataGridView.TabIndex = 98
        '
        'CodProdutoDataGridViewTextBoxColumn
        '
        Me.CodProdutoDataGridViewTextBoxColumn.DataPropertyName = "CodProduto"
        Me.CodProdutoDataGridViewTextBoxColumn.HeaderText = "CodProduto"
        Me.CodProdutoDataGridViewTextBoxColumn.Name = "CodProdutoDataGridViewTextBoxColumn"
        Me.CodProdutoDataGridViewTextBoxColumn.ReadOnly = True
        '
        'NomeFornecedorDataGridViewTextBoxColumn
        '
        Me.NomeFornecedorDataGridViewTextBoxColumn.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.NomeFornecedorDataGridViewTextBoxColumn.DataPropertyName = "NomeFornecedor"
        Me.NomeFornecedorDataGridViewTextBoxColumn.HeaderText = "NomeFornecedor"
        Me.NomeFornecedorDataGridViewTextBoxColumn.Name = "NomeFornecedorDataGridViewTextBoxColumn"
        Me.NomeFornecedorDataGridViewTextBoxColumn.ReadOnly = True
        '
        'Ref_Forn
        '
        Me.Ref_Forn.DataPropertyName = "Ref_Forn"
        Me.Ref_Forn.HeaderText = "Ref_Forn"
        Me.Ref_Forn.Name = "Ref_Forn"
        Me.Ref_Forn.ReadOnly = True
        '
        'Stock
        '
        Me.Stock.DataPropertyName = "Stock"
        Me.Stock.HeaderText = "Stock"
        Me.Stock.Name = "Stock"
        Me.Stock.ReadOnly = True
        Me.Stock.Width = 75
        '
        'PrecoValor
        '
        Me.PrecoValor.DataPropertyName = "PrecoValor"
        Me.PrecoValor.HeaderText = "PrecoValor"
        Me.PrecoValor.Name = "PrecoValor"
        Me.PrecoValor.ReadOnly = True
        Me.PrecoValor.Width = 75
        '
        'FORNECEDORESDataGridView
        '
        Me.FORNECEDORESDataGridView.AllowUserToAddRows = False
        Me.FORNECEDORESDataGridView.AllowUserToDeleteRows = False
        Me.FORNECEDORESDataGridView.AllowUserToResizeRows = False
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.Beige
        Me.FORNECEDORESDataGridView.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle4
        Me.FORNECEDORESDataGridView.AutoGenerateColumns = False
        Me.FORNECEDORESDataGridView.BackgroundColor = System.Drawing.SystemColors.Control
        Me.FORNECEDORESDataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.FORNECEDORESDataGridView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.CodFor, Me.NomeFor})
        Me.FORNECEDORESDataGridView.DataSource = Me.FORNECEDORESBindingSource
        Me.FORNECEDORESDataGridView.Location = New System.Drawing.Point(0, 78)
        Me.FORNECEDORESDataGridView.MultiSelect = False
        Me.FORNECEDORESDataGridView.Name = "FORNECEDORESDataGridView"
        Me.FORNECEDORESDataGridView.ReadOnly = True
        Me.FORNECEDORESDataGridView.RowHeadersVisible = False
        Me.FORNECEDORESDataGridView.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.FORNECEDORESDataGridView.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.FORNECEDORESDataGridView.Size = New System.Drawing.Size(467, 217)
        Me.FORNECEDORESDataGridView.TabIndex = 122
        Me.FORNECEDORESDataGridView.Visible = False
        '
        'CodFor
        '
        Me.CodFor.DataPropertyName = "Codigo_Manual"
        Me.CodFor.HeaderText = "Código"
        Me.CodFor.Name = "CodFor"
        Me.CodFor.ReadOnly = True
        '
        'NomeFor
        '
        Me.NomeFor.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.NomeFor.DataPropertyName = "Nome"
        Me.NomeFor.HeaderText = "Nome"
        Me.NomeFor.Name = "NomeFor"
        Me.NomeFor.ReadOnly = True
        '
        'FORNECEDORESBindingSource
        '
        Me.FORNECEDORESBindingSource.DataMember = "FORNECEDORES"
        Me.FORNECEDORESBindingSource.DataSource = Me.BrirobexDataset
        '
        'ToolStrip2
        '
        Me.ToolStrip2.AllowMerge = False
        Me.ToolStrip2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ToolStrip2.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripDropDownButton3, Me.ToolStripTextBox1})
        Me.ToolStrip2.Location = New System.Drawing.Point(0, 301)
        Me.ToolStrip2.Name = "ToolStrip2"
        Me.ToolStrip2.Size = New System.Drawing.Size(467, 25)
        Me.ToolStrip2.TabIndex = 124
        Me.ToolStrip2.Text = "ToolStrip2"
        '
        'ToolStripDropDownButton3
        '
        Me.ToolStripDropDownButton3.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NomeToolStripMenuItem1, Me.CódigoToolStripMenuItem1, Me.NIFToolStripMenuItem1})
        Me.ToolStripDropDownButton3.Image = My.Resources.Resources.find1
        Me.ToolStripDropDownButton3.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripDropDownButton3.Name = "ToolStripDropDownButton3"
        Me.ToolStripDropDownButton3.Size = New System.Drawing.Size(82, 22)
        Me.ToolStripDropDownButton3.Text = "Pesquisa"
        '
        'NomeToolStripMenuItem1
        '
        Me.NomeToolStripMenuItem1.Checked = True
        Me.NomeToolStripMenuItem1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.NomeToolStripMenuItem1.Name = "NomeToolStripMenuItem1"
        Me.NomeToolStripMenuItem1.Size = New System.Drawing.Size(180, 22)
        Me.NomeToolStripMenuItem1.Text = "Nome"
        '
        'CódigoToolStripMenuItem1
        '
        Me.CódigoToolStripMenuItem1.Name = "CódigoToolStripMenuItem1"
        Me.CódigoToolStripMenuItem1.Size = New System.Drawing.Size(180, 22)
        Me.CódigoToolStripMenuItem1.Text = "Código"
        '
        'NIFToolStripMenuItem1
        '
        Me.NIFToolStripMenuItem1.Name = "NIFToolStripMenuItem1"
        Me.NIFToolStripMenuItem1.Size = New System.Drawing.Size(180, 22)
        Me.NIFToolStripMenuItem1.Text = "NIF"
        '
        'ToolStripTextBox1
        '
        Me.ToolStripTextBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ToolStripTextBox1.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.ToolStripTextBox1.Name = "ToolStripTextBox1"
        Me.ToolStripTextBox1.Size = New System.Drawing.Size(300, 25)
        '
        'CodFornecedorTextBox
        '
        Me.CodFornecedorTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PRODUTOS_FORNECEDORESBindingSource, "CodFornecedor", True))
        Me.CodFornecedorTextBox.Location = New System.Drawing.Point(91, 52)
        Me.CodFornecedorTextBox.Name = "CodFornecedorTextBox"
        Me.CodFornecedorTextBox.ReadOnly = True
        Me.CodFornecedorTextBox.Size = New System.Drawing.Size(56, 20)
        Me.CodFornecedorTextBox.TabIndex = 102
        '
        'PrecoTextBox1
        '
        Me.PrecoTextBox1.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PRODUTOS_FORNECEDORESBindingSource, "PrecoValor", True))
        Me.PrecoTextBox1.Location = New System.Drawing.Point(91, 78)
        Me.PrecoTextBox1.Name = "PrecoTextBox1"
        Me.PrecoTextBox1.ReadOnly = True
        Me.PrecoTextBox1.Size = New System.Drawing.Size(200, 20)
        Me.PrecoTextBox1.TabIndex = 104
        '
        'Data_InicialDateTimePicker
        '
        Me.Data_InicialDateTimePicker.DataBindings.Add(New System.Windows.Forms.Binding("Value", Me.PRODUTOS_FORNECEDORESBindingSource, "PrecoData", True))
        Me.Data_InicialDateTimePicker.Enabled = False
        Me.Data_InicialDateTimePicker.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.Data_InicialDateTimePicker.Location = New System.Drawing.Point(91, 104)
        Me.Data_InicialDateTimePicker.Name = "Data_InicialDateTimePicker"
        Me.Data_InicialDateTimePicker.Size = New System.Drawing.Size(84, 20)
        Me.Data_InicialDateTimePicker.TabIndex = 106
        '
        'CodProdutoTextBox1
        '
        Me.CodProdutoTextBox1.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PRODUTOS_FORNECEDORESBindingSource, "CodProduto", True))
        Me.CodProdutoTextBox1.Location = New System.Drawing.Point(91, 156)
        Me.CodProdutoTextBox1.Name = "CodProdutoTextBox1"
        Me.CodProdutoTextBox1.ReadOnly = True
        Me.CodProdutoTextBox1.Size = New System.Drawing.Size(200, 20)
        Me.CodProdutoTextBox1.TabIndex = 112
        '
        'NomeFornecedorTextBox
        '
        Me.NomeFornecedorTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PRODUTOS_FORNECEDORESBindingSource, "NomeFornecedor", True))
        Me.NomeFornecedorTextBox.Location = New System.Drawing.Point(153, 52)
        Me.NomeFornecedorTextBox.Name = "NomeFornecedorTextBox"
        Me.NomeFornecedorTextBox.ReadOnly = True
        Me.NomeFornecedorTextBox.Size = New System.Drawing.Size(274, 20)
        Me.NomeFornecedorTextBox.TabIndex = 114
        '
        'Ref_FornTextBox
        '
        Me.Ref_FornTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PRODUTOS_FORNECEDORESBindingSource, "Ref_Forn", True))
        Me.Ref_FornTextBox.Location = New System.Drawing.Point(91, 182)
        Me.Ref_FornTextBox.Name = "Ref_FornTextBox"
        Me.Ref_FornTextBox.ReadOnly = True
        Me.Ref_FornTextBox.Size = New System.Drawing.Size(200, 20)
        Me.Ref_FornTextBox.TabIndex = 116
        '
        'StockTextBox
        '
        Me.StockTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PRODUTOS_FORNECEDORESBindingSource, "Stock", True))
        Me.StockTextBox.Location = New System.Drawing.Point(91, 208)
        Me.StockTextBox.Name = "StockTextBox"
        Me.StockTextBox.ReadOnly = True
        Me.StockTextBox.Size = New System.Drawing.Size(200, 20)
        Me.StockTextBox.TabIndex = 118
        '
        'CodPrdAutoTextBox
        '
        Me.CodPrdAutoTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PRODUTOS_FORNECEDORESBindingSource, "PrecoDoc", True))
        Me.CodPrdAutoTextBox.Location = New System.Drawing.Point(91, 130)
        Me.CodPrdAutoTextBox.Name = "CodPrdAutoTextBox"
        Me.CodPrdAutoTextBox.ReadOnly = True
        Me.CodPrdAutoTextBox.Size = New System.Drawing.Size(200, 20)
        Me.CodPrdAutoTextBox.TabIndex = 120
        Me.CodPrdAutoTextBox.Visible = False
        '
        'ToolStrip1
        '
        Me.ToolStrip1.AllowMerge = False
        Me.ToolStrip1.BackgroundImage = My.Resources.Resources.CleanIndustry
        Me.ToolStrip1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(22, 22)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton8})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.ToolStrip1.Size = New System.Drawing.Size(467, 29)
        Me.ToolStrip1.TabIndex = 99
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripButton8
        '
        Me.ToolStripButton8.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton8.Image = My.Resources.Resources.cancel
        Me.ToolStripButton8.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton8.Name = "ToolStripButton8"
        Me.ToolStripButton8.Size = New System.Drawing.Size(26, 26)
        Me.ToolStripButton8.Text = "Cancelar Alterações"
        '
        'PRODUTOS_FORNECEDORESTableAdapter
        '
        Me.PRODUTOS_FORNECEDORESTableAdapter.ClearBeforeFill = True
        '
        'FORNECEDORESTableAdapter
        '
        Me.FORNECEDORESTableAdapter.ClearBeforeFill = True
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox1.BackColor = System.Drawing.Color.White
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Location = New System.Drawing.Point(692, 12)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(204, 179)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1.TabIndex = 116
        Me.PictureBox1.TabStop = False
        '
        'TextBox2
        '
        Me.TextBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox2.Location = New System.Drawing.Point(51, 92)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.ReadOnly = True
        Me.TextBox2.Size = New System.Drawing.Size(367, 20)
        Me.TextBox2.TabIndex = 117
        '
        'Tabelas_Precos
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.Resources.CleanIndustry
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(905, 609)
        Me.Controls.Add(Me.TBPRECOS_CBDataGridView)
        Me.Controls.Add(Me.TextBox2)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(IDLabel1)
        Me.Controls.Add(Me.MdCalculoComboBox)
        Me.Controls.Add(Me.IDTextBox1)
        Me.Controls.Add(Id_CBLabel)
        Me.Controls.Add(Me.Id_CBTextBox)
        Me.Controls.Add(CodProdutoLabel)
        Me.Controls.Add(Me.CodProdutoTextBox)
        Me.Controls.Add(Me.PrecoTextBox)
        Me.Controls.Add(PrecoLabel)
        Me.Controls.Add(MdCalculoLabel)
        Me.Controls.Add(ModificadoLabel1)
        Me.Controls.Add(Me.ModificadoTextBox1)
        Me.Controls.Add(IDLabel)
        Me.Controls.Add(Me.IDTextBox)
        Me.Controls.Add(DescricaoLabel)
        Me.Controls.Add(Me.DescricaoTextBox)
        Me.Controls.Add(Data_CriacaoLabel)
        Me.Controls.Add(Me.Data_CriacaoDateTimePicker)
        Me.Controls.Add(ModificadoLabel)
        Me.Controls.Add(Me.ModificadoTextBox)
        Me.Controls.Add(Me.TBPRECOS_LNDataGridView)
        Me.Controls.Add(Me.ActivaCheckBox)
        Me.Controls.Add(Me.TBPRECOS_CBBindingNavigator)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "Tabelas_Precos"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Tabelas de Preços"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.TBPRECOS_CBBindingNavigator, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TBPRECOS_CBBindingNavigator.ResumeLayout(False)
        Me.TBPRECOS_CBBindingNavigator.PerformLayout()
        CType(Me.TBPRECOS_CBBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BrirobexDataset, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TBPRECOS_CBDataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ctxMenu.ResumeLayout(False)
        CType(Me.TBPRECOS_LNBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TBPRECOS_LNDataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MODO_CALCULOBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.PRODUTOS_FORNECEDORESBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.PRODUTOS_FORNECEDORESDataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FORNECEDORESDataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FORNECEDORESBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip2.ResumeLayout(False)
        Me.ToolStrip2.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents BrirobexDataset As Brirobex.BrirobexDataset
    Friend WithEvents TBPRECOS_CBBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents TBPRECOS_CBTableAdapter As Brirobex.BrirobexDatasetTableAdapters.TBPRECOS_CBTableAdapter
    Friend WithEvents TableAdapterManager As Brirobex.BrirobexDatasetTableAdapters.TableAdapterManager
    Friend WithEvents TBPRECOS_CBBindingNavigator As System.Windows.Forms.BindingNavigator
    Friend WithEvents BindingNavigatorAddNewItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents TBPRECOS_CBBindingNavigatorSaveItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents TBPRECOS_CBDataGridView As System.Windows.Forms.DataGridView
    Friend WithEvents TBPRECOS_LNTableAdapter As Brirobex.BrirobexDatasetTableAdapters.TBPRECOS_LNTableAdapter
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewCheckBoxColumn1 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents TBPRECOS_LNBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents TBPRECOS_LNDataGridView As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridViewTextBoxColumn4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TreeView1 As System.Windows.Forms.TreeView
    Friend WithEvents IDTextBox As System.Windows.Forms.TextBox
    Friend WithEvents DescricaoTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Data_CriacaoDateTimePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents ModificadoTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ActivaCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents IDTextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Id_CBTextBox As System.Windows.Forms.TextBox
    Friend WithEvents CodProdutoTextBox As System.Windows.Forms.TextBox
    Friend WithEvents PrecoTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ModificadoTextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ctxMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents DuplicarTabelaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ApagarTabelaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripButton3 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton4 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripDropDownButton1 As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents MODO_CALCULOTableAdapter As Brirobex.BrirobexDatasetTableAdapters.MODO_CALCULOTableAdapter
    Friend WithEvents MODO_CALCULOBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents MdCalculoComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents ToolStripDropDownButton2 As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents AumentarNoPreçoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GeralToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ComLogotipoToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SemLogotipoToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CategoriaSubCategoriaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents PRODUTOS_FORNECEDORESDataGridView As System.Windows.Forms.DataGridView
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripButton8 As System.Windows.Forms.ToolStripButton
    Friend WithEvents PRODUTOS_FORNECEDORESBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents PRODUTOS_FORNECEDORESTableAdapter As Brirobex.BrirobexDatasetTableAdapters.PRODUTOS_FORNECEDORESTableAdapter
    Friend WithEvents CodAutoTextBox As System.Windows.Forms.TextBox
    Friend WithEvents CodFornecedorTextBox As System.Windows.Forms.TextBox
    Friend WithEvents PrecoTextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Data_InicialDateTimePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents CodProdutoTextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents NomeFornecedorTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Ref_FornTextBox As System.Windows.Forms.TextBox
    Friend WithEvents StockTextBox As System.Windows.Forms.TextBox
    Friend WithEvents CodPrdAutoTextBox As System.Windows.Forms.TextBox
    Friend WithEvents FORNECEDORESDataGridView As System.Windows.Forms.DataGridView
    Friend WithEvents FORNECEDORESBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents FORNECEDORESTableAdapter As Brirobex.BrirobexDatasetTableAdapters.FORNECEDORESTableAdapter
    Friend WithEvents CodFor As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NomeFor As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PrecoC As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents ToolStrip2 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripDropDownButton3 As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents NomeToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CódigoToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NIFToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripTextBox1 As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents CodProdutoDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NomeFornecedorDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Ref_Forn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Stock As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PrecoValor As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
