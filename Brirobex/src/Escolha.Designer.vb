<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Escolha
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
        Me.PnlPesquisa = New System.Windows.Forms.FlowLayoutPanel()
        Me.LblPesquisa = New System.Windows.Forms.Label()
        Me.TxtPesquisa = New System.Windows.Forms.TextBox()
        Me.DgvEscolha = New System.Windows.Forms.DataGridView()
        Me.PnlBotoes = New System.Windows.Forms.FlowLayoutPanel()
        Me.BtnCancelar = New System.Windows.Forms.Button()
        Me.BtnOK = New System.Windows.Forms.Button()
        CType(Me.DgvEscolha, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PnlPesquisa.SuspendLayout()
        Me.PnlBotoes.SuspendLayout()
        Me.SuspendLayout()
        '
        'PnlPesquisa
        '
        Me.PnlPesquisa.AutoSize = True
        Me.PnlPesquisa.Controls.AddRange(New System.Windows.Forms.Control() {Me.LblPesquisa, Me.TxtPesquisa})
        Me.PnlPesquisa.Dock = System.Windows.Forms.DockStyle.Top
        Me.PnlPesquisa.Name = "PnlPesquisa"
        '
        'LblPesquisa
        '
        Me.LblPesquisa.AutoSize = True
        Me.LblPesquisa.Margin = New System.Windows.Forms.Padding(3, 6, 3, 3)
        Me.LblPesquisa.Name = "LblPesquisa"
        Me.LblPesquisa.Text = "Pesquisar :"
        '
        'TxtPesquisa
        '
        Me.TxtPesquisa.Name = "TxtPesquisa"
        Me.TxtPesquisa.Size = New System.Drawing.Size(300, 20)
        '
        'DgvEscolha
        '
        Me.DgvEscolha.AllowUserToAddRows = False
        Me.DgvEscolha.AllowUserToDeleteRows = False
        Me.DgvEscolha.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.DgvEscolha.BackgroundColor = System.Drawing.SystemColors.Control
        Me.DgvEscolha.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DgvEscolha.MultiSelect = False
        Me.DgvEscolha.Name = "DgvEscolha"
        Me.DgvEscolha.ReadOnly = True
        Me.DgvEscolha.RowHeadersVisible = False
        Me.DgvEscolha.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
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
        Me.BtnOK.Text = "&OK"
        '
        'Escolha
        '
        Me.AcceptButton = Me.BtnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.BtnCancelar
        Me.ClientSize = New System.Drawing.Size(600, 420)
        Me.Controls.Add(Me.DgvEscolha)
        Me.Controls.Add(Me.PnlPesquisa)
        Me.Controls.Add(Me.PnlBotoes)
        Me.MinimizeBox = False
        Me.Name = "Escolha"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        CType(Me.DgvEscolha, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PnlPesquisa.ResumeLayout(False)
        Me.PnlPesquisa.PerformLayout()
        Me.PnlBotoes.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PnlPesquisa As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents LblPesquisa As System.Windows.Forms.Label
    Friend WithEvents TxtPesquisa As System.Windows.Forms.TextBox
    Friend WithEvents DgvEscolha As System.Windows.Forms.DataGridView
    Friend WithEvents PnlBotoes As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents BtnCancelar As System.Windows.Forms.Button
    Friend WithEvents BtnOK As System.Windows.Forms.Button
End Class
