Imports System.Data.SqlClient

Public Class ConfsPass

    ''' <summary>
    ''' Counts failed password attempts; Button2_Click stops checking once it reaches 3.
    ''' </summary>
    Private i As Integer = 0 'variable for storing value.

    Private _baseform As Documentos
    Public Shadows Property BaseForm() As Documentos
        Get
            ' Falls back to the default Documentos form instance when no form has been assigned.
            Return If(_baseform, My.Forms.Documentos)
        End Get
        Set(value As Documentos)
            _baseform = value
        End Set
    End Property

    ''' <summary>
    ''' Flips each character across 128: codes below 128 gain 128 and codes above 128 lose 128, so
    ''' "A" (65) becomes Chr(193) and encoding that again gives back "A". A character of exactly 128
    ''' takes the value of b left by the previous character.
    ''' </summary>
    Public Function SimpleCrypt(ByVal Text As String) As String
        Dim b As String, a As Integer
        b = "0" ' a first character of code 128 gives Chr(0), as SimpleCrypt stores it
        For a = 1 To Len(Text)
            If (Asc(Mid$(Text, a, 1))) < 128 Then
                b = Asc(Mid$(Text, a, 1)) + 128
            ElseIf (Asc(Mid$(Text, a, 1))) > 128 Then
                b = Asc(Mid$(Text, a, 1)) - 128
            End If
            Mid$(Text, a, 1) = Chr(b)
        Next a
        Return Text
    End Function

    Private Sub ConfsPass_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        'Escreve Log
        Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - FECHAR")

        'Forçar actualização das form's (família Principal)
        Principal.Refresh()
    End Sub

    ''' <summary>
    ''' Reads PASSCONFS through ExecuteScalar, which returns the first column of the first row. On
    ''' any exception it shows a warning and returns the empty string.
    ''' </summary>
    Private Function GetConfsPass()
        Dim retorno As String = String.Empty
        Dim cn As SqlConnection = Nothing
        Dim connectionString As String = My.Settings.BrirobexConnectionString

        Try
            'Abre ligação à base de dados
            cn = New SqlConnection(connectionString)

            Dim command As New SqlCommand
            command.CommandType = CommandType.Text
            command.CommandText = "SELECT PASSCONFS FROM CONFIGURACOES"
            command.Connection = cn

            'Abre a ligação
            cn.Open()

            'Carrega valores a editar
            retorno = command.ExecuteScalar
        Catch ex As Exception
            BrirobexComponents.MessageBox.Show("Erro ao verificar senha de acesso às configurações!", System.Windows.Forms.Application.ProductName, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation)
        Finally
            ' Sits in Finally so the connection is closed whether or not the query failed.
            If cn IsNot Nothing Then cn.Close()
        End Try

        Return retorno
    End Function

    Private Sub ConfsPass_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        Me.WindowState = FormWindowState.Normal

        'Forçar actualização das form's (família Principal)
        Principal.Refresh()

        ' Keeps the stored value in a text box so Button2_Click can compare it with the encoded
        ' input.
        DELPASSTextBox.Text = GetConfsPass()
        My.Forms.Principal.DelPass = False

    End Sub

    Private Sub TextBox1_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox1.KeyPress
        ' Enter (character 13) runs the same check as Button2. The form closes only if that check
        ' set a DialogResult.
        If e.KeyChar = Convert.ToChar(13) Then
            Button2.PerformClick()
            If Me.DialogResult <> System.Windows.Forms.DialogResult.None Then Me.Close()
        End If
    End Sub

    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs) Handles Button2.Click
        ' Encodes the typed text so it can be compared with the stored PASSCONFS value.
        Dim Password As String = SimpleCrypt(TextBox1.Text)
        ' Once three attempts have failed, further clicks do nothing.
        If i < 3 Then
            If Password = DELPASSTextBox.Text Then
                Me.DialogResult = System.Windows.Forms.DialogResult.OK
                Me.Close()
            Else
                BrirobexComponents.MessageBox.Show("Código Inválido!" & Environment.NewLine & "Não tem permissões para realizar esta operação!", System.Windows.Forms.Application.ProductName, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation)
                My.Forms.Principal.DelPass = False
                TextBox1.Clear()
                TextBox1.Focus()
                i += 1
                ' The third wrong attempt closes the dialog with Cancel, so the caller sees a
                ' refusal.
                If (i = 3) Then
                    Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
                    Me.Close()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Closes with Cancel, which the caller gets as the result when the form is shown as a dialog.
    ''' </summary>
    Private Sub Button3_Click(sender As System.Object, e As System.EventArgs) Handles Button3.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
