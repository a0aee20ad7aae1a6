<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmStockValued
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
        Me.GrpFilter = New System.Windows.Forms.GroupBox()
        Me.ChkGroup = New System.Windows.Forms.CheckBox()
        Me.ChkReversals = New System.Windows.Forms.CheckBox()
        Me.ChkProducts = New System.Windows.Forms.CheckBox()
        Me.ChkDamaged = New System.Windows.Forms.CheckBox()
        Me.ChkDepreciations = New System.Windows.Forms.CheckBox()
        Me.ChkImpairments = New System.Windows.Forms.CheckBox()
        Me.ChkGreaterThanOrEqualToOne = New System.Windows.Forms.CheckBox()
        Me.LblProductCode = New System.Windows.Forms.Label()
        Me.TxtProductCode = New System.Windows.Forms.TextBox()
        Me.LblEnd = New System.Windows.Forms.Label()
        Me.DtpEnd = New System.Windows.Forms.DateTimePicker()
        Me.LblBegin = New System.Windows.Forms.Label()
        Me.DtpBegin = New System.Windows.Forms.DateTimePicker()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.BtnXML = New System.Windows.Forms.Button()
        Me.BtnCSV = New System.Windows.Forms.Button()
        Me.BtnCopy = New System.Windows.Forms.Button()
        Me.LblCount = New System.Windows.Forms.Label()
        Me.LblCountLabel = New System.Windows.Forms.Label()
        Me.BtnCancel = New System.Windows.Forms.Button()
        Me.BtnRefresh = New System.Windows.Forms.Button()
        Me.TxtTotal = New System.Windows.Forms.TextBox()
        Me.DgvData = New System.Windows.Forms.DataGridView()
        Me.DgcType = New DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn()
        Me.DgcCategory = New DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn()
        Me.DgcSubCategory = New DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn()
        Me.DgcProductCode = New DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn()
        Me.DgcProductDescription = New DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn()
        Me.DgcUM = New DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn()
        Me.DgcStock = New DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn()
        Me.DgcAmount = New DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn()
        Me.DgcTotal = New DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.GrpFilter.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.DgvData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GrpFilter
        '
        Me.GrpFilter.Controls.Add(Me.ChkGroup)
        Me.GrpFilter.Controls.Add(Me.ChkReversals)
        Me.GrpFilter.Controls.Add(Me.ChkProducts)
        Me.GrpFilter.Controls.Add(Me.ChkDamaged)
        Me.GrpFilter.Controls.Add(Me.ChkDepreciations)
        Me.GrpFilter.Controls.Add(Me.ChkImpairments)
        Me.GrpFilter.Controls.Add(Me.ChkGreaterThanOrEqualToOne)
        Me.GrpFilter.Controls.Add(Me.LblProductCode)
        Me.GrpFilter.Controls.Add(Me.TxtProductCode)
        Me.GrpFilter.Controls.Add(Me.LblEnd)
        Me.GrpFilter.Controls.Add(Me.DtpEnd)
        Me.GrpFilter.Controls.Add(Me.LblBegin)
        Me.GrpFilter.Controls.Add(Me.DtpBegin)
        Me.GrpFilter.Font = New System.Drawing.Font("Consolas", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GrpFilter.Location = New System.Drawing.Point(10, 9)
        Me.GrpFilter.Margin = New System.Windows.Forms.Padding(2)
        Me.GrpFilter.Name = "GrpFilter"
        Me.GrpFilter.Padding = New System.Windows.Forms.Padding(2)
        Me.GrpFilter.Size = New System.Drawing.Size(1113, 50)
        Me.GrpFilter.TabIndex = 0
        Me.GrpFilter.TabStop = False
        '
        'ChkGroup
        '
        Me.ChkGroup.AutoSize = True
        Me.ChkGroup.Location = New System.Drawing.Point(521, 27)
        Me.ChkGroup.Name = "ChkGroup"
        Me.ChkGroup.Size = New System.Drawing.Size(68, 17)
        Me.ChkGroup.TabIndex = 12
        Me.ChkGroup.Text = "Agrupar"
        Me.ChkGroup.UseVisualStyleBackColor = True
        '
        'ChkReversals
        '
        Me.ChkReversals.AutoSize = True
        Me.ChkReversals.Location = New System.Drawing.Point(337, 27)
        Me.ChkReversals.Name = "ChkReversals"
        Me.ChkReversals.Size = New System.Drawing.Size(80, 17)
        Me.ChkReversals.TabIndex = 11
        Me.ChkReversals.Text = "Reversões"
        Me.ChkReversals.UseVisualStyleBackColor = True
        '
        'ChkProducts
        '
        Me.ChkProducts.AutoSize = True
        Me.ChkProducts.Checked = True
        Me.ChkProducts.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkProducts.Location = New System.Drawing.Point(5, 27)
        Me.ChkProducts.Name = "ChkProducts"
        Me.ChkProducts.Size = New System.Drawing.Size(74, 17)
        Me.ChkProducts.TabIndex = 10
        Me.ChkProducts.Text = "Produtos"
        Me.ChkProducts.UseVisualStyleBackColor = True
        '
        'ChkDamaged
        '
        Me.ChkDamaged.AutoSize = True
        Me.ChkDamaged.Location = New System.Drawing.Point(423, 27)
        Me.ChkDamaged.Name = "ChkDamaged"
        Me.ChkDamaged.Size = New System.Drawing.Size(92, 17)
        Me.ChkDamaged.TabIndex = 9
        Me.ChkDamaged.Text = "Danificados"
        Me.ChkDamaged.UseVisualStyleBackColor = True
        '
        'ChkDepreciations
        '
        Me.ChkDepreciations.AutoSize = True
        Me.ChkDepreciations.Checked = True
        Me.ChkDepreciations.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkDepreciations.Location = New System.Drawing.Point(233, 27)
        Me.ChkDepreciations.Name = "ChkDepreciations"
        Me.ChkDepreciations.Size = New System.Drawing.Size(98, 17)
        Me.ChkDepreciations.TabIndex = 8
        Me.ChkDepreciations.Text = "Depreciações"
        Me.ChkDepreciations.UseVisualStyleBackColor = True
        '
        'ChkImpairments
        '
        Me.ChkImpairments.AutoSize = True
        Me.ChkImpairments.Checked = True
        Me.ChkImpairments.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkImpairments.Location = New System.Drawing.Point(135, 27)
        Me.ChkImpairments.Name = "ChkImpairments"
        Me.ChkImpairments.Size = New System.Drawing.Size(92, 17)
        Me.ChkImpairments.TabIndex = 7
        Me.ChkImpairments.Text = "Imparidades"
        Me.ChkImpairments.UseVisualStyleBackColor = True
        '
        'ChkGreaterThanOrEqualToOne
        '
        Me.ChkGreaterThanOrEqualToOne.AutoSize = True
        Me.ChkGreaterThanOrEqualToOne.Checked = True
        Me.ChkGreaterThanOrEqualToOne.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkGreaterThanOrEqualToOne.Location = New System.Drawing.Point(85, 27)
        Me.ChkGreaterThanOrEqualToOne.Name = "ChkGreaterThanOrEqualToOne"
        Me.ChkGreaterThanOrEqualToOne.Size = New System.Drawing.Size(44, 17)
        Me.ChkGreaterThanOrEqualToOne.TabIndex = 6
        Me.ChkGreaterThanOrEqualToOne.Text = ">=1"
        Me.ChkGreaterThanOrEqualToOne.UseVisualStyleBackColor = True
        '
        'LblProductCode
        '
        Me.LblProductCode.AutoSize = True
        Me.LblProductCode.Location = New System.Drawing.Point(997, 12)
        Me.LblProductCode.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.LblProductCode.Name = "LblProductCode"
        Me.LblProductCode.Size = New System.Drawing.Size(49, 13)
        Me.LblProductCode.TabIndex = 5
        Me.LblProductCode.Text = "Produto"
        '
        'TxtProductCode
        '
        Me.TxtProductCode.Location = New System.Drawing.Point(948, 25)
        Me.TxtProductCode.Margin = New System.Windows.Forms.Padding(2)
        Me.TxtProductCode.Name = "TxtProductCode"
        Me.TxtProductCode.Size = New System.Drawing.Size(161, 20)
        Me.TxtProductCode.TabIndex = 4
        '
        'LblEnd
        '
        Me.LblEnd.AutoSize = True
        Me.LblEnd.Location = New System.Drawing.Point(919, 12)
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
        Me.DtpEnd.Location = New System.Drawing.Point(839, 25)
        Me.DtpEnd.Margin = New System.Windows.Forms.Padding(2)
        Me.DtpEnd.MaxDate = New Date(2100, 12, 31, 0, 0, 0, 0)
        Me.DtpEnd.MinDate = New Date(2000, 1, 1, 0, 0, 0, 0)
        Me.DtpEnd.Name = "DtpEnd"
        Me.DtpEnd.Size = New System.Drawing.Size(105, 20)
        Me.DtpEnd.TabIndex = 2
        '
        'LblBegin
        '
        Me.LblBegin.AutoSize = True
        Me.LblBegin.Location = New System.Drawing.Point(728, 12)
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
        Me.DtpBegin.Location = New System.Drawing.Point(730, 25)
        Me.DtpBegin.Margin = New System.Windows.Forms.Padding(2)
        Me.DtpBegin.MaxDate = New Date(2100, 12, 31, 0, 0, 0, 0)
        Me.DtpBegin.MinDate = New Date(2000, 1, 1, 0, 0, 0, 0)
        Me.DtpBegin.Name = "DtpBegin"
        Me.DtpBegin.Size = New System.Drawing.Size(105, 20)
        Me.DtpBegin.TabIndex = 0
        Me.DtpBegin.Value = New Date(2000, 1, 1, 0, 0, 0, 0)
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.BtnXML)
        Me.GroupBox1.Controls.Add(Me.BtnCSV)
        Me.GroupBox1.Controls.Add(Me.BtnCopy)
        Me.GroupBox1.Controls.Add(Me.LblCount)
        Me.GroupBox1.Controls.Add(Me.LblCountLabel)
        Me.GroupBox1.Controls.Add(Me.BtnCancel)
        Me.GroupBox1.Controls.Add(Me.BtnRefresh)
        Me.GroupBox1.Controls.Add(Me.TxtTotal)
        Me.GroupBox1.Font = New System.Drawing.Font("Consolas", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(11, 550)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(2)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(2)
        Me.GroupBox1.Size = New System.Drawing.Size(1112, 50)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        '
        'BtnXML
        '
        Me.BtnXML.Image = My.Resources.Resources.saft
        Me.BtnXML.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnXML.Location = New System.Drawing.Point(1020, 13)
        Me.BtnXML.Name = "BtnXML"
        Me.BtnXML.Size = New System.Drawing.Size(87, 29)
        Me.BtnXML.TabIndex = 14
        Me.BtnXML.Text = "XML"
        Me.BtnXML.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.BtnXML.UseVisualStyleBackColor = True
        '
        'BtnCSV
        '
        Me.BtnCSV.Image = My.Resources.Resources.Excel22
        Me.BtnCSV.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnCSV.Location = New System.Drawing.Point(947, 13)
        Me.BtnCSV.Name = "BtnCSV"
        Me.BtnCSV.Size = New System.Drawing.Size(75, 29)
        Me.BtnCSV.TabIndex = 13
        Me.BtnCSV.Text = "CSV"
        Me.BtnCSV.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.BtnCSV.UseVisualStyleBackColor = True
        '
        'BtnCopy
        '
        Me.BtnCopy.Image = My.Resources.Resources.editcopy
        Me.BtnCopy.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnCopy.Location = New System.Drawing.Point(866, 13)
        Me.BtnCopy.Name = "BtnCopy"
        Me.BtnCopy.Size = New System.Drawing.Size(75, 29)
        Me.BtnCopy.TabIndex = 12
        Me.BtnCopy.Text = "Copiar"
        Me.BtnCopy.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.BtnCopy.UseVisualStyleBackColor = True
        '
        'LblCount
        '
        Me.LblCount.AutoSize = True
        Me.LblCount.Location = New System.Drawing.Point(119, 26)
        Me.LblCount.Name = "LblCount"
        Me.LblCount.Size = New System.Drawing.Size(13, 13)
        Me.LblCount.TabIndex = 11
        Me.LblCount.Text = "0"
        '
        'LblCountLabel
        '
        Me.LblCountLabel.AutoSize = True
        Me.LblCountLabel.Location = New System.Drawing.Point(52, 26)
        Me.LblCountLabel.Name = "LblCountLabel"
        Me.LblCountLabel.Size = New System.Drawing.Size(61, 13)
        Me.LblCountLabel.TabIndex = 10
        Me.LblCountLabel.Text = "Registos:"
        '
        'BtnCancel
        '
        Me.BtnCancel.Image = My.Resources.Resources.cancel
        Me.BtnCancel.Location = New System.Drawing.Point(5, 7)
        Me.BtnCancel.Name = "BtnCancel"
        Me.BtnCancel.Size = New System.Drawing.Size(41, 41)
        Me.BtnCancel.TabIndex = 9
        Me.BtnCancel.UseVisualStyleBackColor = True
        '
        'BtnRefresh
        '
        Me.BtnRefresh.Location = New System.Drawing.Point(620, 16)
        Me.BtnRefresh.Name = "BtnRefresh"
        Me.BtnRefresh.Size = New System.Drawing.Size(75, 23)
        Me.BtnRefresh.TabIndex = 5
        Me.BtnRefresh.Text = ">>>"
        Me.BtnRefresh.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.BtnRefresh.UseVisualStyleBackColor = True
        '
        'TxtTotal
        '
        Me.TxtTotal.Font = New System.Drawing.Font("Consolas", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtTotal.Location = New System.Drawing.Point(700, 18)
        Me.TxtTotal.Margin = New System.Windows.Forms.Padding(2)
        Me.TxtTotal.Name = "TxtTotal"
        Me.TxtTotal.Size = New System.Drawing.Size(161, 20)
        Me.TxtTotal.TabIndex = 4
        '
        'DgvData
        '
        Me.DgvData.AllowUserToAddRows = False
        Me.DgvData.AllowUserToDeleteRows = False
        Me.DgvData.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DgvData.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DgcType, Me.DgcCategory, Me.DgcSubCategory, Me.DgcProductCode, Me.DgcProductDescription, Me.DgcUM, Me.DgcStock, Me.DgcAmount, Me.DgcTotal})
        Me.DgvData.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.DgvData.Location = New System.Drawing.Point(10, 64)
        Me.DgvData.Margin = New System.Windows.Forms.Padding(2)
        Me.DgvData.Name = "DgvData"
        Me.DgvData.ReadOnly = True
        Me.DgvData.RowHeadersVisible = False
        Me.DgvData.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DgvData.Size = New System.Drawing.Size(1113, 482)
        Me.DgvData.TabIndex = 2
        '
        'DgcType
        '
        Me.DgcType.DataPropertyName = "Type"
        Me.DgcType.HeaderText = "Tipo"
        Me.DgcType.Name = "DgcType"
        Me.DgcType.ReadOnly = True
        Me.DgcType.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DgcType.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.DgcType.Width = 30
        '
        'DgcCategory
        '
        Me.DgcCategory.DataPropertyName = "Category"
        Me.DgcCategory.HeaderText = "Categoria"
        Me.DgcCategory.Name = "DgcCategory"
        Me.DgcCategory.ReadOnly = True
        Me.DgcCategory.Width = 150
        '
        'DgcSubCategory
        '
        Me.DgcSubCategory.DataPropertyName = "SubCategory"
        Me.DgcSubCategory.HeaderText = "SubCategoria"
        Me.DgcSubCategory.Name = "DgcSubCategory"
        Me.DgcSubCategory.ReadOnly = True
        Me.DgcSubCategory.Width = 150
        '
        'DgcProductCode
        '
        Me.DgcProductCode.DataPropertyName = "ProductCode"
        Me.DgcProductCode.HeaderText = "Produto"
        Me.DgcProductCode.Name = "DgcProductCode"
        Me.DgcProductCode.ReadOnly = True
        Me.DgcProductCode.Width = 125
        '
        'DgcProductDescription
        '
        Me.DgcProductDescription.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DgcProductDescription.DataPropertyName = "ProductDescription"
        Me.DgcProductDescription.HeaderText = "Descrição"
        Me.DgcProductDescription.Name = "DgcProductDescription"
        Me.DgcProductDescription.ReadOnly = True
        '
        'DgcUM
        '
        Me.DgcUM.DataPropertyName = "UM"
        Me.DgcUM.HeaderText = "UM"
        Me.DgcUM.Name = "DgcUM"
        Me.DgcUM.ReadOnly = True
        Me.DgcUM.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DgcUM.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.DgcUM.Width = 40
        '
        'DgcStock
        '
        Me.DgcStock.DataPropertyName = "Stock"
        Me.DgcStock.HeaderText = "Stock"
        Me.DgcStock.Name = "DgcStock"
        Me.DgcStock.ReadOnly = True
        Me.DgcStock.Width = 80
        '
        'DgcAmount
        '
        Me.DgcAmount.DataPropertyName = "Amount"
        Me.DgcAmount.HeaderText = "Preço"
        Me.DgcAmount.Name = "DgcAmount"
        Me.DgcAmount.ReadOnly = True
        Me.DgcAmount.Width = 80
        '
        'DgcTotal
        '
        Me.DgcTotal.DataPropertyName = "Total"
        Me.DgcTotal.HeaderText = "Total"
        Me.DgcTotal.Name = "DgcTotal"
        Me.DgcTotal.ReadOnly = True
        '
        'FrmStockValued
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(5.0!, 10.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1134, 611)
        Me.ControlBox = False
        Me.Controls.Add(Me.DgvData)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GrpFilter)
        Me.Font = New System.Drawing.Font("Consolas", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(2)
        Me.Name = "FrmStockValued"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Stock Valorizado"
        Me.GrpFilter.ResumeLayout(False)
        Me.GrpFilter.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.DgvData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GrpFilter As System.Windows.Forms.GroupBox
    Friend WithEvents DtpBegin As System.Windows.Forms.DateTimePicker
    Friend WithEvents LblProductCode As System.Windows.Forms.Label
    Friend WithEvents TxtProductCode As System.Windows.Forms.TextBox
    Friend WithEvents LblEnd As System.Windows.Forms.Label
    Friend WithEvents DtpEnd As System.Windows.Forms.DateTimePicker
    Friend WithEvents LblBegin As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents TxtTotal As System.Windows.Forms.TextBox
    Friend WithEvents DgvData As System.Windows.Forms.DataGridView
    Friend WithEvents BtnRefresh As System.Windows.Forms.Button
    Friend WithEvents ChkGreaterThanOrEqualToOne As System.Windows.Forms.CheckBox
    Friend WithEvents BtnCancel As System.Windows.Forms.Button
    Friend WithEvents LblCount As System.Windows.Forms.Label
    Friend WithEvents LblCountLabel As System.Windows.Forms.Label
    Friend WithEvents BtnCopy As System.Windows.Forms.Button
    Friend WithEvents ChkProducts As System.Windows.Forms.CheckBox
    Friend WithEvents ChkDamaged As System.Windows.Forms.CheckBox
    Friend WithEvents ChkDepreciations As System.Windows.Forms.CheckBox
    Friend WithEvents ChkImpairments As System.Windows.Forms.CheckBox
    Friend WithEvents ChkReversals As System.Windows.Forms.CheckBox
    Friend WithEvents ChkGroup As System.Windows.Forms.CheckBox
    Friend WithEvents BtnXML As System.Windows.Forms.Button
    Friend WithEvents BtnCSV As System.Windows.Forms.Button
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents DgcType As DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn
    Friend WithEvents DgcCategory As DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn
    Friend WithEvents DgcSubCategory As DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn
    Friend WithEvents DgcProductCode As DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn
    Friend WithEvents DgcProductDescription As DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn
    Friend WithEvents DgcUM As DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn
    Friend WithEvents DgcStock As DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn
    Friend WithEvents DgcAmount As DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn
    Friend WithEvents DgcTotal As DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn
End Class
