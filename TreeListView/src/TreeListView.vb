' Holds the view's root nodes and its selected nodes and items, exposing them read-only and hiding
' them from the designer's property grid.
Imports System.ComponentModel

Partial Public Class TreeListView

    Private WithEvents mNodes As NodeCollection
    <Browsable(False)> _
    Public ReadOnly Property Nodes() As NodeCollection
        Get
            Return mNodes
        End Get
    End Property

    Private WithEvents mSelectedNodes As NodeCollection
    <Browsable(False)> _
    Public ReadOnly Property SelectedNodes() As NodeCollection
        Get
            Return mSelectedNodes
        End Get
    End Property

    Private WithEvents mSelectedItems As ItemCollection
    <Browsable(False)> _
    Public ReadOnly Property SelectedItems() As ItemCollection
        Get
            Return mSelectedItems
        End Get
    End Property

    ''' <summary>
    ''' Reset to zero at the start of each DrawItems pass.
    ''' </summary>
    Private ViewableRows As Integer = 0

End Class
