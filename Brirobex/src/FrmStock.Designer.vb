Partial Class FrmStock
    Inherits System.Windows.Forms.Form

    'NOTA: o procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim LblStockHeaderModified As System.Windows.Forms.Label
        Dim LblStockHeaderCreated As System.Windows.Forms.Label
        Dim LblStockHeaderCode As System.Windows.Forms.Label
        Dim LblStockHeaderDocDate As System.Windows.Forms.Label
        Dim LblStockHeaderEntityCode As System.Windows.Forms.Label
        Dim LblStockHeaderDocCode As System.Windows.Forms.Label
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.BtnToolbarPrintLogo1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.BtnToolbarPrintLogo0 = New System.Windows.Forms.ToolStripMenuItem()
        Me.BtnToolbarPrintList = New System.Windows.Forms.ToolStripMenuItem()
        Me.BtnToolbarCreateNew = New System.Windows.Forms.ToolStripMenuItem()
        Me.BtnToolbarCreateDevolucao = New System.Windows.Forms.ToolStripMenuItem()
        Me.TstStock = New System.Windows.Forms.ToolStrip()
        Me.BtnToolbarCancel = New System.Windows.Forms.ToolStripButton()
        Me.PnlDetail = New System.Windows.Forms.Panel()
        Me.DgvStockBody = New System.Windows.Forms.DataGridView()
        Me.TxtStockHeaderDocCode = New System.Windows.Forms.TextBox()
        Me.LblStockHeaderType = New System.Windows.Forms.Label()
        Me.TxtStockHeaderModified = New System.Windows.Forms.TextBox()
        Me.TxtStockHeaderCreated = New System.Windows.Forms.TextBox()
        Me.TxtStockHeaderEntityName = New System.Windows.Forms.TextBox()
        Me.TxtStockHeaderCode = New System.Windows.Forms.TextBox()
        Me.TxtStockHeaderEntityCode = New System.Windows.Forms.TextBox()
        Me.DtpStockHeaderDocDate = New System.Windows.Forms.DateTimePicker()
        Me.PnlList = New System.Windows.Forms.Panel()
        Me.SgcStockHeader = New DevComponents.DotNetBar.SuperGrid.SuperGridControl()
        Me.CmsStock = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CmsiRastrear = New System.Windows.Forms.ToolStripMenuItem()
        Me.CmsiNSD = New System.Windows.Forms.ToolStripMenuItem()
        Me.CmsiNRSArchive = New System.Windows.Forms.ToolStripMenuItem()
        Me.CmsiNPS = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuStock = New System.Windows.Forms.MenuStrip()
        Me.tsmiValued = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiTracking = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiTALNENIX = New System.Windows.Forms.ToolStripMenuItem()
        Me.TxtLegend = New System.Windows.Forms.ToolStripTextBox()
        Me.LblStockFind = New System.Windows.Forms.ToolStripMenuItem()
        Me.CmbStockMaxRowsFilter = New System.Windows.Forms.ToolStripComboBox()
        Me.CmbStockTypeFilter = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripMenuItem()
        LblStockHeaderModified = New System.Windows.Forms.Label()
        LblStockHeaderCreated = New System.Windows.Forms.Label()
        LblStockHeaderCode = New System.Windows.Forms.Label()
        LblStockHeaderDocDate = New System.Windows.Forms.Label()
        LblStockHeaderEntityCode = New System.Windows.Forms.Label()
        LblStockHeaderDocCode = New System.Windows.Forms.Label()
        Me.TstStock.SuspendLayout()
        Me.PnlDetail.SuspendLayout()
        CType(Me.DgvStockBody, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PnlList.SuspendLayout()
        Me.CmsStock.SuspendLayout()
        Me.MnuStock.SuspendLayout()
        Me.SuspendLayout()
        '
        'LblStockHeaderModified
        '
        LblStockHeaderModified.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        LblStockHeaderModified.AutoSize = True
        LblStockHeaderModified.ImeMode = System.Windows.Forms.ImeMode.NoControl
        LblStockHeaderModified.Location = New System.Drawing.Point(45, 565)
        LblStockHeaderModified.Name = "LblStockHeaderModified"
        LblStockHeaderModified.Size = New System.Drawing.Size(62, 13)
        LblStockHeaderModified.TabIndex = 48
        LblStockHeaderModified.Text = "Modificado:"
        '
        'LblStockHeaderCreated
        '
        LblStockHeaderCreated.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        LblStockHeaderCreated.AutoSize = True
        LblStockHeaderCreated.ImeMode = System.Windows.Forms.ImeMode.NoControl
        LblStockHeaderCreated.Location = New System.Drawing.Point(67, 539)
        LblStockHeaderCreated.Name = "LblStockHeaderCreated"
        LblStockHeaderCreated.Size = New System.Drawing.Size(40, 13)
        LblStockHeaderCreated.TabIndex = 47
        LblStockHeaderCreated.Text = "Criado:"
        '
        'LblStockHeaderCode
        '
        LblStockHeaderCode.AutoSize = True
        LblStockHeaderCode.ForeColor = System.Drawing.Color.Black
        LblStockHeaderCode.ImeMode = System.Windows.Forms.ImeMode.NoControl
        LblStockHeaderCode.Location = New System.Drawing.Point(12, 19)
        LblStockHeaderCode.Name = "LblStockHeaderCode"
        LblStockHeaderCode.Size = New System.Drawing.Size(43, 13)
        LblStockHeaderCode.TabIndex = 2
        LblStockHeaderCode.Text = "Codigo:"
        '
        'LblStockHeaderDocDate
        '
        LblStockHeaderDocDate.AutoSize = True
        LblStockHeaderDocDate.ForeColor = System.Drawing.Color.Black
        LblStockHeaderDocDate.ImeMode = System.Windows.Forms.ImeMode.NoControl
        LblStockHeaderDocDate.Location = New System.Drawing.Point(474, 19)
        LblStockHeaderDocDate.Name = "LblStockHeaderDocDate"
        LblStockHeaderDocDate.Size = New System.Drawing.Size(91, 13)
        LblStockHeaderDocDate.TabIndex = 6
        LblStockHeaderDocDate.Text = "Data Documento:"
        '
        'LblStockHeaderEntityCode
        '
        LblStockHeaderEntityCode.AutoSize = True
        LblStockHeaderEntityCode.ForeColor = System.Drawing.Color.Black
        LblStockHeaderEntityCode.ImeMode = System.Windows.Forms.ImeMode.NoControl
        LblStockHeaderEntityCode.Location = New System.Drawing.Point(291, 49)
        LblStockHeaderEntityCode.Name = "LblStockHeaderEntityCode"
        LblStockHeaderEntityCode.Size = New System.Drawing.Size(55, 13)
        LblStockHeaderEntityCode.TabIndex = 8
        LblStockHeaderEntityCode.Text = "Entidade :"
        '
        'LblStockHeaderDocCode
        '
        LblStockHeaderDocCode.AutoSize = True
        LblStockHeaderDocCode.ForeColor = System.Drawing.Color.Black
        LblStockHeaderDocCode.ImeMode = System.Windows.Forms.ImeMode.NoControl
        LblStockHeaderDocCode.Location = New System.Drawing.Point(115, 49)
        LblStockHeaderDocCode.Name = "LblStockHeaderDocCode"
        LblStockHeaderDocCode.Size = New System.Drawing.Size(65, 13)
        LblStockHeaderDocCode.TabIndex = 55
        LblStockHeaderDocCode.Text = "Documento:"
        '
        'BtnToolbarPrintLogo1
        '
        Me.BtnToolbarPrintLogo1.Name = "BtnToolbarPrintLogo1"
        Me.BtnToolbarPrintLogo1.Size = New System.Drawing.Size(151, 22)
        Me.BtnToolbarPrintLogo1.Text = "Com Logotipo"
        '
        'BtnToolbarPrintLogo0
        '
        Me.BtnToolbarPrintLogo0.Name = "BtnToolbarPrintLogo0"
        Me.BtnToolbarPrintLogo0.Size = New System.Drawing.Size(151, 22)
        Me.BtnToolbarPrintLogo0.Text = "Sem Logotipo"
        '
        'BtnToolbarPrintList
        '
        Me.BtnToolbarPrintList.Name = "BtnToolbarPrintList"
        Me.BtnToolbarPrintList.Size = New System.Drawing.Size(151, 22)
        Me.BtnToolbarPrintList.Text = "Listagem "
        '
        'BtnToolbarCreateNew
        '
        Me.BtnToolbarCreateNew.Name = "BtnToolbarCreateNew"
        Me.BtnToolbarCreateNew.Size = New System.Drawing.Size(221, 22)
        Me.BtnToolbarCreateNew.Text = "Pagamento"
        '
        'BtnToolbarCreateDevolucao
        '
        Me.BtnToolbarCreateDevolucao.Name = "BtnToolbarCreateDevolucao"
        Me.BtnToolbarCreateDevolucao.Size = New System.Drawing.Size(221, 22)
        Me.BtnToolbarCreateDevolucao.Text = "Devolução de Cheque/Letra"
        '
        'TstStock
        '
        Me.TstStock.AllowMerge = False
        Me.TstStock.BackColor = System.Drawing.Color.Transparent
        Me.TstStock.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.TstStock.Dock = System.Windows.Forms.DockStyle.Left
        Me.TstStock.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.TstStock.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.TstStock.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BtnToolbarCancel})
        Me.TstStock.Location = New System.Drawing.Point(0, 0)
        Me.TstStock.Name = "TstStock"
        Me.TstStock.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.TstStock.Size = New System.Drawing.Size(37, 598)
        Me.TstStock.TabIndex = 13
        Me.TstStock.Text = "ToolStrip1"
        '
        'BtnToolbarCancel
        '
        Me.BtnToolbarCancel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BtnToolbarCancel.Image = My.Resources.Resources.cancel
        Me.BtnToolbarCancel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnToolbarCancel.Name = "BtnToolbarCancel"
        Me.BtnToolbarCancel.Size = New System.Drawing.Size(34, 36)
        Me.BtnToolbarCancel.Text = "Cancelar"
        '
        'PnlDetail
        '
        Me.PnlDetail.BackColor = System.Drawing.Color.Transparent
        Me.PnlDetail.Controls.Add(Me.DgvStockBody)
        Me.PnlDetail.Controls.Add(LblStockHeaderDocCode)
        Me.PnlDetail.Controls.Add(Me.TxtStockHeaderDocCode)
        Me.PnlDetail.Controls.Add(Me.LblStockHeaderType)
        Me.PnlDetail.Controls.Add(LblStockHeaderModified)
        Me.PnlDetail.Controls.Add(Me.TxtStockHeaderModified)
        Me.PnlDetail.Controls.Add(LblStockHeaderCreated)
        Me.PnlDetail.Controls.Add(Me.TxtStockHeaderCreated)
        Me.PnlDetail.Controls.Add(Me.TxtStockHeaderEntityName)
        Me.PnlDetail.Controls.Add(LblStockHeaderCode)
        Me.PnlDetail.Controls.Add(Me.TxtStockHeaderCode)
        Me.PnlDetail.Controls.Add(Me.TxtStockHeaderEntityCode)
        Me.PnlDetail.Controls.Add(LblStockHeaderDocDate)
        Me.PnlDetail.Controls.Add(Me.DtpStockHeaderDocDate)
        Me.PnlDetail.Controls.Add(LblStockHeaderEntityCode)
        Me.PnlDetail.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PnlDetail.Location = New System.Drawing.Point(37, 0)
        Me.PnlDetail.Name = "PnlDetail"
        Me.PnlDetail.Size = New System.Drawing.Size(981, 598)
        Me.PnlDetail.TabIndex = 15
        '
        'DgvStockBody
        '
        Me.DgvStockBody.AllowUserToAddRows = False
        Me.DgvStockBody.AllowUserToDeleteRows = False
        Me.DgvStockBody.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.Beige
        Me.DgvStockBody.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.DgvStockBody.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DgvStockBody.BackgroundColor = System.Drawing.SystemColors.Control
        Me.DgvStockBody.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DgvStockBody.DefaultCellStyle = DataGridViewCellStyle2
        Me.DgvStockBody.Location = New System.Drawing.Point(15, 72)
        Me.DgvStockBody.MultiSelect = False
        Me.DgvStockBody.Name = "DgvStockBody"
        Me.DgvStockBody.RowHeadersVisible = False
        Me.DgvStockBody.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.DgvStockBody.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DgvStockBody.Size = New System.Drawing.Size(954, 458)
        Me.DgvStockBody.TabIndex = 35
        '
        'TxtStockHeaderDocCode
        '
        Me.TxtStockHeaderDocCode.Location = New System.Drawing.Point(186, 46)
        Me.TxtStockHeaderDocCode.Name = "TxtStockHeaderDocCode"
        Me.TxtStockHeaderDocCode.ReadOnly = True
        Me.TxtStockHeaderDocCode.Size = New System.Drawing.Size(90, 20)
        Me.TxtStockHeaderDocCode.TabIndex = 56
        Me.TxtStockHeaderDocCode.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LblStockHeaderType
        '
        Me.LblStockHeaderType.AutoSize = True
        Me.LblStockHeaderType.BackColor = System.Drawing.Color.Gray
        Me.LblStockHeaderType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.LblStockHeaderType.ForeColor = System.Drawing.Color.White
        Me.LblStockHeaderType.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LblStockHeaderType.Location = New System.Drawing.Point(903, 19)
        Me.LblStockHeaderType.Name = "LblStockHeaderType"
        Me.LblStockHeaderType.Size = New System.Drawing.Size(60, 13)
        Me.LblStockHeaderType.TabIndex = 54
        Me.LblStockHeaderType.Text = "IN / OUT"
        '
        'TxtStockHeaderModified
        '
        Me.TxtStockHeaderModified.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtStockHeaderModified.Location = New System.Drawing.Point(113, 562)
        Me.TxtStockHeaderModified.Name = "TxtStockHeaderModified"
        Me.TxtStockHeaderModified.ReadOnly = True
        Me.TxtStockHeaderModified.Size = New System.Drawing.Size(856, 20)
        Me.TxtStockHeaderModified.TabIndex = 49
        '
        'TxtStockHeaderCreated
        '
        Me.TxtStockHeaderCreated.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtStockHeaderCreated.Location = New System.Drawing.Point(113, 536)
        Me.TxtStockHeaderCreated.Name = "TxtStockHeaderCreated"
        Me.TxtStockHeaderCreated.ReadOnly = True
        Me.TxtStockHeaderCreated.Size = New System.Drawing.Size(856, 20)
        Me.TxtStockHeaderCreated.TabIndex = 48
        '
        'TxtStockHeaderEntityName
        '
        Me.TxtStockHeaderEntityName.Location = New System.Drawing.Point(471, 46)
        Me.TxtStockHeaderEntityName.Name = "TxtStockHeaderEntityName"
        Me.TxtStockHeaderEntityName.ReadOnly = True
        Me.TxtStockHeaderEntityName.Size = New System.Drawing.Size(498, 20)
        Me.TxtStockHeaderEntityName.TabIndex = 9
        '
        'TxtStockHeaderCode
        '
        Me.TxtStockHeaderCode.Location = New System.Drawing.Point(113, 16)
        Me.TxtStockHeaderCode.Name = "TxtStockHeaderCode"
        Me.TxtStockHeaderCode.ReadOnly = True
        Me.TxtStockHeaderCode.Size = New System.Drawing.Size(163, 20)
        Me.TxtStockHeaderCode.TabIndex = 3
        Me.TxtStockHeaderCode.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TxtStockHeaderEntityCode
        '
        Me.TxtStockHeaderEntityCode.Location = New System.Drawing.Point(368, 46)
        Me.TxtStockHeaderEntityCode.Name = "TxtStockHeaderEntityCode"
        Me.TxtStockHeaderEntityCode.ReadOnly = True
        Me.TxtStockHeaderEntityCode.Size = New System.Drawing.Size(88, 20)
        Me.TxtStockHeaderEntityCode.TabIndex = 5
        '
        'DtpStockHeaderDocDate
        '
        Me.DtpStockHeaderDocDate.Enabled = False
        Me.DtpStockHeaderDocDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DtpStockHeaderDocDate.Location = New System.Drawing.Point(575, 15)
        Me.DtpStockHeaderDocDate.Name = "DtpStockHeaderDocDate"
        Me.DtpStockHeaderDocDate.Size = New System.Drawing.Size(89, 20)
        Me.DtpStockHeaderDocDate.TabIndex = 7
        '
        'PnlList
        '
        Me.PnlList.Controls.Add(Me.SgcStockHeader)
        Me.PnlList.Controls.Add(Me.MnuStock)
        Me.PnlList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PnlList.Location = New System.Drawing.Point(37, 0)
        Me.PnlList.Name = "PnlList"
        Me.PnlList.Size = New System.Drawing.Size(981, 598)
        Me.PnlList.TabIndex = 16
        '
        'SgcStockHeader
        '
        Me.SgcStockHeader.ContextMenuStrip = Me.CmsStock
        Me.SgcStockHeader.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SgcStockHeader.FilterExprColors.SysFunction = System.Drawing.Color.DarkRed
        Me.SgcStockHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SgcStockHeader.LicenseKey = "YOUR-LICENSE-KEY"
        Me.SgcStockHeader.Location = New System.Drawing.Point(0, 0)
        Me.SgcStockHeader.Name = "SgcStockHeader"
        '
        '
        '
        Me.SgcStockHeader.PrimaryGrid.AllowEdit = False
        Me.SgcStockHeader.PrimaryGrid.AllowNullCellMerge = False
        Me.SgcStockHeader.PrimaryGrid.EnableColumnFiltering = True
        Me.SgcStockHeader.PrimaryGrid.EnableFiltering = True
        Me.SgcStockHeader.PrimaryGrid.EnableRowFiltering = True
        Me.SgcStockHeader.PrimaryGrid.Filter.Visible = True
        Me.SgcStockHeader.PrimaryGrid.FilterMatchType = DevComponents.DotNetBar.SuperGrid.FilterMatchType.RegularExpressions
        Me.SgcStockHeader.PrimaryGrid.Footer.Visible = False
        Me.SgcStockHeader.PrimaryGrid.GroupByRow.Visible = True
        Me.SgcStockHeader.PrimaryGrid.GroupByRow.WatermarkText = "Arrastar para aqui a coluna a agrupar"
        Me.SgcStockHeader.PrimaryGrid.PrimaryColumnIndex = 35
        Me.SgcStockHeader.PrimaryGrid.SelectionGranularity = DevComponents.DotNetBar.SuperGrid.SelectionGranularity.Row
        Me.SgcStockHeader.PrimaryGrid.ShowTreeButtons = True
        Me.SgcStockHeader.PrimaryGrid.ShowTreeLines = True
        Me.SgcStockHeader.PrimaryGrid.UseAlternateRowStyle = True
        Me.SgcStockHeader.Size = New System.Drawing.Size(981, 571)
        Me.SgcStockHeader.TabIndex = 29
        Me.SgcStockHeader.Text = "SuperGridControl1"
        '
        'CmsStock
        '
        Me.CmsStock.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CmsiRastrear, Me.CmsiNSD, Me.CmsiNRSArchive, Me.CmsiNPS})
        Me.CmsStock.Name = "CmsStock"
        Me.CmsStock.Size = New System.Drawing.Size(273, 92)
        '
        'CmsiRastrear
        '
        Me.CmsiRastrear.Name = "CmsiRastrear"
        Me.CmsiRastrear.Size = New System.Drawing.Size(272, 22)
        Me.CmsiRastrear.Text = "* - Rastrear"
        '
        'CmsiNSD
        '
        Me.CmsiNSD.Name = "CmsiNSD"
        Me.CmsiNSD.Size = New System.Drawing.Size(272, 22)
        Me.CmsiNSD.Text = "I - Criar Nota de Stock Danificado"
        '
        'CmsiNRSArchive
        '
        Me.CmsiNRSArchive.Name = "CmsiNRSArchive"
        Me.CmsiNRSArchive.Size = New System.Drawing.Size(272, 22)
        Me.CmsiNRSArchive.Text = "R - Arquivar Requisição de Stock"
        '
        'CmsiNPS
        '
        Me.CmsiNPS.Name = "CmsiNPS"
        Me.CmsiNPS.Size = New System.Drawing.Size(272, 22)
        Me.CmsiNPS.Text = "R - Encomendar Requisições de Stock"
        '
        'MnuStock
        '
        Me.MnuStock.AllowMerge = False
        Me.MnuStock.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.MnuStock.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiTracking, Me.tsmiValued, Me.tsmiTALNENIX, Me.TxtLegend, Me.LblStockFind, Me.CmbStockMaxRowsFilter, Me.CmbStockTypeFilter})
        Me.MnuStock.Location = New System.Drawing.Point(0, 571)
        Me.MnuStock.Name = "MnuStock"
        Me.MnuStock.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.MnuStock.Size = New System.Drawing.Size(981, 27)
        Me.MnuStock.TabIndex = 12
        Me.MnuStock.Text = "MenuStrip2"
        '
        'tsmiValued
        '
        Me.tsmiValued.Enabled = False
        Me.tsmiValued.Image = My.Resources.Resources.Coin_icon
        Me.tsmiValued.Name = "tsmiValued"
        Me.tsmiValued.Size = New System.Drawing.Size(89, 23)
        Me.tsmiValued.Text = "Valorizado"
        '
        'tsmiTracking
        '
        Me.tsmiTracking.Image = My.Resources.Resources.LorryGreen
        Me.tsmiTracking.Name = "tsmiTracking"
        Me.tsmiTracking.Size = New System.Drawing.Size(77, 23)
        Me.tsmiTracking.Text = "Rastreio"
        '
        'tsmiTALNENIX
        '
        Me.tsmiTALNENIX.Enabled = False
        Me.tsmiTALNENIX.Image = My.Resources.Resources.dollar
        Me.tsmiTALNENIX.Name = "tsmiTALNENIX"
        Me.tsmiTALNENIX.Size = New System.Drawing.Size(61, 23)
        Me.tsmiTALNENIX.Text = "CMV"
        '
        'TxtLegend
        '
        Me.TxtLegend.Enabled = False
        Me.TxtLegend.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.TxtLegend.Name = "TxtLegend"
        Me.TxtLegend.Size = New System.Drawing.Size(400, 23)
        '
        'LblStockFind
        '
        Me.LblStockFind.Image = My.Resources.Resources.find1
        Me.LblStockFind.Name = "LblStockFind"
        Me.LblStockFind.Size = New System.Drawing.Size(81, 23)
        Me.LblStockFind.Text = "&Pesquisa"
        '
        'CmbStockMaxRowsFilter
        '
        Me.CmbStockMaxRowsFilter.Name = "CmbStockMaxRowsFilter"
        Me.CmbStockMaxRowsFilter.Size = New System.Drawing.Size(121, 23)
        '
        'CmbStockTypeFilter
        '
        Me.CmbStockTypeFilter.Name = "CmbStockTypeFilter"
        Me.CmbStockTypeFilter.Size = New System.Drawing.Size(121, 23)
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(151, 22)
        Me.ToolStripMenuItem3.Text = "Com Logotipo"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(151, 22)
        Me.ToolStripMenuItem4.Text = "Sem Logotipo"
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(151, 22)
        Me.ToolStripMenuItem5.Text = "Listagem "
        '
        'FrmStock
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1018, 598)
        Me.Controls.Add(Me.PnlList)
        Me.Controls.Add(Me.PnlDetail)
        Me.Controls.Add(Me.TstStock)
        Me.Name = "FrmStock"
        Me.Text = "Documentos de Stock"
        Me.TstStock.ResumeLayout(False)
        Me.TstStock.PerformLayout()
        Me.PnlDetail.ResumeLayout(False)
        Me.PnlDetail.PerformLayout()
        CType(Me.DgvStockBody, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PnlList.ResumeLayout(False)
        Me.PnlList.PerformLayout()
        Me.CmsStock.ResumeLayout(False)
        Me.MnuStock.ResumeLayout(False)
        Me.MnuStock.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BtnToolbarPrintLogo1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BtnToolbarPrintLogo0 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BtnToolbarPrintList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BtnToolbarCreateNew As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BtnToolbarCreateDevolucao As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TstStock As System.Windows.Forms.ToolStrip
    Friend WithEvents PnlDetail As System.Windows.Forms.Panel
    Friend WithEvents LblStockHeaderType As System.Windows.Forms.Label
    Friend WithEvents TxtStockHeaderModified As System.Windows.Forms.TextBox
    Friend WithEvents TxtStockHeaderCreated As System.Windows.Forms.TextBox
    Friend WithEvents TxtStockHeaderEntityName As System.Windows.Forms.TextBox
    Friend WithEvents DgvStockBody As System.Windows.Forms.DataGridView
    Friend WithEvents TxtStockHeaderCode As System.Windows.Forms.TextBox
    Friend WithEvents TxtStockHeaderEntityCode As System.Windows.Forms.TextBox
    Friend WithEvents DtpStockHeaderDocDate As System.Windows.Forms.DateTimePicker

End Class
