''' <summary>
''' Notice of unread internal messages ("Deseja visualizar agora?"): a click opens the messages
''' screen (Smss) in the main window.
''' </summary>
Public Class ToastFormSMS
    Inherits ToastForm

    Public Sub New(ByVal duracao As Integer, ByVal mensagem As String)
        MyBase.New(duracao, mensagem)
    End Sub

    Protected Overrides Sub Clique()
        Principal.AddChildForm(Of Smss)(Me, True, Nothing)
        Me.Close()
    End Sub
End Class
