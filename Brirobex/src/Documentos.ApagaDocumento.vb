' Handles the delete button on the Documentos form, which voids or removes the document whose code
' is in CodigoTextBox2 once it passes a series of gates. It first loads that document's line
' quantities and product codes into a DataSet and writes the attempt to the shared log. It then
' reads the edit state through InEditCheck and refuses when another user or workstation holds the
' document. Only user levels 1 and 2 go further: they need exactly one selected grid row and a
' confirmation. A Select on the document type code then runs that type's payment and export
' checks, asks for the Delete_Pass password, and calls Anula_Documento or Apaga_Ordem. From the
' selection step on, refusal paths call InEditUnlock before leaving.
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Controls
Imports DevComponents.Editors
Imports Microsoft.Reporting.WinForms
Imports FastReport.Utils
Imports FastReport
Imports DevComponents.DotNetBar.SuperGrid
Imports System.Data.SqlClient
Imports System.Math
Imports WinControls
Imports DevComponents.DotNetBar.Calendar
Imports System.Net.Mail
Imports System.Web
Imports QRCoder
Imports BrirobexComponents

Partial Public Class Documentos
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Click handler for btnDeleteFactura. The document acted on always comes from CodigoTextBox2
    ''' and Codigo_AutoTextBox, not from the selected grid row. The grid selection is only counted
    ''' to require a single row. The handler has no return value. Its only results are the database
    ''' changes made by the called helpers, the log lines and the message boxes shown on each
    ''' refusal.
    ''' </summary>
    Private Sub btnDeleteFactura_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteFactura.Click
        ' The connection string comes from application settings, so every query in this handler
        ' goes to the same configured Brirobex database.
        Dim connection As String = My.Settings.BrirobexConnectionString
        Dim connLN As New SqlClient.SqlConnection(connection)
        Dim dsFaturas As New DataSet
        ' The inner SELECT turns the visible document code into the header's CODIGO_AUTO, which is
        ' the key DOCUMENTO_LN uses in its CODIGO column. If no header matches, the subquery
        ' yields NULL, the equality is never true and the table comes back empty. If two headers
        ' shared the same codigo, SQL Server would reject the scalar subquery and Fill would
        ' throw.
        Dim daFaturas As New SqlClient.SqlDataAdapter("SELECT Quantidade,Cod_Prod FROM DOCUMENTO_LN WHERE CODIGO = ( SELECT CODIGO_AUTO FROM documento_cb where codigo = @codigo)", connLN)
        ' The code is sent as a parameter, so any quotes in the text box reach SQL Server as data
        ' rather than as part of the statement.
        daFaturas.SelectCommand.Parameters.AddWithValue("@codigo", CodigoTextBox2.Text)
        ' Fill opens connLN itself when it is closed and closes it again afterwards. The rows are
        ' stored under the table name DOCUMENTO_LN, which is the name the per-type branches below
        ' use when they walk dsFaturas.
        daFaturas.Fill(dsFaturas, "DOCUMENTO_LN")

        ' The log line is written before any lock or permission check, so refused attempts are
        ' recorded too. With user text "U1" and form title "Documentos", the line reads "U1 :
        ' <short date> - <long time> @ Documentos - Anular Documento " followed by the code.
        Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - Anular Documento " & CodigoTextBox2.Text)

        ' Forces the main form to repaint before the modal message boxes and dialogs that may
        ' follow.
        Principal.Refresh()
        Dim inEditBy As String
        Dim inEditBy_Split() As String
        Dim loop_Array As Integer
        Dim SelectedRows As Integer

        ' Estado de Edição
        inEditBy = InEditCheck(True) ' obtém valor de Estado de Edição
        ' InEditCheck(True) returns Nothing when it has already dealt with the edit state itself.
        ' The handler then stops without showing a message and without calling InEditUnlock.
        If IsNothing(inEditBy) Then Exit Sub ' não faz nada, a edição já ficou bloqueada, card em uso, mas não deixou bloquear para edição 
        ' The value "_legacy" means the edit state has to be read from the INEDIT column of
        ' DOCUMENTO_CB instead of from the returned string.
        If inEditBy = "_legacy" Then
            ' ISNULL turns a NULL INEDIT into 0, so a header that was never flagged counts as
            ' free. Single quotes in the code are doubled so the value stays inside the SQL string
            ' literal. A True result blocks the deletion.
            If Funcoes_Partilhadas.Executa_Query_Retorna_Scalar_Boolean_No_ErrorMsg("SELECT ISNULL(INEDIT,0) AS INEDIT FROM DOCUMENTO_CB WHERE CODIGO = '" & CodigoTextBox2.Text.Replace("'", "''") & "'") = True Then
                MessageBox.Show("Documento aberto por outro utilizador, não pode ser apagado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub ' card em uso, não deixa bloquear para edição
            End If
        Else
            ' Non-legacy values are expected in the form "user@device". An empty or all-blank
            ' value skips every check below and lets the deletion go on. For example, "U1@DEV1"
            ' splits into "U1" and "DEV1".
            inEditBy_Split = Nothing

            ' verifica se existe carater @ (separador)
            If inEditBy.Trim.Length > 0 Then
                ' tem separador
                inEditBy_Split = inEditBy.Split("@")

                ' tenta splitar campo inedit pelo separador @ 
                If inEditBy_Split.Count < 2 Then
                    ' erro ao splitar
                    MessageBox.Show("Erro ao obter informações de estado de edição de documento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    ' A value with no "@" splits into a single element, so the count is 1 and the
                    ' handler stops with an error message. A value such as "U1@DEV1@X" gives three
                    ' elements, and only the first two are compared.
                    Exit Sub ' não deixa bloquear para edição
                Else
                    ' splitou bem
                    ' verifica se é white card antiga
                    If inEditBy = "_legacy" Then
                        MessageBox.Show("Documento aberto por outro utilizador (versão antiga)!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Exit Sub ' não deixa bloquear para edição
                    Else
                        ' verifica se inEditBy_Split(0) é mesmo utilizador
                        If inEditBy_Split(0) <> Principal.lblUser.Text Then
                            ' não é mesmo utilizador
                            MessageBox.Show("Documento aberto por outro utilizador (" & inEditBy_Split(0) & ")!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            ' The first part of the value is compared with the logged-in user
                            ' label. For example, "U2@DEV1" seen by user "U1" is refused and the
                            ' message names U2.
                            Exit Sub ' não deixa bloquear para edição
                        Else ' é mesmo utilizador, verifica se é o mesmo posto
                            ' The same user on a different workstation is also refused. With value
                            ' "U1@DEV1" and LblDeviceID "DEV2", the second part differs and the
                            ' handler exits. Only a match on both user and device falls through to
                            ' the deletion.
                            If inEditBy_Split(0) = Principal.lblUser.Text And inEditBy_Split(1) <> Principal.LblDeviceID.Text Then
                                ' não é o mesmo posto
                                MessageBox.Show("Documento aberto noutro posto!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                Exit Sub ' não deixa bloquear para edição
                            Else
                                ' é mesmo posto, deixa bloquear para edição
                            End If
                        End If
                    End If
                End If
            End If
        End If


        ' These three values are copied into fields of the main form before the permission and
        ' selection checks. They are therefore updated even when the deletion is refused later.
        Principal.cboAnos = cboAnos1.Text
        ' The month is passed as the index text, not the month name. The first entry gives "0",
        ' and no selection gives "-1".
        Principal.cboMeses = cboMeses1.SelectedIndex.ToString
        Principal.TipoDocumento = lblTipoDoc.Text
        ' Only the first character of the level label is used, and it is compared with the numbers
        ' 1, 2 and 3 through VB's implicit conversion. A label starting with "2" takes the
        ' deletion path, and one starting with "3" gets the permission message.
        Select Case Principal.User_Level.Text.Substring(0, 1)
            Case 1, 2
                ' Counts the selected rows by visiting each grid row index from 0 to RowCount - 1
                ' and checking its Selected flag.
                For loop_Array = 0 To (DOCUMENTO_CBDataGridView.RowCount - 1) Step 1
                    If DOCUMENTO_CBDataGridView.Rows(loop_Array).Selected = True Then
                        SelectedRows += 1
                    End If
                Next
                ' Exactly one selected row is required. With none selected the count is 0, and
                ' with three selected it is 3; both show the "select only one row" message.
                If SelectedRows = 0 Or SelectedRows > 1 Then
                    MessageBox.Show("Seleccione apenas uma linha.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ' The lock obtained by InEditCheck is released before leaving, so the document
                    ' can be opened again.
                    InEditUnlock()
                    Exit Sub
                Else
                    ' Only a Yes answer reaches the type switch. A No answer goes to the Else
                    ' branch at the end, which releases the lock.
                    If MessageBox.Show("Tem a certeza que deseja anular o documento seleccionado?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                        ' The type code is compared as text, so "01" matches no Case. Codes
                        ' without a Case only release the lock here. Most branches follow one order: payment
                        ' checks where present, then the export check, then the password dialog,
                        ' then Anula_Documento or Apaga_Ordem, then the log line and InEditUnlock.
                        Select Case lblTipoDoc.Text
                            ' Type "1": the header is first reloaded through the model object
                            ' built with the shared _modelContext. Then come the payment checks,
                            ' the invoice export check and the password.
                            Case "1"
                                Dim doc As New Model.DocumentoCbTable(_modelContext, Nothing, CodigoTextBox2.Text)
                                ' A False result from Refresh means the header could not be read.
                                ' The lock is released and the handler stops before any payment
                                ' query runs.
                                If doc.Refresh = False Then
                                    InEditUnlock()
                                    MessageBox.Show("Erro ao ler corpo do documento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                    Exit Sub
                                End If

                                ' Two separate payment tests are made. One returns whether the
                                ' document itself is paid. The other returns a count of paid
                                ' partial receipts, which the later message calls advances.
                                Dim bolReciboPagoFatura As Boolean = Verifica_Recibo_Pago(CodigoTextBox2.Text)
                                Dim IntNum_Recibos_Liquidação As Integer = Verifica_Sub_Recibo_Pago(CodigoTextBox2.Text)

                                ' A paid document goes straight to the Else branch with the
                                ' "already paid" message. For example, paid = False with count 2
                                ' is refused with the advances message. Paid = False with count 0
                                ' continues to the export check.
                                If bolReciboPagoFatura = False Then
                                    If IntNum_Recibos_Liquidação > 0 Then
                                        InEditUnlock()
                                        MessageBox.Show("Esta factura já tem adiantamentos pagos, não pode ser anulada!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                        Exit Sub
                                    End If

                                    ' Any positive value from the export check blocks the void.
                                    ' Zero, or a negative value, lets the flow reach the password
                                    ' dialog.
                                    Dim CodExportado As Integer = Verifica_FAC_Exportada(CodigoTextBox2.Text)
                                    If CodExportado > 0 Then
                                        InEditUnlock()
                                        MessageBox.Show("Esta factura já foi exportada, não pode ser anulada!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                        Exit Sub
                                    End If


                                    ' Delete_Pass is shown modally, and only DialogResult.OK
                                    ' proceeds. Any other result, such as closing the dialog,
                                    ' releases the lock and exits.
                                    Dim oDeletePass As New Delete_Pass
                                    If oDeletePass.ShowDialog = Windows.Forms.DialogResult.OK Then
                                        For Each Linha_legacy As DataRow In (dsFaturas.Tables("DOCUMENTO_LN").Rows)
                                        Next

                                        ' The EmitirCheckBox state chooses between the two
                                        ' actions. Checked calls Anula_Documento with the document
                                        ' code alone. Unchecked calls Apaga_Ordem with both the
                                        ' document code and the auto code. Both paths write the
                                        ' same "Documento Anulado" log text, so the log does not
                                        ' tell them apart.
                                        If EmitirCheckBox.Checked Then
                                            Anula_Documento(CodigoTextBox2.Text) 'ISTO ANULA A FACTURA NA LINHA DE DOCUMENTO
                                            Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - Documento Anulado " & CodigoTextBox2.Text)
                                        Else
                                            ' Apaga_Ordem takes the value of Codigo_AutoTextBox as
                                            ' well as the visible code, the same pair used by the
                                            ' DOCUMENTO_LN query above.
                                            Apaga_Ordem(CodigoTextBox2.Text, Codigo_AutoTextBox.Text)
                                            Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - Documento Anulado " & CodigoTextBox2.Text)
                                        End If
                                    Else
                                        InEditUnlock()
                                        Exit Sub
                                    End If
                                    ' After either action the dialog is disposed and the lock
                                    ' released. This is the normal exit of the branch; the other
                                    ' paths leave through Exit Sub.
                                    oDeletePass.Dispose()
                                    InEditUnlock()
                                Else
                                    ' A paid document is refused outright, without checking
                                    ' advances, export state or the password.
                                    InEditUnlock()
                                    MessageBox.Show("Esta factura já foi paga, não pode ser anulada!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                    Exit Sub
                                End If

                            ' Type "2" runs no checks and performs no action; it only releases the
                            ' lock.
                            Case "2"
                                InEditUnlock()

                            ' Type "3" checks export state only, with no payment checks. The
                            ' choice between the two actions depends on ChkExecuting or ChkPronto
                            ' instead of EmitirCheckBox.
                            Case "3" 'OPA
                                Dim CodExportado As Integer = Verifica_OPA_Exportada(CodigoTextBox2.Text)
                                If CodExportado > 0 Then

                                    ' Picks the export message by the configured language. de-DE
                                    ' and fr-FR get the same Portuguese text as pt-PT; only en-EN
                                    ' gets English.
                                    Select Case My.Settings.idioma
                                        Case "de-DE"
                                            msg = "Este documento já foi exportado, não pode ser apagado!"
                                        Case "fr-FR"
                                            msg = "Este documento já foi exportado, não pode ser apagado!"
                                        Case "en-EN"
                                            msg = "This document has been exported, cannot be deleted!"
                                        Case "pt-PT"
                                            msg = "Este documento já foi exportado, não pode ser apagado!"
                                    End Select

                                    InEditUnlock()
                                    MessageBox.Show(msg, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                    Exit Sub
                                End If

                                Dim oDeletePass As New Delete_Pass
                                If oDeletePass.ShowDialog = Windows.Forms.DialogResult.OK Then
                                    ' If either status box is ticked, the document is voided with
                                    ' Anula_Documento. If neither is ticked, it is removed with
                                    ' Apaga_Ordem.
                                    If ChkExecuting.Checked Or ChkPronto.Checked Then
                                        Anula_Documento(CodigoTextBox2.Text) 'ISTO ANULA A FACTURA NA LINHA DE DOCUMENTO
                                        Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - Documento Anulado " & CodigoTextBox2.Text)
                                    Else
                                        Apaga_Ordem(CodigoTextBox2.Text, Codigo_AutoTextBox.Text)
                                        Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - Documento Anulado " & CodigoTextBox2.Text)
                                    End If
                                Else
                                    InEditUnlock()
                                    Exit Sub
                                End If
                                oDeletePass.Dispose()
                                InEditUnlock()

                            ' Type "4" checks export state, then asks for the password, and always
                            ' removes with Apaga_Ordem. EmitirCheckBox does not affect this type.
                            Case "4" 'OPM
                                Dim CodExportado As Integer = Verifica_OPM_Exportada(CodigoTextBox2.Text)
                                If CodExportado > 0 Then

                                    Select Case My.Settings.idioma
                                        Case "de-DE"
                                            msg = "Este documento já foi exportado, não pode ser apagado!"
                                        Case "fr-FR"
                                            msg = "Este documento já foi exportado, não pode ser apagado!"
                                        Case "en-EN"
                                            msg = "This document has been exported, cannot be deleted!"
                                        Case "pt-PT"
                                            msg = "Este documento já foi exportado, não pode ser apagado!"
                                    End Select

                                    InEditUnlock()
                                    MessageBox.Show(msg, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                    Exit Sub
                                End If

                                Dim oDeletePass As New Delete_Pass
                                If oDeletePass.ShowDialog = Windows.Forms.DialogResult.OK Then

                                    For Each Linha_legacy As DataRow In (dsFaturas.Tables("DOCUMENTO_LN").Rows)
                                    Next

                                    ' Apaga_Ordem runs here whatever the document's issue state,
                                    ' since this type has no void path.
                                    Apaga_Ordem(CodigoTextBox2.Text, Codigo_AutoTextBox.Text)
                                    Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - Documento Anulado " & CodigoTextBox2.Text)
                                Else
                                    InEditUnlock()
                                    Exit Sub
                                End If
                                oDeletePass.Dispose()
                                InEditUnlock()

                            ' Type "5" follows the same steps as type "4", with its own export
                            ' check.
                            Case "5" 'OPNC
                                Dim CodExportado As Integer = Verifica_OPNC_Exportada(CodigoTextBox2.Text)
                                If CodExportado > 0 Then
                                    ' Here the lock is released before the message text is chosen
                                    ' and shown; the other branches release it just before the
                                    ' message box. The user sees the same result either way.
                                    InEditUnlock()

                                    Select Case My.Settings.idioma
                                        Case "de-DE"
                                            msg = "Este documento já foi exportado, não pode ser apagado!"
                                        Case "fr-FR"
                                            msg = "Este documento já foi exportado, não pode ser apagado!"
                                        Case "en-EN"
                                            msg = "This document has been exported, cannot be deleted!"
                                        Case "pt-PT"
                                            msg = "Este documento já foi exportado, não pode ser apagado!"
                                    End Select


                                    MessageBox.Show(msg, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                    Exit Sub
                                End If

                                Dim oDeletePass As New Delete_Pass
                                If oDeletePass.ShowDialog = Windows.Forms.DialogResult.OK Then
                                    For Each Linha_legacy As DataRow In (dsFaturas.Tables("DOCUMENTO_LN").Rows)
                                    Next

                                    Apaga_Ordem(CodigoTextBox2.Text, Codigo_AutoTextBox.Text)
                                    Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - Documento Anulado " & CodigoTextBox2.Text)
                                Else
                                    InEditUnlock()
                                    Exit Sub
                                End If
                                oDeletePass.Dispose()
                                InEditUnlock()

                            ' Type "6" also checks export state, then asks for the password, and
                            ' always removes with Apaga_Ordem.
                            Case "6" 'OPMT
                                Dim CodExportado As Integer = Verifica_OPMT_Exportada(CodigoTextBox2.Text)
                                If CodExportado > 0 Then

                                    Select Case My.Settings.idioma
                                        Case "de-DE"
                                            msg = "Este documento já foi exportado, não pode ser apagado!"
                                        Case "fr-FR"
                                            msg = "Este documento já foi exportado, não pode ser apagado!"
                                        Case "en-EN"
                                            msg = "This document has been exported, cannot be deleted!"
                                        Case "pt-PT"
                                            msg = "Este documento já foi exportado, não pode ser apagado!"
                                    End Select

                                    InEditUnlock()
                                    MessageBox.Show(msg, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                    Exit Sub
                                End If
                                Dim oDeletePass As New Delete_Pass
                                If oDeletePass.ShowDialog = Windows.Forms.DialogResult.OK Then

                                    For Each Linha_legacy As DataRow In (dsFaturas.Tables("DOCUMENTO_LN").Rows)
                                    Next

                                    Apaga_Ordem(CodigoTextBox2.Text, Codigo_AutoTextBox.Text)
                                    Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - Documento Anulado " & CodigoTextBox2.Text)
                                Else
                                    InEditUnlock()
                                    Exit Sub
                                End If
                                oDeletePass.Dispose()
                                InEditUnlock()

                            ' Type "7" checks export state, asks for the password, then uses
                            ' EmitirCheckBox to choose between voiding and removing.
                            Case "7" 'GRM
                                Dim CodExportado As Integer = Verifica_GRM_Exportada(CodigoTextBox2.Text)
                                If CodExportado > 0 Then

                                    Select Case My.Settings.idioma
                                        Case "de-DE"
                                            msg = "Este documento já foi exportado, não pode ser apagado!"
                                        Case "fr-FR"
                                            msg = "Este documento já foi exportado, não pode ser apagado!"
                                        Case "en-EN"
                                            msg = "This document has been exported, cannot be deleted!"
                                        Case "pt-PT"
                                            msg = "Este documento já foi exportado, não pode ser apagado!"
                                    End Select

                                    InEditUnlock()
                                    MessageBox.Show(msg, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                    Exit Sub
                                End If

                                Dim oDeletePass As New Delete_Pass
                                If oDeletePass.ShowDialog = Windows.Forms.DialogResult.OK Then

                                    For Each Linha_legacy As DataRow In (dsFaturas.Tables("DOCUMENTO_LN").Rows)
                                    Next

                                    ' Checked means void with Anula_Documento; unchecked means
                                    ' remove with Apaga_Ordem. The log text is the same in both
                                    ' cases.
                                    If EmitirCheckBox.Checked Then
                                        Anula_Documento(CodigoTextBox2.Text) 'ISTO ANULA A FACTURA NA LINHA DE DOCUMENTO
                                        Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - Documento Anulado " & CodigoTextBox2.Text)
                                    Else
                                        Apaga_Ordem(CodigoTextBox2.Text, Codigo_AutoTextBox.Text)
                                        Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - Documento Anulado " & CodigoTextBox2.Text)
                                    End If

                                Else
                                    InEditUnlock()
                                    Exit Sub
                                End If
                                oDeletePass.Dispose()
                                InEditUnlock()
                            ' Type "8" handles a linked receipt as well. The receipt code in
                            ' CodReciboTextBox is voided or deleted together with the document,
                            ' following the same EmitirCheckBox choice.
                            Case "8" 'GT
                                Dim CodExportado As Integer = Verifica_GT_Exportada(CodigoTextBox2.Text)
                                If CodExportado > 0 Then

                                    Select Case My.Settings.idioma
                                        Case "de-DE"
                                            msg = "Este documento já foi exportado, não pode ser apagado!"
                                        Case "fr-FR"
                                            msg = "Este documento já foi exportado, não pode ser apagado!"
                                        Case "en-EN"
                                            msg = "This document has been exported, cannot be deleted!"
                                        Case "pt-PT"
                                            msg = "Este documento já foi exportado, não pode ser apagado!"
                                    End Select


                                    InEditUnlock()
                                    MessageBox.Show(msg, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                    Exit Sub
                                End If

                                Dim oDeletePass As New Delete_Pass
                                ' The receipt code is held in a local variable so the value read
                                ' before Apaga_Ordem runs is the one passed to Apagar_Recibo.
                                ' Apagar_Recibo therefore gets that earlier value whatever
                                ' Apaga_Ordem does to the form.
                                Dim linhaRecibo As String
                                If oDeletePass.ShowDialog = Windows.Forms.DialogResult.OK Then

                                    For Each Linha_legacy As DataRow In (dsFaturas.Tables("DOCUMENTO_LN").Rows)
                                    Next

                                    If EmitirCheckBox.Checked Then
                                        Anula_Documento(CodigoTextBox2.Text) 'ISTO ANULA A FACTURA NA LINHA DE DOCUMENTO
                                        ' When voiding, the receipt is voided after the document,
                                        ' using the value still in the receipt text box.
                                        Anula_Recibo(CodReciboTextBox.Text)
                                        Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - Documento Anulado " & CodigoTextBox2.Text)
                                    Else
                                        ' The receipt code is read before Apaga_Ordem runs, for
                                        ' the reason given where linhaRecibo is declared.
                                        linhaRecibo = CodReciboTextBox.Text
                                        Apaga_Ordem(CodigoTextBox2.Text, Codigo_AutoTextBox.Text)
                                        ' The receipt is deleted only after the document itself,
                                        ' using the code saved before Apaga_Ordem.
                                        Apagar_Recibo(linhaRecibo)
                                        Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - Documento Anulado " & CodigoTextBox2.Text)
                                    End If
                                Else
                                    InEditUnlock()
                                    Exit Sub
                                End If
                                oDeletePass.Dispose()
                                InEditUnlock()
                            ' Type "9" repeats the type "8" steps, with its own export check. It
                            ' also voids or deletes the linked receipt along with the document.
                            Case "9" 'GTO
                                Dim CodExportado As Integer = Verifica_GTO_Exportada(CodigoTextBox2.Text)
                                If CodExportado > 0 Then

                                    Select Case My.Settings.idioma
                                        Case "de-DE"
                                            msg = "Este documento já foi exportado, não pode ser apagado!"
                                        Case "fr-FR"
                                            msg = "Este documento já foi exportado, não pode ser apagado!"
                                        Case "en-EN"
                                            msg = "This document has been exported, cannot be deleted!"
                                        Case "pt-PT"
                                            msg = "Este documento já foi exportado, não pode ser apagado!"
                                    End Select

                                    InEditUnlock()
                                    MessageBox.Show(msg, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                    Exit Sub
                                End If

                                Dim oDeletePass As New Delete_Pass
                                Dim linhaRecibo As String
                                If oDeletePass.ShowDialog = Windows.Forms.DialogResult.OK Then

                                    For Each Linha_legacy As DataRow In (dsFaturas.Tables("DOCUMENTO_LN").Rows)
                                    Next

                                    If EmitirCheckBox.Checked Then
                                        Anula_Documento(CodigoTextBox2.Text) 'ISTO ANULA A FACTURA NA LINHA DE DOCUMENTO
                                        Anula_Recibo(CodReciboTextBox.Text)
                                        Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - Documento Anulado " & CodigoTextBox2.Text)
                                    Else
                                        linhaRecibo = CodReciboTextBox.Text
                                        Apaga_Ordem(CodigoTextBox2.Text, Codigo_AutoTextBox.Text)
                                        Apagar_Recibo(linhaRecibo)
                                        Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - Documento Anulado " & CodigoTextBox2.Text)
                                    End If
                                Else
                                    InEditUnlock()
                                    Exit Sub
                                End If
                                oDeletePass.Dispose()
                                InEditUnlock()
                            ' Type "10": the payment checks come first and a paid document is
                            ' refused. Then the NTD export check runs, then the password. The
                            ' Emitir box then chooses between voiding and removing.
                            Case "10"
                                Dim bolReciboPagoFatura As Boolean = Verifica_Recibo_Pago(CodigoTextBox2.Text)
                                Dim IntNum_Recibos_Liquidação As Integer = Verifica_Sub_Recibo_Pago(CodigoTextBox2.Text)

                                If bolReciboPagoFatura = False Then
                                    If IntNum_Recibos_Liquidação > 0 Then
                                        InEditUnlock()
                                        MessageBox.Show("Este documento já tem adiantamentos pagos, não pode ser anulado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                        Exit Sub
                                    End If

                                    ' This export test is shared with type "17". Only type "10"
                                    ' offers the void path when EmitirCheckBox is ticked.
                                    Dim CodExportado As Integer = Verifica_NTD_Exportada(CodigoTextBox2.Text)
                                    If CodExportado > 0 Then

                                        Select Case My.Settings.idioma
                                            Case "de-DE"
                                                msg = "Este documento já foi exportado, não pode ser apagado!"
                                            Case "fr-FR"
                                                msg = "Este documento já foi exportado, não pode ser apagado!"
                                            Case "en-EN"
                                                msg = "This document has been exported, cannot be deleted!"
                                            Case "pt-PT"
                                                msg = "Este documento já foi exportado, não pode ser apagado!"
                                        End Select

                                        InEditUnlock()
                                        MessageBox.Show(msg, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                        Exit Sub
                                    End If

                                    Dim oDeletePass As New Delete_Pass
                                    If oDeletePass.ShowDialog = Windows.Forms.DialogResult.OK Then

                                        For Each Linha_legacy As DataRow In (dsFaturas.Tables("DOCUMENTO_LN").Rows)
                                        Next

                                        If EmitirCheckBox.Checked Then
                                            Anula_Documento(CodigoTextBox2.Text) 'ISTO ANULA A FACTURA NA LINHA DE DOCUMENTO
                                            Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - Documento Anulado " & CodigoTextBox2.Text)
                                        Else
                                            Apaga_Ordem(CodigoTextBox2.Text, Codigo_AutoTextBox.Text)
                                            Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - Documento Anulado " & CodigoTextBox2.Text)
                                        End If
                                    Else
                                        InEditUnlock()
                                        Exit Sub
                                    End If
                                    oDeletePass.Dispose()
                                    InEditUnlock()
                                Else
                                    InEditUnlock()
                                    ' This branch refuses a document that is already settled.
                                    MessageBox.Show("Este documento já foi liquidado, não pode ser anulado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                    Exit Sub
                                End If
                            ' Type "11" follows type "10" step for step, but uses the NTC export
                            ' check, which it shares with type "18".
                            Case "11"
                                Dim bolReciboPagoFatura As Boolean = Verifica_Recibo_Pago(CodigoTextBox2.Text)
                                Dim IntNum_Recibos_Liquidação As Integer = Verifica_Sub_Recibo_Pago(CodigoTextBox2.Text)

                                If bolReciboPagoFatura = False Then
                                    If IntNum_Recibos_Liquidação > 0 Then
                                        InEditUnlock()
                                        MessageBox.Show("Este documento já tem adiantamentos pagos, não pode ser anulado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                        Exit Sub
                                    End If

                                    Dim CodExportado As Integer = Verifica_NTC_Exportada(CodigoTextBox2.Text)
                                    If CodExportado > 0 Then

                                        Select Case My.Settings.idioma
                                            Case "de-DE"
                                                msg = "Este documento já foi exportado, não pode ser apagado!"
                                            Case "fr-FR"
                                                msg = "Este documento já foi exportado, não pode ser apagado!"
                                            Case "en-EN"
                                                msg = "This document has been exported, cannot be deleted!"
                                            Case "pt-PT"
                                                msg = "Este documento já foi exportado, não pode ser apagado!"
                                        End Select

                                        InEditUnlock()
                                        MessageBox.Show(msg, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                        Exit Sub
                                    End If

                                    Dim oDeletePass As New Delete_Pass
                                    If oDeletePass.ShowDialog = Windows.Forms.DialogResult.OK Then

                                        For Each Linha_legacy As DataRow In (dsFaturas.Tables("DOCUMENTO_LN").Rows)
                                        Next

                                        If EmitirCheckBox.Checked Then
                                            Anula_Documento(CodigoTextBox2.Text) 'ISTO ANULA A FACTURA NA LINHA DE DOCUMENTO
                                            Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - Documento Anulado " & CodigoTextBox2.Text)
                                        Else
                                            Apaga_Ordem(CodigoTextBox2.Text, Codigo_AutoTextBox.Text)
                                            Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - Documento Anulado " & CodigoTextBox2.Text)
                                        End If

                                    Else
                                        InEditUnlock()
                                        Exit Sub
                                    End If
                                    oDeletePass.Dispose()
                                    InEditUnlock()
                                Else
                                    InEditUnlock()
                                    MessageBox.Show("Este documento já foi liquidado, não pode ser anulado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                    Exit Sub
                                End If

                            ' Type "12" has no payment checks. It runs the export check and the
                            ' password, then the Emitir box chooses between voiding and removing.
                            Case "12"
                                Dim CodExportado As Integer = Verifica_ORC_Exportada(CodigoTextBox2.Text)
                                If CodExportado > 0 Then

                                    Select Case My.Settings.idioma
                                        Case "de-DE"
                                            msg = "Este documento já foi exportado, não pode ser apagado!"
                                        Case "fr-FR"
                                            msg = "Este documento já foi exportado, não pode ser apagado!"
                                        Case "en-EN"
                                            msg = "This document has been exported, cannot be deleted!"
                                        Case "pt-PT"
                                            msg = "Este documento já foi exportado, não pode ser apagado!"
                                    End Select

                                    InEditUnlock()
                                    MessageBox.Show(msg, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                    Exit Sub
                                End If

                                Dim oDeletePass As New Delete_Pass
                                If oDeletePass.ShowDialog = Windows.Forms.DialogResult.OK Then
                                    ' Type "12" does not touch DOCUMENTO_LN rows in this handler;
                                    ' it goes straight from the password to the chosen action.
                                    If EmitirCheckBox.Checked Then
                                        Anula_Documento(CodigoTextBox2.Text) 'ISTO ANULA A FACTURA NA LINHA DE DOCUMENTO
                                        Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - Documento Anulado " & CodigoTextBox2.Text)
                                    Else
                                        Apaga_Ordem(CodigoTextBox2.Text, Codigo_AutoTextBox.Text)
                                        Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - Documento Anulado " & CodigoTextBox2.Text)
                                    End If
                                Else
                                    InEditUnlock()
                                    Exit Sub
                                End If
                                oDeletePass.Dispose()
                                InEditUnlock()
                            ' Type "13" runs the payment checks and then the VND export check,
                            ' which it shares with type "24". Only type "13" offers the void path
                            ' through EmitirCheckBox.
                            Case "13"
                                Dim bolReciboPagoFatura As Boolean = Verifica_Recibo_Pago(CodigoTextBox2.Text)
                                Dim IntNum_Recibos_Liquidação As Integer = Verifica_Sub_Recibo_Pago(CodigoTextBox2.Text)

                                If bolReciboPagoFatura = False Then
                                    If IntNum_Recibos_Liquidação > 0 Then
                                        InEditUnlock()
                                        MessageBox.Show("Este documento já tem adiantamentos pagos, não pode ser anulado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                        Exit Sub
                                    End If

                                    Dim CodExportado As Integer = Verifica_VND_Exportada(CodigoTextBox2.Text)
                                    If CodExportado > 0 Then

                                        Select Case My.Settings.idioma
                                            Case "de-DE"
                                                msg = "Este documento já foi exportado, não pode ser apagado!"
                                            Case "fr-FR"
                                                msg = "Este documento já foi exportado, não pode ser apagado!"
                                            Case "en-EN"
                                                msg = "This document has been exported, cannot be deleted!"
                                            Case "pt-PT"
                                                msg = "Este documento já foi exportado, não pode ser apagado!"
                                        End Select

                                        InEditUnlock()
                                        MessageBox.Show(msg, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                        Exit Sub
                                    End If

                                    Dim oDeletePass As New Delete_Pass
                                    Dim linhaRecibo As String
                                    If oDeletePass.ShowDialog = Windows.Forms.DialogResult.OK Then

                                        For Each Linha_legacy As DataRow In (dsFaturas.Tables("DOCUMENTO_LN").Rows)
                                        Next

                                        If EmitirCheckBox.Checked Then
                                            Anula_Documento(CodigoTextBox2.Text) 'ISTO ANULA A FACTURA NA LINHA DE DOCUMENTO
                                            Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - Documento Anulado " & CodigoTextBox2.Text)
                                        Else
                                            linhaRecibo = CodReciboTextBox.Text
                                            Apaga_Ordem(CodigoTextBox2.Text, Codigo_AutoTextBox.Text)
                                            Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - Documento Anulado " & CodigoTextBox2.Text)
                                        End If
                                    Else
                                        InEditUnlock()
                                        Exit Sub
                                    End If
                                    oDeletePass.Dispose()
                                    InEditUnlock()
                                Else
                                    InEditUnlock()
                                    MessageBox.Show("Este documento já foi liquidado, não pode ser anulado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                    Exit Sub
                                End If
                            ' Type "14" runs the same payment and invoice export checks as type
                            ' "1", but does not reload the header through the model first. Its
                            ' messages speak of deleting rather than voiding.
                            Case "14"
                                Dim bolReciboPagoFatura As Boolean = Verifica_Recibo_Pago(CodigoTextBox2.Text)
                                Dim IntNum_Recibos_Liquidação As Integer = Verifica_Sub_Recibo_Pago(CodigoTextBox2.Text)

                                If bolReciboPagoFatura = False Then
                                    If IntNum_Recibos_Liquidação > 0 Then
                                        InEditUnlock()
                                        MessageBox.Show("Esta factura já tem adiantamentos pagos, não pode ser apagada!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                        Exit Sub
                                    End If

                                    ' Uses the same invoice export test as type "1". Any positive
                                    ' value blocks the deletion.
                                    Dim CodExportado As Integer = Verifica_FAC_Exportada(CodigoTextBox2.Text)
                                    If CodExportado > 0 Then
                                        InEditUnlock()
                                        MessageBox.Show("Esta factura já foi exportada, não pode ser apagada!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                        Exit Sub
                                    End If

                                    Dim oDeletePass As New Delete_Pass
                                    If oDeletePass.ShowDialog = Windows.Forms.DialogResult.OK Then

                                        For Each Linha_legacy As DataRow In (dsFaturas.Tables("DOCUMENTO_LN").Rows)
                                        Next

                                        If EmitirCheckBox.Checked Then
                                            Anula_Documento(CodigoTextBox2.Text) 'ISTO ANULA A FACTURA NA LINHA DE DOCUMENTO
                                            Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - Documento Anulado " & CodigoTextBox2.Text)
                                        Else
                                            Apaga_Ordem(CodigoTextBox2.Text, Codigo_AutoTextBox.Text)
                                            Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - Documento Anulado " & CodigoTextBox2.Text)
                                        End If
                                    Else
                                        InEditUnlock()
                                        Exit Sub
                                    End If
                                    oDeletePass.Dispose()
                                    InEditUnlock()
                                Else
                                    InEditUnlock()
                                    MessageBox.Show("Esta factura já foi paga, não pode ser apagada!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                    Exit Sub
                                End If

                            ' Type "15" has no payment or export checks. After the password, the
                            ' Emitir box alone chooses between voiding and removing.
                            Case "15"
                                Dim oDeletePass As New Delete_Pass
                                If oDeletePass.ShowDialog = Windows.Forms.DialogResult.OK Then
                                    If EmitirCheckBox.Checked Then
                                        Anula_Documento(CodigoTextBox2.Text) 'ISTO ANULA A FACTURA NA LINHA DE DOCUMENTO
                                        Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - Documento Anulado " & CodigoTextBox2.Text)
                                    Else
                                        Apaga_Ordem(CodigoTextBox2.Text, Codigo_AutoTextBox.Text)
                                        Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - Documento Anulado " & CodigoTextBox2.Text)
                                    End If
                                Else
                                    InEditUnlock()
                                    Exit Sub
                                End If
                                oDeletePass.Dispose()
                                InEditUnlock()
                            ' Type "16" uses the same GRM export test as type "7", but always
                            ' removes with Apaga_Ordem and never voids.
                            Case "16"
                                Dim CodExportado As Integer = Verifica_GRM_Exportada(CodigoTextBox2.Text)
                                If CodExportado > 0 Then

                                    Select Case My.Settings.idioma
                                        Case "de-DE"
                                            msg = "Este documento já foi exportado, não pode ser apagado!"
                                        Case "fr-FR"
                                            msg = "Este documento já foi exportado, não pode ser apagado!"
                                        Case "en-EN"
                                            msg = "This document has been exported, cannot be deleted!"
                                        Case "pt-PT"
                                            msg = "Este documento já foi exportado, não pode ser apagado!"
                                    End Select

                                    InEditUnlock()
                                    MessageBox.Show(msg, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                    Exit Sub
                                End If

                                Dim oDeletePass As New Delete_Pass
                                If oDeletePass.ShowDialog = Windows.Forms.DialogResult.OK Then

                                    For Each Linha_legacy As DataRow In (dsFaturas.Tables("DOCUMENTO_LN").Rows)
                                    Next

                                    Apaga_Ordem(CodigoTextBox2.Text, Codigo_AutoTextBox.Text)
                                    Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - Documento Anulado " & CodigoTextBox2.Text)
                                Else
                                    InEditUnlock()
                                    Exit Sub
                                End If
                                oDeletePass.Dispose()
                                InEditUnlock()
                            ' Type "17" runs the same payment and NTD export checks as type "10",
                            ' but always removes with Apaga_Ordem.
                            Case "17"
                                Dim bolReciboPagoFatura As Boolean = Verifica_Recibo_Pago(CodigoTextBox2.Text)
                                Dim IntNum_Recibos_Liquidação As Integer = Verifica_Sub_Recibo_Pago(CodigoTextBox2.Text)

                                If bolReciboPagoFatura = False Then
                                    If IntNum_Recibos_Liquidação > 0 Then
                                        InEditUnlock()
                                        MessageBox.Show("Este documento já tem adiantamentos pagos, não pode ser anulado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                        Exit Sub
                                    End If

                                    ' This is the same NTD export test as in type "10". A positive
                                    ' value stops the removal before the password is asked.
                                    Dim CodExportado As Integer = Verifica_NTD_Exportada(CodigoTextBox2.Text)
                                    If CodExportado > 0 Then

                                        Select Case My.Settings.idioma
                                            Case "de-DE"
                                                msg = "Este documento já foi exportado, não pode ser apagado!"
                                            Case "fr-FR"
                                                msg = "Este documento já foi exportado, não pode ser apagado!"
                                            Case "en-EN"
                                                msg = "This document has been exported, cannot be deleted!"
                                            Case "pt-PT"
                                                msg = "Este documento já foi exportado, não pode ser apagado!"
                                        End Select

                                        InEditUnlock()
                                        MessageBox.Show(msg, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                        Exit Sub
                                    End If

                                    Dim oDeletePass As New Delete_Pass
                                    If oDeletePass.ShowDialog = Windows.Forms.DialogResult.OK Then

                                        For Each Linha_legacy As DataRow In (dsFaturas.Tables("DOCUMENTO_LN").Rows)
                                        Next

                                        ' Unlike type "10", there is no EmitirCheckBox choice
                                        ' here; the document is removed.
                                        Apaga_Ordem(CodigoTextBox2.Text, Codigo_AutoTextBox.Text)
                                        Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - Documento Anulado " & CodigoTextBox2.Text)
                                    Else
                                        InEditUnlock()
                                        Exit Sub
                                    End If
                                    oDeletePass.Dispose()
                                    InEditUnlock()
                                Else
                                    InEditUnlock()
                                    MessageBox.Show("Este documento já foi liquidado, não pode ser anulado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                    Exit Sub
                                End If
                                InEditUnlock()
                            ' Type "18" runs the same payment and NTC export checks as type "11",
                            ' but always removes with Apaga_Ordem.
                            Case "18"
                                Dim bolReciboPagoFatura As Boolean = Verifica_Recibo_Pago(CodigoTextBox2.Text)
                                Dim IntNum_Recibos_Liquidação As Integer = Verifica_Sub_Recibo_Pago(CodigoTextBox2.Text)

                                If bolReciboPagoFatura = False Then
                                    If IntNum_Recibos_Liquidação > 0 Then
                                        InEditUnlock()
                                        MessageBox.Show("Este documento já tem adiantamentos pagos, não pode ser anulado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                        Exit Sub
                                    End If

                                    Dim CodExportado As Integer = Verifica_NTC_Exportada(CodigoTextBox2.Text)
                                    If CodExportado > 0 Then

                                        Select Case My.Settings.idioma
                                            Case "de-DE"
                                                msg = "Este documento já foi exportado, não pode ser apagado!"
                                            Case "fr-FR"
                                                msg = "Este documento já foi exportado, não pode ser apagado!"
                                            Case "en-EN"
                                                msg = "This document has been exported, cannot be deleted!"
                                            Case "pt-PT"
                                                msg = "Este documento já foi exportado, não pode ser apagado!"
                                        End Select

                                        InEditUnlock()
                                        MessageBox.Show(msg, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                        Exit Sub
                                    End If

                                    Dim oDeletePass As New Delete_Pass
                                    If oDeletePass.ShowDialog = Windows.Forms.DialogResult.OK Then

                                        For Each Linha_legacy As DataRow In (dsFaturas.Tables("DOCUMENTO_LN").Rows)
                                        Next

                                        Apaga_Ordem(CodigoTextBox2.Text, Codigo_AutoTextBox.Text)
                                        Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - Documento Anulado " & CodigoTextBox2.Text)
                                    Else
                                        InEditUnlock()
                                        Exit Sub
                                    End If
                                    oDeletePass.Dispose()
                                    InEditUnlock()
                                Else
                                    InEditUnlock()
                                    MessageBox.Show("Este documento já foi liquidado, não pode ser anulado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                    Exit Sub
                                End If
                                InEditUnlock()
                            ' Type "19" checks DEV export state, asks for the password, then voids
                            ' or removes according to EmitirCheckBox. It shares the export test
                            ' with type "20".
                            Case "19"
                                Dim CodExportado As Integer = Verifica_DEV_Exportada(CodigoTextBox2.Text)
                                If CodExportado > 0 Then

                                    Select Case My.Settings.idioma
                                        Case "de-DE"
                                            msg = "Este documento já foi exportado, não pode ser apagado!"
                                        Case "fr-FR"
                                            msg = "Este documento já foi exportado, não pode ser apagado!"
                                        Case "en-EN"
                                            msg = "This document has been exported, cannot be deleted!"
                                        Case "pt-PT"
                                            msg = "Este documento já foi exportado, não pode ser apagado!"
                                    End Select

                                    InEditUnlock()
                                    MessageBox.Show(msg, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                    Exit Sub
                                End If
                                Dim oDeletePass As New Delete_Pass
                                If oDeletePass.ShowDialog = Windows.Forms.DialogResult.OK Then
                                    ' Checked voids with Anula_Documento. Unchecked walks the
                                    ' loaded line rows and then removes with Apaga_Ordem.
                                    If EmitirCheckBox.Checked Then
                                        Anula_Documento(CodigoTextBox2.Text) 'ISTO ANULA A FACTURA NA LINHA DE DOCUMENTO
                                        Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - Documento Anulado " & CodigoTextBox2.Text)
                                    Else
                                        For Each Linha_legacy As DataRow In (dsFaturas.Tables("DOCUMENTO_LN").Rows)
                                        Next

                                        Apaga_Ordem(CodigoTextBox2.Text, Codigo_AutoTextBox.Text)
                                        Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - Documento Anulado " & CodigoTextBox2.Text)
                                    End If
                                Else
                                    InEditUnlock()
                                    Exit Sub
                                End If
                                oDeletePass.Dispose()
                                InEditUnlock()
                            ' Type "20" uses the same DEV export test as type "19", but always
                            ' removes with Apaga_Ordem.
                            Case "20"
                                Dim CodExportado As Integer = Verifica_DEV_Exportada(CodigoTextBox2.Text)
                                If CodExportado > 0 Then

                                    Select Case My.Settings.idioma
                                        Case "de-DE"
                                            msg = "Este documento já foi exportado, não pode ser apagado!"
                                        Case "fr-FR"
                                            msg = "Este documento já foi exportado, não pode ser apagado!"
                                        Case "en-EN"
                                            msg = "This document has been exported, cannot be deleted!"
                                        Case "pt-PT"
                                            msg = "Este documento já foi exportado, não pode ser apagado!"
                                    End Select

                                    InEditUnlock()
                                    MessageBox.Show(msg, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                    Exit Sub
                                End If
                                Dim oDeletePass As New Delete_Pass
                                If oDeletePass.ShowDialog = Windows.Forms.DialogResult.OK Then

                                    For Each Linha_legacy As DataRow In (dsFaturas.Tables("DOCUMENTO_LN").Rows)
                                    Next

                                    Apaga_Ordem(CodigoTextBox2.Text, Codigo_AutoTextBox.Text)
                                    Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - Documento Anulado " & CodigoTextBox2.Text)
                                Else
                                    InEditUnlock()
                                    Exit Sub
                                End If
                                oDeletePass.Dispose()
                                InEditUnlock()
                            ' Type "21" checks EMP export state, asks for the password and removes
                            ' with Apaga_Ordem, without looking at the loaded line rows.
                            Case "21"
                                Dim CodExportado As Integer = Verifica_EMP_Exportada(CodigoTextBox2.Text)
                                If CodExportado > 0 Then

                                    Select Case My.Settings.idioma
                                        Case "de-DE"
                                            msg = "Este documento já foi exportado, não pode ser apagado!"
                                        Case "fr-FR"
                                            msg = "Este documento já foi exportado, não pode ser apagado!"
                                        Case "en-EN"
                                            msg = "This document has been exported, cannot be deleted!"
                                        Case "pt-PT"
                                            msg = "Este documento já foi exportado, não pode ser apagado!"
                                    End Select

                                    InEditUnlock()
                                    MessageBox.Show(msg, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                    Exit Sub
                                End If

                                Dim oDeletePass As New Delete_Pass
                                If oDeletePass.ShowDialog = Windows.Forms.DialogResult.OK Then
                                    Apaga_Ordem(CodigoTextBox2.Text, Codigo_AutoTextBox.Text)
                                    Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - Documento Anulado " & CodigoTextBox2.Text)
                                Else
                                    InEditUnlock()
                                    Exit Sub
                                End If
                                oDeletePass.Dispose()
                                InEditUnlock()
                            ' Type "22" uses the same GT export test as type "8", but removes only
                            ' the document. No receipt call is made here.
                            Case "22"
                                Dim CodExportado As Integer = Verifica_GT_Exportada(CodigoTextBox2.Text)
                                If CodExportado > 0 Then

                                    Select Case My.Settings.idioma
                                        Case "de-DE"
                                            msg = "Este documento já foi exportado, não pode ser apagado!"
                                        Case "fr-FR"
                                            msg = "Este documento já foi exportado, não pode ser apagado!"
                                        Case "en-EN"
                                            msg = "This document has been exported, cannot be deleted!"
                                        Case "pt-PT"
                                            msg = "Este documento já foi exportado, não pode ser apagado!"
                                    End Select

                                    InEditUnlock()
                                    MessageBox.Show(msg, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                    Exit Sub
                                End If

                                Dim oDeletePass As New Delete_Pass
                                If oDeletePass.ShowDialog = Windows.Forms.DialogResult.OK Then

                                    For Each Linha_legacy As DataRow In (dsFaturas.Tables("DOCUMENTO_LN").Rows)
                                    Next

                                    Apaga_Ordem(CodigoTextBox2.Text, Codigo_AutoTextBox.Text)
                                    Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - Documento Anulado " & CodigoTextBox2.Text)
                                Else
                                    InEditUnlock()
                                    Exit Sub
                                End If
                                oDeletePass.Dispose()
                                InEditUnlock()
                            ' Type "23" checks ENC export state, asks for the password, then
                            ' always removes with Apaga_Ordem.
                            Case "23"
                                Dim CodExportado As Integer = Verifica_ENC_Exportada(CodigoTextBox2.Text)
                                If CodExportado > 0 Then

                                    Select Case My.Settings.idioma
                                        Case "de-DE"
                                            msg = "Este documento já foi exportado, não pode ser apagado!"
                                        Case "fr-FR"
                                            msg = "Este documento já foi exportado, não pode ser apagado!"
                                        Case "en-EN"
                                            msg = "This document has been exported, cannot be deleted!"
                                        Case "pt-PT"
                                            msg = "Este documento já foi exportado, não pode ser apagado!"
                                    End Select

                                    InEditUnlock()
                                    MessageBox.Show(msg, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                    Exit Sub
                                End If

                                Dim oDeletePass As New Delete_Pass
                                If oDeletePass.ShowDialog = Windows.Forms.DialogResult.OK Then

                                    For Each Linha_legacy As DataRow In (dsFaturas.Tables("DOCUMENTO_LN").Rows)
                                    Next

                                    Apaga_Ordem(CodigoTextBox2.Text, Codigo_AutoTextBox.Text)
                                    Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - Documento Anulado " & CodigoTextBox2.Text)
                                Else
                                    InEditUnlock()
                                    Exit Sub
                                End If
                                oDeletePass.Dispose()
                                InEditUnlock()
                            ' Type "24" runs the same payment and VND export checks as type "13",
                            ' but always removes with Apaga_Ordem.
                            Case "24"
                                Dim bolReciboPagoFatura As Boolean = Verifica_Recibo_Pago(CodigoTextBox2.Text)
                                Dim IntNum_Recibos_Liquidação As Integer = Verifica_Sub_Recibo_Pago(CodigoTextBox2.Text)

                                If bolReciboPagoFatura = False Then
                                    If IntNum_Recibos_Liquidação > 0 Then
                                        InEditUnlock()
                                        MessageBox.Show("Este documento já tem adiantamentos pagos, não pode ser anulado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                        Exit Sub
                                    End If

                                    Dim CodExportado As Integer = Verifica_VND_Exportada(CodigoTextBox2.Text)
                                    If CodExportado > 0 Then

                                        Select Case My.Settings.idioma
                                            Case "de-DE"
                                                msg = "Este documento já foi exportado, não pode ser apagado!"
                                            Case "fr-FR"
                                                msg = "Este documento já foi exportado, não pode ser apagado!"
                                            Case "en-EN"
                                                msg = "This document has been exported, cannot be deleted!"
                                            Case "pt-PT"
                                                msg = "Este documento já foi exportado, não pode ser apagado!"
                                        End Select

                                        InEditUnlock()
                                        MessageBox.Show(msg, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                        Exit Sub
                                    End If

                                    Dim oDeletePass As New Delete_Pass
                                    If oDeletePass.ShowDialog = Windows.Forms.DialogResult.OK Then

                                        For Each Linha_legacy As DataRow In (dsFaturas.Tables("DOCUMENTO_LN").Rows)
                                        Next

                                        Apaga_Ordem(CodigoTextBox2.Text, Codigo_AutoTextBox.Text)
                                        Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - Documento Anulado " & CodigoTextBox2.Text)
                                    Else
                                        InEditUnlock()
                                        Exit Sub
                                    End If
                                    oDeletePass.Dispose()
                                    InEditUnlock()
                                Else
                                    InEditUnlock()
                                    MessageBox.Show("Este documento já foi liquidado, não pode ser anulado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                    Exit Sub

                                End If
                                InEditUnlock()
                            ' Type "25" checks NC export state and then removes with Apaga_Ordem
                            ' after the password. It has no payment checks and no void path.
                            Case "25"
                                Dim CodExportado As Integer = Verifica_NC_Exportada(CodigoTextBox2.Text)
                                If CodExportado > 0 Then

                                    Select Case My.Settings.idioma
                                        Case "de-DE"
                                            msg = "Este documento já foi exportado, não pode ser apagado!"
                                        Case "fr-FR"
                                            msg = "Este documento já foi exportado, não pode ser apagado!"
                                        Case "en-EN"
                                            msg = "This document has been exported, cannot be deleted!"
                                        Case "pt-PT"
                                            msg = "Este documento já foi exportado, não pode ser apagado!"
                                    End Select

                                    InEditUnlock()
                                    MessageBox.Show(msg, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                    Exit Sub
                                End If

                                Dim oDeletePass As New Delete_Pass
                                If oDeletePass.ShowDialog = Windows.Forms.DialogResult.OK Then
                                    Apaga_Ordem(CodigoTextBox2.Text, Codigo_AutoTextBox.Text)
                                    Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - Documento Anulado " & CodigoTextBox2.Text)
                                Else
                                    InEditUnlock()
                                    Exit Sub
                                End If
                                oDeletePass.Dispose()
                                InEditUnlock()
                            ' Type "28" runs only the payment checks. No export test is made
                            ' before the password, and the document is always removed with
                            ' Apaga_Ordem.
                            Case "28"
                                Dim bolReciboPagoFatura As Boolean = Verifica_Recibo_Pago(CodigoTextBox2.Text)
                                Dim IntNum_Recibos_Liquidação As Integer = Verifica_Sub_Recibo_Pago(CodigoTextBox2.Text)

                                If bolReciboPagoFatura = False Then
                                    If IntNum_Recibos_Liquidação > 0 Then
                                        InEditUnlock()
                                        MessageBox.Show("Este documento já tem adiantamentos pagos, não pode ser anulado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                        Exit Sub
                                    End If

                                    Dim oDeletePass As New Delete_Pass
                                    If oDeletePass.ShowDialog = Windows.Forms.DialogResult.OK Then
                                        Apaga_Ordem(CodigoTextBox2.Text, Codigo_AutoTextBox.Text)
                                        Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - Documento Anulado " & CodigoTextBox2.Text)
                                    Else
                                        InEditUnlock()
                                        Exit Sub
                                    End If
                                    oDeletePass.Dispose()
                                    InEditUnlock()
                                Else
                                    InEditUnlock()
                                    MessageBox.Show("Este documento já foi liquidado, não pode ser anulado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                    Exit Sub
                                End If
                                InEditUnlock()
                            ' Type "33" asks only for the password. After that, EmitirCheckBox
                            ' chooses between Anula_Documento and Apaga_Ordem.
                            Case "33"
                                Dim oDeletePass As New Delete_Pass
                                If oDeletePass.ShowDialog = Windows.Forms.DialogResult.OK Then
                                    If EmitirCheckBox.Checked Then
                                        Anula_Documento(CodigoTextBox2.Text) 'ISTO ANULA A FACTURA NA LINHA DE DOCUMENTO
                                        Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - Documento Anulado " & CodigoTextBox2.Text)
                                    Else
                                        Apaga_Ordem(CodigoTextBox2.Text, Codigo_AutoTextBox.Text)
                                        Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - Documento Anulado " & CodigoTextBox2.Text)
                                    End If
                                Else
                                    InEditUnlock()
                                    Exit Sub
                                End If
                                oDeletePass.Dispose()
                                InEditUnlock()
                            ' Type "34" is handled exactly like type "33": password only, then
                            ' EmitirCheckBox chooses the action.
                            Case "34"
                                Dim oDeletePass As New Delete_Pass
                                If oDeletePass.ShowDialog = Windows.Forms.DialogResult.OK Then
                                    If EmitirCheckBox.Checked Then
                                        Anula_Documento(CodigoTextBox2.Text) 'ISTO ANULA A FACTURA NA LINHA DE DOCUMENTO
                                        Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - Documento Anulado " & CodigoTextBox2.Text)
                                    Else
                                        Apaga_Ordem(CodigoTextBox2.Text, Codigo_AutoTextBox.Text)
                                        Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - Documento Anulado " & CodigoTextBox2.Text)
                                    End If
                                Else
                                    InEditUnlock()
                                    Exit Sub
                                End If
                                oDeletePass.Dispose()
                                InEditUnlock()
                            ' Any type code not listed above, including padded forms such as "01",
                            ' does nothing apart from releasing the lock. No message is shown.
                            Case Else
                                InEditUnlock()
                        End Select
                    Else
                        ' The user answered No to the confirmation, so the lock is released and
                        ' nothing is changed.
                        InEditUnlock()
                        Exit Sub
                    End If
                End If
            ' Level 3 users are refused after the lock check has run, so the lock is released here
            ' before the message appears.
            Case 3
                ' The permission text follows the same language rule as the export messages:
                ' English only for en-EN, Portuguese for the other three settings.
                Select Case My.Settings.idioma
                    Case "de-DE"
                        msg = "Não tem permissões para realizar esta operação!"
                    Case "fr-FR"
                        msg = "Não tem permissões para realizar esta operação!"
                    Case "en-EN"
                        msg = "You don't have permitions to realize this operation!"
                    Case "pt-PT"
                        msg = "Não tem permissões para realizar esta operação!"
                End Select
                ' The lock is released before the modal message box, so the document is free again
                ' while the message is still on screen.
                InEditUnlock()
                MessageBox.Show(msg, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Select
    End Sub
End Class
