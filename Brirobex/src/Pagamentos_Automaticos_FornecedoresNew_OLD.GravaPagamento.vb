' Records automatic payments to suppliers. Starting a new payment takes the supplier's open
' documents and the credit left from earlier payments, and puts them in an editable grid. Saving
' has two paths. The first only applies the earlier credit to documents. The second writes a
' payment header through the bound table adapter, reads back its code into codauto, inserts one
' line per paid document, and settles or reduces each of those documents. Small helpers run single
' parameterised SQL statements on the settings connection string. When one of them fails, it shows
' a message instead of throwing.
Imports System.Data.SqlClient
Imports Brirobex.Funcoes_Partilhadas
Imports Microsoft.Reporting.WinForms
Imports System.Math
Imports TorviDex


Partial Public Class Pagamentos_Automaticos_FornecedoresNew_OLD
    Inherits DevComponents.DotNetBar.Office2007Form


    ''' <summary>
    ''' Reads the ABREVIATURA column of the TIPOS_DOCUMENTOS row whose CODIGO matches. If the query
    ''' fails, the user sees a message and the method returns the empty string it started with.
    ''' </summary>
    Private Function GetAbrevDocumento(ByVal TipoDoc As String)
        Dim con As SqlConnection = Nothing
        Dim abrev As String = String.Empty
        Dim conStr As String = My.Settings.BrirobexConnectionString
        Try
            con = New SqlConnection(conStr)
            Dim comm As New SqlCommand()
            With comm
                .CommandType = CommandType.Text
                .CommandText = "SELECT ABREVIATURA FROM TIPOS_DOCUMENTOS WHERE CODIGO = @Codigo"
                ' A TipoDoc of Nothing is passed as an empty string, so the parameter always
                ' carries a value.
                .Parameters.AddWithValue("@Codigo", If(TipoDoc, String.Empty))
                .Connection = con
            End With
            con.Open()
            ' ExecuteScalar gives the first column of the first row returned. The result is stored
            ' as a String.
            abrev = comm.ExecuteScalar
        Catch ex As Exception
            BrirobexComponents.MessageBox.Show("Erro ao verificar abreviatura do tipo de documento!", _
                            Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            con.Close()
        End Try
        Return abrev
    End Function

    ''' <summary>
    ''' Reads the CONTADOR column for the document type code and returns it as a string. It handles
    ''' failure the same way as GetAbrevDocumento: a message, and the empty starting value is
    ''' returned.
    ''' </summary>
    Private Function GetContadorDocumento(ByVal TipoDoc As String)
        Dim con As SqlConnection = Nothing
        Dim contador As String = String.Empty
        Dim conStr As String = My.Settings.BrirobexConnectionString
        Try
            con = New SqlConnection(conStr)
            Dim comm As New SqlCommand()
            With comm
                .CommandType = CommandType.Text
                .CommandText = "SELECT CONTADOR FROM TIPOS_DOCUMENTOS WHERE CODIGO = @Codigo"
                .Parameters.AddWithValue("@Codigo", If(TipoDoc, String.Empty))
                .Connection = con
            End With
            con.Open()
            contador = comm.ExecuteScalar
        Catch ex As Exception
            BrirobexComponents.MessageBox.Show("Erro ao verificar valor do contador do documento!", _
                            Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            con.Close()
        End Try
        Return contador
    End Function

    ''' <summary>
    ''' Reads Ins_Abrev_Docs from the first row of Configuracoes. rec starts as False, so a failed
    ''' query gives False after the message.
    ''' </summary>
    Private Function Ver_Config_Abrv()
        Dim rec As Boolean
        Dim con As SqlConnection = Nothing
        Dim conStr As String = My.Settings.BrirobexConnectionString
        Try
            con = New SqlConnection(conStr)
            Dim comm As New SqlCommand()
            With comm
                .CommandType = CommandType.Text
                .CommandText = "SELECT Ins_Abrev_Docs FROM Configuracoes"
                .Connection = con
            End With
            con.Open()
            ' The scalar value is converted implicitly to Boolean.
            rec = comm.ExecuteScalar
        Catch ex As Exception
            BrirobexComponents.MessageBox.Show("Erro ao verificar configuração do documento!", _
                            Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            con.Close()
        End Try
        Return rec
    End Function


    ''' <summary>
    ''' Starts a new payment for the supplier selected in CLIENTESDataGridView. It sets EditRec to
    ''' False, which sends the save button down the create path, and adds a new header row to the
    ''' binding source. Then it rebuilds DataGridView1 from the documents listed in DGDocs.
    ''' </summary>
    Private Sub ToolStripButton5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton5.Click
        'MOSTRA O PAINEL
        Panel2.Visible = True
        EditRec = False
        ToolStripButton2.Enabled = True
        ToolStripButton5.Enabled = False
        Data_EmissaoDateTimePicker.Enabled = True
        DataGridView1.Visible = True
        'ADICIONA LINHA
        PAGAMENTO_AUTO_FORN_CBBindingSource.AddNew()
        'LIMPA DATAGRID
        DataGridView1.Rows.Clear()
        ' The supplier code is read by column name, but the name is read by position, from column
        ' 1.
        Cod_FornecedorTextBox.Text = CLIENTESDataGridView.CurrentRow.Cells("CodFor").Value.ToString
        Nome_FornecedorTextBox.Text = CLIENTESDataGridView.CurrentRow.Cells(1).Value.ToString
        ' The string form of today's date is converted back to a Date when it is assigned to
        ' Value.
        Data_EmissaoDateTimePicker.Value = Date.Today.ToString

        PAGAMENTO_AUTO_Cli_LNDataGridView.Visible = False
        ' Each DGDocs row becomes one grid row. The pending value (ValorRec) and both final values
        ' start at the document's Divida, and the discount and payment start at 0. For example, a
        ' document with Valor 100 and Divida 40 shows 40 pending and 40 remaining, with nothing
        ' paid.
        For i = 0 To DGDocs.RowCount - 1
            DataGridView1.Rows.Add()
            DataGridView1.Rows(DataGridView1.RowCount - 1).Cells("CodRecibo").Value = DGDocs.Rows(i).Cells("Documento").Value
            DataGridView1.Rows(DataGridView1.RowCount - 1).Cells("CodDocFor").Value = DGDocs.Rows(i).Cells("CodDocFor").Value
            DataGridView1.Rows(DataGridView1.RowCount - 1).Cells("Dat_Pagamento").Value = DGDocs.Rows(i).Cells("Emissao").Value
            ' The column formats are set again on every pass. "d" is the short date format and
            ' "C3" is currency with three decimal places.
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
            DataGridView1.Columns("VFinal").DefaultCellStyle.Format = "C3"
            DataGridView1.Rows(DataGridView1.RowCount - 1).Cells("VDocumento").Value = DGDocs.Rows(i).Cells("Valor").Value
            DataGridView1.Columns("VDocumento").DefaultCellStyle.Format = "C3"
        Next

        ' The earlier credit is shown with a comma as the decimal separator, which is the form the
        ' other amount fields use.
        Credito.Text = Get_Credito_Anterior(Cod_FornecedorTextBox.Text).ToString.Replace(".", ",")
        ' While there is earlier credit, the payment amount cannot be typed until the user presses
        ' the unlock button.
        If Credito.Text <> "0" Then
            Valor_PagamentoTextBox.ReadOnly = True
            BtnValorPagamentoUnlock.Visible = True
        End If
        ' The whole earlier credit starts out as unallocated. Nothing has been paid or allocated
        ' yet.
        VPendente.Text = Credito.Text
        Valor_PagamentoTextBox.Text = "0"
        VAtribuido.Text = "0"

        Valor_PagamentoTextBox.SelectAll()
        Valor_PagamentoTextBox.Focus()

        DataGridView1.Columns("ValorRec").ReadOnly = True
        DataGridView1.Visible = True
    End Sub





    ''' <summary>
    ''' Inserts grid row i as a line of the payment whose code is in codauto. That means the header
    ''' must already be saved and codauto read back before this is called. When the insert succeeds,
    ''' the row's CodRecibo is added to DocumentosTextBox, followed by ", ".
    ''' </summary>
    Private Function Copiar_Linhas_Pagamento(ByVal i As Integer)
        Dim comm As SqlCommand

        Dim conStr As String = My.Settings.BrirobexConnectionString
        Dim con As SqlConnection = Nothing
        Dim result As Integer
        Try
            con = New SqlConnection(conStr)
            comm = New SqlCommand()
            With comm
                .CommandType = CommandType.Text
                ' CONVERT style 105 reads the date as day-month-year, which is the order the grid
                ' cell's string must use.
                .CommandText = "INSERT INTO PAGAMENTO_AUTO_FORN_LN (Codigo, Cod_Recibo, CodDocFor,Data_Pagamento, Valor_Recibo,VPendente,VDesconto,VPago,VRemanescente) VALUES (@Codigo,@CodRecibo,@CodDocFor,CONVERT(datetime, @DataPagamento,105),@ValorRecibo,@VPendente,@VDesconto,@VPago,@VRemanescente)"
                .Parameters.AddWithValue("@Codigo", codauto.ToString)
                .Parameters.AddWithValue("@CodRecibo", DataGridView1.Rows(i).Cells("CodRecibo").Value.ToString)
                .Parameters.AddWithValue("@CodDocFor", DataGridView1.Rows(i).Cells("CodDocFor").Value.ToString)
                .Parameters.AddWithValue("@DataPagamento", DataGridView1.Rows(i).Cells("Dat_Pagamento").Value.ToString)
                ' The money cells are turned into invariant decimal strings. For example, "1
                ' 234,500 €" becomes "1234.500 €" after the comma is replaced, then "1234.500€"
                ' once the spaces go, and "1234.500" once the euro sign goes.
                .Parameters.AddWithValue("@ValorRecibo", DataGridView1.Rows(i).Cells("VDocumento").Value.ToString.Replace(",", ".").Replace(" ", "").Replace("€", ""))
                .Parameters.AddWithValue("@VPendente", DataGridView1.Rows(i).Cells("ValorRec").Value.ToString.Replace(",", ".").Replace(" ", "").Replace("€", ""))
                .Parameters.AddWithValue("@VDesconto", DataGridView1.Rows(i).Cells("VDesconto").Value.ToString.Replace(",", ".").Replace(" ", "").Replace("€", ""))
                .Parameters.AddWithValue("@VPago", DataGridView1.Rows(i).Cells("Pagamento").Value.ToString.Replace(",", ".").Replace(" ", "").Replace("€", ""))
                .Parameters.AddWithValue("@VRemanescente", DataGridView1.Rows(i).Cells("VFinal2").Value.ToString.Replace(",", ".").Replace(" ", "").Replace("€", ""))
                .Connection = con
            End With
            con.Open()
            result = comm.ExecuteNonQuery
            ' The caller trims the trailing ", " from this list after the loop.
            DocumentosTextBox.Text = DocumentosTextBox.Text + DataGridView1.Rows(i).Cells("CodRecibo").Value.ToString + ", "

        Catch ex As Exception
            BrirobexComponents.MessageBox.Show("Erro ao criar linhas do pagamento!" & vbLf & vbCr & ex.Message.ToString, _
                           Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & _
                                     " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & "Erro ao criar linhas do pagamento!" & vbLf & vbCr & ex.Message.ToString)
        Finally
            con.Close()
        End Try
        ' Returns the number of rows inserted, 0 on failure. Failures are shown and logged, and the caller goes on to the next row.
        Return result

    End Function

    ''' <summary>
    ''' Opens the selected saved payment for viewing and editing. The read-only lines grid replaces
    ''' the editable grid, the date and amount are locked, and EditRec is set to True, so saving
    ''' takes the edit path.
    ''' </summary>
    Private Sub PAGAMENTO_AUTO_CLI_CBDataGridView_CellContentDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles PAGAMENTO_AUTO_Cli_CBDataGridView.CellContentDoubleClick
        Panel1.Visible = False
        Panel3.Visible = False
        Panel2.Visible = True
        DataGridView1.Visible = False
        PAGAMENTO_AUTO_Cli_LNDataGridView.Visible = True
        EditRec = True
        BtnValorPagamentoUnlock.Visible = False
        ToolStripButton2.Enabled = True
        Valor_PagamentoTextBox.ReadOnly = True

        Data_EmissaoDateTimePicker.Enabled = False

        ' The window's close button stays disabled until the save handler enables it again.
        m_blnCloseEnabled = False
        Call EnableCloseButton(Me.Handle.ToInt32, m_blnCloseEnabled)
    End Sub

    ''' <summary>
    ''' Does the same as the content double-click handler, so a double click anywhere in a cell
    ''' opens the payment the same way.
    ''' </summary>
    Private Sub PAGAMENTO_AUTO_CLI_CBDataGridView_CellDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles PAGAMENTO_AUTO_Cli_CBDataGridView.CellDoubleClick
        Panel1.Visible = False
        Panel3.Visible = False
        Panel2.Visible = True
        EditRec = True
        BtnValorPagamentoUnlock.Visible = False
        ToolStripButton2.Enabled = True
        DataGridView1.Visible = False
        Valor_PagamentoTextBox.ReadOnly = True
        PAGAMENTO_AUTO_Cli_LNDataGridView.Visible = True
        Data_EmissaoDateTimePicker.Enabled = False
        m_blnCloseEnabled = False
        Call EnableCloseButton(Me.Handle.ToInt32, m_blnCloseEnabled)
    End Sub

    ''' <summary>
    ''' Saves the payment. New payments either only apply earlier credit or create a full payment,
    ''' and existing payments update only their header. On every path it then reloads the data and
    ''' refreshes the supplier's documents.
    ''' </summary>
    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        'salvar   
        Dim i As Integer
        Dim extenso As String
        Dim msgDialog As DialogResult
        Dim VPAntUnlock As String = String.Empty
        Dim uselock As Boolean = False
        Dim credAntigo As String = String.Empty
        Dim VPend2 As String = String.Empty
        Dim tipoPagamento As String = String.Empty
        Dim Tipo_Pagamento As String = String.Empty
        Dim CodigoPagamento As String = String.Empty
        ' An empty discount is stored as 0, so the bound field does not save an empty value.
        If DescontoTextBox.Text.Length = 0 Then DescontoTextBox.Text = 0
        ' A positive unallocated amount would stay as credit on the supplier's account, so the
        ' user must confirm before saving.
        If Val(VPendente.Text.Replace(",", ".")) > 0 Then
            ' All four language cases use the same Portuguese text.
            Select Case My.Settings.idioma
                Case "pt-PT" : msg = "Ainda existe saldo por atribuir." & Chr(13) & Chr(10) & _
                                    "Se continuar vai ficar com um crédito em conta-corrente." & Chr(13) & Chr(10) & _
                                    "Deseja continuar?"

                Case "en-EN" : msg = "Ainda existe saldo por atribuir." & Chr(13) & Chr(10) & _
                                    "Se continuar vai ficar com um crédito em conta-corrente." & Chr(13) & Chr(10) & _
                                    "Deseja continuar?"
                Case "fr-FR" : msg = "Ainda existe saldo por atribuir." & Chr(13) & Chr(10) & _
                                    "Se continuar vai ficar com um crédito em conta-corrente." & Chr(13) & Chr(10) & _
                                    "Deseja continuar?"

                Case "de-DE" : msg = "Ainda existe saldo por atribuir." & Chr(13) & Chr(10) & _
                                    "Se continuar vai ficar com um crédito em conta-corrente." & Chr(13) & Chr(10) & _
                                    "Deseja continuar?"
            End Select
            msgDialog = BrirobexComponents.MessageBox.Show(msg, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question)

            If msgDialog = DialogResult.No Then
                Exit Sub
            End If
        End If
        ' With no payment amount, the allocated amount and the credit are kept aside. They are put
        ' back after a header is created.
        If Valor_PagamentoTextBox.Text.Length = 0 Or Val(Valor_PagamentoTextBox.Text.Replace(",", ".")) = 0 Then
            VPAntUnlock = VAtribuido.Text
            credAntigo = Credito.Text
            uselock = True

        End If
        ' The grand total is rounded to 2 decimals, with halves rounded away from zero, before Ext
        ' is applied. The result is then put in proper case, and " E " is lowered back to " e ".
        extenso = StrConv(Ext(Math.Round(CType(GrandTotalTextBox.Text, Decimal), 2, MidpointRounding.AwayFromZero)), VbStrConv.ProperCase, 0)
        extenso = extenso.Replace(" E ", " e ")
        If extenso.Length > 2 Then
            ' When the text starts with "Um " and the payment is over 10, those first three
            ' characters are removed. For example, "Um Mil ..." becomes "Mil ...".
            If extenso.Substring(0, 3) = "Um " AndAlso Valor_PagamentoTextBox.Text.Length > 0 AndAlso CDbl(Valor_PagamentoTextBox.Text) > 10 Then extenso = extenso.Substring(3, extenso.Length - 3)
        End If

        ExtensoTextBox.Text = extenso

        If Not EditRec Then
            ' With no new money and some amount already allocated, only earlier credit is being
            ' used. No header or lines are written: the reconciled balance is updated and the
            ' affected documents are settled or reduced.
            If Val(Valor_PagamentoTextBox.Text.Replace(",", ".")) = 0 And VAtribuido.Text.Replace(",", ".") > 0 Then
                'actualizar numa documentos existentes os documentos pagos
                Call Actualiza_Saldo_Reconciliado()

                For i = 0 To DataGridView1.RowCount - 1
                    ' Only rows with a payment are touched. A remaining value (VFinal2) of 0
                    ' settles the document; any other value becomes its new pending amount.
                    If DataGridView1.Rows(i).Cells("Pagamento").Value <> 0 Then
                        If DataGridView1.Rows(i).Cells("VFinal2").Value = 0 Then
                            Liquida_Documento(DataGridView1.Rows(i).Cells("CodRecibo").Value.ToString)
                        Else
                            Actualiza_Pendente_Documento(DataGridView1.Rows(i).Cells("CodRecibo").Value.ToString, DataGridView1.Rows(i).Cells("VFinal2").Value.ToString)
                        End If

                    End If
                Next

            Else

                ' A new payment code is generated. It is kept in CodigoPagamento for the updates
                ' made after the header is saved.
                CodigoTextBox.Text = Criar_Codigo_Pagamento()
                CodigoPagamento = CodigoTextBox.Text
                'salvar
                If uselock Then
                    ' Puts back the values kept aside. The allocated amount becomes the grand
                    ' total and the payment, while the current unallocated value is kept.
                    VPend2 = VPendente.Text
                    GrandTotalTextBox.Text = VPAntUnlock
                    Valor_PagamentoTextBox.Text = VPAntUnlock
                    VAtribuido.Text = VPAntUnlock
                    Credito.Text = credAntigo
                    If Credito.Text <> "0" Then
                        Valor_PagamentoTextBox.ReadOnly = True
                    End If
                    VPendente.Text = VPend2
                End If
                ' Validate and WriteValue push the pending edits and the date into the bound row
                ' before EndEdit and Update store the header.
                Me.Validate()
                Me.Data_EmissaoDateTimePicker.DataBindings.Item(0).WriteValue()

                Me.PAGAMENTO_AUTO_FORN_CBBindingSource.EndEdit()

                Me.PAGAMENTO_AUTO_FORN_CBTableAdapter.Update(Me.BrirobexDataSet.PAGAMENTO_AUTO_FORN_CB)
                ' codauto must hold the new header's code before Copiar_Linhas_Pagamento runs,
                ' because every inserted line uses it.
                codauto = GetLastCodigo()

                ' The checked option picks the method name that is later saved in LITERAL. If no
                ' option is checked, the name stays empty.
                If ChequeRadioButton.Checked Then
                    tipoPagamento = "Cheque"
                ElseIf NumerarioRadioButton.Checked Then
                    tipoPagamento = "Numerário"
                ElseIf ENCCONTASRadioButton.Checked Then
                    tipoPagamento = "Encontro de Contas"
                ElseIf DebitoRadioButton.Checked Then
                    tipoPagamento = "Débito em Conta"
                ElseIf TransferenciaRadioButton.Checked Then
                    tipoPagamento = "Transferencia"
                ElseIf LetrasRadioButton.Checked Then
                    tipoPagamento = "Letras"
                ElseIf MultibancoRadioButton.Checked Then
                    tipoPagamento = "Multibanco"
                ElseIf PgPContaRadioButton.Checked Then
                    tipoPagamento = "Pagamento p/ Conta"
                End If
                Tipo_Pagamento = CodigoTextBox.Text
                ' Stores the current unallocated value as NAORECONCILIADO on the header. It runs
                ' again after the second save.
                Actualiza_Valor_NReconciliado(CodigoPagamento)
                ' Advances the counter for document type "27".
                Actualizar_Contador_Documento("27")

                ' Each paid row is inserted as a line first. Its document is settled or reduced
                ' only when the insert returned a row.
                For i = 0 To DataGridView1.RowCount - 1

                    If DataGridView1.Rows(i).Cells("Pagamento").Value <> 0 Then
                        ' The line is written first. Its document is settled or reduced only
                        ' when the insert succeeded.
                        If Copiar_Linhas_Pagamento(i) > 0 Then
                            If DataGridView1.Rows(i).Cells("VFinal2").Value = 0 Then
                                Liquida_Documento(DataGridView1.Rows(i).Cells("CodRecibo").Value.ToString)
                            Else
                                Actualiza_Pendente_Documento(DataGridView1.Rows(i).Cells("CodRecibo").Value.ToString, DataGridView1.Rows(i).Cells("VFinal2").Value.ToString)
                            End If
                        End If
                    End If
                Next
                Try
                    ' Removes the trailing ", " from the list. If no line was written, the text is
                    ' too short, and the exception from Remove is ignored.
                    DocumentosTextBox.Text = DocumentosTextBox.Text.Remove(DocumentosTextBox.Text.Length - 2, 2)
                Catch ex As Exception

                End Try
                Data_EmissaoDateTimePicker.DataBindings.Item(0).WriteValue()
                DataChequeDateTimePicker.DataBindings.Item(0).WriteValue()
                ' Minutes are padded to two digits; hours are not. For example, 9 hours and 5
                ' minutes gives "9:05".
                Dim mins = Date.Now.Minute.ToString
                If mins.Length = 1 Then
                    mins = "0" & mins
                End If
                ' The creation and modification stamps both read "user : day/month/year -
                ' hour:minutes".
                CriadoTextBox.Text = Principal.lblUser.Text & " : " & Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " - " & Date.Now.Hour.ToString & ":" & mins
                ModificadoTextBox.Text = Principal.lblUser.Text & " : " & Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " - " & Date.Now.Hour.ToString & ":" & mins
                Me.PAGAMENTO_AUTO_FORN_CBBindingSource.EndEdit()
                ' A second save stores the document list and the stamps written after the first
                ' save.
                Me.PAGAMENTO_AUTO_FORN_CBTableAdapter.Update(Me.BrirobexDataSet.PAGAMENTO_AUTO_FORN_CB)

                ' The header, found by its code, gets the method name in its LITERAL column.
                Actualiza_Literal(CodigoPagamento, tipoPagamento)

                Actualiza_Valor_NReconciliado(CodigoPagamento)


            End If

        Else
            'gravar alterações  à linha
            If ChequeRadioButton.Checked Then
                tipoPagamento = "Cheque"
            ElseIf NumerarioRadioButton.Checked Then
                tipoPagamento = "Numerário"
            ElseIf ENCCONTASRadioButton.Checked Then
                tipoPagamento = "Encontro de Contas"
            ElseIf DebitoRadioButton.Checked Then
                tipoPagamento = "Débito em Conta"
            ElseIf TransferenciaRadioButton.Checked Then
                tipoPagamento = "Transferencia"
            ElseIf LetrasRadioButton.Checked Then
                tipoPagamento = "Letras"
            ElseIf MultibancoRadioButton.Checked Then
                tipoPagamento = "Multibanco"
            ElseIf PgPContaRadioButton.Checked Then
                tipoPagamento = "Pagamento p/ Conta"
            End If
            ' When editing an existing payment, CodigoTextBox holds that payment's code. This path
            ' saves only the header, its modification stamp and its method name. The lines and
            ' documents are not touched.
            Tipo_Pagamento = CodigoTextBox.Text
            Me.Validate()
            Me.Data_EmissaoDateTimePicker.DataBindings.Item(0).WriteValue()
            DataChequeDateTimePicker.DataBindings.Item(0).WriteValue()
            Dim mins = Date.Now.Minute.ToString
            If mins.Length = 1 Then
                mins = "0" & mins
            End If
            ModificadoTextBox.Text = Principal.lblUser.Text & " : " & Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " - " & Date.Now.Hour.ToString & ":" & mins
            Me.PAGAMENTO_AUTO_FORN_CBBindingSource.EndEdit()
            Me.PAGAMENTO_AUTO_FORN_CBTableAdapter.Update(Me.BrirobexDataSet.PAGAMENTO_AUTO_FORN_CB)

            Actualiza_Literal(Tipo_Pagamento, tipoPagamento)
        End If
        NovoPedido = False

        ' Reloads both tables so the grids show what was just written. The supplier's open
        ' documents are then rebuilt from the selected supplier.
        Me.PAGAMENTO_AUTO_FORN_CBTableAdapter.Fill(Me.BrirobexDataSet.PAGAMENTO_AUTO_FORN_CB)

        Me.PAGAMENTO_AUTO_FORN_LNTableAdapter.Fill(Me.BrirobexDataSet.PAGAMENTO_AUTO_FORN_LN)

        Preenche_GDocs(CLIENTESDataGridView.CurrentRow.Cells("CodFor").Value)
        Panel1.Visible = True

        ToolStripButton1.Enabled = True
        ToolStripDropDownButton1.Enabled = True
        ToolStripButton2.Enabled = False
        ToolStripButton6.Enabled = True
        ' Turns the close button back on, undoing what the double-click handlers did.
        m_blnCloseEnabled = True
        Call EnableCloseButton(Me.Handle.ToInt32, m_blnCloseEnabled)

    End Sub


    ''' <summary>
    ''' Sets LITERAL on the PAGAMENTO_AUTO_FORN_CB row whose CODIGO matches CodDoc. A Nothing
    ''' argument is sent as an empty string. A failure shows a message and nothing is returned to
    ''' the caller.
    ''' </summary>
    Private Sub Actualiza_Literal(ByVal CodDoc As String, ByVal Liter As String)
        Dim con As SqlConnection = Nothing
        Dim res As String = String.Empty
        Dim comm As SqlCommand
        Dim conStr As String = My.Settings.BrirobexConnectionString
        Try
            con = New SqlConnection(conStr)
            comm = New SqlCommand()
            With comm
                .CommandType = CommandType.Text
                .CommandText = "UPDATE PAGAMENTO_AUTO_FORN_CB SET LITERAL = @Literal WHERE CODIGO = @Codigo"
                .Parameters.AddWithValue("@Literal", If(Liter, String.Empty))
                .Parameters.AddWithValue("@Codigo", If(CodDoc, String.Empty))
                .Connection = con
            End With
            con.Open()
            ' The affected-row count is stored in res as a string, and nothing reads it
            ' afterwards.
            res = comm.ExecuteNonQuery
        Catch ex As Exception
            BrirobexComponents.MessageBox.Show("Erro ao actualizar campo literal de documento!", _
                            Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            con.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Writes the form's current unallocated amount (VPendente) into NAORECONCILIADO of the payment
    ''' with code CodDoc. The value depends on the form's state when the method is called.
    ''' </summary>
    Private Sub Actualiza_Valor_NReconciliado(ByVal CodDoc As String)
        Dim con As SqlConnection = Nothing
        Dim res As String = String.Empty
        Dim comm As SqlCommand
        Dim conStr As String = My.Settings.BrirobexConnectionString
        Try
            con = New SqlConnection(conStr)
            comm = New SqlCommand()
            With comm
                .CommandType = CommandType.Text
                .CommandText = "UPDATE PAGAMENTO_AUTO_FORN_CB SET NAORECONCILIADO = @Valor WHERE CODIGO = @Codigo"
                ' The comma is replaced by a dot, so "12,5" is sent as "12.5".
                .Parameters.AddWithValue("@Valor", VPendente.Text.Replace(",", "."))
                .Parameters.AddWithValue("@Codigo", If(CodDoc, String.Empty))

                .Connection = con
            End With
            con.Open()
            res = comm.ExecuteNonQuery
        Catch ex As Exception
            BrirobexComponents.MessageBox.Show("Erro ao actualizar saldo reconciliado!", _
                            Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            con.Close()
        End Try
    End Sub

End Class
