''' <summary>
''' Runs a two-step form that turns pending product requests into order lines grouped by supplier.
''' Load fills the grid with one row per request and gives each row a supplier combo built from that
''' product's supplier list. Once the form has been shown, any edit recomputes the row's price,
''' total and colour. The first Submit press collects checked rows with a positive quantity, groups
''' them by supplier, sorts the suppliers by name and shows them as a tree; the second press closes
''' the form. Cancel either steps back to the selection panel or closes the form with ProductAsk
''' emptied, so ProductAsk is the form's output.
''' </summary>
Public Class FrmStockAsk

#Region " Attributes "

    ''' <summary>
    ''' Keyed by product ID. Each array's indices 0–8 and 10–11 fill grid cells, index 12 is a
    ''' List(Of Long) that becomes the stock-body ID text, and BuildTree reads indices 1 and 2 as
    ''' product code and description.
    ''' </summary>
    Private _productRequests As Dictionary(Of Long, Object()) = Nothing
    ''' <summary>
    ''' Per product, supplier arrays keyed by order: index 2 is the supplier ID, 3 the code, 4 the
    ''' name, 5 the supplier's product reference, 6 the email and 7 the price.
    ''' </summary>
    Private _productSuppliers As Dictionary(Of Long, Dictionary(Of Short, Object())) 'Dictionary<ProductID, Dictionary<Order, SuppliersData>
    ''' <summary>
    ''' Holds the result, keyed by supplier ID, then by line number from 0, then by field name. It
    ''' stays Nothing until BuildTree runs or Cancel empties it.
    ''' </summary>
    Private _productAsk As Dictionary(Of Long, Dictionary(Of Short, Dictionary(Of [String], Object))) = Nothing
    ''' <summary>
    ''' False while Load writes cells, so those writes do not trigger the row recalculation.
    ''' </summary>
    Private _isLoaded As Boolean = False
    ''' <summary>
    ''' One regular-weight font shared by every product node; it is created lazily and disposed with
    ''' the form.
    ''' </summary>
    Private _productFont As Font = Nothing

#End Region

#Region " Construtores "

    ''' <summary>
    ''' The dictionaries are only stored here, because the grid cannot be filled until Load runs.
    ''' </summary>
    Public Sub New(ByRef parent As Form, ByVal productRequests As Dictionary(Of Long, Object()), ByVal productSuppliers As Dictionary(Of Long, Dictionary(Of Short, Object())))

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me._productRequests = productRequests
        Me._productSuppliers = productSuppliers

    End Sub

#End Region

#Region " Properties "

    Public Property ProductAsk() As Dictionary(Of Long, Dictionary(Of Short, Dictionary(Of [String], Object)))
        Get
            Return Me._productAsk
        End Get
        Set(ByVal value As Dictionary(Of Long, Dictionary(Of Short, Dictionary(Of [String], Object))))
            Me._productAsk = value
        End Set
    End Property

#End Region

