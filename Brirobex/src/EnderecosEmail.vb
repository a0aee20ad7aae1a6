Imports MessageBox = BrirobexComponents.MessageBox

''' <summary>
''' The addresses a document or a receipt is e-mailed to, separated by ";": it opens with the
''' entity's notification addresses, the user may change them, and the caller reads TextBox1.
''' </summary>
Public Class EnderecosEmail
    Inherits Desbloqueia

    Public Sub New(ByVal emailAddress As String)
        MyBase.New()
        Me.Text = "Enviar por Email"
        Me.ClientSize = New Size(480, 105)
        Label1.Text = "Endereços de email (separados por ;) :"
        TextBox1.PasswordChar = Nothing
        TextBox1.Text = emailAddress
    End Sub

    ''' <summary>Every address between the ";" must be a valid address; empty parts are ignored.</summary>
    Protected Overrides Function Valida() As Boolean
        Dim enderecos As New List(Of String)
        For Each endereco As String In TextBox1.Text.Split(";"c)
            If endereco.Trim.Length = 0 Then Continue For
            Try
                enderecos.Add(New System.Net.Mail.MailAddress(endereco.Trim).Address)
            Catch ex As FormatException
                MessageBox.Show("O endereço de email """ & endereco.Trim & """ não é válido!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End Try
        Next
        If enderecos.Count = 0 Then
            MessageBox.Show("Indique pelo menos um endereço de email!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If
        TextBox1.Text = String.Join(";", enderecos)
        Return True
    End Function

End Class
