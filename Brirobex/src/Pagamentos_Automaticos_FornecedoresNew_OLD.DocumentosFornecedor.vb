' Supports a supplier payment screen. On load it fills the active banks, payment headers and
' lines, and suppliers into the shared dataset. Choosing a supplier reloads that supplier's
' documents into DGDocs, colours each row by document type and totals the outstanding debt.
' Selecting document rows sums their debt and shows it as a share of that total. Toolbar buttons
' switch between browsing and entering a new payment, and toggle the window close button through
' m_blnCloseEnabled. Payment codes come from the counter for document type "27", incremented until
' no payment header already uses the code.
Imports System.Data.SqlClient

Partial Public Class Pagamentos_Automaticos_FornecedoresNew_OLD
    Inherits DevComponents.DotNetBar.Office2007Form

    ''' <summary>
    ''' Bold font for the Divida column. It is built from DGDocs's font on the first Preenche_GDocs
    ''' call and reused on every later reload, so each reload does not create a new Font.
    ''' </summary>
    Private objfontDivida As Font

    Private Sub Pagamentos_Automaticos_FornecedoresNew_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Each log entry holds the user label text, the short date, the long time, the form title
        ' and the word FECHAR.
        Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - FECHAR")
        Principal.Refresh()
    End Sub

    Private Sub Pagamentos_Automaticos_FornecedoresNew_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.WindowState = FormWindowState.Maximized
        Principal.Refresh()
        Me.BANCOSTableAdapter.FillByActivos(Me.BrirobexDataSet.BANCOS)
        Me.PAGAMENTO_AUTO_FORN_CBTableAdapter.Fill(Me.BrirobexDataSet.PAGAMENTO_AUTO_FORN_CB)
        Me.PAGAMENTO_AUTO_FORN_LNTableAdapter.Fill(Me.BrirobexDataSet.PAGAMENTO_AUTO_FORN_LN)
        Me.FORNECEDORESTableAdapter.Fill(Me.BrirobexDataSet.FORNECEDORES)

        ' The column is picked by position, so reordering DataGridView1's columns changes which
        ' column becomes editable.
        DataGridView1.Columns(3).ReadOnly = False

        ' The same flag is cleared when new payment mode starts and set again on cancel, so the
        ' close button is usable only while browsing.
        m_blnCloseEnabled = True
        modCloseBtn.EnableCloseButton(Me.Handle.ToInt32(), m_blnCloseEnabled)

        Dim toolTip As ToolTip = New ToolTip()
        toolTip.SetToolTip(BtnValorPagamentoUnlock, "Existe crédito anterior. Desbloquear e acrescentar valor a pagamento?")

    End Sub

    Private Sub Preenche_GDocs(ByVal CodCliente As String)
        Dim objConnection As New SqlConnection(My.Settings.BrirobexConnectionString)
        Dim objDataTable As New DataSet
        Dim objDataAdapter As New SqlDataAdapter("select Documento,CodDocFor,Codigo,Fornecedor,emissao as Emissao,Valor,Desconto,Total,Divida,Tipo_Doc from pagamento_auto_fornecedores_new where codigo = @codigo order by emissao", objConnection)
        objDataAdapter.SelectCommand.Parameters.AddWithValue("@codigo", If(CodCliente, String.Empty))

        ' A new DataSet is filled on every call and the grid is rebound to it, so styles set on
        ' earlier rows are lost and are reapplied below.
        objDataAdapter.Fill(objDataTable, "pagamento_auto_fornecedores_new")
        DGDocs.DataSource = objDataTable.Tables("pagamento_auto_fornecedores_new")

        ' Tipo_Doc is hidden but stays in the grid, because the colouring loop below reads it.
        DGDocs.Columns("Tipo_Doc").Visible = False
        DGDocs.Columns("Documento").Width = 90
        DGDocs.Columns("CodDocFor").Width = 150
        DGDocs.Columns("Codigo").Width = 50
        DGDocs.Columns("Fornecedor").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        DGDocs.Columns("Emissao").Width = 70
        DGDocs.Columns("Valor").Width = 80
        DGDocs.Columns("Desconto").Width = 80
        DGDocs.Columns("Total").Width = 80
        DGDocs.Columns("Divida").Width = 80

        ' "d" shows the short date and "C2" shows currency with two decimals, both in the current
        ' culture.
        DGDocs.Columns("Emissao").DefaultCellStyle.Format = "d"
        DGDocs.Columns("Valor").DefaultCellStyle.Format = "C2"
        DGDocs.Columns("Desconto").DefaultCellStyle.Format = "C2"
        DGDocs.Columns("Total").DefaultCellStyle.Format = "C2"
        DGDocs.Columns("Divida").DefaultCellStyle.Format = "C2"

        DGDocs.Columns("Valor").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGDocs.Columns("Desconto").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGDocs.Columns("Total").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGDocs.Columns("Divida").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        If objfontDivida Is Nothing Then objfontDivida = New Font(DGDocs.Font, FontStyle.Bold)
        Dim objfont As Font = objfontDivida
        DGDocs.Columns("Divida").DefaultCellStyle.Font = objfont
        Dim ValorDivida As Double = 0
        ' A type-1 invoice whose Divida is below its Total gets a green debt cell, a type-10
        ' credit note gets a red row, and a type-11 advance gets a dark blue row. Every row's
        ' Divida is added to the total whatever its type, so the total follows the signs stored in
        ' the source.
        For x = 0 To DGDocs.RowCount - 1
            Select Case DGDocs.Rows(x).Cells("Tipo_Doc").Value
                Case 1 'fatura
                    If DGDocs.Rows(x).Cells("Divida").Value < DGDocs.Rows(x).Cells("Total").Value Then
                        DGDocs.Rows(x).Cells("Divida").Style.ForeColor = Color.Green
                    End If
                Case 10 'nota de credito
                    DGDocs.Rows(x).DefaultCellStyle.ForeColor = Color.Red
                Case 11 'adiantamento a fornecedor
                    DGDocs.Rows(x).DefaultCellStyle.ForeColor = Color.DarkBlue
            End Select

            ValorDivida += DGDocs.Rows(x).Cells("Divida").Value
        Next
        ' Rounding away from zero sends midpoints up in size, so a sum of 0.125 becomes 0.13.
        ValorDivida = Math.Round(ValorDivida, 2, MidpointRounding.AwayFromZero)
        ' "0.00" writes the current culture's decimal separator and no group separator.
        ' DGDocs_SelectionChanged relies on this when it turns a comma back into a dot for Val.
        lblDivida.Text = Format(ValorDivida, "0.00")
        ' The percentage is reset because any earlier selection belonged to the previous
        ' supplier's documents.
        lblPercent.Text = "0%"
    End Sub

    ''' <summary>
    ''' Adds the Divida of every selected row and shows it next to its share of lblDivida. For
    ''' example, a total label of "200,00" is read by Val as 200, so selecting 50.00 shows 25%. When
    ''' the total is 0, Double division gives NaN or infinity instead of throwing.
    ''' </summary>
    Private Sub DGDocs_SelectionChanged(sender As Object, e As EventArgs) Handles DGDocs.SelectionChanged
        Dim ValorPagar As Double = 0
        For i As Integer = 0 To DGDocs.RowCount - 1
            If DGDocs.Rows(i).Selected Then ValorPagar += DGDocs.Rows(i).Cells("Divida").Value
        Next
        ValorPagar = Math.Round(ValorPagar, 2, MidpointRounding.AwayFromZero)
        lblPagar.Text = Format(ValorPagar, "0.00")
        lblPercent.Text = Math.Round(((ValorPagar * 100) / Val(lblDivida.Text.Replace(",", "."))), 3, MidpointRounding.AwayFromZero).ToString & "%"
    End Sub


    ''' <summary>
    ''' CellClick, CellContentClick and SelectionChanged all reload the documents for the current
    ''' supplier row, so one click can rebuild DGDocs more than once.
    ''' </summary>
    Private Sub CLIENTESDataGridView_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles CLIENTESDataGridView.CellClick
        Preenche_GDocs(CLIENTESDataGridView.CurrentRow.Cells("CodFor").Value)
    End Sub

    ''' <summary>
    ''' IDENT_CURRENT returns the last identity value generated for PAGAMENTO_AUTO_FORN_CB in any
    ''' session. The value is returned as a string, and after a failure the user sees a warning and
    ''' an empty string comes back.
    ''' </summary>
    Private Function GetLastCodigo()
        Dim SQLConn As SqlConnection = Nothing
        Dim cmd As SqlCommand
        Dim lastId As String = String.Empty
        Dim sqlConString = My.Settings.BrirobexConnectionString
        Try
            SQLConn = New SqlConnection(sqlConString)
            cmd = New SqlCommand()
            cmd.CommandType = CommandType.Text

            ' take the last id of table incremented
            cmd.CommandText = "SELECT IDENT_CURRENT('PAGAMENTO_AUTO_FORN_CB')"
            cmd.Connection = SQLConn

            SQLConn.Open()

            lastId = cmd.ExecuteScalar()

        Catch ex As Exception
            BrirobexComponents.MessageBox.Show("Erro ao verificar ultimo código criado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Finally
            SQLConn.Close()
        End Try

        Return lastId

    End Function

    Private Sub CLIENTESDataGridView_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles CLIENTESDataGridView.CellContentClick
        Preenche_GDocs(CLIENTESDataGridView.CurrentRow.Cells("CodFor").Value)
    End Sub


    ''' <summary>
    ''' After reloading, the rows are coloured again by the same rules as Preenche_GDocs. Any
    ''' exception, such as no current row existing while the supplier grid rebinds, ends the handler
    ''' without a message.
    ''' </summary>
    Private Sub CLIENTESDataGridView_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CLIENTESDataGridView.SelectionChanged
        Try
            Preenche_GDocs(CLIENTESDataGridView.CurrentRow.Cells("CodFor").Value)
            If DGDocs.RowCount = 0 Then Exit Sub
            For x = 0 To DGDocs.RowCount - 1
                Select Case DGDocs.Rows(x).Cells("Tipo_Doc").Value
                    Case 1 'fatura
                        If DGDocs.Rows(x).Cells("Divida").Value < DGDocs.Rows(x).Cells("Total").Value Then
                            DGDocs.Rows(x).Cells("Divida").Style.ForeColor = Color.Green
                        End If
                    Case 10 'nota de credito
                        DGDocs.Rows(x).DefaultCellStyle.ForeColor = Color.Red
                    Case 11 'adiantamento a fornecedor
                        DGDocs.Rows(x).DefaultCellStyle.ForeColor = Color.DarkBlue
                End Select
            Next

        Catch ex As Exception
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Reloads the full supplier list and drops any search filter.
    ''' </summary>
    Private Sub btnReloadForn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReloadForn.Click
        FORNECEDORESTableAdapter.Fill(BrirobexDataSet.FORNECEDORES)
    End Sub
    ''' <summary>
    ''' The two search modes are kept mutually exclusive, and the key filter and text search below
    ''' read them.
    ''' </summary>
    Private Sub CódigoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CódigoToolStripMenuItem.Click
        CódigoToolStripMenuItem.Checked = True
        NomeToolStripMenuItem.Checked = False
    End Sub
    Private Sub NomeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NomeToolStripMenuItem.Click
        NomeToolStripMenuItem.Checked = True
        CódigoToolStripMenuItem.Checked = False
    End Sub
    Private Sub ToolStripTextBox1_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ToolStripTextBox1.KeyPress
        If CódigoToolStripMenuItem.Checked Then
            ' In code mode only digits and control keys such as backspace get through.
            ' Char.IsNumber also accepts other Unicode numerals, which the Integer.TryParse in the
            ' search may then reject.
            If Not Char.IsNumber(e.KeyChar) And Not Char.IsControl(e.KeyChar) Then 'Aceitando Somente Numeros e Teclas de Controle
                e.Handled = True
            End If
        End If
    End Sub
    Private Sub ToolStripTextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripTextBox1.TextChanged
        ' Empty or blank search text restores the full supplier list.
        If Trim(ToolStripTextBox1.Text) = "" Then
            Me.FORNECEDORESTableAdapter.Fill(Me.BrirobexDataSet.FORNECEDORES)
            Exit Sub
        End If
        ' Name search wraps the text in % so LIKE matches it anywhere in the name.
        If NomeToolStripMenuItem.Checked Then
            'Procura por Nome
            Me.FORNECEDORESTableAdapter.FillByNomeForn(Me.BrirobexDataSet.FORNECEDORES, "%" & ToolStripTextBox1.Text & "%")
        ElseIf CódigoToolStripMenuItem.Checked Then
            'Procura por Código
            Dim codigo As Integer
            ' If the text does not parse, for example because it is beyond the Integer range, the
            ' grid keeps its previous results.
            If Integer.TryParse(ToolStripTextBox1.Text, codigo) Then
                Me.FORNECEDORESTableAdapter.FillByCodigoMan(Me.BrirobexDataSet.FORNECEDORES, codigo)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Enters new payment mode. It sets NovoPedido, swaps the browse panels for the entry panel and
    ''' the editable DataGridView1, unlocks the payment value and disables the close button until
    ''' ToolStripButton3 cancels.
    ''' </summary>
    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        NovoPedido = True
        Panel1.Visible = False
        Panel3.Visible = True
        Panel2.Visible = False 'documentos
        ToolStripButton5.Enabled = True
        ToolStripDropDownButton1.Enabled = False
        ToolStripButton1.Enabled = False
        ToolStripButton6.Enabled = False
        Valor_PagamentoTextBox.ReadOnly = False

        PAGAMENTO_AUTO_Cli_LNDataGridView.Visible = False
        DataGridView1.Visible = True

        m_blnCloseEnabled = False
        modCloseBtn.EnableCloseButton(Me.Handle.ToInt32(), m_blnCloseEnabled)
    End Sub
    ''' <summary>
    ''' Cancel discards pending edits on the current payment header, then restores the browse layout
    ''' and the close button.
    ''' </summary>
    Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click
        PAGAMENTO_AUTO_FORN_CBBindingSource.CancelEdit()
        NovoPedido = False
        Panel1.Visible = True
        Panel2.Visible = True 'documentos
        ToolStripButton5.Enabled = False
        Valor_PagamentoTextBox.ReadOnly = True

        PAGAMENTO_AUTO_Cli_LNDataGridView.Visible = True
        DataGridView1.Visible = False
        ToolStripButton1.Enabled = True
        ToolStripDropDownButton1.Enabled = True
        ToolStripButton2.Enabled = False
        ToolStripButton6.Enabled = True

        m_blnCloseEnabled = True
        modCloseBtn.EnableCloseButton(Me.Handle.ToInt32(), m_blnCloseEnabled)
    End Sub

    ''' <summary>
    ''' Detalhes Pagamento Multibanco
    ''' </summary>
    Private Sub MultibancoRadioButton_CheckedChanged(sender As Object, e As EventArgs) Handles MultibancoRadioButton.CheckedChanged
        ' CheckedChanged also fires on the button that loses its check, so each handler acts only
        ' when its own button becomes checked. Cash is the only mode that disables the bank list,
        ' cheque alone unlocks the cheque number, and transfer alone unlocks the account number.
        If MultibancoRadioButton.Checked = True Then
            Num_ChequeTextBox.ReadOnly = True
            BancoComboBox.Enabled = True
            Num_Conta_TrfTextBox.ReadOnly = True

        End If
    End Sub

    ''' <summary>
    ''' Detalhes Pagamento Numerário
    ''' </summary>
    Private Sub NumerarioRadioButton_CheckedChanged(sender As Object, e As EventArgs) Handles NumerarioRadioButton.CheckedChanged
        If NumerarioRadioButton.Checked = True Then
            Num_ChequeTextBox.ReadOnly = True
            BancoComboBox.Enabled = False
            Num_Conta_TrfTextBox.ReadOnly = True
        End If
    End Sub

    ''' <summary>
    ''' Detalhes Pagamento Cheque
    ''' </summary>
    Private Sub ChequeRadioButton_CheckedChanged(sender As Object, e As EventArgs) Handles ChequeRadioButton.CheckedChanged
        If ChequeRadioButton.Checked = True Then
            Num_ChequeTextBox.ReadOnly = False
            BancoComboBox.Enabled = True
            Num_Conta_TrfTextBox.ReadOnly = True
        End If
    End Sub

    ''' <summary>
    ''' Detalhes PAGAMENTO_TRANSFERÊNCIA
    ''' </summary>
    Private Sub TransferenciaRadioButton_CheckedChanged(sender As Object, e As EventArgs) Handles TransferenciaRadioButton.CheckedChanged
        If TransferenciaRadioButton.Checked = True Then
            Num_ChequeTextBox.ReadOnly = True
            BancoComboBox.Enabled = True
            Num_Conta_TrfTextBox.ReadOnly = False
        End If
    End Sub

    ''' <summary>
    ''' Detalhes Pagamento Letras
    ''' </summary>
    Private Sub LetrasRadioButton_CheckedChanged(sender As Object, e As EventArgs) Handles LetrasRadioButton.CheckedChanged
        If LetrasRadioButton.Checked = True Then
            Num_ChequeTextBox.ReadOnly = True
            BancoComboBox.Enabled = True
            Num_Conta_TrfTextBox.ReadOnly = True
        End If
    End Sub

    ''' <summary>
    ''' Builds the code as the type-27 abbreviation, a space, the last two digits of the current
    ''' year, a slash and the counter. If the code with counter 15 is already taken, 16 is tried
    ''' next, and so on until a free code is found.
    ''' </summary>
    Private Function Criar_Codigo_Pagamento()
        Dim Serie As String = ""
        Dim CodDocumento As String = String.Empty
        Dim TD_Abrev As String = String.Empty
        Dim continua As Boolean = True
        continua = True
        CodDocumento = GetContadorDocumento("27")
        TD_Abrev = GetAbrevDocumento("27")

        While continua
            Serie = TD_Abrev & " " & Date.Now.Year.ToString.Substring(2, 2) & "/" & CodDocumento.ToString
            ' VerificaCodigoDocumento returns False after a database error, so a failed check ends
            ' this loop with the current candidate instead of looping forever.
            continua = VerificaCodigoDocumento(Serie)
            If continua = True Then
                CodDocumento = (Val(CodDocumento) + 1).ToString
            End If
        End While

        Return Serie
    End Function

    ''' <summary>
    ''' Returns True when a payment header already has CODIGO equal to the given code. After an
    ''' error it returns False, after warning the user.
    ''' </summary>
    Private Function VerificaCodigoDocumento(ByVal CodDocumento As String)
        Dim SQLConn As SqlConnection = Nothing
        Dim cmd As SqlCommand
        Dim blnExists As Boolean = True
        Dim sqlConString = My.Settings.BrirobexConnectionString
        Try
            SQLConn = New SqlConnection(sqlConString)
            cmd = New SqlCommand()
            cmd.CommandType = CommandType.Text
            ' The full built code, abbreviation and year included, is compared with CODIGO, not
            ' just the counter.
            cmd.CommandText = "SELECT COUNT(*) FROM PAGAMENTO_AUTO_FORN_CB WHERE CODIGO = @codigo"
            cmd.Parameters.AddWithValue("@codigo", If(CodDocumento, String.Empty))
            cmd.Connection = SQLConn

            SQLConn.Open()

            If CInt(cmd.ExecuteScalar) > 0 Then
                blnExists = True
            Else
                blnExists = False
            End If

        Catch ex As Exception
            BrirobexComponents.MessageBox.Show("Erro ao verificar codigo do documento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            blnExists = False
        Finally
            SQLConn.Close()
        End Try

        Return blnExists

    End Function

End Class
