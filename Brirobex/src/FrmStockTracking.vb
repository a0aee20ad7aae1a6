' Builds a plain-text traceability report for stock rows: the user picks a barcode, or a document
' and one of its lines, from autocomplete lists filled from the StockBody table. The matching
' outgoing rows are then traced back to their purchase origin, forward to their sale document and
' on to any return. Shown opens the shared ModelContext and fills the lists in a fixed order.
' LoadSelectedStockBody writes the report into RtbData, and the print handlers draw that text onto
' one page. Every query and entity load goes through the single _modelContext field, which is
' opened in Shown and closed either in FormClosed or when a load fails.
Imports Brirobex.Model
Imports BrirobexComponents
Imports System.Drawing.Printing

Public Class FrmStockTracking
    ''' <summary>
    ''' Shared by every query and entity in the form. It is set to Nothing whenever it has been
    ''' closed, so FormClosed can tell whether a Close is still owed.
    ''' </summary>
    Private _modelContext As ModelContext = Nothing
    ''' <summary>
    ''' Optional StockBody row ID passed by the caller. When it is set, Load blanks the search
    ''' fields, and Shown fills them from that row and runs the document-line search on its own.
    ''' </summary>
    Private _id As Long? = Nothing

    Sub New(Optional ByVal id As Long? = Nothing)
        Me.InitializeComponent()

        ' The context is only constructed here, from the connection string in application
        ' settings. Open is first called in Shown, so nothing in the constructor depends on the
        ' database being reachable.
        _modelContext = New ModelContext(My.Settings.BrirobexConnectionString)
        _id = id
    End Sub

    Private Sub FrmStockTracking_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Load runs before Shown, so these fields are blank before the preset row's values are
        ' written into them. Without an ID, whatever the designer set is left as it is.
        If Not IsNothing(_id) Then
            TxtBarCode.Text = String.Empty
            TxtDocCode.Text = String.Empty
            CmbDocLine.Items.Clear()
            CmbDocLine.Text = String.Empty
        End If

    End Sub

    ''' <summary>
    ''' Loading happens on Shown, in this order: connection, barcode list, document list, then the
    ''' optional preset row. Each failure after the open closes the context, and each failure clears
    ''' _modelContext, so FormClosed does not call Close on it, then logs, warns and closes the form.
    ''' </summary>
    Private Sub FrmStockTracking_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' This is the only failure path that skips Close, because Open itself did not succeed.
        If Not _modelContext.Open() Then
            _modelContext = Nothing
            Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & DateAndTime.Now.ToShortDateString & " - " & DateAndTime.Now.ToLongTimeString & " @ " & Me.Text & " - INICIO - Erro ao aceder a base de dados!")
            MessageBox.Show("Erro ao aceder a base de dados!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)

            Me.Close()
            Return
        End If

        If Not LoadBarCodes() Then
            _modelContext.Close()
            _modelContext = Nothing
            Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & DateAndTime.Now.ToShortDateString & " - " & DateAndTime.Now.ToLongTimeString & " @ " & Me.Text & " - INICIO - Erro ao aceder a códigos de barras de stock!")
            MessageBox.Show("Erro ao aceder a códigos de barras de stock!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)

            Me.Close()
            Return
        End If

        If Not LoadDocuments() Then
            _modelContext.Close()
            _modelContext = Nothing
            Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & DateAndTime.Now.ToShortDateString & " - " & DateAndTime.Now.ToLongTimeString & " @ " & Me.Text & " - INICIO - Erro ao aceder a documentos de stock!")
            MessageBox.Show("Erro ao aceder a documentos de stock!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)

            Me.Close()
            Return
        End If

        ' With no preset ID this still returns a fresh row, so the dialog carries on. Nothing
        ' comes back only when a preset ID fails to refresh.
        Dim stockBody As StockBodyTable = LoadStockBody()
        If IsNothing(stockBody) Then
            _modelContext.Close()
            _modelContext = Nothing
            Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & DateAndTime.Now.ToShortDateString & " - " & DateAndTime.Now.ToLongTimeString & " @ " & Me.Text & " - INICIO - Erro ao aceder a documentos de stock!")
            MessageBox.Show("Erro ao aceder a documento de stock!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)

            Me.Close()
            Return
        End If

        ' Prefilling happens only when the returned row carries an EntityId. The barcode box is
        ' filled for display, but the search that follows goes by document and line.
        If Not IsNothing(stockBody.EntityId) Then
            TxtBarCode.Text = stockBody.Code
            TxtDocCode.Text = stockBody.DocCode

            ' Lets pending window messages, such as the text changes just made, be processed
            ' before the handlers below are called directly.
            Application.DoEvents()
            ' The Validated handler is called directly because it ignores its arguments. It clears
            ' CmbDocLine and refills it with the lines of the document code written just above,
            ' which has to happen before the line can be selected.
            TxtDocCode_Validated(Nothing, Nothing)
            ' IndexOf returns -1 when the row's line code is not among the items, and that clears
            ' the selection. SelectedItem is then Nothing, so the search below returns False
            ' without showing a message.
            CmbDocLine.SelectedIndex = CmbDocLine.Items.IndexOf(stockBody.DocLineCode)

            Application.DoEvents()
            ' Runs the same search as a user click on the document-line button, using the fields
            ' just filled.
            BtnDocLine_Click(Nothing, Nothing)

            Application.DoEvents()
        End If
    End Sub

    Private Sub FrmStockTracking_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' Covers a normal close after a successful load. The failure paths in Shown have already
        ' closed the context and set it to Nothing, so it is not closed twice.
        If Not IsNothing(_modelContext) Then
            _modelContext.Close()
        End If
        _modelContext = Nothing
    End Sub

    ''' <summary>
    ''' Fills the barcode box's autocomplete list with every distinct non-null value found in the
    ''' Code, ICode and OCode columns. It returns False after logging the context's last exception
    ''' when the query fails.
    ''' </summary>
    Public Function LoadBarCodes() As Boolean
        Dim success As Boolean = False
        Dim commandText As String = String.Empty
        commandText &= "SELECT DISTINCT" & vbNewLine
        commandText &= "    sb.Code AS Code" & vbNewLine
        commandText &= "FROM StockBody sb" & vbNewLine
        commandText &= "WHERE" & vbNewLine
        commandText &= "sb.Code IS NOT NULL" & vbNewLine
        ' UNION, unlike UNION ALL, also removes duplicates across the three selects. A value that
        ' appears as Code on one row and as OCode on another is therefore suggested only once.
        commandText &= "UNION" & vbNewLine
        commandText &= "SELECT DISTINCT" & vbNewLine
        commandText &= "    sb.ICode AS Code" & vbNewLine
        commandText &= "FROM StockBody sb" & vbNewLine
        commandText &= "WHERE" & vbNewLine
        commandText &= "sb.ICode IS NOT NULL" & vbNewLine
        commandText &= "UNION" & vbNewLine
        commandText &= "SELECT DISTINCT" & vbNewLine
        commandText &= "    sb.OCode AS Code" & vbNewLine
        commandText &= "FROM StockBody sb" & vbNewLine
        commandText &= "WHERE" & vbNewLine
        commandText &= "sb.OCode IS NOT NULL" & vbNewLine
        commandText &= "ORDER BY" & vbNewLine
        commandText &= "    Code" & vbNewLine

        ' success starts as False and is read after the call, so ExecuteReader reports the query
        ' outcome through it. result is only used when success is True.
        Dim result As DataTable = _modelContext.ExecuteReader(commandText, Nothing, success)
        If success Then
            Dim sourceCollection As New AutoCompleteStringCollection()

            For Each row As DataRow In result.Rows
                ' Column 0 is the single aliased Code column, so each distinct barcode becomes one
                ' suggestion.
                sourceCollection.Add(row(0))
            Next

            ' The custom source is assigned before the mode and source are switched to use it, so
            ' the box never points at an empty custom list.
            TxtBarCode.AutoCompleteCustomSource = sourceCollection
            TxtBarCode.AutoCompleteMode = AutoCompleteMode.SuggestAppend
            TxtBarCode.AutoCompleteSource = AutoCompleteSource.CustomSource

            Return True
        Else
            _modelContext.LogException(_modelContext.LastException)

            Return False
        End If
    End Function

    ''' <summary>
    ''' Fills the document-code box's autocomplete from the DocCode, IDocCode and ODocCode columns.
    ''' It also resets the line combo, because lines loaded earlier belong to a document that may no
    ''' longer be chosen.
    ''' </summary>
    Public Function LoadDocuments() As Boolean
        Dim success As Boolean = False
        Dim commandText As String = String.Empty
        commandText &= "SELECT DISTINCT" & vbNewLine
        commandText &= "    sb.DocID AS DocID," & vbNewLine
        commandText &= "    sb.DocCode AS DocCode" & vbNewLine
        commandText &= "FROM StockBody sb" & vbNewLine
        commandText &= "WHERE" & vbNewLine
        ' Each select keeps only rows where both the ID and the code are present, so a code
        ' without an ID never reaches the list.
        commandText &= "sb.DocID IS NOT NULL AND sb.DocCode IS NOT NULL" & vbNewLine
        commandText &= "UNION" & vbNewLine
        commandText &= "SELECT DISTINCT" & vbNewLine
        commandText &= "    sb.IDocID AS DocID," & vbNewLine
        commandText &= "    sb.IDocCode AS DocCode" & vbNewLine
        commandText &= "FROM StockBody sb" & vbNewLine
        commandText &= "WHERE" & vbNewLine
        commandText &= "sb.IDocID IS NOT NULL AND sb.IDocCode IS NOT NULL" & vbNewLine
        commandText &= "UNION" & vbNewLine
        commandText &= "SELECT DISTINCT" & vbNewLine
        commandText &= "    sb.ODocID AS DocID," & vbNewLine
        commandText &= "    sb.ODocCode AS DocCode" & vbNewLine
        commandText &= "FROM StockBody sb" & vbNewLine
        commandText &= "WHERE" & vbNewLine
        commandText &= "sb.ODocID IS NOT NULL AND sb.ODocCode IS NOT NULL" & vbNewLine
        commandText &= "ORDER BY" & vbNewLine
        commandText &= "    DocCode" & vbNewLine

        Dim result As DataTable = _modelContext.ExecuteReader(commandText, Nothing, success)
        If success Then
            Dim sourceCollection As New AutoCompleteStringCollection()

            For Each row As DataRow In result.Rows
                ' Only column 1, DocCode, is shown. Because UNION keeps distinct ID and code
                ' pairs, a code stored under two different IDs is added to the collection twice.
                sourceCollection.Add(row(1))
            Next

            TxtDocCode.AutoCompleteCustomSource = sourceCollection
            TxtDocCode.AutoCompleteMode = AutoCompleteMode.SuggestAppend
            TxtDocCode.AutoCompleteSource = AutoCompleteSource.CustomSource

            CmbDocLine.Items.Clear()
            CmbDocLine.Text = String.Empty

            Return True
        Else
            _modelContext.LogException(_modelContext.LastException)

            Return False
        End If
    End Function

    ''' <summary>
    ''' Appends the distinct line codes of one document to CmbDocLine, matching the code either as
    ''' DocCode or as ODocCode. It does not clear the combo first, so callers must clear it before
    ''' calling or the lines from earlier calls stay in the list.
    ''' </summary>
    Public Function LoadLines(docCode As String) As Boolean
        Dim success As Boolean = False
        Dim commandText As String = String.Empty
        commandText &= "SELECT DISTINCT" & vbNewLine
        commandText &= "    DocLineCode AS DocLineCode" & vbNewLine
        commandText &= "FROM StockBody sb" & vbNewLine
        commandText &= "WHERE" & vbNewLine
        ' The same @DocCode parameter is used in both selects, so one value finds the document's
        ' own lines and the lines where it appears as the outgoing document.
        commandText &= "sb.DocLineCode IS NOT NULL AND DocCode = @DocCode" & vbNewLine
        commandText &= "UNION" & vbNewLine
        commandText &= "SELECT DISTINCT" & vbNewLine
        commandText &= "    ODocLineCode AS DocLineCode" & vbNewLine
        commandText &= "FROM StockBody sb" & vbNewLine
        commandText &= "WHERE" & vbNewLine
        commandText &= "sb.ODocLineCode IS NOT NULL AND ODocCode = @DocCode" & vbNewLine
        commandText &= "ORDER BY" & vbNewLine
        commandText &= "    DocLineCode" & vbNewLine

        Dim parameters As New Dictionary(Of SqlClient.SqlParameter, Object)
        ' The code is sent as a VarChar parameter rather than concatenated into the SQL text, so
        ' quotes typed into the box cannot change the query.
        parameters.Add(New SqlClient.SqlParameter("@DocCode", SqlDbType.VarChar), docCode)

        Dim result As DataTable = _modelContext.ExecuteReader(commandText, parameters, success)
        If success Then
            Dim sourceCollection As New AutoCompleteStringCollection()

            For Each row As DataRow In result.Rows
                ' Each value is added both to the visible items and to the autocomplete source, so
                ' typing and picking offer the same set.
                CmbDocLine.Items.Add(row(0))
                sourceCollection.Add(row(0))
            Next

            CmbDocLine.AutoCompleteCustomSource = sourceCollection
            TxtDocCode.AutoCompleteMode = AutoCompleteMode.SuggestAppend
            TxtDocCode.AutoCompleteSource = AutoCompleteSource.CustomSource

            Return True
        Else
            _modelContext.LogException(_modelContext.LastException)

            Return False
        End If
    End Function

    ''' <summary>
    ''' With no preset ID it returns a newly initialised empty row. Otherwise it returns the row
    ''' loaded by ID, or Nothing when Refresh fails, and Shown treats Nothing as a load error.
    ''' </summary>
    Public Function LoadStockBody() As StockBodyTable
        Dim stockBody As New StockBodyTable(_modelContext, Nothing, Nothing)
        stockBody.Init()

        If IsNothing(_id) Then
            Return stockBody
        Else
            ' The row built above is replaced by one bound to the preset ID. Refresh must succeed
            ' before its fields can be read.
            stockBody = New StockBodyTable(_modelContext, _id, Nothing)

            'get title information
            If Not stockBody.Refresh() Then
                Return Nothing
            Else
                Return stockBody
            End If
        End If
    End Function

    Private Sub TxtDocCode_Validated(ByVal sender As Object, ByVal e As EventArgs) Handles TxtDocCode.Validated
        ' The combo is cleared on every validation, even for an empty code, because LoadLines only
        ' appends.
        CmbDocLine.Items.Clear()
        CmbDocLine.Text = String.Empty

        ' A code made only of spaces counts as empty here, so no query runs and the combo stays
        ' empty.
        If TxtDocCode.Text.Trim.Length > 0 Then
            'get available lines
            LoadLines(TxtDocCode.Text)
        End If
    End Sub

    Private Sub BtnBarCode_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnBarCode.Click
        ' TextBox.Text is never Nothing, so a barcode search always takes the Code filter branch,
        ' even when the box is empty.
        LoadSelectedStockBody(TxtBarCode.Text, Nothing, Nothing)
    End Sub

    Private Sub BtnDocLine_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnDocLine.Click
        ' SelectedItem is Nothing when no line is chosen. In that case LoadSelectedStockBody
        ' returns False without a message.
        LoadSelectedStockBody(Nothing, TxtDocCode.Text.Trim, CmbDocLine.SelectedItem)
    End Sub

    ''' <summary>
    ''' Finds StockBody rows by barcode or by document and line, keeps only the rows of Type "O",
    ''' and for each one loads its origin, its sale row and its single possible return. From these
    ''' it writes a header block and three tables (origin, dispatch, return) into RtbData. Every
    ''' failed load shows a warning and returns False; True means the report was written.
    ''' </summary>
    Public Function LoadSelectedStockBody(Optional code As String = Nothing, Optional docCode As String = Nothing, Optional docLine As String = Nothing) As Boolean
        ' The row passed to EntityContext has no ID and appears to serve only as the entity
        ' template for List.
        Dim stockBodyEntityContext As New EntityContext(Of StockBodyTable)(_modelContext, New StockBodyTable(_modelContext, Nothing, Nothing))

        Dim filters As New Dictionary(Of String, Object)
        Dim result As Dictionary(Of String, StockBodyTable) = Nothing

        ' A barcode takes precedence: when code is given, docCode and docLine are ignored. With no
        ' barcode, both docCode and docLine are required, or nothing is searched.
        If Not IsNothing(code) Then
            filters.Add("Code", code)
        ElseIf Not IsNothing(docCode) And Not IsNothing(docLine) Then
            filters.Add("DocCode", docCode)
            filters.Add("DocLineCode", docLine)
        Else
            Return False
        End If

        'get results
        result = stockBodyEntityContext.List(filters, Nothing)
        ' Nothing from List means the query failed, while an empty dictionary means no rows
        ' matched. Each case gets its own message.
        If IsNothing(result) Then
            MessageBox.Show("Erro ao obter linha(s) de stock seleccionadas!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        ElseIf result.Count = 0 Then
            MessageBox.Show("Não existem linha(s) de stock seleccionadas!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        Else
            'include purchase data
            Dim value As String = String.Empty
            ' Maps each outgoing row to a list of exactly three entries, always added in this
            ' order: the origin row, the row reloaded by its own ID when it is a sale of type 1 or
            ' 13 (otherwise Nothing), and the single return row (or Nothing). Later loops pick
            ' entries by Type, not by position, and skip any entry that is Nothing.
            Dim movimentations As New Dictionary(Of StockBodyTable, List(Of StockBodyTable))

            For Each stockBody As StockBodyTable In result.Values
                ' Only Type "O" rows are traced. A search that matches only other types leaves
                ' movimentations empty, and that is reported further down.
                Select Case stockBody.Type
                    Case "O"
                        movimentations.Add(stockBody, New List(Of StockBodyTable))

                        'add origin
                        Dim origin As New StockBodyTable(_modelContext, stockBody.IID, Nothing)

                        'get title information
                        If Not origin.Refresh() Then
                            MessageBox.Show("Não foi possível carregar origem de stock!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                            Return False
                        End If

                        'check if there is a sale and the invoice
                        Dim oDocument As StockBodyTable = Nothing
                        If Not IsNothing(stockBody.ODocTypeID) Then
                            ' Only outgoing rows whose ODocTypeID is 1 or 13 go on to the return
                            ' lookup; any other type leaves oDocument and the return entry as
                            ' Nothing.
                            If stockBody.ODocTypeID = 1 OrElse stockBody.ODocTypeID = 13 Then
                                'its a sale, let's get the associated invoice
                                oDocument = New StockBodyTable(_modelContext, stockBody.ID, Nothing)

                                'get title information
                                If Not oDocument.Refresh Then
                                    MessageBox.Show("Não foi possível carregar fatura de stock!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                    Return False
                                End If
                            End If
                        End If

                        Dim returnedStockBody As StockBodyTable = Nothing
                        If Not IsNothing(oDocument) Then
                            'get returned stockbody
                            stockBodyEntityContext = New EntityContext(Of StockBodyTable)(_modelContext, New StockBodyTable(_modelContext, Nothing, Nothing))
                            filters = New Dictionary(Of String, Object)
                            Dim returnedResult As Dictionary(Of String, StockBodyTable) = Nothing

                            filters.Add("Type", "B")
                            ' A return is a Type "B" row whose OCode equals the outgoing row's
                            ' Code.
                            filters.Add("OCode", oDocument.Code)

                            'get results
                            returnedResult = stockBodyEntityContext.List(filters, Nothing)
                            If IsNothing(returnedResult) Then
                                MessageBox.Show("Erro ao obter linha(s) de stock devolvido!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                Return False
                            ElseIf returnedResult.Count > 1 Then
                                MessageBox.Show("Não foi possível obter uma linha de stock devolvido!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                Return False
                            ElseIf returnedResult.Count = 1 Then
                                returnedStockBody = returnedResult.First.Value
                            End If
                        End If

                        'add values to dictionary
                        movimentations(stockBody).Add(origin)
                        movimentations(stockBody).Add(oDocument)
                        movimentations(stockBody).Add(returnedStockBody)
                End Select
            Next

            ' Cleared only once all loads have succeeded. An earlier failure returns with the
            ' previous report still displayed.
            RtbData.Text = String.Empty
            If movimentations.Count < 1 Then
                MessageBox.Show("Não foi possível obter informação de stock!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            Else
                'assume first line as present to show title information
                Dim oStockBody As StockBodyTable = movimentations.Keys.ElementAtOrDefault(0)
                ' GetDate supplies the timestamp printed on the stock line of the header. A
                ' Nothing value aborts before any text is written.
                Dim currentDate As Date? = oStockBody.GetDate
                If IsNothing(currentDate) Then
                    MessageBox.Show("Erro ao obter data do servidor!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Return False
                Else
                    Dim product As ProdutosTable = oStockBody.GetProduct
                    If IsNothing(product) Then
                        MessageBox.Show("Erro ao obter informação da ficha de produto!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Return False
                    ElseIf IsNothing(product.EntityId) Then
                        MessageBox.Show("Não foi possível obter informação da ficha de produto!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Return False
                    Else
                        'consume purchase line info. (take into consideration even those that were not sold to anybody)
                        Dim iStockQty As Decimal = 0
                        Dim iStockPrice As Decimal = 0
                        Dim oDocCodes As New List(Of String)
                        Dim iDocCode As String = String.Empty

                        'title
                        value &= "1. Proveniência" & vbNewLine

                        'header values
                        value &= "| T | Documento    | Linha | Quantidade | Preço Compra | Total Compra |  Preço Venda |  Total Venda |  Margem |              Link |" & vbNewLine
                        ' A border of 129 dashes framed by two spaces, the same inner width as the
                        ' header's "|" plus 129 spaces plus "|" rows.
                        value &= " " & StrDup(129, "-") & " " & vbNewLine

                        'product values
                        For i As Integer = 0 To movimentations.Count - 1
                            Dim linkedStockBody As StockBodyTable = movimentations.Keys.ElementAtOrDefault(i)

                            For j As Integer = 0 To movimentations(movimentations.Keys.ElementAtOrDefault(i)).Count - 1
                                ' Only the origin entries (Type "I") produce rows in this table;
                                ' the sale and return entries of each list are skipped here.
                                If Not IsNothing(movimentations(movimentations.Keys.ElementAtOrDefault(i)).Item(j)) AndAlso movimentations(movimentations.Keys.ElementAtOrDefault(i)).Item(j).Type = "I" Then
                                    Dim orig As StockBodyTable = movimentations(movimentations.Keys.ElementAtOrDefault(i)).Item(j)
                                    Dim docCliente As DocumentoCbTable = orig.GetDocument

                                    If IsNothing(docCliente) Then
                                        MessageBox.Show("Erro ao obter documento de compra!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                        Return False
                                    ElseIf IsNothing(docCliente.EntityId) Then
                                        MessageBox.Show("Não foi possível obter documento de compra!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                        Return False
                                    Else
                                        'extract information
                                        Dim compra As String = (docCliente.Cod_Cliente & " - " & docCliente.Nome_Cliente).PadRight(20, " ").Substring(0, 20)

                                        If Not oDocCodes.Contains(compra) Then
                                            oDocCodes.Add(compra)
                                        End If

                                        Dim orgData As DocumentoLnTable = orig.GetDocumentLine

                                        If IsNothing(orgData) Then
                                            MessageBox.Show("Erro ao obter informação do documento de compra!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                            Return False
                                        ElseIf IsNothing(orgData.EntityId) Then
                                            MessageBox.Show("Não foi possível obter informação do documento de compra!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                            Return False
                                        Else
                                            'load linked document line
                                            Dim lnkData As DocumentoLnTable = Nothing
                                            ' The sale line is loaded only when the outgoing row's
                                            ' document type is 1 or 13 and it has an ODocLineID.
                                            ' Otherwise lnkData stays Nothing and the sale columns
                                            ' print as dashes.
                                            If ((Not IsNothing(linkedStockBody.ODocTypeID) AndAlso linkedStockBody.ODocTypeID = 1) OrElse (Not IsNothing(linkedStockBody.ODocTypeID) AndAlso linkedStockBody.ODocTypeID = 13)) AndAlso Not IsNothing(linkedStockBody.ODocLineID) Then
                                                lnkData = New DocumentoLnTable(_modelContext, linkedStockBody.ODocLineID, Nothing)

                                                'get title information
                                                If Not lnkData.Refresh() Then
                                                    MessageBox.Show("Erro ao obter informação do documento de venda!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                                    Return False
                                                End If
                                            End If

                                            'get purchase price
                                            Dim purchasePriceQty As Decimal = Math.Round((If(Not orgData.Quantidade Is Nothing AndAlso orgData.Quantidade = 0, 0, If(orgData.Quantidade Is Nothing OrElse orgData.Preco_Total Is Nothing, Nothing, orgData.Preco_Total / orgData.Quantidade))).GetValueOrDefault, 3, MidpointRounding.AwayFromZero)
                                            ' Purchase cost of the quantity that went out:
                                            ' OQuantity times the unit price. For example, 2 × 8.5
                                            ' gives 17.000. A Nothing operand makes the product
                                            ' Nothing, which ends up as 0.
                                            Dim stockPriceQty As Decimal = Math.Round((linkedStockBody.OQuantity * If(orgData.Quantidade = 0, 0, orgData.Preco_Total / orgData.Quantidade)).GetValueOrDefault, 3, MidpointRounding.AwayFromZero)
                                            Dim value_Sale_PriceQty As Decimal = Math.Round(0, 3, MidpointRounding.AwayFromZero)
                                            Dim stockPrice_Sale_PriceQty As Decimal = Math.Round(0, 3, MidpointRounding.AwayFromZero)
                                            Dim margin As Decimal = Math.Round(0, 2, MidpointRounding.AwayFromZero)

                                            If Not IsNothing(lnkData) Then
                                                value_Sale_PriceQty = Math.Round((If(Not lnkData.Quantidade Is Nothing AndAlso lnkData.Quantidade = 0, 0, If(lnkData.Quantidade Is Nothing OrElse lnkData.Preco_Total Is Nothing, Nothing, lnkData.Preco_Total / lnkData.Quantidade))).GetValueOrDefault, 3, MidpointRounding.AwayFromZero)
                                                stockPrice_Sale_PriceQty = Math.Round((linkedStockBody.OQuantity * If(lnkData.Quantidade = 0, 0, lnkData.Preco_Total / lnkData.Quantidade)).GetValueOrDefault, 3, MidpointRounding.AwayFromZero)
                                                ' Margin as a percentage of the sale total, with 0
                                                ' when the sale total is 0 to avoid dividing by
                                                ' zero. For example, a sale of 150 against a cost of
                                                ' 100 gives (150 − 100) / 150 × 100 = 33.33.
                                                margin = If(stockPrice_Sale_PriceQty = 0, 0, Math.Round((stockPrice_Sale_PriceQty - stockPriceQty) / stockPrice_Sale_PriceQty * 100, 2, MidpointRounding.AwayFromZero))
                                            End If

                                            'increment counters
                                            iStockPrice += stockPriceQty
                                            iStockQty += linkedStockBody.OQuantity

                                            'consume origin
                                            value &= "| "
                                            value &= orig.Type & " | "
                                            ' Every cell is padded and then cut to a fixed width
                                            ' so the columns line up. A 15-character document code
                                            ' keeps only its first 12 characters, and numbers are
                                            ' padded on the left so they align to the right.
                                            value &= orig.DocCode.PadRight(12, " ").Substring(0, 12) & " | "
                                            value &= orig.DocLineCode.ToString.PadLeft(5, " ").Substring(0, 5) & " | "
                                            value &= linkedStockBody.OQuantity.ToString.PadLeft(10, " ").Substring(0, 10) & " | "
                                            value &= purchasePriceQty.ToString("N3", Globalization.CultureInfo.InvariantCulture).PadLeft(12, " ").Substring(0, 12) & " | "
                                            value &= stockPriceQty.ToString("N3", Globalization.CultureInfo.InvariantCulture).PadLeft(12, " ").Substring(0, 12) & " | "

                                            ' Without a sale line the three sale columns are
                                            ' filled with dashes of the same widths, which keeps
                                            ' the row aligned.
                                            If IsNothing(lnkData) Then
                                                value &= StrDup(12, "-") & " | "
                                                value &= StrDup(12, "-") & " | "
                                                value &= StrDup(6, "-") & "% | "
                                            Else
                                                value &= value_Sale_PriceQty.ToString("N3", Globalization.CultureInfo.InvariantCulture).PadLeft(12, " ").Substring(0, 12) & " | "
                                                value &= stockPrice_Sale_PriceQty.ToString("N3", Globalization.CultureInfo.InvariantCulture).PadLeft(12, " ").Substring(0, 12) & " | "
                                                value &= margin.ToString("N2", Globalization.CultureInfo.InvariantCulture).PadLeft(6, " ").Substring(0, 6) & "% | "
                                            End If

                                            ' The link column points to the outgoing row's
                                            ' document and line, for example "DOC1 #3",
                                            ' right-aligned in 17 characters.
                                            value &= (linkedStockBody.DocCode & " #" & linkedStockBody.DocLineCode).PadLeft(17, " ").Substring(0, 17)
                                            value &= " |" & vbNewLine

                                            'product line information (single line)
                                            value &= "| "
                                            ' The second line of each entry shows the origin
                                            ' barcode in the first 24 characters and the outgoing
                                            ' barcode right-aligned in the remaining 103.
                                            value &= orig.Code.ToString.PadLeft(24, " ").Substring(0, 24)

                                            'produce to sell destination
                                            value &= linkedStockBody.Code.ToString.PadLeft(103, " ").Substring(0, 103)
                                            value &= " |" & vbNewLine
                                        End If
                                    End If
                                End If
                            Next
                        Next

                        value &= " " & StrDup(129, "-") & " " & vbNewLine
                        value &= vbNewLine

                        'include sale data
                        value &= "2. Expedição" & StrDup(26, " ") & StrDup(98, "*") & vbNewLine
                        value &= "| T | Documento    | Linha | Quantidade | Preço Compra | Total Compra |  Preço Venda |  Total Venda |  Margem |              Link |" & vbNewLine
                        value &= " " & StrDup(129, "-") & " " & vbNewLine

                        'consume sale line info. (although there is an origin its still possible that its not sold yet)
                        Dim iDestinationStockQty As Decimal = 0
                        ' Declared as Object, so += is resolved at run time. The value printed in
                        ' the header is whatever that addition produces.
                        Dim iDestinationStockPrice As Object = 0

                        'product values
                        For i As Integer = 0 To movimentations.Count - 1
                            'get document information
                            Dim linkedStockBody As StockBodyTable = movimentations.Keys.ElementAtOrDefault(i)
                            ' Unlike the origin table, this one has one row for every traced
                            ' outgoing row, sold or not.
                            Dim linkedStockDocument As DocumentoCbTable = linkedStockBody.GetDocument

                            If IsNothing(linkedStockDocument) Then
                                MessageBox.Show("Erro ao obter documento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                Return False
                            ElseIf IsNothing(linkedStockDocument.EntityId) Then
                                MessageBox.Show("Não foi possível obter documento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                Return False
                            Else
                                'extract information
                                iDocCode = (linkedStockDocument.Cod_Cliente & " - " & linkedStockDocument.Nome_Cliente).PadRight(20, " ").Substring(0, 20)
                                ' The purchase data here comes from the outgoing row's own
                                ' IDocumentLine, not from the origin entry.
                                Dim orgData As DocumentoLnTable = linkedStockBody.GetIDocumentLine

                                If IsNothing(orgData) Then
                                    MessageBox.Show("Erro ao obter informação do documento de compra!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                    Return False
                                ElseIf IsNothing(orgData.EntityId) Then
                                    MessageBox.Show("Não foi possível obter informação do documento de compra!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                    Return False
                                Else
                                    'load linked document line
                                    Dim lnkData As DocumentoLnTable = Nothing
                                    If ((Not IsNothing(linkedStockBody.ODocTypeID) AndAlso linkedStockBody.ODocTypeID = 1) OrElse (Not IsNothing(linkedStockBody.ODocTypeID) AndAlso linkedStockBody.ODocTypeID = 13)) AndAlso Not IsNothing(linkedStockBody.ODocLineID) Then
                                        lnkData = New DocumentoLnTable(_modelContext, linkedStockBody.ODocLineID, Nothing)

                                        'get title information
                                        If Not lnkData.Refresh() Then
                                            MessageBox.Show("Erro ao obter informação do documento de venda!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                            Return False
                                        End If
                                    End If

                                    'get purchase price
                                    Dim purchasePriceQty As Decimal = Math.Round((If(orgData.Quantidade = 0, 0, orgData.Preco_Total / orgData.Quantidade)).GetValueOrDefault, 3, MidpointRounding.AwayFromZero)
                                    Dim stockPriceQty As Decimal = Math.Round((linkedStockBody.OQuantity * If(orgData.Quantidade = 0, 0, orgData.Preco_Total / orgData.Quantidade)).GetValueOrDefault, 3, MidpointRounding.AwayFromZero)
                                    Dim order_value_Sale_PriceQty As Decimal = Math.Round(0, 3, MidpointRounding.AwayFromZero)
                                    Dim order_stockPrice_Sale_PriceQty As Decimal = Math.Round(0, 3, MidpointRounding.AwayFromZero)
                                    Dim order_margin As Decimal = Math.Round(0, 2, MidpointRounding.AwayFromZero)

                                    If Not IsNothing(lnkData) Then
                                        order_value_Sale_PriceQty = Math.Round((If(lnkData.Quantidade = 0, 0, lnkData.Preco_Total / lnkData.Quantidade)).GetValueOrDefault, 3, MidpointRounding.AwayFromZero)
                                        order_stockPrice_Sale_PriceQty = Math.Round((linkedStockBody.OQuantity * If(lnkData.Quantidade = 0, 0, lnkData.Preco_Total / lnkData.Quantidade)).GetValueOrDefault, 3, MidpointRounding.AwayFromZero)
                                        order_margin = If(order_stockPrice_Sale_PriceQty = 0, 0, Math.Round((order_stockPrice_Sale_PriceQty - stockPriceQty) / order_stockPrice_Sale_PriceQty * 100, 2, MidpointRounding.AwayFromZero))
                                    End If

                                    'increment counters
                                    iDestinationStockQty += linkedStockBody.OQuantity
                                    ' Adds the sale total, which stays 0 for rows without a sale
                                    ' line, so unsold stock adds quantity but no value.
                                    iDestinationStockPrice += order_stockPrice_Sale_PriceQty

                                    'consume origin
                                    value &= "| "
                                    value &= linkedStockBody.Type & " | "
                                    value &= linkedStockBody.DocCode.PadRight(12, " ").Substring(0, 12) & " | "
                                    value &= linkedStockBody.DocLineCode.ToString.PadLeft(5, " ").Substring(0, 5) & " | "
                                    value &= linkedStockBody.OQuantity.ToString.PadLeft(10, " ").Substring(0, 10) & " | "
                                    value &= purchasePriceQty.ToString("N3", Globalization.CultureInfo.InvariantCulture).PadLeft(12, " ").Substring(0, 12) & " | "
                                    value &= stockPriceQty.ToString("N3", Globalization.CultureInfo.InvariantCulture).PadLeft(12, " ").Substring(0, 12) & " | "

                                    If IsNothing(lnkData) Then
                                        value &= StrDup(12, "-") & " | "
                                        value &= StrDup(12, "-") & " | "
                                        value &= StrDup(6, "-") & "% | "
                                    Else
                                        value &= order_value_Sale_PriceQty.ToString("N3", Globalization.CultureInfo.InvariantCulture).PadLeft(12, " ").Substring(0, 12) & " | "
                                        value &= order_stockPrice_Sale_PriceQty.ToString("N3", Globalization.CultureInfo.InvariantCulture).PadLeft(12, " ").Substring(0, 12) & " | "
                                        value &= order_margin.ToString("N2", Globalization.CultureInfo.InvariantCulture).PadLeft(6, " ").Substring(0, 6) & "% | "
                                    End If

                                    ' The link column points to the outgoing document and line
                                    ' (ODocCode #ODocLineCode).
                                    value &= (linkedStockBody.ODocCode & " #" & linkedStockBody.ODocLineCode).PadLeft(17, " ").Substring(0, 17)
                                    value &= " |" & vbNewLine

                                    'produce to sell destination
                                    value &= "| "
                                    value &= linkedStockBody.Code.ToString.PadLeft(24, " ").Substring(0, 24)
                                    ' Blank filler the same width as the destination barcode
                                    ' column in the origin table, so the right border lines up.
                                    value &= StrDup(103, " ")
                                    value &= " |" & vbNewLine
                                End If
                            End If
                        Next

                        value &= " " & StrDup(129, "-") & " " & vbNewLine
                        value &= StrDup(136, "*") & vbCrLf
                        value &= vbNewLine

                        'include returned information
                        value &= "3. Devolução" & vbNewLine
                        value &= "| T | Documento    | Linha | Quantidade | Preço Compra | Total Compra |  Preço Venda |  Total Venda |  Margem |              Link |" & vbNewLine
                        value &= " " & StrDup(129, "-") & " " & vbNewLine

                        ' Return and damage totals, kept as Object like the dispatch price total.
                        ' The header adds the returned sale total and the damaged sale total
                        ' together.
                        Dim totalReturnedStockQty As Object = 0
                        Dim totalReturnedStockPrice As Object = 0
                        Dim totalReturnedSalePrice As Object = 0
                        Dim totalReturnedDamagedQty As Object = 0
                        Dim totalReturnedDamagedPrice As Object = 0
                        Dim totalReturnedDamagedSalePrice As Object = 0

                        'product values
                        For i As Integer = 0 To movimentations.Count - 1
                            For j As Integer = 0 To movimentations(movimentations.Keys.ElementAtOrDefault(i)).Count - 1
                                ' Only the return entries (Type "B"), the third entry of each list
                                ' when a return was found, produce rows here.
                                If Not IsNothing(movimentations(movimentations.Keys.ElementAtOrDefault(i)).Item(j)) AndAlso movimentations(movimentations.Keys.ElementAtOrDefault(i)).Item(j).Type = "B" Then
                                    Dim orig As StockBodyTable = movimentations(movimentations.Keys.ElementAtOrDefault(i)).Item(j)

                                    'extract information
                                    Dim orgData As DocumentoLnTable = orig.GetIDocumentLine()

                                    If IsNothing(orgData) Then
                                        MessageBox.Show("Erro ao obter informação do documento de compra!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                        Return False
                                    ElseIf IsNothing(orgData.EntityId) Then
                                        MessageBox.Show("Não foi possível obter informação do documento de compra!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                        Return False
                                    Else
                                        'load destination stock for origin
                                        Dim stockBodyDestination As New StockBodyTable(_modelContext, orig.OID, Nothing)

                                        'get title information
                                        If Not stockBodyDestination.Refresh() Then
                                            MessageBox.Show("Não foi possível carregar destino de stock!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                            Return False
                                        End If

                                        'load linked document line
                                        Dim lnkData As DocumentoLnTable = Nothing
                                        If ((Not IsNothing(stockBodyDestination.ODocTypeID) AndAlso stockBodyDestination.ODocTypeID = 1) OrElse (Not IsNothing(stockBodyDestination.ODocTypeID) AndAlso stockBodyDestination.ODocTypeID = 13)) AndAlso Not IsNothing(stockBodyDestination.ODocLineID) Then
                                            lnkData = New DocumentoLnTable(_modelContext, stockBodyDestination.ODocLineID, Nothing)

                                            'get title information
                                            If Not lnkData.Refresh() Then
                                                MessageBox.Show("Erro ao obter informação do documento de venda (B)!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                                Return False
                                            End If
                                        End If

                                        'get returned per line stock price
                                        Dim purchasePriceQty As Decimal = Math.Round((If(Not orgData.Quantidade Is Nothing AndAlso orgData.Quantidade = 0, 0, If(orgData.Quantidade Is Nothing OrElse orgData.Preco_Total Is Nothing, Nothing, orgData.Preco_Total / orgData.Quantidade))).GetValueOrDefault, 3, MidpointRounding.AwayFromZero)
                                        ' The cost of the returned quantity uses orig.Quantity,
                                        ' while the damaged cost below uses orig.OQuantity, both
                                        ' at the same unit purchase price.
                                        Dim returnedStockPrice As Decimal = Math.Round((orig.Quantity * If(orgData.Quantidade = 0, 0, orgData.Preco_Total / orgData.Quantidade)).GetValueOrDefault, 3, MidpointRounding.AwayFromZero)

                                        Dim returned_value_Sale_Pricequantity As Decimal = Math.Round(0, 3, MidpointRounding.AwayFromZero)
                                        Dim returned_stockPrice_Sale_PriceQty As Decimal = Math.Round(0, 3, MidpointRounding.AwayFromZero)
                                        Dim returned_margin As Decimal = Math.Round(0, 2, MidpointRounding.AwayFromZero)

                                        If Not IsNothing(lnkData) Then
                                            returned_value_Sale_Pricequantity = Math.Round((If(Not lnkData.Quantidade Is Nothing AndAlso lnkData.Quantidade = 0, 0, If(lnkData.Quantidade Is Nothing OrElse lnkData.Preco_Total Is Nothing, Nothing, lnkData.Preco_Total / lnkData.Quantidade))).GetValueOrDefault, 3, MidpointRounding.AwayFromZero)
                                            returned_stockPrice_Sale_PriceQty = Math.Round((orig.Quantity * If(lnkData.Quantidade = 0, 0, lnkData.Preco_Total / lnkData.Quantidade)).GetValueOrDefault, 3, MidpointRounding.AwayFromZero)
                                            ' Same margin formula as in the origin table, with 0
                                            ' when the returned sale total is 0.
                                            returned_margin = If(returned_stockPrice_Sale_PriceQty = 0, 0, Math.Round((returned_stockPrice_Sale_PriceQty - returnedStockPrice) / returned_stockPrice_Sale_PriceQty * 100, 2, MidpointRounding.AwayFromZero))
                                        End If

                                        'get damaged per line stock price
                                        Dim damagedStockPrice As Decimal = Math.Round((orig.OQuantity * If(orgData.Quantidade = 0, 0, orgData.Preco_Total / orgData.Quantidade)).GetValueOrDefault, 3, MidpointRounding.AwayFromZero)
                                        Dim damaged_stockPrice_Sale_PriceQty As Decimal = Math.Round(0, 3, MidpointRounding.AwayFromZero)

                                        If Not IsNothing(lnkData) Then
                                            damaged_stockPrice_Sale_PriceQty = Math.Round((orig.OQuantity * If(lnkData.Quantidade = 0, 0, lnkData.Preco_Total / lnkData.Quantidade)).GetValueOrDefault, 3, MidpointRounding.AwayFromZero)
                                        End If

                                        'increment counters
                                        totalReturnedStockQty += orig.IQuantity
                                        totalReturnedStockPrice += returnedStockPrice
                                        totalReturnedSalePrice += returned_stockPrice_Sale_PriceQty
                                        totalReturnedDamagedQty += orig.OQuantity
                                        totalReturnedDamagedPrice += damagedStockPrice
                                        totalReturnedDamagedSalePrice += damaged_stockPrice_Sale_PriceQty

                                        value &= "| "
                                        value &= orig.Type & " | "
                                        value &= orig.DocCode.PadRight(12, " ").Substring(0, 12) & " | "
                                        value &= orig.DocLineCode.ToString.PadLeft(5, " ").Substring(0, 5) & " | "
                                        value &= orig.Quantity.ToString.PadLeft(10, " ").Substring(0, 10) & " | "
                                        value &= purchasePriceQty.ToString("N3", Globalization.CultureInfo.InvariantCulture).PadLeft(12, " ").Substring(0, 12) & " | "
                                        value &= returnedStockPrice.ToString("N3", Globalization.CultureInfo.InvariantCulture).PadLeft(12, " ").Substring(0, 12) & " | "

                                        If IsNothing(lnkData) Then
                                            value &= StrDup(12, "-") & " | "
                                            value &= StrDup(12, "-") & " | "
                                            value &= StrDup(6, "-") & "% | "
                                        Else
                                            value &= returned_value_Sale_Pricequantity.ToString("N3", Globalization.CultureInfo.InvariantCulture).PadLeft(12, " ").Substring(0, 12) & " | "
                                            value &= returned_stockPrice_Sale_PriceQty.ToString("N3", Globalization.CultureInfo.InvariantCulture).PadLeft(12, " ").Substring(0, 12) & " | "
                                            value &= returned_margin.ToString("N2", Globalization.CultureInfo.InvariantCulture).PadLeft(6, " ").Substring(0, 6) & "% | "
                                        End If

                                        value &= (orig.IDocCode & " #" & orig.IDocLineCode).PadLeft(17, " ").Substring(0, 17)
                                        value &= " |" & vbNewLine

                                        'product line information (single line)
                                        value &= "| "
                                        value &= orig.Code.ToString.PadLeft(24, " ").Substring(0, 24)

                                        'produce to sell destination
                                        value &= orig.ICode.ToString.PadLeft(103, " ").Substring(0, 103)
                                        value &= " |" & vbNewLine

                                        'distinguish damaged returned products
                                        value &= "| "
                                        ' An extra sub-row per return showing the damaged quantity
                                        ' and its cost and sale values. The blank runs in it skip
                                        ' the columns that do not apply so the borders line up.
                                        value &= "---> (danificados)".PadLeft(24, " ").Substring(0, 24)
                                        value &= StrDup(3, " ")
                                        value &= orig.OQuantity.ToString.PadLeft(10, " ").Substring(0, 10) & " | "
                                        value &= StrDup(15, " ")
                                        value &= damagedStockPrice.ToString("N3", Globalization.CultureInfo.InvariantCulture).PadLeft(12, " ").Substring(0, 12) & " | "
                                        value &= StrDup(15, " ")
                                        value &= damaged_stockPrice_Sale_PriceQty.ToString("N3", Globalization.CultureInfo.InvariantCulture).PadLeft(12, " ").Substring(0, 12) & " | "
                                        value &= StrDup(27, " ")
                                        value &= " |" & vbNewLine
                                    End If
                                End If
                            Next
                        Next

                        value &= " " & StrDup(129, "-") & " " & vbNewLine
                        value &= vbNewLine

                        'get response
                        Dim response As String = String.Empty

                        'footnote
                        response &= " " & StrDup(129, "-") & " " & vbNewLine
                        ' The "(X)" marks show whether the search was by barcode or by document.
                        ' Barcode searches never pass docCode, so only one of the two can be
                        ' marked.
                        response &= "| " & If(Not IsNothing(code), "(X) ", "( ) ") & "Código Barras:" & StrDup(17, " ") & oStockBody.Code.PadRight(20, " ") & StrDup(72, " ") & " |" & vbNewLine
                        response &= "| " & If(Not IsNothing(docCode), "(X) ", "( ) ") & "Documento:" & StrDup(21, " ") & oStockBody.DocCode.PadRight(12, " ") & " Linha: #" & oStockBody.DocLineCode.ToString.PadRight(5, " ") & StrDup(66, " ") & " |" & vbNewLine
                        response &= "| " & StrDup(4, " ") & "Produto:" & StrDup(23, " ") & (oStockBody.ProductCode & " - " & product.Descricao).PadRight(50, " ") & StrDup(42, " ") & " |" & vbNewLine
                        response &= "|" & StrDup(129, " ") & "|" & vbNewLine
                        ' Distinct supplier labels, joined with commas and padded to 92
                        ' characters. A longer list is not cut, so its border shifts to the right.
                        response &= "| " & StrDup(4, " ") & "Fornecedores:" & StrDup(18, " ") & String.Join(",", oDocCodes).PadRight(92, " ") & " |" & vbNewLine
                        response &= "| " & StrDup(4, " ") & "Cliente:" & StrDup(23, " ") & iDocCode.PadRight(92, " ") & " |" & vbNewLine
                        response &= "|" & StrDup(129, " ") & "|" & vbNewLine
                        response &= "| " & StrDup(4, " ") & "Compra:" & StrDup(24, " ") & iStockQty.ToString.PadRight(10, " ") & " - " & (iStockPrice & " €").PadRight(14, " ") & StrDup(65, " ") & " |" & vbNewLine
                        response &= "| " & StrDup(4, " ") & "Venda:" & StrDup(25, " ") & iDestinationStockQty.ToString.PadRight(10, " ") & " - " & (iDestinationStockPrice & " €").PadRight(14, " ") & StrDup(65, " ") & " |" & vbNewLine
                        ' The returned value shown is the sum of the returned sale total and the
                        ' damaged sale total.
                        response &= "| " & StrDup(4, " ") & "Devolução:" & StrDup(21, " ") & totalReturnedStockQty.ToString.PadRight(10, " ") & " - " & ((totalReturnedSalePrice + totalReturnedDamagedSalePrice) & " €").PadRight(14, " ") & StrDup(65, " ") & " |" & vbNewLine
                        response &= "| " & StrDup(4, " ") & "Danificados:" & StrDup(19, " ") & totalReturnedDamagedQty.ToString.PadRight(10, " ") & " - " & (totalReturnedDamagedSalePrice & " €").PadRight(14, " ") & StrDup(65, " ") & " |" & vbNewLine
                        response &= "| " & StrDup(4, " ") & "Quantidade:" & StrDup(20, " ") & iStockQty.ToString.PadRight(12, " ") & StrDup(80, " ") & " |" & vbNewLine
                        ' The stock figure comes from the product record (Existencias), labelled
                        ' with the GetDate timestamp in yyyy-MM-dd HH:mm:ss form.
                        response &= "| " & StrDup(4, " ") & "Stock a (" & currentDate.Value.ToString("yyyy-MM-dd HH:mm:ss") & "):" & StrDup(1, " ") & product.Existencias.ToString.PadRight(12, " ") & StrDup(80, " ") & " |" & vbNewLine
                        response &= " " & StrDup(129, "-") & " " & vbNewLine
                        response &= vbNewLine

                        'data values
                        RtbData.Text = response & value
                    End If
                End If
            End If
        End If

        ' Also reached when every loop above ran but none wrote a table row, in which case RtbData
        ' still gets the header and the empty tables.
        Return True
    End Function

    Private Sub BtnCancel_Click(sender As Object, e As EventArgs) Handles BtnCancel.Click
        Me.Close()
    End Sub

    Private Sub BtnPrint_Click(sender As Object, e As EventArgs) Handles BtnPrint.Click
        ' The preview builds its pages from the document returned below, which reads RtbData at
        ' print time, so it shows the report currently on screen.
        Dim preview As New PrintPreviewDialog

        'prepare print document
        preview.Document = PreparePrintDocument()
        preview.WindowState = FormWindowState.Maximized
        preview.ShowDialog()
    End Sub

    ''' <summary>
    ''' Each call returns a new PrintDocument, so the PrintPage handler is attached once per
    ''' preview.
    ''' </summary>
    Private Function PreparePrintDocument() As PrintDocument
        Dim document As New PrintDocument()

        'assign print content
        AddHandler document.PrintPage, AddressOf Print_PrintPage

        'return document
        Return document
    End Function

    Private Sub Print_PrintPage(ByVal sender As Object, ByVal e As PrintPageEventArgs)
        Dim line As String = RtbData.Text

        ' The whole report is drawn as one string in the text box's font, starting 50 units from
        ' the top-left corner. The monospaced layout holds only if that font has fixed-width
        ' characters.
        e.Graphics.DrawString(line, RtbData.Font, Brushes.Black, 50, 50)

        ' Setting HasMorePages to False ends the job after this one page.
        e.HasMorePages = False
    End Sub
End Class
