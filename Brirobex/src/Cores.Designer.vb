<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Cores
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
        Me.components = New System.ComponentModel.Container()
        Dim Cod_CorLabel As System.Windows.Forms.Label
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Cores))
        Dim Desc_CorLabel As System.Windows.Forms.Label
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.BrirobexDataSet = New Brirobex.BrirobexDataset()
        Me.CORESBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.CORESTableAdapter = New Brirobex.BrirobexDatasetTableAdapters.CORESTableAdapter()
        Me.CORESDataGridView = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Cod_CorTextBox = New System.Windows.Forms.TextBox()
        Me.Desc_CorTextBox = New System.Windows.Forms.TextBox()
        Me.CORESBindingNavigator = New System.Windows.Forms.BindingNavigator(Me.components)
        Me.BindingNavigatorAddNewItem = New System.Windows.Forms.ToolStripButton()
        Me.BindingNavigatorDeleteItem = New System.Windows.Forms.ToolStripButton()
        Me.CORESBindingNavigatorSaveItem = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripDropDownButton1 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton3 = New System.Windows.Forms.ToolStripButton()
        Cod_CorLabel = New System.Windows.Forms.Label()
        Desc_CorLabel = New System.Windows.Forms.Label()
        CType(Me.BrirobexDataSet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CORESBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CORESDataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CORESBindingNavigator, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.CORESBindingNavigator.SuspendLayout()
        Me.SuspendLayout()
        '
        'Cod_CorLabel
        '
        resources.ApplyResources(Cod_CorLabel, "Cod_CorLabel")
        Cod_CorLabel.BackColor = System.Drawing.Color.Transparent
        Cod_CorLabel.Name = "Cod_CorLabel"
        '
        'Desc_CorLabel
        '
        resources.ApplyResources(Desc_CorLabel, "Desc_CorLabel")
        Desc_CorLabel.BackColor = System.Drawing.Color.Transparent
        Desc_CorLabel.Name = "Desc_CorLabel"
        '
        'BrirobexDataSet
        '
        Me.BrirobexDataSet.DataSetName = "BrirobexDataSet"
        Me.BrirobexDataSet.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'CORESBindingSource
        '
        Me.CORESBindingSource.DataMember = "CORES"
        Me.CORESBindingSource.DataSource = Me.BrirobexDataSet
        '
        'CORESTableAdapter
        '
        Me.CORESTableAdapter.ClearBeforeFill = True
        '
        'CORESDataGridView
        '
        Me.CORESDataGridView.AllowUserToAddRows = False
        Me.CORESDataGridView.AllowUserToDeleteRows = False
        Me.CORESDataGridView.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.Beige
        Me.CORESDataGridView.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.CORESDataGridView.AutoGenerateColumns = False
        Me.CORESDataGridView.BackgroundColor = System.Drawing.SystemColors.Control
        Me.CORESDataGridView.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.CORESDataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.CORESDataGridView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn1, Me.DataGridViewTextBoxColumn2})
        Me.CORESDataGridView.DataSource = Me.CORESBindingSource
        resources.ApplyResources(Me.CORESDataGridView, "CORESDataGridView")
        Me.CORESDataGridView.MultiSelect = False
        Me.CORESDataGridView.Name = "CORESDataGridView"
        Me.CORESDataGridView.ReadOnly = True
        Me.CORESDataGridView.RowHeadersVisible = False
        Me.CORESDataGridView.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.CORESDataGridView.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.DataPropertyName = "Cod_Cor"
        resources.ApplyResources(Me.DataGridViewTextBoxColumn1, "DataGridViewTextBoxColumn1")
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn2.DataPropertyName = "Desc_Cor"
        resources.ApplyResources(Me.DataGridViewTextBoxColumn2, "DataGridViewTextBoxColumn2")
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        '
        'Cod_CorTextBox
        '
        Me.Cod_CorTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.CORESBindingSource, "Cod_Cor", True))
        resources.ApplyResources(Me.Cod_CorTextBox, "Cod_CorTextBox")
        Me.Cod_CorTextBox.Name = "Cod_CorTextBox"
        Me.Cod_CorTextBox.ReadOnly = True
        '
        'Desc_CorTextBox
        '
        Me.Desc_CorTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.CORESBindingSource, "Desc_Cor", True))
        resources.ApplyResources(Me.Desc_CorTextBox, "Desc_CorTextBox")
        Me.Desc_CorTextBox.Name = "Desc_CorTextBox"
        '
        'CORESBindingNavigator
        '
        Me.CORESBindingNavigator.AddNewItem = Me.BindingNavigatorAddNewItem
        Me.CORESBindingNavigator.BackgroundImage = Nothing
        resources.ApplyResources(Me.CORESBindingNavigator, "CORESBindingNavigator")
        Me.CORESBindingNavigator.BindingSource = Me.CORESBindingSource
        Me.CORESBindingNavigator.CountItem = Nothing
        Me.CORESBindingNavigator.DeleteItem = Me.BindingNavigatorDeleteItem
        Me.CORESBindingNavigator.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.CORESBindingNavigator.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.CORESBindingNavigator.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BindingNavigatorAddNewItem, Me.BindingNavigatorDeleteItem, Me.CORESBindingNavigatorSaveItem, Me.ToolStripButton1, Me.ToolStripSeparator1, Me.ToolStripDropDownButton1, Me.ToolStripButton2, Me.ToolStripSeparator2, Me.ToolStripButton3})
        Me.CORESBindingNavigator.MoveFirstItem = Nothing
        Me.CORESBindingNavigator.MoveLastItem = Nothing
        Me.CORESBindingNavigator.MoveNextItem = Nothing
        Me.CORESBindingNavigator.MovePreviousItem = Nothing
        Me.CORESBindingNavigator.Name = "CORESBindingNavigator"
        Me.CORESBindingNavigator.PositionItem = Nothing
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
        'CORESBindingNavigatorSaveItem
        '
        Me.CORESBindingNavigatorSaveItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.CORESBindingNavigatorSaveItem, "CORESBindingNavigatorSaveItem")
        Me.CORESBindingNavigatorSaveItem.Image = My.Resources.Resources.save
        Me.CORESBindingNavigatorSaveItem.Name = "CORESBindingNavigatorSaveItem"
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
        Me.ToolStripButton3.DoubleClickEnabled = True
        resources.ApplyResources(Me.ToolStripButton3, "ToolStripButton3")
        Me.ToolStripButton3.Image = My.Resources.Resources.cancel
        Me.ToolStripButton3.Name = "ToolStripButton3"
        '
        'Cores
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.CORESDataGridView)
        Me.Controls.Add(Desc_CorLabel)
        Me.Controls.Add(Me.Desc_CorTextBox)
        Me.Controls.Add(Cod_CorLabel)
        Me.Controls.Add(Me.Cod_CorTextBox)
        Me.Controls.Add(Me.CORESBindingNavigator)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "Cores"
        CType(Me.BrirobexDataSet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CORESBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CORESDataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CORESBindingNavigator, System.ComponentModel.ISupportInitialize).EndInit()
        Me.CORESBindingNavigator.ResumeLayout(False)
        Me.CORESBindingNavigator.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BrirobexDataSet As Brirobex.BrirobexDataset
    Friend WithEvents CORESBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents CORESTableAdapter As Brirobex.BrirobexDatasetTableAdapters.CORESTableAdapter
    Friend WithEvents CORESBindingNavigator As System.Windows.Forms.BindingNavigator
    Friend WithEvents BindingNavigatorAddNewItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents BindingNavigatorDeleteItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents CORESBindingNavigatorSaveItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents CORESDataGridView As System.Windows.Forms.DataGridView
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripDropDownButton1 As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents ToolStripButton2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton3 As System.Windows.Forms.ToolStripButton
    Friend WithEvents Cod_CorTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Desc_CorTextBox As System.Windows.Forms.TextBox
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
