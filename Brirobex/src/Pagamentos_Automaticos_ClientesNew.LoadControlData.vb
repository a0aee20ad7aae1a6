' Loads the lookup data and grid contents for the automatic client payments form, and fills its
' combo boxes and grids from that data. LoadData runs first: with init it reads the month and year
' filters, banks, receipt document type, company and currency, stopping at the first failure;
' otherwise it reads only the data set needed by the current form mode. LoadControlData then
' clears one control and binds or copies the matching cached data into it. While filling the
' document grids it also recomputes the shared running amounts (client debt and unassigned values)
' that the rest of the form reads.
Imports System.Data.SqlClient
Imports Brirobex.Model
Imports BrirobexComponents
Imports DevComponents.DotNetBar
Imports Microsoft.VisualBasic.Compatibility.VB6

Partial Public Class Pagamentos_Automaticos_ClientesNew
    Inherits Office2007Form

    ''' <summary>
    ''' Clears the given control and refills it from the form's cached data, chosen by matching the
    ''' control's Name against each known control. For the payment documents grid, parameters must
    ''' hold a "type" key ("create" or "detail"); without it the grid is only cleared.
    ''' </summary>
    Private Sub LoadControlData(control As Object, Optional parameters As Dictionary(Of String, Object) = Nothing)

        If TypeOf control Is DataGridView Then
            ' A grid with no columns yet is left untouched and nothing is loaded into it, since
            ' the later cell writes address columns by name.
            If (CType(control, DataGridView).ColumnCount = 0) Then Return
            ' A bound grid is emptied through its DataTable, because rows of a bound grid cannot
            ' be cleared directly; an unbound grid has its rows removed instead.
            Dim dataTable As DataTable = CType(CType(control, DataGridView).DataSource, DataTable)
            Try
                If (Not (IsNothing(dataTable))) Then
                    dataTable.Clear()
                Else
                    CType(control, DataGridView).Rows.Clear()
                End If
            Catch
            End Try
        End If
        ' Non-grid controls skip the clearing above and go straight to this dispatch; a control
        ' whose Name matches no case is left as it is.
        Select Case control.Name

            Case CmbPagamentoDocumentoBanco.Name
                ' The bank table already carries a blank first row added by LoadBancos, so the
                ' combo offers an empty choice.
                CmbPagamentoDocumentoBanco.DataSource = _bancosDataTable

            Case CmbPagamentosAnosFilter.Name
                CmbPagamentosAnosFilter.Items.Clear()
                CmbPagamentosAnosFilter.Items.AddRange(_anosFilter)
                ' Index 0 is the first year in the list, which is the most recent because
                ' LoadAnosFilter orders years descending.
                CmbPagamentosAnosFilter.SelectedIndex = 0
            Case CmbPagamentosMesesFilter.Name
                CmbPagamentosMesesFilter.Items.Clear()
                CmbPagamentosMesesFilter.Items.AddRange(_mesesFilter)
                ' The months list keeps "+" at index 0, so the current month number is also its
                ' index; in March, Month = 3 selects the third month name.
                CmbPagamentosMesesFilter.SelectedIndex = DateTime.Now.Month

            Case DgvPagamentos.Name
                DgvPagamentos.DataSource = _pagamentoAutoCliCbDataTable

            Case DgvClientes.Name
                DgvClientes.DataSource = _clientesDataTable

            ' Rebuilds the pending documents list and recomputes two running totals from zero: the
            ' client debt, and the unassigned amount, which starts from the client's credit.
            Case DgvClienteDocumentos.Name
                _clienteDivida = 0
                _pagamentoValorNaoAtribuido = _clienteCredito
                For Each iDocumentoCB As DocumentoCbTable In _documentoCbPorLiquidarList.Values
                    Dim index = DgvClienteDocumentos.Rows.Add
                    DgvClienteDocumentos.Rows(index).Cells("Tipo_Doc").Value = iDocumentoCB.Tipo_Doc
                    DgvClienteDocumentos.Rows(index).Cells("Codigo").Value = iDocumentoCB.Codigo
                    DgvClienteDocumentos.Rows(index).Cells("Cod_Cliente").Value = iDocumentoCB.Cod_Cliente
                    DgvClienteDocumentos.Rows(index).Cells("Nome_Cliente").Value = iDocumentoCB.Nome_Cliente
                    DgvClienteDocumentos.Rows(index).Cells("DataEmissao").Value = iDocumentoCB.DataEmissao
                    DgvClienteDocumentos.Rows(index).Cells("GrandTotal").Value = iDocumentoCB.GrandTotal
                    DgvClienteDocumentos.Rows(index).Cells("VPendente").Value = iDocumentoCB.VPendente
                    DgvClienteDocumentos.Rows(index).Cells("Codigo_Auto").Value = iDocumentoCB.Codigo_Auto

                    Select Case CType(iDocumentoCB.Tipo_Doc, DocumentoCbTable.TipoDocumento)
                        Case DocumentoCbTable.TipoDocumento.FaturaCliente
                            If (iDocumentoCB.VPendente < iDocumentoCB.GrandTotal) Then
                                DgvClienteDocumentos.Rows(index).Cells("VPendente").Style.BackColor = Color.LightGray
                            End If
                        Case DocumentoCbTable.TipoDocumento.NotaDebitoCliente
                            DgvClienteDocumentos.Rows(index).DefaultCellStyle.ForeColor = Color.Red
                        Case DocumentoCbTable.TipoDocumento.NotaCreditoCliente, DocumentoCbTable.TipoDocumento.NotaCreditoAdiantamentoCliente
                            ' The credit note's positive pending value is added to the unassigned
                            ' amount before the cell is negated on the next line.
                            _pagamentoValorNaoAtribuido += DgvClienteDocumentos.Rows(index).Cells("VPendente").Value
                            DgvClienteDocumentos.Rows(index).Cells("VPendente").Value = DgvClienteDocumentos.Rows(index).Cells("VPendente").Value * -1
                            DgvClienteDocumentos.Rows(index).DefaultCellStyle.ForeColor = Color.Green
                    End Select

                    ' The debt adds each row's signed pending value, so credit notes reduce it.
                    ' Example: an invoice pending 100, a credit note pending 30 and a credit of 10
                    ' give a debt of 100 − 30 = 70 and an unassigned amount of 10 + 30 = 40.
                    _clienteDivida += DgvClienteDocumentos.Rows(index).Cells("VPendente").Value
                Next
                If (DgvClienteDocumentos.Rows.Count > 0) Then
                    ' The selection handler is called directly with no sender or args, so it must
                    ' not depend on either; it is skipped when the grid is empty.
                    DgvClienteDocumentos_SelectionChanged(Nothing, Nothing)
                End If
                ' Clearing the selection after the handler has run leaves no row highlighted when
                ' the grid is first shown.
                DgvClienteDocumentos.ClearSelection()

            Case DgvPagamentoDocumentos.Name
                If ((Not (IsNothing(parameters))) AndAlso (parameters.Count > 0) AndAlso (parameters.Keys.Contains("type"))) Then
                    Select Case parameters.Item("type")

                        Case "create"
                            ' The unassigned payment amount is reset to the client's credit, but
                            ' the documents' unassigned amount is only added to below, so it keeps
                            ' whatever value it held before this load.
                            _pagamentoValorNaoAtribuido = _clienteCredito
                            For Each iDocumentoCB As DocumentoCbTable In _documentoCbPorLiquidarList.Values
                                Dim index = DgvPagamentoDocumentos.Rows.Add
                                DgvPagamentoDocumentos.Rows(index).Cells("Codigo").Value = iDocumentoCB.Codigo
                                DgvPagamentoDocumentos.Rows(index).Cells("DataEmissao").Value = iDocumentoCB.DataEmissao
                                DgvPagamentoDocumentos.Rows(index).Cells("ValorTotal").Value = iDocumentoCB.ValorTotal
                                DgvPagamentoDocumentos.Rows(index).Cells("ValorIva").Value = iDocumentoCB.ValorIva
                                DgvPagamentoDocumentos.Rows(index).Cells("GrandTotal").Value = iDocumentoCB.GrandTotal
                                DgvPagamentoDocumentos.Rows(index).Cells("VPendente").Value = iDocumentoCB.VPendente
                                DgvPagamentoDocumentos.Rows(index).Cells("Codigo_Auto").Value = iDocumentoCB.Codigo_Auto
                                DgvPagamentoDocumentos.Rows(index).Cells("VDesconto").Value = "0" ' as text, so the grid keeps typed amounts as text too
                                DgvPagamentoDocumentos.Rows(index).Cells("Tipo_Doc").Value = iDocumentoCB.Tipo_Doc
                                ' By default each document is proposed for payment of its full
                                ' pending value.
                                DgvPagamentoDocumentos.Rows(index).Cells("VPagar").Value = iDocumentoCB.VPendente
                                DgvPagamentoDocumentos.Rows(index).Cells("Pagamento").Value = "0"

                                Select Case CType(iDocumentoCB.Tipo_Doc, DocumentoCbTable.TipoDocumento)
                                    Case DocumentoCbTable.TipoDocumento.FaturaCliente
                                        If (iDocumentoCB.VPendente < iDocumentoCB.GrandTotal) Then
                                            DgvPagamentoDocumentos.Rows(index).Cells("VPendente").Style.BackColor = Color.LightGray
                                        End If
                                    Case DocumentoCbTable.TipoDocumento.NotaDebitoCliente ' (D)ebito
                                        ' Debit notes take no discount, so their discount cell is
                                        ' locked.
                                        DgvPagamentoDocumentos.Rows(index).Cells("VDesconto").ReadOnly = True
                                        DgvPagamentoDocumentos.Rows(index).Cells("Codigo").Style.ForeColor = Color.Red
                                    Case DocumentoCbTable.TipoDocumento.NotaCreditoCliente, DocumentoCbTable.TipoDocumento.NotaCreditoAdiantamentoCliente
                                        ' Credit notes are shown as negative pending values,
                                        ' proposed for no payment, and their Pagamento cell
                                        ' carries that negative value locked, so the credit counts
                                        ' against the other documents instead of being paid.
                                        DgvPagamentoDocumentos.Rows(index).Cells("VPendente").Value = DgvPagamentoDocumentos.Rows(index).Cells("VPendente").Value * -1
                                        DgvPagamentoDocumentos.Rows(index).Cells("VPagar").Value = 0
                                        DgvPagamentoDocumentos.Rows(index).Cells("Pagamento").Value = DgvPagamentoDocumentos.Rows(index).Cells("VPendente").Value
                                        DgvPagamentoDocumentos.Rows(index).Cells("VDesconto").ReadOnly = True
                                        DgvPagamentoDocumentos.Rows(index).Cells("Pagamento").ReadOnly = True
                                        DgvPagamentoDocumentos.Rows(index).Cells("Codigo").Style.ForeColor = Color.Green
                                        DgvPagamentoDocumentos.Rows(index).Cells("VPagar").Style.ForeColor = Color.DarkGreen
                                        DgvPagamentoDocumentos.Rows(index).Cells("Pagamento").Style.ForeColor = Color.DarkRed

                                        _documentosValorNaoAtribuido += iDocumentoCB.VPendente
                                        _pagamentoValorNaoAtribuido += iDocumentoCB.VPendente
                                        ' The text box is refreshed inside the loop after each
                                        ' credit note, so it ends with the total of the client
                                        ' credit plus all credit notes, formatted to two decimals.
                                        TxtPagamentoValorNaoAtribuido.Text = Support.Format(_pagamentoValorNaoAtribuido, "0.00")
                                End Select
                            Next
                            ' Sorting after all rows are added puts the oldest documents first.
                            DgvPagamentoDocumentos.Sort(DgvPagamentoDocumentos.Columns("DataEmissao"), System.ComponentModel.ListSortDirection.Ascending)

                        Case "detail"
                            ' Detail mode shows the receipt lines already recorded for the
                            ' selected payment, read from the list filled by LoadData in Detail
                            ' mode.
                            For Each iPagamentoAutoCliRecibo As PagamentoAutoCliLnTable In _pagamentoAutoCliLnList.Values
                                Dim index = DgvPagamentoDocumentos.Rows.Add
                                DgvPagamentoDocumentos.Rows(index).Cells("Cod_Recibo").Value = iPagamentoAutoCliRecibo.Cod_Recibo
                                DgvPagamentoDocumentos.Rows(index).Cells("Data_Pagamento").Value = iPagamentoAutoCliRecibo.Data_Pagamento
                                DgvPagamentoDocumentos.Rows(index).Cells("Valor_Recibo").Value = iPagamentoAutoCliRecibo.Valor_Recibo
                                DgvPagamentoDocumentos.Rows(index).Cells("VPendente").Value = iPagamentoAutoCliRecibo.VPendente
                                DgvPagamentoDocumentos.Rows(index).Cells("Codigo_Auto").Value = iPagamentoAutoCliRecibo.Codigo_Auto
                                DgvPagamentoDocumentos.Rows(index).Cells("VDesconto").Value = iPagamentoAutoCliRecibo.VDesconto
                                DgvPagamentoDocumentos.Rows(index).Cells("Codigo").Value = iPagamentoAutoCliRecibo.Codigo
                                DgvPagamentoDocumentos.Rows(index).Cells("VPago").Value = iPagamentoAutoCliRecibo.VPago
                                DgvPagamentoDocumentos.Rows(index).Cells("VRemanescente").Value = iPagamentoAutoCliRecibo.VRemanescente
                                ' Lines that still leave a remaining amount after payment are
                                ' marked in dark red.
                                If (iPagamentoAutoCliRecibo.VRemanescente > 0) Then
                                    DgvPagamentoDocumentos.Rows(index).Cells("VRemanescente").Style.ForeColor = Color.DarkRed
                                End If
                            Next
                    End Select
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Returns False as soon as any load fails, after logging and warning the user; the loads after
    ''' the failed one are not run. ClearData runs first in both modes with the same init flag.
    ''' </summary>
    Private Function LoadData(Optional init As Boolean = False) As Boolean
        ClearData(init)

        If (init) Then
            ' Load filters for payments list
            _mesesFilter = LoadMesesFilter()
            ' The month filter defaults to today's month, matching the combo index set in
            ' LoadControlData.
            If (_mesesFilter.Count > 0) Then _pagamentosFilterMes = Date.Today.Month
            _anosFilter = LoadAnosFilter()
            ' The year filter defaults to the first, most recent year.
            If (Not (IsNothing(_anosFilter))) AndAlso (_anosFilter.Count > 0) Then _pagamentosFilterAno = _anosFilter(0)

            ' The year check comes after the month filter is set, so a failed year read still
            ' leaves the month filter in place.
            If (IsNothing(_anosFilter)) Then
                Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString() & " - " & Now.ToLongTimeString() & " @ " & Me.Text & " - ERRO - " & "Erro ao carregar anos para o filtro!")
                BrirobexComponents.MessageBox.Show("Erro ao carregar anos para o filtro!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End If

            ' Banks
            _bancosDataTable = LoadBancos()
            If (IsNothing(_bancosDataTable)) Then
                Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString() & " - " & Now.ToLongTimeString() & " @ " & Me.Text & " - ERRO - " & "Erro ao ler bancos!")
                BrirobexComponents.MessageBox.Show("Erro ao ler bancos!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End If

            ' Document type
            _tipoDocumento = LoadTipoDocumento()
            If (IsNothing(_tipoDocumento)) Then
                Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString() & " - " & Now.ToLongTimeString() & " @ " & Me.Text & " - ERRO - " & "Erro ao ler tipo de documento!")
                BrirobexComponents.MessageBox.Show("Erro ao ler tipo de documento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)

                Return False
            End If

            ' Company
            _empresa = LoadEmpresa()
            If (IsNothing(_empresa)) Then
                Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString() & " - " & Now.ToLongTimeString() & " @ " & Me.Text & " - ERRO - " & "Erro ao ler empresa!")
                BrirobexComponents.MessageBox.Show("Erro ao ler empresa!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End If

            ' Currency
            _tipoMoeda = LoadTipoMoeda(_empresa)
            If (IsNothing(_tipoMoeda)) Then
                Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString() & " - " & Now.ToLongTimeString() & " @ " & Me.Text & " - ERRO - " & "Erro ao ler tipo de moeda!")
                BrirobexComponents.MessageBox.Show("Erro ao ler tipo de moeda!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End If
        Else
            ' Without init only one data set is reloaded, chosen by the form mode: the payments
            ' list in Master, the clients list in Transition, and the selected payment's lines in
            ' Detail.
            Select Case _formMode

                Case FormModeEnum.Master
                    ' The payments list is filtered by the current text, year and month filter
                    ' values.
                    _pagamentoAutoCliCbDataTable = LoadPagamentos(_pagamentosFilterText, _pagamentosFilterAno, _pagamentosFilterMes)
                    If (IsNothing(_pagamentoAutoCliCbDataTable)) Then
                        Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString() & " - " & Now.ToLongTimeString() & " @ " & Me.Text & " - ERRO - " & "Erro ao ler pagamentos!")
                        BrirobexComponents.MessageBox.Show("Erro ao ler pagamentos!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Return False
                    End If

                Case FormModeEnum.Transition
                    _clientesDataTable = LoadClientes(_clientesFilterText)
                    If (IsNothing(_clientesDataTable)) Then
                        Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString() & " - " & Now.ToLongTimeString() & " @ " & Me.Text & " - ERRO - " & "Erro ao ler clientes!")
                        BrirobexComponents.MessageBox.Show("Erro ao ler clientes!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Return False
                    End If

                Case FormModeEnum.Detail
                    ' When no payment is selected in Detail mode nothing is read and the load
                    ' still counts as successful.
                    If (Not (IsNothing(_pagamentoAutoCliCb))) Then
                        _pagamentoAutoCliLnList = _pagamentoAutoCliCb.GetLines()
                        If (IsNothing(_pagamentoAutoCliLnList)) Then
                            Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString() & " - " & Now.ToLongTimeString() & " @ " & Me.Text & " - ERRO - " & "Erro ao ler detalhes de pagamento!")
                            BrirobexComponents.MessageBox.Show("Erro ao ler detalhes de pagamento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                            Return False
                        End If
                    End If

            End Select
        End If

        Return True
    End Function

    ''' <summary>
    ''' Returns 13 entries with "+" at index 0, so that index n holds month n; unknown language
    ''' settings fall back to Portuguese.
    ''' </summary>
    Private Function LoadMesesFilter() As String()
        Select Case My.Settings.idioma
            Case "it-IT" ' Italian (Italy)
                Return {"+", "Gennaio", "Febbraio", "Marzo", "Aprile", "Maggio", "Giugno", "Luglio", "Agosto", "Settembre", "Ottobre", "Novembre", "Dicembre"}

            Case "fr-FR" ' French (France)
                Return {"+", "Janvier", "Février", "Mars", "Avril", "Mai", "Juin", "Juillet", "Août", "Septembre", "Octobre", "Novembre", "Décembre"}

            Case "en-EN" ' English (UK)
                Return {"+", "January", "February", "March", "April", "May", "June", "July", "August", "September", "October", "November", "December"}

            Case "pt-PT" ' Portuguese (Portugal)
                Return {"+", "Janeiro", "Fevereiro", "Março", "Abril", "Maio", "Junho", "Julho", "Agosto", "Setembro", "Outubro", "Novembro", "Dezembro"}

            Case "es-ES" ' Spanish (Spain)
                Return {"+", "Enero", "Febrero", "Marzo", "Abril", "Mayo", "Junio", "Julio", "Agosto", "Septiembre", "Octubre", "Noviembre", "Diciembre"}

            Case Else ' Portuguese (Portugal)
                Return {"+", "Janeiro", "Fevereiro", "Março", "Abril", "Maio", "Junho", "Julho", "Agosto", "Setembro", "Outubro", "Novembro", "Dezembro"}

        End Select
    End Function

    Private Function LoadAnosFilter() As String()
        Dim pagamentoAutoCliCB = New PagamentoAutoCliCbTable(_modelContext, Nothing, Nothing)
        pagamentoAutoCliCB.Init()

        ' FOR XML PATH('') joins the distinct years, newest first, each followed by a space, into
        ' one string. Two years A and B give "A B ", which trims to "A B" and splits into two
        ' entries.
        Dim sql As String = "SELECT DISTINCT CONVERT(VARCHAR(4), YEAR(data_emissao)) + ' ' FROM " & pagamentoAutoCliCB.TableName & " ORDER BY Convert(VARCHAR(4), Year(Data_Emissao)) + ' ' DESC FOR XML PATH('')"

        Dim success As Boolean
        Dim years = _modelContext.ExecuteScalar(sql, Nothing, success)

        ' The years list is built only when success comes back True; on any other result the last
        ' exception is logged and Nothing is returned, which LoadData treats as a failed load.
        If (success) Then
            Dim yearsText As String = If(IsNothing(years), "", CStr(years).Trim())
            ' When the table has no rows the list holds only the current year, so a successful
            ' read never yields an empty list.
            If (yearsText = "") Then yearsText = DateTime.Now.Year.ToString()
            ' Trimming before the split keeps the trailing space from producing an empty last
            ' entry.
            Return yearsText.Split(" "c)
        Else
            _modelContext.LogException(_modelContext.LastException)
            Return Nothing
        End If

    End Function

    Private Function LoadBancos() As DataTable
        Dim parameters As New Dictionary(Of SqlParameter, Object)
        Dim bancos As New BancosTable(_modelContext, Nothing, Nothing)
        bancos.Init()

        ' The column order Id, Nome, Activo matters because the blank row below fills its cells by
        ' position.
        Dim sql As String = "SELECT Id, Nome, Activo FROM " & bancos.TableName & " ORDER BY Nome ASC"

        Dim success As Boolean
        Dim dataTable As DataTable = _modelContext.ExecuteReader(sql, parameters, success)
        ' As in LoadAnosFilter, rows are returned only when success is True; otherwise Nothing is
        ' returned.
        If (success) Then
            ' A blank bank with Id 0, empty name and inactive flag is inserted at the top, giving
            ' the bank combo an empty first choice.
            Dim row As DataRow = dataTable.NewRow()
            row(0) = 0
            row(1) = ""
            row(2) = False
            dataTable.Rows.InsertAt(row, 0)
            Return dataTable

        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Reads the document type settings for client receipts; the load fails when the refresh fails
    ''' or no copy count is set.
    ''' </summary>
    Private Function LoadTipoDocumento() As TiposDocumentosTable
        Dim tiposDocumentosTable = New TiposDocumentosTable(_modelContext, Nothing, DocumentoCbTable.TipoDocumento.ReciboCliente)
        If (Not (tiposDocumentosTable.Refresh())) Then Return Nothing
        If (IsNothing(tiposDocumentosTable.NCopias)) Then Return Nothing
        Return tiposDocumentosTable
    End Function
    ''' <summary>
    ''' Lists every company record and uses the last one, which must have both a country and a
    ''' currency code that are not blank; otherwise Nothing is returned and LoadData stops.
    ''' </summary>
    Private Function LoadEmpresa() As EmpresaTable
        Dim entityContext = New EntityContext(Of EmpresaTable)(_modelContext, New EmpresaTable(_modelContext, Nothing, Nothing))
        Dim Empresa = entityContext.List(Nothing, Nothing)
        If (IsNothing(Empresa)) Then
            Return Nothing
        ElseIf (Empresa.Count = 0) Then
            Return Nothing
        Else
            With (Empresa.Values.Last)
                If (IsNothing(.Country)) Then
                    Return Nothing
                ElseIf (.Country.Trim().Length = 0) Then
                    Return Nothing
                ElseIf (IsNothing(.CurrencyCode)) Then
                    Return Nothing
                Else
                    If (.CurrencyCode.Trim().Length = 0) Then
                        Return Nothing
                    Else
                        Return Empresa.Values.Last
                    End If
                End If
            End With
        End If
    End Function

    ''' <summary>
    ''' Returns the currency linked to the company only when it exists and has an entity id;
    ''' otherwise Nothing, which LoadData treats as a failed load.
    ''' </summary>
    Private Function LoadTipoMoeda(empresa As EmpresaTable) As TipoMoedaTable
        Dim tipoMoeda = empresa.GetTipoMoeda()
        If (IsNothing(tipoMoeda)) Then
            Return Nothing
        ElseIf (IsNothing(tipoMoeda.EntityId)) Then
            Return Nothing
        Else
            Return tipoMoeda
        End If
    End Function

End Class
