<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Paga_Comissoes
    Inherits System.Windows.Forms.Form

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
        Me.components = New System.ComponentModel.Container
        Dim IdLabel As System.Windows.Forms.Label
        Dim VendedorLabel As System.Windows.Forms.Label
        Dim DataLabel As System.Windows.Forms.Label
        Dim Valor_TotalLabel As System.Windows.Forms.Label
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle19 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle35 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle36 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle37 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle38 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle39 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle40 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle41 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle42 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.GridComissoes = New System.Windows.Forms.DataGridView
        Me.Recibo = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Cliente = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Emissao = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Total = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Percentagem = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Comissao = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.GridRecibos = New System.Windows.Forms.DataGridView
        Me.txtTotal = New System.Windows.Forms.TextBox
        Me.txtTotalSelec = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.cboVendedores = New System.Windows.Forms.ComboBox
        Me.txtVendasSelec = New System.Windows.Forms.TextBox
        Me.txtTotalVendas = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.GridAnos = New System.Windows.Forms.DataGridView
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.TextBox2 = New System.Windows.Forms.TextBox
        Me.PAGAMENTOS_COMISSOES_CBDataGridView = New System.Windows.Forms.DataGridView
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.BindingNavigator1 = New System.Windows.Forms.BindingNavigator(Me.components)
        Me.btnAdicionar = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton3 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton
        Me.btnCancelar = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.IdTextBox = New System.Windows.Forms.TextBox
        Me.VendedorTextBox = New System.Windows.Forms.TextBox
        Me.DataDateTimePicker = New System.Windows.Forms.DateTimePicker
        Me.Valor_TotalTextBox = New System.Windows.Forms.TextBox
        Me.PAGAMENTOS_COMISSOES_LNDataGridView = New System.Windows.Forms.DataGridView
        Me.PAGAMENTOS_COMISSOES_LNBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.PAGAMENTOS_COMISSOES_CBBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.BrirobexDataSet = New Brirobex.BrirobexDataset
        Me.FUNCIONARIOSBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.FUNCIONARIOSTableAdapter = New Brirobex.BrirobexDatasetTableAdapters.FUNCIONARIOSTableAdapter
        Me.PAGAMENTOS_COMISSOES_CBTableAdapter = New Brirobex.BrirobexDatasetTableAdapters.PAGAMENTOS_COMISSOES_CBTableAdapter
        Me.PAGAMENTOS_COMISSOES_LNTableAdapter = New Brirobex.BrirobexDatasetTableAdapters.PAGAMENTOS_COMISSOES_LNTableAdapter
        Me.CodRec = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Nome_Cliente = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn9 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn8 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn6 = New System.Windows.Forms.DataGridViewTextBoxColumn
        IdLabel = New System.Windows.Forms.Label
        VendedorLabel = New System.Windows.Forms.Label
        DataLabel = New System.Windows.Forms.Label
        Valor_TotalLabel = New System.Windows.Forms.Label
        CType(Me.GridComissoes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridRecibos, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridAnos, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.PAGAMENTOS_COMISSOES_CBDataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        CType(Me.BindingNavigator1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.BindingNavigator1.SuspendLayout()
        Me.Panel3.SuspendLayout()
        CType(Me.PAGAMENTOS_COMISSOES_LNDataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PAGAMENTOS_COMISSOES_LNBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PAGAMENTOS_COMISSOES_CBBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BrirobexDataSet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FUNCIONARIOSBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'IdLabel
        '
        IdLabel.AutoSize = True
        IdLabel.Location = New System.Drawing.Point(25, 28)
        IdLabel.Name = "IdLabel"
        IdLabel.Size = New System.Drawing.Size(19, 13)
        IdLabel.TabIndex = 1
        IdLabel.Text = "Id:"
        '
        'VendedorLabel
        '
        VendedorLabel.AutoSize = True
        VendedorLabel.Location = New System.Drawing.Point(25, 54)
        VendedorLabel.Name = "VendedorLabel"
        VendedorLabel.Size = New System.Drawing.Size(56, 13)
        VendedorLabel.TabIndex = 3
        VendedorLabel.Text = "Vendedor:"
        '
        'DataLabel
        '
        DataLabel.AutoSize = True
        DataLabel.Location = New System.Drawing.Point(25, 81)
        DataLabel.Name = "DataLabel"
        DataLabel.Size = New System.Drawing.Size(33, 13)
        DataLabel.TabIndex = 5
        DataLabel.Text = "Data:"
        '
        'Valor_TotalLabel
        '
        Valor_TotalLabel.AutoSize = True
        Valor_TotalLabel.Location = New System.Drawing.Point(25, 106)
        Valor_TotalLabel.Name = "Valor_TotalLabel"
        Valor_TotalLabel.Size = New System.Drawing.Size(61, 13)
        Valor_TotalLabel.TabIndex = 7
        Valor_TotalLabel.Text = "Valor Total:"
        '
        'GridComissoes
        '
        Me.GridComissoes.AllowUserToAddRows = False
        Me.GridComissoes.AllowUserToDeleteRows = False
        Me.GridComissoes.AllowUserToResizeColumns = False
        Me.GridComissoes.AllowUserToResizeRows = False
        DataGridViewCellStyle16.BackColor = System.Drawing.Color.Beige
        Me.GridComissoes.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle16
        Me.GridComissoes.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GridComissoes.BackgroundColor = System.Drawing.SystemColors.Control
        Me.GridComissoes.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.GridComissoes.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Recibo, Me.Cliente, Me.Emissao, Me.Total, Me.Percentagem, Me.Comissao})
        Me.GridComissoes.Location = New System.Drawing.Point(4, 41)
        Me.GridComissoes.Name = "GridComissoes"
        Me.GridComissoes.ReadOnly = True
        Me.GridComissoes.RowHeadersVisible = False
        Me.GridComissoes.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.GridComissoes.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.GridComissoes.Size = New System.Drawing.Size(843, 379)
        Me.GridComissoes.TabIndex = 0
        '
        'Recibo
        '
        Me.Recibo.HeaderText = "Recibo"
        Me.Recibo.Name = "Recibo"
        Me.Recibo.ReadOnly = True
        Me.Recibo.Width = 150
        '
        'Cliente
        '
        Me.Cliente.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Cliente.HeaderText = "Cliente"
        Me.Cliente.Name = "Cliente"
        Me.Cliente.ReadOnly = True
        '
        'Emissao
        '
        DataGridViewCellStyle17.Format = "d"
        DataGridViewCellStyle17.NullValue = Nothing
        Me.Emissao.DefaultCellStyle = DataGridViewCellStyle17
        Me.Emissao.HeaderText = "Emissão"
        Me.Emissao.Name = "Emissao"
        Me.Emissao.ReadOnly = True
        Me.Emissao.Width = 90
        '
        'Total
        '
        DataGridViewCellStyle18.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle18.Format = "C2"
        DataGridViewCellStyle18.NullValue = Nothing
        Me.Total.DefaultCellStyle = DataGridViewCellStyle18
        Me.Total.HeaderText = "Total"
        Me.Total.Name = "Total"
        Me.Total.ReadOnly = True
        '
        'Percentagem
        '
        DataGridViewCellStyle19.Format = "N2"
        DataGridViewCellStyle19.NullValue = Nothing
        Me.Percentagem.DefaultCellStyle = DataGridViewCellStyle19
        Me.Percentagem.HeaderText = "Percent."
        Me.Percentagem.Name = "Percentagem"
        Me.Percentagem.ReadOnly = True
        Me.Percentagem.Width = 80
        '
        'Comissao
        '
        DataGridViewCellStyle35.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle35.Format = "C2"
        DataGridViewCellStyle35.NullValue = Nothing
        Me.Comissao.DefaultCellStyle = DataGridViewCellStyle35
        Me.Comissao.HeaderText = "Comissão"
        Me.Comissao.Name = "Comissao"
        Me.Comissao.ReadOnly = True
        '
        'GridRecibos
        '
        Me.GridRecibos.AllowUserToAddRows = False
        Me.GridRecibos.AllowUserToDeleteRows = False
        Me.GridRecibos.AllowUserToResizeColumns = False
        Me.GridRecibos.AllowUserToResizeRows = False
        Me.GridRecibos.BackgroundColor = System.Drawing.SystemColors.Control
        Me.GridRecibos.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.GridRecibos.Location = New System.Drawing.Point(116, 295)
        Me.GridRecibos.Name = "GridRecibos"
        Me.GridRecibos.ReadOnly = True
        Me.GridRecibos.RowHeadersVisible = False
        Me.GridRecibos.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.GridRecibos.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.GridRecibos.Size = New System.Drawing.Size(186, 101)
        Me.GridRecibos.TabIndex = 1
        '
        'txtTotal
        '
        Me.txtTotal.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTotal.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTotal.Location = New System.Drawing.Point(715, 433)
        Me.txtTotal.Name = "txtTotal"
        Me.txtTotal.ReadOnly = True
        Me.txtTotal.Size = New System.Drawing.Size(124, 22)
        Me.txtTotal.TabIndex = 3
        '
        'txtTotalSelec
        '
        Me.txtTotalSelec.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTotalSelec.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTotalSelec.Location = New System.Drawing.Point(715, 461)
        Me.txtTotalSelec.Name = "txtTotalSelec"
        Me.txtTotalSelec.ReadOnly = True
        Me.txtTotalSelec.Size = New System.Drawing.Size(124, 22)
        Me.txtTotalSelec.TabIndex = 4
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Location = New System.Drawing.Point(631, 466)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(78, 13)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Seleccionado :"
        '
        'cboVendedores
        '
        Me.cboVendedores.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboVendedores.FormattingEnabled = True
        Me.cboVendedores.Location = New System.Drawing.Point(5, 12)
        Me.cboVendedores.Name = "cboVendedores"
        Me.cboVendedores.Size = New System.Drawing.Size(147, 21)
        Me.cboVendedores.TabIndex = 7
        '
        'txtVendasSelec
        '
        Me.txtVendasSelec.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtVendasSelec.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtVendasSelec.Location = New System.Drawing.Point(496, 461)
        Me.txtVendasSelec.Name = "txtVendasSelec"
        Me.txtVendasSelec.ReadOnly = True
        Me.txtVendasSelec.Size = New System.Drawing.Size(124, 22)
        Me.txtVendasSelec.TabIndex = 10
        '
        'txtTotalVendas
        '
        Me.txtTotalVendas.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTotalVendas.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTotalVendas.Location = New System.Drawing.Point(496, 433)
        Me.txtTotalVendas.Name = "txtTotalVendas"
        Me.txtTotalVendas.ReadOnly = True
        Me.txtTotalVendas.Size = New System.Drawing.Size(124, 22)
        Me.txtTotalVendas.TabIndex = 9
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(646, 438)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(63, 13)
        Me.Label1.TabIndex = 11
        Me.Label1.Text = "Comissões :"
        '
        'GridAnos
        '
        Me.GridAnos.AllowUserToAddRows = False
        Me.GridAnos.AllowUserToDeleteRows = False
        Me.GridAnos.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.GridAnos.Location = New System.Drawing.Point(17, 265)
        Me.GridAnos.Name = "GridAnos"
        Me.GridAnos.ReadOnly = True
        Me.GridAnos.RowHeadersVisible = False
        Me.GridAnos.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.GridAnos.Size = New System.Drawing.Size(79, 131)
        Me.GridAnos.TabIndex = 14
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.GridComissoes)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.GridAnos)
        Me.Panel1.Controls.Add(Me.cboVendedores)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.GridRecibos)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.txtTotal)
        Me.Panel1.Controls.Add(Me.txtVendasSelec)
        Me.Panel1.Controls.Add(Me.txtTotalSelec)
        Me.Panel1.Controls.Add(Me.txtTotalVendas)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.TextBox2)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(37, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(851, 499)
        Me.Panel1.TabIndex = 16
        Me.Panel1.Visible = False
        '
        'Label7
        '
        Me.Label7.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Location = New System.Drawing.Point(403, 438)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(85, 13)
        Me.Label7.TabIndex = 13
        Me.Label7.Text = "Recibos Pagos :"
        '
        'Label6
        '
        Me.Label6.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Location = New System.Drawing.Point(410, 466)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(78, 13)
        Me.Label6.TabIndex = 12
        Me.Label6.Text = "Seleccionado :"
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Location = New System.Drawing.Point(646, 438)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(63, 13)
        Me.Label5.TabIndex = 11
        Me.Label5.Text = "Comissões :"
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Location = New System.Drawing.Point(631, 466)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(78, 13)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Seleccionado :"
        '
        'TextBox2
        '
        Me.TextBox2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox2.Location = New System.Drawing.Point(715, 461)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.ReadOnly = True
        Me.TextBox2.Size = New System.Drawing.Size(124, 22)
        Me.TextBox2.TabIndex = 4
        '
        'PAGAMENTOS_COMISSOES_CBDataGridView
        '
        Me.PAGAMENTOS_COMISSOES_CBDataGridView.AllowUserToAddRows = False
        Me.PAGAMENTOS_COMISSOES_CBDataGridView.AllowUserToDeleteRows = False
        Me.PAGAMENTOS_COMISSOES_CBDataGridView.AllowUserToResizeColumns = False
        Me.PAGAMENTOS_COMISSOES_CBDataGridView.AllowUserToResizeRows = False
        Me.PAGAMENTOS_COMISSOES_CBDataGridView.AutoGenerateColumns = False
        Me.PAGAMENTOS_COMISSOES_CBDataGridView.BackgroundColor = System.Drawing.SystemColors.Control
        Me.PAGAMENTOS_COMISSOES_CBDataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.PAGAMENTOS_COMISSOES_CBDataGridView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn1, Me.DataGridViewTextBoxColumn2, Me.DataGridViewTextBoxColumn3, Me.DataGridViewTextBoxColumn4})
        Me.PAGAMENTOS_COMISSOES_CBDataGridView.DataSource = Me.PAGAMENTOS_COMISSOES_CBBindingSource
        Me.PAGAMENTOS_COMISSOES_CBDataGridView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PAGAMENTOS_COMISSOES_CBDataGridView.Location = New System.Drawing.Point(0, 0)
        Me.PAGAMENTOS_COMISSOES_CBDataGridView.MultiSelect = False
        Me.PAGAMENTOS_COMISSOES_CBDataGridView.Name = "PAGAMENTOS_COMISSOES_CBDataGridView"
        Me.PAGAMENTOS_COMISSOES_CBDataGridView.ReadOnly = True
        Me.PAGAMENTOS_COMISSOES_CBDataGridView.RowHeadersVisible = False
        Me.PAGAMENTOS_COMISSOES_CBDataGridView.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.PAGAMENTOS_COMISSOES_CBDataGridView.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.PAGAMENTOS_COMISSOES_CBDataGridView.Size = New System.Drawing.Size(851, 499)
        Me.PAGAMENTOS_COMISSOES_CBDataGridView.TabIndex = 16
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.PAGAMENTOS_COMISSOES_CBDataGridView)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(37, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(851, 499)
        Me.Panel2.TabIndex = 17
        '
        'BindingNavigator1
        '
        Me.BindingNavigator1.AddNewItem = Nothing
        Me.BindingNavigator1.AllowMerge = False
        Me.BindingNavigator1.BackColor = System.Drawing.Color.Transparent
        Me.BindingNavigator1.BackgroundImage = My.Resources.Resources.CleanIndustry
        Me.BindingNavigator1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.BindingNavigator1.BindingSource = Me.PAGAMENTOS_COMISSOES_CBBindingSource
        Me.BindingNavigator1.CountItem = Nothing
        Me.BindingNavigator1.DeleteItem = Nothing
        Me.BindingNavigator1.Dock = System.Windows.Forms.DockStyle.Left
        Me.BindingNavigator1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.BindingNavigator1.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.BindingNavigator1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnAdicionar, Me.ToolStripButton3, Me.ToolStripButton1, Me.btnCancelar, Me.ToolStripButton2})
        Me.BindingNavigator1.Location = New System.Drawing.Point(0, 0)
        Me.BindingNavigator1.MoveFirstItem = Nothing
        Me.BindingNavigator1.MoveLastItem = Nothing
        Me.BindingNavigator1.MoveNextItem = Nothing
        Me.BindingNavigator1.MovePreviousItem = Nothing
        Me.BindingNavigator1.Name = "BindingNavigator1"
        Me.BindingNavigator1.PositionItem = Nothing
        Me.BindingNavigator1.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.BindingNavigator1.Size = New System.Drawing.Size(37, 499)
        Me.BindingNavigator1.TabIndex = 18
        Me.BindingNavigator1.Text = "Pagamentos"
        '
        'btnAdicionar
        '
        Me.btnAdicionar.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnAdicionar.Image = My.Resources.Resources.add
        Me.btnAdicionar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnAdicionar.Name = "btnAdicionar"
        Me.btnAdicionar.Size = New System.Drawing.Size(34, 36)
        Me.btnAdicionar.Text = "Adicionar"
        '
        'ToolStripButton3
        '
        Me.ToolStripButton3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton3.Image = My.Resources.Resources.delete
        Me.ToolStripButton3.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton3.Name = "ToolStripButton3"
        Me.ToolStripButton3.Size = New System.Drawing.Size(34, 36)
        Me.ToolStripButton3.Text = "Apagar Comissões"
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton1.Image = My.Resources.Resources.save
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(34, 36)
        Me.ToolStripButton1.Text = "Gravar"
        '
        'btnCancelar
        '
        Me.btnCancelar.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnCancelar.Image = My.Resources.Resources.cancel
        Me.btnCancelar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnCancelar.Name = "btnCancelar"
        Me.btnCancelar.Size = New System.Drawing.Size(34, 36)
        Me.btnCancelar.Text = "Cancelar"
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
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.Transparent
        Me.Panel3.Controls.Add(IdLabel)
        Me.Panel3.Controls.Add(Me.IdTextBox)
        Me.Panel3.Controls.Add(VendedorLabel)
        Me.Panel3.Controls.Add(Me.VendedorTextBox)
        Me.Panel3.Controls.Add(DataLabel)
        Me.Panel3.Controls.Add(Me.DataDateTimePicker)
        Me.Panel3.Controls.Add(Valor_TotalLabel)
        Me.Panel3.Controls.Add(Me.Valor_TotalTextBox)
        Me.Panel3.Controls.Add(Me.PAGAMENTOS_COMISSOES_LNDataGridView)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(37, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(851, 499)
        Me.Panel3.TabIndex = 19
        Me.Panel3.Visible = False
        '
        'IdTextBox
        '
        Me.IdTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PAGAMENTOS_COMISSOES_CBBindingSource, "Id", True))
        Me.IdTextBox.Location = New System.Drawing.Point(92, 25)
        Me.IdTextBox.Name = "IdTextBox"
        Me.IdTextBox.ReadOnly = True
        Me.IdTextBox.Size = New System.Drawing.Size(200, 20)
        Me.IdTextBox.TabIndex = 2
        '
        'VendedorTextBox
        '
        Me.VendedorTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PAGAMENTOS_COMISSOES_CBBindingSource, "Vendedor", True))
        Me.VendedorTextBox.Location = New System.Drawing.Point(92, 51)
        Me.VendedorTextBox.Name = "VendedorTextBox"
        Me.VendedorTextBox.ReadOnly = True
        Me.VendedorTextBox.Size = New System.Drawing.Size(469, 20)
        Me.VendedorTextBox.TabIndex = 4
        '
        'DataDateTimePicker
        '
        Me.DataDateTimePicker.DataBindings.Add(New System.Windows.Forms.Binding("Value", Me.PAGAMENTOS_COMISSOES_CBBindingSource, "Data", True))
        Me.DataDateTimePicker.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DataDateTimePicker.Location = New System.Drawing.Point(92, 77)
        Me.DataDateTimePicker.Name = "DataDateTimePicker"
        Me.DataDateTimePicker.Size = New System.Drawing.Size(94, 20)
        Me.DataDateTimePicker.TabIndex = 6
        '
        'Valor_TotalTextBox
        '
        Me.Valor_TotalTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PAGAMENTOS_COMISSOES_CBBindingSource, "Valor_Total", True))
        Me.Valor_TotalTextBox.Location = New System.Drawing.Point(92, 103)
        Me.Valor_TotalTextBox.Name = "Valor_TotalTextBox"
        Me.Valor_TotalTextBox.ReadOnly = True
        Me.Valor_TotalTextBox.Size = New System.Drawing.Size(200, 20)
        Me.Valor_TotalTextBox.TabIndex = 8
        Me.Valor_TotalTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'PAGAMENTOS_COMISSOES_LNDataGridView
        '
        Me.PAGAMENTOS_COMISSOES_LNDataGridView.AllowUserToAddRows = False
        Me.PAGAMENTOS_COMISSOES_LNDataGridView.AllowUserToDeleteRows = False
        Me.PAGAMENTOS_COMISSOES_LNDataGridView.AllowUserToResizeColumns = False
        Me.PAGAMENTOS_COMISSOES_LNDataGridView.AllowUserToResizeRows = False
        DataGridViewCellStyle36.BackColor = System.Drawing.Color.Beige
        Me.PAGAMENTOS_COMISSOES_LNDataGridView.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle36
        Me.PAGAMENTOS_COMISSOES_LNDataGridView.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PAGAMENTOS_COMISSOES_LNDataGridView.AutoGenerateColumns = False
        Me.PAGAMENTOS_COMISSOES_LNDataGridView.BackgroundColor = System.Drawing.SystemColors.Control
        Me.PAGAMENTOS_COMISSOES_LNDataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.PAGAMENTOS_COMISSOES_LNDataGridView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.CodRec, Me.Nome_Cliente, Me.DataGridViewTextBoxColumn9, Me.DataGridViewTextBoxColumn8, Me.DataGridViewTextBoxColumn5, Me.DataGridViewTextBoxColumn6})
        Me.PAGAMENTOS_COMISSOES_LNDataGridView.DataSource = Me.PAGAMENTOS_COMISSOES_LNBindingSource
        Me.PAGAMENTOS_COMISSOES_LNDataGridView.Location = New System.Drawing.Point(13, 138)
        Me.PAGAMENTOS_COMISSOES_LNDataGridView.MultiSelect = False
        Me.PAGAMENTOS_COMISSOES_LNDataGridView.Name = "PAGAMENTOS_COMISSOES_LNDataGridView"
        Me.PAGAMENTOS_COMISSOES_LNDataGridView.ReadOnly = True
        Me.PAGAMENTOS_COMISSOES_LNDataGridView.RowHeadersVisible = False
        Me.PAGAMENTOS_COMISSOES_LNDataGridView.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.PAGAMENTOS_COMISSOES_LNDataGridView.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.PAGAMENTOS_COMISSOES_LNDataGridView.Size = New System.Drawing.Size(826, 350)
        Me.PAGAMENTOS_COMISSOES_LNDataGridView.TabIndex = 0
        '
        'PAGAMENTOS_COMISSOES_LNBindingSource
        '
        Me.PAGAMENTOS_COMISSOES_LNBindingSource.DataMember = "FK_PAGAMENTOS_COMISSOES_LN_PAGAMENTOS_COMISSOES_CB"
        Me.PAGAMENTOS_COMISSOES_LNBindingSource.DataSource = Me.PAGAMENTOS_COMISSOES_CBBindingSource
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.DataPropertyName = "Id"
        Me.DataGridViewTextBoxColumn1.HeaderText = "Id"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        Me.DataGridViewTextBoxColumn1.Width = 80
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn2.DataPropertyName = "Vendedor"
        Me.DataGridViewTextBoxColumn2.HeaderText = "Vendedor"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.DataPropertyName = "Data"
        DataGridViewCellStyle37.Format = "d"
        Me.DataGridViewTextBoxColumn3.DefaultCellStyle = DataGridViewCellStyle37
        Me.DataGridViewTextBoxColumn3.HeaderText = "Data"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.ReadOnly = True
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.DataPropertyName = "Valor_Total"
        DataGridViewCellStyle38.Format = "C2"
        DataGridViewCellStyle38.NullValue = Nothing
        Me.DataGridViewTextBoxColumn4.DefaultCellStyle = DataGridViewCellStyle38
        Me.DataGridViewTextBoxColumn4.HeaderText = "Valor"
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.ReadOnly = True
        '
        'PAGAMENTOS_COMISSOES_CBBindingSource
        '
        Me.PAGAMENTOS_COMISSOES_CBBindingSource.DataMember = "PAGAMENTOS_COMISSOES_CB"
        Me.PAGAMENTOS_COMISSOES_CBBindingSource.DataSource = Me.BrirobexDataSet
        '
        'BrirobexDataSet
        '
        Me.BrirobexDataSet.DataSetName = "BrirobexDataSet"
        Me.BrirobexDataSet.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'FUNCIONARIOSBindingSource
        '
        Me.FUNCIONARIOSBindingSource.DataMember = "FUNCIONARIOS"
        Me.FUNCIONARIOSBindingSource.DataSource = Me.BrirobexDataSet
        '
        'FUNCIONARIOSTableAdapter
        '
        Me.FUNCIONARIOSTableAdapter.ClearBeforeFill = True
        '
        'PAGAMENTOS_COMISSOES_CBTableAdapter
        '
        Me.PAGAMENTOS_COMISSOES_CBTableAdapter.ClearBeforeFill = True
        '
        'PAGAMENTOS_COMISSOES_LNTableAdapter
        '
        Me.PAGAMENTOS_COMISSOES_LNTableAdapter.ClearBeforeFill = True
        '
        'CodRec
        '
        Me.CodRec.DataPropertyName = "CodRec"
        Me.CodRec.HeaderText = "CodRec"
        Me.CodRec.Name = "CodRec"
        Me.CodRec.ReadOnly = True
        '
        'Nome_Cliente
        '
        Me.Nome_Cliente.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Nome_Cliente.DataPropertyName = "Nome_Cliente"
        Me.Nome_Cliente.HeaderText = "Cliente"
        Me.Nome_Cliente.Name = "Nome_Cliente"
        Me.Nome_Cliente.ReadOnly = True
        '
        'DataGridViewTextBoxColumn9
        '
        Me.DataGridViewTextBoxColumn9.DataPropertyName = "Data"
        DataGridViewCellStyle39.Format = "d"
        Me.DataGridViewTextBoxColumn9.DefaultCellStyle = DataGridViewCellStyle39
        Me.DataGridViewTextBoxColumn9.HeaderText = "Data"
        Me.DataGridViewTextBoxColumn9.Name = "DataGridViewTextBoxColumn9"
        Me.DataGridViewTextBoxColumn9.ReadOnly = True
        Me.DataGridViewTextBoxColumn9.Width = 90
        '
        'DataGridViewTextBoxColumn8
        '
        Me.DataGridViewTextBoxColumn8.DataPropertyName = "Valor"
        DataGridViewCellStyle40.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle40.Format = "C2"
        DataGridViewCellStyle40.NullValue = Nothing
        Me.DataGridViewTextBoxColumn8.DefaultCellStyle = DataGridViewCellStyle40
        Me.DataGridViewTextBoxColumn8.HeaderText = "Valor"
        Me.DataGridViewTextBoxColumn8.Name = "DataGridViewTextBoxColumn8"
        Me.DataGridViewTextBoxColumn8.ReadOnly = True
        '
        'DataGridViewTextBoxColumn5
        '
        Me.DataGridViewTextBoxColumn5.DataPropertyName = "Percentagem"
        DataGridViewCellStyle41.Format = "N2"
        DataGridViewCellStyle41.NullValue = Nothing
        Me.DataGridViewTextBoxColumn5.DefaultCellStyle = DataGridViewCellStyle41
        Me.DataGridViewTextBoxColumn5.HeaderText = "Percent."
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.ReadOnly = True
        Me.DataGridViewTextBoxColumn5.Width = 50
        '
        'DataGridViewTextBoxColumn6
        '
        Me.DataGridViewTextBoxColumn6.DataPropertyName = "Comissao"
        DataGridViewCellStyle42.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle42.Format = "C2"
        DataGridViewCellStyle42.NullValue = Nothing
        Me.DataGridViewTextBoxColumn6.DefaultCellStyle = DataGridViewCellStyle42
        Me.DataGridViewTextBoxColumn6.HeaderText = "Comissao"
        Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        Me.DataGridViewTextBoxColumn6.ReadOnly = True
        '
        'Paga_Comissoes
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.Resources.CleanIndustry
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(888, 499)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.BindingNavigator1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "Paga_Comissoes"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Pagamento Comissões"
        CType(Me.GridComissoes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridRecibos, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridAnos, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.PAGAMENTOS_COMISSOES_CBDataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        CType(Me.BindingNavigator1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.BindingNavigator1.ResumeLayout(False)
        Me.BindingNavigator1.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        CType(Me.PAGAMENTOS_COMISSOES_LNDataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PAGAMENTOS_COMISSOES_LNBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PAGAMENTOS_COMISSOES_CBBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BrirobexDataSet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FUNCIONARIOSBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GridComissoes As System.Windows.Forms.DataGridView
    Friend WithEvents GridRecibos As System.Windows.Forms.DataGridView
    Friend WithEvents txtTotal As System.Windows.Forms.TextBox
    Friend WithEvents txtTotalSelec As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents BrirobexDataSet As Brirobex.BrirobexDataset
    Friend WithEvents FUNCIONARIOSBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents FUNCIONARIOSTableAdapter As Brirobex.BrirobexDatasetTableAdapters.FUNCIONARIOSTableAdapter
    Friend WithEvents cboVendedores As System.Windows.Forms.ComboBox
    Friend WithEvents txtVendasSelec As System.Windows.Forms.TextBox
    Friend WithEvents txtTotalVendas As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GridAnos As System.Windows.Forms.DataGridView
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents PAGAMENTOS_COMISSOES_CBBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents PAGAMENTOS_COMISSOES_CBTableAdapter As Brirobex.BrirobexDatasetTableAdapters.PAGAMENTOS_COMISSOES_CBTableAdapter
    Friend WithEvents PAGAMENTOS_COMISSOES_CBDataGridView As System.Windows.Forms.DataGridView
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents BindingNavigator1 As System.Windows.Forms.BindingNavigator
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents PAGAMENTOS_COMISSOES_LNBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents PAGAMENTOS_COMISSOES_LNTableAdapter As Brirobex.BrirobexDatasetTableAdapters.PAGAMENTOS_COMISSOES_LNTableAdapter
    Friend WithEvents IdTextBox As System.Windows.Forms.TextBox
    Friend WithEvents VendedorTextBox As System.Windows.Forms.TextBox
    Friend WithEvents DataDateTimePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents Valor_TotalTextBox As System.Windows.Forms.TextBox
    Friend WithEvents PAGAMENTOS_COMISSOES_LNDataGridView As System.Windows.Forms.DataGridView
    Friend WithEvents btnCancelar As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnAdicionar As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton3 As System.Windows.Forms.ToolStripButton
    Friend WithEvents Recibo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Cliente As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Emissao As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Total As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Percentagem As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Comissao As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CodRec As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Nome_Cliente As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn9 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn8 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn6 As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
