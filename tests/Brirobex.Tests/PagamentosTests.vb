Imports System.Collections
Imports System.Data.SqlClient
Imports System.Globalization
Imports System.IO
Imports System.Reflection
Imports System.Threading


Namespace Pagamentos

''' <summary>
''' The jobs of the customer receipts screen (Principal, ribbon Sales: ButtonItem44).
''' </summary>
Public Class RecebimentosTests

    ''' <summary>
    ''' xUnit makes a new instance of the class for each test, so Apoio.Prepara runs once per test.
    ''' Every test then makes its own customer or supplier and filters by its code, since the data
    ''' stays in a database shared by all classes.
    ''' </summary>
    Public Sub New()
        Apoio.Prepara()
    End Sub

    ''' <summary>Runs the screen up to a new receipt (Detail mode) over every open document of the customer.</summary>
    Friend Shared Function NovoRecibo(ByVal frm As Global.Brirobex.Pagamentos_Automaticos_ClientesNew, ByVal cliente As String) As DataGridView
        ' The steps must run in this order. The screen enters new-receipt mode, the customer list
        ' is filtered by the typed code, and making the customer's row current loads its open
        ' documents. SelectAll then marks every one of them for Compute, which turns them into
        ' payment lines.
        frm.BtnToolbarCreateNew.PerformClick() : Espera()
        frm.TxtClientesFind.Text = cliente
        Espera()
        ' First throws if the filter does not list the customer. That fails the test at once
        ' instead of building a receipt for someone else.
        Dim linha = frm.DgvClientes.Rows.Cast(Of DataGridViewRow)().First(Function(r) CStr(r.Cells("Codigo_Manual").Value) = cliente)
        frm.DgvClientes.CurrentCell = linha.Cells("Codigo_Manual")
        Espera()
        frm.DgvClienteDocumentos.SelectAll()
        frm.BtnToolbarCompute.PerformClick() : Espera()
        Return frm.DgvPagamentoDocumentos
    End Function

    ''' <summary>Pays each document of the receipt in full, as typing its pending value in the Pagamento cell does.</summary>
    Friend Shared Sub PagaTudo(ByVal frm As Global.Brirobex.Pagamentos_Automaticos_ClientesNew)
        Dim linhas = frm.DgvPagamentoDocumentos
        ' This is the total pending over all payment lines. With invoices of 100 and 50 it is 123
        ' + 61,5 = 184,5, the Valor_Pagamento asserted in the cheque test.
        Dim total As Decimal = linhas.Rows.Cast(Of DataGridViewRow)().Sum(Function(r) CDec(r.Cells("VPendente").Value))
        ' The amount received is set before the lines are paid, so it equals the sum of the
        ' Pagamento cells and nothing is left unassigned.
        frm.TxtPagamentoValor.Text = total.ToString("0.00")
        For i As Integer = 0 To linhas.Rows.Count - 1
            ' Each line is given its own pending value, so every document is fully paid. A smaller
            ' value leaves the document partly open, as ReciboParcialDeUmaFatura shows with 100 of
            ' 184,50.
            EditaCelula(linhas, i, "Pagamento", CDec(linhas.Rows(i).Cells("VPendente").Value).ToString("0.00"))
        Next
    End Sub

    ''' <summary>A receipt in cash over the given open invoices, made through the screen; its id.</summary>
    Friend Shared Function Recibo(ByVal cliente As String) As Long
        ' The Dialogos scope covers the whole save. Assert.Empty fails the helper itself if the
        ' screen showed any message.
        Using d As New Dialogos, frm As New Global.Brirobex.Pagamentos_Automaticos_ClientesNew
            Abre(frm)
            NovoRecibo(frm, cliente)
            PagaTudo(frm)
            frm.BtnToolbarSave.PerformClick() : Espera()
            Assert.Empty(d.Mensagens)
        End Using
        ' MAX picks the newest receipt if the customer has several. The callers make one receipt
        ' per new customer, so this is the one just saved.
        Return CLng(Valor("SELECT MAX(Codigo_Auto) FROM PAGAMENTO_AUTO_CLI_CB WHERE Cod_Cliente = @p0", cliente))
    End Function

    ''' <summary>Makes the receipt the current row of the payments list (Master mode).</summary>
    Friend Shared Sub Seleciona(ByVal frm As Global.Brirobex.Pagamentos_Automaticos_ClientesNew, ByVal id As Long)
        ' First finds the row by Codigo_Auto, the receipt's id. Setting the current cell on its
        ' Codigo column makes it the row that the toolbar actions, the double click and the
        ' attachment buttons work on.
        Dim linha = frm.DgvPagamentos.Rows.Cast(Of DataGridViewRow)().First(Function(r) CLng(r.Cells("Codigo_Auto").Value) = id)
        frm.DgvPagamentos.CurrentCell = linha.Cells("Codigo")
        Espera(100)
    End Sub

    <Fact>
    Public Sub ReciboPorChequeDeDuasFaturas_GravaComNumeroDeSerieAtcudEQr()
        Dim cliente As String = NovoCliente()
        ' Two invoices give the receipt two lines, which are checked on the grid and again in
        ' PAGAMENTO_AUTO_CLI_LN.
        Dim ft1 As Long = NovaFatura(cliente, 100D)
        Dim ft2 As Long = NovaFatura(cliente, 50D)

        Using d As New Dialogos, frm As New Global.Brirobex.Pagamentos_Automaticos_ClientesNew
            Abre(frm)
            Dim linhas = NovoRecibo(frm, cliente)
            Assert.Equal(2, linhas.Rows.Count)
            ' A cheque receipt needs a cheque number and a bank. Both are stored and asserted
            ' below (Num_Cheque, Banco).
            frm.RadPagamentoTipoCheque.Checked = True
            frm.TxtPagamentoDocumentoCodigo.Text = "CH-0001"
            ' Index 1 of the bank list is expected to store as "Banco Local", as the assertion
            ' below shows.
            frm.CmbPagamentoDocumentoBanco.SelectedIndex = 1
            PagaTudo(frm)
            frm.BtnToolbarSave.PerformClick() : Espera()
            Assert.Empty(d.Mensagens)
        End Using

        ' LEFT JOIN brings back the receipt even without a QR row. Single then still finds it, and
        ' the QRCodeMessage assertions report the failure.
        Dim r = Linhas("SELECT p.Codigo_Auto, p.Codigo, p.ATCUD, p.Cheque, p.Num_Cheque, p.Banco, p.Valor_Pagamento, q.QRCodeMessage FROM PAGAMENTO_AUTO_CLI_CB p LEFT JOIN ImageDocQRCode q ON q.CustomerPaymentID = p.Codigo_Auto WHERE p.Cod_Cliente = @p0", cliente).Rows.Cast(Of DataRow).Single()
        ' The number is whatever follows the series prefix "RG A/". A code "RG A/7" gives "7" and
        ' the expected ATCUD "AAAA0026-7".
        Dim numero As String = CStr(r("Codigo")).Substring("RG A/".Length)
        Assert.StartsWith("RG A/", CStr(r("Codigo")))
        Assert.Equal("AAAA0026-" & numero, r("ATCUD"))
        Assert.True(CBool(r("Cheque")))
        Assert.Equal("CH-0001", r("Num_Cheque"))
        Assert.Equal("Banco Local", r("Banco"))
        ' 100 × 1,23 + 50 × 1,23 = 123 + 61,5 = 184,5: both invoices are paid in full.
        Assert.Equal(184.5D, CDec(r("Valor_Pagamento")))
        ' The QR message is checked for the receipt's document type and, at the next line, for the
        ' same ATCUD as the row. Both fields are delimited by asterisks.
        Assert.Contains("*D:RG*", CStr(r("QRCodeMessage")))
        Assert.Contains("*H:AAAA0026-" & numero & "*", CStr(r("QRCodeMessage")))
        Assert.Equal(2, CInt(Valor("SELECT COUNT(*) FROM PAGAMENTO_AUTO_CLI_LN WHERE Codigo = @p0", r("Codigo_Auto"))))
        ' The pending amounts of both invoices must add up to 0, since each one was fully paid.
        Assert.Equal(0D, CDec(Valor("SELECT SUM(VPendente) FROM DOCUMENTO_CB WHERE Codigo_Auto IN (@p0, @p1)", ft1, ft2)))
        ' Both invoices must be marked Liquidado, with CodPagamento holding this receipt's code.
        Assert.Equal(2, CInt(Valor("SELECT COUNT(*) FROM DOCUMENTO_CB WHERE Liquidado = 1 AND CodPagamento = @p0 AND Codigo_Auto IN (@p1, @p2)", r("Codigo"), ft1, ft2)))
    End Sub

    ''' <summary>The receipt of an invoice whose line is of VAT type OUT (another rate) is saved with its QR code.</summary>
    <Fact>
    Public Sub ReciboDeFaturaComLinhaDeIvaOutros_GravaComQr()
        ' IF NOT EXISTS stops the insert from failing when an earlier run has already added the
        ' OUT rate to TIPOS_IVA.
        Exec("IF NOT EXISTS (SELECT 1 FROM TIPOS_IVA WHERE Codigo = 'OUT') INSERT INTO TIPOS_IVA (Codigo, Descricao, Taxa, Tipo, TaxCountryRegion, Activo) VALUES ('OUT', 'Outra taxa', 9, 'OUT', 'PT', 1)")
        Dim cliente As String = NovoCliente()
        Dim ft As Long = NovaFatura(cliente, 100D)
        ' The invoice is rewritten to a base of 100 with 9 of VAT at 9% under tax code OUT. The
        ' header total, the total without withholding and the pending amount all become 109, so
        ' Recibo pays 109.
        Exec("UPDATE DOCUMENTO_LN SET Taxa_Iva = 9, Valor_Iva = 9, TaxCode = 'OUT' WHERE Codigo = @p0; UPDATE DOCUMENTO_CB SET ValorIva = 9, GrandTotal = 109, Total_Sem_Retencao = 109, VPendente = 109 WHERE Codigo_Auto = @p0", ft)
        Dim id As Long = Recibo(cliente)
        ' The QR message must carry 100.00 and 9.00, the base and VAT set above, written with a
        ' point as the decimal separator.
        Assert.Contains("*I7:100.00*I8:9.00*", CStr(Valor("SELECT QRCodeMessage FROM ImageDocQRCode WHERE CustomerPaymentID = @p0", id)))
    End Sub

    ''' <summary>
    ''' A Theory runs the whole test once per InlineData value, each time with a new customer and
    ''' invoice.
    ''' </summary>
    <Theory>
    <InlineData("Numerario")>
    <InlineData("Transferencia")>
    <InlineData("Letra")>
    Public Sub ReciboPorOutroMeioDePagamento_GravaOMeio(ByVal meio As String)
        Dim cliente As String = NovoCliente()
        NovaFatura(cliente, 80D)
        ' The bill code is built for every case but used only when meio is "Letra".
        Dim letra As String = "L" & NovoCodigo()
        ' Only the bill case needs a LETRAS_CB row. Its value, 98,4, equals the invoice's pending
        ' 80 × 1,23, and its date three days back is checked once the bill is picked.
        If meio = "Letra" Then Exec("INSERT INTO LETRAS_CB (Codigo, DataLetra, DataVencimento, Valor, Banco, Cliente) VALUES (@p0, @p1, @p2, 98.4, 'Banco Local', @p3)", letra, Date.Today.AddDays(-3), Date.Today.AddDays(60), "Cliente " & cliente)

        Using d As New Dialogos, frm As New Global.Brirobex.Pagamentos_Automaticos_ClientesNew
            ' The bill is picked in the bills screen opened in picker mode: choosing its row closes it with OK.
            d.Outros = Function(f)
                           Dim picker = TryCast(f, Global.Brirobex.Letras)
                           If picker Is Nothing Then Return False
                           ' The bill code is compared with column 1 of the picker's list. If the
                           ' bill is not listed the callback returns False and leaves the window
                           ' alone.
                           Dim escolhida = picker.LETRAS_CBDataGridView.Rows.Cast(Of DataGridViewRow)().FirstOrDefault(Function(x) CStr(x.Cells(1).Value) = letra)
                           If escolhida Is Nothing Then Return False
                           ' The current cell is set first, so the double click that follows acts
                           ' on the chosen row.
                           picker.LETRAS_CBDataGridView.CurrentCell = escolhida.Cells(1)
                           DuploClique(picker.LETRAS_CBDataGridView, escolhida.Cells(1))
                           Return True
                       End Function
            Abre(frm)
            NovoRecibo(frm, cliente)
            Select Case meio
                Case "Numerario"
                    frm.RadPagamentoTipoNumerario.Checked = True
                Case "Transferencia"
                    frm.RadPagamentoTipoTransferencia.Checked = True
                    ' A transfer also takes a bank and an account number. The account number is
                    ' stored in Num_Conta_Trf, which is asserted below.
                    frm.CmbPagamentoDocumentoBanco.SelectedIndex = 1
                    frm.TxtPagamentoTransferenciaNib.Text = "PT50000000000000000000099"
                Case "Letra"
                    frm.RadPagamentoTipoLetra.Checked = True
                    ' BtnPagamentoDocumento opens the Letras picker, which the callback answers.
                    ' The chosen bill then fills the document code and date on the receipt.
                    frm.BtnPagamentoDocumento.PerformClick() : Espera()
                    Assert.Equal(letra, frm.TxtPagamentoDocumentoCodigo.Text)
                    ' .Date drops the time of day the picker may carry, so only the bill date
                    ' itself is compared.
                    Assert.Equal(Date.Today.AddDays(-3), frm.DtpPagamentoDocumentoData.Value.Date)
            End Select
            PagaTudo(frm)
            frm.BtnToolbarSave.PerformClick() : Espera()
            Assert.Empty(d.Mensagens)
        End Using

        Dim r = Linhas("SELECT Numerario, Transferencia, Letras, Num_Conta_Trf, Num_Cheque, Banco, Valor_Pagamento FROM PAGAMENTO_AUTO_CLI_CB WHERE Cod_Cliente = @p0", cliente).Rows.Cast(Of DataRow).Single()
        ' In each case exactly one of the three flags is set: the one that matches meio.
        Assert.Equal(meio = "Numerario", CBool(r("Numerario")))
        Assert.Equal(meio = "Transferencia", CBool(r("Transferencia")))
        Assert.Equal(meio = "Letra", CBool(r("Letras")))
        If meio = "Transferencia" Then Assert.Equal("PT50000000000000000000099", r("Num_Conta_Trf"))
        ' For a bill, the receipt keeps the bill's code in Num_Cheque and its bank in Banco, the
        ' same columns a cheque uses.
        If meio = "Letra" Then Assert.Equal(letra, r("Num_Cheque"))
        If meio = "Letra" Then Assert.Equal("Banco Local", r("Banco"))
        ' 80 × 1,23 = 98,4. The whole invoice is paid whatever the payment method.
        Assert.Equal(98.4D, CDec(r("Valor_Pagamento")))
    End Sub

    <Fact>
    Public Sub ReciboSemValorNemDocumentosPagos_ERecusado()
        Dim cliente As String = NovoCliente()
        Dim ft As Long = NovaFatura(cliente, 40D)

        Using d As New Dialogos, frm As New Global.Brirobex.Pagamentos_Automaticos_ClientesNew
            Abre(frm)
            NovoRecibo(frm, cliente)
            ' The test sets neither the amount nor any Pagamento cell, so there is neither a
            ' document to settle nor credit to use.
            frm.BtnToolbarSave.PerformClick() : Espera()
            Assert.Equal({"Não tem documentos a descontar nem valor em crédito a usar!"}, d.Mensagens)
        End Using

        ' The refusal leaves no receipt for the customer. The invoice still has 40 × 1,23 = 49,2
        ' pending.
        Assert.Equal(0, CInt(Valor("SELECT COUNT(*) FROM PAGAMENTO_AUTO_CLI_CB WHERE Cod_Cliente = @p0", cliente)))
        Assert.Equal(49.2D, CDec(Valor("SELECT VPendente FROM DOCUMENTO_CB WHERE Codigo_Auto = @p0", ft)))
    End Sub

    <Fact>
    Public Sub ReciboParcialDeUmaFatura_GravaAParteDaBaseComTresDecimais()
        Dim cliente As String = NovoCliente()
        Dim ft As Long = NovaFatura(cliente, 150D)

        Using d As New Dialogos, frm As New Global.Brirobex.Pagamentos_Automaticos_ClientesNew
            Abre(frm)
            NovoRecibo(frm, cliente)
            ' The amount and the one line both get 100,00, less than the 184,50 pending. It is
            ' typed with a comma, as the other amounts in these tests are.
            frm.TxtPagamentoValor.Text = "100,00"
            EditaCelula(frm.DgvPagamentoDocumentos, 0, "Pagamento", "100,00")
            frm.BtnToolbarSave.PerformClick() : Espera()
            Assert.Empty(d.Mensagens)
        End Using

        ' 150 × 1,23 = 184,5 pending, minus the 100 paid, leaves 84,5.
        Assert.Equal(84.5D, CDec(Valor("SELECT VPendente FROM DOCUMENTO_CB WHERE Codigo_Auto = @p0", ft)))
        ' 100 of 184,50 pays 150 * 100 / 184,5 = 81,3008... of the base.
        Assert.Equal(81.301D, CDec(Valor("SELECT l.QRCode_I7 FROM PAGAMENTO_AUTO_CLI_LN l JOIN PAGAMENTO_AUTO_CLI_CB c ON c.Codigo_Auto = l.Codigo WHERE c.Cod_Cliente = @p0", cliente)))
    End Sub

    <Fact>
    Public Sub Recibo_ImprimeComESemLogotipoEAListagem()
        Dim cliente As String = NovoCliente()
        NovaFatura(cliente, 10D)
        ' The receipt is saved through one screen. A second screen then opens in list mode to
        ' print it.
        Dim id As Long = Recibo(cliente)

        Using d As New Dialogos, frm As New Global.Brirobex.Pagamentos_Automaticos_ClientesNew
            ' The expected messages show that the two logo prints each ask this question and the
            ' list print does not. Answering No keeps each print to its single report.
            d.Responde("Deseja imprimir os documentos?", DialogResult.No)
            Abre(frm)
            Seleciona(frm, id)
            frm.BtnToolbarPrintLogo1.PerformClick() : Espera()
            frm.BtnToolbarPrintLogo0.PerformClick() : Espera()
            frm.BtnToolbarPrintList.PerformClick() : Espera()
            ' The reports follow the clicks: with logo (1), without logo (0), then the list of
            ' receipts.
            Assert.Equal({"Pagamento", "Pagamento", "Pagamentos_Cli"}, d.Relatorios)
            Assert.Equal({"Deseja imprimir os documentos?", "Deseja imprimir os documentos?"}, d.Mensagens)
        End Using
    End Sub

    <Fact>
    Public Sub Recibo_EnviadoPorEmailComOPdf()
        ' The e-mail address is unique per run. Only this test's message in the shared mail folder
        ' then carries a matching To header.
        Dim cliente As String = NovoCliente("recibos." & NovoCodigo() & "@example.com")
        NovaFatura(cliente, 20D)
        Dim id As Long = Recibo(cliente)
        Dim codigo As String = CStr(Valor("SELECT Codigo FROM PAGAMENTO_AUTO_CLI_CB WHERE Codigo_Auto = @p0", id))
        Dim email As String = CStr(Valor("SELECT Email FROM CLIENTES WHERE Codigo_Manual = @p0", cliente))
        Dim caixa As String = PastaCorreio
        ' The count taken before sending treats a mail folder that does not exist yet as empty.
        Dim antes As Integer = If(Directory.Exists(caixa), Directory.GetFiles(caixa).Length, 0)

        Using d As New Dialogos, frm As New Global.Brirobex.Pagamentos_Automaticos_ClientesNew
            Dim proposto As String = Nothing
            d.Outros = Function(f)
                           Dim enderecos = TryCast(f, Global.Brirobex.EnderecosEmail)
                           If enderecos Is Nothing Then Return False
                           ' The address the window proposes is captured before Button1 confirms
                           ' it. The test then checks that it is the customer's stored e-mail.
                           proposto = enderecos.TextBox1.Text
                           enderecos.Button1.PerformClick()
                           Return True
                       End Function
            Abre(frm)
            Seleciona(frm, id)
            frm.BtnToolbarEmail.PerformClick() : Espera()
            Assert.Equal(email, proposto)
            Assert.Equal({"email enviado com sucesso!"}, d.Mensagens)
        End Using

        ' Every file in the folder is read, and only those addressed to this customer are kept.
        ' Single below requires exactly one of them.
        Dim mensagem = Directory.GetFiles(caixa).Select(Function(f) File.ReadAllText(f)).Where(Function(t) t.Contains("To: " & email)).ToList()
        Assert.True(Directory.GetFiles(caixa).Length > antes)
        Assert.Single(mensagem)
        Assert.Contains("application/pdf", mensagem(0))
        ' The attachment is named after the receipt code, with spaces turned into underscores and
        ' slashes into dashes: "RG A/7" becomes "RG_A-7.pdf".
        Assert.Contains(codigo.Replace(" ", "_").Replace("/", "-") & ".pdf", mensagem(0))
    End Sub

    <Fact>
    Public Sub Recibo_ArquivadoEmPdfAssinadoComCarimboTemporalNoFtpENaBaseDeDocumentos()
        Dim cliente As String = NovoCliente()
        NovaFatura(cliente, 30D)
        Dim id As Long = Recibo(cliente)
        Dim codigo As String = CStr(Valor("SELECT Codigo FROM PAGAMENTO_AUTO_CLI_CB WHERE Codigo_Auto = @p0", id))
        ' PreparaArquivo is called before the archive button is pressed.
        PreparaArquivo()

        Using d As New Dialogos, frm As New Global.Brirobex.Pagamentos_Automaticos_ClientesNew
            Abre(frm)
            Seleciona(frm, id)
            ' ToolStripButton1 archives the selected receipt. The dialogs scope records the
            ' messages it shows.
            frm.ToolStripButton1.PerformClick() : Espera()
            ' One "OK" per copy sent to the FTP archive: original, duplicate ... quintuplicate.
            Assert.Equal(Enumerable.Repeat("OK", 5), d.Mensagens)
        End Using

        ' The file name is the cleaned code, then "__N10", then the copy number. "RG A/7" gives
        ' "RG_A-7__N101.pdf" for the first copy.
        Dim nome As String = codigo.Replace(" ", "_").Replace("/", "-") & "__N10"
        ' The root is BRIROBEX_STATE when that variable is set, else "/tmp/brirobex". The path is
        ' passed as the assertion message, so a failure shows where the file was expected.
        Dim ftp As String = Path.Combine(If(Environment.GetEnvironmentVariable("BRIROBEX_STATE"), "/tmp/brirobex"), "ftp/FE/Doc/BrisaVio/PDF/A/RG", nome & "1.pdf")
        Assert.True(File.Exists(ftp), ftp)
        ' In the documents base the key is the raw receipt code followed by "@N10", not the
        ' cleaned file name.
        Dim pdf As Byte() = CType(ValorDoc("SELECT FileData FROM DocData WHERE Code = @p0", codigo & "@N10"), Byte())
        Dim texto As String = Text.Encoding.ASCII.GetString(pdf)
        Assert.StartsWith("%PDF", texto)
        ' "/ByteRange" belongs to the signature dictionary of a signed PDF. It lists the byte
        ' spans the signature covers.
        Assert.Contains("/ByteRange", texto)
        ' The signature carries the timestamp server's token (id-smime-aa-timeStampToken, 1.2.840.113549.1.9.16.2.14).
        Assert.Contains("060b2a864886f70d010910020e", texto.ToLowerInvariant())
    End Sub

    <Fact>
    Public Sub Recibo_AnuladoReabreAsFaturas()
        Dim cliente As String = NovoCliente()
        Dim ft As Long = NovaFatura(cliente, 60D)
        Dim id As Long = Recibo(cliente)

        Using d As New Dialogos, frm As New Global.Brirobex.Pagamentos_Automaticos_ClientesNew
            d.Responde("Deseja anular o pagamento seleccionado?", DialogResult.Yes)
            Abre(frm)
            Seleciona(frm, id)
            ' The double click opens the selected receipt in detail, and only there is the remove
            ' button expected to be visible.
            DuploClique(frm.DgvPagamentos, frm.DgvPagamentos.CurrentCell)
            Assert.True(frm.BtnToolbarRemove.Visible)
            frm.BtnToolbarRemove.PerformClick() : Espera()
            ' The confirmation comes first, answered Yes above, then the result message. There are
            ' exactly two messages.
            Assert.Equal({"Deseja anular o pagamento seleccionado?", "Pagamento Anulado!"}, d.Mensagens)
        End Using

        Assert.Equal("A", Valor("SELECT PaymentStatus FROM PAGAMENTO_AUTO_CLI_CB WHERE Codigo_Auto = @p0", id))
        Dim f = Linhas("SELECT VPendente, Liquidado, CodPagamento FROM DOCUMENTO_CB WHERE Codigo_Auto = @p0", ft).Rows(0)
        ' 60 × 1,23 = 73,8. The void puts the whole amount back as pending.
        Assert.Equal(73.8D, CDec(f("VPendente")))
        Assert.False(CBool(f("Liquidado")))
        ' CodPagamento becomes NULL, so the invoice no longer points at the voided receipt.
        Assert.True(IsDBNull(f("CodPagamento")))
    End Sub

    <Fact>
    Public Sub ChequeDevolvido_AnulaOReciboComOMotivo()
        Dim cliente As String = NovoCliente()
        Dim ft As Long = NovaFatura(cliente, 25D)
        ' The id is declared outside the Using, so the value read while the receipts screen is
        ' open is still there for the final checks.
        Dim id As Long
        Using d As New Dialogos, frm As New Global.Brirobex.Pagamentos_Automaticos_ClientesNew
            Abre(frm)
            NovoRecibo(frm, cliente)
            frm.RadPagamentoTipoCheque.Checked = True
            frm.TxtPagamentoDocumentoCodigo.Text = "CH-DEV-1"
            frm.CmbPagamentoDocumentoBanco.SelectedIndex = 1
            PagaTudo(frm)
            frm.BtnToolbarSave.PerformClick() : Espera()
            ' It is read by customer because this new customer has just the one receipt.
            id = CLng(Valor("SELECT Codigo_Auto FROM PAGAMENTO_AUTO_CLI_CB WHERE Cod_Cliente = @p0", cliente))
        End Using

        ' The receipts screen opens the return of cheques as Principal's child (BtnToolbarCreateDevolucao).
        Using d As New Dialogos, devolucao As New Global.Brirobex.DevolucaoCheque
            ' The return asks for a reason in an input box, and Apoio.RespondeInputBox answers it.
            ' The reason stored on the receipt is asserted below.
            d.Outros = AddressOf Apoio.RespondeInputBox
            Abre(devolucao)
            devolucao.TxtFiltro.Text = "CH-DEV-1"
            devolucao.BtnFiltrar.PerformClick() : Espera()
            Assert.Equal(1, devolucao.DgvListagem.Rows.Count)
            ' The current cell goes on the Recibo column of the only row, so the return acts on
            ' this receipt.
            devolucao.DgvListagem.CurrentCell = devolucao.DgvListagem.Rows(0).Cells("Recibo")
            devolucao.BtnDevolver.PerformClick() : Espera()
            ' Assert.Single with a predicate requires exactly one message that reports a void by
            ' return.
            Assert.Single(d.Mensagens, Function(m) m.Contains("anulado por devolução"))
        End Using

        Dim r = Linhas("SELECT PaymentStatus, PaymentStatusSource, PaymentStatusReason FROM PAGAMENTO_AUTO_CLI_CB WHERE Codigo_Auto = @p0", id).Rows(0)
        Assert.Equal("A", r("PaymentStatus"))
        ' Source "D" and the reason set this void apart from one made on the receipts screen,
        ' where Recibo_AnuladoReabreAsFaturas checks only status "A".
        Assert.Equal("D", r("PaymentStatusSource"))
        Assert.Equal("Cheque devolvido", r("PaymentStatusReason"))
        ' 25 × 1,23 = 30,75. The invoice is open again for its whole amount.
        Assert.Equal(30.75D, CDec(Valor("SELECT VPendente FROM DOCUMENTO_CB WHERE Codigo_Auto = @p0", ft)))
    End Sub

    <Fact>
    Public Sub Recibo_AnexoGuardadoEConsultado()
        Dim cliente As String = NovoCliente()
        NovaFatura(cliente, 15D)
        Dim id As Long = Recibo(cliente)
        ' The file name is unique per receipt id. Plain text starting with a PDF header is enough,
        ' because the stored bytes are compared as text at the end.
        Dim ficheiro As String = Path.Combine(Path.GetTempPath(), "comprovativo_" & id & ".pdf")
        File.WriteAllText(ficheiro, "%PDF-1.4 comprovativo")

        Using d As New Dialogos, frm As New Global.Brirobex.Pagamentos_Automaticos_ClientesNew
            d.Outros = Function(f)
                           Dim anexos = TryCast(f, Global.Brirobex.Imagens_Recebimentos)
                           ' The Tag guard handles the window only the first time the callback
                           ' sees it, so the file is stored once.
                           If anexos Is Nothing OrElse anexos.Tag IsNot Nothing Then Return False
                           anexos.Tag = "visto"
                           ' A file dropped on the window, then "Gravar".
                           LargaFicheiro(anexos, ficheiro)
                           ' BeginInvoke runs the save click after the callback has returned, not
                           ' from inside it.
                           anexos.BeginInvoke(New Action(AddressOf anexos.Button2.PerformClick))
                           Return True
                       End Function
            Abre(frm)
            Seleciona(frm, id)
            frm.BtnPagamentosAnexoCreate.PerformClick() : Espera()
            Assert.Equal({"Ficheiro anexo gravado com sucesso!"}, d.Mensagens)
            ' "Ver anexos" opens the attachments as Principal's child (shown once Principal is).
            Seleciona(frm, id)
            frm.BtnPagamentosAnexoView.PerformClick() : Espera()
            ' Single requires exactly one attachments child of Principal. It is then disposed, so
            ' it does not stay among Principal's children for later tests.
            Global.Brirobex.My.MyProject.Forms.Principal.MdiChildren.OfType(Of Global.Brirobex.Imagens_Recebimentos)().Single().Dispose()
        End Using
        Using d As New Dialogos, vista As New Global.Brirobex.Imagens_Recebimentos("Consulta", id.ToString)
            Abre(vista)
            ' The documents tab lists the attached files.
            Dim vistos = CType(vista.DataGridView2.DataSource, DataTable).Rows.Cast(Of DataRow)().Select(Function(r) CStr(r("Ficheiro"))).ToList()
            Assert.Single(vistos)
            Assert.Equal("comprovativo_" & id & ".pdf", vistos(0))
            ' With no image to select, "Imprimir" prints nothing.
            vista.ToolStripButton1.PerformClick() : Espera()
            Assert.Empty(d.Relatorios)
            Assert.Empty(d.Mensagens)
        End Using

        Dim a = Linhas("SELECT FileType, Imagem FROM IMAGENS_RECEBIMENTOS WHERE Id_Documento = @p0", id).Rows.Cast(Of DataRow).Single()
        Assert.Equal(".pdf", a("FileType"))
        ' The stored bytes are exactly the text written to the file.
        Assert.Equal("%PDF-1.4 comprovativo", Text.Encoding.ASCII.GetString(CType(a("Imagem"), Byte())))
    End Sub

    ''' <summary>
    ''' A receipt made yesterday by another user: its void is refused while a commission is paid on
    ''' it and the screen stays usable; once the commission is gone the void stores its date and user.
    ''' </summary>
    <Fact>
    Public Sub Recibo_AnulacaoRecusadaPorComissao_EcraContinuaUtilizavelEAnulacaoGuardaDataEUtilizador()
        Dim cliente As String = NovoCliente()
        NovaFatura(cliente, 35D)
        Dim id As Long = Recibo(cliente)
        ' The status date moves to yesterday and the source user to 'vendas'. This makes it a
        ' receipt from another day and another user, so the later void must overwrite both.
        Exec("UPDATE PAGAMENTO_AUTO_CLI_CB SET PaymentStatusDate = @p1, PaymentStatusSourceID = 'vendas' WHERE Codigo_Auto = @p0", id, Date.Today.AddDays(-1))
        ' The receipt has a single line, read with Valor, and the commission is tied to that
        ' line's id.
        Dim linha As Long = CLng(Valor("SELECT Codigo_Auto FROM PAGAMENTO_AUTO_CLI_LN WHERE Codigo = @p0", id))
        ' ISNULL(MAX(ID), 0) + 1 gives the next ID, which is 1 on an empty table. The new row
        ' links an active commission to the receipt's payment line, and that link is what the void
        ' refuses.
        Exec("INSERT INTO CommissionPayBody (ID, Code, PaymentLineID, IsActive) SELECT ISNULL(MAX(ID), 0) + 1, @p1, @p0, 1 FROM CommissionPayBody", linha, NovoCodigo("T"))

        Using d As New Dialogos, frm As New Global.Brirobex.Pagamentos_Automaticos_ClientesNew
            d.Responde("Deseja anular o pagamento seleccionado?", DialogResult.Yes)
            Abre(frm)
            Seleciona(frm, id)
            DuploClique(frm.DgvPagamentos, frm.DgvPagamentos.CurrentCell)
            frm.BtnToolbarRemove.PerformClick() : Espera()
            Assert.Contains("Já foi paga uma comissão sobre este pagamento. Não é possível anular pagamento!", d.Mensagens)
            ' After the refusal the payments toolbar is still enabled, so the same screen can try
            ' again.
            Assert.True(frm.TstPagamentos.Enabled)

            ' Once the commission row is deleted, the same form is used again without reopening it
            ' or selecting the receipt again.
            Exec("DELETE FROM CommissionPayBody WHERE PaymentLineID = @p0", linha)
            frm.BtnToolbarRemove.PerformClick() : Espera()
            Assert.Contains("Pagamento Anulado!", d.Mensagens)
        End Using

        Dim r = Linhas("SELECT PaymentStatus, PaymentStatusDate, PaymentStatusSourceID FROM PAGAMENTO_AUTO_CLI_CB WHERE Codigo_Auto = @p0", id).Rows(0)
        Assert.Equal("A", r("PaymentStatus"))
        ' Today's date and "admin", the user the tests run as, replace yesterday and 'vendas'.
        Assert.Equal(Date.Today, CDate(r("PaymentStatusDate")).Date)
        Assert.Equal("admin", r("PaymentStatusSourceID"))
    End Sub

    ''' <summary>A stored cash receipt with no cheque date opens in detail.</summary>
    <Fact>
    Public Sub ReciboSemDataDeCheque_AbreNoDetalhe()
        Dim cliente As String = NovoCliente()
        NovaFatura(cliente, 12D)
        Dim id As Long = Recibo(cliente)
        ' A NULL DataCheque is the case under test: a cash receipt that has no cheque date.
        Exec("UPDATE PAGAMENTO_AUTO_CLI_CB SET DataCheque = NULL WHERE Codigo_Auto = @p0", id)

        Using d As New Dialogos, frm As New Global.Brirobex.Pagamentos_Automaticos_ClientesNew
            Abre(frm)
            Seleciona(frm, id)
            DuploClique(frm.DgvPagamentos, frm.DgvPagamentos.CurrentCell)
            ' A visible detail panel showing the receipt's own code proves the row loaded.
            Assert.True(frm.PnlDetail.Visible)
            Assert.Equal(CStr(Valor("SELECT Codigo FROM PAGAMENTO_AUTO_CLI_CB WHERE Codigo_Auto = @p0", id)), frm.TxtPagamentoCodigo.Text)
            SemMensagens(d)
        End Using
    End Sub

    ''' <summary>An amount pasted as text that is not a number counts as no amount.</summary>
    <Fact>
    Public Sub NovoRecibo_ValorColadoQueNaoENumero_ContaComoZero()
        Dim cliente As String = NovoCliente()
        NovaFatura(cliente, 10D)

        Using d As New Dialogos, frm As New Global.Brirobex.Pagamentos_Automaticos_ClientesNew
            Abre(frm)
            NovoRecibo(frm, cliente)
            ' The unassigned amount is taken before "doze" is typed. It must be the same
            ' afterwards, since text that is not a number counts as 0.
            Dim antes As String = frm.TxtPagamentoValorNaoAtribuido.Text
            frm.TxtPagamentoValor.Text = "doze"
            Assert.Equal(antes, frm.TxtPagamentoValorNaoAtribuido.Text)
            SemMensagens(d)
        End Using
    End Sub

End Class

''' <summary>
''' The jobs of the supplier payments screen (Principal, ribbon Purchases: ButtonItem62).
''' </summary>
Public Class PagamentosFornecedoresTests

    ''' <summary>
    ''' As with the receipts class, every test makes its own supplier, and Prepara runs again for
    ''' each new instance.
    ''' </summary>
    Public Sub New()
        Apoio.Prepara()
    End Sub

    ''' <summary>Runs the screen up to a new payment over every open document of the supplier.</summary>
    Private Shared Function NovoPagamento(ByVal frm As Global.Brirobex.Pagamentos_Automaticos_FornecedoresNew, ByVal fornecedor As String) As DataGridView
        ' These are the receipt steps on the suppliers' screen, with its own control names:
        ' create, filter by code, make the supplier current to load its documents, select them
        ' all, and compute.
        frm.BtnToolbarCreate.PerformClick() : Espera()
        frm.TxtFornecedoresFind.Text = fornecedor
        Espera()
        ' First throws if the filter does not list the supplier.
        Dim linha = frm.DgvFornecedores.Rows.Cast(Of DataGridViewRow)().First(Function(x) CStr(x.Cells("Codigo_Manual").Value) = fornecedor)
        frm.DgvFornecedores.CurrentCell = linha.Cells("Codigo_Manual")
        Espera()
        frm.DgvFornecedorDocumentos.SelectAll()
        frm.BtnToolbarCompute.PerformClick() : Espera()
        Return frm.DgvPagamentoDocumentos
    End Function

    <Fact>
    Public Sub PagamentoPorChequeDeUmaFaturaDeFornecedor_GravaEFicaNaCarteiraDeCheques()
        Dim fornecedor As String = NovoFornecedor()
        Dim ft As Long = NovaFaturaFornecedor(fornecedor, 200D)
        Dim cheque As String = "CHF-" & NovoCodigo()

        Using d As New Dialogos, frm As New Global.Brirobex.Pagamentos_Automaticos_FornecedoresNew
            Abre(frm)
            Dim linhas = NovoPagamento(frm, fornecedor)
            ' One invoice gives one payment line.
            Assert.Equal(1, linhas.Rows.Count)
            frm.RadPagamentoTipoCheque.Checked = True
            frm.TxtPagamentoDocumentoCodigo.Text = cheque
            frm.CmbPagamentoDocumentoBanco.SelectedIndex = 1
            ' The cheque is dated 20 days ahead, so it is still not due when the wallet is printed
            ' below.
            frm.DtpPagamentoDocumentoData.Value = Date.Today.AddDays(20)
            ' 200 × 1,23 = 246. The amount and the line both pay the whole invoice.
            frm.TxtPagamentoValor.Text = "246,00"
            EditaCelula(linhas, 0, "Pagamento", "246,00")
            frm.BtnToolbarSave.PerformClick() : Espera()
            Assert.Empty(d.Mensagens)

            ' The cheques given to suppliers and not yet due.
            frm.BtnToolbarWalletChecks.PerformClick() : Espera()
            Assert.Equal({"ChequesCarteira_For"}, d.Relatorios)
            Assert.Contains(cheque, d.Textos(0))
        End Using

        ' Single holds because the new supplier has only this payment.
        Dim r = Linhas("SELECT Codigo, Cheque, Num_Cheque, Valor_Pagamento, PaymentStatus FROM PAGAMENTO_AUTO_FORN_CB WHERE Cod_Fornecedor = @p0", fornecedor).Rows.Cast(Of DataRow).Single()
        Assert.True(CBool(r("Cheque")))
        Assert.Equal(cheque, r("Num_Cheque"))
        Assert.Equal(246D, CDec(r("Valor_Pagamento")))
        Dim f = Linhas("SELECT VPendente, Liquidado FROM DOCUMENTO_CB WHERE Codigo_Auto = @p0", ft).Rows(0)
        Assert.Equal(0D, CDec(f("VPendente")))
        Assert.True(CBool(f("Liquidado")))
    End Sub

    <Fact>
    Public Sub PagamentoPorLetra_ALetraEscolhidaNoEcraDasLetras()
        Dim fornecedor As String = NovoFornecedor()
        NovaFaturaFornecedor(fornecedor, 50D)
        Dim letra As String = "LF" & NovoCodigo()
        ' The bill is made out to the supplier's name. Its value is 61,5 = 50 × 1,23, and its date
        ' two days back is what the picked document date must show.
        Exec("INSERT INTO LETRAS_CB (Codigo, DataLetra, DataVencimento, Valor, Banco, Cliente) VALUES (@p0, @p1, @p2, 61.5, 'Banco Local', @p3)", letra, Date.Today.AddDays(-2), Date.Today.AddDays(60), "Fornecedor " & fornecedor)

        Using d As New Dialogos, frm As New Global.Brirobex.Pagamentos_Automaticos_FornecedoresNew
            d.Outros = Function(f)
                           Dim picker = TryCast(f, Global.Brirobex.Letras)
                           ' The If keeps a window that is not Letras from being read. escolhida
                           ' is then Nothing and the callback returns False.
                           Dim escolhida = If(picker Is Nothing, Nothing, picker.LETRAS_CBDataGridView.Rows.Cast(Of DataGridViewRow)().FirstOrDefault(Function(x) CStr(x.Cells(1).Value) = letra))
                           If escolhida Is Nothing Then Return False
                           picker.LETRAS_CBDataGridView.CurrentCell = escolhida.Cells(1)
                           DuploClique(picker.LETRAS_CBDataGridView, escolhida.Cells(1))
                           Return True
                       End Function
            Abre(frm)
            Dim linhas = NovoPagamento(frm, fornecedor)
            frm.RadPagamentoTipoLetra.Checked = True
            frm.BtnPagamentoDocumento.PerformClick() : Espera()
            Assert.Equal(letra, frm.TxtPagamentoDocumentoCodigo.Text)
            ' .Date drops the time the picker may hold, so only the bill date is compared.
            Assert.Equal(Date.Today.AddDays(-2), frm.DtpPagamentoDocumentoData.Value.Date)
            frm.TxtPagamentoValor.Text = "61,50"
            EditaCelula(linhas, 0, "Pagamento", "61,50")
            frm.BtnToolbarSave.PerformClick() : Espera()
            Assert.Empty(d.Mensagens)
        End Using

        Dim r = Linhas("SELECT Letras, Num_Cheque, Banco, Valor_Pagamento FROM PAGAMENTO_AUTO_FORN_CB WHERE Cod_Fornecedor = @p0", fornecedor).Rows.Cast(Of DataRow).Single()
        Assert.True(CBool(r("Letras")))
        Assert.Equal(letra, r("Num_Cheque"))
        Assert.Equal("Banco Local", r("Banco"))
        Assert.Equal(61.5D, CDec(r("Valor_Pagamento")))
    End Sub

    ''' <summary>A stored cash payment with no cheque date opens in detail.</summary>
    <Fact>
    Public Sub PagamentoSemDataDeCheque_AbreNoDetalhe()
        Dim fornecedor As String = NovoFornecedor()
        NovaFaturaFornecedor(fornecedor, 40D)
        Using d As New Dialogos, frm As New Global.Brirobex.Pagamentos_Automaticos_FornecedoresNew
            Abre(frm)
            Dim linhas = NovoPagamento(frm, fornecedor)
            ' 40 × 1,23 = 49,2, the whole invoice.
            frm.TxtPagamentoValor.Text = "49,20"
            EditaCelula(linhas, 0, "Pagamento", "49,20")
            frm.BtnToolbarSave.PerformClick() : Espera()
            SemMensagens(d)
        End Using
        Dim id As Long = CLng(Valor("SELECT Codigo_Auto FROM PAGAMENTO_AUTO_FORN_CB WHERE Cod_Fornecedor = @p0", fornecedor))
        ' Clearing DataCheque gives the stored cash payment the state this test is about.
        Exec("UPDATE PAGAMENTO_AUTO_FORN_CB SET DataCheque = NULL WHERE Codigo_Auto = @p0", id)

        Using d As New Dialogos, frm As New Global.Brirobex.Pagamentos_Automaticos_FornecedoresNew
            Abre(frm)
            ' In a fresh screen the list holds the stored payment, which is found by its id before
            ' the double click.
            Dim linha = frm.DgvPagamentos.Rows.Cast(Of DataGridViewRow)().First(Function(x) CLng(x.Cells("Codigo_Auto").Value) = id)
            DuploClique(frm.DgvPagamentos, linha.Cells("Codigo"))
            Assert.True(frm.PnlDetail.Visible)
            Assert.Equal(CStr(Valor("SELECT Codigo FROM PAGAMENTO_AUTO_FORN_CB WHERE Codigo_Auto = @p0", id)), frm.TxtPagamentoCodigo.Text)
            SemMensagens(d)
        End Using
    End Sub

    <Fact>
    Public Sub Pagamento_AnuladoGuardaQuandoEQuemEReabreAFatura()
        Dim fornecedor As String = NovoFornecedor()
        Dim ft As Long = NovaFaturaFornecedor(fornecedor, 50D)
        Dim quando As Date

        Using d As New Dialogos, frm As New Global.Brirobex.Pagamentos_Automaticos_FornecedoresNew
            d.Responde("Deseja anular o pagamento seleccionado?", DialogResult.Yes)
            Abre(frm)
            Dim linhas = NovoPagamento(frm, fornecedor)
            frm.TxtPagamentoValor.Text = "61,50"
            EditaCelula(linhas, 0, "Pagamento", "61,50")
            frm.BtnToolbarSave.PerformClick() : Espera()
            ' Read while the screen is open, the row gives the id and the status date at creation,
            ' the baseline for the check after the void.
            Dim criado = Apoio.Linhas("SELECT Codigo_Auto, PaymentStatusDate FROM PAGAMENTO_AUTO_FORN_CB WHERE Cod_Fornecedor = @p0", fornecedor).Rows(0)
            Dim id As Long = CLng(criado("Codigo_Auto"))
            quando = CDate(criado("PaymentStatusDate"))
            ' Another user annuls it later.
            Principal.lblUser.Text = "gestor"
            Dim linha = frm.DgvPagamentos.Rows.Cast(Of DataGridViewRow)().First(Function(x) CLng(x.Cells("Codigo_Auto").Value) = id)
            frm.DgvPagamentos.CurrentCell = linha.Cells("Codigo")
            ' The double click opens the payment in detail, where the remove button acts on it.
            DuploClique(frm.DgvPagamentos, frm.DgvPagamentos.CurrentCell)
            frm.BtnToolbarRemove.PerformClick() : Espera()
            Assert.Equal({"Deseja anular o pagamento seleccionado?", "Pagamento Anulado!"}, d.Mensagens)
        End Using

        Dim r = Linhas("SELECT PaymentStatus, PaymentStatusDate, PaymentStatusSourceID FROM PAGAMENTO_AUTO_FORN_CB WHERE Cod_Fornecedor = @p0", fornecedor).Rows(0)
        Assert.Equal("A", r("PaymentStatus"))
        ' A later status date than at creation shows that the void rewrote it.
        Assert.True(CDate(r("PaymentStatusDate")) > quando)
        Assert.Equal("gestor", r("PaymentStatusSourceID"))
        Dim f = Linhas("SELECT VPendente, Liquidado FROM DOCUMENTO_CB WHERE Codigo_Auto = @p0", ft).Rows(0)
        ' 50 × 1,23 = 61,5. The invoice is open again in full.
        Assert.Equal(61.5D, CDec(f("VPendente")))
        Assert.False(CBool(f("Liquidado")))
    End Sub

