<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Letras
    Inherits DevComponents.DotNetBar.OfficeForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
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
        Dim DataLetraLabel As System.Windows.Forms.Label
        Dim DataVencimentoLabel As System.Windows.Forms.Label
        Dim ValorLabel As System.Windows.Forms.Label
        Dim BancoLabel As System.Windows.Forms.Label
        Dim ClienteLabel As System.Windows.Forms.Label
        Dim CodigoLabel1 As System.Windows.Forms.Label
        Dim DataLetraLabel1 As System.Windows.Forms.Label
        Dim DataVencimentoLabel1 As System.Windows.Forms.Label
        Dim ValorLabel1 As System.Windows.Forms.Label
        Dim NumChequeLabel As System.Windows.Forms.Label
        Dim DataChequeLabel As System.Windows.Forms.Label
        Dim BancoChequeLabel As System.Windows.Forms.Label
        Dim ValorChequeLabel As System.Windows.Forms.Label
        Dim CriadoLabel As System.Windows.Forms.Label
        Dim ModificadoLabel As System.Windows.Forms.Label
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.BrirobexDataset = New Brirobex.BrirobexDataset()
        Me.LETRAS_CBBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.LETRAS_CBTableAdapter = New Brirobex.BrirobexDatasetTableAdapters.LETRAS_CBTableAdapter()
        Me.TableAdapterManager = New Brirobex.BrirobexDatasetTableAdapters.TableAdapterManager()
        Me.BANCOSTableAdapter = New Brirobex.BrirobexDatasetTableAdapters.BANCOSTableAdapter()
        Me.LETRAS_LNTableAdapter = New Brirobex.BrirobexDatasetTableAdapters.LETRAS_LNTableAdapter()
        Me.LETRAS_CBBindingNavigator = New System.Windows.Forms.BindingNavigator(Me.components)
        Me.BindingNavigatorAddNewItem = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.LETRAS_CBBindingNavigatorSaveItem = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton9 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton3 = New System.Windows.Forms.ToolStripButton()
        Me.LETRAS_CBDataGridView = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.LETRAS_LNBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.LETRAS_LNDataGridView = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn9 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn10 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn11 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn12 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn13 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn14 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn15 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn16 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn17 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.IDTextBox = New System.Windows.Forms.TextBox()
        Me.CodigoTextBox = New System.Windows.Forms.TextBox()
        Me.DataLetraDateTimePicker = New System.Windows.Forms.DateTimePicker()
        Me.DataVencimentoDateTimePicker = New System.Windows.Forms.DateTimePicker()
        Me.ValorTextBox = New System.Windows.Forms.TextBox()
        Me.BancoComboBox = New System.Windows.Forms.ComboBox()
        Me.BANCOSBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.ClienteTextBox = New System.Windows.Forms.TextBox()
        Me.IDTextBox1 = New System.Windows.Forms.TextBox()
        Me.ID_CBTextBox = New System.Windows.Forms.TextBox()
        Me.CodigoTextBox1 = New System.Windows.Forms.TextBox()
        Me.DataLetraDateTimePicker1 = New System.Windows.Forms.DateTimePicker()
        Me.DataVencimentoDateTimePicker1 = New System.Windows.Forms.DateTimePicker()
        Me.ValorTextBox1 = New System.Windows.Forms.TextBox()
        Me.NumChequeTextBox = New System.Windows.Forms.TextBox()
        Me.DataChequeDateTimePicker = New System.Windows.Forms.DateTimePicker()
        Me.BancoChequeComboBox = New System.Windows.Forms.ComboBox()
        Me.BANCOSBindingSource1 = New System.Windows.Forms.BindingSource(Me.components)
        Me.ValorChequeTextBox = New System.Windows.Forms.TextBox()
        Me.GroupPanel1 = New DevComponents.DotNetBar.Controls.GroupPanel()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButton4 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton5 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton6 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton7 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton8 = New System.Windows.Forms.ToolStripButton()
        Me.BancosTableAdapter1 = New Brirobex.BrirobexDatasetTableAdapters.BANCOSTableAdapter()
        Me.ButtonX1 = New DevComponents.DotNetBar.ButtonX()
        Me.CriadoTextBox = New System.Windows.Forms.TextBox()
        Me.ModificadoTextBox = New System.Windows.Forms.TextBox()
        CodigoLabel = New System.Windows.Forms.Label()
        DataLetraLabel = New System.Windows.Forms.Label()
        DataVencimentoLabel = New System.Windows.Forms.Label()
        ValorLabel = New System.Windows.Forms.Label()
        BancoLabel = New System.Windows.Forms.Label()
        ClienteLabel = New System.Windows.Forms.Label()
        CodigoLabel1 = New System.Windows.Forms.Label()
        DataLetraLabel1 = New System.Windows.Forms.Label()
        DataVencimentoLabel1 = New System.Windows.Forms.Label()
        ValorLabel1 = New System.Windows.Forms.Label()
        NumChequeLabel = New System.Windows.Forms.Label()
        DataChequeLabel = New System.Windows.Forms.Label()
        BancoChequeLabel = New System.Windows.Forms.Label()
        ValorChequeLabel = New System.Windows.Forms.Label()
        CriadoLabel = New System.Windows.Forms.Label()
        ModificadoLabel = New System.Windows.Forms.Label()
        CType(Me.BrirobexDataset, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LETRAS_CBBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LETRAS_CBBindingNavigator, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LETRAS_CBBindingNavigator.SuspendLayout()
        CType(Me.LETRAS_CBDataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LETRAS_LNBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LETRAS_LNDataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BANCOSBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BANCOSBindingSource1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupPanel1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'CodigoLabel
        '
        CodigoLabel.AutoSize = True
        CodigoLabel.Location = New System.Drawing.Point(59, 25)
        CodigoLabel.Name = "CodigoLabel"
        CodigoLabel.Size = New System.Drawing.Size(43, 13)
        CodigoLabel.TabIndex = 5
        CodigoLabel.Text = "Codigo:"
        '
        'DataLetraLabel
        '
        DataLetraLabel.AutoSize = True
        DataLetraLabel.Location = New System.Drawing.Point(59, 52)
        DataLetraLabel.Name = "DataLetraLabel"
        DataLetraLabel.Size = New System.Drawing.Size(60, 13)
        DataLetraLabel.TabIndex = 7
        DataLetraLabel.Text = "Data Letra:"
        '
        'DataVencimentoLabel
        '
        DataVencimentoLabel.AutoSize = True
        DataVencimentoLabel.Location = New System.Drawing.Point(283, 52)
        DataVencimentoLabel.Name = "DataVencimentoLabel"
        DataVencimentoLabel.Size = New System.Drawing.Size(92, 13)
        DataVencimentoLabel.TabIndex = 9
        DataVencimentoLabel.Text = "Data Vencimento:"
        '
        'ValorLabel
        '
        ValorLabel.AutoSize = True
        ValorLabel.Location = New System.Drawing.Point(59, 103)
        ValorLabel.Name = "ValorLabel"
        ValorLabel.Size = New System.Drawing.Size(34, 13)
        ValorLabel.TabIndex = 11
        ValorLabel.Text = "Valor:"
        '
        'BancoLabel
        '
        BancoLabel.AutoSize = True
        BancoLabel.Location = New System.Drawing.Point(59, 129)
        BancoLabel.Name = "BancoLabel"
        BancoLabel.Size = New System.Drawing.Size(41, 13)
        BancoLabel.TabIndex = 13
        BancoLabel.Text = "Banco:"
        '
        'ClienteLabel
        '
        ClienteLabel.AutoSize = True
        ClienteLabel.Location = New System.Drawing.Point(59, 77)
        ClienteLabel.Name = "ClienteLabel"
        ClienteLabel.Size = New System.Drawing.Size(42, 13)
        ClienteLabel.TabIndex = 15
        ClienteLabel.Text = "Cliente:"
        '
        'CodigoLabel1
        '
        CodigoLabel1.AutoSize = True
        CodigoLabel1.BackColor = System.Drawing.Color.Transparent
        CodigoLabel1.Location = New System.Drawing.Point(22, 41)
        CodigoLabel1.Name = "CodigoLabel1"
        CodigoLabel1.Size = New System.Drawing.Size(43, 13)
        CodigoLabel1.TabIndex = 21
        CodigoLabel1.Text = "Codigo:"
        '
        'DataLetraLabel1
        '
        DataLetraLabel1.AutoSize = True
        DataLetraLabel1.BackColor = System.Drawing.Color.Transparent
        DataLetraLabel1.Location = New System.Drawing.Point(22, 68)
        DataLetraLabel1.Name = "DataLetraLabel1"
        DataLetraLabel1.Size = New System.Drawing.Size(60, 13)
        DataLetraLabel1.TabIndex = 23
        DataLetraLabel1.Text = "Data Letra:"
        '
        'DataVencimentoLabel1
        '
        DataVencimentoLabel1.AutoSize = True
        DataVencimentoLabel1.BackColor = System.Drawing.Color.Transparent
        DataVencimentoLabel1.Location = New System.Drawing.Point(228, 68)
        DataVencimentoLabel1.Name = "DataVencimentoLabel1"
        DataVencimentoLabel1.Size = New System.Drawing.Size(92, 13)
        DataVencimentoLabel1.TabIndex = 25
        DataVencimentoLabel1.Text = "Data Vencimento:"
        '
        'ValorLabel1
        '
        ValorLabel1.AutoSize = True
        ValorLabel1.BackColor = System.Drawing.Color.Transparent
        ValorLabel1.Location = New System.Drawing.Point(22, 93)
        ValorLabel1.Name = "ValorLabel1"
        ValorLabel1.Size = New System.Drawing.Size(34, 13)
        ValorLabel1.TabIndex = 27
        ValorLabel1.Text = "Valor:"
        '
        'NumChequeLabel
        '
        NumChequeLabel.AutoSize = True
        NumChequeLabel.BackColor = System.Drawing.Color.Transparent
        NumChequeLabel.Location = New System.Drawing.Point(22, 119)
        NumChequeLabel.Name = "NumChequeLabel"
        NumChequeLabel.Size = New System.Drawing.Size(72, 13)
        NumChequeLabel.TabIndex = 29
        NumChequeLabel.Text = "Num Cheque:"
        '
        'DataChequeLabel
        '
        DataChequeLabel.AutoSize = True
        DataChequeLabel.BackColor = System.Drawing.Color.Transparent
        DataChequeLabel.Location = New System.Drawing.Point(22, 146)
        DataChequeLabel.Name = "DataChequeLabel"
        DataChequeLabel.Size = New System.Drawing.Size(73, 13)
        DataChequeLabel.TabIndex = 31
        DataChequeLabel.Text = "Data Cheque:"
        '
        'BancoChequeLabel
        '
        BancoChequeLabel.AutoSize = True
        BancoChequeLabel.BackColor = System.Drawing.Color.Transparent
        BancoChequeLabel.Location = New System.Drawing.Point(22, 171)
        BancoChequeLabel.Name = "BancoChequeLabel"
        BancoChequeLabel.Size = New System.Drawing.Size(81, 13)
        BancoChequeLabel.TabIndex = 33
        BancoChequeLabel.Text = "Banco Cheque:"
        '
        'ValorChequeLabel
        '
        ValorChequeLabel.AutoSize = True
        ValorChequeLabel.BackColor = System.Drawing.Color.Transparent
        ValorChequeLabel.Location = New System.Drawing.Point(22, 198)
        ValorChequeLabel.Name = "ValorChequeLabel"
        ValorChequeLabel.Size = New System.Drawing.Size(74, 13)
        ValorChequeLabel.TabIndex = 35
        ValorChequeLabel.Text = "Valor Cheque:"
        '
        'CriadoLabel
        '
        CriadoLabel.AutoSize = True
        CriadoLabel.Location = New System.Drawing.Point(72, 436)
        CriadoLabel.Name = "CriadoLabel"
        CriadoLabel.Size = New System.Drawing.Size(40, 13)
        CriadoLabel.TabIndex = 38
        CriadoLabel.Text = "Criado:"
        '
        'ModificadoLabel
        '
        ModificadoLabel.AutoSize = True
        ModificadoLabel.Location = New System.Drawing.Point(50, 462)
        ModificadoLabel.Name = "ModificadoLabel"
        ModificadoLabel.Size = New System.Drawing.Size(62, 13)
        ModificadoLabel.TabIndex = 39
        ModificadoLabel.Text = "Modificado:"
        '
        'BrirobexDataset
        '
        Me.BrirobexDataset.DataSetName = "BrirobexDataset"
        Me.BrirobexDataset.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'LETRAS_CBBindingSource
        '
        Me.LETRAS_CBBindingSource.DataMember = "LETRAS_CB"
        Me.LETRAS_CBBindingSource.DataSource = Me.BrirobexDataset
        '
        'LETRAS_CBTableAdapter
        '
        Me.LETRAS_CBTableAdapter.ClearBeforeFill = True
        '
        'TableAdapterManager
        '
        Me.TableAdapterManager.ABRVDOCSTableAdapter = Nothing
        Me.TableAdapterManager.AGRAVAMENTOS_LINHATableAdapter = Nothing
        Me.TableAdapterManager.ARMAZENSTableAdapter = Nothing
        Me.TableAdapterManager.BackupDataSetBeforeUpdate = False
        Me.TableAdapterManager.BANCOSTableAdapter = Me.BANCOSTableAdapter
        Me.TableAdapterManager.CATEGORIASTableAdapter = Nothing
        Me.TableAdapterManager.CAVALETESTableAdapter = Nothing
        Me.TableAdapterManager.CLIENTESTableAdapter = Nothing
        Me.TableAdapterManager.COND_PAGAMENTOTableAdapter = Nothing
        Me.TableAdapterManager.CONFIGURACOESTableAdapter = Nothing
        Me.TableAdapterManager.CONTAS_SNCTableAdapter = Nothing
        Me.TableAdapterManager.CORESTableAdapter = Nothing
        Me.TableAdapterManager.DELETEPASSTableAdapter = Nothing
        Me.TableAdapterManager.DEPARTAMENTOSTableAdapter = Nothing
        Me.TableAdapterManager.DESCONTOS_CLIENTES_WORKSTableAdapter = Nothing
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
        Me.TableAdapterManager.ISENCOES_IVATableAdapter = Nothing
        Me.TableAdapterManager.LETRAS_CBTableAdapter = Me.LETRAS_CBTableAdapter
        Me.TableAdapterManager.LETRAS_LNTableAdapter = Me.LETRAS_LNTableAdapter
        Me.TableAdapterManager.LINHA_MAQUINASTableAdapter = Nothing
        Me.TableAdapterManager.LOTES_TEMP_CBTableAdapter = Nothing
        Me.TableAdapterManager.LOTES_TEMP_LNTableAdapter = Nothing
        Me.TableAdapterManager.MAQUINASTableAdapter = Nothing
        Me.TableAdapterManager.MODO_CALCULOTableAdapter = Nothing
        Me.TableAdapterManager.ModulosTableAdapter = Nothing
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
        Me.TableAdapterManager.PAGAMENTOS_COMISSOES_CBTableAdapter = Nothing
        Me.TableAdapterManager.PAGAMENTOS_COMISSOES_LNTableAdapter = Nothing
        Me.TableAdapterManager.PAISESTableAdapter = Nothing
        Me.TableAdapterManager.PERFIL_VD_DOCUMENTOTableAdapter = Nothing
        Me.TableAdapterManager.PRODUTOS_CLIENTESTableAdapter = Nothing
        Me.TableAdapterManager.PRODUTOS_COMPOSTOSTableAdapter = Nothing
        Me.TableAdapterManager.PRODUTOS_FORNECEDORESTableAdapter = Nothing
        Me.TableAdapterManager.PRODUTOSTableAdapter = Nothing
        Me.TableAdapterManager.RECIBOS_CBTableAdapter = Nothing
        Me.TableAdapterManager.RECIBOS_FOR_CBTableAdapter = Nothing
        Me.TableAdapterManager.RECIBOS_FOR_LNTableAdapter = Nothing
        Me.TableAdapterManager.RECIBOS_LNTableAdapter = Nothing
        Me.TableAdapterManager.SMSSTableAdapter = Nothing
        Me.TableAdapterManager.TALAO_DEPOSITO_CBTableAdapter = Nothing
        Me.TableAdapterManager.TALAO_DEPOSITO_LNTableAdapter = Nothing
        Me.TableAdapterManager.TBPRECOS_CBTableAdapter = Nothing
        Me.TableAdapterManager.TBPRECOS_LNTableAdapter = Nothing
        Me.TableAdapterManager.TIPO_MOEDATableAdapter = Nothing
        Me.TableAdapterManager.TIPO_RAPPELTableAdapter = Nothing
        Me.TableAdapterManager.TIPOS_ARTIGOSTableAdapter = Nothing
        Me.TableAdapterManager.TIPOS_CLIENTETableAdapter = Nothing
        Me.TableAdapterManager.TIPOS_DESCONTOSTableAdapter = Nothing
        Me.TableAdapterManager.TIPOS_DOCUMENTOSTableAdapter = Nothing
        Me.TableAdapterManager.TIPOS_IVATableAdapter = Nothing
        Me.TableAdapterManager.TRANSFORM_CBTableAdapter = Nothing
        Me.TableAdapterManager.TRANSFORM_LNTableAdapter = Nothing
        Me.TableAdapterManager.UMEDIDATableAdapter = Nothing
        Me.TableAdapterManager.UpdateOrder = Brirobex.BrirobexDatasetTableAdapters.TableAdapterManager.UpdateOrderOption.InsertUpdateDelete
        Me.TableAdapterManager.VIATURASTableAdapter = Nothing
        Me.TableAdapterManager.ZONASTableAdapter = Nothing
        '
        'BANCOSTableAdapter
        '
        Me.BANCOSTableAdapter.ClearBeforeFill = True
        '
        'LETRAS_LNTableAdapter
        '
        Me.LETRAS_LNTableAdapter.ClearBeforeFill = True
        '
        'LETRAS_CBBindingNavigator
        '
        Me.LETRAS_CBBindingNavigator.AddNewItem = Nothing
        Me.LETRAS_CBBindingNavigator.BindingSource = Me.LETRAS_CBBindingSource
        Me.LETRAS_CBBindingNavigator.CountItem = Nothing
        Me.LETRAS_CBBindingNavigator.DeleteItem = Nothing
        Me.LETRAS_CBBindingNavigator.Dock = System.Windows.Forms.DockStyle.Left
        Me.LETRAS_CBBindingNavigator.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.LETRAS_CBBindingNavigator.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.LETRAS_CBBindingNavigator.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BindingNavigatorAddNewItem, Me.ToolStripButton1, Me.LETRAS_CBBindingNavigatorSaveItem, Me.ToolStripSeparator1, Me.ToolStripButton9, Me.ToolStripButton2, Me.ToolStripSeparator2, Me.ToolStripButton3})
        Me.LETRAS_CBBindingNavigator.Location = New System.Drawing.Point(0, 0)
        Me.LETRAS_CBBindingNavigator.MoveFirstItem = Nothing
        Me.LETRAS_CBBindingNavigator.MoveLastItem = Nothing
        Me.LETRAS_CBBindingNavigator.MoveNextItem = Nothing
        Me.LETRAS_CBBindingNavigator.MovePreviousItem = Nothing
        Me.LETRAS_CBBindingNavigator.Name = "LETRAS_CBBindingNavigator"
        Me.LETRAS_CBBindingNavigator.PositionItem = Nothing
        Me.LETRAS_CBBindingNavigator.Size = New System.Drawing.Size(37, 492)
        Me.LETRAS_CBBindingNavigator.TabIndex = 0
        Me.LETRAS_CBBindingNavigator.Text = "BindingNavigator1"
        '
        'BindingNavigatorAddNewItem
        '
        Me.BindingNavigatorAddNewItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BindingNavigatorAddNewItem.Image = My.Resources.Resources.add
        Me.BindingNavigatorAddNewItem.Name = "BindingNavigatorAddNewItem"
        Me.BindingNavigatorAddNewItem.RightToLeftAutoMirrorImage = True
        Me.BindingNavigatorAddNewItem.Size = New System.Drawing.Size(34, 36)
        Me.BindingNavigatorAddNewItem.Text = "Novo"
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton1.Image = My.Resources.Resources.delete
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(34, 36)
        Me.ToolStripButton1.Text = "Apagar"
        '
        'LETRAS_CBBindingNavigatorSaveItem
        '
        Me.LETRAS_CBBindingNavigatorSaveItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.LETRAS_CBBindingNavigatorSaveItem.Image = My.Resources.Resources.save
        Me.LETRAS_CBBindingNavigatorSaveItem.Name = "LETRAS_CBBindingNavigatorSaveItem"
        Me.LETRAS_CBBindingNavigatorSaveItem.Size = New System.Drawing.Size(34, 36)
        Me.LETRAS_CBBindingNavigatorSaveItem.Text = "Gravar"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(34, 6)
        '
        'ToolStripButton9
        '
        Me.ToolStripButton9.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton9.Image = My.Resources.Resources.mydocuments
        Me.ToolStripButton9.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton9.Name = "ToolStripButton9"
        Me.ToolStripButton9.Size = New System.Drawing.Size(34, 36)
        Me.ToolStripButton9.Text = "Letras em Carteira"
        '
        'ToolStripButton2
        '
        Me.ToolStripButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton2.Image = My.Resources.Resources.printer1
        Me.ToolStripButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.ToolStripButton2.Size = New System.Drawing.Size(34, 36)
        Me.ToolStripButton2.Text = "Imprimir"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(34, 6)
        '
        'ToolStripButton3
        '
        Me.ToolStripButton3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton3.Image = My.Resources.Resources.cancel
        Me.ToolStripButton3.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton3.Name = "ToolStripButton3"
        Me.ToolStripButton3.Size = New System.Drawing.Size(34, 36)
        Me.ToolStripButton3.Text = "Cancelar"
        '
        'LETRAS_CBDataGridView
        '
        Me.LETRAS_CBDataGridView.AllowUserToAddRows = False
        Me.LETRAS_CBDataGridView.AllowUserToDeleteRows = False
        Me.LETRAS_CBDataGridView.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.Beige
        Me.LETRAS_CBDataGridView.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.LETRAS_CBDataGridView.AutoGenerateColumns = False
        Me.LETRAS_CBDataGridView.BackgroundColor = System.Drawing.SystemColors.Control
        Me.LETRAS_CBDataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.LETRAS_CBDataGridView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn1, Me.DataGridViewTextBoxColumn2, Me.DataGridViewTextBoxColumn7, Me.DataGridViewTextBoxColumn3, Me.DataGridViewTextBoxColumn4, Me.DataGridViewTextBoxColumn5, Me.DataGridViewTextBoxColumn6})
        Me.LETRAS_CBDataGridView.DataSource = Me.LETRAS_CBBindingSource
        Me.LETRAS_CBDataGridView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LETRAS_CBDataGridView.Location = New System.Drawing.Point(37, 0)
        Me.LETRAS_CBDataGridView.MultiSelect = False
        Me.LETRAS_CBDataGridView.Name = "LETRAS_CBDataGridView"
        Me.LETRAS_CBDataGridView.ReadOnly = True
        Me.LETRAS_CBDataGridView.RowHeadersVisible = False
        Me.LETRAS_CBDataGridView.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.LETRAS_CBDataGridView.Size = New System.Drawing.Size(551, 492)
        Me.LETRAS_CBDataGridView.TabIndex = 1
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.DataPropertyName = "ID"
        Me.DataGridViewTextBoxColumn1.HeaderText = "ID"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        Me.DataGridViewTextBoxColumn1.Visible = False
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.DataPropertyName = "Codigo"
        Me.DataGridViewTextBoxColumn2.HeaderText = "Codigo"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        '
        'DataGridViewTextBoxColumn7
        '
        Me.DataGridViewTextBoxColumn7.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn7.DataPropertyName = "Cliente"
        Me.DataGridViewTextBoxColumn7.HeaderText = "Cliente"
        Me.DataGridViewTextBoxColumn7.Name = "DataGridViewTextBoxColumn7"
        Me.DataGridViewTextBoxColumn7.ReadOnly = True
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.DataPropertyName = "DataLetra"
        DataGridViewCellStyle2.Format = "d"
        Me.DataGridViewTextBoxColumn3.DefaultCellStyle = DataGridViewCellStyle2
        Me.DataGridViewTextBoxColumn3.HeaderText = "Data"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.ReadOnly = True
        Me.DataGridViewTextBoxColumn3.Width = 80
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.DataPropertyName = "DataVencimento"
        DataGridViewCellStyle3.Format = "d"
        Me.DataGridViewTextBoxColumn4.DefaultCellStyle = DataGridViewCellStyle3
        Me.DataGridViewTextBoxColumn4.HeaderText = "Vencimento"
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.ReadOnly = True
        Me.DataGridViewTextBoxColumn4.Width = 80
        '
        'DataGridViewTextBoxColumn5
        '
        Me.DataGridViewTextBoxColumn5.DataPropertyName = "Valor"
        Me.DataGridViewTextBoxColumn5.HeaderText = "Valor"
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.ReadOnly = True
        Me.DataGridViewTextBoxColumn5.Width = 80
        '
        'DataGridViewTextBoxColumn6
        '
        Me.DataGridViewTextBoxColumn6.DataPropertyName = "Banco"
        Me.DataGridViewTextBoxColumn6.HeaderText = "Banco"
        Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        Me.DataGridViewTextBoxColumn6.ReadOnly = True
        Me.DataGridViewTextBoxColumn6.Visible = False
        '
        'LETRAS_LNBindingSource
        '
        Me.LETRAS_LNBindingSource.DataMember = "LETRAS_CB_LETRAS_LN"
        Me.LETRAS_LNBindingSource.DataSource = Me.LETRAS_CBBindingSource
        '
        'LETRAS_LNDataGridView
        '
        Me.LETRAS_LNDataGridView.AllowUserToAddRows = False
        Me.LETRAS_LNDataGridView.AllowUserToDeleteRows = False
        Me.LETRAS_LNDataGridView.AllowUserToResizeRows = False
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.Beige
        Me.LETRAS_LNDataGridView.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle4
        Me.LETRAS_LNDataGridView.AutoGenerateColumns = False
        Me.LETRAS_LNDataGridView.BackgroundColor = System.Drawing.SystemColors.Control
        Me.LETRAS_LNDataGridView.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.LETRAS_LNDataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.LETRAS_LNDataGridView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn8, Me.DataGridViewTextBoxColumn9, Me.DataGridViewTextBoxColumn10, Me.DataGridViewTextBoxColumn11, Me.DataGridViewTextBoxColumn12, Me.DataGridViewTextBoxColumn13, Me.DataGridViewTextBoxColumn14, Me.DataGridViewTextBoxColumn15, Me.DataGridViewTextBoxColumn16, Me.DataGridViewTextBoxColumn17})
        Me.LETRAS_LNDataGridView.DataSource = Me.LETRAS_LNBindingSource
        Me.LETRAS_LNDataGridView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LETRAS_LNDataGridView.Location = New System.Drawing.Point(0, 25)
        Me.LETRAS_LNDataGridView.MultiSelect = False
        Me.LETRAS_LNDataGridView.Name = "LETRAS_LNDataGridView"
        Me.LETRAS_LNDataGridView.ReadOnly = True
        Me.LETRAS_LNDataGridView.RowHeadersVisible = False
        Me.LETRAS_LNDataGridView.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.LETRAS_LNDataGridView.Size = New System.Drawing.Size(498, 206)
        Me.LETRAS_LNDataGridView.TabIndex = 2
        '
        'DataGridViewTextBoxColumn8
        '
        Me.DataGridViewTextBoxColumn8.DataPropertyName = "ID"
        Me.DataGridViewTextBoxColumn8.HeaderText = "ID"
        Me.DataGridViewTextBoxColumn8.Name = "DataGridViewTextBoxColumn8"
        Me.DataGridViewTextBoxColumn8.ReadOnly = True
        Me.DataGridViewTextBoxColumn8.Visible = False
        '
        'DataGridViewTextBoxColumn9
        '
        Me.DataGridViewTextBoxColumn9.DataPropertyName = "ID_CB"
        Me.DataGridViewTextBoxColumn9.HeaderText = "ID_CB"
        Me.DataGridViewTextBoxColumn9.Name = "DataGridViewTextBoxColumn9"
        Me.DataGridViewTextBoxColumn9.ReadOnly = True
        Me.DataGridViewTextBoxColumn9.Visible = False
        '
        'DataGridViewTextBoxColumn10
        '
        Me.DataGridViewTextBoxColumn10.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn10.DataPropertyName = "Codigo"
        Me.DataGridViewTextBoxColumn10.HeaderText = "Codigo"
        Me.DataGridViewTextBoxColumn10.Name = "DataGridViewTextBoxColumn10"
        Me.DataGridViewTextBoxColumn10.ReadOnly = True
        '
        'DataGridViewTextBoxColumn11
        '
        Me.DataGridViewTextBoxColumn11.DataPropertyName = "DataLetra"
        DataGridViewCellStyle5.Format = "d"
        Me.DataGridViewTextBoxColumn11.DefaultCellStyle = DataGridViewCellStyle5
        Me.DataGridViewTextBoxColumn11.HeaderText = "Data"
        Me.DataGridViewTextBoxColumn11.Name = "DataGridViewTextBoxColumn11"
        Me.DataGridViewTextBoxColumn11.ReadOnly = True
        '
        'DataGridViewTextBoxColumn12
        '
        Me.DataGridViewTextBoxColumn12.DataPropertyName = "DataVencimento"
        DataGridViewCellStyle6.Format = "d"
        Me.DataGridViewTextBoxColumn12.DefaultCellStyle = DataGridViewCellStyle6
        Me.DataGridViewTextBoxColumn12.HeaderText = "Vencimento"
        Me.DataGridViewTextBoxColumn12.Name = "DataGridViewTextBoxColumn12"
        Me.DataGridViewTextBoxColumn12.ReadOnly = True
        '
        'DataGridViewTextBoxColumn13
        '
        Me.DataGridViewTextBoxColumn13.DataPropertyName = "Valor"
        DataGridViewCellStyle7.Format = "C2"
        Me.DataGridViewTextBoxColumn13.DefaultCellStyle = DataGridViewCellStyle7
        Me.DataGridViewTextBoxColumn13.HeaderText = "Valor"
        Me.DataGridViewTextBoxColumn13.Name = "DataGridViewTextBoxColumn13"
        Me.DataGridViewTextBoxColumn13.ReadOnly = True
        '
        'DataGridViewTextBoxColumn14
        '
        Me.DataGridViewTextBoxColumn14.DataPropertyName = "NumCheque"
        Me.DataGridViewTextBoxColumn14.HeaderText = "NumCheque"
        Me.DataGridViewTextBoxColumn14.Name = "DataGridViewTextBoxColumn14"
        Me.DataGridViewTextBoxColumn14.ReadOnly = True
        Me.DataGridViewTextBoxColumn14.Visible = False
        '
        'DataGridViewTextBoxColumn15
        '
        Me.DataGridViewTextBoxColumn15.DataPropertyName = "DataCheque"
        Me.DataGridViewTextBoxColumn15.HeaderText = "DataCheque"
        Me.DataGridViewTextBoxColumn15.Name = "DataGridViewTextBoxColumn15"
        Me.DataGridViewTextBoxColumn15.ReadOnly = True
        Me.DataGridViewTextBoxColumn15.Visible = False
        '
        'DataGridViewTextBoxColumn16
        '
        Me.DataGridViewTextBoxColumn16.DataPropertyName = "BancoCheque"
        Me.DataGridViewTextBoxColumn16.HeaderText = "BancoCheque"
        Me.DataGridViewTextBoxColumn16.Name = "DataGridViewTextBoxColumn16"
        Me.DataGridViewTextBoxColumn16.ReadOnly = True
        Me.DataGridViewTextBoxColumn16.Visible = False
        '
        'DataGridViewTextBoxColumn17
        '
        Me.DataGridViewTextBoxColumn17.DataPropertyName = "ValorCheque"
        Me.DataGridViewTextBoxColumn17.HeaderText = "ValorCheque"
        Me.DataGridViewTextBoxColumn17.Name = "DataGridViewTextBoxColumn17"
        Me.DataGridViewTextBoxColumn17.ReadOnly = True
        Me.DataGridViewTextBoxColumn17.Visible = False
        '
        'IDTextBox
        '
        Me.IDTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.LETRAS_CBBindingSource, "ID", True))
        Me.IDTextBox.Location = New System.Drawing.Point(185, 22)
        Me.IDTextBox.Name = "IDTextBox"
        Me.IDTextBox.ReadOnly = True
        Me.IDTextBox.Size = New System.Drawing.Size(33, 20)
        Me.IDTextBox.TabIndex = 4
        '
        'CodigoTextBox
        '
        Me.CodigoTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.LETRAS_CBBindingSource, "Codigo", True))
        Me.CodigoTextBox.Location = New System.Drawing.Point(157, 22)
        Me.CodigoTextBox.Name = "CodigoTextBox"
        Me.CodigoTextBox.Size = New System.Drawing.Size(200, 20)
        Me.CodigoTextBox.TabIndex = 6
        '
        'DataLetraDateTimePicker
        '
        Me.DataLetraDateTimePicker.DataBindings.Add(New System.Windows.Forms.Binding("Value", Me.LETRAS_CBBindingSource, "DataLetra", True))
        Me.DataLetraDateTimePicker.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DataLetraDateTimePicker.Location = New System.Drawing.Point(157, 48)
        Me.DataLetraDateTimePicker.Name = "DataLetraDateTimePicker"
        Me.DataLetraDateTimePicker.Size = New System.Drawing.Size(97, 20)
        Me.DataLetraDateTimePicker.TabIndex = 8
        '
        'DataVencimentoDateTimePicker
        '
        Me.DataVencimentoDateTimePicker.DataBindings.Add(New System.Windows.Forms.Binding("Value", Me.LETRAS_CBBindingSource, "DataVencimento", True))
        Me.DataVencimentoDateTimePicker.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DataVencimentoDateTimePicker.Location = New System.Drawing.Point(381, 48)
        Me.DataVencimentoDateTimePicker.Name = "DataVencimentoDateTimePicker"
        Me.DataVencimentoDateTimePicker.Size = New System.Drawing.Size(97, 20)
        Me.DataVencimentoDateTimePicker.TabIndex = 10
        '
        'ValorTextBox
        '
        Me.ValorTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.LETRAS_CBBindingSource, "Valor", True))
        Me.ValorTextBox.Location = New System.Drawing.Point(157, 100)
        Me.ValorTextBox.Name = "ValorTextBox"
        Me.ValorTextBox.Size = New System.Drawing.Size(200, 20)
        Me.ValorTextBox.TabIndex = 12
        '
        'BancoComboBox
        '
        Me.BancoComboBox.DataBindings.Add(New System.Windows.Forms.Binding("SelectedValue", Me.LETRAS_CBBindingSource, "Banco", True))
        Me.BancoComboBox.DataSource = Me.BANCOSBindingSource
        Me.BancoComboBox.DisplayMember = "Nome"
        Me.BancoComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.BancoComboBox.FormattingEnabled = True
        Me.BancoComboBox.Location = New System.Drawing.Point(157, 126)
        Me.BancoComboBox.Name = "BancoComboBox"
        Me.BancoComboBox.Size = New System.Drawing.Size(200, 21)
        Me.BancoComboBox.TabIndex = 14
        Me.BancoComboBox.ValueMember = "Nome"
        '
        'BANCOSBindingSource
        '
        Me.BANCOSBindingSource.DataMember = "BANCOS"
        Me.BANCOSBindingSource.DataSource = Me.BrirobexDataset
        '
        'ClienteTextBox
        '
        Me.ClienteTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.LETRAS_CBBindingSource, "Cliente", True))
        Me.ClienteTextBox.Location = New System.Drawing.Point(157, 74)
        Me.ClienteTextBox.Name = "ClienteTextBox"
        Me.ClienteTextBox.ReadOnly = True
        Me.ClienteTextBox.Size = New System.Drawing.Size(383, 20)
        Me.ClienteTextBox.TabIndex = 16
        '
        'IDTextBox1
        '
        Me.IDTextBox1.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.LETRAS_LNBindingSource, "ID", True))
        Me.IDTextBox1.Location = New System.Drawing.Point(150, 38)
        Me.IDTextBox1.Name = "IDTextBox1"
        Me.IDTextBox1.ReadOnly = True
        Me.IDTextBox1.Size = New System.Drawing.Size(30, 20)
        Me.IDTextBox1.TabIndex = 18
        '
        'ID_CBTextBox
        '
        Me.ID_CBTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.LETRAS_LNBindingSource, "ID_CB", True))
        Me.ID_CBTextBox.Location = New System.Drawing.Point(186, 38)
        Me.ID_CBTextBox.Name = "ID_CBTextBox"
        Me.ID_CBTextBox.ReadOnly = True
        Me.ID_CBTextBox.Size = New System.Drawing.Size(31, 20)
        Me.ID_CBTextBox.TabIndex = 20
        '
        'CodigoTextBox1
        '
        Me.CodigoTextBox1.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.LETRAS_LNBindingSource, "Codigo", True))
        Me.CodigoTextBox1.Location = New System.Drawing.Point(120, 38)
        Me.CodigoTextBox1.Name = "CodigoTextBox1"
        Me.CodigoTextBox1.Size = New System.Drawing.Size(200, 20)
        Me.CodigoTextBox1.TabIndex = 22
        '
        'DataLetraDateTimePicker1
        '
        Me.DataLetraDateTimePicker1.DataBindings.Add(New System.Windows.Forms.Binding("Value", Me.LETRAS_LNBindingSource, "DataLetra", True))
        Me.DataLetraDateTimePicker1.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DataLetraDateTimePicker1.Location = New System.Drawing.Point(120, 64)
        Me.DataLetraDateTimePicker1.Name = "DataLetraDateTimePicker1"
        Me.DataLetraDateTimePicker1.Size = New System.Drawing.Size(97, 20)
        Me.DataLetraDateTimePicker1.TabIndex = 24
        '
        'DataVencimentoDateTimePicker1
        '
        Me.DataVencimentoDateTimePicker1.DataBindings.Add(New System.Windows.Forms.Binding("Value", Me.LETRAS_LNBindingSource, "DataVencimento", True))
        Me.DataVencimentoDateTimePicker1.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DataVencimentoDateTimePicker1.Location = New System.Drawing.Point(326, 64)
        Me.DataVencimentoDateTimePicker1.Name = "DataVencimentoDateTimePicker1"
        Me.DataVencimentoDateTimePicker1.Size = New System.Drawing.Size(97, 20)
        Me.DataVencimentoDateTimePicker1.TabIndex = 26
        '
        'ValorTextBox1
        '
        Me.ValorTextBox1.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.LETRAS_LNBindingSource, "Valor", True))
        Me.ValorTextBox1.Location = New System.Drawing.Point(120, 90)
        Me.ValorTextBox1.Name = "ValorTextBox1"
        Me.ValorTextBox1.Size = New System.Drawing.Size(200, 20)
        Me.ValorTextBox1.TabIndex = 28
        '
        'NumChequeTextBox
        '
        Me.NumChequeTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.LETRAS_LNBindingSource, "NumCheque", True))
        Me.NumChequeTextBox.Location = New System.Drawing.Point(120, 116)
        Me.NumChequeTextBox.Name = "NumChequeTextBox"
        Me.NumChequeTextBox.Size = New System.Drawing.Size(200, 20)
        Me.NumChequeTextBox.TabIndex = 30
        '
        'DataChequeDateTimePicker
        '
        Me.DataChequeDateTimePicker.DataBindings.Add(New System.Windows.Forms.Binding("Value", Me.LETRAS_LNBindingSource, "DataCheque", True))
        Me.DataChequeDateTimePicker.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DataChequeDateTimePicker.Location = New System.Drawing.Point(120, 142)
        Me.DataChequeDateTimePicker.Name = "DataChequeDateTimePicker"
        Me.DataChequeDateTimePicker.Size = New System.Drawing.Size(97, 20)
        Me.DataChequeDateTimePicker.TabIndex = 32
        '
        'BancoChequeComboBox
        '
        Me.BancoChequeComboBox.DataBindings.Add(New System.Windows.Forms.Binding("SelectedValue", Me.LETRAS_LNBindingSource, "BancoCheque", True))
        Me.BancoChequeComboBox.DataSource = Me.BANCOSBindingSource1
        Me.BancoChequeComboBox.DisplayMember = "Nome"
        Me.BancoChequeComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.BancoChequeComboBox.FormattingEnabled = True
        Me.BancoChequeComboBox.Location = New System.Drawing.Point(120, 168)
        Me.BancoChequeComboBox.Name = "BancoChequeComboBox"
        Me.BancoChequeComboBox.Size = New System.Drawing.Size(200, 21)
        Me.BancoChequeComboBox.TabIndex = 34
        Me.BancoChequeComboBox.ValueMember = "Nome"
        '
        'BANCOSBindingSource1
        '
        Me.BANCOSBindingSource1.DataMember = "BANCOS"
        Me.BANCOSBindingSource1.DataSource = Me.BrirobexDataset
        '
        'ValorChequeTextBox
        '
        Me.ValorChequeTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.LETRAS_LNBindingSource, "ValorCheque", True))
        Me.ValorChequeTextBox.Location = New System.Drawing.Point(120, 195)
        Me.ValorChequeTextBox.Name = "ValorChequeTextBox"
        Me.ValorChequeTextBox.Size = New System.Drawing.Size(200, 20)
        Me.ValorChequeTextBox.TabIndex = 36
        '
        'GroupPanel1
        '
        Me.GroupPanel1.CanvasColor = System.Drawing.SystemColors.Control
        Me.GroupPanel1.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.GroupPanel1.Controls.Add(Me.LETRAS_LNDataGridView)
        Me.GroupPanel1.Controls.Add(Me.ToolStrip1)
        Me.GroupPanel1.Controls.Add(Me.ValorChequeTextBox)
        Me.GroupPanel1.Controls.Add(ValorChequeLabel)
        Me.GroupPanel1.Controls.Add(Me.BancoChequeComboBox)
        Me.GroupPanel1.Controls.Add(BancoChequeLabel)
        Me.GroupPanel1.Controls.Add(CodigoLabel1)
        Me.GroupPanel1.Controls.Add(Me.DataChequeDateTimePicker)
        Me.GroupPanel1.Controls.Add(Me.CodigoTextBox1)
        Me.GroupPanel1.Controls.Add(DataChequeLabel)
        Me.GroupPanel1.Controls.Add(DataLetraLabel1)
        Me.GroupPanel1.Controls.Add(Me.NumChequeTextBox)
        Me.GroupPanel1.Controls.Add(Me.DataLetraDateTimePicker1)
        Me.GroupPanel1.Controls.Add(NumChequeLabel)
        Me.GroupPanel1.Controls.Add(DataVencimentoLabel1)
        Me.GroupPanel1.Controls.Add(Me.ValorTextBox1)
        Me.GroupPanel1.Controls.Add(Me.DataVencimentoDateTimePicker1)
        Me.GroupPanel1.Controls.Add(ValorLabel1)
        Me.GroupPanel1.Controls.Add(Me.IDTextBox1)
        Me.GroupPanel1.Controls.Add(Me.ID_CBTextBox)
        Me.GroupPanel1.Location = New System.Drawing.Point(62, 172)
        Me.GroupPanel1.Name = "GroupPanel1"
        Me.GroupPanel1.Size = New System.Drawing.Size(504, 252)
        '
        '
        '
        Me.GroupPanel1.Style.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.GroupPanel1.Style.BackColorGradientAngle = 90
        Me.GroupPanel1.Style.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.GroupPanel1.Style.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.[Single]
        Me.GroupPanel1.Style.BorderBottomWidth = 1
        Me.GroupPanel1.Style.BorderColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.GroupPanel1.Style.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.[Single]
        Me.GroupPanel1.Style.BorderLeftWidth = 1
        Me.GroupPanel1.Style.BorderRight = DevComponents.DotNetBar.eStyleBorderType.[Single]
        Me.GroupPanel1.Style.BorderRightWidth = 1
        Me.GroupPanel1.Style.BorderTop = DevComponents.DotNetBar.eStyleBorderType.[Single]
        Me.GroupPanel1.Style.BorderTopWidth = 1
        Me.GroupPanel1.Style.CornerDiameter = 4
        Me.GroupPanel1.Style.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
        Me.GroupPanel1.Style.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.GroupPanel1.Style.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.GroupPanel1.Style.TextLineAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Near
        '
        '
        '
        Me.GroupPanel1.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.GroupPanel1.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.GroupPanel1.TabIndex = 37
        Me.GroupPanel1.Text = "Reformas de Letras"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton4, Me.ToolStripButton5, Me.ToolStripButton6, Me.ToolStripSeparator3, Me.ToolStripButton7, Me.ToolStripSeparator4, Me.ToolStripButton8})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(498, 25)
        Me.ToolStrip1.TabIndex = 37
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripButton4
        '
        Me.ToolStripButton4.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton4.Image = My.Resources.Resources.add
        Me.ToolStripButton4.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton4.Name = "ToolStripButton4"
        Me.ToolStripButton4.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton4.Text = "Nova"
        '
        'ToolStripButton5
        '
        Me.ToolStripButton5.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton5.Image = My.Resources.Resources.delete
        Me.ToolStripButton5.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton5.Name = "ToolStripButton5"
        Me.ToolStripButton5.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton5.Text = "Apagar"
        '
        'ToolStripButton6
        '
        Me.ToolStripButton6.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton6.Image = My.Resources.Resources.save
        Me.ToolStripButton6.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton6.Name = "ToolStripButton6"
        Me.ToolStripButton6.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton6.Text = "Gravar"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripButton7
        '
        Me.ToolStripButton7.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton7.Image = My.Resources.Resources.printer2
        Me.ToolStripButton7.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton7.Name = "ToolStripButton7"
        Me.ToolStripButton7.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton7.Text = "Imprimir"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripButton8
        '
        Me.ToolStripButton8.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton8.Image = My.Resources.Resources.cancel
        Me.ToolStripButton8.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton8.Name = "ToolStripButton8"
        Me.ToolStripButton8.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton8.Text = "Cancelar"
        '
        'BancosTableAdapter1
        '
        Me.BancosTableAdapter1.ClearBeforeFill = True
        '
        'ButtonX1
        '
        Me.ButtonX1.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButtonX1.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.ButtonX1.Location = New System.Drawing.Point(544, 73)
        Me.ButtonX1.Name = "ButtonX1"
        Me.ButtonX1.Size = New System.Drawing.Size(22, 23)
        Me.ButtonX1.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ButtonX1.TabIndex = 38
        Me.ButtonX1.Text = "?"
        '
        'CriadoTextBox
        '
        Me.CriadoTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.LETRAS_CBBindingSource, "Criado", True))
        Me.CriadoTextBox.Location = New System.Drawing.Point(118, 433)
        Me.CriadoTextBox.Name = "CriadoTextBox"
        Me.CriadoTextBox.ReadOnly = True
        Me.CriadoTextBox.Size = New System.Drawing.Size(448, 20)
        Me.CriadoTextBox.TabIndex = 39
        '
        'ModificadoTextBox
        '
        Me.ModificadoTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.LETRAS_CBBindingSource, "Modificado", True))
        Me.ModificadoTextBox.Location = New System.Drawing.Point(118, 459)
        Me.ModificadoTextBox.Name = "ModificadoTextBox"
        Me.ModificadoTextBox.ReadOnly = True
        Me.ModificadoTextBox.Size = New System.Drawing.Size(448, 20)
        Me.ModificadoTextBox.TabIndex = 40
        '
        'Letras
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(588, 492)
        Me.Controls.Add(Me.LETRAS_CBDataGridView)
        Me.Controls.Add(ModificadoLabel)
        Me.Controls.Add(Me.ModificadoTextBox)
        Me.Controls.Add(CriadoLabel)
        Me.Controls.Add(Me.CriadoTextBox)
        Me.Controls.Add(Me.ButtonX1)
        Me.Controls.Add(Me.GroupPanel1)
        Me.Controls.Add(CodigoLabel)
        Me.Controls.Add(Me.CodigoTextBox)
        Me.Controls.Add(DataLetraLabel)
        Me.Controls.Add(Me.DataLetraDateTimePicker)
        Me.Controls.Add(DataVencimentoLabel)
        Me.Controls.Add(Me.DataVencimentoDateTimePicker)
        Me.Controls.Add(ValorLabel)
        Me.Controls.Add(Me.ValorTextBox)
        Me.Controls.Add(BancoLabel)
        Me.Controls.Add(Me.BancoComboBox)
        Me.Controls.Add(ClienteLabel)
        Me.Controls.Add(Me.ClienteTextBox)
        Me.Controls.Add(Me.LETRAS_CBBindingNavigator)
        Me.Controls.Add(Me.IDTextBox)
        Me.DoubleBuffered = True
        Me.Name = "Letras"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Letras"
        CType(Me.BrirobexDataset, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LETRAS_CBBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LETRAS_CBBindingNavigator, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LETRAS_CBBindingNavigator.ResumeLayout(False)
        Me.LETRAS_CBBindingNavigator.PerformLayout()
        CType(Me.LETRAS_CBDataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LETRAS_LNBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LETRAS_LNDataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BANCOSBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BANCOSBindingSource1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupPanel1.ResumeLayout(False)
        Me.GroupPanel1.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BrirobexDataset As Brirobex.BrirobexDataset
    Friend WithEvents LETRAS_CBBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents LETRAS_CBTableAdapter As Brirobex.BrirobexDatasetTableAdapters.LETRAS_CBTableAdapter
    Friend WithEvents TableAdapterManager As Brirobex.BrirobexDatasetTableAdapters.TableAdapterManager
    Friend WithEvents LETRAS_CBBindingNavigator As System.Windows.Forms.BindingNavigator
    Friend WithEvents BindingNavigatorAddNewItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents LETRAS_CBBindingNavigatorSaveItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton3 As System.Windows.Forms.ToolStripButton
    Friend WithEvents LETRAS_CBDataGridView As System.Windows.Forms.DataGridView
    Friend WithEvents LETRAS_LNTableAdapter As Brirobex.BrirobexDatasetTableAdapters.LETRAS_LNTableAdapter
    Friend WithEvents LETRAS_LNBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents LETRAS_LNDataGridView As System.Windows.Forms.DataGridView
    Friend WithEvents IDTextBox As System.Windows.Forms.TextBox
    Friend WithEvents CodigoTextBox As System.Windows.Forms.TextBox
    Friend WithEvents DataLetraDateTimePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents DataVencimentoDateTimePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents ValorTextBox As System.Windows.Forms.TextBox
    Friend WithEvents BancoComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents ClienteTextBox As System.Windows.Forms.TextBox
    Friend WithEvents IDTextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents ID_CBTextBox As System.Windows.Forms.TextBox
    Friend WithEvents CodigoTextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents DataLetraDateTimePicker1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents DataVencimentoDateTimePicker1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents ValorTextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents NumChequeTextBox As System.Windows.Forms.TextBox
    Friend WithEvents DataChequeDateTimePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents BancoChequeComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents ValorChequeTextBox As System.Windows.Forms.TextBox
    Friend WithEvents GroupPanel1 As DevComponents.DotNetBar.Controls.GroupPanel
    Friend WithEvents BANCOSTableAdapter As Brirobex.BrirobexDatasetTableAdapters.BANCOSTableAdapter
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripButton4 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton5 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton6 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton7 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton8 As System.Windows.Forms.ToolStripButton
    Friend WithEvents BANCOSBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents BANCOSBindingSource1 As System.Windows.Forms.BindingSource
    Friend WithEvents BancosTableAdapter1 As Brirobex.BrirobexDatasetTableAdapters.BANCOSTableAdapter
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn8 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn9 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn10 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn11 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn12 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn13 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn14 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn15 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn16 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn17 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ButtonX1 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents CriadoTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ModificadoTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ToolStripButton9 As System.Windows.Forms.ToolStripButton
End Class
