<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Paises
    Inherits DevComponents.DotNetBar.Office2007Form

    'Descartar substituições de formulário para limpar a lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Exigido pelo Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'OBSERVAÇÃO: o procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim BandeiraLabel As System.Windows.Forms.Label
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Paises))
        Dim NomeLabel As System.Windows.Forms.Label
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.PAISESBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.BrirobexDataSet = New Brirobex.BrirobexDataset
        Me.PAISESDataGridView = New System.Windows.Forms.DataGridView
        Me.BandeiraTextBox = New System.Windows.Forms.TextBox
        Me.NomeTextBox = New System.Windows.Forms.TextBox
        Me.PAISESTableAdapter = New Brirobex.BrirobexDatasetTableAdapters.PAISESTableAdapter
        Me.PAISESBindingNavigator = New System.Windows.Forms.BindingNavigator(Me.components)
        Me.BindingNavigatorAddNewItem = New System.Windows.Forms.ToolStripButton
        Me.BindingNavigatorDeleteItem = New System.Windows.Forms.ToolStripButton
        Me.PAISESBindingNavigatorSaveItem = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripDropDownButton1 = New System.Windows.Forms.ToolStripDropDownButton
        Me.NomeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        BandeiraLabel = New System.Windows.Forms.Label
        NomeLabel = New System.Windows.Forms.Label
        CType(Me.PAISESBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BrirobexDataSet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PAISESDataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PAISESBindingNavigator, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PAISESBindingNavigator.SuspendLayout()
        Me.SuspendLayout()
        '
        'BandeiraLabel
        '
        BandeiraLabel.AccessibleDescription = Nothing
        BandeiraLabel.AccessibleName = Nothing
        resources.ApplyResources(BandeiraLabel, "BandeiraLabel")
        BandeiraLabel.BackColor = System.Drawing.Color.Transparent
        BandeiraLabel.Name = "BandeiraLabel"
        '
        'NomeLabel
        '
        NomeLabel.AccessibleDescription = Nothing
        NomeLabel.AccessibleName = Nothing
        resources.ApplyResources(NomeLabel, "NomeLabel")
        NomeLabel.BackColor = System.Drawing.Color.Transparent
        NomeLabel.Name = "NomeLabel"
        '
        'PAISESBindingSource
        '
        Me.PAISESBindingSource.DataMember = "PAISES"
        Me.PAISESBindingSource.DataSource = Me.BrirobexDataSet
        '
        'BrirobexDataSet
        '
        Me.BrirobexDataSet.DataSetName = "BrirobexDataSet"
        Me.BrirobexDataSet.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'PAISESDataGridView
        '
        Me.PAISESDataGridView.AccessibleDescription = Nothing
        Me.PAISESDataGridView.AccessibleName = Nothing
        Me.PAISESDataGridView.AllowUserToAddRows = False
        Me.PAISESDataGridView.AllowUserToDeleteRows = False
        Me.PAISESDataGridView.AllowUserToResizeColumns = False
        Me.PAISESDataGridView.AllowUserToResizeRows = False
        DataGridViewCellStyle6.BackColor = System.Drawing.Color.Beige
        Me.PAISESDataGridView.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle6
        resources.ApplyResources(Me.PAISESDataGridView, "PAISESDataGridView")
        Me.PAISESDataGridView.AutoGenerateColumns = False
        Me.PAISESDataGridView.BackgroundColor = System.Drawing.SystemColors.Control
        Me.PAISESDataGridView.BackgroundImage = Nothing
        Me.PAISESDataGridView.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PAISESDataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.PAISESDataGridView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn1, Me.DataGridViewTextBoxColumn2})
        Me.PAISESDataGridView.DataSource = Me.PAISESBindingSource
        Me.PAISESDataGridView.Font = Nothing
        Me.PAISESDataGridView.MultiSelect = False
        Me.PAISESDataGridView.Name = "PAISESDataGridView"
        Me.PAISESDataGridView.ReadOnly = True
        Me.PAISESDataGridView.RowHeadersVisible = False
        Me.PAISESDataGridView.RowTemplate.Height = 25
        Me.PAISESDataGridView.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'BandeiraTextBox
        '
        Me.BandeiraTextBox.AccessibleDescription = Nothing
        Me.BandeiraTextBox.AccessibleName = Nothing
        resources.ApplyResources(Me.BandeiraTextBox, "BandeiraTextBox")
        Me.BandeiraTextBox.BackgroundImage = Nothing
        Me.BandeiraTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PAISESBindingSource, "Bandeira", True))
        Me.BandeiraTextBox.Name = "BandeiraTextBox"
        '
        'NomeTextBox
        '
        Me.NomeTextBox.AccessibleDescription = Nothing
        Me.NomeTextBox.AccessibleName = Nothing
        resources.ApplyResources(Me.NomeTextBox, "NomeTextBox")
        Me.NomeTextBox.BackgroundImage = Nothing
        Me.NomeTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PAISESBindingSource, "Nome", True))
        Me.NomeTextBox.Name = "NomeTextBox"
        '
        'PAISESTableAdapter
        '
        Me.PAISESTableAdapter.ClearBeforeFill = True
        '
        'PAISESBindingNavigator
        '
        Me.PAISESBindingNavigator.AccessibleDescription = Nothing
        Me.PAISESBindingNavigator.AccessibleName = Nothing
        Me.PAISESBindingNavigator.AddNewItem = Me.BindingNavigatorAddNewItem
        resources.ApplyResources(Me.PAISESBindingNavigator, "PAISESBindingNavigator")
        Me.PAISESBindingNavigator.BackgroundImage = Nothing
        Me.PAISESBindingNavigator.BindingSource = Me.PAISESBindingSource
        Me.PAISESBindingNavigator.CountItem = Nothing
        Me.PAISESBindingNavigator.DeleteItem = Me.BindingNavigatorDeleteItem
        Me.PAISESBindingNavigator.Font = Nothing
        Me.PAISESBindingNavigator.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.PAISESBindingNavigator.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.PAISESBindingNavigator.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BindingNavigatorAddNewItem, Me.BindingNavigatorDeleteItem, Me.PAISESBindingNavigatorSaveItem, Me.ToolStripSeparator1, Me.ToolStripDropDownButton1, Me.ToolStripButton1, Me.ToolStripSeparator2, Me.ToolStripButton2})
        Me.PAISESBindingNavigator.MoveFirstItem = Nothing
        Me.PAISESBindingNavigator.MoveLastItem = Nothing
        Me.PAISESBindingNavigator.MoveNextItem = Nothing
        Me.PAISESBindingNavigator.MovePreviousItem = Nothing
        Me.PAISESBindingNavigator.Name = "PAISESBindingNavigator"
        Me.PAISESBindingNavigator.PositionItem = Nothing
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
        'PAISESBindingNavigatorSaveItem
        '
        Me.PAISESBindingNavigatorSaveItem.AccessibleDescription = Nothing
        Me.PAISESBindingNavigatorSaveItem.AccessibleName = Nothing
        resources.ApplyResources(Me.PAISESBindingNavigatorSaveItem, "PAISESBindingNavigatorSaveItem")
        Me.PAISESBindingNavigatorSaveItem.BackgroundImage = Nothing
        Me.PAISESBindingNavigatorSaveItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.PAISESBindingNavigatorSaveItem.Image = My.Resources.Resources.save
        Me.PAISESBindingNavigatorSaveItem.Name = "PAISESBindingNavigatorSaveItem"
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
        Me.ToolStripDropDownButton1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NomeToolStripMenuItem})
        Me.ToolStripDropDownButton1.Image = My.Resources.Resources.find
        Me.ToolStripDropDownButton1.Name = "ToolStripDropDownButton1"
        '
        'NomeToolStripMenuItem
        '
        Me.NomeToolStripMenuItem.AccessibleDescription = Nothing
        Me.NomeToolStripMenuItem.AccessibleName = Nothing
        resources.ApplyResources(Me.NomeToolStripMenuItem, "NomeToolStripMenuItem")
        Me.NomeToolStripMenuItem.BackgroundImage = Nothing
        Me.NomeToolStripMenuItem.Image = My.Resources.Resources.abc
        Me.NomeToolStripMenuItem.Name = "NomeToolStripMenuItem"
        Me.NomeToolStripMenuItem.ShortcutKeyDisplayString = Nothing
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
        Me.DataGridViewTextBoxColumn1.DataPropertyName = "Bandeira"
        resources.ApplyResources(Me.DataGridViewTextBoxColumn1, "DataGridViewTextBoxColumn1")
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        Me.DataGridViewTextBoxColumn1.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn2.DataPropertyName = "Nome"
        resources.ApplyResources(Me.DataGridViewTextBoxColumn2, "DataGridViewTextBoxColumn2")
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        '
        'Paises
        '
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(NomeLabel)
        Me.Controls.Add(Me.NomeTextBox)
        Me.Controls.Add(BandeiraLabel)
        Me.Controls.Add(Me.BandeiraTextBox)
        Me.Controls.Add(Me.PAISESDataGridView)
        Me.Controls.Add(Me.PAISESBindingNavigator)
        Me.Font = Nothing
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = Nothing
        Me.MaximizeBox = False
        Me.Name = "Paises"
        CType(Me.PAISESBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BrirobexDataSet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PAISESDataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PAISESBindingNavigator, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PAISESBindingNavigator.ResumeLayout(False)
        Me.PAISESBindingNavigator.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BrirobexDataSet As Brirobex.BrirobexDataset
    Friend WithEvents PAISESBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents PAISESTableAdapter As Brirobex.BrirobexDatasetTableAdapters.PAISESTableAdapter
    Friend WithEvents PAISESBindingNavigator As System.Windows.Forms.BindingNavigator
    Friend WithEvents BindingNavigatorAddNewItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents BindingNavigatorDeleteItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents PAISESBindingNavigatorSaveItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents PAISESDataGridView As System.Windows.Forms.DataGridView
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripDropDownButton1 As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents NomeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BandeiraTextBox As System.Windows.Forms.TextBox
    Friend WithEvents NomeTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
