' Lets a user pick a customer, see that customer's documents and outstanding amounts, and choose
' how a payment is made. Clicking or selecting a customer row calls Preenche_GDocs, which reloads
' and colours the document grid and puts the sum of Divida in lblDivida. It then runs
' DGDocs_SelectionChanged, so lblPagar and lblPercent compare the selected documents with that
' total. The customer list is refilled from a search box whose mode, code or name, comes from two
' menu items that uncheck each other. The payment-method radio buttons decide which entry fields
' are editable, and the cancel button restores the toolbar and close-button state.
Imports System.Data.SqlClient
Imports System.Windows
Partial Public Class Pagamentos_Automaticos_ClientesNew_OLD
    Inherits DevComponents.DotNetBar.Office2007Form

    ''' <summary>
    ''' Writes a log line with the current user, date, time and form caption before the form closes,
    ''' then repaints the main window.
    ''' </summary>
    Private Sub Pagamentos_Automaticos_ClientesNew_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Call Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - FECHAR")
        Principal.Refresh()
    End Sub
    ''' <summary>
    ''' Maximises the form and fills the banks, payment header, payment lines and customers tables
    ''' of the shared dataset before any grid reads them.
    ''' </summary>
    Private Sub Pagamentos_Automaticos_ClientesNew_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.WindowState = FormWindowState.Maximized
        Principal.Refresh()
        Me.BANCOSTableAdapter.Fill(Me.BrirobexDataSet.BANCOS)
        Me.PAGAMENTO_AUTO_CLI_CBTableAdapter.Fill(Me.BrirobexDataSet.PAGAMENTO_AUTO_CLI_CB)
        Me.PAGAMENTO_AUTO_CLI_LNTableAdapter.Fill(Me.BrirobexDataSet.PAGAMENTO_AUTO_CLI_LN)
        Me.CLIENTESTableAdapter.Fill(Me.BrirobexDataSet.CLIENTES)
        ' Makes the fourth column of DataGridView1 editable, whatever the designer set for it.
        DataGridView1.Columns(3).ReadOnly = False

        ' Sets the shared flag to True and passes it with the window handle to modCloseBtn, so the
        ' title-bar close button starts out enabled.
        m_blnCloseEnabled = True
        modCloseBtn.EnableCloseButton(Me.Handle.ToInt32(), m_blnCloseEnabled)

        ' The tooltip is attached to BtnValorPagamentoUnlock only and holds a fixed Portuguese
        ' text.
        Dim tip1 As New ToolTip()
        tip1.SetToolTip(Me.BtnValorPagamentoUnlock, "Existe crédito anterior. Desbloquear e acrescentar valor a pagamento?")
    End Sub

    ''' <summary>
    ''' Asks the server with IDENT_CURRENT for the last identity value generated for
    ''' PAGAMENTO_AUTO_CLI_CB and returns it as a string. On any exception it shows a message box
    ''' and returns an empty string, so callers must allow for an empty result.
    ''' </summary>
    Private Function GetLastCodigo()
        Dim Connection As SqlConnection = Nothing
        Dim CodigoReserva As String = String.Empty
        Dim strConnectionString As String = My.MySettings.Default.BrirobexConnectionString
        Try
            Connection = New SqlConnection(strConnectionString)
            Dim Command As SqlCommand = New SqlCommand()
            Command.CommandType = CommandType.Text
            Command.CommandText = "SELECT IDENT_CURRENT('PAGAMENTO_AUTO_CLI_CB')"
            Command.Connection = Connection
            Connection.Open()
            CodigoReserva = Command.ExecuteScalar
        Catch ex As Exception
            BrirobexComponents.MessageBox.Show("Erro ao verificar ultimo código criado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            Connection.Close()
        End Try
        Return CodigoReserva
    End Function
    ''' <summary>
    ''' Reloads DGDocs with the documents whose codigo matches CodCliente, ordered by issue date,
    ''' then formats the columns, colours rows by Tipo_Doc and writes the rounded sum of Divida to
    ''' lblDivida.
    ''' </summary>
    Private Sub Preenche_GDocs(ByVal CodCliente As String)
        Dim ConnStr As String = My.MySettings.Default.BrirobexConnectionString
        Dim conn As New SqlConnection(ConnStr)
        Dim DataSet1 As New DataSet()
        Dim myDataAdapter As New SqlClient.SqlDataAdapter( _
                    "select Documento,Codigo,Cliente,Emissao,Valor,Desconto,Total,Divida,Tipo_Doc from pagamento_auto_clientes_new where codigo = @codigo order by emissao", conn)
        ' The customer code is sent as a parameter, and Nothing becomes an empty string, which
        ' yields a query result for codigo = ''.
        myDataAdapter.SelectCommand.Parameters.AddWithValue("@codigo", If(CodCliente, String.Empty))
        Dim tablename As String
        tablename = "pagamento_auto_clientes_new"
        myDataAdapter.Fill(DataSet1, tablename)
        DGDocs.DataSource = DataSet1.Tables(tablename)
        ' Tipo_Doc is hidden but kept in the table because the colouring loop below reads it.
        DGDocs.Columns("Tipo_Doc").Visible = False

        DGDocs.Columns("Documento").Width = 90
        DGDocs.Columns("Codigo").Width = 50
        DGDocs.Columns("Cliente").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

        DGDocs.Columns("Emissao").Width = 70
        DGDocs.Columns("Valor").Width = 80
        DGDocs.Columns("Desconto").Width = 80
        DGDocs.Columns("Total").Width = 80
        DGDocs.Columns("Divida").Width = 80

        DGDocs.Columns("Emissao").DefaultCellStyle.Format = "d"
        DGDocs.Columns("Valor").DefaultCellStyle.Format = "C2"
        DGDocs.Columns("Desconto").DefaultCellStyle.Format = "C2"
        DGDocs.Columns("Total").DefaultCellStyle.Format = "C2"
        DGDocs.Columns("Divida").DefaultCellStyle.Format = "C2"
        DGDocs.Columns("Valor").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGDocs.Columns("Desconto").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGDocs.Columns("Total").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGDocs.Columns("Divida").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Dim thefont_bold As Font = New Font(DGDocs.Font, FontStyle.Bold)
        DGDocs.Columns("Divida").DefaultCellStyle.Font = thefont_bold
        ' The total covers every loaded row, not only the selected ones; DGDocs_SelectionChanged
        ' works out the selected part.
        Dim valor_total As Double = 0.0


        For i As Integer = 0 To DGDocs.RowCount - 1
            Dim valor_prod As Object
            valor_prod = DGDocs.Rows(i).Cells("Tipo_Doc").Value
            ' Rows with Tipo_Doc 1 get a green Divida cell only when Divida is below Total. Rows
            ' with 10 turn fully red, 11 and 33 dark blue, and any other value keeps the default
            ' colours.
            If valor_prod = 1 Then
                If DGDocs.Rows(i).Cells("Divida").Value < DGDocs.Rows(i).Cells("Total").Value Then
                    DGDocs.Rows(i).Cells("Divida").Style.ForeColor = Color.Green
                End If
            ElseIf valor_prod = 10 Then
                DGDocs.Rows(i).DefaultCellStyle.ForeColor = Color.Red
            ElseIf valor_prod = 11 Then
                DGDocs.Rows(i).DefaultCellStyle.ForeColor = Color.DarkBlue
            ElseIf valor_prod = 33 Then
                DGDocs.Rows(i).DefaultCellStyle.ForeColor = Color.DarkBlue
            End If
            valor_total += DGDocs.Rows(i).Cells("Divida").Value
        Next
        ' Rounding away from zero keeps halves going up, so a sum of 10.125 becomes 10.13 before
        ' it is written as "0.00".
        valor_total = Math.Round(valor_total, 2, MidpointRounding.AwayFromZero)
        lblDivida.Text = Format(valor_total, "0.00")
        ' Called by hand so that lblPagar and lblPercent are rebuilt against the lblDivida just
        ' written; it must come after that assignment.
        DGDocs_SelectionChanged(DGDocs, EventArgs.Empty)
        ' Only en-EN renames headers, by position, which follows the SELECT column order, 0 for
        ' Documento through 8 for Tipo_Doc. The other languages keep the database column names.
        Select Case My.MySettings.Default.idioma
            Case "de-DE"
            Case "fr-FR"
            Case "en-EN"
                DGDocs.Columns(0).HeaderText = "Document"
                DGDocs.Columns(1).HeaderText = "Number"
                DGDocs.Columns(2).HeaderText = "Customer"
                DGDocs.Columns(3).HeaderText = "Date"
                DGDocs.Columns(4).HeaderText = "Value"
                DGDocs.Columns(5).HeaderText = "Discount"
                DGDocs.Columns(6).HeaderText = "Total"
                DGDocs.Columns(7).HeaderText = "Pending"
                DGDocs.Columns(8).HeaderText = "Type Doc"
            Case "pt-PT"
        End Select
    End Sub
    ''' <summary>
    ''' Sums Divida over the selected rows into lblPagar, then shows that sum as a percentage of
    ''' lblDivida. For example, 25.50 selected out of 102.00 gives 25.50 * 100 / 102.00 = 25%.
    ''' </summary>
    Private Sub DGDocs_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DGDocs.SelectionChanged
        Dim valor_total As Double = 0
        For i As Integer = 0 To DGDocs.RowCount - 1
            If DGDocs.Rows(i).Selected = True Then
                valor_total += DGDocs.Rows(i).Cells("Divida").Value
            End If
        Next
        valor_total = Math.Round(valor_total, 2, MidpointRounding.AwayFromZero)
        lblPagar.Text = Format(valor_total, "0.00")
        ' lblDivida may hold a comma decimal from the current culture. Val reads only a dot, so
        ' "102,50" is turned into "102.50" to give 102.5 and not 102.
        Dim divida As Double = Val(lblDivida.Text.Replace(",", "."))
        ' A zero total shows "0%" and avoids dividing by zero; otherwise the percentage is rounded
        ' to three decimals.
        lblPercent.Text = If(divida = 0, "0%", Math.Round(valor_total * 100 / divida, 3, MidpointRounding.AwayFromZero).ToString & "%")

    End Sub

    ''' <summary>
    ''' Clicking any cell of the customer grid reloads the documents for the current row's CodCli.
    ''' </summary>
    Private Sub CLIENTESDataGridView_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles CLIENTESDataGridView.CellClick
        Preenche_GDocs(CLIENTESDataGridView.CurrentRow.Cells("CodCli").Value)
    End Sub

    ''' <summary>
    ''' Clicking cell content also reloads the documents, in the same way as CellClick.
    ''' </summary>
    Private Sub CLIENTESDataGridView_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles CLIENTESDataGridView.CellContentClick
        Preenche_GDocs(CLIENTESDataGridView.CurrentRow.Cells("CodCli").Value)
    End Sub

    Private Sub CLIENTESDataGridView_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CLIENTESDataGridView.SelectionChanged
        ' A failed document query clears the grid and is reported. Any other exception here,
        ' including a missing current row, is ignored.
        Try
            ' After the reload, the same Tipo_Doc colouring as in Preenche_GDocs is applied again
            ' to the new rows.
            Preenche_GDocs(CLIENTESDataGridView.CurrentRow.Cells("CodCli").Value)
            ' With no documents there is nothing to colour, so the handler stops here.
            If DGDocs.RowCount = 0 Then
                Exit Sub
            Else
                Dim count As Integer = DGDocs.RowCount - 1
                For i As Integer = 0 To count
                    Dim valor_prod As Object
                    valor_prod = DGDocs.Rows(i).Cells("Tipo_Doc").Value
                    If valor_prod = 1 Then
                        If DGDocs.Rows(i).Cells("Divida").Value < DGDocs.Rows(i).Cells("Total").Value Then
                            DGDocs.Rows(i).Cells("Divida").Style.ForeColor = Color.Green
                        End If
                    ElseIf valor_prod = 10 Then
                        DGDocs.Rows(i).DefaultCellStyle.ForeColor = Color.Red
                    ElseIf valor_prod = 11 Then
                        DGDocs.Rows(i).DefaultCellStyle.ForeColor = Color.DarkBlue
                    ElseIf valor_prod = 33 Then
                        DGDocs.Rows(i).DefaultCellStyle.ForeColor = Color.DarkBlue
                    End If
                Next
            End If
        Catch ex As SqlException
            ' Empties the document grid, resets the total to 0.00 and recalculates the selection
            ' labels, so no figures from the previous customer stay on screen.
            DGDocs.DataSource = Nothing
            lblDivida.Text = Format(0.0, "0.00")
            DGDocs_SelectionChanged(DGDocs, EventArgs.Empty)
            BrirobexComponents.MessageBox.Show("Erro ao carregar documentos do cliente!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Refills the customer table with every customer, dropping any search filter now in effect.
    ''' </summary>
    Private Sub btnReloadForn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReloadForn.Click
        Me.CLIENTESTableAdapter.Fill(Me.BrirobexDataSet.CLIENTES)
    End Sub
    ''' <summary>
    ''' Turns on search by code and turns off search by name, so only one mode is checked at a time.
    ''' </summary>
    Private Sub CódigoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CódigoToolStripMenuItem.Click
        CódigoToolStripMenuItem.Checked = True
        NomeToolStripMenuItem.Checked = False
    End Sub

    ''' <summary>
    ''' Turns on search by name and turns off search by code.
    ''' </summary>
    Private Sub NomeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NomeToolStripMenuItem.Click
        NomeToolStripMenuItem.Checked = True
        CódigoToolStripMenuItem.Checked = False
    End Sub

    Private Sub ToolStripTextBox1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ToolStripTextBox1.KeyPress
        ' In code mode only digits and control keys such as Backspace get through; in name mode
        ' every key is accepted.
        If CódigoToolStripMenuItem.Checked = True Then
            If Char.IsNumber(e.KeyChar) = False And Char.IsControl(e.KeyChar) = False Then
                'this only allow numbers and control keys
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Filters the customer list as the user types; an empty or blank box reloads every customer.
    ''' </summary>
    Private Sub ToolStripTextBox1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripTextBox1.TextChanged
        If Trim(ToolStripTextBox1.Text) = "" Then
            Me.CLIENTESTableAdapter.Fill(Me.BrirobexDataSet.CLIENTES)
            Exit Sub
        End If
        If NomeToolStripMenuItem.Checked = True Then
            ' In name mode the text is wrapped in % on both sides before it goes to FillByNome. In
            ' code mode the raw text goes to FillByCodigoMan, and with neither item checked the
            ' list is left as it is.
            Me.CLIENTESTableAdapter.FillByNome(Me.BrirobexDataSet.CLIENTES, "%" + ToolStripTextBox1.Text + "%")
        ElseIf CódigoToolStripMenuItem.Checked = True Then
            Me.CLIENTESTableAdapter.FillByCodigoMan(Me.BrirobexDataSet.CLIENTES, ToolStripTextBox1.Text)
        End If
    End Sub

    ''' <summary>
    ''' Logs the cancel and drops any pending edit on the payment header binding source.
    ''' </summary>
    Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click
        Call Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - Cancelar alterações")
        Me.PAGAMENTO_AUTO_CLI_CBBindingSource.CancelEdit()

        ' Clears NovoPedido, then shows Panel1 and re-enables the drop-downs, ToolStripButton6 and
        ' ToolStripButton7 while ToolStripButton2 is disabled.
        NovoPedido = False

        Panel1.Visible = True
        ToolStripDropDownButton1.Enabled = True
        ToolStripDropDownButton2.Enabled = True

        ToolStripButton2.Enabled = False
        ToolStripButton6.Enabled = True
        ToolStripButton7.Enabled = True


        ' Turns the title-bar close button back on after the cancel, as the form load does.
        m_blnCloseEnabled = True
        modCloseBtn.EnableCloseButton(Me.Handle.ToInt32(), m_blnCloseEnabled)
    End Sub

    ''' <summary>
    ''' Each payment-method handler acts only when its own button becomes checked, since
    ''' CheckedChanged also fires on the button being unchecked. For Multibanco the cheque number,
    ''' bank and transfer account fields are all locked.
    ''' </summary>
    Private Sub MultibancoRadioButton_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MultibancoRadioButton.CheckedChanged
        If MultibancoRadioButton.Checked = True Then
            Me.Num_ChequeTextBox.ReadOnly = True
            Me.BancoTextBox.Enabled = False
            Me.Num_Conta_TrfTextBox.ReadOnly = True
            Me.Num_ChequeLabel.Text = "Nº Cheque : "
            ButtonX1.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Cash payment locks the same fields as Multibanco and resets the label and ButtonX1 that
    ''' Letras changes.
    ''' </summary>
    Private Sub NumerarioRadioButton_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumerarioRadioButton.CheckedChanged
        If NumerarioRadioButton.Checked = True Then
            Me.Num_ChequeTextBox.ReadOnly = True
            Me.BancoTextBox.Enabled = False
            Me.Num_Conta_TrfTextBox.ReadOnly = True
            Me.Num_ChequeLabel.Text = "Nº Cheque : "
            ButtonX1.Visible = False
        End If
    End Sub


    ''' <summary>
    ''' A cheque payment lets the user type the cheque number and bank, while the transfer account
    ''' stays read-only.
    ''' </summary>
    Private Sub ChequeRadioButton_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChequeRadioButton.CheckedChanged
        If ChequeRadioButton.Checked = True Then
            Me.Num_ChequeTextBox.ReadOnly = False
            Me.BancoTextBox.Enabled = True
            Me.Num_Conta_TrfTextBox.ReadOnly = True
            Me.Num_ChequeLabel.Text = "Nº Cheque : "
            ButtonX1.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' A transfer opens the bank and transfer account fields and keeps the cheque number locked.
    ''' </summary>
    Private Sub TransferenciaRadioButton_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TransferenciaRadioButton.CheckedChanged
        If TransferenciaRadioButton.Checked = True Then
            Me.Num_ChequeTextBox.ReadOnly = True
            Me.BancoTextBox.Enabled = True
            Me.Num_Conta_TrfTextBox.ReadOnly = False
            Me.Num_ChequeLabel.Text = "Nº Cheque : "
            ButtonX1.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Letras reuses the cheque number box for the letra number, relabels it and shows ButtonX1.
    ''' Every other method sets the label back and hides that button.
    ''' </summary>
    Private Sub LetrasRadioButton_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LetrasRadioButton.CheckedChanged
        If LetrasRadioButton.Checked = True Then
            Me.Num_ChequeTextBox.ReadOnly = False
            Me.BancoTextBox.Enabled = True
            Me.Num_Conta_TrfTextBox.ReadOnly = True
            Me.Num_ChequeLabel.Text = "Nº Letra : "
            ButtonX1.Visible = True
        End If
    End Sub

End Class
