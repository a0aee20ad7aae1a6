Imports System.Data.SqlClient
''' <summary>
''' Unlocks an open document with a code: on load it reads the stored code from the CONFIGURACOES
''' table into DELPASSTextBox, and each Button2 click, or Enter in TextBox1, encodes the typed text
''' with SimpleCrypt and compares it to that value. The counter i is shared by the load step and the
''' attempts: a failed read sets it to 3, and three wrong entries close the form with Cancel. A
''' match closes it with OK.
''' </summary>
Public Class InEditPass
    Dim i As Integer = 0
    Private _baseform As Documentos
    Public Property BaseForm() As Documentos
        Get
            Return _baseform
        End Get
        Set(ByVal Value As Documentos)
            _baseform = Value
        End Set
    End Property

    ''' <summary>
    ''' Flips the top bit of each character code, so 'A' (65) becomes Chr(193) and 193 maps back to
    ''' 65; a code of exactly 128 instead reuses S from the previous character.
    ''' </summary>
    Public Function SimpleCrypt(ByVal Text As String) As String
        Dim Pos As Integer = 0
        Dim S As String = "0" ' a first character of code 128 gives Chr(0), as SimpleCrypt stores it
        For Pos = 1 To Len(Text)
            If Asc(Mid(Text, Pos, 1)) < 128 Then
                S = Asc(Mid(Text, Pos, 1)) + 128
            ElseIf Asc(Mid(Text, Pos, 1)) > 128 Then
                S = Asc(Mid(Text, Pos, 1)) - 128
            End If
            Mid(Text, Pos, 1) = Chr(S)
        Next Pos
        Return Text
    End Function
    Private Sub InEditPass_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Logs user, date, time, the form caption and FECHAR on every close, whichever button
        ' caused it.
        Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Text & " - FECHAR")
        Principal.Refresh()
    End Sub
    Private Sub InEditPass_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        WindowState = FormWindowState.Normal
        Principal.Refresh()
        ' The stored value is compared as-is with SimpleCrypt of the typed text, so it must
        ' already be in encoded form.
        DELPASSTextBox.Text = Get_InEdit_Pass()
        Principal.DelPass = False
    End Sub
    Private Function Get_InEdit_Pass()

        Dim cn As SqlConnection = Nothing

        Dim Variavel As String = String.Empty

        Dim connectionString As String = My.Settings.BrirobexConnectionString

        Try
            cn = New SqlConnection(connectionString)

            Dim Command As New SqlCommand()
            Command.CommandType = CommandType.Text
            Command.CommandText = "SELECT PASSEDITDOC FROM CONFIGURACOES"
            Command.Connection = cn
            cn.Open()
            ' ExecuteScalar returns only the first column of the first row, converted implicitly
            ' to String.
            Variavel = Command.ExecuteScalar()
        Catch ex As Exception
            BrirobexComponents.MessageBox.Show("Erro ao verificar senha para desbloqueio de documento aberto!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            ' Setting i to 3 makes every later Button2 click do nothing, leaving Cancel as the
            ' only way out.
            i = 3
        Finally
            If cn IsNot Nothing Then cn.Close()

        End Try

        Return Variavel

    End Function
    Private Sub TextBox1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox1.KeyPress
        If e.KeyChar = Convert.ToChar(Keys.Enter) Then
            Button2.PerformClick()
            ' Closes only when Button2 set a result; a wrong code below the limit leaves
            ' DialogResult at None and the form open.
            If Me.DialogResult <> System.Windows.Forms.DialogResult.None Then Me.Close()
        End If
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim cripta As String = SimpleCrypt(TextBox1.Text)
        ' At 3 or more, whether from a failed read or used attempts, the click is ignored.
        If i >= 3 Then
        Else
            If cripta = DELPASSTextBox.Text Then
                DialogResult = Windows.Forms.DialogResult.OK
                Close()
            Else
                BrirobexComponents.MessageBox.Show("Código Inválido!" & vbCrLf & "Não tem permissões para realizar esta operação!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Principal.DelPass = False
                TextBox1.Clear()
                TextBox1.Focus()
                ' Example: the third wrong entry takes i from 2 to 3, which closes the form with
                ' Cancel.
                i = i + 1
                If i = 3 Then
                    DialogResult = Windows.Forms.DialogResult.Cancel
                    Close()
                End If
            End If
        End If
    End Sub


    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Close()
    End Sub
End Class
