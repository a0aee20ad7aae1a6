Imports System.Data.SqlClient

Partial Class FrmTraceDocumentosV2

    ''' <summary>
    ''' Traces the document given by its code and type (OrdensPendentes: the order's Codigo and "3"),
    ''' through its Codigo_Auto. A code that is not found gives id 0, which the trace reports as
    ''' "Erro ao ler documento!".
    ''' </summary>
    Public Sub New(ByVal codigo As String, ByVal tipoDoc As String)
        Me.New(IdDocumento(codigo, tipoDoc))
    End Sub

    Private Shared Function IdDocumento(ByVal codigo As String, ByVal tipoDoc As String) As Long
        Using cn As New SqlConnection(My.Settings.BrirobexConnectionString)
            Dim cmd As New SqlCommand("SELECT Codigo_Auto FROM DOCUMENTO_CB WHERE Codigo = @Codigo AND Tipo_Doc = @TipoDoc", cn)
            cmd.Parameters.AddWithValue("@Codigo", codigo)
            cmd.Parameters.AddWithValue("@TipoDoc", CInt(tipoDoc))
            cn.Open()
            Dim id As Object = cmd.ExecuteScalar()
            Return If(id Is Nothing OrElse IsDBNull(id), 0L, CLng(id))
        End Using
    End Function

End Class
