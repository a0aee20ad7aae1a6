<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Login
    Inherits DevComponents.DotNetBar.Office2007Form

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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.LabelUtilizador = New DevComponents.DotNetBar.LabelX()
        Me.LabelPassword = New DevComponents.DotNetBar.LabelX()
        Me.TxtUtilizador = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.TxtPassword = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.BtnEntrar = New DevComponents.DotNetBar.ButtonX()
        Me.BtnSair = New DevComponents.DotNetBar.ButtonX()
        Me.SuspendLayout()
        '
        'LabelUtilizador
        '
        Me.LabelUtilizador.Location = New System.Drawing.Point(20, 22)
        Me.LabelUtilizador.Name = "LabelUtilizador"
        Me.LabelUtilizador.Size = New System.Drawing.Size(80, 23)
        Me.LabelUtilizador.Text = "Utilizador"
        '
        'LabelPassword
        '
        Me.LabelPassword.Location = New System.Drawing.Point(20, 56)
        Me.LabelPassword.Name = "LabelPassword"
        Me.LabelPassword.Size = New System.Drawing.Size(80, 23)
        Me.LabelPassword.Text = "Password"
        '
        'TxtUtilizador
        '
        Me.TxtUtilizador.Location = New System.Drawing.Point(106, 22)
        Me.TxtUtilizador.Name = "TxtUtilizador"
        Me.TxtUtilizador.Size = New System.Drawing.Size(180, 20)
        Me.TxtUtilizador.TabIndex = 0
        '
        'TxtPassword
        '
        Me.TxtPassword.Location = New System.Drawing.Point(106, 56)
        Me.TxtPassword.Name = "TxtPassword"
        Me.TxtPassword.Size = New System.Drawing.Size(180, 20)
        Me.TxtPassword.TabIndex = 1
        Me.TxtPassword.UseSystemPasswordChar = True
        '
        'BtnEntrar
        '
        Me.BtnEntrar.Location = New System.Drawing.Point(106, 94)
        Me.BtnEntrar.Name = "BtnEntrar"
        Me.BtnEntrar.Size = New System.Drawing.Size(85, 25)
        Me.BtnEntrar.TabIndex = 2
        Me.BtnEntrar.Text = "Entrar"
        '
        'BtnSair
        '
        Me.BtnSair.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BtnSair.Location = New System.Drawing.Point(201, 94)
        Me.BtnSair.Name = "BtnSair"
        Me.BtnSair.Size = New System.Drawing.Size(85, 25)
        Me.BtnSair.TabIndex = 3
        Me.BtnSair.Text = "Sair"
        '
        'Login
        '
        Me.AcceptButton = Me.BtnEntrar
        Me.CancelButton = Me.BtnSair
        Me.ClientSize = New System.Drawing.Size(310, 138)
        Me.Controls.Add(Me.LabelUtilizador)
        Me.Controls.Add(Me.LabelPassword)
        Me.Controls.Add(Me.TxtUtilizador)
        Me.Controls.Add(Me.TxtPassword)
        Me.Controls.Add(Me.BtnEntrar)
        Me.Controls.Add(Me.BtnSair)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Login"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Brirobex Industry - Login"
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents LabelUtilizador As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelPassword As DevComponents.DotNetBar.LabelX
    Friend WithEvents TxtUtilizador As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents TxtPassword As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents BtnEntrar As DevComponents.DotNetBar.ButtonX
    Friend WithEvents BtnSair As DevComponents.DotNetBar.ButtonX
End Class
