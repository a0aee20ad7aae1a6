Imports System.Data.SqlClient

''' <summary>
''' Lookups and updates of the documents form: each reads or writes DOCUMENTO_CB, DOCUMENTO_LN,
''' the customer, supplier and product tables or CONFIGURACOES for the document on screen.
''' </summary>
Partial Public Class Documentos

#Region "Acesso à base de dados"
    ''' <summary>
    ''' First column of the first row of Sql, with the parameters given as name/value pairs.
    ''' NULL, no row or a failure give Nothing; a failure also shows MsgErro when one is given.
    ''' </summary>
    Private Function DocScalar(ByVal Sql As String, ByVal MsgErro As String, ByVal ParamArray Parametros() As Object) As Object
        ' The connection is declared outside the Try so that Finally can close it even when the
        ' constructor, Open or the query throws. The Nothing check there covers a failing
        ' constructor.
        Dim conn As SqlConnection = Nothing
        Try
            conn = New SqlConnection(My.Settings.BrirobexConnectionString)
            Dim cmd As New SqlCommand(Sql, conn)
            ' Parametros is read as name/value pairs: the name is at the even index and its value
            ' at the next one. With four items, i takes 0 and 2. With none, the bound is -2 and
            ' the loop does not run. A trailing name without a value is ignored.
            For i As Integer = 0 To Parametros.Length - 2 Step 2
                ' A Nothing value is sent as DBNull so that SqlClient passes SQL NULL instead of
                ' treating the parameter as having no value.
                cmd.Parameters.AddWithValue(CStr(Parametros(i)), If(Parametros(i + 1), DBNull.Value))
            Next
            ' The connection is opened only after the command and all its parameters are built, so
            ' it stays open for the shortest time.
            conn.Open()
            ' ExecuteScalar gives Nothing when there are no rows and DBNull when the first column
            ' is NULL. For example, SUM over no lines gives DBNull.
            Dim valor As Object = cmd.ExecuteScalar()
            ' DBNull is turned into Nothing, so callers test only one case. "No row", "NULL" and
            ' "failed" all look the same to them.
            Return If(IsDBNull(valor), Nothing, valor)
        Catch ex As Exception
            ' An empty MsgErro makes the failure silent. Get_Digitos_Hash,
            ' Verifica_Gravacao_Curso, the second query of Verifica_Taxas_Iva and the type lookup
            ' of Apaga_Ordem rely on this.
            If Not String.IsNullOrEmpty(MsgErro) Then BrirobexComponents.MessageBox.Show(MsgErro, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return Nothing
        Finally
            ' Finally runs after the Return in the Try or the Catch, so the connection is closed
            ' on every path.
            If conn IsNot Nothing Then conn.Close()
        End Try
    End Function

    ''' <summary>Runs one or more statements in a transaction. False (after MsgErro) on failure.</summary>
    Private Function DocExec(ByVal Sql As String, ByVal MsgErro As String, ByVal ParamArray Parametros() As Object) As Boolean
        ' DocExec follows the same pattern as DocScalar, but adds a transaction around the whole
        ' Sql text.
        Dim conn As SqlConnection = Nothing
        Dim trans As SqlTransaction = Nothing
        Try
            conn = New SqlConnection(My.Settings.BrirobexConnectionString)
            conn.Open()
            ' Every statement in Sql, separated by ";", runs as one batch inside this transaction.
            ' This makes the multi-statement deletes in Apaga_Ordem and Apagar_Recibo
            ' all-or-nothing.
            trans = conn.BeginTransaction()
            Dim cmd As New SqlCommand(Sql, conn, trans)
            ' Parameters are paired exactly as in DocScalar, with Nothing values sent as SQL NULL.
            For i As Integer = 0 To Parametros.Length - 2 Step 2
                cmd.Parameters.AddWithValue(CStr(Parametros(i)), If(Parametros(i + 1), DBNull.Value))
            Next
            ' The affected row count is not checked. An UPDATE whose WHERE matches no row still
            ' commits and returns True.
            cmd.ExecuteNonQuery()
            trans.Commit()
            Return True
        Catch ex As Exception
            ' The rollback has its own Try, so a rollback failure, such as on a broken connection,
            ' does not stop the message and the False result below.
            Try
                If trans IsNot Nothing Then trans.Rollback()
            Catch
            End Try
            If Not String.IsNullOrEmpty(MsgErro) Then BrirobexComponents.MessageBox.Show(MsgErro, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            ' Callers that are Subs discard this result. For them the message is the only sign of
            ' failure.
            Return False
        Finally
            If conn IsNot Nothing Then conn.Close()
        End Try
    End Function

    ''' <summary>Number from a cell or a text box (current culture first, then invariant); 0 if none.</summary>
    Private Shared Function DocNum(ByVal Valor As Object) As Decimal
        ' Nothing and DBNull both read as 0. A NULL SUM or a missing row therefore counts as zero
        ' in every total.
        If Valor Is Nothing OrElse IsDBNull(Valor) Then Return 0
        ' Values that are not strings, such as database numbers, are converted directly with CDec.
        ' A value CDec cannot convert raises an exception instead of returning 0.
        If Not TypeOf Valor Is String Then Return CDec(Valor)
        Dim d As Decimal
        ' The current culture is tried first so that text typed in the user's format parses. With
        ' a ',' decimal culture, "2,50" gives 2.50. NumberStyles.Any also accepts group separators
        ' and currency symbols.
        If Decimal.TryParse(CStr(Valor), Globalization.NumberStyles.Any, Globalization.CultureInfo.CurrentCulture, d) Then Return d
        ' Text the current culture rejects is tried again with the invariant culture, where '.' is
        ' the decimal point.
        If Decimal.TryParse(CStr(Valor), Globalization.NumberStyles.Any, Globalization.CultureInfo.InvariantCulture, d) Then Return d
        ' Blank or invalid text gives 0. An empty quantity or price box is therefore treated as
        ' zero, not as an error.
        Return 0
    End Function

    ''' <summary>
    ''' DocTexto is DocScalar with Nothing mapped to String.Empty. Callers test for a missing value
    ''' with Length = 0.
    ''' </summary>
    Private Function DocTexto(ByVal Sql As String, ByVal MsgErro As String, ByVal ParamArray Parametros() As Object) As String
        Dim valor As Object = DocScalar(Sql, MsgErro, Parametros)
        Return If(valor Is Nothing, String.Empty, valor.ToString)
    End Function

    ''' <summary>
    ''' Coluna is placed into the SQL text as written, not as a parameter. It must be a column name
    ''' of CONFIGURACOES, and the callers below pass fixed names.
    ''' </summary>
    Private Function DocConfig(ByVal Coluna As String) As Boolean
        ' There is no WHERE, so the value comes from the first row CONFIGURACOES returns.
        Dim valor As Object = DocScalar("SELECT " & Coluna & " FROM CONFIGURACOES", "Erro ao ler configurações!")
        ' A NULL setting or a failed read gives False, so each option defaults to off.
        Return valor IsNot Nothing AndAlso CBool(valor)
    End Function
#End Region

#Region "Documento"
    ''' <summary>Cleans a value for the XML export: characters XML cannot hold are dropped.</summary>
    Private Function RCE(ByVal Texto As String) As String
        ' Nothing gives an empty string, so the XML writer never receives Nothing from here.
        If Texto Is Nothing Then Return String.Empty
        ' Each UTF-16 char is kept only if XmlConvert.IsXmlChar accepts it on its own. Control
        ' chars such as U+0001 are dropped and tab is kept. Surrogate halves are rejected too, so
        ' characters outside the Basic Multilingual Plane are removed.
        Return New String(Texto.Where(Function(c) Xml.XmlConvert.IsXmlChar(c)).ToArray)
    End Function

    Private Function Verifica_Ano_Doc(ByVal CodDoc As String) As String
        ' DOCUMENTO_CB is looked up by its Codigo, the document code, here and in the other Codigo
        ' lookups. Codigo_Auto is a separate key. A missing document or a NULL date gives "".
        Return DocTexto("SELECT YEAR(DataEmissao) FROM DOCUMENTO_CB WHERE Codigo = @Codigo", "Erro ao verificar ano do documento!", "@Codigo", CodDoc)
    End Function

    Private Function Verifica_Doc_Impresso(ByVal CodDoc As String) As Boolean
        ' A NULL OPRINTED or a missing document reads as not printed.
        Dim valor As Object = DocScalar("SELECT OPRINTED FROM DOCUMENTO_CB WHERE Codigo = @Codigo", "Erro ao verificar impressão do documento!", "@Codigo", CodDoc)
        Return valor IsNot Nothing AndAlso CBool(valor)
    End Function

    ''' <summary>InvoiceStatus of the document; "A" means cancelled.</summary>
    Private Function Get_Documento_Anulado(ByVal CodDoc As String) As String
        ' A missing document or a NULL status gives "". Only the exact text "A" counts as
        ' cancelled for the callers.
        Return DocTexto("SELECT InvoiceStatus FROM DOCUMENTO_CB WHERE Codigo = @Codigo", "Erro ao verificar estado do documento!", "@Codigo", CodDoc)
    End Function

    ''' <summary>Characters 1, 11, 21 and 31 of the document's hash; "####" when unreadable.</summary>
    Private Function Get_Digitos_Hash(ByVal CodDocumento As String) As String
        ' The four SUBSTRINGs are joined in SQL. A NULL Hash makes the whole value NULL, which
        ' becomes "". A Hash shorter than 31 characters yields fewer than four characters. The
        ' read is silent on failure.
        Dim soma As String = DocTexto("SELECT SUBSTRING(Hash,1,1) + SUBSTRING(Hash,11,1) + SUBSTRING(Hash,21,1) + SUBSTRING(Hash,31,1) FROM DOCUMENTO_CB WHERE Codigo = @Codigo", "", "@Codigo", CodDocumento)
        ' Both "" and a Hash whose characters concatenate to the single text "#" are returned as
        ' "####". Every other result is returned as read.
        Return If(soma.Length = 0 OrElse soma = "#", "####", soma)
    End Function

    Private Function Verifica_ATDocCodeID(ByVal CodDoc As String) As String
        Return DocTexto("SELECT ATDocCodeID FROM DOCUMENTO_CB WHERE Codigo = @Codigo", "Erro ao verificar código AT do documento!", "@Codigo", CodDoc)
    End Function

    ''' <summary>Issue time (HH:mm) of the document, used as the loading time.</summary>
    Private Function Get_Hora_DataEmissao(ByVal CodDoc As String) As String
        Dim valor As Object = DocScalar("SELECT DataEmissao FROM DOCUMENTO_CB WHERE Codigo = @Codigo", "Erro ao verificar hora de emissão!", "@Codigo", CodDoc)
        ' The format is 24-hour, so 2:05 PM becomes "14:05". A NULL DataEmissao or a missing
        ' document gives "".
        Return If(valor Is Nothing, String.Empty, CDate(valor).ToString("HH:mm"))
    End Function

    Private Function Get_Data_Vencimento(ByVal CodDoc As String) As String
        Dim valor As Object = DocScalar("SELECT DataVencimento FROM DOCUMENTO_CB WHERE Codigo = @Codigo", "Erro ao verificar data de vencimento!", "@Codigo", CodDoc)
        ' ToShortDateString uses the current culture's short date format. A NULL due date gives
        ' "".
        Return If(valor Is Nothing, String.Empty, CDate(valor).ToShortDateString)
    End Function

    ''' <summary>Due date = issue date (supplier types: supplier document date) + Prazo1 days of the payment terms.</summary>
    Private Sub Actualiza_Data_Vencimento(ByVal CodDoc As String, ByVal CondPagamento As String)
        ' Prazo1 comes from the first COND_PAGAMENTO row returned for that description. An unknown
        ' term counts as 0 days, making the due date equal to the base date. For example, an issue
        ' date of 10 January with Prazo1 = 30 gives 9 February. The type list here includes 15, 20
        ' and 23, which the filter handlers query with the customer-side queries. A NULL
        ' DataDocFor falls back to DataEmissao.
        DocExec("UPDATE DOCUMENTO_CB SET DataVencimento = DATEADD(DAY, ISNULL((SELECT TOP 1 Prazo1 FROM COND_PAGAMENTO WHERE Descricao = @Cond), 0), " &
                "CASE WHEN Tipo_Doc IN (14,15,16,17,18,20,21,22,23,24,25) THEN ISNULL(DataDocFor, DataEmissao) ELSE DataEmissao END) WHERE Codigo = @Codigo",
                "Erro ao actualizar data de vencimento!", "@Cond", CondPagamento, "@Codigo", CodDoc)
    End Sub

    Private Sub Marcar_Doc_SEPA(ByVal CodDoc As String)
        DocExec("UPDATE DOCUMENTO_CB SET SEPA = 1 WHERE Codigo = @Codigo", "Erro ao marcar documento SEPA!", "@Codigo", CodDoc)
    End Sub

    Private Sub DESMarcar_Doc_SEPA(ByVal CodDoc As String)
        DocExec("UPDATE DOCUMENTO_CB SET SEPA = 0 WHERE Codigo = @Codigo", "Erro ao desmarcar documento SEPA!", "@Codigo", CodDoc)
    End Sub

    ''' <summary>Marks the document settled: nothing left to pay, paid today.</summary>
    Private Sub Marca_Doc_Pago(ByVal CodDoc As String)
        ' DataPago is the server's clock (GETDATE). PagoPor is whatever the main form's user label
        ' shows. Setting VPendente to 0 and Liquidado to 1 removes the document from
        ' Get_Limite_Debitos_Cliente and Verifica_Recibos_Atrasados.
        DocExec("UPDATE DOCUMENTO_CB SET Liquidado = 1, VPendente = 0, DataPago = GETDATE(), PagoPor = @User WHERE Codigo = @Codigo",
                "Erro ao marcar documento como pago!", "@User", Principal.lblUser.Text, "@Codigo", CodDoc)
    End Sub

    ''' <summary>
    ''' Deletes a document that was never issued: its lines, its header, and the links that made
    ''' its lines the export target of other documents, which become exportable again.
    ''' </summary>
    Private Sub Apaga_Ordem(ByVal Codigo As String, ByVal CodigoAuto As String)
        ' The type is read by Codigo_Auto. An unknown id reads silently as 0, which gives an empty
        ' suffix, so the unlinking UPDATE is skipped.
        Dim s As String = Sufixo_Tipo_Doc(CInt(DocNum(DocScalar("SELECT Tipo_Doc FROM DOCUMENTO_CB WHERE Codigo_Auto = @Id", "", "@Id", CodigoAuto))))
        Dim sql As String = String.Empty
        If s.Length > 0 Then
            ' Type 25 uses column Cod_NC and the other types Cod plus the suffix. For example,
            ' type 1 gives CodFT and Export_FT.
            Dim col As String = If(s = "NC", "Cod_NC", "Cod" & s)
            ' For type 1 this becomes "UPDATE DOCUMENTO_LN SET CodFT = NULL, Export_FT = 0 WHERE
            ' CodFT = @Codigo AND Codigo <> @Id". Lines of other documents that point at this
            ' document's code are freed. This document's own lines are skipped because they are
            ' deleted next.
            sql = "UPDATE DOCUMENTO_LN SET " & col & " = NULL, Export_" & s & " = 0 WHERE " & col & " = @Codigo AND Codigo <> @Id; "
        End If
        ' DocumentExport rows whose target is this document are flagged rather than deleted.
        ' Conta_Exportacoes counts only rows with IsActive = 1 and IsDeleted = 0, so the source
        ' documents stop counting this export. DOCUMENTO_LN.Codigo holds the header's Codigo_Auto,
        ' which is why the lines are deleted by @Id.
        sql &= "UPDATE DocumentExport SET IsActive = 0, IsDeleted = 1 WHERE DId = @Id; " &
               "DELETE FROM DOCUMENTO_LN WHERE Codigo = @Id; DELETE FROM DOCUMENTO_CB WHERE Codigo_Auto = @Id"
        ' @Codigo is the document code matched against the link columns, and @Id is the
        ' Codigo_Auto key. All statements commit or roll back together in DocExec.
        DocExec(sql, "Erro ao apagar documento!", "@Codigo", Codigo, "@Id", CodigoAuto)
    End Sub

    ''' <summary>Suffix of the code/export columns (CodFT/Export_FT ...) for a document type.</summary>
    Private Shared Function Sufixo_Tipo_Doc(ByVal TipoDoc As Integer) As String
        ' Types 2 and 15, and any code not listed, give "", so Apaga_Ordem unlinks nothing for
        ' them. Several types share one suffix. For example, 1, 14 and 33 all use the FT columns.
        Select Case TipoDoc
            Case 1, 14, 33 : Return "FT"
            Case 3 : Return "OP"
            Case 4 : Return "OPM"
            Case 5 : Return "OPNC"
            Case 6 : Return "OPMT"
            Case 7, 16 : Return "GRM"
            Case 8, 22 : Return "GT"
            Case 9 : Return "GTO"
            Case 10, 17 : Return "NTD"
            Case 11, 18, 34 : Return "NTC"
            Case 12 : Return "ORC"
            Case 13, 24 : Return "VND"
            Case 19, 20 : Return "DEV"
            Case 21 : Return "EMP"
            Case 23 : Return "ENC"
            Case 25 : Return "NC"
            Case Else : Return String.Empty
        End Select
    End Function

    ''' <summary>Number of live exports of the document to other documents (0 = never exported).</summary>
    Private Function Conta_Exportacoes(ByVal CodDoc As String) As Integer
        ' NULL DStatus counts as not cancelled because of the ISNULL. A failed query shows its
        ' message and returns 0, which reads as "never exported".
        Return CInt(DocNum(DocScalar("SELECT COUNT(*) FROM DocumentExport WHERE SCode = @Codigo AND IsActive = 1 AND IsDeleted = 0 AND ISNULL(DStatus, '') <> 'A'",
                                     "Erro ao verificar exportações do documento!", "@Codigo", CodDoc)))
    End Function

    ''' <summary>
    ''' This and every Verifica_*_Exportada below return the same count from Conta_Exportacoes. The
    ''' document type in the name does not change the query.
    ''' </summary>
    Private Function Verifica_FAC_Exportada(ByVal CodDoc As String) As Integer
        Return Conta_Exportacoes(CodDoc)
    End Function
    Private Function Verifica_GRM_Exportada(ByVal CodDoc As String) As Integer
        Return Conta_Exportacoes(CodDoc)
    End Function
    Private Function Verifica_GT_Exportada(ByVal CodDoc As String) As Integer
        Return Conta_Exportacoes(CodDoc)
    End Function
    Private Function Verifica_NTD_Exportada(ByVal CodDoc As String) As Integer
        Return Conta_Exportacoes(CodDoc)
    End Function
    Private Function Verifica_NTC_Exportada(ByVal CodDoc As String) As Integer
        Return Conta_Exportacoes(CodDoc)
    End Function
    Private Function Verifica_VND_Exportada(ByVal CodDoc As String) As Integer
        Return Conta_Exportacoes(CodDoc)
    End Function
    Private Function Verifica_DEV_Exportada(ByVal CodDoc As String) As Integer
        Return Conta_Exportacoes(CodDoc)
    End Function
    Private Function Verifica_OPA_Exportada(ByVal CodDoc As String) As Integer
        Return Conta_Exportacoes(CodDoc)
    End Function
    Private Function Verifica_OPM_Exportada(ByVal CodDoc As String) As Integer
        Return Conta_Exportacoes(CodDoc)
    End Function
    Private Function Verifica_OPNC_Exportada(ByVal CodDoc As String) As Integer
        Return Conta_Exportacoes(CodDoc)
    End Function
    Private Function Verifica_OPMT_Exportada(ByVal CodDoc As String) As Integer
        Return Conta_Exportacoes(CodDoc)
    End Function
    Private Function Verifica_GTO_Exportada(ByVal CodDoc As String) As Integer
        Return Conta_Exportacoes(CodDoc)
    End Function
    Private Function Verifica_ORC_Exportada(ByVal CodDoc As String) As Integer
        Return Conta_Exportacoes(CodDoc)
    End Function
    Private Function Verifica_EMP_Exportada(ByVal CodDoc As String) As Integer
        Return Conta_Exportacoes(CodDoc)
    End Function
    Private Function Verifica_ENC_Exportada(ByVal CodDoc As String) As Integer
        Return Conta_Exportacoes(CodDoc)
    End Function
    Private Function Verifica_NC_Exportada(ByVal CodDoc As String) As Integer
        Return Conta_Exportacoes(CodDoc)
    End Function

    ''' <summary>VAT rates of the lines: 1 some are 0 %, 2 some are not an active rate, 3 both, 0 neither.</summary>
    Private Function Verifica_Taxas_Iva(ByVal CodigoAuto As String) As Integer
        ' Rates are cast to DECIMAL(10,2) before comparison, so stored rates such as 0.000 count
        ' as zero. A Taxa_Iva that cannot be cast makes the query fail, which reads as 0 lines.
        Dim zero As Decimal = DocNum(DocScalar("SELECT COUNT(*) FROM DOCUMENTO_LN WHERE Codigo = @Id AND CAST(Taxa_Iva AS DECIMAL(10,2)) = 0", "Erro ao verificar taxas de IVA!", "@Id", CodigoAuto))
        ' This query is silent on failure. A rate is compared to the active TIPOS_IVA rates at two
        ' decimals, so 23.000 matches 23.00, while a rate that is only in inactive rows counts as
        ' "not active".
        Dim outra As Decimal = DocNum(DocScalar("SELECT COUNT(*) FROM DOCUMENTO_LN WHERE Codigo = @Id AND CAST(Taxa_Iva AS DECIMAL(10,2)) <> 0 AND CAST(Taxa_Iva AS DECIMAL(10,2)) NOT IN (SELECT Taxa FROM TIPOS_IVA WHERE Activo = 1)", "", "@Id", CodigoAuto))
        ' The flags add up. Two lines at 0 % plus one line at a rate with no active entry give 1 +
        ' 2 = 3.
        Return If(zero > 0, 1, 0) + If(outra > 0, 2, 0)
    End Function
#End Region

#Region "Totais e linhas"
    ''' <summary>
    ''' Recomputes the header totals from the lines and writes them: net total, VAT, total before
    ''' and after withholding (header rate, else the customer's), prompt-payment discount, weight,
    ''' area, pieces and line count. A draft's pending value follows its grand total.
    ''' </summary>
    Private Sub Calcula_Totais_Documento(ByVal CodigoAuto As String, ByVal CodCliente As String)
        ' The totals are always written to the database. The header boxes are refreshed only when
        ' the document is the one currently on screen. AndAlso skips the refresh when the
        ' recalculation failed.
        If Totais_Documento(Nothing, Nothing, CodigoAuto, CodCliente) AndAlso CodigoAuto = Codigo_AutoTextBox.Text Then Grava_Totais()
    End Sub

    ''' <summary>
    ''' The work of Calcula_Totais_Documento on the connection and transaction given (Nothing: a
    ''' connection of its own), as an export writes a new document (Tree_Export_Doc); False on failure.
    ''' </summary>
    Friend Shared Function Totais_Documento(ByVal conn As SqlConnection, ByVal tran As SqlTransaction, ByVal CodigoAuto As String, ByVal CodCliente As String) As Boolean
        ' propria is True when no connection is passed. The method then creates, opens and closes
        ' its own connection. A passed connection belongs to the caller, must already be open with
        ' tran on it, and is left open.
        Dim propria As Boolean = conn Is Nothing
        Try
            If propria Then conn = New SqlConnection(My.Settings.BrirobexConnectionString)
            Dim da As New SqlDataAdapter("SELECT COUNT(*) AS N, ISNULL(SUM(Quantidade),0) AS PC, ISNULL(SUM(Peso_TL),0) AS Peso, ISNULL(SUM(Area),0) AS Area, " &
                "ISNULL(SUM(Descontos),0) AS Descontos, ISNULL(SUM(Preco_Total),0) AS Total, ISNULL(SUM(Valor_Iva),0) AS Iva, " &
                "(SELECT ISNULL(cb.Percent_Retencao, ISNULL((SELECT TOP 1 c.Percent_Retencao FROM CLIENTES c WHERE c.Codigo_Manual = @Cli), 0)) FROM DOCUMENTO_CB cb WHERE cb.Codigo_Auto = @Id) AS PRet, " &
                "(SELECT ISNULL(cb.PercentDescontoPP, 0) FROM DOCUMENTO_CB cb WHERE cb.Codigo_Auto = @Id) AS PPP " &
                "FROM DOCUMENTO_LN WHERE Codigo = @Id", conn)
            ' A command on a connection with a pending transaction must carry that transaction, or
            ' SqlClient throws. With its own connection, tran is Nothing.
            da.SelectCommand.Transaction = tran
            da.SelectCommand.Parameters.AddWithValue("@Id", CodigoAuto)
            ' A Nothing customer code is sent as "", so the parameter always has a value.
            da.SelectCommand.Parameters.AddWithValue("@Cli", If(CodCliente, String.Empty))
            Dim t As New DataTable
            da.Fill(t)
            Dim r As DataRow = t.Rows(0)
            ' AwayFromZero rounds 10.125 to 10.13, where the default banker's rounding would give
            ' 10.12. The same rule is used for every money value here.
            Dim total As Decimal = Math.Round(DocNum(r("Total")), 2, MidpointRounding.AwayFromZero)
            Dim iva As Decimal = Math.Round(DocNum(r("Iva")), 2, MidpointRounding.AwayFromZero)
            Dim pRet As Decimal = DocNum(r("PRet"))
            ' Withholding is taken on the net total. A total of 1000.00 at 25 % gives 250.00.
            Dim retencao As Decimal = Math.Round(total * pRet / 100, 2, MidpointRounding.AwayFromZero)
            ' Valor_Base and ValorTotal both receive the net line total. VPendente is rewritten
            ' only for drafts (Emitir 0 or NULL). An issued document keeps the pending value its
            ' payments have already reduced.
            Dim cmd As New SqlCommand("UPDATE DOCUMENTO_CB SET N_Linhas = @N, Total_PC = @PC, Peso_Total = @Peso, Area_Total = @Area, Descontos = @Desc, " &
                "Valor_Base = @Total, ValorTotal = @Total, ValorIva = @Iva, Total_Sem_Retencao = @TSR, Percent_Retencao = @PRet, Valor_Retencao = @Ret, " &
                "ValorDescPP = @DPP, GrandTotal = @GT, VPendente = CASE WHEN ISNULL(Emitir, 0) = 0 THEN @GT ELSE VPendente END WHERE Codigo_Auto = @Id", conn)
            With cmd.Parameters
                .AddWithValue("@N", CInt(r("N"))) : .AddWithValue("@PC", DocNum(r("PC"))) : .AddWithValue("@Peso", DocNum(r("Peso")))
                .AddWithValue("@Area", DocNum(r("Area"))) : .AddWithValue("@Desc", DocNum(r("Descontos"))) : .AddWithValue("@Total", total)
                ' Total_Sem_Retencao is the net total plus VAT, before withholding.
                .AddWithValue("@Iva", iva) : .AddWithValue("@TSR", total + iva) : .AddWithValue("@PRet", pRet) : .AddWithValue("@Ret", retencao)
                ' The prompt-payment discount is computed on the net total and only stored. For
                ' example, 1000.00 at 2 % gives 20.00. GrandTotal below does not subtract it.
                .AddWithValue("@DPP", Math.Round(total * DocNum(r("PPP")) / 100, 2, MidpointRounding.AwayFromZero))
                ' With a total of 1000.00, VAT of 230.00 and withholding of 250.00, GrandTotal is
                ' 980.00.
                .AddWithValue("@GT", total + iva - retencao) : .AddWithValue("@Id", CodigoAuto)
            End With
            cmd.Transaction = tran
            ' Only a connection created here is opened. A caller's connection is used as it is.
            If propria Then conn.Open()
            cmd.ExecuteNonQuery()
            Return True
        Catch ex As Exception
            ' The message is shown even when this runs inside a caller's transaction. The caller
            ' decides what to do with the False result.
            BrirobexComponents.MessageBox.Show("Erro ao calcular totais do documento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        Finally
            ' Only a connection created here is closed, so the caller's transaction stays usable.
            If propria AndAlso conn IsNot Nothing Then conn.Close()
        End Try
    End Function

    ''' <summary>Puts the stored totals of the document on screen into the header boxes and its row.</summary>
    Private Sub Grava_Totais()
        Dim conn As SqlConnection = Nothing
        Try
            conn = New SqlConnection(My.Settings.BrirobexConnectionString)
            Dim da As New SqlDataAdapter("SELECT Valor_Base, Descontos, ValorTotal, ValorIva, Total_Sem_Retencao, Valor_Retencao, ValorDescPP, GrandTotal, N_Linhas, Total_PC, Peso_Total " &
                                        "FROM DOCUMENTO_CB WHERE Codigo_Auto = @Id", conn)
            da.SelectCommand.Parameters.AddWithValue("@Id", Codigo_AutoTextBox.Text)
            Dim t As New DataTable
            da.Fill(t)
            ' When the header no longer exists, the boxes keep their current text.
            If t.Rows.Count = 0 Then Return
            Dim caixas() As TextBox = {Valor_BaseTextBox, DescontosTextBox, ValorTotalTextBox, ValorIvaTextBox, Valor_Sem_RetencaoTextbox, Valor_RetencaoTextbox,
                                       ValorDescPPTextBox, GrandTotalTextBox, N_LinhasTextBox, Total_PCTextBox, Peso_TotalTextBox}
            For i As Integer = 0 To caixas.Length - 1
                ' A NULL column is shown as "0". Numbers are turned into text with the current
                ' culture's format.
                caixas(i).Text = If(IsDBNull(t.Rows(0)(i)), "0", t.Rows(0)(i).ToString)
                ' WriteValue pushes the new text into the bound row at once, so the binding source
                ' holds the stored totals without waiting for the box to be validated. Only the
                ' first binding of each box is written.
                If caixas(i).DataBindings.Count > 0 Then caixas(i).DataBindings(0).WriteValue()
            Next
        Catch ex As Exception
            BrirobexComponents.MessageBox.Show("Erro ao ler totais do documento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Finally
            If conn IsNot Nothing Then conn.Close()
        End Try
    End Sub

    ''' <summary>Reloads the document's lines and redraws the lines tree.</summary>
    Private Sub Carrega_Linhas(ByVal CodigoAuto As String)
        ' FillLinhasDoc replaces the DOCUMENTO_LN table's rows. The index and the tree are updated
        ' afterwards, in that order, from the reloaded rows.
        DOCUMENTO_LNTableAdapter.FillLinhasDoc(BrirobexDataSet.DOCUMENTO_LN, CodigoAuto)
        Actualiza_Indice_Linhas()
        Actualiza_Linhas()
    End Sub

    ''' <summary>Unit and total weight (and area from width x height in mm) of the line being edited.</summary>
    Private Sub Calcula_Peso()
        ' When the binding source has no current line, nothing is calculated.
        Dim linha As DataRowView = TryCast(DOCUMENTO_LNBindingSource.Current, DataRowView)
        If linha Is Nothing Then Exit Sub
        Dim qt As Decimal = DocNum(QuantidadeTextBox.Text)
        ' The product is taken from Vd1's selected value, not from the line row. An unknown
        ' product gives a weight of 0.
        Dim peso As Decimal = DocNum(DocScalar("SELECT Peso FROM PRODUTOS WHERE Codigo = @Codigo", "Erro ao ler peso do produto!", "@Codigo", Vd1.SelectedValue))
        linha("Peso_Unit") = peso
        ' A unit weight of 2.5 and a quantity of 4 give Peso_TL = 10.000, rounded to three
        ' decimals.
        linha("Peso_TL") = Math.Round(peso * qt, 3)
        ' Width and height are in mm, so dividing by 1,000,000 gives m². For example, 1200 x 800
        ' gives 0.960.
        Dim areaUnit As Decimal = Math.Round(DocNum(linha("Largura")) * DocNum(linha("Altura")) / 1000000D, 3)
        ' A zero area, for example when a dimension is missing, leaves Area_Unit and Area as they
        ' were.
        If areaUnit > 0 Then
            linha("Area_Unit") = areaUnit
            linha("Area") = Math.Round(areaUnit * qt, 3)
        End If
    End Sub

    ''' <summary>
    ''' Line price from the base price and the calculation mode (1 weight, 3 area, otherwise
    ''' quantity); the three discounts are taken off and VAT is worked out on the net total.
    ''' </summary>
    Private Sub CalcularPreco()
        Dim linha As DataRowView = TryCast(DOCUMENTO_LNBindingSource.Current, DataRowView)
        ' The quantity comes from the text box, not from the row. Mode 1 uses Peso_TL and mode 3
        ' uses Area, both as last set by Calcula_Peso, so Calcula_Peso must run first for a
        ' changed quantity to count.
        Dim qt As Decimal = DocNum(QuantidadeTextBox.Text)
        Dim medida As Decimal = qt
        ' Mode "2", an empty selection or any other value prices by quantity. Without a current
        ' line, every mode prices by quantity.
        Select Case If(MdCalcComboBox.SelectedValue, "").ToString
            Case "1" : If linha IsNot Nothing Then medida = DocNum(linha("Peso_TL"))
            Case "3" : If linha IsNot Nothing Then medida = DocNum(linha("Area"))
        End Select
        ' A price of 12.50 per unit of measure times an area of 2.880 gives a gross of 36.00.
        Dim bruto As Decimal = Math.Round(DocNum(Preco_M2TextBox.Text) * medida, 2, MidpointRounding.AwayFromZero)
        ' The three discounts are added, not compounded. On a gross of 36.00, discounts of 10 and
        ' 5 give 15 %, which is 5.40.
        Dim desconto As Decimal = Math.Round(bruto * (DocNum(Desconto_1TextBox.Text) + DocNum(Desconto_2TextBox.Text) + DocNum(Desconto_3TextBox.Text)) / 100, 2, MidpointRounding.AwayFromZero)
        ' The unit price is the gross divided by the quantity, before discounts, rounded to 4
        ' decimals. For example, 36.00 / 3 = 12.0000. A zero quantity gives 0 instead of dividing
        ' by zero.
        Preco_UnitTextBox.Text = If(qt <> 0, Math.Round(bruto / qt, 4), 0).ToString
        DescontosTextBox1.Text = desconto.ToString
        ' The net total is the gross less the discount. In the example, 36.00 - 5.40 = 30.60.
        Preco_TotalTextBox.Text = (bruto - desconto).ToString
        ' VAT is worked out on the net total. 30.60 at 23 % is 7.038, which rounds to 7.04.
        Valor_IvaTextBox.Text = Math.Round((bruto - desconto) * DocNum(Taxa_IvaTextBox.Text) / 100, 2, MidpointRounding.AwayFromZero).ToString
    End Sub

    ''' <summary>Fills an empty line description with the product's description.</summary>
    Private Sub Cria_Descricao_da_Linha(ByVal Linha As String)
        ' Only blank descriptions are touched, so text the user typed is kept. When no product
        ' matches Cod_Prod, the subquery is NULL and a blank description becomes NULL.
        DocExec("UPDATE DOCUMENTO_LN SET Descricao = (SELECT TOP 1 p.Descricao FROM PRODUTOS p WHERE p.Codigo = DOCUMENTO_LN.Cod_Prod) " &
                "WHERE Codigo_Auto = @Linha AND (Descricao IS NULL OR LTRIM(RTRIM(Descricao)) = '')", "Erro ao criar descrição da linha!", "@Linha", Linha)
    End Sub

    ''' <summary>Locks the line editing boxes once the line is saved.</summary>
    Private Sub DisableTXTs()
        ' Only these eight boxes are locked. Every other line field keeps its ReadOnly state.
        For Each caixa As TextBox In {QuantidadeTextBox, Preco_M2TextBox, Desconto_1TextBox, Desconto_2TextBox, Desconto_3TextBox, ReferenciaTextBox, DescricaoTextBox1, NotasTextBox}
            caixa.ReadOnly = True
        Next
    End Sub

    ''' <summary>Total quantity (pieces) of the document's lines.</summary>
    Private Function GetNumPC(ByVal CodigoAuto As String) As String
        ' The sum comes back as text. A document with no lines gives "0".
        Return DocTexto("SELECT ISNULL(SUM(Quantidade), 0) FROM DOCUMENTO_LN WHERE Codigo = @Id", "Erro ao contar peças do documento!", "@Id", CodigoAuto)
    End Function

    Private Function Total_Servicos(ByVal CodigoAuto As String) As Double
        ' The INNER JOIN restricts this total to lines whose product has Tipo 'S'. When there are
        ' no such lines, SUM is NULL, which reads as 0.
        Return CDbl(DocNum(DocScalar("SELECT SUM(dl.Preco_Total) FROM DOCUMENTO_LN dl INNER JOIN PRODUTOS p ON dl.Cod_Prod = p.Codigo WHERE dl.Codigo = @Id AND p.Tipo = 'S'",
                                     "Erro ao calcular total de serviços!", "@Id", CodigoAuto)))
    End Function

    Private Function Total_Produtos(ByVal CodigoAuto As String) As Double
        ' The LEFT JOIN with ISNULL(p.Tipo, 'P') counts lines with no matching product, or with a
        ' NULL Tipo, as products. Together with Total_Servicos, lines of both kinds are covered.
        Return CDbl(DocNum(DocScalar("SELECT SUM(dl.Preco_Total) FROM DOCUMENTO_LN dl LEFT OUTER JOIN PRODUTOS p ON dl.Cod_Prod = p.Codigo WHERE dl.Codigo = @Id AND ISNULL(p.Tipo, 'P') <> 'S'",
                                     "Erro ao calcular total de produtos!", "@Id", CodigoAuto)))
    End Function
#End Region

#Region "Produtos"
    Private Function Verifica_Codigo_Valido(ByVal CodProd As String) As Boolean
        ' A Nothing or empty code is rejected without querying the database.
        If String.IsNullOrEmpty(CodProd) Then Return False
        Return DocNum(DocScalar("SELECT COUNT(*) FROM PRODUTOS WHERE Codigo = @Codigo", "Erro ao verificar código de produto!", "@Codigo", CodProd)) > 0
    End Function

    Private Function Get_Descricao_Produto(ByVal CodProd As String) As String
        Return DocTexto("SELECT Descricao FROM PRODUTOS WHERE Codigo = @Codigo", "Erro ao ler descrição do produto!", "@Codigo", CodProd)
    End Function

    ''' <summary>Calculation mode of the product's price ("1" weight, "2" quantity, "3" area).</summary>
    Private Function GetModoCalculo(ByVal CodProd As String) As String
        ' The mode comes from the first price table row returned for the product. A product with
        ' no row, or a failed read, gets "2", which prices by quantity.
        Dim modo As String = DocTexto("SELECT TOP 1 MdCalculo FROM TBPRECOS_LN WHERE CodProduto = @Codigo", "Erro ao ler modo de cálculo!", "@Codigo", CodProd)
        Return If(modo.Length = 0, "2", modo)
    End Function

    ''' <summary>Unit of measure of a calculation mode (MODO_CALCULO.Unid).</summary>
    Private Function Get_UMedida(ByVal MdCalc As String) As String
        Return DocTexto("SELECT Unid FROM MODO_CALCULO WHERE Cod_Modo = @Modo", "Erro ao ler unidade de medida!", "@Modo", MdCalc)
    End Function

    ''' <summary>
    ''' Sale price for the customer: the customer's own price for the product while in force,
    ''' else the price in the customer's price table, else 0.
    ''' </summary>
    Private Function Get_Preco_Produto(ByVal CodProd As Object, ByVal CodCliente As String) As String
        ' Ordem 1 is the customer's own price, valid when a NULL start or end date leaves that
        ' side open. Ordem 2 is the price from the customer's price table. ORDER BY Ordem makes
        ' the customer price win. When neither exists, DocNum gives 0, and the decimal is returned
        ' as text in the current culture.
        Return DocNum(DocScalar("SELECT TOP 1 Preco FROM (SELECT 1 AS Ordem, pc.Preco FROM PRODUTOS_CLIENTES pc INNER JOIN CLIENTES c ON pc.CodCliente = c.Codigo " &
            "WHERE c.Codigo_Manual = @Cli AND pc.CodProduto = @Prod AND (pc.Data_Inicial IS NULL OR pc.Data_Inicial <= GETDATE()) AND (pc.Data_Final IS NULL OR pc.Data_Final >= GETDATE()) " &
            "UNION ALL SELECT 2, l.Preco FROM TBPRECOS_LN l INNER JOIN CLIENTES c ON l.Id_CB = c.Tb_Precos WHERE c.Codigo_Manual = @Cli AND l.CodProduto = @Prod) x ORDER BY Ordem",
            "Erro ao ler preço do produto!", "@Cli", CodCliente, "@Prod", If(CodProd, "").ToString)).ToString
    End Function

    ''' <summary>Latest purchase price of the product from the supplier; 0 when none.</summary>
    Private Function Get_Preco_Produto_Compra(ByVal CodProd As Object, ByVal CodFornecedor As String) As String
        ' The row with the latest PrecoData wins, so older prices for the same supplier are
        ' ignored.
        Return DocNum(DocScalar("SELECT TOP 1 PrecoValor FROM PRODUTOS_FORNECEDORES WHERE CodProduto = @Prod AND CodFornecedor = @Forn ORDER BY PrecoData DESC",
            "Erro ao ler preço de compra do produto!", "@Prod", If(CodProd, "").ToString, "@Forn", CodFornecedor)).ToString
    End Function

    ''' <summary>Adds the quantity to the product's label print count.</summary>
    Private Sub Quant_Etiquetas(ByVal CodProd As String, ByVal Quantidade As Integer)
        ' ISNULL makes the first addition start from 0. A NULL count plus 5 gives 5.
        DocExec("UPDATE PRODUTOS SET Quant_Etiq_Print = ISNULL(Quant_Etiq_Print, 0) + @Qt WHERE Codigo = @Codigo", "Erro ao registar quantidade de etiquetas!", "@Qt", Quantidade, "@Codigo", CodProd)
    End Sub

    Private Sub Reset_Quant_Etiquetas()
        ' There is no WHERE, so the count of every product is reset to 0.
        DocExec("UPDATE PRODUTOS SET Quant_Etiq_Print = 0", "Erro ao limpar quantidades de etiquetas!")
    End Sub
#End Region

#Region "Clientes e Fornecedores"
    ''' <summary>
    ''' Each getter here makes its own round trip by Codigo_Manual. An unknown code gives "" after
    ''' the error check.
    ''' </summary>
    Private Function GetNomeCliente(ByVal Cod As String) As String
        Return DocTexto("SELECT Nome_Cliente FROM CLIENTES WHERE Codigo_Manual = @Codigo", "Erro ao ler dados do cliente!", "@Codigo", Cod)
    End Function
    Private Function GetMoradaCliente(ByVal Cod As String) As String
        Return DocTexto("SELECT Morada FROM CLIENTES WHERE Codigo_Manual = @Codigo", "Erro ao ler dados do cliente!", "@Codigo", Cod)
    End Function
    Private Function GetLocalidadeCliente(ByVal Cod As String) As String
        Return DocTexto("SELECT Localidade FROM CLIENTES WHERE Codigo_Manual = @Codigo", "Erro ao ler dados do cliente!", "@Codigo", Cod)
    End Function
    Private Function GetCodPostalCliente(ByVal Cod As String) As String
        Return DocTexto("SELECT Cod_Postal FROM CLIENTES WHERE Codigo_Manual = @Codigo", "Erro ao ler dados do cliente!", "@Codigo", Cod)
    End Function
    Private Function GetCidadeCliente(ByVal Cod As String) As String
        Return DocTexto("SELECT Cidade FROM CLIENTES WHERE Codigo_Manual = @Codigo", "Erro ao ler dados do cliente!", "@Codigo", Cod)
    End Function
    Private Function GetPaisCliente(ByVal Cod As String) As String
        Return DocTexto("SELECT Pais FROM CLIENTES WHERE Codigo_Manual = @Codigo", "Erro ao ler dados do cliente!", "@Codigo", Cod)
    End Function
    Private Function GetNIFCliente(ByVal Cod As String) As String
        Return DocTexto("SELECT NIF FROM CLIENTES WHERE Codigo_Manual = @Codigo", "Erro ao ler dados do cliente!", "@Codigo", Cod)
    End Function

    Private Function GetNomeFornecedor(ByVal Cod As String) As String
        Return DocTexto("SELECT Nome FROM FORNECEDORES WHERE Codigo_Manual = @Codigo", "Erro ao ler dados do fornecedor!", "@Codigo", Cod)
    End Function
    Private Function GetMoradaFornecedor(ByVal Cod As String) As String
        Return DocTexto("SELECT Morada FROM FORNECEDORES WHERE Codigo_Manual = @Codigo", "Erro ao ler dados do fornecedor!", "@Codigo", Cod)
    End Function
    Private Function GetLocalidadeFornecedor(ByVal Cod As String) As String
        Return DocTexto("SELECT Localidade FROM FORNECEDORES WHERE Codigo_Manual = @Codigo", "Erro ao ler dados do fornecedor!", "@Codigo", Cod)
    End Function
    Private Function GetCodPostalFornecedor(ByVal Cod As String) As String
        Return DocTexto("SELECT Cod_Postal FROM FORNECEDORES WHERE Codigo_Manual = @Codigo", "Erro ao ler dados do fornecedor!", "@Codigo", Cod)
    End Function
    Private Function GetCidadeFornecedor(ByVal Cod As String) As String
        Return DocTexto("SELECT Cidade FROM FORNECEDORES WHERE Codigo_Manual = @Codigo", "Erro ao ler dados do fornecedor!", "@Codigo", Cod)
    End Function
    Private Function GetPaisFornecedor(ByVal Cod As String) As String
        Return DocTexto("SELECT Pais FROM FORNECEDORES WHERE Codigo_Manual = @Codigo", "Erro ao ler dados do fornecedor!", "@Codigo", Cod)
    End Function
    Private Function GetNIFFornecedor(ByVal Cod As String) As String
        Return DocTexto("SELECT NIF FROM FORNECEDORES WHERE Codigo_Manual = @Codigo", "Erro ao ler dados do fornecedor!", "@Codigo", Cod)
    End Function

    ''' <summary>Customer type; "4" means blocked.</summary>
    Private Function Verifica_Cliente_Bloqueado(ByVal CodCliente As String) As String
        ' The type is returned as text, and callers compare it with "4". An unknown customer gives
        ' "".
        Return DocTexto("SELECT TIPO_CLIENTE FROM CLIENTES WHERE CODIGO_MANUAL = @Codigo", "Erro ao verificar tipo de cliente!", "@Codigo", CodCliente)
    End Function

    ''' <summary>Blocks the customer (type 4) after the credit limit was exceeded.</summary>
    Private Sub Actualiza_Tipo_Cliente(ByVal CodCliente As String)
        ' No limit is checked here. The caller decides when the limit was exceeded.
        DocExec("UPDATE CLIENTES SET TIPO_CLIENTE = 4 WHERE CODIGO_MANUAL = @Codigo", "Erro ao bloquear cliente!", "@Codigo", CodCliente)
    End Sub

    Private Function Get_Limite_Credito_Cliente(ByVal CodCliente As String) As Decimal
        ' A NULL limit or an unknown customer gives 0.
        Return DocNum(DocScalar("SELECT Limite_Credito FROM CLIENTES WHERE Codigo_Manual = @Codigo", "Erro ao verificar limite de crédito!", "@Codigo", CodCliente))
    End Function

    ''' <summary>Customer's debt: pending value of issued invoices and debit notes less pending credit notes.</summary>
    Private Function Get_Limite_Debitos_Cliente(ByVal CodCliente As String) As Decimal
        ' Credit note types 11 and 34 subtract. Pending values of 500.00 on an invoice and 120.00
        ' on a credit note give 380.00. A NULL InvoiceStatus makes "<> 'A'" unknown in SQL, so
        ' such documents are left out. No matching documents gives 0.
        Return DocNum(DocScalar("SELECT SUM(CASE WHEN Tipo_Doc IN (11, 34) THEN -VPendente ELSE VPendente END) FROM DOCUMENTO_CB WHERE Cod_Cliente = @Codigo " &
                                "AND Tipo_Doc IN (1, 10, 11, 13, 33, 34) AND Emitir = 1 AND InvoiceStatus <> 'A' AND ISNULL(Liquidado, 0) = 0",
                                "Erro ao verificar débitos do cliente!", "@Codigo", CodCliente))
    End Function

    ''' <summary>Issued, unpaid invoices, debit notes and simplified invoices past their due date.</summary>
    Private Function Verifica_Recibos_Atrasados(ByVal CodCliente As String) As Integer
        ' Liquidado = 0 has no ISNULL, so documents with a NULL Liquidado are not counted. The
        ' comparison with GETDATE includes the time of day.
        Return CInt(DocNum(DocScalar("SELECT COUNT(*) FROM DOCUMENTO_CB WHERE Cod_Cliente = @Codigo AND Liquidado = 0 AND Tipo_Doc IN ('1','10','13') AND Emitir = 1 AND DataVencimento < GETDATE()",
                                     "Erro ao verificar recibos em atraso!", "@Codigo", CodCliente)))
    End Function
#End Region

#Region "Recibos"
    ''' <summary>True when the invoice is already settled.</summary>
    Private Function Verifica_Recibo_Pago(ByVal CodDoc As String) As Boolean
        ' ISNULL turns a NULL Liquidado into 0, so NULL means not settled. A missing document also
        ' gives False.
        Dim valor As Object = DocScalar("SELECT ISNULL(Liquidado, 0) FROM DOCUMENTO_CB WHERE Codigo = @Codigo", "Erro ao verificar pagamento do documento!", "@Codigo", CodDoc)
        Return valor IsNot Nothing AndAlso CBool(valor)
    End Function

    ''' <summary>Number of (partial) payments of the invoice in payments that are not cancelled.</summary>
    Private Function Verifica_Sub_Recibo_Pago(ByVal CodDoc As String) As Integer
        ' A payment header with NULL PaymentStatus counts as not cancelled. The count covers every
        ' payment line that names this invoice.
        Return CInt(DocNum(DocScalar("SELECT COUNT(*) FROM PAGAMENTO_AUTO_CLI_LN ln INNER JOIN PAGAMENTO_AUTO_CLI_CB cb ON ln.Codigo = cb.Codigo_Auto " &
                                     "WHERE ln.Cod_Recibo = @Codigo AND ISNULL(cb.PaymentStatus, '') <> 'A'", "Erro ao verificar pagamentos do documento!", "@Codigo", CodDoc)))
    End Function

    ''' <summary>Cancels a customer receipt by marking it paid, not pending and with no debt.</summary>
    Private Sub Anula_Recibo(ByVal CodigoRecibo As String)
        ' A Nothing code is sent as "". The receipt's lines are left untouched.
        DocExec("UPDATE RECIBOS_CB SET PAGO = 1, PENDENTE = 0, VALOR_DIVIDA = 0 WHERE CODIGO = @CODIGO", "Erro ao anular recibo!", "@CODIGO", If(CodigoRecibo, String.Empty))
    End Sub

    Private Sub Apagar_Recibo(ByVal CodigoRecibo As String)
        ' The lines are deleted before the header, and both deletes are in DocExec's single
        ' transaction.
        DocExec("DELETE FROM RECIBOS_LN WHERE CODIGO = @CODIGO; DELETE FROM RECIBOS_CB WHERE CODIGO = @CODIGO", "Erro ao apagar recibo!", "@CODIGO", If(CodigoRecibo, String.Empty))
    End Sub
#End Region

#Region "Configurações e códigos"
    ''' <summary>The certification module flag kept in the MODULOS row (Configuracoes' modules).</summary>
    Private Function Get_Modulo_Certificacao_Abril_2012() As Boolean
        ' TOP 1 without ORDER BY reads the first Modulos row returned. A NULL value or a failure
        ' gives False.
        Dim valor As Object = DocScalar("SELECT TOP 1 CertificacaoAbril2012 FROM Modulos", "Erro ao verificar módulos!")
        Return valor IsNot Nothing AndAlso CBool(valor)
    End Function

    ''' <summary>Stored (encrypted) security code of an option; SimpleCrypt("NADA") means none.</summary>
    Private Function GetOptionPWD(ByVal Opcao As String) As String
        ' Only "LimiteCredito" reads a stored code. Any other option name gets the fixed value
        ' SimpleCrypt("NADA").
        Select Case Opcao
            Case "LimiteCredito"
                Return DocTexto("SELECT CREDITPASS FROM CONFIGURACOES", "Erro ao verificar código de segurança!")
            Case Else
                Return SimpleCrypt("NADA")
        End Select
    End Function

    ''' <summary>True when the typed code matches the unlock code (CONFIGURACOES.DESBLOQUEAR).</summary>
    Private Function Verifica_Sec_Code(ByVal Codigo As String) As Boolean
        Dim guardado As String = DocTexto("SELECT DESBLOQUEAR FROM CONFIGURACOES", "Erro ao verificar código de segurança!")
        ' The typed code is encrypted with SimpleCrypt and compared with the stored text. A
        ' Nothing or empty entry is refused before any comparison.
        Return Not String.IsNullOrEmpty(Codigo) AndAlso SimpleCrypt(Codigo) = guardado
    End Function

    Private Function GetNCopiasDoc(ByVal TipoDoc As String) As Integer
        ' A NULL count or an unknown type gives 0 copies. Imprime_Ordens raises that to 1.
        Return CInt(DocNum(DocScalar("SELECT NCOPIAS FROM TIPOS_DOCUMENTOS WHERE CODIGO = @Codigo", "Erro ao verificar número de cópias do documento!", "@Codigo", If(TipoDoc, String.Empty))))
    End Function

    Private Function GetAbrevDocumento(ByVal TipoDoc As String) As String
        Return DocTexto("SELECT ABREVIATURA FROM TIPOS_DOCUMENTOS WHERE CODIGO = @Codigo", "Erro ao verificar abreviatura do tipo de documento!", "@Codigo", If(TipoDoc, String.Empty))
    End Function

    Private Function Get_Bloqueia_Cliente_Auto() As Boolean
        Return DocConfig("BloqCliAutoLmCredito")
    End Function

    Private Function Get_FS_Paga_por_Defeito() As Boolean
        Return DocConfig("FS_Paga")
    End Function

    Private Function Verifica_Impressao_Seccao() As Boolean
        Return DocConfig("PrintDocSeccao")
    End Function

    Private Function Verifica_Descontos_Totais() As Boolean
        Return DocConfig("DescontosTotais")
    End Function

    ''' <summary>"Save in progress" flag shared by every workstation (CONFIGURACOES.GRAVACURSO).</summary>
    Private Function Verifica_Gravacao_Curso() As Boolean
        ' This read is silent, so a failure reads as "no save in progress".
        Dim valor As Object = DocScalar("SELECT GRAVACURSO FROM CONFIGURACOES", "")
        Return valor IsNot Nothing AndAlso CBool(valor)
    End Function

    Private Sub Set_Gravacao_Curso_True()
        ' There is no WHERE, so every CONFIGURACOES row is flagged. The caller must pair this with
        ' Set_Gravacao_Curso_False, or the flag stays set for every workstation.
        DocExec("UPDATE CONFIGURACOES SET GRAVACURSO = 1", "Erro ao marcar gravação em curso!")
    End Sub

    Private Sub Set_Gravacao_Curso_False()
        DocExec("UPDATE CONFIGURACOES SET GRAVACURSO = 0", "Erro ao desmarcar gravação em curso!")
    End Sub
#End Region

#Region "Impressão"
    ''' <summary>
    ''' Prints the report last prepared on this form with the given number of copies (the print
    ''' dialog still lets the user change them), then marks the selected document as printed.
    ''' </summary>
    Private Sub Imprime_Ordens(ByVal TipoDoc As String, ByVal Logo As String, ByVal NCopias As Integer, ByVal TipoDocLabel As String)
        ' Report holds the last report this form prepared. Without one, nothing is printed or
        ' marked.
        If Report Is Nothing Then
            BrirobexComponents.MessageBox.Show("Não existe documento para imprimir!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Report.PrintSettings.ShowDialog = True
        ' Math.Max turns 0 or a negative copy count into 1.
        Report.PrintSettings.Copies = Math.Max(NCopias, 1)
        Report.Print()
        ' The code marked as printed is taken from grid row Nrow, the index the filter handlers
        ' keep. Nrow must therefore point at the document the report shows. Verifica_Doc_Impresso
        ' later reads that flag back.
        If DOCUMENTO_CBDataGridView.RowCount > 0 Then
            DocExec("UPDATE DOCUMENTO_CB SET OPRINTED = 1 WHERE Codigo = @Codigo", "Erro ao marcar documento como impresso!",
                    "@Codigo", DOCUMENTO_CBDataGridView.Rows(Nrow).Cells("CodDoc").Value.ToString)
        End If
    End Sub
#End Region

End Class
