<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ListagemPeriodo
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
        Me.PnlFiltros = New System.Windows.Forms.FlowLayoutPanel()
        Me.LblInicio = New System.Windows.Forms.Label()
        Me.DtpInicio = New System.Windows.Forms.DateTimePicker()
        Me.LblFim = New System.Windows.Forms.Label()
        Me.DtpFim = New System.Windows.Forms.DateTimePicker()
        Me.LblFiltro = New System.Windows.Forms.Label()
        Me.TxtFiltro = New System.Windows.Forms.TextBox()
        Me.BtnFiltrar = New System.Windows.Forms.Button()
        Me.BtnImprimir = New System.Windows.Forms.Button()
        Me.DgvListagem = New System.Windows.Forms.DataGridView()
        Me.LblTotal = New System.Windows.Forms.Label()
        Me.PnlFiltros.SuspendLayout()
        CType(Me.DgvListagem, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PnlFiltros
        '
        Me.PnlFiltros.AutoSize = True
        Me.PnlFiltros.Controls.AddRange(New System.Windows.Forms.Control() {Me.LblInicio, Me.DtpInicio, Me.LblFim, Me.DtpFim, Me.LblFiltro, Me.TxtFiltro, Me.BtnFiltrar, Me.BtnImprimir})
        Me.PnlFiltros.Dock = System.Windows.Forms.DockStyle.Top
        Me.PnlFiltros.Name = "PnlFiltros"
        Me.PnlFiltros.Padding = New System.Windows.Forms.Padding(4)
        '
        'LblInicio
        '
        Me.LblInicio.AutoSize = True
        Me.LblInicio.Margin = New System.Windows.Forms.Padding(3, 8, 3, 3)
        Me.LblInicio.Name = "LblInicio"
        Me.LblInicio.Text = "Data Inicial :"
        '
        'DtpInicio
        '
        Me.DtpInicio.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DtpInicio.Name = "DtpInicio"
        Me.DtpInicio.Size = New System.Drawing.Size(100, 20)
        '
        'LblFim
        '
        Me.LblFim.AutoSize = True
        Me.LblFim.Margin = New System.Windows.Forms.Padding(3, 8, 3, 3)
        Me.LblFim.Name = "LblFim"
        Me.LblFim.Text = "Data Final :"
        '
        'DtpFim
        '
        Me.DtpFim.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DtpFim.Name = "DtpFim"
        Me.DtpFim.Size = New System.Drawing.Size(100, 20)
        '
        'LblFiltro
        '
        Me.LblFiltro.AutoSize = True
        Me.LblFiltro.Margin = New System.Windows.Forms.Padding(3, 8, 3, 3)
        Me.LblFiltro.Name = "LblFiltro"
        Me.LblFiltro.Text = "Cliente :"
        '
        'TxtFiltro
        '
        Me.TxtFiltro.Name = "TxtFiltro"
        Me.TxtFiltro.Size = New System.Drawing.Size(160, 20)
        '
        'BtnFiltrar
        '
        Me.BtnFiltrar.Name = "BtnFiltrar"
        Me.BtnFiltrar.Size = New System.Drawing.Size(75, 24)
        Me.BtnFiltrar.Text = "Filtrar"
        Me.BtnFiltrar.UseVisualStyleBackColor = True
        '
        'BtnImprimir
        '
        Me.BtnImprimir.Name = "BtnImprimir"
        Me.BtnImprimir.Size = New System.Drawing.Size(75, 24)
        Me.BtnImprimir.Text = "Imprimir"
        Me.BtnImprimir.UseVisualStyleBackColor = True
        '
        'DgvListagem
        '
        Me.DgvListagem.AllowUserToAddRows = False
        Me.DgvListagem.AllowUserToDeleteRows = False
        Me.DgvListagem.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.DisplayedCells
        Me.DgvListagem.BackgroundColor = System.Drawing.SystemColors.Control
        Me.DgvListagem.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DgvListagem.Name = "DgvListagem"
        Me.DgvListagem.ReadOnly = True
        Me.DgvListagem.RowHeadersVisible = False
        Me.DgvListagem.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'LblTotal
        '
        Me.LblTotal.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.LblTotal.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.LblTotal.Name = "LblTotal"
        Me.LblTotal.Size = New System.Drawing.Size(100, 24)
        Me.LblTotal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ListagemPeriodo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(800, 450)
        Me.Controls.Add(Me.DgvListagem)
        Me.Controls.Add(Me.LblTotal)
        Me.Controls.Add(Me.PnlFiltros)
        Me.Name = "ListagemPeriodo"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.PnlFiltros.ResumeLayout(False)
        Me.PnlFiltros.PerformLayout()
        CType(Me.DgvListagem, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PnlFiltros As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents LblInicio As System.Windows.Forms.Label
    Friend WithEvents DtpInicio As System.Windows.Forms.DateTimePicker
    Friend WithEvents LblFim As System.Windows.Forms.Label
    Friend WithEvents DtpFim As System.Windows.Forms.DateTimePicker
    Friend WithEvents LblFiltro As System.Windows.Forms.Label
    Friend WithEvents TxtFiltro As System.Windows.Forms.TextBox
    Friend WithEvents BtnFiltrar As System.Windows.Forms.Button
    Friend WithEvents BtnImprimir As System.Windows.Forms.Button
    Friend WithEvents DgvListagem As System.Windows.Forms.DataGridView
    Friend WithEvents LblTotal As System.Windows.Forms.Label
End Class
