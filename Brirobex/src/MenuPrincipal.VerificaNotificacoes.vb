' Data-access helpers for the main menu form that read and write notification bookkeeping in the
' CONFIGURACOES table, and that count pending items such as low-stock products, cheques to deposit
' or cash, and letras falling due. Every method opens its own SqlConnection from
' My.Settings.BrirobexConnectionString, runs one or two text commands, closes the connection in
' Finally and returns a plain value, and no fields are shared. Reader and writer pairs work on the
' same columns, for example COBRADIARIO, COBRASEMANAL and NOTIFICALETRAS. Failures are reported
' with a message box and swallowed, so callers receive a default value instead of an exception.
Imports System.Data.SqlClient
Imports BrirobexComponents
Partial Public Class MenuPrincipal
    Inherits DevComponents.DotNetBar.Office2007Form

#Region "Cobranca e Contas Correntes"

    ''' <summary>
    ''' Returns the stored COBRADIARIO value as a string, typed Object because the function has no
    ''' As clause. A caller can tell three cases apart: the literal text "NULL" when the column is
    ''' NULL, String.Empty when the query failed, and Nothing when CONFIGURACOES has no rows,
    ''' because ExecuteScalar then returns Nothing.
    ''' </summary>
    Public Function Verifica_Data_Cobra_Diario()

        Dim sqlCon As SqlConnection = Nothing
        Dim DataUltima As String = String.Empty
        Dim SQLString As String = My.Settings.BrirobexConnectionString

        Try
            sqlCon = New SqlConnection(SQLString)
            Dim sqlCmdSelect As New SqlCommand
            With sqlCmdSelect
                .CommandType = CommandType.Text
                ' There is no WHERE clause, so if the table has several rows ExecuteScalar keeps
                ' the first column of the first row returned.
                .CommandText = "SELECT isnull(COBRADIARIO,'NULL') FROM CONFIGURACOES"
                .Connection = sqlCon
            End With
            sqlCon.Open()
            DataUltima = sqlCmdSelect.ExecuteScalar()

        Catch ex As Exception
            BrirobexComponents.MessageBox.Show("Erro ao verificar data de ultima notificação de cobranças diárias!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            sqlCon.Close()
        End Try

        Return DataUltima

    End Function
    ''' <summary>
    ''' Same contract as Verifica_Data_Cobra_Diario but reads COBRASEMANAL, the column that
    ''' Actualiza_Data_Cobra_Mensal writes: the text "NULL" for a null column and String.Empty after
    ''' an error.
    ''' </summary>
    Public Function Verifica_Data_Cobra_Mensal()

        Dim sqlCon As SqlConnection = Nothing
        Dim DataUltima As String = String.Empty
        Dim SQLString As String = My.Settings.BrirobexConnectionString

        Try
            sqlCon = New SqlConnection(SQLString)
            Dim sqlCmdSelect As New SqlCommand
            With sqlCmdSelect
                .CommandType = CommandType.Text
                .CommandText = "SELECT isnull(COBRASEMANAL,'NULL') FROM CONFIGURACOES"
                .Connection = sqlCon
            End With
            sqlCon.Open()
            DataUltima = sqlCmdSelect.ExecuteScalar()

        Catch ex As Exception
            BrirobexComponents.MessageBox.Show("Erro ao verificar data de ultima notificação de cobranças mensais!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            sqlCon.Close()
        End Try

        Return DataUltima

    End Function
    ''' <summary>
    ''' Writes DataActual unchanged into NOTIFICACHEQUES. The UPDATE has no WHERE clause, so every
    ''' row of CONFIGURACOES receives the value. The return is the affected-row count from
    ''' ExecuteNonQuery converted to a string, for example "1" with a single configuration row, or
    ''' String.Empty if the update failed.
    ''' </summary>
    Public Function Actualiza_Data_Notifica_Cheques(ByVal DataActual As String)

        Dim sqlCon As SqlConnection = Nothing
        Dim DataUltima As String = String.Empty
        Dim SQLString As String = My.Settings.BrirobexConnectionString

        Try
            sqlCon = New SqlConnection(SQLString)
            Dim sqlCmdUpdate As New SqlCommand
            With sqlCmdUpdate

                .CommandType = CommandType.Text
                .CommandText = "UPDATE CONFIGURACOES SET NOTIFICACHEQUES = @DataActual"
                .Parameters.AddWithValue("@DataActual", DataActual)
                .Connection = sqlCon

            End With

            sqlCon.Open()
            DataUltima = sqlCmdUpdate.ExecuteNonQuery

        Catch ex As Exception
            BrirobexComponents.MessageBox.Show("Erro ao actualizar data de ultima notificação de cheques a depositar!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

        Finally
            sqlCon.Close()
        End Try

        Return DataUltima

    End Function
    ''' <summary>
    ''' Stores only the first ten characters of DataActual in COBRADIARIO, which is the value
    ''' Verifica_Data_Cobra_Diario later reads back.
    ''' </summary>
    Public Function Actualiza_Data_Cobra_Diario(ByVal DataActual As String)

        Dim sqlCon As SqlConnection = Nothing
        Dim DataUltima As String = String.Empty
        Dim SQLString As String = My.Settings.BrirobexConnectionString

        Try
            sqlCon = New SqlConnection(SQLString)
            Dim sqlCmdUpdate As New SqlCommand
            With sqlCmdUpdate

                .CommandType = CommandType.Text
                .CommandText = "UPDATE CONFIGURACOES SET COBRADIARIO = @DataActual"
                ' Substring(0, 10) trims a "dd-MM-yyyy HH:mm:ss" style string to its "dd-MM-yyyy"
                ' part. A string shorter than ten characters makes Substring throw
                ' ArgumentOutOfRangeException inside the Try, so the message box appears and
                ' String.Empty is returned.
                .Parameters.AddWithValue("@DataActual", DataActual.Substring(0, 10))
                .Connection = sqlCon

            End With

            sqlCon.Open()
            DataUltima = sqlCmdUpdate.ExecuteNonQuery

        Catch ex As Exception
            BrirobexComponents.MessageBox.Show("Erro ao actualizar data de ultima notificação de cobrança diária!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

        Finally
            sqlCon.Close()
        End Try

        Return DataUltima

    End Function
    ''' <summary>
    ''' Mirrors Actualiza_Data_Cobra_Diario for COBRASEMANAL, the column Verifica_Data_Cobra_Mensal
    ''' reads, with the same ten-character trim, update of every row and row-count return.
    ''' </summary>
    Public Function Actualiza_Data_Cobra_Mensal(ByVal DataActual As String)

        Dim sqlCon As SqlConnection = Nothing
        Dim DataUltima As String = String.Empty
        Dim SQLString As String = My.Settings.BrirobexConnectionString

        Try
            sqlCon = New SqlConnection(SQLString)
            Dim sqlCmdUpdate As New SqlCommand
            With sqlCmdUpdate

                .CommandType = CommandType.Text
                .CommandText = "UPDATE CONFIGURACOES SET COBRASEMANAL = @DataActual"
                .Parameters.AddWithValue("@DataActual", DataActual.Substring(0, 10))
                .Connection = sqlCon

            End With

            sqlCon.Open()
            DataUltima = sqlCmdUpdate.ExecuteNonQuery

        Catch ex As Exception
            BrirobexComponents.MessageBox.Show("Erro ao actualizar data de ultima notificação de cobrança mensal!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

        Finally
            sqlCon.Close()
        End Try

        Return DataUltima

    End Function

    ''' <summary>
    ''' Reads the CobrancasDiarias setting and returns it as Boolean.
    ''' </summary>
    Public Function Verifica_Notifica_Cobranca_Diaria()

        Dim sqlCon As SqlConnection = Nothing
        Dim Actualiza As Boolean = False
        Dim SQLString As String = My.Settings.BrirobexConnectionString

        Try
            sqlCon = New SqlConnection(SQLString)
            Dim sqlCmdSelect As New SqlCommand
            With sqlCmdSelect
                .CommandType = CommandType.Text
                .CommandText = "SELECT CobrancasDiarias FROM CONFIGURACOES"
                .Connection = sqlCon
            End With
            sqlCon.Open()
            ' The scalar is converted implicitly to Boolean. With no rows ExecuteScalar gives
            ' Nothing, which becomes False. A NULL value cannot convert, so the exception path
            ' shows the message and the initial False is returned.
            Actualiza = sqlCmdSelect.ExecuteScalar()

        Catch ex As Exception
            BrirobexComponents.MessageBox.Show("Erro ao verificar se envia notificações diárias de cobrança!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            sqlCon.Close()
        End Try

        Return Actualiza

    End Function
    ''' <summary>
    ''' Same as Verifica_Notifica_Cobranca_Diaria but for the CobrancasSemanais setting, and False
    ''' is returned on error or when no row exists.
    ''' </summary>
    Public Function Verifica_Notifica_Cobranca_Mensal()

        Dim sqlCon As SqlConnection = Nothing
        Dim Actualiza As Boolean = False
        Dim SQLString As String = My.Settings.BrirobexConnectionString

        Try
            sqlCon = New SqlConnection(SQLString)
            Dim sqlCmdSelect As New SqlCommand
            With sqlCmdSelect
                .CommandType = CommandType.Text
                .CommandText = "SELECT CobrancasSemanais FROM CONFIGURACOES"
                .Connection = sqlCon
            End With
            sqlCon.Open()
            Actualiza = sqlCmdSelect.ExecuteScalar()

        Catch ex As Exception
            BrirobexComponents.MessageBox.Show("Erro ao verificar se envia notificações mensais de cobrança!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            sqlCon.Close()

        End Try
        Return Actualiza

    End Function
    ''' <summary>
    ''' Reads NOTIFICALETRAS with the same contract as the cobrança date readers: the text "NULL"
    ''' for a null column and String.Empty on failure. Its writer is Actualiza_Data_Notifica_Letras.
    ''' </summary>
    Public Function Verifica_Data_Notifica_Letras()

        Dim sqlCon As SqlConnection = Nothing
        Dim DataUltima As String = String.Empty
        Dim SQLString As String = My.Settings.BrirobexConnectionString

        Try
            sqlCon = New SqlConnection(SQLString)
            Dim sqlCmdSelect As New SqlCommand
            With sqlCmdSelect
                .CommandType = CommandType.Text
                .CommandText = "SELECT ISNULL(NOTIFICALETRAS,'NULL') FROM CONFIGURACOES"
                .Connection = sqlCon
            End With
            sqlCon.Open()
            DataUltima = sqlCmdSelect.ExecuteScalar()

        Catch ex As Exception
            BrirobexComponents.MessageBox.Show("Erro ao verificar data de ultima notificação de letras a vencer!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            sqlCon.Close()
        End Try

        Return DataUltima

    End Function

    ''' <summary>
    ''' Writes DataActual into NOTIFICALETRAS of every CONFIGURACOES row without trimming, unlike
    ''' the cobrança writers, so whatever format the caller passes is what
    ''' Verifica_Data_Notifica_Letras later returns. Returns the affected-row count as a string, or
    ''' String.Empty on failure.
    ''' </summary>
    Public Function Actualiza_Data_Notifica_Letras(ByVal DataActual As String)

        Dim sqlCon As SqlConnection = Nothing
        Dim DataUltima As String = String.Empty
        Dim SQLString As String = My.Settings.BrirobexConnectionString

        Try
            sqlCon = New SqlConnection(SQLString)
            Dim sqlCmdUpdate As New SqlCommand
            With sqlCmdUpdate

                .CommandType = CommandType.Text
                .CommandText = "UPDATE CONFIGURACOES SET NOTIFICALETRAS = @DataActual"
                .Parameters.AddWithValue("@DataActual", DataActual)
                .Connection = sqlCon

            End With

            sqlCon.Open()
            DataUltima = sqlCmdUpdate.ExecuteNonQuery

        Catch ex As Exception
            BrirobexComponents.MessageBox.Show("Erro ao actualizar data de ultima notificação de letras a vencer!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

        Finally
            sqlCon.Close()
        End Try

        Return DataUltima

    End Function

#End Region

#Region "Verifica existencia de resultados para cada área"

    ''' <summary>
    ''' Verifica nome da empresa
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Verifica_Empresa()

        ' Receives COMPANYNAME from the EMPRESA table. It stays String.Empty if the query fails
        ' and becomes Nothing if EMPRESA has no rows.
        Dim sqlCon As SqlConnection = Nothing
        Dim cResult As String = String.Empty
        Dim SQLString As String = My.Settings.BrirobexConnectionString

        Try
            sqlCon = New SqlConnection(SQLString)
            Dim sqlCmdSelect As New SqlCommand
            With sqlCmdSelect
                .CommandType = CommandType.Text
                .CommandText = "SELECT COMPANYNAME FROM EMPRESA"
                .Connection = sqlCon
            End With

            sqlCon.Open()
            cResult = sqlCmdSelect.ExecuteScalar()

        Catch ex As Exception
            BrirobexComponents.MessageBox.Show("Erro ao empresa actual!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

        Finally
            sqlCon.Close()
        End Try

        Return cResult

    End Function

    ''' <summary>
    ''' Verifica pasta onde gravar ficheiros de emails
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Verifica_Pasta_Gravar_Email()

        ' Receives the folder path stored in PASTA_EMAILS_ENVIADOS.
        Dim sqlCon As SqlConnection = Nothing
        Dim cResult As String = String.Empty
        Dim SQLString As String = My.Settings.BrirobexConnectionString

        Try
            sqlCon = New SqlConnection(SQLString)
            Dim sqlCmdSelect As New SqlCommand
            With sqlCmdSelect
                .CommandType = CommandType.Text
                .CommandText = "SELECT PASTA_EMAILS_ENVIADOS FROM CONFIGURACOES"
                .Connection = sqlCon
            End With

            sqlCon.Open()
            cResult = sqlCmdSelect.ExecuteScalar()

        Catch ex As Exception
            BrirobexComponents.MessageBox.Show("Erro ao verificar pasta onde gravar emails enviados!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            ' Unlike the other readers, a failure does not leave the empty default: the path falls
            ' back to the fixed folder C:\Brirobex, so callers still receive a folder path.
            cResult = "C:\Brirobex"
        Finally
            sqlCon.Close()
        End Try
        Return cResult

    End Function
    ''' <summary>
    ''' Verifica artigos que estão em Stock minimo
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function Verifica_Artigos_Stock_Minimo()

        ' The count of visible products at or under their minimum stock is returned as Integer. It
        ' stays 0 when the query fails, which the return value cannot distinguish from a real
        ' count of zero. For example, EXISTENCIAS 3 with EXISTEN_MIN 5 is counted, EXISTENCIAS 6
        ' with EXISTEN_MIN 5 is not, and a product with VISIVEL other than 1 is never counted.
        Dim sqlCon As SqlConnection = Nothing
        Dim NumMinimo As Integer = 0

        Dim SQLString As String = My.Settings.BrirobexConnectionString
        Try
            sqlCon = New SqlConnection(SQLString)
            Dim sqlCmdSelect As New SqlCommand
            With sqlCmdSelect
                .CommandType = CommandType.Text
                ' Counts visible products whose stock is negative, zero, or at or below
                ' EXISTEN_MIN. The first two conditions are the same as EXISTENCIAS <= 0.
                .CommandText = "SELECT COUNT(*) FROM PRODUTOS WHERE (EXISTENCIAS < 0 AND VISIVEL = 1) OR (EXISTENCIAS = 0 AND VISIVEL = 1) OR (EXISTENCIAS <= EXISTEN_MIN AND VISIVEL = 1)"
                .Connection = sqlCon
            End With
            sqlCon.Open()
            NumMinimo = sqlCmdSelect.ExecuteScalar()
        Catch ex As Exception
            BrirobexComponents.MessageBox.Show("Erro ao verificar artigos em stock minimo!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            sqlCon.Close()
        End Try

        Return NumMinimo

    End Function
    ''' <summary>
    ''' Verifica existencia de cheques
    ''' a depositar amanha
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function Verifica_Cheques_Depositar_Amanha(ByVal DataActual As String)

        ' Counts undeposited cheques in PAGAMENTO_AUTO_CLI_CB dated exactly DataActual. The method
        ' does no date arithmetic, so the caller must already pass the next day's date as
        ' dd-mm-yyyy text. The count comes back as a string, "0" when none match, and String.Empty
        ' on failure.
        Dim sqlCon As SqlConnection = Nothing
        Dim ExisteCheque As String = String.Empty
        Dim SQLString As String = My.Settings.BrirobexConnectionString

        Try
            sqlCon = New SqlConnection(SQLString)
            Dim sqlCmdSelect As New SqlCommand
            With sqlCmdSelect
                .CommandType = CommandType.Text
                ' Style 105 parses the parameter as dd-mm-yyyy and yields midnight of that day, so
                ' the equality only matches DataCheque values with no time part. PaymentStatus <>
                ' 'A' also leaves out rows whose status is NULL, since the comparison is then
                ' unknown.
                .CommandText = "SELECT COUNT(*) FROM PAGAMENTO_AUTO_CLI_CB WHERE PaymentStatus <> 'A' AND (Cheque = 1) AND Depositado = 0 and DataCheque = CONVERT(SMALLDATETIME, @DataActual, 105)"
                .Parameters.AddWithValue("@DataActual", DataActual)
                .Connection = sqlCon
            End With

            sqlCon.Open()
            ExisteCheque = sqlCmdSelect.ExecuteScalar()

        Catch ex As Exception
            BrirobexComponents.MessageBox.Show("Erro ao verificar existencia de cheques a depositar amanhã!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

        Finally
            sqlCon.Close()

        End Try
        Return ExisteCheque

    End Function
    ''' <summary>
    ''' Verifica existencia de cheques
    ''' a depositar hoje
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function Verifica_Cheques_Depositar_DiaActual(ByVal DataActual As String)

        ' Counts undeposited cheques in PAGAMENTO_AUTO_CLI_CB dated on or before DataActual, not
        ' only those of the day itself, and returns the count as a string.
        Dim sqlCon As SqlConnection = Nothing
        Dim sqlCmdSelect As SqlCommand
        Dim ExisteCheque As String = String.Empty
        Dim SQLString As String = My.Settings.BrirobexConnectionString

        Try
            sqlCon = New SqlConnection(SQLString)
            sqlCmdSelect = New SqlCommand
            With sqlCmdSelect
                .CommandType = CommandType.Text
                ' The two OR branches differ only in < versus =, so together they mean DataCheque
                ' <= the parsed date. With DataActual as today, a cheque dated three days ago and
                ' still not deposited is counted along with today's cheques.
                .CommandText = "SELECT COUNT(*) FROM PAGAMENTO_AUTO_CLI_CB WHERE PaymentStatus <> 'A' AND (((Cheque = 1) AND Depositado = 0 and DataCheque < CONVERT(SMALLDATETIME, @DataActual, 105)) or ((Cheque = 1) AND Depositado = 0 and DataCheque = CONVERT(SMALLDATETIME, @DataActual, 105)))"
                .Parameters.AddWithValue("@DataActual", DataActual)
                .Connection = sqlCon
            End With

            sqlCon.Open()
            ExisteCheque = sqlCmdSelect.ExecuteScalar()

        Catch ex As Exception
            BrirobexComponents.MessageBox.Show("Erro ao verificar existencia de cheques a depositar hoje!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

        Finally
            sqlCon.Close()

        End Try
        Return ExisteCheque

    End Function

    ''' <summary>
    ''' Verifica existencia de cheques
    ''' a descontar hoje
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function Verifica_Cheques_Descontar_DiaActual(ByVal DataActual As String)

        ' Counts cheques in PAGAMENTO_AUTO_FORN_CB dated exactly DataActual, given as dd-mm-yyyy.
        ' Unlike the PAGAMENTO_AUTO_CLI_CB queries there is no status or deposited filter, so
        ' every cheque row for that day counts. The result is returned as a string, or
        ' String.Empty on failure.
        Dim sqlCon As SqlConnection = Nothing
        Dim ExisteCheque As String = String.Empty
        Dim SQLString As String = My.Settings.BrirobexConnectionString

        Try
            sqlCon = New SqlConnection(SQLString)
            Dim sqlCmdSelect As New SqlCommand
            With sqlCmdSelect
                .CommandType = CommandType.Text
                .CommandText = "SELECT COUNT(*) FROM PAGAMENTO_AUTO_FORN_CB WHERE (Cheque = 1) AND DataCheque = CONVERT(SMALLDATETIME, @DataActual, 105)"
                .Parameters.AddWithValue("@DataActual", DataActual)
                .Connection = sqlCon
            End With

            sqlCon.Open()
            ExisteCheque = sqlCmdSelect.ExecuteScalar()

        Catch ex As Exception
            BrirobexComponents.MessageBox.Show("Erro ao verificar existencia de cheques a descontar hoje!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

        Finally
            sqlCon.Close()

        End Try
        Return ExisteCheque

    End Function
    ''' <summary>
    ''' Verifica existencia de cheques
    ''' a descontar amanha
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function Verifica_Cheques_Descontar_Amanha(ByVal DataActual As String)

        ' The next day is computed here on the client. CDate parses DataActual using the current
        ' culture, and AddDays(1) rolls over month and year ends, so the last day of a month
        ' becomes day 1 of the next. CDate runs before the Try, so an unparsable DataActual raises
        ' to the caller instead of showing the message box.
        Dim Int_DataActual As DateTime = CDate(DataActual).AddDays(1)

        ' Day and month are zero-padded to build dd-mm-yyyy text for CONVERT style 105; day 5 and
        ' month 3 give "05-03-" followed by the four-digit year.
        Dim dia As String = Int_DataActual.Day.ToString

        If dia.Length = 1 Then
            dia = "0" & dia
        End If

        Dim Mes As String = Int_DataActual.Month.ToString

        If Mes.Length = 1 Then
            Mes = "0" & Mes
        End If

        Dim D_Amanha As String = dia & "-" & Mes & "-" & Int_DataActual.Year.ToString

        Dim sqlCon As SqlConnection = Nothing
        Dim ExisteCheque As String = String.Empty
        Dim SQLString As String = My.Settings.BrirobexConnectionString

        Try
            sqlCon = New SqlConnection(SQLString)
            Dim sqlCmdSelect As New SqlCommand
            With sqlCmdSelect
                .CommandType = CommandType.Text
                ' Uses the same filter as Verifica_Cheques_Descontar_DiaActual, applied to the
                ' computed next day.
                .CommandText = "SELECT COUNT(*) FROM PAGAMENTO_AUTO_FORN_CB WHERE (Cheque = 1) AND DataCheque = CONVERT(SMALLDATETIME, @D_Amanha, 105)"
                .Parameters.AddWithValue("@D_Amanha", D_Amanha)
                .Connection = sqlCon
            End With

            sqlCon.Open()
            ExisteCheque = sqlCmdSelect.ExecuteScalar()

        Catch ex As Exception
            BrirobexComponents.MessageBox.Show("Erro ao verificar existencia de cheques a descontar amanhã!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

        Finally
            sqlCon.Close()

        End Try
        Return ExisteCheque

    End Function
    ''' <summary>
    ''' Adds the counts of letras falling due on DataActual in LETRAS_CB and LETRAS_LN.
    ''' </summary>
    Private Function Verifica_Letras_Vencimento_DiaActual(ByVal DataActual As String)

        Dim sqlCon As SqlConnection = Nothing
        Dim cmdSelect As SqlCommand
        Dim NumeroResults As Integer = 0
        Dim SQLString As String = My.Settings.BrirobexConnectionString

        Try
            sqlCon = New SqlConnection(SQLString)
            cmdSelect = New SqlCommand
            With cmdSelect
                .CommandType = CommandType.Text
                ' This is a text-to-text comparison. DataVencimento is formatted as dd-mm-yyyy, so
                ' DataActual must be in exactly that zero-padded form: "05-03-" plus the year
                ' matches, while "5-3-" plus the year matches nothing. The formatting also drops
                ' any time part, so a due date at any hour of that day matches.
                .CommandText = "SELECT COUNT(*) FROM LETRAS_CB WHERE CONVERT(VARCHAR, DataVencimento, 105) = @DataActual"
                .Parameters.AddWithValue("@DataActual", DataActual)
                .Connection = sqlCon
            End With
            sqlCon.Open()
            NumeroResults = cmdSelect.ExecuteScalar()

            ' The command object is reused. @DataActual stays in its Parameters collection, so the
            ' LETRAS_LN query binds the same value without adding it again.
            With cmdSelect
                .CommandType = CommandType.Text
                .CommandText = "SELECT COUNT(*) FROM LETRAS_LN WHERE CONVERT(VARCHAR, DataVencimento, 105) = @DataActual"
                .Connection = sqlCon
            End With

            ' If this second query fails, the exception path still returns the LETRAS_CB count
            ' already stored, so the total can be partial.
            NumeroResults += cmdSelect.ExecuteScalar()

        Catch ex As Exception
            BrirobexComponents.MessageBox.Show("Erro ao verificar existencia de letras a vencer hoje!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

        Finally
            sqlCon.Close()

        End Try
        Return NumeroResults

    End Function

    ''' <summary>
    ''' Uses the same two-table text match as Verifica_Letras_Vencimento_DiaActual. The caller
    ''' supplies the next day's date as dd-mm-yyyy text in D_Amanha, since nothing here adds a day.
    ''' A failure in the LETRAS_LN query likewise leaves only the LETRAS_CB count.
    ''' </summary>
    Private Function Verifica_Letras_Vencimento_Amanha(ByVal D_Amanha As String)

        Dim sqlCon As SqlConnection = Nothing
        Dim cmdSelect As SqlCommand
        Dim NumeroResults As Integer = 0
        Dim SQLString As String = My.Settings.BrirobexConnectionString

        Try
            sqlCon = New SqlConnection(SQLString)
            cmdSelect = New SqlCommand
            With cmdSelect
                .CommandType = CommandType.Text
                .CommandText = "SELECT COUNT(*) FROM LETRAS_CB WHERE CONVERT(VARCHAR, DataVencimento, 105) = @D_Amanha"
                .Parameters.AddWithValue("@D_Amanha", D_Amanha)
                .Connection = sqlCon
            End With
            sqlCon.Open()
            NumeroResults = cmdSelect.ExecuteScalar()

            With cmdSelect
                .CommandType = CommandType.Text
                .CommandText = "SELECT COUNT(*) FROM LETRAS_LN WHERE CONVERT(VARCHAR, DataVencimento, 105) = @D_Amanha"
                .Connection = sqlCon
            End With

            NumeroResults += cmdSelect.ExecuteScalar()

        Catch ex As Exception
            BrirobexComponents.MessageBox.Show("Erro ao verificar existencia de letras a vencer amanhã!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

        Finally
            sqlCon.Close()

        End Try
        Return NumeroResults

    End Function

    ''' <summary>
    ''' Counts letras in both tables whose due day lies between the lower bound built from the
    ''' server clock and the date given in int3Dias.
    ''' </summary>
    Private Function Verifica_Letras_Vencimento_3Dias(ByVal int3Dias As String)

        Dim sqlCon As SqlConnection = Nothing
        Dim cmdSelect As SqlCommand
        Dim NumeroResults As Integer = 0
        Dim SQLString As String = My.Settings.BrirobexConnectionString

        Try
            sqlCon = New SqlConnection(SQLString)
            cmdSelect = New SqlCommand
            With cmdSelect
                .CommandType = CommandType.Text
                ' Converting DataVencimento to dd-mm-yyyy text and back strips its time, leaving
                ' midnight. The lower bound DATEADD(DAY,1,GETDATE()) keeps the server's current
                ' time of day, so a letra due tomorrow becomes tomorrow at midnight and falls
                ' below that bound unless the query runs exactly at midnight. With int3Dias three
                ' days ahead, the count therefore covers the two days after tomorrow. The lower
                ' bound follows the server clock, while the upper bound comes from the caller's
                ' string.
                .CommandText = "SELECT count(*) FROM LETRAS_CB WHERE CONVERT(SMALLDATETIME, CONVERT(VARCHAR, DataVencimento, 105),105) between  DATEADD(DAY,1,GETDATE()) and CONVERT(SMALLDATETIME, @int3Dias,105) "
                .Parameters.AddWithValue("@int3Dias", int3Dias)
                .Connection = sqlCon
            End With
            sqlCon.Open()
            NumeroResults = cmdSelect.ExecuteScalar()

            ' @int3Dias remains on the reused command and applies to the LETRAS_LN query as well.
            With cmdSelect
                .CommandType = CommandType.Text
                .CommandText = "SELECT count(*) FROM LETRAS_LN WHERE CONVERT(SMALLDATETIME, CONVERT(VARCHAR, DataVencimento, 105),105) between  DATEADD(DAY,1,GETDATE()) and CONVERT(SMALLDATETIME, @int3Dias,105)"
                .Connection = sqlCon
            End With

            NumeroResults += cmdSelect.ExecuteScalar()

        Catch ex As Exception
            BrirobexComponents.MessageBox.Show("Erro ao verificar existencia de letras a vencer dentro de 3 dias!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

        Finally
            sqlCon.Close()

        End Try
        Return NumeroResults

    End Function

#End Region

End Class
