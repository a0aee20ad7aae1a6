Imports System.Data.SqlClient
Imports System.Globalization
Imports System.Reflection

Namespace Model
    ''' <summary>
    ''' Failure is the only negative value. Save aborts on Failure and switches from INSERT to
    ''' UPDATE on Exists.
    ''' </summary>
    Public Enum CrudOperationsResult
        Failure = -1
        NotExists = 0
        Exists = 1
    End Enum

    ''' <summary>
    ''' Base of the *Table classes: one row of TableName, keyed by TableKey (or TableKey2). Every
    ''' read/write property of the subclass is a column of the same name. Failures return False,
    ''' Nothing or CrudOperationsResult.Failure and leave the cause in ModelContext.LastException.
    ''' </summary>
    Public MustInherit Class AbstractEntity
        Implements ICloneable

        ''' <summary>
        ''' Every database call and every error report in this class goes through this shared
        ''' context.
        ''' </summary>
        Public Property ModelContext As ModelContext
        Public Property TableName As String
        ''' <summary>
        ''' Column of the primary key. KeyWhere prefers it to TableKey2 whenever EntityId is also
        ''' set.
        ''' </summary>
        Public Property TableKey As String
        Public Property TableKey2 As String
        ''' <summary>
        ''' When True, Save never writes the TableKey column. After INSERT it reads the generated
        ''' value back with SCOPE_IDENTITY.
        ''' </summary>
        Public Property TableIsKeyAuto As Boolean
        ''' <summary>
        ''' Per-column lengths used as SqlParameter.Size. Lookups ignore case, so "Nome" and "NOME"
        ''' share one entry.
        ''' </summary>
        Public Property TableFieldTextSizes As New Dictionary(Of String, Integer)(StringComparer.OrdinalIgnoreCase)
        ''' <summary>
        ''' Precision and scale packed into one Decimal and read back from its invariant text. 18.2
        ''' gives precision 18, scale 2; trailing zeros count, so 12.10 gives scale 10.
        ''' </summary>
        Public Property TableFieldDecimalSizes As New Dictionary(Of String, Decimal)(StringComparer.OrdinalIgnoreCase)
        ''' <summary>
        ''' Value of TableKey for this row. It is set by the constructor, LoadFromRow and Save, and
        ''' KeyWhere uses it to target the row.
        ''' </summary>
        Public Property EntityId As Object
        Public Property EntityId2 As Object
        ''' <summary>
        ''' Time of the last successful load or save. Save takes a set value plus any key as an
        ''' existing row and goes to UPDATE without checking.
        ''' </summary>
        Public Property EntityLastDatabaseLoad As Date?
        ''' <summary>
        ''' Set by a successful Delete and cleared by LoadFromRow. Save refuses to run while it is
        ''' True.
        ''' </summary>
        Public Property EntityIsDeleted As Boolean

        ''' <summary>
        ''' Only the keys and the metadata are set here; the row itself is read by Refresh.
        ''' </summary>
        Public Sub New(modelContext As ModelContext, Optional id As Object = Nothing, Optional id2 As Object = Nothing)
            Me.ModelContext = modelContext
            EntityId = id
            EntityId2 = id2
            Init()
        End Sub

        ''' <summary>
        ''' Subclasses fill TableName, the keys, TableIsKeyAuto and the size dictionaries here. It
        ''' runs inside the base constructor, before the subclass's own field initializers and
        ''' constructor body, so it must not rely on them.
        ''' </summary>
        Protected MustOverride Sub TableMetaSetup()

        ''' <summary>Sets the table metadata again; the key values and the properties stay.</summary>
        Public Sub Init()
            ' Everything is reset first so a repeated call keeps nothing from the earlier setup.
            ' The dictionaries are cleared rather than replaced, so outside references to them
            ' stay valid.
            TableName = Nothing : TableKey = Nothing : TableKey2 = Nothing : TableIsKeyAuto = False
            TableFieldTextSizes.Clear()
            TableFieldDecimalSizes.Clear()
            TableMetaSetup()
        End Sub

        ''' <summary>
        ''' The copy is shallow: it shares ModelContext, the key objects and both size dictionaries
        ''' with the original. Calling Init on either one therefore clears the dictionaries of both.
        ''' </summary>
        Public Overridable Function Clone() As Object Implements ICloneable.Clone
            Return MemberwiseClone()
        End Function

        Public Function GetDate() As Date?
            Return ModelContext.GetDate()
        End Function

        ''' <summary>
        ''' Column properties cached per concrete type. Each list is built once and shared by every
        ''' instance of that type.
        ''' </summary>
        Private Shared ReadOnly _fields As New Concurrent.ConcurrentDictionary(Of Type, List(Of PropertyInfo))

        ''' <summary>The column properties: read/write, declared below AbstractEntity.</summary>
        Friend Function FieldProperties() As List(Of PropertyInfo)
            ' Under contention GetOrAdd may run the builder more than once, but each run yields an
            ' equivalent list and only one is stored.
            Return _fields.GetOrAdd(Me.GetType(), Function(entityType)
                                                      Dim list As New List(Of PropertyInfo)
                                                      Dim t As Type = entityType
                                                      ' Walks up from the concrete type and stops before
                                                      ' AbstractEntity, so the base's own properties
                                                      ' (TableName, EntityId and so on) are never treated
                                                      ' as columns.
                                                      While t IsNot GetType(AbstractEntity) AndAlso t IsNot Nothing
                                                          ' DeclaredOnly on each level sees the most derived
                                                          ' declaration first. The name check below then drops
                                                          ' a base property with the same name, case ignored.
                                                          For Each p In t.GetProperties(BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.DeclaredOnly)
                                                              ' A private setter qualifies because
                                                              ' GetSetMethod(True) is used, so properties
                                                              ' read-only to callers still load from rows. Indexed
                                                              ' properties are excluded.
                                                              If p.CanRead AndAlso p.GetSetMethod(True) IsNot Nothing AndAlso p.GetIndexParameters().Length = 0 AndAlso
                                                                  Not list.Exists(Function(x) x.Name.Equals(p.Name, StringComparison.OrdinalIgnoreCase)) Then list.Add(p)
                                                          Next
                                                          t = t.BaseType
                                                      End While
                                                      Return list
                                                  End Function)
        End Function

        ''' <summary>
        ''' Lookup is trimmed and ignores case. A blank or unknown name gives Nothing, which
        ''' GetPropertyType and Save treat as no such column.
        ''' </summary>
        Private Function FieldProperty(name As String) As PropertyInfo
            If String.IsNullOrWhiteSpace(name) Then Return Nothing
            Return FieldProperties().Find(Function(x) x.Name.Equals(name.Trim(), StringComparison.OrdinalIgnoreCase))
        End Function

        Public Function GetPropertyType(propertyName As String) As Type
            Dim p = FieldProperty(propertyName)
            Return If(p Is Nothing, Nothing, p.PropertyType)
        End Function

        ''' <summary>
        ''' Maps a property's CLR type to a SQL Server parameter type. Nullable(Of T) maps as T, so
        ''' Integer? gives Int. Types not listed, enums included, fall through to Variant.
        ''' </summary>
        Public Function GetDBType(t As Type) As SqlDbType
            If t Is Nothing Then Return SqlDbType.Variant
            t = If(Nullable.GetUnderlyingType(t), t)
            Select Case True
                Case t Is GetType(String), t Is GetType(Char) : Return SqlDbType.VarChar
                Case t Is GetType(Integer) : Return SqlDbType.Int
                Case t Is GetType(Long) : Return SqlDbType.BigInt
                Case t Is GetType(Short) : Return SqlDbType.SmallInt
                Case t Is GetType(Byte) : Return SqlDbType.TinyInt
                Case t Is GetType(Boolean) : Return SqlDbType.Bit
                Case t Is GetType(Decimal) : Return SqlDbType.Decimal
                Case t Is GetType(Double) : Return SqlDbType.Float
                Case t Is GetType(Single) : Return SqlDbType.Real
                Case t Is GetType(Date) : Return SqlDbType.DateTime
                Case t Is GetType(Byte()) : Return SqlDbType.VarBinary
                Case t Is GetType(Guid) : Return SqlDbType.UniqueIdentifier
            End Select
            Return SqlDbType.Variant
        End Function

        ''' <summary>A parameter typed and sized after the column's property.</summary>
        Friend Function NewParameter(name As String, field As String) As SqlParameter
            ' When the field is not a column property, the parameter gets only its name and keeps
            ' the default type and size.
            Dim t = GetPropertyType(field)
            If t Is Nothing Then Return New SqlParameter With {.ParameterName = name}
            Dim param As New SqlParameter(name, GetDBType(t))
            ' The size lookups use the trimmed name, matching how FieldProperty trims it.
            Dim key = field.Trim()
            If TableFieldTextSizes.ContainsKey(key) Then param.Size = TableFieldTextSizes(key)
            If TableFieldDecimalSizes.ContainsKey(key) Then
                ' The invariant text is split on the point: 18.4 gives Precision 18 and Scale 4,
                ' while 10 has no point and gives Scale 0.
                Dim parts = TableFieldDecimalSizes(key).ToString(CultureInfo.InvariantCulture).Split("."c)
                param.Precision = CByte(parts(0))
                param.Scale = If(parts.Length > 1, CByte(parts(1)), CByte(0))
            End If
            Return param
        End Function

        ''' <summary>
        ''' Prepares a CLR value for a parameter. Nothing and Date.MinValue (the default of an unset
        ''' Date) become DBNull. An enum becomes its underlying integral value, so an enum member of
        ''' value 2 is sent as 2.
        ''' </summary>
        Friend Shared Function ToDb(value As Object) As Object
            If value Is Nothing Then Return DBNull.Value
            If TypeOf value Is [Enum] Then Return Convert.ChangeType(value, [Enum].GetUnderlyingType(value.GetType()))
            If TypeOf value Is Date AndAlso CDate(value) = Date.MinValue Then Return DBNull.Value
            Return value
        End Function

        ''' <summary>
        ''' Inverse direction of ToDb: converts a database value to the property type t, or returns
        ''' it unchanged when t is Nothing.
        ''' </summary>
        Private Shared Function FromDb(value As Object, t As Type) As Object
            If t Is Nothing Then Return value
            Dim u = If(Nullable.GetUnderlyingType(t), t)
            ' NULL gives the default of a non-nullable value type (0, False, Date.MinValue) and
            ' Nothing for reference or Nullable types. A NULL Date column therefore loads as
            ' MinValue, which ToDb turns back into NULL on save.
            If value Is Nothing OrElse IsDBNull(value) Then
                Return If(u Is t AndAlso t.IsValueType, Activator.CreateInstance(t), Nothing)
            End If
            If u.IsInstanceOfType(value) Then Return value
            ' Values become text in invariant culture, so the decimal 1.5 becomes "1.5" on any
            ' machine.
            If u Is GetType(String) Then Return Convert.ToString(value, CultureInfo.InvariantCulture)
            ' For text read into a Boolean, "1" or "true" in any case is True. Anything else,
            ' including "yes", is False.
            If u Is GetType(Boolean) AndAlso TypeOf value Is String Then
                Dim s = CStr(value).Trim()
                Return s = "1" OrElse s.Equals("true", StringComparison.OrdinalIgnoreCase)
            End If
            ' Remaining cases use Convert.ChangeType, which throws when no conversion exists, for
            ' example "abc" to Integer.
            Return Convert.ChangeType(value, u, CultureInfo.InvariantCulture)
        End Function

        ''' <summary>A value converted to the type of a column's property (as it is when that fails), ready for a parameter.</summary>
        Friend Function ToFieldValue(field As String, value As Object) As Object
            ' The inner ToDb turns an enum into its integer before FromDb converts it to the
            ' column's type. The outer ToDb maps a resulting Nothing or MinValue to DBNull. For
            ' example, the text "42" given for an Integer key becomes 42.
            If value Is Nothing OrElse IsDBNull(value) Then Return DBNull.Value
            Try
                Return ToDb(FromDb(ToDb(value), GetPropertyType(field)))
            Catch ex As Exception
                Return ToDb(value)
            End Try
        End Function

        Private Sub SetField(p As PropertyInfo, value As Object)
            ' The setter is invoked with nonpublic access so properties with private setters are
            ' filled as well.
            p.GetSetMethod(True).Invoke(Me, New Object() {FromDb(value, p.PropertyType)})
        End Sub

        ''' <summary>
        ''' Returns Nothing both for an unknown column name and for a column whose value is Nothing.
        ''' </summary>
        Friend Function GetField(name As String) As Object
            Dim p = FieldProperty(name)
            Return If(p Is Nothing, Nothing, p.GetValue(Me, Nothing))
        End Function

        ''' <summary>Copies a row into the properties (columns matched by name, case aside).</summary>
        Friend Sub LoadFromRow(row As DataRow)
            ' Row columns without a matching property are ignored. Properties without a matching
            ' column keep their current value.
            For Each p In FieldProperties()
                If row.Table.Columns.Contains(p.Name) Then SetField(p, row(p.Name))
            Next
            ' Keys are re-read from the freshly loaded properties, so the in-memory identity
            ' matches the row. A key stays Nothing when its metadata name is unset.
            EntityId = If(String.IsNullOrEmpty(TableKey), Nothing, GetField(TableKey))
            EntityId2 = If(String.IsNullOrEmpty(TableKey2), Nothing, GetField(TableKey2))
            ' Marking the load time makes IsLoaded True and makes the next Save issue an UPDATE.
            EntityLastDatabaseLoad = Date.Now
            EntityIsDeleted = False
        End Sub

        Private Function Quote(name As String) As String
            ' A closing bracket inside the name is doubled, so a]b becomes [a]]b].
            Return "[" & name.Trim().Replace("]", "]]") & "]"
        End Function

        ''' <summary>WHERE on the key (or key2 when the key is unset); Nothing when both are unset.</summary>
        Private Function KeyWhere(params As Dictionary(Of SqlParameter, Object)) As String
            ' Exactly one column is compared. Its value goes through ToFieldValue, so a key held
            ' as text still matches a numeric column.
            Dim field As String, value As Object
            If EntityId IsNot Nothing AndAlso Not String.IsNullOrEmpty(TableKey) Then
                field = TableKey : value = EntityId
            ElseIf EntityId2 IsNot Nothing AndAlso Not String.IsNullOrEmpty(TableKey2) Then
                field = TableKey2 : value = EntityId2
            Else
                Return Nothing
            End If
            ' The parameter is added to the caller's dictionary, so Save can put the key next to
            ' its SET parameters in one dictionary.
            params.Add(NewParameter("@__key", field), ToFieldValue(field, value))
            Return " WHERE " & Quote(field) & " = @__key"
        End Function

        Public Function IsInDatabase() As CrudOperationsResult
            Dim params As New Dictionary(Of SqlParameter, Object)
            Dim where = KeyWhere(params)
            ' With no usable key the row cannot be looked up, so the result is NotExists rather
            ' than Failure, and Save then inserts.
            If where Is Nothing Then Return CrudOperationsResult.NotExists
            Dim success As Boolean
            Dim count = ModelContext.ExecuteScalar("SELECT COUNT(*) FROM " & Quote(TableName) & where, params, success)
            If Not success Then Return CrudOperationsResult.Failure
            ' A Nothing scalar counts as zero rows.
            Return If(CLng(If(count, 0)) > 0, CrudOperationsResult.Exists, CrudOperationsResult.NotExists)
        End Function

        ''' <summary>Loads the row of the key (or key2). False when it fails or no such row exists.</summary>
        Public Function Refresh() As Boolean
            Dim params As New Dictionary(Of SqlParameter, Object)
            Dim where = KeyWhere(params)
            If where Is Nothing Then
                ModelContext.SetLastException(New Exception(TableName & ": no key to read"))
                Return False
            End If
            Dim success As Boolean
            Dim table = ModelContext.ExecuteReader("SELECT * FROM " & Quote(TableName) & where, params, success)
            If Not success OrElse table Is Nothing Then Return False
            If table.Rows.Count = 0 Then
                ModelContext.SetLastException(New Exception(TableName & ": row not found"))
                Return False
            End If
            Try
                ' When several rows match the key, only the first is loaded.
                LoadFromRow(table.Rows(0))
            Catch ex As Exception
                ModelContext.SetLastException(ex)
                Return False
            End Try
            Return True
        End Function

        ''' <summary>
        ''' Inserts a new row (reading back an automatic key) or updates the loaded one: all columns,
        ''' or only the fields named.
        ''' </summary>
        Public Function Save(ParamArray fields() As String) As Boolean
            If EntityIsDeleted Then
                ModelContext.SetLastException(New Exception(TableName & ": entity is deleted"))
                Return False
            End If
            ' An entity with a load time and any key is taken as stored. Otherwise a set key
            ' triggers IsInDatabase, so an entity built with an existing id but never loaded still
            ' updates instead of inserting a duplicate.
            Dim update As Boolean = EntityLastDatabaseLoad.HasValue AndAlso (EntityId IsNot Nothing Or EntityId2 IsNot Nothing)
            If Not update AndAlso (EntityId IsNot Nothing Or EntityId2 IsNot Nothing) Then
                Select Case IsInDatabase()
                    Case CrudOperationsResult.Failure : Return False
                    Case CrudOperationsResult.Exists : update = True
                End Select
            End If
            Dim props As List(Of PropertyInfo)
            ' Named fields narrow only an UPDATE. An INSERT always considers every column, so
            ' Save("X") on a new entity inserts every non-null value.
            If fields Is Nothing OrElse fields.Length = 0 OrElse Not update Then
                props = FieldProperties()
            Else
                props = New List(Of PropertyInfo)
                For Each f In fields
                    Dim p = FieldProperty(f)
                    If p Is Nothing Then
                        ModelContext.SetLastException(New Exception(TableName & ": unknown field " & f))
                        Return False
                    End If
                    ' Repeated names collapse to one property, so Save("Nome", "nome") sets that
                    ' column once.
                    If Not props.Contains(p) Then props.Add(p)
                Next
            End If
            Dim params As New Dictionary(Of SqlParameter, Object)
            Dim cols As New List(Of String), sql As String, success As Boolean
            Try
                For Each p In props
                    ' TableKey is left out of every UPDATE, because it identifies the row, and out
                    ' of an INSERT when it is automatic. A manual key is inserted like any other
                    ' column, and TableKey2 is always treated as an ordinary column.
                    If p.Name.Equals(TableKey, StringComparison.OrdinalIgnoreCase) AndAlso (TableIsKeyAuto Or update) Then Continue For
                    Dim value = ToDb(p.GetValue(Me, Nothing))
                    ' INSERT leaves out NULL values so column defaults apply. UPDATE sends them
                    ' and writes NULL.
                    If Not update AndAlso IsDBNull(value) Then Continue For
                    params.Add(NewParameter("@" & p.Name, p.Name), value)
                    cols.Add(p.Name)
                Next
                If update Then
                    ' When nothing remains to set, for example when only the key was named, the
                    ' method succeeds without running a query.
                    If cols.Count = 0 Then Return True
                    ' KeyWhere appends the @__key parameter to the same dictionary that holds the
                    ' SET values.
                    sql = "UPDATE " & Quote(TableName) & " SET " & String.Join(", ", cols.Select(Function(c) Quote(c) & " = @" & c)) & KeyWhere(params)
                    Dim rows = ModelContext.ExecuteNonQuery(sql, params, success)
                    If Not success Then Return False
                    ' Zero affected rows means the key no longer matches any row.
                    If rows = 0 Then
                        ModelContext.SetLastException(New Exception(TableName & ": row not found"))
                        Return False
                    End If
                Else
                    ' With no non-null column to insert, the statement uses DEFAULT VALUES.
                    sql = "INSERT INTO " & Quote(TableName) &
                        If(cols.Count = 0, " DEFAULT VALUES", " (" & String.Join(", ", cols.Select(Function(c) Quote(c))) & ") VALUES (" & String.Join(", ", cols.Select(Function(c) "@" & c)) & ")")
                    If TableIsKeyAuto Then
                        ' SCOPE_IDENTITY in the same batch returns the identity made by this
                        ' INSERT. It arrives as a Decimal, and SetField converts it to the key
                        ' property's type.
                        Dim newId = ModelContext.ExecuteScalar(sql & "; SELECT SCOPE_IDENTITY()", params, success)
                        If Not success Then Return False
                        If newId Is Nothing Then
                            ModelContext.SetLastException(New Exception(TableName & ": no identity returned"))
                            Return False
                        End If
                        SetField(FieldProperty(TableKey), newId)
                    Else
                        ModelContext.ExecuteNonQuery(sql, params, success)
                        If Not success Then Return False
                    End If
                End If
            Catch ex As Exception
                ModelContext.SetLastException(ex)
                Return False
            End Try
            ' The keys are re-read from the properties, so an inserted automatic key becomes
            ' EntityId and later saves update this row.
            If Not String.IsNullOrEmpty(TableKey) AndAlso FieldProperty(TableKey) IsNot Nothing Then EntityId = GetField(TableKey)
            If Not String.IsNullOrEmpty(TableKey2) AndAlso FieldProperty(TableKey2) IsNot Nothing Then EntityId2 = GetField(TableKey2)
            ' From here on the entity counts as loaded, even though its values were written rather
            ' than read.
            EntityLastDatabaseLoad = Date.Now
            Return True
        End Function

        ''' <summary>
        ''' A related row: a blank initialized entity when the key is blank, Nothing when the read
        ''' fails or finds no row.
        ''' </summary>
        Protected Function GetRelated(Of T As AbstractEntity)(key As Object, Optional byKey2 As Boolean = False) As T
            ' Blank includes text made only of spaces. The returned entity has no key and is not
            ' loaded.
            If key Is Nothing OrElse key.ToString().Trim() = "" Then
                Return DirectCast(Activator.CreateInstance(GetType(T), ModelContext, Nothing, Nothing), T)
            End If
            ' With byKey2 the key goes into the second id slot, so KeyWhere matches on TableKey2.
            ' T needs a constructor taking a ModelContext and two objects, or Activator throws.
            Dim tmp = DirectCast(Activator.CreateInstance(GetType(T), ModelContext, If(byKey2, Nothing, key), If(byKey2, key, Nothing)), T)
            Return If(tmp.Refresh(), tmp, Nothing)
        End Function

        Protected Function ListOf(Of T As AbstractEntity)(where As Dictionary(Of String, Object), Optional orderBy As Dictionary(Of String, String) = Nothing) As Dictionary(Of String, T)
            ' A key-less T is created and handed to EntityContext together with the filter and the
            ' order; the listing itself happens there.
            Dim proto = DirectCast(Activator.CreateInstance(GetType(T), ModelContext, Nothing, Nothing), T)
            Return New EntityContext(Of T)(ModelContext, proto).List(where, orderBy)
        End Function

        ''' <summary>Parameters from name/value pairs, typed after the values.</summary>
        Friend Shared Function NewParams(ParamArray nameValues() As Object) As Dictionary(Of SqlParameter, Object)
            Dim params As New Dictionary(Of SqlParameter, Object)
            ' Items are read as name/value pairs. A trailing name without a value is ignored, so
            ' ("@a", 1, "@b") yields only @a.
            For i = 0 To nameValues.Length - 2 Step 2
                Dim value = ToDb(nameValues(i + 1))
                ' SqlParameter infers the type from the normalized value, and the same value is
                ' kept as the dictionary entry.
                params.Add(New SqlParameter(CStr(nameValues(i)), value), value)
            Next
            Return params
        End Function

        ''' <summary>
        ''' Sequence check of a code "prefix/number" against the codes already in the table with
        ''' that prefix: min: the number is above all of them; max: it leaves no gap above the
        ''' highest (any number when there is none).
        ''' </summary>
        Protected Function CheckSequence(table As String, codeColumn As String, code As String, max As Boolean) As Boolean
            ' The prefix keeps the last slash: "FT A/12" gives prefix "FT A/" and number 12. A
            ' code without a slash, a non-numeric tail or a number below 1 fails the check.
            If String.IsNullOrWhiteSpace(code) OrElse code.LastIndexOf("/"c) < 0 Then Return False
            Dim prefix = code.Substring(0, code.LastIndexOf("/"c) + 1)
            Dim number As Integer
            If Not Integer.TryParse(code.Substring(prefix.Length), number) OrElse number < 1 Then Return False
            Dim success As Boolean
            ' This entity's own row is excluded by its key, using 0 when the key is unset. The
            ' percent or underscore signs LIKE treats as wildcards may occur in the prefix, so
            ' StartsWith below re-checks it exactly.
            Dim rows = ModelContext.ExecuteReader("SELECT [" & codeColumn & "] FROM " & table & " WHERE [" & codeColumn & "] LIKE @prefix AND [" & TableKey & "] <> @id",
                                                  NewParams("@prefix", prefix & "%", "@id", If(EntityId, 0L)), success)
            If Not success Then Return False
            Dim highest = 0
            For Each row As DataRow In rows.Rows
                Dim n As Integer, other = CStr(row(0))
                ' Codes whose tail is not an integer are skipped. If none qualifies, highest stays
                ' 0.
                If other.StartsWith(prefix) AndAlso Integer.TryParse(other.Substring(prefix.Length), n) AndAlso n > highest Then highest = n
            Next
            ' With highest 7, max accepts 1 to 8 and min accepts 8 and above. With no other code,
            ' max accepts any number and min any positive one.
            Return If(max, highest = 0 OrElse number <= highest + 1, number > highest)
        End Function

        ''' <summary>
        ''' The stored row as sorted "column=value" lines, RSHA1 (the row signature, returned in
        ''' rsha1) left out; Nothing when it cannot be read. Blank text reads as NULL, as the program
        ''' takes them alike (the SAF-T export stores ' ' for a NULL exemption reason on signed rows).
        ''' </summary>
        Private Function StoredRowText(ByRef rsha1 As String) As String
            ' The text comes from the database row, not from the properties, so unsaved changes
            ' are neither signed nor verified.
            Dim params As New Dictionary(Of SqlParameter, Object)
            Dim where = KeyWhere(params)
            If where Is Nothing Then Return Nothing
            Dim success As Boolean
            Dim table = ModelContext.ExecuteReader("SELECT * FROM " & Quote(TableName) & where, params, success)
            If Not success OrElse table Is Nothing OrElse table.Rows.Count = 0 Then Return Nothing
            Dim parts As New List(Of String)
            rsha1 = Nothing
            ' Sorting by lower-cased name with ordinal comparison makes the text independent of
            ' column order and culture.
            For Each c In table.Columns.Cast(Of DataColumn)().OrderBy(Function(x) x.ColumnName.ToLowerInvariant(), StringComparer.Ordinal)
                Dim v = table.Rows(0)(c)
                If c.ColumnName.Equals("RSHA1", StringComparison.OrdinalIgnoreCase) Then
                    ' rsha1 is cleared only once a row has been read. It stays Nothing when the
                    ' table has no RSHA1 column or the column is NULL.
                    rsha1 = If(IsDBNull(v), Nothing, CStr(v))
                ElseIf IsDBNull(v) OrElse (TypeOf v Is String AndAlso CStr(v).Trim() = "") Then
                    parts.Add(c.ColumnName.ToLowerInvariant() & "=")
                ElseIf TypeOf v Is Date Then
                    ' Dates use one invariant pattern with milliseconds, so the text does not vary
                    ' with culture.
                    parts.Add(c.ColumnName.ToLowerInvariant() & "=" & CDate(v).ToString("yyyy-MM-ddTHH:mm:ss.fff", CultureInfo.InvariantCulture))
                ElseIf TypeOf v Is Byte() Then
                    parts.Add(c.ColumnName.ToLowerInvariant() & "=" & Convert.ToBase64String(DirectCast(v, Byte())))
                Else
                    ' Booleans become 1 or 0, and every other value becomes invariant text, so
                    ' True is written as 1.
                    parts.Add(c.ColumnName.ToLowerInvariant() & "=" & Convert.ToString(If(TypeOf v Is Boolean, If(CBool(v), 1, 0), v), CultureInfo.InvariantCulture))
                End If
            Next
            ' The lines are joined by a bare line feed, so the text is the same on every platform.
            Return String.Join(vbLf, parts)
        End Function

        ''' <summary>Signs the stored row (see DocumentoCbTable.SignText) and saves the signature in RSHA1.</summary>
        Protected Function SignRow() As Boolean
            Dim stored As String = Nothing
            ' The signed text is read back from the database, so the row must already be saved
            ' before signing.
            Dim signature = DocumentoCbTable.SignText(StoredRowText(stored))
            If signature Is Nothing Then
                ModelContext.SetLastException(New Exception(TableName & ": row not signed (no row or no signing key)"))
                Return False
            End If
            ' RSHA1 is set by reflection, so the subclass must declare an RSHA1 column property.
            ' Because RSHA1 is left out of the signed text, writing it does not change what was
            ' signed.
            FieldProperty("RSHA1").SetValue(Me, signature, Nothing)
            Return Save("RSHA1")
        End Function

        ''' <summary>1 when the stored row matches its RSHA1, 0 when it does not, -1 when unknown.</summary>
        Protected Function VerifyRowSignature() As Integer
            Dim stored As String = Nothing
            Dim text = StoredRowText(stored)
            ' Gives -1 when there is no key or no row. Otherwise the result comes from VerifyText
            ' against the stored signature.
            Return If(text Is Nothing, -1, DocumentoCbTable.VerifyText(text, stored))
        End Function

        ''' <summary>True when loaded, not deleted and keyed: the guard of the lookups.</summary>
        Protected ReadOnly Property IsLoaded As Boolean
            Get
                ' EntityId is required specifically, so an entity keyed only by EntityId2 never
                ' counts as loaded.
                Return EntityId IsNot Nothing AndAlso EntityLastDatabaseLoad.HasValue AndAlso Not EntityIsDeleted
            End Get
        End Property

        ''' <summary>
        ''' Without a key, no statement runs and the result is False. A key matching no row still
        ''' counts as success.
        ''' </summary>
        Public Function Delete() As Boolean
            Dim params As New Dictionary(Of SqlParameter, Object)
            Dim where = KeyWhere(params)
            If where Is Nothing Then Return False
            Dim success As Boolean
            ModelContext.ExecuteNonQuery("DELETE FROM " & Quote(TableName) & where, params, success)
            ' Once deleted, the entity is refused by Save until a successful Refresh clears the
            ' flag.
            If success Then EntityIsDeleted = True
            Return success
        End Function
    End Class
End Namespace
