Imports System.Data.SqlClient
Imports System.Globalization
Imports System.IO
Imports System.Reflection
Imports System.Threading

Namespace Documentos

''' <summary>
''' The jobs of the documents screen (Documentos), opened from Principal's ribbon buttons as the
''' user does, with the document helpers it opens (Tree_Export_Doc, FrmTraceDocumentosV2,
''' DocumentosSEPA). Uses the shared test support of Apoio.vb (Apoio, Dialogos).
''' </summary>
<Collection("Forms")>
Public Class DocumentosTests

    ''' <summary>
    ''' Prepara runs first on every test, because xUnit builds a new instance of the class for each
    ''' test. The Forms collection keeps these tests from running in parallel with the other tests
    ''' of that collection.
    ''' </summary>
    Public Sub New()
        Prepara()
        ' The files the program keeps beside itself (Application.StartupPath, which in a test is the
        ' test host's folder): the document signing key and the AT public key.
        Dim programa As String = Path.GetDirectoryName(New Uri(GetType(Global.Brirobex.Documentos).Assembly.CodeBase).LocalPath)
        ' Each file is copied only when the startup folder lacks it, so a copy left by an earlier
        ' test is kept and never overwritten; File.Copy throws if the file is missing beside the
        ' program's assembly too.
        For Each ficheiro In {"ChavePrivada.xml", "ChaveCifraPublicaAT2027.cer"}
            If Not File.Exists(Path.Combine(Application.StartupPath, ficheiro)) Then File.Copy(Path.Combine(programa, ficheiro), Path.Combine(Application.StartupPath, ficheiro))
        Next
    End Sub

    ''' <summary>Clicks a Principal ribbon button and returns the Documentos window it opened.</summary>
    Friend Shared Function AbreDocumentos(ByVal botao As String) As Global.Brirobex.Documentos
        ' The open forms are copied to a list first, because closing a form removes it from
        ' Application.OpenForms and would change the collection while it is being walked.
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If TypeOf f Is Global.Brirobex.Documentos Then f.Close() : f.Dispose()
        Next
        ' The button sets Principal.TipoDocumento and adds the window as an MDI child; Principal
        ' itself is not shown in tests (its Load checks the licence), so a window of its own reads
        ' the type the button set.
        Ctl(Of Object)(Principal, botao).RaiseClick()
        ' The child that the button created is disposed, so the only Documentos window left is the
        ' one built next and opened on its own.
        Principal.ChildDocumentos.Dispose()
        Dim frm As New Global.Brirobex.Documentos
        Abre(frm)
        Return frm
    End Function

    ''' <summary>
    ''' Shorthand for fetching a text box of the form by name, used for every field that
    ''' NovoDocumento and the tests type into.
    ''' </summary>
    Friend Shared Function TB(ByVal frm As Object, ByVal nome As String) As TextBox
        Return Ctl(Of TextBox)(frm, nome)
    End Function

    ''' <summary>
    ''' Each click waits 200 ms afterwards, so the work the click starts has time to run before the
    ''' next step reads the form or the database.
    ''' </summary>
    Friend Shared Sub Clica(ByVal frm As Object, ByVal nome As String)
        Ctl(Of ToolStripItem)(frm, nome).PerformClick()
        Espera(200)
    End Sub

    ''' <summary>
    ''' A new document of the screen's type for a new customer, with one line per (product, qty,
    ''' price, discount, VAT) given, saved (not issued). Returns the header's Codigo_Auto.
    ''' </summary>
    Friend Shared Function NovoDocumento(ByVal frm As Global.Brirobex.Documentos, ByVal cliente As String, ParamArray linhas()() As Object) As Long
        ' Adding a new record comes first: every field typed below belongs to the new header row,
        ' and the customer fields must be filled before the lines tab will open.
        Clica(frm, "BindingNavigatorAddNewItem")
        TB(frm, "Cod_ClienteTextBox").Text = cliente
        TB(frm, "txtNomeCliente").Text = "Cliente " & cliente
        TB(frm, "NomeTextBox").Text = "Cliente " & cliente
        TB(frm, "MoradaTextBox").Text = "Rua Um"
        TB(frm, "LocalidadeTextBox").Text = "Lisboa"
        TB(frm, "Cod_PostalTextBox").Text = "1000-001"
        TB(frm, "CidadeTextBox").Text = "Lisboa"
        TB(frm, "PaísTextBox").Text = "Portugal"
        TB(frm, "NIFTextBox").Text = "123456789"
        ' Tab 1 is the lines tab. EmitirSemLinhasOuSemClienteERecusado shows that without a
        ' customer the tab stays at 0, so the customer fields above must come first.
        Ctl(Of TabControl)(frm, "TabControl1").SelectedIndex = 1
        Espera()
        ' Each array is (product, quantity, price, discount %, VAT %). For example {p, 2, "100",
        ' "10", "23"} gives 2 × 100 = 200, then 180 after 10% off, then VAT of 41.4. An empty
        ' ParamArray saves a header with no lines.
        For Each l As Object() In linhas
            ' ToolStripButton5 opens a new line, and ToolStripButton4 at the end of the loop
            ' stores it. Each line's fields are set between the two clicks.
            Clica(frm, "ToolStripButton5")
            Ctl(Of ComboBox)(frm, "Vd1").SelectedValue = l(0)
            TB(frm, "QuantidadeTextBox").Text = CStr(l(1))
            ' The manual price box is ticked before the price is typed, so the line uses the given
            ' price and not one taken from the product.
            Ctl(Of CheckBox)(frm, "PrecoManualCheckBox").Checked = True
            TB(frm, "Preco_M2TextBox").Text = CStr(l(2))
            TB(frm, "Desconto_1TextBox").Text = CStr(l(3))
            TB(frm, "Taxa_IvaTextBox").Text = CStr(l(4))
            Clica(frm, "ToolStripButton4")
        Next
        ' The header's Codigo_Auto is read from the bound text box after the lines are saved. CLng
        ' throws if the box is still empty.
        Return CLng(TB(frm, "Codigo_AutoTextBox").Text)
    End Function

    ''' <summary>Issues the open document (Emitir + save) and returns its Codigo.</summary>
    Friend Shared Function Emite(ByVal frm As Global.Brirobex.Documentos, ByVal id As Long) As String
        ' Issuing is the Emitir tick plus a save. The 800 ms wait lets the save finish before the
        ' database is read.
        Ctl(Of CheckBox)(frm, "EmitirCheckBox").Checked = True
        Clica(frm, "DOCUMENTO_CBBindingNavigatorSaveItem")
        Espera(800)
        ' The code comes from the database row and not from the form, so a refused issue still
        ' returns whatever Codigo the row holds. EmitirSemLinhasOuSemClienteERecusado discards it
        ' for that reason.
        Return CStr(Valor("SELECT Codigo FROM DOCUMENTO_CB WHERE Codigo_Auto = @p0", id))
    End Function

    ''' <summary>Selects a document in the list by its Codigo_Auto (the grid shows the current filter).</summary>
    Friend Shared Sub Seleciona(ByVal frm As Global.Brirobex.Documentos, ByVal id As Long)
        ' ToolStripButton2 is the button that FevereiroDeTodosOsAnosListado presses after choosing
        ' a period. It reloads the grid before the row is searched for.
        Clica(frm, "ToolStripButton2")
        Dim grelha = Ctl(Of DataGridView)(frm, "DOCUMENTO_CBDataGridView")
        ' First throws when no row carries the id, for example when the current filter hides the
        ' document. The test then fails at this line rather than later.
        Dim linha = grelha.Rows.Cast(Of DataGridViewRow)().First(Function(r) CLng(r.Cells("CodigoAutoDataGridViewTextBoxColumn").Value) = id)
        ' Setting the current cell makes that row the grid's current row. The menu items and
        ' buttons pressed next act on that row.
        grelha.CurrentCell = linha.Cells("CodDoc")
        Espera(100)
    End Sub

    ''' <summary>A customer with a numeric code, as the program's codes are (suppliers' links compare them as numbers).</summary>
    Friend Shared Function NovoClienteDoc() As String
        ' Only the first nine characters of the code made from "9" are kept, so the customer code
        ' fits a numeric comparison. Substring throws if NovoCodigo returns fewer than nine
        ' characters.
        Dim codigo As String = NovoCodigo("9").Substring(0, 9)
        Exec("INSERT INTO CLIENTES (Nome_Cliente, Codigo_Manual, NIF, Morada, Localidade, Cod_Postal, Cidade, Pais, Email, Activo, Moeda) VALUES (@p0, @p1, '123456789', 'Rua Um', 'Lisboa', '1000-001', 'Lisboa', 'Portugal', 'cliente@example.com', 1, 'EUR')",
             "Cliente " & codigo, codigo)
        ' Every customer made here starts without a SEPA contract. The SEPA tests turn it on
        ' afterwards with their own UPDATE.
        Exec("UPDATE CLIENTES SET ContratoSEPA = 0 WHERE Codigo_Manual = @p0", codigo)
        Return codigo
    End Function

    Friend Shared Function NovoProduto() As String
        Dim codigo As String = NovoCodigo("P")
        ' Every product starts with VAT type NOR and TpArtigo 'Produto'.
        ' LinhaEditadaNaoMudaAOutraLinha and ProdutoEscolhidoPelaDescricao expect that TpProd on
        ' their lines.
        Exec("INSERT INTO PRODUTOS (Codigo, Descricao, Visivel, TipoInventario, Tipo, TpArtigo, IVA, Peso) VALUES (@p0, @p1, 1, 'M', 'P', 'Produto', 'NOR', 0)", codigo, "Produto " & codigo)
        Return codigo
    End Function

    <Fact>
    Public Sub AbreNoTipoDoBotaoEListaSoEsseTipo()
        Using d As New Dialogos()
            Dim frm = AbreDocumentos("ButtonItem30")
            Assert.Equal("1", Ctl(Of Label)(frm, "lblTipoDoc").Text)
            Dim grelha = Ctl(Of DataGridView)(frm, "DOCUMENTO_CBDataGridView")
            Dim tabela = Ctl(Of DataSet)(frm, "BrirobexDataSet").Tables("DOCUMENTO_CB")
            ' All is also true for an empty table, so this check only proves that no row of
            ' another type was loaded.
            Assert.True(tabela.Rows.Cast(Of DataRow)().All(Function(r) CInt(r("Tipo_Doc")) = 1))
            frm.Close()
        End Using
    End Sub

    <Fact>
    Public Sub FaturaComLinhasDescontoEIvaEmitidaComNumeroHashAtcudEQr()
        Using d As New Dialogos()
            Dim cliente As String = NovoClienteDoc()
            Dim produto As String = NovoProduto()
            Dim frm = AbreDocumentos("ButtonItem30")
            ' One line of 2 × 100 with 10% off and 23% VAT: 200 − 20 = 180 net, 180 × 0.23 = 41.4
            ' VAT, and 180 + 41.4 = 221.4 in total. These are the numbers asserted below.
            Dim id As Long = NovoDocumento(frm, cliente, New Object() {produto, 2, "100", "10", "23"})
            Dim ln = Linhas("SELECT Quantidade, Preco_Total, Valor_Iva FROM DOCUMENTO_LN WHERE Codigo = @p0", id)
            Assert.Equal(1, ln.Rows.Count)
            Assert.Equal(180D, CDec(ln.Rows(0)("Preco_Total")))
            Assert.Equal(41.4D, CDec(ln.Rows(0)("Valor_Iva")))
            Ctl(Of CheckBox)(frm, "EmitirCheckBox").Checked = True
            Clica(frm, "DOCUMENTO_CBBindingNavigatorSaveItem")
            Espera(1000)
            Dim cb = Linhas("SELECT Codigo, Emitir, Hash, ATCUD, GrandTotal FROM DOCUMENTO_CB WHERE Codigo_Auto = @p0", id)
            ' On failure the messages shown during the save are joined into the assertion text, so
            ' a refused issue shows its reason.
            Assert.True(CBool(cb.Rows(0)("Emitir")), String.Join(" | ", d.Mensagens))
            Assert.StartsWith("FT A/", CStr(cb.Rows(0)("Codigo")))
            Assert.False(String.IsNullOrEmpty(CStr(cb.Rows(0)("Hash"))))
            ' The ATCUD is asserted only by its prefix, because the part after the dash depends on
            ' the document's number in the series.
            Assert.StartsWith("AAAA0001-", CStr(cb.Rows(0)("ATCUD")))
            Assert.Equal(221.4D, CDec(cb.Rows(0)("GrandTotal")))
            ' The QR message must carry the grand total with two decimals and a dot, so 221.4 is
            ' written as 221.40.
            Assert.Contains("O:221.40", CStr(Valor("SELECT QRCodeMessage FROM ImageDocQRCode WHERE DocumentID = @p0", id)))
            frm.Close()
        End Using
    End Sub

    ''' <summary>A line of VAT type OUT (another rate) counts in the totals the QR code checks: the invoice is issued.</summary>
    <Fact>
    Public Sub FaturaComLinhaDeIvaOutrosEmitidaComQr()
        ' The OUT VAT type is inserted only when it is missing, so running the test again does not
        ' add a duplicate code.
        Exec("IF NOT EXISTS (SELECT 1 FROM TIPOS_IVA WHERE Codigo = 'OUT') INSERT INTO TIPOS_IVA (Codigo, Descricao, Taxa, Tipo, TaxCountryRegion, Activo) VALUES ('OUT', 'Outra taxa', 9, 'OUT', 'PT', 1)")
        Using d As New Dialogos()
            Dim produto As String = NovoProduto()
            Exec("UPDATE PRODUTOS SET IVA = 'OUT' WHERE Codigo = @p0", produto)
            Dim frm = AbreDocumentos("ButtonItem30")
            ' 1 × 100 with no discount at 9%: VAT 9.00 and total 109.00. These fill the N and O
            ' fields that the QR assertion checks.
            Dim id As Long = NovoDocumento(frm, NovoClienteDoc(), New Object() {produto, 1, "100", "0", "9"})
            Assert.True(Emite(frm, id).StartsWith("FT A/"), String.Join(" | ", d.Mensagens))
            Assert.Contains("*N:9.00*O:109.00*", CStr(Valor("SELECT QRCodeMessage FROM ImageDocQRCode WHERE DocumentID = @p0", id)))
            frm.Close()
        End Using
    End Sub


    ''' <summary>A new line (F6) leaves the line before it as saved: the invoice, Principal's MDI child, is issued with both products.</summary>
    <Fact>
    Public Sub FaturaComDuasLinhasEmitida()
        Using d As New Dialogos()
            Dim produtos As String() = {NovoProduto(), NovoProduto()}
            ' The same steps as AbreDocumentos, but the window is opened through Apoio.AbreFilho
            ' as Principal's MDI child. It is not shown on its own.
            Ctl(Of Object)(Principal, "ButtonItem30").RaiseClick()
            Principal.ChildDocumentos.Dispose()
            Dim frm = Apoio.AbreFilho(New Global.Brirobex.Documentos)
            ' Two lines, 1 × 10 and 2 × 20, both at 23%. The second line is added right after the
            ' first with no other step in between.
            Dim id As Long = NovoDocumento(frm, NovoClienteDoc(), New Object() {produtos(0), 1, "10", "0", "23"}, New Object() {produtos(1), 2, "20", "0", "23"})
            Assert.True(Emite(frm, id).StartsWith("FT A/"), String.Join(" | ", d.Mensagens))
            ' Assert.Equal compares the two sequences in order, and ORDER BY Linha makes the
            ' database order the order in which the lines were entered.
            Assert.Equal(produtos, Linhas("SELECT Cod_Prod FROM DOCUMENTO_LN WHERE Codigo = @p0 ORDER BY Linha", id).Rows.Cast(Of DataRow)().Select(Function(r) CStr(r(0))))
            frm.Close()
        End Using
    End Sub

    <Fact>
    Public Sub ImprimeComLogotipoMostraODocumento()
        Using d As New Dialogos()
            Dim frm = AbreDocumentos("ButtonItem30")
            Dim id As Long = NovoDocumento(frm, NovoClienteDoc(), New Object() {NovoProduto(), 1, "50", "0", "23"})
            Dim codigo As String = Emite(frm, id)
            ' The issued invoice is selected again after the save, so the print menu acts on it
            ' and not on another row.
            Seleciona(frm, id)
            Ctl(Of ToolStripMenuItem)(frm, "ComLogotipoToolStripMenuItem").PerformClick()
            Espera(500)
            ' Passes only if the print menu produced at least one report that the test's Dialogos
            ' captured, and the printing question was shown.
            Assert.True(d.Relatorios.Count > 0, String.Join(" | ", d.Mensagens))
            Assert.True(d.Viu("Deseja imprimir"), String.Join(" | ", d.Mensagens))
            frm.Close()
        End Using
    End Sub

    <Fact>
    Public Sub EnviaPorEmailComOPdfEmAnexo()
        ' The mail folder is read before the window opens, so the test can look for the message
        ' written there after sending.
        Dim pasta As String = PastaCorreio
        Using d As New Dialogos()
            ' The email addresses window is confirmed by its Button1 each time it appears. Every
            ' other form is left to Dialogos' normal handling.
            d.Outros = Function(f As Form)
                           If TypeOf f Is Global.Brirobex.EnderecosEmail Then
                               Ctl(Of Button)(f, "Button1").PerformClick()
                               Return True
                           End If
                           Return False
                       End Function
            Dim frm = AbreDocumentos("ButtonItem30")
            Dim id As Long = NovoDocumento(frm, NovoClienteDoc(), New Object() {NovoProduto(), 1, "50", "0", "23"})
            Dim codigo As String = Emite(frm, id)
            Seleciona(frm, id)
            Clica(frm, "BtnSendEmail")
            Espera(1500)
            ' The attachment name comes from the document code, with spaces turned into
            ' underscores and slashes into dashes. For example "FT A/5" gives "FT_A-5.pdf".
            Dim pdf As String = Path.Combine(Path.GetTempPath(), codigo.Replace(" ", "_").Replace("/", "-") & ".pdf")
            Dim anexo As String = "filename=" & Path.GetFileName(pdf)
            ' Only the .eml files that name this attachment are kept, so mails left by other tests
            ' in the same folder do not count.
            Dim eml = Directory.GetFiles(pasta, "*.eml").Select(Function(f) File.ReadAllText(f)).Where(Function(t) t.Contains(anexo)).ToList()
            ' One of them must be addressed to the customer's email, carry a PDF part, and contain
            ' the encoded marker the test expects from the PDF body.
            Assert.True(eml.Any(Function(t) t.Contains("To: cliente@example.com") AndAlso t.Contains("application/pdf") AndAlso t.Contains("JVBERi0")), String.Join(" | ", d.Mensagens))
            frm.Close()
        End Using
    End Sub

    <Fact>
    Public Sub EmitirSemLinhasOuSemClienteERecusado()
        Using d As New Dialogos()
            Dim frm = AbreDocumentos("ButtonItem30")
            Clica(frm, "BindingNavigatorAddNewItem")
            ' No customer: the lines tab is refused and the document stays unsaved.
            Ctl(Of TabControl)(frm, "TabControl1").SelectedIndex = 1
            Espera()
            ' The tab index falling back to 0 is the proof that the lines tab was refused.
            Assert.Equal(0, Ctl(Of TabControl)(frm, "TabControl1").SelectedIndex)
            Clica(frm, "ToolStripButton3")
            ' A customer but no lines (no VAT and no exemption reason): issuing is refused with the
            ' program's message.
            Dim id As Long = NovoDocumento(frm, NovoClienteDoc())
            Emite(frm, id)
            ' The Emitir flag must stay false in the database, and the refusal message must have
            ' been seen.
            Assert.False(CBool(Valor("SELECT Emitir FROM DOCUMENTO_CB WHERE Codigo_Auto = @p0", id)))
            Assert.True(d.Viu("Tem de preencher"), String.Join(" | ", d.Mensagens))
            frm.Close()
        End Using
    End Sub

    ''' <summary>
    ''' A menu item that Principal answers with a child window (AddChildFormArgs): Principal is not
    ''' shown in tests, so its hidden child is closed and the same window is opened on its own.
    ''' </summary>
    Friend Shared Function AbreFilho(Of T As Form)(ByVal criar As Func(Of T)) As T
        ' Every MDI child of Principal of type T is disposed, so the window the menu item created
        ' never stays beside the one this method builds.
        For Each f As Form In Principal.MdiChildren
            If TypeOf f Is T Then f.Dispose()
        Next
        ' The factory builds the window with whatever constructor arguments the test needs, for
        ' example the export mode and the document code for Tree_Export_Doc.
        Dim frm As T = criar()
        Abre(frm)
        Return frm
    End Function

    ''' <summary>Exports the selected document to an invoice (menu Factura, then OK in Tree_Export_Doc with its first document chosen).</summary>
    Private Shared Sub ExportaParaFatura(ByVal frm As Global.Brirobex.Documentos, ByVal codigo As String)
        Ctl(Of ToolStripMenuItem)(frm, "FacturaToolStripMenuItem").PerformClick()
        ExportaPrimeiro(codigo)
    End Sub

    ''' <summary>OK in Tree_Export_Doc, opened on the document after an export menu, with its first document chosen.</summary>
    Private Shared Sub ExportaPrimeiro(ByVal codigo As String)
        ' The export window is built on the selected document's code in EXPORTA mode, the same
        ' window that the menu item opens under Principal.
        Dim exp = AbreFilho(Function() New Global.Brirobex.Tree_Export_Doc("EXPORTA", codigo))
        ' Items(0) throws when the list is empty, so an export with no candidate document fails
        ' here.
        Ctl(Of ListView)(exp, "TreeListView").Items(0).Selected = True
        Ctl(Of Button)(exp, "btnOK").PerformClick()
        ' The 500 ms wait lets the export run and its message be answered before the window is
        ' closed.
        Espera(500)
        exp.Close()
    End Sub

    <Fact>
    Public Sub OrcamentoConvertidoEmFatura()
        Using d As New Dialogos()
            Dim cliente As String = NovoClienteDoc()
            Dim frm = AbreDocumentos("ButtonItem28")
            ' 3 × 10 at 23%: 30 net, 6.9 VAT, 36.9 in total. These are the totals the new invoice
            ' must carry.
            Dim id As Long = NovoDocumento(frm, cliente, New Object() {NovoProduto(), 3, "10", "0", "23"})
            Dim orcamento As String = Emite(frm, id)
            Seleciona(frm, id)
            ExportaParaFatura(frm, orcamento)
            ' 12 is the quote type (ButtonItem28) and 1 the invoice type (ButtonItem30), as the
            ' lblTipoDoc assertions elsewhere in this class show.
            Assert.Equal(12, Principal.TpDocOrigem)
            Assert.Equal(1, Principal.TpDocDestino)
            Assert.True(d.Viu("exportado com sucesso"), String.Join(" | ", d.Mensagens))
            ' The customer is new to this test, so exactly one invoice row for it proves that the
            ' export made a single invoice.
            Dim fatura = Linhas("SELECT Codigo_Auto, Cod_Cliente, ValorTotal, ValorIva, GrandTotal FROM DOCUMENTO_CB WHERE Tipo_Doc = 1 AND Cod_Cliente = @p0", cliente)
            Assert.Equal(1, fatura.Rows.Count)
            Assert.Equal(3D, CDec(Valor("SELECT SUM(Quantidade) FROM DOCUMENTO_LN WHERE Codigo = @p0", fatura.Rows(0)("Codigo_Auto"))))
            ' The new invoice carries the totals of its lines.
            Assert.Equal({30D, 6.9D, 36.9D}, {CDec(fatura.Rows(0)("ValorTotal")), CDec(fatura.Rows(0)("ValorIva")), CDec(fatura.Rows(0)("GrandTotal"))})
            frm.Close()

            ' Opened from the invoices' list (a window of the main one, as the program shows it),
            ' edited and saved: its lines keep their order and no error is shown.
            Using janela As New DevComponents.DotNetBar.Office2007RibbonForm With {.IsMdiContainer = True}
                janela.Show()
                Ctl(Of Object)(Principal, "ButtonItem30").RaiseClick()
                Principal.ChildDocumentos.Dispose()
                Dim faturas As New Global.Brirobex.Documentos With {.MdiParent = janela}
                Abre(faturas)
                Seleciona(faturas, CLng(fatura.Rows(0)("Codigo_Auto")))
                Dim grelha = Ctl(Of DataGridView)(faturas, "DOCUMENTO_CBDataGridView")
                ' The grid's protected OnCellDoubleClick is called by reflection with the current
                ' cell, which raises the same CellDoubleClick a user's double click would.
                grelha.GetType().GetMethod("OnCellDoubleClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(grelha, New Object() {New DataGridViewCellEventArgs(grelha.CurrentCell.ColumnIndex, grelha.CurrentCell.RowIndex)})
                Espera(300)
                ' Earlier messages are cleared, so the "Erro" check below sees only what the edit
                ' and save showed.
                d.Mensagens.Clear()
                Clica(faturas, "ToolStripButton1")
                Clica(faturas, "DOCUMENTO_CBBindingNavigatorSaveItem")
                Espera(500)
                Assert.False(d.Viu("Erro"), String.Join(" | ", d.Mensagens))
                ' The invoice has a single line, and its Linha must still be 1 after the edit and
                ' save.
                Assert.Equal(1, CInt(Valor("SELECT Linha FROM DOCUMENTO_LN WHERE Codigo = @p0", fatura.Rows(0)("Codigo_Auto"))))
                faturas.Close()
            End Using
        End Using
    End Sub

    ''' <summary>Answers the unlock code dialog, once, with the code of the seed ("desbloquear").</summary>
    Private Shared Function CodigoDesbloquear(ByVal f As Form) As Boolean
        ' The Tag marks a dialog as already answered. The first call sets it, and any later call
        ' for the same form returns False.
        If f.Tag IsNot Nothing OrElse Not TypeOf f Is Global.Brirobex.Desbloqueia Then Return False
        f.Tag = "visto"
        Ctl(Of TextBox)(f, "TextBox1").Text = "desbloquear"
        ' The button is clicked through BeginInvoke, so it runs after the dialog has finished
        ' showing and not while it is still being shown.
        f.BeginInvoke(New Action(Sub() Ctl(Of Button)(f, "Button1").PerformClick()))
        Return True
    End Function

    <Fact>
    Public Sub OrcamentoComReexportacaoPermitidaEConvertidoOutraVez()
        Using d As New Dialogos()
            d.Outros = AddressOf CodigoDesbloquear
            Dim cliente As String = NovoClienteDoc()
            Dim frm = AbreDocumentos("ButtonItem28")
            Dim id As Long = NovoDocumento(frm, cliente, New Object() {NovoProduto(), 2, "10", "0", "23"})
            Dim orcamento As String = Emite(frm, id)
            Seleciona(frm, id)
            ExportaParaFatura(frm, orcamento)
            ' The quote is selected again after each export, because the export may change the
            ' list's current row.
            Seleciona(frm, id)
            Ctl(Of ToolStripMenuItem)(frm, "PermitirReexportarToolStripMenuItem").PerformClick()
            Espera(300)
            Assert.True(d.Viu("Documento actualizado com sucesso"), String.Join(" | ", d.Mensagens))
            Seleciona(frm, id)
            ExportaParaFatura(frm, orcamento)
            ' Two invoices for this customer prove that the second export went through after the
            ' re-export was allowed.
            Assert.True(2 = CInt(Valor("SELECT COUNT(*) FROM DOCUMENTO_CB WHERE Tipo_Doc = 1 AND Cod_Cliente = @p0", cliente)), String.Join(" | ", d.Mensagens))
            frm.Close()
        End Using
    End Sub

    ''' <summary>A non-conformity (type 25) allowed to be re-exported: it and its line end marked with its code in Cod_NC.</summary>
    <Fact>
    Public Sub NaoConformidadeComReexportacaoPermitidaFicaMarcada()
        ' A supplier code of nine characters made from "8", in the same way as the customers'
        ' codes.
        Dim fornecedor As String = NovoCodigo("8").Substring(0, 9)
        Exec("INSERT INTO FORNECEDORES (Nome, Codigo_Manual, NIF, Morada, Localidade, Cod_Postal, Cidade, Pais, Email) VALUES (@p0, @p1, '123456789', 'Rua Dois', 'Porto', '4000-001', 'Porto', 'Portugal', 'fornecedor@example.com')", "Fornecedor " & fornecedor, fornecedor)
        Using d As New Dialogos()
            d.Outros = AddressOf CodigoDesbloquear
            Dim frm = AbreDocumentos("ButtonItem60")
            Assert.Equal("25", Ctl(Of Label)(frm, "lblTipoDoc").Text)
            Dim id As Long = NovoDocumento(frm, fornecedor, New Object() {NovoProduto(), 1, "10", "0", "23"})
            ' Saving a type 25 document already fills Cod_NC on its one line, before re-export is
            ' allowed.
            Assert.Equal(1, CInt(Valor("SELECT COUNT(*) FROM DOCUMENTO_LN WHERE Codigo = @p0 AND Cod_NC IS NOT NULL", id)))
            Seleciona(frm, id)
            Ctl(Of ToolStripMenuItem)(frm, "PermitirReexportarToolStripMenuItem").PerformClick()
            Espera(300)
            Assert.True(d.Viu("Documento actualizado com sucesso"), String.Join(" | ", d.Mensagens))
            Dim codigo As String = CStr(Valor("SELECT Codigo FROM DOCUMENTO_CB WHERE Codigo_Auto = @p0", id))
            ' Convert.ToString turns a NULL or missing value into an empty string, so an unmarked
            ' header fails the equality instead of throwing.
            Assert.Equal(codigo, Convert.ToString(Valor("SELECT Cod_NC FROM DOCUMENTO_CB WHERE Codigo_Auto = @p0 AND Export_NC = 1", id)))
            ' MAX over the lines marked Export_NC gives NULL when none is marked, which again
            ' fails the equality with the code.
            Assert.Equal(codigo, Convert.ToString(Valor("SELECT MAX(Cod_NC) FROM DOCUMENTO_LN WHERE Codigo = @p0 AND Export_NC = 1", id)))
            frm.Close()
        End Using
    End Sub

    ''' <summary>A customer withholding (type 15, which has no export marks) allowed to be re-exported: nothing is updated, so no success is shown.</summary>
    <Fact>
    Public Sub RetencaoComReexportacaoPermitidaNaoDizQueActualizou()
        Using d As New Dialogos()
            d.Outros = AddressOf CodigoDesbloquear
            Dim frm = AbreDocumentos("ButtonItem10")
            Assert.Equal("15", Ctl(Of Label)(frm, "lblTipoDoc").Text)
            Dim id As Long = NovoDocumento(frm, NovoClienteDoc(), New Object() {NovoProduto(), 1, "10", "0", "23"})
            Seleciona(frm, id)
            Ctl(Of ToolStripMenuItem)(frm, "PermitirReexportarToolStripMenuItem").PerformClick()
            Espera(300)
            ' For type 15 the success message must not appear at all. Dialogos' record of messages
            ' is checked for its absence.
            Assert.False(d.Viu("Documento actualizado com sucesso"), String.Join(" | ", d.Mensagens))
            frm.Close()
        End Using
    End Sub

    ''' <summary>
    ''' The audit of today's documents (Principal's BtnAuditarDocs): the total (TxtTotalValid,
    ''' TxtTotalInvalid or TxtTotalUnknown) that grew with the document's row; Nothing when not audited.
    ''' </summary>
    Friend Shared Function Auditoria(ByVal codigo As String) As String
        ' A TextChanged handler is added to each of the three totals. When a total changes to
        ' something other than "0" while the grid's last row is this document, that total's name
        ' is recorded.
        Ctl(Of Object)(Principal, "BtnAuditarDocs").RaiseClick()
        Dim frm = AbreFilho(Function() New Global.Brirobex.FrmAuditarDocs())
        Dim estado As String = Nothing
        ' VB gives each pass of For Each its own variable, so each handler reads its own total's
        ' text and name.
        For Each total In {frm.TxtTotalValid, frm.TxtTotalInvalid, frm.TxtTotalUnknown}
            AddHandler total.TextChanged, Sub()
                                              Dim grelha = frm.DgvDocFinalCb
                                              ' The check relies on the document's row being the
                                              ' last one in the grid when its total grows. A later
                                              ' row leaves estado unchanged.
                                              If total.Text <> "0" AndAlso CStr(grelha.Rows(grelha.Rows.Count - 1).Cells("DgvDocFinalCbCode").Value) = codigo Then estado = total.Name
                                          End Sub
        Next
        ' Both ends of the filter are today, so only documents issued by today's tests are
        ' audited.
        frm.DtpFilterDateBegin.Value = Date.Today
        frm.DtpFilterDateEnd.Value = Date.Today
        frm.BtnFilter.PerformClick()
        Espera()
        frm.Close()
        ' estado stays Nothing when no total changed while this document was the grid's last row.
        Return estado
    End Function

    <Fact>
    Public Sub FaturaEmitidaSemAlteracoesContinuaValidaNaAuditoriaDepoisDoSaft()
        Using d As New Dialogos()
            Dim frm = AbreDocumentos("ButtonItem30")
            Dim fatura As String = Emite(frm, NovoDocumento(frm, NovoClienteDoc(), New Object() {NovoProduto(), 1, "50", "0", "23"}))
            frm.Close()
            ' A file name unique to this run in the temp folder, deleted at the end of the test.
            Dim ficheiro As String = Path.Combine(Path.GetTempPath(), NovoCodigo("saft") & ".xml")
            ' Every other form shown is passed to ResumosTests.AceitaFicheiro with this path,
            ' which answers the save dialog of the SAF-T export.
            d.Outros = Function(f) Global.Brirobex.Tests.ResumosTests.AceitaFicheiro(f, ficheiro)
            Ctl(Of Object)(Principal, "ButtonItem38").RaiseClick()
            Dim saft = AbreFilho(Function() New Global.Brirobex.frmSaft(Ligacao))
            Ctl(Of DateTimePicker)(saft, "DtpInicio").Value = Date.Today
            Ctl(Of DateTimePicker)(saft, "DtpFinal").Value = Date.Today
            Ctl(Of Button)(saft, "Button1").PerformClick()
            Espera()
            saft.Close()
            Assert.True(d.Viu("Ficheiro SAF-T criado com sucesso!"), String.Join(" | ", d.Mensagens))
            ' An invoice issued and then exported to SAF-T without changes must still count among
            ' the valid documents.
            Assert.Equal("TxtTotalValid", Auditoria(fatura))
            File.Delete(ficheiro)
        End Using
    End Sub

    ''' <summary>Answers the delete code dialog with the code of the seed (DELETEPASS: "apagar").</summary>
    Private Shared Function CodigoApagar(ByVal f As Form) As Boolean
        ' No Tag check here, so the delete code dialog is answered every time it appears. The
        ' button is clicked at once, not through BeginInvoke.
        If TypeOf f Is Global.Brirobex.Delete_Pass Then
            Ctl(Of TextBox)(f, "TextBox1").Text = "apagar"
            Ctl(Of Button)(f, "Button2").PerformClick()
            Return True
        End If
        Return False
    End Function

    <Fact>
    Public Sub RascunhoApagadoEFaturaEmitidaAnulada()
        Using d As New Dialogos()
            ' The confirmation is answered Yes, and the delete code dialog is answered by
            ' CodigoApagar.
            d.Responde("Tem a certeza", DialogResult.Yes)
            d.Outros = AddressOf CodigoApagar
            Dim frm = AbreDocumentos("ButtonItem30")
            Dim rascunho As Long = NovoDocumento(frm, NovoClienteDoc(), New Object() {NovoProduto(), 1, "10", "0", "23"})
            Clica(frm, "ToolStripButton3")
            Seleciona(frm, rascunho)
            Clica(frm, "btnDeleteFactura")
            ' The unissued draft is deleted outright, so its header row must be gone.
            Assert.True(0 = CInt(Valor("SELECT COUNT(*) FROM DOCUMENTO_CB WHERE Codigo_Auto = @p0", rascunho)), String.Join(" | ", d.Mensagens))
            frm = AbreDocumentos("ButtonItem30")
            Dim emitida As Long = NovoDocumento(frm, NovoClienteDoc(), New Object() {NovoProduto(), 1, "10", "0", "23"})
            Dim fatura As String = Emite(frm, emitida)
            Seleciona(frm, emitida)
            Clica(frm, "btnDeleteFactura")
            Espera(500)
            ' The issued invoice is not removed: it stays in the table with InvoiceStatus "A".
            Assert.True("A" = CStr(Valor("SELECT InvoiceStatus FROM DOCUMENTO_CB WHERE Codigo_Auto = @p0", emitida)), String.Join(" | ", d.Mensagens))
            ' Cancelling through the program keeps the invoice valid in the audit.
            Assert.Equal("TxtTotalValid", Auditoria(fatura))
            frm.Close()
        End Using
    End Sub

    ''' <summary>
    ''' A production order (type 3) marked ready whose stock exit note (NSS) cannot be cancelled: the
    ''' entry line it took stock from shows less out (1) than the exit (3). The order stays, and so does the note.
    ''' </summary>
    <Fact>
    Public Sub OrdemComSaidaDeStockQueNaoSePodeAnularFica()
        Using d As New Dialogos()
            d.Responde("Tem a certeza", DialogResult.Yes)
            d.Outros = AddressOf CodigoApagar
            Dim produto As String = NovoProduto()
            Dim frm = AbreDocumentos("ButtonItem29")
            ' A production order of 3 units. Its code is read back from the database for the stock
            ' note built next.
            Dim id As Long = NovoDocumento(frm, NovoClienteDoc(), New Object() {produto, 3, "10", "0", "23"})
            Dim codigo As String = CStr(Valor("SELECT Codigo FROM DOCUMENTO_CB WHERE Codigo_Auto = @p0", id))
            ' The order is marked ready by SQL, so the delete path sees a ready order.
            Exec("UPDATE DOCUMENTO_CB SET Pronto = 1 WHERE Codigo_Auto = @p0", id)
            ' An entry note of type 37 (NES). SCOPE_IDENTITY returns the new header's ID, cast to
            ' BIGINT so that CLng reads it.
            Dim nes As Long = CLng(Valor("INSERT INTO StockHeader (Code, DocDate, DocTypeID, DocTypeCode, Lines, IsActive, IsDeleted, IsArchived) VALUES (@p0, GETDATE(), 37, 'NES', 1, 1, 0, 0); SELECT CAST(SCOPE_IDENTITY() AS BIGINT)", NovoCodigo("NES T")))
            ' Its entry line takes 10 in, has 1 out, and keeps 9 (10 − 1) in stock.
            Dim entrada As Long = CLng(Valor("INSERT INTO StockBody (Code, StockHeaderID, StockHeaderCode, Type, ProductCode, StockDate, IQuantity, OQuantity, Quantity, IsActive, IsDeleted, IsArchived) " &
                                             "SELECT @p0, ID, Code, 'I', @p1, GETDATE(), 10, 1, 9, 1, 0, 0 FROM StockHeader WHERE ID = @p2; SELECT CAST(SCOPE_IDENTITY() AS BIGINT)", NovoCodigo("E"), produto, nes))
            ' An exit note of type 38 (NSS) that points at the order through FromDocID and
            ' FromDocCode.
            Dim nss As Long = CLng(Valor("INSERT INTO StockHeader (Code, DocDate, DocTypeID, DocTypeCode, FromDocID, FromDocCode, Lines, IsActive, IsDeleted, IsArchived) VALUES (@p0, GETDATE(), 38, 'NSS', @p1, @p2, 1, 1, 0, 0); SELECT CAST(SCOPE_IDENTITY() AS BIGINT)", NovoCodigo("NSS T"), id, codigo))
            ' The exit line takes 3 out of the entry line through IID. That is more than the
            ' entry's 1 out, which is why the note cannot be cancelled.
            Exec("INSERT INTO StockBody (Code, StockHeaderID, StockHeaderCode, Type, IID, ProductCode, StockDate, IQuantity, OQuantity, Quantity, IsActive, IsDeleted, IsArchived) " &
                 "SELECT @p0, ID, Code, 'O', @p1, @p2, GETDATE(), 0, 3, 0, 1, 0, 0 FROM StockHeader WHERE ID = @p3", NovoCodigo("S"), entrada, produto, nss)
            Seleciona(frm, id)
            ' The ChkPronto box must show the ready mark set by SQL before the delete is tried.
            Assert.True(Ctl(Of CheckBox)(frm, "ChkPronto").Checked)
            Clica(frm, "btnDeleteFactura")
            Espera(500)
            ' ISNULL turns a NULL status into an empty string, so CStr does not fail on DBNull.
            ' Any status but "A" passes.
            Assert.True("A" <> CStr(Valor("SELECT ISNULL(InvoiceStatus, '') FROM DOCUMENTO_CB WHERE Codigo_Auto = @p0", id)), String.Join(" | ", d.Mensagens))
            ' The exit note must still be active after the failed delete.
            Assert.True(CBool(Valor("SELECT IsActive FROM StockHeader WHERE ID = @p0", nss)))
            frm.Close()
        End Using
    End Sub

    ''' <summary>The invoice of a quote, cancelled: only its own code leaves the quote's list of invoices.</summary>
    <Fact>
    Public Sub FaturaDeOrcamentoAnuladaSaiSoElaDaListaDoOrcamento()
        Using d As New Dialogos()
            d.Responde("Tem a certeza", DialogResult.Yes)
            d.Outros = AddressOf CodigoApagar
            Dim cliente As String = NovoClienteDoc()
            Dim frm = AbreDocumentos("ButtonItem28")
            Dim id As Long = NovoDocumento(frm, cliente, New Object() {NovoProduto(), 1, "10", "0", "23"})
            Dim orcamento As String = Emite(frm, id)
            Seleciona(frm, id)
            ExportaParaFatura(frm, orcamento)
            ' The customer is new, so this single invoice is the one the export just made.
            Dim faturaId As Long = CLng(Valor("SELECT Codigo_Auto FROM DOCUMENTO_CB WHERE Tipo_Doc = 1 AND Cod_Cliente = @p0", cliente))
            frm = AbreDocumentos("ButtonItem30")
            Seleciona(frm, faturaId)
            ' ToolStripButton1 is the button pressed before changing a saved document elsewhere in
            ' these tests. Here it comes before the invoice is issued.
            Clica(frm, "ToolStripButton1")
            Dim fatura As String = Emite(frm, faturaId)
            ' The quote also lists a later invoice whose code begins with this one's.
            Exec("UPDATE DOCUMENTO_CB SET CodFT = CodFT + ', ' + @p1 WHERE Codigo_Auto = @p0", id, fatura & "0")
            Seleciona(frm, faturaId)
            Clica(frm, "btnDeleteFactura")
            Espera(500)
            Assert.True("A" = CStr(Valor("SELECT InvoiceStatus FROM DOCUMENTO_CB WHERE Codigo_Auto = @p0", faturaId)), String.Join(" | ", d.Mensagens))
            ' After the cancellation only the longer code remains, so the removal matched the
            ' whole code and not its prefix.
            Assert.Equal(fatura & "0", CStr(Valor("SELECT CodFT FROM DOCUMENTO_CB WHERE Codigo_Auto = @p0", id)))
            frm.Close()
        End Using
    End Sub

    ''' <summary>The advance credit note (34) of an advance invoice (33), issued and cancelled: the advance invoice and its line are free to be credited again.</summary>
    <Fact>
    Public Sub NotaDeCreditoDeAdiantamentoAnuladaLibertaAFaturaDeAdiantamento()
        Using d As New Dialogos()
            ' Responde returns the Dialogos, so two answers can be chained: Yes to the
            ' confirmation and Yes to the stock question.
            d.Responde("Tem a certeza", DialogResult.Yes).Responde("não existem entradas para stock", DialogResult.Yes)
            d.Outros = Function(f As Form)
                           ' The credit note stock form is submitted once (the Tag marks it). Any
                           ' other form goes to CodigoApagar.
                           If TypeOf f Is Global.Brirobex.FrmCreditNoteStock AndAlso f.Tag Is Nothing Then
                               f.Tag = "visto"
                               f.BeginInvoke(New Action(Sub() Ctl(Of Button)(f, "BtnSubmit").PerformClick()))
                               Return True
                           End If
                           Return CodigoApagar(f)
                       End Function
            Dim cliente As String = NovoClienteDoc()
            Dim frm = AbreDocumentos("ButtonItem40")
            Dim id As Long = NovoDocumento(frm, cliente, New Object() {NovoProduto(), 1, "10", "0", "23"})
            Dim adiantamento As String = Emite(frm, id)
            Seleciona(frm, id)
            Ctl(Of ToolStripMenuItem)(frm, "NotasDeCréditoToolStripMenuItem").PerformClick()
            ' 34 is the advance credit note type, set as the export's destination by the credit
            ' note menu item.
            Assert.Equal(34, Principal.TpDocDestino)
            ExportaPrimeiro(adiantamento)
            frm.Close()
            Assert.True(d.Viu("exportado com sucesso"), String.Join(" | ", d.Mensagens))
            Dim nota As Long = CLng(Valor("SELECT MAX(Codigo_Auto) FROM DOCUMENTO_CB WHERE Tipo_Doc = 34 AND Cod_Cliente = @p0", cliente))
            ' After the export, the advance invoice's line carries Export_NTC.
            Assert.True(1 = CInt(Valor("SELECT COUNT(*) FROM DOCUMENTO_LN WHERE Codigo = @p0 AND Export_NTC = 1", id)))
            frm = AbreDocumentos("ButtonItem96")
            Seleciona(frm, nota)
            ' The credit note is changed and issued before the cancellation, since the test needs
            ' an issued note.
            Clica(frm, "ToolStripButton1")
            Ctl(Of CheckBox)(frm, "Mesmo_DestinoCheckBox").Checked = True
            Emite(frm, nota)
            Seleciona(frm, nota)
            Clica(frm, "btnDeleteFactura")
            Espera(500)
            Assert.True("A" = CStr(Valor("SELECT InvoiceStatus FROM DOCUMENTO_CB WHERE Codigo_Auto = @p0", nota)), String.Join(" | ", d.Mensagens))
            ' The cancellation must clear both marks on the advance invoice's lines and header, so
            ' they can be credited again.
            Assert.True(0 = CInt(Valor("SELECT COUNT(*) FROM DOCUMENTO_LN WHERE Codigo = @p0 AND (Export_NTC = 1 OR CodNTC IS NOT NULL)", id)))
            Assert.True(0 = CInt(Valor("SELECT COUNT(*) FROM DOCUMENTO_CB WHERE Codigo_Auto = @p0 AND (Export_NTC = 1 OR CodNTC IS NOT NULL)", id)))
            frm.Close()
        End Using
    End Sub

    <Fact>
    Public Sub RastreioMostraAOrigemEODestino()
        Using d As New Dialogos()
            Dim frm = AbreDocumentos("ButtonItem30")
            Dim id As Long = NovoDocumento(frm, NovoClienteDoc(), New Object() {NovoProduto(), 1, "10", "0", "23"})
            Emite(frm, id)
            Seleciona(frm, id)
            Ctl(Of ToolStripMenuItem)(frm, "RastrearV2ToolStripMenuItem").PerformClick()
            ' The trace window is built on the document's Codigo_Auto, and the one Principal
            ' opened is disposed by AbreFilho.
            Dim rastreio = AbreFilho(Function() New Global.Brirobex.FrmTraceDocumentosV2(id))
            Espera(500)
            ' Any item in the tracking list passes. The test does not check which documents are
            ' listed.
            Assert.True(Ctl(Of ListView)(rastreio, "TlvTracking").Items.Count > 0, String.Join(" | ", d.Mensagens))
            rastreio.Close()
            frm.Close()
        End Using
    End Sub

    <Fact>
    Public Sub LinhaDuplicadaSubdivididaEDesmultiplicada()
        Using d As New Dialogos()
            d.Responde("Deseja duplicar", DialogResult.Yes).Responde("Deseja desmultiplicar", DialogResult.Yes)
            Dim frm = AbreDocumentos("ButtonItem30")
            ' One line of 4 × 10. The duplication, split and un-multiplication below must keep the
            ' quantity sum at 8 once duplicated.
            Dim id As Long = NovoDocumento(frm, NovoClienteDoc(), New Object() {NovoProduto(), 4, "10", "0", "23"})
            Dim arvore = Ctl(Of TreeView)(frm, "AdvTree1")
            ' Node 0 is the only line, and the menu items act on the tree's selected line.
            arvore.SelectedNode = arvore.Nodes(0)
            Espera(200)
            Ctl(Of ToolStripMenuItem)(frm, "DuplicarLinhaToolStripMenuItem").PerformClick()
            Espera(300)
            ' Duplicating makes two lines of 4: 2 lines and 8 in all.
            Assert.Equal(2, CInt(Valor("SELECT COUNT(*) FROM DOCUMENTO_LN WHERE Codigo = @p0", id)))
            Assert.Equal(8D, CDec(Valor("SELECT SUM(Quantidade) FROM DOCUMENTO_LN WHERE Codigo = @p0", id)))
            ' Split 1 off the first line (the InputBox's default): 3 + 1.
            arvore.SelectedNode = arvore.Nodes(0)
            Espera(200)
            Ctl(Of ToolStripMenuItem)(frm, "SubDividirLinhaToolStripMenuItem").PerformClick()
            Espera(300)
            ' Splitting 1 off a line of 4 gives 3 + 1: three lines whose quantities still add up
            ' to 8.
            Assert.Equal(3, CInt(Valor("SELECT COUNT(*) FROM DOCUMENTO_LN WHERE Codigo = @p0", id)))
            Assert.Equal(8D, CDec(Valor("SELECT SUM(Quantidade) FROM DOCUMENTO_LN WHERE Codigo = @p0", id)))
            ' Un-multiply the line of 3 into 3 lines of 1 (its quantity is the tree's third cell).
            arvore.SelectedNode = arvore.Nodes.Cast(Of Object)().First(Function(n) Val(CStr(n.Cells(2).Text).Replace(",", ".")) = 3)
            Espera(200)
            Ctl(Of ToolStripMenuItem)(frm, "DesmultiplicarLinhaToolStripMenuItem").PerformClick()
            Espera(300)
            ' The line of 3 becomes three lines of 1: 5 lines, still 8 in all, and 8 × 10 = 80 in
            ' price.
            Assert.Equal(5, CInt(Valor("SELECT COUNT(*) FROM DOCUMENTO_LN WHERE Codigo = @p0", id)))
            Assert.Equal(8D, CDec(Valor("SELECT SUM(Quantidade) FROM DOCUMENTO_LN WHERE Codigo = @p0", id)))
            Assert.Equal(80D, CDec(Valor("SELECT SUM(Preco_Total) FROM DOCUMENTO_LN WHERE Codigo = @p0", id)))
            frm.Close()
        End Using
    End Sub

    ''' <summary>Attaches a file to the selected document as the user does: dropped on the attach window, saved.</summary>
    Friend Shared Sub Anexa(ByVal frm As Global.Brirobex.Documentos, ByVal d As Dialogos, ByVal ficheiro As String)
        d.Outros = Function(f As Form)
                       ' Any Imagens_Doc form is claimed, but only the first gets the drop and the
                       ' save (the Tag marks it).
                       If TypeOf f Is Global.Brirobex.Imagens_Doc Then
                           If f.Tag Is Nothing Then
                               f.Tag = "visto"
                               ' The user drops the file on the window and saves it (after this tick,
                               ' so the message boxes it shows are answered).
                               f.BeginInvoke(New Action(Sub()
                                                            ' A file drop event with the one path, as a user's
                                                            ' drag would give, passed to the form's private
                                                            ' Form1_DragDrop handler by reflection.
                                                            Dim largar As New DragEventArgs(New DataObject(DataFormats.FileDrop, New String() {ficheiro}), 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy)
                                                            f.GetType().GetMethod("Form1_DragDrop", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f, New Object() {f, largar})
                                                            Ctl(Of Button)(f, "Button2").PerformClick()
                                                            f.Close()
                                                        End Sub))
                           End If
                           ' True is returned even for an attach window already handled, so
                           ' Dialogos does not treat a second one as unexpected.
                           Return True
                       End If
                       Return False
                   End Function
        Ctl(Of ToolStripMenuItem)(frm, "AnexarImagemAoDocumentoToolStripMenuItem").PerformClick()
        Espera(300)
    End Sub

    <Fact>
    Public Sub AnexoGuardadoNoDocumento()
        Dim ficheiro As String = Path.Combine(Path.GetTempPath(), "anexo_documento.png")
        ' A 4 × 4 PNG written to the temp folder is the file attached.
        Using b As New Bitmap(4, 4)
            b.Save(ficheiro, System.Drawing.Imaging.ImageFormat.Png)
        End Using
        Using d As New Dialogos()
            Dim frm = AbreDocumentos("ButtonItem30")
            Dim id As Long = NovoDocumento(frm, NovoClienteDoc(), New Object() {NovoProduto(), 1, "10", "0", "23"})
            Clica(frm, "ToolStripButton3")
            Seleciona(frm, id)
            Anexa(frm, d, ficheiro)
            ' Exactly one image row must point at the document after the save.
            Assert.Equal(1, CInt(Valor("SELECT COUNT(*) FROM IMAGENS_DOCUMENTO WHERE Id_Documento = @p0", id)))
            frm.Close()
        End Using
    End Sub

    ''' <summary>
    ''' A document issued before 2019 keeps its attachments in the archive database: its attachments
    ''' window lists them from there, and the image deleted there is gone from there.
    ''' </summary>
    <Fact>
    Public Sub AnexoDeDocumentoArquivadoApagado()
        Dim id As Long = NovaFatura(NovoClienteDoc(), 10D)
        ' The issue date is moved into 2018, so the attachments window looks for this document's
        ' images in the archive database.
        Exec("UPDATE DOCUMENTO_CB SET DataEmissao = '2018-05-10' WHERE Codigo_Auto = @p0", id)
        ' The archive connection is the main one with the database name changed. Pooling is turned
        ' off, so each connection really closes when disposed.
        Dim arquivo As String = Ligacao.Replace("NewIndustry", "NewIndustryImages2018") & ";Pooling=false"
        Using b As New Bitmap(4, 4), ms As New MemoryStream(), cn As New SqlConnection(arquivo),
              cmd As New SqlCommand("INSERT INTO IMAGENS_DOCUMENTO2018 (Id_Documento, Imagem, Ficheiro, FileType) VALUES (@p0, @p1, 'arquivado.png', '.png')", cn)
            b.Save(ms, System.Drawing.Imaging.ImageFormat.Png)
            cmd.Parameters.AddWithValue("@p0", id)
            ' The PNG bytes go in as a binary parameter. The row names the file 'arquivado.png',
            ' the name the grid must show.
            cmd.Parameters.AddWithValue("@p1", ms.ToArray())
            cn.Open()
            cmd.ExecuteNonQuery()
        End Using
        Using d As New Dialogos(), anexos = Apoio.AbreFilho(New Global.Brirobex.Imagens_Doc("Consulta", CStr(id)))
            d.Responde("Deseja apagar a imagem seleccionada?", DialogResult.Yes)
            Dim imagens = Ctl(Of DataGridView)(anexos, "DataGridView1")
            ' The first row's first cell must be the archived file's name, which proves that the
            ' window read the archive.
            Assert.Equal("arquivado.png", CStr(imagens.Rows(0).Cells(0).Value))
            Clica(anexos, "ToolStripButton2")
            Espera()
            Assert.Equal(0, imagens.RowCount)
            ' The confirmation must be the only message shown: no error while deleting in the
            ' archive.
            Assert.Equal({"Deseja apagar a imagem seleccionada?"}, d.Mensagens.ToArray())
        End Using
        Using cn As New SqlConnection(arquivo), cmd As New SqlCommand("SELECT COUNT(*) FROM IMAGENS_DOCUMENTO2018 WHERE Id_Documento = @p0", cn)
            cmd.Parameters.AddWithValue("@p0", id)
            cn.Open()
            ' The row must be gone from the archive table itself, not only from the grid.
            Assert.Equal(0, CInt(cmd.ExecuteScalar()))
        End Using
    End Sub

    <Fact>
    Public Sub GuiaDeTransporteComunicadaAAT()
        ' The company's AT access as Configuracoes keeps it (the AT stand-in's sub-user and certificate).
        Exec("UPDATE CONFIGURACOES SET CGuiasWBS = 1, SubUserAT = '999999990/1', SubUserATpwd = 'brirobex-at', PWDCertPFX = 'brirobex'")
        ' The company's tax number is set to the number the AT sub-user begins with.
        Exec("UPDATE EMPRESA SET TaxRegistrationNumber = '999999990'")
        Dim guia As String = Nothing
        Using d As New Dialogos()
            d.Responde("hora de carga", DialogResult.Yes)
            d.Outros = Function(f As Form)
                           ' The AT guides window is handled once. The test selects only the
                           ' guide's row and presses Comunicar.
                           If TypeOf f Is Global.Brirobex.GuiasAT_wbs AndAlso f.Tag Is Nothing Then
                               f.Tag = "visto"
                               f.BeginInvoke(New Action(Sub()
                                                            Dim g = Ctl(Of DataGridView)(f, "DataGridView1")
                                                            g.ClearSelection()
                                                            For Each r As DataGridViewRow In g.Rows
                                                                ' The lambda reads guia when it runs, after Emite
                                                                ' has set it further down. The closure sees the
                                                                ' variable, not its value when the lambda was built.
                                                                r.Selected = CStr(r.Cells("Codigo").Value) = guia
                                                            Next
                                                            Ctl(Of ToolStripItem)(f, "BtnComunicar").PerformClick()
                                                            f.Close()
                                                        End Sub))
                               Return True
                           End If
                           Return False
                       End Function
            Dim frm = AbreDocumentos("ButtonItem31")
            ' ButtonItem31 opens type 8, the transport guide, whose code starts "GT A/".
            Assert.Equal("8", Ctl(Of Label)(frm, "lblTipoDoc").Text)
            Dim id As Long = NovoDocumento(frm, NovoClienteDoc(), New Object() {NovoProduto(), 2, "10", "0", "23"})
            guia = Emite(frm, id)
            Assert.StartsWith("GT A/", guia)
            Clica(frm, "btnCodAT")
            Espera(1500)
            ' Communicating fills the document's AT code and its SentAT flag.
            Dim codigoAT As String = CStr(Valor("SELECT ATDocCodeID FROM DOCUMENTO_CB WHERE Codigo_Auto = @p0", id))
            Assert.False(String.IsNullOrEmpty(codigoAT), String.Join(" | ", d.Mensagens))
            Assert.True(CBool(Valor("SELECT SentAT FROM DOCUMENTO_CB WHERE Codigo_Auto = @p0", id)))
            frm.Close()
        End Using
    End Sub

    ''' <summary>Each kind of document, from its Principal button: lines, discount and VAT, saved and issued with the series' number.</summary>
    <Theory>
    <InlineData("ButtonItem28", "12")>
    <InlineData("ButtonItem29", "3")>
    <InlineData("ButtonItem34", "13")>
    <InlineData("ButtonItem36", "7")>
    <InlineData("ButtonItem32", "10")>
    <InlineData("ButtonItem37", "19")>
    <InlineData("ButtonItem92", "6")>
    <InlineData("ButtonItem40", "33")>
    <InlineData("ButtonItem96", "34")>
    Public Sub CadaTipoDeDocumentoEmitidoComNumeroDaSerie(ByVal botao As String, ByVal tipo As String)
        Using d As New Dialogos()
            ' The load time question and the stock question are answered Yes for those types that
            ' ask them.
            d.Responde("hora de carga", DialogResult.Yes).Responde("não existem entradas para stock", DialogResult.Yes)
            d.Outros = Function(f As Form)
                           If TypeOf f Is Global.Brirobex.FrmCreditNoteStock AndAlso f.Tag Is Nothing Then
                               f.Tag = "visto"
                               f.BeginInvoke(New Action(Sub() Ctl(Of Button)(f, "BtnSubmit").PerformClick()))
                               Return True
                           End If
                           Return False
                       End Function
            Dim frm = AbreDocumentos(botao)
            Assert.Equal(tipo, Ctl(Of Label)(frm, "lblTipoDoc").Text)
            ' 2 × 50 with 10% off and 23% VAT: 100 − 10 = 90, plus 20.7 VAT, gives the 110.7
            ' asserted for every type.
            Dim id As Long = NovoDocumento(frm, NovoClienteDoc(), New Object() {NovoProduto(), 2, "50", "10", "23"})
            Dim codigo As String = Emite(frm, id)
            ' The expected prefix is the type's abbreviation from TIPOS_DOCUMENTOS followed by "
            ' A/", series A.
            Dim abrev As String = CStr(Valor("SELECT Abreviatura FROM TIPOS_DOCUMENTOS WHERE Codigo = @p0", CInt(tipo)))
            Assert.True(codigo.StartsWith(abrev & " A/"), codigo & " : " & String.Join(" | ", d.Mensagens))
            Assert.Equal(110.7D, CDec(Valor("SELECT GrandTotal FROM DOCUMENTO_CB WHERE Codigo_Auto = @p0", id)))
            frm.Close()
        End Using
    End Sub

    ''' <summary>Supplier documents (supplier invoice, purchase order) with the supplier's document number.</summary>
    <Theory>
    <InlineData("ButtonItem52", "14")>
    <InlineData("ButtonItem46", "23")>
    Public Sub DocumentoDeFornecedorEmitido(ByVal botao As String, ByVal tipo As String)
        Dim fornecedor As String = NovoCodigo("8").Substring(0, 9)
        Exec("INSERT INTO FORNECEDORES (Nome, Codigo_Manual, NIF, Morada, Localidade, Cod_Postal, Cidade, Pais, Email) VALUES (@p0, @p1, '123456789', 'Rua Dois', 'Porto', '4000-001', 'Porto', 'Portugal', 'fornecedor@example.com')", "Fornecedor " & fornecedor, fornecedor)
        Using d As New Dialogos()
            Dim frm = AbreDocumentos(botao)
            Assert.Equal(tipo, Ctl(Of Label)(frm, "lblTipoDoc").Text)
            ' 5 × 8 at 23%: 40 net, plus 9.2 VAT, gives 49.2.
            Dim id As Long = NovoDocumento(frm, fornecedor, New Object() {NovoProduto(), 5, "8", "0", "23"})
            ' The supplier's document number is typed after the lines and before the issue, so it
            ' is saved with the issue.
            TB(frm, "CodDocForTextBox").Text = "FF " & fornecedor
            Dim codigo As String = Emite(frm, id)
            Dim abrev As String = CStr(Valor("SELECT Abreviatura FROM TIPOS_DOCUMENTOS WHERE Codigo = @p0", CInt(tipo)))
            Assert.True(codigo.StartsWith(abrev & " A/"), codigo & " : " & String.Join(" | ", d.Mensagens))
            Assert.Equal(49.2D, CDec(Valor("SELECT GrandTotal FROM DOCUMENTO_CB WHERE Codigo_Auto = @p0", id)))
            frm.Close()
        End Using
    End Sub

    ''' <summary>
    ''' Two quotes of one customer, the first without the customer's order reference (Requisição) and
    ''' the second with it, exported together to one invoice (grouped mode): the invoice keeps the reference.
    ''' </summary>
    <Fact>
    Public Sub OrcamentosAgrupadosNumaFaturaGuardamARequisicao()
        ' This Dialogos is built already answering Yes to the grouped mode question.
        Using d As New Dialogos("modo agrupado", DialogResult.Yes)
            Dim cliente As String = NovoClienteDoc()
            Dim produto As String = NovoProduto()
            Dim frm = AbreDocumentos("ButtonItem28")
            Dim id As Long = NovoDocumento(frm, cliente, New Object() {produto, 2, "10", "0", "23"})
            Dim orcamento As String = Emite(frm, id)
            ' No reference, stored as NULL (the empty box leaves NULL or '', as its binding happens to run).
            Exec("UPDATE DOCUMENTO_CB SET Requisicao = NULL WHERE Codigo_Auto = @p0", id)
            frm = AbreDocumentos("ButtonItem28")
            Dim outro As Long = NovoDocumento(frm, cliente, New Object() {produto, 1, "10", "0", "23"})
            ' The second quote gets the reference before it is issued.
            TB(frm, "RequisicaoTextBox").Text = "Obra 12"
            Emite(frm, outro)
            Seleciona(frm, id)
            Ctl(Of ToolStripMenuItem)(frm, "FacturaToolStripMenuItem").PerformClick()
            Dim exp = AbreFilho(Function() New Global.Brirobex.Tree_Export_Doc("EXPORTA", orcamento))
            ' Searched by the customer's code, both quotes are listed; both are chosen.
            Ctl(Of ToolStripMenuItem)(exp, "CódigoClienteToolStripMenuItem").PerformClick()
            Ctl(Of ToolStripTextBox)(exp, "ToolStripTextBox1").Text = cliente
            Espera()
            ' Every quote listed for the customer is selected, so both go into one invoice.
            For Each linha As ListViewItem In Ctl(Of ListView)(exp, "TreeListView").Items
                linha.Selected = True
            Next
            Ctl(Of Button)(exp, "btnOK").PerformClick()
            Espera(500)
            exp.Close()
            frm.Close()
            Assert.True(d.Viu("exportado com sucesso"), String.Join(" | ", d.Mensagens))
            Dim fatura = Linhas("SELECT Requisicao FROM DOCUMENTO_CB WHERE Tipo_Doc = 1 AND Cod_Cliente = @p0", cliente)
            Assert.Equal(1, fatura.Rows.Count)
            ' Contains and not Equal, so the stored reference may hold more text than "Obra 12".
            Assert.Contains("Obra 12", Convert.ToString(fatura.Rows(0)("Requisicao")))
        End Using
    End Sub

    <Fact>
    Public Sub DocumentoCopiado()
        Using d As New Dialogos()
            Dim cliente As String = NovoClienteDoc()
            Dim frm = AbreDocumentos("ButtonItem28")
            Dim id As Long = NovoDocumento(frm, cliente, New Object() {NovoProduto(), 3, "10", "0", "23"})
            Dim orcamento As String = Emite(frm, id)
            Seleciona(frm, id)
            Ctl(Of ToolStripMenuItem)(frm, "CopiarDocumentoToolStripMenuItem").PerformClick()
            ' The same export window in COPIA mode. Its first listed document is copied.
            Dim cop = AbreFilho(Function() New Global.Brirobex.Tree_Export_Doc("COPIA", orcamento))
            Ctl(Of ListView)(cop, "TreeListView").Items(0).Selected = True
            Ctl(Of Button)(cop, "btnOK").PerformClick()
            Espera(500)
            cop.Close()
            Assert.True(d.Viu("copiado com sucesso"), String.Join(" | ", d.Mensagens))
            ' Two quotes for this customer, the original and its copy.
            Assert.Equal(2, CInt(Valor("SELECT COUNT(*) FROM DOCUMENTO_CB WHERE Tipo_Doc = 12 AND Cod_Cliente = @p0", cliente)))
            frm.Close()
        End Using
    End Sub

    ''' <summary>Every control of a form, nested ones included.</summary>
    Private Shared Function Todos(ByVal c As Control) As IEnumerable(Of Control)
        ' Walks the tree depth first: each control, then all of its own children. A control with
        ' no children adds nothing.
        Return c.Controls.Cast(Of Control)().SelectMany(Function(x) {x}.Concat(Todos(x)))
    End Function

    ''' <summary>Types a file name in Mono's save/open file dialog (its DialogForm) and confirms it.</summary>
    Friend Shared Function EscolheFicheiro(ByVal f As Form, ByVal ficheiro As String) As Boolean
        ' Mono's file dialog is known by its type name DialogForm. The Tag makes sure it is
        ' answered only once.
        If f.GetType().Name <> "DialogForm" OrElse f.Tag IsNot Nothing Then Return False
        f.Tag = "visto"
        f.BeginInvoke(New Action(Sub()
                                     ' The file name box is the dialog's last plain combo box (after the file type's).
                                     Todos(f).Where(Function(c) c.GetType() Is GetType(ComboBox)).Last().Text = ficheiro
                                     ' First throws if the dialog has no Save or Open button, so a
                                     ' different dialog fails loudly.
                                     Todos(f).OfType(Of Button)().First(Function(b) b.Text = "Save" OrElse b.Text = "Open").PerformClick()
                                 End Sub))
        Return True
    End Function

    ''' <summary>
    ''' The SEPA file of an invoice with direct debit, made under a culture with a dot as decimal point, carries
    ''' the invoice's total (123.00); without the customer's IBAN no file is made and the invoice stays to be sent.
    ''' </summary>
    <Theory>
    <InlineData(True)>
    <InlineData(False)>
    Public Sub FicheiroSepaDaFaturaComDebitoDirecto(ByVal comIban As Boolean)
        Dim cliente As String = NovoClienteDoc()
        ' With comIban False the IBAN becomes NULL. The other SEPA fields are set in both cases.
        Exec("UPDATE CLIENTES SET ContratoSEPA = 1, DataSEPA = '2020-01-01', IBAN = @p1, SWIFT = 'CGDIPTPL', Mandato_SEPA = @p2 WHERE Codigo_Manual = @p0", cliente, If(comIban, "PT50000201231234567890154", Nothing), "MND" & cliente)
        ' ISNULL keeps any IBAN and SWIFT the banks already have, and fills only the empty ones.
        Exec("UPDATE BANCOS SET SEPA = 1, IBAN = ISNULL(IBAN, 'PT50003300004531234567890'), SWIFT = ISNULL(SWIFT, 'BCOMPTPL')")
        Dim ficheiro As String = Path.Combine(Path.GetTempPath(), "sepa_" & cliente & ".xml")
        ' The thread's culture is saved and restored in the Finally, so later tests run under the
        ' culture they started with.
        Dim cultura = Thread.CurrentThread.CurrentCulture
        Using d As New Dialogos()
            d.Outros = Function(f As Form) EscolheFicheiro(f, ficheiro)
            Dim frm = AbreDocumentos("ButtonItem30")
            Dim id As Long = NovoDocumento(frm, cliente, New Object() {NovoProduto(), 1, "100", "0", "23"})
            Ctl(Of CheckBox)(frm, "SEPACheckBox").Checked = True
            Dim fatura As String = Emite(frm, id)
            frm.Close()
            Ctl(Of Object)(Principal, "ButtonItem97").RaiseClick()
            Dim sepa = AbreFilho(Function() New Global.Brirobex.DocumentosSEPA())
            Dim grelha = Ctl(Of DataGridView)(sepa, "DataGridViewX1")
            ' The row for this invoice is made current by its Documento cell. First throws if the
            ' invoice is not listed.
            grelha.CurrentCell = grelha.Rows.Cast(Of DataGridViewRow)().First(Function(r) CStr(r.Cells("Documento").Value) = fatura).Cells("Documento")
            Try
                Thread.CurrentThread.CurrentCulture = New CultureInfo("en-US")
                Ctl(Of ToolStripMenuItem)(sepa, "GerarFicheiroSEPAToolStripMenuItem").PerformClick()
                Espera(500)
            Finally
                Thread.CurrentThread.CurrentCulture = cultura
            End Try
            ' FicheiroSEPA must be set only when the customer has an IBAN.
            Assert.Equal(comIban, CBool(Valor("SELECT FicheiroSEPA FROM DOCUMENTO_CB WHERE Codigo_Auto = @p0", id)))
            If comIban Then
                Assert.True(File.Exists(ficheiro), String.Join(" | ", d.Mensagens))
                Dim xml As String = File.ReadAllText(ficheiro)
                Assert.Contains("pain.008.001.02", xml)
                Assert.Contains("MND" & cliente, xml)
                ' 100 net plus 23% VAT is 123, written with a dot and two decimals even though the
                ' culture was changed for the generation.
                Assert.Contains("<CtrlSum>123.00</CtrlSum>", xml)
            End If
            sepa.Close()
        End Using
    End Sub

    ''' <summary>The notice of an invoice emitted with direct debit reaches the customer's address, encrypted (STARTTLS).</summary>
    <Fact>
    Public Sub AvisoSepaDaFaturaEmitidaSegueCifrado()
        Dim cliente As String = NovoClienteDoc()
        Dim email As String = "sepa" & cliente & "@example.com"
        Exec("UPDATE CLIENTES SET Email = @p1, ContratoSEPA = 1, DataSEPA = '2020-01-01', IBAN = 'PT50000201231234567890154', SWIFT = 'CGDIPTPL', Mandato_SEPA = @p2 WHERE Codigo_Manual = @p0", cliente, email, "MND" & cliente)
        Dim pasta As String = PastaCorreio
        Using d As New Dialogos()
            Dim frm = AbreDocumentos("ButtonItem30")
            Dim id As Long = NovoDocumento(frm, cliente, New Object() {NovoProduto(), 1, "100", "0", "23"})
            Ctl(Of CheckBox)(frm, "SEPACheckBox").Checked = True
            ' The issue runs inside PorStartTls, and the assertion takes its Boolean result, with
            ' the messages shown on failure.
            Assert.True(PorStartTls(Sub() Emite(frm, id)), String.Join(" | ", d.Mensagens))
            ' A message addressed to the customer's own address must be in the mail folder.
            Assert.True(Directory.GetFiles(pasta, "*.eml").Any(Function(f) File.ReadAllText(f).Contains("X-Envelope-To: " & email)), String.Join(" | ", d.Mensagens))
            frm.Close()
        End Using
    End Sub

    <Fact>
    Public Sub DocumentoExportadoEmXml()
        ' The dialog shows the Desktop's folders (RootFolder).
        Dim pasta As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Desktop), "xml_" & NovoCodigo(""))
        Directory.CreateDirectory(pasta)
        Using d As New Dialogos()
            d.Outros = Function(f As Form)
                           ' Mono's folder dialog: the folder is chosen in its tree, then OK.
                           Dim arvore = Todos(f).FirstOrDefault(Function(c) c.GetType().Name = "FolderBrowserTreeView")
                           If arvore Is Nothing OrElse f.Tag IsNot Nothing Then Return False
                           f.Tag = "visto"
                           f.BeginInvoke(New Action(Sub()
                                                        ' SelectedPath is searched for among public and
                                                        ' non-public properties. If it is not found, OK is
                                                        ' still clicked with the tree's own choice.
                                                        Dim p = arvore.GetType().GetProperty("SelectedPath", BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic)
                                                        If p IsNot Nothing Then p.SetValue(arvore, pasta)
                                                        Todos(f).OfType(Of Button)().First(Function(b) b.Text = "OK").PerformClick()
                                                    End Sub))
                           Return True
                       End Function
            Dim frm = AbreDocumentos("ButtonItem30")
            Dim id As Long = NovoDocumento(frm, NovoClienteDoc(), New Object() {NovoProduto(), 1, "100", "0", "23"})
            Dim fatura As String = Emite(frm, id)
            Seleciona(frm, id)
            ' The current row is also selected, since the XML export is pressed with the invoice
            ' selected in the grid.
            Ctl(Of DataGridView)(frm, "DOCUMENTO_CBDataGridView").CurrentRow.Selected = True
            Clica(frm, "ToolStripButton10")
            Espera(500)
            ' The file name is the code with slashes turned into underscores and ".XML" added. For
            ' example "FT A/5" gives "FT A_5.XML".
            Dim xml As String = Path.Combine(pasta, fatura.Replace("/", "_") & ".XML")
            Assert.True(File.Exists(xml), String.Join(" | ", d.Mensagens))
            Assert.Contains(fatura, File.ReadAllText(xml))
            frm.Close()
            ' The folder is deleted with its contents once the test has read the file.
            Directory.Delete(pasta, True)
        End Using
    End Sub

    ''' <summary>The XML export with the list empty (a search that finds nothing): nothing to export, and no error.</summary>
    <Fact>
    Public Sub ExportacaoXmlComAListaVazia()
        Using d As New Dialogos()
            Dim frm = AbreDocumentos("ButtonItem30")
            Ctl(Of ToolStripMenuItem)(frm, "RequisiçãoToolStripMenuItem").PerformClick()
            ' A fresh code used as the requisition search matches no document, so the grid is
            ' empty.
            Ctl(Of ToolStripTextBox)(frm, "txtPesquisa").Text = NovoCodigo("REQ")
            Espera()
            Assert.Equal(0, Ctl(Of DataGridView)(frm, "DOCUMENTO_CBDataGridView").RowCount)
            Clica(frm, "ToolStripButton10")
            ' The export is pressed on the empty list, and no message may be shown.
            SemMensagens(d)
            frm.Close()
        End Using
    End Sub

    <Fact>
    Public Sub ControloDeLinhasMostraAsEncomendasDoPeriodo()
        Using d As New Dialogos()
            Dim frm = AbreDocumentos("ButtonItem29")
            Dim id As Long = NovoDocumento(frm, NovoClienteDoc(), New Object() {NovoProduto(), 2, "10", "0", "23"})
            Dim encomenda As String = Emite(frm, id)
            frm.Close()
            ' An order line invoiced on its own, on a transport guide whose line is not invoiced yet.
            Dim outra As Long = NovaFatura(NovoCliente(), 10D, tipo:=3, dias:=0)
            ' A delivery date, as the program's orders have (the work calendar reads it).
            Exec("UPDATE DOCUMENTO_CB SET Data_Entrega = @p1 WHERE Codigo_Auto = @p0", outra, Date.Today)
            Dim guia As Long = NovaFatura(NovoCliente(), 10D, tipo:=8, dias:=0)
            Dim gt As String = CStr(Valor("SELECT Codigo FROM DOCUMENTO_CB WHERE Codigo_Auto = @p0", guia))
            ' Both lines get the same sizes, OP and guide code. The order's line gets its own
            ' invoice code, and the guide's line gets NULL.
            For Each linha In {New Object() {outra, "FT L" & outra & "/1"}, New Object() {guia, Nothing}}
                Exec("UPDATE DOCUMENTO_LN SET Largura = 1000, Altura = 500, CodOP = 'OP 1', CodGT = @p1, CodFT = @p2 WHERE Codigo = @p0", linha(0), gt, linha(1))
            Next
            Ctl(Of Object)(Principal, "ButtonItem47").RaiseClick()
            Dim controlo = AbreFilho(Function() New Global.Brirobex.Controlo_Linhas())
            Ctl(Of RadioButton)(controlo, "RadioButton1").Checked = True
            Ctl(Of Button)(controlo, "Button1").PerformClick()
            Espera(300)
            Dim arvore = Ctl(Of TreeView)(controlo, "AdvTree1")
            ' The issued order must be listed among the tree's top nodes.
            Assert.True(arvore.Nodes.Cast(Of TreeNode)().Any(Function(n) n.Text.StartsWith(encomenda)), String.Join(" | ", d.Mensagens))
            ' Its own invoice shows under Fatura, with no error for the guide's empty invoice code.
            Assert.False(d.Viu("Erro ao verificar código da factura na linha!"), String.Join(" | ", d.Mensagens))
            Dim codigo As String = CStr(Valor("SELECT Codigo FROM DOCUMENTO_CB WHERE Codigo_Auto = @p0", outra))
            ' Single finds the one node whose text starts with the order's code and a tab. It
            ' throws if there are none or more than one.
            Dim no = arvore.Nodes.Cast(Of TreeNode)().Single(Function(n) n.Text.StartsWith(codigo & Chr(9))).Nodes(0)
            ' The child node's text joins the item, the guide's code, an empty column and the
            ' invoice code, with the spacing shown.
            Assert.Equal("Vidro   " & gt & "   |      |   FT L" & outra & "/1", no.Text)
            controlo.Close()
        End Using
    End Sub

    <Fact>
    Public Sub DadosDeEnvioCorrigidosComOCodigoDeDesbloqueio()
        Using d As New Dialogos()
            ' Set inside the second BeginInvoke. It records whether the window was still visible
            ' after the failed save.
            Dim abertoDepoisDoErro As Boolean = False
            d.Outros = Function(f As Form)
                           ' Any form already handled returns False at once. Both dialogs below
                           ' are answered only once.
                           If f.Tag IsNot Nothing Then Return False
                           If TypeOf f Is Global.Brirobex.Desbloqueia Then
                               f.Tag = "visto"
                               Ctl(Of TextBox)(f, "TextBox1").Text = "desbloquear"
                               f.BeginInvoke(New Action(Sub() Ctl(Of Button)(f, "Button1").PerformClick()))
                               Return True
                           ElseIf TypeOf f Is Global.Brirobex.Corrigir_Morada Then
                               f.Tag = "visto"
                               f.BeginInvoke(New Action(Sub()
                                                            Ctl(Of TextBox)(f, "txtMorada").Text = "Avenida Nova, 5"
                                                            ' A country longer than the column (30): the save fails.
                                                            Ctl(Of TextBox)(f, "txtPais").Text = "Ilhas Geórgia do Sul e Sandwich do Sul"
                                                            Ctl(Of Button)(f, "Button1").PerformClick()
                                                            ' This runs after the failing save's error has been
                                                            ' answered. It retries with "Portugal", which fits
                                                            ' the column, and closes the window if it is still
                                                            ' open.
                                                            f.BeginInvoke(New Action(Sub()
                                                                                         abertoDepoisDoErro = f.Visible
                                                                                         Ctl(Of TextBox)(f, "txtPais").Text = "Portugal"
                                                                                         Ctl(Of Button)(f, "Button1").PerformClick()
                                                                                         If f.Visible Then f.Close()
                                                                                     End Sub))
                                                        End Sub))
                               Return True
                           End If
                           Return False
                       End Function
            Dim frm = AbreDocumentos("ButtonItem30")
            Dim id As Long = NovoDocumento(frm, NovoClienteDoc(), New Object() {NovoProduto(), 1, "10", "0", "23"})
            Dim fatura As String = Emite(frm, id)
            Seleciona(frm, id)
            Ctl(Of ToolStripMenuItem)(frm, "AlterarDadosDeEnvioToolStripMenuItem").PerformClick()
            Espera(300)
            ' The first save must have shown its error, and the window must have stayed open for
            ' the second attempt.
            Assert.True(d.Viu("Erro ao gravar os dados de envio!"), String.Join(" | ", d.Mensagens))
            Assert.True(abertoDepoisDoErro)
            ' The corrected address must reach both the document and its DOCFINAL_CB copy.
            Assert.True("Avenida Nova, 5" = CStr(Valor("SELECT Morada FROM DOCUMENTO_CB WHERE Codigo_Auto = @p0", id)), String.Join(" | ", d.Mensagens))
            Assert.Equal("Avenida Nova, 5", CStr(Valor("SELECT Morada FROM DOCFINAL_CB WHERE Codigo = @p0", fatura)))
            ' A change made through the program with the unlock code keeps the invoice valid in
            ' the audit.
            Assert.Equal("TxtTotalValid", Auditoria(fatura))
            ' The same change made by SQL alone, outside the program: the audit shows it.
            Exec("UPDATE DOCFINAL_CB SET Morada = 'Rua Um' WHERE Codigo = @p0", fatura)
            Assert.Equal("TxtTotalInvalid", Auditoria(fatura))
            frm.Close()
        End Using
    End Sub
    <Fact>
    Public Sub RascunhoAbertoDaListaAlteradoEGravado()
        Using d As New Dialogos()
            Dim cliente As String = NovoClienteDoc()
            Dim frm = AbreDocumentos("ButtonItem30")
            Dim id As Long = NovoDocumento(frm, cliente, New Object() {NovoProduto(), 2, "10", "0", "23"})
            Clica(frm, "ToolStripButton3")
            Seleciona(frm, id)
            ' A double click on the document in the list opens it, with its customer.
            TB(frm, "txtNomeCliente").Text = String.Empty
            Dim grelha = Ctl(Of DataGridView)(frm, "DOCUMENTO_CBDataGridView")
            grelha.GetType().GetMethod("OnCellDoubleClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(grelha, New Object() {New DataGridViewCellEventArgs(grelha.CurrentCell.ColumnIndex, grelha.CurrentCell.RowIndex)})
            Espera(300)
            ' The list panel is hidden once the document is open.
            Assert.False(Ctl(Of Panel)(frm, "Painel_DocCB").Visible)
            Assert.Equal("Cliente " & cliente, TB(frm, "txtNomeCliente").Text)
            Clica(frm, "ToolStripButton1")
            TB(frm, "MoradaTextBox").Text = "Rua Nova, 7"
            Ctl(Of TabControl)(frm, "TabControl1").SelectedIndex = 1
            Espera()
            Dim arvore = Ctl(Of TreeView)(frm, "AdvTree1")
            arvore.SelectedNode = arvore.Nodes(0)
            Espera(200)
            ' The quantity goes from 2 to 5 at 10 each: 50 net, plus 11.5 VAT, gives 61.5.
            TB(frm, "QuantidadeTextBox").Text = "5"
            Clica(frm, "ToolStripButton4")
            Clica(frm, "DOCUMENTO_CBBindingNavigatorSaveItem")
            Espera(500)
            Dim cb = Linhas("SELECT Morada, Serie, Emitir, GrandTotal FROM DOCUMENTO_CB WHERE Codigo_Auto = @p0", id)
            Assert.True("Rua Nova, 7" = CStr(cb.Rows(0)("Morada")), String.Join(" | ", d.Mensagens))
            Assert.Equal("A", CStr(cb.Rows(0)("Serie")))
            ' Saving the edited draft must keep series A and leave it unissued.
            Assert.False(CBool(cb.Rows(0)("Emitir")))
            Assert.Equal(50D, CDec(Valor("SELECT Preco_Total FROM DOCUMENTO_LN WHERE Codigo = @p0", id)))
            Assert.Equal(61.5D, CDec(cb.Rows(0)("GrandTotal")))
            frm.Close()
        End Using
    End Sub

    ''' <summary>The documents' other printouts from the list's menu, each with its layout: pro-forma, margins, list of documents, labels of the lines.</summary>
    <Theory>
    <InlineData("ComLogotipoToolStripMenuItem3")>
    <InlineData("MargensDeDocumentoToolStripMenuItem")>
    <InlineData("ListagemDeDocumentosToolStripMenuItem")>
    <InlineData("EtiquetaPorLinhaToolStripMenuItem")>
    Public Sub ImpressaoDoMenuMostraOPreview(ByVal item As String)
        Using d As New Dialogos()
            Dim frm = AbreDocumentos("ButtonItem28")
            Dim id As Long = NovoDocumento(frm, NovoClienteDoc(), New Object() {NovoProduto(), 2, "10", "0", "23"})
            Emite(frm, id)
            Seleciona(frm, id)
            ' The line label item prints a line of the document, so the tree's first line is
            ' selected before it.
            If item.StartsWith("Etiqueta") Then
                Dim arvore = Ctl(Of TreeView)(frm, "AdvTree1")
                arvore.SelectedNode = arvore.Nodes(0)
                Espera(200)
            End If
            Ctl(Of ToolStripMenuItem)(frm, item).PerformClick()
            Espera(500)
            ' Each menu item passes if it produced at least one report.
            Assert.True(d.Relatorios.Count > 0, String.Join(" | ", d.Mensagens))
            frm.Close()
        End Using
    End Sub

    ''' <summary>The small label with no line of the document selected: nothing to print, and no error.</summary>
    <Fact>
    Public Sub EtiquetaPequenaSemLinhaSeleccionada()
        Using d As New Dialogos()
            Dim frm = AbreDocumentos("ButtonItem28")
            Dim id As Long = NovoDocumento(frm, NovoClienteDoc(), New Object() {NovoProduto(), 2, "10", "0", "23"})
            Seleciona(frm, id)
            ' No line is selected in the tree, so the small label has nothing to print.
            Ctl(Of TreeView)(frm, "AdvTree1").SelectedNode = Nothing
            Espera(200)
            Ctl(Of ToolStripMenuItem)(frm, "EtiquetaPequenaBToolStripMenuItem").PerformClick()
            Espera(500)
            ' No report may be produced and no message shown.
            Assert.Empty(d.Relatorios)
            SemMensagens(d)
            frm.Close()
        End Using
    End Sub

    ''' <summary>A line edited in a document of two lines: each line keeps its own product's type.</summary>
    <Fact>
    Public Sub LinhaEditadaNaoMudaAOutraLinha()
        Using d As New Dialogos()
            Dim servico As String = NovoProduto()
            ' The first product is made a service, so its line's TpProd differs from the second
            ' line's 'Produto'.
            Exec("UPDATE PRODUTOS SET TpArtigo = 'Serviço' WHERE Codigo = @p0", servico)
            Dim frm = AbreDocumentos("ButtonItem30")
            Dim id As Long = NovoDocumento(frm, NovoClienteDoc(), New Object() {servico, 2, "10", "0", "23"}, New Object() {NovoProduto(), 1, "20", "0", "23"})
            ' The tree lists the lines in no set order: the service's line is the one of quantity 2 (the third cell).
            Dim arvore = Ctl(Of TreeView)(frm, "AdvTree1")
            arvore.SelectedNode = arvore.Nodes.Cast(Of Object)().First(Function(n) Val(CStr(n.Cells(2).Text).Replace(",", ".")) = 2)
            Espera(200)
            TB(frm, "QuantidadeTextBox").Text = "3"
            Clica(frm, "ToolStripButton4")
            Dim ln = Linhas("SELECT Quantidade, TpProd FROM DOCUMENTO_LN WHERE Codigo = @p0 ORDER BY Linha", id)
            ' ORDER BY Linha puts the service's line first, since it was entered first. Its
            ' quantity must now be 3.
            Assert.Equal(3D, CDec(ln.Rows(0)("Quantidade")))
            ' Each line keeps its own product's type after the edit.
            Assert.Equal({"Serviço", "Produto"}, ln.Rows.Cast(Of DataRow)().Select(Function(r) Convert.ToString(r("TpProd"))))
            frm.Close()
        End Using
    End Sub

    ''' <summary>With the product list showing descriptions (VDescricaoProd), the product picked is taken by its code.</summary>
    <Fact>
    Public Sub ProdutoEscolhidoPelaDescricao()
        ' The setting is restored in the Finally, so later tests see the product list as usual.
        Definicoes("VDescricaoProd") = True
        Try
            Using d As New Dialogos()
                Dim produto As String = NovoProduto()
                Dim frm = AbreDocumentos("ButtonItem30")
                ' A document with no lines, so the one line is added step by step below, picking
                ' the product from the combo.
                Dim id As Long = NovoDocumento(frm, NovoClienteDoc())
                Clica(frm, "ToolStripButton5")
                Ctl(Of CheckBox)(frm, "PrecoManualCheckBox").Checked = True
                Dim vd1 = Ctl(Of ComboBox)(frm, "Vd1")
                vd1.SelectedValue = produto
                ' Deixa is called on the combo after the value is set, before the price and VAT
                ' are typed.
                Deixa(vd1)
                TB(frm, "Preco_M2TextBox").Text = "10"
                TB(frm, "Taxa_IvaTextBox").Text = "23"
                Clica(frm, "ToolStripButton4")
                Dim ln = Linhas("SELECT Cod_Prod, TpProd FROM DOCUMENTO_LN WHERE Codigo = @p0", id)
                ' Exactly one line, whose product code is the product's code and not its
                ' description.
                Assert.True(ln.Rows.Count = 1 AndAlso Convert.ToString(ln.Rows(0)("Cod_Prod")) = produto, String.Join(" | ", d.Mensagens))
                Assert.Equal("Produto", Convert.ToString(ln.Rows(0)("TpProd")))
                frm.Close()
            End Using
        Finally
            Definicoes("VDescricaoProd") = False
        End Try
    End Sub

    ''' <summary>A customer over the credit limit who also has an overdue invoice (without the block for it) is warned of the limit.</summary>
    <Fact>
    Public Sub LimiteDeCreditoAvisadoComFaturaVencida()
        Dim cliente As String = NovoClienteDoc()
        ' A limit of 50 with the block for late payment off.
        Exec("UPDATE CLIENTES SET Limite_Credito = 50, PagAtrasoBloqueiaDocs = 0 WHERE Codigo_Manual = @p0", cliente)
        ' An invoice of 100 made with dias:=40 is the overdue invoice of the summary, and it is
        ' above the limit of 50.
        NovaFatura(cliente, 100D, dias:=40)
        Using d As New Dialogos()
            Dim frm = AbreDocumentos("ButtonItem30")
            ' Starting a new document for the customer is enough to show the warning. The document
            ' gets no lines.
            NovoDocumento(frm, cliente)
            Assert.True(d.Viu("excedeu o limite de crédito"), String.Join(" | ", d.Mensagens))
            frm.Close()
        End Using
    End Sub

    ''' <summary>A search by requisition, then the search box cleared with a period chosen: the period's other documents are listed again.</summary>
    <Fact>
    Public Sub PesquisaPorRequisicaoLimpaMostraOsOutrosDocumentos()
        Dim cliente As String = NovoClienteDoc()
        Dim comRequisicao As Long = NovaFatura(cliente, 10D, dias:=0)
        Dim outra As Long = NovaFatura(cliente, 20D, dias:=0)
        Dim requisicao As String = NovoCodigo("REQ")
        Exec("UPDATE DOCUMENTO_CB SET Requisicao = @p1 WHERE Codigo_Auto = @p0", comRequisicao, requisicao)
        Using d As New Dialogos()
            Dim frm = AbreDocumentos("ButtonItem30")
            Ctl(Of ToolStripMenuItem)(frm, "RequisiçãoToolStripMenuItem").PerformClick()
            Dim pesquisa = Ctl(Of ToolStripTextBox)(frm, "txtPesquisa")
            Dim grelha = Ctl(Of DataGridView)(frm, "DOCUMENTO_CBDataGridView")
            ' The lambda reads the grid again at each call, so each assertion sees the rows after
            ' the latest search.
            Dim ids = Function() grelha.Rows.Cast(Of DataGridViewRow)().Select(Function(r) Convert.ToInt64(r.Cells("CodigoAutoDataGridViewTextBoxColumn").Value)).ToList()
            pesquisa.Text = requisicao
            Espera()
            Assert.Contains(comRequisicao, ids())
            Assert.DoesNotContain(outra, ids())
            ' Clearing the box must bring back the other document of the period, the one without
            ' the requisition.
            pesquisa.Text = String.Empty
            Espera()
            Assert.Contains(outra, ids())
            frm.Close()
        End Using
    End Sub

    ' The discount given to all the lines of a document (btnAdicionaDesconto).

    ''' <summary>A discount of 12.5 typed under a culture with a dot as decimal point (en-US): the lines get 12.5%, the value checked against 100.</summary>
    <Fact>
    Public Sub DescontoDecimalComPontoAplicadoAsLinhas()
        Dim cultura = Thread.CurrentThread.CurrentCulture
        Using d As New Dialogos()
            Dim frm = AbreDocumentos("ButtonItem30")
            Dim id As Long = NovoDocumento(frm, NovoClienteDoc(), New Object() {NovoProduto(), 1, "100", "0", "23"})
            ' The InputBox's answer is queued before the button is pressed, and Dialogos returns
            ' it when asked.
            d.Entradas.Enqueue("12.5")
            Try
                ' Under en-US "12.5" reads as twelve and a half, and the line must store 12.5.
                Thread.CurrentThread.CurrentCulture = New CultureInfo("en-US")
                Clica(frm, "btnAdicionaDesconto")
                Espera(300)
            Finally
                Thread.CurrentThread.CurrentCulture = cultura
            End Try
            Assert.True(12.5D = CDec(Valor("SELECT Desconto_1 FROM DOCUMENTO_LN WHERE Codigo = @p0", id)), String.Join(" | ", d.Mensagens))
            frm.Close()
        End Using
    End Sub

    ''' <summary>
    ''' The same 10% discount given twice to two lines of 10 already at 10%, one of them of a product priced
    ''' by volume (calculation mode 4): each line stays at 9 with 1 off, and the document at 18.
    ''' </summary>
    <Fact>
    Public Sub DescontoDadoDuasVezesNaoMudaOsTotais()
        Using d As New Dialogos()
            Dim frm = AbreDocumentos("ButtonItem30")
            Dim volume As String = NovoProduto()
            Dim id As Long = NovoDocumento(frm, NovoClienteDoc(), New Object() {NovoProduto(), 1, "10", "10", "23"}, New Object() {volume, 1, "10", "10", "23"})
            ' The volume price row is inserted after the lines are saved, so it is present when
            ' the discount is applied.
            Exec("INSERT INTO TBPRECOS_LN (CodProduto, Preco, MdCalculo) VALUES (@p0, 10, 4)", volume)
            ' The same 10% is given twice, with one queued answer for each press.
            For vez As Integer = 1 To 2
                d.Entradas.Enqueue("10")
                Clica(frm, "btnAdicionaDesconto")
                Espera(300)
            Next
            Dim doc = Linhas("SELECT Preco_Total, Descontos FROM DOCUMENTO_LN WHERE Codigo = @p0", id).Rows.Cast(Of DataRow)()
            ' Each line of 10 at 10% is 9 with 1 off. Giving 10% again must not compound it to
            ' 8.1, and the message lists each line's values on failure.
            Assert.True(doc.All(Function(r) CDec(r("Preco_Total")) = 9D AndAlso CDec(r("Descontos")) = 1D), String.Join(" | ", doc.Select(Function(r) r("Preco_Total").ToString & "/" & r("Descontos").ToString)) & " | " & String.Join(" | ", d.Mensagens))
            ' Two lines of 9 give 18 for the document.
            Assert.Equal(18D, CDec(Valor("SELECT ValorTotal FROM DOCUMENTO_CB WHERE Codigo_Auto = @p0", id)))
            frm.Close()
        End Using
    End Sub

    ' The lines' VAT exemption for the whole document, and the list's month filter.

    ''' <summary>Cancelling the exemption picker leaves the lines' VAT as it was.</summary>
    <Fact>
    Public Sub IsencaoDasLinhasCanceladaDeixaOIva()
        Using d As New Dialogos()
            d.Responde("Vai aplicar o mesmo motivo", DialogResult.Yes)
            d.Outros = Function(f As Form)
                           ' Every exemption picker is closed without a choice, which is the
                           ' cancellation. Other forms return False.
                           If Not TypeOf f Is Global.Brirobex.RIsencoesDoc Then Return False
                           f.BeginInvoke(New Action(Sub() f.Close()))
                           Return True
                       End Function
            Dim frm = AbreDocumentos("ButtonItem30")
            Dim id As Long = NovoDocumento(frm, NovoClienteDoc(), New Object() {NovoProduto(), 1, "10", "0", "23"})
            Clica(frm, "btnRisenIva")
            Espera(300)
            Assert.True(d.Viu("Vai aplicar o mesmo motivo"), String.Join(" | ", d.Mensagens))
            ' The line's VAT must still be 23 after the cancelled picker.
            Assert.Equal(23D, CDec(Valor("SELECT Taxa_Iva FROM DOCUMENTO_LN WHERE Codigo = @p0", id)))
            frm.Close()
        End Using
    End Sub

    ''' <summary>February of every year ("+") lists the documents without an error.</summary>
    <Fact>
    Public Sub FevereiroDeTodosOsAnosListado()
        Using d As New Dialogos()
            Dim frm = AbreDocumentos("ButtonItem30")
            ' Year index 0 is the "+" for every year, and month index 2 is the February named in
            ' the summary.
            Ctl(Of ToolStripComboBox)(frm, "cboAnos1").SelectedIndex = 0
            Ctl(Of ToolStripComboBox)(frm, "cboMeses1").SelectedIndex = 2
            Clica(frm, "ToolStripButton2")
            ' Listing with that filter may show no message at all.
            SemMensagens(d)
            frm.Close()
        End Using
    End Sub
End Class

End Namespace
