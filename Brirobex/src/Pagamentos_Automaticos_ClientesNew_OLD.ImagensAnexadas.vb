' Supports the customer payment form's grid and context menu: right-click row selection, attaching
' or viewing images linked to the current document, and unlocking the payment amount. The
' mouse-down handler stores a hit test in the shared field hit, which the mouse-up handler reads
' to select the clicked row, so a down event must come before the up event. Viewing images first
' counts stored image rows for the document code and opens the image window only when that count
' is nonzero.
Imports System.Data.SqlClient

Partial Public Class Pagamentos_Automaticos_ClientesNew_OLD
    Inherits DevComponents.DotNetBar.Office2007Form

    ''' <summary>
    ''' Counts letras_cb rows whose CODIGO equals CodLetra, so 0 means the code is not registered;
    ''' on a query error it shows a warning and still returns 0.
    ''' </summary>
    Private Function Verifica_Num_Letra(ByVal CodLetra As String)
        Dim RemoteConn As SqlConnection = Nothing
        Dim Cont As Integer = 0

        Dim strConexao As String = My.Settings.BrirobexConnectionString

        Try
            RemoteConn = New SqlConnection(strConexao)
            Dim SQLcmd As New SqlCommand()
            SQLcmd.CommandType = CommandType.Text
            SQLcmd.CommandText = "SELECT count(*) from letras_cb WHERE CODIGO = @CodLetra"
            SQLcmd.Parameters.AddWithValue("@CodLetra", CodLetra)
            SQLcmd.Connection = RemoteConn
            RemoteConn.Open()
            ' ExecuteScalar returns an Object holding the count, converted implicitly to Integer.
            Cont = SQLcmd.ExecuteScalar()
        Catch ex As Exception
            BrirobexComponents.MessageBox.Show("Erro ao verificar codigo de letra!", System.Windows.Forms.Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Finally
            RemoteConn.Close()
        End Try

        Return Cont

    End Function


    Private Sub DOCUMENTO_CBDataGridView_MouseDown(sender As Object, e As MouseEventArgs) Handles PAGAMENTO_AUTO_Cli_CBDataGridView.MouseDown
        ' Saves the grid position under the cursor in hit for the MouseUp handler below.
        hit = PAGAMENTO_AUTO_Cli_CBDataGridView.HitTest(e.X, e.Y)
    End Sub

    Private Sub PAGAMENTO_AUTO_Cli_CBDataGridView_MouseUp(sender As Object, e As MouseEventArgs) Handles PAGAMENTO_AUTO_Cli_CBDataGridView.MouseUp
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Dim i As Integer
            ' Clears every selection first so only the right-clicked row ends up selected.
            For i = 0 To PAGAMENTO_AUTO_Cli_CBDataGridView.RowCount - 1
                PAGAMENTO_AUTO_Cli_CBDataGridView.Rows(i).Selected = False
            Next


            ' A click on a header or empty area gives RowIndex -1, so Rows(-1) throws and the
            ' empty Catch leaves no row selected.
            Try
                PAGAMENTO_AUTO_Cli_CBDataGridView.Rows(hit.RowIndex).Selected = True
                PAGAMENTO_AUTO_Cli_CBDataGridView.CurrentCell = PAGAMENTO_AUTO_Cli_CBDataGridView.Rows(hit.RowIndex).Cells(hit.ColumnIndex)
            Catch
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Counts IMAGENS_RECEBIMENTOS rows for the code in Codigo_AutoTextBox; if the query fails,
    ''' Cont stays 0.
    ''' </summary>
    Private Function Verifica_Ficheiros_Documento()
        Dim RemoteConn As SqlConnection = Nothing
        Dim Cont As Integer

        Dim strConexao As String = My.Settings.BrirobexConnectionString

        Try
            RemoteConn = New SqlConnection(strConexao)
            Dim SQLcmd As New SqlCommand()
            SQLcmd.CommandType = CommandType.Text
            SQLcmd.CommandText = "SELECT count(*) FROM IMAGENS_RECEBIMENTOS WHERE Id_Documento = @Id_Documento"
            SQLcmd.Parameters.AddWithValue("@Id_Documento", Codigo_AutoTextBox.Text)
            SQLcmd.Connection = RemoteConn
            RemoteConn.Open()
            Cont = SQLcmd.ExecuteScalar()
        Catch ex As Exception
            BrirobexComponents.MessageBox.Show("Erro ao verificar ficheiros anexados ao documento!", System.Windows.Forms.Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Finally
            RemoteConn.Close()
        End Try
        Return Cont
    End Function

    Private Sub AnexarImagemAoDocumentoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AnexarImagemAoDocumentoToolStripMenuItem.Click

        Dim id_documento As String
        id_documento = Codigo_AutoTextBox.Text
        ' Opens the image window modally in "Inserir" mode for the current document code and
        ' disposes it once closed.
        Dim Imagens_Recebimentos_Frm As Object = New Imagens_Recebimentos("Inserir", id_documento)
        Imagens_Recebimentos_Frm.ShowDialog()
        Imagens_Recebimentos_Frm.Dispose()

    End Sub

    Private Sub VisualizarImagensAnexadasAoDocumentoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles VisualizarImagensAnexadasAoDocumentoToolStripMenuItem.Click

        Dim Sem_Imagens As Integer
        Sem_Imagens = Verifica_Ficheiros_Documento()

        ' A count of 0, which a failed query also yields, stops here with a notice instead of
        ' opening an empty viewer.
        If Sem_Imagens = 0 Then
            BrirobexComponents.MessageBox.Show("Este documento não tem ficheiros anexados!", System.Windows.Forms.Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        Dim id_documento As String
        id_documento = Codigo_AutoTextBox.Text

        Principal.AddChildFormArgs(GetType(Imagens_Recebimentos), sender, New Object() {"Consulta", id_documento}, True, Nothing)

    End Sub

    Private Sub BtnValorPagamentoUnlock_Click(sender As Object, e As EventArgs) Handles BtnValorPagamentoUnlock.Click

        ' Hiding the button makes the unlock a single action, after which the amount can be typed
        ' in directly.
        BtnValorPagamentoUnlock.Visible = False
        Valor_PagamentoTextBox.ReadOnly = False
        Valor_PagamentoTextBox.Focus()

    End Sub

End Class
