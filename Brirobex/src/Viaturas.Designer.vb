<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Viaturas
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
        Dim CódigoLabel As System.Windows.Forms.Label
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Viaturas))
        Dim DescricaoLabel As System.Windows.Forms.Label
        Dim MatriculaLabel As System.Windows.Forms.Label
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.VIATURASBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.BrirobexDataSet = New Brirobex.BrirobexDataset()
        Me.VIATURASDataGridView = New System.Windows.Forms.DataGridView()
        Me.CódigoTextBox = New System.Windows.Forms.TextBox()
        Me.DescricaoTextBox = New System.Windows.Forms.TextBox()
        Me.MatriculaMaskedTextBox = New System.Windows.Forms.MaskedTextBox()
        Me.VIATURASTableAdapter = New Brirobex.BrirobexDatasetTableAdapters.VIATURASTableAdapter()
        Me.VIATURASBindingNavigator = New System.Windows.Forms.BindingNavigator(Me.components)
        Me.BindingNavigatorAddNewItem = New System.Windows.Forms.ToolStripButton()
        Me.BindingNavigatorDeleteItem = New System.Windows.Forms.ToolStripButton()
        Me.VIATURASBindingNavigatorSaveItem = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton3 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripDropDownButton1 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.CódigoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DescriçãoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MatriculaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        CódigoLabel = New System.Windows.Forms.Label()
        DescricaoLabel = New System.Windows.Forms.Label()
        MatriculaLabel = New System.Windows.Forms.Label()
        CType(Me.VIATURASBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BrirobexDataSet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.VIATURASDataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.VIATURASBindingNavigator, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.VIATURASBindingNavigator.SuspendLayout()
        Me.SuspendLayout()
        '
        'CódigoLabel
        '
        CódigoLabel.AccessibleDescription = Nothing
        CódigoLabel.AccessibleName = Nothing
        resources.ApplyResources(CódigoLabel, "CódigoLabel")
        CódigoLabel.BackColor = System.Drawing.Color.Transparent
        CódigoLabel.Name = "CódigoLabel"
        '
        'DescricaoLabel
        '
        DescricaoLabel.AccessibleDescription = Nothing
        DescricaoLabel.AccessibleName = Nothing
        resources.ApplyResources(DescricaoLabel, "DescricaoLabel")
        DescricaoLabel.BackColor = System.Drawing.Color.Transparent
        DescricaoLabel.Name = "DescricaoLabel"
        '
        'MatriculaLabel
        '
        MatriculaLabel.AccessibleDescription = Nothing
        MatriculaLabel.AccessibleName = Nothing
        resources.ApplyResources(MatriculaLabel, "MatriculaLabel")
        MatriculaLabel.BackColor = System.Drawing.Color.Transparent
        MatriculaLabel.Name = "MatriculaLabel"
        '
        'VIATURASBindingSource
        '
        Me.VIATURASBindingSource.DataMember = "VIATURAS"
        Me.VIATURASBindingSource.DataSource = Me.BrirobexDataSet
        '
        'BrirobexDataSet
        '
        Me.BrirobexDataSet.DataSetName = "BrirobexDataSet"
        Me.BrirobexDataSet.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'VIATURASDataGridView
        '
        Me.VIATURASDataGridView.AccessibleDescription = Nothing
        Me.VIATURASDataGridView.AccessibleName = Nothing
        Me.VIATURASDataGridView.AllowUserToAddRows = False
        Me.VIATURASDataGridView.AllowUserToDeleteRows = False
        Me.VIATURASDataGridView.AllowUserToResizeColumns = False
        Me.VIATURASDataGridView.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.Beige
        Me.VIATURASDataGridView.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        resources.ApplyResources(Me.VIATURASDataGridView, "VIATURASDataGridView")
        Me.VIATURASDataGridView.AutoGenerateColumns = False
        Me.VIATURASDataGridView.BackgroundColor = System.Drawing.SystemColors.Control
        Me.VIATURASDataGridView.BackgroundImage = Nothing
        Me.VIATURASDataGridView.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.VIATURASDataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.VIATURASDataGridView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn1, Me.DataGridViewTextBoxColumn2, Me.DataGridViewTextBoxColumn3})
        Me.VIATURASDataGridView.DataSource = Me.VIATURASBindingSource
        Me.VIATURASDataGridView.Font = Nothing
        Me.VIATURASDataGridView.MultiSelect = False
        Me.VIATURASDataGridView.Name = "VIATURASDataGridView"
        Me.VIATURASDataGridView.ReadOnly = True
        Me.VIATURASDataGridView.RowHeadersVisible = False
        Me.VIATURASDataGridView.RowTemplate.Height = 25
        Me.VIATURASDataGridView.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'CódigoTextBox
        '
        Me.CódigoTextBox.AccessibleDescription = Nothing
        Me.CódigoTextBox.AccessibleName = Nothing
        resources.ApplyResources(Me.CódigoTextBox, "CódigoTextBox")
        Me.CódigoTextBox.BackgroundImage = Nothing
        Me.CódigoTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.VIATURASBindingSource, "Código", True))
        Me.CódigoTextBox.Name = "CódigoTextBox"
        Me.CódigoTextBox.ReadOnly = True
        '
        'DescricaoTextBox
        '
        Me.DescricaoTextBox.AccessibleDescription = Nothing
        Me.DescricaoTextBox.AccessibleName = Nothing
        resources.ApplyResources(Me.DescricaoTextBox, "DescricaoTextBox")
        Me.DescricaoTextBox.BackgroundImage = Nothing
        Me.DescricaoTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.VIATURASBindingSource, "Descricao", True))
        Me.DescricaoTextBox.Name = "DescricaoTextBox"
        '
        'MatriculaMaskedTextBox
        '
        Me.MatriculaMaskedTextBox.AccessibleDescription = Nothing
        Me.MatriculaMaskedTextBox.AccessibleName = Nothing
        resources.ApplyResources(Me.MatriculaMaskedTextBox, "MatriculaMaskedTextBox")
        Me.MatriculaMaskedTextBox.BackgroundImage = Nothing
        Me.MatriculaMaskedTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.VIATURASBindingSource, "Matricula", True))
        Me.MatriculaMaskedTextBox.Name = "MatriculaMaskedTextBox"
        '
        'VIATURASTableAdapter
        '
        Me.VIATURASTableAdapter.ClearBeforeFill = True
        '
        'VIATURASBindingNavigator
        '
        Me.VIATURASBindingNavigator.AccessibleDescription = Nothing
        Me.VIATURASBindingNavigator.AccessibleName = Nothing
        Me.VIATURASBindingNavigator.AddNewItem = Me.BindingNavigatorAddNewItem
        resources.ApplyResources(Me.VIATURASBindingNavigator, "VIATURASBindingNavigator")
        Me.VIATURASBindingNavigator.BackgroundImage = Nothing
        Me.VIATURASBindingNavigator.BindingSource = Me.VIATURASBindingSource
        Me.VIATURASBindingNavigator.CountItem = Nothing
        Me.VIATURASBindingNavigator.DeleteItem = Me.BindingNavigatorDeleteItem
        Me.VIATURASBindingNavigator.Font = Nothing
        Me.VIATURASBindingNavigator.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.VIATURASBindingNavigator.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.VIATURASBindingNavigator.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BindingNavigatorAddNewItem, Me.BindingNavigatorDeleteItem, Me.VIATURASBindingNavigatorSaveItem, Me.ToolStripButton3, Me.ToolStripSeparator1, Me.ToolStripDropDownButton1, Me.ToolStripButton1, Me.ToolStripSeparator2, Me.ToolStripButton2})
        Me.VIATURASBindingNavigator.MoveFirstItem = Nothing
        Me.VIATURASBindingNavigator.MoveLastItem = Nothing
        Me.VIATURASBindingNavigator.MoveNextItem = Nothing
        Me.VIATURASBindingNavigator.MovePreviousItem = Nothing
        Me.VIATURASBindingNavigator.Name = "VIATURASBindingNavigator"
        Me.VIATURASBindingNavigator.PositionItem = Nothing
        '
        'BindingNavigatorAddNewItem
        '
        Me.BindingNavigatorAddNewItem.AccessibleDescription = Nothing
        Me.BindingNavigatorAddNewItem.AccessibleName = Nothing
        resources.ApplyResources(Me.BindingNavigatorAddNewItem, "BindingNavigatorAddNewItem")
        Me.BindingNavigatorAddNewItem.BackgroundImage = Nothing
        Me.BindingNavigatorAddNewItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BindingNavigatorAddNewItem.Name = "BindingNavigatorAddNewItem"
        '
        'BindingNavigatorDeleteItem
        '
        Me.BindingNavigatorDeleteItem.AccessibleDescription = Nothing
        Me.BindingNavigatorDeleteItem.AccessibleName = Nothing
        resources.ApplyResources(Me.BindingNavigatorDeleteItem, "BindingNavigatorDeleteItem")
        Me.BindingNavigatorDeleteItem.BackgroundImage = Nothing
        Me.BindingNavigatorDeleteItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BindingNavigatorDeleteItem.Name = "BindingNavigatorDeleteItem"
        '
        'VIATURASBindingNavigatorSaveItem
        '
        Me.VIATURASBindingNavigatorSaveItem.AccessibleDescription = Nothing
        Me.VIATURASBindingNavigatorSaveItem.AccessibleName = Nothing
        resources.ApplyResources(Me.VIATURASBindingNavigatorSaveItem, "VIATURASBindingNavigatorSaveItem")
        Me.VIATURASBindingNavigatorSaveItem.BackgroundImage = Nothing
        Me.VIATURASBindingNavigatorSaveItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.VIATURASBindingNavigatorSaveItem.Name = "VIATURASBindingNavigatorSaveItem"
        '
        'ToolStripButton3
        '
        Me.ToolStripButton3.AccessibleDescription = Nothing
        Me.ToolStripButton3.AccessibleName = Nothing
        resources.ApplyResources(Me.ToolStripButton3, "ToolStripButton3")
        Me.ToolStripButton3.BackgroundImage = Nothing
        Me.ToolStripButton3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton3.Image = My.Resources.Resources.printer1
        Me.ToolStripButton3.Name = "ToolStripButton3"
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
        Me.ToolStripDropDownButton1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CódigoToolStripMenuItem, Me.DescriçãoToolStripMenuItem, Me.MatriculaToolStripMenuItem})
        Me.ToolStripDropDownButton1.Name = "ToolStripDropDownButton1"
        '
        'CódigoToolStripMenuItem
        '
        Me.CódigoToolStripMenuItem.AccessibleDescription = Nothing
        Me.CódigoToolStripMenuItem.AccessibleName = Nothing
        resources.ApplyResources(Me.CódigoToolStripMenuItem, "CódigoToolStripMenuItem")
        Me.CódigoToolStripMenuItem.BackgroundImage = Nothing
        Me.CódigoToolStripMenuItem.Name = "CódigoToolStripMenuItem"
        Me.CódigoToolStripMenuItem.ShortcutKeyDisplayString = Nothing
        '
        'DescriçãoToolStripMenuItem
        '
        Me.DescriçãoToolStripMenuItem.AccessibleDescription = Nothing
        Me.DescriçãoToolStripMenuItem.AccessibleName = Nothing
        resources.ApplyResources(Me.DescriçãoToolStripMenuItem, "DescriçãoToolStripMenuItem")
        Me.DescriçãoToolStripMenuItem.BackgroundImage = Nothing
        Me.DescriçãoToolStripMenuItem.Name = "DescriçãoToolStripMenuItem"
        Me.DescriçãoToolStripMenuItem.ShortcutKeyDisplayString = Nothing
        '
        'MatriculaToolStripMenuItem
        '
        Me.MatriculaToolStripMenuItem.AccessibleDescription = Nothing
        Me.MatriculaToolStripMenuItem.AccessibleName = Nothing
        resources.ApplyResources(Me.MatriculaToolStripMenuItem, "MatriculaToolStripMenuItem")
        Me.MatriculaToolStripMenuItem.BackgroundImage = Nothing
        Me.MatriculaToolStripMenuItem.Name = "MatriculaToolStripMenuItem"
        Me.MatriculaToolStripMenuItem.ShortcutKeyDisplayString = Nothing
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.AccessibleDescription = Nothing
        Me.ToolStripButton1.AccessibleName = Nothing
        resources.ApplyResources(Me.ToolStripButton1, "ToolStripButton1")
        Me.ToolStripButton1.BackgroundImage = Nothing
        Me.ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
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
        Me.ToolStripButton2.Name = "ToolStripButton2"
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.DataPropertyName = "Código"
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
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.DataPropertyName = "Matricula"
        resources.ApplyResources(Me.DataGridViewTextBoxColumn3, "DataGridViewTextBoxColumn3")
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.ReadOnly = True
        '
        'Viaturas
        '
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.VIATURASDataGridView)
        Me.Controls.Add(MatriculaLabel)
        Me.Controls.Add(Me.MatriculaMaskedTextBox)
        Me.Controls.Add(DescricaoLabel)
        Me.Controls.Add(Me.DescricaoTextBox)
        Me.Controls.Add(CódigoLabel)
        Me.Controls.Add(Me.CódigoTextBox)
        Me.Controls.Add(Me.VIATURASBindingNavigator)
        Me.Font = Nothing
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = Nothing
        Me.MaximizeBox = False
        Me.Name = "Viaturas"
        CType(Me.VIATURASBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BrirobexDataSet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.VIATURASDataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.VIATURASBindingNavigator, System.ComponentModel.ISupportInitialize).EndInit()
        Me.VIATURASBindingNavigator.ResumeLayout(False)
        Me.VIATURASBindingNavigator.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BrirobexDataSet As Brirobex.BrirobexDataset
    Friend WithEvents VIATURASBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents VIATURASTableAdapter As Brirobex.BrirobexDatasetTableAdapters.VIATURASTableAdapter
    Friend WithEvents VIATURASBindingNavigator As System.Windows.Forms.BindingNavigator
    Friend WithEvents BindingNavigatorAddNewItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents BindingNavigatorDeleteItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents VIATURASBindingNavigatorSaveItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents VIATURASDataGridView As System.Windows.Forms.DataGridView
    Friend WithEvents CódigoTextBox As System.Windows.Forms.TextBox
    Friend WithEvents DescricaoTextBox As System.Windows.Forms.TextBox
    Friend WithEvents MatriculaMaskedTextBox As System.Windows.Forms.MaskedTextBox
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripDropDownButton1 As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents CódigoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DescriçãoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MatriculaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton3 As System.Windows.Forms.ToolStripButton
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
