Imports System.Data.SqlClient

Public Class DBClientePass

    ''' <summary>
    ''' Holds the number of wrong entries so far. It starts at 0 each time a new instance is created
    ''' and is never reset while that instance lives.
    ''' </summary>
    Private i As Int32 = 0


    Public Sub New()
        InitializeComponent()
    End Sub

    Private _baseform As Documentos

    Public Property BaseForm() As Documentos
        Get
            ' Unlike CreditPass, there is no fallback here: this stays Nothing until a caller
            ' assigns a form.
            Return _baseform
        End Get

        Set(ByVal value As Documentos)
            _baseform = value
        End Set
    End Property

    ''' <summary>
    ''' Codes below 128 are raised by 128 and codes above 128 are lowered by 128, so running it
    ''' twice restores the input. For example, "z" (122) becomes Chr(250), and Chr(250) turns back
    ''' into "z".
    ''' </summary>
    Public Function SimpleCrypt(ByVal Text As String) As String

        Dim buf As String = "0" ' a first character of code 128 gives Chr(0), as SimpleCrypt stores it
        Dim i As Integer

        'encrypt
        For i = 1 To Len(Text)
            If Asc(Mid$(Text, i, 1)) < 128 Then
                buf = Asc(Mid$(Text, i, 1)) + 128
            Else
                If Asc(Mid$(Text, i, 1)) > 128 Then
                    buf = Asc(Mid$(Text, i, 1)) - 128
                End If
            End If
            Mid(Text, i, 1) = Chr(buf)
        Next i

        'return
        Return Text

    End Function

    Private Sub DBClientePass_FormClosing(sender As System.Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Records who closed the window and when, whatever caused the close.
        Call Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - FECHAR")
        Principal.Refresh()
    End Sub

    Private Function GetDBClientePass()
        Dim Result As String = String.Empty
        Dim conn As SqlConnection = Nothing
        Dim connectionString As String = My.Settings.BrirobexConnectionString
        Try
            conn = New SqlConnection(connectionString)
            Dim objCmd As New SqlCommand()
            objCmd.CommandType = CommandType.Text
            objCmd.CommandText = "SELECT DESBLOQUEIACLIENTE FROM CONFIGURACOES"
            objCmd.Connection = conn
            conn.Open()
            ' Reads the DESBLOQUEIACLIENTE column of CONFIGURACOES. If the table has no rows, the
            ' result is Nothing and the textbox ends up empty.
            Result = objCmd.ExecuteScalar()
        Catch ex As Exception
            BrirobexComponents.MessageBox.Show("Erro ao verificar senha de desbloquear cliente!", Application.ProductName, Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Exclamation)
        Finally
            ' The connection is closed whether the query worked or not.
            If conn IsNot Nothing Then conn.Close()
        End Try
        Return Result
    End Function

    Private Sub DBClientePass_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        Me.WindowState = FormWindowState.Normal
        Principal.Refresh()
        ' If loading fails, this textbox is empty and no entry can succeed, because Button2_Click
        ' requires a non-empty stored value.
        Me.DELPASSTextBox.Text = GetDBClientePass()
        Principal.DelPass = False
    End Sub

    Private Sub TextBox1_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox1.KeyPress
        If e.KeyChar = Convert.ToChar(13) Then
            Button2.PerformClick()
            ' After an accepted password or the third failure, DialogResult is no longer None and
            ' the form is closed.
            If Me.DialogResult <> System.Windows.Forms.DialogResult.None Then Me.Close()
        End If
    End Sub

    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs) Handles Button2.Click

        Dim enc_pass As String

        enc_pass = SimpleCrypt(Me.TextBox1.Text)

        ' Checks stop once three wrong entries have been counted.
        If i < 3 Then
            ' The typed text was encoded by SimpleCrypt above, so matching it against the stored
            ' value means the stored value must be held in that encoded form.
            If enc_pass = Me.DELPASSTextBox.Text AndAlso Me.DELPASSTextBox.Text <> String.Empty Then
                Me.DialogResult = System.Windows.Forms.DialogResult.OK
                Me.Close()
            Else
                BrirobexComponents.MessageBox.Show("Código Inválido!" & vbCrLf & "Não tem permissões para realizar esta operação!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Principal.DelPass = False
                Me.TextBox1.Clear()
                Me.TextBox1.Focus()
                ' Wrong entries are counted as 1, 2 and 3. On the third one DialogResult is set to
                ' Cancel and the form closes.
                i += 1
                If i = 3 Then
                    Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
                    Me.Close()
                End If
            End If
        End If

    End Sub

    Private Sub Button3_Click(sender As System.Object, e As System.EventArgs) Handles Button3.Click
        ' Cancel is the same result the caller sees after three failures, so it cannot tell a user
        ' cancel from a lockout.
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
