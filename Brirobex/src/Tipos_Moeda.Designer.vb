<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Tipos_Moeda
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
        Me.components = New System.ComponentModel.Container
        Dim CodigoLabel As System.Windows.Forms.Label
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Tipos_Moeda))
        Dim DescricaoLabel As System.Windows.Forms.Label
        Dim PaisLabel As System.Windows.Forms.Label
        Dim BandeiraLabel As System.Windows.Forms.Label
        Dim CambioLabel As System.Windows.Forms.Label
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.TIPO_MOEDADataGridView = New System.Windows.Forms.DataGridView
        Me.TIPO_MOEDABindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.BrirobexDataSet = New Brirobex.BrirobexDataset
        Me.TIPO_MOEDATableAdapter = New Brirobex.BrirobexDatasetTableAdapters.TIPO_MOEDATableAdapter
        Me.CodigoTextBox = New System.Windows.Forms.TextBox
        Me.DescricaoTextBox = New System.Windows.Forms.TextBox
        Me.PaisTextBox = New System.Windows.Forms.TextBox
        Me.BandeiraTextBox = New System.Windows.Forms.TextBox
        Me.CambioTextBox = New System.Windows.Forms.TextBox
        Me.TIPO_MOEDABindingNavigator = New System.Windows.Forms.BindingNavigator(Me.components)
        Me.BindingNavigatorAddNewItem = New System.Windows.Forms.ToolStripButton
        Me.BindingNavigatorDeleteItem = New System.Windows.Forms.ToolStripButton
        Me.TIPO_MOEDABindingNavigatorSaveItem = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripDropDownButton1 = New System.Windows.Forms.ToolStripDropDownButton
        Me.CódigoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DescriçãoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PaísToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Pais = New System.Windows.Forms.DataGridViewTextBoxColumn
        CodigoLabel = New System.Windows.Forms.Label
        DescricaoLabel = New System.Windows.Forms.Label
        PaisLabel = New System.Windows.Forms.Label
        BandeiraLabel = New System.Windows.Forms.Label
        CambioLabel = New System.Windows.Forms.Label
        CType(Me.TIPO_MOEDADataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TIPO_MOEDABindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BrirobexDataSet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TIPO_MOEDABindingNavigator, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TIPO_MOEDABindingNavigator.SuspendLayout()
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
        'PaisLabel
        '
        PaisLabel.AccessibleDescription = Nothing
        PaisLabel.AccessibleName = Nothing
        resources.ApplyResources(PaisLabel, "PaisLabel")
        PaisLabel.BackColor = System.Drawing.Color.Transparent
        PaisLabel.Name = "PaisLabel"
        '
        'BandeiraLabel
        '
        BandeiraLabel.AccessibleDescription = Nothing
        BandeiraLabel.AccessibleName = Nothing
        resources.ApplyResources(BandeiraLabel, "BandeiraLabel")
        BandeiraLabel.BackColor = System.Drawing.Color.Transparent
        BandeiraLabel.Name = "BandeiraLabel"
        '
        'CambioLabel
        '
        CambioLabel.AccessibleDescription = Nothing
        CambioLabel.AccessibleName = Nothing
        resources.ApplyResources(CambioLabel, "CambioLabel")
        CambioLabel.BackColor = System.Drawing.Color.Transparent
        CambioLabel.Name = "CambioLabel"
        '
        'TIPO_MOEDADataGridView
        '
        Me.TIPO_MOEDADataGridView.AccessibleDescription = Nothing
        Me.TIPO_MOEDADataGridView.AccessibleName = Nothing
        Me.TIPO_MOEDADataGridView.AllowUserToAddRows = False
        Me.TIPO_MOEDADataGridView.AllowUserToDeleteRows = False
        Me.TIPO_MOEDADataGridView.AllowUserToResizeColumns = False
        Me.TIPO_MOEDADataGridView.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.Beige
        Me.TIPO_MOEDADataGridView.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        resources.ApplyResources(Me.TIPO_MOEDADataGridView, "TIPO_MOEDADataGridView")
        Me.TIPO_MOEDADataGridView.AutoGenerateColumns = False
        Me.TIPO_MOEDADataGridView.BackgroundColor = System.Drawing.SystemColors.Control
        Me.TIPO_MOEDADataGridView.BackgroundImage = Nothing
        Me.TIPO_MOEDADataGridView.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TIPO_MOEDADataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.TIPO_MOEDADataGridView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn1, Me.DataGridViewTextBoxColumn2, Me.DataGridViewTextBoxColumn3, Me.Pais})
        Me.TIPO_MOEDADataGridView.DataSource = Me.TIPO_MOEDABindingSource
        Me.TIPO_MOEDADataGridView.Font = Nothing
        Me.TIPO_MOEDADataGridView.MultiSelect = False
        Me.TIPO_MOEDADataGridView.Name = "TIPO_MOEDADataGridView"
        Me.TIPO_MOEDADataGridView.ReadOnly = True
        Me.TIPO_MOEDADataGridView.RowHeadersVisible = False
        Me.TIPO_MOEDADataGridView.RowTemplate.Height = 25
        Me.TIPO_MOEDADataGridView.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'TIPO_MOEDABindingSource
        '
        Me.TIPO_MOEDABindingSource.DataMember = "TIPO_MOEDA"
        Me.TIPO_MOEDABindingSource.DataSource = Me.BrirobexDataSet
        '
        'BrirobexDataSet
        '
        Me.BrirobexDataSet.DataSetName = "BrirobexDataSet"
        Me.BrirobexDataSet.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'TIPO_MOEDATableAdapter
        '
        Me.TIPO_MOEDATableAdapter.ClearBeforeFill = True
        '
        'CodigoTextBox
        '
        Me.CodigoTextBox.AccessibleDescription = Nothing
        Me.CodigoTextBox.AccessibleName = Nothing
        resources.ApplyResources(Me.CodigoTextBox, "CodigoTextBox")
        Me.CodigoTextBox.BackgroundImage = Nothing
        Me.CodigoTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.TIPO_MOEDABindingSource, "Codigo", True))
        Me.CodigoTextBox.Name = "CodigoTextBox"
        '
        'DescricaoTextBox
        '
        Me.DescricaoTextBox.AccessibleDescription = Nothing
        Me.DescricaoTextBox.AccessibleName = Nothing
        resources.ApplyResources(Me.DescricaoTextBox, "DescricaoTextBox")
        Me.DescricaoTextBox.BackgroundImage = Nothing
        Me.DescricaoTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.TIPO_MOEDABindingSource, "Descricao", True))
        Me.DescricaoTextBox.Name = "DescricaoTextBox"
        '
        'PaisTextBox
        '
        Me.PaisTextBox.AccessibleDescription = Nothing
        Me.PaisTextBox.AccessibleName = Nothing
        resources.ApplyResources(Me.PaisTextBox, "PaisTextBox")
        Me.PaisTextBox.BackgroundImage = Nothing
        Me.PaisTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.TIPO_MOEDABindingSource, "Pais", True))
        Me.PaisTextBox.Name = "PaisTextBox"
        '
        'BandeiraTextBox
        '
        Me.BandeiraTextBox.AccessibleDescription = Nothing
        Me.BandeiraTextBox.AccessibleName = Nothing
        resources.ApplyResources(Me.BandeiraTextBox, "BandeiraTextBox")
        Me.BandeiraTextBox.BackgroundImage = Nothing
        Me.BandeiraTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.TIPO_MOEDABindingSource, "Bandeira", True))
        Me.BandeiraTextBox.Name = "BandeiraTextBox"
        '
        'CambioTextBox
        '
        Me.CambioTextBox.AccessibleDescription = Nothing
        Me.CambioTextBox.AccessibleName = Nothing
        resources.ApplyResources(Me.CambioTextBox, "CambioTextBox")
        Me.CambioTextBox.BackgroundImage = Nothing
        Me.CambioTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.TIPO_MOEDABindingSource, "Cambio", True))
        Me.CambioTextBox.Name = "CambioTextBox"
        '
        'TIPO_MOEDABindingNavigator
        '
        Me.TIPO_MOEDABindingNavigator.AccessibleDescription = Nothing
        Me.TIPO_MOEDABindingNavigator.AccessibleName = Nothing
        Me.TIPO_MOEDABindingNavigator.AddNewItem = Me.BindingNavigatorAddNewItem
        resources.ApplyResources(Me.TIPO_MOEDABindingNavigator, "TIPO_MOEDABindingNavigator")
        Me.TIPO_MOEDABindingNavigator.BackgroundImage = Nothing
        Me.TIPO_MOEDABindingNavigator.BindingSource = Me.TIPO_MOEDABindingSource
        Me.TIPO_MOEDABindingNavigator.CountItem = Nothing
        Me.TIPO_MOEDABindingNavigator.DeleteItem = Me.BindingNavigatorDeleteItem
        Me.TIPO_MOEDABindingNavigator.Font = Nothing
        Me.TIPO_MOEDABindingNavigator.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.TIPO_MOEDABindingNavigator.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.TIPO_MOEDABindingNavigator.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BindingNavigatorAddNewItem, Me.BindingNavigatorDeleteItem, Me.TIPO_MOEDABindingNavigatorSaveItem, Me.ToolStripSeparator1, Me.ToolStripDropDownButton1, Me.ToolStripButton1, Me.ToolStripSeparator2, Me.ToolStripButton2})
        Me.TIPO_MOEDABindingNavigator.MoveFirstItem = Nothing
        Me.TIPO_MOEDABindingNavigator.MoveLastItem = Nothing
        Me.TIPO_MOEDABindingNavigator.MoveNextItem = Nothing
        Me.TIPO_MOEDABindingNavigator.MovePreviousItem = Nothing
        Me.TIPO_MOEDABindingNavigator.Name = "TIPO_MOEDABindingNavigator"
        Me.TIPO_MOEDABindingNavigator.PositionItem = Nothing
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
        'TIPO_MOEDABindingNavigatorSaveItem
        '
        Me.TIPO_MOEDABindingNavigatorSaveItem.AccessibleDescription = Nothing
        Me.TIPO_MOEDABindingNavigatorSaveItem.AccessibleName = Nothing
        resources.ApplyResources(Me.TIPO_MOEDABindingNavigatorSaveItem, "TIPO_MOEDABindingNavigatorSaveItem")
        Me.TIPO_MOEDABindingNavigatorSaveItem.BackgroundImage = Nothing
        Me.TIPO_MOEDABindingNavigatorSaveItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TIPO_MOEDABindingNavigatorSaveItem.Image = My.Resources.Resources.save
        Me.TIPO_MOEDABindingNavigatorSaveItem.Name = "TIPO_MOEDABindingNavigatorSaveItem"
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
        Me.ToolStripDropDownButton1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CódigoToolStripMenuItem, Me.DescriçãoToolStripMenuItem, Me.PaísToolStripMenuItem})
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
        'PaísToolStripMenuItem
        '
        Me.PaísToolStripMenuItem.AccessibleDescription = Nothing
        Me.PaísToolStripMenuItem.AccessibleName = Nothing
        resources.ApplyResources(Me.PaísToolStripMenuItem, "PaísToolStripMenuItem")
        Me.PaísToolStripMenuItem.BackgroundImage = Nothing
        Me.PaísToolStripMenuItem.Image = My.Resources.Resources.Globo
        Me.PaísToolStripMenuItem.Name = "PaísToolStripMenuItem"
        Me.PaísToolStripMenuItem.ShortcutKeyDisplayString = Nothing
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
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.DataPropertyName = "Bandeira"
        resources.ApplyResources(Me.DataGridViewTextBoxColumn3, "DataGridViewTextBoxColumn3")
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.ReadOnly = True
        '
        'Pais
        '
        Me.Pais.DataPropertyName = "Pais"
        resources.ApplyResources(Me.Pais, "Pais")
        Me.Pais.Name = "Pais"
        Me.Pais.ReadOnly = True
        '
        'Tipos_Moeda
        '
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.TIPO_MOEDADataGridView)
        Me.Controls.Add(CambioLabel)
        Me.Controls.Add(Me.CambioTextBox)
        Me.Controls.Add(BandeiraLabel)
        Me.Controls.Add(Me.BandeiraTextBox)
        Me.Controls.Add(PaisLabel)
        Me.Controls.Add(Me.PaisTextBox)
        Me.Controls.Add(DescricaoLabel)
        Me.Controls.Add(Me.DescricaoTextBox)
        Me.Controls.Add(CodigoLabel)
        Me.Controls.Add(Me.CodigoTextBox)
        Me.Controls.Add(Me.TIPO_MOEDABindingNavigator)
        Me.Font = Nothing
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = Nothing
        Me.MaximizeBox = False
        Me.Name = "Tipos_Moeda"
        CType(Me.TIPO_MOEDADataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TIPO_MOEDABindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BrirobexDataSet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TIPO_MOEDABindingNavigator, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TIPO_MOEDABindingNavigator.ResumeLayout(False)
        Me.TIPO_MOEDABindingNavigator.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BrirobexDataSet As Brirobex.BrirobexDataset
    Friend WithEvents TIPO_MOEDABindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents TIPO_MOEDATableAdapter As Brirobex.BrirobexDatasetTableAdapters.TIPO_MOEDATableAdapter
    Friend WithEvents TIPO_MOEDABindingNavigator As System.Windows.Forms.BindingNavigator
    Friend WithEvents BindingNavigatorAddNewItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents BindingNavigatorDeleteItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents TIPO_MOEDABindingNavigatorSaveItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents TIPO_MOEDADataGridView As System.Windows.Forms.DataGridView
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripDropDownButton1 As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents CódigoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DescriçãoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PaísToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CodigoTextBox As System.Windows.Forms.TextBox
    Friend WithEvents DescricaoTextBox As System.Windows.Forms.TextBox
    Friend WithEvents PaisTextBox As System.Windows.Forms.TextBox
    Friend WithEvents BandeiraTextBox As System.Windows.Forms.TextBox
    Friend WithEvents CambioTextBox As System.Windows.Forms.TextBox
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Pais As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
