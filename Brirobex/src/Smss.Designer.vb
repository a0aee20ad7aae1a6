<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Smss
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
        Me.TabMensagens = New System.Windows.Forms.TabControl()
        Me.TabRecebidas = New System.Windows.Forms.TabPage()
        Me.DgvRecebidas = New System.Windows.Forms.DataGridView()
        Me.TabEnviadas = New System.Windows.Forms.TabPage()
        Me.DgvEnviadas = New System.Windows.Forms.DataGridView()
        Me.TabNova = New System.Windows.Forms.TabPage()
        Me.TlpNova = New System.Windows.Forms.TableLayoutPanel()
        Me.CboPara = New System.Windows.Forms.ComboBox()
        Me.TxtAssunto = New System.Windows.Forms.TextBox()
        Me.TxtNova = New System.Windows.Forms.TextBox()
        Me.BtnEnviar = New System.Windows.Forms.Button()
        Me.TxtMensagem = New System.Windows.Forms.TextBox()
        Me.PnlBotoes = New System.Windows.Forms.FlowLayoutPanel()
        Me.BtnActualizar = New System.Windows.Forms.Button()
        Me.BtnApagar = New System.Windows.Forms.Button()
        Me.TabMensagens.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabMensagens
        '
        Me.TabMensagens.Controls.Add(Me.TabRecebidas)
        Me.TabMensagens.Controls.Add(Me.TabEnviadas)
        Me.TabMensagens.Controls.Add(Me.TabNova)
        Me.TabMensagens.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabMensagens.Name = "TabMensagens"
        '
        'TabRecebidas / TabEnviadas / TabNova
        '
        Me.TabRecebidas.Controls.Add(Me.DgvRecebidas)
        Me.TabRecebidas.Name = "TabRecebidas"
        Me.TabRecebidas.Text = "Recebidas"
        Me.TabEnviadas.Controls.Add(Me.DgvEnviadas)
        Me.TabEnviadas.Name = "TabEnviadas"
        Me.TabEnviadas.Text = "Enviadas"
        Me.TabNova.Controls.Add(Me.TlpNova)
        Me.TabNova.Name = "TabNova"
        Me.TabNova.Text = "Nova Mensagem"
        '
        'DgvRecebidas / DgvEnviadas
        '
        For Each dgv As System.Windows.Forms.DataGridView In New System.Windows.Forms.DataGridView() {Me.DgvRecebidas, Me.DgvEnviadas}
            dgv.AllowUserToAddRows = False
            dgv.AllowUserToDeleteRows = False
            dgv.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
            dgv.BackgroundColor = System.Drawing.SystemColors.Control
            dgv.Dock = System.Windows.Forms.DockStyle.Fill
            dgv.MultiSelect = False
            dgv.ReadOnly = True
            dgv.RowHeadersVisible = False
            dgv.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Next
        Me.DgvRecebidas.Name = "DgvRecebidas"
        Me.DgvEnviadas.Name = "DgvEnviadas"
        '
        'TlpNova
        '
        Me.TlpNova.ColumnCount = 2
        Me.TlpNova.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TlpNova.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TlpNova.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.AutoSize))
        Me.TlpNova.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.AutoSize))
        Me.TlpNova.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TlpNova.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.AutoSize))
        Me.TlpNova.Controls.Add(New System.Windows.Forms.Label() With {.Text = "Para :", .AutoSize = True, .Anchor = System.Windows.Forms.AnchorStyles.Left}, 0, 0)
        Me.TlpNova.Controls.Add(Me.CboPara, 1, 0)
        Me.TlpNova.Controls.Add(New System.Windows.Forms.Label() With {.Text = "Assunto :", .AutoSize = True, .Anchor = System.Windows.Forms.AnchorStyles.Left}, 0, 1)
        Me.TlpNova.Controls.Add(Me.TxtAssunto, 1, 1)
        Me.TlpNova.Controls.Add(New System.Windows.Forms.Label() With {.Text = "Mensagem :", .AutoSize = True}, 0, 2)
        Me.TlpNova.Controls.Add(Me.TxtNova, 1, 2)
        Me.TlpNova.Controls.Add(Me.BtnEnviar, 1, 3)
        Me.TlpNova.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TlpNova.Name = "TlpNova"
        Me.TlpNova.RowCount = 4
        Me.CboPara.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboPara.Name = "CboPara"
        Me.CboPara.Width = 200
        Me.TxtAssunto.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TxtAssunto.MaxLength = 100
        Me.TxtAssunto.Name = "TxtAssunto"
        Me.TxtNova.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TxtNova.MaxLength = 500
        Me.TxtNova.Multiline = True
        Me.TxtNova.Name = "TxtNova"
        Me.TxtNova.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.BtnEnviar.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.BtnEnviar.Name = "BtnEnviar"
        Me.BtnEnviar.Size = New System.Drawing.Size(90, 26)
        Me.BtnEnviar.Text = "Enviar"
        '
        'TxtMensagem
        '
        Me.TxtMensagem.BackColor = System.Drawing.SystemColors.Window
        Me.TxtMensagem.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TxtMensagem.Multiline = True
        Me.TxtMensagem.Name = "TxtMensagem"
        Me.TxtMensagem.ReadOnly = True
        Me.TxtMensagem.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TxtMensagem.Size = New System.Drawing.Size(100, 120)
        '
        'PnlBotoes
        '
        Me.PnlBotoes.AutoSize = True
        Me.PnlBotoes.Controls.Add(Me.BtnActualizar)
        Me.PnlBotoes.Controls.Add(Me.BtnApagar)
        Me.PnlBotoes.Dock = System.Windows.Forms.DockStyle.Top
        Me.PnlBotoes.Name = "PnlBotoes"
        Me.BtnActualizar.Name = "BtnActualizar"
        Me.BtnActualizar.Size = New System.Drawing.Size(90, 26)
        Me.BtnActualizar.Text = "Actualizar"
        Me.BtnApagar.Name = "BtnApagar"
        Me.BtnApagar.Size = New System.Drawing.Size(90, 26)
        Me.BtnApagar.Text = "Apagar"
        '
        'Smss
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(700, 480)
        Me.Controls.Add(Me.TabMensagens)
        Me.Controls.Add(Me.TxtMensagem)
        Me.Controls.Add(Me.PnlBotoes)
        Me.Name = "Smss"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Mensagens"
        Me.TabMensagens.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TabMensagens As System.Windows.Forms.TabControl
    Friend WithEvents TabRecebidas As System.Windows.Forms.TabPage
    Friend WithEvents DgvRecebidas As System.Windows.Forms.DataGridView
    Friend WithEvents TabEnviadas As System.Windows.Forms.TabPage
    Friend WithEvents DgvEnviadas As System.Windows.Forms.DataGridView
    Friend WithEvents TabNova As System.Windows.Forms.TabPage
    Friend WithEvents TlpNova As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents CboPara As System.Windows.Forms.ComboBox
    Friend WithEvents TxtAssunto As System.Windows.Forms.TextBox
    Friend WithEvents TxtNova As System.Windows.Forms.TextBox
    Friend WithEvents BtnEnviar As System.Windows.Forms.Button
    Friend WithEvents TxtMensagem As System.Windows.Forms.TextBox
    Friend WithEvents PnlBotoes As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents BtnActualizar As System.Windows.Forms.Button
    Friend WithEvents BtnApagar As System.Windows.Forms.Button
End Class
