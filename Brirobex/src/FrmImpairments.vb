' Builds, lists and prints impairment runs stored in SQL Server tables, all through the single
' `_modelContext` that is created on Load, opened on Shown and closed on Closed. Shown builds the
' two list grids in code, renders the default report, and fills the header list; selecting a
' header then loads its body rows into the lower grid. Create removes inactive runs, inserts a new
' header, and pushes the source documents through the staging tables `ImpairmentBody_T0` to `_T9`,
' each step filtered by the new header ID, before copying the surviving rows into `ImpairmentBody`
' and binding them to `DgvDocuments`. Every report button goes through `_PrintReport`, which
' points a FastReport template at the configured database and loads the prepared result into the
' preview control.
Imports System.Data.SqlClient
Public Class FrmImpairments
    ''' <summary>
    ''' Created in Load and opened in Shown. Every query, and every exception log, in this form goes
    ''' through it, so nothing may query before Shown has opened it. It is closed and cleared in
    ''' Closed.
    ''' </summary>
    Private _modelContext As Model.ModelContext

    Private Sub FrmImpairments_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Only the object is built here. The connection is opened in Shown, so a bad connection
        ' string surfaces there, as a logged warning followed by closing the form.
        _modelContext = New Model.ModelContext(My.Settings.BrirobexConnectionString)

        ' With auto-generation off, only columns already defined on this grid show values from the
        ' table that Create binds. Any other column in that result set is ignored by the grid.
        DgvDocuments.AutoGenerateColumns = False
    End Sub
    Private Sub FrmImpairments_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        ' When Open fails, the failure is logged with the user label, the current date and time,
        ' and the form caption. The user gets a warning and the form closes.
        If Not _modelContext.Open Then
            Call funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Text & " - INICIO - Erro ao aceder a base de dados!")
            BrirobexComponents.MessageBox.Show("Erro ao aceder a base de dados!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)

            ' Close does not stop this handler, so the `Return` below is what prevents column
            ' building and queries on a context that never opened. Closing also raises Closed,
            ' which closes and clears the context.
            Me.Close()
            Return
        End If

        ' The header grid columns are built in code, each bound by `DataPropertyName` to an alias
        ' that the `_LoadListHeader` query returns (`ID`, `EndDate`, `Comments`).
        DgvListHeader.AutoGenerateColumns = False
        Dim dgvtbcTextColumn As DataGridViewTextBoxColumn = Nothing

        ' Clearing first keeps a second run of this setup from adding a duplicate set of columns.
        If DgvListHeader.ColumnCount > 0 Then
            DgvListHeader.Columns.Clear()
        End If

        ' ID must stay the first column. `_LoadListBody` reads `Cells(0)` of the selected row to
        ' decide which header to show, so moving this column changes that decision.
        dgvtbcTextColumn = New DataGridViewTextBoxColumn()
        dgvtbcTextColumn.DataPropertyName = "ID"
        dgvtbcTextColumn.HeaderText = "ID"
        dgvtbcTextColumn.Name = "ID"
        dgvtbcTextColumn.Width = 50
        dgvtbcTextColumn.Visible = False
        DgvListHeader.Columns.Add(dgvtbcTextColumn)

        dgvtbcTextColumn = New DataGridViewTextBoxColumn()
        ' The header date column binds to `EndDate`. For the synthetic first row that
        ' `_LoadListHeader` adds, this is the latest `EndDate` of all headers.
        dgvtbcTextColumn.DataPropertyName = "EndDate"
        dgvtbcTextColumn.HeaderText = "Data"
        dgvtbcTextColumn.Name = "EndDate"
        dgvtbcTextColumn.Width = 100
        dgvtbcTextColumn.Visible = True
        ' Format "d" shows only the short date, in the current culture, and drops the time part.
        dgvtbcTextColumn.DefaultCellStyle.Format = "d"
        DgvListHeader.Columns.Add(dgvtbcTextColumn)

        dgvtbcTextColumn = New DataGridViewTextBoxColumn()
        dgvtbcTextColumn.DataPropertyName = "Comments"
        dgvtbcTextColumn.HeaderText = "Observações"
        dgvtbcTextColumn.Name = "Comments"
        dgvtbcTextColumn.Width = 100
        ' Fill mode lets the comments column take the width the fixed columns leave free. Its
        ' `Width` of 100 acts only as a starting size.
        dgvtbcTextColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        dgvtbcTextColumn.Visible = True
        DgvListHeader.Columns.Add(dgvtbcTextColumn)

        ' The body grid columns are bound to the aliases returned by the `_LoadListBody` query,
        ' plus `IntervalColor`, which that method adds to the table after loading.
        DgvListBody.AutoGenerateColumns = False
        Dim dgvtbChBoxColumn As DataGridViewCheckBoxColumn = Nothing
        Dim dgvtbImageColumn As DataGridViewImageColumn = Nothing

        If DgvListBody.ColumnCount > 0 Then
            DgvListBody.Columns.Clear()
        End If

        ' The first four body columns are hidden key columns. TypeID among them is still read by
        ' name in `DgvListBody_CellFormatting` to colour rows, so it must keep that name.
        dgvtbcTextColumn = New DataGridViewTextBoxColumn()
        dgvtbcTextColumn.DataPropertyName = "ID"
        dgvtbcTextColumn.HeaderText = "ID"
        dgvtbcTextColumn.Name = "ID"
        dgvtbcTextColumn.Width = 50
        dgvtbcTextColumn.Visible = False
        DgvListBody.Columns.Add(dgvtbcTextColumn)

        dgvtbcTextColumn = New DataGridViewTextBoxColumn()
        dgvtbcTextColumn.DataPropertyName = "ParentID"
        dgvtbcTextColumn.HeaderText = "ParentID"
        dgvtbcTextColumn.Name = "ParentID"
        dgvtbcTextColumn.Width = 50
        dgvtbcTextColumn.Visible = False
        DgvListBody.Columns.Add(dgvtbcTextColumn)

        ' Hidden, but required: `CellFormatting` looks this column up by the name "TypeID".
        ' Renaming it stops the 'R' and 'J' row colouring.
        dgvtbcTextColumn = New DataGridViewTextBoxColumn()
        dgvtbcTextColumn.DataPropertyName = "TypeID"
        dgvtbcTextColumn.HeaderText = "TypeID"
        dgvtbcTextColumn.Name = "TypeID"
        dgvtbcTextColumn.Width = 50
        dgvtbcTextColumn.Visible = False
        DgvListBody.Columns.Add(dgvtbcTextColumn)

        dgvtbcTextColumn = New DataGridViewTextBoxColumn()
        dgvtbcTextColumn.DataPropertyName = "IntervalID"
        dgvtbcTextColumn.HeaderText = "IntervalID"
        dgvtbcTextColumn.Name = "IntervalID"
        dgvtbcTextColumn.Width = 50
        dgvtbcTextColumn.Visible = False
        DgvListBody.Columns.Add(dgvtbcTextColumn)

        dgvtbcTextColumn = New DataGridViewTextBoxColumn()
        dgvtbcTextColumn.DataPropertyName = "Code"
        dgvtbcTextColumn.HeaderText = "Código"
        dgvtbcTextColumn.Name = "Code"
        dgvtbcTextColumn.Width = 160
        dgvtbcTextColumn.Visible = True
        DgvListBody.Columns.Add(dgvtbcTextColumn)

        ' Shows the internal customer key from `ImpairmentBody.CustomerID`, which Create mapped
        ' from `Clientes.Codigo`, rather than the manual customer code.
        dgvtbcTextColumn = New DataGridViewTextBoxColumn()
        dgvtbcTextColumn.DataPropertyName = "CustomerID"
        dgvtbcTextColumn.HeaderText = "Cliente"
        dgvtbcTextColumn.Name = "CustomerID"
        dgvtbcTextColumn.Width = 60
        dgvtbcTextColumn.Visible = True
        DgvListBody.Columns.Add(dgvtbcTextColumn)

        dgvtbcTextColumn = New DataGridViewTextBoxColumn()
        ' Customer name comes from the LEFT JOIN to `Clientes`. A customer key with no matching
        ' client shows an empty name and still lists the row.
        dgvtbcTextColumn.DataPropertyName = "CustomerName"
        dgvtbcTextColumn.HeaderText = "Nome"
        dgvtbcTextColumn.Name = "CustomerName"
        dgvtbcTextColumn.Width = 100
        dgvtbcTextColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        dgvtbcTextColumn.Visible = True
        DgvListBody.Columns.Add(dgvtbcTextColumn)

        dgvtbcTextColumn = New DataGridViewTextBoxColumn()
        ' IssueDays is NULL for 'R' rows in the body query, so those rows show a blank cell here.
        dgvtbcTextColumn.DataPropertyName = "IssueDays"
        dgvtbcTextColumn.HeaderText = "Dias"
        dgvtbcTextColumn.Name = "IssueDays"
        dgvtbcTextColumn.Width = 40
        dgvtbcTextColumn.Visible = True
        dgvtbcTextColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DgvListBody.Columns.Add(dgvtbcTextColumn)

        ' The query rounds IntervalValue to a whole number before display. For example, a stored
        ' 12.5 is returned as 13 and shown under "%".
        dgvtbcTextColumn = New DataGridViewTextBoxColumn()
        dgvtbcTextColumn.DataPropertyName = "IntervalValue"
        dgvtbcTextColumn.HeaderText = "%"
        dgvtbcTextColumn.Name = "IntervalValue"
        dgvtbcTextColumn.Width = 40
        dgvtbcTextColumn.Visible = True
        dgvtbcTextColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DgvListBody.Columns.Add(dgvtbcTextColumn)

        ' Receives the byte array that `_LoadListBody` converts from a resource image. With
        ' `NullValue` set to Nothing, rows that have no bytes show an empty cell instead of the
        ' grid's missing-image placeholder. That covers 'R' rows and IntervalIDs outside 1 to 4.
        dgvtbImageColumn = New DataGridViewImageColumn()
        dgvtbImageColumn.DataPropertyName = "IntervalColor"
        dgvtbImageColumn.HeaderText = "<->"
        dgvtbImageColumn.Name = "IntervalColor"
        dgvtbImageColumn.ImageLayout = DataGridViewImageCellLayout.Zoom
        dgvtbImageColumn.DefaultCellStyle.NullValue = Nothing
        dgvtbImageColumn.Width = 40
        dgvtbImageColumn.Visible = True
        DgvListBody.Columns.Add(dgvtbImageColumn)

        dgvtbcTextColumn = New DataGridViewTextBoxColumn()
        ' Total is RTotal for 'R' rows and ITotal for every other type. One column therefore shows
        ' both impaired and reversed amounts.
        dgvtbcTextColumn.DataPropertyName = "Total"
        dgvtbcTextColumn.HeaderText = "Total"
        dgvtbcTextColumn.Name = "Total"
        dgvtbcTextColumn.Width = 90
        dgvtbcTextColumn.Visible = True
        ' "C2" formats as currency with two decimals in the current culture, although the stored
        ' values carry three decimals.
        dgvtbcTextColumn.DefaultCellStyle.Format = "C2"
        dgvtbcTextColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DgvListBody.Columns.Add(dgvtbcTextColumn)

        dgvtbcTextColumn = New DataGridViewTextBoxColumn()
        ' IPending is ITotal − RTotal, rounded to two decimals, and is NULL unless RTotal is
        ' non-zero. For example, ITotal 120.50 and RTotal 20 show 100.50, while an untouched row
        ' stays blank.
        dgvtbcTextColumn.DataPropertyName = "IPending"
        dgvtbcTextColumn.HeaderText = "Pendente"
        dgvtbcTextColumn.Name = "IPending"
        dgvtbcTextColumn.Width = 90
        dgvtbcTextColumn.Visible = True
        dgvtbcTextColumn.DefaultCellStyle.Format = "C2"
        dgvtbcTextColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DgvListBody.Columns.Add(dgvtbcTextColumn)

        ' The bit column is mapped through FalseValue 0 and TrueValue 1. The column is hidden, but
        ' `CellFormatting` still reads its value to grey archived rows.
        dgvtbChBoxColumn = New DataGridViewCheckBoxColumn()
        dgvtbChBoxColumn.DataPropertyName = "IsArchived"
        dgvtbChBoxColumn.HeaderText = "Arq."
        dgvtbChBoxColumn.Name = "IsArchived"
        dgvtbChBoxColumn.Width = 40
        dgvtbChBoxColumn.FalseValue = 0
        dgvtbChBoxColumn.TrueValue = 1
        dgvtbChBoxColumn.Visible = False
        DgvListBody.Columns.Add(dgvtbChBoxColumn)

        ' The AR button handler is called directly with Nothing arguments. It bolds that button
        ' and renders the `Imparidades_AR` report as the initial preview.
        BtnImparidades_AR_Click(Nothing, Nothing)
        ' The header query puts the synthetic ID 0 row first. When binding selects that row,
        ' SelectionChanged loads the body rows of every header.
        _LoadListHeader()

    End Sub
    Private Sub FrmImpairments_Closed(sender As Object, e As EventArgs) Handles MyBase.Closed
        ' The guard keeps cleanup harmless when the context is already cleared. Setting it to
        ' Nothing stops later handlers from reusing a closed context.
        If Not IsNothing(_modelContext) Then
            _modelContext.Close()
            _modelContext = Nothing
        End If
    End Sub

    ''' <summary>
    ''' The integer that Create returns is discarded here. A failed run is visible only through the
    ''' exception log and the grid not being refreshed.
    ''' </summary>
    Private Sub BtnCreate_Click(sender As Object, e As EventArgs) Handles BtnCreateSave.Click
        Call Create()
    End Sub
    Private Function Create() As Integer
        Dim ds As DataTable = Nothing
        Dim params As Dictionary(Of SqlParameter, Object)
        Dim success As Boolean
        Dim result As Object
        Dim query As String = String.Empty
        Dim id As Integer = -1

        'Apagar Imparidades Inativas
        params = New Dictionary(Of SqlParameter, Object)
        ' A bit parameter of False, shared by the eleven body DELETEs below. It selects rows whose
        ' header is inactive.
        params.Add(New SqlParameter("IsActive", SqlDbType.Bit), False)

        query = String.Empty
        ' Staging tables and the main body are cleared before their headers. The LEFT JOIN
        ' combined with `WHERE ih.IsActive = @IsActive` removes only rows whose header exists and
        ' is inactive. Rows whose header is missing compare NULL and are kept.
        query &= "DELETE ibt0 FROM ImpairmentBody_T0 ibt0 LEFT OUTER JOIN ImpairmentHeader ih ON HeaderID = ih.ID WHERE ih.IsActive = @IsActive;" & vbNewLine
        query &= "DELETE ibt1 FROM ImpairmentBody_T1 ibt1 LEFT OUTER JOIN ImpairmentHeader ih ON HeaderID = ih.ID WHERE ih.IsActive = @IsActive;" & vbNewLine
        query &= "DELETE ibt2 FROM ImpairmentBody_T2 ibt2 LEFT OUTER JOIN ImpairmentHeader ih ON HeaderID = ih.ID WHERE ih.IsActive = @IsActive;" & vbNewLine
        query &= "DELETE ibt3 FROM ImpairmentBody_T3 ibt3 LEFT OUTER JOIN ImpairmentHeader ih ON HeaderID = ih.ID WHERE ih.IsActive = @IsActive;" & vbNewLine
        query &= "DELETE ibt4 FROM ImpairmentBody_T4 ibt4 LEFT OUTER JOIN ImpairmentHeader ih ON HeaderID = ih.ID WHERE ih.IsActive = @IsActive;" & vbNewLine
        query &= "DELETE ibt5 FROM ImpairmentBody_T5 ibt5 LEFT OUTER JOIN ImpairmentHeader ih ON HeaderID = ih.ID WHERE ih.IsActive = @IsActive;" & vbNewLine
        query &= "DELETE ibt6 FROM ImpairmentBody_T6 ibt6 LEFT OUTER JOIN ImpairmentHeader ih ON HeaderID = ih.ID WHERE ih.IsActive = @IsActive;" & vbNewLine
        query &= "DELETE ibt7 FROM ImpairmentBody_T7 ibt7 LEFT OUTER JOIN ImpairmentHeader ih ON HeaderID = ih.ID WHERE ih.IsActive = @IsActive;" & vbNewLine
        query &= "DELETE ibt8 FROM ImpairmentBody_T8 ibt8 LEFT OUTER JOIN ImpairmentHeader ih ON HeaderID = ih.ID WHERE ih.IsActive = @IsActive;" & vbNewLine
        query &= "DELETE ibt9 FROM ImpairmentBody_T9 ibt9 LEFT OUTER JOIN ImpairmentHeader ih ON HeaderID = ih.ID WHERE ih.IsActive = @IsActive;" & vbNewLine
        query &= "DELETE ib FROM ImpairmentBody ib LEFT OUTER JOIN ImpairmentHeader ih ON HeaderID = ih.ID WHERE ih.IsActive = @IsActive;" & vbNewLine
        ' The headers go last, using the literal 0 instead of the parameter. By then no body or
        ' staging row refers to an inactive header.
        query &= "DELETE FROM ImpairmentHeader WHERE IsActive = 0;" & vbNewLine
        ' All twelve DELETEs run as one batch in one call. `success` reports the batch as a whole,
        ' so a failure cannot be traced to a single statement here.
        result = _modelContext.ExecuteNonQuery(query, params, success)

        ' Each step below repeats this rule: on failure, log the context's last exception and
        ' return -1 before any later step runs.
        If Not success Then
            Call _modelContext.LogException(_modelContext.LastException)
            Return -1
        End If

        'Criar Novas Imparidades
        'CABEÇALHO
        params = New Dictionary(Of SqlParameter, Object)
        ' The user-chosen end date caps which documents are read. It is also the reference date
        ' for document age, unless it lies in the future.
        params.Add(New SqlParameter("EndDate", SqlDbType.DateTime), DtpEndDate.Value)
        params.Add(New SqlParameter("Comments", SqlDbType.NVarChar, 255), TxtComments.Text)
        ' An unchecked box inserts the header as inactive. The first step of the next Create then
        ' deletes that header along with all its body and staging rows.
        params.Add(New SqlParameter("IsActive", SqlDbType.Bit), ChkIsActive.Checked)
        ' CreatedBy is the text of the main form's user label, sent as NVarChar(32).
        params.Add(New SqlParameter("CreatedBy", SqlDbType.NVarChar, 32), Principal.lblUser.Text)

        query = String.Empty
        query &= "BEGIN TRANSACTION;" & vbNewLine
        ' The new ID is MAX(ID)+1, read under UPDLOCK and HOLDLOCK inside the transaction. A
        ' concurrent Create therefore waits instead of reading the same maximum. An empty table
        ' gives ISNULL(NULL,0)+1 = 1.
        query &= "DECLARE @NewID INT = (SELECT ISNULL(MAX(ID), 0) + 1 FROM ImpairmentHeader WITH (UPDLOCK, HOLDLOCK));" & vbNewLine
        query &= "INSERT INTO ImpairmentHeader" & vbNewLine
        query &= "    (ID, BeginDate, EndDate, Comments, IsActive, CreatedAt, CreatedBy, UpdatedAt, UpdatedBy)" & vbNewLine
        query &= "VALUES" & vbNewLine
        query &= "(" & vbNewLine
        ' The ID is MAX(ID)+1, read under a held update lock inside the transaction, and the
        ' trailing SELECT @NewID returns it as the scalar result. With headers 1 to 7, the new
        ' header is 8 and 8 is returned.
        query &= "    @NewID -- ID" & vbNewLine
        ' BeginDate is always the fixed literal, which matches the lower bound that the T0 step
        ' passes to the debt function and uses in its date filter.
        query &= "    , '2000-01-01 00:00:00' -- BeginDate" & vbNewLine
        query &= "    , @EndDate -- EndDate" & vbNewLine
        query &= "    , @Comments -- Comments" & vbNewLine
        query &= "    , @IsActive -- IsActive" & vbNewLine
        query &= "    , GETDATE() -- CreatedAt" & vbNewLine
        query &= "    , @CreatedBy -- CreatedBy" & vbNewLine
        query &= "    , NULL -- UpdatedAt" & vbNewLine
        query &= "    , NULL -- UpdatedBy" & vbNewLine
        ' COMMIT runs before `SELECT @NewID`, so the ID returned to `ExecuteScalar` belongs to a
        ' committed header.
        query &= "); COMMIT TRANSACTION; SELECT @NewID" & vbNewLine
        result = _modelContext.ExecuteScalar(query, params, success)

        If Not success Then
            Call _modelContext.LogException(_modelContext.LastException)
            Return -1
        End If

        ' A missing scalar result means no ID came back, and the pipeline stops before any body
        ' step.
        If IsNothing(result) Then
            Return -1
        End If

        ' This is a late-bound comparison of the Object result. Any value below 1 is treated as a
        ' failed insert.
        If result < 1 Then
            Return -1
        End If

        ' `id` carries the new header to every later step. The T0 parameters below use `result`,
        ' which holds the same value.
        id = result

        'CORPO T0
        params = New Dictionary(Of SqlParameter, Object)
        ' Only HeaderID and EndDate are referenced by the T0 query. Username is bound but not read
        ' by it.
        params.Add(New SqlParameter("HeaderID", SqlDbType.Int), result)
        params.Add(New SqlParameter("EndDate", SqlDbType.DateTime), DtpEndDate.Value)
        params.Add(New SqlParameter("Username", SqlDbType.NVarChar, 32), Principal.lblUser.Text)

        query = String.Empty
        ' The insert has no column list, so the SELECT columns must match the column order of
        ' `ImpairmentBody_T0` exactly; their aliases are ignored. It produces one row per document
        ' of Tipo_Doc 1 or 11, issued from 2000-01-01 through `@EndDate`, from the debt function's
        ' result.
        query &= "INSERT INTO ImpairmentBody_T0" & vbNewLine
        query &= "SELECT" & vbNewLine
        ' Code is a prefix plus DocCode with spaces, slashes and dashes turned into dots. For
        ' example, an 'FT A/15' document of type 1 becomes 'I0.FT.A.15'. The T2 step later
        ' rewrites the "0" between the letter and the first dot.
        query &= "    (CASE DocTypeID WHEN 11 THEN 'C0.' ELSE 'I0.' END) + REPLACE(REPLACE(REPLACE(DocCode, ' ', '.'), '/', '.'), '-', '.') AS Code" & vbNewLine
        query &= "    , NULL AS ParentID" & vbNewLine
        query &= "    , @HeaderID AS HeaderID" & vbNewLine
        ' Document type 11 becomes TypeID 'C' with no interval, percentage or age. Every other
        ' document becomes 'I'.
        query &= "    , CASE DocTypeID WHEN 11 THEN 'C' ELSE 'I' END AS TypeID" & vbNewLine
        query &= "    , CASE DocTypeID WHEN 11 THEN NULL ELSE IntervalID END AS IntervalID" & vbNewLine
        query &= "    , CASE DocTypeID WHEN 11 THEN NULL ELSE IntervalValue END AS IntervalValue" & vbNewLine
        query &= "    , CASE DocTypeID WHEN 11 THEN NULL ELSE IssueDays END AS IssueDays" & vbNewLine
        query &= "    , DocID" & vbNewLine
        query &= "    , DocDebtTotal" & vbNewLine
        query &= "    , DocDebtAmount" & vbNewLine
        query &= "    , DocDebtTaxAmount" & vbNewLine
        ' Total = DocDebtTotal × percentage / 100, rounded to 3 decimals. Type 11 uses a fixed
        ' 100. For example, a debt of 250.00 at 25 gives 62.500, and a type 11 debt of -80 stays
        ' -80.000.
        query &= "    , CAST(ROUND(iv.DocDebtTotal * (CASE DocTypeID WHEN 11 THEN 100 ELSE iv.IntervalValue END) / 100.0, 3) AS DECIMAL(18,3)) AS Total" & vbNewLine
        ' This column is also aliased Total, but the insert is positional, so it fills the column
        ' after Total in T0 with the scaled DocDebtAmount.
        query &= "    , CAST(ROUND(iv.DocDebtAmount * (CASE DocTypeID WHEN 11 THEN 100 ELSE iv.IntervalValue END) / 100.0, 3) AS DECIMAL(18,3)) AS Total" & vbNewLine
        query &= "    , CAST(ROUND(iv.DocDebtTaxAmount * (CASE DocTypeID WHEN 11 THEN 100 ELSE iv.IntervalValue END) / 100.0, 3) AS DECIMAL(18,3)) AS TaxAmount" & vbNewLine
        query &= "    , CustomerID" & vbNewLine
        query &= "FROM" & vbNewLine
        query &= "(" & vbNewLine
        query &= "    SELECT" & vbNewLine
        query &= "        *" & vbNewLine
        ' Finds the interval whose BeginInterval..EndInterval range contains IssueDays, both ends
        ' inclusive. For example, with an interval defined as 181 to 365, IssueDays 200 takes that
        ' interval's ID and Value. No match gives 0. A scalar subquery that returns two rows fails
        ' the statement, so intervals must not overlap.
        query &= "        , ISNULL((SELECT ii.ID FROM ImpairmentInterval ii WHERE docs.IssueDays BETWEEN ii.BeginInterval AND ii.EndInterval), 0) AS IntervalID" & vbNewLine
        query &= "        , ISNULL((SELECT ii.Value FROM ImpairmentInterval ii WHERE docs.IssueDays BETWEEN ii.BeginInterval AND ii.EndInterval), 0) AS IntervalValue" & vbNewLine
        query &= "    FROM" & vbNewLine
        query &= "    (" & vbNewLine
        query &= "        SELECT" & vbNewLine
        ' Age in days runs from the issue date to the earlier of `@EndDate` and now. For example,
        ' a document issued 100 days ago, with a future end date, gets 100. Type 11 rows get NULL.
        query &= "            CASE cdc.Tipo_Doc WHEN 11 THEN NULL ELSE  DATEDIFF(DAY, cdc.Emissao, CASE WHEN @EndDate > GETDATE() THEN GETDATE() ELSE @EndDate END) END AS IssueDays" & vbNewLine
        query &= "            , cdc.Tipo_doc AS DocTypeID" & vbNewLine
        ' Maps the document code to its `Codigo_Auto`, which becomes DocID and is later matched
        ' against `ImpairmentBody.IDocID`.
        query &= "            , (SELECT Codigo_Auto FROM Documento_Cb WHERE Codigo = cdc.Codigo) AS DocID" & vbNewLine
        query &= "            , cdc.Codigo AS DocCode" & vbNewLine
        query &= "            , CAST(cdc.Emissao As SMALLDATETIME) As IssuseDate" & vbNewLine
        query &= "            , cdc.Divida AS DocDebtTotal" & vbNewLine
        ' Splits the open debt pro rata: Divida × ValorTotal / Debito, rounded to 3 decimals. For
        ' example, Divida 60, ValorTotal 80 and Debito 120 give 40.000. A Debito of 0 yields 0
        ' instead of a division by zero. Type 11 takes the negated full ValorTotal.
        query &= "            , CAST(ROUND(CASE cdc.Tipo_Doc WHEN 11 THEN -1 * dcb.ValorTotal ELSE CASE cdc.Debito WHEN 0 THEN 0 ELSE (cdc.Divida * dcb.ValorTotal / cdc.Debito) END END, 3) AS DECIMAL(18,3)) AS DocDebtAmount" & vbNewLine
        query &= "            , CAST(ROUND(CASE cdc.Tipo_Doc WHEN 11 THEN -1 * dcb.ValorIva ELSE CASE cdc.Debito WHEN 0 THEN 0 ELSE (cdc.Divida * dcb.ValorIva / cdc.Debito) END END, 3) AS DECIMAL(18,3)) AS DocDebtTaxAmount" & vbNewLine
        ' Converts the manual customer code into the internal `Clientes.Codigo` key, which all
        ' later steps use for grouping and for joining names.
        query &= "            , (SELECT Clientes.Codigo FROM Clientes WHERE Codigo_Manual = cdc.Cod_Cliente) as CustomerID" & vbNewLine
        query &= "            , cdc.Cod_Cliente as CustomerCode" & vbNewLine
        ' The debt function receives the same fixed lower bound and `@EndDate`. The WHERE clause
        ' below repeats that date range on Emissao.
        query &= "        FROM fn_SELECT_dbo_Controlo_Debito_Clientes('2000-01-01 00:00:00', @EndDate) cdc" & vbNewLine
        query &= "        LEFT OUTER JOIN Documento_Cb dcb ON cdc.Codigo = dcb.Codigo" & vbNewLine
        query &= "        WHERE" & vbNewLine
        query &= "            cdc.Tipo_Doc IN (1, 11)" & vbNewLine
        query &= "            AND cdc.Emissao BETWEEN '2000-01-01 00:00:00' AND @EndDate" & vbNewLine
        query &= "    ) docs" & vbNewLine
        query &= ") iv" & vbNewLine
        query &= "WHERE" & vbNewLine
        ' IntervalValue is already made non-null by ISNULL in the inner query. This filter drops
        ' only rows whose interval Value is negative.
        query &= "    ISNULL(IntervalValue, 0) >= 0" & vbNewLine
        query &= "ORDER BY" & vbNewLine
        query &= "    iv.IssuseDate ASC" & vbNewLine
        result = _modelContext.ExecuteNonQuery(query, params, success)

        If Not success Then
            Call _modelContext.LogException(_modelContext.LastException)
            Return -1
        End If

        'CORPO T1 : APAGAR LINHAS DE CLIENTES QUE JÁ TÊM IMPARIDADE ATRIBUIDA
        params = New Dictionary(Of SqlParameter, Object)
        params.Add(New SqlParameter("HeaderID", SqlDbType.Int), id)

        query = String.Empty
        ' T1 holds T0 documents that already have an active body row and whose new percentage is
        ' higher than the highest IntervalValue recorded for that document in any earlier body
        ' row. For example, an earlier maximum of 25 and a new 50 qualifies, while a new 25 does
        ' not. DISTINCT collapses the duplicates that come from joining several earlier rows.
        query &= "INSERT INTO ImpairmentBody_T1" & vbNewLine
        query &= "SELECT DISTINCT" & vbNewLine
        query &= "    ibt0.*" & vbNewLine
        query &= "FROM ImpairmentBody_T0 ibt0" & vbNewLine
        query &= "LEFT OUTER JOIN ImpairmentBody ib ON ibt0.DocID = ib.IDocID" & vbNewLine
        query &= "LEFT OUTER JOIN ImpairmentHeader ih ON ib.HeaderID = ih.ID" & vbNewLine
        query &= "WHERE" & vbNewLine
        query &= "    ibt0.HeaderID = @HeaderID" & vbNewLine
        ' Filtering on `ib.IsActive` and a non-null `ib.IDocID` makes the LEFT JOINs behave as
        ' inner joins. Documents with no earlier body row never reach T1.
        query &= "    AND ib.IsActive = 1" & vbNewLine
        query &= "    AND ib.IDocID IS NOT NULL" & vbNewLine
        query &= "    AND ibt0.IntervalValue > ISNULL((SELECT MAX(ib.IntervalValue) FROM ImpairmentBody ib GROUP BY ib.IDocID HAVING ib.IDocID = ibt0.DocID), 100)" & vbNewLine
        query &= "ORDER BY ibt0.IssueDays DESC" & vbNewLine
        result = _modelContext.ExecuteNonQuery(query, params, success)

        If Not success Then
            Call _modelContext.LogException(_modelContext.LastException)
            Return -1
        End If

        'CORPO T2 : REPOR LINHAS ARQUIVADAS E GERAR OUTRAS PERDAS PARCIAIS EM CASO DE INATIVAÇÃO
        params = New Dictionary(Of SqlParameter, Object)
        params.Add(New SqlParameter("HeaderID", SqlDbType.Int), id)

        query = String.Empty
        ' T2 turns each T1 row into a top-up row of type 'J'. Its amounts are the new target minus
        ' everything already recorded for the document. An explicit ID comes first, so that T2
        ' lines up by position with T3's `ibt0.*` in the T4 UNION.
        query &= "INSERT INTO ImpairmentBody_T2" & vbNewLine
        query &= "SELECT" & vbNewLine
        query &= "    ibt1.ID" & vbNewLine
        ' The inner STUFF replaces the text between the first character and the first dot with the
        ' count of earlier body rows. The outer STUFF sets the first character to 'J'. For
        ' example, 'I0.FT.A.15' with 2 earlier rows becomes 'I2.FT.A.15' and then 'J2.FT.A.15'.
        query &= "    , STUFF(STUFF(ibt1.Code, 2, CHARINDEX('.', ibt1.Code) - 2, CAST(((SELECT COUNT(*) FROM ImpairmentBody ib WHERE ib.IDocID = ibt1.DocID)) AS VARCHAR)), 1, 1, 'J') AS Code" & vbNewLine
        ' ParentID points to the document's lowest 'I' body row, so every top-up is tied to the
        ' document's first impairment.
        query &= "    , (SELECT MIN(ib.ID) FROM ImpairmentBody ib WHERE TypeID = 'I' AND ib.IDocID = ibt1.DocID) AS ParentID" & vbNewLine
        query &= "    , ibt1.HeaderID" & vbNewLine
        query &= "    , 'J' AS TypeID" & vbNewLine
        query &= "    , ibt1.IntervalID" & vbNewLine
        query &= "    , ibt1.IntervalValue" & vbNewLine
        query &= "    , ibt1.IssueDays" & vbNewLine
        query &= "    , ibt1.DocID" & vbNewLine
        query &= "    , ibt1.DocDebtTotal" & vbNewLine
        query &= "    , ibt1.DocDebtAmount" & vbNewLine
        query &= "    , ibt1.DocDebtTaxAmount" & vbNewLine
        ' New Total minus the sum of earlier ITotal and RTotal for the document. For example, a
        ' target of 125.000 (50% of 250) with an earlier ITotal of 62.500 and RTotal of 0 leaves
        ' 62.500. The two lines below apply the same rule to Amount and TaxAmount.
        query &= "    , ibt1.Total - (ISNULL((SELECT SUM(ib.ITotal) FROM ImpairmentBody ib WHERE ib.IDocID = ibt1.DocID), 0) + ISNULL((SELECT SUM(ib.RTotal) FROM ImpairmentBody ib WHERE ib.IDocID = ibt1.DocID), 0)) AS Total" & vbNewLine
        query &= "    , ibt1.Amount - (ISNULL((SELECT SUM(ib.IAmount) FROM ImpairmentBody ib WHERE ib.IDocID = ibt1.DocID), 0) + ISNULL((SELECT SUM(ib.RAmount) FROM ImpairmentBody ib WHERE ib.IDocID = ibt1.DocID), 0)) AS Amount" & vbNewLine
        query &= "    , ibt1.TaxAmount - (ISNULL((SELECT SUM(ib.ITaxAmount) FROM ImpairmentBody ib WHERE ib.IDocID = ibt1.DocID), 0) + ISNULL((SELECT SUM(ib.RTaxAmount) FROM ImpairmentBody ib WHERE ib.IDocID = ibt1.DocID), 0)) AS TaxAmount" & vbNewLine
        query &= "    , ibt1.CustomerID" & vbNewLine
        query &= "FROM ImpairmentBody_T1 ibt1" & vbNewLine
        query &= "WHERE" & vbNewLine
        query &= "    ibt1.HeaderID = @HeaderID" & vbNewLine
        result = _modelContext.ExecuteNonQuery(query, params, success)

        If Not success Then
            Call _modelContext.LogException(_modelContext.LastException)
            Return -1
        End If

        'CORPO T3 : AGRUPAR DOCUMENTOS COM IMPARIDADES
        params = New Dictionary(Of SqlParameter, Object)
        params.Add(New SqlParameter("HeaderID", SqlDbType.Int), id)

        query = String.Empty
        ' T3 takes T0 documents that have no body row at all, an anti-join through `IS NULL`.
        ' Documents with earlier rows but no higher percentage are in neither T1 nor T3, so they
        ' drop out of this run.
        query &= "INSERT INTO ImpairmentBody_T3" & vbNewLine
        query &= "SELECT" & vbNewLine
        query &= "    ibt0.*" & vbNewLine
        query &= "FROM ImpairmentBody_T0 ibt0" & vbNewLine
        query &= "LEFT OUTER JOIN ImpairmentBody ib ON ibt0.DocID = ib.IDocID" & vbNewLine
        query &= "LEFT OUTER JOIN ImpairmentHeader ih ON ib.HeaderID = ih.ID" & vbNewLine
        query &= "WHERE" & vbNewLine
        query &= "    ibt0.HeaderID = @HeaderID" & vbNewLine
        query &= "    AND ib.IDocID IS NULL" & vbNewLine
        result = _modelContext.ExecuteNonQuery(query, params, success)

        If Not success Then
            Call _modelContext.LogException(_modelContext.LastException)
            Return -1
        End If

        'CORPO T4 : AGRUPAMENTO DOCUMENTOS ANTERIORES SEM IMPARIDADE CRIADA E LINHAS DE IMPARIDADES ANTERIORES
        params = New Dictionary(Of SqlParameter, Object)
        params.Add(New SqlParameter("HeaderID", SqlDbType.Int), id)

        query = String.Empty
        ' T4 unions top-ups with first-time rows. UNION ALL matches by position, so T2 and T3 must
        ' keep the same column count and compatible types in the same order.
        query &= "INSERT INTO ImpairmentBody_T4" & vbNewLine
        query &= "SELECT" & vbNewLine
        query &= "    ibt2.*" & vbNewLine
        query &= "FROM ImpairmentBody_T2 ibt2" & vbNewLine
        query &= "WHERE" & vbNewLine
        query &= "    ibt2.HeaderID = @HeaderID" & vbNewLine
        query &= "UNION ALL" & vbNewLine
        query &= "SELECT" & vbNewLine
        query &= "    ibt3.*" & vbNewLine
        query &= "FROM ImpairmentBody_T3 ibt3" & vbNewLine
        query &= "WHERE" & vbNewLine
        query &= "    ibt3.HeaderID = @HeaderID" & vbNewLine
        result = _modelContext.ExecuteNonQuery(query, params, success)

        If Not success Then
            Call _modelContext.LogException(_modelContext.LastException)
            Return -1
        End If

        'CORPO T5 : REMOVER LINHAS PERDAS TOTAIS INFERIOES OU IGUAIS A ZERO
        params = New Dictionary(Of SqlParameter, Object)
        params.Add(New SqlParameter("HeaderID", SqlDbType.Int), id)

        query = String.Empty
        ' T5 keeps every 'C' row, and keeps 'I' and 'J' rows only when Total is positive. For
        ' example, a document whose age matched no interval got a percentage of 0, hence a Total
        ' of 0, and is dropped here, as is a top-up that nets to zero or less.
        query &= "INSERT INTO ImpairmentBody_T5" & vbNewLine
        query &= "SELECT" & vbNewLine
        query &= "    ibt4.*" & vbNewLine
        query &= "FROM ImpairmentBody_T4 ibt4" & vbNewLine
        query &= "WHERE" & vbNewLine
        query &= "    ibt4.HeaderID = @HeaderID" & vbNewLine
        query &= "    AND (ibt4.TypeID = 'C' OR ((ibt4.TypeID = 'I' OR ibt4.TypeID = 'J') AND ibt4.Total > 0))" & vbNewLine
        result = _modelContext.ExecuteNonQuery(query, params, success)

        If Not success Then
            Call _modelContext.LogException(_modelContext.LastException)
            Return -1
        End If

        'CORPO T6 : RESUMO DE TOTAIS DE CRÉDITOS E DÉBITOS
        params = New Dictionary(Of SqlParameter, Object)
        params.Add(New SqlParameter("HeaderID", SqlDbType.Int), id)

        query = String.Empty
        ' T6 nets T5 per customer. Debit sums the positive totals, Credit sums the absolute
        ' negatives, and Total is the signed sum. For example, rows of 62.5 and -80 give Debit
        ' 62.5, Credit 80 and Total -17.5.
        query &= "INSERT INTO ImpairmentBody_T6" & vbNewLine
        query &= "SELECT" & vbNewLine
        query &= "    ibt5.HeaderID, ibt5.CustomerID" & vbNewLine
        query &= "    , SUM(CASE WHEN ibt5.Total > 0 THEN ibt5.Total ELSE 0 END) AS Debit, SUM(CASE WHEN ibt5.Total < 0 THEN ABS(ibt5.Total) ELSE 0 END) AS Credit" & vbNewLine
        query &= "    , SUM(ibt5.Total) AS Total" & vbNewLine
        query &= "FROM ImpairmentBody_T5 ibt5" & vbNewLine
        ' Because HAVING tests a grouping column, it acts as the header filter for this run.
        query &= "GROUP BY ibt5.HeaderID, ibt5.CustomerID" & vbNewLine
        query &= "HAVING" & vbNewLine
        query &= "    ibt5.HeaderID = @HeaderID" & vbNewLine
        query &= "ORDER BY ibt5.HeaderID, ibt5.CustomerID" & vbNewLine
        result = _modelContext.ExecuteNonQuery(query, params, success)

        If Not success Then
            Call _modelContext.LogException(_modelContext.LastException)
            Return -1
        End If

        'CORPO T7 : SELECIONAR CLIENTES COM DÉBITO PARA FILTRAR PERDAS
        params = New Dictionary(Of SqlParameter, Object)
        params.Add(New SqlParameter("HeaderID", SqlDbType.Int), id)

        query = String.Empty
        ' T7 keeps only customers whose net Total is positive. The -17.5 customer above is
        ' excluded, and so are all of that customer's rows in T8.
        query &= "INSERT INTO ImpairmentBody_T7" & vbNewLine
        query &= "SELECT" & vbNewLine
        query &= "    ibt6.*" & vbNewLine
        query &= "FROM ImpairmentBody_T6 ibt6" & vbNewLine
        query &= "WHERE" & vbNewLine
        query &= "    ibt6.HeaderID = @HeaderID" & vbNewLine
        query &= "    AND ibt6.Total > 0" & vbNewLine
        result = _modelContext.ExecuteNonQuery(query, params, success)

        If Not success Then
            Call _modelContext.LogException(_modelContext.LastException)
            Return -1
        End If

        'CORPO T8 : FILTRAR CLIENTES INATIVOS = SEM DÉBITO ASSOCIADO
        params = New Dictionary(Of SqlParameter, Object)
        params.Add(New SqlParameter("HeaderID", SqlDbType.Int), id)

        query = String.Empty
        ' T8 keeps the T5 rows of customers listed in T7 for this header. The conditions on `ibt7`
        ' in WHERE make the LEFT JOIN an inner join.
        query &= "INSERT INTO ImpairmentBody_T8" & vbNewLine
        query &= "SELECT" & vbNewLine
        query &= "    ibt5.*" & vbNewLine
        query &= "FROM ImpairmentBody_T5 ibt5" & vbNewLine
        query &= "LEFT OUTER JOIN ImpairmentBody_T7 ibt7 ON ibt5.CustomerID = ibt7.CustomerID" & vbNewLine
        query &= "WHERE" & vbNewLine
        query &= "    ibt5.HeaderID = @HeaderID" & vbNewLine
        query &= "    AND ibt7.HeaderID = @HeaderID" & vbNewLine
        query &= "    AND ibt7.CustomerID IS NOT NULL" & vbNewLine
        result = _modelContext.ExecuteNonQuery(query, params, success)

        If Not success Then
            Call _modelContext.LogException(_modelContext.LastException)
            Return -1
        End If


        'CORPO T9 : FILTRAR IMPARIDADES "CRIÁVEIS"
        params = New Dictionary(Of SqlParameter, Object)
        params.Add(New SqlParameter("HeaderID", SqlDbType.Int), id)

        query = String.Empty
        ' T9 drops the 'C' rows, which were needed only to net customers in T6 to T8. Only 'I' and
        ' 'J' rows go on to the main body.
        query &= "INSERT INTO ImpairmentBody_T9" & vbNewLine
        query &= "SELECT" & vbNewLine
        query &= "    ibt8.*" & vbNewLine
        query &= "FROM ImpairmentBody_T8 ibt8" & vbNewLine
        query &= "WHERE" & vbNewLine
        query &= "    ibt8.HeaderID = @HeaderID" & vbNewLine
        query &= "    AND ibt8.HeaderID = @HeaderID" & vbNewLine
        query &= "    AND ibt8.TypeID IN ('I', 'J')" & vbNewLine
        result = _modelContext.ExecuteNonQuery(query, params, success)

        If Not success Then
            Call _modelContext.LogException(_modelContext.LastException)
            Return -1
        End If


        'CORPO : INSERÇÃO DE IMPARIDADES CRIADAS
        params = New Dictionary(Of SqlParameter, Object)
        params.Add(New SqlParameter("HeaderID", SqlDbType.Int), id)
        params.Add(New SqlParameter("Username", SqlDbType.NVarChar, 32), Principal.lblUser.Text)

        query = String.Empty
        ' The final insert is positional into `ImpairmentBody`, so the SELECT order must match
        ' that table's column order. T9's `DocID` and `Total` columns land in the table's `IDocID`
        ' and `ITotal` columns.
        query &= "INSERT INTO ImpairmentBody" & vbNewLine
        query &= "SELECT" & vbNewLine
        query &= "    ibt9.Code" & vbNewLine
        query &= "    , ibt9.ParentID" & vbNewLine
        query &= "    , ibt9.HeaderID" & vbNewLine
        query &= "    , ibt9.TypeID" & vbNewLine
        query &= "    , ibt9.IntervalID" & vbNewLine
        query &= "    , ibt9.IntervalValue" & vbNewLine
        query &= "    , ibt9.IssueDays" & vbNewLine
        query &= "    , ibt9.DocID" & vbNewLine
        query &= "    , ibt9.DocDebtTotal" & vbNewLine
        query &= "    , ibt9.DocDebtAmount" & vbNewLine
        query &= "    , ibt9.DocDebtTaxAmount" & vbNewLine
        query &= "    , ibt9.Total" & vbNewLine
        query &= "    , ibt9.Amount" & vbNewLine
        query &= "    , ibt9.TaxAmount" & vbNewLine
        ' New rows start with no reversal document and zero reversal amounts. This method never
        ' writes 'R' rows, but `_LoadListBody` and the reports read RDocID and the R amounts.
        query &= "    , NULL AS RDocID" & vbNewLine
        query &= "    , 0 AS RTotal" & vbNewLine
        query &= "    , 0 AS RAmount" & vbNewLine
        query &= "    , 0 AS RTaxAmount" & vbNewLine
        query &= "    , ibt9.CustomerID" & vbNewLine
        ' New rows are unlocked, not archived, and active. The T1 step of a later run matches only
        ' active body rows, so it sees these.
        query &= "    , 0 AS IsLocked" & vbNewLine
        query &= "    , 0 AS IsArchived" & vbNewLine
        query &= "    , 1 AS IsActive" & vbNewLine
        query &= "    , GETDATE() AS CreatedAt" & vbNewLine
        query &= "    , @Username AS CreatedBy" & vbNewLine
        query &= "    , NULL AS UpdatedAt" & vbNewLine
        query &= "    , NULL AS UpdatedBy" & vbNewLine
        query &= "FROM ImpairmentBody_T9 ibt9" & vbNewLine
        query &= "WHERE" & vbNewLine
        query &= "    ibt9.HeaderID = @HeaderID" & vbNewLine
        result = _modelContext.ExecuteNonQuery(query, params, success)

        If Not success Then
            Call _modelContext.LogException(_modelContext.LastException)
            Return -1
        End If

        'CARREGAR LISTA DE IMPARIDADES
        params = New Dictionary(Of SqlParameter, Object)
        params.Add(New SqlParameter("HeaderID", SqlDbType.Int), id)
        params.Add(New SqlParameter("Username", SqlDbType.NVarChar, 32), Principal.lblUser.Text)

        query = String.Empty
        ' Reads back the rows just inserted for the new header, with customer code and name from
        ' `Clientes`, for display in `DgvDocuments`.
        query &= "SELECT" & vbNewLine
        query &= "    ib.ID" & vbNewLine
        query &= "    , ib.Code" & vbNewLine
        query &= "    , ib.ParentID" & vbNewLine
        query &= "    , ib.HeaderID" & vbNewLine
        query &= "    , ib.TypeID" & vbNewLine
        query &= "    , ib.IntervalID" & vbNewLine
        query &= "    , ib.IntervalValue" & vbNewLine
        query &= "    , ib.IssueDays" & vbNewLine
        query &= "    , ib.IDocID" & vbNewLine
        query &= "    , ib.IDocDebtTotal" & vbNewLine
        query &= "    , ib.IDocDebtAmount" & vbNewLine
        query &= "    , ib.IDocDebtTaxAmount" & vbNewLine
        query &= "    , ib.ITotal" & vbNewLine
        query &= "    , ib.IAmount" & vbNewLine
        query &= "    , ib.ITaxAmount" & vbNewLine
        query &= "    , ib.RDocID" & vbNewLine
        query &= "    , ib.RTotal" & vbNewLine
        query &= "    , ib.RAmount" & vbNewLine
        query &= "    , ib.RTaxAmount" & vbNewLine
        query &= "    , ib.CustomerID" & vbNewLine
        query &= "    , cl.Codigo_Manual AS CustomerCode" & vbNewLine
        query &= "    , cl.Nome_Cliente AS CustomerName" & vbNewLine
        query &= "    , ib.IsLocked" & vbNewLine
        query &= "    , ib.IsArchived" & vbNewLine
        query &= "    , ib.IsActive" & vbNewLine
        query &= "    , ib.CreatedAt" & vbNewLine
        query &= "    , ib.CreatedBy" & vbNewLine
        query &= "    , ib.UpdatedAt" & vbNewLine
        query &= "    , ib.UpdatedBy" & vbNewLine
        query &= "FROM ImpairmentBody ib" & vbNewLine
        query &= "LEFT OUTER JOIN Clientes cl ON ib.CustomerID = cl.Codigo" & vbNewLine
        query &= "WHERE" & vbNewLine
        query &= "    ib.HeaderID = @HeaderID" & vbNewLine
        ' `ExecuteReader` returns a DataTable here, and the grid binds it directly.
        ds = _modelContext.ExecuteReader(query, params, success)

        If Not success Then
            Call _modelContext.LogException(_modelContext.LastException)
            Return -1
        End If

        ' Rebinding replaces whatever the grid showed before. The function then ends without an
        ' explicit success value.
        DgvDocuments.DataSource = ds

    End Function

    ''' <summary>
    ''' All ten report buttons follow this pattern: bold the clicked button, set the other nine to
    ''' regular, then render the template that has the button's name. A new Font object is created
    ''' for every button on every click.
    ''' </summary>
    Private Sub BtnImparidades_A_Click(sender As Object, e As EventArgs) Handles BtnImparidades_A.Click
        BtnImparidades_A.Font = New Font("Consolas", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
        BtnImparidades_AV.Font = New Font("Consolas", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        BtnImparidades_D.Font = New Font("Consolas", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        BtnImparidades_DV.Font = New Font("Consolas", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        BtnImparidades_AR.Font = New Font("Consolas", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        BtnImparidades_ARV.Font = New Font("Consolas", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        BtnImparidades_DR.Font = New Font("Consolas", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        BtnImparidades_DRV.Font = New Font("Consolas", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        BtnReversoes_A.Font = New Font("Consolas", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        BtnReversoes_D.Font = New Font("Consolas", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))

        ' The report name must match a `.frx` file in the Reports folder setting. `_PrintReport`
        ' shows a warning and returns False when it does not.
        Call _PrintReport("Imparidades_A")
    End Sub
    Private Sub BtnImparidades_AV_Click(sender As Object, e As EventArgs) Handles BtnImparidades_AV.Click
        BtnImparidades_A.Font = New Font("Consolas", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        BtnImparidades_AV.Font = New Font("Consolas", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
        BtnImparidades_D.Font = New Font("Consolas", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        BtnImparidades_DV.Font = New Font("Consolas", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        BtnImparidades_AR.Font = New Font("Consolas", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        BtnImparidades_ARV.Font = New Font("Consolas", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        BtnImparidades_DR.Font = New Font("Consolas", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        BtnImparidades_DRV.Font = New Font("Consolas", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        BtnReversoes_A.Font = New Font("Consolas", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        BtnReversoes_D.Font = New Font("Consolas", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))

        Call _PrintReport("Imparidades_AV")
    End Sub
    Private Sub BtnImparidades_D_Click(sender As Object, e As EventArgs) Handles BtnImparidades_D.Click
        BtnImparidades_A.Font = New Font("Consolas", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        BtnImparidades_AV.Font = New Font("Consolas", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        BtnImparidades_D.Font = New Font("Consolas", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
        BtnImparidades_DV.Font = New Font("Consolas", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        BtnImparidades_AR.Font = New Font("Consolas", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        BtnImparidades_ARV.Font = New Font("Consolas", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        BtnImparidades_DR.Font = New Font("Consolas", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        BtnImparidades_DRV.Font = New Font("Consolas", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        BtnReversoes_A.Font = New Font("Consolas", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        BtnReversoes_D.Font = New Font("Consolas", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))

        Call _PrintReport("Imparidades_D")
    End Sub
    Private Sub BtnImparidades_DV_Click(sender As Object, e As EventArgs) Handles BtnImparidades_DV.Click
        BtnImparidades_A.Font = New Font("Consolas", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        BtnImparidades_AV.Font = New Font("Consolas", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        BtnImparidades_D.Font = New Font("Consolas", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        BtnImparidades_DV.Font = New Font("Consolas", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
        BtnImparidades_AR.Font = New Font("Consolas", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        BtnImparidades_ARV.Font = New Font("Consolas", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        BtnImparidades_DR.Font = New Font("Consolas", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        BtnImparidades_DRV.Font = New Font("Consolas", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        BtnReversoes_A.Font = New Font("Consolas", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        BtnReversoes_D.Font = New Font("Consolas", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))

        Call _PrintReport("Imparidades_DV")
    End Sub
    ''' <summary>
    ''' This handler is also called from Shown with Nothing arguments, which makes `Imparidades_AR`
    ''' the report shown when the form opens.
    ''' </summary>
    Private Sub BtnImparidades_AR_Click(sender As Object, e As EventArgs) Handles BtnImparidades_AR.Click
        BtnImparidades_A.Font = New Font("Consolas", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        BtnImparidades_AV.Font = New Font("Consolas", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        BtnImparidades_D.Font = New Font("Consolas", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        BtnImparidades_DV.Font = New Font("Consolas", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        BtnImparidades_AR.Font = New Font("Consolas", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
        BtnImparidades_ARV.Font = New Font("Consolas", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        BtnImparidades_DR.Font = New Font("Consolas", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        BtnImparidades_DRV.Font = New Font("Consolas", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        BtnReversoes_A.Font = New Font("Consolas", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        BtnReversoes_D.Font = New Font("Consolas", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))

        Call _PrintReport("Imparidades_AR")
    End Sub
    Private Sub BtnImparidades_ARV_Click(sender As Object, e As EventArgs) Handles BtnImparidades_ARV.Click
        BtnImparidades_A.Font = New Font("Consolas", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        BtnImparidades_AV.Font = New Font("Consolas", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        BtnImparidades_D.Font = New Font("Consolas", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        BtnImparidades_DV.Font = New Font("Consolas", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        BtnImparidades_AR.Font = New Font("Consolas", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        BtnImparidades_ARV.Font = New Font("Consolas", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
        BtnImparidades_DR.Font = New Font("Consolas", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        BtnImparidades_DRV.Font = New Font("Consolas", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        BtnReversoes_A.Font = New Font("Consolas", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        BtnReversoes_D.Font = New Font("Consolas", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))

        Call _PrintReport("Imparidades_ARV")
    End Sub
    Private Sub BtnImparidades_DR_Click(sender As Object, e As EventArgs) Handles BtnImparidades_DR.Click
        BtnImparidades_A.Font = New Font("Consolas", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        BtnImparidades_AV.Font = New Font("Consolas", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        BtnImparidades_D.Font = New Font("Consolas", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        BtnImparidades_DV.Font = New Font("Consolas", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        BtnImparidades_AR.Font = New Font("Consolas", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        BtnImparidades_ARV.Font = New Font("Consolas", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        BtnImparidades_DR.Font = New Font("Consolas", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
        BtnImparidades_DRV.Font = New Font("Consolas", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        BtnReversoes_A.Font = New Font("Consolas", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        BtnReversoes_D.Font = New Font("Consolas", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))

        Call _PrintReport("Imparidades_DR")
    End Sub
    Private Sub BtnImparidades_DRV_Click(sender As Object, e As EventArgs) Handles BtnImparidades_DRV.Click
        BtnImparidades_A.Font = New Font("Consolas", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        BtnImparidades_AV.Font = New Font("Consolas", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        BtnImparidades_D.Font = New Font("Consolas", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        BtnImparidades_DV.Font = New Font("Consolas", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        BtnImparidades_AR.Font = New Font("Consolas", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        BtnImparidades_ARV.Font = New Font("Consolas", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        BtnImparidades_DR.Font = New Font("Consolas", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        BtnImparidades_DRV.Font = New Font("Consolas", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
        BtnReversoes_A.Font = New Font("Consolas", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        BtnReversoes_D.Font = New Font("Consolas", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))

        Call _PrintReport("Imparidades_DRV")
    End Sub
    ''' <summary>
    ''' The Reversoes templates go through the same `_PrintReport` as the others. That method fills
    ''' the same three named data sources, including ReversalBody, for every template.
    ''' </summary>
    Private Sub BtnReversoes_A_Click(sender As Object, e As EventArgs) Handles BtnReversoes_A.Click
        BtnImparidades_A.Font = New Font("Consolas", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        BtnImparidades_AV.Font = New Font("Consolas", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        BtnImparidades_D.Font = New Font("Consolas", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        BtnImparidades_DV.Font = New Font("Consolas", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        BtnImparidades_AR.Font = New Font("Consolas", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        BtnImparidades_ARV.Font = New Font("Consolas", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        BtnImparidades_DR.Font = New Font("Consolas", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        BtnImparidades_DRV.Font = New Font("Consolas", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        BtnReversoes_A.Font = New Font("Consolas", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
        BtnReversoes_D.Font = New Font("Consolas", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))

        Call _PrintReport("Reversoes_A")
    End Sub
    Private Sub BtnReversoes_D_Click(sender As Object, e As EventArgs) Handles BtnReversoes_D.Click
        BtnImparidades_A.Font = New Font("Consolas", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        BtnImparidades_AV.Font = New Font("Consolas", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        BtnImparidades_D.Font = New Font("Consolas", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        BtnImparidades_DV.Font = New Font("Consolas", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        BtnImparidades_AR.Font = New Font("Consolas", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        BtnImparidades_ARV.Font = New Font("Consolas", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        BtnImparidades_DR.Font = New Font("Consolas", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        BtnImparidades_DRV.Font = New Font("Consolas", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        BtnReversoes_A.Font = New Font("Consolas", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        BtnReversoes_D.Font = New Font("Consolas", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))

        Call _PrintReport("Reversoes_D")
    End Sub

    ''' <summary>
    ''' Loads a template, rewires every connection, and replaces the SQL of three named data
    ''' sources. It then prepares the report, saves it as a prepared `.fpx` in the temp folder, and
    ''' loads that file into `RpcImpairments`. For example, "Imparidades_AR" reads
    ''' `&lt;Reports&gt;\Imparidades_AR.frx` and writes `Imparidades_AR.fpx`. Any failure disposes
    ''' the report and returns False.
    ''' </summary>
    Private Function _PrintReport(reportName As String) As Boolean
        Dim report As FastReport.Report = New FastReport.Report()

        Try
            report.Load(My.Settings.Reports & "\" & reportName & ".frx")
            ' Every connection stored in the template is pointed at the application's connection
            ' string, so reports run against the same database as the form.
            For connectionIndex As Integer = 0 To report.Dictionary.Connections.Count - 1
                report.Dictionary.Connections(connectionIndex).ConnectionString = My.Settings.BrirobexConnectionString
            Next
            ' TOP 1 by ID DESC picks the header with the highest ID. Create assigns MAX+1, so this
            ' is the most recently created header.
            Dim queryImpairmentHeader As String = String.Empty
            queryImpairmentHeader &= "SELECT TOP 1" & vbNewLine
            queryImpairmentHeader &= "    *" & vbNewLine
            queryImpairmentHeader &= "FROM ImpairmentHeader" & vbNewLine
            queryImpairmentHeader &= "ORDER BY" & vbNewLine
            queryImpairmentHeader &= "    ID DESC" & vbNewLine
            Dim queryIBody As String = String.Empty
            queryIBody &= "SELECT" & vbNewLine
            queryIBody &= "    ib.ID" & vbNewLine
            queryIBody &= "    , ib.Code" & vbNewLine
            queryIBody &= "    , ib.TypeID" & vbNewLine
            queryIBody &= "    , ib.HeaderID" & vbNewLine
            ' A row with no parent uses its own ID, so a first 'I' row and its 'J' top-ups share
            ' one key. For example, 'I' row 40 maps to 40, and a 'J' row with ParentID 40 also
            ' maps to 40.
            queryIBody &= vbTab & ", ISNULL(ib.ParentID, ID) AS ParentID" & vbNewLine
            queryIBody &= "    , ib.CustomerID" & vbNewLine
            queryIBody &= "    , cm.Codigo_Manual AS CustomerCode" & vbNewLine
            queryIBody &= "    , cm.Nome_Cliente AS CustomerName" & vbNewLine
            queryIBody &= "    , ib.IDocID" & vbNewLine
            queryIBody &= "    , dcb.Codigo AS IDocCode" & vbNewLine
            queryIBody &= "    , dcb.DataEmissao AS IIssueDate" & vbNewLine
            queryIBody &= "    , dcb.Total_Sem_Retencao AS IDocTotal" & vbNewLine
            queryIBody &= "    , dcb.ValorTotal AS IDocAmount" & vbNewLine
            queryIBody &= "    , dcb.ValorIva AS IDocTaxAmount" & vbNewLine
            queryIBody &= "    , ib.IDocDebtTotal" & vbNewLine
            ' Scales the stored debt by ValorTotal / `Total_Sem_Retencao`. For example, a debt of
            ' 123 on a document with ValorTotal 100 and `Total_Sem_Retencao` 123 gives 100.000.
            ' The next line does the same with ValorIva.
            queryIBody &= "    , ROUND(ib.IDocDebtTotal * dcb.ValorTotal / dcb.Total_Sem_Retencao, 3) AS IDocDebtAmount" & vbNewLine
            queryIBody &= "    , ROUND(ib.IDocDebtTotal * dcb.ValorIva / dcb.Total_Sem_Retencao, 3) AS IDocTaxDebtAmount" & vbNewLine
            queryIBody &= "    , ib.IssueDays" & vbNewLine
            queryIBody &= "    , ib.IntervalValue" & vbNewLine
            queryIBody &= "    , ib.ITotal" & vbNewLine
            queryIBody &= "    , ib.IAmount" & vbNewLine
            queryIBody &= "    , ib.ITaxAmount" & vbNewLine
            ' The outstanding impairment is the impaired amount minus the reversed amount. For
            ' example, ITotal 62.5 and RTotal 20 give 42.5.
            queryIBody &= "    , ib.ITotal - ib.RTotal AS IDebtTotal" & vbNewLine
            queryIBody &= "    , ib.IAmount - ib.RAmount AS IDebtAmount" & vbNewLine
            queryIBody &= "    , ib.ITaxAmount - ib.RTaxAmount AS IDebtTaxAmount" & vbNewLine
            queryIBody &= "    , pcb.Codigo AS RDocCode" & vbNewLine
            queryIBody &= "    , pcb.Data_Emissao AS RIssueDate" & vbNewLine
            queryIBody &= "    , ib.RTotal" & vbNewLine
            queryIBody &= "    , ib.CreatedAt" & vbNewLine
            queryIBody &= "FROM ImpairmentBody ib" & vbNewLine
            queryIBody &= "LEFT OUTER JOIN Clientes cm ON ib.CustomerID = cm.Codigo" & vbNewLine
            queryIBody &= "LEFT OUTER JOIN Documento_Cb dcb ON ib.IDocID = dcb.Codigo_Auto" & vbNewLine
            ' Reversal rows carry the payment document in RDocID. Rows with a NULL RDocID keep
            ' NULL payment code and date.
            queryIBody &= "LEFT OUTER JOIN PAGAMENTO_AUTO_CLI_CB pcb ON ib.RDocID = pcb.Codigo_Auto" & vbNewLine
            queryIBody &= "WHERE" & vbNewLine
            ' Only 'I' and 'J' rows, with no header filter, so every header's rows appear. The
            ' report receives the header separately through the TOP 1 query.
            queryIBody &= "    ib.TypeID IN ('I', 'J')" & vbNewLine
            queryIBody &= "ORDER BY" & vbNewLine
            queryIBody &= "    cm.Nome_Cliente ASC" & vbNewLine
            queryIBody &= "    , ib.IDocID DESC" & vbNewLine
            queryIBody &= "    , ib.CreatedAt DESC"

            ' Same columns as the impairment query, but only 'R' rows. This feeds the ReversalBody
            ' data source.
            Dim queryFBody As String = String.Empty
            queryFBody &= "SELECT" & vbNewLine
            queryFBody &= "    ib.ID" & vbNewLine
            queryFBody &= "    , ib.Code" & vbNewLine
            queryFBody &= "    , ib.TypeID" & vbNewLine
            queryFBody &= "    , ib.HeaderID" & vbNewLine
            queryFBody &= vbTab & ", ISNULL(ib.ParentID, ID) AS ParentID" & vbNewLine
            queryFBody &= "    , ib.CustomerID" & vbNewLine
            queryFBody &= "    , cm.Codigo_Manual AS CustomerCode" & vbNewLine
            queryFBody &= "    , cm.Nome_Cliente AS CustomerName" & vbNewLine
            queryFBody &= "    , ib.IDocID" & vbNewLine
            queryFBody &= "    , dcb.Codigo AS IDocCode" & vbNewLine
            queryFBody &= "    , dcb.DataEmissao AS IIssueDate" & vbNewLine
            queryFBody &= "    , dcb.Total_Sem_Retencao AS IDocTotal" & vbNewLine
            queryFBody &= "    , dcb.ValorTotal AS IDocAmount" & vbNewLine
            queryFBody &= "    , dcb.ValorIva AS IDocTaxAmount" & vbNewLine
            queryFBody &= "    , ib.IDocDebtTotal" & vbNewLine
            queryFBody &= "    , ROUND(ib.IDocDebtTotal * dcb.ValorTotal / dcb.Total_Sem_Retencao, 3) AS IDocDebtAmount" & vbNewLine
            queryFBody &= "    , ROUND(ib.IDocDebtTotal * dcb.ValorIva / dcb.Total_Sem_Retencao, 3) AS IDocTaxDebtAmount" & vbNewLine
            queryFBody &= "    , ib.IssueDays" & vbNewLine
            queryFBody &= "    , ib.IntervalValue" & vbNewLine
            queryFBody &= "    , ib.ITotal" & vbNewLine
            queryFBody &= "    , ib.IAmount" & vbNewLine
            queryFBody &= "    , ib.ITaxAmount" & vbNewLine
            queryFBody &= "    , ib.ITotal - ib.RTotal AS IDebtTotal" & vbNewLine
            queryFBody &= "    , ib.IAmount - ib.RAmount AS IDebtAmount" & vbNewLine
            queryFBody &= "    , ib.ITaxAmount - ib.RTaxAmount AS IDebtTaxAmount" & vbNewLine
            queryFBody &= "    , pcb.Codigo AS RDocCode" & vbNewLine
            queryFBody &= "    , pcb.Data_Emissao AS RIssueDate" & vbNewLine
            queryFBody &= "    , ib.RTotal" & vbNewLine
            queryFBody &= "    , ib.CreatedAt" & vbNewLine
            queryFBody &= "FROM ImpairmentBody ib" & vbNewLine
            queryFBody &= "LEFT OUTER JOIN Clientes cm ON ib.CustomerID = cm.Codigo" & vbNewLine
            queryFBody &= "LEFT OUTER JOIN Documento_Cb dcb ON ib.IDocID = dcb.Codigo_Auto" & vbNewLine
            queryFBody &= "LEFT OUTER JOIN PAGAMENTO_AUTO_CLI_CB pcb ON ib.RDocID = pcb.Codigo_Auto" & vbNewLine
            queryFBody &= "WHERE" & vbNewLine
            queryFBody &= "    ib.TypeID IN ('R')" & vbNewLine
            queryFBody &= "ORDER BY" & vbNewLine
            queryFBody &= "    cm.Nome_Cliente ASC" & vbNewLine
            queryFBody &= "    , ib.IDocID DESC" & vbNewLine
            queryFBody &= "    , ib.CreatedAt DESC" & vbNewLine

            ' The three data source names must exist in the template. A missing name makes the
            ' cast and assignment throw, and that lands in the Catch below.
            CType(report.GetDataSource("ImpairmentHeader"), FastReport.Data.TableDataSource).SelectCommand = queryImpairmentHeader
            CType(report.GetDataSource("ImpairmentBody"), FastReport.Data.TableDataSource).SelectCommand = queryIBody
            CType(report.GetDataSource("ReversalBody"), FastReport.Data.TableDataSource).SelectCommand = queryFBody
        Catch ex As Exception
            Call _modelContext.LogException(ex)
            BrirobexComponents.MessageBox.Show("Ficheiro de relatório não encontrado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            report.Dispose()

            Return False
        End Try

        ' This setting is process-wide in FastReport, so it also applies to every preview opened
        ' later in the application.
        FastReport.Utils.Config.PreviewSettings.Buttons = FastReport.PreviewButtons.All

        Try
            report.Prepare()
            ' Each report name reuses a fixed temp file name, so rendering the same report again
            ' writes to the same path.
            Dim tmpPath As String = IO.Path.Combine(System.IO.Path.GetTempPath, reportName & ".fpx")
            report.SavePrepared(tmpPath)

            ' The preview control loads the saved prepared file. The Report object can then be
            ' disposed below, while the preview keeps showing the loaded pages.
            RpcImpairments.Load(tmpPath)
        Catch ex As Exception
            BrirobexComponents.MessageBox.Show("Ocorreu um erro ao carregar o relatório!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            report.Dispose()

            Return False
        End Try

        report.Dispose()

        Return True
    End Function

    ''' <summary>
    ''' Lists a synthetic row with ID 0, carrying the latest EndDate and a row of asterisks,
    ''' followed by every real header. Selecting the ID 0 row makes `_LoadListBody` show the body
    ''' rows of all headers. The query takes no parameters, so Nothing is passed.
    ''' </summary>
    Private Function _LoadListHeader() As Boolean
        Dim ds As DataTable = Nothing
        Dim success As Boolean

        Dim query As String = String.Empty
        query &= "SELECT" & vbNewLine
        query &= "    *" & vbNewLine
        query &= "FROM" & vbNewLine
        query &= "(" & vbNewLine
        query &= "    SELECT" & vbNewLine
        query &= "        0 AS ID" & vbNewLine
        ' With no headers at all, MAX returns NULL, and the synthetic row still appears with an
        ' empty date.
        query &= "        , (SELECT MAX(EndDate) FROM ImpairmentHeader) AS EndDate" & vbNewLine
        query &= "        , '**********' AS Comments" & vbNewLine
        query &= "    UNION ALL" & vbNewLine
        query &= "    SELECT" & vbNewLine
        query &= "        ID" & vbNewLine
        query &= "        , EndDate" & vbNewLine
        query &= "        , Comments" & vbNewLine
        query &= "    FROM ImpairmentHeader" & vbNewLine
        query &= ") dt" & vbNewLine
        query &= "ORDER BY" & vbNewLine
        ' ID 0 sorts as the Int32 maximum, so the descending order puts it first, followed by
        ' headers from newest to oldest. For example, IDs 3, 1 and 2 are listed as 0, 3, 2, 1.
        query &= "    CASE dt.ID WHEN 0 THEN 2147483647 ELSE dt.ID END DESC" & vbNewLine
        ds = _modelContext.ExecuteReader(query, Nothing, success)

        If Not success Then
            Call _modelContext.LogException(_modelContext.LastException)
            BrirobexComponents.MessageBox.Show("Erro ao carregar dados de cabeçalho de imparidades!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End If

        DgvListHeader.DataSource = ds

    End Function
    ''' <summary>
    ''' Loads the body rows for the selected header into `DgvListBody`. Each guard below returns
    ''' True without loading: no single selected row, no cells, a non-numeric first cell, or a
    ''' negative ID. The previous body list then stays on screen.
    ''' </summary>
    Private Function _LoadListBody() As Boolean
        If (DgvListHeader.SelectedRows.Count <> 1) Then
            Return True
        End If

        If (DgvListHeader.SelectedRows(0).Cells.Count < 1) Then
            Return True
        End If

        If Not IsNumeric(DgvListHeader.SelectedRows(0).Cells(0).Value) Then
            Return True
        End If

        ' Zero passes this guard on purpose: it is the synthetic header row and means "all
        ' headers" below.
        If DgvListHeader.SelectedRows(0).Cells(0).Value < 0 Then
            Return True
        End If

        Dim _ImpairmentID As Integer = CType(DgvListHeader.SelectedRows(0).Cells(0).Value, Integer)
        Dim ds As DataTable = Nothing
        Dim success As Boolean
        Dim parameters As Dictionary(Of SqlParameter, Object) = New Dictionary(Of SqlParameter, Object)

        Dim query As String = String.Empty
        query &= "SELECT" & vbNewLine
        query &= "    ib.ID" & vbNewLine
        query &= "    , ib.Code" & vbNewLine
        query &= "    , ib.TypeID" & vbNewLine
        query &= "    , ib.CustomerID" & vbNewLine
        query &= "    , c.Nome_Cliente AS CustomerName" & vbNewLine
        ' For 'R' rows, the interval fields are returned as NULL and Total comes from RTotal.
        ' Every other type shows its interval data and ITotal.
        query &= "    , CASE ib.TypeID WHEN 'R' THEN NULL ELSE ib.IntervalID END AS IntervalID" & vbNewLine
        query &= "    , CASE ib.TypeID WHEN 'R' THEN NULL ELSE CAST(ROUND(ib.IntervalValue, 0) AS DECIMAL(10,0)) END AS IntervalValue" & vbNewLine
        query &= "    , CASE ib.TypeID WHEN 'R' THEN NULL ELSE ib.IssueDays END AS IssueDays" & vbNewLine
        query &= "    , CASE ib.TypeID WHEN 'R' THEN ib.RTotal ELSE ib.ITotal END AS Total" & vbNewLine
        ' IPending is blank unless something has been reversed. It also stays blank for 'R' rows.
        query &= "    , CASE ib.TypeID WHEN 'R' THEN NULL ELSE CASE ib.RTotal WHEN 0 THEN NULL ELSE CAST(ROUND(ib.ITotal - ib.RTotal, 2) AS DECIMAL(10,2)) END END AS IPending" & vbNewLine
        query &= "    , CASE ib.TypeID WHEN 'R' THEN NULL ELSE ib.IsArchived END AS IsArchived" & vbNewLine
        query &= "FROM ImpairmentBody ib" & vbNewLine
        query &= "LEFT OUTER JOIN Clientes c ON ib.CustomerID = c.Codigo" & vbNewLine
        ' The filter is added only for a real header ID. ID 0 leaves out the WHERE clause and the
        ' parameter, so all body rows are listed.
        If (_ImpairmentID > 0) Then
            query &= "WHERE" & vbNewLine
            query &= "    ib.HeaderID = @HeaderID" & vbNewLine
            parameters.Add(New SqlParameter("HeaderID", SqlDbType.Int), _ImpairmentID)
        End If
        query &= "ORDER BY" & vbNewLine
        query &= "    c.Nome_Cliente ASC" & vbNewLine
        ' IDocID and CreatedAt are not in the select list. ORDER BY can still refer to them
        ' because they are columns of `ImpairmentBody`.
        query &= "    , IDocID DESC" & vbNewLine
        query &= "    , CreatedAt DESC" & vbNewLine
        ds = _modelContext.ExecuteReader(query, parameters, success)

        If Not success Then
            Call _modelContext.LogException(_modelContext.LastException)
            BrirobexComponents.MessageBox.Show("Erro ao carregar dados de corpo de imparidades!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End If

        ' The column is added after loading because the database has no such column. It holds the
        ' bytes of a resource image for the grid's image column.
        ds.Columns.Add("IntervalColor", GetType(Byte()))
        For Each row As DataRow In ds.Rows
            ' ImageConverter serialises the resource image into a byte array, which the bound
            ' image column turns back into a picture.
            Dim converter As ImageConverter = New ImageConverter()
            Dim barr1() As Byte = Nothing

            ' 'R' rows always get Nothing and show an empty cell. For other rows, the image
            ' depends on IntervalID.
            If row("TypeID") <> "R" Then
                ' IntervalIDs 1 to 4 each map to one resource image. Any other value, such as the
                ' 0 that Create stores when no interval matched, leaves `barr1` as Nothing and an
                ' empty cell.
                Select Case row("IntervalID")
                    Case 1
                        barr1 = CType(converter.ConvertTo(My.Resources.cinzento, GetType(Byte())), Byte())
                    Case 2
                        barr1 = CType(converter.ConvertTo(My.Resources.verde, GetType(Byte())), Byte())
                    Case 3
                        barr1 = CType(converter.ConvertTo(My.Resources.amarelo, GetType(Byte())), Byte())
                    Case 4
                        barr1 = CType(converter.ConvertTo(My.Resources.vermelho, GetType(Byte())), Byte())
                End Select

                row("IntervalColor") = barr1
            Else
                row("IntervalColor") = Nothing
            End If
        Next

        ' Rebinding swaps the whole table. Grid columns with no matching field, such as ParentID,
        ' show empty cells.
        DgvListBody.DataSource = ds

    End Function

    ''' <summary>
    ''' Every selection change reloads the body from the database, including the change raised when
    ''' the header list is first bound.
    ''' </summary>
    Private Sub DgvListHeader_SelectionChanged(sender As Object, e As EventArgs) Handles DgvListHeader.SelectionChanged
        Call _LoadListBody()
    End Sub

    ''' <summary>
    ''' Runs on every cell formatting event and recolours every row each time. Grey is applied
    ''' first, and the 'R' and 'J' colours are applied afterwards. An archived 'J' row therefore
    ''' ends up pale violet red, and only archived 'I' rows stay grey.
    ''' </summary>
    Private Sub DgvListBody_CellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs) Handles DgvListBody.CellFormatting
        For Each row As DataGridViewRow In DgvListBody.Rows
            ' Both columns are checked by name before their cells are read. This avoids an
            ' exception if the columns have not been built yet when formatting fires.
            If DgvListBody.Columns.Contains("IsArchived") And DgvListBody.Columns.Contains("TypeID") Then
                If Not IsNothing(row.Cells("IsArchived").Value) And Not IsNothing(row.Cells("TypeID").Value) Then
                    If Not IsNothing(row.Cells("IsArchived").Value) And Not IsDBNull(row.Cells("IsArchived").Value) Then
                        ' A late-bound And of the archived bit and the type test. It is true only
                        ' for archived rows of type 'I' or 'J', which excludes 'R' rows, whose
                        ' IsArchived is NULL in the query.
                        If (row.Cells("IsArchived").Value And ({"I", "J"}.Contains(row.Cells("TypeID").Value))) Then
                            row.DefaultCellStyle.BackColor = Color.Gray
                        End If
                    End If
                End If
            End If

            If DgvListBody.Columns.Contains("TypeID") Then
                If Not IsNothing(row.Cells("TypeID").Value) Then
                    ' 'R' rows are drawn in lawn green and 'J' top-up rows in pale violet red,
                    ' whatever colour the archive test set above.
                    If row.Cells("TypeID").Value = "R" Then
                        row.DefaultCellStyle.BackColor = Color.LawnGreen
                    End If

                    If row.Cells("TypeID").Value = "J" Then
                        row.DefaultCellStyle.BackColor = Color.PaleVioletRed
                    End If
                End If
            End If
        Next
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

    End Sub
End Class
