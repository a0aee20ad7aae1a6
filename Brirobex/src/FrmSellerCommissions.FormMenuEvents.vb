' Drives a seller-commissions window by form mode. Load builds the database context and zeroes the
' running totals, and Shown opens the connection and loads the filter data, closing the form if
' either step fails. Each menu button sets a mode, resets the interface and reloads the filter and
' grid data. The seller, year and month combos then narrow the data in that order, each enabling
' the next. _formMode is shared by all handlers and picks how grid rows are coloured.
Imports BrirobexComponents
Imports System.Data.SqlClient
Imports Brirobex.Model

Partial Public Class FrmSellerCommissions
    Inherits System.Windows.Forms.Form

#Region "Variables"
#End Region

#Region "Form Events"
    ''' <summary>
    ''' fecho do formulário
    ''' </summary>
    Private Sub FrmSellerCommissions_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' FormClosing runs before FormClosed, so the context is closed here while the reference
        ' still exists, and FormClosed then drops it.
        _formMode = FormModeEnum.None
        _modelContext.Close()
    End Sub

    ''' <summary>
    ''' fecho (finalização) do formulário
    ''' </summary>
    Private Sub FrmSellerCommissions_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        _formMode = FormModeEnum.None
        ' Clearing the reference after the form has closed leaves _modelContext as Nothing until a
        ' new Load builds it again.
        _modelContext = Nothing
    End Sub

    ''' <summary>
    ''' inicio do formulário
    ''' </summary>
    Private Sub FrmSellerCommissions_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' get connection to database
        _modelContext = New ModelContext(My.Settings.BrirobexConnectionString)
        ' current form mode
        _formMode = FormModeEnum.None
        ' check processor
        _isDocumentSellerChecked = False
        ' These flags start False on every Load. The DocumentSellerCheck and
        ' CreditNotesPaymentCheck handlers are the only places in this file that set them True,
        ' and only this handler sets them back.
        _isCreditNotesPaymentChecked = False

        ' Totals
        'Sales' Controls
        _salesSum = Decimal.Zero
        ' The document totals start at zero on each Load, before any mode has loaded data.
        _creditsSum = Decimal.Zero
        _commissionsSum = Decimal.Zero
        _correctionsSum = Decimal.Zero
        _total = Decimal.Zero
        ' by Seller
        _sellerTotal = Decimal.Zero

        ' Totals - Selected
        'Sales' Controls
        _salesSelectedSum = Decimal.Zero
        ' A second set of totals, kept apart from the first, also starts at zero.
        _creditsSelectedSum = Decimal.Zero
        _commissionsSelectedSum = Decimal.Zero
        _correctionsSelectedSum = Decimal.Zero
        _totalSelected = Decimal.Zero
        ' by Seller
        _sellerSelectedTotal = Decimal.Zero

        ' Load only builds the context and does not open it. Opening and the first data load wait
        ' until Shown.
        _GuiFormActionInit()
    End Sub

    ''' <summary>
    ''' início final do formulário (depois fo carregar)
    ''' </summary>
    Private Sub FrmSellerCommissions_Shown(sender As Object, e As EventArgs) Handles Me.Shown

        ' open connection to the database
        If Not _modelContext.Open() Then
            ' The log line has the form "user : date - time @ window title - message". Here the
            ' message marks the start of the window.
            Funcoes_Partilhadas.Escreve_Log(Brirobex.Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - INICIO - Erro ao aceder a base de dados!")
            BrirobexComponents.MessageBox.Show("Erro ao aceder a base de dados!",
                Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            ' Closing from Shown still raises FormClosing, which calls _modelContext.Close() on a
            ' context that failed to open.
            Close()
            Exit Sub
        End If

        ' Base Data
        If Not _LoadBaseData() Then
            ' The filter base data is loaded with the mode still None, as set in Load.
            Funcoes_Partilhadas.Escreve_Log(Brirobex.Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - Erro ao aceder a dados para elaboração de filtro!")
            BrirobexComponents.MessageBox.Show("Erro ao aceder a dados para elaboração de filtro!",
                Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Close()
            Exit Sub
        End If

    End Sub
#End Region

#Region "Menu Events"
    ''' <summary>
    ''' pesquisar vendas (tmabém usado para carregar as comissões dos vendedores)
    ''' </summary>
    Private Sub BtnSalesQuery_Click(sender As Object, e As System.EventArgs) Handles BtnSalesQuery.Click

        ' set form mode
        _formMode = FormModeEnum.SalesQuery

        ' set Gui Actions
        _GuiFormActionInit()

        ' load Base Data
        If Not _LoadBaseData() Then
            ' The mode is assigned before any reload. DgvData_CellFormatting picks its colouring
            ' rule from _formMode, so it must already hold the new mode when rows come back.
            Funcoes_Partilhadas.Escreve_Log(Brirobex.Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - Erro ao aceder a dados para elaboração de filtro!")
            BrirobexComponents.MessageBox.Show("Erro ao aceder a dados para elaboração de filtro!",
                Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Close()
            Exit Sub
        End If

        ' load Data
        If Not _LoadData() Then
            ' A failed _LoadData closes the window with no log entry or message from this handler.
            Close()
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' pesquisar comissões pagas
    ''' </summary>
    Private Sub BtnCommissionsPaymentQuery_Click(sender As Object, e As System.EventArgs) Handles BtnCommissionsPaymentQuery.Click

        ' set form mode
        _formMode = FormModeEnum.CommissionsPaymentQuery

        ' set Gui Actions
        _GuiFormActionInit()

        ' load Base Data
        If Not _LoadBaseData() Then
            ' Same sequence as the sales query: set the mode, reset the interface, reload the base
            ' data, then reload the grid. Only the mode value differs.
            Funcoes_Partilhadas.Escreve_Log(Brirobex.Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - Erro ao aceder a dados para elaboração de filtro!")
            BrirobexComponents.MessageBox.Show("Erro ao aceder a dados para elaboração de filtro!",
                Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Close()
            Exit Sub
        End If

        ' load Data
        If Not _LoadData() Then
            Close()
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Verificar Documentos Vendedores Vs Seguradoras
    ''' </summary>
    Private Sub BtnDocumentSellerCheck_Click(sender As Object, e As System.EventArgs) Handles BtnDocumentSellerCheck.Click

        ' set form mode
        _formMode = FormModeEnum.DocumentSellerCheck
        ' The flag is set before _GuiFormActionInit runs, so the interface reset already sees the
        ' check as done.
        _isDocumentSellerChecked = True

        ' set Gui Actions
        _GuiFormActionInit()

        ' load Base Data
        If Not _LoadBaseData() Then
            ' Failure handling matches the other menu handlers: log, warn, then close the window.
            Funcoes_Partilhadas.Escreve_Log(Brirobex.Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - Erro ao aceder a dados para elaboração de filtro!")
            BrirobexComponents.MessageBox.Show("Erro ao aceder a dados para elaboração de filtro!",
                Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Close()
            Exit Sub
        End If

        ' load Data
        If Not _LoadData() Then
            Close()
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Verificar Pagamento de Notas de Crédito aos Vendedores
    ''' </summary>
    Private Sub BtnCreditNotesPaymentCheck_Click(sender As Object, e As System.EventArgs) Handles BtnCreditNotesPaymentCheck.Click

        ' set form mode
        _formMode = FormModeEnum.CreditNotesPaymentCheck
        ' The flag is set before the interface reset, as in the document check. No colouring case
        ' in DgvData_CellFormatting handles this mode, so its rows keep their default colour.
        _isCreditNotesPaymentChecked = True

        ' set Gui Actions
        _GuiFormActionInit()

        ' load Base Data
        If Not _LoadBaseData() Then
            ' A failed base-data load closes the window, the same as in the other menu handlers.
            Funcoes_Partilhadas.Escreve_Log(Brirobex.Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - Erro ao aceder a dados para elaboração de filtro!")
            BrirobexComponents.MessageBox.Show("Erro ao aceder a dados para elaboração de filtro!",
                Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Close()
            Exit Sub
        End If

        ' load Data
        If Not _LoadData() Then
            Close()
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' processar dados
    ''' </summary>
    Private Sub BtnSalesProcessor_Click(sender As Object, e As System.EventArgs) Handles BtnSalesProcessor.Click

        ' set form mode
        _formMode = FormModeEnum.SalesProcessor

        ' set Gui Actions
        _GuiFormActionInit()

        ' load Base Data
        If Not _LoadBaseData() Then
            ' The processor mode colours rows by the same DgcID rule as the sales query.
            Funcoes_Partilhadas.Escreve_Log(Brirobex.Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - Erro ao aceder a dados para elaboração de filtro!")
            BrirobexComponents.MessageBox.Show("Erro ao aceder a dados para elaboração de filtro!",
                Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Close()
            Exit Sub
        End If

        ' load Data
        If Not _LoadData() Then
            Close()
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' pagamento de comissões
    ''' </summary>
    Private Sub BtnCommissionsPayment_Click(sender As Object, e As System.EventArgs) Handles BtnCommissionsPayment.Click

        ' set form mode
        _formMode = FormModeEnum.CommissionsPayment

        ' set Gui Actions
        _GuiFormActionInit()

        ' load Base Data
        If Not _LoadBaseData() Then
            ' The payment mode colours a row PaleVioletRed when its DgcAmount is negative.
            Funcoes_Partilhadas.Escreve_Log(Brirobex.Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - Erro ao aceder a dados para elaboração de filtro!")
            BrirobexComponents.MessageBox.Show("Erro ao aceder a dados para elaboração de filtro!",
                Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Close()
            Exit Sub
        End If

        ' load Data
        If Not _LoadData() Then
            Close()
            Exit Sub
        End If

    End Sub

#End Region

#Region "Controls Events"
    ''' <summary>
    ''' The controls that depend on the seller are disabled first. If a guard or load below fails,
    ''' they stay disabled.
    ''' </summary>
    Private Sub CmbSeller_SelectionChangeCommitted(sender As Object, e As System.EventArgs) Handles CmbSeller.SelectionChangeCommitted

        ' disable control(s)
        CmbYear.Enabled = False
        CmbMonth.Enabled = False
        DgvData.Enabled = False

        ' IsNumeric rejects a SelectedValue that is Nothing or not a number, for example while no
        ' seller is chosen. Or evaluates both sides, which has no side effects here.
        If _formMode = FormModeEnum.None Or Not IsNumeric(CmbSeller.SelectedValue) Then
            ' FormMode not allowed
            Exit Sub
        End If

        ' load Base Data
        If Not _LoadYears() Then
            ' A new seller reloads the year list. The month list is not reloaded here, so CmbMonth
            ' stays disabled until a year is committed.
            Close()
            Exit Sub
        End If

        ' load Data
        If Not _LoadData() Then
            Close()
            Exit Sub
        End If

        ' enable control(s)
        CmbYear.Enabled = True
        ' CmbMonth is left disabled on purpose. It is only enabled by the year handler.
        DgvData.Enabled = True

    End Sub

    ''' <summary>
    ''' Choosing a year leaves the seller combo enabled and locks only the month combo and the grid.
    ''' </summary>
    Private Sub CmbYear_SelectionChangeCommitted(sender As Object, e As System.EventArgs) Handles CmbYear.SelectionChangeCommitted

        ' disable control(s)
        CmbMonth.Enabled = False
        DgvData.Enabled = False

        ' A year only counts when a valid seller is also selected.
        If _formMode = FormModeEnum.None Or Not IsNumeric(CmbSeller.SelectedValue) Or Not IsNumeric(CmbYear.SelectedValue) Then
            ' FormMode not allowed
            Exit Sub
        End If

        ' load Base Data
        If Not _LoadMonths(Nothing, Nothing) Then
            ' Both arguments are passed as Nothing, leaving _LoadMonths to decide the range from
            ' its own defaults.
            Close()
            Exit Sub
        End If

        ' load Data
        If Not _LoadData() Then
            Close()
            Exit Sub
        End If

        ' enable control(s)
        CmbMonth.Enabled = True
        ' The grid is re-enabled after the data for the chosen seller and year has loaded.
        DgvData.Enabled = True

    End Sub

    Private Sub CmbMonth_SelectionChangeCommitted(sender As Object, e As System.EventArgs) Handles CmbMonth.SelectionChangeCommitted

        ' disable control(s)
        DgvData.Enabled = False

        ' All three filters must hold numeric values before the grid reloads for a month.
        If _formMode = FormModeEnum.None Or Not IsNumeric(CmbSeller.SelectedValue) Or Not IsNumeric(CmbYear.SelectedValue) Or Not IsNumeric(CmbMonth.SelectedValue) Then
            ' FormMode not allowed
            Exit Sub
        End If

        ' load Data
        If Not _LoadData() Then
            ' The month list is not reloaded, because only the grid depends on the month.
            Close()
            Exit Sub
        End If

        ' enable control(s)
        CmbSeller.Enabled = True
        ' Every filter control and the grid are enabled again once a month has loaded.
        CmbYear.Enabled = True
        CmbMonth.Enabled = True
        DgvData.Enabled = True

    End Sub
#End Region

#Region "DataGridView - Events"

    ''' <summary>
    ''' change backcolor for cell values
    ''' DgvData_CellFormatting
    ''' </summary>
    Private Sub DgvData_CellFormatting(sender As Object, e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles DgvData.CellFormatting

        ' check FormMode
        If _formMode = FormModeEnum.None Or e.RowIndex < 0 Then
            ' FormMode not allowed
            Exit Sub
        End If

        ' set row color
        For Each row As DataGridViewRow In DgvData.Rows()
            ' Each formatting event with a data row index walks every grid row, not just the row
            ' being formatted. A row is only coloured here and never reset to its default colour.
            Select Case _formMode
                ' Example: a DgcID of 12 trims to "12", whose last character "2" is not "1", so
                ' the row turns DarkGoldenrod. A DgcID of 21 ends in "1" and keeps its colour.
                Case FormModeEnum.SalesQuery
                    ' Contains guards against grids whose columns lack DgcID, and AndAlso stops
                    ' before the numeric comparison when the cell is empty or not a number.
                    If DgvData.Columns.Contains("DgcID") _
                            AndAlso IsNumeric(row.Cells("DgcID").Value) _
                            AndAlso row.Cells("DgcID").Value > 0 _
                            AndAlso Strings.Right(row.Cells("DgcID").Value.ToString.Trim, 1) <> "1" Then
                        ' color row
                        row.DefaultCellStyle.BackColor = Color.DarkGoldenrod
                    End If

                Case FormModeEnum.CommissionsPaymentQuery
                    ' Only rows whose DgcTypeID equals exactly 1 are coloured.
                    If DgvData.Columns.Contains("DgcTypeID") _
                            AndAlso IsNumeric(row.Cells("DgcTypeID").Value) _
                            AndAlso row.Cells("DgcTypeID").Value = 1 Then
                        ' color row
                        row.DefaultCellStyle.BackColor = Color.DarkGoldenrod
                    End If

                Case FormModeEnum.DocumentSellerCheck
                    ' A negative DgcAmountType, for example -1, colours the row PaleVioletRed.
                    ' Zero or a positive value leaves it unchanged.
                    If DgvData.Columns.Contains("DgcAmountType") _
                            AndAlso IsNumeric(row.Cells("DgcAmountType").Value) _
                            AndAlso row.Cells("DgcAmountType").Value < 0 Then
                        ' color row
                        row.DefaultCellStyle.BackColor = Color.PaleVioletRed
                    End If

                Case FormModeEnum.SalesProcessor
                    ' Same test as SalesQuery: a positive DgcID whose trimmed text does not end in
                    ' "1" colours the row.
                    If DgvData.Columns.Contains("DgcID") _
                            AndAlso IsNumeric(row.Cells("DgcID").Value) _
                            AndAlso row.Cells("DgcID").Value > 0 _
                            AndAlso Strings.Right(row.Cells("DgcID").Value.ToString.Trim, 1) <> "1" Then
                        ' color row
                        row.DefaultCellStyle.BackColor = Color.DarkGoldenrod
                    End If

                Case FormModeEnum.CommissionsPayment
                    ' A negative DgcAmount, for example -25.50, colours the row PaleVioletRed. An
                    ' empty or non-numeric cell is skipped by IsNumeric.
                    If DgvData.Columns.Contains("DgcAmount") _
                            AndAlso IsNumeric(row.Cells("DgcAmount").Value) _
                            AndAlso row.Cells("DgcAmount").Value < 0 Then
                        ' color row
                        row.DefaultCellStyle.BackColor = Color.PaleVioletRed
                    End If

            End Select

        Next row
    End Sub

#End Region


End Class
