Partial Class FrmSerial
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.StaMain = New System.Windows.Forms.StatusStrip()
        Me.LblMainCreated = New System.Windows.Forms.ToolStripStatusLabel()
        Me.LblMainCreatedAt = New System.Windows.Forms.ToolStripStatusLabel()
        Me.LblMainCreatedSeparator = New System.Windows.Forms.ToolStripStatusLabel()
        Me.LblMainCreatedBy = New System.Windows.Forms.ToolStripStatusLabel()
        Me.LblMainSeparator1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.LblMainUpdated = New System.Windows.Forms.ToolStripStatusLabel()
        Me.LblMainUpdatedAt = New System.Windows.Forms.ToolStripStatusLabel()
        Me.LblMainUpdatedSeparator = New System.Windows.Forms.ToolStripStatusLabel()
        Me.LblMainUpdatedBy = New System.Windows.Forms.ToolStripStatusLabel()
        Me.LblMainSeparator2 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.LblMainDeleted = New System.Windows.Forms.ToolStripStatusLabel()
        Me.LblMainDeletedAt = New System.Windows.Forms.ToolStripStatusLabel()
        Me.LblMainDeletedSeparator = New System.Windows.Forms.ToolStripStatusLabel()
        Me.LblMainDeletedBy = New System.Windows.Forms.ToolStripStatusLabel()
        Me.TlbMain = New System.Windows.Forms.ToolStrip()
        Me.BtnSave = New System.Windows.Forms.ToolStripButton()
        Me.BtnDelete = New System.Windows.Forms.ToolStripButton()
        Me.BtnPrint = New System.Windows.Forms.ToolStripButton()
        Me.BtnCancel = New System.Windows.Forms.ToolStripButton()
        Me.GrpSerial = New System.Windows.Forms.GroupBox()
        Me.TxtSerialCode = New System.Windows.Forms.TextBox()
        Me.LblSerialDescription = New System.Windows.Forms.Label()
        Me.LblSerialCode = New System.Windows.Forms.Label()
        Me.TxtSerialDescription = New System.Windows.Forms.TextBox()
        Me.GrpSerialDocType = New System.Windows.Forms.GroupBox()
        Me.DgvSerialDocType1 = New System.Windows.Forms.DataGridView()
        Me.ChkSerialIsDefault = New System.Windows.Forms.CheckBox()
        Me.ChkSerialIsActive = New System.Windows.Forms.CheckBox()
        Me.ChkSerialIsImport = New System.Windows.Forms.CheckBox()
        Me.GrpSerialPeriod = New System.Windows.Forms.GroupBox()
        Me.CmbPeriods = New System.Windows.Forms.ComboBox()
        Me.DtpSerialBeginDate = New System.Windows.Forms.DateTimePicker()
        Me.LblSerialBeginDate = New System.Windows.Forms.Label()
        Me.DtpSerialEndDate = New System.Windows.Forms.DateTimePicker()
        Me.LblSerialEndDate = New System.Windows.Forms.Label()
        Me.ChkSerialIsBoxVAT = New System.Windows.Forms.CheckBox()
        Me.LblSerialType = New System.Windows.Forms.Label()
        Me.CmbTypes = New System.Windows.Forms.ComboBox()
        Me.DgvSerialDocType2 = New System.Windows.Forms.DataGridView()
        Me.TmrCounters = New System.Windows.Forms.Timer(Me.components)
        Me.LblSignedAT = New System.Windows.Forms.Label()
        Me.LblInactive = New System.Windows.Forms.Label()
        Me.LblSystem = New System.Windows.Forms.Label()
        Me.LblControl = New System.Windows.Forms.Label()
        Me.LblInternal = New System.Windows.Forms.Label()
        Me.LblUnsignedAT = New System.Windows.Forms.Label()
        Me.DgcSerialDocTypeID2 = New DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn()
        Me.DgvSerialDocTypeDocTypeID2 = New DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn()
        Me.DgcSerialDocTypeDocTypeCode2 = New DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn()
        Me.DgcSerialDocTypeATDocTypeCode2 = New DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn()
        Me.DgcSerialDocTypeATCode2 = New DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn()
        Me.DgcSerialDocTypeStart2 = New DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn()
        Me.DgcSerialDocTypeCounter2 = New DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn()
        Me.DgcSerialDocTypeCounterUpdated2 = New DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn()
        Me.DgcSerialDocTypeIsActive2 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DgcSerialDocTypeIsDefault2 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DgcSerialDocTypeID1 = New DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn()
        Me.DgvSerialDocTypeDocTypeID1 = New DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn()
        Me.DgcSerialDocTypeDocTypeCode1 = New DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn()
        Me.DgcSerialDocTypeATDocTypeCode1 = New DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn()
        Me.DgcSerialDocTypeATCode1 = New DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn()
        Me.DgcSerialDocTypeStart1 = New DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn()
        Me.DgcSerialDocTypeCounter1 = New DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn()
        Me.DgcSerialDocTypeCounterUpdated1 = New DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn()
        Me.DgcSerialDocTypeIsActive1 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DgcSerialDocTypeIsDefault1 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.CtxSerial2 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.MnuComunicate2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CtxSerial1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.MnuComunicate1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.StaMain.SuspendLayout()
        Me.TlbMain.SuspendLayout()
        Me.GrpSerial.SuspendLayout()
        Me.GrpSerialDocType.SuspendLayout()
        Me.GrpSerialPeriod.SuspendLayout()
        Me.CtxSerial2.SuspendLayout()
        Me.CtxSerial1.SuspendLayout()
        Me.SuspendLayout()
        '
        'StaMain
        '
        Me.StaMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LblMainCreated, Me.LblMainCreatedAt, Me.LblMainCreatedSeparator, Me.LblMainCreatedBy, Me.LblMainSeparator1, Me.LblMainUpdated, Me.LblMainUpdatedAt, Me.LblMainUpdatedSeparator, Me.LblMainUpdatedBy, Me.LblMainSeparator2, Me.LblMainDeleted, Me.LblMainDeletedAt, Me.LblMainDeletedSeparator, Me.LblMainDeletedBy})
        Me.StaMain.Name = "StaMain"
        Me.StaMain.Text = "Sta"
        '
        'LblMainCreated
        '
        Me.LblMainCreated.Name = "LblMainCreated"
        Me.LblMainCreated.Text = "Criado"
        '
        'LblMainCreatedAt
        '
        Me.LblMainCreatedAt.Name = "LblMainCreatedAt"
        Me.LblMainCreatedAt.Text = ""
        '
        'LblMainCreatedSeparator
        '
        Me.LblMainCreatedSeparator.Name = "LblMainCreatedSeparator"
        Me.LblMainCreatedSeparator.Text = "Criado"
        '
        'LblMainCreatedBy
        '
        Me.LblMainCreatedBy.Name = "LblMainCreatedBy"
        Me.LblMainCreatedBy.Text = ""
        '
        'LblMainSeparator1
        '
        Me.LblMainSeparator1.Name = "LblMainSeparator1"
        Me.LblMainSeparator1.Text = ""
        '
        'LblMainUpdated
        '
        Me.LblMainUpdated.Name = "LblMainUpdated"
        Me.LblMainUpdated.Text = "Alterado"
        '
        'LblMainUpdatedAt
        '
        Me.LblMainUpdatedAt.Name = "LblMainUpdatedAt"
        Me.LblMainUpdatedAt.Text = ""
        '
        'LblMainUpdatedSeparator
        '
        Me.LblMainUpdatedSeparator.Name = "LblMainUpdatedSeparator"
        Me.LblMainUpdatedSeparator.Text = "Alterado"
        '
        'LblMainUpdatedBy
        '
        Me.LblMainUpdatedBy.Name = "LblMainUpdatedBy"
        Me.LblMainUpdatedBy.Text = ""
        '
        'LblMainSeparator2
        '
        Me.LblMainSeparator2.Name = "LblMainSeparator2"
        Me.LblMainSeparator2.Text = ""
        '
        'LblMainDeleted
        '
        Me.LblMainDeleted.Name = "LblMainDeleted"
        Me.LblMainDeleted.Text = "Apagado"
        '
        'LblMainDeletedAt
        '
        Me.LblMainDeletedAt.Name = "LblMainDeletedAt"
        Me.LblMainDeletedAt.Text = ""
        '
        'LblMainDeletedSeparator
        '
        Me.LblMainDeletedSeparator.Name = "LblMainDeletedSeparator"
        Me.LblMainDeletedSeparator.Text = "Apagado"
        '
        'LblMainDeletedBy
        '
        Me.LblMainDeletedBy.Name = "LblMainDeletedBy"
        Me.LblMainDeletedBy.Text = ""
        '
        'TlbMain
        '
        Me.TlbMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BtnSave, Me.BtnDelete, Me.BtnPrint, Me.BtnCancel})
        Me.TlbMain.Name = "TlbMain"
        Me.TlbMain.Text = "Tlb"
        '
        'BtnSave
        '
        Me.BtnSave.Name = "BtnSave"
        Me.BtnSave.Text = "Gravar"
        '
        'BtnDelete
        '
        Me.BtnDelete.Name = "BtnDelete"
        Me.BtnDelete.Text = "Apagar"
        '
        'BtnPrint
        '
        Me.BtnPrint.Name = "BtnPrint"
        Me.BtnPrint.Text = "Imprimir"
        '
        'BtnCancel
        '
        Me.BtnCancel.Name = "BtnCancel"
        Me.BtnCancel.Text = "Cancelar"
        '
        'GrpSerial
        '
        Me.GrpSerial.Controls.Add(Me.TxtSerialCode)
        Me.GrpSerial.Controls.Add(Me.LblSerialDescription)
        Me.GrpSerial.Controls.Add(Me.LblSerialCode)
        Me.GrpSerial.Controls.Add(Me.TxtSerialDescription)
        Me.GrpSerial.Location = New System.Drawing.Point(6, 31)
        Me.GrpSerial.Size = New System.Drawing.Size(569, 48)
        Me.GrpSerial.Name = "GrpSerial"
        Me.GrpSerial.Text = "Série"
        '
        'TxtSerialCode
        '
        Me.TxtSerialCode.Location = New System.Drawing.Point(8, 20)
        Me.TxtSerialCode.Size = New System.Drawing.Size(150, 20)
        Me.TxtSerialCode.Name = "TxtSerialCode"
        '
        'LblSerialDescription
        '
        Me.LblSerialDescription.AutoSize = True
        Me.LblSerialDescription.Location = New System.Drawing.Point(172, 20)
        Me.LblSerialDescription.Name = "LblSerialDescription"
        Me.LblSerialDescription.Text = "Série descrição"
        '
        'LblSerialCode
        '
        Me.LblSerialCode.AutoSize = True
        Me.LblSerialCode.Location = New System.Drawing.Point(301, 20)
        Me.LblSerialCode.Name = "LblSerialCode"
        Me.LblSerialCode.Text = "Série código"
        '
        'TxtSerialDescription
        '
        Me.TxtSerialDescription.Location = New System.Drawing.Point(411, 20)
        Me.TxtSerialDescription.Size = New System.Drawing.Size(150, 20)
        Me.TxtSerialDescription.Name = "TxtSerialDescription"
        '
        'GrpSerialDocType
        '
        Me.GrpSerialDocType.Controls.Add(Me.DgvSerialDocType1)
        Me.GrpSerialDocType.Controls.Add(Me.ChkSerialIsDefault)
        Me.GrpSerialDocType.Controls.Add(Me.ChkSerialIsActive)
        Me.GrpSerialDocType.Controls.Add(Me.ChkSerialIsImport)
        Me.GrpSerialDocType.Location = New System.Drawing.Point(6, 85)
        Me.GrpSerialDocType.Size = New System.Drawing.Size(916, 251)
        Me.GrpSerialDocType.Name = "GrpSerialDocType"
        Me.GrpSerialDocType.Text = "Série doc. tipo"
        '
        'DgvSerialDocType1
        '
        Me.DgvSerialDocType1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DgcSerialDocTypeID1, Me.DgvSerialDocTypeDocTypeID1, Me.DgcSerialDocTypeDocTypeCode1, Me.DgcSerialDocTypeATDocTypeCode1, Me.DgcSerialDocTypeATCode1, Me.DgcSerialDocTypeStart1, Me.DgcSerialDocTypeCounter1, Me.DgcSerialDocTypeCounterUpdated1, Me.DgcSerialDocTypeIsActive1, Me.DgcSerialDocTypeIsDefault1})
        Me.DgvSerialDocType1.Location = New System.Drawing.Point(8, 20)
        Me.DgvSerialDocType1.Size = New System.Drawing.Size(900, 200)
        Me.DgvSerialDocType1.Name = "DgvSerialDocType1"
        '
        'ChkSerialIsDefault
        '
        Me.ChkSerialIsDefault.AutoSize = True
        Me.ChkSerialIsDefault.Location = New System.Drawing.Point(8, 226)
        Me.ChkSerialIsDefault.Name = "ChkSerialIsDefault"
        Me.ChkSerialIsDefault.Text = "Série predefinida"
        '
        'ChkSerialIsActive
        '
        Me.ChkSerialIsActive.AutoSize = True
        Me.ChkSerialIsActive.Location = New System.Drawing.Point(160, 226)
        Me.ChkSerialIsActive.Name = "ChkSerialIsActive"
        Me.ChkSerialIsActive.Text = "Série activa"
        '
        'ChkSerialIsImport
        '
        Me.ChkSerialIsImport.AutoSize = True
        Me.ChkSerialIsImport.Location = New System.Drawing.Point(280, 226)
        Me.ChkSerialIsImport.Name = "ChkSerialIsImport"
        Me.ChkSerialIsImport.Text = "Série import"
        '
        'GrpSerialPeriod
        '
        Me.GrpSerialPeriod.Controls.Add(Me.CmbPeriods)
        Me.GrpSerialPeriod.Controls.Add(Me.DtpSerialBeginDate)
        Me.GrpSerialPeriod.Controls.Add(Me.LblSerialBeginDate)
        Me.GrpSerialPeriod.Controls.Add(Me.DtpSerialEndDate)
        Me.GrpSerialPeriod.Controls.Add(Me.LblSerialEndDate)
        Me.GrpSerialPeriod.Controls.Add(Me.ChkSerialIsBoxVAT)
        Me.GrpSerialPeriod.Controls.Add(Me.LblSerialType)
        Me.GrpSerialPeriod.Controls.Add(Me.CmbTypes)
        Me.GrpSerialPeriod.Controls.Add(Me.DgvSerialDocType2)
        Me.GrpSerialPeriod.Controls.Add(Me.LblSignedAT)
        Me.GrpSerialPeriod.Controls.Add(Me.LblInactive)
        Me.GrpSerialPeriod.Controls.Add(Me.LblSystem)
        Me.GrpSerialPeriod.Controls.Add(Me.LblControl)
        Me.GrpSerialPeriod.Controls.Add(Me.LblInternal)
        Me.GrpSerialPeriod.Controls.Add(Me.LblUnsignedAT)
        Me.GrpSerialPeriod.Location = New System.Drawing.Point(6, 342)
        Me.GrpSerialPeriod.Size = New System.Drawing.Size(955, 305)
        Me.GrpSerialPeriod.Name = "GrpSerialPeriod"
        Me.GrpSerialPeriod.Text = "Série período"
        '
        'CmbPeriods
        '
        Me.CmbPeriods.Location = New System.Drawing.Point(8, 20)
        Me.CmbPeriods.Size = New System.Drawing.Size(150, 21)
        Me.CmbPeriods.Name = "CmbPeriods"
        Me.CmbPeriods.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbPeriods.Items.AddRange(New Object() {"", "Anual", "Plurianual"})
        Me.CmbPeriods.SelectedIndex = 0
        '
        'DtpSerialBeginDate
        '
        Me.DtpSerialBeginDate.Location = New System.Drawing.Point(172, 20)
        Me.DtpSerialBeginDate.Size = New System.Drawing.Size(130, 20)
        Me.DtpSerialBeginDate.Name = "DtpSerialBeginDate"
        '
        'LblSerialBeginDate
        '
        Me.LblSerialBeginDate.AutoSize = True
        Me.LblSerialBeginDate.Location = New System.Drawing.Point(316, 20)
        Me.LblSerialBeginDate.Name = "LblSerialBeginDate"
        Me.LblSerialBeginDate.Text = "Série início data"
        '
        'DtpSerialEndDate
        '
        Me.DtpSerialEndDate.Location = New System.Drawing.Point(458, 20)
        Me.DtpSerialEndDate.Size = New System.Drawing.Size(130, 20)
        Me.DtpSerialEndDate.Name = "DtpSerialEndDate"
        '
        'LblSerialEndDate
        '
        Me.LblSerialEndDate.AutoSize = True
        Me.LblSerialEndDate.Location = New System.Drawing.Point(602, 20)
        Me.LblSerialEndDate.Name = "LblSerialEndDate"
        Me.LblSerialEndDate.Text = "Série fim data"
        '
        'ChkSerialIsBoxVAT
        '
        Me.ChkSerialIsBoxVAT.AutoSize = True
        Me.ChkSerialIsBoxVAT.Location = New System.Drawing.Point(725, 20)
        Me.ChkSerialIsBoxVAT.Name = "ChkSerialIsBoxVAT"
        Me.ChkSerialIsBoxVAT.Text = "Série caixa IVA"
        '
        'LblSerialType
        '
        Me.LblSerialType.AutoSize = True
        Me.LblSerialType.Location = New System.Drawing.Point(864, 20)
        Me.LblSerialType.Name = "LblSerialType"
        Me.LblSerialType.Text = "Série tipo"
        '
        'CmbTypes
        '
        Me.CmbTypes.Location = New System.Drawing.Point(8, 47)
        Me.CmbTypes.Size = New System.Drawing.Size(150, 21)
        Me.CmbTypes.Name = "CmbTypes"
        Me.CmbTypes.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbTypes.Items.AddRange(New Object() {"", "Convencional", "Eletrónica"})
        Me.CmbTypes.SelectedIndex = 0
        '
        'DgvSerialDocType2
        '
        Me.DgvSerialDocType2.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DgcSerialDocTypeID2, Me.DgvSerialDocTypeDocTypeID2, Me.DgcSerialDocTypeDocTypeCode2, Me.DgcSerialDocTypeATDocTypeCode2, Me.DgcSerialDocTypeATCode2, Me.DgcSerialDocTypeStart2, Me.DgcSerialDocTypeCounter2, Me.DgcSerialDocTypeCounterUpdated2, Me.DgcSerialDocTypeIsActive2, Me.DgcSerialDocTypeIsDefault2})
        Me.DgvSerialDocType2.Location = New System.Drawing.Point(8, 74)
        Me.DgvSerialDocType2.Size = New System.Drawing.Size(900, 200)
        Me.DgvSerialDocType2.Name = "DgvSerialDocType2"
        '
        'LblSignedAT
        '
        Me.LblSignedAT.AutoSize = True
        Me.LblSignedAT.Location = New System.Drawing.Point(8, 280)
        Me.LblSignedAT.Name = "LblSignedAT"
        Me.LblSignedAT.Text = "Assinada AT"
        '
        'LblInactive
        '
        Me.LblInactive.AutoSize = True
        Me.LblInactive.Location = New System.Drawing.Point(111, 280)
        Me.LblInactive.Name = "LblInactive"
        Me.LblInactive.Text = "Inactiva"
        '
        'LblSystem
        '
        Me.LblSystem.AutoSize = True
        Me.LblSystem.Location = New System.Drawing.Point(195, 280)
        Me.LblSystem.Name = "LblSystem"
        Me.LblSystem.Text = "Sistema"
        '
        'LblControl
        '
        Me.LblControl.AutoSize = True
        Me.LblControl.Location = New System.Drawing.Point(272, 280)
        Me.LblControl.Name = "LblControl"
        Me.LblControl.Text = "Controlo"
        '
        'LblInternal
        '
        Me.LblInternal.AutoSize = True
        Me.LblInternal.Location = New System.Drawing.Point(356, 280)
        Me.LblInternal.Name = "LblInternal"
        Me.LblInternal.Text = "Interna"
        '
        'LblUnsignedAT
        '
        Me.LblUnsignedAT.AutoSize = True
        Me.LblUnsignedAT.Location = New System.Drawing.Point(433, 280)
        Me.LblUnsignedAT.Name = "LblUnsignedAT"
        Me.LblUnsignedAT.Text = "Não assinada AT"
        '
        'DgcSerialDocTypeID2
        '
        Me.DgcSerialDocTypeID2.HeaderText = "ID"
        Me.DgcSerialDocTypeID2.Name = "DgcSerialDocTypeID2"
        '
        'DgvSerialDocTypeDocTypeID2
        '
        Me.DgvSerialDocTypeDocTypeID2.HeaderText = "Doc. tipo ID"
        Me.DgvSerialDocTypeDocTypeID2.Name = "DgvSerialDocTypeDocTypeID2"
        '
        'DgcSerialDocTypeDocTypeCode2
        '
        Me.DgcSerialDocTypeDocTypeCode2.HeaderText = "Doc. tipo código"
        Me.DgcSerialDocTypeDocTypeCode2.Name = "DgcSerialDocTypeDocTypeCode2"
        '
        'DgcSerialDocTypeATDocTypeCode2
        '
        Me.DgcSerialDocTypeATDocTypeCode2.HeaderText = "AT doc. tipo código"
        Me.DgcSerialDocTypeATDocTypeCode2.Name = "DgcSerialDocTypeATDocTypeCode2"
        '
        'DgcSerialDocTypeATCode2
        '
        Me.DgcSerialDocTypeATCode2.HeaderText = "AT código"
        Me.DgcSerialDocTypeATCode2.Name = "DgcSerialDocTypeATCode2"
        '
        'DgcSerialDocTypeStart2
        '
        Me.DgcSerialDocTypeStart2.HeaderText = "Início"
        Me.DgcSerialDocTypeStart2.Name = "DgcSerialDocTypeStart2"
        '
        'DgcSerialDocTypeCounter2
        '
        Me.DgcSerialDocTypeCounter2.HeaderText = "Contador"
        Me.DgcSerialDocTypeCounter2.Name = "DgcSerialDocTypeCounter2"
        '
        'DgcSerialDocTypeCounterUpdated2
        '
        Me.DgcSerialDocTypeCounterUpdated2.HeaderText = "Contador alterado"
        Me.DgcSerialDocTypeCounterUpdated2.Name = "DgcSerialDocTypeCounterUpdated2"
        '
        'DgcSerialDocTypeIsActive2
        '
        Me.DgcSerialDocTypeIsActive2.HeaderText = "Activa"
        Me.DgcSerialDocTypeIsActive2.Name = "DgcSerialDocTypeIsActive2"
        '
        'DgcSerialDocTypeIsDefault2
        '
        Me.DgcSerialDocTypeIsDefault2.HeaderText = "Predefinida"
        Me.DgcSerialDocTypeIsDefault2.Name = "DgcSerialDocTypeIsDefault2"
        '
        'DgcSerialDocTypeID1
        '
        Me.DgcSerialDocTypeID1.HeaderText = "ID"
        Me.DgcSerialDocTypeID1.Name = "DgcSerialDocTypeID1"
        '
        'DgvSerialDocTypeDocTypeID1
        '
        Me.DgvSerialDocTypeDocTypeID1.HeaderText = "Doc. tipo ID"
        Me.DgvSerialDocTypeDocTypeID1.Name = "DgvSerialDocTypeDocTypeID1"
        '
        'DgcSerialDocTypeDocTypeCode1
        '
        Me.DgcSerialDocTypeDocTypeCode1.HeaderText = "Doc. tipo código"
        Me.DgcSerialDocTypeDocTypeCode1.Name = "DgcSerialDocTypeDocTypeCode1"
        '
        'DgcSerialDocTypeATDocTypeCode1
        '
        Me.DgcSerialDocTypeATDocTypeCode1.HeaderText = "AT doc. tipo código"
        Me.DgcSerialDocTypeATDocTypeCode1.Name = "DgcSerialDocTypeATDocTypeCode1"
        '
        'DgcSerialDocTypeATCode1
        '
        Me.DgcSerialDocTypeATCode1.HeaderText = "AT código"
        Me.DgcSerialDocTypeATCode1.Name = "DgcSerialDocTypeATCode1"
        '
        'DgcSerialDocTypeStart1
        '
        Me.DgcSerialDocTypeStart1.HeaderText = "Início"
        Me.DgcSerialDocTypeStart1.Name = "DgcSerialDocTypeStart1"
        '
        'DgcSerialDocTypeCounter1
        '
        Me.DgcSerialDocTypeCounter1.HeaderText = "Contador"
        Me.DgcSerialDocTypeCounter1.Name = "DgcSerialDocTypeCounter1"
        '
        'DgcSerialDocTypeCounterUpdated1
        '
        Me.DgcSerialDocTypeCounterUpdated1.HeaderText = "Contador alterado"
        Me.DgcSerialDocTypeCounterUpdated1.Name = "DgcSerialDocTypeCounterUpdated1"
        '
        'DgcSerialDocTypeIsActive1
        '
        Me.DgcSerialDocTypeIsActive1.HeaderText = "Activa"
        Me.DgcSerialDocTypeIsActive1.Name = "DgcSerialDocTypeIsActive1"
        '
        'DgcSerialDocTypeIsDefault1
        '
        Me.DgcSerialDocTypeIsDefault1.HeaderText = "Predefinida"
        Me.DgcSerialDocTypeIsDefault1.Name = "DgcSerialDocTypeIsDefault1"
        '
        'CtxSerial2
        '
        Me.CtxSerial2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MnuComunicate2})
        Me.CtxSerial2.Name = "CtxSerial2"
        Me.CtxSerial2.Text = "Série"
        '
        'MnuComunicate2
        '
        Me.MnuComunicate2.Name = "MnuComunicate2"
        Me.MnuComunicate2.Text = "Comunicate"
        '
        'CtxSerial1
        '
        Me.CtxSerial1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MnuComunicate1})
        Me.CtxSerial1.Name = "CtxSerial1"
        Me.CtxSerial1.Text = "Série"
        '
        'MnuComunicate1
        '
        Me.MnuComunicate1.Name = "MnuComunicate1"
        Me.MnuComunicate1.Text = "Comunicate"
        '
        'FrmSerial
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(967, 680)
        Me.Controls.Add(Me.GrpSerialPeriod)
        Me.Controls.Add(Me.GrpSerialDocType)
        Me.Controls.Add(Me.GrpSerial)
        Me.Controls.Add(Me.TlbMain)
        Me.Controls.Add(Me.StaMain)
        Me.Name = "FrmSerial"
        Me.Text = "Série"
        Me.CtxSerial1.ResumeLayout(False)
        Me.CtxSerial1.PerformLayout()
        Me.CtxSerial2.ResumeLayout(False)
        Me.CtxSerial2.PerformLayout()
        Me.GrpSerialPeriod.ResumeLayout(False)
        Me.GrpSerialPeriod.PerformLayout()
        Me.GrpSerialDocType.ResumeLayout(False)
        Me.GrpSerialDocType.PerformLayout()
        Me.GrpSerial.ResumeLayout(False)
        Me.GrpSerial.PerformLayout()
        Me.TlbMain.ResumeLayout(False)
        Me.TlbMain.PerformLayout()
        Me.StaMain.ResumeLayout(False)
        Me.StaMain.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
