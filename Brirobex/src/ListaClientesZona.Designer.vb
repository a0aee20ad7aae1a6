<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ListaClientesZona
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
        Me.ZONASBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.ZONASTableAdapter = New Brirobex.BrirobexDatasetTableAdapters.ZONASTableAdapter()
        Me.ZONASBindingNavigator = New System.Windows.Forms.BindingNavigator(Me.components)
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.ZONASDataGridView = New System.Windows.Forms.DataGridView()
        Me.Codigo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        CType(Me.BrirobexDataSet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ZONASBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ZONASBindingNavigator, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ZONASBindingNavigator.SuspendLayout()
        CType(Me.ZONASDataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'BrirobexDataSet
        '
        Me.BrirobexDataSet.DataSetName = "BrirobexDataSet"
        Me.BrirobexDataSet.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'ZONASBindingSource
        '
        Me.ZONASBindingSource.DataMember = "ZONAS"
        Me.ZONASBindingSource.DataSource = Me.BrirobexDataSet
        '
        'ZONASTableAdapter
        '
        Me.ZONASTableAdapter.ClearBeforeFill = True
        '
        'ZONASBindingNavigator
        '
        Me.ZONASBindingNavigator.AddNewItem = Nothing
        Me.ZONASBindingNavigator.BackColor = System.Drawing.Color.Transparent
        Me.ZONASBindingNavigator.BackgroundImage = Nothing
        Me.ZONASBindingNavigator.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ZONASBindingNavigator.BindingSource = Me.ZONASBindingSource
        Me.ZONASBindingNavigator.CountItem = Nothing
        Me.ZONASBindingNavigator.DeleteItem = Nothing
        Me.ZONASBindingNavigator.Dock = System.Windows.Forms.DockStyle.Left
        Me.ZONASBindingNavigator.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ZONASBindingNavigator.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.ZONASBindingNavigator.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton1})
        Me.ZONASBindingNavigator.Location = New System.Drawing.Point(0, 0)
        Me.ZONASBindingNavigator.MoveFirstItem = Nothing
        Me.ZONASBindingNavigator.MoveLastItem = Nothing
        Me.ZONASBindingNavigator.MoveNextItem = Nothing
        Me.ZONASBindingNavigator.MovePreviousItem = Nothing
        Me.ZONASBindingNavigator.Name = "ZONASBindingNavigator"
        Me.ZONASBindingNavigator.PositionItem = Nothing
        Me.ZONASBindingNavigator.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.ZONASBindingNavigator.Size = New System.Drawing.Size(37, 298)
        Me.ZONASBindingNavigator.TabIndex = 0
        Me.ZONASBindingNavigator.Text = "BindingNavigator1"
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
        'ZONASDataGridView
        '
        Me.ZONASDataGridView.AllowUserToAddRows = False
        Me.ZONASDataGridView.AllowUserToDeleteRows = False
        Me.ZONASDataGridView.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.Beige
        Me.ZONASDataGridView.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.ZONASDataGridView.AutoGenerateColumns = False
        Me.ZONASDataGridView.BackgroundColor = System.Drawing.SystemColors.Control
        Me.ZONASDataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.ZONASDataGridView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Codigo, Me.DataGridViewTextBoxColumn2})
        Me.ZONASDataGridView.DataSource = Me.ZONASBindingSource
        Me.ZONASDataGridView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ZONASDataGridView.Location = New System.Drawing.Point(37, 0)
        Me.ZONASDataGridView.Name = "ZONASDataGridView"
        Me.ZONASDataGridView.ReadOnly = True
        Me.ZONASDataGridView.RowHeadersVisible = False
        Me.ZONASDataGridView.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.ZONASDataGridView.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.ZONASDataGridView.Size = New System.Drawing.Size(364, 298)
        Me.ZONASDataGridView.TabIndex = 1
        '
        'Codigo
        '
        Me.Codigo.DataPropertyName = "Codigo"
        Me.Codigo.HeaderText = "Codigo"
        Me.Codigo.Name = "Codigo"
        Me.Codigo.ReadOnly = True
        Me.Codigo.Width = 80
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn2.DataPropertyName = "Descricao"
        Me.DataGridViewTextBoxColumn2.HeaderText = "Descricao"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        '
        'ListaClientesZona
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(401, 298)
        Me.Controls.Add(Me.ZONASDataGridView)
        Me.Controls.Add(Me.ZONASBindingNavigator)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "ListaClientesZona"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Listagem de Clientes por Zona"
        CType(Me.BrirobexDataSet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ZONASBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ZONASBindingNavigator, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ZONASBindingNavigator.ResumeLayout(False)
        Me.ZONASBindingNavigator.PerformLayout()
        CType(Me.ZONASDataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BrirobexDataSet As Brirobex.BrirobexDataset
    Friend WithEvents ZONASBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents ZONASTableAdapter As Brirobex.BrirobexDatasetTableAdapters.ZONASTableAdapter
    Friend WithEvents ZONASBindingNavigator As System.Windows.Forms.BindingNavigator
    Friend WithEvents ZONASDataGridView As System.Windows.Forms.DataGridView
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents Codigo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
