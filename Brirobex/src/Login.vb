Imports System.Data.SqlClient

''' <summary>
''' The program's start: checks the user and password against FUNCIONARIOS (the password stored
''' through SimpleCrypt, as Utilizadores keeps it), records the user in ON_USERS (Principal deletes
''' that row when it closes), fills the user fields that Principal and the forms read, then shows
''' Principal.
''' </summary>
Public Class Login

    ''' <summary>The access levels as Utilizadores lists them.</summary>
    Private Shared ReadOnly Niveis As String() = {"", "1 - Administrador", "2 - Operador", "3 - Visualização", "4 - Produção"}

    Private Sub Login_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        TxtUtilizador.Text = My.Settings.Utilizador
        If TxtUtilizador.Text <> "" Then ActiveControl = TxtPassword
    End Sub

    Private Sub TxtPassword_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtPassword.KeyPress, TxtUtilizador.KeyPress
        If e.KeyChar = Convert.ToChar(13) Then
            e.Handled = True
            BtnEntrar.PerformClick()
        End If
    End Sub

    Private Sub BtnSair_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSair.Click
        Me.Close()
    End Sub

    Private Sub BtnEntrar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnEntrar.Click

        Dim utilizador As String = TxtUtilizador.Text.Trim

        If utilizador = "" Then
            BrirobexComponents.MessageBox.Show("Tem de especificar um nome de login.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            TxtUtilizador.Focus()
            Exit Sub
        End If

        Dim nivel As Integer = 0
        Try
            Using cn As New SqlConnection(My.Settings.BrirobexConnectionString)
                Dim command As New SqlCommand("SELECT User_Pass, Nivel FROM FUNCIONARIOS WHERE APELIDO = @Apelido", cn)
                command.Parameters.AddWithValue("@Apelido", utilizador)
                cn.Open()
                Using reader As SqlDataReader = command.ExecuteReader()
                    If reader.Read() AndAlso Not reader.IsDBNull(0) AndAlso reader.GetString(0) = Funcoes_Partilhadas.SimpleCrypt(TxtPassword.Text) Then
                        nivel = If(reader.IsDBNull(1), 0, Convert.ToInt32(reader.GetValue(1)))
                    End If
                End Using
            End Using
        Catch ex As Exception
            BrirobexComponents.MessageBox.Show("Erro ao verificar utilizador!" & vbNewLine & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End Try

        If nivel < 1 OrElse nivel >= Niveis.Length Then
            BrirobexComponents.MessageBox.Show("Utilizador ou password inválidos.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            TxtPassword.Clear()
            TxtPassword.Focus()
            Exit Sub
        End If

        Entrar(utilizador, nivel)
    End Sub

    ''' <summary>Fills Principal's user fields, records the user in ON_USERS and shows Principal.</summary>
    Private Sub Entrar(ByVal utilizador As String, ByVal nivel As Integer)
        Dim ligacao As New SqlConnectionStringBuilder(My.Settings.BrirobexConnectionString)

        Principal.lblUser.Text = utilizador
        Principal.lbluserLevel.Text = Niveis(nivel)
        Principal.User_Level.Text = Niveis(nivel)
        Principal.stsBDados.Text = ligacao.InitialCatalog
        Principal.lblBuild.Text = "build: " & IO.File.GetLastWriteTime(Application.ExecutablePath).ToString("dd.MM.yyyy-HH.mm")
        Principal.LblDeviceID.Text = Environment.MachineName

        Try
            Using cn As New SqlConnection(My.Settings.BrirobexConnectionString)
                Dim command As New SqlCommand("INSERT INTO ON_USERS (Utilizador) VALUES (@Utilizador)", cn)
                command.Parameters.AddWithValue("@Utilizador", utilizador)
                cn.Open()
                command.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            BrirobexComponents.MessageBox.Show("Erro ao registar utilizador!" & vbNewLine & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try

        My.Settings.Utilizador = utilizador
        My.Settings.Save()

        Funcoes_Partilhadas.Escreve_Log(utilizador & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - ENTRAR")

        Me.Hide()
        Dim janela As Principal = Principal
        Try
            janela.Show()
        Catch ex As ObjectDisposedException
            ' Principal closed itself while loading: its licence checks end the program there.
        End Try
        ' They end it with Application.Exit, whose quit message the message boxes shown after it take in under
        ' Mono; a quit posted now would go to the closed login, the main form: it goes to the thread instead.
        If janela.IsDisposed Then
            My.Application.ApplicationContext.MainForm = Nothing
            Application.Exit()
        End If
    End Sub

End Class
