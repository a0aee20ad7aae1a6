' Clears and reloads the stock form in two modes: a master grid of stock headers, filtered by row
' cap, movement type and date range, and a detail view of one header with its lines. LoadFormData
' drives each refresh: it disables the toolbar and header grid, calls ClearFormData (which first
' calls ClearData), then LoadData (which calls ClearData again) to fill the form's fields, and
' then LoadControlData per control to push those fields into the UI. The init flag selects
' one-time setup of the filter lists, the current-month date range and the document type, and
' returns before any mode-specific loading. Otherwise _formMode decides whether the header table
' or the selected header's lines are cleared and reloaded.
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.SuperGrid

Imports BrirobexComponents.Declaracoes
Imports BrirobexComponents.Classes
Imports Brirobex.Model

Partial Public Class FrmStock
    Inherits System.Windows.Forms.Form

#Region "Declarations & Constructors & Destructors"

#Region "Declarations"

#End Region

#End Region

#Region "Methods"

#Region "Load & Clear Control and Form Data"

#Region "Clear Form and Data"

    ''' <summary>
    ''' Resets the visible controls. With init it wipes the filters, header grid and detail fields
    ''' together; without it only the part belonging to the current _formMode is wiped.
    ''' </summary>
    Private Sub ClearFormData(Optional ByVal init As Boolean = False)

        ' Field state is reset first so that, on init, the date pickers below read the freshly
        ' computed current-month bounds rather than earlier ones.
        ClearData(init)

        If init Then

            CmbStockMaxRowsFilter.Items.Clear()
            CmbStockTypeFilter.Items.Clear()

            _dtpDateBegin.Value = _stockHeaderFilterDateBegin

            _dtpDateEnd.Value = _stockHeaderFilterDateEnd

            If Not IsNothing(SgcStockHeader.PrimaryGrid.DataSource) Then

                ' The empty Catch ignores a failed cast or clear, e.g. when the grid source is not
                ' a DataTable.
                Try
                    DirectCast(SgcStockHeader.PrimaryGrid.DataSource, DataTable).Rows.Clear()

                Catch
                End Try

            End If


            ' stock header fields

            TxtStockHeaderCode.Text = ""
            LblStockHeaderType.Visible = False

            ' The string form of today is assigned and converted back to a Date implicitly.
            DtpStockHeaderDocDate.Value = Date.Today.ToString

            TxtStockHeaderDocCode.Text = ""

            TxtStockHeaderEntityCode.Text = ""
            TxtStockHeaderEntityName.Text = ""

            TxtStockHeaderCreated.Text = ""
            TxtStockHeaderModified.Text = ""


            ' stock body fields

            Try
                DgvStockBody.Rows.Clear()

            Catch
            End Try

            ' Init has already reset the controls of both modes, so the mode-specific branch below
            ' is skipped.
            Exit Sub

        End If

        Select Case _formMode

            Case FormModeEnum.Master

                If Not IsNothing(SgcStockHeader.PrimaryGrid.DataSource) Then

                    Try
                        DirectCast(SgcStockHeader.PrimaryGrid.DataSource, DataTable).Rows.Clear()

                    Catch
                    End Try

                End If

            ' Detail mode resets the same header fields and body grid as the init path above.
            Case FormModeEnum.Detail

                ' stock header fields

                TxtStockHeaderCode.Text = ""
                LblStockHeaderType.Visible = False

                DtpStockHeaderDocDate.Value = Date.Today.ToString

                TxtStockHeaderDocCode.Text = ""

                TxtStockHeaderEntityCode.Text = ""
                TxtStockHeaderEntityName.Text = ""

                TxtStockHeaderCreated.Text = ""
                TxtStockHeaderModified.Text = ""


                ' stock body fields

                Try
                    DgvStockBody.Rows.Clear()

                Catch
                End Try

        End Select

    End Sub

#End Region

#Region "Clear Data"

    ''' <summary>
    ''' Resets the form's fields. Init drops everything and recomputes the date range; otherwise
    ''' only the current mode's data is dropped.
    ''' </summary>
    Private Sub ClearData(Optional ByVal init As Boolean = False)

        If init Then

            _maxRowsFilter = Nothing
            _typesFilter = Nothing

            ' Day 1 of this month and day 0 of next month, i.e. the last day of this one: in
            ' February 2024 the range is 1 Feb to DateSerial(2024, 3, 0) = 29 Feb; in December,
            ' month 13 rolls into the next year, so day 0 gives 31 Dec.
            _stockHeaderFilterDateBegin = DateSerial(Now.Year, Now.Month, 1)
            _stockHeaderFilterDateEnd = DateSerial(Now.Year, Now.Month + 1, 0)

            _stockHeaderDataTable = Nothing

            _stockHeader = Nothing

            _stockBody = Nothing

        Else

            ' Detail keeps _stockHeader, because LoadData reads the lines from it. Only Master
            ' clears the selected header along with the header table.
            Select Case _formMode

                Case FormModeEnum.Master

                    _stockHeaderDataTable = Nothing

                    _stockHeader = Nothing

                Case FormModeEnum.Detail

                    _stockBody = Nothing

            End Select

        End If

    End Sub

