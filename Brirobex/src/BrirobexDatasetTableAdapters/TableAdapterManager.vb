Option Strict Off
Option Explicit On

Namespace BrirobexDatasetTableAdapters

    ''' <summary>
    ''' Saves the changes of several tables of the DataSet in one transaction, through the
    ''' TableAdapters assigned to its properties: inserts and updates parent tables first, deletes
    ''' child tables first (parents and children as the DataSet's relations give them).
    ''' </summary>
    <Global.System.ComponentModel.DesignerCategoryAttribute("code"), _
     Global.System.ComponentModel.ToolboxItem(True)> _
    Public Class TableAdapterManager
        Inherits Global.System.ComponentModel.Component

        ''' <summary>
        ''' Picks which pending rows UpdateAll saves first. With InsertUpdateDelete (0), the added
        ''' rows of every table go before the modified rows. With UpdateInsertDelete (1), the
        ''' modified rows go first. Deleted rows are saved last under either value.
        ''' </summary>
        Public Enum UpdateOrderOption
            InsertUpdateDelete = 0
            UpdateInsertDelete = 1
        End Enum

        ''' <summary>
        ''' Left unset, this is InsertUpdateDelete, the enum's zero value, so a new manager saves
        ''' added rows before modified ones. UpdateAll reads it once per call, and any value other
        ''' than UpdateInsertDelete gets the default order.
        ''' </summary>
        Public Property UpdateOrder() As UpdateOrderOption

        ''' <summary>
        ''' When True, UpdateAll copies the whole DataSet before opening the transaction. If any
        ''' step then fails, it puts that copy back, so the rows regain the states and values they
        ''' had before the call. When False (the default), a failure leaves the DataSet as the
        ''' failed Update calls left it.
        ''' </summary>
        Public Property BackupDataSetBeforeUpdate() As Boolean

        ''' <summary>
        ''' Each adapter property is optional, and UpdateAll skips any left Nothing. UpdateAll takes
        ''' the runtime class name of an assigned object, drops its trailing "TableAdapter", and
        ''' uses the rest as the DataSet table name. So a subclass assigned here must keep a name of
        ''' that form, such as ABRVDOCSTableAdapter for table ABRVDOCS.
        ''' </summary>
        Public Property ABRVDOCSTableAdapter() As ABRVDOCSTableAdapter
        Public Property AGRAVAMENTOS_LINHATableAdapter() As AGRAVAMENTOS_LINHATableAdapter
        Public Property ARMAZENSTableAdapter() As ARMAZENSTableAdapter
        Public Property BANCOSTableAdapter() As BANCOSTableAdapter
        Public Property CATEGORIASTableAdapter() As CATEGORIASTableAdapter
        Public Property CAVALETESTableAdapter() As CAVALETESTableAdapter
        Public Property CLIENTESTableAdapter() As CLIENTESTableAdapter
        Public Property COND_PAGAMENTOTableAdapter() As COND_PAGAMENTOTableAdapter
        Public Property CONFIGURACOESTableAdapter() As CONFIGURACOESTableAdapter
        Public Property CONTACTOSTableAdapter() As CONTACTOSTableAdapter
        Public Property CONTAS_SNCTableAdapter() As CONTAS_SNCTableAdapter
        Public Property CORESTableAdapter() As CORESTableAdapter
        Public Property DELETEPASSTableAdapter() As DELETEPASSTableAdapter
        Public Property DEPARTAMENTOSTableAdapter() As DEPARTAMENTOSTableAdapter
        Public Property DESCONTOS_CLIENTES_WORKSTableAdapter() As DESCONTOS_CLIENTES_WORKSTableAdapter
        Public Property DOCFINAL_CBTableAdapter() As DOCFINAL_CBTableAdapter
        Public Property DOCFINAL_LNTableAdapter() As DOCFINAL_LNTableAdapter
        Public Property DOCUMENTO_BTableAdapter() As DOCUMENTO_BTableAdapter
        Public Property DOCUMENTO_CBTableAdapter() As DOCUMENTO_CBTableAdapter
        Public Property DOCUMENTO_LNTableAdapter() As DOCUMENTO_LNTableAdapter
        Public Property DOCUMENTO_WORK_CBTableAdapter() As DOCUMENTO_WORK_CBTableAdapter
        Public Property DOCUMENTO_WORK_LNTableAdapter() As DOCUMENTO_WORK_LNTableAdapter
        Public Property DOCUMENTO_WORK_LN_2TableAdapter() As DOCUMENTO_WORK_LN_2TableAdapter
        Public Property DOCUMENTO_WORK_LN_3TableAdapter() As DOCUMENTO_WORK_LN_3TableAdapter
        Public Property Descontos_SubCategoriaTableAdapter() As Descontos_SubCategoriaTableAdapter
        Public Property EMPRESA1TableAdapter() As EMPRESA1TableAdapter
        Public Property EMPRESATableAdapter() As EMPRESATableAdapter
        Public Property FABRICANTES_MAQUINASTableAdapter() As FABRICANTES_MAQUINASTableAdapter
        Public Property FORNECEDORESTableAdapter() As FORNECEDORESTableAdapter
        Public Property FUNCIONARIOSTableAdapter() As FUNCIONARIOSTableAdapter
        Public Property GRUPOS_CLIENTESTableAdapter() As GRUPOS_CLIENTESTableAdapter
        Public Property ISENCOES_IVATableAdapter() As ISENCOES_IVATableAdapter
        Public Property LETRAS_CBTableAdapter() As LETRAS_CBTableAdapter
        Public Property LETRAS_LNTableAdapter() As LETRAS_LNTableAdapter
        Public Property LINHA_MAQUINASTableAdapter() As LINHA_MAQUINASTableAdapter
        Public Property LOTES_TEMP_CBTableAdapter() As LOTES_TEMP_CBTableAdapter
        Public Property LOTES_TEMP_LNTableAdapter() As LOTES_TEMP_LNTableAdapter
        Public Property MAQUINASTableAdapter() As MAQUINASTableAdapter
        Public Property MODO_CALCULOTableAdapter() As MODO_CALCULOTableAdapter
        Public Property ModulosTableAdapter() As ModulosTableAdapter
        Public Property OBRASTableAdapter() As OBRASTableAdapter
        Public Property ON_USERSTableAdapter() As ON_USERSTableAdapter
        Public Property ORDEM_PROD_MAN_CBTableAdapter() As ORDEM_PROD_MAN_CBTableAdapter
        Public Property ORDEM_PROD_MAN_LNTableAdapter() As ORDEM_PROD_MAN_LNTableAdapter
        Public Property ORDEM_WORK_MAN_CBTableAdapter() As ORDEM_WORK_MAN_CBTableAdapter
        Public Property ORDEM_WORK_MAN_LNTableAdapter() As ORDEM_WORK_MAN_LNTableAdapter
        Public Property PAGAMENTOS_COMISSOES_CBTableAdapter() As PAGAMENTOS_COMISSOES_CBTableAdapter
        Public Property PAGAMENTOS_COMISSOES_LNTableAdapter() As PAGAMENTOS_COMISSOES_LNTableAdapter
        Public Property PAGAMENTO_AUTO_CLI_CBTableAdapter() As PAGAMENTO_AUTO_CLI_CBTableAdapter
        Public Property PAGAMENTO_AUTO_CLI_LNTableAdapter() As PAGAMENTO_AUTO_CLI_LNTableAdapter
        Public Property PAGAMENTO_AUTO_FORN_CBTableAdapter() As PAGAMENTO_AUTO_FORN_CBTableAdapter
        Public Property PAGAMENTO_AUTO_FORN_LNTableAdapter() As PAGAMENTO_AUTO_FORN_LNTableAdapter
        Public Property PAISESTableAdapter() As PAISESTableAdapter
        Public Property PERFIL_VD_DOCUMENTOTableAdapter() As PERFIL_VD_DOCUMENTOTableAdapter
        Public Property PRODUTOSTableAdapter() As PRODUTOSTableAdapter
        Public Property PRODUTOS_CLIENTESTableAdapter() As PRODUTOS_CLIENTESTableAdapter
        Public Property PRODUTOS_COMPOSTOSTableAdapter() As PRODUTOS_COMPOSTOSTableAdapter
        Public Property PRODUTOS_FORNECEDORESTableAdapter() As PRODUTOS_FORNECEDORESTableAdapter
        Public Property RECIBOS_CBTableAdapter() As RECIBOS_CBTableAdapter
        Public Property RECIBOS_FOR_CBTableAdapter() As RECIBOS_FOR_CBTableAdapter
        Public Property RECIBOS_FOR_LNTableAdapter() As RECIBOS_FOR_LNTableAdapter
        Public Property RECIBOS_LNTableAdapter() As RECIBOS_LNTableAdapter
        Public Property SMSSTableAdapter() As SMSSTableAdapter
        Public Property TALAO_DEPOSITO_CBTableAdapter() As TALAO_DEPOSITO_CBTableAdapter
        Public Property TALAO_DEPOSITO_LNTableAdapter() As TALAO_DEPOSITO_LNTableAdapter
        Public Property TBPRECOS_CBTableAdapter() As TBPRECOS_CBTableAdapter
        Public Property TBPRECOS_LNTableAdapter() As TBPRECOS_LNTableAdapter
        Public Property TIPOS_ARTIGOSTableAdapter() As TIPOS_ARTIGOSTableAdapter
        Public Property TIPOS_CLIENTETableAdapter() As TIPOS_CLIENTETableAdapter
        Public Property TIPOS_DESCONTOSTableAdapter() As TIPOS_DESCONTOSTableAdapter
        Public Property TIPOS_DOCUMENTOSTableAdapter() As TIPOS_DOCUMENTOSTableAdapter
        Public Property TIPOS_IVATableAdapter() As TIPOS_IVATableAdapter
        Public Property TIPOS_PRODUTOSTableAdapter() As TIPOS_PRODUTOSTableAdapter
        Public Property TIPOS_PRODUTOS_INVENTARIOTableAdapter() As TIPOS_PRODUTOS_INVENTARIOTableAdapter
        Public Property TIPO_MOEDATableAdapter() As TIPO_MOEDATableAdapter
        Public Property TIPO_RAPPELTableAdapter() As TIPO_RAPPELTableAdapter
        Public Property TRANSFORM_CBTableAdapter() As TRANSFORM_CBTableAdapter
        Public Property TRANSFORM_LNTableAdapter() As TRANSFORM_LNTableAdapter
        Public Property UMEDIDATableAdapter() As UMEDIDATableAdapter
        Public Property VIATURASTableAdapter() As VIATURASTableAdapter
        Public Property ZONASTableAdapter() As ZONASTableAdapter

        ''' <summary>
        ''' Lists every adapter property, assigned or not, for UpdateAll to walk. A new adapter
        ''' property must be added here too, or UpdateAll never saves its table. The list order also
        ''' decides which of two tables with the same depth is saved first, because the sort in
        ''' UpdateAll keeps equal keys in their original order.
        ''' </summary>
        Private Function AssignedAdapters() As Object()
            Return New Object() { _
                Me.ABRVDOCSTableAdapter, _
                Me.AGRAVAMENTOS_LINHATableAdapter, _
                Me.ARMAZENSTableAdapter, _
                Me.BANCOSTableAdapter, _
                Me.CATEGORIASTableAdapter, _
                Me.CAVALETESTableAdapter, _
                Me.CLIENTESTableAdapter, _
                Me.COND_PAGAMENTOTableAdapter, _
                Me.CONFIGURACOESTableAdapter, _
                Me.CONTACTOSTableAdapter, _
                Me.CONTAS_SNCTableAdapter, _
                Me.CORESTableAdapter, _
                Me.DELETEPASSTableAdapter, _
                Me.DEPARTAMENTOSTableAdapter, _
                Me.DESCONTOS_CLIENTES_WORKSTableAdapter, _
                Me.DOCFINAL_CBTableAdapter, _
                Me.DOCFINAL_LNTableAdapter, _
                Me.DOCUMENTO_BTableAdapter, _
                Me.DOCUMENTO_CBTableAdapter, _
                Me.DOCUMENTO_LNTableAdapter, _
                Me.DOCUMENTO_WORK_CBTableAdapter, _
                Me.DOCUMENTO_WORK_LNTableAdapter, _
                Me.DOCUMENTO_WORK_LN_2TableAdapter, _
                Me.DOCUMENTO_WORK_LN_3TableAdapter, _
                Me.Descontos_SubCategoriaTableAdapter, _
                Me.EMPRESA1TableAdapter, _
                Me.EMPRESATableAdapter, _
                Me.FABRICANTES_MAQUINASTableAdapter, _
                Me.FORNECEDORESTableAdapter, _
                Me.FUNCIONARIOSTableAdapter, _
                Me.GRUPOS_CLIENTESTableAdapter, _
                Me.ISENCOES_IVATableAdapter, _
                Me.LETRAS_CBTableAdapter, _
                Me.LETRAS_LNTableAdapter, _
                Me.LINHA_MAQUINASTableAdapter, _
                Me.LOTES_TEMP_CBTableAdapter, _
                Me.LOTES_TEMP_LNTableAdapter, _
                Me.MAQUINASTableAdapter, _
                Me.MODO_CALCULOTableAdapter, _
                Me.ModulosTableAdapter, _
                Me.OBRASTableAdapter, _
                Me.ON_USERSTableAdapter, _
                Me.ORDEM_PROD_MAN_CBTableAdapter, _
                Me.ORDEM_PROD_MAN_LNTableAdapter, _
                Me.ORDEM_WORK_MAN_CBTableAdapter, _
                Me.ORDEM_WORK_MAN_LNTableAdapter, _
                Me.PAGAMENTOS_COMISSOES_CBTableAdapter, _
                Me.PAGAMENTOS_COMISSOES_LNTableAdapter, _
                Me.PAGAMENTO_AUTO_CLI_CBTableAdapter, _
                Me.PAGAMENTO_AUTO_CLI_LNTableAdapter, _
                Me.PAGAMENTO_AUTO_FORN_CBTableAdapter, _
                Me.PAGAMENTO_AUTO_FORN_LNTableAdapter, _
                Me.PAISESTableAdapter, _
                Me.PERFIL_VD_DOCUMENTOTableAdapter, _
                Me.PRODUTOSTableAdapter, _
                Me.PRODUTOS_CLIENTESTableAdapter, _
                Me.PRODUTOS_COMPOSTOSTableAdapter, _
                Me.PRODUTOS_FORNECEDORESTableAdapter, _
                Me.RECIBOS_CBTableAdapter, _
                Me.RECIBOS_FOR_CBTableAdapter, _
                Me.RECIBOS_FOR_LNTableAdapter, _
                Me.RECIBOS_LNTableAdapter, _
                Me.SMSSTableAdapter, _
                Me.TALAO_DEPOSITO_CBTableAdapter, _
                Me.TALAO_DEPOSITO_LNTableAdapter, _
                Me.TBPRECOS_CBTableAdapter, _
                Me.TBPRECOS_LNTableAdapter, _
                Me.TIPOS_ARTIGOSTableAdapter, _
                Me.TIPOS_CLIENTETableAdapter, _
                Me.TIPOS_DESCONTOSTableAdapter, _
                Me.TIPOS_DOCUMENTOSTableAdapter, _
                Me.TIPOS_IVATableAdapter, _
                Me.TIPOS_PRODUTOSTableAdapter, _
                Me.TIPOS_PRODUTOS_INVENTARIOTableAdapter, _
                Me.TIPO_MOEDATableAdapter, _
                Me.TIPO_RAPPELTableAdapter, _
                Me.TRANSFORM_CBTableAdapter, _
                Me.TRANSFORM_LNTableAdapter, _
                Me.UMEDIDATableAdapter, _
                Me.VIATURASTableAdapter, _
                Me.ZONASTableAdapter}
        End Function

        ''' <summary>
        ''' Looks up an adapter property by name through reflection, because UpdateAll handles the
        ''' adapters as Object and their Connection and Transaction are not public. If the adapter's
        ''' type has no property of that name, the result is Nothing and the GetValue or SetValue
        ''' call on it throws. So every adapter that UpdateAll handles needs both properties.
        ''' </summary>
        Private Shared Function MemberOf(ByVal adapter As Object, ByVal name As String) As Global.System.Reflection.PropertyInfo
            ' Connection and Transaction are Friend on the adapters, as generated.
            Return adapter.GetType().GetProperty(name, Global.System.Reflection.BindingFlags.Instance Or _
                Global.System.Reflection.BindingFlags.Public Or Global.System.Reflection.BindingFlags.NonPublic)
        End Function

        ''' <summary>Number of relations above the table, so that parents sort before children.</summary>
        Private Shared Function Depth(ByVal table As DataTable) As Integer
            ' Depth is the longest chain of parent relations above the table, found by recursion.
            ' Example: C has parents A and B, B has parent A, and A has none. Then Depth(A) = 0,
            ' Depth(B) = 1, and Depth(C) = Max(0 + 1, 1 + 1) = 2. A relation from a table to
            ' itself is skipped, so it adds nothing. Relations across distinct tables must not
            ' form a cycle, since the recursion would never end.
            Dim result As Integer = 0
            For Each relation As DataRelation In table.ParentRelations
                If relation.ParentTable IsNot table Then result = Math.Max(result, Depth(relation.ParentTable) + 1)
            Next
            Return result
        End Function

        ''' <summary>
        ''' Saves every pending change of the tables whose adapters are assigned, through one
        ''' connection and one transaction. It returns the sum of what the adapters' Update calls
        ''' return. Adapters are sorted parents first; added and modified rows are sent in that
        ''' order and deleted rows in reverse. Any failure rolls the transaction back and rethrows
        ''' the exception.
        ''' </summary>
        Public Overridable Function UpdateAll(ByVal dataSet As BrirobexDataset) As Integer
            ' A missing DataSet is rejected before anything else. A DataSet with no pending added,
            ' modified or deleted rows returns 0 without touching any adapter or connection.
            If (dataSet Is Nothing) Then
                Throw New Global.System.ArgumentNullException("dataSet")
            End If
            If (dataSet.HasChanges = False) Then
                Return 0
            End If
            ' Each adapter with its table (the adapter's class name less "TableAdapter").
            Dim adapters As New List(Of KeyValuePair(Of Object, DataTable))
            For Each adapter As Object In Me.AssignedAdapters()
                If adapter IsNot Nothing Then
                    ' Strips the 12-character suffix "TableAdapter" from the class name.
                    ' "ZONASTableAdapter" has 17 characters, so Substring(0, 5) gives "ZONAS". If
                    ' the DataSet has no table of that name, the pair holds Nothing and Depth
                    ' fails on it during the sort.
                    Dim tableName As String = adapter.GetType().Name.Substring(0, adapter.GetType().Name.Length - "TableAdapter".Length)
                    adapters.Add(New KeyValuePair(Of Object, DataTable)(adapter, dataSet.Tables(tableName)))
                End If
            Next
            ' With no adapter assigned nothing can be saved, so the call returns 0 even though the
            ' DataSet has changes.
            If adapters.Count = 0 Then
                Return 0
            End If
            ' Ascending depth puts parent tables before their children. Tables at the same depth
            ' keep the order of AssignedAdapters.
            adapters = adapters.OrderBy(Function(a) Depth(a.Value)).ToList()
            ' The connection of the first adapter after the sort, one of the shallowest tables,
            ' serves every table. Each adapter's own connection is swapped out below and restored
            ' in Finally, so all the tables must be reachable through this one connection.
            Dim workConnection As Global.System.Data.SqlClient.SqlConnection = MemberOf(adapters(0).Key, "Connection").GetValue(adapters(0).Key, Nothing)
            Dim backupDataSet As Global.System.Data.DataSet = Nothing
            ' Merge into a fresh DataSet copies the schema and the rows together with their row
            ' states and original values. That is what lets the copy stand in later for the
            ' pending changes.
            If Me.BackupDataSetBeforeUpdate Then
                backupDataSet = New Global.System.Data.DataSet()
                backupDataSet.Merge(dataSet)
            End If
            Dim workConnOpened As Boolean = False
            ' State is a flags value, so the Open bit is tested with And. A connection the caller
            ' already opened is used as it is and stays open afterwards. Only a connection opened
            ' here is closed in Finally, as workConnOpened records.
            If ((workConnection.State And ConnectionState.Open) <> ConnectionState.Open) Then
                workConnection.Open()
                workConnOpened = True
            End If
            ' One transaction, begun before any adapter is switched over, spans all three passes.
            ' Either every table's changes are committed together, or on failure all of them are
            ' rolled back.
            Dim workTransaction As Global.System.Data.SqlClient.SqlTransaction = workConnection.BeginTransaction()
            ' saved(i) holds the connection and transaction that adapter i had before, in the same
            ' order as adapters, so Finally can put each back by index. They are read here, before
            ' the next two lines overwrite them.
            Dim saved As New List(Of Object())
            For Each a As KeyValuePair(Of Object, DataTable) In adapters
                saved.Add(New Object() {MemberOf(a.Key, "Connection").GetValue(a.Key, Nothing), MemberOf(a.Key, "Transaction").GetValue(a.Key, Nothing)})
                MemberOf(a.Key, "Connection").SetValue(a.Key, workConnection, Nothing)
                MemberOf(a.Key, "Transaction").SetValue(a.Key, workTransaction, Nothing)
            Next
            Dim result As Integer = 0
            Try
                ' These are the passes for added and modified rows, in the order UpdateOrder
                ' picks. Deletes get a pass of their own afterwards.
                Dim order As DataViewRowState() = New DataViewRowState() {DataViewRowState.Added, DataViewRowState.ModifiedCurrent}
                If Me.UpdateOrder = UpdateOrderOption.UpdateInsertDelete Then
                    order = New DataViewRowState() {DataViewRowState.ModifiedCurrent, DataViewRowState.Added}
                End If
                For Each state As DataViewRowState In order
                    For Each a As KeyValuePair(Of Object, DataTable) In adapters
                        ' Select with only a row-state filter returns that table's rows in the
                        ' given state. Trace with the default order, parent A and child B: added
                        ' rows of A, then added rows of B, then modified rows of A, then modified
                        ' rows of B. The loop below then sends the deleted rows of B and finally
                        ' those of A.
                        Dim rows As DataRow() = a.Value.Select(Nothing, Nothing, state)
                        ' Update is called late-bound (Option Strict Off) with only the selected
                        ' rows, so each call covers one table and one state. A table with no rows
                        ' in that state is skipped without calling Update.
                        If rows.Length > 0 Then result += CObj(a.Key).Update(rows)
                    Next
                Next
                ' Deletes walk the sorted list backwards, children before parents. A parent row is
                ' therefore removed only after the child rows that point at it.
                For i As Integer = adapters.Count - 1 To 0 Step -1
                    Dim rows As DataRow() = adapters(i).Value.Select(Nothing, Nothing, DataViewRowState.Deleted)
                    If rows.Length > 0 Then result += CObj(adapters(i).Key).Update(rows)
                Next
                ' Commit is reached only if every pass returned without an exception.
                workTransaction.Commit()
            Catch
                ' Any exception from the passes or from the commit rolls the transaction back.
                ' With a backup, the DataSet is emptied and refilled from the copy, so it again
                ' holds the changes that were pending before the call. Throw then rethrows the
                ' original exception.
                workTransaction.Rollback()
                If backupDataSet IsNot Nothing Then
                    dataSet.Clear()
                    dataSet.Merge(backupDataSet)
                End If
                Throw
            Finally
                ' Runs on success and on failure alike. Each adapter gets back the connection and
                ' transaction it had before the call, by the same index that was used to save
                ' them.
                For i As Integer = 0 To adapters.Count - 1
                    MemberOf(adapters(i).Key, "Connection").SetValue(adapters(i).Key, saved(i)(0), Nothing)
                    MemberOf(adapters(i).Key, "Transaction").SetValue(adapters(i).Key, saved(i)(1), Nothing)
                Next
                ' The working connection is closed only when this call opened it.
                If workConnOpened Then
                    workConnection.Close()
                End If
            End Try
            ' The total adds up the return values of every Update call across all three passes.
            Return result
        End Function

    End Class

End Namespace
