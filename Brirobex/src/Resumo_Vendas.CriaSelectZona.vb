Partial Public Class Resumo_Vendas
    Inherits DevComponents.DotNetBar.Office2007Form

    ''' <summary>
    ''' Builds the T-SQL text for a zone-filtered sales list but does not run it. It reads the four
    ''' document-type check boxes, the two date pickers and the form's Filtro value, and returns one
    ''' query string. Each box brings in one Tipo_Doc code: chkFAC gives '1', chkVD gives '13',
    ''' chkNTD gives '10' and chkNTC gives '11'.
    ''' </summary>
    Private Function Cria_Select_Zona()
        ' No branch assigns this when all four boxes are clear, so in that one case it stays
        ' String.Empty and is returned as is.
        Dim SELECTE As String = String.Empty
        ' Holds the comma-separated, quoted type codes placed in Tipo_Doc IN (...) of the first
        ' SELECT. It holds '11' only when chkNTC is the one box checked. Otherwise '11' never
        ' appears here.
        Dim FILTRO_TIPOS As String = String.Empty
        ' The If/ElseIf chain lists all 16 on/off combinations of the four boxes, one branch each,
        ' so exactly one branch runs. Every branch where chkNTC is checked together with at least
        ' one other box appends a UNION ALL SELECT for type '11' with negated amounts.
        If chkFAC.Checked = True And chkVD.Checked = True And chkNTC.Checked = True And chkNTD.Checked = True Then
            ' All four checked: the first SELECT takes '1','10','13', and '11' is left to the
            ' negated second SELECT.
            FILTRO_TIPOS = "'1','10','13'"
            ' Every query built here has the same WHERE shape. DOCUMENTO_CB is inner-joined to
            ' TIPOS_DOCUMENTOS on Tipo_Doc = Codigo, so documents whose type has no
            ' TIPOS_DOCUMENTOS row drop out. Rows also need Emitir = 1, InvoiceStatus other than
            ' 'A', a type in the list, a date in the window, and a client whose zone is in Filtro.
            ' Here a second SELECT, joined by UNION ALL, adds type '11' with Valor, Iva and Valor
            ' Total multiplied by -1.
            SELECTE = "SELECT TOP (100) PERCENT dbo.TIPOS_DOCUMENTOS.Descricao AS 'Tipo Venda', dbo.TIPOS_DOCUMENTOS.Codigo AS 'TipoDoc', dbo.DOCUMENTO_CB.Codigo, " & _
 " dbo.DOCUMENTO_CB.DataEmissao, dbo.DOCUMENTO_CB.Cod_Cliente AS [Cod. Cliente], dbo.DOCUMENTO_CB.Nome_Cliente AS Nome, " & _
 " dbo.DOCUMENTO_CB.ValorTotal AS Valor, dbo.DOCUMENTO_CB.ValorIva AS Iva, dbo.DOCUMENTO_CB.GrandTotal AS [Valor Total] " & _
 " FROM dbo.DOCUMENTO_CB INNER JOIN " & _
 " dbo.TIPOS_DOCUMENTOS ON dbo.DOCUMENTO_CB.Tipo_Doc = dbo.TIPOS_DOCUMENTOS.Codigo " & _
 " WHERE (dbo.DOCUMENTO_CB.Emitir = 1) AND (dbo.DOCUMENTO_CB.InvoiceStatus <> 'A') AND (dbo.DOCUMENTO_CB.Tipo_Doc IN (" & FILTRO_TIPOS & ")) AND " & _
 " (dbo.DOCUMENTO_CB.DataEmissao >= CONVERT(SMALLDATETIME, '" & DtpData_Inicio.Text & "', 105) AND dbo.DOCUMENTO_CB.DataEmissao < DATEADD(DAY, 1, CONVERT(SMALLDATETIME, '" & DtpData_Fim.Text & "',  " & _
 " 105))) and COD_CLIENTE IN(SELECT CODIGO_MANUAL FROM CLIENTES WHERE ZONA_CLIENTE IN (" & Filtro & ")) union all" & _
 " SELECT TOP (100) PERCENT dbo.TIPOS_DOCUMENTOS.Descricao AS 'Tipo Venda', dbo.TIPOS_DOCUMENTOS.Codigo AS 'TipoDoc', dbo.DOCUMENTO_CB.Codigo,  " & _
 " dbo.DOCUMENTO_CB.DataEmissao, dbo.DOCUMENTO_CB.Cod_Cliente AS [Cod. Cliente], dbo.DOCUMENTO_CB.Nome_Cliente AS Nome,  " & _
 " dbo.DOCUMENTO_CB.ValorTotal*(-1) AS Valor, dbo.DOCUMENTO_CB.ValorIva*(-1) AS Iva, dbo.DOCUMENTO_CB.GrandTotal*(-1) AS [Valor Total] " & _
 " FROM dbo.DOCUMENTO_CB INNER JOIN " & _
 " dbo.TIPOS_DOCUMENTOS ON dbo.DOCUMENTO_CB.Tipo_Doc = dbo.TIPOS_DOCUMENTOS.Codigo " & _
 " WHERE (dbo.DOCUMENTO_CB.Emitir = 1) AND (dbo.DOCUMENTO_CB.InvoiceStatus <> 'A') AND (dbo.DOCUMENTO_CB.Tipo_Doc IN ('11')) AND  " & _
 " (dbo.DOCUMENTO_CB.DataEmissao >= CONVERT(SMALLDATETIME, '" & DtpData_Inicio.Text & "', 105) AND dbo.DOCUMENTO_CB.DataEmissao < DATEADD(DAY, 1, CONVERT(SMALLDATETIME, '" & DtpData_Fim.Text & "',  " & _
 " 105))) and COD_CLIENTE IN(SELECT CODIGO_MANUAL FROM CLIENTES WHERE ZONA_CLIENTE IN (" & Filtro & ")) ORDER BY NOME,DATAEMISSAO"

        ElseIf chkFAC.Checked = True And chkVD.Checked = False And chkNTC.Checked = False And chkNTD.Checked = False Then
            ' Only chkFAC checked: the query covers type '1' alone, with a single SELECT and no
            ' UNION.
            FILTRO_TIPOS = "'1'"
            ' CONVERT style 105 reads the picker text as dd-mm-yyyy, so DtpData_Inicio.Text and
            ' DtpData_Fim.Text must be in that form or SQL Server raises a conversion error. The
            ' start bound is inclusive from midnight. The end bound is DATEADD one day with a
            ' strict <, so a document stamped 23:59 on the end day is kept and one at 00:00 the
            ' next day is not.
            SELECTE = "SELECT TOP (100) PERCENT dbo.TIPOS_DOCUMENTOS.Descricao AS 'Tipo Venda', dbo.TIPOS_DOCUMENTOS.Codigo AS 'TipoDoc', dbo.DOCUMENTO_CB.Codigo, " & _
 " dbo.DOCUMENTO_CB.DataEmissao, dbo.DOCUMENTO_CB.Cod_Cliente AS [Cod. Cliente], dbo.DOCUMENTO_CB.Nome_Cliente AS Nome, " & _
 " dbo.DOCUMENTO_CB.ValorTotal AS Valor, dbo.DOCUMENTO_CB.ValorIva AS Iva, dbo.DOCUMENTO_CB.GrandTotal AS [Valor Total] " & _
 " FROM dbo.DOCUMENTO_CB INNER JOIN " & _
 " dbo.TIPOS_DOCUMENTOS ON dbo.DOCUMENTO_CB.Tipo_Doc = dbo.TIPOS_DOCUMENTOS.Codigo " & _
 " WHERE (dbo.DOCUMENTO_CB.Emitir = 1) AND (dbo.DOCUMENTO_CB.InvoiceStatus <> 'A') AND (dbo.DOCUMENTO_CB.Tipo_Doc IN (" & FILTRO_TIPOS & ")) AND " & _
 " (dbo.DOCUMENTO_CB.DataEmissao >= CONVERT(SMALLDATETIME, '" & DtpData_Inicio.Text & "', 105) AND dbo.DOCUMENTO_CB.DataEmissao < DATEADD(DAY, 1, CONVERT(SMALLDATETIME, '" & DtpData_Fim.Text & "',  " & _
 " 105))) and COD_CLIENTE IN(SELECT CODIGO_MANUAL FROM CLIENTES WHERE ZONA_CLIENTE IN (" & Filtro & ")) ORDER BY NOME,DATAEMISSAO"

        ElseIf chkFAC.Checked = False And chkVD.Checked = True And chkNTC.Checked = False And chkNTD.Checked = False Then
            ' Only chkVD checked: the query covers type '13' alone, as a single SELECT.
            FILTRO_TIPOS = "'13'"
            ' Filtro is pasted verbatim inside ZONA_CLIENTE IN (...). It must therefore already be
            ' a comma-separated list of SQL literals comparable with ZONA_CLIENTE, such as two
            ' quoted values separated by a comma. An empty Filtro leaves IN () with nothing
            ' inside, which SQL Server rejects.
            SELECTE = "SELECT TOP (100) PERCENT dbo.TIPOS_DOCUMENTOS.Descricao AS 'Tipo Venda', dbo.TIPOS_DOCUMENTOS.Codigo AS 'TipoDoc', dbo.DOCUMENTO_CB.Codigo, " & _
 " dbo.DOCUMENTO_CB.DataEmissao, dbo.DOCUMENTO_CB.Cod_Cliente AS [Cod. Cliente], dbo.DOCUMENTO_CB.Nome_Cliente AS Nome, " & _
 " dbo.DOCUMENTO_CB.ValorTotal AS Valor, dbo.DOCUMENTO_CB.ValorIva AS Iva, dbo.DOCUMENTO_CB.GrandTotal AS [Valor Total] " & _
 " FROM dbo.DOCUMENTO_CB INNER JOIN " & _
 " dbo.TIPOS_DOCUMENTOS ON dbo.DOCUMENTO_CB.Tipo_Doc = dbo.TIPOS_DOCUMENTOS.Codigo " & _
 " WHERE (dbo.DOCUMENTO_CB.Emitir = 1) AND (dbo.DOCUMENTO_CB.InvoiceStatus <> 'A') AND (dbo.DOCUMENTO_CB.Tipo_Doc IN (" & FILTRO_TIPOS & ")) AND " & _
 " (dbo.DOCUMENTO_CB.DataEmissao >= CONVERT(SMALLDATETIME, '" & DtpData_Inicio.Text & "', 105) AND dbo.DOCUMENTO_CB.DataEmissao < DATEADD(DAY, 1, CONVERT(SMALLDATETIME, '" & DtpData_Fim.Text & "',  " & _
 " 105))) and COD_CLIENTE IN(SELECT CODIGO_MANUAL FROM CLIENTES WHERE ZONA_CLIENTE IN (" & Filtro & ")) ORDER BY NOME,DATAEMISSAO"

        ElseIf chkFAC.Checked = False And chkVD.Checked = False And chkNTC.Checked = True And chkNTD.Checked = False Then
            ' Only chkNTC checked: '11' goes into the first SELECT's list, and no second SELECT is
            ' built. Type '11' rows therefore come back with their stored signs in this case.
            FILTRO_TIPOS = "'11'"
            ' Every SELECT in every branch has the same nine columns in the same order: 'Tipo
            ' Venda', TipoDoc, Codigo, DataEmissao, [Cod. Cliente], Nome, Valor, Iva, [Valor
            ' Total]. UNION ALL needs the same column count and compatible types in both halves,
            ' so a column added to one SELECT must be added to all of them.
            SELECTE = "SELECT TOP (100) PERCENT dbo.TIPOS_DOCUMENTOS.Descricao AS 'Tipo Venda', dbo.TIPOS_DOCUMENTOS.Codigo AS 'TipoDoc', dbo.DOCUMENTO_CB.Codigo, " & _
 " dbo.DOCUMENTO_CB.DataEmissao, dbo.DOCUMENTO_CB.Cod_Cliente AS [Cod. Cliente], dbo.DOCUMENTO_CB.Nome_Cliente AS Nome, " & _
 " dbo.DOCUMENTO_CB.ValorTotal AS Valor, dbo.DOCUMENTO_CB.ValorIva AS Iva, dbo.DOCUMENTO_CB.GrandTotal AS [Valor Total] " & _
 " FROM dbo.DOCUMENTO_CB INNER JOIN " & _
 " dbo.TIPOS_DOCUMENTOS ON dbo.DOCUMENTO_CB.Tipo_Doc = dbo.TIPOS_DOCUMENTOS.Codigo " & _
 " WHERE (dbo.DOCUMENTO_CB.Emitir = 1) AND (dbo.DOCUMENTO_CB.InvoiceStatus <> 'A') AND (dbo.DOCUMENTO_CB.Tipo_Doc IN (" & FILTRO_TIPOS & ")) AND " & _
 " (dbo.DOCUMENTO_CB.DataEmissao >= CONVERT(SMALLDATETIME, '" & DtpData_Inicio.Text & "', 105) AND dbo.DOCUMENTO_CB.DataEmissao < DATEADD(DAY, 1, CONVERT(SMALLDATETIME, '" & DtpData_Fim.Text & "',  " & _
 " 105))) and COD_CLIENTE IN(SELECT CODIGO_MANUAL FROM CLIENTES WHERE ZONA_CLIENTE IN (" & Filtro & ")) ORDER BY NOME,DATAEMISSAO"

        ElseIf chkFAC.Checked = False And chkVD.Checked = False And chkNTC.Checked = False And chkNTD.Checked = True Then
            ' Only chkNTD checked: the query covers type '10' alone, as a single SELECT.
            FILTRO_TIPOS = "'10'"
            ' TOP (100) PERCENT returns every row that qualifies, so it does not cap the result.
            ' The closing ORDER BY sorts by client name, then emission date.
            SELECTE = "SELECT TOP (100) PERCENT dbo.TIPOS_DOCUMENTOS.Descricao AS 'Tipo Venda', dbo.TIPOS_DOCUMENTOS.Codigo AS 'TipoDoc', dbo.DOCUMENTO_CB.Codigo, " & _
 " dbo.DOCUMENTO_CB.DataEmissao, dbo.DOCUMENTO_CB.Cod_Cliente AS [Cod. Cliente], dbo.DOCUMENTO_CB.Nome_Cliente AS Nome, " & _
 " dbo.DOCUMENTO_CB.ValorTotal AS Valor, dbo.DOCUMENTO_CB.ValorIva AS Iva, dbo.DOCUMENTO_CB.GrandTotal AS [Valor Total] " & _
 " FROM dbo.DOCUMENTO_CB INNER JOIN " & _
 " dbo.TIPOS_DOCUMENTOS ON dbo.DOCUMENTO_CB.Tipo_Doc = dbo.TIPOS_DOCUMENTOS.Codigo " & _
 " WHERE (dbo.DOCUMENTO_CB.Emitir = 1) AND (dbo.DOCUMENTO_CB.InvoiceStatus <> 'A') AND (dbo.DOCUMENTO_CB.Tipo_Doc IN (" & FILTRO_TIPOS & ")) AND " & _
 " (dbo.DOCUMENTO_CB.DataEmissao >= CONVERT(SMALLDATETIME, '" & DtpData_Inicio.Text & "', 105) AND dbo.DOCUMENTO_CB.DataEmissao < DATEADD(DAY, 1, CONVERT(SMALLDATETIME, '" & DtpData_Fim.Text & "',  " & _
 " 105))) and COD_CLIENTE IN(SELECT CODIGO_MANUAL FROM CLIENTES WHERE ZONA_CLIENTE IN (" & Filtro & ")) ORDER BY NOME,DATAEMISSAO"

        ElseIf chkFAC.Checked = False And chkVD.Checked = False And chkNTC.Checked = False And chkNTD.Checked = False Then

        ElseIf chkFAC.Checked = True And chkVD.Checked = True And chkNTC.Checked = False And chkNTD.Checked = False Then
            ' chkFAC and chkVD checked: '1' and '13' share one IN list. There is no negated half
            ' because chkNTC is clear.
            FILTRO_TIPOS = "'1','13'"
            ' Both types come from one SELECT, so the final ORDER BY interleaves their rows by
            ' client name and date rather than grouping them by type.
            SELECTE = "SELECT TOP (100) PERCENT dbo.TIPOS_DOCUMENTOS.Descricao AS 'Tipo Venda', dbo.TIPOS_DOCUMENTOS.Codigo AS 'TipoDoc', dbo.DOCUMENTO_CB.Codigo, " & _
 " dbo.DOCUMENTO_CB.DataEmissao, dbo.DOCUMENTO_CB.Cod_Cliente AS [Cod. Cliente], dbo.DOCUMENTO_CB.Nome_Cliente AS Nome, " & _
 " dbo.DOCUMENTO_CB.ValorTotal AS Valor, dbo.DOCUMENTO_CB.ValorIva AS Iva, dbo.DOCUMENTO_CB.GrandTotal AS [Valor Total] " & _
 " FROM dbo.DOCUMENTO_CB INNER JOIN " & _
 " dbo.TIPOS_DOCUMENTOS ON dbo.DOCUMENTO_CB.Tipo_Doc = dbo.TIPOS_DOCUMENTOS.Codigo " & _
 " WHERE (dbo.DOCUMENTO_CB.Emitir = 1) AND (dbo.DOCUMENTO_CB.InvoiceStatus <> 'A') AND (dbo.DOCUMENTO_CB.Tipo_Doc IN (" & FILTRO_TIPOS & ")) AND " & _
 " (dbo.DOCUMENTO_CB.DataEmissao >= CONVERT(SMALLDATETIME, '" & DtpData_Inicio.Text & "', 105) AND dbo.DOCUMENTO_CB.DataEmissao < DATEADD(DAY, 1, CONVERT(SMALLDATETIME, '" & DtpData_Fim.Text & "',  " & _
 " 105))) and COD_CLIENTE IN(SELECT CODIGO_MANUAL FROM CLIENTES WHERE ZONA_CLIENTE IN (" & Filtro & ")) ORDER BY NOME,DATAEMISSAO"

        ElseIf chkFAC.Checked = True And chkVD.Checked = False And chkNTC.Checked = True And chkNTD.Checked = False Then
            ' chkFAC and chkNTC checked: the list holds only '1', and type '11' is handled
            ' entirely by the negated second SELECT.
            FILTRO_TIPOS = "'1'"
            ' The UNION ALL half multiplies ValorTotal, ValorIva and GrandTotal by -1 for type
            ' '11', so adding Valor over all rows nets them. For example, a type '1' row with
            ' Valor 100 and a type '11' row stored as 30 sum to 100 + (-30) = 70. The two halves
            ' filter on different type codes, so they cannot return the same document.
            SELECTE = "SELECT TOP (100) PERCENT dbo.TIPOS_DOCUMENTOS.Descricao AS 'Tipo Venda', dbo.TIPOS_DOCUMENTOS.Codigo AS 'TipoDoc', dbo.DOCUMENTO_CB.Codigo, " & _
 " dbo.DOCUMENTO_CB.DataEmissao, dbo.DOCUMENTO_CB.Cod_Cliente AS [Cod. Cliente], dbo.DOCUMENTO_CB.Nome_Cliente AS Nome, " & _
 " dbo.DOCUMENTO_CB.ValorTotal AS Valor, dbo.DOCUMENTO_CB.ValorIva AS Iva, dbo.DOCUMENTO_CB.GrandTotal AS [Valor Total] " & _
 " FROM dbo.DOCUMENTO_CB INNER JOIN " & _
 " dbo.TIPOS_DOCUMENTOS ON dbo.DOCUMENTO_CB.Tipo_Doc = dbo.TIPOS_DOCUMENTOS.Codigo " & _
 " WHERE (dbo.DOCUMENTO_CB.Emitir = 1) AND (dbo.DOCUMENTO_CB.InvoiceStatus <> 'A') AND (dbo.DOCUMENTO_CB.Tipo_Doc IN (" & FILTRO_TIPOS & ")) AND " & _
 " (dbo.DOCUMENTO_CB.DataEmissao >= CONVERT(SMALLDATETIME, '" & DtpData_Inicio.Text & "', 105) AND dbo.DOCUMENTO_CB.DataEmissao < DATEADD(DAY, 1, CONVERT(SMALLDATETIME, '" & DtpData_Fim.Text & "',  " & _
 " 105))) and COD_CLIENTE IN(SELECT CODIGO_MANUAL FROM CLIENTES WHERE ZONA_CLIENTE IN (" & Filtro & "))  union all" & _
 " SELECT TOP (100) PERCENT dbo.TIPOS_DOCUMENTOS.Descricao AS 'Tipo Venda', dbo.TIPOS_DOCUMENTOS.Codigo AS 'TipoDoc', dbo.DOCUMENTO_CB.Codigo,  " & _
 " dbo.DOCUMENTO_CB.DataEmissao, dbo.DOCUMENTO_CB.Cod_Cliente AS [Cod. Cliente], dbo.DOCUMENTO_CB.Nome_Cliente AS Nome,  " & _
 " dbo.DOCUMENTO_CB.ValorTotal*(-1) AS Valor, dbo.DOCUMENTO_CB.ValorIva*(-1) AS Iva, dbo.DOCUMENTO_CB.GrandTotal*(-1) AS [Valor Total] " & _
 " FROM dbo.DOCUMENTO_CB INNER JOIN " & _
 " dbo.TIPOS_DOCUMENTOS ON dbo.DOCUMENTO_CB.Tipo_Doc = dbo.TIPOS_DOCUMENTOS.Codigo " & _
 " WHERE (dbo.DOCUMENTO_CB.Emitir = 1) AND (dbo.DOCUMENTO_CB.InvoiceStatus <> 'A') AND (dbo.DOCUMENTO_CB.Tipo_Doc IN ('11')) AND  " & _
 " (dbo.DOCUMENTO_CB.DataEmissao >= CONVERT(SMALLDATETIME, '" & DtpData_Inicio.Text & "', 105) AND dbo.DOCUMENTO_CB.DataEmissao < DATEADD(DAY, 1, CONVERT(SMALLDATETIME, '" & DtpData_Fim.Text & "',  " & _
 " 105))) and COD_CLIENTE IN(SELECT CODIGO_MANUAL FROM CLIENTES WHERE ZONA_CLIENTE IN (" & Filtro & ")) ORDER BY NOME,DATAEMISSAO"

        ElseIf chkFAC.Checked = True And chkVD.Checked = False And chkNTC.Checked = False And chkNTD.Checked = True Then
            ' chkFAC and chkNTD checked: the list is '1','10', as a single SELECT with no negated
            ' half.
            FILTRO_TIPOS = "'1','10'"
            ' ORDER BY can refer to a select-list alias, so NOME sorts by the Nome alias of
            ' Nome_Cliente. Renaming that alias means changing the ORDER BY as well.
            SELECTE = "SELECT TOP (100) PERCENT dbo.TIPOS_DOCUMENTOS.Descricao AS 'Tipo Venda', dbo.TIPOS_DOCUMENTOS.Codigo AS 'TipoDoc', dbo.DOCUMENTO_CB.Codigo, " & _
 " dbo.DOCUMENTO_CB.DataEmissao, dbo.DOCUMENTO_CB.Cod_Cliente AS [Cod. Cliente], dbo.DOCUMENTO_CB.Nome_Cliente AS Nome, " & _
 " dbo.DOCUMENTO_CB.ValorTotal AS Valor, dbo.DOCUMENTO_CB.ValorIva AS Iva, dbo.DOCUMENTO_CB.GrandTotal AS [Valor Total] " & _
 " FROM dbo.DOCUMENTO_CB INNER JOIN " & _
 " dbo.TIPOS_DOCUMENTOS ON dbo.DOCUMENTO_CB.Tipo_Doc = dbo.TIPOS_DOCUMENTOS.Codigo " & _
 " WHERE (dbo.DOCUMENTO_CB.Emitir = 1) AND (dbo.DOCUMENTO_CB.InvoiceStatus <> 'A') AND (dbo.DOCUMENTO_CB.Tipo_Doc IN (" & FILTRO_TIPOS & ")) AND " & _
 " (dbo.DOCUMENTO_CB.DataEmissao >= CONVERT(SMALLDATETIME, '" & DtpData_Inicio.Text & "', 105) AND dbo.DOCUMENTO_CB.DataEmissao < DATEADD(DAY, 1, CONVERT(SMALLDATETIME, '" & DtpData_Fim.Text & "',  " & _
 " 105))) and COD_CLIENTE IN(SELECT CODIGO_MANUAL FROM CLIENTES WHERE ZONA_CLIENTE IN (" & Filtro & ")) ORDER BY NOME,DATAEMISSAO"

        ElseIf chkFAC.Checked = False And chkVD.Checked = True And chkNTC.Checked = True And chkNTD.Checked = False Then
            ' chkVD and chkNTC checked: '13' is returned as stored, and '11' comes from the
            ' negated second SELECT.
            FILTRO_TIPOS = "'13'"
            ' With UNION ALL, the closing ORDER BY sorts the combined rows using the first
            ' SELECT's column names. Negated type '11' rows are therefore mixed in with type '13'
            ' rows by client name and date, not listed after them.
            SELECTE = "SELECT TOP (100) PERCENT dbo.TIPOS_DOCUMENTOS.Descricao AS 'Tipo Venda', dbo.TIPOS_DOCUMENTOS.Codigo AS 'TipoDoc', dbo.DOCUMENTO_CB.Codigo, " & _
 " dbo.DOCUMENTO_CB.DataEmissao, dbo.DOCUMENTO_CB.Cod_Cliente AS [Cod. Cliente], dbo.DOCUMENTO_CB.Nome_Cliente AS Nome, " & _
 " dbo.DOCUMENTO_CB.ValorTotal AS Valor, dbo.DOCUMENTO_CB.ValorIva AS Iva, dbo.DOCUMENTO_CB.GrandTotal AS [Valor Total] " & _
 " FROM dbo.DOCUMENTO_CB INNER JOIN " & _
 " dbo.TIPOS_DOCUMENTOS ON dbo.DOCUMENTO_CB.Tipo_Doc = dbo.TIPOS_DOCUMENTOS.Codigo " & _
 " WHERE (dbo.DOCUMENTO_CB.Emitir = 1) AND (dbo.DOCUMENTO_CB.InvoiceStatus <> 'A') AND (dbo.DOCUMENTO_CB.Tipo_Doc IN (" & FILTRO_TIPOS & ")) AND " & _
 " (dbo.DOCUMENTO_CB.DataEmissao >= CONVERT(SMALLDATETIME, '" & DtpData_Inicio.Text & "', 105) AND dbo.DOCUMENTO_CB.DataEmissao < DATEADD(DAY, 1, CONVERT(SMALLDATETIME, '" & DtpData_Fim.Text & "',  " & _
 " 105))) and COD_CLIENTE IN(SELECT CODIGO_MANUAL FROM CLIENTES WHERE ZONA_CLIENTE IN (" & Filtro & ")) union all" & _
 " SELECT TOP (100) PERCENT dbo.TIPOS_DOCUMENTOS.Descricao AS 'Tipo Venda', dbo.TIPOS_DOCUMENTOS.Codigo AS 'TipoDoc', dbo.DOCUMENTO_CB.Codigo,  " & _
 " dbo.DOCUMENTO_CB.DataEmissao, dbo.DOCUMENTO_CB.Cod_Cliente AS [Cod. Cliente], dbo.DOCUMENTO_CB.Nome_Cliente AS Nome,  " & _
 " dbo.DOCUMENTO_CB.ValorTotal*(-1) AS Valor, dbo.DOCUMENTO_CB.ValorIva*(-1) AS Iva, dbo.DOCUMENTO_CB.GrandTotal*(-1) AS [Valor Total] " & _
 " FROM dbo.DOCUMENTO_CB INNER JOIN " & _
 " dbo.TIPOS_DOCUMENTOS ON dbo.DOCUMENTO_CB.Tipo_Doc = dbo.TIPOS_DOCUMENTOS.Codigo " & _
 " WHERE (dbo.DOCUMENTO_CB.Emitir = 1) AND (dbo.DOCUMENTO_CB.InvoiceStatus <> 'A') AND (dbo.DOCUMENTO_CB.Tipo_Doc IN ('11')) AND  " & _
 " (dbo.DOCUMENTO_CB.DataEmissao >= CONVERT(SMALLDATETIME, '" & DtpData_Inicio.Text & "', 105) AND dbo.DOCUMENTO_CB.DataEmissao < DATEADD(DAY, 1, CONVERT(SMALLDATETIME, '" & DtpData_Fim.Text & "',  " & _
 " 105))) and COD_CLIENTE IN(SELECT CODIGO_MANUAL FROM CLIENTES WHERE ZONA_CLIENTE IN (" & Filtro & ")) ORDER BY NOME,DATAEMISSAO"

        ElseIf chkFAC.Checked = False And chkVD.Checked = True And chkNTC.Checked = False And chkNTD.Checked = True Then
            ' chkVD and chkNTD checked: the list is '10','13', as a single SELECT with no negated
            ' half.
            FILTRO_TIPOS = "'10','13'"
            ' The picker texts and Filtro are concatenated when this function runs, so the
            ' returned string reflects the control values at that moment.
            SELECTE = "SELECT TOP (100) PERCENT dbo.TIPOS_DOCUMENTOS.Descricao AS 'Tipo Venda', dbo.TIPOS_DOCUMENTOS.Codigo AS 'TipoDoc', dbo.DOCUMENTO_CB.Codigo, " & _
 " dbo.DOCUMENTO_CB.DataEmissao, dbo.DOCUMENTO_CB.Cod_Cliente AS [Cod. Cliente], dbo.DOCUMENTO_CB.Nome_Cliente AS Nome, " & _
 " dbo.DOCUMENTO_CB.ValorTotal AS Valor, dbo.DOCUMENTO_CB.ValorIva AS Iva, dbo.DOCUMENTO_CB.GrandTotal AS [Valor Total] " & _
 " FROM dbo.DOCUMENTO_CB INNER JOIN " & _
 " dbo.TIPOS_DOCUMENTOS ON dbo.DOCUMENTO_CB.Tipo_Doc = dbo.TIPOS_DOCUMENTOS.Codigo " & _
 " WHERE (dbo.DOCUMENTO_CB.Emitir = 1) AND (dbo.DOCUMENTO_CB.InvoiceStatus <> 'A') AND (dbo.DOCUMENTO_CB.Tipo_Doc IN (" & FILTRO_TIPOS & ")) AND " & _
 " (dbo.DOCUMENTO_CB.DataEmissao >= CONVERT(SMALLDATETIME, '" & DtpData_Inicio.Text & "', 105) AND dbo.DOCUMENTO_CB.DataEmissao < DATEADD(DAY, 1, CONVERT(SMALLDATETIME, '" & DtpData_Fim.Text & "',  " & _
 " 105))) and COD_CLIENTE IN(SELECT CODIGO_MANUAL FROM CLIENTES WHERE ZONA_CLIENTE IN (" & Filtro & ")) ORDER BY NOME,DATAEMISSAO"


        ElseIf chkFAC.Checked = False And chkVD.Checked = False And chkNTC.Checked = True And chkNTD.Checked = True Then
            ' chkNTC and chkNTD checked: the list holds only '10', and type '11' comes from the
            ' negated second SELECT.
            FILTRO_TIPOS = "'10'"
            ' This has the same two-part shape as the chkFAC plus chkNTC branch, with '10' in
            ' place of '1'. Both halves repeat the Emitir, InvoiceStatus, date and zone
            ' conditions, so changing any of them means editing each half of every branch.
            SELECTE = "SELECT TOP (100) PERCENT dbo.TIPOS_DOCUMENTOS.Descricao AS 'Tipo Venda', dbo.TIPOS_DOCUMENTOS.Codigo AS 'TipoDoc', dbo.DOCUMENTO_CB.Codigo, " & _
 " dbo.DOCUMENTO_CB.DataEmissao, dbo.DOCUMENTO_CB.Cod_Cliente AS [Cod. Cliente], dbo.DOCUMENTO_CB.Nome_Cliente AS Nome, " & _
 " dbo.DOCUMENTO_CB.ValorTotal AS Valor, dbo.DOCUMENTO_CB.ValorIva AS Iva, dbo.DOCUMENTO_CB.GrandTotal AS [Valor Total] " & _
 " FROM dbo.DOCUMENTO_CB INNER JOIN " & _
 " dbo.TIPOS_DOCUMENTOS ON dbo.DOCUMENTO_CB.Tipo_Doc = dbo.TIPOS_DOCUMENTOS.Codigo " & _
 " WHERE (dbo.DOCUMENTO_CB.Emitir = 1) AND (dbo.DOCUMENTO_CB.InvoiceStatus <> 'A') AND (dbo.DOCUMENTO_CB.Tipo_Doc IN (" & FILTRO_TIPOS & ")) AND " & _
 " (dbo.DOCUMENTO_CB.DataEmissao >= CONVERT(SMALLDATETIME, '" & DtpData_Inicio.Text & "', 105) AND dbo.DOCUMENTO_CB.DataEmissao < DATEADD(DAY, 1, CONVERT(SMALLDATETIME, '" & DtpData_Fim.Text & "',  " & _
 " 105))) and COD_CLIENTE IN(SELECT CODIGO_MANUAL FROM CLIENTES WHERE ZONA_CLIENTE IN (" & Filtro & ")) union all" & _
 " SELECT TOP (100) PERCENT dbo.TIPOS_DOCUMENTOS.Descricao AS 'Tipo Venda', dbo.TIPOS_DOCUMENTOS.Codigo AS 'TipoDoc', dbo.DOCUMENTO_CB.Codigo,  " & _
 " dbo.DOCUMENTO_CB.DataEmissao, dbo.DOCUMENTO_CB.Cod_Cliente AS [Cod. Cliente], dbo.DOCUMENTO_CB.Nome_Cliente AS Nome,  " & _
 " dbo.DOCUMENTO_CB.ValorTotal*(-1) AS Valor, dbo.DOCUMENTO_CB.ValorIva*(-1) AS Iva, dbo.DOCUMENTO_CB.GrandTotal*(-1) AS [Valor Total] " & _
 " FROM dbo.DOCUMENTO_CB INNER JOIN " & _
 " dbo.TIPOS_DOCUMENTOS ON dbo.DOCUMENTO_CB.Tipo_Doc = dbo.TIPOS_DOCUMENTOS.Codigo " & _
 " WHERE (dbo.DOCUMENTO_CB.Emitir = 1) AND (dbo.DOCUMENTO_CB.InvoiceStatus <> 'A') AND (dbo.DOCUMENTO_CB.Tipo_Doc IN ('11')) AND  " & _
 " (dbo.DOCUMENTO_CB.DataEmissao >= CONVERT(SMALLDATETIME, '" & DtpData_Inicio.Text & "', 105) AND dbo.DOCUMENTO_CB.DataEmissao < DATEADD(DAY, 1, CONVERT(SMALLDATETIME, '" & DtpData_Fim.Text & "',  " & _
 " 105))) and COD_CLIENTE IN(SELECT CODIGO_MANUAL FROM CLIENTES WHERE ZONA_CLIENTE IN (" & Filtro & ")) ORDER BY NOME,DATAEMISSAO"


        ElseIf chkFAC.Checked = True And chkVD.Checked = True And chkNTC.Checked = True And chkNTD.Checked = False Then
            ' chkFAC, chkVD and chkNTC checked: the list is '1','13', plus the negated type '11'
            ' half.
            FILTRO_TIPOS = "'1','13'"
            ' The negated half hard-codes Tipo_Doc IN ('11') rather than using FILTRO_TIPOS.
            ' Changing FILTRO_TIPOS therefore never changes which rows are negated.
            SELECTE = "SELECT TOP (100) PERCENT dbo.TIPOS_DOCUMENTOS.Descricao AS 'Tipo Venda', dbo.TIPOS_DOCUMENTOS.Codigo AS 'TipoDoc', dbo.DOCUMENTO_CB.Codigo, " & _
 " dbo.DOCUMENTO_CB.DataEmissao, dbo.DOCUMENTO_CB.Cod_Cliente AS [Cod. Cliente], dbo.DOCUMENTO_CB.Nome_Cliente AS Nome, " & _
 " dbo.DOCUMENTO_CB.ValorTotal AS Valor, dbo.DOCUMENTO_CB.ValorIva AS Iva, dbo.DOCUMENTO_CB.GrandTotal AS [Valor Total] " & _
 " FROM dbo.DOCUMENTO_CB INNER JOIN " & _
 " dbo.TIPOS_DOCUMENTOS ON dbo.DOCUMENTO_CB.Tipo_Doc = dbo.TIPOS_DOCUMENTOS.Codigo " & _
 " WHERE (dbo.DOCUMENTO_CB.Emitir = 1) AND (dbo.DOCUMENTO_CB.InvoiceStatus <> 'A') AND (dbo.DOCUMENTO_CB.Tipo_Doc IN (" & FILTRO_TIPOS & ")) AND " & _
 " (dbo.DOCUMENTO_CB.DataEmissao >= CONVERT(SMALLDATETIME, '" & DtpData_Inicio.Text & "', 105) AND dbo.DOCUMENTO_CB.DataEmissao < DATEADD(DAY, 1, CONVERT(SMALLDATETIME, '" & DtpData_Fim.Text & "',  " & _
 " 105))) and COD_CLIENTE IN(SELECT CODIGO_MANUAL FROM CLIENTES WHERE ZONA_CLIENTE IN (" & Filtro & ")) union all" & _
 " SELECT TOP (100) PERCENT dbo.TIPOS_DOCUMENTOS.Descricao AS 'Tipo Venda', dbo.TIPOS_DOCUMENTOS.Codigo AS 'TipoDoc', dbo.DOCUMENTO_CB.Codigo,  " & _
 " dbo.DOCUMENTO_CB.DataEmissao, dbo.DOCUMENTO_CB.Cod_Cliente AS [Cod. Cliente], dbo.DOCUMENTO_CB.Nome_Cliente AS Nome,  " & _
 " dbo.DOCUMENTO_CB.ValorTotal*(-1) AS Valor, dbo.DOCUMENTO_CB.ValorIva*(-1) AS Iva, dbo.DOCUMENTO_CB.GrandTotal*(-1) AS [Valor Total] " & _
 " FROM dbo.DOCUMENTO_CB INNER JOIN " & _
 " dbo.TIPOS_DOCUMENTOS ON dbo.DOCUMENTO_CB.Tipo_Doc = dbo.TIPOS_DOCUMENTOS.Codigo " & _
 " WHERE (dbo.DOCUMENTO_CB.Emitir = 1) AND (dbo.DOCUMENTO_CB.InvoiceStatus <> 'A') AND (dbo.DOCUMENTO_CB.Tipo_Doc IN ('11')) AND  " & _
 " (dbo.DOCUMENTO_CB.DataEmissao >= CONVERT(SMALLDATETIME, '" & DtpData_Inicio.Text & "', 105) AND dbo.DOCUMENTO_CB.DataEmissao < DATEADD(DAY, 1, CONVERT(SMALLDATETIME, '" & DtpData_Fim.Text & "',  " & _
 " 105))) and COD_CLIENTE IN(SELECT CODIGO_MANUAL FROM CLIENTES WHERE ZONA_CLIENTE IN (" & Filtro & ")) ORDER BY NOME,DATAEMISSAO"

        ElseIf chkFAC.Checked = True And chkVD.Checked = False And chkNTC.Checked = True And chkNTD.Checked = True Then
            ' chkFAC, chkNTC and chkNTD checked: the list is '1','10', plus the negated type '11'
            ' half.
            FILTRO_TIPOS = "'1','10'"
            ' The -1 factor only changes the returned Valor, Iva and Valor Total. TipoDoc, Codigo
            ' and DataEmissao come back as stored, so negated rows can still be told apart by
            ' TipoDoc.
            SELECTE = "SELECT TOP (100) PERCENT dbo.TIPOS_DOCUMENTOS.Descricao AS 'Tipo Venda', dbo.TIPOS_DOCUMENTOS.Codigo AS 'TipoDoc', dbo.DOCUMENTO_CB.Codigo, " & _
 " dbo.DOCUMENTO_CB.DataEmissao, dbo.DOCUMENTO_CB.Cod_Cliente AS [Cod. Cliente], dbo.DOCUMENTO_CB.Nome_Cliente AS Nome, " & _
 " dbo.DOCUMENTO_CB.ValorTotal AS Valor, dbo.DOCUMENTO_CB.ValorIva AS Iva, dbo.DOCUMENTO_CB.GrandTotal AS [Valor Total] " & _
 " FROM dbo.DOCUMENTO_CB INNER JOIN " & _
 " dbo.TIPOS_DOCUMENTOS ON dbo.DOCUMENTO_CB.Tipo_Doc = dbo.TIPOS_DOCUMENTOS.Codigo " & _
 " WHERE (dbo.DOCUMENTO_CB.Emitir = 1) AND (dbo.DOCUMENTO_CB.InvoiceStatus <> 'A') AND (dbo.DOCUMENTO_CB.Tipo_Doc IN (" & FILTRO_TIPOS & ")) AND " & _
 " (dbo.DOCUMENTO_CB.DataEmissao >= CONVERT(SMALLDATETIME, '" & DtpData_Inicio.Text & "', 105) AND dbo.DOCUMENTO_CB.DataEmissao < DATEADD(DAY, 1, CONVERT(SMALLDATETIME, '" & DtpData_Fim.Text & "',  " & _
 " 105))) and COD_CLIENTE IN(SELECT CODIGO_MANUAL FROM CLIENTES WHERE ZONA_CLIENTE IN (" & Filtro & ")) union all" & _
 " SELECT TOP (100) PERCENT dbo.TIPOS_DOCUMENTOS.Descricao AS 'Tipo Venda', dbo.TIPOS_DOCUMENTOS.Codigo AS 'TipoDoc', dbo.DOCUMENTO_CB.Codigo,  " & _
 " dbo.DOCUMENTO_CB.DataEmissao, dbo.DOCUMENTO_CB.Cod_Cliente AS [Cod. Cliente], dbo.DOCUMENTO_CB.Nome_Cliente AS Nome,  " & _
 " dbo.DOCUMENTO_CB.ValorTotal*(-1) AS Valor, dbo.DOCUMENTO_CB.ValorIva*(-1) AS Iva, dbo.DOCUMENTO_CB.GrandTotal*(-1) AS [Valor Total] " & _
 " FROM dbo.DOCUMENTO_CB INNER JOIN " & _
 " dbo.TIPOS_DOCUMENTOS ON dbo.DOCUMENTO_CB.Tipo_Doc = dbo.TIPOS_DOCUMENTOS.Codigo " & _
 " WHERE (dbo.DOCUMENTO_CB.Emitir = 1) AND (dbo.DOCUMENTO_CB.InvoiceStatus <> 'A') AND (dbo.DOCUMENTO_CB.Tipo_Doc IN ('11')) AND  " & _
 " (dbo.DOCUMENTO_CB.DataEmissao >= CONVERT(SMALLDATETIME, '" & DtpData_Inicio.Text & "', 105) AND dbo.DOCUMENTO_CB.DataEmissao < DATEADD(DAY, 1, CONVERT(SMALLDATETIME, '" & DtpData_Fim.Text & "',  " & _
 " 105))) and COD_CLIENTE IN(SELECT CODIGO_MANUAL FROM CLIENTES WHERE ZONA_CLIENTE IN (" & Filtro & ")) ORDER BY NOME,DATAEMISSAO"

        ElseIf chkFAC.Checked = True And chkVD.Checked = True And chkNTC.Checked = False And chkNTD.Checked = True Then
            ' chkFAC, chkVD and chkNTD checked: the list is '1','10','13', the same as when all
            ' four boxes are checked, but with no second SELECT because chkNTC is clear.
            FILTRO_TIPOS = "'1','10','13'"
            ' This single SELECT matches the first half of the all-checked query, except that it
            ' ends at ORDER BY instead of continuing with union all.
            SELECTE = "SELECT TOP (100) PERCENT dbo.TIPOS_DOCUMENTOS.Descricao AS 'Tipo Venda', dbo.TIPOS_DOCUMENTOS.Codigo AS 'TipoDoc', dbo.DOCUMENTO_CB.Codigo, " & _
 " dbo.DOCUMENTO_CB.DataEmissao, dbo.DOCUMENTO_CB.Cod_Cliente AS [Cod. Cliente], dbo.DOCUMENTO_CB.Nome_Cliente AS Nome, " & _
 " dbo.DOCUMENTO_CB.ValorTotal AS Valor, dbo.DOCUMENTO_CB.ValorIva AS Iva, dbo.DOCUMENTO_CB.GrandTotal AS [Valor Total] " & _
 " FROM dbo.DOCUMENTO_CB INNER JOIN " & _
 " dbo.TIPOS_DOCUMENTOS ON dbo.DOCUMENTO_CB.Tipo_Doc = dbo.TIPOS_DOCUMENTOS.Codigo " & _
 " WHERE (dbo.DOCUMENTO_CB.Emitir = 1) AND (dbo.DOCUMENTO_CB.InvoiceStatus <> 'A') AND (dbo.DOCUMENTO_CB.Tipo_Doc IN (" & FILTRO_TIPOS & ")) AND " & _
 " (dbo.DOCUMENTO_CB.DataEmissao >= CONVERT(SMALLDATETIME, '" & DtpData_Inicio.Text & "', 105) AND dbo.DOCUMENTO_CB.DataEmissao < DATEADD(DAY, 1, CONVERT(SMALLDATETIME, '" & DtpData_Fim.Text & "',  " & _
 " 105))) and COD_CLIENTE IN(SELECT CODIGO_MANUAL FROM CLIENTES WHERE ZONA_CLIENTE IN (" & Filtro & ")) ORDER BY NOME,DATAEMISSAO"

        ElseIf chkFAC.Checked = False And chkVD.Checked = True And chkNTC.Checked = True And chkNTD.Checked = True Then
            ' chkVD, chkNTC and chkNTD checked: the list is '10','13', plus the negated type '11'
            ' half.
            FILTRO_TIPOS = "'10','13'"
            ' The zone subquery returns CODIGO_MANUAL from CLIENTES, which is compared with
            ' DOCUMENTO_CB.Cod_Cliente. A document is left out of both halves if its client code
            ' is not in CLIENTES or its client's zone is not in Filtro.
            SELECTE = "SELECT TOP (100) PERCENT dbo.TIPOS_DOCUMENTOS.Descricao AS 'Tipo Venda', dbo.TIPOS_DOCUMENTOS.Codigo AS 'TipoDoc', dbo.DOCUMENTO_CB.Codigo, " & _
 " dbo.DOCUMENTO_CB.DataEmissao, dbo.DOCUMENTO_CB.Cod_Cliente AS [Cod. Cliente], dbo.DOCUMENTO_CB.Nome_Cliente AS Nome, " & _
 " dbo.DOCUMENTO_CB.ValorTotal AS Valor, dbo.DOCUMENTO_CB.ValorIva AS Iva, dbo.DOCUMENTO_CB.GrandTotal AS [Valor Total] " & _
 " FROM dbo.DOCUMENTO_CB INNER JOIN " & _
 " dbo.TIPOS_DOCUMENTOS ON dbo.DOCUMENTO_CB.Tipo_Doc = dbo.TIPOS_DOCUMENTOS.Codigo " & _
 " WHERE (dbo.DOCUMENTO_CB.Emitir = 1) AND (dbo.DOCUMENTO_CB.InvoiceStatus <> 'A') AND (dbo.DOCUMENTO_CB.Tipo_Doc IN (" & FILTRO_TIPOS & ")) AND " & _
 " (dbo.DOCUMENTO_CB.DataEmissao >= CONVERT(SMALLDATETIME, '" & DtpData_Inicio.Text & "', 105) AND dbo.DOCUMENTO_CB.DataEmissao < DATEADD(DAY, 1, CONVERT(SMALLDATETIME, '" & DtpData_Fim.Text & "',  " & _
 " 105))) and COD_CLIENTE IN(SELECT CODIGO_MANUAL FROM CLIENTES WHERE ZONA_CLIENTE IN (" & Filtro & ")) union all" & _
 " SELECT TOP (100) PERCENT dbo.TIPOS_DOCUMENTOS.Descricao AS 'Tipo Venda', dbo.TIPOS_DOCUMENTOS.Codigo AS 'TipoDoc', dbo.DOCUMENTO_CB.Codigo,  " & _
 " dbo.DOCUMENTO_CB.DataEmissao, dbo.DOCUMENTO_CB.Cod_Cliente AS [Cod. Cliente], dbo.DOCUMENTO_CB.Nome_Cliente AS Nome,  " & _
 " dbo.DOCUMENTO_CB.ValorTotal*(-1) AS Valor, dbo.DOCUMENTO_CB.ValorIva*(-1) AS Iva, dbo.DOCUMENTO_CB.GrandTotal*(-1) AS [Valor Total] " & _
 " FROM dbo.DOCUMENTO_CB INNER JOIN " & _
 " dbo.TIPOS_DOCUMENTOS ON dbo.DOCUMENTO_CB.Tipo_Doc = dbo.TIPOS_DOCUMENTOS.Codigo " & _
 " WHERE (dbo.DOCUMENTO_CB.Emitir = 1) AND (dbo.DOCUMENTO_CB.InvoiceStatus <> 'A') AND (dbo.DOCUMENTO_CB.Tipo_Doc IN ('11')) AND  " & _
 " (dbo.DOCUMENTO_CB.DataEmissao >= CONVERT(SMALLDATETIME, '" & DtpData_Inicio.Text & "', 105) AND dbo.DOCUMENTO_CB.DataEmissao < DATEADD(DAY, 1, CONVERT(SMALLDATETIME, '" & DtpData_Fim.Text & "',  " & _
 " 105))) and COD_CLIENTE IN(SELECT CODIGO_MANUAL FROM CLIENTES WHERE ZONA_CLIENTE IN (" & Filtro & ")) ORDER BY NOME,DATAEMISSAO"

        End If


        ' Returns the assembled text unchanged. It is String.Empty only when all four boxes are
        ' clear, the one combination whose branch assigns nothing.
        Return SELECTE
    End Function
End Class
