' Declares the view's public events and the Friend methods that raise them. Node changes and
' selected-node changes repaint the control before subscribers are notified; item-selection
' changes and the expand notifications are only passed on.
Imports System.ComponentModel

Partial Public Class TreeListView

    Public Event NodesChanged(sender As Object, e As EventArgs)
    Protected Friend Sub OnNodesChanged(sender As Object, e As EventArgs)
        Invalidate()
        RaiseEvent NodesChanged(sender, e)
    End Sub

    Public Event SelectedNodesChanged(sender As Object, e As EventArgs)
    Protected Friend Sub OnSelectedNodesChanged(sender As Object, e As EventArgs)
        Invalidate()
        RaiseEvent SelectedNodesChanged(sender, e)
    End Sub

    Public Event SelectedItemsChanged(sender As Object, e As EventArgs)
    Protected Friend Sub OnSelectedItemsChanged(sender As Object, e As EventArgs)
        RaiseEvent SelectedItemsChanged(sender, e)
    End Sub


    ''' <summary>
    ''' BeforeExpand carries a CancelEventArgs whose Cancel flag a handler can set; what that does
    ''' is up to the code raising it.
    ''' </summary>
    Public Event BeforeExpand(n As Node, e As CancelEventArgs)
    Protected Friend Sub OnBeforeExpand(n As Node, e As CancelEventArgs)
        RaiseEvent BeforeExpand(n, e)
    End Sub

    Public Event AfterExpand(n As Node, e As EventArgs)
    Protected Friend Sub OnAfterExpand(n As Node, e As EventArgs)
        RaiseEvent AfterExpand(n, e)
    End Sub

End Class
