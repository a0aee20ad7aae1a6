Imports System.Data.SqlClient
Imports FastReport
Imports FastReport.Data
Imports FastReport.Utils
''' <summary>
''' Sales summary form. Actualiza totals the area or quantity and the value of each checked product
''' type (VD, VS, VT and accessories PC) over the picked date range. It covers either all sales or
''' only the customers, salespeople or zones selected in FiltroDataGridView. The grid gets one row
''' per product, and the same query text is kept in Select_Por_Data so the printed listing repeats
''' it.
''' </summary>
Public Class Intrastat
    ''' <summary>
    ''' Comma-separated quoted codes from the selected list rows, pasted inside IN (...). Two rows
    ''' with codes A1 and B2 give 'A1','B2'. Each filter branch of Actualiza rebuilds it, and it
    ''' stays empty in the all-sales mode.
    ''' </summary>
    Private Filtro As String
    ''' <summary>
    ''' Names of the selected rows, joined for the report header. Actualiza clears it once at its
    ''' start and only appends afterwards, so it always matches the last refresh.
    ''' </summary>
    Private Filtro_Nome As String
    ''' <summary>
    ''' SQL of the last Actualiza run, whatever the mode, handed to the report's ADOQuery1 data
    ''' source when printing. It holds one SELECT per checked product joined by UNION ALL.
    ''' </summary>
    Private Select_Por_Data As String
    Private Select_Por_Vendedor As String
    ''' <summary>
    ''' Customer list SQL, written next to each customer list load in
    ''' GbConsulta_SelectedIndexChanged and ToolStripTextBox1_TextChanged. It is a text copy kept
    ''' beside the adapter, not the command object that fills FiltroDataGridView.
    ''' </summary>
    Private Select_Por_Cliente As String
    Private Tipos_Doc As String
    ''' <summary>
    ''' One summary row as shown in the grid. All four fields are text: Quantidade and Valor_vendas
    ''' hold the query results converted to String and are parsed back to Double by the totals loop
    ''' in Actualiza.
    ''' </summary>
    Structure Consulta
        ''' <summary>
        ''' Display label of the row: VD, VS or VT exactly as in the SQL, but the word Acessórios
        ''' for the accessory row instead of the PC code the queries use.
        ''' </summary>
        Dim Produto As String
        ''' <summary>
        ''' Set by Actualiza to m2 for VD, VS and VT and to Unidades for accessories, whatever unit
        ''' text the queries themselves return.
        ''' </summary>
        Dim Unidade As String
        ''' <summary>
        ''' Area or unit count as text, or "0" when the read from the bound grid fell into the
        ''' Catch. The totals loop parses "0" back as zero in any culture.
        ''' </summary>
        Dim Quantidade As String
        ''' <summary>
        ''' Sales value as text, produced by CType with the culture in force at the moment of the
        ''' read.
        ''' </summary>
        Dim Valor_vendas As String
    End Structure
    ''' <summary>
    ''' Bounds 0 to 10, so 11 slots, of which at most four are used: VD, VS, VT and accessories, in
    ''' that order. Because it is a field, slots past the current count keep values from an earlier
    ''' run; only indexes below J are ever read back.
    ''' </summary>
    Dim Total_Consulta(10) As Consulta
    ''' <summary>
    ''' Turns a value into a T-SQL string literal by wrapping it in single quotes and doubling every
    ''' quote inside it. A code such as O'B becomes 'O''B', so the value cannot close the literal
    ''' early. DBNull.Value gives '' because its ToString is empty, while a Nothing value throws
    ''' NullReferenceException from ToString. Numeric codes also come out quoted, which leaves the
    ''' comparison to SQL Server's implicit conversion when the column is numeric.
    ''' </summary>
    Private Shared Function Texto_Sql(ByVal Valor As Object) As String
        ' The Replace runs before the outer quotes are added, so only quotes inside the value are
        ' doubled and the two enclosing ones stay single.
        Return "'" & Valor.ToString.Replace("'", "''") & "'"
    End Function
    ''' <summary>
    ''' Recomputes the summary for the current mode, dates and check boxes.
    ''' </summary>
    Private Sub BtnOk_Click(sender As System.Object, e As System.EventArgs) Handles BtnOk.Click
        ' Any exception thrown inside Actualiza, such as the SQL error from an empty filter
        ' selection or a CONVERT failure on the picker text, propagates out of this handler,
        ' because nothing here catches it.
        Actualiza()
    End Sub
    ''' <summary>
    ''' Rebuilds the summary grid, the three total boxes and Select_Por_Data from the current mode,
    ''' date pickers and product check boxes. The mode is chosen by comparing GbConsulta.Text with
    ''' the exact item captions. An item renamed in the designer therefore matches no branch, the
    ''' grid is left with no columns, and the Columns(1) access at the end throws. Queries run on
    ''' the UI thread, so the form does not respond until every Fill returns.
    ''' </summary>
    Private Sub Actualiza()
        ' Four sets of four DataSets and four adapters, one set per mode. Only the set of the
        ' branch whose caption matches GbConsulta.Text is created; the others stay Nothing for the
        ' whole call.
        Dim _SQLCon As SqlConnection
        Dim SQL_CONN As String
        Dim VD_Data As DataSet
        Dim VS_Data As DataSet
        Dim VT_Data As DataSet
        Dim PC_Data As DataSet
        Dim Select_VD_Data As SqlDataAdapter
        Dim Select_VS_Data As SqlDataAdapter
        Dim Select_VT_Data As SqlDataAdapter
        Dim Select_PC_Data As SqlDataAdapter
        Dim VD_Cliente As DataSet
        Dim VS_Cliente As DataSet
        Dim VT_Cliente As DataSet
        Dim PC_Cliente As DataSet
        Dim Select_VD_Cliente As SqlDataAdapter
        Dim Select_VS_Cliente As SqlDataAdapter
        Dim Select_VT_Cliente As SqlDataAdapter
        Dim Select_PC_Cliente As SqlDataAdapter
        Dim VD_Vendedores As DataSet
        Dim VS_Vendedores As DataSet
        Dim VT_Vendedores As DataSet
        Dim PC_Vendedores As DataSet
        Dim Select_VD_Vendedores As SqlDataAdapter
        Dim Select_VS_Vendedores As SqlDataAdapter
        Dim Select_VT_Vendedores As SqlDataAdapter
        Dim Select_PC_Vendedores As SqlDataAdapter
        Dim VD_Zona As DataSet
        Dim VS_Zona As DataSet
        Dim VT_Zona As DataSet
        Dim PC_Zona As DataSet
        Dim Select_VD_Zona As SqlDataAdapter
        Dim Select_VS_Zona As SqlDataAdapter
        Dim Select_VT_Zona As SqlDataAdapter
        Dim Select_PC_Zona As SqlDataAdapter
        ' Valor_aux collects the m2 quantities and Quantidade_aux the unit quantities, while
        ' Valor_total collects the sales values. All three are set to zero just before the totals
        ' loop at the end.
        Dim Quantidade_aux As Double
        Dim Valor_aux As Double
        Dim Valor_total As Double
        ' Index of the totals loop over the finished grid rows.
        Dim n As Integer
        Filtro_Nome = ""
        ' In the all-sales mode nothing else touches Filtro, so it stays empty there. Each filter
        ' branch clears it again before its own selection loop.
        Filtro = ""
        ' Removes the four unbound columns left by the previous run. Setting a DataSource keeps
        ' existing unbound columns and adds the generated ones after them, so without this clear
        ' the result columns would start at index 4. Cells(2) and Cells(3) would then read the old
        ' unbound columns.
        ResumoVendasDataGridView.Columns.Clear()
        ' The same settings value that ToolStripButton1_Click copies into every report connection,
        ' so the screen and the printout read one database.
        SQL_CONN = My.Settings.BrirobexConnectionString
        ' The connection is never opened here. Each SqlDataAdapter.Fill opens it when it is closed
        ' and closes it again when done.
        _SQLCon = New SqlConnection(SQL_CONN)
        ' Reset once per call because the filter branches append to it; without this the report
        ' SQL would carry text over from the previous refresh.
        Select_Por_Data = ""
        '----------------------------------------------------
        'POR DATA
        '----------------------------------------------------
        If GbConsulta.Text = "Todas as Vendas" Then
            ' Fresh DataSets on every call. Fill appends rows to a table that already exists, so
            ' reusing a DataSet could leave an earlier result in Rows(0).
            VD_Data = New DataSet
            VS_Data = New DataSet
            VT_Data = New DataSet
            PC_Data = New DataSet

            ' Builds one row with two figures. Area_Total is the VD area of documents of Tipo_Doc
            ' 1 or 13 that are not in status A, have EMITIR = 1 and fall in the date range. From
            ' it the query subtracts the VD area of Tipo_Doc 11 documents that meet the same
            ' tests. Preco_Total does the same with Preco_Total. Example: 150 m2 on Tipo_Doc 1 and
            ' 13 and 30 m2 on Tipo_Doc 11 give 120. CONVERT style 105 reads the picker text as
            ' dd-mm-yyyy, so the pickers must show dates in that form.
            Dim Select_VD_Sql As String = "SELECT DISTINCT 'VD' AS Produto, 'm2' AS Unidade, " & _
                                          " (SELECT     SUM(DOCUMENTO_LN.Area) AS Area_Total" & _
                                          " FROM          DOCUMENTO_LN INNER JOIN" & _
                                          "  DOCUMENTO_CB ON DOCUMENTO_LN.Codigo = DOCUMENTO_CB.Codigo_Auto" & _
                                          " WHERE      (DOCUMENTO_LN.TpProd = 'VD') AND (DOCUMENTO_LN.Codigo IN " & _
                                          " (SELECT     Codigo_Auto" & _
                                          " FROM          DOCUMENTO_CB AS DOCUMENTO_CB_1" & _
                                          " WHERE      (InvoiceStatus <> 'A') AND (EMITIR = 1) AND (Tipo_Doc IN ('1', '13')))) AND " & _
                                          "(DOCUMENTO_CB.DataEmissao >= CONVERT(DATETIME, '" & Me.DtpData_Inicio.Text & "', 105)) AND  " & _
                                          " (DOCUMENTO_CB.DataEmissao <= CONVERT(DATETIME, '" & Me.DtpData_Fim.Text & "', 105))) - " & _
                                          " (SELECT     CASE COUNT(Area) WHEN 0 THEN 0 ELSE " & _
                                                    " (SELECT     SUM(DOCUMENTO_LN_4.Area) AS Area_Total" & _
                                                    " FROM          DOCUMENTO_LN AS DOCUMENTO_LN_4 INNER JOIN" & _
                                                    " DOCUMENTO_CB AS DOCUMENTO_CB_4 ON DOCUMENTO_LN_4.Codigo = DOCUMENTO_CB_4.Codigo_Auto" & _
                                                    " WHERE      (DOCUMENTO_LN_4.TpProd = 'VD') AND (DOCUMENTO_LN_4.Codigo IN " & _
                                                    " (SELECT     Codigo_Auto" & _
                                                    " FROM          DOCUMENTO_CB AS DOCUMENTO_CB_1" & _
                                                    " WHERE      (InvoiceStatus <> 'A') AND (EMITIR = 1) AND (Tipo_Doc IN ('11')))) AND (DOCUMENTO_CB_4.DataEmissao >= CONVERT(DATETIME, '" & Me.DtpData_Inicio.Text & "', 105)) AND  " & _
                                          " (DOCUMENTO_CB_4.DataEmissao <= CONVERT(DATETIME, '" & Me.DtpData_Fim.Text & "', 105))) END AS Area_Total" & _
                                            " FROM          DOCUMENTO_LN AS DOCUMENTO_LN_4" & _
                                            " WHERE      (TpProd = 'VD') AND (Codigo IN " & _
                                            " (SELECT     Codigo_Auto" & _
                                            " FROM          DOCUMENTO_CB AS DOCUMENTO_CB_4" & _
                                            " WHERE      (InvoiceStatus <> 'A') AND (EMITIR = 1) AND (Tipo_Doc IN ('11')) AND (DataEmissao >= CONVERT(DATETIME, '" & Me.DtpData_Inicio.Text & "', 105)) AND  " & _
                                          " (DataEmissao <= CONVERT(DATETIME, '" & Me.DtpData_Fim.Text & "', 105))))) AS Area_Total, " & _
                                          " (SELECT     SUM(DOCUMENTO_LN_2.Preco_Total) AS Preco_Total" & _
                                          " FROM         DOCUMENTO_LN AS DOCUMENTO_LN_2 INNER JOIN" & _
                                          " DOCUMENTO_CB AS DOCUMENTO_CB_2 ON DOCUMENTO_LN_2.Codigo = DOCUMENTO_CB_2.Codigo_Auto" & _
                                          " WHERE      (DOCUMENTO_LN_2.TpProd = 'VD') AND (DOCUMENTO_LN_2.Codigo IN" & _
                                          " (SELECT     Codigo_Auto" & _
                                          " FROM          DOCUMENTO_CB AS DOCUMENTO_CB_1" & _
                                          " WHERE      (InvoiceStatus <> 'A') AND (EMITIR = 1) AND (Tipo_Doc IN ('1', '13')))) AND (DOCUMENTO_CB_2.DataEmissao >= CONVERT(DATETIME, '" & Me.DtpData_Inicio.Text & "', 105)) AND  " & _
                                          " (DOCUMENTO_CB_2.DataEmissao <= CONVERT(DATETIME, '" & Me.DtpData_Fim.Text & "', 105))) -  " & _
                                          " (SELECT     CASE COUNT(Preco_Total) WHEN 0 THEN 0 ELSE  " & _
                                            " (SELECT   SUM(DOCUMENTO_LN_4.Preco_Total) AS Preco_Total" & _
                                            "  FROM          DOCUMENTO_LN AS DOCUMENTO_LN_4 INNER JOIN" & _
                                            " DOCUMENTO_CB AS DOCUMENTO_CB_4 ON DOCUMENTO_LN_4.Codigo = DOCUMENTO_CB_4.Codigo_Auto" & _
                                            " WHERE      (DOCUMENTO_LN_4.TpProd = 'VD') AND (DOCUMENTO_LN_4.Codigo IN " & _
                                            " (SELECT     Codigo_Auto" & _
                                            " FROM          DOCUMENTO_CB AS DOCUMENTO_CB_1" & _
                                            " WHERE     " & _
                                            " (InvoiceStatus <> 'A') AND (EMITIR = 1) AND  (Tipo_Doc IN ('11')))) AND (DOCUMENTO_CB_4.DataEmissao >= CONVERT(DATETIME, '" & Me.DtpData_Inicio.Text & "', 105)) AND  " & _
                                          " (DOCUMENTO_CB_4.DataEmissao <= CONVERT(DATETIME, '" & Me.DtpData_Fim.Text & "', 105))) END AS Preco_Total" & _
                                            " FROM          DOCUMENTO_LN AS DOCUMENTO_LN_4" & _
                                            " WHERE      (TpProd = 'VD') AND (Codigo IN " & _
                                            " (SELECT     Codigo_Auto" & _
                                            " FROM          DOCUMENTO_CB AS DOCUMENTO_CB_4" & _
                                            " WHERE      (InvoiceStatus <> 'A') AND (EMITIR = 1) AND (Tipo_Doc IN ('11')) AND (DataEmissao >= CONVERT(DATETIME, '" & Me.DtpData_Inicio.Text & "', 105)) AND  " & _
                                          " (DataEmissao <= CONVERT(DATETIME, '" & Me.DtpData_Fim.Text & "', 105))))) AS Preco_Total " & _
                                          " FROM         DOCUMENTO_LN AS DOCUMENTO_LN_1  "
            ' In this mode the adapter and Select_Por_Data share the same strings, so the screen
            ' and the printout cannot drift apart.
            Select_VD_Data = New SqlDataAdapter(Select_VD_Sql, _SQLCon)

            ' The CASE wrapper matters because subtracting NULL yields NULL. When no Tipo_Doc 11
            ' line exists, COUNT returns 0 and the CASE supplies 0 in place of the empty SUM, so
            ' 150 minus nothing stays 150. The first SUM has no such wrapper. With no Tipo_Doc 1
            ' or 13 line in range the whole figure is NULL, and the grid read falls into the Catch
            ' and shows 0.
            Dim Select_VS_Sql As String = "SELECT DISTINCT 'VS' AS Produto, 'm2' AS Unidade, " & _
                                          " (SELECT     SUM(DOCUMENTO_LN.Area) AS Area_Total" & _
                                          " FROM          DOCUMENTO_LN INNER JOIN" & _
                                          "  DOCUMENTO_CB ON DOCUMENTO_LN.Codigo = DOCUMENTO_CB.Codigo_Auto" & _
                                          " WHERE      (DOCUMENTO_LN.TpProd = 'VS') AND (DOCUMENTO_LN.Codigo IN " & _
                                          " (SELECT     Codigo_Auto" & _
                                          " FROM          DOCUMENTO_CB AS DOCUMENTO_CB_1" & _
                                          " WHERE      (InvoiceStatus <> 'A') AND (EMITIR = 1) AND (Tipo_Doc IN ('1', '13')))) AND (DOCUMENTO_CB.DataEmissao >= CONVERT(DATETIME, '" & Me.DtpData_Inicio.Text & "', 105)) AND  " & _
                                          " (DOCUMENTO_CB.DataEmissao <= CONVERT(DATETIME, '" & Me.DtpData_Fim.Text & "', 105))) - " & _
                                          " (SELECT     CASE COUNT(Area) WHEN 0 THEN 0 ELSE " & _
                                                    " (SELECT     SUM(DOCUMENTO_LN_4.Area) AS Area_Total" & _
                                                    " FROM          DOCUMENTO_LN AS DOCUMENTO_LN_4 INNER JOIN" & _
                                                    " DOCUMENTO_CB AS DOCUMENTO_CB_4 ON DOCUMENTO_LN_4.Codigo = DOCUMENTO_CB_4.Codigo_Auto" & _
                                                    " WHERE      (DOCUMENTO_LN_4.TpProd = 'VS') AND (DOCUMENTO_LN_4.Codigo IN " & _
                                                    " (SELECT     Codigo_Auto" & _
                                                    " FROM          DOCUMENTO_CB AS DOCUMENTO_CB_1" & _
                                                    " WHERE      (InvoiceStatus <> 'A') AND (EMITIR = 1) AND (Tipo_Doc IN ('11')))) AND (DOCUMENTO_CB_4.DataEmissao >= CONVERT(DATETIME, '" & Me.DtpData_Inicio.Text & "', 105)) AND  " & _
                                          " (DOCUMENTO_CB_4.DataEmissao <= CONVERT(DATETIME, '" & Me.DtpData_Fim.Text & "', 105))) END AS Area_Total" & _
                                            " FROM          DOCUMENTO_LN AS DOCUMENTO_LN_4" & _
                                            " WHERE      (TpProd = 'VS') AND (Codigo IN " & _
                                            " (SELECT     Codigo_Auto" & _
                                            " FROM          DOCUMENTO_CB AS DOCUMENTO_CB_4" & _
                                            " WHERE      (InvoiceStatus <> 'A') AND (EMITIR = 1) AND (Tipo_Doc IN ('11')) AND (DataEmissao >= CONVERT(DATETIME, '" & Me.DtpData_Inicio.Text & "', 105)) AND  " & _
                                          " (DataEmissao <= CONVERT(DATETIME, '" & Me.DtpData_Fim.Text & "', 105))))) AS Area_Total, " & _
                                          " (SELECT     SUM(DOCUMENTO_LN_2.Preco_Total) AS Preco_Total" & _
                                          " FROM         DOCUMENTO_LN AS DOCUMENTO_LN_2 INNER JOIN" & _
                                          " DOCUMENTO_CB AS DOCUMENTO_CB_2 ON DOCUMENTO_LN_2.Codigo = DOCUMENTO_CB_2.Codigo_Auto" & _
                                          " WHERE      (DOCUMENTO_LN_2.TpProd = 'VS') AND (DOCUMENTO_LN_2.Codigo IN" & _
                                          " (SELECT     Codigo_Auto" & _
                                          " FROM          DOCUMENTO_CB AS DOCUMENTO_CB_1" & _
                                          " WHERE      (InvoiceStatus <> 'A') AND (EMITIR = 1) AND (Tipo_Doc IN ('1', '13')))) AND (DOCUMENTO_CB_2.DataEmissao >= CONVERT(DATETIME, '" & Me.DtpData_Inicio.Text & "', 105)) AND  " & _
                                          " (DOCUMENTO_CB_2.DataEmissao <= CONVERT(DATETIME, '" & Me.DtpData_Fim.Text & "', 105))) -  " & _
                                          " (SELECT     CASE COUNT(Preco_Total) WHEN 0 THEN 0 ELSE  " & _
                                            " (SELECT   SUM(DOCUMENTO_LN_4.Preco_Total) AS Preco_Total" & _
                                            "  FROM          DOCUMENTO_LN AS DOCUMENTO_LN_4 INNER JOIN" & _
                                            " DOCUMENTO_CB AS DOCUMENTO_CB_4 ON DOCUMENTO_LN_4.Codigo = DOCUMENTO_CB_4.Codigo_Auto" & _
                                            " WHERE      (DOCUMENTO_LN_4.TpProd = 'VS') AND (DOCUMENTO_LN_4.Codigo IN " & _
                                            " (SELECT     Codigo_Auto" & _
                                            " FROM          DOCUMENTO_CB AS DOCUMENTO_CB_1" & _
                                            " WHERE      (InvoiceStatus <> 'A') AND (EMITIR = 1) AND (Tipo_Doc IN ('11')))) AND (DOCUMENTO_CB_4.DataEmissao >= CONVERT(DATETIME, '" & Me.DtpData_Inicio.Text & "', 105)) AND  " & _
                                          " (DOCUMENTO_CB_4.DataEmissao <= CONVERT(DATETIME, '" & Me.DtpData_Fim.Text & "', 105))) END AS Preco_Total" & _
                                            " FROM          DOCUMENTO_LN AS DOCUMENTO_LN_4" & _
                                            " WHERE      (TpProd = 'VS') AND (Codigo IN " & _
                                            " (SELECT     Codigo_Auto" & _
                                            " FROM          DOCUMENTO_CB AS DOCUMENTO_CB_4" & _
                                            " WHERE      (InvoiceStatus <> 'A') AND (EMITIR = 1) AND (Tipo_Doc IN ('11')) AND (DataEmissao >= CONVERT(DATETIME, '" & Me.DtpData_Inicio.Text & "', 105)) AND  " & _
                                          " (DataEmissao <= CONVERT(DATETIME, '" & Me.DtpData_Fim.Text & "', 105))))) AS Preco_Total " & _
                                          " FROM         DOCUMENTO_LN AS DOCUMENTO_LN_1  "
            Select_VS_Data = New SqlDataAdapter(Select_VS_Sql, _SQLCon)

            ' The outer FROM DOCUMENTO_LN AS DOCUMENTO_LN_1 only supplies rows on which to project
            ' the constants and the uncorrelated subqueries. Every row yields the same values, and
            ' DISTINCT folds them into one. If DOCUMENTO_LN has no rows at all, the result is
            ' empty and the Rows(0) read later goes to the Catch.
            Dim Select_VT_Sql As String = "SELECT DISTINCT 'VT' AS Produto, 'm2' AS Unidade, " & _
                                          " (SELECT     SUM(DOCUMENTO_LN.Area) AS Area_Total" & _
                                          " FROM          DOCUMENTO_LN INNER JOIN" & _
                                          "  DOCUMENTO_CB ON DOCUMENTO_LN.Codigo = DOCUMENTO_CB.Codigo_Auto" & _
                                          " WHERE      (DOCUMENTO_LN.TpProd = 'VT') AND (DOCUMENTO_LN.Codigo IN " & _
                                          " (SELECT     Codigo_Auto" & _
                                          " FROM          DOCUMENTO_CB AS DOCUMENTO_CB_1" & _
                                          " WHERE      (InvoiceStatus <> 'A') AND (EMITIR = 1) AND (Tipo_Doc IN ('1', '13')))) AND (DOCUMENTO_CB.DataEmissao >= CONVERT(DATETIME, '" & Me.DtpData_Inicio.Text & "', 105)) AND  " & _
                                          " (DOCUMENTO_CB.DataEmissao <= CONVERT(DATETIME, '" & Me.DtpData_Fim.Text & "', 105))) - " & _
                                          " (SELECT     CASE COUNT(Area) WHEN 0 THEN 0 ELSE " & _
                                                    " (SELECT     SUM(DOCUMENTO_LN_4.Area) AS Area_Total" & _
                                                    " FROM          DOCUMENTO_LN AS DOCUMENTO_LN_4 INNER JOIN" & _
                                                    " DOCUMENTO_CB AS DOCUMENTO_CB_4 ON DOCUMENTO_LN_4.Codigo = DOCUMENTO_CB_4.Codigo_Auto" & _
                                                    " WHERE      (DOCUMENTO_LN_4.TpProd = 'VT') AND (DOCUMENTO_LN_4.Codigo IN " & _
                                                    " (SELECT     Codigo_Auto" & _
                                                    " FROM          DOCUMENTO_CB AS DOCUMENTO_CB_1" & _
                                                    " WHERE      (InvoiceStatus <> 'A') AND (EMITIR = 1) AND (Tipo_Doc IN ('11')))) AND (DOCUMENTO_CB_4.DataEmissao >= CONVERT(DATETIME, '" & Me.DtpData_Inicio.Text & "', 105)) AND  " & _
                                          " (DOCUMENTO_CB_4.DataEmissao <= CONVERT(DATETIME, '" & Me.DtpData_Fim.Text & "', 105))) END AS Area_Total" & _
                                            " FROM          DOCUMENTO_LN AS DOCUMENTO_LN_4" & _
                                            " WHERE      (TpProd = 'VT') AND (Codigo IN " & _
                                            " (SELECT     Codigo_Auto" & _
                                            " FROM          DOCUMENTO_CB AS DOCUMENTO_CB_4" & _
                                            " WHERE     (InvoiceStatus <> 'A') AND (EMITIR = 1) AND (Tipo_Doc IN ('11')) AND (DataEmissao >= CONVERT(DATETIME, '" & Me.DtpData_Inicio.Text & "', 105)) AND  " & _
                                          " (DataEmissao <= CONVERT(DATETIME, '" & Me.DtpData_Fim.Text & "', 105))))) AS Area_Total, " & _
                                          " (SELECT     SUM(DOCUMENTO_LN_2.Preco_Total) AS Preco_Total" & _
                                          " FROM         DOCUMENTO_LN AS DOCUMENTO_LN_2 INNER JOIN" & _
                                          " DOCUMENTO_CB AS DOCUMENTO_CB_2 ON DOCUMENTO_LN_2.Codigo = DOCUMENTO_CB_2.Codigo_Auto" & _
                                          " WHERE      (DOCUMENTO_LN_2.TpProd = 'VT') AND (DOCUMENTO_LN_2.Codigo IN" & _
                                          " (SELECT     Codigo_Auto" & _
                                          " FROM          DOCUMENTO_CB AS DOCUMENTO_CB_1" & _
                                          " WHERE      (InvoiceStatus <> 'A') AND (EMITIR = 1) AND (Tipo_Doc IN ('1', '13')))) AND (DOCUMENTO_CB_2.DataEmissao >= CONVERT(DATETIME, '" & Me.DtpData_Inicio.Text & "', 105)) AND  " & _
                                          " (DOCUMENTO_CB_2.DataEmissao <= CONVERT(DATETIME, '" & Me.DtpData_Fim.Text & "', 105))) -  " & _
                                          " (SELECT     CASE COUNT(Preco_Total) WHEN 0 THEN 0 ELSE  " & _
                                            " (SELECT   SUM(DOCUMENTO_LN_4.Preco_Total) AS Preco_Total" & _
                                            "  FROM          DOCUMENTO_LN AS DOCUMENTO_LN_4 INNER JOIN" & _
                                            " DOCUMENTO_CB AS DOCUMENTO_CB_4 ON DOCUMENTO_LN_4.Codigo = DOCUMENTO_CB_4.Codigo_Auto" & _
                                            " WHERE      (DOCUMENTO_LN_4.TpProd = 'VT') AND (DOCUMENTO_LN_4.Codigo IN " & _
                                            " (SELECT     Codigo_Auto" & _
                                            " FROM          DOCUMENTO_CB AS DOCUMENTO_CB_1" & _
                                            " WHERE      (InvoiceStatus <> 'A') AND (EMITIR = 1) AND (Tipo_Doc IN ('11')))) AND (DOCUMENTO_CB_4.DataEmissao >= CONVERT(DATETIME, '" & Me.DtpData_Inicio.Text & "', 105)) AND  " & _
                                          " (DOCUMENTO_CB_4.DataEmissao <= CONVERT(DATETIME, '" & Me.DtpData_Fim.Text & "', 105))) END AS Preco_Total" & _
                                            " FROM          DOCUMENTO_LN AS DOCUMENTO_LN_4" & _
                                            " WHERE      (TpProd = 'VT') AND (Codigo IN " & _
                                            " (SELECT     Codigo_Auto" & _
                                            " FROM          DOCUMENTO_CB AS DOCUMENTO_CB_4" & _
                                            " WHERE      (InvoiceStatus <> 'A') AND (EMITIR = 1) AND (Tipo_Doc IN ('11')) AND (DataEmissao >= CONVERT(DATETIME, '" & Me.DtpData_Inicio.Text & "', 105)) AND  " & _
                                          " (DataEmissao <= CONVERT(DATETIME, '" & Me.DtpData_Fim.Text & "', 105))))) AS Preco_Total " & _
                                          " FROM         DOCUMENTO_LN AS DOCUMENTO_LN_1  "
            ' Each adapter only stores its command at this point. Nothing reaches the database
            ' until the matching Fill further down.
            Select_VT_Data = New SqlDataAdapter(Select_VT_Sql, _SQLCon)

            ' Accessories are counted by Quantidade, not Area. The 'm2' written in this text
            ' reaches only the printed listing. The grid row and the on-screen totals use the
            ' Unidade assigned where Total_Consulta is filled.
            Dim Select_PC_Sql As String = "SELECT DISTINCT 'PC' AS Produto, 'm2' AS Unidade, " & _
                                          " (SELECT     SUM(DOCUMENTO_LN.Quantidade) AS Area_Total" & _
                                          " FROM          DOCUMENTO_LN INNER JOIN" & _
                                          "  DOCUMENTO_CB ON DOCUMENTO_LN.Codigo = DOCUMENTO_CB.Codigo_Auto" & _
                                          " WHERE      (DOCUMENTO_LN.TpProd = 'PC') AND (DOCUMENTO_LN.Codigo IN " & _
                                          " (SELECT     Codigo_Auto" & _
                                          " FROM          DOCUMENTO_CB AS DOCUMENTO_CB_1" & _
                                          " WHERE      (InvoiceStatus <> 'A') AND (EMITIR = 1) AND (Tipo_Doc IN ('1', '13')))) AND (DOCUMENTO_CB.DataEmissao >= CONVERT(DATETIME, '" & Me.DtpData_Inicio.Text & "', 105)) AND  " & _
                                          " (DOCUMENTO_CB.DataEmissao <= CONVERT(DATETIME, '" & Me.DtpData_Fim.Text & "', 105))) - " & _
                                          " (SELECT     CASE COUNT(Quantidade) WHEN 0 THEN 0 ELSE " & _
                                                    " (SELECT     SUM(DOCUMENTO_LN_4.Quantidade) AS Area_Total" & _
                                                    " FROM          DOCUMENTO_LN AS DOCUMENTO_LN_4 INNER JOIN" & _
                                                    " DOCUMENTO_CB AS DOCUMENTO_CB_4 ON DOCUMENTO_LN_4.Codigo = DOCUMENTO_CB_4.Codigo_Auto" & _
                                                    " WHERE      (DOCUMENTO_LN_4.TpProd = 'PC') AND (DOCUMENTO_LN_4.Codigo IN " & _
                                                    " (SELECT     Codigo_Auto" & _
                                                    " FROM          DOCUMENTO_CB AS DOCUMENTO_CB_1" & _
                                                    " WHERE      (InvoiceStatus <> 'A') AND (EMITIR = 1) AND (Tipo_Doc IN ('11')))) AND (DOCUMENTO_CB_4.DataEmissao >= CONVERT(DATETIME, '" & Me.DtpData_Inicio.Text & "', 105)) AND  " & _
                                          " (DOCUMENTO_CB_4.DataEmissao <= CONVERT(DATETIME, '" & Me.DtpData_Fim.Text & "', 105))) END AS Area_Total" & _
                                            " FROM          DOCUMENTO_LN AS DOCUMENTO_LN_4" & _
                                            " WHERE      (TpProd = 'PC') AND (Codigo IN " & _
                                            " (SELECT     Codigo_Auto" & _
                                            " FROM          DOCUMENTO_CB AS DOCUMENTO_CB_4" & _
                                            " WHERE      (InvoiceStatus <> 'A') AND (EMITIR = 1) AND (Tipo_Doc IN ('11')) AND (DataEmissao >= CONVERT(DATETIME, '" & Me.DtpData_Inicio.Text & "', 105)) AND  " & _
                                          " (DataEmissao <= CONVERT(DATETIME, '" & Me.DtpData_Fim.Text & "', 105))))) AS Area_Total, " & _
                                          " (SELECT     SUM(DOCUMENTO_LN_2.Preco_Total) AS Preco_Total" & _
                                          " FROM         DOCUMENTO_LN AS DOCUMENTO_LN_2 INNER JOIN" & _
                                          " DOCUMENTO_CB AS DOCUMENTO_CB_2 ON DOCUMENTO_LN_2.Codigo = DOCUMENTO_CB_2.Codigo_Auto" & _
                                          " WHERE      (DOCUMENTO_LN_2.TpProd = 'PC') AND (DOCUMENTO_LN_2.Codigo IN" & _
                                          " (SELECT     Codigo_Auto" & _
                                          " FROM          DOCUMENTO_CB AS DOCUMENTO_CB_1" & _
                                          " WHERE     " & _
                                          " (InvoiceStatus <> 'A') AND (EMITIR = 1) AND (Tipo_Doc IN ('1', '13')))) AND (DOCUMENTO_CB_2.DataEmissao >= CONVERT(DATETIME, '" & Me.DtpData_Inicio.Text & "', 105)) AND  " & _
                                          " (DOCUMENTO_CB_2.DataEmissao <= CONVERT(DATETIME, '" & Me.DtpData_Fim.Text & "', 105))) -  " & _
                                          " (SELECT     CASE COUNT(Preco_Total) WHEN 0 THEN 0 ELSE  " & _
                                            " (SELECT   SUM(DOCUMENTO_LN_4.Preco_Total) AS Preco_Total" & _
                                            "  FROM          DOCUMENTO_LN AS DOCUMENTO_LN_4 INNER JOIN" & _
                                            " DOCUMENTO_CB AS DOCUMENTO_CB_4 ON DOCUMENTO_LN_4.Codigo = DOCUMENTO_CB_4.Codigo_Auto" & _
                                            " WHERE      (DOCUMENTO_LN_4.TpProd = 'PC') AND (DOCUMENTO_LN_4.Codigo IN " & _
                                            " (SELECT     Codigo_Auto" & _
                                            " FROM          DOCUMENTO_CB AS DOCUMENTO_CB_1" & _
                                            " WHERE      (InvoiceStatus <> 'A') AND (EMITIR = 1) AND (Tipo_Doc IN ('11')))) AND (DOCUMENTO_CB_4.DataEmissao >= CONVERT(DATETIME, '" & Me.DtpData_Inicio.Text & "', 105)) AND  " & _
                                          " (DOCUMENTO_CB_4.DataEmissao <= CONVERT(DATETIME, '" & Me.DtpData_Fim.Text & "', 105))) END AS Preco_Total" & _
                                            " FROM          DOCUMENTO_LN AS DOCUMENTO_LN_4" & _
                                            " WHERE      (TpProd = 'PC') AND (Codigo IN " & _
                                            " (SELECT     Codigo_Auto" & _
                                            " FROM          DOCUMENTO_CB AS DOCUMENTO_CB_4" & _
                                            " WHERE     (InvoiceStatus <> 'A') AND (EMITIR = 1) AND (Tipo_Doc IN ('11')) AND (DataEmissao >= CONVERT(DATETIME, '" & Me.DtpData_Inicio.Text & "', 105)) AND  " & _
                                          " (DataEmissao <= CONVERT(DATETIME, '" & Me.DtpData_Fim.Text & "', 105))))) AS Preco_Total " & _
                                          " FROM         DOCUMENTO_LN AS DOCUMENTO_LN_1  "
            ' All four adapters share _SQLCon. Their Fills run one after another, so the shared
            ' connection is never asked to be open for two of them at once.
            Select_PC_Data = New SqlDataAdapter(Select_PC_Sql, _SQLCon)

            ' Select_Por_Data joins only the checked parts, adding UNION ALL before a part only
            ' when an earlier box is checked. The text therefore never starts or ends with UNION
            ' ALL: with VS and PC checked it reads VS query UNION ALL PC query. UNION ALL keeps
            ' two products whose totals happen to be equal as separate rows, where UNION would
            ' merge them. With no box checked the string stays empty.
            If Me.chkVD.CheckState = CheckState.Checked Then
                Select_Por_Data = Select_VD_Sql
            End If
            If Me.chkVS.CheckState = CheckState.Checked Then
                If Me.chkVD.CheckState = CheckState.Checked Then
                    Select_Por_Data = Select_Por_Data & " UNION ALL "
                End If
                Select_Por_Data = Select_Por_Data & Select_VS_Sql
            End If
            If Me.chkVT.CheckState = CheckState.Checked Then
                ' Or evaluates both operands, unlike OrElse; with plain check-box reads this only
                ' costs the extra reads.
                If Me.chkVS.CheckState = CheckState.Checked Or Me.chkVD.CheckState = CheckState.Checked Then
                    Select_Por_Data = Select_Por_Data & " UNION ALL "
                End If
                Select_Por_Data = Select_Por_Data & Select_VT_Sql
            End If
            If Me.chkPC.CheckState = CheckState.Checked Then
                ' UNION ALL matches columns by position, so every part returns Produto, Unidade,
                ' Area_Total and Preco_Total in that order. For the same reason the PC part names
                ' its Quantidade sum Area_Total, and the report reads accessory counts under that
                ' name.
                If Me.chkVS.CheckState = CheckState.Checked Or Me.chkVD.CheckState = CheckState.Checked Or Me.chkVT.CheckState = CheckState.Checked Then
                    Select_Por_Data = Select_Por_Data & " UNION ALL "
                End If
                Select_Por_Data = Select_Por_Data & Select_PC_Sql
            End If

            ' Repeats the clear made at the start of Actualiza. Nothing has been bound since, so
            ' the grid has no columns at this point either way.
            ResumoVendasDataGridView.Columns.Clear()

            ' The grid doubles as the reader of each one-row result. Binding the DataTable
            ' auto-generates its columns Produto, Unidade, Area_Total and Preco_Total at indexes 0
            ' to 3, and Rows(0).Cells(2) and Cells(3) then give the quantity and the value.
            ' DataSet table lookup ignores case when only one table matches, so "documento_ln"
            ' finds the table filled as "DOCUMENTO_LN".
            Select_VD_Data.Fill(VD_Data, "DOCUMENTO_LN")
            ' The VD fill and this binding run whatever the VD box says. With VD unchecked, the
            ' result is bound but never copied into Total_Consulta.
            Me.ResumoVendasDataGridView.DataSource = VD_Data.Tables("documento_ln")
            Dim i As Integer
            Dim J As Integer
            ' J starts at 0 in each branch, so the first checked product always takes slot 0.
            J = 0

            If Me.chkVD.CheckState = CheckState.Checked Then
                ' The label VD matches the Produto constant in the query text, so the screen and
                ' the printed listing name this row the same way.
                Total_Consulta(J).Produto = "VD"
                Total_Consulta(J).Unidade = "m2"
                ' The Catch records 0 for both figures in two cases. Either the query returned no
                ' row, so Rows(0) is out of range, or the total is NULL, which reaches the cell as
                ' DBNull and cannot be converted to String. Any other failure in these two reads
                ' is also shown as 0 instead of being reported.
                Try
                    ' CType to String formats the number with the current culture; under a
                    ' comma-decimal culture 1234.5 becomes "1234,5". The totals loop at the end
                    ' parses it back with the culture then in force.
                    Total_Consulta(J).Quantidade = CType(ResumoVendasDataGridView.Rows(0).Cells(2).Value, String)
                    Total_Consulta(J).Valor_vendas = CType(ResumoVendasDataGridView.Rows(0).Cells(3).Value, String)
                Catch ex As Exception
                    ' CType(0, String) gives the text "0". Quantidade and value are both reset
                    ' together, so a row that failed on its quantity never keeps a value from an
                    ' earlier run.
                    Total_Consulta(J).Quantidade = CType(0, String)
                    Total_Consulta(J).Valor_vendas = CType(0, String)
                End Try
                ' J counts the filled slots and is also the index of the next one. The order of
                ' these blocks fixes the row order VD, VS, VT, accessories.
                J = J + 1
            End If

            If Me.chkVS.CheckState = CheckState.Checked Then
                ' Unlike VD, this query runs only when its box is checked, so an unchecked VS
                ' costs no round trip.
                Select_VS_Data.Fill(VS_Data, "DOCUMENTO_LN")
                Me.ResumoVendasDataGridView.DataSource = VS_Data.Tables("documento_ln")
                Total_Consulta(J).Produto = "VS"
                Total_Consulta(J).Unidade = "m2"
                Try
                    Total_Consulta(J).Quantidade = CType(ResumoVendasDataGridView.Rows(0).Cells(2).Value, String)
                    Total_Consulta(J).Valor_vendas = CType(ResumoVendasDataGridView.Rows(0).Cells(3).Value, String)
                Catch ex As Exception
                    Total_Consulta(J).Quantidade = CType(0, String)
                    Total_Consulta(J).Valor_vendas = CType(0, String)
                End Try
                ' Example of slot use: with VD unchecked and VS checked, VS lands in slot 0 and J
                ' becomes 1, so the grid row order follows only the checked boxes.
                J = J + 1
            End If

            If Me.chkVT.CheckState = CheckState.Checked Then
                Select_VT_Data.Fill(VT_Data, "DOCUMENTO_LN")
                Me.ResumoVendasDataGridView.DataSource = VT_Data.Tables("documento_ln")
                Total_Consulta(J).Produto = "VT"
                Total_Consulta(J).Unidade = "m2"
                Try
                    Total_Consulta(J).Quantidade = CType(ResumoVendasDataGridView.Rows(0).Cells(2).Value, String)
                    Total_Consulta(J).Valor_vendas = CType(ResumoVendasDataGridView.Rows(0).Cells(3).Value, String)
                Catch ex As Exception
                    Total_Consulta(J).Quantidade = CType(0, String)
                    Total_Consulta(J).Valor_vendas = CType(0, String)
                End Try
                J = J + 1
            End If

            If Me.chkPC.CheckState = CheckState.Checked Then
                Select_PC_Data.Fill(PC_Data, "DOCUMENTO_LN")
                Me.ResumoVendasDataGridView.DataSource = PC_Data.Tables("documento_ln")
                Total_Consulta(J).Produto = "Acessórios"
                ' The totals loop sends every row whose Unidade is not exactly "m2" to the unit
                ' total. This label must therefore stay different from "m2" for accessory
                ' quantities to reach TxtUn rather than Txtm2. It overrides, for the screen, the
                ' unit written in the PC query text.
                Total_Consulta(J).Unidade = "Unidades"
                Try
                    ' Cells(2) here holds the Quantidade sum, returned under the name Area_Total
                    ' so the column position matches the other three products.
                    Total_Consulta(J).Quantidade = CType(ResumoVendasDataGridView.Rows(0).Cells(2).Value, String)
                    Total_Consulta(J).Valor_vendas = CType(ResumoVendasDataGridView.Rows(0).Cells(3).Value, String)
                Catch ex As Exception
                    Total_Consulta(J).Quantidade = CType(0, String)
                    Total_Consulta(J).Valor_vendas = CType(0, String)
                End Try
                J = J + 1
            End If
            ' The grid must be unbound before the rows below are added, because Rows.Add throws
            ' InvalidOperationException on a data-bound DataGridView. The four columns added next
            ' are unbound and take the strings kept in Total_Consulta.
            Me.ResumoVendasDataGridView.DataSource = Nothing
            ' Clearing columns also removes every row. The grid is therefore empty before the
            ' Adds, and Rows.Add in the loop places row i at index i.
            ResumoVendasDataGridView.Columns.Clear()
            ' The first argument is the column Name used for lookups and the second is the header
            ' shown. The value column is named Valor_vendas but headed "Valor vendas".
            ResumoVendasDataGridView.Columns.Add("Produto", "Produto")
            ResumoVendasDataGridView.Columns.Add("Unidade", "Unidade")
            ResumoVendasDataGridView.Columns.Add("Quantidade", "Quantidade")
            ResumoVendasDataGridView.Columns.Add("Valor_vendas", "Valor vendas")
            ' Writes exactly J rows, so stale slots of Total_Consulta past J never show. With no
            ' product checked J is 0, the grid stays empty and all three totals read 0.
            For i = 0 To J - 1
                ' Adds one empty unbound row whose four cells are then filled from slot i of
                ' Total_Consulta.
                ResumoVendasDataGridView.Rows.Add()
                ResumoVendasDataGridView.Rows(i).Cells(0).Value = Total_Consulta(i).Produto
                ResumoVendasDataGridView.Rows(i).Cells(1).Value = Total_Consulta(i).Unidade
                ResumoVendasDataGridView.Rows(i).Cells(2).Value = Total_Consulta(i).Quantidade
                ResumoVendasDataGridView.Rows(i).Cells(3).Value = Total_Consulta(i).Valor_vendas
            Next i

        End If
        '----------------------------------------------------
        'POR CLIENTE
        '----------------------------------------------------
        If GbConsulta.Text = "Por Cliente" Then
            ' Fresh DataSets for the customer mode, for the same append reason as in the all-sales
            ' branch.
            VD_Cliente = New DataSet
            VS_Cliente = New DataSet
            VT_Cliente = New DataSet
            PC_Cliente = New DataSet

            Dim i As Integer
            Dim J As Integer
            J = 0
            ' Filtro_Nome is not cleared again here; it relies on the clear at the start of
            ' Actualiza.
            Filtro = ""
            ' Collects every selected row in grid order, not in the order the rows were clicked.
            ' Cells(0) is the list's Codigo column and Cells(1) its Nome_Cliente column, whatever
            ' table is currently loaded. With no row selected Filtro stays empty and the SQL below
            ' contains IN (), which SQL Server rejects. The Fill then throws out of Actualiza, so
            ' at least one row must be selected in this mode.
            For i = 0 To FiltroDataGridView.RowCount - 1
                ' Rows(i).Selected is true only when the row itself is selected, so a user who
                ' highlights only some cells of a row does not add that row to the filter.
                If FiltroDataGridView.Rows(i).Selected = True Then
                    If Filtro = "" Then
                        ' The first selected code goes in without a leading comma. Three rows with
                        ' codes C1, C2 and C3 give 'C1','C2','C3'.
                        Filtro = Filtro & Texto_Sql(FiltroDataGridView.Rows(i).Cells(0).Value)
                        ' Names are joined with ", ", so two customers appear in the report header
                        ' as "Name1, Name2".
                        Filtro_Nome = Filtro_Nome & FiltroDataGridView.Rows(i).Cells(1).Value.ToString
                    Else
                        Filtro = Filtro & "," & Texto_Sql(FiltroDataGridView.Rows(i).Cells(0).Value)
                        Filtro_Nome = Filtro_Nome & ", " & FiltroDataGridView.Rows(i).Cells(1).Value.ToString
                    End If
                End If
            Next i

            ' Per-customer totals. SUM without GROUP BY always returns exactly one row, with NULL
            ' sums when nothing matches, so the Catch below records 0 for an empty selection
            ' result. Unlike the all-sales query, these sums do not test EMITIR and do not
            ' subtract Tipo_Doc 11 lines; they total Tipo_Doc 1 and 13 only.
            ' DOCUMENTO_CB.Cod_Cliente is compared with the list's Codigo column, which
            ' GbConsulta_SelectedIndexChanged loads from CLIENTES.Codigo_Manual.
            Select_VD_Cliente = New SqlDataAdapter("SELECT 'VD' AS Produto, 'm2' AS Unidade, SUM(dbo.DOCUMENTO_LN.Area) AS Area_Total, SUM(dbo.DOCUMENTO_LN.Preco_Total) AS Preco_Total FROM dbo.DOCUMENTO_LN INNER JOIN " & _
                                                    " dbo.DOCUMENTO_CB ON dbo.DOCUMENTO_LN.Codigo = dbo.DOCUMENTO_CB.Codigo_Auto" & _
                                                    " WHERE (dbo.DOCUMENTO_LN.TpProd = 'VD') AND (dbo.DOCUMENTO_LN.Codigo IN " & _
                                                    " (SELECT Codigo_Auto" & _
                                                    " FROM dbo.DOCUMENTO_CB AS DOCUMENTO_CB_1" & _
                                                    " WHERE (InvoiceStatus <> 'A') AND (Tipo_Doc IN ('1', '13')))) AND (dbo.DOCUMENTO_CB.DataEmissao >= CONVERT(DATETIME, '" & Me.DtpData_Inicio.Text & "', 105" & _
                                                    ") AND dbo.DOCUMENTO_CB.DataEmissao <= CONVERT(DATETIME, '" & Me.DtpData_Fim.Text & "', 105)) " & _
                                                    "and (DOCUMENTO_CB.Cod_Cliente IN (" & Filtro & "))", _SQLCon)

            ' Same shape as the VD customer query with TpProd 'VS'. Cod_Cliente is written without
            ' the dbo prefix here and resolves to the same DOCUMENTO_CB joined in the FROM clause.
            Select_VS_Cliente = New SqlDataAdapter("SELECT 'VS' AS Produto, 'm2' AS Unidade, SUM(dbo.DOCUMENTO_LN.Area) AS Area_Total, SUM(dbo.DOCUMENTO_LN.Preco_Total) AS Preco_Total FROM dbo.DOCUMENTO_LN INNER JOIN " & _
                                                    " dbo.DOCUMENTO_CB ON dbo.DOCUMENTO_LN.Codigo = dbo.DOCUMENTO_CB.Codigo_Auto" & _
                                                    " WHERE (dbo.DOCUMENTO_LN.TpProd = 'VS') AND (dbo.DOCUMENTO_LN.Codigo IN " & _
                                                    " (SELECT Codigo_Auto" & _
                                                    " FROM dbo.DOCUMENTO_CB AS DOCUMENTO_CB_1" & _
                                                    " WHERE (InvoiceStatus <> 'A') AND (Tipo_Doc IN ('1', '13')))) AND (dbo.DOCUMENTO_CB.DataEmissao >= CONVERT(DATETIME, '" & Me.DtpData_Inicio.Text & "', 105" & _
                                                    ") AND dbo.DOCUMENTO_CB.DataEmissao <= CONVERT(DATETIME, '" & Me.DtpData_Fim.Text & "', 105)) " & _
                                                    "and (DOCUMENTO_CB.Cod_Cliente IN (" & Filtro & ")) ", _SQLCon)

            ' Both date bounds are inclusive: a DataEmissao equal to either converted date is
            ' counted.
            Select_VT_Cliente = New SqlDataAdapter("SELECT 'VT' AS Produto, 'm2' AS Unidade, SUM(dbo.DOCUMENTO_LN.Area) AS Area_Total, SUM(dbo.DOCUMENTO_LN.Preco_Total) AS Preco_Total FROM dbo.DOCUMENTO_LN INNER JOIN " & _
                                                    " dbo.DOCUMENTO_CB ON dbo.DOCUMENTO_LN.Codigo = dbo.DOCUMENTO_CB.Codigo_Auto" & _
                                                    " WHERE (dbo.DOCUMENTO_LN.TpProd = 'VT') AND (dbo.DOCUMENTO_LN.Codigo IN " & _
                                                    " (SELECT Codigo_Auto" & _
                                                    " FROM dbo.DOCUMENTO_CB AS DOCUMENTO_CB_1" & _
                                                    " WHERE (InvoiceStatus <> 'A') AND (Tipo_Doc IN ('1', '13')))) AND (dbo.DOCUMENTO_CB.DataEmissao >= CONVERT(DATETIME, '" & Me.DtpData_Inicio.Text & "', 105" & _
                                                    ") AND dbo.DOCUMENTO_CB.DataEmissao <= CONVERT(DATETIME, '" & Me.DtpData_Fim.Text & "', 105)) " & _
                                                    "and (DOCUMENTO_CB.Cod_Cliente IN (" & Filtro & ")) ", _SQLCon)

            ' Accessories again sum Quantidade. The SQL unit 'UN' reaches only the printout, while
            ' the grid row is labelled Unidades.
            Select_PC_Cliente = New SqlDataAdapter("SELECT 'PC' AS Produto, 'UN' AS Unidade, SUM(dbo.DOCUMENTO_LN.Quantidade) AS Area_Total, SUM(dbo.DOCUMENTO_LN.Preco_Total) AS Preco_Total FROM dbo.DOCUMENTO_LN INNER JOIN " & _
                                                    " dbo.DOCUMENTO_CB ON dbo.DOCUMENTO_LN.Codigo = dbo.DOCUMENTO_CB.Codigo_Auto" & _
                                                    " WHERE (dbo.DOCUMENTO_LN.TpProd = 'PC') AND (dbo.DOCUMENTO_LN.Codigo IN " & _
                                                    " (SELECT Codigo_Auto" & _
                                                    " FROM dbo.DOCUMENTO_CB AS DOCUMENTO_CB_1" & _
                                                    " WHERE (InvoiceStatus <> 'A') AND (Tipo_Doc IN ('1', '13')))) AND (dbo.DOCUMENTO_CB.DataEmissao >= CONVERT(DATETIME, '" & Me.DtpData_Inicio.Text & "', 105" & _
                                                    ") AND dbo.DOCUMENTO_CB.DataEmissao <= CONVERT(DATETIME, '" & Me.DtpData_Fim.Text & "', 105)) " & _
                                                    "and (DOCUMENTO_CB.Cod_Cliente IN (" & Filtro & ")) ", _SQLCon)

            ' The same four queries again, as text for the printed listing. They duplicate the
            ' adapter strings above rather than sharing them, so an edit to one set must be copied
            ' to the other or the printout will differ from the screen. Rows come out in the order
            ' VD, VS, VT, PC, the same as the grid.
            If Me.chkVD.CheckState = CheckState.Checked Then
                ' Select_Por_Data was emptied at the start of Actualiza, so this fragment and its
                ' leading space start the report text.
                Select_Por_Data = Select_Por_Data & " SELECT 'VD' AS Produto, 'm2' AS Unidade, SUM(dbo.DOCUMENTO_LN.Area) AS Area_Total, SUM(dbo.DOCUMENTO_LN.Preco_Total) AS Preco_Total FROM dbo.DOCUMENTO_LN INNER JOIN " & _
                                                    " dbo.DOCUMENTO_CB ON dbo.DOCUMENTO_LN.Codigo = dbo.DOCUMENTO_CB.Codigo_Auto" & _
                                                    " WHERE (dbo.DOCUMENTO_LN.TpProd = 'VD') AND (dbo.DOCUMENTO_LN.Codigo IN " & _
                                                    " (SELECT Codigo_Auto" & _
                                                    " FROM dbo.DOCUMENTO_CB AS DOCUMENTO_CB_1" & _
                                                    " WHERE (InvoiceStatus <> 'A') AND (Tipo_Doc IN ('1', '13')))) AND (dbo.DOCUMENTO_CB.DataEmissao >= CONVERT(DATETIME, '" & Me.DtpData_Inicio.Text & "', 105" & _
                                                    ") AND dbo.DOCUMENTO_CB.DataEmissao <= CONVERT(DATETIME, '" & Me.DtpData_Fim.Text & "', 105)) " & _
                                                    "and (DOCUMENTO_CB.Cod_Cliente IN (" & Filtro & "))"
            End If
            If Me.chkVS.CheckState = CheckState.Checked Then
                If Me.chkVD.CheckState = CheckState.Checked Then
                    Select_Por_Data = Select_Por_Data & " UNION ALL "
                End If
                ' This fragment has no leading space. That is harmless, because it follows either
                ' the empty string or " UNION ALL ", which already ends in a space.
                Select_Por_Data = Select_Por_Data & "SELECT 'VS' AS Produto, 'm2' AS Unidade, SUM(dbo.DOCUMENTO_LN.Area) AS Area_Total, SUM(dbo.DOCUMENTO_LN.Preco_Total) AS Preco_Total FROM dbo.DOCUMENTO_LN INNER JOIN " & _
                                                    " dbo.DOCUMENTO_CB ON dbo.DOCUMENTO_LN.Codigo = dbo.DOCUMENTO_CB.Codigo_Auto" & _
                                                    " WHERE (dbo.DOCUMENTO_LN.TpProd = 'VS') AND (dbo.DOCUMENTO_LN.Codigo IN " & _
                                                    " (SELECT Codigo_Auto" & _
                                                    " FROM dbo.DOCUMENTO_CB AS DOCUMENTO_CB_1" & _
                                                    " WHERE (InvoiceStatus <> 'A') AND (Tipo_Doc IN ('1', '13')))) AND (dbo.DOCUMENTO_CB.DataEmissao >= CONVERT(DATETIME, '" & Me.DtpData_Inicio.Text & "', 105" & _
                                                    ") AND dbo.DOCUMENTO_CB.DataEmissao <= CONVERT(DATETIME, '" & Me.DtpData_Fim.Text & "', 105)) " & _
                                                    "and (DOCUMENTO_CB.Cod_Cliente IN (" & Filtro & ")) "
            End If
            If Me.chkVT.CheckState = CheckState.Checked Then
                If Me.chkVS.CheckState = CheckState.Checked Or Me.chkVD.CheckState = CheckState.Checked Then
                    Select_Por_Data = Select_Por_Data & " UNION ALL "
                End If
                Select_Por_Data = Select_Por_Data & " SELECT 'VT' AS Produto, 'm2' AS Unidade, SUM(dbo.DOCUMENTO_LN.Area) AS Area_Total, SUM(dbo.DOCUMENTO_LN.Preco_Total) AS Preco_Total FROM dbo.DOCUMENTO_LN INNER JOIN " & _
                                                    " dbo.DOCUMENTO_CB ON dbo.DOCUMENTO_LN.Codigo = dbo.DOCUMENTO_CB.Codigo_Auto" & _
                                                    " WHERE (dbo.DOCUMENTO_LN.TpProd = 'VT') AND (dbo.DOCUMENTO_LN.Codigo IN " & _
                                                    " (SELECT Codigo_Auto" & _
                                                    " FROM dbo.DOCUMENTO_CB AS DOCUMENTO_CB_1" & _
                                                    " WHERE (InvoiceStatus <> 'A') AND (Tipo_Doc IN ('1', '13')))) AND (dbo.DOCUMENTO_CB.DataEmissao >= CONVERT(DATETIME, '" & Me.DtpData_Inicio.Text & "', 105" & _
                                                    ") AND dbo.DOCUMENTO_CB.DataEmissao <= CONVERT(DATETIME, '" & Me.DtpData_Fim.Text & "', 105)) " & _
                                                    "and (DOCUMENTO_CB.Cod_Cliente IN (" & Filtro & ")) "
            End If
            If Me.chkPC.CheckState = CheckState.Checked Then
                If Me.chkVS.CheckState = CheckState.Checked Or Me.chkVD.CheckState = CheckState.Checked Or Me.chkVT.CheckState = CheckState.Checked Then
                    Select_Por_Data = Select_Por_Data & " UNION ALL "
                End If
                ' The PC fragment labels its unit 'UN' for the printout, while the on-screen row
                ' shows Unidades.
                Select_Por_Data = Select_Por_Data & " SELECT 'PC' AS Produto, 'UN' AS Unidade, SUM(dbo.DOCUMENTO_LN.Quantidade) AS Area_Total, SUM(dbo.DOCUMENTO_LN.Preco_Total) AS Preco_Total FROM dbo.DOCUMENTO_LN INNER JOIN " & _
                                                    " dbo.DOCUMENTO_CB ON dbo.DOCUMENTO_LN.Codigo = dbo.DOCUMENTO_CB.Codigo_Auto" & _
                                                    " WHERE (dbo.DOCUMENTO_LN.TpProd = 'PC') AND (dbo.DOCUMENTO_LN.Codigo IN " & _
                                                    " (SELECT Codigo_Auto" & _
                                                    " FROM dbo.DOCUMENTO_CB AS DOCUMENTO_CB_1" & _
                                                    " WHERE (InvoiceStatus <> 'A') AND (Tipo_Doc IN ('1', '13')))) AND (dbo.DOCUMENTO_CB.DataEmissao >= CONVERT(DATETIME, '" & Me.DtpData_Inicio.Text & "', 105" & _
                                                    ") AND dbo.DOCUMENTO_CB.DataEmissao <= CONVERT(DATETIME, '" & Me.DtpData_Fim.Text & "', 105)) " & _
                                                    "and (DOCUMENTO_CB.Cod_Cliente IN (" & Filtro & ")) "
            End If


            ' Cleared before binding for the same reason as at the start: the result columns must
            ' land at indexes 0 to 3.
            ResumoVendasDataGridView.Columns.Clear()

            ' The VD customer fill runs even when VD is unchecked. With an empty selection, the IN
            ' () error therefore surfaces here, before any other product is queried.
            Select_VD_Cliente.Fill(VD_Cliente, "DOCUMENTO_LN")
            Me.ResumoVendasDataGridView.DataSource = VD_Cliente.Tables("documento_ln")
            ' J is already 0 from its declaration; setting it again here keeps the slot counting
            ' independent of the string-building code above.
            J = 0
            If Me.chkVD.CheckState = CheckState.Checked Then
                Total_Consulta(J).Produto = "VD"
                Total_Consulta(J).Unidade = "m2"
                Try
                    Total_Consulta(J).Quantidade = CType(ResumoVendasDataGridView.Rows(0).Cells(2).Value, String)
                    Total_Consulta(J).Valor_vendas = CType(ResumoVendasDataGridView.Rows(0).Cells(3).Value, String)
                Catch ex As Exception
                    Total_Consulta(J).Quantidade = CType(0, String)
                    Total_Consulta(J).Valor_vendas = CType(0, String)
                End Try
                J = J + 1
            End If


            If Me.chkVS.CheckState = CheckState.Checked Then
                ' The SUM-only query always returns one row. An empty match gives NULL cells,
                ' which the Catch turns into 0.
                Select_VS_Cliente.Fill(VS_Cliente, "DOCUMENTO_LN")
                Me.ResumoVendasDataGridView.DataSource = VS_Cliente.Tables("documento_ln")
                Total_Consulta(J).Produto = "VS"
                Total_Consulta(J).Unidade = "m2"
                Try
                    Total_Consulta(J).Quantidade = CType(ResumoVendasDataGridView.Rows(0).Cells(2).Value, String)
                    Total_Consulta(J).Valor_vendas = CType(ResumoVendasDataGridView.Rows(0).Cells(3).Value, String)
                Catch ex As Exception
                    Total_Consulta(J).Quantidade = CType(0, String)
                    Total_Consulta(J).Valor_vendas = CType(0, String)
                End Try
                J = J + 1
            End If

            If Me.chkVT.CheckState = CheckState.Checked Then
                Select_VT_Cliente.Fill(VT_Cliente, "DOCUMENTO_LN")
                Me.ResumoVendasDataGridView.DataSource = VT_Cliente.Tables("documento_ln")
                Total_Consulta(J).Produto = "VT"
                Total_Consulta(J).Unidade = "m2"
                Try
                    Total_Consulta(J).Quantidade = CType(ResumoVendasDataGridView.Rows(0).Cells(2).Value, String)
                    Total_Consulta(J).Valor_vendas = CType(ResumoVendasDataGridView.Rows(0).Cells(3).Value, String)
                Catch ex As Exception
                    Total_Consulta(J).Quantidade = CType(0, String)
                    Total_Consulta(J).Valor_vendas = CType(0, String)
                End Try
                J = J + 1
            End If

            If Me.chkPC.CheckState = CheckState.Checked Then
                Select_PC_Cliente.Fill(PC_Cliente, "DOCUMENTO_LN")
                Me.ResumoVendasDataGridView.DataSource = PC_Cliente.Tables("documento_ln")
                ' Same label as in the other modes, so the totals loop sees an Unidade other than
                ' m2 and routes this quantity to TxtUn.
                Total_Consulta(J).Produto = "Acessórios"
                Total_Consulta(J).Unidade = "Unidades"
                Try
                    Total_Consulta(J).Quantidade = CType(ResumoVendasDataGridView.Rows(0).Cells(2).Value, String)
                    Total_Consulta(J).Valor_vendas = CType(ResumoVendasDataGridView.Rows(0).Cells(3).Value, String)
                Catch ex As Exception
                    Total_Consulta(J).Quantidade = CType(0, String)
                    Total_Consulta(J).Valor_vendas = CType(0, String)
                End Try
                J = J + 1
            End If

            ' Unbinding lets the unbound rows be added next, just as in the all-sales branch.
            Me.ResumoVendasDataGridView.DataSource = Nothing
            ResumoVendasDataGridView.Columns.Clear()
            ResumoVendasDataGridView.Columns.Add("Produto", "Produto")
            ResumoVendasDataGridView.Columns.Add("Unidade", "Unidade")
            ResumoVendasDataGridView.Columns.Add("Quantidade", "Quantidade")
            ResumoVendasDataGridView.Columns.Add("Valor_vendas", "Valor vendas")
            ' Writes J rows, one per checked product, in the fixed order VD, VS, VT, accessories.
            For i = 0 To J - 1
                ResumoVendasDataGridView.Rows.Add()
                ResumoVendasDataGridView.Rows(i).Cells(0).Value = Total_Consulta(i).Produto
                ResumoVendasDataGridView.Rows(i).Cells(1).Value = Total_Consulta(i).Unidade
                ResumoVendasDataGridView.Rows(i).Cells(2).Value = Total_Consulta(i).Quantidade
                ResumoVendasDataGridView.Rows(i).Cells(3).Value = Total_Consulta(i).Valor_vendas
            Next i
        End If
        '----------------------------------------------------
        'POR VENDEDOR
        '----------------------------------------------------
        If GbConsulta.Text = "Por Vendedor" Then
            ' Fresh DataSets for the salesperson mode.
            VD_Vendedores = New DataSet
            VS_Vendedores = New DataSet
            VT_Vendedores = New DataSet
            PC_Vendedores = New DataSet

            Dim i As Integer
            Dim J As Integer
            J = 0
            Filtro = ""
            ' Walks every row of the list, so the order of codes in Filtro follows the grid order,
            ' not the order in which rows were clicked.
            For i = 0 To FiltroDataGridView.RowCount - 1
                If FiltroDataGridView.Rows(i).Selected = True Then
                    If Filtro = "" Then
                        ' This branch adds a space after each code and puts "," with no space
                        ' between names. Two rows therefore give 'A1' ,'B2' for the IN list and
                        ' "N1 ,N2 " for the report header. The spaces are harmless inside IN.
                        Filtro = Filtro & Texto_Sql(FiltroDataGridView.Rows(i).Cells(0).Value) & " "
                        Filtro_Nome = Filtro_Nome & FiltroDataGridView.Rows(i).Cells(1).Value.ToString & " "
                    Else
                        Filtro = Filtro & "," & Texto_Sql(FiltroDataGridView.Rows(i).Cells(0).Value) & " "
                        Filtro_Nome = Filtro_Nome & "," & FiltroDataGridView.Rows(i).Cells(1).Value.ToString & " "
                    End If
                End If
            Next i

            ' DOCUMENTO_CB.Vendedor is compared with the list's Codigo column, which
            ' GbConsulta_SelectedIndexChanged loads from FUNCIONARIOS.CodContabilistico for
            ' salespeople with Vendedor = 1.
            Select_VD_Vendedores = New SqlDataAdapter("SELECT 'VD' AS Produto, 'm2' AS Unidade, SUM(dbo.DOCUMENTO_LN.Area) AS Area_Total, SUM(dbo.DOCUMENTO_LN.Preco_Total) AS Preco_Total FROM dbo.DOCUMENTO_LN INNER JOIN " & _
                                                    " dbo.DOCUMENTO_CB ON dbo.DOCUMENTO_LN.Codigo = dbo.DOCUMENTO_CB.Codigo_Auto" & _
                                                    " WHERE (dbo.DOCUMENTO_LN.TpProd = 'VD') AND (dbo.DOCUMENTO_LN.Codigo IN " & _
                                                    " (SELECT Codigo_Auto" & _
                                                    " FROM dbo.DOCUMENTO_CB AS DOCUMENTO_CB_1" & _
                                                    " WHERE (InvoiceStatus <> 'A') AND (Tipo_Doc IN ('1', '13')))) AND (dbo.DOCUMENTO_CB.DataEmissao >= CONVERT(DATETIME, '" & Me.DtpData_Inicio.Text & "', 105" & _
                                                    ") AND dbo.DOCUMENTO_CB.DataEmissao <= CONVERT(DATETIME, '" & Me.DtpData_Fim.Text & "', 105)) " & _
                                                    "and dbo.DOCUMENTO_CB.Vendedor IN(" & Filtro & ") ", _SQLCon)
            ' Vendedor IN(...) compares DOCUMENTO_CB.Vendedor with the quoted CodContabilistico
            ' codes taken from the list. A numeric column is compared through SQL Server's
            ' implicit conversion of the quoted values.
            Select_VS_Vendedores = New SqlDataAdapter("SELECT 'VS' AS Produto, 'm2' AS Unidade, SUM(dbo.DOCUMENTO_LN.Area) AS Area_Total, SUM(dbo.DOCUMENTO_LN.Preco_Total) AS Preco_Total FROM dbo.DOCUMENTO_LN INNER JOIN " & _
                                                    " dbo.DOCUMENTO_CB ON dbo.DOCUMENTO_LN.Codigo = dbo.DOCUMENTO_CB.Codigo_Auto" & _
                                                    " WHERE (dbo.DOCUMENTO_LN.TpProd = 'VS') AND (dbo.DOCUMENTO_LN.Codigo IN " & _
                                                    " (SELECT Codigo_Auto" & _
                                                    " FROM dbo.DOCUMENTO_CB AS DOCUMENTO_CB_1" & _
                                                    " WHERE (InvoiceStatus <> 'A') AND (Tipo_Doc IN ('1', '13')))) AND (dbo.DOCUMENTO_CB.DataEmissao >= CONVERT(DATETIME, '" & Me.DtpData_Inicio.Text & "', 105" & _
                                                    ") AND dbo.DOCUMENTO_CB.DataEmissao <= CONVERT(DATETIME, '" & Me.DtpData_Fim.Text & "', 105)) " & _
                                                    "and dbo.DOCUMENTO_CB.Vendedor IN(" & Filtro & ") ", _SQLCon)
            Select_VT_Vendedores = New SqlDataAdapter("SELECT 'VT' AS Produto, 'm2' AS Unidade, SUM(dbo.DOCUMENTO_LN.Area) AS Area_Total, SUM(dbo.DOCUMENTO_LN.Preco_Total) AS Preco_Total FROM dbo.DOCUMENTO_LN INNER JOIN " & _
                                                    " dbo.DOCUMENTO_CB ON dbo.DOCUMENTO_LN.Codigo = dbo.DOCUMENTO_CB.Codigo_Auto" & _
                                                    " WHERE (dbo.DOCUMENTO_LN.TpProd = 'VT') AND (dbo.DOCUMENTO_LN.Codigo IN " & _
                                                    " (SELECT Codigo_Auto" & _
                                                    " FROM dbo.DOCUMENTO_CB AS DOCUMENTO_CB_1" & _
                                                    " WHERE (InvoiceStatus <> 'A') AND (Tipo_Doc IN ('1', '13')))) AND (dbo.DOCUMENTO_CB.DataEmissao >= CONVERT(DATETIME, '" & Me.DtpData_Inicio.Text & "', 105" & _
                                                    ") AND dbo.DOCUMENTO_CB.DataEmissao <= CONVERT(DATETIME, '" & Me.DtpData_Fim.Text & "', 105)) " & _
                                                    "and dbo.DOCUMENTO_CB.Vendedor IN(" & Filtro & ") ", _SQLCon)
            ' Accessories in this mode again sum Quantidade under the name Area_Total and carry
            ' the unit text 'UN' for the printout.
            Select_PC_Vendedores = New SqlDataAdapter("SELECT 'PC' AS Produto, 'UN' AS Unidade, SUM(dbo.DOCUMENTO_LN.Quantidade) AS Area_Total, SUM(dbo.DOCUMENTO_LN.Preco_Total) AS Preco_Total FROM dbo.DOCUMENTO_LN INNER JOIN " & _
                                                    " dbo.DOCUMENTO_CB ON dbo.DOCUMENTO_LN.Codigo = dbo.DOCUMENTO_CB.Codigo_Auto" & _
                                                    " WHERE (dbo.DOCUMENTO_LN.TpProd = 'PC') AND (dbo.DOCUMENTO_LN.Codigo IN " & _
                                                    " (SELECT Codigo_Auto" & _
                                                    " FROM dbo.DOCUMENTO_CB AS DOCUMENTO_CB_1" & _
                                                    " WHERE (InvoiceStatus <> 'A') AND (Tipo_Doc IN ('1', '13')))) AND (dbo.DOCUMENTO_CB.DataEmissao >= CONVERT(DATETIME, '" & Me.DtpData_Inicio.Text & "', 105" & _
                                                    ") AND dbo.DOCUMENTO_CB.DataEmissao <= CONVERT(DATETIME, '" & Me.DtpData_Fim.Text & "', 105)) " & _
                                                    "and dbo.DOCUMENTO_CB.Vendedor IN(" & Filtro & ") ", _SQLCon)

            ' The report text for this mode repeats the adapter SQL with the same Filtro, so the
            ' listing totals the same salespeople as the grid.
            If Me.chkVD.CheckState = CheckState.Checked Then
                Select_Por_Data = Select_Por_Data & " SELECT 'VD' AS Produto, 'm2' AS Unidade, SUM(dbo.DOCUMENTO_LN.Area) AS Area_Total, SUM(dbo.DOCUMENTO_LN.Preco_Total) AS Preco_Total FROM dbo.DOCUMENTO_LN INNER JOIN " & _
                                                    " dbo.DOCUMENTO_CB ON dbo.DOCUMENTO_LN.Codigo = dbo.DOCUMENTO_CB.Codigo_Auto" & _
                                                    " WHERE (dbo.DOCUMENTO_LN.TpProd = 'VD') AND (dbo.DOCUMENTO_LN.Codigo IN " & _
                                                    " (SELECT Codigo_Auto" & _
                                                    " FROM dbo.DOCUMENTO_CB AS DOCUMENTO_CB_1" & _
                                                    " WHERE (InvoiceStatus <> 'A') AND (Tipo_Doc IN ('1', '13')))) AND (dbo.DOCUMENTO_CB.DataEmissao >= CONVERT(DATETIME, '" & Me.DtpData_Inicio.Text & "', 105" & _
                                                    ") AND dbo.DOCUMENTO_CB.DataEmissao <= CONVERT(DATETIME, '" & Me.DtpData_Fim.Text & "', 105)) " & _
                                                    "and dbo.DOCUMENTO_CB.Vendedor IN(" & Filtro & ") "
            End If
            If Me.chkVS.CheckState = CheckState.Checked Then
                If Me.chkVD.CheckState = CheckState.Checked Then
                    Select_Por_Data = Select_Por_Data & " UNION ALL "
                End If
                Select_Por_Data = Select_Por_Data & " SELECT 'VS' AS Produto, 'm2' AS Unidade, SUM(dbo.DOCUMENTO_LN.Area) AS Area_Total, SUM(dbo.DOCUMENTO_LN.Preco_Total) AS Preco_Total FROM dbo.DOCUMENTO_LN INNER JOIN " & _
                                                    " dbo.DOCUMENTO_CB ON dbo.DOCUMENTO_LN.Codigo = dbo.DOCUMENTO_CB.Codigo_Auto" & _
                                                    " WHERE (dbo.DOCUMENTO_LN.TpProd = 'VS') AND (dbo.DOCUMENTO_LN.Codigo IN " & _
                                                    " (SELECT Codigo_Auto" & _
                                                    " FROM dbo.DOCUMENTO_CB AS DOCUMENTO_CB_1" & _
                                                    " WHERE (InvoiceStatus <> 'A') AND (Tipo_Doc IN ('1', '13')))) AND (dbo.DOCUMENTO_CB.DataEmissao >= CONVERT(DATETIME, '" & Me.DtpData_Inicio.Text & "', 105" & _
                                                    ") AND dbo.DOCUMENTO_CB.DataEmissao <= CONVERT(DATETIME, '" & Me.DtpData_Fim.Text & "', 105)) " & _
                                                    "and dbo.DOCUMENTO_CB.Vendedor IN(" & Filtro & ") "
            End If
            If Me.chkVT.CheckState = CheckState.Checked Then
                If Me.chkVS.CheckState = CheckState.Checked Or Me.chkVD.CheckState = CheckState.Checked Then
                    Select_Por_Data = Select_Por_Data & " UNION ALL "
                End If
                Select_Por_Data = Select_Por_Data & " SELECT 'VT' AS Produto, 'm2' AS Unidade, SUM(dbo.DOCUMENTO_LN.Area) AS Area_Total, SUM(dbo.DOCUMENTO_LN.Preco_Total) AS Preco_Total FROM dbo.DOCUMENTO_LN INNER JOIN " & _
                                                    " dbo.DOCUMENTO_CB ON dbo.DOCUMENTO_LN.Codigo = dbo.DOCUMENTO_CB.Codigo_Auto" & _
                                                    " WHERE (dbo.DOCUMENTO_LN.TpProd = 'VT') AND (dbo.DOCUMENTO_LN.Codigo IN " & _
                                                    " (SELECT Codigo_Auto" & _
                                                    " FROM dbo.DOCUMENTO_CB AS DOCUMENTO_CB_1" & _
                                                    " WHERE (InvoiceStatus <> 'A') AND (Tipo_Doc IN ('1', '13')))) AND (dbo.DOCUMENTO_CB.DataEmissao >= CONVERT(DATETIME, '" & Me.DtpData_Inicio.Text & "', 105" & _
                                                    ") AND dbo.DOCUMENTO_CB.DataEmissao <= CONVERT(DATETIME, '" & Me.DtpData_Fim.Text & "', 105)) " & _
                                                    "and dbo.DOCUMENTO_CB.Vendedor IN(" & Filtro & ") "
            End If
            If Me.chkPC.CheckState = CheckState.Checked Then
                If Me.chkVS.CheckState = CheckState.Checked Or Me.chkVD.CheckState = CheckState.Checked Or Me.chkVT.CheckState = CheckState.Checked Then
                    Select_Por_Data = Select_Por_Data & " UNION ALL "
                End If
                Select_Por_Data = Select_Por_Data & " SELECT 'PC' AS Produto, 'UN' AS Unidade, SUM(dbo.DOCUMENTO_LN.Quantidade) AS Area_Total, SUM(dbo.DOCUMENTO_LN.Preco_Total) AS Preco_Total FROM dbo.DOCUMENTO_LN INNER JOIN " & _
                                                    " dbo.DOCUMENTO_CB ON dbo.DOCUMENTO_LN.Codigo = dbo.DOCUMENTO_CB.Codigo_Auto" & _
                                                    " WHERE (dbo.DOCUMENTO_LN.TpProd = 'PC') AND (dbo.DOCUMENTO_LN.Codigo IN " & _
                                                    " (SELECT Codigo_Auto" & _
                                                    " FROM dbo.DOCUMENTO_CB AS DOCUMENTO_CB_1" & _
                                                    " WHERE (InvoiceStatus <> 'A') AND (Tipo_Doc IN ('1', '13')))) AND (dbo.DOCUMENTO_CB.DataEmissao >= CONVERT(DATETIME, '" & Me.DtpData_Inicio.Text & "', 105" & _
                                                    ") AND dbo.DOCUMENTO_CB.DataEmissao <= CONVERT(DATETIME, '" & Me.DtpData_Fim.Text & "', 105)) " & _
                                                    "and dbo.DOCUMENTO_CB.Vendedor IN(" & Filtro & ") "
            End If
            ResumoVendasDataGridView.Columns.Clear()

            ' Runs whatever the VD box says, as in the other modes. An empty Filtro makes this
            ' Fill throw.
            Select_VD_Vendedores.Fill(VD_Vendedores, "DOCUMENTO_LN")
            Me.ResumoVendasDataGridView.DataSource = VD_Vendedores.Tables("documento_ln")
            J = 0
            If Me.chkVD.CheckState = CheckState.Checked Then
                Total_Consulta(J).Produto = "VD"
                Total_Consulta(J).Unidade = "m2"
                Try
                    Total_Consulta(J).Quantidade = CType(ResumoVendasDataGridView.Rows(0).Cells(2).Value, String)
                    Total_Consulta(J).Valor_vendas = CType(ResumoVendasDataGridView.Rows(0).Cells(3).Value, String)
                Catch ex As Exception
                    Total_Consulta(J).Quantidade = CType(0, String)
                    Total_Consulta(J).Valor_vendas = CType(0, String)
                End Try
                J = J + 1
            End If


            If Me.chkVS.CheckState = CheckState.Checked Then
                Select_VS_Vendedores.Fill(VS_Vendedores, "DOCUMENTO_LN")
                Me.ResumoVendasDataGridView.DataSource = VS_Vendedores.Tables("documento_ln")
                Total_Consulta(J).Produto = "VS"
                Total_Consulta(J).Unidade = "m2"
                Try
                    Total_Consulta(J).Quantidade = CType(ResumoVendasDataGridView.Rows(0).Cells(2).Value, String)
                    Total_Consulta(J).Valor_vendas = CType(ResumoVendasDataGridView.Rows(0).Cells(3).Value, String)
                Catch ex As Exception
                    Total_Consulta(J).Quantidade = CType(0, String)
                    Total_Consulta(J).Valor_vendas = CType(0, String)
                End Try
                J = J + 1
            End If

            If Me.chkVT.CheckState = CheckState.Checked Then
                Select_VT_Vendedores.Fill(VT_Vendedores, "DOCUMENTO_LN")
                Me.ResumoVendasDataGridView.DataSource = VT_Vendedores.Tables("documento_ln")
                Total_Consulta(J).Produto = "VT"
                Total_Consulta(J).Unidade = "m2"
                Try
                    Total_Consulta(J).Quantidade = CType(ResumoVendasDataGridView.Rows(0).Cells(2).Value, String)
                    Total_Consulta(J).Valor_vendas = CType(ResumoVendasDataGridView.Rows(0).Cells(3).Value, String)
                Catch ex As Exception
                    Total_Consulta(J).Quantidade = CType(0, String)
                    Total_Consulta(J).Valor_vendas = CType(0, String)
                End Try
                J = J + 1
            End If

            If Me.chkPC.CheckState = CheckState.Checked Then
                Select_PC_Vendedores.Fill(PC_Vendedores, "DOCUMENTO_LN")
                Me.ResumoVendasDataGridView.DataSource = PC_Vendedores.Tables("documento_ln")
                Total_Consulta(J).Produto = "Acessórios"
                Total_Consulta(J).Unidade = "Unidades"
                Try
                    Total_Consulta(J).Quantidade = CType(ResumoVendasDataGridView.Rows(0).Cells(2).Value, String)
                    Total_Consulta(J).Valor_vendas = CType(ResumoVendasDataGridView.Rows(0).Cells(3).Value, String)
                Catch ex As Exception
                    Total_Consulta(J).Quantidade = CType(0, String)
                    Total_Consulta(J).Valor_vendas = CType(0, String)
                End Try
                J = J + 1
            End If
            Me.ResumoVendasDataGridView.DataSource = Nothing
            ResumoVendasDataGridView.Columns.Clear()
            ResumoVendasDataGridView.Columns.Add("Produto", "Produto")
            ResumoVendasDataGridView.Columns.Add("Unidade", "Unidade")
            ResumoVendasDataGridView.Columns.Add("Quantidade", "Quantidade")
            ResumoVendasDataGridView.Columns.Add("Valor_vendas", "Valor vendas")
            For i = 0 To J - 1
                ResumoVendasDataGridView.Rows.Add()
                ResumoVendasDataGridView.Rows(i).Cells(0).Value = Total_Consulta(i).Produto
                ResumoVendasDataGridView.Rows(i).Cells(1).Value = Total_Consulta(i).Unidade
                ResumoVendasDataGridView.Rows(i).Cells(2).Value = Total_Consulta(i).Quantidade
                ResumoVendasDataGridView.Rows(i).Cells(3).Value = Total_Consulta(i).Valor_vendas
            Next i
        End If
        '----------------------------------------------------
        'POR ZONA
        '----------------------------------------------------
        If GbConsulta.Text = "Por Zona" Then
            ' Fresh DataSets for the zone mode.
            VD_Zona = New DataSet
            VS_Zona = New DataSet
            VT_Zona = New DataSet
            PC_Zona = New DataSet

            Dim i As Integer
            Dim J As Integer
            J = 0
            Filtro = ""
            For i = 0 To FiltroDataGridView.RowCount - 1
                If FiltroDataGridView.Rows(i).Selected = True Then
                    If Filtro = "" Then
                        ' Zone codes are quoted with Texto_Sql and listed in the same 'A','B' form
                        ' as customer codes.
                        Filtro = Filtro & Texto_Sql(FiltroDataGridView.Rows(i).Cells(0).Value)
                        Filtro_Nome = Filtro_Nome & FiltroDataGridView.Rows(i).Cells(1).Value.ToString
                    Else
                        Filtro = Filtro & "," & Texto_Sql(FiltroDataGridView.Rows(i).Cells(0).Value)
                        Filtro_Nome = Filtro_Nome & ", " & FiltroDataGridView.Rows(i).Cells(1).Value.ToString
                    End If
                End If
            Next i

            ' The zone filter goes through customers. A document counts when its Cod_Cliente
            ' equals the CODIGO_MANUAL of a customer whose ZONA_CLIENTE is one of the selected
            ' zone codes. Customers with a NULL ZONA_CLIENTE never match, and a selected zone with
            ' no customers adds nothing.
            Select_VD_Zona = New SqlDataAdapter("SELECT 'VD' AS Produto, 'm2' AS Unidade, SUM(dbo.DOCUMENTO_LN.Area) AS Area_Total, SUM(dbo.DOCUMENTO_LN.Preco_Total) AS Preco_Total FROM dbo.DOCUMENTO_LN INNER JOIN " & _
                                                    " dbo.DOCUMENTO_CB ON dbo.DOCUMENTO_LN.Codigo = dbo.DOCUMENTO_CB.Codigo_Auto" & _
                                                    " WHERE (dbo.DOCUMENTO_LN.TpProd = 'VD') AND (dbo.DOCUMENTO_LN.Codigo IN " & _
                                                    " (SELECT Codigo_Auto" & _
                                                    " FROM dbo.DOCUMENTO_CB AS DOCUMENTO_CB_1" & _
                                                    " WHERE (InvoiceStatus <> 'A') AND (Tipo_Doc IN ('1', '13')))) AND (dbo.DOCUMENTO_CB.DataEmissao >= CONVERT(DATETIME, '" & Me.DtpData_Inicio.Text & "', 105" & _
                                                    ") AND dbo.DOCUMENTO_CB.DataEmissao <= CONVERT(DATETIME, '" & Me.DtpData_Fim.Text & "', 105)) " & _
                                                    "and (DOCUMENTO_CB.Cod_Cliente IN (SELECT CODIGO_MANUAL FROM CLIENTES WHERE ZONA_CLIENTE IN (" & Filtro & ")))", _SQLCon)
            ' IN tests only membership. A customer code that appears several times in CLIENTES, or
            ' that belongs to more than one selected zone, does not multiply the sums.
            Select_VS_Zona = New SqlDataAdapter("SELECT 'VS' AS Produto, 'm2' AS Unidade, SUM(dbo.DOCUMENTO_LN.Area) AS Area_Total, SUM(dbo.DOCUMENTO_LN.Preco_Total) AS Preco_Total FROM dbo.DOCUMENTO_LN INNER JOIN " & _
                                                    " dbo.DOCUMENTO_CB ON dbo.DOCUMENTO_LN.Codigo = dbo.DOCUMENTO_CB.Codigo_Auto" & _
                                                    " WHERE (dbo.DOCUMENTO_LN.TpProd = 'VS') AND (dbo.DOCUMENTO_LN.Codigo IN " & _
                                                    " (SELECT Codigo_Auto" & _
                                                    " FROM dbo.DOCUMENTO_CB AS DOCUMENTO_CB_1" & _
                                                    " WHERE (InvoiceStatus <> 'A') AND (Tipo_Doc IN ('1', '13')))) AND (dbo.DOCUMENTO_CB.DataEmissao >= CONVERT(DATETIME, '" & Me.DtpData_Inicio.Text & "', 105" & _
                                                    ") AND dbo.DOCUMENTO_CB.DataEmissao <= CONVERT(DATETIME, '" & Me.DtpData_Fim.Text & "', 105)) " & _
                                                    "and (DOCUMENTO_CB.Cod_Cliente IN (SELECT CODIGO_MANUAL FROM CLIENTES WHERE ZONA_CLIENTE IN (" & Filtro & ")))", _SQLCon)
            ' Same filter through CLIENTES.ZONA_CLIENTE, with TpProd 'VT'.
            Select_VT_Zona = New SqlDataAdapter("SELECT 'VT' AS Produto, 'm2' AS Unidade, SUM(dbo.DOCUMENTO_LN.Area) AS Area_Total, SUM(dbo.DOCUMENTO_LN.Preco_Total) AS Preco_Total FROM dbo.DOCUMENTO_LN INNER JOIN " & _
                                                    " dbo.DOCUMENTO_CB ON dbo.DOCUMENTO_LN.Codigo = dbo.DOCUMENTO_CB.Codigo_Auto" & _
                                                    " WHERE (dbo.DOCUMENTO_LN.TpProd = 'VT') AND (dbo.DOCUMENTO_LN.Codigo IN " & _
                                                    " (SELECT Codigo_Auto" & _
                                                    " FROM dbo.DOCUMENTO_CB AS DOCUMENTO_CB_1" & _
                                                    " WHERE (InvoiceStatus <> 'A') AND (Tipo_Doc IN ('1', '13')))) AND (dbo.DOCUMENTO_CB.DataEmissao >= CONVERT(DATETIME, '" & Me.DtpData_Inicio.Text & "', 105" & _
                                                    ") AND dbo.DOCUMENTO_CB.DataEmissao <= CONVERT(DATETIME, '" & Me.DtpData_Fim.Text & "', 105)) " & _
                                                    "and (DOCUMENTO_CB.Cod_Cliente IN (SELECT CODIGO_MANUAL FROM CLIENTES WHERE ZONA_CLIENTE IN (" & Filtro & ")))", _SQLCon)
            ' Accessory quantities for the zone filter, summed as Quantidade under the name
            ' Area_Total.
            Select_PC_Zona = New SqlDataAdapter("SELECT 'PC' AS Produto, 'UN' AS Unidade, SUM(dbo.DOCUMENTO_LN.Quantidade) AS Area_Total, SUM(dbo.DOCUMENTO_LN.Preco_Total) AS Preco_Total FROM dbo.DOCUMENTO_LN INNER JOIN " & _
                                                    " dbo.DOCUMENTO_CB ON dbo.DOCUMENTO_LN.Codigo = dbo.DOCUMENTO_CB.Codigo_Auto" & _
                                                    " WHERE (dbo.DOCUMENTO_LN.TpProd = 'PC') AND (dbo.DOCUMENTO_LN.Codigo IN " & _
                                                    " (SELECT Codigo_Auto" & _
                                                    " FROM dbo.DOCUMENTO_CB AS DOCUMENTO_CB_1" & _
                                                    " WHERE (InvoiceStatus <> 'A') AND (Tipo_Doc IN ('1', '13')))) AND (dbo.DOCUMENTO_CB.DataEmissao >= CONVERT(DATETIME, '" & Me.DtpData_Inicio.Text & "', 105" & _
                                                    ") AND dbo.DOCUMENTO_CB.DataEmissao <= CONVERT(DATETIME, '" & Me.DtpData_Fim.Text & "', 105)) " & _
                                                    "and (DOCUMENTO_CB.Cod_Cliente IN (SELECT CODIGO_MANUAL FROM CLIENTES WHERE ZONA_CLIENTE IN (" & Filtro & "))) ", _SQLCon)

            ' Report text for the zone mode, carrying the same nested CLIENTES subquery as the
            ' adapter.
            If Me.chkVD.CheckState = CheckState.Checked Then
                Select_Por_Data = Select_Por_Data & " SELECT 'VD' AS Produto, 'm2' AS Unidade, SUM(dbo.DOCUMENTO_LN.Area) AS Area_Total, SUM(dbo.DOCUMENTO_LN.Preco_Total) AS Preco_Total FROM dbo.DOCUMENTO_LN INNER JOIN " & _
                                                    " dbo.DOCUMENTO_CB ON dbo.DOCUMENTO_LN.Codigo = dbo.DOCUMENTO_CB.Codigo_Auto" & _
                                                    " WHERE (dbo.DOCUMENTO_LN.TpProd = 'VD') AND (dbo.DOCUMENTO_LN.Codigo IN " & _
                                                    " (SELECT Codigo_Auto" & _
                                                    " FROM dbo.DOCUMENTO_CB AS DOCUMENTO_CB_1" & _
                                                    " WHERE (InvoiceStatus <> 'A') AND (Tipo_Doc IN ('1', '13')))) AND (dbo.DOCUMENTO_CB.DataEmissao >= CONVERT(DATETIME, '" & Me.DtpData_Inicio.Text & "', 105" & _
                                                    ") AND dbo.DOCUMENTO_CB.DataEmissao <= CONVERT(DATETIME, '" & Me.DtpData_Fim.Text & "', 105)) " & _
                                                    "and (DOCUMENTO_CB.Cod_Cliente IN (SELECT CODIGO_MANUAL FROM CLIENTES WHERE ZONA_CLIENTE IN (" & Filtro & ")))"
            End If
            If Me.chkVS.CheckState = CheckState.Checked Then
                If Me.chkVD.CheckState = CheckState.Checked Then
                    Select_Por_Data = Select_Por_Data & " UNION ALL "
                End If
                Select_Por_Data = Select_Por_Data & "SELECT 'VS' AS Produto, 'm2' AS Unidade, SUM(dbo.DOCUMENTO_LN.Area) AS Area_Total, SUM(dbo.DOCUMENTO_LN.Preco_Total) AS Preco_Total FROM dbo.DOCUMENTO_LN INNER JOIN " & _
                                                    " dbo.DOCUMENTO_CB ON dbo.DOCUMENTO_LN.Codigo = dbo.DOCUMENTO_CB.Codigo_Auto" & _
                                                    " WHERE (dbo.DOCUMENTO_LN.TpProd = 'VS') AND (dbo.DOCUMENTO_LN.Codigo IN " & _
                                                    " (SELECT Codigo_Auto" & _
                                                    " FROM dbo.DOCUMENTO_CB AS DOCUMENTO_CB_1" & _
                                                    " WHERE (InvoiceStatus <> 'A') AND (Tipo_Doc IN ('1', '13')))) AND (dbo.DOCUMENTO_CB.DataEmissao >= CONVERT(DATETIME, '" & Me.DtpData_Inicio.Text & "', 105" & _
                                                    ") AND dbo.DOCUMENTO_CB.DataEmissao <= CONVERT(DATETIME, '" & Me.DtpData_Fim.Text & "', 105)) " & _
                                                    "and (DOCUMENTO_CB.Cod_Cliente IN (SELECT CODIGO_MANUAL FROM CLIENTES WHERE ZONA_CLIENTE IN (" & Filtro & "))) "
            End If
            If Me.chkVT.CheckState = CheckState.Checked Then
                If Me.chkVS.CheckState = CheckState.Checked Or Me.chkVD.CheckState = CheckState.Checked Then
                    Select_Por_Data = Select_Por_Data & " UNION ALL "
                End If
                Select_Por_Data = Select_Por_Data & " SELECT 'VT' AS Produto, 'm2' AS Unidade, SUM(dbo.DOCUMENTO_LN.Area) AS Area_Total, SUM(dbo.DOCUMENTO_LN.Preco_Total) AS Preco_Total FROM dbo.DOCUMENTO_LN INNER JOIN " & _
                                                    " dbo.DOCUMENTO_CB ON dbo.DOCUMENTO_LN.Codigo = dbo.DOCUMENTO_CB.Codigo_Auto" & _
                                                    " WHERE (dbo.DOCUMENTO_LN.TpProd = 'VT') AND (dbo.DOCUMENTO_LN.Codigo IN " & _
                                                    " (SELECT Codigo_Auto" & _
                                                    " FROM dbo.DOCUMENTO_CB AS DOCUMENTO_CB_1" & _
                                                    " WHERE (InvoiceStatus <> 'A') AND (Tipo_Doc IN ('1', '13')))) AND (dbo.DOCUMENTO_CB.DataEmissao >= CONVERT(DATETIME, '" & Me.DtpData_Inicio.Text & "', 105" & _
                                                    ") AND dbo.DOCUMENTO_CB.DataEmissao <= CONVERT(DATETIME, '" & Me.DtpData_Fim.Text & "', 105)) " & _
                                                    "and (DOCUMENTO_CB.Cod_Cliente IN (SELECT CODIGO_MANUAL FROM CLIENTES WHERE ZONA_CLIENTE IN (" & Filtro & "))) "
            End If
            If Me.chkPC.CheckState = CheckState.Checked Then
                If Me.chkVS.CheckState = CheckState.Checked Or Me.chkVD.CheckState = CheckState.Checked Or Me.chkVT.CheckState = CheckState.Checked Then
                    Select_Por_Data = Select_Por_Data & " UNION ALL "
                End If
                Select_Por_Data = Select_Por_Data & " SELECT 'PC' AS Produto, 'UN' AS Unidade, SUM(dbo.DOCUMENTO_LN.Quantidade) AS Area_Total, SUM(dbo.DOCUMENTO_LN.Preco_Total) AS Preco_Total FROM dbo.DOCUMENTO_LN INNER JOIN " & _
                                                    " dbo.DOCUMENTO_CB ON dbo.DOCUMENTO_LN.Codigo = dbo.DOCUMENTO_CB.Codigo_Auto" & _
                                                    " WHERE (dbo.DOCUMENTO_LN.TpProd = 'PC') AND (dbo.DOCUMENTO_LN.Codigo IN " & _
                                                    " (SELECT Codigo_Auto" & _
                                                    " FROM dbo.DOCUMENTO_CB AS DOCUMENTO_CB_1" & _
                                                    " WHERE (InvoiceStatus <> 'A') AND (Tipo_Doc IN ('1', '13')))) AND (dbo.DOCUMENTO_CB.DataEmissao >= CONVERT(DATETIME, '" & Me.DtpData_Inicio.Text & "', 105" & _
                                                    ") AND dbo.DOCUMENTO_CB.DataEmissao <= CONVERT(DATETIME, '" & Me.DtpData_Fim.Text & "', 105)) " & _
                                                    "and (DOCUMENTO_CB.Cod_Cliente IN (SELECT CODIGO_MANUAL FROM CLIENTES WHERE ZONA_CLIENTE IN (" & Filtro & "))) "
            End If

            ResumoVendasDataGridView.Columns.Clear()

            ' Runs regardless of the VD box. An empty zone selection gives ZONA_CLIENTE IN (), and
            ' SQL Server rejects that here.
            Select_VD_Zona.Fill(VD_Zona, "DOCUMENTO_LN")
            Me.ResumoVendasDataGridView.DataSource = VD_Zona.Tables("documento_ln")
            J = 0
            If Me.chkVD.CheckState = CheckState.Checked Then
                Total_Consulta(J).Produto = "VD"
                Total_Consulta(J).Unidade = "m2"
                Try
                    Total_Consulta(J).Quantidade = CType(ResumoVendasDataGridView.Rows(0).Cells(2).Value, String)
                    Total_Consulta(J).Valor_vendas = CType(ResumoVendasDataGridView.Rows(0).Cells(3).Value, String)
                Catch ex As Exception
                    Total_Consulta(J).Quantidade = CType(0, String)
                    Total_Consulta(J).Valor_vendas = CType(0, String)
                End Try
                J = J + 1
            End If


            If Me.chkVS.CheckState = CheckState.Checked Then
                Select_VS_Zona.Fill(VS_Zona, "DOCUMENTO_LN")
                Me.ResumoVendasDataGridView.DataSource = VS_Zona.Tables("documento_ln")
                Total_Consulta(J).Produto = "VS"
                Total_Consulta(J).Unidade = "m2"
                Try
                    Total_Consulta(J).Quantidade = CType(ResumoVendasDataGridView.Rows(0).Cells(2).Value, String)
                    Total_Consulta(J).Valor_vendas = CType(ResumoVendasDataGridView.Rows(0).Cells(3).Value, String)
                Catch ex As Exception
                    Total_Consulta(J).Quantidade = CType(0, String)
                    Total_Consulta(J).Valor_vendas = CType(0, String)
                End Try
                J = J + 1
            End If

            If Me.chkVT.CheckState = CheckState.Checked Then
                Select_VT_Zona.Fill(VT_Zona, "DOCUMENTO_LN")
                Me.ResumoVendasDataGridView.DataSource = VT_Zona.Tables("documento_ln")
                Total_Consulta(J).Produto = "VT"
                Total_Consulta(J).Unidade = "m2"
                Try
                    Total_Consulta(J).Quantidade = CType(ResumoVendasDataGridView.Rows(0).Cells(2).Value, String)
                    Total_Consulta(J).Valor_vendas = CType(ResumoVendasDataGridView.Rows(0).Cells(3).Value, String)
                Catch ex As Exception
                    Total_Consulta(J).Quantidade = CType(0, String)
                    Total_Consulta(J).Valor_vendas = CType(0, String)
                End Try
                J = J + 1
            End If

            If Me.chkPC.CheckState = CheckState.Checked Then
                Select_PC_Zona.Fill(PC_Zona, "DOCUMENTO_LN")
                Me.ResumoVendasDataGridView.DataSource = PC_Zona.Tables("documento_ln")
                Total_Consulta(J).Produto = "Acessórios"
                Total_Consulta(J).Unidade = "Unidades"
                Try
                    Total_Consulta(J).Quantidade = CType(ResumoVendasDataGridView.Rows(0).Cells(2).Value, String)
                    Total_Consulta(J).Valor_vendas = CType(ResumoVendasDataGridView.Rows(0).Cells(3).Value, String)
                Catch ex As Exception
                    Total_Consulta(J).Quantidade = CType(0, String)
                    Total_Consulta(J).Valor_vendas = CType(0, String)
                End Try
                J = J + 1
            End If
            ' Unbinding before the unbound rows are added, as in the other modes.
            Me.ResumoVendasDataGridView.DataSource = Nothing
            ResumoVendasDataGridView.Columns.Clear()
            ResumoVendasDataGridView.Columns.Add("Produto", "Produto")
            ResumoVendasDataGridView.Columns.Add("Unidade", "Unidade")
            ResumoVendasDataGridView.Columns.Add("Quantidade", "Quantidade")
            ResumoVendasDataGridView.Columns.Add("Valor_vendas", "Valor vendas")
            For i = 0 To J - 1
                ResumoVendasDataGridView.Rows.Add()
                ResumoVendasDataGridView.Rows(i).Cells(0).Value = Total_Consulta(i).Produto
                ResumoVendasDataGridView.Rows(i).Cells(1).Value = Total_Consulta(i).Unidade
                ResumoVendasDataGridView.Rows(i).Cells(2).Value = Total_Consulta(i).Quantidade
                ResumoVendasDataGridView.Rows(i).Cells(3).Value = Total_Consulta(i).Valor_vendas
            Next i
        End If
        ' Totals come from the grid rows just built, not from the query results. Rows whose
        ' Unidade is exactly "m2" (VD, VS, VT) add their quantity to Valor_aux, which feeds Txtm2.
        ' All other rows add to Quantidade_aux, which feeds TxtUn, and every row adds its value to
        ' Valor_total. Example: VD 120.5 m2 for 3000, VS 80 m2 for 1000 and accessories 15 units
        ' for 200 give Txtm2 200.50, TxtUn 15 and a value total of 4200 in the current currency
        ' format.
        Quantidade_aux = 0
        ' Reset on every call, because these are locals; they only matter once the loop below
        ' starts.
        Valor_aux = 0
        Valor_total = 0
        ' Rows.Count equals J from the branch that ran, because AllowUserToAddRows is off in the
        ' designer and there is no trailing new-row placeholder.
        For n = 0 To Me.ResumoVendasDataGridView.Rows.Count - 1
            ' The cells hold the strings from Total_Consulta, and CType parses them with the
            ' current culture. The round trip only holds while the culture stays the same between
            ' the two conversions.
            If Me.ResumoVendasDataGridView.Rows(n).Cells(1).Value = "m2" Then
                ' The cell value is compared as text with "m2". Only VD, VS and VT carry that
                ' label, so only their quantities reach Valor_aux.
                Valor_aux = Valor_aux + CType(Me.ResumoVendasDataGridView.Rows(n).Cells(2).Value, Double)
            Else
                ' With the labels Actualiza assigns, only the Acessórios row lands here.
                Quantidade_aux = Quantidade_aux + CType(Me.ResumoVendasDataGridView.Rows(n).Cells(2).Value, Double)
            End If
            ' Every row adds its value whatever its unit. A row that fell into the Catch adds 0.
            Valor_total = Valor_total + CType(Me.ResumoVendasDataGridView.Rows(n).Cells(3).Value, Double)
        Next n
        ' "{0:n}" gives two decimals with the current culture's group separator; in en-US, 1234.5
        ' shows as 1,234.50.
        Txtm2.Text = String.Format("{0:n}", Valor_aux)
        ' Rounds half away from zero to two places. 12.125 units show as 12.13, where the default
        ' round-half-to-even would give 12.12.
        TxtUn.Text = Math.Round(Quantidade_aux, 2, MidpointRounding.AwayFromZero).ToString
        ' Currency format of the current culture, so the symbol and separators follow the machine
        ' settings.
        TxtValor_Total.Text = String.Format("{0:c}", Valor_total)
        ' Repaints the rebuilt grid before its column layout is adjusted below.
        ResumoVendasDataGridView.Refresh()
        ' These indexes assume the four unbound columns added by whichever branch ran.
        ResumoVendasDataGridView.Columns(1).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        ' Columns 1 and 2 are set to Fill, so they share whatever width remains in the grid after
        ' the other columns.
        ResumoVendasDataGridView.Columns(2).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        ' Column widths in pixels: 90 for Produto and for the value column, 70 for the two middle
        ' columns.
        ResumoVendasDataGridView.Columns(0).Width = 90
        ResumoVendasDataGridView.Columns(1).Width = 70
        ResumoVendasDataGridView.Columns(2).Width = 70
        ResumoVendasDataGridView.Columns(3).Width = 90
        ResumoVendasDataGridView.Columns(0).DefaultCellStyle.Format = "d"
        ResumoVendasDataGridView.Columns(1).DefaultCellStyle.Format = "C2"
        ResumoVendasDataGridView.Columns(2).DefaultCellStyle.Format = "C2"
        ResumoVendasDataGridView.Columns(3).DefaultCellStyle.Format = "C2"
        ' Text columns are left-aligned and the value column is right-aligned, so the amounts line
        ' up on their last digit.
        ResumoVendasDataGridView.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        ResumoVendasDataGridView.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        ResumoVendasDataGridView.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        ResumoVendasDataGridView.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
    End Sub

    ''' <summary>
    ''' Appends a close entry to the log in the form "user : short date - long time @ form title -
    ''' FECHAR", then repaints Principal.
    ''' </summary>
    Private Sub Intrastat_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - FECHAR")
        Principal.Refresh()
    End Sub

    ''' <summary>
    ''' Starts in the all-sales layout. The width of 737 and the hidden GroupBox2 match what
    ''' GbConsulta_SelectedIndexChanged sets for "Todas as Vendas". CLIENTES is filled first so the
    ''' designer binding of FiltroDataGridView has rows until a mode replaces it. Setting
    ''' SelectedIndex to 0 moves it from -1 and so raises SelectedIndexChanged.
    ''' </summary>
    Private Sub Intrastat_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        Me.WindowState = FormWindowState.Normal
        Principal.Refresh()
        Me.Width = 737
        GroupBox2.Visible = False
        CLIENTESTableAdapter.Fill(BrirobexDataSet.CLIENTES)
        ' Loads the whole DOCUMENTO_CB table into the typed DataSet each time the form opens. The
        ' summary queries in Actualiza read the database through their own adapters, not this
        ' DataSet.
        DOCUMENTO_CBTableAdapter.Fill(BrirobexDataSet.DOCUMENTO_CB)
        GbConsulta.SelectedIndex = 0

    End Sub

    ''' <summary>
    ''' Switches the layout and reloads the pick list for the chosen mode. In the all-sales mode
    ''' GroupBox2 is hidden, and GroupBox1 and GroupBox4 widen to 665 to take its space. In the
    ''' other modes the form grows by 200 to 937 to show the list panel on the right, and the two
    ''' boxes return to 493. The list always loads unfiltered, whatever ToolStripTextBox1 holds.
    ''' </summary>
    Private Sub GbConsulta_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GbConsulta.SelectedIndexChanged
        Dim _SQLCon As SqlConnection
        Dim SQL_CONN As String
        SQL_CONN = My.Settings.BrirobexConnectionString
        ' The connection is created but not opened here; each Fill below opens and closes it.
        _SQLCon = New SqlConnection(SQL_CONN)
        ' Widths are set to fixed values, not changed relative to the current size. Switching
        ' between two filter modes sets 937 again with no visible change, and returning to all
        ' sales always restores 737, whatever size the user dragged the form to.
        If GbConsulta.Text = "Todas as Vendas" Then
            GroupBox2.Visible = False
            GroupBox1.Width = 665
            GroupBox4.Width = 665
            Me.Width = 737
        Else
            GroupBox2.Visible = True
            GroupBox1.Width = 493
            GroupBox4.Width = 493
            Me.Width = 937
        End If

        ' For Todas as Vendas none of the three mode tests matches, so FiltroDataGridView keeps
        ' the DataSource it already had.
        If GbConsulta.Text = "Por Cliente" Then
            Dim Dset As DataSet
            Dim Cmd As SqlDataAdapter

            Dset = New DataSet
            ' FiltroDataGridView has AutoGenerateColumns off, and its two designer columns bind to
            ' the names Codigo and Nome_Cliente. Every list query therefore aliases its columns to
            ' exactly those names, and a column returned under another name stays blank. Actualiza
            ' reads the codes for Filtro from the first of these columns.
            Cmd = New SqlDataAdapter("SELECT Codigo_Manual as Codigo, Nome_Cliente FROM CLIENTES", _SQLCon)
            Select_Por_Cliente = "SELECT Codigo_Manual as Codigo, Nome_Cliente FROM CLIENTES"
            ' Fills a new DataSet each time, so the list never accumulates rows from earlier
            ' loads.
            Cmd.Fill(Dset, "CLIENTES")
            ' Replacing the DataSource discards the previous list and its row selection. Actualiza
            ' only sees rows selected after this point.
            FiltroDataGridView.DataSource = Dset.Tables("CLIENTES")
        End If
        If GbConsulta.Text = "Por Vendedor" Then
            Dim Dset As DataSet
            Dim Cmd As SqlDataAdapter

            Dset = New DataSet
            ' Only rows with Vendedor = 1 are offered, so only those codes can enter Filtro in
            ' this mode.
            Cmd = New SqlDataAdapter("SELECT CodContabilistico as Codigo, Nome  as Nome_Cliente FROM FUNCIONARIOS WHERE (Vendedor = 1)", _SQLCon)
            ' Stored text for the salesperson list, written each time this mode is chosen.
            Select_Por_Vendedor = "SELECT CodContabilistico as Codigo, Nome as Nome_Cliente FROM FUNCIONARIOS WHERE (Vendedor = 1)"
            Cmd.Fill(Dset, "FUNCIONARIOS")
            FiltroDataGridView.DataSource = Dset.Tables("FUNCIONARIOS")
        End If
        If GbConsulta.Text = "Por Zona" Then
            Dim Dset_z As DataSet
            Dim Cmd_z As SqlDataAdapter

            Dset_z = New DataSet
            ' Zone codes listed here are matched against CLIENTES.ZONA_CLIENTE by the zone queries
            ' in Actualiza.
            Cmd_z = New SqlDataAdapter("SELECT Codigo, Descricao as Nome_Cliente FROM ZONAS", _SQLCon)
            ' The zone list text goes into Select_Por_Vendedor, the same field the salesperson
            ' mode uses; there is no separate field for zones.
            Select_Por_Vendedor = "SELECT Codigo, Descricao as Nome_Cliente FROM ZONAS"
            Cmd_z.Fill(Dset_z, "ZONAS")
            FiltroDataGridView.DataSource = Dset_z.Tables("ZONAS")
        End If
    End Sub

    ''' <summary>
    ''' Re-runs the list query on every keystroke. NomeToolStripMenuItem.Checked chooses a search by
    ''' name; otherwise the text is matched against the Codigo column of the table. Each branch
    ''' replaces the list's DataSource, so rows selected before typing are lost from the Filtro that
    ''' Actualiza builds.
    ''' </summary>
    Private Sub ToolStripTextBox1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripTextBox1.TextChanged
        Dim _SQLCon As SqlConnection
        Dim SQL_CONN As String
        SQL_CONN = My.Settings.BrirobexConnectionString
        ' The connection is created unopened, as in GbConsulta_SelectedIndexChanged. Each Fill
        ' opens and closes it.
        _SQLCon = New SqlConnection(SQL_CONN)
        ' The checked menu item picks the search column and the mode caption picks the table. For
        ' Todas as Vendas no inner test matches and no list query runs.
        If NomeToolStripMenuItem.Checked Then
            If GbConsulta.Text = "Por Cliente" Then
                Dim Dset As DataSet
                Dim Cmd As SqlDataAdapter

                Dset = New DataSet
                ' The typed text travels as @Pesquisa, so a quote in it stays part of the value,
                ' but % and _ inside it still act as LIKE wildcards. Empty text gives LIKE '%%',
                ' which matches every row whose searched column is not NULL.
                Cmd = New SqlDataAdapter("SELECT Codigo_Manual as Codigo, Nome_Cliente  FROM CLIENTES where Nome_Cliente like '%' + @Pesquisa + '%' ", _SQLCon)
                ' AddWithValue sends the text as an nvarchar parameter. The '%' + @Pesquisa + '%'
                ' pattern is concatenated on the server, so typing "ana" matches any name
                ' containing "ana".
                Cmd.SelectCommand.Parameters.AddWithValue("@Pesquisa", ToolStripTextBox1.Text)
                ' Record of the customer name search with the typed text placed between the %
                ' signs; the list itself comes from the parameterised adapter above.
                Select_Por_Cliente = "SELECT Codigo_Manual as Codigo, Nome_Cliente  FROM CLIENTES where Nome_Cliente like '%" & ToolStripTextBox1.Text & "%' "
                Cmd.Fill(Dset, "CLIENTES")
                FiltroDataGridView.DataSource = Dset.Tables("CLIENTES")
            End If
            If GbConsulta.Text = "Por Vendedor" Then
                Dim Dset As DataSet
                Dim Cmd As SqlDataAdapter

                Dset = New DataSet
                ' Keeps the Vendedor = 1 condition of the unfiltered list, so a search by name
                ' never offers a code outside that set.
                Cmd = New SqlDataAdapter("SELECT CodContabilistico as Codigo, Nome as Nome_Cliente FROM   FUNCIONARIOS  WHERE  (Vendedor = 1) and  Nome like '%' + @Pesquisa + '%'", _SQLCon)
                Cmd.SelectCommand.Parameters.AddWithValue("@Pesquisa", ToolStripTextBox1.Text)
                Select_Por_Vendedor = "SELECT Codigo, Nome as Nome_Cliente FROM   FUNCIONARIOS  WHERE  (Vendedor = 1) and  Nome like '%" & ToolStripTextBox1.Text & "%'"
                Cmd.Fill(Dset, "FUNCIONARIOS")
                FiltroDataGridView.DataSource = Dset.Tables("FUNCIONARIOS")
            End If
            If GbConsulta.Text = "Por Zona" Then
                Dim Dset_z As DataSet
                Dim Cmd_z As SqlDataAdapter

                Dset_z = New DataSet
                ' Zones are searched by Descricao, the column the list shows under the name
                ' Nome_Cliente.
                Cmd_z = New SqlDataAdapter("SELECT Codigo, Descricao as Nome_Cliente FROM ZONAS WHERE Descricao like '%' + @Pesquisa + '%'", _SQLCon)
                Cmd_z.SelectCommand.Parameters.AddWithValue("@Pesquisa", ToolStripTextBox1.Text)
                Select_Por_Vendedor = "SELECT Codigo, Descricao as Nome_Cliente FROM ZONAS WHERE Descricao like '%" & ToolStripTextBox1.Text & "%'"
                Cmd_z.Fill(Dset_z, "ZONAS")
                FiltroDataGridView.DataSource = Dset_z.Tables("ZONAS")
            End If

        Else
            If GbConsulta.Text = "Por Cliente" Then
                Dim Dset As DataSet
                Dim Cmd As SqlDataAdapter

                Dset = New DataSet
                Cmd = New SqlDataAdapter("SELECT Codigo_Manual as Codigo, Nome_Cliente FROM CLIENTES where Codigo like '%' + @Pesquisa + '%' ", _SQLCon)
                Cmd.SelectCommand.Parameters.AddWithValue("@Pesquisa", ToolStripTextBox1.Text)
                Select_Por_Cliente = "SELECT Codigo_Manual as Codigo, Nome_Cliente FROM CLIENTES where Codigo like '%" & ToolStripTextBox1.Text & "%' "
                Cmd.Fill(Dset, "CLIENTES")
                FiltroDataGridView.DataSource = Dset.Tables("CLIENTES")
            End If
            If GbConsulta.Text = "Por Vendedor" Then
                Dim Dset As DataSet
                Dim Cmd As SqlDataAdapter

                Dset = New DataSet
                ' The code search runs LIKE on CodContabilistico, the column shown as Codigo. LIKE
                ' works on text, so typing 12 matches 12, 112 and 120 alike.
                Cmd = New SqlDataAdapter("SELECT CodContabilistico as Codigo, Nome as Nome_Cliente FROM FUNCIONARIOS WHERE (Vendedor = 1) and  CodContabilistico like '%' + @Pesquisa + '%'", _SQLCon)
                Cmd.SelectCommand.Parameters.AddWithValue("@Pesquisa", ToolStripTextBox1.Text)
                Select_Por_Vendedor = "SELECT Codigo, Nome as Nome_Cliente FROM FUNCIONARIOS  WHERE (Vendedor = 1) and Codigo like '%" & ToolStripTextBox1.Text & "%'"
                Cmd.Fill(Dset, "FUNCIONARIOS")
                FiltroDataGridView.DataSource = Dset.Tables("FUNCIONARIOS")
            End If
            If GbConsulta.Text = "Por Zona" Then
                Dim Dset_z As DataSet
                Dim Cmd_z As SqlDataAdapter

                Dset_z = New DataSet
                ' Zone code search, a substring match on ZONAS.Codigo in the same way as the
                ' salesperson code search.
                Cmd_z = New SqlDataAdapter("SELECT Codigo, Descricao as Nome_Cliente FROM ZONAS WHERE Codigo like '%' + @Pesquisa + '%'", _SQLCon)
                Cmd_z.SelectCommand.Parameters.AddWithValue("@Pesquisa", ToolStripTextBox1.Text)
                Select_Por_Vendedor = "SELECT Codigo, Descricao as Nome_Cliente FROM ZONAS WHERE Codigo like '%" & ToolStripTextBox1.Text & "%'"
                Cmd_z.Fill(Dset_z, "ZONAS")
                FiltroDataGridView.DataSource = Dset_z.Tables("ZONAS")
            End If
        End If

        ' Runs after the search block above. When the box is emptied, the '%%' search runs first
        ' and this unfiltered load then replaces it, which brings back rows whose searched column
        ' is NULL.
        If ToolStripTextBox1.Text = "" Then
            If GbConsulta.Text = "Por Cliente" Then
                Dim Dset As DataSet
                Dim Cmd As SqlDataAdapter

                Dset = New DataSet
                Cmd = New SqlDataAdapter("SELECT Codigo_Manual as Codigo, Nome_Cliente FROM CLIENTES", _SQLCon)
                ' Stored text for the full customer list, written when the search box is emptied.
                Select_Por_Cliente = "SELECT Codigo_Manual as Codigo, Nome_Cliente as Nome FROM CLIENTES"
                Cmd.Fill(Dset, "CLIENTES")
                FiltroDataGridView.DataSource = Dset.Tables("CLIENTES")
            End If
            If GbConsulta.Text = "Por Vendedor" Then
                Dim Dset As DataSet
                Dim Cmd As SqlDataAdapter

                Dset = New DataSet
                Cmd = New SqlDataAdapter("SELECT CodContabilistico as Codigo, Nome as Nome_Cliente FROM FUNCIONARIOS WHERE (Vendedor = 1)", _SQLCon)
                Select_Por_Vendedor = "SELECT Codigo, Nome as Nome_Cliente FROM FUNCIONARIOS WHERE (Vendedor = 1)"
                Cmd.Fill(Dset, "FUNCIONARIOS")
                FiltroDataGridView.DataSource = Dset.Tables("FUNCIONARIOS")
            End If
            If GbConsulta.Text = "Por Zona" Then
                Dim Dset_z As DataSet
                Dim Cmd_z As SqlDataAdapter

                Dset_z = New DataSet
                Cmd_z = New SqlDataAdapter("SELECT Codigo, Descricao as Nome_Cliente FROM ZONAS", _SQLCon)
                Select_Por_Vendedor = "SELECT Codigo, Descricao as Nome_Cliente FROM ZONAS"
                Cmd_z.Fill(Dset_z, "ZONAS")
                FiltroDataGridView.DataSource = Dset_z.Tables("ZONAS")
            End If
        End If
    End Sub

    ''' <summary>
    ''' The two search items act as a radio pair: each click checks one and clears the other, and
    ''' Nome starts checked in the designer. The text already typed is not searched again until it
    ''' changes.
    ''' </summary>
    Private Sub CódigoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CódigoToolStripMenuItem.Click
        CódigoToolStripMenuItem.Checked = True
        NomeToolStripMenuItem.Checked = False
    End Sub

    ''' <summary>
    ''' Counterpart of the Código item; together they keep exactly one search mode checked.
    ''' </summary>
    Private Sub NomeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NomeToolStripMenuItem.Click
        CódigoToolStripMenuItem.Checked = False
        NomeToolStripMenuItem.Checked = True
    End Sub

    ''' <summary>
    ''' Prints the summary with the Listagem_Intrastat.frx template. Actualiza runs first so that
    ''' Select_Por_Data, Filtro_Nome, Txtm2 and TxtUn match the current controls before they are
    ''' copied into the report. An exception from Actualiza, for example with no row selected in a
    ''' filter mode, leaves this handler before any report is loaded.
    ''' </summary>
    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImprimir.Click
        Actualiza()

        ' Created before the mode test. Every Case loads the same template into this one instance.
        Dim Report As New FastReport.Report
        ' Uses the same captions as Actualiza. A caption that matches none of them never gets this
        ' far, because Actualiza has already thrown on the missing grid columns.
        Select Case GbConsulta.Text
            Case "Todas as Vendas"
                Try
                    ' Loads the template from the folder named in My.Settings.Reports and points
                    ' every connection in its dictionary at the application's database, so the
                    ' report reads the same data as the screen. Any failure in this block, not
                    ' only a missing file, shows the not-found message and stops.
                    Report.Load(My.Settings.Reports.ToString & "\Listagem_Intrastat.frx")
                    ' Loops over the connections the template currently has, so a template with
                    ' several connections gets all of them pointed at the same database.
                    For I As Integer = 0 To Report.Dictionary.Connections.Count - 1
                        Report.Dictionary.Connections.Item(I).ConnectionString = My.Settings.BrirobexConnectionString
                    Next I
                Catch ex As Exception
                    ' After the message, Exit Sub skips the remaining steps, so no preview opens
                    ' for this click.
                    BrirobexComponents.MessageBox.Show("Ficheiro de relatório não encontrado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End Try

                Try
                    ' TryCast gives Nothing when the data source or a text object is missing or
                    ' has another type. The member access then throws NullReferenceException,
                    ' which this Catch reports as missing report fields before returning without
                    ' showing the report. ADOQuery1 runs Select_Por_Data, so the listing shows one
                    ' row per checked product. mmVidros and mmAcessorios receive the on-screen
                    ' totals as already formatted text.
                    TryCast(Report.GetDataSource("ADOQuery1"), TableDataSource).SelectCommand = Select_Por_Data
                    ' The header dates are the same picker texts that the queries passed to
                    ' CONVERT, so the printed range always matches the range queried.
                    TryCast(Report.FindObject("mmData"), FastReport.TextObject).Text = "De: " & DtpData_Inicio.Text & "    Até: " & DtpData_Fim.Text
                    ' Fixed header text for the all-sales listing; the filter modes put the mode
                    ' name in this object instead.
                    TryCast(Report.FindObject("mmTipo_Relatorio"), FastReport.TextObject).Text = "Inquérito Mensal à Produção Industrial"
                    ' Writes a single space, overwriting whatever the template holds in mmZona,
                    ' because this mode has no customer, salesperson or zone names to show.
                    TryCast(Report.FindObject("mmZona"), FastReport.TextObject).Text = " "
                    TryCast(Report.FindObject("mmNome_Report"), FastReport.TextObject).Text = "LISTAGEM INTRASTAT"
                    ' Txtm2 holds the n-formatted m2 total and TxtUn the rounded unit total, both
                    ' from the Actualiza call at the top of this handler.
                    TryCast(Report.FindObject("mmVidros"), FastReport.TextObject).Text = Txtm2.Text
                    TryCast(Report.FindObject("mmAcessorios"), FastReport.TextObject).Text = TxtUn.Text
                Catch ex As Exception
                    BrirobexComponents.MessageBox.Show("Campos do relatório não encontrados!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End Try

            ' Same loading steps as the all-sales case; only the header texts written afterwards
            ' differ.
            Case "Por Cliente"

                Try
                    Report.Load(My.Settings.Reports.ToString & "\Listagem_Intrastat.frx")
                    For I As Integer = 0 To Report.Dictionary.Connections.Count - 1
                        Report.Dictionary.Connections.Item(I).ConnectionString = My.Settings.BrirobexConnectionString
                    Next I
                Catch ex As Exception
                    BrirobexComponents.MessageBox.Show("Ficheiro de relatório não encontrado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End Try

                Try
                    ' In this mode Select_Por_Data holds the customer-filtered UNION ALL text,
                    ' with the same IN list the grid used.
                    TryCast(Report.GetDataSource("ADOQuery1"), TableDataSource).SelectCommand = Select_Por_Data
                    ' Same template as the all-sales case; only the header texts change. mmZona
                    ' carries the selected names from Filtro_Nome as built by the Actualiza call
                    ' at the top of this handler.
                    TryCast(Report.FindObject("mmNome_Report"), FastReport.TextObject).Text = "Resumo de Vendas Por Cliente"
                    TryCast(Report.FindObject("mmData"), FastReport.TextObject).Text = "De: " & DtpData_Inicio.Text & "    Até: " & DtpData_Fim.Text
                    TryCast(Report.FindObject("mmTipo_Relatorio"), FastReport.TextObject).Text = "Por Cliente"
                    TryCast(Report.FindObject("mmZona"), FastReport.TextObject).Text = "Cliente :  " & Filtro_Nome
                    TryCast(Report.FindObject("mmVidros"), FastReport.TextObject).Text = Txtm2.Text
                    TryCast(Report.FindObject("mmAcessorios"), FastReport.TextObject).Text = TxtUn.Text

                Catch ex As Exception
                    BrirobexComponents.MessageBox.Show("Campos do relatório não encontrados!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End Try
            Case "Por Vendedor"
                Try
                    Report.Load(My.Settings.Reports.ToString & "\Listagem_Intrastat.frx")
                    For I As Integer = 0 To Report.Dictionary.Connections.Count - 1
                        Report.Dictionary.Connections.Item(I).ConnectionString = My.Settings.BrirobexConnectionString
                    Next I
                Catch ex As Exception
                    BrirobexComponents.MessageBox.Show("Ficheiro de relatório não encontrado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End Try

                Try
                    ' Select_Por_Data carries the Vendedor IN(...) filter built from the rows
                    ' selected at the moment Actualiza ran.
                    TryCast(Report.GetDataSource("ADOQuery1"), TableDataSource).SelectCommand = Select_Por_Data
                    TryCast(Report.FindObject("mmNome_Report"), FastReport.TextObject).Text = "Resumo de Vendas Por Vendedor"
                    TryCast(Report.FindObject("mmData"), FastReport.TextObject).Text = "De: " & DtpData_Inicio.Text & "    Até: " & DtpData_Fim.Text
                    TryCast(Report.FindObject("mmTipo_Relatorio"), FastReport.TextObject).Text = "Por Vendedor"
                    ' Filtro_Nome in this mode carries the trailing spaces and " ," separators
                    ' written by the salesperson loop, and that text is printed as it is.
                    TryCast(Report.FindObject("mmZona"), FastReport.TextObject).Text = "Vendedor :  " & Filtro_Nome
                    TryCast(Report.FindObject("mmVidros"), FastReport.TextObject).Text = Txtm2.Text
                    TryCast(Report.FindObject("mmAcessorios"), FastReport.TextObject).Text = TxtUn.Text

                Catch ex As Exception
                    BrirobexComponents.MessageBox.Show("Campos do relatório não encontrados!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End Try
            Case "Por Zona"
                Try
                    Report.Load(My.Settings.Reports.ToString & "\Listagem_Intrastat.frx")
                    For I As Integer = 0 To Report.Dictionary.Connections.Count - 1
                        Report.Dictionary.Connections.Item(I).ConnectionString = My.Settings.BrirobexConnectionString
                    Next I
                Catch ex As Exception
                    BrirobexComponents.MessageBox.Show("Ficheiro de relatório não encontrado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End Try

                Try
                    ' The zone report query keeps the nested CLIENTES subquery, so the printout
                    ' filters through customers exactly as the screen did.
                    TryCast(Report.GetDataSource("ADOQuery1"), TableDataSource).SelectCommand = Select_Por_Data
                    TryCast(Report.FindObject("mmNome_Report"), FastReport.TextObject).Text = "Resumo de Vendas Por Zona"
                    TryCast(Report.FindObject("mmData"), FastReport.TextObject).Text = "De: " & DtpData_Inicio.Text & "    Até: " & DtpData_Fim.Text
                    TryCast(Report.FindObject("mmTipo_Relatorio"), FastReport.TextObject).Text = "Por Zona"
                    ' The zone descriptions selected in the list, joined with ", ", follow the
                    ' "Zona :" label.
                    TryCast(Report.FindObject("mmZona"), FastReport.TextObject).Text = "Zona :  " & Filtro_Nome
                    TryCast(Report.FindObject("mmVidros"), FastReport.TextObject).Text = Txtm2.Text
                    TryCast(Report.FindObject("mmAcessorios"), FastReport.TextObject).Text = TxtUn.Text

                Catch ex As Exception
                    BrirobexComponents.MessageBox.Show("Campos do relatório não encontrados!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End Try
        End Select

        ' Utils.Config holds FastReport's shared settings, so this preview setting stays in effect
        ' for any later preview in the same process.
        Utils.Config.PreviewSettings.Buttons = 8191
        ' Show prepares the report, which runs ADOQuery1 with the command set above, and then
        ' opens the preview.
        Report.Show()
        ' Releases the report once Show has returned.
        Report.Dispose()

    End Sub


End Class
