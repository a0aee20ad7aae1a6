''' <summary>
''' Holds the children of one node, a view's top-level nodes, or a view's selected nodes, and keeps
''' them sorted. Each add or insert subscribes to the node's Changed and MouseDown events. Changes
''' anywhere below therefore bubble through OnChanged, which re-sorts this level before raising
''' Changed to the owner. Setting SortType sorts this level and pushes the same type to every child
''' collection, which sorts and recurses in turn. HitTest hands a mouse-down to each node in list
''' order.
''' </summary>
<Serializable> _
Public Class NodeCollection : Inherits CollectionBase

    Public Sub New(Optional v As TreeListView = Nothing, Optional o As Node = Nothing)
        mView = v
        mOwnerNode = o
    End Sub

    Private mView As TreeListView : Public ReadOnly Property View() As TreeListView
        Get
            Return mView
        End Get
    End Property
    Private mOwnerNode As Node : Public ReadOnly Property OwnerNode() As Node
        Get
            Return mOwnerNode
        End Get
    End Property

    Default Public Property Item(ByVal index As Integer) As Node
        Get
            Return List(index)
        End Get
        Set(ByVal value As Node)
            List(index) = value
        End Set
    End Property

#Region " Sort Routines "
    Private mSortType As SortType = SortType.NoSort : Public Property SortType() As SortType
        Get
            Return mSortType
        End Get
        Set(value As SortType)
            mSortType = value : Sort()
            ' Assigning each child's SortType reruns this setter one level down, so one assignment
            ' at the root re-sorts the whole tree.
            For i As Integer = 0 To Me.Count - 1
                Me.Item(i).Nodes.SortType = mSortType
            Next
        End Set
    End Property

    Private Class comparer : Implements IComparer
        Private mSortType As SortType
        Public Sub New(st As SortType)
            mSortType = st
        End Sub

        Public Function Compare(x As Object, y As Object) As Integer Implements IComparer.Compare
            Dim t1 As Node, t2 As Node

            ' Nothing ranks after any node, so null entries gather at the end.
            If x Is Nothing AndAlso y Is Nothing Then
                Return 0
            ElseIf x Is Nothing And Not y Is Nothing Then
                Return 1
            ElseIf Not x Is Nothing And y Is Nothing Then
                Return -1
            Else
                t1 = CType(x, Node)
                t2 = CType(y, Node)

                ' Compare keys.
                Select Case mSortType
                    ' NoSort still orders by ID, which puts nodes in the order of the counts they
                    ' were given at creation.
                    Case SortType.NumberAscending, SortType.NoSort
                        Return t1.ID.CompareTo(t2.ID)
                    Case SortType.NumberDescending
                        Return t2.ID.CompareTo(t1.ID)
                    Case SortType.StringAscending
                        ' Text comparison uses String.CompareTo, which is culture-sensitive.
                        Return t1.Text.CompareTo(t2.Text)
                    Case SortType.StringDescending
                        Return t2.Text.CompareTo(t1.Text)
                End Select
            End If

        End Function 'IComparer.Compare
    End Class
#End Region

#Region " Public Methods "
    Public Function Add(value As Node) As Integer
        Dim i As Integer = List.Add(value)
        AddHandler value.Changed, AddressOf OnChanged
        AddHandler value.MouseDown, AddressOf OnMouseDown
        OnChanged(Me, New EventArgs)
        Return i
    End Function
    Public Function Add(text As String) As Node
        Dim n As New Node(mView, Me)
        n.Text = text
        Add(n)
        Return n
    End Function
    Public Function IndexOf(value As Node) As Integer
        Return List.IndexOf(value)
    End Function
    Public Sub Insert(index As Integer, value As Node)
        ' Because OnChanged sorts right after this, the index given here holds only until that
        ' sort; under number or NoSort order the node ends up placed by its ID.
        List.Insert(index, value)
        AddHandler value.Changed, AddressOf OnChanged
        AddHandler value.MouseDown, AddressOf OnMouseDown
        OnChanged(Me, New EventArgs)
    End Sub
    Public Function Contains(value As Node) As Boolean
        Return List.Contains(value)
    End Function
    Public Sub Remove(value As Node)
        ' The selected-nodes list has no view, so removing from it skips this step; that keeps the
        ' Selected setter's own removal from calling back into Selected.
        If Not mView Is Nothing Then value.Selected = False
        List.Remove(value)
        RemoveHandler value.Changed, AddressOf OnChanged
        RemoveHandler value.MouseDown, AddressOf OnMouseDown
        OnChanged(Me, New EventArgs)
    End Sub
    Public Sub Clear()
        ' Handlers are detached before the base clear empties the list, and Changed then fires
        ' once.
        For i As Integer = 0 To Me.Count - 1
            RemoveHandler Me.Item(i).Changed, AddressOf OnChanged
            RemoveHandler Me.Item(i).MouseDown, AddressOf OnMouseDown
        Next
        MyBase.Clear()
        OnChanged(Me, New EventArgs)
    End Sub

    Protected Friend Sub HitTest(e As System.Windows.Forms.MouseEventArgs)
        For i As Integer = 0 To Me.Count - 1
            Me.Item(i).HitTest(e)
        Next
    End Sub
#End Region

#Region " Node Events "
    Public Event Changed(sender As Object, e As EventArgs)
    Protected Friend Sub OnChanged(sender As Object, e As EventArgs)
        ' Sorting here means every add, insert, remove, clear and bubbled child change leaves this
        ' level in order before subscribers hear of it.
        Sort()
        RaiseEvent Changed(sender, e)
    End Sub

    Public Event MouseDown(sender As Object, e As MouseEventArgs)
    Protected Friend Sub OnMouseDown(sender As Object, e As MouseEventArgs)
        RaiseEvent MouseDown(sender, e)
    End Sub
#End Region

    Public Sub Sort()
        ' InnerList is sorted directly, so CollectionBase's change hooks are not run for the
        ' reordering.
        InnerList.Sort(New comparer(mSortType))
    End Sub
End Class
