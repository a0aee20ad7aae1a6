' Reads the outgoing notification mail settings from CONFIGURACOES one column per call, looks up
' the client's or supplier's e-mail for a document, and handles resending a document's SEPA
' e-mails and mailing the current document. It also marks the document grid's export columns from
' a status table computed over a date range chosen in the year and month combo boxes. Each
' settings and e-mail reader opens its own SqlConnection, runs a single ExecuteScalar and closes
' it in Finally, so the readers can be called in any order. An older routine flags FT documents
' with only some lines exported, using a hand-built SQL query.
Imports System.Net.NetworkInformation
Imports System.Net.Mail
Imports System.Text.RegularExpressions
Imports System.Drawing.Bitmap
Imports System.Data.SqlClient
Imports System.IO.Path
Imports System.Data
Imports System.Math
Imports System.Convert
Imports Brirobex.ADO
Imports Brirobex.Model
Imports Brirobex.Model.Utils
Imports Microsoft.Reporting.WinForms
Imports Microsoft.VisualBasic.Compatibility.VB5

Partial Public Class Documentos
    Inherits System.Windows.Forms.Form


#Region "Field Declarations"

#End Region

#Region "Functions"

    ''' <summary>
    ''' Reads the SMTP column with ExecuteScalar, so only the first row of CONFIGURACOES counts. No
    ''' return type is declared, so callers receive an Object. On any failure a warning box is shown
    ''' and the initial empty string is returned.
    ''' </summary>
    Private Function Get_Notify_SMTP()

        Dim ConnB As SqlConnection = Nothing
        Dim PesquisaSQL As SqlCommand
        Dim Ler As SqlDataReader
        Dim result As String = String.Empty
        Dim connectionString As String = My.Settings.BrirobexConnectionString

        Try
            ConnB = New SqlConnection(connectionString)
            'Open the connection
            PesquisaSQL = New SqlCommand
            'Build Command Object
            PesquisaSQL.CommandType = CommandType.Text
            PesquisaSQL.CommandText = "SELECT SMTP FROM CONFIGURACOES"
            PesquisaSQL.Connection = ConnB
            ConnB.Open()
            'Read Data
            result = PesquisaSQL.ExecuteScalar
        Catch ex As Exception
            BrirobexComponents.MessageBox.Show("Erro ao verificar servidor email de envio de notificação!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            ' Runs whether or not the read succeeded, so the connection is released on both paths.
            ConnB.Close()
        End Try

        Return result

    End Function

    ''' <summary>
    ''' Starts at 25. If opening, querying or converting the value to Integer throws, the exception
    ''' is swallowed without a message and 25 is returned. A successful read replaces it with the
    ''' first row's SmtpPort.
    ''' </summary>
    Private Function Get_Notify_PORT() As Integer

        Dim ConnB As SqlConnection = Nothing
        Dim PesquisaSQL As SqlCommand
        Dim Ler As SqlDataReader
        Dim result As Integer = 25
        Dim connectionString As String = My.Settings.BrirobexConnectionString

        Try
            ConnB = New SqlConnection(connectionString)
            'Open the connection
            PesquisaSQL = New SqlCommand
            'Build Command Object
            PesquisaSQL.CommandType = CommandType.Text
            PesquisaSQL.CommandText = "SELECT SmtpPort FROM CONFIGURACOES"
            PesquisaSQL.Connection = ConnB
            ConnB.Open()
            'Read Data
            result = PesquisaSQL.ExecuteScalar
        Catch ex As Exception

        Finally
            ConnB.Close()
        End Try

        Return result

    End Function

    ''' <summary>
    ''' Same silent pattern as the port reader: any failure leaves the initial False in place and
    ''' shows nothing to the user.
    ''' </summary>
    Private Function Get_Notify_SSL() As Boolean

        Dim ConnB As SqlConnection = Nothing
        Dim PesquisaSQL As SqlCommand
        Dim Ler As SqlDataReader
        Dim result As Boolean = False
        Dim connectionString As String = My.Settings.BrirobexConnectionString

        Try
            ConnB = New SqlConnection(connectionString)
            'Open the connection
            PesquisaSQL = New SqlCommand
            'Build Command Object
            PesquisaSQL.CommandType = CommandType.Text
            PesquisaSQL.CommandText = "SELECT SmtpSsl FROM CONFIGURACOES"
            PesquisaSQL.Connection = ConnB
            ConnB.Open()
            'Read Data
            result = PesquisaSQL.ExecuteScalar
        Catch ex As Exception

        Finally
            ConnB.Close()
        End Try

        Return result

    End Function

    ''' <summary>
    ''' Sender address for notifications. A failure shows a warning and returns the empty string,
    ''' which callers get instead of an address.
    ''' </summary>
    Private Function Get_Notify_FROMEMAIL()

        Dim ConnB As SqlConnection = Nothing
        Dim PesquisaSQL As SqlCommand
        Dim Ler As SqlDataReader
        Dim result As String = String.Empty
        Dim connectionString As String = My.Settings.BrirobexConnectionString

        Try
            ConnB = New SqlConnection(connectionString)
            'Open the connection
            PesquisaSQL = New SqlCommand
            'Build Command Object
            PesquisaSQL.CommandType = CommandType.Text
            PesquisaSQL.CommandText = "SELECT FROMEMAIL FROM CONFIGURACOES"
            PesquisaSQL.Connection = ConnB
            ConnB.Open()
            'Read Data
            result = PesquisaSQL.ExecuteScalar
        Catch ex As Exception
            BrirobexComponents.MessageBox.Show("Erro ao verificar email de envio de email de notificação!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            ConnB.Close()
        End Try

        Return result

    End Function

    ''' <summary>
    ''' Unlike the server and sender readers, a failure here shows no message and just yields "". A
    ''' missing Bcc address is treated as a normal case.
    ''' </summary>
    Private Function Get_Notify_BccEMAIL()

        Dim ConnB As SqlConnection = Nothing
        Dim PesquisaSQL As SqlCommand
        Dim Ler As SqlDataReader
        Dim result As String = String.Empty
        Dim connectionString As String = My.Settings.BrirobexConnectionString

        Try
            ConnB = New SqlConnection(connectionString)
            'Open the connection
            PesquisaSQL = New SqlCommand
            'Build Command Object
            PesquisaSQL.CommandType = CommandType.Text
            PesquisaSQL.CommandText = "SELECT BccEmail FROM CONFIGURACOES"
            PesquisaSQL.Connection = ConnB
            ConnB.Open()
            'Read Data
            result = PesquisaSQL.ExecuteScalar
        Catch ex As Exception
            result = ""
        Finally
            ConnB.Close()
        End Try

        Return result

    End Function

    ''' <summary>
    ''' The guards run in a fixed order: the document's SEPA checkbox, the client's SEPA contract, a
    ''' Yes/No confirmation, then the password dialog. Each one exits before anything is logged or
    ''' sent.
    ''' </summary>
    Private Sub ReenviaEmailsSEPAToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ReenviaEmailsSEPAToolStripMenuItem.Click

        If SEPACheckBox.Checked = False Then
            BrirobexComponents.MessageBox.Show("Este documento não está marcado como SEPA." & vbNewLine & vbCr & "Não pode reenviar os emails SEPA!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        If Get_SEPA_Cliente(Cod_ClienteTextBox.Text) = False Then
            BrirobexComponents.MessageBox.Show("Este cliente não tem contracto SEPA." & vbNewLine & vbCr & "Não pode reenviar os emails SEPA!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        If BrirobexComponents.MessageBox.Show("Vai reenviar os emails SEPA do documento " & CodigoTextBox2.Text & "?" & vbNewLine & vbCr & "Deseja continuar ?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.Yes Then Exit Sub

        ' Only an OK from the password dialog proceeds. The log line is written before the send
        ' call, so it records the attempt even if sending later raises.
        If New Delete_Pass().ShowDialog() = DialogResult.OK Then
            '--------------------|| Escreve no Log do Sistema ||--------------------
            Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & "Reenviar emails SEPA do documento " & CodigoTextBox2.Text)
            '--------------------|| Escreve no Log do Sistema ||--------------------
            Envia_Email_SEPA_Grava_Documento(CodigoTextBox2.Text, Get_Data_Vencimento(CodigoTextBox2.Text), GrandTotalTextBox.Text)
            BrirobexComponents.MessageBox.Show("Fim de Procedimento de Envio de Emails SEPA do Documento " & CodigoTextBox2.Text & "!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

    End Sub

    ''' <summary>
    ''' Notification account user name, read and reported like the sender address.
    ''' </summary>
    Private Function Get_Notify_USERNAME()

        Dim ConnB As SqlConnection = Nothing
        Dim PesquisaSQL As SqlCommand
        Dim Ler As SqlDataReader
        Dim result As String = String.Empty
        Dim connectionString As String = My.Settings.BrirobexConnectionString

        Try
            ConnB = New SqlConnection(connectionString)
            'Open the connection
            PesquisaSQL = New SqlCommand
            'Build Command Object
            PesquisaSQL.CommandType = CommandType.Text
            PesquisaSQL.CommandText = "SELECT USERNAME FROM CONFIGURACOES"
            PesquisaSQL.Connection = ConnB
            ConnB.Open()
            'Read Data
            result = PesquisaSQL.ExecuteScalar
        Catch ex As Exception
            BrirobexComponents.MessageBox.Show("Erro ao verificar utilizador de email de notificação!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            ConnB.Close()
        End Try

        Return result

    End Function

    ''' <summary>
    ''' Notification account password, read from the same table. A failure shows a warning and
    ''' returns the empty string.
    ''' </summary>
    Private Function Get_Notify_USERPASS()

        Dim ConnB As SqlConnection = Nothing
        Dim PesquisaSQL As SqlCommand
        Dim Ler As SqlDataReader
        Dim result As String = String.Empty
        Dim connectionString As String = My.Settings.BrirobexConnectionString

        Try
            ConnB = New SqlConnection(connectionString)
            'Open the connection
            PesquisaSQL = New SqlCommand
            'Build Command Object
            PesquisaSQL.CommandType = CommandType.Text
            PesquisaSQL.CommandText = "SELECT USERPASS FROM CONFIGURACOES"
            PesquisaSQL.Connection = ConnB
            ConnB.Open()
            'Read Data
            result = PesquisaSQL.ExecuteScalar
        Catch ex As Exception
            BrirobexComponents.MessageBox.Show("Erro ao verificar password email de notificação!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            ConnB.Close()
        End Try

        Return result

    End Function

    ''' <summary>
    ''' Finds the client through the document. The subquery maps DOCUMENTO_CB.CODIGO to COD_CLIENTE,
    ''' which is matched against CLIENTES.CODIGO_MANUAL, and ISNULL turns a null EMAIL into ''. If
    ''' no client row matches, ExecuteScalar returns Nothing rather than "".
    ''' </summary>
    Private Function Get_Cliente_EMAILNOTIFICAR(ByVal CodDoc As String)

        Dim ConnB As SqlConnection = Nothing
        Dim PesquisaSQL As SqlCommand
        Dim Ler As SqlDataReader
        Dim result As String = ""
        Dim connectionString As String = My.Settings.BrirobexConnectionString

        Try
            ConnB = New SqlConnection(connectionString)
            'Open the connection
            PesquisaSQL = New SqlCommand
            'Build Command Object
            PesquisaSQL.CommandType = CommandType.Text
            PesquisaSQL.CommandText = "SELECT ISNULL(EMAIL, '') FROM CLIENTES WHERE CODIGO_MANUAL = (SELECT COD_CLIENTE FROM DOCUMENTO_CB WHERE CODIGO = @CodDoc)"
            ' A Nothing document code is sent as an empty string, because AddWithValue needs a
            ' value.
            PesquisaSQL.Parameters.AddWithValue("@CodDoc", If(CodDoc, String.Empty))
            PesquisaSQL.Connection = ConnB
            ConnB.Open()
            'Read Data
            result = PesquisaSQL.ExecuteScalar
        Catch ex As Exception
            ' Any database error, including the subquery returning more than one document row, is
            ' silenced into an empty address.
            result = ""
        Finally
            ConnB.Close()
        End Try

        Return result

    End Function

    ''' <summary>
    ''' Same lookup as the client version, but the document's COD_CLIENTE is matched against
    ''' FORNECEDORES.CODIGO_MANUAL. This returns a supplier's e-mail for documents whose counterpart
    ''' is a supplier.
    ''' </summary>
    Private Function Get_Fornecedor_EMAILNOTIFICAR(ByVal CodDoc As String)

        Dim ConnB As SqlConnection = Nothing
        Dim PesquisaSQL As SqlCommand
        Dim Ler As SqlDataReader
        Dim result As String = ""
        Dim connectionString As String = My.Settings.BrirobexConnectionString

        Try
            ConnB = New SqlConnection(connectionString)
            'Open the connection
            PesquisaSQL = New SqlCommand
            'Build Command Object
            PesquisaSQL.CommandType = CommandType.Text
            PesquisaSQL.CommandText = "SELECT ISNULL(EMAIL, '') FROM FORNECEDORES WHERE CODIGO_MANUAL = (SELECT COD_CLIENTE FROM DOCUMENTO_CB WHERE CODIGO = @CodDoc)"
            PesquisaSQL.Parameters.AddWithValue("@CodDoc", If(CodDoc, String.Empty))
            PesquisaSQL.Connection = ConnB
            ConnB.Open()
            'Read Data
            result = PesquisaSQL.ExecuteScalar
        Catch ex As Exception
            result = ""
        Finally
            ConnB.Close()
        End Try

        Return result

    End Function

    Public Function ValidateEmail(ByVal email As String) As Boolean

        Dim Rex As New Regex("^(?<user>[^@]+)@(?<host>.+)$")
        Dim match As Match = Rex.Match(email)

        Return match.Success

    End Function

    Private Sub BtnSendEmail_Click(sender As Object, e As EventArgs) Handles BtnSendEmail.Click
        Dim Mensagem As String

        ' Lines are joined with vbLf followed by vbCr. The body names the client and the document
        ' number and ends with the text returned by Verifica_Empresa.
        Mensagem = " Estimado Cliente " & Nome_ClienteTextBox.Text & "  " & vbLf & vbCr & "Vimos por este meio informar que procedemos à emissão do documento N.º " & CodigoTextBox2.Text & vbLf & vbCr & " Para mais informações consultar documento em anexo." & vbLf & vbCr & vbLf & vbCr & Verifica_Empresa().ToString & vbLf & vbCr & "(enviado pelo software BRIROBEX INDUSTRY®)"
        ' Sends the document code, the composed body and the document type together, so the
        ' sending routine can pick the document and its type.
        Envia_Documento_Email(CodigoTextBox2.Text, Mensagem, Tipo_DocTextBox.Text)
    End Sub

#End Region

#Region "Members"

    ''' <summary>
    ''' Update the DataTable for the Export
    ''' </summary>
    ''' <param name="refresh">True: it deletes the current table and calculates a new one</param>
    ''' <remarks>If refresh is set to True it refreshes the datatable</remarks>
    Private Sub DocumentExportListDataTableUpdate(ByVal refresh As Boolean)

        'if the form has already been loaded
        If (Not _isFormLoaded) = False Then

            'if a refresh is asked for or the table does not exist yet
            If refresh Or IsNothing(_documentExportedStatusDataTable) Then

                'The default start year, month, day, hour, minute, second
                Dim startYear As Int32 = 2000
                ' With startYear these give 2000-01-01 00:00:00 as the lower bound when no year or
                ' month is chosen.
                Dim startMonth As Int32 = 1
                Dim startDay As Int32 = 1
                Dim startHour As Int32 = 0
                Dim startMinute As Int32 = 0
                Dim startSecond As Int32 = 0

                'The default end year, month, day, hour, minute, second
                Dim endYear As Int32 = 2100
                ' With endYear these give 2100-12-31 23:59:59 as the upper bound. endDay may later
                ' shrink to fit the chosen month.
                Dim endMonth As Int32 = 12
                Dim endDay As Int32 = 31
                Dim endHour As Int32 = 23
                Dim endMinute As Int32 = 59
                Dim endSecond As Int32 = 59

                'if the start year has been selected
                If (cboAnos1.Text <> "+") Then
                    'The starty year is selected from form cboAnos1
                    startYear = cboAnos1.Text
                    ' Choosing a year sets both ends to that year, so the range covers just that
                    ' calendar year unless a month narrows it.
                    endYear = cboAnos1.Text
                End If

                'if the start MONTH has been selected
                If (cboMeses1.Text <> "+") Then
                    'the start month of query is the one defined on cboMeses1
                    startMonth = cboMeses1.SelectedIndex
                    ' The list position is used directly as the month number, so January must be
                    ' at index 1 for DateTime to accept it. With a month but no year, the range
                    ' runs from that month in 2000 to that month in 2100.
                    endMonth = cboMeses1.SelectedIndex
                End If

                'if month is selected get the days limits
                If cboMeses1.Text <> "+" Then
                    ' Sets the month's last day. April, June, September and November end on the
                    ' 30th; other months keep 31 unless February.
                    If (cboMeses1.SelectedIndex = "4" Or cboMeses1.SelectedIndex = "6" Or cboMeses1.SelectedIndex = "9" Or cboMeses1.SelectedIndex = "11") Then
                        endDay = 30
                    ElseIf (cboMeses1.SelectedIndex = "2") Then 'Bissexto
                        ' Gregorian leap rule on endYear. Example: 2024 gives 29. With no year
                        ' chosen, endYear is 2100, which is divisible by 100 but not by 400, so
                        ' February ends on the 28th.
                        If (endYear Mod 4 = 0) And ((endYear Mod 100 <> 0) Or (endYear Mod 400 = 0)) Then
                            endDay = 29
                        Else
                            endDay = 28
                        End If
                    End If
                End If

                'set the start date time
                Dim startDateTime As DateTime = New DateTime(startYear, startMonth, startDay, startHour, startMinute, startSecond)

                'set the end date time
                Dim endDateTime As DateTime = New DateTime(endYear, endMonth, endDay, endHour, endMinute, endSecond)

                'get the new datatable
                Dim documentExportTable As New DocumentExportTable(_modelContext, Nothing, Nothing)
                ' Init is called before the status query is run on the new table object.
                documentExportTable.Init()

                ' Replaces the cached table. When refresh is False and a table already exists,
                ' this whole block is skipped and the cached rows are simply reapplied to the
                ' grid.
                _documentExportedStatusDataTable = documentExportTable.DocumentExportedStatus2(startDateTime, endDateTime, TpDoc)

                'check it datatable exists
                If IsNothing(_documentExportedStatusDataTable) Then
                    BrirobexComponents.MessageBox.Show("Erro ao verificar exportações - os dados relativos a exportações poderão estar incompletos!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    ' Leaves the grid's export cells as they were when the status table could not
                    ' be built.
                    Exit Sub
                End If

            End If

            ' Every status row is compared with every grid row, matching Id to the grid's
            ' auto-code column. The cost grows with the product of the two row counts.
            For Each row As DataRow In _documentExportedStatusDataTable.Rows
                For Each dgrow As DataGridViewRow In DOCUMENTO_CBDataGridView.Rows
                    If row("Id") = dgrow.Cells("CodigoAutoDataGridViewTextBoxColumn").Value Then
                        'OP
                        If (row("IsExportedOP") = False) AndAlso (row("ExportedOPLinesCount") <> 0) Then
                        End If
                        'GR CLIENTE
                        If (row("IsExportedGRM") = True) Then
                            ' Tri-state cell: True when the status table reports it exported,
                            ' False when it has no GRM lines, and DBNull otherwise. DBNull means
                            ' some lines exist but are not all exported.
                            dgrow.Cells("Export_GRM").Value = True
                        ElseIf row("ExportedGRMLinesCount") = 0 Then
                            dgrow.Cells("Export_GRM").Value = False
                        Else
                            dgrow.Cells("Export_GRM").Value = DBNull.Value
                        End If
                        'NTC FORNECEDOR
                        If (row("IsExportedGT") = False) AndAlso (row("ExportedGTLinesCount") <> 0) Then
                        End If
                        'NTC TRANSFERENCIA-ARMAZEM
                        If (row("IsExportedGTO") = False) AndAlso (row("ExportedGTOLinesCount") <> 0) Then
                        End If
                        'FT
                        If (row("IsExportedFT") = True) Then
                            ' Same three-way rule for FT. Example: IsExportedFT False with
                            ' ExportedFTLinesCount 3 leaves the cell DBNull.
                            dgrow.Cells("Export_FT").Value = True
                        ElseIf row("ExportedFTLinesCount") = 0 Then
                            dgrow.Cells("Export_FT").Value = False
                        Else
                            dgrow.Cells("Export_FT").Value = DBNull.Value
                        End If
                        'NTC CLIENTE
                        If (row("IsExportedNTC") = False) AndAlso (row("ExportedNTCLinesCount") <> 0) Then
                        End If
                    End If
                Next
            Next

        End If

    End Sub

    ''' <summary>
    ''' Update the DataTable for the Export
    ''' </summary>
    Private Sub DocumentExportListDataTableUpdate_OLD()

        'We check if all the documents have been exported
        If DOCUMENTO_CBDataGridView.RowCount = 0 OrElse IsNothing(_modelContext) Then
            'DoNothing
            Exit Sub
        End If

        ' Collects the codes of the grid rows currently ticked as FT exported. These are then
        ' checked against their line counts in the database.
        Dim codAutoList As String = String.Empty
        Dim sqlCommand As String
        Dim allDocsExported As Boolean

        'Find all GT Faturas
        For Each row As DataGridViewRow In DOCUMENTO_CBDataGridView.Rows
            ' DBNull and Nothing are skipped first, so the comparison with True is only made on
            ' real values.
            If Not IsDBNull(row.Cells("Export_FT").Value) AndAlso Not IsNothing(row.Cells("Export_FT").Value) Then
                If row.Cells("Export_FT").Value = True Then
                    ' Column index 2 supplies the code. Single quotes are doubled so each code
                    ' stays inside its SQL literal, and each code is followed by ','. Codes A and
                    ' B give A','B','.
                    codAutoList &= row.Cells(2).Value.ToString.Replace("'", "''") & "','"
                End If
            End If
        Next

        ' With no ticked rows there is nothing to check, and running the query with an empty IN
        ' list is avoided.
        If codAutoList.Trim.Length = 0 Then
            Exit Sub
        End If

        'Remove the last 2 characters (,' signs)
        codAutoList = "'" & codAutoList.Remove(codAutoList.Length - 2, 2)

        ' Groups each document's lines by Export_FT and keeps only the listed documents whose
        ' exported-line count is below N_Linhas. Example: N_Linhas 5 with 3 lines having Export_FT
        ' = 1 gives 5 > 3, so the document is returned as partly exported.
        sqlCommand = String.Empty
        sqlCommand &= "SELECT" & vbNewLine
        sqlCommand &= "    dcb.Codigo_Auto, dcb.Codigo, dcb.DataEmissao, dln.Export_FT, dcb.N_Linhas, COUNT(*)" & vbNewLine
        sqlCommand &= "FROM Documento_Ln dln" & vbNewLine
        sqlCommand &= "LEFT OUTER JOIN Documento_Cb dcb ON dln.Codigo = dcb.Codigo_Auto" & vbNewLine
        sqlCommand &= "GROUP BY dcb.Codigo_Auto, dcb.Codigo, dcb.DataEmissao, dln.Export_FT, dcb.N_Linhas" & vbNewLine
        sqlCommand &= "HAVING" & vbNewLine
        sqlCommand &= "        dcb.Codigo_Auto IN (" & codAutoList.Trim & ")" & vbNewLine
        sqlCommand &= "    AND" & vbNewLine
        sqlCommand &= "        dln.Export_FT = 1" & vbNewLine
        sqlCommand &= "    AND" & vbNewLine
        sqlCommand &= "        dcb.N_Linhas > COUNT(*)" & vbNewLine
        sqlCommand &= "ORDER BY dcb.DataEmissao, dcb.Codigo_Auto" & vbNewLine

        'Docs where all documents have not been exported
        Dim notAllDocsExportedDataTable As DataTable = _modelContext.ExecuteReader(sqlCommand, Nothing, allDocsExported)

        'Update the grid cells
        For Each notExportedDocRow As DataRow In notAllDocsExportedDataTable.Rows
            For Each dataGridRow As DataGridViewRow In DOCUMENTO_CBDataGridView.Rows
                'Assert the compared documents are not empty
                If (Not IsDBNull(dataGridRow.Cells("CodDoc"))) And (Not IsDBNull(notExportedDocRow("Codigo"))) AndAlso (Not IsNothing(dataGridRow.Cells("CodDoc"))) And (Not IsNothing(notExportedDocRow("Codigo"))) Then
                    ' Matches on the CodDoc cell and sets Export_FT to DBNull, the same partial
                    ' marker the newer routine uses.
                    If dataGridRow.Cells("CodDoc").Value = notExportedDocRow("Codigo") Then
                        dataGridRow.Cells("Export_FT").Value = DBNull.Value
                        ' Stops at the first grid row with that code, so a repeated code in the
                        ' grid only updates its first occurrence.
                        Exit For
                    End If
                End If
            Next
        Next

    End Sub

#End Region

End Class
