Imports System.IO
Imports System.Reflection

Namespace Documentos

''' <summary>
''' The dialogs the documents screen (Documentos) opens from its menus and buttons: the state of
''' an order, the VAT exemption reason of all the lines, the AT codes typed for the guides, a
''' line's image, the other addresses of the customer, the payments of a document and the reasons
''' of the goods of a credit note that leave stock again. Uses DocumentosTests' helpers.
''' </summary>
<Collection("Forms")>
Public Class DocumentosDialogosTests

    ''' <summary>
    ''' Only the side effects of constructing DocumentosTests matter; the instance is not kept.
    ''' xUnit builds a new instance of this class for every test, so this runs before each one.
    ''' </summary>
    Public Sub New()
        ' The settings, the signing key and the AT key as the documents' tests prepare them.
        Dim documentos As New DocumentosTests()
    End Sub

    ''' <summary>Handles, once, a modal form of type T with the work given (posted, so its message boxes are answered).</summary>
    Private Shared Function Trata(Of T As Form)(ByVal f As Form, ByVal trabalho As Action(Of T)) As Boolean
        ' The type is compared exactly, so a form of a type derived from T is not taken.
        If f.GetType() IsNot GetType(T) Then Return False
        ' The Tag marks the form as handled. If the same form is offered again, the work is not
        ' posted a second time, but True is still returned.
        If f.Tag Is Nothing Then
            f.Tag = "visto"
            ' BeginInvoke posts the work, so it runs inside the form's modal loop after the form
            ' is shown.
            f.BeginInvoke(New Action(Sub() trabalho(CType(f, T))))
        End If
        Return True
    End Function

    <Fact>
    Public Sub EstadoDaEncomendaMostraAsLinhasEOEstado()
        Using d As New Dialogos()
            Dim frm = DocumentosTests.AbreDocumentos("ButtonItem29")
            ' The line's values after the product are quantity 2, unit price "10", then "0" and
            ' VAT rate "23", as the totals asserted in the tests below show.
            Dim id As Long = DocumentosTests.NovoDocumento(frm, DocumentosTests.NovoClienteDoc(), New Object() {DocumentosTests.NovoProduto(), 2, "10", "0", "23"})
            ' Emite returns the issued document's code, which the new EstadoOrdem is built with.
            Dim encomenda As String = DocumentosTests.Emite(frm, id)
            DocumentosTests.Seleciona(frm, id)
            Ctl(Of ToolStripMenuItem)(frm, "EstadoDoDocumentoToolStripMenuItem").PerformClick()
            ' The window the menu opens is replaced by a new EstadoOrdem for the order's code.
            Dim estado = DocumentosTests.AbreFilho(Function() New Global.Brirobex.EstadoOrdem(encomenda))
            ' The grid's new-row placeholder is left out of the count, so the one order line
            ' counts as 1.
            Assert.Equal(1, Ctl(Of DataGridView)(estado, "DataGridView1").Rows.Cast(Of DataGridViewRow)().Count(Function(r) Not r.IsNewRow))
            Assert.Contains("Emitido: Sim", Ctl(Of Label)(estado, "LblResumo").Text)
            estado.Close()
            frm.Close()
        End Using
    End Sub

    <Fact>
    Public Sub MotivoDeIsencaoAplicadoATodasAsLinhas()
        Using d As New Dialogos()
            ' Yes to the question about using the same exemption reason, so the reason goes to
            ' every line.
            d.Responde("mesmo motivo de isenção", DialogResult.Yes)
            d.Outros = Function(f As Form) Trata(Of Global.Brirobex.RIsencoesDoc)(f, Sub(r)
                                                                                        Dim g = r.DataGridView1
                                                                                        ' The first row whose first cell starts with "M07 "
                                                                                        ' is made current. The trailing space keeps a longer
                                                                                        ' code such as "M070" from matching.
                                                                                        g.CurrentCell = g.Rows.Cast(Of DataGridViewRow)().First(Function(x) CStr(x.Cells(0).Value).StartsWith("M07 ")).Cells(0)
                                                                                        Ctl(Of Button)(r, "BtnOK").PerformClick()
                                                                                    End Sub)
            Dim frm = DocumentosTests.AbreDocumentos("ButtonItem30")
            Dim id As Long = DocumentosTests.NovoDocumento(frm, DocumentosTests.NovoClienteDoc(), New Object() {DocumentosTests.NovoProduto(), 2, "50", "0", "23"})
            DocumentosTests.Clica(frm, "btnRisenIva")
            ' The wait gives the posted handler time to run before the database is read.
            Espera(500)
            Dim ln = Linhas("SELECT Taxa_Iva, Valor_Iva, RIsencao, RIsencaoCode FROM DOCUMENTO_LN WHERE Codigo = @p0", id)
            ' The failure message joins the texts of the message boxes seen, so a failure shows
            ' what the window said.
            Assert.True("M07" = CStr(ln.Rows(0)("RIsencaoCode")), String.Join(" | ", d.Mensagens))
            Assert.Equal("Isento artigo 9.º do CIVA", CStr(ln.Rows(0)("RIsencao")))
            Assert.Equal(0D, CDec(ln.Rows(0)("Valor_Iva")))
            ' Two units at 50 with VAT 0 give a GrandTotal of 100. At the rate of 23 it would have
            ' been 123.
            Assert.Equal(100D, CDec(Valor("SELECT GrandTotal FROM DOCUMENTO_CB WHERE Codigo_Auto = @p0", id)))
            frm.Close()
        End Using
    End Sub

    <Fact>
    Public Sub CodigoATDaGuiaEscritoEGravado()
        Dim guia As String = Nothing
        Dim codigoAT As String = "AT" & NovoCodigo("")
        ' The guides' AT codes typed by hand (not through the web service).
        Exec("UPDATE CONFIGURACOES SET CGuiasWBS = 0")
        ' The Finally sets CGuiasWBS back to 1 even when an assert fails or the dialog throws.
        Try
            Using d As New Dialogos()
                ' Yes to the question about the loading time.
                d.Responde("hora de carga", DialogResult.Yes)
                d.Outros = Function(f As Form) Trata(Of Global.Brirobex.GuiasAT)(f, Sub(g)
                                                                                         Dim grelha = Ctl(Of DataGridView)(g, "DataGridView1")
                                                                                         ' The code typed in the guide's cell.
                                                                                         grelha.CurrentCell = grelha.Rows.Cast(Of DataGridViewRow)().First(Function(r) CStr(r.Cells("Codigo").Value) = guia).Cells("ATDocCodeID")
                                                                                         ' The text goes into the editor only if the cell
                                                                                         ' entered edit mode. EndEdit then commits it to the
                                                                                         ' cell before saving.
                                                                                         If grelha.BeginEdit(True) Then grelha.EditingControl.Text = codigoAT
                                                                                         grelha.EndEdit()
                                                                                         Ctl(Of ToolStripItem)(g, "BtnGravar").PerformClick()
                                                                                         ' Closing ends the modal GuiasAT so the btnCodAT
                                                                                         ' click returns.
                                                                                         g.Close()
                                                                                     End Sub)
                Dim frm = DocumentosTests.AbreDocumentos("ButtonItem31")
                Dim id As Long = DocumentosTests.NovoDocumento(frm, DocumentosTests.NovoClienteDoc(), New Object() {DocumentosTests.NovoProduto(), 1, "10", "0", "23"})
                ' guia is set before btnCodAT is clicked, because the handler reads it to find the
                ' guide's row only when the dialog opens.
                guia = DocumentosTests.Emite(frm, id)
                DocumentosTests.Clica(frm, "btnCodAT")
                Espera(800)
                Assert.True(codigoAT = CStr(Valor("SELECT ATDocCodeID FROM DOCUMENTO_CB WHERE Codigo_Auto = @p0", id)), String.Join(" | ", d.Mensagens))
                ' Saving the typed code also sets SentAT.
                Assert.True(CBool(Valor("SELECT SentAT FROM DOCUMENTO_CB WHERE Codigo_Auto = @p0", id)))
                Assert.True(d.Viu("1 código(s) AT gravado(s)"))
                Assert.Equal("TxtTotalValid", DocumentosTests.Auditoria(guia))
                frm.Close()
            End Using
        Finally
            Exec("UPDATE CONFIGURACOES SET CGuiasWBS = 1")
        End Try
    End Sub

    <Fact>
    Public Sub ImagemDaLinhaGuardada()
        Dim ficheiro As String = Path.Combine(Path.GetTempPath(), "imagem_linha.png")
        ' A 4×4 PNG gives a small known file whose bytes are compared with the stored image.
        Using b As New Bitmap(4, 4)
            b.Save(ficheiro, System.Drawing.Imaging.ImageFormat.Png)
        End Using
        Using d As New Dialogos()
            ' The file chooser that BtnAbrir opens is answered by EscolheFicheiro with the PNG.
            ' Any other form falls through OrElse to the Imagem_Linha handler.
            d.Outros = Function(f As Form) DocumentosTests.EscolheFicheiro(f, ficheiro) OrElse
                           Trata(Of Global.Brirobex.Imagem_Linha)(f, Sub(i)
                                                                         Ctl(Of ToolStripItem)(i, "BtnAbrir").PerformClick()
                                                                         Ctl(Of ToolStripItem)(i, "BtnGravar").PerformClick()
                                                                     End Sub)
            Dim frm = DocumentosTests.AbreDocumentos("ButtonItem30")
            Dim id As Long = DocumentosTests.NovoDocumento(frm, DocumentosTests.NovoClienteDoc(), New Object() {DocumentosTests.NovoProduto(), 1, "10", "0", "23"})
            Dim arvore = Ctl(Of TreeView)(frm, "AdvTree1")
            ' The first tree node, the document's one line, is selected so the menu item acts on
            ' it.
            arvore.SelectedNode = arvore.Nodes(0)
            Espera(200)
            Ctl(Of ToolStripMenuItem)(frm, "InserirImagemDaLinhaToolStripMenuItem").PerformClick()
            Espera(300)
            ' The line's Codigo_Auto is the key IMAGENS_LINHA stores in Id_Linha.
            Dim linha As Long = CLng(Valor("SELECT Codigo_Auto FROM DOCUMENTO_LN WHERE Codigo = @p0", id))
            Dim imagem = Linhas("SELECT Imagem, Ficheiro FROM IMAGENS_LINHA WHERE Id_Linha = @p0", linha)
            Assert.True(1 = imagem.Rows.Count, String.Join(" | ", d.Mensagens))
            ' The stored image must match the file byte for byte, and its name is kept without the
            ' folder.
            Assert.Equal(File.ReadAllBytes(ficheiro), CType(imagem.Rows(0)("Imagem"), Byte()))
            Assert.Equal("imagem_linha.png", CStr(imagem.Rows(0)("Ficheiro")))
            frm.Close()
        End Using
    End Sub

    <Fact>
    Public Sub MoradaDeEntregaEscolhidaNosContactosDoCliente()
        Dim cliente As String = DocumentosTests.NovoClienteDoc()
        ' The extra address is a contact keyed "C" plus the customer's code.
        Exec("INSERT INTO CONTACTOS (Entidade, Nome, Morada, Cod_Postal, Cidade, Pais) VALUES (@p0, 'Armazém Norte', 'Rua do Armazém, 3', '4000-100', 'Porto', 'Portugal')", "C" & cliente)
        Using d As New Dialogos()
            ' The Contactos dialog is answered by choosing its contact, the only one this customer
            ' has.
            d.Outros = Function(f As Form) Trata(Of Global.Brirobex.Contactos)(f, Sub(c) Ctl(Of ToolStripItem)(c, "BtnEscolher").PerformClick())
            Dim frm = DocumentosTests.AbreDocumentos("ButtonItem30")
            DocumentosTests.NovoDocumento(frm, cliente)
            Ctl(Of TabControl)(frm, "TabControl1").SelectedIndex = 0
            Dim moradas = Ctl(Of TabControl)(frm, "TabAddressTo")
            moradas.SelectedTab = Ctl(Of TabPage)(frm, "TapAddressToSendAddress")
            Espera()
            Ctl(Of CheckBox)(frm, "Mesmo_DestinoCheckBox").Checked = False
            Ctl(Of Button)(frm, "btnOutrosDestinos").PerformClick()
            Espera(300)
            ' The chosen contact's name, street, city and postal code must fill the delivery
            ' address boxes.
            Assert.True("Armazém Norte" = DocumentosTests.TB(frm, "TxtAddressTo_Name").Text, String.Join(" | ", d.Mensagens))
            Assert.Equal("Rua do Armazém, 3", DocumentosTests.TB(frm, "TxtAddressTo_Detail").Text)
            Assert.Equal("Porto", DocumentosTests.TB(frm, "TxtAddressTo_City").Text)
            Assert.Equal("4000-100", DocumentosTests.TB(frm, "TxtAddressTo_PostalCode").Text)
            frm.Close()
        End Using
    End Sub

    <Fact>
    Public Sub PagamentosDaFaturaMostrados()
        ' The handler fills this list inside the dialog's loop, and the asserts read it after the
        ' wait.
        Dim recibos As New List(Of KeyValuePair(Of String, Decimal))
        Using d As New Dialogos()
            d.Outros = Function(f As Form) Trata(Of Global.Brirobex.Verificar_Pagamentos)(f, Sub(v)
                                                                                                 For Each r As DataGridViewRow In Ctl(Of DataGridView)(v, "DataGridView1").Rows
                                                                                                     If Not r.IsNewRow Then recibos.Add(New KeyValuePair(Of String, Decimal)(CStr(r.Cells("Recibo").Value), CDec(r.Cells("VPago").Value)))
                                                                                                 Next
                                                                                                 v.Close()
                                                                                             End Sub)
            Dim cliente As String = DocumentosTests.NovoClienteDoc()
            Dim frm = DocumentosTests.AbreDocumentos("ButtonItem30")
            Dim id As Long = DocumentosTests.NovoDocumento(frm, cliente, New Object() {DocumentosTests.NovoProduto(), 1, "100", "0", "23"})
            Dim fatura As String = DocumentosTests.Emite(frm, id)
            ' A receipt of the customer that paid 50 of the invoice.
            Dim recibo As String = NovoCodigo("RC T")
            ' The receipt header is inserted for 50. SCOPE_IDENTITY in the same batch returns its
            ' id, cast to BIGINT so CLng takes it.
            Dim idRecibo As Long = CLng(Valor("INSERT INTO PAGAMENTO_AUTO_CLI_CB (Codigo, Data_Emissao, Nome_Cliente, Cod_Cliente, Valor_Pagamento, GrandTotal) VALUES (@p0, GETDATE(), @p1, @p2, 50, 50); SELECT CAST(SCOPE_IDENTITY() AS BIGINT)",
                                              recibo, "Cliente " & cliente, cliente))
            ' The receipt line links the receipt to the invoice's code. The invoice is 1 × 100
            ' plus 23%, which gives 123: 50 paid and 123 − 50 = 73 pending.
            Exec("INSERT INTO PAGAMENTO_AUTO_CLI_LN (Codigo, Cod_Recibo, Valor_Recibo, VDesconto, VPago, VPendente) VALUES (@p0, @p1, 123, 0, 50, 73)", idRecibo, fatura)
            DocumentosTests.Seleciona(frm, id)
            Ctl(Of ToolStripMenuItem)(frm, "VerificarPagamentosToolStripMenuItem").PerformClick()
            Espera(300)
            ' Exactly one receipt row, with its code and the 50 paid, must be shown for the
            ' invoice.
            Assert.Equal(1, recibos.Count)
            Assert.Equal(recibo, recibos(0).Key)
            Assert.Equal(50D, recibos(0).Value)
            frm.Close()
        End Using
    End Sub

    <Fact>
    Public Sub MotivoDaSaidaDeStockDaNotaDeCreditoEscrito()
        Dim cliente As String = NotaCreditoTests.NovoCliente()
        Dim produto As String = NotaCreditoTests.NovoProduto()
        Using d As New Dialogos()
            ' Two of the invoice's three units come back and one of them leaves again (broken):
            ' the reason is given in FrmCreditNoteStockReason, opened by a double click on the
            ' reason's column.
            d.Outros = Function(f As Form) Trata(Of Global.Brirobex.FrmCreditNoteStock)(f, Sub(s)
                                                                                               Dim grelha = Ctl(Of DataGridView)(s, "DgvStock")
                                                                                               ' Single takes the one row with a numeric
                                                                                               ' DgcDocLineID, the invoice's line. It throws if
                                                                                               ' there is none or more than one.
                                                                                               Dim linha = grelha.Rows.Cast(Of DataGridViewRow)().Single(Function(r) IsNumeric(r.Cells("DgcDocLineID").Value))
                                                                                               ' Two units come back into stock and one goes out
                                                                                               ' again.
                                                                                               linha.Cells("DgcIQuantity2").Value = "2"
                                                                                               linha.Cells("DgcOQuantity2").Value = "1"
                                                                                               ' The double click on the reason column opens
                                                                                               ' FrmCreditNoteStockReason, which the second Trata
                                                                                               ' handles.
                                                                                               grelha.GetType().GetMethod("OnCellDoubleClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(grelha, New Object() {New DataGridViewCellEventArgs(grelha.Columns("DgcOQuantityReasonQuantity2").Index, linha.Index)})
                                                                                               Ctl(Of Button)(s, "BtnSubmit").PerformClick()
                                                                                           End Sub) OrElse
                           Trata(Of Global.Brirobex.FrmCreditNoteStockReason)(f, Sub(m)
                                                                                     Dim motivos = Ctl(Of DataGridView)(m, "DgvReason")
                                                                                     ' The reason row holds quantity "1" and text
                                                                                     ' "Partido". OnCellEndEdit is then raised through
                                                                                     ' reflection on row 0, column 1, as if the user had
                                                                                     ' finished typing.
                                                                                     motivos.Rows.Add("1", "Partido")
                                                                                     motivos.GetType().GetMethod("OnCellEndEdit", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(motivos, New Object() {New DataGridViewCellEventArgs(1, 0)})
                                                                                     Ctl(Of Button)(m, "BtnSubmit").PerformClick()
                                                                                 End Sub)
            ' The invoice sold 3 units, of which the credit note takes back 2.
            Dim fatura As Long = NotaCreditoTests.FaturaEmitida(cliente, produto, 3)
            NotaCreditoTests.StockDaFatura(produto, fatura, cliente)
            Dim nota As Long = NotaCreditoTests.NotaDeCredito(d, fatura, cliente)
            Dim saida = Linhas("SELECT b.OQuantity, b.Comments FROM StockBody b JOIN StockHeader h ON h.ID = b.StockHeaderID WHERE h.DocTypeID = 42 AND h.FromDocID = @p0 AND b.Comments IS NOT NULL", nota)
            Assert.True(1 = saida.Rows.Count, String.Join(" | ", d.Mensagens))
            ' Comments holds the quantity and the reason joined by "@": 1 and "Partido" give
            ' "1@Partido".
            Assert.Equal("1@Partido", CStr(saida.Rows(0)("Comments")))
            Assert.Equal(1D, CDec(saida.Rows(0)("OQuantity")))
        End Using
    End Sub

    <Fact>
    Public Sub MotivosDaSaidaReabertosGravamSemAlteracao()
        ' The reasons given before (two lines, one with "@" in its text) shown again: saving them
        ' unchanged closes the dialog with the same reasons.
        Dim motivos As String = "1@Partido" & vbCrLf & "1,5@Riscado @ transporte"
        ' The total 2.5 equals the two lines' quantities, 1 + 1,5.
        Using d As New Dialogos(), m As New Global.Brirobex.FrmCreditNoteStockReason(2.5D, motivos)
            d.Outros = Function(f As Form) Trata(Of Global.Brirobex.FrmCreditNoteStockReason)(f, Sub(r)
                                                                                                     Ctl(Of Button)(r, "BtnSubmit").PerformClick()
                                                                                                     ' If submitting sets no DialogResult, Close ends the
                                                                                                     ' dialog anyway, so ShowDialog returns and the
                                                                                                     ' asserts fail instead of waiting.
                                                                                                     If r.DialogResult = DialogResult.None Then r.Close()
                                                                                                 End Sub)
            ' ShowDialog runs the modal loop in which the posted handler clicks BtnSubmit.
            Assert.Equal(DialogResult.OK, m.ShowDialog())
            Assert.Equal(motivos, m.ReasonsText)
        End Using
    End Sub

End Class

End Namespace
