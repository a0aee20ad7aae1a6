<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmSerials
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
        Me.components = New System.ComponentModel.Container()
        Me.TstSerials = New System.Windows.Forms.ToolStrip()
        Me.BtnToolbarNew = New System.Windows.Forms.ToolStripButton()
        Me.BtnToolbarRefresh = New System.Windows.Forms.ToolStripButton()
        Me.BtnToolbarCancel = New System.Windows.Forms.ToolStripButton()
        Me.StaSerials = New System.Windows.Forms.StatusStrip()
        Me.LblDownPaymentsReturnCode = New System.Windows.Forms.ToolStripStatusLabel()
        Me.MnuSerials = New System.Windows.Forms.MenuStrip()
        Me.LblSerialsFind = New System.Windows.Forms.ToolStripMenuItem()
        Me.TxtSerialsTextFilter = New System.Windows.Forms.ToolStripTextBox()
        Me.CmbSerialsStatusFilter = New System.Windows.Forms.ToolStripComboBox()
        Me.TrvSerials = New System.Windows.Forms.TreeView()
        Me.CtxDownPaymentProcess = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.TsmiDownPaymentsDetailProcess = New System.Windows.Forms.ToolStripMenuItem()
        Me.TsmiDownPaymentsCreateDownPayment = New System.Windows.Forms.ToolStripMenuItem()
        Me.TstSerials.SuspendLayout()
        Me.StaSerials.SuspendLayout()
        Me.MnuSerials.SuspendLayout()
        Me.CtxDownPaymentProcess.SuspendLayout()
        Me.SuspendLayout()
        '
        'TstSerials
        '
        Me.TstSerials.AllowMerge = False
        Me.TstSerials.BackColor = System.Drawing.Color.Transparent
        Me.TstSerials.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.TstSerials.Dock = System.Windows.Forms.DockStyle.Left
        Me.TstSerials.Font = New System.Drawing.Font("Consolas", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TstSerials.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.TstSerials.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.TstSerials.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BtnToolbarNew, Me.BtnToolbarRefresh, Me.BtnToolbarCancel})
        Me.TstSerials.Location = New System.Drawing.Point(0, 22)
        Me.TstSerials.Name = "TstSerials"
        Me.TstSerials.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.TstSerials.Size = New System.Drawing.Size(37, 512)
        Me.TstSerials.TabIndex = 19
        Me.TstSerials.Text = "ToolStrip1"
        '
        'BtnToolbarNew
        '
        Me.BtnToolbarNew.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BtnToolbarNew.Image = My.Resources.Resources.add
        Me.BtnToolbarNew.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnToolbarNew.Name = "BtnToolbarNew"
        Me.BtnToolbarNew.Size = New System.Drawing.Size(34, 36)
        Me.BtnToolbarNew.Text = "Nova Série"
        '
        'BtnToolbarRefresh
        '
        Me.BtnToolbarRefresh.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BtnToolbarRefresh.Image = My.Resources.Resources.reload
        Me.BtnToolbarRefresh.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnToolbarRefresh.Name = "BtnToolbarRefresh"
        Me.BtnToolbarRefresh.Size = New System.Drawing.Size(34, 36)
        Me.BtnToolbarRefresh.Text = "Atualizar"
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
        'StaSerials
        '
        Me.StaSerials.Dock = System.Windows.Forms.DockStyle.Top
        Me.StaSerials.Font = New System.Drawing.Font("Consolas", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StaSerials.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LblDownPaymentsReturnCode})
        Me.StaSerials.Location = New System.Drawing.Point(0, 0)
        Me.StaSerials.Name = "StaSerials"
        Me.StaSerials.Size = New System.Drawing.Size(1329, 22)
        Me.StaSerials.TabIndex = 20
        Me.StaSerials.Text = "StatusStrip1"
        '
        'LblDownPaymentsReturnCode
        '
        Me.LblDownPaymentsReturnCode.Name = "LblDownPaymentsReturnCode"
        Me.LblDownPaymentsReturnCode.Size = New System.Drawing.Size(841, 17)
        Me.LblDownPaymentsReturnCode.Text = "              Código       Tipo            Periodicidade   Início       Fim       " & _
            "   Importada    Iva Caixa    Omissão      Código AT      "
        '
        'MnuSerials
        '
        Me.MnuSerials.AllowMerge = False
        Me.MnuSerials.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.MnuSerials.Font = New System.Drawing.Font("Consolas", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MnuSerials.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LblSerialsFind, Me.TxtSerialsTextFilter, Me.CmbSerialsStatusFilter})
        Me.MnuSerials.Location = New System.Drawing.Point(0, 534)
        Me.MnuSerials.Name = "MnuSerials"
        Me.MnuSerials.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.MnuSerials.Size = New System.Drawing.Size(1329, 27)
        Me.MnuSerials.TabIndex = 21
        Me.MnuSerials.Text = "MenuStrip2"
        '
        'LblSerialsFind
        '
        Me.LblSerialsFind.Image = My.Resources.Resources.find1
        Me.LblSerialsFind.Name = "LblSerialsFind"
        Me.LblSerialsFind.Size = New System.Drawing.Size(91, 23)
        Me.LblSerialsFind.Text = "&Pesquisa"
        '
        'TxtSerialsTextFilter
        '
        Me.TxtSerialsTextFilter.BackColor = System.Drawing.Color.Beige
        Me.TxtSerialsTextFilter.Font = New System.Drawing.Font("Consolas", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtSerialsTextFilter.MaxLength = 100
        Me.TxtSerialsTextFilter.Name = "TxtSerialsTextFilter"
        Me.TxtSerialsTextFilter.Size = New System.Drawing.Size(605, 23)
        '
        'CmbSerialsStatusFilter
        '
        Me.CmbSerialsStatusFilter.Name = "CmbSerialsStatusFilter"
        Me.CmbSerialsStatusFilter.Size = New System.Drawing.Size(121, 23)
        '
        'TrvSerials
        '
        Me.TrvSerials.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TrvSerials.Font = New System.Drawing.Font("Consolas", 8.25!)
        Me.TrvSerials.Location = New System.Drawing.Point(40, 25)
        Me.TrvSerials.Name = "TrvSerials"
        Me.TrvSerials.Size = New System.Drawing.Size(1277, 506)
        Me.TrvSerials.TabIndex = 22
        '
        'CtxDownPaymentProcess
        '
        Me.CtxDownPaymentProcess.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TsmiDownPaymentsDetailProcess, Me.TsmiDownPaymentsCreateDownPayment})
        Me.CtxDownPaymentProcess.Name = "CtxReturnPaymentsReturn"
        Me.CtxDownPaymentProcess.Size = New System.Drawing.Size(231, 48)
        '
        'TsmiDownPaymentsDetailProcess
        '
        Me.TsmiDownPaymentsDetailProcess.Name = "TsmiDownPaymentsDetailProcess"
        Me.TsmiDownPaymentsDetailProcess.Size = New System.Drawing.Size(230, 22)
        Me.TsmiDownPaymentsDetailProcess.Text = "Detalhe de Processo"
        '
        'TsmiDownPaymentsCreateDownPayment
        '
        Me.TsmiDownPaymentsCreateDownPayment.Name = "TsmiDownPaymentsCreateDownPayment"
        Me.TsmiDownPaymentsCreateDownPayment.Size = New System.Drawing.Size(230, 22)
        Me.TsmiDownPaymentsCreateDownPayment.Text = "Criar Fatura de Adiantamento"
        '
        'FrmSerials
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1329, 561)
        Me.Controls.Add(Me.TstSerials)
        Me.Controls.Add(Me.StaSerials)
        Me.Controls.Add(Me.MnuSerials)
        Me.Controls.Add(Me.TrvSerials)
        Me.Name = "FrmSerials"
        Me.Text = "Séries de Documentos"
        Me.TstSerials.ResumeLayout(False)
        Me.TstSerials.PerformLayout()
        Me.StaSerials.ResumeLayout(False)
        Me.StaSerials.PerformLayout()
        Me.MnuSerials.ResumeLayout(False)
        Me.MnuSerials.PerformLayout()
        Me.CtxDownPaymentProcess.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TstSerials As System.Windows.Forms.ToolStrip
    Friend WithEvents BtnToolbarNew As System.Windows.Forms.ToolStripButton
    Friend WithEvents BtnToolbarRefresh As System.Windows.Forms.ToolStripButton
    Friend WithEvents BtnToolbarCancel As System.Windows.Forms.ToolStripButton
    Friend WithEvents StaSerials As System.Windows.Forms.StatusStrip
    Friend WithEvents LblDownPaymentsReturnCode As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents MnuSerials As System.Windows.Forms.MenuStrip
    Friend WithEvents LblSerialsFind As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TxtSerialsTextFilter As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents CmbSerialsStatusFilter As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents TrvSerials As System.Windows.Forms.TreeView
    Friend WithEvents CtxDownPaymentProcess As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents TsmiDownPaymentsDetailProcess As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TsmiDownPaymentsCreateDownPayment As System.Windows.Forms.ToolStripMenuItem
End Class
