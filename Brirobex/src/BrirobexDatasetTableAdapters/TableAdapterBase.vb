Option Strict Off
Option Explicit On

Imports System.Data.SqlClient

Namespace BrirobexDatasetTableAdapters

    ''' <summary>
    ''' The members every TableAdapter of the DataSet shares, as the generated adapters have them:
    ''' Adapter, Connection, Transaction, ClearBeforeFill, Fill, GetData and Update. The INSERT,
    ''' UPDATE and DELETE commands are written from the typed table's columns and key
    ''' (INSERT ...; SELECT ... WHERE key = SCOPE_IDENTITY() for an identity key). A derived
    ''' adapter gives its SELECT and its named queries.
    ''' </summary>
    <Global.System.ComponentModel.DesignerCategoryAttribute("code"), _
     Global.System.ComponentModel.ToolboxItem(True), _
     Global.System.ComponentModel.DataObjectAttribute(True)> _
    Public MustInherit Class TableAdapterBase(Of TTable As {BrirobexDataset.TypedTable, New})
        Inherits Global.System.ComponentModel.Component

        ''' <summary>
        ''' The default SELECT: Fill and GetData run it, and InitAdapter uses it for the adapter's
        ''' first SelectCommand.
        ''' </summary>
        Private ReadOnly _selectText As String
        Private _adapter As SqlDataAdapter
        Private _connection As SqlConnection
        Private _transaction As SqlTransaction

        ''' <summary>
        ''' ClearBeforeFill starts as True, so each FillBy empties the table before loading rows
        ''' unless a caller turns it off.
        ''' </summary>
        Protected Sub New(ByVal selectText As String)
            MyBase.New()
            Me._selectText = selectText
            Me.ClearBeforeFill = True
        End Sub

        Public Property ClearBeforeFill() As Boolean

        ''' <summary>
        ''' The adapter is built on first access, so its commands pick up whatever Connection and
        ''' Transaction are set at that moment.
        ''' </summary>
        Protected Friend ReadOnly Property Adapter() As SqlDataAdapter
            Get
                If (Me._adapter Is Nothing) Then
                    Me.InitAdapter()
                End If
                Return Me._adapter
            End Get
        End Property

        Friend Property Connection() As SqlConnection
            Get
                If (Me._connection Is Nothing) Then
                    ' The connection is created lazily from the application settings the first
                    ' time any command needs it.
                    Me._connection = New SqlConnection(My.MySettings.Default.BrirobexConnectionString)
                End If
                Return Me._connection
            End Get
            Set(ByVal value As SqlConnection)
                Me._connection = value
                ' Commands that already exist on the adapter are repointed. Commands made later by
                ' NewCommand read Me.Connection themselves.
                For Each cmd As SqlCommand In Me.AdapterCommands()
                    cmd.Connection = value
                Next
            End Set
        End Property

        Friend Property Transaction() As SqlTransaction
            Get
                Return Me._transaction
            End Get
            Set(ByVal value As SqlTransaction)
                Me._transaction = value
                ' This reaches the adapter's four commands. Commands made afterwards by FillBy,
                ' Scalar or NonQuery take _transaction when they are created.
                For Each cmd As SqlCommand In Me.AdapterCommands()
                    cmd.Transaction = value
                Next
            End Set
        End Property

        ''' <summary>
        ''' Before the adapter exists this gives an empty list, so setting Connection or Transaction
        ''' early only stores the field.
        ''' </summary>
        Private Function AdapterCommands() As List(Of SqlCommand)
            Dim list As New List(Of SqlCommand)
            If Me._adapter IsNot Nothing Then
                For Each cmd As SqlCommand In New SqlCommand() {Me._adapter.SelectCommand, Me._adapter.InsertCommand, Me._adapter.UpdateCommand, Me._adapter.DeleteCommand}
                    If cmd IsNot Nothing Then list.Add(cmd)
                Next
            End If
            Return list
        End Function

        ''' <summary>
        ''' Builds the INSERT, UPDATE and DELETE commands from a throwaway TTable. Column extended
        ''' properties drive it: "Key" marks the key, "Identity" marks a server-generated key, and
        ''' "ReadOnly" marks a column that is never written or read back.
        ''' </summary>
        Private Sub InitAdapter()
            Dim table As New TTable()
            Dim name As String = "[" & table.TableName & "]"
            Me._adapter = New SqlDataAdapter()
            ' Maps the default source table name "Table" to the typed table's name, so
            ' Adapter.Fill and Update work against the typed table.
            Me._adapter.TableMappings.Add("Table", table.TableName)
            Me._adapter.SelectCommand = Me.NewCommand(Me._selectText)
            Dim cols As New List(Of DataColumn)
            Dim key As DataColumn = Nothing
            Dim identity As Boolean = False
            For Each col As DataColumn In table.Columns
                ' Only the first column marked "Key" becomes the key; a later "Key" column is
                ' handled as an ordinary column.
                If col.ExtendedProperties.ContainsKey("Key") AndAlso key Is Nothing Then
                    key = col
                    identity = col.ExtendedProperties.ContainsKey("Identity")
                End If
                ' The written columns leave out ReadOnly columns and an identity key. Example: Id
                ' (Key, Identity), Name and Stamp (ReadOnly) give cols = [Name].
                If Not col.ExtendedProperties.ContainsKey("ReadOnly") AndAlso Not (col Is key AndAlso identity) Then cols.Add(col)
            Next
            ' With nothing to write, the adapter keeps only its SelectCommand.
            If cols.Count = 0 Then Return
            Dim names As New List(Of String), values As New List(Of String), sets As New List(Of String), all As New List(Of String)
            For Each col As DataColumn In cols
                names.Add("[" & col.ColumnName & "]")
                values.Add(ParamName(col))
                sets.Add("[" & col.ColumnName & "] = " & ParamName(col))
            Next
            ' The read-back list keeps an identity key, so the refreshed row receives the value
            ' the server generated.
            For Each col As DataColumn In table.Columns
                If Not col.ExtendedProperties.ContainsKey("ReadOnly") Then all.Add("[" & col.ColumnName & "]")
            Next
            Dim insertText As String = "INSERT INTO " & name & " (" & String.Join(", ", names) & ") VALUES (" & String.Join(", ", values) & ")"
            If key IsNot Nothing Then
                ' For the example above this gives "INSERT INTO [T] ([Name]) VALUES (@Name);"
                ' followed by "SELECT [Id], [Name] FROM [T] WHERE ([Id] = SCOPE_IDENTITY())". A
                ' non-identity key is matched on its own insert parameter instead.
                insertText &= ";" & vbCrLf & "SELECT " & String.Join(", ", all) & " FROM " & name & " WHERE ([" & key.ColumnName & "] = " & _
                    If(identity, "SCOPE_IDENTITY())", ParamName(key) & ")")
            End If
            Me._adapter.InsertCommand = Me.NewCommand(insertText)
            Me.AddColumnParameters(Me._adapter.InsertCommand, cols)
            ' With no key there is no trailing SELECT to read back, and no row can be located, so
            ' no UPDATE or DELETE is built. With a key, the insert keeps its default
            ' UpdatedRowSource, and the SELECT's row refreshes the inserted DataRow.
            If key Is Nothing Then
                Me._adapter.InsertCommand.UpdatedRowSource = UpdateRowSource.None
                Return
            End If
            ' Rows are located by the key's original value, so an edited non-identity key still
            ' finds the stored row. A key column "Order No" gives @Original_Order_No.
            Dim whereKey As String = " WHERE ([" & key.ColumnName & "] = @Original_" & ParamName(key).Substring(1) & ")"
            ' SET lists every written column, including a non-identity key.
            Me._adapter.UpdateCommand = Me.NewCommand("UPDATE " & name & " SET " & String.Join(", ", sets) & whereKey)
            Me.AddColumnParameters(Me._adapter.UpdateCommand, cols)
            Me._adapter.UpdateCommand.Parameters.Add(OriginalKey(key))
            ' The UPDATE returns no rows, so nothing is read back into the DataRow.
            Me._adapter.UpdateCommand.UpdatedRowSource = UpdateRowSource.None
            Me._adapter.DeleteCommand = Me.NewCommand("DELETE FROM " & name & whereKey)
            Me._adapter.DeleteCommand.Parameters.Add(OriginalKey(key))
        End Sub

        Private Shared Function ParamName(ByVal col As DataColumn) As String
            ' Each character outside letters, digits and underscore becomes "_", so "Order No"
            ' becomes @Order_No.
            Return "@" & Global.System.Text.RegularExpressions.Regex.Replace(col.ColumnName, "[^A-Za-z0-9_]", "_")
        End Function

        Private Sub AddColumnParameters(ByVal cmd As SqlCommand, ByVal cols As List(Of DataColumn))
            For Each col As DataColumn In cols
                ' SourceColumn binds each parameter to the row's current value when the adapter
                ' updates.
                Dim param As SqlParameter = TypedParameter(ParamName(col), col.DataType)
                param.SourceColumn = col.ColumnName
                cmd.Parameters.Add(param)
            Next
        End Sub

        Private Shared Function OriginalKey(ByVal key As DataColumn) As SqlParameter
            Dim param As SqlParameter = TypedParameter("@Original_" & ParamName(key).Substring(1), key.DataType)
            param.SourceColumn = key.ColumnName
            ' Reads the value the row had when it was loaded or last accepted, not the edited one.
            param.SourceVersion = DataRowVersion.Original
            Return param
        End Function

        ''' <summary>
        ''' A parameter typed after the column's .NET type, so that a NULL still reaches the server
        ''' with the column's type.
        ''' </summary>
        Protected Shared Function TypedParameter(ByVal name As String, ByVal dataType As Type) As SqlParameter
            ' NVarChar is the fallback, so strings and any type not listed below are sent as
            ' NVarChar.
            Dim param As New SqlParameter(name, SqlDbType.NVarChar)
            Select Case Global.System.Type.GetTypeCode(dataType)
                Case TypeCode.Int32 : param.SqlDbType = SqlDbType.Int
                Case TypeCode.Int64 : param.SqlDbType = SqlDbType.BigInt
                Case TypeCode.Int16 : param.SqlDbType = SqlDbType.SmallInt
                Case TypeCode.Byte : param.SqlDbType = SqlDbType.TinyInt
                Case TypeCode.Boolean : param.SqlDbType = SqlDbType.Bit
                Case TypeCode.DateTime : param.SqlDbType = SqlDbType.DateTime
                Case TypeCode.Double : param.SqlDbType = SqlDbType.Float
                Case TypeCode.Decimal
                    param.SqlDbType = SqlDbType.Decimal
                    ' Every decimal is sent as decimal(18,6), whatever the column's own scale.
                    param.Precision = 18
                    param.Scale = 6
                Case Else
                    ' Byte() and Guid have TypeCode.Object, so they can only be told apart here by
                    ' comparing the type itself.
                    If dataType Is GetType(Byte()) Then param.SqlDbType = SqlDbType.Image
                    If dataType Is GetType(Guid) Then param.SqlDbType = SqlDbType.UniqueIdentifier
            End Select
            Return param
        End Function

        ''' <summary>A query parameter; Nothing is sent as NULL.</summary>
        Protected Shared Function P(ByVal name As String, ByVal value As Object) As SqlParameter
            ' A null value gives no type to infer, so the parameter is sent as an NVarChar NULL.
            If value Is Nothing OrElse value Is DBNull.Value Then
                Dim nullParam As New SqlParameter(name, SqlDbType.NVarChar)
                nullParam.Value = DBNull.Value
                Return nullParam
            End If
            Dim param As SqlParameter = TypedParameter(name, value.GetType())
            param.Value = value
            Return param
        End Function

        Private Function NewCommand(ByVal text As String, ByVal ParamArray parameters() As SqlParameter) As SqlCommand
            ' Reading Me.Connection creates the connection if it does not exist yet.
            Dim cmd As New SqlCommand(text, Me.Connection)
            cmd.CommandType = CommandType.Text
            cmd.Transaction = Me._transaction
            cmd.Parameters.AddRange(parameters)
            Return cmd
        End Function

        Public Overridable Function Fill(ByVal dataTable As TTable) As Integer
            ' Goes through FillBy, so ClearBeforeFill applies and the adapter's SelectCommand is
            ' replaced by the default query.
            Return Me.FillBy(dataTable, Me._selectText)
        End Function

        Public Overridable Function GetData() As TTable
            Dim dataTable As New TTable()
            ' The SelectCommand is reset to the default query, which undoes any query left there
            ' by an earlier FillBy.
            Me.Adapter.SelectCommand = Me.NewCommand(Me._selectText)
            Me.Adapter.Fill(dataTable)
            Return dataTable
        End Function

        ''' <summary>Runs one of the adapter's queries into the table, as the generated FillBy... do.</summary>
        Protected Function FillBy(ByVal dataTable As DataTable, ByVal sql As String, ByVal ParamArray parameters() As SqlParameter) As Integer
            ' Each call installs a fresh SelectCommand that carries the current connection,
            ' transaction and parameters.
            Me.Adapter.SelectCommand = Me.NewCommand(sql, parameters)
            ' With ClearBeforeFill off, the fetched rows are added to the rows already in the
            ' table.
            If (Me.ClearBeforeFill = True) Then
                dataTable.Clear()
            End If
            Return Me.Adapter.Fill(dataTable)
        End Function

        ''' <summary>Runs a scalar query; NULL or no row gives Nothing.</summary>
        Protected Function Scalar(ByVal sql As String, ByVal ParamArray parameters() As SqlParameter) As Object
            Dim cmd As SqlCommand = Me.NewCommand(sql, parameters)
            ' The previous state decides the cleanup: a connection the caller opened, for example
            ' for a transaction, is left open.
            Dim previousConnectionState As ConnectionState = cmd.Connection.State
            If ((cmd.Connection.State And ConnectionState.Open) <> ConnectionState.Open) Then
                cmd.Connection.Open()
            End If
            Try
                Dim returnValue As Object = cmd.ExecuteScalar()
                ' An empty result and a NULL both come back as Nothing, so callers cannot tell the
                ' two apart.
                If (returnValue Is Nothing) OrElse (returnValue Is DBNull.Value) Then Return Nothing
                Return returnValue
            Finally
                If (previousConnectionState = ConnectionState.Closed) Then
                    cmd.Connection.Close()
                End If
            End Try
        End Function

        ''' <summary>Runs an INSERT, UPDATE or DELETE query and gives the rows it touched.</summary>
        Protected Function NonQuery(ByVal sql As String, ByVal ParamArray parameters() As SqlParameter) As Integer
            Dim cmd As SqlCommand = Me.NewCommand(sql, parameters)
            ' Same open and close pattern as Scalar: the connection is closed afterwards only if
            ' it was closed before.
            Dim previousConnectionState As ConnectionState = cmd.Connection.State
            If ((cmd.Connection.State And ConnectionState.Open) <> ConnectionState.Open) Then
                cmd.Connection.Open()
            End If
            Try
                Return cmd.ExecuteNonQuery()
            Finally
                If (previousConnectionState = ConnectionState.Closed) Then
                    cmd.Connection.Close()
                End If
            End Try
        End Function

        Public Overridable Overloads Function Update(ByVal dataTable As TTable) As Integer
            ' Each row's RowState selects the INSERT, UPDATE or DELETE command built in
            ' InitAdapter.
            Return Me.Adapter.Update(dataTable)
        End Function

        Public Overridable Overloads Function Update(ByVal dataSet As BrirobexDataset) As Integer
            ' The DataSet's table is found by the typed table's name, the same name used in the
            ' table mapping.
            Return Me.Adapter.Update(dataSet, New TTable().TableName)
        End Function

        Public Overridable Overloads Function Update(ByVal dataRow As DataRow) As Integer
            ' A single row is wrapped in an array so the array overload of Adapter.Update can
            ' process it.
            Return Me.Adapter.Update(New DataRow() {dataRow})
        End Function

        Public Overridable Overloads Function Update(ByVal dataRows() As DataRow) As Integer
            Return Me.Adapter.Update(dataRows)
        End Function

    End Class

End Namespace
