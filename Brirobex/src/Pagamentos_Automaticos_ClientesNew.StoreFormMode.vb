' Handles the toolbar action that stores a digital file for the payment selected in DgvPagamentos,
' and declares the form's mode enumeration. The click handler runs only in Master mode with a row
' selected, a date from _modelContext and four filled key cells. It then builds two SQL queries,
' one for the payment header and one for its lines, and gathers the logo, report path, copy
' labels, folder and FTP settings, and derived file names. All of these go to _StoreReportFile in
' one call. Afterwards, any message it left in _PMessg is logged and shown to the user.
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.SuperGrid
Imports DevComponents.DotNetBar.SuperGrid.Style
Imports System.Data.SqlClient
Imports System.Data.SqlTypes
Imports System.Math
Imports Microsoft.VisualBasic.ControlChars
Imports BrirobexComponents
Imports TorviDex
Imports RenmeVo
Imports Brirobex.Model
Imports Brirobex.Controllers

Partial Public Class Pagamentos_Automaticos_ClientesNew
    Inherits Office2007Form

    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles ToolStripButton1.Click

        ' Both conditions are checked because a row is needed to read the payment keys, and the
        ' store action belongs to Master mode only; in any other case the click does nothing.
        If _formMode <> FormModeEnum.Master Or IsNothing(DgvPagamentos.CurrentRow) Then
            Exit Sub
        End If

        ' via_original stays True and assinado stays False, so the two flag digits appended to
        ' every file name are always "10".
        Dim codigo As Int64 = 0
        Dim coddoc As String = ""
        Dim date_time As Date
        Dim data_emissao As Date
        Dim estado As String = ""
        Dim assinado As Boolean = False
        Dim via_original As Boolean = True

        Dim _StoreFile As String

        Dim _myDataSets As Dictionary(Of String, String)

        _myDataSets = New Dictionary(Of String, String)
        ' A missing date becomes the default Date through GetValueOrDefault, so the test below
        ' skips all work when no date was returned.
        date_time = _modelContext.GetDate.GetValueOrDefault

        If date_time <> Nothing Then

            ' If any of the four key cells is blank or Nothing, the handler ends without a
            ' message, since it cannot build the file names or the queries.
            If String.IsNullOrWhiteSpace(CType(DgvPagamentos.CurrentRow.Cells("Codigo_Auto").Value, String)) Or
                String.IsNullOrWhiteSpace(CType(DgvPagamentos.CurrentRow.Cells("Codigo").Value, String)) Or
                IsNothing(DgvPagamentos.CurrentRow.Cells("Data_Emissao").Value) Or
                String.IsNullOrWhiteSpace(CType(DgvPagamentos.CurrentRow.Cells("PaymentStatus").Value, String)) Then

                'ok

            Else

                ' The cell values are converted implicitly, and codigo must hold an integer,
                ' because it is concatenated into both queries as the payment key.
                codigo = DgvPagamentos.CurrentRow.Cells("Codigo_Auto").Value
                coddoc = DgvPagamentos.CurrentRow.Cells("Codigo").Value
                data_emissao = DgvPagamentos.CurrentRow.Cells("Data_Emissao").Value
                estado = DgvPagamentos.CurrentRow.Cells("PaymentStatus").Value

                ' Builds the storage key from document code, status and flags; for example, code
                ' "REC A/15" with status "N" gives "REC A/15@N10".
                _StoreFile = coddoc & "@" & estado & If(via_original, "1", "0") & If(assinado, "1", "0")

                Dim _Strcn1 As String = My.Settings.BrirobexConnectionString
                ' The second connection string differs from the first only by replacing each
                ' "NewIndustry" in it with "NewIndustryDoc"; if that text is absent, both strings
                ' are equal.
                Dim _Strcn2 As String = My.Settings.BrirobexConnectionString.Replace("NewIndustry", "NewIndustryDoc")

                'DataTable Query

                Dim _CmbCB As String = String.Empty
                ' Header query: it returns one payment row with the customer columns renamed to
                ' the generic Cod_Entidade and Nome_Entidade and a constant Tipo of 'C'. The left
                ' joins keep the payment row even when no customer or QR code image matches.
                _CmbCB &= "SELECT" & NewLine
                _CmbCB &= "    'C' AS Tipo" & NewLine
                _CmbCB &= "    , pccb.Codigo_Auto" & NewLine
                _CmbCB &= "    , pccb.Codigo" & NewLine
                _CmbCB &= "    , pccb.Cod_Cliente AS Cod_Entidade" & NewLine
                _CmbCB &= "    , pccb.Data_Emissao" & NewLine
                _CmbCB &= "    , pccb.Nome_Cliente AS Nome_Entidade" & NewLine
                _CmbCB &= "    , c.Morada" & NewLine
                _CmbCB &= "    , c.Localidade" & NewLine
                _CmbCB &= "    , c.Cod_Postal" & NewLine
                _CmbCB &= "    , c.Cidade" & NewLine
                _CmbCB &= "    , c.Pais" & NewLine
                _CmbCB &= "    , c.Nif" & NewLine
                _CmbCB &= "    , pccb.Cheque" & NewLine
                _CmbCB &= "    , pccb.Num_Cheque" & NewLine
                _CmbCB &= "    , pccb.Banco" & NewLine
                _CmbCB &= "    , pccb.Numerario" & NewLine
                _CmbCB &= "    , pccb.Transferencia" & NewLine
                _CmbCB &= "    , pccb.Num_Conta_Trf" & NewLine
                _CmbCB &= "    , pccb.Letras" & NewLine
                _CmbCB &= "    , pccb.OPrinted" & NewLine
                _CmbCB &= "    , pccb.Valor_Pagamento" & NewLine
                _CmbCB &= "    , pccb.Extenso" & NewLine
                _CmbCB &= "    , pccb.Desconto" & NewLine
                _CmbCB &= "    , pccb.GrandTotal" & NewLine
                _CmbCB &= "    , pccb.Debito" & NewLine
                _CmbCB &= "    , pccb.ENCCONTAS" & NewLine
                _CmbCB &= "    , pccb.DescPercent" & NewLine
                _CmbCB &= "    , pccb.Modificado" & NewLine
                _CmbCB &= "    , pccb.Literal" & NewLine
                _CmbCB &= "    , pccb.DataCheque" & NewLine
                _CmbCB &= "    , pccb.Credito" & NewLine
                _CmbCB &= "    , pccb.Cod_Letra" & NewLine
                _CmbCB &= "    , pccb.CreditoAnterior" & NewLine
                _CmbCB &= "    , pccb.VAtribuido" & NewLine
                _CmbCB &= "    , pccb.PgPConta" & NewLine
                _CmbCB &= "    , pccb.ExportCont" & NewLine
                _CmbCB &= "    , pccb.Documentos" & NewLine
                _CmbCB &= "    , pccb.Multibanco" & NewLine
                _CmbCB &= "    , pccb.Criado" & NewLine
                _CmbCB &= "    , pccb.NaoReconciliado" & NewLine
                _CmbCB &= "    , pccb.Depositado" & NewLine
                _CmbCB &= "    , pccb.PaymentStatus" & NewLine
                _CmbCB &= "    , pccb.PaymentStatusDate" & NewLine
                _CmbCB &= "    , pccb.PaymentStatusReason" & NewLine
                _CmbCB &= "    , pccb.PaymentStatusSourceID" & NewLine
                _CmbCB &= "    , pccb.PaymentStatusSource" & NewLine
                _CmbCB &= "    , pccb.ATCUD" & NewLine
                _CmbCB &= "    , iqr.QRCodeImage" & NewLine
                _CmbCB &= "FROM Pagamento_Auto_Cli_Cb pccb" & NewLine
                _CmbCB &= "LEFT OUTER JOIN Clientes c ON pccb.Cod_Cliente = c.Codigo_manual" & NewLine
                _CmbCB &= "LEFT OUTER JOIN ImageDocQRCode iqr ON pccb.Codigo_Auto = iqr.CustomerPaymentID" & NewLine
                _CmbCB &= "WHERE" & NewLine
                _CmbCB &= "    pccb.Codigo_Auto = " & codigo

                Dim _CmbLN As String = String.Empty
                ' Line query: it selects the payment's lines together with the receipt date from
                ' Documento_Cb and the QR code fields, left-joined so lines without a matching
                ' document still appear.
                _CmbLN &= "SELECT" & NewLine
                _CmbLN &= "    pcln.Codigo_Auto" & NewLine
                _CmbLN &= "    ,pcln.Codigo" & NewLine
                _CmbLN &= "    ,pcln.Cod_Recibo" & NewLine
                _CmbLN &= "    ,pcln.Valor_Recibo" & NewLine
                _CmbLN &= "    ,pcln.Data_Pagamento" & NewLine
                _CmbLN &= "    ,pcln.VDesconto" & NewLine
                _CmbLN &= "    ,pcln.VPago" & NewLine
                _CmbLN &= "    ,pcln.VPendente" & NewLine
                _CmbLN &= "    ,pcln.VRemanescente" & NewLine
                _CmbLN &= "    , NULL AS Cod_Fact_For" & NewLine
                _CmbLN &= "    , NULL AS CodDocFor" & NewLine
                _CmbLN &= "    , dcb.DataEmissao AS DataDoc" & NewLine
                _CmbLN &= "    ,pcln.QRCode_I1" & NewLine
                _CmbLN &= "    ,pcln.QRCode_I2" & NewLine
                _CmbLN &= "    ,pcln.QRCode_I3" & NewLine
                _CmbLN &= "    ,pcln.QRCode_I4" & NewLine
                _CmbLN &= "    ,pcln.QRCode_I5" & NewLine
                _CmbLN &= "    ,pcln.QRCode_I6" & NewLine
                _CmbLN &= "    ,pcln.QRCode_I7" & NewLine
                _CmbLN &= "    ,pcln.QRCode_I8" & NewLine
                _CmbLN &= "    ,pcln.QRCode_J1" & NewLine
                _CmbLN &= "    ,pcln.QRCode_J2" & NewLine
                _CmbLN &= "    ,pcln.QRCode_J3" & NewLine
                _CmbLN &= "    ,pcln.QRCode_J4" & NewLine
                _CmbLN &= "    ,pcln.QRCode_J5" & NewLine
                _CmbLN &= "    ,pcln.QRCode_J6" & NewLine
                _CmbLN &= "    ,pcln.QRCode_J7" & NewLine
                _CmbLN &= "    ,pcln.QRCode_J8" & NewLine
                _CmbLN &= "    ,pcln.QRCode_K1" & NewLine
                _CmbLN &= "    ,pcln.QRCode_K2" & NewLine
                _CmbLN &= "    ,pcln.QRCode_K3" & NewLine
                _CmbLN &= "    ,pcln.QRCode_K4" & NewLine
                _CmbLN &= "    ,pcln.QRCode_K5" & NewLine
                _CmbLN &= "    ,pcln.QRCode_K6" & NewLine
                _CmbLN &= "    ,pcln.QRCode_K7" & NewLine
                _CmbLN &= "    ,pcln.QRCode_K8" & NewLine
                _CmbLN &= "FROM Pagamento_Auto_Cli_Ln pcln" & NewLine
                _CmbLN &= "LEFT OUTER JOIN Documento_Cb dcb ON pcln.Cod_Recibo = dcb.Codigo" & NewLine
                _CmbLN &= "WHERE" & NewLine
                ' Lines link to the header through their Codigo column, which holds the header's
                ' Codigo_Auto, and are sorted by their own key so their order is stable.
                _CmbLN &= "    pcln.Codigo = " & codigo & NewLine
                _CmbLN &= "ORDER BY" & NewLine
                _CmbLN &= "    pcln.Codigo_Auto"

                ' The keys name the two datasets for the report; the dictionary is created fresh
                ' on each click, so adding both keys cannot collide.
                _myDataSets.Add("PAGAMENTO_AUTO_CB", _CmbCB)
                _myDataSets.Add("PAGAMENTO_AUTO_LN", _CmbLN)

                Dim _imgLogo As Image = Funcoes_Partilhadas.Get_Imagem_Doc()

                ' The report template is expected in the folder configured in the Reports setting.
                Dim _PathRelatFR = My.Settings.Reports.ToString & "\Pagamento.frx"

                ' Copy labels in order; five are available for the report to print on successive
                ' copies.
                Dim _copyText As String() = {"ORIGINAL", "DUPLICADO", "TRIPLICADO", "QUADRUPLICADO", "QUINTUPLICADO"}

                ' Local working folder, shared XML and PDF folders, and FTP host, port, login and
                ' remote folders are passed unchanged to _StoreReportFile.
                Dim _TempPath As String = "D:\Temp"
                Dim _DownPath As String = "\\fileserver.example\Public\Temp\XML"
                Dim _UpPath As String = "\\fileserver.example\Public\Temp\PDF"

                Dim _host As String = "ftp.brisavio.example"
                Dim _port As Integer = 21
                Dim _credentials As New Net.NetworkCredential("ftpuser", "<FTP_PASSWORD>")

                Dim _xmlRemoteDir As String = "/FE/Doc/BrisaVio/XML"
                Dim _pdfRemoteDir As String = "/FE/Doc/BrisaVio/PDF"

                ' File names swap spaces for underscores and slashes for dashes, then append the
                ' status and flags, so "REC A/15" with status "N" gives "REC_A-15__N10.xml" and
                ' "REC_A-15__N10.pdf".
                Dim _NFileToDown = coddoc.Replace(" ", "_").Replace("/", "-") & "__" & estado & If(via_original, "1", "0") & If(assinado, "1", "0") & ".xml"
                Dim _NFileToUp = coddoc.Replace(" ", "_").Replace("/", "-") & "__" & estado & If(via_original, "1", "0") & If(assinado, "1", "0") & ".pdf"

                ' The date is turned into text here and back into a Date with CDate at the call,
                ' so both conversions use the current culture's date format.
                Dim _PDocDate = CStr(date_time)
                Dim _PUser = Principal.lblUser.Text
                ' _PMessg starts empty; after the call, only non-blank text in it is treated as a
                ' failure.
                Dim _PMessg As String = ""

                Call _StoreReportFile(_StoreFile,
                                     coddoc,
                                     data_emissao,
                                     estado,
                                     assinado,
                                     via_original,
                                     _Strcn1,
                                     _Strcn2,
                                     _myDataSets,
                                     _imgLogo,
                                     _PathRelatFR,
                                     _copyText,
                                     _TempPath,
                                     _DownPath,
                                     _UpPath,
                                     _host,
                                     _port,
                                     _credentials,
                                     _xmlRemoteDir,
                                     _pdfRemoteDir,
                                     _NFileToDown,
                                     _NFileToUp,
                                     CDate(_PDocDate),
                                     _PUser,
                                     _PMessg)

                ' A failure is written to the log with the user, the current date and time, and
                ' the form title, then shown to the user with the same message text.
                If _PMessg.Trim <> "" Then
                    Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Text & " - " & "ERRO" & " - Erro ao criar ficheiro digital de pagamento (" & _PMessg & ")!")
                    BrirobexComponents.MessageBox.Show("Erro ao criar ficheiro digital de pagamento (" & _PMessg & ")!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If

            End If

        End If


    End Sub

    ''' <summary>
    ''' The form's modes. The store action only runs in Master. List, Browse and Query name the
    ''' Master mode too: it is the mode that shows the payments list they act on.
    ''' </summary>
    Public Enum FormModeEnum As Integer
        Master = 0
        Detail = 1
        Transition = 2
        ''' <summary>
        ''' These three names share value 0 with Master, so any comparison against Master also holds
        ''' for them, and converting 0 back to a name may return any of the four.
        ''' </summary>
        List = Master
        Browse = Master
        Query = Master
    End Enum

End Class
