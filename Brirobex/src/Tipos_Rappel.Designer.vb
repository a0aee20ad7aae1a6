<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Tipos_Rappel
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
        Dim Limite_InfLabel As System.Windows.Forms.Label
        Dim Limite_SupLabel As System.Windows.Forms.Label
        Dim DescontoLabel As System.Windows.Forms.Label
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Tipos_Rappel))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.TIPO_RAPPELDataGridView = New System.Windows.Forms.DataGridView()
        Me.TIPO_RAPPELBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.BrirobexDataSet = New Brirobex.BrirobexDataset()
        Me.CodigoTextBox = New System.Windows.Forms.TextBox()
        Me.Limite_InfTextBox = New System.Windows.Forms.TextBox()
        Me.Limite_SupTextBox = New System.Windows.Forms.TextBox()
        Me.DescontoTextBox = New System.Windows.Forms.TextBox()
        Me.TIPO_RAPPELTableAdapter = New Brirobex.BrirobexDatasetTableAdapters.TIPO_RAPPELTableAdapter()
        Me.TIPO_RAPPELBindingNavigator = New System.Windows.Forms.BindingNavigator(Me.components)
        Me.BindingNavigatorAddNewItem = New System.Windows.Forms.ToolStripButton()
        Me.BindingNavigatorDeleteItem = New System.Windows.Forms.ToolStripButton()
        Me.TIPO_RAPPELBindingNavigatorSaveItem = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton3 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripDropDownButton1 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.CódigoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DescontoToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.DescontoToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.DescontoToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        CodigoLabel = New System.Windows.Forms.Label()
        Limite_InfLabel = New System.Windows.Forms.Label()
        Limite_SupLabel = New System.Windows.Forms.Label()
        DescontoLabel = New System.Windows.Forms.Label()
        CType(Me.TIPO_RAPPELDataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TIPO_RAPPELBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BrirobexDataSet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TIPO_RAPPELBindingNavigator, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TIPO_RAPPELBindingNavigator.SuspendLayout()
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
        'Limite_InfLabel
        '
        Limite_InfLabel.AccessibleDescription = Nothing
        Limite_InfLabel.AccessibleName = Nothing
        resources.ApplyResources(Limite_InfLabel, "Limite_InfLabel")
        Limite_InfLabel.BackColor = System.Drawing.Color.Transparent
        Limite_InfLabel.Name = "Limite_InfLabel"
        '
        'Limite_SupLabel
        '
        Limite_SupLabel.AccessibleDescription = Nothing
        Limite_SupLabel.AccessibleName = Nothing
        resources.ApplyResources(Limite_SupLabel, "Limite_SupLabel")
        Limite_SupLabel.BackColor = System.Drawing.Color.Transparent
        Limite_SupLabel.Name = "Limite_SupLabel"
        '
        'DescontoLabel
        '
        DescontoLabel.AccessibleDescription = Nothing
        DescontoLabel.AccessibleName = Nothing
        resources.ApplyResources(DescontoLabel, "DescontoLabel")
        DescontoLabel.BackColor = System.Drawing.Color.Transparent
        DescontoLabel.Name = "DescontoLabel"
        '
        'TIPO_RAPPELDataGridView
        '
        Me.TIPO_RAPPELDataGridView.AccessibleDescription = Nothing
        Me.TIPO_RAPPELDataGridView.AccessibleName = Nothing
        Me.TIPO_RAPPELDataGridView.AllowUserToAddRows = False
        Me.TIPO_RAPPELDataGridView.AllowUserToDeleteRows = False
        Me.TIPO_RAPPELDataGridView.AllowUserToResizeColumns = False
        Me.TIPO_RAPPELDataGridView.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.Beige
        Me.TIPO_RAPPELDataGridView.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        resources.ApplyResources(Me.TIPO_RAPPELDataGridView, "TIPO_RAPPELDataGridView")
        Me.TIPO_RAPPELDataGridView.AutoGenerateColumns = False
        Me.TIPO_RAPPELDataGridView.BackgroundColor = System.Drawing.SystemColors.Control
        Me.TIPO_RAPPELDataGridView.BackgroundImage = Nothing
        Me.TIPO_RAPPELDataGridView.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TIPO_RAPPELDataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.TIPO_RAPPELDataGridView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn1, Me.DataGridViewTextBoxColumn2, Me.DataGridViewTextBoxColumn3, Me.DataGridViewTextBoxColumn4})
        Me.TIPO_RAPPELDataGridView.DataSource = Me.TIPO_RAPPELBindingSource
        Me.TIPO_RAPPELDataGridView.Font = Nothing
        Me.TIPO_RAPPELDataGridView.MultiSelect = False
        Me.TIPO_RAPPELDataGridView.Name = "TIPO_RAPPELDataGridView"
        Me.TIPO_RAPPELDataGridView.ReadOnly = True
        Me.TIPO_RAPPELDataGridView.RowHeadersVisible = False
        Me.TIPO_RAPPELDataGridView.RowTemplate.Height = 25
        Me.TIPO_RAPPELDataGridView.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'TIPO_RAPPELBindingSource
        '
        Me.TIPO_RAPPELBindingSource.DataMember = "TIPO_RAPPEL"
        Me.TIPO_RAPPELBindingSource.DataSource = Me.BrirobexDataSet
        '
        'BrirobexDataSet
        '
        Me.BrirobexDataSet.DataSetName = "BrirobexDataSet"
        Me.BrirobexDataSet.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'CodigoTextBox
        '
        Me.CodigoTextBox.AccessibleDescription = Nothing
        Me.CodigoTextBox.AccessibleName = Nothing
        resources.ApplyResources(Me.CodigoTextBox, "CodigoTextBox")
        Me.CodigoTextBox.BackgroundImage = Nothing
        Me.CodigoTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.TIPO_RAPPELBindingSource, "Codigo", True))
        Me.CodigoTextBox.Name = "CodigoTextBox"
        '
        'Limite_InfTextBox
        '
        Me.Limite_InfTextBox.AccessibleDescription = Nothing
        Me.Limite_InfTextBox.AccessibleName = Nothing
        resources.ApplyResources(Me.Limite_InfTextBox, "Limite_InfTextBox")
        Me.Limite_InfTextBox.BackgroundImage = Nothing
        Me.Limite_InfTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.TIPO_RAPPELBindingSource, "Limite_Inf", True))
        Me.Limite_InfTextBox.Name = "Limite_InfTextBox"
        '
        'Limite_SupTextBox
        '
        Me.Limite_SupTextBox.AccessibleDescription = Nothing
        Me.Limite_SupTextBox.AccessibleName = Nothing
        resources.ApplyResources(Me.Limite_SupTextBox, "Limite_SupTextBox")
        Me.Limite_SupTextBox.BackgroundImage = Nothing
        Me.Limite_SupTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.TIPO_RAPPELBindingSource, "Limite_Sup", True))
        Me.Limite_SupTextBox.Name = "Limite_SupTextBox"
        '
        'DescontoTextBox
        '
        Me.DescontoTextBox.AccessibleDescription = Nothing
        Me.DescontoTextBox.AccessibleName = Nothing
        resources.ApplyResources(Me.DescontoTextBox, "DescontoTextBox")
        Me.DescontoTextBox.BackgroundImage = Nothing
        Me.DescontoTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.TIPO_RAPPELBindingSource, "Desconto", True))
        Me.DescontoTextBox.Name = "DescontoTextBox"
        '
        'TIPO_RAPPELTableAdapter
        '
        Me.TIPO_RAPPELTableAdapter.ClearBeforeFill = True
        '
        'TIPO_RAPPELBindingNavigator
        '
        Me.TIPO_RAPPELBindingNavigator.AccessibleDescription = Nothing
        Me.TIPO_RAPPELBindingNavigator.AccessibleName = Nothing
        Me.TIPO_RAPPELBindingNavigator.AddNewItem = Me.BindingNavigatorAddNewItem
        resources.ApplyResources(Me.TIPO_RAPPELBindingNavigator, "TIPO_RAPPELBindingNavigator")
        Me.TIPO_RAPPELBindingNavigator.BackgroundImage = Nothing
        Me.TIPO_RAPPELBindingNavigator.BindingSource = Me.TIPO_RAPPELBindingSource
        Me.TIPO_RAPPELBindingNavigator.CountItem = Nothing
        Me.TIPO_RAPPELBindingNavigator.DeleteItem = Me.BindingNavigatorDeleteItem
        Me.TIPO_RAPPELBindingNavigator.Font = Nothing
        Me.TIPO_RAPPELBindingNavigator.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.TIPO_RAPPELBindingNavigator.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.TIPO_RAPPELBindingNavigator.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BindingNavigatorAddNewItem, Me.BindingNavigatorDeleteItem, Me.TIPO_RAPPELBindingNavigatorSaveItem, Me.ToolStripButton3, Me.ToolStripSeparator1, Me.ToolStripDropDownButton1, Me.ToolStripButton1, Me.ToolStripSeparator2, Me.ToolStripButton2})
        Me.TIPO_RAPPELBindingNavigator.MoveFirstItem = Nothing
        Me.TIPO_RAPPELBindingNavigator.MoveLastItem = Nothing
        Me.TIPO_RAPPELBindingNavigator.MoveNextItem = Nothing
        Me.TIPO_RAPPELBindingNavigator.MovePreviousItem = Nothing
        Me.TIPO_RAPPELBindingNavigator.Name = "TIPO_RAPPELBindingNavigator"
        Me.TIPO_RAPPELBindingNavigator.PositionItem = Nothing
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
        'TIPO_RAPPELBindingNavigatorSaveItem
        '
        Me.TIPO_RAPPELBindingNavigatorSaveItem.AccessibleDescription = Nothing
        Me.TIPO_RAPPELBindingNavigatorSaveItem.AccessibleName = Nothing
        resources.ApplyResources(Me.TIPO_RAPPELBindingNavigatorSaveItem, "TIPO_RAPPELBindingNavigatorSaveItem")
        Me.TIPO_RAPPELBindingNavigatorSaveItem.BackgroundImage = Nothing
        Me.TIPO_RAPPELBindingNavigatorSaveItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TIPO_RAPPELBindingNavigatorSaveItem.Image = My.Resources.Resources.save
        Me.TIPO_RAPPELBindingNavigatorSaveItem.Name = "TIPO_RAPPELBindingNavigatorSaveItem"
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
        Me.ToolStripDropDownButton1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CódigoToolStripMenuItem, Me.DescontoToolStripMenuItem1, Me.DescontoToolStripMenuItem2, Me.DescontoToolStripMenuItem3})
        Me.ToolStripDropDownButton1.Image = My.Resources.Resources.find
        Me.ToolStripDropDownButton1.Name = "ToolStripDropDownButton1"
        '
        'CódigoToolStripMenuItem
        '
        Me.CódigoToolStripMenuItem.AccessibleDescription = Nothing
        Me.CódigoToolStripMenuItem.AccessibleName = Nothing
        resources.ApplyResources(Me.CódigoToolStripMenuItem, "CódigoToolStripMenuItem")
        Me.CódigoToolStripMenuItem.BackgroundImage = Nothing
        Me.CódigoToolStripMenuItem.Image = My.Resources.Resources.b123
        Me.CódigoToolStripMenuItem.Name = "CódigoToolStripMenuItem"
        Me.CódigoToolStripMenuItem.ShortcutKeyDisplayString = Nothing
        '
        'DescontoToolStripMenuItem1
        '
        Me.DescontoToolStripMenuItem1.AccessibleDescription = Nothing
        Me.DescontoToolStripMenuItem1.AccessibleName = Nothing
        resources.ApplyResources(Me.DescontoToolStripMenuItem1, "DescontoToolStripMenuItem1")
        Me.DescontoToolStripMenuItem1.BackgroundImage = Nothing
        Me.DescontoToolStripMenuItem1.Name = "DescontoToolStripMenuItem1"
        Me.DescontoToolStripMenuItem1.ShortcutKeyDisplayString = Nothing
        '
        'DescontoToolStripMenuItem2
        '
        Me.DescontoToolStripMenuItem2.AccessibleDescription = Nothing
        Me.DescontoToolStripMenuItem2.AccessibleName = Nothing
        resources.ApplyResources(Me.DescontoToolStripMenuItem2, "DescontoToolStripMenuItem2")
        Me.DescontoToolStripMenuItem2.BackgroundImage = Nothing
        Me.DescontoToolStripMenuItem2.Name = "DescontoToolStripMenuItem2"
        Me.DescontoToolStripMenuItem2.ShortcutKeyDisplayString = Nothing
        '
        'DescontoToolStripMenuItem3
        '
        Me.DescontoToolStripMenuItem3.AccessibleDescription = Nothing
        Me.DescontoToolStripMenuItem3.AccessibleName = Nothing
        resources.ApplyResources(Me.DescontoToolStripMenuItem3, "DescontoToolStripMenuItem3")
        Me.DescontoToolStripMenuItem3.BackgroundImage = Nothing
        Me.DescontoToolStripMenuItem3.Name = "DescontoToolStripMenuItem3"
        Me.DescontoToolStripMenuItem3.ShortcutKeyDisplayString = Nothing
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
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn1.DataPropertyName = "Codigo"
        resources.ApplyResources(Me.DataGridViewTextBoxColumn1, "DataGridViewTextBoxColumn1")
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.DataPropertyName = "Limite_Inf"
        resources.ApplyResources(Me.DataGridViewTextBoxColumn2, "DataGridViewTextBoxColumn2")
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.DataPropertyName = "Limite_Sup"
        resources.ApplyResources(Me.DataGridViewTextBoxColumn3, "DataGridViewTextBoxColumn3")
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.ReadOnly = True
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.DataPropertyName = "Desconto"
        resources.ApplyResources(Me.DataGridViewTextBoxColumn4, "DataGridViewTextBoxColumn4")
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.ReadOnly = True
        '
        'Tipos_Rappel
        '
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.TIPO_RAPPELDataGridView)
        Me.Controls.Add(DescontoLabel)
        Me.Controls.Add(Me.DescontoTextBox)
        Me.Controls.Add(Limite_SupLabel)
        Me.Controls.Add(Me.Limite_SupTextBox)
        Me.Controls.Add(Limite_InfLabel)
        Me.Controls.Add(Me.Limite_InfTextBox)
        Me.Controls.Add(CodigoLabel)
        Me.Controls.Add(Me.CodigoTextBox)
        Me.Controls.Add(Me.TIPO_RAPPELBindingNavigator)
        Me.Font = Nothing
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = Nothing
        Me.MaximizeBox = False
        Me.Name = "Tipos_Rappel"
        CType(Me.TIPO_RAPPELDataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TIPO_RAPPELBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BrirobexDataSet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TIPO_RAPPELBindingNavigator, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TIPO_RAPPELBindingNavigator.ResumeLayout(False)
        Me.TIPO_RAPPELBindingNavigator.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BrirobexDataSet As Brirobex.BrirobexDataset
    Friend WithEvents TIPO_RAPPELBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents TIPO_RAPPELTableAdapter As Brirobex.BrirobexDatasetTableAdapters.TIPO_RAPPELTableAdapter
    Friend WithEvents TIPO_RAPPELBindingNavigator As System.Windows.Forms.BindingNavigator
    Friend WithEvents BindingNavigatorAddNewItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents BindingNavigatorDeleteItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents TIPO_RAPPELBindingNavigatorSaveItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents TIPO_RAPPELDataGridView As System.Windows.Forms.DataGridView
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripDropDownButton1 As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents CodigoTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Limite_InfTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Limite_SupTextBox As System.Windows.Forms.TextBox
    Friend WithEvents DescontoTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents CódigoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DescontoToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DescontoToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DescontoToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripButton3 As System.Windows.Forms.ToolStripButton
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn4 As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
