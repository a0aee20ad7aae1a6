' Holds the database and printing helpers of a supplier automatic-payment form, along with
' handlers for searching, choosing the payment type, refreshing, deleting a payment and editing
' grid cells. Each database helper opens its own connection from
' My.Settings.BrirobexConnectionString, runs a parameterized command against
' PAGAMENTO_AUTO_FORN_CB, DOCUMENTO_CB or TIPOS_DOCUMENTOS, shows a message box if anything
' throws, and closes the connection in Finally. Deleting a payment reopens each line's document
' through NAO_Liquida_Documento, then removes the lines and the header, then refills both table
' adapters. Printing picks a FastReport template from the checked payment-type radio button and
' binds it to the selected payment code. It then shows a preview and, if the user agrees, prints
' the number of copies stored for document type "27".
Imports DevComponents.DotNetBar
Imports FastReport
Imports Brirobex.Funcoes_Partilhadas
Imports System.Data.SqlClient

Imports System.Windows.Forms
Imports System.Web.Services
Imports System.Drawing.Printing

Imports QRCoder
Imports BSE.Windows.Forms
Imports System.Drawing
Imports System.Security.Cryptography
Imports System.Reflection.Emit
Imports FastReport.Utils
Imports FastReport.Design.StandardDesigner
Imports DevComponents.DotNetBar.SuperGrid
Imports FastReport.Design.PageDesigner
Imports FastReport.Export.RichText
Imports System.Reflection.Emit.OpCodes
Imports BrirobexComponents
Imports TorviDex

