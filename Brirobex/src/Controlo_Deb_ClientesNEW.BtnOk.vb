' Rebuilds the customer debt control screen each time the OK button is clicked. The handler turns
' the two date pickers into a whole-day range and chooses the data source: the
' CONTROLO_DEBITO_CLIENTES_NEW view, or a table-valued function over that range when ChkNewQuery
' is ticked. It then builds SQL for the mode shown in GbConsulta (by date, by customer, by
' salesman or in litigation), and each mode fills two grids through SqlDataAdapter: the in-term
' grid with documents whose Pagamento is today or later, the overdue grid with earlier ones. Only
' after both grids are bound does the shared tail format columns 0 to 9 by position, bold positive
' amounts, sum credit, debit, paid and debt into the total labels, and set headers from
' My.Settings.idioma. The class fields Filtro, Filtro_Nome and the Select_* query strings are
' overwritten on every click.
Imports System.Data.SqlClient
Imports System.Math
Imports DevComponents.Editors.DateTimeAdv
Partial Public Class Controlo_Deb_ClientesNEW
    Inherits DevComponents.DotNetBar.Office2007Form

    'Redefinir todas as datagrid e totais por cada click! u.u
    Private Sub BtnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOk.Click

        'FORMATAÇÃO DA DATA PARA SQL:
        DtpData_Inicio.Format = DateTimePickerFormat.Custom
        ' CustomFormat affects only what the picker displays, not its Value; the value is
        ' rewritten on the next line and the display goes back to date-only right after, so the
        ' user keeps seeing the same date.
        DtpData_Inicio.CustomFormat = "dd-MM-yyyy HH:mm:ss"
        ' Truncating to 00:00:00 makes the start bound take in the whole first day: a document
        ' issued at any time on the start date satisfies Emissao >= start. The picker's own Value
        ' is overwritten, so the control keeps the truncated time afterwards.
        DtpData_Inicio.Value = New Date(DtpData_Inicio.Value.Year, DtpData_Inicio.Value.Month, DtpData_Inicio.Value.Day, 0, 0, 0)
        ' CStr on a Date whose time is midnight yields only the short date of the current culture,
        ' so this string has no time part; the queries pass it to CONVERT with style 105, which
        ' reads day-month-year, so the start bound depends on the culture writing the day first.
        Dim Data_Inicio As String = CStr(DtpData_Inicio.Value)
        DtpData_Inicio.CustomFormat = "dd-MM-yyyy"

        ' The end picker goes through the same display switch as the start picker, but its value
        ' is set to the last second of the chosen day.
        DtpData_Fim.Format = DateTimePickerFormat.Custom
        DtpData_Fim.CustomFormat = "dd-MM-yyyy HH:mm:ss"
        ' Pushing the end to 23:59:59 lets Emissao <= end take in every document issued during the
        ' final day; with start and end on the same date the range covers exactly that one day.
        DtpData_Fim.Value = New Date(DtpData_Fim.Value.Year, DtpData_Fim.Value.Month, DtpData_Fim.Value.Day, 23, 59, 59)
        ' Because the time is not midnight, CStr here produces the culture's full date and time,
        ' so Data_Fim carries the 23:59:59 part into the SQL text.
        Dim Data_Fim As String = CStr(DtpData_Fim.Value)
        DtpData_Fim.CustomFormat = "dd-MM-yyyy"

        ' Default source for every query below; the string is spliced into each FROM clause and is
        ' also the DataSet table name passed to Fill and read back through Tables, so both uses
        ' must receive the identical string.
        Dim View As String = "CONTROLO_DEBITO_CLIENTES_NEW"
        Dim DateForFunction1 As String
        Dim DateForFunction2 As String

        ' With ChkNewQuery ticked the source becomes a table-valued function called with the same
        ' range; its dates are written in year-month-day order with an explicit pattern,
        ' independent of the culture that shapes Data_Inicio and Data_Fim.
        If ChkNewQuery.Checked Then

            DtpData_Inicio.CustomFormat = "yyyy-MM-dd HH:mm:ss"
            ' ToString with an explicit pattern ignores the picker's CustomFormat, so the format
            ' switches around it only touch the display; the text is the normalised value, the
            ' start at 00:00:00 here and the end at 23:59:59 below.
            DateForFunction1 = DtpData_Inicio.Value.ToString("yyyy-MM-dd HH:mm:ss")
            DtpData_Inicio.CustomFormat = "dd-MM-yyyy"

            DtpData_Fim.CustomFormat = "yyyy-MM-dd HH:mm:ss"
            DateForFunction2 = DtpData_Fim.Value.ToString("yyyy-MM-dd HH:mm:ss")
            DtpData_Fim.CustomFormat = "dd-MM-yyyy"

            ' View now holds a function call rather than a name; it is still concatenated after
            ' FROM and still used as the DataSet table name, which works because Fill and Tables
            ' receive the same text.
            View = "fn_SELECT_dbo_Controlo_Debito_Clientes('" & DateForFunction1 & "', '" & DateForFunction2 & "')"

        End If


        ' Stays empty unless the 180-day box is ticked; it is appended right before ORDER BY in
        ' every query, so it must start with AND and name only columns of the View source.
        Dim WhereExtra As String = String.Empty

        If ChkMoreOrEqualThanDays180.Checked Then
            ' Dias here is the source's own column, because a WHERE clause cannot see the '' AS
            ' Dias alias of the select list. In the union queries it belongs to the second SELECT
            ' only, so the credit lines from the first SELECT are never filtered by it.
            WhereExtra = " AND Dias >= 180 "
        End If

        ' Filter state from the previous click is cleared so customer or salesman names do not
        ' pile up across runs; the selection loops below append to Filtro_Nome.
        Filtro_Nome = ""
        Filtro = ""
        'LIMPAR AS COLUNAS DA DATAGRID:
        Controlo_DEbitos_Dentro_ValidadeDataGridView.Columns.Clear()

        'CHAMAR A CONNECTION STRING:
        Dim ConnectionString As String = My.Settings.BrirobexConnectionString
        ' The connection is never opened here; SqlDataAdapter.Fill opens a closed connection
        ' itself and closes it again after filling, so each Fill below stands on its own.
        Dim DB As New SqlConnection(ConnectionString)

        '1) =================POR DATA============================================================================
        If (GbConsulta.Text = "Por Data") Or (GbConsulta.Text = "By Date") Then

            'CARREGAR A DATAGRID:
            Dim Dados_QueryData As New DataSet
            ' Ticked means documents in litigation are listed together with the rest; unticked
            ' adds Contencioso = 0 to the document SELECT so they are left out. The two branches
            ' are otherwise the same.
            If chkContencioso.Checked Then
                ' The CTE keeps, for each customer, only the pagamento_auto_cli_cb row with the
                ' highest Codigo_Auto, then lists those not in status 'A' with a positive credit
                ' as a current-account credit line whose Divida is the negated credit, e.g.
                ' Credito 150 gives Divida -150, which lowers the debt total.
                Select_Por_Data_Dentro_Prazo = "with Pagamentos as (select * from pagamento_auto_cli_cb " & _
"where Codigo_Auto in (select MAX(codigo_auto) from pagamento_auto_cli_cb " & _
"group by cod_cliente)) select 'Crédito C. Corrente' as Documento, Cod_Cliente as Codigo, Nome_Cliente AS Cliente, Data_Emissao AS " & _
"Emissao, Data_Emissao AS Pagamento,  Credito, '0'  AS Debito, '0' as  Pago, (Credito*(-1))  AS Divida, '' as Tipo_Doc," & _
" '' as Dias, '' as Contencioso from PAGAMENTOS where PaymentStatus <> 'A' AND Credito > 0"

                ' UNION ALL needs both SELECTs to return the same number of columns in compatible
                ' types: each yields twelve, Documento through Contencioso, and the result takes
                ' its column names from this first SELECT. The vbLf and vbCr pieces only add line
                ' breaks to the SQL text.
                Select_Por_Data_Dentro_Prazo = vbLf & vbCr & Select_Por_Data_Dentro_Prazo & vbLf & vbCr & "union all" & vbLf & vbCr

                ' In-term documents: issued inside the range and with Pagamento on or after today.
                ' Dias and Contencioso are empty strings so the column count matches the credit
                ' SELECT; the final ORDER BY sorts the whole union by customer, then by issue
                ' date.
                Select_Por_Data_Dentro_Prazo += "SELECT Codigo as Documento, Cod_Cliente as Codigo,Cliente,Emissao,Pagamento,Credito,Debito," & _
                "Pago,Divida,Tipo_doc, '' as Dias, '' as Contencioso FROM " & View & " WHERE (Emissao >= CONVERT(smalldatetime, '" & Data_Inicio & "', 105))and (Emissao <= CONVERT(datetime, '" & Data_Fim & "', 105)) and " & _
                "(Pagamento >= CONVERT(smalldatetime, '" & Date.Today & "', 105))" & WhereExtra & " ORDER BY Cliente asc, Emissao asc"

                ' Second variant of the same union, kept in its own class field: the document
                ' SELECT has no due-date condition, computes Dias and returns the real
                ' Contencioso.
                Select_Por_Data_Dentro_Prazo2 = "with Pagamentos as (select * from pagamento_auto_cli_cb " & _
