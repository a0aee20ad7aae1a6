' Creates, edits and saves customer automatic payment receipts on this form. The new-document
' button loads the selected client's open documents into an allocation grid. The save button
' checks the payment details, writes the header through the bound table adapter, writes one line
' per paid document, and then settles or reduces each of those documents. Receipt codes join the
' type-26 abbreviation, the two-digit year and that type's counter, skipping any code already in
' the header table. EditRec picks the save path: False after the new-document button, True after
' double-clicking an existing header. codauto must be set before lines are copied, and each query
' opens its own connection and closes it in Finally.
Imports System.Data.SqlClient

Partial Public Class Pagamentos_Automaticos_ClientesNew_OLD
    Inherits DevComponents.DotNetBar.Office2007Form

#Region "FUnções"

    ''' <summary>
    ''' Builds the next free receipt code for document type 26 and keeps raising the counter until
    ''' no header has that code. Example: abbreviation "AB" and counter "7" give "AB yy/7", where yy
    ''' is the year; if that code exists, Val("7") + 1 tries "AB yy/8". The counter in
    ''' TIPOS_DOCUMENTOS is only read here. Actualizar_Contador_Documento is called later, after the
    ''' header has been saved.
    ''' </summary>
    Private Function Criar_Codigo_Pagamento()

        Dim Codigo As String = ""
        Dim Contador_Doc As String = String.Empty
        Dim Abrev_Doc As String = String.Empty
        Dim existe As Boolean = True

        existe = True

        Contador_Doc = GetContadorDocumento("26")
        Abrev_Doc = GetAbrevDocumento("26")

        Do While existe

            ' Substring(2, 2) keeps the last two digits of the four-digit year.
            Codigo = Abrev_Doc & " " & DateTime.Now.Year.ToString().Substring(2, 2) & "/" & Contador_Doc.ToString
            ' If the check fails its error is passed on, so no candidate is returned.
            existe = VerificaCodigoDocumento(Codigo)

            If existe = True Then
                ' Val turns an empty counter into 0, so the next try after an empty counter is 1.
                Contador_Doc = (Val(Contador_Doc) + 1).ToString
            End If

        Loop

        Return Codigo

    End Function

    ''' <summary>
    ''' Returns True when a receipt header with this code already exists. On any error it shows a
    ''' message and passes the error on.
    ''' </summary>
    Private Function VerificaCodigoDocumento(ByVal CodDocumento As String)

        Dim sqlConnection1 As SqlConnection = Nothing
        Dim Existe As Boolean = True
        Dim myConnString As String = My.Settings.BrirobexConnectionString

        Try
            sqlConnection1 = New SqlConnection(myConnString)

            Dim cmd As New SqlCommand
            cmd.CommandType = CommandType.Text
            cmd.CommandText = "SELECT COUNT(*) " & _
                    "FROM PAGAMENTO_AUTO_CLI_CB WHERE CODIGO = @Codigo"
            ' A Nothing code is sent as an empty string rather than as a missing parameter.
            cmd.Parameters.AddWithValue("@Codigo", If(CodDocumento, String.Empty))
            cmd.Connection = sqlConnection1

            sqlConnection1.Open()

            Dim x As Integer = cmd.ExecuteScalar

            If x > 0 Then
                Existe = True
            Else
                Existe = False
            End If

        Catch ex As Exception

            BrirobexComponents.MessageBox.Show("Erro ao verificar codigo do documento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

            Existe = False
            Throw

        Finally
            sqlConnection1.Close()
        End Try

        Return Existe

    End Function

    ''' <summary>
    ''' Reads the ABREVIATURA of one TIPOS_DOCUMENTOS row. Unlike VerificaCodigoDocumento, a failure
    ''' is shown and then swallowed, so the caller gets an empty string and builds a code with no
    ''' abbreviation.
    ''' </summary>
    Private Function GetAbrevDocumento(ByVal TipoDoc As String)

        Dim sqlConnection1 As SqlConnection = Nothing
        Dim Abreviatura As String = String.Empty

        Dim myConnString As String = My.Settings.BrirobexConnectionString

        Try

            sqlConnection1 = New SqlConnection(myConnString)

            Dim cmd As New SqlCommand
            cmd.CommandType = CommandType.Text
            cmd.CommandText = "SELECT ABREVIATURA " & _
                        "FROM TIPOS_DOCUMENTOS WHERE CODIGO = @Codigo"
            cmd.Parameters.AddWithValue("@Codigo", If(TipoDoc, String.Empty))

            cmd.Connection = sqlConnection1
            sqlConnection1.Open()
            ' When no row matches, ExecuteScalar returns Nothing, and that is what the function
            ' returns.
            Abreviatura = cmd.ExecuteScalar

        Catch ex As Exception
            BrirobexComponents.MessageBox.Show("Erro ao verificar abreviatura do tipo de documento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

        Finally
            sqlConnection1.Close()
        End Try

        Return Abreviatura

    End Function

    ''' <summary>
    ''' Reads CONTADOR for the document type as text. Errors are shown and swallowed, which leaves
    ''' an empty string; Criar_Codigo_Pagamento treats that as 0 when it has to increment.
    ''' </summary>
    Private Function GetContadorDocumento(ByVal TipoDoc As String)

        Dim sqlConnection1 As SqlConnection = Nothing
        Dim Contador As String = String.Empty

        Dim myConnString As String = My.Settings.BrirobexConnectionString

        Try

            sqlConnection1 = New SqlConnection(myConnString)

            Dim cmd As New SqlCommand
            cmd.CommandType = CommandType.Text
            cmd.CommandText = "SELECT CONTADOR " & _
                        "FROM TIPOS_DOCUMENTOS WHERE CODIGO = @Codigo"
            cmd.Parameters.AddWithValue("@Codigo", If(TipoDoc, String.Empty))

            cmd.Connection = sqlConnection1
            sqlConnection1.Open()
            Contador = cmd.ExecuteScalar

        Catch ex As Exception
            BrirobexComponents.MessageBox.Show("Erro ao verificar valor do contador do documento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

        Finally
            sqlConnection1.Close()
        End Try

        Return Contador

    End Function

#End Region

    ''' <summary>
    ''' Starts a new receipt for the client selected in CLIENTESDataGridView, which must have a
    ''' current row. It loads one allocation row for each open document in DGDocs. EditRec = False
    ''' sends the later save down the new-record path.
    ''' </summary>
    Private Sub ToolStripButton5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton5.Click

        Panel2.Visible = True

        EditRec = False
        ToolStripButton2.Enabled = True
        ToolStripButton5.Enabled = False
        Data_EmissaoDateTimePicker.Enabled = True

        DataGridView1.Visible = True

        Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - Novo Documento")

        ' AddNew creates the header row that the bound boxes fill and that the save button commits
        ' with EndEdit and Update.
        Me.PAGAMENTO_AUTO_CLI_CBBindingSource.AddNew()


        ' Clearing drops rows from any earlier receipt, so only this client's open documents are
        ' listed.
        DataGridView1.Rows.Clear()

        Cod_FornecedorTextBox.Text = CLIENTESDataGridView.CurrentRow.Cells("CodCli").Value.ToString()
        Nome_FornecedorTextBox.Text = CLIENTESDataGridView.CurrentRow.Cells("NomeCli").Value.ToString

        Data_EmissaoDateTimePicker.Value = System.DateTime.Today.ToString

        Me.PAGAMENTO_AUTO_Cli_LNDataGridView.Visible = False

        For i = 0 To DGDocs.RowCount - 1

            DataGridView1.Rows.Add()

            ' Each row starts with nothing paid: Pagamento and VDesconto are 0, ValorRec, VFinal
            ' and VFinal2 take the outstanding Divida, and VDocumento takes the full Valor.
            ' Example: Valor 100 and Divida 40 give VDocumento 100 and 40 in the other three
            ' columns.
            DataGridView1.Rows(DataGridView1.RowCount - 1).Cells("CodRecibo").Value = DGDocs.Rows(i).Cells("Documento").Value
            DataGridView1.Rows(DataGridView1.RowCount - 1).Cells("Dat_Pagamento").Value = DGDocs.Rows(i).Cells("Emissao").Value
            DataGridView1.Columns("Dat_Pagamento").DefaultCellStyle.Format = "d"
            DataGridView1.Rows(DataGridView1.RowCount - 1).Cells("ValorRec").Value = DGDocs.Rows(i).Cells("Divida").Value
            DataGridView1.Columns("ValorRec").DefaultCellStyle.Format = "C3"
            DataGridView1.Rows(DataGridView1.RowCount - 1).Cells("VDesconto").Value = 0
            DataGridView1.Columns("VDesconto").DefaultCellStyle.Format = "C3"
            DataGridView1.Rows(DataGridView1.RowCount - 1).Cells("Tipo_Doc").Value = DGDocs.Rows(i).Cells("Tipo_Doc").Value
            DataGridView1.Rows(DataGridView1.RowCount - 1).Cells("Pagamento").Value = 0
            DataGridView1.Rows(DataGridView1.RowCount - 1).Cells("VFinal").Value = DGDocs.Rows(i).Cells("Divida").Value
            DataGridView1.Columns("VFinal").DefaultCellStyle.Format = "C3"
            DataGridView1.Rows(DataGridView1.RowCount - 1).Cells("VFinal2").Value = DGDocs.Rows(i).Cells("Divida").Value
            DataGridView1.Columns("VFinal2").DefaultCellStyle.Format = "C3"
            DataGridView1.Rows(DataGridView1.RowCount - 1).Cells("VDocumento").Value = DGDocs.Rows(i).Cells("Valor").Value
            DataGridView1.Columns("VDocumento").DefaultCellStyle.Format = "C3"

        Next

        ' The earlier credit is shown with a decimal comma. The test below compares text, so only
        ' exactly "0" counts as no credit. While there is credit, the payment box is locked and
        ' the unlock button is shown.
        Credito.Text = Get_Credito_Anterior(Cod_FornecedorTextBox.Text).ToString.Replace(".", ",")

        If Credito.Text <> "0" Then

            Valor_PagamentoTextBox.ReadOnly = True
            BtnValorPagamentoUnlock.Visible = True

        End If

        ' Payment and allocated amount start at zero, and the payment box is selected so the user
        ' can type over it.
        Valor_PagamentoTextBox.Text = "0"
        VAtribuido.Text = "0"

        Valor_PagamentoTextBox.SelectAll()
        Valor_PagamentoTextBox.Focus()

        DataGridView1.Columns("ValorRec").ReadOnly = True
        DataGridView1.Visible = True

    End Sub

    ''' <summary>
    ''' Writes grid row i as one PAGAMENTO_AUTO_CLI_LN line under the key held in codauto, so
    ''' GetLastCodigo must have set codauto first. On success, the document code and ", " are
    ''' appended to DocumentosTextBox, and the save routine trims the last separator.
    ''' </summary>
    Private Function Copiar_Linhas_Pagamento(ByVal i As Integer)

        Dim myConnString As String = My.Settings.BrirobexConnectionString
        Dim cmd1 As SqlCommand
        Dim sqlConnection1 As SqlConnection = Nothing

        Try

            sqlConnection1 = New SqlConnection(myConnString)
            cmd1 = New SqlCommand()

            With cmd1
                .CommandType = CommandType.Text
                ' CONVERT style 105 reads the date text in day-month-year order.
                .CommandText = "INSERT INTO PAGAMENTO_AUTO_CLI_LN (Codigo, Cod_Recibo, Data_Pagamento, Valor_Recibo,VPendente,VDesconto,VPago,VRemanescente) " & _
                               "VALUES (@Codigo, @Cod_Recibo, CONVERT(datetime, @Data_Pagamento, 105), @Valor_Recibo, @VPendente, @VDesconto, @VPago, @VRemanescente)"
                .Parameters.AddWithValue("@Codigo", codauto.ToString())
                .Parameters.AddWithValue("@Cod_Recibo", DataGridView1.Rows(i).Cells("CodRecibo").Value.ToString())
                .Parameters.AddWithValue("@Data_Pagamento", DataGridView1.Rows(i).Cells("Dat_Pagamento").Value.ToString())
                ' Amounts go in as text. The cell value is turned into a string, the decimal comma
                ' becomes a dot, and spaces and the euro sign are removed, so 12,5 is sent as 12.5
                ' for SQL Server to convert.
                .Parameters.AddWithValue("@Valor_Recibo", DataGridView1.Rows(i).Cells("VDocumento").Value.ToString().Replace(",", ".").Replace(" ", "").Replace("€", ""))
                .Parameters.AddWithValue("@VPendente", DataGridView1.Rows(i).Cells("ValorRec").Value.ToString().Replace(",", ".").Replace(" ", "").Replace("€", ""))
                .Parameters.AddWithValue("@VDesconto", DataGridView1.Rows(i).Cells("VDesconto").Value.ToString().Replace(",", ".").Replace(" ", "").Replace("€", ""))
                .Parameters.AddWithValue("@VPago", DataGridView1.Rows(i).Cells("Pagamento").Value.ToString().Replace(",", ".").Replace(" ", "").Replace("€", ""))
                .Parameters.AddWithValue("@VRemanescente", DataGridView1.Rows(i).Cells("VFinal2").Value.ToString().Replace(",", ".").Replace(" ", "").Replace("€", ""))
                .Connection = sqlConnection1
            End With

            sqlConnection1.Open()

            cmd1.ExecuteNonQuery()

            DocumentosTextBox.Text = DocumentosTextBox.Text & DataGridView1.Rows(i).Cells("CodRecibo").Value.ToString() & ", "

        Catch ex As Exception
            ' The error is shown and logged with its message, and returning 1 tells the caller not
            ' to settle this document.
            BrirobexComponents.MessageBox.Show("Erro ao criar linhas do pagamento!" & vbLf & vbCr & ex.Message.ToString, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - Erro ao criar linhas do pagamento!" & vbLf & vbCr & ex.Message.ToString)
            Return 1
        Finally
            sqlConnection1.Close()
        End Try

        ' Returns 0 once the line is written; a failed insert returns 1 from the Catch above.
        Return 0

    End Function

    ''' <summary>
    ''' Opens the double-clicked header for editing. EditRec = True sends the save down the edit
    ''' path, and the allocation grid is swapped for the saved-lines grid. The payment value and
    ''' date are locked, other toolbar actions are disabled, and the close button stays off until a
    ''' save turns it back on.
    ''' </summary>
    Private Sub PAGAMENTO_AUTO_CLI_CBDataGridView_CellContentDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles PAGAMENTO_AUTO_Cli_CBDataGridView.CellContentDoubleClick

        Panel1.Visible = False
        Panel3.Visible = False
        Panel2.Visible = True
        DataGridView1.Visible = False

        Me.PAGAMENTO_AUTO_Cli_LNDataGridView.Visible = True
        EditRec = True
        BtnValorPagamentoUnlock.Visible = False
        ToolStripButton2.Enabled = True
        ToolStripDropDownButton2.Enabled = False
        ToolStripButton7.Enabled = False
        ToolStripButton6.Enabled = False
        ToolStripButton5.Enabled = False
        ToolStripDropDownButton1.Enabled = False
        Valor_PagamentoTextBox.ReadOnly = True

        Me.Data_EmissaoDateTimePicker.Enabled = False

        m_blnCloseEnabled = False
        EnableCloseButton(Me.Handle.ToInt32, m_blnCloseEnabled)

    End Sub

    ''' <summary>
    ''' Makes the same switch to edit mode as the content double-click; running both handlers leaves
    ''' the same state.
    ''' </summary>
    Private Sub PAGAMENTO_AUTO_CLI_CBDataGridView_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles PAGAMENTO_AUTO_Cli_CBDataGridView.CellDoubleClick

        Panel1.Visible = False
        Panel3.Visible = False
        Panel2.Visible = True
        EditRec = True
        BtnValorPagamentoUnlock.Visible = False
        ToolStripButton2.Enabled = True
        ToolStripDropDownButton2.Enabled = False
        ToolStripButton7.Enabled = False
        DataGridView1.Visible = False
        ToolStripButton6.Enabled = False
        ToolStripButton5.Enabled = False
        ToolStripDropDownButton1.Enabled = False
        Valor_PagamentoTextBox.ReadOnly = True

        Me.PAGAMENTO_AUTO_Cli_LNDataGridView.Visible = True
        Me.Data_EmissaoDateTimePicker.Enabled = False

        m_blnCloseEnabled = False
        EnableCloseButton(Me.Handle.ToInt32, m_blnCloseEnabled)


    End Sub

    ''' <summary>
    ''' Saves the receipt. After the bill number and unallocated-balance checks, one of three paths
    ''' runs. A new receipt with zero payment but an allocated amount only reconciles credit and
    ''' settles documents. Any other new receipt gets a code, a header, its lines and document
    ''' updates. An edited receipt only resaves its header. Every path then logs, refills both
    ''' tables, reloads the client's open documents and restores the toolbar.
    ''' </summary>
    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click

        Dim Extenso As String
        Dim i As Integer
        Dim Res_Letra As String = String.Empty

        Dim tmp2 As String = String.Empty
        Dim tmp7 As String = String.Empty
        Dim AutoLiquidacao As Boolean = False
        Dim tmp3 As String = String.Empty
        Dim Pag_Tmp As String = String.Empty

        ' An empty discount becomes 0 so the bound field is not saved empty.
        If DescontoTextBox.Text.Length = 0 Then
            DescontoTextBox.Text = 0
        End If

        'Verificar do inserção dos nº das letras
        If LetrasRadioButton.Checked And Trim(Num_ChequeTextBox.Text).Length = 0 Then

            BrirobexComponents.MessageBox.Show("Tem de introduzir o nº da letra!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

            Exit Sub
        End If

        'Verificar do existencia das letras na BD
        If LetrasRadioButton.Checked Then

            ' If the number is not found, the user is offered the Letras form to create it.
            ' Whatever the answer, the save stops here. After a pick, the number and date are
            ' filled in so the user can save again.
            If Verifica_Num_Letra(Num_ChequeTextBox.Text) = 0 Then

                If BrirobexComponents.MessageBox.Show("Número de letra inexistente.Deseja criar agora?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then

                    Dim frm As Letras = New Letras("Pick", "", "", "")

                    Dim result As DialogResult = frm.ShowDialog()

                    If result = Windows.Forms.DialogResult.OK Then
                        ' Cells 1 and 3 of the picked row give the bill number and its date.
                        Num_ChequeTextBox.Text = frm.LETRAS_CBDataGridView.CurrentRow.Cells(1).Value.ToString()

                        DataChequeDateTimePicker.Text = frm.LETRAS_CBDataGridView.CurrentRow.Cells(3).Value.ToString()

                        Exit Sub
                    End If

                    Exit Sub

                Else

                    Exit Sub

                End If

            End If

        End If

        ' A positive VPendente is payment not allocated to any document, and continuing leaves it
        ' as credit on the account. All four language settings get the same text; for any other
        ' setting, msg is not set here and keeps what it held.
        If Val(VPendente.Text.Replace(",", ".")) > 0 Then

            Select Case My.Settings.idioma

                Case Is = "de-DE"

                    msg = "Ainda existe saldo por atribuir." & vbNewLine & "Se continuar vai ficar com um crédito em conta-corrente." & vbNewLine & "Deseja continuar?"

                Case Is = "fr-FR"

                    msg = "Ainda existe saldo por atribuir." & vbNewLine & "Se continuar vai ficar com um crédito em conta-corrente." & vbNewLine & "Deseja continuar?"

                Case Is = "en-EN"

                    msg = "Ainda existe saldo por atribuir." & vbNewLine & "Se continuar vai ficar com um crédito em conta-corrente." & vbNewLine & "Deseja continuar?"

                Case Is = "pt-PT"

                    msg = "Ainda existe saldo por atribuir." & vbNewLine & "Se continuar vai ficar com um crédito em conta-corrente." & vbNewLine & "Deseja continuar?"

            End Select

            If BrirobexComponents.MessageBox.Show(msg, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then

                Exit Sub
            End If

        End If

        'Verificar do existencia de um total da auto-liquidação
        If (Valor_PagamentoTextBox.Text.Length = 0 Or Val(Valor_PagamentoTextBox.Text.Replace(",", ".")) = 0) Then

            ' With no payment typed, the allocated amount and credit text are kept here. The
            ' new-record path writes them back into the totals before the header is saved.
            tmp2 = VAtribuido.Text
            tmp7 = Credito.Text
            AutoLiquidacao = True
        End If

        ' The total is rounded to two decimals away from zero before it is put into words, so
        ' 12.345 becomes 12.35, and " E " is lowered to " e " after proper casing. This runs
        ' before the kept totals are written back, so the words follow the total as it stands now.
        Extenso = StrConv(Funcoes_Partilhadas.Ext(Math.Round(CDec(GrandTotalTextBox.Text), 2, MidpointRounding.AwayFromZero)), VbStrConv.ProperCase).Replace(" E ", " e ")

        If Extenso.Length > 2 Then
            ' A leading "Um " is dropped when the payment value is over 10.
            If Extenso.Substring(0, 3) = "Um " And Valor_PagamentoTextBox.Text > 10 Then
                Extenso = Extenso.Substring(3, Extenso.Length - 3)
            End If
        End If

        ExtensoTextBox.Text = Extenso

        If EditRec = False Then

            'Actualiza Saldo Reconciliado
            If Val(Valor_PagamentoTextBox.Text.Replace(",", ".")) = 0 And VAtribuido.Text.Replace(",", ".") > 0 Then

                ' A zero payment with an allocated amount settles documents from existing credit.
                ' No code, header or lines are written on this path; only the reconciled balance
                ' and the paid documents change.
                Actualiza_Saldo_Reconciliado()

                For i = 0 To DataGridView1.RowCount - 1

                    If DataGridView1.Rows(i).Cells("Pagamento").Value <> 0 Then

                        ' A paid row with nothing left (VFinal2 = 0) is fully settled; otherwise
                        ' its pending amount becomes VFinal2.
                        If DataGridView1.Rows(i).Cells("VFinal2").Value = 0 Then

                            Liquida_Documento(DataGridView1.Rows(i).Cells("CodRecibo").Value.ToString())
                        Else
                            Actualiza_Pendente_Documento(DataGridView1.Rows(i).Cells("CodRecibo").Value.ToString(), DataGridView1.Rows(i).Cells("VFinal2").Value.ToString())
                        End If

                    End If

                Next

            Else

                ' A failed code check has already been shown; nothing is saved.
                Try
                    CodigoTextBox.Text = Criar_Codigo_Pagamento()
                Catch
                    Exit Sub
                End Try

                Dim New_Cod_Pagamento As String
                New_Cod_Pagamento = CodigoTextBox.Text

                If AutoLiquidacao Then

                    ' The kept allocated amount becomes the total, the payment value and the
                    ' allocated amount, so the header is saved with a payment equal to what was
                    ' allocated. VPendente is saved first and put back last, so it ends with its
                    ' earlier text.
                    tmp3 = VPendente.Text
                    GrandTotalTextBox.Text = tmp2
                    Valor_PagamentoTextBox.Text = tmp2
                    VAtribuido.Text = tmp2
                    Credito.Text = tmp7

                    If Credito.Text <> "0" Then
                        Valor_PagamentoTextBox.ReadOnly = True

                    End If

                    VPendente.Text = tmp3

                End If

                ' Validate and the explicit WriteValue push the emission date into the new row
                ' before EndEdit. Update then inserts the header, so GetLastCodigo can read its
                ' key next.
                Me.Validate()

                Data_EmissaoDateTimePicker.DataBindings.Item(0).WriteValue()

                Me.PAGAMENTO_AUTO_CLI_CBBindingSource.EndEdit()
                Me.PAGAMENTO_AUTO_CLI_CBTableAdapter.Update(Me.BrirobexDataSet.PAGAMENTO_AUTO_CLI_CB)

                ' codauto holds what GetLastCodigo returns, and Copiar_Linhas_Pagamento stores
                ' every line of this receipt under it.
                codauto = GetLastCodigo()

                'Actualizar saldo do cliente
                Actualiza_Valor_NReconciliado(New_Cod_Pagamento)


                ' The payment method name is later passed to Actualiza_Literal; if no option is
                ' checked, it stays empty.
                If ChequeRadioButton.Checked = True Then
                    Res_Letra = "Cheque"
                ElseIf NumerarioRadioButton.Checked = True Then
                    Res_Letra = "Numerário"
                ElseIf ENCCONTASRadioButton.Checked = True Then
                    Res_Letra = "Encontro de Contas"
                ElseIf DebitoRadioButton.Checked = True Then
                    Res_Letra = "Débito em Conta"
                ElseIf TransferenciaRadioButton.Checked = True Then
                    Res_Letra = "Transferencia"
                ElseIf LetrasRadioButton.Checked = True Then
                    Res_Letra = "Letras"
                ElseIf MultibancoRadioButton.Checked = True Then
                    Res_Letra = "Multibanco"
                ElseIf PgPContaRadioButton.Checked = True Then
                    Res_Letra = "Pagamento p/ Conta"
                End If

                Pag_Tmp = CodigoTextBox.Text

                ' The type-26 counter is updated only on this path, after the header has been
                ' saved.
                Actualizar_Contador_Documento("26")

                For i = 0 To DataGridView1.RowCount - 1

                    ' Lines are only written for rows that received a payment, and each one is
                    ' stored under codauto. Any failure here is shown and logged inside the
                    ' call, the document is left untouched, and the loop carries on with the next row.
                    If DataGridView1.Rows(i).Cells("Pagamento").Value <> 0 AndAlso Copiar_Linhas_Pagamento(i) = 0 Then

                        If DataGridView1.Rows(i).Cells("VFinal2").Value = 0 Then

                            Liquida_Documento(DataGridView1.Rows(i).Cells("CodRecibo").Value.ToString())
                        Else

                            Actualiza_Pendente_Documento(DataGridView1.Rows(i).Cells("CodRecibo").Value.ToString(), DataGridView1.Rows(i).Cells("VFinal2").Value.ToString())

                        End If


                    End If

                Next

                Try
                    ' Drops the final ", " from the list of paid documents. With fewer than two
                    ' characters, Remove throws and the empty Catch leaves the text unchanged.
                    DocumentosTextBox.Text = DocumentosTextBox.Text.Remove(DocumentosTextBox.Text.Length - 2, 2)

                Catch
                End Try


                ' Minutes are padded to two digits while hour, day and month are not, so 9 hours 7
                ' minutes reads 9:07.
                Dim minutos As String = Now.Minute.ToString

                If minutos.Length = 1 Then
                    minutos = "0" & minutos
                End If

                ' A new receipt gets its created and modified stamps together. The header is then
                ' written a second time so these stamps, the cheque date and the document list are
                ' stored.
                CriadoTextBox.Text = Principal.lblUser.Text & " : " & Now.Date.Day.ToString & "/" & Now.Date.Month.ToString & "/" & Now.Date.Year.ToString & " - " & Now.Hour.ToString & ":" & minutos
                ModificadoTextBox.Text = Principal.lblUser.Text & " : " & Now.Date.Day.ToString & "/" & Now.Date.Month.ToString & "/" & Now.Date.Year.ToString & " - " & Now.Hour.ToString & ":" & minutos

                Me.Data_EmissaoDateTimePicker.DataBindings.Item(0).WriteValue()
                Me.DataChequeDateTimePicker.DataBindings.Item(0).WriteValue()
                Me.PAGAMENTO_AUTO_CLI_CBBindingSource.EndEdit()

                Me.PAGAMENTO_AUTO_CLI_CBTableAdapter.Update(Me.BrirobexDataSet.PAGAMENTO_AUTO_CLI_CB)

                Actualiza_Literal(Pag_Tmp, Res_Letra)

                'Actualizar saldo do cliente
                Actualiza_Valor_NReconciliado(New_Cod_Pagamento)

            End If

        Else

            ' Editing resaves only the header with a new modified stamp; lines, documents and the
            ' counter are left as they are.
            If ChequeRadioButton.Checked = True Then
                Res_Letra = "Cheque"
            ElseIf NumerarioRadioButton.Checked = True Then
                Res_Letra = "Numerário"
            ElseIf ENCCONTASRadioButton.Checked = True Then
                Res_Letra = "Encontro de Contas"
            ElseIf DebitoRadioButton.Checked = True Then
                Res_Letra = "Débito em Conta"
            ElseIf TransferenciaRadioButton.Checked = True Then
                Res_Letra = "Transferencia"
            ElseIf LetrasRadioButton.Checked = True Then
                Res_Letra = "Letras"
            ElseIf MultibancoRadioButton.Checked = True Then
                Res_Letra = "Multibanco"
            ElseIf PgPContaRadioButton.Checked = True Then
                Res_Letra = "Pagamento p/ Conta"
            End If


            Pag_Tmp = CodigoTextBox.Text


            Me.Validate()

            Data_EmissaoDateTimePicker.DataBindings.Item(0).WriteValue()

            DataChequeDateTimePicker.DataBindings.Item(0).WriteValue()

            Dim minutos As String = Now.Minute.ToString

            If minutos.Length = 1 Then
                minutos = "0" & minutos
            End If

            ModificadoTextBox.Text = Principal.lblUser.Text & " : " & Now.Date.Day.ToString & "/" & Now.Date.Month.ToString & "/" & Now.Date.Year.ToString & " - " & Now.Hour.ToString & ":" & minutos

            Me.PAGAMENTO_AUTO_CLI_CBBindingSource.EndEdit()

            Me.PAGAMENTO_AUTO_CLI_CBTableAdapter.Update(Me.BrirobexDataSet.PAGAMENTO_AUTO_CLI_CB)

            Actualiza_Literal(Pag_Tmp, Res_Letra)

        End If

        Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - Gravar Documento : " & CodigoTextBox.Text)

        ' Both tables are reloaded and the current client's open documents are refilled, so the
        ' grids show what was just saved.
        Me.PAGAMENTO_AUTO_CLI_CBTableAdapter.Fill(Me.BrirobexDataSet.PAGAMENTO_AUTO_CLI_CB)
        Me.PAGAMENTO_AUTO_CLI_LNTableAdapter.Fill(Me.BrirobexDataSet.PAGAMENTO_AUTO_CLI_LN)

        Preenche_GDocs(CLIENTESDataGridView.CurrentRow.Cells("CodCli").Value)

        NovoPedido = False

        Panel1.Visible = True
        ToolStripDropDownButton1.Enabled = True
        ToolStripDropDownButton2.Enabled = True
        ToolStripButton2.Enabled = False
        ToolStripButton6.Enabled = True
        ToolStripButton7.Enabled = True


        ' Turns the close button back on, undoing the lock set when a header was opened for
        ' editing.
        m_blnCloseEnabled = True
        EnableCloseButton(Me.Handle.ToInt32, m_blnCloseEnabled)

    End Sub

End Class
