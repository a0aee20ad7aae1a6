<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ListaDePrecos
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ListaDePrecos))
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.PRODUTOSBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.BrirobexDataSet = New Brirobex.BrirobexDataset
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.txtCalculo2 = New System.Windows.Forms.ComboBox
        Me.ModificadoLabel1 = New System.Windows.Forms.Label
        Me.TipoTRLabel = New System.Windows.Forms.Label
        Me.DescricaoLabel = New System.Windows.Forms.Label
        Me.TreeView2 = New System.Windows.Forms.TreeView
        Me.ModificadoTextBox1 = New System.Windows.Forms.TextBox
        Me.TRANSFORM_CBBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.TipoTRTextBox = New System.Windows.Forms.TextBox
        Me.TRANSFORM_LNDataGridView = New System.Windows.Forms.DataGridView
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.TRANSFORM_LNBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.MdCalculoLabel1 = New System.Windows.Forms.Label
        Me.CodigoCBTextBox = New System.Windows.Forms.TextBox
        Me.CodigoCBLabel = New System.Windows.Forms.Label
        Me.DescricaoTextBox = New System.Windows.Forms.TextBox
        Me.MdCalculoTextBox1 = New System.Windows.Forms.TextBox
        Me.UMEDIDABindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.MODO_CALCULOBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.TIPOS_TRANSFORMBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.PRODUTOSBindingNavigatorSaveItem = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripDropDownButton1 = New System.Windows.Forms.ToolStripDropDownButton
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripButton3 = New System.Windows.Forms.ToolStripButton
        Me.PRODUTOSBindingNavigator = New System.Windows.Forms.BindingNavigator(Me.components)
        Me.ToolStripDropDownButton2 = New System.Windows.Forms.ToolStripDropDownButton
        Me.ComLogotipoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SemLogotipoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PRODUTOSTableAdapter = New Brirobex.BrirobexDatasetTableAdapters.PRODUTOSTableAdapter
        Me.MODO_CALCULOTableAdapter = New Brirobex.BrirobexDatasetTableAdapters.MODO_CALCULOTableAdapter
        Me.TableAdapterManager = New Brirobex.BrirobexDatasetTableAdapters.TableAdapterManager
        Me.UMEDIDATableAdapter = New Brirobex.BrirobexDatasetTableAdapters.UMEDIDATableAdapter
        Me.TRANSFORM_CBTableAdapter = New Brirobex.BrirobexDatasetTableAdapters.TRANSFORM_CBTableAdapter
        Me.TRANSFORM_LNTableAdapter = New Brirobex.BrirobexDatasetTableAdapters.TRANSFORM_LNTableAdapter
        Me.TabControl1.SuspendLayout()
        CType(Me.PRODUTOSBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BrirobexDataSet, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        CType(Me.TRANSFORM_CBBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TRANSFORM_LNDataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TRANSFORM_LNBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UMEDIDABindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MODO_CALCULOBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TIPOS_TRANSFORMBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PRODUTOSBindingNavigator, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PRODUTOSBindingNavigator.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        resources.ApplyResources(Me.TabControl1, "TabControl1")
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        '
        'PRODUTOSBindingSource
        '
        Me.PRODUTOSBindingSource.DataMember = "PRODUTOS"
        Me.PRODUTOSBindingSource.DataSource = Me.BrirobexDataSet
        '
        'BrirobexDataSet
        '
        Me.BrirobexDataSet.DataSetName = "BrirobexDataSet"
        Me.BrirobexDataSet.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.txtCalculo2)
        Me.TabPage2.Controls.Add(Me.ModificadoLabel1)
        Me.TabPage2.Controls.Add(Me.TipoTRLabel)
        Me.TabPage2.Controls.Add(Me.DescricaoLabel)
        Me.TabPage2.Controls.Add(Me.TreeView2)
        Me.TabPage2.Controls.Add(Me.ModificadoTextBox1)
        Me.TabPage2.Controls.Add(Me.TipoTRTextBox)
        Me.TabPage2.Controls.Add(Me.TRANSFORM_LNDataGridView)
        Me.TabPage2.Controls.Add(Me.MdCalculoLabel1)
        Me.TabPage2.Controls.Add(Me.CodigoCBTextBox)
        Me.TabPage2.Controls.Add(Me.CodigoCBLabel)
        Me.TabPage2.Controls.Add(Me.DescricaoTextBox)
        Me.TabPage2.Controls.Add(Me.MdCalculoTextBox1)
        resources.ApplyResources(Me.TabPage2, "TabPage2")
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'txtCalculo2
        '
        resources.ApplyResources(Me.txtCalculo2, "txtCalculo2")
        Me.txtCalculo2.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.txtCalculo2.FormattingEnabled = True
        Me.txtCalculo2.Name = "txtCalculo2"
        '
        'ModificadoLabel1
        '
        resources.ApplyResources(Me.ModificadoLabel1, "ModificadoLabel1")
        Me.ModificadoLabel1.Name = "ModificadoLabel1"
        '
        'TipoTRLabel
        '
        resources.ApplyResources(Me.TipoTRLabel, "TipoTRLabel")
        Me.TipoTRLabel.Name = "TipoTRLabel"
        '
        'DescricaoLabel
        '
        resources.ApplyResources(Me.DescricaoLabel, "DescricaoLabel")
        Me.DescricaoLabel.Name = "DescricaoLabel"
        '
        'TreeView2
        '
        resources.ApplyResources(Me.TreeView2, "TreeView2")
        Me.TreeView2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TreeView2.Name = "TreeView2"
        '
        'ModificadoTextBox1
        '
        resources.ApplyResources(Me.ModificadoTextBox1, "ModificadoTextBox1")
        Me.ModificadoTextBox1.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.TRANSFORM_CBBindingSource, "Modificado", True))
        Me.ModificadoTextBox1.Name = "ModificadoTextBox1"
        Me.ModificadoTextBox1.ReadOnly = True
        '
        'TRANSFORM_CBBindingSource
        '
        Me.TRANSFORM_CBBindingSource.DataMember = "TRANSFORM_CB"
        Me.TRANSFORM_CBBindingSource.DataSource = Me.BrirobexDataSet
        '
        'TipoTRTextBox
        '
        resources.ApplyResources(Me.TipoTRTextBox, "TipoTRTextBox")
        Me.TipoTRTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.TRANSFORM_CBBindingSource, "TipoTR", True))
        Me.TipoTRTextBox.Name = "TipoTRTextBox"
        Me.TipoTRTextBox.ReadOnly = True
        '
        'TRANSFORM_LNDataGridView
        '
        Me.TRANSFORM_LNDataGridView.AllowUserToAddRows = False
        Me.TRANSFORM_LNDataGridView.AllowUserToDeleteRows = False
        Me.TRANSFORM_LNDataGridView.AllowUserToResizeRows = False
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.Beige
        Me.TRANSFORM_LNDataGridView.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle4
        resources.ApplyResources(Me.TRANSFORM_LNDataGridView, "TRANSFORM_LNDataGridView")
        Me.TRANSFORM_LNDataGridView.AutoGenerateColumns = False
        Me.TRANSFORM_LNDataGridView.BackgroundColor = System.Drawing.SystemColors.Control
        Me.TRANSFORM_LNDataGridView.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TRANSFORM_LNDataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.TRANSFORM_LNDataGridView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn1, Me.DataGridViewTextBoxColumn2})
        Me.TRANSFORM_LNDataGridView.DataSource = Me.TRANSFORM_LNBindingSource
        Me.TRANSFORM_LNDataGridView.MultiSelect = False
        Me.TRANSFORM_LNDataGridView.Name = "TRANSFORM_LNDataGridView"
        Me.TRANSFORM_LNDataGridView.ReadOnly = True
        Me.TRANSFORM_LNDataGridView.RowHeadersVisible = False
        Me.TRANSFORM_LNDataGridView.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn1.DataPropertyName = "Descricao"
        resources.ApplyResources(Me.DataGridViewTextBoxColumn1, "DataGridViewTextBoxColumn1")
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.DataPropertyName = "Valor"
        resources.ApplyResources(Me.DataGridViewTextBoxColumn2, "DataGridViewTextBoxColumn2")
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        '
        'TRANSFORM_LNBindingSource
        '
        Me.TRANSFORM_LNBindingSource.DataMember = "FK_TRANSFORM_LN_TRANSFORM_CB"
        Me.TRANSFORM_LNBindingSource.DataSource = Me.TRANSFORM_CBBindingSource
        '
        'MdCalculoLabel1
        '
        resources.ApplyResources(Me.MdCalculoLabel1, "MdCalculoLabel1")
        Me.MdCalculoLabel1.Name = "MdCalculoLabel1"
        '
        'CodigoCBTextBox
        '
        resources.ApplyResources(Me.CodigoCBTextBox, "CodigoCBTextBox")
        Me.CodigoCBTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.TRANSFORM_CBBindingSource, "CodigoCB", True))
        Me.CodigoCBTextBox.Name = "CodigoCBTextBox"
        Me.CodigoCBTextBox.ReadOnly = True
        '
        'CodigoCBLabel
        '
        resources.ApplyResources(Me.CodigoCBLabel, "CodigoCBLabel")
        Me.CodigoCBLabel.Name = "CodigoCBLabel"
        '
        'DescricaoTextBox
        '
        resources.ApplyResources(Me.DescricaoTextBox, "DescricaoTextBox")
        Me.DescricaoTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.TRANSFORM_CBBindingSource, "Descricao", True))
        Me.DescricaoTextBox.Name = "DescricaoTextBox"
        Me.DescricaoTextBox.ReadOnly = True
        '
        'MdCalculoTextBox1
        '
        resources.ApplyResources(Me.MdCalculoTextBox1, "MdCalculoTextBox1")
        Me.MdCalculoTextBox1.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.TRANSFORM_CBBindingSource, "MdCalculo", True))
        Me.MdCalculoTextBox1.Name = "MdCalculoTextBox1"
        Me.MdCalculoTextBox1.ReadOnly = True
        '
        'UMEDIDABindingSource
        '
        Me.UMEDIDABindingSource.DataMember = "UMEDIDA"
        Me.UMEDIDABindingSource.DataSource = Me.BrirobexDataSet
        '
        'MODO_CALCULOBindingSource
        '
        Me.MODO_CALCULOBindingSource.DataMember = "MODO_CALCULO"
        Me.MODO_CALCULOBindingSource.DataSource = Me.BrirobexDataSet
        '
        'TIPOS_TRANSFORMBindingSource
        '
        Me.TIPOS_TRANSFORMBindingSource.DataMember = "TIPOS_TRANSFORM"
        Me.TIPOS_TRANSFORMBindingSource.DataSource = Me.BrirobexDataSet
        '
        'PRODUTOSBindingNavigatorSaveItem
        '
        Me.PRODUTOSBindingNavigatorSaveItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.PRODUTOSBindingNavigatorSaveItem, "PRODUTOSBindingNavigatorSaveItem")
        Me.PRODUTOSBindingNavigatorSaveItem.Image = My.Resources.Resources.save
        Me.PRODUTOSBindingNavigatorSaveItem.Name = "PRODUTOSBindingNavigatorSaveItem"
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
        'PRODUTOSBindingNavigator
        '
        Me.PRODUTOSBindingNavigator.AddNewItem = Nothing
        Me.PRODUTOSBindingNavigator.BackgroundImage = Nothing
        resources.ApplyResources(Me.PRODUTOSBindingNavigator, "PRODUTOSBindingNavigator")
        Me.PRODUTOSBindingNavigator.CountItem = Nothing
        Me.PRODUTOSBindingNavigator.DeleteItem = Nothing
        Me.PRODUTOSBindingNavigator.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.PRODUTOSBindingNavigator.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.PRODUTOSBindingNavigator.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PRODUTOSBindingNavigatorSaveItem, Me.ToolStripDropDownButton2, Me.ToolStripSeparator1, Me.ToolStripDropDownButton1, Me.ToolStripButton2, Me.ToolStripSeparator2, Me.ToolStripButton3})
        Me.PRODUTOSBindingNavigator.MoveFirstItem = Nothing
        Me.PRODUTOSBindingNavigator.MoveLastItem = Nothing
        Me.PRODUTOSBindingNavigator.MoveNextItem = Nothing
        Me.PRODUTOSBindingNavigator.MovePreviousItem = Nothing
        Me.PRODUTOSBindingNavigator.Name = "PRODUTOSBindingNavigator"
        Me.PRODUTOSBindingNavigator.PositionItem = Nothing
        '
        'ToolStripDropDownButton2
        '
        Me.ToolStripDropDownButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripDropDownButton2.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ComLogotipoToolStripMenuItem, Me.SemLogotipoToolStripMenuItem})
        Me.ToolStripDropDownButton2.Image = My.Resources.Resources.printer1
        resources.ApplyResources(Me.ToolStripDropDownButton2, "ToolStripDropDownButton2")
        Me.ToolStripDropDownButton2.Name = "ToolStripDropDownButton2"
        '
        'ComLogotipoToolStripMenuItem
        '
        Me.ComLogotipoToolStripMenuItem.Name = "ComLogotipoToolStripMenuItem"
        resources.ApplyResources(Me.ComLogotipoToolStripMenuItem, "ComLogotipoToolStripMenuItem")
        '
        'SemLogotipoToolStripMenuItem
        '
        Me.SemLogotipoToolStripMenuItem.Name = "SemLogotipoToolStripMenuItem"
        resources.ApplyResources(Me.SemLogotipoToolStripMenuItem, "SemLogotipoToolStripMenuItem")
        '
        'PRODUTOSTableAdapter
        '
        Me.PRODUTOSTableAdapter.ClearBeforeFill = True
        '
        'MODO_CALCULOTableAdapter
        '
        Me.MODO_CALCULOTableAdapter.ClearBeforeFill = True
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
        Me.TableAdapterManager.MAQUINASTableAdapter = Nothing
        Me.TableAdapterManager.MODO_CALCULOTableAdapter = Me.MODO_CALCULOTableAdapter
        Me.TableAdapterManager.OBRASTableAdapter = Nothing
        Me.TableAdapterManager.ON_USERSTableAdapter = Nothing
        Me.TableAdapterManager.ORDEM_PROD_MAN_CBTableAdapter = Nothing
        Me.TableAdapterManager.ORDEM_PROD_MAN_LNTableAdapter = Nothing
        Me.TableAdapterManager.ORDEM_WORK_MAN_CBTableAdapter = Nothing
        Me.TableAdapterManager.ORDEM_WORK_MAN_LNTableAdapter = Nothing
        Me.TableAdapterManager.PAISESTableAdapter = Nothing
        Me.TableAdapterManager.PERFIL_VD_DOCUMENTOTableAdapter = Nothing
        Me.TableAdapterManager.PRODUTOS_CLIENTESTableAdapter = Nothing
        Me.TableAdapterManager.PRODUTOS_FORNECEDORESTableAdapter = Nothing
        Me.TableAdapterManager.PRODUTOSTableAdapter = Me.PRODUTOSTableAdapter
        Me.TableAdapterManager.SMSSTableAdapter = Nothing
        Me.TableAdapterManager.TBPRECOS_CBTableAdapter = Nothing
        Me.TableAdapterManager.TBPRECOS_LNTableAdapter = Nothing
        Me.TableAdapterManager.TIPO_MOEDATableAdapter = Nothing
        Me.TableAdapterManager.TIPO_RAPPELTableAdapter = Nothing
        Me.TableAdapterManager.TIPOS_CLIENTETableAdapter = Nothing
        Me.TableAdapterManager.TIPOS_DESCONTOSTableAdapter = Nothing
        Me.TableAdapterManager.TIPOS_DOCUMENTOSTableAdapter = Nothing
        Me.TableAdapterManager.TIPOS_IVATableAdapter = Nothing
        Me.TableAdapterManager.TRANSFORM_CBTableAdapter = Me.TRANSFORM_CBTableAdapter
        Me.TableAdapterManager.TRANSFORM_LNTableAdapter = Me.TRANSFORM_LNTableAdapter
        Me.TableAdapterManager.UMEDIDATableAdapter = Me.UMEDIDATableAdapter
        Me.TableAdapterManager.UpdateOrder = Brirobex.BrirobexDatasetTableAdapters.TableAdapterManager.UpdateOrderOption.InsertUpdateDelete
        Me.TableAdapterManager.VIATURASTableAdapter = Nothing
        Me.TableAdapterManager.ZONASTableAdapter = Nothing
        '
        'UMEDIDATableAdapter
        '
        Me.UMEDIDATableAdapter.ClearBeforeFill = True
        '
        'TRANSFORM_CBTableAdapter
        '
        Me.TRANSFORM_CBTableAdapter.ClearBeforeFill = True
        '
        'TRANSFORM_LNTableAdapter
        '
        Me.TRANSFORM_LNTableAdapter.ClearBeforeFill = True
        '
        'ListaDePrecos
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.PRODUTOSBindingNavigator)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "ListaDePrecos"
        Me.TabControl1.ResumeLayout(False)
        CType(Me.PRODUTOSBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BrirobexDataSet, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        CType(Me.TRANSFORM_CBBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TRANSFORM_LNDataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TRANSFORM_LNBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UMEDIDABindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MODO_CALCULOBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TIPOS_TRANSFORMBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PRODUTOSBindingNavigator, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PRODUTOSBindingNavigator.ResumeLayout(False)
        Me.PRODUTOSBindingNavigator.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PRODUTOSBindingNavigatorSaveItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripDropDownButton1 As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents ToolStripButton2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton3 As System.Windows.Forms.ToolStripButton
    Friend WithEvents PRODUTOSBindingNavigator As System.Windows.Forms.BindingNavigator
    Friend WithEvents BrirobexDataSet As Brirobex.BrirobexDataset
    Friend WithEvents PRODUTOSBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents PRODUTOSTableAdapter As Brirobex.BrirobexDatasetTableAdapters.PRODUTOSTableAdapter
    Friend WithEvents MODO_CALCULOBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents MODO_CALCULOTableAdapter As Brirobex.BrirobexDatasetTableAdapters.MODO_CALCULOTableAdapter
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TreeView2 As System.Windows.Forms.TreeView
    Friend WithEvents TRANSFORM_CBBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents TipoTRTextBox As System.Windows.Forms.TextBox
    Friend WithEvents MdCalculoTextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents DescricaoTextBox As System.Windows.Forms.TextBox
    Friend WithEvents CodigoCBTextBox As System.Windows.Forms.TextBox
    Friend WithEvents TRANSFORM_LNBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents TRANSFORM_LNDataGridView As System.Windows.Forms.DataGridView
    Friend WithEvents TipoTRLabel As System.Windows.Forms.Label
    Friend WithEvents MdCalculoLabel1 As System.Windows.Forms.Label
    Friend WithEvents DescricaoLabel As System.Windows.Forms.Label
    Friend WithEvents CodigoCBLabel As System.Windows.Forms.Label
    Friend WithEvents TIPOS_TRANSFORMBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents ModificadoTextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TableAdapterManager As Brirobex.BrirobexDatasetTableAdapters.TableAdapterManager
    Friend WithEvents ModificadoLabel1 As System.Windows.Forms.Label
    Friend WithEvents UMEDIDATableAdapter As Brirobex.BrirobexDatasetTableAdapters.UMEDIDATableAdapter
    Friend WithEvents UMEDIDABindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents txtCalculo2 As System.Windows.Forms.ComboBox
    Friend WithEvents ToolStripDropDownButton2 As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents ComLogotipoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SemLogotipoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TRANSFORM_CBTableAdapter As Brirobex.BrirobexDatasetTableAdapters.TRANSFORM_CBTableAdapter
    Friend WithEvents TRANSFORM_LNTableAdapter As Brirobex.BrirobexDatasetTableAdapters.TRANSFORM_LNTableAdapter
End Class
