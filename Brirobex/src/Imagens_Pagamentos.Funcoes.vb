Partial Public Class Imagens_Pagamentos

    ''' <summary>
    ''' Releases unused memory after a large image was shown: a full garbage collection takes the
    ''' place of trimming the process working set.
    ''' </summary>
    Private Function SetProcessWorkingSetSize(ByVal hProcess As IntPtr, ByVal dwMinimumWorkingSetSize As Long, ByVal dwMaximumWorkingSetSize As Long) As Boolean
        GC.Collect()
        GC.WaitForPendingFinalizers()
        Return True
    End Function

    ''' <summary>Releases the mouse capture held by the form.</summary>
    Private Function ReleaseCapture() As Boolean
        Me.Capture = False
        Return True
    End Function

End Class
