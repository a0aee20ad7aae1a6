' Prints customer automatic payments through FastReport templates kept in the reports folder named
' in the settings. PrintFormDetailData loads the single-payment template for the grid's current
' row, points every report connection at the application database, injects header and line SELECT
' commands keyed by that row's ID, sets a background image and the annulled stamp, then previews
' and optionally prints. PrintFormMasterData lists the grid's non-annulled payments in one summary
' report. GetSerialForPGC picks an active document serial valid for customer receipts, preferring
' defaults. On any load or setup failure, both print routines log the failure, show a message and
' dispose the report.
Imports FastReport
Imports FastReport.Data
Imports FastReport.Utils
Imports Brirobex.Model

Partial Public Class Pagamentos_Automaticos_ClientesNew
    Inherits DevComponents.DotNetBar.Office2007Form

    ''' <summary>
    ''' Does nothing unless the form is in Query mode; logo chooses between the document image and
    ''' the blank resource as the page background. Template loading must come before the data-source
    ''' edits, because GetDataSource can only find the template's sources once Load has read them.
    ''' </summary>
    Private Sub PrintFormDetailData(ByVal logo As Boolean)

        'Check the mode of the operation
        If _formMode = FormModeEnum.Query Then
            If IsNothing(DgvPagamentos.CurrentRow) Then
                Exit Sub
            End If

            'Verify Payment Status
            If DgvPagamentos.CurrentRow.Cells("PaymentStatus").Value.ToString = "A" Then
                ' Only a warning: execution continues, and the annulled stamp is switched on
                ' further down.
                BrirobexComponents.MessageBox.Show("O pagamento está anulado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If

            'Initialize Id variable
            Dim id As Long = 0
            Try
                ' A missing, null or non-numeric cell value fails the conversion to Long and lands
                ' in the Catch, which stops the print.
                id = DgvPagamentos.CurrentRow.Cells("Codigo_Auto").Value
            Catch ex As Exception
                ' Log entries follow the pattern user : date - time @ form title - ERRO - message,
                ' here and in every other handler of this class.
                Escreve_Log(Principal.lblUser.Text + " : " + Now.ToShortDateString + " - " + Now.ToLongTimeString + " @ " + Me.Text + " - ERRO - Erro ao obter id de pagamento!")
                BrirobexComponents.MessageBox.Show("Erro ao obter id de pagamento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End Try

            Dim TipoPg As String = ""
            Try
                ' A failure reading the type aborts the print the same way the ID read does.
                TipoPg = DgvPagamentos.CurrentRow.Cells("Tipo").Value
            Catch ex As Exception
                Escreve_Log(Principal.lblUser.Text + " : " + Now.ToShortDateString + " - " + Now.ToLongTimeString + " @ " + Me.Text + " - ERRO - Erro ao obter tipo de pagamento!")
                BrirobexComponents.MessageBox.Show("Erro ao obter tipo de pagamento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End Try

            'Initializes the file from which the report master data will be obtained
            Dim file As String = String.Empty

            ' The template must be Pagamento.frx inside the configured reports folder; a missing
            ' file makes Load throw, which the next handler reports.
            file = My.Settings.Reports.ToString + "\Pagamento.frx"

            Dim report As New Report

            'Set the connection string
            Try
                report.Load(file)
                ' Every connection stored in the template is overwritten with the application's
                ' connection string, so the report reads the same database as the form whatever
                ' the template was designed against.
                For Index As Integer = 0 To report.Dictionary.Connections.Count - 1
                    report.Dictionary.Connections(Index).ConnectionString = My.Settings.BrirobexConnectionString
                Next
            Catch ex As Exception
                Escreve_Log(Principal.lblUser.Text + " : " + Now.ToShortDateString + " - " + Now.ToLongTimeString + " @ " + Me.Text + " - ERRO - Ficheiro de relatório não encontrado!")
                BrirobexComponents.MessageBox.Show("Ficheiro de relatório não encontrado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                report.Dispose()
                Exit Sub
            End Try

            'Add New DataSet and assigns Select Commands
            Try

                'Pagamento_Auto_Cli_Cb
                Dim sqlSelectCB As String = String.Empty
                ' The header query returns the one payment row with a constant 'C' as Tipo; the
                ' left joins keep the payment even when no client matches Cod_Cliente =
                ' Codigo_manual or no QR image exists, leaving those columns null.
                sqlSelectCB += "SELECT" + vbNewLine
                sqlSelectCB += "    'C' AS Tipo" + vbNewLine
                sqlSelectCB += "    , pccb.Codigo_Auto" + vbNewLine
                sqlSelectCB += "    , pccb.Codigo" + vbNewLine
                sqlSelectCB += "    , pccb.Cod_Cliente AS Cod_Entidade" + vbNewLine
                sqlSelectCB += "    , pccb.Data_Emissao" + vbNewLine
                sqlSelectCB += "    , pccb.Nome_Cliente AS Nome_Entidade" + vbNewLine
                sqlSelectCB += "    , c.Morada" + vbNewLine
                sqlSelectCB += "    , c.Localidade" + vbNewLine
                sqlSelectCB += "    , c.Cod_Postal" + vbNewLine
                sqlSelectCB += "    , c.Cidade" + vbNewLine
                sqlSelectCB += "    , c.Pais" + vbNewLine
                sqlSelectCB += "    , c.Nif" + vbNewLine
                sqlSelectCB += "    , pccb.Cheque" + vbNewLine
                sqlSelectCB += "    , pccb.Num_Cheque" + vbNewLine
                sqlSelectCB += "    , pccb.Banco" + vbNewLine
                sqlSelectCB += "    , pccb.Numerario" + vbNewLine
                sqlSelectCB += "    , pccb.Transferencia" + vbNewLine
                sqlSelectCB += "    , pccb.Num_Conta_Trf" + vbNewLine
                sqlSelectCB += "    , pccb.Letras" + vbNewLine
                sqlSelectCB += "    , pccb.OPrinted" + vbNewLine
                sqlSelectCB += "    , pccb.Valor_Pagamento" + vbNewLine
                sqlSelectCB += "    , pccb.Extenso" + vbNewLine
                sqlSelectCB += "    , pccb.Desconto" + vbNewLine
                sqlSelectCB += "    , pccb.GrandTotal" + vbNewLine
                sqlSelectCB += "    , pccb.Debito" + vbNewLine
                sqlSelectCB += "    , pccb.ENCCONTAS" + vbNewLine
                sqlSelectCB += "    , pccb.DescPercent" + vbNewLine
                sqlSelectCB += "    , pccb.Modificado" + vbNewLine
                sqlSelectCB += "    , pccb.Literal" + vbNewLine
                sqlSelectCB += "    , pccb.DataCheque" + vbNewLine
                sqlSelectCB += "    , pccb.Credito" + vbNewLine
                sqlSelectCB += "    , pccb.Cod_Letra" + vbNewLine
                sqlSelectCB += "    , pccb.CreditoAnterior" + vbNewLine
                sqlSelectCB += "    , pccb.VAtribuido" + vbNewLine
                sqlSelectCB += "    , pccb.PgPConta" + vbNewLine
                sqlSelectCB += "    , pccb.ExportCont" + vbNewLine
                sqlSelectCB += "    , pccb.Documentos" + vbNewLine
                sqlSelectCB += "    , pccb.Multibanco" + vbNewLine
                sqlSelectCB += "    , pccb.Criado" + vbNewLine
                sqlSelectCB += "    , pccb.NaoReconciliado" + vbNewLine
                sqlSelectCB += "    , pccb.Depositado" + vbNewLine
                sqlSelectCB += "    , pccb.PaymentStatus" + vbNewLine
                sqlSelectCB += "    , pccb.PaymentStatusDate" + vbNewLine
                sqlSelectCB += "    , pccb.PaymentStatusReason" + vbNewLine
                sqlSelectCB += "    , pccb.PaymentStatusSourceID" + vbNewLine
                sqlSelectCB += "    , pccb.PaymentStatusSource" + vbNewLine
                sqlSelectCB += "    , pccb.ATCUD" + vbNewLine
                sqlSelectCB += "    , iqr.QRCodeImage" + vbNewLine
                sqlSelectCB += "FROM Pagamento_Auto_Cli_Cb pccb" + vbNewLine
                sqlSelectCB += "LEFT OUTER JOIN Clientes c ON pccb.Cod_Cliente = c.Codigo_manual" + vbNewLine
                sqlSelectCB += "LEFT OUTER JOIN ImageDocQRCode iqr ON pccb.Codigo_Auto = iqr.CustomerPaymentID" + vbNewLine
                sqlSelectCB += "WHERE" + vbNewLine
                ' The ID is appended as text; for id 42 the clause reads pccb.Codigo_Auto = 42.
                sqlSelectCB += "    pccb.Codigo_Auto = " + CStr(id)

                'Pagamento_Auto_Cli_Ln
                Dim sqlSelectLN As String = String.Empty
                ' Lines are linked to the header through their Codigo column, so for id 42 every
                ' line with Codigo 42 is returned, sorted by the line's own Codigo_Auto; DataDoc
                ' comes from Documento_Cb matched on Cod_Recibo and is null when no document
                ' matches.
                sqlSelectLN += "SELECT" + vbNewLine
                sqlSelectLN += "    pcln.Codigo_Auto" + vbNewLine
                sqlSelectLN += "    ,pcln.Codigo" + vbNewLine
                sqlSelectLN += "    ,pcln.Cod_Recibo" + vbNewLine
                sqlSelectLN += "    ,pcln.Valor_Recibo" + vbNewLine
                sqlSelectLN += "    ,pcln.Data_Pagamento" + vbNewLine
                sqlSelectLN += "    ,pcln.VDesconto" + vbNewLine
                sqlSelectLN += "    ,pcln.VPago" + vbNewLine
                sqlSelectLN += "    ,pcln.VPendente" + vbNewLine
                sqlSelectLN += "    ,pcln.VRemanescente" + vbNewLine
                sqlSelectLN += "    , NULL AS Cod_Fact_For" + vbNewLine
                sqlSelectLN += "    , NULL AS CodDocFor" + vbNewLine
                sqlSelectLN += "    , dcb.DataEmissao AS DataDoc" + vbNewLine
                sqlSelectLN += "    ,pcln.QRCode_I1" + vbNewLine
                sqlSelectLN += "    ,pcln.QRCode_I2" + vbNewLine
                sqlSelectLN += "    ,pcln.QRCode_I3" + vbNewLine
                sqlSelectLN += "    ,pcln.QRCode_I4" + vbNewLine
                sqlSelectLN += "    ,pcln.QRCode_I5" + vbNewLine
                sqlSelectLN += "    ,pcln.QRCode_I6" + vbNewLine
                sqlSelectLN += "    ,pcln.QRCode_I7" + vbNewLine
                sqlSelectLN += "    ,pcln.QRCode_I8" + vbNewLine
                sqlSelectLN += "    ,pcln.QRCode_J1" + vbNewLine
                sqlSelectLN += "    ,pcln.QRCode_J2" + vbNewLine
                sqlSelectLN += "    ,pcln.QRCode_J3" + vbNewLine
                sqlSelectLN += "    ,pcln.QRCode_J4" + vbNewLine
                sqlSelectLN += "    ,pcln.QRCode_J5" + vbNewLine
                sqlSelectLN += "    ,pcln.QRCode_J6" + vbNewLine
                sqlSelectLN += "    ,pcln.QRCode_J7" + vbNewLine
                sqlSelectLN += "    ,pcln.QRCode_J8" + vbNewLine
                sqlSelectLN += "    ,pcln.QRCode_K1" + vbNewLine
                sqlSelectLN += "    ,pcln.QRCode_K2" + vbNewLine
                sqlSelectLN += "    ,pcln.QRCode_K3" + vbNewLine
                sqlSelectLN += "    ,pcln.QRCode_K4" + vbNewLine
                sqlSelectLN += "    ,pcln.QRCode_K5" + vbNewLine
                sqlSelectLN += "    ,pcln.QRCode_K6" + vbNewLine
                sqlSelectLN += "    ,pcln.QRCode_K7" + vbNewLine
                sqlSelectLN += "    ,pcln.QRCode_K8" + vbNewLine
                sqlSelectLN += "FROM Pagamento_Auto_Cli_Ln pcln" + vbNewLine
                sqlSelectLN += "LEFT OUTER JOIN Documento_Cb dcb ON pcln.Cod_Recibo = dcb.Codigo" + vbNewLine
                sqlSelectLN += "WHERE" + vbNewLine
                sqlSelectLN += "    pcln.Codigo = " + CStr(id) + vbNewLine
                sqlSelectLN += "ORDER BY" + vbNewLine
                sqlSelectLN += "    pcln.Codigo_Auto"

                'AutoPaymentCB
                Dim autoPaymentCb As TableDataSource = CType(report.GetDataSource("PAGAMENTO_AUTO_CB"), TableDataSource)

                'AutoPaymentLN
                Dim autoPaymentLn As TableDataSource = CType(report.GetDataSource("PAGAMENTO_AUTO_LN"), TableDataSource)

                'Set Select Commands
                autoPaymentCb.SelectCommand = sqlSelectCB
                ' Both source names must exist in the template; if either is absent, GetDataSource
                ' gives Nothing and the assignment throws, which the handler below reports.
                autoPaymentLn.SelectCommand = sqlSelectLN

            Catch ex As Exception
                Escreve_Log(Principal.lblUser.Text + " : " + Now.ToShortDateString + " - " + Now.ToLongTimeString + " @ " + Me.Text + " - ERRO - Campos do relatório não encontrados!")
                BrirobexComponents.MessageBox.Show("Campos do relatório não encontrados!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                report.Dispose()
                Exit Sub
            End Try

            'Define Watermark for Report
            Dim watermark As New Watermark
            watermark.Enabled = True
            watermark.ImageSize = WatermarkImageSize.Stretch
            watermark.Image = If(logo = True, Get_Imagem_Doc(), My.Resources.FBranco)
            ' The watermark is attached to the first template page only.
            CType(report.Pages(0), ReportPage).Watermark = watermark

            'Hide "Anulado" watermark
            Dim memoAnulado As TextObject
            ' FindObject returns Nothing when the template has no mmAnulado object, which the
            ' checks below rely on.
            memoAnulado = CType(report.FindObject("mmAnulado"), TextObject)

            If Not IsNothing(memoAnulado) Then
                ' The stamp is cleared and hidden first, so a template saved with the stamp
                ' visible does not mark a valid payment.
                memoAnulado.Text = " "
                memoAnulado.Visible = False
            End If

            'Add "Anulado" watermark when necessary
            If DgvPagamentos.CurrentRow.Cells("PaymentStatus").Value.ToString = "A" Then
                ' An annulled payment whose template lacks the stamp object is not previewed at
                ' all: the report is disposed and the method returns, so it is never shown without
                ' the mark.
                If IsNothing(memoAnulado) Then
                    report.Dispose()
                    report = Nothing
                    Exit Sub
                Else
                    memoAnulado.Text = "DOCUMENTO ANULADO"
                    memoAnulado.Visible = True
                End If
            End If

            'Shows preview window
            Config.PreviewSettings.Buttons = PreviewButtons.All
            ' The print question below is asked only after this preview call returns.
            report.Show()

            If BrirobexComponents.MessageBox.Show("Deseja imprimir os documentos?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                ' Shows the printer dialog before printing, and the copy count comes from the
                ' NCopias value of _tipoDocumento.
                report.PrintSettings.ShowDialog = True
                'print original
                report.PrintSettings.Copies = CInt(_tipoDocumento.NCopias.Value)
                report.Print()
            End If
            ' The report is disposed whether or not the user chose to print.
            report.Dispose()
        End If
    End Sub
    ''' <summary>
    ''' Builds one list report over the payments in the grid; rows with status "A" are left out.
    ''' </summary>
    Private Sub PrintFormMasterData()
        'Check if there is any payment to be printed
        If DgvPagamentos.RowCount = 0 Then
            Exit Sub
        End If

        'Initializes string that will contain all ID's from the selected Document
        Dim strId As String = String.Empty

        'Gets all ID's from the selected Document
        For Each row As DataGridViewRow In DgvPagamentos.Rows
            ' Example: rows with Codigo_Auto 12, 14 and 15, where 14 has status "A", give "12,15,"
            ' after the loop.
            If row.Cells("PaymentStatus").Value.ToString <> "A" Then
                strId += CLng(row.Cells("Codigo_Auto").Value).ToString + ","
            End If
        Next

        ' When every row is annulled the list is empty and no report is opened, since an empty IN
        ' () list would not be a usable query.
        If strId.Length = 0 Then
            Exit Sub
        End If

        ' Drops the trailing comma, turning "12,15," into "12,15" for the IN clause.
        strId = strId.Remove(strId.Length - 1, 1)

        'Initializes the file you will obtain the report master data
        Dim file As String = My.Settings.Reports.ToString + "\Pagamentos_Cli.frx"
        Dim report As New Report

        'Set de connection string
        Try
            report.Load(file)

            For Index As Integer = 0 To report.Dictionary.Connections.Count - 1
                report.Dictionary.Connections(Index).ConnectionString = My.Settings.BrirobexConnectionString
            Next
        Catch ex As Exception
            Escreve_Log(Principal.lblUser.Text + " : " + Now.ToShortDateString + " - " + Now.ToLongTimeString + " @ " + Me.Text + " - ERRO - Ficheiro de relatório não encontrado!")
            BrirobexComponents.MessageBox.Show("Ficheiro de relatório não encontrado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            report.Dispose()
            Exit Sub
        End Try

        ' The template's ADOQuery1 source is rewritten to select exactly the collected IDs, sorted
        ' by emission date; a missing source makes CType yield Nothing and the assignment throws
        ' into the handler.
        Try
            'Changes the report select command
            CType(report.GetDataSource("ADOQuery1"), TableDataSource).SelectCommand = "SELECT * FROM pagamento_auto_cli_cb WHERE codigo_auto IN (" + strId + ") ORDER BY Data_Emissao"
        Catch ex As Exception
            Escreve_Log(Principal.lblUser.Text + " : " + Now.ToShortDateString + " - " + Now.ToLongTimeString + " @ " + Me.Text + " - ERRO - Campos de relátório não encontrados!")
            BrirobexComponents.MessageBox.Show("Campos de relátório não encontrados!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            report.Dispose()
            Exit Sub
        End Try

        Config.PreviewSettings.Buttons = PreviewButtons.All
        report.Show()
        ' No print prompt here; the preview window's own buttons, all enabled above, are the only
        ' way to print.
        report.Dispose()

    End Sub
    ''' <summary>
    ''' Returns an active serial valid at the serial's reference date for customer receipts, or
    ''' Nothing; candidates pass a date, AT code and document-type filter, then a default doc-type
    ''' line wins, then a default serial, else Nothing.
    ''' </summary>
    Private Function GetSerialForPGC() As SerialTable
        Dim ctx = New EntityContext(Of SerialTable)(_modelContext, New SerialTable(_modelContext, Nothing, Nothing))

        'Filter
        Dim filter As New Dictionary(Of String, Object)
        filter.Add("IsActive", True)
        filter.Add("IsDeleted", False)

        'Order By
        Dim orderBy As New Dictionary(Of String, String)
        ' The store lists default serials first and, within each group, higher IDs first.
        orderBy.Add("IsDefault", "DESC")
        orderBy.Add("ID", "DESC")

        'List
        Dim serials As Dictionary(Of String, SerialTable) = _
            ctx.List(filter, orderBy)

        ' Nothing or an empty list both mean no serial can be offered.
        If IsNothing(serials) Then
            Return Nothing
        Else
            If serials.Count = 0 Then
                Return Nothing
            End If
        End If

        'Filter by current date between begin and end date
        Dim serialsFiltered As New Dictionary(Of String, SerialTable)

        For Each serial As SerialTable In serials.Values
            ' Each serial supplies its own reference date for the validity check.
            Dim now As DateTime = serial.GetDate()
            If IsNothing(now) Then
                Return Nothing
            End If

            ' The comparisons are strict, so a serial whose BeginDate or EndDate equals the
            ' reference date exactly is excluded; it also needs an AT code.
            If serial.BeginDate < now And _
                serial.EndDate > now And _
                Not IsNothing(serial.ATCode) Then

                Dim docTypes = serial.GetLines()
                If IsNothing(docTypes) Then
                    ' A Nothing line list ends the whole search with Nothing rather than skipping
                    ' this serial.
                    Return Nothing
                End If

                For Each docType As SerialDocTypeTable In docTypes.Values
                    If docType.DocTypeID = DocumentoCbTable.TipoDocumento.ReciboCliente And _
                        docType.IsActive = True And _
                        docType.IsDeleted = False Then

                        ' Exit For below stops after the first matching line, so a serial with
                        ' several matching lines is added only once and its ID key is not added
                        ' twice, which would throw.
                        serialsFiltered.Add(serial.ID, serial)

                        Exit For
                    End If
                Next
            End If
        Next

        'Filter by doctype and serial is default
        For Each serial As SerialTable In serialsFiltered.Values
            'Filter by doctype and serial is default
            Dim docTypes = serial.GetLines()
            If IsNothing(docTypes) Then
                Return Nothing
            End If

            ' Second pass: a candidate wins at once if its customer receipt line is marked
            ' default, taking precedence over the serial's own IsDefault flag.
            For Each docType As SerialDocTypeTable In docTypes.Values
                If docType.DocTypeID = DocumentoCbTable.TipoDocumento.ReciboCliente And _
                    docType.IsActive = True And _
                    docType.IsDeleted = False And _
                    docType.IsDefault = True Then

                    Return serial

                End If
            Next
        Next

        'Try to found only the default serial
        For Each serial As SerialTable In serialsFiltered.Values
            ' Fallback when no candidate has a default receipt line: the first candidate flagged
            ' as the default serial, rechecked as active and not deleted.
            If serial.IsDefault = True And _
                serial.IsActive = True And _
                serial.IsDeleted = False Then

                Return serial

            End If
        Next

        ' No candidate had a default line or a default flag, even if non-default candidates exist.
        Return Nothing

    End Function

    ''' <summary>
    ''' The toolbar email button hands off entirely to _Envia_Pagamento_Email.
    ''' </summary>
    Private Sub BtnToolbarEmail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnToolbarEmail.Click
        _Envia_Pagamento_Email()
    End Sub

End Class
