''' <summary>
''' Notice that pops up over the bottom right corner of the screen with a message and closes itself
''' after the given time, or when it is clicked. The caller sets Height/Width before Show.
''' </summary>
Public Class ToastForm

    Public Sub New(ByVal duracao As Integer, ByVal mensagem As String)
        InitializeComponent()
        LblMensagem.Text = mensagem
        TmrFechar.Interval = Math.Max(1, duracao)
    End Sub

    Private Sub ToastForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim area As Rectangle = Screen.PrimaryScreen.WorkingArea
        Me.Location = New Point(area.Right - Me.Width - 10, area.Bottom - Me.Height - 10)
        TmrFechar.Start()
    End Sub

    Private Sub TmrFechar_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TmrFechar.Tick
        TmrFechar.Stop()
        Me.Close()
    End Sub

    ''' <summary>What a click on the notice does: here it only closes it.</summary>
    Protected Overridable Sub Clique()
        Me.Close()
    End Sub

    Private Sub LblMensagem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LblMensagem.Click
        Clique()
    End Sub
End Class