#Region " Methods "

    Private Sub FrmStockAsk_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Dim _visibleIndex As Integer = 0

        For Each obj As Object In Me._productRequests.Values

            ' The cell at index 9 is the supplier combo, left empty here and given its data source
            ' and value below.
            Me.DgvStockAsk.Rows.Add(obj(0), _
                                    obj(1), _
                                    obj(2), _
                                    obj(3), _
                                    obj(4), _
                                    obj(5), _
                                    obj(6), _
                                    obj(7), _
                                    obj(8), _
                                    Nothing, _
                                    obj(10), _
                                    obj(11), _
                                    String.Join(";", CType(obj(12), List(Of Long))))

            'Load Datasource 
            Dim arr As DataGridViewComboBoxCell = DirectCast(Me.DgvStockAsk.Rows(_visibleIndex).Cells("ColSupplier"), DataGridViewComboBoxCell)
            ' Keys holds supplier IDs and Values holds supplier names, so the combo shows names
            ' but its cell value is the ID that the later lookups compare against.
            Dim dt As New System.Data.DataTable
            dt.Columns.Add("Keys")
            dt.Columns.Add("Values")

            For Each supplierData As Object() In Me._productSuppliers(CType(obj(0), Long)).Values

                dt.Rows.Add(supplierData(2), supplierData(4))

            Next

            arr.DataSource = dt
            arr.DisplayMember = "Values"
            arr.ValueMember = "Keys"


            ' Preselects the product's first supplier, taken in the supplier dictionary's
            ' enumeration order. It is set as a string because the DataTable columns were added
            ' without a type.
            Me.DgvStockAsk.Rows(_visibleIndex).Cells("ColSupplier").Value = Me._productSuppliers(CType(obj(0), Long)).Values(0)(2).ToString()

            ' Every row starts checked, so BuildTree includes it unless the user unticks it or its
            ' quantity is not positive.
            CType(Me.DgvStockAsk.Rows(_visibleIndex).Cells("ColAsk"), DataGridViewCheckBoxCell).Value = True

            'Linhas com fornecedor
            Me.DgvStockAsk.Rows(_visibleIndex).Cells("ColQuantity").Style.ForeColor = Color.Blue
            ' Blue is the same colour CellEndEdit uses when the quantity exactly matches the
            ' target, so freshly loaded rows look like normal orders.
            Me.DgvStockAsk.Rows(_visibleIndex).Cells("ColSupplier").Style.ForeColor = Color.Blue

            'Linhas por fornecedor
            If obj(8) < 0 Then
                ' When the value at index 8 is negative, the suggested quantity and total are both
                ' cleared to 0.
                Me.DgvStockAsk.Rows(_visibleIndex).Cells("ColQuantity").Value = 0
                Me.DgvStockAsk.Rows(_visibleIndex).Cells("ColTotal").Value = 0
            End If

            ' The counter tracks the row just added; it works because rows are only appended in
            ' this loop.
            _visibleIndex += 1

        Next

        ' Supplier nodes inherit this bold font, while product nodes override it with
        ' _productFont.
        Me.TrvStockAsk.Font = New Font(Me.TrvStockAsk.Font, FontStyle.Bold)
        Me.TrvStockAsk.ForeColor = Color.LimeGreen

    End Sub

    Private Sub FrmStockAsk_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown

        ' From here on, value changes come from the user, so CellValueChanged starts forwarding to
        ' CellEndEdit.
        Me._isLoaded = True

    End Sub

    Private Sub FrmStockAsk_Disposed(sender As Object, e As EventArgs) Handles MyBase.Disposed

        If Me._productFont IsNot Nothing Then Me._productFont.Dispose()

    End Sub

    Private Sub DgvStockAsk_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles DgvStockAsk.CurrentCellDirtyStateChanged

        ' Commits checkbox and combo changes at once, so CellValueChanged fires on the click
        ' rather than when the cell loses focus.
        Me.DgvStockAsk.CommitEdit(DataGridViewDataErrorContexts.Commit)

    End Sub

    Private Sub DgvStockAsk_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles DgvStockAsk.CellValueChanged

        If Me._isLoaded Then

            ' Reuses the end-edit logic, so changing the supplier or the check state also
            ' recomputes price, total and colour.
            Me.DgvStockAsk_CellEndEdit(sender, e)

        End If

    End Sub

    Private Sub DgvStockAsk_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles DgvStockAsk.CellEndEdit

        If Me.DgvStockAsk.Rows(e.RowIndex).Cells("ColProductID").ValueType.ToString().Trim() <> "" Then

            If Me.DgvStockAsk.Rows(e.RowIndex).Cells("ColSupplier").Value.ToString().Trim() <> "" Then

                ' A blank or non-numeric quantity becomes 0D before the conversions below, so the
                ' CType to Decimal never sees text.
                If Me.DgvStockAsk.Rows(e.RowIndex).Cells("ColQuantity").Value.ToString().Trim() = "" Then

                    Me.DgvStockAsk.Rows(e.RowIndex).Cells("ColQuantity").Value = 0D

                End If

                If Not IsNumeric(Me.DgvStockAsk.Rows(e.RowIndex).Cells("ColQuantity").Value.ToString()) Then

                    Me.DgvStockAsk.Rows(e.RowIndex).Cells("ColQuantity").Value = 0D

                End If

                Dim _productID As Long = CType(Me.DgvStockAsk.Rows(e.RowIndex).Cells("ColProductID").Value, Long)
                Dim _quantity As Decimal = CType(Me.DgvStockAsk.Rows(e.RowIndex).Cells("ColQuantity").Value, Decimal)
                Dim _supplier As Long = CType(Me.DgvStockAsk.Rows(e.RowIndex).Cells("ColSupplier").Value, Long)
                Dim _price As Decimal = 0

                ' Takes the price from the supplier whose ID matches the combo value. If no
                ' supplier matches, the price stays 0 and so does the total.
                For Each supplierData As Object() In Me._productSuppliers(_productID).Values

                    If supplierData(2) = _supplier Then

                        _price = CType(supplierData(7), Decimal)
                        Exit For

                    End If

                Next

                Me.DgvStockAsk.Rows(e.RowIndex).Cells("ColPrice").Value = _price
                ' Rounds to three decimals with midpoints away from zero, e.g. 3 × 0.3335 = 1.0005
                ' becomes 1.001, where banker's rounding would give 1.000.
                Me.DgvStockAsk.Rows(e.RowIndex).Cells("ColTotal").Value = Math.Round(_quantity * _price, 3, MidpointRounding.AwayFromZero)
                ' The colours below compare the quantity with the target: requested + minimum
                ' stock − available − order. For example, 10 + 5 − 8 − 2 gives 5, so a quantity of
                ' 3 is red, 5 is blue and 7 is green. These cell values are compared late-bound as
                ' Object.
                Me.DgvStockAsk.Rows(e.RowIndex).Cells("ColQuantity").Style.ForeColor = Color.Black
                Me.DgvStockAsk.Rows(e.RowIndex).Cells("ColSupplier").Style.ForeColor = Color.Black

                'Testes de cores
                'Nao pedido
                If Me.DgvStockAsk.Rows(e.RowIndex).Cells("ColQuantity").Value = 0 Then

                    ' A quantity of 0 means the product is not ordered, whatever the target is.
                    Me.DgvStockAsk.Rows(e.RowIndex).Cells("ColQuantity").Style.ForeColor = Color.Gray
                    Me.DgvStockAsk.Rows(e.RowIndex).Cells("ColSupplier").Style.ForeColor = Color.Gray

                Else

                    'Pedido Minimo
                    If Me.DgvStockAsk.Rows(e.RowIndex).Cells("ColQuantity").Value < (Me.DgvStockAsk.Rows(e.RowIndex).Cells("ColRequestedQuantity").Value + Me.DgvStockAsk.Rows(e.RowIndex).Cells("ColMinStock").Value - Me.DgvStockAsk.Rows(e.RowIndex).Cells("ColAvailableStock").Value - Me.DgvStockAsk.Rows(e.RowIndex).Cells("ColOrder").Value) Then

                        ' Red means the quantity is below the target.
                        Me.DgvStockAsk.Rows(e.RowIndex).Cells("ColQuantity").Style.ForeColor = Color.Red
                        Me.DgvStockAsk.Rows(e.RowIndex).Cells("ColSupplier").Style.ForeColor = Color.Red

                    Else

                        'Pedido normal
                        If Me.DgvStockAsk.Rows(e.RowIndex).Cells("ColQuantity").Value = (Me.DgvStockAsk.Rows(e.RowIndex).Cells("ColRequestedQuantity").Value + Me.DgvStockAsk.Rows(e.RowIndex).Cells("ColMinStock").Value - Me.DgvStockAsk.Rows(e.RowIndex).Cells("ColAvailableStock").Value - Me.DgvStockAsk.Rows(e.RowIndex).Cells("ColOrder").Value) Then

                            ' Blue means the quantity equals the target exactly.
                            Me.DgvStockAsk.Rows(e.RowIndex).Cells("ColQuantity").Style.ForeColor = Color.Blue
                            Me.DgvStockAsk.Rows(e.RowIndex).Cells("ColSupplier").Style.ForeColor = Color.Blue

                        Else

                            'Pedido maximo
                            If Me.DgvStockAsk.Rows(e.RowIndex).Cells("ColQuantity").Value > (Me.DgvStockAsk.Rows(e.RowIndex).Cells("ColRequestedQuantity").Value + Me.DgvStockAsk.Rows(e.RowIndex).Cells("ColMinStock").Value - Me.DgvStockAsk.Rows(e.RowIndex).Cells("ColAvailableStock").Value - Me.DgvStockAsk.Rows(e.RowIndex).Cells("ColOrder").Value) Then

                                ' Green means the quantity is above the target.
                                Me.DgvStockAsk.Rows(e.RowIndex).Cells("ColQuantity").Style.ForeColor = Color.Green
                                Me.DgvStockAsk.Rows(e.RowIndex).Cells("ColSupplier").Style.ForeColor = Color.Green

                            End If

                        End If

                    End If

                End If

            End If

        End If

    End Sub

    Private Sub BtnCancel_Click(sender As Object, e As EventArgs) Handles BtnCancel.Click

        If Me.PnlSelect.Visible Then

            ' Leaving from the first step sets the output to an empty dictionary rather than
            ' Nothing, and discards any earlier BuildTree result.
            Me._productAsk = New Dictionary(Of Long, Dictionary(Of Short, Dictionary(Of [String], Object)))
            Me.Close()

        Else

            ' On the confirmation step, Cancel acts as Back: it restores the step-one captions and
            ' panel, and makes Cancel close the form again.
            Me.BtnCancel.Text = "Cancelar"
            Me.BtnSubmit.Text = "Seguinte >>"
            Me.PnlSubmit.Visible = False
            Me.PnlSelect.Visible = True
            Me.BtnCancel.DialogResult = Windows.Forms.DialogResult.Cancel
            Me.BtnSubmit.DialogResult = Windows.Forms.DialogResult.None

        End If

    End Sub

    Private Sub BtnSubmit_Click(sender As Object, e As EventArgs) Handles BtnSubmit.Click

        If Me.PnlSelect.Visible Then

            Me.BtnCancel.Text = "<< Anterior"
            Me.BtnSubmit.Text = "Criar Encomendas"
            Me.PnlSelect.Visible = False
            Me.PnlSubmit.Visible = True
            ' Swapping the DialogResults stops Back from closing the form, and makes the next
            ' Submit press report OK.
            Me.BtnCancel.DialogResult = Windows.Forms.DialogResult.None
            Me.BtnSubmit.DialogResult = Windows.Forms.DialogResult.OK
            ' create a treeView
            Me.BuildTree()

        Else

            Me.Close()

        End If

    End Sub

    Private Sub BuildTree()

        'Dictionary<SupplierID, Dictionary<Order, Dictionary<[ProductCode/Quantity/...], Object>>
        Me.TrvStockAsk.Nodes.Clear()
        Dim _result As New Dictionary(Of Long, Dictionary(Of Short, Dictionary(Of [String], Object)))
        Dim _resultOrder As New Dictionary(Of Long, Dictionary(Of Short, Dictionary(Of [String], Object)))

        For Each ask As DataGridViewRow In Me.DgvStockAsk.Rows

            ' Only rows that are checked and have a positive quantity become order lines.
            If ask.Cells("ColAsk").Value And ask.Cells("ColQuantity").Value > 0 Then

                Dim _supplier As Long = CType(ask.Cells("ColSupplier").Value, Long)
                Dim _productID As Long = CType(ask.Cells("ColProductID").Value, Long)

                Dim _price As Decimal = CType(ask.Cells("ColPrice").Value, Decimal)
                Dim _quantity As Decimal = CType(ask.Cells("ColQuantity").Value, Decimal)
                Dim _total As Decimal = CType(ask.Cells("ColTotal").Value, Decimal)
                Dim _stockBodyIDs As String = CType(ask.Cells("ColStockBodyIDs").Value, [String])

                Dim _suplierCode As String = String.Empty
                Dim _supplierName As String = String.Empty
                Dim _supplierEmail As String = String.Empty
                Dim _productCode As String = String.Empty
                Dim _supplierProductReference As String = Nothing
                Dim _productDescription As String = String.Empty

                ' There is no Exit For here, so if several entries share the supplier ID, the last
                ' one supplies the details and overrides the grid price.
                For Each supplierData As Object() In Me._productSuppliers(_productID).Values

                    If _supplier = supplierData(2) Then

                        _suplierCode = CType(supplierData(3), String)
                        _supplierName = CType(supplierData(4), String)
                        _supplierProductReference = CType(supplierData(5), String)
                        _supplierEmail = CType(supplierData(6), String)
                        _price = CType(supplierData(7), Decimal)

                    End If

                Next

                ' The product code and description come from the request data, not from the grid
                ' cells.
                _productCode = CType(Me._productRequests(_productID)(1), String)
                _productDescription = CType(Me._productRequests(_productID)(2), String)

                If Not _result.ContainsKey(_supplier) Then

                    _result.Add(_supplier, New Dictionary(Of Short, Dictionary(Of [String], Object)))

                End If

                ' Each supplier's lines are numbered 0, 1, 2 in grid order from the current count,
                ' so each Count - 1 below addresses the entry just added.
                _result(_supplier).Add(CType(_result(_supplier).Count, Short), New Dictionary(Of [String], Object))
                _result(_supplier)(CType((_result(_supplier).Count - 1), Short)).Add("supplierID", _supplier)
                _result(_supplier)(CType((_result(_supplier).Count - 1), Short)).Add("supplierCode", _suplierCode)
                _result(_supplier)(CType((_result(_supplier).Count - 1), Short)).Add("supplierName", _supplierName)
                _result(_supplier)(CType((_result(_supplier).Count - 1), Short)).Add("supplierEmail", _supplierEmail)
                _result(_supplier)(CType((_result(_supplier).Count - 1), Short)).Add("productID", _productID)
                _result(_supplier)(CType((_result(_supplier).Count - 1), Short)).Add("productCode", _productCode)
                _result(_supplier)(CType((_result(_supplier).Count - 1), Short)).Add("supplierProductReference", _supplierProductReference)
                _result(_supplier)(CType((_result(_supplier).Count - 1), Short)).Add("productDescription", _productDescription)
                _result(_supplier)(CType((_result(_supplier).Count - 1), Short)).Add("price", _price)
                _result(_supplier)(CType((_result(_supplier).Count - 1), Short)).Add("quantity", _quantity)
                _result(_supplier)(CType((_result(_supplier).Count - 1), Short)).Add("total", _total)
                _result(_supplier)(CType((_result(_supplier).Count - 1), Short)).Add("stockBodyIDs", _stockBodyIDs)

            End If

        Next

        ' Maps supplier name to supplier ID so that the names can be sorted. Two suppliers with
        ' the same name make Add throw.
        Dim dc As New Dictionary(Of [String], Long)

        'Criar chaves ordenadas por nome
        For Each data As KeyValuePair(Of Long, Dictionary(Of Short, Dictionary(Of [String], Object))) In _result
            ' Entry 0 always exists, because a supplier is only added to _result together with its
            ' first line.
            dc.Add(CType(data.Value(0)("supplierName"), String), data.Key)
        Next
        Dim list As List(Of [String]) = dc.Keys.ToList()
        ' Default string sort, so suppliers appear in alphabetical order of name.
        list.Sort()
        'Ordenar a partir da chave 
        For Each code As [String] In list

            ' Filling _resultOrder in sorted-name order is what gives both ProductAsk and the tree
            ' their supplier order.
            _resultOrder.Add(dc.Item(code), _result.Item(dc.Item(code)))

        Next
        Me._productAsk = _resultOrder

        Dim _level0Count As Integer = 0

        For Each suppliers As KeyValuePair(Of Long, Dictionary(Of Short, Dictionary(Of [String], Object))) In _resultOrder

            ' Each field is padded and then cut to a fixed width, so the columns line up: code to
            ' 6 characters, name to 75, and email right-aligned to 75, with a missing email shown
            ' as blank.
            Dim _level00 As TreeNode = New TreeNode(suppliers.Value(0)("supplierCode").PadRight(6, " ").Substring(0, 6) & " - " & suppliers.Value(0)("supplierName").PadRight(75, " ").Substring(0, 75) & "                        " & If(IsNothing(suppliers.Value(0)("supplierEmail")), "", suppliers.Value(0)("supplierEmail")).ToString().PadLeft(75, " ").Substring(0, 75))
            _level00.BackColor = Color.FromArgb(48, 48, 48)
            Me.TrvStockAsk.Nodes().Add(_level00)

            For Each products As KeyValuePair(Of Short, Dictionary(Of [String], Object)) In suppliers.Value

                Dim _level0 As TreeNode = New TreeNode

                ' The line number is shown 1-based, e.g. key 0 shows as "1". Text fields are
                ' left-aligned and numbers right-aligned, each cut to its width after padding.
                _level0.Text = CType((products.Key + 1), String).PadRight(4, " ").Substring(0, 4) & " " &
                               products.Value("productCode").ToString.PadRight(30, " ").Substring(0, 30) & " " &
                               If(IsNothing(products.Value("supplierProductReference")), "", products.Value("supplierProductReference")).ToString.PadRight(30, " ").Substring(0, 30) & " " &
                               products.Value("productDescription").ToString.PadRight(60, " ").Substring(0, 60) & " " &
                               products.Value("price").ToString.PadLeft(10, " ").Substring(0, 10) & " " &
                               products.Value("quantity").ToString.PadLeft(10, " ").Substring(0, 10) & "      " &
                               products.Value("total").ToString.PadLeft(10, " ").Substring(0, 10)

                ' Created only once and reused for every node; the Disposed handler frees it.
                If Me._productFont Is Nothing Then Me._productFont = New Font(Me.TrvStockAsk.Font, FontStyle.Regular)
                _level0.NodeFont = Me._productFont
                _level0.ForeColor = Color.Orange
                _level0.Text &= String.Empty
                ' The parent is found by position, which matches because the tree was cleared and
                ' one supplier node is added per outer loop pass.
                Me.TrvStockAsk.Nodes(_level0Count).Nodes.Add(_level0)

            Next
            _level0Count += 1
        Next

    End Sub

#End Region

End Class
