<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Tipos_IVA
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Tipos_IVA))
        Dim DescricaoLabel As System.Windows.Forms.Label
        Dim TaxaLabel As System.Windows.Forms.Label
        Dim ActivoLabel As System.Windows.Forms.Label
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.TIPOS_IVABindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.BrirobexDataSet = New Brirobex.BrirobexDataset()
        Me.TIPOS_IVADataGridView = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CodigoTextBox = New System.Windows.Forms.TextBox()
        Me.DescricaoTextBox = New System.Windows.Forms.TextBox()
        Me.TaxaTextBox = New System.Windows.Forms.TextBox()
        Me.TIPOS_IVATableAdapter = New Brirobex.BrirobexDatasetTableAdapters.TIPOS_IVATableAdapter()
        Me.TIPOS_IVABindingNavigator = New System.Windows.Forms.BindingNavigator(Me.components)
        Me.BindingNavigatorAddNewItem = New System.Windows.Forms.ToolStripButton()
        Me.BindingNavigatorDeleteItem = New System.Windows.Forms.ToolStripButton()
        Me.TIPOS_IVABindingNavigatorSaveItem = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton3 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripDropDownButton1 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.CódigoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DescriçãoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TaxaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton()
        Me.TableAdapterManager = New Brirobex.BrirobexDatasetTableAdapters.TableAdapterManager()
        Me.ActivoCheckBox = New System.Windows.Forms.CheckBox()
        CodigoLabel = New System.Windows.Forms.Label()
        DescricaoLabel = New System.Windows.Forms.Label()
        TaxaLabel = New System.Windows.Forms.Label()
        ActivoLabel = New System.Windows.Forms.Label()
        CType(Me.TIPOS_IVABindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BrirobexDataSet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TIPOS_IVADataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TIPOS_IVABindingNavigator, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TIPOS_IVABindingNavigator.SuspendLayout()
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
        'TaxaLabel
        '
        TaxaLabel.AccessibleDescription = Nothing
        TaxaLabel.AccessibleName = Nothing
        resources.ApplyResources(TaxaLabel, "TaxaLabel")
        TaxaLabel.BackColor = System.Drawing.Color.Transparent
        TaxaLabel.Name = "TaxaLabel"
        '
        'ActivoLabel
        '
        ActivoLabel.AccessibleDescription = Nothing
        ActivoLabel.AccessibleName = Nothing
        resources.ApplyResources(ActivoLabel, "ActivoLabel")
        ActivoLabel.BackColor = System.Drawing.Color.Transparent
        ActivoLabel.Name = "ActivoLabel"
        '
        'TIPOS_IVABindingSource
        '
        Me.TIPOS_IVABindingSource.DataMember = "TIPOS_IVA"
        Me.TIPOS_IVABindingSource.DataSource = Me.BrirobexDataSet
        '
        'BrirobexDataSet
        '
        Me.BrirobexDataSet.DataSetName = "BrirobexDataSet"
        Me.BrirobexDataSet.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'TIPOS_IVADataGridView
        '
        Me.TIPOS_IVADataGridView.AccessibleDescription = Nothing
        Me.TIPOS_IVADataGridView.AccessibleName = Nothing
        Me.TIPOS_IVADataGridView.AllowUserToAddRows = False
        Me.TIPOS_IVADataGridView.AllowUserToDeleteRows = False
        Me.TIPOS_IVADataGridView.AllowUserToResizeColumns = False
        Me.TIPOS_IVADataGridView.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.Beige
        Me.TIPOS_IVADataGridView.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        resources.ApplyResources(Me.TIPOS_IVADataGridView, "TIPOS_IVADataGridView")
        Me.TIPOS_IVADataGridView.AutoGenerateColumns = False
        Me.TIPOS_IVADataGridView.BackgroundColor = System.Drawing.SystemColors.Control
        Me.TIPOS_IVADataGridView.BackgroundImage = Nothing
        Me.TIPOS_IVADataGridView.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TIPOS_IVADataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.TIPOS_IVADataGridView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn1, Me.DataGridViewTextBoxColumn2, Me.DataGridViewTextBoxColumn3})
        Me.TIPOS_IVADataGridView.DataSource = Me.TIPOS_IVABindingSource
        Me.TIPOS_IVADataGridView.Font = Nothing
        Me.TIPOS_IVADataGridView.MultiSelect = False
        Me.TIPOS_IVADataGridView.Name = "TIPOS_IVADataGridView"
        Me.TIPOS_IVADataGridView.ReadOnly = True
        Me.TIPOS_IVADataGridView.RowHeadersVisible = False
        Me.TIPOS_IVADataGridView.RowTemplate.Height = 25
        Me.TIPOS_IVADataGridView.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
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
        Me.DataGridViewTextBoxColumn3.DataPropertyName = "Taxa"
        resources.ApplyResources(Me.DataGridViewTextBoxColumn3, "DataGridViewTextBoxColumn3")
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.ReadOnly = True
        '
        'CodigoTextBox
        '
        Me.CodigoTextBox.AccessibleDescription = Nothing
        Me.CodigoTextBox.AccessibleName = Nothing
        resources.ApplyResources(Me.CodigoTextBox, "CodigoTextBox")
        Me.CodigoTextBox.BackgroundImage = Nothing
        Me.CodigoTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.TIPOS_IVABindingSource, "Codigo", True))
        Me.CodigoTextBox.Name = "CodigoTextBox"
        '
        'DescricaoTextBox
        '
        Me.DescricaoTextBox.AccessibleDescription = Nothing
        Me.DescricaoTextBox.AccessibleName = Nothing
        resources.ApplyResources(Me.DescricaoTextBox, "DescricaoTextBox")
        Me.DescricaoTextBox.BackgroundImage = Nothing
        Me.DescricaoTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.TIPOS_IVABindingSource, "Descricao", True))
        Me.DescricaoTextBox.Name = "DescricaoTextBox"
        '
        'TaxaTextBox
        '
        Me.TaxaTextBox.AccessibleDescription = Nothing
        Me.TaxaTextBox.AccessibleName = Nothing
        resources.ApplyResources(Me.TaxaTextBox, "TaxaTextBox")
        Me.TaxaTextBox.BackgroundImage = Nothing
        Me.TaxaTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.TIPOS_IVABindingSource, "Taxa", True))
        Me.TaxaTextBox.Name = "TaxaTextBox"
        '
        'TIPOS_IVATableAdapter
        '
        Me.TIPOS_IVATableAdapter.ClearBeforeFill = True
        '
        'TIPOS_IVABindingNavigator
        '
        Me.TIPOS_IVABindingNavigator.AccessibleDescription = Nothing
        Me.TIPOS_IVABindingNavigator.AccessibleName = Nothing
        Me.TIPOS_IVABindingNavigator.AddNewItem = Me.BindingNavigatorAddNewItem
        resources.ApplyResources(Me.TIPOS_IVABindingNavigator, "TIPOS_IVABindingNavigator")
        Me.TIPOS_IVABindingNavigator.BackgroundImage = Nothing
        Me.TIPOS_IVABindingNavigator.BindingSource = Me.TIPOS_IVABindingSource
        Me.TIPOS_IVABindingNavigator.CountItem = Nothing
        Me.TIPOS_IVABindingNavigator.DeleteItem = Me.BindingNavigatorDeleteItem
        Me.TIPOS_IVABindingNavigator.Font = Nothing
        Me.TIPOS_IVABindingNavigator.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.TIPOS_IVABindingNavigator.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.TIPOS_IVABindingNavigator.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BindingNavigatorAddNewItem, Me.BindingNavigatorDeleteItem, Me.TIPOS_IVABindingNavigatorSaveItem, Me.ToolStripButton3, Me.ToolStripSeparator1, Me.ToolStripDropDownButton1, Me.ToolStripButton1, Me.ToolStripSeparator2, Me.ToolStripButton2})
        Me.TIPOS_IVABindingNavigator.MoveFirstItem = Nothing
        Me.TIPOS_IVABindingNavigator.MoveLastItem = Nothing
        Me.TIPOS_IVABindingNavigator.MoveNextItem = Nothing
        Me.TIPOS_IVABindingNavigator.MovePreviousItem = Nothing
        Me.TIPOS_IVABindingNavigator.Name = "TIPOS_IVABindingNavigator"
        Me.TIPOS_IVABindingNavigator.PositionItem = Nothing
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
        'TIPOS_IVABindingNavigatorSaveItem
        '
        Me.TIPOS_IVABindingNavigatorSaveItem.AccessibleDescription = Nothing
        Me.TIPOS_IVABindingNavigatorSaveItem.AccessibleName = Nothing
        resources.ApplyResources(Me.TIPOS_IVABindingNavigatorSaveItem, "TIPOS_IVABindingNavigatorSaveItem")
        Me.TIPOS_IVABindingNavigatorSaveItem.BackgroundImage = Nothing
        Me.TIPOS_IVABindingNavigatorSaveItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TIPOS_IVABindingNavigatorSaveItem.Image = My.Resources.Resources.save
        Me.TIPOS_IVABindingNavigatorSaveItem.Name = "TIPOS_IVABindingNavigatorSaveItem"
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
        Me.ToolStripDropDownButton1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CódigoToolStripMenuItem, Me.DescriçãoToolStripMenuItem, Me.TaxaToolStripMenuItem})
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
        'TaxaToolStripMenuItem
        '
        Me.TaxaToolStripMenuItem.AccessibleDescription = Nothing
        Me.TaxaToolStripMenuItem.AccessibleName = Nothing
        resources.ApplyResources(Me.TaxaToolStripMenuItem, "TaxaToolStripMenuItem")
        Me.TaxaToolStripMenuItem.BackgroundImage = Nothing
        Me.TaxaToolStripMenuItem.Name = "TaxaToolStripMenuItem"
        Me.TaxaToolStripMenuItem.ShortcutKeyDisplayString = Nothing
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
        'TableAdapterManager
        '
        Me.TableAdapterManager.ABRVDOCSTableAdapter = Nothing
        Me.TableAdapterManager.AGRAVAMENTOS_LINHATableAdapter = Nothing
        Me.TableAdapterManager.ARMAZENSTableAdapter = Nothing
        Me.TableAdapterManager.BackupDataSetBeforeUpdate = False
        Me.TableAdapterManager.CATEGORIASTableAdapter = Nothing
        Me.TableAdapterManager.CAVALETESTableAdapter = Nothing
        Me.TableAdapterManager.CLIENTESTableAdapter = Nothing
        Me.TableAdapterManager.COND_PAGAMENTOTableAdapter = Nothing
        Me.TableAdapterManager.CONFIGURACOESTableAdapter = Nothing
        Me.TableAdapterManager.CONTAS_SNCTableAdapter = Nothing
        Me.TableAdapterManager.CORESTableAdapter = Nothing
        Me.TableAdapterManager.DELETEPASSTableAdapter = Nothing
        Me.TableAdapterManager.DEPARTAMENTOSTableAdapter = Nothing
        Me.TableAdapterManager.DOCFINAL_CBTableAdapter = Nothing
        Me.TableAdapterManager.DOCFINAL_LNTableAdapter = Nothing
        Me.TableAdapterManager.DOCUMENTO_BTableAdapter = Nothing
        Me.TableAdapterManager.DOCUMENTO_CBTableAdapter = Nothing
        Me.TableAdapterManager.DOCUMENTO_LNTableAdapter = Nothing
        Me.TableAdapterManager.DOCUMENTO_WORK_CBTableAdapter = Nothing
        Me.TableAdapterManager.DOCUMENTO_WORK_LN_2TableAdapter = Nothing
        Me.TableAdapterManager.DOCUMENTO_WORK_LN_3TableAdapter = Nothing
        Me.TableAdapterManager.DOCUMENTO_WORK_LNTableAdapter = Nothing
        Me.TableAdapterManager.EMPRESA1TableAdapter = Nothing
        Me.TableAdapterManager.EMPRESATableAdapter = Nothing
        Me.TableAdapterManager.FABRICANTES_MAQUINASTableAdapter = Nothing
        Me.TableAdapterManager.FORNECEDORESTableAdapter = Nothing
        Me.TableAdapterManager.FUNCIONARIOSTableAdapter = Nothing
        Me.TableAdapterManager.GRUPOS_CLIENTESTableAdapter = Nothing
        Me.TableAdapterManager.LINHA_MAQUINASTableAdapter = Nothing
        Me.TableAdapterManager.LOTES_TEMP_CBTableAdapter = Nothing
        Me.TableAdapterManager.LOTES_TEMP_LNTableAdapter = Nothing
        Me.TableAdapterManager.MAQUINASTableAdapter = Nothing
        Me.TableAdapterManager.MODO_CALCULOTableAdapter = Nothing
        Me.TableAdapterManager.OBRASTableAdapter = Nothing
        Me.TableAdapterManager.ON_USERSTableAdapter = Nothing
        Me.TableAdapterManager.ORDEM_PROD_MAN_CBTableAdapter = Nothing
        Me.TableAdapterManager.ORDEM_PROD_MAN_LNTableAdapter = Nothing
        Me.TableAdapterManager.ORDEM_WORK_MAN_CBTableAdapter = Nothing
        Me.TableAdapterManager.ORDEM_WORK_MAN_LNTableAdapter = Nothing
        Me.TableAdapterManager.PAGAMENTO_AUTO_CLI_CBTableAdapter = Nothing
        Me.TableAdapterManager.PAGAMENTO_AUTO_CLI_LNTableAdapter = Nothing
        Me.TableAdapterManager.PAGAMENTO_AUTO_FORN_CBTableAdapter = Nothing
        Me.TableAdapterManager.PAGAMENTO_AUTO_FORN_LNTableAdapter = Nothing
        Me.TableAdapterManager.PAISESTableAdapter = Nothing
        Me.TableAdapterManager.PERFIL_VD_DOCUMENTOTableAdapter = Nothing
        Me.TableAdapterManager.PRODUTOS_CLIENTESTableAdapter = Nothing
        Me.TableAdapterManager.PRODUTOS_FORNECEDORESTableAdapter = Nothing
        Me.TableAdapterManager.PRODUTOSTableAdapter = Nothing
        Me.TableAdapterManager.SMSSTableAdapter = Nothing
        Me.TableAdapterManager.TBPRECOS_CBTableAdapter = Nothing
        Me.TableAdapterManager.TBPRECOS_LNTableAdapter = Nothing
        Me.TableAdapterManager.TIPO_MOEDATableAdapter = Nothing
        Me.TableAdapterManager.TIPO_RAPPELTableAdapter = Nothing
        Me.TableAdapterManager.TIPOS_CLIENTETableAdapter = Nothing
        Me.TableAdapterManager.TIPOS_DESCONTOSTableAdapter = Nothing
        Me.TableAdapterManager.TIPOS_DOCUMENTOSTableAdapter = Nothing
        Me.TableAdapterManager.TIPOS_IVATableAdapter = Me.TIPOS_IVATableAdapter
        Me.TableAdapterManager.UMEDIDATableAdapter = Nothing
        Me.TableAdapterManager.UpdateOrder = Brirobex.BrirobexDatasetTableAdapters.TableAdapterManager.UpdateOrderOption.InsertUpdateDelete
        Me.TableAdapterManager.VIATURASTableAdapter = Nothing
        Me.TableAdapterManager.ZONASTableAdapter = Nothing
        '
        'ActivoCheckBox
        '
        Me.ActivoCheckBox.AccessibleDescription = Nothing
        Me.ActivoCheckBox.AccessibleName = Nothing
        resources.ApplyResources(Me.ActivoCheckBox, "ActivoCheckBox")
        Me.ActivoCheckBox.BackColor = System.Drawing.Color.Transparent
        Me.ActivoCheckBox.BackgroundImage = Nothing
        Me.ActivoCheckBox.DataBindings.Add(New System.Windows.Forms.Binding("CheckState", Me.TIPOS_IVABindingSource, "Activo", True))
        Me.ActivoCheckBox.Font = Nothing
        Me.ActivoCheckBox.Name = "ActivoCheckBox"
        Me.ActivoCheckBox.UseVisualStyleBackColor = False
        '
        'Tipos_IVA
        '
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = Nothing
        Me.Controls.Add(Me.TIPOS_IVADataGridView)
        Me.Controls.Add(ActivoLabel)
        Me.Controls.Add(Me.ActivoCheckBox)
        Me.Controls.Add(TaxaLabel)
        Me.Controls.Add(Me.TaxaTextBox)
        Me.Controls.Add(DescricaoLabel)
        Me.Controls.Add(Me.DescricaoTextBox)
        Me.Controls.Add(CodigoLabel)
        Me.Controls.Add(Me.CodigoTextBox)
        Me.Controls.Add(Me.TIPOS_IVABindingNavigator)
        Me.DoubleBuffered = True
        Me.Font = Nothing
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = Nothing
        Me.MaximizeBox = False
        Me.Name = "Tipos_IVA"
        CType(Me.TIPOS_IVABindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BrirobexDataSet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TIPOS_IVADataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TIPOS_IVABindingNavigator, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TIPOS_IVABindingNavigator.ResumeLayout(False)
        Me.TIPOS_IVABindingNavigator.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BrirobexDataSet As Brirobex.BrirobexDataset
    Friend WithEvents TIPOS_IVABindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents TIPOS_IVATableAdapter As Brirobex.BrirobexDatasetTableAdapters.TIPOS_IVATableAdapter
    Friend WithEvents TIPOS_IVABindingNavigator As System.Windows.Forms.BindingNavigator
    Friend WithEvents BindingNavigatorAddNewItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents BindingNavigatorDeleteItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents TIPOS_IVABindingNavigatorSaveItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents TIPOS_IVADataGridView As System.Windows.Forms.DataGridView
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripDropDownButton1 As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents CodigoTextBox As System.Windows.Forms.TextBox
    Friend WithEvents DescricaoTextBox As System.Windows.Forms.TextBox
    Friend WithEvents TaxaTextBox As System.Windows.Forms.TextBox
    Friend WithEvents CódigoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DescriçãoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TaxaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton3 As System.Windows.Forms.ToolStripButton
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TableAdapterManager As Brirobex.BrirobexDatasetTableAdapters.TableAdapterManager
    Friend WithEvents ActivoCheckBox As System.Windows.Forms.CheckBox
End Class
