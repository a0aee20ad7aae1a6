' Recalculates every line of the open document, and lets the user flag or unflag the document as
' contentious (CONTENCIOSO). The recalculation reads the document's line keys from DOCUMENTO_LN.
' It then narrows DOCUMENTO_LNBindingSource to one line at a time, so the form's bound controls
' show that line, and runs the per-line pricing chain on it before reloading the grid. The flag
' handlers ask for confirmation, require the Delete_Pass dialog to return OK and write a log
' entry. They then update DOCUMENTO_CB and, for document type "1", the linked RECIBOS_CB row.
Imports BrirobexComponents
Imports GarvaNix
Imports System.Math
Imports System.Data.SqlClient

Partial Public Class Documentos
    Inherits System.Windows.Forms.Form

    Private Sub btnCalculaLinhas_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCalculaLinhas.Click


        ' Declining ends the click without logging or touching any data.
        If MessageBox.Show("Vai recalcular o valor das linhas do documento." & vbNewLine & _
                        "Dependendo do nº de linhas do documento, esta operação pode demorar alguns minutos." & vbNewLine & _
                        " " & vbNewLine & _
                        "Deseja continuar?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
            Exit Sub
        End If

        Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & "Recalcular linhas de documento " & CodigoTextBox2.Text)

        Dim strConn As String = My.MySettings.Default.BrirobexConnectionString
        Dim dbConnection As New System.Data.SqlClient.SqlConnection(strConn)
        ' Only CODIGO_AUTO is read from this result. Lines are matched by the document's auto code
        ' in Codigo_AutoTextBox, not by the visible code in CodigoTextBox2. Fill opens and closes
        ' the connection itself, which is why it is never opened here.
        Dim dbAdapter As New System.Data.SqlClient.SqlDataAdapter("SELECT CODIGO_AUTO,DESCRICAO,LINHA FROM DOCUMENTO_LN WHERE CODIGO = @CODIGO", dbConnection)
        dbAdapter.SelectCommand.Parameters.AddWithValue("@CODIGO", Codigo_AutoTextBox.Text)
        Dim dsDados As New DataSet
        Dim drDados As DataRow
        dbAdapter.Fill(dsDados, "DOCUMENTO_LN")

        For Each drDados In dsDados.Tables("DOCUMENTO_LN").Rows

            DOCUMENTO_LNBindingSource.Filter = "CODIGO_AUTO = " & drDados("CODIGO_AUTO").ToString
            Recalcular_Linhas_Documento()
        Next
        ' Clearing the filter and refilling the table brings back every line with the values just
        ' saved, before the index and line displays are refreshed.
        DOCUMENTO_LNBindingSource.Filter = Nothing
        DOCUMENTO_LNTableAdapter.FillLinhasDoc(Me.BrirobexDataSet.DOCUMENTO_LN, Me.Codigo_AutoTextBox.Text)

        Actualiza_Indice_Linhas()
        Actualiza_Linhas()
        MessageBox.Show("Operação de recálculo das linhas terminada.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)

    End Sub

    Private Sub Recalcular_Linhas_Documento()

        ' Single quotes are stripped from these fields on every call, before anything is saved.
        ReferenciaTextBox.Text = ReferenciaTextBox.Text.Replace("'", "")
        NotasTextBox.Text = NotasTextBox.Text.Replace("'", "")

        ' The line is recomputed only when the product code selected in Vd1 passes
        ' Verifica_Codigo_Valido. The steps run in this order: weight, then base price, then
        ' price, then saving the line, then rebuilding the document totals. The base price comes
        ' from Preco_M2TextBox when PrecoManualCheckBox is ticked.
        If Verifica_Codigo_Valido(Vd1.SelectedValue) Then

            Calcula_Peso()

            If PrecoManualCheckBox.Checked = False Then
                Verifica_Preco_Base()
            Else
                Verifica_Preco_Base_PManual(Preco_M2TextBox.Text)
            End If

            CalcularPreco()

            GravaLinha()

            Calcula_Totais_Documento(Codigo_AutoTextBox.Text, Cod_ClienteTextBox.Text)

            AdvTree1.Enabled = True
            Preco_M2TextBox.ReadOnly = True

        Else
            ' An invalid code shows a warning chosen by the idioma setting: de-DE and fr-FR get
            ' the Portuguese text, and any other value shows nothing. Exit Sub then skips
            ' Grava_Totais and leaves the save buttons unchanged. Inside the recalculation loop,
            ' the next line is still processed.
            Select Case My.MySettings.Default.idioma

                Case "de-DE"
                    MessageBox.Show("Código de produto inválido!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Case "fr-FR"
                    MessageBox.Show("Código de produto inválido!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Case "en-EN"
                    MessageBox.Show("Invalid product code!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Case "pt-PT"
                    MessageBox.Show("Código de produto inválido!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Case Else

            End Select
            Exit Sub
        End If


        ' Reached only for a valid code; the save button and ToolStripButton3 are enabled after
        ' the totals are stored.
        Grava_Totais()
        DOCUMENTO_CBBindingNavigatorSaveItem.Enabled = True
        ToolStripButton3.Enabled = True

    End Sub

    ''' <summary>
    ''' Returns 0 when the updates ran, or 1 after showing the error when an exception is caught
    ''' here.
    ''' </summary>
    Private Function Marcar_Doc_Contencioso(ByVal CodDocumento As String)

        Dim dbConnection As System.Data.SqlClient.SqlConnection = Nothing
        Dim strConn As String = My.MySettings.Default.BrirobexConnectionString

        Try
            dbConnection = New System.Data.SqlClient.SqlConnection(strConn)
            Dim dbCommand As New System.Data.SqlClient.SqlCommand
            dbCommand.CommandType = System.Data.CommandType.Text
            ' The document is matched on CODIGO, which the menu handlers take from CodigoTextBox2.
            dbCommand.CommandText = "UPDATE DOCUMENTO_CB SET CONTENCIOSO = 1 WHERE CODIGO = @CODIGO"
            dbCommand.Parameters.AddWithValue("@CODIGO", CodDocumento)
            dbCommand.Connection = dbConnection
            dbConnection.Open()
            ' The affected-row count is not checked, so a code that matches no row still returns
            ' 0.
            If dbCommand.ExecuteNonQuery() Then
            Else
            End If
            ' For type "1", the same command and its @CODIGO parameter are reused. The receipt is
            ' found through DOCUMENTO_CB.CODRECIBO, so a document with no linked receipt updates
            ' no RECIBOS_CB row.
            If Tipo_DocTextBox.Text = "1" Then
                dbCommand.CommandType = System.Data.CommandType.Text
                dbCommand.CommandText = "UPDATE RECIBOS_CB SET CONTENCIOSO = 1 WHERE CODIGO = (SELECT CODRECIBO FROM DOCUMENTO_CB WHERE CODIGO = @CODIGO)"
                dbCommand.Connection = dbConnection
                If dbCommand.ExecuteNonQuery() Then
                Else
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return 1
        Finally
            ' Runs on both the success and the error path, so the connection is closed before
            ' either return.
            dbConnection.Close()
        End Try
Carregado:
        Return 0
    End Function

    ''' <summary>
    ''' Mirror of Marcar_Doc_Contencioso that sets the flag back to 0. It has the same type "1"
    ''' receipt rule and the same return values.
    ''' </summary>
    Private Function DESMarcar_Doc_Contencioso(ByVal CodDocumento As String)

        Dim dbConnection As System.Data.SqlClient.SqlConnection = Nothing
        Dim strConn As String = My.MySettings.Default.BrirobexConnectionString

        Try
            dbConnection = New System.Data.SqlClient.SqlConnection(strConn)
            Dim dbCommand As New System.Data.SqlClient.SqlCommand
            dbCommand.CommandType = System.Data.CommandType.Text
            dbCommand.CommandText = "UPDATE DOCUMENTO_CB SET CONTENCIOSO = 0 WHERE CODIGO = @CODIGO"
            dbCommand.Parameters.AddWithValue("@CODIGO", CodDocumento)
            dbCommand.Connection = dbConnection
            dbConnection.Open()
            If dbCommand.ExecuteNonQuery() Then
            Else
            End If
            If Tipo_DocTextBox.Text = "1" Then
                dbCommand.CommandType = System.Data.CommandType.Text
                dbCommand.CommandText = "UPDATE RECIBOS_CB SET CONTENCIOSO = 0 WHERE CODIGO = (SELECT CODRECIBO FROM DOCUMENTO_CB WHERE CODIGO = @CODIGO)"
                dbCommand.Connection = dbConnection
                If dbCommand.ExecuteNonQuery() Then
                Else
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return 1
        Finally
            dbConnection.Close()
        End Try
Carregado:
        Return 0
    End Function

    Private Sub MarcaDocumentoEmContenciosoToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MarcaDocumentoEmContenciosoToolStripMenuItem.Click
        If MessageBox.Show("Vai marcar o documento " & CodigoTextBox2.Text & " como contencioso." & Chr(10) & Chr(13) & "Deseja continuar ?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            ' The flag changes only after a Yes answer and an OK result from Delete_Pass. The log
            ' line is written before the update, so it is recorded even if the update then fails.
            If New Delete_Pass().ShowDialog = Windows.Forms.DialogResult.OK Then
                Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & "Marcar documento em contencioso " & CodigoTextBox2.Text)
                ' A return of 1 means Marcar_Doc_Contencioso has already shown the error, so no
                ' success message follows.
                If Marcar_Doc_Contencioso(CodigoTextBox2.Text) = 0 Then
                    MessageBox.Show("Documento " & CodigoTextBox2.Text & " marcado como contencioso!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If
        End If
    End Sub
    Private Sub DesmarcarDocumentoDeContenciosoToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DesmarcarDocumentoDeContenciosoToolStripMenuItem.Click
        If MessageBox.Show("Vai desmarcar o documento " & CodigoTextBox2.Text & " do contencioso." & Chr(10) & Chr(13) & "Deseja continuar ?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            ' Same gate and log-before-update order as the marking handler. On a return of 1, the
            ' error has already been shown by DESMarcar_Doc_Contencioso.
            If New Delete_Pass().ShowDialog = Windows.Forms.DialogResult.OK Then
                Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & "Desmarcar documento em contencioso " & CodigoTextBox2.Text)
                If DESMarcar_Doc_Contencioso(CodigoTextBox2.Text) = 0 Then
                    MessageBox.Show("Documento " & CodigoTextBox2.Text & " desmarcado do contencioso!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If
        End If
    End Sub



End Class
