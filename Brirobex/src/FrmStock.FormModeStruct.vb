' Switches the stock form between a list view and a detail view, and builds the columns of its two
' grids. ChangeFormMode stores the chosen mode in _formMode and sets which panels are visible and
' which controls are enabled or read-only. It then calls LoadFormStruct and LoadFormData(False),
' in that order, so the structure is built before data is loaded. LoadFormStruct with init True
' builds the filter controls and the header SuperGrid once. Later calls rebuild only the body
' DataGridView, and only in Detail mode. LoadControlStruct picks the work by the control's Name
' and adds columns whose DataPropertyName ties each one to a source field.
Imports System.ComponentModel
Imports System.Data.SqlClient


Imports Microsoft.Reporting
Imports Microsoft.Reporting.WinForms

Partial Public Class FrmStock
    Inherits System.Windows.Forms.Form

#Region "Declarations"

#End Region

#Region "Methods"

    ''' <summary>
    ''' A formMode other than Master or Detail matches no Case, so no control changes and _formMode
    ''' keeps its old value. LoadFormStruct and LoadFormData(False) still run afterwards, using that
    ''' old mode.
    ''' </summary>
    Private Sub ChangeFormMode(ByVal formMode As FormModeEnum, Optional ByVal parameters As Dictionary(Of String, Object) = Nothing)
        Select Case formMode
            Case FormModeEnum.Master
                ' _formMode must be set before LoadFormStruct runs below, because LoadFormStruct
                ' reads it to decide whether to rebuild the body grid columns.
                Me._formMode = FormModeEnum.Master
                ' Master mode hides the cancel button and shows the list panel with the header
                ' grid and all its filters enabled, so the user can browse and filter records.
                Me.BtnToolbarCancel.Visible = False
                Me.PnlList.Visible = True
                Me.SgcStockHeader.Enabled = True
                Me.LblStockFind.Enabled = True
                Me.CmbStockMaxRowsFilter.Enabled = True
                Me.CmbStockTypeFilter.Enabled = True
                Me._dtpDateBegin.Enabled = True
                Me._dtpDateEnd.Enabled = True

                ' The detail panel is hidden and the body grid disabled. The header text boxes are
                ' read-only here and stay read-only in Detail too, so neither mode lets them be
                ' edited.
                Me.PnlDetail.Visible = False
                Me.TxtStockHeaderCode.ReadOnly = True
                Me.TxtStockHeaderDocCode.ReadOnly = True
                Me.TxtStockHeaderEntityCode.ReadOnly = True
                Me.TxtStockHeaderEntityName.ReadOnly = True
                Me.DgvStockBody.Enabled = False
                Me.TxtStockHeaderCreated.ReadOnly = True
                Me.TxtStockHeaderModified.ReadOnly = True

            Case FormModeEnum.Detail
                ' Detail mode is the reverse of Master: the list and every filter are disabled, so
                ' the selection cannot change while a record is open.
                Me._formMode = FormModeEnum.Detail
                ' The cancel button only appears in Detail mode, which gives the user a way back
                ' to the list.
                Me.BtnToolbarCancel.Visible = True
                Me.PnlList.Visible = False
                Me.SgcStockHeader.Enabled = False
                Me.LblStockFind.Enabled = False
                Me.CmbStockMaxRowsFilter.Enabled = False
                Me.CmbStockTypeFilter.Enabled = False
                Me._dtpDateBegin.Enabled = False
                Me._dtpDateEnd.Enabled = False

                ' Only the body grid becomes editable in Detail. Each header text box stays
                ' read-only, the same as in Master.
                Me.PnlDetail.Visible = True
                Me.TxtStockHeaderCode.ReadOnly = True
                Me.TxtStockHeaderDocCode.ReadOnly = True
                Me.TxtStockHeaderEntityCode.ReadOnly = True
                Me.TxtStockHeaderEntityName.ReadOnly = True
                ' Enabling DgvStockBody lets the user act on its columns that are not read-only,
                ' such as Code, DocIssueDate, EntityCode and EntityName.
                Me.DgvStockBody.Enabled = True
                Me.TxtStockHeaderCreated.ReadOnly = True
                Me.TxtStockHeaderModified.ReadOnly = True
        End Select

        ' Runs without init, so in Detail mode the body grid columns are cleared and added again
        ' on every switch. In Master mode nothing is rebuilt.
        Me.LoadFormStruct()
        ' Loads data only after the columns are in place, so each bound field finds a column with
        ' a matching DataPropertyName.
        Me.LoadFormData(False)

    End Sub

    ''' <summary>
    ''' With init True it builds the filters and the header grid. With the default False it rebuilds
    ''' only the column set that depends on the current _formMode. The header SuperGrid is never
    ''' cleared first, so each call with True appends another full set of its columns.
    ''' </summary>
    Private Sub LoadFormStruct(Optional ByVal init As Boolean = False)
        If init Then
            ' The combos and date pickers match the no-op Case in LoadControlStruct. Passing them
            ' keeps every control on the same dispatch path, in case per-control setup is added
            ' later.
            Me.LoadControlStruct(Me.CmbStockMaxRowsFilter)
            Me.LoadControlStruct(Me.CmbStockTypeFilter)
            Me.LoadControlStruct(Me._dtpDateBegin)
            Me.LoadControlStruct(Me._dtpDateEnd)
            Me.LoadControlStruct(Me.SgcStockHeader)
        Else
            ' Master has no rebuild work, because the header grid keeps the columns it was given
            ' during the init call.
            Select Case _formMode
                Case FormModeEnum.Master
                Case FormModeEnum.Detail
                    ' The body grid is the only control rebuilt on mode change. LoadControlStruct
                    ' clears its columns first, so repeated Detail switches do not duplicate them.
                    Me.LoadControlStruct(Me.DgvStockBody)
            End Select
        End If
    End Sub

    ''' <summary>
    ''' The control parameter is typed as Object, so control.Name is resolved late-bound at run
    ''' time. An argument without a Name member throws, and a Name that matches no Case adds no
    ''' columns.
    ''' </summary>
    Private Sub LoadControlStruct(ByVal control As Object, Optional ByVal parameters As Dictionary(Of String, Object) = Nothing)
        ' Both locals are reused: each column is configured, added, and then the variable is
        ' pointed at a new instance.
        Dim column As DataGridViewTextBoxColumn = Nothing
        Dim gridColumn As DevComponents.DotNetBar.SuperGrid.GridColumn = Nothing

        ' Only a DataGridView is cleared before columns are added. The SuperGrid header columns
        ' are appended to whatever PrimaryGrid already holds.
        If TypeOf (control) Is DataGridView Then
            If CType(control, DataGridView).ColumnCount > 0 Then CType(control, DataGridView).Columns.Clear()
        End If

        ' Cases are compared against the live Name of each control. If two controls shared a name,
        ' the first matching Case would win.
        Select Case control.Name

            ' These controls need no column setup. They are listed so that they match a Case
            ' instead of falling through silently.
            Case Me.CmbStockMaxRowsFilter.Name, Me.CmbStockTypeFilter.Name, Me._dtpDateBegin.Name,
                Me._dtpDateEnd.Name
                'Nothing to do

            Case Me.SgcStockHeader.Name

                ' DataPropertyName must match a column name in the header data source, or the
                ' column stays empty. Hidden columns (ID, Lines, DocLineID, IDocLineID, FTLineID,
                ' BQuantity, IsActive, ProductID, IsArchived) are still added and bound, even though
                ' they are not shown.
                gridColumn = New DevComponents.DotNetBar.SuperGrid.GridColumn("ID")
                ' The constructor already receives the name. Name is still set explicitly, and the
                ' same string is used as both the DataPropertyName and the Name.
                gridColumn.DataPropertyName = "ID"
                gridColumn.HeaderText = "ID"
                gridColumn.Name = "ID"
                gridColumn.Width = 50
                gridColumn.Visible = False
                ' Numeric and code columns are right-aligned, and text columns such as EntityName
                ' and StockDate are left-aligned.
                gridColumn.CellStyles.Default.Alignment = DevComponents.DotNetBar.SuperGrid.Style.Alignment.MiddleRight
                Me.SgcStockHeader.PrimaryGrid.Columns.Add(gridColumn)

                gridColumn = New DevComponents.DotNetBar.SuperGrid.GridColumn("EntityCode")
                gridColumn.DataPropertyName = "EntityCode"
                gridColumn.HeaderText = "Entidade"
                gridColumn.Name = "EntityCode"
                gridColumn.Width = 60
                gridColumn.Visible = True
                gridColumn.CellStyles.Default.Alignment = DevComponents.DotNetBar.SuperGrid.Style.Alignment.MiddleRight
                Me.SgcStockHeader.PrimaryGrid.Columns.Add(gridColumn)

                gridColumn = New DevComponents.DotNetBar.SuperGrid.GridColumn("EntityName")
                gridColumn.DataPropertyName = "EntityName"
                gridColumn.HeaderText = "Nome"
                gridColumn.Name = "EntityName"
                gridColumn.Width = 150
                gridColumn.Visible = True
                gridColumn.CellStyles.Default.Alignment = DevComponents.DotNetBar.SuperGrid.Style.Alignment.MiddleLeft
                ' Fill makes EntityName take whatever width is left after the fixed-width columns,
                ' so it grows and shrinks as the form is resized.
                gridColumn.AutoSizeMode = DevComponents.DotNetBar.SuperGrid.ColumnAutoSizeMode.Fill
                Me.SgcStockHeader.PrimaryGrid.Columns.Add(gridColumn)

                gridColumn = New DevComponents.DotNetBar.SuperGrid.GridColumn("Type")
                gridColumn.DataPropertyName = "Type"
                gridColumn.HeaderText = "T"
                gridColumn.Name = "Type"
                gridColumn.Width = 30
                gridColumn.Visible = True
                ' The one-letter Type header is centred in a 30-wide column.
                gridColumn.CellStyles.Default.Alignment = DevComponents.DotNetBar.SuperGrid.Style.Alignment.MiddleCenter
                Me.SgcStockHeader.PrimaryGrid.Columns.Add(gridColumn)

                gridColumn = New DevComponents.DotNetBar.SuperGrid.GridColumn("StockDate")
                gridColumn.DataPropertyName = "StockDate"
                gridColumn.HeaderText = "Data"
                gridColumn.Name = "StockDate"
                gridColumn.Width = 130
                gridColumn.Visible = True
                gridColumn.CellStyles.Default.Alignment = DevComponents.DotNetBar.SuperGrid.Style.Alignment.MiddleLeft
                Me.SgcStockHeader.PrimaryGrid.Columns.Add(gridColumn)

                gridColumn = New DevComponents.DotNetBar.SuperGrid.GridColumn("StockHeaderCode")
                gridColumn.DataPropertyName = "StockHeaderCode"
                gridColumn.HeaderText = "Código"
                gridColumn.Name = "StockHeaderCode"
                gridColumn.Width = 90
                gridColumn.Visible = True
                gridColumn.CellStyles.Default.Alignment = DevComponents.DotNetBar.SuperGrid.Style.Alignment.MiddleLeft
                Me.SgcStockHeader.PrimaryGrid.Columns.Add(gridColumn)

                ' Lines is bound but hidden. If it is made visible, it already has right alignment
                ' and right padding like the other short line-number columns.
                gridColumn = New DevComponents.DotNetBar.SuperGrid.GridColumn("Lines")
                gridColumn.DataPropertyName = "Lines"
                gridColumn.HeaderText = "Ls"
                gridColumn.Name = "Lines"
                gridColumn.Width = 35
                gridColumn.Visible = False
                gridColumn.CellStyles.Default.Alignment = DevComponents.DotNetBar.SuperGrid.Style.Alignment.MiddleRight
                ' A right padding of 5 keeps right-aligned numbers off the cell border.
                ' DocLineCode, IDocLineCode and FTLineCode use the same padding.
                gridColumn.CellStyles.Default.Padding.Right = 5
                Me.SgcStockHeader.PrimaryGrid.Columns.Add(gridColumn)

                gridColumn = New DevComponents.DotNetBar.SuperGrid.GridColumn("DocCode")
                gridColumn.DataPropertyName = "DocCode"
                gridColumn.HeaderText = "Doc"
                gridColumn.Name = "DocCode"
                gridColumn.Width = 75
                gridColumn.Visible = True
                gridColumn.CellStyles.Default.Alignment = DevComponents.DotNetBar.SuperGrid.Style.Alignment.MiddleLeft
                Me.SgcStockHeader.PrimaryGrid.Columns.Add(gridColumn)

                ' Each document reference follows one pattern: a visible code column, a hidden
                ' line ID column, and a visible narrow line code column. The same grouping repeats
                ' for IDoc and FT.
                gridColumn = New DevComponents.DotNetBar.SuperGrid.GridColumn("DocLineID")
                gridColumn.DataPropertyName = "DocLineID"
                gridColumn.HeaderText = "Lid"
                gridColumn.Name = "DocLineID"
                gridColumn.Width = 75
                gridColumn.Visible = False
                gridColumn.CellStyles.Default.Alignment = DevComponents.DotNetBar.SuperGrid.Style.Alignment.MiddleRight
                Me.SgcStockHeader.PrimaryGrid.Columns.Add(gridColumn)

                gridColumn = New DevComponents.DotNetBar.SuperGrid.GridColumn("DocLineCode")
                gridColumn.DataPropertyName = "DocLineCode"
                gridColumn.HeaderText = "L"
                gridColumn.Name = "DocLineCode"
                gridColumn.Width = 35
                gridColumn.Visible = True
                gridColumn.CellStyles.Default.Alignment = DevComponents.DotNetBar.SuperGrid.Style.Alignment.MiddleRight
                gridColumn.CellStyles.Default.Padding.Right = 5
                Me.SgcStockHeader.PrimaryGrid.Columns.Add(gridColumn)

                gridColumn = New DevComponents.DotNetBar.SuperGrid.GridColumn("IDocCode")
                gridColumn.DataPropertyName = "IDocCode"
                gridColumn.HeaderText = "iDoc"
                gridColumn.Name = "IDocCode"
                gridColumn.Width = 75
                gridColumn.Visible = True
                gridColumn.CellStyles.Default.Alignment = DevComponents.DotNetBar.SuperGrid.Style.Alignment.MiddleLeft
                Me.SgcStockHeader.PrimaryGrid.Columns.Add(gridColumn)

                ' Like DocLineID, IDocLineID is bound but hidden, and only IDocLineCode is shown
                ' next to IDocCode.
                gridColumn = New DevComponents.DotNetBar.SuperGrid.GridColumn("IDocLineID")
                gridColumn.DataPropertyName = "IDocLineID"
                gridColumn.HeaderText = "iLid"
                gridColumn.Name = "IDocLineID"
                gridColumn.Width = 75
                gridColumn.Visible = False
                gridColumn.CellStyles.Default.Alignment = DevComponents.DotNetBar.SuperGrid.Style.Alignment.MiddleRight
                Me.SgcStockHeader.PrimaryGrid.Columns.Add(gridColumn)

                gridColumn = New DevComponents.DotNetBar.SuperGrid.GridColumn("IDocLineCode")
                gridColumn.DataPropertyName = "IDocLineCode"
                gridColumn.HeaderText = "iL"
                gridColumn.Name = "IDocLineCode"
                gridColumn.Width = 35
                gridColumn.Visible = True
                gridColumn.CellStyles.Default.Alignment = DevComponents.DotNetBar.SuperGrid.Style.Alignment.MiddleRight
                gridColumn.CellStyles.Default.Padding.Right = 5
                Me.SgcStockHeader.PrimaryGrid.Columns.Add(gridColumn)

                gridColumn = New DevComponents.DotNetBar.SuperGrid.GridColumn("FTCode")
                gridColumn.DataPropertyName = "FTCode"
                gridColumn.HeaderText = "FT"
                gridColumn.Name = "FTCode"
                gridColumn.Width = 75
                gridColumn.Visible = True
                gridColumn.CellStyles.Default.Alignment = DevComponents.DotNetBar.SuperGrid.Style.Alignment.MiddleLeft
                Me.SgcStockHeader.PrimaryGrid.Columns.Add(gridColumn)

                ' FTLineID follows the same hidden ID plus visible code pattern as the Doc and
                ' IDoc groups above.
                gridColumn = New DevComponents.DotNetBar.SuperGrid.GridColumn("FTLineID")
                gridColumn.DataPropertyName = "FTLineID"
                gridColumn.HeaderText = "fLid"
                gridColumn.Name = "FTLineID"
                gridColumn.Width = 75
                gridColumn.Visible = False
                gridColumn.CellStyles.Default.Alignment = DevComponents.DotNetBar.SuperGrid.Style.Alignment.MiddleRight
                Me.SgcStockHeader.PrimaryGrid.Columns.Add(gridColumn)

                gridColumn = New DevComponents.DotNetBar.SuperGrid.GridColumn("FTLineCode")
                gridColumn.DataPropertyName = "FTLineCode"
                gridColumn.HeaderText = "fL"
                gridColumn.Name = "FTLineCode"
                gridColumn.Width = 35
                gridColumn.Visible = True
                gridColumn.CellStyles.Default.Alignment = DevComponents.DotNetBar.SuperGrid.Style.Alignment.MiddleRight
                gridColumn.CellStyles.Default.Padding.Right = 5
                Me.SgcStockHeader.PrimaryGrid.Columns.Add(gridColumn)

                gridColumn = New DevComponents.DotNetBar.SuperGrid.GridColumn("ProductCode")
                gridColumn.DataPropertyName = "ProductCode"
                gridColumn.HeaderText = "Produto"
                gridColumn.Name = "ProductCode"
                gridColumn.Width = 125
                gridColumn.Visible = True
                gridColumn.CellStyles.Default.Alignment = DevComponents.DotNetBar.SuperGrid.Style.Alignment.MiddleLeft
                Me.SgcStockHeader.PrimaryGrid.Columns.Add(gridColumn)

                ' The quantity columns share a width of 60 and right alignment, so their values
                ' line up. BQuantity is the only one of them that is hidden.
                gridColumn = New DevComponents.DotNetBar.SuperGrid.GridColumn("ZQuantity")
                gridColumn.DataPropertyName = "ZQuantity"
                gridColumn.HeaderText = "Zero"
                gridColumn.Name = "ZQuantity"
                gridColumn.Width = 60
                gridColumn.Visible = True
                gridColumn.CellStyles.Default.Alignment = DevComponents.DotNetBar.SuperGrid.Style.Alignment.MiddleRight
                Me.SgcStockHeader.PrimaryGrid.Columns.Add(gridColumn)

                gridColumn = New DevComponents.DotNetBar.SuperGrid.GridColumn("BQuantity")
                gridColumn.DataPropertyName = "BQuantity"
                gridColumn.HeaderText = "Devol"
                gridColumn.Name = "BQuantity"
                gridColumn.Width = 60
                gridColumn.Visible = False
                gridColumn.CellStyles.Default.Alignment = DevComponents.DotNetBar.SuperGrid.Style.Alignment.MiddleRight
                Me.SgcStockHeader.PrimaryGrid.Columns.Add(gridColumn)

                gridColumn = New DevComponents.DotNetBar.SuperGrid.GridColumn("IQuantity")
                gridColumn.DataPropertyName = "IQuantity"
                gridColumn.HeaderText = "Entrada"
                gridColumn.Name = "IQuantity"
                gridColumn.Width = 60
                gridColumn.Visible = True
                gridColumn.CellStyles.Default.Alignment = DevComponents.DotNetBar.SuperGrid.Style.Alignment.MiddleRight
                Me.SgcStockHeader.PrimaryGrid.Columns.Add(gridColumn)

                gridColumn = New DevComponents.DotNetBar.SuperGrid.GridColumn("OQuantity")
                gridColumn.DataPropertyName = "OQuantity"
                gridColumn.HeaderText = "Saída"
                gridColumn.Name = "OQuantity"
                gridColumn.Width = 60
                gridColumn.Visible = True
                gridColumn.CellStyles.Default.Alignment = DevComponents.DotNetBar.SuperGrid.Style.Alignment.MiddleRight
                Me.SgcStockHeader.PrimaryGrid.Columns.Add(gridColumn)

                gridColumn = New DevComponents.DotNetBar.SuperGrid.GridColumn("Quantity")
                gridColumn.DataPropertyName = "Quantity"
                gridColumn.HeaderText = "Quant"
                gridColumn.Name = "Quantity"
                gridColumn.Width = 60
                gridColumn.Visible = True
                gridColumn.CellStyles.Default.Alignment = DevComponents.DotNetBar.SuperGrid.Style.Alignment.MiddleRight
                ' A right border of 5 on Quantity, with a left border of 5 on Preco_Compra_Unit
                ' below, draws a thick divider between the quantity group and the price group.
                gridColumn.CellStyles.Default.BorderThickness.Right = 5
                Me.SgcStockHeader.PrimaryGrid.Columns.Add(gridColumn)

                gridColumn = New DevComponents.DotNetBar.SuperGrid.GridColumn("Preco_Compra_Unit")
                gridColumn.DataPropertyName = "Preco_Compra_Unit"
                gridColumn.HeaderText = "PC"
                gridColumn.Name = "Preco_Compra_Unit"
                gridColumn.Width = 60
                gridColumn.Visible = True
                gridColumn.CellStyles.Default.Alignment = DevComponents.DotNetBar.SuperGrid.Style.Alignment.MiddleRight
                ' This left border is the other half of the divider started on the Quantity
                ' column.
                gridColumn.CellStyles.Default.BorderThickness.Left = 5
                Me.SgcStockHeader.PrimaryGrid.Columns.Add(gridColumn)

                ' The totals columns are 70 wide, 10 more than the unit-price columns, to leave
                ' room for larger values.
                gridColumn = New DevComponents.DotNetBar.SuperGrid.GridColumn("Preco_Compra_Total")
                gridColumn.DataPropertyName = "Preco_Compra_Total"
                gridColumn.HeaderText = "TC"
                gridColumn.Name = "Preco_Compra_Total"
                gridColumn.Width = 70
                gridColumn.Visible = True
                gridColumn.CellStyles.Default.Alignment = DevComponents.DotNetBar.SuperGrid.Style.Alignment.MiddleRight
                Me.SgcStockHeader.PrimaryGrid.Columns.Add(gridColumn)

                gridColumn = New DevComponents.DotNetBar.SuperGrid.GridColumn("Preco_Venda_Unit")
                gridColumn.DataPropertyName = "Preco_Venda_Unit"
                gridColumn.HeaderText = "PV"
                gridColumn.Name = "Preco_Venda_Unit"
                gridColumn.Width = 60
                gridColumn.Visible = True
                gridColumn.CellStyles.Default.Alignment = DevComponents.DotNetBar.SuperGrid.Style.Alignment.MiddleRight
                Me.SgcStockHeader.PrimaryGrid.Columns.Add(gridColumn)

                gridColumn = New DevComponents.DotNetBar.SuperGrid.GridColumn("Preco_Venda_Total")
                gridColumn.DataPropertyName = "Preco_Venda_Total"
                gridColumn.HeaderText = "TV"
                gridColumn.Name = "Preco_Venda_Total"
                gridColumn.Width = 70
                gridColumn.Visible = True
                gridColumn.CellStyles.Default.Alignment = DevComponents.DotNetBar.SuperGrid.Style.Alignment.MiddleRight
                Me.SgcStockHeader.PrimaryGrid.Columns.Add(gridColumn)

                ' IsActive is hidden but keeps centred alignment for when it is shown.
                gridColumn = New DevComponents.DotNetBar.SuperGrid.GridColumn("IsActive")
                gridColumn.DataPropertyName = "IsActive"
                gridColumn.HeaderText = "E"
                gridColumn.Name = "IsActive"
                gridColumn.Width = 30
                gridColumn.Visible = False
                gridColumn.CellStyles.Default.Alignment = DevComponents.DotNetBar.SuperGrid.Style.Alignment.MiddleCenter
                Me.SgcStockHeader.PrimaryGrid.Columns.Add(gridColumn)

                ' ProductID and IsArchived set no HeaderText, Width or alignment, so they keep the
                ' SuperGrid defaults. Their Name comes only from the constructor argument.
                gridColumn = New DevComponents.DotNetBar.SuperGrid.GridColumn("ProductID")
                gridColumn.DataPropertyName = "ProductID"
                gridColumn.Visible = False
                Me.SgcStockHeader.PrimaryGrid.Columns.Add(gridColumn)

                gridColumn = New DevComponents.DotNetBar.SuperGrid.GridColumn("IsArchived")
                gridColumn.DataPropertyName = "IsArchived"
                gridColumn.Visible = False
                Me.SgcStockHeader.PrimaryGrid.Columns.Add(gridColumn)

            ' The body grid's columns were cleared at the top of the method, so this column list
            ' fully replaces the previous one.
            Case Me.DgvStockBody.Name

                ' ID and StockHeaderID are hidden and read-only. They carry keys in the bound rows
                ' without being shown or edited.
                column = New DataGridViewTextBoxColumn()
                column.DataPropertyName = "ID"
                column.HeaderText = "ID"
                column.Name = "ID"
                column.Width = 50
                column.Visible = False
                column.ReadOnly = True
                Me.DgvStockBody.Columns.Add(column)

                column = New DataGridViewTextBoxColumn()
                column.DataPropertyName = "StockHeaderID"
                column.HeaderText = "ID Cabeçalho"
                column.Name = "StockHeaderID"
                column.Width = 50
                column.Visible = False
                column.ReadOnly = True
                Me.DgvStockBody.Columns.Add(column)

                column = New DataGridViewTextBoxColumn()
                column.DataPropertyName = "Code"
                column.HeaderText = "Código"
                column.Name = "Code"
                column.Width = 125
                column.Visible = True
                ' Code is the only column with Programmatic sort, so clicking its header does not
                ' sort by itself. Code is also not read-only, so it is editable while the grid is
                ' enabled.
                column.SortMode = DataGridViewColumnSortMode.Programmatic
                Me.DgvStockBody.Columns.Add(column)

                column = New DataGridViewTextBoxColumn()
                column.DataPropertyName = "ProductCode"
                column.HeaderText = "Produto"
                column.Name = "ProductCode"
                column.Width = 100
                column.Visible = True
                column.ReadOnly = True
                ' NotSortable stops header clicks from reordering rows. Columns that set no
                ' SortMode, such as DocIssueDate, EntityCode and EntityName, keep the
                ' DataGridViewTextBoxColumn default of Automatic.
                column.SortMode = DataGridViewColumnSortMode.NotSortable
                Me.DgvStockBody.Columns.Add(column)

                column = New DataGridViewTextBoxColumn()
                column.DataPropertyName = "ProductName"
                ' An empty header makes ProductName read as a continuation of the Produto column.
                ' Fill lets it absorb the grid's spare width.
                column.HeaderText = String.Empty
                column.Name = "ProductName"
                column.Width = 200
                column.Visible = True
                column.ReadOnly = True
                column.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                column.SortMode = DataGridViewColumnSortMode.NotSortable
                Me.DgvStockBody.Columns.Add(column)

                column = New DataGridViewTextBoxColumn()
                column.DataPropertyName = "DocCode"
                column.HeaderText = "Documento"
                column.Name = "DocCode"
                column.Width = 75
                column.Visible = True
                column.ReadOnly = True
                column.SortMode = DataGridViewColumnSortMode.NotSortable
                Me.DgvStockBody.Columns.Add(column)

                column = New DataGridViewTextBoxColumn()
                column.DataPropertyName = "DocLineCode"
                column.HeaderText = "#"
                column.Name = "DocLineCode"
                ' The header and the cells are both right-aligned, so the header text sits above
                ' the numbers.
                column.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
                column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                column.Width = 50
                column.Visible = True
                column.ReadOnly = True
                column.SortMode = DataGridViewColumnSortMode.NotSortable
                Me.DgvStockBody.Columns.Add(column)

                column = New DataGridViewTextBoxColumn()
                column.DataPropertyName = "DocIssueDate"
                column.HeaderText = "Data"
                column.Name = "DocIssueDate"
                column.Width = 60
                column.Visible = True
                ' Format "d" uses the current culture's short date pattern. It applies only when
                ' the bound value is a DateTime; a string value is shown unformatted.
                column.DefaultCellStyle.Format = "d"
                Me.DgvStockBody.Columns.Add(column)

                column = New DataGridViewTextBoxColumn()
                column.DataPropertyName = "EntityCode"
                column.HeaderText = "Entidade"
                column.Name = "EntityCode"
                ' EntityCode is right-aligned like the line number column, but it is not
                ' read-only, unlike most other visible columns.
                column.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
                column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                column.Width = 75
                column.Visible = True
                Me.DgvStockBody.Columns.Add(column)

                column = New DataGridViewTextBoxColumn()
                column.DataPropertyName = "EntityName"
                ' EntityName has an empty header, so it reads as part of Entidade, the same way
                ' ProductName pairs with Produto.
                column.HeaderText = String.Empty
                column.Name = "EntityName"
                column.Width = 200
                column.Visible = True
                Me.DgvStockBody.Columns.Add(column)

                column = New DataGridViewTextBoxColumn()
                column.DataPropertyName = "Quantity"
                column.HeaderText = "Quantidade"
                column.Name = "Quantity"
                column.Width = 75
                column.Visible = True
                column.ReadOnly = True
                ' N2 shows two decimals with group separators. For example, under an en-US culture
                ' a value of 1234.5 appears as 1,234.50.
                column.DefaultCellStyle.Format = "N2"
                column.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
                column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                ' A new bold Font is built from the grid's own font each time the columns are
                ' rebuilt, so it follows any change to DgvStockBody.Font.
                column.DefaultCellStyle.Font = New Font(Me.DgvStockBody.Font, FontStyle.Bold)
                ' Dark gray text, together with ReadOnly, sets the quantity apart from the
                ' editable columns.
                column.DefaultCellStyle.ForeColor = Color.DarkGray
                Me.DgvStockBody.Columns.Add(column)

        End Select
    End Sub

#End Region

End Class
