Imports System.IO

Partial Public Class Principal

    ''' <summary>Writes the running build to the log at start-up.</summary>
    Private Sub Escreve_Log_Versao(ByVal Build As String)
        Escreve_Log(lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - VERSÃO " & Build)
    End Sub

    ''' <summary>
    ''' Ends every process of the named program (other instances first, this one last), so the
    ''' updater that was just started can replace it.
    ''' </summary>
    Private Sub killprocess(ByVal NomeExe As String)
        Dim nome As String = Path.GetFileNameWithoutExtension(NomeExe)
        Dim actual As Process = Process.GetCurrentProcess()
        For Each p As Process In Process.GetProcessesByName(nome)
            Try
                If p.Id <> actual.Id Then p.Kill()
            Catch
            End Try
        Next
        If String.Equals(Path.GetFileName(Application.ExecutablePath), NomeExe, StringComparison.OrdinalIgnoreCase) Then actual.Kill()
    End Sub

    ''' <summary>Appends the exception to AppException.log, as the model context does.</summary>
    Private Sub LogException(ByVal ex As Exception)
        Dim contexto As New Model.ModelContext(String.Empty)
        contexto.LogException(ex)
    End Sub

End Class
