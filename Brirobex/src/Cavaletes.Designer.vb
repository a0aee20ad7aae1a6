<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Cavaletes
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
        Dim Cod_CavaleteLabel As System.Windows.Forms.Label
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Cavaletes))
        Dim DescricaoLabel As System.Windows.Forms.Label
        Dim ArmazemLabel As System.Windows.Forms.Label
        Dim ProfundidadeLabel As System.Windows.Forms.Label
        Dim Label1 As System.Windows.Forms.Label
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.CAVALETESBindingNavigator = New System.Windows.Forms.BindingNavigator(Me.components)
        Me.BindingNavigatorAddNewItem = New System.Windows.Forms.ToolStripButton()
        Me.CAVALETESBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.BrirobexDataSet = New Brirobex.BrirobexDataset()
        Me.BindingNavigatorDeleteItem = New System.Windows.Forms.ToolStripButton()
        Me.CAVALETESBindingNavigatorSaveItem = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripDropDownButton1 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton3 = New System.Windows.Forms.ToolStripButton()
        Me.CAVALETESDataGridView = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Cod_CavaleteTextBox = New System.Windows.Forms.TextBox()
        Me.DescricaoTextBox = New System.Windows.Forms.TextBox()
        Me.ProfundidadeTextBox = New System.Windows.Forms.TextBox()
        Me.DescricaoComboBox = New System.Windows.Forms.ComboBox()
        Me.ARMAZENSBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.CAVALETESTableAdapter = New Brirobex.BrirobexDatasetTableAdapters.CAVALETESTableAdapter()
        Me.ARMAZENSTableAdapter = New Brirobex.BrirobexDatasetTableAdapters.ARMAZENSTableAdapter()
        Me.ArmazemTextBox = New System.Windows.Forms.TextBox()
        Cod_CavaleteLabel = New System.Windows.Forms.Label()
        DescricaoLabel = New System.Windows.Forms.Label()
        ArmazemLabel = New System.Windows.Forms.Label()
        ProfundidadeLabel = New System.Windows.Forms.Label()
        Label1 = New System.Windows.Forms.Label()
        CType(Me.CAVALETESBindingNavigator, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.CAVALETESBindingNavigator.SuspendLayout()
        CType(Me.CAVALETESBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BrirobexDataSet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CAVALETESDataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ARMAZENSBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Cod_CavaleteLabel
        '
        resources.ApplyResources(Cod_CavaleteLabel, "Cod_CavaleteLabel")
        Cod_CavaleteLabel.BackColor = System.Drawing.Color.Transparent
        Cod_CavaleteLabel.Name = "Cod_CavaleteLabel"
        '
        'DescricaoLabel
        '
        resources.ApplyResources(DescricaoLabel, "DescricaoLabel")
        DescricaoLabel.BackColor = System.Drawing.Color.Transparent
        DescricaoLabel.Name = "DescricaoLabel"
        '
        'ArmazemLabel
        '
        resources.ApplyResources(ArmazemLabel, "ArmazemLabel")
        ArmazemLabel.BackColor = System.Drawing.Color.Transparent
        ArmazemLabel.Name = "ArmazemLabel"
        '
        'ProfundidadeLabel
        '
        resources.ApplyResources(ProfundidadeLabel, "ProfundidadeLabel")
        ProfundidadeLabel.BackColor = System.Drawing.Color.Transparent
        ProfundidadeLabel.Name = "ProfundidadeLabel"
        '
        'Label1
        '
        resources.ApplyResources(Label1, "Label1")
        Label1.BackColor = System.Drawing.Color.Transparent
        Label1.Name = "Label1"
        '
        'CAVALETESBindingNavigator
        '
        Me.CAVALETESBindingNavigator.AddNewItem = Me.BindingNavigatorAddNewItem
        Me.CAVALETESBindingNavigator.BackgroundImage = Nothing
        resources.ApplyResources(Me.CAVALETESBindingNavigator, "CAVALETESBindingNavigator")
        Me.CAVALETESBindingNavigator.BindingSource = Me.CAVALETESBindingSource
        Me.CAVALETESBindingNavigator.CountItem = Nothing
        Me.CAVALETESBindingNavigator.DeleteItem = Me.BindingNavigatorDeleteItem
        Me.CAVALETESBindingNavigator.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.CAVALETESBindingNavigator.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.CAVALETESBindingNavigator.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BindingNavigatorAddNewItem, Me.BindingNavigatorDeleteItem, Me.CAVALETESBindingNavigatorSaveItem, Me.ToolStripButton1, Me.ToolStripSeparator1, Me.ToolStripDropDownButton1, Me.ToolStripButton2, Me.ToolStripSeparator2, Me.ToolStripButton3})
        Me.CAVALETESBindingNavigator.MoveFirstItem = Nothing
        Me.CAVALETESBindingNavigator.MoveLastItem = Nothing
        Me.CAVALETESBindingNavigator.MoveNextItem = Nothing
        Me.CAVALETESBindingNavigator.MovePreviousItem = Nothing
        Me.CAVALETESBindingNavigator.Name = "CAVALETESBindingNavigator"
        Me.CAVALETESBindingNavigator.PositionItem = Nothing
        '
        'BindingNavigatorAddNewItem
        '
        Me.BindingNavigatorAddNewItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BindingNavigatorAddNewItem.Image = My.Resources.Resources.add
        Me.BindingNavigatorAddNewItem.Name = "BindingNavigatorAddNewItem"
        resources.ApplyResources(Me.BindingNavigatorAddNewItem, "BindingNavigatorAddNewItem")
        '
        'CAVALETESBindingSource
        '
        Me.CAVALETESBindingSource.DataMember = "CAVALETES"
        Me.CAVALETESBindingSource.DataSource = Me.BrirobexDataSet
        '
        'BrirobexDataSet
        '
        Me.BrirobexDataSet.DataSetName = "BrirobexDataSet"
        Me.BrirobexDataSet.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'BindingNavigatorDeleteItem
        '
        Me.BindingNavigatorDeleteItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BindingNavigatorDeleteItem.Image = My.Resources.Resources.delete
        Me.BindingNavigatorDeleteItem.Name = "BindingNavigatorDeleteItem"
        resources.ApplyResources(Me.BindingNavigatorDeleteItem, "BindingNavigatorDeleteItem")
        '
        'CAVALETESBindingNavigatorSaveItem
        '
        Me.CAVALETESBindingNavigatorSaveItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.CAVALETESBindingNavigatorSaveItem, "CAVALETESBindingNavigatorSaveItem")
        Me.CAVALETESBindingNavigatorSaveItem.Image = My.Resources.Resources.save
        Me.CAVALETESBindingNavigatorSaveItem.Name = "CAVALETESBindingNavigatorSaveItem"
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
        'CAVALETESDataGridView
        '
        Me.CAVALETESDataGridView.AllowUserToAddRows = False
        Me.CAVALETESDataGridView.AllowUserToDeleteRows = False
        Me.CAVALETESDataGridView.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.Beige
        Me.CAVALETESDataGridView.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.CAVALETESDataGridView.AutoGenerateColumns = False
        Me.CAVALETESDataGridView.BackgroundColor = System.Drawing.SystemColors.Control
        Me.CAVALETESDataGridView.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.CAVALETESDataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.CAVALETESDataGridView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn1, Me.DataGridViewTextBoxColumn2, Me.DataGridViewTextBoxColumn3, Me.DataGridViewTextBoxColumn4})
        Me.CAVALETESDataGridView.DataSource = Me.CAVALETESBindingSource
        resources.ApplyResources(Me.CAVALETESDataGridView, "CAVALETESDataGridView")
        Me.CAVALETESDataGridView.MultiSelect = False
        Me.CAVALETESDataGridView.Name = "CAVALETESDataGridView"
        Me.CAVALETESDataGridView.ReadOnly = True
        Me.CAVALETESDataGridView.RowHeadersVisible = False
        Me.CAVALETESDataGridView.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.DataPropertyName = "Cod_Cavalete"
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
        Me.DataGridViewTextBoxColumn3.DataPropertyName = "Armazem"
        resources.ApplyResources(Me.DataGridViewTextBoxColumn3, "DataGridViewTextBoxColumn3")
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.ReadOnly = True
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.DataPropertyName = "Profundidade"
        resources.ApplyResources(Me.DataGridViewTextBoxColumn4, "DataGridViewTextBoxColumn4")
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.ReadOnly = True
        '
        'Cod_CavaleteTextBox
        '
        Me.Cod_CavaleteTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.CAVALETESBindingSource, "Cod_Cavalete", True))
        resources.ApplyResources(Me.Cod_CavaleteTextBox, "Cod_CavaleteTextBox")
        Me.Cod_CavaleteTextBox.Name = "Cod_CavaleteTextBox"
        '
        'DescricaoTextBox
        '
        Me.DescricaoTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.CAVALETESBindingSource, "Descricao", True))
        resources.ApplyResources(Me.DescricaoTextBox, "DescricaoTextBox")
        Me.DescricaoTextBox.Name = "DescricaoTextBox"
        '
        'ProfundidadeTextBox
        '
        Me.ProfundidadeTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.CAVALETESBindingSource, "Profundidade", True))
        resources.ApplyResources(Me.ProfundidadeTextBox, "ProfundidadeTextBox")
        Me.ProfundidadeTextBox.Name = "ProfundidadeTextBox"
        '
        'DescricaoComboBox
        '
        Me.DescricaoComboBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.ARMAZENSBindingSource, "Descricao", True))
        Me.DescricaoComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.DescricaoComboBox, "DescricaoComboBox")
        Me.DescricaoComboBox.FormattingEnabled = True
        Me.DescricaoComboBox.Name = "DescricaoComboBox"
        '
        'ARMAZENSBindingSource
        '
        Me.ARMAZENSBindingSource.DataMember = "ARMAZENS"
        Me.ARMAZENSBindingSource.DataSource = Me.BrirobexDataSet
        '
        'CAVALETESTableAdapter
        '
        Me.CAVALETESTableAdapter.ClearBeforeFill = True
        '
        'ARMAZENSTableAdapter
        '
        Me.ARMAZENSTableAdapter.ClearBeforeFill = True
        '
        'ArmazemTextBox
        '
        Me.ArmazemTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.CAVALETESBindingSource, "Armazem", True))
        resources.ApplyResources(Me.ArmazemTextBox, "ArmazemTextBox")
        Me.ArmazemTextBox.Name = "ArmazemTextBox"
        '
        'Cavaletes
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.CAVALETESDataGridView)
        Me.Controls.Add(Me.DescricaoComboBox)
        Me.Controls.Add(Me.ArmazemTextBox)
        Me.Controls.Add(Label1)
        Me.Controls.Add(ProfundidadeLabel)
        Me.Controls.Add(Me.ProfundidadeTextBox)
        Me.Controls.Add(ArmazemLabel)
        Me.Controls.Add(DescricaoLabel)
        Me.Controls.Add(Me.DescricaoTextBox)
        Me.Controls.Add(Cod_CavaleteLabel)
        Me.Controls.Add(Me.Cod_CavaleteTextBox)
        Me.Controls.Add(Me.CAVALETESBindingNavigator)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "Cavaletes"
        CType(Me.CAVALETESBindingNavigator, System.ComponentModel.ISupportInitialize).EndInit()
        Me.CAVALETESBindingNavigator.ResumeLayout(False)
        Me.CAVALETESBindingNavigator.PerformLayout()
        CType(Me.CAVALETESBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BrirobexDataSet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CAVALETESDataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ARMAZENSBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BrirobexDataSet As Brirobex.BrirobexDataset
    Friend WithEvents CAVALETESBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents CAVALETESTableAdapter As Brirobex.BrirobexDatasetTableAdapters.CAVALETESTableAdapter
    Friend WithEvents CAVALETESBindingNavigator As System.Windows.Forms.BindingNavigator
    Friend WithEvents BindingNavigatorAddNewItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents BindingNavigatorDeleteItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents CAVALETESBindingNavigatorSaveItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents CAVALETESDataGridView As System.Windows.Forms.DataGridView
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripDropDownButton1 As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents ToolStripButton2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton3 As System.Windows.Forms.ToolStripButton
    Friend WithEvents Cod_CavaleteTextBox As System.Windows.Forms.TextBox
    Friend WithEvents DescricaoTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ProfundidadeTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ARMAZENSBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents ARMAZENSTableAdapter As Brirobex.BrirobexDatasetTableAdapters.ARMAZENSTableAdapter
    Friend WithEvents DescricaoComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents ArmazemTextBox As System.Windows.Forms.TextBox
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn4 As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
