Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Math
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Controls
Imports FastReport
Imports QRCoder
Imports System.Drawing.Imaging
Imports System.Security
Imports System.Net.Mail
Imports System.Windows.Forms.DataVisualization.Charting
Imports DevComponents.DotNetBar.SuperGrid
Imports DevComponents.DotNetBar.SuperGrid.Style
Imports BSE.Windows.Forms
Imports Brirobex.Model
Imports MessageBox = BrirobexComponents.MessageBox

Partial Public Class Documentos
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Handler for TabControl1.Selected, so it runs after every tab change, not only on entry to
    ''' the detail tab. Some steps run each time: clearing the price label, resetting ChkExecuting,
    ''' clearing the tree, refreshing lines and selecting the first node. The block in between runs
    ''' once per new record, in this order: customer or supplier checks, stamping the header fields,
    ''' taking the next code, inserting and numbering the row, the in-edit check, the due date and
    ''' the overdue-bills notice.
    ''' </summary>
    Private Sub TabControl1_Selected(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TabControlEventArgs) Handles TabControl1.Selected

        Dim NewSerieVal As String = String.Empty
        ' val_intnumero is reset to 0 just before GetTempNextCode2 is called, so the value it
        ' holds at declaration does not matter.
        Dim val_intnumero As Integer
        Dim CodVal As String = String.Empty
        Dim NewCodDoc As String = String.Empty

        Dim nextcodeNome As String = String.Empty
        Dim codigo_centro_acustos As String = String.Empty
        Dim NewVal As String = String.Empty
        ' newcode carries the code returned by GetTempNextCode2 into CodigoTextBox2, into the
        ' type's own code box and into both @Codigo uses in the per-type UPDATE.
        Dim newcode As String = String.Empty

        ' The previous-price text is cleared on every tab change, before any check can exit.
        Me.LblPreviousPrices.Text = String.Empty

        ' Both properties are tested and reset, so either one being set clears the executing flag
        ' on each tab change.
        If ChkExecuting.Checked = True Or ChkExecuting.CheckState = CheckState.Checked Then
            ' Checked is True for both the Checked and the Indeterminate states of a three-state
            ' box, so the test above also passes for Indeterminate. Assigning Checked and then
            ' CheckState leaves the box Unchecked either way.
            ChkExecuting.Checked = False
            ChkExecuting.CheckState = CheckState.Unchecked
        End If

        ' Emptying the tree here, before any check, means an early Exit Sub below leaves it empty,
        ' because the later line refresh and node selection are skipped too.
        AdvTree1.Nodes.Clear()

        ' Runs only when the detail tab (index 1) is selected for a record still flagged NewReg.
        ' NewReg is cleared only near the end of this block. Any Exit Sub before that point leaves
        ' it True, so the checks, save and numbering all run again the next time the tab is
        ' selected. Early exits also skip Actualiza_Linhas at the end of the method.
        If (Me.TabControl1.SelectedIndex = 1 AndAlso NewReg) Then


            ' The type is matched as text, so a label such as "01" or " 1" matches none of the
            ' listed values and takes Case Else.
            Select Case lblTipoDoc.Text
                ' Within this Case only the first true branch of the If/ElseIf chain runs. A
                ' blocked customer is asked about the block and never reaches the overdue or
                ' credit-limit tests, and an overdue customer with the flag on never reaches the
                ' credit-limit test.
                Case "1", "2", "3", "4", "5", "6", "7", "8", "9", "12", "13", "19", "21", "33", "34"
                    ' Counts the customer's documents of types 1, 10 and 13 that are unpaid
                    ' (Liquidado = 0), emitted (EMITIR = 1) and past their due date by the server
                    ' clock. Quotes are doubled so a code such as AB'C stays inside the literal.
                    ' The count is taken for every type in this Case, but only the overdue branch
                    ' uses it.
                    Dim n_faturas_anteriores_vencidas As Integer = CInt(Brirobex.Funcoes_Partilhadas.Executa_Query_Retorna_Scalar_Integer("SELECT COUNT(*) FROM DOCUMENTO_CB WHERE Cod_Cliente = '" & Me.Cod_ClienteTextBox.Text.Replace("'", "''") & "' AND Liquidado = 0 and tipo_doc in ('1','10','13') and EMITIR = 1 AND DataVencimento <  (select getdate())", "", "Erro ao verificar recibos em atraso!", 0))

                    ' A return of "4" is the only value treated as blocked here.
                    If Verifica_Cliente_Bloqueado(Me.Cod_ClienteTextBox.Text) = "4" Then
                        ' Yes carries on, possibly through the security-code dialog. No cancels
                        ' the new document.
                        If MessageBox.Show("Este cliente encontra-se bloqueado!" & ControlChars.CrLf & "Deseja continuar com o documento?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.No Then
                            ' Every refusal in these checks clicks ToolStripButton3 and leaves
                            ' with NewReg still True.
                            ToolStripButton3.PerformClick()
                            ' Nothing of the new document has been written at this point, so
                            ' leaving here abandons it before the insert and numbering below.
                            Exit Sub
                        Else
                            ' The security-code dialog appears only when the stored LimiteCredito
                            ' option differs from the encrypted "NADA" value. Any result other
                            ' than OK then cancels the same way as a No. The same pattern repeats
                            ' in each branch below.
                            If GetOptionPWD("LimiteCredito") <> SimpleCrypt("NADA") Then
                                If New CreditPass("LimiteCredito", "Digite o código de segurança :").ShowDialog() <> Windows.Forms.DialogResult.OK Then
                                    ToolStripButton3.PerformClick()
                                    Exit Sub
                                End If
                            End If

                        End If
                    ElseIf n_faturas_anteriores_vencidas > 0 AndAlso CBool(Brirobex.Funcoes_Partilhadas.Executa_Query_Retorna_Scalar_Boolean("SELECT CAST(ISNULL(PagAtrasoBloqueiaDocs, 0) AS BIT) FROM Clientes WHERE Codigo_Manual = '" & Me.Cod_ClienteTextBox.Text.Replace("'", "''") & "'", "", "Erro ao verificar bloqueio encomendas de cliente com recibos em atraso!", False)) Then
                        ' This branch is taken only when overdue documents exist and the
                        ' customer's PagAtrasoBloqueiaDocs flag is on. Otherwise the credit-limit
                        ' check below still runs. A NULL flag counts as off.
                        If Brirobex.Funcoes_Partilhadas.Executa_Query_Retorna_Scalar_Boolean("SELECT CAST(ISNULL(PagAtrasoBloqueiaDocs, 0) AS BIT) FROM Clientes WHERE Codigo_Manual = '" & Me.Cod_ClienteTextBox.Text.Replace("'", "''") & "'", "", "Erro ao verificar bloqueio encomendas de cliente com recibos em atraso!", False) Then
                            ' Each idioma value sets msg. Any value not listed gets the Portuguese
                            ' text.
                            Select Case My.Settings.idioma
                                ' msg is not declared in this method, so these assignments go to a
                                ' variable declared elsewhere in scope, and the text stays set
                                ' after the method returns.
                                Case "it-IT"
                                    msg = "Este cliente tem pagamentos em atraso!" & ControlChars.CrLf & "Deseja continuar com o documento?"
                                Case "fr-FR"
                                    msg = "Este cliente tem pagamentos em atraso!" & ControlChars.CrLf & "Deseja continuar com o documento?"
                                Case "en-EN"
                                    msg = "Este cliente tem pagamentos em atraso!" & ControlChars.CrLf & "Deseja continuar com o documento?"
                                Case "pt-PT"
                                    msg = "Este cliente tem pagamentos em atraso!" & ControlChars.CrLf & "Deseja continuar com o documento?"
                                Case "es-ES"
                                    ' es-ES is the only value that changes the wording, and only
                                    ' in the second sentence. The first sentence is the same in
                                    ' all six branches.
                                    msg = "Este cliente tem pagamentos em atraso!" & ControlChars.CrLf & "Quiere seguir con el documento?"
                                Case Else
                                    msg = "Este cliente tem pagamentos em atraso!" & ControlChars.CrLf & "Deseja continuar com o documento?"
                            End Select

                            ' No cancels through ToolStripButton3. Yes continues, subject to the
                            ' same security-code rule as the blocked-customer branch.
                            If MessageBox.Show(msg, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.No Then
                                Me.ToolStripButton3.PerformClick()
                                Exit Sub
                            Else
                                If GetOptionPWD("LimiteCredito") <> SimpleCrypt("NADA") Then
                                    If New CreditPass("LimiteCredito", "Digite o código de segurança :").ShowDialog() <> Windows.Forms.DialogResult.OK Then
                                        ToolStripButton3.PerformClick()
                                        Exit Sub
                                    End If
                                End If

                            End If
                        End If
                    ElseIf Get_Limite_Credito_Cliente(Me.Cod_ClienteTextBox.Text) > 0 Then
                        ' Debits must be strictly above the limit. With a limit of 1000, debits of
                        ' 1000 pass silently and 1000.01 trigger the prompt.
                        If Get_Limite_Debitos_Cliente(Me.Cod_ClienteTextBox.Text) > Get_Limite_Credito_Cliente(Me.Cod_ClienteTextBox.Text) Then
                            ' With automatic blocking on, the customer type is updated before the
                            ' user is asked. It stays updated even if the user then cancels the
                            ' document.
                            If Get_Bloqueia_Cliente_Auto() = True Then
                                Actualiza_Tipo_Cliente(Me.Cod_ClienteTextBox.Text)
                                ' This prompt is reached only when the credit limit is above zero.
                                ' With a limit of 0, a customer with debits of 5000 skips the
                                ' whole credit block, and the document carries on without any
                                ' question.
                                If MessageBox.Show("Este cliente já excedeu o limite de crédito!" & ControlChars.CrLf & "Deseja continuar com o documento?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.No Then
                                    Me.ToolStripButton3.PerformClick()
                                    ' Cancelling here does not undo Actualiza_Tipo_Cliente, which
                                    ' already ran above.
                                    Exit Sub
                                Else
                                    If GetOptionPWD("LimiteCredito") <> SimpleCrypt("NADA") Then
                                        If New CreditPass("LimiteCredito", "Digite o código de segurança :").ShowDialog() <> Windows.Forms.DialogResult.OK Then
                                            ToolStripButton3.PerformClick()
                                            Exit Sub
                                        End If
                                    End If

                                End If
                            Else
                                ' With automatic blocking off, the user chooses whether to block.
                                ' Answering No still leads to the continue question.
                                If MessageBox.Show("Este cliente já excedeu o limite de crédito!" & ControlChars.CrLf & "Deseja bloquear o cliente ?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.No Then
                                    ' On this path the user declined to block, so
                                    ' Actualiza_Tipo_Cliente was not called. A No here cancels
                                    ' with no change made to the customer.
                                    If MessageBox.Show("Deseja continuar com o documento?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.No Then
                                        Me.ToolStripButton3.PerformClick()
                                        Exit Sub
                                    Else
                                        If GetOptionPWD("LimiteCredito") <> SimpleCrypt("NADA") Then
                                            If New CreditPass("LimiteCredito", "Digite o código de segurança :").ShowDialog() <> Windows.Forms.DialogResult.OK Then
                                                ToolStripButton3.PerformClick()
                                                Exit Sub
                                            End If
                                        End If
                                    End If

                                Else
                                    ' The customer type is updated only after the user agrees to
                                    ' block, and before the continue question.
                                    Actualiza_Tipo_Cliente(Me.Cod_ClienteTextBox.Text)

                                    ' The block requested just above stays in place whichever
                                    ' answer is given here.
                                    If MessageBox.Show("Deseja continuar com o documento?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.No Then
                                        Me.ToolStripButton3.PerformClick()
                                        Exit Sub
                                    Else
                                        If GetOptionPWD("LimiteCredito") <> SimpleCrypt("NADA") Then
                                            If New CreditPass("LimiteCredito", "Digite o código de segurança :").ShowDialog() <> Windows.Forms.DialogResult.OK Then
                                                Me.ToolStripButton3.PerformClick()
                                                Exit Sub
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If

                    End If

                ' Types not listed in the customer Case fall through to the supplier duplicate
                ' test.
                Case Else
                    ' The type is tested again so that only the listed supplier types get the
                    ' duplicate test. Any other type reaching Case Else runs no check at all.
                    Select Case lblTipoDoc.Text
                        ' Types 19 and 21 are matched by the customer Case above. In practice this
                        ' duplicate test applies only to 14, 16, 17, 18, 22, 23 and 24.
                        Case "14", "16", "17", "18", "19", "21", "22", "23", "24"
                            ' With no supplier document number entered, the duplicate test is
                            ' skipped entirely.
                            If Me.CodDocForTextBox.Text.Length > 0 Then
                                ' A match on supplier number, customer, type and date text counts
                                ' as already entered. The user can only cancel.
                                If Verifica_Doc_Fornecedor(Me.CodDocForTextBox.Text, Me.Cod_ClienteTextBox.Text, Me.lblTipoDoc.Text, Me.DataDocForDateTimePicker.Text) > 0 Then
                                    ' The message offers only OK, so a document already entered
                                    ' with the same supplier number cannot be continued from here.
                                    MessageBox.Show("Este documento já foi lançado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                    ' The cancel happens before the insert below, so no second row
                                    ' is created for the duplicate.
                                    Me.ToolStripButton3.PerformClick()
                                    Exit Sub
                                End If
                            End If
                    End Select
            End Select

            ' Every new document starts unemitted. The overdue count above only includes rows with
            ' EMITIR = 1.
            Me.EmitirCheckBox.Checked = False

            ' Copies the type into the bound field so the row is saved with it.
            Me.Tipo_DocTextBox.Text = lblTipoDoc.Text

            ' Day, month and minute are zero-padded to two digits, but the hour is not. At 9:07 on
            ' day 5 of month 3 this gives "user : 05/03/yyyy - 9:07", with a four-digit year.
            Dim dia, mes, min As String

            ' Minute.ToString gives 0 to 59 with no padding, so 7 becomes "7" before the check
            ' below turns it into "07".
            min = Date.Now.Minute.ToString


            ' A length of 1 covers exactly the values 0 to 9.
            If min.Length = 1 Then

                min = "0" + min

            End If

            ' Day runs from 1 to 31. Days 1 to 9 get a leading zero, so day 5 becomes "05".
            dia = Date.Now.Day.ToString

            If dia.Length = 1 Then

                dia = "0" + dia

            End If

            ' Month runs from 1 to 12. Months 1 to 9 get a leading zero, so March becomes "03".
            mes = Date.Now.Month.ToString

            If mes.Length = 1 Then

                mes = "0" + mes

            End If


            ' The user part is the text of the main form's lblUser. The in-edit check below
            ' compares the same text against the document's owner.
            Me.CriadoTextBox.Text = Principal.lblUser.Text & " : " & dia & "/" & mes & "/" & Date.Now.Date.Year.ToString & " - " & Date.Now.Hour.ToString & ":" & min


            ' On a new record, Modified gets the same stamp as Created.
            Me.ModificadoTextBox.Text = Principal.lblUser.Text & " : " & dia & "/" & mes & "/" & Date.Now.Date.Year.ToString & " - " & Date.Now.Hour.ToString & ":" & min


            ' The name in txtNomeCliente is copied into the bound name field, so the inserted row
            ' stores the name shown on the form.
            Me.Nome_ClienteTextBox.Text = txtNomeCliente.Text
            ' The currencies are read before the save, so for types that are saved the inserted
            ' row carries them.
            Me.MoedaTextBox.Text = Executa_Query_Retorna_Scalar_String("SELECT CurrencyCode FROM Empresa", "", "Erro ao verificar moeda principal!", "")
            Me.MoedaSecTextBox.Text = Executa_Query_Retorna_Scalar_String("SELECT MOEDASEC FROM CONFIGURACOES", "", "Erro ao verificar moeda secundária!", "")

            ' The rate is looked up for the secondary currency held in CONFIGURACOES, the same
            ' code read into MoedaSecTextBox.
            Me.CambioTextBox.Text = Executa_Query_Retorna_Scalar_String("select cambio from tipo_moeda where codigo = (SELECT MoedaSec FROM CONFIGURACOES)", "", "Erro ao verificar taxa de cambio de moeda secundária!", "")


            ' NewSerieVal is read from val_intnumero after the call, so it is "0" unless
            ' GetTempNextCode2 sets it.
            val_intnumero = 0
            ' The type label is converted to Integer. A non-numeric lblTipoDoc makes the
            ' conversion throw.
            newcode = Brirobex.Model.DocumentoCbTable.GetTempNextCode2(_modelContext, CType(lblTipoDoc.Text, Integer), True, val_intnumero)

            ' CStr gives the plain digits, so 42 becomes "42". This string is what each UPDATE
            ' below sends as @IntNumero.
            NewSerieVal = CStr(val_intnumero)

            NewCodDoc = newcode

            ' The code box is set before the save, so the inserted row carries the new code.
            Me.CodigoTextBox2.Text = newcode

            nextcodeNome = GetAbrevDocumento(lblTipoDoc.Text)

            ' Example: code "FT/12" is shown as "*O-FT/12*".
            Me.CBarrasLabel2.Text = "*" & "O" & "-" & Me.CodigoTextBox2.Text & "*"

            ' InEdit is cleared on the current row before its first save, so the inserted row
            ' starts out not in edit.
            CType(Me.DOCUMENTO_CBBindingSource.Current, DataRowView)("InEdit") = False


            ' Each numbered type repeats one sequence, and the order matters. First it sets the
            ' type's own code box and export flag, validates, writes the date pickers into the
            ' row, calls EndEdit and calls Update to insert the row. Only then does it run the
            ' UPDATE keyed on CODIGO, which finds no row unless the insert has already happened.
            ' The refill by CODIGO_AUTO then reloads the stored row. Types with no Case here ("2",
            ' "28" and any other value) are neither saved nor numbered by this block, but they
            ' still go through the edit check below.
            Select Case lblTipoDoc.Text
                ' Only the Case that matches the label runs. Each one pairs a code column with its
                ' export flag, and several types share a pair, as noted at their Cases.
                Case "1"
                    ' The code goes into the type's own box as well as CodigoTextBox2, so the row
                    ' inserted by Update already holds it in this column. The UPDATE below writes
                    ' the same value again.
                    CodFTTextBox.Text = newcode

                    ' The check box is set before Validate and EndEdit, so the export flag is
                    ' already in the inserted row. The UPDATE then also writes EXPORT_FT = 1.
                    Export_FTCheckBox.Checked = True

                    ' Validate commits the focused control's value before the pickers are written
                    ' and EndEdit closes the row.
                    Me.Validate()


                    ' WriteValue pushes each picker's value into the row explicitly, whatever
                    ' update mode the binding uses.
                    Me.Data_PedidoDateTimePicker.DataBindings.Item(0).WriteValue()
                    Me.Data_EntregaDateTimePicker.DataBindings.Item(0).WriteValue()
                    Me.DataEmissaoDateTimePicker.DataBindings.Item(0).WriteValue()
                    Me.Data_CargaDateTimePicker.DataBindings.Item(0).WriteValue()

                    ' EndEdit commits the pending new row into DOCUMENTO_CB. Without it the row
                    ' would still be in edit, and Update would not send it to the database.
                    Me.DOCUMENTO_CBBindingSource.EndEdit()

                    ' Inserts the new row. It must come before the UPDATE below, which locates the
                    ' row by CODIGO.
                    Me.DOCUMENTO_CBTableAdapter.Update(Me.BrirobexDataSet.DOCUMENTO_CB)

                    ' The emission date picker is locked once the row has been saved.
                    Me.DataEmissaoDateTimePicker.Enabled = False

                    ' Each numbered type opens its own connection for the UPDATE, built from
                    ' My.Settings.BrirobexConnectionString and not from _modelContext.
                    Dim sqlConnection1 As SqlConnection = Nothing
                    Dim cmd As SqlCommand
                    Dim myConnectionString As String = My.Settings.BrirobexConnectionString
                    Dim returnvalue As Integer
                    Try


                        sqlConnection1 = New SqlConnection(myConnectionString)

                        cmd = New SqlCommand

                        With cmd

                            .CommandType = CommandType.Text
                            ' Stamps the serial number, copies the code into the code column for
                            ' this type, sets its export flag and clears CONTENCIOSO. Types 1, 14
                            ' and 33 all write CODFT and EXPORT_FT.
                            .CommandText = "UPDATE DOCUMENTO_CB SET INTNUMERO = @IntNumero, CODFT = @Codigo, EXPORT_FT = 1, CONTENCIOSO = 0 WHERE CODIGO = @Codigo"
                            ' NewSerieVal is a string, so AddWithValue sends an NVarChar parameter
                            ' and SQL Server converts it to the INTNUMERO column type.
                            .Parameters.AddWithValue("@IntNumero", NewSerieVal)
                            ' One @Codigo parameter serves both uses in the statement: it is the
                            ' value written into CODFT and the key in the WHERE clause.
                            .Parameters.AddWithValue("@Codigo", newcode)

                            .Connection = sqlConnection1

                        End With


                        ' Because the connection is opened inside the Try, a connection failure is
                        ' reported by the same message as a failed UPDATE.
                        sqlConnection1.Open()

                        ' An UPDATE returns no result set, so ExecuteScalar yields Nothing and
                        ' CInt turns it into 0. The number of rows changed is not read.
                        returnvalue = CInt(cmd.ExecuteScalar())


                    Catch ex As Exception

                        ' After this message the method still goes on to refill the row and
                        ' continue, with INTNUMERO and the code column left as the insert wrote
                        ' them.
                        MessageBox.Show("Erro ao actualizar código do documento", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                    Finally
                        ' Close runs on success and on failure, so the connection opened for the
                        ' UPDATE is not left open.
                        sqlConnection1.Close()
                    End Try

                    ' GetCodigoAutoDocumento maps the code to the row key. CLng throws if that
                    ' result is not numeric.
                    Me.DOCUMENTO_CBTableAdapter.FillByCodigoAuto(Me.BrirobexDataSet.DOCUMENTO_CB, CLng(GetCodigoAutoDocumento(newcode)))

                    AdvTree1.Nodes.Clear()

                ' Type 2 goes through the customer checks above but is neither saved nor numbered
                ' here.
                Case "2"

                ' Type 3 writes CODOP and EXPORT_OP, a pair that no other type in this Select
                ' uses.
                Case "3"
                    CodOPTextBox.Text = newcode
                    Export_OPCheckBox.Checked = True

                    Me.Validate()


                    ' Hour and minute are not padded. At 9:05 this gives "9:5:00", which still
                    ' parses as 09:05:00.
                    Dim IaisString As String = Date.Now.Hour.ToString & ":" & Date.Now().Minute.ToString & ":00"

                    ' Only a delivery value whose text contains "00:00:00", midnight in a 24-hour
                    ' format, gets the current time. Any other time, or a culture that prints
                    ' midnight differently, leaves the value unchanged. The string result is
                    ' converted back to a date on assignment.
                    Data_EntregaDateTimePicker.Value = Data_EntregaDateTimePicker.Value.ToString.Replace("00:00:00", IaisString)

                    ' Type 3 pushes only three pickers. Data_CargaDateTimePicker is not written
                    ' explicitly here, unlike most other types, so its value reaches the row only
                    ' through its normal binding.
                    Me.Data_PedidoDateTimePicker.DataBindings.Item(0).WriteValue()
                    Me.Data_EntregaDateTimePicker.DataBindings.Item(0).WriteValue()
                    Me.DataEmissaoDateTimePicker.DataBindings.Item(0).WriteValue()

                    Me.DOCUMENTO_CBBindingSource.EndEdit()

                    Me.DOCUMENTO_CBTableAdapter.Update(Me.BrirobexDataSet.DOCUMENTO_CB)

                    Me.DataEmissaoDateTimePicker.Enabled = False

                    Dim sqlConnection1 As SqlConnection = Nothing
                    Dim cmd As SqlCommand
                    Dim myConnectionString As String = My.Settings.BrirobexConnectionString
                    Dim returnvalue As Integer
                    Try


                        sqlConnection1 = New SqlConnection(myConnectionString)

                        cmd = New SqlCommand

                        With cmd

                            .CommandType = CommandType.Text
                            .CommandText = "UPDATE DOCUMENTO_CB SET INTNUMERO = @IntNumero, CODOP = @Codigo, EXPORT_OP = 1, CONTENCIOSO = 0 WHERE CODIGO = @Codigo"
                            .Parameters.AddWithValue("@IntNumero", NewSerieVal)
                            .Parameters.AddWithValue("@Codigo", newcode)

                            .Connection = sqlConnection1

                        End With


                        sqlConnection1.Open()

                        returnvalue = CInt(cmd.ExecuteScalar())


                    Catch ex As Exception

                        MessageBox.Show("Erro ao actualizar código do documento", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                    Finally
                        sqlConnection1.Close()
                    End Try

                    ' The refill runs after the Try whatever the UPDATE's outcome, so the form
                    ' always reloads the row that GetCodigoAutoDocumento maps newcode to.
                    Me.DOCUMENTO_CBTableAdapter.FillByCodigoAuto(Me.BrirobexDataSet.DOCUMENTO_CB, CLng(GetCodigoAutoDocumento(newcode)))

                    AdvTree1.Nodes.Clear()

                ' Type 4 writes CODOPM and EXPORT_OPM. It sets the export flag before the code
                ' box, which makes no difference, since EndEdit commits both together.
                Case "4"


                    Export_OPMCheckBox.Checked = True


                    CodOPMTextBox.Text = newcode


                    Me.Validate()


                    ' At 14:30 this gives "14:30:00". The seconds are always written as 00.
                    Dim IaisString As String = Date.Now.Hour.ToString & ":" & Date.Now().Minute.ToString & ":00"

                    ' As with type 3, a midnight delivery time is replaced by the current time.
                    ' Only types 3, 4, 5, 6 and 12 do this.
                    Data_EntregaDateTimePicker.Value = Data_EntregaDateTimePicker.Value.ToString.Replace("00:00:00", IaisString)

                    Me.Data_PedidoDateTimePicker.DataBindings.Item(0).WriteValue()
                    Me.Data_EntregaDateTimePicker.DataBindings.Item(0).WriteValue()
                    Me.DataEmissaoDateTimePicker.DataBindings.Item(0).WriteValue()
                    ' Unlike type 3, type 4 also pushes Data_CargaDateTimePicker into the row.
                    Me.Data_CargaDateTimePicker.DataBindings.Item(0).WriteValue()

                    Me.DOCUMENTO_CBBindingSource.EndEdit()

                    Me.DOCUMENTO_CBTableAdapter.Update(Me.BrirobexDataSet.DOCUMENTO_CB)

                    Me.DataEmissaoDateTimePicker.Enabled = False


                    Dim sqlConnection1 As SqlConnection = Nothing
                    Dim cmd As SqlCommand
                    Dim myConnectionString As String = My.Settings.BrirobexConnectionString
                    Dim returnvalue As Integer
                    Try


                        sqlConnection1 = New SqlConnection(myConnectionString)

                        cmd = New SqlCommand

                        With cmd

                            .CommandType = CommandType.Text
                            .CommandText = "UPDATE DOCUMENTO_CB SET INTNUMERO = @IntNumero, CODOPM = @Codigo, EXPORT_OPM = 1, CONTENCIOSO = 0 WHERE CODIGO = @Codigo"
                            .Parameters.AddWithValue("@IntNumero", NewSerieVal)
                            .Parameters.AddWithValue("@Codigo", newcode)

                            .Connection = sqlConnection1

                        End With


                        sqlConnection1.Open()

                        returnvalue = CInt(cmd.ExecuteScalar())


                    Catch ex As Exception

                        MessageBox.Show("Erro ao actualizar código do documento", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                    Finally
                        sqlConnection1.Close()
                    End Try

                    Me.DOCUMENTO_CBTableAdapter.FillByCodigoAuto(Me.BrirobexDataSet.DOCUMENTO_CB, CLng(GetCodigoAutoDocumento(newcode)))

                    AdvTree1.Nodes.Clear()


                ' Type 5 writes CODOPNC and EXPORT_OPNC, and it replaces a midnight delivery time
                ' as types 3 and 4 do.
                Case "5"


                    Export_OPNCCheckBox.Checked = True


                    CodOPNCTextBox.Text = newcode


                    Me.Validate()


                    Dim IaisString As String = Date.Now.Hour.ToString & ":" & Date.Now().Minute.ToString & ":00"

                    ' The replaced string is assigned back to the Date-typed Value, so it is
                    ' parsed with the current culture. If the text had no "00:00:00", the same
                    ' value is parsed back unchanged.
                    Data_EntregaDateTimePicker.Value = Data_EntregaDateTimePicker.Value.ToString.Replace("00:00:00", IaisString)

                    Me.Data_PedidoDateTimePicker.DataBindings.Item(0).WriteValue()
                    Me.Data_EntregaDateTimePicker.DataBindings.Item(0).WriteValue()
                    Me.DataEmissaoDateTimePicker.DataBindings.Item(0).WriteValue()
                    Me.Data_CargaDateTimePicker.DataBindings.Item(0).WriteValue()


                    Me.DOCUMENTO_CBBindingSource.EndEdit()

                    Me.DOCUMENTO_CBTableAdapter.Update(Me.BrirobexDataSet.DOCUMENTO_CB)

                    Me.DataEmissaoDateTimePicker.Enabled = False


                    Dim sqlConnection1 As SqlConnection = Nothing
                    Dim cmd As SqlCommand
                    Dim myConnectionString As String = My.Settings.BrirobexConnectionString
                    Dim returnvalue As Integer
                    Try


                        sqlConnection1 = New SqlConnection(myConnectionString)

                        cmd = New SqlCommand

                        With cmd

                            .CommandType = CommandType.Text
                            .CommandText = "UPDATE DOCUMENTO_CB SET INTNUMERO = @IntNumero, CODOPNC = @Codigo, EXPORT_OPNC = 1, CONTENCIOSO = 0 WHERE CODIGO = @Codigo"
                            .Parameters.AddWithValue("@IntNumero", NewSerieVal)
                            .Parameters.AddWithValue("@Codigo", newcode)

                            .Connection = sqlConnection1

                        End With


                        sqlConnection1.Open()

                        returnvalue = CInt(cmd.ExecuteScalar())


                    Catch ex As Exception

                        MessageBox.Show("Erro ao actualizar código do documento", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                    Finally
                        sqlConnection1.Close()
                    End Try

                    Me.DOCUMENTO_CBTableAdapter.FillByCodigoAuto(Me.BrirobexDataSet.DOCUMENTO_CB, CLng(GetCodigoAutoDocumento(newcode)))

                    AdvTree1.Nodes.Clear()

                ' Type 6 writes CODOPMT and EXPORT_OPMT and also replaces a midnight delivery
                ' time.
                Case "6"
                    Export_OPMTCheckBox.Checked = True
                    CodOPMTTextBox.Text = newcode

                    Me.Validate()


                    Dim IaisString As String = Date.Now.Hour.ToString & ":" & Date.Now().Minute.ToString & ":00"

                    Data_EntregaDateTimePicker.Value = Data_EntregaDateTimePicker.Value.ToString.Replace("00:00:00", IaisString)

                    Me.Data_PedidoDateTimePicker.DataBindings.Item(0).WriteValue()
                    Me.Data_EntregaDateTimePicker.DataBindings.Item(0).WriteValue()
                    Me.DataEmissaoDateTimePicker.DataBindings.Item(0).WriteValue()
                    Me.Data_CargaDateTimePicker.DataBindings.Item(0).WriteValue()

                    Me.DOCUMENTO_CBBindingSource.EndEdit()

                    Me.DOCUMENTO_CBTableAdapter.Update(Me.BrirobexDataSet.DOCUMENTO_CB)

                    Me.DataEmissaoDateTimePicker.Enabled = False


                    Dim sqlConnection1 As SqlConnection = Nothing
                    Dim cmd As SqlCommand
                    Dim myConnectionString As String = My.Settings.BrirobexConnectionString
                    Dim returnvalue As Integer
                    Try


                        sqlConnection1 = New SqlConnection(myConnectionString)

                        cmd = New SqlCommand

                        With cmd

                            .CommandType = CommandType.Text
                            .CommandText = "UPDATE DOCUMENTO_CB SET INTNUMERO = @IntNumero, CODOPMT = @Codigo, EXPORT_OPMT = 1, CONTENCIOSO = 0 WHERE CODIGO = @Codigo"
                            .Parameters.AddWithValue("@IntNumero", NewSerieVal)
                            .Parameters.AddWithValue("@Codigo", newcode)

                            .Connection = sqlConnection1

                        End With


                        sqlConnection1.Open()

                        returnvalue = CInt(cmd.ExecuteScalar())


                    Catch ex As Exception

                        MessageBox.Show("Erro ao actualizar código do documento", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                    Finally
                        sqlConnection1.Close()
                    End Try

                    Me.DOCUMENTO_CBTableAdapter.FillByCodigoAuto(Me.BrirobexDataSet.DOCUMENTO_CB, CLng(GetCodigoAutoDocumento(newcode)))

                    AdvTree1.Nodes.Clear()


                ' From type 7 onward, except type 12, the delivery time is written as it stands,
                ' with no midnight replacement.
                Case "7"


                    Export_GRMCheckBox.Checked = True


                    CodGRMTextBox.Text = newcode


                    Me.Validate()

                    Me.Data_PedidoDateTimePicker.DataBindings.Item(0).WriteValue()
                    Me.Data_EntregaDateTimePicker.DataBindings.Item(0).WriteValue()
                    Me.DataEmissaoDateTimePicker.DataBindings.Item(0).WriteValue()
                    Me.Data_CargaDateTimePicker.DataBindings.Item(0).WriteValue()

                    Me.DOCUMENTO_CBBindingSource.EndEdit()

                    Me.DOCUMENTO_CBTableAdapter.Update(Me.BrirobexDataSet.DOCUMENTO_CB)

                    Me.DataEmissaoDateTimePicker.Enabled = False


                    Dim sqlConnection1 As SqlConnection = Nothing
                    Dim cmd As SqlCommand
                    Dim myConnectionString As String = My.Settings.BrirobexConnectionString
                    Dim returnvalue As Integer
                    Try


                        sqlConnection1 = New SqlConnection(myConnectionString)

                        cmd = New SqlCommand

                        With cmd

                            .CommandType = CommandType.Text
                            ' CODGRM and EXPORT_GRM are also written by type 16.
                            .CommandText = "UPDATE DOCUMENTO_CB SET INTNUMERO = @IntNumero, CODGRM = @Codigo, EXPORT_GRM = 1, CONTENCIOSO = 0 WHERE CODIGO = @Codigo"
                            .Parameters.AddWithValue("@IntNumero", NewSerieVal)
                            .Parameters.AddWithValue("@Codigo", newcode)

                            .Connection = sqlConnection1

                        End With


                        sqlConnection1.Open()

                        returnvalue = CInt(cmd.ExecuteScalar())


                    Catch ex As Exception

                        MessageBox.Show("Erro ao actualizar código do documento", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                    Finally
                        sqlConnection1.Close()
                    End Try

                    Me.DOCUMENTO_CBTableAdapter.FillByCodigoAuto(Me.BrirobexDataSet.DOCUMENTO_CB, CLng(GetCodigoAutoDocumento(newcode)))

                    AdvTree1.Nodes.Clear()

                ' Type 8 writes CODGT and EXPORT_GT. The same UPDATE appears again for types 15
                ' and 22.
                Case "8"


                    Export_GTCheckBox.Checked = True


                    CodGTTextBox.Text = newcode


                    Me.Validate()

                    Me.Data_PedidoDateTimePicker.DataBindings.Item(0).WriteValue()
                    Me.Data_EntregaDateTimePicker.DataBindings.Item(0).WriteValue()
                    Me.DataEmissaoDateTimePicker.DataBindings.Item(0).WriteValue()
                    Me.Data_CargaDateTimePicker.DataBindings.Item(0).WriteValue()

                    Me.DOCUMENTO_CBBindingSource.EndEdit()

                    Me.DOCUMENTO_CBTableAdapter.Update(Me.BrirobexDataSet.DOCUMENTO_CB)


                    Me.DataEmissaoDateTimePicker.Enabled = False


                    Dim sqlConnection1 As SqlConnection = Nothing
                    Dim cmd As SqlCommand
                    Dim myConnectionString As String = My.Settings.BrirobexConnectionString
                    Dim returnvalue As Integer
                    Try


                        sqlConnection1 = New SqlConnection(myConnectionString)

                        cmd = New SqlCommand

                        With cmd

                            .CommandType = CommandType.Text
                            .CommandText = "UPDATE DOCUMENTO_CB SET INTNUMERO = @IntNumero, CODGT = @Codigo, EXPORT_GT = 1, CONTENCIOSO = 0 WHERE CODIGO = @Codigo"
                            .Parameters.AddWithValue("@IntNumero", NewSerieVal)
                            .Parameters.AddWithValue("@Codigo", newcode)

                            .Connection = sqlConnection1

                        End With


                        sqlConnection1.Open()

                        returnvalue = CInt(cmd.ExecuteScalar())


                    Catch ex As Exception

                        MessageBox.Show("Erro ao actualizar código do documento", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                    Finally
                        sqlConnection1.Close()
                    End Try

                    Me.DOCUMENTO_CBTableAdapter.FillByCodigoAuto(Me.BrirobexDataSet.DOCUMENTO_CB, CLng(GetCodigoAutoDocumento(newcode)))

                    AdvTree1.Nodes.Clear()

                ' Type 9 writes CODGTO and EXPORT_GTO, which no other type here uses.
                Case "9"
                    Export_GTOCheckBox.Checked = True


                    CodGTOTextBox.Text = newcode

                    Me.Validate()


                    Me.Data_PedidoDateTimePicker.DataBindings.Item(0).WriteValue()
                    Me.Data_EntregaDateTimePicker.DataBindings.Item(0).WriteValue()
                    Me.DataEmissaoDateTimePicker.DataBindings.Item(0).WriteValue()
                    Me.Data_CargaDateTimePicker.DataBindings.Item(0).WriteValue()

                    Me.DOCUMENTO_CBBindingSource.EndEdit()

                    Me.DOCUMENTO_CBTableAdapter.Update(Me.BrirobexDataSet.DOCUMENTO_CB)


                    Me.DataEmissaoDateTimePicker.Enabled = False


                    Dim sqlConnection1 As SqlConnection = Nothing
                    Dim cmd As SqlCommand
                    Dim myConnectionString As String = My.Settings.BrirobexConnectionString
                    Dim returnvalue As Integer
                    Try


                        sqlConnection1 = New SqlConnection(myConnectionString)

                        cmd = New SqlCommand

                        With cmd

                            .CommandType = CommandType.Text
                            .CommandText = "UPDATE DOCUMENTO_CB SET INTNUMERO = @IntNumero, CODGTO = @Codigo, EXPORT_GTO = 1, CONTENCIOSO = 0 WHERE CODIGO = @Codigo"
                            .Parameters.AddWithValue("@IntNumero", NewSerieVal)
                            .Parameters.AddWithValue("@Codigo", newcode)

                            .Connection = sqlConnection1

                        End With


                        sqlConnection1.Open()

                        returnvalue = CInt(cmd.ExecuteScalar())


                    Catch ex As Exception

                        MessageBox.Show("Erro ao actualizar código do documento", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                    Finally
                        sqlConnection1.Close()
                    End Try

                    Me.DOCUMENTO_CBTableAdapter.FillByCodigoAuto(Me.BrirobexDataSet.DOCUMENTO_CB, CLng(GetCodigoAutoDocumento(newcode)))

                    AdvTree1.Nodes.Clear()
                ' Type 10 is not in the customer checks list above, so it is saved and numbered
                ' without the block, overdue or credit-limit questions. It is in the overdue-bills
                ' notice list at the end.
                Case "10"
                    Export_NTDCheckBox.Checked = True


                    CodNTDTextBox.Text = newcode


                    Me.Validate()


                    Me.Data_PedidoDateTimePicker.DataBindings.Item(0).WriteValue()
                    Me.Data_EntregaDateTimePicker.DataBindings.Item(0).WriteValue()
                    Me.DataEmissaoDateTimePicker.DataBindings.Item(0).WriteValue()
                    Me.Data_CargaDateTimePicker.DataBindings.Item(0).WriteValue()

                    Me.DOCUMENTO_CBBindingSource.EndEdit()

                    Me.DOCUMENTO_CBTableAdapter.Update(Me.BrirobexDataSet.DOCUMENTO_CB)


                    Me.DataEmissaoDateTimePicker.Enabled = False


                    Dim sqlConnection1 As SqlConnection = Nothing
                    Dim cmd As SqlCommand
                    Dim myConnectionString As String = My.Settings.BrirobexConnectionString
                    Dim returnvalue As Integer
                    Try


                        sqlConnection1 = New SqlConnection(myConnectionString)

                        cmd = New SqlCommand

                        With cmd

                            .CommandType = CommandType.Text
                            .CommandText = "UPDATE DOCUMENTO_CB SET INTNUMERO = @IntNumero, CODNTD = @Codigo, EXPORT_NTD = 1, CONTENCIOSO = 0 WHERE CODIGO = @Codigo"
                            .Parameters.AddWithValue("@IntNumero", NewSerieVal)
                            .Parameters.AddWithValue("@Codigo", newcode)

                            .Connection = sqlConnection1

                        End With


                        sqlConnection1.Open()

                        returnvalue = CInt(cmd.ExecuteScalar())


                    Catch ex As Exception

                        MessageBox.Show("Erro ao actualizar código do documento", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                    Finally
                        sqlConnection1.Close()
                    End Try

                    Me.DOCUMENTO_CBTableAdapter.FillByCodigoAuto(Me.BrirobexDataSet.DOCUMENTO_CB, CLng(GetCodigoAutoDocumento(newcode)))

                    AdvTree1.Nodes.Clear()


                ' Type 11, like type 10, skips the customer checks but still gets the
                ' overdue-bills notice after saving.
                Case "11"

                    Export_NTCCheckBox.Checked = True


                    CodNTCTextBox.Text = newcode

                    Me.Validate()


                    Me.Data_PedidoDateTimePicker.DataBindings.Item(0).WriteValue()
                    Me.Data_EntregaDateTimePicker.DataBindings.Item(0).WriteValue()
                    Me.DataEmissaoDateTimePicker.DataBindings.Item(0).WriteValue()
                    Me.Data_CargaDateTimePicker.DataBindings.Item(0).WriteValue()


                    Me.DOCUMENTO_CBBindingSource.EndEdit()

                    Me.DOCUMENTO_CBTableAdapter.Update(Me.BrirobexDataSet.DOCUMENTO_CB)

                    Me.DataEmissaoDateTimePicker.Enabled = False


                    Dim sqlConnection1 As SqlConnection = Nothing
                    Dim cmd As SqlCommand
                    Dim myConnectionString As String = My.Settings.BrirobexConnectionString
                    Dim returnvalue As Integer
                    Try


                        sqlConnection1 = New SqlConnection(myConnectionString)

                        cmd = New SqlCommand

                        With cmd

                            .CommandType = CommandType.Text
                            .CommandText = "UPDATE DOCUMENTO_CB SET INTNUMERO = @IntNumero, CODNTC = @Codigo, EXPORT_NTC = 1, CONTENCIOSO = 0 WHERE CODIGO = @Codigo"
                            .Parameters.AddWithValue("@IntNumero", NewSerieVal)
                            .Parameters.AddWithValue("@Codigo", newcode)

                            .Connection = sqlConnection1

                        End With


                        sqlConnection1.Open()

                        returnvalue = CInt(cmd.ExecuteScalar())


                    Catch ex As Exception

                        MessageBox.Show("Erro ao actualizar código do documento", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                    Finally
                        sqlConnection1.Close()
                    End Try

                    Me.DOCUMENTO_CBTableAdapter.FillByCodigoAuto(Me.BrirobexDataSet.DOCUMENTO_CB, CLng(GetCodigoAutoDocumento(newcode)))

                    AdvTree1.Nodes.Clear()

                ' Type 12 writes CODORC and EXPORT_ORC, and it is the last type here that replaces
                ' a midnight delivery time.
                Case "12"

                    Export_ORCCheckBox.Checked = True


                    CodOrcTextBox.Text = newcode


                    Me.Validate()


                    Dim IaisString As String = Date.Now.Hour.ToString & ":" & Date.Now().Minute.ToString & ":00"

                    Data_EntregaDateTimePicker.Value = Data_EntregaDateTimePicker.Value.ToString.Replace("00:00:00", IaisString)

                    Me.Data_PedidoDateTimePicker.DataBindings.Item(0).WriteValue()
                    Me.Data_EntregaDateTimePicker.DataBindings.Item(0).WriteValue()
                    Me.DataEmissaoDateTimePicker.DataBindings.Item(0).WriteValue()
                    Me.Data_CargaDateTimePicker.DataBindings.Item(0).WriteValue()

                    Me.DOCUMENTO_CBBindingSource.EndEdit()

                    Me.DOCUMENTO_CBTableAdapter.Update(Me.BrirobexDataSet.DOCUMENTO_CB)

                    Me.DataEmissaoDateTimePicker.Enabled = False


                    Dim sqlConnection1 As SqlConnection = Nothing
                    Dim cmd As SqlCommand
                    Dim myConnectionString As String = My.Settings.BrirobexConnectionString
                    Dim returnvalue As Integer
                    Try


                        sqlConnection1 = New SqlConnection(myConnectionString)

                        cmd = New SqlCommand

                        With cmd

                            .CommandType = CommandType.Text
                            .CommandText = "UPDATE DOCUMENTO_CB SET INTNUMERO = @IntNumero, CODORC = @Codigo, EXPORT_ORC = 1, CONTENCIOSO = 0 WHERE CODIGO = @Codigo"
                            .Parameters.AddWithValue("@IntNumero", NewSerieVal)
                            .Parameters.AddWithValue("@Codigo", newcode)

                            .Connection = sqlConnection1

                        End With


                        sqlConnection1.Open()

                        returnvalue = CInt(cmd.ExecuteScalar())


                    Catch ex As Exception

                        MessageBox.Show("Erro ao actualizar código do documento", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                    Finally
                        sqlConnection1.Close()
                    End Try

                    Me.DOCUMENTO_CBTableAdapter.FillByCodigoAuto(Me.BrirobexDataSet.DOCUMENTO_CB, CLng(GetCodigoAutoDocumento(newcode)))

                    AdvTree1.Nodes.Clear()

                ' Type 13 gets the customer checks, and it is one of the three types that the
                ' first query counts as overdue documents.
                Case "13"

                    Export_VNDCheckBox.Checked = True


                    CodVNDTextBox.Text = newcode

                    Me.Validate()


                    Me.Data_PedidoDateTimePicker.DataBindings.Item(0).WriteValue()
                    Me.Data_EntregaDateTimePicker.DataBindings.Item(0).WriteValue()
                    Me.DataEmissaoDateTimePicker.DataBindings.Item(0).WriteValue()
                    Me.Data_CargaDateTimePicker.DataBindings.Item(0).WriteValue()


                    Me.DOCUMENTO_CBBindingSource.EndEdit()

                    Me.DOCUMENTO_CBTableAdapter.Update(Me.BrirobexDataSet.DOCUMENTO_CB)

                    Me.DataEmissaoDateTimePicker.Enabled = False


                    Dim sqlConnection1 As SqlConnection = Nothing
                    Dim cmd As SqlCommand
                    Dim myConnectionString As String = My.Settings.BrirobexConnectionString
                    Dim returnvalue As Integer
                    Try


                        sqlConnection1 = New SqlConnection(myConnectionString)

                        cmd = New SqlCommand

                        With cmd

                            .CommandType = CommandType.Text
                            .CommandText = "UPDATE DOCUMENTO_CB SET INTNUMERO = @IntNumero, CODVND = @Codigo, EXPORT_VND = 1, CONTENCIOSO = 0 WHERE CODIGO = @Codigo"
                            .Parameters.AddWithValue("@IntNumero", NewSerieVal)
                            .Parameters.AddWithValue("@Codigo", newcode)

                            .Connection = sqlConnection1

                        End With


                        sqlConnection1.Open()

                        returnvalue = CInt(cmd.ExecuteScalar())


                    Catch ex As Exception

                        MessageBox.Show("Erro ao actualizar código do documento", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                    Finally
                        sqlConnection1.Close()
                    End Try

                    Me.DOCUMENTO_CBTableAdapter.FillByCodigoAuto(Me.BrirobexDataSet.DOCUMENTO_CB, CLng(GetCodigoAutoDocumento(newcode)))

                    AdvTree1.Nodes.Clear()

                ' Type 14 reaches this point only after the supplier duplicate test, or with an
                ' empty supplier document number.
                Case "14"

                    ' Type 14 numbers into the same CODFT and EXPORT_FT columns as types 1 and 33.
                    CodFTTextBox.Text = newcode

                    Export_FTCheckBox.Checked = True

                    Me.Validate()


                    ' Here Data_Carga is written before Data_Entrega. The order does not matter,
                    ' since each binding writes its own column.
                    Me.Data_PedidoDateTimePicker.DataBindings.Item(0).WriteValue()
                    Me.Data_CargaDateTimePicker.DataBindings.Item(0).WriteValue()
                    Me.Data_EntregaDateTimePicker.DataBindings.Item(0).WriteValue()
                    Me.DataEmissaoDateTimePicker.DataBindings.Item(0).WriteValue()

                    Me.DOCUMENTO_CBBindingSource.EndEdit()

                    Me.DOCUMENTO_CBTableAdapter.Update(Me.BrirobexDataSet.DOCUMENTO_CB)

                    Me.DataEmissaoDateTimePicker.Enabled = False


                    Dim sqlConnection1 As SqlConnection = Nothing
                    Dim cmd As SqlCommand
                    Dim myConnectionString As String = My.Settings.BrirobexConnectionString
                    Dim returnvalue As Integer
                    Try


                        sqlConnection1 = New SqlConnection(myConnectionString)

                        cmd = New SqlCommand

                        With cmd

                            .CommandType = CommandType.Text
                            .CommandText = "UPDATE DOCUMENTO_CB SET INTNUMERO = @IntNumero, CODFT = @Codigo, EXPORT_FT = 1, CONTENCIOSO = 0 WHERE CODIGO = @Codigo"
                            .Parameters.AddWithValue("@IntNumero", NewSerieVal)
                            .Parameters.AddWithValue("@Codigo", newcode)

                            .Connection = sqlConnection1

                        End With


                        sqlConnection1.Open()

                        returnvalue = CInt(cmd.ExecuteScalar())


                    Catch ex As Exception

                        MessageBox.Show("Erro ao actualizar código do documento", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                    Finally
                        sqlConnection1.Close()
                    End Try

                    Me.DOCUMENTO_CBTableAdapter.FillByCodigoAuto(Me.BrirobexDataSet.DOCUMENTO_CB, CLng(GetCodigoAutoDocumento(newcode)))

                    AdvTree1.Nodes.Clear()

                ' Type 15 is in neither the customer list nor the supplier duplicate list, so it
                ' is saved and numbered with no prior check.
                Case "15"


                    ' Types 8, 15 and 22 share the CODGT and EXPORT_GT columns.
                    Export_GTCheckBox.Checked = True


                    CodGTTextBox.Text = newcode


                    Me.Validate()

                    Me.Data_PedidoDateTimePicker.DataBindings.Item(0).WriteValue()
                    Me.Data_EntregaDateTimePicker.DataBindings.Item(0).WriteValue()
                    Me.DataEmissaoDateTimePicker.DataBindings.Item(0).WriteValue()
                    Me.Data_CargaDateTimePicker.DataBindings.Item(0).WriteValue()

                    Me.DOCUMENTO_CBBindingSource.EndEdit()

                    Me.DOCUMENTO_CBTableAdapter.Update(Me.BrirobexDataSet.DOCUMENTO_CB)


                    Me.DataEmissaoDateTimePicker.Enabled = False


                    Dim sqlConnection1 As SqlConnection = Nothing
                    Dim cmd As SqlCommand
                    Dim myConnectionString As String = My.Settings.BrirobexConnectionString
                    Dim returnvalue As Integer
                    Try


                        sqlConnection1 = New SqlConnection(myConnectionString)

                        cmd = New SqlCommand

                        With cmd

                            .CommandType = CommandType.Text
                            .CommandText = "UPDATE DOCUMENTO_CB SET INTNUMERO = @IntNumero, CODGT = @Codigo, EXPORT_GT = 1, CONTENCIOSO = 0 WHERE CODIGO = @Codigo"
                            .Parameters.AddWithValue("@IntNumero", NewSerieVal)
                            .Parameters.AddWithValue("@Codigo", newcode)

                            .Connection = sqlConnection1

                        End With


                        sqlConnection1.Open()

                        returnvalue = CInt(cmd.ExecuteScalar())


                    Catch ex As Exception

                        MessageBox.Show("Erro ao actualizar código do documento", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                    Finally
                        sqlConnection1.Close()
                    End Try

                    Me.DOCUMENTO_CBTableAdapter.FillByCodigoAuto(Me.BrirobexDataSet.DOCUMENTO_CB, CLng(GetCodigoAutoDocumento(newcode)))

                    AdvTree1.Nodes.Clear()

                ' Type 16 went through the supplier duplicate test before reaching here.
                Case "16"


                    ' Types 7 and 16 share the CODGRM and EXPORT_GRM columns.
                    Export_GRMCheckBox.Checked = True


                    CodGRMTextBox.Text = newcode


                    Me.Validate()

                    Me.Data_PedidoDateTimePicker.DataBindings.Item(0).WriteValue()
                    Me.Data_EntregaDateTimePicker.DataBindings.Item(0).WriteValue()
                    Me.DataEmissaoDateTimePicker.DataBindings.Item(0).WriteValue()
                    Me.Data_CargaDateTimePicker.DataBindings.Item(0).WriteValue()

                    Me.DOCUMENTO_CBBindingSource.EndEdit()

                    Me.DOCUMENTO_CBTableAdapter.Update(Me.BrirobexDataSet.DOCUMENTO_CB)

                    Me.DataEmissaoDateTimePicker.Enabled = False


                    Dim sqlConnection1 As SqlConnection = Nothing
                    Dim cmd As SqlCommand
                    Dim myConnectionString As String = My.Settings.BrirobexConnectionString
                    Dim returnvalue As Integer
                    Try


                        sqlConnection1 = New SqlConnection(myConnectionString)

                        cmd = New SqlCommand

                        With cmd

                            .CommandType = CommandType.Text
                            .CommandText = "UPDATE DOCUMENTO_CB SET INTNUMERO = @IntNumero, CODGRM = @Codigo, EXPORT_GRM = 1, CONTENCIOSO = 0 WHERE CODIGO = @Codigo"
                            .Parameters.AddWithValue("@IntNumero", NewSerieVal)
                            .Parameters.AddWithValue("@Codigo", newcode)

                            .Connection = sqlConnection1

                        End With


                        sqlConnection1.Open()

                        returnvalue = CInt(cmd.ExecuteScalar())


                    Catch ex As Exception

                        MessageBox.Show("Erro ao actualizar código do documento", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                    Finally
                        sqlConnection1.Close()
                    End Try

                    Me.DOCUMENTO_CBTableAdapter.FillByCodigoAuto(Me.BrirobexDataSet.DOCUMENTO_CB, CLng(GetCodigoAutoDocumento(newcode)))

                    AdvTree1.Nodes.Clear()

                ' Type 17 is one of the supplier types checked for duplicates above.
                Case "17"
                    ' Types 10 and 17 share the CODNTD and EXPORT_NTD columns.
                    Export_NTDCheckBox.Checked = True


                    CodNTDTextBox.Text = newcode


                    Me.Validate()


                    Me.Data_PedidoDateTimePicker.DataBindings.Item(0).WriteValue()
                    Me.Data_EntregaDateTimePicker.DataBindings.Item(0).WriteValue()
                    Me.DataEmissaoDateTimePicker.DataBindings.Item(0).WriteValue()
                    Me.Data_CargaDateTimePicker.DataBindings.Item(0).WriteValue()

                    Me.DOCUMENTO_CBBindingSource.EndEdit()

                    Me.DOCUMENTO_CBTableAdapter.Update(Me.BrirobexDataSet.DOCUMENTO_CB)


                    Me.DataEmissaoDateTimePicker.Enabled = False


                    Dim sqlConnection1 As SqlConnection = Nothing
                    Dim cmd As SqlCommand
                    Dim myConnectionString As String = My.Settings.BrirobexConnectionString
                    Dim returnvalue As Integer
                    Try


                        sqlConnection1 = New SqlConnection(myConnectionString)

                        cmd = New SqlCommand

                        With cmd

                            .CommandType = CommandType.Text
                            .CommandText = "UPDATE DOCUMENTO_CB SET INTNUMERO = @IntNumero, CODNTD = @Codigo, EXPORT_NTD = 1, CONTENCIOSO = 0 WHERE CODIGO = @Codigo"
                            .Parameters.AddWithValue("@IntNumero", NewSerieVal)
                            .Parameters.AddWithValue("@Codigo", newcode)

                            .Connection = sqlConnection1

                        End With


                        sqlConnection1.Open()

                        returnvalue = CInt(cmd.ExecuteScalar())


                    Catch ex As Exception

                        MessageBox.Show("Erro ao actualizar código do documento", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                    Finally
                        sqlConnection1.Close()
                    End Try

                    Me.DOCUMENTO_CBTableAdapter.FillByCodigoAuto(Me.BrirobexDataSet.DOCUMENTO_CB, CLng(GetCodigoAutoDocumento(newcode)))

                    AdvTree1.Nodes.Clear()

                ' Of the three types that share CODNTC, only 18 goes through the supplier
                ' duplicate test. Type 34 gets the customer checks, and type 11 gets neither.
                Case "18"

                    ' Types 11, 18 and 34 share the CODNTC and EXPORT_NTC columns.
                    Export_NTCCheckBox.Checked = True


                    CodNTCTextBox.Text = newcode

                    Me.Validate()


                    Me.Data_PedidoDateTimePicker.DataBindings.Item(0).WriteValue()
                    Me.Data_EntregaDateTimePicker.DataBindings.Item(0).WriteValue()
                    Me.DataEmissaoDateTimePicker.DataBindings.Item(0).WriteValue()
                    Me.Data_CargaDateTimePicker.DataBindings.Item(0).WriteValue()


                    Me.DOCUMENTO_CBBindingSource.EndEdit()

                    Me.DOCUMENTO_CBTableAdapter.Update(Me.BrirobexDataSet.DOCUMENTO_CB)

                    Me.DataEmissaoDateTimePicker.Enabled = False


                    Dim sqlConnection1 As SqlConnection = Nothing
                    Dim cmd As SqlCommand
                    Dim myConnectionString As String = My.Settings.BrirobexConnectionString
                    Dim returnvalue As Integer
                    Try


                        sqlConnection1 = New SqlConnection(myConnectionString)

                        cmd = New SqlCommand

                        With cmd

                            .CommandType = CommandType.Text
                            .CommandText = "UPDATE DOCUMENTO_CB SET INTNUMERO = @IntNumero, CODNTC = @Codigo, EXPORT_NTC = 1, CONTENCIOSO = 0 WHERE CODIGO = @Codigo"
                            .Parameters.AddWithValue("@IntNumero", NewSerieVal)
                            .Parameters.AddWithValue("@Codigo", newcode)

                            .Connection = sqlConnection1

                        End With


                        sqlConnection1.Open()

                        returnvalue = CInt(cmd.ExecuteScalar())


                    Catch ex As Exception

                        MessageBox.Show("Erro ao actualizar código do documento", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                    Finally
                        sqlConnection1.Close()
                    End Try

                    Me.DOCUMENTO_CBTableAdapter.FillByCodigoAuto(Me.BrirobexDataSet.DOCUMENTO_CB, CLng(GetCodigoAutoDocumento(newcode)))

                    AdvTree1.Nodes.Clear()


                ' Type 19 gets the customer checks, not the supplier duplicate test, because the
                ' first Case matches it.
                Case "19"
                    Export_DEVCheckBox.Checked = True
                    CodDEVTextBox.Text = newcode


                    Me.Validate()

                    Me.Data_PedidoDateTimePicker.DataBindings.Item(0).WriteValue()
                    Me.Data_EntregaDateTimePicker.DataBindings.Item(0).WriteValue()
                    Me.DataEmissaoDateTimePicker.DataBindings.Item(0).WriteValue()
                    Me.Data_CargaDateTimePicker.DataBindings.Item(0).WriteValue()

                    Me.DOCUMENTO_CBBindingSource.EndEdit()

                    Me.DOCUMENTO_CBTableAdapter.Update(Me.BrirobexDataSet.DOCUMENTO_CB)

                    Me.DataEmissaoDateTimePicker.Enabled = False


                    Dim sqlConnection1 As SqlConnection = Nothing
                    Dim cmd As SqlCommand
                    Dim myConnectionString As String = My.Settings.BrirobexConnectionString
                    Dim returnvalue As Integer
                    Try


                        sqlConnection1 = New SqlConnection(myConnectionString)

                        cmd = New SqlCommand

                        With cmd

                            .CommandType = CommandType.Text
                            .CommandText = "UPDATE DOCUMENTO_CB SET INTNUMERO = @IntNumero, CODDEV = @Codigo, EXPORT_DEV = 1, CONTENCIOSO = 0 WHERE CODIGO = @Codigo"
                            .Parameters.AddWithValue("@IntNumero", NewSerieVal)
                            .Parameters.AddWithValue("@Codigo", newcode)

                            .Connection = sqlConnection1

                        End With


                        sqlConnection1.Open()

                        returnvalue = CInt(cmd.ExecuteScalar())


                    Catch ex As Exception

                        MessageBox.Show("Erro ao actualizar código do documento", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                    Finally
                        sqlConnection1.Close()
                    End Try

                    Me.DOCUMENTO_CBTableAdapter.FillByCodigoAuto(Me.BrirobexDataSet.DOCUMENTO_CB, CLng(GetCodigoAutoDocumento(newcode)))

                    AdvTree1.Nodes.Clear()
                ' Type 20 is in neither check list, so it reaches the save with no prior question.
                Case "20"

                    ' Types 19 and 20 share the CODDEV and EXPORT_DEV columns.
                    Export_DEVCheckBox.Checked = True
                    CodDEVTextBox.Text = newcode

                    Me.Validate()

                    Me.Data_PedidoDateTimePicker.DataBindings.Item(0).WriteValue()
                    Me.Data_EntregaDateTimePicker.DataBindings.Item(0).WriteValue()
                    Me.DataEmissaoDateTimePicker.DataBindings.Item(0).WriteValue()
                    Me.Data_CargaDateTimePicker.DataBindings.Item(0).WriteValue()

                    Me.DOCUMENTO_CBBindingSource.EndEdit()

                    Me.DOCUMENTO_CBTableAdapter.Update(Me.BrirobexDataSet.DOCUMENTO_CB)

                    Me.DataEmissaoDateTimePicker.Enabled = False


                    Dim sqlConnection1 As SqlConnection = Nothing
                    Dim cmd As SqlCommand
                    Dim myConnectionString As String = My.Settings.BrirobexConnectionString
                    Dim returnvalue As Integer
                    Try


                        sqlConnection1 = New SqlConnection(myConnectionString)

                        cmd = New SqlCommand

                        With cmd

                            .CommandType = CommandType.Text
                            .CommandText = "UPDATE DOCUMENTO_CB SET INTNUMERO = @IntNumero, CODDEV = @Codigo, EXPORT_DEV = 1, CONTENCIOSO = 0 WHERE CODIGO = @Codigo"
                            .Parameters.AddWithValue("@IntNumero", NewSerieVal)
                            .Parameters.AddWithValue("@Codigo", newcode)

                            .Connection = sqlConnection1

                        End With


                        sqlConnection1.Open()

                        returnvalue = CInt(cmd.ExecuteScalar())


                    Catch ex As Exception

                        MessageBox.Show("Erro ao actualizar código do documento", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                    Finally
                        sqlConnection1.Close()
                    End Try

                    Me.DOCUMENTO_CBTableAdapter.FillByCodigoAuto(Me.BrirobexDataSet.DOCUMENTO_CB, CLng(GetCodigoAutoDocumento(newcode)))

                    AdvTree1.Nodes.Clear()

                ' Type 21 gets the customer checks, and it is the only type here that writes
                ' CODEMP and EXPORT_EMP.
                Case "21"
                    Export_EMPCheckBox.Checked = True
                    CodEMPTextBox.Text = newcode

                    Me.Validate()

                    Me.Data_PedidoDateTimePicker.DataBindings.Item(0).WriteValue()
                    Me.Data_EntregaDateTimePicker.DataBindings.Item(0).WriteValue()
                    Me.DataEmissaoDateTimePicker.DataBindings.Item(0).WriteValue()
                    Me.Data_CargaDateTimePicker.DataBindings.Item(0).WriteValue()

                    Me.DOCUMENTO_CBBindingSource.EndEdit()

                    Me.DOCUMENTO_CBTableAdapter.Update(Me.BrirobexDataSet.DOCUMENTO_CB)

                    Me.DataEmissaoDateTimePicker.Enabled = False


                    Dim sqlConnection1 As SqlConnection = Nothing
                    Dim cmd As SqlCommand
                    Dim myConnectionString As String = My.Settings.BrirobexConnectionString
                    Dim returnvalue As Integer
                    Try


                        sqlConnection1 = New SqlConnection(myConnectionString)

                        cmd = New SqlCommand

                        With cmd

                            .CommandType = CommandType.Text
                            .CommandText = "UPDATE DOCUMENTO_CB SET INTNUMERO = @IntNumero, CODEMP = @Codigo, EXPORT_EMP = 1, CONTENCIOSO = 0 WHERE CODIGO = @Codigo"
                            .Parameters.AddWithValue("@IntNumero", NewSerieVal)
                            .Parameters.AddWithValue("@Codigo", newcode)

                            .Connection = sqlConnection1

                        End With


                        sqlConnection1.Open()

                        returnvalue = CInt(cmd.ExecuteScalar())


                    Catch ex As Exception

                        MessageBox.Show("Erro ao actualizar código do documento", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                    Finally
                        sqlConnection1.Close()
                    End Try

                    Me.DOCUMENTO_CBTableAdapter.FillByCodigoAuto(Me.BrirobexDataSet.DOCUMENTO_CB, CLng(GetCodigoAutoDocumento(newcode)))

                    AdvTree1.Nodes.Clear()
                ' Type 22 shares CODGT with types 8 and 15, and it is the only one of the three
                ' that goes through the supplier duplicate test.
                Case "22"
                    Export_GTCheckBox.Checked = True


                    CodGTTextBox.Text = newcode


                    Me.Validate()

                    Me.Data_PedidoDateTimePicker.DataBindings.Item(0).WriteValue()
                    Me.Data_EntregaDateTimePicker.DataBindings.Item(0).WriteValue()
                    Me.DataEmissaoDateTimePicker.DataBindings.Item(0).WriteValue()
                    Me.Data_CargaDateTimePicker.DataBindings.Item(0).WriteValue()

                    Me.DOCUMENTO_CBBindingSource.EndEdit()

                    Me.DOCUMENTO_CBTableAdapter.Update(Me.BrirobexDataSet.DOCUMENTO_CB)


                    Me.DataEmissaoDateTimePicker.Enabled = False


                    Dim sqlConnection1 As SqlConnection = Nothing
                    Dim cmd As SqlCommand
                    Dim myConnectionString As String = My.Settings.BrirobexConnectionString
                    Dim returnvalue As Integer
                    Try


                        sqlConnection1 = New SqlConnection(myConnectionString)

                        cmd = New SqlCommand

                        With cmd

                            .CommandType = CommandType.Text
                            .CommandText = "UPDATE DOCUMENTO_CB SET INTNUMERO = @IntNumero, CODGT = @Codigo, EXPORT_GT = 1, CONTENCIOSO = 0 WHERE CODIGO = @Codigo"
                            .Parameters.AddWithValue("@IntNumero", NewSerieVal)
                            .Parameters.AddWithValue("@Codigo", newcode)

                            .Connection = sqlConnection1

                        End With


                        sqlConnection1.Open()

                        returnvalue = CInt(cmd.ExecuteScalar())


                    Catch ex As Exception

                        MessageBox.Show("Erro ao actualizar código do documento", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                    Finally
                        sqlConnection1.Close()
                    End Try

                    Me.DOCUMENTO_CBTableAdapter.FillByCodigoAuto(Me.BrirobexDataSet.DOCUMENTO_CB, CLng(GetCodigoAutoDocumento(newcode)))

                    AdvTree1.Nodes.Clear()
                ' Type 23 writes CODENC and EXPORT_ENC, which no other type here uses.
                Case "23"
                    Export_ENCCheckBox.Checked = True


                    CodENCTextBox.Text = newcode


                    Me.Validate()

                    Me.Data_PedidoDateTimePicker.DataBindings.Item(0).WriteValue()
                    Me.Data_EntregaDateTimePicker.DataBindings.Item(0).WriteValue()
                    Me.DataEmissaoDateTimePicker.DataBindings.Item(0).WriteValue()
                    Me.Data_CargaDateTimePicker.DataBindings.Item(0).WriteValue()

                    Me.DOCUMENTO_CBBindingSource.EndEdit()

                    Me.DOCUMENTO_CBTableAdapter.Update(Me.BrirobexDataSet.DOCUMENTO_CB)

                    Me.DataEmissaoDateTimePicker.Enabled = False


                    Dim sqlConnection1 As SqlConnection = Nothing
                    Dim cmd As SqlCommand
                    Dim myConnectionString As String = My.Settings.BrirobexConnectionString
                    Dim returnvalue As Integer
                    Try


                        sqlConnection1 = New SqlConnection(myConnectionString)


                        cmd = New SqlCommand

                        With cmd
                            .CommandType = CommandType.Text
                            .CommandText = "UPDATE DOCUMENTO_CB SET INTNUMERO = @IntNumero, CODENC = @Codigo, EXPORT_ENC = 1, CONTENCIOSO = 0 WHERE CODIGO = @Codigo"
                            .Parameters.AddWithValue("@IntNumero", NewSerieVal)
                            .Parameters.AddWithValue("@Codigo", newcode)

                            .Connection = sqlConnection1

                        End With


                        sqlConnection1.Open()

                        returnvalue = CInt(cmd.ExecuteScalar())

                    Catch ex As Exception
                        MessageBox.Show("Erro ao actualizar código do documento", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Finally
                        sqlConnection1.Close()
                    End Try

                    Me.DOCUMENTO_CBTableAdapter.FillByCodigoAuto(Me.BrirobexDataSet.DOCUMENTO_CB, CLng(GetCodigoAutoDocumento(newcode)))

                    AdvTree1.Nodes.Clear()

                ' Type 24 is checked for duplicates, while type 13, which shares its columns, gets
                ' the customer checks instead.
                Case "24"

                    ' Types 13 and 24 share the CODVND and EXPORT_VND columns.
                    Export_VNDCheckBox.Checked = True


                    CodVNDTextBox.Text = newcode

                    Me.Validate()


                    Me.Data_PedidoDateTimePicker.DataBindings.Item(0).WriteValue()
                    Me.Data_EntregaDateTimePicker.DataBindings.Item(0).WriteValue()
                    Me.DataEmissaoDateTimePicker.DataBindings.Item(0).WriteValue()
                    Me.Data_CargaDateTimePicker.DataBindings.Item(0).WriteValue()


                    Me.DOCUMENTO_CBBindingSource.EndEdit()

                    Me.DOCUMENTO_CBTableAdapter.Update(Me.BrirobexDataSet.DOCUMENTO_CB)

                    Me.DataEmissaoDateTimePicker.Enabled = False


                    Dim sqlConnection1 As SqlConnection = Nothing
                    Dim cmd As SqlCommand
                    Dim myConnectionString As String = My.Settings.BrirobexConnectionString
                    Dim returnvalue As Integer
                    Try


                        sqlConnection1 = New SqlConnection(myConnectionString)

                        cmd = New SqlCommand

                        With cmd

                            .CommandType = CommandType.Text
                            .CommandText = "UPDATE DOCUMENTO_CB SET INTNUMERO = @IntNumero, CODVND = @Codigo, EXPORT_VND = 1, CONTENCIOSO = 0 WHERE CODIGO = @Codigo"
                            .Parameters.AddWithValue("@IntNumero", NewSerieVal)
                            .Parameters.AddWithValue("@Codigo", newcode)

                            .Connection = sqlConnection1

                        End With


                        sqlConnection1.Open()

                        returnvalue = CInt(cmd.ExecuteScalar())


                    Catch ex As Exception

                        MessageBox.Show("Erro ao actualizar código do documento", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                    Finally
                        sqlConnection1.Close()
                    End Try

                    Me.DOCUMENTO_CBTableAdapter.FillByCodigoAuto(Me.BrirobexDataSet.DOCUMENTO_CB, CLng(GetCodigoAutoDocumento(newcode)))

                    AdvTree1.Nodes.Clear()

                ' Type 25 runs no customer or supplier check before the save.
                Case "25"

                    Export_NCCheckBox.Checked = True

                    Cod_NCTextBox.Text = newcode


                    Me.Validate()


                    Me.Data_PedidoDateTimePicker.DataBindings.Item(0).WriteValue()
                    Me.Data_EntregaDateTimePicker.DataBindings.Item(0).WriteValue()
                    Me.DataEmissaoDateTimePicker.DataBindings.Item(0).WriteValue()
                    Me.Data_CargaDateTimePicker.DataBindings.Item(0).WriteValue()

                    Me.DOCUMENTO_CBBindingSource.EndEdit()

                    Me.DOCUMENTO_CBTableAdapter.Update(Me.BrirobexDataSet.DOCUMENTO_CB)

                    Me.DataEmissaoDateTimePicker.Enabled = False


                    Dim sqlConnection1 As SqlConnection = Nothing
                    Dim cmd As SqlCommand
                    Dim myConnectionString As String = My.Settings.BrirobexConnectionString
                    Dim returnvalue As Integer
                    Try


                        sqlConnection1 = New SqlConnection(myConnectionString)

                        cmd = New SqlCommand

                        With cmd

                            .CommandType = CommandType.Text
                            ' Type 25 writes COD_NC, with an underscore, unlike the other code
                            ' columns.
                            .CommandText = "UPDATE DOCUMENTO_CB SET INTNUMERO = @IntNumero, COD_NC = @Codigo, EXPORT_NC = 1, CONTENCIOSO = 0 WHERE CODIGO = @Codigo"
                            .Parameters.AddWithValue("@IntNumero", NewSerieVal)
                            .Parameters.AddWithValue("@Codigo", newcode)

                            .Connection = sqlConnection1

                        End With


                        sqlConnection1.Open()

                        returnvalue = CInt(cmd.ExecuteScalar())


                    Catch ex As Exception

                        MessageBox.Show("Erro ao actualizar código do documento", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                    Finally
                        sqlConnection1.Close()
                    End Try

                    Me.DOCUMENTO_CBTableAdapter.FillByCodigoAuto(Me.BrirobexDataSet.DOCUMENTO_CB, CLng(GetCodigoAutoDocumento(newcode)))

                    AdvTree1.Nodes.Clear()

                ' Type 28 is neither saved nor numbered here, but it still reaches the edit check
                ' below.
                Case "28"

                ' Type 33 gets the customer checks and the overdue notice, and it shares CODFT
                ' with types 1 and 14.
                Case "33"


                    CodFTTextBox.Text = newcode
                    Export_FTCheckBox.Checked = True

                    Me.Validate()


                    Me.Data_PedidoDateTimePicker.DataBindings.Item(0).WriteValue()
                    Me.Data_EntregaDateTimePicker.DataBindings.Item(0).WriteValue()
                    Me.DataEmissaoDateTimePicker.DataBindings.Item(0).WriteValue()
                    Me.Data_CargaDateTimePicker.DataBindings.Item(0).WriteValue()

                    Me.DOCUMENTO_CBBindingSource.EndEdit()

                    Me.DOCUMENTO_CBTableAdapter.Update(Me.BrirobexDataSet.DOCUMENTO_CB)

                    Me.DataEmissaoDateTimePicker.Enabled = False


                    Dim sqlConnection1 As SqlConnection = Nothing
                    Dim cmd As SqlCommand
                    Dim myConnectionString As String = My.Settings.BrirobexConnectionString
                    Dim returnvalue As Integer
                    Try


                        sqlConnection1 = New SqlConnection(myConnectionString)

                        cmd = New SqlCommand

                        With cmd

                            .CommandType = CommandType.Text
                            .CommandText = "UPDATE DOCUMENTO_CB SET INTNUMERO = @IntNumero, CODFT = @Codigo, EXPORT_FT = 1, CONTENCIOSO = 0 WHERE CODIGO = @Codigo"
                            .Parameters.AddWithValue("@IntNumero", NewSerieVal)
                            .Parameters.AddWithValue("@Codigo", newcode)

                            .Connection = sqlConnection1

                        End With


                        sqlConnection1.Open()

                        returnvalue = CInt(cmd.ExecuteScalar())


                    Catch ex As Exception

                        MessageBox.Show("Erro ao actualizar código do documento", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                    Finally
                        sqlConnection1.Close()
                    End Try

                    Me.DOCUMENTO_CBTableAdapter.FillByCodigoAuto(Me.BrirobexDataSet.DOCUMENTO_CB, CLng(GetCodigoAutoDocumento(newcode)))

                    AdvTree1.Nodes.Clear()

                ' Type 34 gets both the customer checks before the save and the overdue notice
                ' after it.
                Case "34"
                    Export_NTCCheckBox.Checked = True


                    CodNTCTextBox.Text = newcode

                    Me.Validate()


                    Me.Data_PedidoDateTimePicker.DataBindings.Item(0).WriteValue()
                    Me.Data_EntregaDateTimePicker.DataBindings.Item(0).WriteValue()
                    Me.DataEmissaoDateTimePicker.DataBindings.Item(0).WriteValue()
                    Me.Data_CargaDateTimePicker.DataBindings.Item(0).WriteValue()


                    Me.DOCUMENTO_CBBindingSource.EndEdit()

                    Me.DOCUMENTO_CBTableAdapter.Update(Me.BrirobexDataSet.DOCUMENTO_CB)

                    Me.DataEmissaoDateTimePicker.Enabled = False


                    Dim sqlConnection1 As SqlConnection = Nothing
                    Dim cmd As SqlCommand
                    Dim myConnectionString As String = My.Settings.BrirobexConnectionString
                    Dim returnvalue As Integer
                    Try


                        sqlConnection1 = New SqlConnection(myConnectionString)

                        cmd = New SqlCommand

                        With cmd

                            .CommandType = CommandType.Text
                            .CommandText = "UPDATE DOCUMENTO_CB SET INTNUMERO = @IntNumero, CODNTC = @Codigo, EXPORT_NTC = 1, CONTENCIOSO = 0 WHERE CODIGO = @Codigo"
                            .Parameters.AddWithValue("@IntNumero", NewSerieVal)
                            .Parameters.AddWithValue("@Codigo", newcode)

                            .Connection = sqlConnection1

                        End With


                        sqlConnection1.Open()

                        returnvalue = CInt(cmd.ExecuteScalar())


                    Catch ex As Exception

                        MessageBox.Show("Erro ao actualizar código do documento", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                    Finally
                        sqlConnection1.Close()
                    End Try

                    Me.DOCUMENTO_CBTableAdapter.FillByCodigoAuto(Me.BrirobexDataSet.DOCUMENTO_CB, CLng(GetCodigoAutoDocumento(newcode)))

                    AdvTree1.Nodes.Clear()

            End Select

            ' This check runs after the row has already been inserted and numbered above. Any exit
            ' from here leaves the saved document in place. It also skips the due-date update,
            ' keeps NewReg True and skips Actualiza_Linhas.
            Dim chk_InEdit As String = InEditCheck(True)

            ' A result other than Nothing continues into the ownership tests. Nothing takes the
            ' Else branch below.
            If IsNothing(chk_InEdit) = False Then

                ' "_legacy" switches to reading the INEDIT column directly. ISNULL makes a NULL
                ' flag count as not in edit. This variant shows no error text if the query fails.
                If chk_InEdit = "_legacy" Then

                    ' The key comes from Codigo_AutoTextBox with quotes doubled, so the lookup
                    ' uses the key the form holds after the refill above.
                    If Funcoes_Partilhadas.Executa_Query_Retorna_Scalar_Boolean_No_ErrorMsg("SELECT ISNULL(INEDIT,0) AS INEDIT FROM DOCUMENTO_CB WHERE CODIGO_AUTO = '" & Codigo_AutoTextBox.Text.Replace("'", "''") & "'", "", "", False) = True Then

                        MessageBox.Show("Documento aberto por outro utilizador!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                        Exit Sub
                    End If
                Else

                    Dim InEditInfo() As String = Nothing

                    ' An empty or all-blank result skips every ownership test and the method
                    ' carries on. Otherwise the value is split on '@' into user and device. For
                    ' example, "user1@DEV7" gives user "user1" and device "DEV7".
                    If chk_InEdit.Trim.Length > 0 Then

                        ' The split is on the '@' character. A value with more '@' signs, such as
                        ' "a@b@c", gives three parts, and only the first two are checked.
                        InEditInfo = chk_InEdit.Split("@"c)

                        ' A value with fewer than two parts, such as one with no '@', is reported
                        ' as unreadable and the method stops.
                        If InEditInfo.Count < 2 Then

                            MessageBox.Show("Erro ao obter informações de estado de edição de documento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                            Exit Sub

                        End If

                        If chk_InEdit = "_legacy" Then

                            MessageBox.Show("Documento aberto por outro utilizador (versão antiga)!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                            Exit Sub

                        ElseIf InEditInfo(0) <> Principal.lblUser.Text Then

                            ' The owner must match lblUser exactly. Owner "user2" with current
                            ' user "user1" stops here, and the owner's name is shown in the
                            ' message.
                            MessageBox.Show("Documento aberto por outro utilizador (" & InEditInfo(0) & ")!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                            Exit Sub

                        ElseIf InEditInfo(0) = Principal.lblUser.Text And InEditInfo(1) <> Principal.LblDeviceID.Text Then

                            ' The same user on another device stops here, for example "user1@DEV3"
                            ' while LblDeviceID shows "DEV7". The same user on the same device
                            ' passes, and the method carries on.
                            MessageBox.Show("Documento aberto noutro posto!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                            Exit Sub

                        End If


                    End If


                End If

            Else

                ' If InEditCheck returns Nothing, the method ends silently with no message. The
                ' state is the same as after the exits above: the row is saved, NewReg stays True
                ' and the lines are not refreshed.
                Exit Sub

            End If


            ' Recalculates the due date from the saved code and the chosen payment terms. It is
            ' reached only after the edit check passes, when the row already exists.
            Actualiza_Data_Vencimento(Me.CodigoTextBox2.Text, Me.cboPagamento.Text)

            ' Clearing NewReg here stops the next selection of the tab from saving and numbering
            ' the document again.
            NewReg = False


            ' This list differs from the customer checks above: it adds 10 and 11 and leaves out
            ' 2, 19 and 21.
            Select Case Me.lblTipoDoc.Text
                Case "1", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "33", "34"

                    ' The result is converted with CInt. Any count above zero shows a notice, but
                    ' it never stops the document, which is already saved by this point.
                    If CInt(Verifica_Recibos_Atrasados(Me.Cod_ClienteTextBox.Text)) > 0 Then
                        Dim cust_msg As String = String.Empty

                        ' Any other idioma value, es-ES included, gets the Portuguese text.
                        Select Case My.Settings.idioma
                            ' This list has de-DE but not it-IT or es-ES, unlike the earlier
                            ' overdue prompt. The de-DE and fr-FR branches both give the
                            ' Portuguese text.
                            Case "de-DE"
                                cust_msg = "Atenção, este cliente tem recibos em atraso!"
                            Case "fr-FR"
                                cust_msg = "Atenção, este cliente tem recibos em atraso!"
                            Case "en-EN"
                                ' en-EN is the only value that gets English text here.
                                cust_msg = "Warning, this customer has overdue bills!"
                            Case "pt-PT"
                                cust_msg = "Atenção, este cliente tem recibos em atraso!"
                            Case Else
                                cust_msg = "Atenção, este cliente tem recibos em atraso!"

                        End Select


                        Dim CurrToast As New ToastForm(5000, cust_msg)
                        ' The height is set after construction and before Show, so the notice
                        ' opens at a height of 150.
                        CurrToast.Height = 150
                        ' Show is non-modal, so the method continues to the line refresh without
                        ' waiting for the notice to close.
                        CurrToast.Show()
                    End If


            End Select

        End If

        ' Runs on every tab selection that gets this far, whether or not the record is new.
        Actualiza_Linhas()

        ' The first tree node is selected only on the detail tab, and only when the tree has nodes
        ' and a model context exists.
        If (Me.TabControl1.SelectedIndex = 1 And AdvTree1.Nodes.Count > 0) And IsNothing(_modelContext) = False Then
            ' Setting SelectedIndex to 0 selects the first node once the line refresh has filled
            ' the tree.
            AdvTree1.SelectedIndex = 0
        End If

    End Sub


End Class
