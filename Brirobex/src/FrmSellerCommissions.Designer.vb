Partial Class FrmSellerCommissions
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.GrpActions = New System.Windows.Forms.GroupBox()
        Me.BtnPrint = New System.Windows.Forms.Button()
        Me.BtnCommissionsPaymentSave = New System.Windows.Forms.Button()
        Me.LblMonth = New System.Windows.Forms.Label()
        Me.LblYear = New System.Windows.Forms.Label()
        Me.LblSeller = New System.Windows.Forms.Label()
        Me.CmbMonth = New System.Windows.Forms.ComboBox()
        Me.CmbYear = New System.Windows.Forms.ComboBox()
        Me.CmbSeller = New System.Windows.Forms.ComboBox()
        Me.DgvData = New System.Windows.Forms.DataGridView()
        Me.ToolStrip2 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripLabel6 = New System.Windows.Forms.ToolStripLabel()
        Me.BtnSalesQuery = New System.Windows.Forms.ToolStripButton()
        Me.BtnCommissionsPaymentQuery = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripLabel2 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripLabel3 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripLabel7 = New System.Windows.Forms.ToolStripLabel()
        Me.BtnDocumentSellerCheck = New System.Windows.Forms.ToolStripButton()
        Me.BtnCreditNotesPaymentCheck = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripLabel8 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripLabel9 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripLabel10 = New System.Windows.Forms.ToolStripLabel()
        Me.BtnSalesProcessor = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripLabel4 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripLabel11 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripLabel12 = New System.Windows.Forms.ToolStripLabel()
        Me.BtnCommissionsPayment = New System.Windows.Forms.ToolStripButton()
        Me.LblSubtitles = New System.Windows.Forms.Label()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel9 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.LblStatusData004 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.LblStatusLabel004 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.LblStatusData003 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.LblStatusLabel003 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.LblStatusData002 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.LblStatusLabel002 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.LblStatusData001 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.LblStatusLabel001 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.GrpActions.SuspendLayout()
        CType(Me.DgvData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip2.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GrpActions
        '
        Me.GrpActions.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.GrpActions.Controls.Add(Me.BtnPrint)
        Me.GrpActions.Controls.Add(Me.BtnCommissionsPaymentSave)
        Me.GrpActions.Controls.Add(Me.LblMonth)
        Me.GrpActions.Controls.Add(Me.LblYear)
        Me.GrpActions.Controls.Add(Me.LblSeller)
        Me.GrpActions.Controls.Add(Me.CmbMonth)
        Me.GrpActions.Controls.Add(Me.CmbYear)
        Me.GrpActions.Controls.Add(Me.CmbSeller)
        Me.GrpActions.Controls.Add(Me.DgvData)
        Me.GrpActions.Location = New System.Drawing.Point(12, 76)
        Me.GrpActions.Name = "GrpActions"
        Me.GrpActions.Size = New System.Drawing.Size(960, 473)
        Me.GrpActions.TabIndex = 2
        Me.GrpActions.TabStop = False
        '
        'BtnPrint
        '
        Me.BtnPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.BtnPrint.BackgroundImage = My.Resources.Resources.printer1
        Me.BtnPrint.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.BtnPrint.Location = New System.Drawing.Point(6, 435)
        Me.BtnPrint.Name = "BtnPrint"
        Me.BtnPrint.Size = New System.Drawing.Size(47, 23)
        Me.BtnPrint.TabIndex = 12
        Me.BtnPrint.UseVisualStyleBackColor = True
        '
        'BtnCommissionsPaymentSave
        '
        Me.BtnCommissionsPaymentSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnCommissionsPaymentSave.BackgroundImage = My.Resources.Resources.save
        Me.BtnCommissionsPaymentSave.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.BtnCommissionsPaymentSave.Location = New System.Drawing.Point(907, 435)
        Me.BtnCommissionsPaymentSave.Name = "BtnCommissionsPaymentSave"
        Me.BtnCommissionsPaymentSave.Size = New System.Drawing.Size(47, 23)
        Me.BtnCommissionsPaymentSave.TabIndex = 11
        Me.BtnCommissionsPaymentSave.UseVisualStyleBackColor = True
        '
        'LblMonth
        '
        Me.LblMonth.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LblMonth.AutoSize = True
        Me.LblMonth.Location = New System.Drawing.Point(904, 13)
        Me.LblMonth.Name = "LblMonth"
        Me.LblMonth.Size = New System.Drawing.Size(27, 13)
        Me.LblMonth.TabIndex = 10
        Me.LblMonth.Text = "Mês"
        '
        'LblYear
        '
        Me.LblYear.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LblYear.AutoSize = True
        Me.LblYear.Location = New System.Drawing.Point(841, 13)
        Me.LblYear.Name = "LblYear"
        Me.LblYear.Size = New System.Drawing.Size(26, 13)
        Me.LblYear.TabIndex = 9
        Me.LblYear.Text = "Ano"
        '
        'LblSeller
        '
        Me.LblSeller.AutoSize = True
        Me.LblSeller.Location = New System.Drawing.Point(6, 32)
        Me.LblSeller.Name = "LblSeller"
        Me.LblSeller.Size = New System.Drawing.Size(53, 13)
        Me.LblSeller.TabIndex = 8
        Me.LblSeller.Text = "Vendedor"
        '
        'CmbMonth
        '
        Me.CmbMonth.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CmbMonth.FormattingEnabled = True
        Me.CmbMonth.Location = New System.Drawing.Point(907, 29)
        Me.CmbMonth.Name = "CmbMonth"
        Me.CmbMonth.Size = New System.Drawing.Size(47, 21)
        Me.CmbMonth.TabIndex = 7
        '
        'CmbYear
        '
        Me.CmbYear.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CmbYear.FormattingEnabled = True
        Me.CmbYear.Location = New System.Drawing.Point(844, 29)
        Me.CmbYear.Name = "CmbYear"
        Me.CmbYear.Size = New System.Drawing.Size(57, 21)
        Me.CmbYear.TabIndex = 6
        '
        'CmbSeller
        '
        Me.CmbSeller.FormattingEnabled = True
        Me.CmbSeller.Location = New System.Drawing.Point(65, 29)
        Me.CmbSeller.Name = "CmbSeller"
        Me.CmbSeller.Size = New System.Drawing.Size(207, 21)
        Me.CmbSeller.TabIndex = 5
        '
        'DgvData
        '
        Me.DgvData.AllowUserToAddRows = False
        Me.DgvData.AllowUserToDeleteRows = False
        Me.DgvData.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DgvData.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DgvData.Enabled = False
        Me.DgvData.Location = New System.Drawing.Point(6, 60)
        Me.DgvData.MultiSelect = False
        Me.DgvData.Name = "DgvData"
        Me.DgvData.ReadOnly = True
        Me.DgvData.RowHeadersVisible = False
        Me.DgvData.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DgvData.Size = New System.Drawing.Size(948, 369)
        Me.DgvData.TabIndex = 4
        '
        'ToolStrip2
        '
        Me.ToolStrip2.AutoSize = False
        Me.ToolStrip2.ImageScalingSize = New System.Drawing.Size(64, 64)
        Me.ToolStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLabel1, Me.ToolStripLabel6, Me.BtnSalesQuery, Me.BtnCommissionsPaymentQuery, Me.ToolStripLabel2, Me.ToolStripSeparator1, Me.ToolStripLabel3, Me.ToolStripLabel7, Me.BtnDocumentSellerCheck, Me.BtnCreditNotesPaymentCheck, Me.ToolStripLabel8, Me.ToolStripSeparator3, Me.ToolStripLabel9, Me.ToolStripLabel10, Me.BtnSalesProcessor, Me.ToolStripLabel4, Me.ToolStripSeparator2, Me.ToolStripLabel11, Me.ToolStripLabel12, Me.BtnCommissionsPayment})
        Me.ToolStrip2.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip2.Name = "ToolStrip2"
        Me.ToolStrip2.Size = New System.Drawing.Size(984, 66)
        Me.ToolStrip2.TabIndex = 5
        Me.ToolStrip2.Text = "ToolStrip2"
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.AutoSize = False
        Me.ToolStripLabel1.Enabled = False
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(32, 47)
        '
        'ToolStripLabel6
        '
        Me.ToolStripLabel6.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripLabel6.ForeColor = System.Drawing.Color.Gray
        Me.ToolStripLabel6.Name = "ToolStripLabel6"
        Me.ToolStripLabel6.Size = New System.Drawing.Size(15, 63)
        Me.ToolStripLabel6.Text = "CONSULTA"
        Me.ToolStripLabel6.TextDirection = System.Windows.Forms.ToolStripTextDirection.Vertical270
        '
        'BtnSalesQuery
        '
        Me.BtnSalesQuery.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BtnSalesQuery.Image = My.Resources.Resources.chtDoc
        Me.BtnSalesQuery.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnSalesQuery.Name = "BtnSalesQuery"
        Me.BtnSalesQuery.Size = New System.Drawing.Size(68, 63)
        Me.BtnSalesQuery.Text = "Consulta de Registo de Vendas Mensais"
        '
        'BtnCommissionsPaymentQuery
        '
        Me.BtnCommissionsPaymentQuery.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BtnCommissionsPaymentQuery.Image = My.Resources.Resources.chtcliente
        Me.BtnCommissionsPaymentQuery.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnCommissionsPaymentQuery.Name = "BtnCommissionsPaymentQuery"
        Me.BtnCommissionsPaymentQuery.Size = New System.Drawing.Size(68, 63)
        Me.BtnCommissionsPaymentQuery.Text = "Consulta de Registo de Pagamento de Comissões"
        '
        'ToolStripLabel2
        '
        Me.ToolStripLabel2.AutoSize = False
        Me.ToolStripLabel2.Enabled = False
        Me.ToolStripLabel2.Name = "ToolStripLabel2"
        Me.ToolStripLabel2.Size = New System.Drawing.Size(16, 47)
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 66)
        '
        'ToolStripLabel3
        '
        Me.ToolStripLabel3.AutoSize = False
        Me.ToolStripLabel3.Enabled = False
        Me.ToolStripLabel3.Name = "ToolStripLabel3"
        Me.ToolStripLabel3.Size = New System.Drawing.Size(16, 47)
        '
        'ToolStripLabel7
        '
        Me.ToolStripLabel7.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripLabel7.ForeColor = System.Drawing.Color.Gray
        Me.ToolStripLabel7.Name = "ToolStripLabel7"
        Me.ToolStripLabel7.Size = New System.Drawing.Size(15, 63)
        Me.ToolStripLabel7.Text = "VALIDAR"
        Me.ToolStripLabel7.TextDirection = System.Windows.Forms.ToolStripTextDirection.Vertical270
        '
        'BtnDocumentSellerCheck
        '
        Me.BtnDocumentSellerCheck.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BtnDocumentSellerCheck.Image = My.Resources.Resources.ConfMnOrder
        Me.BtnDocumentSellerCheck.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnDocumentSellerCheck.Name = "BtnDocumentSellerCheck"
        Me.BtnDocumentSellerCheck.Size = New System.Drawing.Size(68, 63)
        Me.BtnDocumentSellerCheck.Text = "Verificação Doc / Vendedor"
        '
        'BtnCreditNotesPaymentCheck
        '
        Me.BtnCreditNotesPaymentCheck.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BtnCreditNotesPaymentCheck.Image = My.Resources.Resources.NtC1
        Me.BtnCreditNotesPaymentCheck.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnCreditNotesPaymentCheck.Name = "BtnCreditNotesPaymentCheck"
        Me.BtnCreditNotesPaymentCheck.Size = New System.Drawing.Size(68, 63)
        Me.BtnCreditNotesPaymentCheck.Text = "Verificação de NC / Pagamentos"
        '
        'ToolStripLabel8
        '
        Me.ToolStripLabel8.AutoSize = False
        Me.ToolStripLabel8.Enabled = False
        Me.ToolStripLabel8.Name = "ToolStripLabel8"
        Me.ToolStripLabel8.Size = New System.Drawing.Size(16, 47)
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 66)
        '
        'ToolStripLabel9
        '
        Me.ToolStripLabel9.AutoSize = False
        Me.ToolStripLabel9.Enabled = False
        Me.ToolStripLabel9.Name = "ToolStripLabel9"
        Me.ToolStripLabel9.Size = New System.Drawing.Size(16, 47)
        '
        'ToolStripLabel10
        '
        Me.ToolStripLabel10.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripLabel10.ForeColor = System.Drawing.Color.Gray
        Me.ToolStripLabel10.Name = "ToolStripLabel10"
        Me.ToolStripLabel10.Size = New System.Drawing.Size(15, 63)
        Me.ToolStripLabel10.Text = "CÁLCULAR"
        Me.ToolStripLabel10.TextDirection = System.Windows.Forms.ToolStripTextDirection.Vertical270
        '
        'BtnSalesProcessor
        '
        Me.BtnSalesProcessor.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BtnSalesProcessor.Image = My.Resources.Resources.cashregister
        Me.BtnSalesProcessor.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnSalesProcessor.Name = "BtnSalesProcessor"
        Me.BtnSalesProcessor.Size = New System.Drawing.Size(68, 63)
        Me.BtnSalesProcessor.Text = "Contabilização Vendas Mensais"
        '
        'ToolStripLabel4
        '
        Me.ToolStripLabel4.AutoSize = False
        Me.ToolStripLabel4.Enabled = False
        Me.ToolStripLabel4.Name = "ToolStripLabel4"
        Me.ToolStripLabel4.Size = New System.Drawing.Size(16, 47)
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 66)
        '
        'ToolStripLabel11
        '
        Me.ToolStripLabel11.AutoSize = False
        Me.ToolStripLabel11.Enabled = False
        Me.ToolStripLabel11.Name = "ToolStripLabel11"
        Me.ToolStripLabel11.Size = New System.Drawing.Size(16, 47)
        '
        'ToolStripLabel12
        '
        Me.ToolStripLabel12.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripLabel12.ForeColor = System.Drawing.Color.Gray
        Me.ToolStripLabel12.Name = "ToolStripLabel12"
        Me.ToolStripLabel12.Size = New System.Drawing.Size(15, 63)
        Me.ToolStripLabel12.Text = "PAGAR"
        Me.ToolStripLabel12.TextDirection = System.Windows.Forms.ToolStripTextDirection.Vertical270
        '
        'BtnCommissionsPayment
        '
        Me.BtnCommissionsPayment.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BtnCommissionsPayment.Image = My.Resources.Resources.ComVend
        Me.BtnCommissionsPayment.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnCommissionsPayment.Name = "BtnCommissionsPayment"
        Me.BtnCommissionsPayment.Size = New System.Drawing.Size(68, 63)
        Me.BtnCommissionsPayment.Text = "Pagamento de Comissões"
        '
        'LblSubtitles
        '
        Me.LblSubtitles.Dock = System.Windows.Forms.DockStyle.Top
        Me.LblSubtitles.Font = New System.Drawing.Font("Consolas", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblSubtitles.Location = New System.Drawing.Point(0, 66)
        Me.LblSubtitles.Name = "LblSubtitles"
        Me.LblSubtitles.Size = New System.Drawing.Size(984, 23)
        Me.LblSubtitles.TabIndex = 6
        Me.LblSubtitles.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel9, Me.LblStatusData004, Me.LblStatusLabel004, Me.LblStatusData003, Me.LblStatusLabel003, Me.LblStatusData002, Me.LblStatusLabel002, Me.LblStatusData001, Me.LblStatusLabel001})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 537)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.StatusStrip1.Size = New System.Drawing.Size(984, 24)
        Me.StatusStrip1.TabIndex = 7
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ToolStripStatusLabel9
        '
        Me.ToolStripStatusLabel9.AutoSize = False
        Me.ToolStripStatusLabel9.Name = "ToolStripStatusLabel9"
        Me.ToolStripStatusLabel9.Size = New System.Drawing.Size(10, 19)
        '
        'LblStatusData004
        '
        Me.LblStatusData004.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.LblStatusData004.Font = New System.Drawing.Font("Consolas", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblStatusData004.Name = "LblStatusData004"
        Me.LblStatusData004.Size = New System.Drawing.Size(67, 19)
        Me.LblStatusData004.Text = "Data 004"
        '
        'LblStatusLabel004
        '
        Me.LblStatusLabel004.Font = New System.Drawing.Font("Consolas", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblStatusLabel004.Name = "LblStatusLabel004"
        Me.LblStatusLabel004.Size = New System.Drawing.Size(70, 19)
        Me.LblStatusLabel004.Text = "Label 004"
        '
        'LblStatusData003
        '
        Me.LblStatusData003.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.LblStatusData003.Font = New System.Drawing.Font("Consolas", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblStatusData003.Name = "LblStatusData003"
        Me.LblStatusData003.Size = New System.Drawing.Size(67, 19)
        Me.LblStatusData003.Text = "Data 003"
        '
        'LblStatusLabel003
        '
        Me.LblStatusLabel003.Font = New System.Drawing.Font("Consolas", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblStatusLabel003.Name = "LblStatusLabel003"
        Me.LblStatusLabel003.Size = New System.Drawing.Size(70, 19)
        Me.LblStatusLabel003.Text = "Label 003"
        '
        'LblStatusData002
        '
        Me.LblStatusData002.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.LblStatusData002.Font = New System.Drawing.Font("Consolas", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblStatusData002.Name = "LblStatusData002"
        Me.LblStatusData002.Size = New System.Drawing.Size(67, 19)
        Me.LblStatusData002.Text = "Data 002"
        '
        'LblStatusLabel002
        '
        Me.LblStatusLabel002.Font = New System.Drawing.Font("Consolas", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblStatusLabel002.Name = "LblStatusLabel002"
        Me.LblStatusLabel002.Size = New System.Drawing.Size(70, 19)
        Me.LblStatusLabel002.Text = "Label 002"
        '
        'LblStatusData001
        '
        Me.LblStatusData001.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.LblStatusData001.Font = New System.Drawing.Font("Consolas", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblStatusData001.Name = "LblStatusData001"
        Me.LblStatusData001.Size = New System.Drawing.Size(67, 19)
        Me.LblStatusData001.Text = "Data 001"
        '
        'LblStatusLabel001
        '
        Me.LblStatusLabel001.Font = New System.Drawing.Font("Consolas", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblStatusLabel001.Name = "LblStatusLabel001"
        Me.LblStatusLabel001.Size = New System.Drawing.Size(70, 19)
        Me.LblStatusLabel001.Text = "Label 001"
        '
        'FrmSellerCommissions
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(984, 561)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.LblSubtitles)
        Me.Controls.Add(Me.ToolStrip2)
        Me.Controls.Add(Me.GrpActions)
        Me.Name = "FrmSellerCommissions"
        Me.Text = "Comissões de Vendedor"
        Me.GrpActions.ResumeLayout(False)
        Me.GrpActions.PerformLayout()
        CType(Me.DgvData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip2.ResumeLayout(False)
        Me.ToolStrip2.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GrpActions As System.Windows.Forms.GroupBox
    Friend WithEvents DgvData As System.Windows.Forms.DataGridView
    Friend WithEvents LblMonth As System.Windows.Forms.Label
    Friend WithEvents LblYear As System.Windows.Forms.Label
    Friend WithEvents LblSeller As System.Windows.Forms.Label
    Friend WithEvents CmbMonth As System.Windows.Forms.ComboBox
    Friend WithEvents CmbYear As System.Windows.Forms.ComboBox
    Friend WithEvents CmbSeller As System.Windows.Forms.ComboBox
    Friend WithEvents ToolStrip2 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents BtnSalesQuery As System.Windows.Forms.ToolStripButton
    Friend WithEvents BtnCommissionsPaymentQuery As System.Windows.Forms.ToolStripButton
End Class