"where Codigo_Auto in (select MAX(codigo_auto) from pagamento_auto_cli_cb " & _
"group by cod_cliente)) select 'Crédito C. Corrente' as Documento, Cod_Cliente as Codigo, Nome_Cliente AS Cliente, Data_Emissao AS " & _
"Emissao, Data_Emissao AS Pagamento,  Credito, '0'  AS Debito, '0' as  Pago, (Credito*(-1))  AS Divida, '' as Tipo_Doc," & _
" '' as Dias, '' as Contencioso from PAGAMENTOS where PaymentStatus <> 'A' AND Credito > 0"

                Select_Por_Data_Dentro_Prazo2 = vbLf & vbCr & Select_Por_Data_Dentro_Prazo2 & vbLf & vbCr & "union all" & vbLf & vbCr

                ' datediff(day, GETDATE(), PAGAMENTO) counts days from now to the due date: a
                ' document due ten days ahead gives 10, one due ten days ago gives -10.
                Select_Por_Data_Dentro_Prazo2 += "SELECT Codigo as Documento, Cod_Cliente as Codigo,Cliente,Emissao,Pagamento,Credito,Debito," & _
"Pago,Divida,Tipo_doc, datediff(day,GETDATE(),PAGAMENTO) as Dias, Contencioso FROM " & View & " WHERE (Emissao >= CONVERT(smalldatetime, '" & Data_Inicio & "', 105))and (Emissao <= CONVERT(datetime, '" & Data_Fim & "', 105))" & WhereExtra & " ORDER BY Cliente asc, Emissao asc"
            Else
                Select_Por_Data_Dentro_Prazo = "with Pagamentos as (select * from pagamento_auto_cli_cb " & _
                "where Codigo_Auto in (select MAX(codigo_auto) from pagamento_auto_cli_cb " & _
                "group by cod_cliente)) select 'Crédito C. Corrente' as Documento, Cod_Cliente as Codigo, Nome_Cliente AS Cliente, Data_Emissao AS " & _
                "Emissao, Data_Emissao AS Pagamento,  Credito, '0'  AS Debito, '0' as  Pago, (Credito*(-1))  AS Divida, '' as Tipo_Doc," & _
                " '' as Dias, '' as Contencioso from PAGAMENTOS where PaymentStatus <> 'A' AND Credito > 0"

                Select_Por_Data_Dentro_Prazo = vbLf & vbCr & Select_Por_Data_Dentro_Prazo & vbLf & vbCr & "union all" & vbLf & vbCr

                ' Same in-term query as in the ticked branch, with Contencioso = 0 added so
                ' documents in litigation are excluded; the credit lines are not filtered on
                ' litigation.
                Select_Por_Data_Dentro_Prazo += "SELECT Codigo as Documento, Cod_Cliente as Codigo,Cliente,Emissao,Pagamento,Credito,Debito," & _
                "Pago,Divida,Tipo_doc, '' as Dias, '' as Contencioso FROM " & View & " WHERE (Emissao >= CONVERT(smalldatetime, '" & Data_Inicio & "', 105))and (Emissao <= CONVERT(datetime, '" & Data_Fim & "', 105)) and " & _
                "(Pagamento >= CONVERT(smalldatetime, '" & Date.Today & "', 105)) and Contencioso = 0" & WhereExtra & " ORDER BY Cliente asc, Emissao asc"


                Select_Por_Data_Dentro_Prazo2 = "with Pagamentos as (select * from pagamento_auto_cli_cb " & _
                "where Codigo_Auto in (select MAX(codigo_auto) from pagamento_auto_cli_cb " & _
                "group by cod_cliente)) select 'Crédito C. Corrente' as Documento, Cod_Cliente as Codigo, Nome_Cliente AS Cliente, Data_Emissao AS " & _
                "Emissao, Data_Emissao AS Pagamento,  Credito, '0'  AS Debito, '0' as  Pago, (Credito*(-1))  AS Divida, '' as Tipo_Doc," & _
                " '' as Dias, '' as Contencioso from PAGAMENTOS where PaymentStatus <> 'A' AND Credito > 0"

                Select_Por_Data_Dentro_Prazo2 = vbLf & vbCr & Select_Por_Data_Dentro_Prazo2 & vbLf & vbCr & "union all" & vbLf & vbCr

                Select_Por_Data_Dentro_Prazo2 += "SELECT Codigo as Documento, Cod_Cliente as Codigo,Cliente,Emissao,Pagamento,Credito,Debito," & _
                "Pago,Divida,Tipo_doc, datediff(day,GETDATE(),PAGAMENTO) as Dias, Contencioso FROM " & View & " WHERE (Emissao >= CONVERT(smalldatetime, '" & Data_Inicio & "', 105))and (Emissao <= CONVERT(datetime, '" & Data_Fim & "', 105)) and Contencioso = 0" & WhereExtra & " ORDER BY Cliente asc, Emissao asc"
            End If
            ' Runs Select_Por_Data_Dentro_Prazo; a new DataSet on every click means no rows from
            ' an earlier click remain in the result.
            Dim DA_QueryData As SqlDataAdapter = New SqlDataAdapter(Select_Por_Data_Dentro_Prazo, DB)
            ' Fill names the resulting table after View and the next line looks it up by that same
            ' string; for the function source the name is the whole function-call text.
            DA_QueryData.Fill(Dados_QueryData, View)
            ' With the grid's automatic column generation, binding creates one column per query
            ' column; the formatting after the mode blocks addresses them by index 0 to 9 and by
            ' the names Credito, Debito, Pago and Divida.
            Controlo_DEbitos_Dentro_ValidadeDataGridView.DataSource = Dados_QueryData.Tables(View)


            ' Dias and Contencioso are empty strings in this query, so they are hidden; the
            ' indexed formatting further down touches only columns 0 to 9 and never shows them
            ' again.
            Controlo_DEbitos_Dentro_ValidadeDataGridView.Columns.Item("Dias").Visible = False
            Controlo_DEbitos_Dentro_Validadedatagridview.Columns.Item("Contencioso").Visible = False

            Dim Dados_QueryData_2 As New DataSet
            ' Overdue documents come without credit lines: this is a single SELECT of ten columns,
            ' with Contencioso filtered only when the box is unticked.
            If chkContencioso.Checked Then
                ' Overdue means Pagamento < today; a document due today is still in term.
                Select_Por_Data_Fora_Prazo = "SELECT Codigo as Documento, Cod_Cliente as Codigo,Cliente,Emissao,Pagamento,Credito,Debito," & _
                "Pago,Divida,Tipo_doc FROM " & View & " WHERE (Emissao >= CONVERT(smalldatetime, '" & Data_Inicio & "', 105))and (Emissao <= CONVERT(datetime, '" & Data_Fim & "', 105) and " & _
                "(Pagamento < CONVERT(smalldatetime, '" & Date.Today & "', 105)))" & WhereExtra & "   ORDER BY Cliente asc, Emissao asc "
            Else
                ' Same overdue query, with Contencioso = 0 placed inside the parenthesised group
                ' of end bound and due-date test, so the AND chain applies to every row.
                Select_Por_Data_Fora_Prazo = "SELECT Codigo as Documento, Cod_Cliente as Codigo,Cliente,Emissao,Pagamento,Credito,Debito," & _
