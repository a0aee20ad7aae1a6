<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmStockTALNENIX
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
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.BtnCancel = New System.Windows.Forms.Button()
        Me.DgvData = New System.Windows.Forms.DataGridView()
        Me.DgcDocTypeID = New DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn()
        Me.DgcDocTypeDescription = New DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn()
        Me.DgcDocCode = New DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn()
        Me.DgcSalesAmount = New DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn()
        Me.DgcPurchasesAmount = New DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn()
        Me.BtnCopy = New System.Windows.Forms.Button()
        Me.LblCount = New System.Windows.Forms.Label()
        Me.LblCountLabel = New System.Windows.Forms.Label()
        Me.BtnRefresh = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.LblDocTypeTotal034 = New System.Windows.Forms.Label()
        Me.LblDocTypeTotal011 = New System.Windows.Forms.Label()
        Me.LblDocTypeTotal010 = New System.Windows.Forms.Label()
        Me.LblDocTypeTotal033 = New System.Windows.Forms.Label()
        Me.LblDocTypeTotal013 = New System.Windows.Forms.Label()
        Me.GrpPurchases = New System.Windows.Forms.GroupBox()
        Me.LblDocTypePurchasesTotalC = New System.Windows.Forms.TextBox()
        Me.LblDocTypePurchasesTotalB = New System.Windows.Forms.TextBox()
        Me.LblDocTypePurchasesTotalA = New System.Windows.Forms.TextBox()
        Me.LblDocTypePurchasesTotal034 = New System.Windows.Forms.TextBox()
        Me.LblDocTypePurchasesTotal011 = New System.Windows.Forms.TextBox()
        Me.LblDocTypePurchasesTotal010 = New System.Windows.Forms.TextBox()
        Me.LblDocTypePurchasesTotal033 = New System.Windows.Forms.TextBox()
        Me.LblDocTypePurchasesTotal013 = New System.Windows.Forms.TextBox()
        Me.LblDocTypePurchasesTotal001 = New System.Windows.Forms.TextBox()
        Me.GrpSales = New System.Windows.Forms.GroupBox()
        Me.LblDocTypeSalesTotalC = New System.Windows.Forms.TextBox()
        Me.LblDocTypeSalesTotalB = New System.Windows.Forms.TextBox()
        Me.LblDocTypeSalesTotalA = New System.Windows.Forms.TextBox()
        Me.LblDocTypeSalesTotal034 = New System.Windows.Forms.TextBox()
        Me.LblDocTypeSalesTotal011 = New System.Windows.Forms.TextBox()
        Me.LblDocTypeSalesTotal010 = New System.Windows.Forms.TextBox()
        Me.LblDocTypeSalesTotal033 = New System.Windows.Forms.TextBox()
        Me.LblDocTypeSalesTotal013 = New System.Windows.Forms.TextBox()
        Me.LblDocTypeSalesTotal001 = New System.Windows.Forms.TextBox()
        Me.LblDocTypeTotal001 = New System.Windows.Forms.Label()
        Me.ChkDocTypeID001 = New System.Windows.Forms.CheckBox()
        Me.LblEnd = New System.Windows.Forms.Label()
        Me.DtpEnd = New System.Windows.Forms.DateTimePicker()
        Me.LblBegin = New System.Windows.Forms.Label()
        Me.DtpBegin = New System.Windows.Forms.DateTimePicker()
        Me.GrpFilter = New System.Windows.Forms.GroupBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.RadAll = New System.Windows.Forms.RadioButton()
        Me.RadTruckage = New System.Windows.Forms.RadioButton()
        Me.RadProducts = New System.Windows.Forms.RadioButton()
        Me.RadServices = New System.Windows.Forms.RadioButton()
        Me.ChkDocTypeID034 = New System.Windows.Forms.CheckBox()
        Me.ChkDocTypeID033 = New System.Windows.Forms.CheckBox()
        Me.ChkDocTypeID011 = New System.Windows.Forms.CheckBox()
        Me.ChkDocTypeID010 = New System.Windows.Forms.CheckBox()
        Me.ChkDocTypeID013 = New System.Windows.Forms.CheckBox()
        CType(Me.DgvData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.GrpPurchases.SuspendLayout()
        Me.GrpSales.SuspendLayout()
        Me.GrpFilter.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'BtnCancel
        '
        Me.BtnCancel.Image = My.Resources.Resources.cancel
        Me.BtnCancel.Location = New System.Drawing.Point(5, 205)
        Me.BtnCancel.Name = "BtnCancel"
        Me.BtnCancel.Size = New System.Drawing.Size(41, 48)
        Me.BtnCancel.TabIndex = 9
        Me.BtnCancel.UseVisualStyleBackColor = True
        '
        'DgvData
        '
        Me.DgvData.AllowUserToAddRows = False
        Me.DgvData.AllowUserToDeleteRows = False
        Me.DgvData.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DgvData.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DgcDocTypeID, Me.DgcDocTypeDescription, Me.DgcDocCode, Me.DgcSalesAmount, Me.DgcPurchasesAmount})
        Me.DgvData.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.DgvData.Location = New System.Drawing.Point(11, 65)
        Me.DgvData.Margin = New System.Windows.Forms.Padding(2)
        Me.DgvData.Name = "DgvData"
        Me.DgvData.ReadOnly = True
        Me.DgvData.RowHeadersVisible = False
        Me.DgvData.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DgvData.Size = New System.Drawing.Size(987, 348)
        Me.DgvData.TabIndex = 5
        '
        'DgcDocTypeID
        '
        Me.DgcDocTypeID.DataPropertyName = "DocTypeID"
        Me.DgcDocTypeID.HeaderText = "DocTypeID"
        Me.DgcDocTypeID.Name = "DgcDocTypeID"
        Me.DgcDocTypeID.ReadOnly = True
        Me.DgcDocTypeID.Visible = False
        '
        'DgcDocTypeDescription
        '
        Me.DgcDocTypeDescription.DataPropertyName = "DocTypeDescription"
        Me.DgcDocTypeDescription.FillWeight = 150.0!
        Me.DgcDocTypeDescription.HeaderText = "Tipo"
        Me.DgcDocTypeDescription.Name = "DgcDocTypeDescription"
        Me.DgcDocTypeDescription.ReadOnly = True
        Me.DgcDocTypeDescription.Width = 200
        '
        'DgcDocCode
        '
        Me.DgcDocCode.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DgcDocCode.DataPropertyName = "DocCode"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DgcDocCode.DefaultCellStyle = DataGridViewCellStyle4
        Me.DgcDocCode.HeaderText = "Documento"
        Me.DgcDocCode.Name = "DgcDocCode"
        Me.DgcDocCode.ReadOnly = True
        '
        'DgcSalesAmount
        '
        Me.DgcSalesAmount.DataPropertyName = "SalesAmount"
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DgcSalesAmount.DefaultCellStyle = DataGridViewCellStyle5
        Me.DgcSalesAmount.HeaderText = "Vendas"
        Me.DgcSalesAmount.Name = "DgcSalesAmount"
        Me.DgcSalesAmount.ReadOnly = True
        Me.DgcSalesAmount.Width = 80
        '
        'DgcPurchasesAmount
        '
        Me.DgcPurchasesAmount.DataPropertyName = "PurchasesAmount"
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DgcPurchasesAmount.DefaultCellStyle = DataGridViewCellStyle6
        Me.DgcPurchasesAmount.HeaderText = "Custo"
        Me.DgcPurchasesAmount.Name = "DgcPurchasesAmount"
        Me.DgcPurchasesAmount.ReadOnly = True
        '
        'BtnCopy
        '
        Me.BtnCopy.Image = My.Resources.Resources.editcopy
        Me.BtnCopy.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnCopy.Location = New System.Drawing.Point(55, 205)
        Me.BtnCopy.Name = "BtnCopy"
        Me.BtnCopy.Size = New System.Drawing.Size(93, 29)
        Me.BtnCopy.TabIndex = 12
        Me.BtnCopy.Text = "Copiar"
        Me.BtnCopy.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.BtnCopy.UseVisualStyleBackColor = True
        '
        'LblCount
        '
        Me.LblCount.AutoSize = True
        Me.LblCount.Location = New System.Drawing.Point(119, 237)
        Me.LblCount.Name = "LblCount"
        Me.LblCount.Size = New System.Drawing.Size(13, 13)
        Me.LblCount.TabIndex = 11
        Me.LblCount.Text = "0"
        '
        'LblCountLabel
        '
        Me.LblCountLabel.AutoSize = True
        Me.LblCountLabel.Location = New System.Drawing.Point(52, 237)
        Me.LblCountLabel.Name = "LblCountLabel"
        Me.LblCountLabel.Size = New System.Drawing.Size(61, 13)
        Me.LblCountLabel.TabIndex = 10
        Me.LblCountLabel.Text = "Registos:"
        '
        'BtnRefresh
        '
        Me.BtnRefresh.Location = New System.Drawing.Point(5, 27)
        Me.BtnRefresh.Name = "BtnRefresh"
        Me.BtnRefresh.Size = New System.Drawing.Size(555, 46)
        Me.BtnRefresh.TabIndex = 5
        Me.BtnRefresh.Text = ">>>"
        Me.BtnRefresh.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.BtnRefresh.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.LblDocTypeTotal034)
        Me.GroupBox1.Controls.Add(Me.LblDocTypeTotal011)
        Me.GroupBox1.Controls.Add(Me.LblDocTypeTotal010)
        Me.GroupBox1.Controls.Add(Me.LblDocTypeTotal033)
        Me.GroupBox1.Controls.Add(Me.LblDocTypeTotal013)
        Me.GroupBox1.Controls.Add(Me.GrpPurchases)
        Me.GroupBox1.Controls.Add(Me.GrpSales)
        Me.GroupBox1.Controls.Add(Me.LblDocTypeTotal001)
        Me.GroupBox1.Controls.Add(Me.BtnCopy)
        Me.GroupBox1.Controls.Add(Me.LblCount)
        Me.GroupBox1.Controls.Add(Me.LblCountLabel)
        Me.GroupBox1.Controls.Add(Me.BtnCancel)
        Me.GroupBox1.Controls.Add(Me.BtnRefresh)
        Me.GroupBox1.Font = New System.Drawing.Font("Consolas", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(12, 452)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(2)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(2)
        Me.GroupBox1.Size = New System.Drawing.Size(986, 258)
        Me.GroupBox1.TabIndex = 4
        Me.GroupBox1.TabStop = False
        '
        'LblDocTypeTotal034
        '
        Me.LblDocTypeTotal034.AutoSize = True
        Me.LblDocTypeTotal034.Location = New System.Drawing.Point(566, 176)
        Me.LblDocTypeTotal034.Name = "LblDocTypeTotal034"
        Me.LblDocTypeTotal034.Size = New System.Drawing.Size(19, 13)
        Me.LblDocTypeTotal034.TabIndex = 22
        Me.LblDocTypeTotal034.Text = "NA"
        '
        'LblDocTypeTotal011
        '
        Me.LblDocTypeTotal011.AutoSize = True
        Me.LblDocTypeTotal011.Location = New System.Drawing.Point(566, 152)
        Me.LblDocTypeTotal011.Name = "LblDocTypeTotal011"
        Me.LblDocTypeTotal011.Size = New System.Drawing.Size(19, 13)
        Me.LblDocTypeTotal011.TabIndex = 21
        Me.LblDocTypeTotal011.Text = "NC"
        '
        'LblDocTypeTotal010
        '
        Me.LblDocTypeTotal010.AutoSize = True
        Me.LblDocTypeTotal010.Location = New System.Drawing.Point(566, 104)
        Me.LblDocTypeTotal010.Name = "LblDocTypeTotal010"
        Me.LblDocTypeTotal010.Size = New System.Drawing.Size(19, 13)
        Me.LblDocTypeTotal010.TabIndex = 20
        Me.LblDocTypeTotal010.Text = "ND"
        '
        'LblDocTypeTotal033
        '
        Me.LblDocTypeTotal033.AutoSize = True
        Me.LblDocTypeTotal033.Location = New System.Drawing.Point(566, 80)
        Me.LblDocTypeTotal033.Name = "LblDocTypeTotal033"
        Me.LblDocTypeTotal033.Size = New System.Drawing.Size(19, 13)
        Me.LblDocTypeTotal033.TabIndex = 19
        Me.LblDocTypeTotal033.Text = "FA"
        '
        'LblDocTypeTotal013
        '
        Me.LblDocTypeTotal013.AutoSize = True
        Me.LblDocTypeTotal013.Location = New System.Drawing.Point(566, 56)
        Me.LblDocTypeTotal013.Name = "LblDocTypeTotal013"
        Me.LblDocTypeTotal013.Size = New System.Drawing.Size(19, 13)
        Me.LblDocTypeTotal013.TabIndex = 18
        Me.LblDocTypeTotal013.Text = "FS"
        '
        'GrpPurchases
        '
        Me.GrpPurchases.Controls.Add(Me.LblDocTypePurchasesTotalC)
        Me.GrpPurchases.Controls.Add(Me.LblDocTypePurchasesTotalB)
        Me.GrpPurchases.Controls.Add(Me.LblDocTypePurchasesTotalA)
        Me.GrpPurchases.Controls.Add(Me.LblDocTypePurchasesTotal034)
        Me.GrpPurchases.Controls.Add(Me.LblDocTypePurchasesTotal011)
        Me.GrpPurchases.Controls.Add(Me.LblDocTypePurchasesTotal010)
        Me.GrpPurchases.Controls.Add(Me.LblDocTypePurchasesTotal033)
        Me.GrpPurchases.Controls.Add(Me.LblDocTypePurchasesTotal013)
        Me.GrpPurchases.Controls.Add(Me.LblDocTypePurchasesTotal001)
        Me.GrpPurchases.Location = New System.Drawing.Point(789, 11)
        Me.GrpPurchases.Name = "GrpPurchases"
        Me.GrpPurchases.Size = New System.Drawing.Size(192, 242)
        Me.GrpPurchases.TabIndex = 17
        Me.GrpPurchases.TabStop = False
        Me.GrpPurchases.Text = "Custo"
        '
        'LblDocTypePurchasesTotalC
        '
        Me.LblDocTypePurchasesTotalC.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.LblDocTypePurchasesTotalC.Font = New System.Drawing.Font("Consolas", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblDocTypePurchasesTotalC.Location = New System.Drawing.Point(5, 212)
        Me.LblDocTypePurchasesTotalC.Margin = New System.Windows.Forms.Padding(2)
        Me.LblDocTypePurchasesTotalC.Name = "LblDocTypePurchasesTotalC"
        Me.LblDocTypePurchasesTotalC.ReadOnly = True
        Me.LblDocTypePurchasesTotalC.Size = New System.Drawing.Size(182, 23)
        Me.LblDocTypePurchasesTotalC.TabIndex = 12
        Me.LblDocTypePurchasesTotalC.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LblDocTypePurchasesTotalB
        '
        Me.LblDocTypePurchasesTotalB.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.LblDocTypePurchasesTotalB.Font = New System.Drawing.Font("Consolas", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblDocTypePurchasesTotalB.Location = New System.Drawing.Point(5, 186)
        Me.LblDocTypePurchasesTotalB.Margin = New System.Windows.Forms.Padding(2)
        Me.LblDocTypePurchasesTotalB.Name = "LblDocTypePurchasesTotalB"
        Me.LblDocTypePurchasesTotalB.ReadOnly = True
        Me.LblDocTypePurchasesTotalB.Size = New System.Drawing.Size(182, 22)
        Me.LblDocTypePurchasesTotalB.TabIndex = 11
        Me.LblDocTypePurchasesTotalB.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LblDocTypePurchasesTotalA
        '
        Me.LblDocTypePurchasesTotalA.BackColor = System.Drawing.Color.Aqua
        Me.LblDocTypePurchasesTotalA.Font = New System.Drawing.Font("Consolas", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblDocTypePurchasesTotalA.Location = New System.Drawing.Point(5, 114)
        Me.LblDocTypePurchasesTotalA.Margin = New System.Windows.Forms.Padding(2)
        Me.LblDocTypePurchasesTotalA.Name = "LblDocTypePurchasesTotalA"
        Me.LblDocTypePurchasesTotalA.ReadOnly = True
        Me.LblDocTypePurchasesTotalA.Size = New System.Drawing.Size(182, 22)
        Me.LblDocTypePurchasesTotalA.TabIndex = 10
        Me.LblDocTypePurchasesTotalA.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LblDocTypePurchasesTotal034
        '
        Me.LblDocTypePurchasesTotal034.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LblDocTypePurchasesTotal034.Font = New System.Drawing.Font("Consolas", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblDocTypePurchasesTotal034.Location = New System.Drawing.Point(6, 162)
        Me.LblDocTypePurchasesTotal034.Margin = New System.Windows.Forms.Padding(2)
        Me.LblDocTypePurchasesTotal034.Name = "LblDocTypePurchasesTotal034"
        Me.LblDocTypePurchasesTotal034.ReadOnly = True
        Me.LblDocTypePurchasesTotal034.Size = New System.Drawing.Size(182, 20)
        Me.LblDocTypePurchasesTotal034.TabIndex = 9
        Me.LblDocTypePurchasesTotal034.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LblDocTypePurchasesTotal011
        '
        Me.LblDocTypePurchasesTotal011.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.LblDocTypePurchasesTotal011.Font = New System.Drawing.Font("Consolas", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblDocTypePurchasesTotal011.Location = New System.Drawing.Point(6, 138)
        Me.LblDocTypePurchasesTotal011.Margin = New System.Windows.Forms.Padding(2)
        Me.LblDocTypePurchasesTotal011.Name = "LblDocTypePurchasesTotal011"
        Me.LblDocTypePurchasesTotal011.ReadOnly = True
        Me.LblDocTypePurchasesTotal011.Size = New System.Drawing.Size(182, 20)
        Me.LblDocTypePurchasesTotal011.TabIndex = 8
        Me.LblDocTypePurchasesTotal011.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LblDocTypePurchasesTotal010
        '
        Me.LblDocTypePurchasesTotal010.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LblDocTypePurchasesTotal010.Font = New System.Drawing.Font("Consolas", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblDocTypePurchasesTotal010.Location = New System.Drawing.Point(5, 90)
        Me.LblDocTypePurchasesTotal010.Margin = New System.Windows.Forms.Padding(2)
        Me.LblDocTypePurchasesTotal010.Name = "LblDocTypePurchasesTotal010"
        Me.LblDocTypePurchasesTotal010.ReadOnly = True
        Me.LblDocTypePurchasesTotal010.Size = New System.Drawing.Size(182, 20)
        Me.LblDocTypePurchasesTotal010.TabIndex = 7
        Me.LblDocTypePurchasesTotal010.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LblDocTypePurchasesTotal033
        '
        Me.LblDocTypePurchasesTotal033.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.LblDocTypePurchasesTotal033.Font = New System.Drawing.Font("Consolas", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblDocTypePurchasesTotal033.Location = New System.Drawing.Point(5, 66)
        Me.LblDocTypePurchasesTotal033.Margin = New System.Windows.Forms.Padding(2)
        Me.LblDocTypePurchasesTotal033.Name = "LblDocTypePurchasesTotal033"
        Me.LblDocTypePurchasesTotal033.ReadOnly = True
        Me.LblDocTypePurchasesTotal033.Size = New System.Drawing.Size(182, 20)
        Me.LblDocTypePurchasesTotal033.TabIndex = 6
        Me.LblDocTypePurchasesTotal033.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LblDocTypePurchasesTotal013
        '
        Me.LblDocTypePurchasesTotal013.BackColor = System.Drawing.Color.Lime
        Me.LblDocTypePurchasesTotal013.Font = New System.Drawing.Font("Consolas", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblDocTypePurchasesTotal013.Location = New System.Drawing.Point(5, 42)
        Me.LblDocTypePurchasesTotal013.Margin = New System.Windows.Forms.Padding(2)
        Me.LblDocTypePurchasesTotal013.Name = "LblDocTypePurchasesTotal013"
        Me.LblDocTypePurchasesTotal013.ReadOnly = True
        Me.LblDocTypePurchasesTotal013.Size = New System.Drawing.Size(182, 20)
        Me.LblDocTypePurchasesTotal013.TabIndex = 5
        Me.LblDocTypePurchasesTotal013.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LblDocTypePurchasesTotal001
        '
        Me.LblDocTypePurchasesTotal001.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.LblDocTypePurchasesTotal001.Font = New System.Drawing.Font("Consolas", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblDocTypePurchasesTotal001.Location = New System.Drawing.Point(5, 18)
        Me.LblDocTypePurchasesTotal001.Margin = New System.Windows.Forms.Padding(2)
        Me.LblDocTypePurchasesTotal001.Name = "LblDocTypePurchasesTotal001"
        Me.LblDocTypePurchasesTotal001.ReadOnly = True
        Me.LblDocTypePurchasesTotal001.Size = New System.Drawing.Size(182, 20)
        Me.LblDocTypePurchasesTotal001.TabIndex = 4
        Me.LblDocTypePurchasesTotal001.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'GrpSales
        '
        Me.GrpSales.Controls.Add(Me.LblDocTypeSalesTotalC)
        Me.GrpSales.Controls.Add(Me.LblDocTypeSalesTotalB)
        Me.GrpSales.Controls.Add(Me.LblDocTypeSalesTotalA)
        Me.GrpSales.Controls.Add(Me.LblDocTypeSalesTotal034)
        Me.GrpSales.Controls.Add(Me.LblDocTypeSalesTotal011)
        Me.GrpSales.Controls.Add(Me.LblDocTypeSalesTotal010)
        Me.GrpSales.Controls.Add(Me.LblDocTypeSalesTotal033)
        Me.GrpSales.Controls.Add(Me.LblDocTypeSalesTotal013)
        Me.GrpSales.Controls.Add(Me.LblDocTypeSalesTotal001)
        Me.GrpSales.Location = New System.Drawing.Point(591, 11)
        Me.GrpSales.Name = "GrpSales"
        Me.GrpSales.Size = New System.Drawing.Size(192, 242)
        Me.GrpSales.TabIndex = 16
        Me.GrpSales.TabStop = False
        Me.GrpSales.Text = "Documentos de Venda"
        '
        'LblDocTypeSalesTotalC
        '
        Me.LblDocTypeSalesTotalC.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.LblDocTypeSalesTotalC.Font = New System.Drawing.Font("Consolas", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblDocTypeSalesTotalC.Location = New System.Drawing.Point(5, 212)
        Me.LblDocTypeSalesTotalC.Margin = New System.Windows.Forms.Padding(2)
        Me.LblDocTypeSalesTotalC.Name = "LblDocTypeSalesTotalC"
        Me.LblDocTypeSalesTotalC.ReadOnly = True
        Me.LblDocTypeSalesTotalC.Size = New System.Drawing.Size(182, 23)
        Me.LblDocTypeSalesTotalC.TabIndex = 21
        Me.LblDocTypeSalesTotalC.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LblDocTypeSalesTotalB
        '
        Me.LblDocTypeSalesTotalB.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.LblDocTypeSalesTotalB.Font = New System.Drawing.Font("Consolas", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblDocTypeSalesTotalB.Location = New System.Drawing.Point(5, 186)
        Me.LblDocTypeSalesTotalB.Margin = New System.Windows.Forms.Padding(2)
        Me.LblDocTypeSalesTotalB.Name = "LblDocTypeSalesTotalB"
        Me.LblDocTypeSalesTotalB.ReadOnly = True
        Me.LblDocTypeSalesTotalB.Size = New System.Drawing.Size(182, 22)
        Me.LblDocTypeSalesTotalB.TabIndex = 20
        Me.LblDocTypeSalesTotalB.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LblDocTypeSalesTotalA
        '
        Me.LblDocTypeSalesTotalA.BackColor = System.Drawing.Color.Aqua
        Me.LblDocTypeSalesTotalA.Font = New System.Drawing.Font("Consolas", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblDocTypeSalesTotalA.Location = New System.Drawing.Point(5, 114)
        Me.LblDocTypeSalesTotalA.Margin = New System.Windows.Forms.Padding(2)
        Me.LblDocTypeSalesTotalA.Name = "LblDocTypeSalesTotalA"
        Me.LblDocTypeSalesTotalA.ReadOnly = True
        Me.LblDocTypeSalesTotalA.Size = New System.Drawing.Size(182, 22)
        Me.LblDocTypeSalesTotalA.TabIndex = 19
        Me.LblDocTypeSalesTotalA.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LblDocTypeSalesTotal034
        '
        Me.LblDocTypeSalesTotal034.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LblDocTypeSalesTotal034.Font = New System.Drawing.Font("Consolas", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblDocTypeSalesTotal034.Location = New System.Drawing.Point(5, 162)
        Me.LblDocTypeSalesTotal034.Margin = New System.Windows.Forms.Padding(2)
        Me.LblDocTypeSalesTotal034.Name = "LblDocTypeSalesTotal034"
        Me.LblDocTypeSalesTotal034.ReadOnly = True
        Me.LblDocTypeSalesTotal034.Size = New System.Drawing.Size(182, 20)
        Me.LblDocTypeSalesTotal034.TabIndex = 18
        Me.LblDocTypeSalesTotal034.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LblDocTypeSalesTotal011
        '
        Me.LblDocTypeSalesTotal011.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.LblDocTypeSalesTotal011.Font = New System.Drawing.Font("Consolas", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblDocTypeSalesTotal011.Location = New System.Drawing.Point(5, 138)
        Me.LblDocTypeSalesTotal011.Margin = New System.Windows.Forms.Padding(2)
        Me.LblDocTypeSalesTotal011.Name = "LblDocTypeSalesTotal011"
        Me.LblDocTypeSalesTotal011.ReadOnly = True
        Me.LblDocTypeSalesTotal011.Size = New System.Drawing.Size(182, 20)
        Me.LblDocTypeSalesTotal011.TabIndex = 17
        Me.LblDocTypeSalesTotal011.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LblDocTypeSalesTotal010
        '
        Me.LblDocTypeSalesTotal010.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LblDocTypeSalesTotal010.Font = New System.Drawing.Font("Consolas", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblDocTypeSalesTotal010.Location = New System.Drawing.Point(5, 90)
        Me.LblDocTypeSalesTotal010.Margin = New System.Windows.Forms.Padding(2)
        Me.LblDocTypeSalesTotal010.Name = "LblDocTypeSalesTotal010"
        Me.LblDocTypeSalesTotal010.ReadOnly = True
        Me.LblDocTypeSalesTotal010.Size = New System.Drawing.Size(182, 20)
        Me.LblDocTypeSalesTotal010.TabIndex = 16
        Me.LblDocTypeSalesTotal010.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LblDocTypeSalesTotal033
        '
        Me.LblDocTypeSalesTotal033.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.LblDocTypeSalesTotal033.Font = New System.Drawing.Font("Consolas", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblDocTypeSalesTotal033.Location = New System.Drawing.Point(5, 66)
        Me.LblDocTypeSalesTotal033.Margin = New System.Windows.Forms.Padding(2)
        Me.LblDocTypeSalesTotal033.Name = "LblDocTypeSalesTotal033"
        Me.LblDocTypeSalesTotal033.ReadOnly = True
        Me.LblDocTypeSalesTotal033.Size = New System.Drawing.Size(182, 20)
        Me.LblDocTypeSalesTotal033.TabIndex = 15
        Me.LblDocTypeSalesTotal033.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LblDocTypeSalesTotal013
        '
        Me.LblDocTypeSalesTotal013.BackColor = System.Drawing.Color.Lime
        Me.LblDocTypeSalesTotal013.Font = New System.Drawing.Font("Consolas", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblDocTypeSalesTotal013.Location = New System.Drawing.Point(5, 42)
        Me.LblDocTypeSalesTotal013.Margin = New System.Windows.Forms.Padding(2)
        Me.LblDocTypeSalesTotal013.Name = "LblDocTypeSalesTotal013"
        Me.LblDocTypeSalesTotal013.ReadOnly = True
        Me.LblDocTypeSalesTotal013.Size = New System.Drawing.Size(182, 20)
        Me.LblDocTypeSalesTotal013.TabIndex = 14
        Me.LblDocTypeSalesTotal013.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LblDocTypeSalesTotal001
        '
        Me.LblDocTypeSalesTotal001.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.LblDocTypeSalesTotal001.Font = New System.Drawing.Font("Consolas", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblDocTypeSalesTotal001.Location = New System.Drawing.Point(5, 18)
        Me.LblDocTypeSalesTotal001.Margin = New System.Windows.Forms.Padding(2)
        Me.LblDocTypeSalesTotal001.Name = "LblDocTypeSalesTotal001"
        Me.LblDocTypeSalesTotal001.ReadOnly = True
        Me.LblDocTypeSalesTotal001.Size = New System.Drawing.Size(182, 20)
        Me.LblDocTypeSalesTotal001.TabIndex = 13
        Me.LblDocTypeSalesTotal001.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LblDocTypeTotal001
        '
        Me.LblDocTypeTotal001.AutoSize = True
        Me.LblDocTypeTotal001.Location = New System.Drawing.Point(566, 32)
        Me.LblDocTypeTotal001.Name = "LblDocTypeTotal001"
        Me.LblDocTypeTotal001.Size = New System.Drawing.Size(19, 13)
        Me.LblDocTypeTotal001.TabIndex = 14
        Me.LblDocTypeTotal001.Text = "FT"
        '
        'ChkDocTypeID001
        '
        Me.ChkDocTypeID001.AutoSize = True
        Me.ChkDocTypeID001.Checked = True
        Me.ChkDocTypeID001.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkDocTypeID001.Location = New System.Drawing.Point(5, 27)
        Me.ChkDocTypeID001.Name = "ChkDocTypeID001"
        Me.ChkDocTypeID001.Size = New System.Drawing.Size(38, 17)
        Me.ChkDocTypeID001.TabIndex = 6
        Me.ChkDocTypeID001.Text = "FT"
        Me.ChkDocTypeID001.UseVisualStyleBackColor = True
        '
        'LblEnd
        '
        Me.LblEnd.AutoSize = True
        Me.LblEnd.Location = New System.Drawing.Point(958, 13)
        Me.LblEnd.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.LblEnd.Name = "LblEnd"
        Me.LblEnd.Size = New System.Drawing.Size(25, 13)
        Me.LblEnd.TabIndex = 3
        Me.LblEnd.Text = "Até"
        '
        'DtpEnd
        '
        Me.DtpEnd.CustomFormat = "yyyy-MM-dd"
        Me.DtpEnd.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DtpEnd.Location = New System.Drawing.Point(878, 26)
        Me.DtpEnd.Margin = New System.Windows.Forms.Padding(2)
        Me.DtpEnd.MaxDate = New Date(2100, 12, 31, 0, 0, 0, 0)
        Me.DtpEnd.MinDate = New Date(2019, 1, 1, 0, 0, 0, 0)
        Me.DtpEnd.Name = "DtpEnd"
        Me.DtpEnd.Size = New System.Drawing.Size(105, 20)
        Me.DtpEnd.TabIndex = 2
        '
        'LblBegin
        '
        Me.LblBegin.AutoSize = True
        Me.LblBegin.Location = New System.Drawing.Point(767, 13)
        Me.LblBegin.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.LblBegin.Name = "LblBegin"
        Me.LblBegin.Size = New System.Drawing.Size(37, 13)
        Me.LblBegin.TabIndex = 1
        Me.LblBegin.Text = "Desde"
        '
        'DtpBegin
        '
        Me.DtpBegin.CustomFormat = "yyyy-MM-dd"
        Me.DtpBegin.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DtpBegin.Location = New System.Drawing.Point(769, 26)
        Me.DtpBegin.Margin = New System.Windows.Forms.Padding(2)
        Me.DtpBegin.MaxDate = New Date(2100, 12, 31, 0, 0, 0, 0)
        Me.DtpBegin.MinDate = New Date(2019, 1, 1, 0, 0, 0, 0)
        Me.DtpBegin.Name = "DtpBegin"
        Me.DtpBegin.Size = New System.Drawing.Size(105, 20)
        Me.DtpBegin.TabIndex = 0
        Me.DtpBegin.Value = New Date(2019, 1, 1, 0, 0, 0, 0)
        '
        'GrpFilter
        '
        Me.GrpFilter.Controls.Add(Me.GroupBox2)
        Me.GrpFilter.Controls.Add(Me.ChkDocTypeID034)
        Me.GrpFilter.Controls.Add(Me.ChkDocTypeID033)
        Me.GrpFilter.Controls.Add(Me.ChkDocTypeID011)
        Me.GrpFilter.Controls.Add(Me.ChkDocTypeID010)
        Me.GrpFilter.Controls.Add(Me.ChkDocTypeID013)
        Me.GrpFilter.Controls.Add(Me.ChkDocTypeID001)
        Me.GrpFilter.Controls.Add(Me.LblEnd)
        Me.GrpFilter.Controls.Add(Me.DtpEnd)
        Me.GrpFilter.Controls.Add(Me.LblBegin)
        Me.GrpFilter.Controls.Add(Me.DtpBegin)
        Me.GrpFilter.Font = New System.Drawing.Font("Consolas", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GrpFilter.Location = New System.Drawing.Point(11, 10)
        Me.GrpFilter.Margin = New System.Windows.Forms.Padding(2)
        Me.GrpFilter.Name = "GrpFilter"
        Me.GrpFilter.Padding = New System.Windows.Forms.Padding(2)
        Me.GrpFilter.Size = New System.Drawing.Size(987, 50)
        Me.GrpFilter.TabIndex = 3
        Me.GrpFilter.TabStop = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.RadAll)
        Me.GroupBox2.Controls.Add(Me.RadTruckage)
        Me.GroupBox2.Controls.Add(Me.RadProducts)
        Me.GroupBox2.Controls.Add(Me.RadServices)
        Me.GroupBox2.Location = New System.Drawing.Point(615, 13)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(149, 31)
        Me.GroupBox2.TabIndex = 19
        Me.GroupBox2.TabStop = False
        '
        'RadAll
        '
        Me.RadAll.AutoSize = True
        Me.RadAll.Checked = True
        Me.RadAll.Location = New System.Drawing.Point(6, 8)
        Me.RadAll.Name = "RadAll"
        Me.RadAll.Size = New System.Drawing.Size(31, 17)
        Me.RadAll.TabIndex = 15
        Me.RadAll.TabStop = True
        Me.RadAll.Text = "*"
        Me.RadAll.UseVisualStyleBackColor = True
        '
        'RadTruckage
        '
        Me.RadTruckage.AutoSize = True
        Me.RadTruckage.Location = New System.Drawing.Point(117, 8)
        Me.RadTruckage.Name = "RadTruckage"
        Me.RadTruckage.Size = New System.Drawing.Size(31, 17)
        Me.RadTruckage.TabIndex = 18
        Me.RadTruckage.Text = "T"
        Me.RadTruckage.UseVisualStyleBackColor = True
        '
        'RadProducts
        '
        Me.RadProducts.AutoSize = True
        Me.RadProducts.Location = New System.Drawing.Point(43, 8)
        Me.RadProducts.Name = "RadProducts"
        Me.RadProducts.Size = New System.Drawing.Size(31, 17)
        Me.RadProducts.TabIndex = 16
        Me.RadProducts.Text = "P"
        Me.RadProducts.UseVisualStyleBackColor = True
        '
        'RadServices
        '
        Me.RadServices.AutoSize = True
        Me.RadServices.Location = New System.Drawing.Point(80, 8)
        Me.RadServices.Name = "RadServices"
        Me.RadServices.Size = New System.Drawing.Size(31, 17)
        Me.RadServices.TabIndex = 17
        Me.RadServices.Text = "S"
        Me.RadServices.UseVisualStyleBackColor = True
        '
        'ChkDocTypeID034
        '
        Me.ChkDocTypeID034.AutoSize = True
        Me.ChkDocTypeID034.Checked = True
        Me.ChkDocTypeID034.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkDocTypeID034.Location = New System.Drawing.Point(225, 27)
        Me.ChkDocTypeID034.Name = "ChkDocTypeID034"
        Me.ChkDocTypeID034.Size = New System.Drawing.Size(38, 17)
        Me.ChkDocTypeID034.TabIndex = 11
        Me.ChkDocTypeID034.Text = "NA"
        Me.ChkDocTypeID034.UseVisualStyleBackColor = True
        '
        'ChkDocTypeID033
        '
        Me.ChkDocTypeID033.AutoSize = True
        Me.ChkDocTypeID033.Checked = True
        Me.ChkDocTypeID033.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkDocTypeID033.Location = New System.Drawing.Point(93, 27)
        Me.ChkDocTypeID033.Name = "ChkDocTypeID033"
        Me.ChkDocTypeID033.Size = New System.Drawing.Size(38, 17)
        Me.ChkDocTypeID033.TabIndex = 10
        Me.ChkDocTypeID033.Text = "FA"
        Me.ChkDocTypeID033.UseVisualStyleBackColor = True
        '
        'ChkDocTypeID011
        '
        Me.ChkDocTypeID011.AutoSize = True
        Me.ChkDocTypeID011.Checked = True
        Me.ChkDocTypeID011.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkDocTypeID011.Location = New System.Drawing.Point(181, 27)
        Me.ChkDocTypeID011.Name = "ChkDocTypeID011"
        Me.ChkDocTypeID011.Size = New System.Drawing.Size(38, 17)
        Me.ChkDocTypeID011.TabIndex = 9
        Me.ChkDocTypeID011.Text = "NC"
        Me.ChkDocTypeID011.UseVisualStyleBackColor = True
        '
        'ChkDocTypeID010
        '
        Me.ChkDocTypeID010.AutoSize = True
        Me.ChkDocTypeID010.Checked = True
        Me.ChkDocTypeID010.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkDocTypeID010.Location = New System.Drawing.Point(137, 27)
        Me.ChkDocTypeID010.Name = "ChkDocTypeID010"
        Me.ChkDocTypeID010.Size = New System.Drawing.Size(38, 17)
        Me.ChkDocTypeID010.TabIndex = 8
        Me.ChkDocTypeID010.Text = "ND"
        Me.ChkDocTypeID010.UseVisualStyleBackColor = True
        '
        'ChkDocTypeID013
        '
        Me.ChkDocTypeID013.AutoSize = True
        Me.ChkDocTypeID013.Checked = True
        Me.ChkDocTypeID013.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkDocTypeID013.Location = New System.Drawing.Point(49, 27)
        Me.ChkDocTypeID013.Name = "ChkDocTypeID013"
        Me.ChkDocTypeID013.Size = New System.Drawing.Size(38, 17)
        Me.ChkDocTypeID013.TabIndex = 7
        Me.ChkDocTypeID013.Text = "FS"
        Me.ChkDocTypeID013.UseVisualStyleBackColor = True
        '
        'FrmStockTALNENIX
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(5.0!, 10.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1008, 711)
        Me.ControlBox = False
        Me.Controls.Add(Me.DgvData)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GrpFilter)
        Me.Font = New System.Drawing.Font("Consolas", 6.75!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(2)
        Me.Name = "FrmStockTALNENIX"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Custo de Mercadorias Vendidas"
        CType(Me.DgvData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GrpPurchases.ResumeLayout(False)
        Me.GrpPurchases.PerformLayout()
        Me.GrpSales.ResumeLayout(False)
        Me.GrpSales.PerformLayout()
        Me.GrpFilter.ResumeLayout(False)
        Me.GrpFilter.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents BtnCancel As System.Windows.Forms.Button
    Friend WithEvents DgvData As System.Windows.Forms.DataGridView
    Friend WithEvents BtnCopy As System.Windows.Forms.Button
    Friend WithEvents LblCount As System.Windows.Forms.Label
    Friend WithEvents LblCountLabel As System.Windows.Forms.Label
    Friend WithEvents BtnRefresh As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents LblDocTypePurchasesTotal001 As System.Windows.Forms.TextBox
    Friend WithEvents ChkDocTypeID001 As System.Windows.Forms.CheckBox
    Friend WithEvents LblEnd As System.Windows.Forms.Label
    Friend WithEvents DtpEnd As System.Windows.Forms.DateTimePicker
    Friend WithEvents LblBegin As System.Windows.Forms.Label
    Friend WithEvents DtpBegin As System.Windows.Forms.DateTimePicker
    Friend WithEvents GrpFilter As System.Windows.Forms.GroupBox
    Friend WithEvents LblDocTypeSalesTotal001 As System.Windows.Forms.TextBox
    Friend WithEvents LblDocTypeTotal001 As System.Windows.Forms.Label
    Friend WithEvents ChkDocTypeID034 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkDocTypeID033 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkDocTypeID011 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkDocTypeID010 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkDocTypeID013 As System.Windows.Forms.CheckBox
    Friend WithEvents GrpPurchases As System.Windows.Forms.GroupBox
    Friend WithEvents GrpSales As System.Windows.Forms.GroupBox
    Friend WithEvents LblDocTypeTotal034 As System.Windows.Forms.Label
    Friend WithEvents LblDocTypeTotal011 As System.Windows.Forms.Label
    Friend WithEvents LblDocTypeTotal010 As System.Windows.Forms.Label
    Friend WithEvents LblDocTypeTotal033 As System.Windows.Forms.Label
    Friend WithEvents LblDocTypeTotal013 As System.Windows.Forms.Label
    Friend WithEvents LblDocTypePurchasesTotal034 As System.Windows.Forms.TextBox
    Friend WithEvents LblDocTypePurchasesTotal011 As System.Windows.Forms.TextBox
    Friend WithEvents LblDocTypePurchasesTotal010 As System.Windows.Forms.TextBox
    Friend WithEvents LblDocTypePurchasesTotal033 As System.Windows.Forms.TextBox
    Friend WithEvents LblDocTypePurchasesTotal013 As System.Windows.Forms.TextBox
    Friend WithEvents LblDocTypeSalesTotal034 As System.Windows.Forms.TextBox
    Friend WithEvents LblDocTypeSalesTotal011 As System.Windows.Forms.TextBox
    Friend WithEvents LblDocTypeSalesTotal010 As System.Windows.Forms.TextBox
    Friend WithEvents LblDocTypeSalesTotal033 As System.Windows.Forms.TextBox
    Friend WithEvents LblDocTypeSalesTotal013 As System.Windows.Forms.TextBox
    Friend WithEvents LblDocTypePurchasesTotalC As System.Windows.Forms.TextBox
    Friend WithEvents LblDocTypePurchasesTotalB As System.Windows.Forms.TextBox
    Friend WithEvents LblDocTypePurchasesTotalA As System.Windows.Forms.TextBox
    Friend WithEvents LblDocTypeSalesTotalC As System.Windows.Forms.TextBox
    Friend WithEvents LblDocTypeSalesTotalB As System.Windows.Forms.TextBox
    Friend WithEvents LblDocTypeSalesTotalA As System.Windows.Forms.TextBox
    Friend WithEvents DgcDocTypeID As DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn
    Friend WithEvents DgcDocTypeDescription As DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn
    Friend WithEvents DgcDocCode As DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn
    Friend WithEvents DgcSalesAmount As DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn
    Friend WithEvents DgcPurchasesAmount As DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents RadAll As System.Windows.Forms.RadioButton
    Friend WithEvents RadTruckage As System.Windows.Forms.RadioButton
    Friend WithEvents RadProducts As System.Windows.Forms.RadioButton
    Friend WithEvents RadServices As System.Windows.Forms.RadioButton
End Class
