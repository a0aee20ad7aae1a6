Partial Class Controlo_Deb_ClientesNEW
    Inherits DevComponents.DotNetBar.Office2007Form

    'NOTA: o procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Controlo_Deb_ClientesNEW))
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.FiltroDataGridView = New System.Windows.Forms.DataGridView()
        Me.ToolStrip2 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripDropDownButton1 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.CódigoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NomeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripTextBox1 = New System.Windows.Forms.ToolStripTextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TCreditosPen = New System.Windows.Forms.TextBox()
        Me.TDividaPen = New System.Windows.Forms.TextBox()
        Me.TPagoPen = New System.Windows.Forms.TextBox()
        Me.TDebitosPen = New System.Windows.Forms.TextBox()
        Me.Controlo_DEbitos_Dentro_ValidadeDataGridView = New System.Windows.Forms.DataGridView()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GbConsulta = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.DtpData_Inicio = New System.Windows.Forms.DateTimePicker()
        Me.BtnOk = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.DtpData_Fim = New System.Windows.Forms.DateTimePicker()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripDropDownButton2 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.NormalToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ComLogotipoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SemLogotipoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AvisoDeCobrançaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AAvisoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BAvisoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CAvisoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TCreditosAtr = New System.Windows.Forms.TextBox()
        Me.Controlo_DEbitos_Fora_ValidadeDataGridView = New System.Windows.Forms.DataGridView()
        Me.TDividaAtr = New System.Windows.Forms.TextBox()
        Me.TPagoAtr = New System.Windows.Forms.TextBox()
        Me.TDebitosAtr = New System.Windows.Forms.TextBox()
        Me.BrirobexDataSet = New Brirobex.BrirobexDataset()
        Me.DOCUMENTO_CBTableAdapter = New Brirobex.BrirobexDatasetTableAdapters.DOCUMENTO_CBTableAdapter()
        Me.TableAdapterManager = New Brirobex.BrirobexDatasetTableAdapters.TableAdapterManager()
        Me.CLIENTESTableAdapter = New Brirobex.BrirobexDatasetTableAdapters.CLIENTESTableAdapter()
        Me.CLIENTESBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.chkContencioso = New System.Windows.Forms.CheckBox()
        Me.ChkNewQuery = New System.Windows.Forms.CheckBox()
        Me.GrpDays = New System.Windows.Forms.GroupBox()
        Me.ChkMoreOrEqualThanDays180 = New System.Windows.Forms.CheckBox()
        Me.GroupBox2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.FiltroDataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.Controlo_DEbitos_Dentro_ValidadeDataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.Controlo_DEbitos_Fora_ValidadeDataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BrirobexDataSet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CLIENTESBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.GrpDays.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox2
        '
        resources.ApplyResources(Me.GroupBox2, "GroupBox2")
        Me.GroupBox2.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox2.Controls.Add(Me.Panel1)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.TabStop = False
        '
        'Panel1
        '
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Controls.Add(Me.FiltroDataGridView)
        Me.Panel1.Controls.Add(Me.ToolStrip2)
        Me.Panel1.Name = "Panel1"
        '
        'FiltroDataGridView
        '
        Me.FiltroDataGridView.AllowUserToAddRows = False
        Me.FiltroDataGridView.AllowUserToDeleteRows = False
        Me.FiltroDataGridView.AllowUserToResizeRows = False
        DataGridViewCellStyle10.BackColor = System.Drawing.Color.Beige
        Me.FiltroDataGridView.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle10
        Me.FiltroDataGridView.BackgroundColor = System.Drawing.SystemColors.Control
        Me.FiltroDataGridView.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.FiltroDataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        resources.ApplyResources(Me.FiltroDataGridView, "FiltroDataGridView")
        Me.FiltroDataGridView.Name = "FiltroDataGridView"
        Me.FiltroDataGridView.ReadOnly = True
        Me.FiltroDataGridView.RowHeadersVisible = False
        Me.FiltroDataGridView.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'ToolStrip2
        '
        resources.ApplyResources(Me.ToolStrip2, "ToolStrip2")
        Me.ToolStrip2.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripDropDownButton1, Me.ToolStripTextBox1})
        Me.ToolStrip2.Name = "ToolStrip2"
        Me.ToolStrip2.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        '
        'ToolStripDropDownButton1
        '
        Me.ToolStripDropDownButton1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CódigoToolStripMenuItem, Me.NomeToolStripMenuItem})
        Me.ToolStripDropDownButton1.Image = Global.Brirobex.My.Resources.Resources.find1
        resources.ApplyResources(Me.ToolStripDropDownButton1, "ToolStripDropDownButton1")
        Me.ToolStripDropDownButton1.Name = "ToolStripDropDownButton1"
        '
        'CódigoToolStripMenuItem
        '
        Me.CódigoToolStripMenuItem.Name = "CódigoToolStripMenuItem"
        resources.ApplyResources(Me.CódigoToolStripMenuItem, "CódigoToolStripMenuItem")
        '
        'NomeToolStripMenuItem
        '
        Me.NomeToolStripMenuItem.Checked = True
        Me.NomeToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.NomeToolStripMenuItem.Name = "NomeToolStripMenuItem"
        resources.ApplyResources(Me.NomeToolStripMenuItem, "NomeToolStripMenuItem")
        '
        'ToolStripTextBox1
        '
        resources.ApplyResources(Me.ToolStripTextBox1, "ToolStripTextBox1")
        Me.ToolStripTextBox1.Name = "ToolStripTextBox1"
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.TCreditosPen)
        Me.GroupBox1.Controls.Add(Me.TDividaPen)
        Me.GroupBox1.Controls.Add(Me.TPagoPen)
        Me.GroupBox1.Controls.Add(Me.TDebitosPen)
        Me.GroupBox1.Controls.Add(Me.Controlo_DEbitos_Dentro_ValidadeDataGridView)
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.Name = "Label10"
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'TCreditosPen
        '
        resources.ApplyResources(Me.TCreditosPen, "TCreditosPen")
        Me.TCreditosPen.Name = "TCreditosPen"
        Me.TCreditosPen.ReadOnly = True
        '
        'TDividaPen
        '
        resources.ApplyResources(Me.TDividaPen, "TDividaPen")
        Me.TDividaPen.Name = "TDividaPen"
        Me.TDividaPen.ReadOnly = True
        '
        'TPagoPen
        '
        resources.ApplyResources(Me.TPagoPen, "TPagoPen")
        Me.TPagoPen.Name = "TPagoPen"
        Me.TPagoPen.ReadOnly = True
        '
        'TDebitosPen
        '
        resources.ApplyResources(Me.TDebitosPen, "TDebitosPen")
        Me.TDebitosPen.Name = "TDebitosPen"
        Me.TDebitosPen.ReadOnly = True
        '
        'Controlo_DEbitos_Dentro_ValidadeDataGridView
        '
        Me.Controlo_DEbitos_Dentro_ValidadeDataGridView.AllowUserToAddRows = False
        Me.Controlo_DEbitos_Dentro_ValidadeDataGridView.AllowUserToDeleteRows = False
        Me.Controlo_DEbitos_Dentro_ValidadeDataGridView.AllowUserToResizeRows = False
        resources.ApplyResources(Me.Controlo_DEbitos_Dentro_ValidadeDataGridView, "Controlo_DEbitos_Dentro_ValidadeDataGridView")
        Me.Controlo_DEbitos_Dentro_ValidadeDataGridView.BackgroundColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle11.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle11.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle11.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle11.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle11.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Controlo_DEbitos_Dentro_ValidadeDataGridView.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle11
        Me.Controlo_DEbitos_Dentro_ValidadeDataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.Controlo_DEbitos_Dentro_ValidadeDataGridView.Name = "Controlo_DEbitos_Dentro_ValidadeDataGridView"
        Me.Controlo_DEbitos_Dentro_ValidadeDataGridView.ReadOnly = True
        Me.Controlo_DEbitos_Dentro_ValidadeDataGridView.RowHeadersVisible = False
        Me.Controlo_DEbitos_Dentro_ValidadeDataGridView.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.Controlo_DEbitos_Dentro_ValidadeDataGridView.RowTemplate.Height = 24
        Me.Controlo_DEbitos_Dentro_ValidadeDataGridView.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Name = "Label1"
        '
        'GbConsulta
        '
        Me.GbConsulta.AutoCompleteCustomSource.AddRange(New String() {resources.GetString("GbConsulta.AutoCompleteCustomSource"), resources.GetString("GbConsulta.AutoCompleteCustomSource1"), resources.GetString("GbConsulta.AutoCompleteCustomSource2")})
        Me.GbConsulta.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.GbConsulta.FormattingEnabled = True
        Me.GbConsulta.Items.AddRange(New Object() {resources.GetString("GbConsulta.Items"), resources.GetString("GbConsulta.Items1"), resources.GetString("GbConsulta.Items2"), resources.GetString("GbConsulta.Items3")})
        resources.ApplyResources(Me.GbConsulta, "GbConsulta")
        Me.GbConsulta.Name = "GbConsulta"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Name = "Label3"
        '
        'DtpData_Inicio
        '
        Me.DtpData_Inicio.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        resources.ApplyResources(Me.DtpData_Inicio, "DtpData_Inicio")
        Me.DtpData_Inicio.Name = "DtpData_Inicio"
        '
        'BtnOk
        '
        resources.ApplyResources(Me.BtnOk, "BtnOk")
        Me.BtnOk.Name = "BtnOk"
        Me.BtnOk.UseVisualStyleBackColor = True
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Name = "Label2"
        '
        'DtpData_Fim
        '
        Me.DtpData_Fim.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        resources.ApplyResources(Me.DtpData_Fim, "DtpData_Fim")
        Me.DtpData_Fim.Name = "DtpData_Fim"
        '
        'ToolStrip1
        '
        resources.ApplyResources(Me.ToolStrip1, "ToolStrip1")
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripDropDownButton2})
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        '
        'ToolStripDropDownButton2
        '
        Me.ToolStripDropDownButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripDropDownButton2.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NormalToolStripMenuItem, Me.AvisoDeCobrançaToolStripMenuItem})
        Me.ToolStripDropDownButton2.Image = Global.Brirobex.My.Resources.Resources.printer1
        resources.ApplyResources(Me.ToolStripDropDownButton2, "ToolStripDropDownButton2")
        Me.ToolStripDropDownButton2.Name = "ToolStripDropDownButton2"
        '
        'NormalToolStripMenuItem
        '
        Me.NormalToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ComLogotipoToolStripMenuItem, Me.SemLogotipoToolStripMenuItem})
        Me.NormalToolStripMenuItem.Name = "NormalToolStripMenuItem"
        resources.ApplyResources(Me.NormalToolStripMenuItem, "NormalToolStripMenuItem")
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
        'AvisoDeCobrançaToolStripMenuItem
        '
        Me.AvisoDeCobrançaToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AAvisoToolStripMenuItem, Me.BAvisoToolStripMenuItem, Me.CAvisoToolStripMenuItem})
        Me.AvisoDeCobrançaToolStripMenuItem.Name = "AvisoDeCobrançaToolStripMenuItem"
        resources.ApplyResources(Me.AvisoDeCobrançaToolStripMenuItem, "AvisoDeCobrançaToolStripMenuItem")
        '
        'AAvisoToolStripMenuItem
        '
        Me.AAvisoToolStripMenuItem.Name = "AAvisoToolStripMenuItem"
        resources.ApplyResources(Me.AAvisoToolStripMenuItem, "AAvisoToolStripMenuItem")
        '
        'BAvisoToolStripMenuItem
        '
        Me.BAvisoToolStripMenuItem.Name = "BAvisoToolStripMenuItem"
        resources.ApplyResources(Me.BAvisoToolStripMenuItem, "BAvisoToolStripMenuItem")
        '
        'CAvisoToolStripMenuItem
        '
        Me.CAvisoToolStripMenuItem.Name = "CAvisoToolStripMenuItem"
        resources.ApplyResources(Me.CAvisoToolStripMenuItem, "CAvisoToolStripMenuItem")
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox3.Controls.Add(Me.Label11)
        Me.GroupBox3.Controls.Add(Me.Label9)
        Me.GroupBox3.Controls.Add(Me.Label6)
        Me.GroupBox3.Controls.Add(Me.Label5)
        Me.GroupBox3.Controls.Add(Me.TCreditosAtr)
        Me.GroupBox3.Controls.Add(Me.Controlo_DEbitos_Fora_ValidadeDataGridView)
        Me.GroupBox3.Controls.Add(Me.TDividaAtr)
        Me.GroupBox3.Controls.Add(Me.TPagoAtr)
        Me.GroupBox3.Controls.Add(Me.TDebitosAtr)
        resources.ApplyResources(Me.GroupBox3, "GroupBox3")
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.TabStop = False
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.Name = "Label11"
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'TCreditosAtr
        '
        resources.ApplyResources(Me.TCreditosAtr, "TCreditosAtr")
        Me.TCreditosAtr.Name = "TCreditosAtr"
        Me.TCreditosAtr.ReadOnly = True
        '
        'Controlo_DEbitos_Fora_ValidadeDataGridView
        '
        Me.Controlo_DEbitos_Fora_ValidadeDataGridView.AllowUserToAddRows = False
        Me.Controlo_DEbitos_Fora_ValidadeDataGridView.AllowUserToDeleteRows = False
        Me.Controlo_DEbitos_Fora_ValidadeDataGridView.AllowUserToResizeRows = False
        resources.ApplyResources(Me.Controlo_DEbitos_Fora_ValidadeDataGridView, "Controlo_DEbitos_Fora_ValidadeDataGridView")
        Me.Controlo_DEbitos_Fora_ValidadeDataGridView.BackgroundColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle12.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle12.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle12.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle12.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle12.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Controlo_DEbitos_Fora_ValidadeDataGridView.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle12
        Me.Controlo_DEbitos_Fora_ValidadeDataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.Controlo_DEbitos_Fora_ValidadeDataGridView.Name = "Controlo_DEbitos_Fora_ValidadeDataGridView"
        Me.Controlo_DEbitos_Fora_ValidadeDataGridView.ReadOnly = True
        Me.Controlo_DEbitos_Fora_ValidadeDataGridView.RowHeadersVisible = False
        Me.Controlo_DEbitos_Fora_ValidadeDataGridView.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.Controlo_DEbitos_Fora_ValidadeDataGridView.RowTemplate.Height = 24
        Me.Controlo_DEbitos_Fora_ValidadeDataGridView.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'TDividaAtr
        '
        resources.ApplyResources(Me.TDividaAtr, "TDividaAtr")
        Me.TDividaAtr.Name = "TDividaAtr"
        Me.TDividaAtr.ReadOnly = True
        '
        'TPagoAtr
        '
        resources.ApplyResources(Me.TPagoAtr, "TPagoAtr")
        Me.TPagoAtr.Name = "TPagoAtr"
        Me.TPagoAtr.ReadOnly = True
        '
        'TDebitosAtr
        '
        resources.ApplyResources(Me.TDebitosAtr, "TDebitosAtr")
        Me.TDebitosAtr.Name = "TDebitosAtr"
        Me.TDebitosAtr.ReadOnly = True
        '
        'BrirobexDataSet
        '
        Me.BrirobexDataSet.DataSetName = "BrirobexDataSet"
        Me.BrirobexDataSet.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'DOCUMENTO_CBTableAdapter
        '
        Me.DOCUMENTO_CBTableAdapter.ClearBeforeFill = True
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
        'CLIENTESTableAdapter
        '
        Me.CLIENTESTableAdapter.ClearBeforeFill = True
        '
        'CLIENTESBindingSource
        '
        Me.CLIENTESBindingSource.DataMember = "CLIENTES"
        Me.CLIENTESBindingSource.DataSource = Me.BrirobexDataSet
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanel1.Controls.Add(Me.GroupBox3, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.GroupBox1, 0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'chkContencioso
        '
        resources.ApplyResources(Me.chkContencioso, "chkContencioso")
        Me.chkContencioso.Name = "chkContencioso"
        Me.chkContencioso.UseVisualStyleBackColor = True
        '
        'ChkNewQuery
        '
        resources.ApplyResources(Me.ChkNewQuery, "ChkNewQuery")
        Me.ChkNewQuery.Name = "ChkNewQuery"
        Me.ChkNewQuery.UseVisualStyleBackColor = True
        '
        'GrpDays
        '
        Me.GrpDays.Controls.Add(Me.ChkMoreOrEqualThanDays180)
        resources.ApplyResources(Me.GrpDays, "GrpDays")
        Me.GrpDays.Name = "GrpDays"
        Me.GrpDays.TabStop = False
        '
        'ChkMoreOrEqualThanDays180
        '
        resources.ApplyResources(Me.ChkMoreOrEqualThanDays180, "ChkMoreOrEqualThanDays180")
        Me.ChkMoreOrEqualThanDays180.Name = "ChkMoreOrEqualThanDays180"
        Me.ChkMoreOrEqualThanDays180.UseVisualStyleBackColor = True
        '
        'Controlo_Deb_ClientesNEW
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.GrpDays)
        Me.Controls.Add(Me.ChkNewQuery)
        Me.Controls.Add(Me.chkContencioso)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.GbConsulta)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.DtpData_Inicio)
        Me.Controls.Add(Me.BtnOk)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.DtpData_Fim)
        Me.Controls.Add(Me.ToolStrip1)
        Me.DoubleBuffered = True
        Me.Name = "Controlo_Deb_ClientesNEW"
        Me.GroupBox2.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.FiltroDataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip2.ResumeLayout(False)
        Me.ToolStrip2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.Controlo_DEbitos_Dentro_ValidadeDataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.Controlo_DEbitos_Fora_ValidadeDataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BrirobexDataSet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CLIENTESBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.GrpDays.ResumeLayout(False)
        Me.GrpDays.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