#End Region

#Region "Load Form and Data"

    ''' <summary>
    ''' Runs clear-then-load for the form and returns False as soon as LoadData or a client or
    ''' supplier lookup fails. Otherwise it returns True with the toolbar and header grid
    ''' re-enabled.
    ''' </summary>
    Private Function LoadFormData(Optional ByVal init As Boolean = False) As Boolean

        ' The toolbar and header grid stay disabled while data is cleared and reloaded.
        TstStock.Enabled = False
        SgcStockHeader.Enabled = False

        ClearFormData(init)

        If Not LoadData(init) Then
            Return False
        End If

        If init Then

            ' Each control is passed to LoadControlData, which dispatches on its Name.
            LoadControlData(CmbStockMaxRowsFilter)

            LoadControlData(CmbStockTypeFilter)

            LoadControlData(_dtpDateBegin)

            LoadControlData(_dtpDateEnd)

            TstStock.Enabled = True
            SgcStockHeader.Enabled = True

            Return True

        End If

        Select Case _formMode

            Case FormModeEnum.Master

                LoadControlData(SgcStockHeader)

            Case FormModeEnum.Detail

                ' With no selected header, the detail fields stay as ClearFormData left them.
                If IsNothing(_stockHeader) Then Exit Select

                Dim client As ClientesTable = Nothing
                ' The client and supplier are each refreshed only when the header carries the
                ' matching ID; a failed refresh logs, warns and aborts with False.
                If Not IsNothing(_stockHeader.ClientID) Then

                    client = _stockHeader.GetClient()

                    If Not client.Refresh() Then

                        Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString() & " - " & Now.ToLongTimeString() & " @ " & Me.Text & " - ERRO - Erro ao ler cliente de cabeçalho de nota de lançamento!")

                        BrirobexComponents.MessageBox.Show("Erro ao ler cliente de cabeçalho de nota de lançamento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                        Return False

                    End If

                End If

                Dim supplier As FornecedoresTable = Nothing
                If Not IsNothing(_stockHeader.SupplierID) Then

                    supplier = _stockHeader.GetSupplier()

                    If Not supplier.Refresh() Then

                        Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString() & " - " & Now.ToLongTimeString() & " @ " & Me.Text & " - ERRO - Erro ao ler fornecedor de cabeçalho de nota de lançamento!")

                        BrirobexComponents.MessageBox.Show("Erro ao ler fornecedor de cabeçalho de nota de lançamento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                        Return False

                    End If

                End If

                ' Body rows are filled before the header fields; LoadControlData gives no result,
                ' so a failure there does not stop the header fields from being set.
                LoadControlData(DgvStockBody)

                TxtStockHeaderCode.Text = _stockHeader.Code
                LblStockHeaderType.Visible = True

                DtpStockHeaderDocDate.Value = _stockHeader.DocDate

                TxtStockHeaderDocCode.Text = _stockHeader.FromDocCode

                ' The entity is the supplier when the header has no ClientID, otherwise the
                ' client. For example, a header with ClientID set shows the client's Codigo_Manual
                ' and Nome_Cliente.
                TxtStockHeaderEntityCode.Text = If(IsNothing(_stockHeader.ClientID), supplier.Codigo_Manual, client.Codigo_Manual)
                TxtStockHeaderEntityName.Text = If(IsNothing(_stockHeader.ClientID), supplier.Nome, client.Nome_Cliente)

                ' Audit text is the user followed by the timestamp, joined by " : ".
                TxtStockHeaderCreated.Text = _stockHeader.CreatedBy & " : " & _stockHeader.CreatedAt
                TxtStockHeaderModified.Text = _stockHeader.UpdatedBy & " : " & _stockHeader.UpdatedAt

        End Select

        TstStock.Enabled = True
        SgcStockHeader.Enabled = True

        Return True

    End Function

#End Region

#Region "Load Control Data"

    ''' <summary>
    ''' Pushes one field's data into the matching control. Parameters is not read here.
    ''' </summary>
    Private Sub LoadControlData(ByVal control As Object, Optional ByVal parameters As Dictionary(Of String, Object) = Nothing)

        If TypeOf control Is DataGridView Then

            ' A grid without columns leaves the method at once, including the name dispatch below.
            If CType(control, DataGridView).ColumnCount = 0 Then Exit Sub

            ' A bound DataTable is emptied in place; an unbound grid has its rows removed instead.
            Dim table As DataTable = DirectCast(CType(control, DataGridView).DataSource, DataTable)

            Try

                If Not IsNothing(table) Then
                    table.Clear()
                Else
                    CType(control, DataGridView).Rows.Clear()
                End If

            Catch
            End Try

        End If

        ' Control is typed Object, so Name is resolved at run time and compared with each known
        ' control's name.
        Select Case control.Name

            Case CmbStockMaxRowsFilter.Name

                With CmbStockMaxRowsFilter
                    .Items.Clear()

                    .Items.AddRange(_maxRowsFilter)
                    ' Both filter combos start on index 0, the "+" entry of their fixed lists,
                    ' matching the indexes LoadData stores.
                    .SelectedIndex = 0

                End With

            Case CmbStockTypeFilter.Name

                With CmbStockTypeFilter
                    .Items.Clear()

                    .Items.AddRange(_typesFilter)
                    .SelectedIndex = 0

                End With

            Case _dtpDateBegin.Name
                _dtpDateBegin.Value = _stockHeaderFilterDateBegin

            Case _dtpDateEnd.Name
                _dtpDateEnd.Value = _stockHeaderFilterDateEnd

            Case SgcStockHeader.Name
                ' Binding the header table replaces any earlier source; a Nothing table leaves the
                ' grid unbound.
                SgcStockHeader.PrimaryGrid.DataSource = _stockHeaderDataTable

            Case DgvStockBody.Name

                ' stock body fields

                For Each item As StockBodyTable In _stockBody.Values

                    ' Each line in _stockBody.Values gets one new row, whose index addresses the
                    ' cells set below.
                    Dim index As Integer = DgvStockBody.Rows.Add

                    Dim product As ProdutosTable = item.GetProduct

                    ' On any failed lookup the method logs, warns and exits, so rows already added
                    ' for earlier lines, and this line's empty row, stay in the grid.
                    If Not product.Refresh Then

                        Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString() & " - " & Now.ToLongTimeString() & " @ " & Me.Text & " - ERRO - Erro ao ler produto de corpo de nota de lançamento!")

                        BrirobexComponents.MessageBox.Show("Erro ao ler produto de corpo de nota de lançamento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                        Exit Sub

                    End If

                    Dim client As ClientesTable = Nothing
                    If Not IsNothing(item.ClientID) Then

                        client = item.GetClient()

                        If Not client.Refresh Then

                            Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString() & " - " & Now.ToLongTimeString() & " @ " & Me.Text & " - ERRO - Erro ao ler cliente de corpo de nota de lançamento!")

                            BrirobexComponents.MessageBox.Show("Erro ao ler cliente de corpo de nota de lançamento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                            Exit Sub

                        End If

                    End If

                    Dim supplier As FornecedoresTable = Nothing
                    If Not IsNothing(item.SupplierID) Then

                        supplier = item.GetSupplier()

                        If Not supplier.Refresh Then

                            Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString() & " - " & Now.ToLongTimeString() & " @ " & Me.Text & " - ERRO - Erro ao ler fornecedor de corpo de nota de lançamento!")

                            BrirobexComponents.MessageBox.Show("Erro ao ler fornecedor de corpo de nota de lançamento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                            Exit Sub

                        End If

                    End If

                    DgvStockBody.Rows(index).Cells("Code").Value = item.Code
                    DgvStockBody.Rows(index).Cells("ProductCode").Value = item.ProductCode
                    DgvStockBody.Rows(index).Cells("ProductName").Value = product.Descricao

                    DgvStockBody.Rows(index).Cells("DocCode").Value = item.DocCode
                    DgvStockBody.Rows(index).Cells("DocLineCode").Value = item.DocLineCode
                    DgvStockBody.Rows(index).Cells("DocIssueDate").Value = item.StockDate
                    ' As in the header, the supplier is used when the line has no ClientID,
                    ' otherwise the client.
                    DgvStockBody.Rows(index).Cells("EntityCode").Value = If(IsNothing(item.ClientID), supplier.Codigo_Manual, client.Codigo_Manual)
                    DgvStockBody.Rows(index).Cells("EntityName").Value = If(IsNothing(item.ClientID), supplier.Nome, client.Nome_Cliente)
                    DgvStockBody.Rows(index).Cells("Quantity").Value = item.Quantity

                    ' Positive quantities are drawn in dark red; zero and negative ones keep the
                    ' default colour.
                    If item.Quantity > 0 Then DgvStockBody.Rows(index).Cells("Quantity").Style.ForeColor = Color.DarkRed

                Next

        End Select

    End Sub

#End Region

#Region "Load Data"

    ''' <summary>
    ''' Fills the form's fields from the model and returns False, after logging and warning, when a
    ''' read gives Nothing.
    ''' </summary>
    Private Function LoadData(Optional ByVal init As Boolean = False) As Boolean

        ' This repeats the reset already done by ClearFormData, so LoadData also starts from
        ' cleared fields when it is called directly.
        ClearData(init)

        If init Then

            _maxRowsFilter = LoadMaxRowsFilter()
            ' _stockFilterMaxRows and _stockFilterType hold list indexes, set to 0 to match the
            ' combos' initial selection.
            If _maxRowsFilter.Count > 0 Then _stockFilterMaxRows = 0

            _typesFilter = LoadTypesFilter()
            If _typesFilter.Count > 0 Then _stockFilterType = 0

            _stockHeaderFilterDateBegin = DateSerial(Now.Year, Now.Month, 1)
            _stockHeaderFilterDateEnd = DateSerial(Now.Year, Now.Month + 1, 0)

            ' Init fails if the document type cannot be read, even though the filters are already
            ' loaded.
            _tipoDocumento = LoadTipoDocumento()
            If IsNothing(_tipoDocumento) Then

                Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString() & " - " & Now.ToLongTimeString() & " @ " & Me.Text & " - ERRO - Erro ao ler tipo de documento!")

                BrirobexComponents.MessageBox.Show("Erro ao ler tipo de documento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                Return False
            End If

            Return True

        End If

        Select Case _formMode

            Case FormModeEnum.Master

                ' The filter indexes and date range go to LoadStockHeader. A Nothing result counts
                ' as a read failure; an empty table is accepted.
                _stockHeaderDataTable = LoadStockHeader(_stockFilterMaxRows, _stockFilterType, _stockHeaderFilterDateBegin, _stockHeaderFilterDateEnd)

                If IsNothing(_stockHeaderDataTable) Then

                    Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString() & " - " & Now.ToLongTimeString() & " @ " & Me.Text & " - ERRO - Erro ao ler stocks!")

                    BrirobexComponents.MessageBox.Show("Erro ao ler stocks!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                    Return False
                End If

            Case FormModeEnum.Detail

                ' With no selected header, Detail mode loads nothing and still returns True.
                If Not IsNothing(_stockHeader) Then

                    _stockBody = _stockHeader.GetLines()
                    If IsNothing(_stockBody) Then

                        Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString() & " - " & Now.ToLongTimeString() & " @ " & Me.Text & " - ERRO - Erro ao ler detalhes de stock!")

                        BrirobexComponents.MessageBox.Show("Erro ao ler detalhes de stock!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                        Return False

                    End If

                End If

        End Select

        Return True

    End Function

#End Region

#End Region

#Region "Load Filters Data"

    ''' <summary>
    ''' Fixed row-cap choices with "+" first; LoadData stores index 0 of this list as the default.
    ''' </summary>
    Private Function LoadMaxRowsFilter() As String()

        Return {"+", "200", "500", "1000", "5000"}

    End Function

    ''' <summary>
    ''' Fixed movement-type choices, again with "+" at index 0 as the default selection.
    ''' </summary>
    Private Function LoadTypesFilter() As String()

        Return {"+", "Entradas / Saídas", "Entradas", "Saídas", "Requisições", "Encomendas", "Danificados"}

    End Function

#End Region

#Region "Load Tables Data"

    ''' <summary>
    ''' Reads the client-receipt document type through the model context. It returns Nothing when
    ''' Refresh fails or NCopias is unset, which makes LoadData abort the init.
    ''' </summary>
    Private Function LoadTipoDocumento() As TiposDocumentosTable

        Dim tipo_doc As New TiposDocumentosTable(_modelContext, Nothing, DocumentoCbTable.TipoDocumento.ReciboCliente)
        If Not tipo_doc.Refresh Then Return Nothing

        If IsNothing(tipo_doc.NCopias) Then Return Nothing

        Return tipo_doc

    End Function

#End Region

#End Region

End Class
