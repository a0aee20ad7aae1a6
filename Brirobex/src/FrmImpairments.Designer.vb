<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmImpairments
    Inherits System.Windows.Forms.Form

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmImpairments))
        Me.BtnCreateSave = New System.Windows.Forms.Button()
        Me.GrpDetail = New System.Windows.Forms.GroupBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.DtpEndDate = New System.Windows.Forms.DateTimePicker()
        Me.ChkIsActive = New System.Windows.Forms.CheckBox()
        Me.TxtComments = New System.Windows.Forms.TextBox()
        Me.DtpBeginDate = New System.Windows.Forms.DateTimePicker()
        Me.TxtID = New System.Windows.Forms.TextBox()
        Me.BtnUpdateCancel = New System.Windows.Forms.Button()
        Me.BtnRemove = New System.Windows.Forms.Button()
        Me.GrpOperations = New System.Windows.Forms.GroupBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.DgvDocuments = New System.Windows.Forms.DataGridView()
        Me.DgcID = New DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn()
        Me.DgcClientCode = New DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn()
        Me.DgcClientName = New DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn()
        Me.DgcIssueDays = New DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn()
        Me.DgcCode = New DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn()
        Me.DgcIDocDebtTotal = New DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn()
        Me.DgcIntervalValue = New DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn()
        Me.DgcITotal = New DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn()
        Me.DgcIsActive = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.TsReport = New System.Windows.Forms.ToolStrip()
        Me.BtnImparidades_A = New System.Windows.Forms.ToolStripButton()
        Me.BtnImparidades_AV = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.BtnImparidades_D = New System.Windows.Forms.ToolStripButton()
        Me.BtnImparidades_DV = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.BtnImparidades_AR = New System.Windows.Forms.ToolStripButton()
        Me.BtnImparidades_ARV = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.BtnImparidades_DR = New System.Windows.Forms.ToolStripButton()
        Me.BtnImparidades_DRV = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.BtnReversoes_A = New System.Windows.Forms.ToolStripButton()
        Me.BtnReversoes_D = New System.Windows.Forms.ToolStripButton()
        Me.RpcImpairments = New FastReport.Preview.PreviewControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.DgvListBody = New System.Windows.Forms.DataGridView()
        Me.DgvListHeader = New System.Windows.Forms.DataGridView()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.GrpDetail.SuspendLayout()
        Me.GrpOperations.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.DgvDocuments, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TsReport.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.DgvListBody, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DgvListHeader, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        Me.SuspendLayout()
        '
        'BtnCreateSave
        '
        Me.BtnCreateSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.BtnCreateSave.Location = New System.Drawing.Point(6, 19)
        Me.BtnCreateSave.Name = "BtnCreateSave"
        Me.BtnCreateSave.Size = New System.Drawing.Size(75, 23)
        Me.BtnCreateSave.TabIndex = 0
        Me.BtnCreateSave.Text = "Criar"
        Me.BtnCreateSave.UseVisualStyleBackColor = True
        '
        'GrpDetail
        '
        Me.GrpDetail.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GrpDetail.Controls.Add(Me.Label3)
        Me.GrpDetail.Controls.Add(Me.Label2)
        Me.GrpDetail.Controls.Add(Me.Label1)
        Me.GrpDetail.Controls.Add(Me.DtpEndDate)
        Me.GrpDetail.Controls.Add(Me.ChkIsActive)
        Me.GrpDetail.Controls.Add(Me.TxtComments)
        Me.GrpDetail.Controls.Add(Me.DtpBeginDate)
        Me.GrpDetail.Controls.Add(Me.TxtID)
        Me.GrpDetail.Location = New System.Drawing.Point(6, 6)
        Me.GrpDetail.Name = "GrpDetail"
        Me.GrpDetail.Size = New System.Drawing.Size(922, 108)
        Me.GrpDetail.TabIndex = 1
        Me.GrpDetail.TabStop = False
        Me.GrpDetail.Text = "Registo de Imparidades"
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 68)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(61, 13)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "Descrição"
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(799, 22)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(13, 13)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "-"
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(622, 22)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(67, 13)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Intervalo:"
        '
        'DtpEndDate
        '
        Me.DtpEndDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DtpEndDate.CustomFormat = "yyyy-MM-dd"
        Me.DtpEndDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DtpEndDate.Location = New System.Drawing.Point(818, 16)
        Me.DtpEndDate.MaxDate = New Date(2099, 12, 31, 23, 59, 59, 0)
        Me.DtpEndDate.MinDate = New Date(2000, 12, 31, 0, 0, 0, 0)
        Me.DtpEndDate.Name = "DtpEndDate"
        Me.DtpEndDate.Size = New System.Drawing.Size(98, 20)
        Me.DtpEndDate.TabIndex = 4
        Me.DtpEndDate.Value = New Date(2010, 12, 31, 0, 0, 0, 0)
        '
        'ChkIsActive
        '
        Me.ChkIsActive.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ChkIsActive.AutoSize = True
        Me.ChkIsActive.Location = New System.Drawing.Point(854, 84)
        Me.ChkIsActive.Name = "ChkIsActive"
        Me.ChkIsActive.Size = New System.Drawing.Size(62, 17)
        Me.ChkIsActive.TabIndex = 3
        Me.ChkIsActive.Text = "Activo"
        Me.ChkIsActive.UseVisualStyleBackColor = True
        '
        'TxtComments
        '
        Me.TxtComments.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtComments.Location = New System.Drawing.Point(6, 82)
        Me.TxtComments.Name = "TxtComments"
        Me.TxtComments.Size = New System.Drawing.Size(787, 20)
        Me.TxtComments.TabIndex = 2
        '
        'DtpBeginDate
        '
        Me.DtpBeginDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DtpBeginDate.CustomFormat = "yyyy-MM-dd"
        Me.DtpBeginDate.Enabled = False
        Me.DtpBeginDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DtpBeginDate.Location = New System.Drawing.Point(695, 16)
        Me.DtpBeginDate.MaxDate = New Date(2000, 1, 1, 0, 0, 0, 0)
        Me.DtpBeginDate.MinDate = New Date(2000, 1, 1, 0, 0, 0, 0)
        Me.DtpBeginDate.Name = "DtpBeginDate"
        Me.DtpBeginDate.Size = New System.Drawing.Size(98, 20)
        Me.DtpBeginDate.TabIndex = 1
        Me.DtpBeginDate.Value = New Date(2000, 1, 1, 0, 0, 0, 0)
        '
        'TxtID
        '
        Me.TxtID.Enabled = False
        Me.TxtID.Location = New System.Drawing.Point(6, 19)
        Me.TxtID.Name = "TxtID"
        Me.TxtID.Size = New System.Drawing.Size(100, 20)
        Me.TxtID.TabIndex = 0
        '
        'BtnUpdateCancel
        '
        Me.BtnUpdateCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.BtnUpdateCancel.Location = New System.Drawing.Point(87, 19)
        Me.BtnUpdateCancel.Name = "BtnUpdateCancel"
        Me.BtnUpdateCancel.Size = New System.Drawing.Size(75, 23)
        Me.BtnUpdateCancel.TabIndex = 2
        Me.BtnUpdateCancel.Text = "Alterar"
        Me.BtnUpdateCancel.UseVisualStyleBackColor = True
        '
        'BtnRemove
        '
        Me.BtnRemove.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.BtnRemove.Location = New System.Drawing.Point(168, 19)
        Me.BtnRemove.Name = "BtnRemove"
        Me.BtnRemove.Size = New System.Drawing.Size(75, 23)
        Me.BtnRemove.TabIndex = 3
        Me.BtnRemove.Text = "Eliminar"
        Me.BtnRemove.UseVisualStyleBackColor = True
        '
        'GrpOperations
        '
        Me.GrpOperations.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GrpOperations.Controls.Add(Me.Button1)
        Me.GrpOperations.Controls.Add(Me.BtnCreateSave)
        Me.GrpOperations.Controls.Add(Me.BtnRemove)
        Me.GrpOperations.Controls.Add(Me.BtnUpdateCancel)
        Me.GrpOperations.Location = New System.Drawing.Point(6, 477)
        Me.GrpOperations.Name = "GrpOperations"
        Me.GrpOperations.Size = New System.Drawing.Size(922, 52)
        Me.GrpOperations.TabIndex = 4
        Me.GrpOperations.TabStop = False
        '
        'Button1
        '
        Me.Button1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button1.Location = New System.Drawing.Point(841, 19)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 23)
        Me.Button1.TabIndex = 4
        Me.Button1.Text = "Finalizar"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.DgvDocuments)
        Me.GroupBox1.Location = New System.Drawing.Point(6, 120)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(922, 351)
        Me.GroupBox1.TabIndex = 5
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Documentos"
        '
        'DgvDocuments
        '
        Me.DgvDocuments.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DgvDocuments.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DgcID, Me.DgcClientCode, Me.DgcClientName, Me.DgcIssueDays, Me.DgcCode, Me.DgcIDocDebtTotal, Me.DgcIntervalValue, Me.DgcITotal, Me.DgcIsActive})
        Me.DgvDocuments.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DgvDocuments.Location = New System.Drawing.Point(3, 16)
        Me.DgvDocuments.Name = "DgvDocuments"
        Me.DgvDocuments.Size = New System.Drawing.Size(916, 332)
        Me.DgvDocuments.TabIndex = 0
        '
        'DgcID
        '
        Me.DgcID.DataPropertyName = "ID"
        Me.DgcID.HeaderText = "ID"
        Me.DgcID.Name = "DgcID"
        Me.DgcID.ReadOnly = True
        Me.DgcID.Visible = False
        '
        'DgcClientCode
        '
        Me.DgcClientCode.DataPropertyName = "CustomerCode"
        Me.DgcClientCode.HeaderText = "Cliente"
        Me.DgcClientCode.Name = "DgcClientCode"
        Me.DgcClientCode.ReadOnly = True
        Me.DgcClientCode.Width = 75
        '
        'DgcClientName
        '
        Me.DgcClientName.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DgcClientName.DataPropertyName = "CustomerName"
        Me.DgcClientName.HeaderText = "Nome"
        Me.DgcClientName.Name = "DgcClientName"
        Me.DgcClientName.ReadOnly = True
        '
        'DgcIssueDays
        '
        Me.DgcIssueDays.DataPropertyName = "IssueDays"
        Me.DgcIssueDays.HeaderText = "Dias"
        Me.DgcIssueDays.Name = "DgcIssueDays"
        Me.DgcIssueDays.ReadOnly = True
        Me.DgcIssueDays.Width = 50
        '
        'DgcCode
        '
        Me.DgcCode.DataPropertyName = "Code"
        Me.DgcCode.HeaderText = "Código"
        Me.DgcCode.Name = "DgcCode"
        Me.DgcCode.ReadOnly = True
        Me.DgcCode.Width = 125
        '
        'DgcIDocDebtTotal
        '
        Me.DgcIDocDebtTotal.DataPropertyName = "IDocDebtTotal"
        Me.DgcIDocDebtTotal.HeaderText = "Total"
        Me.DgcIDocDebtTotal.Name = "DgcIDocDebtTotal"
        Me.DgcIDocDebtTotal.ReadOnly = True
        '
        'DgcIntervalValue
        '
        Me.DgcIntervalValue.DataPropertyName = "IntervalValue"
        Me.DgcIntervalValue.HeaderText = "%"
        Me.DgcIntervalValue.Name = "DgcIntervalValue"
        Me.DgcIntervalValue.ReadOnly = True
        Me.DgcIntervalValue.Width = 50
        '
        'DgcITotal
        '
        Me.DgcITotal.DataPropertyName = "ITotal"
        Me.DgcITotal.HeaderText = "Imparidade"
        Me.DgcITotal.Name = "DgcITotal"
        Me.DgcITotal.ReadOnly = True
        '
        'DgcIsActive
        '
        Me.DgcIsActive.DataPropertyName = "IsActive"
        Me.DgcIsActive.HeaderText = "Criar"
        Me.DgcIsActive.Name = "DgcIsActive"
        Me.DgcIsActive.Width = 50
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(944, 561)
        Me.TabControl1.TabIndex = 6
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.TsReport)
        Me.TabPage3.Controls.Add(Me.RpcImpairments)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(936, 535)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Imparidades"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'TsReport
        '
        Me.TsReport.Dock = System.Windows.Forms.DockStyle.Left
        Me.TsReport.Font = New System.Drawing.Font("Consolas", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TsReport.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BtnImparidades_A, Me.BtnImparidades_AV, Me.ToolStripSeparator1, Me.BtnImparidades_D, Me.BtnImparidades_DV, Me.ToolStripSeparator2, Me.BtnImparidades_AR, Me.BtnImparidades_ARV, Me.ToolStripSeparator3, Me.BtnImparidades_DR, Me.BtnImparidades_DRV, Me.ToolStripSeparator4, Me.BtnReversoes_A, Me.BtnReversoes_D})
        Me.TsReport.Location = New System.Drawing.Point(3, 3)
        Me.TsReport.Name = "TsReport"
        Me.TsReport.Size = New System.Drawing.Size(234, 529)
        Me.TsReport.TabIndex = 1
        Me.TsReport.Text = "ToolStrip1"
        '
        'BtnImparidades_A
        '
        Me.BtnImparidades_A.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.BtnImparidades_A.Font = New System.Drawing.Font("Consolas", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnImparidades_A.Image = CType(resources.GetObject("BtnImparidades_A.Image"), System.Drawing.Image)
        Me.BtnImparidades_A.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnImparidades_A.Name = "BtnImparidades_A"
        Me.BtnImparidades_A.Size = New System.Drawing.Size(231, 17)
        Me.BtnImparidades_A.Text = "Imparidades - Resumo"
        Me.BtnImparidades_A.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'BtnImparidades_AV
        '
        Me.BtnImparidades_AV.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.BtnImparidades_AV.Font = New System.Drawing.Font("Consolas", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnImparidades_AV.Image = CType(resources.GetObject("BtnImparidades_AV.Image"), System.Drawing.Image)
        Me.BtnImparidades_AV.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnImparidades_AV.Name = "BtnImparidades_AV"
        Me.BtnImparidades_AV.Size = New System.Drawing.Size(231, 17)
        Me.BtnImparidades_AV.Text = "Imparidades - Resumo IVA"
        Me.BtnImparidades_AV.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(231, 6)
        '
        'BtnImparidades_D
        '
        Me.BtnImparidades_D.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.BtnImparidades_D.Font = New System.Drawing.Font("Consolas", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnImparidades_D.Image = CType(resources.GetObject("BtnImparidades_D.Image"), System.Drawing.Image)
        Me.BtnImparidades_D.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnImparidades_D.Name = "BtnImparidades_D"
        Me.BtnImparidades_D.Size = New System.Drawing.Size(231, 17)
        Me.BtnImparidades_D.Text = "Imparidades - Detalhe"
        Me.BtnImparidades_D.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'BtnImparidades_DV
        '
        Me.BtnImparidades_DV.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.BtnImparidades_DV.Font = New System.Drawing.Font("Consolas", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnImparidades_DV.Image = CType(resources.GetObject("BtnImparidades_DV.Image"), System.Drawing.Image)
        Me.BtnImparidades_DV.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnImparidades_DV.Name = "BtnImparidades_DV"
        Me.BtnImparidades_DV.Size = New System.Drawing.Size(231, 17)
        Me.BtnImparidades_DV.Text = "Imparidades - Detalhe IVA"
        Me.BtnImparidades_DV.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(231, 6)
        '
        'BtnImparidades_AR
        '
        Me.BtnImparidades_AR.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.BtnImparidades_AR.Font = New System.Drawing.Font("Consolas", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnImparidades_AR.Image = CType(resources.GetObject("BtnImparidades_AR.Image"), System.Drawing.Image)
        Me.BtnImparidades_AR.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnImparidades_AR.Name = "BtnImparidades_AR"
        Me.BtnImparidades_AR.Size = New System.Drawing.Size(231, 17)
        Me.BtnImparidades_AR.Text = "Imparidades e Reversões - Resumo"
        Me.BtnImparidades_AR.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'BtnImparidades_ARV
        '
        Me.BtnImparidades_ARV.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.BtnImparidades_ARV.Font = New System.Drawing.Font("Consolas", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnImparidades_ARV.Image = CType(resources.GetObject("BtnImparidades_ARV.Image"), System.Drawing.Image)
        Me.BtnImparidades_ARV.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnImparidades_ARV.Name = "BtnImparidades_ARV"
        Me.BtnImparidades_ARV.Size = New System.Drawing.Size(231, 17)
        Me.BtnImparidades_ARV.Text = "Imparidades e Reversões - Resumo IVA"
        Me.BtnImparidades_ARV.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(231, 6)
        '
        'BtnImparidades_DR
        '
        Me.BtnImparidades_DR.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.BtnImparidades_DR.Font = New System.Drawing.Font("Consolas", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnImparidades_DR.Image = CType(resources.GetObject("BtnImparidades_DR.Image"), System.Drawing.Image)
        Me.BtnImparidades_DR.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnImparidades_DR.Name = "BtnImparidades_DR"
        Me.BtnImparidades_DR.Size = New System.Drawing.Size(231, 17)
        Me.BtnImparidades_DR.Text = "Imparidades e Reversões - Detalhe"
        Me.BtnImparidades_DR.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'BtnImparidades_DRV
        '
        Me.BtnImparidades_DRV.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.BtnImparidades_DRV.Font = New System.Drawing.Font("Consolas", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnImparidades_DRV.Image = CType(resources.GetObject("BtnImparidades_DRV.Image"), System.Drawing.Image)
        Me.BtnImparidades_DRV.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnImparidades_DRV.Name = "BtnImparidades_DRV"
        Me.BtnImparidades_DRV.Size = New System.Drawing.Size(231, 17)
        Me.BtnImparidades_DRV.Text = "Imparidades e Reversões - Detalhe IVA"
        Me.BtnImparidades_DRV.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(231, 6)
        '
        'BtnReversoes_A
        '
        Me.BtnReversoes_A.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.BtnReversoes_A.Font = New System.Drawing.Font("Consolas", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnReversoes_A.Image = CType(resources.GetObject("BtnReversoes_A.Image"), System.Drawing.Image)
        Me.BtnReversoes_A.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnReversoes_A.Name = "BtnReversoes_A"
        Me.BtnReversoes_A.Size = New System.Drawing.Size(231, 17)
        Me.BtnReversoes_A.Text = "Reversões - Resumo"
        Me.BtnReversoes_A.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'BtnReversoes_D
        '
        Me.BtnReversoes_D.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.BtnReversoes_D.Font = New System.Drawing.Font("Consolas", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnReversoes_D.Image = CType(resources.GetObject("BtnReversoes_D.Image"), System.Drawing.Image)
        Me.BtnReversoes_D.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnReversoes_D.Name = "BtnReversoes_D"
        Me.BtnReversoes_D.Size = New System.Drawing.Size(231, 17)
        Me.BtnReversoes_D.Text = "Reversões - Detalhe"
        Me.BtnReversoes_D.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'RpcImpairments
        '
        Me.RpcImpairments.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RpcImpairments.BackColor = System.Drawing.SystemColors.AppWorkspace
        Me.RpcImpairments.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.RpcImpairments.Location = New System.Drawing.Point(240, 3)
        Me.RpcImpairments.Name = "RpcImpairments"
        Me.RpcImpairments.PageOffset = New System.Drawing.Point(10, 10)
        Me.RpcImpairments.Size = New System.Drawing.Size(693, 529)
        Me.RpcImpairments.TabIndex = 0
        Me.RpcImpairments.UIStyle = FastReport.Utils.UIStyle.Office2007Black
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.DgvListBody)
        Me.TabPage1.Controls.Add(Me.DgvListHeader)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(936, 535)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Lista"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'DgvListBody
        '
        Me.DgvListBody.AllowUserToAddRows = False
        Me.DgvListBody.AllowUserToDeleteRows = False
        Me.DgvListBody.AllowUserToResizeRows = False
        Me.DgvListBody.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DgvListBody.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DgvListBody.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.DgvListBody.Location = New System.Drawing.Point(3, 216)
        Me.DgvListBody.Name = "DgvListBody"
        Me.DgvListBody.ReadOnly = True
        Me.DgvListBody.RowHeadersVisible = False
        Me.DgvListBody.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DgvListBody.Size = New System.Drawing.Size(930, 316)
        Me.DgvListBody.TabIndex = 2
        '
        'DgvListHeader
        '
        Me.DgvListHeader.AllowUserToAddRows = False
        Me.DgvListHeader.AllowUserToDeleteRows = False
        Me.DgvListHeader.AllowUserToResizeRows = False
        Me.DgvListHeader.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DgvListHeader.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DgvListHeader.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.DgvListHeader.Location = New System.Drawing.Point(3, 3)
        Me.DgvListHeader.Name = "DgvListHeader"
        Me.DgvListHeader.ReadOnly = True
        Me.DgvListHeader.RowHeadersVisible = False
        Me.DgvListHeader.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DgvListHeader.Size = New System.Drawing.Size(930, 207)
        Me.DgvListHeader.TabIndex = 1
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.GrpDetail)
        Me.TabPage2.Controls.Add(Me.GrpOperations)
        Me.TabPage2.Controls.Add(Me.GroupBox1)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(936, 535)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Criar"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'FrmImpairments
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(944, 561)
        Me.Controls.Add(Me.TabControl1)
        Me.Font = New System.Drawing.Font("Consolas", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "FrmImpairments"
        Me.Text = "Imparidades"
        Me.GrpDetail.ResumeLayout(False)
        Me.GrpDetail.PerformLayout()
        Me.GrpOperations.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.DgvDocuments, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.TsReport.ResumeLayout(False)
        Me.TsReport.PerformLayout()
        Me.TabPage1.ResumeLayout(False)
        CType(Me.DgvListBody, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DgvListHeader, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents BtnCreateSave As System.Windows.Forms.Button
    Friend WithEvents GrpDetail As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents DtpEndDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents ChkIsActive As System.Windows.Forms.CheckBox
    Friend WithEvents TxtComments As System.Windows.Forms.TextBox
    Friend WithEvents DtpBeginDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents TxtID As System.Windows.Forms.TextBox
    Friend WithEvents BtnUpdateCancel As System.Windows.Forms.Button
    Friend WithEvents BtnRemove As System.Windows.Forms.Button
    Friend WithEvents GrpOperations As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents DgvDocuments As System.Windows.Forms.DataGridView
    Friend WithEvents DgcID As DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn
    Friend WithEvents DgcClientCode As DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn
    Friend WithEvents DgcClientName As DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn
    Friend WithEvents DgcIssueDays As DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn
    Friend WithEvents DgcCode As DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn
    Friend WithEvents DgcIDocDebtTotal As DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn
    Friend WithEvents DgcIntervalValue As DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn
    Friend WithEvents DgcITotal As DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn
    Friend WithEvents DgcIsActive As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents RpcImpairments As FastReport.Preview.PreviewControl
    Friend WithEvents TsReport As System.Windows.Forms.ToolStrip
    Friend WithEvents BtnImparidades_A As System.Windows.Forms.ToolStripButton
    Friend WithEvents BtnImparidades_AV As System.Windows.Forms.ToolStripButton
    Friend WithEvents BtnImparidades_D As System.Windows.Forms.ToolStripButton
    Friend WithEvents BtnImparidades_DV As System.Windows.Forms.ToolStripButton
    Friend WithEvents BtnImparidades_AR As System.Windows.Forms.ToolStripButton
    Friend WithEvents BtnImparidades_ARV As System.Windows.Forms.ToolStripButton
    Friend WithEvents BtnImparidades_DR As System.Windows.Forms.ToolStripButton
    Friend WithEvents BtnImparidades_DRV As System.Windows.Forms.ToolStripButton
    Friend WithEvents BtnReversoes_A As System.Windows.Forms.ToolStripButton
    Friend WithEvents BtnReversoes_D As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents DgvListHeader As System.Windows.Forms.DataGridView
    Friend WithEvents DgvListBody As System.Windows.Forms.DataGridView
End Class
