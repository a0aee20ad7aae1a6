' Resets the seller-commissions form to a neutral state and rebuilds its data grid for whichever
' mode _formMode holds. A single routine first hides and disables the action buttons and filter
' combos, blanks and hides the status labels, and unbinds the grid and removes all its columns. It
' then picks one mode branch, which sets the subtitle, may enable CmbSeller, adds a fixed, ordered
' set of bound columns and sets MultiSelect. Because the grid ends with no DataSource, rows have
' to be bound after this routine runs; calling it on a filled grid discards the shown rows and
' columns. Mode branches reuse column names such as DgcAmount and DgcCommission, so lookups by
' name work in any mode that defines that column.
Imports DevComponents.DotNetBar
Imports Microsoft.Reporting.WinForms

Partial Public Class FrmSellerCommissions
    Inherits System.Windows.Forms.Form

#Region " Private Members "

#End Region

#Region " Private Methods "

    ''' <summary>
    ''' Resets the form and then builds the grid columns for the current mode. The reset steps run
    ''' before the Select Case, so every mode starts from the same baseline: buttons hidden, combos
    ''' disabled, labels empty, grid unbound and column-less, MultiSelect False. No branch
    ''' re-enables DgvData, CmbYear or CmbMonth, and none shows BtnPrint or
    ''' BtnCommissionsPaymentSave. They leave this method in the state set here whatever the mode.
    ''' </summary>
    Private Sub _GuiFormActionInit()

        ' Inicializa opções de accção do formulário
        BtnPrint.Visible = False
        ' The save button is both disabled and hidden. Showing it again needs both Visible and
        ' Enabled set to True, or it appears greyed out.
        BtnCommissionsPaymentSave.Enabled = False
        BtnCommissionsPaymentSave.Visible = False

        ' All three filter combos start disabled. Only the CommissionsPaymentQuery,
        ' DocumentSellerCheck, CreditNotesPaymentCheck and CommissionsPayment branches turn
        ' CmbSeller back on. No branch enables the year or month combo.
        CmbSeller.Enabled = False
        CmbYear.Enabled = False
        CmbMonth.Enabled = False

        ' Inicializa as labels de estado do formulário
        LblSubtitles.Text = String.Empty
        ' Status captions and their data labels form four pairs, 001 to 004. Each pair is emptied
        ' and hidden here, so nothing from an earlier mode stays on screen after a mode switch.
        LblStatusLabel001.Text = String.Empty
        LblStatusLabel002.Text = String.Empty
        LblStatusLabel003.Text = String.Empty
        LblStatusLabel004.Text = String.Empty
        ' Hiding is separate from clearing the text. Setting Text alone would not make these
        ' labels show again; Visible must be set to True as well.
        LblStatusLabel001.Visible = False
        LblStatusLabel002.Visible = False
        LblStatusLabel003.Visible = False
        LblStatusLabel004.Visible = False
        ' The data labels are cleared as well as their captions, so an old value cannot appear
        ' beside a new caption if only the caption is rewritten later.
        LblStatusData001.Text = String.Empty
        LblStatusData002.Text = String.Empty
        LblStatusData003.Text = String.Empty
        LblStatusData004.Text = String.Empty

        ' Inicializa os dados de estado do formulário
        LblStatusData001.ForeColor = Color.Black
        ' Resetting ForeColor to black removes any colour left on these labels from before, so a
        ' colour set for one state does not carry into the next.
        LblStatusData002.ForeColor = Color.Black
        LblStatusData003.ForeColor = Color.Black
        LblStatusData004.ForeColor = Color.Black
        ' The data labels end hidden like their captions, so all eight status labels are invisible
        ' after this method.
        LblStatusData001.Visible = False
        LblStatusData002.Visible = False
        LblStatusData003.Visible = False
        LblStatusData004.Visible = False

        ' Limpa o grid dos dados
        DgvData.MultiSelect = False
        ' DgvData ends disabled in every mode because nothing below sets Enabled back. MultiSelect
        ' was set False just above. Only the SalesQuery and CommissionsPaymentQuery branches
        ' switch it to True, so all other branches and Case Else leave the grid single-select.
        DgvData.Enabled = False
        ' Unbinding first drops the rows of the previous data source, so the grid is empty before
        ' its columns are replaced. No branch assigns a new DataSource.
        DgvData.DataSource = Nothing
        ' With auto-generation off, a later bind adds no column per source field. Only the columns
        ' built below appear, each filled from the field whose name equals its DataPropertyName. A
        ' source field with no matching column is not shown. A column whose DataPropertyName
        ' matches no field stays blank, and no error is raised.
        DgvData.AutoGenerateColumns = False
        ' Columns.Clear removes every column in one call. The While test checks the count again
        ' after each pass and ends once it is 0. On a grid that already has no columns, the body
        ' never runs.
        While DgvData.ColumnCount > 0
            DgvData.Columns.Clear()
            ' DoEvents handles the pending window messages between passes. Paint and other event
            ' handlers of this form can therefore run here while the grid has no columns and no
            ' DataSource.
            Application.DoEvents()
        End While

        ' Each branch adds its columns in a fixed order, and a column's index is its position in
        ' that order, counting from 0. Code that reads cells by index relies on this order, so
        ' inserting a column shifts the index of every later column. Reading by Name is unaffected
        ' by such a change.
        Select Case _formMode

            ' Builds 9 columns: ID 0, SellerName 1, Year 2, Month 3, Amount 4, Percentage 5,
            ' CorrectionAmount 6, hidden Correction 7 and the DgcCorrectionDetail button 8.
            ' CmbSeller stays disabled in this mode.
            Case FormModeEnum.SalesQuery

                ' Cabeçalho do form
                LblSubtitles.Text = "      |_ Consulta de Registo de Vendas Mensais"

                ' Colunas
                With DgvData

                    ' One variable is reused for all columns, but each block calls New before
                    ' setting properties. A DataGridViewColumn instance can belong to only one
                    ' grid and be added once. Adding the same instance a second time throws
                    ' InvalidOperationException, so the New in each block cannot be dropped.
                    Dim tmpDgc As DataGridViewTextBoxColumn

                    ' ID
                    tmpDgc = New DataGridViewTextBoxColumn
                    ' DataPropertyName must equal a field name of the bound source. Here the ID
                    ' column shows the source's ID field.
                    tmpDgc.DataPropertyName = "ID"
                    tmpDgc.HeaderText = "ID"
                    ' Name is the key for lookups such as Columns("DgcID") or Cells("DgcID"). It
                    ' is separate from HeaderText, which is only the caption shown to the user.
                    tmpDgc.Name = "DgcID"
                    tmpDgc.Width = 100
                    tmpDgc.Visible = True
                    ' Each Add appends the column at the end, so ID becomes index 0.
                    .Columns.Add(tmpDgc)
                    ' Clearing the local reference does not remove the column, because the grid's
                    ' Columns collection still holds it. The variable is simply free for the next
                    ' New.
                    tmpDgc = Nothing

                    ' Seller Name
                    tmpDgc = New DataGridViewTextBoxColumn
                    tmpDgc.DataPropertyName = "SellerName"
                    tmpDgc.HeaderText = "Vendedor"
                    tmpDgc.Name = "DgcSellerName"
                    tmpDgc.Width = 100
                    ' Fill mode makes this column take the width left over by the fixed-width
                    ' columns. Its displayed width therefore follows the grid's size rather than
                    ' the 100 set above. It is the only Fill column in this mode, so it takes all
                    ' of the leftover width.
                    tmpDgc.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                    tmpDgc.Visible = True
                    .Columns.Add(tmpDgc)
                    tmpDgc = Nothing

                    ' Year
                    tmpDgc = New DataGridViewTextBoxColumn
                    tmpDgc.DataPropertyName = "Year"
                    tmpDgc.HeaderText = "Ano"
                    tmpDgc.Name = "DgcYear"
                    tmpDgc.Width = 75
                    tmpDgc.Visible = True
                    ' Right alignment lines up the digits of numeric columns. The same setting is
                    ' repeated on Month, Amount, Percentage and CorrectionAmount.
                    tmpDgc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    .Columns.Add(tmpDgc)
                    tmpDgc = Nothing

                    'Month
                    tmpDgc = New DataGridViewTextBoxColumn
                    tmpDgc.DataPropertyName = "Month"
                    tmpDgc.HeaderText = "Mês"
                    tmpDgc.Name = "DgcMonth"
                    tmpDgc.Width = 50
                    tmpDgc.Visible = True
                    tmpDgc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    .Columns.Add(tmpDgc)
                    tmpDgc = Nothing

                    ' Amount
                    tmpDgc = New DataGridViewTextBoxColumn
                    tmpDgc.DataPropertyName = "Amount"
                    tmpDgc.HeaderText = "Valor"
                    tmpDgc.Name = "DgcAmount"
                    tmpDgc.Width = 100
                    tmpDgc.Visible = True
                    ' "C2" formats a numeric value as currency with two decimals in the current
                    ' culture; under en-US, 1234.5 shows as "$1,234.50". The format applies only
                    ' to numeric cell values. A string value is displayed unchanged.
                    tmpDgc.DefaultCellStyle.Format = "C2"
                    tmpDgc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    .Columns.Add(tmpDgc)
                    tmpDgc = Nothing

                    ' Percentage
                    tmpDgc = New DataGridViewTextBoxColumn
                    tmpDgc.DataPropertyName = "Percentage"
                    tmpDgc.HeaderText = "%"
                    tmpDgc.Name = "DgcPercentage"
                    tmpDgc.Width = 50
                    tmpDgc.Visible = True
                    ' "N2" shows the value with group separators and two decimals, unscaled, so
                    ' 7.5 displays as "7.50". This differs from "P2", which would multiply by 100.
                    tmpDgc.DefaultCellStyle.Format = "N2"
                    tmpDgc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    .Columns.Add(tmpDgc)
                    tmpDgc = Nothing

                    ' Correction Amount
                    tmpDgc = New DataGridViewTextBoxColumn
                    tmpDgc.DataPropertyName = "CorrectionAmount"
                    tmpDgc.HeaderText = "Correção"
                    tmpDgc.Name = "DgcCorrectionAmount"
                    tmpDgc.Width = 100
                    tmpDgc.Visible = True
                    tmpDgc.DefaultCellStyle.Format = "C2"
                    tmpDgc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    .Columns.Add(tmpDgc)
                    tmpDgc = Nothing

                    ' Correction raw data
                    tmpDgc = New DataGridViewTextBoxColumn
                    ' The hidden Correction column stays bound. Each row's
                    ' Cells("DgcCorrection").Value therefore holds the source's Correction field
                    ' even though the user never sees it.
                    tmpDgc.DataPropertyName = "Correction"
                    tmpDgc.HeaderText = "Correction"
                    tmpDgc.Name = "DgcCorrection"
                    tmpDgc.Width = 100
                    ' Visible False hides the column without removing it, so it still takes index
                    ' 7 and the button after it is index 8.
                    tmpDgc.Visible = False
                    .Columns.Add(tmpDgc)
                    tmpDgc = Nothing

                    ' ... do correction
                    Dim tmpBtnDgc As DataGridViewButtonColumn = New DataGridViewButtonColumn()
                    ' A DataPropertyName of Nothing leaves the button column unbound, so its cells
                    ' get no value from the data source.
                    tmpBtnDgc.DataPropertyName = Nothing
                    tmpBtnDgc.HeaderText = "..."
                    tmpBtnDgc.Name = "DgcCorrectionDetail"
                    tmpBtnDgc.Width = 30
                    tmpBtnDgc.Visible = True

                    ' Added last, the correction button is index 8 in this mode and index 11 in
                    ' CommissionsPaymentQuery. Code that tests a click by ColumnIndex must match
                    ' the mode, while a test by the name DgcCorrectionDetail works in all three
                    ' modes that add it.
                    .Columns.Add(tmpBtnDgc)

                    ' This overrides the MultiSelect False set during the reset, so several rows
                    ' can be selected at once in this mode.
                    .MultiSelect = True

                End With

            ' Builds 12 columns: hidden TypeID 0, ID 1, SellerName 2, TypeCode 3, CommissionID 4,
            ' PaymentCode 5, DocumentCode 6, Amount 7, Percentage 8, Commission 9, hidden
            ' Correction 10 and the DgcCorrectionDetail button 11. The leading hidden column
            ' shifts every visible column one index higher than its position on screen.
            Case FormModeEnum.CommissionsPaymentQuery

                ' Cabeçalho do form
                LblSubtitles.Text = "              |_ Consulta de Registo de Pagamento de Comissões"

                ' Combo de vendedores activo
                CmbSeller.Enabled = True

                ' Colunas
                With DgvData

                    Dim tmpDgc As DataGridViewTextBoxColumn

                    ' TypeID
                    tmpDgc = New DataGridViewTextBoxColumn
                    ' TypeID stays bound while hidden, so each row carries its type identifier at
                    ' index 0 for code that reads it.
                    tmpDgc.DataPropertyName = "TypeID"
                    tmpDgc.HeaderText = "TypeID"
                    tmpDgc.Name = "DgcTypeID"
                    tmpDgc.Width = tmpDgc.MinimumWidth ' hidden; a width under MinimumWidth throws
                    tmpDgc.Visible = False
                    .Columns.Add(tmpDgc)
                    tmpDgc = Nothing

                    ' ID
                    tmpDgc = New DataGridViewTextBoxColumn
                    tmpDgc.DataPropertyName = "ID"
                    tmpDgc.HeaderText = "ID"
                    tmpDgc.Name = "DgcID"
                    tmpDgc.Width = 125
                    tmpDgc.Visible = True
                    .Columns.Add(tmpDgc)
                    tmpDgc = Nothing

                    ' Seller Name
                    tmpDgc = New DataGridViewTextBoxColumn
                    tmpDgc.DataPropertyName = "SellerName"
                    tmpDgc.HeaderText = "Vendedor"
                    tmpDgc.Name = "DgcSellerName"
                    tmpDgc.Width = 100
                    tmpDgc.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                    tmpDgc.Visible = True
                    .Columns.Add(tmpDgc)
                    tmpDgc = Nothing

                    ' Type
                    tmpDgc = New DataGridViewTextBoxColumn
                    ' The type code column is only 35 wide and not in Fill mode, so a longer value
                    ' is cut off in the display.
                    tmpDgc.DataPropertyName = "TypeCode"
                    tmpDgc.HeaderText = "Tipo"
                    tmpDgc.Name = "DgcTypeCode"
                    tmpDgc.Width = 35
                    tmpDgc.Visible = True
                    .Columns.Add(tmpDgc)
                    tmpDgc = Nothing

                    ' Commission
                    tmpDgc = New DataGridViewTextBoxColumn
                    tmpDgc.DataPropertyName = "CommissionID"
                    tmpDgc.HeaderText = "Venda"
                    tmpDgc.Name = "DgcCommissionID"
                    tmpDgc.Width = 125
                    tmpDgc.Visible = True
                    .Columns.Add(tmpDgc)
                    tmpDgc = Nothing

                    ' Payment
                    tmpDgc = New DataGridViewTextBoxColumn
                    tmpDgc.DataPropertyName = "PaymentCode"
                    tmpDgc.HeaderText = "Pagamento"
                    tmpDgc.Name = "DgcPaymentCode"
                    tmpDgc.Width = 100
                    tmpDgc.Visible = True
                    .Columns.Add(tmpDgc)
                    tmpDgc = Nothing

                    ' Document
                    tmpDgc = New DataGridViewTextBoxColumn
                    tmpDgc.DataPropertyName = "DocumentCode"
                    tmpDgc.HeaderText = "Documento"
                    tmpDgc.Name = "DgcDocumentCode"
                    tmpDgc.Width = 100
                    tmpDgc.Visible = True
                    .Columns.Add(tmpDgc)
                    tmpDgc = Nothing

                    ' Amount
                    tmpDgc = New DataGridViewTextBoxColumn
                    tmpDgc.DataPropertyName = "Amount"
                    tmpDgc.HeaderText = "Valor"
                    tmpDgc.Name = "DgcAmount"
                    tmpDgc.Width = 100
                    tmpDgc.Visible = True
                    tmpDgc.DefaultCellStyle.Format = "C2"
                    tmpDgc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    .Columns.Add(tmpDgc)
                    tmpDgc = Nothing

                    ' Percentage
                    tmpDgc = New DataGridViewTextBoxColumn
                    tmpDgc.DataPropertyName = "Percentage"
                    tmpDgc.HeaderText = "%"
                    tmpDgc.Name = "DgcPercentage"
                    tmpDgc.Width = 50
                    tmpDgc.Visible = True
                    tmpDgc.DefaultCellStyle.Format = "N2"
                    tmpDgc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    .Columns.Add(tmpDgc)
                    tmpDgc = Nothing

                    ' Comission
                    tmpDgc = New DataGridViewTextBoxColumn
                    tmpDgc.DataPropertyName = "Commission"
                    tmpDgc.HeaderText = "Comissão"
                    tmpDgc.Name = "DgcCommission"
                    tmpDgc.Width = 100
                    tmpDgc.Visible = True
                    tmpDgc.DefaultCellStyle.Format = "C2"
                    tmpDgc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    ' The light green background is this column's default cell style and colours
                    ' every cell in Comissão. A Style set on a row or on a single cell takes
                    ' precedence over it.
                    tmpDgc.DefaultCellStyle.BackColor = Color.LightGreen
                    .Columns.Add(tmpDgc)
                    tmpDgc = Nothing

                    ' Correction
                    tmpDgc = New DataGridViewTextBoxColumn
                    tmpDgc.DataPropertyName = "Correction"
                    tmpDgc.HeaderText = "Correction"
                    tmpDgc.Name = "DgcCorrection"
                    tmpDgc.Width = 100
                    ' The hidden Correction column sits at index 10 here, just before the
                    ' correction button.
                    tmpDgc.Visible = False
                    .Columns.Add(tmpDgc)
                    tmpDgc = Nothing

                    ' ... do correction
                    Dim tmpBtnDgc As DataGridViewButtonColumn = New DataGridViewButtonColumn()
                    tmpBtnDgc.DataPropertyName = Nothing
                    tmpBtnDgc.HeaderText = "..."
                    tmpBtnDgc.Name = "DgcCorrectionDetail"
                    tmpBtnDgc.Width = 30
                    tmpBtnDgc.Visible = True

                    ' The button column has the same Name as in SalesQuery and SalesProcessor, but
                    ' here it is index 11.
                    .Columns.Add(tmpBtnDgc)

                    ' As in SalesQuery, several rows can be selected at once.
                    .MultiSelect = True
                End With

            ' Builds 18 columns. The first eight are hidden: SellerID 0, IssueDate 1, AmountType
            ' 2, PaymentLineID 3, DocumentID 4, RefDocumentID 5, Code 6 and CTableID 7. The
            ' visible columns are FormatedDocCode 8, CustomerName 9, Year 10, Month 11, Amount 12,
            ' Percentage 13, Commission 14, CommissionID 15, SellerName 16 and the DgcSellerChange
            ' button 17.
            Case FormModeEnum.DocumentSellerCheck

                ' Cabeçalho do form
                LblSubtitles.Text = "                           |_ Verificação Doc / Vendedor"
                ' The seller combo is the only filter this mode enables; CmbYear and CmbMonth stay
                ' disabled from the reset.
                CmbSeller.Enabled = True

                ' Colunas
                With DgvData

                    Dim tmpDgc As DataGridViewTextBoxColumn

                    ' Seller ID
                    tmpDgc = New DataGridViewTextBoxColumn
                    ' SellerID is hidden but bound, so each row carries the seller identifier next
                    ' to the visible SellerName at index 16.
                    tmpDgc.DataPropertyName = "SellerID"
                    tmpDgc.HeaderText = "SellerID"
                    tmpDgc.Name = "DgcSellerID"
                    tmpDgc.Width = 125
                    tmpDgc.Visible = False
                    .Columns.Add(tmpDgc)
                    tmpDgc = Nothing

                    ' Issue Date
                    tmpDgc = New DataGridViewTextBoxColumn
                    tmpDgc.DataPropertyName = "IssueDate"
                    tmpDgc.HeaderText = "Data"
                    tmpDgc.Name = "DgcIssueDate"
                    tmpDgc.Width = 100
                    tmpDgc.Visible = False
                    ' The short date format "d" takes effect only if the column is shown. While
                    ' the column is hidden, the value can still be read raw from the cell.
                    tmpDgc.DefaultCellStyle.Format = "d"
                    .Columns.Add(tmpDgc)
                    tmpDgc = Nothing

                    ' Amount Type
                    tmpDgc = New DataGridViewTextBoxColumn
                    ' AmountType appears only in this mode. CommissionsPayment has no such column
                    ' and adds TypeID instead, which is why the two modes still end up with the
                    ' same indices from 8 onward.
                    tmpDgc.DataPropertyName = "AmountType"
                    tmpDgc.HeaderText = "AmountType"
                    tmpDgc.Name = "DgcAmountType"
                    tmpDgc.Width = 100
                    tmpDgc.Visible = False
                    .Columns.Add(tmpDgc)
                    tmpDgc = Nothing

                    ' Payment Line ID
                    tmpDgc = New DataGridViewTextBoxColumn
                    tmpDgc.DataPropertyName = "PaymentLineID"
                    tmpDgc.HeaderText = "PaymentLineID"
                    tmpDgc.Name = "DgcPaymentLineID"
                    tmpDgc.Width = 100
                    tmpDgc.Visible = False
                    .Columns.Add(tmpDgc)
                    tmpDgc = Nothing

                    ' Document ID
                    tmpDgc = New DataGridViewTextBoxColumn
                    tmpDgc.DataPropertyName = "DocumentID"
                    tmpDgc.HeaderText = "DocumentID"
                    tmpDgc.Name = "DgcDocumentID"
                    tmpDgc.Width = 100
                    tmpDgc.Visible = False
                    .Columns.Add(tmpDgc)
                    tmpDgc = Nothing

                    ' Ref. Document ID
                    tmpDgc = New DataGridViewTextBoxColumn
                    tmpDgc.DataPropertyName = "RefDocumentID"
                    tmpDgc.HeaderText = "RefDocumentID"
                    tmpDgc.Name = "DgcRefDocumentID"
                    tmpDgc.Width = 100
                    tmpDgc.Visible = False
                    .Columns.Add(tmpDgc)
                    tmpDgc = Nothing

                    ' Code
                    tmpDgc = New DataGridViewTextBoxColumn
                    tmpDgc.DataPropertyName = "Code"
                    tmpDgc.HeaderText = "Code"
                    tmpDgc.Name = "DgcCode"
                    tmpDgc.Width = 100
                    tmpDgc.Visible = False
                    .Columns.Add(tmpDgc)
                    tmpDgc = Nothing

                    ' CTable ID
                    tmpDgc = New DataGridViewTextBoxColumn
                    tmpDgc.DataPropertyName = "CTableID"
                    tmpDgc.HeaderText = "CTableID"
                    tmpDgc.Name = "DgcCTableID"
                    tmpDgc.Width = 100
                    tmpDgc.Visible = False
                    .Columns.Add(tmpDgc)
                    tmpDgc = Nothing

                    ' Formated Document Code
                    tmpDgc = New DataGridViewTextBoxColumn
                    ' FormatedDocCode is the first visible column, index 8, in both this mode and
                    ' CommissionsPayment.
                    tmpDgc.DataPropertyName = "FormatedDocCode"
                    tmpDgc.HeaderText = "Código"
                    tmpDgc.Name = "DgcFormatedDocCode"
                    tmpDgc.Width = 225
                    tmpDgc.Visible = True
                    .Columns.Add(tmpDgc)
                    tmpDgc = Nothing

                    ' Customer Name
                    tmpDgc = New DataGridViewTextBoxColumn
                    tmpDgc.DataPropertyName = "CustomerName"
                    tmpDgc.HeaderText = "Cliente"
                    tmpDgc.Name = "DgcCustomerName"
                    tmpDgc.Width = 150
                    ' CustomerName is the only Fill column here. SellerName at index 16 has a
                    ' fixed width of 150, unlike the SalesQuery and CommissionsPaymentQuery
                    ' branches, where SellerName fills.
                    tmpDgc.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                    tmpDgc.Visible = True
                    .Columns.Add(tmpDgc)
                    tmpDgc = Nothing

                    ' Year
                    tmpDgc = New DataGridViewTextBoxColumn
                    tmpDgc.DataPropertyName = "Year"
                    tmpDgc.HeaderText = "Ano"
                    tmpDgc.Name = "DgcYear"
                    tmpDgc.Width = 50
                    tmpDgc.Visible = True
                    tmpDgc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    .Columns.Add(tmpDgc)
                    tmpDgc = Nothing

                    ' Month
                    tmpDgc = New DataGridViewTextBoxColumn
                    tmpDgc.DataPropertyName = "Month"
                    tmpDgc.HeaderText = "Mês"
                    tmpDgc.Name = "DgcMonth"
                    tmpDgc.Width = 30
                    tmpDgc.Visible = True
                    tmpDgc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    .Columns.Add(tmpDgc)
                    tmpDgc = Nothing

                    ' Amount
                    tmpDgc = New DataGridViewTextBoxColumn
                    tmpDgc.DataPropertyName = "Amount"
                    tmpDgc.HeaderText = "Valor"
                    tmpDgc.Name = "DgcAmount"
                    tmpDgc.Width = 80
                    tmpDgc.Visible = True
                    tmpDgc.DefaultCellStyle.Format = "C2"
                    tmpDgc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    .Columns.Add(tmpDgc)
                    tmpDgc = Nothing

                    ' Percentage
                    tmpDgc = New DataGridViewTextBoxColumn
                    tmpDgc.DataPropertyName = "Percentage"
                    tmpDgc.HeaderText = "%"
                    tmpDgc.Name = "DgcPercentage"
                    tmpDgc.Width = 50
                    tmpDgc.Visible = True
                    tmpDgc.DefaultCellStyle.Format = "N2"
                    tmpDgc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    .Columns.Add(tmpDgc)
                    tmpDgc = Nothing

                    ' Comission
                    tmpDgc = New DataGridViewTextBoxColumn
                    tmpDgc.DataPropertyName = "Commission"
                    tmpDgc.HeaderText = "Comissão"
                    tmpDgc.Name = "DgcCommission"
                    tmpDgc.Width = 75
                    tmpDgc.Visible = True
                    tmpDgc.DefaultCellStyle.Format = "C2"
                    tmpDgc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    tmpDgc.DefaultCellStyle.BackColor = Color.LightGreen
                    .Columns.Add(tmpDgc)
                    tmpDgc = Nothing

                    ' Commission ID
                    tmpDgc = New DataGridViewTextBoxColumn
                    tmpDgc.DataPropertyName = "CommissionID"
                    tmpDgc.HeaderText = "Venda"
                    tmpDgc.Name = "DgcCommissionID"
                    tmpDgc.Width = 125
                    ' In this mode and in CommissionsPayment, the CommissionID column is
                    ' right-aligned. The CommissionsPaymentQuery branch leaves it at the default
                    ' alignment.
                    tmpDgc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    tmpDgc.Visible = True
                    .Columns.Add(tmpDgc)
                    tmpDgc = Nothing

                    ' Seller Name
                    tmpDgc = New DataGridViewTextBoxColumn
                    tmpDgc.DataPropertyName = "SellerName"
                    tmpDgc.HeaderText = "Vendedor"
                    tmpDgc.Name = "DgcSellerName"
                    tmpDgc.Width = 150
                    tmpDgc.Visible = True
                    .Columns.Add(tmpDgc)
                    tmpDgc = Nothing

                    ' ... change seller
                    Dim tmpBtnDgc As DataGridViewButtonColumn = New DataGridViewButtonColumn()
                    ' Unbound like the correction buttons, so its cells get no value from the data
                    ' source.
                    tmpBtnDgc.DataPropertyName = Nothing
                    ' This mode adds no DgcCorrectionDetail column. Its only button column is
                    ' DgcSellerChange, headed "<->".
                    tmpBtnDgc.HeaderText = "<->"
                    tmpBtnDgc.Name = "DgcSellerChange"
                    tmpBtnDgc.Width = 30
                    tmpBtnDgc.Visible = True

                    ' The seller-change button is the last column, index 17.
                    .Columns.Add(tmpBtnDgc)

                    ' Single-select, so at most one row is selected when a row action runs in this
                    ' mode.
                    .MultiSelect = False

                End With

            ' Builds 6 columns, all visible and with no button column: Code 0, IssueDate 1,
            ' SellerName 2, SCode 3, SIssueDate 4 and SSellerName 5. The first three are bound to
            ' plain field names and the last three to S-prefixed fields, so each row shows two
            ' sets of code, date and seller side by side.
            Case FormModeEnum.CreditNotesPaymentCheck

                ' Cabeçalho do form
                LblSubtitles.Text = "                                   |_ Verificação de NC / Pagamentos"
                ' As in the other check and payment modes, only the seller combo becomes usable.
                CmbSeller.Enabled = True

                ' Colunas
                With DgvData

                    Dim tmpDgc As DataGridViewTextBoxColumn

                    ' Credit Note ID
                    tmpDgc = New DataGridViewTextBoxColumn
                    ' In this mode the DgcCode column is visible and at index 0. In
                    ' DocumentSellerCheck and CommissionsPayment, a column with the same name is
                    ' hidden at index 6.
                    tmpDgc.DataPropertyName = "Code"
                    tmpDgc.HeaderText = "Code"
                    tmpDgc.Name = "DgcCode"
                    tmpDgc.Width = 125
                    tmpDgc.Visible = True
                    .Columns.Add(tmpDgc)
                    tmpDgc = Nothing

                    ' Issue Date
                    tmpDgc = New DataGridViewTextBoxColumn
                    tmpDgc.DataPropertyName = "IssueDate"
                    tmpDgc.HeaderText = "Data"
                    tmpDgc.Name = "DgcIssueDate"
                    tmpDgc.Width = 100
                    tmpDgc.Visible = True
                    tmpDgc.DefaultCellStyle.Format = "d"
                    .Columns.Add(tmpDgc)
                    tmpDgc = Nothing

                    ' Seller Name
                    tmpDgc = New DataGridViewTextBoxColumn
                    tmpDgc.DataPropertyName = "SellerName"
                    tmpDgc.HeaderText = "Vendedor"
                    tmpDgc.Name = "DgcSellerName"
                    tmpDgc.Width = 150
                    tmpDgc.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                    tmpDgc.Visible = True
                    .Columns.Add(tmpDgc)
                    tmpDgc = Nothing

                    ' Ref Credit Note ID
                    tmpDgc = New DataGridViewTextBoxColumn
                    tmpDgc.DataPropertyName = "SCode"
                    tmpDgc.HeaderText = "Referência"
                    tmpDgc.Name = "DgcSCode"
                    tmpDgc.Width = 125
                    tmpDgc.Visible = True
                    .Columns.Add(tmpDgc)
                    tmpDgc = Nothing

                    ' Ref. Issue Date
                    tmpDgc = New DataGridViewTextBoxColumn
                    ' This column has the same header, "Data", as index 1, so users see two "Data"
                    ' headers. Code has to use the Name to tell the two columns apart.
                    tmpDgc.DataPropertyName = "SIssueDate"
                    tmpDgc.HeaderText = "Data"
                    ' The name is SDgcIssueDate, not DgcSIssueDate, unlike the other S columns. A
                    ' lookup by name must use this exact string.
                    tmpDgc.Name = "SDgcIssueDate"
                    tmpDgc.Width = 100
                    tmpDgc.Visible = True
                    tmpDgc.DefaultCellStyle.Format = "d"
                    .Columns.Add(tmpDgc)
                    tmpDgc = Nothing

                    ' Seller Name
                    tmpDgc = New DataGridViewTextBoxColumn
                    tmpDgc.DataPropertyName = "SSellerName"
                    tmpDgc.HeaderText = "Vendedor"
                    tmpDgc.Name = "DgcSSellerName"
                    tmpDgc.Width = 150
                    ' Two Fill columns with the default FillWeight of 100 split the leftover width
                    ' equally. For example, if 450 pixels remain after the fixed widths
                    ' 125+100+125+100, each Vendedor column gets about 225.
                    tmpDgc.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                    tmpDgc.Visible = True
                    .Columns.Add(tmpDgc)
                    tmpDgc = Nothing


                    ' Single-select, the same value set during the reset.
                    .MultiSelect = False

                End With

            ' Builds the same 9 columns in the same order as SalesQuery, so DgcCorrection is index
            ' 7 and DgcCorrectionDetail index 8. This branch differs only in its subtitle and in
            ' keeping MultiSelect False, and CmbSeller stays disabled.
            Case FormModeEnum.SalesProcessor

                ' Cabeçalho do form
                LblSubtitles.Text = "                                                |_ Contabilização Vendas Mensais"

                ' Colunas
                With DgvData

                    Dim tmpDgc As DataGridViewTextBoxColumn

                    ' ID
                    tmpDgc = New DataGridViewTextBoxColumn
                    tmpDgc.DataPropertyName = "ID"
                    tmpDgc.HeaderText = "ID"
                    tmpDgc.Name = "DgcID"
                    tmpDgc.Width = 100
                    tmpDgc.Visible = True
                    .Columns.Add(tmpDgc)
                    tmpDgc = Nothing

                    ' Seller Name
                    tmpDgc = New DataGridViewTextBoxColumn
                    tmpDgc.DataPropertyName = "SellerName"
                    tmpDgc.HeaderText = "Vendedor"
                    tmpDgc.Name = "DgcSellerName"
                    tmpDgc.Width = 100
                    tmpDgc.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                    tmpDgc.Visible = True
                    .Columns.Add(tmpDgc)
                    tmpDgc = Nothing

                    ' Year
                    tmpDgc = New DataGridViewTextBoxColumn
                    tmpDgc.DataPropertyName = "Year"
                    tmpDgc.HeaderText = "Ano"
                    tmpDgc.Name = "DgcYear"
                    tmpDgc.Width = 75
                    tmpDgc.Visible = True
                    tmpDgc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    .Columns.Add(tmpDgc)
                    tmpDgc = Nothing

                    'Month
                    tmpDgc = New DataGridViewTextBoxColumn
                    tmpDgc.DataPropertyName = "Month"
                    tmpDgc.HeaderText = "Mês"
                    tmpDgc.Name = "DgcMonth"
                    tmpDgc.Width = 50
                    tmpDgc.Visible = True
                    tmpDgc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    .Columns.Add(tmpDgc)
                    tmpDgc = Nothing

                    ' Amount
                    tmpDgc = New DataGridViewTextBoxColumn
                    tmpDgc.DataPropertyName = "Amount"
                    tmpDgc.HeaderText = "Valor"
                    tmpDgc.Name = "DgcAmount"
                    tmpDgc.Width = 100
                    tmpDgc.Visible = True
                    tmpDgc.DefaultCellStyle.Format = "C2"
                    tmpDgc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    .Columns.Add(tmpDgc)
                    tmpDgc = Nothing

                    ' Percentage
                    tmpDgc = New DataGridViewTextBoxColumn
                    tmpDgc.DataPropertyName = "Percentage"
                    tmpDgc.HeaderText = "%"
                    tmpDgc.Name = "DgcPercentage"
                    tmpDgc.Width = 50
                    tmpDgc.Visible = True
                    tmpDgc.DefaultCellStyle.Format = "N2"
                    tmpDgc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    .Columns.Add(tmpDgc)
                    tmpDgc = Nothing

                    ' Correction Amount
                    tmpDgc = New DataGridViewTextBoxColumn
                    tmpDgc.DataPropertyName = "CorrectionAmount"
                    tmpDgc.HeaderText = "Correção"
                    tmpDgc.Name = "DgcCorrectionAmount"
                    tmpDgc.Width = 100
                    tmpDgc.Visible = True
                    tmpDgc.DefaultCellStyle.Format = "C2"
                    tmpDgc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    .Columns.Add(tmpDgc)
                    tmpDgc = Nothing

                    ' Correction raw data
                    tmpDgc = New DataGridViewTextBoxColumn
                    tmpDgc.DataPropertyName = "Correction"
                    tmpDgc.HeaderText = "Correction"
                    tmpDgc.Name = "DgcCorrection"
                    tmpDgc.Width = 100
                    tmpDgc.Visible = False
                    .Columns.Add(tmpDgc)
                    tmpDgc = Nothing

                    ' ... do correction
                    Dim tmpBtnDgc As DataGridViewButtonColumn = New DataGridViewButtonColumn()
                    tmpBtnDgc.DataPropertyName = Nothing
                    tmpBtnDgc.HeaderText = "..."
                    tmpBtnDgc.Name = "DgcCorrectionDetail"
                    tmpBtnDgc.Width = 30
                    tmpBtnDgc.Visible = True

                    .Columns.Add(tmpBtnDgc)

                    ' Unlike SalesQuery, this mode keeps the grid single-select.
                    .MultiSelect = False

                End With

            ' Builds 17 columns. The first eight are hidden: TypeID 0, SellerID 1, IssueDate 2,
            ' PaymentLineID 3, DocumentID 4, RefDocumentID 5, Code 6 and CTableID 7. From
            ' FormatedDocCode 8 to SellerName 16, the indices match DocumentSellerCheck. There is
            ' no button column in this mode.
            Case FormModeEnum.CommissionsPayment

                ' Cabeçalho do form
                LblSubtitles.Text = "                                                             |_ Pagamento de Comissões"
                ' The seller combo is enabled here too.
                CmbSeller.Enabled = True

                ' Colunas
                With DgvData

                    Dim tmpDgc As DataGridViewTextBoxColumn

                    ' TypeID
                    tmpDgc = New DataGridViewTextBoxColumn
                    tmpDgc.DataPropertyName = "TypeID"
                    tmpDgc.HeaderText = "TypeID"
                    tmpDgc.Name = "DgcTypeID"
                    tmpDgc.Width = tmpDgc.MinimumWidth ' hidden; a width under MinimumWidth throws
                    tmpDgc.Visible = False
                    .Columns.Add(tmpDgc)
                    tmpDgc = Nothing

                    ' Seller ID
                    tmpDgc = New DataGridViewTextBoxColumn
                    ' Because TypeID comes first, SellerID sits at index 1 here instead of 0 as in
                    ' DocumentSellerCheck. Code that reads it by index must account for the mode.
                    tmpDgc.DataPropertyName = "SellerID"
                    tmpDgc.HeaderText = "SellerID"
                    tmpDgc.Name = "DgcSellerID"
                    tmpDgc.Width = 125
                    tmpDgc.Visible = False
                    .Columns.Add(tmpDgc)
                    tmpDgc = Nothing

                    ' Issue Date
                    tmpDgc = New DataGridViewTextBoxColumn
                    tmpDgc.DataPropertyName = "IssueDate"
                    tmpDgc.HeaderText = "Data"
                    tmpDgc.Name = "DgcIssueDate"
                    tmpDgc.Width = 100
                    tmpDgc.Visible = False
                    tmpDgc.DefaultCellStyle.Format = "d"
                    .Columns.Add(tmpDgc)
                    tmpDgc = Nothing

                    ' Payment Line ID
                    tmpDgc = New DataGridViewTextBoxColumn
                    tmpDgc.DataPropertyName = "PaymentLineID"
                    tmpDgc.HeaderText = "PaymentLineID"
                    tmpDgc.Name = "DgcPaymentLineID"
                    tmpDgc.Width = 100
                    tmpDgc.Visible = False
                    .Columns.Add(tmpDgc)
                    tmpDgc = Nothing

                    ' Document ID
                    tmpDgc = New DataGridViewTextBoxColumn
                    tmpDgc.DataPropertyName = "DocumentID"
                    tmpDgc.HeaderText = "DocumentID"
                    tmpDgc.Name = "DgcDocumentID"
                    tmpDgc.Width = 100
                    tmpDgc.Visible = False
                    .Columns.Add(tmpDgc)
                    tmpDgc = Nothing

                    ' Ref. Document ID
                    tmpDgc = New DataGridViewTextBoxColumn
                    tmpDgc.DataPropertyName = "RefDocumentID"
                    tmpDgc.HeaderText = "RefDocumentID"
                    tmpDgc.Name = "DgcRefDocumentID"
                    tmpDgc.Width = 100
                    tmpDgc.Visible = False
                    .Columns.Add(tmpDgc)
                    tmpDgc = Nothing

                    ' Code
                    tmpDgc = New DataGridViewTextBoxColumn
                    tmpDgc.DataPropertyName = "Code"
                    tmpDgc.HeaderText = "Code"
                    tmpDgc.Name = "DgcCode"
                    tmpDgc.Width = 100
                    tmpDgc.Visible = False
                    .Columns.Add(tmpDgc)
                    tmpDgc = Nothing

                    ' CTable ID
                    tmpDgc = New DataGridViewTextBoxColumn
                    tmpDgc.DataPropertyName = "CTableID"
                    tmpDgc.HeaderText = "CTableID"
                    tmpDgc.Name = "DgcCTableID"
                    tmpDgc.Width = 100
                    tmpDgc.Visible = False
                    .Columns.Add(tmpDgc)
                    tmpDgc = Nothing

                    ' Formated Document Code
                    tmpDgc = New DataGridViewTextBoxColumn
                    tmpDgc.DataPropertyName = "FormatedDocCode"
                    tmpDgc.HeaderText = "Código"
                    tmpDgc.Name = "DgcFormatedDocCode"
                    tmpDgc.Width = 225
                    tmpDgc.Visible = True
                    .Columns.Add(tmpDgc)
                    tmpDgc = Nothing

                    ' Customer Name
                    tmpDgc = New DataGridViewTextBoxColumn
                    tmpDgc.DataPropertyName = "CustomerName"
                    tmpDgc.HeaderText = "Cliente"
                    tmpDgc.Name = "DgcCustomerName"
                    tmpDgc.Width = 150
                    tmpDgc.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                    tmpDgc.Visible = True
                    .Columns.Add(tmpDgc)
                    tmpDgc = Nothing

                    ' Year
                    tmpDgc = New DataGridViewTextBoxColumn
                    tmpDgc.DataPropertyName = "Year"
                    tmpDgc.HeaderText = "Ano"
                    tmpDgc.Name = "DgcYear"
                    tmpDgc.Width = 50
                    tmpDgc.Visible = True
                    tmpDgc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    .Columns.Add(tmpDgc)
                    tmpDgc = Nothing

                    ' Month
                    tmpDgc = New DataGridViewTextBoxColumn
                    tmpDgc.DataPropertyName = "Month"
                    tmpDgc.HeaderText = "Mês"
                    tmpDgc.Name = "DgcMonth"
                    tmpDgc.Width = 30
                    tmpDgc.Visible = True
                    tmpDgc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    .Columns.Add(tmpDgc)
                    tmpDgc = Nothing

                    ' Amount
                    tmpDgc = New DataGridViewTextBoxColumn
                    tmpDgc.DataPropertyName = "Amount"
                    tmpDgc.HeaderText = "Valor"
                    tmpDgc.Name = "DgcAmount"
                    tmpDgc.Width = 80
                    tmpDgc.Visible = True
                    tmpDgc.DefaultCellStyle.Format = "C2"
                    tmpDgc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    .Columns.Add(tmpDgc)
                    tmpDgc = Nothing

                    ' Percentage
                    tmpDgc = New DataGridViewTextBoxColumn
                    tmpDgc.DataPropertyName = "Percentage"
                    tmpDgc.HeaderText = "%"
                    tmpDgc.Name = "DgcPercentage"
                    tmpDgc.Width = 50
                    tmpDgc.Visible = True
                    tmpDgc.DefaultCellStyle.Format = "N2"
                    tmpDgc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    .Columns.Add(tmpDgc)
                    tmpDgc = Nothing

                    ' Comission
                    tmpDgc = New DataGridViewTextBoxColumn
                    tmpDgc.DataPropertyName = "Commission"
                    tmpDgc.HeaderText = "Comissão"
                    tmpDgc.Name = "DgcCommission"
                    tmpDgc.Width = 75
                    tmpDgc.Visible = True
                    tmpDgc.DefaultCellStyle.Format = "C2"
                    tmpDgc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    tmpDgc.DefaultCellStyle.BackColor = Color.LightGreen
                    .Columns.Add(tmpDgc)
                    tmpDgc = Nothing

                    ' Commission ID
                    tmpDgc = New DataGridViewTextBoxColumn
                    tmpDgc.DataPropertyName = "CommissionID"
                    tmpDgc.HeaderText = "Venda"
                    tmpDgc.Name = "DgcCommissionID"
                    tmpDgc.Width = 125
                    tmpDgc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    tmpDgc.Visible = True
                    .Columns.Add(tmpDgc)
                    tmpDgc = Nothing

                    ' Seller Name
                    tmpDgc = New DataGridViewTextBoxColumn
                    tmpDgc.DataPropertyName = "SellerName"
                    tmpDgc.HeaderText = "Vendedor"
                    tmpDgc.Name = "DgcSellerName"
                    tmpDgc.Width = 150
                    tmpDgc.Visible = True
                    .Columns.Add(tmpDgc)
                    tmpDgc = Nothing

                    ' Single-select; the grid ends with SellerName at index 16 as its last column.
                    .MultiSelect = False

                End With

            ' Any other mode value leaves the reset state as it is: no columns, an empty subtitle,
            ' CmbSeller disabled and MultiSelect False. No error is raised.
            Case Else


        End Select

    End Sub

#End Region

End Class
