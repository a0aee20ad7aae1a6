Partial Class Resumo_Vendas
    Inherits DevComponents.DotNetBar.Office2007Form

    ''' <summary>
    ''' Builds the same report query as the date-only builder, but every SELECT, including the
    ''' negated credit-note half, also requires DOCUMENTO_CB.Vendedor to be in Filtro. The all-four
    ''' case and the four single-box cases are tested first. A nested If then handles the ten two-
    ''' and three-box combinations. The String in sql is returned through the Object return type.
    ''' </summary>
    Private Function Cria_Select_Vendedor() As Object
        ' sql is returned unchanged, as String.Empty, when every box is clear, because no branch
        ' matches that case.
        Dim sql As String = String.Empty
        ' tiposDoc fills only the first SELECT's IN list. It never contains '11' in a branch that
        ' adds the second SELECT, because that half writes IN ('11') itself and negates the
        ' amounts.
        Dim tiposDoc As String = String.Empty
        ' The comparison operator binds tighter than And, so only chkNTD.Checked is compared with
        ' True. The whole test is therefore simply "all four boxes checked". VB's And also
        ' evaluates every operand, without short-circuiting.
        If chkFAC.Checked And chkVD.Checked And chkNTC.Checked And chkNTD.Checked = True Then
            ' '11' is left out here because the negated half below already fetches credit notes;
            ' listing it here as well would give each credit note two rows of opposite sign.
            tiposDoc = "'1','10','13'"
            ' The Vendedor test is repeated in the negated half; without it, credit notes from
            ' every seller in the period would be subtracted. Filtro is read here, not set, and is
            ' spliced verbatim between parentheses, so it must hold at least one value in SQL
            ' literal form, because SQL Server rejects IN (). The spaces around " union all " keep
            ' the keyword apart from the preceding ")" and the following SELECT.
            sql = "SELECT TOP (100) PERCENT dbo.TIPOS_DOCUMENTOS.Descricao AS 'Tipo Venda', dbo.TIPOS_DOCUMENTOS.Codigo AS 'TipoDoc', dbo.DOCUMENTO_CB.Codigo, " _
                & " dbo.DOCUMENTO_CB.DataEmissao, dbo.DOCUMENTO_CB.Cod_Cliente AS [Cod. Cliente], dbo.DOCUMENTO_CB.Nome_Cliente AS Nome, " _
                & " dbo.DOCUMENTO_CB.ValorTotal AS Valor, dbo.DOCUMENTO_CB.ValorIva AS Iva, dbo.DOCUMENTO_CB.GrandTotal AS [Valor Total] " _
                & " FROM dbo.DOCUMENTO_CB INNER JOIN " _
                & " dbo.TIPOS_DOCUMENTOS ON dbo.DOCUMENTO_CB.Tipo_Doc = dbo.TIPOS_DOCUMENTOS.Codigo " _
                & " WHERE (dbo.DOCUMENTO_CB.Emitir = 1) AND (dbo.DOCUMENTO_CB.InvoiceStatus <> 'A') AND (dbo.DOCUMENTO_CB.Tipo_Doc IN (" & tiposDoc & ")) AND " _
                & " (dbo.DOCUMENTO_CB.DataEmissao >= CONVERT(SMALLDATETIME, '" & DtpData_Inicio.Text & "', 105) AND dbo.DOCUMENTO_CB.DataEmissao < DATEADD(DAY, 1, CONVERT(SMALLDATETIME, '" & DtpData_Fim.Text & "',  " _
                & " 105))) and (DOCUMENTO_CB.Vendedor IN (" & Filtro & "))" _
                & " union all " _
                & "SELECT TOP (100) PERCENT dbo.TIPOS_DOCUMENTOS.Descricao AS 'Tipo Venda', dbo.TIPOS_DOCUMENTOS.Codigo AS 'TipoDoc', dbo.DOCUMENTO_CB.Codigo, " _
                & "  dbo.DOCUMENTO_CB.DataEmissao, dbo.DOCUMENTO_CB.Cod_Cliente AS [Cod. Cliente], dbo.DOCUMENTO_CB.Nome_Cliente AS Nome, " _
                & "  dbo.DOCUMENTO_CB.ValorTotal*(-1) AS Valor, dbo.DOCUMENTO_CB.ValorIva*(-1) AS Iva, dbo.DOCUMENTO_CB.GrandTotal*(-1) AS [Valor Total] " _
                & " FROM dbo.DOCUMENTO_CB INNER JOIN " _
                & " dbo.TIPOS_DOCUMENTOS ON dbo.DOCUMENTO_CB.Tipo_Doc = dbo.TIPOS_DOCUMENTOS.Codigo " _
                & " WHERE (dbo.DOCUMENTO_CB.Emitir = 1) AND (dbo.DOCUMENTO_CB.InvoiceStatus <> 'A') AND (dbo.DOCUMENTO_CB.Tipo_Doc IN ('11')) AND " _
                & "  (dbo.DOCUMENTO_CB.DataEmissao >= CONVERT(SMALLDATETIME, '" & DtpData_Inicio.Text & "', 105) AND dbo.DOCUMENTO_CB.DataEmissao < DATEADD(DAY, 1, CONVERT(SMALLDATETIME, '" & DtpData_Fim.Text & "',  " _
                & " 105))) and (DOCUMENTO_CB.Vendedor IN (" & Filtro & ")) ORDER BY NOME,DATAEMISSAO"

        ElseIf chkFAC.Checked And Not chkVD.Checked And Not chkNTC.Checked And Not chkNTD.Checked Then
            ' Invoices alone need no second SELECT, so the sort clause follows the single WHERE
            ' directly.
            tiposDoc = "'1'"
            ' The CONVERT style 105 sits on the next continuation piece. The spaces between the
            ' comma and 105 are ignored by SQL, so the split is harmless. The ")))" on that piece
            ' closes CONVERT, DATEADD and the date group, and must stay with it.
            sql = "SELECT TOP (100) PERCENT dbo.TIPOS_DOCUMENTOS.Descricao AS 'Tipo Venda', dbo.TIPOS_DOCUMENTOS.Codigo AS 'TipoDoc', dbo.DOCUMENTO_CB.Codigo, " _
                & " dbo.DOCUMENTO_CB.DataEmissao, dbo.DOCUMENTO_CB.Cod_Cliente AS [Cod. Cliente], dbo.DOCUMENTO_CB.Nome_Cliente AS Nome, " _
                & " dbo.DOCUMENTO_CB.ValorTotal AS Valor, dbo.DOCUMENTO_CB.ValorIva AS Iva, dbo.DOCUMENTO_CB.GrandTotal AS [Valor Total] " _
                & " FROM dbo.DOCUMENTO_CB INNER JOIN " _
                & " dbo.TIPOS_DOCUMENTOS ON dbo.DOCUMENTO_CB.Tipo_Doc = dbo.TIPOS_DOCUMENTOS.Codigo " _
                & " WHERE (dbo.DOCUMENTO_CB.Emitir = 1) AND (dbo.DOCUMENTO_CB.InvoiceStatus <> 'A') AND (dbo.DOCUMENTO_CB.Tipo_Doc IN (" & tiposDoc & ")) AND " _
                & " (dbo.DOCUMENTO_CB.DataEmissao >= CONVERT(SMALLDATETIME, '" & DtpData_Inicio.Text & "', 105) AND dbo.DOCUMENTO_CB.DataEmissao < DATEADD(DAY, 1, CONVERT(SMALLDATETIME, '" & DtpData_Fim.Text & "',  " _
                & " 105))) and (DOCUMENTO_CB.Vendedor IN (" & Filtro & "))" _
                & " ORDER BY NOME,DATAEMISSAO"

        ElseIf Not chkFAC.Checked And chkVD.Checked And Not chkNTC.Checked And Not chkNTD.Checked Then
            ' Sales receipts alone, type '13', at stored sign.
            tiposDoc = "'13'"
            ' This query filters by Emitir, invoice status, the inclusive date window and seller,
            ' then sorts by client name and date. A receipt of 120 from a seller in Filtro shows
            ' as 120.
            sql = "SELECT TOP (100) PERCENT dbo.TIPOS_DOCUMENTOS.Descricao AS 'Tipo Venda', dbo.TIPOS_DOCUMENTOS.Codigo AS 'TipoDoc', dbo.DOCUMENTO_CB.Codigo, " _
                & " dbo.DOCUMENTO_CB.DataEmissao, dbo.DOCUMENTO_CB.Cod_Cliente AS [Cod. Cliente], dbo.DOCUMENTO_CB.Nome_Cliente AS Nome, " _
                & " dbo.DOCUMENTO_CB.ValorTotal AS Valor, dbo.DOCUMENTO_CB.ValorIva AS Iva, dbo.DOCUMENTO_CB.GrandTotal AS [Valor Total] " _
                & " FROM dbo.DOCUMENTO_CB INNER JOIN " _
                & " dbo.TIPOS_DOCUMENTOS ON dbo.DOCUMENTO_CB.Tipo_Doc = dbo.TIPOS_DOCUMENTOS.Codigo " _
                & " WHERE (dbo.DOCUMENTO_CB.Emitir = 1) AND (dbo.DOCUMENTO_CB.InvoiceStatus <> 'A') AND (dbo.DOCUMENTO_CB.Tipo_Doc IN (" & tiposDoc & ")) AND " _
                & " (dbo.DOCUMENTO_CB.DataEmissao >= CONVERT(SMALLDATETIME, '" & DtpData_Inicio.Text & "', 105) AND dbo.DOCUMENTO_CB.DataEmissao < DATEADD(DAY, 1, CONVERT(SMALLDATETIME, '" & DtpData_Fim.Text & "',  " _
                & " 105))) and (DOCUMENTO_CB.Vendedor IN (" & Filtro & "))" _
                & " ORDER BY NOME,DATAEMISSAO"

        ElseIf Not chkFAC.Checked And Not chkVD.Checked And chkNTC.Checked And Not chkNTD.Checked Then
            ' Credit notes checked on their own go through the ordinary IN list, so they keep
            ' their stored sign.
            tiposDoc = "'11'"
            ' A credit note of 80 from a listed seller reads 80 here, but -80 once chkFAC or any
            ' other type is also checked and a two-half branch runs.
            sql = "SELECT TOP (100) PERCENT dbo.TIPOS_DOCUMENTOS.Descricao AS 'Tipo Venda', dbo.TIPOS_DOCUMENTOS.Codigo AS 'TipoDoc', dbo.DOCUMENTO_CB.Codigo, " _
               & " dbo.DOCUMENTO_CB.DataEmissao, dbo.DOCUMENTO_CB.Cod_Cliente AS [Cod. Cliente], dbo.DOCUMENTO_CB.Nome_Cliente AS Nome, " _
               & " dbo.DOCUMENTO_CB.ValorTotal AS Valor, dbo.DOCUMENTO_CB.ValorIva AS Iva, dbo.DOCUMENTO_CB.GrandTotal AS [Valor Total] " _
               & " FROM dbo.DOCUMENTO_CB INNER JOIN " _
               & " dbo.TIPOS_DOCUMENTOS ON dbo.DOCUMENTO_CB.Tipo_Doc = dbo.TIPOS_DOCUMENTOS.Codigo " _
               & " WHERE (dbo.DOCUMENTO_CB.Emitir = 1) AND (dbo.DOCUMENTO_CB.InvoiceStatus <> 'A') AND (dbo.DOCUMENTO_CB.Tipo_Doc IN (" & tiposDoc & ")) AND " _
               & " (dbo.DOCUMENTO_CB.DataEmissao >= CONVERT(SMALLDATETIME, '" & DtpData_Inicio.Text & "', 105) AND dbo.DOCUMENTO_CB.DataEmissao < DATEADD(DAY, 1, CONVERT(SMALLDATETIME, '" & DtpData_Fim.Text & "',  " _
               & " 105))) and (DOCUMENTO_CB.Vendedor IN (" & Filtro & "))" _
               & " ORDER BY NOME,DATAEMISSAO"

        ElseIf Not chkFAC.Checked And Not chkVD.Checked And Not chkNTC.Checked And chkNTD.Checked Then
            ' Debit notes alone, type '10', at stored sign.
            tiposDoc = "'10'"
            ' The result has no seller column, so rows from several sellers in Filtro are mixed
            ' and ordered only by client name and date.
            sql = "SELECT TOP (100) PERCENT dbo.TIPOS_DOCUMENTOS.Descricao AS 'Tipo Venda', dbo.TIPOS_DOCUMENTOS.Codigo AS 'TipoDoc', dbo.DOCUMENTO_CB.Codigo, " _
               & " dbo.DOCUMENTO_CB.DataEmissao, dbo.DOCUMENTO_CB.Cod_Cliente AS [Cod. Cliente], dbo.DOCUMENTO_CB.Nome_Cliente AS Nome, " _
               & " dbo.DOCUMENTO_CB.ValorTotal AS Valor, dbo.DOCUMENTO_CB.ValorIva AS Iva, dbo.DOCUMENTO_CB.GrandTotal AS [Valor Total] " _
               & " FROM dbo.DOCUMENTO_CB INNER JOIN " _
               & " dbo.TIPOS_DOCUMENTOS ON dbo.DOCUMENTO_CB.Tipo_Doc = dbo.TIPOS_DOCUMENTOS.Codigo " _
               & " WHERE (dbo.DOCUMENTO_CB.Emitir = 1) AND (dbo.DOCUMENTO_CB.InvoiceStatus <> 'A') AND (dbo.DOCUMENTO_CB.Tipo_Doc IN (" & tiposDoc & ")) AND " _
               & " (dbo.DOCUMENTO_CB.DataEmissao >= CONVERT(SMALLDATETIME, '" & DtpData_Inicio.Text & "', 105) AND dbo.DOCUMENTO_CB.DataEmissao < DATEADD(DAY, 1, CONVERT(SMALLDATETIME, '" & DtpData_Fim.Text & "',  " _
               & " 105))) and (DOCUMENTO_CB.Vendedor IN (" & Filtro & "))" _
               & " ORDER BY NOME,DATAEMISSAO"

        ElseIf Not (Not chkFAC.Checked And Not chkVD.Checked And Not chkNTC.Checked And Not chkNTD.Checked) Then
            ' Not of "all clear" is true whenever at least one box is checked. The earlier
            ' branches already took the all-four and single cases, so only two- and three-box
            ' combinations reach this point. The nested If lists each of those ten combinations,
            ' so every one of them gets a query.
            If chkFAC.Checked And chkVD.Checked And Not chkNTC.Checked And Not chkNTD.Checked Then
                ' Invoices and receipts fit in one IN list, with no negation.
                tiposDoc = "'1','13'"
                ' An invoice of 200 and a receipt of 50 for a listed seller keep their signs and
                ' sum to 250.
                sql = "SELECT TOP (100) PERCENT dbo.TIPOS_DOCUMENTOS.Descricao AS 'Tipo Venda', dbo.TIPOS_DOCUMENTOS.Codigo AS 'TipoDoc', dbo.DOCUMENTO_CB.Codigo, " _
               & " dbo.DOCUMENTO_CB.DataEmissao, dbo.DOCUMENTO_CB.Cod_Cliente AS [Cod. Cliente], dbo.DOCUMENTO_CB.Nome_Cliente AS Nome, " _
                & " dbo.DOCUMENTO_CB.ValorTotal AS Valor, dbo.DOCUMENTO_CB.ValorIva AS Iva, dbo.DOCUMENTO_CB.GrandTotal AS [Valor Total] " _
                & " FROM dbo.DOCUMENTO_CB INNER JOIN " _
                & " dbo.TIPOS_DOCUMENTOS ON dbo.DOCUMENTO_CB.Tipo_Doc = dbo.TIPOS_DOCUMENTOS.Codigo " _
                & " WHERE (dbo.DOCUMENTO_CB.Emitir = 1) AND (dbo.DOCUMENTO_CB.InvoiceStatus <> 'A') AND (dbo.DOCUMENTO_CB.Tipo_Doc IN (" & tiposDoc & ")) AND " _
                & " (dbo.DOCUMENTO_CB.DataEmissao >= CONVERT(SMALLDATETIME, '" & DtpData_Inicio.Text & "', 105) AND dbo.DOCUMENTO_CB.DataEmissao < DATEADD(DAY, 1, CONVERT(SMALLDATETIME, '" & DtpData_Fim.Text & "',  " _
                & " 105))) and (DOCUMENTO_CB.Vendedor IN (" & Filtro & "))" _
                & " ORDER BY NOME,DATAEMISSAO"

            ElseIf chkFAC.Checked And Not chkVD.Checked And chkNTC.Checked And Not chkNTD.Checked Then
                ' Only '1' is listed; the second half adds '11' with negated amounts.
                tiposDoc = "'1'"
                ' An invoice of 200 and a credit note of 50 from listed sellers come out as 200
                ' and -50, which sum to 150. Both halves carry the seller test, so the subtraction
                ' is limited to the same sellers.
                sql = "SELECT TOP (100) PERCENT dbo.TIPOS_DOCUMENTOS.Descricao AS 'Tipo Venda', dbo.TIPOS_DOCUMENTOS.Codigo AS 'TipoDoc', dbo.DOCUMENTO_CB.Codigo, " _
               & " dbo.DOCUMENTO_CB.DataEmissao, dbo.DOCUMENTO_CB.Cod_Cliente AS [Cod. Cliente], dbo.DOCUMENTO_CB.Nome_Cliente AS Nome, " _
                & " dbo.DOCUMENTO_CB.ValorTotal AS Valor, dbo.DOCUMENTO_CB.ValorIva AS Iva, dbo.DOCUMENTO_CB.GrandTotal AS [Valor Total] " _
                & " FROM dbo.DOCUMENTO_CB INNER JOIN " _
                & " dbo.TIPOS_DOCUMENTOS ON dbo.DOCUMENTO_CB.Tipo_Doc = dbo.TIPOS_DOCUMENTOS.Codigo " _
                & " WHERE (dbo.DOCUMENTO_CB.Emitir = 1) AND (dbo.DOCUMENTO_CB.InvoiceStatus <> 'A') AND (dbo.DOCUMENTO_CB.Tipo_Doc IN (" & tiposDoc & ")) AND " _
                & " (dbo.DOCUMENTO_CB.DataEmissao >= CONVERT(SMALLDATETIME, '" & DtpData_Inicio.Text & "', 105) AND dbo.DOCUMENTO_CB.DataEmissao < DATEADD(DAY, 1, CONVERT(SMALLDATETIME, '" & DtpData_Fim.Text & "',  " _
                & " 105))) and (DOCUMENTO_CB.Vendedor IN (" & Filtro & ")) " _
                & " union all " _
                & "SELECT TOP (100) PERCENT dbo.TIPOS_DOCUMENTOS.Descricao AS 'Tipo Venda', dbo.TIPOS_DOCUMENTOS.Codigo AS 'TipoDoc', dbo.DOCUMENTO_CB.Codigo, " _
                & "  dbo.DOCUMENTO_CB.DataEmissao, dbo.DOCUMENTO_CB.Cod_Cliente AS [Cod. Cliente], dbo.DOCUMENTO_CB.Nome_Cliente AS Nome, " _
                & "  dbo.DOCUMENTO_CB.ValorTotal*(-1) AS Valor, dbo.DOCUMENTO_CB.ValorIva*(-1) AS Iva, dbo.DOCUMENTO_CB.GrandTotal*(-1) AS [Valor Total] " _
                & " FROM dbo.DOCUMENTO_CB INNER JOIN " _
                & " dbo.TIPOS_DOCUMENTOS ON dbo.DOCUMENTO_CB.Tipo_Doc = dbo.TIPOS_DOCUMENTOS.Codigo " _
                & " WHERE (dbo.DOCUMENTO_CB.Emitir = 1) AND (dbo.DOCUMENTO_CB.InvoiceStatus <> 'A') AND (dbo.DOCUMENTO_CB.Tipo_Doc IN ('11')) AND " _
                & "  (dbo.DOCUMENTO_CB.DataEmissao >= CONVERT(SMALLDATETIME, '" & DtpData_Inicio.Text & "', 105) AND dbo.DOCUMENTO_CB.DataEmissao < DATEADD(DAY, 1, CONVERT(SMALLDATETIME, '" & DtpData_Fim.Text & "',  " _
                & " 105))) and (DOCUMENTO_CB.Vendedor IN (" & Filtro & ")) ORDER BY NOME,DATAEMISSAO"

            ElseIf chkFAC.Checked And Not chkVD.Checked And Not chkNTC.Checked And chkNTD.Checked Then
                ' Invoices and debit notes, both at stored sign.
                tiposDoc = "'1','10'"
                ' An invoice of 200 and a debit note of 30 sum to 230 for the listed sellers.
                sql = "SELECT TOP (100) PERCENT dbo.TIPOS_DOCUMENTOS.Descricao AS 'Tipo Venda', dbo.TIPOS_DOCUMENTOS.Codigo AS 'TipoDoc', dbo.DOCUMENTO_CB.Codigo, " _
               & " dbo.DOCUMENTO_CB.DataEmissao, dbo.DOCUMENTO_CB.Cod_Cliente AS [Cod. Cliente], dbo.DOCUMENTO_CB.Nome_Cliente AS Nome, " _
                & " dbo.DOCUMENTO_CB.ValorTotal AS Valor, dbo.DOCUMENTO_CB.ValorIva AS Iva, dbo.DOCUMENTO_CB.GrandTotal AS [Valor Total] " _
                & " FROM dbo.DOCUMENTO_CB INNER JOIN " _
                & " dbo.TIPOS_DOCUMENTOS ON dbo.DOCUMENTO_CB.Tipo_Doc = dbo.TIPOS_DOCUMENTOS.Codigo " _
                & " WHERE (dbo.DOCUMENTO_CB.Emitir = 1) AND (dbo.DOCUMENTO_CB.InvoiceStatus <> 'A') AND (dbo.DOCUMENTO_CB.Tipo_Doc IN (" & tiposDoc & ")) AND " _
                & " (dbo.DOCUMENTO_CB.DataEmissao >= CONVERT(SMALLDATETIME, '" & DtpData_Inicio.Text & "', 105) AND dbo.DOCUMENTO_CB.DataEmissao < DATEADD(DAY, 1, CONVERT(SMALLDATETIME, '" & DtpData_Fim.Text & "',  " _
                & " 105))) and (DOCUMENTO_CB.Vendedor IN (" & Filtro & "))" _
                & " ORDER BY NOME,DATAEMISSAO"

            ElseIf Not chkFAC.Checked And chkVD.Checked And chkNTC.Checked And Not chkNTD.Checked Then
                ' Receipts go in the list, and credit notes come through the negated half.
                tiposDoc = "'13'"
                ' A receipt of 120 and a credit note of 20 give rows 120 and -20, so the net is
                ' 100.
                sql = "SELECT TOP (100) PERCENT dbo.TIPOS_DOCUMENTOS.Descricao AS 'Tipo Venda', dbo.TIPOS_DOCUMENTOS.Codigo AS 'TipoDoc', dbo.DOCUMENTO_CB.Codigo, " _
               & " dbo.DOCUMENTO_CB.DataEmissao, dbo.DOCUMENTO_CB.Cod_Cliente AS [Cod. Cliente], dbo.DOCUMENTO_CB.Nome_Cliente AS Nome, " _
                & " dbo.DOCUMENTO_CB.ValorTotal AS Valor, dbo.DOCUMENTO_CB.ValorIva AS Iva, dbo.DOCUMENTO_CB.GrandTotal AS [Valor Total] " _
                & " FROM dbo.DOCUMENTO_CB INNER JOIN " _
                & " dbo.TIPOS_DOCUMENTOS ON dbo.DOCUMENTO_CB.Tipo_Doc = dbo.TIPOS_DOCUMENTOS.Codigo " _
                & " WHERE (dbo.DOCUMENTO_CB.Emitir = 1) AND (dbo.DOCUMENTO_CB.InvoiceStatus <> 'A') AND (dbo.DOCUMENTO_CB.Tipo_Doc IN (" & tiposDoc & ")) AND " _
                & " (dbo.DOCUMENTO_CB.DataEmissao >= CONVERT(SMALLDATETIME, '" & DtpData_Inicio.Text & "', 105) AND dbo.DOCUMENTO_CB.DataEmissao < DATEADD(DAY, 1, CONVERT(SMALLDATETIME, '" & DtpData_Fim.Text & "',  " _
                & " 105))) and (DOCUMENTO_CB.Vendedor IN (" & Filtro & "))" _
                & " union all " _
                & "SELECT TOP (100) PERCENT dbo.TIPOS_DOCUMENTOS.Descricao AS 'Tipo Venda', dbo.TIPOS_DOCUMENTOS.Codigo AS 'TipoDoc', dbo.DOCUMENTO_CB.Codigo, " _
                & "  dbo.DOCUMENTO_CB.DataEmissao, dbo.DOCUMENTO_CB.Cod_Cliente AS [Cod. Cliente], dbo.DOCUMENTO_CB.Nome_Cliente AS Nome, " _
                & "  dbo.DOCUMENTO_CB.ValorTotal*(-1) AS Valor, dbo.DOCUMENTO_CB.ValorIva*(-1) AS Iva, dbo.DOCUMENTO_CB.GrandTotal*(-1) AS [Valor Total] " _
                & " FROM dbo.DOCUMENTO_CB INNER JOIN " _
                & " dbo.TIPOS_DOCUMENTOS ON dbo.DOCUMENTO_CB.Tipo_Doc = dbo.TIPOS_DOCUMENTOS.Codigo " _
                & " WHERE (dbo.DOCUMENTO_CB.Emitir = 1) AND (dbo.DOCUMENTO_CB.InvoiceStatus <> 'A') AND (dbo.DOCUMENTO_CB.Tipo_Doc IN ('11')) AND " _
                & "  (dbo.DOCUMENTO_CB.DataEmissao >= CONVERT(SMALLDATETIME, '" & DtpData_Inicio.Text & "', 105) AND dbo.DOCUMENTO_CB.DataEmissao < DATEADD(DAY, 1, CONVERT(SMALLDATETIME, '" & DtpData_Fim.Text & "',  " _
                & " 105))) and (DOCUMENTO_CB.Vendedor IN (" & Filtro & ")) ORDER BY NOME,DATAEMISSAO"

            ElseIf Not chkFAC.Checked And chkVD.Checked And Not chkNTC.Checked And chkNTD.Checked Then
                ' Receipts and debit notes in one list; no credit-note half is needed.
                tiposDoc = "'10','13'"
                ' Both types keep their stored sign, so receipts of 90 and a debit note of 10 sum
                ' to 100.
                sql = "SELECT TOP (100) PERCENT dbo.TIPOS_DOCUMENTOS.Descricao AS 'Tipo Venda', dbo.TIPOS_DOCUMENTOS.Codigo AS 'TipoDoc', dbo.DOCUMENTO_CB.Codigo, " _
               & " dbo.DOCUMENTO_CB.DataEmissao, dbo.DOCUMENTO_CB.Cod_Cliente AS [Cod. Cliente], dbo.DOCUMENTO_CB.Nome_Cliente AS Nome, " _
                & " dbo.DOCUMENTO_CB.ValorTotal AS Valor, dbo.DOCUMENTO_CB.ValorIva AS Iva, dbo.DOCUMENTO_CB.GrandTotal AS [Valor Total] " _
                & " FROM dbo.DOCUMENTO_CB INNER JOIN " _
                & " dbo.TIPOS_DOCUMENTOS ON dbo.DOCUMENTO_CB.Tipo_Doc = dbo.TIPOS_DOCUMENTOS.Codigo " _
                & " WHERE (dbo.DOCUMENTO_CB.Emitir = 1) AND (dbo.DOCUMENTO_CB.InvoiceStatus <> 'A') AND (dbo.DOCUMENTO_CB.Tipo_Doc IN (" & tiposDoc & ")) AND " _
                & " (dbo.DOCUMENTO_CB.DataEmissao >= CONVERT(SMALLDATETIME, '" & DtpData_Inicio.Text & "', 105) AND dbo.DOCUMENTO_CB.DataEmissao < DATEADD(DAY, 1, CONVERT(SMALLDATETIME, '" & DtpData_Fim.Text & "',  " _
                & " 105))) and (DOCUMENTO_CB.Vendedor IN (" & Filtro & "))" _
                & " ORDER BY NOME,DATAEMISSAO"

            ElseIf Not chkFAC.Checked And Not chkVD.Checked And chkNTC.Checked And chkNTD.Checked Then
                ' Debit notes go in the list, and credit notes come through the negated half.
                tiposDoc = "'10'"
                ' A debit note of 40 and a credit note of 15 from a listed seller give rows 40 and
                ' -15, which net to 25.
                sql = "SELECT TOP (100) PERCENT dbo.TIPOS_DOCUMENTOS.Descricao AS 'Tipo Venda', dbo.TIPOS_DOCUMENTOS.Codigo AS 'TipoDoc', dbo.DOCUMENTO_CB.Codigo, " _
               & " dbo.DOCUMENTO_CB.DataEmissao, dbo.DOCUMENTO_CB.Cod_Cliente AS [Cod. Cliente], dbo.DOCUMENTO_CB.Nome_Cliente AS Nome, " _
                & " dbo.DOCUMENTO_CB.ValorTotal AS Valor, dbo.DOCUMENTO_CB.ValorIva AS Iva, dbo.DOCUMENTO_CB.GrandTotal AS [Valor Total] " _
                & " FROM dbo.DOCUMENTO_CB INNER JOIN " _
                & " dbo.TIPOS_DOCUMENTOS ON dbo.DOCUMENTO_CB.Tipo_Doc = dbo.TIPOS_DOCUMENTOS.Codigo " _
                & " WHERE (dbo.DOCUMENTO_CB.Emitir = 1) AND (dbo.DOCUMENTO_CB.InvoiceStatus <> 'A') AND (dbo.DOCUMENTO_CB.Tipo_Doc IN (" & tiposDoc & ")) AND " _
                & " (dbo.DOCUMENTO_CB.DataEmissao >= CONVERT(SMALLDATETIME, '" & DtpData_Inicio.Text & "', 105) AND dbo.DOCUMENTO_CB.DataEmissao < DATEADD(DAY, 1, CONVERT(SMALLDATETIME, '" & DtpData_Fim.Text & "',  " _
                & " 105))) and (DOCUMENTO_CB.Vendedor IN (" & Filtro & "))" _
                & " union all " _
                & "SELECT TOP (100) PERCENT dbo.TIPOS_DOCUMENTOS.Descricao AS 'Tipo Venda', dbo.TIPOS_DOCUMENTOS.Codigo AS 'TipoDoc', dbo.DOCUMENTO_CB.Codigo, " _
                & "  dbo.DOCUMENTO_CB.DataEmissao, dbo.DOCUMENTO_CB.Cod_Cliente AS [Cod. Cliente], dbo.DOCUMENTO_CB.Nome_Cliente AS Nome, " _
                & "  dbo.DOCUMENTO_CB.ValorTotal*(-1) AS Valor, dbo.DOCUMENTO_CB.ValorIva*(-1) AS Iva, dbo.DOCUMENTO_CB.GrandTotal*(-1) AS [Valor Total] " _
                & " FROM dbo.DOCUMENTO_CB INNER JOIN " _
                & " dbo.TIPOS_DOCUMENTOS ON dbo.DOCUMENTO_CB.Tipo_Doc = dbo.TIPOS_DOCUMENTOS.Codigo " _
                & " WHERE (dbo.DOCUMENTO_CB.Emitir = 1) AND (dbo.DOCUMENTO_CB.InvoiceStatus <> 'A') AND (dbo.DOCUMENTO_CB.Tipo_Doc IN ('11')) AND " _
                & "  (dbo.DOCUMENTO_CB.DataEmissao >= CONVERT(SMALLDATETIME, '" & DtpData_Inicio.Text & "', 105) AND dbo.DOCUMENTO_CB.DataEmissao < DATEADD(DAY, 1, CONVERT(SMALLDATETIME, '" & DtpData_Fim.Text & "',  " _
                & " 105))) and (DOCUMENTO_CB.Vendedor IN (" & Filtro & ")) ORDER BY NOME,DATAEMISSAO"

            ElseIf chkFAC.Checked And chkVD.Checked And chkNTC.Checked And Not chkNTD.Checked Then
                ' Invoices and receipts go in the list, and credit notes are negated below.
                tiposDoc = "'1','13'"
                ' An invoice of 100, a receipt of 60 and a credit note of 40 give 100, 60 and -40,
                ' which sum to 120. All three appear interleaved by client name and date.
                sql = "SELECT TOP (100) PERCENT dbo.TIPOS_DOCUMENTOS.Descricao AS 'Tipo Venda', dbo.TIPOS_DOCUMENTOS.Codigo AS 'TipoDoc', dbo.DOCUMENTO_CB.Codigo, " _
               & " dbo.DOCUMENTO_CB.DataEmissao, dbo.DOCUMENTO_CB.Cod_Cliente AS [Cod. Cliente], dbo.DOCUMENTO_CB.Nome_Cliente AS Nome, " _
                & " dbo.DOCUMENTO_CB.ValorTotal AS Valor, dbo.DOCUMENTO_CB.ValorIva AS Iva, dbo.DOCUMENTO_CB.GrandTotal AS [Valor Total] " _
                & " FROM dbo.DOCUMENTO_CB INNER JOIN " _
                & " dbo.TIPOS_DOCUMENTOS ON dbo.DOCUMENTO_CB.Tipo_Doc = dbo.TIPOS_DOCUMENTOS.Codigo " _
                & " WHERE (dbo.DOCUMENTO_CB.Emitir = 1) AND (dbo.DOCUMENTO_CB.InvoiceStatus <> 'A') AND (dbo.DOCUMENTO_CB.Tipo_Doc IN (" & tiposDoc & ")) AND " _
                & " (dbo.DOCUMENTO_CB.DataEmissao >= CONVERT(SMALLDATETIME, '" & DtpData_Inicio.Text & "', 105) AND dbo.DOCUMENTO_CB.DataEmissao < DATEADD(DAY, 1, CONVERT(SMALLDATETIME, '" & DtpData_Fim.Text & "',  " _
                & " 105))) and (DOCUMENTO_CB.Vendedor IN (" & Filtro & "))" _
                & " union all " _
                & "SELECT TOP (100) PERCENT dbo.TIPOS_DOCUMENTOS.Descricao AS 'Tipo Venda', dbo.TIPOS_DOCUMENTOS.Codigo AS 'TipoDoc', dbo.DOCUMENTO_CB.Codigo, " _
                & "  dbo.DOCUMENTO_CB.DataEmissao, dbo.DOCUMENTO_CB.Cod_Cliente AS [Cod. Cliente], dbo.DOCUMENTO_CB.Nome_Cliente AS Nome, " _
                & "  dbo.DOCUMENTO_CB.ValorTotal*(-1) AS Valor, dbo.DOCUMENTO_CB.ValorIva*(-1) AS Iva, dbo.DOCUMENTO_CB.GrandTotal*(-1) AS [Valor Total] " _
                & " FROM dbo.DOCUMENTO_CB INNER JOIN " _
                & " dbo.TIPOS_DOCUMENTOS ON dbo.DOCUMENTO_CB.Tipo_Doc = dbo.TIPOS_DOCUMENTOS.Codigo " _
                & " WHERE (dbo.DOCUMENTO_CB.Emitir = 1) AND (dbo.DOCUMENTO_CB.InvoiceStatus <> 'A') AND (dbo.DOCUMENTO_CB.Tipo_Doc IN ('11')) AND " _
                & "  (dbo.DOCUMENTO_CB.DataEmissao >= CONVERT(SMALLDATETIME, '" & DtpData_Inicio.Text & "', 105) AND dbo.DOCUMENTO_CB.DataEmissao < DATEADD(DAY, 1, CONVERT(SMALLDATETIME, '" & DtpData_Fim.Text & "',  " _
                & " 105))) and (DOCUMENTO_CB.Vendedor IN (" & Filtro & ")) ORDER BY NOME,DATAEMISSAO"

            ElseIf chkFAC.Checked And Not chkVD.Checked And chkNTC.Checked And chkNTD.Checked Then
                ' Invoices and debit notes go in the list, and credit notes are negated below.
                tiposDoc = "'1','10'"
                ' An invoice of 100, a debit note of 20 and a credit note of 30 give 100, 20 and
                ' -30, which net to 90.
                sql = "SELECT TOP (100) PERCENT dbo.TIPOS_DOCUMENTOS.Descricao AS 'Tipo Venda', dbo.TIPOS_DOCUMENTOS.Codigo AS 'TipoDoc', dbo.DOCUMENTO_CB.Codigo, " _
               & " dbo.DOCUMENTO_CB.DataEmissao, dbo.DOCUMENTO_CB.Cod_Cliente AS [Cod. Cliente], dbo.DOCUMENTO_CB.Nome_Cliente AS Nome, " _
                & " dbo.DOCUMENTO_CB.ValorTotal AS Valor, dbo.DOCUMENTO_CB.ValorIva AS Iva, dbo.DOCUMENTO_CB.GrandTotal AS [Valor Total] " _
                & " FROM dbo.DOCUMENTO_CB INNER JOIN " _
                & " dbo.TIPOS_DOCUMENTOS ON dbo.DOCUMENTO_CB.Tipo_Doc = dbo.TIPOS_DOCUMENTOS.Codigo " _
                & " WHERE (dbo.DOCUMENTO_CB.Emitir = 1) AND (dbo.DOCUMENTO_CB.InvoiceStatus <> 'A') AND (dbo.DOCUMENTO_CB.Tipo_Doc IN (" & tiposDoc & ")) AND " _
                & " (dbo.DOCUMENTO_CB.DataEmissao >= CONVERT(SMALLDATETIME, '" & DtpData_Inicio.Text & "', 105) AND dbo.DOCUMENTO_CB.DataEmissao < DATEADD(DAY, 1, CONVERT(SMALLDATETIME, '" & DtpData_Fim.Text & "',  " _
                & " 105))) and (DOCUMENTO_CB.Vendedor IN (" & Filtro & "))" _
                & " union all " _
                & "SELECT TOP (100) PERCENT dbo.TIPOS_DOCUMENTOS.Descricao AS 'Tipo Venda', dbo.TIPOS_DOCUMENTOS.Codigo AS 'TipoDoc', dbo.DOCUMENTO_CB.Codigo, " _
                & "  dbo.DOCUMENTO_CB.DataEmissao, dbo.DOCUMENTO_CB.Cod_Cliente AS [Cod. Cliente], dbo.DOCUMENTO_CB.Nome_Cliente AS Nome, " _
                & "  dbo.DOCUMENTO_CB.ValorTotal*(-1) AS Valor, dbo.DOCUMENTO_CB.ValorIva*(-1) AS Iva, dbo.DOCUMENTO_CB.GrandTotal*(-1) AS [Valor Total] " _
                & " FROM dbo.DOCUMENTO_CB INNER JOIN " _
                & " dbo.TIPOS_DOCUMENTOS ON dbo.DOCUMENTO_CB.Tipo_Doc = dbo.TIPOS_DOCUMENTOS.Codigo " _
                & " WHERE (dbo.DOCUMENTO_CB.Emitir = 1) AND (dbo.DOCUMENTO_CB.InvoiceStatus <> 'A') AND (dbo.DOCUMENTO_CB.Tipo_Doc IN ('11')) AND " _
                & "  (dbo.DOCUMENTO_CB.DataEmissao >= CONVERT(SMALLDATETIME, '" & DtpData_Inicio.Text & "', 105) AND dbo.DOCUMENTO_CB.DataEmissao < DATEADD(DAY, 1, CONVERT(SMALLDATETIME, '" & DtpData_Fim.Text & "',  " _
                & " 105))) and (DOCUMENTO_CB.Vendedor IN (" & Filtro & ")) ORDER BY NOME,DATAEMISSAO"

            ElseIf chkFAC.Checked And chkVD.Checked And Not chkNTC.Checked And chkNTD.Checked Then
                ' This list matches the all-four branch, but because chkNTC is clear, no
                ' credit-note half follows.
                tiposDoc = "'1','10','13'"
                ' Three positive types go through one SELECT; with chkNTC also checked, the first
                ' branch runs instead and adds the negated half.
                sql = "SELECT TOP (100) PERCENT dbo.TIPOS_DOCUMENTOS.Descricao AS 'Tipo Venda', dbo.TIPOS_DOCUMENTOS.Codigo AS 'TipoDoc', dbo.DOCUMENTO_CB.Codigo, " _
               & " dbo.DOCUMENTO_CB.DataEmissao, dbo.DOCUMENTO_CB.Cod_Cliente AS [Cod. Cliente], dbo.DOCUMENTO_CB.Nome_Cliente AS Nome, " _
                & " dbo.DOCUMENTO_CB.ValorTotal AS Valor, dbo.DOCUMENTO_CB.ValorIva AS Iva, dbo.DOCUMENTO_CB.GrandTotal AS [Valor Total] " _
                & " FROM dbo.DOCUMENTO_CB INNER JOIN " _
                & " dbo.TIPOS_DOCUMENTOS ON dbo.DOCUMENTO_CB.Tipo_Doc = dbo.TIPOS_DOCUMENTOS.Codigo " _
                & " WHERE (dbo.DOCUMENTO_CB.Emitir = 1) AND (dbo.DOCUMENTO_CB.InvoiceStatus <> 'A') AND (dbo.DOCUMENTO_CB.Tipo_Doc IN (" & tiposDoc & ")) AND " _
                & " (dbo.DOCUMENTO_CB.DataEmissao >= CONVERT(SMALLDATETIME, '" & DtpData_Inicio.Text & "', 105) AND dbo.DOCUMENTO_CB.DataEmissao < DATEADD(DAY, 1, CONVERT(SMALLDATETIME, '" & DtpData_Fim.Text & "',  " _
                & " 105))) and (DOCUMENTO_CB.Vendedor IN (" & Filtro & "))" _
                & " ORDER BY NOME,DATAEMISSAO"

            ElseIf Not chkFAC.Checked And chkVD.Checked And chkNTC.Checked And chkNTD.Checked Then
                ' Receipts and debit notes go in the list, and credit notes are negated below.
                tiposDoc = "'10','13'"
                ' The space before "union all" comes from the trailing space of the previous
                ' piece, after ")))". Removing both spaces would still parse after the
                ' parenthesis, but the space after "union all" must stay to separate it from
                ' SELECT.
                sql = "SELECT TOP (100) PERCENT dbo.TIPOS_DOCUMENTOS.Descricao AS 'Tipo Venda', dbo.TIPOS_DOCUMENTOS.Codigo AS 'TipoDoc', dbo.DOCUMENTO_CB.Codigo, " _
                & " dbo.DOCUMENTO_CB.DataEmissao, dbo.DOCUMENTO_CB.Cod_Cliente AS [Cod. Cliente], dbo.DOCUMENTO_CB.Nome_Cliente AS Nome, " _
                & " dbo.DOCUMENTO_CB.ValorTotal AS Valor, dbo.DOCUMENTO_CB.ValorIva AS Iva, dbo.DOCUMENTO_CB.GrandTotal AS [Valor Total] " _
                & " FROM dbo.DOCUMENTO_CB INNER JOIN " _
                & " dbo.TIPOS_DOCUMENTOS ON dbo.DOCUMENTO_CB.Tipo_Doc = dbo.TIPOS_DOCUMENTOS.Codigo " _
                & " WHERE (dbo.DOCUMENTO_CB.Emitir = 1) AND (dbo.DOCUMENTO_CB.InvoiceStatus <> 'A') AND (dbo.DOCUMENTO_CB.Tipo_Doc IN (" & tiposDoc & ")) AND " _
                & " (dbo.DOCUMENTO_CB.DataEmissao >= CONVERT(SMALLDATETIME, '" & DtpData_Inicio.Text & "', 105) AND dbo.DOCUMENTO_CB.DataEmissao < DATEADD(DAY, 1, CONVERT(SMALLDATETIME, '" & DtpData_Fim.Text & "',  " _
                & " 105))) and (DOCUMENTO_CB.Vendedor IN (" & Filtro & ")) " _
                & "union all " _
                & "SELECT TOP (100) PERCENT dbo.TIPOS_DOCUMENTOS.Descricao AS 'Tipo Venda', dbo.TIPOS_DOCUMENTOS.Codigo AS 'TipoDoc', dbo.DOCUMENTO_CB.Codigo, " _
                & "  dbo.DOCUMENTO_CB.DataEmissao, dbo.DOCUMENTO_CB.Cod_Cliente AS [Cod. Cliente], dbo.DOCUMENTO_CB.Nome_Cliente AS Nome, " _
                & "  dbo.DOCUMENTO_CB.ValorTotal*(-1) AS Valor, dbo.DOCUMENTO_CB.ValorIva*(-1) AS Iva, dbo.DOCUMENTO_CB.GrandTotal*(-1) AS [Valor Total] " _
                & " FROM dbo.DOCUMENTO_CB INNER JOIN " _
                & " dbo.TIPOS_DOCUMENTOS ON dbo.DOCUMENTO_CB.Tipo_Doc = dbo.TIPOS_DOCUMENTOS.Codigo " _
                & " WHERE (dbo.DOCUMENTO_CB.Emitir = 1) AND (dbo.DOCUMENTO_CB.InvoiceStatus <> 'A') AND (dbo.DOCUMENTO_CB.Tipo_Doc IN ('11')) AND " _
                & "  (dbo.DOCUMENTO_CB.DataEmissao >= CONVERT(SMALLDATETIME, '" & DtpData_Inicio.Text & "', 105) AND dbo.DOCUMENTO_CB.DataEmissao < DATEADD(DAY, 1, CONVERT(SMALLDATETIME, '" & DtpData_Fim.Text & "',  " _
                & " 105))) and (DOCUMENTO_CB.Vendedor IN (" & Filtro & ")) ORDER BY NOME,DATAEMISSAO"

            End If
        End If
        ' sql holds String.Empty only when every box is clear; each other combination assigned a
        ' statement ending in ORDER BY NOME,DATAEMISSAO.
        Return sql
    End Function

End Class
