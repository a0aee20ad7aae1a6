<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class VendasPorGrupoClientes
    Inherits DevComponents.DotNetBar.Office2007Form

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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.BrirobexDataSet = New Brirobex.BrirobexDataset()
        Me.GRUPOS_CLIENTESBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.GRUPOS_CLIENTESTableAdapter = New Brirobex.BrirobexDatasetTableAdapters.GRUPOS_CLIENTESTableAdapter()
        Me.GRUPOS_CLIENTESBindingNavigator = New System.Windows.Forms.BindingNavigator(Me.components)
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton()
        Me.GRUPOS_CLIENTESDataGridView = New System.Windows.Forms.DataGridView()
        Me.CodGrupo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CódigoClienteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NomeClienteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripTextBox1 = New System.Windows.Forms.ToolStripTextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.DataFinal = New System.Windows.Forms.DateTimePicker()
        Me.DataInicial = New System.Windows.Forms.DateTimePicker()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        CType(Me.BrirobexDataSet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GRUPOS_CLIENTESBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GRUPOS_CLIENTESBindingNavigator, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GRUPOS_CLIENTESBindingNavigator.SuspendLayout()
        CType(Me.GRUPOS_CLIENTESDataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'BrirobexDataSet
        '
        Me.BrirobexDataSet.DataSetName = "BrirobexDataSet"
        Me.BrirobexDataSet.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'GRUPOS_CLIENTESBindingSource
        '
        Me.GRUPOS_CLIENTESBindingSource.DataMember = "GRUPOS_CLIENTES"
        Me.GRUPOS_CLIENTESBindingSource.DataSource = Me.BrirobexDataSet
        '
        'GRUPOS_CLIENTESTableAdapter
        '
        Me.GRUPOS_CLIENTESTableAdapter.ClearBeforeFill = True
        '
        'GRUPOS_CLIENTESBindingNavigator
        '
        Me.GRUPOS_CLIENTESBindingNavigator.AddNewItem = Nothing
        Me.GRUPOS_CLIENTESBindingNavigator.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.GRUPOS_CLIENTESBindingNavigator.BindingSource = Me.GRUPOS_CLIENTESBindingSource
        Me.GRUPOS_CLIENTESBindingNavigator.CountItem = Nothing
        Me.GRUPOS_CLIENTESBindingNavigator.DeleteItem = Nothing
        Me.GRUPOS_CLIENTESBindingNavigator.Dock = System.Windows.Forms.DockStyle.Left
        Me.GRUPOS_CLIENTESBindingNavigator.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.GRUPOS_CLIENTESBindingNavigator.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.GRUPOS_CLIENTESBindingNavigator.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton1, Me.ToolStripButton2})
        Me.GRUPOS_CLIENTESBindingNavigator.Location = New System.Drawing.Point(0, 0)
        Me.GRUPOS_CLIENTESBindingNavigator.MoveFirstItem = Nothing
        Me.GRUPOS_CLIENTESBindingNavigator.MoveLastItem = Nothing
        Me.GRUPOS_CLIENTESBindingNavigator.MoveNextItem = Nothing
        Me.GRUPOS_CLIENTESBindingNavigator.MovePreviousItem = Nothing
        Me.GRUPOS_CLIENTESBindingNavigator.Name = "GRUPOS_CLIENTESBindingNavigator"
        Me.GRUPOS_CLIENTESBindingNavigator.PositionItem = Nothing
        Me.GRUPOS_CLIENTESBindingNavigator.Size = New System.Drawing.Size(37, 359)
        Me.GRUPOS_CLIENTESBindingNavigator.TabIndex = 0
        Me.GRUPOS_CLIENTESBindingNavigator.Text = "BindingNavigator1"
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton1.Image = My.Resources.Resources.printer1
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(34, 36)
        Me.ToolStripButton1.Text = "Imprimir"
        '
        'ToolStripButton2
        '
        Me.ToolStripButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton2.Image = My.Resources.Resources.reload
        Me.ToolStripButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton2.Margin = New System.Windows.Forms.Padding(0, 10, 0, 2)
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.ToolStripButton2.Size = New System.Drawing.Size(34, 36)
        Me.ToolStripButton2.Text = "ToolStripButton2"
        '
        'GRUPOS_CLIENTESDataGridView
        '
        Me.GRUPOS_CLIENTESDataGridView.AllowUserToAddRows = False
        Me.GRUPOS_CLIENTESDataGridView.AllowUserToDeleteRows = False
        Me.GRUPOS_CLIENTESDataGridView.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.Beige
        Me.GRUPOS_CLIENTESDataGridView.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.GRUPOS_CLIENTESDataGridView.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GRUPOS_CLIENTESDataGridView.AutoGenerateColumns = False
        Me.GRUPOS_CLIENTESDataGridView.BackgroundColor = System.Drawing.SystemColors.Control
        Me.GRUPOS_CLIENTESDataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.GRUPOS_CLIENTESDataGridView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.CodGrupo, Me.DataGridViewTextBoxColumn2})
        Me.GRUPOS_CLIENTESDataGridView.DataSource = Me.GRUPOS_CLIENTESBindingSource
        Me.GRUPOS_CLIENTESDataGridView.Location = New System.Drawing.Point(37, 38)
        Me.GRUPOS_CLIENTESDataGridView.MultiSelect = False
        Me.GRUPOS_CLIENTESDataGridView.Name = "GRUPOS_CLIENTESDataGridView"
        Me.GRUPOS_CLIENTESDataGridView.ReadOnly = True
        Me.GRUPOS_CLIENTESDataGridView.RowHeadersVisible = False
        Me.GRUPOS_CLIENTESDataGridView.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.GRUPOS_CLIENTESDataGridView.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.GRUPOS_CLIENTESDataGridView.Size = New System.Drawing.Size(488, 296)
        Me.GRUPOS_CLIENTESDataGridView.TabIndex = 1
        '
        'CodGrupo
        '
        Me.CodGrupo.DataPropertyName = "Codigo"
        Me.CodGrupo.HeaderText = "Codigo"
        Me.CodGrupo.Name = "CodGrupo"
        Me.CodGrupo.ReadOnly = True
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn2.DataPropertyName = "Descricao"
        Me.DataGridViewTextBoxColumn2.HeaderText = "Descrição"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        '
        'MenuStrip1
        '
        Me.MenuStrip1.AllowMerge = False
        Me.MenuStrip1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem1, Me.ToolStripTextBox1})
        Me.MenuStrip1.Location = New System.Drawing.Point(37, 332)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.MenuStrip1.Size = New System.Drawing.Size(488, 27)
        Me.MenuStrip1.TabIndex = 4
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CódigoClienteToolStripMenuItem, Me.NomeClienteToolStripMenuItem})
        Me.ToolStripMenuItem1.Image = My.Resources.Resources.find1
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(81, 23)
        Me.ToolStripMenuItem1.Text = "Pesquisa"
        '
        'CódigoClienteToolStripMenuItem
        '
        Me.CódigoClienteToolStripMenuItem.Checked = True
        Me.CódigoClienteToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CódigoClienteToolStripMenuItem.Name = "CódigoClienteToolStripMenuItem"
        Me.CódigoClienteToolStripMenuItem.Size = New System.Drawing.Size(149, 22)
        Me.CódigoClienteToolStripMenuItem.Text = "Código Grupo"
        '
        'NomeClienteToolStripMenuItem
        '
        Me.NomeClienteToolStripMenuItem.Name = "NomeClienteToolStripMenuItem"
        Me.NomeClienteToolStripMenuItem.Size = New System.Drawing.Size(149, 22)
        Me.NomeClienteToolStripMenuItem.Text = "Descrição"
        '
        'ToolStripTextBox1
        '
        Me.ToolStripTextBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ToolStripTextBox1.MaxLength = 100
        Me.ToolStripTextBox1.Name = "ToolStripTextBox1"
        Me.ToolStripTextBox1.Size = New System.Drawing.Size(390, 23)
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Location = New System.Drawing.Point(213, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(29, 13)
        Me.Label2.TabIndex = 12
        Me.Label2.Text = "Até :"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(67, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(27, 13)
        Me.Label1.TabIndex = 11
        Me.Label1.Text = "De :"
        '
        'DataFinal
        '
        Me.DataFinal.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DataFinal.Location = New System.Drawing.Point(248, 12)
        Me.DataFinal.Name = "DataFinal"
        Me.DataFinal.Size = New System.Drawing.Size(91, 20)
        Me.DataFinal.TabIndex = 10
        '
        'DataInicial
        '
        Me.DataInicial.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DataInicial.Location = New System.Drawing.Point(100, 12)
        Me.DataInicial.Name = "DataInicial"
        Me.DataInicial.Size = New System.Drawing.Size(91, 20)
        Me.DataInicial.TabIndex = 9
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Location = New System.Drawing.Point(362, 15)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(136, 17)
        Me.CheckBox1.TabIndex = 13
        Me.CheckBox1.Text = "Documentos liquidados"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'VendasPorGrupoClientes
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(525, 359)
        Me.Controls.Add(Me.GRUPOS_CLIENTESDataGridView)
        Me.Controls.Add(Me.CheckBox1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.DataFinal)
        Me.Controls.Add(Me.DataInicial)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.GRUPOS_CLIENTESBindingNavigator)
        Me.DoubleBuffered = True
        Me.Name = "VendasPorGrupoClientes"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "VendasPorGrupoClientes"
        CType(Me.BrirobexDataSet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GRUPOS_CLIENTESBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GRUPOS_CLIENTESBindingNavigator, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GRUPOS_CLIENTESBindingNavigator.ResumeLayout(False)
        Me.GRUPOS_CLIENTESBindingNavigator.PerformLayout()
        CType(Me.GRUPOS_CLIENTESDataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BrirobexDataSet As Brirobex.BrirobexDataset
    Friend WithEvents GRUPOS_CLIENTESBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents GRUPOS_CLIENTESTableAdapter As Brirobex.BrirobexDatasetTableAdapters.GRUPOS_CLIENTESTableAdapter
    Friend WithEvents GRUPOS_CLIENTESBindingNavigator As System.Windows.Forms.BindingNavigator
    Friend WithEvents GRUPOS_CLIENTESDataGridView As System.Windows.Forms.DataGridView
    Friend WithEvents ToolStripButton2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CódigoClienteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NomeClienteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripTextBox1 As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents CodGrupo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents DataFinal As System.Windows.Forms.DateTimePicker
    Friend WithEvents DataInicial As System.Windows.Forms.DateTimePicker
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
End Class
