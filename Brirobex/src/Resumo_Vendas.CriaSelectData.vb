Partial Class Resumo_Vendas
    Inherits DevComponents.DotNetBar.Office2007Form

    ''' <summary>
    ''' Builds the report query from the four document-type check boxes and the two date pickers.
    ''' Each ElseIf tests all four boxes exactly, so at most one branch runs for any of the sixteen
    ''' combinations, and the order of the branches does not matter. chkFAC selects type '1', chkVD
    ''' '13', chkNTD '10' and chkNTC '11'. Whenever chkNTC is checked together with another box,
    ''' '11' is kept out of Filtrotipodoc. It is fetched instead by a second SELECT, joined with
    ''' UNION ALL, that negates its amounts.
    ''' </summary>
    Private Function Cria_Select_Data()
        ' Sql gets a complete T-SQL statement from at most one branch, and each assigned statement
        ' already ends with ORDER BY NOME,DATAEMISSAO. A caller cannot append further WHERE
        ' conditions to the returned text, because every filter is closed inside its own SELECT
        ' and the sort clause comes last.
        Dim Sql As String = String.Empty
        ' Filtrotipodoc is spliced verbatim between the parentheses of the first SELECT's Tipo_Doc
        ' IN list, so it must be a comma-separated list of quoted codes such as '1','13'. The
        ' second SELECT never reads it and writes IN ('11') itself. For that reason the branch
        ' must choose the list and decide whether to add the UNION ALL together.
        Dim Filtrotipodoc As String = String.Empty
        ' With all four boxes checked, '1', '10' and '13' come through the first SELECT at their
        ' stored sign. '11' comes only through the negated second SELECT, so it must stay out of
        ' this list or those documents would appear twice with opposite signs.
        If chkFAC.Checked = True And chkVD.Checked = True And chkNTC.Checked = True And chkNTD.Checked = True Then
            ' IN matches regardless of order, so '13','1','10' would select the same rows. What
            ' matters is that '11' is absent here while the UNION ALL half below supplies it.
            Filtrotipodoc = "'1','10','13'"
            ' Both SELECTs return the same nine columns in the same order. UNION ALL needs
            ' matching column counts and compatible types, so a column added to one half must be
            ' added to the other, and the result takes its column names from the first half. With
            ' an invoice of 200 and a credit note of 50 for one client, the rows read 200 and -50,
            ' so Valor Total sums to 150. ORDER BY appears only once, at the end, because T-SQL
            ' allows it only after the last member of a union, where it sorts the combined rows.
            Sql = "SELECT TOP (100) PERCENT dbo.TIPOS_DOCUMENTOS.Descricao AS 'Tipo Venda', dbo.TIPOS_DOCUMENTOS.Codigo AS 'TipoDoc', dbo.DOCUMENTO_CB.Codigo, " & _
                " dbo.DOCUMENTO_CB.DataEmissao, dbo.DOCUMENTO_CB.Cod_Cliente AS [Cod. Cliente], dbo.DOCUMENTO_CB.Nome_Cliente AS Nome, " & _
                " dbo.DOCUMENTO_CB.ValorTotal AS Valor, dbo.DOCUMENTO_CB.ValorIva AS Iva, dbo.DOCUMENTO_CB.GrandTotal AS [Valor Total] " & _
                " FROM dbo.DOCUMENTO_CB INNER JOIN " & _
                " dbo.TIPOS_DOCUMENTOS ON dbo.DOCUMENTO_CB.Tipo_Doc = dbo.TIPOS_DOCUMENTOS.Codigo " & _
                " WHERE (dbo.DOCUMENTO_CB.Emitir = 1) AND (dbo.DOCUMENTO_CB.InvoiceStatus <> 'A') AND (dbo.DOCUMENTO_CB.Tipo_Doc IN (" & Filtrotipodoc & ")) AND " & _
                " (dbo.DOCUMENTO_CB.DataEmissao >= CONVERT(SMALLDATETIME, '" & DtpData_Inicio.Text & "', 105) AND dbo.DOCUMENTO_CB.DataEmissao < DATEADD(DAY, 1, CONVERT(SMALLDATETIME, '" & DtpData_Fim.Text & "',   105))) " & _
                " union all SELECT TOP (100) PERCENT dbo.TIPOS_DOCUMENTOS.Descricao AS 'Tipo Venda', dbo.TIPOS_DOCUMENTOS.Codigo AS 'TipoDoc', dbo.DOCUMENTO_CB.Codigo, " & _
                "  dbo.DOCUMENTO_CB.DataEmissao, dbo.DOCUMENTO_CB.Cod_Cliente AS [Cod. Cliente], dbo.DOCUMENTO_CB.Nome_Cliente AS Nome, " & _
                "  dbo.DOCUMENTO_CB.ValorTotal*(-1) AS Valor, dbo.DOCUMENTO_CB.ValorIva*(-1) AS Iva, dbo.DOCUMENTO_CB.GrandTotal*(-1) AS [Valor Total] " & _
                " FROM dbo.DOCUMENTO_CB INNER JOIN " & _
                " dbo.TIPOS_DOCUMENTOS ON dbo.DOCUMENTO_CB.Tipo_Doc = dbo.TIPOS_DOCUMENTOS.Codigo " & _
                " WHERE (dbo.DOCUMENTO_CB.Emitir = 1) AND (dbo.DOCUMENTO_CB.InvoiceStatus <> 'A') AND (dbo.DOCUMENTO_CB.Tipo_Doc IN ('11')) AND " & _
                "  (dbo.DOCUMENTO_CB.DataEmissao >= CONVERT(SMALLDATETIME, '" & DtpData_Inicio.Text & "', 105) AND dbo.DOCUMENTO_CB.DataEmissao < DATEADD(DAY, 1, CONVERT(SMALLDATETIME, '" & DtpData_Fim.Text & "',   105))) ORDER BY NOME,DATAEMISSAO"

        ElseIf chkFAC.Checked = True And chkVD.Checked = False And chkNTC.Checked = False And chkNTD.Checked = False Then

            ' A single type with no credit notes needs no UNION ALL. The one SELECT carries the
            ' ORDER BY itself.
            Filtrotipodoc = "'1'"
            ' CONVERT style 105 reads the picker Text as day-month-year with dashes, so both
            ' pickers must show their dates in that form for the window to be read correctly. The
            ' lower bound is midnight of the start day. The upper bound is "before midnight of the
            ' day after the end day", so every time on the end day counts. For example, with end
            ' day D, a document stamped 18:30 on D is kept, and one stamped 00:00 on D+1 is not.
            ' Equal start and end days select exactly one full day.
            Sql = "SELECT TOP (100) PERCENT dbo.TIPOS_DOCUMENTOS.Descricao AS 'Tipo Venda', dbo.TIPOS_DOCUMENTOS.Codigo AS 'TipoDoc', dbo.DOCUMENTO_CB.Codigo, " & _
                " dbo.DOCUMENTO_CB.DataEmissao, dbo.DOCUMENTO_CB.Cod_Cliente AS [Cod. Cliente], dbo.DOCUMENTO_CB.Nome_Cliente AS Nome, " & _
                " dbo.DOCUMENTO_CB.ValorTotal AS Valor, dbo.DOCUMENTO_CB.ValorIva AS Iva, dbo.DOCUMENTO_CB.GrandTotal AS [Valor Total] " & _
                " FROM dbo.DOCUMENTO_CB INNER JOIN " & _
                " dbo.TIPOS_DOCUMENTOS ON dbo.DOCUMENTO_CB.Tipo_Doc = dbo.TIPOS_DOCUMENTOS.Codigo " & _
                " WHERE (dbo.DOCUMENTO_CB.Emitir = 1) AND (dbo.DOCUMENTO_CB.InvoiceStatus <> 'A') AND (dbo.DOCUMENTO_CB.Tipo_Doc IN (" & Filtrotipodoc & ")) AND " & _
                " (dbo.DOCUMENTO_CB.DataEmissao >= CONVERT(SMALLDATETIME, '" & DtpData_Inicio.Text & "', 105) AND dbo.DOCUMENTO_CB.DataEmissao < DATEADD(DAY, 1, CONVERT(SMALLDATETIME, '" & DtpData_Fim.Text & "',   105))) ORDER BY NOME,DATAEMISSAO"

        ElseIf chkFAC.Checked = False And chkVD.Checked = True And chkNTC.Checked = False And chkNTD.Checked = False Then

            ' Sales receipts alone, a single SELECT at stored sign.
            Filtrotipodoc = "'13'"
            ' Emitir = 1 keeps only rows flagged 1, and InvoiceStatus <> 'A' drops rows with
            ' status 'A'. Under SQL three-valued logic, a row whose InvoiceStatus is NULL also
            ' fails the <> test and is left out. The same two conditions are repeated in every
            ' SELECT of this function, so changing either rule means editing all of them.
            Sql = "SELECT TOP (100) PERCENT dbo.TIPOS_DOCUMENTOS.Descricao AS 'Tipo Venda', dbo.TIPOS_DOCUMENTOS.Codigo AS 'TipoDoc', dbo.DOCUMENTO_CB.Codigo, " & _
                " dbo.DOCUMENTO_CB.DataEmissao, dbo.DOCUMENTO_CB.Cod_Cliente AS [Cod. Cliente], dbo.DOCUMENTO_CB.Nome_Cliente AS Nome, " & _
                " dbo.DOCUMENTO_CB.ValorTotal AS Valor, dbo.DOCUMENTO_CB.ValorIva AS Iva, dbo.DOCUMENTO_CB.GrandTotal AS [Valor Total] " & _
                " FROM dbo.DOCUMENTO_CB INNER JOIN " & _
                " dbo.TIPOS_DOCUMENTOS ON dbo.DOCUMENTO_CB.Tipo_Doc = dbo.TIPOS_DOCUMENTOS.Codigo " & _
                " WHERE (dbo.DOCUMENTO_CB.Emitir = 1) AND (dbo.DOCUMENTO_CB.InvoiceStatus <> 'A') AND (dbo.DOCUMENTO_CB.Tipo_Doc IN (" & Filtrotipodoc & ")) AND " & _
                " (dbo.DOCUMENTO_CB.DataEmissao >= CONVERT(SMALLDATETIME, '" & DtpData_Inicio.Text & "', 105) AND dbo.DOCUMENTO_CB.DataEmissao < DATEADD(DAY, 1, CONVERT(SMALLDATETIME, '" & DtpData_Fim.Text & "',   105))) ORDER BY NOME,DATAEMISSAO"

        ElseIf chkFAC.Checked = False And chkVD.Checked = False And chkNTC.Checked = True And chkNTD.Checked = False Then

            ' Credit notes checked on their own are listed with their stored sign. The negation
            ' applies only when they are mixed with other types.
            Filtrotipodoc = "'11'"
            ' Because this branch has no negated half, the same credit note reads differently
            ' depending on the boxes. One stored at 80 shows 80 here, but -80 when chkFAC is also
            ' checked and the branch with the UNION ALL runs instead.
            Sql = "SELECT TOP (100) PERCENT dbo.TIPOS_DOCUMENTOS.Descricao AS 'Tipo Venda', dbo.TIPOS_DOCUMENTOS.Codigo AS 'TipoDoc', dbo.DOCUMENTO_CB.Codigo, " & _
                " dbo.DOCUMENTO_CB.DataEmissao, dbo.DOCUMENTO_CB.Cod_Cliente AS [Cod. Cliente], dbo.DOCUMENTO_CB.Nome_Cliente AS Nome, " & _
                " dbo.DOCUMENTO_CB.ValorTotal AS Valor, dbo.DOCUMENTO_CB.ValorIva AS Iva, dbo.DOCUMENTO_CB.GrandTotal AS [Valor Total] " & _
                " FROM dbo.DOCUMENTO_CB INNER JOIN " & _
                " dbo.TIPOS_DOCUMENTOS ON dbo.DOCUMENTO_CB.Tipo_Doc = dbo.TIPOS_DOCUMENTOS.Codigo " & _
                " WHERE (dbo.DOCUMENTO_CB.Emitir = 1) AND (dbo.DOCUMENTO_CB.InvoiceStatus <> 'A') AND (dbo.DOCUMENTO_CB.Tipo_Doc IN (" & Filtrotipodoc & ")) AND " & _
                " (dbo.DOCUMENTO_CB.DataEmissao >= CONVERT(SMALLDATETIME, '" & DtpData_Inicio.Text & "', 105) AND dbo.DOCUMENTO_CB.DataEmissao < DATEADD(DAY, 1, CONVERT(SMALLDATETIME, '" & DtpData_Fim.Text & "',   105))) ORDER BY NOME,DATAEMISSAO"

        ElseIf chkFAC.Checked = False And chkVD.Checked = False And chkNTC.Checked = False And chkNTD.Checked = True Then

            ' Debit notes alone, a single SELECT at stored sign.
            Filtrotipodoc = "'10'"
            ' The INNER JOIN drops any document whose Tipo_Doc has no row in TIPOS_DOCUMENTOS. For
            ' the rows that remain, the matching Descricao fills 'Tipo Venda' and Codigo fills
            ' 'TipoDoc', which by the join condition equals the document's Tipo_Doc.
            Sql = "SELECT TOP (100) PERCENT dbo.TIPOS_DOCUMENTOS.Descricao AS 'Tipo Venda', dbo.TIPOS_DOCUMENTOS.Codigo AS 'TipoDoc', dbo.DOCUMENTO_CB.Codigo, " & _
                " dbo.DOCUMENTO_CB.DataEmissao, dbo.DOCUMENTO_CB.Cod_Cliente AS [Cod. Cliente], dbo.DOCUMENTO_CB.Nome_Cliente AS Nome, " & _
                " dbo.DOCUMENTO_CB.ValorTotal AS Valor, dbo.DOCUMENTO_CB.ValorIva AS Iva, dbo.DOCUMENTO_CB.GrandTotal AS [Valor Total] " & _
                " FROM dbo.DOCUMENTO_CB INNER JOIN " & _
                " dbo.TIPOS_DOCUMENTOS ON dbo.DOCUMENTO_CB.Tipo_Doc = dbo.TIPOS_DOCUMENTOS.Codigo " & _
                " WHERE (dbo.DOCUMENTO_CB.Emitir = 1) AND (dbo.DOCUMENTO_CB.InvoiceStatus <> 'A') AND (dbo.DOCUMENTO_CB.Tipo_Doc IN (" & Filtrotipodoc & ")) AND " & _
                " (dbo.DOCUMENTO_CB.DataEmissao >= CONVERT(SMALLDATETIME, '" & DtpData_Inicio.Text & "', 105) AND dbo.DOCUMENTO_CB.DataEmissao < DATEADD(DAY, 1, CONVERT(SMALLDATETIME, '" & DtpData_Fim.Text & "',   105))) ORDER BY NOME,DATAEMISSAO"

        ElseIf chkFAC.Checked = False And chkVD.Checked = False And chkNTC.Checked = False And chkNTD.Checked = False Then

        ElseIf chkFAC.Checked = True And chkVD.Checked = True And chkNTC.Checked = False And chkNTD.Checked = False Then

            ' Two types without credit notes fit in one IN list, so no second SELECT is needed.
            Filtrotipodoc = "'1','13'"
            ' TOP (100) PERCENT returns every row the WHERE keeps, so it sets no limit. Output
            ' order comes only from the closing ORDER BY. Rows of the same client with the same
            ' DataEmissao come back in no fixed order relative to each other.
            Sql = "SELECT TOP (100) PERCENT dbo.TIPOS_DOCUMENTOS.Descricao AS 'Tipo Venda', dbo.TIPOS_DOCUMENTOS.Codigo AS 'TipoDoc', dbo.DOCUMENTO_CB.Codigo, " & _
               " dbo.DOCUMENTO_CB.DataEmissao, dbo.DOCUMENTO_CB.Cod_Cliente AS [Cod. Cliente], dbo.DOCUMENTO_CB.Nome_Cliente AS Nome, " & _
               " dbo.DOCUMENTO_CB.ValorTotal AS Valor, dbo.DOCUMENTO_CB.ValorIva AS Iva, dbo.DOCUMENTO_CB.GrandTotal AS [Valor Total] " & _
               " FROM dbo.DOCUMENTO_CB INNER JOIN " & _
               " dbo.TIPOS_DOCUMENTOS ON dbo.DOCUMENTO_CB.Tipo_Doc = dbo.TIPOS_DOCUMENTOS.Codigo " & _
               " WHERE (dbo.DOCUMENTO_CB.Emitir = 1) AND (dbo.DOCUMENTO_CB.InvoiceStatus <> 'A') AND (dbo.DOCUMENTO_CB.Tipo_Doc IN (" & Filtrotipodoc & ")) AND " & _
               " (dbo.DOCUMENTO_CB.DataEmissao >= CONVERT(SMALLDATETIME, '" & DtpData_Inicio.Text & "', 105) AND dbo.DOCUMENTO_CB.DataEmissao < DATEADD(DAY, 1, CONVERT(SMALLDATETIME, '" & DtpData_Fim.Text & "',   105))) ORDER BY NOME,DATAEMISSAO"

        ElseIf chkFAC.Checked = True And chkVD.Checked = False And chkNTC.Checked = True And chkNTD.Checked = False Then

            ' Invoices and credit notes: only '1' goes in the list, and '11' is added by the UNION
            ' ALL with negated amounts.
            Filtrotipodoc = "'1'"
            ' The two halves select disjoint type sets, '1' and '11', so each document can enter
            ' the result only once. UNION ALL passes every row through without the
            ' duplicate-removal step that a plain UNION performs on fully identical rows.
            Sql = "SELECT TOP (100) PERCENT dbo.TIPOS_DOCUMENTOS.Descricao AS 'Tipo Venda', dbo.TIPOS_DOCUMENTOS.Codigo AS 'TipoDoc', dbo.DOCUMENTO_CB.Codigo, " & _
                " dbo.DOCUMENTO_CB.DataEmissao, dbo.DOCUMENTO_CB.Cod_Cliente AS [Cod. Cliente], dbo.DOCUMENTO_CB.Nome_Cliente AS Nome, " & _
                " dbo.DOCUMENTO_CB.ValorTotal AS Valor, dbo.DOCUMENTO_CB.ValorIva AS Iva, dbo.DOCUMENTO_CB.GrandTotal AS [Valor Total] " & _
                " FROM dbo.DOCUMENTO_CB INNER JOIN " & _
                " dbo.TIPOS_DOCUMENTOS ON dbo.DOCUMENTO_CB.Tipo_Doc = dbo.TIPOS_DOCUMENTOS.Codigo " & _
                " WHERE (dbo.DOCUMENTO_CB.Emitir = 1) AND (dbo.DOCUMENTO_CB.InvoiceStatus <> 'A') AND (dbo.DOCUMENTO_CB.Tipo_Doc IN (" & Filtrotipodoc & ")) AND " & _
                " (dbo.DOCUMENTO_CB.DataEmissao >= CONVERT(SMALLDATETIME, '" & DtpData_Inicio.Text & "', 105) AND dbo.DOCUMENTO_CB.DataEmissao < DATEADD(DAY, 1, CONVERT(SMALLDATETIME, '" & DtpData_Fim.Text & "',   105))) " & _
                " union all SELECT TOP (100) PERCENT dbo.TIPOS_DOCUMENTOS.Descricao AS 'Tipo Venda', dbo.TIPOS_DOCUMENTOS.Codigo AS 'TipoDoc', dbo.DOCUMENTO_CB.Codigo, " & _
                "  dbo.DOCUMENTO_CB.DataEmissao, dbo.DOCUMENTO_CB.Cod_Cliente AS [Cod. Cliente], dbo.DOCUMENTO_CB.Nome_Cliente AS Nome, " & _
                "  dbo.DOCUMENTO_CB.ValorTotal*(-1) AS Valor, dbo.DOCUMENTO_CB.ValorIva*(-1) AS Iva, dbo.DOCUMENTO_CB.GrandTotal*(-1) AS [Valor Total] " & _
                " FROM dbo.DOCUMENTO_CB INNER JOIN " & _
                " dbo.TIPOS_DOCUMENTOS ON dbo.DOCUMENTO_CB.Tipo_Doc = dbo.TIPOS_DOCUMENTOS.Codigo " & _
                " WHERE (dbo.DOCUMENTO_CB.Emitir = 1) AND (dbo.DOCUMENTO_CB.InvoiceStatus <> 'A') AND (dbo.DOCUMENTO_CB.Tipo_Doc IN ('11')) AND " & _
                "  (dbo.DOCUMENTO_CB.DataEmissao >= CONVERT(SMALLDATETIME, '" & DtpData_Inicio.Text & "', 105) AND dbo.DOCUMENTO_CB.DataEmissao < DATEADD(DAY, 1, CONVERT(SMALLDATETIME, '" & DtpData_Fim.Text & "',   105))) ORDER BY NOME,DATAEMISSAO"
        ElseIf chkFAC.Checked = True And chkVD.Checked = False And chkNTC.Checked = False And chkNTD.Checked = True Then

            ' Invoices and debit notes in one IN list, all at stored sign.
            Filtrotipodoc = "'1','10'"
            ' Debit notes are not negated, so they add to the total at their stored sign. An
            ' invoice of 200 and a debit note of 30 for one client sum to 230 across that client's
            ' rows.
            Sql = "SELECT TOP (100) PERCENT dbo.TIPOS_DOCUMENTOS.Descricao AS 'Tipo Venda', dbo.TIPOS_DOCUMENTOS.Codigo AS 'TipoDoc', dbo.DOCUMENTO_CB.Codigo, " & _
               " dbo.DOCUMENTO_CB.DataEmissao, dbo.DOCUMENTO_CB.Cod_Cliente AS [Cod. Cliente], dbo.DOCUMENTO_CB.Nome_Cliente AS Nome, " & _
               " dbo.DOCUMENTO_CB.ValorTotal AS Valor, dbo.DOCUMENTO_CB.ValorIva AS Iva, dbo.DOCUMENTO_CB.GrandTotal AS [Valor Total] " & _
               " FROM dbo.DOCUMENTO_CB INNER JOIN " & _
               " dbo.TIPOS_DOCUMENTOS ON dbo.DOCUMENTO_CB.Tipo_Doc = dbo.TIPOS_DOCUMENTOS.Codigo " & _
               " WHERE (dbo.DOCUMENTO_CB.Emitir = 1) AND (dbo.DOCUMENTO_CB.InvoiceStatus <> 'A') AND (dbo.DOCUMENTO_CB.Tipo_Doc IN (" & Filtrotipodoc & ")) AND " & _
               " (dbo.DOCUMENTO_CB.DataEmissao >= CONVERT(SMALLDATETIME, '" & DtpData_Inicio.Text & "', 105) AND dbo.DOCUMENTO_CB.DataEmissao < DATEADD(DAY, 1, CONVERT(SMALLDATETIME, '" & DtpData_Fim.Text & "',   105))) ORDER BY NOME,DATAEMISSAO"


        ElseIf chkFAC.Checked = False And chkVD.Checked = True And chkNTC.Checked = True And chkNTD.Checked = False Then

            ' Sales receipts and credit notes: '13' at stored sign, '11' negated through the
            ' second SELECT.
            Filtrotipodoc = "'13'"
            ' In a union, NOME and DATAEMISSAO resolve against the first SELECT's output names:
            ' the alias Nome and the column DataEmissao, matched without regard to case. Renaming
            ' the Nome alias therefore requires changing the ORDER BY too. Because the halves are
            ' interleaved by client and date, a credit note sorts next to the same client's
            ' receipts.
            Sql = "SELECT TOP (100) PERCENT dbo.TIPOS_DOCUMENTOS.Descricao AS 'Tipo Venda', dbo.TIPOS_DOCUMENTOS.Codigo AS 'TipoDoc', dbo.DOCUMENTO_CB.Codigo, " & _
                " dbo.DOCUMENTO_CB.DataEmissao, dbo.DOCUMENTO_CB.Cod_Cliente AS [Cod. Cliente], dbo.DOCUMENTO_CB.Nome_Cliente AS Nome, " & _
                " dbo.DOCUMENTO_CB.ValorTotal AS Valor, dbo.DOCUMENTO_CB.ValorIva AS Iva, dbo.DOCUMENTO_CB.GrandTotal AS [Valor Total] " & _
                " FROM dbo.DOCUMENTO_CB INNER JOIN " & _
                " dbo.TIPOS_DOCUMENTOS ON dbo.DOCUMENTO_CB.Tipo_Doc = dbo.TIPOS_DOCUMENTOS.Codigo " & _
                " WHERE (dbo.DOCUMENTO_CB.Emitir = 1) AND (dbo.DOCUMENTO_CB.InvoiceStatus <> 'A') AND (dbo.DOCUMENTO_CB.Tipo_Doc IN (" & Filtrotipodoc & ")) AND " & _
                " (dbo.DOCUMENTO_CB.DataEmissao >= CONVERT(SMALLDATETIME, '" & DtpData_Inicio.Text & "', 105) AND dbo.DOCUMENTO_CB.DataEmissao < DATEADD(DAY, 1, CONVERT(SMALLDATETIME, '" & DtpData_Fim.Text & "',   105))) " & _
                " union all SELECT TOP (100) PERCENT dbo.TIPOS_DOCUMENTOS.Descricao AS 'Tipo Venda', dbo.TIPOS_DOCUMENTOS.Codigo AS 'TipoDoc', dbo.DOCUMENTO_CB.Codigo, " & _
                "  dbo.DOCUMENTO_CB.DataEmissao, dbo.DOCUMENTO_CB.Cod_Cliente AS [Cod. Cliente], dbo.DOCUMENTO_CB.Nome_Cliente AS Nome, " & _
                "  dbo.DOCUMENTO_CB.ValorTotal*(-1) AS Valor, dbo.DOCUMENTO_CB.ValorIva*(-1) AS Iva, dbo.DOCUMENTO_CB.GrandTotal*(-1) AS [Valor Total] " & _
                " FROM dbo.DOCUMENTO_CB INNER JOIN " & _
                " dbo.TIPOS_DOCUMENTOS ON dbo.DOCUMENTO_CB.Tipo_Doc = dbo.TIPOS_DOCUMENTOS.Codigo " & _
                " WHERE (dbo.DOCUMENTO_CB.Emitir = 1) AND (dbo.DOCUMENTO_CB.InvoiceStatus <> 'A') AND (dbo.DOCUMENTO_CB.Tipo_Doc IN ('11')) AND " & _
                "  (dbo.DOCUMENTO_CB.DataEmissao >= CONVERT(SMALLDATETIME, '" & DtpData_Inicio.Text & "', 105) AND dbo.DOCUMENTO_CB.DataEmissao < DATEADD(DAY, 1, CONVERT(SMALLDATETIME, '" & DtpData_Fim.Text & "',   105))) ORDER BY NOME,DATAEMISSAO"
        ElseIf chkFAC.Checked = False And chkVD.Checked = True And chkNTC.Checked = False And chkNTD.Checked = True Then

            ' Sales receipts and debit notes in one IN list, all at stored sign.
            Filtrotipodoc = "'10','13'"
            ' Both types stay at their stored sign. Receipts of 120 and a debit note of 30 for one
            ' client sum to 150.
            Sql = "SELECT TOP (100) PERCENT dbo.TIPOS_DOCUMENTOS.Descricao AS 'Tipo Venda', dbo.TIPOS_DOCUMENTOS.Codigo AS 'TipoDoc', dbo.DOCUMENTO_CB.Codigo, " & _
               " dbo.DOCUMENTO_CB.DataEmissao, dbo.DOCUMENTO_CB.Cod_Cliente AS [Cod. Cliente], dbo.DOCUMENTO_CB.Nome_Cliente AS Nome, " & _
               " dbo.DOCUMENTO_CB.ValorTotal AS Valor, dbo.DOCUMENTO_CB.ValorIva AS Iva, dbo.DOCUMENTO_CB.GrandTotal AS [Valor Total] " & _
               " FROM dbo.DOCUMENTO_CB INNER JOIN " & _
               " dbo.TIPOS_DOCUMENTOS ON dbo.DOCUMENTO_CB.Tipo_Doc = dbo.TIPOS_DOCUMENTOS.Codigo " & _
               " WHERE (dbo.DOCUMENTO_CB.Emitir = 1) AND (dbo.DOCUMENTO_CB.InvoiceStatus <> 'A') AND (dbo.DOCUMENTO_CB.Tipo_Doc IN (" & Filtrotipodoc & ")) AND " & _
               " (dbo.DOCUMENTO_CB.DataEmissao >= CONVERT(SMALLDATETIME, '" & DtpData_Inicio.Text & "', 105) AND dbo.DOCUMENTO_CB.DataEmissao < DATEADD(DAY, 1, CONVERT(SMALLDATETIME, '" & DtpData_Fim.Text & "',   105))) ORDER BY NOME,DATAEMISSAO"

        ElseIf chkFAC.Checked = False And chkVD.Checked = False And chkNTC.Checked = True And chkNTD.Checked = True Then

            ' Debit notes and credit notes: '10' at stored sign, '11' negated through the second
            ' SELECT.
            Filtrotipodoc = "'10'"
            ' The first half carries only '10', and the second half carries '11' with negated
            ' amounts. Both halves repeat the same Emitir, InvoiceStatus and date conditions.
            ' Changing the period or the exclusions in only one half would make debit notes and
            ' credit notes cover different sets of documents.
            Sql = "SELECT TOP (100) PERCENT dbo.TIPOS_DOCUMENTOS.Descricao AS 'Tipo Venda', dbo.TIPOS_DOCUMENTOS.Codigo AS 'TipoDoc', dbo.DOCUMENTO_CB.Codigo, " & _
                " dbo.DOCUMENTO_CB.DataEmissao, dbo.DOCUMENTO_CB.Cod_Cliente AS [Cod. Cliente], dbo.DOCUMENTO_CB.Nome_Cliente AS Nome, " & _
                " dbo.DOCUMENTO_CB.ValorTotal AS Valor, dbo.DOCUMENTO_CB.ValorIva AS Iva, dbo.DOCUMENTO_CB.GrandTotal AS [Valor Total] " & _
                " FROM dbo.DOCUMENTO_CB INNER JOIN " & _
                " dbo.TIPOS_DOCUMENTOS ON dbo.DOCUMENTO_CB.Tipo_Doc = dbo.TIPOS_DOCUMENTOS.Codigo " & _
                " WHERE (dbo.DOCUMENTO_CB.Emitir = 1) AND (dbo.DOCUMENTO_CB.InvoiceStatus <> 'A') AND (dbo.DOCUMENTO_CB.Tipo_Doc IN (" & Filtrotipodoc & ")) AND " & _
                " (dbo.DOCUMENTO_CB.DataEmissao >= CONVERT(SMALLDATETIME, '" & DtpData_Inicio.Text & "', 105) AND dbo.DOCUMENTO_CB.DataEmissao < DATEADD(DAY, 1, CONVERT(SMALLDATETIME, '" & DtpData_Fim.Text & "',   105))) " & _
                " union all SELECT TOP (100) PERCENT dbo.TIPOS_DOCUMENTOS.Descricao AS 'Tipo Venda', dbo.TIPOS_DOCUMENTOS.Codigo AS 'TipoDoc', dbo.DOCUMENTO_CB.Codigo, " & _
                "  dbo.DOCUMENTO_CB.DataEmissao, dbo.DOCUMENTO_CB.Cod_Cliente AS [Cod. Cliente], dbo.DOCUMENTO_CB.Nome_Cliente AS Nome, " & _
                "  dbo.DOCUMENTO_CB.ValorTotal*(-1) AS Valor, dbo.DOCUMENTO_CB.ValorIva*(-1) AS Iva, dbo.DOCUMENTO_CB.GrandTotal*(-1) AS [Valor Total] " & _
                " FROM dbo.DOCUMENTO_CB INNER JOIN " & _
                " dbo.TIPOS_DOCUMENTOS ON dbo.DOCUMENTO_CB.Tipo_Doc = dbo.TIPOS_DOCUMENTOS.Codigo " & _
                " WHERE (dbo.DOCUMENTO_CB.Emitir = 1) AND (dbo.DOCUMENTO_CB.InvoiceStatus <> 'A') AND (dbo.DOCUMENTO_CB.Tipo_Doc IN ('11')) AND " & _
                "  (dbo.DOCUMENTO_CB.DataEmissao >= CONVERT(SMALLDATETIME, '" & DtpData_Inicio.Text & "', 105) AND dbo.DOCUMENTO_CB.DataEmissao < DATEADD(DAY, 1, CONVERT(SMALLDATETIME, '" & DtpData_Fim.Text & "',   105))) ORDER BY NOME,DATAEMISSAO"
        ElseIf chkFAC.Checked = True And chkVD.Checked = True And chkNTC.Checked = True And chkNTD.Checked = False Then

            ' Invoices, sales receipts and credit notes: '1' and '13' at stored sign, '11' negated
            ' through the second SELECT.
            Filtrotipodoc = "'1','13'"
            ' Here three types are combined. An invoice of 100, a receipt of 60 and a credit note
            ' of 40 for one client come out as 100, 60 and -40, which sum to 120.
            Sql = "SELECT TOP (100) PERCENT dbo.TIPOS_DOCUMENTOS.Descricao AS 'Tipo Venda', dbo.TIPOS_DOCUMENTOS.Codigo AS 'TipoDoc', dbo.DOCUMENTO_CB.Codigo, " & _
               " dbo.DOCUMENTO_CB.DataEmissao, dbo.DOCUMENTO_CB.Cod_Cliente AS [Cod. Cliente], dbo.DOCUMENTO_CB.Nome_Cliente AS Nome, " & _
               " dbo.DOCUMENTO_CB.ValorTotal AS Valor, dbo.DOCUMENTO_CB.ValorIva AS Iva, dbo.DOCUMENTO_CB.GrandTotal AS [Valor Total] " & _
               " FROM dbo.DOCUMENTO_CB INNER JOIN " & _
               " dbo.TIPOS_DOCUMENTOS ON dbo.DOCUMENTO_CB.Tipo_Doc = dbo.TIPOS_DOCUMENTOS.Codigo " & _
               " WHERE (dbo.DOCUMENTO_CB.Emitir = 1) AND (dbo.DOCUMENTO_CB.InvoiceStatus <> 'A') AND (dbo.DOCUMENTO_CB.Tipo_Doc IN (" & Filtrotipodoc & ")) AND " & _
               " (dbo.DOCUMENTO_CB.DataEmissao >= CONVERT(SMALLDATETIME, '" & DtpData_Inicio.Text & "', 105) AND dbo.DOCUMENTO_CB.DataEmissao < DATEADD(DAY, 1, CONVERT(SMALLDATETIME, '" & DtpData_Fim.Text & "',   105))) " & _
               " union all SELECT TOP (100) PERCENT dbo.TIPOS_DOCUMENTOS.Descricao AS 'Tipo Venda', dbo.TIPOS_DOCUMENTOS.Codigo AS 'TipoDoc', dbo.DOCUMENTO_CB.Codigo, " & _
               "  dbo.DOCUMENTO_CB.DataEmissao, dbo.DOCUMENTO_CB.Cod_Cliente AS [Cod. Cliente], dbo.DOCUMENTO_CB.Nome_Cliente AS Nome, " & _
               "  dbo.DOCUMENTO_CB.ValorTotal*(-1) AS Valor, dbo.DOCUMENTO_CB.ValorIva*(-1) AS Iva, dbo.DOCUMENTO_CB.GrandTotal*(-1) AS [Valor Total] " & _
               " FROM dbo.DOCUMENTO_CB INNER JOIN " & _
               " dbo.TIPOS_DOCUMENTOS ON dbo.DOCUMENTO_CB.Tipo_Doc = dbo.TIPOS_DOCUMENTOS.Codigo " & _
               " WHERE (dbo.DOCUMENTO_CB.Emitir = 1) AND (dbo.DOCUMENTO_CB.InvoiceStatus <> 'A') AND (dbo.DOCUMENTO_CB.Tipo_Doc IN ('11')) AND " & _
               "  (dbo.DOCUMENTO_CB.DataEmissao >= CONVERT(SMALLDATETIME, '" & DtpData_Inicio.Text & "', 105) AND dbo.DOCUMENTO_CB.DataEmissao < DATEADD(DAY, 1, CONVERT(SMALLDATETIME, '" & DtpData_Fim.Text & "',   105))) ORDER BY NOME,DATAEMISSAO"
        ElseIf chkFAC.Checked = True And chkVD.Checked = False And chkNTC.Checked = True And chkNTD.Checked = True Then

            ' Invoices, debit notes and credit notes: '1' and '10' at stored sign, '11' negated
            ' through the second SELECT.
            Filtrotipodoc = "'1','10'"
            ' An invoice of 100, a debit note of 20 and a credit note of 30 come out as 100, 20
            ' and -30, which sum to 90. Only the first half's list differs from the neighbouring
            ' three-box branches.
            Sql = "SELECT TOP (100) PERCENT dbo.TIPOS_DOCUMENTOS.Descricao AS 'Tipo Venda', dbo.TIPOS_DOCUMENTOS.Codigo AS 'TipoDoc', dbo.DOCUMENTO_CB.Codigo, " & _
                " dbo.DOCUMENTO_CB.DataEmissao, dbo.DOCUMENTO_CB.Cod_Cliente AS [Cod. Cliente], dbo.DOCUMENTO_CB.Nome_Cliente AS Nome, " & _
                " dbo.DOCUMENTO_CB.ValorTotal AS Valor, dbo.DOCUMENTO_CB.ValorIva AS Iva, dbo.DOCUMENTO_CB.GrandTotal AS [Valor Total] " & _
                " FROM dbo.DOCUMENTO_CB INNER JOIN " & _
                " dbo.TIPOS_DOCUMENTOS ON dbo.DOCUMENTO_CB.Tipo_Doc = dbo.TIPOS_DOCUMENTOS.Codigo " & _
                " WHERE (dbo.DOCUMENTO_CB.Emitir = 1) AND (dbo.DOCUMENTO_CB.InvoiceStatus <> 'A') AND (dbo.DOCUMENTO_CB.Tipo_Doc IN (" & Filtrotipodoc & ")) AND " & _
                " (dbo.DOCUMENTO_CB.DataEmissao >= CONVERT(SMALLDATETIME, '" & DtpData_Inicio.Text & "', 105) AND dbo.DOCUMENTO_CB.DataEmissao < DATEADD(DAY, 1, CONVERT(SMALLDATETIME, '" & DtpData_Fim.Text & "',   105))) " & _
                " union all SELECT TOP (100) PERCENT dbo.TIPOS_DOCUMENTOS.Descricao AS 'Tipo Venda', dbo.TIPOS_DOCUMENTOS.Codigo AS 'TipoDoc', dbo.DOCUMENTO_CB.Codigo, " & _
                "  dbo.DOCUMENTO_CB.DataEmissao, dbo.DOCUMENTO_CB.Cod_Cliente AS [Cod. Cliente], dbo.DOCUMENTO_CB.Nome_Cliente AS Nome, " & _
                "  dbo.DOCUMENTO_CB.ValorTotal*(-1) AS Valor, dbo.DOCUMENTO_CB.ValorIva*(-1) AS Iva, dbo.DOCUMENTO_CB.GrandTotal*(-1) AS [Valor Total] " & _
                " FROM dbo.DOCUMENTO_CB INNER JOIN " & _
                " dbo.TIPOS_DOCUMENTOS ON dbo.DOCUMENTO_CB.Tipo_Doc = dbo.TIPOS_DOCUMENTOS.Codigo " & _
                " WHERE (dbo.DOCUMENTO_CB.Emitir = 1) AND (dbo.DOCUMENTO_CB.InvoiceStatus <> 'A') AND (dbo.DOCUMENTO_CB.Tipo_Doc IN ('11')) AND " & _
                "  (dbo.DOCUMENTO_CB.DataEmissao >= CONVERT(SMALLDATETIME, '" & DtpData_Inicio.Text & "', 105) AND dbo.DOCUMENTO_CB.DataEmissao < DATEADD(DAY, 1, CONVERT(SMALLDATETIME, '" & DtpData_Fim.Text & "',   105))) ORDER BY NOME,DATAEMISSAO"
        ElseIf chkFAC.Checked = True And chkVD.Checked = True And chkNTC.Checked = False And chkNTD.Checked = True Then

            ' Same type list as the four-box case, but with no credit-note SELECT because chkNTC
            ' is clear.
            Filtrotipodoc = "'1','10','13'"
            ' This is the only branch whose first list holds all three positive types. Checking
            ' chkNTC as well sends control to the first branch, which uses the same list plus the
            ' negated credit-note half.
            Sql = "SELECT TOP (100) PERCENT dbo.TIPOS_DOCUMENTOS.Descricao AS 'Tipo Venda', dbo.TIPOS_DOCUMENTOS.Codigo AS 'TipoDoc', dbo.DOCUMENTO_CB.Codigo, " & _
              " dbo.DOCUMENTO_CB.DataEmissao, dbo.DOCUMENTO_CB.Cod_Cliente AS [Cod. Cliente], dbo.DOCUMENTO_CB.Nome_Cliente AS Nome, " & _
              " dbo.DOCUMENTO_CB.ValorTotal AS Valor, dbo.DOCUMENTO_CB.ValorIva AS Iva, dbo.DOCUMENTO_CB.GrandTotal AS [Valor Total] " & _
              " FROM dbo.DOCUMENTO_CB INNER JOIN " & _
              " dbo.TIPOS_DOCUMENTOS ON dbo.DOCUMENTO_CB.Tipo_Doc = dbo.TIPOS_DOCUMENTOS.Codigo " & _
              " WHERE (dbo.DOCUMENTO_CB.Emitir = 1) AND (dbo.DOCUMENTO_CB.InvoiceStatus <> 'A') AND (dbo.DOCUMENTO_CB.Tipo_Doc IN (" & Filtrotipodoc & ")) AND " & _
              " (dbo.DOCUMENTO_CB.DataEmissao >= CONVERT(SMALLDATETIME, '" & DtpData_Inicio.Text & "', 105) AND dbo.DOCUMENTO_CB.DataEmissao < DATEADD(DAY, 1, CONVERT(SMALLDATETIME, '" & DtpData_Fim.Text & "',   105))) ORDER BY NOME,DATAEMISSAO"

        ElseIf chkFAC.Checked = False And chkVD.Checked = True And chkNTC.Checked = True And chkNTD.Checked = True Then

            ' Sales receipts, debit notes and credit notes: '10' and '13' at stored sign, '11'
            ' negated through the second SELECT.
            Filtrotipodoc = "'10','13'"
            ' This is the last of the sixteen combinations; the all-clear case is the empty branch
            ' above. Receipts of 60, a debit note of 20 and a credit note of 10 give 60, 20 and
            ' -10, which sum to 70.
            Sql = "SELECT TOP (100) PERCENT dbo.TIPOS_DOCUMENTOS.Descricao AS 'Tipo Venda', dbo.TIPOS_DOCUMENTOS.Codigo AS 'TipoDoc', dbo.DOCUMENTO_CB.Codigo, " & _
               " dbo.DOCUMENTO_CB.DataEmissao, dbo.DOCUMENTO_CB.Cod_Cliente AS [Cod. Cliente], dbo.DOCUMENTO_CB.Nome_Cliente AS Nome, " & _
               " dbo.DOCUMENTO_CB.ValorTotal AS Valor, dbo.DOCUMENTO_CB.ValorIva AS Iva, dbo.DOCUMENTO_CB.GrandTotal AS [Valor Total] " & _
               " FROM dbo.DOCUMENTO_CB INNER JOIN " & _
               " dbo.TIPOS_DOCUMENTOS ON dbo.DOCUMENTO_CB.Tipo_Doc = dbo.TIPOS_DOCUMENTOS.Codigo " & _
               " WHERE (dbo.DOCUMENTO_CB.Emitir = 1) AND (dbo.DOCUMENTO_CB.InvoiceStatus <> 'A') AND (dbo.DOCUMENTO_CB.Tipo_Doc IN (" & Filtrotipodoc & ")) AND " & _
               " (dbo.DOCUMENTO_CB.DataEmissao >= CONVERT(SMALLDATETIME, '" & DtpData_Inicio.Text & "', 105) AND dbo.DOCUMENTO_CB.DataEmissao < DATEADD(DAY, 1, CONVERT(SMALLDATETIME, '" & DtpData_Fim.Text & "',   105))) " & _
               " union all SELECT TOP (100) PERCENT dbo.TIPOS_DOCUMENTOS.Descricao AS 'Tipo Venda', dbo.TIPOS_DOCUMENTOS.Codigo AS 'TipoDoc', dbo.DOCUMENTO_CB.Codigo, " & _
               "  dbo.DOCUMENTO_CB.DataEmissao, dbo.DOCUMENTO_CB.Cod_Cliente AS [Cod. Cliente], dbo.DOCUMENTO_CB.Nome_Cliente AS Nome, " & _
               "  dbo.DOCUMENTO_CB.ValorTotal*(-1) AS Valor, dbo.DOCUMENTO_CB.ValorIva*(-1) AS Iva, dbo.DOCUMENTO_CB.GrandTotal*(-1) AS [Valor Total] " & _
               " FROM dbo.DOCUMENTO_CB INNER JOIN " & _
               " dbo.TIPOS_DOCUMENTOS ON dbo.DOCUMENTO_CB.Tipo_Doc = dbo.TIPOS_DOCUMENTOS.Codigo " & _
               " WHERE (dbo.DOCUMENTO_CB.Emitir = 1) AND (dbo.DOCUMENTO_CB.InvoiceStatus <> 'A') AND (dbo.DOCUMENTO_CB.Tipo_Doc IN ('11')) AND " & _
               "  (dbo.DOCUMENTO_CB.DataEmissao >= CONVERT(SMALLDATETIME, '" & DtpData_Inicio.Text & "', 105) AND dbo.DOCUMENTO_CB.DataEmissao < DATEADD(DAY, 1, CONVERT(SMALLDATETIME, '" & DtpData_Fim.Text & "',   105))) ORDER BY NOME,DATAEMISSAO"
        End If

        ' Stays String.Empty when no box is checked, because that branch assigns nothing, so the
        ' caller receives an empty query string.
        Return Sql
    End Function
End Class
