' Defines the selectable row item, the column model with its collection, and the enumerations the
' tree-list control uses. An Item limits the view-wide selection to items that share one parent
' node and copies its own state onto that node. HitTest turns a mouse press inside the item's
' bounds into a toggle and a repaint. A column raises Changed when its Name, Text or Width
' changes, and ColumnCollection passes that on through its own Changed event for columns added
' with Add. ColumnTypeConverter lets the designer recreate a Column through its parameterless
' constructor.
Imports System
Imports System.Collections
Imports System.ComponentModel
Imports System.ComponentModel.Design
Imports System.ComponentModel.Design.Serialization
Imports System.Drawing
Imports System.Windows.Forms
Imports System.Reflection

Public Enum NodeState
    Expanded
    Collapsed
End Enum
''' <summary>
''' The aliases reuse existing values: Text equals StringAscending (0) and Index equals
''' NumberAscending (2), so either name compares equal to its target.
''' </summary>
Public Enum SortType
    StringAscending
    StringDescending
    NumberAscending
    NumberDescending
    NoSort
    Index = NumberAscending
    Text = StringAscending
End Enum
''' <summary>
''' Row entry tied to one view and, optionally, a parent node; the view's SelectedItems collection
''' is the shared selection list it keeps up to date.
''' </summary>
Public Class Item
   
    Private mView As TreeListView
    Private mParentNode As Node
    Private mText As String
    Private mSelected As Boolean = False
    ''' <summary>
    ''' Friend so code elsewhere in the assembly can record where the item was placed; HitTest reads
    ''' it to decide whether a click landed on the item.
    ''' </summary>
    Friend mBounds As Rectangle
    Public Event MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs)
    Sub New(ByVal v As TreeListView, Optional ByVal o As Node = Nothing)
        mView = v
        mParentNode = o
    End Sub
    Public ReadOnly Property View() As TreeListView
        Get
            Return mview
        End Get
    End Property
    Public ReadOnly Property ParentNode() As Node
        Get
            Return mParentNode
        End Get
    End Property
    Public Property Text() As String
        Get
            Return mText
        End Get
        Set(ByVal value As String)
            mText = value
        End Set
    End Property
    Public Property Selected() As Boolean
        Get
            Return mSelected
        End Get
        Set(ByVal value As Boolean)
            Dim i As Integer = 1
            'Us you want to change the selection state
            'and the ParentNode is different of the current
            'selected items ParentNode

            If mSelected <> value Then
                mSelected = value
               
                If (mSelected) Then
                    If mView.SelectedItems.Count = 0 Then
                        mView.SelectedItems.Add(Me)
                    Else
                        ' Deselecting an item from another parent removes it from SelectedItems
                        ' through its own setter, so the list shrinks and i stays put; i only
                        ' advances past items with the same parent. Example: selected items under
                        ' parents A, B, A with this item under A: the B item is dropped and i
                        ' steps past both A items.
                        While i <= View.SelectedItems.CountMe
                            If mView.SelectedItems.Item(i - 1).ParentNode Is ParentNode = False Then
                                mView.SelectedItems.Item(i - 1).Selected = False
                            Else
                                i += 1
                            End If
                        End While
                        ' Finally adds the selected item to the mView.SelectedItems
                        mView.SelectedItems.Add(Me)
                    End If
                Else
                    mView.SelectedItems.Remove(Me)
                End If

                ' Copies the new state onto the parent node, so selecting or deselecting an item
                ' does the same to its node.
                If ParentNode.Selected <> mSelected Then
                    ParentNode.Selected = mSelected
                End If
            End If
        End Set
    End Property
    Public ReadOnly Property Bounds() As Rectangle
        Get
            Return mBounds
        End Get
    End Property
    Protected Friend Sub HitTest(ByVal e As MouseEventArgs)
        ' Clicks are ignored while any node above the parent node is collapsed.
        If Not mParentNode.IsShown() Then
            Return
        End If
        ' The test includes every edge: bounds at X=10 with Width=100 accept X from 10 through
        ' 110.
        If e.X >= (mBounds.X) AndAlso e.X <= (mBounds.X + mBounds.Width) AndAlso e.Y >= (mBounds.Y) AndAlso e.Y <= (mBounds.Y + mBounds.Height) Then
            OnMouseDown(Me, e)
            ' Each hit toggles the state, so a second click on the same item deselects it;
            ' Invalidate then repaints the view.
            Selected = Not Selected
            mView.Invalidate()
        End If
    End Sub
    Protected Friend Sub OnMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        RaiseEvent MouseDown(sender, e)
    End Sub
