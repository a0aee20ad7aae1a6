<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ComunicaStocksOLD
    Inherits DevComponents.DotNetBar.OfficeForm

    'Descartar substituições de formulário para limpar a lista de componentes.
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

    'Exigido pelo Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'OBSERVAÇÃO: o procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.DataGridViewX1 = New DevComponents.DotNetBar.Controls.DataGridViewX()
        Me.FORNECEDORESBindingNavigator = New System.Windows.Forms.BindingNavigator(Me.components)
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripDropDownButton1 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.FicheiroXMLToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FicheiroCSVToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.dtpEndDate = New System.Windows.Forms.DateTimePicker()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtAnoFiscal = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        CType(Me.DataGridViewX1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FORNECEDORESBindingNavigator, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FORNECEDORESBindingNavigator.SuspendLayout()
        Me.SuspendLayout()
        '
        'DataGridViewX1
        '
        Me.DataGridViewX1.AllowUserToAddRows = False
        Me.DataGridViewX1.AllowUserToDeleteRows = False
        Me.DataGridViewX1.AllowUserToResizeColumns = False
        Me.DataGridViewX1.AllowUserToResizeRows = False
        Me.DataGridViewX1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridViewX1.BackgroundColor = System.Drawing.SystemColors.Control
        Me.DataGridViewX1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewX1.DefaultCellStyle = DataGridViewCellStyle1
        Me.DataGridViewX1.GridColor = System.Drawing.Color.FromArgb(CType(CType(170, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(170, Byte), Integer))
        Me.DataGridViewX1.Location = New System.Drawing.Point(47, 62)
        Me.DataGridViewX1.Name = "DataGridViewX1"
        Me.DataGridViewX1.ReadOnly = True
        Me.DataGridViewX1.Size = New System.Drawing.Size(715, 440)
        Me.DataGridViewX1.TabIndex = 0
        '
        'FORNECEDORESBindingNavigator
        '
        Me.FORNECEDORESBindingNavigator.AddNewItem = Nothing
        Me.FORNECEDORESBindingNavigator.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.FORNECEDORESBindingNavigator.CountItem = Nothing
        Me.FORNECEDORESBindingNavigator.DeleteItem = Nothing
        Me.FORNECEDORESBindingNavigator.Dock = System.Windows.Forms.DockStyle.Left
        Me.FORNECEDORESBindingNavigator.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.FORNECEDORESBindingNavigator.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.FORNECEDORESBindingNavigator.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton2, Me.ToolStripDropDownButton1})
        Me.FORNECEDORESBindingNavigator.Location = New System.Drawing.Point(0, 0)
        Me.FORNECEDORESBindingNavigator.MoveFirstItem = Nothing
        Me.FORNECEDORESBindingNavigator.MoveLastItem = Nothing
        Me.FORNECEDORESBindingNavigator.MoveNextItem = Nothing
        Me.FORNECEDORESBindingNavigator.MovePreviousItem = Nothing
        Me.FORNECEDORESBindingNavigator.Name = "FORNECEDORESBindingNavigator"
        Me.FORNECEDORESBindingNavigator.PositionItem = Nothing
        Me.FORNECEDORESBindingNavigator.Size = New System.Drawing.Size(46, 502)
        Me.FORNECEDORESBindingNavigator.TabIndex = 5
        Me.FORNECEDORESBindingNavigator.Text = "BindingNavigator1"
        '
        'ToolStripButton2
        '
        Me.ToolStripButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton2.Image = My.Resources.Resources.db_status1
        Me.ToolStripButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton2.Margin = New System.Windows.Forms.Padding(0, 0, 0, 2)
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.ToolStripButton2.Size = New System.Drawing.Size(43, 36)
        Me.ToolStripButton2.Text = "Filtrar Artigos"
        Me.ToolStripButton2.ToolTipText = "Cancelar"
        '
        'ToolStripDropDownButton1
        '
        Me.ToolStripDropDownButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripDropDownButton1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FicheiroXMLToolStripMenuItem, Me.FicheiroCSVToolStripMenuItem})
        Me.ToolStripDropDownButton1.Image = My.Resources.Resources.saft
        Me.ToolStripDropDownButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripDropDownButton1.Name = "ToolStripDropDownButton1"
        Me.ToolStripDropDownButton1.Size = New System.Drawing.Size(43, 36)
        Me.ToolStripDropDownButton1.Text = "Gerar Ficheiro"
        '
        'FicheiroXMLToolStripMenuItem
        '
        Me.FicheiroXMLToolStripMenuItem.Name = "FicheiroXMLToolStripMenuItem"
        Me.FicheiroXMLToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.FicheiroXMLToolStripMenuItem.Text = "Ficheiro XML"
        '
        'FicheiroCSVToolStripMenuItem
        '
        Me.FicheiroCSVToolStripMenuItem.Name = "FicheiroCSVToolStripMenuItem"
        Me.FicheiroCSVToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.FicheiroCSVToolStripMenuItem.Text = "Ficheiro CSV"
        '
        'dtpEndDate
        '
        Me.dtpEndDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpEndDate.Location = New System.Drawing.Point(134, 24)
        Me.dtpEndDate.Name = "dtpEndDate"
        Me.dtpEndDate.Size = New System.Drawing.Size(102, 20)
        Me.dtpEndDate.TabIndex = 6
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(67, 27)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(64, 13)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "Data Final : "
        '
        'txtAnoFiscal
        '
        Me.txtAnoFiscal.Location = New System.Drawing.Point(335, 24)
        Me.txtAnoFiscal.MaxLength = 4
        Me.txtAnoFiscal.Name = "txtAnoFiscal"
        Me.txtAnoFiscal.Size = New System.Drawing.Size(80, 20)
        Me.txtAnoFiscal.TabIndex = 8
        Me.txtAnoFiscal.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(269, 27)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(62, 13)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = "Ano Fiscal :"
        '
        'ComunicaStocks
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(763, 502)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtAnoFiscal)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.dtpEndDate)
        Me.Controls.Add(Me.DataGridViewX1)
        Me.Controls.Add(Me.FORNECEDORESBindingNavigator)
        Me.DoubleBuffered = True
        Me.Name = "ComunicaStocks"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Comunicação de Stocks"
        CType(Me.DataGridViewX1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FORNECEDORESBindingNavigator, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FORNECEDORESBindingNavigator.ResumeLayout(False)
        Me.FORNECEDORESBindingNavigator.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents DataGridViewX1 As DevComponents.DotNetBar.Controls.DataGridViewX
    Friend WithEvents FORNECEDORESBindingNavigator As System.Windows.Forms.BindingNavigator
    Friend WithEvents ToolStripButton2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripDropDownButton1 As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents FicheiroXMLToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FicheiroCSVToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents dtpEndDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtAnoFiscal As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label

End Class