Partial Public Class Pagamentos_Automaticos_FornecedoresNew_OLD
    Inherits DevComponents.DotNetBar.Office2007Form

    ''' <summary>
    ''' Writes the amount shown in VPendente into the header row whose CODIGO is the form-level
    ''' Codigo_Doc_a_Reconcliliar, so that field must be set before this is called.
    ''' </summary>
    Private Sub Actualiza_Saldo_Reconciliado()
        Dim cnn As SqlClient.SqlConnection = Nothing
        Dim msgSQL As String = String.Empty
        Dim rowsaffected As String
        Dim SQLcmd As SqlClient.SqlCommand
        Dim connectionString As [String] = My.Settings.BrirobexConnectionString
        Try
            'define a nova ligação
            cnn = New SqlClient.SqlConnection(connectionString)
            'criar comando sql
            SQLcmd = New SqlClient.SqlCommand
            With SQLcmd
                .CommandType = CommandType.Text
                ' Val stops at the first character it cannot read, so commas become points first:
                ' "12,50" reads as 12.5 and "0,00" as 0. A zero pending amount also resets CREDITO
                ' to 0, not only NAORECONCILIADO.
                If Val(VPendente.Text.Replace(",", ".")) = 0 Then
                    .CommandText = "UPDATE PAGAMENTO_AUTO_FORN_CB SET CREDITO = 0, NAORECONCILIADO = 0 WHERE CODIGO = @Codigo"
                Else
                    .CommandText = "UPDATE PAGAMENTO_AUTO_FORN_CB SET NAORECONCILIADO = @NaoReconciliado WHERE CODIGO = @Codigo"
                    ' The amount is passed as the point-decimal text, and SQL Server converts it
                    ' to the column's type.
                    .Parameters.AddWithValue("@NaoReconciliado", VPendente.Text.Replace(",", "."))
                End If
                ' If() replaces Nothing with an empty string, so the parameter always has a value;
                ' an empty code matches only rows whose CODIGO is empty.
                .Parameters.AddWithValue("@Codigo", If(Codigo_Doc_a_Reconcliliar, String.Empty))

                .Connection = cnn
            End With
            'abrir ligação
            cnn.Open()
            ' The affected-row count is not checked, so a code that matches no row ends without
            ' any message.
            rowsaffected = SQLcmd.ExecuteNonQuery()
        Catch ex As Exception
            BrirobexComponents.MessageBox.Show("Erro ao actualizar saldo reconciliado!", "" & Application.ProductName & "",
                                            MessageBoxButtons.OK,
                                            MessageBoxIcon.Exclamation)
        Finally
            'fechar ligação
            cnn.Close()

        End Try
    End Sub
    ''' <summary>
    ''' Maps a payment code to the header's CODIGO_AUTO, which is the key the PAGAMENTO_AUTO_FORN_LN
    ''' lines use, as the subqueries in Print_Pagamento and Apaga_Pagamento also show.
    ''' </summary>
    Private Function GetCodigoAuto(ByVal CodDoc As String)
        Dim cnn As SqlClient.SqlConnection = Nothing
        Dim msgSQL As String = String.Empty
        Dim result As String = String.Empty

        Dim connectionString As [String] = My.Settings.BrirobexConnectionString
        Try
            'define a nova ligação
            cnn = New SqlClient.SqlConnection(connectionString)
            'criar comando sql
            Dim SQLcmd As New SqlClient.SqlCommand

            With SQLcmd
                .CommandType = CommandType.Text
                .CommandText = "SELECT CODIGO_AUTO FROM PAGAMENTO_AUTO_FORN_CB WHERE CODIGO = @Codigo"
                .Parameters.AddWithValue("@Codigo", If(CodDoc, String.Empty))
                .Connection = cnn
            End With
            'abrir ligação
            cnn.Open()
            ' When CODIGO_AUTO is NULL, CStr throws on DBNull; the Catch shows the message and the
            ' function returns the empty string it started with.
            result = CStr(SQLcmd.ExecuteScalar())
        Catch ex As Exception
            BrirobexComponents.MessageBox.Show("Erro ao verificar codigo automático!", "" & Application.ProductName & "",
                                            MessageBoxButtons.OK,
                                            MessageBoxIcon.Exclamation)
        Finally
            'fechar ligação
            cnn.Close()
        End Try
        Return result
    End Function
    ''' <summary>
    ''' Marks a document as fully settled: LIQUIDADO becomes 1 and VPENDENTE 0, and the current
    ''' payment code and the user shown in Principal.lblUser are recorded.
    ''' </summary>
    Private Sub Liquida_Documento(ByVal CodDoc As String)

        Dim cnn As SqlClient.SqlConnection = Nothing
        Dim msgSQL As String = String.Empty
        Dim rowsaffected As String
        Dim SQLcmd As SqlClient.SqlCommand
        Dim connectionString As [String] = My.Settings.BrirobexConnectionString
        Try
            'define a nova ligação
            cnn = New SqlClient.SqlConnection(connectionString)
            'criar comando sql
            SQLcmd = New SqlClient.SqlCommand
            With SQLcmd
                .CommandType = CommandType.Text
                ' GETDATE runs on the database server, so DATAPAGO follows the server clock rather
                ' than the workstation clock.
                .CommandText = "UPDATE DOCUMENTO_CB SET LIQUIDADO = 1, VPENDENTE = 0, CODPAGAMENTO = @CodPagamento," _
                & " PAGOPOR = @PagoPor, DATAPAGO = (SELECT GETDATE()) WHERE CODIGO = @Codigo"
                .Parameters.AddWithValue("@CodPagamento", CodigoTextBox.Text)
                .Parameters.AddWithValue("@PagoPor", Principal.lblUser.Text)
                .Parameters.AddWithValue("@Codigo", If(CodDoc, String.Empty))
                .Connection = cnn
            End With
            'abrir ligação
            cnn.Open()
            rowsaffected = SQLcmd.ExecuteNonQuery()
        Catch ex As Exception
            BrirobexComponents.MessageBox.Show("Erro ao actualizar documento liquidado!", "" & Application.ProductName & "",
                                            MessageBoxButtons.OK,
                                            MessageBoxIcon.Exclamation)
        Finally
            'fechar ligação
            cnn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Records a partial payment. It stores the remaining amount along with the payment code, user
    ''' and date, and leaves LIQUIDADO as it is.
    ''' </summary>
    Private Sub Actualiza_Pendente_Documento(ByVal CodDoc As String, ByVal VPend As String)

        Dim cnn As SqlClient.SqlConnection = Nothing
        Dim msgSQL As String = String.Empty
        Dim rowsaffected As String
        Dim SQLcmd As SqlClient.SqlCommand
        Dim connectionString As [String] = My.Settings.BrirobexConnectionString
        Try
            'define a nova ligação
            cnn = New SqlClient.SqlConnection(connectionString)
            'criar comando sql
            SQLcmd = New SqlClient.SqlCommand
            With SQLcmd
                .CommandType = CommandType.Text
                .CommandText = "UPDATE DOCUMENTO_CB SET VPENDENTE = @VPendente," _
                & " CODPAGAMENTO = @CodPagamento, PAGOPOR = @PagoPor, DATAPAGO = (SELECT GETDATE()) WHERE CODIGO = @Codigo"
                ' Commas become points and minus signs are removed, so "-35,20" is stored as
                ' "35.20": only the size of the amount is kept.
                .Parameters.AddWithValue("@VPendente", VPend.Replace(",", ".").Replace("-", ""))
                .Parameters.AddWithValue("@CodPagamento", CodigoTextBox.Text)
                .Parameters.AddWithValue("@PagoPor", Principal.lblUser.Text)
                .Parameters.AddWithValue("@Codigo", If(CodDoc, String.Empty))
                .Connection = cnn
            End With
            'abrir ligação
            cnn.Open()
            rowsaffected = SQLcmd.ExecuteNonQuery()
        Catch ex As Exception
            BrirobexComponents.MessageBox.Show("Erro ao actualizar valor pendente!", "" & Application.ProductName & "",
                                            MessageBoxButtons.OK,
                                            MessageBoxIcon.Exclamation)
        Finally
            'fechar ligação
            cnn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Turns a document back to unsettled with the given pending amount. CODPAGAMENTO, PAGOPOR and
    ''' DATAPAGO are left as they were.
    ''' </summary>
    Private Sub NAO_Liquida_Documento(ByVal CodDoc As String, ByVal VPend As String)

        Dim cnn As SqlClient.SqlConnection = Nothing
        Dim msgSQL As String = String.Empty
        Dim rowsaffected As String
        Dim SQLcmd As SqlClient.SqlCommand
        Dim connectionString As [String] = My.Settings.BrirobexConnectionString
        Try
            'define a nova ligação
            cnn = New SqlClient.SqlConnection(connectionString)
            'criar comando sql
            SQLcmd = New SqlClient.SqlCommand
            With SQLcmd
                .CommandType = CommandType.Text

                .CommandText = "UPDATE DOCUMENTO_CB SET LIQUIDADO = 0, VPendente = @VPendente WHERE CODIGO = @Codigo"
                ' Same normalisation as in Actualiza_Pendente_Documento: "-12,00" becomes "12.00".
                .Parameters.AddWithValue("@VPendente", VPend.Replace(",", ".").Replace("-", ""))
                .Parameters.AddWithValue("@Codigo", If(CodDoc, String.Empty))

                .Connection = cnn
            End With
            'abrir ligação
            cnn.Open()
            'executar comando para actualizar 
            rowsaffected = SQLcmd.ExecuteNonQuery()
        Catch ex As Exception
            BrirobexComponents.MessageBox.Show("Erro ao actualizar documento não liquidado!", "" & Application.ProductName & "",
                                            MessageBoxButtons.OK,
                                            MessageBoxIcon.Exclamation)
        Finally
            'fechar ligação
            cnn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Adds one to the counter of the given document type. The increment happens inside one UPDATE
    ''' statement, so the read and the write are not separate round trips.
    ''' </summary>
    Private Function Actualizar_Contador_Documento(ByVal TipoDoc As String)
        Dim cnn As SqlClient.SqlConnection = Nothing
        Dim msgSQL As String = String.Empty
        Dim result As String = String.Empty

        Dim connectionString As [String] = My.Settings.BrirobexConnectionString
        Try
            'define a nova ligação
            cnn = New SqlClient.SqlConnection(connectionString)
            'criar comando sql
            Dim SQLcmd As New SqlClient.SqlCommand
            With SQLcmd
                .CommandType = CommandType.Text
                .CommandText = "UPDATE TIPOS_DOCUMENTOS SET CONTADOR = CONTADOR + 1  WHERE CODIGO = @Codigo"
                .Parameters.AddWithValue("@Codigo", If(TipoDoc, String.Empty))
                .Connection = cnn
            End With
            cnn.Open()
            ' ExecuteScalar still runs the UPDATE, but an UPDATE returns no result set, so the
            ' value returned here does not carry the new counter.
            result = CStr(SQLcmd.ExecuteScalar())

        Catch ex As Exception
            BrirobexComponents.MessageBox.Show("Erro ao actualizar valor do contador do documento!", "" & Application.ProductName & "",
                                            MessageBoxButtons.OK,
                                            MessageBoxIcon.Exclamation)
        Finally
            'fechar ligação
            cnn.Close()
        End Try
        Return result
    End Function
    ''' <summary>
    ''' The print dialog is shown with the copy count already filled in, so the user can still
    ''' change the printer or the number of copies; the function always returns 0.
    ''' </summary>
    Private Function Imprime_Ordens(ByVal NCopies As Integer)
        report.PrintSettings.ShowDialog = True
        report.PrintSettings.Copies = NCopies
        report.Print()
        Return 0
    End Function
    ''' <summary>
    ''' Does nothing when the header grid has no rows. Otherwise the checked radio button picks the
    ''' template file in the My.Settings.Reports folder; Modelo stays empty if none of the eight
    ''' buttons is checked.
    ''' </summary>
    Private Sub Print_Pagamento(ByVal Logotipo As String)
        If PAGAMENTO_AUTO_Cli_CBDataGridView.RowCount <> 0 Then

            Dim Modelo As String = String.Empty
            Dim Report_Name As String = String.Empty
            If ChequeRadioButton.Checked = True Then
                Modelo = My.Settings.Reports.ToString & "\Pagamentos_Auto_FORN_Cheque.frx"

            ElseIf NumerarioRadioButton.Checked = True Then
                Modelo = My.Settings.Reports.ToString & "\Pagamentos_Auto_FORN_Nume.frx"

            ElseIf TransferenciaRadioButton.Checked = True Then
                Modelo = My.Settings.Reports.ToString & "\Pagamentos_Auto_FORN_Transf.frx"

            ElseIf LetrasRadioButton.Checked = True Then
                Modelo = My.Settings.Reports.ToString & "\Pagamentos_Auto_FORN_Letras.frx"
            ElseIf DebitoRadioButton.Checked = True Then
                Modelo = My.Settings.Reports.ToString & "\Pagamentos_Auto_FORN_DBConta.frx"
            ElseIf ENCCONTASRadioButton.Checked = True Then
                Modelo = My.Settings.Reports.ToString & "\Pagamentos_Auto_FORN_ECContas.frx"
            ElseIf PgPContaRadioButton.Checked = True Then
                Modelo = My.Settings.Reports.ToString & "\Pagamentos_Auto_FORN_PgConta.frx"
            ElseIf MultibancoRadioButton.Checked = True Then
                Modelo = My.Settings.Reports.ToString & "\Pagamentos_Auto_FORN_MBanco.frx"
            End If
            ' The payment comes from the CodPag cell of the header grid's current row, so a
            ' current row must exist.
            Dim CodPagamento As String = PAGAMENTO_AUTO_Cli_CBDataGridView.CurrentRow.Cells("CodPag").Value.ToString
            ' strSQL is a form-level field and is overwritten here.
            strSQL = "SELECT * FROM PAGAMENTO_AUTO_FORN_CB WHERE Codigo = @Codigo"
            report.Load(Modelo)
            ' Every connection stored in the template is pointed at the application's database, so
            ' the connection string saved inside the .frx file is never used.
            For i As Integer = 0 To report.Dictionary.Connections.Count - 1
                report.Dictionary.Connections(i).ConnectionString = My.Settings.BrirobexConnectionString
            Next
            ' The names passed to GetDataSource must match the data sources defined in the
            ' template.
            Dim dsCB As FastReport.Data.TableDataSource = DirectCast(report.GetDataSource("PAGAMENTO_AUTO_FORN_CB"), FastReport.Data.TableDataSource)
            dsCB.SelectCommand = strSQL
            Define_Parametro_Codigo(dsCB, CodPagamento)
            Dim dsLN As FastReport.Data.TableDataSource = DirectCast(report.GetDataSource("PAGAMENTO_AUTO_FORN_LN"), FastReport.Data.TableDataSource)
            ' Lines are keyed by the header's CODIGO_AUTO, so the subquery turns the payment code
            ' into that key, just as GetCodigoAuto does.
            dsLN.SelectCommand =
"SELECT * FROM PAGAMENTO_AUTO_FORN_LN WHERE CODIGO = (SELECT CODIGO_AUTO FROM PAGAMENTO_AUTO_FORN_CB WHERE CODIGO = @Codigo)"
            ' Both data sources get their own @Codigo parameter holding the same payment code.
            Define_Parametro_Codigo(dsLN, CodPagamento)

            Dim w As New Watermark()
            ' With "CL" the watermark is the image returned by Get_Imagem_Doc; any other value
            ' uses the FBranco resource image.
            If Logotipo = "CL" Then
                w.Image = Get_Imagem_Doc()
            Else
                w.Image = My.Resources.FBranco
            End If
            ' Only the template's first page receives the watermark, and Stretch scales the image
            ' to the page.
            DirectCast(report.Pages(0), FastReport.ReportPage).Watermark = w
            w.Enabled = True
            w.ImageSize = FastReport.WatermarkImageSize.Stretch
            ' Config.PreviewSettings is a global FastReport setting, so this set of buttons also
            ' applies to later previews in the same process.
            Config.PreviewSettings.Buttons = FastReport.PreviewButtons.Print Or
            FastReport.PreviewButtons.Open Or
            FastReport.PreviewButtons.Save Or
            FastReport.PreviewButtons.Email Or
            FastReport.PreviewButtons.Find Or
            FastReport.PreviewButtons.Zoom Or
            FastReport.PreviewButtons.Outline Or
            FastReport.PreviewButtons.PageSetup Or
            FastReport.PreviewButtons.Edit Or
            FastReport.PreviewButtons.Watermark Or
            FastReport.PreviewButtons.Navigator Or
            FastReport.PreviewButtons.Close Or
            FastReport.PreviewButtons.Design
            report.Show()
            If BrirobexComponents.MessageBox.Show("Deseja imprimir os documentos?", "" & Application.ProductName & "",
                MessageBoxButtons.YesNo,
                MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                ' The copy count is read from the TIPOS_DOCUMENTOS row with code "27"; if that
                ' lookup fails, GetNCopiasDoc returns 0.
                Imprime_Ordens(GetNCopiasDoc("27"))
            End If
        End If
    End Sub
    Private Sub Define_Parametro_Codigo(ByVal ds As FastReport.Data.TableDataSource, ByVal Codigo As String)
        Dim p As New FastReport.Data.CommandParameter()
        p.Name = "@Codigo"
        p.DataType = CInt(SqlDbType.NVarChar)
        p.Value = If(Codigo, String.Empty)
        ds.Parameters.Clear()
        ds.Parameters.Add(p)
    End Sub
    ''' <summary>
    ''' Reads COMPANYNAME from EMPRESA. ExecuteScalar gives the first column of the first row, and
    ''' an empty string is returned when the query throws.
    ''' </summary>
    Public Function Verifica_Empresa()
        Dim cnn As SqlClient.SqlConnection = Nothing
        Dim msgSQL As String = String.Empty
        Dim msgRetorno As String = String.Empty

        Dim connectionString As [String] = My.Settings.BrirobexConnectionString
        Try
            'define a nova ligação
            cnn = New SqlClient.SqlConnection(connectionString)
            'criar comando sql
            Dim SQLcmd As New SqlClient.SqlCommand
            With SQLcmd
                .CommandType = CommandType.Text
                .CommandText = "SELECT COMPANYNAME FROM EMPRESA"
                .Connection = cnn
            End With
            'abrir ligação
            cnn.Open()
            msgRetorno = CStr(SQLcmd.ExecuteScalar())

        Catch ex As Exception
            BrirobexComponents.MessageBox.Show("Erro ao verificar empresa actual!", "" & Application.ProductName & "",
                                            MessageBoxButtons.OK,
                                            MessageBoxIcon.Exclamation)
        Finally
            'fechar ligação
            cnn.Close()
        End Try
        Return msgRetorno
    End Function
    ''' <summary>
    ''' Returns NCOPIAS for the given document type. When no row matches, ExecuteScalar gives
    ''' Nothing and CInt turns it into 0. A NULL value makes CInt throw, and the Catch then leaves
    ''' the result at 0.
    ''' </summary>
    Private Function GetNCopiasDoc(ByVal TipoDoc As String)
        Dim cnn As SqlClient.SqlConnection = Nothing
        Dim msgSQL As String = String.Empty
        Dim result As Integer = 0

        Dim connectionString As [String] = My.Settings.BrirobexConnectionString
        Try
            'define a nova ligação
            cnn = New SqlClient.SqlConnection(connectionString)
            'criar comando sql
            Dim SQLcmd As New SqlClient.SqlCommand

            With SQLcmd
                .CommandType = CommandType.Text
                .CommandText = "SELECT NCOPIAS FROM TIPOS_DOCUMENTOS WHERE CODIGO = @Codigo"
                .Parameters.AddWithValue("@Codigo", If(TipoDoc, String.Empty))
                .Connection = cnn
            End With
            'abrir ligação
            cnn.Open()
            'executar comando para ler o número de cópias do tipo de documento
            result = CInt(SQLcmd.ExecuteScalar())
        Catch ex As Exception
            BrirobexComponents.MessageBox.Show("Erro ao verificar valor do contador do documento!", "" & Application.ProductName & "",
                                            MessageBoxButtons.OK,
                                            MessageBoxIcon.Exclamation)
        Finally
            'fechar ligação
            cnn.Close()
        End Try
        Return result
    End Function
    ''' <summary>
    ''' These three menu items act as one exclusive choice of search mode that
    ''' txtPesquisa_TextChanged reads.
    ''' </summary>
    Private Sub NomeToolStripMenuItem1_Click(sender As System.Object, e As System.EventArgs) Handles NomeToolStripMenuItem1.Click
        NomeToolStripMenuItem1.Checked = True
        CódigoToolStripMenuItem1.Checked = False
        NIFToolStripMenuItem1.Checked = False
    End Sub
    Private Sub CódigoToolStripMenuItem1_Click(sender As System.Object, e As System.EventArgs) Handles CódigoToolStripMenuItem1.Click
        NomeToolStripMenuItem1.Checked = False
        CódigoToolStripMenuItem1.Checked = True
        NIFToolStripMenuItem1.Checked = False
    End Sub
    Private Sub NIFToolStripMenuItem1_Click(sender As System.Object, e As System.EventArgs) Handles NIFToolStripMenuItem1.Click
        NomeToolStripMenuItem1.Checked = False
        CódigoToolStripMenuItem1.Checked = False
        NIFToolStripMenuItem1.Checked = True
    End Sub
    ''' <summary>
    ''' Empty text reloads every header row. In name mode the text is wrapped in wildcards, so
    ''' "Silva" becomes "%Silva%" and matches any supplier name containing it. In code or NIF mode
    ''' nothing is reloaded and the grid stays as it was.
    ''' </summary>
    Private Sub txtPesquisa_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtPesquisa.TextChanged
        If txtPesquisa.Text.Length = 0 Then
            PAGAMENTO_AUTO_FORN_CBTableAdapter.Fill(BrirobexDataSet.PAGAMENTO_AUTO_FORN_CB)

        ElseIf NomeToolStripMenuItem1.Checked = True Then
            PAGAMENTO_AUTO_FORN_CBTableAdapter.Pesquisa_Nome_Fornecedor(BrirobexDataSet.PAGAMENTO_AUTO_FORN_CB, "%" & txtPesquisa.Text & "%")

        ElseIf CódigoToolStripMenuItem1.Checked = True Then


        ElseIf NIFToolStripMenuItem1.Checked = True Then


        End If
    End Sub
    ''' <summary>
    ''' A debit payment has no cheque number but needs a bank and an account number, so only those
    ''' two fields are left editable.
    ''' </summary>
    Private Sub DebitoRadioButton_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles DebitoRadioButton.CheckedChanged
        If DebitoRadioButton.Checked = True Then
            Num_ChequeTextBox.ReadOnly = True
            BancoComboBox.Enabled = True
            Num_Conta_TrfTextBox.ReadOnly = False
        End If
    End Sub
    ''' <summary>
    ''' For this payment type the cheque number, bank and account fields are all locked.
    ''' </summary>
    Private Sub ENCCONTASRadioButton_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles ENCCONTASRadioButton.CheckedChanged
        If ENCCONTASRadioButton.Checked = True Then
            Num_ChequeTextBox.ReadOnly = True
            BancoComboBox.Enabled = False
            Num_Conta_TrfTextBox.ReadOnly = True
        End If
    End Sub
    ''' <summary>
    ''' Reloads both the header and line tables so the two grids show the current database state.
    ''' </summary>
    Private Sub ToolStripButton7_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripButton7.Click
        PAGAMENTO_AUTO_FORN_CBTableAdapter.Fill(BrirobexDataSet.PAGAMENTO_AUTO_FORN_CB)
        PAGAMENTO_AUTO_FORN_LNTableAdapter.Fill(BrirobexDataSet.PAGAMENTO_AUTO_FORN_LN)
    End Sub
    Private Sub ToolStripButton6_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripButton6.Click
        If PAGAMENTO_AUTO_Cli_CBDataGridView.RowCount <> 0 Then
            ' The de-DE and fr-FR cases show the Portuguese text. Any other language value leaves
            ' msg holding whatever the form-level field last held.
            Select Case My.Settings.idioma
                Case "de-DE"
                    msg = "Deseja apagar o pagamento seleccionado?"
                Case "fr-FR"
                    msg = "Deseja apagar o pagamento seleccionado?"
                Case "en-EN"
                    msg = "Do you wish to delete the selected payment?"
                Case "pt-PT"
                    msg = "Deseja apagar o pagamento seleccionado?"
            End Select
            If BrirobexComponents.MessageBox.Show(msg, "" & Application.ProductName & "",
                MessageBoxButtons.YesNo,
                MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                Dim resultado As DialogResult
                Dim PassWid As New Delete_Pass
                resultado = PassWid.ShowDialog
                ' The payment is deleted only if the Delete_Pass dialog returns OK; the dialog is
                ' disposed on both branches.
                If resultado = DialogResult.OK Then

                    ' Each row in the lines grid sends its CodRecFor document back to unsettled,
                    ' using the value in cell index 4 as the pending amount. This has to happen
                    ' before Apaga_Pagamento, because the line rows are gone after it.
                    For i As Integer = 0 To PAGAMENTO_AUTO_Cli_LNDataGridView.RowCount - 1
                        Dim CodNaoPagos As String = PAGAMENTO_AUTO_Cli_LNDataGridView.Rows(i).Cells(4).Value.ToString
                        NAO_Liquida_Documento(PAGAMENTO_AUTO_Cli_LNDataGridView.Rows(i).Cells("CodRecFor").Value.ToString, PAGAMENTO_AUTO_Cli_LNDataGridView.Rows(i).Cells(4).Value.ToString)
                    Next
                    ' Deletes the payment that is current in the header grid, then refills both
                    ' adapters so the grids drop it.
                    Apaga_Pagamento(PAGAMENTO_AUTO_Cli_CBDataGridView.CurrentRow.Cells("CodPag").Value.ToString)
                    PAGAMENTO_AUTO_FORN_CBTableAdapter.Fill(BrirobexDataSet.PAGAMENTO_AUTO_FORN_CB)

                    PAGAMENTO_AUTO_FORN_LNTableAdapter.Fill(BrirobexDataSet.PAGAMENTO_AUTO_FORN_LN)
                    PassWid.Dispose()
                Else
                    PassWid.Dispose()
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Deletes the lines first, because their subquery finds them through the header's CODIGO_AUTO
    ''' and would match nothing once the header row is gone. The two deletes are separate
    ''' statements, so if the second fails the lines are already removed.
    ''' </summary>
    Private Function Apaga_Pagamento(Cod As String)
        Dim ConStr As String = My.Settings.BrirobexConnectionString
        Dim SqlCon As SqlClient.SqlConnection = Nothing
        Try

            SqlCon = New SqlClient.SqlConnection(ConStr)
            Dim CmdStr As SqlClient.SqlCommand = New SqlClient.SqlCommand With {
           .CommandType = CommandType.Text,
           .CommandText = "DELETE FROM PAGAMENTO_AUTO_FORN_LN WHERE CODIGO = (SELECT CODIGO_AUTO FROM PAGAMENTO_AUTO_FORN_CB WHERE CODIGO = @Codigo)",
           .Connection = SqlCon
       }
            CmdStr.Parameters.AddWithValue("@Codigo", If(Cod, String.Empty))
            SqlCon.Open()

            Dim rows As Object = CmdStr.ExecuteNonQuery()
            CmdStr.CommandType = CommandType.Text
            ' The same command object and its @Codigo parameter are reused for the header delete.
            CmdStr.CommandText = "DELETE FROM PAGAMENTO_AUTO_FORN_CB WHERE CODIGO = @Codigo"
            CmdStr.Connection = SqlCon

            rows = CmdStr.ExecuteNonQuery()

        Catch ex As Exception
            BrirobexComponents.MessageBox.Show("Erro ao apagar pagamento!", "" & Application.ProductName & "",
                                      MessageBoxButtons.OK,
                                      MessageBoxIcon.Exclamation)
        Finally
            SqlCon.Close()

            ' Because this runs in Finally, the reminder appears after both success and failure;
            ' no counter is decremented here.
            BrirobexComponents.MessageBox.Show("Não esquecer de actualizar contadores!", "" & Application.ProductName & "",
                                      MessageBoxButtons.OK,
                                      MessageBoxIcon.Exclamation)
        End Try
        Return 0
    End Function


    ''' <summary>
    ''' When a cell edit starts, the cell's current value is kept in the form field ValorP and added
    ''' back to the pending amount, rounded to two places. For example, a pending amount of 100,00
    ''' and a cell value of 25,5 give 125,5 (CDbl and the text conversion follow the current
    ''' culture). ToolStripButton2 is disabled while the edit is open.
    ''' </summary>
    Private Sub DataGridView1_CellBeginEdit(sender As Object, e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles DataGridView1.CellBeginEdit
        ValorP = DataGridView1.CurrentCell.Value()
        VPendente.Text = Math.Round(CDbl(VPendente.Text) + ValorP, 2, MidpointRounding.AwayFromZero)
        ToolStripButton2.Enabled = False
    End Sub

End Class
