<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ToastForm
    Inherits System.Windows.Forms.Form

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
        Me.components = New System.ComponentModel.Container()
        Me.LblMensagem = New System.Windows.Forms.Label()
        Me.TmrFechar = New System.Windows.Forms.Timer(Me.components)
        Me.SuspendLayout()
        '
        'LblMensagem
        '
        Me.LblMensagem.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LblMensagem.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblMensagem.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.LblMensagem.Name = "LblMensagem"
        Me.LblMensagem.Padding = New System.Windows.Forms.Padding(10)
        Me.LblMensagem.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ToastForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.LightYellow
        Me.ClientSize = New System.Drawing.Size(405, 127)
        Me.Controls.Add(Me.LblMensagem)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "ToastForm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Brirobex"
        Me.TopMost = True
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents LblMensagem As System.Windows.Forms.Label
    Friend WithEvents TmrFechar As System.Windows.Forms.Timer
End Class
