' Counts suppliers whose stored NIF equals the given one with all spaces removed, and returns True
' when any match exists or the lookup failed.
Imports BrirobexComponents

Partial Public Class Fornecedores
    Inherits DevComponents.DotNetBar.Office2007Form

    Private Function Verifica_NIF_FOR(ByVal NIFFor As String)

        Dim Numero As Integer = 0
        Dim Conn As System.Data.SqlClient.SqlConnection = Nothing
        Dim ConnStr As String = My.Settings.BrirobexConnectionString

        Try

            Conn = New System.Data.SqlClient.SqlConnection(ConnStr)

            Dim comm As New SqlClient.SqlCommand

            comm.CommandType = CommandType.Text
            ' Stripping spaces on both sides makes "123 456" match a stored "123456".
            comm.CommandText = "select count (replace(NIF,' ','')) from fornecedores where (replace(NIF,' ','')) = (replace(@NIF,' ',''))"
            ' A Nothing NIF is sent as an empty string, so the parameter always carries a value.
            comm.Parameters.AddWithValue("@NIF", If(NIFFor, String.Empty))

            comm.Connection = Conn

            Conn.Open()

            Numero = comm.ExecuteScalar

        Catch ex As Exception

            ' When the query fails, Numero is set to -1, so after this warning the function
            ' reports the NIF as taken and the save stops.
            MessageBox.Show("Erro ao verificar NIF do fornecedor!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Numero = -1

        Finally

            Conn.Close()

        End Try

        ' Only a count of exactly zero means the NIF is free.
        If Numero = 0 Then
            Return False
        Else
            Return True
        End If

    End Function

End Class
