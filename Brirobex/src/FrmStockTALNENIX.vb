''' <summary>
''' A Windows form that reports sales and purchase amounts per document type over a date range,
''' using the whole data set or only the rows picked out by the products, services or truckage radio
''' buttons. The constructor creates the model context, but the context is only opened in the Shown
''' handler, which then calls LoadData. LoadData builds one T-SQL batch from the checkboxes, radio
''' buttons and date pickers, runs it through the shared context, binds the result to the grid and
''' fills the per-type and group total labels from the grid rows. If opening or loading fails, the
''' form logs the error, shows a message, clears the context and closes itself; FormClosed closes
''' whatever context is still set. The checkbox handler only enables or dims labels, so changed
''' boxes take effect after the next Refresh.
''' </summary>
Public Class FrmStockTALNENIX

#Region "Private Variables"

    ''' <summary>
    ''' The database context shared by every handler. It is set to Nothing after any failure or
    ''' close, and FormClosed relies on that to avoid closing it twice.
    ''' </summary>
    Private _modelContext As Model.ModelContext = Nothing

#End Region

#Region "Constructor"
    ''' <summary>
    ''' The connection is only built here; Open is called in the Shown handler so that a failure can
    ''' be reported once the form is visible.
    ''' </summary>
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        _modelContext = New Model.ModelContext(My.Settings.BrirobexConnectionString)

    End Sub
#End Region

#Region "Load & Closing Methods"

    Private Sub FrmStockTALNENIX_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' Open returns False on failure. The field is cleared so that FormClosed does not try to
        ' close a context that never opened.
        If Not Me._modelContext.Open() Then
            Me._modelContext = Nothing
            Call Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - INICIO - Erro ao aceder a base de dados!")
            BrirobexComponents.MessageBox.Show("Erro ao aceder a base de dados!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            ' Return is needed after Close so that LoadData is not called with a context that is
            ' now Nothing.
            Me.Close()
            Return
        End If

        ' A failed load is treated like a failed open: the context is closed and cleared, the
        ' error is logged and shown, and the form closes.
        If Not Me.LoadData() Then
            Me._modelContext.Close()
            Me._modelContext = Nothing
            Call Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - INICIO - Erro ao aceder a documentos de stock!")
            BrirobexComponents.MessageBox.Show("Erro ao calcular dados de stock!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Me.Close()
        End If
    End Sub

    Private Sub FrmStockTALNENIX_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' The check covers the failure paths in Shown and Refresh, which have already closed and
        ' cleared the field before the form closes.
        If Me._modelContext IsNot Nothing Then Me._modelContext.Close()
        Me._modelContext = Nothing
    End Sub

#End Region

#Region "Funções Privadas"

    ''' <summary>
    ''' Returns True after binding the grid and filling every total label. Returns False after
    ''' logging the context's last exception, in which case the callers close the context and the
    ''' form.
    ''' </summary>
    Public Function LoadData() As Boolean

        Dim docTypeList As List(Of String) = New List(Of String)
        Dim docTypeString As String = String.Empty
        Dim success As Boolean
        Dim dt As DataTable
        Dim cmd As String = String.Empty

        ' "0" is always added, so the IN lists below are never empty and stay valid SQL even with
        ' no box checked. For example, with only the 13 and 34 boxes checked, docTypeString
        ' becomes "0,13,34".
        docTypeList.Add("0")
        If ChkDocTypeID001.Checked Then docTypeList.Add("1")
        If ChkDocTypeID013.Checked Then docTypeList.Add("13")
        If ChkDocTypeID033.Checked Then docTypeList.Add("33")
        If ChkDocTypeID010.Checked Then docTypeList.Add("10")
        If ChkDocTypeID011.Checked Then docTypeList.Add("11")
        If ChkDocTypeID034.Checked Then docTypeList.Add("34")

        ' The list holds only the fixed literals above, which is why it is concatenated straight
        ' into the SQL text instead of being passed as a parameter.
        docTypeString = String.Join(",", docTypeList)

        ' Each radio branch declares two table variables with the same columns and fills them with
        ' INSERT ... EXEC. The third procedure argument is NULL for RadAll and 'P', 'S' or 'T' for
        ' the other buttons. The variables are named differently in each branch, so the FROM
        ' clause below must use the names from the same branch.
        If RadAll.Checked Then
            cmd = cmd & "DECLARE @CMV_Sales TABLE" & vbNewLine
            cmd = cmd & "(" & vbNewLine
            cmd = cmd & "   DocTypeID INT" & vbNewLine
            cmd = cmd & "   , DocTypeDescription VARCHAR(64)" & vbNewLine
            cmd = cmd & "   , DocCode VARCHAR(16)" & vbNewLine
            cmd = cmd & "   , SalesAmount DECIMAL(18, 3)" & vbNewLine
            cmd = cmd & "   , PurchasesAmount DECIMAL(18, 3)" & vbNewLine
            cmd = cmd & ");" & vbNewLine

            cmd = cmd & "DECLARE @CMV_SalesPurchases TABLE" & vbNewLine
            cmd = cmd & "(" & vbNewLine
            cmd = cmd & "   DocTypeID INT" & vbNewLine
            cmd = cmd & "   , DocTypeDescription VARCHAR(64)" & vbNewLine
            cmd = cmd & "   , DocCode VARCHAR(16)" & vbNewLine
            cmd = cmd & "   , SalesAmount DECIMAL(18, 3)" & vbNewLine
            cmd = cmd & "   , PurchasesAmount DECIMAL(18, 3)" & vbNewLine
            cmd = cmd & ");" & vbNewLine

            ' INSERT ... EXEC only works if the procedure's result set matches the five declared
            ' columns in number and order. Both procedures receive the same @BeginDate and
            ' @EndDate parameters.
            cmd = cmd & "INSERT INTO @CMV_Sales EXEC [dbo].[spSELECT_dbo_CMV_Sales] @BeginDate, @EndDate, NULL;" & vbNewLine
            cmd = cmd & "INSERT INTO @CMV_SalesPurchases EXEC [dbo].[spSELECT_dbo_CMV_SalesPurchases] @BeginDate, @EndDate, NULL;" & vbNewLine
        ElseIf RadProducts.Checked Then
            cmd = cmd & "DECLARE @CMV_SalesP TABLE" & vbNewLine
            cmd = cmd & "(" & vbNewLine
            cmd = cmd & "   DocTypeID INT" & vbNewLine
            cmd = cmd & "   , DocTypeDescription VARCHAR(64)" & vbNewLine
            cmd = cmd & "   , DocCode VARCHAR(16)" & vbNewLine
            cmd = cmd & "   , SalesAmount DECIMAL(18, 3)" & vbNewLine
            cmd = cmd & "   , PurchasesAmount DECIMAL(18, 3)" & vbNewLine
            cmd = cmd & ");" & vbNewLine

            cmd = cmd & "DECLARE @CMV_SalesPurchasesP TABLE" & vbNewLine
            cmd = cmd & "(" & vbNewLine
            cmd = cmd & "   DocTypeID INT" & vbNewLine
            cmd = cmd & "   , DocTypeDescription VARCHAR(64)" & vbNewLine
            cmd = cmd & "   , DocCode VARCHAR(16)" & vbNewLine
            cmd = cmd & "   , SalesAmount DECIMAL(18, 3)" & vbNewLine
            cmd = cmd & "   , PurchasesAmount DECIMAL(18, 3)" & vbNewLine
            cmd = cmd & ");" & vbNewLine

            cmd = cmd & "INSERT INTO @CMV_SalesP EXEC [dbo].[spSELECT_dbo_CMV_Sales] @BeginDate, @EndDate, 'P';" & vbNewLine
            cmd = cmd & "INSERT INTO @CMV_SalesPurchasesP EXEC [dbo].[spSELECT_dbo_CMV_SalesPurchases] @BeginDate, @EndDate, 'P';" & vbNewLine
        ElseIf RadServices.Checked Then
            cmd = cmd & "DECLARE @CMV_SalesS TABLE" & vbNewLine
            cmd = cmd & "(" & vbNewLine
            cmd = cmd & "   DocTypeID INT" & vbNewLine
            cmd = cmd & "   , DocTypeDescription VARCHAR(64)" & vbNewLine
            cmd = cmd & "   , DocCode VARCHAR(16)" & vbNewLine
            cmd = cmd & "   , SalesAmount DECIMAL(18, 3)" & vbNewLine
            cmd = cmd & "   , PurchasesAmount DECIMAL(18, 3)" & vbNewLine
            cmd = cmd & ");" & vbNewLine

            cmd = cmd & "DECLARE @CMV_SalesPurchasesS TABLE" & vbNewLine
            cmd = cmd & "(" & vbNewLine
            cmd = cmd & "   DocTypeID INT" & vbNewLine
            cmd = cmd & "   , DocTypeDescription VARCHAR(64)" & vbNewLine
            cmd = cmd & "   , DocCode VARCHAR(16)" & vbNewLine
            cmd = cmd & "   , SalesAmount DECIMAL(18, 3)" & vbNewLine
            cmd = cmd & "   , PurchasesAmount DECIMAL(18, 3)" & vbNewLine
            cmd = cmd & ");" & vbNewLine

            cmd = cmd & "INSERT INTO @CMV_SalesS EXEC [dbo].[spSELECT_dbo_CMV_Sales] @BeginDate, @EndDate, 'S';" & vbNewLine
            cmd = cmd & "INSERT INTO @CMV_SalesPurchasesS EXEC [dbo].[spSELECT_dbo_CMV_SalesPurchases] @BeginDate, @EndDate, 'S';" & vbNewLine
        ElseIf RadTruckage.Checked Then
            cmd = cmd & "DECLARE @CMV_SalesT TABLE" & vbNewLine
            cmd = cmd & "(" & vbNewLine
            cmd = cmd & "   DocTypeID INT" & vbNewLine
            cmd = cmd & "   , DocTypeDescription VARCHAR(64)" & vbNewLine
            cmd = cmd & "   , DocCode VARCHAR(16)" & vbNewLine
            cmd = cmd & "   , SalesAmount DECIMAL(18, 3)" & vbNewLine
            cmd = cmd & "   , PurchasesAmount DECIMAL(18, 3)" & vbNewLine
            cmd = cmd & ");" & vbNewLine

            cmd = cmd & "DECLARE @CMV_SalesPurchasesT TABLE" & vbNewLine
            cmd = cmd & "(" & vbNewLine
            cmd = cmd & "   DocTypeID INT" & vbNewLine
            cmd = cmd & "   , DocTypeDescription VARCHAR(64)" & vbNewLine
            cmd = cmd & "   , DocCode VARCHAR(16)" & vbNewLine
            cmd = cmd & "   , SalesAmount DECIMAL(18, 3)" & vbNewLine
            cmd = cmd & "   , PurchasesAmount DECIMAL(18, 3)" & vbNewLine
            cmd = cmd & ");" & vbNewLine

            cmd = cmd & "INSERT INTO @CMV_SalesT EXEC [dbo].[spSELECT_dbo_CMV_Sales] @BeginDate, @EndDate, 'T';" & vbNewLine
            cmd = cmd & "INSERT INTO @CMV_SalesPurchasesT EXEC [dbo].[spSELECT_dbo_CMV_SalesPurchases] @BeginDate, @EndDate, 'T';" & vbNewLine
        End If

        ' A single SELECT serves every branch. Only the FROM and JOIN lines below change with the
        ' radio choice.
        cmd = cmd & "SELECT" & vbNewLine
        cmd = cmd & "    s.DocTypeID" & vbNewLine
        cmd = cmd & "    , s.DocTypeDescription" & vbNewLine
        cmd = cmd & "    , s.DocCode" & vbNewLine
        cmd = cmd & "    , s.SalesAmount AS SalesAmount" & vbNewLine
        ' ISNULL turns a missing amount into 0, so a sales row with PurchasesAmount 10 and no
        ' matching purchases row gives 10 + 0 = 10 instead of NULL.
        cmd = cmd & "    , ISNULL(s.PurchasesAmount, 0) + ISNULL(p.PurchasesAmount, 0) AS PurchasesAmount" & vbNewLine

        ' The radio buttons are tested in the same order as in the declaration block, so the same
        ' branch is taken and the table variables it names exist in the batch.
        If RadAll.Checked Then
            cmd = cmd & "FROM @CMV_Sales s" & vbNewLine
            ' The LEFT OUTER JOIN keeps every sales row. The p columns are NULL when no purchases
            ' row has the same DocCode.
            cmd = cmd & "LEFT OUTER JOIN @CMV_SalesPurchases p ON s.DocCode = p.DocCode" & vbNewLine
        ElseIf RadProducts.Checked Then
            cmd = cmd & "FROM @CMV_SalesP s" & vbNewLine
            cmd = cmd & "LEFT OUTER JOIN @CMV_SalesPurchasesP p ON s.DocCode = p.DocCode" & vbNewLine
        ElseIf RadServices.Checked Then
            cmd = cmd & "FROM @CMV_SalesS s" & vbNewLine
            cmd = cmd & "LEFT OUTER JOIN @CMV_SalesPurchasesS p ON s.DocCode = p.DocCode" & vbNewLine
        ElseIf RadTruckage.Checked Then
            cmd = cmd & "FROM @CMV_SalesT s" & vbNewLine
            cmd = cmd & "LEFT OUTER JOIN @CMV_SalesPurchasesT p ON s.DocCode = p.DocCode" & vbNewLine
        End If

        cmd = cmd & "WHERE" & vbNewLine
        ' Filters the sales rows by the checked document types.
        cmd = cmd & "    s.DocTypeID IN (" & docTypeString & ")" & vbNewLine
        ' When no purchases row matched, ISNULL falls back to the sales row's own type. In that
        ' case only s.DocTypeID has to be in the list; a matched row also needs the purchases
        ' row's type to be in it.
        cmd = cmd & "    AND ISNULL(p.DocTypeID, s.DocTypeID) IN (" & docTypeString & ")" & vbNewLine

        ' Both pickers are widened to whole days and written back, so the user sees the real
        ' range. For example, an end value at 14:30 becomes 23:59:59 of the same day, so that
        ' day's documents are included.
        DtpBegin.Value = New DateTime(DtpBegin.Value.Year, DtpBegin.Value.Month, DtpBegin.Value.Day, 0, 0, 0)
        DtpEnd.Value = New DateTime(DtpEnd.Value.Year, DtpEnd.Value.Month, DtpEnd.Value.Day, 23, 59, 59)

        ' Each key is a typed DateTime parameter whose name matches a placeholder used in the
        ' batch, and each value is the picker value to bind to it.
        Dim param As New Dictionary(Of SqlClient.SqlParameter, Object)
        param.Add(New SqlClient.SqlParameter("@BeginDate", SqlDbType.DateTime), Me.DtpBegin.Value)
        param.Add(New SqlClient.SqlParameter("@EndDate", SqlDbType.DateTime), Me.DtpEnd.Value)

        ' The call reports its outcome through success, which decides whether the result is shown
        ' or the exception is logged.
        dt = Me._modelContext.ExecuteReader(cmd, param, success)

        If success Then

            ' Binding replaces any previous result, so a Refresh shows only the latest query.
            Me.DgvData.DataSource = dt
            Me.LblCount.Text = Me.DgvData.Rows.Count


            ' Each sales total pairs with one document type: total1111 with 1, total1211 with 13,
            ' total1221 with 33, total1231 with 10, total1232 with 11 and total1251 with 34.
            Dim total1111, total1211, total1221, total1231, total1232, total1251 As Decimal

            Dim totalCompras001, totalCompras010, totalCompras011, totalCompras013, totalCompras033, totalCompras034 As Decimal

            total1111 = 0

            ' Totals are read back from the bound grid cells rather than from dt, so they depend
            ' on the grid columns named DgcDocTypeID, DgcSalesAmount and DgcPurchasesAmount being
            ' bound to the query's columns.
            For Each row As DataGridViewRow In Me.DgvData.Rows
                If row.Cells("DgcDocTypeID").Value = 1 Then
                    total1111 = total1111 + row.Cells("DgcSalesAmount").Value
                End If
            Next

            ' The format pattern turns 1234.5 into "€ 1,234.50", with the group and decimal
            ' separators taken from the current culture.
            Me.LblDocTypeSalesTotal001.Text = Format(total1111, "€ #,##0.00")

            totalCompras001 = 0

            ' Each type needs a second pass over the rows for its purchases column. The same
            ' pattern repeats for types 13, 33, 10, 11 and 34 below.
            For Each row As DataGridViewRow In Me.DgvData.Rows
                If row.Cells("DgcDocTypeID").Value = 1 Then
                    totalCompras001 = totalCompras001 + row.Cells("DgcPurchasesAmount").Value
                End If
            Next

            Me.LblDocTypePurchasesTotal001.Text = Format(totalCompras001, "€ #,##0.00")

            total1211 = 0

            For Each row As DataGridViewRow In Me.DgvData.Rows
                If row.Cells("DgcDocTypeID").Value = 13 Then
                    total1211 = total1211 + row.Cells("DgcSalesAmount").Value
                End If
            Next

            Me.LblDocTypeSalesTotal013.Text = Format(total1211, "€ #,##0.00")

            totalCompras013 = 0

            For Each row As DataGridViewRow In Me.DgvData.Rows
                If row.Cells("DgcDocTypeID").Value = 13 Then
                    totalCompras013 = totalCompras013 + row.Cells("DgcPurchasesAmount").Value
                End If
            Next

            Me.LblDocTypePurchasesTotal013.Text = Format(totalCompras013, "€ #,##0.00")

            total1221 = 0

            For Each row As DataGridViewRow In Me.DgvData.Rows
                If row.Cells("DgcDocTypeID").Value = 33 Then
                    total1221 = total1221 + row.Cells("DgcSalesAmount").Value
                End If
            Next

            Me.LblDocTypeSalesTotal033.Text = Format(total1221, "€ #,##0.00")

            totalCompras033 = 0

            For Each row As DataGridViewRow In Me.DgvData.Rows
                If row.Cells("DgcDocTypeID").Value = 33 Then
                    totalCompras033 = totalCompras033 + row.Cells("DgcPurchasesAmount").Value
                End If
            Next

            Me.LblDocTypePurchasesTotal033.Text = Format(totalCompras033, "€ #,##0.00")

            total1231 = 0

            For Each row As DataGridViewRow In Me.DgvData.Rows
                If row.Cells("DgcDocTypeID").Value = 10 Then
                    total1231 = total1231 + row.Cells("DgcSalesAmount").Value
                End If
            Next

            Me.LblDocTypeSalesTotal010.Text = Format(total1231, "€ #,##0.00")

            totalCompras010 = 0

            For Each row As DataGridViewRow In Me.DgvData.Rows
                If row.Cells("DgcDocTypeID").Value = 10 Then
                    totalCompras010 = totalCompras010 + row.Cells("DgcPurchasesAmount").Value
                End If
            Next

            Me.LblDocTypePurchasesTotal010.Text = Format(totalCompras010, "€ #,##0.00")

            total1232 = 0

            For Each row As DataGridViewRow In Me.DgvData.Rows
                If row.Cells("DgcDocTypeID").Value = 11 Then
                    total1232 = total1232 + row.Cells("DgcSalesAmount").Value
                End If
            Next

            Me.LblDocTypeSalesTotal011.Text = Format(total1232, "€ #,##0.00")

            totalCompras011 = 0

            For Each row As DataGridViewRow In Me.DgvData.Rows
                If row.Cells("DgcDocTypeID").Value = 11 Then
                    totalCompras011 = totalCompras011 + row.Cells("DgcPurchasesAmount").Value
                End If
            Next

            Me.LblDocTypePurchasesTotal011.Text = Format(totalCompras011, "€ #,##0.00")


            ' Types 11 and 34 make up group B in the totals below.
            total1251 = 0

            For Each row As DataGridViewRow In Me.DgvData.Rows
                If row.Cells("DgcDocTypeID").Value = 34 Then
                    total1251 = total1251 + row.Cells("DgcSalesAmount").Value
                End If
            Next

            Me.LblDocTypeSalesTotal034.Text = Format(total1251, "€ #,##0.00")

            totalCompras034 = 0

            For Each row As DataGridViewRow In Me.DgvData.Rows
                If row.Cells("DgcDocTypeID").Value = 34 Then
                    totalCompras034 = totalCompras034 + row.Cells("DgcPurchasesAmount").Value
                End If
            Next

            Me.LblDocTypePurchasesTotal034.Text = Format(totalCompras034, "€ #,##0.00")

            ' Group A adds types 1, 13, 33 and 10, group B adds 11 and 34, and group C is A minus
            ' B. For example, A = 1000 and B = 200 give C = 800. An unchecked type adds 0 because
            ' the WHERE clause removed its rows.
            Me.LblDocTypeSalesTotalA.Text = Format((total1111 + total1211 + total1221 + total1231), "€ #,##0.00")
            Me.LblDocTypePurchasesTotalA.Text = Format((totalCompras001 + totalCompras013 + totalCompras033 + totalCompras010), "€ #,##0.00")

            Me.LblDocTypeSalesTotalB.Text = Format((total1232 + total1251), "€ #,##0.00")
            Me.LblDocTypePurchasesTotalB.Text = Format((totalCompras011 + totalCompras034), "€ #,##0.00")

            Me.LblDocTypeSalesTotalC.Text = Format((total1111 + total1211 + total1221 + total1231) - (total1232 + total1251), "€ #,##0.00")
            Me.LblDocTypePurchasesTotalC.Text = Format((totalCompras001 + totalCompras013 + totalCompras033 + totalCompras010) - (totalCompras011 + totalCompras034), "€ #,##0.00")


            Return True

        Else

            ' The context keeps its last exception, so it is logged here, before the caller closes
            ' the context.
            Me._modelContext.LogException(Me._modelContext.LastException)
            Return False

        End If

    End Function

