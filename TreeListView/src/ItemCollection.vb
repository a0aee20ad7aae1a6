' Keeps a node's row items, or a view's selected items, in a typed list and passes their
' mouse-down events and its own changes on to subscribers. Each add or insert hooks the item's
' MouseDown into this collection, and each remove or clear unhooks it, so a click on an item
' surfaces as this collection's MouseDown. Every mutation then raises Changed once.
Imports System.ComponentModel

<Serializable> _
Public Class ItemCollection : Inherits CollectionBase

    Private mView As TreeListView : Public ReadOnly Property View() As TreeListView
        Get
            Return mView
        End Get
    End Property
    Private mOwner As Node : Public ReadOnly Property Owner() As Node
        Get
            Return mOwner
        End Get
    End Property

#Region " Item Events "
    Public Event MouseDown(sender As Object, e As MouseEventArgs)
    Protected Friend Sub OnMouseDown(sender As Object, e As MouseEventArgs)
        RaiseEvent MouseDown(sender, e)
    End Sub

    Public Event Changed(sender As Object, e As EventArgs)
    Protected Friend Sub OnChanged(sender As Object, e As EventArgs)
        RaiseEvent Changed(sender, e)
    End Sub
#End Region

    Public Sub New(Optional ByVal v As TreeListView = Nothing, Optional ByVal o As Node = Nothing)
        mView = v : mOwner = o
    End Sub

    Default Public Property Item(ByVal index As Integer) As Item
        Get
            Return List(index)
        End Get
        Set(ByVal value As Item)
            List(index) = value
        End Set
    End Property

    Public ReadOnly Property CountMe() As Integer
        Get
            Return List.Count
        End Get
    End Property

    Public Function Add(ByVal value As Item) As Integer
        Dim i As Integer = List.Add(value)
        ' The item's clicks reach this collection's subscribers, such as the owning node, only
        ' while the item is stored here.
        AddHandler value.MouseDown, AddressOf OnMouseDown
        OnChanged(Me, New EventArgs)
        Return i
    End Function
    ''' <summary>
    ''' The new item takes this collection's view and owner, so items built from text belong to the
    ''' same node.
    ''' </summary>
    Public Function Add(ByVal text As String) As Item
        Dim i As New Item(mView, mOwner)
        i.Text = text : Add(i)
        Return i
    End Function
    ''' <summary>
    ''' Each string goes through Add, so three strings raise Changed three times.
    ''' </summary>
    Public Sub AddRange(ByVal values() As String)
        Dim NewItem As Item

        For i As Integer = 0 To values.Length - 1
            NewItem = New Item(mView, mOwner)
            NewItem.Text = values(i)
            Me.Add(NewItem)
        Next
    End Sub
    Public Function IndexOf(ByVal value As Item) As Integer
        Return List.IndexOf(value)
    End Function
    Public Sub Insert(ByVal index As Integer, ByVal value As Item)
        List.Insert(index, value)
        AddHandler value.MouseDown, AddressOf OnMouseDown
        OnChanged(Me, New EventArgs)
    End Sub
    Public Sub Remove(ByVal value As Item)
        List.Remove(value)
        RemoveHandler value.MouseDown, AddressOf OnMouseDown
        OnChanged(Me, New EventArgs)
    End Sub
    Public Function Contains(ByVal value As Item) As Boolean
        Return List.Contains(value)
    End Function
    ''' <summary>
    ''' Handlers are detached while the items are still reachable; after the base clear empties the
    ''' list, Changed fires once.
    ''' </summary>
    Public Sub Clear()
        For i As Integer = 0 To Me.Count - 1
            RemoveHandler Me.Item(i).MouseDown, AddressOf OnMouseDown
        Next
        MyBase.Clear()
        OnChanged(Me, New EventArgs)
    End Sub

End Class
