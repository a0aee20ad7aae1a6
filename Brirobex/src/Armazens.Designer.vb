<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Armazens
    Inherits DevComponents.DotNetBar.Office2007Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim Cod_ArmazemLabel As System.Windows.Forms.Label
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Armazens))
        Dim DescricaoLabel As System.Windows.Forms.Label
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.BrirobexDataSet = New Brirobex.BrirobexDataset()
        Me.ARMAZENSBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.ARMAZENSTableAdapter = New Brirobex.BrirobexDatasetTableAdapters.ARMAZENSTableAdapter()
        Me.ARMAZENSDataGridView = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ARMAZENSBindingNavigator = New System.Windows.Forms.BindingNavigator(Me.components)
        Me.BindingNavigatorAddNewItem = New System.Windows.Forms.ToolStripButton()
        Me.BindingNavigatorDeleteItem = New System.Windows.Forms.ToolStripButton()
        Me.ARMAZENSBindingNavigatorSaveItem = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripDropDownButton1 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton3 = New System.Windows.Forms.ToolStripButton()
        Me.Cod_ArmazemTextBox = New System.Windows.Forms.TextBox()
        Me.DescricaoTextBox = New System.Windows.Forms.TextBox()
        Cod_ArmazemLabel = New System.Windows.Forms.Label()
        DescricaoLabel = New System.Windows.Forms.Label()
        CType(Me.BrirobexDataSet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ARMAZENSBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ARMAZENSDataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ARMAZENSBindingNavigator, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ARMAZENSBindingNavigator.SuspendLayout()
        Me.SuspendLayout()
        '
        'Cod_ArmazemLabel
        '
        resources.ApplyResources(Cod_ArmazemLabel, "Cod_ArmazemLabel")
        Cod_ArmazemLabel.BackColor = System.Drawing.Color.Transparent
        Cod_ArmazemLabel.Name = "Cod_ArmazemLabel"
        '
        'DescricaoLabel
        '
        resources.ApplyResources(DescricaoLabel, "DescricaoLabel")
        DescricaoLabel.BackColor = System.Drawing.Color.Transparent
        DescricaoLabel.Name = "DescricaoLabel"
        '
        'BrirobexDataSet
        '
        Me.BrirobexDataSet.DataSetName = "BrirobexDataSet"
        Me.BrirobexDataSet.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'ARMAZENSBindingSource
        '
        Me.ARMAZENSBindingSource.DataMember = "ARMAZENS"
        Me.ARMAZENSBindingSource.DataSource = Me.BrirobexDataSet
        '
        'ARMAZENSTableAdapter
        '
        Me.ARMAZENSTableAdapter.ClearBeforeFill = True
        '
        'ARMAZENSDataGridView
        '
        Me.ARMAZENSDataGridView.AllowUserToAddRows = False
        Me.ARMAZENSDataGridView.AllowUserToDeleteRows = False
        Me.ARMAZENSDataGridView.AllowUserToResizeColumns = False
        Me.ARMAZENSDataGridView.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.Beige
        Me.ARMAZENSDataGridView.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.ARMAZENSDataGridView.AutoGenerateColumns = False
        Me.ARMAZENSDataGridView.BackgroundColor = System.Drawing.SystemColors.Control
        Me.ARMAZENSDataGridView.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.ARMAZENSDataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.ARMAZENSDataGridView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn1, Me.DataGridViewTextBoxColumn2})
        Me.ARMAZENSDataGridView.DataSource = Me.ARMAZENSBindingSource
        resources.ApplyResources(Me.ARMAZENSDataGridView, "ARMAZENSDataGridView")
        Me.ARMAZENSDataGridView.MultiSelect = False
        Me.ARMAZENSDataGridView.Name = "ARMAZENSDataGridView"
        Me.ARMAZENSDataGridView.ReadOnly = True
        Me.ARMAZENSDataGridView.RowHeadersVisible = False
        Me.ARMAZENSDataGridView.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.ARMAZENSDataGridView.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.DataPropertyName = "Cod_Armazem"
        resources.ApplyResources(Me.DataGridViewTextBoxColumn1, "DataGridViewTextBoxColumn1")
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn2.DataPropertyName = "Descricao"
        resources.ApplyResources(Me.DataGridViewTextBoxColumn2, "DataGridViewTextBoxColumn2")
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        '
        'ARMAZENSBindingNavigator
        '
        Me.ARMAZENSBindingNavigator.AddNewItem = Me.BindingNavigatorAddNewItem
        resources.ApplyResources(Me.ARMAZENSBindingNavigator, "ARMAZENSBindingNavigator")
        Me.ARMAZENSBindingNavigator.BindingSource = Me.ARMAZENSBindingSource
        Me.ARMAZENSBindingNavigator.CountItem = Nothing
        Me.ARMAZENSBindingNavigator.DeleteItem = Me.BindingNavigatorDeleteItem
        Me.ARMAZENSBindingNavigator.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ARMAZENSBindingNavigator.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.ARMAZENSBindingNavigator.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BindingNavigatorAddNewItem, Me.BindingNavigatorDeleteItem, Me.ARMAZENSBindingNavigatorSaveItem, Me.ToolStripButton1, Me.ToolStripSeparator1, Me.ToolStripDropDownButton1, Me.ToolStripButton2, Me.ToolStripSeparator2, Me.ToolStripButton3})
        Me.ARMAZENSBindingNavigator.MoveFirstItem = Nothing
        Me.ARMAZENSBindingNavigator.MoveLastItem = Nothing
        Me.ARMAZENSBindingNavigator.MoveNextItem = Nothing
        Me.ARMAZENSBindingNavigator.MovePreviousItem = Nothing
        Me.ARMAZENSBindingNavigator.Name = "ARMAZENSBindingNavigator"
        Me.ARMAZENSBindingNavigator.PositionItem = Nothing
        '
        'BindingNavigatorAddNewItem
        '
        Me.BindingNavigatorAddNewItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BindingNavigatorAddNewItem.Image = My.Resources.Resources.add
        Me.BindingNavigatorAddNewItem.Name = "BindingNavigatorAddNewItem"
        resources.ApplyResources(Me.BindingNavigatorAddNewItem, "BindingNavigatorAddNewItem")
        '
        'BindingNavigatorDeleteItem
        '
        Me.BindingNavigatorDeleteItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BindingNavigatorDeleteItem.Image = My.Resources.Resources.delete
        Me.BindingNavigatorDeleteItem.Name = "BindingNavigatorDeleteItem"
        resources.ApplyResources(Me.BindingNavigatorDeleteItem, "BindingNavigatorDeleteItem")
        '
        'ARMAZENSBindingNavigatorSaveItem
        '
        Me.ARMAZENSBindingNavigatorSaveItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.ARMAZENSBindingNavigatorSaveItem, "ARMAZENSBindingNavigatorSaveItem")
        Me.ARMAZENSBindingNavigatorSaveItem.Image = My.Resources.Resources.save
        Me.ARMAZENSBindingNavigatorSaveItem.Name = "ARMAZENSBindingNavigatorSaveItem"
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton1.Image = My.Resources.Resources.printer1
        resources.ApplyResources(Me.ToolStripButton1, "ToolStripButton1")
        Me.ToolStripButton1.Name = "ToolStripButton1"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        resources.ApplyResources(Me.ToolStripSeparator1, "ToolStripSeparator1")
        '
        'ToolStripDropDownButton1
        '
        Me.ToolStripDropDownButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripDropDownButton1.Image = My.Resources.Resources.find
        resources.ApplyResources(Me.ToolStripDropDownButton1, "ToolStripDropDownButton1")
        Me.ToolStripDropDownButton1.Name = "ToolStripDropDownButton1"
        '
        'ToolStripButton2
        '
        Me.ToolStripButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton2.Image = My.Resources.Resources.reload
        resources.ApplyResources(Me.ToolStripButton2, "ToolStripButton2")
        Me.ToolStripButton2.Name = "ToolStripButton2"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        resources.ApplyResources(Me.ToolStripSeparator2, "ToolStripSeparator2")
        '
        'ToolStripButton3
        '
        Me.ToolStripButton3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.ToolStripButton3, "ToolStripButton3")
        Me.ToolStripButton3.Image = My.Resources.Resources.cancel
        Me.ToolStripButton3.Name = "ToolStripButton3"
        '
        'Cod_ArmazemTextBox
        '
        Me.Cod_ArmazemTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.ARMAZENSBindingSource, "Cod_Armazem", True))
        resources.ApplyResources(Me.Cod_ArmazemTextBox, "Cod_ArmazemTextBox")
        Me.Cod_ArmazemTextBox.Name = "Cod_ArmazemTextBox"
        '
        'DescricaoTextBox
        '
        Me.DescricaoTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.ARMAZENSBindingSource, "Descricao", True))
        resources.ApplyResources(Me.DescricaoTextBox, "DescricaoTextBox")
        Me.DescricaoTextBox.Name = "DescricaoTextBox"
        '
        'Armazens
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.ARMAZENSDataGridView)
        Me.Controls.Add(DescricaoLabel)
        Me.Controls.Add(Me.DescricaoTextBox)
        Me.Controls.Add(Cod_ArmazemLabel)
        Me.Controls.Add(Me.Cod_ArmazemTextBox)
        Me.Controls.Add(Me.ARMAZENSBindingNavigator)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "Armazens"
        CType(Me.BrirobexDataSet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ARMAZENSBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ARMAZENSDataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ARMAZENSBindingNavigator, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ARMAZENSBindingNavigator.ResumeLayout(False)
        Me.ARMAZENSBindingNavigator.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BrirobexDataSet As Brirobex.BrirobexDataset
    Friend WithEvents ARMAZENSBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents ARMAZENSTableAdapter As Brirobex.BrirobexDatasetTableAdapters.ARMAZENSTableAdapter
    Friend WithEvents ARMAZENSBindingNavigator As System.Windows.Forms.BindingNavigator
    Friend WithEvents BindingNavigatorAddNewItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents BindingNavigatorDeleteItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents ARMAZENSBindingNavigatorSaveItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents ARMAZENSDataGridView As System.Windows.Forms.DataGridView
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripDropDownButton1 As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents ToolStripButton2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton3 As System.Windows.Forms.ToolStripButton
    Friend WithEvents Cod_ArmazemTextBox As System.Windows.Forms.TextBox
    Friend WithEvents DescricaoTextBox As System.Windows.Forms.TextBox
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
