<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class VerChanges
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
        Me.TxtAlteracoes = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'TxtAlteracoes
        '
        Me.TxtAlteracoes.BackColor = System.Drawing.SystemColors.Window
        Me.TxtAlteracoes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TxtAlteracoes.Font = New System.Drawing.Font("Courier New", 9.0!)
        Me.TxtAlteracoes.Multiline = True
        Me.TxtAlteracoes.Name = "TxtAlteracoes"
        Me.TxtAlteracoes.ReadOnly = True
        Me.TxtAlteracoes.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.TxtAlteracoes.WordWrap = False
        '
        'VerChanges
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(700, 450)
        Me.Controls.Add(Me.TxtAlteracoes)
        Me.Name = "VerChanges"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Alterações da Aplicação"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TxtAlteracoes As System.Windows.Forms.TextBox
End Class
