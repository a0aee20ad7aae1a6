Option Strict On
Option Explicit On

Public Class Delete_Pass

    Private _baseform As Documentos

    Property BaseForm As Documentos
        Get
            Return _baseform
        End Get
        Set(ByVal value As Documentos)
            _baseform = value
        End Set
    End Property
    ''' <summary>
    ''' Counts wrong codes entered since the form was created; the third wrong code cancels the
    ''' dialog.
    ''' </summary>
    Dim i As Integer = 0

    ''' <summary>
    ''' Flips the high bit of each character: codes below 128 gain 128 and codes above 128 lose 128,
    ''' so 'A' (65) becomes Chr(193), and encoding twice gives back the input. The string is changed
    ''' in place with the Mid statement.
    ''' </summary>
    Public Function SimpleCrypt(Text As String) As String
        Dim Length, Cont As Integer
        Dim Ch As String
        Ch = "0" ' a first character of code 128 gives Chr(0), as SimpleCrypt stores it
        Length = Len(Text)
        For Cont = 1 To Length
            If Asc(Mid(Text, Cont, 1)) < 128 Then
                Ch = CStr(Asc(Mid(Text, Cont, 1)) + 128)
            ElseIf Asc(Mid(Text, Cont, 1)) > 128 Then
                Ch = CStr(Asc(Mid(Text, Cont, 1)) - 128)
            End If
            Mid(Text, Cont, 1) = Chr(CType(Ch, Integer))
        Next Cont
        SimpleCrypt = Text
    End Function

    ''' <summary>
    ''' Every way of closing, whether success, cancel or the third failure, writes a log line with
    ''' the user, date, time, form title and "FECHAR".
    ''' </summary>
    Private Sub Delete_Pass_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        'LOGS
        Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & "FECHAR")
        Principal.Refresh()
    End Sub

    Private Sub Delete_Pass_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'BOTAO MAXIMIZAR
        Me.WindowState = System.Windows.Forms.FormWindowState.Normal
        Principal.Refresh()
        Principal.Refresh()

        ' Loads the stored DELETEPASS rows before any code is checked.
        Me.DELETEPASSTableAdapter.Fill(Me.BrirobexDataSet.DELETEPASS)
        Principal.DelPass = False
    End Sub


    Private Sub TextBox1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox1.KeyPress
        If e.KeyChar = Microsoft.VisualBasic.Chr(13) Then
            Button2.PerformClick()
            ' Closes only when the click set a result, which happens on success or on the third
            ' failure.
            If Me.DialogResult <> System.Windows.Forms.DialogResult.None Then Me.Close()
        End If
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim DelPass As String = SimpleCrypt(TextBox1.Text)

        ' Once three wrong codes have been counted, further clicks do nothing.
        If i < 3 Then
            ' The input is encoded before the comparison, so DELPASSTextBox must hold the code in
            ' the same encoded form.
            If DelPass = DELPASSTextBox.Text Then
                Me.DialogResult = System.Windows.Forms.DialogResult.OK
                Me.Close()
            Else
                BrirobexComponents.MessageBox.Show("Código Inválido!" & Microsoft.VisualBasic.vbNewLine & _
                                "Não tem permissões para realizar esta operação!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Principal.DelPass = False
                TextBox1.Clear()
                TextBox1.Focus()
                i = i + 1
                ' For example, after the third wrong entry i becomes 3, and the dialog returns
                ' Cancel to its caller.
                If i = 3 Then
                    Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
                    Me.Close()
                End If
            End If
        End If
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class
