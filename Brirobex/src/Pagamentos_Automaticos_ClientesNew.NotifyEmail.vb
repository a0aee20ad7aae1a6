' Gathers what the form needs for payment notification emails: the blind-copy address, the sender
' user name and the password from the CONFIGURACOES table, the customer address tied to an
' automatic-payment document, and a shape check for addresses. Each lookup opens its own
' connection, runs one scalar query and closes the connection in Finally, so the lookups share no
' state and can run in any order. The Bcc and customer lookups fail silently with an empty string,
' while the user name and password lookups also show a message box.
Imports System.Data.SqlClient
Imports System.Data
Imports System.Text.RegularExpressions
Imports System.Drawing.Printing

Partial Public Class Pagamentos_Automaticos_ClientesNew
    Inherits DevComponents.DotNetBar.Office2007Form


#Region "Email "

    ''' <summary>
    ''' ExecuteScalar reads only the first column of the first row, so with several CONFIGURACOES
    ''' rows the first one wins, and with no rows result becomes Nothing rather than an empty
    ''' string.
    ''' </summary>
    Private Function _Get_Notify_BccEMAIL()

        'Create SQL data objects
        Dim mySqlConn As SqlConnection = Nothing

        Dim result As String = String.Empty

        Dim SQLstring As String = My.Settings.BrirobexConnectionString

        Try

            mySqlConn = New SqlConnection(SQLstring)
            Dim mySqlCmd As New SqlCommand

            mySqlCmd.CommandType = CommandType.Text
            mySqlCmd.CommandText = "SELECT BccEmail FROM CONFIGURACOES"
            mySqlCmd.Connection = mySqlConn

            'Open the connection
            mySqlConn.Open()

            'Get Bcc Email
            result = mySqlCmd.ExecuteScalar

        Catch ex As Exception
            ' A failed query, or a NULL column that cannot convert to String, ends here with an
            ' empty string and no message.
            result = ""
        Finally
            'Close the connection
            mySqlConn.Close()
        End Try

        Return result
    End Function

    Private Function _Get_Notify_USERNAME()

        'Create SQL data objects
        Dim mySqlConn As SqlConnection = Nothing

        Dim result As String = String.Empty

        Dim SQLstring As String = My.Settings.BrirobexConnectionString

        Try

            mySqlConn = New SqlConnection(SQLstring)
            Dim mySqlCmd As New SqlCommand

            mySqlCmd.CommandType = CommandType.Text
            mySqlCmd.CommandText = "SELECT USERNAME FROM CONFIGURACOES"
            mySqlCmd.Connection = mySqlConn

            'Open the connection
            mySqlConn.Open()

            'Get Notify email user name
            result = mySqlCmd.ExecuteScalar

        Catch ex As Exception
            ' The failed assignment leaves result at its empty initial value, so after the message
            ' the caller receives an empty user name.
            BrirobexComponents.MessageBox.Show("Erro ao verificar utilizador de email de notificação!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            'Close the connection
            mySqlConn.Close()
        End Try

        Return result

    End Function
    Private Function _Get_Notify_USERPASS()

        'Create SQL data objects
        Dim mySqlConn As SqlConnection = Nothing

        Dim result As String = String.Empty

        Dim SQLstring As String = My.Settings.BrirobexConnectionString

        Try

            mySqlConn = New SqlConnection(SQLstring)
            Dim mySqlCmd As New SqlCommand

            mySqlCmd.CommandType = CommandType.Text
            mySqlCmd.CommandText = "SELECT USERPASS FROM CONFIGURACOES"
            mySqlCmd.Connection = mySqlConn

            'Open the connection
            mySqlConn.Open()

            'Get Notify email password
            result = mySqlCmd.ExecuteScalar

        Catch ex As Exception
            BrirobexComponents.MessageBox.Show("Erro ao verificar password email de notificação!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            'Close the connection
            mySqlConn.Close()
        End Try
        Return result
    End Function

    Private Function _Get_Cliente_EMAILNOTIFICAR(ByVal CodDoc As String)

        'Create SQL data objects
        Dim mySqlConn As SqlConnection = Nothing

        Dim result As String = ""

        Dim SQLstring As String = My.Settings.BrirobexConnectionString
        Try

            mySqlConn = New SqlConnection(SQLstring)
            Dim mySqlCmd As New SqlCommand

            mySqlCmd.CommandType = CommandType.Text
            ' The inner SELECT must return at most one COD_CLIENTE, and if several payment rows
            ' share the code, SQL Server raises an error that the Catch turns into an empty
            ' string.
            mySqlCmd.CommandText = "SELECT EMAIL FROM CLIENTES WHERE CODIGO_MANUAL = (SELECT COD_CLIENTE FROM PAGAMENTO_AUTO_CLI_CB WHERE CODIGO = @CodDoc)"
            ' A Nothing code is bound as an empty string because a parameter whose value is
            ' Nothing is not sent to the server.
            mySqlCmd.Parameters.AddWithValue("@CodDoc", If(CodDoc, String.Empty))
            mySqlCmd.Connection = mySqlConn

            'Open the connection
            mySqlConn.Open()

            'Get the customer's notification email
            result = mySqlCmd.ExecuteScalar

        Catch ex As Exception
            result = ""
        Finally
            'Close the connection
            mySqlConn.Close()
        End Try
        Return result
    End Function

    Function _ValidateEmail(email As String) As Boolean
        ' The pattern needs at least one non-@ character, then an @, then at least one more
        ' character, so "a@b" passes and "@b" and "a@" fail, while "a@b@c" passes because the host
        ' part may contain @, and a Nothing email makes Match throw.
        Dim expression As New System.Text.RegularExpressions.Regex("^(?<user>[^@]+)@(?<host>.+)$")
        Dim match As System.Text.RegularExpressions.Match = expression.Match(email)

        Return match.Success
    End Function

#End Region


End Class
