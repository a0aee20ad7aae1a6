' Handles editing on the supplier payment grid, plus the menu and toolbar actions of the payment
' form: printing, listing reports, settling documents and attaching images. When a row edit ends,
' the discount, final and payment cells are normalised and clamped, and then the assigned total,
' the pending total and the discount total are rebuilt from every row. The key handlers only allow
' digits and a comma, and Enter commits the edit, so the recalculation runs after each entry.
' Shared form state links the steps: ValorP, NovoPedido, msg, hit and Codigo_Doc_a_Reconcliliar
' are set or read here. Database reads open a fresh SqlConnection per call and close it in
' Finally.
Imports System.Data.SqlClient
Imports FastReport
Partial Public Class Pagamentos_Automaticos_FornecedoresNew_OLD
    Inherits DevComponents.DotNetBar.Office2007Form


    ''' <summary>
    ''' Rebuilds every derived total after a cell edit. Example: payment value 100, row A with
    ''' VFinal 60 and Pagamento 60, row B with VFinal -20 and Pagamento 20, credit 0. VPendente
    ''' becomes 100-60+20 = 60, and VFinal2 becomes 0 for both rows.
    ''' </summary>
    Private Sub DataGridView1_CellEndEdit(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellEndEdit

        Dim Desconto As Double = 0

        ' Any grid edit locks the payment value again and hides its unlock button, so the total
        ' cannot change under the recalculated rows.
        BtnValorPagamentoUnlock.Visible = False
        Valor_PagamentoTextBox.ReadOnly = True

        ' A non-numeric entry falls back to 0 before the text normalisation below.
        If Not IsNumeric(DataGridView1.CurrentRow.Cells("Pagamento").Value) Then
            DataGridView1.CurrentRow.Cells("Pagamento").Value = 0
        End If

        ' Removing "-" makes any typed payment positive. The dot becomes a comma, so the cell
        ' holds comma-decimal text for the late-bound comparisons and arithmetic that follow.
        DataGridView1.CurrentRow.Cells("Pagamento").Value = DataGridView1.CurrentRow.Cells("Pagamento").Value.ToString.Replace("-", "").Replace(".", ",")

        ' Normalises the discount cell on every row, not just the current one, because the
        ' discount sum further down reads all rows.
        For j = 0 To DataGridView1.RowCount - 1 Step 1

            Dim testStr As String = String.Empty
            ' Reading Value.ToString throws when the cell is empty (Nothing), so the exception is
            ' treated the same as an empty string.
            Try
                testStr = DataGridView1.Rows(j).Cells("VDesconto").Value.ToString()
            Catch excp As Exception
                testStr = String.Empty
            End Try

            If testStr.Length = 0 Then
                DataGridView1.Rows(j).Cells("VDesconto").Value = 0
            End If

            DataGridView1.Rows(j).Cells("VDesconto").Value = DataGridView1.Rows(j).Cells("VDesconto").Value.ToString.Replace(".", ",")

        Next

        ' Keeps the current row's discount within 0..ValorRec. If both checks run, the second one
        ' wins.
        If DataGridView1.CurrentRow.Cells("VDesconto").Value > DataGridView1.CurrentRow.Cells("ValorRec").Value Then
            DataGridView1.CurrentRow.Cells("VDesconto").Value = DataGridView1.CurrentRow.Cells("ValorRec").Value
        End If

        If DataGridView1.CurrentRow.Cells("VDesconto").Value < 0 Then
            DataGridView1.CurrentRow.Cells("VDesconto").Value = 0
        End If

        ' Recomputes the total discount from all rows. The total is rounded at each step, away
        ' from zero, to two decimals.
        For j = 0 To DataGridView1.RowCount - 1 Step 1

            Desconto = Math.Round(Desconto + DataGridView1.Rows(j).Cells("VDesconto").Value, 2, MidpointRounding.AwayFromZero)

        Next

        ' VFinal is the amount still owed on this row after its discount, for example 150 - 10 =
        ' 140.
        DataGridView1.CurrentRow.Cells("VFinal").Value = Math.Round(DataGridView1.CurrentRow.Cells("ValorRec").Value - DataGridView1.CurrentRow.Cells("VDesconto").Value, 2, MidpointRounding.AwayFromZero)

        If DataGridView1.CurrentRow.Cells("Pagamento").Value = Nothing Then
            DataGridView1.CurrentRow.Cells("Pagamento").Value = 0
        End If

        ' For a negative VFinal, the payment is compared with its absolute value. If the payment
        ' exceeds it, the payment is set to the negative VFinal itself, for example -20. Otherwise
        ' the payment is capped at VFinal.
        If DataGridView1.CurrentRow.Cells("VFinal").Value < 0 Then
            If DataGridView1.CurrentRow.Cells("Pagamento").Value > DataGridView1.CurrentRow.Cells("VFinal").Value * -1 Then
                DataGridView1.CurrentRow.Cells("Pagamento").Value = DataGridView1.CurrentRow.Cells("VFinal").Value
            End If
        Else
            If DataGridView1.CurrentRow.Cells("Pagamento").Value > DataGridView1.CurrentRow.Cells("VFinal").Value Then
                DataGridView1.CurrentRow.Cells("Pagamento").Value = DataGridView1.CurrentRow.Cells("VFinal").Value
            End If
        End If

        ' ValorP is form state set outside this method. The pending cap and the reassignment only
        ' run when the payment differs from it.
        If DataGridView1.CurrentRow.Cells("Pagamento").Value <> ValorP Then

            ' Val only reads "." as the decimal separator, which is why comma text from the
            ' textboxes is converted before each Val call in this file.
            If DataGridView1.CurrentRow.Cells("Pagamento").Value > Val(VPendente.Text.Replace(",", ".")) Then
                DataGridView1.CurrentRow.Cells("Pagamento").Value = Val(VPendente.Text.Replace(",", "."))
            End If

            VAtribuido.Text = "0"

            ' The assigned total only counts payments on rows whose VFinal is positive.
            For C = 0 To DataGridView1.RowCount - 1 Step 1
                If DataGridView1.Rows(C).Cells("VFinal").Value > 0 Then
                    VAtribuido.Text = Math.Round(Val(VAtribuido.Text.Replace(",", ".")) + DataGridView1.Rows(C).Cells("Pagamento").Value, 2, MidpointRounding.AwayFromZero)
                End If
            Next

        End If

        ' The pending amount is rebuilt from the full payment value each time, not adjusted step
        ' by step, so repeated edits do not accumulate.
        VPendente.Text = Valor_PagamentoTextBox.Text

        For C = 0 To DataGridView1.RowCount - 1 Step 1
            ' Rows with a positive VFinal use up the payment. Other rows add to the pending
            ' amount: a positive payment adds itself, and a zero or negative payment adds its
            ' absolute value.
            If DataGridView1.Rows(C).Cells("VFinal").Value > 0 Then
                VPendente.Text = Math.Round(Val(VPendente.Text.Replace(",", ".")) - DataGridView1.Rows(C).Cells("Pagamento").Value, 2, MidpointRounding.AwayFromZero)
            ElseIf DataGridView1.Rows(C).Cells("Pagamento").Value > 0 Then
                VPendente.Text = Math.Round(Val(VPendente.Text.Replace(",", ".")) + DataGridView1.Rows(C).Cells("Pagamento").Value, 2, MidpointRounding.AwayFromZero)
            Else
                VPendente.Text = Math.Round(Val(VPendente.Text.Replace(",", ".")) + (DataGridView1.Rows(C).Cells("Pagamento").Value * -1), 2, MidpointRounding.AwayFromZero)
            End If

            ' VFinal2 is the row's remaining balance after this payment. It starts from VFinal and
            ' then follows the same three branches as the pending calculation.
            DataGridView1.Rows(C).Cells("VFinal2").Value = DataGridView1.Rows(C).Cells("VFinal").Value

            If DataGridView1.Rows(C).Cells("VFinal").Value > 0 Then

                DataGridView1.Rows(C).Cells("VFinal2").Value = Math.Round(DataGridView1.Rows(C).Cells("VFinal2").Value - DataGridView1.Rows(C).Cells("Pagamento").Value, 2, MidpointRounding.AwayFromZero)

            ElseIf DataGridView1.Rows(C).Cells("Pagamento").Value > 0 Then

                ' Subtracting payment * -1 adds the payment. For example, VFinal -20 with payment
                ' 20 gives 0.
                DataGridView1.Rows(C).Cells("VFinal2").Value = Math.Round(DataGridView1.Rows(C).Cells("VFinal2").Value - DataGridView1.Rows(C).Cells("Pagamento").Value * -1, 2, MidpointRounding.AwayFromZero)

            Else

                DataGridView1.Rows(C).Cells("VFinal2").Value = Math.Round(DataGridView1.Rows(C).Cells("VFinal2").Value - DataGridView1.Rows(C).Cells("Pagamento").Value, 2, MidpointRounding.AwayFromZero)

            End If


        Next

        ' The supplier's credit is added last, so it raises the pending amount shown but takes no
        ' part in the per-row clamps above.
        VPendente.Text = Math.Round(Val(VPendente.Text.Replace(",", ".")) + Val(Credito.Text.Replace(",", ".")), 2, MidpointRounding.AwayFromZero)

        DescontoTextBox.Text = Desconto.ToString.Replace(".", ",")

        ' Enables the toolbar button after each completed edit.
        ToolStripButton2.Enabled = True

    End Sub

    Private Sub DataGridView1_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles DataGridView1.KeyPress

        ' Blocks every character except digits, comma, dot and control keys, so Backspace still
        ' works.
        If "0123456789,.".IndexOf(e.KeyChar) = -1 And Char.IsControl(e.KeyChar) = False Then
            e.Handled = True
        End If

        ' A typed dot is swallowed and replaced by a comma through SendKeys, keeping the grid text
        ' in comma-decimal form.
        If e.KeyChar = "." Then
            e.Handled = True
            SendKeys.Send(",")
        End If

        ' Enter commits the edit, which raises CellEndEdit and the full recalculation.
        If e.KeyChar = Chr(13) Then
            DataGridView1.EndEdit()
        End If

    End Sub

    Private Sub PAGAMENTO_AUTO_Cli_CBDataGridView_DataError(sender As Object, e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles PAGAMENTO_AUTO_Cli_CBDataGridView.DataError

        ' Suppresses only the data error whose message matches this exact text. Any other error
        ' keeps the grid's default handling.
        If e.Exception.Message = "O índice 0 não contém um valor." Then
            e.ThrowException = False
        End If

    End Sub

    ''' <summary>
    ''' Same character filter and dot-to-comma swap as the grid handler, but without the Enter
    ''' shortcut.
    ''' </summary>
    Private Sub Valor_PagamentoTextBox_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Valor_PagamentoTextBox.KeyPress

        If "0123456789,.".IndexOf(e.KeyChar) = -1 And Char.IsControl(e.KeyChar) = False Then
            e.Handled = True
        End If

        If e.KeyChar = "." Then
            e.Handled = True
            SendKeys.Send(",")
        End If

    End Sub

    Private Sub Valor_PagamentoTextBox_TextChanged(sender As Object, e As System.EventArgs) Handles Valor_PagamentoTextBox.TextChanged

        ' Only runs when NovoPedido is set. Example: payment 100, credit 15 gives VPendente 115
        ' and GrandTotal 100, so GrandTotal always mirrors the typed value.
        If NovoPedido = True Then

            VPendente.Text = Math.Round(Val(Valor_PagamentoTextBox.Text.Replace(",", ".")) + Val(Credito.Text.Replace(",", ".")), 2, MidpointRounding.AwayFromZero)
            GrandTotalTextBox.Text = Math.Round(Val(VPendente.Text.Replace(",", ".")) - Val(Credito.Text.Replace(",", ".")), 2, MidpointRounding.AwayFromZero)

        End If
    End Sub

    ''' <summary>
    ''' Reads the supplier's most recent PAGAMENTO_AUTO_FORN_CB row, picked by highest Codigo_Auto.
    ''' The function returns that row's NAORECONCILIADO value, or 0, and also stores that row's
    ''' CODIGO in Codigo_Doc_a_Reconcliliar as a side effect.
    ''' </summary>
    Private Function Get_Credito_Anterior(ByVal CodCliente As String)

        Dim CreditoAnterior As Double = 0
        Dim NaoReconciliado As Double = 0
        Dim objConnection As SqlConnection = Nothing
        Dim objCommand As SqlCommand
        Dim strSQL = My.Settings.BrirobexConnectionString

        Try
            objConnection = New SqlConnection(strSQL)
            objCommand = New SqlCommand()
            objCommand.CommandType = CommandType.Text
            objCommand.CommandText = "SELECT TOP(1) ISNULL(CREDITO,0) FROM PAGAMENTO_AUTO_FORN_CB WHERE COD_FORNECEDOR = @CodFornecedor ORDER BY Codigo_Auto DESC"
            ' A Nothing code is sent as an empty string, which matches only suppliers with an
            ' empty code.
            objCommand.Parameters.AddWithValue("@CodFornecedor", If(CodCliente, String.Empty))
            objCommand.Connection = objConnection


            objConnection.Open()
            ' With no matching row, ExecuteScalar yields Nothing, which converts to 0. ISNULL
            ' keeps a row's NULL column from reaching the Double as DBNull.
            CreditoAnterior = objCommand.ExecuteScalar

            objCommand.CommandType = CommandType.Text
            objCommand.CommandText = "SELECT TOP(1) ISNULL(NAORECONCILIADO,0) FROM PAGAMENTO_AUTO_FORN_CB WHERE COD_FORNECEDOR = @CodFornecedor ORDER BY Codigo_Auto DESC"
            objCommand.Connection = objConnection
            NaoReconciliado = objCommand.ExecuteScalar

            objCommand.CommandType = CommandType.Text
            objCommand.CommandText = "SELECT TOP(1) CODIGO FROM PAGAMENTO_AUTO_FORN_CB WHERE COD_FORNECEDOR = @CodFornecedor ORDER BY Codigo_Auto DESC"
            objCommand.Connection = objConnection
            Codigo_Doc_a_Reconcliliar = objCommand.ExecuteScalar


            ' The value returned is decided by NAORECONCILIADO alone. The CREDITO read above is
            ' overwritten in both branches.
            If NaoReconciliado = 0 Then
                CreditoAnterior = 0
            Else
                CreditoAnterior = NaoReconciliado
            End If


        Catch ex As Exception

            BrirobexComponents.MessageBox.Show("Erro ao verificar valor de crédito anterior!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            ' On any failure the user is warned and 0 is returned, so callers see "no previous
            ' credit".
            CreditoAnterior = 0

        Finally

            objConnection.Close()

        End Try

        Return CreditoAnterior

    End Function

    ''' <summary>
    ''' Settling only proceeds after the Delete_Pass dialog returns OK and the user confirms the
    ''' warning that no payment document will be created.
    ''' </summary>
    Private Sub LiquidarDocumentosToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles LiquidarDocumentosToolStripMenuItem.Click
        Dim dele As New Delete_Pass

        If dele.ShowDialog = Windows.Forms.DialogResult.OK Then


            ' msg is a form-level field. If the language setting matches none of these cases, it
            ' keeps whatever text it already held.
            Select Case My.Settings.idioma.ToString

                Case "de-DE"
                    msg = "Não vai gerar nenhum documento de pagamento." & vbLf & vbCr & "Deseja continuar ?"
                Case "fr-FR"
                    msg = "Não vai gerar nenhum documento de pagamento." & vbLf & vbCr & "Deseja continuar ?"
                Case "en-EN"
                    msg = "This will not generate any payment document." & vbLf & vbCr & "Do you wish to continue ?"
                Case "pt-PT"
                    msg = "Não vai gerar nenhum documento de pagamento." & vbLf & vbCr & "Deseja continuar ?"
                Case "es-ES"
                    msg = "No se generará ningún documento de pago." & vbLf & vbCr & "¿Desea continuar?"
            End Select

            If BrirobexComponents.MessageBox.Show(msg, Application.ProductName, MessageBoxButtons.YesNo, _
                           MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then


                ' Settles every selected row in DGDocs, one call per document code, then reloads
                ' the document grid for the supplier in the current row of CLIENTESDataGridView.
                For Each row As DataGridViewRow In DGDocs.Rows
                    If row.Selected = True Then
                        Liquida_Documento(row.Cells("Documento").Value.ToString)
                    End If
                Next


                Preenche_GDocs(CStr(CLIENTESDataGridView.CurrentRow.Cells("CodFor").Value))

            End If


        End If
        ' Disposes the dialog whether or not the user went ahead.
        dele.Dispose()


    End Sub

    Private Sub ToolStripButton8_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripButton8.Click

        ' Writes a log line with the user, date, time, form title and button caption before
        ' opening the payments map as a child form with the "Fornecedores" argument.
        Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & "Click: " & ToolStripButton8.Text)

        Principal.AddChildFormArgs(GetType(MapaPagamentos), sender, New Object() {"Fornecedores"}, True, Nothing)

    End Sub

    Private Sub ComLogotipoToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ComLogotipoToolStripMenuItem.Click

        ' Passes "CL" to Print_Pagamento; the other menu item passes "SL".
        Print_Pagamento("CL")

    End Sub

    Private Sub SemLogotipoToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles SemLogotipoToolStripMenuItem.Click

        Print_Pagamento("SL")

    End Sub

    ''' <summary>
    ''' Lists every row of the payment grid, not just the selected ones. With an empty grid nothing
    ''' is done.
    ''' </summary>
    Private Sub ListagemToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ListagemToolStripMenuItem.Click

        If Not PAGAMENTO_AUTO_Cli_CBDataGridView.RowCount = 0 Then
            Dim Selected_Docs As String = String.Empty

            For Each row As DataGridViewRow In PAGAMENTO_AUTO_Cli_CBDataGridView.Rows

                ' Builds a quoted IN list. For codes A and B the loop gives A','B',' and trimming
                ' the last two characters and adding a leading quote gives 'A','B'. Embedded
                ' single quotes are doubled first.
                Selected_Docs = Selected_Docs & row.Cells("CodPag").Value.ToString.Replace("'", "''") & "','"

            Next
            Selected_Docs = "'" & Selected_Docs.Remove(Selected_Docs.Length - 2, 2)

            Dim report1 As New FastReport.Report
            Try
                report1.Load(My.Settings.Reports.ToString & "\Pagamentos_For.frx")
                ' Each connection inside the report file is pointed at the application's
                ' configured database, whatever the file itself stores.
                For iCount = 0 To report1.Dictionary.Connections.Count - 1
                    report1.Dictionary.Connections(iCount).ConnectionString = My.Settings.BrirobexConnectionString
                Next
            Catch
                Select Case My.Settings.idioma.ToString
                    Case "de-DE"
                        BrirobexComponents.MessageBox.Show("Ficheiro de relatório não encontrado!", Application.ProductName, MessageBoxButtons.OK, _
                   MessageBoxIcon.Exclamation)
                    Case "fr-FR"
                        BrirobexComponents.MessageBox.Show("Ficheiro de relatório não encontrado!", Application.ProductName, MessageBoxButtons.OK, _
                   MessageBoxIcon.Exclamation)
                    Case "en-EN"
                        BrirobexComponents.MessageBox.Show("Report file not found!", Application.ProductName, MessageBoxButtons.OK, _
                   MessageBoxIcon.Exclamation)
                    Case "pt-PT"
                        BrirobexComponents.MessageBox.Show("Ficheiro de relatório não encontrado!", Application.ProductName, MessageBoxButtons.OK, _
                   MessageBoxIcon.Exclamation)
                    Case "es-ES"
                        BrirobexComponents.MessageBox.Show("Archivo no encontrado!", Application.ProductName, MessageBoxButtons.OK, _
                   MessageBoxIcon.Exclamation)
                End Select
                ' A load failure shows a message in the current language and stops. The report is
                ' not shown.
                Exit Sub
            End Try
            Try
                ' Replaces the query of the report's ADOQuery1 data source so it returns only the
                ' listed payments, sorted by issue date.
                CType(report1.GetDataSource("ADOQuery1"), FastReport.Data.TableDataSource).SelectCommand = "SELECT * FROM PAGAMENTO_AUTO_FORN_CB WHERE CODIGO IN (" & Selected_Docs & ") order by Data_Emissao"
            Catch
                Select Case My.Settings.idioma.ToString
                    Case "de-DE"
                        BrirobexComponents.MessageBox.Show("Campos de relátório não encontrados!", Application.ProductName, MessageBoxButtons.OK, _
                   MessageBoxIcon.Exclamation)
                    Case "fr-FR"
                        BrirobexComponents.MessageBox.Show("Campos de relátório não encontradoso!", Application.ProductName, MessageBoxButtons.OK, _
                   MessageBoxIcon.Exclamation)
                    Case "en-EN"
                        BrirobexComponents.MessageBox.Show("Report filds not found!", Application.ProductName, MessageBoxButtons.OK, _
                   MessageBoxIcon.Exclamation)
                    Case "pt-PT"
                        BrirobexComponents.MessageBox.Show("Campos de relátório não encontrados!", Application.ProductName, MessageBoxButtons.OK, _
                   MessageBoxIcon.Exclamation)
                    Case "es-ES"
                        BrirobexComponents.MessageBox.Show("Campos del informe no encuentrados!", Application.ProductName, MessageBoxButtons.OK, _
                   MessageBoxIcon.Exclamation)
                End Select
                Exit Sub
            End Try
            FastReport.Utils.Config.PreviewSettings.Buttons = PreviewButtons.All
            report1.Show()

        End If

    End Sub

    Private Sub DOCUMENTO_CBDataGridView_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles PAGAMENTO_AUTO_Cli_CBDataGridView.MouseDown
        ' Stores the hit-test result at mouse down so the right-click handler on mouse up knows
        ' which cell was under the pointer.
        hit = PAGAMENTO_AUTO_Cli_CBDataGridView.HitTest(e.X, e.Y)
    End Sub
    Private Sub PAGAMENTO_AUTO_Cli_CBDataGridView_MouseUp(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles PAGAMENTO_AUTO_Cli_CBDataGridView.MouseUp
        If e.Button = System.Windows.Forms.MouseButtons.Right Then

            ' A right click clears the selection and then selects only the row under the pointer,
            ' so the context menu acts on that row.
            For i As Integer = 0 To PAGAMENTO_AUTO_Cli_CBDataGridView.RowCount - 1 Step 1
                PAGAMENTO_AUTO_Cli_CBDataGridView.Rows(i).Selected = False
            Next

            ' Clicking outside the rows gives a row index of -1, which throws. The empty Catch
            ' leaves the selection cleared in that case.
            Try
                PAGAMENTO_AUTO_Cli_CBDataGridView.Rows(hit.RowIndex).Selected = True
                PAGAMENTO_AUTO_Cli_CBDataGridView.CurrentCell = PAGAMENTO_AUTO_Cli_CBDataGridView.Rows(hit.RowIndex).Cells(hit.ColumnIndex)
            Catch
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Counts the image rows attached to the document code in Codigo_AutoTextBox. On a query
    ''' failure it warns the user and returns 0, the same result as "no attachments".
    ''' </summary>
    Private Function Verifica_Ficheiros_Documento()

        Dim Values As Int32
        Dim objConnection As SqlConnection = Nothing
        Dim objCommand As SqlCommand
        Dim strSQL = My.Settings.BrirobexConnectionString

        Try
            objConnection = New SqlConnection(strSQL)
            objCommand = New SqlCommand()
            objCommand.CommandType = CommandType.Text
            objCommand.CommandText = "SELECT count(*) FROM IMAGENS_PAGAMENTOS WHERE Id_Documento = @Id_Documento"
            objCommand.Parameters.AddWithValue("@Id_Documento", Codigo_AutoTextBox.Text)

            objCommand.Connection = objConnection
            objConnection.Open()
            Values = objCommand.ExecuteScalar

        Catch ex As Exception
            BrirobexComponents.MessageBox.Show("Erro ao verificar ficheiros anexados ao documento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            objConnection.Close()
        End Try

        Return Values

    End Function

    Private Sub AnexarImagemAoDocumentoToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles AnexarImagemAoDocumentoToolStripMenuItem.Click

        Dim idPedido As String = (Codigo_AutoTextBox.Text)
        ' Opens the image form modally in "Inserir" mode for the current document code.
        Call New Imagens_Pagamentos("Inserir", idPedido).ShowDialog()

    End Sub

    Private Sub VisualizarImagensAnexadasAoDocumentoToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles VisualizarImagensAnexadasAoDocumentoToolStripMenuItem.Click
        ' Checks for attachments first, so the viewer is never opened for a document that has
        ' none.
        If CInt(Verifica_Ficheiros_Documento()) = 0 Then
            BrirobexComponents.MessageBox.Show("Este documento não tem ficheiros anexados!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        Dim idPedido As String = Codigo_AutoTextBox.Text
        ' Opens the image form as a child form in "Consulta" mode, rather than as a modal dialog.
        Principal.AddChildFormArgs(GetType(Imagens_Pagamentos), sender, New Object() {"Consulta", idPedido}, True, Nothing)

    End Sub
End Class
