' Handles line editing, menu and toolbar actions for the automatic customer payment form. When a
' DataGridView1 cell finishes editing, the handler turns payment and discount text into comma
' decimals and clamps discounts and payments against each row's amounts. It then rebuilds
' VAtribuido, VPendente, each row's VFinal2 and the discount total. The KeyPress handlers limit
' typed input to digits, a comma and control keys, so these text-to-number steps see a single
' separator. NovoPedido, set when new-payment mode starts, lets payment-box edits recompute
' VPendente. Get_Credito_Anterior reads the client's latest header row, and the other handlers
' open related forms, settle documents, print or list payments.
Imports System.Data
Imports System.Data.SqlClient
Imports System.IO
Imports DevComponents.DotNetBar
Imports BrirobexComponents
Imports GarvaNix

Partial Public Class Pagamentos_Automaticos_ClientesNew_OLD
    Inherits DevComponents.DotNetBar.Office2007Form

    ''' <summary>
    ''' Runs after every cell edit and recomputes the edited row and the totals for the whole grid,
    ''' so the order of the steps matters: discounts are fixed first, then VFinal, then the payment
    ''' cap, then the running balances.
    ''' </summary>
    Private Sub DataGridView1_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellEndEdit

      BtnValorPagamentoUnlock.Visible = False
      Valor_PagamentoTextBox.ReadOnly = True

      If IsNumeric(DataGridView1.CurrentRow.Cells("Pagamento").Value) = False Then
          DataGridView1.CurrentRow.Cells("Pagamento").Value = 0
      End If


      ' Removes any minus sign, so a typed payment is never negative here. Because of Replace, the
      ' cell now holds a string such as "12,5", and later arithmetic relies on VB's implicit
      ' string-to-number conversion.
      DataGridView1.CurrentRow.Cells("Pagamento").Value = DataGridView1.CurrentRow.Cells("Pagamento").Value.ToString.Replace("-", "").Replace(".", ",")

      Dim VTotal_Desconto As Double = 0
      ' Fills empty or missing discounts with 0 on every row, not just the edited one, so the sum
      ' loop further down never meets an empty cell.
      For Line = 0 To DataGridView1.RowCount - 1
          Dim VDesconto As String = String.Empty
          Try
              VDesconto = DataGridView1.Rows(Line).Cells("VDesconto").Value.ToString
          Catch
              VDesconto = String.Empty
          End Try

          If VDesconto.Length = 0 Then
              DataGridView1.Rows(Line).Cells("VDesconto").Value = 0
          End If
          DataGridView1.Rows(Line).Cells("VDesconto").Value = DataGridView1.Rows(Line).Cells("VDesconto").Value.ToString.Replace(".", ",")

      Next


      ' Keeps the edited row's discount between 0 and ValorRec. For example, a discount of 150 on
      ' a ValorRec of 100 becomes 100, which gives a VFinal of 0.
      If DataGridView1.CurrentRow.Cells("VDesconto").Value > DataGridView1.CurrentRow.Cells("ValorRec").Value Then
          DataGridView1.CurrentRow.Cells("VDesconto").Value = DataGridView1.CurrentRow.Cells("ValorRec").Value
      End If
      If DataGridView1.CurrentRow.Cells("VDesconto").Value < 0 Then
          DataGridView1.CurrentRow.Cells("VDesconto").Value = 0
      End If

      For linhas = 0 To DataGridView1.RowCount - 1
          ' Rounding at each step keeps the running total at two decimals, with halves rounded
          ' away from zero.
          VTotal_Desconto = Math.Round(VTotal_Desconto + DataGridView1.Rows(linhas).Cells("VDesconto").Value, 2, MidpointRounding.AwayFromZero)
      Next

      DataGridView1.CurrentRow.Cells("VFinal").Value = Math.Round(DataGridView1.CurrentRow.Cells("ValorRec").Value - DataGridView1.CurrentRow.Cells("VDesconto").Value, 2, MidpointRounding.AwayFromZero)

      If DataGridView1.CurrentRow.Cells("Pagamento").Value = Nothing Then
          DataGridView1.CurrentRow.Cells("Pagamento").Value = 0
      End If

      ' A negative VFinal row caps the payment at the row's own negative value once the typed
      ' amount exceeds its size. With VFinal -30, a payment of 40 becomes -30, while 20 stays 20.
      ' A row with VFinal of 0 or more caps the payment at VFinal.
      If DataGridView1.CurrentRow.Cells("VFinal").Value < 0 Then
          If Val(DataGridView1.CurrentRow.Cells("Pagamento").Value.ToString.Replace(",", ".")) > Val(DataGridView1.CurrentRow.Cells("VFinal").Value * -1) Then
              DataGridView1.CurrentRow.Cells("Pagamento").Value = DataGridView1.CurrentRow.Cells("VFinal").Value
          ElseIf Val(DataGridView1.CurrentRow.Cells("Pagamento").Value.ToString.Replace(",", ".")) = Val(DataGridView1.CurrentRow.Cells("VFinal").Value * -1) Then
              DataGridView1.CurrentRow.Cells("Pagamento").Value = DataGridView1.CurrentRow.Cells("Pagamento").Value
          End If
      ElseIf Val(DataGridView1.CurrentRow.Cells("Pagamento").Value.ToString.Replace(",", ".")) > Val(DataGridView1.CurrentRow.Cells("VFinal").Value) Then
          DataGridView1.CurrentRow.Cells("Pagamento").Value = DataGridView1.CurrentRow.Cells("VFinal").Value
      End If


      ' ValorP is compared with the new payment, so the pending cap and the VAtribuido rebuild run
      ' only when the payment value actually changed.
      If DataGridView1.CurrentRow.Cells("Pagamento").Value <> ValorP Then
          If Val(DataGridView1.CurrentRow.Cells("VFinal").Value) > 0 Then
              ' Val reads only a period as the decimal separator and stops at a comma, so commas
              ' are swapped first: Val("12,50") gives 12 but Val("12.50") gives 12.5. VPendente
              ' already holds this row's earlier payment, added back in CellBeginEdit.
              If Val(DataGridView1.CurrentRow.Cells("Pagamento").Value.ToString.Replace(",", ".")) > Val(VPendente.Text.Replace(",", ".")) Then
                  DataGridView1.CurrentRow.Cells("Pagamento").Value = Val(VPendente.Text.Replace(",", "."))
              End If
          End If
          VAtribuido.Text = "0"
          ' VAtribuido is the sum of payments on rows whose VFinal is positive only. Rows with a
          ' zero or negative VFinal are left out.
          For Line = 0 To DataGridView1.RowCount - 1
              If DataGridView1.Rows(Line).Cells("VFinal").Value > 0 Then
                  VAtribuido.Text = Math.Round(Val(VAtribuido.Text.Replace(",", ".")) + DataGridView1.Rows(Line).Cells("Pagamento").Value, 2, MidpointRounding.AwayFromZero)
              End If
          Next
      End If

      ' Rebuilds the pending balance from the full payment amount. Positive-VFinal rows subtract
      ' their payment, and every other row adds the size of its payment. For example, a payment of
      ' 100 with a row at VFinal 60 paying 60 and a row at VFinal -20 paying -20 gives 100 - 60 +
      ' 20 = 60, and then Credito is added below.
      VPendente.Text = Valor_PagamentoTextBox.Text
      For Linha = 0 To DataGridView1.RowCount - 1
          If DataGridView1.Rows(Linha).Cells("VFinal").Value > 0 Then
              VPendente.Text = Math.Round(Val(VPendente.Text.Replace(",", ".")) - DataGridView1.Rows(Linha).Cells("Pagamento").Value, 2, MidpointRounding.AwayFromZero)
          ElseIf DataGridView1.Rows(Linha).Cells("Pagamento").Value > 0 Then
              VPendente.Text = Math.Round(Val(VPendente.Text.Replace(",", ".")) + DataGridView1.Rows(Linha).Cells("Pagamento").Value, 2, MidpointRounding.AwayFromZero)
          Else
              VPendente.Text = Math.Round(Val(VPendente.Text.Replace(",", ".")) + DataGridView1.Rows(Linha).Cells("Pagamento").Value * -1, 2, MidpointRounding.AwayFromZero)
          End If

          ' VFinal2 is what stays open on the row after this payment. A positive row gives VFinal
          ' minus payment, and any other row moves toward zero by the payment's size. For example,
          ' VFinal -50 with a payment of -20 gives -30.
          DataGridView1.Rows(Linha).Cells("VFinal2").Value = DataGridView1.Rows(Linha).Cells("VFinal").Value

          If DataGridView1.Rows(Linha).Cells("VFinal").Value > 0 Then
              DataGridView1.Rows(Linha).Cells("VFinal2").Value = Math.Round(DataGridView1.Rows(Linha).Cells("VFinal2").Value - DataGridView1.Rows(Linha).Cells("Pagamento").Value, 2, MidpointRounding.AwayFromZero)
          ElseIf DataGridView1.Rows(Linha).Cells("Pagamento").Value > 0 Then
              DataGridView1.Rows(Linha).Cells("VFinal2").Value = Math.Round(DataGridView1.Rows(Linha).Cells("VFinal2").Value - (DataGridView1.Rows(Linha).Cells("Pagamento").Value * -1), 2, MidpointRounding.AwayFromZero)
          Else
              DataGridView1.Rows(Linha).Cells("VFinal2").Value = Math.Round(DataGridView1.Rows(Linha).Cells("VFinal2").Value - DataGridView1.Rows(Linha).Cells("Pagamento").Value, 2, MidpointRounding.AwayFromZero)
          End If

      Next

      VPendente.Text = Math.Round(Val(VPendente.Text.Replace(",", ".")) + Val(Credito.Text.Replace(",", ".")), 2, MidpointRounding.AwayFromZero)


      ' The total is shown with a comma separator, matching how the grid cells are stored.
      DescontoTextBox.Text = VTotal_Desconto.ToString.Replace(".", ",")
      ToolStripButton2.Enabled = True


    End Sub


    ''' <summary>
    ''' Pressing "." is swallowed and a comma is sent in its place, so the cells only ever get a
    ''' comma as the decimal separator. Enter ends the edit, which fires CellEndEdit.
    ''' </summary>
    Private Sub DataGridView1_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles DataGridView1.KeyPress

      If ("0123456789,.").IndexOf(e.KeyChar) = -1 And Not Char.IsControl(e.KeyChar) Then
          e.Handled = True
      End If

      If e.KeyChar = "." Then
          e.Handled = True
          SendKeys.Send(",")
      End If

      If e.KeyChar = ChrW(13) Then
          DataGridView1.EndEdit()
      End If

    End Sub


    Private Sub PAGAMENTO_AUTO_Cli_CBDataGridView_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles PAGAMENTO_AUTO_Cli_CBDataGridView.DataError
      ' Only this exact exception message text is suppressed. Any other data error, including the
      ' same error reported in another UI language, still throws.
      If e.Exception.Message = "O índice 0 não contém um valor." Then
          e.ThrowException = False
      End If
    End Sub


    ''' <summary>
    ''' Uses the same filter as the grid, letting through digits, comma, period and control keys,
    ''' with a period turned into a comma.
    ''' </summary>
    Private Sub Valor_PagamentoTextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Valor_PagamentoTextBox.KeyPress

      If ("0123456789,.").IndexOf(e.KeyChar) = -1 And Not Char.IsControl(e.KeyChar) Then
          e.Handled = True
      End If

      If e.KeyChar = "." Then
          e.Handled = True
          SendKeys.Send(",")
      End If


    End Sub

    Private Sub Valor_PagamentoTextBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Valor_PagamentoTextBox.TextChanged
      ' Only runs in new-payment mode. VPendente becomes payment plus credit, and GrandTotal takes
      ' the credit back off. For example, 100,5 with a credit of 10 gives VPendente 110.5 and
      ' GrandTotal 100.5.
      If NovoPedido = True Then
          VPendente.Text = Math.Round(Val(Valor_PagamentoTextBox.Text.Replace(",", ".")) + Val(Credito.Text.Replace(",", ".")), 2, MidpointRounding.AwayFromZero)
          GrandTotalTextBox.Text = Math.Round(Val(VPendente.Text.Replace(",", ".")) - Val(Credito.Text.Replace(",", ".")), 2, MidpointRounding.AwayFromZero)
      End If

    End Sub

    ''' <summary>
    ''' Returns the NAORECONCILIADO value of the client's most recent PAGAMENTO_AUTO_CLI_CB row, by
    ''' highest Codigo_Auto, or 0 if that value is 0 or the lookup fails. The CREDITO value it reads
    ''' is overwritten before the return. As a side effect it stores that row's CODIGO in
    ''' Codigo_Doc_a_Reconcliliar.
    ''' </summary>
    Private Function Get_Credito_Anterior(ByVal CodCliente As String)
      Dim SqlConn As SqlConnection = Nothing
      Dim Sql As SqlCommand
      Dim VCredito As Double = 0, VNConciliado As Double = 0
      Dim SqlConnectionString As String = My.Settings.BrirobexConnectionString
      Try

          SqlConn = New SqlConnection(SqlConnectionString)
          Sql = New SqlCommand()
          ' A Nothing code is sent as an empty string. The one parameter is reused by all three
          ' queries on the same open connection.
          Sql.Parameters.AddWithValue("@CodCliente", If(CodCliente, String.Empty))
          Sql.CommandType = CommandType.Text
          Sql.CommandText = "SELECT TOP(1) ISNULL(CREDITO,0) FROM PAGAMENTO_AUTO_CLI_CB WHERE COD_CLIENTE = @CodCliente ORDER BY Codigo_Auto DESC"
          Sql.Connection = SqlConn
          SqlConn.Open()
          ' When the client has no rows, ExecuteScalar returns Nothing, which VB converts to 0 for
          ' a Double.
          VCredito = Sql.ExecuteScalar

          Sql.CommandType = CommandType.Text
          Sql.CommandText = "SELECT TOP(1) ISNULL(NAORECONCILIADO,0) FROM PAGAMENTO_AUTO_CLI_CB WHERE COD_CLIENTE = @CodCliente ORDER BY Codigo_Auto DESC"
          Sql.Connection = SqlConn
          VNConciliado = Sql.ExecuteScalar

          Sql.CommandType = CommandType.Text
          Sql.CommandText = "SELECT TOP(1) CODIGO FROM PAGAMENTO_AUTO_CLI_CB WHERE COD_CLIENTE = @CodCliente ORDER BY Codigo_Auto DESC"
          Sql.Connection = SqlConn
          Codigo_Doc_a_Reconcliliar = Sql.ExecuteScalar

          ' Both branches give the NAORECONCILIADO value: 0 stays 0, and any other value is taken
          ' as it is.
          If VNConciliado = 0 Then
              VCredito = 0
          Else
              VCredito = VNConciliado
          End If

      Catch ex As Exception

          BrirobexComponents.MessageBox.Show("Erro ao verificar valor de crédito anterior!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
          VCredito = 0
      Finally
          SqlConn.Close()
      End Try
      Return VCredito
    End Function


    ''' <summary>
    ''' Switches the form into new-payment mode. NovoPedido enables the recompute in the payment
    ''' box's TextChanged handler. The payment box becomes editable, the editable grid replaces the
    ''' lines grid, and the window's close button is disabled until the mode is left.
    ''' </summary>
    Private Sub PagamentoToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PagamentoToolStripMenuItem.Click
      NovoPedido = True
      Panel1.Visible = False
      Panel3.Visible = True
      Panel2.Visible = False
      ToolStripButton5.Enabled = True
      ToolStripDropDownButton2.Enabled = False
      ToolStripButton7.Enabled = False
      ToolStripDropDownButton1.Enabled = False
      ToolStripButton6.Enabled = False
      Valor_PagamentoTextBox.ReadOnly = False
      PAGAMENTO_AUTO_Cli_LNDataGridView.Visible = False
      DataGridView1.Visible = True
      m_blnCloseEnabled = False
      modCloseBtn.EnableCloseButton(Me.Handle.ToInt32, m_blnCloseEnabled)
    End Sub

    Private Sub DevoluçãoDeChequeLetraToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DevoluçãoDeChequeLetraToolStripMenuItem.Click
      Principal.AddChildForm(Of DevolucaoCheque)(sender, True, Nothing)
    End Sub

    ''' <summary>
    ''' Needs the Delete_Pass dialog to return OK and then a Yes confirmation. Each selected DGDocs
    ''' row is settled by its Documento value, and the document list is reloaded for the client
    ''' selected in CLIENTESDataGridView.
    ''' </summary>
    Private Sub LiquidarDocumentosToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LiquidarDocumentosToolStripMenuItem.Click
      Dim Delete_Pass As New Delete_Pass
      If Delete_Pass.ShowDialog = Windows.Forms.DialogResult.OK Then
          ' The de-DE and fr-FR cases use the Portuguese text. For any other idioma value, msg
          ' keeps whatever it held before.
          Select Case My.Settings.idioma
              Case "de-DE"
                  msg = "Não vai gerar nenhum documento de pagamento." & ControlChars.Lf & ControlChars.Cr & "Deseja continuar ?"

              Case "fr-FR"
                  msg = "Não vai gerar nenhum documento de pagamento." & ControlChars.Lf & ControlChars.Cr & "Deseja continuar ?"

              Case "en-EN"
                  msg = "This will not generate any payment document." & ControlChars.Lf & ControlChars.Cr & "Do you wish to continue ?"

              Case "pt-PT"
                  msg = "Não vai gerar nenhum documento de pagamento." & ControlChars.Lf & ControlChars.Cr & "Deseja continuar ?"

              Case "es-ES"
                  msg = "No se generará ningún documento de pago." & ControlChars.Lf & ControlChars.Cr & "¿Desea continuar ?"

          End Select

          If BrirobexComponents.MessageBox.Show(msg, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
              For Each row As DataGridViewRow In Me.DGDocs.Rows
                  If row.Selected = True Then
                      Liquida_Documento(row.Cells("Documento").Value.ToString)
                  End If
              Next
              Preenche_GDocs(CLIENTESDataGridView.CurrentRow.Cells("CodCli").Value)
          End If
      End If

    End Sub
    Private Sub ToolStripButton1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click

      ' Writes user, date, time, form title and button text to the log before opening the payments
      ' map in client mode.
      Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & "Click: " & ToolStripButton1.Text)
      Principal.AddChildFormArgs(GetType(MapaPagamentos), sender, New Object() {"Clientes"}, True, Nothing)
    End Sub

    Private Sub ComLogotipoToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComLogotipoToolStripMenuItem.Click
      ' The with-logo item passes "CL" and the without-logo item passes "SL" to the shared print
      ' routine.
      Print_Pagamento("CL")
    End Sub

    Private Sub SemLogotipoToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SemLogotipoToolStripMenuItem.Click
      Print_Pagamento("SL")
    End Sub



    ''' <summary>
    ''' Lists every row in the header grid, not only the selected ones, by building an IN list of
    ''' their CodPag values.
    ''' </summary>
    Private Sub ListagemToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListagemToolStripMenuItem.Click

      If PAGAMENTO_AUTO_Cli_CBDataGridView.RowCount = 0 Then
          Exit Sub
      End If

      Dim Selected As String = String.Empty
      For Each row As DataGridViewRow In Me.PAGAMENTO_AUTO_Cli_CBDataGridView.Rows
          ' Single quotes inside a code are doubled so that they stay inside the SQL string
          ' literal.
          Selected = Selected + row.Cells("CodPag").Value.ToString.Replace("'", "''") & "','"

      Next

      ' Trims the trailing "'," and adds the opening quote. For codes A1 and B'2, the loop leaves
      ' A1','B''2',' and the result is 'A1','B''2'.
      Selected = "'" & Selected.Remove(Selected.Length - 2, 2)

      Dim Relatorio_Cli As New FastReport.Report
      Try

          Relatorio_Cli.Load(My.Settings.Reports.ToString & "\" & "Pagamentos_Cli.frx")

          ' Points every connection stored in the report at the application's database, whatever
          ' the report file was saved with.
          For i As Integer = 0 To Relatorio_Cli.Dictionary.Connections.Count - 1
              Relatorio_Cli.Dictionary.Connections(i).ConnectionString = My.Settings.BrirobexConnectionString
          Next

      Catch

          Select Case My.Settings.idioma
              Case "de-DE"
                  BrirobexComponents.MessageBox.Show("Ficheiro de relatório não encontrado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
              Case "fr-FR"
                  BrirobexComponents.MessageBox.Show("Ficheiro de relatório não encontrado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
              Case "en-EN"
                  BrirobexComponents.MessageBox.Show("Report file not found!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
              Case "pt-PT"
                  BrirobexComponents.MessageBox.Show("Ficheiro de relatório não encontrado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
              Case "es-ES"
                  BrirobexComponents.MessageBox.Show("Archivo no encontrado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
          End Select

          Exit Sub
      End Try

      Try
          ' The report must define a data source named ADOQuery1. If it is missing, a message is
          ' shown and no preview opens.
          Dim Table1 As FastReport.Data.TableDataSource = Relatorio_Cli.GetDataSource("ADOQuery1")
          Table1.SelectCommand = "SELECT * FROM PAGAMENTO_AUTO_CLI_CB WHERE CODIGO IN (" & Selected & ") order by Data_Emissao"
      Catch

          Select Case My.Settings.idioma
              Case "de-DE"
                  BrirobexComponents.MessageBox.Show("Campos de relátório não encontrados!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
              Case "fr-FR"
                  BrirobexComponents.MessageBox.Show("Campos de relátório não encontradoso!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
              Case "en-EN"
                  BrirobexComponents.MessageBox.Show("Report filds not found!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
              Case "pt-PT"
                  BrirobexComponents.MessageBox.Show("Campos de relátório não encontrados!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
              Case "es-ES"
                  BrirobexComponents.MessageBox.Show("Campos del informe no encuentrados!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
          End Select

          Exit Sub
      End Try
      FastReport.Utils.Config.PreviewSettings.Buttons = FastReport.PreviewButtons.All
      Relatorio_Cli.Show()
    End Sub

    ''' <summary>
    ''' Fires on both check and uncheck, and each time resets the label to the cheque text and hides
    ''' the bill picker button.
    ''' </summary>
    Private Sub PgPContaRadioButton_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles PgPContaRadioButton.CheckedChanged
      Num_ChequeLabel.Text = "Nº Cheque : "
      ButtonX1.Visible = False
    End Sub

    Private Sub ButtonX1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonX1.Click

      Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & "Click: Pick Nº de Letra")
      ' Opens the bills form in "Pick" mode, seeded with the current number, supplier name and
      ' payment value.
      Dim Letra As New Letras("Pick", Num_ChequeTextBox.Text, Nome_FornecedorTextBox.Text, Valor_PagamentoTextBox.Text)
      If Letra.ShowDialog = Windows.Forms.DialogResult.OK Then
          ' On OK, takes the number and date from columns 1 and 3 of the picked row, and the bank
          ' from that form's bank combo.
          Num_ChequeTextBox.Text = Letra.LETRAS_CBDataGridView.CurrentRow.Cells(1).Value.ToString
          DataChequeDateTimePicker.Text = Letra.LETRAS_CBDataGridView.CurrentRow.Cells(3).Value.ToString
          BancoTextBox.Text = Letra.BancoComboBox.Text
      End If

    End Sub

End Class
