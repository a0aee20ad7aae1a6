''' <summary>
''' Turns a window's close box on or off. The window is found from its handle and its control box
''' is shown or hidden, so the user cannot close it while a record is being edited; closing it
''' from code still works.
''' </summary>
Public Module modCloseBtn

    Public Sub EnableCloseButton(ByVal hWnd As Integer, ByVal Enabled As Boolean)
        Dim frm As Form = TryCast(Control.FromHandle(New IntPtr(hWnd)), Form)
        If frm IsNot Nothing AndAlso frm.ControlBox <> Enabled Then frm.ControlBox = Enabled
    End Sub

End Module
