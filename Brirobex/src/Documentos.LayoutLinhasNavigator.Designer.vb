Partial Class Documentos
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart3()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Documentos))
        resources.ApplyResources(Me.GroupBox3, "GroupBox3")
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.TabStop = False
        '
        'LblPreviousPrices
        '
        resources.ApplyResources(Me.LblPreviousPrices, "LblPreviousPrices")
        Me.LblPreviousPrices.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LblPreviousPrices.Name = "LblPreviousPrices"
        '
        'Preco_UnitTextBox
        '
        Me.Preco_UnitTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DOCUMENTO_LNBindingSource, "Preco_Unit", True))
        resources.ApplyResources(Me.Preco_UnitTextBox, "Preco_UnitTextBox")
        Me.Preco_UnitTextBox.Name = "Preco_UnitTextBox"
        Me.Preco_UnitTextBox.ReadOnly = True
        '
        'ChMdCalcCheckBox
        '
        Me.ChMdCalcCheckBox.DataBindings.Add(New System.Windows.Forms.Binding("CheckState", Me.DOCUMENTO_LNBindingSource, "ChMdCalc", True))
        resources.ApplyResources(Me.ChMdCalcCheckBox, "ChMdCalcCheckBox")
        Me.ChMdCalcCheckBox.Name = "ChMdCalcCheckBox"
        Me.ChMdCalcCheckBox.UseVisualStyleBackColor = True
        '
        'Preco_M2TextBox
        '
        Me.Preco_M2TextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DOCUMENTO_LNBindingSource, "Preco_M2", True))
        resources.ApplyResources(Me.Preco_M2TextBox, "Preco_M2TextBox")
        Me.Preco_M2TextBox.Name = "Preco_M2TextBox"
        Me.Preco_M2TextBox.ReadOnly = True
        '
        'ValorCXTPTextBox
        '
        Me.ValorCXTPTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DOCUMENTO_LNBindingSource, "ValorCXTP", True))
        resources.ApplyResources(Me.ValorCXTPTextBox, "ValorCXTPTextBox")
        Me.ValorCXTPTextBox.Name = "ValorCXTPTextBox"
        '
        'ValorCXDPTextBox
        '
        Me.ValorCXDPTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DOCUMENTO_LNBindingSource, "ValorCXDP", True))
        resources.ApplyResources(Me.ValorCXDPTextBox, "ValorCXDPTextBox")
        Me.ValorCXDPTextBox.Name = "ValorCXDPTextBox"
        '
        'MdCalcComboBox
        '
        Me.MdCalcComboBox.DataBindings.Add(New System.Windows.Forms.Binding("SelectedValue", Me.DOCUMENTO_LNBindingSource, "MdCalc", True))
        Me.MdCalcComboBox.DataSource = Me.MODO_CALCULOBindingSource
        Me.MdCalcComboBox.DisplayMember = "Descricao"
        Me.MdCalcComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.MdCalcComboBox, "MdCalcComboBox")
        Me.MdCalcComboBox.FormattingEnabled = True
        Me.MdCalcComboBox.Name = "MdCalcComboBox"
        Me.MdCalcComboBox.ValueMember = "Cod_Modo"
        '
        'MODO_CALCULOBindingSource
        '
        Me.MODO_CALCULOBindingSource.DataMember = "MODO_CALCULO"
        Me.MODO_CALCULOBindingSource.DataSource = Me.BrirobexDataSet
        '
        'PrecoBaseTextBox
        '
        Me.PrecoBaseTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DOCUMENTO_LNBindingSource, "PrecoBase", True))
        resources.ApplyResources(Me.PrecoBaseTextBox, "PrecoBaseTextBox")
        Me.PrecoBaseTextBox.Name = "PrecoBaseTextBox"
        '
        'Valor_IvaTextBox
        '
        Me.Valor_IvaTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DOCUMENTO_LNBindingSource, "Valor_Iva", True))
        resources.ApplyResources(Me.Valor_IvaTextBox, "Valor_IvaTextBox")
        Me.Valor_IvaTextBox.Name = "Valor_IvaTextBox"
        Me.Valor_IvaTextBox.ReadOnly = True
        '
        'Desconto_2TextBox
        '
        Me.Desconto_2TextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DOCUMENTO_LNBindingSource, "Desconto_2", True))
        resources.ApplyResources(Me.Desconto_2TextBox, "Desconto_2TextBox")
        Me.Desconto_2TextBox.Name = "Desconto_2TextBox"
        Me.Desconto_2TextBox.ReadOnly = True
        '
        'Taxa_IvaTextBox
        '
        Me.Taxa_IvaTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DOCUMENTO_LNBindingSource, "Taxa_Iva", True))
        resources.ApplyResources(Me.Taxa_IvaTextBox, "Taxa_IvaTextBox")
        Me.Taxa_IvaTextBox.Name = "Taxa_IvaTextBox"
        Me.Taxa_IvaTextBox.ReadOnly = True
        '
        'PrecoManualCheckBox
        '
        Me.PrecoManualCheckBox.DataBindings.Add(New System.Windows.Forms.Binding("CheckState", Me.DOCUMENTO_LNBindingSource, "PrecoManual", True))
        resources.ApplyResources(Me.PrecoManualCheckBox, "PrecoManualCheckBox")
        Me.PrecoManualCheckBox.Name = "PrecoManualCheckBox"
        Me.PrecoManualCheckBox.UseVisualStyleBackColor = True
        '
        'Preco_TotalTextBox
        '
        Me.Preco_TotalTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DOCUMENTO_LNBindingSource, "Preco_Total", True))
        resources.ApplyResources(Me.Preco_TotalTextBox, "Preco_TotalTextBox")
        Me.Preco_TotalTextBox.Name = "Preco_TotalTextBox"
        Me.Preco_TotalTextBox.ReadOnly = True
        '
        'Desconto_3TextBox
        '
        Me.Desconto_3TextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DOCUMENTO_LNBindingSource, "Desconto_3", True))
        resources.ApplyResources(Me.Desconto_3TextBox, "Desconto_3TextBox")
        Me.Desconto_3TextBox.Name = "Desconto_3TextBox"
        Me.Desconto_3TextBox.ReadOnly = True
        '
        'Desconto_1TextBox
        '
        Me.Desconto_1TextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DOCUMENTO_LNBindingSource, "Desconto_1", True))
        resources.ApplyResources(Me.Desconto_1TextBox, "Desconto_1TextBox")
        Me.Desconto_1TextBox.Name = "Desconto_1TextBox"
        Me.Desconto_1TextBox.ReadOnly = True
        '
        'Valor3TextBox
        '
        Me.Valor3TextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DOCUMENTO_LNBindingSource, "Valor3", True))
        resources.ApplyResources(Me.Valor3TextBox, "Valor3TextBox")
        Me.Valor3TextBox.Name = "Valor3TextBox"
        '
        'Valor2TextBox
        '
        Me.Valor2TextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DOCUMENTO_LNBindingSource, "Valor2", True))
        resources.ApplyResources(Me.Valor2TextBox, "Valor2TextBox")
        Me.Valor2TextBox.Name = "Valor2TextBox"
        '
        'Valor1TextBox
        '
        Me.Valor1TextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DOCUMENTO_LNBindingSource, "Valor1", True))
        resources.ApplyResources(Me.Valor1TextBox, "Valor1TextBox")
        Me.Valor1TextBox.Name = "Valor1TextBox"
        '
        'AdvTree1
        '
        Me.AdvTree1.AccessibleRole = System.Windows.Forms.AccessibleRole.Outline
        Me.AdvTree1.AllowDrop = True
        Me.AdvTree1.AlternateRowColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.AdvTree1, "AdvTree1")
        Me.AdvTree1.BackColor = System.Drawing.SystemColors.Window
        '
        '
        '
        Me.AdvTree1.BackgroundStyle.Class = "TreeBorderKey"
        Me.AdvTree1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.AdvTree1.Columns.Add(Me.ColumnHeader1)
        Me.AdvTree1.Columns.Add(Me.ColumnHeader4)
        Me.AdvTree1.Columns.Add(Me.ColumnHeader2)
        Me.AdvTree1.Columns.Add(Me.ColumnHeader3)
        Me.AdvTree1.Columns.Add(Me.ColumnHeader8)
        Me.AdvTree1.Columns.Add(Me.ColumnHeader9)
        Me.AdvTree1.Columns.Add(Me.ColumnHeader10)
        Me.AdvTree1.Columns.Add(Me.ColumnHeader11)
        Me.AdvTree1.Columns.Add(Me.ColumnHeader12)
        Me.AdvTree1.Columns.Add(Me.ColumnHeader13)
        Me.AdvTree1.Columns.Add(Me.ColumnHeaderRef_Forn)
        Me.AdvTree1.ContextMenuStrip = Me.MenuWork
        Me.AdvTree1.HotTracking = True
        Me.AdvTree1.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.AdvTree1.Name = "AdvTree1"
        Me.AdvTree1.NodesConnector = NodeConnector1
        Me.AdvTree1.NodeStyle = ElementStyle1
        Me.AdvTree1.PathSeparator = ";"
        Me.AdvTree1.Styles.Add(Me.ElementStyle1)
        Me.AdvTree1.Styles.Add(Me.ElementStyle2)
        Me.AdvTree1.Styles.Add(Me.ElementStyle3)
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Name = "ColumnHeader1"
        resources.ApplyResources(Me.ColumnHeader1, "ColumnHeader1")
        Me.ColumnHeader1.Width.Absolute = 80
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Name = "ColumnHeader4"
        resources.ApplyResources(Me.ColumnHeader4, "ColumnHeader4")
        Me.ColumnHeader4.Width.Absolute = 20
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Name = "ColumnHeader2"
        Me.ColumnHeader2.StretchToFill = True
        resources.ApplyResources(Me.ColumnHeader2, "ColumnHeader2")
        Me.ColumnHeader2.Width.Absolute = 300
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Name = "ColumnHeader3"
        resources.ApplyResources(Me.ColumnHeader3, "ColumnHeader3")
        Me.ColumnHeader3.Width.Absolute = 80
        '
        'ColumnHeader8
        '
        Me.ColumnHeader8.Name = "ColumnHeader8"
        resources.ApplyResources(Me.ColumnHeader8, "ColumnHeader8")
        Me.ColumnHeader8.Width.Absolute = 90
        '
        'ColumnHeader9
        '
        Me.ColumnHeader9.Name = "ColumnHeader9"
        resources.ApplyResources(Me.ColumnHeader9, "ColumnHeader9")
        Me.ColumnHeader9.Width.Absolute = 90
        '
        'ColumnHeader10
        '
        Me.ColumnHeader10.Name = "ColumnHeader10"
        resources.ApplyResources(Me.ColumnHeader10, "ColumnHeader10")
        Me.ColumnHeader10.Width.Absolute = 80
        '
        'ColumnHeader11
        '
        Me.ColumnHeader11.Name = "ColumnHeader11"
        resources.ApplyResources(Me.ColumnHeader11, "ColumnHeader11")
        Me.ColumnHeader11.Width.Absolute = 100
        '
        'ColumnHeader12
        '
        Me.ColumnHeader12.Name = "ColumnHeader12"
        resources.ApplyResources(Me.ColumnHeader12, "ColumnHeader12")
        Me.ColumnHeader12.Width.Absolute = 10
        '
        'ColumnHeader13
        '
        Me.ColumnHeader13.Name = "ColumnHeader13"
        resources.ApplyResources(Me.ColumnHeader13, "ColumnHeader13")
        Me.ColumnHeader13.Width.Absolute = 10
        '
        'ColumnHeaderRef_Forn
        '
        Me.ColumnHeaderRef_Forn.Name = "ColumnHeaderRef_Forn"
        resources.ApplyResources(Me.ColumnHeaderRef_Forn, "ColumnHeaderRef_Forn")
        Me.ColumnHeaderRef_Forn.Width.Absolute = 150
        '
        'MenuWork
        '
        Me.MenuWork.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ImprimirEtiquetasToolStripMenuItem, Me.ToolStripMenuItem10, Me.RemoverLinhaToolStripMenuItem, Me.ToolStripMenuItem14, Me.DuplicarLinhaToolStripMenuItem, Me.SubDividirLinhaToolStripMenuItem, Me.DesmultiplicarLinhaToolStripMenuItem, Me.ToolStripMenuItem13, Me.InserirImagemDaLinhaToolStripMenuItem, Me.RemoverImagemDaLinhaToolStripMenuItem, Me.VisualizarImagemDaLinhaToolStripMenuItem, Me.StockRastrearLinhaToolStripMenuItem})
        Me.MenuWork.Name = "MenuWork"
        resources.ApplyResources(Me.MenuWork, "MenuWork")
        '
        'ImprimirEtiquetasToolStripMenuItem
        '
        Me.ImprimirEtiquetasToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EtiquetaAToolStripMenuItem, Me.EtiquetaPequenaBToolStripMenuItem, Me.EtiquetaBToolStripMenuItem, Me.EtiquetaGrandeNãoCertificadaToolStripMenuItem, Me.EtiquetaPorLinhaToolStripMenuItem, Me.EtiquetaPorArtigoToolStripMenuItem, Me.EtiquetaParaStockToolStripMenuItem})
        Me.ImprimirEtiquetasToolStripMenuItem.Name = "ImprimirEtiquetasToolStripMenuItem"
        resources.ApplyResources(Me.ImprimirEtiquetasToolStripMenuItem, "ImprimirEtiquetasToolStripMenuItem")
        '
        'EtiquetaAToolStripMenuItem
        '
        Me.EtiquetaAToolStripMenuItem.Name = "EtiquetaAToolStripMenuItem"
        resources.ApplyResources(Me.EtiquetaAToolStripMenuItem, "EtiquetaAToolStripMenuItem")
        '
        'EtiquetaPequenaBToolStripMenuItem
        '
        Me.EtiquetaPequenaBToolStripMenuItem.Name = "EtiquetaPequenaBToolStripMenuItem"
        resources.ApplyResources(Me.EtiquetaPequenaBToolStripMenuItem, "EtiquetaPequenaBToolStripMenuItem")
        '
        'EtiquetaBToolStripMenuItem
        '
        Me.EtiquetaBToolStripMenuItem.Name = "EtiquetaBToolStripMenuItem"
        resources.ApplyResources(Me.EtiquetaBToolStripMenuItem, "EtiquetaBToolStripMenuItem")
        '
        'EtiquetaGrandeNãoCertificadaToolStripMenuItem
        '
        Me.EtiquetaGrandeNãoCertificadaToolStripMenuItem.Name = "EtiquetaGrandeNãoCertificadaToolStripMenuItem"
        resources.ApplyResources(Me.EtiquetaGrandeNãoCertificadaToolStripMenuItem, "EtiquetaGrandeNãoCertificadaToolStripMenuItem")
        '
        'EtiquetaPorLinhaToolStripMenuItem
        '
        Me.EtiquetaPorLinhaToolStripMenuItem.Name = "EtiquetaPorLinhaToolStripMenuItem"
        resources.ApplyResources(Me.EtiquetaPorLinhaToolStripMenuItem, "EtiquetaPorLinhaToolStripMenuItem")
        '
        'EtiquetaPorArtigoToolStripMenuItem
        '
        Me.EtiquetaPorArtigoToolStripMenuItem.Name = "EtiquetaPorArtigoToolStripMenuItem"
        resources.ApplyResources(Me.EtiquetaPorArtigoToolStripMenuItem, "EtiquetaPorArtigoToolStripMenuItem")
        '
        'EtiquetaParaStockToolStripMenuItem
        '
        Me.EtiquetaParaStockToolStripMenuItem.Name = "EtiquetaParaStockToolStripMenuItem"
        resources.ApplyResources(Me.EtiquetaParaStockToolStripMenuItem, "EtiquetaParaStockToolStripMenuItem")
        '
        'ToolStripMenuItem10
        '
        Me.ToolStripMenuItem10.Name = "ToolStripMenuItem10"
        resources.ApplyResources(Me.ToolStripMenuItem10, "ToolStripMenuItem10")
        '
        'RemoverLinhaToolStripMenuItem
        '
        Me.RemoverLinhaToolStripMenuItem.Image = My.Resources.Resources.delete
        Me.RemoverLinhaToolStripMenuItem.Name = "RemoverLinhaToolStripMenuItem"
        resources.ApplyResources(Me.RemoverLinhaToolStripMenuItem, "RemoverLinhaToolStripMenuItem")
        '
        'ToolStripMenuItem14
        '
        Me.ToolStripMenuItem14.Name = "ToolStripMenuItem14"
        resources.ApplyResources(Me.ToolStripMenuItem14, "ToolStripMenuItem14")
        '
        'DuplicarLinhaToolStripMenuItem
        '
        Me.DuplicarLinhaToolStripMenuItem.Name = "DuplicarLinhaToolStripMenuItem"
        resources.ApplyResources(Me.DuplicarLinhaToolStripMenuItem, "DuplicarLinhaToolStripMenuItem")
        '
        'SubDividirLinhaToolStripMenuItem
        '
        Me.SubDividirLinhaToolStripMenuItem.Name = "SubDividirLinhaToolStripMenuItem"
        resources.ApplyResources(Me.SubDividirLinhaToolStripMenuItem, "SubDividirLinhaToolStripMenuItem")
        '
        'DesmultiplicarLinhaToolStripMenuItem
        '
        Me.DesmultiplicarLinhaToolStripMenuItem.Name = "DesmultiplicarLinhaToolStripMenuItem"
        resources.ApplyResources(Me.DesmultiplicarLinhaToolStripMenuItem, "DesmultiplicarLinhaToolStripMenuItem")
        '
        'ToolStripMenuItem13
        '
        Me.ToolStripMenuItem13.Name = "ToolStripMenuItem13"
        resources.ApplyResources(Me.ToolStripMenuItem13, "ToolStripMenuItem13")
        '
        'InserirImagemDaLinhaToolStripMenuItem
        '
        Me.InserirImagemDaLinhaToolStripMenuItem.Name = "InserirImagemDaLinhaToolStripMenuItem"
        resources.ApplyResources(Me.InserirImagemDaLinhaToolStripMenuItem, "InserirImagemDaLinhaToolStripMenuItem")
        '
        'RemoverImagemDaLinhaToolStripMenuItem
        '
        Me.RemoverImagemDaLinhaToolStripMenuItem.Name = "RemoverImagemDaLinhaToolStripMenuItem"
        resources.ApplyResources(Me.RemoverImagemDaLinhaToolStripMenuItem, "RemoverImagemDaLinhaToolStripMenuItem")
        '
        'VisualizarImagemDaLinhaToolStripMenuItem
        '
        Me.VisualizarImagemDaLinhaToolStripMenuItem.Name = "VisualizarImagemDaLinhaToolStripMenuItem"
        resources.ApplyResources(Me.VisualizarImagemDaLinhaToolStripMenuItem, "VisualizarImagemDaLinhaToolStripMenuItem")
        '
        'StockRastrearLinhaToolStripMenuItem
        '
        Me.StockRastrearLinhaToolStripMenuItem.Name = "StockRastrearLinhaToolStripMenuItem"
        resources.ApplyResources(Me.StockRastrearLinhaToolStripMenuItem, "StockRastrearLinhaToolStripMenuItem")
        '
        'NodeConnector1
        '
        Me.NodeConnector1.LineColor = System.Drawing.SystemColors.ControlText
        '
        'ElementStyle1
        '
        Me.ElementStyle1.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ElementStyle1.Name = "ElementStyle1"
        Me.ElementStyle1.TextColor = System.Drawing.SystemColors.ControlText
        '
        'ElementStyle2
        '
        Me.ElementStyle2.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ElementStyle2.Name = "ElementStyle2"
        '
        'ElementStyle3
        '
        Me.ElementStyle3.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.ElementStyle3.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(138, Byte), Integer), CType(CType(168, Byte), Integer), CType(CType(228, Byte), Integer))
        Me.ElementStyle3.BackColorGradientAngle = 90
        Me.ElementStyle3.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.ElementStyle3.BorderBottomWidth = 1
        Me.ElementStyle3.BorderColor = System.Drawing.Color.DarkGray
        Me.ElementStyle3.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.ElementStyle3.BorderLeftWidth = 1
        Me.ElementStyle3.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.ElementStyle3.BorderRightWidth = 1
        Me.ElementStyle3.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.ElementStyle3.BorderTopWidth = 1
        Me.ElementStyle3.CornerDiameter = 4
        Me.ElementStyle3.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ElementStyle3.Description = "Blue"
        Me.ElementStyle3.Name = "ElementStyle3"
        Me.ElementStyle3.PaddingBottom = 1
        Me.ElementStyle3.PaddingLeft = 1
        Me.ElementStyle3.PaddingRight = 1
        Me.ElementStyle3.PaddingTop = 1
        Me.ElementStyle3.TextColor = System.Drawing.Color.Black
        '
        'DOCUMENTO_LNDataGridView
        '
        Me.DOCUMENTO_LNDataGridView.AllowUserToAddRows = False
        Me.DOCUMENTO_LNDataGridView.AllowUserToDeleteRows = False
        Me.DOCUMENTO_LNDataGridView.AutoGenerateColumns = False
        Me.DOCUMENTO_LNDataGridView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.CodLinha, Me.DataGridViewTextBoxColumn10, Me.DataGridViewTextBoxColumn11, Me.DataGridViewTextBoxColumn13, Me.DataGridViewTextBoxColumn14, Me.DataGridViewTextBoxColumn15, Me.DataGridViewTextBoxColumn16, Me.DataGridViewTextBoxColumn17, Me.DataGridViewTextBoxColumn18, Me.DataGridViewTextBoxColumn19, Me.DataGridViewTextBoxColumn20, Me.DataGridViewTextBoxColumn21, Me.DataGridViewTextBoxColumn22, Me.DataGridViewTextBoxColumn23, Me.DataGridViewTextBoxColumn24, Me.DataGridViewTextBoxColumn26, Me.DataGridViewTextBoxColumn27, Me.DataGridViewTextBoxColumn28, Me.DataGridViewTextBoxColumn29, Me.DataGridViewTextBoxColumn30, Me.DataGridViewTextBoxColumn31, Me.DataGridViewTextBoxColumn32, Me.DataGridViewTextBoxColumn33, Me.DataGridViewTextBoxColumn34, Me.DataGridViewTextBoxColumn35, Me.DataGridViewTextBoxColumn36, Me.DataGridViewTextBoxColumn37, Me.DataGridViewTextBoxColumn39, Me.DataGridViewTextBoxColumn40, Me.DataGridViewTextBoxColumn41, Me.DataGridViewTextBoxColumn42, Me.DataGridViewTextBoxColumn43, Me.DataGridViewTextBoxColumn44})
        Me.DOCUMENTO_LNDataGridView.DataSource = Me.DOCUMENTO_LNBindingSource
        resources.ApplyResources(Me.DOCUMENTO_LNDataGridView, "DOCUMENTO_LNDataGridView")
        Me.DOCUMENTO_LNDataGridView.Name = "DOCUMENTO_LNDataGridView"
        Me.DOCUMENTO_LNDataGridView.ReadOnly = True
        '
        'CodLinha
        '
        Me.CodLinha.DataPropertyName = "Codigo_Auto"
        resources.ApplyResources(Me.CodLinha, "CodLinha")
        Me.CodLinha.Name = "CodLinha"
        Me.CodLinha.ReadOnly = True
        '
        'DataGridViewTextBoxColumn10
        '
        Me.DataGridViewTextBoxColumn10.DataPropertyName = "Codigo"
        resources.ApplyResources(Me.DataGridViewTextBoxColumn10, "DataGridViewTextBoxColumn10")
        Me.DataGridViewTextBoxColumn10.Name = "DataGridViewTextBoxColumn10"
        Me.DataGridViewTextBoxColumn10.ReadOnly = True
        '
        'DataGridViewTextBoxColumn11
        '
        Me.DataGridViewTextBoxColumn11.DataPropertyName = "Cod_Prod"
        resources.ApplyResources(Me.DataGridViewTextBoxColumn11, "DataGridViewTextBoxColumn11")
        Me.DataGridViewTextBoxColumn11.Name = "DataGridViewTextBoxColumn11"
        Me.DataGridViewTextBoxColumn11.ReadOnly = True
        '
        'DataGridViewTextBoxColumn13
        '
        Me.DataGridViewTextBoxColumn13.DataPropertyName = "Quantidade"
        resources.ApplyResources(Me.DataGridViewTextBoxColumn13, "DataGridViewTextBoxColumn13")
        Me.DataGridViewTextBoxColumn13.Name = "DataGridViewTextBoxColumn13"
        Me.DataGridViewTextBoxColumn13.ReadOnly = True
        '
        'DataGridViewTextBoxColumn14
        '
        Me.DataGridViewTextBoxColumn14.DataPropertyName = "Largura"
        resources.ApplyResources(Me.DataGridViewTextBoxColumn14, "DataGridViewTextBoxColumn14")
        Me.DataGridViewTextBoxColumn14.Name = "DataGridViewTextBoxColumn14"
        Me.DataGridViewTextBoxColumn14.ReadOnly = True
        '
        'DataGridViewTextBoxColumn15
        '
        Me.DataGridViewTextBoxColumn15.DataPropertyName = "Altura"
        resources.ApplyResources(Me.DataGridViewTextBoxColumn15, "DataGridViewTextBoxColumn15")
        Me.DataGridViewTextBoxColumn15.Name = "DataGridViewTextBoxColumn15"
        Me.DataGridViewTextBoxColumn15.ReadOnly = True
        '
        'DataGridViewTextBoxColumn16
        '
        Me.DataGridViewTextBoxColumn16.DataPropertyName = "CBarras"
        resources.ApplyResources(Me.DataGridViewTextBoxColumn16, "DataGridViewTextBoxColumn16")
        Me.DataGridViewTextBoxColumn16.Name = "DataGridViewTextBoxColumn16"
        Me.DataGridViewTextBoxColumn16.ReadOnly = True
        '
        'DataGridViewTextBoxColumn17
        '
        Me.DataGridViewTextBoxColumn17.DataPropertyName = "Area"
        resources.ApplyResources(Me.DataGridViewTextBoxColumn17, "DataGridViewTextBoxColumn17")
        Me.DataGridViewTextBoxColumn17.Name = "DataGridViewTextBoxColumn17"
        Me.DataGridViewTextBoxColumn17.ReadOnly = True
        '
        'DataGridViewTextBoxColumn18
        '
        Me.DataGridViewTextBoxColumn18.DataPropertyName = "Peso_Unit"
        resources.ApplyResources(Me.DataGridViewTextBoxColumn18, "DataGridViewTextBoxColumn18")
        Me.DataGridViewTextBoxColumn18.Name = "DataGridViewTextBoxColumn18"
        Me.DataGridViewTextBoxColumn18.ReadOnly = True
        '
        'DataGridViewTextBoxColumn19
        '
        Me.DataGridViewTextBoxColumn19.DataPropertyName = "Peso_TL"
        resources.ApplyResources(Me.DataGridViewTextBoxColumn19, "DataGridViewTextBoxColumn19")
        Me.DataGridViewTextBoxColumn19.Name = "DataGridViewTextBoxColumn19"
        Me.DataGridViewTextBoxColumn19.ReadOnly = True
        '
        'DataGridViewTextBoxColumn20
        '
        Me.DataGridViewTextBoxColumn20.DataPropertyName = "CodWork"
        resources.ApplyResources(Me.DataGridViewTextBoxColumn20, "DataGridViewTextBoxColumn20")
        Me.DataGridViewTextBoxColumn20.Name = "DataGridViewTextBoxColumn20"
        Me.DataGridViewTextBoxColumn20.ReadOnly = True
        '
        'DataGridViewTextBoxColumn21
        '
        Me.DataGridViewTextBoxColumn21.DataPropertyName = "Notas"
        resources.ApplyResources(Me.DataGridViewTextBoxColumn21, "DataGridViewTextBoxColumn21")
        Me.DataGridViewTextBoxColumn21.Name = "DataGridViewTextBoxColumn21"
        Me.DataGridViewTextBoxColumn21.ReadOnly = True
        '
        'DataGridViewTextBoxColumn22
        '
        Me.DataGridViewTextBoxColumn22.DataPropertyName = "TpProd"
        resources.ApplyResources(Me.DataGridViewTextBoxColumn22, "DataGridViewTextBoxColumn22")
        Me.DataGridViewTextBoxColumn22.Name = "DataGridViewTextBoxColumn22"
        Me.DataGridViewTextBoxColumn22.ReadOnly = True
        '
        'DataGridViewTextBoxColumn23
        '
        Me.DataGridViewTextBoxColumn23.DataPropertyName = "CaixaDp"
        resources.ApplyResources(Me.DataGridViewTextBoxColumn23, "DataGridViewTextBoxColumn23")
        Me.DataGridViewTextBoxColumn23.Name = "DataGridViewTextBoxColumn23"
        Me.DataGridViewTextBoxColumn23.ReadOnly = True
        '
        'DataGridViewTextBoxColumn24
        '
        Me.DataGridViewTextBoxColumn24.DataPropertyName = "Cod_Prod_Dp"
        resources.ApplyResources(Me.DataGridViewTextBoxColumn24, "DataGridViewTextBoxColumn24")
        Me.DataGridViewTextBoxColumn24.Name = "DataGridViewTextBoxColumn24"
        Me.DataGridViewTextBoxColumn24.ReadOnly = True
        '
        'DataGridViewTextBoxColumn26
        '
        Me.DataGridViewTextBoxColumn26.DataPropertyName = "CaixaTrp"
        resources.ApplyResources(Me.DataGridViewTextBoxColumn26, "DataGridViewTextBoxColumn26")
        Me.DataGridViewTextBoxColumn26.Name = "DataGridViewTextBoxColumn26"
        Me.DataGridViewTextBoxColumn26.ReadOnly = True
        '
        'DataGridViewTextBoxColumn27
        '
        Me.DataGridViewTextBoxColumn27.DataPropertyName = "Cod_Prod_Trp"
        resources.ApplyResources(Me.DataGridViewTextBoxColumn27, "DataGridViewTextBoxColumn27")
        Me.DataGridViewTextBoxColumn27.Name = "DataGridViewTextBoxColumn27"
        Me.DataGridViewTextBoxColumn27.ReadOnly = True
        '
        'DataGridViewTextBoxColumn28
        '
        Me.DataGridViewTextBoxColumn28.DataPropertyName = "Descricao"
        resources.ApplyResources(Me.DataGridViewTextBoxColumn28, "DataGridViewTextBoxColumn28")
        Me.DataGridViewTextBoxColumn28.Name = "DataGridViewTextBoxColumn28"
        Me.DataGridViewTextBoxColumn28.ReadOnly = True
        '
        'DataGridViewTextBoxColumn29
        '
        Me.DataGridViewTextBoxColumn29.DataPropertyName = "ArestaMM"
        resources.ApplyResources(Me.DataGridViewTextBoxColumn29, "DataGridViewTextBoxColumn29")
        Me.DataGridViewTextBoxColumn29.Name = "DataGridViewTextBoxColumn29"
        Me.DataGridViewTextBoxColumn29.ReadOnly = True
        '
        'DataGridViewTextBoxColumn30
        '
        Me.DataGridViewTextBoxColumn30.DataPropertyName = "Area_Unit"
        resources.ApplyResources(Me.DataGridViewTextBoxColumn30, "DataGridViewTextBoxColumn30")
        Me.DataGridViewTextBoxColumn30.Name = "DataGridViewTextBoxColumn30"
        Me.DataGridViewTextBoxColumn30.ReadOnly = True
        '
        'DataGridViewTextBoxColumn31
        '
        Me.DataGridViewTextBoxColumn31.DataPropertyName = "Preco_M2"
        resources.ApplyResources(Me.DataGridViewTextBoxColumn31, "DataGridViewTextBoxColumn31")
        Me.DataGridViewTextBoxColumn31.Name = "DataGridViewTextBoxColumn31"
        Me.DataGridViewTextBoxColumn31.ReadOnly = True
        '
        'DataGridViewTextBoxColumn32
        '
        Me.DataGridViewTextBoxColumn32.DataPropertyName = "Preco_Unit"
        resources.ApplyResources(Me.DataGridViewTextBoxColumn32, "DataGridViewTextBoxColumn32")
        Me.DataGridViewTextBoxColumn32.Name = "DataGridViewTextBoxColumn32"
        Me.DataGridViewTextBoxColumn32.ReadOnly = True
        '
        'DataGridViewTextBoxColumn33
        '
        Me.DataGridViewTextBoxColumn33.DataPropertyName = "Descontos"
        resources.ApplyResources(Me.DataGridViewTextBoxColumn33, "DataGridViewTextBoxColumn33")
        Me.DataGridViewTextBoxColumn33.Name = "DataGridViewTextBoxColumn33"
        Me.DataGridViewTextBoxColumn33.ReadOnly = True
        '
        'DataGridViewTextBoxColumn34
        '
        Me.DataGridViewTextBoxColumn34.DataPropertyName = "Preco_Total"
        resources.ApplyResources(Me.DataGridViewTextBoxColumn34, "DataGridViewTextBoxColumn34")
        Me.DataGridViewTextBoxColumn34.Name = "DataGridViewTextBoxColumn34"
        Me.DataGridViewTextBoxColumn34.ReadOnly = True
        '
        'DataGridViewTextBoxColumn35
        '
        Me.DataGridViewTextBoxColumn35.DataPropertyName = "Desconto_1"
        resources.ApplyResources(Me.DataGridViewTextBoxColumn35, "DataGridViewTextBoxColumn35")
        Me.DataGridViewTextBoxColumn35.Name = "DataGridViewTextBoxColumn35"
        Me.DataGridViewTextBoxColumn35.ReadOnly = True
        '
        'DataGridViewTextBoxColumn36
        '
        Me.DataGridViewTextBoxColumn36.DataPropertyName = "Desconto_2"
        resources.ApplyResources(Me.DataGridViewTextBoxColumn36, "DataGridViewTextBoxColumn36")
        Me.DataGridViewTextBoxColumn36.Name = "DataGridViewTextBoxColumn36"
        Me.DataGridViewTextBoxColumn36.ReadOnly = True
        '
        'DataGridViewTextBoxColumn37
        '
        Me.DataGridViewTextBoxColumn37.DataPropertyName = "Desconto_3"
        resources.ApplyResources(Me.DataGridViewTextBoxColumn37, "DataGridViewTextBoxColumn37")
        Me.DataGridViewTextBoxColumn37.Name = "DataGridViewTextBoxColumn37"
        Me.DataGridViewTextBoxColumn37.ReadOnly = True
        '
        'DataGridViewTextBoxColumn39
        '
        Me.DataGridViewTextBoxColumn39.DataPropertyName = "NArestasLarg"
        resources.ApplyResources(Me.DataGridViewTextBoxColumn39, "DataGridViewTextBoxColumn39")
        Me.DataGridViewTextBoxColumn39.Name = "DataGridViewTextBoxColumn39"
        Me.DataGridViewTextBoxColumn39.ReadOnly = True
        '
        'DataGridViewTextBoxColumn40
        '
        Me.DataGridViewTextBoxColumn40.DataPropertyName = "NArestasAlt"
        resources.ApplyResources(Me.DataGridViewTextBoxColumn40, "DataGridViewTextBoxColumn40")
        Me.DataGridViewTextBoxColumn40.Name = "DataGridViewTextBoxColumn40"
        Me.DataGridViewTextBoxColumn40.ReadOnly = True
        '
        'DataGridViewTextBoxColumn41
        '
        Me.DataGridViewTextBoxColumn41.DataPropertyName = "Instalacao"
        resources.ApplyResources(Me.DataGridViewTextBoxColumn41, "DataGridViewTextBoxColumn41")
        Me.DataGridViewTextBoxColumn41.Name = "DataGridViewTextBoxColumn41"
        Me.DataGridViewTextBoxColumn41.ReadOnly = True
        '
        'DataGridViewTextBoxColumn42
        '
        Me.DataGridViewTextBoxColumn42.DataPropertyName = "NPerfilAlt"
        resources.ApplyResources(Me.DataGridViewTextBoxColumn42, "DataGridViewTextBoxColumn42")
        Me.DataGridViewTextBoxColumn42.Name = "DataGridViewTextBoxColumn42"
        Me.DataGridViewTextBoxColumn42.ReadOnly = True
        '
        'DataGridViewTextBoxColumn43
        '
        Me.DataGridViewTextBoxColumn43.DataPropertyName = "NPerfilLarg"
        resources.ApplyResources(Me.DataGridViewTextBoxColumn43, "DataGridViewTextBoxColumn43")
        Me.DataGridViewTextBoxColumn43.Name = "DataGridViewTextBoxColumn43"
        Me.DataGridViewTextBoxColumn43.ReadOnly = True
        '
        'DataGridViewTextBoxColumn44
        '
        Me.DataGridViewTextBoxColumn44.DataPropertyName = "Forma"
        resources.ApplyResources(Me.DataGridViewTextBoxColumn44, "DataGridViewTextBoxColumn44")
        Me.DataGridViewTextBoxColumn44.Name = "DataGridViewTextBoxColumn44"
        Me.DataGridViewTextBoxColumn44.ReadOnly = True
        '
        'lblFornecedor
        '
        resources.ApplyResources(Me.lblFornecedor, "lblFornecedor")
        Me.lblFornecedor.Name = "lblFornecedor"
        '
        'CodFornecedorComboBox
        '
        Me.CodFornecedorComboBox.DataBindings.Add(New System.Windows.Forms.Binding("SelectedValue", Me.DOCUMENTO_LNBindingSource, "CodFornecedor", True))
        Me.CodFornecedorComboBox.DataSource = Me.FORNECEDORESBindingSource
        Me.CodFornecedorComboBox.DisplayMember = "Nome"
        Me.CodFornecedorComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.CodFornecedorComboBox, "CodFornecedorComboBox")
        Me.CodFornecedorComboBox.FormattingEnabled = True
        Me.CodFornecedorComboBox.Name = "CodFornecedorComboBox"
        Me.CodFornecedorComboBox.ValueMember = "Codigo_Manual"
        '
        'FORNECEDORESBindingSource
        '
        Me.FORNECEDORESBindingSource.DataMember = "FORNECEDORES"
        Me.FORNECEDORESBindingSource.DataSource = Me.BrirobexDataSet
        '
        'ReferenciaTextBox
        '
        resources.ApplyResources(Me.ReferenciaTextBox, "ReferenciaTextBox")
        Me.ReferenciaTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DOCUMENTO_LNBindingSource, "Referencia", True))
        Me.ReferenciaTextBox.Name = "ReferenciaTextBox"
        Me.ReferenciaTextBox.ReadOnly = True
        '
        'Vd1
        '
        Me.Vd1.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.Vd1.DataBindings.Add(New System.Windows.Forms.Binding("SelectedValue", Me.DOCUMENTO_LNBindingSource, "Cod_Prod", True))
        resources.ApplyResources(Me.Vd1, "Vd1")
        Me.Vd1.FormattingEnabled = True
        Me.Vd1.Name = "Vd1"
        '
        'Button10
        '
        Me.Button10.BackColor = System.Drawing.SystemColors.Control
        resources.ApplyResources(Me.Button10, "Button10")
        Me.Button10.Name = "Button10"
        Me.Button10.UseVisualStyleBackColor = False
        '
        'PrioritarioCheckBox
        '
        resources.ApplyResources(Me.PrioritarioCheckBox, "PrioritarioCheckBox")
        Me.PrioritarioCheckBox.DataBindings.Add(New System.Windows.Forms.Binding("CheckState", Me.DOCUMENTO_LNBindingSource, "Prioritario", True))
        Me.PrioritarioCheckBox.Name = "PrioritarioCheckBox"
        '
        'DescricaoTextBox1
        '
        resources.ApplyResources(Me.DescricaoTextBox1, "DescricaoTextBox1")
        Me.DescricaoTextBox1.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DOCUMENTO_LNBindingSource, "Descricao", True))
        Me.DescricaoTextBox1.Name = "DescricaoTextBox1"
        Me.DescricaoTextBox1.ReadOnly = True
        '
        'NotasTextBox
        '
        resources.ApplyResources(Me.NotasTextBox, "NotasTextBox")
        Me.NotasTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DOCUMENTO_LNBindingSource, "Notas", True))
        Me.NotasTextBox.Name = "NotasTextBox"
        Me.NotasTextBox.ReadOnly = True
        '
        'DescontosTextBox1
        '
        Me.DescontosTextBox1.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DOCUMENTO_LNBindingSource, "Descontos", True))
        resources.ApplyResources(Me.DescontosTextBox1, "DescontosTextBox1")
        Me.DescontosTextBox1.Name = "DescontosTextBox1"
        '
        'NotasLabel
        '
        resources.ApplyResources(Me.NotasLabel, "NotasLabel")
        Me.NotasLabel.Name = "NotasLabel"
        '
        'TRANSFORM_CBDataGridView
        '
        Me.TRANSFORM_CBDataGridView.AllowUserToAddRows = False
        Me.TRANSFORM_CBDataGridView.AllowUserToDeleteRows = False
        Me.TRANSFORM_CBDataGridView.AutoGenerateColumns = False
        Me.TRANSFORM_CBDataGridView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Descricao})
        Me.TRANSFORM_CBDataGridView.DataSource = Me.TRANSFORM_CBBindingSource
        resources.ApplyResources(Me.TRANSFORM_CBDataGridView, "TRANSFORM_CBDataGridView")
        Me.TRANSFORM_CBDataGridView.Name = "TRANSFORM_CBDataGridView"
        Me.TRANSFORM_CBDataGridView.ReadOnly = True
        Me.TRANSFORM_CBDataGridView.RowHeadersVisible = False
        '
        'Descricao
        '
        Me.Descricao.DataPropertyName = "Descricao"
        resources.ApplyResources(Me.Descricao, "Descricao")
        Me.Descricao.Name = "Descricao"
        Me.Descricao.ReadOnly = True
        '
        'TRANSFORM_CBBindingSource
        '
        Me.TRANSFORM_CBBindingSource.DataMember = "TRANSFORM_CB"
        Me.TRANSFORM_CBBindingSource.DataSource = Me.BrirobexDataSet
        '
        'CBarrasLabel1
        '
        resources.ApplyResources(Me.CBarrasLabel1, "CBarrasLabel1")
        Me.CBarrasLabel1.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DOCUMENTO_LNBindingSource, "CBarras", True))
        Me.CBarrasLabel1.Name = "CBarrasLabel1"
        '
        'Label36
        '
        resources.ApplyResources(Me.Label36, "Label36")
        Me.Label36.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DOCUMENTO_LNBindingSource, "CBarras", True))
        Me.Label36.Name = "Label36"
        '
        'Optimizado3CheckBox
        '
        Me.Optimizado3CheckBox.DataBindings.Add(New System.Windows.Forms.Binding("CheckState", Me.DOCUMENTO_LNBindingSource, "Optimizado3", True))
        resources.ApplyResources(Me.Optimizado3CheckBox, "Optimizado3CheckBox")
        Me.Optimizado3CheckBox.Name = "Optimizado3CheckBox"
        '
        'Optimizado2CheckBox
        '
        Me.Optimizado2CheckBox.DataBindings.Add(New System.Windows.Forms.Binding("CheckState", Me.DOCUMENTO_LNBindingSource, "Optimizado2", True))
        resources.ApplyResources(Me.Optimizado2CheckBox, "Optimizado2CheckBox")
        Me.Optimizado2CheckBox.Name = "Optimizado2CheckBox"
        '
        'OptimizadoCheckBox
        '
        Me.OptimizadoCheckBox.DataBindings.Add(New System.Windows.Forms.Binding("CheckState", Me.DOCUMENTO_LNBindingSource, "Optimizado", True))
        resources.ApplyResources(Me.OptimizadoCheckBox, "OptimizadoCheckBox")
        Me.OptimizadoCheckBox.Name = "OptimizadoCheckBox"
        '
        'AreaOptzTextBox1
        '
        Me.AreaOptzTextBox1.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DOCUMENTO_LNBindingSource, "AreaOptz", True))
        resources.ApplyResources(Me.AreaOptzTextBox1, "AreaOptzTextBox1")
        Me.AreaOptzTextBox1.Name = "AreaOptzTextBox1"
        '
        'Panel6
        '
        Me.Panel6.BackColor = System.Drawing.Color.Transparent
        Me.Panel6.BorderColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(97, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.Panel6.CaptionFont = New System.Drawing.Font("Trebuchet MS", 11.25!, System.Drawing.FontStyle.Bold)
        Me.Panel6.CaptionForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.Panel6.CloseIconForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.Panel6.CollapsedCaptionForeColor = System.Drawing.SystemColors.ControlText
        Me.Panel6.ColorCaptionGradientBegin = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.Panel6.ColorCaptionGradientEnd = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(53, Byte), Integer), CType(CType(145, Byte), Integer))
        Me.Panel6.ColorCaptionGradientMiddle = System.Drawing.Color.FromArgb(CType(CType(82, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(208, Byte), Integer))
        Me.Panel6.ColorContentPanelGradientBegin = System.Drawing.Color.Empty
        Me.Panel6.ColorContentPanelGradientEnd = System.Drawing.Color.Empty
        Me.Panel6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Panel6.Image = Nothing
        Me.Panel6.InnerBorderColor = System.Drawing.Color.White
        resources.ApplyResources(Me.Panel6, "Panel6")
        Me.Panel6.Name = "Panel6"
        '
        'UMedidaTextBox
        '
        Me.UMedidaTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DOCUMENTO_LNBindingSource, "UMedida", True))
        resources.ApplyResources(Me.UMedidaTextBox, "UMedidaTextBox")
        Me.UMedidaTextBox.Name = "UMedidaTextBox"
        Me.UMedidaTextBox.ReadOnly = True
        '
        'QuantProduzirTextBox
        '
        Me.QuantProduzirTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DOCUMENTO_LNBindingSource, "QuantProduzir", True))
        resources.ApplyResources(Me.QuantProduzirTextBox, "QuantProduzirTextBox")
        Me.QuantProduzirTextBox.Name = "QuantProduzirTextBox"
        '
        'DGridAgravamentos
        '
        Me.DGridAgravamentos.AllowUserToAddRows = False
        Me.DGridAgravamentos.AllowUserToDeleteRows = False
        Me.DGridAgravamentos.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGridAgravamentos.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.AGDescricao, Me.AGValor, Me.AGMetodo})
        resources.ApplyResources(Me.DGridAgravamentos, "DGridAgravamentos")
        Me.DGridAgravamentos.Name = "DGridAgravamentos"
        Me.DGridAgravamentos.ReadOnly = True
        Me.DGridAgravamentos.RowHeadersVisible = False
        Me.DGridAgravamentos.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.DGridAgravamentos.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'AGDescricao
        '
        Me.AGDescricao.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        resources.ApplyResources(Me.AGDescricao, "AGDescricao")
        Me.AGDescricao.Name = "AGDescricao"
        Me.AGDescricao.ReadOnly = True
        '
        'AGValor
        '
        resources.ApplyResources(Me.AGValor, "AGValor")
        Me.AGValor.Name = "AGValor"
        Me.AGValor.ReadOnly = True
        '
        'AGMetodo
        '
        resources.ApplyResources(Me.AGMetodo, "AGMetodo")
        Me.AGMetodo.Name = "AGMetodo"
        Me.AGMetodo.ReadOnly = True
        '
        'LinhaTextBox
        '
        Me.LinhaTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DOCUMENTO_LNBindingSource, "Linha", True))
        resources.ApplyResources(Me.LinhaTextBox, "LinhaTextBox")
        Me.LinhaTextBox.Name = "LinhaTextBox"
        Me.LinhaTextBox.ReadOnly = True
        '
        'CPrdDescTextBox
        '
        Me.CPrdDescTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DOCUMENTO_LNBindingSource, "CPrdDesc", True))
        resources.ApplyResources(Me.CPrdDescTextBox, "CPrdDescTextBox")
        Me.CPrdDescTextBox.Name = "CPrdDescTextBox"
        Me.CPrdDescTextBox.ReadOnly = True
        '
        'QtCPrdTextBox
        '
        Me.QtCPrdTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DOCUMENTO_LNBindingSource, "QtCPrd", True))
        resources.ApplyResources(Me.QtCPrdTextBox, "QtCPrdTextBox")
        Me.QtCPrdTextBox.Name = "QtCPrdTextBox"
        Me.QtCPrdTextBox.ReadOnly = True
        '
        'Codigo_AutoTextBox3
        '
        Me.Codigo_AutoTextBox3.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DOCUMENTO_LNBindingSource, "Codigo_Auto", True))
        resources.ApplyResources(Me.Codigo_AutoTextBox3, "Codigo_AutoTextBox3")
        Me.Codigo_AutoTextBox3.Name = "Codigo_AutoTextBox3"
        Me.Codigo_AutoTextBox3.ReadOnly = True
        '
        'DescricaoTextBox
        '
        Me.DescricaoTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PRODUTOSBindingSource, "Descricao", True))
        resources.ApplyResources(Me.DescricaoTextBox, "DescricaoTextBox")
        Me.DescricaoTextBox.Name = "DescricaoTextBox"
        Me.DescricaoTextBox.ReadOnly = True
        '
        'PRODUTOSBindingSource
        '
        Me.PRODUTOSBindingSource.DataMember = "PRODUTOS"
        Me.PRODUTOSBindingSource.DataSource = Me.BrirobexDataSet
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "VSimples.png")
        Me.ImageList1.Images.SetKeyName(1, "VDuplo.png")
        Me.ImageList1.Images.SetKeyName(2, "VTriplo.png")
        Me.ImageList1.Images.SetKeyName(3, "kbackgammon_engine.png")
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.DataPropertyName = "Codigo_Auto"
        resources.ApplyResources(Me.DataGridViewTextBoxColumn1, "DataGridViewTextBoxColumn1")
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.DataPropertyName = "Codigo"
        resources.ApplyResources(Me.DataGridViewTextBoxColumn4, "DataGridViewTextBoxColumn4")
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        '
        'DataGridViewTextBoxColumn5
        '
        Me.DataGridViewTextBoxColumn5.DataPropertyName = "Descricao"
        resources.ApplyResources(Me.DataGridViewTextBoxColumn5, "DataGridViewTextBoxColumn5")
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        '
        'DataGridViewTextBoxColumn6
        '
        Me.DataGridViewTextBoxColumn6.DataPropertyName = "Quantidade"
        resources.ApplyResources(Me.DataGridViewTextBoxColumn6, "DataGridViewTextBoxColumn6")
        Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        '
        'DataGridViewTextBoxColumn7
        '
        Me.DataGridViewTextBoxColumn7.DataPropertyName = "Largura"
        resources.ApplyResources(Me.DataGridViewTextBoxColumn7, "DataGridViewTextBoxColumn7")
        Me.DataGridViewTextBoxColumn7.Name = "DataGridViewTextBoxColumn7"
        '
        'DataGridViewTextBoxColumn8
        '
        Me.DataGridViewTextBoxColumn8.DataPropertyName = "Altura"
        resources.ApplyResources(Me.DataGridViewTextBoxColumn8, "DataGridViewTextBoxColumn8")
        Me.DataGridViewTextBoxColumn8.Name = "DataGridViewTextBoxColumn8"
        '
        'BindingNavigatorAddNewItem
        '
        Me.BindingNavigatorAddNewItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.BindingNavigatorAddNewItem, "BindingNavigatorAddNewItem")
        Me.BindingNavigatorAddNewItem.Name = "BindingNavigatorAddNewItem"
        '
        'btnDeleteFactura
        '
        Me.btnDeleteFactura.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.btnDeleteFactura, "btnDeleteFactura")
        Me.btnDeleteFactura.Name = "btnDeleteFactura"
        '
        'DOCUMENTO_CBBindingNavigatorSaveItem
        '
        Me.DOCUMENTO_CBBindingNavigatorSaveItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.DOCUMENTO_CBBindingNavigatorSaveItem, "DOCUMENTO_CBBindingNavigatorSaveItem")
        Me.DOCUMENTO_CBBindingNavigatorSaveItem.Name = "DOCUMENTO_CBBindingNavigatorSaveItem"
        '
        'ToolStripDropDownButton2
        '
        Me.ToolStripDropDownButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripDropDownButton2.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OrçamentoAToolStripMenuItem, Me.ToolStripMenuItem7, Me.EtiquetasToolStripMenuItem, Me.ToolStripMenuItem16, Me.ProformaAToolStripMenuItem, Me.ToolStripMenuItem20, Me.MargensDeDocumentoToolStripMenuItem, Me.ListagemDeDocumentosToolStripMenuItem})
        resources.ApplyResources(Me.ToolStripDropDownButton2, "ToolStripDropDownButton2")
        Me.ToolStripDropDownButton2.Name = "ToolStripDropDownButton2"
        '
        'OrçamentoAToolStripMenuItem
        '
        Me.OrçamentoAToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ComLogotipoToolStripMenuItem, Me.SemLogotipoToolStripMenuItem})
        Me.OrçamentoAToolStripMenuItem.Name = "OrçamentoAToolStripMenuItem"
        resources.ApplyResources(Me.OrçamentoAToolStripMenuItem, "OrçamentoAToolStripMenuItem")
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
        'ToolStripMenuItem7
        '
        Me.ToolStripMenuItem7.Name = "ToolStripMenuItem7"
        resources.ApplyResources(Me.ToolStripMenuItem7, "ToolStripMenuItem7")
        '
        'EtiquetasToolStripMenuItem
        '
        Me.EtiquetasToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ArtigosToolStripMenuItem, Me.LinhaToolStripMenuItem})
        resources.ApplyResources(Me.EtiquetasToolStripMenuItem, "EtiquetasToolStripMenuItem")
        Me.EtiquetasToolStripMenuItem.Name = "EtiquetasToolStripMenuItem"
        '
        'ArtigosToolStripMenuItem
        '
        Me.ArtigosToolStripMenuItem.Name = "ArtigosToolStripMenuItem"
        resources.ApplyResources(Me.ArtigosToolStripMenuItem, "ArtigosToolStripMenuItem")
        '
        'LinhaToolStripMenuItem
        '
        Me.LinhaToolStripMenuItem.Name = "LinhaToolStripMenuItem"
        resources.ApplyResources(Me.LinhaToolStripMenuItem, "LinhaToolStripMenuItem")
        '
        'ToolStripMenuItem16
        '
        Me.ToolStripMenuItem16.Name = "ToolStripMenuItem16"
        resources.ApplyResources(Me.ToolStripMenuItem16, "ToolStripMenuItem16")
        '
        'ProformaAToolStripMenuItem
        '
        Me.ProformaAToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ComLogotipoToolStripMenuItem3, Me.SemLogotipoToolStripMenuItem3})
        Me.ProformaAToolStripMenuItem.Name = "ProformaAToolStripMenuItem"
        resources.ApplyResources(Me.ProformaAToolStripMenuItem, "ProformaAToolStripMenuItem")
        '
        'ComLogotipoToolStripMenuItem3
        '
        Me.ComLogotipoToolStripMenuItem3.Name = "ComLogotipoToolStripMenuItem3"
        resources.ApplyResources(Me.ComLogotipoToolStripMenuItem3, "ComLogotipoToolStripMenuItem3")
        '
        'SemLogotipoToolStripMenuItem3
        '
        Me.SemLogotipoToolStripMenuItem3.Name = "SemLogotipoToolStripMenuItem3"
        resources.ApplyResources(Me.SemLogotipoToolStripMenuItem3, "SemLogotipoToolStripMenuItem3")
        '
        'ToolStripMenuItem20
        '
        Me.ToolStripMenuItem20.Name = "ToolStripMenuItem20"
        resources.ApplyResources(Me.ToolStripMenuItem20, "ToolStripMenuItem20")
        '
        'MargensDeDocumentoToolStripMenuItem
        '
        Me.MargensDeDocumentoToolStripMenuItem.Name = "MargensDeDocumentoToolStripMenuItem"
        resources.ApplyResources(Me.MargensDeDocumentoToolStripMenuItem, "MargensDeDocumentoToolStripMenuItem")
        '
        'ListagemDeDocumentosToolStripMenuItem
        '
        Me.ListagemDeDocumentosToolStripMenuItem.Name = "ListagemDeDocumentosToolStripMenuItem"
        resources.ApplyResources(Me.ListagemDeDocumentosToolStripMenuItem, "ListagemDeDocumentosToolStripMenuItem")
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.ToolStripButton1, "ToolStripButton1")
        Me.ToolStripButton1.Name = "ToolStripButton1"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        resources.ApplyResources(Me.ToolStripSeparator1, "ToolStripSeparator1")
        '
        'ToolStripDropDownButton1
        '
        Me.ToolStripDropDownButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripDropDownButton1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FacturaToolStripMenuItem, Me.OrdemPrToolStripMenuItem, Me.GuiasToolStripMenuItem, Me.NotasDeCréditoToolStripMenuItem, Me.NotasDeDébitoToolStripMenuItem, Me.VendasADinheiroToolStripMenuItem, Me.ToolStripMenuItem17, Me.DocumentosDeVendaToolStripMenuItem})
        Me.ToolStripDropDownButton1.Image = My.Resources.Resources.exportar
        resources.ApplyResources(Me.ToolStripDropDownButton1, "ToolStripDropDownButton1")
        Me.ToolStripDropDownButton1.Name = "ToolStripDropDownButton1"
        '
        'FacturaToolStripMenuItem
        '
        Me.FacturaToolStripMenuItem.Name = "FacturaToolStripMenuItem"
        resources.ApplyResources(Me.FacturaToolStripMenuItem, "FacturaToolStripMenuItem")
        '
        'OrdemPrToolStripMenuItem
        '
        Me.OrdemPrToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OrdemDeProduçãoToolStripMenuItem, Me.OrdemDeProduçãoManualToolStripMenuItem, Me.OrdemDeProduçãoNãoConformeToolStripMenuItem, Me.OrdemDeProduçãoMontagemToolStripMenuItem})
        Me.OrdemPrToolStripMenuItem.Name = "OrdemPrToolStripMenuItem"
        resources.ApplyResources(Me.OrdemPrToolStripMenuItem, "OrdemPrToolStripMenuItem")
        '
        'OrdemDeProduçãoToolStripMenuItem
        '
        Me.OrdemDeProduçãoToolStripMenuItem.Name = "OrdemDeProduçãoToolStripMenuItem"
        resources.ApplyResources(Me.OrdemDeProduçãoToolStripMenuItem, "OrdemDeProduçãoToolStripMenuItem")
        '
        'OrdemDeProduçãoManualToolStripMenuItem
        '
        Me.OrdemDeProduçãoManualToolStripMenuItem.Name = "OrdemDeProduçãoManualToolStripMenuItem"
        resources.ApplyResources(Me.OrdemDeProduçãoManualToolStripMenuItem, "OrdemDeProduçãoManualToolStripMenuItem")
        '
        'OrdemDeProduçãoNãoConformeToolStripMenuItem
        '
        Me.OrdemDeProduçãoNãoConformeToolStripMenuItem.Name = "OrdemDeProduçãoNãoConformeToolStripMenuItem"
        resources.ApplyResources(Me.OrdemDeProduçãoNãoConformeToolStripMenuItem, "OrdemDeProduçãoNãoConformeToolStripMenuItem")
        '
        'OrdemDeProduçãoMontagemToolStripMenuItem
        '
        Me.OrdemDeProduçãoMontagemToolStripMenuItem.Name = "OrdemDeProduçãoMontagemToolStripMenuItem"
        resources.ApplyResources(Me.OrdemDeProduçãoMontagemToolStripMenuItem, "OrdemDeProduçãoMontagemToolStripMenuItem")
        '
        'GuiasToolStripMenuItem
        '
        Me.GuiasToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.GuiaDeRemessaToolStripMenuItem, Me.GuiaDeTransporteToolStripMenuItem, Me.GuiaDeTransporteObraToolStripMenuItem, Me.GuiaDeDevoluçãoToolStripMenuItem})
        Me.GuiasToolStripMenuItem.Name = "GuiasToolStripMenuItem"
        resources.ApplyResources(Me.GuiasToolStripMenuItem, "GuiasToolStripMenuItem")
        '
        'GuiaDeRemessaToolStripMenuItem
        '
        Me.GuiaDeRemessaToolStripMenuItem.Name = "GuiaDeRemessaToolStripMenuItem"
        resources.ApplyResources(Me.GuiaDeRemessaToolStripMenuItem, "GuiaDeRemessaToolStripMenuItem")
        '
        'GuiaDeTransporteToolStripMenuItem
        '
        Me.GuiaDeTransporteToolStripMenuItem.Name = "GuiaDeTransporteToolStripMenuItem"
        resources.ApplyResources(Me.GuiaDeTransporteToolStripMenuItem, "GuiaDeTransporteToolStripMenuItem")
        '
        'GuiaDeTransporteObraToolStripMenuItem
        '
        Me.GuiaDeTransporteObraToolStripMenuItem.Name = "GuiaDeTransporteObraToolStripMenuItem"
        resources.ApplyResources(Me.GuiaDeTransporteObraToolStripMenuItem, "GuiaDeTransporteObraToolStripMenuItem")
        '
        'GuiaDeDevoluçãoToolStripMenuItem
        '
        Me.GuiaDeDevoluçãoToolStripMenuItem.Name = "GuiaDeDevoluçãoToolStripMenuItem"
        resources.ApplyResources(Me.GuiaDeDevoluçãoToolStripMenuItem, "GuiaDeDevoluçãoToolStripMenuItem")
        '
        'NotasDeCréditoToolStripMenuItem
        '
        Me.NotasDeCréditoToolStripMenuItem.Name = "NotasDeCréditoToolStripMenuItem"
        resources.ApplyResources(Me.NotasDeCréditoToolStripMenuItem, "NotasDeCréditoToolStripMenuItem")
        '
        'NotasDeDébitoToolStripMenuItem
        '
        Me.NotasDeDébitoToolStripMenuItem.Name = "NotasDeDébitoToolStripMenuItem"
        resources.ApplyResources(Me.NotasDeDébitoToolStripMenuItem, "NotasDeDébitoToolStripMenuItem")
        '
        'VendasADinheiroToolStripMenuItem
        '
        Me.VendasADinheiroToolStripMenuItem.Name = "VendasADinheiroToolStripMenuItem"
        resources.ApplyResources(Me.VendasADinheiroToolStripMenuItem, "VendasADinheiroToolStripMenuItem")
        '
        'ToolStripMenuItem17
        '
        Me.ToolStripMenuItem17.Name = "ToolStripMenuItem17"
        resources.ApplyResources(Me.ToolStripMenuItem17, "ToolStripMenuItem17")
        '
        'DocumentosDeVendaToolStripMenuItem
        '
        Me.DocumentosDeVendaToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.VendaADinheiroToolStripMenuItem, Me.FacturaToolStripMenuItem1, Me.GuiasToolStripMenuItem1})
        Me.DocumentosDeVendaToolStripMenuItem.Name = "DocumentosDeVendaToolStripMenuItem"
        resources.ApplyResources(Me.DocumentosDeVendaToolStripMenuItem, "DocumentosDeVendaToolStripMenuItem")
        '
        'VendaADinheiroToolStripMenuItem
        '
        Me.VendaADinheiroToolStripMenuItem.Name = "VendaADinheiroToolStripMenuItem"
        resources.ApplyResources(Me.VendaADinheiroToolStripMenuItem, "VendaADinheiroToolStripMenuItem")
        '
        'FacturaToolStripMenuItem1
        '
        Me.FacturaToolStripMenuItem1.Name = "FacturaToolStripMenuItem1"
        resources.ApplyResources(Me.FacturaToolStripMenuItem1, "FacturaToolStripMenuItem1")
        '
        'GuiasToolStripMenuItem1
        '
        Me.GuiasToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.GuiaDeRemessaToolStripMenuItem1, Me.GuiaDeTransporteToolStripMenuItem1, Me.GuiaDeTransporteObraToolStripMenuItem1})
        Me.GuiasToolStripMenuItem1.Name = "GuiasToolStripMenuItem1"
        resources.ApplyResources(Me.GuiasToolStripMenuItem1, "GuiasToolStripMenuItem1")
        '
        'GuiaDeRemessaToolStripMenuItem1
        '
        Me.GuiaDeRemessaToolStripMenuItem1.Name = "GuiaDeRemessaToolStripMenuItem1"
        resources.ApplyResources(Me.GuiaDeRemessaToolStripMenuItem1, "GuiaDeRemessaToolStripMenuItem1")
        '
        'GuiaDeTransporteToolStripMenuItem1
        '
        Me.GuiaDeTransporteToolStripMenuItem1.Name = "GuiaDeTransporteToolStripMenuItem1"
        resources.ApplyResources(Me.GuiaDeTransporteToolStripMenuItem1, "GuiaDeTransporteToolStripMenuItem1")
        '
        'GuiaDeTransporteObraToolStripMenuItem1
        '
        Me.GuiaDeTransporteObraToolStripMenuItem1.Name = "GuiaDeTransporteObraToolStripMenuItem1"
        resources.ApplyResources(Me.GuiaDeTransporteObraToolStripMenuItem1, "GuiaDeTransporteObraToolStripMenuItem1")
        '
        'ToolStripButton2
        '
        Me.ToolStripButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.ToolStripButton2, "ToolStripButton2")
        Me.ToolStripButton2.Name = "ToolStripButton2"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        resources.ApplyResources(Me.ToolStripSeparator2, "ToolStripSeparator2")
        '
        'DOCUMENTO_CBBindingNavigator
        '
        Me.DOCUMENTO_CBBindingNavigator.AddNewItem = Nothing
        Me.DOCUMENTO_CBBindingNavigator.AllowMerge = False
        resources.ApplyResources(Me.DOCUMENTO_CBBindingNavigator, "DOCUMENTO_CBBindingNavigator")
        Me.DOCUMENTO_CBBindingNavigator.BindingSource = Me.DOCUMENTO_CBBindingSource
        Me.DOCUMENTO_CBBindingNavigator.CountItem = Nothing
        Me.DOCUMENTO_CBBindingNavigator.DeleteItem = Nothing
        Me.DOCUMENTO_CBBindingNavigator.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.DOCUMENTO_CBBindingNavigator.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.DOCUMENTO_CBBindingNavigator.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BindingNavigatorAddNewItem, Me.btnDeleteFactura, Me.DOCUMENTO_CBBindingNavigatorSaveItem, Me.ToolStripDropDownButton2, Me.BtnSendEmail, Me.ToolStripButton1, Me.ToolStripSeparator1, Me.ToolStripDropDownButton1, Me.ToolStripDropDownButton3, Me.ToolStripButton2, Me.ToolStripSeparator2, Me.ToolStripButton3, Me.ToolStripButton10, Me.btnCodAT})
        Me.DOCUMENTO_CBBindingNavigator.MoveFirstItem = Nothing
        Me.DOCUMENTO_CBBindingNavigator.MoveLastItem = Nothing
        Me.DOCUMENTO_CBBindingNavigator.MoveNextItem = Nothing
        Me.DOCUMENTO_CBBindingNavigator.MovePreviousItem = Nothing
        Me.DOCUMENTO_CBBindingNavigator.Name = "DOCUMENTO_CBBindingNavigator"
        Me.DOCUMENTO_CBBindingNavigator.PositionItem = Nothing
        '
        'BtnSendEmail
        '
        Me.BtnSendEmail.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BtnSendEmail.Image = My.Resources.Resources.mail_forward1
        resources.ApplyResources(Me.BtnSendEmail, "BtnSendEmail")
        Me.BtnSendEmail.Name = "BtnSendEmail"
        '
        'ToolStripDropDownButton3
        '
        Me.ToolStripDropDownButton3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripDropDownButton3.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ImportarExcelToolStripMenuItem})
        Me.ToolStripDropDownButton3.Image = My.Resources.Resources.unindent
        resources.ApplyResources(Me.ToolStripDropDownButton3, "ToolStripDropDownButton3")
        Me.ToolStripDropDownButton3.Name = "ToolStripDropDownButton3"
        '
        'ImportarExcelToolStripMenuItem
        '
        Me.ImportarExcelToolStripMenuItem.Image = My.Resources.Resources.Excel22
        resources.ApplyResources(Me.ImportarExcelToolStripMenuItem, "ImportarExcelToolStripMenuItem")
        Me.ImportarExcelToolStripMenuItem.Name = "ImportarExcelToolStripMenuItem"
        '
        'ToolStripButton3
        '
        Me.ToolStripButton3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton3.Image = My.Resources.Resources.cancel
        resources.ApplyResources(Me.ToolStripButton3, "ToolStripButton3")
        Me.ToolStripButton3.Name = "ToolStripButton3"
        '
        'ToolStripButton10
        '
        Me.ToolStripButton10.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton10.Image = My.Resources.Resources.kfloppy
        resources.ApplyResources(Me.ToolStripButton10, "ToolStripButton10")
        Me.ToolStripButton10.Name = "ToolStripButton10"
        '
        'btnCodAT
        '
        Me.btnCodAT.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnCodAT.Image = My.Resources.Resources.Guias_AT
        resources.ApplyResources(Me.btnCodAT, "btnCodAT")
        Me.btnCodAT.Name = "btnCodAT"
        '
        'DOCUMENTO_WORK_LNBindingSource
        '
        Me.DOCUMENTO_WORK_LNBindingSource.DataMember = "FK_ORDEM_WOR_Codig_FT"
        Me.DOCUMENTO_WORK_LNBindingSource.DataSource = Me.DOCUMENTO_WORK_CBBindingSource
        '
        'DOCUMENTO_WORK_CBBindingSource
        '
        Me.DOCUMENTO_WORK_CBBindingSource.DataMember = "DOCUMENTO_WORK_CB"
        Me.DOCUMENTO_WORK_CBBindingSource.DataSource = Me.BrirobexDataSet
        '
        'MenuStrip2
        '
        Me.MenuStrip2.AllowMerge = False
        resources.ApplyResources(Me.MenuStrip2, "MenuStrip2")
        Me.MenuStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem12, Me.txtPesquisa, Me.cboMeses1, Me.cboAnos1, Me.TDocs})
        Me.MenuStrip2.Name = "MenuStrip2"
        Me.MenuStrip2.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        '
        'ToolStripMenuItem12
        '
        Me.ToolStripMenuItem12.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DataDeEmissaoToolStripMenuItem1, Me.NomeClienteToolStripMenuItem1, Me.CódigoClienteToolStripMenuItem1, Me.CódigoDaFacturaToolStripMenuItem1, Me.RequisiçãoToolStripMenuItem, Me.FacturaFornecedorToolStripMenuItem})
        Me.ToolStripMenuItem12.Image = My.Resources.Resources.find1
        Me.ToolStripMenuItem12.Name = "ToolStripMenuItem12"
        resources.ApplyResources(Me.ToolStripMenuItem12, "ToolStripMenuItem12")
        '
        'DataDeEmissaoToolStripMenuItem1
        '
        Me.DataDeEmissaoToolStripMenuItem1.Name = "DataDeEmissaoToolStripMenuItem1"
        resources.ApplyResources(Me.DataDeEmissaoToolStripMenuItem1, "DataDeEmissaoToolStripMenuItem1")
        '
        'NomeClienteToolStripMenuItem1
        '
        Me.NomeClienteToolStripMenuItem1.Name = "NomeClienteToolStripMenuItem1"
        resources.ApplyResources(Me.NomeClienteToolStripMenuItem1, "NomeClienteToolStripMenuItem1")
        '
        'CódigoClienteToolStripMenuItem1
        '
        Me.CódigoClienteToolStripMenuItem1.Name = "CódigoClienteToolStripMenuItem1"
        resources.ApplyResources(Me.CódigoClienteToolStripMenuItem1, "CódigoClienteToolStripMenuItem1")
        '
        'CódigoDaFacturaToolStripMenuItem1
        '
        Me.CódigoDaFacturaToolStripMenuItem1.Checked = True
        Me.CódigoDaFacturaToolStripMenuItem1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CódigoDaFacturaToolStripMenuItem1.Name = "CódigoDaFacturaToolStripMenuItem1"
        resources.ApplyResources(Me.CódigoDaFacturaToolStripMenuItem1, "CódigoDaFacturaToolStripMenuItem1")
        '
        'RequisiçãoToolStripMenuItem
        '
        Me.RequisiçãoToolStripMenuItem.Name = "RequisiçãoToolStripMenuItem"
        resources.ApplyResources(Me.RequisiçãoToolStripMenuItem, "RequisiçãoToolStripMenuItem")
        '
        'FacturaFornecedorToolStripMenuItem
        '
        Me.FacturaFornecedorToolStripMenuItem.Name = "FacturaFornecedorToolStripMenuItem"
        resources.ApplyResources(Me.FacturaFornecedorToolStripMenuItem, "FacturaFornecedorToolStripMenuItem")
        '
        'txtPesquisa
        '
        resources.ApplyResources(Me.txtPesquisa, "txtPesquisa")
        Me.txtPesquisa.Name = "txtPesquisa"
        '
        'cboMeses1
        '
        Me.cboMeses1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMeses1.Items.AddRange(New Object() {resources.GetString("cboMeses1.Items"), resources.GetString("cboMeses1.Items1"), resources.GetString("cboMeses1.Items2"), resources.GetString("cboMeses1.Items3"), resources.GetString("cboMeses1.Items4"), resources.GetString("cboMeses1.Items5"), resources.GetString("cboMeses1.Items6"), resources.GetString("cboMeses1.Items7"), resources.GetString("cboMeses1.Items8"), resources.GetString("cboMeses1.Items9"), resources.GetString("cboMeses1.Items10"), resources.GetString("cboMeses1.Items11"), resources.GetString("cboMeses1.Items12")})
        Me.cboMeses1.Name = "cboMeses1"
        resources.ApplyResources(Me.cboMeses1, "cboMeses1")
        '
        'cboAnos1
        '
        Me.cboAnos1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAnos1.Name = "cboAnos1"
        resources.ApplyResources(Me.cboAnos1, "cboAnos1")
        '
        'TDocs
        '
        Me.TDocs.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TDocs.Items.AddRange(New Object() {resources.GetString("TDocs.Items"), resources.GetString("TDocs.Items1"), resources.GetString("TDocs.Items2")})
        Me.TDocs.Name = "TDocs"
        resources.ApplyResources(Me.TDocs, "TDocs")
    End Sub
End Class
