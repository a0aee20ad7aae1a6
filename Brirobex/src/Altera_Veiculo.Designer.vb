<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Altera_Veiculo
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.ViaturaComboBox = New System.Windows.Forms.ComboBox()
        Me.Data_CargaDateTimePicker = New System.Windows.Forms.DateTimePicker()
        Me.Hora_CargaMaskedTextBox = New System.Windows.Forms.MaskedTextBox()
        Me.Local_CargaTextBox = New System.Windows.Forms.TextBox()
        Me.Local_DescargaTextBox = New System.Windows.Forms.TextBox()
        Me.PnlBotoes = New System.Windows.Forms.FlowLayoutPanel()
        Me.BtnCancelar = New System.Windows.Forms.Button()
        Me.BtnOK = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.PnlBotoes.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.AutoSize))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(New System.Windows.Forms.Label() With {.Text = "Viatura (matrícula) :", .AutoSize = True, .Anchor = System.Windows.Forms.AnchorStyles.Left}, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.ViaturaComboBox, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(New System.Windows.Forms.Label() With {.Text = "Data de carga :", .AutoSize = True, .Anchor = System.Windows.Forms.AnchorStyles.Left}, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Data_CargaDateTimePicker, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(New System.Windows.Forms.Label() With {.Text = "Hora de carga :", .AutoSize = True, .Anchor = System.Windows.Forms.AnchorStyles.Left}, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Hora_CargaMaskedTextBox, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(New System.Windows.Forms.Label() With {.Text = "Local de carga :", .AutoSize = True, .Anchor = System.Windows.Forms.AnchorStyles.Left}, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.Local_CargaTextBox, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(New System.Windows.Forms.Label() With {.Text = "Local de descarga :", .AutoSize = True, .Anchor = System.Windows.Forms.AnchorStyles.Left}, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.Local_DescargaTextBox, 1, 4)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.Padding = New System.Windows.Forms.Padding(6)
        Me.TableLayoutPanel1.RowCount = 5
        '
        'ViaturaComboBox
        '
        Me.ViaturaComboBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ViaturaComboBox.Name = "ViaturaComboBox"
        '
        'Data_CargaDateTimePicker
        '
        Me.Data_CargaDateTimePicker.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.Data_CargaDateTimePicker.Name = "Data_CargaDateTimePicker"
        '
        'Hora_CargaMaskedTextBox
        '
        Me.Hora_CargaMaskedTextBox.Mask = "00:00"
        Me.Hora_CargaMaskedTextBox.Name = "Hora_CargaMaskedTextBox"
        Me.Hora_CargaMaskedTextBox.Size = New System.Drawing.Size(60, 20)
        '
        'Local_CargaTextBox
        '
        Me.Local_CargaTextBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Local_CargaTextBox.Name = "Local_CargaTextBox"
        '
        'Local_DescargaTextBox
        '
        Me.Local_DescargaTextBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Local_DescargaTextBox.Name = "Local_DescargaTextBox"
        '
        'PnlBotoes
        '
        Me.PnlBotoes.AutoSize = True
        Me.PnlBotoes.Controls.AddRange(New System.Windows.Forms.Control() {Me.BtnCancelar, Me.BtnOK})
        Me.PnlBotoes.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PnlBotoes.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.PnlBotoes.Name = "PnlBotoes"
        '
        'BtnCancelar
        '
        Me.BtnCancelar.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BtnCancelar.Name = "BtnCancelar"
        Me.BtnCancelar.Text = "&Cancelar"
        '
        'BtnOK
        '
        Me.BtnOK.Name = "BtnOK"
        Me.BtnOK.Text = "&Gravar"
        '
        'Altera_Veiculo
        '
        Me.AcceptButton = Me.BtnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.BtnCancelar
        Me.ClientSize = New System.Drawing.Size(420, 200)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.PnlBotoes)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Altera_Veiculo"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Alterar Viatura / Dados de Carga"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.PnlBotoes.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ViaturaComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents Data_CargaDateTimePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents Hora_CargaMaskedTextBox As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Local_CargaTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Local_DescargaTextBox As System.Windows.Forms.TextBox
    Friend WithEvents PnlBotoes As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents BtnCancelar As System.Windows.Forms.Button
    Friend WithEvents BtnOK As System.Windows.Forms.Button
End Class
