<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ListaClientesVendedor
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
        Me.GRUPOS_CLIENTESDataGridView = New System.Windows.Forms.DataGridView()
        Me.Codigo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        CType(Me.BrirobexDataSet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GRUPOS_CLIENTESBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GRUPOS_CLIENTESBindingNavigator, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GRUPOS_CLIENTESBindingNavigator.SuspendLayout()
        CType(Me.GRUPOS_CLIENTESDataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.GRUPOS_CLIENTESBindingNavigator.BackColor = System.Drawing.Color.Transparent
        Me.GRUPOS_CLIENTESBindingNavigator.BackgroundImage = Nothing
        Me.GRUPOS_CLIENTESBindingNavigator.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.GRUPOS_CLIENTESBindingNavigator.BindingSource = Me.GRUPOS_CLIENTESBindingSource
        Me.GRUPOS_CLIENTESBindingNavigator.CountItem = Nothing
        Me.GRUPOS_CLIENTESBindingNavigator.DeleteItem = Nothing
        Me.GRUPOS_CLIENTESBindingNavigator.Dock = System.Windows.Forms.DockStyle.Left
        Me.GRUPOS_CLIENTESBindingNavigator.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.GRUPOS_CLIENTESBindingNavigator.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.GRUPOS_CLIENTESBindingNavigator.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton1})
        Me.GRUPOS_CLIENTESBindingNavigator.Location = New System.Drawing.Point(0, 0)
        Me.GRUPOS_CLIENTESBindingNavigator.MoveFirstItem = Nothing
        Me.GRUPOS_CLIENTESBindingNavigator.MoveLastItem = Nothing
        Me.GRUPOS_CLIENTESBindingNavigator.MoveNextItem = Nothing
        Me.GRUPOS_CLIENTESBindingNavigator.MovePreviousItem = Nothing
        Me.GRUPOS_CLIENTESBindingNavigator.Name = "GRUPOS_CLIENTESBindingNavigator"
        Me.GRUPOS_CLIENTESBindingNavigator.PositionItem = Nothing
        Me.GRUPOS_CLIENTESBindingNavigator.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.GRUPOS_CLIENTESBindingNavigator.Size = New System.Drawing.Size(37, 298)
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
        'GRUPOS_CLIENTESDataGridView
        '
        Me.GRUPOS_CLIENTESDataGridView.AllowUserToAddRows = False
        Me.GRUPOS_CLIENTESDataGridView.AllowUserToDeleteRows = False
        Me.GRUPOS_CLIENTESDataGridView.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.Beige
        Me.GRUPOS_CLIENTESDataGridView.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.GRUPOS_CLIENTESDataGridView.AutoGenerateColumns = False
        Me.GRUPOS_CLIENTESDataGridView.BackgroundColor = System.Drawing.SystemColors.Control
        Me.GRUPOS_CLIENTESDataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.GRUPOS_CLIENTESDataGridView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Codigo, Me.DataGridViewTextBoxColumn2})
        Me.GRUPOS_CLIENTESDataGridView.DataSource = Me.GRUPOS_CLIENTESBindingSource
        Me.GRUPOS_CLIENTESDataGridView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GRUPOS_CLIENTESDataGridView.Location = New System.Drawing.Point(37, 0)
        Me.GRUPOS_CLIENTESDataGridView.Name = "GRUPOS_CLIENTESDataGridView"
        Me.GRUPOS_CLIENTESDataGridView.ReadOnly = True
        Me.GRUPOS_CLIENTESDataGridView.RowHeadersVisible = False
        Me.GRUPOS_CLIENTESDataGridView.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.GRUPOS_CLIENTESDataGridView.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.GRUPOS_CLIENTESDataGridView.Size = New System.Drawing.Size(364, 298)
        Me.GRUPOS_CLIENTESDataGridView.TabIndex = 1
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
        'ListaClientesVendedor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(401, 298)
        Me.Controls.Add(Me.GRUPOS_CLIENTESDataGridView)
        Me.Controls.Add(Me.GRUPOS_CLIENTESBindingNavigator)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "ListaClientesVendedor"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Listagem de Clientes por Vendedor"
        CType(Me.BrirobexDataSet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GRUPOS_CLIENTESBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GRUPOS_CLIENTESBindingNavigator, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GRUPOS_CLIENTESBindingNavigator.ResumeLayout(False)
        Me.GRUPOS_CLIENTESBindingNavigator.PerformLayout()
        CType(Me.GRUPOS_CLIENTESDataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BrirobexDataSet As Brirobex.BrirobexDataset
    Friend WithEvents GRUPOS_CLIENTESBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents GRUPOS_CLIENTESTableAdapter As Brirobex.BrirobexDatasetTableAdapters.GRUPOS_CLIENTESTableAdapter
    Friend WithEvents GRUPOS_CLIENTESBindingNavigator As System.Windows.Forms.BindingNavigator
    Friend WithEvents GRUPOS_CLIENTESDataGridView As System.Windows.Forms.DataGridView
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents Codigo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
