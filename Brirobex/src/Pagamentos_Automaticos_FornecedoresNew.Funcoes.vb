Imports Brirobex.Model

Partial Public Class Pagamentos_Automaticos_FornecedoresNew

    ''' <summary>
    ''' Container of designer components; Dispose releases it only when disposing is true and it
    ''' exists.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' Id of the supplier to reselect after DgvFornecedores is rebound;
    ''' DgvFornecedores_DataBindingComplete skips the search when it is zero or less.
    ''' </summary>
    Private _lastFornecedorId As Long
    Private _bancosDataTable As DataTable
    Private _tipoMoeda As TipoMoedaTable

    ''' <summary>
    ''' The Finally block calls the base Dispose even if releasing the components throws.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then components.Dispose()
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the columns of the grid (or the binding members of the combo) whose Name matches,
    ''' with the column names the rest of the form reads. DgvPagamentoDocumentos needs
    ''' parameters("type") = "create" or "detail".
    ''' </summary>
    Private Sub LoadControlStruct(control As Object, Optional parameters As Dictionary(Of String, Object) = Nothing)
        ' Existing columns are cleared first so that calling this again, for example to switch
        ' DgvPagamentoDocumentos between create and detail, does not add duplicate columns.
        If TypeOf control Is DataGridView AndAlso CType(control, DataGridView).ColumnCount > 0 Then
            CType(control, DataGridView).Columns.Clear()
        End If

        ' The control is matched by its Name. A control whose name matches no case is left
        ' unchanged, apart from the grid clearing above.
        Select Case control.Name
            Case CmbPagamentoDocumentoBanco.Name
                ' Value and display both use Nome, so the selected value is the same bank name the
                ' user sees.
                CmbPagamentoDocumentoBanco.ValueMember = "Nome"
                CmbPagamentoDocumentoBanco.DisplayMember = "Nome"

            ' The month and year combos match here but need no structure, so nothing is done for
            ' them.
            Case CmbPagamentosAnosFilter.Name, CmbPagamentosMesesFilter.Name

            Case DgvPagamentos.Name
                ' The hidden Codigo_Auto column holds the payment id that the double-click,
                ' attachment and rebinding handlers read with Cells("Codigo_Auto").
                AddColuna(DgvPagamentos, "Codigo_Auto", "Id", 50, False)
                AddColuna(DgvPagamentos, "Tipo", "Tipo", 50, False)
                ' Programmatic sort mode stops the grid from sorting on its own.
                ' DgvPagamentos_ColumnHeaderMouseClick sorts by Codigo_Auto and sets this header's
                ' glyph.
                AddColuna(DgvPagamentos, "Codigo", "Código", 100).SortMode = DataGridViewColumnSortMode.Programmatic
                AddColuna(DgvPagamentos, "Cod_Fornecedor", "Cód. Fornecedor", 100)
                AddColuna(DgvPagamentos, "Nome_Fornecedor", "Fornecedor", 100).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                AddColuna(DgvPagamentos, "Data_Emissao", "Data", 80, True, "d")
                AddColuna(DgvPagamentos, "Desconto", "Desconto", 80, True, "C2")
                AddColuna(DgvPagamentos, "GrandTotal", "Total", 90, True, "C2")
                ' DgvPagamentos_CellFormatting reads this value and colours rows whose status is
                ' "A".
                AddColuna(DgvPagamentos, "PaymentStatus", "Estado", 50)

            Case DgvFornecedores.Name
                ' The hidden Codigo column holds the supplier id read on selection. Codigo_Manual
                ' is the cell made current when the selection is restored.
                AddColuna(DgvFornecedores, "Codigo", "Id", 50, False)
                AddColuna(DgvFornecedores, "Codigo_Manual", "Código", 80)
                AddColuna(DgvFornecedores, "Nome", "Fornecedor", 100).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

            Case DgvFornecedorDocumentos.Name
                AddColuna(DgvFornecedorDocumentos, "Codigo_Auto", "Id", 50, False)
                AddColuna(DgvFornecedorDocumentos, "Tipo_Doc", "Tipo", 50, False)
                AddColuna(DgvFornecedorDocumentos, "Codigo", "Código", 100)
                AddColuna(DgvFornecedorDocumentos, "CodDocFor", "Doc. Fornecedor", 100)
                AddColuna(DgvFornecedorDocumentos, "DataDocFor", "Data Doc.", 80, True, "d")
                AddColuna(DgvFornecedorDocumentos, "Cod_Cliente", "Cód. Fornecedor", 80)
                AddColuna(DgvFornecedorDocumentos, "Nome_Cliente", "Fornecedor", 100).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                AddColuna(DgvFornecedorDocumentos, "DataEmissao", "Data", 80, True, "d")
                AddColuna(DgvFornecedorDocumentos, "GrandTotal", "Total", 90, True, "C2")
                ' DgvFornecedorDocumentos_SelectionChanged sums VPendente over the selected rows
                ' to get the documents' share of the debt.
                AddColuna(DgvFornecedorDocumentos, "VPendente", "Pendente", 90, True, "C2")

            Case DgvPagamentoDocumentos.Name
                ' Without a type, the grid keeps no columns, because they were already cleared
                ' above.
                If IsNothing(parameters) OrElse Not parameters.ContainsKey("type") Then Return
                ' A type other than "create" or "detail" also leaves the grid without columns.
                Select Case CStr(parameters("type"))
                    Case "create"
                        AddColuna(DgvPagamentoDocumentos, "Codigo_Auto", "Id", 50, False)
                        AddColuna(DgvPagamentoDocumentos, "Tipo_Doc", "Tipo", 50, False)
                        ' The value and VAT columns are hidden but kept, so their values stay in
                        ' the grid rows.
                        AddColuna(DgvPagamentoDocumentos, "ValorTotal", "Valor", 80, False, "C2")
                        AddColuna(DgvPagamentoDocumentos, "ValorIva", "IVA", 80, False, "C2")
                        AddColuna(DgvPagamentoDocumentos, "Codigo", "Código", 100).ReadOnly = True
                        AddColuna(DgvPagamentoDocumentos, "CodDocFor", "Doc. Fornecedor", 100).ReadOnly = True
                        AddColuna(DgvPagamentoDocumentos, "DataDocFor", "Data Doc.", 80, True, "d").ReadOnly = True
                        AddColuna(DgvPagamentoDocumentos, "DataEmissao", "Data", 80, True, "d").ReadOnly = True
                        AddColuna(DgvPagamentoDocumentos, "GrandTotal", "Total", 90, True, "C2").ReadOnly = True
                        AddColuna(DgvPagamentoDocumentos, "VPendente", "Pendente", 90, True, "C2").ReadOnly = True
                        AddColuna(DgvPagamentoDocumentos, "VPagar", "A Pagar", 90, True, "C2").ReadOnly = True
                        ' In create mode, VDesconto and Pagamento are the only visible columns
                        ' left editable; every other visible column is set read-only.
                        AddColuna(DgvPagamentoDocumentos, "VDesconto", "Desconto", 90, True, "C2")
                        AddColuna(DgvPagamentoDocumentos, "Pagamento", "Pagamento", 90, True, "C2")
                    Case "detail"
                        AddColuna(DgvPagamentoDocumentos, "Codigo_Auto", "Id", 50, False)
                        AddColuna(DgvPagamentoDocumentos, "Codigo", "Código", 50, False)
                        AddColuna(DgvPagamentoDocumentos, "Cod_Recibo", "Documento", 100).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                        AddColuna(DgvPagamentoDocumentos, "CodDocFor", "Doc. Fornecedor", 100)
                        AddColuna(DgvPagamentoDocumentos, "DataDocFor", "Data Doc.", 80, True, "d")
                        AddColuna(DgvPagamentoDocumentos, "Data_Pagamento", "Data", 80, True, "d")
                        AddColuna(DgvPagamentoDocumentos, "Valor_Recibo", "Valor", 90, True, "C2")
                        AddColuna(DgvPagamentoDocumentos, "VPendente", "Pendente", 90, True, "C2")
                        AddColuna(DgvPagamentoDocumentos, "VDesconto", "Desconto", 90, True, "C2")
                        AddColuna(DgvPagamentoDocumentos, "VPago", "Pago", 90, True, "C2")
                        AddColuna(DgvPagamentoDocumentos, "VRemanescente", "Remanescente", 90, True, "C2")
                        ' Detail mode makes every column read-only, hidden ones included, so a
                        ' stored payment cannot be edited in the grid.
                        For Each coluna As DataGridViewColumn In DgvPagamentoDocumentos.Columns
                            coluna.ReadOnly = True
                        Next
                End Select
        End Select
    End Sub

    ''' <summary>Adds a text column whose name and data property are Nome.</summary>
    Private Shared Function AddColuna(ByVal grelha As DataGridView, ByVal Nome As String, ByVal Titulo As String, ByVal Largura As Integer,
                                      Optional ByVal Visivel As Boolean = True, Optional ByVal Formato As String = Nothing) As DataGridViewTextBoxColumn
        ' Using Nome as both Name and DataPropertyName lets the column fill from the bound data
        ' field of that name and be read back as Cells(Nome).
        Dim coluna As New DataGridViewTextBoxColumn With {.Name = Nome, .DataPropertyName = Nome, .HeaderText = Titulo, .Width = Largura, .Visible = Visivel}
        If Formato IsNot Nothing Then
            coluna.DefaultCellStyle.Format = Formato
            ' Only currency columns are right-aligned; date columns with "d" keep the default
            ' alignment.
            If Formato = "C2" Then coluna.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        End If
        grelha.Columns.Add(coluna)
        ' The column is returned so that callers can set ReadOnly, SortMode or AutoSizeMode on it
        ' in the same statement.
        Return coluna
    End Function

End Class
