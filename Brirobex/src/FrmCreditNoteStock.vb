' Shows the stock tracking rows of a credit note document in a grid, and exposes an
' OrderedDictionary through StockBodyList for the caller. The constructor keeps the document. Load
' colours the grid headers. Shown loads the tracking table and closes the form when the query
' returns Nothing. LoadData reshapes the table before binding it: repeated line details are
' blanked, and an empty spacer row is inserted wherever DocLineID changes. CellPainting then
' removes borders between adjacent rows that share DocLineID, InvDocLineID or ODocLineID, so each
' run of such rows is drawn as one block.
Imports System.Collections.Specialized
Imports DevComponents.DotNetBar.Controls
Imports Brirobex.Model

Partial Public Class FrmCreditNoteStock

    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The document is kept for LoadData, which uses its ModelContext and passes it to the tracking
    ''' query. _stockBodyList starts as Nothing, so StockBodyList reads Nothing until something
    ''' assigns it.
    ''' </summary>
    Public Sub New(ByRef documentoCb As DocumentoCbTable)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        _documentoCb = documentoCb
        _stockBodyList = Nothing

    End Sub

    ''' <summary>
    ''' Returns the field as it is. It is Nothing after construction and is set back to Nothing when
    ''' LoadData finds incomplete tracking data, so callers must check for Nothing.
    ''' </summary>
    Public ReadOnly Property StockBodyList As OrderedDictionary
        Get
            Return _stockBodyList
        End Get
    End Property

    ''' <summary>
    ''' Runs before the form is first displayed, so the header colours are in place for the first
    ''' paint.
    ''' </summary>
    Private Sub FrmCreditNoteStock_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        Init()
    End Sub

    ''' <summary>
    ''' Loading runs after the form is first displayed. When LoadData returns False the form is
    ''' closed at once.
    ''' </summary>
    Private Sub FrmCreditNoteStock_Shown(sender As Object, e As System.EventArgs) Handles Me.Shown
        If Not LoadData() Then Close()
    End Sub

    Private Sub Init()

        ' With automatic generation off, only the grid's predefined columns appear, rather than
        ' one per DataTable column (the table has at least 78).
        DgvStock.AutoGenerateColumns = False
        ' Header visual styles must be off, or the header BackColor values set below are ignored
        ' by the grid.
        DgvStock.EnableHeadersVisualStyles = False

        DgvStock.Columns("DgcDocLineCode2").HeaderCell.Style.BackColor = Color.FromArgb(0, 192, 0)
        DgvStock.Columns("DgcProductCode2").HeaderCell.Style.BackColor = Color.FromArgb(0, 192, 0)
        DgvStock.Columns("DgcDocLineQuantity2").HeaderCell.Style.BackColor = Color.FromArgb(0, 192, 0)

        DgvStock.Columns("DgcInvDocCode2").HeaderCell.Style.BackColor = Color.FromArgb(255, 128, 0)
        DgvStock.Columns("DgcInvDocLineCode2").HeaderCell.Style.BackColor = Color.FromArgb(255, 128, 0)
        DgvStock.Columns("DgcInvDocLineQuantity2").HeaderCell.Style.BackColor = Color.FromArgb(255, 128, 0)

        DgvStock.Columns("DgcODocCode2").HeaderCell.Style.BackColor = Color.FromArgb(255, 0, 0)
        DgvStock.Columns("DgcODocLineCode2").HeaderCell.Style.BackColor = Color.FromArgb(255, 0, 0)
        DgvStock.Columns("DgcODocLineQuantity2").HeaderCell.Style.BackColor = Color.FromArgb(255, 0, 0)
        DgvStock.Columns("DgcOCode2").HeaderCell.Style.BackColor = Color.FromArgb(255, 0, 0)

        DgvStock.Columns("DgcICode2").HeaderCell.Style.BackColor = Color.FromArgb(192, 255, 192)
        DgvStock.Columns("DgcIDocCode2").HeaderCell.Style.BackColor = Color.FromArgb(192, 255, 192)
        DgvStock.Columns("DgcIDocLineCode2").HeaderCell.Style.BackColor = Color.FromArgb(192, 255, 192)
        DgvStock.Columns("DgcIDocLineQuantity2").HeaderCell.Style.BackColor = Color.FromArgb(192, 255, 192)

        DgvStock.Columns("DgcIQuantity2").HeaderCell.Style.BackColor = Color.FromArgb(192, 192, 0)
        DgvStock.Columns("DgcOQuantity2").HeaderCell.Style.BackColor = Color.FromArgb(192, 192, 0)
        DgvStock.Columns("DgcOQuantityReasonQuantity2").HeaderCell.Style.BackColor = Color.FromArgb(192, 192, 0)

    End Sub

    Private Function LoadData() As Boolean
        Dim dataTable As DataTable = Nothing
        ' The query object works on the same ModelContext as the document and must be initialised
        ' before it is queried.
        Dim stockBodyTable As StockBodyTable = New StockBodyTable(_documentoCb.ModelContext, Nothing, Nothing)
        stockBodyTable.Init()
        dataTable = stockBodyTable.ClientCreditNoteStockTracking(_documentoCb)
        ' A Nothing table makes LoadData return False, and the Shown handler then closes the form.
        ' A table with zero rows passes and skips every loop below.
        If IsNothing(dataTable) Then
            Return False
        Else
            ' Each row is compared with the one directly above it. Only the display columns ending
            ' in 2 are blanked; the ID columns are kept, so a run of equal IDs blanks every row
            ' after the first. Example: DocLineIDs 5, 5, 5 leave DocLineCode2, ProductCode2 and
            ' DocLineQuantity2 visible only on the first row.
            Dim rowIdx As Integer = 1
            Dim row1 As DataRow
            Dim row2 As DataRow
            For rowIdx = 1 To dataTable.Rows.Count - 1 Step 1
                row1 = dataTable.Rows.Item(rowIdx - 1)
                row2 = dataTable.Rows.Item(rowIdx)
                ' Object.Equals treats two DBNull values as equal, so consecutive rows with a null
                ' DocLineID are blanked as well.
                If Object.Equals(row1.Item("DocLineID"), row2.Item("DocLineID")) Then
                    row2.Item("DocLineCode2") = DBNull.Value
                    row2.Item("ProductCode2") = DBNull.Value
                    row2.Item("DocLineQuantity2") = DBNull.Value
                End If
                If row1.Item("InvDocLineID") = row2.Item("InvDocLineID") Then
                    row2.Item("InvDocCode2") = String.Empty
                    row2.Item("InvDocLineCode2") = DBNull.Value
                    row2.Item("InvDocLineQuantity2") = DBNull.Value
                End If
                If Object.Equals(row1.Item("ODocLineID"), row2.Item("ODocLineID")) Then
                    row2.Item("ODocCode2") = DBNull.Value
                    row2.Item("ODocLineCode2") = DBNull.Value
                    row2.Item("ODocLineQuantity2") = DBNull.Value
                End If
            Next

            ' Second pass: inserts an empty spacer row before each row whose positive DocLineID
            ' differs from the previous row's. Row 0 never gets a spacer before it.
            Dim rowDocLineID As Int64
            Dim rowBefore As DataRow
            Dim rowNow As DataRow
            Dim rowToInsert As DataRow
            rowIdx = 1
            While rowIdx < dataTable.Rows.Count
                ' Reset on each pass, so a previous row whose DocLineID is null or not positive
                ' counts as 0. Any positive DocLineID after such a row then gets a spacer.
                rowDocLineID = 0
                rowBefore = dataTable.Rows.Item(rowIdx - 1)
                If Not IsNothing(rowBefore.Item("DocLineID")) And Not IsDBNull(rowBefore.Item("DocLineID")) Then
                    If rowBefore.Item("DocLineID") > 0 Then
                        rowDocLineID = rowBefore.Item("DocLineID")
                    End If
                End If
                rowNow = dataTable.Rows.Item(rowIdx)
                If Not IsNothing(rowNow.Item("DocLineID")) And Not IsDBNull(rowNow.Item("DocLineID")) Then
                    If rowNow.Item("DocLineID") > 0 Then
                        If rowDocLineID <> rowNow.Item("DocLineID") Then
                            ' Every one of the 78 columns, 0 to 77, is set by position. The count
                            ' and order here must match the columns that
                            ' ClientCreditNoteStockTracking returns, and DataRow.Item throws if
                            ' the table has fewer columns.
                            rowToInsert = dataTable.NewRow()
                            rowToInsert.Item(0) = DBNull.Value
                            rowToInsert.Item(1) = DBNull.Value
                            rowToInsert.Item(2) = DBNull.Value
                            rowToInsert.Item(3) = DBNull.Value
                            rowToInsert.Item(4) = String.Empty
                            rowToInsert.Item(5) = DBNull.Value
                            rowToInsert.Item(6) = DBNull.Value
                            rowToInsert.Item(7) = 0
                            rowToInsert.Item(8) = DBNull.Value
                            rowToInsert.Item(9) = DBNull.Value
                            rowToInsert.Item(10) = DBNull.Value
                            rowToInsert.Item(11) = DBNull.Value
                            rowToInsert.Item(12) = DBNull.Value
                            rowToInsert.Item(13) = DBNull.Value
                            rowToInsert.Item(14) = 0
                            rowToInsert.Item(15) = DBNull.Value
                            rowToInsert.Item(16) = 0
                            rowToInsert.Item(17) = String.Empty
                            rowToInsert.Item(18) = DBNull.Value
                            rowToInsert.Item(19) = DBNull.Value
                            rowToInsert.Item(20) = 0
                            rowToInsert.Item(21) = DBNull.Value
                            rowToInsert.Item(22) = DBNull.Value
                            rowToInsert.Item(23) = DBNull.Value
                            rowToInsert.Item(24) = DBNull.Value
                            rowToInsert.Item(25) = DBNull.Value
                            rowToInsert.Item(26) = DBNull.Value
                            rowToInsert.Item(27) = DBNull.Value
                            rowToInsert.Item(28) = DBNull.Value
                            rowToInsert.Item(29) = DBNull.Value
                            rowToInsert.Item(30) = 0
                            rowToInsert.Item(31) = String.Empty
                            rowToInsert.Item(32) = 0
                            rowToInsert.Item(33) = String.Empty
                            rowToInsert.Item(34) = DBNull.Value
                            rowToInsert.Item(35) = DBNull.Value
                            rowToInsert.Item(36) = DBNull.Value
                            rowToInsert.Item(37) = DBNull.Value
                            rowToInsert.Item(38) = DBNull.Value
                            rowToInsert.Item(39) = DBNull.Value
                            rowToInsert.Item(40) = DBNull.Value
                            rowToInsert.Item(41) = DBNull.Value
                            rowToInsert.Item(42) = DBNull.Value
                            rowToInsert.Item(43) = DBNull.Value
                            rowToInsert.Item(44) = 0
                            rowToInsert.Item(45) = 0
                            rowToInsert.Item(46) = DBNull.Value
                            rowToInsert.Item(47) = DBNull.Value
                            rowToInsert.Item(48) = DBNull.Value
                            rowToInsert.Item(49) = DBNull.Value
                            rowToInsert.Item(50) = False
                            rowToInsert.Item(51) = False
                            rowToInsert.Item(52) = False
                            rowToInsert.Item(53) = DBNull.Value
                            rowToInsert.Item(54) = DBNull.Value
                            rowToInsert.Item(55) = DBNull.Value
                            rowToInsert.Item(56) = DBNull.Value
                            rowToInsert.Item(57) = DBNull.Value
                            rowToInsert.Item(58) = DBNull.Value
                            rowToInsert.Item(59) = DBNull.Value
                            rowToInsert.Item(60) = DBNull.Value
                            rowToInsert.Item(61) = DBNull.Value
                            rowToInsert.Item(62) = DBNull.Value
                            rowToInsert.Item(63) = DBNull.Value
                            rowToInsert.Item(64) = String.Empty
                            rowToInsert.Item(65) = DBNull.Value
                            rowToInsert.Item(66) = DBNull.Value
                            rowToInsert.Item(67) = DBNull.Value
                            rowToInsert.Item(68) = DBNull.Value
                            rowToInsert.Item(69) = DBNull.Value
                            rowToInsert.Item(70) = DBNull.Value
                            rowToInsert.Item(71) = DBNull.Value
                            rowToInsert.Item(72) = DBNull.Value
                            rowToInsert.Item(73) = DBNull.Value
                            rowToInsert.Item(74) = DBNull.Value
                            rowToInsert.Item(75) = DBNull.Value
                            rowToInsert.Item(76) = DBNull.Value
                            rowToInsert.Item(77) = DBNull.Value
                            ' The spacer takes position rowIdx and pushes rowNow to rowIdx + 1.
                            ' This extra increment plus the one below moves past both rows.
                            ' Example: DocLineIDs 5, 5, 7 become 5, 5, spacer, 7, and rowIdx jumps
                            ' from 2 to 4, which ends the loop.
                            dataTable.Rows.InsertAt(rowToInsert, rowIdx)
                            rowIdx += 1
                        End If
                    End If
                End If
                rowIdx += 1
            End While

            ' The grid is bound only after both passes, so it shows the blanked and padded rows.
            DgvStock.DataSource = dataTable
            ' Every row with a non-null DocLineID needs both ICode and OCode. On a failure the
            ' warning is shown once per failing row, submit is disabled, the list is cleared and
            ' DialogResult is set to Cancel. The function still returns True, so the Shown handler
            ' does not close the form itself.
            For rowIdx = 0 To dataTable.Rows.Count - 1 Step 1
                If Not IsDBNull(dataTable.Rows(rowIdx)("DocLineID")) Then
                    If IsDBNull(dataTable.Rows(rowIdx)("ICode")) Or IsDBNull(dataTable.Rows(rowIdx)("OCode")) Then
                        BrirobexComponents.MessageBox.Show("Erro ao verificar dados de rastreio!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Me.BtnSubmit.Enabled = False
                        _stockBodyList = Nothing
                        Me.DialogResult = Windows.Forms.DialogResult.Cancel
                    End If
                End If
            Next

            Return True
        End If

    End Function

    ''' <summary>
    ''' Runs only when the grid has more than one row. Header cells (RowIndex -1) match neither
    ''' branch. IDs are compared through ToString, so a DBNull value reads as "" and two null IDs
    ''' count as equal.
    ''' </summary>
    Private Sub DgvStock_CellPainting(sender As Object, e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles DgvStock.CellPainting
        If DgvStock.Rows.Count > 1 Then
            If e.RowIndex = 0 Then
                ' Columns 64, 68, 73 and 78 lose their bottom border on row 0 here, and on every
                ' later row except the last in the branch below. Only the last row closes those
                ' columns with a border.
                If e.ColumnIndex = 64 Or e.ColumnIndex = 68 Or e.ColumnIndex = 73 Or e.ColumnIndex = 78 Then
                    e.AdvancedBorderStyle.Bottom = DataGridViewAdvancedCellBorderStyle.None
                End If
                ' Row 0 has no row above it, so it is compared only with row 1. A match removes
                ' the bottom border of that group's columns.
                If DgvStock.Rows(e.RowIndex).Cells("DgcDocLineID").Value.ToString() = DgvStock.Rows(e.RowIndex + 1).Cells("DgcDocLineID").Value.ToString() Then
                    If e.ColumnIndex = 61 Or e.ColumnIndex = 62 Or e.ColumnIndex = 63 Then
                        e.AdvancedBorderStyle.Bottom = DataGridViewAdvancedCellBorderStyle.None
                    End If
                End If
                If DgvStock.Rows(e.RowIndex).Cells("DgcInvDocLineID").Value.ToString() = DgvStock.Rows(e.RowIndex + 1).Cells("DgcInvDocLineID").Value.ToString() Then
                    If e.ColumnIndex = 65 Or e.ColumnIndex = 66 Or e.ColumnIndex = 67 Then
                        e.AdvancedBorderStyle.Bottom = DataGridViewAdvancedCellBorderStyle.None
                    End If
                End If
                If DgvStock.Rows(e.RowIndex).Cells("DgcODocLineID").Value.ToString() = DgvStock.Rows(e.RowIndex + 1).Cells("DgcODocLineID").Value.ToString() Then
                    If e.ColumnIndex = 69 Or e.ColumnIndex = 70 Or e.ColumnIndex = 71 Then
                        e.AdvancedBorderStyle.Bottom = DataGridViewAdvancedCellBorderStyle.None
                    End If
                End If
            End If
            ' Interior rows. The last row is excluded from the spacer styling, and the last two
            ' rows are excluded from grouping.
            If e.RowIndex > 0 Then
                If e.RowIndex < DgvStock.Rows.Count - 1 Then
                    ' A row whose IDocLineID is empty or "0" is drawn as a narrow white spacer:
                    ' height 15, no right border.
                    If DgvStock.Rows(e.RowIndex).Cells("DgcIDocLineID").Value.ToString() = "" Or DgvStock.Rows(e.RowIndex).Cells("DgcIDocLineID").Value.ToString() = "0" Then
                        e.CellStyle.BackColor = Color.White
                        DgvStock.Rows(e.RowIndex).Height = 15
                        e.AdvancedBorderStyle.Right = DataGridViewAdvancedCellBorderStyle.None
                    End If
                    If e.ColumnIndex = 64 Or e.ColumnIndex = 68 Or e.ColumnIndex = 73 Or e.ColumnIndex = 78 Then
                        e.AdvancedBorderStyle.Bottom = DataGridViewAdvancedCellBorderStyle.None
                    End If
                End If
                ' Comparing with the row above removes the top border, and comparing with the row
                ' below removes the bottom border. Together they join a run of equal IDs into one
                ' box. Columns 61–63 follow DocLineID, 65–67 follow InvDocLineID, and 69–71 follow
                ' ODocLineID.
                If e.RowIndex < DgvStock.Rows.Count - 2 Then
                    If DgvStock.Rows(e.RowIndex - 1).Cells("DgcDocLineID").Value.ToString() = DgvStock.Rows(e.RowIndex).Cells("DgcDocLineID").Value.ToString() Then
                        If e.ColumnIndex = 61 Or e.ColumnIndex = 62 Or e.ColumnIndex = 63 Then
                            e.AdvancedBorderStyle.Top = DataGridViewAdvancedCellBorderStyle.None
                        End If
                    End If
                    If DgvStock.Rows(e.RowIndex).Cells("DgcDocLineID").Value.ToString() = DgvStock.Rows(e.RowIndex + 1).Cells("DgcDocLineID").Value.ToString() Then
                        If e.ColumnIndex = 61 Or e.ColumnIndex = 62 Or e.ColumnIndex = 63 Then
                            e.AdvancedBorderStyle.Bottom = DataGridViewAdvancedCellBorderStyle.None
                        End If
                    End If
                    ' Same top and bottom border merging as above, applied to the InvDocLineID
                    ' group.
                    If DgvStock.Rows(e.RowIndex - 1).Cells("DgcInvDocLineID").Value.ToString() = DgvStock.Rows(e.RowIndex).Cells("DgcInvDocLineID").Value.ToString() Then
                        If e.ColumnIndex = 65 Or e.ColumnIndex = 66 Or e.ColumnIndex = 67 Then
                            e.AdvancedBorderStyle.Top = DataGridViewAdvancedCellBorderStyle.None
                        End If
                    End If
                    If DgvStock.Rows(e.RowIndex).Cells("DgcInvDocLineID").Value.ToString() = DgvStock.Rows(e.RowIndex + 1).Cells("DgcInvDocLineID").Value.ToString() Then
                        If e.ColumnIndex = 65 Or e.ColumnIndex = 66 Or e.ColumnIndex = 67 Then
                            e.AdvancedBorderStyle.Bottom = DataGridViewAdvancedCellBorderStyle.None
                        End If
                    End If
                    ' Same merging applied to the ODocLineID group.
                    If DgvStock.Rows(e.RowIndex - 1).Cells("DgcODocLineID").Value.ToString() = DgvStock.Rows(e.RowIndex).Cells("DgcODocLineID").Value.ToString() Then
                        If e.ColumnIndex = 69 Or e.ColumnIndex = 70 Or e.ColumnIndex = 71 Then
                            e.AdvancedBorderStyle.Top = DataGridViewAdvancedCellBorderStyle.None
                        End If
                    End If
                    If DgvStock.Rows(e.RowIndex).Cells("DgcODocLineID").Value.ToString() = DgvStock.Rows(e.RowIndex + 1).Cells("DgcODocLineID").Value.ToString() Then
                        If e.ColumnIndex = 69 Or e.ColumnIndex = 70 Or e.ColumnIndex = 71 Then
                            e.AdvancedBorderStyle.Bottom = DataGridViewAdvancedCellBorderStyle.None
                        End If
                    End If
                End If
            End If
        End If
    End Sub

End Class
