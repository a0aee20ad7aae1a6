' Loads the data behind a form for supplier automatic payments and puts it into the form's grids
' and combo boxes. LoadData fills private fields: lookups such as month and year filters, banks,
' document type, company and currency on the init pass, then one list chosen by _formMode on later
' passes. LoadControlData then fills a named control from those fields, so LoadData has to succeed
' first. While it fills the document grids, LoadControlData also rebuilds the running totals
' _fornecedorDivida, _pagamentoValorNaoAtribuido and _documentosValorNaoAtribuido, which other
' code on the form reads.
Imports DevComponents.DotNetBar
Imports DevComponents.Editors
Imports Brirobex.Jasper
Imports Brirobex.Report
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports Brirobex.Model
Imports Brirobex.Tools.StringUtil

Partial Public Class Pagamentos_Automaticos_FornecedoresNew
    Inherits Office2007Form

#Region "LoadControlData"
    ''' <summary>
    ''' Refreshes one control, matched by its Name, from data that LoadData already stored in
    ''' fields. Grids are emptied first, so calling this again never duplicates rows. For the
    ''' payment-documents grid, the parameters dictionary must hold a "type" key of "create" or
    ''' "detail". A name that matches no case leaves the control cleared but unfilled.
    ''' </summary>
    Private Sub LoadControlData(control As Object, Optional parameters As Dictionary(Of String, Object) = Nothing)

        ' If control is datagridview then clear datatable
        If TypeOf control Is DataGridView Then
            ' A grid with no columns yet has nothing to clear or fill, so the method stops here
            ' and the name dispatch below never runs.
            If DirectCast(control, DataGridView).ColumnCount = 0 Then
                Return
            End If

            ' A grid bound to a DataTable is emptied through the table, and an unbound grid has
            ' its rows removed. Any exception raised while clearing is ignored.
            Dim tempTable = DirectCast(DirectCast(control, DataGridView).DataSource, DataTable)
            Try
                If Not IsNothing(tempTable) Then
                    tempTable.Clear()
                Else
                    DirectCast(control, DataGridView).Rows.Clear()
                End If
            Catch
            End Try
        End If

        Select Case control.Name
            Case CmbPagamentoDocumentoBanco.Name
                ' The bank table starts with the blank placeholder row that LoadBancos inserts, so
                ' the combo opens with no bank chosen.
                CmbPagamentoDocumentoBanco.DataSource = _bancosDataTable

            Case CmbPagamentosAnosFilter.Name
                CmbPagamentosAnosFilter.Items.Clear()
                CmbPagamentosAnosFilter.Items.AddRange(_anosFilter)
                ' LoadAnosFilter returns the years newest first, so index 0 preselects the most
                ' recent year.
                CmbPagamentosAnosFilter.SelectedIndex = 0

            Case CmbPagamentosMesesFilter.Name
                CmbPagamentosMesesFilter.Items.Clear()
                CmbPagamentosMesesFilter.Items.AddRange(_mesesFilter)
                ' The month array holds "+" at index 0, so month number N sits at index N; in
                ' March, for example, index 3 is selected.
                CmbPagamentosMesesFilter.SelectedIndex = DateTime.Now.Month

            Case DgvPagamentos.Name
                DgvPagamentos.DataSource = _pagamentoAutoFornCbDataTable

            Case DgvFornecedores.Name
                DgvFornecedores.DataSource = _fornecedoresDataTable

            Case DgvFornecedorDocumentos.Name
                ' The totals are rebuilt from scratch on each fill. Unassigned money starts at the
                ' supplier's existing credit.
                _fornecedorDivida = 0
                _pagamentoValorNaoAtribuido = _fornecedorCredito

                ' DocumentosCbPorLiquidar
                For Each documento As DocumentoCbTable In _documentoCbPorLiquidarList.Values
                   
                    ' The grid is unbound here, so each document becomes a new row, written cell
                    ' by cell into columns looked up by name.
                    Dim newRowIndex = DgvFornecedorDocumentos.Rows.Add()

                    DgvFornecedorDocumentos.Rows(newRowIndex).Cells("Tipo_Doc").Value = documento.Tipo_Doc
                    DgvFornecedorDocumentos.Rows(newRowIndex).Cells("Codigo").Value = documento.Codigo
                    DgvFornecedorDocumentos.Rows(newRowIndex).Cells("CodDocFor").Value = documento.CodDocFor
                    DgvFornecedorDocumentos.Rows(newRowIndex).Cells("DataDocFor").Value = documento.DataDocFor
                    DgvFornecedorDocumentos.Rows(newRowIndex).Cells("Cod_Cliente").Value = documento.Cod_Cliente
                    DgvFornecedorDocumentos.Rows(newRowIndex).Cells("Nome_Cliente").Value = documento.Nome_Cliente
                    DgvFornecedorDocumentos.Rows(newRowIndex).Cells("DataEmissao").Value = documento.DataEmissao
                    DgvFornecedorDocumentos.Rows(newRowIndex).Cells("GrandTotal").Value = documento.GrandTotal
                    DgvFornecedorDocumentos.Rows(newRowIndex).Cells("VPendente").Value = documento.VPendente
                    DgvFornecedorDocumentos.Rows(newRowIndex).Cells("Codigo_Auto").Value = documento.Codigo_Auto

                    Select Case documento.Tipo_Doc
                        Case DocumentoCbTable.TipoDocumento.FaturaFornecedor
                            ' A shaded pending cell marks an invoice that is partly settled, for
                            ' example a total of 100 with 60 still pending.
                            If documento.VPendente < documento.GrandTotal Then
                                DgvFornecedorDocumentos.Rows(newRowIndex).Cells("VPendente").Style.BackColor = Color.LightGray
                            End If
                        Case DocumentoCbTable.TipoDocumento.NotaDebitoFornecedor
                            ' Debit notes colour the whole row red.
                            DgvFornecedorDocumentos.Rows(newRowIndex).DefaultCellStyle.ForeColor = Color.Red
                        Case DocumentoCbTable.TipoDocumento.NotaCreditoFornecedor
                            ' The credit is added to unassigned money while the cell still holds
                            ' the positive amount. The cell is then negated so that it lowers the
                            ' debt sum below.
                            _pagamentoValorNaoAtribuido += DgvFornecedorDocumentos.Rows(newRowIndex).Cells("VPendente").Value
                            DgvFornecedorDocumentos.Rows(newRowIndex).Cells("VPendente").Value *= -1
                            DgvFornecedorDocumentos.Rows(newRowIndex).DefaultCellStyle.ForeColor = Color.Green
                    End Select

                    ' The debt sums the signed pending cells. An invoice with 100 pending plus a
                    ' credit note with 30 pending gives 100 + (-30) = 70.
                    _fornecedorDivida += DgvFornecedorDocumentos.Rows(newRowIndex).Cells("VPendente").Value
                Next

                ' The selection handler is called directly, with no sender or event args, only
                ' when at least one row was added. The selection is cleared afterwards, so no row
                ' starts highlighted.
                If DgvFornecedorDocumentos.Rows.Count > 0 Then
                    DgvFornecedorDocumentos_SelectionChanged(Nothing, Nothing)
                End If

                DgvFornecedorDocumentos.ClearSelection()

            Case DgvPagamentoDocumentos.Name
                ' Without a "type" entry the grid stays empty, because the mode decides which
                ' source fills it.
                If IsNothing(parameters) OrElse parameters.Count = 0 OrElse (Not parameters.Keys.Contains("type")) Then
                    Return
                End If

                Select Case parameters("type")
                    Case "create"
                        ' Unassigned money is reset to the supplier credit, but
                        ' _documentosValorNaoAtribuido is not reset here, so it keeps adding to
                        ' any earlier value.
                        _pagamentoValorNaoAtribuido = _fornecedorCredito
                        ' DocumentosCbPorLiquidar
                        For Each documento As DocumentoCbTable In _documentoCbPorLiquidarList.Values

                            Dim newRowIndex = DgvPagamentoDocumentos.Rows.Add()

                            DgvPagamentoDocumentos.Rows(newRowIndex).Cells("Codigo").Value = documento.Codigo
                            DgvPagamentoDocumentos.Rows(newRowIndex).Cells("CodDocFor").Value = documento.CodDocFor
                            DgvPagamentoDocumentos.Rows(newRowIndex).Cells("DataDocFor").Value = documento.DataDocFor
                            DgvPagamentoDocumentos.Rows(newRowIndex).Cells("DataEmissao").Value = documento.DataEmissao
                            DgvPagamentoDocumentos.Rows(newRowIndex).Cells("ValorTotal").Value = documento.ValorTotal
                            DgvPagamentoDocumentos.Rows(newRowIndex).Cells("ValorIva").Value = documento.ValorIva
                            DgvPagamentoDocumentos.Rows(newRowIndex).Cells("GrandTotal").Value = documento.GrandTotal
                            DgvPagamentoDocumentos.Rows(newRowIndex).Cells("VPendente").Value = documento.VPendente
                            DgvPagamentoDocumentos.Rows(newRowIndex).Cells("Codigo_Auto").Value = documento.Codigo_Auto
                            DgvPagamentoDocumentos.Rows(newRowIndex).Cells("VDesconto").Value = "0" ' as text, so the grid keeps typed amounts as text too
                            DgvPagamentoDocumentos.Rows(newRowIndex).Cells("Tipo_Doc").Value = documento.Tipo_Doc
                            ' By default each document is marked to be paid in full, with its
                            ' whole pending amount as VPagar, and its Pagamento cell starts at
                            ' "0".
                            DgvPagamentoDocumentos.Rows(newRowIndex).Cells("VPagar").Value = documento.VPendente
                            DgvPagamentoDocumentos.Rows(newRowIndex).Cells("Pagamento").Value = "0"

                            Select Case documento.Tipo_Doc
                                Case DocumentoCbTable.TipoDocumento.FaturaFornecedor
                                    If documento.VPendente < documento.GrandTotal Then
                                        DgvPagamentoDocumentos.Rows(newRowIndex).Cells("VPendente").Style.BackColor = Color.LightGray
                                    End If
                                Case DocumentoCbTable.TipoDocumento.NotaDebitoFornecedor
                                    ' Mudar cor do ID do documento a vermelho
                                    DgvPagamentoDocumentos.Rows(newRowIndex).Cells("VDesconto").ReadOnly = True
                                    DgvPagamentoDocumentos.Rows(newRowIndex).Cells("Codigo").Style.ForeColor = Color.Red
                                Case DocumentoCbTable.TipoDocumento.NotaCreditoFornecedor
                                    ' A credit note of 40 becomes VPendente -40, VPagar 0 and
                                    ' Pagamento -40. Its Pagamento cell is then locked, so the
                                    ' credit is always fully applied.
                                    DgvPagamentoDocumentos.Rows(newRowIndex).Cells("VPendente").Value *= -1
                                    DgvPagamentoDocumentos.Rows(newRowIndex).Cells("VPagar").Value = 0
                                    DgvPagamentoDocumentos.Rows(newRowIndex).Cells("Pagamento").Value = DgvPagamentoDocumentos.Rows(newRowIndex).Cells("VPendente").Value
                                    ' Não é possível alterar estes valores
                                    DgvPagamentoDocumentos.Rows(newRowIndex).Cells("VDesconto").ReadOnly = True
                                    DgvPagamentoDocumentos.Rows(newRowIndex).Cells("Pagamento").ReadOnly = True
                                    DgvPagamentoDocumentos.Rows(newRowIndex).Cells("Codigo").Style.ForeColor = Color.Green
                                    DgvPagamentoDocumentos.Rows(newRowIndex).Cells("VPagar").Style.ForeColor = Color.DarkGreen
                                    DgvPagamentoDocumentos.Rows(newRowIndex).Cells("Pagamento").Style.ForeColor = Color.DarkRed
                                    ' The totals use documento.VPendente, which stays positive
                                    ' because only the cell value was negated. A credit of 40
                                    ' therefore raises both totals by 40, and the text box shows
                                    ' the result with two decimals.
                                    _documentosValorNaoAtribuido += documento.VPendente
                                    _pagamentoValorNaoAtribuido += documento.VPendente
                                    TxtPagamentoValorNaoAtribuido.Text = Format(_pagamentoValorNaoAtribuido, "0.00")
                            End Select

                        Next
                        ' Sorting by supplier document date puts the oldest documents first.
                        DgvPagamentoDocumentos.Sort(DgvPagamentoDocumentos.Columns("DataDocFor"), _
                                          System.ComponentModel.ListSortDirection.Ascending)
                    Case "detail"

                        ' Detail mode shows the lines of an existing payment taken from
                        ' _pagamentoAutoFornLnList, not the open documents.
                        For Each pagamentoAutoFornLnTable As PagamentoAutoFornLnTable In _
                        _pagamentoAutoFornLnList.Values

                            Dim newRowIndex = DgvPagamentoDocumentos.Rows.Add()

                            DgvPagamentoDocumentos.Rows(newRowIndex).Cells("Cod_Recibo").Value = pagamentoAutoFornLnTable.Cod_Recibo
                            DgvPagamentoDocumentos.Rows(newRowIndex).Cells("CodDocFor").Value = pagamentoAutoFornLnTable.CodDocFor
                            DgvPagamentoDocumentos.Rows(newRowIndex).Cells("DataDocFor").Value = pagamentoAutoFornLnTable.DataDocFor
                            DgvPagamentoDocumentos.Rows(newRowIndex).Cells("Data_Pagamento").Value = pagamentoAutoFornLnTable.Data_Pagamento
                            DgvPagamentoDocumentos.Rows(newRowIndex).Cells("Valor_Recibo").Value = pagamentoAutoFornLnTable.Valor_Recibo
                            DgvPagamentoDocumentos.Rows(newRowIndex).Cells("VPendente").Value = pagamentoAutoFornLnTable.VPendente
                            DgvPagamentoDocumentos.Rows(newRowIndex).Cells("Codigo_Auto").Value = pagamentoAutoFornLnTable.Codigo_Auto
                            DgvPagamentoDocumentos.Rows(newRowIndex).Cells("VDesconto").Value = pagamentoAutoFornLnTable.VDesconto
                            DgvPagamentoDocumentos.Rows(newRowIndex).Cells("Codigo").Value = pagamentoAutoFornLnTable.Codigo
                            DgvPagamentoDocumentos.Rows(newRowIndex).Cells("VPago").Value = pagamentoAutoFornLnTable.VPago
                            DgvPagamentoDocumentos.Rows(newRowIndex).Cells("VRemanescente").Value = pagamentoAutoFornLnTable.VRemanescente

                            ' A line with money still outstanding after this payment shows its
                            ' remaining amount in dark red.
                            If pagamentoAutoFornLnTable.VRemanescente > 0 Then
                                DgvPagamentoDocumentos.Rows(newRowIndex).Cells("VRemanescente").Style.ForeColor = Color.DarkRed
                            End If

                        Next
                End Select

        End Select
    End Sub
