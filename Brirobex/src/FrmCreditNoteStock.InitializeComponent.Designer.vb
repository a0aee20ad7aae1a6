Partial Class FrmCreditNoteStock
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmCreditNoteStock))
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.LblStockHeaderTitles = New System.Windows.Forms.Label()
        Me.DgvStock = New System.Windows.Forms.DataGridView()
        Me.BtnSubmit = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.BtnCancel = New System.Windows.Forms.Button()
        Me.DgcID = New DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn()
        Me.DgcCode = New DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn()
        Me.DgcStockHeaderID = New DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn()
        Me.DgcStockHeaderCode = New DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn()
        Me.DgcType = New DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn()
        Me.DgcIID = New DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn()
        Me.DgcICode = New DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn()
        Me.DgcIDocTypeID = New DevComponents.DotNetBar.Controls.DataGridViewIntegerInputColumn()
        Me.DgcIDocTypeCode = New DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn()
        Me.DgcIDocID = New DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn()
        Me.DgcIDocCode = New DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn()
        Me.DgcIDocLineID = New DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn()
        Me.DgcIDocLineCode = New DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn()
        Me.DgcIDocLineQuantity = New DevComponents.DotNetBar.Controls.DataGridViewDoubleInputColumn()
        Me.DgcDocTypeID = New DevComponents.DotNetBar.Controls.DataGridViewIntegerInputColumn()
        Me.DgcDocTypeCode = New DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn()
        Me.DgcDocID = New DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn()
        Me.DgcDocCode = New DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn()
        Me.DgcDocLineID = New DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn()
        Me.DgcDocLineCode = New DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn()
        Me.DgcDocLineQuantity = New DevComponents.DotNetBar.Controls.DataGridViewDoubleInputColumn()
        Me.DgcOID = New DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn()
        Me.DgcOCode = New DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn()
        Me.DgcODocTypeID = New DevComponents.DotNetBar.Controls.DataGridViewIntegerInputColumn()
        Me.DgcODocTypeCode = New DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn()
        Me.DgcODocID = New DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn()
        Me.DgcODocCode = New DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn()
        Me.DgcODocLineID = New DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn()
        Me.DgcODocLineCode = New DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn()
        Me.DgcODocLineQuantity = New DevComponents.DotNetBar.Controls.DataGridViewDoubleInputColumn()
        Me.DgcInvDocTypeID = New DevComponents.DotNetBar.Controls.DataGridViewIntegerInputColumn()
        Me.DgcInvDocTypeCode = New DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn()
        Me.DgcInvDocID = New DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn()
        Me.DgcInvDocCode = New DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn()
        Me.DgcInvDocLineID = New DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn()
        Me.DgcInvDocLineCode = New DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn()
        Me.DgcInvDocLineQuantity = New DevComponents.DotNetBar.Controls.DataGridViewDoubleInputColumn()
        Me.DgcClientID = New DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn()
        Me.DgcClientCode = New DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn()
        Me.DgcSupplierID = New DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn()
        Me.DgcSupplierCode = New DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn()
        Me.DgcProductID = New DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn()
        Me.DgcProductCode = New DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn()
        Me.DgcStockDate = New DevComponents.DotNetBar.Controls.DataGridViewDateTimeInputColumn()
        Me.DgcZQuantity = New DevComponents.DotNetBar.Controls.DataGridViewDoubleInputColumn()
        Me.DgcBQuantity = New DevComponents.DotNetBar.Controls.DataGridViewDoubleInputColumn()
        Me.DgcIQuantity = New DevComponents.DotNetBar.Controls.DataGridViewDoubleInputColumn()
        Me.DgcOQuantity = New DevComponents.DotNetBar.Controls.DataGridViewDoubleInputColumn()
        Me.DgcQuantity = New DevComponents.DotNetBar.Controls.DataGridViewDoubleInputColumn()
        Me.DgcComments = New DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn()
        Me.DgcIsArchived = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DgcIsActive = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DgcIsDeleted = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DgcCreatedAt = New DevComponents.DotNetBar.Controls.DataGridViewDateTimeInputColumn()
        Me.DgcCreatedBy = New DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn()
        Me.DgcUpdatedAt = New DevComponents.DotNetBar.Controls.DataGridViewDateTimeInputColumn()
        Me.DgcUpdatedBy = New DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn()
        Me.DgcDeletedAt = New DevComponents.DotNetBar.Controls.DataGridViewDateTimeInputColumn()
        Me.DgcDeletedBy = New DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn()
        Me.DgcOQuantityReasonText = New DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn()
        Me.DgcOQuantityReasonQuantity = New DevComponents.DotNetBar.Controls.DataGridViewDoubleInputColumn()
        Me.DgcDocLineCode2 = New DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn()
        Me.DgcProductCode2 = New DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn()
        Me.DgcDocLineQuantity2 = New DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn()
        Me.DgcSeparator1 = New DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn()
        Me.DgcInvDocCode2 = New DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn()
        Me.DgcInvDocLineCode2 = New DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn()
        Me.DgcInvDocLineQuantity2 = New DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn()
        Me.DgcSeparator2 = New DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn()
        Me.DgcODocCode2 = New DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn()
        Me.DgcODocLineCode2 = New DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn()
        Me.DgcODocLineQuantity2 = New DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn()
        Me.DgcOCode2 = New DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn()
        Me.DgcSeparator3 = New DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn()
        Me.DgcICode2 = New DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn()
        Me.DgcIDocCode2 = New DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn()
        Me.DgcIDocLineCode2 = New DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn()
        Me.DgcIDocLineQuantity2 = New DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn()
        Me.DgcSeparator4 = New DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn()
        Me.DgcIQuantity2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DgcOQuantity2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DgcOQuantityReasonQuantity2 = New DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn()
        CType(Me.DgvStock, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label4.Font = New System.Drawing.Font("Consolas", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(805, 9)
        Me.Label4.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(173, 20)
        Me.Label4.TabIndex = 10
        Me.Label4.Text = "0. Stock"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label3.Font = New System.Drawing.Font("Consolas", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(585, 9)
        Me.Label3.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(215, 20)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "1. Faturas Fornecedor"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Red
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label2.Font = New System.Drawing.Font("Consolas", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(371, 9)
        Me.Label2.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(207, 20)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "2. Ordens de Fabrico"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label1.Font = New System.Drawing.Font("Consolas", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(211, 9)
        Me.Label1.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(148, 20)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "3. Faturas" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblStockHeaderTitles
        '
        Me.LblStockHeaderTitles.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.LblStockHeaderTitles.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblStockHeaderTitles.Font = New System.Drawing.Font("Consolas", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblStockHeaderTitles.Location = New System.Drawing.Point(11, 9)
        Me.LblStockHeaderTitles.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.LblStockHeaderTitles.Name = "LblStockHeaderTitles"
        Me.LblStockHeaderTitles.Size = New System.Drawing.Size(188, 20)
        Me.LblStockHeaderTitles.TabIndex = 6
        Me.LblStockHeaderTitles.Text = "4. Nota de Crédito"
        Me.LblStockHeaderTitles.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'DgvStock
        '
        Me.DgvStock.AllowUserToAddRows = False
        Me.DgvStock.AllowUserToDeleteRows = False
        Me.DgvStock.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DgvStock.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DgcID, Me.DgcCode, Me.DgcStockHeaderID, Me.DgcStockHeaderCode, Me.DgcType, Me.DgcIID, Me.DgcICode, Me.DgcIDocTypeID, Me.DgcIDocTypeCode, Me.DgcIDocID, Me.DgcIDocCode, Me.DgcIDocLineID, Me.DgcIDocLineCode, Me.DgcIDocLineQuantity, Me.DgcDocTypeID, Me.DgcDocTypeCode, Me.DgcDocID, Me.DgcDocCode, Me.DgcDocLineID, Me.DgcDocLineCode, Me.DgcDocLineQuantity, Me.DgcOID, Me.DgcOCode, Me.DgcODocTypeID, Me.DgcODocTypeCode, Me.DgcODocID, Me.DgcODocCode, Me.DgcODocLineID, Me.DgcODocLineCode, Me.DgcODocLineQuantity, Me.DgcInvDocTypeID, Me.DgcInvDocTypeCode, Me.DgcInvDocID, Me.DgcInvDocCode, Me.DgcInvDocLineID, Me.DgcInvDocLineCode, Me.DgcInvDocLineQuantity, Me.DgcClientID, Me.DgcClientCode, Me.DgcSupplierID, Me.DgcSupplierCode, Me.DgcProductID, Me.DgcProductCode, Me.DgcStockDate, Me.DgcZQuantity, Me.DgcBQuantity, Me.DgcIQuantity, Me.DgcOQuantity, Me.DgcQuantity, Me.DgcComments, Me.DgcIsArchived, Me.DgcIsActive, Me.DgcIsDeleted, Me.DgcCreatedAt, Me.DgcCreatedBy, Me.DgcUpdatedAt, Me.DgcUpdatedBy, Me.DgcDeletedAt, Me.DgcDeletedBy, Me.DgcOQuantityReasonText, Me.DgcOQuantityReasonQuantity, Me.DgcDocLineCode2, Me.DgcProductCode2, Me.DgcDocLineQuantity2, Me.DgcSeparator1, Me.DgcInvDocCode2, Me.DgcInvDocLineCode2, Me.DgcInvDocLineQuantity2, Me.DgcSeparator2, Me.DgcODocCode2, Me.DgcODocLineCode2, Me.DgcODocLineQuantity2, Me.DgcOCode2, Me.DgcSeparator3, Me.DgcICode2, Me.DgcIDocCode2, Me.DgcIDocLineCode2, Me.DgcIDocLineQuantity2, Me.DgcSeparator4, Me.DgcIQuantity2, Me.DgcOQuantity2, Me.DgcOQuantityReasonQuantity2})
        Me.DgvStock.EnableHeadersVisualStyles = False
        Me.DgvStock.Location = New System.Drawing.Point(11, 31)
        Me.DgvStock.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.DgvStock.Name = "DgvStock"
        Me.DgvStock.RowHeadersVisible = False
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Arial Narrow", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DgvStock.RowsDefaultCellStyle = DataGridViewCellStyle1
        Me.DgvStock.Size = New System.Drawing.Size(986, 373)
        Me.DgvStock.TabIndex = 11
        '
        'BtnSubmit
        '
        Me.BtnSubmit.Image = CType(resources.GetObject("BtnSubmit.Image"), System.Drawing.Image)
        Me.BtnSubmit.Location = New System.Drawing.Point(956, 409)
        Me.BtnSubmit.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.BtnSubmit.Name = "BtnSubmit"
        Me.BtnSubmit.Size = New System.Drawing.Size(40, 40)
        Me.BtnSubmit.TabIndex = 12
        Me.BtnSubmit.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label5.Location = New System.Drawing.Point(58, 409)
        Me.Label5.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(892, 40)
        Me.Label5.TabIndex = 13
        Me.Label5.Text = resources.GetString("Label5.Text")
        '
        'BtnCancel
        '
        Me.BtnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BtnCancel.Image = CType(resources.GetObject("BtnCancel.Image"), System.Drawing.Image)
        Me.BtnCancel.Location = New System.Drawing.Point(12, 409)
        Me.BtnCancel.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.BtnCancel.Name = "BtnCancel"
        Me.BtnCancel.Size = New System.Drawing.Size(40, 40)
        Me.BtnCancel.TabIndex = 14
        Me.BtnCancel.UseVisualStyleBackColor = True
        '
        'DgcID
        '
        Me.DgcID.DataPropertyName = "ID"
        Me.DgcID.Frozen = True
        Me.DgcID.HeaderText = "ID"
        Me.DgcID.Name = "DgcID"
        Me.DgcID.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DgcID.Visible = False
        '
        'DgcCode
        '
        Me.DgcCode.DataPropertyName = "Code"
        Me.DgcCode.Frozen = True
        Me.DgcCode.HeaderText = "Code"
        Me.DgcCode.Name = "DgcCode"
        Me.DgcCode.Visible = False
        '
        'DgcStockHeaderID
        '
        Me.DgcStockHeaderID.DataPropertyName = "StockHeaderID"
        Me.DgcStockHeaderID.Frozen = True
        Me.DgcStockHeaderID.HeaderText = "StockHeaderID"
        Me.DgcStockHeaderID.Name = "DgcStockHeaderID"
        Me.DgcStockHeaderID.Visible = False
        '
        'DgcStockHeaderCode
        '
        Me.DgcStockHeaderCode.DataPropertyName = "StockHeaderCode"
        Me.DgcStockHeaderCode.Frozen = True
        Me.DgcStockHeaderCode.HeaderText = "StockHeaderCode"
        Me.DgcStockHeaderCode.Name = "DgcStockHeaderCode"
        Me.DgcStockHeaderCode.Visible = False
        '
        'DgcType
        '
        Me.DgcType.DataPropertyName = "Type"
        Me.DgcType.Frozen = True
        Me.DgcType.HeaderText = "Type"
        Me.DgcType.Name = "DgcType"
        Me.DgcType.Visible = False
        '
        'DgcIID
        '
        Me.DgcIID.DataPropertyName = "IID"
        Me.DgcIID.Frozen = True
        Me.DgcIID.HeaderText = "IID"
        Me.DgcIID.Name = "DgcIID"
        Me.DgcIID.Visible = False
        '
        'DgcICode
        '
        Me.DgcICode.DataPropertyName = "ICode"
        Me.DgcICode.Frozen = True
        Me.DgcICode.HeaderText = "ICode"
        Me.DgcICode.Name = "DgcICode"
        Me.DgcICode.Visible = False
        '
        'DgcIDocTypeID
        '
        Me.DgcIDocTypeID.BackgroundStyle.Class = "DataGridViewNumericBorder"
        Me.DgcIDocTypeID.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.DgcIDocTypeID.DataPropertyName = "IDocTypeID"
        Me.DgcIDocTypeID.Frozen = True
        Me.DgcIDocTypeID.HeaderText = "IDocTypeID"
        Me.DgcIDocTypeID.MaxInputLength = 10
        Me.DgcIDocTypeID.MinValue = 0
        Me.DgcIDocTypeID.Name = "DgcIDocTypeID"
        Me.DgcIDocTypeID.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DgcIDocTypeID.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DgcIDocTypeID.Visible = False
        '
        'DgcIDocTypeCode
        '
        Me.DgcIDocTypeCode.DataPropertyName = "IDocTypeCode"
        Me.DgcIDocTypeCode.Frozen = True
        Me.DgcIDocTypeCode.HeaderText = "IDocTypeCode"
        Me.DgcIDocTypeCode.Name = "DgcIDocTypeCode"
        Me.DgcIDocTypeCode.Visible = False
        '
        'DgcIDocID
        '
        Me.DgcIDocID.DataPropertyName = "IDocID"
        Me.DgcIDocID.Frozen = True
        Me.DgcIDocID.HeaderText = "IDocID"
        Me.DgcIDocID.Name = "DgcIDocID"
        Me.DgcIDocID.Visible = False
        '
        'DgcIDocCode
        '
        Me.DgcIDocCode.DataPropertyName = "IDocCode"
        Me.DgcIDocCode.Frozen = True
        Me.DgcIDocCode.HeaderText = "IDocCode"
        Me.DgcIDocCode.Name = "DgcIDocCode"
        Me.DgcIDocCode.Visible = False
        '
        'DgcIDocLineID
        '
        Me.DgcIDocLineID.DataPropertyName = "IDocLineID"
        Me.DgcIDocLineID.Frozen = True
        Me.DgcIDocLineID.HeaderText = "IDocLineID"
        Me.DgcIDocLineID.Name = "DgcIDocLineID"
        Me.DgcIDocLineID.Visible = False
        '
        'DgcIDocLineCode
        '
        Me.DgcIDocLineCode.DataPropertyName = "IDocLineCode"
        Me.DgcIDocLineCode.Frozen = True
        Me.DgcIDocLineCode.HeaderText = "IDocLineCode"
        Me.DgcIDocLineCode.Name = "DgcIDocLineCode"
        Me.DgcIDocLineCode.Visible = False
        '
        'DgcIDocLineQuantity
        '
        Me.DgcIDocLineQuantity.BackgroundStyle.Class = "DataGridViewNumericBorder"
        Me.DgcIDocLineQuantity.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.DgcIDocLineQuantity.DataPropertyName = "IDocLineQuantity"
        Me.DgcIDocLineQuantity.Frozen = True
        Me.DgcIDocLineQuantity.HeaderText = "IDocLineQuantity"
        Me.DgcIDocLineQuantity.Increment = 1.0R
        Me.DgcIDocLineQuantity.MaxInputLength = 19
        Me.DgcIDocLineQuantity.MaxValue = 1000000000000000.0R
        Me.DgcIDocLineQuantity.MinValue = 0.0R
        Me.DgcIDocLineQuantity.Name = "DgcIDocLineQuantity"
        Me.DgcIDocLineQuantity.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DgcIDocLineQuantity.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DgcIDocLineQuantity.Visible = False
        '
        'DgcDocTypeID
        '
        Me.DgcDocTypeID.BackgroundStyle.Class = "DataGridViewNumericBorder"
        Me.DgcDocTypeID.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.DgcDocTypeID.DataPropertyName = "DocTypeID"
        Me.DgcDocTypeID.Frozen = True
        Me.DgcDocTypeID.HeaderText = "DocTypeID"
        Me.DgcDocTypeID.MaxInputLength = 10
        Me.DgcDocTypeID.MinValue = 0
        Me.DgcDocTypeID.Name = "DgcDocTypeID"
        Me.DgcDocTypeID.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DgcDocTypeID.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DgcDocTypeID.Visible = False
        '
        'DgcDocTypeCode
        '
        Me.DgcDocTypeCode.DataPropertyName = "DocTypeCode"
        Me.DgcDocTypeCode.Frozen = True
        Me.DgcDocTypeCode.HeaderText = "DocTypeCode"
        Me.DgcDocTypeCode.Name = "DgcDocTypeCode"
        Me.DgcDocTypeCode.Visible = False
        '
        'DgcDocID
        '
        Me.DgcDocID.DataPropertyName = "DocID"
        Me.DgcDocID.Frozen = True
        Me.DgcDocID.HeaderText = "DocID"
        Me.DgcDocID.Name = "DgcDocID"
        Me.DgcDocID.Visible = False
        '
        'DgcDocCode
        '
        Me.DgcDocCode.DataPropertyName = "DocCode"
        Me.DgcDocCode.Frozen = True
        Me.DgcDocCode.HeaderText = "DocCode"
        Me.DgcDocCode.Name = "DgcDocCode"
        Me.DgcDocCode.Visible = False
        '
        'DgcDocLineID
        '
        Me.DgcDocLineID.DataPropertyName = "DocLineID"
        Me.DgcDocLineID.Frozen = True
        Me.DgcDocLineID.HeaderText = "DocLineID"
        Me.DgcDocLineID.Name = "DgcDocLineID"
        Me.DgcDocLineID.Visible = False
        '
        'DgcDocLineCode
        '
        Me.DgcDocLineCode.DataPropertyName = "DocLineCode"
        Me.DgcDocLineCode.Frozen = True
        Me.DgcDocLineCode.HeaderText = "DocLineCode"
        Me.DgcDocLineCode.Name = "DgcDocLineCode"
        Me.DgcDocLineCode.Visible = False
        '
        'DgcDocLineQuantity
        '
        Me.DgcDocLineQuantity.BackgroundStyle.Class = "DataGridViewNumericBorder"
        Me.DgcDocLineQuantity.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.DgcDocLineQuantity.DataPropertyName = "DocLineQuantity"
        Me.DgcDocLineQuantity.Frozen = True
        Me.DgcDocLineQuantity.HeaderText = "DocLineQuantity"
        Me.DgcDocLineQuantity.Increment = 1.0R
        Me.DgcDocLineQuantity.MaxInputLength = 19
        Me.DgcDocLineQuantity.MaxValue = 1000000000000000.0R
        Me.DgcDocLineQuantity.MinValue = 0.0R
        Me.DgcDocLineQuantity.Name = "DgcDocLineQuantity"
        Me.DgcDocLineQuantity.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DgcDocLineQuantity.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DgcDocLineQuantity.Visible = False
        '
        'DgcOID
        '
        Me.DgcOID.DataPropertyName = "OID"
        Me.DgcOID.Frozen = True
        Me.DgcOID.HeaderText = "OID"
        Me.DgcOID.Name = "DgcOID"
        Me.DgcOID.Visible = False
        '
        'DgcOCode
        '
        Me.DgcOCode.DataPropertyName = "OCode"
        Me.DgcOCode.Frozen = True
        Me.DgcOCode.HeaderText = "OCode"
        Me.DgcOCode.Name = "DgcOCode"
        Me.DgcOCode.Visible = False
        '
        'DgcODocTypeID
        '
        Me.DgcODocTypeID.BackgroundStyle.Class = "DataGridViewNumericBorder"
        Me.DgcODocTypeID.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.DgcODocTypeID.DataPropertyName = "ODocTypeID"
        Me.DgcODocTypeID.Frozen = True
        Me.DgcODocTypeID.HeaderText = "ODocTypeID"
        Me.DgcODocTypeID.MaxInputLength = 10
        Me.DgcODocTypeID.MinValue = 0
        Me.DgcODocTypeID.Name = "DgcODocTypeID"
        Me.DgcODocTypeID.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DgcODocTypeID.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DgcODocTypeID.Visible = False
        '
        'DgcODocTypeCode
        '
        Me.DgcODocTypeCode.DataPropertyName = "ODocTypeCode"
        Me.DgcODocTypeCode.Frozen = True
        Me.DgcODocTypeCode.HeaderText = "ODocTypeCode"
        Me.DgcODocTypeCode.Name = "DgcODocTypeCode"
        Me.DgcODocTypeCode.Visible = False
        '
        'DgcODocID
        '
        Me.DgcODocID.DataPropertyName = "ODocID"
        Me.DgcODocID.Frozen = True
        Me.DgcODocID.HeaderText = "ODocID"
        Me.DgcODocID.Name = "DgcODocID"
        Me.DgcODocID.Visible = False
        '
        'DgcODocCode
        '
        Me.DgcODocCode.DataPropertyName = "ODocCode"
        Me.DgcODocCode.Frozen = True
        Me.DgcODocCode.HeaderText = "ODocCode"
        Me.DgcODocCode.Name = "DgcODocCode"
        Me.DgcODocCode.Visible = False
        '
        'DgcODocLineID
        '
        Me.DgcODocLineID.DataPropertyName = "ODocLineID"
        Me.DgcODocLineID.Frozen = True
        Me.DgcODocLineID.HeaderText = "ODocLineID"
        Me.DgcODocLineID.Name = "DgcODocLineID"
        Me.DgcODocLineID.Visible = False
        '
        'DgcODocLineCode
        '
        Me.DgcODocLineCode.DataPropertyName = "ODocLineCode"
        Me.DgcODocLineCode.Frozen = True
        Me.DgcODocLineCode.HeaderText = "ODocLineCode"
        Me.DgcODocLineCode.Name = "DgcODocLineCode"
        Me.DgcODocLineCode.Visible = False
        '
        'DgcODocLineQuantity
        '
        Me.DgcODocLineQuantity.BackgroundStyle.Class = "DataGridViewNumericBorder"
        Me.DgcODocLineQuantity.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.DgcODocLineQuantity.DataPropertyName = "ODocLineQuantity"
        Me.DgcODocLineQuantity.Frozen = True
        Me.DgcODocLineQuantity.HeaderText = "ODocLineQuantity"
        Me.DgcODocLineQuantity.Increment = 1.0R
        Me.DgcODocLineQuantity.MaxInputLength = 19
        Me.DgcODocLineQuantity.MaxValue = 1000000000000000.0R
        Me.DgcODocLineQuantity.MinValue = 0.0R
        Me.DgcODocLineQuantity.Name = "DgcODocLineQuantity"
        Me.DgcODocLineQuantity.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DgcODocLineQuantity.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DgcODocLineQuantity.Visible = False
        '
        'DgcInvDocTypeID
        '
        Me.DgcInvDocTypeID.BackgroundStyle.Class = "DataGridViewNumericBorder"
        Me.DgcInvDocTypeID.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.DgcInvDocTypeID.DataPropertyName = "InvDocTypeID"
        Me.DgcInvDocTypeID.Frozen = True
        Me.DgcInvDocTypeID.HeaderText = "InvDocTypeID"
        Me.DgcInvDocTypeID.MaxInputLength = 10
        Me.DgcInvDocTypeID.MinValue = 0
        Me.DgcInvDocTypeID.Name = "DgcInvDocTypeID"
        Me.DgcInvDocTypeID.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DgcInvDocTypeID.Visible = False
        '
        'DgcInvDocTypeCode
        '
        Me.DgcInvDocTypeCode.DataPropertyName = "InvDocTypeCode"
        Me.DgcInvDocTypeCode.Frozen = True
        Me.DgcInvDocTypeCode.HeaderText = "DgcInvDocTypeCode"
        Me.DgcInvDocTypeCode.Name = "DgcInvDocTypeCode"
        Me.DgcInvDocTypeCode.Visible = False
        '
        'DgcInvDocID
        '
        Me.DgcInvDocID.DataPropertyName = "InvDocID"
        Me.DgcInvDocID.Frozen = True
        Me.DgcInvDocID.HeaderText = "DgcInvDocID"
        Me.DgcInvDocID.Name = "DgcInvDocID"
        Me.DgcInvDocID.Visible = False
        '
        'DgcInvDocCode
        '
        Me.DgcInvDocCode.DataPropertyName = "InvDocCode"
        Me.DgcInvDocCode.Frozen = True
        Me.DgcInvDocCode.HeaderText = "InvDocCode"
        Me.DgcInvDocCode.Name = "DgcInvDocCode"
        Me.DgcInvDocCode.Visible = False
        '
        'DgcInvDocLineID
        '
        Me.DgcInvDocLineID.DataPropertyName = "InvDocLineID"
        Me.DgcInvDocLineID.Frozen = True
        Me.DgcInvDocLineID.HeaderText = "InvDocLineID"
        Me.DgcInvDocLineID.Name = "DgcInvDocLineID"
        Me.DgcInvDocLineID.Visible = False
        '
        'DgcInvDocLineCode
        '
        Me.DgcInvDocLineCode.DataPropertyName = "InvDocLineCode"
        Me.DgcInvDocLineCode.Frozen = True
        Me.DgcInvDocLineCode.HeaderText = "InvDocLineCode"
        Me.DgcInvDocLineCode.Name = "DgcInvDocLineCode"
        Me.DgcInvDocLineCode.Visible = False
        '
        'DgcInvDocLineQuantity
        '
        Me.DgcInvDocLineQuantity.BackgroundStyle.Class = "DataGridViewNumericBorder"
        Me.DgcInvDocLineQuantity.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.DgcInvDocLineQuantity.DataPropertyName = "InvDocLineQuantity"
        Me.DgcInvDocLineQuantity.Frozen = True
        Me.DgcInvDocLineQuantity.HeaderText = "InvDocLineQuantity"
        Me.DgcInvDocLineQuantity.Increment = 1.0R
        Me.DgcInvDocLineQuantity.MaxInputLength = 19
        Me.DgcInvDocLineQuantity.MaxValue = 1000000000000000.0R
        Me.DgcInvDocLineQuantity.MinValue = 0.0R
        Me.DgcInvDocLineQuantity.Name = "DgcInvDocLineQuantity"
        Me.DgcInvDocLineQuantity.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DgcInvDocLineQuantity.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DgcInvDocLineQuantity.Visible = False
        '
        'DgcClientID
        '
        Me.DgcClientID.DataPropertyName = "ClientID"
        Me.DgcClientID.Frozen = True
        Me.DgcClientID.HeaderText = "ClientID"
        Me.DgcClientID.Name = "DgcClientID"
        Me.DgcClientID.Visible = False
        '
        'DgcClientCode
        '
        Me.DgcClientCode.DataPropertyName = "ClientCode"
        Me.DgcClientCode.Frozen = True
        Me.DgcClientCode.HeaderText = "ClientCode"
        Me.DgcClientCode.Name = "DgcClientCode"
        Me.DgcClientCode.Visible = False
        '
        'DgcSupplierID
        '
        Me.DgcSupplierID.DataPropertyName = "SupplierID"
        Me.DgcSupplierID.Frozen = True
        Me.DgcSupplierID.HeaderText = "SupplierID"
        Me.DgcSupplierID.Name = "DgcSupplierID"
        Me.DgcSupplierID.Visible = False
        '
        'DgcSupplierCode
        '
        Me.DgcSupplierCode.DataPropertyName = "SupplierCode"
        Me.DgcSupplierCode.Frozen = True
        Me.DgcSupplierCode.HeaderText = "SupplierCode"
        Me.DgcSupplierCode.Name = "DgcSupplierCode"
        Me.DgcSupplierCode.Visible = False
        '
        'DgcProductID
        '
        Me.DgcProductID.DataPropertyName = "ProductID"
        Me.DgcProductID.Frozen = True
        Me.DgcProductID.HeaderText = "ProductID"
        Me.DgcProductID.Name = "DgcProductID"
        Me.DgcProductID.Visible = False
        '
        'DgcProductCode
        '
        Me.DgcProductCode.DataPropertyName = "ProductCode"
        Me.DgcProductCode.Frozen = True
        Me.DgcProductCode.HeaderText = "ProductCode"
        Me.DgcProductCode.Name = "DgcProductCode"
        Me.DgcProductCode.Visible = False
        '
        'DgcStockDate
        '
        Me.DgcStockDate.BackgroundStyle.Class = "DataGridViewDateTimeBorder"
        Me.DgcStockDate.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.DgcStockDate.CustomFormat = "yyyy-MM-dd HH:mm:ss"
        Me.DgcStockDate.DataPropertyName = "StockDate"
        Me.DgcStockDate.Format = DevComponents.Editors.eDateTimePickerFormat.[Custom]
        Me.DgcStockDate.Frozen = True
        Me.DgcStockDate.HeaderText = "StockDate"
        Me.DgcStockDate.InputHorizontalAlignment = DevComponents.Editors.eHorizontalAlignment.Left
        Me.DgcStockDate.MaxDate = New Date(2099, 12, 31, 0, 0, 0, 0)
        Me.DgcStockDate.MinDate = New Date(2000, 1, 1, 0, 0, 0, 0)
        '
        '
        '
        Me.DgcStockDate.MonthCalendar.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.DgcStockDate.MonthCalendar.CalendarDimensions = New System.Drawing.Size(1, 1)
        Me.DgcStockDate.MonthCalendar.CommandsBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.DgcStockDate.MonthCalendar.DisplayMonth = New Date(2019, 1, 1, 0, 0, 0, 0)
        Me.DgcStockDate.MonthCalendar.NavigationBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.DgcStockDate.Name = "DgcStockDate"
        Me.DgcStockDate.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DgcStockDate.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DgcStockDate.Visible = False
        '
        'DgcZQuantity
        '
        Me.DgcZQuantity.BackgroundStyle.Class = "DataGridViewNumericBorder"
        Me.DgcZQuantity.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.DgcZQuantity.DataPropertyName = "ZQuantity"
        Me.DgcZQuantity.Frozen = True
        Me.DgcZQuantity.HeaderText = "ZQuantity"
        Me.DgcZQuantity.Increment = 1.0R
        Me.DgcZQuantity.MaxInputLength = 19
        Me.DgcZQuantity.MaxValue = 1000000000000000.0R
        Me.DgcZQuantity.MinValue = 0.0R
        Me.DgcZQuantity.Name = "DgcZQuantity"
        Me.DgcZQuantity.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DgcZQuantity.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DgcZQuantity.Visible = False
        '
        'DgcBQuantity
        '
        Me.DgcBQuantity.BackgroundStyle.Class = "DataGridViewNumericBorder"
        Me.DgcBQuantity.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.DgcBQuantity.Frozen = True
        Me.DgcBQuantity.HeaderText = "BQuantity"
        Me.DgcBQuantity.Increment = 1.0R
        Me.DgcBQuantity.MaxInputLength = 19
        Me.DgcBQuantity.MaxValue = 1000000000000000.0R
        Me.DgcBQuantity.MinValue = 0.0R
        Me.DgcBQuantity.Name = "DgcBQuantity"
        Me.DgcBQuantity.Visible = False
        '
        'DgcIQuantity
        '
        Me.DgcIQuantity.BackgroundStyle.Class = "DataGridViewNumericBorder"
        Me.DgcIQuantity.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.DgcIQuantity.DataPropertyName = "IQuantity"
        Me.DgcIQuantity.Frozen = True
        Me.DgcIQuantity.HeaderText = "IQuantity"
        Me.DgcIQuantity.Increment = 1.0R
        Me.DgcIQuantity.MaxInputLength = 19
        Me.DgcIQuantity.MaxValue = 1000000000000000.0R
        Me.DgcIQuantity.MinValue = 0.0R
        Me.DgcIQuantity.Name = "DgcIQuantity"
        Me.DgcIQuantity.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DgcIQuantity.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DgcIQuantity.Visible = False
        '
        'DgcOQuantity
        '
        Me.DgcOQuantity.BackgroundStyle.Class = "DataGridViewNumericBorder"
        Me.DgcOQuantity.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.DgcOQuantity.DataPropertyName = "OQuantity"
        Me.DgcOQuantity.Frozen = True
        Me.DgcOQuantity.HeaderText = "OQuantity"
        Me.DgcOQuantity.Increment = 1.0R
        Me.DgcOQuantity.MaxInputLength = 19
        Me.DgcOQuantity.MaxValue = 1000000000000000.0R
        Me.DgcOQuantity.MinValue = 0.0R
        Me.DgcOQuantity.Name = "DgcOQuantity"
        Me.DgcOQuantity.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DgcOQuantity.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DgcOQuantity.Visible = False
        '
        'DgcQuantity
        '
        Me.DgcQuantity.BackgroundStyle.Class = "DataGridViewNumericBorder"
        Me.DgcQuantity.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.DgcQuantity.DataPropertyName = "Quantity"
        Me.DgcQuantity.Frozen = True
        Me.DgcQuantity.HeaderText = "Quantity"
        Me.DgcQuantity.Increment = 1.0R
        Me.DgcQuantity.MaxInputLength = 19
        Me.DgcQuantity.MaxValue = 1000000000000000.0R
        Me.DgcQuantity.MinValue = 0.0R
        Me.DgcQuantity.Name = "DgcQuantity"
        Me.DgcQuantity.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DgcQuantity.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DgcQuantity.Visible = False
        '
        'DgcComments
        '
        Me.DgcComments.DataPropertyName = "Comments"
        Me.DgcComments.Frozen = True
        Me.DgcComments.HeaderText = "Comments"
        Me.DgcComments.Name = "DgcComments"
        Me.DgcComments.Visible = False
        '
        'DgcIsArchived
        '
        Me.DgcIsArchived.DataPropertyName = "IsArchived"
        Me.DgcIsArchived.Frozen = True
        Me.DgcIsArchived.HeaderText = "IsArchived"
        Me.DgcIsArchived.Name = "DgcIsArchived"
        Me.DgcIsArchived.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DgcIsArchived.Visible = False
        '
        'DgcIsActive
        '
        Me.DgcIsActive.DataPropertyName = "IsActive"
        Me.DgcIsActive.Frozen = True
        Me.DgcIsActive.HeaderText = "IsActive"
        Me.DgcIsActive.Name = "DgcIsActive"
        Me.DgcIsActive.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DgcIsActive.Visible = False
        '
        'DgcIsDeleted
        '
        Me.DgcIsDeleted.DataPropertyName = "IsDeleted"
        Me.DgcIsDeleted.Frozen = True
        Me.DgcIsDeleted.HeaderText = "IsDeleted"
        Me.DgcIsDeleted.Name = "DgcIsDeleted"
        Me.DgcIsDeleted.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DgcIsDeleted.Visible = False
        '
        'DgcCreatedAt
        '
        Me.DgcCreatedAt.BackgroundStyle.Class = "DataGridViewDateTimeBorder"
        Me.DgcCreatedAt.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.DgcCreatedAt.CustomFormat = "yyyy-MM-dd HH:mm:ss"
        Me.DgcCreatedAt.DataPropertyName = "CreatedAt"
        Me.DgcCreatedAt.Format = DevComponents.Editors.eDateTimePickerFormat.[Custom]
        Me.DgcCreatedAt.Frozen = True
        Me.DgcCreatedAt.HeaderText = "CreatedAt"
        Me.DgcCreatedAt.InputHorizontalAlignment = DevComponents.Editors.eHorizontalAlignment.Left
        Me.DgcCreatedAt.MaxDate = New Date(2099, 12, 31, 0, 0, 0, 0)
        Me.DgcCreatedAt.MinDate = New Date(2000, 1, 1, 0, 0, 0, 0)
        '
        '
        '
        Me.DgcCreatedAt.MonthCalendar.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.DgcCreatedAt.MonthCalendar.CalendarDimensions = New System.Drawing.Size(1, 1)
        Me.DgcCreatedAt.MonthCalendar.CommandsBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.DgcCreatedAt.MonthCalendar.DisplayMonth = New Date(2019, 1, 1, 0, 0, 0, 0)
        Me.DgcCreatedAt.MonthCalendar.NavigationBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.DgcCreatedAt.Name = "DgcCreatedAt"
        Me.DgcCreatedAt.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DgcCreatedAt.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DgcCreatedAt.Visible = False
        '
        'DgcCreatedBy
        '
        Me.DgcCreatedBy.DataPropertyName = "CreatedBy"
        Me.DgcCreatedBy.Frozen = True
        Me.DgcCreatedBy.HeaderText = "CreatedBy"
        Me.DgcCreatedBy.Name = "DgcCreatedBy"
        Me.DgcCreatedBy.Visible = False
        '
        'DgcUpdatedAt
        '
        Me.DgcUpdatedAt.BackgroundStyle.Class = "DataGridViewDateTimeBorder"
        Me.DgcUpdatedAt.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.DgcUpdatedAt.CustomFormat = "yyyy-MM-dd HH:mm:ss"
        Me.DgcUpdatedAt.DataPropertyName = "UpdatedAt"
        Me.DgcUpdatedAt.Format = DevComponents.Editors.eDateTimePickerFormat.[Custom]
        Me.DgcUpdatedAt.Frozen = True
        Me.DgcUpdatedAt.HeaderText = "UpdatedAt"
        Me.DgcUpdatedAt.InputHorizontalAlignment = DevComponents.Editors.eHorizontalAlignment.Left
        Me.DgcUpdatedAt.MaxDate = New Date(2099, 12, 31, 0, 0, 0, 0)
        Me.DgcUpdatedAt.MinDate = New Date(2000, 1, 1, 0, 0, 0, 0)
        '
        '
        '
        Me.DgcUpdatedAt.MonthCalendar.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.DgcUpdatedAt.MonthCalendar.CalendarDimensions = New System.Drawing.Size(1, 1)
        Me.DgcUpdatedAt.MonthCalendar.CommandsBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.DgcUpdatedAt.MonthCalendar.DisplayMonth = New Date(2019, 1, 1, 0, 0, 0, 0)
        Me.DgcUpdatedAt.MonthCalendar.NavigationBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.DgcUpdatedAt.Name = "DgcUpdatedAt"
        Me.DgcUpdatedAt.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DgcUpdatedAt.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DgcUpdatedAt.Visible = False
        '
        'DgcUpdatedBy
        '
        Me.DgcUpdatedBy.DataPropertyName = "UpdatedBy"
        Me.DgcUpdatedBy.Frozen = True
        Me.DgcUpdatedBy.HeaderText = "UpdatedBy"
        Me.DgcUpdatedBy.Name = "DgcUpdatedBy"
        Me.DgcUpdatedBy.Visible = False
        '
        'DgcDeletedAt
        '
        Me.DgcDeletedAt.BackgroundStyle.Class = "DataGridViewDateTimeBorder"
        Me.DgcDeletedAt.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.DgcDeletedAt.CustomFormat = "yyyy-MM-dd HH:mm:ss"
        Me.DgcDeletedAt.DataPropertyName = "DeletedAt"
        Me.DgcDeletedAt.Format = DevComponents.Editors.eDateTimePickerFormat.[Custom]
        Me.DgcDeletedAt.Frozen = True
        Me.DgcDeletedAt.HeaderText = "DeletedAt"
        Me.DgcDeletedAt.InputHorizontalAlignment = DevComponents.Editors.eHorizontalAlignment.Left
        Me.DgcDeletedAt.MaxDate = New Date(2099, 12, 31, 0, 0, 0, 0)
        Me.DgcDeletedAt.MinDate = New Date(2000, 1, 1, 0, 0, 0, 0)
        '
        '
        '
        Me.DgcDeletedAt.MonthCalendar.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.DgcDeletedAt.MonthCalendar.CalendarDimensions = New System.Drawing.Size(1, 1)
        Me.DgcDeletedAt.MonthCalendar.CommandsBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.DgcDeletedAt.MonthCalendar.DisplayMonth = New Date(2019, 1, 1, 0, 0, 0, 0)
        Me.DgcDeletedAt.MonthCalendar.NavigationBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.DgcDeletedAt.Name = "DgcDeletedAt"
        Me.DgcDeletedAt.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DgcDeletedAt.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DgcDeletedAt.Visible = False
        '
        'DgcDeletedBy
        '
        Me.DgcDeletedBy.DataPropertyName = "DeletedBy"
        Me.DgcDeletedBy.Frozen = True
        Me.DgcDeletedBy.HeaderText = "DeletedBy"
        Me.DgcDeletedBy.Name = "DgcDeletedBy"
        Me.DgcDeletedBy.Visible = False
        '
        'DgcOQuantityReasonText
        '
        Me.DgcOQuantityReasonText.DataPropertyName = "OQuantityReasonText"
        Me.DgcOQuantityReasonText.Frozen = True
        Me.DgcOQuantityReasonText.HeaderText = "ReasonText"
        Me.DgcOQuantityReasonText.Name = "DgcOQuantityReasonText"
        Me.DgcOQuantityReasonText.Visible = False
        '
        'DgcOQuantityReasonQuantity
        '
        Me.DgcOQuantityReasonQuantity.BackgroundStyle.Class = "DataGridViewNumericBorder"
        Me.DgcOQuantityReasonQuantity.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.DgcOQuantityReasonQuantity.DataPropertyName = "OQuantityReasonQuantity"
        Me.DgcOQuantityReasonQuantity.Frozen = True
        Me.DgcOQuantityReasonQuantity.HeaderText = "OQuantityReasonQuantity"
        Me.DgcOQuantityReasonQuantity.Increment = 1.0R
        Me.DgcOQuantityReasonQuantity.MaxInputLength = 19
        Me.DgcOQuantityReasonQuantity.MaxValue = 1000000000000000.0R
        Me.DgcOQuantityReasonQuantity.MinValue = 0.0R
        Me.DgcOQuantityReasonQuantity.Name = "DgcOQuantityReasonQuantity"
        Me.DgcOQuantityReasonQuantity.Visible = False
        '
        'DgcDocLineCode2
        '
        Me.DgcDocLineCode2.DataPropertyName = "DocLineCode2"
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.DgcDocLineCode2.DefaultCellStyle = DataGridViewCellStyle2
        Me.DgcDocLineCode2.Frozen = True
        Me.DgcDocLineCode2.HeaderText = "Linha"
        Me.DgcDocLineCode2.Name = "DgcDocLineCode2"
        Me.DgcDocLineCode2.ReadOnly = True
        Me.DgcDocLineCode2.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DgcDocLineCode2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.DgcDocLineCode2.Width = 40
        '
        'DgcProductCode2
        '
        Me.DgcProductCode2.DataPropertyName = "ProductCode2"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.DgcProductCode2.DefaultCellStyle = DataGridViewCellStyle3
        Me.DgcProductCode2.Frozen = True
        Me.DgcProductCode2.HeaderText = "Produto"
        Me.DgcProductCode2.Name = "DgcProductCode2"
        Me.DgcProductCode2.ReadOnly = True
        Me.DgcProductCode2.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DgcProductCode2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'DgcDocLineQuantity2
        '
        Me.DgcDocLineQuantity2.DataPropertyName = "DocLineQuantity2"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.DgcDocLineQuantity2.DefaultCellStyle = DataGridViewCellStyle4
        Me.DgcDocLineQuantity2.Frozen = True
        Me.DgcDocLineQuantity2.HeaderText = "Quant"
        Me.DgcDocLineQuantity2.Name = "DgcDocLineQuantity2"
        Me.DgcDocLineQuantity2.ReadOnly = True
        Me.DgcDocLineQuantity2.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DgcDocLineQuantity2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.DgcDocLineQuantity2.Width = 45
        '
        'DgcSeparator1
        '
        Me.DgcSeparator1.Frozen = True
        Me.DgcSeparator1.HeaderText = ""
        Me.DgcSeparator1.Name = "DgcSeparator1"
        Me.DgcSeparator1.ReadOnly = True
        Me.DgcSeparator1.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DgcSeparator1.SingleLineColor = System.Drawing.Color.White
        Me.DgcSeparator1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.DgcSeparator1.Width = 10
        '
        'DgcInvDocCode2
        '
        Me.DgcInvDocCode2.DataPropertyName = "InvDocCode2"
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.DgcInvDocCode2.DefaultCellStyle = DataGridViewCellStyle5
        Me.DgcInvDocCode2.Frozen = True
        Me.DgcInvDocCode2.HeaderText = "Documento"
        Me.DgcInvDocCode2.Name = "DgcInvDocCode2"
        Me.DgcInvDocCode2.ReadOnly = True
        Me.DgcInvDocCode2.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DgcInvDocCode2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.DgcInvDocCode2.Width = 65
        '
        'DgcInvDocLineCode2
        '
        Me.DgcInvDocLineCode2.DataPropertyName = "InvDocLineCode2"
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle6.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.DgcInvDocLineCode2.DefaultCellStyle = DataGridViewCellStyle6
        Me.DgcInvDocLineCode2.Frozen = True
        Me.DgcInvDocLineCode2.HeaderText = "Linha"
        Me.DgcInvDocLineCode2.Name = "DgcInvDocLineCode2"
        Me.DgcInvDocLineCode2.ReadOnly = True
        Me.DgcInvDocLineCode2.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DgcInvDocLineCode2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.DgcInvDocLineCode2.Width = 40
        '
        'DgcInvDocLineQuantity2
        '
        Me.DgcInvDocLineQuantity2.DataPropertyName = "InvDocLineQuantity2"
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle7.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.DgcInvDocLineQuantity2.DefaultCellStyle = DataGridViewCellStyle7
        Me.DgcInvDocLineQuantity2.Frozen = True
        Me.DgcInvDocLineQuantity2.HeaderText = "Quant"
        Me.DgcInvDocLineQuantity2.Name = "DgcInvDocLineQuantity2"
        Me.DgcInvDocLineQuantity2.ReadOnly = True
        Me.DgcInvDocLineQuantity2.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DgcInvDocLineQuantity2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.DgcInvDocLineQuantity2.Width = 45
        '
        'DgcSeparator2
        '
        Me.DgcSeparator2.Frozen = True
        Me.DgcSeparator2.HeaderText = ""
        Me.DgcSeparator2.Name = "DgcSeparator2"
        Me.DgcSeparator2.ReadOnly = True
        Me.DgcSeparator2.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DgcSeparator2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.DgcSeparator2.Width = 10
        '
        'DgcODocCode2
        '
        Me.DgcODocCode2.DataPropertyName = "ODocCode2"
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle8.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.DgcODocCode2.DefaultCellStyle = DataGridViewCellStyle8
        Me.DgcODocCode2.Frozen = True
        Me.DgcODocCode2.HeaderText = "Documento"
        Me.DgcODocCode2.Name = "DgcODocCode2"
        Me.DgcODocCode2.ReadOnly = True
        Me.DgcODocCode2.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DgcODocCode2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.DgcODocCode2.Width = 65
        '
        'DgcODocLineCode2
        '
        Me.DgcODocLineCode2.DataPropertyName = "ODocLineCode2"
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle9.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.DgcODocLineCode2.DefaultCellStyle = DataGridViewCellStyle9
        Me.DgcODocLineCode2.Frozen = True
        Me.DgcODocLineCode2.HeaderText = "Linha"
        Me.DgcODocLineCode2.Name = "DgcODocLineCode2"
        Me.DgcODocLineCode2.ReadOnly = True
        Me.DgcODocLineCode2.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DgcODocLineCode2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.DgcODocLineCode2.Width = 40
        '
        'DgcODocLineQuantity2
        '
        Me.DgcODocLineQuantity2.DataPropertyName = "ODocLineQuantity2"
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle10.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.DgcODocLineQuantity2.DefaultCellStyle = DataGridViewCellStyle10
        Me.DgcODocLineQuantity2.Frozen = True
        Me.DgcODocLineQuantity2.HeaderText = "Quant"
        Me.DgcODocLineQuantity2.Name = "DgcODocLineQuantity2"
        Me.DgcODocLineQuantity2.ReadOnly = True
        Me.DgcODocLineQuantity2.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DgcODocLineQuantity2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.DgcODocLineQuantity2.Width = 45
        '
        'DgcOCode2
        '
        Me.DgcOCode2.DataPropertyName = "OCode2"
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle11.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.DgcOCode2.DefaultCellStyle = DataGridViewCellStyle11
        Me.DgcOCode2.Frozen = True
        Me.DgcOCode2.HeaderText = "CBarras"
        Me.DgcOCode2.Name = "DgcOCode2"
        Me.DgcOCode2.ReadOnly = True
        Me.DgcOCode2.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DgcOCode2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.DgcOCode2.Width = 60
        '
        'DgcSeparator3
        '
        Me.DgcSeparator3.Frozen = True
        Me.DgcSeparator3.HeaderText = ""
        Me.DgcSeparator3.Name = "DgcSeparator3"
        Me.DgcSeparator3.ReadOnly = True
        Me.DgcSeparator3.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DgcSeparator3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.DgcSeparator3.Width = 10
        '
        'DgcICode2
        '
        Me.DgcICode2.DataPropertyName = "ICode2"
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle12.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.DgcICode2.DefaultCellStyle = DataGridViewCellStyle12
        Me.DgcICode2.Frozen = True
        Me.DgcICode2.HeaderText = "CBarras"
        Me.DgcICode2.Name = "DgcICode2"
        Me.DgcICode2.ReadOnly = True
        Me.DgcICode2.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DgcICode2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.DgcICode2.Width = 60
        '
        'DgcIDocCode2
        '
        Me.DgcIDocCode2.DataPropertyName = "IDocCode2"
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle13.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.DgcIDocCode2.DefaultCellStyle = DataGridViewCellStyle13
        Me.DgcIDocCode2.Frozen = True
        Me.DgcIDocCode2.HeaderText = "Documento"
        Me.DgcIDocCode2.Name = "DgcIDocCode2"
        Me.DgcIDocCode2.ReadOnly = True
        Me.DgcIDocCode2.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DgcIDocCode2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.DgcIDocCode2.Width = 65
        '
        'DgcIDocLineCode2
        '
        Me.DgcIDocLineCode2.DataPropertyName = "IDocLineCode2"
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle14.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.DgcIDocLineCode2.DefaultCellStyle = DataGridViewCellStyle14
        Me.DgcIDocLineCode2.Frozen = True
        Me.DgcIDocLineCode2.HeaderText = "Linha"
        Me.DgcIDocLineCode2.Name = "DgcIDocLineCode2"
        Me.DgcIDocLineCode2.ReadOnly = True
        Me.DgcIDocLineCode2.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DgcIDocLineCode2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.DgcIDocLineCode2.Width = 40
        '
        'DgcIDocLineQuantity2
        '
        Me.DgcIDocLineQuantity2.DataPropertyName = "IDocLineQuantity2"
        DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle15.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.DgcIDocLineQuantity2.DefaultCellStyle = DataGridViewCellStyle15
        Me.DgcIDocLineQuantity2.Frozen = True
        Me.DgcIDocLineQuantity2.HeaderText = "Quant"
        Me.DgcIDocLineQuantity2.Name = "DgcIDocLineQuantity2"
        Me.DgcIDocLineQuantity2.ReadOnly = True
        Me.DgcIDocLineQuantity2.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DgcIDocLineQuantity2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.DgcIDocLineQuantity2.Width = 45
        '
        'DgcSeparator4
        '
        Me.DgcSeparator4.Frozen = True
        Me.DgcSeparator4.HeaderText = ""
        Me.DgcSeparator4.Name = "DgcSeparator4"
        Me.DgcSeparator4.ReadOnly = True
        Me.DgcSeparator4.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DgcSeparator4.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.DgcSeparator4.Width = 10
        '
        'DgcIQuantity2
        '
        DataGridViewCellStyle16.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle16.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.DgcIQuantity2.DefaultCellStyle = DataGridViewCellStyle16
        Me.DgcIQuantity2.Frozen = True
        Me.DgcIQuantity2.HeaderText = "Quantidade"
        Me.DgcIQuantity2.MaxInputLength = 8
        Me.DgcIQuantity2.Name = "DgcIQuantity2"
        Me.DgcIQuantity2.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DgcIQuantity2.Width = 70
        '
        'DgcOQuantity2
        '
        DataGridViewCellStyle17.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle17.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.DgcOQuantity2.DefaultCellStyle = DataGridViewCellStyle17
        Me.DgcOQuantity2.Frozen = True
        Me.DgcOQuantity2.HeaderText = "Danificado"
        Me.DgcOQuantity2.MaxInputLength = 8
        Me.DgcOQuantity2.Name = "DgcOQuantity2"
        Me.DgcOQuantity2.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DgcOQuantity2.Width = 70
        '
        'DgcOQuantityReasonQuantity2
        '
        DataGridViewCellStyle18.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle18.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.DgcOQuantityReasonQuantity2.DefaultCellStyle = DataGridViewCellStyle18
        Me.DgcOQuantityReasonQuantity2.Frozen = True
        Me.DgcOQuantityReasonQuantity2.HeaderText = "Mot"
        Me.DgcOQuantityReasonQuantity2.Name = "DgcOQuantityReasonQuantity2"
        Me.DgcOQuantityReasonQuantity2.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DgcOQuantityReasonQuantity2.ToolTipText = "Motivo"
        Me.DgcOQuantityReasonQuantity2.Width = 30
        '
        'FrmCreditNoteStock
        '
        Me.AcceptButton = Me.BtnSubmit
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.BtnCancel
        Me.ClientSize = New System.Drawing.Size(1008, 461)
        Me.ControlBox = False
        Me.Controls.Add(Me.BtnCancel)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.BtnSubmit)
        Me.Controls.Add(Me.DgvStock)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.LblStockHeaderTitles)
        Me.Font = New System.Drawing.Font("Consolas", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.Name = "FrmCreditNoteStock"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Nota de Crédito - Gestão de Stock"
        CType(Me.DgvStock, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
