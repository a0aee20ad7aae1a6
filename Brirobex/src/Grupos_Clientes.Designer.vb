<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Grupos_Clientes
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
        Dim CodigoLabel As System.Windows.Forms.Label
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Grupos_Clientes))
        Dim DescricaoLabel As System.Windows.Forms.Label
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.GRUPOS_CLIENTESBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.BrirobexDataSet = New Brirobex.BrirobexDataset()
        Me.GRUPOS_CLIENTESDataGridView = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CodigoTextBox = New System.Windows.Forms.TextBox()
        Me.DescricaoTextBox = New System.Windows.Forms.TextBox()
        Me.GRUPOS_CLIENTESTableAdapter = New Brirobex.BrirobexDatasetTableAdapters.GRUPOS_CLIENTESTableAdapter()
        Me.GRUPOS_CLIENTESBindingNavigator = New System.Windows.Forms.BindingNavigator(Me.components)
        Me.BindingNavigatorAddNewItem = New System.Windows.Forms.ToolStripButton()
        Me.BindingNavigatorDeleteItem = New System.Windows.Forms.ToolStripButton()
        Me.GRUPOS_CLIENTESBindingNavigatorSaveItem = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripDropDownButton1 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.CodigoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DescriçãoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton()
        CodigoLabel = New System.Windows.Forms.Label()
        DescricaoLabel = New System.Windows.Forms.Label()
        CType(Me.GRUPOS_CLIENTESBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BrirobexDataSet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GRUPOS_CLIENTESDataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GRUPOS_CLIENTESBindingNavigator, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GRUPOS_CLIENTESBindingNavigator.SuspendLayout()
        Me.SuspendLayout()
        '
        'CodigoLabel
        '
        CodigoLabel.AccessibleDescription = Nothing
        CodigoLabel.AccessibleName = Nothing
        resources.ApplyResources(CodigoLabel, "CodigoLabel")
        CodigoLabel.BackColor = System.Drawing.Color.Transparent
        CodigoLabel.Name = "CodigoLabel"
        '
        'DescricaoLabel
        '
        DescricaoLabel.AccessibleDescription = Nothing
        DescricaoLabel.AccessibleName = Nothing
        resources.ApplyResources(DescricaoLabel, "DescricaoLabel")
        DescricaoLabel.BackColor = System.Drawing.Color.Transparent
        DescricaoLabel.Name = "DescricaoLabel"
        '
        'GRUPOS_CLIENTESBindingSource
        '
        Me.GRUPOS_CLIENTESBindingSource.DataMember = "GRUPOS_CLIENTES"
        Me.GRUPOS_CLIENTESBindingSource.DataSource = Me.BrirobexDataSet
        '
        'BrirobexDataSet
        '
        Me.BrirobexDataSet.DataSetName = "BrirobexDataSet"
        Me.BrirobexDataSet.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'GRUPOS_CLIENTESDataGridView
        '
        Me.GRUPOS_CLIENTESDataGridView.AccessibleDescription = Nothing
        Me.GRUPOS_CLIENTESDataGridView.AccessibleName = Nothing
        Me.GRUPOS_CLIENTESDataGridView.AllowUserToAddRows = False
        Me.GRUPOS_CLIENTESDataGridView.AllowUserToDeleteRows = False
        Me.GRUPOS_CLIENTESDataGridView.AllowUserToResizeColumns = False
        Me.GRUPOS_CLIENTESDataGridView.AllowUserToResizeRows = False
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.Beige
        Me.GRUPOS_CLIENTESDataGridView.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle4
        resources.ApplyResources(Me.GRUPOS_CLIENTESDataGridView, "GRUPOS_CLIENTESDataGridView")
        Me.GRUPOS_CLIENTESDataGridView.AutoGenerateColumns = False
        Me.GRUPOS_CLIENTESDataGridView.BackgroundColor = System.Drawing.SystemColors.Control
        Me.GRUPOS_CLIENTESDataGridView.BackgroundImage = Nothing
        Me.GRUPOS_CLIENTESDataGridView.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.GRUPOS_CLIENTESDataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.GRUPOS_CLIENTESDataGridView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn1, Me.DataGridViewTextBoxColumn2})
        Me.GRUPOS_CLIENTESDataGridView.DataSource = Me.GRUPOS_CLIENTESBindingSource
        Me.GRUPOS_CLIENTESDataGridView.Font = Nothing
        Me.GRUPOS_CLIENTESDataGridView.MultiSelect = False
        Me.GRUPOS_CLIENTESDataGridView.Name = "GRUPOS_CLIENTESDataGridView"
        Me.GRUPOS_CLIENTESDataGridView.ReadOnly = True
        Me.GRUPOS_CLIENTESDataGridView.RowHeadersVisible = False
        Me.GRUPOS_CLIENTESDataGridView.RowTemplate.Height = 25
        Me.GRUPOS_CLIENTESDataGridView.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.DataPropertyName = "Codigo"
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
        'CodigoTextBox
        '
        Me.CodigoTextBox.AccessibleDescription = Nothing
        Me.CodigoTextBox.AccessibleName = Nothing
        resources.ApplyResources(Me.CodigoTextBox, "CodigoTextBox")
        Me.CodigoTextBox.BackgroundImage = Nothing
        Me.CodigoTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.GRUPOS_CLIENTESBindingSource, "Codigo", True))
        Me.CodigoTextBox.Name = "CodigoTextBox"
        Me.CodigoTextBox.ReadOnly = True
        '
        'DescricaoTextBox
        '
        Me.DescricaoTextBox.AccessibleDescription = Nothing
        Me.DescricaoTextBox.AccessibleName = Nothing
        resources.ApplyResources(Me.DescricaoTextBox, "DescricaoTextBox")
        Me.DescricaoTextBox.BackgroundImage = Nothing
        Me.DescricaoTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.GRUPOS_CLIENTESBindingSource, "Descricao", True))
        Me.DescricaoTextBox.Name = "DescricaoTextBox"
        '
        'GRUPOS_CLIENTESTableAdapter
        '
        Me.GRUPOS_CLIENTESTableAdapter.ClearBeforeFill = True
        '
        'GRUPOS_CLIENTESBindingNavigator
        '
        Me.GRUPOS_CLIENTESBindingNavigator.AccessibleDescription = Nothing
        Me.GRUPOS_CLIENTESBindingNavigator.AccessibleName = Nothing
        Me.GRUPOS_CLIENTESBindingNavigator.AddNewItem = Me.BindingNavigatorAddNewItem
        resources.ApplyResources(Me.GRUPOS_CLIENTESBindingNavigator, "GRUPOS_CLIENTESBindingNavigator")
        Me.GRUPOS_CLIENTESBindingNavigator.BackgroundImage = Nothing
        Me.GRUPOS_CLIENTESBindingNavigator.BindingSource = Me.GRUPOS_CLIENTESBindingSource
        Me.GRUPOS_CLIENTESBindingNavigator.CountItem = Nothing
        Me.GRUPOS_CLIENTESBindingNavigator.DeleteItem = Me.BindingNavigatorDeleteItem
        Me.GRUPOS_CLIENTESBindingNavigator.Font = Nothing
        Me.GRUPOS_CLIENTESBindingNavigator.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.GRUPOS_CLIENTESBindingNavigator.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.GRUPOS_CLIENTESBindingNavigator.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BindingNavigatorAddNewItem, Me.BindingNavigatorDeleteItem, Me.GRUPOS_CLIENTESBindingNavigatorSaveItem, Me.ToolStripSeparator1, Me.ToolStripDropDownButton1, Me.ToolStripButton1, Me.ToolStripSeparator2, Me.ToolStripButton2})
        Me.GRUPOS_CLIENTESBindingNavigator.MoveFirstItem = Nothing
        Me.GRUPOS_CLIENTESBindingNavigator.MoveLastItem = Nothing
        Me.GRUPOS_CLIENTESBindingNavigator.MoveNextItem = Nothing
        Me.GRUPOS_CLIENTESBindingNavigator.MovePreviousItem = Nothing
        Me.GRUPOS_CLIENTESBindingNavigator.Name = "GRUPOS_CLIENTESBindingNavigator"
        Me.GRUPOS_CLIENTESBindingNavigator.PositionItem = Nothing
        '
        'BindingNavigatorAddNewItem
        '
        Me.BindingNavigatorAddNewItem.AccessibleDescription = Nothing
        Me.BindingNavigatorAddNewItem.AccessibleName = Nothing
        resources.ApplyResources(Me.BindingNavigatorAddNewItem, "BindingNavigatorAddNewItem")
        Me.BindingNavigatorAddNewItem.BackgroundImage = Nothing
        Me.BindingNavigatorAddNewItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BindingNavigatorAddNewItem.Image = My.Resources.Resources.add
        Me.BindingNavigatorAddNewItem.Name = "BindingNavigatorAddNewItem"
        '
        'BindingNavigatorDeleteItem
        '
        Me.BindingNavigatorDeleteItem.AccessibleDescription = Nothing
        Me.BindingNavigatorDeleteItem.AccessibleName = Nothing
        resources.ApplyResources(Me.BindingNavigatorDeleteItem, "BindingNavigatorDeleteItem")
        Me.BindingNavigatorDeleteItem.BackgroundImage = Nothing
        Me.BindingNavigatorDeleteItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BindingNavigatorDeleteItem.Image = My.Resources.Resources.delete
        Me.BindingNavigatorDeleteItem.Name = "BindingNavigatorDeleteItem"
        '
        'GRUPOS_CLIENTESBindingNavigatorSaveItem
        '
        Me.GRUPOS_CLIENTESBindingNavigatorSaveItem.AccessibleDescription = Nothing
        Me.GRUPOS_CLIENTESBindingNavigatorSaveItem.AccessibleName = Nothing
        resources.ApplyResources(Me.GRUPOS_CLIENTESBindingNavigatorSaveItem, "GRUPOS_CLIENTESBindingNavigatorSaveItem")
        Me.GRUPOS_CLIENTESBindingNavigatorSaveItem.BackgroundImage = Nothing
        Me.GRUPOS_CLIENTESBindingNavigatorSaveItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.GRUPOS_CLIENTESBindingNavigatorSaveItem.Image = My.Resources.Resources.save
        Me.GRUPOS_CLIENTESBindingNavigatorSaveItem.Name = "GRUPOS_CLIENTESBindingNavigatorSaveItem"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.AccessibleDescription = Nothing
        Me.ToolStripSeparator1.AccessibleName = Nothing
        resources.ApplyResources(Me.ToolStripSeparator1, "ToolStripSeparator1")
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        '
        'ToolStripDropDownButton1
        '
        Me.ToolStripDropDownButton1.AccessibleDescription = Nothing
        Me.ToolStripDropDownButton1.AccessibleName = Nothing
        resources.ApplyResources(Me.ToolStripDropDownButton1, "ToolStripDropDownButton1")
        Me.ToolStripDropDownButton1.BackgroundImage = Nothing
        Me.ToolStripDropDownButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripDropDownButton1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CodigoToolStripMenuItem, Me.DescriçãoToolStripMenuItem})
        Me.ToolStripDropDownButton1.Image = My.Resources.Resources.find
        Me.ToolStripDropDownButton1.Name = "ToolStripDropDownButton1"
        '
        'CodigoToolStripMenuItem
        '
        Me.CodigoToolStripMenuItem.AccessibleDescription = Nothing
        Me.CodigoToolStripMenuItem.AccessibleName = Nothing
        resources.ApplyResources(Me.CodigoToolStripMenuItem, "CodigoToolStripMenuItem")
        Me.CodigoToolStripMenuItem.BackgroundImage = Nothing
        Me.CodigoToolStripMenuItem.Image = My.Resources.Resources.b123
        Me.CodigoToolStripMenuItem.Name = "CodigoToolStripMenuItem"
        Me.CodigoToolStripMenuItem.ShortcutKeyDisplayString = Nothing
        '
        'DescriçãoToolStripMenuItem
        '
        Me.DescriçãoToolStripMenuItem.AccessibleDescription = Nothing
        Me.DescriçãoToolStripMenuItem.AccessibleName = Nothing
        resources.ApplyResources(Me.DescriçãoToolStripMenuItem, "DescriçãoToolStripMenuItem")
        Me.DescriçãoToolStripMenuItem.BackgroundImage = Nothing
        Me.DescriçãoToolStripMenuItem.Image = My.Resources.Resources.abc
        Me.DescriçãoToolStripMenuItem.Name = "DescriçãoToolStripMenuItem"
        Me.DescriçãoToolStripMenuItem.ShortcutKeyDisplayString = Nothing
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.AccessibleDescription = Nothing
        Me.ToolStripButton1.AccessibleName = Nothing
        resources.ApplyResources(Me.ToolStripButton1, "ToolStripButton1")
        Me.ToolStripButton1.BackgroundImage = Nothing
        Me.ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton1.Image = My.Resources.Resources.reload
        Me.ToolStripButton1.Name = "ToolStripButton1"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.AccessibleDescription = Nothing
        Me.ToolStripSeparator2.AccessibleName = Nothing
        resources.ApplyResources(Me.ToolStripSeparator2, "ToolStripSeparator2")
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        '
        'ToolStripButton2
        '
        Me.ToolStripButton2.AccessibleDescription = Nothing
        Me.ToolStripButton2.AccessibleName = Nothing
        resources.ApplyResources(Me.ToolStripButton2, "ToolStripButton2")
        Me.ToolStripButton2.BackgroundImage = Nothing
        Me.ToolStripButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton2.Image = My.Resources.Resources.cancel
        Me.ToolStripButton2.Name = "ToolStripButton2"
        '
        'Grupos_Clientes
        '
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.GRUPOS_CLIENTESDataGridView)
        Me.Controls.Add(DescricaoLabel)
        Me.Controls.Add(Me.DescricaoTextBox)
        Me.Controls.Add(CodigoLabel)
        Me.Controls.Add(Me.CodigoTextBox)
        Me.Controls.Add(Me.GRUPOS_CLIENTESBindingNavigator)
        Me.Font = Nothing
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = Nothing
        Me.MaximizeBox = False
        Me.Name = "Grupos_Clientes"
        CType(Me.GRUPOS_CLIENTESBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BrirobexDataSet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GRUPOS_CLIENTESDataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GRUPOS_CLIENTESBindingNavigator, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GRUPOS_CLIENTESBindingNavigator.ResumeLayout(False)
        Me.GRUPOS_CLIENTESBindingNavigator.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BrirobexDataSet As Brirobex.BrirobexDataset
    Friend WithEvents GRUPOS_CLIENTESBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents GRUPOS_CLIENTESTableAdapter As Brirobex.BrirobexDatasetTableAdapters.GRUPOS_CLIENTESTableAdapter
    Friend WithEvents GRUPOS_CLIENTESBindingNavigator As System.Windows.Forms.BindingNavigator
    Friend WithEvents BindingNavigatorAddNewItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents BindingNavigatorDeleteItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents GRUPOS_CLIENTESBindingNavigatorSaveItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents GRUPOS_CLIENTESDataGridView As System.Windows.Forms.DataGridView
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripDropDownButton1 As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents CodigoTextBox As System.Windows.Forms.TextBox
    Friend WithEvents DescricaoTextBox As System.Windows.Forms.TextBox
    Friend WithEvents CodigoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DescriçãoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
