Imports System.Data.SqlClient

Namespace Model
    ''' <summary>
    ''' Lists the rows of the prototype's table as entities of T, keyed by EntityId.ToString().
    ''' </summary>
    Public Class EntityContext(Of T As AbstractEntity)
        ''' <summary>
        ''' Runs the SQL, and is handed on to every entity that Query creates.
        ''' </summary>
        Public Property ModelContext As ModelContext
        ''' <summary>
        ''' Used only for table metadata and parameter building (TableName, NewParameter,
        ''' ToFieldValue, GetPropertyType); List never reads its field values.
        ''' </summary>
        Public Property Prototype As T

        Public Sub New(modelContext As ModelContext, prototype As T)
            Me.ModelContext = modelContext
            Me.Prototype = prototype
        End Sub

        ''' <summary>
        ''' where: column = value joined with AND (Nothing gives IS NULL, a two-element array gives
        ''' BETWEEN); orderBy: column and "ASC"/"DESC". Nothing on failure.
        ''' </summary>
        Public Function List(Optional where As Dictionary(Of String, Object) = Nothing, Optional orderBy As Dictionary(Of String, String) = Nothing) As Dictionary(Of String, T)
            ' Maps each SqlParameter to the value that ExecuteReader binds to it.
            Dim params As New Dictionary(Of SqlParameter, Object)
            Dim sql = "SELECT * FROM [" & Prototype.TableName & "]"
            Dim conds As New List(Of String)
            If where IsNot Nothing Then
                For Each pair In where
                    Dim col = "[" & pair.Key.Trim() & "]", name = "@w" & conds.Count
                    If pair.Value Is Nothing OrElse IsDBNull(pair.Value) Then
                        conds.Add(col & " IS NULL")
                    ElseIf TypeOf pair.Value Is Array AndAlso DirectCast(pair.Value, Array).Length = 2 Then
                        Dim arr = DirectCast(pair.Value, Array)
                        params.Add(Prototype.NewParameter(name & "a", pair.Key), Prototype.ToFieldValue(pair.Key, arr.GetValue(0)))
                        params.Add(Prototype.NewParameter(name & "b", pair.Key), Prototype.ToFieldValue(pair.Key, arr.GetValue(1)))
                        conds.Add(col & " BETWEEN " & name & "a AND " & name & "b")
                    Else
                        Dim value = Prototype.ToFieldValue(pair.Key, pair.Value)
                        ' A key that is not a property of T gets an untyped SqlParameter built
                        ' from the converted value; a known property gets the prototype's own
                        ' parameter for that field.
                        params.Add(If(Prototype.GetPropertyType(pair.Key) Is Nothing, New SqlParameter(name, value), Prototype.NewParameter(name, pair.Key)), value)
                        conds.Add(col & " = " & name)
                    End If
                Next
            End If
            ' With no conditions (where is Nothing or empty), the statement selects every row of
            ' the table.
            If conds.Count > 0 Then sql &= " WHERE " & String.Join(" AND ", conds)
            If orderBy IsNot Nothing AndAlso orderBy.Count > 0 Then
                ' Entries keep the dictionary's order. Any direction other than "DESC" (trimmed,
                ' case-insensitive), including a blank one, sorts ascending.
                sql &= " ORDER BY " & String.Join(", ", orderBy.Select(Function(o) "[" & o.Key.Trim() & "] " &
                    If(String.Equals(Trim(o.Value), "DESC", StringComparison.OrdinalIgnoreCase), "DESC", "ASC")))
            End If
            Return Query(sql, params)
        End Function

        ''' <summary>The rows matching a WHERE clause of the caller's own (values as parameters).</summary>
        Friend Function ListSql(whereSql As String, params As Dictionary(Of SqlParameter, Object), Optional orderSql As String = Nothing) As Dictionary(Of String, T)
            ' whereSql and orderSql are inserted as given, so the parameter names inside whereSql
            ' must match the keys of params.
            Return Query("SELECT * FROM [" & Prototype.TableName & "] WHERE " & whereSql & If(orderSql Is Nothing, "", " ORDER BY " & orderSql), params)
        End Function

        Private Function Query(sql As String, params As Dictionary(Of SqlParameter, Object)) As Dictionary(Of String, T)
            Dim success As Boolean
            ' ExecuteReader sets success. A failed read or a missing table both give Nothing,
            ' which differs from the empty dictionary returned for zero rows.
            Dim table = ModelContext.ExecuteReader(sql, params, success)
            If Not success OrElse table Is Nothing Then Return Nothing
            Dim result As New Dictionary(Of String, T)
            Try
                For Each row As DataRow In table.Rows
                    ' T must have a constructor taking (ModelContext, Object, Object); it is
                    ' called through reflection with both ids set to Nothing.
                    Dim item = DirectCast(Activator.CreateInstance(GetType(T), ModelContext, Nothing, Nothing), T)
                    item.LoadFromRow(row)
                    ' The key is EntityId, else EntityId2, else the running count; a later row
                    ' with an equal key replaces the earlier one.
                    result(If(item.EntityId, If(item.EntityId2, CObj(result.Count))).ToString()) = item
                Next
            Catch ex As Exception
                ' Any failure while loading rows discards the partial result and records the
                ' exception on the context.
                ModelContext.SetLastException(ex)
                Return Nothing
            End Try
            Return result
        End Function

        ''' <summary>Items for a ComboBox (DisplayMember "Value", ValueMember "Key"); addEmpty puts a blank first.</summary>
        Public Shared Function KeyValueDataSource(source As Dictionary(Of String, T), keyField As String, valueField As String, addEmpty As Boolean) As List(Of KeyValuePair(Of Object, Object))
            Dim items As New List(Of KeyValuePair(Of Object, Object))
            ' The blank entry has Nothing as its key and an empty string as its value, so a bound
            ' ComboBox can offer an empty choice.
            If addEmpty Then items.Add(New KeyValuePair(Of Object, Object)(Nothing, String.Empty))
            ' A Nothing source yields only the blank entry, or an empty list when addEmpty is
            ' False.
            If source IsNot Nothing Then
                For Each item In source.Values
                    items.Add(New KeyValuePair(Of Object, Object)(item.GetField(keyField), item.GetField(valueField)))
                Next
            End If
            Return items
        End Function
    End Class
End Namespace
