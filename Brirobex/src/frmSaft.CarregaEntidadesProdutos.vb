' Loads supplier, client and product lists from SQL Server into this form's grids, and loads and
' saves the EMPRESA table. Each loader opens its own connection from the settings string, runs a
' SELECT through a SqlDataAdapter into a new DataSet, and binds the named table to a grid. Any
' earlier data in that grid is replaced. The date-filtered loaders take the first ten characters
' of the DtpInicio and DtpFinal text and convert them in SQL with style 105, which is dd-mm-yyyy.
' The pickers must therefore show dates in that form.
Imports System.Data.SqlTypes
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices.Marshal


Partial Public Class frmSaft
    Inherits DevComponents.DotNetBar.Office2007Form

    Private Sub EMPRESABindingNavigatorSaveItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EMPRESABindingNavigatorSaveItem.Click
        ' Validate and EndEdit push any pending edit from the bound controls into the dataset row
        ' first, so UpdateAll also writes the row that was still being edited.
        Me.Validate()
        Me.EMPRESABindingSource.EndEdit()
        Me.TableAdapterManager.UpdateAll(Me.BrirobexDataset)

    End Sub
    Private Sub frmSaft_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Writes a log line for the close, built from the user label, the date, the long time, the
        ' form caption and the marker text.
        Escreve_Log(Principal.lblUser.Text & " : " & DateAndTime.Now.ToShortDateString & " - " & DateAndTime.Now.ToLongTimeString & " @ " & Me.Text & " - " & "FECHAR")
        Principal.Refresh()
    End Sub

    Private Sub Form1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.WindowState = FormWindowState.Normal
        Principal.Refresh()

        ' This loads the EMPRESA rows into BrirobexDataset. The save button writes changes back
        ' through TableAdapterManager.
        Me.EMPRESATableAdapter.Fill(Me.BrirobexDataset.EMPRESA)

    End Sub
    Private Sub carregaDoDB_Fornecedores()
        Dim connstring As String
        connstring = My.Settings.BrirobexConnectionString

        Dim conn As New SqlConnection(connstring)

        ' Fill opens and closes the connection itself when it is closed, so no explicit Open or
        ' Close is needed here.
        Dim MyDa As New SqlClient.SqlDataAdapter("SELECT * FROM FORNECEDORES", conn)
        Dim ds As New DataSet
        MyDa.Fill(ds, "FORNECEDORES")
        DGridFornecedores.DataSource = ds.Tables("FORNECEDORES")

    End Sub
    Private Sub carregaDoDB_Fornecedores_Guias()
        Dim connstring As String
        connstring = My.Settings.BrirobexConnectionString

        Dim conn As New SqlConnection(connstring)

        ' Selects suppliers whose Codigo_Manual appears as Cod_Cliente on DOCFINAL_CB documents of
        ' type 15 or 20 with SentAT = 0, issued on or before the final date. Casting to float and
        ' flooring drops the time part, so a document issued at 15:00 on the final day still
        ' counts.
        Dim MyDa As New SqlClient.SqlDataAdapter("SELECT * FROM FORNECEDORES where codigo_Manual in (SELECT Cod_Cliente  FROM DOCFINAL_CB WHERE Tipo_Doc IN ('15','20') AND (CAST(FLOOR(CAST(DataEmissao AS FLOAT)) AS DATETIME) <= CONVERT(smalldatetime, @DataFinal, 105)) AND SentAT =0) order by Codigo_Manual", conn)
        ' Substring(0, 10) throws if the picker text is shorter than ten characters.
        MyDa.SelectCommand.Parameters.AddWithValue("@DataFinal", DtpFinal.Text.Substring(0, 10))
        Dim ds As New DataSet
        MyDa.Fill(ds, "FORNECEDORES")
        DGridFornecedores.DataSource = ds.Tables("FORNECEDORES")

    End Sub

    Private Sub carregaDoDB_Clientes(ByVal blnWithNamespace As Boolean)
        Dim connstring As String
        connstring = My.Settings.BrirobexConnectionString

        Dim conn As New SqlConnection(connstring)

        Dim MyDa As New SqlClient.SqlDataAdapter("SELECT * FROM Clientes order by Codigo_Manual", conn)
        Dim ds As New DataSet
        MyDa.Fill(ds, "CLIENTES")
        dgvClientes.DataSource = ds.Tables("CLIENTES")
    End Sub
    Private Sub carregaDoDB_Clientes_Guias(ByVal blnWithNamespace As Boolean)
        Dim connstring As String
        connstring = My.Settings.BrirobexConnectionString

        Dim conn As New SqlConnection(connstring)

        ' Uses the same filter as the supplier version, but for client documents of type 7, 8, 9
        ' or 19, matched against Clientes.Codigo_Manual.
        Dim MyDa As New SqlClient.SqlDataAdapter("SELECT * FROM Clientes where codigo_Manual in (SELECT Cod_Cliente  FROM DOCFINAL_CB WHERE Tipo_Doc IN ('7','8','9','19') AND (CAST(FLOOR(CAST(DataEmissao AS FLOAT)) AS DATETIME) <= CONVERT(smalldatetime, @DataFinal, 105)) AND SentAT =0) order by Codigo_Manual", conn)
        MyDa.SelectCommand.Parameters.AddWithValue("@DataFinal", DtpFinal.Text.Substring(0, 10))
        Dim ds As New DataSet
        MyDa.Fill(ds, "CLIENTES")
        dgvClientes.DataSource = ds.Tables("CLIENTES")
    End Sub
    Private Sub carregaDoDB_Produtos(ByVal blnWithNamespace As Boolean)
        Dim connstring As String
        connstring = My.Settings.BrirobexConnectionString

        Dim conn As New SqlConnection(connstring)
        ' Each range ends at midnight after the final date, so the whole final day is included;
        ' for 01-01-2024 to 31-01-2024 the range runs up to 01-02-2024 00:00. Rows stamped exactly
        ' at that midnight are excluded. UNION ALL duplicates do no harm inside IN.
        Dim sql As String = "SELECT TOP (100) PERCENT Codigo, Descricao, Categoria, Tipo, Cod_Auto" & _
