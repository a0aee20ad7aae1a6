' Main menu form where clicking one of three picture boxes switches which of five panels is shown.
' The chosen panel is made visible, the other four are hidden, its height is set to zero, and its
' matching timer is started with a 50 ms interval. Panels and timers are paired by number, so
' PictureBox1 drives Panel1 and Timer1, PictureBox2 drives Panel2 and Timer2, and PictureBox3
' drives Panel3 and Timer3. Hovering over the first two picture boxes swaps in an alternate image
' resource and sets a hand cursor.
#Region "Imports..."
Imports System
Imports System.Threading
Imports System.Windows.Forms
Imports System.Threading.Thread
Imports System.Globalization.CultureInfo

Imports DevComponents.DotNetBar
#End Region

Partial Public Class MenuPrincipal
    Inherits DevComponents.DotNetBar.Office2007Form

    ''' <summary>
    ''' Panel1 to Panel5 are mutually exclusive sections; each click handler writes all five Visible
    ''' flags so exactly one remains shown whatever was visible before.
    ''' </summary>
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents PictureBox15 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' Timer1 to Timer3 are enabled by the click handler with the same number; Timer4 and Timer5
    ''' are not started anywhere in these handlers.
    ''' </summary>
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents Timer3 As System.Windows.Forms.Timer
    Friend WithEvents Timer4 As System.Windows.Forms.Timer
    Friend WithEvents Timer5 As System.Windows.Forms.Timer
    Friend WithEvents PictureBox7 As System.Windows.Forms.PictureBox
    Friend WithEvents Chart1 As System.Windows.Forms.DataVisualization.Charting.Chart
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents PictureBox18 As System.Windows.Forms.PictureBox
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents PictureBox31 As System.Windows.Forms.PictureBox
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents PictureBox32 As System.Windows.Forms.PictureBox
    Friend WithEvents LabelX1 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX2 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX3 As DevComponents.DotNetBar.LabelX
    Friend WithEvents GroupPanel1 As DevComponents.DotNetBar.Controls.GroupPanel
    Friend WithEvents GroupPanel2 As DevComponents.DotNetBar.Controls.GroupPanel
    Friend WithEvents LabelX4 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX5 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX6 As DevComponents.DotNetBar.LabelX
    Friend WithEvents GroupPanel3 As DevComponents.DotNetBar.Controls.GroupPanel
    Friend WithEvents LabelX7 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX8 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX9 As DevComponents.DotNetBar.LabelX
    Friend WithEvents GroupPanel4 As DevComponents.DotNetBar.Controls.GroupPanel
    Friend WithEvents LabelX10 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX11 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX12 As DevComponents.DotNetBar.LabelX
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents GroupPanel5 As DevComponents.DotNetBar.Controls.GroupPanel
    Friend WithEvents LabelX14 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX15 As DevComponents.DotNetBar.LabelX
    Friend WithEvents DataGridViewX1 As DevComponents.DotNetBar.Controls.DataGridViewX
    Friend WithEvents DataGridViewX2 As DevComponents.DotNetBar.Controls.DataGridViewX
    Friend WithEvents DataGridViewX3 As DevComponents.DotNetBar.Controls.DataGridViewX
    Friend WithEvents DataGridViewX4 As DevComponents.DotNetBar.Controls.DataGridViewX
    Friend WithEvents DataGridViewX5 As DevComponents.DotNetBar.Controls.DataGridViewX
    Friend WithEvents LabelX13 As DevComponents.DotNetBar.LabelX
    Friend WithEvents PanelEx1 As DevComponents.DotNetBar.PanelEx
    Friend WithEvents LabelX16 As DevComponents.DotNetBar.LabelX
    Friend WithEvents PictureBox12 As System.Windows.Forms.PictureBox
    Friend WithEvents EncOnlineTimer As System.Windows.Forms.Timer

    ''' <summary>
    ''' Shows Panel1 alone and restarts its timer.
    ''' </summary>
    Private Sub PictureBox1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox1.Click
        Panel1.Visible = True
        Panel2.Visible = False
        Panel3.Visible = False
        Panel4.Visible = False
        Panel5.Visible = False

        ' Height is reset to zero before the timer is enabled, so every click starts from a
        ' collapsed panel even if it was already open. For example, clicking PictureBox1 twice
        ' collapses Panel1 again and re-enables Timer1 at 50 ms.
        Panel1.Height = 0
        Timer1.Interval = 50
        Timer1.Enabled = True
    End Sub

    ''' <summary>
    ''' Same sequence as the PictureBox1 handler, applied to Panel2 and Timer2.
    ''' </summary>
    Private Sub PictureBox2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox2.Click
        Panel1.Visible = False
        Panel2.Visible = True
        Panel3.Visible = False
        Panel4.Visible = False
        Panel5.Visible = False

        Panel2.Height = 0
        Timer2.Interval = 50
        Timer2.Enabled = True
    End Sub


    ''' <summary>
    ''' Same sequence as the PictureBox1 handler, applied to Panel3 and Timer3.
    ''' </summary>
    Private Sub PictureBox3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox3.Click
        Panel1.Visible = False
        Panel2.Visible = False
        Panel3.Visible = True
        Panel4.Visible = False
        Panel5.Visible = False

        Panel3.Height = 0
        Timer3.Interval = 50
        Timer3.Enabled = True
    End Sub

    ''' <summary>
    ''' Replaces the picture box image with the cashbox_gl resource on hover.
    ''' </summary>
    Private Sub PictureBox1_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox1.MouseEnter
        PictureBox1.Image = My.Resources.cashbox_gl
        ' Cursor is the form's own property here, so the hand cursor is set for the whole form
        ' rather than only for the picture box.
        Cursor = Cursors.Hand
    End Sub

    ''' <summary>
    ''' Replaces the picture box image with the shopping_gl resource on hover and sets the
    ''' form-level hand cursor.
    ''' </summary>
    Private Sub PictureBox2_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox2.MouseEnter
        PictureBox2.Image = My.Resources.shopping_gl
        Cursor = Cursors.Hand
    End Sub

End Class
