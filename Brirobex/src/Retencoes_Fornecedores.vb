Imports System.Data.SqlClient
Imports FastReport
Imports FastReport.Data
Imports FastReport.Utils
Imports MessageBox = BrirobexComponents.MessageBox
''' <summary>
''' Screen that lists supplier documents with withholding tax for a date range, either summed per
''' document type or one row per document, and prints them through FastReport. Actualiza is the only
''' place that builds the queries, fills the grid and computes the totals. Both print handlers call
''' it first so the report reuses the state it leaves behind.
''' </summary>
Public Class Retencoes_Fornecedores
    ''' <summary>
    ''' Quoted, comma-separated list of the selected suppliers' Codigo_Manual values, ready to drop
    ''' into an SQL IN (...) list, for example 'F01','F07'. Rebuilt on every Actualiza and read
    ''' afterwards by Cria_Select_Cliente.
    ''' </summary>
    Dim Filtro As String = String.Empty
    ''' <summary>
    ''' Display names of the same selection joined with ", ", shown in the report header. Reset only
    ''' at the top of Actualiza.
    ''' </summary>
    Dim Filtro_Nome As String = String.Empty

    ''' <summary>
    ''' Last query text run in "by date" mode. The Geral report runs this string as its data source.
    ''' </summary>
    Dim Select_Por_Data As String = String.Empty
    ''' <summary>
    ''' Same as Select_Por_Data for "by supplier" mode. It embeds Filtro, so it reflects the
    ''' selection at the last Actualiza.
    ''' </summary>
    Dim Select_Por_Cliente As String = String.Empty

    ''' <summary>
    ''' Quoted document type codes for the IN list: invoices map to '14', credit notes to '18',
    ''' debit notes to '17'. Set to "VAZIO" when nothing is checked; no query uses that value
    ''' because the callers stop first.
    ''' </summary>
    Dim Tipos_Doc As String = String.Empty
    ''' <summary>
    ''' Refresh button. All the work happens in Actualiza, which both print handlers also call
    ''' first. Pressing this before printing is therefore optional, and either path leaves the same
    ''' grid, total boxes and saved query text behind.
    ''' </summary>
    Private Sub BtnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOk.Click
        Actualiza()
    End Sub

    ''' <summary>
    ''' Rebuilds the grid and the four total boxes from the current filters. Runs on the UI thread,
    ''' and any SQL error from Fill propagates to the caller.
    ''' </summary>
    Private Sub Actualiza()
        ' Filtro_Nome is cleared only here. The supplier branches append to it without clearing it
        ' first. Without this reset, a second run with suppliers A and B selected would turn "A,
        ' B" into "A, BA, B".
        Filtro_Nome = ""
        ' No by-date branch rebuilds Filtro. In that mode this reset leaves it empty rather than
        ' holding the previous supplier list.
        Filtro = ""

        ' Removes the designer columns as well as the previous run's columns. After binding, the
        ' grid holds only columns generated from the result table, and the index-based formatting
        ' at the end of this method relies on that.
        ResumoVendasDataGridView.Columns.Clear()
        ' The connection string comes from application settings. The print handlers push the same
        ' string into every report connection, so the grid and the printouts read one database.
        Dim ConnectionString As String = My.Settings.BrirobexConnectionString
        ' A single unopened connection object serves whichever adapter the branch below creates.
        ' Only one adapter is built per run, so the connection is never shared between two queries
        ' at once.
        Dim cn As New SqlConnection(ConnectionString)

        ' One branch per checkbox combination. All eight combinations are covered, so Tipos_Doc is
        ' always set before any query below. The print button is enabled for every non-empty
        ' combination.
        If chkFAC.Checked And chkNTC.Checked And chkNTD.Checked Then
            ' All three types: invoices '14', debit notes '17' and credit notes '18'. In the grid,
            ' credit note rows keep their stored positive amounts. The sign is applied only later,
            ' by the totals loop at the end of this method.
            Tipos_Doc = "'14','17','18'"
            btnImprimir.Enabled = True
        ElseIf chkFAC.Checked And chkNTC.Checked = False And chkNTD.Checked = False Then
            ' Invoices only. With a single code the IN list has one element, so it behaves as
            ' Tipo_Doc = '14'.
            Tipos_Doc = "'14'"
            btnImprimir.Enabled = True
        ElseIf chkFAC.Checked = False And chkNTC.Checked And chkNTD.Checked = False Then
            ' Credit notes only. Every row then has TipoDoc '18', so all four totals come out
            ' negative or zero. For example, two notes of 40 and 60 leave the Valor box at -100 €.
            Tipos_Doc = "'18'"
            btnImprimir.Enabled = True
        ElseIf chkFAC.Checked = False And chkNTC.Checked = False And chkNTD.Checked Then
            ' Debit notes only. The totals loop adds these rows exactly as it adds invoices.
            Tipos_Doc = "'17'"
            btnImprimir.Enabled = True
        ElseIf chkFAC.Checked = False And chkNTC.Checked = False And chkNTD.Checked = False Then
            Tipos_Doc = "VAZIO"
            ' The grid columns were already cleared above, while the four total boxes keep the
            ' values from the previous run.
            MessageBox.Show("Tem de seleccionar pelo menos 1 tipo de documento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            ' Printing stays disabled until a refresh runs with at least one type checked, because
            ' every other branch sets Enabled back to True.
            btnImprimir.Enabled = False
            ' Returning here skips every query. Select_Por_Data and Select_Por_Cliente therefore
            ' keep the text of the last run that got past this check.
            Exit Sub
        ElseIf chkFAC.Checked And chkNTC.Checked And chkNTD.Checked = False Then
            ' Invoices and credit notes. Credit notes are subtracted in the totals, so invoices of
            ' 300 and credit notes of 100 give a Valor box of 200 €.
            Tipos_Doc = "'14','18'"
            btnImprimir.Enabled = True
        ElseIf chkFAC.Checked And chkNTC.Checked = False And chkNTD.Checked Then
            ' Invoices and debit notes. Both are added in the totals.
            Tipos_Doc = "'14','17'"
            btnImprimir.Enabled = True
        ElseIf chkFAC.Checked = False And chkNTC.Checked And chkNTD.Checked Then
            ' Credit and debit notes. The order of codes inside an IN list does not affect which
            ' rows match.
            Tipos_Doc = "'18','17'"
            btnImprimir.Enabled = True
        End If
        ' Checked selects the summary queries, grouped per document type; unchecked selects the
        ' detailed queries, one row per document. The formatting block at the end of the method
        ' tests the same checkbox, so its column indexes match the shape of the query run here.
        If chkResumido.CheckState = CheckState.Checked Then

            ' Combo items are localized, so both the Portuguese and the English text are matched.
            ' The combo is a drop-down list with two items, so only one of the two blocks below
            ' runs.
            If GbConsulta.Text = "Por Data" Or GbConsulta.Text = "By Date" Then
                ' A new DataSet is created on every run, so the grid never shows rows left over
                ' from an earlier result.
                Dim ds As New DataSet
                ' Rules shared by every query on this screen: only documents with PERCENT_RETENCAO
                ' > 0, EMITIR = 1 and INVOICESTATUS other than 'A'. Style 105 in CONVERT reads the
                ' date as dd-mm-yyyy, so the pickers' short date text must come out in
                ' day-month-year order under the current culture. The end bound is one day after
                ' DtpData_Fim, so documents emitted at any time on the last day are included.
                ' A document stamped exactly at midnight of the following day is left out.
                Dim da As New SqlClient.SqlDataAdapter("SELECT  TIPOS_DOCUMENTOS.Descricao AS 'Tipo Venda', TIPOS_DOCUMENTOS.Codigo AS 'TipoDoc', SUM(DOCUMENTO_CB.ValorTotal) AS 'Valor', SUM(DOCUMENTO_CB.ValorIva) AS 'Iva', SUM(DOCUMENTO_CB.GrandTotal) AS 'Valor Total', SUM(DOCUMENTO_CB.Valor_Retencao) AS 'Total Retencao' FROM DOCUMENTO_CB INNER JOIN TIPOS_DOCUMENTOS ON DOCUMENTO_CB.Tipo_Doc = TIPOS_DOCUMENTOS.Codigo WHERE (DOCUMENTO_CB.PERCENT_RETENCAO > 0) AND (DOCUMENTO_CB.EMITIR = 1) AND (DOCUMENTO_CB.INVOICESTATUS <> 'A') AND (DOCUMENTO_CB.Tipo_Doc IN (" & Tipos_Doc & ")) AND (dbo.DOCUMENTO_CB.DataEmissao >= CONVERT(SMALLDATETIME, '" & DtpData_Inicio.Text & "', 105) AND dbo.DOCUMENTO_CB.DataEmissao < DATEADD(DAY, 1, CONVERT(SMALLDATETIME, '" & DtpData_Fim.Text & "', 105))) GROUP BY TIPOS_DOCUMENTOS.Descricao, TIPOS_DOCUMENTOS.Codigo", cn)

                ' Separate copy of the adapter's SQL, run later by the Geral report. Change both
                ' together, or the printed rows will differ from the grid.
                Select_Por_Data = "SELECT  TIPOS_DOCUMENTOS.Descricao AS 'Tipo Venda', TIPOS_DOCUMENTOS.Codigo AS 'TipoDoc', SUM(DOCUMENTO_CB.ValorTotal) AS 'Valor', SUM(DOCUMENTO_CB.ValorIva) AS 'Iva', SUM(DOCUMENTO_CB.GrandTotal) AS 'Valor Total', SUM(DOCUMENTO_CB.Valor_Retencao) AS 'Total Retencao' FROM DOCUMENTO_CB INNER JOIN TIPOS_DOCUMENTOS ON DOCUMENTO_CB.Tipo_Doc = TIPOS_DOCUMENTOS.Codigo WHERE (DOCUMENTO_CB.PERCENT_RETENCAO > 0) AND (DOCUMENTO_CB.EMITIR = 1) AND  (DOCUMENTO_CB.INVOICESTATUS <> 'A') AND   (DOCUMENTO_CB.Tipo_Doc IN (" & Tipos_Doc & ")) AND (dbo.DOCUMENTO_CB.DataEmissao >= CONVERT(SMALLDATETIME, '" & DtpData_Inicio.Text & "', 105) AND dbo.DOCUMENTO_CB.DataEmissao < DATEADD(DAY, 1, CONVERT(SMALLDATETIME, '" & DtpData_Fim.Text & "', 105))) GROUP BY TIPOS_DOCUMENTOS.Descricao, TIPOS_DOCUMENTOS.Codigo"
                ' Fill opens and closes cn itself, so the connection is not left open here.
                da.Fill(ds, "DOCUMENTO_CB")
                ' One row per document type: the GROUP BY on description and code sums the four
                ' amounts over the period.
                ResumoVendasDataGridView.DataSource = ds.Tables("DOCUMENTO_CB")
                ' TipoDoc stays in the table, hidden, because the totals loop reads it by name.
                ResumoVendasDataGridView.Columns(1).Visible = False

            End If
            ' Supplier mode. Only the rows the user has selected in FiltroDataGridView reach the
            ' query, so the result covers those suppliers and no others.
            If GbConsulta.Text = "Por Fornecedor" Or GbConsulta.Text = "By Supplier" Then
                Dim a As Integer = 0
                ' Filtro is rebuilt from scratch here, so the first selected code is written
                ' without a leading comma.
                Filtro = ""
                ' With FullRowSelect, a selected row means a chosen supplier. Cells(0) is
                ' Codigo_Manual and Cells(1) is Nome, following the designer column order. Rows
                ' hidden by the search filter are not in the grid, so they cannot be part of the
                ' selection.
                For a = 0 To FiltroDataGridView.RowCount - 1
                    ' The loop walks rows from top to bottom. Filtro and Filtro_Nome therefore
                    ' follow grid order, not the order in which the user clicked the rows.
                    If FiltroDataGridView.Rows(a).Selected Then
                        ' An empty Filtro marks the first selected row; every later row takes the
                        ' Else branch and gets a separator. With codes F01 and then F07 selected,
                        ' Filtro becomes 'F01' and then 'F01','F07'.
                        If Filtro = "" Then
                            ' Quotes inside a code are doubled so the value stays a single SQL
                            ' string literal; a code AB'1 becomes 'AB''1'.
                            Filtro = Filtro & "'" & FiltroDataGridView.Rows(a).Cells(0).Value.ToString().Replace("'", "''") & "'"
                            ' The first name is appended to Filtro_Nome, which is empty only
                            ' because Actualiza cleared it at the top. A DBNull name becomes an
                            ' empty string through ToString.
                            Filtro_Nome = Filtro_Nome & FiltroDataGridView.Rows(a).Cells(1).Value.ToString()
                        Else

                            ' Each later code is prefixed with a comma, so the text stays a valid
                            ' IN list of quoted literals.
                            Filtro = Filtro & ",'" & FiltroDataGridView.Rows(a).Cells(0).Value.ToString().Replace("'", "''") & "'"
                            ' Names are separated by a comma and a space. Selecting Alfa and Beta
                            ' gives "Alfa, Beta", which the print handlers place after "Cliente :
                            ' " in the mmZona header.
                            Filtro_Nome = Filtro_Nome & ", " & FiltroDataGridView.Rows(a).Cells(1).Value.ToString()
                        End If
                    End If

                Next

                ' With no supplier selected, the IN list holds only NULL and matches no rows.
                If Filtro = "" Then Filtro = "NULL"
                ' A new DataSet for this run, as in the by-date branch.
                Dim ds As New DataSet
                ' The same summary query as in date mode, plus the Cod_Cliente IN (Filtro) clause.
                ' The Cod_Cliente column of DOCUMENTO_CB is matched against the Codigo_Manual
                ' values gathered above.
                Dim da As New SqlClient.SqlDataAdapter("SELECT  TIPOS_DOCUMENTOS.Descricao AS 'Tipo Venda', TIPOS_DOCUMENTOS.Codigo AS 'TipoDoc', SUM(DOCUMENTO_CB.ValorTotal) AS 'Valor', SUM(DOCUMENTO_CB.ValorIva) AS 'Iva', SUM(DOCUMENTO_CB.GrandTotal) AS 'Valor Total', SUM(DOCUMENTO_CB.Valor_Retencao) AS 'Total Retencao' FROM DOCUMENTO_CB INNER JOIN TIPOS_DOCUMENTOS ON DOCUMENTO_CB.Tipo_Doc = TIPOS_DOCUMENTOS.Codigo WHERE (DOCUMENTO_CB.PERCENT_RETENCAO > 0) AND  (DOCUMENTO_CB.EMITIR = 1) AND  (DOCUMENTO_CB.INVOICESTATUS <> 'A') AND   (DOCUMENTO_CB.Tipo_Doc IN (" & Tipos_Doc & ")) AND (dbo.DOCUMENTO_CB.DataEmissao >= CONVERT(SMALLDATETIME, '" & DtpData_Inicio.Text & "', 105) AND dbo.DOCUMENTO_CB.DataEmissao < DATEADD(DAY, 1, CONVERT(SMALLDATETIME, '" & DtpData_Fim.Text & "', 105))) and (DOCUMENTO_CB.Cod_Cliente IN (" & Filtro & ")) GROUP BY TIPOS_DOCUMENTOS.Descricao, TIPOS_DOCUMENTOS.Codigo", cn)
                ' Saved for the supplier-mode Geral print. Filtro and both date texts are baked
                ' into the string now, so the print shows this run's selection even if the user
                ' changes the grid selection afterwards.
                Select_Por_Cliente = "SELECT  TIPOS_DOCUMENTOS.Descricao AS 'Tipo Venda', TIPOS_DOCUMENTOS.Codigo AS 'TipoDoc', SUM(DOCUMENTO_CB.ValorTotal) AS 'Valor', SUM(DOCUMENTO_CB.ValorIva) AS 'Iva', SUM(DOCUMENTO_CB.GrandTotal) AS 'Valor Total', SUM(DOCUMENTO_CB.Valor_Retencao) AS 'Total Retencao' FROM DOCUMENTO_CB INNER JOIN TIPOS_DOCUMENTOS ON DOCUMENTO_CB.Tipo_Doc = TIPOS_DOCUMENTOS.Codigo WHERE (DOCUMENTO_CB.PERCENT_RETENCAO > 0) AND (DOCUMENTO_CB.EMITIR = 1) AND   (DOCUMENTO_CB.INVOICESTATUS <> 'A') AND   (DOCUMENTO_CB.Tipo_Doc IN (" & Tipos_Doc & ")) AND (dbo.DOCUMENTO_CB.DataEmissao >= CONVERT(SMALLDATETIME, '" & DtpData_Inicio.Text & "', 105) AND dbo.DOCUMENTO_CB.DataEmissao < DATEADD(DAY, 1, CONVERT(SMALLDATETIME, '" & DtpData_Fim.Text & "', 105))) and (DOCUMENTO_CB.Cod_Cliente IN (" & Filtro & ")) GROUP BY TIPOS_DOCUMENTOS.Descricao, TIPOS_DOCUMENTOS.Codigo"
                ' Fill creates the DOCUMENTO_CB table in ds with one column per SELECT alias, in
                ' SELECT order. Summary mode gets six columns.
                da.Fill(ds, "DOCUMENTO_CB")
                ' Binding regenerates the columns cleared at the top of the method from the new
                ' table.
                ResumoVendasDataGridView.DataSource = ds.Tables("DOCUMENTO_CB")
                ' TipoDoc is hidden, as in the by-date summary, but the totals loop still reads it
                ' by name.
                ResumoVendasDataGridView.Columns(1).Visible = False

            End If
        Else

            ' Detailed layout by date: every qualifying document in the range, with no supplier
            ' filter.
            If GbConsulta.Text = "Por Data" Or GbConsulta.Text = "By Date" Then
                ' A new DataSet for this run.
                Dim ds As New DataSet
                ' Detailed layout: one row per document, ordered by intnumero, with the percentage
                ' and the withheld value per document. The column order here fixes the indexes
                ' used by the formatting at the end of the method.
                Dim da As New SqlClient.SqlDataAdapter("SELECT TIPOS_DOCUMENTOS.Descricao AS 'Tipo Venda', TIPOS_DOCUMENTOS.Codigo AS 'TipoDoc', DOCUMENTO_CB.Codigo, DOCUMENTO_CB.DataEmissao, DOCUMENTO_CB.Cod_Cliente As [Cod. Cliente], DOCUMENTO_CB.Nome as Nome, DOCUMENTO_CB.ValorTotal AS Valor, DOCUMENTO_CB.ValorIva AS Iva, DOCUMENTO_CB.GrandTotal AS [Valor Total], DOCUMENTO_CB.Percent_Retencao AS [Perc Retencao], DOCUMENTO_CB.Valor_Retencao AS [Total Retencao] FROM DOCUMENTO_CB INNER JOIN TIPOS_DOCUMENTOS ON DOCUMENTO_CB.Tipo_Doc = TIPOS_DOCUMENTOS.Codigo WHERE  (DOCUMENTO_CB.PERCENT_RETENCAO > 0) AND  (DOCUMENTO_CB.EMITIR = 1) AND (DOCUMENTO_CB.INVOICESTATUS <> 'A') AND   (DOCUMENTO_CB.Tipo_Doc IN (" & Tipos_Doc & ")) AND (dbo.DOCUMENTO_CB.DataEmissao >= CONVERT(SMALLDATETIME, '" & DtpData_Inicio.Text & "', 105) AND  dbo.DOCUMENTO_CB.DataEmissao < DATEADD(DAY, 1, CONVERT(SMALLDATETIME, '" & DtpData_Fim.Text & "', 105))) order by DOCUMENTO_CB.intnumero", cn)

                ' Copy for the Geral report; keep it in step with the adapter SQL above.
                Select_Por_Data = "SELECT TIPOS_DOCUMENTOS.Descricao AS 'Tipo Venda', TIPOS_DOCUMENTOS.Codigo AS 'TipoDoc', DOCUMENTO_CB.Codigo, DOCUMENTO_CB.DataEmissao, DOCUMENTO_CB.Cod_Cliente As [Cod. Cliente], DOCUMENTO_CB.Nome as Nome, DOCUMENTO_CB.ValorTotal AS Valor, DOCUMENTO_CB.ValorIva AS Iva, DOCUMENTO_CB.GrandTotal AS [Valor Total], DOCUMENTO_CB.Percent_Retencao AS [Perc Retencao], DOCUMENTO_CB.Valor_Retencao AS [Total Retencao] FROM DOCUMENTO_CB INNER JOIN TIPOS_DOCUMENTOS ON DOCUMENTO_CB.Tipo_Doc = TIPOS_DOCUMENTOS.Codigo WHERE  (DOCUMENTO_CB.PERCENT_RETENCAO > 0) AND (DOCUMENTO_CB.EMITIR = 1) AND  (DOCUMENTO_CB.INVOICESTATUS <> 'A') AND   (DOCUMENTO_CB.Tipo_Doc IN (" & Tipos_Doc & ")) AND (dbo.DOCUMENTO_CB.DataEmissao >= CONVERT(SMALLDATETIME, '" & DtpData_Inicio.Text & "', 105) AND dbo.DOCUMENTO_CB.DataEmissao < DATEADD(DAY, 1, CONVERT(SMALLDATETIME, '" & DtpData_Fim.Text & "', 105)))  order by DOCUMENTO_CB.intnumero"

                ' Fill loads every matching document into memory in one call; nothing is paged.
                da.Fill(ds, "DOCUMENTO_CB")
                ' The bound columns follow the SELECT order, which the index-based formatting
                ' below relies on.
                ResumoVendasDataGridView.DataSource = ds.Tables("DOCUMENTO_CB")
                ' Hides the type description and code, leaving the document code as the first
                ' visible column.
                ResumoVendasDataGridView.Columns(0).Visible = False
                ResumoVendasDataGridView.Columns(1).Visible = False

            End If
            ' Detailed layout limited to the selected suppliers.
            If GbConsulta.Text = "Por Fornecedor" Or GbConsulta.Text = "By Supplier" Then
                Dim a As Integer = 0
                ' Filtro starts empty again, so the first code has no leading comma.
                Filtro = ""
                ' Same selection walk as in the summary branch, building the same Filtro and
                ' Filtro_Nome.
                For a = 0 To FiltroDataGridView.RowCount - 1
                    ' Only selected rows count, taken in grid order.
                    If FiltroDataGridView.Rows(a).Selected Then
                        If Filtro = "" Then
                            ' The first code, with quotes doubled as in the summary branch.
                            Filtro = Filtro & "'" & FiltroDataGridView.Rows(a).Cells(0).Value.ToString().Replace("'", "''") & "'"
                            ' The first name starts Filtro_Nome, which was cleared at the top of
                            ' the method.
                            Filtro_Nome = Filtro_Nome & FiltroDataGridView.Rows(a).Cells(1).Value.ToString()
                        Else

                            ' Later codes are comma-prefixed so the IN list stays well formed.
                            Filtro = Filtro & ",'" & FiltroDataGridView.Rows(a).Cells(0).Value.ToString().Replace("'", "''") & "'"
                            ' Later names are joined with ", ", the same as in the summary branch.
                            Filtro_Nome = Filtro_Nome & ", " & FiltroDataGridView.Rows(a).Cells(1).Value.ToString()
                        End If
                    End If

                Next

                ' With nothing selected the query still runs. The grid gets its columns but no
                ' rows, and all four total boxes show 0 €.
                If Filtro = "" Then Filtro = "NULL"
                ' A new DataSet for this run.
                Dim ds As New DataSet
                ' The detailed query plus the supplier IN list, ordered by intnumero like the
                ' by-date detailed query.
                Dim da As New SqlClient.SqlDataAdapter("SELECT TIPOS_DOCUMENTOS.Descricao AS 'Tipo Venda', TIPOS_DOCUMENTOS.Codigo AS 'TipoDoc', DOCUMENTO_CB.Codigo, DOCUMENTO_CB.DataEmissao, DOCUMENTO_CB.Cod_Cliente As [Cod. Cliente], DOCUMENTO_CB.Nome as Nome, DOCUMENTO_CB.ValorTotal AS Valor, DOCUMENTO_CB.ValorIva AS Iva, DOCUMENTO_CB.GrandTotal AS [Valor Total], DOCUMENTO_CB.Percent_Retencao AS [Perc Retencao], DOCUMENTO_CB.Valor_Retencao AS [Total Retencao]  FROM DOCUMENTO_CB INNER JOIN TIPOS_DOCUMENTOS ON DOCUMENTO_CB.Tipo_Doc = TIPOS_DOCUMENTOS.Codigo WHERE (DOCUMENTO_CB.PERCENT_RETENCAO > 0) AND  (DOCUMENTO_CB.EMITIR = 1) AND  (DOCUMENTO_CB.INVOICESTATUS <> 'A') AND   (DOCUMENTO_CB.Tipo_Doc IN (" & Tipos_Doc & ")) AND (dbo.DOCUMENTO_CB.DataEmissao >= CONVERT(SMALLDATETIME, '" & DtpData_Inicio.Text & "', 105) AND dbo.DOCUMENTO_CB.DataEmissao < DATEADD(DAY, 1, CONVERT(SMALLDATETIME, '" & DtpData_Fim.Text & "', 105))) and (DOCUMENTO_CB.Cod_Cliente IN (" & Filtro & "))  order by DOCUMENTO_CB.intnumero", cn)
                ' Saved for the supplier-mode Geral print, with this run's Filtro and date texts
                ' embedded.
                Select_Por_Cliente = "SELECT TIPOS_DOCUMENTOS.Descricao AS 'Tipo Venda', TIPOS_DOCUMENTOS.Codigo AS 'TipoDoc', DOCUMENTO_CB.Codigo, DOCUMENTO_CB.DataEmissao, DOCUMENTO_CB.Cod_Cliente As [Cod. Cliente], DOCUMENTO_CB.Nome as Nome, DOCUMENTO_CB.ValorTotal AS Valor, DOCUMENTO_CB.ValorIva AS Iva, DOCUMENTO_CB.GrandTotal AS [Valor Total], DOCUMENTO_CB.Percent_Retencao AS [Perc Retencao], DOCUMENTO_CB.Valor_Retencao AS [Total Retencao]  FROM DOCUMENTO_CB INNER JOIN TIPOS_DOCUMENTOS ON DOCUMENTO_CB.Tipo_Doc = TIPOS_DOCUMENTOS.Codigo WHERE  (DOCUMENTO_CB.PERCENT_RETENCAO > 0) AND  (DOCUMENTO_CB.EMITIR = 1) AND (DOCUMENTO_CB.INVOICESTATUS <> 'A') AND   (DOCUMENTO_CB.Tipo_Doc IN (" & Tipos_Doc & ")) AND (dbo.DOCUMENTO_CB.DataEmissao >= CONVERT(SMALLDATETIME, '" & DtpData_Inicio.Text & "', 105) AND dbo.DOCUMENTO_CB.DataEmissao < DATEADD(DAY, 1, CONVERT(SMALLDATETIME, '" & DtpData_Fim.Text & "', 105))) and (DOCUMENTO_CB.Cod_Cliente IN (" & Filtro & "))  order by DOCUMENTO_CB.intnumero"
                ' Fill opens and closes the connection for this single query.
                da.Fill(ds, "DOCUMENTO_CB")

                ' Binding generates the eleven detailed columns that the formatting block below
                ' addresses by index.
                ResumoVendasDataGridView.DataSource = ds.Tables("DOCUMENTO_CB")
                ' The type description is hidden here, as in the by-date detailed branch.
                ResumoVendasDataGridView.Columns(0).Visible = False
                ' TipoDoc is hidden but stays in the table for the totals loop.
                ResumoVendasDataGridView.Columns(1).Visible = False

            End If
        End If

        ' Accumulated over whatever rows the grid holds, so the boxes always match the grid in
        ' both summary and detailed mode. Both result shapes share the names Valor, Iva, Valor
        ' Total and Total Retencao, which is why the loop reads cells by name.
        Dim vTotalValor As Double = 0
        ' VAT total. Credit notes are subtracted here just as they are from Valor.
        Dim vTotalIva As Double = 0
        ' Sum of GrandTotal, shown in TxtValor_Total.
        Dim vTotalGrandTotal As Double = 0
        ' Withheld amount total. Credit notes are subtracted here as well.
        Dim vTotalRetencao As Double = 0

        ' AllowUserToAddRows is False, so Rows.Count has no trailing new-row placeholder to skip.
        For k As Integer = 0 To ResumoVendasDataGridView.Rows.Count - 1

            ' A row counts as a credit note when its hidden TipoDoc cell equals "18". The
            ' comparison is late-bound against the cell's object value; any other code, including
            ' '14' and '17', is added. In summary mode the test runs once per type row, in
            ' detailed mode once per document.
            If ResumoVendasDataGridView.Rows(k).Cells("TipoDoc").Value = "18" Then

                ' Credit notes reduce each total. Invoice rows totalling 500 and one credit note
                ' row of 120 leave Valor at 380.
                vTotalValor = vTotalValor - CType(ResumoVendasDataGridView.Rows(k).Cells("Valor").Value, Double)
                ' Credit note VAT reduces the VAT total in the same way.
                vTotalIva = vTotalIva - CType(ResumoVendasDataGridView.Rows(k).Cells("Iva").Value, Double)
                ' The grand total follows the same sign rule.
                vTotalGrandTotal = vTotalGrandTotal - CType(ResumoVendasDataGridView.Rows(k).Cells("Valor Total").Value, Double)
                ' The withheld amount follows the same sign rule.
                vTotalRetencao = vTotalRetencao - CType(ResumoVendasDataGridView.Rows(k).Cells("Total Retencao").Value, Double)

            Else

                ' Invoices and debit notes add to every total. Each amount cell must hold a
                ' number, because CType to Double throws on DBNull.
                vTotalValor = vTotalValor + CType(ResumoVendasDataGridView.Rows(k).Cells("Valor").Value, Double)
                vTotalIva = vTotalIva + CType(ResumoVendasDataGridView.Rows(k).Cells("Iva").Value, Double)
                vTotalGrandTotal = vTotalGrandTotal + CType(ResumoVendasDataGridView.Rows(k).Cells("Valor Total").Value, Double)
                ' After the loop each accumulator holds a signed sum. One invoice of 500, one
                ' debit note of 80 and one credit note of 120 give 500 + 80 - 120 = 460.
                vTotalRetencao = vTotalRetencao + CType(ResumoVendasDataGridView.Rows(k).Cells("Total Retencao").Value, Double)

            End If

        Next

        ' Rounded half away from zero to two places, so 0.125 becomes 0.13 where the default
        ' banker's rounding would give 0.12. ToString uses the current culture's decimal
        ' separator. The text, including " €", is later copied verbatim into the report memos.
        TxtValor.Text = Math.Round(vTotalValor, 2, MidpointRounding.AwayFromZero).ToString() & " €"
        ' The VAT box uses the same rounding and the same " €" suffix.
        TxtIva.Text = Math.Round(vTotalIva, 2, MidpointRounding.AwayFromZero).ToString() & " €"
        ' The grand total box, with the same rounding and suffix.
        TxtValor_Total.Text = Math.Round(vTotalGrandTotal, 2, MidpointRounding.AwayFromZero).ToString() & " €"
        ' The withheld total box, which both print handlers copy into memoTotalRet.
        txtTotalRetencao.Text = Math.Round(vTotalRetencao, 2, MidpointRounding.AwayFromZero).ToString() & " €"

        ' Repaints the grid after the data source change, before the column layout below is
        ' applied.
        ResumoVendasDataGridView.Refresh()

        ' Summary columns by index: 0 Tipo Venda, 1 TipoDoc, 2 Valor, 3 Iva, 4 Valor Total, 5
        ' Total Retencao. Reordering the SELECT list shifts these.
        If chkResumido.Checked = True Then

            ' Tipo Venda stretches to take the width left over by the fixed-width amount columns.
            ResumoVendasDataGridView.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

            ResumoVendasDataGridView.Columns(2).Width = 120
            ResumoVendasDataGridView.Columns(3).Width = 120
            ResumoVendasDataGridView.Columns(4).Width = 120
            ' C2 formats as currency with two decimals in the current culture. A value of 1234.5
            ' shows as 1234.50, with that culture's symbol and separators.
            ResumoVendasDataGridView.Columns(2).DefaultCellStyle.Format = "C2"
            ResumoVendasDataGridView.Columns(3).DefaultCellStyle.Format = "C2"
            ResumoVendasDataGridView.Columns(4).DefaultCellStyle.Format = "C2"
            ' Total Retencao gets the same currency format as the other amounts.
            ResumoVendasDataGridView.Columns(5).DefaultCellStyle.Format = "C2"

            ' Right alignment lines up the decimal places of the amount columns.
            ResumoVendasDataGridView.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            ResumoVendasDataGridView.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            ResumoVendasDataGridView.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            ResumoVendasDataGridView.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Else
            ' Detailed columns by index: 0 Tipo Venda, 1 TipoDoc, 2 Codigo, 3 DataEmissao, 4 Cod.
            ' Cliente, 5 Nome, 6 Valor, 7 Iva, 8 Valor Total, 9 Perc Retencao, 10 Total Retencao.
            ' Reordering the SELECT list shifts these.
            ResumoVendasDataGridView.Columns(0).Width = 50

            ' TipoDoc is given fill mode as well.
            ResumoVendasDataGridView.Columns(1).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            ' Nome, the longest text column, absorbs the remaining width so the fixed columns keep
            ' their sizes.
            ResumoVendasDataGridView.Columns(5).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

            ' Fixed widths: document code 90 pixels, date and supplier code 70 each, the three
            ' amounts 90 each. Perc Retencao and Total Retencao keep their generated widths.
            ResumoVendasDataGridView.Columns(2).Width = 90
            ResumoVendasDataGridView.Columns(3).Width = 70
            ResumoVendasDataGridView.Columns(4).Width = 70
            ResumoVendasDataGridView.Columns(6).Width = 90
            ResumoVendasDataGridView.Columns(7).Width = 90
            ResumoVendasDataGridView.Columns(8).Width = 90

            ' "d" shows DataEmissao as the current culture's short date, without the time.
            ResumoVendasDataGridView.Columns(3).DefaultCellStyle.Format = "d"
            ' Currency format for Valor, Iva and Valor Total.
            ResumoVendasDataGridView.Columns(6).DefaultCellStyle.Format = "C2"
            ResumoVendasDataGridView.Columns(7).DefaultCellStyle.Format = "C2"
            ResumoVendasDataGridView.Columns(8).DefaultCellStyle.Format = "C2"
            ' The backslash makes % a literal, so the stored percentage is shown as is rather than
            ' multiplied by 100: 23 displays as "23.00 %".
            ResumoVendasDataGridView.Columns(9).DefaultCellStyle.Format = "0.00 \%"
            ' Total Retencao shares the currency format of the other amounts.
            ResumoVendasDataGridView.Columns(10).DefaultCellStyle.Format = "C2"

            ' Text columns are left-aligned. Cod. Cliente, column 4, keeps its default alignment.
            ResumoVendasDataGridView.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            ResumoVendasDataGridView.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            ResumoVendasDataGridView.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            ' The amount columns and the percentage are right-aligned so their digits line up.
            ResumoVendasDataGridView.Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            ResumoVendasDataGridView.Columns(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            ResumoVendasDataGridView.Columns(8).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            ResumoVendasDataGridView.Columns(9).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            ResumoVendasDataGridView.Columns(10).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        End If


    End Sub

    ''' <summary>
    ''' Writes a log line with the user, date, time, form title and "FECHAR" whenever the form
    ''' closes, however it is closed.
    ''' </summary>
    Private Sub Resumo_Vendas_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The log line reads user : date - time @ form title - FECHAR. The user comes from the
        ' main form's label, and the date and time use the current culture's short date and long
        ' time formats.
        Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text + " : " + Now.ToShortDateString & " - " & Now.ToLongTimeString + " @ " + Me.Text + " - " + "FECHAR")
        ' The main form is repainted once the log line is written.
        Principal.Refresh()
    End Sub

    ''' <summary>
    ''' Setting SelectedIndex to 0 raises SelectedIndexChanged, which sets the supplier panel's
    ''' enabled state before the form is shown. The supplier table is loaded only here, so suppliers
    ''' added later appear only after the form is reopened.
    ''' </summary>
    Private Sub Retencoes_Fornecedores_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The main form is repainted before this form loads its data.
        Principal.Refresh()
        GbConsulta.SelectedIndex = 0
        ' Loads every supplier into BrirobexDataSet. The search box then filters this in-memory
        ' copy through FORNECEDORESBindingSource instead of querying the database again.
        FORNECEDORESTableAdapter.Fill(Me.BrirobexDataSet.FORNECEDORES)
        ' Loads the DOCUMENTO_CB table into the typed dataset. Actualiza later binds the grid to
        ' its own DataSet, so after the first refresh the grid shows Actualiza's rows, not these.
        DOCUMENTO_CBTableAdapter.Fill(Me.BrirobexDataSet.DOCUMENTO_CB)
    End Sub

    ''' <summary>
    ''' The supplier picker is disabled in "by date" mode; its selection is read only by the "by
    ''' supplier" queries.
    ''' </summary>
    Private Sub GbConsulta_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GbConsulta.SelectedIndexChanged
        Dim ConnectionString As String = My.Settings.BrirobexConnectionString
        Dim cn As New SqlConnection(ConnectionString)

        ' Both localized texts of the by-date item are tested, as everywhere else on this form.
        If GbConsulta.Text = "Por Data" Or GbConsulta.Text = "By Date" Then
            ' Disabling the picker does not clear its selection. Rows selected earlier take effect
            ' again once supplier mode is chosen and Actualiza runs.
            GroupBox2.Enabled = False
            ' The supplier grid is disabled together with GroupBox2.
            FiltroDataGridView.Enabled = False
        Else
            ' Supplier mode re-enables the picker, whose selected rows Actualiza then reads.
            GroupBox2.Enabled = True
            ' The supplier grid becomes clickable again.
            FiltroDataGridView.Enabled = True
        End If
    End Sub


    ''' <summary>
    ''' Filters the in-memory supplier list as the user types, using DataView filter syntax: LIKE
    ''' '%text%' matches the text anywhere in the chosen field. Quotes are doubled so a typed
    ''' apostrophe does not end the literal. The filter is changed only in "by supplier" mode.
    ''' </summary>
    Private Sub ToolStripTextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripTextBox1.TextChanged
        Dim ConnectionString As String = My.Settings.BrirobexConnectionString
        Dim cn As New SqlConnection(ConnectionString)

        ' The checked search option chooses the field: Nome when the name item is checked,
        ' otherwise Codigo_Manual.
        If NomeToolStripMenuItem.Checked Then
            If GbConsulta.Text = "Por Fornecedor" Or GbConsulta.Text = "By Supplier" Then
                ' Typing ab sets the filter to Nome like '%ab%', which keeps every supplier whose
                ' name contains ab.
                FORNECEDORESBindingSource.Filter = "Nome like '%" & ToolStripTextBox1.Text.Replace("'", "''") & "%' "
            End If
        Else
            If GbConsulta.Text = "Por Fornecedor" Or GbConsulta.Text = "By Supplier" Then
                ' The same pattern on the supplier code: typing F0 keeps both F01 and F07.
                FORNECEDORESBindingSource.Filter = "Codigo_Manual like '%" & ToolStripTextBox1.Text.Replace("'", "''") & "%' "
            End If
        End If

        ' An emptied box sets Filter to Nothing, replacing the like '%%' filter that was just set,
        ' so the full list returns.
        If ToolStripTextBox1.Text = "" Then
            ' Only in supplier mode, matching the checks above. In date mode the filter is left as
            ' it was.
            If GbConsulta.Text = "Por Fornecedor" Or GbConsulta.Text = "By Supplier" Then
                FORNECEDORESBindingSource.Filter = Nothing
            End If
        End If


    End Sub

    ''' <summary>
    ''' The two search modes are kept mutually exclusive. Switching does not re-apply the filter;
    ''' the other field is used from the next keystroke.
    ''' </summary>
    Private Sub CódigoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CódigoToolStripMenuItem.Click
        ' Choosing search by code unchecks search by name, so the next keystroke builds a
        ' Codigo_Manual filter.
        CódigoToolStripMenuItem.Checked = True
        NomeToolStripMenuItem.Checked = False
    End Sub

    ''' <summary>
    ''' The counterpart of the code option: checking name makes the next keystroke filter on Nome.
    ''' </summary>
    Private Sub NomeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NomeToolStripMenuItem.Click
        CódigoToolStripMenuItem.Checked = False
        NomeToolStripMenuItem.Checked = True
    End Sub

    ''' <summary>
    ''' Grouped report. Actualiza runs first so that Filtro, Filtro_Nome and the total boxes match
    ''' the current screen before they are copied into the report.
    ''' </summary>
    Private Sub AgrupadoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AgrupadoToolStripMenuItem.Click
        ' Runs first so that the grid, the totals, Filtro and Filtro_Nome all reflect the current
        ' screen. In summary mode the Geral handler reached below calls Actualiza again, so the
        ' database is queried twice.
        Actualiza()

        ' A new report object is created per click; nothing is kept between prints.
        Dim report As New Report

        ' The mode is chosen by the combo's text, in either language.
        Select Case GbConsulta.Text

            Case "Por Data", "By Date"

                ' This first Try covers only loading the layout file and repointing its
                ' connections.
                Try
                    ' In summary mode the grouped layout is not used. PerformClick runs the Geral
                    ' handler synchronously, and Exit Sub stops this handler from showing a second
                    ' report.
                    If chkResumido.Checked Then

                        GeralToolStripMenuItem.PerformClick()
                        Exit Sub
                    Else

                        ' Every connection defined in the .frx is pointed at the application's
                        ' connection string, so the report runs against the same database as the
                        ' grid. Any exception from Load or from this loop is reported as a missing
                        ' report file.
                        report.Load(My.Settings.Reports.ToString() + "\Retencao_Fornecedores_Detalhado_AG.frx")
                        ' The connections are looped by index because a layout can define several.
                        ' Each one is repointed before the data source is changed below.
                        For i As Integer = 0 To report.Dictionary.Connections.Count - 1
                            report.Dictionary.Connections(i).ConnectionString = My.Settings.BrirobexConnectionString
                        Next

                    End If

                Catch
                    MessageBox.Show("Ficheiro de relatório não encontrado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    ' Leaves without a preview; the half-built report object is dropped.
                    Exit Sub
                End Try

                ' The second Try sets the data source and the header objects. Any failure in it
                ' stops the print with the fields message.
                Try

                    ' The report's ADOQuery1 data source is replaced by the SQL built here, so its
                    ' column names must match what the .frx expects. The report objects below are
                    ' looked up by name. If one is missing, DirectCast yields Nothing and setting
                    ' Text throws, which ends in the "fields not found" message.
                    DirectCast(report.GetDataSource("ADOQuery1"), TableDataSource).SelectCommand = Cria_Select_Data()
                    ' The header copies both picker texts exactly as displayed.
                    DirectCast(report.FindObject("mmData"), TextObject).Text = "De: " + DtpData_Inicio.Text + "    Até: " + DtpData_Fim.Text
                    ' A fixed label for the mode; it is not localized.
                    DirectCast(report.FindObject("mmTipo_Relatorio"), TextObject).Text = "Por Data"
                    ' A single space replaces whatever mmZona holds in the layout, since no
                    ' supplier filter applies in date mode.
                    DirectCast(report.FindObject("mmZona"), TextObject).Text = " "

                    ' The totals come from the boxes Actualiza just filled, so they are the grid's
                    ' signed sums, already rounded and suffixed.
                    DirectCast(report.FindObject("memoValor"), TextObject).Text = TxtValor.Text
                    DirectCast(report.FindObject("memoIva"), TextObject).Text = TxtIva.Text
                    DirectCast(report.FindObject("memoTotal"), TextObject).Text = TxtValor_Total.Text
                    DirectCast(report.FindObject("memoTotalRet"), TextObject).Text = txtTotalRetencao.Text

                    ' Looked up once and reused by every branch below. If the layout has no
                    ' mmDocumentos, the first assignment throws and the catch shows the fields
                    ' message.
                    Dim memoDocumentos As TextObject = DirectCast(report.FindObject("mmDocumentos"), TextObject)

                    ' Every language case sets the same text. For any other idioma value the memo
                    ' keeps the text stored in the .frx.
                    If chkFAC.Checked And chkNTC.Checked And chkNTD.Checked = True Then
                        ' The text is set only for the four idioma values listed.
                        Select Case My.Settings.idioma
                            Case "de-DE"
                                memoDocumentos.Text = "FACTURAS, NOTAS DE CRÉDITO E NOTAS DE DÉBITO"
                            Case "fr-FR"
                                memoDocumentos.Text = "FACTURAS, NOTAS DE CRÉDITO E NOTAS DE DÉBITO"
                            Case "en-EN"
                                memoDocumentos.Text = "FACTURAS, NOTAS DE CRÉDITO E NOTAS DE DÉBITO"
                            Case "pt-PT"
                                memoDocumentos.Text = "FACTURAS, NOTAS DE CRÉDITO E NOTAS DE DÉBITO"
                        End Select

                    ElseIf chkFAC.Checked And chkNTC.Checked = False And chkNTD.Checked = False Then

                        ' Invoices only, matching Tipos_Doc '14'.
                        Select Case My.Settings.idioma
                            Case "de-DE"
                                memoDocumentos.Text = "FACTURAS"
                            Case "fr-FR"
                                memoDocumentos.Text = "FACTURAS"
                            Case "en-EN"
                                memoDocumentos.Text = "FACTURAS"
                            Case "pt-PT"
                                memoDocumentos.Text = "FACTURAS"
                        End Select


                    ElseIf chkFAC.Checked = False And chkNTC.Checked And chkNTD.Checked = False Then

                        ' Credit notes only, matching '18'.
                        Select Case My.Settings.idioma
                            Case "de-DE"
                                memoDocumentos.Text = "NOTAS DE CRÉDITO"
                            Case "fr-FR"
                                memoDocumentos.Text = "NOTAS DE CRÉDITO"
                            Case "en-EN"
                                memoDocumentos.Text = "NOTAS DE CRÉDITO"
                            Case "pt-PT"
                                memoDocumentos.Text = "NOTAS DE CRÉDITO"
                        End Select
                    ElseIf chkFAC.Checked = False And chkNTC.Checked = False And chkNTD.Checked Then

                        ' Debit notes only, matching '17'.
                        Select Case My.Settings.idioma
                            Case "de-DE"
                                memoDocumentos.Text = "NOTAS DE DÉBITO"
                            Case "fr-FR"
                                memoDocumentos.Text = "NOTAS DE DÉBITO"
                            Case "en-EN"
                                memoDocumentos.Text = "NOTAS DE DÉBITO"
                            Case "pt-PT"
                                memoDocumentos.Text = "NOTAS DE DÉBITO"
                        End Select
                    ElseIf chkFAC.Checked = False And chkNTC.Checked = False And chkNTD.Checked = False Then
                        ' Actualiza's early return comes back to this handler, so this branch is
                        ' what stops the print when no type is checked.
                        Tipos_Doc = "VAZIO"
                        MessageBox.Show("Tem de seleccionar pelo menos 1 tipo de documento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        ' Printing is disabled again, matching the state Actualiza leaves for this
                        ' case.
                        btnImprimir.Enabled = False
                        ' The report built so far is dropped without a preview.
                        Exit Sub
                    ElseIf chkFAC.Checked And chkNTC.Checked And chkNTD.Checked = False Then

                        ' Invoices and credit notes.
                        Select Case My.Settings.idioma
                            Case "de-DE"
                                memoDocumentos.Text = "FACTURAS E NOTAS DE CRÉDITO"
                            Case "fr-FR"
                                memoDocumentos.Text = "FACTURAS E NOTAS DE CRÉDITO"
                            Case "en-EN"
                                memoDocumentos.Text = "FACTURAS E NOTAS DE CRÉDITO"
                            Case "pt-PT"
                                memoDocumentos.Text = "FACTURAS E NOTAS DE CRÉDITO"
                        End Select
                    ElseIf chkFAC.Checked And chkNTC.Checked = False And chkNTD.Checked Then

                        ' Invoices and debit notes.
                        Select Case My.Settings.idioma
                            Case "de-DE"
                                memoDocumentos.Text = "FACTURAS E NOTAS DE DÉBITO"
                            Case "fr-FR"
                                memoDocumentos.Text = "FACTURAS E NOTAS DE DÉBITO"
                            Case "en-EN"
                                memoDocumentos.Text = "FACTURAS E NOTAS DE DÉBITO"
                            Case "pt-PT"
                                memoDocumentos.Text = "FACTURAS E NOTAS DE DÉBITO"
                        End Select

                    ElseIf chkFAC.Checked = False And chkNTC.Checked And chkNTD.Checked Then

                        ' Credit and debit notes.
                        Select Case My.Settings.idioma
                            Case "de-DE"
                                memoDocumentos.Text = "NOTAS DE CRÉDITO E NOTAS DE DÉBITO"
                            Case "fr-FR"
                                memoDocumentos.Text = "NOTAS DE CRÉDITO E NOTAS DE DÉBITO"
                            Case "en-EN"
                                memoDocumentos.Text = "NOTAS DE CRÉDITO E NOTAS DE DÉBITO"
                            Case "pt-PT"
                                memoDocumentos.Text = "NOTAS DE CRÉDITO E NOTAS DE DÉBITO"
                        End Select
                    End If

                Catch
                    ' Reached on any error while setting the data source or the header objects.
                    MessageBox.Show("Campos do relatório não encontrados!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End Try

            ' Supplier mode uses the supplier query and the names gathered by the Actualiza call
            ' above.
            Case "Por Fornecedor", "By Supplier"


                Try
                    If chkResumido.Checked Then

                        ' Summary prints in supplier mode also go through the Geral handler, which
                        ' loads the supplier summary layout.
                        GeralToolStripMenuItem.PerformClick()
                        Exit Sub
                    Else

                        ' The grouped layout uses the same .frx in both modes; only the query and
                        ' the header texts differ.
                        report.Load(My.Settings.Reports.ToString() + "\Retencao_Fornecedores_Detalhado_AG.frx")
                        ' Each connection is repointed, as in the date branch.
                        For i As Integer = 0 To report.Dictionary.Connections.Count - 1
                            report.Dictionary.Connections(i).ConnectionString = My.Settings.BrirobexConnectionString
                        Next

                    End If

                Catch
                    MessageBox.Show("Ficheiro de relatório não encontrado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End Try

                Try

                    ' This query depends on Filtro as built by the Actualiza call at the top of
                    ' this handler.
                    DirectCast(report.GetDataSource("ADOQuery1"), TableDataSource).SelectCommand = Cria_Select_Cliente()
                    ' The same date header as in date mode.
                    DirectCast(report.FindObject("mmData"), TextObject).Text = "De: " + DtpData_Inicio.Text + "    Até: " + DtpData_Fim.Text
                    ' A fixed mode label.
                    DirectCast(report.FindObject("mmTipo_Relatorio"), TextObject).Text = "Por Fornecedor"
                    ' Filtro_Nome lists the names of the suppliers selected at that Actualiza.
                    DirectCast(report.FindObject("mmZona"), TextObject).Text = "Cliente :  " + Filtro_Nome

                    ' The totals copied from the boxes now cover only the selected suppliers.
                    DirectCast(report.FindObject("memoValor"), TextObject).Text = TxtValor.Text
                    DirectCast(report.FindObject("memoIva"), TextObject).Text = TxtIva.Text
                    DirectCast(report.FindObject("memoTotal"), TextObject).Text = TxtValor_Total.Text
                    DirectCast(report.FindObject("memoTotalRet"), TextObject).Text = txtTotalRetencao.Text

                    ' The same lookup and failure path as in the date branch.
                    Dim memoDocumentos As TextObject = DirectCast(report.FindObject("mmDocumentos"), TextObject)

                    If chkFAC.Checked And chkNTC.Checked And chkNTD.Checked = True Then
                        ' The label follows the checked types, exactly as in the date branch.
                        Select Case My.Settings.idioma
                            Case "de-DE"
                                memoDocumentos.Text = "FACTURAS, NOTAS DE CRÉDITO E NOTAS DE DÉBITO"
                            Case "fr-FR"
                                memoDocumentos.Text = "FACTURAS, NOTAS DE CRÉDITO E NOTAS DE DÉBITO"
                            Case "en-EN"
                                memoDocumentos.Text = "FACTURAS, NOTAS DE CRÉDITO E NOTAS DE DÉBITO"
                            Case "pt-PT"
                                memoDocumentos.Text = "FACTURAS, NOTAS DE CRÉDITO E NOTAS DE DÉBITO"
                        End Select

                    ElseIf chkFAC.Checked And chkNTC.Checked = False And chkNTD.Checked = False Then

                        ' Invoices only.
                        Select Case My.Settings.idioma
                            Case "de-DE"
                                memoDocumentos.Text = "FACTURAS"
                            Case "fr-FR"
                                memoDocumentos.Text = "FACTURAS"
                            Case "en-EN"
                                memoDocumentos.Text = "FACTURAS"
                            Case "pt-PT"
                                memoDocumentos.Text = "FACTURAS"
                        End Select


                    ElseIf chkFAC.Checked = False And chkNTC.Checked And chkNTD.Checked = False Then

                        ' Credit notes only.
                        Select Case My.Settings.idioma
                            Case "de-DE"
                                memoDocumentos.Text = "NOTAS DE CRÉDITO"
                            Case "fr-FR"
                                memoDocumentos.Text = "NOTAS DE CRÉDITO"
                            Case "en-EN"
                                memoDocumentos.Text = "NOTAS DE CRÉDITO"
                            Case "pt-PT"
                                memoDocumentos.Text = "NOTAS DE CRÉDITO"
                        End Select
                    ElseIf chkFAC.Checked = False And chkNTC.Checked = False And chkNTD.Checked Then

                        ' Debit notes only.
                        Select Case My.Settings.idioma
                            Case "de-DE"
                                memoDocumentos.Text = "NOTAS DE DÉBITO"
                            Case "fr-FR"
                                memoDocumentos.Text = "NOTAS DE DÉBITO"
                            Case "en-EN"
                                memoDocumentos.Text = "NOTAS DE DÉBITO"
                            Case "pt-PT"
                                memoDocumentos.Text = "NOTAS DE DÉBITO"
                        End Select
                    ElseIf chkFAC.Checked = False And chkNTC.Checked = False And chkNTD.Checked = False Then
                        ' As in the date branch, this is what stops the print when no type is
                        ' checked.
                        Tipos_Doc = "VAZIO"
                        MessageBox.Show("Tem de seleccionar pelo menos 1 tipo de documento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        ' Printing is disabled until a refresh succeeds.
                        btnImprimir.Enabled = False
                        ' The print stops with no preview.
                        Exit Sub
                    ElseIf chkFAC.Checked And chkNTC.Checked And chkNTD.Checked = False Then

                        ' Invoices and credit notes.
                        Select Case My.Settings.idioma
                            Case "de-DE"
                                memoDocumentos.Text = "FACTURAS E NOTAS DE CRÉDITO"
                            Case "fr-FR"
                                memoDocumentos.Text = "FACTURAS E NOTAS DE CRÉDITO"
                            Case "en-EN"
                                memoDocumentos.Text = "FACTURAS E NOTAS DE CRÉDITO"
                            Case "pt-PT"
                                memoDocumentos.Text = "FACTURAS E NOTAS DE CRÉDITO"
                        End Select
                    ElseIf chkFAC.Checked And chkNTC.Checked = False And chkNTD.Checked Then

                        ' Invoices and debit notes.
                        Select Case My.Settings.idioma
                            Case "de-DE"
                                memoDocumentos.Text = "FACTURAS E NOTAS DE DÉBITO"
                            Case "fr-FR"
                                memoDocumentos.Text = "FACTURAS E NOTAS DE DÉBITO"
                            Case "en-EN"
                                memoDocumentos.Text = "FACTURAS E NOTAS DE DÉBITO"
                            Case "pt-PT"
                                memoDocumentos.Text = "FACTURAS E NOTAS DE DÉBITO"
                        End Select

                    ElseIf chkFAC.Checked = False And chkNTC.Checked And chkNTD.Checked Then

                        ' Credit and debit notes.
                        Select Case My.Settings.idioma
                            Case "de-DE"
                                memoDocumentos.Text = "NOTAS DE CRÉDITO E NOTAS DE DÉBITO"
                            Case "fr-FR"
                                memoDocumentos.Text = "NOTAS DE CRÉDITO E NOTAS DE DÉBITO"
                            Case "en-EN"
                                memoDocumentos.Text = "NOTAS DE CRÉDITO E NOTAS DE DÉBITO"
                            Case "pt-PT"
                                memoDocumentos.Text = "NOTAS DE CRÉDITO E NOTAS DE DÉBITO"
                        End Select
                    End If

                Catch
                    ' Reached on any data source or field failure in supplier mode.
                    MessageBox.Show("Campos do relatório não encontrados!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End Try

        End Select

        ' FastReport's Config is process-wide, so this button setting applies to every report
        ' previewed afterwards, not only this one.
        Utils.Config.PreviewSettings.Buttons = 8191
        ' Show prepares the report, which runs ADOQuery1 with the SQL set above against the
        ' repointed connections, and then opens the preview.
        report.Show()
    End Sub

    ''' <summary>
    ''' Builds the SQL for the grouped report in "by date" mode. Credit notes ('18') are read in
    ''' their own UNION ALL arm with Valor, Iva and Valor Total multiplied by -1, so they subtract
    ''' in the report's sums: a credit note of 100 appears as -100. Percent_Retencao and
    ''' Valor_Retencao are not negated. Returns an empty string when no type is checked.
    ''' </summary>
    Private Function Cria_Select_Data()

        ' Sql starts empty and is returned unchanged when no branch assigns it. The function
        ' declares no return type, so it hands the string back as Object.
        Dim Sql As String = String.Empty
        ' Tip_Doc feeds the first arm's IN list. Wherever credit notes are included, they come
        ' from an arm with a literal '18' and negated amounts.
        Dim Tip_Doc As String = String.Empty
        ' All three types: invoices and debit notes in the first arm, credit notes negated in the
        ' second. An invoice of 200 and a credit note of 50 give rows of 200 and -50, which sum to
        ' 150 in the report, the same as the Valor box.
        If chkFAC.Checked And chkNTC.Checked And chkNTD.Checked Then
            Tip_Doc = "'14','17'"
            ' In a UNION ALL the column names come from the first SELECT, and the closing ORDER BY
            ' NOME, DATAEMISSAO sorts the combined result. Both arms must keep the same column
            ' count and order.
            Sql = "SELECT TOP (100) PERCENT dbo.TIPOS_DOCUMENTOS.Descricao AS 'Tipo Venda', dbo.TIPOS_DOCUMENTOS.Codigo AS 'TipoDoc', dbo.DOCUMENTO_CB.Codigo, " + _
 " dbo.DOCUMENTO_CB.DataEmissao, dbo.DOCUMENTO_CB.Cod_Cliente AS [Cod. Cliente], dbo.DOCUMENTO_CB.Nome AS Nome, " + _
  " dbo.DOCUMENTO_CB.ValorTotal AS Valor, dbo.DOCUMENTO_CB.ValorIva AS Iva, dbo.DOCUMENTO_CB.GrandTotal AS [Valor Total], dbo.DOCUMENTO_CB.Percent_Retencao, dbo.DOCUMENTO_CB.Valor_Retencao " + _
 " FROM dbo.DOCUMENTO_CB INNER JOIN " + _
     " dbo.TIPOS_DOCUMENTOS ON dbo.DOCUMENTO_CB.Tipo_Doc = dbo.TIPOS_DOCUMENTOS.Codigo " + _
 " WHERE (dbo.DOCUMENTO_CB.PERCENT_RETENCAO > 0) AND (dbo.DOCUMENTO_CB.Emitir = 1) AND (dbo.DOCUMENTO_CB.InvoiceStatus <> 'A') AND (dbo.DOCUMENTO_CB.Tipo_Doc IN (" & Tip_Doc & ")) AND " + _
  " (dbo.DOCUMENTO_CB.DataEmissao >= CONVERT(SMALLDATETIME, '" & DtpData_Inicio.Text & "', 105) AND dbo.DOCUMENTO_CB.DataEmissao < DATEADD(DAY, 1, CONVERT(SMALLDATETIME, '" & DtpData_Fim.Text & "',   105))) " + _
 " union all " + _
 "SELECT TOP (100) PERCENT dbo.TIPOS_DOCUMENTOS.Descricao AS 'Tipo Venda', dbo.TIPOS_DOCUMENTOS.Codigo AS 'TipoDoc', dbo.DOCUMENTO_CB.Codigo,  " + _
  " dbo.DOCUMENTO_CB.DataEmissao, dbo.DOCUMENTO_CB.Cod_Cliente AS [Cod. Cliente], dbo.DOCUMENTO_CB.Nome AS Nome,  " + _
  " dbo.DOCUMENTO_CB.ValorTotal*(-1) AS Valor, dbo.DOCUMENTO_CB.ValorIva*(-1) AS Iva, dbo.DOCUMENTO_CB.GrandTotal*(-1) AS [Valor Total], dbo.DOCUMENTO_CB.Percent_Retencao, dbo.DOCUMENTO_CB.Valor_Retencao  " + _
 " FROM dbo.DOCUMENTO_CB INNER JOIN " + _
     " dbo.TIPOS_DOCUMENTOS ON dbo.DOCUMENTO_CB.Tipo_Doc = dbo.TIPOS_DOCUMENTOS.Codigo " + _
 " WHERE (dbo.DOCUMENTO_CB.PERCENT_RETENCAO > 0) AND (dbo.DOCUMENTO_CB.Emitir = 1) AND (dbo.DOCUMENTO_CB.InvoiceStatus <> 'A') AND (dbo.DOCUMENTO_CB.Tipo_Doc IN ('18')) AND  " + _
  " (dbo.DOCUMENTO_CB.DataEmissao >= CONVERT(SMALLDATETIME, '" & DtpData_Inicio.Text & "', 105) AND dbo.DOCUMENTO_CB.DataEmissao < DATEADD(DAY, 1, CONVERT(SMALLDATETIME, '" & DtpData_Fim.Text & "',   105))) ORDER BY NOME,DATAEMISSAO"

        ElseIf chkFAC.Checked And chkNTC.Checked = False And chkNTD.Checked = False Then
            ' Invoices only: a single arm with the amounts as stored.
            Tip_Doc = "'14'"
            Sql = "SELECT TOP (100) PERCENT dbo.TIPOS_DOCUMENTOS.Descricao AS 'Tipo Venda', dbo.TIPOS_DOCUMENTOS.Codigo AS 'TipoDoc', dbo.DOCUMENTO_CB.Codigo, " + _
 " dbo.DOCUMENTO_CB.DataEmissao, dbo.DOCUMENTO_CB.Cod_Cliente AS [Cod. Cliente], dbo.DOCUMENTO_CB.Nome AS Nome, " + _
  " dbo.DOCUMENTO_CB.ValorTotal AS Valor, dbo.DOCUMENTO_CB.ValorIva AS Iva, dbo.DOCUMENTO_CB.GrandTotal AS [Valor Total], dbo.DOCUMENTO_CB.Percent_Retencao, dbo.DOCUMENTO_CB.Valor_Retencao  " + _
 " FROM dbo.DOCUMENTO_CB INNER JOIN " + _
     " dbo.TIPOS_DOCUMENTOS ON dbo.DOCUMENTO_CB.Tipo_Doc = dbo.TIPOS_DOCUMENTOS.Codigo " + _
 " WHERE (dbo.DOCUMENTO_CB.PERCENT_RETENCAO > 0) AND (dbo.DOCUMENTO_CB.Emitir = 1) AND (dbo.DOCUMENTO_CB.InvoiceStatus <> 'A') AND (dbo.DOCUMENTO_CB.Tipo_Doc IN (" & Tip_Doc & ")) AND " + _
  " (dbo.DOCUMENTO_CB.DataEmissao >= CONVERT(SMALLDATETIME, '" & DtpData_Inicio.Text & "', 105) AND dbo.DOCUMENTO_CB.DataEmissao < DATEADD(DAY, 1, CONVERT(SMALLDATETIME, '" & DtpData_Fim.Text & "',   105))) "


        ElseIf chkFAC.Checked = False And chkNTC.Checked And chkNTD.Checked = False Then
            ' Credit notes only: a single arm with its three amounts negated, so a note of 80
            ' prints as -80.
            Tip_Doc = "'18'"
            Sql = " SELECT TOP (100) PERCENT dbo.TIPOS_DOCUMENTOS.Descricao AS 'Tipo Venda', dbo.TIPOS_DOCUMENTOS.Codigo AS 'TipoDoc', dbo.DOCUMENTO_CB.Codigo,  " + _
 " dbo.DOCUMENTO_CB.DataEmissao, dbo.DOCUMENTO_CB.Cod_Cliente AS [Cod. Cliente], dbo.DOCUMENTO_CB.Nome AS Nome,  " + _
 " dbo.DOCUMENTO_CB.ValorTotal*(-1) AS Valor, dbo.DOCUMENTO_CB.ValorIva*(-1) AS Iva, dbo.DOCUMENTO_CB.GrandTotal*(-1) AS [Valor Total], dbo.DOCUMENTO_CB.Percent_Retencao, dbo.DOCUMENTO_CB.Valor_Retencao  " + _
 " FROM dbo.DOCUMENTO_CB INNER JOIN " + _
     " dbo.TIPOS_DOCUMENTOS ON dbo.DOCUMENTO_CB.Tipo_Doc = dbo.TIPOS_DOCUMENTOS.Codigo " + _
 " WHERE (dbo.DOCUMENTO_CB.PERCENT_RETENCAO > 0) AND (dbo.DOCUMENTO_CB.Emitir = 1) AND (dbo.DOCUMENTO_CB.InvoiceStatus <> 'A') AND (dbo.DOCUMENTO_CB.Tipo_Doc IN ('18')) AND  " + _
 " (dbo.DOCUMENTO_CB.DataEmissao >= CONVERT(SMALLDATETIME, '" & DtpData_Inicio.Text & "', 105) AND dbo.DOCUMENTO_CB.DataEmissao < DATEADD(DAY, 1, CONVERT(SMALLDATETIME, '" & DtpData_Fim.Text & "',   105))) ORDER BY NOME,DATAEMISSAO"


        ElseIf chkFAC.Checked = False And chkNTC.Checked = False And chkNTD.Checked Then
            ' Debit notes only: a single arm with positive amounts, sorted by Nome and then
            ' DataEmissao.
            Tip_Doc = "'17'"
            Sql = "SELECT TOP (100) PERCENT dbo.TIPOS_DOCUMENTOS.Descricao AS 'Tipo Venda', dbo.TIPOS_DOCUMENTOS.Codigo AS 'TipoDoc', dbo.DOCUMENTO_CB.Codigo, " + _
 " dbo.DOCUMENTO_CB.DataEmissao, dbo.DOCUMENTO_CB.Cod_Cliente AS [Cod. Cliente], dbo.DOCUMENTO_CB.Nome AS Nome, " + _
  " dbo.DOCUMENTO_CB.ValorTotal AS Valor, dbo.DOCUMENTO_CB.ValorIva AS Iva, dbo.DOCUMENTO_CB.GrandTotal AS [Valor Total], dbo.DOCUMENTO_CB.Percent_Retencao, dbo.DOCUMENTO_CB.Valor_Retencao  " + _
 " FROM dbo.DOCUMENTO_CB INNER JOIN " + _
     " dbo.TIPOS_DOCUMENTOS ON dbo.DOCUMENTO_CB.Tipo_Doc = dbo.TIPOS_DOCUMENTOS.Codigo " + _
 " WHERE (dbo.DOCUMENTO_CB.PERCENT_RETENCAO > 0) AND (dbo.DOCUMENTO_CB.Emitir = 1) AND (dbo.DOCUMENTO_CB.InvoiceStatus <> 'A') AND (dbo.DOCUMENTO_CB.Tipo_Doc IN (" & Tip_Doc & ")) AND " + _
 " (dbo.DOCUMENTO_CB.DataEmissao >= CONVERT(SMALLDATETIME, '" & DtpData_Inicio.Text & "', 105) AND dbo.DOCUMENTO_CB.DataEmissao < DATEADD(DAY, 1, CONVERT(SMALLDATETIME, '" & DtpData_Fim.Text & "',   105))) " + _
  " ORDER BY NOME,DATAEMISSAO"


        ElseIf chkFAC.Checked = False And chkNTC.Checked = False And chkNTD.Checked = False Then
            ' No SQL is built in this branch, so the caller receives an empty string.
            Tipos_Doc = "VAZIO"
            ' The message is shown from inside the query builder, before the caller receives the
            ' empty string.
            MessageBox.Show("Tem de seleccionar pelo menos 1 tipo de documento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            ' Printing is disabled, as in Actualiza.
            btnImprimir.Enabled = False

        ElseIf chkFAC.Checked And chkNTC.Checked And chkNTD.Checked = False Then
            ' Invoices and credit notes: invoices are positive in the first arm, credit notes
            ' negated in the second.
            Tip_Doc = "'14'"


            Sql = "SELECT TOP (100) PERCENT dbo.TIPOS_DOCUMENTOS.Descricao AS 'Tipo Venda', dbo.TIPOS_DOCUMENTOS.Codigo AS 'TipoDoc', dbo.DOCUMENTO_CB.Codigo, " + _
 " dbo.DOCUMENTO_CB.DataEmissao, dbo.DOCUMENTO_CB.Cod_Cliente AS [Cod. Cliente], dbo.DOCUMENTO_CB.Nome AS Nome, " + _
  " dbo.DOCUMENTO_CB.ValorTotal AS Valor, dbo.DOCUMENTO_CB.ValorIva AS Iva, dbo.DOCUMENTO_CB.GrandTotal AS [Valor Total], dbo.DOCUMENTO_CB.Percent_Retencao, dbo.DOCUMENTO_CB.Valor_Retencao  " + _
 " FROM dbo.DOCUMENTO_CB INNER JOIN " + _
     " dbo.TIPOS_DOCUMENTOS ON dbo.DOCUMENTO_CB.Tipo_Doc = dbo.TIPOS_DOCUMENTOS.Codigo " + _
 " WHERE (dbo.DOCUMENTO_CB.PERCENT_RETENCAO > 0) AND (dbo.DOCUMENTO_CB.Emitir = 1) AND (dbo.DOCUMENTO_CB.InvoiceStatus <> 'A') AND (dbo.DOCUMENTO_CB.Tipo_Doc IN (" & Tip_Doc & ")) AND " + _
  " (dbo.DOCUMENTO_CB.DataEmissao >= CONVERT(SMALLDATETIME, '" & DtpData_Inicio.Text & "', 105) AND dbo.DOCUMENTO_CB.DataEmissao < DATEADD(DAY, 1, CONVERT(SMALLDATETIME, '" & DtpData_Fim.Text & "',   105))) " + _
 " union all " + _
 "SELECT TOP (100) PERCENT dbo.TIPOS_DOCUMENTOS.Descricao AS 'Tipo Venda', dbo.TIPOS_DOCUMENTOS.Codigo AS 'TipoDoc', dbo.DOCUMENTO_CB.Codigo,  " + _
  " dbo.DOCUMENTO_CB.DataEmissao, dbo.DOCUMENTO_CB.Cod_Cliente AS [Cod. Cliente], dbo.DOCUMENTO_CB.Nome AS Nome,  " + _
  " dbo.DOCUMENTO_CB.ValorTotal*(-1) AS Valor, dbo.DOCUMENTO_CB.ValorIva*(-1) AS Iva, dbo.DOCUMENTO_CB.GrandTotal*(-1) AS [Valor Total], dbo.DOCUMENTO_CB.Percent_Retencao, dbo.DOCUMENTO_CB.Valor_Retencao  " + _
 " FROM dbo.DOCUMENTO_CB INNER JOIN " + _
     " dbo.TIPOS_DOCUMENTOS ON dbo.DOCUMENTO_CB.Tipo_Doc = dbo.TIPOS_DOCUMENTOS.Codigo " + _
 " WHERE (dbo.DOCUMENTO_CB.PERCENT_RETENCAO > 0) AND (dbo.DOCUMENTO_CB.Emitir = 1) AND (dbo.DOCUMENTO_CB.InvoiceStatus <> 'A') AND (dbo.DOCUMENTO_CB.Tipo_Doc IN ('18')) AND  " + _
  " (dbo.DOCUMENTO_CB.DataEmissao >= CONVERT(SMALLDATETIME, '" & DtpData_Inicio.Text & "', 105) AND dbo.DOCUMENTO_CB.DataEmissao < DATEADD(DAY, 1, CONVERT(SMALLDATETIME, '" & DtpData_Fim.Text & "',   105))) ORDER BY NOME,DATAEMISSAO"

        ElseIf chkFAC.Checked And chkNTC.Checked = False And chkNTD.Checked Then
            ' Invoices and debit notes are both positive, so they share one arm and no union is
            ' needed.
            Tip_Doc = "'14','17'"


            Sql = "SELECT TOP (100) PERCENT dbo.TIPOS_DOCUMENTOS.Descricao AS 'Tipo Venda', dbo.TIPOS_DOCUMENTOS.Codigo AS 'TipoDoc', dbo.DOCUMENTO_CB.Codigo, " + _
 " dbo.DOCUMENTO_CB.DataEmissao, dbo.DOCUMENTO_CB.Cod_Cliente AS [Cod. Cliente], dbo.DOCUMENTO_CB.Nome AS Nome, " + _
  " dbo.DOCUMENTO_CB.ValorTotal AS Valor, dbo.DOCUMENTO_CB.ValorIva AS Iva, dbo.DOCUMENTO_CB.GrandTotal AS [Valor Total], dbo.DOCUMENTO_CB.Percent_Retencao, dbo.DOCUMENTO_CB.Valor_Retencao  " + _
 " FROM dbo.DOCUMENTO_CB INNER JOIN " + _
     " dbo.TIPOS_DOCUMENTOS ON dbo.DOCUMENTO_CB.Tipo_Doc = dbo.TIPOS_DOCUMENTOS.Codigo " + _
 " WHERE (dbo.DOCUMENTO_CB.PERCENT_RETENCAO > 0) AND (dbo.DOCUMENTO_CB.Emitir = 1) AND (dbo.DOCUMENTO_CB.InvoiceStatus <> 'A') AND (dbo.DOCUMENTO_CB.Tipo_Doc IN (" & Tip_Doc & ")) AND " + _
  " (dbo.DOCUMENTO_CB.DataEmissao >= CONVERT(SMALLDATETIME, '" & DtpData_Inicio.Text & "', 105) AND dbo.DOCUMENTO_CB.DataEmissao < DATEADD(DAY, 1, CONVERT(SMALLDATETIME, '" & DtpData_Fim.Text & "',   105))) ORDER BY NOME,DATAEMISSAO"

        ElseIf chkFAC.Checked = False And chkNTC.Checked And chkNTD.Checked Then
            ' Credit and debit notes: debit notes are positive in the first arm, credit notes
            ' negated in the union arm.
            Tip_Doc = "'17'"

            Sql = "SELECT TOP (100) PERCENT dbo.TIPOS_DOCUMENTOS.Descricao AS 'Tipo Venda', dbo.TIPOS_DOCUMENTOS.Codigo AS 'TipoDoc', dbo.DOCUMENTO_CB.Codigo, " + _
 " dbo.DOCUMENTO_CB.DataEmissao, dbo.DOCUMENTO_CB.Cod_Cliente AS [Cod. Cliente], dbo.DOCUMENTO_CB.Nome AS Nome, " + _
  " dbo.DOCUMENTO_CB.ValorTotal AS Valor, dbo.DOCUMENTO_CB.ValorIva AS Iva, dbo.DOCUMENTO_CB.GrandTotal AS [Valor Total], dbo.DOCUMENTO_CB.Percent_Retencao, dbo.DOCUMENTO_CB.Valor_Retencao  " + _
 " FROM dbo.DOCUMENTO_CB INNER JOIN " + _
     " dbo.TIPOS_DOCUMENTOS ON dbo.DOCUMENTO_CB.Tipo_Doc = dbo.TIPOS_DOCUMENTOS.Codigo " + _
 " WHERE (dbo.DOCUMENTO_CB.PERCENT_RETENCAO > 0) AND (dbo.DOCUMENTO_CB.Emitir = 1) AND (dbo.DOCUMENTO_CB.InvoiceStatus <> 'A') AND (dbo.DOCUMENTO_CB.Tipo_Doc IN (" & Tip_Doc & ")) AND " + _
  " (dbo.DOCUMENTO_CB.DataEmissao >= CONVERT(SMALLDATETIME, '" & DtpData_Inicio.Text & "', 105) AND dbo.DOCUMENTO_CB.DataEmissao < DATEADD(DAY, 1, CONVERT(SMALLDATETIME, '" & DtpData_Fim.Text & "',   105))) " + _
 " union all " + _
 "SELECT TOP (100) PERCENT dbo.TIPOS_DOCUMENTOS.Descricao AS 'Tipo Venda', dbo.TIPOS_DOCUMENTOS.Codigo AS 'TipoDoc', dbo.DOCUMENTO_CB.Codigo,  " + _
  " dbo.DOCUMENTO_CB.DataEmissao, dbo.DOCUMENTO_CB.Cod_Cliente AS [Cod. Cliente], dbo.DOCUMENTO_CB.Nome AS Nome,  " + _
  " dbo.DOCUMENTO_CB.ValorTotal*(-1) AS Valor, dbo.DOCUMENTO_CB.ValorIva*(-1) AS Iva, dbo.DOCUMENTO_CB.GrandTotal*(-1) AS [Valor Total], dbo.DOCUMENTO_CB.Percent_Retencao, dbo.DOCUMENTO_CB.Valor_Retencao  " + _
 " FROM dbo.DOCUMENTO_CB INNER JOIN " + _
     " dbo.TIPOS_DOCUMENTOS ON dbo.DOCUMENTO_CB.Tipo_Doc = dbo.TIPOS_DOCUMENTOS.Codigo " + _
 " WHERE (dbo.DOCUMENTO_CB.PERCENT_RETENCAO > 0) AND (dbo.DOCUMENTO_CB.Emitir = 1) AND (dbo.DOCUMENTO_CB.InvoiceStatus <> 'A') AND (dbo.DOCUMENTO_CB.Tipo_Doc IN ('18')) AND  " + _
  " (dbo.DOCUMENTO_CB.DataEmissao >= CONVERT(SMALLDATETIME, '" & DtpData_Inicio.Text & "', 105) AND dbo.DOCUMENTO_CB.DataEmissao < DATEADD(DAY, 1, CONVERT(SMALLDATETIME, '" & DtpData_Fim.Text & "',   105))) ORDER BY NOME,DATAEMISSAO"
        End If


        ' The caller assigns this to ADOQuery1's SelectCommand. An empty string reaches the report
        ' only when no type is checked.
        Return Sql
    End Function

    ''' <summary>
    ''' Same as Cria_Select_Data, with the supplier IN list added to every arm. It reads Filtro as
    ''' left by the last Actualiza, so it must be called after Actualiza. With no supplier selected
    ''' the IN list holds only NULL, as in Actualiza.
    ''' </summary>
    Private Function Cria_Select_Cliente()

        ' Empty unless a branch below assigns it; returned as Object, like Cria_Select_Data.
        Dim Sql As String = String.Empty
        ' Positive codes for the first arm, as in Cria_Select_Data.
        Dim Tip_Doc As String = String.Empty
        ' All three types. Both union arms carry the same Cod_Cliente IN (Filtro) clause, so
        ' credit notes are limited to the same suppliers as invoices and debit notes.
        If chkFAC.Checked And chkNTC.Checked And chkNTD.Checked Then
            Tip_Doc = "'14','17'"
            Sql = "SELECT TOP (100) PERCENT dbo.TIPOS_DOCUMENTOS.Descricao AS 'Tipo Venda', dbo.TIPOS_DOCUMENTOS.Codigo AS 'TipoDoc', dbo.DOCUMENTO_CB.Codigo, " + _
  " dbo.DOCUMENTO_CB.DataEmissao, dbo.DOCUMENTO_CB.Cod_Cliente AS [Cod. Cliente], dbo.DOCUMENTO_CB.Nome AS Nome, " + _
  " dbo.DOCUMENTO_CB.ValorTotal AS Valor, dbo.DOCUMENTO_CB.ValorIva AS Iva, dbo.DOCUMENTO_CB.GrandTotal AS [Valor Total], dbo.DOCUMENTO_CB.Percent_Retencao, dbo.DOCUMENTO_CB.Valor_Retencao  " + _
  " FROM dbo.DOCUMENTO_CB INNER JOIN " + _
      " dbo.TIPOS_DOCUMENTOS ON dbo.DOCUMENTO_CB.Tipo_Doc = dbo.TIPOS_DOCUMENTOS.Codigo " + _
  " WHERE (dbo.DOCUMENTO_CB.PERCENT_RETENCAO > 0) AND (dbo.DOCUMENTO_CB.Emitir = 1) AND (dbo.DOCUMENTO_CB.InvoiceStatus <> 'A') AND (dbo.DOCUMENTO_CB.Tipo_Doc IN (" & Tip_Doc & ")) AND " + _
  " (dbo.DOCUMENTO_CB.DataEmissao >= CONVERT(SMALLDATETIME, '" & DtpData_Inicio.Text & "', 105) AND dbo.DOCUMENTO_CB.DataEmissao < DATEADD(DAY, 1, CONVERT(SMALLDATETIME, '" & DtpData_Fim.Text & "',   105))) and (DOCUMENTO_CB.Cod_Cliente IN (" + Filtro + ")) " + _
  "union all " + _
  "SELECT TOP (100) PERCENT dbo.TIPOS_DOCUMENTOS.Descricao AS 'Tipo Venda', dbo.TIPOS_DOCUMENTOS.Codigo AS 'TipoDoc', dbo.DOCUMENTO_CB.Codigo,  " + _
  " dbo.DOCUMENTO_CB.DataEmissao, dbo.DOCUMENTO_CB.Cod_Cliente AS [Cod. Cliente], dbo.DOCUMENTO_CB.Nome AS Nome,  " + _
  " dbo.DOCUMENTO_CB.ValorTotal*(-1) AS Valor, dbo.DOCUMENTO_CB.ValorIva*(-1) AS Iva, dbo.DOCUMENTO_CB.GrandTotal*(-1) AS [Valor Total], dbo.DOCUMENTO_CB.Percent_Retencao, dbo.DOCUMENTO_CB.Valor_Retencao  " + _
  " FROM dbo.DOCUMENTO_CB INNER JOIN " + _
      " dbo.TIPOS_DOCUMENTOS ON dbo.DOCUMENTO_CB.Tipo_Doc = dbo.TIPOS_DOCUMENTOS.Codigo " + _
  " WHERE (dbo.DOCUMENTO_CB.PERCENT_RETENCAO > 0) AND (dbo.DOCUMENTO_CB.Emitir = 1) AND (dbo.DOCUMENTO_CB.InvoiceStatus <> 'A') AND (dbo.DOCUMENTO_CB.Tipo_Doc IN ('18')) AND  " + _
  " (dbo.DOCUMENTO_CB.DataEmissao >= CONVERT(SMALLDATETIME, '" & DtpData_Inicio.Text & "', 105) AND dbo.DOCUMENTO_CB.DataEmissao < DATEADD(DAY, 1, CONVERT(SMALLDATETIME, '" & DtpData_Fim.Text & "',   105))) and (DOCUMENTO_CB.Cod_Cliente IN (" + Filtro + ")) ORDER BY NOME,DATAEMISSAO"

        ElseIf chkFAC.Checked And chkNTC.Checked = False And chkNTD.Checked = False Then
            ' Invoices only, for the selected suppliers, sorted by Nome and then DataEmissao.
            Tip_Doc = "'14'"
            Sql = "SELECT TOP (100) PERCENT dbo.TIPOS_DOCUMENTOS.Descricao AS 'Tipo Venda', dbo.TIPOS_DOCUMENTOS.Codigo AS 'TipoDoc', dbo.DOCUMENTO_CB.Codigo, " + _
 " dbo.DOCUMENTO_CB.DataEmissao, dbo.DOCUMENTO_CB.Cod_Cliente AS [Cod. Cliente], dbo.DOCUMENTO_CB.Nome AS Nome, " + _
 " dbo.DOCUMENTO_CB.ValorTotal AS Valor, dbo.DOCUMENTO_CB.ValorIva AS Iva, dbo.DOCUMENTO_CB.GrandTotal AS [Valor Total], dbo.DOCUMENTO_CB.Percent_Retencao, dbo.DOCUMENTO_CB.Valor_Retencao  " + _
 " FROM dbo.DOCUMENTO_CB INNER JOIN " + _
     " dbo.TIPOS_DOCUMENTOS ON dbo.DOCUMENTO_CB.Tipo_Doc = dbo.TIPOS_DOCUMENTOS.Codigo " + _
 " WHERE (dbo.DOCUMENTO_CB.PERCENT_RETENCAO > 0) AND (dbo.DOCUMENTO_CB.Emitir = 1) AND (dbo.DOCUMENTO_CB.InvoiceStatus <> 'A') AND (dbo.DOCUMENTO_CB.Tipo_Doc IN (" & Tip_Doc & ")) AND " + _
 " (dbo.DOCUMENTO_CB.DataEmissao >= CONVERT(SMALLDATETIME, '" & DtpData_Inicio.Text & "', 105) AND dbo.DOCUMENTO_CB.DataEmissao < DATEADD(DAY, 1, CONVERT(SMALLDATETIME, '" & DtpData_Fim.Text & "',   105))) and (DOCUMENTO_CB.Cod_Cliente IN (" + Filtro + ")) ORDER BY NOME,DATAEMISSAO"


        ElseIf chkFAC.Checked = False And chkNTC.Checked And chkNTD.Checked = False Then
            ' Credit notes only, negated, for the selected suppliers.
            Tip_Doc = "'18'"

            Sql = " SELECT TOP (100) PERCENT dbo.TIPOS_DOCUMENTOS.Descricao AS 'Tipo Venda', dbo.TIPOS_DOCUMENTOS.Codigo AS 'TipoDoc', dbo.DOCUMENTO_CB.Codigo,  " + _
  " dbo.DOCUMENTO_CB.DataEmissao, dbo.DOCUMENTO_CB.Cod_Cliente AS [Cod. Cliente], dbo.DOCUMENTO_CB.Nome AS Nome,  " + _
  " dbo.DOCUMENTO_CB.ValorTotal*(-1) AS Valor, dbo.DOCUMENTO_CB.ValorIva*(-1) AS Iva, dbo.DOCUMENTO_CB.GrandTotal*(-1) AS [Valor Total], dbo.DOCUMENTO_CB.Percent_Retencao, dbo.DOCUMENTO_CB.Valor_Retencao  " + _
  " FROM dbo.DOCUMENTO_CB INNER JOIN " + _
      " dbo.TIPOS_DOCUMENTOS ON dbo.DOCUMENTO_CB.Tipo_Doc = dbo.TIPOS_DOCUMENTOS.Codigo " + _
  " WHERE (dbo.DOCUMENTO_CB.PERCENT_RETENCAO > 0) AND (dbo.DOCUMENTO_CB.Emitir = 1) AND (dbo.DOCUMENTO_CB.InvoiceStatus <> 'A') AND (dbo.DOCUMENTO_CB.Tipo_Doc IN ('18')) AND  " + _
  " (dbo.DOCUMENTO_CB.DataEmissao >= CONVERT(SMALLDATETIME, '" & DtpData_Inicio.Text & "', 105) AND dbo.DOCUMENTO_CB.DataEmissao < DATEADD(DAY, 1, CONVERT(SMALLDATETIME, '" & DtpData_Fim.Text & "',   105))) and (DOCUMENTO_CB.Cod_Cliente IN (" + Filtro + ")) ORDER BY NOME,DATAEMISSAO"


        ElseIf chkFAC.Checked = False And chkNTC.Checked = False And chkNTD.Checked Then
            ' Debit notes only, for the selected suppliers.
            Tip_Doc = "'17'"
            Sql = "SELECT TOP (100) PERCENT dbo.TIPOS_DOCUMENTOS.Descricao AS 'Tipo Venda', dbo.TIPOS_DOCUMENTOS.Codigo AS 'TipoDoc', dbo.DOCUMENTO_CB.Codigo, " + _
 " dbo.DOCUMENTO_CB.DataEmissao, dbo.DOCUMENTO_CB.Cod_Cliente AS [Cod. Cliente], dbo.DOCUMENTO_CB.Nome AS Nome, " + _
 " dbo.DOCUMENTO_CB.ValorTotal AS Valor, dbo.DOCUMENTO_CB.ValorIva AS Iva, dbo.DOCUMENTO_CB.GrandTotal AS [Valor Total], dbo.DOCUMENTO_CB.Percent_Retencao, dbo.DOCUMENTO_CB.Valor_Retencao  " + _
 " FROM dbo.DOCUMENTO_CB INNER JOIN " + _
     " dbo.TIPOS_DOCUMENTOS ON dbo.DOCUMENTO_CB.Tipo_Doc = dbo.TIPOS_DOCUMENTOS.Codigo " + _
 " WHERE (dbo.DOCUMENTO_CB.PERCENT_RETENCAO > 0) AND (dbo.DOCUMENTO_CB.Emitir = 1) AND (dbo.DOCUMENTO_CB.InvoiceStatus <> 'A') AND (dbo.DOCUMENTO_CB.Tipo_Doc IN (" & Tip_Doc & ")) AND " + _
 " (dbo.DOCUMENTO_CB.DataEmissao >= CONVERT(SMALLDATETIME, '" & DtpData_Inicio.Text & "', 105) AND dbo.DOCUMENTO_CB.DataEmissao < DATEADD(DAY, 1, CONVERT(SMALLDATETIME, '" & DtpData_Fim.Text & "',   105))) and (DOCUMENTO_CB.Cod_Cliente IN (" + Filtro + ")) ORDER BY NOME,DATAEMISSAO"


        ElseIf chkFAC.Checked = False And chkNTC.Checked = False And chkNTD.Checked = False Then
            ' No SQL is built in this branch, so the caller receives an empty string.
            Tipos_Doc = "VAZIO"
            ' The same message as in Cria_Select_Data, shown before the empty string is returned.
            MessageBox.Show("Tem de seleccionar pelo menos 1 tipo de documento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            ' Printing is disabled until a refresh with a type checked.
            btnImprimir.Enabled = False

        ElseIf chkFAC.Checked And chkNTC.Checked And chkNTD.Checked = False Then
            ' Invoices plus negated credit notes, both filtered by supplier.
            Tip_Doc = "'14'"


            Sql = "SELECT TOP (100) PERCENT dbo.TIPOS_DOCUMENTOS.Descricao AS 'Tipo Venda', dbo.TIPOS_DOCUMENTOS.Codigo AS 'TipoDoc', dbo.DOCUMENTO_CB.Codigo, " + _
 " dbo.DOCUMENTO_CB.DataEmissao, dbo.DOCUMENTO_CB.Cod_Cliente AS [Cod. Cliente], dbo.DOCUMENTO_CB.Nome AS Nome, " + _
  " dbo.DOCUMENTO_CB.ValorTotal AS Valor, dbo.DOCUMENTO_CB.ValorIva AS Iva, dbo.DOCUMENTO_CB.GrandTotal AS [Valor Total], dbo.DOCUMENTO_CB.Percent_Retencao, dbo.DOCUMENTO_CB.Valor_Retencao  " + _
 " FROM dbo.DOCUMENTO_CB INNER JOIN " + _
     " dbo.TIPOS_DOCUMENTOS ON dbo.DOCUMENTO_CB.Tipo_Doc = dbo.TIPOS_DOCUMENTOS.Codigo " + _
 " WHERE (dbo.DOCUMENTO_CB.PERCENT_RETENCAO > 0) AND (dbo.DOCUMENTO_CB.Emitir = 1) AND (dbo.DOCUMENTO_CB.InvoiceStatus <> 'A') AND (dbo.DOCUMENTO_CB.Tipo_Doc IN (" & Tip_Doc & ")) AND " + _
  " (dbo.DOCUMENTO_CB.DataEmissao >= CONVERT(SMALLDATETIME, '" & DtpData_Inicio.Text & "', 105) AND dbo.DOCUMENTO_CB.DataEmissao < DATEADD(DAY, 1, CONVERT(SMALLDATETIME, '" & DtpData_Fim.Text & "',   105))) and (DOCUMENTO_CB.Cod_Cliente IN (" + Filtro + ")) " + _
 "union all " + _
 "SELECT TOP (100) PERCENT dbo.TIPOS_DOCUMENTOS.Descricao AS 'Tipo Venda', dbo.TIPOS_DOCUMENTOS.Codigo AS 'TipoDoc', dbo.DOCUMENTO_CB.Codigo,  " + _
  " dbo.DOCUMENTO_CB.DataEmissao, dbo.DOCUMENTO_CB.Cod_Cliente AS [Cod. Cliente], dbo.DOCUMENTO_CB.Nome AS Nome,  " + _
  " dbo.DOCUMENTO_CB.ValorTotal*(-1) AS Valor, dbo.DOCUMENTO_CB.ValorIva*(-1) AS Iva, dbo.DOCUMENTO_CB.GrandTotal*(-1) AS [Valor Total], dbo.DOCUMENTO_CB.Percent_Retencao, dbo.DOCUMENTO_CB.Valor_Retencao  " + _
 " FROM dbo.DOCUMENTO_CB INNER JOIN " + _
     " dbo.TIPOS_DOCUMENTOS ON dbo.DOCUMENTO_CB.Tipo_Doc = dbo.TIPOS_DOCUMENTOS.Codigo " + _
 " WHERE (dbo.DOCUMENTO_CB.PERCENT_RETENCAO > 0) AND (dbo.DOCUMENTO_CB.Emitir = 1) AND (dbo.DOCUMENTO_CB.InvoiceStatus <> 'A') AND (dbo.DOCUMENTO_CB.Tipo_Doc IN ('18')) AND  " + _
  " (dbo.DOCUMENTO_CB.DataEmissao >= CONVERT(SMALLDATETIME, '" & DtpData_Inicio.Text & "', 105) AND dbo.DOCUMENTO_CB.DataEmissao < DATEADD(DAY, 1, CONVERT(SMALLDATETIME, '" & DtpData_Fim.Text & "',   105))) and (DOCUMENTO_CB.Cod_Cliente IN (" + Filtro + ")) ORDER BY NOME,DATAEMISSAO"

        ElseIf chkFAC.Checked And chkNTC.Checked = False And chkNTD.Checked Then
            ' Invoices and debit notes in one positive arm, filtered by supplier.
            Tip_Doc = "'14','17'"
            Sql = "SELECT TOP (100) PERCENT dbo.TIPOS_DOCUMENTOS.Descricao AS 'Tipo Venda', dbo.TIPOS_DOCUMENTOS.Codigo AS 'TipoDoc', dbo.DOCUMENTO_CB.Codigo, " + _
 " dbo.DOCUMENTO_CB.DataEmissao, dbo.DOCUMENTO_CB.Cod_Cliente AS [Cod. Cliente], dbo.DOCUMENTO_CB.Nome AS Nome, " + _
 " dbo.DOCUMENTO_CB.ValorTotal AS Valor, dbo.DOCUMENTO_CB.ValorIva AS Iva, dbo.DOCUMENTO_CB.GrandTotal AS [Valor Total], dbo.DOCUMENTO_CB.Percent_Retencao, dbo.DOCUMENTO_CB.Valor_Retencao  " + _
 " FROM dbo.DOCUMENTO_CB INNER JOIN " + _
     " dbo.TIPOS_DOCUMENTOS ON dbo.DOCUMENTO_CB.Tipo_Doc = dbo.TIPOS_DOCUMENTOS.Codigo " + _
 " WHERE (dbo.DOCUMENTO_CB.PERCENT_RETENCAO > 0) AND (dbo.DOCUMENTO_CB.Emitir = 1) AND (dbo.DOCUMENTO_CB.InvoiceStatus <> 'A') AND (dbo.DOCUMENTO_CB.Tipo_Doc IN (" & Tip_Doc & ")) AND " + _
 " (dbo.DOCUMENTO_CB.DataEmissao >= CONVERT(SMALLDATETIME, '" & DtpData_Inicio.Text & "', 105) AND dbo.DOCUMENTO_CB.DataEmissao < DATEADD(DAY, 1, CONVERT(SMALLDATETIME, '" & DtpData_Fim.Text & "',   105))) and (DOCUMENTO_CB.Cod_Cliente IN (" + Filtro + ")) ORDER BY NOME,DATAEMISSAO"


        ElseIf chkFAC.Checked = False And chkNTC.Checked And chkNTD.Checked Then
            ' Debit notes plus negated credit notes, both filtered by supplier.
            Tip_Doc = "'17'"

            Sql = "SELECT TOP (100) PERCENT dbo.TIPOS_DOCUMENTOS.Descricao AS 'Tipo Venda', dbo.TIPOS_DOCUMENTOS.Codigo AS 'TipoDoc', dbo.DOCUMENTO_CB.Codigo, " + _
 " dbo.DOCUMENTO_CB.DataEmissao, dbo.DOCUMENTO_CB.Cod_Cliente AS [Cod. Cliente], dbo.DOCUMENTO_CB.Nome AS Nome, " + _
  " dbo.DOCUMENTO_CB.ValorTotal AS Valor, dbo.DOCUMENTO_CB.ValorIva AS Iva, dbo.DOCUMENTO_CB.GrandTotal AS [Valor Total], dbo.DOCUMENTO_CB.Percent_Retencao, dbo.DOCUMENTO_CB.Valor_Retencao  " + _
 " FROM dbo.DOCUMENTO_CB INNER JOIN " + _
     " dbo.TIPOS_DOCUMENTOS ON dbo.DOCUMENTO_CB.Tipo_Doc = dbo.TIPOS_DOCUMENTOS.Codigo " + _
 " WHERE (dbo.DOCUMENTO_CB.PERCENT_RETENCAO > 0) AND (dbo.DOCUMENTO_CB.Emitir = 1) AND (dbo.DOCUMENTO_CB.InvoiceStatus <> 'A') AND (dbo.DOCUMENTO_CB.Tipo_Doc IN (" & Tip_Doc & ")) AND " + _
  " (dbo.DOCUMENTO_CB.DataEmissao >= CONVERT(SMALLDATETIME, '" & DtpData_Inicio.Text & "', 105) AND dbo.DOCUMENTO_CB.DataEmissao < DATEADD(DAY, 1, CONVERT(SMALLDATETIME, '" & DtpData_Fim.Text & "',   105))) and (DOCUMENTO_CB.Cod_Cliente IN (" & Filtro & ")) " + _
 "union all " + _
 "SELECT TOP (100) PERCENT dbo.TIPOS_DOCUMENTOS.Descricao AS 'Tipo Venda', dbo.TIPOS_DOCUMENTOS.Codigo AS 'TipoDoc', dbo.DOCUMENTO_CB.Codigo,  " + _
  " dbo.DOCUMENTO_CB.DataEmissao, dbo.DOCUMENTO_CB.Cod_Cliente AS [Cod. Cliente], dbo.DOCUMENTO_CB.Nome AS Nome,  " + _
  " dbo.DOCUMENTO_CB.ValorTotal*(-1) AS Valor, dbo.DOCUMENTO_CB.ValorIva*(-1) AS Iva, dbo.DOCUMENTO_CB.GrandTotal*(-1) AS [Valor Total], dbo.DOCUMENTO_CB.Percent_Retencao, dbo.DOCUMENTO_CB.Valor_Retencao  " + _
 " FROM dbo.DOCUMENTO_CB INNER JOIN " + _
     " dbo.TIPOS_DOCUMENTOS ON dbo.DOCUMENTO_CB.Tipo_Doc = dbo.TIPOS_DOCUMENTOS.Codigo " + _
 " WHERE (dbo.DOCUMENTO_CB.PERCENT_RETENCAO > 0) AND (dbo.DOCUMENTO_CB.Emitir = 1) AND (dbo.DOCUMENTO_CB.InvoiceStatus <> 'A') AND (dbo.DOCUMENTO_CB.Tipo_Doc IN ('18')) AND  " + _
  " (dbo.DOCUMENTO_CB.DataEmissao >= CONVERT(SMALLDATETIME, '" & DtpData_Inicio.Text & "', 105) AND dbo.DOCUMENTO_CB.DataEmissao < DATEADD(DAY, 1, CONVERT(SMALLDATETIME, '" & DtpData_Fim.Text & "',   105))) and (DOCUMENTO_CB.Cod_Cliente IN (" & Filtro & ")) ORDER BY NOME,DATAEMISSAO"
        End If


        ' Becomes the grouped report's data source in supplier mode.
        Return Sql
    End Function
    ''' <summary>
    ''' General report. It runs the query text Actualiza saved, so it shows the same rows the grid
    ''' just loaded. chkResumido chooses between the summary and the detailed .frx.
    ''' </summary>
    Private Sub GeralToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GeralToolStripMenuItem.Click
        ' Refreshes first, so Select_Por_Data, Select_Por_Cliente, Filtro_Nome and the total boxes
        ' describe this moment. When reached through PerformClick from the grouped handler, this
        ' is the second refresh in a row.
        Actualiza()

        ' A new report object per print.
        Dim report As New Report

        Select Case GbConsulta.Text

            Case "Por Data", "By Date"

                Try
                    ' The same checkbox that chose the grid query chooses the layout, so the
                    ' layout and the saved query have the same shape.
                    If chkResumido.Checked Then

                        ' The summary layout for date mode, which receives one row per document
                        ' type.
                        report.Load(My.Settings.Reports.ToString() + "\Retencao_Fornecedores.frx")
                        ' Each connection in the layout is pointed at the application's connection
                        ' string.
                        For i As Integer = 0 To report.Dictionary.Connections.Count - 1
                            report.Dictionary.Connections(i).ConnectionString = My.Settings.BrirobexConnectionString
                        Next

                    Else
                        ' Detailed layout file for "by date" mode; the summary one is loaded
                        ' above.
                        report.Load(My.Settings.Reports.ToString() + "\Retencao_Fornecedores_detalhado.frx")
                        For i As Integer = 0 To report.Dictionary.Connections.Count - 1
                            report.Dictionary.Connections(i).ConnectionString = My.Settings.BrirobexConnectionString
                        Next
                    End If

                Catch
                    ' Any load failure stops the print with the file message.
                    MessageBox.Show("Ficheiro de relatório não encontrado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End Try

                Try

                    ' The query saved by Actualiza becomes the data source. Summary mode prints
                    ' the per-type GROUP BY rows, detailed mode the per-document rows ordered by
                    ' intnumero, matching what the grid holds.
                    DirectCast(report.GetDataSource("ADOQuery1"), TableDataSource).SelectCommand = Select_Por_Data.Replace("order by DOCUMENTO_CB.Cod_Cliente", "order by DOCUMENTO_CB.DataEmissao")

                    ' The same header texts as in the grouped report.
                    DirectCast(report.FindObject("mmData"), TextObject).Text = "De: " + DtpData_Inicio.Text + "    Até: " + DtpData_Fim.Text
                    DirectCast(report.FindObject("mmTipo_Relatorio"), TextObject).Text = "Por Data"
                    ' mmZona is blanked in date mode.
                    DirectCast(report.FindObject("mmZona"), TextObject).Text = " "

                    ' Signed totals, taken from the boxes Actualiza just filled.
                    DirectCast(report.FindObject("memoValor"), TextObject).Text = TxtValor.Text
                    DirectCast(report.FindObject("memoIva"), TextObject).Text = TxtIva.Text
                    DirectCast(report.FindObject("memoTotal"), TextObject).Text = TxtValor_Total.Text
                    DirectCast(report.FindObject("memoTotalRet"), TextObject).Text = txtTotalRetencao.Text

                    ' Looks up the document-type label that the branches below fill.
                    Dim memoDocumentos As TextObject = DirectCast(report.FindObject("mmDocumentos"), TextObject)

                    ' The label is chosen by the checked types, as in the grouped report.
                    If chkFAC.Checked And chkNTC.Checked And chkNTD.Checked = True Then
                        Select Case My.Settings.idioma
                            Case "de-DE"
                                memoDocumentos.Text = "FACTURAS, NOTAS DE CRÉDITO E NOTAS DE DÉBITO"
                            Case "fr-FR"
                                memoDocumentos.Text = "FACTURAS, NOTAS DE CRÉDITO E NOTAS DE DÉBITO"
                            Case "en-EN"
                                memoDocumentos.Text = "FACTURAS, NOTAS DE CRÉDITO E NOTAS DE DÉBITO"
                            Case "pt-PT"
                                memoDocumentos.Text = "FACTURAS, NOTAS DE CRÉDITO E NOTAS DE DÉBITO"
                        End Select

                    ElseIf chkFAC.Checked And chkNTC.Checked = False And chkNTD.Checked = False Then

                        ' Invoices only.
                        Select Case My.Settings.idioma
                            Case "de-DE"
                                memoDocumentos.Text = "FACTURAS"
                            Case "fr-FR"
                                memoDocumentos.Text = "FACTURAS"
                            Case "en-EN"
                                memoDocumentos.Text = "FACTURAS"
                            Case "pt-PT"
                                memoDocumentos.Text = "FACTURAS"
                        End Select


                    ElseIf chkFAC.Checked = False And chkNTC.Checked And chkNTD.Checked = False Then

                        ' Credit notes only.
                        Select Case My.Settings.idioma
                            Case "de-DE"
                                memoDocumentos.Text = "NOTAS DE CRÉDITO"
                            Case "fr-FR"
                                memoDocumentos.Text = "NOTAS DE CRÉDITO"
                            Case "en-EN"
                                memoDocumentos.Text = "NOTAS DE CRÉDITO"
                            Case "pt-PT"
                                memoDocumentos.Text = "NOTAS DE CRÉDITO"
                        End Select
                    ElseIf chkFAC.Checked = False And chkNTC.Checked = False And chkNTD.Checked Then

                        ' Debit notes only.
                        Select Case My.Settings.idioma
                            Case "de-DE"
                                memoDocumentos.Text = "NOTAS DE DÉBITO"
                            Case "fr-FR"
                                memoDocumentos.Text = "NOTAS DE DÉBITO"
                            Case "en-EN"
                                memoDocumentos.Text = "NOTAS DE DÉBITO"
                            Case "pt-PT"
                                memoDocumentos.Text = "NOTAS DE DÉBITO"
                        End Select
                    ElseIf chkFAC.Checked = False And chkNTC.Checked = False And chkNTD.Checked = False Then
                        ' Reached only with nothing checked. Actualiza already returned early in
                        ' that case, so Select_Por_Data still holds the previous run's query, and
                        ' stopping here keeps it from being shown.
                        Tipos_Doc = "VAZIO"
                        MessageBox.Show("Tem de seleccionar pelo menos 1 tipo de documento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        btnImprimir.Enabled = False
                        ' No preview for an empty type selection.
                        Exit Sub
                    ElseIf chkFAC.Checked And chkNTC.Checked And chkNTD.Checked = False Then

                        ' Invoices and credit notes.
                        Select Case My.Settings.idioma
                            Case "de-DE"
                                memoDocumentos.Text = "FACTURAS E NOTAS DE CRÉDITO"
                            Case "fr-FR"
                                memoDocumentos.Text = "FACTURAS E NOTAS DE CRÉDITO"
                            Case "en-EN"
                                memoDocumentos.Text = "FACTURAS E NOTAS DE CRÉDITO"
                            Case "pt-PT"
                                memoDocumentos.Text = "FACTURAS E NOTAS DE CRÉDITO"
                        End Select
                    ElseIf chkFAC.Checked And chkNTC.Checked = False And chkNTD.Checked Then

                        ' Invoices and debit notes.
                        Select Case My.Settings.idioma
                            Case "de-DE"
                                memoDocumentos.Text = "FACTURAS E NOTAS DE DÉBITO"
                            Case "fr-FR"
                                memoDocumentos.Text = "FACTURAS E NOTAS DE DÉBITO"
                            Case "en-EN"
                                memoDocumentos.Text = "FACTURAS E NOTAS DE DÉBITO"
                            Case "pt-PT"
                                memoDocumentos.Text = "FACTURAS E NOTAS DE DÉBITO"
                        End Select

                    ElseIf chkFAC.Checked = False And chkNTC.Checked And chkNTD.Checked Then

                        ' Credit and debit notes.
                        Select Case My.Settings.idioma
                            Case "de-DE"
                                memoDocumentos.Text = "NOTAS DE CRÉDITO E NOTAS DE DÉBITO"
                            Case "fr-FR"
                                memoDocumentos.Text = "NOTAS DE CRÉDITO E NOTAS DE DÉBITO"
                            Case "en-EN"
                                memoDocumentos.Text = "NOTAS DE CRÉDITO E NOTAS DE DÉBITO"
                            Case "pt-PT"
                                memoDocumentos.Text = "NOTAS DE CRÉDITO E NOTAS DE DÉBITO"
                        End Select
                    End If

                Catch
                    ' Field lookup failures end the print.
                    MessageBox.Show("Campos do relatório não encontrados!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End Try

            ' Supplier mode reads the supplier query and the names saved by Actualiza.
            Case "Por Fornecedor", "By Supplier"


                Try
                    ' Chooses the summary or the detailed supplier layout, by the same checkbox as
                    ' the grid query.
                    If chkResumido.Checked Then

                        ' Supplier mode loads the "Retencoes_" files while date mode loads
                        ' "Retencao_" files, so both names must exist in the reports folder.
                        report.Load(My.Settings.Reports.ToString() + "\Retencoes_Fornecedores.frx")
                        ' Each connection is repointed at the application's database.
                        For i As Integer = 0 To report.Dictionary.Connections.Count - 1
                            report.Dictionary.Connections(i).ConnectionString = My.Settings.BrirobexConnectionString
                        Next

                    Else
                        ' The detailed supplier layout, with one row per document.
                        report.Load(My.Settings.Reports.ToString() + "\Retencoes_Fornecedores_detalhado.frx")
                        For i As Integer = 0 To report.Dictionary.Connections.Count - 1
                            report.Dictionary.Connections(i).ConnectionString = My.Settings.BrirobexConnectionString
                        Next
                    End If

                Catch
                    ' Any load failure stops the print.
                    MessageBox.Show("Ficheiro de relatório não encontrado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End Try

                Try

                    ' The supplier query saved by Actualiza already embeds Filtro, so the printed
                    ' rows follow the same selection as the grid.
                    DirectCast(report.GetDataSource("ADOQuery1"), TableDataSource).SelectCommand = Select_Por_Cliente.Replace("order by DOCUMENTO_CB.Cod_Cliente", "order by DOCUMENTO_CB.DataEmissao")
                    ' The date header, as in date mode.
                    DirectCast(report.FindObject("mmData"), TextObject).Text = "De: " + DtpData_Inicio.Text + "    Até: " + DtpData_Fim.Text
                    ' A fixed mode label.
                    DirectCast(report.FindObject("mmTipo_Relatorio"), TextObject).Text = "Por Fornecedor"
                    ' Supplier names in grid order. With no supplier selected this prints only the
                    ' "Cliente :  " prefix.
                    DirectCast(report.FindObject("mmZona"), TextObject).Text = "Cliente :  " + Filtro_Nome

                    ' Totals covering only the selected suppliers.
                    DirectCast(report.FindObject("memoValor"), TextObject).Text = TxtValor.Text
                    DirectCast(report.FindObject("memoIva"), TextObject).Text = TxtIva.Text
                    DirectCast(report.FindObject("memoTotal"), TextObject).Text = TxtValor_Total.Text
                    DirectCast(report.FindObject("memoTotalRet"), TextObject).Text = txtTotalRetencao.Text

                    ' The document-type label lookup, as in date mode.
                    Dim memoDocumentos As TextObject = DirectCast(report.FindObject("mmDocumentos"), TextObject)

                    ' The label follows the checked types.
                    If chkFAC.Checked And chkNTC.Checked And chkNTD.Checked = True Then
                        Select Case My.Settings.idioma
                            Case "de-DE"
                                memoDocumentos.Text = "FACTURAS, NOTAS DE CRÉDITO E NOTAS DE DÉBITO"
                            Case "fr-FR"
                                memoDocumentos.Text = "FACTURAS, NOTAS DE CRÉDITO E NOTAS DE DÉBITO"
                            Case "en-EN"
                                memoDocumentos.Text = "FACTURAS, NOTAS DE CRÉDITO E NOTAS DE DÉBITO"
                            Case "pt-PT"
                                memoDocumentos.Text = "FACTURAS, NOTAS DE CRÉDITO E NOTAS DE DÉBITO"
                        End Select

                    ElseIf chkFAC.Checked And chkNTC.Checked = False And chkNTD.Checked = False Then

                        ' Invoices only.
                        Select Case My.Settings.idioma
                            Case "de-DE"
                                memoDocumentos.Text = "FACTURAS"
                            Case "fr-FR"
                                memoDocumentos.Text = "FACTURAS"
                            Case "en-EN"
                                memoDocumentos.Text = "FACTURAS"
                            Case "pt-PT"
                                memoDocumentos.Text = "FACTURAS"
                        End Select


                    ElseIf chkFAC.Checked = False And chkNTC.Checked And chkNTD.Checked = False Then

                        ' Credit notes only.
                        Select Case My.Settings.idioma
                            Case "de-DE"
                                memoDocumentos.Text = "NOTAS DE CRÉDITO"
                            Case "fr-FR"
                                memoDocumentos.Text = "NOTAS DE CRÉDITO"
                            Case "en-EN"
                                memoDocumentos.Text = "NOTAS DE CRÉDITO"
                            Case "pt-PT"
                                memoDocumentos.Text = "NOTAS DE CRÉDITO"
                        End Select
                    ElseIf chkFAC.Checked = False And chkNTC.Checked = False And chkNTD.Checked Then

                        ' Debit notes only.
                        Select Case My.Settings.idioma
                            Case "de-DE"
                                memoDocumentos.Text = "NOTAS DE DÉBITO"
                            Case "fr-FR"
                                memoDocumentos.Text = "NOTAS DE DÉBITO"
                            Case "en-EN"
                                memoDocumentos.Text = "NOTAS DE DÉBITO"
                            Case "pt-PT"
                                memoDocumentos.Text = "NOTAS DE DÉBITO"
                        End Select
                    ElseIf chkFAC.Checked = False And chkNTC.Checked = False And chkNTD.Checked = False Then
                        ' Nothing checked: the same early stop as in the date branch.
                        Tipos_Doc = "VAZIO"
                        MessageBox.Show("Tem de seleccionar pelo menos 1 tipo de documento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        btnImprimir.Enabled = False
                        ' The report is dropped without a preview.
                        Exit Sub
                    ElseIf chkFAC.Checked And chkNTC.Checked And chkNTD.Checked = False Then

                        ' Invoices and credit notes.
                        Select Case My.Settings.idioma
                            Case "de-DE"
                                memoDocumentos.Text = "FACTURAS E NOTAS DE CRÉDITO"
                            Case "fr-FR"
                                memoDocumentos.Text = "FACTURAS E NOTAS DE CRÉDITO"
                            Case "en-EN"
                                memoDocumentos.Text = "FACTURAS E NOTAS DE CRÉDITO"
                            Case "pt-PT"
                                memoDocumentos.Text = "FACTURAS E NOTAS DE CRÉDITO"
                        End Select
                    ElseIf chkFAC.Checked And chkNTC.Checked = False And chkNTD.Checked Then

                        ' Invoices and debit notes.
                        Select Case My.Settings.idioma
                            Case "de-DE"
                                memoDocumentos.Text = "FACTURAS E NOTAS DE DÉBITO"
                            Case "fr-FR"
                                memoDocumentos.Text = "FACTURAS E NOTAS DE DÉBITO"
                            Case "en-EN"
                                memoDocumentos.Text = "FACTURAS E NOTAS DE DÉBITO"
                            Case "pt-PT"
                                memoDocumentos.Text = "FACTURAS E NOTAS DE DÉBITO"
                        End Select

                    ElseIf chkFAC.Checked = False And chkNTC.Checked And chkNTD.Checked Then

                        ' Credit and debit notes.
                        Select Case My.Settings.idioma
                            Case "de-DE"
                                memoDocumentos.Text = "NOTAS DE CRÉDITO E NOTAS DE DÉBITO"
                            Case "fr-FR"
                                memoDocumentos.Text = "NOTAS DE CRÉDITO E NOTAS DE DÉBITO"
                            Case "en-EN"
                                memoDocumentos.Text = "NOTAS DE CRÉDITO E NOTAS DE DÉBITO"
                            Case "pt-PT"
                                memoDocumentos.Text = "NOTAS DE CRÉDITO E NOTAS DE DÉBITO"
                        End Select
                    End If

                Catch
                    ' Field lookup failures in supplier mode end the print.
                    MessageBox.Show("Campos do relatório não encontrados!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End Try

        End Select

        ' Process-wide FastReport preview setting, as in the grouped report.
        Utils.Config.PreviewSettings.Buttons = 8191
        ' Opens the preview. The saved query runs when FastReport prepares the report for display.
        report.Show()
    End Sub

End Class
