Imports TLV = TreeListView

Public Class TreeListViewTests

    ''' <summary>
    ''' ClickableView reaches the protected OnMouseDown, so a test can send a left click at client
    ''' coordinates without real mouse input.
    ''' </summary>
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
        ' With SortType.Text, adding "B" and then "A" must yield A, B, so nodes are sorted when
        ' added.
        view.SortType = TLV.SortType.Text
        view.Nodes.Add(New TLV.Node(view, view.Nodes) With {.Text = "B"})
        view.Nodes.Add(New TLV.Node(view, view.Nodes) With {.Text = "A"})
        Assert.Equal({"A", "B"}, view.Nodes.Cast(Of TLV.Node).Select(Function(n) n.Text).ToArray())

        ' Add returns the new index; after sorting, view.Nodes(1) is "B", so B.1 goes under B.
        Dim child = view.Nodes(1).Nodes(view.Nodes(1).Nodes.Add(New TLV.Node(view, view.Nodes(1).Nodes) With {.Text = "B.1"}))
        child.Items.Add("3")
        ' The view is painted once before BoxBounds is read, as in the other tests, so the box is
        ' read where it was painted.
        Using bmp As New Bitmap(300, 200)
            view.DrawToBitmap(bmp, New Rectangle(0, 0, 300, 200))
        End Using
        ' A click on the plus box expands the node without selecting it.
        Dim box = view.Nodes(1).BoxBounds
        ' Offsetting 4 pixels puts the click inside the box rather than on its edge.
        view.ClickAt(box.X + 4, box.Y + 4)
        Assert.Equal(TLV.NodeState.Expanded, view.Nodes(1).State)
        Assert.False(view.Nodes(1).Selected)
    End Sub

    ''' <summary>
    ''' Paints the whole control into a bitmap that is thrown away; the tests call it before reading
    ''' bounds and after changing what is shown.
    ''' </summary>
    Private Shared Sub Desenha(view As TLV.TreeListView)
        Using bmp As New Bitmap(view.Width, view.Height)
            view.DrawToBitmap(bmp, New Rectangle(0, 0, view.Width, view.Height))
        End Using
    End Sub

    <Fact>
    Public Sub Nodes_HiddenUnderACollapsedGrandparentIgnoreClicks()
        Dim view As New ClickableView With {.Size = New Size(300, 200)}
        view.Columns.Add("Peça", 150)
        view.Columns.Add("Qtd", 60)
        ' Add returns an index, used here and below to fetch the node just added.
        Dim a = view.Nodes(view.Nodes.Add(New TLV.Node(view, view.Nodes) With {.Text = "A"}))
        Dim b = a.Nodes(a.Nodes.Add(New TLV.Node(view, a.Nodes) With {.Text = "A.1"}))
        Dim c = b.Nodes(b.Nodes.Add(New TLV.Node(view, b.Nodes) With {.Text = "A.1.1"}))
        Dim qtd = c.Items.Add("3")
        a.Expand() : b.Expand()
        Desenha(view)
        ' Bounds are captured while A and A.1 are both expanded, that is, where the row, cell and
        ' box were painted.
        Dim linha = c.Bounds, celula = qtd.Bounds, caixa = b.BoxBounds
        ' Only A is collapsed; A.1 itself stays Expanded, so its row and box are hidden solely by
        ' its grandparent.
        a.Collapse()
        Desenha(view)
        ' Where A.1.1's row, its cell and A.1's box were painted before A was collapsed.
        view.ClickAt(linha.X + 4, linha.Y + 4)
        view.ClickAt(celula.X + 4, celula.Y + 4)
        view.ClickAt(caixa.X + 4, caixa.Y + 4)
        Assert.False(c.Selected)
        Assert.False(qtd.Selected)
        ' A click where A.1's box used to be must not have collapsed it.
        Assert.Equal(TLV.NodeState.Expanded, b.State)
    End Sub

    <Fact>
    Public Sub Nodes_RowOfANestedNodeEndsAtTheFirstColumn()
        Dim view As New ClickableView With {.Size = New Size(300, 200)}
        view.Columns.Add("Peça", 150)
        view.Columns.Add("Qtd", 60)
        Dim a = view.Nodes(view.Nodes.Add(New TLV.Node(view, view.Nodes) With {.Text = "A"}))
        Dim b = a.Nodes(a.Nodes.Add(New TLV.Node(view, a.Nodes) With {.Text = "A.1"}))
        a.Expand()
        Desenha(view)
        ' A click in the second column, on A.1's line, is not a click on A.1's row.
        view.ClickAt(155, b.Bounds.Y + 4)
        Assert.True(b.Bounds.Right <= 150, b.Bounds.ToString())
        Assert.False(b.Selected)
    End Sub

    <Fact>
    Public Sub Nodes_InsertedOrRemovedFollowTheirListsEvents()
        Dim view As New ClickableView With {.Size = New Size(300, 200)}
        view.Columns.Add("Peça", 150)
        view.Columns.Add("Qtd", 60)
        Dim mudancas As Integer = 0
        ' Counts every NodesChanged raised by the view, to see which child additions reach it.
        AddHandler view.NodesChanged, Sub(s, e) mudancas += 1
        Dim inserido As New TLV.Node(view, view.Nodes) With {.Text = "A"}
        view.Nodes.Insert(0, inserido)
        Dim removido = view.Nodes(view.Nodes.Add(New TLV.Node(view, view.Nodes) With {.Text = "B"}))
        view.Nodes.Remove(removido)

        ' A child added under the inserted node reaches the view; one under the removed node doesn't.
        mudancas = 0
        ' After Insert the node's own list reports to the view, so one child raises exactly one
        ' change.
        inserido.Nodes.Add(New TLV.Node(view, inserido.Nodes) With {.Text = "A.1"})
        Assert.Equal(1, mudancas)
        ' After Remove the node's list no longer reaches the view, so the count stays 1.
        removido.Nodes.Add(New TLV.Node(view, removido.Nodes) With {.Text = "B.1"})
        Assert.Equal(1, mudancas)

        ' A cell put in with Insert passes its click on to its node.
        Dim cliques As Integer = 0
        AddHandler inserido.MouseDown, Sub(s, e) cliques += 1
        Dim qtd As New TLV.Item(view, inserido) With {.Text = "3"}
        ' Insert rather than Add is used for the cell, to check that a cell put in this way still
        ' passes its click to the node, raising MouseDown exactly once.
        inserido.Items.Insert(0, qtd)
        Desenha(view)
        view.ClickAt(qtd.Bounds.X + 4, qtd.Bounds.Y + 4)
        Assert.Equal(1, cliques)
    End Sub

End Class
