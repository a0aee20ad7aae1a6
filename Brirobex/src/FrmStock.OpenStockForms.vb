' Opens stock-related dialog forms from menu items and from the stock header grid's context menu,
' and picks the numbering series to use for damaged-stock notes. The context-menu tracking handler
' reads the selected header row and checks that column 3 is "O". It then parses the leading
' integer part of column 0 and opens tracking filtered by that ID. GetSerialForNSD lists active,
' non-deleted series through _modelContext and keeps those valid at the server date that have an
' ATCode and a damaged-stock document-type line. From those it prefers a series whose line is
' marked default, then a series that is itself marked default.
Imports System.Data.SqlClient
Imports DevComponents.DotNetBar.SuperGrid
Imports DevComponents.DotNetBar.SuperGrid.Style
Imports Brirobex.BaseForm
Imports Brirobex.Business
Imports Brirobex.Classes
Imports Brirobex.Collections
Imports Brirobex.DataFilter
Imports Brirobex.Enums
Imports Brirobex.Global
Imports Brirobex.Interfaces
Imports Brirobex.ModelEntities
Imports Brirobex.Presentation.Toolkit
Imports Brirobex.Reports
Imports Brirobex.Utils

Partial Public Class FrmStock
    Inherits System.Windows.Forms.Form

#Region "Declarations"

#End Region

#Region "Enums"

    Public Enum FormModeEnum
        Master
        Detail
    End Enum
#End Region

#Region "GestãoBDEMDA"

    Private Sub tsmiTracking_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmiTracking.Click

        ' Passes Nothing instead of a document type ID, so tracking opens without the filter the
        ' context-menu handler applies.
        Dim frmTracking As New FrmStockTracking(Nothing)

        frmTracking.ShowDialog(Me)
    End Sub

    Private Sub CmsiRastrear_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CmsiRastrear.Click
        Dim StrEntityName As String = String.Empty
        Dim StrDocTypeCode As String = String.Empty
        Dim longDocTypeID As Long = 0

        ' Requires exactly one selected row and an active row; otherwise nothing opens.
        If Me.SgcStockHeader.PrimaryGrid.Rows.Count = 0 OrElse Me.SgcStockHeader.PrimaryGrid.SelectedRowCount <> 1 OrElse IsNothing(Me.SgcStockHeader.PrimaryGrid.ActiveRow) Then
            Exit Sub
        End If

        StrEntityName = CStr(SgcStockHeader.PrimaryGrid.GetCell(SgcStockHeader.PrimaryGrid.ActiveRow.RowIndex, 3).Value)

        ' Only rows whose column 3 value, trimmed, is exactly "O" can be tracked; blank or other
        ' values exit silently.
        If IsNothing(StrEntityName) OrElse StrEntityName.Trim().Length = 0 OrElse StrEntityName.Trim() <> "O" Then Exit Sub

        StrDocTypeCode = CStr(SgcStockHeader.PrimaryGrid.GetCell(SgcStockHeader.PrimaryGrid.ActiveRow.RowIndex, 0).Value)

        If IsNothing(StrDocTypeCode) OrElse StrDocTypeCode.Trim().Length = 0 Then Exit Sub

        ' Keeps the text before the first '.' and then before the first ',', so "12.50" and
        ' "12,50" both become "12"; a non-numeric prefix exits without opening anything.
        If Not IsNumeric(StrDocTypeCode.Trim().Split("."c)(0).Split(","c)(0)) Then Exit Sub

        ' Converts the already-truncated text through Decimal to Int64, so "12" becomes 12.
        longDocTypeID = Convert.ToInt64(CDec(StrDocTypeCode.Trim().Split("."c)(0).Split(","c)(0)))

        Dim frmTracking As New FrmStockTracking(longDocTypeID)

        frmTracking.ShowDialog(Me)
    End Sub

    Private Sub tsmiValued_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmiValued.Click

        Dim frmValued As New FrmStockValued()

        frmValued.ShowDialog(Me)
    End Sub

    Private Sub TsmiTALNENIX_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmiTALNENIX.Click

        Dim frmTALNENIX As New FrmStockTALNENIX()

        frmTALNENIX.ShowDialog(Me)
    End Sub
