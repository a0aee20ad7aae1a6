<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Utilizadores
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
        Dim NomeLabel As System.Windows.Forms.Label
        Dim ApelidoLabel As System.Windows.Forms.Label
        Dim User_PassLabel As System.Windows.Forms.Label
        Dim Label1 As System.Windows.Forms.Label
        Dim Label2 As System.Windows.Forms.Label
        Dim Label3 As System.Windows.Forms.Label
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Utilizadores))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.FUNCIONARIOSBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.BrirobexDataSet = New Brirobex.BrirobexDataset()
        Me.FUNCIONARIOSDataGridView = New System.Windows.Forms.DataGridView()
        Me.CodigoTextBox = New System.Windows.Forms.TextBox()
        Me.NomeTextBox = New System.Windows.Forms.TextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Sec_CodeTextBox = New System.Windows.Forms.TextBox()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.TextBox4 = New System.Windows.Forms.TextBox()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.User_PassTextBox = New System.Windows.Forms.TextBox()
        Me.ApelidoTextBox = New System.Windows.Forms.TextBox()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.FUNCIONARIOSTableAdapter = New Brirobex.BrirobexDatasetTableAdapters.FUNCIONARIOSTableAdapter()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.FUNCIONARIOSBindingNavigator = New System.Windows.Forms.BindingNavigator(Me.components)
        Me.FUNCIONARIOSBindingNavigatorSaveItem = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripDropDownButton1 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.CódigoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NomeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton()
        Me.Codigo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        CodigoLabel = New System.Windows.Forms.Label()
        NomeLabel = New System.Windows.Forms.Label()
        ApelidoLabel = New System.Windows.Forms.Label()
        User_PassLabel = New System.Windows.Forms.Label()
        Label1 = New System.Windows.Forms.Label()
        Label2 = New System.Windows.Forms.Label()
        Label3 = New System.Windows.Forms.Label()
        CType(Me.FUNCIONARIOSBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BrirobexDataSet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FUNCIONARIOSDataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.FUNCIONARIOSBindingNavigator, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FUNCIONARIOSBindingNavigator.SuspendLayout()
        Me.SuspendLayout()
        '
        'CodigoLabel
        '
        CodigoLabel.AccessibleDescription = Nothing
        CodigoLabel.AccessibleName = Nothing
        resources.ApplyResources(CodigoLabel, "CodigoLabel")
        CodigoLabel.Font = Nothing
        CodigoLabel.Name = "CodigoLabel"
        '
        'NomeLabel
        '
        NomeLabel.AccessibleDescription = Nothing
        NomeLabel.AccessibleName = Nothing
        resources.ApplyResources(NomeLabel, "NomeLabel")
        NomeLabel.Font = Nothing
        NomeLabel.Name = "NomeLabel"
        '
        'ApelidoLabel
        '
        ApelidoLabel.AccessibleDescription = Nothing
        ApelidoLabel.AccessibleName = Nothing
        resources.ApplyResources(ApelidoLabel, "ApelidoLabel")
        ApelidoLabel.Font = Nothing
        ApelidoLabel.Name = "ApelidoLabel"
        '
        'User_PassLabel
        '
        User_PassLabel.AccessibleDescription = Nothing
        User_PassLabel.AccessibleName = Nothing
        resources.ApplyResources(User_PassLabel, "User_PassLabel")
        User_PassLabel.Font = Nothing
        User_PassLabel.Name = "User_PassLabel"
        '
        'Label1
        '
        Label1.AccessibleDescription = Nothing
        Label1.AccessibleName = Nothing
        resources.ApplyResources(Label1, "Label1")
        Label1.Font = Nothing
        Label1.Name = "Label1"
        '
        'Label2
        '
        Label2.AccessibleDescription = Nothing
        Label2.AccessibleName = Nothing
        resources.ApplyResources(Label2, "Label2")
        Label2.Font = Nothing
        Label2.Name = "Label2"
        '
        'Label3
        '
        Label3.AccessibleDescription = Nothing
        Label3.AccessibleName = Nothing
        resources.ApplyResources(Label3, "Label3")
        Label3.Font = Nothing
        Label3.Name = "Label3"
        '
        'FUNCIONARIOSBindingSource
        '
        Me.FUNCIONARIOSBindingSource.DataMember = "FUNCIONARIOS"
        Me.FUNCIONARIOSBindingSource.DataSource = Me.BrirobexDataSet
        '
        'BrirobexDataSet
        '
        Me.BrirobexDataSet.DataSetName = "BrirobexDataSet"
        Me.BrirobexDataSet.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'FUNCIONARIOSDataGridView
        '
        Me.FUNCIONARIOSDataGridView.AccessibleDescription = Nothing
        Me.FUNCIONARIOSDataGridView.AccessibleName = Nothing
        Me.FUNCIONARIOSDataGridView.AllowUserToAddRows = False
        Me.FUNCIONARIOSDataGridView.AllowUserToDeleteRows = False
        Me.FUNCIONARIOSDataGridView.AllowUserToResizeColumns = False
        Me.FUNCIONARIOSDataGridView.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.Beige
        Me.FUNCIONARIOSDataGridView.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        resources.ApplyResources(Me.FUNCIONARIOSDataGridView, "FUNCIONARIOSDataGridView")
        Me.FUNCIONARIOSDataGridView.AutoGenerateColumns = False
        Me.FUNCIONARIOSDataGridView.BackgroundColor = System.Drawing.SystemColors.Control
        Me.FUNCIONARIOSDataGridView.BackgroundImage = Nothing
        Me.FUNCIONARIOSDataGridView.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.FUNCIONARIOSDataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.FUNCIONARIOSDataGridView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Codigo, Me.DataGridViewTextBoxColumn2})
        Me.FUNCIONARIOSDataGridView.DataSource = Me.FUNCIONARIOSBindingSource
        Me.FUNCIONARIOSDataGridView.Font = Nothing
        Me.FUNCIONARIOSDataGridView.MultiSelect = False
        Me.FUNCIONARIOSDataGridView.Name = "FUNCIONARIOSDataGridView"
        Me.FUNCIONARIOSDataGridView.ReadOnly = True
        Me.FUNCIONARIOSDataGridView.RowHeadersVisible = False
        Me.FUNCIONARIOSDataGridView.RowTemplate.Height = 25
        Me.FUNCIONARIOSDataGridView.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'CodigoTextBox
        '
        Me.CodigoTextBox.AccessibleDescription = Nothing
        Me.CodigoTextBox.AccessibleName = Nothing
        resources.ApplyResources(Me.CodigoTextBox, "CodigoTextBox")
        Me.CodigoTextBox.BackgroundImage = Nothing
        Me.CodigoTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.FUNCIONARIOSBindingSource, "Codigo", True))
        Me.CodigoTextBox.Font = Nothing
        Me.CodigoTextBox.Name = "CodigoTextBox"
        Me.CodigoTextBox.ReadOnly = True
        '
        'NomeTextBox
        '
        Me.NomeTextBox.AccessibleDescription = Nothing
        Me.NomeTextBox.AccessibleName = Nothing
        resources.ApplyResources(Me.NomeTextBox, "NomeTextBox")
        Me.NomeTextBox.BackgroundImage = Nothing
        Me.NomeTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.FUNCIONARIOSBindingSource, "Nome", True))
        Me.NomeTextBox.Font = Nothing
        Me.NomeTextBox.Name = "NomeTextBox"
        Me.NomeTextBox.ReadOnly = True
        '
        'GroupBox1
        '
        Me.GroupBox1.AccessibleDescription = Nothing
        Me.GroupBox1.AccessibleName = Nothing
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.BackgroundImage = Nothing
        Me.GroupBox1.Controls.Add(Me.NomeTextBox)
        Me.GroupBox1.Controls.Add(NomeLabel)
        Me.GroupBox1.Controls.Add(Me.CodigoTextBox)
        Me.GroupBox1.Controls.Add(CodigoLabel)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'GroupBox2
        '
        Me.GroupBox2.AccessibleDescription = Nothing
        Me.GroupBox2.AccessibleName = Nothing
        resources.ApplyResources(Me.GroupBox2, "GroupBox2")
        Me.GroupBox2.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox2.BackgroundImage = Nothing
        Me.GroupBox2.Controls.Add(Me.Sec_CodeTextBox)
        Me.GroupBox2.Controls.Add(Me.TextBox3)
        Me.GroupBox2.Controls.Add(Label2)
        Me.GroupBox2.Controls.Add(Me.TextBox4)
        Me.GroupBox2.Controls.Add(Label3)
        Me.GroupBox2.Controls.Add(Me.TextBox2)
        Me.GroupBox2.Controls.Add(Label1)
        Me.GroupBox2.Controls.Add(Me.TextBox1)
        Me.GroupBox2.Controls.Add(User_PassLabel)
        Me.GroupBox2.Controls.Add(Me.User_PassTextBox)
        Me.GroupBox2.Controls.Add(ApelidoLabel)
        Me.GroupBox2.Controls.Add(Me.ApelidoTextBox)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.TabStop = False
        '
        'Sec_CodeTextBox
        '
        Me.Sec_CodeTextBox.AccessibleDescription = Nothing
        Me.Sec_CodeTextBox.AccessibleName = Nothing
        resources.ApplyResources(Me.Sec_CodeTextBox, "Sec_CodeTextBox")
        Me.Sec_CodeTextBox.BackgroundImage = Nothing
        Me.Sec_CodeTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.FUNCIONARIOSBindingSource, "Sec_Code", True))
        Me.Sec_CodeTextBox.Font = Nothing
        Me.Sec_CodeTextBox.Name = "Sec_CodeTextBox"
        '
        'TextBox3
        '
        Me.TextBox3.AccessibleDescription = Nothing
        Me.TextBox3.AccessibleName = Nothing
        resources.ApplyResources(Me.TextBox3, "TextBox3")
        Me.TextBox3.BackgroundImage = Nothing
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.UseSystemPasswordChar = True
        '
        'TextBox4
        '
        Me.TextBox4.AccessibleDescription = Nothing
        Me.TextBox4.AccessibleName = Nothing
        resources.ApplyResources(Me.TextBox4, "TextBox4")
        Me.TextBox4.BackgroundImage = Nothing
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.UseSystemPasswordChar = True
        '
        'TextBox2
        '
        Me.TextBox2.AccessibleDescription = Nothing
        Me.TextBox2.AccessibleName = Nothing
        resources.ApplyResources(Me.TextBox2, "TextBox2")
        Me.TextBox2.BackgroundImage = Nothing
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.UseSystemPasswordChar = True
        '
        'TextBox1
        '
        Me.TextBox1.AccessibleDescription = Nothing
        Me.TextBox1.AccessibleName = Nothing
        resources.ApplyResources(Me.TextBox1, "TextBox1")
        Me.TextBox1.BackgroundImage = Nothing
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.UseSystemPasswordChar = True
        '
        'User_PassTextBox
        '
        Me.User_PassTextBox.AccessibleDescription = Nothing
        Me.User_PassTextBox.AccessibleName = Nothing
        resources.ApplyResources(Me.User_PassTextBox, "User_PassTextBox")
        Me.User_PassTextBox.BackgroundImage = Nothing
        Me.User_PassTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.FUNCIONARIOSBindingSource, "User_Pass", True))
        Me.User_PassTextBox.Font = Nothing
        Me.User_PassTextBox.Name = "User_PassTextBox"
        '
        'ApelidoTextBox
        '
        Me.ApelidoTextBox.AccessibleDescription = Nothing
        Me.ApelidoTextBox.AccessibleName = Nothing
        resources.ApplyResources(Me.ApelidoTextBox, "ApelidoTextBox")
        Me.ApelidoTextBox.BackgroundImage = Nothing
        Me.ApelidoTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.FUNCIONARIOSBindingSource, "Apelido", True))
        Me.ApelidoTextBox.Font = Nothing
        Me.ApelidoTextBox.Name = "ApelidoTextBox"
        '
        'ComboBox1
        '
        Me.ComboBox1.AccessibleDescription = Nothing
        Me.ComboBox1.AccessibleName = Nothing
        resources.ApplyResources(Me.ComboBox1, "ComboBox1")
        Me.ComboBox1.BackgroundImage = Nothing
        Me.ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1.Font = Nothing
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Items.AddRange(New Object() {resources.GetString("ComboBox1.Items"), resources.GetString("ComboBox1.Items1"), resources.GetString("ComboBox1.Items2")})
        Me.ComboBox1.Name = "ComboBox1"
        '
        'Label4
        '
        Me.Label4.AccessibleDescription = Nothing
        Me.Label4.AccessibleName = Nothing
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'FUNCIONARIOSTableAdapter
        '
        Me.FUNCIONARIOSTableAdapter.ClearBeforeFill = True
        '
        'GroupBox3
        '
        Me.GroupBox3.AccessibleDescription = Nothing
        Me.GroupBox3.AccessibleName = Nothing
        resources.ApplyResources(Me.GroupBox3, "GroupBox3")
        Me.GroupBox3.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox3.BackgroundImage = Nothing
        Me.GroupBox3.Controls.Add(Me.Label7)
        Me.GroupBox3.Controls.Add(Me.Label6)
        Me.GroupBox3.Controls.Add(Me.Label5)
        Me.GroupBox3.Controls.Add(Me.ComboBox1)
        Me.GroupBox3.Controls.Add(Me.Label4)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.TabStop = False
        '
        'Label7
        '
        Me.Label7.AccessibleDescription = Nothing
        Me.Label7.AccessibleName = Nothing
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'Label6
        '
        Me.Label6.AccessibleDescription = Nothing
        Me.Label6.AccessibleName = Nothing
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'Label5
        '
        Me.Label5.AccessibleDescription = Nothing
        Me.Label5.AccessibleName = Nothing
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'FUNCIONARIOSBindingNavigator
        '
        Me.FUNCIONARIOSBindingNavigator.AccessibleDescription = Nothing
        Me.FUNCIONARIOSBindingNavigator.AccessibleName = Nothing
        Me.FUNCIONARIOSBindingNavigator.AddNewItem = Nothing
        resources.ApplyResources(Me.FUNCIONARIOSBindingNavigator, "FUNCIONARIOSBindingNavigator")
        Me.FUNCIONARIOSBindingNavigator.BackgroundImage = Nothing
        Me.FUNCIONARIOSBindingNavigator.BindingSource = Me.FUNCIONARIOSBindingSource
        Me.FUNCIONARIOSBindingNavigator.CountItem = Nothing
        Me.FUNCIONARIOSBindingNavigator.DeleteItem = Nothing
        Me.FUNCIONARIOSBindingNavigator.Font = Nothing
        Me.FUNCIONARIOSBindingNavigator.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.FUNCIONARIOSBindingNavigator.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.FUNCIONARIOSBindingNavigator.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FUNCIONARIOSBindingNavigatorSaveItem, Me.ToolStripSeparator1, Me.ToolStripDropDownButton1, Me.ToolStripButton1, Me.ToolStripSeparator2, Me.ToolStripButton2})
        Me.FUNCIONARIOSBindingNavigator.MoveFirstItem = Nothing
        Me.FUNCIONARIOSBindingNavigator.MoveLastItem = Nothing
        Me.FUNCIONARIOSBindingNavigator.MoveNextItem = Nothing
        Me.FUNCIONARIOSBindingNavigator.MovePreviousItem = Nothing
        Me.FUNCIONARIOSBindingNavigator.Name = "FUNCIONARIOSBindingNavigator"
        Me.FUNCIONARIOSBindingNavigator.PositionItem = Nothing
        '
        'FUNCIONARIOSBindingNavigatorSaveItem
        '
        Me.FUNCIONARIOSBindingNavigatorSaveItem.AccessibleDescription = Nothing
        Me.FUNCIONARIOSBindingNavigatorSaveItem.AccessibleName = Nothing
        resources.ApplyResources(Me.FUNCIONARIOSBindingNavigatorSaveItem, "FUNCIONARIOSBindingNavigatorSaveItem")
        Me.FUNCIONARIOSBindingNavigatorSaveItem.BackgroundImage = Nothing
        Me.FUNCIONARIOSBindingNavigatorSaveItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.FUNCIONARIOSBindingNavigatorSaveItem.Name = "FUNCIONARIOSBindingNavigatorSaveItem"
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
        Me.ToolStripDropDownButton1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CódigoToolStripMenuItem, Me.NomeToolStripMenuItem})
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
        'NomeToolStripMenuItem
        '
        Me.NomeToolStripMenuItem.AccessibleDescription = Nothing
        Me.NomeToolStripMenuItem.AccessibleName = Nothing
        resources.ApplyResources(Me.NomeToolStripMenuItem, "NomeToolStripMenuItem")
        Me.NomeToolStripMenuItem.BackgroundImage = Nothing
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
        'Codigo
        '
        Me.Codigo.DataPropertyName = "Codigo"
        resources.ApplyResources(Me.Codigo, "Codigo")
        Me.Codigo.Name = "Codigo"
        Me.Codigo.ReadOnly = True
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn2.DataPropertyName = "Nome"
        resources.ApplyResources(Me.DataGridViewTextBoxColumn2, "DataGridViewTextBoxColumn2")
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        '
        'Utilizadores
        '
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.FUNCIONARIOSDataGridView)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.FUNCIONARIOSBindingNavigator)
        Me.Font = Nothing
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "Utilizadores"
        CType(Me.FUNCIONARIOSBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BrirobexDataSet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FUNCIONARIOSDataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.FUNCIONARIOSBindingNavigator, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FUNCIONARIOSBindingNavigator.ResumeLayout(False)
        Me.FUNCIONARIOSBindingNavigator.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BrirobexDataSet As Brirobex.BrirobexDataset
    Friend WithEvents FUNCIONARIOSBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents FUNCIONARIOSTableAdapter As Brirobex.BrirobexDatasetTableAdapters.FUNCIONARIOSTableAdapter
    Friend WithEvents FUNCIONARIOSBindingNavigator As System.Windows.Forms.BindingNavigator
    Friend WithEvents FUNCIONARIOSBindingNavigatorSaveItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents FUNCIONARIOSDataGridView As System.Windows.Forms.DataGridView
    Friend WithEvents ToolStripDropDownButton1 As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents CodigoTextBox As System.Windows.Forms.TextBox
    Friend WithEvents NomeTextBox As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents User_PassTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ApelidoTextBox As System.Windows.Forms.TextBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents CódigoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NomeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents Sec_CodeTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Codigo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
