<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Etiquetas_Artigos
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
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.PRODUTOSDataGridView = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn21 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Quant = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PRODUTOSBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.BrirobexDataSet = New Brirobex.BrirobexDataset()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.PesquisarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DescriçãoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CódigoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripTextBox1 = New System.Windows.Forms.ToolStripTextBox()
        Me.PRODUTOSBindingNavigator = New System.Windows.Forms.BindingNavigator(Me.components)
        Me.ToolStripDropDownButton1 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.FiltrarCategoriaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripDropDownButton2 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.ComCódigoQRToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SemCódigoQRToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PRODUTOSTableAdapter = New Brirobex.BrirobexDatasetTableAdapters.PRODUTOSTableAdapter()
        Me.Panel1.SuspendLayout()
        CType(Me.PRODUTOSDataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PRODUTOSBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BrirobexDataSet, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuStrip1.SuspendLayout()
        CType(Me.PRODUTOSBindingNavigator, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PRODUTOSBindingNavigator.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.PRODUTOSDataGridView)
        Me.Panel1.Controls.Add(Me.MenuStrip1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(46, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(556, 393)
        Me.Panel1.TabIndex = 4
        '
        'PRODUTOSDataGridView
        '
        Me.PRODUTOSDataGridView.AllowUserToAddRows = False
        Me.PRODUTOSDataGridView.AllowUserToDeleteRows = False
        Me.PRODUTOSDataGridView.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.Beige
        Me.PRODUTOSDataGridView.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.PRODUTOSDataGridView.AutoGenerateColumns = False
        Me.PRODUTOSDataGridView.BackgroundColor = System.Drawing.SystemColors.Control
        Me.PRODUTOSDataGridView.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PRODUTOSDataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.PRODUTOSDataGridView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn21, Me.DataGridViewTextBoxColumn3, Me.DataGridViewTextBoxColumn2, Me.Quant})
        Me.PRODUTOSDataGridView.DataSource = Me.PRODUTOSBindingSource
        Me.PRODUTOSDataGridView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PRODUTOSDataGridView.Location = New System.Drawing.Point(0, 0)
        Me.PRODUTOSDataGridView.MultiSelect = False
        Me.PRODUTOSDataGridView.Name = "PRODUTOSDataGridView"
        Me.PRODUTOSDataGridView.RowHeadersVisible = False
        Me.PRODUTOSDataGridView.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.PRODUTOSDataGridView.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.PRODUTOSDataGridView.Size = New System.Drawing.Size(556, 366)
        Me.PRODUTOSDataGridView.TabIndex = 1
        '
        'DataGridViewTextBoxColumn21
        '
        Me.DataGridViewTextBoxColumn21.DataPropertyName = "Codigo"
        Me.DataGridViewTextBoxColumn21.Frozen = True
        Me.DataGridViewTextBoxColumn21.HeaderText = "Codigo"
        Me.DataGridViewTextBoxColumn21.Name = "DataGridViewTextBoxColumn21"
        Me.DataGridViewTextBoxColumn21.ReadOnly = True
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.DataPropertyName = "Categoria"
        Me.DataGridViewTextBoxColumn3.Frozen = True
        Me.DataGridViewTextBoxColumn3.HeaderText = "Categoria"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.ReadOnly = True
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn2.DataPropertyName = "Descricao"
        Me.DataGridViewTextBoxColumn2.HeaderText = "Descricao"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        '
        'Quant
        '
        Me.Quant.DataPropertyName = "Quant_Etiq_Print"
        DataGridViewCellStyle2.NullValue = "0"
        Me.Quant.DefaultCellStyle = DataGridViewCellStyle2
        Me.Quant.HeaderText = "Quant."
        Me.Quant.Name = "Quant"
        '
        'PRODUTOSBindingSource
        '
        Me.PRODUTOSBindingSource.DataMember = "PRODUTOS"
        Me.PRODUTOSBindingSource.DataSource = Me.BrirobexDataSet
        '
        'BrirobexDataSet
        '
        Me.BrirobexDataSet.DataSetName = "BrirobexDataSet"
        Me.BrirobexDataSet.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'MenuStrip1
        '
        Me.MenuStrip1.AllowMerge = False
        Me.MenuStrip1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PesquisarToolStripMenuItem, Me.ToolStripTextBox1})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 366)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.MenuStrip1.Size = New System.Drawing.Size(556, 27)
        Me.MenuStrip1.TabIndex = 2
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'PesquisarToolStripMenuItem
        '
        Me.PesquisarToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DescriçãoToolStripMenuItem, Me.CódigoToolStripMenuItem})
        Me.PesquisarToolStripMenuItem.Image = My.Resources.Resources.find1
        Me.PesquisarToolStripMenuItem.Name = "PesquisarToolStripMenuItem"
        Me.PesquisarToolStripMenuItem.Size = New System.Drawing.Size(85, 23)
        Me.PesquisarToolStripMenuItem.Text = "Pesquisar"
        '
        'DescriçãoToolStripMenuItem
        '
        Me.DescriçãoToolStripMenuItem.Name = "DescriçãoToolStripMenuItem"
        Me.DescriçãoToolStripMenuItem.Size = New System.Drawing.Size(125, 22)
        Me.DescriçãoToolStripMenuItem.Text = "Descrição"
        '
        'CódigoToolStripMenuItem
        '
        Me.CódigoToolStripMenuItem.Checked = True
        Me.CódigoToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CódigoToolStripMenuItem.Name = "CódigoToolStripMenuItem"
        Me.CódigoToolStripMenuItem.Size = New System.Drawing.Size(125, 22)
        Me.CódigoToolStripMenuItem.Text = "Código"
        '
        'ToolStripTextBox1
        '
        Me.ToolStripTextBox1.ForeColor = System.Drawing.Color.DimGray
        Me.ToolStripTextBox1.Name = "ToolStripTextBox1"
        Me.ToolStripTextBox1.Size = New System.Drawing.Size(440, 23)
        Me.ToolStripTextBox1.Text = "Pesquisa rápida"
        '
        'PRODUTOSBindingNavigator
        '
        Me.PRODUTOSBindingNavigator.AddNewItem = Nothing
        Me.PRODUTOSBindingNavigator.BackColor = System.Drawing.Color.Transparent
        Me.PRODUTOSBindingNavigator.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PRODUTOSBindingNavigator.BindingSource = Me.PRODUTOSBindingSource
        Me.PRODUTOSBindingNavigator.CountItem = Nothing
        Me.PRODUTOSBindingNavigator.DeleteItem = Nothing
        Me.PRODUTOSBindingNavigator.Dock = System.Windows.Forms.DockStyle.Left
        Me.PRODUTOSBindingNavigator.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.PRODUTOSBindingNavigator.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.PRODUTOSBindingNavigator.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripDropDownButton2, Me.ToolStripDropDownButton1, Me.ToolStripButton2})
        Me.PRODUTOSBindingNavigator.Location = New System.Drawing.Point(0, 0)
        Me.PRODUTOSBindingNavigator.MoveFirstItem = Nothing
        Me.PRODUTOSBindingNavigator.MoveLastItem = Nothing
        Me.PRODUTOSBindingNavigator.MoveNextItem = Nothing
        Me.PRODUTOSBindingNavigator.MovePreviousItem = Nothing
        Me.PRODUTOSBindingNavigator.Name = "PRODUTOSBindingNavigator"
        Me.PRODUTOSBindingNavigator.PositionItem = Nothing
        Me.PRODUTOSBindingNavigator.Size = New System.Drawing.Size(46, 393)
        Me.PRODUTOSBindingNavigator.TabIndex = 3
        Me.PRODUTOSBindingNavigator.Text = "BindingNavigator1"
        '
        'ToolStripDropDownButton1
        '
        Me.ToolStripDropDownButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripDropDownButton1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FiltrarCategoriaToolStripMenuItem})
        Me.ToolStripDropDownButton1.Image = My.Resources.Resources.find
        Me.ToolStripDropDownButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripDropDownButton1.Name = "ToolStripDropDownButton1"
        Me.ToolStripDropDownButton1.Size = New System.Drawing.Size(43, 36)
        Me.ToolStripDropDownButton1.Text = "Pesquisar Artigos"
        '
        'FiltrarCategoriaToolStripMenuItem
        '
        Me.FiltrarCategoriaToolStripMenuItem.Name = "FiltrarCategoriaToolStripMenuItem"
        Me.FiltrarCategoriaToolStripMenuItem.Size = New System.Drawing.Size(158, 22)
        Me.FiltrarCategoriaToolStripMenuItem.Text = "Filtrar Categoria"
        '
        'ToolStripButton2
        '
        Me.ToolStripButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton2.Image = My.Resources.Resources.reload
        Me.ToolStripButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.ToolStripButton2.Size = New System.Drawing.Size(43, 36)
        Me.ToolStripButton2.Text = "Actualizar Tabela"
        '
        'ToolStripDropDownButton2
        '
        Me.ToolStripDropDownButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripDropDownButton2.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ComCódigoQRToolStripMenuItem, Me.SemCódigoQRToolStripMenuItem})
        Me.ToolStripDropDownButton2.Image = My.Resources.Resources.printer1
        Me.ToolStripDropDownButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripDropDownButton2.Margin = New System.Windows.Forms.Padding(0, 10, 0, 2)
        Me.ToolStripDropDownButton2.Name = "ToolStripDropDownButton2"
        Me.ToolStripDropDownButton2.Size = New System.Drawing.Size(43, 36)
        Me.ToolStripDropDownButton2.Text = "Imprimir"
        '
        'ComCódigoQRToolStripMenuItem
        '
        Me.ComCódigoQRToolStripMenuItem.Name = "ComCódigoQRToolStripMenuItem"
        Me.ComCódigoQRToolStripMenuItem.Size = New System.Drawing.Size(161, 22)
        Me.ComCódigoQRToolStripMenuItem.Text = "Com Código QR"
        '
        'SemCódigoQRToolStripMenuItem
        '
        Me.SemCódigoQRToolStripMenuItem.Name = "SemCódigoQRToolStripMenuItem"
        Me.SemCódigoQRToolStripMenuItem.Size = New System.Drawing.Size(161, 22)
        Me.SemCódigoQRToolStripMenuItem.Text = "Sem Código QR"
        '
        'PRODUTOSTableAdapter
        '
        Me.PRODUTOSTableAdapter.ClearBeforeFill = True
        '
        'Etiquetas_Artigos
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(602, 393)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.PRODUTOSBindingNavigator)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "Etiquetas_Artigos"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Etiquetas Artigos"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.PRODUTOSDataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PRODUTOSBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BrirobexDataSet, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        CType(Me.PRODUTOSBindingNavigator, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PRODUTOSBindingNavigator.ResumeLayout(False)
        Me.PRODUTOSBindingNavigator.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents PRODUTOSDataGridView As System.Windows.Forms.DataGridView
    Friend WithEvents PRODUTOSBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents BrirobexDataSet As Brirobex.BrirobexDataset
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents PesquisarToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DescriçãoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CódigoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripTextBox1 As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents PRODUTOSBindingNavigator As System.Windows.Forms.BindingNavigator
    Friend WithEvents ToolStripDropDownButton1 As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents FiltrarCategoriaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripButton2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents PRODUTOSTableAdapter As Brirobex.BrirobexDatasetTableAdapters.PRODUTOSTableAdapter
    Friend WithEvents DataGridViewTextBoxColumn21 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Quant As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ToolStripDropDownButton2 As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents ComCódigoQRToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SemCódigoQRToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