End Class

''' <summary>
''' Cheques received and not yet deposited, deposited with a bank slip (Principal ButtonItem81), and
''' the summaries of receipts, supplier payments and deposits (ButtonItem7, 9 and 95).
''' </summary>
Public Class ChequesEResumosTests

    Public Sub New()
        Apoio.Prepara()
    End Sub

    ''' <summary>A customer receipt paid by cheque, dated today, made through the receipts screen.</summary>
    Friend Shared Function ReciboCheque(ByVal cliente As String, ByVal cheque As String) As Long
        ' Same steps as RecebimentosTests.Recibo, but paid by cheque with a bank. The cheque date
        ' is left as the screen sets it, which the deposit and the till's cheque list then pick
        ' up.
        Using d As New Dialogos, frm As New Global.Brirobex.Pagamentos_Automaticos_ClientesNew
            Abre(frm)
            RecebimentosTests.NovoRecibo(frm, cliente)
            frm.RadPagamentoTipoCheque.Checked = True
            frm.TxtPagamentoDocumentoCodigo.Text = cheque
            frm.CmbPagamentoDocumentoBanco.SelectedIndex = 1
            RecebimentosTests.PagaTudo(frm)
            frm.BtnToolbarSave.PerformClick() : Espera()
            Assert.Empty(d.Mensagens)
        End Using
        ' The receipt is found by its cheque number, which each caller makes unique with
        ' NovoCodigo.
        Return CLng(Valor("SELECT Codigo_Auto FROM PAGAMENTO_AUTO_CLI_CB WHERE Num_Cheque = @p0", cheque))
    End Function

    <Fact>
    Public Sub ChequesPorDepositar_DepositadosComTalaoImpressoEResumidos()
        Dim cliente As String = NovoCliente()
        NovaFatura(cliente, 90D)
        Dim cheque As String = "CHD-" & NovoCodigo()
        Dim id As Long = ReciboCheque(cliente, cheque)
        Dim recibo As String = CStr(Valor("SELECT Codigo FROM PAGAMENTO_AUTO_CLI_CB WHERE Codigo_Auto = @p0", id))

        ' The cheques of the till (the dashboard's dialog): today's cheque is listed.
        Using verifica As New Global.Brirobex.Verifica_Cheques
            Abre(verifica)
            ' Today's cheque must be among the values of the Cheque column in the till's list.
            Assert.Contains(cheque, CType(verifica.DataGridViewX1.DataSource, DataTable).Rows.Cast(Of DataRow)().Select(Function(r) CStr(r("Cheque"))))
        End Using

        Using d As New Dialogos, talao As New Global.Brirobex.TalaoDeposito
            ' This time the slip is printed (Yes) and no attachment is added (No).
            d.Responde("Depositar 1 cheque(s)", DialogResult.Yes).Responde("Deseja imprimir o talão?", DialogResult.Yes).Responde("Deseja anexar", DialogResult.No)
            Abre(talao)
            talao.TxtFiltro.Text = cheque
            talao.BtnFiltrar.PerformClick() : Espera()
            Assert.Equal(1, talao.DgvListagem.Rows.Count)
            talao.DgvListagem.Rows(0).Selected = True
            talao.BtnDepositar.PerformClick() : Espera()
            Assert.Equal({"TalaoDeposito"}, d.Relatorios)
            Assert.Contains(cheque, d.Textos(0))
            ' After the deposit the filtered list is empty: a deposited cheque is no longer
            ' offered.
            Assert.Equal(0, talao.DgvListagem.Rows.Count)
        End Using

        Assert.True(CBool(Valor("SELECT Depositado FROM PAGAMENTO_AUTO_CLI_CB WHERE Codigo_Auto = @p0", id)))
        ' The bank comes from the slip header, reached through the slip line that holds the
        ' receipt code.
        Dim banco As String = CStr(Valor("SELECT cb.Banco FROM TALAO_DEPOSITO_LN ln INNER JOIN TALAO_DEPOSITO_CB cb ON cb.ID = ln.ID_CB WHERE ln.Pagamento = @p0", recibo))
        Assert.Equal("Banco Local", banco)

        ' The deposits' summary of the bank lists it, and prints it.
        Using d As New Dialogos, resumo As New Global.Brirobex.ResTaloesDeposito
            Abre(resumo)
            ' The period runs from yesterday to tomorrow, around today's deposit, and only the
            ' bank used is selected.
            resumo.DateTimePicker1.Value = Date.Today.AddDays(-1)
            resumo.DateTimePicker2.Value = Date.Today.AddDays(1)
            resumo.cboBancos.SelectedItem = "Banco Local"
            resumo.Button1.PerformClick() : Espera()
            Assert.Contains(recibo, CType(resumo.dgvBalancete.DataSource, DataTable).Rows.Cast(Of DataRow)().Select(Function(r) CStr(r("Pagamento"))))
            resumo.ToolStripButton1.PerformClick() : Espera()
            Assert.Equal({"Resumo_Despositos"}, d.Relatorios)
            Assert.Contains(cheque, d.Textos(0))
        End Using
    End Sub

    <Fact>
    Public Sub ResumosDeRecebimentosEDePagamentos_ListamEImprimemOPeriodo()
        Dim cliente As String = NovoCliente()
        NovaFatura(cliente, 12D)
        ' The receipt is made through the screen, so it is dated today.
        Dim recibo As String = CStr(Valor("SELECT Codigo FROM PAGAMENTO_AUTO_CLI_CB WHERE Codigo_Auto = @p0", RecebimentosTests.Recibo(cliente)))
        Dim pagamento As String = "PGF T" & NovoCodigo() & "/1"
        ' The supplier payment is inserted directly, dated today and in status 'N', so it falls
        ' inside the period.
        Exec("INSERT INTO PAGAMENTO_AUTO_FORN_CB (Codigo, Data_Emissao, Cod_Fornecedor, Nome_Fornecedor, Numerario, Valor_Pagamento, GrandTotal, PaymentStatus) VALUES (@p0, @p1, @p2, 'Fornecedor', 1, 77, 77, 'N')", pagamento, Date.Today, NovoFornecedor())
        ' Made on the day after the period (a date without time): in neither summary.
        Dim reciboDepois As String = "RC T" & NovoCodigo() & "/1"
        Exec("INSERT INTO PAGAMENTO_AUTO_CLI_CB (Codigo, Data_Emissao, Cod_Cliente, Nome_Cliente, Numerario, Valor_Pagamento, GrandTotal, PaymentStatus) VALUES (@p0, @p1, @p2, 'Cliente', 1, 5, 5, 'N')", reciboDepois, Date.Today.AddDays(1), cliente)
        Dim pagamentoDepois As String = "PGF T" & NovoCodigo() & "/1"
        Exec("INSERT INTO PAGAMENTO_AUTO_FORN_CB (Codigo, Data_Emissao, Cod_Fornecedor, Nome_Fornecedor, Numerario, Valor_Pagamento, GrandTotal, PaymentStatus) VALUES (@p0, @p1, @p2, 'Fornecedor', 1, 5, 5, 'N')", pagamentoDepois, Date.Today.AddDays(1), NovoFornecedor())

        Using d As New Dialogos, resumo As New Global.Brirobex.ResPagamentos
            Abre(resumo)
            resumo.ToolStripButton1.PerformClick() : Espera()
            ' Printing before a period is filtered is refused with this message. No report is
            ' recorded, as the single report asserted later shows.
            Assert.Equal({"Tem de filtrar o período a visualizar!"}, d.Mensagens)
            resumo.DateTimePicker1.Value = Date.Today.AddDays(-1)
            ' The period ends today. Records dated the next day must be left out, as the two
            ' DoesNotContain checks show.
            resumo.DateTimePicker2.Value = Date.Today
            resumo.Button1.PerformClick() : Espera()
            Assert.Contains(recibo, CType(resumo.dgvBalancete.DataSource, DataTable).Rows.Cast(Of DataRow)().Select(Function(r) CStr(r("Codigo"))))
            Assert.DoesNotContain(reciboDepois, CType(resumo.dgvBalancete.DataSource, DataTable).Rows.Cast(Of DataRow)().Select(Function(r) CStr(r("Codigo"))))
            resumo.ToolStripButton1.PerformClick() : Espera()
            Assert.Equal({"Recibos_Pagos"}, d.Relatorios)
            Assert.Contains(recibo, d.Textos(0))
        End Using

        Using d As New Dialogos, resumo As New Global.Brirobex.ResPagamentos_FOR
            Abre(resumo)
            resumo.DateTimePicker1.Value = Date.Today.AddDays(-1)
            resumo.DateTimePicker2.Value = Date.Today
            resumo.Button1.PerformClick() : Espera()
            Assert.Contains(pagamento, CType(resumo.dgvBalancete.DataSource, DataTable).Rows.Cast(Of DataRow)().Select(Function(r) CStr(r("Codigo"))))
            Assert.DoesNotContain(pagamentoDepois, CType(resumo.dgvBalancete.DataSource, DataTable).Rows.Cast(Of DataRow)().Select(Function(r) CStr(r("Codigo"))))
            resumo.ToolStripButton1.PerformClick() : Espera()
            Assert.Equal({"Recibos_Pagos_Fornecedor"}, d.Relatorios)
            Assert.Contains(pagamento, d.Textos(0))
        End Using
    End Sub

End Class

''' <summary>
''' Debt control of customers (ButtonItem74) with its payment reminders A, B and C, of suppliers
''' (ButtonItem69), and Principal's general and monthly debt maps (ButtonItem75, 76, 70, 71).
''' </summary>
Public Class DebitosTests

    Public Sub New()
        Apoio.Prepara()
    End Sub

    <Fact>
    Public Sub ControloDeDebitosDeUmCliente_ListaADividaEImprimeOsAvisosDeCobrancaABC()
        Dim cliente As String = NovoCliente()
        Dim ft As Long = NovaFatura(cliente, 300D, dias:=40)
        Dim documento As String = CStr(Valor("SELECT Codigo FROM DOCUMENTO_CB WHERE Codigo_Auto = @p0", ft))

        Using d As New Dialogos, frm As New Global.Brirobex.Controlo_Deb_ClientesNEW
            d.Responde("Deseja imprimir o mapa detalhado?", DialogResult.Yes)
            Abre(frm)
            ' Sixty days back covers the invoice's dates.
            frm.DtpData_Inicio.Value = Date.Today.AddDays(-60)
            frm.DtpData_Fim.Value = Date.Today
            ' Index 1 is the per-customer query. Its customer list is then selected from.
            frm.GbConsulta.SelectedIndex = 1
            Espera()
            ' ClearSelection leaves only this customer's row selected when BtnOk runs.
            frm.FiltroDataGridView.ClearSelection()
            Dim linha = frm.FiltroDataGridView.Rows.Cast(Of DataGridViewRow)().First(Function(r) CStr(r.Cells(0).Value) = cliente)
            linha.Selected = True
            frm.BtnOk.PerformClick() : Espera()
            ' Due 10 days before today: among the overdue documents, with its whole amount owed.
            Dim atraso = CType(frm.Controlo_DEbitos_Fora_ValidadeDataGridView.DataSource, DataTable)
            Dim divida = atraso.Rows.Cast(Of DataRow)().Single(Function(r) CStr(r("Documento")) = documento)
            ' 300 × 1,23 = 369. Nothing has been paid, so all of it is owed.
            Assert.Equal(369D, CDec(divida("Divida")))

            ' The reminders are offered in the per-customer query.
            frm.ToolStripDropDownButton2.PerformClick()
            frm.AAvisoToolStripMenuItem.PerformClick() : Espera()
            frm.BAvisoToolStripMenuItem.PerformClick() : Espera()
            frm.CAvisoToolStripMenuItem.PerformClick() : Espera()
            frm.SemLogotipoToolStripMenuItem.PerformClick() : Espera()
            ' The reports follow the clicks. The last one, without logo, is the detailed map
            ' because the question is answered Yes.
            Assert.Equal({"Controlo_Debitos_Clientes_C1", "Controlo_Debitos_Clientes_C2", "Controlo_Debitos_Clientes_C3", "Controlo_Debitos_Clientes"}, d.Relatorios)
            For i As Integer = 0 To 2
                Assert.Contains("Cliente " & cliente, d.Textos(i))
                Assert.Contains(documento, d.Textos(i))
            Next
            ' The second and third reminders carry their own wording, which the first does not
            ' need.
            Assert.Contains("Segundo Aviso", d.Textos(1))
            Assert.Contains("Último Aviso", d.Textos(2))
            Assert.Contains(documento, d.Textos(3))
        End Using
    End Sub

    <Fact>
    Public Sub ControloDeDebitosDeUmCliente_ODocumentoQueVenceHojeEstaSoDentroDoPrazo()
        Dim cliente As String = NovoCliente()
        ' Unlike dias:=40 above, this invoice is due today.
        Dim ft As Long = NovaFatura(cliente, 100D, dias:=30)
        Dim documento As String = CStr(Valor("SELECT Codigo FROM DOCUMENTO_CB WHERE Codigo_Auto = @p0", ft))

        Using d As New Dialogos, frm As New Global.Brirobex.Controlo_Deb_ClientesNEW
            Abre(frm)
            frm.DtpData_Inicio.Value = Date.Today.AddDays(-60)
            frm.DtpData_Fim.Value = Date.Today
            frm.GbConsulta.SelectedIndex = 1
            Espera()
            frm.FiltroDataGridView.ClearSelection()
            frm.FiltroDataGridView.Rows.Cast(Of DataGridViewRow)().First(Function(r) CStr(r.Cells(0).Value) = cliente).Selected = True
            frm.BtnOk.PerformClick() : Espera()
            ' Due today: in term, and not overdue as well.
            Dim prazo = CType(frm.Controlo_DEbitos_Dentro_ValidadeDataGridView.DataSource, DataTable).Rows.Cast(Of DataRow)()
            Dim atraso = CType(frm.Controlo_DEbitos_Fora_ValidadeDataGridView.DataSource, DataTable).Rows.Cast(Of DataRow)()
            ' Due today is the boundary case: the document must be in term exactly once and absent
            ' from the overdue list.
            Assert.Single(prazo, Function(r) CStr(r("Documento")) = documento)
            Assert.DoesNotContain(atraso, Function(r) CStr(r("Documento")) = documento)
        End Using
    End Sub

    <Fact>
    Public Sub ControloDeDebitosAFornecedores_ListaEImprimeDetalhadoEResumido()
        Dim fornecedor As String = NovoFornecedor()
        Dim ft As Long = NovaFaturaFornecedor(fornecedor, 80D)
        Dim documento As String = CStr(Valor("SELECT Codigo FROM DOCUMENTO_CB WHERE Codigo_Auto = @p0", ft))

        Using d As New Dialogos, frm As New Global.Brirobex.Controlo_Deb_FornecedoresNEW
            Abre(frm)
            frm.DtpData_Inicio.Value = Date.Today.AddDays(-30)
            frm.DtpData_Fim.Value = Date.Today
            ' Index 0 is the general query over all suppliers, so no supplier row needs selecting.
            frm.GbConsulta.SelectedIndex = 0
            frm.BtnOk.PerformClick() : Espera()
            Dim dentro = CType(frm.Controlo_DEbitos_Dentro_ValidadeDataGridView.DataSource, DataTable)
            ' 80 × 1,23 = 98,4, all of it still owed and within term.
            Assert.Equal(98.4D, CDec(dentro.Rows.Cast(Of DataRow)().Single(Function(r) CStr(r("Documento")) = documento)("Divida")))
            ' The answer is set just before printing. Yes selects the detailed report.
            d.Responde("Deseja imprimir o mapa detalhado?", DialogResult.Yes)
            frm.SemLogotipoToolStripMenuItem.PerformClick() : Espera()
            Assert.Equal({"Controlo_Debitos_Fornecedores"}, d.Relatorios)
            Assert.Contains(documento, d.Textos(0))
        End Using
        Using d As New Dialogos, frm As New Global.Brirobex.Controlo_Deb_FornecedoresNEW
            ' A new scope answers No, so the printout is the summary report (_SP) with the
            ' supplier's name.
            d.Responde("Deseja imprimir o mapa detalhado?", DialogResult.No)
            Abre(frm)
            frm.DtpData_Inicio.Value = Date.Today.AddDays(-30)
            frm.DtpData_Fim.Value = Date.Today
            frm.GbConsulta.SelectedIndex = 0
            frm.BtnOk.PerformClick() : Espera()
            frm.ComLogotipoToolStripMenuItem.PerformClick() : Espera()
            Assert.Equal({"Controlo_Debitos_Fornecedores_SP"}, d.Relatorios)
            Assert.Contains("Fornecedor " & fornecedor, d.Textos(0))
        End Using
    End Sub

    <Fact>
    Public Sub MapasDeDebitosDoPrincipal_GeraisEMensais_DetalhadosETotais()
        Dim cliente As String = NovoCliente()
        NovaFatura(cliente, 55D)
        Dim fornecedor As String = NovoFornecedor()
        NovaFaturaFornecedor(fornecedor, 65D)
        Dim p = Global.Brirobex.My.MyProject.Forms.Principal
        ' The buttons are ordered: customers' general and monthly maps, then the suppliers'
        ' general and monthly maps, matching the expected report names.
        Dim botoes = {p.ButtonItem75, p.ButtonItem76, p.ButtonItem70, p.ButtonItem71}

        ' Each answer runs all four maps, in a fresh dialogs scope so the recorded reports start
        ' empty.
        For Each detalhado In {DialogResult.Yes, DialogResult.No}
            Using d As New Dialogos
                d.Responde("Deseja imprimir o mapa detalhado?", detalhado)
                For Each botao In botoes
                    botao.RaiseClick() : Espera()
                Next
                ' The summary versions add "_TL" to every report name.
                Dim sufixo As String = If(detalhado = DialogResult.Yes, "", "_TL")
                Assert.Equal({"MapaGeralDebitos" & sufixo, "MapaDebitosMensal" & sufixo, "MapaGeralDebitosFornecedores" & sufixo, "MapaDebitosMensal_For" & sufixo}, d.Relatorios)
                Assert.Contains("Cliente " & cliente, d.Textos(0))
                Assert.Contains("Fornecedor " & fornecedor, d.Textos(2))
                ' In the summary version the monthly map is checked for a year, not the customer's
                ' name. Today's year and that of 20 days ahead differ only in the last 20 days of
                ' December.
                If detalhado = DialogResult.Yes Then Assert.Contains("Cliente " & cliente, d.Textos(1)) Else Assert.Contains(Date.Today.AddDays(20).Year.ToString(), d.Textos(1))
            End Using
        Next
    End Sub

End Class

''' <summary>
''' The withholding-tax summaries of suppliers (ButtonItem43) and customers (ButtonItem13).
''' </summary>
Public Class RetencoesTests

    Public Sub New()
        Apoio.Prepara()
    End Sub

    <Fact>
    Public Sub RetencoesDeFornecedores_DetalhadasETotalizadas_ImpressasGeralEAgrupado()
        Dim fornecedor As String = NovoFornecedor()
        ' A withholding of 100 on 400 gives the 25% asserted below.
        Dim ft As Long = NovaFaturaFornecedor(fornecedor, 400D, retencao:=100D)
        Dim documento As String = CStr(Valor("SELECT Codigo FROM DOCUMENTO_CB WHERE Codigo_Auto = @p0", ft))

        Using d As New Dialogos, frm As New Global.Brirobex.Retencoes_Fornecedores
            Abre(frm)
            frm.DtpData_Inicio.Value = Date.Today.AddDays(-5)
            ' The period is the single day five days back. The supplier invoice has to fall on it
            ' for Single to find it.
            frm.DtpData_Fim.Value = Date.Today.AddDays(-5)
            frm.chkResumido.Checked = False
            frm.BtnOk.PerformClick() : Espera()
            Dim linhas = CType(frm.ResumoVendasDataGridView.DataSource, DataTable).Rows.Cast(Of DataRow)().ToList()
            Dim linha = linhas.Single(Function(r) CStr(r("Codigo")) = documento)
            Assert.Equal(100D, CDec(linha("Total Retencao")))
            Assert.Equal(25D, CDec(linha("Perc Retencao")))
            ' The total box must equal the sum of the listed rows. The € sign and spaces are
            ' removed before CDec.
            Assert.Equal(linhas.Sum(Function(r) CDec(r("Total Retencao"))), CDec(frm.txtTotalRetencao.Text.Replace("€", "").Trim()))

            frm.GeralToolStripMenuItem.PerformClick() : Espera()
            frm.AgrupadoToolStripMenuItem.PerformClick() : Espera()
            ' One report per menu item, in click order. Assert.All requires the document in each
            ' printed text.
            Assert.Equal({"Retencao_Fornecedores_detalhado", "Retencao_Fornecedores_Detalhado_AG"}, d.Relatorios)
            Assert.All(d.Textos, Sub(t) Assert.Contains(documento, t))
            Assert.Empty(d.Mensagens)
        End Using
    End Sub

    ''' <summary>A supplier's credit note (type 18) takes its amounts off the totals of its invoice.</summary>
    <Fact>
    Public Sub RetencoesDeFornecedores_NotaDeCreditoAbateAosTotais()
        Dim fornecedor As String = NovoFornecedor()
        Dim ft As Long = NovaFaturaFornecedor(fornecedor, 400D, retencao:=100D)
        ' Type 18 makes a credit note of 160 carrying 40 of withholding.
        Dim nc As Long = NovaFaturaFornecedor(fornecedor, 160D, tipo:=18, retencao:=40D)
        Try
            Using d As New Dialogos, frm As New Global.Brirobex.Retencoes_Fornecedores
                Abre(frm)
                frm.GbConsulta.SelectedIndex = 1
                frm.DtpData_Inicio.Value = Date.Today.AddDays(-5)
                frm.DtpData_Fim.Value = Date.Today.AddDays(-5)
                frm.FiltroDataGridView.ClearSelection()
                ' Single with the supplier code selects only this supplier in the per-supplier
                ' query (index 1).
                frm.FiltroDataGridView.Rows.Cast(Of DataGridViewRow)().Single(Function(r) CStr(r.Cells(0).Value) = fornecedor).Selected = True
                For Each resumido As Boolean In {True, False}
                    frm.chkResumido.Checked = resumido
                    frm.BtnOk.PerformClick() : Espera()
                    ' 400 − 160 = 240 and 100 − 40 = 60, the same in both the summary and the
                    ' detailed mode.
                    Assert.Equal(240D, CDec(frm.TxtValor.Text.Replace("€", "").Trim()))
                    Assert.Equal(60D, CDec(frm.txtTotalRetencao.Text.Replace("€", "").Trim()))
                Next
                Assert.Empty(d.Mensagens)
            End Using
        Finally
            ' In Finally, both documents and the supplier are removed even when an assertion
            ' fails.
            Exec("DELETE FROM DOCUMENTO_CB WHERE Codigo_Auto IN (@p0, @p1)", ft, nc)
            Exec("DELETE FROM FORNECEDORES WHERE Codigo_Manual = @p0", fornecedor)
        End Try
    End Sub

    <Fact>
    Public Sub RetencoesDeClientes_ListadasEImpressas()
        Dim cliente As String = NovoCliente()
        Dim ft As Long = NovaFatura(cliente, 1000D)
        ' The withholding is set directly on the invoice: 25% of 1000 is 250.
        Exec("UPDATE DOCUMENTO_CB SET Percent_Retencao = 25, Valor_Retencao = 250 WHERE Codigo_Auto = @p0", ft)
        Dim documento As String = CStr(Valor("SELECT Codigo FROM DOCUMENTO_CB WHERE Codigo_Auto = @p0", ft))

        Using d As New Dialogos, frm As New Global.Brirobex.Retencoes_Clientes
            Abre(frm)
            frm.DtpInicio.Value = Date.Today.AddDays(-30)
            frm.DtpFim.Value = Date.Today
            frm.TxtFiltro.Text = cliente
            frm.BtnFiltrar.PerformClick() : Espera()
            Dim linha = CType(frm.DgvListagem.DataSource, DataTable).Rows.Cast(Of DataRow)().Single()
            Assert.Equal(documento, linha("Codigo"))
            Assert.Equal(250D, CDec(linha("Retencao")))
            frm.BtnImprimir.PerformClick() : Espera()
            Assert.Equal({"Retencao_Clientes"}, d.Relatorios)
            Assert.Contains(documento, d.Textos(0))
        End Using
    End Sub

End Class

''' <summary>
''' The impairment of old customer debts (RtiAccounting: BtnImpairments) and its reversal when a
''' receipt pays the impaired document.
''' </summary>
Public Class ImparidadesTests

    Public Sub New()
        Apoio.Prepara()
    End Sub

    Private Shared Function Preparado(ByVal relatorio As String) As String
        ' The prepared report is read from a temp file named after the report with ".fpx". The
        ' assertions look for text in it.
        Return File.ReadAllText(Path.Combine(Path.GetTempPath(), relatorio & ".fpx"))
    End Function

    <Fact>
    Public Sub CorridaDeImparidades_ImparidadeDaFaturaAntiga_RevertidaPeloRecibo()
        Dim cliente As String = NovoCliente()
        Dim ft As Long = NovaFatura(cliente, 100D)
        ' Issued 212 days before the run's end date, picked as 30-12-2019: the 181-365 days bracket, 25%.
        Exec("UPDATE DOCUMENTO_CB SET DataEmissao = '2019-06-01', DataVencimento = '2019-07-01' WHERE Codigo_Auto = @p0", ft)
        Dim documento As String = CStr(Valor("SELECT Codigo FROM DOCUMENTO_CB WHERE Codigo_Auto = @p0", ft))

        Using d As New Dialogos, frm As New Global.Brirobex.FrmImpairments
            Abre(frm)
            ' TabPage2 is selected before the run is created.
            frm.TabControl1.SelectedTab = frm.TabPage2
            Espera()
            ' From 1 June to 30 December is 29 + 31 + 31 + 30 + 31 + 30 + 30 = 212 days, the
            ' IssueDays asserted below.
            frm.DtpEndDate.Value = New Date(2019, 12, 30, 23, 59, 59)
            frm.BtnCreateSave.PerformClick() : Espera()
            ' The new run's grid shows the document's customer.
            Dim linha = frm.DgvDocuments.Rows.Cast(Of DataGridViewRow)().Single(Function(x) x.DataBoundItem IsNot Nothing AndAlso ft.Equals(CType(x.DataBoundItem, DataRowView)("IDocID")))
            Assert.Equal(cliente, CStr(linha.Cells("DgcClientCode").Value))
            Assert.Equal("Cliente " & cliente, CStr(linha.Cells("DgcClientName").Value))
            frm.BtnImparidades_D.PerformClick() : Espera()
            Assert.Empty(d.Mensagens)
        End Using
        Dim i = Linhas("SELECT TypeID, IntervalValue, IssueDays, IDocDebtTotal, ITotal FROM ImpairmentBody WHERE IDocID = @p0", ft).Rows.Cast(Of DataRow).Single()
        Assert.Equal("I", i("TypeID"))
        Assert.Equal(212, CInt(i("IssueDays")))
        Assert.Equal(25D, CDec(i("IntervalValue")))
        ' 100 × 1,23 = 123 owed, and 25% of 123 = 30,75 impaired.
        Assert.Equal(123D, CDec(i("IDocDebtTotal")))
        Assert.Equal(30.75D, CDec(i("ITotal")))
        Assert.Contains(documento, Preparado("Imparidades_D"))

        ' A receipt paying the document reverses its impairment (at most what it paid).
        Dim recibo As Long = RecebimentosTests.Recibo(cliente)
        Dim r = Linhas("SELECT TypeID, RTotal, RAmount, RTaxAmount FROM ImpairmentBody WHERE IDocID = @p0 AND RDocID = @p1", ft, recibo).Rows.Cast(Of DataRow).Single()
        Assert.Equal("R", r("TypeID"))
        ' The reversal returns all 30,75: 25 net plus 5,75 VAT, since 30,75 / 1,23 = 25.
        Assert.Equal(30.75D, CDec(r("RTotal")))
        Assert.Equal(5.75D, CDec(r("RTaxAmount")))
        Assert.Equal(25D, CDec(r("RAmount")))

        Using d As New Dialogos, frm As New Global.Brirobex.FrmImpairments
            Abre(frm)
            frm.BtnReversoes_D.PerformClick() : Espera()
            ' The reversals report prepared after the receipt must list the receipt's code.
            Assert.Contains(CStr(Valor("SELECT Codigo FROM PAGAMENTO_AUTO_CLI_CB WHERE Codigo_Auto = @p0", recibo)), Preparado("Reversoes_D"))
        End Using
    End Sub

End Class

''' <summary>
''' Seller commissions (ButtonItem6): the monthly sales computed after the checks, and the
''' commission on what the customers paid, paid and listed.
''' </summary>
Public Class ComissoesTests

    Public Sub New()
        Apoio.Prepara()
    End Sub

    <Fact>
    Public Sub ComissoesDoVendedor_CalculadasDepoisDasVerificacoes_PagasEListadas()
        Dim codigo As String = NovoCodigo()
        ' The batch inserts the seller and returns its identity as an INT. The same code serves as
        ' the name suffix and as CodContabilistico.
        Dim vendedor As Integer = CInt(Valor("INSERT INTO FUNCIONARIOS (Nome, Apelido, Nivel, Activo, Vendedor, CodContabilistico, TComissoes, Data_Criacao, Criado_por) VALUES (@p0, @p1, 2, 1, 1, @p1, 1, GETDATE(), 'admin'); SELECT CAST(SCOPE_IDENTITY() AS INT)", "Vendedor " & codigo, codigo))
        ' VTESTE moves stock. NotaDeCreditoDeUmMesProcessado shows that only such lines correct
        ' processed sales.
        Exec("UPDATE PRODUTOS SET Move_Stock = 1 WHERE Codigo = 'VTESTE'")
        Dim cliente As String = NovoCliente()
        Dim ft As Long = NovaFatura(cliente, 500D)
        ' Day 10 exists in every month, so going one month back never fails. In March this gives
        ' 10 February.
        Dim mesPassado As Date = New Date(Date.Today.Year, Date.Today.Month, 10).AddMonths(-1)
        Exec("UPDATE DOCUMENTO_CB SET Vendedor = @p1, DataEmissao = @p2 WHERE Codigo_Auto = @p0", ft, vendedor, mesPassado)
        Dim recibo As Long = RecebimentosTests.Recibo(cliente)
        ' The monthly processing is done once a month: earlier runs of this month count as last month's.
        Exec("UPDATE Commission SET CreatedAt = DATEADD(MONTH, -1, CreatedAt) WHERE CreatedAt >= @p0", New Date(Date.Today.Year, Date.Today.Month, 1))

        Using d As New Dialogos, frm As New Global.Brirobex.FrmSellerCommissions
            d.Responde("Confirma o Processamento", DialogResult.Yes)
            Abre(frm)
            ' The first press comes before the checks and is refused with a message asking for
            ' them first.
            frm.BtnSalesProcessor.PerformClick() : Espera()
            Assert.Contains(d.Mensagens, Function(m) m.StartsWith("Antes de Processar as Vendas Mensais"))
            frm.BtnDocumentSellerCheck.PerformClick() : Espera()
            frm.BtnCreditNotesPaymentCheck.PerformClick() : Espera()
            ' After both checks the processing runs. The confirmation is answered Yes and the
            ' definitive-process warning is shown.
            frm.BtnSalesProcessor.PerformClick() : Espera()
            Assert.Contains(d.Mensagens, Function(m) m.StartsWith("Este é Um Processo DEFINITIVO!"))
        End Using
        Dim c = Linhas("SELECT ID, Amount, Percentage FROM Commission WHERE SellerID = @p0", vendedor).Rows.Cast(Of DataRow).Single()
        ' The 500 is the invoice without VAT, at 2%.
        Assert.Equal(500D, CDec(c("Amount")))
        Assert.Equal(2D, CDec(c("Percentage")))

        Using d As New Dialogos, frm As New Global.Brirobex.FrmSellerCommissions
            ' Paying asks to confirm when a single line is selected, and this answers Yes.
            d.Responde("Selecionou apenas uma linha", DialogResult.Yes)
            Abre(frm)
            frm.BtnCommissionsPayment.PerformClick() : Espera()
            ' The seller is chosen by its id, leaving a single row to pay.
            EscolheValor(frm.CmbSeller, vendedor)
            Assert.Equal(1, frm.DgvData.Rows.Count)
            frm.DgvData.Rows(0).Selected = True
            Espera()
            frm.BtnCommissionsPaymentSave.PerformClick() : Espera()
        End Using
        Dim b = Linhas("SELECT b.Amount, b.Percentage, b.Commission, b.PaymentLineID FROM CommissionPayBody b INNER JOIN CommissionPayHeader h ON h.ID = b.HeaderID WHERE h.SellerID = @p0", vendedor).Rows.Cast(Of DataRow).Single()
        ' The paid line is the receipt's payment line, the same link that blocks a void in
        ' Recibo_AnulacaoRecusadaPorComissao.
        Assert.Equal(CLng(Valor("SELECT Codigo_Auto FROM PAGAMENTO_AUTO_CLI_LN WHERE Codigo = @p0", recibo)), CLng(b("PaymentLineID")))
        Assert.Equal(2D, CDec(b("Percentage")))
        ' The commission is the amount × 2%, compared at two decimals. An amount of 500 gives 10.
        Assert.Equal(Math.Round(CDec(b("Amount")) * 0.02D, 2), Math.Round(CDec(b("Commission")), 2))

        Using d As New Dialogos, frm As New Global.Brirobex.FrmSellerCommissions
            Abre(frm)
            frm.BtnCommissionsPaymentQuery.PerformClick() : Espera()
            EscolheValor(frm.CmbSeller, vendedor)
            frm.BtnPrint.PerformClick() : Espera()
            Assert.Equal({"CommissionsPaymentQuery"}, d.Relatorios)
            Assert.Contains(CStr(Valor("SELECT Codigo FROM PAGAMENTO_AUTO_CLI_CB WHERE Codigo_Auto = @p0", recibo)), d.Textos(0))
        End Using
    End Sub

    ''' <summary>The monthly processing, run again this month (earlier runs of this month count as last month's).</summary>
    Private Shared Sub Processa()
        Exec("UPDATE Commission SET CreatedAt = DATEADD(MONTH, -1, CreatedAt) WHERE CreatedAt >= @p0", New Date(Date.Today.Year, Date.Today.Month, 1))
        ' This Dialogos is built with the confirmation's answer already given.
        Using d As New Dialogos("Confirma o Processamento", DialogResult.Yes), frm As New Global.Brirobex.FrmSellerCommissions
            Abre(frm)
            ' The two checks come before processing, which refuses to run without them.
            frm.BtnDocumentSellerCheck.PerformClick() : Espera()
            frm.BtnCreditNotesPaymentCheck.PerformClick() : Espera()
            frm.BtnSalesProcessor.PerformClick() : Espera()
        End Using
    End Sub

    <Fact>
    Public Sub NotaDeCreditoDeUmMesProcessado_CorrigeAsVendasQueMovemStock()
        ' September's sales (500 of a stock product) processed; an October credit note takes back
        ' 100 of them and 50 of a service: the next run corrects September to 400.
        Dim codigo As String = NovoCodigo()
        Dim vendedor As Integer = CInt(Valor("INSERT INTO FUNCIONARIOS (Nome, Apelido, Nivel, Activo, Vendedor, CodContabilistico, TComissoes, Data_Criacao, Criado_por) VALUES (@p0, @p1, 2, 1, 1, @p1, 1, GETDATE(), 'admin'); SELECT CAST(SCOPE_IDENTITY() AS INT)", "Vendedor " & codigo, codigo))
        Exec("UPDATE PRODUTOS SET Move_Stock = 1 WHERE Codigo = 'VTESTE'")
        Exec("INSERT INTO PRODUTOS (Codigo, Descricao, IVA, Visivel, Move_Stock) VALUES (@p0, 'Transporte', 'NOR', 1, 0)", "S" & codigo)
        Dim cliente As String = NovoCliente()
        Dim ft As Long = NovaFatura(cliente, 500D)
        ' This dates the sale in September 2023, the month the first run processes.
        Exec("UPDATE DOCUMENTO_CB SET Vendedor = @p1, DataEmissao = '2023-09-15' WHERE Codigo_Auto = @p0", ft, vendedor)
        Processa()
        ' Type 11 is the credit note, issued on 5 October 2023 by the same seller.
        Dim nc As Long = CLng(Valor("INSERT INTO DOCUMENTO_CB (Codigo, Cod_Cliente, Nome_Cliente, Tipo_Doc, DataEmissao, Emitir, InvoiceStatus, Vendedor) VALUES (@p0, @p1, @p2, 11, '2023-10-05', 1, 'N', @p3); SELECT CAST(SCOPE_IDENTITY() AS BIGINT)", "NC T" & codigo & "/1", cliente, "Cliente " & cliente, vendedor))
        ' One line takes back 100 of the stock product and the other 50 of the service product
        ' made above.
        For Each l In {New Object() {1, "VTESTE", 100D}, New Object() {2, "S" & codigo, 50D}}
            Dim linha As Long = CLng(Valor("INSERT INTO DOCUMENTO_LN (Codigo, Linha, Cod_Prod, Quantidade, Preco_Total) VALUES (@p0, @p1, @p2, 1, @p3); SELECT CAST(SCOPE_IDENTITY() AS BIGINT)", nc, l(0), l(1), l(2)))
            ' DocumentExport ties each credit line to the September invoice it comes from.
            Exec("INSERT INTO DocumentExport (STypeId, SId, SCode, SIssuedDate, DTypeId, DId, DLineId, DIssuedDate) SELECT 1, Codigo_Auto, Codigo, DataEmissao, 11, @p1, @p2, '2023-10-05' FROM DOCUMENTO_CB WHERE Codigo_Auto = @p0", ft, nc, linha)
        Next
        Processa()
        ' 500 − 100 = 400. Correction IS NOT NULL selects the corrected row, which the service's
        ' 50 does not lower.
        Assert.Equal(400D, CDec(Valor("SELECT Amount FROM Commission WHERE SellerID = @p0 AND Correction IS NOT NULL", vendedor)))
    End Sub

    ''' <summary>
    ''' The older commission payment (Paga_Comissoes): a settled invoice's commission paid while
    ''' another user saves a payment just after this one's header: the line goes to this header, which
    ''' holds the seller's code and the commission paid.
    ''' </summary>
    <Fact>
    Public Sub PagamentoDeComissoes_LinhasNoCabecalhoGravado()
        Dim codigo As String = NovoCodigo()
        Dim vendedor As Integer = CInt(Valor("INSERT INTO FUNCIONARIOS (Nome, Apelido, Nivel, Activo, Vendedor, CodContabilistico, TComissoes, Data_Criacao, Criado_por) VALUES (@p0, @p1, 2, 1, 1, @p1, @p1, GETDATE(), 'admin'); SELECT CAST(SCOPE_IDENTITY() AS INT)", "Vendedor " & codigo, codigo))
        ' The limits from 0 to 999999 at 2% give 500 × 2% = 10, the "10 €" shown below.
        Exec("INSERT INTO LIMITES_COMISSOES (Codigo, Limite_Inf, Limite_Sup, Percentagem) VALUES (@p0, 0, 999999, 2)", codigo)
        Dim ft As Long = NovaFatura(NovoCliente(), 500D)
        ' Liquidado = 1 settles the invoice without a receipt.
        Exec("UPDATE DOCUMENTO_CB SET Vendedor = @p1, Liquidado = 1 WHERE Codigo_Auto = @p0", ft, vendedor)
        Dim cabecalho As Object = Nothing
        Using d As New Dialogos, frm = AbreFilho(New Global.Brirobex.Paga_Comissoes)
            ' Another user saves a payment as soon as this one's header has its Id.
            AddHandler frm.BrirobexDataSet.PAGAMENTOS_COMISSOES_CB.RowChanged,
                Sub(s, e)
                    ' The handler skips negative Ids. It acts once, on the first header Id that is
                    ' not negative, capturing it and inserting a competing header at once.
                    If cabecalho IsNot Nothing OrElse CLng(e.Row("Id")) < 0 Then Return
                    cabecalho = e.Row("Id")
                    Exec("INSERT INTO PAGAMENTOS_COMISSOES_CB (Vendedor, Data, Valor_Total) VALUES (@p0, GETDATE(), 1)", vendedor)
                End Sub
            frm.btnAdicionar.PerformClick() : Espera()
            Escolhe(frm.cboVendedores, "Vendedor " & codigo) : Espera()
            ' Only this seller's settled invoice is listed.
            Assert.Equal(1, frm.GridComissoes.RowCount)
            frm.GridComissoes.ClearSelection()
            frm.GridComissoes.Rows(0).Selected = True
            Assert.Equal("10 €", frm.txtTotalSelec.Text)
            frm.ToolStripButton1.PerformClick() : Espera()
            SemMensagens(d)
        End Using
        ' The line's Codigo must be the captured header, not the one inserted by the handler,
        ' whose Valor_Total is 1.
        Assert.Equal(CLng(cabecalho), CLng(Valor("SELECT Codigo FROM PAGAMENTOS_COMISSOES_LN WHERE CodRec = @p0", Apoio.Codigo(ft))))
        Dim h = Linhas("SELECT Vendedor, Valor_Total FROM PAGAMENTOS_COMISSOES_CB WHERE Id = @p0", cabecalho).Rows(0)
        Assert.Equal(vendedor, CInt(h("Vendedor")))
        ' The captured header holds the seller and the 10 paid, not the 1 of the competing header.
        Assert.Equal(10D, CDec(h("Valor_Total")))
    End Sub

End Class

''' <summary>
''' Bills of exchange (Principal ButtonItem82, Letras "Create"): the wallet of bills and the bill
''' printed, a bill created and renewed, and the checks of a new bill.
''' </summary>
Public Class LetrasTests

    Public Sub New()
        Apoio.Prepara()
    End Sub

    <Fact>
    Public Sub BotaoDasLetrasAbreAsLetras()
        ' Bills windows left open are disposed first, so the Single below finds only the one the
        ' button opens.
        For Each f As Form In Principal.MdiChildren.OfType(Of Global.Brirobex.Letras)().ToArray()
            f.Dispose()
        Next
        Principal.ButtonItem82.RaiseClick()
        Principal.MdiChildren.OfType(Of Global.Brirobex.Letras)().Single().Dispose()
    End Sub

    <Fact>
    Public Sub Letras_CarteiraEALetraImpressas()
        Dim letra As String = "L" & NovoCodigo()
        ' The bill is dated today and due in 90 days, so it is in the wallet.
        Exec("INSERT INTO LETRAS_CB (Codigo, DataLetra, DataVencimento, Valor, Banco, Cliente) VALUES (@p0, @p1, @p2, 250, 'Banco Local', 'Cliente das letras')", letra, Date.Today, Date.Today.AddDays(90))

        Using d As New Dialogos, frm As New Global.Brirobex.Letras("Create")
            Abre(frm)
            ' Wallet: the bills and renewals due today or later.
            frm.ToolStripButton9.PerformClick() : Espera()
            ' The bill shown in the editor.
            Dim atual As String = frm.CodigoTextBox.Text
            ' The editor's bill is printed after the wallet, giving the second report.
            frm.ToolStripButton2.PerformClick() : Espera()
            Assert.Equal({"LetrasCarteira", "LetrasCB"}, d.Relatorios)
            Assert.Contains(letra, d.Textos(0))
            Assert.Contains(atual, d.Textos(1))
            Assert.Empty(d.Mensagens)
        End Using
    End Sub

    <Fact>
    Public Sub Letra_CriadaERenovada()
        Dim letra As String = "L" & NovoCodigo()
        Dim renovacao As String = letra & "R"
        ' The arguments give the bill's code, customer and value, which are asserted on the stored
        ' row at the end.
        Using d As New Dialogos, frm As New Global.Brirobex.Letras("Create", letra, "Cliente das letras", "300")
            Abre(frm)
            frm.BindingNavigatorAddNewItem.PerformClick() : Espera()
            frm.BancoComboBox.SelectedIndex = 0
            frm.DataLetraDateTimePicker.Value = Date.Today
            frm.DataVencimentoDateTimePicker.Value = Date.Today.AddDays(60)
            frm.LETRAS_CBBindingNavigatorSaveItem.PerformClick() : Espera()
            Assert.Empty(d.Mensagens)
            ' After the save the list replaces the editor.
            Assert.True(frm.LETRAS_CBDataGridView.Visible)

            ' The bill just saved, opened again from the list, is renewed and the renewal printed.
            DuploClique(frm.LETRAS_CBDataGridView, frm.LETRAS_CBDataGridView.CurrentCell)
            ' The double click brings the editor back with the saved bill.
            Assert.False(frm.LETRAS_CBDataGridView.Visible)
            Assert.Equal(letra, frm.CodigoTextBox.Text)
            ' Between ToolStripButton4 and ToolStripButton6 the renewal fields and a cheque are
            ' filled. The LETRAS_LN row below is the result, and ToolStripButton7 prints it as
            ' LetrasLN.
            frm.ToolStripButton4.PerformClick() : Espera()
            frm.CodigoTextBox1.Text = renovacao
            frm.DataLetraDateTimePicker1.Value = Date.Today.AddDays(60)
            frm.DataVencimentoDateTimePicker1.Value = Date.Today.AddDays(120)
            frm.ValorTextBox1.Text = "200"
            frm.NumChequeTextBox.Text = "123"
            frm.ValorChequeTextBox.Text = "100"
            frm.BancoChequeComboBox.SelectedIndex = 0
            frm.ToolStripButton6.PerformClick() : Espera()
            frm.ToolStripButton7.PerformClick() : Espera()
            Assert.Equal({"LetrasLN"}, d.Relatorios)
            Assert.Contains(renovacao, d.Textos(0))
            Assert.Empty(d.Mensagens)
        End Using
        Dim cb = Linhas("SELECT ID, Valor, Banco, Cliente, DataVencimento, Criado FROM LETRAS_CB WHERE Codigo = @p0", letra).Rows.Cast(Of DataRow).Single()
        Assert.Equal(300D, CDec(cb("Valor")))
        Assert.Equal("Cliente das letras", cb("Cliente"))
        Assert.Equal(Date.Today.AddDays(60), CDate(cb("DataVencimento")).Date)
        ' The Criado column starts with the user name followed by " : ".
        Assert.StartsWith("admin : ", CStr(cb("Criado")))
        Dim ln = Linhas("SELECT ID_CB, Valor, NumCheque, DataVencimento FROM LETRAS_LN WHERE Codigo = @p0", renovacao).Rows.Cast(Of DataRow).Single()
        ' ID_CB ties the renewal line to the header of the bill it renews.
        Assert.Equal(CLng(cb("ID")), CLng(ln("ID_CB")))
        Assert.Equal(200D, CDec(ln("Valor")))
        Assert.Equal("123", ln("NumCheque"))
        Assert.Equal(Date.Today.AddDays(120), CDate(ln("DataVencimento")).Date)
    End Sub

    <Fact>
    Public Sub Letra_SemBancoOuVencidaAntesDaData_NaoEGravada()
        Dim letra As String = "L" & NovoCodigo()
        Using d As New Dialogos, frm As New Global.Brirobex.Letras("Create", letra, "Cliente das letras", "120")
            Abre(frm)
            frm.BindingNavigatorAddNewItem.PerformClick() : Espera()
            ' SelectedIndex -1 leaves no bank chosen for the first save.
            frm.BancoComboBox.SelectedIndex = -1
            frm.LETRAS_CBBindingNavigatorSaveItem.PerformClick() : Espera()
            frm.BancoComboBox.SelectedIndex = 0
            frm.DataLetraDateTimePicker.Value = Date.Today
            ' The second save has a bank but a due date one day before the bill date.
            frm.DataVencimentoDateTimePicker.Value = Date.Today.AddDays(-1)
            frm.LETRAS_CBBindingNavigatorSaveItem.PerformClick() : Espera()
            ' Each save is refused with its own message, in order.
            Assert.Equal({"Não seleccionou nenhum banco!", "A data de vencimento não pode ser inferior à data da letra!"}, d.Mensagens)
            ' The list stays hidden because neither save went through.
            Assert.False(frm.LETRAS_CBDataGridView.Visible)
        End Using
        Assert.Equal(0, CInt(Valor("SELECT COUNT(*) FROM LETRAS_CB WHERE Codigo = @p0", letra)))
    End Sub

    <Fact>
    Public Sub Letra_SoComEspacosNoValor_NaoEGravada()
        Dim letra As String = "L" & NovoCodigo()
        Using d As New Dialogos, frm As New Global.Brirobex.Letras("Create", letra, "Cliente das letras", "120")
            Abre(frm)
            frm.BindingNavigatorAddNewItem.PerformClick() : Espera()
            frm.BancoComboBox.SelectedIndex = 0
            ' Escreve types only spaces into the value box, which counts as no value.
            Escreve(frm.ValorTextBox, "   ")
            frm.LETRAS_CBBindingNavigatorSaveItem.PerformClick() : Espera()
            Assert.Equal({"Não introduziu o valor da letra!"}, d.Mensagens)
        End Using
        Assert.Equal(0, CInt(Valor("SELECT COUNT(*) FROM LETRAS_CB WHERE Codigo = @p0", letra)))
    End Sub

End Class

End Namespace
