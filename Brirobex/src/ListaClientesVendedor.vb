' Builds and previews a client listing report for the customer groups the user selects in a grid
' bound to GRUPOS_CLIENTES. The constructor stores a column marker that later picks the sort
' order, and Load fills the grid. The toolbar button turns the selected rows' Codigo values into a
' quoted list and splices it into two SQL commands. Those commands replace the select commands of
' two data sources in a report file taken from the reports folder setting, whose connections are
' redirected to the application's connection string before the preview is shown and the form
' closes.
Imports FastReport
Imports FastReport.Utils
Public Class ListaClientesVendedor
    ''' <summary>
    ''' Sort marker read by the toolbar handler: "NADA" and "0" order clients by CODIGO_MANUAL, and
    ''' "1" orders them by NOME_CLIENTE; any other value matches no Case and leaves both command
    ''' strings empty.
    ''' </summary>
    Public CColumn As String
    ''' <summary>
    ''' The default "NADA" applies when the caller passes no column, and it gives the same queries
    ''' as "0".
    ''' </summary>
    Public Sub New(Optional ByVal clickedColumn As String = "NADA")
        MyBase.New()

        CColumn = clickedColumn

        InitializeComponent()

    End Sub
    Private Sub ListaClientesVendedor_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Each close passes Escreve_Log one line made of the user label text, the short date, the
        ' long time, the form title and "FECHAR".
        Escreve_Log(Principal.lblUser.Text & " : " & Date.Now.ToShortDateString & " - " & Date.Now.ToLongTimeString & " @ " & Me.Text & " - " & "FECHAR")
        Principal.Refresh()
    End Sub

    Private Sub ListaClientesVendedor_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Principal.Refresh()

        ' Loads every group into the dataset the grid is bound to; the report handler reads its
        ' selection from this grid only.
        Me.GRUPOS_CLIENTESTableAdapter.Fill(Me.BrirobexDataSet.GRUPOS_CLIENTES)

    End Sub

    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        Dim cRelatorio As New FastReport.Report
        Dim nLinha As Integer
        Dim cString As String = String.Empty
        Dim cString1 As String = String.Empty
        Dim cString2 As String = String.Empty
        Dim nConta As Integer
        Dim lSeleciona As Integer
        nConta = 0
        ' Selected rows are counted by scanning every row index, so nConta ends as the number of
        ' selected rows.
        nLinha = GRUPOS_CLIENTESDataGridView.RowCount
        For lSeleciona = 0 To nLinha - 1 Step 1
            If GRUPOS_CLIENTESDataGridView.Rows(lSeleciona).Selected Then
                nConta = nConta + 1
            End If
        Next

        ' With nothing selected no report is built, the unused report object is disposed and the
        ' form stays open.
        If nConta = 0 Then
            cRelatorio.Dispose()
            Exit Sub
        End If

        ' Two or more selections build a comma list for IN, while a single selection uses = in the
        ' client query.
        If nConta > 1 Then
            For lSeleciona = 0 To nLinha - 1 Step 1
                If GRUPOS_CLIENTESDataGridView.Rows(lSeleciona).Selected Then
                    ' Each code is wrapped in single quotes with embedded quotes doubled, so codes
                    ' A and O'B give 'A','O''B', before the trailing comma is removed.
                    cString2 = cString2 & "'" & GRUPOS_CLIENTESDataGridView.Rows(lSeleciona).Cells("Codigo").Value.ToString.Replace("'", "''") & "',"
                End If
            Next
            ' Drops the trailing comma left by the loop; nConta > 1 guarantees at least one item
            ' was appended, so the string is not empty here.
            cString2 = cString2.Remove(cString2.Length - 1, 1)

            ' Only the client query's ORDER BY differs between cases, and the documents query text
            ' is the same in every branch.
            Select Case CColumn
                Case "NADA"
                    cString = "SELECT * FROM CLIENTES WHERE GRUPO_CLIENTES IN " & "(" & cString2 & ")" & " " & "ORDER BY CODIGO_MANUAL"
                    ' Unions earlier credit rows from vw_creditos_anteriores, with blank Dias and
                    ' Contencioso, and debit rows whose Dias is the day difference from today to
                    ' PAGAMENTO: a payment due five days ahead gives 5, and an overdue one gives a
                    ' negative count. Both parts are limited to clients in the selected groups.
                    cString1 = "SELECT 'Crédito C. Corrente' as Documento, Codigo,Cliente,Emissao,Pagamento,Credito,Debito,Pago,Divida,Tipo_doc,'' as Dias, '' as Contencioso from vw_creditos_anteriores where Codigo in (SELECT Codigo_Manual FROM CLIENTES WHERE GRUPO_CLIENTES IN " & "(" & cString2 & ")" & " " & ") union all SELECT Codigo as Documento, Cod_Cliente as Codigo,Cliente,Emissao,Pagamento,Credito,Debito,Pago,Divida,Tipo_doc, datediff(day,GETDATE(),PAGAMENTO) as Dias, Contencioso FROM CONTROLO_DEBITO_CLIENTES_NEW WHERE  (Cod_Cliente IN (SELECT Codigo_Manual FROM CLIENTES WHERE GRUPO_CLIENTES IN " & "(" & cString2 & ")" & " )) ORDER BY Cliente asc, Emissao asc"
                Case "0"
                    cString = "SELECT * FROM CLIENTES WHERE GRUPO_CLIENTES IN " & "(" & cString2 & ")" & " " & "ORDER BY CODIGO_MANUAL"
                    cString1 = "SELECT 'Crédito C. Corrente' as Documento, Codigo,Cliente,Emissao,Pagamento,Credito,Debito,Pago,Divida,Tipo_doc,'' as Dias, '' as Contencioso from vw_creditos_anteriores where Codigo in (SELECT Codigo_Manual FROM CLIENTES WHERE GRUPO_CLIENTES IN " & "(" & cString2 & ")" & " " & ") union all SELECT Codigo as Documento, Cod_Cliente as Codigo,Cliente,Emissao,Pagamento,Credito,Debito,Pago,Divida,Tipo_doc, datediff(day,GETDATE(),PAGAMENTO) as Dias, Contencioso FROM CONTROLO_DEBITO_CLIENTES_NEW WHERE  (Cod_Cliente IN (SELECT Codigo_Manual FROM CLIENTES WHERE GRUPO_CLIENTES IN " & "(" & cString2 & ")" & " )) ORDER BY Cliente asc, Emissao asc"
                Case "1"
                    cString = "SELECT * FROM CLIENTES WHERE GRUPO_CLIENTES IN " & "(" & cString2 & ")" & " " & "ORDER BY NOME_CLIENTE"
                    cString1 = "SELECT 'Crédito C. Corrente' as Documento, Codigo,Cliente,Emissao,Pagamento,Credito,Debito,Pago,Divida,Tipo_doc,'' as Dias, '' as Contencioso from vw_creditos_anteriores where Codigo in (SELECT Codigo_Manual FROM CLIENTES WHERE GRUPO_CLIENTES IN " & "(" & cString2 & ")" & " " & ") union all SELECT Codigo as Documento, Cod_Cliente as Codigo,Cliente,Emissao,Pagamento,Credito,Debito,Pago,Divida,Tipo_doc, datediff(day,GETDATE(),PAGAMENTO) as Dias, Contencioso FROM CONTROLO_DEBITO_CLIENTES_NEW WHERE  (Cod_Cliente IN (SELECT Codigo_Manual FROM CLIENTES WHERE GRUPO_CLIENTES IN " & "(" & cString2 & ")" & " )) ORDER BY Cliente asc, Emissao asc"
            End Select
        Else
            For lSeleciona = 0 To nLinha - 1 Step 1
                If GRUPOS_CLIENTESDataGridView.Rows(lSeleciona).Selected Then
                    ' With exactly one selected row the loop assigns once, giving a single quoted
                    ' code with no comma.
                    cString2 = "'" & GRUPOS_CLIENTESDataGridView.Rows(lSeleciona).Cells("Codigo").Value.ToString.Replace("'", "''") & "'"
                End If
            Next

            Select Case CColumn
                Case "NADA"
                    cString = "SELECT * FROM CLIENTES WHERE GRUPO_CLIENTES" & " " & "=" & " " & cString2 & " " & "ORDER BY CODIGO_MANUAL"
                    ' IN with one parenthesised value matches the same rows as =, so this query
                    ' text is shared with the multi-selection branch.
                    cString1 = "SELECT 'Crédito C. Corrente' as Documento, Codigo,Cliente,Emissao,Pagamento,Credito,Debito,Pago,Divida,Tipo_doc,'' as Dias, '' as Contencioso from vw_creditos_anteriores where Codigo in (SELECT Codigo_Manual FROM CLIENTES WHERE GRUPO_CLIENTES IN " & "(" & cString2 & ")" & " " & ") union all SELECT Codigo as Documento, Cod_Cliente as Codigo,Cliente,Emissao,Pagamento,Credito,Debito,Pago,Divida,Tipo_doc, datediff(day,GETDATE(),PAGAMENTO) as Dias, Contencioso FROM CONTROLO_DEBITO_CLIENTES_NEW WHERE  (Cod_Cliente IN (SELECT Codigo_Manual FROM CLIENTES WHERE GRUPO_CLIENTES IN " & "(" & cString2 & ")" & " )) ORDER BY Cliente asc, Emissao asc"
                Case "0"
                    cString = "SELECT * FROM CLIENTES WHERE GRUPO_CLIENTES" & " " & "=" & " " & cString2 & " " & "ORDER BY CODIGO_MANUAL"
                    cString1 = "SELECT 'Crédito C. Corrente' as Documento, Codigo,Cliente,Emissao,Pagamento,Credito,Debito,Pago,Divida,Tipo_doc,'' as Dias, '' as Contencioso from vw_creditos_anteriores where Codigo in (SELECT Codigo_Manual FROM CLIENTES WHERE GRUPO_CLIENTES IN " & "(" & cString2 & ")" & " " & ") union all SELECT Codigo as Documento, Cod_Cliente as Codigo,Cliente,Emissao,Pagamento,Credito,Debito,Pago,Divida,Tipo_doc, datediff(day,GETDATE(),PAGAMENTO) as Dias, Contencioso FROM CONTROLO_DEBITO_CLIENTES_NEW WHERE  (Cod_Cliente IN (SELECT Codigo_Manual FROM CLIENTES WHERE GRUPO_CLIENTES IN " & "(" & cString2 & ")" & " )) ORDER BY Cliente asc, Emissao asc"
                Case "1"
                    cString = "SELECT * FROM CLIENTES WHERE GRUPO_CLIENTES" & " " & "=" & " " & cString2 & " " & "ORDER BY NOME_CLIENTE"
                    cString1 = "SELECT 'Crédito C. Corrente' as Documento, Codigo,Cliente,Emissao,Pagamento,Credito,Debito,Pago,Divida,Tipo_doc,'' as Dias, '' as Contencioso from vw_creditos_anteriores where Codigo in (SELECT Codigo_Manual FROM CLIENTES WHERE GRUPO_CLIENTES IN " & "(" & cString2 & ")" & " " & ") union all SELECT Codigo as Documento, Cod_Cliente as Codigo,Cliente,Emissao,Pagamento,Credito,Debito,Pago,Divida,Tipo_doc, datediff(day,GETDATE(),PAGAMENTO) as Dias, Contencioso FROM CONTROLO_DEBITO_CLIENTES_NEW WHERE  (Cod_Cliente IN (SELECT Codigo_Manual FROM CLIENTES WHERE GRUPO_CLIENTES IN " & "(" & cString2 & ")" & " )) ORDER BY Cliente asc, Emissao asc"
            End Select

        End If


        ' The report path is the Reports setting, a backslash and the fixed file name.
        cRelatorio.Load(My.Settings.Reports.ToString & "\" & "ListagemClientesVendedor.frx")
        Dim yy As Integer
        ' Every connection stored in the report file is pointed at the application's connection
        ' string, so the report's queries run against the configured database.
        For yy = 0 To cRelatorio.Dictionary.Connections.Count - 1
            cRelatorio.Dictionary.Connections(yy).ConnectionString = My.Settings.BrirobexConnectionString
        Next

        ' ADOQuery1 and ADODOCUMENTOS must name table data sources in the report file, because the
        ' cast result is used directly to set the command.
        DirectCast(cRelatorio.GetDataSource("ADOQuery1"), FastReport.Data.TableDataSource).SelectCommand = cString
        DirectCast(cRelatorio.GetDataSource("ADODOCUMENTOS"), FastReport.Data.TableDataSource).SelectCommand = cString1
        ' Sets the preview toolbar buttons on FastReport's shared Config, which applies to every
        ' later preview in the process, not only to this report.
        Config.PreviewSettings.Buttons = CType(8191, PreviewButtons)
        cRelatorio.Show()
        cRelatorio.Dispose()
        ' The form closes after each report, so a new selection needs the form opened again.
        Me.Close()
    End Sub
End Class
