' Builds the column layout of the form's grids and sets the display bindings of one bank combo
' box, choosing the layout by the Name of the control passed in. Every grid column is a text box
' column bound by DataPropertyName, so the fields of whatever data is later bound must carry those
' exact names or the cells stay empty. Each column also gets a Name, and other code can find cells
' by that Name whatever the column order. The payment-documents grid has two layouts, "create" and
' "detail", picked through the optional parameters dictionary. Calling again on the same grid
' rebuilds its columns from scratch rather than appending duplicates.
Partial Public Class Pagamentos_Automaticos_ClientesNew
    Inherits DevComponents.DotNetBar.Office2007Form

    ''' <summary>
    ''' The control is typed as Object and its Name is read late-bound, so any control with a Name
    ''' property can be passed. Parameters only matter for DgvPagamentoDocumentos; the other
    ''' branches ignore it, so passing Nothing is fine for them.
    ''' </summary>
    Private Sub LoadControlStruct(control As Object, Optional parameters As Dictionary(Of String, Object) = Nothing)

        ' One variable is reused for every column: each Columns.Add keeps the instance just
        ' configured, and the next New replaces the variable, so every grid column is its own
        ' object and later edits never touch an earlier column.
        Dim column As DataGridViewTextBoxColumn = Nothing
        ' Existing columns are cleared before the Select so each branch starts from an empty grid.
        ' Controls that are not DataGridView instances, or grids with no columns yet, skip this
        ' step. The clearing happens for any grid, even one whose name matches no branch or whose
        ' branch exits early.
        If TypeOf control Is DataGridView AndAlso (CType(control, DataGridView).ColumnCount > 0) Then
            CType(control, DataGridView).Columns.Clear()
        End If
        ' Branches compare against the Name of the form's own controls, so the control passed must
        ' be one of them (or share its name). A name that matches no Case falls through with
        ' nothing configured, since there is no Case Else.
        Select Case control.Name

            ' Value and display both use the Nome property, so SelectedValue equals the shown
            ' text, and the bound items must expose a Nome member for either to work.
            Case CmbPagamentoDocumentoBanco.Name
                CmbPagamentoDocumentoBanco.ValueMember = "Nome"
                CmbPagamentoDocumentoBanco.DisplayMember = "Nome"

            ' The year and month filter combos are matched here but given no settings, so passing
            ' them has the same effect as passing a control that matches no branch.
            Case CmbPagamentosAnosFilter.Name, CmbPagamentosMesesFilter.Name

            ' Payments list: nine columns, the first two hidden, so each row keeps its key and
            ' type without showing them; the fill column for the client name absorbs spare width.
            Case DgvPagamentos.Name
                ' The hidden Codigo_Auto column keeps the record key in every row, so a selected
                ' row can be traced back to its record without the user seeing the id.
                column = New DataGridViewTextBoxColumn()
                column.DataPropertyName = "Codigo_Auto"
                column.HeaderText = "Id"
                column.Name = "Codigo_Auto"
                column.Width = 50
                column.Visible = False
                DgvPagamentos.Columns.Add(column)

                column = New DataGridViewTextBoxColumn()
                column.DataPropertyName = "Tipo"
                column.HeaderText = "Tipo"
                column.Name = "Tipo"
                column.Width = 50
                column.Visible = False
                DgvPagamentos.Columns.Add(column)

                column = New DataGridViewTextBoxColumn()
                column.DataPropertyName = "Codigo"
                column.HeaderText = "Código"
                column.Name = "Codigo"
                column.Width = 100
                column.Visible = True
                ' Programmatic sort mode means a header click does not reorder the rows on its
                ' own; sorting on this column happens only when code calls the grid's Sort for it.
                column.SortMode = DataGridViewColumnSortMode.Programmatic
                DgvPagamentos.Columns.Add(column)


                column = New DataGridViewTextBoxColumn()
                column.DataPropertyName = "Cod_Cliente"
                column.HeaderText = "Cód. Cliente"
                column.Name = "Cod_Cliente"
                column.Width = 100
                column.Visible = True

                DgvPagamentos.Columns.Add(column)

                column = New DataGridViewTextBoxColumn()
                column.DataPropertyName = "Nome_Cliente"
                column.HeaderText = "Cliente"
                column.Name = "Nome_Cliente"
                column.Width = 100
                ' With Fill, the grid resizes this column to take whatever width the other columns
                ' leave, so the Width of 100 is only a starting value and is recomputed on resize.
                column.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                column.Visible = True
                DgvPagamentos.Columns.Add(column)

                column = New DataGridViewTextBoxColumn()
                column.DataPropertyName = "Data_Emissao"
                column.HeaderText = "Emissão"
                column.Name = "Data_Emissao"
                column.Width = 100
                column.Visible = True
                ' The "d" format is the current culture's short date, and it only takes effect
                ' when the bound value is a date; text values are shown as they are.
                column.DefaultCellStyle.Format = "d"
                DgvPagamentos.Columns.Add(column)

                column = New DataGridViewTextBoxColumn()
                column.DataPropertyName = "Desconto"
                column.HeaderText = "Desconto"
                column.Name = "Desconto"
                column.Width = 100
                column.Visible = True
                ' "C2" shows the value as currency in the current culture with two decimals, e.g.
                ' 12.5 gets the culture's currency symbol and becomes 12.50; like all format
                ' strings it applies only to numeric values, not to text.
                column.DefaultCellStyle.Format = "C2"
                column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                column.DefaultCellStyle.Font = New Font(DgvPagamentoDocumentos.Font, FontStyle.Bold)
                column.DefaultCellStyle.ForeColor = Color.DarkGray
                DgvPagamentos.Columns.Add(column)


                column = New DataGridViewTextBoxColumn()
                column.DataPropertyName = "GrandTotal"
                column.HeaderText = "Total"
                column.Name = "GrandTotal"
                column.Width = 100
                column.Visible = True
                column.DefaultCellStyle.Format = "C2"
                column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                column.DefaultCellStyle.Font = New Font(DgvPagamentoDocumentos.Font, FontStyle.Bold)
                column.DefaultCellStyle.ForeColor = Color.DarkBlue
                DgvPagamentos.Columns.Add(column)


                ' The status column is narrow and centred, so it suits short values; its bold font
                ' marks it out next to the amount columns.
                column = New DataGridViewTextBoxColumn()
                column.DataPropertyName = "PaymentStatus"
                column.HeaderText = "Estado"
                column.Name = "PaymentStatus"
                column.Width = 50
                column.Visible = True
                column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                column.DefaultCellStyle.Font = New Font(DgvPagamentoDocumentos.Font, FontStyle.Bold)
                DgvPagamentos.Columns.Add(column)

            ' Clients list: three columns, where the hidden Codigo holds the key and Codigo_Manual
            ' is what the user sees under "Código"; the two differ, so code looking up a client
            ' must read the hidden one.
            Case DgvClientes.Name
                column = New DataGridViewTextBoxColumn()
                column.DataPropertyName = "Codigo"
                column.HeaderText = "Id"
                column.Name = "Codigo"
                column.Width = 50
                column.Visible = False
                DgvClientes.Columns.Add(column)

                column = New DataGridViewTextBoxColumn()
                column.DataPropertyName = "Codigo_Manual"
                column.HeaderText = "Código"
                column.Name = "Codigo_Manual"
                column.Width = 100
                column.Visible = True
                DgvClientes.Columns.Add(column)

                column = New DataGridViewTextBoxColumn()
                column.DataPropertyName = "Nome_Cliente"
                column.HeaderText = "Cliente"
                column.Name = "Nome_Cliente"
                column.Width = 200
                column.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                column.Visible = True
                DgvClientes.Columns.Add(column)

            ' Documents of a client: hidden key and document type, then the document code, client,
            ' issue date, total and outstanding amount, the last two as currency.
            Case DgvClienteDocumentos.Name
                column = New DataGridViewTextBoxColumn()
                column.DataPropertyName = "Codigo_Auto"
                column.HeaderText = "Id"
                column.Name = "Codigo_Auto"
                column.Width = 50
                column.Visible = False
                DgvClienteDocumentos.Columns.Add(column)

                column = New DataGridViewTextBoxColumn()
                column.DataPropertyName = "Tipo_Doc"
                column.HeaderText = "Tipo_Doc"
                column.Name = "Tipo_Doc"
                column.Width = 50
                column.Visible = False
                DgvClienteDocumentos.Columns.Add(column)

                column = New DataGridViewTextBoxColumn()
                column.DataPropertyName = "Codigo"
                column.HeaderText = "Documento"
                column.Name = "Codigo"
                column.Width = 90
                column.Visible = True
                DgvClienteDocumentos.Columns.Add(column)

                column = New DataGridViewTextBoxColumn()
                column.DataPropertyName = "Cod_Cliente"
                column.HeaderText = "Código"
                column.Name = "Cod_Cliente"
                column.Width = 80
                column.Visible = True
                DgvClienteDocumentos.Columns.Add(column)


                column = New DataGridViewTextBoxColumn()
                column.DataPropertyName = "Nome_Cliente"
                column.HeaderText = "Cliente"
                column.Name = "Nome_Cliente"
                column.Width = 100
                column.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                column.Visible = True
                DgvClienteDocumentos.Columns.Add(column)

                column = New DataGridViewTextBoxColumn()
                column.DataPropertyName = "DataEmissao"
                column.HeaderText = "Emissão"
                column.Name = "DataEmissao"
                column.Width = 80
                column.Visible = True
                column.DefaultCellStyle.Format = "d"
                DgvClienteDocumentos.Columns.Add(column)

                column = New DataGridViewTextBoxColumn()
                column.DataPropertyName = "GrandTotal"
                column.HeaderText = "Total"
                column.Name = "GrandTotal"
                column.Width = 80
                column.Visible = True
                column.DefaultCellStyle.Format = "C2"
                column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                column.DefaultCellStyle.Font = New Font(DgvClienteDocumentos.Font, FontStyle.Bold)
                column.DefaultCellStyle.ForeColor = Color.DarkBlue
                DgvClienteDocumentos.Columns.Add(column)


                ' The outstanding amount is bound to VPendente and shown in dark red as "Dívida";
                ' the same field name is reused, with other headers, in the payment-documents
                ' layouts below.
                column = New DataGridViewTextBoxColumn()
                column.DataPropertyName = "VPendente"
                column.HeaderText = "Dívida"
                column.Name = "VPendente"
                column.Width = 80
                column.Visible = True
                column.DefaultCellStyle.Format = "C2"
                column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                column.DefaultCellStyle.Font = New Font(DgvClienteDocumentos.Font, FontStyle.Bold)
                column.DefaultCellStyle.ForeColor = Color.DarkRed
                DgvClienteDocumentos.Columns.Add(column)

            ' Without a parameters dictionary, or with an empty one, the method leaves here; the
            ' grid was already cleared above, so it ends with no columns at all. The same holds
            ' when the dictionary lacks a "type" key or its value is neither "create" nor
            ' "detail".
            Case DgvPagamentoDocumentos.Name
                If IsNothing(parameters) OrElse parameters.Count <= 0 Then Exit Sub
                If parameters.Keys.Contains("type") Then
                    Select Case parameters("type")
                        ' The "create" layout lists documents to be paid: four hidden columns,
                        ' four read-only bound columns, and two unbound editable ones (VDesconto
                        ' and Pagamento), which are the only cells the user can type into. Every
                        ' column here is NotSortable, so a header click never reorders rows while
                        ' amounts are being entered.
                        Case "create"
                            column = New DataGridViewTextBoxColumn()
                            column.DataPropertyName = "Codigo_Auto"
                            column.HeaderText = "Id"
                            column.Name = "Codigo_Auto"
                            column.Width = 50
                            column.Visible = False
                            column.ReadOnly = True
                            DgvPagamentoDocumentos.Columns.Add(column)

                            column = New DataGridViewTextBoxColumn()
                            column.DataPropertyName = "Tipo_Doc"
                            column.HeaderText = "Tipo_Doc"
                            column.Name = "Tipo_Doc"
                            column.Width = 50
                            column.Visible = False
                            column.ReadOnly = True
                            DgvPagamentoDocumentos.Columns.Add(column)

                            ' ValorTotal and ValorIva are hidden but bound, so each row still
                            ' carries the document's total and tax value for code that reads them
                            ' by column name.
                            column = New DataGridViewTextBoxColumn()
                            column.DataPropertyName = "ValorTotal"
                            column.HeaderText = "ValorTotal"
                            column.Name = "ValorTotal"
                            column.Width = 50
                            column.Visible = False
                            column.ReadOnly = True
                            column.DefaultCellStyle.Format = "C2"
                            DgvPagamentoDocumentos.Columns.Add(column)

                            column = New DataGridViewTextBoxColumn()
                            column.DataPropertyName = "ValorIva"
                            column.HeaderText = "ValorIva"
                            column.Name = "ValorIva"
                            column.Width = 50
                            column.Visible = False
                            column.ReadOnly = True
                            column.DefaultCellStyle.Format = "C2"
                            DgvPagamentoDocumentos.Columns.Add(column)

                            column = New DataGridViewTextBoxColumn()
                            column.DataPropertyName = "Codigo"
                            column.HeaderText = "Documento"
                            column.Name = "Codigo"
                            column.Width = 200
                            column.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                            column.Visible = True
                            column.ReadOnly = True
                            column.SortMode = DataGridViewColumnSortMode.NotSortable
                            DgvPagamentoDocumentos.Columns.Add(column)

                            column = New DataGridViewTextBoxColumn()
                            column.DataPropertyName = "DataEmissao"
                            column.HeaderText = "Emissão"
                            column.Name = "DataEmissao"
                            column.Width = 100
                            column.Visible = True
                            column.ReadOnly = True
                            column.DefaultCellStyle.Format = "d"
                            column.SortMode = DataGridViewColumnSortMode.NotSortable
                            DgvPagamentoDocumentos.Columns.Add(column)

                            column = New DataGridViewTextBoxColumn()
                            column.DataPropertyName = "GrandTotal"
                            column.HeaderText = "Valor"
                            column.Name = "GrandTotal"
                            column.Width = 100
                            column.Visible = True
                            column.ReadOnly = True
                            column.DefaultCellStyle.Format = "C2"
                            column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                            column.DefaultCellStyle.Font = New Font(DgvPagamentoDocumentos.Font, FontStyle.Bold)
                            column.DefaultCellStyle.ForeColor = Color.DarkBlue
                            column.SortMode = DataGridViewColumnSortMode.NotSortable
                            DgvPagamentoDocumentos.Columns.Add(column)

                            column = New DataGridViewTextBoxColumn()
                            column.DataPropertyName = "VPendente"
                            column.HeaderText = "Pendente"
                            column.Name = "VPendente"
                            column.Width = 100
                            column.Visible = True
                            column.ReadOnly = True
                            column.DefaultCellStyle.Format = "C2"
                            column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                            column.DefaultCellStyle.Font = New Font(DgvPagamentoDocumentos.Font, FontStyle.Bold)
                            column.DefaultCellStyle.ForeColor = Color.DarkSlateGray
                            column.SortMode = DataGridViewColumnSortMode.NotSortable
                            DgvPagamentoDocumentos.Columns.Add(column)

                            ' VPagar is bound to the same VPendente field as the column before it,
                            ' so it starts out showing the full pending amount under "A Pagar".
                            ' Its own Name lets code address it apart from VPendente, and being
                            ' read-only, it changes only through the data or through code.
                            column = New DataGridViewTextBoxColumn()
                            column.DataPropertyName = "VPendente"
                            column.HeaderText = "A Pagar"
                            column.Name = "VPagar"
                            column.Width = 100
                            column.Visible = True
                            column.ReadOnly = True
                            column.DefaultCellStyle.Format = "C2"
                            column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                            column.DefaultCellStyle.Font = New Font(DgvPagamentoDocumentos.Font, FontStyle.Bold)
                            column.DefaultCellStyle.ForeColor = Color.DarkRed
                            column.SortMode = DataGridViewColumnSortMode.NotSortable
                            DgvPagamentoDocumentos.Columns.Add(column)

                            ' DataPropertyName is Nothing, so this is an unbound column: its cells
                            ' start empty and whatever the user types is neither loaded from nor
                            ' written back to the data source, so code must read it by the name
                            ' VDesconto. MaxInputLength caps typing at 10 characters, and the C2
                            ' format shows as currency only when the cell holds a number rather
                            ' than text.
                            column = New DataGridViewTextBoxColumn()
                            column.DataPropertyName = Nothing
                            column.HeaderText = "Desconto"
                            column.Name = "VDesconto"
                            column.Width = 100
                            column.Visible = True
                            column.ReadOnly = False
                            column.MaxInputLength = 10
                            column.DefaultCellStyle.Format = "C2"
                            column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                            column.DefaultCellStyle.Font = New Font(DgvPagamentoDocumentos.Font, FontStyle.Bold)
                            column.DefaultCellStyle.ForeColor = Color.DarkGray
                            ' Bold header text marks the two columns the user can edit; the
                            ' read-only columns keep the default header style.
                            column.HeaderCell.Style.Font = New Font(DgvPagamentoDocumentos.Font, FontStyle.Bold)
                            column.SortMode = DataGridViewColumnSortMode.NotSortable
                            DgvPagamentoDocumentos.Columns.Add(column)

                            ' Pagamento follows the same rules as VDesconto: unbound, editable,
                            ' limited to 10 typed characters, and read by name. A value typed here
                            ' lives only in the grid until code copies it elsewhere.
                            column = New DataGridViewTextBoxColumn()
                            column.DataPropertyName = Nothing
                            column.HeaderText = "Pagamento"
                            column.Name = "Pagamento"
                            column.Width = 100
                            column.Visible = True
                            column.ReadOnly = False
                            column.MaxInputLength = 10
                            column.DefaultCellStyle.Format = "C2"
                            column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                            column.DefaultCellStyle.Font = New Font(DgvPagamentoDocumentos.Font, FontStyle.Bold)
                            column.DefaultCellStyle.ForeColor = Color.DarkGreen
                            column.HeaderCell.Style.Font = New Font(DgvPagamentoDocumentos.Font, FontStyle.Bold)
                            column.SortMode = DataGridViewColumnSortMode.NotSortable
                            DgvPagamentoDocumentos.Columns.Add(column)
                        ' The "detail" layout shows what was recorded for a receipt: every column
                        ' is read-only, and the values come from receipt fields such as
                        ' Cod_Recibo, Data_Pagamento and Valor_Recibo instead of document fields.
                        ' Apart from Cod_Recibo, the columns keep the default sort mode, so header
                        ' clicks sort them, unlike in "create".
                        Case "detail"
                            column = New DataGridViewTextBoxColumn()
                            column.DataPropertyName = "Codigo_Auto"
                            column.HeaderText = "Id"
                            column.Name = "Codigo_Auto"
                            column.Width = 50
                            column.Visible = False
                            column.ReadOnly = True
                            DgvPagamentoDocumentos.Columns.Add(column)

                            ' Here the hidden Codigo column has the header "CodigoCB", but code
                            ' that looks it up by Name still uses "Codigo", the same Name as the
                            ' document code column in other layouts.
                            column = New DataGridViewTextBoxColumn()
                            column.DataPropertyName = "Codigo"
                            column.HeaderText = "CodigoCB"
                            column.Name = "Codigo"
                            column.Width = 50
                            column.Visible = False
                            column.ReadOnly = True
                            DgvPagamentoDocumentos.Columns.Add(column)

                            column = New DataGridViewTextBoxColumn()
                            column.DataPropertyName = "Cod_Recibo"
                            column.HeaderText = "Documento"
                            column.Name = "Cod_Recibo"
                            column.Width = 200
                            column.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                            column.Visible = True
                            column.ReadOnly = True
                            column.SortMode = DataGridViewColumnSortMode.NotSortable
                            DgvPagamentoDocumentos.Columns.Add(column)

                            ' The payment date is shown under the header "Emissão", the same
                            ' header the other layouts use for the issue date, so the shown label
                            ' does not tell which date field is behind it.
                            column = New DataGridViewTextBoxColumn()
                            column.DataPropertyName = "Data_Pagamento"
                            column.HeaderText = "Emissão"
                            column.Name = "Data_Pagamento"
                            column.Width = 100
                            column.Visible = True
                            column.ReadOnly = True
                            column.DefaultCellStyle.Format = "d"
                            DgvPagamentoDocumentos.Columns.Add(column)

                            column = New DataGridViewTextBoxColumn()
                            column.DataPropertyName = "Valor_Recibo"
                            column.HeaderText = "Valor"
                            column.Name = "Valor_Recibo"
                            column.Width = 125
                            column.Visible = True
                            column.ReadOnly = True
                            column.DefaultCellStyle.Format = "C2"
                            column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                            column.DefaultCellStyle.Font = New Font(DgvPagamentoDocumentos.Font, FontStyle.Bold)
                            column.DefaultCellStyle.ForeColor = Color.DarkBlue
                            DgvPagamentoDocumentos.Columns.Add(column)

                            column = New DataGridViewTextBoxColumn()
                            column.DataPropertyName = "VPendente"
                            column.HeaderText = "Pendente"
                            column.Name = "VPendente"
                            column.Width = 125
                            column.Visible = True
                            column.ReadOnly = True
                            column.DefaultCellStyle.Format = "C2"
                            column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                            column.DefaultCellStyle.Font = New Font(DgvPagamentoDocumentos.Font, FontStyle.Bold)
                            column.DefaultCellStyle.ForeColor = Color.DarkSlateGray
                            DgvPagamentoDocumentos.Columns.Add(column)

                            ' In this layout VDesconto is bound to a VDesconto field and
                            ' read-only, whereas in "create" a column with the same Name is
                            ' unbound and editable, so code reading cells by that name gets stored
                            ' values here and typed values there.
                            column = New DataGridViewTextBoxColumn()
                            column.DataPropertyName = "VDesconto"
                            column.HeaderText = "Desconto"
                            column.Name = "VDesconto"
                            column.Width = 100
                            column.Visible = True
                            column.ReadOnly = True
                            column.DefaultCellStyle.Format = "C2"
                            column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                            column.DefaultCellStyle.Font = New Font(DgvPagamentoDocumentos.Font, FontStyle.Bold)
                            column.DefaultCellStyle.ForeColor = Color.DarkGray
                            DgvPagamentoDocumentos.Columns.Add(column)

                            ' VPago and VRemanescente exist only in this layout; code that reads
                            ' them by name must check which layout the grid currently has, because
                            ' in "create" those columns are absent.
                            column = New DataGridViewTextBoxColumn()
                            column.DataPropertyName = "VPago"
                            column.HeaderText = "Pago"
                            column.Name = "VPago"
                            column.Width = 125
                            column.Visible = True
                            column.ReadOnly = True
                            column.DefaultCellStyle.Format = "C2"
                            column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                            column.DefaultCellStyle.Font = New Font(DgvPagamentoDocumentos.Font, FontStyle.Bold)
                            column.DefaultCellStyle.ForeColor = Color.DarkGreen
                            DgvPagamentoDocumentos.Columns.Add(column)

                            column = New DataGridViewTextBoxColumn()
                            column.DataPropertyName = "VRemanescente"
                            column.HeaderText = "Remanescente"
                            column.Name = "VRemanescente"
                            column.Width = 125
                            column.Visible = True
                            column.ReadOnly = True
                            column.DefaultCellStyle.Format = "C2"
                            column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                            column.DefaultCellStyle.Font = New Font(DgvPagamentoDocumentos.Font, FontStyle.Bold)
                            column.DefaultCellStyle.ForeColor = Color.DarkGray
                            DgvPagamentoDocumentos.Columns.Add(column)
                    End Select
                End If
        End Select


    End Sub

End Class
