' Wraps one SqlConnection and at most one SqlTransaction for the model entities, with open/close,
' transaction control and four query helpers that all go through _ExecuteSqlCommand. Methods
' signal failure by returning False or a default value and storing the exception; callers read it
' through LastException and may pass it to LogException. The connection state is reduced to -1
' (closed or broken), 0 (connecting) or 1 (usable), and each operation checks it first. Open must
' succeed before queries or BeginTransaction, and while a transaction is active every command runs
' inside it. Option Strict is Off here, so the helpers' Object results are converted to their
' declared return types at run time.
Option Explicit On
Option Strict Off

Imports System.IO
Imports System.Data.SqlClient

Namespace Model
    Public Class ModelContext

        Private _sqlConnection As SqlConnection
        ''' <summary>
        ''' Maps every member of System.Data.ConnectionState to one of three codes. Executing and
        ''' Fetching count as usable, and a missing connection counts as closed.
        ''' </summary>
        Public ReadOnly Property ConnectionState() As Integer
            Get
                If IsNothing(_sqlConnection) Then
                    Return -1
                Else
                    Select Case (_sqlConnection.State)
                        Case System.Data.ConnectionState.Closed, System.Data.ConnectionState.Broken
                            Return -1
                        Case System.Data.ConnectionState.Connecting
                            Return 0
                        Case System.Data.ConnectionState.Open, System.Data.ConnectionState.Executing, System.Data.ConnectionState.Fetching
                            Return 1
                    End Select
                End If
            End Get
        End Property
        Public ReadOnly Property SqlConnection() As SqlConnection
            Get
                Return _sqlConnection
            End Get
        End Property
        Private _sqlTransaction As SqlTransaction
        Public ReadOnly Property SqlTransaction() As SqlTransaction
            Get
                Return _sqlTransaction
            End Get
        End Property
        Private _isInTransaction As Boolean
        Public ReadOnly Property IsInTransaction() As Boolean
            Get
                Return _isInTransaction
            End Get
        End Property
        Private _lastException As Exception
        Public ReadOnly Property LastException() As Exception
            Get
                ' Returns a new Exception with the stored one as its InnerException. The message
                ' is copied, and the original type and stack trace stay reachable through
                ' InnerException.
                Return New Exception(_lastException.Message, _lastException)
            End Get
        End Property
        ' Lets the entities report a failure that is not a SqlClient exception (row not found).
        Friend Sub SetLastException(ex As Exception)
            _lastException = ex
        End Sub

        Public Sub New(connectionString As String)
            _sqlConnection = New SqlConnection(connectionString)
            _sqlTransaction = Nothing
            _isInTransaction = False
            _lastException = Nothing
        End Sub

        Public Function Open() As Boolean
            Dim success As Boolean = False

            If ConnectionState = 1 Then
                success = True ' Connection is already open
            Else
                If IsNothing(_sqlConnection) Then
                    Return False
                End If
                ' A closed or broken connection is opened directly. Any exception from
                ' SqlConnection.Open is kept in _lastException and reported as False.
                If ConnectionState = -1 Then
                    Try
                        _sqlConnection.Open()
                        success = True
                    Catch ex As Exception
                        _lastException = ex
                        Return False
                    End Try
                ElseIf ConnectionState = 0 Then
                    ' Still connecting, wait a while before giving up:
                    System.Threading.Thread.Sleep(5000) ' 5 seconds
                    ' After the five-second wait the state is read once more. A connection still
                    ' connecting is treated as a failure and is not waited on again.
                    If ConnectionState = -1 Or ConnectionState = 0 Then
                        _lastException = New Exception("Connection opening taking too long!")
                        Return False
                    ElseIf ConnectionState = 1 Then
                        success = True
                    End If
                End If
            End If

            ' The session option is set after every successful Open, including when the connection
            ' was already open. Its own outcome is not checked, so Open returns True even if that
            ' statement fails.
            If success Then
                ' Needed for calculating data in crosstab queries
                ExecuteNonQuery("SET ARITHABORT ON", Nothing, False)

                Return True
            End If
        End Function

        Public Function Close() As Boolean
            If ConnectionState = -1 Then
                Return True ' Already closed
            ElseIf IsNothing(_sqlConnection) Then
                Return False
            ElseIf ConnectionState = 0 Or ConnectionState = 1 Then
                ' A pending transaction is rolled back before closing, so the context does not
                ' keep a transaction object and a True IsInTransaction for a closed connection.
                If IsInTransaction Then
                    RollbackTransaction()
                End If

                Try
                    _sqlConnection.Close()
                    Return True
                Catch ex As Exception
                    _lastException = ex
                    Return False
                End Try
            End If
        End Function

        Public Function BeginTransaction() As Boolean
            If ConnectionState <> 1 Then
                _lastException = New Exception("Connection is closed!")
                Return False
            ElseIf IsInTransaction Then
                _lastException = New Exception("Already in transaction!")
                Return False
            End If

            Try
                _sqlTransaction = _sqlConnection.BeginTransaction()
                _isInTransaction = True
                Return True
            Catch ex As Exception
                _isInTransaction = False
                _lastException = ex
                Return False
            End Try
        End Function

        Public Function CommitTransaction() As Boolean
            If ConnectionState <> 1 Then
                _lastException = New Exception("Connection is closed!")
                Return False
            ElseIf Not IsInTransaction Then
                _lastException = New Exception("Not in transaction!")
                Return False
            End If

            Try
                _sqlTransaction.Commit()
                Return True
            Catch ex As Exception
                _lastException = ex
                Return False
            Finally
                ' This Finally block clears the flag and disposes the transaction whether the
                ' commit succeeded or threw. After any call that passed the checks, the context is
                ' out of transaction and BeginTransaction can be called again.
                _isInTransaction = False
                _sqlTransaction.Dispose()
                _sqlTransaction = Nothing
            End Try
        End Function

        Public Function RollbackTransaction() As Boolean
            If ConnectionState <> 1 Then
                _lastException = New Exception("Connection is closed!")
                Return False
            ElseIf Not IsInTransaction Then
                _lastException = New Exception("Not in transaction!")
                Return False
            End If

            Try
                _sqlTransaction.Rollback()
                Return True
            Catch ex As Exception
                _lastException = ex
                Return False
            Finally
                ' Same cleanup as in CommitTransaction: a failed rollback still leaves the context
                ' with no transaction.
                _isInTransaction = False
                _sqlTransaction.Dispose()
                _sqlTransaction = Nothing
            End Try
        End Function

        ''' <summary>
        ''' Returns Nothing both when the query fails and when the scalar is DBNull or there is no
        ''' row. Use isSuccess to tell these cases apart.
        ''' </summary>
        Public Function ExecuteScalar(sql As String, Optional parameters As Dictionary(Of SqlParameter, Object) = Nothing, Optional ByRef isSuccess As Boolean = True) As Object
            Return _ExecuteSqlCommand("S"c, sql, parameters, isSuccess)
        End Function

        Public Function ExecuteReader(sql As String, Optional parameters As Dictionary(Of SqlParameter, Object) = Nothing, Optional ByRef isSuccess As Boolean = True) As DataTable
            Return _ExecuteSqlCommand("R"c, sql, parameters, isSuccess)
        End Function

        Public Function ExecuteMultiple(sql As String, Optional parameters As Dictionary(Of SqlParameter, Object) = Nothing, Optional ByRef isSuccess As Boolean = True) As DataTable()
            Return _ExecuteSqlCommand("M"c, sql, parameters, isSuccess)
        End Function

        ''' <summary>
        ''' Returns the affected row count, or -1 on failure. SqlCommand.ExecuteNonQuery also
        ''' returns -1 for statements that touch no rows, such as SET, so check isSuccess rather
        ''' than the number.
        ''' </summary>
        Public Function ExecuteNonQuery(sql As String, Optional parameters As Dictionary(Of SqlParameter, Object) = Nothing, Optional ByRef isSuccess As Boolean = True) As Long
            Return _ExecuteSqlCommand("W"c, sql, parameters, isSuccess)
        End Function

        Private Function _ExecuteSqlCommand(type As Char, sql As String, Optional parameters As Dictionary(Of SqlParameter, Object) = Nothing, Optional ByRef isSuccess As Boolean = True) As Object
            Dim returnValue As Object = Nothing,
                cmdRetVal As Object = Nothing,
                dataReader As SqlDataReader = Nothing

            ' Sets the defaults returned on failure. S and R get Nothing, M has no case and keeps
            ' Nothing, and W gets -1 as a Long. For example, a W call on a closed connection
            ' returns -1 with isSuccess False.
            Select Case type
                Case "S"c : returnValue = Nothing
                Case "R"c : returnValue = Nothing
                Case "W"c : returnValue = CLng(-1)
            End Select

            If ConnectionState <> 1 Then
                _lastException = New Exception("Connection is closed!")
                isSuccess = False
                Return returnValue
            End If

            ' The command joins the current transaction. Outside a transaction _sqlTransaction is
            ' Nothing and the command runs on its own.
            Dim command As New SqlCommand("", _sqlConnection, _sqlTransaction)
            command.CommandText = sql
            ' Prepare command
            If Not IsNothing(parameters) Then
                For Each pair As KeyValuePair(Of SqlParameter, Object) In parameters
                    Dim param As SqlParameter = pair.Key,
                        value As Object = pair.Value

                    ' Each dictionary key is a prepared SqlParameter whose Value is overwritten
                    ' with the paired value before it is added.
                    param.Value = value
                    Try
                        ' Add can throw, for example when the parameter already belongs to another
                        ' command's collection. The command is then disposed and the default
                        ' returned before any SQL runs.
                        command.Parameters.Add(param)
                    Catch ex As Exception
                        _lastException = ex
                        isSuccess = False
                        command.Dispose()
                        command = Nothing
                        Return returnValue
                    End Try
                Next
            End If

            Try
                ' isSuccess is set True before execution, so for this call only the Catch below
                ' turns it False.
                isSuccess = True
                Select Case type
                    Case "S"c : cmdRetVal = command.ExecuteScalar()
                    Case "R"c
                        dataReader = command.ExecuteReader()
                        Dim aux As New DataTable()
                        ' Load reads every row of the first result set into the table, and the
                        ' reader is closed right after.
                        Call aux.Load(dataReader)
                        dataReader.Close()
                        cmdRetVal = aux
                    Case "M"c
                        dataReader = command.ExecuteReader()
                        Dim tables As New List(Of DataTable)()
                        ' Load moves to the next result set and closes the reader after the last.
                        Do While Not dataReader.IsClosed
                            Dim aux As New DataTable()
                            Call aux.Load(dataReader)
                            tables.Add(aux)
                        Loop
                        cmdRetVal = tables.ToArray()
                    Case "W"c : cmdRetVal = command.ExecuteNonQuery()
                End Select
                ' A DBNull scalar becomes the default. For example, ExecuteScalar("SELECT MAX(x)
                ' FROM t") on an empty table returns Nothing with isSuccess True.
                If IsDBNull(cmdRetVal) Then Return returnValue
                Return cmdRetVal
            Catch ex As Exception
                _lastException = ex
                isSuccess = False
                Return returnValue
            Finally
                ' Closes the reader and disposes the command on every path once parameters were
                ' added, including errors. Closing an already closed reader has no effect.
                If Not IsNothing(dataReader) Then dataReader.Close()
                dataReader = Nothing
                If Not IsNothing(command) Then
                    command.Dispose()
                    command = Nothing
                End If
            End Try
        End Function

        Public Sub LogException(ex As Exception)
            If IsNothing(ex) Then Exit Sub

            ' The relative file name resolves against the process's current directory. AppendText
            ' creates the file if it is absent and otherwise adds to its end.
            Using writer As StreamWriter = System.IO.File.AppendText("AppException.log")
                ' Each entry is framed by separator lines and stamped with the local date and time
                ' of writing, then the message and stack trace.
                writer.WriteLine(vbCrLf & "-------------------- #: {0} {1} --------------------", Date.Now.ToShortDateString(), Date.Now.ToLongTimeString())
                writer.WriteLine("  exception: {0}", ex.Message)
                writer.WriteLine("  trace: {0}", ex.StackTrace)
                writer.WriteLine("----------------------------------------")
                writer.Close()
            End Using
        End Sub

        Public Function GetDate() As Date?
            Dim sql As String,
                isSuccess As Boolean,
                result As Object

            sql = "SELECT GETDATE()"
            ' isSuccess starts False and is written back by ExecuteScalar. The time comes from the
            ' database server's GETDATE, not the local clock, and CDate converts it.
            result = ExecuteScalar(sql, Nothing, isSuccess)
            If isSuccess Then
                Return CDate(result)
            Else
                ' On failure the error goes to the log file and the caller gets Nothing instead of
                ' an exception.
                LogException(LastException)
                Return Nothing
            End If
        End Function
    End Class
End Namespace
