<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmStockTracking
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
        Me.CmbDocLine = New System.Windows.Forms.ComboBox()
        Me.BtnDocLine = New System.Windows.Forms.Button()
        Me.BtnBarCode = New System.Windows.Forms.Button()
        Me.TxtDocCode = New System.Windows.Forms.TextBox()
        Me.LblDocCode = New System.Windows.Forms.Label()
        Me.TxtBarCode = New System.Windows.Forms.TextBox()
        Me.LblBarCode = New System.Windows.Forms.Label()
        Me.GrpData = New System.Windows.Forms.GroupBox()
        Me.RtbData = New System.Windows.Forms.RichTextBox()
        Me.BtnCancel = New System.Windows.Forms.Button()
        Me.BtnPrint = New System.Windows.Forms.Button()
        Me.GrpFilter.SuspendLayout()
        Me.GrpData.SuspendLayout()
        Me.SuspendLayout()
        '
        'GrpFilter
        '
        Me.GrpFilter.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GrpFilter.Controls.Add(Me.BtnPrint)
        Me.GrpFilter.Controls.Add(Me.BtnCancel)
        Me.GrpFilter.Controls.Add(Me.CmbDocLine)
        Me.GrpFilter.Controls.Add(Me.BtnDocLine)
        Me.GrpFilter.Controls.Add(Me.BtnBarCode)
        Me.GrpFilter.Controls.Add(Me.TxtDocCode)
        Me.GrpFilter.Controls.Add(Me.LblDocCode)
        Me.GrpFilter.Controls.Add(Me.TxtBarCode)
        Me.GrpFilter.Controls.Add(Me.LblBarCode)
        Me.GrpFilter.Location = New System.Drawing.Point(12, 12)
        Me.GrpFilter.Name = "GrpFilter"
        Me.GrpFilter.Size = New System.Drawing.Size(760, 74)
        Me.GrpFilter.TabIndex = 0
        Me.GrpFilter.TabStop = False
        '
        'CmbDocLine
        '
        Me.CmbDocLine.FormattingEnabled = True
        Me.CmbDocLine.Location = New System.Drawing.Point(214, 45)
        Me.CmbDocLine.Name = "CmbDocLine"
        Me.CmbDocLine.Size = New System.Drawing.Size(54, 21)
        Me.CmbDocLine.TabIndex = 7
        '
        'BtnDocLine
        '
        Me.BtnDocLine.Location = New System.Drawing.Point(274, 45)
        Me.BtnDocLine.Name = "BtnDocLine"
        Me.BtnDocLine.Size = New System.Drawing.Size(38, 23)
        Me.BtnDocLine.TabIndex = 6
        Me.BtnDocLine.Text = "..."
        Me.BtnDocLine.UseVisualStyleBackColor = True
        '
        'BtnBarCode
        '
        Me.BtnBarCode.Location = New System.Drawing.Point(274, 16)
        Me.BtnBarCode.Name = "BtnBarCode"
        Me.BtnBarCode.Size = New System.Drawing.Size(38, 23)
        Me.BtnBarCode.TabIndex = 5
        Me.BtnBarCode.Text = "..."
        Me.BtnBarCode.UseVisualStyleBackColor = True
        '
        'TxtDocCode
        '
        Me.TxtDocCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TxtDocCode.Location = New System.Drawing.Point(121, 45)
        Me.TxtDocCode.MaxLength = 12
        Me.TxtDocCode.Name = "TxtDocCode"
        Me.TxtDocCode.Size = New System.Drawing.Size(87, 20)
        Me.TxtDocCode.TabIndex = 3
        '
        'LblDocCode
        '
        Me.LblDocCode.AutoSize = True
        Me.LblDocCode.Location = New System.Drawing.Point(6, 48)
        Me.LblDocCode.Name = "LblDocCode"
        Me.LblDocCode.Size = New System.Drawing.Size(109, 13)
        Me.LblDocCode.TabIndex = 2
        Me.LblDocCode.Text = "Documento / Linha"
        '
        'TxtBarCode
        '
        Me.TxtBarCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TxtBarCode.Location = New System.Drawing.Point(121, 19)
        Me.TxtBarCode.MaxLength = 12
        Me.TxtBarCode.Name = "TxtBarCode"
        Me.TxtBarCode.Size = New System.Drawing.Size(147, 20)
        Me.TxtBarCode.TabIndex = 1
        Me.TxtBarCode.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LblBarCode
        '
        Me.LblBarCode.AutoSize = True
        Me.LblBarCode.Location = New System.Drawing.Point(6, 22)
        Me.LblBarCode.Name = "LblBarCode"
        Me.LblBarCode.Size = New System.Drawing.Size(85, 13)
        Me.LblBarCode.TabIndex = 0
        Me.LblBarCode.Text = "Código Barras"
        '
        'GrpData
        '
        Me.GrpData.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.GrpData.Controls.Add(Me.RtbData)
        Me.GrpData.Location = New System.Drawing.Point(12, 92)
        Me.GrpData.Name = "GrpData"
        Me.GrpData.Size = New System.Drawing.Size(760, 507)
        Me.GrpData.TabIndex = 1
        Me.GrpData.TabStop = False
        '
        'RtbData
        '
        Me.RtbData.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.RtbData.Font = New System.Drawing.Font("Consolas", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RtbData.Location = New System.Drawing.Point(6, 19)
        Me.RtbData.Name = "RtbData"
        Me.RtbData.ReadOnly = True
        Me.RtbData.Size = New System.Drawing.Size(748, 482)
        Me.RtbData.TabIndex = 0
        Me.RtbData.Text = ""
        '
        'BtnCancel
        '
        Me.BtnCancel.Image = My.Resources.Resources.cancel
        Me.BtnCancel.Location = New System.Drawing.Point(705, 16)
        Me.BtnCancel.Name = "BtnCancel"
        Me.BtnCancel.Size = New System.Drawing.Size(49, 49)
        Me.BtnCancel.TabIndex = 8
        Me.BtnCancel.UseVisualStyleBackColor = True
        '
        'BtnPrint
        '
        Me.BtnPrint.Image = My.Resources.Resources.printer1
        Me.BtnPrint.Location = New System.Drawing.Point(650, 16)
        Me.BtnPrint.Name = "BtnPrint"
        Me.BtnPrint.Size = New System.Drawing.Size(49, 49)
        Me.BtnPrint.TabIndex = 9
        Me.BtnPrint.UseVisualStyleBackColor = True
        '
        'FrmStockTracking
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(784, 611)
        Me.ControlBox = False
        Me.Controls.Add(Me.GrpData)
        Me.Controls.Add(Me.GrpFilter)
        Me.Font = New System.Drawing.Font("Consolas", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmStockTracking"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Rastreio de Stock"
        Me.GrpFilter.ResumeLayout(False)
        Me.GrpFilter.PerformLayout()
        Me.GrpData.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GrpFilter As System.Windows.Forms.GroupBox
    Friend WithEvents BtnDocLine As System.Windows.Forms.Button
    Friend WithEvents BtnBarCode As System.Windows.Forms.Button
    Friend WithEvents TxtDocCode As System.Windows.Forms.TextBox
    Friend WithEvents LblDocCode As System.Windows.Forms.Label
    Friend WithEvents TxtBarCode As System.Windows.Forms.TextBox
    Friend WithEvents LblBarCode As System.Windows.Forms.Label
    Friend WithEvents GrpData As System.Windows.Forms.GroupBox
    Friend WithEvents RtbData As System.Windows.Forms.RichTextBox
    Friend WithEvents CmbDocLine As System.Windows.Forms.ComboBox
    Friend WithEvents BtnCancel As System.Windows.Forms.Button
    Friend WithEvents BtnPrint As System.Windows.Forms.Button
End Class
