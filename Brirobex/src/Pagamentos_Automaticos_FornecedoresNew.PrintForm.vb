' Prints supplier automatic payments from the payments grid through FastReport templates in the
' configured reports folder, and picks the numbering series for that document type. Each print
' routine loads its .frx file and points every report connection at the application connection
' string. It may then replace the template's data-source queries before opening the preview. Load
' or setup failures are logged and shown to the user, and the routine then stops. The detail print
' uses the grid's current row, the list print uses every row not marked "A", and the checks print
' keeps the template's own queries.
Imports Microsoft.SqlServer.Server
Imports System.Data.SqlClient
Imports System.Windows.Forms

Partial Public Class Pagamentos_Automaticos_FornecedoresNew
    Inherits DevComponents.DotNetBar.Office2007Form

#Region "Variables"

    ''' <summary>
    ''' Document-type settings; the detail print reads NCopias from it as the copy count, so it must
    ''' be set with a value before the user confirms printing.
    ''' </summary>
    Private _tipoDocumento As Model.TiposDocumentosTable

    ''' <summary>
    ''' Modes of the form; PrintFormDetailData runs only when _formMode equals Master.
    ''' </summary>
    Enum FormModeEnum
        [Master]
        [Detail]
        [Transition]
        ''' <summary>
        ''' Browse shares Master's underlying value, so any comparison against Master is also true
        ''' for Browse and the two cannot be told apart at run time.
        ''' </summary>
        [Browse] = [Master] ' the payments list, shown in Master mode
    End Enum

#End Region

#Region "Print"

    ''' <summary>
    ''' Builds and previews the single-payment report for the grid's current row. The row's
    ''' Codigo_Auto filters both the header and the line queries. The logo flag picks the full-page
    ''' watermark image. Returns silently outside Master mode or when no row is current.
    ''' </summary>
    Private Sub PrintFormDetailData(ByVal logo As Boolean)

        If _formMode <> FormModeEnum.Master Then Exit Sub

        If IsNothing(DgvPagamentos.CurrentRow) Then Exit Sub

        ' A cancelled payment only triggers a warning here; printing continues and the report is
        ' stamped further down.
        If DgvPagamentos.CurrentRow.Cells("PaymentStatus").Value.ToString() = "A" Then
            BrirobexComponents.MessageBox.Show("O pagamento está anulado!",
                            Application.ProductName,
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Exclamation)
        End If

        Dim Codigo As Long = 0

        Try
            ' The id is the only value from the row that reaches the SQL text; if the cell cannot
            ' be converted to Long the error is logged and nothing is printed.
            Codigo = CType(DgvPagamentos.CurrentRow.Cells("Codigo_Auto").Value, Long)
        Catch ex As Exception
            Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Text & " - ERRO - Erro ao obter id de pagamento!")
            BrirobexComponents.MessageBox.Show("Erro ao obter id de pagamento!",
                            Application.ProductName,
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Exclamation)
            Exit Sub
        End Try

        Dim Nr_Documento As String = 0

        Dim Tipo As String
        Try
            ' Reading the type also aborts the print when the cell cannot be converted to String.
            Tipo = CType(DgvPagamentos.CurrentRow.Cells("Tipo").Value, String)
        Catch ex As Exception
            Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Text & " - ERRO - Erro ao obter tipo de pagamento!")
            BrirobexComponents.MessageBox.Show("Erro ao obter tipo de pagamento!",
                            Application.ProductName,
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Exclamation)
            Exit Sub
        End Try

        Dim fich As String = String.Empty
        'Define o directorio
        fich = My.Settings.Reports.ToString + "\Pagamento.frx"

        Dim Report As New FastReport.Report

        Try

            ' Any exception from loading the file or reassigning connections is reported to the
            ' user as a missing template file.
            Report.Load(fich)

            ' Every connection stored in the template is redirected to the configured database, so
            ' the .frx's own connection strings are not used.
            For j As Integer = 0 To Report.Dictionary.Connections.Count - 1
                Report.Dictionary.Connections(j).ConnectionString = My.Settings.BrirobexConnectionString
            Next

        Catch ex As Exception
            Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Text & " - ERRO - Ficheiro de relatório não encontrado!")
            BrirobexComponents.MessageBox.Show("Ficheiro de relatório não encontrado!",
                            Application.ProductName,
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Exclamation)
            Exit Sub
        End Try

        Try

            ' Header query: one row from Pagamento_Auto_Forn_Cb for the chosen id, with address
            ' and tax data from Fornecedores. The left join keeps the payment row when no supplier
            ' matches Cod_Fornecedor, leaving those columns NULL.
            Dim _SQLCMDCB As String = String.Empty
            _SQLCMDCB = _SQLCMDCB & "SELECT" & ControlChars.NewLine
            ' Constant tag carried by every header row this query returns.
            _SQLCMDCB = _SQLCMDCB & "    'F' AS Tipo" & ControlChars.NewLine
            _SQLCMDCB = _SQLCMDCB & "    , pfcb.Codigo_Auto" & ControlChars.NewLine
            _SQLCMDCB = _SQLCMDCB & "    , pfcb.Codigo" & ControlChars.NewLine
            _SQLCMDCB = _SQLCMDCB & "    , pfcb.Cod_Fornecedor AS Cod_Entidade" & ControlChars.NewLine
            _SQLCMDCB = _SQLCMDCB & "    , pfcb.Data_Emissao" & ControlChars.NewLine
            _SQLCMDCB = _SQLCMDCB & "    , pfcb.Nome_Fornecedor AS Nome_Entidade" & ControlChars.NewLine
            _SQLCMDCB = _SQLCMDCB & "    , f.Morada" & ControlChars.NewLine
            _SQLCMDCB = _SQLCMDCB & "    , f.Localidade" & ControlChars.NewLine
            _SQLCMDCB = _SQLCMDCB & "    , f.Cod_Postal" & ControlChars.NewLine
            _SQLCMDCB = _SQLCMDCB & "    , f.Cidade" & ControlChars.NewLine
            _SQLCMDCB = _SQLCMDCB & "    , f.Pais" & ControlChars.NewLine
            _SQLCMDCB = _SQLCMDCB & "    , f.Nif" & ControlChars.NewLine
            _SQLCMDCB = _SQLCMDCB & "    , pfcb.Cheque" & ControlChars.NewLine
            _SQLCMDCB = _SQLCMDCB & "    , pfcb.Num_Cheque" & ControlChars.NewLine
            _SQLCMDCB = _SQLCMDCB & "    , pfcb.Banco" & ControlChars.NewLine
            _SQLCMDCB = _SQLCMDCB & "    , pfcb.Numerario" & ControlChars.NewLine
            _SQLCMDCB = _SQLCMDCB & "    , pfcb.Transferencia" & ControlChars.NewLine
            _SQLCMDCB = _SQLCMDCB & "    , pfcb.Num_Conta_Trf" & ControlChars.NewLine
            _SQLCMDCB = _SQLCMDCB & "    , pfcb.Letras" & ControlChars.NewLine
            _SQLCMDCB = _SQLCMDCB & "    , pfcb.OPrinted" & ControlChars.NewLine
            _SQLCMDCB = _SQLCMDCB & "    , pfcb.Valor_Pagamento" & ControlChars.NewLine
            _SQLCMDCB = _SQLCMDCB & "    , pfcb.Extenso" & ControlChars.NewLine
            _SQLCMDCB = _SQLCMDCB & "    , pfcb.Desconto" & ControlChars.NewLine
            _SQLCMDCB = _SQLCMDCB & "    , pfcb.GrandTotal" & ControlChars.NewLine
            _SQLCMDCB = _SQLCMDCB & "    , pfcb.Debito" & ControlChars.NewLine
            _SQLCMDCB = _SQLCMDCB & "    , pfcb.ENCCONTAS" & ControlChars.NewLine
            _SQLCMDCB = _SQLCMDCB & "    , pfcb.DescPercent" & ControlChars.NewLine
            _SQLCMDCB = _SQLCMDCB & "    , pfcb.Modificado" & ControlChars.NewLine
            _SQLCMDCB = _SQLCMDCB & "    , pfcb.Literal" & ControlChars.NewLine
            _SQLCMDCB = _SQLCMDCB & "    , pfcb.DataCheque" & ControlChars.NewLine
            _SQLCMDCB = _SQLCMDCB & "    , pfcb.Credito" & ControlChars.NewLine
            _SQLCMDCB = _SQLCMDCB & "    , pfcb.Cod_Letra" & ControlChars.NewLine
            _SQLCMDCB = _SQLCMDCB & "    , pfcb.CreditoAnterior" & ControlChars.NewLine
            _SQLCMDCB = _SQLCMDCB & "    , pfcb.VAtribuido" & ControlChars.NewLine
            _SQLCMDCB = _SQLCMDCB & "    , pfcb.PgPConta" & ControlChars.NewLine
            _SQLCMDCB = _SQLCMDCB & "    , pfcb.ExportCont" & ControlChars.NewLine
            _SQLCMDCB = _SQLCMDCB & "    , pfcb.Documentos" & ControlChars.NewLine
            _SQLCMDCB = _SQLCMDCB & "    , pfcb.Multibanco" & ControlChars.NewLine
            _SQLCMDCB = _SQLCMDCB & "    , pfcb.Criado" & ControlChars.NewLine
            _SQLCMDCB = _SQLCMDCB & "    , pfcb.NaoReconciliado" & ControlChars.NewLine
            ' Depositado, ATCUD and QRCodeImage are constant NULL columns, so the result carries
            ' those column names with no value.
            _SQLCMDCB = _SQLCMDCB & "    , NULL AS Depositado" & ControlChars.NewLine
            _SQLCMDCB = _SQLCMDCB & "    , pfcb.PaymentStatus" & ControlChars.NewLine
            _SQLCMDCB = _SQLCMDCB & "    , pfcb.PaymentStatusDate" & ControlChars.NewLine
            _SQLCMDCB = _SQLCMDCB & "    , pfcb.PaymentStatusReason" & ControlChars.NewLine
            _SQLCMDCB = _SQLCMDCB & "    , pfcb.PaymentStatusSourceID" & ControlChars.NewLine
            _SQLCMDCB = _SQLCMDCB & "    , pfcb.PaymentStatusSource" & ControlChars.NewLine
            _SQLCMDCB = _SQLCMDCB & "    , NULL AS ATCUD" & ControlChars.NewLine
            _SQLCMDCB = _SQLCMDCB & "    , NULL AS QRCodeImage" & ControlChars.NewLine
            _SQLCMDCB = _SQLCMDCB & "FROM Pagamento_Auto_Forn_Cb pfcb" & ControlChars.NewLine
            _SQLCMDCB = _SQLCMDCB & "LEFT OUTER JOIN Fornecedores f ON pfcb.Cod_Fornecedor = f.Codigo_manual" & ControlChars.NewLine
            _SQLCMDCB = _SQLCMDCB & "WHERE" & ControlChars.NewLine
            ' Codigo is a Long, so its CStr form is plain digits with an optional minus sign; id
            ' 1532 yields "pfcb.Codigo_Auto = 1532".
            _SQLCMDCB = _SQLCMDCB & "    pfcb.Codigo_Auto = " & CStr(Codigo)

            ' Line query: the rows of Pagamento_Auto_Forn_Ln whose Codigo equals the header's
            ' Codigo_Auto, sorted by their own Codigo_Auto; every QRCode_I1 to QRCode_K8 column is
            ' a NULL placeholder.
            Dim _SQLCMDLN As String = String.Empty
            _SQLCMDLN = _SQLCMDLN & "SELECT" & ControlChars.NewLine
            _SQLCMDLN = _SQLCMDLN & "    pfln.Codigo_Auto" & ControlChars.NewLine
            _SQLCMDLN = _SQLCMDLN & "    , pfln.Codigo" & ControlChars.NewLine
            _SQLCMDLN = _SQLCMDLN & "    , pfln.Cod_Recibo" & ControlChars.NewLine
            _SQLCMDLN = _SQLCMDLN & "    , pfln.Valor_Recibo" & ControlChars.NewLine
            _SQLCMDLN = _SQLCMDLN & "    , pfln.Data_Pagamento" & ControlChars.NewLine
            _SQLCMDLN = _SQLCMDLN & "    , pfln.VDesconto" & ControlChars.NewLine
            _SQLCMDLN = _SQLCMDLN & "    , pfln.VPago" & ControlChars.NewLine
            _SQLCMDLN = _SQLCMDLN & "    , pfln.VPendente" & ControlChars.NewLine
            _SQLCMDLN = _SQLCMDLN & "    , pfln.VRemanescente" & ControlChars.NewLine
            _SQLCMDLN = _SQLCMDLN & "    , pfln.Cod_Fact_For" & ControlChars.NewLine
            _SQLCMDLN = _SQLCMDLN & "    , pfln.CodDocFor" & ControlChars.NewLine
            _SQLCMDLN = _SQLCMDLN & "    , pfln.DataDocFor AS DataDoc" & ControlChars.NewLine
            _SQLCMDLN = _SQLCMDLN & "    , NULL AS QRCode_I1" & ControlChars.NewLine
            _SQLCMDLN = _SQLCMDLN & "    , NULL AS QRCode_I2" & ControlChars.NewLine
            _SQLCMDLN = _SQLCMDLN & "    , NULL AS QRCode_I3" & ControlChars.NewLine
            _SQLCMDLN = _SQLCMDLN & "    , NULL AS QRCode_I4" & ControlChars.NewLine
            _SQLCMDLN = _SQLCMDLN & "    , NULL AS QRCode_I5" & ControlChars.NewLine
            _SQLCMDLN = _SQLCMDLN & "    , NULL AS QRCode_I6" & ControlChars.NewLine
            _SQLCMDLN = _SQLCMDLN & "    , NULL AS QRCode_I7" & ControlChars.NewLine
            _SQLCMDLN = _SQLCMDLN & "    , NULL AS QRCode_I8" & ControlChars.NewLine
            _SQLCMDLN = _SQLCMDLN & "    , NULL AS QRCode_J1" & ControlChars.NewLine
            _SQLCMDLN = _SQLCMDLN & "    , NULL AS QRCode_J2" & ControlChars.NewLine
            _SQLCMDLN = _SQLCMDLN & "    , NULL AS QRCode_J3" & ControlChars.NewLine
            _SQLCMDLN = _SQLCMDLN & "    , NULL AS QRCode_J4" & ControlChars.NewLine
            _SQLCMDLN = _SQLCMDLN & "    , NULL AS QRCode_J5" & ControlChars.NewLine
            _SQLCMDLN = _SQLCMDLN & "    , NULL AS QRCode_J6" & ControlChars.NewLine
            _SQLCMDLN = _SQLCMDLN & "    , NULL AS QRCode_J7" & ControlChars.NewLine
            _SQLCMDLN = _SQLCMDLN & "    , NULL AS QRCode_J8" & ControlChars.NewLine
            _SQLCMDLN = _SQLCMDLN & "    , NULL AS QRCode_K1" & ControlChars.NewLine
            _SQLCMDLN = _SQLCMDLN & "    , NULL AS QRCode_K2" & ControlChars.NewLine
            _SQLCMDLN = _SQLCMDLN & "    , NULL AS QRCode_K3" & ControlChars.NewLine
            _SQLCMDLN = _SQLCMDLN & "    , NULL AS QRCode_K4" & ControlChars.NewLine
            _SQLCMDLN = _SQLCMDLN & "    , NULL AS QRCode_K5" & ControlChars.NewLine
            _SQLCMDLN = _SQLCMDLN & "    , NULL AS QRCode_K6" & ControlChars.NewLine
            _SQLCMDLN = _SQLCMDLN & "    , NULL AS QRCode_K7" & ControlChars.NewLine
            _SQLCMDLN = _SQLCMDLN & "    , NULL AS QRCode_K8" & ControlChars.NewLine
            _SQLCMDLN = _SQLCMDLN & "FROM Pagamento_Auto_Forn_Ln pfln" & ControlChars.NewLine
            _SQLCMDLN = _SQLCMDLN & "WHERE" & ControlChars.NewLine
            _SQLCMDLN = _SQLCMDLN & "    pfln.Codigo = " & CStr(Codigo) & ControlChars.NewLine
            _SQLCMDLN = _SQLCMDLN & "ORDER BY" & ControlChars.NewLine
            _SQLCMDLN = _SQLCMDLN & "    pfln.Codigo_Auto"

            ' The template must define data sources with exactly these names; when one is missing
            ' the SelectCommand assignment throws and the catch reports missing report fields.
            Dim PAGAMENTO_AUTO_CB = DirectCast(Report.GetDataSource("PAGAMENTO_AUTO_CB"), FastReport.Data.TableDataSource)
            Dim PAGAMENTO_AUTO_LN = DirectCast(Report.GetDataSource("PAGAMENTO_AUTO_LN"), FastReport.Data.TableDataSource)
            PAGAMENTO_AUTO_CB.SelectCommand = _SQLCMDCB
            PAGAMENTO_AUTO_LN.SelectCommand = _SQLCMDLN

        Catch ex As Exception
            Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Text & " - ERRO - Campos do relatório não encontrados!")
            BrirobexComponents.MessageBox.Show("Campos do relatório não encontrados!",
                            Application.ProductName,
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Exclamation)
            Exit Sub
        End Try

        ' Stretched watermark on the first page only; a true logo flag uses the shared document
        ' image, otherwise the FBranco resource.
        Dim w As New FastReport.Watermark
        w.Enabled = True
        w.ImageSize = FastReport.WatermarkImageSize.Stretch
        If logo = True Then
            w.Image = Funcoes_Partilhadas.Get_Imagem_Doc()
        Else
            w.Image = My.Resources.FBranco
        End If

        DirectCast(Report.Pages(0), FastReport.ReportPage).Watermark = w

        ' mmAnulado is hidden by default so non-cancelled payments print without the stamp.
        Dim anulado = DirectCast(Report.FindObject("mmAnulado"), FastReport.TextObject)
        If Not IsNothing(anulado) Then
            anulado.Text = " "
            anulado.Visible = False
        End If

        ' For a cancelled payment the stamp object is required: a template without mmAnulado gets
        ' no preview at all, and the report is disposed here.
        If DgvPagamentos.CurrentRow.Cells("PaymentStatus").Value.ToString() = "A" Then
            If IsNothing(anulado) Then
                Report.Dispose()
                Report = Nothing
                Exit Sub
            End If

            anulado.Text = "DOCUMENTO ANULADO"
            anulado.Visible = True

        End If

        ' Preview toolbar buttons are set on FastReport's shared Config, so the setting also
        ' applies to later previews in the process.
        FastReport.Utils.Config.PreviewSettings.Buttons = CType(8191, FastReport.PreviewButtons)
        Report.Show()

        'Pergunta se deseja imprimir
        If BrirobexComponents.MessageBox.Show("Deseja imprimir os documentos?",
                           Application.ProductName,
                           MessageBoxButtons.YesNo,
                           MessageBoxIcon.Question) = DialogResult.Yes Then

            ' Printing happens only after the preview and a Yes answer, and shows the printer
            ' dialog with the copy count pre-filled from the document type.
            Report.PrintSettings.ShowDialog = True
            Report.PrintSettings.Copies = _tipoDocumento.NCopias.Value
            Report.Print()
        End If
    End Sub

    ''' <summary>
    ''' Previews a list of the grid's payments except those whose PaymentStatus is "A", by filtering
    ''' the template's ADOQuery1 on their Codigo_Auto values; nothing happens when the grid is empty
    ''' or every row is cancelled.
    ''' </summary>
    Private Sub PrintFormMasterData()

        'Verifica se DgvPagamentos tem linhas
        If DgvPagamentos.RowCount = 0 Then
            Exit Sub
        End If

        Dim query_idiomas As String = String.Empty

        Dim Codigo_Auto As String = String.Empty

        For Each r As DataGridViewRow In DgvPagamentos.Rows

            If r.Cells("PaymentStatus").Value.ToString() = "A" Then Continue For

            ' Each kept id is appended with a trailing comma; rows with ids 10 and 12 give
            ' "10,12,".
            Codigo_Auto = Codigo_Auto & r.Cells("Codigo_Auto").Value.ToString() & ","
        Next

        ' With no kept ids the IN list would be empty, so the routine stops before loading the
        ' report.
        If Codigo_Auto = String.Empty Then Exit Sub

        Codigo_Auto = Codigo_Auto & Codigo_Auto.Remove(Codigo_Auto.Length - 1, 1)

        Dim Report As New FastReport.Report

        Try

            Report.Load(My.Settings.Reports.ToString + "\Pagamentos_For.frx")

            For j As Integer = 0 To Report.Dictionary.Connections.Count - 1
                Report.Dictionary.Connections(j).ConnectionString = My.Settings.BrirobexConnectionString
            Next

        Catch ex As Exception
            Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Text & " - ERRO - Ficheiro de relatório não encontrado!")
            BrirobexComponents.MessageBox.Show("Ficheiro de relatório não encontrado!",
                            Application.ProductName,
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Exclamation)
            Exit Sub
        End Try

        Try
            Dim ADOQuery1 = DirectCast(Report.GetDataSource("ADOQuery1"), FastReport.Data.TableDataSource)
            ' The id list is inserted directly into the IN clause, and the payments come back
            ' ordered by issue date.
            ADOQuery1.SelectCommand = "SELECT * FROM pagamento_auto_forn_cb WHERE codigo_auto IN (" & Codigo_Auto & ") ORDER BY Data_Emissao"
        Catch ex As Exception
            Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Text & " - ERRO - Campos de relátório não encontrados!")
            BrirobexComponents.MessageBox.Show("Campos de relátório não encontrados!",
                            Application.ProductName,
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Exclamation)
            Exit Sub
        End Try

        'Mostrar e imprimir
        FastReport.Utils.Config.PreviewSettings.Buttons = CType(8191, FastReport.PreviewButtons)
        Report.Show()

    End Sub

    ''' <summary>
    ''' Previews the supplier wallet-checks template as it is. Only its connections are redirected;
    ''' its queries are not changed and no grid data is used.
    ''' </summary>
    Private Sub PrintFormWalletChecks()

        Dim Report As New FastReport.Report

        Try

            Report.Load(My.Settings.Reports.ToString + "\ChequesCarteira_For.frx")

            For j As Integer = 0 To Report.Dictionary.Connections.Count - 1
                Report.Dictionary.Connections(j).ConnectionString = My.Settings.BrirobexConnectionString
            Next

        Catch ex As Exception
            Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Text & " - ERRO - Ficheiro de relatório não encontrado!")
            BrirobexComponents.MessageBox.Show("Ficheiro de relatório não encontrado!",
                            Application.ProductName,
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Exclamation)
            Exit Sub
        End Try

        'Mostrar e imprimir
        FastReport.Utils.Config.PreviewSettings.Buttons = CType(8191, FastReport.PreviewButtons)
        Report.Show()

    End Sub

#End Region

#Region "Functions"

    ''' <summary>
    ''' Chooses the numbering series for document type SERIE_PGF_ID. Candidates are active,
    ''' non-deleted series with an ATCode, a date range strictly containing the series' date, and an
    ''' active line for that type. Returns the first candidate whose line for the type is marked
    ''' default. Failing that, it returns the first candidate itself marked default, otherwise
    ''' Nothing.
    ''' </summary>
    Private Function GetSerialForPGF() As Model.SerialTable

        Dim EC As New Model.EntityContext(Of Model.SerialTable)(_modelContext,
                                                                New Model.SerialTable(_modelContext, Nothing, Nothing))
        ' Document-type id compared with each series line's DocTypeID in both passes below.
        Const SERIE_PGF_ID As Integer = 27

        Dim FilterFields As New Dictionary(Of String, Object)
        FilterFields.Add("IsActive", True)
        FilterFields.Add("IsDeleted", False)

        ' List order puts default series first, then higher IDs; the later loops return the first
        ' match in the order the returned dictionary enumerates.
        Dim OrderFields As New Dictionary(Of String, String)
        OrderFields.Add("IsDefault", "DESC")
        OrderFields.Add("ID", "DESC")

        Dim Series As Dictionary(Of String, Model.SerialTable) =
            EC.List(FilterFields, OrderFields)

        ' A null or empty list means no candidate series, so the result is Nothing.
        If IsNothing(Series) Then Return Nothing
        If Series.Count = 0 Then Return Nothing

        'Remover series que não abrangem a data do documento
        Dim SeriesWidthDate As New Dictionary(Of String, Model.SerialTable)

        For Each serie In Series.Values

            Dim documentDate = serie.GetDate()
            ' One series without a date ends the whole search with Nothing, even if other series
            ' would qualify.
            If IsNothing(documentDate) Then Return Nothing

            ' Both bounds are exclusive. A BeginDate equal to the date makes BeginDate >= date
            ' true, so the series is skipped. A date one day after BeginDate and before EndDate
            ' passes, provided ATCode is set.
            If serie.BeginDate >= documentDate _
            Or serie.EndDate <= documentDate _
            Or IsNothing(serie.ATCode) Then Continue For

            Dim SerialTypes = serie.GetLines()
            ' A series whose lines cannot be read also ends the search with Nothing.
            If IsNothing(SerialTypes) Then Return Nothing

            For Each SerialType In SerialTypes.Values()
                If SerialType.DocTypeID = SERIE_PGF_ID _
                And SerialType.IsActive _
                And Not SerialType.IsDeleted Then
                    ' Exit For stops at the first qualifying line, so each series is added at most
                    ' once.
                    SeriesWidthDate.Add(serie.ID, serie)
                    Exit For
                End If
            Next

        Next

        'Serie predefinida da empresa
        For Each serie In SeriesWidthDate.Values()

            ' First preference: a candidate whose line for this document type is itself marked
            ' default.
            Dim SerialTypes = serie.GetLines()
            If IsNothing(SerialTypes) Then Return Nothing

            For Each SerialType In SerialTypes.Values()
                If SerialType.DocTypeID = SERIE_PGF_ID _
                And SerialType.IsDefault = True _
                And SerialType.IsActive _
                And Not SerialType.IsDeleted Then Return serie
            Next
        Next

        'Primeiro serie predefinida
        For Each serie In SeriesWidthDate.Values()
            ' Fallback: the first candidate whose own IsDefault flag is set; the IsActive and
            ' IsDeleted checks repeat the list filter.
            If serie.IsDefault = True _
            And serie.IsActive _
            And Not serie.IsDeleted Then Return serie
        Next

        Return Nothing

    End Function

#End Region

End Class
