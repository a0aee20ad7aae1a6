<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmStockAsk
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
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
        Me.GrpMenu = New System.Windows.Forms.GroupBox()
        Me.BtnCancel = New System.Windows.Forms.Button()
        Me.BtnSubmit = New System.Windows.Forms.Button()
        Me.TrvStockAsk = New System.Windows.Forms.TreeView()
        Me.PnlSubmit = New System.Windows.Forms.Panel()
        Me.LblStockAsk = New System.Windows.Forms.Label()
        Me.PnlSelect = New System.Windows.Forms.Panel()
        Me.DgvStockAsk = New System.Windows.Forms.DataGridView()
        Me.ColProductID = New DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn()
        Me.ColProductCode = New DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn()
        Me.ColProductName = New DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn()
        Me.ColMinStock = New DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn()
        Me.ColStock = New DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn()
        Me.ColAvailableStock = New DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn()
        Me.ColOrder = New DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn()
        Me.ColRequestedQuantity = New DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn()
        Me.ColQuantity = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColSupplier = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.ColPrice = New DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn()
        Me.ColTotal = New DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn()
        Me.ColStockBodyIDs = New DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn()
        Me.ColAsk = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.GrpMenu.SuspendLayout()
        Me.PnlSubmit.SuspendLayout()
        Me.PnlSelect.SuspendLayout()
        CType(Me.DgvStockAsk, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GrpMenu
        '
        Me.GrpMenu.Controls.Add(Me.BtnCancel)
        Me.GrpMenu.Controls.Add(Me.BtnSubmit)
        Me.GrpMenu.Location = New System.Drawing.Point(12, 670)
        Me.GrpMenu.Name = "GrpMenu"
        Me.GrpMenu.Size = New System.Drawing.Size(1320, 64)
        Me.GrpMenu.TabIndex = 4
        Me.GrpMenu.TabStop = False
        '
        'BtnCancel
        '
        Me.BtnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BtnCancel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.BtnCancel.Location = New System.Drawing.Point(6, 19)
        Me.BtnCancel.Name = "BtnCancel"
        Me.BtnCancel.Size = New System.Drawing.Size(103, 23)
        Me.BtnCancel.TabIndex = 2
        Me.BtnCancel.Text = "Cancelar"
        Me.BtnCancel.UseVisualStyleBackColor = True
        '
        'BtnSubmit
        '
        Me.BtnSubmit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnSubmit.ForeColor = System.Drawing.Color.Green
        Me.BtnSubmit.Location = New System.Drawing.Point(1188, 19)
        Me.BtnSubmit.Name = "BtnSubmit"
        Me.BtnSubmit.Size = New System.Drawing.Size(120, 23)
        Me.BtnSubmit.TabIndex = 1
        Me.BtnSubmit.Text = "Seguinte >>"
        Me.BtnSubmit.UseVisualStyleBackColor = True
        '
        'TrvStockAsk
        '
        Me.TrvStockAsk.BackColor = System.Drawing.Color.Black
        Me.TrvStockAsk.Font = New System.Drawing.Font("Consolas", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TrvStockAsk.ForeColor = System.Drawing.Color.Lime
        Me.TrvStockAsk.ItemHeight = 16
        Me.TrvStockAsk.LineColor = System.Drawing.Color.Lime
        Me.TrvStockAsk.Location = New System.Drawing.Point(3, 27)
        Me.TrvStockAsk.Name = "TrvStockAsk"
        Me.TrvStockAsk.Size = New System.Drawing.Size(1314, 622)
        Me.TrvStockAsk.TabIndex = 0
        '
        'PnlSubmit
        '
        Me.PnlSubmit.Controls.Add(Me.LblStockAsk)
        Me.PnlSubmit.Controls.Add(Me.TrvStockAsk)
        Me.PnlSubmit.Location = New System.Drawing.Point(0, 0)
        Me.PnlSubmit.Name = "PnlSubmit"
        Me.PnlSubmit.Size = New System.Drawing.Size(1320, 664)
        Me.PnlSubmit.TabIndex = 1
        '
        'LblStockAsk
        '
        Me.LblStockAsk.AutoSize = True
        Me.LblStockAsk.Font = New System.Drawing.Font("Consolas", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblStockAsk.Location = New System.Drawing.Point(3, 9)
        Me.LblStockAsk.Name = "LblStockAsk"
        Me.LblStockAsk.Size = New System.Drawing.Size(1274, 15)
        Me.LblStockAsk.TabIndex = 1
        Me.LblStockAsk.Text = "      #    Código                         Referencia                     Descri" & _
            "ção                                                         Preço      Qu" & _
            "ant.               Total     "
        '
        'PnlSelect
        '
        Me.PnlSelect.BackColor = System.Drawing.SystemColors.Control
        Me.PnlSelect.Controls.Add(Me.DgvStockAsk)
        Me.PnlSelect.Location = New System.Drawing.Point(0, 0)
        Me.PnlSelect.Name = "PnlSelect"
        Me.PnlSelect.Size = New System.Drawing.Size(1320, 664)
        Me.PnlSelect.TabIndex = 5
        '
        'DgvStockAsk
        '
        Me.DgvStockAsk.AllowUserToAddRows = False
        Me.DgvStockAsk.AllowUserToDeleteRows = False
        Me.DgvStockAsk.BackgroundColor = System.Drawing.Color.SlateGray
        Me.DgvStockAsk.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.SingleVertical
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DgvStockAsk.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.DgvStockAsk.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DgvStockAsk.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColProductID, Me.ColProductCode, Me.ColProductName, Me.ColMinStock, Me.ColStock, Me.ColAvailableStock, Me.ColOrder, Me.ColRequestedQuantity, Me.ColQuantity, Me.ColSupplier, Me.ColPrice, Me.ColTotal, Me.ColStockBodyIDs, Me.ColAsk})
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DgvStockAsk.DefaultCellStyle = DataGridViewCellStyle2
        Me.DgvStockAsk.Location = New System.Drawing.Point(3, 3)
        Me.DgvStockAsk.MultiSelect = False
        Me.DgvStockAsk.Name = "DgvStockAsk"
        Me.DgvStockAsk.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DgvStockAsk.Size = New System.Drawing.Size(1314, 658)
        Me.DgvStockAsk.TabIndex = 2
        '
        'ColProductID
        '
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        DataGridViewCellStyle3.Format = "N0"
        DataGridViewCellStyle3.NullValue = Nothing
        Me.ColProductID.DefaultCellStyle = DataGridViewCellStyle3
        Me.ColProductID.HeaderText = "ProductID"
        Me.ColProductID.Name = "ColProductID"
        Me.ColProductID.ReadOnly = True
        Me.ColProductID.Visible = False
        '
        'ColProductCode
        '
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        DataGridViewCellStyle4.NullValue = Nothing
        Me.ColProductCode.DefaultCellStyle = DataGridViewCellStyle4
        Me.ColProductCode.HeaderText = "Produto"
        Me.ColProductCode.Name = "ColProductCode"
        Me.ColProductCode.ReadOnly = True
        Me.ColProductCode.Width = 150
        '
        'ColProductName
        '
        Me.ColProductName.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ColProductName.DefaultCellStyle = DataGridViewCellStyle5
        Me.ColProductName.HeaderText = "Nome"
        Me.ColProductName.Name = "ColProductName"
        Me.ColProductName.ReadOnly = True
        Me.ColProductName.Text = ""
        '
        'ColMinStock
        '
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle6.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        DataGridViewCellStyle6.ForeColor = System.Drawing.Color.Purple
        Me.ColMinStock.DefaultCellStyle = DataGridViewCellStyle6
        Me.ColMinStock.HeaderText = "Minimo"
        Me.ColMinStock.Name = "ColMinStock"
        Me.ColMinStock.ReadOnly = True
        Me.ColMinStock.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ColMinStock.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.ColMinStock.Width = 85
        '
        'ColStock
        '
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle7.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        DataGridViewCellStyle7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ColStock.DefaultCellStyle = DataGridViewCellStyle7
        Me.ColStock.HeaderText = "Stock"
        Me.ColStock.Name = "ColStock"
        Me.ColStock.ReadOnly = True
        Me.ColStock.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ColStock.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.ColStock.Width = 85
        '
        'ColAvailableStock
        '
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle8.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        DataGridViewCellStyle8.ForeColor = System.Drawing.Color.Green
        Me.ColAvailableStock.DefaultCellStyle = DataGridViewCellStyle8
        Me.ColAvailableStock.HeaderText = "Disponível"
        Me.ColAvailableStock.Name = "ColAvailableStock"
        Me.ColAvailableStock.ReadOnly = True
        Me.ColAvailableStock.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ColAvailableStock.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.ColAvailableStock.Width = 85
        '
        'ColOrder
        '
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle9.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        DataGridViewCellStyle9.ForeColor = System.Drawing.Color.Olive
        Me.ColOrder.DefaultCellStyle = DataGridViewCellStyle9
        Me.ColOrder.HeaderText = "Encomendado"
        Me.ColOrder.Name = "ColOrder"
        Me.ColOrder.ReadOnly = True
        Me.ColOrder.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ColOrder.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.ColOrder.Width = 85
        '
        'ColRequestedQuantity
        '
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle10.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        DataGridViewCellStyle10.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle10.Format = "N3"
        DataGridViewCellStyle10.NullValue = Nothing
        Me.ColRequestedQuantity.DefaultCellStyle = DataGridViewCellStyle10
        Me.ColRequestedQuantity.HeaderText = "Requisição"
        Me.ColRequestedQuantity.Name = "ColRequestedQuantity"
        Me.ColRequestedQuantity.ReadOnly = True
        Me.ColRequestedQuantity.Width = 85
        '
        'ColQuantity
        '
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle11.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle11.Format = "N3"
        DataGridViewCellStyle11.NullValue = Nothing
        Me.ColQuantity.DefaultCellStyle = DataGridViewCellStyle11
        Me.ColQuantity.HeaderText = "Pedido"
        Me.ColQuantity.Name = "ColQuantity"
        Me.ColQuantity.Width = 85
        '
        'ColSupplier
        '
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle12.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ColSupplier.DefaultCellStyle = DataGridViewCellStyle12
        Me.ColSupplier.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ColSupplier.HeaderText = "Fornecedor"
        Me.ColSupplier.Name = "ColSupplier"
        Me.ColSupplier.Width = 240
        '
        'ColPrice
        '
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle13.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle13.Format = "C3"
        DataGridViewCellStyle13.NullValue = Nothing
        Me.ColPrice.DefaultCellStyle = DataGridViewCellStyle13
        Me.ColPrice.HeaderText = "Preço"
        Me.ColPrice.Name = "ColPrice"
        Me.ColPrice.ReadOnly = True
        Me.ColPrice.Width = 85
        '
        'ColTotal
        '
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle14.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle14.Format = "C3"
        DataGridViewCellStyle14.NullValue = Nothing
        Me.ColTotal.DefaultCellStyle = DataGridViewCellStyle14
        Me.ColTotal.HeaderText = "Total"
        Me.ColTotal.Name = "ColTotal"
        Me.ColTotal.ReadOnly = True
        Me.ColTotal.Width = 85
        '
        'ColStockBodyIDs
        '
        Me.ColStockBodyIDs.HeaderText = "StockBodyIDs"
        Me.ColStockBodyIDs.Name = "ColStockBodyIDs"
        Me.ColStockBodyIDs.ReadOnly = True
        '
        'ColAsk
        '
        Me.ColAsk.HeaderText = "E"
        Me.ColAsk.Name = "ColAsk"
        Me.ColAsk.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ColAsk.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.ColAsk.Width = 25
        '
        'FrmStockAsk
        '
        Me.AcceptButton = Me.BtnSubmit
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.BtnCancel
        Me.ClientSize = New System.Drawing.Size(1344, 746)
        Me.ControlBox = False
        Me.Controls.Add(Me.PnlSelect)
        Me.Controls.Add(Me.PnlSubmit)
        Me.Controls.Add(Me.GrpMenu)
        Me.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmStockAsk"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Encomendar Stock"
        Me.GrpMenu.ResumeLayout(False)
        Me.PnlSubmit.ResumeLayout(False)
        Me.PnlSubmit.PerformLayout()
        Me.PnlSelect.ResumeLayout(False)
        CType(Me.DgvStockAsk, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GrpMenu As System.Windows.Forms.GroupBox
    Friend WithEvents BtnCancel As System.Windows.Forms.Button
    Friend WithEvents BtnSubmit As System.Windows.Forms.Button
    Friend WithEvents TrvStockAsk As System.Windows.Forms.TreeView
    Friend WithEvents PnlSubmit As System.Windows.Forms.Panel
    Friend WithEvents PnlSelect As System.Windows.Forms.Panel
    Friend WithEvents DgvStockAsk As System.Windows.Forms.DataGridView
    Friend WithEvents LblStockAsk As System.Windows.Forms.Label
    Friend WithEvents ColProductID As DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn
    Friend WithEvents ColProductCode As DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn
    Friend WithEvents ColProductName As DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn
    Friend WithEvents ColMinStock As DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn
    Friend WithEvents ColStock As DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn
    Friend WithEvents ColAvailableStock As DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn
    Friend WithEvents ColOrder As DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn
    Friend WithEvents ColRequestedQuantity As DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn
    Friend WithEvents ColQuantity As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColSupplier As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents ColPrice As DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn
    Friend WithEvents ColTotal As DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn
    Friend WithEvents ColStockBodyIDs As DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn
    Friend WithEvents ColAsk As System.Windows.Forms.DataGridViewCheckBoxColumn
End Class
