' Sets one RECIBOS_FOR_CB row as settled, chosen by its code, and shows a warning box instead of
' raising any failure.
#Region "Imports"

Imports System.Data.SqlClient
Imports BrirobexComponents

#End Region

Partial Public Class Documentos
    Inherits System.Windows.Forms.Form


#Region "Métodos"

#End Region

#Region "Friend Methods And Functions"

#End Region

#Region "Private methods and functions"

#Region "Faturação"

#Region "Recibos"

    ''' <summary>
    ''' Opens its own connection from the application settings on each call, so callers need no open
    ''' connection.
    ''' </summary>
    Private Sub Anula_Recibo_FOR(ByVal CodigoDoc As String)

        Dim myConnection As SqlConnection = Nothing

        Dim connectionString As String = My.Settings.BrirobexConnectionString

        Try

            myConnection = New SqlConnection(connectionString)

            'Actualizar documento
            Dim Command As New SqlCommand
            Command.CommandType = CommandType.Text
            ' Marks the row paid, not pending, with zero debt, and leaves its other columns
            ' unchanged.
            Command.CommandText = "UPDATE RECIBOS_FOR_CB SET " &
                                    "PAGO = 1, " &
                                    "PENDENTE = 0, " &
                                    "VALOR_DIVIDA = 0 " &
                                    "WHERE CODIGO = @CODIGO"
            ' A Nothing code is sent as an empty string, so the parameter always has a value.
            Command.Parameters.AddWithValue("@CODIGO", If(CodigoDoc, String.Empty))
            Command.Connection = myConnection
            myConnection.Open()
            ' The affected-row count is ignored, so an unknown code changes nothing and raises no
            ' error.
            Command.ExecuteNonQuery()

        Catch ex As Exception
            ' Every exception stops here, so the caller cannot tell whether the update worked.
            BrirobexComponents.MessageBox.Show("Erro ao anular recibo!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Finally
            myConnection.Close()
        End Try

    End Sub

#End Region

#End Region

#End Region

End Class
