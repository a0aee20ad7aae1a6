<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmAuditarDocs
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
        Me.GrpFilter = New System.Windows.Forms.GroupBox()
        Me.PgbLoad = New System.Windows.Forms.ProgressBar()
        Me.BtnFilter = New System.Windows.Forms.Button()
        Me.DtpFilterDateEnd = New System.Windows.Forms.DateTimePicker()
        Me.LblFilterDateEnd = New System.Windows.Forms.Label()
        Me.LblFilterDateBegin = New System.Windows.Forms.Label()
        Me.DtpFilterDateBegin = New System.Windows.Forms.DateTimePicker()
        Me.DgvDocFinalCb = New System.Windows.Forms.DataGridView()
        Me.DgvDocFinalCbId = New DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn()
        Me.DgvDocFinalCbCode = New DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn()
        Me.DgvDocFinalCbCbHash = New System.Windows.Forms.DataGridViewImageColumn()
        Me.DgvDocFinalCbLnHash = New System.Windows.Forms.DataGridViewImageColumn()
        Me.DgvDocFinalCbAtHash = New System.Windows.Forms.DataGridViewImageColumn()
        Me.DgvDocFinalLn = New System.Windows.Forms.DataGridView()
        Me.DgvDocFinalLnId = New DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn()
        Me.DgvDocFinalLnCode = New DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn()
        Me.Line = New DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn()
        Me.DgvDocFinalLnHash = New System.Windows.Forms.DataGridViewImageColumn()
        Me.GrpResult = New System.Windows.Forms.GroupBox()
        Me.LblTotalInvalidAT = New System.Windows.Forms.Label()
        Me.TxtTotalInvalidAT = New System.Windows.Forms.TextBox()
        Me.LblTotalValidAT = New System.Windows.Forms.Label()
        Me.TxtTotalValidAT = New System.Windows.Forms.TextBox()
        Me.TxtDateTime = New System.Windows.Forms.TextBox()
        Me.LblTotalInvalid = New System.Windows.Forms.Label()
        Me.LblTotalUnknown = New System.Windows.Forms.Label()
        Me.LblTotalValid = New System.Windows.Forms.Label()
        Me.TxtTotalInvalid = New System.Windows.Forms.TextBox()
        Me.TxtTotalUnknown = New System.Windows.Forms.TextBox()
        Me.TxtTotalValid = New System.Windows.Forms.TextBox()
        Me.TxtTotal = New System.Windows.Forms.TextBox()
        Me.LblTotal = New System.Windows.Forms.Label()
        Me.GrpFilter.SuspendLayout()
        CType(Me.DgvDocFinalCb, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DgvDocFinalLn, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GrpResult.SuspendLayout()
        Me.SuspendLayout()
        '
        'GrpFilter
        '
        Me.GrpFilter.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GrpFilter.Controls.Add(Me.PgbLoad)
        Me.GrpFilter.Controls.Add(Me.BtnFilter)
        Me.GrpFilter.Controls.Add(Me.DtpFilterDateEnd)
        Me.GrpFilter.Controls.Add(Me.LblFilterDateEnd)
        Me.GrpFilter.Controls.Add(Me.LblFilterDateBegin)
        Me.GrpFilter.Controls.Add(Me.DtpFilterDateBegin)
        Me.GrpFilter.Location = New System.Drawing.Point(12, 12)
        Me.GrpFilter.Name = "GrpFilter"
        Me.GrpFilter.Size = New System.Drawing.Size(997, 50)
        Me.GrpFilter.TabIndex = 0
        Me.GrpFilter.TabStop = False
        Me.GrpFilter.Text = "Filtro"
        '
        'PgbLoad
        '
        Me.PgbLoad.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PgbLoad.Location = New System.Drawing.Point(540, 16)
        Me.PgbLoad.Name = "PgbLoad"
        Me.PgbLoad.Size = New System.Drawing.Size(451, 23)
        Me.PgbLoad.TabIndex = 5
        Me.PgbLoad.Visible = False
        '
        'BtnFilter
        '
        Me.BtnFilter.Location = New System.Drawing.Point(275, 19)
        Me.BtnFilter.Name = "BtnFilter"
        Me.BtnFilter.Size = New System.Drawing.Size(75, 23)
        Me.BtnFilter.TabIndex = 4
        Me.BtnFilter.Text = "Filtro"
        Me.BtnFilter.UseVisualStyleBackColor = True
        '
        'DtpFilterDateEnd
        '
        Me.DtpFilterDateEnd.CustomFormat = "yyyy-MM-dd"
        Me.DtpFilterDateEnd.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DtpFilterDateEnd.Location = New System.Drawing.Point(175, 19)
        Me.DtpFilterDateEnd.Name = "DtpFilterDateEnd"
        Me.DtpFilterDateEnd.Size = New System.Drawing.Size(94, 21)
        Me.DtpFilterDateEnd.TabIndex = 3
        '
        'LblFilterDateEnd
        '
        Me.LblFilterDateEnd.AutoSize = True
        Me.LblFilterDateEnd.Location = New System.Drawing.Point(146, 25)
        Me.LblFilterDateEnd.Name = "LblFilterDateEnd"
        Me.LblFilterDateEnd.Size = New System.Drawing.Size(24, 13)
        Me.LblFilterDateEnd.TabIndex = 2
        Me.LblFilterDateEnd.Text = "Fim"
        '
        'LblFilterDateBegin
        '
        Me.LblFilterDateBegin.AutoSize = True
        Me.LblFilterDateBegin.Location = New System.Drawing.Point(6, 25)
        Me.LblFilterDateBegin.Name = "LblFilterDateBegin"
        Me.LblFilterDateBegin.Size = New System.Drawing.Size(33, 13)
        Me.LblFilterDateBegin.TabIndex = 1
        Me.LblFilterDateBegin.Text = "Início"
        '
        'DtpFilterDateBegin
        '
        Me.DtpFilterDateBegin.CustomFormat = "yyyy-MM-dd"
        Me.DtpFilterDateBegin.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DtpFilterDateBegin.Location = New System.Drawing.Point(46, 19)
        Me.DtpFilterDateBegin.Name = "DtpFilterDateBegin"
        Me.DtpFilterDateBegin.Size = New System.Drawing.Size(94, 21)
        Me.DtpFilterDateBegin.TabIndex = 0
        '
        'DgvDocFinalCb
        '
        Me.DgvDocFinalCb.AllowUserToAddRows = False
        Me.DgvDocFinalCb.AllowUserToDeleteRows = False
        Me.DgvDocFinalCb.AllowUserToResizeColumns = False
        Me.DgvDocFinalCb.AllowUserToResizeRows = False
        Me.DgvDocFinalCb.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DgvDocFinalCb.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DgvDocFinalCb.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DgvDocFinalCbId, Me.DgvDocFinalCbCode, Me.DgvDocFinalCbCbHash, Me.DgvDocFinalCbLnHash, Me.DgvDocFinalCbAtHash})
        Me.DgvDocFinalCb.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.DgvDocFinalCb.Location = New System.Drawing.Point(12, 68)
        Me.DgvDocFinalCb.Name = "DgvDocFinalCb"
        Me.DgvDocFinalCb.ReadOnly = True
        Me.DgvDocFinalCb.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DgvDocFinalCb.Size = New System.Drawing.Size(511, 583)
        Me.DgvDocFinalCb.TabIndex = 1
        '
        'DgvDocFinalCbId
        '
        Me.DgvDocFinalCbId.HeaderText = "Id"
        Me.DgvDocFinalCbId.Name = "DgvDocFinalCbId"
        Me.DgvDocFinalCbId.ReadOnly = True
        Me.DgvDocFinalCbId.Visible = False
        '
        'DgvDocFinalCbCode
        '
        Me.DgvDocFinalCbCode.HeaderText = "Código"
        Me.DgvDocFinalCbCode.Name = "DgvDocFinalCbCode"
        Me.DgvDocFinalCbCode.ReadOnly = True
        Me.DgvDocFinalCbCode.Width = 150
        '
        'DgvDocFinalCbCbHash
        '
        Me.DgvDocFinalCbCbHash.HeaderText = "CB Hash"
        Me.DgvDocFinalCbCbHash.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.DgvDocFinalCbCbHash.Name = "DgvDocFinalCbCbHash"
        Me.DgvDocFinalCbCbHash.ReadOnly = True
        Me.DgvDocFinalCbCbHash.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'DgvDocFinalCbLnHash
        '
        Me.DgvDocFinalCbLnHash.HeaderText = "LN Hash"
        Me.DgvDocFinalCbLnHash.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.DgvDocFinalCbLnHash.Name = "DgvDocFinalCbLnHash"
        Me.DgvDocFinalCbLnHash.ReadOnly = True
        Me.DgvDocFinalCbLnHash.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'DgvDocFinalCbAtHash
        '
        Me.DgvDocFinalCbAtHash.HeaderText = "AT Hash"
        Me.DgvDocFinalCbAtHash.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.DgvDocFinalCbAtHash.Name = "DgvDocFinalCbAtHash"
        Me.DgvDocFinalCbAtHash.ReadOnly = True
        Me.DgvDocFinalCbAtHash.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'DgvDocFinalLn
        '
        Me.DgvDocFinalLn.AllowUserToAddRows = False
        Me.DgvDocFinalLn.AllowUserToDeleteRows = False
        Me.DgvDocFinalLn.AllowUserToResizeColumns = False
        Me.DgvDocFinalLn.AllowUserToResizeRows = False
        Me.DgvDocFinalLn.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DgvDocFinalLn.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DgvDocFinalLn.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DgvDocFinalLnId, Me.DgvDocFinalLnCode, Me.Line, Me.DgvDocFinalLnHash})
        Me.DgvDocFinalLn.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.DgvDocFinalLn.Location = New System.Drawing.Point(552, 68)
        Me.DgvDocFinalLn.Name = "DgvDocFinalLn"
        Me.DgvDocFinalLn.ReadOnly = True
        Me.DgvDocFinalLn.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DgvDocFinalLn.Size = New System.Drawing.Size(457, 583)
        Me.DgvDocFinalLn.TabIndex = 2
        '
        'DgvDocFinalLnId
        '
        Me.DgvDocFinalLnId.HeaderText = "Id"
        Me.DgvDocFinalLnId.Name = "DgvDocFinalLnId"
        Me.DgvDocFinalLnId.ReadOnly = True
        Me.DgvDocFinalLnId.Visible = False
        '
        'DgvDocFinalLnCode
        '
        Me.DgvDocFinalLnCode.HeaderText = "Código"
        Me.DgvDocFinalLnCode.Name = "DgvDocFinalLnCode"
        Me.DgvDocFinalLnCode.ReadOnly = True
        Me.DgvDocFinalLnCode.Width = 150
        '
        'Line
        '
        Me.Line.HeaderText = "Linha"
        Me.Line.Name = "Line"
        Me.Line.ReadOnly = True
        '
        'DgvDocFinalLnHash
        '
        Me.DgvDocFinalLnHash.HeaderText = "Hash"
        Me.DgvDocFinalLnHash.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.DgvDocFinalLnHash.Name = "DgvDocFinalLnHash"
        Me.DgvDocFinalLnHash.ReadOnly = True
        Me.DgvDocFinalLnHash.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'GrpResult
        '
        Me.GrpResult.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GrpResult.Controls.Add(Me.LblTotalInvalidAT)
        Me.GrpResult.Controls.Add(Me.TxtTotalInvalidAT)
        Me.GrpResult.Controls.Add(Me.LblTotalValidAT)
        Me.GrpResult.Controls.Add(Me.TxtTotalValidAT)
        Me.GrpResult.Controls.Add(Me.TxtDateTime)
        Me.GrpResult.Controls.Add(Me.LblTotalInvalid)
        Me.GrpResult.Controls.Add(Me.LblTotalUnknown)
        Me.GrpResult.Controls.Add(Me.LblTotalValid)
        Me.GrpResult.Controls.Add(Me.TxtTotalInvalid)
        Me.GrpResult.Controls.Add(Me.TxtTotalUnknown)
        Me.GrpResult.Controls.Add(Me.TxtTotalValid)
        Me.GrpResult.Controls.Add(Me.TxtTotal)
        Me.GrpResult.Controls.Add(Me.LblTotal)
        Me.GrpResult.Location = New System.Drawing.Point(12, 657)
        Me.GrpResult.Name = "GrpResult"
        Me.GrpResult.Size = New System.Drawing.Size(997, 60)
        Me.GrpResult.TabIndex = 3
        Me.GrpResult.TabStop = False
        '
        'LblTotalInvalidAT
        '
        Me.LblTotalInvalidAT.AutoSize = True
        Me.LblTotalInvalidAT.Location = New System.Drawing.Point(618, 17)
        Me.LblTotalInvalidAT.Name = "LblTotalInvalidAT"
        Me.LblTotalInvalidAT.Size = New System.Drawing.Size(36, 13)
        Me.LblTotalInvalidAT.TabIndex = 23
        Me.LblTotalInvalidAT.Text = "AT - KO"
        '
        'TxtTotalInvalidAT
        '
        Me.TxtTotalInvalidAT.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.TxtTotalInvalidAT.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtTotalInvalidAT.Location = New System.Drawing.Point(621, 33)
        Me.TxtTotalInvalidAT.Name = "TxtTotalInvalidAT"
        Me.TxtTotalInvalidAT.ReadOnly = True
        Me.TxtTotalInvalidAT.Size = New System.Drawing.Size(75, 21)
        Me.TxtTotalInvalidAT.TabIndex = 22
        '
        'LblTotalValidAT
        '
        Me.LblTotalValidAT.AutoSize = True
        Me.LblTotalValidAT.Location = New System.Drawing.Point(537, 17)
        Me.LblTotalValidAT.Name = "LblTotalValidAT"
        Me.LblTotalValidAT.Size = New System.Drawing.Size(37, 13)
        Me.LblTotalValidAT.TabIndex = 21
        Me.LblTotalValidAT.Text = "AT - OK"
        '
        'TxtTotalValidAT
        '
        Me.TxtTotalValidAT.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TxtTotalValidAT.Location = New System.Drawing.Point(540, 33)
        Me.TxtTotalValidAT.Name = "TxtTotalValidAT"
        Me.TxtTotalValidAT.ReadOnly = True
        Me.TxtTotalValidAT.Size = New System.Drawing.Size(75, 21)
        Me.TxtTotalValidAT.TabIndex = 20
        '
        'TxtDateTime
        '
        Me.TxtDateTime.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtDateTime.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TxtDateTime.Location = New System.Drawing.Point(866, 32)
        Me.TxtDateTime.Name = "TxtDateTime"
        Me.TxtDateTime.ReadOnly = True
        Me.TxtDateTime.Size = New System.Drawing.Size(125, 21)
        Me.TxtDateTime.TabIndex = 19
        '
        'LblTotalInvalid
        '
        Me.LblTotalInvalid.AutoSize = True
        Me.LblTotalInvalid.Location = New System.Drawing.Point(246, 16)
        Me.LblTotalInvalid.Name = "LblTotalInvalid"
        Me.LblTotalInvalid.Size = New System.Drawing.Size(19, 13)
        Me.LblTotalInvalid.TabIndex = 18
        Me.LblTotalInvalid.Text = "KO"
        '
        'LblTotalUnknown
        '
        Me.LblTotalUnknown.AutoSize = True
        Me.LblTotalUnknown.Location = New System.Drawing.Point(168, 16)
        Me.LblTotalUnknown.Name = "LblTotalUnknown"
        Me.LblTotalUnknown.Size = New System.Drawing.Size(12, 13)
        Me.LblTotalUnknown.TabIndex = 17
        Me.LblTotalUnknown.Text = "?"
        '
        'LblTotalValid
        '
        Me.LblTotalValid.AutoSize = True
        Me.LblTotalValid.Location = New System.Drawing.Point(84, 16)
        Me.LblTotalValid.Name = "LblTotalValid"
        Me.LblTotalValid.Size = New System.Drawing.Size(20, 13)
        Me.LblTotalValid.TabIndex = 16
        Me.LblTotalValid.Text = "OK"
        '
        'TxtTotalInvalid
        '
        Me.TxtTotalInvalid.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.TxtTotalInvalid.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtTotalInvalid.Location = New System.Drawing.Point(249, 32)
        Me.TxtTotalInvalid.Name = "TxtTotalInvalid"
        Me.TxtTotalInvalid.ReadOnly = True
        Me.TxtTotalInvalid.Size = New System.Drawing.Size(75, 21)
        Me.TxtTotalInvalid.TabIndex = 15
        '
        'TxtTotalUnknown
        '
        Me.TxtTotalUnknown.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.TxtTotalUnknown.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtTotalUnknown.Location = New System.Drawing.Point(168, 32)
        Me.TxtTotalUnknown.Name = "TxtTotalUnknown"
        Me.TxtTotalUnknown.ReadOnly = True
        Me.TxtTotalUnknown.Size = New System.Drawing.Size(75, 21)
        Me.TxtTotalUnknown.TabIndex = 14
        '
        'TxtTotalValid
        '
        Me.TxtTotalValid.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TxtTotalValid.Location = New System.Drawing.Point(87, 32)
        Me.TxtTotalValid.Name = "TxtTotalValid"
        Me.TxtTotalValid.ReadOnly = True
        Me.TxtTotalValid.Size = New System.Drawing.Size(75, 21)
        Me.TxtTotalValid.TabIndex = 13
        '
        'TxtTotal
        '
        Me.TxtTotal.BackColor = System.Drawing.Color.White
        Me.TxtTotal.Location = New System.Drawing.Point(6, 32)
        Me.TxtTotal.Name = "TxtTotal"
        Me.TxtTotal.ReadOnly = True
        Me.TxtTotal.Size = New System.Drawing.Size(75, 21)
        Me.TxtTotal.TabIndex = 12
        '
        'LblTotal
        '
        Me.LblTotal.AutoSize = True
        Me.LblTotal.Location = New System.Drawing.Point(6, 16)
        Me.LblTotal.Name = "LblTotal"
        Me.LblTotal.Size = New System.Drawing.Size(30, 13)
        Me.LblTotal.TabIndex = 11
        Me.LblTotal.Text = "Total"
        '
        'FrmAuditarDocs
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1021, 729)
        Me.Controls.Add(Me.GrpResult)
        Me.Controls.Add(Me.DgvDocFinalLn)
        Me.Controls.Add(Me.DgvDocFinalCb)
        Me.Controls.Add(Me.GrpFilter)
        Me.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "FrmAuditarDocs"
        Me.Text = "Auditar Documentos Emitidos"
        Me.GrpFilter.ResumeLayout(False)
        Me.GrpFilter.PerformLayout()
        CType(Me.DgvDocFinalCb, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DgvDocFinalLn, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GrpResult.ResumeLayout(False)
        Me.GrpResult.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GrpFilter As System.Windows.Forms.GroupBox
    Friend WithEvents BtnFilter As System.Windows.Forms.Button
    Friend WithEvents DtpFilterDateEnd As System.Windows.Forms.DateTimePicker
    Friend WithEvents LblFilterDateEnd As System.Windows.Forms.Label
    Friend WithEvents LblFilterDateBegin As System.Windows.Forms.Label
    Friend WithEvents DtpFilterDateBegin As System.Windows.Forms.DateTimePicker
    Friend WithEvents DgvDocFinalCb As System.Windows.Forms.DataGridView
    Friend WithEvents DgvDocFinalLn As System.Windows.Forms.DataGridView
    Friend WithEvents PgbLoad As System.Windows.Forms.ProgressBar
    Friend WithEvents DgvDocFinalLnId As DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn
    Friend WithEvents DgvDocFinalLnCode As DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn
    Friend WithEvents Line As DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn
    Friend WithEvents DgvDocFinalLnHash As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents DgvDocFinalCbId As DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn
    Friend WithEvents DgvDocFinalCbCode As DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn
    Friend WithEvents DgvDocFinalCbCbHash As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents DgvDocFinalCbLnHash As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents DgvDocFinalCbAtHash As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents GrpResult As System.Windows.Forms.GroupBox
    Friend WithEvents LblTotalInvalid As System.Windows.Forms.Label
    Friend WithEvents LblTotalUnknown As System.Windows.Forms.Label
    Friend WithEvents LblTotalValid As System.Windows.Forms.Label
    Friend WithEvents TxtTotalInvalid As System.Windows.Forms.TextBox
    Friend WithEvents TxtTotalUnknown As System.Windows.Forms.TextBox
    Friend WithEvents TxtTotalValid As System.Windows.Forms.TextBox
    Friend WithEvents TxtTotal As System.Windows.Forms.TextBox
    Friend WithEvents LblTotal As System.Windows.Forms.Label
    Friend WithEvents TxtDateTime As System.Windows.Forms.TextBox
    Friend WithEvents LblTotalInvalidAT As System.Windows.Forms.Label
    Friend WithEvents TxtTotalInvalidAT As System.Windows.Forms.TextBox
    Friend WithEvents LblTotalValidAT As System.Windows.Forms.Label
    Friend WithEvents TxtTotalValidAT As System.Windows.Forms.TextBox
End Class
