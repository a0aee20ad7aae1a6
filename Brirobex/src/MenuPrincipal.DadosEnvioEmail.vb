' Builds and emails a SEPA debit notice for a document, and holds the small database lookups that
' feed it. Envia_Email_SEPA loads a FastReport invoice template and points its data sources at the
' document header and lines. It adds a watermark and certificate text, then mails the prepared
' report to each configured notification address and to the client's stored addresses. SMTP host,
' sender, credentials and recipient lists come from the CONFIGURACOES table through the
' Get_Notify_* functions, each of which opens its own connection, reads one scalar and closes it.
' Get_Cliente_EMAILNOTIFICAR_CLI asks the user for an address when the stored one is empty or has
' no "@", and writes the answer back through Actualiza_Email_Cliente.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports DevComponents.DotNetBar
Imports DevComponents.Schedule.Model
Imports System.Drawing.Printing
Imports System.IO
Imports System.Security.Cryptography

Partial Public Class MenuPrincipal
    Inherits DevComponents.DotNetBar.Office2007Form

    'Envia email para cliente sobre SEPA
    Private Sub Envia_Email_SEPA(ByVal CodDocumento As String, ByVal DataVencimento As String, ByVal Valor As String)
        ' The steps run in a fixed order: load the template and rebind its connections, replace
        ' the two data-source queries, set the text objects and watermark, prepare, export an
        ' image file, send once per recipient, then dispose the report and delete the image. The
        ' method returns early with nothing sent only when loading or rebinding the template
        ' throws.
        Dim Report As Object = New FastReport.Report()
        Dim Report_File = My.Settings.Reports.ToString() & "\Factura_A.frx"
        ' Single quotes in the code are doubled so a quote inside the code stays part of the
        ' string literal; with no % or _ in the code, LIKE matches the same rows as an equality
        ' test.
        Dim sqlQuery_Doc As String = "SELECT * FROM VW_CABEC_DOCS  WHERE Codigo LIKE ('" & Replace(CodDocumento, "'", "''") & "')"
        ' The lines view is filtered by the header's Codigo_Auto, found by the same code lookup,
        ' and sorted by LINHA so the report prints lines in document order.
        Dim sqlQuery_Apres = "SELECT * FROM VIEW_LINHAS_DOCS WHERE Codigo = (SELECT Codigo_Auto FROM VW_CABEC_DOCS WHERE Codigo LIKE ('" & Replace(CodDocumento, "'", "''") & "')) ORDER BY LINHA"
        ' These digits are printed later in the mmNCert text object.
        Dim Certificado As String = Get_Digitos_Hash(CodDocumento)
        Dim sqlquery_Img As String = "SELECT * FROM IMAGENS_LINHA WHERE ID_LINHA IN (SELECT CODIGO_AUTO FROM DOCUMENTO_LN WHERE CODIGO = (SELECT CODIGO_AUTO FROM DOCUMENTO_CB WHERE CODIGO = '" & CodDocumento & "'))"

        Try
            'Load the report 
            Report.Load(Report_File)
            'Update each connection in the report to point to the database specified
            For i As Integer = 0 To Report.Dictionary.Connections.Count - 1
                ' Each connection stored in the template gets the application's configured
                ' connection string, so the report reads the same database as the rest of the
                ' program whatever the template was saved with.
                Report.Dictionary.Connections(i).ConnectionString = My.Settings.BrirobexConnectionString
            Next
        Catch
            ' Any exception from loading or rebinding lands here. Messages exist for four idioma
            ' values; any other value shows no message but still disposes the report and exits.
            Select Case My.Settings.idioma
                Case "de-DE"
                    BrirobexComponents.MessageBox.Show("Ficheiro de relatório não encontrado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Case "fr-FR"
                    BrirobexComponents.MessageBox.Show("Ficheiro de relatório não encontrado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Case "en-EN"
                    BrirobexComponents.MessageBox.Show("Report file not found!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Case "pt-PT"
                    BrirobexComponents.MessageBox.Show("Ficheiro de relatório não encontrado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End Select
            Report.Dispose()
            Exit Sub
        End Try
        '***Change the SelectCommand for the DataSource 

        'Set the SelectCommand 
        CType(Report.GetDataSource("DOCUMENTO_CB"), FastReport.Data.TableDataSource).SelectCommand = sqlQuery_Doc
        ' Both data-source names must exist in the template, because these assignments sit outside
        ' the Try and a failure here is not caught by this method.
        CType(Report.GetDataSource("DOCUMENTO_LN"), FastReport.Data.TableDataSource).SelectCommand = sqlQuery_Apres


        ' A single space makes this text object print blank in the emailed copy.
        CType(Report.FindObject("s2Via"), FastReport.TextObject).Text = " "

        'imagem de Fundo - marca de Água
        Dim Marca As New FastReport.Watermark()
        Marca.Enabled = True
        Marca.Text = " "
        Marca.TextRotation = FastReport.WatermarkTextRotation.ForwardDiagonal
        ' Only page 0 gets the watermark; the image from Get_Imagem_Doc is stretched to fill it
        ' and its text is just a space.
        Marca.Image = Get_Imagem_Doc()
        Marca.ImageSize = FastReport.WatermarkImageSize.Stretch
        CType(Report.Pages.Item(0), FastReport.ReportPage).Watermark = Marca

        CType(Report.FindObject("mmAnulado"), FastReport.TextObject).Text = " "


        ' The certificate digits are prefixed to a fixed certification sentence.
        CType(Report.FindObject("mmNCert"), FastReport.TextObject).Text = Certificado & "-Processado por Programa Certificado n.º 666/AT"

        ' Exportar para vários Emails dos clientes
        'Export the report to Email 


        Dim Export As New FastReport.Export.Image.ImageExport()
        ' Prepare must run before Export, which writes the prepared pages; the same report object
        ' is then passed to each SendEmail below.
        Report.prepare()
        ' Spaces and slashes become underscores, so "FT A/15" gives "FT_A_15.jpg", written in the
        ' current working directory; the delete at the end rebuilds the same name to remove it.
        Report.Export(Export, CodDocumento.Replace(" ", "_").Replace("/", "_") & ".jpg")
        Dim email As New FastReport.Export.Email.EmailExport()

        ' Each account value comes from its own query on CONFIGURACOES; port and SSL are fixed
        ' here, not read from configuration.
        email.Account.Host = Get_Notify_SMTP()
        email.Account.Address = Get_Notify_FROMEMAIL()
        email.Account.UserName = Get_Notify_USERNAME()
        email.Account.Password = Get_Notify_USERPASS()
        email.Account.Port = 25
        email.Account.EnableSSL = True
        email.Address = Get_Notify_EMAILNOTIFICARSEPA()
        ' Only the two listed company names set a subject; for any other value the subject is left
        ' at the export object's default.
        Select Case Verifica_Empresa()
            Case "Vidros Norte, SA"
                email.Subject = "Notificação de débito SEPA"
            Case "Vidraria Sul"
                email.Subject = "Notificação de débito SEPA"
        End Select

        ' Only the first 10 characters of DataVencimento are shown, so a value with a time part
        ' prints just its date, and a shorter string throws. Commas in Valor become dots because
        ' Val reads only a dot as the decimal separator: "10,456" gives 10.456, rounded to 10.46.
        email.MessageBody = " Exmo. Sr(a) " & Get_Nome_Cliente_Documento(CodDocumento) & "  " & vbLf & vbCr & "Vimos por este meio informar que no próximo dia " & DataVencimento.Substring(0, 10) & " irá ser descontado da sua conta o valor de " & Math.Round(Val(Valor.Replace(",", ".")), 2, MidpointRounding.AwayFromZero).ToString() & "€ referente ao documento " & CodDocumento & vbLf & vbCr & "Para mais informações consultar documento em anexo." & vbLf & vbCr & vbLf & vbCr & "Email enviado automaticamente pelo software INOVAGLASS®"

        ' The ImageExport set here decides the format in which SendEmail attaches the report.
        email.Export = Export

        'Send the report 
        For Each emailnotificar As String In Get_Notify_EMAILNOTIFICARSEPA().ToString.Replace(" ", "").Replace(",", ";").Split(New Char() {";"c}, StringSplitOptions.RemoveEmptyEntries)
            ' Spaces are removed and commas become semicolons, so "A, B;C" gives three separate
            ' sends. Empty entries, such as one after a trailing separator, are skipped.
            email.Address = emailnotificar
            email.SendEmail(Report)
        Next

        ' Convert.ToString turns a Nothing result into an empty string, which splits into no
        ' entries, so a client with no stored email gets no message. The same separator cleanup as
        ' the loop above applies.
        For Each emailclientrnotificar As String In Convert.ToString(Get_Cliente_EMAILNOTIFICAR(CodDocumento)).Replace(" ", "").Replace(",", ";").Split(New Char() {";"c}, StringSplitOptions.RemoveEmptyEntries)
            email.Address = emailclientrnotificar
            email.SendEmail(Report)
        Next

        ' Runs only after every send has returned; if SendEmail throws, neither the disposal nor
        ' the file deletion is reached.
        Report.Dispose()
        File.Delete(CodDocumento.Replace(" ", "_").Replace("/", "_") & ".jpg")


    End Sub

    Private Sub Envia_Email_Ficheiro_SEPA(ByVal CodDocumento As String, ByVal DataVencimento As String, ByVal Valor As String)


    End Sub

    ''' <summary>
    ''' Returns the NOME_CLIENTE of the header whose CODIGO equals CodDoc, used as the salutation
    ''' name in the SEPA message body.
    ''' </summary>
    Private Function Get_Nome_Cliente_Documento(ByVal CodDoc As String)
        Dim objConnection As SqlConnection = Nothing
        Dim Campo As String = String.Empty
        Dim connString As String = My.Settings.BrirobexConnectionString

        Try
            ' Cria conexao
            objConnection = New SqlConnection(connString)
            Dim objCommand As New SqlCommand()
            objCommand.CommandType = CommandType.Text
            objCommand.CommandText = "SELECT NOME_CLIENTE FROM DOCUMENTO_CB WHERE CODIGO = @CodDoc"
            ' Nothing is replaced by an empty string because a parameter whose value is Nothing is
            ' not sent to the server. The empty code normally matches no row, and ExecuteScalar
            ' with no row gives Nothing.
            objCommand.Parameters.AddWithValue("@CodDoc", If(CodDoc, String.Empty))
            objCommand.Connection = objConnection

            ' Fill com comando e connection
            objConnection.Open()
            ' ExecuteScalar reads only the first column of the first row; the Object is converted
            ' to String on assignment.
            Campo = objCommand.ExecuteScalar()

        Catch ex As Exception
            ' On failure Campo keeps String.Empty, so the message body gets an empty name and the
            ' send still goes ahead.
            BrirobexComponents.MessageBox.Show("Erro ao verificar nome de cliente!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            objConnection.Close()
        End Try

        Return Campo
    End Function

    'Marca documento email enviado
    Private Sub Marca_Email_SEPA_Enviado(ByVal CodDoc As String)
        ' Marks the header by setting EMAILSEPA to 1; an unmatched code updates no rows and raises
        ' no error.
        Dim objConnection As SqlConnection = Nothing
        Dim Campo As String = String.Empty
        Dim connString As String = My.Settings.BrirobexConnectionString

        Try
            ' Cria conexao
            objConnection = New SqlConnection(connString)
            Dim objCommand As New SqlCommand()
            objCommand.CommandType = CommandType.Text
            objCommand.CommandText = "UPDATE DOCUMENTO_CB SET EMAILSEPA = 1 WHERE CODIGO = @CodDoc"
            objCommand.Parameters.AddWithValue("@CodDoc", If(CodDoc, String.Empty))
            objCommand.Connection = objConnection

            ' Fill com comando e connection
            objConnection.Open()
            ' ExecuteNonQuery returns the number of rows changed; the count is stored but not
            ' returned.
            Campo = objCommand.ExecuteNonQuery()

        Catch ex As Exception
            BrirobexComponents.MessageBox.Show("Erro ao documento como email SEPA enviado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            objConnection.Close()
        End Try

    End Sub

    'Obtem dados envio email
    Private Function Get_Notify_SMTP()
        ' Reads the SMTP host used as the email account host. CONFIGURACOES is read with no WHERE,
        ' so the first row the server returns supplies the value; the next five getters follow the
        ' same pattern.
        Dim objConnection As SqlConnection = Nothing
        Dim Campo As String = String.Empty
        Dim connString As String = My.Settings.BrirobexConnectionString

        Try
            ' Cria conexao
            objConnection = New SqlConnection(connString)
            Dim objCommand As New SqlCommand()
            objCommand.CommandType = CommandType.Text
            objCommand.CommandText = "SELECT SMTP FROM CONFIGURACOES"
            objCommand.Connection = objConnection

            ' Fill com comando e connection
            objConnection.Open()
            Campo = objCommand.ExecuteScalar()

        Catch ex As Exception
            BrirobexComponents.MessageBox.Show("Erro ao verificar servidor email de envio de notificação!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            objConnection.Close()
        End Try

        Return Campo
    End Function
    ''' <summary>
    ''' Supplies the sender address for the SEPA email account.
    ''' </summary>
    Private Function Get_Notify_FROMEMAIL()
        Dim objConnection As SqlConnection = Nothing
        Dim Campo As String = String.Empty
        Dim connString As String = My.Settings.BrirobexConnectionString

        Try
            ' Cria conexao
            objConnection = New SqlConnection(connString)
            Dim objCommand As New SqlCommand()
            objCommand.CommandType = CommandType.Text
            objCommand.CommandText = "SELECT FROMEMAIL FROM CONFIGURACOES"
            objCommand.Connection = objConnection

            ' Fill com comando e connection
            objConnection.Open()
            Campo = objCommand.ExecuteScalar()

        Catch ex As Exception
            BrirobexComponents.MessageBox.Show("Erro ao verificar email de envio de email de notificação!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            objConnection.Close()
        End Try

        Return Campo
    End Function
    ''' <summary>
    ''' Supplies the login name for the SMTP account.
    ''' </summary>
    Private Function Get_Notify_USERNAME()
        Dim objConnection As SqlConnection = Nothing
        Dim Campo As String = String.Empty
        Dim connString As String = My.Settings.BrirobexConnectionString

        Try
            ' Cria conexao
            objConnection = New SqlConnection(connString)
            Dim objCommand As New SqlCommand()
            objCommand.CommandType = CommandType.Text
            objCommand.CommandText = "SELECT USERNAME FROM CONFIGURACOES"
            objCommand.Connection = objConnection

            ' Fill com comando e connection
            objConnection.Open()
            Campo = objCommand.ExecuteScalar()

        Catch ex As Exception
            BrirobexComponents.MessageBox.Show("Erro ao verificar utilizador de email de notificação!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            objConnection.Close()
        End Try

        Return Campo
    End Function
    ''' <summary>
    ''' Supplies the password for the SMTP account, returned exactly as stored in the table.
    ''' </summary>
    Private Function Get_Notify_USERPASS()
        Dim objConnection As SqlConnection = Nothing
        Dim Campo As String = String.Empty
        Dim connString As String = My.Settings.BrirobexConnectionString

        Try
            ' Cria conexao
            objConnection = New SqlConnection(connString)
            Dim objCommand As New SqlCommand()
            objCommand.CommandType = CommandType.Text
            objCommand.CommandText = "SELECT USERPASS FROM CONFIGURACOES"
            objCommand.Connection = objConnection

            ' Fill com comando e connection
            objConnection.Open()
            Campo = objCommand.ExecuteScalar()

        Catch ex As Exception
            BrirobexComponents.MessageBox.Show("Erro ao verificar password email de notificação!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            objConnection.Close()
        End Try

        Return Campo
    End Function
    ''' <summary>
    ''' Reads the EMAILNOTIFICAR column; the SEPA send uses the separate EMAILNOTIFICARSEPA column
    ''' instead.
    ''' </summary>
    Private Function Get_Notify_EMAILNOTIFICAR()
        Dim objConnection As SqlConnection = Nothing
        Dim Campo As String = String.Empty
        Dim connString As String = My.Settings.BrirobexConnectionString

        Try
            ' Cria conexao
            objConnection = New SqlConnection(connString)
            Dim objCommand As New SqlCommand()
            objCommand.CommandType = CommandType.Text
            objCommand.CommandText = "SELECT EMAILNOTIFICAR FROM CONFIGURACOES"
            objCommand.Connection = objConnection

            ' Fill com comando e connection
            objConnection.Open()
            Campo = objCommand.ExecuteScalar()

        Catch ex As Exception
            BrirobexComponents.MessageBox.Show("Erro ao verificar email de notificação!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            objConnection.Close()
        End Try

        Return Campo
    End Function
    ''' <summary>
    ''' Returns the raw recipient list; splitting on commas and semicolons is left to the caller.
    ''' </summary>
    Private Function Get_Notify_EMAILNOTIFICARSEPA()
        Dim objConnection As SqlConnection = Nothing
        Dim Campo As String = String.Empty
        Dim connString As String = My.Settings.BrirobexConnectionString

        Try
            ' Cria conexao
            objConnection = New SqlConnection(connString)
            Dim objCommand As New SqlCommand()
            objCommand.CommandType = CommandType.Text
            objCommand.CommandText = "SELECT EMAILNOTIFICARSEPA FROM CONFIGURACOES"
            objCommand.Connection = objConnection

            ' Fill com comando e connection
            objConnection.Open()
            Campo = objCommand.ExecuteScalar()

        Catch ex As Exception
            BrirobexComponents.MessageBox.Show("Erro ao verificar email de notificação SEPA!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            objConnection.Close()
        End Try

        Return Campo
    End Function
    ''' <summary>
    ''' Follows the document's COD_CLIENTE to the CLIENTES row with that CODIGO_MANUAL and returns
    ''' its EMAIL, which may hold several addresses separated by commas or semicolons.
    ''' </summary>
    Private Function Get_Cliente_EMAILNOTIFICAR(ByVal CodDoc As String)
        Dim objConnection As SqlConnection = Nothing
        Dim Campo As String = String.Empty
        Dim connString As String = My.Settings.BrirobexConnectionString

        Try
            ' Cria conexao
            objConnection = New SqlConnection(connString)
            Dim objCommand As New SqlCommand()
            objCommand.CommandType = CommandType.Text
            objCommand.CommandText = "SELECT EMAIL FROM CLIENTES WHERE CODIGO_MANUAL = (SELECT COD_CLIENTE FROM DOCUMENTO_CB WHERE CODIGO = @CodDoc)"
            objCommand.Parameters.AddWithValue("@CodDoc", If(CodDoc, String.Empty))
            objCommand.Connection = objConnection

            ' Fill com comando e connection
            objConnection.Open()
            Campo = objCommand.ExecuteScalar()

        Catch ex As Exception
            BrirobexComponents.MessageBox.Show("Erro ao verificar email de notificação!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            objConnection.Close()
        End Try

        Return Campo
    End Function
    ''' <summary>
    ''' Looks up the client name by CODIGO_MANUAL; its result is shown in the prompt of
    ''' Get_Cliente_EMAILNOTIFICAR_CLI.
    ''' </summary>
    Private Function Get_Nome_Cliente(ByVal CodCli As String)
        Dim objConnection As SqlConnection = Nothing
        Dim Campo As String = String.Empty
        Dim connString As String = My.Settings.BrirobexConnectionString

        Try
            ' Cria conexao
            objConnection = New SqlConnection(connString)
            Dim objCommand As New SqlCommand()
            objCommand.CommandType = CommandType.Text
            objCommand.CommandText = "SELECT Nome_Cliente FROM CLIENTES WHERE CODIGO_MANUAL = @CodCli"
            objCommand.Parameters.AddWithValue("@CodCli", If(CodCli, String.Empty))
            objCommand.Connection = objConnection

            ' Fill com comando e connection
            objConnection.Open()
            Campo = objCommand.ExecuteScalar()

        Catch ex As Exception
            BrirobexComponents.MessageBox.Show("Erro ao verificar nome do cliente!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            objConnection.Close()
        End Try

        Return Campo
    End Function
    ''' <summary>
    ''' Overwrites EMAIL for the client with the given CODIGO_MANUAL and returns the number of
    ''' updated rows as text, or String.Empty after an error.
    ''' </summary>
    Private Function Actualiza_Email_Cliente(ByVal CodCli As String, ByVal Email As String)
        Dim objConnection As SqlConnection = Nothing
        Dim Campo As String = String.Empty
        Dim connString As String = My.Settings.BrirobexConnectionString

        Try
            ' Cria conexao
            objConnection = New SqlConnection(connString)
            Dim objCommand As New SqlCommand()
            objCommand.CommandType = CommandType.Text
            objCommand.CommandText = "UPDATE CLIENTES SET EMAIL = @Email WHERE CODIGO_MANUAL = @CodCli"
            objCommand.Parameters.AddWithValue("@Email", If(Email, String.Empty))
            objCommand.Parameters.AddWithValue("@CodCli", If(CodCli, String.Empty))
            objCommand.Connection = objConnection

            ' Fill com comando e connection
            objConnection.Open()
            Campo = objCommand.ExecuteNonQuery()

        Catch ex As Exception
            BrirobexComponents.MessageBox.Show("Erro ao actualizar email do cliente!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            objConnection.Close()
        End Try

        Return Campo
    End Function
    ''' <summary>
    ''' Returns a client's email, asking the user for one when the stored value is unusable and
    ''' saving what was typed.
    ''' </summary>
    Private Function Get_Cliente_EMAILNOTIFICAR_CLI(ByVal CodCli As String)
        Dim objConnection As SqlConnection = Nothing
        Dim Campo As String = String.Empty
        Dim connString As String = My.Settings.BrirobexConnectionString

        Try
            ' Cria conexao
            objConnection = New SqlConnection(connString)
            Dim objCommand As New SqlCommand()
            objCommand.CommandType = CommandType.Text
            ' ISNULL turns a NULL email into a single space so the result is a string; Trim then
            ' reduces it to empty.
            objCommand.CommandText = "SELECT ISNULL(EMAIL,' ') FROM CLIENTES WHERE CODIGO_MANUAL = @CodCli"
            objCommand.Parameters.AddWithValue("@CodCli", If(CodCli, String.Empty))
            objCommand.Connection = objConnection

            ' Fill com comando e connection
            objConnection.Open()
            Campo = objCommand.ExecuteScalar()
            ' When the client code matches no row, ExecuteScalar gives Nothing and Trim turns that
            ' into an empty string as well, so that case also reaches the prompt.
            Campo = Trim(Campo)
            ' Or evaluates both sides, which works here because Campo is never Nothing after Trim.
            ' A value like "vendas" with no "@" also triggers the prompt.
            If Len(Campo) = 0 Or Campo.IndexOf("@") = -1 Then
                ' InputBox returns an empty string on Cancel, and that empty value is saved and
                ' returned too. Whatever is typed is saved without being checked for "@".
                Campo = InputBox("Introduza o email do cliente : " & vbLf & vbCr & CodCli & " - " & Get_Nome_Cliente(CodCli), Application.ProductName)
                Actualiza_Email_Cliente(CodCli, Campo)
            End If

        Catch ex As Exception
            BrirobexComponents.MessageBox.Show("Erro ao verificar email de notificação!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            objConnection.Close()
        End Try

        Return Campo
    End Function
    ''' <summary>
    ''' Public, unlike the other helpers. ISNULL replaces a NULL NOTIFICACHEQUES with the text
    ''' 'NULL', so callers get the string "NULL" instead of DBNull and can compare it as text.
    ''' </summary>
    Public Function Verifica_Data_Notifica_Cheques()
        Dim objConnection As SqlConnection = Nothing
        Dim Campo As String = String.Empty
        Dim connString As String = My.Settings.BrirobexConnectionString

        Try
            ' Cria conexao
            objConnection = New SqlConnection(connString)
            Dim objCommand As New SqlCommand()
            objCommand.CommandType = CommandType.Text
            objCommand.CommandText = "SELECT isnull(NOTIFICACHEQUES,'NULL') FROM CONFIGURACOES"
            objCommand.Connection = objConnection

            ' Fill com comando e connection
            objConnection.Open()
            Campo = objCommand.ExecuteScalar()

        Catch ex As Exception
            BrirobexComponents.MessageBox.Show("Erro ao verificar data de ultima notificação de cheques a depositar!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            objConnection.Close()
        End Try

        Return Campo
    End Function
End Class
