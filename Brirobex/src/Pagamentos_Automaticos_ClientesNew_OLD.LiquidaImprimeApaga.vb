' Backs the automatic customer-payment form with direct SQL Server calls that settle, partly
' settle or reopen the documents a payment covers, and that update the payment header's pending
' value and literal. It also deletes a payment with its lines, prints it through a FastReport
' layout chosen by the payment-method radio button, and drives the search menu and grid events.
' Each database helper opens its own connection from My.Settings.BrirobexConnectionString, runs
' one statement and closes the connection in Finally; errors are reported in a message box and are
' not rethrown. Payment lines are tied to a header through the header's CODIGO_AUTO, not its
' CODIGO. Falha_Reabrir_Documento is the one piece of state shared between methods; the delete
' handler reads it.
Imports System.Data.SqlClient
Imports FastReport
Imports FastReport.Utils
Imports System
Imports System.ComponentModel
Imports System.Drawing


Partial Public Class Pagamentos_Automaticos_ClientesNew_OLD
    Inherits DevComponents.DotNetBar.Office2007Form

    ''' <summary>
    ''' Set to True by NAO_Liquida_Documento when reopening a document fails; the delete handler
    ''' clears it before its reopen loop and skips the delete if any call in that loop set it.
    ''' </summary>
    Private Falha_Reabrir_Documento As Boolean



    ''' <summary>
    ''' Writes the form's current pending total into NAORECONCILIADO of the header whose CODIGO is
    ''' passed in; it is the same statement as Actualiza_Saldo_Reconciliado, except that the caller
    ''' supplies the code.
    ''' </summary>
    Private Sub Actualiza_Valor_NReconciliado(ByVal CodDoc As String)
        Dim objConnection As New System.Data.SqlClient.SqlConnection
        Dim strConnectionString As String = My.Settings.BrirobexConnectionString
        Dim objCommand As SqlClient.SqlCommand
        Dim strSQL As String
        strSQL = String.Empty
        Try

            objConnection = New SqlClient.SqlConnection(strConnectionString)
            objCommand = New SqlClient.SqlCommand
            With objCommand
                .CommandType = CommandType.Text
                .CommandText = "UPDATE PAGAMENTO_AUTO_CLI_CB SET NAORECONCILIADO = @Valor WHERE CODIGO = @Codigo"
                ' The text is sent as a string with the comma turned into a point, e.g. "12,50"
                ' becomes "12.50", so that SQL Server can convert it to a number.
                .Parameters.AddWithValue("@Valor", VPendente.Text.Replace(",", "."))
                ' A Nothing code is sent as an empty string, because a parameter whose value is
                ' Nothing would count as not supplied when the command runs.
                .Parameters.AddWithValue("@Codigo", If(CodDoc, String.Empty))
                .Connection = objConnection
            End With
            objConnection.Open()
            objCommand.ExecuteNonQuery()

        Catch ex As Exception
            BrirobexComponents.MessageBox.Show("Erro ao actualizar saldo reconciliado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Finally
            objConnection.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Stores the literal text of a payment header, matched by CODIGO; a Nothing literal is stored
    ''' as an empty string.
    ''' </summary>
    Private Sub Actualiza_Literal(ByVal CodDoc As String, ByVal Liter As String)
        Dim objConnection As New System.Data.SqlClient.SqlConnection
        Dim strConnectionString As String = My.Settings.BrirobexConnectionString
        Dim objCommand As SqlClient.SqlCommand
        Dim strSQL As String
        strSQL = String.Empty
        Try

            objConnection = New SqlClient.SqlConnection(strConnectionString)
            objCommand = New SqlClient.SqlCommand
            With objCommand
                .CommandType = CommandType.Text
                .CommandText = "UPDATE PAGAMENTO_AUTO_CLI_CB SET LITERAL = @Literal WHERE CODIGO = @Codigo"
                .Parameters.AddWithValue("@Literal", If(Liter, String.Empty))
                .Parameters.AddWithValue("@Codigo", If(CodDoc, String.Empty))
                .Connection = objConnection
            End With
            objConnection.Open()
            objCommand.ExecuteNonQuery()

        Catch ex As Exception
            BrirobexComponents.MessageBox.Show("Erro ao actualizar campo literal de documento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Finally
            objConnection.Close()
        End Try

    End Sub


    ''' <summary>
    ''' Same update as Actualiza_Valor_NReconciliado, but it takes the header code from the form's
    ''' Codigo_Doc_a_Reconcliliar member, so that member must hold the code before this is called.
    ''' </summary>
    Private Sub Actualiza_Saldo_Reconciliado()

        Dim objConnection As New System.Data.SqlClient.SqlConnection
        Dim strConnectionString As String = My.Settings.BrirobexConnectionString
        Dim objCommand As SqlClient.SqlCommand
        Dim strSQL As String
        strSQL = String.Empty

        Try

            objConnection = New SqlClient.SqlConnection(strConnectionString)
            objCommand = New SqlClient.SqlCommand
            With objCommand
                .CommandType = CommandType.Text
                .CommandText = "UPDATE PAGAMENTO_AUTO_CLI_CB SET NAORECONCILIADO = @Valor WHERE CODIGO = @Codigo"
                .Parameters.AddWithValue("@Valor", VPendente.Text.Replace(",", "."))
                .Parameters.AddWithValue("@Codigo", If(Codigo_Doc_a_Reconcliliar, String.Empty))
                .Connection = objConnection
            End With
            objConnection.Open()
            objCommand.ExecuteNonQuery()


        Catch ex As Exception
            BrirobexComponents.MessageBox.Show("Erro ao actualizar saldo reconciliado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Finally
            objConnection.Close()
        End Try


    End Sub

    ''' <summary>
    ''' Marks one document as fully settled: LIQUIDADO becomes 1 and VPENDENTE becomes 0. The
    ''' document is linked to the payment code shown in CodigoTextBox and to the logged-in user from
    ''' Principal.lblUser.
    ''' </summary>
    Private Sub Liquida_Documento(ByVal CodDoc As String)
        Dim objConnection As New System.Data.SqlClient.SqlConnection
        Dim strConnectionString As String = My.Settings.BrirobexConnectionString
        Dim objCommand As SqlClient.SqlCommand
        Dim strSQL As String
        strSQL = String.Empty
        Try

            objConnection = New SqlClient.SqlConnection(strConnectionString)
            objCommand = New SqlClient.SqlCommand
            With objCommand
                .CommandType = CommandType.Text
                .CommandText = "UPDATE DOCUMENTO_CB SET LIQUIDADO = 1, " & _
                                "VPENDENTE = 0, " & _
                                "CODPAGAMENTO = @CodPagamento, " & _
                                "PAGOPOR = @PagoPor, " & _
                                "DATAPAGO = (SELECT GETDATE())  " & _
                                "WHERE CODIGO = @Codigo"
                .Parameters.AddWithValue("@CodPagamento", CodigoTextBox.Text)
                .Parameters.AddWithValue("@PagoPor", Principal.lblUser.Text)
                .Parameters.AddWithValue("@Codigo", If(CodDoc, String.Empty))
                .Connection = objConnection
            End With
            objConnection.Open()
            objCommand.ExecuteNonQuery()
        Catch ex As Exception
            BrirobexComponents.MessageBox.Show("Erro ao actualizar documento liquidado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Finally

            objConnection.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Returns the CODIGO_AUTO of the header with the given CODIGO, which is the key that
    ''' PAGAMENTO_AUTO_CLI_LN rows use. If no row matches, ExecuteScalar yields Nothing. On an
    ''' error, the empty string it started with is returned.
    ''' </summary>
    Private Function GetCodigoAuto(ByVal CodDoc As String)
        Dim objConnection As New System.Data.SqlClient.SqlConnection
        Dim strConnectionString As String = My.Settings.BrirobexConnectionString
        Dim objCommand As SqlClient.SqlCommand
        Dim strSQL As String = String.Empty
        Dim ReturnValue As String = String.Empty
        Try

            objConnection = New SqlClient.SqlConnection(strConnectionString)
            objCommand = New SqlClient.SqlCommand
            With objCommand
                .CommandType = CommandType.Text
                .CommandText = "SELECT CODIGO_AUTO FROM PAGAMENTO_AUTO_CLI_CB WHERE CODIGO = @Codigo"
                .Parameters.AddWithValue("@Codigo", If(CodDoc, String.Empty))
                .Connection = objConnection
            End With
            objConnection.Open()
            ReturnValue = objCommand.ExecuteScalar()

        Catch ex As Exception
            BrirobexComponents.MessageBox.Show("Erro ao verificar codigo automático!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Finally

            objConnection.Close()
        End Try
        Return ReturnValue
    End Function

    ''' <summary>
    ''' Partial settlement: sets the remaining pending value and records the payment code, the user
    ''' and the server date, but leaves LIQUIDADO as it is.
    ''' </summary>
    Private Sub Actualiza_Pendente_Documento(ByVal CodDoc As String, ByVal VPend As String)
        Dim objConnection As New System.Data.SqlClient.SqlConnection
        Dim strConnectionString As String = My.Settings.BrirobexConnectionString
        Dim objCommand As SqlClient.SqlCommand
        Dim strSQL As String
        strSQL = String.Empty

        Try

            objConnection = New SqlClient.SqlConnection(strConnectionString)
            objCommand = New SqlClient.SqlCommand
            With objCommand
                .CommandType = CommandType.Text
                .CommandText = "UPDATE DOCUMENTO_CB SET VPENDENTE = @VPendente, " & _
                "CODPAGAMENTO = @CodPagamento, " & _
                "PAGOPOR = @PagoPor, " & _
                "DATAPAGO = (SELECT GETDATE()) " & _
                "WHERE CODIGO = @Codigo"
                ' The comma becomes a point and every minus sign is removed, so a negative amount
                ' is stored as its absolute value; e.g. "-12,50" becomes "12.50".
                .Parameters.AddWithValue("@VPendente", VPend.Replace(",", ".").Replace("-", ""))
                .Parameters.AddWithValue("@CodPagamento", CodigoTextBox.Text)
                .Parameters.AddWithValue("@PagoPor", Principal.lblUser.Text)
                .Parameters.AddWithValue("@Codigo", If(CodDoc, String.Empty))
                .Connection = objConnection
            End With
            objConnection.Open()
            objCommand.ExecuteNonQuery()

        Catch ex As Exception
            BrirobexComponents.MessageBox.Show("Erro ao actualizar valor pendente!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Finally

            objConnection.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Reopens a document when its payment is deleted. LIQUIDADO returns to 0 and VPENDENTE is set
    ''' to the given amount, which is cleaned the same way as in Actualiza_Pendente_Documento. The
    ''' payment code, user and date are not cleared.
    ''' </summary>
    Private Sub NAO_Liquida_Documento(ByVal CodDoc As String, ByVal VPend As String)
        Dim objConnection As New System.Data.SqlClient.SqlConnection
        Dim strConnectionString As String = My.Settings.BrirobexConnectionString
        Dim objCommand As SqlClient.SqlCommand
        Dim strSQL As String
        strSQL = String.Empty
        Try

            objConnection = New SqlClient.SqlConnection(strConnectionString)
            objCommand = New SqlClient.SqlCommand
            With objCommand
                .CommandType = CommandType.Text
                .CommandText = "UPDATE DOCUMENTO_CB SET LIQUIDADO = 0, VPendente = @VPendente WHERE CODIGO = @Codigo"
                .Parameters.AddWithValue("@VPendente", VPend.Replace(",", ".").Replace("-", ""))
                .Parameters.AddWithValue("@Codigo", If(CodDoc, String.Empty))
                .Connection = objConnection
            End With
            objConnection.Open()
            objCommand.ExecuteNonQuery()

        Catch ex As Exception
            BrirobexComponents.MessageBox.Show("Erro ao actualizar documento não liquidado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            ' This flag is the only way the delete handler learns of the failure, because the
            ' exception is handled here.
            Falha_Reabrir_Documento = True
        Finally

            objConnection.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Raises the counter of the document type by one. ExecuteScalar runs the UPDATE; its result is
    ''' assigned to ReturnValue, which is returned to the caller.
    ''' </summary>
    Private Function Actualizar_Contador_Documento(ByVal TipoDoc As String)
        Dim objConnection As New System.Data.SqlClient.SqlConnection
        Dim strConnectionString As String = My.Settings.BrirobexConnectionString
        Dim objCommand As SqlClient.SqlCommand
        Dim strSQL As String
        Dim ReturnValue As String = String.Empty
        strSQL = String.Empty
        Try

            objConnection = New SqlClient.SqlConnection(strConnectionString)
            objCommand = New SqlClient.SqlCommand
            With objCommand
                .CommandType = CommandType.Text
                .CommandText = "UPDATE TIPOS_DOCUMENTOS SET CONTADOR = CONTADOR + 1  WHERE CODIGO = @Codigo"
                .Parameters.AddWithValue("@Codigo", If(TipoDoc, String.Empty))
                .Connection = objConnection
            End With
            objConnection.Open()
            ReturnValue = objCommand.ExecuteScalar()

        Catch ex As Exception
            BrirobexComponents.MessageBox.Show("Erro ao actualizar valor do contador do documento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Finally

            objConnection.Close()
        End Try
        Return ReturnValue
    End Function

    ''' <summary>
    ''' Sends the loaded report to the printer with the print dialog shown and the copy count preset
    ''' to NCopies; the return value is always 0.
    ''' </summary>
    Private Function Imprime_Ordens(ByVal NCopies As Integer)
        report.PrintSettings.ShowDialog = True
        report.PrintSettings.Copies = NCopies
        report.Print()
        Return 0
    End Function
    ''' <summary>
    ''' Does nothing when the payment grid is empty. Otherwise it builds the report for the selected
    ''' header from the layout that matches the checked payment-method radio button.
    ''' </summary>
    Private Sub Print_Pagamento(ByVal Logotipo As String)
        If PAGAMENTO_AUTO_Cli_CBDataGridView.RowCount = 0 Then
            Return
        Else
            Dim strFullFileName As String = String.Empty
            Dim strLayoutFileName As String = String.Empty
            If ChequeRadioButton.Checked Then
                strLayoutFileName = My.Settings.Reports.ToString & "\Pagamentos_Auto_Cli_Cheque.frx"
            ElseIf NumerarioRadioButton.Checked Then
                strLayoutFileName = My.Settings.Reports.ToString & "\Pagamentos_Auto_cli_Nume.frx"
            ElseIf TransferenciaRadioButton.Checked Then
                strLayoutFileName = My.Settings.Reports.ToString & "\Pagamentos_Auto_Cli_Transf.frx"
            ElseIf LetrasRadioButton.Checked Then
                strLayoutFileName = My.Settings.Reports.ToString & "\Pagamentos_Auto_Cli_Letras.frx"
            ElseIf DebitoRadioButton.Checked Then
                strLayoutFileName = My.Settings.Reports.ToString & "\Pagamentos_Auto_Cli_DBConta.frx"
            ElseIf ENCCONTASRadioButton.Checked Then
                strLayoutFileName = My.Settings.Reports.ToString & "\Pagamentos_Auto_Cli_ECContas.frx"
            ElseIf PgPContaRadioButton.Checked Then
                strLayoutFileName = My.Settings.Reports.ToString & "\Pagamentos_Auto_Cli_PgConta.frx"
            ElseIf MultibancoRadioButton.Checked Then
                strLayoutFileName = My.Settings.Reports.ToString & "\Pagamentos_Auto_Cli_MBanco.frx"
            End If

            ' The selected CodPag is placed in the SQL literal with each single quote doubled,
            ' e.g. A'B becomes 'A''B', so the text stays one string literal. The SQL goes into the
            ' form's strSQL member.
            strSQL = "SELECT * FROM PAGAMENTO_AUTO_CLI_CB WHERE Codigo = '" & PAGAMENTO_AUTO_Cli_CBDataGridView.CurrentRow.Cells("CodPag").Value.ToString.Replace("'", "''") & "'"

            report.Load(strLayoutFileName)

            ' Every connection stored in the .frx layout is pointed at the application's current
            ' database before any data source is queried.
            For I = 0 To report.Dictionary.Connections.Count - 1
                report.Dictionary.Connections(I).ConnectionString = My.Settings.BrirobexConnectionString
            Next


            CType(report.GetDataSource("PAGAMENTO_AUTO_CLI_CB"), FastReport.Data.TableDataSource).SelectCommand = strSQL


            ' Lines are selected by the header's CODIGO_AUTO through a subquery, the same link
            ' Apaga_Pagamento uses.
            CType(report.GetDataSource("PAGAMENTO_AUTO_CLI_LN"), FastReport.Data.TableDataSource).SelectCommand = "SELECT * FROM PAGAMENTO_AUTO_CLI_LN WHERE CODIGO = " & _
            "(SELECT CODIGO_AUTO FROM PAGAMENTO_AUTO_CLI_CB WHERE CODIGO = '" & _
            PAGAMENTO_AUTO_Cli_CBDataGridView.CurrentRow.Cells("CodPag").Value.ToString.Replace("'", "''") & "')"

            Dim oWatermark As Watermark


            oWatermark = New Watermark
            ' "CL" uses the shared document image as the page background; any other value uses the
            ' FBranco resource. The watermark goes on the first page only and is stretched to fit
            ' it.
            If Logotipo = "CL" Then

                oWatermark.Image = Funcoes_Partilhadas.Get_Imagem_Doc

            Else

                oWatermark.Image = My.Resources.FBranco

            End If

            CType(report.Pages(0), FastReport.ReportPage).Watermark = oWatermark
            oWatermark.Enabled = True
            oWatermark.ImageSize = WatermarkImageSize.Stretch


            FastReport.Utils.Config.PreviewSettings.Buttons = CType(8191, FastReport.PreviewButtons)
            ' The preview is shown first, and the user is then asked whether to print. The copy
            ' count is read from TIPOS_DOCUMENTOS for type code "26".
            report.Show()

            If BrirobexComponents.MessageBox.Show("Deseja imprimir os documentos?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                Imprime_Ordens(GetNCopiasDoc("26"))
            End If

        End If
    End Sub

    ''' <summary>
    ''' Returns COMPANYNAME from the first row that EMPRESA yields, or the empty string if the query
    ''' fails.
    ''' </summary>
    Public Function Verifica_Empresa()
        Dim objConnection As New System.Data.SqlClient.SqlConnection
        Dim strConnectionString As String = My.Settings.BrirobexConnectionString
        Dim objCommand As SqlClient.SqlCommand
        Dim strSQL As String
        Dim ReturnValue As String = String.Empty
        strSQL = String.Empty
        Try

            objConnection = New SqlClient.SqlConnection(strConnectionString)
            objCommand = New SqlClient.SqlCommand
            With objCommand
                .CommandType = CommandType.Text
                .CommandText = "SELECT COMPANYNAME FROM EMPRESA"
                .Connection = objConnection
            End With
            objConnection.Open()
            ReturnValue = objCommand.ExecuteScalar()
        Catch ex As Exception
            BrirobexComponents.MessageBox.Show("Erro ao verificar empresa actual!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Finally

            objConnection.Close()
        End Try

        Return ReturnValue
    End Function

    ''' <summary>
    ''' Reads NCOPIAS for a document type. If no row matches, ExecuteScalar's Nothing becomes 0 in
    ''' the Integer. A value that cannot be converted raises an error, which is reported, and the
    ''' method still returns 0.
    ''' </summary>
    Private Function GetNCopiasDoc(ByVal TipoDoc As String)
        Dim objConnection As New System.Data.SqlClient.SqlConnection
        Dim strConnectionString As String = My.Settings.BrirobexConnectionString
        Dim objCommand As SqlClient.SqlCommand
        Dim strSQL As String
        Dim ReturnValue As Integer = 0
        strSQL = String.Empty
        Try

            objConnection = New SqlClient.SqlConnection(strConnectionString)
            objCommand = New SqlClient.SqlCommand
            With objCommand
                .CommandType = CommandType.Text
                .CommandText = "SELECT NCOPIAS FROM TIPOS_DOCUMENTOS WHERE CODIGO = @Codigo"
                .Parameters.AddWithValue("@Codigo", If(TipoDoc, String.Empty))
                .Connection = objConnection
            End With
            objConnection.Open()
            ReturnValue = objCommand.ExecuteScalar()

        Catch ex As Exception
            BrirobexComponents.MessageBox.Show("Erro ao verificar valor do contador do documento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Finally

            objConnection.Close()
        End Try

        Return ReturnValue
    End Function

    ''' <summary>
    ''' The three search menu items act as one exclusive choice: each click checks its own item and
    ''' unchecks the other two. txtPesquisa_TextChanged reads the choice.
    ''' </summary>
    Private Sub NomeToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NomeToolStripMenuItem1.Click
        NomeToolStripMenuItem1.Checked = True
        CódigoToolStripMenuItem1.Checked = False
        NIFToolStripMenuItem1.Checked = False

    End Sub

    Private Sub CódigoToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CódigoToolStripMenuItem1.Click
        NomeToolStripMenuItem1.Checked = False
        CódigoToolStripMenuItem1.Checked = True
        NIFToolStripMenuItem1.Checked = False
    End Sub

    Private Sub NIFToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NIFToolStripMenuItem1.Click
        NomeToolStripMenuItem1.Checked = False
        CódigoToolStripMenuItem1.Checked = False
        NIFToolStripMenuItem1.Checked = True
    End Sub

    ''' <summary>
    ''' Runs on every keystroke. Clearing the box reloads all headers; in name mode the text is
    ''' wrapped as %text% for a contains-style match by the table adapter query.
    ''' </summary>
    Private Sub txtPesquisa_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPesquisa.TextChanged
        If txtPesquisa.Text.Length = 0 Then
            Me.PAGAMENTO_AUTO_CLI_CBTableAdapter.Fill(Me.BrirobexDataSet.PAGAMENTO_AUTO_CLI_CB)

        ElseIf NomeToolStripMenuItem1.Checked = True Then
            Me.PAGAMENTO_AUTO_CLI_CBTableAdapter.Pesquisa_Nome_Cliente(Me.BrirobexDataSet.PAGAMENTO_AUTO_CLI_CB, "%" & txtPesquisa.Text & "%")

        ElseIf CódigoToolStripMenuItem1.Checked = True Then

        ElseIf NIFToolStripMenuItem1.Checked = True Then

        End If
    End Sub

    ''' <summary>
    ''' Debit mode: the cheque number is read-only, the bank and account number are editable, and
    ''' ButtonX1 is hidden.
    ''' </summary>
    Private Sub DebitoRadioButton_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DebitoRadioButton.CheckedChanged
        If DebitoRadioButton.Checked = True Then
            Num_ChequeTextBox.ReadOnly = True
            BancoTextBox.Enabled = True
            Num_Conta_TrfTextBox.ReadOnly = False
            Num_ChequeLabel.Text = "Nº Cheque : "
            ButtonX1.Visible = False


        End If
    End Sub

    ''' <summary>
    ''' Account-closing mode: the cheque number and the account number are read-only and the bank
    ''' box is disabled.
    ''' </summary>
    Private Sub ENCCONTASRadioButton_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ENCCONTASRadioButton.CheckedChanged
        If ENCCONTASRadioButton.Checked = True Then
            Num_ChequeTextBox.ReadOnly = True
            BancoTextBox.Enabled = False
            Num_Conta_TrfTextBox.ReadOnly = True
            Num_ChequeLabel.Text = "Nº Cheque : "
            ButtonX1.Visible = False


        End If
    End Sub

    ''' <summary>
    ''' Reloads both the header table and the line table, so the two grids stay consistent after
    ''' outside changes.
    ''' </summary>
    Private Sub ToolStripButton7_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton7.Click
        Me.PAGAMENTO_AUTO_CLI_CBTableAdapter.Fill(Me.BrirobexDataSet.PAGAMENTO_AUTO_CLI_CB)
        Me.PAGAMENTO_AUTO_CLI_LNTableAdapter.Fill(Me.BrirobexDataSet.PAGAMENTO_AUTO_CLI_LN)
    End Sub

    Private Sub ToolStripButton6_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton6.Click

        If PAGAMENTO_AUTO_Cli_CBDataGridView.RowCount = 0 Then Return

        ' de-DE, fr-FR and pt-PT all get the same Portuguese prompt and en-EN gets English. Any
        ' other idioma value leaves msg with what it already held.
        Select Case My.Settings.idioma.ToString
            Case "de-DE"
                msg = "Deseja apagar o pagamento seleccionado?"
            Case "fr-FR"
                msg = "Deseja apagar o pagamento seleccionado?"
            Case "en-EN"
                msg = "Do you wish to delete the selected payment?"
            Case "pt-PT"
                msg = "Deseja apagar o pagamento seleccionado?"
        End Select
        If BrirobexComponents.MessageBox.Show(msg, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            ' The delete goes ahead only if the user confirms and the Delete_Pass dialog returns
            ' OK. The dialog is disposed whether or not it succeeds.
            Dim frmDeletePass As New Delete_Pass

            If frmDeletePass.ShowDialog = Windows.Forms.DialogResult.OK Then
                Falha_Reabrir_Documento = False
                ' Every document listed in the line grid is reopened with its own amount before
                ' the payment is removed. One failure does not stop the loop, but it does block
                ' the delete below.
                For I = 0 To PAGAMENTO_AUTO_Cli_LNDataGridView.RowCount - 1
                    NAO_Liquida_Documento(PAGAMENTO_AUTO_Cli_LNDataGridView.Rows(I).Cells("CodRecFor").Value.ToString, PAGAMENTO_AUTO_Cli_LNDataGridView.Rows(I).Cells("DataGridViewTextboxColumn1").Value.ToString)
                Next
                ' The delete is logged and both grids are reloaded only when no reopen failed and
                ' Apaga_Pagamento returned 0.
                If Not Falha_Reabrir_Documento AndAlso Apaga_Pagamento(PAGAMENTO_AUTO_Cli_CBDataGridView.CurrentRow.Cells("CodPag").Value.ToString) = 0 Then
                    Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & "Apaga Documento : " & PAGAMENTO_AUTO_Cli_CBDataGridView.CurrentRow.Cells("CodPag").Value.ToString)
                    Me.PAGAMENTO_AUTO_CLI_CBTableAdapter.Fill(Me.BrirobexDataSet.PAGAMENTO_AUTO_CLI_CB)
                    Me.PAGAMENTO_AUTO_CLI_LNTableAdapter.Fill(Me.BrirobexDataSet.PAGAMENTO_AUTO_CLI_LN)
                End If
            End If
            frmDeletePass.Dispose()
        End If


    End Sub

    ' Apaga cabeçalho e Linhas do pagamento
    Private Function Apaga_Pagamento(ByVal Cod As String)
        ' Returns 0 on success and -1 on error. The Finally block shows the counter reminder on
        ' both paths, after the connection is closed.
        Dim strConnectionString As String = My.Settings.BrirobexConnectionString
        Dim objConnection As SqlClient.SqlConnection = Nothing
        Dim ReturnValue As Object

        Dim objCommand As New SqlClient.SqlCommand
        Try
            objConnection = New SqlClient.SqlConnection(strConnectionString)

            With objCommand
                .CommandType = CommandType.Text
                ' Lines must be deleted first: their filter looks up the header's CODIGO_AUTO, and
                ' once the header row is gone the subquery would match nothing and the lines would
                ' remain.
                .CommandText = "DELETE FROM PAGAMENTO_AUTO_CLI_LN WHERE CODIGO = " & _
                                "(SELECT CODIGO_AUTO FROM PAGAMENTO_AUTO_CLI_CB WHERE CODIGO = @Codigo)"
                .Parameters.AddWithValue("@Codigo", If(Cod, String.Empty))
                .Connection = objConnection
            End With

            objConnection.Open()
            ReturnValue = objCommand.ExecuteNonQuery()

            ' The same command object is reused, so the @Codigo parameter added for the first
            ' statement is still bound for the header delete.
            With objCommand
                .CommandType = CommandType.Text
                .CommandText = "DELETE FROM PAGAMENTO_AUTO_CLI_CB WHERE CODIGO = @Codigo"
                .Connection = objConnection
            End With

            ReturnValue = objCommand.ExecuteNonQuery()

        Catch ex As Exception
            BrirobexComponents.MessageBox.Show("Erro ao apagar pagamento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return -1
        Finally
            objConnection.Close()
            BrirobexComponents.MessageBox.Show("Não esquecer de actualizar contadores!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
        Return 0

    End Function

    ''' <summary>
    ''' When a line cell starts editing, its current value is added back to the pending total,
    ''' rounded to 2 decimals with halves rounded away from zero. For example, a pending total of
    ''' 100 and a cell value of 25.5 give 125.5. ToolStripButton2 is disabled while this happens.
    ''' </summary>
    Private Sub DataGridView1_CellBeginEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles DataGridView1.CellBeginEdit
        ValorP = DataGridView1.CurrentCell.Value
        VPendente.Text = Math.Round(CDbl(VPendente.Text) + ValorP, 2, MidpointRounding.AwayFromZero)
        ToolStripButton2.Enabled = False
    End Sub

End Class
