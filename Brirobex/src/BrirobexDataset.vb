Option Strict Off
Option Explicit On

''' <summary>
''' Shared part of the typed DataSet: the tables (BrirobexDataset.Designer.vb) declare their
''' columns in a short text instead of one generated member per column.
''' </summary>
Partial Public Class BrirobexDataset

    ''' <summary>
    ''' Base of every typed table. The column text is "Name:t" items separated by blanks, where t is
    ''' s String, i Integer, l Long, h Short, y Byte, d Decimal, f Double, b Boolean, t Date,
    ''' x Byte() and g Guid. A trailing * marks the key, + an identity key (numbered by the
    ''' database) and ! a column that is read but never written back; =v gives the value a new row
    ''' takes (the column's default in the schema, which an INSERT of every column would not apply).
    ''' The key is kept on the column (ExtendedProperties "Key"), not as the table's PrimaryKey,
    ''' because several Fill queries return rows without it (FillByDistinctCodigo...).
    ''' </summary>
    <Global.System.Serializable()> _
    Public MustInherit Class TypedTable
        Inherits Global.System.Data.DataTable

        Protected Sub New(ByVal name As String, ByVal spec As String)
            MyBase.New(name)
            For Each item As String In spec.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
                Dim p As Integer = item.IndexOf(":"c)
                Dim col As New DataColumn(item.Substring(0, p), ColumnType(item(p + 1)))
                Dim flags As String = item.Substring(p + 2)
                If flags.Contains("*") OrElse flags.Contains("+") Then col.ExtendedProperties("Key") = True
                If flags.Contains("+") Then
                    col.ExtendedProperties("Identity") = True
                    If col.DataType Is GetType(Integer) OrElse col.DataType Is GetType(Long) Then
                        col.AutoIncrement = True
                        col.AutoIncrementSeed = -1
                        col.AutoIncrementStep = -1
                    End If
                End If
                If flags.Contains("!") Then col.ExtendedProperties("ReadOnly") = True
                If flags.Contains("=") Then col.DefaultValue = Convert.ChangeType(flags.Substring(flags.IndexOf("="c) + 1), col.DataType, Globalization.CultureInfo.InvariantCulture)
                Me.Columns.Add(col)
            Next
        End Sub

        Private Shared Function ColumnType(ByVal code As Char) As Type
            Select Case code
                Case "i"c : Return GetType(Integer)
                Case "l"c : Return GetType(Long)
                Case "h"c : Return GetType(Short)
                Case "y"c : Return GetType(Byte)
                Case "d"c : Return GetType(Decimal)
                Case "f"c : Return GetType(Double)
                Case "b"c : Return GetType(Boolean)
                Case "t"c : Return GetType(Date)
                Case "x"c : Return GetType(Byte())
                Case "g"c : Return GetType(Guid)
                Case Else : Return GetType(String)
            End Select
        End Function
    End Class

    Private Sub AddRelation(ByVal name As String, ByVal parent As String, ByVal parentColumn As String, ByVal child As String, ByVal childColumn As String)
        ' Relation only, no constraint: the forms fill parent and child tables separately.
        Me.Relations.Add(New DataRelation(name, Me.Tables(parent).Columns(parentColumn), Me.Tables(child).Columns(childColumn), False))
    End Sub

End Class
