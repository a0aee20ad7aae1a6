' Event handlers for a form that lists automatic client payments and lets the user pick a client
' to work on. Payment handlers reload the payment list from a text filter plus a year and month
' filter, colour and sort the grid, open a payment in detail mode on double-click, and reselect
' the last opened payment after the grid is rebound. Attachment buttons open an image form for the
' current payment, either to insert files or to consult them. Client handlers filter the client
' list, load the selected client's unsettled documents and credit, and total the pending amounts
' of the selected documents. Shared fields such as _formMode, _modelContext, the filter values and
' the last selected ids link these handlers. The year/month handler only works after the text
' handler has set the filter text at least once.
Imports System.ComponentModel
Imports Microsoft.VisualBasic.Compatibility.VB6
Imports Brirobex.Model
Imports MessageBox = BrirobexComponents.MessageBox

Partial Public Class Pagamentos_Automaticos_ClientesNew
    Inherits DevComponents.DotNetBar.Office2007Form

#Region "Variáveis privados"

#End Region

#Region "Controlos"

#End Region

#Region "Filtro de Pagamentos"

    Private Sub TxtPagamentosFilter_TextChanged(sender As Object, e As EventArgs) Handles TxtPagamentosFilter.TextChanged

        ' Skips the reload while no model context exists, such as when the text changes before one
        ' is assigned.
        If IsNothing(_modelContext) Then Return

        'Texto a filtrar
        _pagamentosFilterText = TxtPagamentosFilter.Text.Trim()

        'Ler dados
        _pagamentoAutoCliCbDataTable = LoadPagamentos(_pagamentosFilterText, _pagamentosFilterAno, _pagamentosFilterMes)

        ' LoadPagamentos signals failure with Nothing; the grid is not refilled, so it keeps
        ' showing the previous rows.
        If IsNothing(_pagamentoAutoCliCbDataTable) Then
            Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Text & " - ERRO - " & "Erro ao ler pagamentos!")

            MessageBox.Show("Erro ao ler pagamentos!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        'Preencher Dgv
        LoadControlData(DgvPagamentos, Nothing)

    End Sub

    Private Sub CmbPagamentosFilter_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CmbPagamentosMesesFilter.SelectedIndexChanged, CmbPagamentosAnosFilter.SelectedIndexChanged

        If Not DgvPagamentos.Visible Then Exit Sub

        ' Both combos need a selection, because the year and month are always sent together to
        ' LoadPagamentos.
        If CmbPagamentosAnosFilter.SelectedIndex < 0 Or CmbPagamentosMesesFilter.SelectedIndex < 0 Then Exit Sub

        ' _pagamentosFilterText stays Nothing until TxtPagamentosFilter_TextChanged has run, so
        ' combo changes before that do nothing; an empty string still passes.
        If IsNothing(_pagamentosFilterText) Then Exit Sub

        ' The year is the selected item's value, but the month is the zero-based selected index,
        ' so the first month entry is sent as 0, not as its text.
        _pagamentosFilterAno = CmbPagamentosAnosFilter.Items.Item(CmbPagamentosAnosFilter.SelectedIndex)
        _pagamentosFilterMes = CmbPagamentosMesesFilter.SelectedIndex

        'Ler dados
        _pagamentoAutoCliCbDataTable = LoadPagamentos(_pagamentosFilterText, _pagamentosFilterAno, _pagamentosFilterMes)

        If IsNothing(_pagamentoAutoCliCbDataTable) Then
            Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Text & " - ERRO - " & "Erro ao ler pagamentos!")

            MessageBox.Show("Erro ao ler pagamentos!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        'Preencher Dgv
        LoadControlData(DgvPagamentos, Nothing)

    End Sub

#End Region

#Region "Pagamentos - Events"

    Private Sub DgvPagamentos_CellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs) Handles DgvPagamentos.CellFormatting

        ' This fires once per formatted cell, and each call restyles every row. A PaymentStatus of
        ' "A" gives the whole row a pale violet-red background, and a positive Desconto gives that
        ' cell dark goldenrod text.
        If _formMode = FormModeEnum.List Then

            For Each row As DataGridViewRow In DgvPagamentos.Rows

                Try
                    If row.Cells("PaymentStatus").Value = "A" Then row.DefaultCellStyle.BackColor = Color.PaleVioletRed

                    ' If the comparison or CDec throws, for example on a DBNull value, the empty
                    ' Catch leaves that row's style as it is and moves to the next row.
                    If CDec(row.Cells("Desconto").Value) > 0 Then row.Cells("Desconto").Style.ForeColor = Color.DarkGoldenrod
                Catch

                End Try

            Next

        End If

    End Sub

    Private Sub DgvPagamentos_ColumnHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DgvPagamentos.ColumnHeaderMouseClick

        If _formMode <> FormModeEnum.List Then Exit Sub

        Dim column As DataGridViewColumn = DgvPagamentos.Columns.Item(e.ColumnIndex)
        Dim columnChosen As DataGridViewColumn = DgvPagamentos.Columns.Item("Codigo_Auto")

        ' Only the Codigo header is handled. The sort itself uses the Codigo_Auto column, while
        ' the glyph is kept on Codigo so the user sees the direction.
        If column.Name = "Codigo" Then
            ' The glyph on Codigo records the current direction. The first click, from None, sorts
            ' ascending, the next descending, then ascending again.
            Select Case column.HeaderCell.SortGlyphDirection
                Case SortOrder.None, SortOrder.Descending
                    DgvPagamentos.Sort(columnChosen, System.ComponentModel.ListSortDirection.Ascending)
                    column.HeaderCell.SortGlyphDirection = SortOrder.Ascending
                Case SortOrder.Ascending
                    DgvPagamentos.Sort(columnChosen, System.ComponentModel.ListSortDirection.Descending)
                    column.HeaderCell.SortGlyphDirection = SortOrder.Descending
            End Select
        End If

    End Sub

    Private Sub DgvPagamentos_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DgvPagamentos.CellDoubleClick

        If _formMode <> FormModeEnum.List Then Exit Sub

        ' A RowIndex of -1 is the column header row, which has no payment.
        If e.RowIndex = -1 Then Exit Sub

        Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Text() & " - " & "DClick: " & DgvPagamentos.Name)

        'Obter id do pagamento
        Dim pagamentoAutoCliCbId As Long = Nothing

        Try
            ' Conversion to Long throws when the cell is empty or not numeric, and the Catch then
            ' stops before any record is read.
            pagamentoAutoCliCbId = DgvPagamentos.Rows.Item(e.RowIndex).Cells("Codigo_Auto").Value
        Catch ex As Exception
            Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Text() & " - " & "ERRO - " & "Erro ao obter id de pagamento!")

            MessageBox.Show("Erro ao obter id de pagamento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End Try

        'Ler o pagamento
        _pagamentoAutoCliCb = New PagamentoAutoCliCbTable(_modelContext, pagamentoAutoCliCbId, Nothing)
        ' _pagamentoAutoCliCb is replaced before Refresh, so after a failed read the field holds
        ' the new, unrefreshed object.
        If Not _pagamentoAutoCliCb.Refresh() Then
            Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Text() & " - " & "ERRO - " & "Erro ao ler pagamento!")

            MessageBox.Show("Erro ao ler pagamento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        '___ Mudar forma para edição ___

        'Guardar id do último pagamento
        _lastPagamentoAutoCliCbId = pagamentoAutoCliCbId

        ' The id is saved before the mode change so DgvPagamentos_DataBindingComplete can reselect
        ' this payment when the list is bound again.
        ChangeFormMode(FormModeEnum.Detail, Nothing)

    End Sub

    Private Sub DgvPagamentos_DataBindingComplete(sender As Object, e As DataGridViewBindingCompleteEventArgs) Handles DgvPagamentos.DataBindingComplete

        ' An id of 0, the default, means no payment was opened yet, so nothing is reselected.
        If _lastPagamentoAutoCliCbId > 0 Then
            For Each row As DataGridViewRow In DgvPagamentos.Rows

                Dim pagamentoAutoCliCbId As Long = Nothing

                Try
                    pagamentoAutoCliCbId = row.Cells("Codigo_Auto").Value
                Catch ex As Exception
                    ' One unreadable id ends the whole search; later rows are not checked.
                    Exit Sub
                End Try

                ' The loop does not stop at the match. Setting CurrentCell moves the grid
                ' position, and row.Selected also marks the row.
                If pagamentoAutoCliCbId = _lastPagamentoAutoCliCbId Then
                    'Seleciona Dgv neste index, aciona Dgv.SelectionChanged
                    DgvPagamentos.CurrentCell = DgvPagamentos.Rows.Item(row.Index).Cells("Codigo")
                    row.Selected = True
                End If

            Next
        End If

    End Sub

#End Region

#Region "Anexos - Events"

    Private Sub BtnPagamentosAnexoCreate_Click(sender As Object, e As EventArgs) Handles BtnPagamentosAnexoCreate.Click

        If IsNothing(DgvPagamentos.CurrentRow) Then Exit Sub

        Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Text() & " - " & "Click: " & BtnPagamentosAnexoCreate.Name)

        'Obter id do pagamento
        Dim pagamentoAutoCliCbId As Long = Nothing

        Try
            ' The id is read from the current row, not from the clicked cell, so it acts on
            ' whichever payment has focus.
            pagamentoAutoCliCbId = DgvPagamentos.CurrentRow.Cells("Codigo_Auto").Value
        Catch ex As Exception
            Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Text() & " - " & "ERRO - " & "Erro ao obter id de pagamento!")

            MessageBox.Show("Erro ao obter id de pagamento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End Try

        ' The image form is shown modally with the "Inserir" mode and the id as text, and the
        ' Using block disposes it once the dialog closes.
        Using f As New Imagens_Recebimentos("Inserir", CStr(pagamentoAutoCliCbId))
            f.ShowDialog()
        End Using

    End Sub

    Private Sub BtnPagamentosAnexoView_Click(sender As Object, e As EventArgs) Handles BtnPagamentosAnexoView.Click

        If IsNothing(DgvPagamentos.CurrentRow) Then Exit Sub

        Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Text() & " - " & "Click: " & BtnPagamentosAnexoView.Name)

        'Obter id do pagamento
        Dim pagamentoAutoCliCbId As Long = Nothing

        Try
            pagamentoAutoCliCbId = DgvPagamentos.CurrentRow.Cells("Codigo_Auto").Value
        Catch ex As Exception
            Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Text() & " - " & "ERRO - " & "Erro ao obter id de pagamento!")

            MessageBox.Show("Erro ao obter id de pagamento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End Try

        'Ler o pagamento
        Dim pagamentoAutoCliCb = New PagamentoAutoCliCbTable(_modelContext, pagamentoAutoCliCbId, Nothing)
        ' The payment is read into a local object here, so _pagamentoAutoCliCb is left unchanged.
        If Not pagamentoAutoCliCb.Refresh() Then
            Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Text() & " - " & "ERRO - " & "Erro ao ler pagamento!")

            MessageBox.Show("Erro ao ler pagamento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        'Ler imagens
        Dim imagensRecebimentosList As Dictionary(Of String, ImagensRecebimentosTable) = pagamentoAutoCliCb.GetImagensRecebimentosList()

        If IsNothing(imagensRecebimentosList) Then
            Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Text() & " - " & "ERRO - " & "Erro ao ler imagens!")

            MessageBox.Show("Erro ao ler imagens!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        ' An empty dictionary is not an error; the user is told there are no attachments, and no
        ' child form is opened.
        If imagensRecebimentosList.Count = 0 Then
            MessageBox.Show("Este documento não tem ficheiros anexados!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        '___ Carregar Form ___

        Principal.AddChildFormArgs(GetType(Imagens_Recebimentos), sender, {"Consulta", pagamentoAutoCliCbId.ToString}, True, Nothing)

    End Sub

#End Region

#Region "Filtro de Clientes"

    Private Sub LblClientesFind_DoubleClick(sender As Object, e As EventArgs) Handles LblClientesFind.DoubleClick
        Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Text() & " - " & "DClick: " & LblClientesFind.Name)

        ' Clearing the text raises TxtClientesFind_TextChanged, which reloads the full client list
        ' with an empty filter.
        TxtClientesFind.Text = ""
    End Sub

    Private Sub TxtClientesFind_TextChanged(sender As Object, e As EventArgs) Handles TxtClientesFind.TextChanged

        If IsNothing(_modelContext) Then Return

        'Texto a filtrar
        _clientesFilterText = TxtClientesFind.Text.Trim()

        'Ler dados
        _clientesDataTable = LoadClientes(_clientesFilterText)

        If IsNothing(_clientesDataTable) Then
            Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Text & " - ERRO - " & "Erro ao ler clientes!")

            MessageBox.Show("Erro ao ler clientes!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        'Preencher Dgv
        LoadControlData(DgvClientes, Nothing)

    End Sub

#End Region

#Region "Clientes - Events"

    Private Sub DgvClientes_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DgvClientes.CellDoubleClick
        ' Double-click runs the compute action only in Transition mode and only while the button
        ' is enabled, which DgvClientes_SelectionChanged allows only when the client has
        ' documents.
        If _formMode = FormModeEnum.Transition Then

            If BtnToolbarCompute.Enabled Then
                Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Text() & " - " & "DClick: " & DgvClientes.Name)

                BtnToolbarCompute_Click(Nothing, Nothing)
            End If
        End If
    End Sub

    Private Sub DgvClientes_SelectionChanged(sender As Object, e As EventArgs) Handles DgvClientes.SelectionChanged
        If _formMode = FormModeEnum.Transition Then

            If IsNothing(DgvClientes.CurrentRow) Then Exit Sub

            ' The button is disabled first, so any early exit below leaves compute unavailable for
            ' a client whose data failed to load.
            BtnToolbarCompute.Enabled = False

            'Obter id do cliente
            Dim clienteId As Long = Nothing

            Try
                ' The id comes from the Codigo column, while DgvClientes_DataBindingComplete
                ' places the current cell on Codigo_Manual.
                clienteId = DgvClientes.CurrentRow.Cells("Codigo").Value
            Catch ex As Exception
                Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Text() & " - " & "ERRO - " & "Erro ao ler id de cliente!")

                MessageBox.Show("Erro ao ler id de cliente!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End Try

            '___ Ler Cliente ___

            'Ler dados
            _cliente = LoadCliente(clienteId)

            If IsNothing(_cliente) Then
                Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Text() & " - " & "ERRO - " & "Erro ao ler cliente!")

                MessageBox.Show("Erro ao ler cliente!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If

            '___ Documentos do Cliente ___

            _documentoCbPorLiquidarList = _cliente.GetDocumentoCbPorLiquidarList()

            If IsNothing(_documentoCbPorLiquidarList) Then
                Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Text() & " - " & "ERRO - " & "Erro ao ler documentos por liquidar de cliente!")

                MessageBox.Show("Erro ao ler documentos por liquidar de cliente!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If

            '___ Crédito do Cliente ___

            _clienteCredito = _cliente.GetCredito()

            ' GetCredito uses -1 to signal a read error, so a true credit of -1 cannot be told
            ' apart from a failure.
            If _clienteCredito = -1 Then
                Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Text() & " - " & "ERRO - " & "Erro ao ler crédito de cliente!")

                MessageBox.Show("Erro ao ler crédito de cliente!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If

            '(1) Preencher Dgv
            LoadControlData(DgvClienteDocumentos, Nothing)

            ' This handler does not assign _clienteDivida itself; it rounds whatever value the
            ' field holds after the documents grid is loaded, to 2 decimals, with halves away from
            ' zero.
            _clienteDivida = Math.Round(_clienteDivida, 2, MidpointRounding.AwayFromZero)

            LblClienteDividaValue.Text = Support.Format(_clienteDivida, "0.00")

            'Clientes com dívidas
            BtnToolbarCompute.Enabled = DgvClienteDocumentos.Rows.Count > 0
        End If
    End Sub

    Private Sub DgvClienteDocumentos_SelectionChanged(sender As Object, e As EventArgs) Handles DgvClienteDocumentos.SelectionChanged
        If _formMode = FormModeEnum.Transition Then

            ' The totals and labels are reset first, so an empty grid shows 0.00 and 0%.
            _clienteDividaDocumento = 0
            _clienteDividaPercentDocumento = 0

            LblDocumentoDividaValue.Text = Support.Format(0.0, "0.00")

            LblDocumentoDividaPercentValue.Text = "0%"

            If DgvClienteDocumentos.Rows.Count <> 0 Then
                'Calcular dívida total de documentos selecionados
                For Each selectedRow As DataGridViewRow In DgvClienteDocumentos.Rows
                    If selectedRow.Selected = True Then
                        ' Only selected rows are added, using each row's VPendente value as
                        ' pending amount.
                        _clienteDividaDocumento += selectedRow.Cells("VPendente").Value
                    End If
                Next

                _clienteDividaDocumento = Math.Round(_clienteDividaDocumento, 2, MidpointRounding.AwayFromZero)

                ' The percentage is relative to the client's total debt and rounded to 3 decimals.
                ' For example, 25 selected out of 200 gives 25 * 100 / 200 = 12.5%. A total of 0
                ' gives 0 instead of dividing by zero.
                _clienteDividaPercentDocumento = If(_clienteDivida = 0.0, 0.0, Math.Round((_clienteDividaDocumento * 100 / _clienteDivida), 3, MidpointRounding.AwayFromZero))

                LblDocumentoDividaValue.Text = Support.Format(_clienteDividaDocumento, "0.00")

                LblDocumentoDividaPercentValue.Text = _clienteDividaPercentDocumento.ToString & "%"
            End If
        End If
    End Sub

    Private Sub DgvClientes_DataBindingComplete(sender As Object, e As DataGridViewBindingCompleteEventArgs) Handles DgvClientes.DataBindingComplete

        ' When a client was chosen before, its row is found again after the list is rebound, made
        ' current and selected.
        If _lastClienteId > 0 Then
            For Each row As DataGridViewRow In DgvClientes.Rows

                Dim clientId As Long = Nothing

                Try
                    clientId = row.Cells("Codigo").Value
                Catch ex As Exception
                    ' As with payments, one unreadable Codigo stops the search for the remaining
                    ' rows.
                    Exit Sub
                End Try

                If clientId = _lastClienteId Then
                    DgvClientes.CurrentCell = DgvClientes.Rows.Item(row.Index).Cells("Codigo_Manual")
                    row.Selected = True
                    ' The handler is called directly so the client's documents, credit and debt
                    ' are reloaded for the reselected row.
                    DgvClientes_SelectionChanged(Nothing, Nothing)
                End If
            Next
        End If
    End Sub

#End Region

End Class
