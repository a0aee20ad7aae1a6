<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmCreditNoteStockReason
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
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.DgvReason = New System.Windows.Forms.DataGridView()
        Me.BtnCancel = New System.Windows.Forms.Button()
        Me.BtnSubmit = New System.Windows.Forms.Button()
        Me.LblQuantity = New System.Windows.Forms.Label()
        Me.LblQuantityTotal = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.DgcQuantity = New DevComponents.DotNetBar.Controls.DataGridViewDoubleInputColumn()
        Me.DgcReason = New System.Windows.Forms.DataGridViewTextBoxColumn()
        CType(Me.DgvReason, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DgvReason
        '
        Me.DgvReason.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DgvReason.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DgcQuantity, Me.DgcReason})
        Me.DgvReason.Location = New System.Drawing.Point(12, 12)
        Me.DgvReason.Name = "DgvReason"
        Me.DgvReason.Size = New System.Drawing.Size(440, 141)
        Me.DgvReason.TabIndex = 0
        '
        'BtnCancel
        '
        Me.BtnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BtnCancel.Image = My.Resources.Resources.cancel
        Me.BtnCancel.Location = New System.Drawing.Point(11, 159)
        Me.BtnCancel.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.BtnCancel.Name = "BtnCancel"
        Me.BtnCancel.Size = New System.Drawing.Size(40, 40)
        Me.BtnCancel.TabIndex = 15
        Me.BtnCancel.UseVisualStyleBackColor = True
        '
        'BtnSubmit
        '
        Me.BtnSubmit.Image = My.Resources.Resources.save
        Me.BtnSubmit.Location = New System.Drawing.Point(413, 159)
        Me.BtnSubmit.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.BtnSubmit.Name = "BtnSubmit"
        Me.BtnSubmit.Size = New System.Drawing.Size(40, 40)
        Me.BtnSubmit.TabIndex = 16
        Me.BtnSubmit.UseVisualStyleBackColor = True
        '
        'LblQuantity
        '
        Me.LblQuantity.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblQuantity.Font = New System.Drawing.Font("Consolas", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblQuantity.Location = New System.Drawing.Point(55, 159)
        Me.LblQuantity.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.LblQuantity.Name = "LblQuantity"
        Me.LblQuantity.Size = New System.Drawing.Size(96, 40)
        Me.LblQuantity.TabIndex = 17
        Me.LblQuantity.Text = "0"
        Me.LblQuantity.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LblQuantityTotal
        '
        Me.LblQuantityTotal.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblQuantityTotal.Font = New System.Drawing.Font("Consolas", 20.25!)
        Me.LblQuantityTotal.Location = New System.Drawing.Point(313, 159)
        Me.LblQuantityTotal.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.LblQuantityTotal.Name = "LblQuantityTotal"
        Me.LblQuantityTotal.Size = New System.Drawing.Size(96, 40)
        Me.LblQuantityTotal.TabIndex = 18
        Me.LblQuantityTotal.Text = "0"
        Me.LblQuantityTotal.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label1
        '
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label1.Font = New System.Drawing.Font("Consolas", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(155, 159)
        Me.Label1.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(154, 40)
        Me.Label1.TabIndex = 19
        Me.Label1.Text = "/"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'DgcQuantity
        '
        '
        '
        '
        Me.DgcQuantity.BackgroundStyle.BackColor = System.Drawing.SystemColors.Window
        Me.DgcQuantity.BackgroundStyle.Class = "DataGridViewNumericBorder"
        Me.DgcQuantity.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.DgcQuantity.BackgroundStyle.TextColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DgcQuantity.DefaultCellStyle = DataGridViewCellStyle3
        Me.DgcQuantity.Frozen = True
        Me.DgcQuantity.HeaderText = "Quantidade"
        Me.DgcQuantity.Increment = 1.0R
        Me.DgcQuantity.MaxInputLength = 8
        Me.DgcQuantity.MaxValue = 9999.999R
        Me.DgcQuantity.MinValue = 0.0R
        Me.DgcQuantity.Name = "DgcQuantity"
        Me.DgcQuantity.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DgcQuantity.Width = 75
        '
        'DgcReason
        '
        Me.DgcReason.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.DgcReason.DefaultCellStyle = DataGridViewCellStyle4
        Me.DgcReason.HeaderText = "Motivo"
        Me.DgcReason.MaxInputLength = 127
        Me.DgcReason.Name = "DgcReason"
        '
        'FrmCreditNoteStockReason
        '
        Me.AcceptButton = Me.BtnSubmit
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.BtnCancel
        Me.ClientSize = New System.Drawing.Size(464, 211)
        Me.ControlBox = False
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.LblQuantityTotal)
        Me.Controls.Add(Me.LblQuantity)
        Me.Controls.Add(Me.BtnSubmit)
        Me.Controls.Add(Me.BtnCancel)
        Me.Controls.Add(Me.DgvReason)
        Me.Font = New System.Drawing.Font("Consolas", 8.25!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "FrmCreditNoteStockReason"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Nota de Crédito - Gestão de Stock [ Motivos ]"
        CType(Me.DgvReason, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents DgvReason As System.Windows.Forms.DataGridView
    Friend WithEvents BtnCancel As System.Windows.Forms.Button
    Friend WithEvents BtnSubmit As System.Windows.Forms.Button
    Friend WithEvents LblQuantity As System.Windows.Forms.Label
    Friend WithEvents LblQuantityTotal As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents DgcQuantity As DevComponents.DotNetBar.Controls.DataGridViewDoubleInputColumn
    Friend WithEvents DgcReason As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