#End Region

#Region "Controlo dos Dados"

    ''' <summary>
    ''' Re-runs the query with the current pickers, boxes and radio choice. A failure tears down the
    ''' context and the form exactly as in the Shown handler.
    ''' </summary>
    Private Sub BtnRefresh_Click(sender As Object, e As EventArgs) Handles BtnRefresh.Click
        If Not Me.LoadData() Then
            Me._modelContext.Close()
            Me._modelContext = Nothing
            Call Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - INICIO - Erro ao aceder a documentos de stock!")

            BrirobexComponents.MessageBox.Show("Erro ao calcular dados de stock!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Me.Close()
        End If
    End Sub

#End Region

#Region "Botões Print, Cancel & Save"

    ''' <summary>
    ''' Closing raises FormClosed, which closes the context.
    ''' </summary>
    Private Sub BtnCancel_Click(sender As Object, e As EventArgs) Handles BtnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Builds tab-separated text from every grid row, not only selected ones, with a header line
    ''' first. Every field, including the last, is followed by a tab, and each line ends with a new
    ''' line.
    ''' </summary>
    Private Sub BtnCopy_Click(sender As Object, e As EventArgs) Handles BtnCopy.Click
        Dim clipboardText As New System.Text.StringBuilder

        Clipboard.Clear()

        'Selected rows, column headers . . . 
        With Me.DgvData
            ' GetFirstColumn and GetNextColumn walk the visible columns in display order, so the
            ' copied column order matches what the user sees on screen.
            Dim copyColumn As DataGridViewColumn = .Columns.GetFirstColumn(DataGridViewElementStates.Visible)

            Do
                clipboardText.Append(copyColumn.HeaderText & vbTab)
                copyColumn = .Columns.GetNextColumn(copyColumn,
                                                    DataGridViewElementStates.Visible,
                                                    DataGridViewElementStates.None)
            Loop While copyColumn IsNot Nothing

            clipboardText.Append(Environment.NewLine)

            ' Selected extended rows, column values . . .
            For Each row As DataGridViewRow In .Rows
                copyColumn = .Columns.GetFirstColumn(DataGridViewElementStates.Visible)

                Do
                    ' An empty cell still gets its tab, so later values stay under the right
                    ' headers.
                    If row.Cells(copyColumn.Index).Value IsNot Nothing Then
                        clipboardText.Append(row.Cells(copyColumn.Index).Value.ToString)
                    End If

                    clipboardText.Append(vbTab)

                    copyColumn = .Columns.GetNextColumn(copyColumn,
                                                        DataGridViewElementStates.Visible,
                                                        DataGridViewElementStates.None)
                Loop While copyColumn IsNot Nothing

                clipboardText.Append(Environment.NewLine)
            Next row

            'Necessary to avoid  and exception when called a second time . . .
            Dim clipboardDataObject As New DataObject()

            ' Establish big text as clipboard content . . .
            clipboardDataObject.SetText(clipboardText.ToString)
            ' Passing True keeps the text on the clipboard after the application exits.
            Clipboard.SetDataObject(clipboardDataObject, True)
        End With

    End Sub

    ''' <summary>
    ''' One handler serves all six boxes. It recomputes every label's state rather than only the
    ''' sender's, so the result does not depend on which box changed. It does not reload the data.
    ''' </summary>
    Private Sub ChkDocTypeID_CheckedChanged(sender As Object, e As EventArgs) Handles ChkDocTypeID001.CheckedChanged, ChkDocTypeID013.CheckedChanged, ChkDocTypeID033.CheckedChanged, ChkDocTypeID034.CheckedChanged, ChkDocTypeID011.CheckedChanged, ChkDocTypeID010.CheckedChanged
        If ChkDocTypeID001.Checked Then
            Me.LblDocTypeSalesTotal001.Enabled = True
            Me.LblDocTypePurchasesTotal001.Enabled = True
        Else
            Me.LblDocTypeSalesTotal001.Enabled = False
            Me.LblDocTypePurchasesTotal001.Enabled = False
        End If

        If ChkDocTypeID013.Checked Then
            Me.LblDocTypeSalesTotal013.Enabled = True
            Me.LblDocTypePurchasesTotal013.Enabled = True
        Else
            Me.LblDocTypeSalesTotal013.Enabled = False
            Me.LblDocTypePurchasesTotal013.Enabled = False
        End If

        If ChkDocTypeID033.Checked Then
            Me.LblDocTypeSalesTotal033.Enabled = True
            Me.LblDocTypePurchasesTotal033.Enabled = True
        Else
            Me.LblDocTypeSalesTotal033.Enabled = False
            Me.LblDocTypePurchasesTotal033.Enabled = False
        End If

        If ChkDocTypeID010.Checked Then
            Me.LblDocTypeSalesTotal010.Enabled = True
            Me.LblDocTypePurchasesTotal010.Enabled = True
        Else
            Me.LblDocTypeSalesTotal010.Enabled = False
            Me.LblDocTypePurchasesTotal010.Enabled = False
        End If

        If ChkDocTypeID011.Checked Then
            Me.LblDocTypeSalesTotal011.Enabled = True
            Me.LblDocTypePurchasesTotal011.Enabled = True
        Else
            Me.LblDocTypeSalesTotal011.Enabled = False
            Me.LblDocTypePurchasesTotal011.Enabled = False
        End If

        If ChkDocTypeID034.Checked Then
            Me.LblDocTypeSalesTotal034.Enabled = True
            Me.LblDocTypePurchasesTotal034.Enabled = True
        Else
            Me.LblDocTypeSalesTotal034.Enabled = False
            Me.LblDocTypePurchasesTotal034.Enabled = False
        End If

        ' A group label is enabled only when every type in that group is checked, which mirrors
        ' the sums in LoadData: A needs 1, 13, 33 and 10, B needs 11 and 34, and C needs all six.
        If Me.ChkDocTypeID001.Checked And Me.ChkDocTypeID013.Checked And Me.ChkDocTypeID033.Checked And Me.ChkDocTypeID010.Checked Then
            Me.LblDocTypeSalesTotalA.Enabled = True
            Me.LblDocTypePurchasesTotalA.Enabled = True
        Else
            Me.LblDocTypeSalesTotalA.Enabled = False
            Me.LblDocTypePurchasesTotalA.Enabled = False
        End If

        If Me.ChkDocTypeID011.Checked And Me.ChkDocTypeID034.Checked Then
            Me.LblDocTypeSalesTotalB.Enabled = True
            Me.LblDocTypePurchasesTotalB.Enabled = True
        Else
            Me.LblDocTypeSalesTotalB.Enabled = False
            Me.LblDocTypePurchasesTotalB.Enabled = False
        End If

        If Me.ChkDocTypeID001.Checked And Me.ChkDocTypeID013.Checked And Me.ChkDocTypeID033.Checked And Me.ChkDocTypeID010.Checked And Me.ChkDocTypeID011.Checked And Me.ChkDocTypeID034.Checked Then
            Me.LblDocTypeSalesTotalC.Enabled = True
            Me.LblDocTypePurchasesTotalC.Enabled = True
        Else
            Me.LblDocTypeSalesTotalC.Enabled = False
            Me.LblDocTypePurchasesTotalC.Enabled = False
        End If

    End Sub

#End Region

End Class
