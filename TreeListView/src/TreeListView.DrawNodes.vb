Partial Public Class TreeListView

    ''' <summary>
    ''' Draws each node of the list as one row: its text in the first column, its items in the
    ''' columns after it, the plus/minus box where it has children, then its children when it is
    ''' expanded. ViewableRows counts the rows as they are drawn.
    ''' </summary>
    Private Sub DrawNodes(g As Graphics, r As Rectangle, nodes As NodeCollection)
        For i As Integer = 0 To nodes.Count - 1
            Dim n As Node = nodes(i)
            n.mBounds = GetNodeBounds(n, ViewableRows)
            If n.Selected Then
                Using b As New SolidBrush(SelectedColor)
                    g.FillRectangle(b, n.mBounds)
                End Using
            End If
            TextRenderer.DrawText(g, n.Text, Font, n.mBounds, If(n.Selected, SystemColors.HighlightText, ForeColor), AlignFlags(If(Columns.Count > 0, Columns(0).Align, ColumnAlignment.left)))
            For c As Integer = 0 To n.Items.Count - 1
                If c + 1 >= Columns.Count Then Exit For
                Dim it As Item = n.Items(c)
                it.mBounds = New Rectangle(ColumnLeft(c + 1) + 2, n.mBounds.Top, Columns(c + 1).Width - 4, n.mBounds.Height)
                If it.Selected Then
                    Using b As New SolidBrush(SelectedColor)
                        g.FillRectangle(b, it.mBounds)
                    End Using
                End If
                TextRenderer.DrawText(g, it.Text, Font, it.mBounds, If(it.Selected, SystemColors.HighlightText, ForeColor), AlignFlags(Columns(c + 1).Align))
            Next
            If n.BoxShown Then
                If n.State = NodeState.Expanded Then DrawMinus(n, g) Else DrawPlus(n, g)
            End If
            DrawLines(n, g)
            ViewableRows += 1
            mRowsDrawn = ViewableRows
            If n.State = NodeState.Expanded Then DrawNodes(g, r, n.Nodes)
        Next
    End Sub

End Class
