<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmTicket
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
        Me.GrpDetailRequest = New System.Windows.Forms.GroupBox()
        Me.TxtRequestBy = New System.Windows.Forms.TextBox()
        Me.DtpRequestAt = New System.Windows.Forms.DateTimePicker()
        Me.RtfRequestText = New System.Windows.Forms.RichTextBox()
        Me.TsbMain = New System.Windows.Forms.ToolStrip()
        Me.BtnCreate = New System.Windows.Forms.ToolStripButton()
        Me.BtnResponse = New System.Windows.Forms.ToolStripButton()
        Me.BtnArchive = New System.Windows.Forms.ToolStripButton()
        Me.BtnSave = New System.Windows.Forms.ToolStripButton()
        Me.BtnCancel = New System.Windows.Forms.ToolStripButton()
        Me.BtnExit = New System.Windows.Forms.ToolStripButton()
        Me.GrpDetailCommon = New System.Windows.Forms.GroupBox()
        Me.LblProductCode = New System.Windows.Forms.Label()
        Me.LblDocCode = New System.Windows.Forms.Label()
        Me.LblSubject = New System.Windows.Forms.Label()
        Me.TxtProductCode = New System.Windows.Forms.TextBox()
        Me.TxtDocCode = New System.Windows.Forms.TextBox()
        Me.CmbSubject = New System.Windows.Forms.ComboBox()
        Me.TxtID = New System.Windows.Forms.TextBox()
        Me.GrpFilter = New System.Windows.Forms.GroupBox()
        Me.BtnRefresh = New System.Windows.Forms.Button()
        Me.ChkFilterArchived = New System.Windows.Forms.CheckBox()
        Me.TxtFilterText = New System.Windows.Forms.TextBox()
        Me.GrpDetailResponse = New System.Windows.Forms.GroupBox()
        Me.TxtResponseBy = New System.Windows.Forms.TextBox()
        Me.DtpResponseAt = New System.Windows.Forms.DateTimePicker()
        Me.RtfResponseText = New System.Windows.Forms.RichTextBox()
        Me.GrpHeader = New System.Windows.Forms.GroupBox()
        Me.DgvHeader = New System.Windows.Forms.DataGridView()
        Me.DgcID = New DevComponents.DotNetBar.Controls.DataGridViewIntegerInputColumn()
        Me.DgcSubjectID = New DevComponents.DotNetBar.Controls.DataGridViewIntegerInputColumn()
        Me.DgcTicketSubjectID = New DevComponents.DotNetBar.Controls.DataGridViewIntegerInputColumn()
        Me.DgcSubjectCode = New DevComponents.DotNetBar.Controls.DataGridViewIntegerInputColumn()
        Me.DgcTicketSubjectDescription = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DgcDocCode = New DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn()
        Me.DgcProductCode = New DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn()
        Me.DgcRequestText = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DgcRequestBy = New DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn()
        Me.DgcRequestAt = New DevComponents.DotNetBar.Controls.DataGridViewDateTimeInputColumn()
        Me.DgcState = New DevComponents.DotNetBar.Controls.DataGridViewIntegerInputColumn()
        Me.DgcStateDescription = New DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn()
        Me.DgcResponseText = New DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn()
        Me.DgcResponseBy = New DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn()
        Me.DgcResponseAt = New DevComponents.DotNetBar.Controls.DataGridViewDateTimeInputColumn()
        Me.DgcIsArchived = New DevComponents.DotNetBar.Controls.DataGridViewCheckBoxXColumn()
        Me.DgcIsActive = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DgcIsDeleted = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DgcCreatedAt = New DevComponents.DotNetBar.Controls.DataGridViewDateTimeInputColumn()
        Me.DgcCreatedBy = New DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn()
        Me.DgcUpdatedAt = New DevComponents.DotNetBar.Controls.DataGridViewDateTimeInputColumn()
        Me.DgcUpdatedBy = New DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn()
        Me.DgcDeletedAt = New DevComponents.DotNetBar.Controls.DataGridViewDateTimeInputColumn()
        Me.DgcDeletedBy = New DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn()
        Me.LblSeparator1 = New System.Windows.Forms.Label()
        Me.LblIsArchived = New System.Windows.Forms.Label()
        Me.LblState = New System.Windows.Forms.Label()
        Me.CmbState = New System.Windows.Forms.ComboBox()
        Me.GrpDetailRequest.SuspendLayout()
        Me.TsbMain.SuspendLayout()
        Me.GrpDetailCommon.SuspendLayout()
        Me.GrpFilter.SuspendLayout()
        Me.GrpDetailResponse.SuspendLayout()
        Me.GrpHeader.SuspendLayout()
        CType(Me.DgvHeader, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GrpDetailRequest
        '
        Me.GrpDetailRequest.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GrpDetailRequest.Controls.Add(Me.TxtRequestBy)
        Me.GrpDetailRequest.Controls.Add(Me.DtpRequestAt)
        Me.GrpDetailRequest.Controls.Add(Me.RtfRequestText)
        Me.GrpDetailRequest.Enabled = False
        Me.GrpDetailRequest.Location = New System.Drawing.Point(40, 308)
        Me.GrpDetailRequest.Name = "GrpDetailRequest"
        Me.GrpDetailRequest.Size = New System.Drawing.Size(932, 97)
        Me.GrpDetailRequest.TabIndex = 11
        Me.GrpDetailRequest.TabStop = False
        Me.GrpDetailRequest.Text = "Pedido"
        Me.GrpDetailRequest.Visible = False
        '
        'TxtRequestBy
        '
        Me.TxtRequestBy.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtRequestBy.Enabled = False
        Me.TxtRequestBy.Location = New System.Drawing.Point(578, 71)
        Me.TxtRequestBy.Name = "TxtRequestBy"
        Me.TxtRequestBy.Size = New System.Drawing.Size(176, 20)
        Me.TxtRequestBy.TabIndex = 13
        Me.TxtRequestBy.TabStop = False
        '
        'DtpRequestAt
        '
        Me.DtpRequestAt.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DtpRequestAt.CustomFormat = "yyyy-MM-dd HH:mm:ss"
        Me.DtpRequestAt.Enabled = False
        Me.DtpRequestAt.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DtpRequestAt.Location = New System.Drawing.Point(760, 71)
        Me.DtpRequestAt.Name = "DtpRequestAt"
        Me.DtpRequestAt.Size = New System.Drawing.Size(166, 20)
        Me.DtpRequestAt.TabIndex = 14
        Me.DtpRequestAt.TabStop = False
        '
        'RtfRequestText
        '
        Me.RtfRequestText.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RtfRequestText.Location = New System.Drawing.Point(6, 19)
        Me.RtfRequestText.MaxLength = 512
        Me.RtfRequestText.Name = "RtfRequestText"
        Me.RtfRequestText.Size = New System.Drawing.Size(920, 46)
        Me.RtfRequestText.TabIndex = 12
        Me.RtfRequestText.Text = ""
        '
        'TsbMain
        '
        Me.TsbMain.Dock = System.Windows.Forms.DockStyle.Left
        Me.TsbMain.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.TsbMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BtnCreate, Me.BtnResponse, Me.BtnArchive, Me.BtnSave, Me.BtnCancel, Me.BtnExit})
        Me.TsbMain.Location = New System.Drawing.Point(0, 0)
        Me.TsbMain.Name = "TsbMain"
        Me.TsbMain.Size = New System.Drawing.Size(26, 711)
        Me.TsbMain.TabIndex = 0
        Me.TsbMain.Text = "ToolStrip1"
        '
        'BtnCreate
        '
        Me.BtnCreate.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BtnCreate.Image = My.Resources.Resources.add
        Me.BtnCreate.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnCreate.Name = "BtnCreate"
        Me.BtnCreate.Size = New System.Drawing.Size(34, 36)
        Me.BtnCreate.Text = "Novo Pedido"
        Me.BtnCreate.Visible = False
        '
        'BtnResponse
        '
        Me.BtnResponse.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BtnResponse.Image = My.Resources.Resources.mail_replay
        Me.BtnResponse.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnResponse.Name = "BtnResponse"
        Me.BtnResponse.Size = New System.Drawing.Size(34, 36)
        Me.BtnResponse.Text = "Responder a Pedido"
        Me.BtnResponse.Visible = False
        '
        'BtnArchive
        '
        Me.BtnArchive.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BtnArchive.Image = My.Resources.Resources.cabinet1
        Me.BtnArchive.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnArchive.Name = "BtnArchive"
        Me.BtnArchive.Size = New System.Drawing.Size(34, 36)
        Me.BtnArchive.Text = "Arquivar Pedido"
        Me.BtnArchive.Visible = False
        '
        'BtnSave
        '
        Me.BtnSave.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BtnSave.Image = My.Resources.Resources.save
        Me.BtnSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnSave.Name = "BtnSave"
        Me.BtnSave.Size = New System.Drawing.Size(34, 36)
        Me.BtnSave.Text = "Gravar"
        Me.BtnSave.Visible = False
        '
        'BtnCancel
        '
        Me.BtnCancel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BtnCancel.Image = My.Resources.Resources.clear_left
        Me.BtnCancel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnCancel.Name = "BtnCancel"
        Me.BtnCancel.Size = New System.Drawing.Size(34, 36)
        Me.BtnCancel.Text = "Cancelar"
        Me.BtnCancel.Visible = False
        '
        'BtnExit
        '
        Me.BtnExit.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BtnExit.Image = My.Resources.Resources.cancel
        Me.BtnExit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnExit.Name = "BtnExit"
        Me.BtnExit.Size = New System.Drawing.Size(34, 36)
        Me.BtnExit.Text = "Saír"
        Me.BtnExit.Visible = False
        '
        'GrpDetailCommon
        '
        Me.GrpDetailCommon.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GrpDetailCommon.Controls.Add(Me.LblProductCode)
        Me.GrpDetailCommon.Controls.Add(Me.LblDocCode)
        Me.GrpDetailCommon.Controls.Add(Me.LblSubject)
        Me.GrpDetailCommon.Controls.Add(Me.TxtProductCode)
        Me.GrpDetailCommon.Controls.Add(Me.TxtDocCode)
        Me.GrpDetailCommon.Controls.Add(Me.CmbSubject)
        Me.GrpDetailCommon.Controls.Add(Me.TxtID)
        Me.GrpDetailCommon.Enabled = False
        Me.GrpDetailCommon.Location = New System.Drawing.Point(40, 243)
        Me.GrpDetailCommon.Name = "GrpDetailCommon"
        Me.GrpDetailCommon.Size = New System.Drawing.Size(727, 59)
        Me.GrpDetailCommon.TabIndex = 5
        Me.GrpDetailCommon.TabStop = False
        Me.GrpDetailCommon.Text = "Processo"
        Me.GrpDetailCommon.Visible = False
        '
        'LblProductCode
        '
        Me.LblProductCode.AutoSize = True
        Me.LblProductCode.Location = New System.Drawing.Point(549, 16)
        Me.LblProductCode.Name = "LblProductCode"
        Me.LblProductCode.Size = New System.Drawing.Size(49, 13)
        Me.LblProductCode.TabIndex = 14
        Me.LblProductCode.Text = "Produto"
        '
        'LblDocCode
        '
        Me.LblDocCode.AutoSize = True
        Me.LblDocCode.Location = New System.Drawing.Point(443, 16)
        Me.LblDocCode.Name = "LblDocCode"
        Me.LblDocCode.Size = New System.Drawing.Size(61, 13)
        Me.LblDocCode.TabIndex = 13
        Me.LblDocCode.Text = "Documento"
        '
        'LblSubject
        '
        Me.LblSubject.AutoSize = True
        Me.LblSubject.Location = New System.Drawing.Point(112, 16)
        Me.LblSubject.Name = "LblSubject"
        Me.LblSubject.Size = New System.Drawing.Size(49, 13)
        Me.LblSubject.TabIndex = 9
        Me.LblSubject.Text = "Assunto"
        '
        'TxtProductCode
        '
        Me.TxtProductCode.Location = New System.Drawing.Point(552, 32)
        Me.TxtProductCode.Name = "TxtProductCode"
        Me.TxtProductCode.Size = New System.Drawing.Size(169, 20)
        Me.TxtProductCode.TabIndex = 9
        '
        'TxtDocCode
        '
        Me.TxtDocCode.Location = New System.Drawing.Point(446, 32)
        Me.TxtDocCode.Name = "TxtDocCode"
        Me.TxtDocCode.Size = New System.Drawing.Size(100, 20)
        Me.TxtDocCode.TabIndex = 8
        '
        'CmbSubject
        '
        Me.CmbSubject.FormattingEnabled = True
        Me.CmbSubject.Location = New System.Drawing.Point(115, 32)
        Me.CmbSubject.Name = "CmbSubject"
        Me.CmbSubject.Size = New System.Drawing.Size(280, 21)
        Me.CmbSubject.TabIndex = 7
        '
        'TxtID
        '
        Me.TxtID.Location = New System.Drawing.Point(9, 32)
        Me.TxtID.Name = "TxtID"
        Me.TxtID.ReadOnly = True
        Me.TxtID.Size = New System.Drawing.Size(100, 20)
        Me.TxtID.TabIndex = 6
        Me.TxtID.TabStop = False
        Me.TxtID.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'GrpFilter
        '
        Me.GrpFilter.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GrpFilter.Controls.Add(Me.BtnRefresh)
        Me.GrpFilter.Controls.Add(Me.ChkFilterArchived)
        Me.GrpFilter.Controls.Add(Me.TxtFilterText)
        Me.GrpFilter.Enabled = False
        Me.GrpFilter.Location = New System.Drawing.Point(40, 12)
        Me.GrpFilter.Name = "GrpFilter"
        Me.GrpFilter.Size = New System.Drawing.Size(932, 53)
        Me.GrpFilter.TabIndex = 1
        Me.GrpFilter.TabStop = False
        Me.GrpFilter.Text = "Filtro"
        '
        'BtnRefresh
        '
        Me.BtnRefresh.Image = My.Resources.Resources.amarelo1
        Me.BtnRefresh.Location = New System.Drawing.Point(365, 24)
        Me.BtnRefresh.Name = "BtnRefresh"
        Me.BtnRefresh.Size = New System.Drawing.Size(20, 20)
        Me.BtnRefresh.TabIndex = 4
        Me.BtnRefresh.UseVisualStyleBackColor = True
        '
        'ChkFilterArchived
        '
        Me.ChkFilterArchived.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ChkFilterArchived.AutoSize = True
        Me.ChkFilterArchived.Location = New System.Drawing.Point(840, 27)
        Me.ChkFilterArchived.Name = "ChkFilterArchived"
        Me.ChkFilterArchived.Size = New System.Drawing.Size(86, 17)
        Me.ChkFilterArchived.TabIndex = 3
        Me.ChkFilterArchived.Text = "Arquivados"
        Me.ChkFilterArchived.UseVisualStyleBackColor = True
        '
        'TxtFilterText
        '
        Me.TxtFilterText.Location = New System.Drawing.Point(6, 25)
        Me.TxtFilterText.Name = "TxtFilterText"
        Me.TxtFilterText.Size = New System.Drawing.Size(353, 20)
        Me.TxtFilterText.TabIndex = 2
        '
        'GrpDetailResponse
        '
        Me.GrpDetailResponse.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GrpDetailResponse.Controls.Add(Me.TxtResponseBy)
        Me.GrpDetailResponse.Controls.Add(Me.DtpResponseAt)
        Me.GrpDetailResponse.Controls.Add(Me.RtfResponseText)
        Me.GrpDetailResponse.Enabled = False
        Me.GrpDetailResponse.Location = New System.Drawing.Point(40, 411)
        Me.GrpDetailResponse.Name = "GrpDetailResponse"
        Me.GrpDetailResponse.Size = New System.Drawing.Size(932, 288)
        Me.GrpDetailResponse.TabIndex = 15
        Me.GrpDetailResponse.TabStop = False
        Me.GrpDetailResponse.Text = "Resposta"
        Me.GrpDetailResponse.Visible = False
        '
        'TxtResponseBy
        '
        Me.TxtResponseBy.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtResponseBy.Enabled = False
        Me.TxtResponseBy.Location = New System.Drawing.Point(578, 263)
        Me.TxtResponseBy.Name = "TxtResponseBy"
        Me.TxtResponseBy.Size = New System.Drawing.Size(176, 20)
        Me.TxtResponseBy.TabIndex = 17
        Me.TxtResponseBy.TabStop = False
        '
        'DtpResponseAt
        '
        Me.DtpResponseAt.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DtpResponseAt.CustomFormat = "yyyy-MM-dd HH:mm:ss"
        Me.DtpResponseAt.Enabled = False
        Me.DtpResponseAt.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DtpResponseAt.Location = New System.Drawing.Point(760, 263)
        Me.DtpResponseAt.Name = "DtpResponseAt"
        Me.DtpResponseAt.Size = New System.Drawing.Size(166, 20)
        Me.DtpResponseAt.TabIndex = 18
        Me.DtpResponseAt.TabStop = False
        '
        'RtfResponseText
        '
        Me.RtfResponseText.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RtfResponseText.Location = New System.Drawing.Point(6, 19)
        Me.RtfResponseText.MaxLength = 4096
        Me.RtfResponseText.Name = "RtfResponseText"
        Me.RtfResponseText.Size = New System.Drawing.Size(920, 238)
        Me.RtfResponseText.TabIndex = 16
        Me.RtfResponseText.Text = ""
        '
        'GrpHeader
        '
        Me.GrpHeader.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GrpHeader.Controls.Add(Me.DgvHeader)
        Me.GrpHeader.Enabled = False
        Me.GrpHeader.Location = New System.Drawing.Point(40, 71)
        Me.GrpHeader.Name = "GrpHeader"
        Me.GrpHeader.Size = New System.Drawing.Size(932, 146)
        Me.GrpHeader.TabIndex = 6
        Me.GrpHeader.TabStop = False
        Me.GrpHeader.Text = "Processos"
        '
        'DgvHeader
        '
        Me.DgvHeader.AllowUserToAddRows = False
        Me.DgvHeader.AllowUserToDeleteRows = False
        Me.DgvHeader.AllowUserToResizeRows = False
        Me.DgvHeader.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DgvHeader.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DgvHeader.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DgcID, Me.DgcSubjectID, Me.DgcTicketSubjectID, Me.DgcSubjectCode, Me.DgcTicketSubjectDescription, Me.DgcDocCode, Me.DgcProductCode, Me.DgcRequestText, Me.DgcRequestBy, Me.DgcRequestAt, Me.DgcState, Me.DgcStateDescription, Me.DgcResponseText, Me.DgcResponseBy, Me.DgcResponseAt, Me.DgcIsArchived, Me.DgcIsActive, Me.DgcIsDeleted, Me.DgcCreatedAt, Me.DgcCreatedBy, Me.DgcUpdatedAt, Me.DgcUpdatedBy, Me.DgcDeletedAt, Me.DgcDeletedBy})
        Me.DgvHeader.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.DgvHeader.EnableHeadersVisualStyles = False
        Me.DgvHeader.Location = New System.Drawing.Point(6, 19)
        Me.DgvHeader.MultiSelect = False
        Me.DgvHeader.Name = "DgvHeader"
        Me.DgvHeader.ReadOnly = True
        Me.DgvHeader.RowHeadersVisible = False
        Me.DgvHeader.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DgvHeader.Size = New System.Drawing.Size(920, 121)
        Me.DgvHeader.TabIndex = 4
        '
        'DgcID
        '
        Me.DgcID.BackgroundStyle.BackColor = System.Drawing.SystemColors.Window
        Me.DgcID.BackgroundStyle.Class = "DataGridViewNumericBorder"
        Me.DgcID.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.DgcID.BackgroundStyle.TextColor = System.Drawing.SystemColors.ControlText
        Me.DgcID.DataPropertyName = "ID"
        Me.DgcID.HeaderText = "ID"
        Me.DgcID.MaxInputLength = 10
        Me.DgcID.MinValue = 0
        Me.DgcID.Name = "DgcID"
        Me.DgcID.ReadOnly = True
        Me.DgcID.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DgcID.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DgcID.Width = 60
        '
        'DgcSubjectID
        '
        Me.DgcSubjectID.BackgroundStyle.Class = "DataGridViewNumericBorder"
        Me.DgcSubjectID.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.DgcSubjectID.DataPropertyName = "SubjectID"
        Me.DgcSubjectID.HeaderText = "SubjectID"
        Me.DgcSubjectID.MaxInputLength = 10
        Me.DgcSubjectID.MinValue = 0
        Me.DgcSubjectID.Name = "DgcSubjectID"
        Me.DgcSubjectID.ReadOnly = True
        Me.DgcSubjectID.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DgcSubjectID.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DgcSubjectID.Visible = False
        '
        'DgcTicketSubjectID
        '
        Me.DgcTicketSubjectID.BackgroundStyle.Class = "DataGridViewNumericBorder"
        Me.DgcTicketSubjectID.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.DgcTicketSubjectID.DataPropertyName = "TicketSubjectID"
        Me.DgcTicketSubjectID.HeaderText = "TicketSubjectID"
        Me.DgcTicketSubjectID.MaxInputLength = 10
        Me.DgcTicketSubjectID.MinValue = 0
        Me.DgcTicketSubjectID.Name = "DgcTicketSubjectID"
        Me.DgcTicketSubjectID.ReadOnly = True
        Me.DgcTicketSubjectID.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DgcTicketSubjectID.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DgcTicketSubjectID.Visible = False
        '
        'DgcSubjectCode
        '
        Me.DgcSubjectCode.BackgroundStyle.Class = "DataGridViewNumericBorder"
        Me.DgcSubjectCode.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.DgcSubjectCode.DataPropertyName = "TicketSubjectCode"
        Me.DgcSubjectCode.HeaderText = "TicketSubjectCode"
        Me.DgcSubjectCode.MaxInputLength = 10
        Me.DgcSubjectCode.MinValue = 0
        Me.DgcSubjectCode.Name = "DgcSubjectCode"
        Me.DgcSubjectCode.ReadOnly = True
        Me.DgcSubjectCode.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DgcSubjectCode.Visible = False
        '
        'DgcTicketSubjectDescription
        '
        Me.DgcTicketSubjectDescription.DataPropertyName = "TicketSubjectDescription"
        Me.DgcTicketSubjectDescription.HeaderText = "Assunto"
        Me.DgcTicketSubjectDescription.MaxInputLength = 32
        Me.DgcTicketSubjectDescription.Name = "DgcTicketSubjectDescription"
        Me.DgcTicketSubjectDescription.ReadOnly = True
        Me.DgcTicketSubjectDescription.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DgcTicketSubjectDescription.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DgcTicketSubjectDescription.Width = 125
        '
        'DgcDocCode
        '
        Me.DgcDocCode.DataPropertyName = "DocCode"
        Me.DgcDocCode.HeaderText = "Documento"
        Me.DgcDocCode.Name = "DgcDocCode"
        Me.DgcDocCode.ReadOnly = True
        Me.DgcDocCode.Width = 75
        '
        'DgcProductCode
        '
        Me.DgcProductCode.DataPropertyName = "ProductCode"
        Me.DgcProductCode.HeaderText = "Produto"
        Me.DgcProductCode.Name = "DgcProductCode"
        Me.DgcProductCode.ReadOnly = True
        Me.DgcProductCode.Width = 110
        '
        'DgcRequestText
        '
        Me.DgcRequestText.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DgcRequestText.DataPropertyName = "RequestText"
        Me.DgcRequestText.HeaderText = "Pedido"
        Me.DgcRequestText.MaxInputLength = 255
        Me.DgcRequestText.Name = "DgcRequestText"
        Me.DgcRequestText.ReadOnly = True
        Me.DgcRequestText.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DgcRequestText.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DgcRequestBy
        '
        Me.DgcRequestBy.DataPropertyName = "RequestBy"
        Me.DgcRequestBy.HeaderText = "Por"
        Me.DgcRequestBy.Name = "DgcRequestBy"
        Me.DgcRequestBy.ReadOnly = True
        Me.DgcRequestBy.Width = 90
        '
        'DgcRequestAt
        '
        Me.DgcRequestAt.BackgroundStyle.BackColor = System.Drawing.SystemColors.Window
        Me.DgcRequestAt.BackgroundStyle.Class = "DataGridViewDateTimeBorder"
        Me.DgcRequestAt.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.DgcRequestAt.BackgroundStyle.TextColor = System.Drawing.SystemColors.ControlText
        Me.DgcRequestAt.CustomFormat = "yyyy-MM-dd HH:mm"
        Me.DgcRequestAt.DataPropertyName = "RequestAt"
        Me.DgcRequestAt.Format = DevComponents.Editors.eDateTimePickerFormat.Custom
        Me.DgcRequestAt.HeaderText = "Em"
        Me.DgcRequestAt.InputHorizontalAlignment = DevComponents.Editors.eHorizontalAlignment.Left
        Me.DgcRequestAt.MaxDate = New Date(2099, 12, 31, 0, 0, 0, 0)
        Me.DgcRequestAt.MaxInputLength = 16
        Me.DgcRequestAt.MinDate = New Date(2000, 1, 1, 0, 0, 0, 0)
        Me.DgcRequestAt.MonthCalendar.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.DgcRequestAt.MonthCalendar.CalendarDimensions = New System.Drawing.Size(1, 1)
        Me.DgcRequestAt.MonthCalendar.CommandsBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.DgcRequestAt.MonthCalendar.DisplayMonth = New Date(2019, 2, 1, 0, 0, 0, 0)
        Me.DgcRequestAt.MonthCalendar.NavigationBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.DgcRequestAt.Name = "DgcRequestAt"
        Me.DgcRequestAt.ReadOnly = True
        Me.DgcRequestAt.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DgcRequestAt.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DgcRequestAt.Width = 120
        '
        'DgcState
        '
        Me.DgcState.BackgroundStyle.Class = "DataGridViewNumericBorder"
        Me.DgcState.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.DgcState.DataPropertyName = "State"
        Me.DgcState.HeaderText = "State"
        Me.DgcState.MaxInputLength = 10
        Me.DgcState.MaxValue = 100
        Me.DgcState.MinValue = -100
        Me.DgcState.Name = "DgcState"
        Me.DgcState.ReadOnly = True
        Me.DgcState.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DgcState.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DgcState.Visible = False
        '
        'DgcStateDescription
        '
        Me.DgcStateDescription.DataPropertyName = "StateDescription"
        Me.DgcStateDescription.HeaderText = "Estado"
        Me.DgcStateDescription.Name = "DgcStateDescription"
        Me.DgcStateDescription.ReadOnly = True
        Me.DgcStateDescription.Width = 90
        '
        'DgcResponseText
        '
        Me.DgcResponseText.DataPropertyName = "ResponseText"
        Me.DgcResponseText.HeaderText = "ResponseText"
        Me.DgcResponseText.Name = "DgcResponseText"
        Me.DgcResponseText.ReadOnly = True
        Me.DgcResponseText.Visible = False
        '
        'DgcResponseBy
        '
        Me.DgcResponseBy.DataPropertyName = "ResponseBy"
        Me.DgcResponseBy.HeaderText = "Respondido"
        Me.DgcResponseBy.Name = "DgcResponseBy"
        Me.DgcResponseBy.ReadOnly = True
        Me.DgcResponseBy.Width = 90
        '
        'DgcResponseAt
        '
        Me.DgcResponseAt.BackgroundStyle.Class = "DataGridViewDateTimeBorder"
        Me.DgcResponseAt.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.DgcResponseAt.CustomFormat = "yyyy-MM-dd HH:mm"
        Me.DgcResponseAt.DataPropertyName = "ResponseAt"
        Me.DgcResponseAt.Format = DevComponents.Editors.eDateTimePickerFormat.Custom
        Me.DgcResponseAt.HeaderText = "ResponseAt"
        Me.DgcResponseAt.InputHorizontalAlignment = DevComponents.Editors.eHorizontalAlignment.Left
        Me.DgcResponseAt.MaxDate = New Date(2099, 12, 31, 0, 0, 0, 0)
        Me.DgcResponseAt.MaxInputLength = 16
        Me.DgcResponseAt.MinDate = New Date(2000, 1, 1, 0, 0, 0, 0)
        Me.DgcResponseAt.MonthCalendar.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.DgcResponseAt.MonthCalendar.CalendarDimensions = New System.Drawing.Size(1, 1)
        Me.DgcResponseAt.MonthCalendar.CommandsBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.DgcResponseAt.MonthCalendar.DisplayMonth = New Date(2019, 2, 1, 0, 0, 0, 0)
        Me.DgcResponseAt.MonthCalendar.NavigationBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.DgcResponseAt.Name = "DgcResponseAt"
        Me.DgcResponseAt.ReadOnly = True
        Me.DgcResponseAt.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DgcResponseAt.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DgcResponseAt.Visible = False
        '
        'DgcIsArchived
        '
        Me.DgcIsArchived.Checked = True
        Me.DgcIsArchived.CheckState = System.Windows.Forms.CheckState.Indeterminate
        Me.DgcIsArchived.CheckValue = Nothing
        Me.DgcIsArchived.DataPropertyName = "IsArchived"
        Me.DgcIsArchived.HeaderText = "Arq"
        Me.DgcIsArchived.Name = "DgcIsArchived"
        Me.DgcIsArchived.ReadOnly = True
        Me.DgcIsArchived.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DgcIsArchived.Width = 40
        '
        'DgcIsActive
        '
        Me.DgcIsActive.DataPropertyName = "IsActive"
        Me.DgcIsActive.HeaderText = "IsActive"
        Me.DgcIsActive.Name = "DgcIsActive"
        Me.DgcIsActive.ReadOnly = True
        Me.DgcIsActive.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DgcIsActive.Visible = False
        '
        'DgcIsDeleted
        '
        Me.DgcIsDeleted.DataPropertyName = "IsDeleted"
        Me.DgcIsDeleted.HeaderText = "IsDeleted"
        Me.DgcIsDeleted.Name = "DgcIsDeleted"
        Me.DgcIsDeleted.ReadOnly = True
        Me.DgcIsDeleted.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DgcIsDeleted.Visible = False
        '
        'DgcCreatedAt
        '
        Me.DgcCreatedAt.BackgroundStyle.Class = "DataGridViewDateTimeBorder"
        Me.DgcCreatedAt.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.DgcCreatedAt.CustomFormat = "yyyy-MM-dd HH:mm:ss"
        Me.DgcCreatedAt.DataPropertyName = "CreatedAt"
        Me.DgcCreatedAt.Format = DevComponents.Editors.eDateTimePickerFormat.Custom
        Me.DgcCreatedAt.HeaderText = "CreatedAt"
        Me.DgcCreatedAt.InputHorizontalAlignment = DevComponents.Editors.eHorizontalAlignment.Left
        Me.DgcCreatedAt.MaxDate = New Date(2099, 12, 31, 0, 0, 0, 0)
        Me.DgcCreatedAt.MaxInputLength = 19
        Me.DgcCreatedAt.MinDate = New Date(2000, 1, 1, 0, 0, 0, 0)
        Me.DgcCreatedAt.MonthCalendar.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.DgcCreatedAt.MonthCalendar.CalendarDimensions = New System.Drawing.Size(1, 1)
        Me.DgcCreatedAt.MonthCalendar.CommandsBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.DgcCreatedAt.MonthCalendar.DisplayMonth = New Date(2019, 2, 1, 0, 0, 0, 0)
        Me.DgcCreatedAt.MonthCalendar.NavigationBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.DgcCreatedAt.Name = "DgcCreatedAt"
        Me.DgcCreatedAt.ReadOnly = True
        Me.DgcCreatedAt.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DgcCreatedAt.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DgcCreatedAt.Visible = False
        '
        'DgcCreatedBy
        '
        Me.DgcCreatedBy.DataPropertyName = "CreatedBy"
        Me.DgcCreatedBy.HeaderText = "CreatedBy"
        Me.DgcCreatedBy.Name = "DgcCreatedBy"
        Me.DgcCreatedBy.ReadOnly = True
        Me.DgcCreatedBy.Visible = False
        '
        'DgcUpdatedAt
        '
        Me.DgcUpdatedAt.BackgroundStyle.Class = "DataGridViewDateTimeBorder"
        Me.DgcUpdatedAt.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.DgcUpdatedAt.CustomFormat = "yyyy-MM-dd HH:mm:ss"
        Me.DgcUpdatedAt.DataPropertyName = "UpdatedAt"
        Me.DgcUpdatedAt.Format = DevComponents.Editors.eDateTimePickerFormat.Custom
        Me.DgcUpdatedAt.HeaderText = "UpdatedAt"
        Me.DgcUpdatedAt.InputHorizontalAlignment = DevComponents.Editors.eHorizontalAlignment.Left
        Me.DgcUpdatedAt.MaxDate = New Date(2099, 12, 31, 0, 0, 0, 0)
        Me.DgcUpdatedAt.MaxInputLength = 19
        Me.DgcUpdatedAt.MinDate = New Date(2000, 1, 1, 0, 0, 0, 0)
        Me.DgcUpdatedAt.MonthCalendar.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.DgcUpdatedAt.MonthCalendar.CalendarDimensions = New System.Drawing.Size(1, 1)
        Me.DgcUpdatedAt.MonthCalendar.CommandsBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.DgcUpdatedAt.MonthCalendar.DisplayMonth = New Date(2019, 2, 1, 0, 0, 0, 0)
        Me.DgcUpdatedAt.MonthCalendar.NavigationBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.DgcUpdatedAt.Name = "DgcUpdatedAt"
        Me.DgcUpdatedAt.ReadOnly = True
        Me.DgcUpdatedAt.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DgcUpdatedAt.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DgcUpdatedAt.Visible = False
        '
        'DgcUpdatedBy
        '
        Me.DgcUpdatedBy.DataPropertyName = "UpdatedBy"
        Me.DgcUpdatedBy.HeaderText = "UpdatedBy"
        Me.DgcUpdatedBy.Name = "DgcUpdatedBy"
        Me.DgcUpdatedBy.ReadOnly = True
        Me.DgcUpdatedBy.Visible = False
        '
        'DgcDeletedAt
        '
        Me.DgcDeletedAt.BackgroundStyle.Class = "DataGridViewDateTimeBorder"
        Me.DgcDeletedAt.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.DgcDeletedAt.CustomFormat = "yyyy-MM-dd HH:mm:ss"
        Me.DgcDeletedAt.DataPropertyName = "DeletedAt"
        Me.DgcDeletedAt.Format = DevComponents.Editors.eDateTimePickerFormat.Custom
        Me.DgcDeletedAt.HeaderText = "DeletedAt"
        Me.DgcDeletedAt.InputHorizontalAlignment = DevComponents.Editors.eHorizontalAlignment.Left
        Me.DgcDeletedAt.MaxDate = New Date(2099, 12, 31, 0, 0, 0, 0)
        Me.DgcDeletedAt.MaxInputLength = 19
        Me.DgcDeletedAt.MinDate = New Date(2000, 1, 1, 0, 0, 0, 0)
        Me.DgcDeletedAt.MonthCalendar.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.DgcDeletedAt.MonthCalendar.CalendarDimensions = New System.Drawing.Size(1, 1)
        Me.DgcDeletedAt.MonthCalendar.CommandsBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.DgcDeletedAt.MonthCalendar.DisplayMonth = New Date(2019, 2, 1, 0, 0, 0, 0)
        Me.DgcDeletedAt.MonthCalendar.NavigationBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.DgcDeletedAt.Name = "DgcDeletedAt"
        Me.DgcDeletedAt.ReadOnly = True
        Me.DgcDeletedAt.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DgcDeletedAt.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DgcDeletedAt.Visible = False
        '
        'DgcDeletedBy
        '
        Me.DgcDeletedBy.DataPropertyName = "DeletedBy"
        Me.DgcDeletedBy.HeaderText = "DeletedBy"
        Me.DgcDeletedBy.Name = "DgcDeletedBy"
        Me.DgcDeletedBy.ReadOnly = True
        Me.DgcDeletedBy.Visible = False
        '
        'LblSeparator1
        '
        Me.LblSeparator1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LblSeparator1.BackColor = System.Drawing.Color.DimGray
        Me.LblSeparator1.Location = New System.Drawing.Point(40, 220)
        Me.LblSeparator1.Name = "LblSeparator1"
        Me.LblSeparator1.Size = New System.Drawing.Size(932, 20)
        Me.LblSeparator1.TabIndex = 7
        '
        'LblIsArchived
        '
        Me.LblIsArchived.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LblIsArchived.AutoSize = True
        Me.LblIsArchived.BackColor = System.Drawing.Color.Teal
        Me.LblIsArchived.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblIsArchived.ForeColor = System.Drawing.Color.White
        Me.LblIsArchived.Location = New System.Drawing.Point(892, 258)
        Me.LblIsArchived.Name = "LblIsArchived"
        Me.LblIsArchived.Size = New System.Drawing.Size(80, 13)
        Me.LblIsArchived.TabIndex = 18
        Me.LblIsArchived.Text = "ARQUIVADO"
        Me.LblIsArchived.Visible = False
        '
        'LblState
        '
        Me.LblState.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LblState.AutoSize = True
        Me.LblState.Location = New System.Drawing.Point(837, 259)
        Me.LblState.Name = "LblState"
        Me.LblState.Size = New System.Drawing.Size(43, 13)
        Me.LblState.TabIndex = 17
        Me.LblState.Text = "Estado"
        Me.LblState.Visible = False
        '
        'CmbState
        '
        Me.CmbState.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CmbState.FormattingEnabled = True
        Me.CmbState.Location = New System.Drawing.Point(840, 275)
        Me.CmbState.Name = "CmbState"
        Me.CmbState.Size = New System.Drawing.Size(132, 21)
        Me.CmbState.TabIndex = 16
        Me.CmbState.Visible = False
        '
        'FrmTicket
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(984, 711)
        Me.ControlBox = False
        Me.Controls.Add(Me.LblIsArchived)
        Me.Controls.Add(Me.LblState)
        Me.Controls.Add(Me.CmbState)
        Me.Controls.Add(Me.LblSeparator1)
        Me.Controls.Add(Me.GrpHeader)
        Me.Controls.Add(Me.GrpDetailResponse)
        Me.Controls.Add(Me.GrpFilter)
        Me.Controls.Add(Me.GrpDetailCommon)
        Me.Controls.Add(Me.TsbMain)
        Me.Controls.Add(Me.GrpDetailRequest)
        Me.Font = New System.Drawing.Font("Consolas", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "FrmTicket"
        Me.Text = "Assistência"
        Me.GrpDetailRequest.ResumeLayout(False)
        Me.GrpDetailRequest.PerformLayout()
        Me.TsbMain.ResumeLayout(False)
        Me.TsbMain.PerformLayout()
        Me.GrpDetailCommon.ResumeLayout(False)
        Me.GrpDetailCommon.PerformLayout()
        Me.GrpFilter.ResumeLayout(False)
        Me.GrpFilter.PerformLayout()
        Me.GrpDetailResponse.ResumeLayout(False)
        Me.GrpDetailResponse.PerformLayout()
        Me.GrpHeader.ResumeLayout(False)
        CType(Me.DgvHeader, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents GrpDetailRequest As GroupBox
    Friend WithEvents TsbMain As ToolStrip
    Friend WithEvents TxtRequestBy As TextBox
    Friend WithEvents DtpRequestAt As DateTimePicker
    Friend WithEvents RtfRequestText As RichTextBox
    Friend WithEvents GrpDetailCommon As GroupBox
    Friend WithEvents LblSubject As Label
    Friend WithEvents TxtProductCode As TextBox
    Friend WithEvents TxtDocCode As TextBox
    Friend WithEvents CmbSubject As ComboBox
    Friend WithEvents TxtID As TextBox
    Friend WithEvents GrpFilter As GroupBox
    Friend WithEvents ChkFilterArchived As CheckBox
    Friend WithEvents TxtFilterText As TextBox
    Friend WithEvents LblProductCode As Label
    Friend WithEvents LblDocCode As Label
    Friend WithEvents GrpDetailResponse As GroupBox
    Friend WithEvents TxtResponseBy As TextBox
    Friend WithEvents DtpResponseAt As DateTimePicker
    Friend WithEvents RtfResponseText As RichTextBox
    Friend WithEvents GrpHeader As GroupBox
    Friend WithEvents DgvHeader As DataGridView
    Friend WithEvents LblSeparator1 As Label
    Friend WithEvents BtnCreate As ToolStripButton
    Friend WithEvents BtnArchive As ToolStripButton
    Friend WithEvents BtnResponse As ToolStripButton
    Friend WithEvents BtnSave As ToolStripButton
    Friend WithEvents BtnCancel As ToolStripButton
    Friend WithEvents BtnExit As ToolStripButton
    Friend WithEvents DgcID As DevComponents.DotNetBar.Controls.DataGridViewIntegerInputColumn
    Friend WithEvents DgcSubjectID As DevComponents.DotNetBar.Controls.DataGridViewIntegerInputColumn
    Friend WithEvents DgcTicketSubjectID As DevComponents.DotNetBar.Controls.DataGridViewIntegerInputColumn
    Friend WithEvents DgcSubjectCode As DevComponents.DotNetBar.Controls.DataGridViewIntegerInputColumn
    Friend WithEvents DgcTicketSubjectDescription As DataGridViewTextBoxColumn
    Friend WithEvents DgcDocCode As DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn
    Friend WithEvents DgcProductCode As DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn
    Friend WithEvents DgcRequestText As DataGridViewTextBoxColumn
    Friend WithEvents DgcRequestBy As DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn
    Friend WithEvents DgcRequestAt As DevComponents.DotNetBar.Controls.DataGridViewDateTimeInputColumn
    Friend WithEvents DgcState As DevComponents.DotNetBar.Controls.DataGridViewIntegerInputColumn
    Friend WithEvents DgcStateDescription As DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn
    Friend WithEvents DgcResponseText As DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn
    Friend WithEvents DgcResponseBy As DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn
    Friend WithEvents DgcResponseAt As DevComponents.DotNetBar.Controls.DataGridViewDateTimeInputColumn
    Friend WithEvents DgcIsArchived As DevComponents.DotNetBar.Controls.DataGridViewCheckBoxXColumn
    Friend WithEvents DgcIsActive As DataGridViewCheckBoxColumn
    Friend WithEvents DgcIsDeleted As DataGridViewCheckBoxColumn
    Friend WithEvents DgcCreatedAt As DevComponents.DotNetBar.Controls.DataGridViewDateTimeInputColumn
    Friend WithEvents DgcCreatedBy As DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn
    Friend WithEvents DgcUpdatedAt As DevComponents.DotNetBar.Controls.DataGridViewDateTimeInputColumn
    Friend WithEvents DgcUpdatedBy As DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn
    Friend WithEvents DgcDeletedAt As DevComponents.DotNetBar.Controls.DataGridViewDateTimeInputColumn
    Friend WithEvents DgcDeletedBy As DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn
    Friend WithEvents LblIsArchived As Label
    Friend WithEvents LblState As Label
    Friend WithEvents CmbState As ComboBox
    Friend WithEvents BtnRefresh As Button
End Class
