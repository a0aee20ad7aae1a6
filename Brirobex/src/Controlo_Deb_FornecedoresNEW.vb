''' <summary>
''' Lists supplier documents from SQL Server in two grids: those whose payment date is today or
''' later, and those whose payment date is already past. Each grid gets its own totals, and the same
''' data can be printed through FastReport. BtnOk_Click builds the SQL for the mode chosen in
''' GbConsulta (by date or by supplier), fills both grids and stores a combined query in a form
''' field. The print methods later hand that stored query to the report, so a search must run before
''' printing. The supplier list used as a filter is loaded and searched by the mode-selection and
''' text-box handlers.
''' </summary>
Public Class Controlo_Deb_FornecedoresNEW

    Dim report As New FastReport.Report

    ''' <summary>
    ''' BtnOk_Click rebuilds Filtro as a comma list of quoted supplier codes, e.g. '12','7'. It is
    ''' pasted into IN (...) clauses and, when only one supplier is chosen, into an equality test.
    ''' </summary>
    Dim Filtro As String
    Dim Filtro_Nome As String
    ''' <summary>
    ''' The date-mode query texts are kept as fields so the print methods can reuse them.
    ''' Select_Por_Data_Dentro_Prazo2 is the within-term query without its ORDER BY, joined by UNION
    ''' ALL to the overdue query. It stays Nothing until a date-mode search has run.
    ''' </summary>
    Dim Select_Por_Data_Dentro_Prazo As String
    Dim Select_Por_Data_Fora_Prazo As String
    Dim Select_Por_Data_Dentro_Prazo2 As String

    Dim Select_Por_Vendedor_Dentro_Prazo As String
    Dim Select_Por_Vendedor_Fora_Prazo As String

    ''' <summary>
    ''' These play the same roles as the date-mode fields but are filled by the supplier-mode branch
    ''' of BtnOk_Click. Select_Por_Fornecedor_Dentro_Prazo2 is the text the reports receive in "Por
    ''' Fornecedor" mode.
    ''' </summary>
    Dim Select_Por_Fornecedor_Dentro_Prazo As String
    Dim Select_Por_Fornecedor_Fora_Prazo As String
    Dim Select_Por_Fornecedor_Dentro_Prazo2 As String



    ''' <summary>
    ''' Runs the search in four stages: it normalises the chosen dates, picks the source table or
    ''' function, and builds and runs the within-term and overdue queries for the active mode. It
    ''' then lays out both grids, bolds non-zero amounts, writes the totals and sets the header
    ''' texts. A mode text other than the two handled ones skips both query branches and goes
    ''' straight to the layout code, which indexes columns 0 to 11 of whatever the grids are bound
    ''' to.
    ''' </summary>
    Private Sub BtnOk_Click(sender As Object, e As EventArgs) Handles BtnOk.Click
        DtpData_Inicio.Format = DateTimePickerFormat.Custom
        DtpData_Inicio.CustomFormat = "dd-MM-yyyy HH:mm:ss"
        ' Forcing the start date to midnight lets the >= test on Emissao include documents issued
        ' at any time on the first day.
        DtpData_Inicio.Value = New DateTime(DtpData_Inicio.Value.Year, DtpData_Inicio.Value.Month, DtpData_Inicio.Value.Day, 0, 0, 0)
        ' Assigning the Date to a String uses VB's culture-dependent conversion, which writes the
        ' date alone when the time is midnight. The SQL below parses this text with CONVERT style
        ' 105 (dd-mm-yyyy), so the queries rely on the current culture writing the day first.
        Dim Data_Ini_Depois_Filtro As String = DtpData_Inicio.Value
        ' Puts the display back to date-only after the time has been used to build the filter
        ' text.
        DtpData_Inicio.CustomFormat = "dd-MM-yyyy"

        DtpData_Fim.Format = DateTimePickerFormat.Custom
        DtpData_Fim.CustomFormat = "dd-MM-yyyy HH:mm:ss"
        ' Pushes the end date to 23:59:29 of the chosen day, so documents issued on the last day
        ' up to that time pass the <= test on Emissao. Example: a picker showing 31-01 becomes
        ' 31-01 23:59:29.
        DtpData_Fim.Value = New DateTime(DtpData_Fim.Value.Year, DtpData_Fim.Value.Month, DtpData_Fim.Value.Day, 23, 59, 29)
        Dim Data_Fim_Depois_Filtro As String = DtpData_Fim.Value
        DtpData_Fim.CustomFormat = "dd-MM-yyyy"

        ' By default the queries read from this table or view. The same name is also the DataSet
        ' table name that the grids are bound to.
        Dim DataSource_Debitos As String = "CONTROLO_DEBITO_FORNECEDORES_NEW"

        ' With the checkbox ticked, the source becomes a table-valued function call that receives
        ' both bounds as yyyy-MM-dd HH:mm:ss text, a form that does not depend on the culture.
        If ChkNewQuery.Checked Then
            DtpData_Inicio.CustomFormat = "yyyy-MM-dd HH:mm:ss"
            Dim Val_Inicio As String = DtpData_Inicio.Value.ToString("yyyy-MM-dd HH:mm:ss")
            DtpData_Inicio.CustomFormat = "dd-MM-yyyy"

            DtpData_Fim.CustomFormat = "yyyy-MM-dd HH:mm:ss"
            Dim Val_Fim As String = DtpData_Fim.Value.ToString("yyyy-MM-dd HH:mm:ss")
            DtpData_Fim.CustomFormat = "dd-MM-yyyy"

            ' The whole call text also becomes the DataSet table name used by Fill and by the grid
            ' binding. Because both read the same variable, the two names always match.
            DataSource_Debitos = "fn_SELECT_dbo_Controlo_Debito_Fornecedores('" & Val_Inicio & "', '" & Val_Fim & "')"
        End If

        ' Both filters are cleared on every search so a previous run's supplier list cannot carry
        ' over into this one; below, Filtro_Nome is only ever appended to.
        Filtro_Nome = ""
        Filtro = ""

        ' Removing the columns lets the grid rebuild them from the new result set. The positional
        ' formatting further down depends on that result set's column order.
        Controlo_DEbitos_Dentro_ValidadeDataGridView.Columns.Clear()

        ' The connection is not opened here, because SqlDataAdapter.Fill opens a closed connection
        ' for the duration of the fill and closes it again.
        Dim connectionString As String = My.Settings.BrirobexConnectionString
        Dim sqlConnection1 As New SqlClient.SqlConnection(connectionString)

        If GbConsulta.Text = "Por Data" Then
            Dim oDs As New DataSet

            'Por vencer
            Select_Por_Data_Dentro_Prazo = "with Pagamentos as (" & _
                                           "select * " & _
                                           "from pagamento_auto_forn_cb " & _
                                           "where Codigo_Auto in (select MAX(codigo_auto) " & _
                                           "from pagamento_auto_forn_cb " & _
                                           "group by cod_fornecedor)" & _
                                           ")" & _
                                           " select 'Crédito C. Corrente' as Documento, '' as CodDocFor, cod_fornecedor as Codigo, Nome_Fornecedor AS Fornecedor, Data_Emissao AS Emissao, Data_Emissao AS Pagamento, " & _
                                           " Credito, '0'  AS Debito, '0' as  Pago, (Credito*(-1))  AS Divida, '' as Tipo_Doc, '' as Dias" & _
                                           " from PAGAMENTOS" & _
                                           " where PaymentStatus <> 'A' AND Credito > 0"
            ' The text above takes, per supplier, the pagamento_auto_forn_cb row with the highest
            ' Codigo_Auto. If its Credito is positive and its status is not 'A', it becomes one
            ' 'Crédito C. Corrente' line whose Divida is the credit negated. For example, Credito
            ' 150 gives Divida -150, which lowers the pending total. Line breaks and UNION ALL are
            ' added around it so the document query can follow.
            Select_Por_Data_Dentro_Prazo = vbLf & vbCr & Select_Por_Data_Dentro_Prazo & vbLf & vbCr & "union all" & vbLf & vbCr
            ' Selects documents issued between the two bounds whose payment date is today or
            ' later. Dias counts the days from now to Pagamento, so a document due in 10 days
            ' gives 10. UNION ALL matches columns by position, so this select must keep the same
            ' column count and order as the credit select. The single ORDER BY at the end sorts
            ' the combined rows, and Date.Today goes through the same string conversion as the
            ' bounds.
            Select_Por_Data_Dentro_Prazo = Select_Por_Data_Dentro_Prazo & _
                                           "SELECT Codigo as Documento, CodDocFor, Cod_Fornecedor as codigo, Fornecedor,Emissao,Pagamento," & _
                                           "Credito,Debito,Pago,Divida,Tipo_doc,datediff(day,GETDATE(),PAGAMENTO) as Dias FROM " & DataSource_Debitos & _
                                           " WHERE (Emissao >= CONVERT(smalldatetime, '" & Data_Ini_Depois_Filtro & "', 105))and " & _
                                           "(Emissao <= CONVERT(smalldatetime, '" & Data_Fim_Depois_Filtro & "', 105) and " & _
                                           "(Pagamento >= CONVERT(smalldatetime, '" & Date.Today & "', 105)))   " & _
                                           "ORDER BY Fornecedor asc, Emissao asc"

            Dim SDA As New SqlClient.SqlDataAdapter(Select_Por_Data_Dentro_Prazo, sqlConnection1)
            ' Fill stores the rows under the DataSource_Debitos table name, the same name read
            ' back on the next line. A SQL error here propagates out of the handler because
            ' nothing here catches it.
            SDA.Fill(oDs, DataSource_Debitos)

            Controlo_DEbitos_Dentro_ValidadeDataGridView.DataSource = oDs.Tables(DataSource_Debitos)

            Dim oDs2 As New DataSet

            ' Overdue documents use the same columns and date bounds but require Pagamento before
            ' today, and they carry no credit lines, so credits only ever appear in the
            ' within-term grid.
            Select_Por_Data_Fora_Prazo = "SELECT Codigo as Documento, CodDocFor, Cod_Fornecedor as Codigo," & _
                                         "Fornecedor,Emissao,Pagamento,Credito,Debito,Pago,Divida,Tipo_doc, datediff(day,GETDATE(),PAGAMENTO) as Dias FROM " & DataSource_Debitos & _
                                         " WHERE (Emissao >= CONVERT(smalldatetime, '" & Data_Ini_Depois_Filtro & "', 105))and " & _
                                         "(Emissao <= CONVERT(smalldatetime, '" & Data_Fim_Depois_Filtro & "', 105) and " & _
                                         "(Pagamento < CONVERT(smalldatetime, '" & Date.Today & "', 105)))   " & _
                                         "ORDER BY Fornecedor asc, Emissao asc "

            ' Builds the text the reports run. Removing the within-term ORDER BY lets that query
            ' sit before UNION ALL, and the overdue query's own ORDER BY then sorts the whole
            ' union. The Replace only matches this exact wording, so changing the ORDER BY text in
            ' either query changes the result.
            Select_Por_Data_Dentro_Prazo2 = Select_Por_Data_Dentro_Prazo.Replace("ORDER BY Fornecedor asc, Emissao asc", "") & _
                                            vbLf & vbCr & "union all" & vbLf & vbCr & Select_Por_Data_Fora_Prazo

            Dim SDA2 As New SqlClient.SqlDataAdapter(Select_Por_Data_Fora_Prazo, sqlConnection1)
            SDA2.Fill(oDs2, DataSource_Debitos)

            Controlo_DEbitos_Fora_ValidadeDataGridView.DataSource = oDs2.Tables(DataSource_Debitos)

        End If


        ' Supplier mode needs rows listed in FiltroDataGridView; with an empty list it warns and
        ' leaves without querying.
        If GbConsulta.Text = "Por Fornecedor" Then
            If FiltroDataGridView.RowCount = 0 Then
                BrirobexComponents.MessageBox.Show("Filtro de fornecedores vazio!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If


            Dim i, c As Integer
            i = 0
            c = 0
            Filtro = ""

            ' Collects the selected rows in grid order. Column 0 (the code) is quoted, and column
            ' 1 (the name) is joined with ", ". Example: selected rows 12/Alfa and 7/Beta give
            ' Filtro '12','7' and Filtro_Nome "Alfa, Beta", with c counting 2.
            For i = 0 To FiltroDataGridView.RowCount - 1

                If FiltroDataGridView.Rows(i).Selected = True Then
                    c = c + 1
                    If Filtro = "" Then
                        ' Doubling single quotes keeps a code that contains ' inside its SQL
                        ' string literal, e.g. A'1 becomes 'A''1'.
                        Filtro = Filtro & "'" & FiltroDataGridView.Rows(i).Cells(0).Value.ToString.Replace("'", "''") & "'"
                        Filtro_Nome = Filtro_Nome & FiltroDataGridView.Rows(i).Cells(1).Value.ToString
                    Else
                        Filtro = Filtro & ",'" & FiltroDataGridView.Rows(i).Cells(0).Value.ToString.Replace("'", "''") & "'"
                        Filtro_Nome = Filtro_Nome & ", " & FiltroDataGridView.Rows(i).Cells(1).Value.ToString
                    End If
                End If
            Next

            ' A non-empty list is not enough, because the rows must also be selected. c stays 0
            ' when suppliers are listed but none is selected, and the search stops with the same
            ' warning.
            If c = 0 Then
                BrirobexComponents.MessageBox.Show("Filtro de fornecedores vazio!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            Dim oDs As New DataSet

            ' With exactly one supplier, the credit line comes from that supplier's latest
            ' pagamento_auto_forn_cb row (TOP 1 by Codigo_Auto descending). It is matched with =
            ' because Filtro then holds a single quoted code. These selects add a blank
            ' Contencioso column, giving 13 columns against 12 in date mode.
            If c = 1 Then
                Select_Por_Fornecedor_Dentro_Prazo = "with Pagamentos as (" & _
                                                     "select top 1 * " & _
                                                     "from pagamento_auto_forn_cb " & _
                                                     "where Cod_Fornecedor = " & Filtro & " order by Codigo_Auto desc)" & _
                                                     " select 'Crédito C. Corrente' as Documento, '0' AS CodDocFor, Cod_Fornecedor as Codigo, Nome_Fornecedor AS Fornecedor, Data_Emissao AS Emissao, Data_Emissao AS Pagamento, " & _
                                                     " Credito, '0'  AS Debito, '0' as  Pago, (Credito*(-1))  AS Divida, '' as Tipo_Doc," & _
                                                     "'' as Dias, '' as Contencioso" & _
                                                     " from PAGAMENTOS" & _
                                                     " where PaymentStatus <> 'A' AND Credito > 0"
                Select_Por_Fornecedor_Dentro_Prazo = vbLf & vbCr & Select_Por_Fornecedor_Dentro_Prazo & vbLf & vbCr & "union all" & vbLf & vbCr

                Select_Por_Fornecedor_Dentro_Prazo = Select_Por_Fornecedor_Dentro_Prazo & _
                                                      "SELECT Codigo as Documento, CodDocFor, Cod_Fornecedor as Codigo,Fornecedor," & _
                                                      "Emissao,Pagamento,Credito,Debito,Pago,Divida,Tipo_doc, datediff(day,GETDATE(),PAGAMENTO) as Dias,'' as Contencioso FROM " & DataSource_Debitos & _
                                                      " WHERE " & _
                                                      " (Emissao >= CONVERT(smalldatetime, '" & Data_Ini_Depois_Filtro & "', 105)) and " & _
                                                      "(Emissao <= CONVERT(smalldatetime, '" & Data_Fim_Depois_Filtro & "', 105)) and " & _
                                                      "(Cod_Fornecedor IN (" & Filtro & "))and " & _
                                                      "(Pagamento >= CONVERT(smalldatetime, '" & Date.Today & "', 105))" & _
                                                      "  ORDER BY Fornecedor asc, Emissao asc"
            Else
                ' With several suppliers, the credit lines come instead from
                ' vw_creditos_anteriores_For for every selected code. Dias and Contencioso are
                ' left blank so the column count matches the document select this is unioned with.
                Select_Por_Fornecedor_Dentro_Prazo = "SELECT 'Crédito C. Corrente' as Documento, '' as CodDocFor, Codigo,Fornecedor," & _
                                                     "Emissao,Pagamento,Credito,Debito,Pago,Divida,Tipo_doc,'' as Dias, '' as Contencioso from vw_creditos_anteriores_For" & _
                                                     " where Codigo in (" & Filtro & ")"
                Select_Por_Fornecedor_Dentro_Prazo = vbLf & vbCr & Select_Por_Fornecedor_Dentro_Prazo & vbLf & vbCr & "union all" & vbLf & vbCr

                ' Applies the same within-term rule as date mode (issued within the bounds,
                ' payment today or later), restricted to the selected codes.
                Select_Por_Fornecedor_Dentro_Prazo = Select_Por_Fornecedor_Dentro_Prazo & _
                                                     "SELECT Codigo as Documento, CodDocFor, Cod_Fornecedor as Codigo,Fornecedor," & _
                                                      "Emissao,Pagamento,Credito,Debito,Pago,Divida,Tipo_doc, datediff(day,GETDATE(),PAGAMENTO) as Dias,'' AS Contencioso FROM " & DataSource_Debitos & _
                                                      " WHERE " & _
                                                      " (Emissao >= CONVERT(smalldatetime, '" & Data_Ini_Depois_Filtro & "', 105)) and " & _
                                                      "(Emissao <= CONVERT(smalldatetime, '" & Data_Fim_Depois_Filtro & "', 105)) and " & _
                                                      "(Cod_Fornecedor IN (" & Filtro & "))and " & _
                                                      "(Pagamento >= CONVERT(smalldatetime, '" & Date.Today & "', 105))" & _
                                                      "  ORDER BY Fornecedor asc, Emissao asc"
            End If

            Dim SDA As New SqlClient.SqlDataAdapter(Select_Por_Fornecedor_Dentro_Prazo, sqlConnection1)
            SDA.Fill(oDs, DataSource_Debitos)

            Controlo_DEbitos_Dentro_ValidadeDataGridView.DataSource = oDs.Tables(DataSource_Debitos)

            Dim oDs2 As New DataSet

            ' Selects the overdue documents for the selected codes, with Pagamento before today.
            ' Its ORDER BY is the one kept when the report query is assembled below.
            Select_Por_Fornecedor_Fora_Prazo = "SELECT Codigo as Documento, CodDocFor, Cod_Fornecedor as Codigo,Fornecedor," & _
                                               "Emissao,Pagamento,Credito,Debito,Pago,Divida,Tipo_doc, datediff(day,GETDATE(),PAGAMENTO) as Dias,'' as Contencioso FROM " & DataSource_Debitos & _
                                               " WHERE" & _
                                               " (Emissao >= CONVERT(smalldatetime, '" & Data_Ini_Depois_Filtro & "', 105)) and " & _
                                               "(Emissao <= CONVERT(smalldatetime, '" & Data_Fim_Depois_Filtro & "', 105)) and " & _
                                               "(Cod_Fornecedor IN (" & Filtro & "))and" & _
                                               " (Pagamento < CONVERT(smalldatetime, '" & Date.Today & "', 105))" & _
                                               "  ORDER BY Fornecedor asc, Emissao asc"


            Dim SAD2 As New SqlClient.SqlDataAdapter(Select_Por_Fornecedor_Fora_Prazo, sqlConnection1)
            SAD2.Fill(oDs2, DataSource_Debitos)

            Controlo_DEbitos_Fora_ValidadeDataGridView.DataSource = oDs2.Tables(DataSource_Debitos)

            ' As in date mode, this is built after both grids are bound. The within-term text
            ' loses its ORDER BY and the overdue query is appended with UNION ALL for the reports.
            Select_Por_Fornecedor_Dentro_Prazo2 = Select_Por_Fornecedor_Dentro_Prazo.Replace("ORDER BY Fornecedor asc, Emissao asc", "") & _
                                                  vbLf & vbCr & "union all" & vbLf & vbCr & Select_Por_Fornecedor_Fora_Prazo

        End If

        Controlo_DEbitos_Dentro_ValidadeDataGridView.Refresh()
        ' Layout is by position: 0 Documento, 1 CodDocFor, 2 code, 3 supplier name filling the
        ' spare width, 4 and 5 dates, 6 to 9 Credito, Debito, Pago and Divida. Any change to the
        ' order of the select lists must be mirrored here and in the second grid.
        Controlo_DEbitos_Dentro_ValidadeDataGridView.Columns(0).Width = 100
        Controlo_DEbitos_Dentro_ValidadeDataGridView.Columns(1).Width = 70
        Controlo_DEbitos_Dentro_ValidadeDataGridView.Columns(2).Width = 70
        Controlo_DEbitos_Dentro_ValidadeDataGridView.Columns(3).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        Controlo_DEbitos_Dentro_ValidadeDataGridView.Columns(4).Width = 70
        Controlo_DEbitos_Dentro_ValidadeDataGridView.Columns(5).Width = 70
        Controlo_DEbitos_Dentro_ValidadeDataGridView.Columns(6).Width = 100
        Controlo_DEbitos_Dentro_ValidadeDataGridView.Columns(7).Width = 100
        Controlo_DEbitos_Dentro_ValidadeDataGridView.Columns(8).Width = 100
        Controlo_DEbitos_Dentro_ValidadeDataGridView.Columns(9).Width = 100
        ' "d" shows the current culture's short date, and "C2" shows a currency amount with two
        ' decimals, also taken from the current culture.
        Controlo_DEbitos_Dentro_ValidadeDataGridView.Columns(4).DefaultCellStyle.Format = "d"
        Controlo_DEbitos_Dentro_ValidadeDataGridView.Columns(5).DefaultCellStyle.Format = "d"
        Controlo_DEbitos_Dentro_ValidadeDataGridView.Columns(6).DefaultCellStyle.Format = "C2"
        Controlo_DEbitos_Dentro_ValidadeDataGridView.Columns(7).DefaultCellStyle.Format = "C2"
        Controlo_DEbitos_Dentro_ValidadeDataGridView.Columns(8).DefaultCellStyle.Format = "C2"
        Controlo_DEbitos_Dentro_ValidadeDataGridView.Columns(9).DefaultCellStyle.Format = "C2"
        Controlo_DEbitos_Dentro_ValidadeDataGridView.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        Controlo_DEbitos_Dentro_ValidadeDataGridView.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Controlo_DEbitos_Dentro_ValidadeDataGridView.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        Controlo_DEbitos_Dentro_ValidadeDataGridView.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        Controlo_DEbitos_Dentro_ValidadeDataGridView.Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Controlo_DEbitos_Dentro_ValidadeDataGridView.Columns(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Controlo_DEbitos_Dentro_ValidadeDataGridView.Columns(8).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Controlo_DEbitos_Dentro_ValidadeDataGridView.Columns(9).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        ' Hides Tipo_doc and Dias. Contencioso, the 13th column in supplier mode, gets no setting
        ' here and stays visible.
        Controlo_DEbitos_Dentro_ValidadeDataGridView.Columns(10).Visible = False
        Controlo_DEbitos_Dentro_ValidadeDataGridView.Columns(11).Visible = False
        Controlo_DEbitos_Dentro_ValidadeDataGridView.ColumnHeadersHeight = 22
        Controlo_DEbitos_Dentro_ValidadeDataGridView.RowTemplate.Height = 22

        ' The overdue grid gets exactly the same layout, so both select lists must keep the same
        ' column order.
        Controlo_DEbitos_Fora_ValidadeDataGridView.Refresh()
        Controlo_DEbitos_Fora_ValidadeDataGridView.Columns(0).Width = 100
        Controlo_DEbitos_Fora_ValidadeDataGridView.Columns(1).Width = 70
        Controlo_DEbitos_Fora_ValidadeDataGridView.Columns(2).Width = 70
        Controlo_DEbitos_Fora_ValidadeDataGridView.Columns(3).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        Controlo_DEbitos_Fora_ValidadeDataGridView.Columns(4).Width = 70
        Controlo_DEbitos_Fora_ValidadeDataGridView.Columns(5).Width = 70
        Controlo_DEbitos_Fora_ValidadeDataGridView.Columns(6).Width = 100
        Controlo_DEbitos_Fora_ValidadeDataGridView.Columns(7).Width = 100
        Controlo_DEbitos_Fora_ValidadeDataGridView.Columns(8).Width = 100
        Controlo_DEbitos_Fora_ValidadeDataGridView.Columns(9).Width = 100
        Controlo_DEbitos_Fora_ValidadeDataGridView.Columns(4).DefaultCellStyle.Format = "d"
        Controlo_DEbitos_Fora_ValidadeDataGridView.Columns(5).DefaultCellStyle.Format = "d"
        Controlo_DEbitos_Fora_ValidadeDataGridView.Columns(6).DefaultCellStyle.Format = "C2"
        Controlo_DEbitos_Fora_ValidadeDataGridView.Columns(7).DefaultCellStyle.Format = "C2"
        Controlo_DEbitos_Fora_ValidadeDataGridView.Columns(8).DefaultCellStyle.Format = "C2"
        Controlo_DEbitos_Fora_ValidadeDataGridView.Columns(9).DefaultCellStyle.Format = "C2"
        Controlo_DEbitos_Fora_ValidadeDataGridView.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        Controlo_DEbitos_Fora_ValidadeDataGridView.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Controlo_DEbitos_Fora_ValidadeDataGridView.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        Controlo_DEbitos_Fora_ValidadeDataGridView.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        Controlo_DEbitos_Fora_ValidadeDataGridView.Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Controlo_DEbitos_Fora_ValidadeDataGridView.Columns(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Controlo_DEbitos_Fora_ValidadeDataGridView.Columns(8).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Controlo_DEbitos_Fora_ValidadeDataGridView.Columns(9).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Controlo_DEbitos_Fora_ValidadeDataGridView.Columns(10).Visible = False
        Controlo_DEbitos_Fora_ValidadeDataGridView.Columns(11).Visible = False
        Controlo_DEbitos_Fora_ValidadeDataGridView.ColumnHeadersHeight = 22
        Controlo_DEbitos_Fora_ValidadeDataGridView.RowTemplate.Height = 22


        ' Totals are accumulated as Double from the within-term grid, then reset and reused for
        ' the overdue grid.
        Dim Total_Credito_Dividas_Debitos_pagamento As Double = 0
        Dim Total_Debito_Dividas_Debitos_pagamento As Double = 0
        Dim Total_Pagos_Dividas_Debitos_pagamento As Double = 0
        Dim Total_Pendente_Dividas_Debitos_pagamento As Double = 0
        ' One bold font built from the grid's font is shared by every highlighted cell in both
        ' grids.
        Dim TFont As New Font(Controlo_DEbitos_Dentro_ValidadeDataGridView.Font, FontStyle.Bold)

        For i As Integer = 0 To Controlo_DEbitos_Dentro_ValidadeDataGridView.RowCount - 1
            ' Any amount cell above zero is bolded, while zero and negative values, such as a
            ' credit line's Divida, keep the normal font. The comparisons and sums rely on late
            ' binding of the cell values.
            If (Controlo_DEbitos_Dentro_ValidadeDataGridView.Rows(i).Cells(6).Value > 0) Then Controlo_DEbitos_Dentro_ValidadeDataGridView.Rows(i).Cells(6).Style.Font = TFont
            If (Controlo_DEbitos_Dentro_ValidadeDataGridView.Rows(i).Cells(7).Value > 0) Then Controlo_DEbitos_Dentro_ValidadeDataGridView.Rows(i).Cells(7).Style.Font = TFont
            If (Controlo_DEbitos_Dentro_ValidadeDataGridView.Rows(i).Cells(8).Value > 0) Then Controlo_DEbitos_Dentro_ValidadeDataGridView.Rows(i).Cells(8).Style.Font = TFont
            If (Controlo_DEbitos_Dentro_ValidadeDataGridView.Rows(i).Cells(9).Value > 0) Then Controlo_DEbitos_Dentro_ValidadeDataGridView.Rows(i).Cells(9).Style.Font = TFont

            ' Sums by column name, so these lines do not depend on column order. Example: a credit
            ' line (Credito 150, Divida -150) plus an invoice (Debito 400, Pago 100, Divida 300)
            ' give totals of Credito 150, Debito 400, Pago 100 and Divida 150.
            Total_Credito_Dividas_Debitos_pagamento = Total_Credito_Dividas_Debitos_pagamento + Controlo_DEbitos_Dentro_ValidadeDataGridView.Rows(i).Cells("Credito").Value
            Total_Debito_Dividas_Debitos_pagamento = Total_Debito_Dividas_Debitos_pagamento + Controlo_DEbitos_Dentro_ValidadeDataGridView.Rows(i).Cells("Debito").Value
            Total_Pagos_Dividas_Debitos_pagamento = Total_Pagos_Dividas_Debitos_pagamento + Controlo_DEbitos_Dentro_ValidadeDataGridView.Rows(i).Cells("Pago").Value
            Total_Pendente_Dividas_Debitos_pagamento = Total_Pendente_Dividas_Debitos_pagamento + Controlo_DEbitos_Dentro_ValidadeDataGridView.Rows(i).Cells("Divida").Value

        Next

        ' The "#" placeholders print no digit for a zero integer part, so a zero total formats as
        ' ",00 €" when the culture's decimal separator is a comma. That exact text is replaced
        ' with "0,00 €". The extra commas in the pattern only switch on grouping.
        TCreditosPen.Text = Total_Credito_Dividas_Debitos_pagamento.ToString("##,##,###.00 €")
        If TCreditosPen.Text = ",00 €" Then TCreditosPen.Text = "0,00 €"

        TDebitosPen.Text = Total_Debito_Dividas_Debitos_pagamento.ToString("##,##,###.00 €")
        If TDebitosPen.Text = ",00 €" Then TDebitosPen.Text = "0,00 €"

        TPagoPen.Text = Total_Pagos_Dividas_Debitos_pagamento.ToString("##,##,###.00 €")
        If TPagoPen.Text = ",00 €" Then TPagoPen.Text = "0,00 €"

        ' Divida is first rounded half away from zero to cents, so 10.125 becomes 10.13 before
        ' formatting.
        TDividaPen.Text = Math.Round(Total_Pendente_Dividas_Debitos_pagamento, 2, MidpointRounding.AwayFromZero).ToString("##,##,###.00 €")
        If TDividaPen.Text = ",00 €" Then TDividaPen.Text = "0,00 €"

        'Totais dos debitos fora de prazo
        Total_Credito_Dividas_Debitos_pagamento = 0
        Total_Debito_Dividas_Debitos_pagamento = 0
        Total_Pagos_Dividas_Debitos_pagamento = 0
        Total_Pendente_Dividas_Debitos_pagamento = 0
        ' Repeats the bolding and summing on the overdue grid; these totals fill the labels ending
        ' in Atr.
        For i As Integer = 0 To Controlo_DEbitos_Fora_ValidadeDataGridView.RowCount - 1

            If (Controlo_DEbitos_Fora_ValidadeDataGridView.Rows(i).Cells(6).Value > 0) Then Controlo_DEbitos_Fora_ValidadeDataGridView.Rows(i).Cells(6).Style.Font = TFont
            If (Controlo_DEbitos_Fora_ValidadeDataGridView.Rows(i).Cells(7).Value > 0) Then Controlo_DEbitos_Fora_ValidadeDataGridView.Rows(i).Cells(7).Style.Font = TFont
            If (Controlo_DEbitos_Fora_ValidadeDataGridView.Rows(i).Cells(8).Value > 0) Then Controlo_DEbitos_Fora_ValidadeDataGridView.Rows(i).Cells(8).Style.Font = TFont
            If (Controlo_DEbitos_Fora_ValidadeDataGridView.Rows(i).Cells(9).Value > 0) Then Controlo_DEbitos_Fora_ValidadeDataGridView.Rows(i).Cells(9).Style.Font = TFont

            Total_Credito_Dividas_Debitos_pagamento = Total_Credito_Dividas_Debitos_pagamento + Controlo_DEbitos_Fora_ValidadeDataGridView.Rows(i).Cells("Credito").Value
            Total_Debito_Dividas_Debitos_pagamento = Total_Debito_Dividas_Debitos_pagamento + Controlo_DEbitos_Fora_ValidadeDataGridView.Rows(i).Cells("Debito").Value
            Total_Pagos_Dividas_Debitos_pagamento = Total_Pagos_Dividas_Debitos_pagamento + Controlo_DEbitos_Fora_ValidadeDataGridView.Rows(i).Cells("Pago").Value
            Total_Pendente_Dividas_Debitos_pagamento = Total_Pendente_Dividas_Debitos_pagamento + Controlo_DEbitos_Fora_ValidadeDataGridView.Rows(i).Cells("Divida").Value

        Next

        ' Uses the same zero-text replacement as the within-term labels.
        TCreditosAtr.Text = Total_Credito_Dividas_Debitos_pagamento.ToString("##,##,###.00 €")
        If TCreditosAtr.Text = ",00 €" Then TCreditosAtr.Text = "0,00 €"

        TDebitosAtr.Text = Total_Debito_Dividas_Debitos_pagamento.ToString("##,##,###.00 €")
        If TDebitosAtr.Text = ",00 €" Then TDebitosAtr.Text = "0,00 €"

        TPagoAtr.Text = Total_Pagos_Dividas_Debitos_pagamento.ToString("##,##,###.00 €")
        If TPagoAtr.Text = ",00 €" Then TPagoAtr.Text = "0,00 €"

        TDividaAtr.Text = Math.Round(Total_Pendente_Dividas_Debitos_pagamento, 2, MidpointRounding.AwayFromZero).ToString("##,##,###.00 €")
        If TDividaAtr.Text = ",00 €" Then TDividaAtr.Text = "0,00 €"

        ' Header texts are chosen by the idioma setting. The four listed cultures all assign the
        ' same Portuguese texts, and any other value keeps the column names from the SQL aliases.
        ' Column 11 (Dias) gets no header text in any case.
        Select Case My.Settings.idioma
            Case "de-DE"
                Controlo_DEbitos_Dentro_ValidadeDataGridView.Columns(0).HeaderText = "Documento"
                Controlo_DEbitos_Dentro_ValidadeDataGridView.Columns(1).HeaderText = "CodDocFor"
                Controlo_DEbitos_Dentro_ValidadeDataGridView.Columns(2).HeaderText = "Código"
                Controlo_DEbitos_Dentro_ValidadeDataGridView.Columns(3).HeaderText = "Fornecedor"
                Controlo_DEbitos_Dentro_ValidadeDataGridView.Columns(4).HeaderText = "Emissão"
                Controlo_DEbitos_Dentro_ValidadeDataGridView.Columns(5).HeaderText = "Pagamento"
                Controlo_DEbitos_Dentro_ValidadeDataGridView.Columns(6).HeaderText = "Crédito"
                Controlo_DEbitos_Dentro_ValidadeDataGridView.Columns(7).HeaderText = "Débito"
                Controlo_DEbitos_Dentro_ValidadeDataGridView.Columns(8).HeaderText = "Pago"
                Controlo_DEbitos_Dentro_ValidadeDataGridView.Columns(9).HeaderText = "Divida"
                Controlo_DEbitos_Dentro_ValidadeDataGridView.Columns(10).HeaderText = "Tipo_doc"

                Controlo_DEbitos_Fora_ValidadeDataGridView.Columns(0).HeaderText = "Documento"
                Controlo_DEbitos_Fora_ValidadeDataGridView.Columns(1).HeaderText = "CodDocFor"
                Controlo_DEbitos_Fora_ValidadeDataGridView.Columns(2).HeaderText = "Código"
                Controlo_DEbitos_Fora_ValidadeDataGridView.Columns(3).HeaderText = "Fornecedor"
                Controlo_DEbitos_Fora_ValidadeDataGridView.Columns(4).HeaderText = "Emissão"
                Controlo_DEbitos_Fora_ValidadeDataGridView.Columns(5).HeaderText = "Pagamento"
                Controlo_DEbitos_Fora_ValidadeDataGridView.Columns(6).HeaderText = "Crédito"
                Controlo_DEbitos_Fora_ValidadeDataGridView.Columns(7).HeaderText = "Débito"
                Controlo_DEbitos_Fora_ValidadeDataGridView.Columns(8).HeaderText = "Pago"
                Controlo_DEbitos_Fora_ValidadeDataGridView.Columns(9).HeaderText = "Divida"
                Controlo_DEbitos_Fora_ValidadeDataGridView.Columns(10).HeaderText = "Tipo_doc"
            Case "fr-FR"
                Controlo_DEbitos_Dentro_ValidadeDataGridView.Columns(0).HeaderText = "Documento"
                Controlo_DEbitos_Dentro_ValidadeDataGridView.Columns(1).HeaderText = "CodDocFor"
                Controlo_DEbitos_Dentro_ValidadeDataGridView.Columns(2).HeaderText = "Código"
                Controlo_DEbitos_Dentro_ValidadeDataGridView.Columns(3).HeaderText = "Fornecedor"
                Controlo_DEbitos_Dentro_ValidadeDataGridView.Columns(4).HeaderText = "Emissão"
                Controlo_DEbitos_Dentro_ValidadeDataGridView.Columns(5).HeaderText = "Pagamento"
                Controlo_DEbitos_Dentro_ValidadeDataGridView.Columns(6).HeaderText = "Crédito"
                Controlo_DEbitos_Dentro_ValidadeDataGridView.Columns(7).HeaderText = "Débito"
                Controlo_DEbitos_Dentro_ValidadeDataGridView.Columns(8).HeaderText = "Pago"
                Controlo_DEbitos_Dentro_ValidadeDataGridView.Columns(9).HeaderText = "Divida"
                Controlo_DEbitos_Dentro_ValidadeDataGridView.Columns(10).HeaderText = "Tipo_doc"

                Controlo_DEbitos_Fora_ValidadeDataGridView.Columns(0).HeaderText = "Documento"
                Controlo_DEbitos_Fora_ValidadeDataGridView.Columns(1).HeaderText = "CodDocFor"
                Controlo_DEbitos_Fora_ValidadeDataGridView.Columns(2).HeaderText = "Código"
                Controlo_DEbitos_Fora_ValidadeDataGridView.Columns(3).HeaderText = "Fornecedor"
                Controlo_DEbitos_Fora_ValidadeDataGridView.Columns(4).HeaderText = "Emissão"
                Controlo_DEbitos_Fora_ValidadeDataGridView.Columns(5).HeaderText = "Pagamento"
                Controlo_DEbitos_Fora_ValidadeDataGridView.Columns(6).HeaderText = "Crédito"
                Controlo_DEbitos_Fora_ValidadeDataGridView.Columns(7).HeaderText = "Débito"
                Controlo_DEbitos_Fora_ValidadeDataGridView.Columns(8).HeaderText = "Pago"
                Controlo_DEbitos_Fora_ValidadeDataGridView.Columns(9).HeaderText = "Divida"
                Controlo_DEbitos_Fora_ValidadeDataGridView.Columns(10).HeaderText = "Tipo_doc"
            Case "en-EN"
                Controlo_DEbitos_Dentro_ValidadeDataGridView.Columns(0).HeaderText = "Documento"
                Controlo_DEbitos_Dentro_ValidadeDataGridView.Columns(1).HeaderText = "CodDocFor"
                Controlo_DEbitos_Dentro_ValidadeDataGridView.Columns(2).HeaderText = "Código"
                Controlo_DEbitos_Dentro_ValidadeDataGridView.Columns(3).HeaderText = "Fornecedor"
                Controlo_DEbitos_Dentro_ValidadeDataGridView.Columns(4).HeaderText = "Emissão"
                Controlo_DEbitos_Dentro_ValidadeDataGridView.Columns(5).HeaderText = "Pagamento"
                Controlo_DEbitos_Dentro_ValidadeDataGridView.Columns(6).HeaderText = "Crédito"
                Controlo_DEbitos_Dentro_ValidadeDataGridView.Columns(7).HeaderText = "Débito"
                Controlo_DEbitos_Dentro_ValidadeDataGridView.Columns(8).HeaderText = "Pago"
                Controlo_DEbitos_Dentro_ValidadeDataGridView.Columns(9).HeaderText = "Divida"
                Controlo_DEbitos_Dentro_ValidadeDataGridView.Columns(10).HeaderText = "Tipo_doc"

                Controlo_DEbitos_Fora_ValidadeDataGridView.Columns(0).HeaderText = "Documento"
                Controlo_DEbitos_Fora_ValidadeDataGridView.Columns(1).HeaderText = "CodDocFor"
                Controlo_DEbitos_Fora_ValidadeDataGridView.Columns(2).HeaderText = "Código"
                Controlo_DEbitos_Fora_ValidadeDataGridView.Columns(3).HeaderText = "Fornecedor"
                Controlo_DEbitos_Fora_ValidadeDataGridView.Columns(4).HeaderText = "Emissão"
                Controlo_DEbitos_Fora_ValidadeDataGridView.Columns(5).HeaderText = "Pagamento"
                Controlo_DEbitos_Fora_ValidadeDataGridView.Columns(6).HeaderText = "Crédito"
                Controlo_DEbitos_Fora_ValidadeDataGridView.Columns(7).HeaderText = "Débito"
                Controlo_DEbitos_Fora_ValidadeDataGridView.Columns(8).HeaderText = "Pago"
                Controlo_DEbitos_Fora_ValidadeDataGridView.Columns(9).HeaderText = "Divida"
                Controlo_DEbitos_Fora_ValidadeDataGridView.Columns(10).HeaderText = "Tipo_doc"
            Case "pt-PT"
                Controlo_DEbitos_Dentro_ValidadeDataGridView.Columns(0).HeaderText = "Documento"
                Controlo_DEbitos_Dentro_ValidadeDataGridView.Columns(1).HeaderText = "CodDocFor"
                Controlo_DEbitos_Dentro_ValidadeDataGridView.Columns(2).HeaderText = "Código"
                Controlo_DEbitos_Dentro_ValidadeDataGridView.Columns(3).HeaderText = "Fornecedor"
                Controlo_DEbitos_Dentro_ValidadeDataGridView.Columns(4).HeaderText = "Emissão"
                Controlo_DEbitos_Dentro_ValidadeDataGridView.Columns(5).HeaderText = "Pagamento"
                Controlo_DEbitos_Dentro_ValidadeDataGridView.Columns(6).HeaderText = "Crédito"
                Controlo_DEbitos_Dentro_ValidadeDataGridView.Columns(7).HeaderText = "Débito"
                Controlo_DEbitos_Dentro_ValidadeDataGridView.Columns(8).HeaderText = "Pago"
                Controlo_DEbitos_Dentro_ValidadeDataGridView.Columns(9).HeaderText = "Divida"
                Controlo_DEbitos_Dentro_ValidadeDataGridView.Columns(10).HeaderText = "Tipo_doc"

                Controlo_DEbitos_Fora_ValidadeDataGridView.Columns(0).HeaderText = "Documento"
                Controlo_DEbitos_Fora_ValidadeDataGridView.Columns(1).HeaderText = "CodDocFor"
                Controlo_DEbitos_Fora_ValidadeDataGridView.Columns(2).HeaderText = "Código"
                Controlo_DEbitos_Fora_ValidadeDataGridView.Columns(3).HeaderText = "Fornecedor"
                Controlo_DEbitos_Fora_ValidadeDataGridView.Columns(4).HeaderText = "Emissão"
                Controlo_DEbitos_Fora_ValidadeDataGridView.Columns(5).HeaderText = "Pagamento"
                Controlo_DEbitos_Fora_ValidadeDataGridView.Columns(6).HeaderText = "Crédito"
                Controlo_DEbitos_Fora_ValidadeDataGridView.Columns(7).HeaderText = "Débito"
                Controlo_DEbitos_Fora_ValidadeDataGridView.Columns(8).HeaderText = "Pago"
                Controlo_DEbitos_Fora_ValidadeDataGridView.Columns(9).HeaderText = "Divida"
                Controlo_DEbitos_Fora_ValidadeDataGridView.Columns(10).HeaderText = "Tipo_doc"
            Case Else
        End Select
    End Sub

    ''' <summary>
    ''' On close, passes to Escreve_Log a line made of the user shown on Principal, the current date
    ''' and time, the form title and "FECHAR", then repaints Principal.
    ''' </summary>
    Private Sub Controlo_Deb_FornecedoresNEW_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - FECHAR")
        Principal.Refresh()
    End Sub

    ''' <summary>
    ''' Setting SelectedIndex to 0 raises GbConsulta_SelectedIndexChanged when the index actually
    ''' changes. That handler sizes the form and, in supplier mode, loads the supplier list. The
    ''' checkbox starts cleared, so the table source is used by default.
    ''' </summary>
    Private Sub Controlo_Deb_FornecedoresNEW_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Principal.Refresh()

        GbConsulta.SelectedIndex = 0
        ChkNewQuery.Checked = False
    End Sub


    ''' <summary>
    ''' Date mode hides the supplier panel and narrows the form to 738 pixels; any other mode shows
    ''' the panel at 1024. Only "Por Fornecedor" reloads the full supplier list, with one query per
    ''' change of mode.
    ''' </summary>
    Private Sub GbConsulta_SelectedIndexChanged(sender As Object, e As EventArgs) Handles GbConsulta.SelectedIndexChanged
        Dim connectionString As String = My.Settings.BrirobexConnectionString
        Dim sqlConnection1 As New SqlClient.SqlConnection(connectionString)

        If GbConsulta.Text = "Por Data" Then
            GroupBox2.Visible = False
            Me.Width = 738
        Else
            GroupBox2.Visible = True
            Me.Width = 1024
        End If

        If GbConsulta.Text = "Por Fornecedor" Then
            GroupBox2.Text = "Fornecedores"

            Dim oDs As New DataSet
            ' The list's column 0 is Codigo_Manual aliased as Codigo, and column 1 is Nome.
            ' BtnOk_Click reads the code and the name by these positions.
            Dim SDA As New SqlClient.SqlDataAdapter("SELECT Codigo_Manual as Codigo, Nome FROM Fornecedores", sqlConnection1)

            Select_Por_Fornecedor_Dentro_Prazo = "SELECT Codigo_Manual as Codigo, Nome FROM Fornecedores"
            SDA.Fill(oDs, "Fornecedores")

            FiltroDataGridView.DataSource = oDs.Tables("Fornecedores")

            FiltroDataGridView.Columns(0).Width = 80
            FiltroDataGridView.Columns(1).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        End If


    End Sub

    ''' <summary>
    ''' Re-queries the supplier list on every keystroke. The checked menu item decides whether the
    ''' text is matched against Nome or Codigo_Manual. Outside supplier mode nothing is queried.
    ''' </summary>
    Private Sub ToolStripTextBox1_TextChanged(sender As Object, e As EventArgs) Handles ToolStripTextBox1.TextChanged
        Dim connectionString As String = My.Settings.BrirobexConnectionString
        Dim sqlConnection1 As New SqlClient.SqlConnection(connectionString)
        Dim oDs As DataSet

        If NomeToolStripMenuItem.Checked = True Then
            If GbConsulta.Text = "Por Fornecedor" Then
                oDs = New DataSet
                ' The typed text is sent as the @Pesquisa parameter and wrapped in % on the
                ' server, which gives a substring match. Any % or _ the user types still acts as a
                ' LIKE wildcard.
                Dim SDA As New SqlClient.SqlDataAdapter("SELECT Codigo_Manual as Codigo, Nome  FROM Fornecedores where Nome like '%' + @Pesquisa + '%' ", sqlConnection1)
                SDA.SelectCommand.Parameters.AddWithValue("@Pesquisa", ToolStripTextBox1.Text)
                Select_Por_Fornecedor_Dentro_Prazo = "SELECT Codigo_Manual as Codigo, Nome  FROM Fornecedores where Nome like '%" & ToolStripTextBox1.Text & "%' "
                SDA.Fill(oDs, "Fornecedores")

                FiltroDataGridView.DataSource = oDs.Tables("Fornecedores")

                FiltroDataGridView.Columns(0).Width = 80
                FiltroDataGridView.Columns(1).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            End If
        Else
            If GbConsulta.Text = "Por Fornecedor" Then
                oDs = New DataSet
                Dim SDA As New SqlClient.SqlDataAdapter("SELECT Codigo_Manual as Codigo, Nome FROM Fornecedores where Codigo_Manual like '%' + @Pesquisa + '%' ", sqlConnection1)
                SDA.SelectCommand.Parameters.AddWithValue("@Pesquisa", ToolStripTextBox1.Text)
                Select_Por_Fornecedor_Dentro_Prazo = "SELECT Codigo_Manual as Codigo, Nome FROM Fornecedores where Codigo_Manual like '%" & ToolStripTextBox1.Text & "%' "
                SDA.Fill(oDs, "Fornecedores")

                FiltroDataGridView.DataSource = oDs.Tables("Fornecedores")

                FiltroDataGridView.Columns(0).Width = 80
                FiltroDataGridView.Columns(1).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            End If
        End If

        ' When the box is emptied, the full list is loaded again without a WHERE clause. This runs
        ' after the filtered query above, so an empty box queries the supplier table twice.
        If ToolStripTextBox1.Text = "" Then
            If GbConsulta.Text = "Por Fornecedor" Then
                oDs = New DataSet
                Dim SDA As New SqlClient.SqlDataAdapter("SELECT Codigo_Manual as Codigo, Nome FROM Fornecedores", sqlConnection1)
                Select_Por_Fornecedor_Dentro_Prazo = "SELECT Codigo_Manual as Codigo, Nome  FROM Fornecedores"
                SDA.Fill(oDs, "Fornecedores")

                FiltroDataGridView.DataSource = oDs.Tables("Fornecedores")

                FiltroDataGridView.Columns(0).Width = 80
                FiltroDataGridView.Columns(1).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            End If
        End If
    End Sub

    ''' <summary>
    ''' The two items work as a pair of options, so exactly one is checked after either click.
    ''' TextChanged reads NomeToolStripMenuItem to pick the search column.
    ''' </summary>
    Private Sub CódigoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CódigoToolStripMenuItem.Click
        CódigoToolStripMenuItem.Checked = True
        NomeToolStripMenuItem.Checked = False
    End Sub

    Private Sub NomeToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NomeToolStripMenuItem.Click
        CódigoToolStripMenuItem.Checked = False
        NomeToolStripMenuItem.Checked = True
    End Sub

    ''' <summary>
    ''' Builds and previews the report without a watermark. Answering Yes loads the detailed layout
    ''' and No loads the _SP layout, both from the Reports folder setting. Every connection in the
    ''' report's dictionary is repointed to the application's connection string. Any exception while
    ''' loading or repointing shows the not-found message and ends the method.
    ''' </summary>
    Private Sub Print_Sem_Logotipo()
        Dim report As New FastReport.Report

        If BrirobexComponents.MessageBox.Show("Deseja imprimir o mapa detalhado?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            Try
                report.Load(My.Settings.Reports & "\" & "Controlo_Debitos_Fornecedores.frx")
                For i As Integer = 0 To report.Dictionary.Connections.Count - 1
                    report.Dictionary.Connections(i).ConnectionString = My.Settings.BrirobexConnectionString
                Next
            Catch
                BrirobexComponents.MessageBox.Show("Ficheiro de relatório não encontrado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End Try
        Else
            Try
                report.Load(My.Settings.Reports & "\" & "Controlo_Debitos_Fornecedores_SP.frx")
                For i As Integer = 0 To report.Dictionary.Connections.Count - 1
                    report.Dictionary.Connections(i).ConnectionString = My.Settings.BrirobexConnectionString
                Next
            Catch
                BrirobexComponents.MessageBox.Show("Ficheiro de relatório não encontrado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End Try
        End If

        ' The report's ADOQuery1 data source receives the combined query stored by the last
        ' search, so BtnOk_Click must have run in this mode first. The text objects mmData and
        ' mmTipo_Relatorio receive the date range and the report title. "Por Vendedor" and any
        ' other mode leave the layout's own query and texts unchanged.
        Select Case GbConsulta.Text
            Case "Por Data"
                Dim MMArtigos As FastReport.TextObject = report.FindObject("mmData")
                Dim MMData As FastReport.TextObject = report.FindObject("mmTipo_Relatorio")
                DirectCast(report.GetDataSource("ADOQuery1"), FastReport.Data.TableDataSource).SelectCommand = Select_Por_Data_Dentro_Prazo2
                ' After a search, the picker texts show the dd-MM-yyyy format that BtnOk_Click
                ' sets at the end of each date step.
                MMArtigos.Text = "De: " & DtpData_Inicio.Text & "    Até: " & DtpData_Fim.Text
                MMData.Text = "Relatório Por Data"
            Case "Por Fornecedor"
                Dim MMArtigos As FastReport.TextObject = report.FindObject("mmData")
                Dim MMData As FastReport.TextObject = report.FindObject("mmTipo_Relatorio")
                DirectCast(report.GetDataSource("ADOQuery1"), FastReport.Data.TableDataSource).SelectCommand = Select_Por_Fornecedor_Dentro_Prazo2
                MMArtigos.Text = "De: " & DtpData_Inicio.Text & "    Até: " & DtpData_Fim.Text
                MMData.Text = "Relatório Por Fornecedor"
            Case "Por Vendedor"
            Case Else
                Exit Select
        End Select


        ' The preview toolbar setting lives in FastReport's static configuration, so it also
        ' applies to any other report previewed later in the process.
        FastReport.Utils.Config.PreviewSettings.Buttons = FastReport.PreviewButtons.Print Or FastReport.PreviewButtons.Open Or FastReport.PreviewButtons.Save Or FastReport.PreviewButtons.Email Or
            FastReport.PreviewButtons.Find Or FastReport.PreviewButtons.Zoom Or FastReport.PreviewButtons.Outline Or FastReport.PreviewButtons.PageSetup Or
            FastReport.PreviewButtons.Edit Or FastReport.PreviewButtons.Watermark Or FastReport.PreviewButtons.Navigator Or FastReport.PreviewButtons.Close Or
            FastReport.PreviewButtons.Design

        ' Show prepares the report, which runs the query, and opens the result in a preview
        ' window.
        report.Show()

    End Sub

    ''' <summary>
    ''' Reads the first COMPANYNAME value from EMPRESA with ExecuteScalar. Any exception shows a
    ''' warning, and the function then returns String.Empty, its starting value. The Finally block
    ''' closes the connection on both paths.
    ''' </summary>
    Function Verifica_Empresa()
        Dim Cn As SqlClient.SqlConnection = Nothing
        Dim Empresa = String.Empty

        Dim strCn As String = My.Settings.BrirobexConnectionString

        Try
            Cn = New SqlClient.SqlConnection(strCn)
            Dim Cmd As New SqlClient.SqlCommand
            Cmd.CommandType = CommandType.Text
            Cmd.CommandText = "SELECT COMPANYNAME FROM EMPRESA"
            Cmd.Connection = Cn
            Cn.Open()

            Empresa = Cmd.ExecuteScalar
        Catch ex As Exception
            BrirobexComponents.MessageBox.Show("Erro ao verificar empresa actual!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Finally
            Cn.Close()
        End Try

        Return Empresa

    End Function

    ''' <summary>
    ''' Follows the same loading, query and preview steps as Print_Sem_Logotipo, and adds a
    ''' watermark image from Get_Imagem_Doc stretched over the first page of the layout.
    ''' </summary>
    Private Sub Print_Com_Logotipo()
        Dim report As New FastReport.Report

        If BrirobexComponents.MessageBox.Show("Deseja imprimir o mapa detalhado?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            Try
                report.Load(My.Settings.Reports & "\" & "Controlo_Debitos_Fornecedores.frx")
                For i As Integer = 0 To report.Dictionary.Connections.Count - 1
                    report.Dictionary.Connections(i).ConnectionString = My.Settings.BrirobexConnectionString
                Next
            Catch
                BrirobexComponents.MessageBox.Show("Ficheiro de relatório não encontrado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End Try
        Else
            Try
                report.Load(My.Settings.Reports & "\" & "Controlo_Debitos_Fornecedores_SP.frx")
                For i As Integer = 0 To report.Dictionary.Connections.Count - 1
                    report.Dictionary.Connections(i).ConnectionString = My.Settings.BrirobexConnectionString
                Next
            Catch
                BrirobexComponents.MessageBox.Show("Ficheiro de relatório não encontrado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End Try
        End If

        ' Only report.Pages(0) gets this watermark; any other pages in the layout keep their own
        ' settings.
        Dim wt As New FastReport.Watermark
        wt.Image = Get_Imagem_Doc()
        DirectCast(report.Pages(0), FastReport.ReportPage).Watermark = wt
        wt.Enabled = True
        wt.ImageSize = FastReport.WatermarkImageSize.Stretch

        Select Case GbConsulta.Text
            Case "Por Data"
                Dim MMArtigos As FastReport.TextObject = report.FindObject("mmData")
                Dim MMData As FastReport.TextObject = report.FindObject("mmTipo_Relatorio")
                DirectCast(report.GetDataSource("ADOQuery1"), FastReport.Data.TableDataSource).SelectCommand = Select_Por_Data_Dentro_Prazo2
                MMArtigos.Text = "De: " & DtpData_Inicio.Text & "    Até: " & DtpData_Fim.Text
                MMData.Text = "Relatório Por Data"
            Case "Por Fornecedor"
                Dim MMArtigos As FastReport.TextObject = report.FindObject("mmData")
                Dim MMData As FastReport.TextObject = report.FindObject("mmTipo_Relatorio")
                DirectCast(report.GetDataSource("ADOQuery1"), FastReport.Data.TableDataSource).SelectCommand = Select_Por_Fornecedor_Dentro_Prazo2
                MMArtigos.Text = "De: " & DtpData_Inicio.Text & "    Até: " & DtpData_Fim.Text
                MMData.Text = "Relatório Por Fornecedor"
            Case "Por Vendedor"
            Case Else
                Exit Select
        End Select


        FastReport.Utils.Config.PreviewSettings.Buttons = FastReport.PreviewButtons.Print Or FastReport.PreviewButtons.Open Or FastReport.PreviewButtons.Save Or FastReport.PreviewButtons.Email Or
            FastReport.PreviewButtons.Find Or FastReport.PreviewButtons.Zoom Or FastReport.PreviewButtons.Outline Or FastReport.PreviewButtons.PageSetup Or
            FastReport.PreviewButtons.Edit Or FastReport.PreviewButtons.Watermark Or FastReport.PreviewButtons.Navigator Or FastReport.PreviewButtons.Close Or
            FastReport.PreviewButtons.Design

        report.Show()

    End Sub


    ''' <summary>
    ''' Menu entry for the report version without the image watermark.
    ''' </summary>
    Private Sub SemLogotipoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SemLogotipoToolStripMenuItem.Click
        Print_Sem_Logotipo()
    End Sub

    ''' <summary>
    ''' Menu entry for the watermarked report version.
    ''' </summary>
    Private Sub ComLogotipoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ComLogotipoToolStripMenuItem.Click
        Print_Com_Logotipo()
    End Sub

    Private Sub ChkNewQuery_CheckedChanged(sender As Object, e As EventArgs) Handles ChkNewQuery.CheckedChanged

    End Sub
End Class
