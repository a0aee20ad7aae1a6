' Builds the view's collections, draws nodes and expander boxes, and routes clicks into the tree.
' The constructor gives the root collection this view but no owner node, so top-level nodes get
' depth 0, and it wires each collection's Changed into the view's change handlers. Row rectangles
' come from indent, depth, row height and both scroll offsets. Mouse-downs go to the root
' collection's HitTest, which reaches every node.
Partial Public Class TreeListView : Inherits View

    Public Sub New()
        mNodes = New NodeCollection(Me)
        ' The selection lists have neither a view nor an owner, which is why removing a node from
        ' them skips deselection.
        mSelectedNodes = New NodeCollection
        mSelectedItems = New ItemCollection

        AddHandler mNodes.Changed, AddressOf OnNodesChanged
        AddHandler mSelectedNodes.Changed, AddressOf OnSelectedNodesChanged
        AddHandler mSelectedItems.Changed, AddressOf OnSelectedItemsChanged

        MyBase.OnFontChanged(New EventArgs)
    End Sub

#Region " Paint Routines "
    Private mIndent As Integer = 6 : Public Property Indent() As Integer
        Get
            Return mIndent
        End Get
        Set(value As Integer)
            mIndent = value
        End Set
    End Property

    Private mSortType As SortType : Public Property SortType() As SortType
        Get
            Return mSortType
        End Get
        Set(value As SortType)
            mSortType = value
            ' Passing the type to the root collection re-sorts every level before the control
            ' repaints.
            mNodes.SortType = mSortType
            Invalidate()
        End Set
    End Property
    Protected Overrides Sub DrawItems(g As Graphics, r As Rectangle)
        ViewableRows = 0 : DrawNodes(g, r, mNodes)
    End Sub

    Private Sub DrawPlus(n As Node, g As Graphics)
        g.DrawRectangle(SystemPens.ControlDark, n.BoxBounds)
        ' Plus is a vertical stroke at x+4 from y+2 to y+6 crossing a horizontal one at y+4 from
        ' x+2 to x+6; minus keeps only the horizontal stroke.
        g.DrawLine(SystemPens.WindowText, n.BoxBounds.Left + 4, n.BoxBounds.Top + 2, n.BoxBounds.Left + 4, n.BoxBounds.Top + 6)
        g.DrawLine(SystemPens.WindowText, n.BoxBounds.Left + 2, n.BoxBounds.Top + 4, n.BoxBounds.Left + 6, n.BoxBounds.Top + 4)
    End Sub
    Private Sub DrawMinus(n As Node, g As Graphics)
        g.DrawRectangle(SystemPens.ControlDark, n.BoxBounds)
        g.DrawLine(SystemPens.WindowText, n.BoxBounds.Left + 2, n.BoxBounds.Top + 4, n.BoxBounds.Left + 6, n.BoxBounds.Top + 4)
    End Sub
    Private Function GetNodeBounds(n As Node, LinesDrawn As Integer) As Rectangle

        Dim NewNodeLeft As Integer = 13

        If Not n.BoxShown Then NewNodeLeft = 13

        ' With Indent 6, depth 1 and no scroll, the row starts at 13 + 12 = 25, which puts its box
        ' at 13. With header 20, row height 18 and two rows drawn, the top is 20 + 1 + 36 + 1 =
        ' 58. The width reaches to one pixel short of column 0's right edge.
        Return New Rectangle( _
            NewNodeLeft + (mIndent * (n.Depth + 1)) - Me.HScroll.Value, _
            Me.HeaderHeight + 1 + LinesDrawn * Me.RowHeight - Me.VScroll.Value + 1, _
            Me.Columns(0).Width - NewNodeLeft - (mIndent * (n.Depth + 1)) - 1, _
            Me.RowHeight - 2)

    End Function

    Private Sub DrawLines(n As Node, g As Graphics)

    End Sub
#End Region

    Public Sub Clear()
        ' Selections are emptied separately because clearing the nodes does not deselect them.
        mSelectedNodes.Clear()
        mSelectedItems.Clear()
        mNodes.Clear()
        Invalidate()
    End Sub

    Protected Overrides Sub OnMouseDown(e As System.Windows.Forms.MouseEventArgs)
        MyBase.OnMouseDown(e)
        ' The base handling runs first, then the click is tested against the whole tree.
        mNodes.HitTest(e)
    End Sub

End Class
