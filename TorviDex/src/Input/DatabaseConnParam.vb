Imports System.Data.SqlClient

Namespace Input

    ''' <summary>
    ''' Define o objecto de transporte da ligação à Base de Dados onde as séries são gravadas.
    ''' The connection is the caller's and must already be open.
    ''' </summary>
    Public Class DatabaseConnParam

#Region "Definição de Parâmetros"

        Private _errors As String

#End Region

#Region "Definição de Propriedades"

        ' Errors
        Public ReadOnly Property Errors As String
            Get
                Return Me._errors
            End Get
        End Property

        ' Connection
        Private _connection As SqlConnection = Nothing
        Public ReadOnly Property Connection As SqlConnection
            Get
                Return Me._connection
            End Get
        End Property

#End Region

#Region "Constructores"

        Public Sub New(ByVal connection As SqlConnection)

            If IsNothing(connection) Then
                Me._errors = "O campo <Connection> não está preenchido e é obrigatório!"
                Exit Sub
            End If

            Me._connection = connection

        End Sub

#End Region

#Region "Métodos"

        ''' <summary>
        ''' Runs a trivial query on the connection. A command on a connection with a pending local
        ''' transaction must carry it, so the caller's transaction is set on the command.
        ''' </summary>
        Public Function Ping(Optional ByVal transaction As SqlTransaction = Nothing) As Boolean

            If IsNothing(Me._connection) Then
                Return False
            End If

            Try
                Using sqlCommand As New SqlCommand("SELECT 1", Me._connection)
                    sqlCommand.Transaction = transaction
                    sqlCommand.ExecuteScalar()
                End Using
                Me._errors = Nothing
                Return True
            Catch ex As Exception
                Me._errors = ex.Message
                Return False
            End Try

        End Function

#End Region

    End Class

End Namespace
