' Backs the document form's SEPA-payment and payment-check menus, the NIF (tax number) lookup that
' fills the customer fields, and a short-lived per-document edit lock. The SEPA menu handlers ask
' for confirmation and a password dialog, write a log line, and then act on the current document.
' NIF checking is split across events: NIFTextBox_TextChanged flags the box as modified, and
' NIFTextBox_Validated or a country change then runs FormVerificaNIF. FormVerificaNIF fills empty
' fields from the database first and then from the external NIF check. Every NIF event is gated on
' _isFormLoaded and on the Save button being enabled, and InEditCheck uses _modelContext inside
' one transaction to read and possibly take the document's edit lock.
Imports System.Data.SqlClient
Imports System.Linq

Partial Public Class Documentos
    Inherits System.Windows.Forms.Form

#Region "Variables"
#End Region

#Region "Functions"

    ''' <summary>
    ''' Returns the customer name stored on the DOCUMENTO_CB row whose CODIGO matches CodDoc. Any
    ''' database error shows a warning and returns the initial empty string.
    ''' </summary>
    Private Function Get_Nome_Cliente_Documento(ByVal CodDoc As String)

        Dim SQLConnection1 As SqlConnection = Nothing
        Dim nome As String = String.Empty
        Dim source As String = My.Settings.BrirobexConnectionString

        Try
            SQLConnection1 = New     _
                System.Data.SqlClient.SqlConnection(source)

            Dim Command As New SqlCommand
            Command.CommandType = CommandType.Text
            Command.CommandText = "SELECT NOME_CLIENTE FROM DOCUMENTO_CB WHERE CODIGO = @Codigo"
            Command.Parameters.AddWithValue("@Codigo", CodDoc)
            Command.Connection = SQLConnection1

            SQLConnection1.Open()

            ' ExecuteScalar reads the first column of the first row, so duplicate CODIGO rows give
            ' the first name returned; with no matching row it gives Nothing.
            nome = Command.ExecuteScalar

        Catch ex As Exception
            BrirobexComponents.MessageBox.Show("Erro ao verificar nome de cliente!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Finally
            SQLConnection1.Close()
        End Try

        ' No return type is declared, so the caller receives the String boxed as Object.
        Return nome

    End Function

    ''' <summary>
    ''' Reads EMAILNOTIFICARSEPA from CONFIGURACOES with no WHERE clause, so only the first row
    ''' returned is used. Errors show a warning and leave the result as an empty string.
    ''' </summary>
    Private Function Get_Notify_EMAILNOTIFICAR_SEPA()

        Dim SQLConnection1 As SqlConnection = Nothing
        Dim email As String = String.Empty
        Dim source As String = My.Settings.BrirobexConnectionString

        Try
            SQLConnection1 = New     _
                System.Data.SqlClient.SqlConnection(source)

            Dim Command As New SqlCommand
            Command.CommandType = CommandType.Text
            Command.CommandText = "SELECT EMAILNOTIFICARSEPA FROM CONFIGURACOES"
            Command.Connection = SQLConnection1

            SQLConnection1.Open()

            ' With an empty CONFIGURACOES table, ExecuteScalar gives Nothing and that becomes the
            ' returned value.
            email = Command.ExecuteScalar

        Catch ex As Exception
            BrirobexComponents.MessageBox.Show("Erro ao verificar email de notificação!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Finally
            SQLConnection1.Close()
        End Try

        Return email

    End Function
#End Region

#Region "Pagamentos de Clientes"

    ''' <summary>
    ''' Marks the current document (CodigoTextBox2) for SEPA direct debit. The steps run in order:
    ''' SEPA-contract check on the customer, Yes/No confirmation, Delete_Pass dialog, log line, then
    ''' Marcar_Doc_SEPA. Cancelling at any step leaves the document untouched and writes no log.
    ''' </summary>
    Private Sub MarcarDocumentoComPagamentoSEPAToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MarcarDocumentoComPagamentoSEPAToolStripMenuItem.Click


        ' Get_SEPA_Cliente also returns False on a lookup error, so a database failure shows both
        ' the error warning and this "no SEPA contract" message.
        If Get_SEPA_Cliente(Cod_ClienteTextBox.Text) = False Then
            BrirobexComponents.MessageBox.Show("Este cliente não tem contracto SEPA." & Chr(13) & Chr(10) & "Não pode marcar o documento com pagamento por débito directo SEPA!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        If BrirobexComponents.MessageBox.Show("Vai marcar o documento " & CodigoTextBox2.Text & " como pagamento por débito directo SEPA." & Chr(13) & Chr(10) & "Deseja continuar ?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then

            ' The document is changed only when the password dialog closes with OK. The log line
            ' records the user from Principal, the date and time, the form caption and the
            ' document code.
            If (New Delete_Pass()).ShowDialog() = Windows.Forms.DialogResult.OK Then
                Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - Marcar documento com pagamento SEPA " & CodigoTextBox2.Text)

                Marcar_Doc_SEPA(CodigoTextBox2.Text)
                BrirobexComponents.MessageBox.Show("Documento " & CodigoTextBox2.Text & " marcado como pagamento por débito directo SEPA!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)

            End If

        End If


    End Sub

    ''' <summary>
    ''' Reverses the marking above with the same confirmation, password and log steps. It does not
    ''' check the SEPA contract, so a document can be unmarked even after the customer loses the
    ''' contract.
    ''' </summary>
    Private Sub DesmarcarDocumentoComPagamentoSEPAToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DesmarcarDocumentoComPagamentoSEPAToolStripMenuItem.Click

        If BrirobexComponents.MessageBox.Show("Vai desmarcar o documento " & CodigoTextBox2.Text & " como pagamento por débito directo SEPA" & Chr(13) & Chr(10) & "Deseja continuar ?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then

            If (New Delete_Pass()).ShowDialog() = Windows.Forms.DialogResult.OK Then
                Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - Desmarcar documento com pagamento SEPA " & CodigoTextBox2.Text)

                DESMarcar_Doc_SEPA(CodigoTextBox2.Text)
                BrirobexComponents.MessageBox.Show("Documento " & CodigoTextBox2.Text & " desmarcado como pagamento por débito directo SEPA!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)

            End If
        End If


    End Sub

    ''' <summary>
    ''' Looks up the ContratoSEPA flag of the customer whose CODIGO_MANUAL equals CodCli. It returns
    ''' True only when the stored value converts to True.
    ''' </summary>
    Private Function Get_SEPA_Cliente(ByVal CodCli As String)

        Dim SQLConnection1 As SqlConnection = Nothing
        Dim temSEPA As Boolean = False
        Dim source As String = My.Settings.BrirobexConnectionString

        Try
            SQLConnection1 = New     _
                System.Data.SqlClient.SqlConnection(source)

            Dim Command As New SqlCommand
            Command.CommandType = CommandType.Text
            Command.CommandText = "SELECT ContratoSEPA FROM CLIENTES WHERE CODIGO_MANUAL = @CodCli"
            Command.Parameters.AddWithValue("@CodCli", CodCli)
            Command.Connection = SQLConnection1

            SQLConnection1.Open()

            ' With no matching customer ExecuteScalar gives Nothing, and assigning Nothing to a
            ' Boolean yields False, so an unknown code counts as "no contract".
            temSEPA = Command.ExecuteScalar

        Catch ex As Exception
            BrirobexComponents.MessageBox.Show("Erro ao verificar se cliente tem contrato SEPA!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            ' Errors force False, so the marking handler refuses rather than proceeds.
            temSEPA = False
        Finally
            SQLConnection1.Close()
        End Try

        Return temSEPA

    End Function

#End Region

    ''' <summary>
    ''' Opens Verificar_Pagamentos for the document in grid row Nrow, which is not necessarily the
    ''' row currently selected, and writes a log line first.
    ''' </summary>
    Private Sub VerificarPagamentosToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VerificarPagamentosToolStripMenuItem.Click

        Call Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - Verificar Pagamentos : " & CodigoTextBox2.Text)
        Dim VerPag As New Verificar_Pagamentos(DOCUMENTO_CBDataGridView.Rows(Nrow).Cells("CodDoc").Value.ToString)
        VerPag.ShowDialog()

    End Sub

    ''' <summary>
    ''' Runs the NIF check once per edit, when focus leaves the NIF box, and only while the form is
    ''' loaded and in a state where saving is enabled.
    ''' </summary>
    Private Sub NIFTextBox_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NIFTextBox.Validated

        If Not _isFormLoaded Or Not DOCUMENTO_CBBindingNavigatorSaveItem.Enabled Then Return

        ' Apenas verificar NIF quando este é alterado (e validado)
        If Not NIFTextBox.Modified Then Return

        ' Clearing the flag before the check means a later Validated event with no new typing does
        ' not repeat the lookup; NIFTextBox_TextChanged sets it again on the next change.
        NIFTextBox.Modified = False

        FormVerificaNIF()

    End Sub

    ''' <summary>
    ''' Clicking a product cell validates the notification email of the single selected document's
    ''' customer or supplier. Any failure to read the document code or type exits silently.
    ''' </summary>
    Private Sub PRODUTOSDataGridView_CellClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles PRODUTOSDataGridView.CellClick

        ' Zero or several selected documents give no unambiguous document, so nothing happens.
        If DOCUMENTO_CBDataGridView.SelectedRows.Count <> 1 Then Exit Sub

        Dim doc As String = Nothing

        Try
            doc = DOCUMENTO_CBDataGridView.SelectedRows(0).Cells("CodDoc").Value
        Catch ex As Exception
            Exit Sub
        End Try

        Dim tipoDoc As Integer = 0

        Try
            tipoDoc = DOCUMENTO_CBDataGridView.SelectedRows(0).Cells("TipoDocDataGridViewTextBoxColumn").Value
        Catch ex As Exception
            Exit Sub
        End Try

        Dim info As String = Nothing

        ' Document types outside both lists (for example 29 or 0) leave info as Nothing, so no
        ' email is validated.
        Select Case tipoDoc
            Case 1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11, 12, 13, 19, 26, 28, 30, 32, 33, 34
                ' Tipos de documentos de clientes: Buscar informações do cliente
                info = Get_Cliente_EMAILNOTIFICAR(doc)
            Case 14, 15, 16, 17, 18, 20, 21, 22, 23, 24, 25, 27, 31
                ' Tipos de documentos de fornecedores: Buscar informações do fornecedor
                info = Get_Fornecedor_EMAILNOTIFICAR(doc)
        End Select

        ' Blank or whitespace-only addresses are skipped, so ValidateEmail only sees non-empty
        ' text.
        If Not IsNothing(info) AndAlso info.Trim.Length > 0 Then
            ValidateEmail(info)
        End If

    End Sub

#Region "Verificação dos NIF's"

    ''' <summary>
    ''' Only flags the change; the check itself waits for NIFTextBox_Validated, so typing does not
    ''' query the database on every keystroke.
    ''' </summary>
    Private Sub NIFTextBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NIFTextBox.TextChanged

        If Not _isFormLoaded Or Not DOCUMENTO_CBBindingNavigatorSaveItem.Enabled Then Return

        ' Indicar o nif como sendo alterado
        NIFTextBox.Modified = True

    End Sub
    ''' <summary>
    ''' A country change re-runs the check at once, because whether the NIF is verified depends on
    ''' the country being Portugal.
    ''' </summary>
    Private Sub PaísTextBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PaísTextBox.TextChanged

        If Not _isFormLoaded Or Not DOCUMENTO_CBBindingNavigatorSaveItem.Enabled Then Return

        ' Validar o nif

        FormVerificaNIF()

    End Sub
    ''' <summary>
    ''' Fills the document's name, address, town, postal code and city from a matching customer or
    ''' supplier record, and then, for Portugal only, from the external NIF check. In both stages it
    ''' never overwrites a field that already has text. The NIF box colour shows the outcome: orange
    ''' for not found, light green for valid, red for invalid, yellow for a check error, and the
    ''' default colour when nothing is checked.
    ''' </summary>
    Private Sub FormVerificaNIF()

        Dim nomeCliente As String = ""
        Dim moradaCliente As String = ""
        Dim resultCodPostal_1 As String = ""
        Dim resultCodPostal_2 As String = ""

        Dim ex As System.Exception = Nothing
        Dim pais As String = "PT"
        Dim nif As String = NIFTextBox.Text.Trim

        ' A blank country clears the NIF and restores "Portugal". Setting these Text properties
        ' raises the TextChanged handlers, so FormVerificaNIF runs again with an empty NIF, resets
        ' the colour and exits.
        If PaísTextBox.Text.Trim = "" Then
            NIFTextBox.Text = ""
            nif = ""
            PaísTextBox.Text = "Portugal"
            Exit Sub
        End If

        ' An empty NIF resets the colour and skips both the database fill and the external check.
        If nif.Length = 0 Then

            ' Set default back
            NIFTextBox.BackColor = SystemColors.Window

            Exit Sub
        End If

        'Fill up fields
        Dim IsCliente As Boolean = Funcoes_Partilhadas.IsClienteByTipoDoc(CInt(lblTipoDoc.Text))
        ' IIf is an ordinary function, so both the customer lookup and the supplier lookup run;
        ' only the DataSet for the document's side is kept.
        Dim ds As DataSet = IIf(IsCliente, Me.GetClienteByNIF(nif), Me.GetFornecedorByNIF(nif))

        Dim TableName As String = IIf(IsCliente = True, "CLIENTES", "FORNECEDORES")

        ' The record data is used only when exactly one row comes back; GetClienteByNIF's TOP(1)
        ' caps the customer side at one row.
        If ds.Tables.Contains(TableName) AndAlso ds.Tables(TableName).Rows.Count = 1 Then

            For Each rowN As DataRow In ds.Tables(TableName).Rows
                If IsCliente Then
                    ' Customers and suppliers store the name in different columns (Nome_Cliente
                    ' and Nome); the other columns are read under the same names for both.
                    If NomeTextBox.Text.Trim.Length = 0 AndAlso Not IsDBNull(rowN.Item("Nome_Cliente")) Then

                        NomeTextBox.Text = rowN.Item("Nome_Cliente").ToString

                    End If
                Else
                    If NomeTextBox.Text.Trim.Length = 0 AndAlso Not IsDBNull(rowN.Item("Nome")) Then

                        NomeTextBox.Text = rowN.Item("Nome").ToString

                    End If
                End If

                If LocalidadeTextBox.Text.Trim.Length = 0 AndAlso Not IsDBNull(rowN.Item("Localidade")) Then

                    LocalidadeTextBox.Text = rowN.Item("Localidade").ToString
                End If

                ' Address, country, postal code and city are considered only while at least one of
                ' address, postal code or city is empty. The country is taken from the record only
                ' when the address is empty.
                If MoradaTextBox.Text.Trim.Length = 0 Or Cod_PostalTextBox.Text.Trim.Length = 0 Or CidadeTextBox.Text.Trim.Length = 0 Then

                    If MoradaTextBox.Text.Trim.Length = 0 Then
                        If Not IsDBNull(rowN.Item("Pais")) Then

                            PaísTextBox.Text = rowN.Item("Pais").ToString
                        End If

                        If Not IsDBNull(rowN.Item("Morada")) Then

                            MoradaTextBox.Text = rowN.Item("Morada").ToString
                        End If

                    End If

                    If Cod_PostalTextBox.Text.Trim.Length = 0 Or CidadeTextBox.Text.Trim.Length = 0 Then

                        ' Postal code and city are written together, and only when both are
                        ' non-null in the record, so the pair always comes from the same source.
                        If Not IsDBNull(rowN.Item("Cod_Postal")) And Not IsDBNull(rowN.Item("Cidade")) Then

                            Cod_PostalTextBox.Text = rowN.Item("Cod_Postal").ToString
                            CidadeTextBox.Text = rowN.Item("Cidade").ToString
                        End If
                    End If

                End If
            Next

        End If

        ' The comparison ignores case and reads the country after the database fill, so a record
        ' whose Pais is not Portugal skips the external check. The pais variable passed below
        ' stays "PT" regardless.
        If String.Compare(PaísTextBox.Text.Trim, "Portugal", True) <> 0 Then

            ' Set default back
            NIFTextBox.BackColor = SystemColors.Window

            Exit Sub

        End If


        ' Let's start the check action

        ' Set to checking mode
        NIFTextBox.ReadOnly = True
        ' The read-only state and beige colour mark the box as busy while the check runs; ReadOnly
        ' is lifted right after the call, whatever the result.
        NIFTextBox.BackColor = Color.Beige

        ' The return code selects the branch below: 0 not found, 1 valid, -1 invalid, anything
        ' else an error described by ex. The name, address and the two postal-code parts come back
        ' through the other arguments.
        Dim validNIF As Integer = Funcoes_Partilhadas.VerificaNIF(pais, nif, nomeCliente, moradaCliente, resultCodPostal_1, resultCodPostal_2, ex)

        ' Remove checking mode
        NIFTextBox.ReadOnly = False

        ' Not found gets a warning, while an invalid NIF is only coloured red, with no message.
        If validNIF = 0 Then
            ' NIF nao encontrado BD 
            NIFTextBox.BackColor = Color.Orange
            BrirobexComponents.MessageBox.Show("NIF não encontrado na base de dados!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)

        ElseIf validNIF = 1 Then
            'Valid nif
            NIFTextBox.BackColor = Color.LightGreen

            If NomeTextBox.Text.Trim.Length = 0 Then

                NomeTextBox.Text = nomeCliente

            End If

            ' Same fill-only-empty rule as the database stage; postal code and city are written
            ' only when the check returned both parts.
            If MoradaTextBox.Text.Trim.Length = 0 Or Cod_PostalTextBox.Text.Trim.Length = 0 Or CidadeTextBox.Text.Trim.Length = 0 Then

                If MoradaTextBox.Text.Trim.Length = 0 Then
                    MoradaTextBox.Text = moradaCliente
                End If

                If Cod_PostalTextBox.Text.Trim.Length = 0 Or CidadeTextBox.Text.Trim.Length = 0 Then
                    If resultCodPostal_1.Length > 0 And resultCodPostal_2.Length > 0 Then
                        Cod_PostalTextBox.Text = resultCodPostal_1
                        CidadeTextBox.Text = resultCodPostal_2
                    End If
                End If

            End If

        ElseIf validNIF = -1 Then
            'invalid nif
            NIFTextBox.BackColor = Color.Red

        Else
            'ERROR Validating nif
            NIFTextBox.BackColor = Color.Yellow

            BrirobexComponents.MessageBox.Show("Erro ao Validar NIF!" & vbNewLine & "O NIF não pode ser verificado." & vbNewLine & ex.ToString, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

    End Sub

    ''' <summary>
    ''' Returns a DataSet with a "CLIENTES" table holding at most one customer whose nif equals the
    ''' trimmed NIF. The table name matches what FormVerificaNIF looks for.
    ''' </summary>
    Private Function GetClienteByNIF(ByVal nif As String) As DataSet

        Dim source As String = My.Settings.BrirobexConnectionString
        Dim SQLConnection1 As New SqlConnection(source)

        Try
            ' A failed Open shows an error but does not return; Fill then tries the connection
            ' again.
            SQLConnection1.Open()
        Catch ex As Exception
            BrirobexComponents.MessageBox.Show("Erro ao obter lista de clientes.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Dim SQLDataAdapter1 As New SqlDataAdapter("SELECT TOP(1) * FROM clientes WHERE nif = @nif", SQLConnection1)
        SQLDataAdapter1.SelectCommand.Parameters.AddWithValue("@nif", nif.Trim)

        Dim DataSet1 As New DataSet
        Try
            ' On a Fill failure the returned DataSet has no "CLIENTES" table, so FormVerificaNIF's
            ' Tables.Contains test skips the fill.
            SQLDataAdapter1.Fill(DataSet1, "CLIENTES")
        Catch ex As Exception
            BrirobexComponents.MessageBox.Show("Erro ao obter lista de clientes #2.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            SQLConnection1.Close()
        End Try

        Return DataSet1

    End Function

#End Region

    ''' <summary>
    ''' Opens FrmTraceDocumentosV2 as a child of Principal, passing the CodigoAuto value of grid row
    ''' Nrow as its single constructor argument.
    ''' </summary>
    Private Sub RastrearV2ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RastrearV2ToolStripMenuItem.Click
        Call Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - Rastrear Documento v2" & CodigoTextBox2.Text)
        ' Show the form
        Principal.AddChildFormArgs(GetType(FrmTraceDocumentosV2), sender,
                                           New Object() {
                                           DOCUMENTO_CBDataGridView.Rows(Nrow).Cells("CodigoAutoDataGridViewTextBoxColumn").Value},
                                           True, Nothing)
    End Sub

    ''' <summary>
    ''' Returns who holds the edit lock on the current document (Codigo_AutoTextBox). It gives
    ''' String.Empty when the document is free, "_legacy" when it is marked in edit without a user
    ''' or time, "user@device" (or "user@_unknown") otherwise, and Nothing on any error. With
    ''' lock=True and the document free, it also takes the lock and starts TmrInEditLock; everything
    ''' runs in one _modelContext transaction.
    ''' </summary>
    Private Function InEditCheck(Optional ByVal lock As Boolean = False) As String
        Dim vId As Long

        ' Obter ID da fatura
        Try
            ' A non-numeric or empty ID fails CLng, and the method returns before any transaction
            ' starts.
            vId = CLng(Codigo_AutoTextBox.Text)
        Catch ex As Exception
            BrirobexComponents.MessageBox.Show("Erro ao obter ID do documento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return Nothing
        End Try

        If Not _modelContext.BeginTransaction() Then
            _modelContext.LogException(_modelContext.LastException)
            BrirobexComponents.MessageBox.Show("Erro ao iniciar transação (InEditCheck)!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return Nothing
        End If

        ' Atualizar estado de edição da fatura
        Dim sqlcmdtext As String = String.Empty
        Dim sqlcmdparams As New Dictionary(Of SqlParameter, Object)
        Dim sqlcmdreader As Boolean = False

        sqlcmdtext &= "UPDATE Documento_Cb" & vbNewLine
        sqlcmdtext &= "SET" & vbNewLine
        sqlcmdtext &= "    InEdit = 0," & vbNewLine
        sqlcmdtext &= "    IneditUser = NULL," & vbNewLine
        sqlcmdtext &= "    IneditDev = NULL," & vbNewLine
        sqlcmdtext &= "    InEditDateTime = NULL" & vbNewLine
        sqlcmdtext &= "WHERE" & vbNewLine
        ' Locks older than 35 seconds count as abandoned and are cleared. A lock stamped 40 s ago
        ' gives 40 > 35 and is cleared; one from 20 s ago is kept. A NULL InEditDateTime becomes 0
        ' through ISNULL, so such rows are never cleared here.
        sqlcmdtext &= "    ISNULL(DATEDIFF(second, InEditDateTime, GETDATE()), 0) > 35 AND" & vbNewLine
        sqlcmdtext &= "    Codigo_Auto = @Id"

        sqlcmdparams = New Dictionary(Of SqlParameter, Object)
        sqlcmdparams.Add(New SqlParameter("@Id", SqlDbType.BigInt), vId)

        ' The third argument is read afterwards as the success flag, and the same variable is
        ' reused for every later call.
        Dim sqlcmdresult As Integer = _modelContext.ExecuteNonQuery(sqlcmdtext, sqlcmdparams, sqlcmdreader)

        If Not sqlcmdreader Then
            _modelContext.LogException(_modelContext.LastException)
            _modelContext.RollbackTransaction()
            BrirobexComponents.MessageBox.Show("Erro ao atualizar estado de edição do documento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return Nothing
        End If

        ' Obter estado de edição da fatura
        sqlcmdtext = "SELECT InEdit, InEditUser, InEditDev, InEditDateTime, ISNULL(DATEDIFF(second, InEditDateTime, GETDATE()), 0) AS inEditDateTimeDiff FROM Documento_Cb WITH (UPDLOCK, HOLDLOCK) WHERE Codigo_Auto = @Id"

        ' UPDLOCK with HOLDLOCK keeps the row locked until commit, so two sessions cannot both
        ' read InEdit = 0 and then both take the lock.
        sqlcmdparams = New Dictionary(Of SqlParameter, Object)
        sqlcmdparams.Add(New SqlParameter("@Id", SqlDbType.BigInt), vId)

        Dim sqldtreader As DataTable = _modelContext.ExecuteReader(sqlcmdtext, sqlcmdparams, sqlcmdreader)

        If Not sqlcmdreader Then
            _modelContext.LogException(_modelContext.LastException)
            _modelContext.RollbackTransaction()
            BrirobexComponents.MessageBox.Show("Erro ao verificar estado de edição do documento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return Nothing
        End If
        If IsNothing(sqldtreader) Then
            _modelContext.RollbackTransaction()
            BrirobexComponents.MessageBox.Show("Erro ao verificar estado de edição do documento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return Nothing
        End If
        ' Any row count other than exactly one, including a deleted document, rolls back and
        ' returns Nothing.
        If Not sqldtreader.Rows.Count = 1 Then
            _modelContext.RollbackTransaction()
            BrirobexComponents.MessageBox.Show("Erro ao verificar estado de edição do documento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return Nothing
        End If

        Dim inEdit As Object = Nothing
        Dim inEditUser As Object = Nothing
        Dim inEditDev As Object = Nothing
        Dim inEditDateTime As Object = Nothing
        Dim inEditDateTimeDiff As Long = 0

        ' At most one row exists here, so the loop just copies that row's values.
        For Each iRow As DataRow In sqldtreader.Rows
            inEdit = iRow("inEdit")
            inEditUser = iRow("inEditUser")
            inEditDev = iRow("inEditDev")
            inEditDateTime = iRow("inEditDateTime")
            inEditDateTimeDiff = iRow("inEditDateTimeDiff")
        Next

        ' NULL columns are normalised so the comparisons and ToString calls below work on plain
        ' values.
        If IsNothing(inEdit) Or IsDBNull(inEdit) Then inEdit = False
        If IsNothing(inEditUser) Or IsDBNull(inEditUser) Then inEditUser = String.Empty
        If IsNothing(inEditDev) Or IsDBNull(inEditDev) Then inEditDev = String.Empty
        If IsNothing(inEditDateTime) Or IsDBNull(inEditDateTime) Then inEditDateTime = Nothing
        If IsNothing(inEditDateTimeDiff) Or IsDBNull(inEditDateTimeDiff) Then inEditDateTimeDiff = 0

        ' Bloqueio de documento, caso necessário
        Dim fLock As Boolean = False

        ' Lock only when the document is free (a stale lock was cleared above) and the caller
        ' asked for it. The stamp uses the server clock GETDATE(), the same clock the 35-second
        ' test uses.
        If inEdit = False And lock Then

            ' Bloquear o documento para edição, usando o timer TmrInEditLock para atualizar como valido
            sqlcmdtext = "UPDATE Documento_Cb SET InEdit = @InEdit, IneditUser = @IneditUser, IneditDev = @IneditDev, InEditDateTime = GETDATE() WHERE Codigo_Auto = @Id"

            sqlcmdparams = New Dictionary(Of SqlParameter, Object)
            sqlcmdparams.Add(New SqlParameter("@InEdit", SqlDbType.Bit), True)
            sqlcmdparams.Add(New SqlParameter("@IneditUser", SqlDbType.VarChar, 32), Principal.lblUser.Text.Trim)
            sqlcmdparams.Add(New SqlParameter("@IneditDev", SqlDbType.VarChar, 40), Principal.LblDeviceID.Text.Trim)
            sqlcmdparams.Add(New SqlParameter("@Id", SqlDbType.BigInt), vId)

            _modelContext.ExecuteNonQuery(sqlcmdtext, sqlcmdparams, sqlcmdreader)

            If Not sqlcmdreader Then
                _modelContext.LogException(_modelContext.LastException)
                _modelContext.RollbackTransaction()
                BrirobexComponents.MessageBox.Show("Erro ao bloquear documento para edição!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return Nothing
            End If

            fLock = True
        End If

        ' A failed commit rolls back and returns Nothing, so the timer is not started and no lock
        ' is reported as taken.
        If Not _modelContext.CommitTransaction() Then
            _modelContext.LogException(_modelContext.LastException)
            _modelContext.RollbackTransaction()
            BrirobexComponents.MessageBox.Show("Erro ao submeter transação (InEditCheck)!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return Nothing
        End If

        ' Documento bloqueado, arrancar o timer TmrInEditLock
        If fLock Then
            ' Enabled only after a successful commit, so the timer runs only for a lock that was
            ' actually saved.
            TmrInEditLock.Enabled = True
        End If

        ' inEdit still holds the value read before this call's own lock, so a caller that just
        ' took the lock receives String.Empty, not its own name.
        If inEdit = False Then
            Return String.Empty
        Else
            ' A lock with no user or with a NULL time (the rows the 35-second test never clears)
            ' is reported as "_legacy".
            If inEditUser.ToString.Trim.Length = 0 Or IsNothing(inEditDateTime) Then
                Return "_legacy"
            Else
                Return inEditUser.ToString.Trim & If(inEditDev.ToString.Trim.Length = 0, "@_unknown", "@" & inEditDev.ToString.Trim)
            End If
        End If
    End Function

End Class
