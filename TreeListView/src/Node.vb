''' <summary>
''' A tree row that records its view, the collection holding it, its parent and its depth, and owns
''' child nodes plus row items. The constructor derives depth from the owning collection and
''' subscribes to the child and item collections, so their Changed and MouseDown events bubble up
''' through this node's own events to the collection above. Selection is mirrored into the view's
''' SelectedNodes and pushed down to the items. HitTest, driven from the view's mouse-down, recurses
''' into children, toggles selection on a row click and toggles expand state on a box click.
''' </summary>
Public Class Node

    Public Sub New(ByVal v As TreeListView, ByVal c As NodeCollection)
        mView = v
        mOwnerCollection = c
        ' ID is the owner's count before this node is added, so a fourth node in a collection of
        ' three gets 3; NoSort and the number sorts order by it.
        mID = mOwnerCollection.Count


        ' A collection with no owner node is a top-level list, giving depth 0; otherwise depth is
        ' one more than the parent's.
        If c.OwnerNode Is Nothing Then
            mDepth = 0
        Else
            mDepth = c.OwnerNode.Depth + 1
            mParentNode = c.OwnerNode
        End If

        mNodes = New NodeCollection(mView, Me)
        mItems = New ItemCollection(mView, Me)

        AddHandler mNodes.Changed, AddressOf OnChanged
        AddHandler mItems.Changed, AddressOf OnChanged
        AddHandler mItems.MouseDown, AddressOf OnMouseDown
    End Sub
    Private mView As TreeListView : Public ReadOnly Property View() As TreeListView
        Get
            Return mView
        End Get
    End Property
    Private mOwnerCollection As NodeCollection : Public ReadOnly Property OwnerCollection() As NodeCollection
        Get
            Return mOwnerCollection
        End Get
    End Property
    Private mParentNode As Node : Public ReadOnly Property ParentNode() As Node
        Get
            Return mParentNode
        End Get
    End Property
    Private mID As Integer : Public ReadOnly Property ID() As Integer
        Get
            Return mID
        End Get
    End Property
    Private mText As String : Public Property Text() As String
        Get
            Return mText
        End Get
        Set(value As String)
            mText = value
        End Set
    End Property
    Private mTag As Object : Public Property Tag() As Object
        Get
            Return mTag
        End Get
        Set(value As Object)
            mTag = value
        End Set
    End Property
    Private mDepth As Integer : Public ReadOnly Property Depth() As Integer
        Get
            Return mDepth
        End Get
    End Property
    Private mSelected As Boolean = False : Public Property Selected() As Boolean
        Get
            Return mSelected
        End Get
        Set(value As Boolean)
            ' Returning early on an unchanged value keeps repeated sets from touching
            ' SelectedNodes or the items again.
            If mSelected = value Then Exit Property
            mSelected = value

            If mSelected Then
                If mView.SelectedNodes.Count = 0 Then
                    mView.SelectedNodes.Add(Me)
                Else
                    ' Deselecting the node at index 0 runs this setter on it, which removes it
                    ' from SelectedNodes before this node is added, so selecting through here
                    ' replaces the previous node.
                    mView.SelectedNodes(0).Selected = False
                    mView.SelectedNodes.Add(Me)
                End If
            Else
                mView.SelectedNodes.Remove(Me)
            End If

            ' Each item whose Selected differs is set to match the node.
            If Items.CountMe > 0 Then
                For Each t As Item In Items
                    If t.Selected <> mSelected Then
                        t.Selected = mSelected
                    End If
                Next
            End If

        End Set
    End Property

    Private mState As NodeState = NodeState.Collapsed : Public ReadOnly Property State() As NodeState
        Get
            ' A leaf always reports Collapsed, whatever Expand last stored.
            If HasChildren Then
                Return mState
            Else
                Return NodeState.Collapsed
            End If
        End Get
    End Property
    Friend mBounds As Rectangle : Public ReadOnly Property Bounds() As Rectangle
        Get
            Return mBounds
        End Get
    End Property
    Public ReadOnly Property BoxBounds() As Rectangle
        Get
            ' The expander box is an 8-by-8 square starting 12 pixels left of the row and 4 below
            ' its top; a row at (40, 20) gets a box at (28, 24), which ends before the row's left
            ' edge.
            Return New Rectangle(mBounds.X - 12, mBounds.Y + 4, 8, 8)
        End Get
    End Property
    Public ReadOnly Property BoxShown() As Boolean
        Get
            Return mNodes.Count > 0
        End Get
    End Property

    Private WithEvents mNodes As NodeCollection : Public ReadOnly Property Nodes() As NodeCollection
        Get
            Return mNodes
        End Get
    End Property
    Private WithEvents mItems As ItemCollection : Public ReadOnly Property Items() As ItemCollection
        Get
            Return mItems
        End Get
    End Property

    Public ReadOnly Property HasChildren() As Boolean
        Get
            Return mNodes.Count > 0
        End Get
    End Property

    ''' <summary>
    ''' Expand and Collapse only store the state and repaint; descendants' visibility follows from
    ''' IsShown reading this state.
    ''' </summary>
    Public Sub Expand()
        mState = NodeState.Expanded
        mView.Invalidate()
    End Sub
    Public Sub Collapse()
        mState = NodeState.Collapsed
        mView.Invalidate()
    End Sub
    Public Sub Remove()
        mOwnerCollection.Remove(Me)
    End Sub

    Public Event Changed(sender As Object, e As EventArgs)
    Protected Friend Sub OnChanged(sender As Object, e As EventArgs)
        RaiseEvent Changed(sender, e)
    End Sub

    Public Event MouseDown(sender As Object, e As MouseEventArgs)
    Protected Friend Sub OnMouseDown(sender As Object, e As MouseEventArgs)
        RaiseEvent MouseDown(sender, e)
    End Sub

    Protected Friend Sub HitTest(e As System.Windows.Forms.MouseEventArgs)

        ' Children are tested first. This row counts as visible only when every ancestor is
        ' expanded.
        mNodes.HitTest(e)
        ' The bounds checks are inclusive, so a click on the right or bottom edge of the row still
        ' counts.
        If IsShown() AndAlso _
           (e.X >= mBounds.X AndAlso e.X <= mBounds.X + mBounds.Width AndAlso e.Y >= mBounds.Y AndAlso e.Y <= mBounds.Y + mBounds.Height) Then
            OnMouseDown(Me, e)
            ' A row click toggles selection, so clicking a selected row deselects it.
            Selected = Not Selected
            mView.Invalidate()
        End If

        ' The box is tested only on visible nodes with children. Because it lies wholly left of
        ' the row, one click cannot both toggle selection and expand.
        If BoxShown AndAlso IsShown() Then
            If (e.X >= BoxBounds.X AndAlso e.X <= BoxBounds.X + BoxBounds.Width) AndAlso _
               (e.Y >= BoxBounds.Y AndAlso e.Y <= BoxBounds.Y + BoxBounds.Height) Then
                If mState = NodeState.Expanded Then
                    Collapse()
                Else
                    Expand()
                End If
            End If
        End If

        ' Items are hit-tested on every call, regardless of whether this row is visible.
        For i As Integer = 0 To mItems.Count - 1
            mItems(i).HitTest(e)
        Next

    End Sub

    ''' <summary>
    ''' Walks up the parent chain and returns False at the first ancestor that is not expanded; a
    ''' top-level node has no parent and is always shown.
    ''' </summary>
    Friend Function IsShown() As Boolean
        Dim p As Node = mParentNode
        While p IsNot Nothing
            If p.State <> NodeState.Expanded Then Return False
            p = p.ParentNode
        End While
        Return True
    End Function
End Class
