Imports System.Data.SqlClient
Imports MessageBox = BrirobexComponents.MessageBox
''' <summary>
''' Changes the password of the user logged in (Principal.lblUser, FUNCIONARIOS.Apelido). The
''' current password must match; the new one is stored with SimpleCrypt in User_Pass, as
''' Utilizadores stores it, and may not be equal to the user's security code.
''' </summary>
Public Class Alt_Login

    ''' <summary>
    ''' The label shows the same user name that the lookup and the UPDATE below use as Apelido.
    ''' </summary>
    Private Sub Alt_Login_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Principal.Refresh()
        LblUtilizador.Text = Principal.lblUser.Text
    End Sub

    ''' <summary>
    ''' Every close, after a saved change or from Cancelar, is logged with user and time.
    ''' </summary>
    Private Sub Alt_Login_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & "FECHAR")
        Principal.Refresh()
    End Sub

    Private Sub BtnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCancelar.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Checks run in order and stop at the first failure: new password present, new equal to
    ''' confirmation, current password correct, new password not equal to the security code; only
    ''' then is User_Pass written.
    ''' </summary>
    Private Sub BtnGravar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnGravar.Click
        If TxtNova.Text.Length = 0 Then
            MessageBox.Show("Tem de introduzir a nova password.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            TxtNova.Focus()
            Exit Sub
        End If
        If TxtNova.Text <> TxtConfirma.Text Then
            MessageBox.Show("As passwords introduzidas nao coincidem.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            TxtNova.Clear()
            TxtConfirma.Clear()
            TxtNova.Focus()
            Exit Sub
        End If

        Try
            Using cn As New SqlConnection(My.Settings.BrirobexConnectionString)
                Dim da As New SqlDataAdapter("SELECT User_Pass, Sec_Code FROM FUNCIONARIOS WHERE Apelido = @Apelido", cn)
                da.SelectCommand.Parameters.AddWithValue("@Apelido", Principal.lblUser.Text)
                Dim utilizador As New DataTable
                da.Fill(utilizador)
                ' TrimEnd drops trailing spaces kept with the stored value before it is compared
                ' with the encoded input. A missing user gets the same message as a wrong
                ' password, and with several rows only the first is checked.
                If utilizador.Rows.Count = 0 OrElse utilizador.Rows(0)("User_Pass").ToString.TrimEnd <> SimpleCrypt(TxtActual.Text) Then
                    MessageBox.Show("A password actual não está correcta.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    TxtActual.Clear()
                    TxtActual.Focus()
                    Exit Sub
                End If
                ' Sec_Code is compared in encoded form, so the new password goes through
                ' SimpleCrypt before the comparison.
                If utilizador.Rows(0)("Sec_Code").ToString.TrimEnd = SimpleCrypt(TxtNova.Text) Then
                    MessageBox.Show("A password não pode ser igual ao código de segurânça.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End If
                ' The UPDATE matches on Apelido alone, so every row with that name gets the new
                ' encoded password.
                Dim cmd As New SqlCommand("UPDATE FUNCIONARIOS SET User_Pass = @User_Pass WHERE Apelido = @Apelido", cn)
                cmd.Parameters.AddWithValue("@User_Pass", SimpleCrypt(TxtNova.Text))
                cmd.Parameters.AddWithValue("@Apelido", Principal.lblUser.Text)
                ' Fill opened and closed the connection by itself; the UPDATE needs it opened
                ' explicitly.
                cn.Open()
                cmd.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            ' The form stays open so the user can try again, and nothing is logged as changed.
            Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - ERRO - " & ex.Message)
            MessageBox.Show("Erro ao alterar a password!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End Try
        ' Reached only after the UPDATE ran without exception, the one case logged as a changed
        ' password before the form closes.
        Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - PASSWORD ALTERADA")
        MessageBox.Show("Password alterada com sucesso.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Me.Close()
    End Sub
End Class