#End Region

#Region "LoadData"
    ''' <summary>
    ''' Returns False as soon as any load fails, after writing a log line and showing a message.
    ''' Later loads are skipped and earlier fields keep their values. With init True it loads only
    ''' the lookups. Otherwise it loads only the list needed by the current _formMode.
    ''' LoadControlData relies on the fields set here.
    ''' </summary>
    Private Function LoadData(Optional init As Boolean = False) As Boolean

        ClearData(init)

        ' The init pass runs once to fill the lookups used by the filters, the bank combo and the
        ' company and currency data.
        If init Then

            ' Get list of filter months
            _mesesFilter = LoadMesesFilter()

            ' The month filter defaults to today's month, which matches the index that
            ' LoadControlData preselects.
            If _mesesFilter.Count > 0 Then
                _pagamentosFilterMes = DateTime.Today.Month
            End If

            ' Get list of filter years
            _anosFilter = LoadAnosFilter()

            ' The default year is the first entry, the newest year. A null array is caught by the
            ' check just below.
            If Not IsNothing(_anosFilter) AndAlso _anosFilter.Count > 0 Then
                _pagamentosFilterAno = _anosFilter(0)
            End If

            ' Each failure in this method follows the same pattern: log the user label, date, time
            ' and form caption with an error text, show the same text in a message box, and return
            ' False.
            If IsNothing(_anosFilter) Then
                Escreve_Log(Principal.lblUser.Text & " : " & _
                            Now.ToShortDateString & " - " & _
                            Now.ToLongTimeString & " @ " & Text & _
                            " - ERRO - Erro ao carregar anos para o filtro!")
                BrirobexComponents.MessageBox.Show("Erro ao carregar anos para o filtro!", Application.ProductName, _
                                MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If

            ' Get list of banks for coobox
            _bancosDataTable = LoadBancos()

            ' LoadBancos returns Nothing only when its query fails. An empty bank list still comes
            ' back holding the placeholder row.
            If IsNothing(_bancosDataTable) Then
                Escreve_Log(Principal.lblUser.Text & " : " & _
                            Now.ToShortDateString & " - " & _
                            Now.ToLongTimeString & " @ " & Text & _
                            " - ERRO - Erro ao ler bancos!")
                BrirobexComponents.MessageBox.Show("Erro ao ler bancos!", Application.ProductName, _
                                MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If

            ' Get the document type
            _tipoDocumento = LoadTipoDocumento()

            ' LoadTipoDocumento also returns Nothing when the document type has no NCopias value.
            If IsNothing(_tipoDocumento) Then
                Escreve_Log(Principal.lblUser.Text & " : " & _
                            Now.ToShortDateString & " - " & _
                            Now.ToLongTimeString & " @ " & Text & _
                            " - ERRO - Erro ao ler tipo de documento!")
                BrirobexComponents.MessageBox.Show("Erro ao ler tipo de documento!", Application.ProductName, _
                                MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If

            ' load empresa
            _empresa = LoadEmpresa()

            ' LoadEmpresa returns Nothing when no company exists or when its country or currency
            ' code is blank.
            If IsNothing(_empresa) Then
                Escreve_Log(Principal.lblUser.Text & " : " & _
                            Now.ToShortDateString & " - " & _
                            Now.ToLongTimeString & " @ " & Text & _
                            " - ERRO - Erro ao ler empresa!")
                BrirobexComponents.MessageBox.Show("Erro ao ler empresa!", Application.ProductName, _
                                MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If

            ' The currency is read from the company, so it can only load after _empresa has passed
            ' its check.
            _tipoMoeda = LoadTipoMoeda(_empresa)

            If IsNothing(_tipoMoeda) Then
                Escreve_Log(Principal.lblUser.Text & " : " & _
                            Now.ToShortDateString & " - " & _
                            Now.ToLongTimeString & " @ " & Text & _
                            " - ERRO - Erro ao ler tipo de moeda!")
                BrirobexComponents.MessageBox.Show("Erro ao ler tipo de moeda!", Application.ProductName, _
                                MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If

        Else
            ' Outside init, only the list for the current mode is reloaded. The master list uses
            ' the text, year and month filter fields.
            Select Case _formMode
                Case FormModeEnum.Master
                    ' Get list of pagamentos docs
                    _pagamentoAutoFornCbDataTable = LoadPagamentos(_pagamentosFilterText, _
                                                    _pagamentosFilterAno, _pagamentosFilterMes)
                    If IsNothing(_pagamentoAutoFornCbDataTable) Then
                        Escreve_Log(Principal.lblUser.Text & " : " & _
                                    Now.ToShortDateString & " - " & _
                                    Now.ToLongTimeString & " @ " & Text & _
                                    " - ERRO - Erro ao ler pagamentos!")
                        BrirobexComponents.MessageBox.Show("Erro ao ler pagamentos!", Application.ProductName, _
                                        MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Return False
                    End If

                Case FormModeEnum.Transition
                    ' Get list of fornecedores
                    _fornecedoresDataTable = LoadFornecedores(_fornecedoresFilterText)

                    If IsNothing(_fornecedoresDataTable) Then
                        Escreve_Log(Principal.lblUser.Text & " : " & _
                                    Now.ToShortDateString & " - " & _
                                    Now.ToLongTimeString & " @ " & Text & _
                                    " - ERRO - Erro ao ler fornecedores!")
                        BrirobexComponents.MessageBox.Show("Erro ao ler fornecedores!", Application.ProductName, _
                                        MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Return False
                    End If

                ' With no payment header selected in detail mode, nothing is loaded and the method
                ' still returns True.
                Case FormModeEnum.Detail
                    ' Get list of pagamentos doc lines
                    If Not IsNothing(_pagamentoAutoFornCb) Then
                        _pagamentoAutoFornLnList = _pagamentoAutoFornCb.GetLines()
                        If IsNothing(_pagamentoAutoFornLnList) Then
                            Escreve_Log(Principal.lblUser.Text & " : " & _
                                        Now.ToShortDateString & " - " & _
                                        Now.ToLongTimeString & " @ " & Text & _
                                        " - ERRO - Erro ao ler detalhes de pagamento!")
                            BrirobexComponents.MessageBox.Show("Erro ao ler detalhes de pagamento!", Application.ProductName, _
                                            MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            Return False
                        End If
                    End If

            End Select
        End If

        ' Reached only when every load attempted on this pass succeeded.
        Return True

    End Function

    ''' <summary>
    ''' Returns 13 entries: a "+" entry at index 0, then the months from January to December, so
    ''' month N is at index N. The language is chosen from the idioma setting. Any unlisted language
    ''' gets the Portuguese names.
    ''' </summary>
    Private Function LoadMesesFilter() As String()
        Select Case My.Settings.idioma.ToString
            Case "it-IT"
                Return New String() {"+", "Gennaio", "Febbraio", "Marzo", "Aprile", "Maggio", "Giugno", "Luglio", "Agosto", "Settembre", "Ottobre", "Novembre", "Dicembre"}
            Case "fr-FR"
                Return New String() {"+", "Janvier", "Février", "Mars", "Avril", "Mai", "Juin", "Juillet", "Août", "Septembre", "Octobre", "Novembre", "Décembre"}
            Case "en-EN"
                Return New String() {"+", "January", "February", "March", "April", "May", "June", "July", "August", "September", "October", "November", "December"}
            Case "pt-PT"
                Return New String() {"+", "Janeiro", "Fevereiro", "Março", "Abril", "Maio", "Junho", "Julho", "Agosto", "Setembro", "Outubro", "Novembro", "Dezembro"}
            Case "es-ES"
                Return New String() {"+", "Enero", "Febrero", "Marzo", "Abril", "Mayo", "Junio", "Julio", "Agosto", "Septiembre", "Octubre", "Noviembre", "Diciembre"}
            Case Else
                Return New String() {"+", "Janeiro", "Fevereiro", "Março", "Abril", "Maio", "Junho", "Julho", "Agosto", "Setembro", "Outubro", "Novembro", "Dezembro"}
        End Select
    End Function

    ''' <summary>
    ''' Returns the distinct years of data_emissao in the payment header table, newest first. With
    ''' no rows it returns only the current year. It returns Nothing if the query fails, after
    ''' logging the exception.
    ''' </summary>
    Private Function LoadAnosFilter() As String()
        Dim success As Boolean
        Dim tmpVal As String
        Dim ret As Object
        Dim emptyTable As New PagamentoAutoFornCbTable(_modelContext)
        emptyTable.Init()

        ' FOR XML PATH('') joins every distinct year, each followed by a space, into one scalar
        ' string. Two years A and B give "A B ", and descending order puts the newest first.
        tmpVal = "SELECT DISTINCT CONVERT(VARCHAR(4), YEAR(data_emissao)) + ' ' FROM " & _
                 emptyTable.TableName & _
                 " ORDER BY Convert(VARCHAR(4), Year(Data_Emissao)) + ' ' DESC FOR XML PATH('')"
        ret = _modelContext.ExecuteScalar(tmpVal, Nothing, success)
        If success = True Then
            ' A null scalar counts as empty. Trimming removes the trailing space, so "A B "
            ' becomes "A B".
            tmpVal = If(IsNothing(ret), "", CStr(ret).Trim())
            If tmpVal = "" Then
                ' With no payments yet, the filter still offers the current year.
                tmpVal = DateTime.Now.Year.ToString
            End If
            ' Splitting on a single space turns "A B" into two entries.
            Return tmpVal.Split(" ")
        Else
            ' The exception is logged here. The caller then also logs and shows a message because
            ' it receives Nothing.
            _modelContext.LogException(_modelContext.LastException)
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Returns every bank as Id, Nome and Activo, sorted by name, with a blank row placed first. It
    ''' returns Nothing on query failure, without logging.
    ''' </summary>
    Private Function LoadBancos() As DataTable
        Dim success As Boolean
        Dim sql As String
        Dim parameters As New Dictionary(Of SqlParameter, Object)

        Dim emptyTable As New BancosTable(_modelContext)
        emptyTable.Init()

        sql = "SELECT Id, Nome, Activo FROM " & emptyTable.TableName & _
              " ORDER BY Nome ASC"

        Dim table As DataTable = _modelContext.ExecuteReader(sql, parameters, success)

        If success = True Then
            ' The placeholder row has Id 0, an empty name and Activo False. At index 0 it becomes
            ' the combo's default "no bank" choice.
            Dim row As DataRow = table.NewRow
            row(0) = 0
            row(1) = ""
            row(2) = False
            table.Rows.InsertAt(row, 0)
            Return table
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Loads the document type for supplier receipts. It returns Nothing if Refresh fails or the
    ''' type has no NCopias value.
    ''' </summary>
    Private Function LoadTipoDocumento() As TiposDocumentosTable
        Dim tableTipoDocumento As New TiposDocumentosTable(_modelContext, Nothing, DocumentoCbTable.TipoDocumento.ReciboFornecedor)

        If tableTipoDocumento.Refresh() = False Then
            Return Nothing
        End If

        If IsNothing(tableTipoDocumento.NCopias) Then
            Return Nothing
        End If

        Return tableTipoDocumento

    End Function

    ''' <summary>
    ''' Reads all company records and returns the last one in the list's Values order. It returns
    ''' Nothing when the list is null or empty, or when that company's Country or CurrencyCode is
    ''' null or only whitespace.
    ''' </summary>
    Private Function LoadEmpresa() As EmpresaTable
        Dim ctx As New EntityContext(Of EmpresaTable)(_modelContext, _
                   New EmpresaTable(_modelContext))
        Dim empresaList = ctx.List()

        If IsNothing(empresaList) Then
            Return Nothing
        End If

        If empresaList.Count = 0 Then
            Return Nothing
        End If

        ' Only the last entry is checked. Earlier companies are never considered, even if they
        ' hold valid country and currency data.
        Dim empresa As EmpresaTable = empresaList.Values.Last

        If IsNothing(empresa.Country) Then
            Return Nothing
        End If

        ' A country made only of spaces counts as missing, just like a null one.
        If empresa.Country.Trim().Length = 0 Then
            Return Nothing
        End If

        If IsNothing(empresa.CurrencyCode) Then
            Return Nothing
        End If

        If empresa.CurrencyCode.Trim().Length = 0 Then
            Return Nothing
        End If

        Return empresa

    End Function

    ''' <summary>
    ''' Gets the currency linked to the given company. It returns Nothing when there is no such
    ''' currency or it has no EntityId, so callers must pass a company that already passed
    ''' LoadEmpresa.
    ''' </summary>
    Private Function LoadTipoMoeda(empresa As EmpresaTable) As TipoMoedaTable
        Dim tipoMoedaTable As TipoMoedaTable = empresa.GetTipoMoeda()

        If IsNothing(tipoMoedaTable) Then
            Return Nothing
        End If

        If IsNothing(tipoMoedaTable.EntityId) Then
            Return Nothing
        End If

        Return tipoMoedaTable
    End Function
#End Region

#Region "ClearData"

#End Region

End Class