"Pago,Divida,Tipo_doc FROM " & View & " WHERE (Emissao >= CONVERT(smalldatetime, '" & Data_Inicio & "', 105))and (Emissao <= CONVERT(datetime, '" & Data_Fim & "', 105) and " & _
"(Pagamento < CONVERT(smalldatetime, '" & Date.Today & "', 105)) and Contencioso = 0)" & WhereExtra & "   ORDER BY Cliente asc, Emissao asc "
            End If
            ' Fills the second grid with its own DataSet and adapter, sharing only the connection
            ' object.
            Dim DA_QueryData_2 As SqlDataAdapter = New SqlDataAdapter(Select_Por_Data_Fora_Prazo, DB)
            DA_QueryData_2.Fill(Dados_QueryData_2, View)
            ' The overdue result is a plain ten-column table, so nothing in this grid needs
            ' hiding.
            Controlo_DEbitos_Fora_ValidadeDataGridView.DataSource = Dados_QueryData_2.Tables(View)

        End If
        '2) ==================POR CLIENTE=====================================================================

        If (GbConsulta.Text = "Por Cliente") Or (GbConsulta.Text = "By Customer") Then

            'Verificar se o filtro possui clientes:
            If FiltroDataGridView.RowCount = 0 Then
                ' With no rows at all in the filter grid nothing can be selected, so the handler
                ' returns before any query runs or any total is recomputed.
                BrirobexComponents.MessageBox.Show("Filtro de clientes vazio!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
            'CARREGAR A DATAGRID: 
            Dim i As Integer = 0
            ' Counts selected customers; the count decides both the empty-selection exit and which
            ' credit query is used, since only a single code can follow an = comparison.
            Dim Contador As Integer = 0
            ' Cleared again although it was reset above; the loop builds the list from scratch.
            Filtro = ""
            ' Walks every filter row, building Filtro as a quoted, comma-separated list for IN
            ' (...) and Filtro_Nome as the matching display names. With codes C001 and C002
            ' selected, Filtro becomes 'C001','C002' and Filtro_Nome the two names joined by a
            ' comma and a space.
            For i = 0 To FiltroDataGridView.RowCount - 1
                ' Selection, not presence, decides inclusion: an unselected row in the filter grid
                ' is ignored.
                If FiltroDataGridView.Rows(i).Selected = True Then
                    Contador = Contador + 1
                    If Filtro = "" Then
                        ' Single quotes inside a code are doubled so the value stays one SQL
                        ' string literal, e.g. a code A'1 is written as 'A''1'.
                        Filtro = Filtro & "'" & FiltroDataGridView.Rows(i).Cells(0).Value.ToString.Replace("'", "''") & "'"
                        ' Cells(1) supplies the display name; ToString is called on its Value, so
                        ' the cell must hold a value for this line to run.
                        Filtro_Nome = Filtro_Nome & FiltroDataGridView.Rows(i).Cells(1).Value.ToString
                    Else
                        ' Every later code is prefixed with a comma, so the list never starts or
                        ' ends with one.
                        Filtro = Filtro & ",'" & FiltroDataGridView.Rows(i).Cells(0).Value.ToString.Replace("'", "''") & "'"
                        ' Names are joined with a comma and a space for display, while codes use a
                        ' bare comma inside the SQL list.
                        Filtro_Nome = Filtro_Nome & ", " & FiltroDataGridView.Rows(i).Cells(1).Value.ToString
                    End If
                End If
            Next

            ' Rows exist but none is selected: same message and early exit as the empty-grid case.
            If Contador = 0 Then
                BrirobexComponents.MessageBox.Show("Filtro de clientes vazio!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If

            ' New DataSet for the in-term result; four query variants follow, chosen by the
            ' litigation box and by whether one or several customers are selected.
            Dim Dados_QueryRef_Por_Cliente As New DataSet
            If chkContencioso.Checked Then


                ' With exactly one customer, Filtro is a single quoted code, so the CTE can
                ' compare Cod_Cliente = Filtro and take that customer's latest
                ' pagamento_auto_cli_cb row with TOP 1 ordered by Codigo_Auto descending. With
                ' more customers the list cannot follow =, so the credit lines come from
                ' vw_creditos_anteriores with IN instead.
                If Contador = 1 Then

                    Select_Por_Cliente_Dentro_Prazo = "with Pagamentos as (select top 1 * from pagamento_auto_cli_cb " & _
"where Cod_Cliente = " & Filtro & " order by Codigo_Auto desc) select 'Crédito C. Corrente' as Documento, Cod_Cliente as Codigo, Nome_Cliente AS Cliente, Data_Emissao AS " & _
"Emissao, Data_Emissao AS Pagamento,  Credito, '0'  AS Debito, '0' as  Pago, (Credito*(-1))  AS Divida, '' as Tipo_Doc," & _
"'' as Dias, '' as Contencioso from PAGAMENTOS where PaymentStatus <> 'A' AND Credito > 0"

                    Select_Por_Cliente_Dentro_Prazo = vbLf & vbCr & Select_Por_Cliente_Dentro_Prazo & vbLf & vbCr & "union all" & vbLf & vbCr

                    ' Unlike the by-date query, this single-customer branch computes Dias and
                    ' returns the real Contencioso; both columns are hidden after binding for this
                    ' case.
                    Select_Por_Cliente_Dentro_Prazo += "SELECT Codigo as Documento, Cod_Cliente as Codigo,Cliente,Emissao,Pagamento,Credito,Debito," & _
"Pago,Divida,Tipo_doc,datediff(day,GETDATE(),PAGAMENTO) as Dias, Contencioso FROM " & View & " WHERE  (Emissao >= CONVERT(smalldatetime, '" & Data_Inicio & "', 105)) and (Emissao <= CONVERT(datetime, '" & Data_Fim & "', 105)) and (Cod_Cliente IN (" & Filtro & "))and " & _
"(Pagamento >= CONVERT(smalldatetime, '" & Date.Today & "', 105))" & WhereExtra & "  ORDER BY Cliente asc, Emissao asc"


                    ' Single-customer variant without the due-date condition on documents, with
                    ' Dias computed and Contencioso returned.
                    Select_Por_Cliente_Dentro_Prazo2 = "with Pagamentos as (select top 1 * from pagamento_auto_cli_cb " & _
"where Cod_Cliente = " & Filtro & " order by Codigo_Auto desc) select 'Crédito C. Corrente' as Documento, Cod_Cliente as Codigo, Nome_Cliente AS Cliente, Data_Emissao AS " & _
"Emissao, Data_Emissao AS Pagamento,  Credito, '0'  AS Debito, '0' as  Pago, (Credito*(-1))  AS Divida, '' as Tipo_Doc," & _
"'' as Dias, '' as Contencioso from PAGAMENTOS where PaymentStatus <> 'A' AND Credito > 0"

                    Select_Por_Cliente_Dentro_Prazo2 = vbLf & vbCr & Select_Por_Cliente_Dentro_Prazo2 & vbCr & "union all" & vbLf & vbCr

                    Select_Por_Cliente_Dentro_Prazo2 += "SELECT Codigo as Documento, Cod_Cliente as Codigo,Cliente,Emissao,Pagamento,Credito,Debito," & _
"Pago,Divida,Tipo_doc, datediff(day,GETDATE(),PAGAMENTO) as Dias, Contencioso FROM " & View & " WHERE  (Emissao >= CONVERT(smalldatetime, '" & Data_Inicio & "', 105)) and (Emissao <= CONVERT(datetime, '" & Data_Fim & "', 105)) and (Cod_Cliente IN (" & Filtro & "))" & WhereExtra & " ORDER BY Cliente asc, Emissao asc"

                Else
                    ' Multi-customer credit lines: vw_creditos_anteriores is filtered on its own
                    ' Codigo column with the same IN list and padded with empty Dias and
                    ' Contencioso so the union has twelve columns on both sides.
                    Select_Por_Cliente_Dentro_Prazo = "SELECT 'Crédito C. Corrente' as Documento, Codigo,Cliente,Emissao,Pagamento,Credito,Debito," & _
"Pago,Divida,Tipo_doc,'' as Dias, '' as Contencioso from vw_creditos_anteriores where Codigo in (" & Filtro & ")"

                    Select_Por_Cliente_Dentro_Prazo = vbLf & vbCr & Select_Por_Cliente_Dentro_Prazo & vbLf & vbCr & "union all" & vbLf & vbCr

                    ' Multi-customer in-term documents; Dias and Contencioso are empty strings
                    ' here, and since they are hidden only for one customer, they appear as blank
                    ' columns.
                    Select_Por_Cliente_Dentro_Prazo += "SELECT Codigo as Documento, Cod_Cliente as Codigo,Cliente,Emissao,Pagamento,Credito,Debito," & _
"Pago,Divida,Tipo_doc,'' as Dias, '' as Contencioso FROM " & View & " WHERE  (Emissao >= CONVERT(smalldatetime, '" & Data_Inicio & "', 105)) and (Emissao <= CONVERT(datetime, '" & Data_Fim & "', 105)) and (Cod_Cliente IN (" & Filtro & "))and " & _
"(Pagamento >= CONVERT(smalldatetime, '" & Date.Today & "', 105))" & WhereExtra & "  ORDER BY Cliente asc, Emissao asc"


                    Select_Por_Cliente_Dentro_Prazo2 = "SELECT 'Crédito C. Corrente' as Documento, Codigo,Cliente,Emissao,Pagamento,Credito,Debito," & _
"Pago,Divida,Tipo_doc,'' as Dias, '' as Contencioso from vw_creditos_anteriores where Codigo in (" & Filtro & ")"

                    Select_Por_Cliente_Dentro_Prazo2 = vbLf & vbCr & Select_Por_Cliente_Dentro_Prazo2 & vbCr & "union all" & vbLf & vbCr

                    Select_Por_Cliente_Dentro_Prazo2 += "SELECT Codigo as Documento, Cod_Cliente as Codigo,Cliente,Emissao,Pagamento,Credito,Debito," & _
                    "Pago,Divida,Tipo_doc, datediff(day,GETDATE(),PAGAMENTO) as Dias, Contencioso FROM " & View & " WHERE  (Emissao >= CONVERT(smalldatetime, '" & Data_Inicio & "', 105)) and (Emissao <= CONVERT(datetime, '" & Data_Fim & "', 105)) and (Cod_Cliente IN (" & Filtro & "))" & WhereExtra & " ORDER BY Cliente asc, Emissao asc"

                End If
            Else
                ' Unticked: the same four query shapes as above, each document SELECT gaining
                ' Contencioso = 0; the credit lines are not filtered on litigation.
                If Contador = 1 Then

                    ' Single customer, litigation excluded: same CTE credit line, with Contencioso
                    ' = 0 only on the document SELECT.
                    Select_Por_Cliente_Dentro_Prazo = "with Pagamentos as (select top 1 * from pagamento_auto_cli_cb " & _
"where Cod_Cliente = " & Filtro & " order by Codigo_Auto desc) select 'Crédito C. Corrente' as Documento, Cod_Cliente as Codigo, Nome_Cliente AS Cliente, Data_Emissao AS " & _
"Emissao, Data_Emissao AS Pagamento,  Credito, '0'  AS Debito, '0' as  Pago, (Credito*(-1))  AS Divida, '' as Tipo_Doc," & _
"'' as Dias, '' as Contencioso from PAGAMENTOS where PaymentStatus <> 'A' AND Credito > 0"

                    Select_Por_Cliente_Dentro_Prazo = vbLf & vbCr & Select_Por_Cliente_Dentro_Prazo & vbLf & vbCr & "union all" & vbLf & vbCr

                    Select_Por_Cliente_Dentro_Prazo += "SELECT Codigo as Documento, Cod_Cliente as Codigo,Cliente,Emissao,Pagamento,Credito,Debito," & _
"Pago,Divida,Tipo_doc,datediff(day,GETDATE(),PAGAMENTO) as Dias, Contencioso FROM " & View & " WHERE  (Emissao >= CONVERT(smalldatetime, '" & Data_Inicio & "', 105)) and (Emissao <= CONVERT(datetime, '" & Data_Fim & "', 105)) and (Cod_Cliente IN (" & Filtro & "))and " & _
"(Pagamento >= CONVERT(smalldatetime, '" & Date.Today & "', 105)) and Contencioso = 0" & WhereExtra & "  ORDER BY Cliente asc, Emissao asc"


                    Select_Por_Cliente_Dentro_Prazo2 = "with Pagamentos as (select top 1 * from pagamento_auto_cli_cb " & _
"where Cod_Cliente = " & Filtro & " order by Codigo_Auto desc) select 'Crédito C. Corrente' as Documento, Cod_Cliente as Codigo, Nome_Cliente AS Cliente, Data_Emissao AS " & _
"Emissao, Data_Emissao AS Pagamento,  Credito, '0'  AS Debito, '0' as  Pago, (Credito*(-1))  AS Divida, '' as Tipo_Doc," & _
"'' as Dias, '' as Contencioso from PAGAMENTOS where PaymentStatus <> 'A' AND Credito > 0"

                    Select_Por_Cliente_Dentro_Prazo2 = vbLf & vbCr & Select_Por_Cliente_Dentro_Prazo2 & vbLf & vbCr & "union all" & vbLf & vbCr

                    Select_Por_Cliente_Dentro_Prazo2 += "SELECT Codigo as Documento, Cod_Cliente as Codigo,Cliente,Emissao,Pagamento,Credito,Debito," & _
"Pago,Divida,Tipo_doc, datediff(day,GETDATE(),PAGAMENTO) as Dias, Contencioso FROM " & View & " WHERE  (Emissao >= CONVERT(smalldatetime, '" & Data_Inicio & "', 105)) and (Emissao <= CONVERT(datetime, '" & Data_Fim & "', 105)) and (Cod_Cliente IN (" & Filtro & ")) and Contencioso = 0" & WhereExtra & " ORDER BY Cliente asc, Emissao asc"

                Else
                    ' Several customers, litigation excluded: credit lines from
                    ' vw_creditos_anteriores, documents filtered with Contencioso = 0.
                    Select_Por_Cliente_Dentro_Prazo = "SELECT 'Crédito C. Corrente' as Documento, Codigo,Cliente,Emissao,Pagamento,Credito,Debito," & _
"Pago,Divida,Tipo_doc,'' as Dias, '' as Contencioso from vw_creditos_anteriores where Codigo in (" & Filtro & ")"

                    Select_Por_Cliente_Dentro_Prazo = vbLf & vbCr & Select_Por_Cliente_Dentro_Prazo & vbLf & vbCr & "union all" & vbLf & vbCr

                    Select_Por_Cliente_Dentro_Prazo += "SELECT Codigo as Documento, Cod_Cliente as Codigo,Cliente,Emissao,Pagamento,Credito,Debito," & _
"Pago,Divida,Tipo_doc,'' as Dias, '' as Contencioso FROM " & View & " WHERE  (Emissao >= CONVERT(smalldatetime, '" & Data_Inicio & "', 105)) and (Emissao <= CONVERT(datetime, '" & Data_Fim & "', 105)) and (Cod_Cliente IN (" & Filtro & "))and " & _
"(Pagamento >= CONVERT(smalldatetime, '" & Date.Today & "', 105)) and Contencioso = 0" & WhereExtra & "  ORDER BY Cliente asc, Emissao asc"


                    Select_Por_Cliente_Dentro_Prazo2 = "SELECT 'Crédito C. Corrente' as Documento, Codigo,Cliente,Emissao,Pagamento,Credito,Debito," & _
"Pago,Divida,Tipo_doc,'' as Dias, '' as Contencioso from vw_creditos_anteriores where Codigo in (" & Filtro & ")"

                    Select_Por_Cliente_Dentro_Prazo2 = vbLf & vbCr & Select_Por_Cliente_Dentro_Prazo2 & vbCr & "union all" & vbLf & vbCr

                    Select_Por_Cliente_Dentro_Prazo2 += "SELECT Codigo as Documento, Cod_Cliente as Codigo,Cliente,Emissao,Pagamento,Credito,Debito," & _
                    "Pago,Divida,Tipo_doc, datediff(day,GETDATE(),PAGAMENTO) as Dias, Contencioso FROM " & View & " WHERE  (Emissao >= CONVERT(smalldatetime, '" & Data_Inicio & "', 105)) and (Emissao <= CONVERT(datetime, '" & Data_Fim & "', 105)) and (Cod_Cliente IN (" & Filtro & ")) and Contencioso = 0" & WhereExtra & " ORDER BY Cliente asc, Emissao asc"

                End If
            End If

            ' Select_Por_Cliente_Dentro_Prazo feeds the in-term grid, whichever of the four
            ' variants was built.
            Dim DA_QueryRef_Por_Cliente As SqlDataAdapter = New SqlDataAdapter(Select_Por_Cliente_Dentro_Prazo, DB)

            DA_QueryRef_Por_Cliente.Fill(Dados_QueryRef_Por_Cliente, View)

            ' Binding creates the grid's columns from this result: twelve for every union variant.
            Controlo_DEbitos_Dentro_ValidadeDataGridView.DataSource = Dados_QueryRef_Por_Cliente.Tables(View)


            ' Only the single-customer queries carry computed Dias and real Contencioso, and those
            ' are hidden; with several customers both columns come back as empty strings and stay
            ' on screen.
            If Contador = 1 Then
                Controlo_DEbitos_Dentro_ValidadeDataGridView.Columns.Item("Dias").Visible = False
                Controlo_DEbitos_Dentro_Validadedatagridview.Columns.Item("Contencioso").Visible = False
            End If

            Dim Dados_QueryRef_Por_Cliente_2 As New DataSet
            If chkContencioso.Checked Then
                ' Overdue by customer: same IN list, Pagamento before today, no credit lines. The
                ' upper bound here is Emissao < Data_Fim, before 23:59:59 of the last day, while
                ' the in-term query uses <=.
                Select_Por_Cliente_Fora_Prazo = "SELECT Codigo as Documento, Cod_Cliente as Codigo,Cliente,Emissao,Pagamento,Credito,Debito," & _
"Pago,Divida,Tipo_doc FROM " & View & " WHERE (Emissao >= CONVERT(smalldatetime, '" & Data_Inicio & "', 105)) and (Emissao < CONVERT(datetime, '" & Data_Fim & "', 105)) and (Cod_Cliente IN (" & Filtro & ")) and " & _
"(Pagamento < CONVERT(smalldatetime, '" & Date.Today & "', 105))" & WhereExtra & "  ORDER BY Cliente asc, Emissao asc"
            Else
                Select_Por_Cliente_Fora_Prazo = "SELECT Codigo as Documento, Cod_Cliente as Codigo,Cliente,Emissao,Pagamento,Credito,Debito," & _
"Pago,Divida,Tipo_doc FROM " & View & " WHERE (Emissao >= CONVERT(smalldatetime, '" & Data_Inicio & "', 105)) and (Emissao < CONVERT(datetime, '" & Data_Fim & "', 105)) and (Cod_Cliente IN (" & Filtro & ")) and " & _
                "(Pagamento < CONVERT(smalldatetime, '" & Date.Today & "', 105)) and Contencioso = 0" & WhereExtra & " ORDER BY Cliente asc, Emissao asc"
            End If
            Dim DA_QueryRef_Por_Cliente_2 As SqlDataAdapter = New SqlDataAdapter(Select_Por_Cliente_Fora_Prazo, DB)
            DA_QueryRef_Por_Cliente_2.Fill(Dados_QueryRef_Por_Cliente_2, View)
            Controlo_DEbitos_Fora_ValidadeDataGridView.DataSource = Dados_QueryRef_Por_Cliente_2.Tables(View)

        End If
        '3) ==================POR VENDEDOR======================================================================
        If (GbConsulta.Text = "Por Vendedor") Or (GbConsulta.Text = "By Salesman") Then

            'Verificar se o filtro possui vendedores:
            If FiltroDataGridView.RowCount = 0 Then
                ' Same empty checks as the customer mode, but after the walk this mode tests
                ' whether Filtro is still empty instead of using a counter.
                BrirobexComponents.MessageBox.Show("Filtro de vendedores vazio!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If

            'CARREGAR A DATAGRID:
            Dim i As Integer = 0
            ' Filtro is cleared again before the walk; Filtro_Nome was cleared at the top of the
            ' handler.
            Filtro = ""
            ' Same selection walk as the customer mode; here the codes in Cells(0) are matched
            ' against the Vendedor column of the source.
            For i = 0 To FiltroDataGridView.RowCount - 1
                If FiltroDataGridView.Rows(i).Selected = True Then
                    If Filtro = "" Then
                        Filtro = Filtro & "'" & FiltroDataGridView.Rows(i).Cells(0).Value.ToString.Replace("'", "''") & "'"
                        Filtro_Nome = Filtro_Nome & FiltroDataGridView.Rows(i).Cells(1).Value.ToString
                    Else
                        Filtro = Filtro & ",'" & FiltroDataGridView.Rows(i).Cells(0).Value.ToString.Replace("'", "''") & "'"
                        Filtro_Nome = Filtro_Nome & ", " & FiltroDataGridView.Rows(i).Cells(1).Value.ToString
                    End If
                End If
            Next

            ' Filtro is still empty only if no row was selected.
            If Filtro = "" Then
                BrirobexComponents.MessageBox.Show("Filtro de vendedores vazio!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If

            Dim Dados_QueryRef_Por_Vendedor As New DataSet
            ' Salesman queries reuse the Select_Por_Cliente_* fields and return plain ten-column
            ' SELECTs without credit lines, so the grid has no Dias or Contencioso to hide.
            If chkContencioso.Checked Then
                ' Ticked: every document of the chosen salesmen issued up to Data_Fim inclusive
                ' and due today or later.
                Select_Por_Cliente_Dentro_Prazo = "SELECT Codigo as Documento, Cod_Cliente as Codigo,Cliente,Emissao,Pagamento,Credito,Debito," & _
"Pago,Divida,Tipo_doc FROM " & View & " WHERE (Emissao >= CONVERT(smalldatetime, '" & Data_Inicio & "', 105)) and (Emissao <= CONVERT(datetime, '" & Data_Fim & "', 105)) and (Vendedor IN (" & Filtro & ")) and " & _
                "(Pagamento >= CONVERT(smalldatetime, '" & Date.Today & "', 105))" & WhereExtra & "  ORDER BY Cliente asc, Emissao asc"

                ' Variant with computed Dias and Contencioso and no due-date condition, stored in
                ' the same field the customer mode uses for its variant.
                Select_Por_Cliente_Dentro_Prazo2 = "SELECT Codigo as Documento, Cod_Cliente as Codigo,Cliente,Emissao,Pagamento,Credito,Debito," & _
                "Pago,Divida,Tipo_doc, datediff(day,GETDATE(),PAGAMENTO) as Dias, Contencioso FROM " & View & " WHERE (Emissao >= CONVERT(smalldatetime, '" & Data_Inicio & "', 105)) and (Emissao <= CONVERT(datetime, '" & Data_Fim & "', 105)) and (Vendedor IN (" & Filtro & "))" & WhereExtra & "  ORDER BY Cliente asc, Emissao asc"

            Else
                ' Unticked: Contencioso = 0 is added and the upper issue bound is strict, Emissao
                ' < Data_Fim.
                Select_Por_Cliente_Dentro_Prazo = "SELECT Codigo as Documento, Cod_Cliente as Codigo,Cliente,Emissao,Pagamento,Credito,Debito," & _
"Pago,Divida,Tipo_doc FROM " & View & " WHERE (Emissao >= CONVERT(smalldatetime, '" & Data_Inicio & "', 105)) and (Emissao < CONVERT(datetime, '" & Data_Fim & "', 105)) and (Vendedor IN (" & Filtro & ")) and " & _
                "(Pagamento >= CONVERT(smalldatetime, '" & Date.Today & "', 105)) and Contencioso = 0" & WhereExtra & " ORDER BY Cliente asc, Emissao asc"

                Select_Por_Cliente_Dentro_Prazo2 = "SELECT Codigo as Documento, Cod_Cliente as Codigo,Cliente,Emissao,Pagamento,Credito,Debito," & _
"Pago,Divida,Tipo_doc, datediff(day,GETDATE(),PAGAMENTO) as Dias, Contencioso FROM " & View & " WHERE (Emissao >= CONVERT(smalldatetime, '" & Data_Inicio & "', 105)) and (Emissao <= CONVERT(datetime, '" & Data_Fim & "', 105)) and (Vendedor IN (" & Filtro & ")) and Contencioso = 0" & WhereExtra & " ORDER BY Cliente asc, Emissao asc"
            End If
            Dim DA_QueryRef_Por_Vendedor As SqlDataAdapter = New SqlDataAdapter(Select_Por_Cliente_Dentro_Prazo, DB)

            DA_QueryRef_Por_Vendedor.Fill(Dados_QueryRef_Por_Vendedor, View)

            ' This result has ten columns, so Dias and Contencioso do not exist in the grid for
            ' this mode.
            Controlo_DEbitos_Dentro_ValidadeDataGridView.DataSource = Dados_QueryRef_Por_Vendedor.Tables(View)


            Dim Dados_QueryRef_Por_Vendedor_2 As New DataSet
            If chkContencioso.Checked Then
                ' Overdue by salesman: Pagamento before today; the litigation box only decides
                ' whether Contencioso = 0 is added.
                Select_Por_Cliente_Fora_Prazo = "SELECT Codigo as Documento, Cod_Cliente as Codigo,Cliente,Emissao,Pagamento,Credito,Debito," & _
            "Pago,Divida,Tipo_doc FROM " & View & " WHERE (Emissao >= CONVERT(smalldatetime, '" & Data_Inicio & "', 105)) and (Emissao < CONVERT(datetime, '" & Data_Fim & "', 105)) and (Vendedor IN (" & Filtro & ")) and " & _
                    "(Pagamento < CONVERT(smalldatetime, '" & Date.Today & "', 105))" & WhereExtra & "  ORDER BY Cliente asc, Emissao asc"
            Else
                Select_Por_Cliente_Fora_Prazo = "SELECT Codigo as Documento, Cod_Cliente as Codigo,Cliente,Emissao,Pagamento,Credito,Debito," & _
        "Pago,Divida,Tipo_doc FROM " & View & " WHERE (Emissao >= CONVERT(smalldatetime, '" & Data_Inicio & "', 105)) and (Emissao < CONVERT(datetime, '" & Data_Fim & "', 105)) and (Vendedor IN (" & Filtro & ")) and " & _
            "(Pagamento < CONVERT(smalldatetime, '" & Date.Today & "', 105)) and Contencioso = 0" & WhereExtra & " ORDER BY Cliente asc, Emissao asc"
            End If
            Dim DA_QueryRef_Por_Vendedor_2 As SqlDataAdapter = New SqlDataAdapter(Select_Por_Cliente_Fora_Prazo, DB)
            DA_QueryRef_Por_Vendedor_2.Fill(Dados_QueryRef_Por_Vendedor_2, View)
            Controlo_DEbitos_Fora_ValidadeDataGridView.DataSource = Dados_QueryRef_Por_Vendedor_2.Tables(View)

        End If

        '4) ===================EM CONTENCIOSO ========================================================================================

        If (GbConsulta.Text = "Em Contencioso") Or (GbConsulta.Text = "On Litigious") Then

            ' Litigation mode ignores the filter grid and the litigation box: it shows only
            ' Contencioso = 1 documents, split by due date like the other modes, and still honours
            ' the 180-day box and the chosen source.
            Dim Dados_QueryRef_Por_Cliente As New DataSet
            ' Everything after the start bound sits in one parenthesised group, so end bound,
            ' due-date test and Contencioso = 1 are all ANDed together.
            Dim DA_QueryRef_Por_Cliente As SqlDataAdapter = New SqlDataAdapter("SELECT Codigo as Documento, Cod_Cliente as Codigo,Cliente,Emissao,Pagamento,Credito,Debito," & _
"Pago,Divida,Tipo_doc FROM " & View & " WHERE (Emissao >= CONVERT(smalldatetime, '" & Data_Inicio & "', 105))and (Emissao <= CONVERT(datetime, '" & Data_Fim & "', 105) and (Pagamento >= " & _
"CONVERT(smalldatetime, '" & Date.Today & "', 105)) and Contencioso = 1)" & WhereExtra & "   ORDER BY Cliente asc, Emissao  asc", DB)

            ' Select_Contencioso holds the litigation list without the due-date split, with Dias
            ' as days from now to Pagamento; it is stored in the field and not passed to an
            ' adapter in this handler.
            Select_Contencioso = "SELECT Codigo as Documento, Cod_Cliente as Codigo,Cliente,Emissao,Pagamento,Credito,Debito," & _
                    "Pago,Divida,Tipo_doc, datediff(day,GETDATE(),PAGAMENTO) as Dias, Contencioso FROM " & View & " WHERE (Emissao >= CONVERT(smalldatetime, '" & Data_Inicio & "', 105))and (Emissao <= CONVERT(datetime, '" & Data_Fim & "', 105))  and Contencioso = 1" & WhereExtra & " ORDER BY Cliente asc, Emissao asc"

            ' Unlike the other modes, the SQL is passed straight to the adapter constructor
            ' instead of being kept in a class field first.
            DA_QueryRef_Por_Cliente.Fill(Dados_QueryRef_Por_Cliente, View)
            Controlo_DEbitos_Dentro_ValidadeDataGridView.DataSource = Dados_QueryRef_Por_Cliente.Tables(View)


            Dim Dados_QueryRef_Por_Cliente_2 As New DataSet
            ' Overdue litigation documents: same shape as the in-term query, with Pagamento before
            ' today.
            Dim DA_QueryRef_Por_Cliente_2 As SqlDataAdapter = New SqlDataAdapter("SELECT Codigo as Documento, Cod_Cliente as Codigo,Cliente,Emissao,Pagamento,Credito,Debito," & _
"Pago,Divida,Tipo_doc FROM " & View & " WHERE (Emissao >= CONVERT(smalldatetime, '" & Data_Inicio & "', 105))and (Emissao <= CONVERT(datetime, '" & Data_Fim & "', 105) and (Pagamento < " & _
"CONVERT(smalldatetime, '" & Date.Today & "', 105)) and Contencioso = 1)" & WhereExtra & "   ORDER BY Cliente asc, Emissao  asc", DB)

            DA_QueryRef_Por_Cliente_2.Fill(Dados_QueryRef_Por_Cliente_2, View)
            ' The overdue grid receives the overdue litigation documents; nothing in this mode
            ' reads the filter grid.
            Controlo_DEbitos_Fora_ValidadeDataGridView.DataSource = Dados_QueryRef_Por_Cliente_2.Tables(View)

        End If

        'Definição da Datagrid e Formatações gerais depois da query carregada para a datagrid:

        Controlo_DEbitos_Dentro_ValidadeDataGridView.Refresh()
        ' From here on both grids are addressed by position, which fits every query above because
        ' all of them begin with the same ten columns: 0 Documento, 1 Codigo, 2 Cliente, 3
        ' Emissao, 4 Pagamento, 5 Credito, 6 Debito, 7 Pago, 8 Divida, 9 Tipo_doc.
        Controlo_DEbitos_Dentro_ValidadeDataGridView.Columns.Item(0).Width = 90
        Controlo_DEbitos_Dentro_ValidadeDataGridView.Columns.Item(1).Width = 70
        ' Fill columns share the width left after the fixed 90 and 70 pixel columns, so the
        ' customer name and the four amounts stretch with the form.
        Controlo_DEbitos_Dentro_ValidadeDataGridView.Columns.Item(2).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        Controlo_DEbitos_Dentro_ValidadeDataGridView.Columns.Item(3).Width = 70
        Controlo_DEbitos_Dentro_ValidadeDataGridView.Columns.Item(4).Width = 70
        Controlo_DEbitos_Dentro_ValidadeDataGridView.Columns.Item(5).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        Controlo_DEbitos_Dentro_ValidadeDataGridView.Columns.Item(6).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        Controlo_DEbitos_Dentro_ValidadeDataGridView.Columns.Item(7).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        Controlo_DEbitos_Dentro_ValidadeDataGridView.Columns.Item(8).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

        ' "d" shows the short date of the current culture without the time; "C2" shows the amounts
        ' as currency with two decimals, also in the current culture.
        Controlo_DEbitos_Dentro_ValidadeDataGridView.Columns.Item(3).DefaultCellStyle.Format = "d"
        Controlo_DEbitos_Dentro_ValidadeDataGridView.Columns.Item(4).DefaultCellStyle.Format = "d"
        Controlo_DEbitos_Dentro_ValidadeDataGridView.Columns.Item(5).DefaultCellStyle.Format = "C2"
        Controlo_DEbitos_Dentro_ValidadeDataGridView.Columns.Item(6).DefaultCellStyle.Format = "C2"
        Controlo_DEbitos_Dentro_ValidadeDataGridView.Columns.Item(7).DefaultCellStyle.Format = "C2"
        Controlo_DEbitos_Dentro_ValidadeDataGridView.Columns.Item(8).DefaultCellStyle.Format = "C2"

        ' Codes and amounts are right-aligned, names and dates left-aligned.
        Controlo_DEbitos_Dentro_ValidadeDataGridView.Columns.Item(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Controlo_DEbitos_Dentro_ValidadeDataGridView.Columns.Item(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        Controlo_DEbitos_Dentro_ValidadeDataGridView.Columns.Item(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        Controlo_DEbitos_Dentro_ValidadeDataGridView.Columns.Item(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        Controlo_DEbitos_Dentro_ValidadeDataGridView.Columns.Item(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Controlo_DEbitos_Dentro_ValidadeDataGridView.Columns.Item(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Controlo_DEbitos_Dentro_ValidadeDataGridView.Columns.Item(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Controlo_DEbitos_Dentro_ValidadeDataGridView.Columns.Item(8).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        ' Column 9 is Tipo_doc in every query shape, so it is hidden here while its header is
        ' still set by the language block below.
        Controlo_DEbitos_Dentro_ValidadeDataGridView.Columns.Item(9).Visible = False
        ' Header and row heights are fixed at 22; RowTemplate applies to the rows the grid creates
        ' from now on.
        Controlo_DEbitos_Dentro_ValidadeDataGridView.ColumnHeadersHeight = 22
        Controlo_DEbitos_Dentro_ValidadeDataGridView.RowTemplate.Height = 22

        ' The overdue grid gets the same layout as the in-term grid, column for column.
        Controlo_DEbitos_Fora_ValidadeDataGridView.Refresh()
        Controlo_DEbitos_Fora_ValidadeDataGridView.Columns.Item(0).Width = 90
        Controlo_DEbitos_Fora_ValidadeDataGridView.Columns.Item(1).Width = 70
        Controlo_DEbitos_Fora_Validadedatagridview.Columns.Item(2).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        Controlo_DEbitos_Fora_ValidadeDataGridView.Columns.Item(3).Width = 70
        Controlo_DEbitos_Fora_ValidadeDataGridView.Columns.Item(4).Width = 70
        Controlo_DEbitos_Fora_ValidadeDataGridView.Columns.Item(5).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        Controlo_DEbitos_Fora_ValidadeDataGridView.Columns.Item(6).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        Controlo_DEbitos_Fora_ValidadeDataGridView.Columns.Item(7).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        Controlo_DEbitos_Fora_ValidadeDataGridView.Columns.Item(8).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

        Controlo_DEbitos_Fora_ValidadeDataGridView.Columns.Item(3).DefaultCellStyle.Format = "d"
        Controlo_DEbitos_Fora_ValidadeDataGridView.Columns.Item(4).DefaultCellStyle.Format = "d"
        Controlo_DEbitos_Fora_ValidadeDataGridView.Columns.Item(5).DefaultCellStyle.Format = "C2"
        Controlo_DEbitos_Fora_ValidadeDataGridView.Columns.Item(6).DefaultCellStyle.Format = "C2"
        Controlo_DEbitos_Fora_ValidadeDataGridView.Columns.Item(7).DefaultCellStyle.Format = "C2"
        Controlo_DEbitos_Fora_ValidadeDataGridView.Columns.Item(8).DefaultCellStyle.Format = "C2"

        Controlo_DEbitos_Fora_ValidadeDataGridView.Columns.Item(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Controlo_DEbitos_Fora_ValidadeDataGridView.Columns.Item(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        Controlo_DEbitos_Fora_ValidadeDataGridView.Columns.Item(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        Controlo_DEbitos_Fora_ValidadeDataGridView.Columns.Item(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        Controlo_DEbitos_Fora_ValidadeDataGridView.Columns.Item(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Controlo_DEbitos_Fora_ValidadeDataGridView.Columns.Item(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Controlo_DEbitos_Fora_ValidadeDataGridView.Columns.Item(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Controlo_DEbitos_Fora_ValidadeDataGridView.Columns.Item(8).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        ' Tipo_doc is hidden on the overdue grid as well.
        Controlo_DEbitos_Fora_ValidadeDataGridView.Columns.Item(9).Visible = False
        Controlo_DEbitos_Fora_ValidadeDataGridView.ColumnHeadersHeight = 22
        Controlo_DEbitos_Fora_ValidadeDataGridView.RowTemplate.Height = 22

        ' The totals are Double and are reused: first for the in-term grid, then reset for the
        ' overdue grid.
        Dim TotalCred As Double = 0
        Dim TotalDeb As Double = 0
        Dim TotalPago As Double = 0
        Dim TotalDiv As Double = 0
        'BOLD DRILLING*
        Dim Drilling_Font = New Font(Controlo_DEbitos_Dentro_ValidadeDataGridView.Font, FontStyle.Bold)
        ' One pass per row both bolds the amounts and adds them to the totals.
        For i As Integer = 0 To Controlo_DEbitos_Dentro_ValidadeDataGridView.RowCount - 1

            ' Value is an Object, so the > 0 test is evaluated late-bound; a positive amount is
            ' bolded whatever numeric type the query returned, while a negative Divida on a credit
            ' line, e.g. -150, stays regular although its Credito of 150 is bold. All bolded cells
            ' share the one Font created above.
            If Controlo_DEbitos_Dentro_ValidadeDataGridView.Rows(i).Cells(5).Value > 0 Then
                Controlo_DEbitos_Dentro_ValidadeDataGridView.Rows(i).Cells(5).Style.Font = Drilling_Font
            End If

            If Controlo_DEbitos_Dentro_ValidadeDataGridView.Rows(i).Cells(6).Value > 0 Then
                Controlo_DEbitos_Dentro_ValidadeDataGridView.Rows(i).Cells(6).Style.Font = Drilling_Font
            End If

            If Controlo_DEbitos_Dentro_ValidadeDataGridView.Rows(i).Cells(7).Value > 0 Then
                Controlo_DEbitos_Dentro_ValidadeDataGridView.Rows(i).Cells(7).Style.Font = Drilling_Font
            End If

            If Controlo_DEbitos_Dentro_ValidadeDataGridView.Rows(i).Cells(8).Value > 0 Then
                Controlo_DEbitos_Dentro_ValidadeDataGridView.Rows(i).Cells(8).Style.Font = Drilling_Font
            End If

            ' Sums by column name rather than index. Credit lines add their credit to TotalCred
            ' and their negated credit to TotalDiv, so the debt total is net of open credits: a
            ' document with Divida 200 and a credit line of 150 give TotalDiv 50.
            TotalCred += Controlo_DEbitos_Dentro_ValidadeDataGridView.Rows(i).Cells("Credito").Value
            TotalDeb += Controlo_DEbitos_Dentro_ValidadeDataGridView.Rows(i).Cells("Debito").Value
            TotalPago += Controlo_DEbitos_Dentro_ValidadeDataGridView.Rows(i).Cells("Pago").Value
            TotalDiv += Controlo_DEbitos_Dentro_ValidadeDataGridView.Rows(i).Cells("Divida").Value

        Next

        ' The pattern has only # placeholders before the decimal point, so a zero whole part
        ' prints nothing: with a comma as decimal separator, as in pt-PT, a zero total becomes
        ' ",00 €", which the next check replaces. The commas switch on the culture's group
        ' separator, so with a point as group separator 1234.5 prints as 1.234,50 €.
        TCreditosPen.Text = TotalCred.ToString("##,##,###.00 €")
        ' Only an exact zero total matches this string; any other total keeps the text the format
        ' produced.
        If TCreditosPen.Text = ",00 €" Then
            TCreditosPen.Text = "0,00 €"
        End If

        TDebitosPen.Text = TotalDeb.ToString("##,##,###.00 €")
        If TDebitosPen.Text = ",00 €" Then
            TDebitosPen.Text = "0,00 €"
        End If

        TPagoPen.Text = TotalPago.ToString("##,##,###.00 €")
        If TPagoPen.Text = ",00 €" Then
            TPagoPen.Text = "0,00 €"
        End If

        ' Debt is rounded half away from zero before formatting, e.g. 10.125 becomes 10.13, while
        ' the other totals are left to the formatter's own rounding.
        TDividaPen.Text = Math.Round(TotalDiv, 2, MidpointRounding.AwayFromZero).ToString("##,##,###.00 €")
        If TDividaPen.Text = ",00 €" Then
            TDividaPen.Text = "0,00 €"
        End If
        '---------------------------------------------------------------
        TotalCred = 0
        ' Reset so the overdue totals start from zero; the loop below mirrors the in-term one.
        TotalDeb = 0
        TotalPago = 0
        TotalDiv = 0
        For i As Integer = 0 To Controlo_DEbitos_Fora_ValidadeDataGridView.RowCount - 1

            If Controlo_DEbitos_Fora_ValidadeDataGridView.Rows(i).Cells(5).Value > 0 Then
                Controlo_DEbitos_Fora_ValidadeDataGridView.Rows(i).Cells(5).Style.Font = Drilling_Font
            End If

            If Controlo_DEbitos_Fora_ValidadeDataGridView.Rows(i).Cells(6).Value > 0 Then
                Controlo_DEbitos_Fora_ValidadeDataGridView.Rows(i).Cells(6).Style.Font = Drilling_Font
            End If

            If Controlo_DEbitos_Fora_ValidadeDataGridView.Rows(i).Cells(7).Value > 0 Then
                Controlo_DEbitos_Fora_ValidadeDataGridView.Rows(i).Cells(7).Style.Font = Drilling_Font
            End If

            If Controlo_DEbitos_Fora_ValidadeDataGridView.Rows(i).Cells(8).Value > 0 Then
                Controlo_DEbitos_Fora_ValidadeDataGridView.Rows(i).Cells(8).Style.Font = Drilling_Font
            End If

            ' Same summing as the in-term loop, now over the overdue rows only.
            TotalCred += Controlo_DEbitos_Fora_ValidadeDataGridView.Rows(i).Cells("Credito").Value
            TotalDeb += Controlo_DEbitos_Fora_ValidadeDataGridView.Rows(i).Cells("Debito").Value
            TotalPago += Controlo_DEbitos_Fora_ValidadeDataGridView.Rows(i).Cells("Pago").Value
            TotalDiv += Controlo_DEbitos_Fora_ValidadeDataGridView.Rows(i).Cells("Divida").Value

        Next

        ' Overdue totals go to the *Atr labels with the same zero patch as the in-term *Pen
        ' labels.
        TCreditosAtr.Text = TotalCred.ToString("##,##,###.00 €")
        If TCreditosAtr.Text = ",00 €" Then
            TCreditosAtr.Text = "0,00 €"
        End If

        TDebitosAtr.Text = TotalDeb.ToString("##,##,###.00 €")
        If TDebitosAtr.Text = ",00 €" Then
            TDebitosAtr.Text = "0,00 €"
        End If

        TPagoAtr.Text = TotalPago.ToString("##,##,###.00 €")
        If TPagoAtr.Text = ",00 €" Then
            TPagoAtr.Text = "0,00 €"
        End If

        ' Overdue debt is rounded the same way as the in-term debt before formatting.
        TDividaAtr.Text = Math.Round(TotalDiv, 2, MidpointRounding.AwayFromZero).ToString("##,##,###.00 €")
        If TDividaAtr.Text = ",00 €" Then
            TDividaAtr.Text = "0,00 €"
        End If

        ' DEFINIÇÃO DE COLUMNS HEADERS PARA AS DIVERSAS LINGUAS:
        Select Case My.Settings.idioma

            ' Headers follow My.Settings.idioma; de-DE and fr-FR receive the same English texts as
            ' en-EN, and any other value leaves the headers as the column names the query
            ' returned.
            Case "de-DE"

                Controlo_DEbitos_Dentro_ValidadeDataGridView.Columns.Item(0).HeaderText = "Document"
                Controlo_DEbitos_Dentro_ValidadeDataGridView.Columns.Item(1).HeaderText = "Code"
                Controlo_DEbitos_Dentro_ValidadeDataGridView.Columns.Item(2).HeaderText = "Customer"
                Controlo_DEbitos_Dentro_ValidadeDataGridView.Columns.Item(3).HeaderText = "Date"
                Controlo_DEbitos_Dentro_ValidadeDataGridView.Columns.Item(4).HeaderText = "Payment"
                Controlo_DEbitos_Dentro_ValidadeDataGridView.Columns.Item(5).HeaderText = "Credit"
                Controlo_DEbitos_Dentro_ValidadeDataGridView.Columns.Item(6).HeaderText = "Debit"
                Controlo_DEbitos_Dentro_ValidadeDataGridView.Columns.Item(7).HeaderText = "Paid"
                Controlo_DEbitos_Dentro_ValidadeDataGridView.Columns.Item(8).HeaderText = "Debt"
                Controlo_DEbitos_Dentro_ValidadeDataGridView.Columns.Item(9).HeaderText = "Type Doc"

                ' The overdue grid gets the same headers, so both grids read alike whatever the
                ' language.
                Controlo_DEbitos_Fora_ValidadeDataGridView.Columns.Item(0).HeaderText = "Document"
                Controlo_DEbitos_Fora_ValidadeDataGridView.Columns.Item(1).HeaderText = "Code"
                Controlo_DEbitos_Fora_ValidadeDataGridView.Columns.Item(2).HeaderText = "Customer"
                Controlo_DEbitos_Fora_ValidadeDataGridView.Columns.Item(3).HeaderText = "Date"
                Controlo_DEbitos_Fora_ValidadeDataGridView.Columns.Item(4).HeaderText = "Payment"
                Controlo_DEbitos_Fora_ValidadeDataGridView.Columns.Item(5).HeaderText = "Credit"
                Controlo_DEbitos_Fora_ValidadeDataGridView.Columns.Item(6).HeaderText = "Debit"
                Controlo_DEbitos_Fora_ValidadeDataGridView.Columns.Item(7).HeaderText = "Paid"
                Controlo_DEbitos_Fora_ValidadeDataGridView.Columns.Item(8).HeaderText = "Debt"
                Controlo_DEbitos_Fora_ValidadeDataGridView.Columns.Item(9).HeaderText = "Type Doc"

            Case "fr-FR"

                Controlo_DEbitos_Dentro_ValidadeDataGridView.Columns.Item(0).HeaderText = "Document"
                Controlo_DEbitos_Dentro_ValidadeDataGridView.Columns.Item(1).HeaderText = "Code"
                Controlo_DEbitos_Dentro_ValidadeDataGridView.Columns.Item(2).HeaderText = "Customer"
                Controlo_DEbitos_Dentro_ValidadeDataGridView.Columns.Item(3).HeaderText = "Date"
                Controlo_DEbitos_Dentro_ValidadeDataGridView.Columns.Item(4).HeaderText = "Payment"
                Controlo_DEbitos_Dentro_ValidadeDataGridView.Columns.Item(5).HeaderText = "Credit"
                Controlo_DEbitos_Dentro_ValidadeDataGridView.Columns.Item(6).HeaderText = "Debit"
                Controlo_DEbitos_Dentro_ValidadeDataGridView.Columns.Item(7).HeaderText = "Paid"
                Controlo_DEbitos_Dentro_ValidadeDataGridView.Columns.Item(8).HeaderText = "Debt"
                Controlo_DEbitos_Dentro_ValidadeDataGridView.Columns.Item(9).HeaderText = "Type Doc"

                Controlo_DEbitos_Fora_ValidadeDataGridView.Columns.Item(0).HeaderText = "Document"
                Controlo_DEbitos_Fora_ValidadeDataGridView.Columns.Item(1).HeaderText = "Code"
                Controlo_DEbitos_Fora_ValidadeDataGridView.Columns.Item(2).HeaderText = "Customer"
                Controlo_DEbitos_Fora_ValidadeDataGridView.Columns.Item(3).HeaderText = "Date"
                Controlo_DEbitos_Fora_ValidadeDataGridView.Columns.Item(4).HeaderText = "Payment"
                Controlo_DEbitos_Fora_ValidadeDataGridView.Columns.Item(5).HeaderText = "Credit"
                Controlo_DEbitos_Fora_ValidadeDataGridView.Columns.Item(6).HeaderText = "Debit"
                Controlo_DEbitos_Fora_ValidadeDataGridView.Columns.Item(7).HeaderText = "Paid"
                Controlo_DEbitos_Fora_ValidadeDataGridView.Columns.Item(8).HeaderText = "Debt"
                Controlo_DEbitos_Fora_ValidadeDataGridView.Columns.Item(9).HeaderText = "Type Doc"

            ' The en-EN block is identical to the two blocks above it.
            Case "en-EN"
                Controlo_DEbitos_Dentro_ValidadeDataGridView.Columns.Item(0).HeaderText = "Document"
                Controlo_DEbitos_Dentro_ValidadeDataGridView.Columns.Item(1).HeaderText = "Code"
                Controlo_DEbitos_Dentro_ValidadeDataGridView.Columns.Item(2).HeaderText = "Customer"
                Controlo_DEbitos_Dentro_ValidadeDataGridView.Columns.Item(3).HeaderText = "Date"
                Controlo_DEbitos_Dentro_ValidadeDataGridView.Columns.Item(4).HeaderText = "Payment"
                Controlo_DEbitos_Dentro_ValidadeDataGridView.Columns.Item(5).HeaderText = "Credit"
                Controlo_DEbitos_Dentro_ValidadeDataGridView.Columns.Item(6).HeaderText = "Debit"
                Controlo_DEbitos_Dentro_ValidadeDataGridView.Columns.Item(7).HeaderText = "Paid"
                Controlo_DEbitos_Dentro_ValidadeDataGridView.Columns.Item(8).HeaderText = "Debt"
                Controlo_DEbitos_Dentro_ValidadeDataGridView.Columns.Item(9).HeaderText = "Type Doc"

                Controlo_DEbitos_Fora_ValidadeDataGridView.Columns.Item(0).HeaderText = "Document"
                Controlo_DEbitos_Fora_ValidadeDataGridView.Columns.Item(1).HeaderText = "Code"
                Controlo_DEbitos_Fora_ValidadeDataGridView.Columns.Item(2).HeaderText = "Customer"
                Controlo_DEbitos_Fora_ValidadeDataGridView.Columns.Item(3).HeaderText = "Date"
                Controlo_DEbitos_Fora_ValidadeDataGridView.Columns.Item(4).HeaderText = "Payment"
                Controlo_DEbitos_Fora_ValidadeDataGridView.Columns.Item(5).HeaderText = "Credit"
                Controlo_DEbitos_Fora_ValidadeDataGridView.Columns.Item(6).HeaderText = "Debit"
                Controlo_DEbitos_Fora_ValidadeDataGridView.Columns.Item(7).HeaderText = "Paid"
                Controlo_DEbitos_Fora_ValidadeDataGridView.Columns.Item(8).HeaderText = "Debt"
                Controlo_DEbitos_Fora_ValidadeDataGridView.Columns.Item(9).HeaderText = "Type Doc"

            ' pt-PT uses Portuguese labels; column 9 keeps Tipo_doc, the raw column name, as its
            ' header.
            Case "pt-PT"
                Controlo_DEbitos_Dentro_ValidadeDataGridView.Columns.Item(0).HeaderText = "Documento"
                Controlo_DEbitos_Dentro_ValidadeDataGridView.Columns.Item(1).HeaderText = "Código"
                Controlo_DEbitos_Dentro_ValidadeDataGridView.Columns.Item(2).HeaderText = "Cliente"
                Controlo_DEbitos_Dentro_ValidadeDataGridView.Columns.Item(3).HeaderText = "Emissão"
                Controlo_DEbitos_Dentro_ValidadeDataGridView.Columns.Item(4).HeaderText = "Pagamento"
                Controlo_DEbitos_Dentro_ValidadeDataGridView.Columns.Item(5).HeaderText = "Crédito"
                Controlo_DEbitos_Dentro_ValidadeDataGridView.Columns.Item(6).HeaderText = "Débito"
                Controlo_DEbitos_Dentro_ValidadeDataGridView.Columns.Item(7).HeaderText = "Pago"
                Controlo_DEbitos_Dentro_ValidadeDataGridView.Columns.Item(8).HeaderText = "Divida"
                Controlo_DEbitos_Dentro_ValidadeDataGridView.Columns.Item(9).HeaderText = "Tipo_doc"

                Controlo_DEbitos_Fora_ValidadeDataGridView.Columns.Item(0).HeaderText = "Documento"
                Controlo_DEbitos_Fora_ValidadeDataGridView.Columns.Item(1).HeaderText = "Código"
                Controlo_DEbitos_Fora_ValidadeDataGridView.Columns.Item(2).HeaderText = "Cliente"
                Controlo_DEbitos_Fora_ValidadeDataGridView.Columns.Item(3).HeaderText = "Emissão"
                Controlo_DEbitos_Fora_ValidadeDataGridView.Columns.Item(4).HeaderText = "Pagamento"
                Controlo_DEbitos_Fora_ValidadeDataGridView.Columns.Item(5).HeaderText = "Crédito"
                Controlo_DEbitos_Fora_ValidadeDataGridView.Columns.Item(6).HeaderText = "Débito"
                Controlo_DEbitos_Fora_ValidadeDataGridView.Columns.Item(7).HeaderText = "Pago"
                Controlo_DEbitos_Fora_ValidadeDataGridView.Columns.Item(8).HeaderText = "Divida"
                Controlo_DEbitos_Fora_ValidadeDataGridView.Columns.Item(9).HeaderText = "Tipo_doc"
        End Select


    End Sub

End Class