" FROM dbo.PRODUTOS " & _
" WHERE CODIGO IN" & _
" ( SELECT COD_PROD FROM DOCFINAL_LN WHERE Codigo IN (" & _
" SELECT CODIGO_AUTO FROM dbo.DOCFINAL_CB " & _
" WHERE (Tipo_Doc = 11 OR Tipo_Doc = 19" & _
"OR Tipo_Doc = 34 )" & _
" AND (DataEmissao >= CONVERT(DATETIME, @DataInicio, 105) AND DataEmissao < DATEADD(DAY, 1, CONVERT(DATETIME, @DataFinal, 105)))" & _
" AND INVOICESTATUS <> 'A'" & _
" UNION ALL " & _
" SELECT CODIGO_AUTO FROM dbo.DOCFINAL_CB AS DOCFINAL_CB_1 " & _
" WHERE (Tipo_Doc = 1 OR Tipo_Doc = 10 OR Tipo_Doc = 13 OR Tipo_Doc = 33)" & _
" AND (DataEmissao >= CONVERT(DATETIME, @DataInicio, 105) AND DataEmissao < DATEADD(DAY, 1, CONVERT(DATETIME, @DataFinal, 105))) AND INVOICESTATUS <> 'A' " & _
" UNION ALL " & _
" SELECT CODIGO_AUTO FROM dbo.DOCFINAL_CB " & _
" WHERE (Tipo_Doc = 11 OR Tipo_Doc = 19 OR Tipo_Doc = 34)" & _
" AND (DataEmissao >= CONVERT(DATETIME, @DataInicio, 105) AND DataEmissao < DATEADD(DAY, 1, CONVERT(DATETIME, @DataFinal, 105))) " & _
" UNION ALL " & _
" SELECT CODIGO_AUTO FROM dbo.DOCFINAL_CB AS DOCFINAL_CB_1 " & _
" WHERE (Tipo_Doc = 1 OR Tipo_Doc = 10 OR Tipo_Doc = 13 OR Tipo_Doc = 33 )" & _
" AND (DataEmissao >= CONVERT(DATETIME, @DataInicio, 105) AND DataEmissao < DATEADD(DAY, 1, CONVERT(DATETIME, @DataFinal, 105))) " & _
" ))" & _
"ORDER BY CODIGO"

        ' Returns products whose code appears on any DOCFINAL_LN line of a document in the date
        ' range of type 11, 19 or 34, or of type 1, 10, 13 or 33. Two branches exclude
        ' INVOICESTATUS 'A' and two do not, so documents with status 'A' still add their products.
        Dim MyDa As New SqlClient.SqlDataAdapter(sql, conn)
        ' Both bounds are passed as the first ten characters of the picker text, for example
        ' 01-01-2024, and SQL parses them with style 105.
        MyDa.SelectCommand.Parameters.AddWithValue("@DataInicio", DtpInicio.Text.Substring(0, 10))
        MyDa.SelectCommand.Parameters.AddWithValue("@DataFinal", DtpFinal.Text.Substring(0, 10))
        Dim ds As New DataSet
        ' The table is named PRODUTOS so the next line can pick it out of the DataSet by that
        ' name.
        MyDa.Fill(ds, "PRODUTOS")
        dgvProdutos.DataSource = ds.Tables("PRODUTOS")
    End Sub

End Class
