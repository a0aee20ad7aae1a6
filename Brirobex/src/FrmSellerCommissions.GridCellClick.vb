' Reacts to clicks and selection changes on the form's data grid according to the current value of
' _formMode, and handles the commission-payment and print buttons. A click on the first or last
' column of a data row can show a row's correction notes, let the user move a document to another
' seller chosen from the entries in CmbSeller, or run a parameterised SQL query through
' _modelContext that lists the sales lines behind a monthly total. The handlers depend on the grid
' having the named columns (DgcCorrection, DgcSellerID, DgcDocumentID, DgcSellerName, DgcID) for
' the active mode. Failures while saving or reloading data close the form.
Option Explicit On

Imports BrirobexComponents


Imports Brirobex.Model

Partial Public Class FrmSellerCommissions
    Inherits System.Windows.Forms.Form

#Region "Include Fields"

#End Region

#Region "Event Handlers"

    ''' <summary>
    ''' Dispatches a cell click on _formMode. Every branch that does anything reacts only when the
    ''' clicked column is the first or the last grid column, so clicks on other cells are ignored.
    ''' </summary>
    Private Sub DgvData_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DgvData.CellClick
        ' A RowIndex of -1 means the column header was clicked, so header clicks and the None mode
        ' both end here. Or evaluates both sides, which is harmless because both are plain
        ' comparisons.
        If Me._formMode = FormModeEnum.None Or e.RowIndex < 0 Then Exit Sub

        ' A mode with no Case here, or with an empty Case, falls through and does nothing.
        Select Case Me._formMode

            ' These two modes deliberately take no action on a click.
            Case FormModeEnum.CreditNotesPaymentCheck
            Case FormModeEnum.CommissionsPayment

            Case FormModeEnum.CommissionsPaymentQuery
                ' Shows the correction note only when it holds non-blank text. A Nothing or DBNull
                ' value is skipped by the check below.
                If (e.ColumnIndex = 0) Or (e.ColumnIndex = DgvData.Columns.Count - 1) Then
                    If Not IsNothing(DgvData.Rows(e.RowIndex).Cells("DgcCorrection").Value) And Not IsDBNull(DgvData.Rows(e.RowIndex).Cells("DgcCorrection").Value) Then
                        If DgvData.Rows(e.RowIndex).Cells("DgcCorrection").Value.ToString().Trim = "" Then Exit Sub

                        ' Replacing "][" puts each bracketed entry on its own line. For example
                        ' "[a][b]" is shown as "[a]", a line break, then "[b]".
                        MessageBox.Show(DgvData.Rows(e.RowIndex).Cells("DgcCorrection").Value.ToString().Trim.Replace("][", "]" & vbNewLine & "["), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                End If

            ' Lets the user reassign the document in the clicked row to another seller, provided
            ' the row's current seller ID is numeric.
            Case FormModeEnum.DocumentSellerCheck
                If (e.ColumnIndex = 0) Or (e.ColumnIndex = DgvData.Columns.Count - 1) Then
                    ' Nothing or DBNull in DgcSellerID leaves the click without effect, and so
                    ' does a non-numeric value.
                    If Not IsNothing(DgvData.Rows(e.RowIndex).Cells("DgcSellerID").Value) And Not IsDBNull(DgvData.Rows(e.RowIndex).Cells("DgcSellerID").Value) Then
                        If IsNumeric(DgvData.Rows(e.RowIndex).Cells("DgcSellerID").Value) Then
                            Dim _SellerName As String = String.Empty
                            Dim _NewSellerName As String = String.Empty
                            Dim _Sellers As String = String.Empty

                            Dim _Message As String = "Especifique, da Lista, o Novo Código de Vendedor:"

                            ' Lista de Vendedores permitidos
                            For Each row As DataRowView In CmbSeller.Items
                                ' Each CmbSeller item is read as a DataRowView whose column 0 is
                                ' the seller ID and whose column 1 is the name. The same item
                                ' layout is assumed again when the new ID is validated below.
                                Dim SellerID As Integer = CType(row(0), Integer)
                                Dim SellerName As String = CType(row(1), String)

                                ' IDs of zero or below are left out of the list shown to the user,
                                ' although the validation loop below does not exclude them.
                                If SellerID > 0 Then
                                    _Sellers &= SellerID.ToString & " - " & SellerName.Trim & vbNewLine
                                End If
                            Next

                            _Message &= vbNewLine & _Sellers

                            ' Pede Novo Código de Vendedor
                            Dim newSeller As String = InputBox(_Message, "Alteração de Vendedor", CStr(DgvData.Rows(e.RowIndex).Cells("DgcSellerID").Value))

                            ' Cancelling the InputBox returns an empty string, so a cancel, like
                            ' an all-blank entry, changes nothing. The default value offered is
                            ' the row's current seller ID.
                            If Not IsNothing(newSeller) AndAlso newSeller.Trim.Length > 0 Then
                                ' Input is checked in a fixed order. Non-numeric input warns
                                ' first, then a value of zero or below gives the "must specify a
                                ' seller" warning further down, then a positive value that is not
                                ' in the list warns. Only a value that passes all three checks
                                ' reaches the update.
                                If Not IsNumeric(newSeller.Trim) Then
                                    MessageBox.Show("Tem que especificar um código numérico!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                    Exit Sub

                                ElseIf CInt(newSeller) > 0 Then
                                    ' The flag is set when any CmbSeller item has an ID equal to
                                    ' the entered value. The loop does not stop at the first
                                    ' match.
                                    Dim _checkNewSeller As Boolean = False
                                    For Each row As DataRowView In CmbSeller.Items
                                        Dim SellerID As Integer = CType(row(0), Integer)

                                        If CInt(newSeller) = SellerID Then
                                            _checkNewSeller = True
                                        End If
                                    Next
                                    If _checkNewSeller Then
                                        'OK
                                    Else
                                        MessageBox.Show("Tem que especificar um código da lista!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                        Exit Sub
                                    End If

                                    ' Re-entering the current seller ID skips the update silently,
                                    ' so no database write and no reload happen.
                                    If CInt(newSeller) <> DgvData.Rows(e.RowIndex).Cells("DgcSellerID").Value Then
                                        ' Procede à alteração do Vendedor no Documento

                                        If _UpdateSeller(CLng(DgvData.Rows(e.RowIndex).Cells("DgcDocumentID").Value), CInt(newSeller), _SellerName, _NewSellerName) Then
                                            ' The message shows the values _SellerName and
                                            ' _NewSellerName hold after _UpdateSeller returns,
                                            ' together with the old name still shown in the grid
                                            ' row.
                                            MessageBox.Show("Vendedor de Documento [" & _SellerName & "] Modificado de [" & DgvData.Rows(e.RowIndex).Cells("DgcSellerName").Value & "] para " & "[" & _NewSellerName & "]!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)

                                            ' The grid is reloaded so the row reflects the new
                                            ' seller. If the reload fails, the form closes rather
                                            ' than keep showing stale data.
                                            If Not _LoadData() Then
                                                Me.Close()
                                                Exit Sub
                                            End If

                                        Else
                                            ' A failed seller update closes the form instead of
                                            ' letting the user continue.
                                            Me.Close()
                                            Exit Sub
                                        End If
                                    End If

                                Else
                                    ' Reached for numeric input of zero or below.
                                    MessageBox.Show("Tem que especificar um vendedor!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                    Exit Sub
                                End If
                            End If
                        End If
                    End If
                End If

            ' A click first shows the row's correction note if one exists and stops there. Only
            ' rows with no correction text go on to the monthly sales detail query.
            Case FormModeEnum.SalesQuery
                If (e.ColumnIndex = 0) Or (e.ColumnIndex = DgvData.Columns.Count - 1) Then
                    If Not IsNothing(DgvData.Rows(e.RowIndex).Cells("DgcCorrection").Value) And Not IsDBNull(DgvData.Rows(e.RowIndex).Cells("DgcCorrection").Value) Then
                        If DgvData.Rows(e.RowIndex).Cells("DgcCorrection").Value.ToString().Trim <> "" Then

                            MessageBox.Show(DgvData.Rows(e.RowIndex).Cells("DgcCorrection").Value.ToString().Trim.Replace("][", "]" & vbNewLine & "["), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        End If
                    End If
                End If

                ' The detail query needs a DgcID longer than 10 characters. Characters 0–3 give
                ' the year, 4–5 the month and 6–9 the seller. For example, an ID whose characters
                ' 6–9 are "0042" selects seller 42. If any of the three parts fails to parse, the
                ' click ends without a message.
                If (e.ColumnIndex = 0) Or (e.ColumnIndex = DgvData.Columns.Count - 1) Then
                    If Not IsNothing(DgvData.Rows(e.RowIndex).Cells("DgcID").Value) And Not IsDBNull(DgvData.Rows(e.RowIndex).Cells("DgcID").Value) Then
                        ' Só valores com mais de 10 digitos. Abaixo não é código válido
                        If DgvData.Rows(e.RowIndex).Cells("DgcID").Value.ToString().Trim.Length > 10 Then
                            Dim _Query As String = String.Empty
                            Dim _Year As Int16 = 0
                            Dim _Month As Int16 = 0
                            Dim _SellerID As Int32 = 0

                            ' Para obtenção do PK o Ano, Mês e Vendedor é obtido pelo código
                            If Not Int32.TryParse(DgvData.Rows(e.RowIndex).Cells("DgcID").Value.ToString().Trim.Substring(0, 4), _Year) Then Exit Sub
                            If Not Int16.TryParse(DgvData.Rows(e.RowIndex).Cells("DgcID").Value.ToString().Trim.Substring(4, 2), _Month) Then Exit Sub

                            If Not Int16.TryParse(DgvData.Rows(e.RowIndex).Cells("DgcID").Value.ToString().Trim.Substring(6, 4), _SellerID) Then Exit Sub

                            ' Define a Query
                            _Query = String.Empty

                            ' The outer SELECT wraps a UNION ALL of two derived sets, and the
                            ' seller, year and month filters are applied once at the end to their
                            ' combined rows.
                            _Query &= "SELECT" & vbNewLine
                            _Query &= "    IssueDate" & vbNewLine

                            _Query &= "    , SellerID" & vbNewLine
                            _Query &= "    , Year" & vbNewLine
                            _Query &= "    , Month" & vbNewLine
                            _Query &= "    , DocCode" & vbNewLine
                            _Query &= "    , Line" & vbNewLine
                            _Query &= "    , Cod_Prod" & vbNewLine

                            _Query &= "    , IsValidForAccounting" & vbNewLine
                            _Query &= "    , AmountFull" & vbNewLine

                            _Query &= "    , Amount" & vbNewLine

                            _Query &= "FROM" & vbNewLine

                            _Query &= "(" & vbNewLine

                            ' ATENÇÃO: Presumo que os Registos que estão em Factura Simplificada, Factura ou Nota de Débito terão Pagamento. Os outros só.

                            _Query &= "    SELECT" & vbNewLine
                            ' The first set takes lines of documents with Tipo_Doc 1 or 13, and it
                            ' files each line under the year and month of the document's own issue
                            ' date.
                            _Query &= "        dcb.DataEmissao AS IssueDate" & vbNewLine

                            _Query &= "        , dcb.Vendedor AS SellerID" & vbNewLine
                            _Query &= "        , YEAR(dcb.DataEmissao) AS Year" & vbNewLine
                            _Query &= "        , MONTH(dcb.DataEmissao) AS Month" & vbNewLine
                            _Query &= "        , dcb.Codigo AS DocCode" & vbNewLine
                            _Query &= "        , dln.Linha AS Line" & vbNewLine
                            _Query &= "        , dln.Cod_Prod AS Cod_Prod" & vbNewLine

                            _Query &= "        , p.Move_Stock AS IsValidForAccounting" & vbNewLine
                            ' The CASE negates totals only for Tipo_Doc 11. The type filter of
                            ' this branch never lets type 11 through, so here the multiplier is
                            ' always 1.
                            _Query &= "        , (CASE dcb.Tipo_Doc WHEN 11 THEN -1 ELSE 1 END) * dln.Preco_Total AS AmountFull" & vbNewLine

                            ' Amount keeps the line total only when the product's Move_Stock
                            ' equals 1. Otherwise it is 0, while AmountFull keeps the full line
                            ' total either way.
                            _Query &= "        , (CASE dcb.Tipo_Doc WHEN 11 THEN -1 ELSE 1 END) * (CASE WHEN p.Move_Stock = 1 THEN dln.Preco_Total ELSE 0 END) AS Amount" & vbNewLine

                            _Query &= "    FROM Documento_Ln dln" & vbNewLine
                            ' The joins are LEFT OUTER, but the WHERE tests on dcb columns and on
                            ' func.Codigo IS NOT NULL drop rows without a document header or a
                            ' matching Funcionarios row. The effect is that of inner joins on
                            ' those tables.
                            _Query &= "    LEFT OUTER JOIN Documento_Cb dcb ON dln.Codigo = dcb.Codigo_Auto" & vbNewLine
                            _Query &= "    LEFT OUTER JOIN Produtos p ON dln.Cod_Prod = p.Codigo" & vbNewLine
                            _Query &= "    LEFT OUTER JOIN Funcionarios func ON dcb.Vendedor = func.Codigo" & vbNewLine
                            _Query &= "    WHERE" & vbNewLine
                            _Query &= "        dcb.Emitir = 1" & vbNewLine
                            _Query &= "        AND dcb.InvoiceStatus <> 'A'" & vbNewLine

                            _Query &= "        AND dcb.Tipo_Doc IN (1, 13)" & vbNewLine

                            ' Year and month are combined into a YYYYMM integer, with the month
                            ' zero-padded so that 3 becomes "03". Because the year digits lead,
                            ' comparing these integers orders months in time, so only months
                            ' strictly before the current month are kept.
                            _Query &= "        AND CAST(CAST(YEAR(dcb.DataEmissao) AS VARCHAR(4)) + RIGHT('00' + CAST(MONTH(dcb.DataEmissao) AS VARCHAR(2)), 2) AS INT) < CAST(CAST(YEAR(GETDATE()) AS VARCHAR(4)) + RIGHT('00' + CAST(MONTH(GETDATE()) AS VARCHAR(2)), 2) AS INT)" & vbNewLine

                            _Query &= "        AND dcb.Vendedor IS NOT NULL" & vbNewLine
                            _Query &= "        AND func.Codigo IS NOT NULL" & vbNewLine

                            ' UNION ALL keeps duplicate rows across the two sets rather than
                            ' removing them.
                            _Query &= "    UNION ALL" & vbNewLine

                            ' ATENÇÃO: Presumo que os Registos que foram Convertidos de Factura também terão Pagamento.

                            _Query &= "    SELECT" & vbNewLine
                            ' The second set takes Tipo_Doc 11 lines, whose amounts the CASE
                            ' always negates. They are grouped so that rows sharing every listed
                            ' column are summed into one.
                            _Query &= "        dt1.IssueDate AS IssueDate" & vbNewLine

                            _Query &= "        , dt1.SellerID" & vbNewLine
                            _Query &= "        , dt1.Year" & vbNewLine
                            _Query &= "        , dt1.Month" & vbNewLine
                            _Query &= "        , dt1.DocCode" & vbNewLine
                            _Query &= "        , dt1.Line" & vbNewLine
                            _Query &= "        , dt1.Cod_Prod" & vbNewLine

                            _Query &= "        , dt1.IsValidForAccounting" & vbNewLine
                            _Query &= "        , SUM(dt1.AmountFull) AS AmountFull" & vbNewLine

                            _Query &= "        , SUM(dt1.Amount) AS Amount" & vbNewLine

                            _Query &= "    FROM" & vbNewLine

                            _Query &= "    (" & vbNewLine
                            _Query &= "        SELECT" & vbNewLine
                            _Query &= "            dcb.DataEmissao AS IssueDate" & vbNewLine

                            _Query &= "            , dcb.Vendedor AS SellerID" & vbNewLine
                            ' When a DocumentExport row with STypeId 1 or 13 matches the line,
                            ' that row's SIssuedDate decides the year and month. Otherwise the
                            ' line falls back to the document's own issue date.
                            _Query &= "            , YEAR(ISNULL(de.SIssuedDate, dcb.DataEmissao)) AS Year" & vbNewLine
                            _Query &= "            , MONTH(ISNULL(de.SIssuedDate, dcb.DataEmissao)) AS Month" & vbNewLine
                            ' When a matching export exists, DocCode becomes SCode@Codigo#Line. If
                            ' SCode is NULL, the concatenation is NULL and ISNULL falls back to
                            ' the plain document code.
                            _Query &= "            , ISNULL((de.SCode + '@' + dcb.Codigo + '#' + CAST(dln.Linha AS VARCHAR)), dcb.Codigo) AS DocCode" & vbNewLine
                            _Query &= "            , dln.Linha AS Line" & vbNewLine
                            _Query &= "            , dln.Cod_Prod AS Cod_Prod" & vbNewLine

                            _Query &= "            , p.Move_Stock AS IsValidForAccounting" & vbNewLine
                            _Query &= "            , (CASE dcb.Tipo_Doc WHEN 11 THEN -1 ELSE 1 END) * dln.Preco_Total AS AmountFull" & vbNewLine

                            _Query &= "            , (CASE dcb.Tipo_Doc WHEN 11 THEN -1 ELSE 1 END) * (CASE WHEN p.Move_Stock = 1 THEN dln.Preco_Total ELSE 0 END) AS Amount" & vbNewLine

                            _Query &= "        FROM Documento_Ln dln" & vbNewLine
                            _Query &= "        LEFT OUTER JOIN Documento_Cb dcb ON dln.Codigo = dcb.Codigo_Auto" & vbNewLine
                            _Query &= "        LEFT OUTER JOIN Produtos p ON dln.Cod_Prod = p.Codigo" & vbNewLine
                            _Query &= "        LEFT OUTER JOIN Funcionarios func ON dcb.Vendedor = func.Codigo" & vbNewLine
                            _Query &= "        LEFT OUTER JOIN DocumentExport de ON dln.Codigo_Auto = de.DLineId AND de.STypeId IN (1, 13)" & vbNewLine
                            _Query &= "        WHERE" & vbNewLine
                            _Query &= "            dcb.Emitir = 1" & vbNewLine
                            _Query &= "            AND dcb.InvoiceStatus <> 'A'" & vbNewLine

                            _Query &= "            AND dcb.Tipo_Doc IN (11)" & vbNewLine

                            ' Uses the same YYYYMM cut-off as the first set, but it is computed
                            ' from the export date when one exists, so the month a line is filed
                            ' under and the month that is filtered always agree.
                            _Query &= "            AND CAST(CAST(YEAR(ISNULL(de.SIssuedDate, dcb.DataEmissao)) AS VARCHAR(4)) + RIGHT('00' + CAST(MONTH(ISNULL(de.SIssuedDate, dcb.DataEmissao)) AS VARCHAR(2)), 2) AS INT) < CAST(CAST(YEAR(GETDATE()) AS VARCHAR(4)) + RIGHT('00' + CAST(MONTH(GETDATE()) AS VARCHAR(2)), 2) AS INT)" & vbNewLine

                            _Query &= "            AND dcb.Vendedor IS NOT NULL" & vbNewLine
                            _Query &= "            AND func.Codigo IS NOT NULL" & vbNewLine
                            _Query &= "    ) dt1" & vbNewLine

                            ' Any matched export rows that yield identical grouped columns are
                            ' merged here, and their AmountFull and Amount are summed.
                            _Query &= "    GROUP BY" & vbNewLine
                            _Query &= "        dt1.IssueDate" & vbNewLine

                            _Query &= "        , dt1.SellerID" & vbNewLine
                            _Query &= "        , dt1.Year" & vbNewLine
                            _Query &= "        , dt1.Month" & vbNewLine
                            _Query &= "        , dt1.DocCode" & vbNewLine
                            _Query &= "        , dt1.Line" & vbNewLine
                            _Query &= "        , dt1.Cod_Prod" & vbNewLine

                            _Query &= "        , dt1.IsValidForAccounting" & vbNewLine

                            _Query &= ") t" & vbNewLine
                            _Query &= "WHERE" & vbNewLine
                            ' The filters apply to the derived Year and Month, so a type 11 line
                            ' can match a month other than the one it was issued in.
                            _Query &= "    SellerID = @SellerID" & vbNewLine
                            _Query &= "    AND Year = @Year" & vbNewLine
                            _Query &= "    AND Month = @Month" & vbNewLine
                            _Query &= "ORDER BY" & vbNewLine
                            _Query &= "    SellerID" & vbNewLine
                            _Query &= "    , Year" & vbNewLine
                            _Query &= "    , Month" & vbNewLine
                            _Query &= "    , IssueDate" & vbNewLine
                            _Query &= "    , DocCode" & vbNewLine
                            _Query &= "    , IsValidForAccounting" & vbNewLine


                            Dim _paramList As Dictionary(Of System.Data.SqlClient.SqlParameter, Object) = Nothing

                            _paramList = New Dictionary(Of System.Data.SqlClient.SqlParameter, Object)

                            ' Values are passed as typed SQL parameters rather than concatenated
                            ' into the text, with Int for the seller, SmallInt for the year and
                            ' TinyInt for the month.
                            _paramList.Add(New System.Data.SqlClient.SqlParameter("@SellerID", SqlDbType.Int), _SellerID)
                            _paramList.Add(New System.Data.SqlClient.SqlParameter("@Year", SqlDbType.SmallInt), _Year)
                            _paramList.Add(New System.Data.SqlClient.SqlParameter("@Month", SqlDbType.TinyInt), _Month)

                            Dim _Success As Boolean = False
                            ' ExecuteReader reports success through _Success. The table is used
                            ' only when that flag is True.
                            Dim _DataTable As DataTable = _modelContext.ExecuteReader(_Query, _paramList, _Success)

                            If Not _Success Then
                                ' The failure is logged from _modelContext.LastException before
                                ' the user sees a generic warning.
                                _modelContext.LogException(_modelContext.LastException)

                                MessageBox.Show("Erro ao carregar Detalhe de Registo de Vendas Mensais!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                Exit Sub
                            End If

                            Dim _DataDetail As String = String.Empty

                            For Each dr As DataRow In _DataTable.Rows
                                ' Each result row becomes one text line in the form
                                ' DocCode(Line)[Cod_Prod], then a marker, then ";" and the Amount.
                                ' The marker is "*" only when IsValidForAccounting holds a Boolean
                                ' True. DBNull or any other value gives "X".
                                _DataDetail &= dr("DocCode") & "(" & dr("Line") & ")" & "[" & dr("Cod_Prod") & "]" & (If(True.Equals(dr("IsValidForAccounting")), "*", "X")) & ";" & dr("Amount") & vbNewLine
                            Next

                            ' An empty result shows an empty message box.
                            MessageBox.Show(_DataDetail, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End If
                    End If
                End If

            ' Behaves like the correction-note display in CommissionsPaymentQuery mode.
            Case FormModeEnum.SalesProcessor
                If (e.ColumnIndex = 0) Or (e.ColumnIndex = DgvData.Columns.Count - 1) Then
                    If Not IsNothing(DgvData.Rows(e.RowIndex).Cells("DgcCorrection").Value) And Not IsDBNull(DgvData.Rows(e.RowIndex).Cells("DgcCorrection").Value) Then
                        If DgvData.Rows(e.RowIndex).Cells("DgcCorrection").Value.ToString().Trim = "" Then Exit Sub

                        MessageBox.Show(DgvData.Rows(e.RowIndex).Cells("DgcCorrection").Value.ToString().Trim.Replace("][", "]" & vbNewLine & "["), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                End If


        End Select
    End Sub

    ''' <summary>
    ''' Keeps the payment selection in step with the grid, but only in CommissionsPayment mode while
    ''' the save button is visible. If that update reports failure, the form closes.
    ''' </summary>
    Private Sub DgvData_SelectionChanged(sender As Object, e As EventArgs) Handles DgvData.SelectionChanged
        If Me._formMode = FormModeEnum.CommissionsPayment Then
            If Me.BtnCommissionsPaymentSave.Visible Then
                If Not Me._UpdateCommissionsPaymentDataGridSelection() Then
                    Me.Close()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' In any mode other than CommissionsPayment, the button hides itself and does nothing else.
    ''' </summary>
    Private Sub BtnCommissionsPaymentSave_Click(sender As Object, e As EventArgs) Handles BtnCommissionsPaymentSave.Click
        If Not Me._formMode = FormModeEnum.CommissionsPayment Then
            Me.BtnCommissionsPaymentSave.Visible = False
            Exit Sub
        End If
        ' The form closes after the payment call whatever it does, so the grid is never shown
        ' again after a save.
        Me._PaySellerCommissions()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Printing is delegated entirely to _PrintData, whatever the current mode.
    ''' </summary>
    Private Sub BtnPrint_Click(sender As Object, e As EventArgs) Handles BtnPrint.Click
        Me._PrintData()
    End Sub

#End Region

End Class
