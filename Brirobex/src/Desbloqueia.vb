Imports MessageBox = BrirobexComponents.MessageBox

''' <summary>
''' Asks for a text and closes with OK; the caller reads TextBox1. Documentos asks the unlock code
''' with it and checks it itself (Verifica_Sec_Code); EnderecosEmail is its subclass.
''' </summary>
Public Class Desbloqueia

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>Checks TextBox1 before OK closes the dialog; False keeps it open.</summary>
    Protected Overridable Function Valida() As Boolean
        If TextBox1.Text.Length = 0 Then
            MessageBox.Show("Digite o código de segurança!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If
        Return True
    End Function

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If Not Valida() Then
            TextBox1.Focus()
            Exit Sub
        End If
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Desbloqueia_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - FECHAR")
    End Sub

End Class
