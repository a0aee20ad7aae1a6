Imports System.ComponentModel

''' <summary>
''' The drawing surface under TreeListView: a column header, a row height taken from the font,
''' two scroll bars and the paint pass that hands the rows' area to DrawItems.
''' </summary>
Public Class View : Inherits Control

    ''' <summary>
    ''' Draws a list-style control: each paint pass gives the rows' area, clipped and below the
    ''' header, to an overridable DrawItems, then paints the column header over it and sizes the
    ''' scroll bars. The horizontal scroll value shifts both header cells and rows, and the vertical
    ''' range comes from mRowsDrawn, which a derived class sets while drawing. Font changes reset
    ''' the row and header heights, and scrolling or column changes trigger a repaint.
    ''' </summary>
    Protected Friend WithEvents HScroll As New HScrollBar
    Protected Friend WithEvents VScroll As New VScrollBar

    Private WithEvents mColumns As New ColumnCollection
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)> _
    Public ReadOnly Property Columns() As ColumnCollection
        Get
            Return mColumns
        End Get
    End Property

    Private mHeaderHeight As Integer = 20 : Public Property HeaderHeight() As Integer
        Get
            Return mHeaderHeight
        End Get
        Set(value As Integer)
            mHeaderHeight = value : Invalidate()
        End Set
    End Property

    Private mRowHeight As Integer = 18 : Public Property RowHeight() As Integer
        Get
            Return mRowHeight
        End Get
        Set(value As Integer)
            mRowHeight = value : Invalidate()
        End Set
    End Property

    Private mSelectedColor As Color = SystemColors.Highlight : Public Property SelectedColor() As Color
        Get
            Return mSelectedColor
        End Get
        Set(value As Color)
            mSelectedColor = value : Invalidate()
        End Set
    End Property

    Public Sub New()
        ' Double-buffered user painting that redraws on resize, so a resize repaints the rows and
        ' rechecks the scroll bars.
        SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or ControlStyles.UserPaint, True)
        BackColor = SystemColors.Window
        HScroll.Dock = DockStyle.Bottom : VScroll.Dock = DockStyle.Right
        ' Both bars start hidden; UpdateScrollBars shows them only once the content overflows.
        HScroll.Visible = False : VScroll.Visible = False
        Controls.Add(HScroll) : Controls.Add(VScroll)
    End Sub

    ''' <summary>Left edge of column i on screen, after the horizontal scroll.</summary>
    Protected Function ColumnLeft(i As Integer) As Integer
        ' Sums the widths of the columns before i, starting from the scroll offset. Example:
        ' widths 100 and 80 with scroll 30 put column 2 at -30+100+80 = 150.
        Dim x As Integer = -HScroll.Value
        For c As Integer = 0 To i - 1
            x += mColumns(c).Width
        Next
        Return x
    End Function

    Protected Overrides Sub OnFontChanged(e As EventArgs)
        MyBase.OnFontChanged(e)
        ' The heights are set straight into the fields, so no Invalidate runs here. A font 13
        ' pixels high gives rows of 17 and a header of 19.
        mRowHeight = Font.Height + 4 : mHeaderHeight = Font.Height + 6
    End Sub

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        MyBase.OnPaint(e)
        Dim g As Graphics = e.Graphics
        ' The rows' area leaves out the header and any visible scroll bar, so DrawItems cannot
        ' paint under them.
        Dim rows As New Rectangle(0, mHeaderHeight, ClientSize.Width - If(VScroll.Visible, VScroll.Width, 0), ClientSize.Height - mHeaderHeight - If(HScroll.Visible, HScroll.Height, 0))
        g.SetClip(rows)
        DrawItems(g, rows)
        g.ResetClip()
        ' Header over the rows, one cell a column.
        Dim totalWidth As Integer = 0
        ' The header is drawn after the clip is reset, so it sits over any row drawn near the top.
        For i As Integer = 0 To mColumns.Count - 1
            Dim cell As New Rectangle(ColumnLeft(i), 0, mColumns(i).Width, mHeaderHeight)
            g.FillRectangle(SystemBrushes.Control, cell)
            g.DrawRectangle(SystemPens.ControlDark, cell)
            TextRenderer.DrawText(g, mColumns(i).Text, Font, cell, ForeColor, AlignFlags(mColumns(i).Align))
            totalWidth += mColumns(i).Width
        Next
        UpdateScrollBars(totalWidth, rows)
    End Sub

    Protected Shared Function AlignFlags(a As ColumnAlignment) As TextFormatFlags
        Dim f As TextFormatFlags = TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis
        Select Case a
            Case ColumnAlignment.center : Return f Or TextFormatFlags.HorizontalCenter
            Case ColumnAlignment.right : Return f Or TextFormatFlags.Right
            ' Any alignment other than center or right falls back to left.
            Case Else : Return f Or TextFormatFlags.Left
        End Select
    End Function

    ''' <summary>Rows drawn in the last paint pass; the vertical scroll range follows it.</summary>
    Protected Friend mRowsDrawn As Integer

    Private Sub UpdateScrollBars(totalWidth As Integer, rows As Rectangle)
        Dim needH As Boolean = totalWidth > rows.Width
        Dim needV As Boolean = mRowsDrawn * mRowHeight > rows.Height
        ' In a one-line If, every statement after Then depends on the test. Math.Max keeps
        ' LargeChange at least 1 when the rows' area shrinks to nothing.
        If needH Then HScroll.Maximum = totalWidth : HScroll.LargeChange = Math.Max(1, rows.Width)
        ' Example: 10 rows of 18 give 180, more than a 150-pixel area, so Maximum is 180,
        ' LargeChange 150 and SmallChange one row.
        If needV Then VScroll.Maximum = mRowsDrawn * mRowHeight : VScroll.LargeChange = Math.Max(1, rows.Height) : VScroll.SmallChange = mRowHeight
        ' The value is reset only when the bar is being hidden, so content that fits again is not
        ' left scrolled.
        If HScroll.Visible <> needH Then HScroll.Visible = needH : If Not needH Then HScroll.Value = 0
        If VScroll.Visible <> needV Then VScroll.Visible = needV : If Not needV Then VScroll.Value = 0
    End Sub

    ''' <summary>
    ''' No-op here; a derived class draws its rows and sets mRowsDrawn.
    ''' </summary>
    Protected Overridable Sub DrawItems(g As Graphics, r As Rectangle)
    End Sub

    Private Sub Scrolled(sender As Object, e As ScrollEventArgs) Handles HScroll.Scroll, VScroll.Scroll
        Invalidate()
    End Sub

    Private Sub ColumnsChanged(sender As Object, e As EventArgs) Handles mColumns.Changed
        Invalidate()
    End Sub

End Class
