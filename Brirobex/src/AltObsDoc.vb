Imports System.Data.SqlClient
Imports MessageBox = BrirobexComponents.MessageBox

''' <summary>
''' Changes the notes (Observacoes) of a document already issued, which Documentos opens after the
''' unlock code: Gravar writes them to DOCUMENTO_CB and closes with OK.
''' </summary>
Public Class AltObsDoc
    Inherits Desbloqueia

    Private ReadOnly CodDoc As String

    Public Sub New(ByVal codDoc As String, ByVal observacoes As String)
        MyBase.New()
        Me.CodDoc = codDoc
        Me.Text = "Alterar Observações - " & codDoc
        Me.ClientSize = New Size(480, 260)
        ' With no form accept button, Enter in the multiline box starts a new line instead of
        ' pressing Gravar.
        Me.AcceptButton = Nothing
        Label1.Text = "Observações :"
        Button1.Text = "&Gravar"
        ' A Char set to Nothing is Chr(0), which turns masking off, so the notes show as plain
        ' text.
        TextBox1.PasswordChar = Nothing
        TextBox1.Multiline = True
        TextBox1.ScrollBars = ScrollBars.Vertical
        TextBox1.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        TextBox1.Size = New Size(450, 180)
        TextBox1.Text = observacoes
    End Sub

    ''' <summary>
    ''' Returns True only when the UPDATE ran without an exception; the row count from
    ''' ExecuteNonQuery is ignored, so a code matching no row also returns True.
    ''' </summary>
    Protected Overrides Function Valida() As Boolean
        Try
            Using cn As New SqlConnection(My.Settings.BrirobexConnectionString)
                Dim cmd As New SqlCommand("UPDATE DOCUMENTO_CB SET Observacoes = @Observacoes, Modificado = @Modificado WHERE Codigo = @Codigo", cn)
                cmd.Parameters.AddWithValue("@Observacoes", TextBox1.Text)
                ' Modificado records who changed the row and when: the user name, " : ",
                ' day/month/year, " - " and the 24-hour time to the minute.
                cmd.Parameters.AddWithValue("@Modificado", Principal.lblUser.Text & " : " & Now.ToString("dd/MM/yyyy - HH:mm"))
                cmd.Parameters.AddWithValue("@Codigo", CodDoc)
                cn.Open()
                cmd.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            ' The exception text goes only to the log, with user and time; the user sees a generic
            ' warning and False is returned.
            Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - ERRO AO GRAVAR - " & ex.Message)
            MessageBox.Show("Erro ao gravar as observações!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End Try
        MessageBox.Show("Observações do documento alteradas!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Return True
    End Function

End Class
