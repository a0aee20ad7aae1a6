' Reads invoice, delivery-note and product data from SQL Server into the grids of frmSaft and
' keeps running totals for the listed documents. Each loader builds its SQL, binds the
' DtpInicio/DtpFinal date range or a single filter code as parameters, and fills a fresh DataSet
' through a SqlDataAdapter. It then binds the table to one grid, replacing what was shown before.
' The line and product loaders take a code, so a caller passes a document or product Codigo, such
' as one from a header grid row. The scalar helpers each open their own connection per call, and
' Actualiza_Tipos_Produtos_NULL rewrites NULL or blank values in several tables with fixed
' defaults.
Imports System.Data.SqlClient

Partial Public Class frmSaft
    Inherits DevComponents.DotNetBar.Office2007Form

    ''' <summary>
    ''' Fills dgvTipo_Iva with every TIPOS_IVA row ordered by Codigo; the connection is handed to
    ''' the adapter closed, and Fill opens it and closes it again itself, so no explicit Open is
    ''' needed.
    ''' </summary>
    Private Sub carregaDoDB_Tipo_IVA(ByVal blnWithNamespace As Boolean)
        Dim StrConex As String = My.Settings.BrirobexConnectionString
        Dim DataAdapter As SqlDataAdapter
        Dim DataConexao As SqlConnection
        Dim DataSet As DataSet
        Dim comandoSQL As String

        comandoSQL = "SELECT * FROM TIPOS_IVA order by Codigo"

        DataConexao = New SqlConnection(StrConex)
        DataAdapter = New SqlDataAdapter(comandoSQL, DataConexao)
        DataSet = New DataSet()

        DataAdapter.Fill(DataSet, "TIPOS_IVA")
        ' Each call builds a new DataSet, so the grid shows only this load and nothing from an
        ' earlier one is kept.
        dgvTipo_Iva.DataSource = DataSet.Tables("TIPOS_IVA")

    End Sub

    ''' <summary>
    ''' Replaces dgvFacturas with four summary rows in the order of the UNION ALL branches: rows one
    ''' and two exclude documents whose INVOICESTATUS is 'A', rows three and four include them, and
    ''' in each pair the first covers Tipo_Doc 11, 19, 34 and the second 1, 10, 13, 33. Reordering
    ''' the branches changes what each grid row means.
    ''' </summary>
    Private Sub carregaDoDB_Val_Factur(ByVal blnWithNamespace As Boolean)
        Dim StrConex As String = My.Settings.BrirobexConnectionString
        Dim comandoSQL As String
        Dim DataAdapter As SqlDataAdapter
        Dim DataConexao As SqlConnection
        Dim DataSet As DataSet

        ' Each branch aggregates without GROUP BY, so it yields exactly one row even when nothing
        ' matches: ISNULL turns the NULL sums of an empty set into 0 and COUNT(*) gives 0. A NULL
        ' INVOICESTATUS fails <> 'A', so such documents are counted only in rows three and four.
        comandoSQL = "SELECT ISNULL(SUM(Valor_Base),0) AS Valor_Base, ISNULL(SUM(Descontos),0) AS Descontos, ISNULL(SUM(ValorTotal),0)  AS ValorTotal, ISNULL(SUM(ValorIva),0) AS ValorIva, COUNT(*) AS Contador " & _
        " FROM dbo.DOCFINAL_CB " & _
        " WHERE (Tipo_Doc = 11 OR Tipo_Doc = 19 OR Tipo_Doc = 34) AND (DataEmissao >= CONVERT(DATETIME, @DataInicio, 105) AND DataEmissao < DATEADD(DAY, 1, CONVERT(DATETIME, @DataFinal, 105))) AND INVOICESTATUS <> 'A'" & _
        " UNION ALL  SELECT ISNULL(SUM(Valor_Base),0) AS Valor_Base, ISNULL(SUM(Descontos),0) AS Descontos, ISNULL(SUM(ValorTotal),0)  AS ValorTotal, ISNULL(SUM(ValorIva),0) AS ValorIva, COUNT(*) AS Contador " & _
        " FROM dbo.DOCFINAL_CB AS DOCFINAL_CB_1 " & _
        " WHERE (Tipo_Doc = 1 OR Tipo_Doc = 10 OR Tipo_Doc = 13  OR Tipo_Doc = 33) AND (DataEmissao >= CONVERT(DATETIME, @DataInicio, 105) AND DataEmissao < DATEADD(DAY, 1, CONVERT(DATETIME, @DataFinal, 105))) AND INVOICESTATUS <> 'A' " & _
        " UNION ALL SELECT ISNULL(SUM(Valor_Base),0) AS Valor_Base, ISNULL(SUM(Descontos),0) AS Descontos, ISNULL(SUM(ValorTotal),0)  AS ValorTotal, ISNULL(SUM(ValorIva),0) AS ValorIva, COUNT(*) AS Contador " & _
        " FROM dbo.DOCFINAL_CB " & _
        " WHERE (Tipo_Doc = 11 OR Tipo_Doc = 19  OR Tipo_Doc = 34) AND (DataEmissao >= CONVERT(DATETIME, @DataInicio, 105) AND DataEmissao < DATEADD(DAY, 1, CONVERT(DATETIME, @DataFinal, 105))) " & _
        " UNION ALL  SELECT ISNULL(SUM(Valor_Base),0) AS Valor_Base, ISNULL(SUM(Descontos),0) AS Descontos, ISNULL(SUM(ValorTotal),0)  AS ValorTotal, ISNULL(SUM(ValorIva),0) AS ValorIva, COUNT(*) AS Contador " & _
        " FROM dbo.DOCFINAL_CB AS DOCFINAL_CB_1 " & _
        " WHERE (Tipo_Doc = 1 OR Tipo_Doc = 10 OR Tipo_Doc = 13  OR Tipo_Doc = 33) AND (DataEmissao >= CONVERT(DATETIME, @DataInicio, 105) AND DataEmissao < DATEADD(DAY, 1, CONVERT(DATETIME, @DataFinal, 105))) "

        DataConexao = New SqlConnection(StrConex)
        DataAdapter = New SqlDataAdapter(comandoSQL, DataConexao)
        ' CONVERT style 105 parses dd-mm-yyyy, so the first 10 characters of the picker text must
        ' be in that form. The upper bound is the day after the final date, so the whole final day
        ' is included. For example, 31-01-2024 gives an upper bound of 01-02-2024 00:00, which is
        ' itself excluded.
        DataAdapter.SelectCommand.Parameters.AddWithValue("@DataInicio", DtpInicio.Text.Substring(0, 10))
        ' Both dates go to SQL Server as strings and are parsed there; Substring(0, 10) throws if
        ' the picker text is shorter than ten characters.
        DataAdapter.SelectCommand.Parameters.AddWithValue("@DataFinal", DtpFinal.Text.Substring(0, 10))
        DataSet = New DataSet()

        DataAdapter.Fill(DataSet, "DOCFINAL_CB")
        dgvFacturas.DataSource = DataSet.Tables("DOCFINAL_CB")

    End Sub

    ''' <summary>
    ''' Replaces dgvFacturas with one row counting documents of Tipo_Doc 7, 8, 9, 15, 19 or 20 in
    ''' the date range that are not status 'A' and have SENTAT = 0. The value columns are the
    ''' literal text '0', not sums, so the column names match carregaDoDB_Val_Factur but the values
    ''' are strings.
    ''' </summary>
    Private Sub carregaDoDB_Val_Factur_Guias(ByVal blnWithNamespace As Boolean)
        Dim StrConex As String = My.Settings.BrirobexConnectionString
        Dim comandoSQL As String
        Dim DataAdapter As SqlDataAdapter
        Dim DataConexao As SqlConnection
        Dim DataSet As DataSet

        ' COUNT(*) with no GROUP BY still returns one row when nothing matches, giving Contador 0.
        comandoSQL = "SELECT '0' AS Valor_Base, '0' AS Descontos, '0' AS ValorTotal, '0' AS ValorIva, COUNT(*) AS Contador " & _
        " FROM dbo.DOCFINAL_CB " & _
        " WHERE (Tipo_Doc = 7 OR Tipo_Doc = 8 OR Tipo_Doc = 9 OR Tipo_Doc = 15 OR Tipo_Doc = 19 OR Tipo_Doc = 20) AND (DataEmissao >= CONVERT(DATETIME, @DataInicio, 105) AND DataEmissao < DATEADD(DAY, 1, CONVERT(DATETIME, @DataFinal, 105))) AND INVOICESTATUS <> 'A' AND SENTAT = 0"

        DataConexao = New SqlConnection(StrConex)
        DataAdapter = New SqlDataAdapter(comandoSQL, DataConexao)
        DataAdapter.SelectCommand.Parameters.AddWithValue("@DataInicio", DtpInicio.Text.Substring(0, 10))
        DataAdapter.SelectCommand.Parameters.AddWithValue("@DataFinal", DtpFinal.Text.Substring(0, 10))
        DataSet = New DataSet()

        DataAdapter.Fill(DataSet, "DOCFINAL_CB")
        dgvFacturas.DataSource = DataSet.Tables("DOCFINAL_CB")

    End Sub


    ''' <summary>
    ''' Lists each header of Tipo_Doc 1, 10, 11, 13, 19, 33 or 34 in the date range in
    ''' dgvFacturas_Cabec, whatever its InvoiceStatus.
    ''' </summary>
    Private Sub carregaDoDB_Val_Factur_Cabec(ByVal blnWithNamespace As Boolean)
        Dim StrConex As String = My.Settings.BrirobexConnectionString
        Dim DataAdapter As SqlDataAdapter
        Dim DataConexao As SqlConnection
        Dim DataSet As DataSet
        Dim comandoSQL As String

        ' The CASE output is aliased Tipo_Doc and the raw Tipo_Doc column is selected again, so
        ' Fill gives the second one a suffixed name (Tipo_Doc1). ValorTotal is exposed as
        ' val_SEM_Iva and Total_Sem_Retencao as val_COM_Iva, and DataEmissao appears twice, once
        ' as Systemdate.
        comandoSQL = "SELECT Codigo, MONTH(DataEmissao) AS Mes, DataEmissao,   CASE Tipo_Doc WHEN 1 THEN 'FT' WHEN 10 THEN 'ND' WHEN 11 THEN 'NC'  WHEN 13 THEN 'FS' WHEN 19 THEN 'TD' WHEN 33 THEN 'FT' WHEN 34 THEN 'NC' ELSE 'Unknown' END AS Tipo_Doc, DataEmissao as Systemdate,Cod_Cliente,Tipo_Doc , ValorIva, ValorTotal AS val_SEM_Iva, Total_Sem_Retencao AS val_COM_Iva ,hash,hashcontrol,InvoiceStatus,Morada,Localidade,Cod_Postal,Cidade,RIsencao,DataVencimento,Valor_Retencao,ATCUD FROM DOCFINAL_CB WHERE (Tipo_Doc in ('1','10','11','13','19','33','34')) AND (DataEmissao >= CONVERT(DATETIME, @DataInicio, 105) AND DataEmissao < DATEADD(DAY, 1, CONVERT(DATETIME, @DataFinal, 105)))"

        DataConexao = New SqlConnection(StrConex)
        DataAdapter = New SqlDataAdapter(comandoSQL, DataConexao)
        DataAdapter.SelectCommand.Parameters.AddWithValue("@DataInicio", DtpInicio.Text.Substring(0, 10))
        DataAdapter.SelectCommand.Parameters.AddWithValue("@DataFinal", DtpFinal.Text.Substring(0, 10))
        DataSet = New DataSet()

        DataAdapter.Fill(DataSet, "DOCFINAL_CB")
        dgvFacturas_Cabec.DataSource = DataSet.Tables("DOCFINAL_CB")

    End Sub

    ''' <summary>
    ''' Shows headers of Tipo_Doc 7, 8, 9, 15, 19 or 20 with SENTAT = 0 in dgvFacturas_Cabec,
    ''' without the INVOICESTATUS filter used by carregaDoDB_Val_Factur_Guias. It then recomputes
    ''' the form's TotalLinhas and TotalQuantidades over the rows shown.
    ''' </summary>
    Private Sub carregaDoDB_Val_Factur_Cabec_Guias(ByVal blnWithNamespace As Boolean)
        Dim StrConex As String = My.Settings.BrirobexConnectionString
        Dim DataAdapter As SqlDataAdapter
        Dim DataConexao As SqlConnection
        Dim DataSet As DataSet
        Dim comandoSQL As String

        ' Tipo_Doc 19 is labelled 'GD' here but 'TD' in carregaDoDB_Val_Factur_Cabec, so such a
        ' document appears in both lists. Codigo must stay the first column, because the loop
        ' below reads Cells(0).
        comandoSQL = "SELECT Codigo, MONTH(DataEmissao) AS Mes, DataEmissao,   CASE Tipo_Doc WHEN 7 THEN 'GR' WHEN 8 THEN 'GT' WHEN 9 THEN 'GT' WHEN 15 THEN 'GA' WHEN 19 THEN 'GD' WHEN 20 THEN 'GD'  ELSE 'Unknown' END AS Tipo_Doc, DataEmissao as Systemdate,Cod_Cliente,Tipo_Doc , ValorIva, ValorTotal AS val_SEM_Iva, Total_Sem_Retencao AS val_COM_Iva ,hash,hashcontrol,InvoiceStatus,Morada,Localidade,Cod_Postal,Cidade,RIsencao,DataVencimento,Data_Carga,Hora_Carga,ATCUD FROM DOCFINAL_CB WHERE (Tipo_Doc in ('7','8','9','15','19','20')) AND (DataEmissao >= CONVERT(DATETIME, @DataInicio, 105) AND DataEmissao < DATEADD(DAY, 1, CONVERT(DATETIME, @DataFinal, 105))) AND SENTAT = 0"

        DataConexao = New SqlConnection(StrConex)
        DataAdapter = New SqlDataAdapter(comandoSQL, DataConexao)
        DataAdapter.SelectCommand.Parameters.AddWithValue("@DataInicio", DtpInicio.Text.Substring(0, 10))
        DataAdapter.SelectCommand.Parameters.AddWithValue("@DataFinal", DtpFinal.Text.Substring(0, 10))
        DataSet = New DataSet()

        DataAdapter.Fill(DataSet, "DOCFINAL_CB")
        dgvFacturas_Cabec.DataSource = DataSet.Tables("DOCFINAL_CB")

        ' Both totals are reset first, so they reflect only the rows just loaded.
        TotalLinhas = 0
        TotalQuantidades = 0
        ' Each row triggers two further queries, each on its own connection, so the loop's cost
        ' grows with the number of documents shown.
        For i As Integer = 0 To dgvFacturas_Cabec.RowCount - 1 Step 1
            ' The helpers return their result string as Object, so the addition is resolved at run
            ' time; for example, a count read back as "3" added to 0 gives 3.
            TotalLinhas = TotalLinhas + GetNLinhasDoc(dgvFacturas_Cabec.Rows(i).Cells(0).Value.ToString)
            TotalQuantidades = TotalQuantidades + GetTotalQuantsDoc(dgvFacturas_Cabec.Rows(i).Cells(0).Value.ToString)
        Next
    End Sub

    ''' <summary>
    ''' Loads into dgvFacturas_Lin the lines of the document whose DOCFINAL_CB.Codigo equals filtro.
    ''' A line's DOCFINAL_LN.Codigo holds the header's Codigo_Auto, not its Codigo, which is why the
    ''' join goes through Codigo_Auto.
    ''' </summary>
    Private Sub carregaDoDB_Val_Factur_Ln(ByVal blnWithNamespace As Boolean, filtro As String)
        Dim StrConex As String = My.Settings.BrirobexConnectionString
        Dim DataAdapter As SqlDataAdapter
        Dim DataConexao As SqlConnection
        Dim DataSet As DataSet
        Dim comandoSQL As String

        ' Preco_M2 is Preco_Total divided by Quantidade, falling back to Preco_Total when
        ' Quantidade is 0 so no division by zero occurs: 60 over 4 gives 15, and 60 over 0 gives
        ' 60. area is Largura × Altura × Quantidade / 1,000,000 and ML is 2 × (Largura + Altura) /
        ' 1000, both rounded to three decimals: 1000 by 500 with quantity 2 gives area 1 and ML 3.
        comandoSQL = "SELECT dbo.DOCFINAL_LN.TpProd, dbo.DOCFINAL_LN.Cod_Prod, dbo.DOCFINAL_LN.Descricao, dbo.DOCFINAL_LN.Quantidade, " & _
                   " dbo.DOCFINAL_LN.UMedida, CASE WHEN dbo.DOCFINAL_LN.Quantidade = 0 THEN (dbo.DOCFINAL_LN.Preco_Total) ELSE (dbo.DOCFINAL_LN.Preco_Total/dbo.DOCFINAL_LN.Quantidade) END as Preco_M2, dbo.DOCFINAL_CB.DataEmissao," & _
                   " dbo.DOCFINAL_LN.Descricao AS Descri, " & _
                   " dbo.DOCFINAL_LN.Preco_Total, " & _
                   " dbo.DOCFINAL_LN.CaixaDp, dbo.DOCFINAL_LN.Cod_Prod_Dp, dbo.DOCFINAL_LN.CaixaTrp, dbo.DOCFINAL_LN.Cod_Prod_Trp, " & _
                   " ROUND((((dbo.DOCFINAL_LN.Largura * dbo.DOCFINAL_LN.Altura * dbo.DOCFINAL_LN.Quantidade))/ 1000000),3) " & _
                   " AS area, " & _
                   " ROUND((((dbo.DOCFINAL_LN.Largura * 2) + (dbo.DOCFINAL_LN.Altura * 2)) / 1000),3) AS ML, ISNULL(dbo.DOCFINAL_LN.Descontos,'0') AS Descontos, dbo.DOCFINAL_LN.CodGRM, dbo.DOCFINAL_LN.CodFT,dbo.DOCFINAL_LN.Taxa_Iva, ISNULL(dbo.DOCFINAL_LN.RIsencao,' ') AS RIsencao" & _
                   " FROM dbo.DOCFINAL_LN INNER JOIN " & _
                   " dbo.DOCFINAL_CB ON dbo.DOCFINAL_LN.Codigo = dbo.DOCFINAL_CB.Codigo_Auto " & _
                   " WHERE (dbo.DOCFINAL_CB.Codigo = @Filtro) "

        DataConexao = New SqlConnection(StrConex)
        DataAdapter = New SqlDataAdapter(comandoSQL, DataConexao)
        ' A parameter whose value is Nothing is not sent and the command fails, so a Nothing
        ' filter becomes an empty string, which matches only a header with an empty Codigo.
        DataAdapter.SelectCommand.Parameters.AddWithValue("@Filtro", If(filtro, String.Empty))
        DataSet = New DataSet()

        DataAdapter.Fill(DataSet, "DOCFINAL_CB")
        dgvFacturas_Lin.DataSource = DataSet.Tables("DOCFINAL_CB")

    End Sub

    ''' <summary>
    ''' Loads into dgvFacturas_Lin_VD_VT the product whose Codigo equals filtro, with its UMEDIDA
    ''' description for UM_Venda and its TIPOS_IVA Tipo and Taxa.
    ''' </summary>
    Private Sub carregaDoDB_Val_VD_VT(ByVal blnWithNamespace As Boolean, filtro As String)
        Dim StrConex As String = My.Settings.BrirobexConnectionString
        Dim DataAdapter As SqlDataAdapter
        Dim DataConexao As SqlConnection
        Dim DataSet As DataSet
        Dim comandoSQL As String

        ' The inner joins drop a product whose UM_Venda or IVA has no match, leaving the grid
        ' empty. GROUP BY over every selected column merges duplicate join rows, and HAVING on the
        ' grouped Codigo filters as a WHERE would.
        comandoSQL = "SELECT dbo.PRODUTOS.Codigo, dbo.PRODUTOS.Descricao, dbo.UMEDIDA.Descricao AS UM, dbo.PRODUTOS.IVA, dbo.TIPOS_IVA.Tipo, " & _
" dbo.TIPOS_IVA.Taxa FROM " & _
" dbo.PRODUTOS INNER JOIN " & _
" dbo.UMEDIDA ON dbo.PRODUTOS.UM_Venda = dbo.UMEDIDA.Cod_UM INNER JOIN" & _
" dbo.TIPOS_IVA ON dbo.PRODUTOS.IVA = dbo.TIPOS_IVA.Codigo " & _
" GROUP BY dbo.PRODUTOS.Codigo, dbo.PRODUTOS.Descricao, dbo.UMEDIDA.Descricao, dbo.PRODUTOS.IVA, dbo.TIPOS_IVA.Tipo, dbo.TIPOS_IVA.Taxa " & _
" HAVING (dbo.PRODUTOS.Codigo = @Filtro)"


        DataConexao = New SqlConnection(StrConex)
        DataAdapter = New SqlDataAdapter(comandoSQL, DataConexao)
        DataAdapter.SelectCommand.Parameters.AddWithValue("@Filtro", If(filtro, String.Empty))
        DataSet = New DataSet

        DataAdapter.Fill(DataSet, "PRODUTOS")
        dgvFacturas_Lin_VD_VT.DataSource = DataSet.Tables("PRODUTOS")


    End Sub

    ''' <summary>
    ''' Counts DOCFINAL_LN lines of the header whose Codigo is Documento, linking through
    ''' codigo_auto as carregaDoDB_Val_Factur_Ln does. If no header matches, the subquery yields
    ''' NULL and the count is 0. If two headers share the Codigo, the subquery raises an error and
    ''' the Catch leaves the empty string as the result.
    ''' </summary>
    Private Function GetNLinhasDoc(ByVal Documento As String)
        Dim con As SqlConnection = Nothing
        Dim cmd As SqlCommand
        Dim result As String = String.Empty
        Dim dbconn As String = My.Settings.BrirobexConnectionString

        Try

            con = New SqlConnection(dbconn)
            cmd = New SqlCommand
            cmd.CommandType = System.Data.CommandType.Text
            cmd.CommandText = "select COUNT(*) from DOCFINAL_LN where Codigo =" & _
             "(select codigo_auto from DOCFINAL_CB where Codigo = @Documento)"
            cmd.Parameters.AddWithValue("@Documento", If(Documento, String.Empty))
            cmd.Connection = con
            con.Open()
            result = cmd.ExecuteScalar()
        Catch ex As Exception

        Finally
            ' Finally closes the connection whether the query succeeded or threw.
            con.Close()

        End Try
        Return result
    End Function

    ''' <summary>
    ''' Sums Quantidade over the same lines GetNLinhasDoc counts and returns the total in string
    ''' form, or the empty string if anything throws.
    ''' </summary>
    Private Function GetTotalQuantsDoc(ByVal Documento As String)
        Dim con As SqlConnection = Nothing
        Dim cmd As SqlCommand
        Dim result As String = String.Empty
        Dim dbconn As String = My.Settings.BrirobexConnectionString

        Try

            con = New SqlConnection(dbconn)
            cmd = New SqlCommand
            cmd.CommandType = System.Data.CommandType.Text
            ' SUM over zero matching lines is NULL; ISNULL makes it 0, as in carregaDoDB_Val_Factur.
            cmd.CommandText = "select ISNULL(SUM(Quantidade),0) from DOCFINAL_LN where Codigo =" & _
             "(select codigo_auto from DOCFINAL_CB where Codigo = @Documento)"
            cmd.Parameters.AddWithValue("@Documento", If(Documento, String.Empty))
            cmd.Connection = con
            con.Open()
            result = cmd.ExecuteScalar()
        Catch ex As Exception

        Finally
            con.Close()

        End Try
        Return result
    End Function

    ''' <summary>
    ''' Returns the RISENCAO of the client whose CODIGO_MANUAL is CodCliente. With no matching
    ''' client, ExecuteScalar gives Nothing and that is returned. A matching row with a NULL
    ''' RISENCAO yields DBNull, which cannot be converted to String, so the Catch leaves the empty
    ''' string.
    ''' </summary>
    Private Function Get_Razao_Isencao(ByVal CodCliente As String)
        Dim con As SqlConnection = Nothing
        Dim cmd As SqlCommand
        Dim result As String = String.Empty
        Dim dbconn As String = My.Settings.BrirobexConnectionString

        Try

            con = New SqlConnection(dbconn)
            cmd = New SqlCommand
            cmd.CommandType = System.Data.CommandType.Text
            cmd.CommandText = "SELECT RISENCAO FROM CLIENTES WHERE CODIGO_MANUAL = @CodCliente"
            cmd.Parameters.AddWithValue("@CodCliente", If(CodCliente, String.Empty))
            cmd.Connection = con
            con.Open()
            result = cmd.ExecuteScalar()
        Catch ex As Exception

        Finally
            con.Close()

        End Try
        Return result
    End Function

    ''' <summary>
    ''' Runs a fixed series of UPDATEs on one open connection, putting defaults into NULL or blank
    ''' columns of PRODUTOS, CLIENTES, FORNECEDORES and DOCFINAL_CB. There is no transaction: each
    ''' statement commits alone, so if one throws, the earlier ones stay applied and the later ones
    ''' are skipped. Every statement only touches rows still matching its condition, so running it
    ''' again changes nothing already set.
    ''' </summary>
    Private Function Actualiza_Tipos_Produtos_NULL()
        Dim con As SqlConnection = Nothing
        Dim cmd As SqlCommand
        Dim result As String = String.Empty
        Dim dbconn As String = My.Settings.BrirobexConnectionString

        Try
            '************************************ACTUALIZAÇÃO DOS TIPOS DE PRODUTOS********************************************
            con = New SqlConnection(dbconn)
            cmd = New SqlCommand()
            cmd.CommandType = System.Data.CommandType.Text
            cmd.CommandText = "UPDATE PRODUTOS SET TIPO = 'P' " & _
                              "WHERE TIPO IS NULL"
            cmd.Connection = con
            con.Open()
            result = cmd.ExecuteNonQuery()

            cmd.CommandType = System.Data.CommandType.Text
            ' Order matters: NULL TIPO first becomes 'P', then rows whose TPARTIGO is 'Serviço'
            ' become 'S', so a service that had a NULL TIPO ends up as 'S'.
            cmd.CommandText = "UPDATE PRODUTOS SET TIPO = 'S' " & _
                              "WHERE TPARTIGO = 'Serviço'"
            cmd.Connection = con
            result = cmd.ExecuteNonQuery()

            '************************************ACTUALIZAÇÃO DOS CLIENTES COM NIF NULL************************************
            cmd.CommandType = System.Data.CommandType.Text
            ' Several placeholder forms of an empty NIF are unified: '000 000 000', '000000000',
            ' '' and NULL all become 'Desconhecido'.
            cmd.CommandText = "update clientes set nif = 'Desconhecido' where NIF = '000 000 000' or NIF = '' or NIF = '000000000' or nif is null"
            cmd.Connection = con
            result = cmd.ExecuteNonQuery()

            '************************************ACTUALIZAÇÃO DOS FORNECEDORES COM NIF NULL************************************
            cmd.CommandType = System.Data.CommandType.Text
            cmd.CommandText = "update fornecedores set nif = 'Desconhecido' where NIF = '000 000 000' or NIF = '' or NIF = '000000000' or nif is null"
            cmd.Connection = con
            result = cmd.ExecuteNonQuery()

            '************************************ACTUALIZAÇÃO DE DOCFINAL_CB COM RISENCAO ' ' COM RISENCAO NULL************************************
            cmd.CommandType = System.Data.CommandType.Text
            ' A single space is written, the same default carregaDoDB_Val_Factur_Ln uses for a
            ' NULL RIsencao on lines.
            cmd.CommandText = "update DOCFINAL_CB set RIsencao = ' ' where RIsencao is null"
            cmd.Connection = con
            result = cmd.ExecuteNonQuery()

            '************************************ACTUALIZAÇÃO DE CLIENTES A NULL COM PT************************************
            cmd.CommandType = System.Data.CommandType.Text
            cmd.CommandText = "update CLIENTES set PAIS = 'Portugal' where PAIS is null OR PAIS =''"
            cmd.Connection = con
            result = cmd.ExecuteNonQuery()

            '************************************ACTUALIZAÇÃO DE FORNECEDORES A NULL COM PT************************************
            cmd.CommandType = System.Data.CommandType.Text
            cmd.CommandText = "update FORNECEDORES set PAIS = 'Portugal' where PAIS is null OR PAIS =''"
            cmd.Connection = con
            result = cmd.ExecuteNonQuery()

            '*********************************************************************************************************
            '*******ACTUALIZAÇÃO DE CLIENTES NÃO INTERGRADOS EM BILLING PROCESS PROGRAMS (SELF BILLING INDICATOR)******
            '*********************************************************************************************************
            cmd.CommandType = System.Data.CommandType.Text
            cmd.CommandText = "update CLIENTES set SelfBillingIndicator = 0 where SelfBillingIndicator is null OR SelfBillingIndicator =''"
            cmd.Connection = con
            result = cmd.ExecuteNonQuery()

            '*********************************************************************************************************
            '*******ACTUALIZAÇÃO DE FORNECEDORES NÃO INTERGRADOS EM BILLING PROCESS PROGRAMS (SELF BILLING INDICATOR)******
            '*********************************************************************************************************
            cmd.CommandType = System.Data.CommandType.Text
            cmd.CommandText = "update FORNECEDORES set SelfBillingIndicator = 0 where SelfBillingIndicator is null OR SelfBillingIndicator =''"
            cmd.Connection = con
            result = cmd.ExecuteNonQuery()

            '*********************************************************************************************************
            '*******ACTUALIZAÇÃO A UnitOfMeasure NOS PRODUTOS COM OS CAMPOS A NULL******
            '*********************************************************************************************************
            cmd.CommandType = System.Data.CommandType.Text
            cmd.CommandText = "update PRODUTOS SET UM_COMPRA = 4 WHERE UM_COMPRA IS NULL"
            cmd.Connection = con
            result = cmd.ExecuteNonQuery()


            cmd.CommandType = System.Data.CommandType.Text
            ' carregaDoDB_Val_VD_VT joins UM_Venda to UMEDIDA.Cod_UM, so products given 4 here
            ' load there only if UMEDIDA has a row with Cod_UM 4.
            cmd.CommandText = "update PRODUTOS SET UM_VENDA = 4 WHERE UM_VENDA IS NULL"
            cmd.Connection = con
            result = cmd.ExecuteNonQuery()

            '*********************************************************************************************************
            '*******ACTUALIZAÇÃO A DataVencimento WHERE COM NULL FICA DATAEMISSAO******
            '*********************************************************************************************************
            cmd.CommandType = System.Data.CommandType.Text
            ' A missing due date takes the issue date, so headers updated here show a non-NULL
            ' DataVencimento in carregaDoDB_Val_Factur_Cabec.
            cmd.CommandText = "update DOCFINAL_CB SET DATAVENCIMENTO = DATAEMISSAO WHERE DATAVENCIMENTO IS NULL"
            cmd.Connection = con
            result = cmd.ExecuteNonQuery()

        Catch ex As Exception

        Finally
            con.Close()

        End Try
        ' The row counts from ExecuteNonQuery are discarded; the function returns 0 whether the
        ' updates succeeded or failed.
        Return 0
    End Function

End Class
