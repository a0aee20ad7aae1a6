Imports System.Data.SqlClient

Partial Public Class Configuracoes

    ''' <summary>
    ''' Reads one stored (encrypted) access code for the change-code boxes; an empty string after
    ''' a warning when it cannot be read.
    ''' </summary>
    Private Function Le_Codigo_Guardado(ByVal Sql As String) As String
        Return Funcoes_Partilhadas.Executa_Query_Retorna_Scalar_String(Sql, "", "Erro ao verificar código de acesso actual!", String.Empty)
    End Function

    ''' <summary>Unlock code (DESBLOQUEAR), written by Actualiza_Pass_Desbloqueio.</summary>
    Private Function VerificaOldPass() As String
        Return Le_Codigo_Guardado("SELECT DESBLOQUEAR FROM CONFIGURACOES")
    End Function

    ''' <summary>Delete-document code (DELETEPASS.DELPASS), written by Actualiza_Pass_ApagarDoc.</summary>
    Private Function VerificaOldPassApagarDoc() As String
        Return Le_Codigo_Guardado("SELECT DELPASS FROM DELETEPASS")
    End Function

    Private Function VerificaOldPassCredito() As String
        Return Le_Codigo_Guardado("SELECT CREDITPASS FROM CONFIGURACOES")
    End Function

    Private Function VerificaOldPassDBCliente() As String
        Return Le_Codigo_Guardado("SELECT DESBLOQUEIACLIENTE FROM CONFIGURACOES")
    End Function

    Private Function VerificaOldPassConfs() As String
        Return Le_Codigo_Guardado("SELECT PASSCONFS FROM CONFIGURACOES")
    End Function

    Private Function VerificaOldPassDocEdit() As String
        Return Le_Codigo_Guardado("SELECT PASSEDITDOC FROM CONFIGURACOES")
    End Function

    ''' <summary>Same pattern as Actualiza_Pass_Confs, writing DESBLOQUEIACLIENTE in every row.</summary>
    Private Function Actualiza_Pass_DBCliente(ByVal NewPass As String)
        Dim conn As SqlConnection = Nothing
        Try
            conn = New SqlConnection(My.Settings.BrirobexConnectionString)
            Dim cmd As New SqlCommand("UPDATE CONFIGURACOES SET DESBLOQUEIACLIENTE = @NewPass", conn)
            cmd.Parameters.AddWithValue("@NewPass", NewPass)
            conn.Open()
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show("Erro ao actualizar o código de desbloqueio de clientes!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        Finally
            If conn IsNot Nothing Then conn.Close()
        End Try
        Return True
    End Function

End Class
