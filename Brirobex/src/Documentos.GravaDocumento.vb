' Saves the document shown on the Documentos form and, when asked, emits it, all inside the save
' button's Click handler. The handler first refuses documents already emitted or separated, then
' runs a chain of input and business checks with Yes/No prompts, and waits on a shared in-progress
' flag through Verifica_Gravacao_Curso before setting it with Set_Gravacao_Curso_True. A new
' record (NewReg) gets its next code from DocumentoCbTable.GetTempNextCode2, is written through
' the table adapter and then stamped by a per-type SQL UPDATE; an existing record has its totals
' recalculated and is written back. Both paths then store currency and exchange values, save the
' address, optionally call DocumentosController.EmitirDocumento, reload the row and clear the
' in-progress flag.
Imports System
Imports System.Drawing
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports System.Net.Mail
Imports System.Collections.Specialized
Imports BSE.Windows.Forms
Imports DevComponents.DotNetBar
Imports DevComponents.Editors
Imports BrirobexComponents
Imports BrirobexControls
Imports Brirobex.Utils
Imports Brirobex.FE
Imports Brirobex.Model

Partial Public Class Documentos
    Inherits System.Windows.Forms.Form

#Region "Menu Documentos"
    ''' <summary>
    ''' Click handler for the navigator's save item. The steps run in a fixed order: lock checks,
    ''' validations and prompts, the in-progress flag, the insert or update, the currency write,
    ''' SaveAddressTo, optional emission, then the reload. Every check before the flag is taken can
    ''' simply Exit Sub with nothing written. After the flag is set, the tax-rate prompts, the
    ''' duplicate check on existing records and the emission failures clear it with
    ''' Set_Gravacao_Curso_False before leaving, and the normal end of the method clears it as well.
    ''' </summary>
    Private Sub DOCUMENTO_CBBindingNavigatorSaveItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DOCUMENTO_CBBindingNavigatorSaveItem.Click
        ' ret holds the result of Verifica_Taxas_Iva; 1, 2 and 3 each select a warning prompt, and
        ' any other value lets the save continue without one.
        Dim ret As Integer
        Dim totalpc As Double
        ' minuto, dia and mes are padded to two digits for the "user : dd/mm/yyyy - h:mm" stamp
        ' written to ModificadoTextBox; minute 5 becomes "05", day 7 becomes "07".
        Dim minuto, dia, mes As String
        Dim docCode As String
        ' mysql_emitir ends up holding the code returned by EmitirDocumento on a successful
        ' emission; while it stays empty, the final reload uses CodigoTextBox2 instead.
        Dim mysql_emitir As String
        ' Holds the new document code from GetTempNextCode2; the per-type UPDATEs match the row by
        ' it and the reload turns it back into a Codigo_Auto through GetCodigoAutoDocumento.
        Dim CodDocFinalTemp_Codigo_Auto As String
        ' variáveis para documentos separados 
        Dim strNextCode, NextRef As String
        ' svaso is handed to EmitirDocumento and read after it returns; when True the form reports
        ' a conversion instead of an emission, closes itself and opens a new Documentos form.
        Dim svaso As Boolean
        ' i records whether emission was requested, read after the type "3" block may have forced
        ' EmitirCheckBox on, because the checkbox itself is cleared before saving and only set
        ' again after a successful emission.
        Dim i As Object
        ' l is the loop condition for the wait on the save-in-progress flag; it starts True so the
        ' loop polls at least once.
        Dim l As Boolean

        ' o becomes True only when a type "3" document has ChkExecuting checked; it is passed to
        ' EmitirDocumento as a Boolean through CBool.
        Dim o As Object
        'Documento Emitido
        Select Case Me.Is_Documento_Emitido(Convert.ToInt32(Me.Codigo_AutoTextBox.Text))
            ' Is_Documento_Emitido returns -1 when the check fails and 1 for an emitted document;
            ' any other result lets the save go on. These exits come before the in-progress flag
            ' is taken, so they need no cleanup.
            Case -1
                MessageBox.Show("Ocorreu um erro ao verificar o estado de emissão do documento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            Case 1
                MessageBox.Show("O documento já foi emitido e não pode ser alterado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
        End Select
        'Documento separado de pronto
        Dim q As Integer
        o = False
        ' Only lblTipoDoc "3" goes through the separation checks, the ChkExecuting switch and the
        ' impairment check; for every other type this block is skipped and the checkboxes inside
        ' are left as they are.
        If lblTipoDoc.Text = "3" Then
            Select Case Is_Documento_Separado(Convert.ToInt32(Codigo_AutoTextBox.Text))
                ' Is_Documento_Separado follows the same convention, -1 for a failed check and 1
                ' for a separated document. Both cases write a log line with user, date, time,
                ' form title, document code and Codigo_Auto before showing the message.
                Case -1
                    Escreve_Log(String.Concat(My.Forms.Principal.lblUser.Text, " : ", DateAndTime.Now.ToShortDateString, " - ", DateAndTime.Now.ToLongTimeString, " @ ", Me.Text, " - Ocorreu um erro ao verificar o estado de separação do documento ", CodigoTextBox2.Text, " (", Codigo_AutoTextBox.Text, ")!"))
                    MessageBox.Show("Ocorreu um erro ao verificar o estado de separação do documento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                Case 1
                    Escreve_Log(String.Concat(My.Forms.Principal.lblUser.Text, " : ", DateAndTime.Now.ToShortDateString, " - ", DateAndTime.Now.ToLongTimeString, " @ ", Me.Text, " - O documento já foi separado e não pode ser alterado ", CodigoTextBox2.Text, " (", Codigo_AutoTextBox.Text, ")!"))
                    MessageBox.Show("O documento já foi separado e não pode ser alterado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
            End Select

            ' A ticked ProntoCheckBox blocks the save with the same message and log text as a
            ' separated document, even when the database check found no separation.
            If ProntoCheckBox.Checked Then
                Escreve_Log(String.Concat(My.Forms.Principal.lblUser.Text, " : ", DateAndTime.Now.ToShortDateString, " - ", DateAndTime.Now.ToLongTimeString, " @ ", Me.Text, " - O documento já foi separado e não pode ser alterado ", CodigoTextBox2.Text, " (", Codigo_AutoTextBox.Text, ")!"))
                MessageBox.Show("O documento já foi separado e não pode ser alterado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            ElseIf ChkExecuting.Checked Then
                ' A stock separation request is logged, sets o and forces EmitirCheckBox on, so
                ' the document is emitted at the end of this save and the impairment check below
                ' runs.
                Escreve_Log(String.Concat(My.Forms.Principal.lblUser.Text, " : ", DateAndTime.Now.ToShortDateString, " - ", DateAndTime.Now.ToLongTimeString, " @ ", Me.Text, " - Pedido de Separação de Stock para o Documento ", CodigoTextBox2.Text, " (", Codigo_AutoTextBox.Text, ")."))
                o = True
                EmitirCheckBox.Checked = True
            End If

            ' The impairment check runs whenever emission is requested for a type "3" document,
            ' whether the user ticked EmitirCheckBox or ChkExecuting forced it.
            If EmitirCheckBox.Checked Then
                Dim msgImp As String = String.Empty
                Dim CodImp As Boolean = False
                ' pars maps each SqlParameter to its value; _modelContext.ExecuteReader and
                ' ExecuteScalar take it together with a Boolean that the code reads back
                ' afterwards as the success flag.
                Dim pars As New Dictionary(Of SqlParameter, Object)

#Region "ImpAndDep"
                pars = New Dictionary(Of SqlParameter, Object)
                ' The document id is the trimmed Codigo_AutoTextBox text bound to a BigInt
                ' parameter; the lines are read in Linha order, so the product list in the prompt
                ' follows the document's line order.
                pars.Add(New SqlParameter("@DocID", SqlDbType.BigInt), Codigo_AutoTextBox.Text.Trim)
                Dim sql As String = "SELECT Cod_Prod FROM Documento_Ln WHERE Codigo = @DocID ORDER BY Linha"
                Dim dt As DataTable = _modelContext.ExecuteReader(sql, pars, CodImp)
                ' A failed read stops the save with a log line and a message; nothing has been
                ' written at this point.
                If Not CodImp Then
                    Escreve_Log(String.Concat(My.Forms.Principal.lblUser.Text, " : ", DateAndTime.Now.ToShortDateString, " - ", DateAndTime.Now.ToLongTimeString, " @ ", Me.Text, " - Ocorreu um erro ao verificar Imparidades / Depreciações no Documento ", CodigoTextBox2.Text, " (", Codigo_AutoTextBox.Text, ")!"))
                    MessageBox.Show("Ocorreu um erro ao verificar Imparidades / Depreciações no Documento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If
                ' A document with no lines skips the loop, leaves msgImp empty and asks nothing.
                If dt.Rows.Count > 0 Then
                    For Each row As DataRow In dt.Rows
                        ' A line whose Cod_Prod is NULL or blank stops the whole save instead of
                        ' being skipped, because no impairment lookup can be made for it; IsDBNull
                        ' is tested first so the blank test never sees a DBNull.
                        If IsDBNull(row("Cod_Prod")) OrElse String.IsNullOrWhiteSpace(row("Cod_Prod")) Then
                            Escreve_Log(String.Concat(My.Forms.Principal.lblUser.Text, " : ", DateAndTime.Now.ToShortDateString, " - ", DateAndTime.Now.ToLongTimeString, " @ ", Me.Text, " - Ocorreu um erro ao verificar Imparidades / Depreciações de produto no Documento (produto sem código) ", CodigoTextBox2.Text, " (", Codigo_AutoTextBox.Text, ")!"))
                            MessageBox.Show("Ocorreu um erro ao verificar Imparidades / Depreciações de produto no Documento (produto sem código)!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                            Exit Sub
                        End If
                        ' CodImp is reset before every product query so that a failure on this
                        ' product is not hidden by the success flag left from the previous query.
                        CodImp = False
                        pars = New Dictionary(Of SqlParameter, Object)
                        pars.Add(New SqlParameter("@ProductCode", SqlDbType.VarChar, 50), row("Cod_Prod").Trim)
                        ' Only rows whose Type is 'D' or 'I' are counted; the scalar is the number
                        ' of such rows for the trimmed product code.
                        sql = "SELECT COUNT(*) FROM Product_ImpAndDep WHERE Type IN ('D', 'I') AND ProductCode = @ProductCode"
                        Dim res As Object = _modelContext.ExecuteScalar(sql, pars, CodImp)
                        If Not CodImp Then
                            ' The log line and message for a failed lookup name the product code,
                            ' so the user can see which line stopped the check.
                            Escreve_Log(String.Concat(My.Forms.Principal.lblUser.Text, " : ", DateAndTime.Now.ToShortDateString, " - ", DateAndTime.Now.ToLongTimeString, " @ ", Me.Text, " - Ocorreu um erro ao verificar Imparidades / Depreciações de produto no Documento ") & row("Cod_Prod") & " - " & CodigoTextBox2.Text & "(" & Codigo_AutoTextBox.Text & ")!")
                            MessageBox.Show("Ocorreu um erro ao verificar Imparidades / Depreciações de produto no Documento (" & row("Cod_Prod") & ")!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                            Exit Sub
                        End If
                        ' Any positive count adds the code to msgImp once per document line, so a
                        ' product on two lines is listed twice. Example: lines P1, P2, P1 with
                        ' only P1 registered give "P1", newline, "P1", newline.
                        If CLng(res) > 0 Then
                            msgImp &= row("Cod_Prod") & ControlChars.NewLine
                        End If
                    Next
                End If
                ' msgImp is trimmed before the length test, so only a non-empty list raises the
                ' Yes/No prompt; No stops the save with nothing written.
                If msgImp.Trim.Length > 0 Then
                    If MessageBox.Show("O(s) seguinte(s) produto(s) apresenta(m) imparidade(s) registada(s):" & ControlChars.NewLine & msgImp & "Deseja prosseguir com a separação?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then Exit Sub
                End If
#End Region
            End If

            ' Both checkboxes are cleared after the checks; the request they carried now lives in
            ' o and EmitirCheckBox.
            ChkExecuting.Checked = False
            ProntoCheckBox.Checked = False
        End If

        ' i is an Object holding a Boolean; it is compared with True later to decide whether
        ' EmitirDocumento is called.
        i = False
        If EmitirCheckBox.Checked = True Then
            i = True
        End If

        ' EmitirCheckBox is cleared here; later in this method it is set again only after
        ' EmitirDocumento returns a code, and the final reload branches on its state.
        EmitirCheckBox.Checked = False

        ' The main currency, the secondary currency and its exchange rate are read now and kept in
        ' the text boxes; the MoedaCambio block writes them to the row after the save.
        MoedaTextBox.Text = Executa_Query_Retorna_Scalar_String("Select CurrencyCode FROM Empresa", "", "Erro ao verificar moeda principal!", "")
        MoedaSecTextBox.Text = Executa_Query_Retorna_Scalar_String("Select MOEDASEC FROM CONFIGURACOES", "", "Erro ao verificar moeda secundária!", "")
        ' The rate is taken from tipo_moeda for the secondary currency named in CONFIGURACOES, the
        ' same value read into MoedaSecTextBox above.
        CambioTextBox.Text = Executa_Query_Retorna_Scalar_String("Select cambio from tipo_moeda where codigo = (SELECT MoedaSec FROM CONFIGURACOES)", "", "Erro ao verificar taxa de cambio de moeda secundária!", "")

        'Valida Mesmo Destino para as guias
        If Mesmo_DestinoCheckBox.Checked Then
            ' With Mesmo_DestinoCheckBox on, all seven fields, NIF included, must be non-empty;
            ' the name is then copied into txtNomeCliente, which later becomes
            ' Nome_ClienteTextBox.
            If NomeTextBox.Text.Length = 0 _
            Or MoradaTextBox.Text.Length = 0 _
            Or LocalidadeTextBox.Text.Length = 0 _
            Or Cod_PostalTextBox.Text.Length = 0 _
            Or CidadeTextBox.Text.Length = 0 _
            Or PaísTextBox.Text.Length = 0 _
            Or NIFTextBox.Text.Length = 0 Then
                MessageBox.Show("Tem de preencher a morada do cliente!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            Else
                txtNomeCliente.Text = NomeTextBox.Text
            End If ' colocar o mesmo nome na guia
        End If

        Select Case lblTipoDoc.Text
            Case "7", "8", "9", "15", "19", "20" 'Fornecedores

                ' An empty mask trims to ":" and skips the check. A time missing its minutes, such
                ' as "14:", is completed to "14:00" so CDate can parse it.
                If Hora_CargaMaskedTextBox.Text.Trim <> ":" Then
                    If Hora_CargaMaskedTextBox.Text.Trim.Substring(Hora_CargaMaskedTextBox.Text.Trim.Length - 1, 1) = ":" Then
                        Hora_CargaMaskedTextBox.Text = Hora_CargaMaskedTextBox.Text & "00"
                    End If
                    ' dt_carga keeps only its time part for the comparison; the date part is taken
                    ' from Data_CargaDateTimePicker instead.
                    Dim dt_carga As DateTime = CDate(Hora_CargaMaskedTextBox.Text)
                    Dim dt_now As DateTime = DateTime.Now
                    ' This warns when the load date is before today, whatever its clock time, or
                    ' when the load date is today and the load time is earlier than now.
                    If (dt_carga.TimeOfDay < dt_now.TimeOfDay And Data_CargaDateTimePicker.Value = Date.Today) Or Data_CargaDateTimePicker.Value < Date.Today Then
                        ' Answering No stops before anything is written; Yes saves the document
                        ' with the late load time.
                        If MessageBox.Show("A hora de carga já foi ultrapassada!" & vbNewLine & "Se comunicar o documento, este não vai adquirir código AT." & vbNewLine & "É considerado como uma carga já efectada e está apenas a comunicar o documento atrasado." & vbNewLine & "Deseja continuar?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = DialogResult.No Then
                            Exit Sub
                        End If
                    End If
                End If
        End Select

        ' The checks run in order and the first failure stops the save: payment condition, then a
        ' NIF present, then, only when PaísTextBox equals "Portugal" ignoring case, a nine-digit
        ' NIF.
        If Trim(cboPagamento.Text) = "" Then
            MessageBox.Show("Tem de preencher a condição de pagamento adequada!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        ElseIf NIFTextBox.Text.Length = 0 Then
            MessageBox.Show("Tem de preencher o NIF do cliente!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        ElseIf String.Compare(PaísTextBox.Text.Trim, "Portugal", True) = 0 Then
            ' Val reads the leading number and skips spaces, so "123 456 789" gives 123456789 and
            ' passes; leading zeros are dropped, so "012345678" becomes 12345678, eight digits,
            ' and is refused.
            If Val(NIFTextBox.Text).ToString.Length <> 9 Then
                MessageBox.Show("NIF de cliente inválido!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
        End If

        ' Both dates are turned into strings in the current culture and their first ten characters
        ' compared, so only the date part counts; a load date other than today asks for
        ' confirmation.
        If Data_CargaDateTimePicker.Value.Date.ToString().Substring(0, 10) <> DateAndTime.Now.Date.ToString().Substring(0, 10) Then
            If MessageBox.Show("Data de carga é diferente da data actual!" & vbNewLine & "Deseja continuar?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.No Then
                Exit Sub
            End If
        End If

        Select Case lblTipoDoc.Text
            Case "1", "10", "11", "12", "13", "33", "34"
                ' For these types a VAT rate that parses to zero, with a comma read as the decimal
                ' point, needs an exemption reason; the check fires only when
                ' RIsencaoComboBox.Text is exactly one space.
                If Val(Taxa_IvaTextBox.Text.Replace(",", ".")) = 0.0 And RIsencaoComboBox.Text = " " Then
                    MessageBox.Show("Tem de preencher a razão de isenção de iva adequada!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                End If

        End Select

        'Documentos de Clientes*************************************************************************************************************************

        Select Case lblTipoDoc.Text
            Case "1", "10", "11", "12", "13", "33", "34", "2", "3", "4", "5", "6", "7", "8", "9", "19"

                ' Verifica_Novo_Cliente returns "0" for a NIF with no client record; the full
                ' address is then required and Criar_Novo_Cliente creates the record from the
                ' form.
                If Verifica_Novo_Cliente(NIFTextBox.Text) = "0" Then
                    If NomeTextBox.Text.Length = 0 _
                        Or MoradaTextBox.Text.Length = 0 _
                        Or LocalidadeTextBox.Text.Length = 0 _
                        Or Cod_PostalTextBox.Text.Length = 0 _
                        Or CidadeTextBox.Text.Length = 0 _
                        Or PaísTextBox.Text.Length = 0 _
                        Or NIFTextBox.Text.Length = 0 Then
                        MessageBox.Show("Tem de preencher a morada completa do novo cliente!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Exit Sub
                    Else
                        Criar_Novo_Cliente()
                    End If
                End If

                'Se o cliente existir meter os valores dele no documento
                If Verifica_Novo_Cliente(NIFTextBox.Text) = "1" And Cod_ClienteTextBox.Text = "0" And NIFTextBox.Text.Replace(" ", "") <> "999999990" Then
                    ' An existing client ("1") typed in while Cod_ClienteTextBox is still "0" has
                    ' the record loaded over the form, except for NIF 999999990, compared with
                    ' spaces removed. Cancel stops the save before the in-progress flag is taken.
                    If MessageBox.Show("Este cliente já tem ficha aberta!" + vbLf + vbCr + "Os dados do documento irão ser substituídos pelos dados da ficha do cliente", Application.ProductName, MessageBoxButtons.OKCancel, MessageBoxIcon.Information) = Windows.Forms.DialogResult.OK Then
                        ' Get_Codigo_Cliente gets the NIF without spaces; every getter below reads
                        ' from the code it returns. Mesmo_DestinoCheckBox is cleared because the
                        ' address now comes from the record.
                        Cod_ClienteTextBox.Text = Get_Codigo_Cliente(NIFTextBox.Text.Replace(" ", ""))
                        Mesmo_DestinoCheckBox.Checked = False

                        ' The document type picks client getters or supplier getters for the same
                        ' seven fields.
                        Select Case lblTipoDoc.Text
                            Case "1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "19", "33", "34"

                                NomeTextBox.Text = GetNomeCliente(Cod_ClienteTextBox.Text)
                                txtNomeCliente.Text = NomeTextBox.Text 'colocar o mesmo nome na guia no caso de a telefoner apertar no select e o codigo do cliente for o mesmo de que esta na ficha
                                MoradaTextBox.Text = GetMoradaCliente(Cod_ClienteTextBox.Text)
                                LocalidadeTextBox.Text = GetLocalidadeCliente(Cod_ClienteTextBox.Text)
                                Cod_PostalTextBox.Text = GetCodPostalCliente(Cod_ClienteTextBox.Text)
                                CidadeTextBox.Text = GetCidadeCliente(Cod_ClienteTextBox.Text)
                                PaísTextBox.Text = GetPaisCliente(Cod_ClienteTextBox.Text)
                                NIFTextBox.Text = GetNIFCliente(Cod_ClienteTextBox.Text)

                            Case "14", "15", "16", "17", "18", "20", "21", "22", "23", "24", "25"

                                NomeTextBox.Text = GetNomeFornecedor(Cod_ClienteTextBox.Text)
                                txtNomeCliente.Text = NomeTextBox.Text 'colocar o mesmo nome na guia no caso de a telefoner apertar no select e o codigo do cliente for o mesmo de que esta na ficha
                                MoradaTextBox.Text = GetMoradaFornecedor(Cod_ClienteTextBox.Text)
                                LocalidadeTextBox.Text = GetLocalidadeFornecedor(Cod_ClienteTextBox.Text)
                                Cod_PostalTextBox.Text = GetCodPostalFornecedor(Cod_ClienteTextBox.Text)
                                CidadeTextBox.Text = GetCidadeFornecedor(Cod_ClienteTextBox.Text)
                                PaísTextBox.Text = GetPaisFornecedor(Cod_ClienteTextBox.Text)
                                NIFTextBox.Text = GetNIFFornecedor(Cod_ClienteTextBox.Text)
                        End Select

                        ' The replaced fields become read-only so they keep the values loaded from
                        ' the record.
                        NomeTextBox.ReadOnly = True
                        MoradaTextBox.ReadOnly = True
                        LocalidadeTextBox.ReadOnly = True
                        Cod_PostalTextBox.ReadOnly = True
                        CidadeTextBox.ReadOnly = True
                        PaísTextBox.ReadOnly = True
                        NIFTextBox.ReadOnly = True

                    Else
                        Exit Sub
                    End If
                End If
        End Select

        ' SEPA may stay ticked only when Get_SEPA_Cliente returns True for the client code; this
        ' exit also comes before the in-progress flag.
        If Get_SEPA_Cliente(Cod_ClienteTextBox.Text) = False And SEPACheckBox.Checked = True Then
            MessageBox.Show("Este cliente não tem contracto SEPA." + vbLf + vbCr + "Não pode marcar o documento com pagamento por débito directo SEPA!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        ' Polls the shared in-progress flag until Verifica_Gravacao_Curso returns False, with no
        ' delay between polls. On the 5000th poll this code clears the flag itself, so the next
        ' poll normally ends the wait.
        l = True
        q = 0
        While l = True
            q = q + 1
            l = Verifica_Gravacao_Curso()
            If q = 5000 Then
                Set_Gravacao_Curso_False()
            End If
        End While
        ' From here on the flag is set by this save; a change that adds an exit below has to clear
        ' it the way the prompts below do.
        Set_Gravacao_Curso_True()

        ' LastPM2, LastPManual and LastNotas are reset at the start of each save, before the type
        ' of record is known.
        LastPM2 = ""
        LastPManual = False
        LastNotas = ""
        Escreve_Log(String.Concat(My.Forms.Principal.lblUser.Text, " : ", DateAndTime.Now.ToShortDateString, " - ", DateAndTime.Now.ToLongTimeString, " @ ", Me.Text, " - Gravar Documento ", CodigoTextBox2.Text))
        ret = Verifica_Taxas_Iva(Codigo_AutoTextBox.Text) ' Verifica se o documento contém linhas com taxa de iva diferente a 0

        mysql_emitir = String.Empty
        ' By their messages, 1 means lines with a zero VAT rate, 2 lines whose rate differs from
        ' the current one, and 3 both; No clears the flag and stops.
        Select Case ret
            Case 1
                ' msg is a form-level string; only the four listed settings set it, and "de-DE"
                ' and "fr-FR" use the Portuguese text.
                Select Case My.Settings.idioma
                    Case "de-DE"
                        msg = "O documento contém linhas com taxa de iva de valor zero." + vbNewLine + "Deseja continuar ?"
                    Case "fr-FR"
                        msg = "O documento contém linhas com taxa de iva de valor zero." + vbNewLine + "Deseja continuar ?"
                    Case "en-EN"
                        msg = "This document has lines with zero value vat tax." + vbNewLine + "Do you wish to continue ?"
                    Case "pt-PT"
                        msg = "O documento contém linhas com taxa de iva de valor zero." + vbNewLine + "Deseja continuar ?"
                End Select
                If MessageBox.Show(msg, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                    Set_Gravacao_Curso_False()
                    Exit Sub
                End If

            Case 2
                Select Case My.Settings.idioma
                    Case "de-DE"
                        msg = "O documento contém linhas com taxa de iva diferente da taxa actual." + vbNewLine + "Deseja continuar ?"
                    Case "fr-FR"
                        msg = "O documento contém linhas com taxa de iva diferente da taxa actual." + vbNewLine + "Deseja continuar ?"
                    Case "en-EN"
                        msg = "This document has lines with vat tax value different from the actual tax." + vbNewLine + "Do you wish to continue ?"
                    Case "pt-PT"
                        msg = "O documento contém linhas com taxa de iva diferente da taxa actual." + vbNewLine + "Deseja continuar ?"
                End Select
                If MessageBox.Show(msg, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                    Set_Gravacao_Curso_False()
                    Exit Sub
                End If

            ' The combined message repeats both warnings; the "en-EN" text ends with the
            ' Portuguese question.
            Case 3
                Select Case My.Settings.idioma
                    Case "de-DE"
                        msg = "O documento contém linhas com taxa de iva de valor zero." + vbNewLine + "O documento contém linhas com taxa de iva diferente da taxa actual." + vbNewLine + "Deseja continuar ?"
                    Case "fr-FR"
                        msg = "O documento contém linhas com taxa de iva de valor zero." + vbNewLine + "O documento contém linhas com taxa de iva diferente da taxa actual." + vbNewLine + "Deseja continuar ?"
                    Case "en-EN"
                        msg = "This document has lines with zero value vat tax." + vbNewLine + "This document has lines with vat tax value different from the actual tax." + vbNewLine + "Deseja continuar ?"
                    Case "pt-PT"
                        msg = "O documento contém linhas com taxa de iva de valor zero." + vbNewLine + "O documento contém linhas com taxa de iva diferente da taxa actual." + vbNewLine + "Deseja continuar ?"
                End Select
                If MessageBox.Show(msg, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                    Set_Gravacao_Curso_False()
                    Exit Sub
                End If
        End Select

        'Define prefixos dos códigos dos documentos
        ExportaContab = GetExportaContabilidade()
        ' The code holders start empty; only the new-record path fills them.
        CodDocFinalTemp_Codigo_Auto = String.Empty
        strNextCode = String.Empty
        NextRef = String.Empty
        minuto = String.Empty

        ' The form is switched to the first tab and several buttons are enabled or disabled for
        ' the saved state before the data is written.
        TabControl1.SelectedIndex = 0
        minuto = Date.Now.Minute.ToString
        EtiquetasToolStripMenuItem.Enabled = False
        If minuto.Length = 1 Then minuto = "0" & minuto
        btnCodAT.Enabled = True
        ToolStripDropDownButton3.Enabled = True
        Percent_RetencaoTextbox.ReadOnly = True
        ToolStripButton10.Enabled = True

        dia = Date.Now.Date.Day.ToString

        If dia.Length = 1 Then
            dia = "0" & dia
        End If

        mes = Date.Now.Date.Month.ToString

        If mes.Length = 1 Then
            mes = "0" & mes
        End If

        ' The hour is not padded, so a save at 9:05 on day 7 of month 3 reads "user : 07/03/yyyy -
        ' 9:05".
        ModificadoTextBox.Text = My.Forms.Principal.lblUser.Text & " : " & dia & "/" & mes & "/" & Date.Now.Date.Year.ToString & " - " & Date.Now.Hour.ToString & ":" & minuto
        Nome_ClienteTextBox.Text = txtNomeCliente.Text

        ' EditDoc False and the buttons below take the form out of edit mode; cboPagamento is
        ' locked once the document is saved.
        EditDoc = False
        ToolStripButton2.Enabled = True
        ToolStripButton1.Enabled = False
        ToolStripDropDownButton2.Enabled = True
        cboPagamento.Enabled = False

        ' The lines are reloaded from the database for this Codigo_Auto before
        ' Actualiza_Indice_Linhas runs on them, so it works on stored data rather than the grid's
        ' edits.
        DOCUMENTO_LNTableAdapter.FillLinhasDoc(BrirobexDataSet.DOCUMENTO_LN, CLng(Codigo_AutoTextBox.Text))

        Actualiza_Indice_Linhas()

        ' NewReg marks a record not yet saved under a real code: it gets the credit or duplicate
        ' checks, a new code and the per-type UPDATE. Otherwise the existing record's totals are
        ' recalculated and written back.
        If NewReg = True Then
            Select Case lblTipoDoc.Text
                ' For these types the client's credit position is checked; every other type goes
                ' to the duplicate supplier document check in Case Else.
                Case "1", "2", "3", "4", "5", "6", "7", "8", "9", "12", "13", "19", "21", "33", "34"

                    ' Counts this client's DOCUMENTO_CB rows with Liquidado = 0, type 1, 10 or 13,
                    ' EMITIR = 1 and DataVencimento before the server's current time. Apostrophes
                    ' in the client code are doubled because the code is concatenated into the
                    ' SQL.
                    Dim recibosAtraso As Integer = CInt(Funcoes_Partilhadas.Executa_Query_Retorna_Scalar_Integer("SELECT COUNT(*) FROM DOCUMENTO_CB WHERE Cod_Cliente = '" & Cod_ClienteTextBox.Text.Replace("'", "''") & "' AND Liquidado = 0 and tipo_doc in ('1','10','13') and EMITIR = 1 AND DataVencimento <  (select getdate())", "", "Erro ao verificar recibos em atraso!", 0))
                    ' The three checks are exclusive and tried in this order: blocked client ("4"
                    ' from Verifica_Cliente_Bloqueado), overdue receipts with blocking enabled,
                    ' then the credit limit. A blocked client never reaches the credit-limit test.
                    If Verifica_Cliente_Bloqueado(Cod_ClienteTextBox.Text) = "4" Then
                        If MessageBox.Show("Este cliente encontra-se bloqueado!" & vbNewLine & "Deseja continuar com o documento?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.No Then
                            ' Declining clicks ToolStripButton3 and leaves the method at once.
                            ToolStripButton3.PerformClick()
                            Exit Sub
                        Else
                            ' Going on needs the credit password only when
                            ' GetOptionPWD("LimiteCredito") differs from SimpleCrypt("NADA"); the
                            ' CreditPass dialog must then return OK, otherwise the same
                            ' ToolStripButton3 exit runs. Every branch below repeats this pattern.
                            If GetOptionPWD("LimiteCredito") <> SimpleCrypt("NADA") Then
                                If New CreditPass("LimiteCredito", "Digite o código de segurança :").ShowDialog() <> DialogResult.OK Then
                                    ToolStripButton3.PerformClick()
                                    Exit Sub
                                End If
                            End If
                        End If
                    ElseIf recibosAtraso > 0 AndAlso CBool(Funcoes_Partilhadas.Executa_Query_Retorna_Scalar_Boolean("SELECT CAST(ISNULL(PagAtrasoBloqueiaDocs, 0) AS BIT) FROM Clientes WHERE Codigo_Manual = '" & Cod_ClienteTextBox.Text.Replace("'", "''") & "'", "", "Erro ao verificar bloqueio encomendas de cliente com recibos em atraso!", False)) Then
                        ' Overdue receipts only stop the save when the customer has
                        ' PagAtrasoBloqueiaDocs set; a NULL counts as not set. Otherwise the
                        ' credit limit check below still runs.
                        If Funcoes_Partilhadas.Executa_Query_Retorna_Scalar_Boolean("SELECT CAST(ISNULL(PagAtrasoBloqueiaDocs, 0) AS BIT) FROM Clientes WHERE Codigo_Manual = '" & Cod_ClienteTextBox.Text.Replace("'", "''") & "'", "", "Erro ao verificar bloqueio encomendas de cliente com recibos em atraso!", False) Then
                            ' Only "es-ES" changes the question; every other setting, unlisted
                            ' ones included, gets the Portuguese text through Case Else.
                            Select Case My.Settings.idioma
                                Case "it-IT"
                                    msg = "Este cliente tem pagamentos em atraso!" & vbNewLine & "Deseja continuar com o documento?"
                                Case "fr-FR"
                                    msg = "Este cliente tem pagamentos em atraso!" & vbNewLine & "Deseja continuar com o documento?"
                                Case "en-EN"
                                    msg = "Este cliente tem pagamentos em atraso!" & vbNewLine & "Deseja continuar com o documento?"
                                Case "pt-PT"
                                    msg = "Este cliente tem pagamentos em atraso!" & vbNewLine & "Deseja continuar com o documento?"
                                Case "es-ES"
                                    msg = "Este cliente tem pagamentos em atraso!" & vbNewLine & "Quiere seguir con el documento?"
                                Case Else
                                    msg = "Este cliente tem pagamentos em atraso!" & vbNewLine & "Deseja continuar com o documento?"
                            End Select
                            If MessageBox.Show(msg, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.No Then
                                ToolStripButton3.PerformClick()
                                Exit Sub
                            Else
                                If GetOptionPWD("LimiteCredito") <> SimpleCrypt("NADA") Then
                                    If New CreditPass("LimiteCredito", "Digite o código de segurança :").ShowDialog() <> DialogResult.OK Then
                                        ToolStripButton3.PerformClick()
                                        Exit Sub
                                    End If
                                End If
                            End If
                        End If
                    ElseIf Get_Limite_Credito_Cliente(Cod_ClienteTextBox.Text) > 0 Then
                        If Get_Limite_Debitos_Cliente(Cod_ClienteTextBox.Text) > Get_Limite_Credito_Cliente(Cod_ClienteTextBox.Text) Then
                            ' With automatic blocking on, Actualiza_Tipo_Cliente runs before the
                            ' user is asked, so the client is updated even if the document is then
                            ' abandoned.
                            If Get_Bloqueia_Cliente_Auto() = True Then
                                Actualiza_Tipo_Cliente(Cod_ClienteTextBox.Text)
                                If MessageBox.Show("Este cliente já excedeu o limite de crédito!" & vbNewLine & "Deseja continuar com o documento?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.No Then
                                    ToolStripButton3.PerformClick()
                                    Exit Sub
                                Else
                                    If GetOptionPWD("LimiteCredito") <> SimpleCrypt("NADA") Then
                                        If New CreditPass("LimiteCredito", "Digite o código de segurança :").ShowDialog() <> DialogResult.OK Then
                                            ToolStripButton3.PerformClick()
                                            Exit Sub
                                        End If
                                    End If
                                End If
                            Else
                                ' Without automatic blocking the user chooses: Yes calls
                                ' Actualiza_Tipo_Cliente, No leaves the client unchanged; either
                                ' way a second prompt decides whether the document goes on.
                                If MessageBox.Show("Este cliente já excedeu o limite de crédito!" & vbNewLine & "Deseja bloquear o cliente ?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.No Then
                                    If MessageBox.Show("Deseja continuar com o documento?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.No Then
                                        ToolStripButton3.PerformClick()
                                        Exit Sub
                                    Else
                                        If GetOptionPWD("LimiteCredito") <> SimpleCrypt("NADA") Then
                                            If New CreditPass("LimiteCredito", "Digite o código de segurança :").ShowDialog() <> DialogResult.OK Then
                                                ToolStripButton3.PerformClick()
                                                Exit Sub
                                            End If
                                        End If
                                    End If
                                Else
                                    Actualiza_Tipo_Cliente(Cod_ClienteTextBox.Text)
                                    If MessageBox.Show("Deseja continuar com o documento?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.No Then
                                        ToolStripButton3.PerformClick()
                                        Exit Sub
                                    Else
                                        If GetOptionPWD("LimiteCredito") <> SimpleCrypt("NADA") Then
                                            If New CreditPass("LimiteCredito", "Digite o código de segurança :").ShowDialog() <> DialogResult.OK Then
                                                ToolStripButton3.PerformClick()
                                                Exit Sub
                                            End If
                                        End If
                                    End If
                                End If
                            End If

                        End If
                    End If

                Case Else
                    ' Verifica_Doc_Fornecedor is given the supplier document code, the party code,
                    ' the type and the supplier document date; any count above zero means the
                    ' document was already posted.
                    If Verifica_Doc_Fornecedor(CodDocForTextBox.Text, Cod_ClienteTextBox.Text, lblTipoDoc.Text, DataDocForDateTimePicker.Text) > 0 Then
                        MessageBox.Show("Este documento já foi lançado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        ToolStripButton3.PerformClick()
                        Exit Sub
                    End If
            End Select
            ' EmitirCheckBox is cleared again and the type is copied into Tipo_DocTextBox before
            ' the row is written, so the stored type matches lblTipoDoc.
            EmitirCheckBox.Checked = False

            Tipo_DocTextBox.Text = lblTipoDoc.Text

            minuto = Date.Now.Minute.ToString
            If minuto.Length = 1 Then minuto = "0" & minuto

            ' CriadoTextBox and ModificadoTextBox get the same stamp with padded day, month and
            ' minute; the hour stays unpadded as above.
            Dim DiaString As String = DateTime.Now.Date.Day.ToString

            If DiaString.Length = 1 Then DiaString = "0" & DiaString

            Dim MesString As String = DateTime.Now.Date.Month.ToString

            If MesString.Length = 1 Then MesString = "0" & MesString

            CriadoTextBox.Text = My.Forms.Principal.lblUser.Text & " : " & DiaString & "/" & MesString & "/" & Date.Now.Date.Year.ToString & " - " & Date.Now.Hour.ToString & ":" & minuto
            ModificadoTextBox.Text = My.Forms.Principal.lblUser.Text & " : " & DiaString & "/" & MesString & "/" & Date.Now.Date.Year.ToString & " - " & Date.Now.Hour.ToString & ":" & minuto

            Nome_ClienteTextBox.Text = txtNomeCliente.Text

            Dim codeNumber As Integer = 0
            ' codeNumber comes back holding the numeric part of the new code, which goes to INTNUMERO
            ' below. The same code string is kept in CodDocFinalTemp_Codigo_Auto and
            ' CodigoTextBox2.
            strNextCode = DocumentoCbTable.GetTempNextCode2(_modelContext, CInt(lblTipoDoc.Text), True, codeNumber)
            ' NextRef is the text form of codeNumber; every per-type UPDATE below sends it as
            ' @IntNumero.
            NextRef = CStr(codeNumber)
            CodDocFinalTemp_Codigo_Auto = strNextCode
            CodigoTextBox2.Text = strNextCode
            docCode = GetAbrevDocumento(lblTipoDoc.Text)
            ' CBarrasLabel2 shows the new code between "*O-" and "*"; a code X is shown as
            ' "*O-X*".
            CBarrasLabel2.Text = "*O-" & CodigoTextBox2.Text & "*"

            ' Each type repeats one pattern with a different column pair. Validate and WriteValue
            ' push form and picker values into the bound row, InEdit is set, EndEdit and the
            ' adapter Update write the row, then a direct UPDATE sets INTNUMERO, the type's code
            ' column, its EXPORT flag and CONTENCIOSO = 0, and the row is reloaded. A type with no
            ' Case here skips these writes.
            Select Case lblTipoDoc.Text
                Case "1"
                    ' Type "1" stores the code in CODFT with EXPORT_FT; its emission date picker
                    ' is disabled right after the adapter update, earlier than for most types.
                    CodFTTextBox.Text = strNextCode
                    Export_FTCheckBox.Checked = True
                    Me.Validate()

                    ' WriteValue pushes each picker's current value into its bound column
                    ' explicitly, so the row written by Update carries the dates shown on screen.
                    Data_PedidoDateTimePicker.DataBindings.Item(0).WriteValue()
                    Data_EntregaDateTimePicker.DataBindings.Item(0).WriteValue()
                    DataEmissaoDateTimePicker.DataBindings.Item(0).WriteValue()
                    Data_CargaDateTimePicker.DataBindings.Item(0).WriteValue()
                    ' InEdit is set on the current row before EndEdit so the adapter writes it as
                    ' True; InEditUnlock is called once the type cases are done.
                    DOCUMENTO_CBBindingSource.Current("InEdit") = True
                    DOCUMENTO_CBBindingSource.EndEdit()
                    ' The direct UPDATE below matches the row by CODIGO equal to the new code, so
                    ' it changes nothing unless the row already holds that code when the command
                    ' runs.
                    DOCUMENTO_CBTableAdapter.Update(BrirobexDataSet.DOCUMENTO_CB)
                    DataEmissaoDateTimePicker.Enabled = False

                    Dim cb_up_ft As SqlConnection = Nothing

                    Dim conn_source_up_ft As String = My.Settings.BrirobexConnectionString

                    Try
                        cb_up_ft = New SqlConnection(conn_source_up_ft)
                        Dim cmd_up_ft As New SqlCommand

                        With cmd_up_ft
                            .CommandType = CommandType.Text
                            ' One @Codigo value fills both the code column and the WHERE clause;
                            ' INTNUMERO gets the numeric part of the same code.
                            .CommandText = "UPDATE DOCUMENTO_CB SET INTNUMERO = @IntNumero, CODFT = @Codigo, EXPORT_FT = 1, CONTENCIOSO = 0 WHERE CODIGO = @Codigo"
                            .Parameters.AddWithValue("@IntNumero", NextRef)
                            .Parameters.AddWithValue("@Codigo", CodDocFinalTemp_Codigo_Auto)

                            .Connection = cb_up_ft

                        End With

                        cb_up_ft.Open()
                        cmd_up_ft.ExecuteScalar()

                    Catch ex As Exception
                        ' A failure only shows a warning; the reload and every later step still
                        ' run, so the row can be left without INTNUMERO or the code column set.
                        Select Case My.Settings.idioma
                            Case "de-DE"
                                msg = "Erro ao actualizar código do documento"
                            Case "fr-FR"
                                msg = "Erro ao actualizar código do documento"
                            Case "en-EN"
                                msg = "Error updating document code"
                            Case "pt-PT"
                                msg = "Erro ao actualizar código do documento"
                        End Select
                        MessageBox.Show(msg, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Finally
                        ' The connection is closed in Finally whether the UPDATE worked or threw.
                        cb_up_ft.Close()
                    End Try

                    ' GetCodigoAutoDocumento maps the new code back to its Codigo_Auto, which is
                    ' converted with CLng to reload just that row; AdvTree1 is then emptied.
                    DOCUMENTO_CBTableAdapter.FillByCodigoAuto(BrirobexDataSet.DOCUMENTO_CB, CLng(GetCodigoAutoDocumento(CodDocFinalTemp_Codigo_Auto)))
                    AdvTree1.Nodes.Clear()

                ' Type "3" uses CODOP and EXPORT_OP; the steps match type "1" except that the
                ' emission date picker is disabled only after the Select.
                Case "3"
                    Export_OPCheckBox.Checked = True
                    CodOPTextBox.Text = CodDocFinalTemp_Codigo_Auto

                    Me.Validate()

                    Data_PedidoDateTimePicker.DataBindings.Item(0).WriteValue()
                    Data_EntregaDateTimePicker.DataBindings.Item(0).WriteValue()
                    DataEmissaoDateTimePicker.DataBindings.Item(0).WriteValue()
                    Data_CargaDateTimePicker.DataBindings.Item(0).WriteValue()
                    DOCUMENTO_CBBindingSource.Current("InEdit") = True
                    DOCUMENTO_CBBindingSource.EndEdit()
                    DOCUMENTO_CBTableAdapter.Update(BrirobexDataSet.DOCUMENTO_CB)

                    Dim cb_up_op As SqlConnection = Nothing

                    Dim conn_source_up_op As String = My.Settings.BrirobexConnectionString

                    Try
                        cb_up_op = New SqlConnection(conn_source_up_op)
                        Dim cmd_up_op As New SqlCommand

                        With cmd_up_op
                            .CommandType = CommandType.Text
                            .CommandText = "UPDATE DOCUMENTO_CB SET INTNUMERO = @IntNumero, CODOP = @Codigo, EXPORT_OP = 1, CONTENCIOSO = 0 WHERE CODIGO = @Codigo"
                            .Parameters.AddWithValue("@IntNumero", NextRef)
                            .Parameters.AddWithValue("@Codigo", CodDocFinalTemp_Codigo_Auto)

                            .Connection = cb_up_op

                        End With

                        cb_up_op.Open()
                        cmd_up_op.ExecuteScalar()

                    Catch ex As Exception
                        Select Case My.Settings.idioma
                            Case "de-DE"
                                msg = "Erro ao actualizar código do documento"
                            Case "fr-FR"
                                msg = "Erro ao actualizar código do documento"
                            Case "en-EN"
                                msg = "Error updating document code"
                            Case "pt-PT"
                                msg = "Erro ao actualizar código do documento"
                        End Select
                        MessageBox.Show(msg, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Finally
                        cb_up_op.Close()
                    End Try

                    DOCUMENTO_CBTableAdapter.FillByCodigoAuto(BrirobexDataSet.DOCUMENTO_CB, CLng(GetCodigoAutoDocumento(CodDocFinalTemp_Codigo_Auto)))
                    AdvTree1.Nodes.Clear()

                ' Type "4" uses CODOPM and EXPORT_OPM with the same steps as type "3".
                Case "4"

                    Export_OPMCheckBox.Checked = True
                    CodOPMTextBox.Text = CodDocFinalTemp_Codigo_Auto

                    Me.Validate()

                    Data_PedidoDateTimePicker.DataBindings.Item(0).WriteValue()
                    Data_EntregaDateTimePicker.DataBindings.Item(0).WriteValue()
                    DataEmissaoDateTimePicker.DataBindings.Item(0).WriteValue()
                    Data_CargaDateTimePicker.DataBindings.Item(0).WriteValue()
                    DOCUMENTO_CBBindingSource.Current("InEdit") = True
                    DOCUMENTO_CBBindingSource.EndEdit()
                    DOCUMENTO_CBTableAdapter.Update(BrirobexDataSet.DOCUMENTO_CB)

                    Dim cb_up_opm As SqlConnection = Nothing

                    Dim conn_source_up_opm As String = My.Settings.BrirobexConnectionString

                    Try
                        cb_up_opm = New SqlConnection(conn_source_up_opm)
                        Dim cmd_up_opm As New SqlCommand

                        With cmd_up_opm
                            .CommandType = CommandType.Text
                            .CommandText = "UPDATE DOCUMENTO_CB SET INTNUMERO = @IntNumero, CODOPM = @Codigo, EXPORT_OPM = 1, CONTENCIOSO = 0 WHERE CODIGO = @Codigo"
                            .Parameters.AddWithValue("@IntNumero", NextRef)
                            .Parameters.AddWithValue("@Codigo", CodDocFinalTemp_Codigo_Auto)

                            .Connection = cb_up_opm

                        End With

                        cb_up_opm.Open()
                        cmd_up_opm.ExecuteScalar()

                    Catch ex As Exception
                        Select Case My.Settings.idioma
                            Case "de-DE"
                                msg = "Erro ao actualizar código do documento"
                            Case "fr-FR"
                                msg = "Erro ao actualizar código do documento"
                            Case "en-EN"
                                msg = "Error updating document code"
                            Case "pt-PT"
                                msg = "Erro ao actualizar código do documento"
                        End Select
                        MessageBox.Show(msg, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Finally
                        cb_up_opm.Close()
                    End Try

                    DOCUMENTO_CBTableAdapter.FillByCodigoAuto(BrirobexDataSet.DOCUMENTO_CB, CLng(GetCodigoAutoDocumento(CodDocFinalTemp_Codigo_Auto)))
                    AdvTree1.Nodes.Clear()

                ' Type "5" uses CODOPNC and EXPORT_OPNC with the same steps.
                Case "5"

                    Export_OPNCCheckBox.Checked = True
                    CodOPNCTextBox.Text = CodDocFinalTemp_Codigo_Auto

                    Me.Validate()

                    Data_PedidoDateTimePicker.DataBindings.Item(0).WriteValue()
                    Data_EntregaDateTimePicker.DataBindings.Item(0).WriteValue()
                    DataEmissaoDateTimePicker.DataBindings.Item(0).WriteValue()
                    Data_CargaDateTimePicker.DataBindings.Item(0).WriteValue()
                    DOCUMENTO_CBBindingSource.Current("InEdit") = True
                    DOCUMENTO_CBBindingSource.EndEdit()
                    DOCUMENTO_CBTableAdapter.Update(BrirobexDataSet.DOCUMENTO_CB)

                    Dim cb_up_opnc As SqlConnection = Nothing

                    Dim conn_source_up_opnc As String = My.Settings.BrirobexConnectionString

                    Try
                        cb_up_opnc = New SqlConnection(conn_source_up_opnc)
                        Dim cmd_up_opnc As New SqlCommand

                        With cmd_up_opnc
                            .CommandType = CommandType.Text
                            .CommandText = "UPDATE DOCUMENTO_CB SET INTNUMERO = @IntNumero, CODOPNC = @Codigo, EXPORT_OPNC = 1, CONTENCIOSO = 0 WHERE CODIGO = @Codigo"
                            .Parameters.AddWithValue("@IntNumero", NextRef)
                            .Parameters.AddWithValue("@Codigo", CodDocFinalTemp_Codigo_Auto)

                            .Connection = cb_up_opnc

                        End With

                        cb_up_opnc.Open()
                        cmd_up_opnc.ExecuteScalar()

                    Catch ex As Exception
                        Select Case My.Settings.idioma
                            Case "de-DE"
                                msg = "Erro ao actualizar código do documento"
                            Case "fr-FR"
                                msg = "Erro ao actualizar código do documento"
                            Case "en-EN"
                                msg = "Error updating document code"
                            Case "pt-PT"
                                msg = "Erro ao actualizar código do documento"
                        End Select
                        MessageBox.Show(msg, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Finally
                        cb_up_opnc.Close()
                    End Try

                    DOCUMENTO_CBTableAdapter.FillByCodigoAuto(BrirobexDataSet.DOCUMENTO_CB, CLng(GetCodigoAutoDocumento(CodDocFinalTemp_Codigo_Auto)))
                    AdvTree1.Nodes.Clear()

                ' Type "6" uses CODOPMT and EXPORT_OPMT with the same steps.
                Case "6"
                    Export_OPMTCheckBox.Checked = True
                    CodOPMTTextBox.Text = CodDocFinalTemp_Codigo_Auto

                    Me.Validate()

                    Data_PedidoDateTimePicker.DataBindings.Item(0).WriteValue()
                    Data_EntregaDateTimePicker.DataBindings.Item(0).WriteValue()
                    DataEmissaoDateTimePicker.DataBindings.Item(0).WriteValue()
                    Data_CargaDateTimePicker.DataBindings.Item(0).WriteValue()
                    DOCUMENTO_CBBindingSource.Current("InEdit") = True
                    DOCUMENTO_CBBindingSource.EndEdit()
                    DOCUMENTO_CBTableAdapter.Update(BrirobexDataSet.DOCUMENTO_CB)

                    Dim cb_up_opmt As SqlConnection = Nothing

                    Dim conn_source_up_opmt As String = My.Settings.BrirobexConnectionString

                    Try
                        cb_up_opmt = New SqlConnection(conn_source_up_opmt)
                        Dim cmd_up_opmt As New SqlCommand

                        With cmd_up_opmt
                            .CommandType = CommandType.Text
                            .CommandText = "UPDATE DOCUMENTO_CB SET INTNUMERO = @IntNumero, CODOPMT = @Codigo, EXPORT_OPMT = 1, CONTENCIOSO = 0 WHERE CODIGO = @Codigo"
                            .Parameters.AddWithValue("@IntNumero", NextRef)
                            .Parameters.AddWithValue("@Codigo", CodDocFinalTemp_Codigo_Auto)

                            .Connection = cb_up_opmt

                        End With

                        cb_up_opmt.Open()
                        cmd_up_opmt.ExecuteScalar()

                    Catch ex As Exception
                        Select Case My.Settings.idioma
                            Case "de-DE"
                                msg = "Erro ao actualizar código do documento"
                            Case "fr-FR"
                                msg = "Erro ao actualizar código do documento"
                            Case "en-EN"
                                msg = "Error updating document code"
                            Case "pt-PT"
                                msg = "Erro ao actualizar código do documento"
                        End Select
                        MessageBox.Show(msg, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Finally
                        cb_up_opmt.Close()
                    End Try

                    DOCUMENTO_CBTableAdapter.FillByCodigoAuto(BrirobexDataSet.DOCUMENTO_CB, CLng(GetCodigoAutoDocumento(CodDocFinalTemp_Codigo_Auto)))
                    AdvTree1.Nodes.Clear()

                ' Type "7" uses CODGRM and EXPORT_GRM, the same pair that type "16" writes.
                Case "7"
                    Export_GRMCheckBox.Checked = True
                    CodGRMTextBox.Text = CodDocFinalTemp_Codigo_Auto

                    Me.Validate()

                    Data_PedidoDateTimePicker.DataBindings.Item(0).WriteValue()
                    Data_EntregaDateTimePicker.DataBindings.Item(0).WriteValue()
                    DataEmissaoDateTimePicker.DataBindings.Item(0).WriteValue()
                    Data_CargaDateTimePicker.DataBindings.Item(0).WriteValue()
                    DOCUMENTO_CBBindingSource.Current("InEdit") = True
                    DOCUMENTO_CBBindingSource.EndEdit()
                    DOCUMENTO_CBTableAdapter.Update(BrirobexDataSet.DOCUMENTO_CB)

                    Dim cb_up_grm As SqlConnection = Nothing

                    Dim conn_source_up_grm As String = My.Settings.BrirobexConnectionString

                    Try
                        cb_up_grm = New SqlConnection(conn_source_up_grm)
                        Dim cmd_up_grm As New SqlCommand

                        With cmd_up_grm
                            .CommandType = CommandType.Text
                            .CommandText = "UPDATE DOCUMENTO_CB SET INTNUMERO = @IntNumero, CODGRM = @Codigo, EXPORT_GRM = 1, CONTENCIOSO = 0 WHERE CODIGO = @Codigo"
                            .Parameters.AddWithValue("@IntNumero", NextRef)
                            .Parameters.AddWithValue("@Codigo", CodDocFinalTemp_Codigo_Auto)

                            .Connection = cb_up_grm

                        End With

                        cb_up_grm.Open()
                        cmd_up_grm.ExecuteScalar()

                    Catch ex As Exception
                        Select Case My.Settings.idioma
                            Case "de-DE"
                                msg = "Erro ao actualizar código do documento"
                            Case "fr-FR"
                                msg = "Erro ao actualizar código do documento"
                            Case "en-EN"
                                msg = "Error updating document code"
                            Case "pt-PT"
                                msg = "Erro ao actualizar código do documento"
                        End Select
                        MessageBox.Show(msg, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Finally
                        cb_up_grm.Close()
                    End Try

                    DOCUMENTO_CBTableAdapter.FillByCodigoAuto(BrirobexDataSet.DOCUMENTO_CB, CLng(GetCodigoAutoDocumento(CodDocFinalTemp_Codigo_Auto)))
                    AdvTree1.Nodes.Clear()

                ' Type "8" uses CODGT and EXPORT_GT, shared with types "15" and "22".
                Case "8"


                    Export_GTCheckBox.Checked = True
                    CodGTTextBox.Text = CodDocFinalTemp_Codigo_Auto

                    Me.Validate()

                    Data_PedidoDateTimePicker.DataBindings.Item(0).WriteValue()
                    Data_EntregaDateTimePicker.DataBindings.Item(0).WriteValue()
                    DataEmissaoDateTimePicker.DataBindings.Item(0).WriteValue()
                    Data_CargaDateTimePicker.DataBindings.Item(0).WriteValue()
                    DOCUMENTO_CBBindingSource.Current("InEdit") = True
                    DOCUMENTO_CBBindingSource.EndEdit()
                    DOCUMENTO_CBTableAdapter.Update(BrirobexDataSet.DOCUMENTO_CB)

                    Dim cb_up_gt As SqlConnection = Nothing

                    Dim conn_source_up_gt As String = My.Settings.BrirobexConnectionString

                    Try
                        cb_up_gt = New SqlConnection(conn_source_up_gt)
                        Dim cmd_up_gt As New SqlCommand

                        With cmd_up_gt
                            .CommandType = CommandType.Text
                            .CommandText = "UPDATE DOCUMENTO_CB SET INTNUMERO = @IntNumero, CODGT = @Codigo, EXPORT_GT = 1, CONTENCIOSO = 0 WHERE CODIGO = @Codigo"
                            .Parameters.AddWithValue("@IntNumero", NextRef)
                            .Parameters.AddWithValue("@Codigo", CodDocFinalTemp_Codigo_Auto)

                            .Connection = cb_up_gt

                        End With

                        cb_up_gt.Open()
                        cmd_up_gt.ExecuteScalar()

                    Catch ex As Exception
                        Select Case My.Settings.idioma
                            Case "de-DE"
                                msg = "Erro ao actualizar código do documento"
                            Case "fr-FR"
                                msg = "Erro ao actualizar código do documento"
                            Case "en-EN"
                                msg = "Error updating document code"
                            Case "pt-PT"
                                msg = "Erro ao actualizar código do documento"
                        End Select
                        MessageBox.Show(msg, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Finally
                        cb_up_gt.Close()
                    End Try

                    DOCUMENTO_CBTableAdapter.FillByCodigoAuto(BrirobexDataSet.DOCUMENTO_CB, CLng(GetCodigoAutoDocumento(CodDocFinalTemp_Codigo_Auto)))
                    AdvTree1.Nodes.Clear()

                ' Type "9" uses CODGTO and EXPORT_GTO with the same steps.
                Case "9"


                    Export_GTOCheckBox.Checked = True
                    CodGTOTextBox.Text = CodDocFinalTemp_Codigo_Auto

                    Me.Validate()

                    Data_PedidoDateTimePicker.DataBindings.Item(0).WriteValue()
                    Data_EntregaDateTimePicker.DataBindings.Item(0).WriteValue()
                    DataEmissaoDateTimePicker.DataBindings.Item(0).WriteValue()
                    Data_CargaDateTimePicker.DataBindings.Item(0).WriteValue()
                    DOCUMENTO_CBBindingSource.Current("InEdit") = True
                    DOCUMENTO_CBBindingSource.EndEdit()
                    DOCUMENTO_CBTableAdapter.Update(BrirobexDataSet.DOCUMENTO_CB)

                    Dim cb_up_gto As SqlConnection = Nothing

                    Dim conn_source_up_gto As String = My.Settings.BrirobexConnectionString

                    Try
                        cb_up_gto = New SqlConnection(conn_source_up_gto)
                        Dim cmd_up_gto As New SqlCommand

                        With cmd_up_gto
                            .CommandType = CommandType.Text
                            .CommandText = "UPDATE DOCUMENTO_CB SET INTNUMERO = @IntNumero, CODGTO = @Codigo, EXPORT_GTO = 1, CONTENCIOSO = 0 WHERE CODIGO = @Codigo"
                            .Parameters.AddWithValue("@IntNumero", NextRef)
                            .Parameters.AddWithValue("@Codigo", CodDocFinalTemp_Codigo_Auto)

                            .Connection = cb_up_gto

                        End With

                        cb_up_gto.Open()
                        cmd_up_gto.ExecuteScalar()

                    Catch ex As Exception
                        Select Case My.Settings.idioma
                            Case "de-DE"
                                msg = "Erro ao actualizar código do documento"
                            Case "fr-FR"
                                msg = "Erro ao actualizar código do documento"
                            Case "en-EN"
                                msg = "Error updating document code"
                            Case "pt-PT"
                                msg = "Erro ao actualizar código do documento"
                        End Select
                        MessageBox.Show(msg, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Finally
                        cb_up_gto.Close()
                    End Try

                    DOCUMENTO_CBTableAdapter.FillByCodigoAuto(BrirobexDataSet.DOCUMENTO_CB, CLng(GetCodigoAutoDocumento(CodDocFinalTemp_Codigo_Auto)))
                    AdvTree1.Nodes.Clear()

                ' Type "10" uses CODNTD and EXPORT_NTD, shared with type "17".
                Case "10"
                    Export_NTDCheckBox.Checked = True
                    CodNTDTextBox.Text = CodDocFinalTemp_Codigo_Auto

                    Me.Validate()

                    Data_PedidoDateTimePicker.DataBindings.Item(0).WriteValue()
                    Data_EntregaDateTimePicker.DataBindings.Item(0).WriteValue()
                    DataEmissaoDateTimePicker.DataBindings.Item(0).WriteValue()
                    Data_CargaDateTimePicker.DataBindings.Item(0).WriteValue()
                    DOCUMENTO_CBBindingSource.Current("InEdit") = True
                    DOCUMENTO_CBBindingSource.EndEdit()
                    DOCUMENTO_CBTableAdapter.Update(BrirobexDataSet.DOCUMENTO_CB)

                    Dim cb_up_ntd As SqlConnection = Nothing

                    Dim conn_source_up_ntd As String = My.Settings.BrirobexConnectionString

                    Try
                        cb_up_ntd = New SqlConnection(conn_source_up_ntd)
                        Dim cmd_up_ntd As New SqlCommand

                        With cmd_up_ntd
                            .CommandType = CommandType.Text
                            .CommandText = "UPDATE DOCUMENTO_CB SET INTNUMERO = @IntNumero, CODNTD = @Codigo, EXPORT_NTD = 1, CONTENCIOSO = 0 WHERE CODIGO = @Codigo"
                            .Parameters.AddWithValue("@IntNumero", NextRef)
                            .Parameters.AddWithValue("@Codigo", CodDocFinalTemp_Codigo_Auto)

                            .Connection = cb_up_ntd

                        End With

                        cb_up_ntd.Open()
                        cmd_up_ntd.ExecuteScalar()

                    Catch ex As Exception
                        Select Case My.Settings.idioma
                            Case "de-DE"
                                msg = "Erro ao actualizar código do documento"
                            Case "fr-FR"
                                msg = "Erro ao actualizar código do documento"
                            Case "en-EN"
                                msg = "Error updating document code"
                            Case "pt-PT"
                                msg = "Erro ao actualizar código do documento"
                        End Select
                        MessageBox.Show(msg, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Finally
                        cb_up_ntd.Close()
                    End Try

                    DOCUMENTO_CBTableAdapter.FillByCodigoAuto(BrirobexDataSet.DOCUMENTO_CB, CLng(GetCodigoAutoDocumento(CodDocFinalTemp_Codigo_Auto)))
                    AdvTree1.Nodes.Clear()

                ' Type "11" uses CODNTC and EXPORT_NTC, shared with types "18" and "34"; its
                ' emission later also goes through the stock dialog.
                Case "11"
                    Export_NTCCheckBox.Checked = True
                    CodNTCTextBox.Text = CodDocFinalTemp_Codigo_Auto

                    Me.Validate()

                    Data_PedidoDateTimePicker.DataBindings.Item(0).WriteValue()
                    Data_EntregaDateTimePicker.DataBindings.Item(0).WriteValue()
                    DataEmissaoDateTimePicker.DataBindings.Item(0).WriteValue()
                    Data_CargaDateTimePicker.DataBindings.Item(0).WriteValue()
                    DOCUMENTO_CBBindingSource.Current("InEdit") = True
                    DOCUMENTO_CBBindingSource.EndEdit()
                    DOCUMENTO_CBTableAdapter.Update(BrirobexDataSet.DOCUMENTO_CB)

                    Dim cb_up_ntc As SqlConnection = Nothing

                    Dim conn_source_up_ntc As String = My.Settings.BrirobexConnectionString

                    Try
                        cb_up_ntc = New SqlConnection(conn_source_up_ntc)
                        Dim cmd_up_ntc As New SqlCommand

                        With cmd_up_ntc
                            .CommandType = CommandType.Text
                            .CommandText = "UPDATE DOCUMENTO_CB SET INTNUMERO = @IntNumero, CODNTC = @Codigo, EXPORT_NTC = 1, CONTENCIOSO = 0 WHERE CODIGO = @Codigo"
                            .Parameters.AddWithValue("@IntNumero", NextRef)
                            .Parameters.AddWithValue("@Codigo", CodDocFinalTemp_Codigo_Auto)

                            .Connection = cb_up_ntc

                        End With

                        cb_up_ntc.Open()
                        cmd_up_ntc.ExecuteScalar()

                    Catch ex As Exception
                        Select Case My.Settings.idioma
                            Case "de-DE"
                                msg = "Erro ao actualizar código do documento"
                            Case "fr-FR"
                                msg = "Erro ao actualizar código do documento"
                            Case "en-EN"
                                msg = "Error updating document code"
                            Case "pt-PT"
                                msg = "Erro ao actualizar código do documento"
                        End Select
                        MessageBox.Show(msg, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Finally
                        cb_up_ntc.Close()
                    End Try

                    DOCUMENTO_CBTableAdapter.FillByCodigoAuto(BrirobexDataSet.DOCUMENTO_CB, CLng(GetCodigoAutoDocumento(CodDocFinalTemp_Codigo_Auto)))
                    AdvTree1.Nodes.Clear()

                ' Type "12" uses CODORC and EXPORT_ORC with the same steps.
                Case "12"
                    Export_ORCCheckBox.Checked = True
                    CodOrcTextBox.Text = CodDocFinalTemp_Codigo_Auto

                    Me.Validate()

                    Data_PedidoDateTimePicker.DataBindings.Item(0).WriteValue()
                    Data_EntregaDateTimePicker.DataBindings.Item(0).WriteValue()
                    DataEmissaoDateTimePicker.DataBindings.Item(0).WriteValue()
                    Data_CargaDateTimePicker.DataBindings.Item(0).WriteValue()
                    DOCUMENTO_CBBindingSource.Current("InEdit") = True
                    DOCUMENTO_CBBindingSource.EndEdit()
                    DOCUMENTO_CBTableAdapter.Update(BrirobexDataSet.DOCUMENTO_CB)

                    Dim cb_up_orc As SqlConnection = Nothing

                    Dim conn_source_up_orc As String = My.Settings.BrirobexConnectionString

                    Try
                        cb_up_orc = New SqlConnection(conn_source_up_orc)
                        Dim cmd_up_orc As New SqlCommand

                        With cmd_up_orc
                            .CommandType = CommandType.Text
                            .CommandText = "UPDATE DOCUMENTO_CB SET INTNUMERO = @IntNumero, CODORC = @Codigo, EXPORT_ORC = 1, CONTENCIOSO = 0 WHERE CODIGO = @Codigo"
                            .Parameters.AddWithValue("@IntNumero", NextRef)
                            .Parameters.AddWithValue("@Codigo", CodDocFinalTemp_Codigo_Auto)

                            .Connection = cb_up_orc

                        End With

                        cb_up_orc.Open()
                        cmd_up_orc.ExecuteScalar()

                    Catch ex As Exception
                        Select Case My.Settings.idioma
                            Case "de-DE"
                                msg = "Erro ao actualizar código do documento"
                            Case "fr-FR"
                                msg = "Erro ao actualizar código do documento"
                            Case "en-EN"
                                msg = "Error updating document code"
                            Case "pt-PT"
                                msg = "Erro ao actualizar código do documento"
                        End Select
                        MessageBox.Show(msg, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Finally
                        cb_up_orc.Close()
                    End Try

                    DOCUMENTO_CBTableAdapter.FillByCodigoAuto(BrirobexDataSet.DOCUMENTO_CB, CLng(GetCodigoAutoDocumento(CodDocFinalTemp_Codigo_Auto)))
                    AdvTree1.Nodes.Clear()

                ' Type "13" uses CODVND and EXPORT_VND, shared with type "24".
                Case "13"
                    Export_VNDCheckBox.Checked = True
                    CodVNDTextBox.Text = CodDocFinalTemp_Codigo_Auto

                    Me.Validate()

                    Data_PedidoDateTimePicker.DataBindings.Item(0).WriteValue()
                    Data_EntregaDateTimePicker.DataBindings.Item(0).WriteValue()
                    DataEmissaoDateTimePicker.DataBindings.Item(0).WriteValue()
                    Data_CargaDateTimePicker.DataBindings.Item(0).WriteValue()
                    DOCUMENTO_CBBindingSource.Current("InEdit") = True
                    DOCUMENTO_CBBindingSource.EndEdit()
                    DOCUMENTO_CBTableAdapter.Update(BrirobexDataSet.DOCUMENTO_CB)

                    Dim cb_up_vnd As SqlConnection = Nothing

                    Dim conn_source_up_vnd As String = My.Settings.BrirobexConnectionString

                    Try
                        cb_up_vnd = New SqlConnection(conn_source_up_vnd)
                        Dim cmd_up_vnd As New SqlCommand

                        With cmd_up_vnd
                            .CommandType = CommandType.Text
                            .CommandText = "UPDATE DOCUMENTO_CB SET INTNUMERO = @IntNumero, CODVND = @Codigo, EXPORT_VND = 1, CONTENCIOSO = 0 WHERE CODIGO = @Codigo"
                            .Parameters.AddWithValue("@IntNumero", NextRef)
                            .Parameters.AddWithValue("@Codigo", CodDocFinalTemp_Codigo_Auto)

                            .Connection = cb_up_vnd

                        End With

                        cb_up_vnd.Open()
                        cmd_up_vnd.ExecuteScalar()

                    Catch ex As Exception
                        Select Case My.Settings.idioma
                            Case "de-DE"
                                msg = "Erro ao actualizar código do documento"
                            Case "fr-FR"
                                msg = "Erro ao actualizar código do documento"
                            Case "en-EN"
                                msg = "Error updating document code"
                            Case "pt-PT"
                                msg = "Erro ao actualizar código do documento"
                        End Select
                        MessageBox.Show(msg, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Finally
                        cb_up_vnd.Close()
                    End Try

                    DOCUMENTO_CBTableAdapter.FillByCodigoAuto(BrirobexDataSet.DOCUMENTO_CB, CLng(GetCodigoAutoDocumento(CodDocFinalTemp_Codigo_Auto)))
                    AdvTree1.Nodes.Clear()

                ' Type "14" writes CODFT and EXPORT_FT like types "1" and "33", but leaves the
                ' emission date picker enabled until after the Select.
                Case "14"

                    CodFTTextBox.Text = CodDocFinalTemp_Codigo_Auto

                    Export_FTCheckBox.Checked = True
                    Me.Validate()

                    Data_PedidoDateTimePicker.DataBindings.Item(0).WriteValue()
                    Data_EntregaDateTimePicker.DataBindings.Item(0).WriteValue()
                    DataEmissaoDateTimePicker.DataBindings.Item(0).WriteValue()
                    Data_CargaDateTimePicker.DataBindings.Item(0).WriteValue()
                    ' Only this type also pushes DataDocForDateTimePicker into its column before
                    ' the adapter update; on the existing-record path every type does.
                    DataDocForDateTimePicker.DataBindings.Item(0).WriteValue()
                    DOCUMENTO_CBBindingSource.Current("InEdit") = True
                    DOCUMENTO_CBBindingSource.EndEdit()
                    DOCUMENTO_CBTableAdapter.Update(BrirobexDataSet.DOCUMENTO_CB)

                    Dim cb_up_ft As SqlConnection = Nothing

                    Dim conn_source_up_ft As String = My.Settings.BrirobexConnectionString

                    Try
                        cb_up_ft = New SqlConnection(conn_source_up_ft)
                        Dim cmd_up_ft As New SqlCommand

                        With cmd_up_ft
                            .CommandType = CommandType.Text
                            .CommandText = "UPDATE DOCUMENTO_CB SET INTNUMERO = @IntNumero, CODFT = @Codigo, EXPORT_FT = 1, CONTENCIOSO = 0 WHERE CODIGO = @Codigo"
                            .Parameters.AddWithValue("@IntNumero", NextRef)
                            .Parameters.AddWithValue("@Codigo", CodDocFinalTemp_Codigo_Auto)

                            .Connection = cb_up_ft

                        End With

                        cb_up_ft.Open()
                        cmd_up_ft.ExecuteScalar()

                    Catch ex As Exception
                        Select Case My.Settings.idioma
                            Case "de-DE"
                                msg = "Erro ao actualizar código do documento"
                            Case "fr-FR"
                                msg = "Erro ao actualizar código do documento"
                            Case "en-EN"
                                msg = "Error updating document code"
                            Case "pt-PT"
                                msg = "Erro ao actualizar código do documento"
                        End Select
                        MessageBox.Show(msg, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Finally
                        cb_up_ft.Close()
                    End Try

                    DOCUMENTO_CBTableAdapter.FillByCodigoAuto(BrirobexDataSet.DOCUMENTO_CB, CLng(GetCodigoAutoDocumento(CodDocFinalTemp_Codigo_Auto)))
                    AdvTree1.Nodes.Clear()


                ' Type "15" writes CODGT and EXPORT_GT, the same pair as types "8" and "22".
                Case "15"

                    Export_GTCheckBox.Checked = True
                    CodGTTextBox.Text = CodDocFinalTemp_Codigo_Auto

                    Me.Validate()

                    Data_PedidoDateTimePicker.DataBindings.Item(0).WriteValue()
                    Data_EntregaDateTimePicker.DataBindings.Item(0).WriteValue()
                    DataEmissaoDateTimePicker.DataBindings.Item(0).WriteValue()
                    Data_CargaDateTimePicker.DataBindings.Item(0).WriteValue()
                    DOCUMENTO_CBBindingSource.Current("InEdit") = True
                    DOCUMENTO_CBBindingSource.EndEdit()
                    DOCUMENTO_CBTableAdapter.Update(BrirobexDataSet.DOCUMENTO_CB)

                    Dim cb_up_gt As SqlConnection = Nothing

                    Dim conn_source_up_gt As String = My.Settings.BrirobexConnectionString

                    Try
                        cb_up_gt = New SqlConnection(conn_source_up_gt)
                        Dim cmd_up_gt As New SqlCommand

                        With cmd_up_gt
                            .CommandType = CommandType.Text
                            .CommandText = "UPDATE DOCUMENTO_CB SET INTNUMERO = @IntNumero, CODGT = @Codigo, EXPORT_GT = 1, CONTENCIOSO = 0 WHERE CODIGO = @Codigo"
                            .Parameters.AddWithValue("@IntNumero", NextRef)
                            .Parameters.AddWithValue("@Codigo", CodDocFinalTemp_Codigo_Auto)

                            .Connection = cb_up_gt

                        End With

                        cb_up_gt.Open()
                        cmd_up_gt.ExecuteScalar()

                    Catch ex As Exception
                        Select Case My.Settings.idioma
                            Case "de-DE"
                                msg = "Erro ao actualizar código do documento"
                            Case "fr-FR"
                                msg = "Erro ao actualizar código do documento"
                            Case "en-EN"
                                msg = "Error updating document code"
                            Case "pt-PT"
                                msg = "Erro ao actualizar código do documento"
                        End Select
                        MessageBox.Show(msg, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Finally
                        cb_up_gt.Close()
                    End Try

                    DOCUMENTO_CBTableAdapter.FillByCodigoAuto(BrirobexDataSet.DOCUMENTO_CB, CLng(GetCodigoAutoDocumento(CodDocFinalTemp_Codigo_Auto)))
                    AdvTree1.Nodes.Clear()

                ' Type "16" writes CODGRM and EXPORT_GRM, as type "7" does.
                Case "16"

                    Export_GRMCheckBox.Checked = True
                    CodGRMTextBox.Text = CodDocFinalTemp_Codigo_Auto

                    Me.Validate()

                    Data_PedidoDateTimePicker.DataBindings.Item(0).WriteValue()
                    Data_EntregaDateTimePicker.DataBindings.Item(0).WriteValue()
                    DataEmissaoDateTimePicker.DataBindings.Item(0).WriteValue()
                    Data_CargaDateTimePicker.DataBindings.Item(0).WriteValue()
                    DOCUMENTO_CBBindingSource.Current("InEdit") = True
                    DOCUMENTO_CBBindingSource.EndEdit()
                    DOCUMENTO_CBTableAdapter.Update(BrirobexDataSet.DOCUMENTO_CB)

                    Dim cb_up_grm As SqlConnection = Nothing

                    Dim conn_source_up_grm As String = My.Settings.BrirobexConnectionString

                    Try
                        cb_up_grm = New SqlConnection(conn_source_up_grm)
                        Dim cmd_up_grm As New SqlCommand

                        With cmd_up_grm
                            .CommandType = CommandType.Text
                            .CommandText = "UPDATE DOCUMENTO_CB SET INTNUMERO = @IntNumero, CODGRM = @Codigo, EXPORT_GRM = 1, CONTENCIOSO = 0 WHERE CODIGO = @Codigo"
                            .Parameters.AddWithValue("@IntNumero", NextRef)
                            .Parameters.AddWithValue("@Codigo", CodDocFinalTemp_Codigo_Auto)

                            .Connection = cb_up_grm

                        End With

                        cb_up_grm.Open()
                        cmd_up_grm.ExecuteScalar()

                    Catch ex As Exception
                        Select Case My.Settings.idioma
                            Case "de-DE"
                                msg = "Erro ao actualizar código do documento"
                            Case "fr-FR"
                                msg = "Erro ao actualizar código do documento"
                            Case "en-EN"
                                msg = "Error updating document code"
                            Case "pt-PT"
                                msg = "Erro ao actualizar código do documento"
                        End Select
                        MessageBox.Show(msg, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Finally
                        cb_up_grm.Close()
                    End Try

                    DOCUMENTO_CBTableAdapter.FillByCodigoAuto(BrirobexDataSet.DOCUMENTO_CB, CLng(GetCodigoAutoDocumento(CodDocFinalTemp_Codigo_Auto)))
                    AdvTree1.Nodes.Clear()

                ' Type "17" writes CODNTD and EXPORT_NTD, as type "10" does.
                Case "17"
                    Export_NTDCheckBox.Checked = True
                    CodNTDTextBox.Text = CodDocFinalTemp_Codigo_Auto

                    Me.Validate()

                    Data_PedidoDateTimePicker.DataBindings.Item(0).WriteValue()
                    Data_EntregaDateTimePicker.DataBindings.Item(0).WriteValue()
                    DataEmissaoDateTimePicker.DataBindings.Item(0).WriteValue()
                    Data_CargaDateTimePicker.DataBindings.Item(0).WriteValue()
                    DOCUMENTO_CBBindingSource.Current("InEdit") = True
                    DOCUMENTO_CBBindingSource.EndEdit()
                    DOCUMENTO_CBTableAdapter.Update(BrirobexDataSet.DOCUMENTO_CB)

                    Dim cb_up_ntd As SqlConnection = Nothing

                    Dim conn_source_up_ntd As String = My.Settings.BrirobexConnectionString

                    Try
                        cb_up_ntd = New SqlConnection(conn_source_up_ntd)
                        Dim cmd_up_ntd As New SqlCommand

                        With cmd_up_ntd
                            .CommandType = CommandType.Text
                            .CommandText = "UPDATE DOCUMENTO_CB SET INTNUMERO = @IntNumero, CODNTD = @Codigo, EXPORT_NTD = 1, CONTENCIOSO = 0 WHERE CODIGO = @Codigo"
                            .Parameters.AddWithValue("@IntNumero", NextRef)
                            .Parameters.AddWithValue("@Codigo", CodDocFinalTemp_Codigo_Auto)

                            .Connection = cb_up_ntd

                        End With

                        cb_up_ntd.Open()
                        cmd_up_ntd.ExecuteScalar()

                    Catch ex As Exception
                        Select Case My.Settings.idioma
                            Case "de-DE"
                                msg = "Erro ao actualizar código do documento"
                            Case "fr-FR"
                                msg = "Erro ao actualizar código do documento"
                            Case "en-EN"
                                msg = "Error updating document code"
                            Case "pt-PT"
                                msg = "Erro ao actualizar código do documento"
                        End Select
                        MessageBox.Show(msg, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Finally
                        cb_up_ntd.Close()
                    End Try

                    DOCUMENTO_CBTableAdapter.FillByCodigoAuto(BrirobexDataSet.DOCUMENTO_CB, CLng(GetCodigoAutoDocumento(CodDocFinalTemp_Codigo_Auto)))
                    AdvTree1.Nodes.Clear()

                ' Type "18" writes CODNTC and EXPORT_NTC, as types "11" and "34" do.
                Case "18"

                    Export_NTCCheckBox.Checked = True
                    CodNTCTextBox.Text = CodDocFinalTemp_Codigo_Auto

                    Me.Validate()

                    Data_PedidoDateTimePicker.DataBindings.Item(0).WriteValue()
                    Data_EntregaDateTimePicker.DataBindings.Item(0).WriteValue()
                    DataEmissaoDateTimePicker.DataBindings.Item(0).WriteValue()
                    Data_CargaDateTimePicker.DataBindings.Item(0).WriteValue()
                    DOCUMENTO_CBBindingSource.Current("InEdit") = True
                    DOCUMENTO_CBBindingSource.EndEdit()
                    DOCUMENTO_CBTableAdapter.Update(BrirobexDataSet.DOCUMENTO_CB)

                    Dim cb_up_ntc As SqlConnection = Nothing

                    Dim conn_source_up_ntc As String = My.Settings.BrirobexConnectionString

                    Try
                        cb_up_ntc = New SqlConnection(conn_source_up_ntc)
                        Dim cmd_up_ntc As New SqlCommand

                        With cmd_up_ntc
                            .CommandType = CommandType.Text
                            .CommandText = "UPDATE DOCUMENTO_CB SET INTNUMERO = @IntNumero, CODNTC = @Codigo, EXPORT_NTC = 1, CONTENCIOSO = 0 WHERE CODIGO = @Codigo"
                            .Parameters.AddWithValue("@IntNumero", NextRef)
                            .Parameters.AddWithValue("@Codigo", CodDocFinalTemp_Codigo_Auto)

                            .Connection = cb_up_ntc

                        End With

                        cb_up_ntc.Open()
                        cmd_up_ntc.ExecuteScalar()

                    Catch ex As Exception
                        Select Case My.Settings.idioma
                            Case "de-DE"
                                msg = "Erro ao actualizar código do documento"
                            Case "fr-FR"
                                msg = "Erro ao actualizar código do documento"
                            Case "en-EN"
                                msg = "Error updating document code"
                            Case "pt-PT"
                                msg = "Erro ao actualizar código do documento"
                        End Select
                        MessageBox.Show(msg, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Finally
                        cb_up_ntc.Close()
                    End Try

                    DOCUMENTO_CBTableAdapter.FillByCodigoAuto(BrirobexDataSet.DOCUMENTO_CB, CLng(GetCodigoAutoDocumento(CodDocFinalTemp_Codigo_Auto)))
                    AdvTree1.Nodes.Clear()

                ' Type "19" uses CODDEV and EXPORT_DEV, the same pair as type "20".
                Case "19"
                    Export_DEVCheckBox.Checked = True
                    CodDEVTextBox.Text = CodDocFinalTemp_Codigo_Auto

                    Me.Validate()

                    Data_PedidoDateTimePicker.DataBindings.Item(0).WriteValue()
                    Data_EntregaDateTimePicker.DataBindings.Item(0).WriteValue()
                    DataEmissaoDateTimePicker.DataBindings.Item(0).WriteValue()
                    Data_CargaDateTimePicker.DataBindings.Item(0).WriteValue()
                    DOCUMENTO_CBBindingSource.Current("InEdit") = True
                    DOCUMENTO_CBBindingSource.EndEdit()
                    DOCUMENTO_CBTableAdapter.Update(BrirobexDataSet.DOCUMENTO_CB)

                    Dim cb_up_dev As SqlConnection = Nothing

                    Dim conn_source_up_dev As String = My.Settings.BrirobexConnectionString

                    Try
                        cb_up_dev = New SqlConnection(conn_source_up_dev)
                        Dim cmd_up_dev As New SqlCommand

                        With cmd_up_dev
                            .CommandType = CommandType.Text
                            .CommandText = "UPDATE DOCUMENTO_CB SET INTNUMERO = @IntNumero, CODDEV = @Codigo, EXPORT_DEV = 1, CONTENCIOSO = 0 WHERE CODIGO = @Codigo"
                            .Parameters.AddWithValue("@IntNumero", NextRef)
                            .Parameters.AddWithValue("@Codigo", CodDocFinalTemp_Codigo_Auto)

                            .Connection = cb_up_dev

                        End With

                        cb_up_dev.Open()
                        cmd_up_dev.ExecuteScalar()

                    Catch ex As Exception
                        Select Case My.Settings.idioma
                            Case "de-DE"
                                msg = "Erro ao actualizar código do documento"
                            Case "fr-FR"
                                msg = "Erro ao actualizar código do documento"
                            Case "en-EN"
                                msg = "Error updating document code"
                            Case "pt-PT"
                                msg = "Erro ao actualizar código do documento"
                        End Select
                        MessageBox.Show(msg, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Finally
                        cb_up_dev.Close()
                    End Try

                    DOCUMENTO_CBTableAdapter.FillByCodigoAuto(BrirobexDataSet.DOCUMENTO_CB, CLng(GetCodigoAutoDocumento(CodDocFinalTemp_Codigo_Auto)))
                    AdvTree1.Nodes.Clear()

                ' Type "20" repeats the type "19" steps and columns exactly.
                Case "20"
                    Export_DEVCheckBox.Checked = True
                    CodDEVTextBox.Text = CodDocFinalTemp_Codigo_Auto

                    Me.Validate()

                    Data_PedidoDateTimePicker.DataBindings.Item(0).WriteValue()
                    Data_EntregaDateTimePicker.DataBindings.Item(0).WriteValue()
                    DataEmissaoDateTimePicker.DataBindings.Item(0).WriteValue()
                    Data_CargaDateTimePicker.DataBindings.Item(0).WriteValue()
                    DOCUMENTO_CBBindingSource.Current("InEdit") = True
                    DOCUMENTO_CBBindingSource.EndEdit()
                    DOCUMENTO_CBTableAdapter.Update(BrirobexDataSet.DOCUMENTO_CB)

                    Dim cb_up_dev As SqlConnection = Nothing

                    Dim conn_source_up_dev As String = My.Settings.BrirobexConnectionString

                    Try
                        cb_up_dev = New SqlConnection(conn_source_up_dev)
                        Dim cmd_up_dev As New SqlCommand

                        With cmd_up_dev
                            .CommandType = CommandType.Text
                            .CommandText = "UPDATE DOCUMENTO_CB SET INTNUMERO = @IntNumero, CODDEV = @Codigo, EXPORT_DEV = 1, CONTENCIOSO = 0 WHERE CODIGO = @Codigo"
                            .Parameters.AddWithValue("@IntNumero", NextRef)
                            .Parameters.AddWithValue("@Codigo", CodDocFinalTemp_Codigo_Auto)

                            .Connection = cb_up_dev

                        End With

                        cb_up_dev.Open()
                        cmd_up_dev.ExecuteScalar()

                    Catch ex As Exception
                        Select Case My.Settings.idioma
                            Case "de-DE"
                                msg = "Erro ao actualizar código do documento"
                            Case "fr-FR"
                                msg = "Erro ao actualizar código do documento"
                            Case "en-EN"
                                msg = "Error updating document code"
                            Case "pt-PT"
                                msg = "Erro ao actualizar código do documento"
                        End Select
                        MessageBox.Show(msg, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Finally
                        cb_up_dev.Close()
                    End Try

                    DOCUMENTO_CBTableAdapter.FillByCodigoAuto(BrirobexDataSet.DOCUMENTO_CB, CLng(GetCodigoAutoDocumento(CodDocFinalTemp_Codigo_Auto)))
                    AdvTree1.Nodes.Clear()

                ' Type "21" uses CODEMP and EXPORT_EMP with the same steps.
                Case "21"

                    Export_EMPCheckBox.Checked = True
                    CodEMPTextBox.Text = CodDocFinalTemp_Codigo_Auto


                    Me.Validate()

                    Data_PedidoDateTimePicker.DataBindings.Item(0).WriteValue()
                    Data_EntregaDateTimePicker.DataBindings.Item(0).WriteValue()
                    DataEmissaoDateTimePicker.DataBindings.Item(0).WriteValue()
                    Data_CargaDateTimePicker.DataBindings.Item(0).WriteValue()
                    DOCUMENTO_CBBindingSource.Current("InEdit") = True
                    DOCUMENTO_CBBindingSource.EndEdit()
                    DOCUMENTO_CBTableAdapter.Update(BrirobexDataSet.DOCUMENTO_CB)

                    Dim cb_up_emp As SqlConnection = Nothing

                    Dim conn_source_up_emp As String = My.Settings.BrirobexConnectionString

                    Try
                        cb_up_emp = New SqlConnection(conn_source_up_emp)
                        Dim cmd_up_emp As New SqlCommand

                        With cmd_up_emp
                            .CommandType = CommandType.Text
                            .CommandText = "UPDATE DOCUMENTO_CB SET INTNUMERO = @IntNumero, CODEMP = @Codigo, EXPORT_EMP = 1, CONTENCIOSO = 0 WHERE CODIGO = @Codigo"
                            .Parameters.AddWithValue("@IntNumero", NextRef)
                            .Parameters.AddWithValue("@Codigo", CodDocFinalTemp_Codigo_Auto)

                            .Connection = cb_up_emp

                        End With

                        cb_up_emp.Open()
                        cmd_up_emp.ExecuteScalar()

                    Catch ex As Exception
                        Select Case My.Settings.idioma
                            Case "de-DE"
                                msg = "Erro ao actualizar código do documento"
                            Case "fr-FR"
                                msg = "Erro ao actualizar código do documento"
                            Case "en-EN"
                                msg = "Error updating document code"
                            Case "pt-PT"
                                msg = "Erro ao actualizar código do documento"
                        End Select
                        MessageBox.Show(msg, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Finally
                        cb_up_emp.Close()
                    End Try

                    DOCUMENTO_CBTableAdapter.FillByCodigoAuto(BrirobexDataSet.DOCUMENTO_CB, CLng(GetCodigoAutoDocumento(CodDocFinalTemp_Codigo_Auto)))
                    AdvTree1.Nodes.Clear()

                ' Type "22" writes CODGT and EXPORT_GT, as types "8" and "15" do.
                Case "22"

                    Export_GTCheckBox.Checked = True
                    CodGTTextBox.Text = CodDocFinalTemp_Codigo_Auto

                    Me.Validate()

                    Data_PedidoDateTimePicker.DataBindings.Item(0).WriteValue()
                    Data_EntregaDateTimePicker.DataBindings.Item(0).WriteValue()
                    DataEmissaoDateTimePicker.DataBindings.Item(0).WriteValue()
                    Data_CargaDateTimePicker.DataBindings.Item(0).WriteValue()
                    DOCUMENTO_CBBindingSource.Current("InEdit") = True
                    DOCUMENTO_CBBindingSource.EndEdit()
                    DOCUMENTO_CBTableAdapter.Update(BrirobexDataSet.DOCUMENTO_CB)

                    Dim cb_up_gt As SqlConnection = Nothing

                    Dim conn_source_up_gt As String = My.Settings.BrirobexConnectionString

                    Try
                        cb_up_gt = New SqlConnection(conn_source_up_gt)
                        Dim cmd_up_gt As New SqlCommand

                        With cmd_up_gt
                            .CommandType = CommandType.Text
                            .CommandText = "UPDATE DOCUMENTO_CB SET INTNUMERO = @IntNumero, CODGT = @Codigo, EXPORT_GT = 1, CONTENCIOSO = 0 WHERE CODIGO = @Codigo"
                            .Parameters.AddWithValue("@IntNumero", NextRef)
                            .Parameters.AddWithValue("@Codigo", CodDocFinalTemp_Codigo_Auto)

                            .Connection = cb_up_gt

                        End With

                        cb_up_gt.Open()
                        cmd_up_gt.ExecuteScalar()

                    Catch ex As Exception
                        Select Case My.Settings.idioma
                            Case "de-DE"
                                msg = "Erro ao actualizar código do documento"
                            Case "fr-FR"
                                msg = "Erro ao actualizar código do documento"
                            Case "en-EN"
                                msg = "Error updating document code"
                            Case "pt-PT"
                                msg = "Erro ao actualizar código do documento"
                        End Select
                        MessageBox.Show(msg, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Finally
                        cb_up_gt.Close()
                    End Try

                    DOCUMENTO_CBTableAdapter.FillByCodigoAuto(BrirobexDataSet.DOCUMENTO_CB, CLng(GetCodigoAutoDocumento(CodDocFinalTemp_Codigo_Auto)))
                    AdvTree1.Nodes.Clear()

                ' Type "23" uses CODENC and EXPORT_ENC with the same steps.
                Case "23"

                    Export_ENCCheckBox.Checked = True
                    CodENCTextBox.Text = CodDocFinalTemp_Codigo_Auto

                    Me.Validate()

                    Data_PedidoDateTimePicker.DataBindings.Item(0).WriteValue()
                    Data_EntregaDateTimePicker.DataBindings.Item(0).WriteValue()
                    DataEmissaoDateTimePicker.DataBindings.Item(0).WriteValue()
                    Data_CargaDateTimePicker.DataBindings.Item(0).WriteValue()
                    DOCUMENTO_CBBindingSource.Current("InEdit") = True
                    DOCUMENTO_CBBindingSource.EndEdit()
                    DOCUMENTO_CBTableAdapter.Update(BrirobexDataSet.DOCUMENTO_CB)

                    Dim cb_up_enc As SqlConnection = Nothing

                    Dim conn_source_up_enc As String = My.Settings.BrirobexConnectionString

                    Try
                        cb_up_enc = New SqlConnection(conn_source_up_enc)
                        Dim cmd_up_enc As New SqlCommand

                        With cmd_up_enc
                            .CommandType = CommandType.Text
                            .CommandText = "UPDATE DOCUMENTO_CB SET INTNUMERO = @IntNumero, CODENC = @Codigo, EXPORT_ENC = 1, CONTENCIOSO = 0 WHERE CODIGO = @Codigo"
                            .Parameters.AddWithValue("@IntNumero", NextRef)
                            .Parameters.AddWithValue("@Codigo", CodDocFinalTemp_Codigo_Auto)

                            .Connection = cb_up_enc

                        End With

                        cb_up_enc.Open()
                        cmd_up_enc.ExecuteScalar()

                    Catch ex As Exception
                        Select Case My.Settings.idioma
                            Case "de-DE"
                                msg = "Erro ao actualizar código do documento"
                            Case "fr-FR"
                                msg = "Erro ao actualizar código do documento"
                            Case "en-EN"
                                msg = "Error updating document code"
                            Case "pt-PT"
                                msg = "Erro ao actualizar código do documento"
                        End Select
                        MessageBox.Show(msg, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Finally
                        cb_up_enc.Close()
                    End Try

                    DOCUMENTO_CBTableAdapter.FillByCodigoAuto(BrirobexDataSet.DOCUMENTO_CB, CLng(GetCodigoAutoDocumento(CodDocFinalTemp_Codigo_Auto)))
                    AdvTree1.Nodes.Clear()

                ' Type "24" writes CODVND and EXPORT_VND, as type "13" does.
                Case "24"
                    Export_VNDCheckBox.Checked = True
                    CodVNDTextBox.Text = CodDocFinalTemp_Codigo_Auto

                    Me.Validate()

                    Data_PedidoDateTimePicker.DataBindings.Item(0).WriteValue()
                    Data_EntregaDateTimePicker.DataBindings.Item(0).WriteValue()
                    DataEmissaoDateTimePicker.DataBindings.Item(0).WriteValue()
                    Data_CargaDateTimePicker.DataBindings.Item(0).WriteValue()
                    DOCUMENTO_CBBindingSource.Current("InEdit") = True
                    DOCUMENTO_CBBindingSource.EndEdit()
                    DOCUMENTO_CBTableAdapter.Update(BrirobexDataSet.DOCUMENTO_CB)

                    Dim cb_up_vnd As SqlConnection = Nothing

                    Dim conn_source_up_vnd As String = My.Settings.BrirobexConnectionString

                    Try
                        cb_up_vnd = New SqlConnection(conn_source_up_vnd)
                        Dim cmd_up_vnd As New SqlCommand

                        With cmd_up_vnd
                            .CommandType = CommandType.Text
                            .CommandText = "UPDATE DOCUMENTO_CB SET INTNUMERO = @IntNumero, CODVND = @Codigo, EXPORT_VND = 1, CONTENCIOSO = 0 WHERE CODIGO = @Codigo"
                            .Parameters.AddWithValue("@IntNumero", NextRef)
                            .Parameters.AddWithValue("@Codigo", CodDocFinalTemp_Codigo_Auto)

                            .Connection = cb_up_vnd

                        End With

                        cb_up_vnd.Open()
                        cmd_up_vnd.ExecuteScalar()

                    Catch ex As Exception
                        Select Case My.Settings.idioma
                            Case "de-DE"
                                msg = "Erro ao actualizar código do documento"
                            Case "fr-FR"
                                msg = "Erro ao actualizar código do documento"
                            Case "en-EN"
                                msg = "Error updating document code"
                            Case "pt-PT"
                                msg = "Erro ao actualizar código do documento"
                        End Select
                        MessageBox.Show(msg, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Finally
                        cb_up_vnd.Close()
                    End Try

                    DOCUMENTO_CBTableAdapter.FillByCodigoAuto(BrirobexDataSet.DOCUMENTO_CB, CLng(GetCodigoAutoDocumento(CodDocFinalTemp_Codigo_Auto)))
                    AdvTree1.Nodes.Clear()

                ' Type "25" uses COD_NC and EXPORT_NC; this is the only code column with an
                ' underscore after COD.
                Case "25"

                    Export_NCCheckBox.Checked = True
                    Cod_NCTextBox.Text = CodDocFinalTemp_Codigo_Auto

                    Me.Validate()

                    Data_PedidoDateTimePicker.DataBindings.Item(0).WriteValue()
                    Data_EntregaDateTimePicker.DataBindings.Item(0).WriteValue()
                    DataEmissaoDateTimePicker.DataBindings.Item(0).WriteValue()
                    Data_CargaDateTimePicker.DataBindings.Item(0).WriteValue()
                    DOCUMENTO_CBBindingSource.Current("InEdit") = True
                    DOCUMENTO_CBBindingSource.EndEdit()
                    DOCUMENTO_CBTableAdapter.Update(BrirobexDataSet.DOCUMENTO_CB)

                    Dim cb_up_nc As SqlConnection = Nothing

                    Dim conn_source_up_nc As String = My.Settings.BrirobexConnectionString

                    Try
                        cb_up_nc = New SqlConnection(conn_source_up_nc)
                        Dim cmd_up_nc As New SqlCommand

                        With cmd_up_nc
                            .CommandType = CommandType.Text
                            .CommandText = "UPDATE DOCUMENTO_CB SET INTNUMERO = @IntNumero, COD_NC = @Codigo, EXPORT_NC = 1, CONTENCIOSO = 0 WHERE CODIGO = @Codigo"
                            .Parameters.AddWithValue("@IntNumero", NextRef)
                            .Parameters.AddWithValue("@Codigo", CodDocFinalTemp_Codigo_Auto)

                            .Connection = cb_up_nc

                        End With

                        cb_up_nc.Open()
                        cmd_up_nc.ExecuteScalar()

                    Catch ex As Exception
                        Select Case My.Settings.idioma
                            Case "de-DE"
                                msg = "Erro ao actualizar código do documento"
                            Case "fr-FR"
                                msg = "Erro ao actualizar código do documento"
                            Case "en-EN"
                                msg = "Error updating document code"
                            Case "pt-PT"
                                msg = "Erro ao actualizar código do documento"
                        End Select
                        MessageBox.Show(msg, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Finally
                        cb_up_nc.Close()
                    End Try

                    DOCUMENTO_CBTableAdapter.FillByCodigoAuto(BrirobexDataSet.DOCUMENTO_CB, CLng(GetCodigoAutoDocumento(CodDocFinalTemp_Codigo_Auto)))
                    AdvTree1.Nodes.Clear()


                ' Type "33" repeats type "1": CodFTTextBox takes strNextCode, CODFT and EXPORT_FT
                ' are set, and the emission date picker is disabled right after the adapter
                ' update.
                Case "33"

                    CodFTTextBox.Text = strNextCode

                    Export_FTCheckBox.Checked = True
                    Me.Validate()

                    Data_PedidoDateTimePicker.DataBindings.Item(0).WriteValue()
                    Data_EntregaDateTimePicker.DataBindings.Item(0).WriteValue()
                    DataEmissaoDateTimePicker.DataBindings.Item(0).WriteValue()
                    Data_CargaDateTimePicker.DataBindings.Item(0).WriteValue()
                    DOCUMENTO_CBBindingSource.Current("InEdit") = True
                    DOCUMENTO_CBBindingSource.EndEdit()
                    DOCUMENTO_CBTableAdapter.Update(BrirobexDataSet.DOCUMENTO_CB)
                    DataEmissaoDateTimePicker.Enabled = False

                    Dim cb_up_ft As SqlConnection = Nothing

                    Dim conn_source_up_ft As String = My.Settings.BrirobexConnectionString

                    Try
                        cb_up_ft = New SqlConnection(conn_source_up_ft)
                        Dim cmd_up_ft As New SqlCommand

                        With cmd_up_ft
                            .CommandType = CommandType.Text
                            .CommandText = "UPDATE DOCUMENTO_CB SET INTNUMERO = @IntNumero, CODFT = @Codigo, EXPORT_FT = 1, CONTENCIOSO = 0 WHERE CODIGO = @Codigo"
                            .Parameters.AddWithValue("@IntNumero", NextRef)
                            .Parameters.AddWithValue("@Codigo", CodDocFinalTemp_Codigo_Auto)

                            .Connection = cb_up_ft

                        End With

                        cb_up_ft.Open()
                        cmd_up_ft.ExecuteScalar()

                    Catch ex As Exception
                        Select Case My.Settings.idioma
                            Case "de-DE"
                                msg = "Erro ao actualizar código do documento"
                            Case "fr-FR"
                                msg = "Erro ao actualizar código do documento"
                            Case "en-EN"
                                msg = "Error updating document code"
                            Case "pt-PT"
                                msg = "Erro ao actualizar código do documento"
                        End Select
                        MessageBox.Show(msg, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Finally
                        cb_up_ft.Close()
                    End Try

                    DOCUMENTO_CBTableAdapter.FillByCodigoAuto(BrirobexDataSet.DOCUMENTO_CB, CLng(GetCodigoAutoDocumento(CodDocFinalTemp_Codigo_Auto)))
                    AdvTree1.Nodes.Clear()

                ' Type "34" writes CODNTC and EXPORT_NTC, as types "11" and "18" do.
                Case "34"
                    Export_NTCCheckBox.Checked = True
                    CodNTCTextBox.Text = CodDocFinalTemp_Codigo_Auto

                    Me.Validate()

                    Data_PedidoDateTimePicker.DataBindings.Item(0).WriteValue()
                    Data_EntregaDateTimePicker.DataBindings.Item(0).WriteValue()
                    DataEmissaoDateTimePicker.DataBindings.Item(0).WriteValue()
                    Data_CargaDateTimePicker.DataBindings.Item(0).WriteValue()
                    DOCUMENTO_CBBindingSource.Current("InEdit") = True
                    DOCUMENTO_CBBindingSource.EndEdit()
                    DOCUMENTO_CBTableAdapter.Update(BrirobexDataSet.DOCUMENTO_CB)

                    Dim cb_up_ntc As SqlConnection = Nothing

                    Dim conn_source_up_ntc As String = My.Settings.BrirobexConnectionString

                    Try
                        cb_up_ntc = New SqlConnection(conn_source_up_ntc)
                        Dim cmd_up_ntc As New SqlCommand

                        With cmd_up_ntc
                            .CommandType = CommandType.Text
                            .CommandText = "UPDATE DOCUMENTO_CB SET INTNUMERO = @IntNumero, CODNTC = @Codigo, EXPORT_NTC = 1, CONTENCIOSO = 0 WHERE CODIGO = @Codigo"
                            .Parameters.AddWithValue("@IntNumero", NextRef)
                            .Parameters.AddWithValue("@Codigo", CodDocFinalTemp_Codigo_Auto)

                            .Connection = cb_up_ntc

                        End With

                        cb_up_ntc.Open()
                        cmd_up_ntc.ExecuteScalar()

                    Catch ex As Exception
                        Select Case My.Settings.idioma
                            Case "de-DE"
                                msg = "Erro ao actualizar código do documento"
                            Case "fr-FR"
                                msg = "Erro ao actualizar código do documento"
                            Case "en-EN"
                                msg = "Error updating document code"
                            Case "pt-PT"
                                msg = "Erro ao actualizar código do documento"
                        End Select
                        MessageBox.Show(msg, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Finally
                        cb_up_ntc.Close()
                    End Try

                    DOCUMENTO_CBTableAdapter.FillByCodigoAuto(BrirobexDataSet.DOCUMENTO_CB, CLng(GetCodigoAutoDocumento(CodDocFinalTemp_Codigo_Auto)))
                    AdvTree1.Nodes.Clear()

            End Select

            ' After any type case the emission date picker is disabled, so a newly saved document
            ' keeps its emission date.
            DataEmissaoDateTimePicker.Enabled = False

            ' The due date is computed from the new code and the payment condition text; NewReg is
            ' cleared so the next save of this form takes the existing-record path.
            Actualiza_Data_Vencimento(CodigoTextBox2.Text, cboPagamento.Text)
            InEditUnlock()
            NewReg = False

            DOCUMENTO_CBDataGridView.Refresh()
            Actualiza_Linhas()

            Painel_DocCB.Visible = True

            DOCUMENTO_CBBindingNavigatorSaveItem.Enabled = False
            ToolStripButton3.Enabled = False

            ' dt20 is built without padding, so 9:05 gives "9:5:00". The replace has an effect
            ' only when the delivery picker's text contains "00:00:00"; the edited string is
            ' converted back to a Date on assignment.
            Dim dt20 As String = DateTime.Now.Hour.ToString & ":" & DateTime.Now.Minute.ToString & ":00"
            Data_EntregaDateTimePicker.Value = Data_EntregaDateTimePicker.Value.ToString.Replace("00:00:00", dt20)

        Else

            Select Case lblTipoDoc.Text
                ' Unlike the new-record check, which refuses any match, this one refuses only
                ' counts above one; the in-progress flag is cleared before leaving.
                Case "14", "16", "17", "18", "19", "21", "22", "23", "24"

                    If Verifica_Doc_Fornecedor(CodDocForTextBox.Text, Cod_ClienteTextBox.Text, lblTipoDoc.Text, DataDocForDateTimePicker.Text) > 1 Then
                        MessageBox.Show("Este documento já foi lançado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Set_Gravacao_Curso_False()
                        Exit Sub
                    End If
            End Select

            'Trata Totais de Documento
            Calcula_Totais_Documento(Codigo_AutoTextBox.Text, Cod_ClienteTextBox.Text)

            'Exibe número total de linhas de detalhe
            N_LinhasTextBox.Text = DOCUMENTO_LNDataGridView.Rows.Count

            'Trata Total de códigos de peça
            Try
                ' Each of the three lookups falls back to 0 on any exception, so a missing or
                ' non-numeric CodigoTextBox1 shows zeros instead of stopping the save.
                Total_PCTextBox.Text = GetNumPC(CodigoTextBox1.Text)

            Catch
                Total_PCTextBox.Text = 0
            End Try

            'Trata Peso Total
            Try
                ' The weight and the optimised area are shown with "." replaced by ",", so 12.5
                ' appears as "12,5".
                Peso_TotalTextBox.Text = (DOCUMENTO_LNTableAdapter.GetPesoTotal(CInt(CodigoTextBox1.Text))).ToString.Replace(".", ",")

            Catch
                Peso_TotalTextBox.Text = 0
            End Try

            'Trata Área Total Optimização
            Try
                AreaOptzTextBox.Text = (DOCUMENTO_LNTableAdapter.GetAreaTotalOptz(CInt(CodigoTextBox1.Text))).ToString.Replace(".", ",")

            Catch
                AreaOptzTextBox.Text = 0
            End Try

            ' Validate and the WriteValue calls push screen values into the row before the totals
            ' helpers run and the adapter writes it back.
            Me.Validate()
            Data_CargaDateTimePicker.DataBindings.Item(0).WriteValue()
            Data_PedidoDateTimePicker.DataBindings.Item(0).WriteValue()
            Data_EntregaDateTimePicker.DataBindings.Item(0).WriteValue()
            DataDocForDateTimePicker.DataBindings.Item(0).WriteValue()
            totalpc = Total_Servicos(CodigoTextBox1.Text)
            totalpc = Total_Produtos(CodigoTextBox1.Text)
            ' As on the new-record path, InEdit is set before EndEdit, the adapter writes the row
            ' and InEditUnlock runs afterwards.
            DOCUMENTO_CBBindingSource.Current("InEdit") = True
            DOCUMENTO_CBBindingSource.EndEdit()
            DOCUMENTO_CBTableAdapter.Update(BrirobexDataSet.DOCUMENTO_CB)

            ' The pending value is the grand total text with the comma turned into a dot, so
            ' "1234,50" is passed as "1234.50".
            Actualiza_Valor_Pendente(CodigoTextBox2.Text, (GrandTotalTextBox.Text.Replace(",", ".")))

            InEditUnlock()

            ' When Get_FS_Paga_por_Defeito is True, a type "13" document is marked paid by its
            ' code on every save of an existing record.
            If Get_FS_Paga_por_Defeito() = True And lblTipoDoc.Text = "13" Then
                Marca_Doc_Pago(CodigoTextBox2.Text)
            End If
        End If
#Region "MoedaCambio"
        ' Runs on both paths: the current binding row's Codigo_Auto picks the row. Empty currency
        ' or rate texts are stored as DBNull, and the rate's comma becomes a dot, so "1,0850" is
        ' sent as "1.0850".
        Dim cod_doc_em As Long = CLng(DOCUMENTO_CBBindingSource.Current.Item("Codigo_Auto").ToString)
        Dim MoedaCB As Object = If(MoedaTextBox.Text.Trim.Length = 0, CObj(DBNull.Value), MoedaTextBox.Text.Trim)
        Dim MoedaSecCB As Object = If(MoedaSecTextBox.Text.Trim.Length = 0, CObj(DBNull.Value), MoedaSecTextBox.Text.Trim)
        Dim CambioCB As Object = If(CambioTextBox.Text.Trim.Length = 0, CObj(DBNull.Value), CambioTextBox.Text.Trim.Replace(",", "."))
        Dim cb_up_docCB As SqlConnection = Nothing
        Dim conn_source_up_docCB As String = My.Settings.BrirobexConnectionString

        Try

            cb_up_docCB = New SqlConnection(conn_source_up_docCB)
            Dim cmd_up_docCB As New SqlCommand

            With cmd_up_docCB
                .CommandType = CommandType.Text
                .CommandText = "UPDATE DOCUMENTO_CB SET MOEDA = @Moeda, MOEDASEC = @MoedaSec, CAMBIO = @Cambio WHERE CODIGO_AUTO = @CodigoAuto"
                .Parameters.AddWithValue("@Moeda", MoedaCB)
                .Parameters.AddWithValue("@MoedaSec", MoedaSecCB)
                .Parameters.AddWithValue("@Cambio", CambioCB)
                .Parameters.AddWithValue("@CodigoAuto", cod_doc_em)

                .Connection = cb_up_docCB
            End With

            cb_up_docCB.Open()
            cmd_up_docCB.ExecuteScalar()

        Catch ex As Exception
            Select Case My.Settings.idioma
                Case "de-DE"
                    msg = "Erro ao actualizar código do documento"
                Case "fr-FR"
                    msg = "Erro ao actualizar código do documento"
                Case "en-EN"
                    msg = "Error updating document code"
                Case "pt-PT"
                    msg = "Erro ao actualizar código do documento"
            End Select
            ' A failure here shows the same document-code message as the per-type updates and the
            ' method goes on to the address save.
            MessageBox.Show(msg, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Finally
            cb_up_docCB.Close()
        End Try
#End Region
        ' SaveAddressTo runs after the record and currency writes and before any emission.
        SaveAddressTo()
        ' Emission happens only when it was requested at the start (i) and after the record is
        ' fully saved.
        If i = True Then
            Dim docId As Long = CLng(DOCUMENTO_CBBindingSource.Current.Item("Codigo_Auto").ToString)
            Dim docCtrl As New DocumentosController(My.Settings.BrirobexConnectionString, My.Forms.Principal.lblUser.Text)
            Escreve_Log(String.Concat(My.Forms.Principal.lblUser.Text, " : ", DateAndTime.Now.ToShortDateString, " - ", DateAndTime.Now.ToLongTimeString, " @ ", Me.Text, " - Início de Emissão de Documento #", docId.ToString, " - ", CodigoTextBox2.Text))
            Dim dic As OrderedDictionary = Nothing
            ' A type 11 document needs a stock list first: it is loaded into a DocumentoCbTable,
            ' and a failed Refresh clears the flag and stops.
            If CDbl(Tipo_DocTextBox.Text) = 11 Then
                Dim myDoc As New DocumentoCbTable(_modelContext, docId, Nothing)
                If Not myDoc.Refresh Then
                    MessageBox.Show("Erro ao ler documento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Set_Gravacao_Curso_False()
                    Exit Sub
                End If
                ' FrmCreditNoteStock returns its chosen entries in StockBodyList; Nothing stops
                ' emission, and an empty list needs a Yes to go on. For every other type dic stays
                ' Nothing.
                Dim frm As New FrmCreditNoteStock(myDoc)
                frm.ShowDialog(Me)
                dic = frm.StockBodyList
                If IsNothing(dic) Then
                    Set_Gravacao_Curso_False()
                    Exit Sub
                End If
                If dic.Count = 0 Then
                    If MessageBox.Show("Confirma que não existem entradas para stock!" & ControlChars.NewLine & "Deseja prosseguir com a emissão do documento?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.No Then
                        Set_Gravacao_Curso_False()
                        Exit Sub
                    End If
                End If
            End If
            ' Index 0 of CmbExecutingIDocCode counts as no selection, so only a later item is
            ' passed as idocCode; otherwise Nothing is passed.
            Dim idocCode As String = If(Me.CmbExecutingIDocCode.SelectedIndex > 0, Me.CmbExecutingIDocCode.SelectedItem, Nothing)
            ' EmitirDocumento returns the emitted document's code, or Nothing when it fails; a
            ' failure is logged and reported, and the form still reloads and clears the flag
            ' below.
            Dim resultDoc As String = docCtrl.EmitirDocumento(docId, svaso, dic, CBool(o), idocCode)
            If IsNothing(resultDoc) Then
                Escreve_Log(String.Concat(My.Forms.Principal.lblUser.Text, " : ", DateAndTime.Now.ToShortDateString, " - ", DateAndTime.Now.ToLongTimeString, " @ ", Me.Text, " - Ocorreram erros. O documento #", docId.ToString, " - ", CodigoTextBox2.Text, " não foi emitido!"))
                MessageBox.Show("Ocorreram erros. O documento não foi emitido!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                ' When svaso is True the form closes, and Principal.TipoDocumento becomes "1" if
                ' it was "13", otherwise "14", before a new Documentos child form is opened with
                ' sender as key.
                If svaso Then
                    Escreve_Log(String.Concat(My.Forms.Principal.lblUser.Text, " : ", DateAndTime.Now.ToShortDateString, " - ", DateAndTime.Now.ToLongTimeString, " @ ", Me.Text, " - A Fatura Simplificada #", docId.ToString, " - ", CodigoTextBox2.Text, " foi convertida com sucesso para Fatura. O documento não foi emitido!"))
                    MessageBox.Show("A Fatura Simplificada foi convertida com sucesso para Fatura. O documento não foi emitido!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Me.Close()
                    If CDbl(My.Forms.Principal.TipoDocumento) = 13 Then
                        My.Forms.Principal.TipoDocumento = "1"
                    Else
                        My.Forms.Principal.TipoDocumento = "14"
                    End If
                    My.Forms.Principal.AddChildForm(Of Documentos)(sender, True, sender.ToString & ":" & sender.GetHashCode.ToString)
                Else
                    ' On success EmitirCheckBox is ticked again and mysql_emitir keeps the
                    ' returned code, which the SEPA email and the reload below use.
                    EmitirCheckBox.Checked = True
                    mysql_emitir = resultDoc
                    Escreve_Log(String.Concat(My.Forms.Principal.lblUser.Text, " : ", DateAndTime.Now.ToShortDateString, " - ", DateAndTime.Now.ToLongTimeString, " @ ", Me.Text, " - Documento #", docId.ToString, " - ", CodigoTextBox2.Text, " => ", resultDoc, " Emitido com sucesso!"))
                    If SEPACheckBox.Checked = True Then
                        ' The SEPA email gets the emitted code, its due date from
                        ' Get_Data_Vencimento and the grand total text as shown.
                        Envia_Email_SEPA_Grava_Documento(mysql_emitir, Get_Data_Vencimento(mysql_emitir), GrandTotalTextBox.Text)
                    End If
                End If
            End If
        End If

        ' The executing code list is emptied and hidden after every save that reaches this point,
        ' emitted or not.
        Me.CmbExecutingIDocCode.Items.Clear()
        Me.CmbExecutingIDocCode.Visible = False

        ' After an emission the row is reloaded by the emitted code when one was returned, else by
        ' CodigoTextBox2; a load time still empty (":") then takes the time from
        ' Get_Hora_DataEmissao.
        If EmitirCheckBox.Checked Then
            If mysql_emitir = "" Then
                DOCUMENTO_CBTableAdapter.FillByCodigoAuto(BrirobexDataSet.DOCUMENTO_CB, CLng(GetCodigoAutoDocumento(CodigoTextBox2.Text)))
            Else
                DOCUMENTO_CBTableAdapter.FillByCodigoAuto(BrirobexDataSet.DOCUMENTO_CB, CLng(GetCodigoAutoDocumento(mysql_emitir)))
            End If

            If Trim(Hora_CargaMaskedTextBox.Text) = ":" Then
                Hora_CargaMaskedTextBox.Text = Get_Hora_DataEmissao(mysql_emitir)
            End If
        Else
            ' Without emission the row is reloaded by CodigoTextBox2, which holds the new code on
            ' the new-record path.
            DOCUMENTO_CBTableAdapter.FillByCodigoAuto(BrirobexDataSet.DOCUMENTO_CB, CLng(GetCodigoAutoDocumento(CodigoTextBox2.Text)))
        End If

        DOCUMENTO_CBDataGridView.Refresh()
        Painel_DocCB.Visible = True

        ' The save and ToolStripButton3 stay disabled while the add, delete and drop-down actions
        ' are enabled again for the saved document.
        DOCUMENTO_CBBindingNavigatorSaveItem.Enabled = False
        ToolStripButton3.Enabled = False

        ToolStripDropDownButton1.Enabled = True
        BindingNavigatorAddNewItem.Enabled = True
        btnDeleteFactura.Enabled = True

        ' The two assignments leave m_blnCloseEnabled True.
        m_blnCloseEnabled = False
        m_blnCloseEnabled = Not m_blnCloseEnabled

        ' Clears the in-progress flag set before saving; every path that did not leave earlier
        ' reaches this line.
        Set_Gravacao_Curso_False()

    End Sub
#End Region
End Class