#End Region

    Private Function GetSerialForNSD() As Model.SerialTable
        ' The entity context shares the form's _modelContext; the empty SerialTable only tells it
        ' which table to query.
        Dim serialEntity As Model.EntityContext(Of Model.SerialTable) = New Model.EntityContext(Of Model.SerialTable)(_modelContext, New Model.SerialTable(_modelContext, Nothing, Nothing))
        Dim conditions As Dictionary(Of String, Object) = New Dictionary(Of String, Object)
        conditions.Add("IsActive", True)
        conditions.Add("IsDeleted", False)
        ' Puts default series first and higher IDs before lower ones, so the later first-match
        ' loops favour them.
        Dim orddering As Dictionary(Of String, String) = New Dictionary(Of String, String)
        orddering.Add("IsDefault", "DESC")
        orddering.Add("ID", "DESC")
        Dim serials As Dictionary(Of String, Model.SerialTable) = serialEntity.List(conditions, orddering)

        If IsNothing(serials) Then Return Nothing
        If serials.Count = 0 Then Return Nothing

        Dim dtDoc As DateTime
        Dim foundSerials As Dictionary(Of String, Model.SerialTable) = New Dictionary(Of String, Model.SerialTable)

        For Each serial As Model.SerialTable In serials.Values
            ' The date is read for each series; if any series returns no date, the whole lookup
            ' returns Nothing rather than skipping that series.
            Dim serverDate As DateTime? = serial.GetDate()
            If IsNothing(serverDate) Then
                Return Nothing
            End If
            dtDoc = serverDate.Value

            ' Both comparisons are strict, so a series that begins or ends exactly at the server
            ' date is excluded.
            If serial.BeginDate < dtDoc And serial.EndDate > dtDoc And Not IsNothing(serial.ATCode) Then
                Dim docTypeSerialDic As Dictionary(Of String, Model.SerialDocTypeTable) = serial.GetLines()
                If IsNothing(docTypeSerialDic) Then Return Nothing

                For Each docTypeSerial As Model.SerialDocTypeTable In docTypeSerialDic.Values
                    If docTypeSerial.DocTypeID = Model.DocumentoCbTable.TipoDocumento.NotaStockDanificado And docTypeSerial.IsActive And Not docTypeSerial.IsDeleted Then
                        ' Exit For stops after the first matching line, so each series is added
                        ' only once, keyed by its ID as text.
                        foundSerials.Add(CStr(serial.ID), serial)
                        Exit For
                    End If
                Next
            End If
        Next

        ' First preference, in list order: a qualifying series whose damaged-stock line itself is
        ' marked default, active and not deleted.
        For Each serial As Model.SerialTable In foundSerials.Values
            Dim docTypeSerialDic As Dictionary(Of String, Model.SerialDocTypeTable) = serial.GetLines()
            If IsNothing(docTypeSerialDic) Then Return Nothing

            For Each docTypeSerial As Model.SerialDocTypeTable In docTypeSerialDic.Values
                If docTypeSerial.DocTypeID = Model.DocumentoCbTable.TipoDocumento.NotaStockDanificado And docTypeSerial.IsDefault And docTypeSerial.IsActive And Not docTypeSerial.IsDeleted Then
                    Return serial
                End If
            Next
        Next

        ' Fallback: a qualifying series that is itself default, active and not deleted; if there
        ' is none, Nothing is returned even when qualifying series exist.
        For Each serial As Model.SerialTable In foundSerials.Values
            If serial.IsDefault And serial.IsActive And Not serial.IsDeleted Then
                Return serial
            End If
        Next

        Return Nothing
    End Function

End Class
