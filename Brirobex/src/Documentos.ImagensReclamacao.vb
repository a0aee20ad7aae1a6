' Code-behind for the document form's context-menu actions on line images, attached document
' files, stock tracing of a line, picking a delivery address from contacts, and marking a document
' as claimed. Every database action opens its own SqlConnection from the application connection
' string and closes it before returning. Line ids come from Codigo_AutoTextBox1, document ids from
' Codigo_AutoTextBox, and the document code from CodigoTextBox2. Errors go to a message box
' instead of being thrown, and the claim helpers return 0 or -1 so their callers can stop without
' showing a second message.
Imports System.Data.SqlClient
Imports Brirobex.Model
Partial Public Class Documentos
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns a reader on its own connection, opened with CloseConnection, so closing the reader
    ''' also closes the connection. On any exception it shows the message and returns Nothing, so
    ''' callers must check for Nothing before reading.
    ''' </summary>
    Private Function GetDataReader(Optional ByVal sQuery As String = "") As SqlDataReader
        Dim dSet As New DataSet
        Dim sqlDr As SqlDataReader = Nothing
        Dim sqlCmd As SqlCommand = Nothing
        Dim sQueryString As String
        Dim oSqlCnn As SqlConnection = Nothing

        'cria objeto ligação
        sQueryString = My.Settings.BrirobexConnectionString
        oSqlCnn = New SqlConnection(sQueryString)

        Try
            'abre ligação
            sqlCmd = New SqlCommand
            sqlCmd.Connection = oSqlCnn
            oSqlCnn.Open()
            sqlCmd.CommandText = sQuery
            ' The same text runs here without results and runs again below as a reader, so any
            ' side effects of the query happen twice.
            sqlCmd.ExecuteNonQuery()
            sqlDr = sqlCmd.ExecuteReader(Data.CommandBehavior.CloseConnection)
            sqlCmd.Dispose()
        Catch ex As Exception
            oSqlCnn.Close()
            MessageBox.Show(ex.Message)
        End Try

        Return sqlDr
    End Function


    '-----------------------------------------------------------------------------------
    '                       OPERAÇÕES COM IMAGENS DA LINHA
    '-----------------------------------------------------------------------------------
    Private Sub InserirImagemDaLinhaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles InserirImagemDaLinhaToolStripMenuItem.Click
        Dim idLinha As String = Codigo_AutoTextBox1.Text

        ' The lines are refreshed only when the insert dialog returns OK, so a cancelled dialog
        ' leaves the grid as it is.
        If (New Imagem_Linha("Inserir", idLinha).ShowDialog() = Windows.Forms.DialogResult.OK) Then
            Actualiza_Linhas()
        End If
    End Sub

    Private Sub RemoverImagemDaLinhaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RemoverImagemDaLinhaToolStripMenuItem.Click
        Dim idLinha As String = Codigo_AutoTextBox1.Text
        Dim oSqlCnn As SqlConnection = Nothing
        Dim sQueryString As String = My.Settings.BrirobexConnectionString
        ' Set only by the Catch block, so the success message and the refresh in Finally run only
        ' when both statements completed.
        Dim errf As Boolean = False


        Try
            oSqlCnn = New SqlConnection(sQueryString)
            Dim cmd As New SqlCommand
            cmd.CommandType = Data.CommandType.Text
            cmd.CommandText = "DELETE FROM IMAGENS_LINHA WHERE Id_Linha = @IdLinha"
            cmd.Parameters.AddWithValue("@IdLinha", idLinha)
            cmd.Connection = oSqlCnn
            oSqlCnn.Open()
            cmd.ExecuteNonQuery()

            cmd.CommandType = Data.CommandType.Text
            cmd.CommandText = "UPDATE DOCUMENTO_LN SET IMAGEM = ' ' WHERE CODIGO_AUTO = @IdLinha"
            cmd.Connection = oSqlCnn
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            BrirobexComponents.MessageBox.Show("Erro apagar imagem da linha!", Application.ProductName, Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Exclamation)
            errf = True
        Finally
            oSqlCnn.Close()
            If errf = False Then
                BrirobexComponents.MessageBox.Show("Imagem da linha apagada!", Application.ProductName, Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Information)
                Actualiza_Linhas()
            End If
        End Try
    End Sub

    Private Sub VisualizarImagemDaLinhaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles VisualizarImagemDaLinhaToolStripMenuItem.Click
        Dim idLinha As String = Codigo_AutoTextBox1.Text

        ' Opens the image form as a child of the main window in "Consulta" mode. The object array
        ' is passed on as the form's constructor arguments.
        Principal.AddChildFormArgs(GetType(Imagem_Linha), sender, New Object() {"Consulta", idLinha}, True, Nothing)
    End Sub

    Private Sub AnexarImagemAoDocumentoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AnexarImagemAoDocumentoToolStripMenuItem.Click
        Dim iddocumento As String = Codigo_AutoTextBox.Text

        ' Shown modally, and its result is ignored because nothing on this form depends on the
        ' attached images.
        Call New Imagens_Doc("Inserir", iddocumento).ShowDialog()

    End Sub

    ''' <summary>
    ''' Shows, in one message, the outgoing stock movements recorded for the current line's document
    ''' and product. It does nothing when the line id is not numeric, and stops with a message at
    ''' the first lookup that fails.
    ''' </summary>
    Private Sub StockRastrearLinhaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles StockRastrearLinhaToolStripMenuItem.Click
        Dim stok As StockHeaderTable = New StockHeaderTable(_modelContext, Nothing, Nothing)
        stok.Init()

        If (IsNumeric(Codigo_AutoTextBox1.Text)) Then
            Dim idLinha As Long = CType(Codigo_AutoTextBox1.Text, Long)
            Dim lnTab As New DocumentoLnTable(_modelContext, idLinha, Nothing)

            If Not lnTab.Refresh() Then
                BrirobexComponents.MessageBox.Show("Erro ao ler carregar linha de documento!", Application.ProductName, Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Exclamation)
                Exit Sub
            End If

            Dim prodTab As ProdutosTable
            prodTab = lnTab.GetProduto()

            If IsNothing(prodTab) Then
                BrirobexComponents.MessageBox.Show("Erro ao ler carregar produto de linha de documento!", Application.ProductName, Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Exclamation)
                Exit Sub
            End If

            ' A product table that loaded but found no row has no EntityId, which is reported
            ' separately from a failed load.
            If IsNothing(prodTab.EntityId) Then
                BrirobexComponents.MessageBox.Show("Erro ao ler carregar produto de linha de documento (não encontrado)!", Application.ProductName, Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Exclamation)
                Exit Sub
            End If

            ' The line table's Codigo is taken as the document id for the history lookup.
            Dim idDoc As Long = lnTab.Codigo
            Dim idDocLine As Long = idLinha
            Dim idProd As Long = prodTab.EntityId
            Dim hist As Dictionary(Of String, StockBodyTable) = stok.GetOutStockBodyHistory(idDoc, idDocLine, idProd)

            If IsNothing(hist) Then
                BrirobexComponents.MessageBox.Show("Erro ao ler carregar histórico de stock!", Application.ProductName, Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Exclamation)
                Exit Sub
            End If

            Dim msg As String = String.Empty

            For Each item In hist.Values
                ' The separator is added only once msg already has text, so two entries give "FT1
                ' #5 : 3" and "FT2 #9 : 2" on two lines. A Nothing line code leaves an empty spot
                ' after "#".
                msg += If(msg.Trim.Length > 0, Environment.NewLine, "") + item.IDocCode + " #" + item.IDocLineCode?.ToString + " : " + item.OQuantity.ToString
            Next

            ' An empty history shows "---" rather than a blank message box.
            If msg.Trim.Length = 0 Then
                msg = "---"
            End If

            BrirobexComponents.MessageBox.Show(msg, Application.ProductName, Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Information)

        Else
            Exit Sub
        End If


    End Sub
    '-----------------------------------------------------------------------------------
    '                       OPERAÇÕES COM ITEMS DIFERENTES
    '-----------------------------------------------------------------------------------
    Private Function Verifica_Ficheiros_Documento()

        Dim iRes As Integer
        Dim Conn As SqlConnection = Nothing

        Dim sQueryString As String = My.Settings.BrirobexConnectionString


        Try
            Conn = New SqlConnection(sQueryString)
            Conn.Open()

            Dim Cmd0 As New SqlCommand
            Cmd0.CommandType = Data.CommandType.Text
            Cmd0.CommandText = "SELECT YEAR(DataEmissao) FROM Documento_Cb WHERE Codigo_Auto = @IdDocumento"
            Cmd0.Parameters.AddWithValue("@IdDocumento", Codigo_AutoTextBox.Text)
            Cmd0.Connection = Conn
            ' Assigning the scalar to an Integer converts Nothing, returned when no document
            ' matches, to 0, and 0 then takes the pre-2019 branch.
            iRes = Cmd0.ExecuteScalar

            ' For example, a document issued in 2017 makes the connection string swap its catalog
            ' name and switches to a new connection before counting.
            If iRes < 2019 Then
                sQueryString = My.Settings.BrirobexConnectionString
                sQueryString = sQueryString.Replace("NewIndustry", "NewIndustryImages2018")
                Conn.Close()
                Conn = New SqlConnection(sQueryString)
                Conn.Open()
            End If

            Dim Cmd As New SqlCommand
            With Cmd
                .CommandType = Data.CommandType.Text

                ' The same year test picks the table, so the table always matches the database
                ' chosen above.
                If iRes < 2019 Then
                    .CommandText = "SELECT count(*) FROM IMAGENS_DOCUMENTO2018 WHERE Id_Documento = @IdDocumento"
                Else
                    .CommandText = "SELECT count(*) FROM IMAGENS_DOCUMENTO WHERE Id_Documento = @IdDocumento"
                End If
                .Parameters.AddWithValue("@IdDocumento", Codigo_AutoTextBox.Text)

                .Connection = Conn
            End With
            iRes = Cmd.ExecuteScalar

        Catch ex As Exception
            iRes = 0
            BrirobexComponents.MessageBox.Show("Erro ao verificar ficheiros anexados ao documento!", Application.ProductName, Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Exclamation)
        Finally
            Conn.Close()

        End Try

        Return iRes

    End Function

    Private Sub VisualizarImagensAnexadasAoDocumentoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles VisualizarImagensAnexadasAoDocumentoToolStripMenuItem.Click
        Dim iTotImagens As Integer
        iTotImagens = Verifica_Ficheiros_Documento()

        ' Checking the count first avoids opening an empty viewer. An error also returns 0 and so
        ' ends here, after the error message.
        If iTotImagens = 0 Then
            BrirobexComponents.MessageBox.Show("Este documento não tem ficheiros anexados!", Application.ProductName, Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Information)
            Exit Sub
        End If

        Dim sIdDoc As String = Codigo_AutoTextBox.Text
        Principal.AddChildFormArgs(GetType(Imagens_Doc), sender, New Object() {"Consulta", sIdDoc}, True, Nothing)

    End Sub

    Private Sub btnOutrosDestinos_Click(sender As Object, e As EventArgs) Handles btnOutrosDestinos.Click
        ' For these document type codes the address picker is not offered.
        Select Case lblTipoDoc.Text
            Case "14", "15", "16", "17", "18", "19", "20", "22", "23", "25"
                Return
        End Select

        ' The "C" prefix before the client code, together with "Pick" mode, makes the contacts
        ' form act as a picker for that client.
        Dim frmCtts As New Contactos("C" & Cod_ClienteTextBox.Text, "Pick")
        If frmCtts.ShowDialog() = DialogResult.OK Then
            TxtAddressTo_Name.Text = frmCtts.NomeTextBox.Text.Trim
            TxtAddressTo_Detail.Text = frmCtts.MoradaTextBox.Text.Trim
            TxtAddressTo_City.Text = frmCtts.CidadeTextBox.Text.Trim
            TxtAddressTo_PostalCode.Text = frmCtts.Cod_PostalTextBox.Text.Trim
            ' The country is cleared first, so it stays empty when the contact has no country or
            ' no item matches.
            CmbAddressTo_Country.SelectedValue = String.Empty
            If "" <> frmCtts.PaisTextBox.Text.Trim Then
                For Each pai In CmbAddressTo_Country.Items
                    ' Compares the item's Value, ignoring case, with the contact's country text
                    ' and selects its Key. If several items match, the last one wins.
                    If String.Compare(pai.Value, frmCtts.PaisTextBox.Text.Trim, True) = 0 Then
                        CmbAddressTo_Country.SelectedValue = pai.Key
                    End If
                Next
            End If

        End If

    End Sub


    '-----------------------------------------------------------------------------------
    '                       OPERAÇÕES COM RECLAMAÇÃO
    '-----------------------------------------------------------------------------------

    Private Sub MarcarDocumentoComReclamaçãoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MarcarDocumentoComReclamaçãoToolStripMenuItem.Click
        ' Chr(10) & Chr(13) splits the prompt over two lines.
        Dim result As DialogResult = BrirobexComponents.MessageBox.Show("Vai marcar o documento " & CodigoTextBox2.Text & " como reclamado." & Chr(10) & Chr(13) & "Deseja continuar ?",
                                Application.ProductName, MessageBoxButtons.YesNo,
                                MessageBoxIcon.Question)

        If result = Windows.Forms.DialogResult.No Then Exit Sub
        ' The update runs only after the Delete_Pass dialog returns OK. The log line is written
        ' before the update, so it is recorded even if the update fails.
        If New Delete_Pass().ShowDialog = Windows.Forms.DialogResult.OK Then
            Escreve_log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - Marcar documento como reclamado " & CodigoTextBox2.Text)
            ' A nonzero result means Marcar_Doc_Reclamado already showed its error, so the success
            ' message is skipped.
            If Marcar_Doc_Reclamado(CodigoTextBox2.Text) <> 0 Then Exit Sub
            BrirobexComponents.MessageBox.Show("Documento " & CodigoTextBox2.Text & " marcado como reclamado!", Application.ProductName, Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Information)
        End If

    End Sub

    Private Sub DesmarcarDocumentoComReclamaçãoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DesmarcarDocumentoComReclamaçãoToolStripMenuItem.Click
        Dim result As DialogResult = BrirobexComponents.MessageBox.Show("Vai desmarcar o documento " & CodigoTextBox2.Text & " como reclamado." & Chr(10) & Chr(13) & "Deseja continuar ?",
                                Application.ProductName, MessageBoxButtons.YesNo,
                                MessageBoxIcon.Question)

        If result = Windows.Forms.DialogResult.No Then Exit Sub
        If New Delete_Pass().ShowDialog = Windows.Forms.DialogResult.OK Then
            Escreve_log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - Desmarcar documento como reclamado " & CodigoTextBox2.Text)
            ' As when marking, a nonzero result means the error was already shown.
            If DesMarcar_Doc_Reclamado(CodigoTextBox2.Text) <> 0 Then Exit Sub
            BrirobexComponents.MessageBox.Show("Documento " & CodigoTextBox2.Text & " desmarcado como reclamado!", Application.ProductName, Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Information)
        End If
    End Sub

    ''' <summary>
    ''' Appends " R" to the code of the document whose code equals CodDocumento, so "FT 12" becomes
    ''' "FT 12 R". Returns 0 on success and -1 after showing an error.
    ''' </summary>
    Private Function Marcar_Doc_Reclamado(ByVal CodDocumento As String)

        Dim Conn As SqlConnection = Nothing
        Dim sQueryString As String = My.Settings.BrirobexConnectionString

        Try
            Conn = New SqlConnection(sQueryString)

            Dim cmd As New SqlCommand
            cmd.CommandType = Data.CommandType.Text
            cmd.CommandText = "UPDATE DOCUMENTO_CB SET CODIGO = CODIGO + ' R' WHERE CODIGO = @CodDocumento"
            cmd.Parameters.AddWithValue("@CodDocumento", CodDocumento)
            cmd.Connection = Conn
            Conn.Open()
            cmd.ExecuteNonQuery()

        Catch ex As Exception
            BrirobexComponents.MessageBox.Show("Erro ao marcar documento como reclamado!", Application.ProductName, Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Exclamation)
            Return -1
        Finally
            Conn.Close()
        End Try

        Return 0

    End Function

    ''' <summary>
    ''' Removes " R" from the matching document code, so "FT 12 R" becomes "FT 12". SQL replace
    ''' removes every " R" in the code, not only the one at the end. Returns 0 on success and -1
    ''' after showing an error.
    ''' </summary>
    Private Function DesMarcar_Doc_Reclamado(ByVal CodDocumento As String)

        Dim Conn As SqlConnection = Nothing
        Dim sQueryString As String = My.Settings.BrirobexConnectionString

        Try
            Conn = New SqlConnection(sQueryString)

            Dim cmd As New SqlCommand
            cmd.CommandType = Data.CommandType.Text
            ' The WHERE clause matches the full current code, so CodDocumento must still include
            ' the " R" suffix for any row to change.
            cmd.CommandText = "UPDATE DOCUMENTO_CB SET CODIGO = replace(CODIGO,' R','') WHERE CODIGO = @CodDocumento"
            cmd.Parameters.AddWithValue("@CodDocumento", CodDocumento)
            cmd.Connection = Conn
            Conn.Open()
            cmd.ExecuteNonQuery()

        Catch ex As Exception
            BrirobexComponents.MessageBox.Show("Erro ao desmarcar documento como reclamado!", Application.ProductName, Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Exclamation)
            Return -1
        Finally
            Conn.Close()
        End Try

        Return 0

    End Function

End Class
