<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Alt_Login
    Inherits DevComponents.DotNetBar.Office2007Form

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

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TlpCampos = New System.Windows.Forms.TableLayoutPanel()
        Me.LblUtilizador = New System.Windows.Forms.Label()
        Me.TxtActual = New System.Windows.Forms.TextBox()
        Me.TxtNova = New System.Windows.Forms.TextBox()
        Me.TxtConfirma = New System.Windows.Forms.TextBox()
        Me.BtnGravar = New System.Windows.Forms.Button()
        Me.BtnCancelar = New System.Windows.Forms.Button()
        Me.TlpCampos.SuspendLayout()
        Me.SuspendLayout()
        '
        'TlpCampos
        '
        Me.TlpCampos.ColumnCount = 2
        Me.TlpCampos.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 130.0!))
        Me.TlpCampos.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TlpCampos.Controls.Add(New System.Windows.Forms.Label() With {.Text = "Utilizador :", .AutoSize = True, .Anchor = System.Windows.Forms.AnchorStyles.Left}, 0, 0)
        Me.TlpCampos.Controls.Add(Me.LblUtilizador, 1, 0)
        Me.TlpCampos.Controls.Add(New System.Windows.Forms.Label() With {.Text = "Password actual :", .AutoSize = True, .Anchor = System.Windows.Forms.AnchorStyles.Left}, 0, 1)
        Me.TlpCampos.Controls.Add(Me.TxtActual, 1, 1)
        Me.TlpCampos.Controls.Add(New System.Windows.Forms.Label() With {.Text = "Nova password :", .AutoSize = True, .Anchor = System.Windows.Forms.AnchorStyles.Left}, 0, 2)
        Me.TlpCampos.Controls.Add(Me.TxtNova, 1, 2)
        Me.TlpCampos.Controls.Add(New System.Windows.Forms.Label() With {.Text = "Confirmar password :", .AutoSize = True, .Anchor = System.Windows.Forms.AnchorStyles.Left}, 0, 3)
        Me.TlpCampos.Controls.Add(Me.TxtConfirma, 1, 3)
        Me.TlpCampos.Controls.Add(Me.BtnGravar, 0, 4)
        Me.TlpCampos.Controls.Add(Me.BtnCancelar, 1, 4)
        Me.TlpCampos.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TlpCampos.Name = "TlpCampos"
        Me.TlpCampos.Padding = New System.Windows.Forms.Padding(8)
        Me.TlpCampos.RowCount = 5
        '
        'LblUtilizador
        '
        Me.LblUtilizador.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LblUtilizador.AutoSize = True
        Me.LblUtilizador.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.LblUtilizador.Name = "LblUtilizador"
        '
        'TxtActual
        '
        Me.TxtActual.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TxtActual.Name = "TxtActual"
        Me.TxtActual.UseSystemPasswordChar = True
        '
        'TxtNova
        '
        Me.TxtNova.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TxtNova.Name = "TxtNova"
        Me.TxtNova.UseSystemPasswordChar = True
        '
        'TxtConfirma
        '
        Me.TxtConfirma.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TxtConfirma.Name = "TxtConfirma"
        Me.TxtConfirma.UseSystemPasswordChar = True
        '
        'BtnGravar
        '
        Me.BtnGravar.Name = "BtnGravar"
        Me.BtnGravar.Size = New System.Drawing.Size(90, 26)
        Me.BtnGravar.Text = "Gravar"
        Me.BtnGravar.UseVisualStyleBackColor = True
        '
        'BtnCancelar
        '
        Me.BtnCancelar.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.BtnCancelar.Name = "BtnCancelar"
        Me.BtnCancelar.Size = New System.Drawing.Size(90, 26)
        Me.BtnCancelar.Text = "Cancelar"
        Me.BtnCancelar.UseVisualStyleBackColor = True
        '
        'Alt_Login
        '
        Me.AcceptButton = Me.BtnGravar
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.BtnCancelar
        Me.ClientSize = New System.Drawing.Size(360, 170)
        Me.Controls.Add(Me.TlpCampos)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Alt_Login"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Alterar Password"
        Me.TlpCampos.ResumeLayout(False)
        Me.TlpCampos.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TlpCampos As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents LblUtilizador As System.Windows.Forms.Label
    Friend WithEvents TxtActual As System.Windows.Forms.TextBox
    Friend WithEvents TxtNova As System.Windows.Forms.TextBox
    Friend WithEvents TxtConfirma As System.Windows.Forms.TextBox
    Friend WithEvents BtnGravar As System.Windows.Forms.Button
    Friend WithEvents BtnCancelar As System.Windows.Forms.Button
End Class