End Class
''' <summary>
''' Typed list of Column built on CollectionBase; its Changed event tells listeners about additions,
''' removals and column edits.
''' </summary>
<Serializable()> _
    Public Class ColumnCollection
    Inherits CollectionBase
    Default Public Property Item(ByVal index As Integer) As Column
        Get
            Return CType(Me.List(index), Column)
        End Get
        Set(ByVal value As Column)
            Me.List(index) = value
        End Set
    End Property
    Public Function Add(ByVal value As Column) As Integer
        Dim result As Integer = List.Add(value)
        ' Passes on the column's own Changed event, so the collection's Changed sender is the
        ' column for edits and the collection for additions.
        AddHandler value.Changed, New Column.ChangedEventHandler(AddressOf OnChanged)
        OnChanged(Me, New EventArgs)
        Return result
    End Function
    ''' <summary>
    ''' The text also becomes the Name, which IndexOf(String) searches on.
    ''' </summary>
    Public Function Add(ByVal text As String) As Column
        Dim c As New Column
        c.Text = text
        c.Name = text
        Add(c)
        Return c
    End Function
    Public Function Add(ByVal text As String, ByVal name As String) As Column
        Dim c As New Column
        c.Name = name
        c.Text = text
        Add(c)
        Return c
    End Function
    Public Function Add(ByVal text As String, ByVal width As Integer) As Column
        Dim c As New Column
        c.Text = text
        c.Name = text
        c.Width = width
        Add(c)
        Return c
    End Function
    Public Function IndexOf(ByVal value As Column) As Integer
        Return List.IndexOf(value)
    End Function
    ''' <summary>
    ''' Matches on Name, not Text, and returns the first match, or -1 when none matches.
    ''' </summary>
    Public Function IndexOf(ByVal value As String) As Integer
        For Each c As Column In List
            If c.Name = value Then
                Return List.IndexOf(c)
            End If
        Next
        Return -1
    End Function
    ''' <summary>
    ''' Raises Changed so listeners see the new position.
    ''' </summary>
    Public Sub Insert(ByVal index As Integer, ByVal value As Column)
        List.Insert(index, value)
        OnChanged(Me, New EventArgs)
    End Sub
    Public Sub Remove(ByVal value As Column)
        List.Remove(value)
        OnChanged(Me, New EventArgs)
    End Sub
    Public Function Contains(ByVal value As Column) As Boolean
        Return List.Contains(value)
    End Function
    Public Event Changed(ByVal sender As Object, ByVal e As EventArgs)
    Protected Friend Sub OnChanged(ByVal sender As Object, ByVal e As EventArgs)
        RaiseEvent Changed(sender, e)
    End Sub
End Class
Public Enum ColumnAlignment
    left
    center
    right
End Enum
<TypeConverterAttribute(GetType(ColumnTypeConverter)), Serializable()> _
    Public Class Column
    ''' <summary>
    ''' With these defaults a new Column has Name and Text "Column" and Width 100.
    ''' </summary>
    Dim mAlign As ColumnAlignment = ColumnAlignment.left
    Dim mName As String = "Column"
    Dim mText As String = "Column"
    Dim mWidth As Integer = 100
    Property Align() As ColumnAlignment
        Get
            Return mAlign
        End Get
        Set(ByVal value As ColumnAlignment)
            mAlign = value
        End Set
    End Property
    Property Name() As String
        Get
            Return mName
        End Get
        Set(ByVal value As String)
            ' Raises Changed only on a real change, so assigning the same name again notifies
            ' nobody.
            If mName <> value Then
                mName = value
                OnChanged(Me, New EventArgs)
            End If
        End Set
    End Property
    Public Property Text() As String
        Get
            Return mText
        End Get
        Set(ByVal Value As String)
            If mText <> Value Then
                mText = Value
                OnChanged(Me, New EventArgs)
            End If
        End Set
    End Property
    Public Property Width() As Integer
        Get
            Return mWidth
        End Get
        Set(ByVal Value As Integer)
            If mWidth <> Value Then
                mWidth = Value
                OnChanged(Me, New EventArgs)
            End If
        End Set
    End Property
    Public Event Changed(ByVal sender As Object, ByVal e As EventArgs)
    Protected Friend Sub OnChanged(ByVal sender As Object, ByVal e As EventArgs)
        RaiseEvent Changed(sender, e)
    End Sub
End Class

''' <summary>
''' Tells design-time serialization how to emit code that recreates a Column.
''' </summary>
Public Class ColumnTypeConverter
    Inherits TypeConverter
    Public Overrides Function CanConvertTo(ByVal context As ITypeDescriptorContext, ByVal destType As Type) As Boolean
        If (destType Is GetType(InstanceDescriptor)) Then
            Return True
        End If
        Return MyBase.CanConvertTo(context, destType)
    End Function
    Public Overrides Function ConvertTo(ByVal context As ITypeDescriptorContext, ByVal culture As Globalization.CultureInfo, ByVal value As Object, ByVal destType As Type) As Object
        ' Returns a descriptor for the parameterless constructor with isComplete False, so
        ' designer serialization emits a plain New Column() and then writes the property values
        ' separately.
        If (destType Is GetType(InstanceDescriptor)) AndAlso (TypeOf value Is Column) Then
            Dim mi As ConstructorInfo = GetType(Column).GetConstructor(New Type() {})
            Return New InstanceDescriptor(mi, New Object() {}, False)
        End If
        Return MyBase.ConvertTo(context, culture, value, destType)
    End Function
End Class
