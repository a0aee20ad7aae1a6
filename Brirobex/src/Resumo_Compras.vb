' Lists documents from DOCUMENTO_CB joined to TIPOS_DOCUMENTOS, filtered by document type (four
' checkboxes), a date range and, in "Por Fornecedor" mode, the suppliers selected in a grid; rows
' are shown either summed per document type or one per document, and FastReport can print them.
' BtnOk_Click is the central step: it builds the SQL, fills the result grid, computes net totals
' in which type '18' is subtracted, and formats columns by position. The SQL text stays in form
' fields, and the print handler first re-runs BtnOk_Click so the report uses the same query and
' totals as the grid. The supplier grid is filled when the mode changes and on each search
' keystroke, and its selected rows become the supplier filter.
Imports System.Data.SqlClient

Public Class Resumo_Compras
    ''' <summary>
    ''' Comma-separated, single-quoted list of supplier codes built from the selected
    ''' FiltroDataGridView rows. It is spliced into "Cod_Cliente IN (...)" and is set to NULL when
    ''' nothing is selected.
    ''' </summary>
    Dim Filtro As String
    ''' <summary>
    ''' Names of the selected suppliers, joined with ", " in grid order. BtnOk_Click resets it on
    ''' each click, and the print handler writes it into the report's mmZona text.
    ''' </summary>
    Dim Filtro_Nome As String
    ''' <summary>
    ''' Select_Por_Data and Select_Por_Cliente keep the last SQL that BtnOk_Click ran, so the report
    ''' can reuse it. Tipos_Doc is the quoted, comma-separated list of type codes placed inside
    ''' "Tipo_Doc IN (...)".
    ''' </summary>
    Dim Select_Por_Data, Select_Por_Vendedor, Select_Por_Cliente, Tipos_Doc As String

    ''' <summary>
    ''' Rebuilds the result grid from the current checkboxes, mode, dates and supplier selection. It
    ''' also fills the three total boxes that the printed report copies. If no document type is
    ''' ticked, it warns, disables printing and returns before any query runs.
    ''' </summary>
    Private Sub BtnOk_Click(sender As Object, e As EventArgs) Handles BtnOk.Click

        Filtro_Nome = ""
        Filtro = ""
        ' Drops the previous column set, with its widths, formats and hidden flags. The summary
        ' and detailed queries return different columns, and the new set is generated from
        ' whichever query runs next.
        ResumoVendasDataGridView.Columns.Clear()

        Dim db As String = My.Settings.BrirobexConnectionString
        ' The connection is never opened here, because SqlDataAdapter.Fill opens a closed
        ' connection itself and closes it again after filling.
        Dim cn As New SqlConnection(db)

        ' Each checkbox stands for one type code: chkFAC '14', chkNTD '17', chkNTC '18' and chkVD
        ' '24'. All 16 on/off combinations have a branch, and the codes always appear in ascending
        ' order. For example, ticking chkFAC and chkNTC gives "'14','18'".
        If chkFAC.Checked = True And chkVD.Checked = True And chkNTC.Checked = True And chkNTD.Checked = True Then
            Tipos_Doc = "'14','17','18','24'"
            btnImprimir.Enabled = True
        ElseIf chkFAC.Checked = True And chkVD.Checked = False And chkNTC.Checked = False And chkNTD.Checked = False Then
            Tipos_Doc = "'14'"
            btnImprimir.Enabled = True
        ElseIf chkFAC.Checked = False And chkVD.Checked = True And chkNTC.Checked = False And chkNTD.Checked = False Then
            Tipos_Doc = "'24'"
            btnImprimir.Enabled = True
        ElseIf chkFAC.Checked = False And chkVD.Checked = False And chkNTC.Checked = True And chkNTD.Checked = False Then
            Tipos_Doc = "'18'"
            btnImprimir.Enabled = True
        ElseIf chkFAC.Checked = False And chkVD.Checked = False And chkNTC.Checked = False And chkNTD.Checked = True Then
            Tipos_Doc = "'17'"
            btnImprimir.Enabled = True
        ElseIf chkFAC.Checked = False And chkVD.Checked = False And chkNTC.Checked = False And chkNTD.Checked = False Then
            ' With no type ticked, the IN list would be empty and the SQL invalid, so the method
            ' stops here. Disabling btnImprimir is also how the print handler learns that it must
            ' abort.
            Tipos_Doc = "VAZIO"
            BrirobexComponents.MessageBox.Show("Tem de seleccionar pelo menos 1 tipo de documento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            btnImprimir.Enabled = False
            Exit Sub
        ElseIf chkFAC.Checked = True And chkVD.Checked = True And chkNTC.Checked = False And chkNTD.Checked = False Then
            Tipos_Doc = "'14','24'"
            btnImprimir.Enabled = True
        ElseIf chkFAC.Checked = True And chkVD.Checked = False And chkNTC.Checked = True And chkNTD.Checked = False Then
            Tipos_Doc = "'14','18'"
            btnImprimir.Enabled = True
        ElseIf chkFAC.Checked = True And chkVD.Checked = False And chkNTC.Checked = False And chkNTD.Checked = True Then
            Tipos_Doc = "'14','17'"
            btnImprimir.Enabled = True
        ElseIf chkFAC.Checked = False And chkVD.Checked = True And chkNTC.Checked = True And chkNTD.Checked = False Then
            Tipos_Doc = "'18','24'"
            btnImprimir.Enabled = True
        ElseIf chkFAC.Checked = False And chkVD.Checked = True And chkNTC.Checked = False And chkNTD.Checked = True Then
            Tipos_Doc = "'17','24'"
            btnImprimir.Enabled = True
        ElseIf chkFAC.Checked = False And chkVD.Checked = False And chkNTC.Checked = True And chkNTD.Checked = True Then
            Tipos_Doc = "'17','18'"
            btnImprimir.Enabled = True
        ElseIf chkFAC.Checked = True And chkVD.Checked = True And chkNTC.Checked = True And chkNTD.Checked = False Then
            Tipos_Doc = "'14','18','24'"
            btnImprimir.Enabled = True
        ElseIf chkFAC.Checked = True And chkVD.Checked = False And chkNTC.Checked = True And chkNTD.Checked = True Then
            Tipos_Doc = "'14','17','18'"
            btnImprimir.Enabled = True
        ElseIf chkFAC.Checked = True And chkVD.Checked = True And chkNTC.Checked = False And chkNTD.Checked = True Then
            Tipos_Doc = "'14','17','24'"
            btnImprimir.Enabled = True
        ElseIf chkFAC.Checked = False And chkVD.Checked = True And chkNTC.Checked = True And chkNTD.Checked = True Then
            Tipos_Doc = "'17','18','24'"
            btnImprimir.Enabled = True
        End If

        ' Summary mode returns one row per document type with summed amounts. Detailed mode below
        ' returns one row per document.
        If chkResumido.CheckState = CheckState.Checked Then

            If GbConsulta.Text = "Por Data" Then
                Dim da As SqlDataAdapter
                Dim ds As New DataSet

                ' DataDocFor goes through varchar style 105 (dd-mm-yyyy) and back, which removes
                ' its time part, so BETWEEN includes the whole end day. The two picker texts are
                ' also parsed with style 105, so the pickers must display dates as dd-mm-yyyy.
                ' Rows with INVOICESTATUS 'A' are left out.
                Select_Por_Data = "SELECT  TIPOS_DOCUMENTOS.Descricao AS 'Tipo Venda', TIPOS_DOCUMENTOS.Codigo AS 'TipoDoc', SUM(DOCUMENTO_CB.ValorTotal) AS 'Valor', " & _
                            "SUM(DOCUMENTO_CB.ValorIva) AS 'Iva', SUM(DOCUMENTO_CB.GrandTotal) AS 'Valor Total' " & _
                            "FROM DOCUMENTO_CB INNER JOIN TIPOS_DOCUMENTOS ON DOCUMENTO_CB.Tipo_Doc = TIPOS_DOCUMENTOS.Codigo " & _
                            "WHERE   (DOCUMENTO_CB.INVOICESTATUS <> 'A') AND   (DOCUMENTO_CB.Tipo_Doc IN (" & Tipos_Doc & ")) AND " & _
                            "(CONVERT(SMALLDATETIME,convert(varchar(10),dbo.DOCUMENTO_CB.DataDocFor,105),105) BETWEEN CONVERT(SMALLDATETIME, '" & DtpData_Inicio.Text & "', 105) AND  " & _
                            "CONVERT(SMALLDATETIME, '" & DtpData_Fim.Text & "', 105)) GROUP BY TIPOS_DOCUMENTOS.Descricao, TIPOS_DOCUMENTOS.Codigo"
                da = New SqlDataAdapter(Select_Por_Data, cn)
                da.Fill(ds, "DOCUMENTO_CB")
                ResumoVendasDataGridView.DataSource = ds.Tables("DOCUMENTO_CB")
                ' Column 1 is TipoDoc. It is hidden but kept, because the totals loop and the row
                ' colouring read it by name.
                ResumoVendasDataGridView.Columns(1).Visible = False
            End If

            If GbConsulta.Text = "Por Fornecedor" Then
                Dim cont As Integer = 0
                Filtro = ""

                ' Visits every row in grid order and takes only the selected ones. The code in
                ' cell 0 has its quotes doubled so it can sit inside a SQL literal. For example,
                ' codes A1 and O'B become 'A1','O''B', and the matching names go into Filtro_Nome.
                For cont = 0 To FiltroDataGridView.RowCount - 1
                    If FiltroDataGridView.Rows(cont).Selected = True Then
                        If Filtro = "" Then
                            Filtro = Filtro & "'" & FiltroDataGridView.Rows(cont).Cells(0).Value.ToString.Replace("'", "''") & "'"
                            Filtro_Nome = Filtro_Nome & FiltroDataGridView.Rows(cont).Cells(1).Value.ToString
                        Else
                            Filtro = Filtro & ",'" & FiltroDataGridView.Rows(cont).Cells(0).Value.ToString.Replace("'", "''") & "'"
                            Filtro_Nome = Filtro_Nome & ", " & FiltroDataGridView.Rows(cont).Cells(1).Value.ToString
                        End If
                    End If
                Next


                Dim da As SqlDataAdapter
                Dim ds As New DataSet

                ' Same as the by-date summary plus a filter that matches Cod_Cliente against the
                ' selected supplier codes. With no supplier selected, the IN list holds only NULL
                ' and matches no rows.
                If Filtro = "" Then Filtro = "NULL"
                Select_Por_Cliente = "SELECT  TIPOS_DOCUMENTOS.Descricao AS 'Tipo Venda', TIPOS_DOCUMENTOS.Codigo AS 'TipoDoc', SUM(DOCUMENTO_CB.ValorTotal) AS 'Valor', " & _
                            "SUM(DOCUMENTO_CB.ValorIva) AS 'Iva', SUM(DOCUMENTO_CB.GrandTotal) AS 'Valor Total' " & _
                            "FROM DOCUMENTO_CB INNER JOIN TIPOS_DOCUMENTOS ON DOCUMENTO_CB.Tipo_Doc = TIPOS_DOCUMENTOS.Codigo " & _
                            "WHERE    (DOCUMENTO_CB.INVOICESTATUS <> 'A') AND  (DOCUMENTO_CB.Tipo_Doc IN (" & Tipos_Doc & ")) AND " & _
                            "(CONVERT(SMALLDATETIME,convert(varchar(10),dbo.DOCUMENTO_CB.DataDocFor,105),105) BETWEEN CONVERT(SMALLDATETIME, '" & DtpData_Inicio.Text & "', 105) AND  " & _
                            " CONVERT(SMALLDATETIME, '" & DtpData_Fim.Text & "', 105)) and (DOCUMENTO_CB.Cod_Cliente IN (" & Filtro & "))" & _
                            " GROUP BY TIPOS_DOCUMENTOS.Descricao,TIPOS_DOCUMENTOS.Codigo"
                da = New SqlDataAdapter(Select_Por_Cliente, cn)
                da.Fill(ds, "DOCUMENTO_CB")
                ResumoVendasDataGridView.DataSource = ds.Tables("DOCUMENTO_CB")
                ResumoVendasDataGridView.Columns(1).Visible = False
            End If

        Else

            If GbConsulta.Text = "Por Data" Then
                Dim da As SqlDataAdapter
                Dim ds As New DataSet

                ' The column order here fixes the indices used later: 0 Tipo Venda, 1 TipoDoc, 2
                ' CodDoc, 3 Codigo, 4 Data, 5 Cod. Forn., 6 Nome, 7 Valor, 8 Iva, 9 Valor Total.
                ' Rows are sorted by intNumero, and the date filter is the same as in the summary
                ' query.
                Select_Por_Data = "SELECT TIPOS_DOCUMENTOS.Descricao AS 'Tipo Venda', TIPOS_DOCUMENTOS.Codigo AS 'TipoDoc', DOCUMENTO_CB.Codigo as CodDoc, DOCUMENTO_CB.CodDocFor as Codigo, " & _
                                    "DOCUMENTO_CB.DataDocFor as Data, DOCUMENTO_CB.Cod_Cliente As [Cod. Forn.], DOCUMENTO_CB.Nome_Cliente as Nome, DOCUMENTO_CB.ValorTotal AS Valor, DOCUMENTO_CB.ValorIva AS Iva, " & _
                                    "DOCUMENTO_CB.GrandTotal AS [Valor Total] FROM DOCUMENTO_CB INNER JOIN TIPOS_DOCUMENTOS ON DOCUMENTO_CB.Tipo_Doc = TIPOS_DOCUMENTOS.Codigo " & _
                                    "WHERE   (DOCUMENTO_CB.INVOICESTATUS <> 'A') AND   (DOCUMENTO_CB.Tipo_Doc IN (" & Tipos_Doc & ")) AND " & _
                                    "(CONVERT(SMALLDATETIME,convert(varchar(10),dbo.DOCUMENTO_CB.DataDocFor,105),105) BETWEEN CONVERT(SMALLDATETIME, '" & DtpData_Inicio.Text & "', 105) AND   " & _
                                    "CONVERT(SMALLDATETIME, '" & DtpData_Fim.Text & "', 105))  order by DOCUMENTO_CB.intNumero"
                da = New SqlDataAdapter(Select_Por_Data, cn)
                da.Fill(ds, "DOCUMENTO_CB")


                ResumoVendasDataGridView.DataSource = ds.Tables("DOCUMENTO_CB")
                ' Columns 0 to 2 are hidden in detailed mode, but TipoDoc stays in the grid for
                ' the totals and colouring.
                ResumoVendasDataGridView.Columns(0).Visible = False
                ResumoVendasDataGridView.Columns(1).Visible = False
                ResumoVendasDataGridView.Columns(2).Visible = False


            End If

            If GbConsulta.Text = "Por Fornecedor" Then
                Dim cont As Integer = 0
                Filtro = ""

                ' Builds the same supplier list as in summary mode, so both modes filter by the
                ' same selection.
                For cont = 0 To FiltroDataGridView.RowCount - 1
                    If FiltroDataGridView.Rows(cont).Selected = True Then
                        If Filtro = "" Then
                            Filtro = Filtro & "'" & FiltroDataGridView.Rows(cont).Cells(0).Value.ToString.Replace("'", "''") & "'"
                            Filtro_Nome = Filtro_Nome & FiltroDataGridView.Rows(cont).Cells(1).Value.ToString
                        Else
                            Filtro = Filtro & ",'" & FiltroDataGridView.Rows(cont).Cells(0).Value.ToString.Replace("'", "''") & "'"
                            Filtro_Nome = Filtro_Nome & ", " & FiltroDataGridView.Rows(cont).Cells(1).Value.ToString
                        End If
                    End If
                Next


                Dim da As SqlDataAdapter
                Dim ds As New DataSet

                If Filtro = "" Then Filtro = "NULL"
                Select_Por_Cliente = "SELECT TIPOS_DOCUMENTOS.Descricao AS 'Tipo Venda', TIPOS_DOCUMENTOS.Codigo AS 'TipoDoc', DOCUMENTO_CB.Codigo as CodDoc, DOCUMENTO_CB.CodDocFor as Codigo, " & _
                                    "DOCUMENTO_CB.DataDocFor as Data, DOCUMENTO_CB.Cod_Cliente As [Cod. Forn.], DOCUMENTO_CB.Nome_Cliente as Nome, DOCUMENTO_CB.ValorTotal AS Valor, DOCUMENTO_CB.ValorIva AS Iva, " & _
                                    "DOCUMENTO_CB.GrandTotal AS [Valor Total]  FROM DOCUMENTO_CB INNER JOIN TIPOS_DOCUMENTOS ON DOCUMENTO_CB.Tipo_Doc = TIPOS_DOCUMENTOS.Codigo WHERE   (DOCUMENTO_CB.INVOICESTATUS <> 'A') AND   (DOCUMENTO_CB.Tipo_Doc IN (" & Tipos_Doc & ")) AND " & _
                                    "(CONVERT(SMALLDATETIME,convert(varchar(10),dbo.DOCUMENTO_CB.DataDocFor,105),105) BETWEEN CONVERT(SMALLDATETIME, '" & DtpData_Inicio.Text & "', 105) AND  " & _
                                    "CONVERT(SMALLDATETIME, '" & DtpData_Fim.Text & "', 105)) and (DOCUMENTO_CB.Cod_Cliente IN (" & Filtro & "))  order by DOCUMENTO_CB.intNumero"
                da = New SqlDataAdapter(Select_Por_Cliente, cn)
                da.Fill(ds, "DOCUMENTO_CB")
                ResumoVendasDataGridView.DataSource = ds.Tables("DOCUMENTO_CB")
                ResumoVendasDataGridView.Columns(1).Visible = False
                ResumoVendasDataGridView.Columns(0).Visible = False
                ResumoVendasDataGridView.Columns(2).Visible = False

            End If

        End If

        ' The totals are summed from the grid rows, not from the database. They therefore match
        ' whatever the grid is showing, whether that is per-type sums or single documents.
        Dim Valor As Double = 0.0
        Dim Valor_Iva As Double = 0.0
        Dim Valor_Total As Double = 0.0

        For x = 0 To ResumoVendasDataGridView.Rows.Count - 1
            ' Rows of type '18' (chkNTC, which the report labels "NOTAS DE CRÉDITO") are
            ' subtracted and every other type is added. For example, a '14' row of 100 and an '18'
            ' row of 30 give a Valor of 70. The lookups use the SQL aliases, so renaming an alias
            ' breaks this loop.
            If ResumoVendasDataGridView.Rows(x).Cells("TipoDoc").Value = "18" Then
                Valor = Valor - CDbl(ResumoVendasDataGridView.Rows(x).Cells("Valor").Value)
                Valor_Iva = Valor_Iva - CDbl(ResumoVendasDataGridView.Rows(x).Cells("Iva").Value)
                Valor_Total = Valor_Total - CDbl(ResumoVendasDataGridView.Rows(x).Cells("Valor Total").Value)
            Else
                Valor = Valor + CDbl(ResumoVendasDataGridView.Rows(x).Cells("Valor").Value)
                Valor_Iva = Valor_Iva + CDbl(ResumoVendasDataGridView.Rows(x).Cells("Iva").Value)
                Valor_Total = Valor_Total + CDbl(ResumoVendasDataGridView.Rows(x).Cells("Valor Total").Value)
            End If
        Next

        ' Rounds half away from zero, so 0.125 shows as 0.13 rather than 0.12. The text, including
        ' " €", is copied as it stands into the printed report.
        TxtValor.Text = Math.Round(Valor, 2, MidpointRounding.AwayFromZero).ToString & " €"
        TxtIva.Text = Math.Round(Valor_Iva, 2, MidpointRounding.AwayFromZero).ToString & " €"
        TxtValor_Total.Text = Math.Round(Valor_Total, 2, MidpointRounding.AwayFromZero).ToString & " €"

        ResumoVendasDataGridView.Refresh()

        ' Summary columns by position: 0 Tipo Venda fills the spare width, and 2 to 4 are the
        ' three money columns, shown as currency and right-aligned.
        If chkResumido.CheckState = CheckState.Checked Then

            ResumoVendasDataGridView.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            ResumoVendasDataGridView.Columns(2).Width = 120
            ResumoVendasDataGridView.Columns(3).Width = 120
            ResumoVendasDataGridView.Columns(4).Width = 120


            ResumoVendasDataGridView.Columns(2).DefaultCellStyle.Format = "C2"
            ResumoVendasDataGridView.Columns(3).DefaultCellStyle.Format = "C2"
            ResumoVendasDataGridView.Columns(4).DefaultCellStyle.Format = "C2"

            ResumoVendasDataGridView.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            ResumoVendasDataGridView.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            ResumoVendasDataGridView.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight


        Else

            ' Detailed columns by position: 4 is the date in short format, 6 (Nome) fills the
            ' spare width, and 7 to 9 are money. These indices rely on the SELECT column order
            ' above.
            ResumoVendasDataGridView.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
            ResumoVendasDataGridView.Columns(1).AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
            ResumoVendasDataGridView.Columns(6).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            ResumoVendasDataGridView.Columns(3).Width = 90
            ResumoVendasDataGridView.Columns(4).Width = 70
            ResumoVendasDataGridView.Columns(5).Width = 50
            ResumoVendasDataGridView.Columns(7).Width = 90
            ResumoVendasDataGridView.Columns(8).Width = 90
            ResumoVendasDataGridView.Columns(9).Width = 90

            ResumoVendasDataGridView.Columns(4).DefaultCellStyle.Format = "d"
            ResumoVendasDataGridView.Columns(7).DefaultCellStyle.Format = "C2"
            ResumoVendasDataGridView.Columns(8).DefaultCellStyle.Format = "C2"
            ResumoVendasDataGridView.Columns(9).DefaultCellStyle.Format = "C2"

            ResumoVendasDataGridView.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            ResumoVendasDataGridView.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            ResumoVendasDataGridView.Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            ResumoVendasDataGridView.Columns(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            ResumoVendasDataGridView.Columns(8).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            ResumoVendasDataGridView.Columns(9).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        End If
    End Sub

    ''' <summary>
    ''' Passes a log line made of the user label from Principal, the date and time, this form's
    ''' title and "FECHAR" to Escreve_Log, then repaints Principal.
    ''' </summary>
    Private Sub Resumo_Compras_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & "FECHAR")
        Principal.Refresh()
    End Sub

    ''' <summary>
    ''' Fills the typed dataset tables through their table adapters. Setting the mode index last
    ''' raises SelectedIndexChanged when the index changes, which enables or disables the supplier
    ''' panel for the first mode.
    ''' </summary>
    Private Sub Resumo_Compras_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.WindowState = FormWindowState.Maximized

        Principal.Refresh()

        Me.FORNECEDORESTableAdapter.Fill(Me.BrirobexDataSet.FORNECEDORES)
        Me.DOCUMENTO_CBTableAdapter.Fill(Me.BrirobexDataSet.DOCUMENTO_CB)

        GbConsulta.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Switches the form between modes: "Por Data" disables the supplier panel and grid, and any
    ''' other mode enables them.
    ''' </summary>
    Private Sub GbConsulta_SelectedIndexChanged(sender As Object, e As EventArgs) Handles GbConsulta.SelectedIndexChanged

        Dim db As String = My.Settings.BrirobexConnectionString
        Dim cn As New SqlConnection(db)

        If GbConsulta.Text = "Por Data" Then
            GroupBox2.Enabled = False
            FiltroDataGridView.Enabled = False
        Else
            GroupBox2.Enabled = True
            FiltroDataGridView.Enabled = True
        End If

        ' Loads every supplier into the filter grid. Rebinding the grid clears any selection made
        ' earlier.
        If GbConsulta.Text = "Por Fornecedor" Then
            Dim da As SqlDataAdapter
            Dim ds As New DataSet
            da = New SqlDataAdapter("SELECT  Codigo_Manual, Nome FROM FORNECEDORES", cn)

            ' This text is replaced by BtnOk_Click before a report can use it, because printing
            ' always runs BtnOk_Click first.
            Select_Por_Cliente = "SELECT Codigo_Manual, Nome  FROM FORNECEDORES"

            da.Fill(ds, "FORNECEDORES")
            FiltroDataGridView.DataSource = ds.Tables("FORNECEDORES")
        End If

    End Sub

    ''' <summary>
    ''' Reloads the supplier list on every keystroke. A name search matches the text anywhere in
    ''' Nome, and a code search matches it as a prefix of Codigo_Manual. The text is sent as a
    ''' parameter, so quotes in it need no escaping. Empty text reloads the whole list. Replacing
    ''' the DataSource drops any supplier selection made before.
    ''' </summary>
    Private Sub ToolStripTextBox1_TextChanged(sender As Object, e As EventArgs) Handles ToolStripTextBox1.TextChanged
        Dim db As String = My.Settings.BrirobexConnectionString
        Dim cn As New SqlConnection(db)

        ' Uses a name search when NomeToolStripMenuItem is checked, and otherwise a code-prefix
        ' search. In either case the grid is reloaded only in "Por Fornecedor" mode.
        If NomeToolStripMenuItem.Checked = True Then
            If GbConsulta.Text = "Por Fornecedor" Then

                Dim da As SqlDataAdapter
                Dim ds As New DataSet

                Select_Por_Cliente = "SELECT Codigo_Manual , Nome FROM FORNECEDORES where Nome like '%' + @Pesquisa + '%'"

                da = New SqlDataAdapter(Select_Por_Cliente, cn)
                da.SelectCommand.Parameters.AddWithValue("@Pesquisa", ToolStripTextBox1.Text)
                da.Fill(ds, "FORNECEDORES")
                FiltroDataGridView.DataSource = ds.Tables("FORNECEDORES")
            End If
        Else
            If GbConsulta.Text = "Por Fornecedor" Then

                Dim da As SqlDataAdapter
                Dim ds As New DataSet

                Select_Por_Cliente = "SELECT Codigo_Manual, Nome FROM FORNECEDORES where Codigo_Manual like @Pesquisa + '%'"

                da = New SqlDataAdapter(Select_Por_Cliente, cn)
                da.SelectCommand.Parameters.AddWithValue("@Pesquisa", ToolStripTextBox1.Text)
                da.Fill(ds, "FORNECEDORES")
                FiltroDataGridView.DataSource = ds.Tables("FORNECEDORES")
            End If
        End If
        ' With empty text, the search above has already run with an empty pattern. This final
        ' reload without a WHERE clause is what stays in the grid, so suppliers with a NULL Nome
        ' or code are listed too.
        If ToolStripTextBox1.Text = "" Then
            If GbConsulta.Text = "Por Fornecedor" Then
                Dim da As SqlDataAdapter = Nothing
                Dim ds As New DataSet

                Select_Por_Cliente = "SELECT Codigo_Manual, Nome as Nome FROM FORNECEDORES"

                da = New SqlDataAdapter(Select_Por_Cliente, cn)
                da.Fill(ds, "FORNECEDORES")
                FiltroDataGridView.DataSource = ds.Tables("FORNECEDORES")

            End If
        End If

    End Sub

    ''' <summary>
    ''' The two menu items act as an exclusive pair that chooses the search mode. Changing the mode
    ''' does not re-run the search; the new mode applies from the next keystroke.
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
    ''' Prints the current query. BtnOk.PerformClick runs first so that the SQL fields, totals and
    ''' Filtro_Nome reflect the current form state before the report is built.
    ''' </summary>
    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles btnImprimir.Click

        BtnOk.PerformClick()
        ' BtnOk_Click disables btnImprimir only when no document type is ticked, so that is the
        ' one case where printing stops here.
        If btnImprimir.Enabled = False Then Exit Sub

        Dim Documento As New FastReport.Report
        Dim FR_Tabela As FastReport.Data.TableDataSource

        Select Case GbConsulta.Text

            Case "Por Data"

                Try
                    If chkResumido.Checked = True Then
                        ' The summary or detailed layout is loaded from the folder in
                        ' My.Settings.Reports. Every connection in the report dictionary is then
                        ' pointed at the application's own connection string. Any exception while
                        ' loading is reported as a missing file.
                        Documento.Load(My.Settings.Reports.ToString & "\Resumo_De_Compras.frx")
                        For cont = 0 To Documento.Dictionary.Connections.Count - 1
                            Documento.Dictionary.Connections.Item(cont).ConnectionString = My.Settings.BrirobexConnectionString
                        Next
                    Else
                        Documento.Load(My.Settings.Reports.ToString & "\Resumo_De_Compras_Detalhado.frx")
                        For cont = 0 To Documento.Dictionary.Connections.Count - 1
                            Documento.Dictionary.Connections.Item(cont).ConnectionString = My.Settings.BrirobexConnectionString
                        Next
                    End If

                Catch
                    BrirobexComponents.MessageBox.Show("Ficheiro de relatório não encontrado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                End Try

                Try
                    ' Giving data source ADOQuery1 the grid's SQL makes the report list the same
                    ' rows as the grid.
                    FR_Tabela = Documento.GetDataSource("ADOQuery1")
                    FR_Tabela.SelectCommand = Select_Por_Data

                    Dim Text As FastReport.TextObject
                    Text = Documento.FindObject("mmData")
                    ' The date range is printed exactly as the pickers display it.
                    Text.Text = "De: " & DtpData_Inicio.Text & "    Até: " & DtpData_Fim.Text

                    Text = Documento.FindObject("mmTipo_Relatorio")
                    Text.Text = "Por Data"

                    Text = Documento.FindObject("mmZona")
                    ' "Por Data" has no supplier filter, so mmZona gets a single space.
                    Text.Text = " "

                    ' The three totals are copied as formatted text from the boxes that
                    ' BtnOk_Click filled.
                    Text = Documento.FindObject("memoValor")
                    Text.Text = TxtValor.Text

                    Text = Documento.FindObject("memoIva")
                    Text.Text = TxtIva.Text

                    Text = Documento.FindObject("memoTotal")
                    Text.Text = TxtValor_Total.Text


                    ' If this or any earlier lookup in this block throws, for example when a named
                    ' object is absent from the report, the catch shows one message and the report
                    ' is not shown.
                    Text = Documento.FindObject("memoDocumentos")

                    ' Writes a heading for the ticked types, in the order FAC, NTC, NTD, VD. The
                    ' branches cover the 15 non-empty combinations; the empty one cannot reach
                    ' this point.
                    If chkFAC.Checked = True And chkNTC.Checked = False And chkNTD.Checked = False And chkVD.Checked = False Then

                        Text.Text = "FACTURAS"

                    ElseIf chkFAC.Checked = False And chkNTC.Checked = True And chkNTD.Checked = False And chkVD.Checked = False Then

                        Text.Text = "NOTAS DE CRÉDITO"

                    ElseIf chkFAC.Checked = False And chkNTC.Checked = False And chkNTD.Checked = True And chkVD.Checked = False Then

                        Text.Text = "NOTAS DE DÉBITO"

                    ElseIf chkFAC.Checked = False And chkNTC.Checked = False And chkNTD.Checked = False And chkVD.Checked = True Then

                        Text.Text = "VENDAS A DINHEIRO"

                    ElseIf chkFAC.Checked = True And chkNTC.Checked = True And chkNTD.Checked = False And chkVD.Checked = False Then

                        Text.Text = "FACTURAS E NOTAS DE CRÉDITO"

                    ElseIf chkFAC.Checked = True And chkNTC.Checked = False And chkNTD.Checked = True And chkVD.Checked = False Then

                        Text.Text = "FACTURAS E NOTAS DE DÉBITO"

                    ElseIf chkFAC.Checked = True And chkNTC.Checked = False And chkNTD.Checked = False And chkVD.Checked = True Then

                        Text.Text = "FACTURAS E VENDAS A DINHEIRO"

                    ElseIf chkFAC.Checked = False And chkNTC.Checked = True And chkNTD.Checked = True And chkVD.Checked = False Then

                        Text.Text = "NOTAS DE CRÉDITO E NOTAS DE DÉBITO"

                    ElseIf chkFAC.Checked = False And chkNTC.Checked = True And chkNTD.Checked = False And chkVD.Checked = True Then

                        Text.Text = "NOTAS DE CRÉDITO E VENDAS A DINHEIRO"

                    ElseIf chkFAC.Checked = False And chkNTC.Checked = False And chkNTD.Checked = True And chkVD.Checked = True Then

                        Text.Text = "NOTAS DE DÉBITO E VENDAS A DINHEIRO"

                    ElseIf chkFAC.Checked = True And chkNTC.Checked = True And chkNTD.Checked = True And chkVD.Checked = False Then

                        Text.Text = "FACTURAS E NOTAS DE CRÉDITO E NOTAS DE DÉBITO"

                    ElseIf chkFAC.Checked = True And chkNTC.Checked = True And chkNTD.Checked = False And chkVD.Checked = True Then

                        Text.Text = "FACTURAS E NOTAS DE CRÉDITO E VENDAS A DINHEIRO"

                    ElseIf chkFAC.Checked = True And chkNTC.Checked = False And chkNTD.Checked = True And chkVD.Checked = True Then

                        Text.Text = "FACTURAS E NOTAS DE DÉBITO E VENDAS A DINHEIRO"

                    ElseIf chkFAC.Checked = False And chkNTC.Checked = True And chkNTD.Checked = True And chkVD.Checked = True Then

                        Text.Text = "NOTAS DE CRÉDITO E NOTAS DE DÉBITO E VENDAS A DINHEIRO"

                    ElseIf chkFAC.Checked = True And chkNTC.Checked = True And chkNTD.Checked = True And chkVD.Checked = True Then

                        Text.Text = "FACTURAS E NOTAS DE CRÉDITO E NOTAS DE DÉBITO E VENDAS A DINHEIRO"

                    End If


                Catch

                    BrirobexComponents.MessageBox.Show("Campos do relatório não encontrados!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                End Try

            Case "Por Fornecedor"

                Try
                    If chkResumido.Checked = True Then
                        Documento.Load(My.Settings.Reports.ToString & "\Resumo_De_Compras.frx")
                        For cont = 0 To Documento.Dictionary.Connections.Count - 1
                            Documento.Dictionary.Connections.Item(cont).ConnectionString = My.Settings.BrirobexConnectionString
                        Next
                    Else
                        Documento.Load(My.Settings.Reports.ToString & "\Resumo_De_Compras_detalhado.frx")
                        For cont = 0 To Documento.Dictionary.Connections.Count - 1
                            Documento.Dictionary.Connections.Item(cont).ConnectionString = My.Settings.BrirobexConnectionString
                        Next
                    End If

                Catch
                    BrirobexComponents.MessageBox.Show("Ficheiro de relatório não encontrado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                End Try


                Try
                    FR_Tabela = Documento.GetDataSource("ADOQuery1")
                    ' The same SQL that filled the grid goes to the report, including the supplier
                    ' IN list.
                    FR_Tabela.SelectCommand = Select_Por_Cliente

                    Dim Text As FastReport.TextObject
                    Text = Documento.FindObject("mmData")
                    Text.Text = "De: " & DtpData_Inicio.Text & "    Até: " & DtpData_Fim.Text

                    Text = Documento.FindObject("mmTipo_Relatorio")
                    Text.Text = "Por Fornecedor"

                    Text = Documento.FindObject("mmZona")
                    ' Lists the selected supplier names that were collected in BtnOk_Click.
                    Text.Text = "Fornecedor :  " & Filtro_Nome

                    Text = Documento.FindObject("memoValor")
                    Text.Text = TxtValor.Text

                    Text = Documento.FindObject("memoIva")
                    Text.Text = TxtIva.Text

                    Text = Documento.FindObject("memoTotal")
                    Text.Text = TxtValor_Total.Text

                    Text = Documento.FindObject("memoDocumentos")

                    If chkFAC.Checked = True And chkNTC.Checked = False And chkNTD.Checked = False And chkVD.Checked = False Then

                        Text.Text = "FACTURAS"

                    ElseIf chkFAC.Checked = False And chkNTC.Checked = True And chkNTD.Checked = False And chkVD.Checked = False Then

                        Text.Text = "NOTAS DE CRÉDITO"

                    ElseIf chkFAC.Checked = False And chkNTC.Checked = False And chkNTD.Checked = True And chkVD.Checked = False Then

                        Text.Text = "NOTAS DE DÉBITO"

                    ElseIf chkFAC.Checked = False And chkNTC.Checked = False And chkNTD.Checked = False And chkVD.Checked = True Then

                        Text.Text = "VENDAS A DINHEIRO"

                    ElseIf chkFAC.Checked = True And chkNTC.Checked = True And chkNTD.Checked = False And chkVD.Checked = False Then

                        Text.Text = "FACTURAS E NOTAS DE CRÉDITO"

                    ElseIf chkFAC.Checked = True And chkNTC.Checked = False And chkNTD.Checked = True And chkVD.Checked = False Then

                        Text.Text = "FACTURAS E NOTAS DE DÉBITO"

                    ElseIf chkFAC.Checked = True And chkNTC.Checked = False And chkNTD.Checked = False And chkVD.Checked = True Then

                        Text.Text = "FACTURAS E VENDAS A DINHEIRO"

                    ElseIf chkFAC.Checked = False And chkNTC.Checked = True And chkNTD.Checked = True And chkVD.Checked = False Then

                        Text.Text = "NOTAS DE CRÉDITO E NOTAS DE DÉBITO"

                    ElseIf chkFAC.Checked = False And chkNTC.Checked = True And chkNTD.Checked = False And chkVD.Checked = True Then

                        Text.Text = "NOTAS DE CRÉDITO E VENDAS A DINHEIRO"

                    ElseIf chkFAC.Checked = False And chkNTC.Checked = False And chkNTD.Checked = True And chkVD.Checked = True Then

                        Text.Text = "NOTAS DE DÉBITO E VENDAS A DINHEIRO"

                    ElseIf chkFAC.Checked = True And chkNTC.Checked = True And chkNTD.Checked = True And chkVD.Checked = False Then

                        Text.Text = "FACTURAS E NOTAS DE CRÉDITO E NOTAS DE DÉBITO"

                    ElseIf chkFAC.Checked = True And chkNTC.Checked = True And chkNTD.Checked = False And chkVD.Checked = True Then

                        Text.Text = "FACTURAS E NOTAS DE CRÉDITO E VENDAS A DINHEIRO"

                    ElseIf chkFAC.Checked = True And chkNTC.Checked = False And chkNTD.Checked = True And chkVD.Checked = True Then

                        Text.Text = "FACTURAS E NOTAS DE DÉBITO E VENDAS A DINHEIRO"

                    ElseIf chkFAC.Checked = False And chkNTC.Checked = True And chkNTD.Checked = True And chkVD.Checked = True Then

                        Text.Text = "NOTAS DE CRÉDITO E NOTAS DE DÉBITO E VENDAS A DINHEIRO"

                    ElseIf chkFAC.Checked = True And chkNTC.Checked = True And chkNTD.Checked = True And chkVD.Checked = True Then

                        Text.Text = "FACTURAS E NOTAS DE CRÉDITO E NOTAS DE DÉBITO E VENDAS A DINHEIRO"

                    End If

                Catch
                    BrirobexComponents.MessageBox.Show("Campos do relatório não encontrados!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                End Try

        End Select

        ' Enables every preview toolbar button through FastReport's global config, so the setting
        ' also applies to previews opened elsewhere.
        FastReport.Utils.Config.PreviewSettings.Buttons = FastReport.PreviewButtons.All
        Documento.Show()
        ' The report is disposed once Show returns.
        Documento.Dispose()
    End Sub

    ''' <summary>
    ''' Runs after each data binding of the result grid. It colours type '18' rows red and all other
    ''' rows black, the same rows that the totals loop subtracts.
    ''' </summary>
    Private Sub ResumoVendasDataGridView_DataBindingComplete(sender As Object, e As DataGridViewBindingCompleteEventArgs) Handles ResumoVendasDataGridView.DataBindingComplete
        Dim i As Integer
        For i = 0 To ResumoVendasDataGridView.RowCount - 1
            Try
                ' An exception while reading a row's TipoDoc is ignored, and that row keeps its
                ' current colour.
                If ResumoVendasDataGridView.Rows(i).Cells("TipoDoc").Value = "18" Then
                    ResumoVendasDataGridView.Rows(i).DefaultCellStyle.ForeColor = Color.Red
                Else
                    ResumoVendasDataGridView.Rows(i).DefaultCellStyle.ForeColor = Color.Black
                End If
            Catch ex As Exception

            End Try
        Next
    End Sub
End Class
