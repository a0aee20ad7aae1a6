Partial Public Class frmSaft
    ''' <summary>
    ''' Principal opens the SAF-T screen with the program's connection string, which is the one its
    ''' loaders read from My.Settings.BrirobexConnectionString.
    ''' </summary>
    Public Sub New(ByVal connectionString As String)
        Me.New()
    End Sub
End Class
