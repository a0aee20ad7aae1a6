Partial Class Configuracoes
    Inherits DevComponents.DotNetBar.Office2007Form

    Public Sub New()
        InitializeComponent()
    End Sub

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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.TextBox5 = New System.Windows.Forms.TextBox()
        Me.IDTextBox = New System.Windows.Forms.TextBox()
        Me.DELPASSTextBox = New System.Windows.Forms.TextBox()
        Me.BindingNavigator5 = New System.Windows.Forms.BindingNavigator(Me.components)
        Me.ToolStripButton9 = New System.Windows.Forms.ToolStripButton()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.DescontosTotaisCheckBox = New System.Windows.Forms.CheckBox()
        Me.DescontosTProdCheckBox = New System.Windows.Forms.CheckBox()
        Me.chkMemPrice = New System.Windows.Forms.CheckBox()
        Me.CheckBox3 = New System.Windows.Forms.CheckBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txtNewCodigoCredito = New System.Windows.Forms.TextBox()
        Me.txtCodigoCredito = New System.Windows.Forms.TextBox()
        Me.TextBox15 = New System.Windows.Forms.TextBox()
        Me.TextBox16 = New System.Windows.Forms.TextBox()
        Me.CheckBox4 = New System.Windows.Forms.CheckBox()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.txtDBClienteNew = New System.Windows.Forms.TextBox()
        Me.txtDBCliente = New System.Windows.Forms.TextBox()
        Me.TextBox17 = New System.Windows.Forms.TextBox()
        Me.TextBox18 = New System.Windows.Forms.TextBox()
        Me.BloqCliAutoLmCreditoCheckBox = New System.Windows.Forms.CheckBox()
        Me.CheckBox5 = New System.Windows.Forms.CheckBox()
        Me.GroupBox11 = New System.Windows.Forms.GroupBox()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.TextBox7 = New System.Windows.Forms.TextBox()
        Me.TextBox19 = New System.Windows.Forms.TextBox()
        Me.TextBox20 = New System.Windows.Forms.TextBox()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.ModulosBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.ModulosTableAdapter = New Brirobex.BrirobexDatasetTableAdapters.ModulosTableAdapter()
        Me.CertificacaoAbril2012CheckBox = New System.Windows.Forms.CheckBox()
        Me.Certificacao2011CheckBox = New System.Windows.Forms.CheckBox()
        Me.UpdatesAnuaisCheckBox = New System.Windows.Forms.CheckBox()
        Me.AssRemotaCheckBox = New System.Windows.Forms.CheckBox()
        Me.AssTelefoneCheckBox = New System.Windows.Forms.CheckBox()
        Me.Modulo6CheckBox = New System.Windows.Forms.CheckBox()
        Me.Modulo5CheckBox = New System.Windows.Forms.CheckBox()
        Me.Modulo4CheckBox = New System.Windows.Forms.CheckBox()
        Me.Modulo3CheckBox = New System.Windows.Forms.CheckBox()
        Me.Modulo2CheckBox = New System.Windows.Forms.CheckBox()
        Me.Modulo1CCheckBox = New System.Windows.Forms.CheckBox()
        Me.Modulo1BCheckBox = New System.Windows.Forms.CheckBox()
        Me.Modulo1ACheckBox = New System.Windows.Forms.CheckBox()
        Me.Modulo1CheckBox = New System.Windows.Forms.CheckBox()
        Me.GroupBox12 = New System.Windows.Forms.GroupBox()
        Me.Descricao14Label1 = New System.Windows.Forms.Label()
        Me.Descricao13Label1 = New System.Windows.Forms.Label()
        Me.Descricao12Label1 = New System.Windows.Forms.Label()
        Me.Descricao11Label1 = New System.Windows.Forms.Label()
        Me.Descricao10Label1 = New System.Windows.Forms.Label()
        Me.Descricao9Label1 = New System.Windows.Forms.Label()
        Me.Descricao8Label1 = New System.Windows.Forms.Label()
        Me.Descricao7Label1 = New System.Windows.Forms.Label()
        Me.Descricao6Label1 = New System.Windows.Forms.Label()
        Me.Descricao5Label1 = New System.Windows.Forms.Label()
        Me.Descricao4Label1 = New System.Windows.Forms.Label()
        Me.Descricao3Label1 = New System.Windows.Forms.Label()
        Me.Descricao2Label1 = New System.Windows.Forms.Label()
        Me.Descricao1Label1 = New System.Windows.Forms.Label()
        Me.CheckBox6 = New System.Windows.Forms.CheckBox()
        Me.GroupBox13 = New System.Windows.Forms.GroupBox()
        Me.TextBox21 = New System.Windows.Forms.TextBox()
        Me.TextBox22 = New System.Windows.Forms.TextBox()
        Me.TextBox23 = New System.Windows.Forms.TextBox()
        Me.TextBox24 = New System.Windows.Forms.TextBox()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.BrirobexDataSet = New Brirobex.BrirobexDataset()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.PRODUTOSBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.PRODUTOSTableAdapter = New Brirobex.BrirobexDatasetTableAdapters.PRODUTOSTableAdapter()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.ABRVDOCSBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.ABRVDOCSTableAdapter = New Brirobex.BrirobexDatasetTableAdapters.ABRVDOCSTableAdapter()
        Me.BindingNavigator1 = New System.Windows.Forms.BindingNavigator(Me.components)
        Me.ToolStripButton7 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton8 = New System.Windows.Forms.ToolStripButton()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.ABRVDOCSBindingNavigator = New System.Windows.Forms.BindingNavigator(Me.components)
        Me.ABRVDOCSBindingNavigatorSaveItem = New System.Windows.Forms.ToolStripButton()
        Me.DELETEPASSBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.DELETEPASSTableAdapter = New Brirobex.BrirobexDatasetTableAdapters.DELETEPASSTableAdapter()
        Me.CONFIGURACOESBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.CONFIGURACOESTableAdapter = New Brirobex.BrirobexDatasetTableAdapters.CONFIGURACOESTableAdapter()
        Me.Usar_PlanningCheckBox = New System.Windows.Forms.CheckBox()
        Me.FolderDialog = New System.Windows.Forms.FolderBrowserDialog()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.TextBox4 = New System.Windows.Forms.TextBox()
        Me.BindingNavigator4 = New System.Windows.Forms.BindingNavigator(Me.components)
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton10 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton11 = New System.Windows.Forms.ToolStripButton()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.TextBox12 = New System.Windows.Forms.TextBox()
        Me.TIPOS_DOCUMENTOSBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.TIPOS_DOCUMENTOSTableAdapter = New Brirobex.BrirobexDatasetTableAdapters.TIPOS_DOCUMENTOSTableAdapter()
        Me.TIPOS_DOCUMENTOSDataGridView = New System.Windows.Forms.DataGridView()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.LocReportsTextBox = New System.Windows.Forms.TextBox()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.LocReportsExpressTextBox = New System.Windows.Forms.TextBox()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.chkGuardaLinha = New System.Windows.Forms.CheckBox()
        Me.TableAdapterManager = New Brirobex.BrirobexDatasetTableAdapters.TableAdapterManager()
        Me.TabPage7 = New System.Windows.Forms.TabPage()
        Me.BindingNavigator3 = New System.Windows.Forms.BindingNavigator(Me.components)
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton6 = New System.Windows.Forms.ToolStripButton()
        Me.ContabilidadeComboBox = New System.Windows.Forms.ComboBox()
        Me.LigarContabilidadeCheckBox = New System.Windows.Forms.CheckBox()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.ContPathTextBox = New System.Windows.Forms.TextBox()
        Me.Controla_Stock_CompraCheckBox = New System.Windows.Forms.CheckBox()
        Me.chkVDescrProd = New System.Windows.Forms.CheckBox()
        Me.TabPage8 = New System.Windows.Forms.TabPage()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.txtNewCodigo = New System.Windows.Forms.TextBox()
        Me.txtoldCodigo = New System.Windows.Forms.TextBox()
        Me.CheckBox2 = New System.Windows.Forms.CheckBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.TextBox6 = New System.Windows.Forms.TextBox()
        Me.BindingNavigator2 = New System.Windows.Forms.BindingNavigator(Me.components)
        Me.ToolStripButton3 = New System.Windows.Forms.ToolStripButton()
        Me.TextBox8 = New System.Windows.Forms.TextBox()
        Me.GroupBox16 = New System.Windows.Forms.GroupBox()
        Me.FROMEMAILTextBox = New System.Windows.Forms.TextBox()
        Me.SMTPTextBox = New System.Windows.Forms.TextBox()
        Me.USERNAMETextBox = New System.Windows.Forms.TextBox()
        Me.USERPASSTextBox = New System.Windows.Forms.TextBox()
        Me.EMAILNOTIFICARTextBox = New System.Windows.Forms.TextBox()
        Me.TabPage6 = New System.Windows.Forms.TabPage()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Button10 = New System.Windows.Forms.Button()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.CheckBox7 = New System.Windows.Forms.CheckBox()
        Me.CheckBox8 = New System.Windows.Forms.CheckBox()
        Me.BtnLogoToFile = New System.Windows.Forms.Button()
        Me.BtnImageToFile = New System.Windows.Forms.Button()
        Me.BtnSerials = New System.Windows.Forms.Button()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.BindingNavigator5.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox11.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.GroupBox12.SuspendLayout()
        Me.GroupBox13.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.BindingNavigator1.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.ABRVDOCSBindingNavigator.SuspendLayout()
        Me.BindingNavigator4.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.TabPage7.SuspendLayout()
        Me.BindingNavigator3.SuspendLayout()
        Me.TabPage8.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.BindingNavigator2.SuspendLayout()
        Me.GroupBox16.SuspendLayout()
        Me.TabPage6.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.SuspendLayout()
        '
        'ModulosBindingSource
        '
        Me.ModulosBindingSource.DataMember = "Modulos"
        Me.ModulosBindingSource.DataSource = Me.BrirobexDataSet
        '
        'ModulosTableAdapter
        '
        Me.ModulosTableAdapter.ClearBeforeFill = True
        '
        'BrirobexDataSet
        '
        Me.BrirobexDataSet.DataSetName = "BrirobexDataSet"
        '
        'PRODUTOSBindingSource
        '
        Me.PRODUTOSBindingSource.DataMember = "PRODUTOS"
        Me.PRODUTOSBindingSource.DataSource = Me.BrirobexDataSet
        '
        'PRODUTOSTableAdapter
        '
        Me.PRODUTOSTableAdapter.ClearBeforeFill = True
        '
        'ABRVDOCSBindingSource
        '
        Me.ABRVDOCSBindingSource.DataMember = "ABRVDOCS"
        Me.ABRVDOCSBindingSource.DataSource = Me.BrirobexDataSet
        '
        'ABRVDOCSTableAdapter
        '
        Me.ABRVDOCSTableAdapter.ClearBeforeFill = True
        '
        'DELETEPASSBindingSource
        '
        Me.DELETEPASSBindingSource.DataMember = "DELETEPASS"
        Me.DELETEPASSBindingSource.DataSource = Me.BrirobexDataSet
        '
        'DELETEPASSTableAdapter
        '
        Me.DELETEPASSTableAdapter.ClearBeforeFill = True
        '
        'CONFIGURACOESBindingSource
        '
        Me.CONFIGURACOESBindingSource.DataMember = "CONFIGURACOES"
        Me.CONFIGURACOESBindingSource.DataSource = Me.BrirobexDataSet
        '
        'CONFIGURACOESTableAdapter
        '
        Me.CONFIGURACOESTableAdapter.ClearBeforeFill = True
        '
        'TIPOS_DOCUMENTOSBindingSource
        '
        Me.TIPOS_DOCUMENTOSBindingSource.DataMember = "TIPOS_DOCUMENTOS"
        Me.TIPOS_DOCUMENTOSBindingSource.DataSource = Me.BrirobexDataSet
        '
        'TIPOS_DOCUMENTOSTableAdapter
        '
        Me.TIPOS_DOCUMENTOSTableAdapter.ClearBeforeFill = True
        '
        'TextBox5
        '
        Me.TextBox5.Location = New System.Drawing.Point(6, 6)
        Me.TextBox5.Size = New System.Drawing.Size(150, 20)
        Me.TextBox5.Name = "TextBox5"
        '
        'IDTextBox
        '
        Me.IDTextBox.Location = New System.Drawing.Point(170, 6)
        Me.IDTextBox.Size = New System.Drawing.Size(150, 20)
        Me.IDTextBox.Name = "IDTextBox"
        '
        'DELPASSTextBox
        '
        Me.DELPASSTextBox.Location = New System.Drawing.Point(334, 6)
        Me.DELPASSTextBox.Size = New System.Drawing.Size(150, 20)
        Me.DELPASSTextBox.Name = "DELPASSTextBox"
        '
        'BindingNavigator5
        '
        Me.BindingNavigator5.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton9})
        Me.BindingNavigator5.AddNewItem = Nothing
        Me.BindingNavigator5.CountItem = Nothing
        Me.BindingNavigator5.DeleteItem = Nothing
        Me.BindingNavigator5.MoveFirstItem = Nothing
        Me.BindingNavigator5.MoveLastItem = Nothing
        Me.BindingNavigator5.MoveNextItem = Nothing
        Me.BindingNavigator5.MovePreviousItem = Nothing
        Me.BindingNavigator5.PositionItem = Nothing
        Me.BindingNavigator5.Name = "BindingNavigator5"
        Me.BindingNavigator5.Text = ""
        '
        'ToolStripButton9
        '
        Me.ToolStripButton9.Name = "ToolStripButton9"
        Me.ToolStripButton9.Text = "Gravar"
        '
        'Button7
        '
        Me.Button7.Location = New System.Drawing.Point(498, 6)
        Me.Button7.Size = New System.Drawing.Size(90, 25)
        Me.Button7.Name = "Button7"
        Me.Button7.Text = "Desbloquear exportação"
        '
        'Button6
        '
        Me.Button6.Location = New System.Drawing.Point(602, 6)
        Me.Button6.Size = New System.Drawing.Size(90, 25)
        Me.Button6.Name = "Button6"
        Me.Button6.Text = "Desbloquear gravação"
        '
        'DescontosTotaisCheckBox
        '
        Me.DescontosTotaisCheckBox.AutoSize = True
        Me.DescontosTotaisCheckBox.Location = New System.Drawing.Point(706, 6)
        Me.DescontosTotaisCheckBox.Name = "DescontosTotaisCheckBox"
        Me.DescontosTotaisCheckBox.Text = "Descontos totais"
        '
        'DescontosTProdCheckBox
        '
        Me.DescontosTProdCheckBox.AutoSize = True
        Me.DescontosTProdCheckBox.Location = New System.Drawing.Point(6, 37)
        Me.DescontosTProdCheckBox.Name = "DescontosTProdCheckBox"
        Me.DescontosTProdCheckBox.Text = "Descontos T Prod."
        '
        'chkMemPrice
        '
        Me.chkMemPrice.AutoSize = True
        Me.chkMemPrice.Location = New System.Drawing.Point(158, 37)
        Me.chkMemPrice.Name = "chkMemPrice"
        Me.chkMemPrice.Text = "Mem price"
        '
        'CheckBox3
        '
        Me.CheckBox3.AutoSize = True
        Me.CheckBox3.Location = New System.Drawing.Point(258, 37)
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox3.Text = ""
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtNewCodigoCredito)
        Me.GroupBox1.Controls.Add(Me.txtCodigoCredito)
        Me.GroupBox1.Controls.Add(Me.TextBox15)
        Me.GroupBox1.Controls.Add(Me.TextBox16)
        Me.GroupBox1.Controls.Add(Me.CheckBox4)
        Me.GroupBox1.Location = New System.Drawing.Point(6, 60)
        Me.GroupBox1.Size = New System.Drawing.Size(702, 48)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Text = ""
        '
        'txtNewCodigoCredito
        '
        Me.txtNewCodigoCredito.Location = New System.Drawing.Point(8, 20)
        Me.txtNewCodigoCredito.Size = New System.Drawing.Size(150, 20)
        Me.txtNewCodigoCredito.Name = "txtNewCodigoCredito"
        '
        'txtCodigoCredito
        '
        Me.txtCodigoCredito.Location = New System.Drawing.Point(172, 20)
        Me.txtCodigoCredito.Size = New System.Drawing.Size(150, 20)
        Me.txtCodigoCredito.Name = "txtCodigoCredito"
        '
        'TextBox15
        '
        Me.TextBox15.Location = New System.Drawing.Point(336, 20)
        Me.TextBox15.Size = New System.Drawing.Size(150, 20)
        Me.TextBox15.Name = "TextBox15"
        '
        'TextBox16
        '
        Me.TextBox16.Location = New System.Drawing.Point(500, 20)
        Me.TextBox16.Size = New System.Drawing.Size(150, 20)
        Me.TextBox16.Name = "TextBox16"
        '
        'CheckBox4
        '
        Me.CheckBox4.AutoSize = True
        Me.CheckBox4.Location = New System.Drawing.Point(664, 20)
        Me.CheckBox4.Name = "CheckBox4"
        Me.CheckBox4.Text = ""
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.txtDBClienteNew)
        Me.GroupBox7.Controls.Add(Me.txtDBCliente)
        Me.GroupBox7.Controls.Add(Me.TextBox17)
        Me.GroupBox7.Controls.Add(Me.TextBox18)
        Me.GroupBox7.Controls.Add(Me.BloqCliAutoLmCreditoCheckBox)
        Me.GroupBox7.Controls.Add(Me.CheckBox5)
        Me.GroupBox7.Location = New System.Drawing.Point(6, 114)
        Me.GroupBox7.Size = New System.Drawing.Size(900, 48)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Text = ""
        '
        'txtDBClienteNew
        '
        Me.txtDBClienteNew.Location = New System.Drawing.Point(8, 20)
        Me.txtDBClienteNew.Size = New System.Drawing.Size(150, 20)
        Me.txtDBClienteNew.Name = "txtDBClienteNew"
        '
        'txtDBCliente
        '
        Me.txtDBCliente.Location = New System.Drawing.Point(172, 20)
        Me.txtDBCliente.Size = New System.Drawing.Size(150, 20)
        Me.txtDBCliente.Name = "txtDBCliente"
        '
        'TextBox17
        '
        Me.TextBox17.Location = New System.Drawing.Point(336, 20)
        Me.TextBox17.Size = New System.Drawing.Size(150, 20)
        Me.TextBox17.Name = "TextBox17"
        '
        'TextBox18
        '
        Me.TextBox18.Location = New System.Drawing.Point(500, 20)
        Me.TextBox18.Size = New System.Drawing.Size(150, 20)
        Me.TextBox18.Name = "TextBox18"
        '
        'BloqCliAutoLmCreditoCheckBox
        '
        Me.BloqCliAutoLmCreditoCheckBox.AutoSize = True
        Me.BloqCliAutoLmCreditoCheckBox.Location = New System.Drawing.Point(664, 20)
        Me.BloqCliAutoLmCreditoCheckBox.Name = "BloqCliAutoLmCreditoCheckBox"
        Me.BloqCliAutoLmCreditoCheckBox.Text = "Bloq cli auto lm Crédito"
        '
        'CheckBox5
        '
        Me.CheckBox5.AutoSize = True
        Me.CheckBox5.Location = New System.Drawing.Point(862, 20)
        Me.CheckBox5.Name = "CheckBox5"
        Me.CheckBox5.Text = ""
        '
        'GroupBox11
        '
        Me.GroupBox11.Controls.Add(Me.TextBox3)
        Me.GroupBox11.Controls.Add(Me.TextBox7)
        Me.GroupBox11.Controls.Add(Me.TextBox19)
        Me.GroupBox11.Controls.Add(Me.TextBox20)
        Me.GroupBox11.Location = New System.Drawing.Point(6, 168)
        Me.GroupBox11.Size = New System.Drawing.Size(658, 48)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Text = ""
        '
        'TextBox3
        '
        Me.TextBox3.Location = New System.Drawing.Point(8, 20)
        Me.TextBox3.Size = New System.Drawing.Size(150, 20)
        Me.TextBox3.Name = "TextBox3"
        '
        'TextBox7
        '
        Me.TextBox7.Location = New System.Drawing.Point(172, 20)
        Me.TextBox7.Size = New System.Drawing.Size(150, 20)
        Me.TextBox7.Name = "TextBox7"
        '
        'TextBox19
        '
        Me.TextBox19.Location = New System.Drawing.Point(336, 20)
        Me.TextBox19.Size = New System.Drawing.Size(150, 20)
        Me.TextBox19.Name = "TextBox19"
        '
        'TextBox20
        '
        Me.TextBox20.Location = New System.Drawing.Point(500, 20)
        Me.TextBox20.Size = New System.Drawing.Size(150, 20)
        Me.TextBox20.Name = "TextBox20"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.TextBox5)
        Me.TabPage2.Controls.Add(Me.IDTextBox)
        Me.TabPage2.Controls.Add(Me.DELPASSTextBox)
        Me.TabPage2.Controls.Add(Me.Button7)
        Me.TabPage2.Controls.Add(Me.Button6)
        Me.TabPage2.Controls.Add(Me.DescontosTotaisCheckBox)
        Me.TabPage2.Controls.Add(Me.DescontosTProdCheckBox)
        Me.TabPage2.Controls.Add(Me.chkMemPrice)
        Me.TabPage2.Controls.Add(Me.CheckBox3)
        Me.TabPage2.Controls.Add(Me.GroupBox1)
        Me.TabPage2.Controls.Add(Me.GroupBox7)
        Me.TabPage2.Controls.Add(Me.GroupBox11)
        Me.TabPage2.Controls.Add(Me.CertificacaoAbril2012CheckBox)
        Me.TabPage2.Controls.Add(Me.Certificacao2011CheckBox)
        Me.TabPage2.Controls.Add(Me.UpdatesAnuaisCheckBox)
        Me.TabPage2.Controls.Add(Me.AssRemotaCheckBox)
        Me.TabPage2.Controls.Add(Me.AssTelefoneCheckBox)
        Me.TabPage2.Controls.Add(Me.Modulo6CheckBox)
        Me.TabPage2.Controls.Add(Me.Modulo5CheckBox)
        Me.TabPage2.Controls.Add(Me.Modulo4CheckBox)
        Me.TabPage2.Controls.Add(Me.Modulo3CheckBox)
        Me.TabPage2.Controls.Add(Me.Modulo2CheckBox)
        Me.TabPage2.Controls.Add(Me.Modulo1CCheckBox)
        Me.TabPage2.Controls.Add(Me.Modulo1BCheckBox)
        Me.TabPage2.Controls.Add(Me.Modulo1ACheckBox)
        Me.TabPage2.Controls.Add(Me.Modulo1CheckBox)
        Me.TabPage2.Controls.Add(Me.GroupBox12)
        Me.TabPage2.Controls.Add(Me.GroupBox13)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Text = "Passwords"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'CertificacaoAbril2012CheckBox
        '
        Me.CertificacaoAbril2012CheckBox.AutoSize = True
        Me.CertificacaoAbril2012CheckBox.Location = New System.Drawing.Point(6, 222)
        Me.CertificacaoAbril2012CheckBox.Name = "CertificacaoAbril2012CheckBox"
        Me.CertificacaoAbril2012CheckBox.Text = "Certificacao abril 2012"
        '
        'Certificacao2011CheckBox
        '
        Me.Certificacao2011CheckBox.AutoSize = True
        Me.Certificacao2011CheckBox.Location = New System.Drawing.Point(197, 222)
        Me.Certificacao2011CheckBox.Name = "Certificacao2011CheckBox"
        Me.Certificacao2011CheckBox.Text = "Certificacao 2011"
        '
        'UpdatesAnuaisCheckBox
        '
        Me.UpdatesAnuaisCheckBox.AutoSize = True
        Me.UpdatesAnuaisCheckBox.Location = New System.Drawing.Point(349, 222)
        Me.UpdatesAnuaisCheckBox.Name = "UpdatesAnuaisCheckBox"
        Me.UpdatesAnuaisCheckBox.Text = "Updates anuais"
        '
        'AssRemotaCheckBox
        '
        Me.AssRemotaCheckBox.AutoSize = True
        Me.AssRemotaCheckBox.Location = New System.Drawing.Point(482, 222)
        Me.AssRemotaCheckBox.Name = "AssRemotaCheckBox"
        Me.AssRemotaCheckBox.Text = "Ass remota"
        '
        'AssTelefoneCheckBox
        '
        Me.AssTelefoneCheckBox.AutoSize = True
        Me.AssTelefoneCheckBox.Location = New System.Drawing.Point(589, 222)
        Me.AssTelefoneCheckBox.Name = "AssTelefoneCheckBox"
        Me.AssTelefoneCheckBox.Text = "Ass Telefone"
        '
        'Modulo6CheckBox
        '
        Me.Modulo6CheckBox.AutoSize = True
        Me.Modulo6CheckBox.Location = New System.Drawing.Point(709, 222)
        Me.Modulo6CheckBox.Name = "Modulo6CheckBox"
        Me.Modulo6CheckBox.Text = "Modulo 6"
        '
        'Modulo5CheckBox
        '
        Me.Modulo5CheckBox.AutoSize = True
        Me.Modulo5CheckBox.Location = New System.Drawing.Point(803, 222)
        Me.Modulo5CheckBox.Name = "Modulo5CheckBox"
        Me.Modulo5CheckBox.Text = "Modulo 5"
        '
        'Modulo4CheckBox
        '
        Me.Modulo4CheckBox.AutoSize = True
        Me.Modulo4CheckBox.Location = New System.Drawing.Point(6, 245)
        Me.Modulo4CheckBox.Name = "Modulo4CheckBox"
        Me.Modulo4CheckBox.Text = "Modulo 4"
        '
        'Modulo3CheckBox
        '
        Me.Modulo3CheckBox.AutoSize = True
        Me.Modulo3CheckBox.Location = New System.Drawing.Point(100, 245)
        Me.Modulo3CheckBox.Name = "Modulo3CheckBox"
        Me.Modulo3CheckBox.Text = "Modulo 3"
        '
        'Modulo2CheckBox
        '
        Me.Modulo2CheckBox.AutoSize = True
        Me.Modulo2CheckBox.Location = New System.Drawing.Point(194, 245)
        Me.Modulo2CheckBox.Name = "Modulo2CheckBox"
        Me.Modulo2CheckBox.Text = "Modulo 2"
        '
        'Modulo1CCheckBox
        '
        Me.Modulo1CCheckBox.AutoSize = True
        Me.Modulo1CCheckBox.Location = New System.Drawing.Point(288, 245)
        Me.Modulo1CCheckBox.Name = "Modulo1CCheckBox"
        Me.Modulo1CCheckBox.Text = "Modulo 1 C"
        '
        'Modulo1BCheckBox
        '
        Me.Modulo1BCheckBox.AutoSize = True
        Me.Modulo1BCheckBox.Location = New System.Drawing.Point(395, 245)
        Me.Modulo1BCheckBox.Name = "Modulo1BCheckBox"
        Me.Modulo1BCheckBox.Text = "Modulo 1 B"
        '
        'Modulo1ACheckBox
        '
        Me.Modulo1ACheckBox.AutoSize = True
        Me.Modulo1ACheckBox.Location = New System.Drawing.Point(502, 245)
        Me.Modulo1ACheckBox.Name = "Modulo1ACheckBox"
        Me.Modulo1ACheckBox.Text = "Modulo 1 A"
        '
        'Modulo1CheckBox
        '
        Me.Modulo1CheckBox.AutoSize = True
        Me.Modulo1CheckBox.Location = New System.Drawing.Point(609, 245)
        Me.Modulo1CheckBox.Name = "Modulo1CheckBox"
        Me.Modulo1CheckBox.Text = "Modulo 1"
        '
        'GroupBox12
        '
        Me.GroupBox12.Controls.Add(Me.Descricao14Label1)
        Me.GroupBox12.Controls.Add(Me.Descricao13Label1)
        Me.GroupBox12.Controls.Add(Me.Descricao12Label1)
        Me.GroupBox12.Controls.Add(Me.Descricao11Label1)
        Me.GroupBox12.Controls.Add(Me.Descricao10Label1)
        Me.GroupBox12.Controls.Add(Me.Descricao9Label1)
        Me.GroupBox12.Controls.Add(Me.Descricao8Label1)
        Me.GroupBox12.Controls.Add(Me.Descricao7Label1)
        Me.GroupBox12.Controls.Add(Me.Descricao6Label1)
        Me.GroupBox12.Controls.Add(Me.Descricao5Label1)
        Me.GroupBox12.Controls.Add(Me.Descricao4Label1)
        Me.GroupBox12.Controls.Add(Me.Descricao3Label1)
        Me.GroupBox12.Controls.Add(Me.Descricao2Label1)
        Me.GroupBox12.Controls.Add(Me.Descricao1Label1)
        Me.GroupBox12.Controls.Add(Me.CheckBox6)
        Me.GroupBox12.Location = New System.Drawing.Point(6, 268)
        Me.GroupBox12.Size = New System.Drawing.Size(861, 68)
        Me.GroupBox12.Name = "GroupBox12"
        Me.GroupBox12.Text = ""
        '
        'Descricao14Label1
        '
        Me.Descricao14Label1.AutoSize = True
        Me.Descricao14Label1.Location = New System.Drawing.Point(8, 20)
        Me.Descricao14Label1.Name = "Descricao14Label1"
        Me.Descricao14Label1.Text = "Descrição 14"
        '
        'Descricao13Label1
        '
        Me.Descricao13Label1.AutoSize = True
        Me.Descricao13Label1.Location = New System.Drawing.Point(118, 20)
        Me.Descricao13Label1.Name = "Descricao13Label1"
        Me.Descricao13Label1.Text = "Descrição 13"
        '
        'Descricao12Label1
        '
        Me.Descricao12Label1.AutoSize = True
        Me.Descricao12Label1.Location = New System.Drawing.Point(228, 20)
        Me.Descricao12Label1.Name = "Descricao12Label1"
        Me.Descricao12Label1.Text = "Descrição 12"
        '
        'Descricao11Label1
        '
        Me.Descricao11Label1.AutoSize = True
        Me.Descricao11Label1.Location = New System.Drawing.Point(338, 20)
        Me.Descricao11Label1.Name = "Descricao11Label1"
        Me.Descricao11Label1.Text = "Descrição 11"
        '
        'Descricao10Label1
        '
        Me.Descricao10Label1.AutoSize = True
        Me.Descricao10Label1.Location = New System.Drawing.Point(448, 20)
        Me.Descricao10Label1.Name = "Descricao10Label1"
        Me.Descricao10Label1.Text = "Descrição 10"
        '
        'Descricao9Label1
        '
        Me.Descricao9Label1.AutoSize = True
        Me.Descricao9Label1.Location = New System.Drawing.Point(558, 20)
        Me.Descricao9Label1.Name = "Descricao9Label1"
        Me.Descricao9Label1.Text = "Descrição 9"
        '
        'Descricao8Label1
        '
        Me.Descricao8Label1.AutoSize = True
        Me.Descricao8Label1.Location = New System.Drawing.Point(661, 20)
        Me.Descricao8Label1.Name = "Descricao8Label1"
        Me.Descricao8Label1.Text = "Descrição 8"
        '
        'Descricao7Label1
        '
        Me.Descricao7Label1.AutoSize = True
        Me.Descricao7Label1.Location = New System.Drawing.Point(764, 20)
        Me.Descricao7Label1.Name = "Descricao7Label1"
        Me.Descricao7Label1.Text = "Descrição 7"
        '
        'Descricao6Label1
        '
        Me.Descricao6Label1.AutoSize = True
        Me.Descricao6Label1.Location = New System.Drawing.Point(8, 43)
        Me.Descricao6Label1.Name = "Descricao6Label1"
        Me.Descricao6Label1.Text = "Descrição 6"
        '
        'Descricao5Label1
        '
        Me.Descricao5Label1.AutoSize = True
        Me.Descricao5Label1.Location = New System.Drawing.Point(111, 43)
        Me.Descricao5Label1.Name = "Descricao5Label1"
        Me.Descricao5Label1.Text = "Descrição 5"
        '
        'Descricao4Label1
        '
        Me.Descricao4Label1.AutoSize = True
        Me.Descricao4Label1.Location = New System.Drawing.Point(214, 43)
        Me.Descricao4Label1.Name = "Descricao4Label1"
        Me.Descricao4Label1.Text = "Descrição 4"
        '
        'Descricao3Label1
        '
        Me.Descricao3Label1.AutoSize = True
        Me.Descricao3Label1.Location = New System.Drawing.Point(317, 43)
        Me.Descricao3Label1.Name = "Descricao3Label1"
        Me.Descricao3Label1.Text = "Descrição 3"
        '
        'Descricao2Label1
        '
        Me.Descricao2Label1.AutoSize = True
        Me.Descricao2Label1.Location = New System.Drawing.Point(420, 43)
        Me.Descricao2Label1.Name = "Descricao2Label1"
        Me.Descricao2Label1.Text = "Descrição 2"
        '
        'Descricao1Label1
        '
        Me.Descricao1Label1.AutoSize = True
        Me.Descricao1Label1.Location = New System.Drawing.Point(523, 43)
        Me.Descricao1Label1.Name = "Descricao1Label1"
        Me.Descricao1Label1.Text = "Descrição 1"
        '
        'CheckBox6
        '
        Me.CheckBox6.AutoSize = True
        Me.CheckBox6.Location = New System.Drawing.Point(626, 43)
        Me.CheckBox6.Name = "CheckBox6"
        Me.CheckBox6.Text = ""
        '
        'GroupBox13
        '
        Me.GroupBox13.Controls.Add(Me.TextBox21)
        Me.GroupBox13.Controls.Add(Me.TextBox22)
        Me.GroupBox13.Controls.Add(Me.TextBox23)
        Me.GroupBox13.Controls.Add(Me.TextBox24)
        Me.GroupBox13.Location = New System.Drawing.Point(6, 342)
        Me.GroupBox13.Size = New System.Drawing.Size(658, 48)
        Me.GroupBox13.Name = "GroupBox13"
        Me.GroupBox13.Text = ""
        '
        'TextBox21
        '
        Me.TextBox21.Location = New System.Drawing.Point(8, 20)
        Me.TextBox21.Size = New System.Drawing.Size(150, 20)
        Me.TextBox21.Name = "TextBox21"
        '
        'TextBox22
        '
        Me.TextBox22.Location = New System.Drawing.Point(172, 20)
        Me.TextBox22.Size = New System.Drawing.Size(150, 20)
        Me.TextBox22.Name = "TextBox22"
        '
        'TextBox23
        '
        Me.TextBox23.Location = New System.Drawing.Point(336, 20)
        Me.TextBox23.Size = New System.Drawing.Size(150, 20)
        Me.TextBox23.Name = "TextBox23"
        '
        'TextBox24
        '
        Me.TextBox24.Location = New System.Drawing.Point(500, 20)
        Me.TextBox24.Size = New System.Drawing.Size(150, 20)
        Me.TextBox24.Name = "TextBox24"
        '
        'TabPage4
        '
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Text = "Módulos"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.Controls.Add(Me.TabPage6)
        Me.TabControl1.Controls.Add(Me.TabPage7)
        Me.TabControl1.Controls.Add(Me.TabPage8)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 25)
        Me.TabControl1.Size = New System.Drawing.Size(936, 428)
        Me.TabControl1.Name = "TabControl1"
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.BindingNavigator1)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Text = "Documentos"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'BindingNavigator1
        '
        Me.BindingNavigator1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton7, Me.ToolStripButton8})
        Me.BindingNavigator1.AddNewItem = Nothing
        Me.BindingNavigator1.CountItem = Nothing
        Me.BindingNavigator1.DeleteItem = Nothing
        Me.BindingNavigator1.MoveFirstItem = Nothing
        Me.BindingNavigator1.MoveLastItem = Nothing
        Me.BindingNavigator1.MoveNextItem = Nothing
        Me.BindingNavigator1.MovePreviousItem = Nothing
        Me.BindingNavigator1.PositionItem = Nothing
        Me.BindingNavigator1.Name = "BindingNavigator1"
        Me.BindingNavigator1.Text = ""
        '
        'ToolStripButton7
        '
        Me.ToolStripButton7.Name = "ToolStripButton7"
        Me.ToolStripButton7.Text = ""
        '
        'ToolStripButton8
        '
        Me.ToolStripButton8.Name = "ToolStripButton8"
        Me.ToolStripButton8.Text = ""
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.ListView1)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Text = "Informação"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'ListView1
        '
        Me.ListView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListView1.Location = New System.Drawing.Point(0, 0)
        Me.ListView1.Size = New System.Drawing.Size(900, 200)
        Me.ListView1.Name = "ListView1"
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.ABRVDOCSBindingNavigator)
        Me.TabPage1.Controls.Add(Me.Usar_PlanningCheckBox)
        Me.TabPage1.Controls.Add(Me.Button5)
        Me.TabPage1.Controls.Add(Me.TextBox1)
        Me.TabPage1.Controls.Add(Me.TextBox2)
        Me.TabPage1.Controls.Add(Me.TextBox4)
        Me.TabPage1.Controls.Add(Me.BindingNavigator4)
        Me.TabPage1.Controls.Add(Me.Label12)
        Me.TabPage1.Controls.Add(Me.TextBox12)
        Me.TabPage1.Controls.Add(Me.TIPOS_DOCUMENTOSDataGridView)
        Me.TabPage1.Controls.Add(Me.GroupBox6)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Text = "Abreviaturas"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'ABRVDOCSBindingNavigator
        '
        Me.ABRVDOCSBindingNavigator.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ABRVDOCSBindingNavigatorSaveItem})
        Me.ABRVDOCSBindingNavigator.AddNewItem = Nothing
        Me.ABRVDOCSBindingNavigator.CountItem = Nothing
        Me.ABRVDOCSBindingNavigator.DeleteItem = Nothing
        Me.ABRVDOCSBindingNavigator.MoveFirstItem = Nothing
        Me.ABRVDOCSBindingNavigator.MoveLastItem = Nothing
        Me.ABRVDOCSBindingNavigator.MoveNextItem = Nothing
        Me.ABRVDOCSBindingNavigator.MovePreviousItem = Nothing
        Me.ABRVDOCSBindingNavigator.PositionItem = Nothing
        Me.ABRVDOCSBindingNavigator.Name = "ABRVDOCSBindingNavigator"
        Me.ABRVDOCSBindingNavigator.Text = "Abrvdocs binding navigator"
        '
        'ABRVDOCSBindingNavigatorSaveItem
        '
        Me.ABRVDOCSBindingNavigatorSaveItem.Name = "ABRVDOCSBindingNavigatorSaveItem"
        Me.ABRVDOCSBindingNavigatorSaveItem.Text = "Gravar"
        '
        'Usar_PlanningCheckBox
        '
        Me.Usar_PlanningCheckBox.AutoSize = True
        Me.Usar_PlanningCheckBox.Location = New System.Drawing.Point(6, 56)
        Me.Usar_PlanningCheckBox.Name = "Usar_PlanningCheckBox"
        Me.Usar_PlanningCheckBox.Text = "Usar planning"
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(132, 56)
        Me.Button5.Size = New System.Drawing.Size(90, 25)
        Me.Button5.Name = "Button5"
        Me.Button5.Text = "Procurar..."
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(236, 56)
        Me.TextBox1.Size = New System.Drawing.Size(150, 20)
        Me.TextBox1.Name = "TextBox1"
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(400, 56)
        Me.TextBox2.Size = New System.Drawing.Size(150, 20)
        Me.TextBox2.Name = "TextBox2"
        '
        'TextBox4
        '
        Me.TextBox4.Location = New System.Drawing.Point(564, 56)
        Me.TextBox4.Size = New System.Drawing.Size(150, 20)
        Me.TextBox4.Name = "TextBox4"
        '
        'BindingNavigator4
        '
        Me.BindingNavigator4.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton1, Me.ToolStripButton10, Me.ToolStripButton11})
        Me.BindingNavigator4.AddNewItem = Nothing
        Me.BindingNavigator4.CountItem = Nothing
        Me.BindingNavigator4.DeleteItem = Nothing
        Me.BindingNavigator4.MoveFirstItem = Nothing
        Me.BindingNavigator4.MoveLastItem = Nothing
        Me.BindingNavigator4.MoveNextItem = Nothing
        Me.BindingNavigator4.MovePreviousItem = Nothing
        Me.BindingNavigator4.PositionItem = Nothing
        Me.BindingNavigator4.Name = "BindingNavigator4"
        Me.BindingNavigator4.Text = ""
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Text = ""
        '
        'ToolStripButton10
        '
        Me.ToolStripButton10.Name = "ToolStripButton10"
        Me.ToolStripButton10.Text = ""
        '
        'ToolStripButton11
        '
        Me.ToolStripButton11.Name = "ToolStripButton11"
        Me.ToolStripButton11.Text = ""
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(728, 56)
        Me.Label12.Name = "Label12"
        Me.Label12.Text = ""
        '
        'TextBox12
        '
        Me.TextBox12.Location = New System.Drawing.Point(772, 56)
        Me.TextBox12.Size = New System.Drawing.Size(150, 20)
        Me.TextBox12.Name = "TextBox12"
        '
        'TIPOS_DOCUMENTOSDataGridView
        '
        Me.TIPOS_DOCUMENTOSDataGridView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn1, Me.DataGridViewTextBoxColumn2, Me.DataGridViewTextBoxColumn3, Me.DataGridViewTextBoxColumn4, Me.DataGridViewTextBoxColumn5, Me.DataGridViewTextBoxColumn6})
        Me.TIPOS_DOCUMENTOSDataGridView.Location = New System.Drawing.Point(6, 87)
        Me.TIPOS_DOCUMENTOSDataGridView.Size = New System.Drawing.Size(900, 200)
        Me.TIPOS_DOCUMENTOSDataGridView.Name = "TIPOS_DOCUMENTOSDataGridView"
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.LocReportsTextBox)
        Me.GroupBox6.Controls.Add(Me.Button2)
        Me.GroupBox6.Controls.Add(Me.LocReportsExpressTextBox)
        Me.GroupBox6.Controls.Add(Me.Button3)
        Me.GroupBox6.Controls.Add(Me.chkGuardaLinha)
        Me.GroupBox6.Location = New System.Drawing.Point(6, 293)
        Me.GroupBox6.Size = New System.Drawing.Size(658, 53)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Text = ""
        '
        'LocReportsTextBox
        '
        Me.LocReportsTextBox.Location = New System.Drawing.Point(8, 20)
        Me.LocReportsTextBox.Size = New System.Drawing.Size(150, 20)
        Me.LocReportsTextBox.Name = "LocReportsTextBox"
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(172, 20)
        Me.Button2.Size = New System.Drawing.Size(90, 25)
        Me.Button2.Name = "Button2"
        Me.Button2.Text = "Pasta do servidor..."
        '
        'LocReportsExpressTextBox
        '
        Me.LocReportsExpressTextBox.Location = New System.Drawing.Point(276, 20)
        Me.LocReportsExpressTextBox.Size = New System.Drawing.Size(150, 20)
        Me.LocReportsExpressTextBox.Name = "LocReportsExpressTextBox"
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(440, 20)
        Me.Button3.Size = New System.Drawing.Size(90, 25)
        Me.Button3.Name = "Button3"
        Me.Button3.Text = "Pasta local..."
        '
        'chkGuardaLinha
        '
        Me.chkGuardaLinha.AutoSize = True
        Me.chkGuardaLinha.Location = New System.Drawing.Point(544, 20)
        Me.chkGuardaLinha.Name = "chkGuardaLinha"
        Me.chkGuardaLinha.Text = "Guarda linha"
        '
        'TabPage7
        '
        Me.TabPage7.Controls.Add(Me.BindingNavigator3)
        Me.TabPage7.Controls.Add(Me.ContabilidadeComboBox)
        Me.TabPage7.Controls.Add(Me.LigarContabilidadeCheckBox)
        Me.TabPage7.Controls.Add(Me.Button4)
        Me.TabPage7.Controls.Add(Me.ContPathTextBox)
        Me.TabPage7.Controls.Add(Me.Controla_Stock_CompraCheckBox)
        Me.TabPage7.Controls.Add(Me.chkVDescrProd)
        Me.TabPage7.Name = "TabPage7"
        Me.TabPage7.Text = "Contabilidade"
        Me.TabPage7.UseVisualStyleBackColor = True
        '
        'BindingNavigator3
        '
        Me.BindingNavigator3.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton2, Me.ToolStripButton6})
        Me.BindingNavigator3.AddNewItem = Nothing
        Me.BindingNavigator3.CountItem = Nothing
        Me.BindingNavigator3.DeleteItem = Nothing
        Me.BindingNavigator3.MoveFirstItem = Nothing
        Me.BindingNavigator3.MoveLastItem = Nothing
        Me.BindingNavigator3.MoveNextItem = Nothing
        Me.BindingNavigator3.MovePreviousItem = Nothing
        Me.BindingNavigator3.PositionItem = Nothing
        Me.BindingNavigator3.Name = "BindingNavigator3"
        Me.BindingNavigator3.Text = ""
        '
        'ToolStripButton2
        '
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.ToolStripButton2.Text = "Gravar"
        '
        'ToolStripButton6
        '
        Me.ToolStripButton6.Name = "ToolStripButton6"
        Me.ToolStripButton6.Text = "Cancelar"
        '
        'ContabilidadeComboBox
        '
        Me.ContabilidadeComboBox.Location = New System.Drawing.Point(6, 31)
        Me.ContabilidadeComboBox.Size = New System.Drawing.Size(150, 21)
        Me.ContabilidadeComboBox.Name = "ContabilidadeComboBox"
        '
        'LigarContabilidadeCheckBox
        '
        Me.LigarContabilidadeCheckBox.AutoSize = True
        Me.LigarContabilidadeCheckBox.Location = New System.Drawing.Point(170, 31)
        Me.LigarContabilidadeCheckBox.Name = "LigarContabilidadeCheckBox"
        Me.LigarContabilidadeCheckBox.Text = "Ligar contabilidade"
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(335, 31)
        Me.Button4.Size = New System.Drawing.Size(90, 25)
        Me.Button4.Name = "Button4"
        Me.Button4.Text = "Pasta da contabilidade..."
        '
        'ContPathTextBox
        '
        Me.ContPathTextBox.Location = New System.Drawing.Point(439, 31)
        Me.ContPathTextBox.Size = New System.Drawing.Size(150, 20)
        Me.ContPathTextBox.Name = "ContPathTextBox"
        '
        'Controla_Stock_CompraCheckBox
        '
        Me.Controla_Stock_CompraCheckBox.AutoSize = True
        Me.Controla_Stock_CompraCheckBox.Location = New System.Drawing.Point(603, 31)
        Me.Controla_Stock_CompraCheckBox.Name = "Controla_Stock_CompraCheckBox"
        Me.Controla_Stock_CompraCheckBox.Text = "Controla stock compra"
        '
        'chkVDescrProd
        '
        Me.chkVDescrProd.AutoSize = True
        Me.chkVDescrProd.Location = New System.Drawing.Point(781, 31)
        Me.chkVDescrProd.Name = "chkVDescrProd"
        Me.chkVDescrProd.Text = "V Descr. Prod."
        '
        'TabPage8
        '
        Me.TabPage8.Controls.Add(Me.GroupBox8)
        Me.TabPage8.Controls.Add(Me.GroupBox2)
        Me.TabPage8.Controls.Add(Me.GroupBox16)
        Me.TabPage8.Name = "TabPage8"
        Me.TabPage8.Text = "Email"
        Me.TabPage8.UseVisualStyleBackColor = True
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.CheckBox1)
        Me.GroupBox8.Controls.Add(Me.txtNewCodigo)
        Me.GroupBox8.Controls.Add(Me.txtoldCodigo)
        Me.GroupBox8.Controls.Add(Me.CheckBox2)
        Me.GroupBox8.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox8.Size = New System.Drawing.Size(418, 48)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Text = ""
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Location = New System.Drawing.Point(8, 20)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Text = ""
        '
        'txtNewCodigo
        '
        Me.txtNewCodigo.Location = New System.Drawing.Point(52, 20)
        Me.txtNewCodigo.Size = New System.Drawing.Size(150, 20)
        Me.txtNewCodigo.Name = "txtNewCodigo"
        '
        'txtoldCodigo
        '
        Me.txtoldCodigo.Location = New System.Drawing.Point(216, 20)
        Me.txtoldCodigo.Size = New System.Drawing.Size(150, 20)
        Me.txtoldCodigo.Name = "txtoldCodigo"
        '
        'CheckBox2
        '
        Me.CheckBox2.AutoSize = True
        Me.CheckBox2.Location = New System.Drawing.Point(380, 20)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Text = ""
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.TextBox6)
        Me.GroupBox2.Controls.Add(Me.BindingNavigator2)
        Me.GroupBox2.Controls.Add(Me.TextBox8)
        Me.GroupBox2.Location = New System.Drawing.Point(438, 6)
        Me.GroupBox2.Size = New System.Drawing.Size(330, 73)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Text = ""
        '
        'TextBox6
        '
        Me.TextBox6.Location = New System.Drawing.Point(8, 45)
        Me.TextBox6.Size = New System.Drawing.Size(150, 20)
        Me.TextBox6.Name = "TextBox6"
        '
        'BindingNavigator2
        '
        Me.BindingNavigator2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton3})
        Me.BindingNavigator2.AddNewItem = Nothing
        Me.BindingNavigator2.CountItem = Nothing
        Me.BindingNavigator2.DeleteItem = Nothing
        Me.BindingNavigator2.MoveFirstItem = Nothing
        Me.BindingNavigator2.MoveLastItem = Nothing
        Me.BindingNavigator2.MoveNextItem = Nothing
        Me.BindingNavigator2.MovePreviousItem = Nothing
        Me.BindingNavigator2.PositionItem = Nothing
        Me.BindingNavigator2.Name = "BindingNavigator2"
        Me.BindingNavigator2.Text = ""
        '
        'ToolStripButton3
        '
        Me.ToolStripButton3.Name = "ToolStripButton3"
        Me.ToolStripButton3.Text = ""
        '
        'TextBox8
        '
        Me.TextBox8.Location = New System.Drawing.Point(172, 45)
        Me.TextBox8.Size = New System.Drawing.Size(150, 20)
        Me.TextBox8.Name = "TextBox8"
        '
        'GroupBox16
        '
        Me.GroupBox16.Controls.Add(Me.FROMEMAILTextBox)
        Me.GroupBox16.Controls.Add(Me.SMTPTextBox)
        Me.GroupBox16.Controls.Add(Me.USERNAMETextBox)
        Me.GroupBox16.Controls.Add(Me.USERPASSTextBox)
        Me.GroupBox16.Controls.Add(Me.EMAILNOTIFICARTextBox)
        Me.GroupBox16.Location = New System.Drawing.Point(6, 85)
        Me.GroupBox16.Size = New System.Drawing.Size(822, 48)
        Me.GroupBox16.Name = "GroupBox16"
        Me.GroupBox16.Text = ""
        '
        'FROMEMAILTextBox
        '
        Me.FROMEMAILTextBox.Location = New System.Drawing.Point(8, 20)
        Me.FROMEMAILTextBox.Size = New System.Drawing.Size(150, 20)
        Me.FROMEMAILTextBox.Name = "FROMEMAILTextBox"
        '
        'SMTPTextBox
        '
        Me.SMTPTextBox.Location = New System.Drawing.Point(172, 20)
        Me.SMTPTextBox.Size = New System.Drawing.Size(150, 20)
        Me.SMTPTextBox.Name = "SMTPTextBox"
        '
        'USERNAMETextBox
        '
        Me.USERNAMETextBox.Location = New System.Drawing.Point(336, 20)
        Me.USERNAMETextBox.Size = New System.Drawing.Size(150, 20)
        Me.USERNAMETextBox.Name = "USERNAMETextBox"
        '
        'USERPASSTextBox
        '
        Me.USERPASSTextBox.Location = New System.Drawing.Point(500, 20)
        Me.USERPASSTextBox.Size = New System.Drawing.Size(150, 20)
        Me.USERPASSTextBox.Name = "USERPASSTextBox"
        '
        'EMAILNOTIFICARTextBox
        '
        Me.EMAILNOTIFICARTextBox.Location = New System.Drawing.Point(664, 20)
        Me.EMAILNOTIFICARTextBox.Size = New System.Drawing.Size(150, 20)
        Me.EMAILNOTIFICARTextBox.Name = "EMAILNOTIFICARTextBox"
        '
        'TabPage6
        '
        Me.TabPage6.Controls.Add(Me.GroupBox3)
        Me.TabPage6.Controls.Add(Me.GroupBox4)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Text = "Imagens"
        Me.TabPage6.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Button10)
        Me.GroupBox3.Controls.Add(Me.PictureBox2)
        Me.GroupBox3.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox3.Size = New System.Drawing.Size(220, 108)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Text = ""
        '
        'Button10
        '
        Me.Button10.Location = New System.Drawing.Point(8, 20)
        Me.Button10.Size = New System.Drawing.Size(90, 25)
        Me.Button10.Name = "Button10"
        Me.Button10.Text = ""
        '
        'PictureBox2
        '
        Me.PictureBox2.Location = New System.Drawing.Point(112, 20)
        Me.PictureBox2.Size = New System.Drawing.Size(100, 80)
        Me.PictureBox2.Name = "PictureBox2"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Button9)
        Me.GroupBox4.Controls.Add(Me.PictureBox1)
        Me.GroupBox4.Controls.Add(Me.Button1)
        Me.GroupBox4.Controls.Add(Me.CheckBox7)
        Me.GroupBox4.Controls.Add(Me.CheckBox8)
        Me.GroupBox4.Controls.Add(Me.BtnLogoToFile)
        Me.GroupBox4.Controls.Add(Me.BtnImageToFile)
        Me.GroupBox4.Controls.Add(Me.BtnSerials)
        Me.GroupBox4.Location = New System.Drawing.Point(6, 120)
        Me.GroupBox4.Size = New System.Drawing.Size(724, 108)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Text = ""
        '
        'Button9
        '
        Me.Button9.Location = New System.Drawing.Point(8, 20)
        Me.Button9.Size = New System.Drawing.Size(90, 25)
        Me.Button9.Name = "Button9"
        Me.Button9.Text = ""
        '
        'PictureBox1
        '
        Me.PictureBox1.Location = New System.Drawing.Point(112, 20)
        Me.PictureBox1.Size = New System.Drawing.Size(100, 80)
        Me.PictureBox1.Name = "PictureBox1"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(226, 20)
        Me.Button1.Size = New System.Drawing.Size(90, 25)
        Me.Button1.Name = "Button1"
        Me.Button1.Text = ""
        '
        'CheckBox7
        '
        Me.CheckBox7.AutoSize = True
        Me.CheckBox7.Location = New System.Drawing.Point(330, 20)
        Me.CheckBox7.Name = "CheckBox7"
        Me.CheckBox7.Text = ""
        '
        'CheckBox8
        '
        Me.CheckBox8.AutoSize = True
        Me.CheckBox8.Location = New System.Drawing.Point(374, 20)
        Me.CheckBox8.Name = "CheckBox8"
        Me.CheckBox8.Text = ""
        '
        'BtnLogoToFile
        '
        Me.BtnLogoToFile.Location = New System.Drawing.Point(418, 20)
        Me.BtnLogoToFile.Size = New System.Drawing.Size(90, 25)
        Me.BtnLogoToFile.Name = "BtnLogoToFile"
        Me.BtnLogoToFile.Text = "Logo file"
        '
        'BtnImageToFile
        '
        Me.BtnImageToFile.Location = New System.Drawing.Point(522, 20)
        Me.BtnImageToFile.Size = New System.Drawing.Size(90, 25)
        Me.BtnImageToFile.Name = "BtnImageToFile"
        Me.BtnImageToFile.Text = "Image file"
        '
        'BtnSerials
        '
        Me.BtnSerials.Location = New System.Drawing.Point(626, 20)
        Me.BtnSerials.Size = New System.Drawing.Size(90, 25)
        Me.BtnSerials.Name = "BtnSerials"
        Me.BtnSerials.Text = "Serials"
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.HeaderText = ""
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.HeaderText = ""
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.HeaderText = ""
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.HeaderText = ""
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        '
        'DataGridViewTextBoxColumn5
        '
        Me.DataGridViewTextBoxColumn5.HeaderText = ""
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        '
        'DataGridViewTextBoxColumn6
        '
        Me.DataGridViewTextBoxColumn6.HeaderText = ""
        Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        Me.IDTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.ABRVDOCSBindingSource, "ID", True))
        Me.DELPASSTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DELETEPASSBindingSource, "DELPASS", True))
        Me.DescontosTotaisCheckBox.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.CONFIGURACOESBindingSource, "DescontosTotais", True))
        Me.DescontosTProdCheckBox.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.CONFIGURACOESBindingSource, "DescontosTProd", True))
        Me.BloqCliAutoLmCreditoCheckBox.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.CONFIGURACOESBindingSource, "BloqCliAutoLmCredito", True))
        Me.Usar_PlanningCheckBox.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.CONFIGURACOESBindingSource, "Usar_Planning", True))
        Me.LocReportsTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.CONFIGURACOESBindingSource, "LocReports", True))
        Me.LocReportsExpressTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.CONFIGURACOESBindingSource, "LocReportsExpress", True))
        Me.ContabilidadeComboBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.CONFIGURACOESBindingSource, "Contabilidade", True))
        Me.LigarContabilidadeCheckBox.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.CONFIGURACOESBindingSource, "LigarContabilidade", True))
        Me.ContPathTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.CONFIGURACOESBindingSource, "ContPath", True))
        Me.Controla_Stock_CompraCheckBox.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.CONFIGURACOESBindingSource, "Controla_Stock_Compra", True))
        Me.FROMEMAILTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.CONFIGURACOESBindingSource, "FROMEMAIL", True))
        Me.SMTPTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.CONFIGURACOESBindingSource, "SMTP", True))
        Me.USERNAMETextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.CONFIGURACOESBindingSource, "USERNAME", True))
        Me.USERPASSTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.CONFIGURACOESBindingSource, "USERPASS", True))
        Me.EMAILNOTIFICARTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.CONFIGURACOESBindingSource, "EMAILNOTIFICAR", True))
        '
        'Configuracoes
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(936, 453)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.BindingNavigator5)
        Me.Name = "Configuracoes"
        Me.Text = "Configurações"
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.TabPage6.ResumeLayout(False)
        Me.TabPage6.PerformLayout()
        Me.GroupBox16.ResumeLayout(False)
        Me.GroupBox16.PerformLayout()
        Me.BindingNavigator2.ResumeLayout(False)
        Me.BindingNavigator2.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.TabPage8.ResumeLayout(False)
        Me.TabPage8.PerformLayout()
        Me.BindingNavigator3.ResumeLayout(False)
        Me.BindingNavigator3.PerformLayout()
        Me.TabPage7.ResumeLayout(False)
        Me.TabPage7.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.BindingNavigator4.ResumeLayout(False)
        Me.BindingNavigator4.PerformLayout()
        Me.ABRVDOCSBindingNavigator.ResumeLayout(False)
        Me.ABRVDOCSBindingNavigator.PerformLayout()
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage5.ResumeLayout(False)
        Me.TabPage5.PerformLayout()
        Me.BindingNavigator1.ResumeLayout(False)
        Me.BindingNavigator1.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabControl1.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        Me.GroupBox13.ResumeLayout(False)
        Me.GroupBox13.PerformLayout()
        Me.GroupBox12.ResumeLayout(False)
        Me.GroupBox12.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.GroupBox11.ResumeLayout(False)
        Me.GroupBox11.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.BindingNavigator5.ResumeLayout(False)
        Me.BindingNavigator5.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
