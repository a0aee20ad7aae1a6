Imports TLV = TreeListView

Public Class TreeListViewTests

    Private Class ClickableView : Inherits TLV.TreeListView
        Public Sub ClickAt(x As Integer, y As Integer)
            OnMouseDown(New MouseEventArgs(MouseButtons.Left, 1, x, y, 0))
        End Sub
    End Class

    <Fact>
    Public Sub Nodes_SortByTheViewSortTypeAndExpandOnTheirBox()
        Dim view As New ClickableView With {.Size = New Size(300, 200)}
        view.Columns.Add("Peça", 150)
        view.Columns.Add("Qtd", 60)
        view.SortType = TLV.SortType.Text
        view.Nodes.Add(New TLV.Node(view, view.Nodes) With {.Text = "B"})
        view.Nodes.Add(New TLV.Node(view, view.Nodes) With {.Text = "A"})
        Assert.Equal({"A", "B"}, view.Nodes.Cast(Of TLV.Node).Select(Function(n) n.Text).ToArray())

        Dim child = view.Nodes(1).Nodes(view.Nodes(1).Nodes.Add(New TLV.Node(view, view.Nodes(1).Nodes) With {.Text = "B.1"}))
        child.Items.Add("3")
        Using bmp As New Bitmap(300, 200)
            view.DrawToBitmap(bmp, New Rectangle(0, 0, 300, 200))
        End Using
        ' A click on the plus box expands the node without selecting it.
        Dim box = view.Nodes(1).BoxBounds
        view.ClickAt(box.X + 4, box.Y + 4)
        Assert.Equal(TLV.NodeState.Expanded, view.Nodes(1).State)
        Assert.False(view.Nodes(1).Selected)
    End Sub

End Class
