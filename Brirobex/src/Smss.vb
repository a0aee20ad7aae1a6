Imports System.Data.SqlClient
Imports MessageBox = BrirobexComponents.MessageBox
''' <summary>
''' Internal messages between the users (table SMSS, by login name): the messages received and
''' sent by the user logged in, a new message to one user or to all, and the removal of a received
''' one. Showing a received message marks it as seen (Visto), which ends Principal's notices.
''' </summary>
Public Class Smss

    ''' <summary>
    ''' Listed first in CboPara; choosing it sends to every other name in the list, and the filter
    ''' in BtnEnviar_Click keeps it from ever being a recipient itself.
    ''' </summary>
    Private Const Todos As String = "(Todos)"

    Private Sub Smss_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.WindowState = FormWindowState.Normal
        Principal.Refresh()
        CboPara.Items.Add(Todos)
        ' Le binds @Utilizador, so the list leaves out blank names and the logged-in user, who
        ' cannot pick themself as recipient.
        For Each r As DataRow In Le("SELECT Apelido FROM FUNCIONARIOS WHERE Apelido <> '' AND Apelido <> @Utilizador ORDER BY Apelido").Rows
            CboPara.Items.Add(r("Apelido").ToString)
        Next
        Carrega()
    End Sub

    Private Sub Smss_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & "FECHAR")
        Principal.Refresh()
    End Sub

    ''' <summary>Runs a query with @Utilizador (the user logged in) and the given parameters.</summary>
    Private Function Le(ByVal sql As String, ByVal ParamArray parametros() As SqlParameter) As DataTable
        Dim dt As New DataTable
        Try
            ' On any failure the error is logged and shown, and the DataTable returned stays empty
            ' with no columns, so callers bind an empty grid instead of throwing.
            Dim da As New SqlDataAdapter(sql, My.Settings.BrirobexConnectionString)
            ' Added to every query, so callers never pass the current user themselves; Executa
            ' does not do this.
            da.SelectCommand.Parameters.AddWithValue("@Utilizador", Principal.lblUser.Text)
            da.SelectCommand.Parameters.AddRange(parametros)
            da.Fill(dt)
        Catch ex As Exception
            Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - ERRO - " & ex.Message)
            MessageBox.Show("Erro ao ler as mensagens!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
        Return dt
    End Function

    ''' <summary>
    ''' Unlike Le, this catches nothing: errors reach the caller, and Using closes the connection on
    ''' both success and failure.
    ''' </summary>
    Private Sub Executa(ByVal sql As String, ByVal ParamArray parametros() As SqlParameter)
        Using cn As New SqlConnection(My.Settings.BrirobexConnectionString)
            Dim cmd As New SqlCommand(sql, cn)
            cmd.Parameters.AddRange(parametros)
            cn.Open()
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    Private Sub Carrega()
        TxtMensagem.Clear()
        ' ISNULL shows Data_Mostra when set, else Data; Codigo_Auto DESC puts the newest message
        ' first.
        DgvRecebidas.DataSource = Le("SELECT Codigo_Auto, ISNULL(Data_Mostra, Data) AS Data, SmsFrom AS De, Assunto, Visto, SmsMgs FROM SMSS WHERE SmsTo = @Utilizador ORDER BY Codigo_Auto DESC")
        DgvEnviadas.DataSource = Le("SELECT Codigo_Auto, ISNULL(Data_Mostra, Data) AS Data, SmsTo AS Para, Assunto, Visto, SmsMgs FROM SMSS WHERE SmsFrom = @Utilizador ORDER BY Codigo_Auto DESC")
    End Sub

    Private Sub Dgv_DataBindingComplete(ByVal sender As Object, ByVal e As DataGridViewBindingCompleteEventArgs) Handles DgvRecebidas.DataBindingComplete, DgvEnviadas.DataBindingComplete
        Dim dgv As DataGridView = CType(sender, DataGridView)
        ' A failed Le binds a table with no columns, so this exit keeps the column lookups below
        ' from throwing.
        If Not dgv.Columns.Contains("SmsMgs") Then Exit Sub
        dgv.Columns("Codigo_Auto").Visible = False
        dgv.Columns("SmsMgs").Visible = False
        ' Against the default weight of 100, 300 gives Assunto three times the share of the width
        ' left to fill.
        dgv.Columns("Assunto").FillWeight = 300
        If dgv Is DgvRecebidas Then
            For Each r As DataGridViewRow In dgv.Rows
                ' Equals(True) treats both False and DBNull as unread, so both are shown in bold.
                If Not r.Cells("Visto").Value.Equals(True) Then r.DefaultCellStyle.Font = New Font(dgv.Font, FontStyle.Bold)
            Next
        End If
    End Sub

    ''' <summary>Shows the chosen message; a received one not yet seen is marked as seen.</summary>
    Private Sub Dgv_CellClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles DgvRecebidas.CellClick, DgvEnviadas.CellClick
        Dim dgv As DataGridView = CType(sender, DataGridView)
        ' A click on the column header gives RowIndex -1.
        If e.RowIndex < 0 Then Exit Sub
        Dim r As DataGridViewRow = dgv.Rows(e.RowIndex)
        TxtMensagem.Text = r.Cells("SmsMgs").Value.ToString
        If dgv Is DgvRecebidas AndAlso Not r.Cells("Visto").Value.Equals(True) Then
            Try
                ' The database is updated first; the cell and font change only after success, so a
                ' failed update leaves the row bold and tries again on the next click.
                Executa("UPDATE SMSS SET Visto = 1 WHERE Codigo_Auto = @Id", New SqlParameter("@Id", r.Cells("Codigo_Auto").Value))
            Catch ex As Exception
                MessageBox.Show("Erro ao marcar a mensagem como lida!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End Try
            r.Cells("Visto").Value = True
            ' Nothing makes the row use the grid's own font again, which removes the bold.
            r.DefaultCellStyle.Font = Nothing
        End If
    End Sub

    Private Sub TabMensagens_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabMensagens.SelectedIndexChanged
        ' Only received messages can be deleted, so Apagar works only on the Recebidas tab.
        BtnApagar.Enabled = TabMensagens.SelectedTab Is TabRecebidas
        TxtMensagem.Clear()
    End Sub

    Private Sub BtnActualizar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnActualizar.Click
        Carrega()
    End Sub

    Private Sub BtnApagar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnApagar.Click
        If DgvRecebidas.CurrentRow Is Nothing Then Exit Sub
        If MessageBox.Show("Deseja apagar a mensagem seleccionada?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.Yes Then Exit Sub
        Try
            ' Executa adds no @Utilizador, so it is passed here; the SmsTo condition limits the
            ' delete to a message sent to the current user.
            Executa("DELETE FROM SMSS WHERE Codigo_Auto = @Id AND SmsTo = @Utilizador", New SqlParameter("@Id", DgvRecebidas.CurrentRow.Cells("Codigo_Auto").Value), New SqlParameter("@Utilizador", Principal.lblUser.Text))
        Catch ex As Exception
            MessageBox.Show("Erro ao apagar a mensagem!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
        ' Reloads after success or failure, so the grids match the database either way.
        Carrega()
    End Sub

    Private Sub BtnEnviar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnEnviar.Click
        If CboPara.Text.Length = 0 OrElse TxtAssunto.Text.Trim.Length = 0 Then
            MessageBox.Show("Tem de indicar o destinatário e o assunto da mensagem!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        Dim destinos As List(Of String) = CboPara.Items.Cast(Of String).Where(Function(d) d <> Todos AndAlso (CboPara.Text = Todos OrElse d = CboPara.Text)).ToList
        Try
            ' Each recipient gets its own row. With no transaction, rows inserted before an error
            ' stay in the table.
            For Each destino As String In destinos
                ' Both dates take the server time, and Visto 0 makes the message show as unread
                ' for the recipient.
                Executa("INSERT INTO SMSS (SmsFrom, SmsTo, Data, Data_Mostra, Assunto, SmsMgs, Visto) VALUES (@De, @Para, GETDATE(), GETDATE(), @Assunto, @Mensagem, 0)",
                        New SqlParameter("@De", Principal.lblUser.Text), New SqlParameter("@Para", destino),
                        New SqlParameter("@Assunto", TxtAssunto.Text.Trim), New SqlParameter("@Mensagem", TxtNova.Text))
            Next
        Catch ex As Exception
            Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - ERRO - " & ex.Message)
            MessageBox.Show("Erro ao enviar a mensagem!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End Try
        TxtAssunto.Clear()
        TxtNova.Clear()
        Carrega()
        ' Shows the sent list. Changing the tab also runs TabMensagens_SelectedIndexChanged, which
        ' disables Apagar and clears TxtMensagem.
        TabMensagens.SelectedTab = TabEnviadas
        MessageBox.Show("Mensagem enviada.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub
End Class
