' Declares the fields of a settings form built on the DotNetBar Office2007Form base: text boxes
' for outgoing mail settings, picture boxes with their buttons, check boxes, a binding navigator,
' six grid text columns and a file dialog. The Partial keyword lets other declarations of this
' class add the code that creates and uses these fields.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Configuracoes
    Inherits DevComponents.DotNetBar.Office2007Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses anywhere in the partial class attach to these controls'
    ''' events, and assigning a new instance to one of these fields moves those handlers to the new
    ''' instance.
    ''' </summary>
    Friend WithEvents BindingNavigator2 As System.Windows.Forms.BindingNavigator
    Friend WithEvents ToolStripButton3 As System.Windows.Forms.ToolStripButton
    Friend WithEvents TextBox8 As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox16 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' The sender address, SMTP server, user name, password and notification address are each held
    ''' in a separate TextBox.
    ''' </summary>
    Friend WithEvents FROMEMAILTextBox As System.Windows.Forms.TextBox
    Friend WithEvents SMTPTextBox As System.Windows.Forms.TextBox
    Friend WithEvents USERNAMETextBox As System.Windows.Forms.TextBox
    Friend WithEvents USERPASSTextBox As System.Windows.Forms.TextBox
    Friend WithEvents EMAILNOTIFICARTextBox As System.Windows.Forms.TextBox
    Friend WithEvents TabPage6 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Button10 As System.Windows.Forms.Button
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents CheckBox7 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox8 As System.Windows.Forms.CheckBox
    Friend WithEvents BtnLogoToFile As System.Windows.Forms.Button
    Friend WithEvents BtnImageToFile As System.Windows.Forms.Button
    Friend WithEvents BtnSerials As System.Windows.Forms.Button
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn6 As System.Windows.Forms.DataGridViewTextBoxColumn

    ''' <summary>
    ''' These Dim fields are Private and not WithEvents, so no event wiring applies to them, and
    ''' each stays Nothing until it is assigned.
    ''' </summary>
    Dim Caixa_Ant As String
    Dim Vidro_Ant As String
    Dim Preco_Ant As String
    Dim UseAgrv_Ant As String
End Class
