Imports System.IO

Namespace MovimentosStock

''' <summary>
''' The stock screens of Principal (Master data: FrmStock; Reports: Stock_Minimo,
''' Stock_Encomendado, Listagem_Artigos, Actualiza_Stock, Inventario; Production: EntradaStocks;
''' Utilities: ComunicaStocks), with the test support of Apoio.vb (Apoio, Dialogos).
''' </summary>
Public Class MovimentosStockTests

    ''' <summary>
    ''' xUnit builds a new instance of the class for each fact, so Apoio.Prepara runs again before
    ''' every test in this file.
    ''' </summary>
    Public Sub New()
        Apoio.Prepara()
    End Sub

    ''' <summary>
    ''' Reads the product's stock straight from PRODUTOS. The tests call it after their Using block
    ''' has disposed the screen, so the value checked is the one stored, not the one on screen.
    ''' </summary>
    Private Shared Function Existencias(ByVal produto As String) As Decimal
        Return CDec(Valor("SELECT Existencias FROM PRODUTOS WHERE Codigo = @p0", produto))
    End Function

    ''' <summary>A click on a Principal ribbon or backstage button (Principal itself is not shown in tests).</summary>
    Private Shared Sub Botao(ByVal nome As String)
        ' Looking the item up as Object lets the button be either a WinForms control or a ribbon
        ' item that is not a Control. Controls go through Clica. Any other item gets a late-bound
        ' RaiseClick, so it only needs that member at run time.
        Dim alvo As Object = Ctl(Of Object)(Principal, nome)
        If TypeOf alvo Is Control Then Clica(CType(alvo, Control)) Else alvo.RaiseClick()
        Espera()
    End Sub

    ''' <summary>
    ''' Clicks the Principal button that opens a stock screen; the child window it opens (Principal is
    ''' not shown in tests) is closed and the same screen is opened on its own.
    ''' </summary>
    Private Shared Function AbreDoPrincipal(Of F As {Form, New})(ByVal nome As String) As F
        ' The click must leave at least one MDI child of type F, which proves the button opens
        ' that screen. Those children are then disposed, and the returned form is a fresh instance
        ' opened through Abre.
        Botao(nome)
        Dim filhos = Principal.MdiChildren.OfType(Of F)().ToList()
        Assert.NotEmpty(filhos)
        filhos.ForEach(Sub(x) x.Dispose())
        Dim frm As New F
        Abre(frm)
        Return frm
    End Function

    <Fact>
    Public Sub StockMinimoListaOsArtigosSemExistencias()
        ' The second argument of NovoProduto is the stock: the cancellation test below starts from
        ' 10 and ends at 6 after taking 4. This product starts with none, so it must appear in
        ' Stock_Minimo.
        Dim produto As String = NovoProduto("Stock", 0D, 2D)
        Using j As New Dialogos
            Botao("ButtonItem93")
            ' On failure the message joins everything the Dialogos instance collected, so an error
            ' box the screen showed instead of the report appears in the test output.
            Dim texto As String = j.Relatorio("Stock_Minimo")
            Assert.True(texto IsNot Nothing, String.Join(" | ", j.Mensagens))
            Assert.Contains(produto, texto)
        End Using
    End Sub

    <Fact>
    Public Sub StockEncomendadoListaOsArtigosEncomendadosAbaixoDoMinimo()
        ' Both products get the same ordered quantity (5) and the same third argument. They differ
        ' only in stock (1 against 10), so the report's choice between them rests on the stock
        ' alone.
        Dim produto As String = NovoProduto("Stock", 1D, 2D)
        Exec("UPDATE PRODUTOS SET Existen_Encom = 5 WHERE Codigo = @p0", produto)
        Dim acima As String = NovoProduto("Stock", 10D, 2D)
        Exec("UPDATE PRODUTOS SET Existen_Encom = 5 WHERE Codigo = @p0", acima)
        Using j As New Dialogos
            Botao("ButtonItem94")
            Dim texto As String = j.Relatorio("Stock_Encomendado")
            Assert.True(texto IsNot Nothing, String.Join(" | ", j.Mensagens))
            Assert.Contains(produto, texto)
            Assert.DoesNotContain(acima, texto)
        End Using
    End Sub

    <Fact>
    Public Sub ListagemDeArtigosMostraAsExistencias()
        ' A stock of 7 on a new product; the listing only has to contain its code.
        Dim produto As String = NovoProduto("Stock", 7D, 2D)
        Using j As New Dialogos
            Botao("ButtonItem78")
            Dim texto As String = j.Relatorio("Listagem_Artigos")
            Assert.True(texto IsNot Nothing, String.Join(" | ", j.Mensagens))
            Assert.Contains(produto, texto)
        End Using
    End Sub

    <Fact>
    Public Sub ActualizaStockGravaAsExistenciasEditadas()
        Dim produto As String = NovoProduto("Stock", 3D, 1D)
        Using j As New Dialogos, frm = AbreDoPrincipal(Of Global.Brirobex.Actualiza_Stock)("ButtonItem79")
            ' Switches the screen's filter to the product code before the code is typed into the
            ' toolbar box.
            Ctl(Of ToolStripMenuItem)(frm, "CódigoToolStripMenuItem").PerformClick()
            Ctl(Of ToolStripTextBox)(frm, "ToolStripTextBox1").Text = produto
            Espera()
            Dim grelha = Ctl(Of DataGridView)(frm, "PRODUTOSDataGridView")
            ' IsNewRow is excluded so the grid's empty add row does not count. Exactly one real
            ' row proves the filter kept only this product, and row 0 below is that product.
            Assert.Equal(1, grelha.Rows.Cast(Of DataGridViewRow)().Count(Function(r) Not r.IsNewRow))
            ' Column DataGridViewTextBoxColumn43 is the one the test edits to change the stock
            ' from 3 to 12.
            EditaCelula(grelha, 0, "DataGridViewTextBoxColumn43", "12")
            Ctl(Of ToolStripButton)(frm, "PRODUTOSBindingNavigatorSaveItem").PerformClick()
            Espera()
            Assert.True(j.Viu("Stock actualizado com sucesso."), String.Join(" | ", j.Mensagens))
        End Using
        ' Checked after the form is disposed: the save must have written 12 over the original 3.
        Assert.Equal(12D, Existencias(produto))
    End Sub

    <Fact>
    Public Sub InventarioNovoGravaOPrecoECustoMedioDeCadaArtigo()
        Dim produto As String = NovoProduto("Stock", 4D, 1D)
        ' The price line starts with Preco 4 and Preco_Medio 1, so a later 2,5 in Preco_Medio can
        ' only come from the inventory save.
        Exec("INSERT INTO TBPRECOS_LN (ID_CB, CodProduto, Preco, Preco_Medio, Visivel) VALUES (1, @p0, 4, 1, 1)", produto)
        Using j As New Dialogos, frm = AbreDoPrincipal(Of Global.Brirobex.Inventario)("ButtonItem80")
            ' The answer is registered before the click, because the confirmation appears during
            ' ToolStripButton2's handler.
            j.Responde("Vai anular o seu inventário anterior.", DialogResult.Yes)
            Ctl(Of ToolStripButton)(frm, "ToolStripButton2").PerformClick()
            Espera()
            Dim grelha = Ctl(Of DataGridView)(frm, "DataGridViewX1")
            ' Single fails if the product is missing from the new inventory or listed twice; cell
            ' 1 holds the product code.
            Dim linha = grelha.Rows.Cast(Of DataGridViewRow)().Single(Function(x) CStr(x.Cells(1).Value) = produto)
            ' "2,5" is stored as 2.5 (asserted below), so the test relies on a comma decimal
            ' separator.
            EditaCelula(grelha, linha.Index, grelha.Columns(6).Name, "2,5")
            Ctl(Of ToolStripButton)(frm, "ToolStripButton4").PerformClick()
            Espera()
            Assert.True(j.Viu("Alterações ao inventário gravadas com sucesso."), String.Join(" | ", j.Mensagens))
        End Using
        ' One row for this product and the admin login must exist. Its quantity is the 4 the
        ' product was created with, and its unit price is the 2,5 typed in column 6.
        Dim r = Linhas("SELECT ClosingStockQuantity, UnitPrice FROM TInventario WHERE Login = 'admin' AND ProductCode = @p0", produto).Rows
        Assert.Equal(1, r.Count)
        Assert.Equal(4D, CDec(r(0)("ClosingStockQuantity")))
        Assert.Equal(2.5D, CDec(r(0)("UnitPrice")))
        ' The counted price is the product's new average cost.
        Assert.Equal(2.5D, CDec(Valor("SELECT Preco_Medio FROM TBPRECOS_LN WHERE CodProduto = @p0", produto)))
    End Sub

    <Fact>
    Public Sub EntradaDeStockAnuladaRetiraAsExistencias()
        Dim produto As String = NovoProduto("Stock", 10D, 1D)
        ' An entry of 4 units against a stock of 10; cancelling it must bring the stock to 6 and
        ' delete this row.
        Exec("INSERT INTO LANCASTOCKS (Utilizador, Data, Quantidade, CodProduto, Artigo) VALUES ('admin', GETDATE(), 4, @p0, @p1)", produto, "Vidro " & produto)
        Using j As New Dialogos, frm = AbreDoPrincipal(Of Global.Brirobex.EntradaStocks)("ButtonItem39")
            ' Both confirmations are queued in the order the cancellation asks them.
            j.Responde("Deseja apagar a entrada de stock", DialogResult.Yes).Responde("Deseja retirar o stock desta entrada", DialogResult.Yes)
            ' Delete_Pass is answered through BeginInvoke, so the text and the click run from the
            ' message queue while that form is on screen. Returning True marks the form as
            ' handled; every other form returns False and is left to Dialogos.
            j.Outros = Function(f As Form)
                           If TypeOf f IsNot Global.Brirobex.Delete_Pass Then Return False
                           f.BeginInvoke(New Action(Sub()
                                                        Ctl(Of TextBox)(f, "TextBox1").Text = "apagar"
                                                        Ctl(Of Button)(f, "Button2").PerformClick()
                                                    End Sub))
                           Return True
                       End Function
            Ctl(Of Button)(frm, "BtnOk").PerformClick()
            Espera()
            Dim grelha = Ctl(Of DataGridView)(frm, "DataGridViewX1")
            ' The product's entry becomes the current cell so AnularEntradaToolStripMenuItem acts
            ' on it. Single fails if the list holds no entry or two for this product.
            grelha.CurrentCell = grelha.Rows.Cast(Of DataGridViewRow)().Single(Function(r) CStr(r.Cells("CodProduto").Value) = produto).Cells("CodProduto")
            Ctl(Of ToolStripMenuItem)(frm, "AnularEntradaToolStripMenuItem").PerformClick()
            Espera()
            Assert.True(j.Viu("Deseja retirar o stock desta entrada?"), String.Join(" | ", j.Mensagens))
            ' The cancelled entry leaves the list, so its stock cannot be taken off a second time.
            Assert.DoesNotContain(grelha.Rows.Cast(Of DataGridViewRow)(), Function(r) CStr(r.Cells("CodProduto").Value) = produto)
        End Using
        ' 10 in stock minus the 4 of the cancelled entry.
        Assert.Equal(6D, Existencias(produto))
        Assert.Equal(0, CInt(Valor("SELECT COUNT(*) FROM LANCASTOCKS WHERE CodProduto = @p0", produto)))
    End Sub

    <Fact>
    Public Sub EntradasDeStockImprimemAsDoPeriodo()
        Dim produto As String = NovoProduto("Stock", 10D, 1D)
        Exec("INSERT INTO LANCASTOCKS (Utilizador, Data, Quantidade, CodProduto, Artigo) VALUES ('admin', GETDATE(), 4, @p0, @p1)", produto, "Vidro " & produto)
        ' This screen is created directly rather than through Principal; ToolStripButton1 prints
        ' the period's entries as the Entrada_Stocks report.
        Using j As New Dialogos, frm As New Global.Brirobex.EntradaStocks
            Abre(frm)
            Ctl(Of ToolStripButton)(frm, "ToolStripButton1").PerformClick()
            Espera()
            Dim texto As String = j.Relatorio("Entrada_Stocks")
            Assert.True(texto IsNot Nothing, String.Join(" | ", j.Mensagens))
            Assert.Contains(produto, texto)
        End Using
    End Sub

    <Fact>
    Public Sub ComunicacaoDeStocksGeraOFicheiroXml()
        Dim produto As String = NovoProduto("Stock", 5D, 1D)
        ' The file name carries the product code, and the path is handed to the save dialog
        ' through j.Ficheiros before the menu asks for it.
        Dim ficheiro As String = Path.Combine(Path.GetTempPath(), "Stock_" & produto & ".xml")
        Using j As New Dialogos, frm = AbreDoPrincipal(Of Global.Brirobex.ComunicaStocksOLD)("ButtonX26")
            j.Ficheiros.Enqueue(ficheiro)
            ' ToolStripButton2 runs before the XML menu; the file is generated only by the second
            ' click.
            Ctl(Of ToolStripButton)(frm, "ToolStripButton2").PerformClick()
            Espera()
            Ctl(Of ToolStripMenuItem)(frm, "FicheiroXMLToolStripMenuItem").PerformClick()
            Espera()
            Assert.True(j.Viu("Ficheiro de stocks gerado com sucesso."), String.Join(" | ", j.Mensagens))
        End Using
        ' The XML is read after the Using block, once the screen has been disposed.
        Dim xml = System.Xml.Linq.XDocument.Load(ficheiro)
        Dim ns As System.Xml.Linq.XNamespace = "urn:StockFile:PT_1_01"
        ' Elements are looked up in the urn:StockFile:PT_1_01 namespace; Single requires exactly
        ' one Stock element for the product. Its ClosingStockQuantity must be the 5 the product
        ' was created with.
        Dim artigo = xml.Root.Elements(ns + "Stock").Single(Function(e) CStr(e.Element(ns + "ProductCode")) = produto)
        Assert.Equal("5", CStr(artigo.Element(ns + "ClosingStockQuantity")))
    End Sub

    ''' <summary>
    ''' A product bought from a supplier: its invoice (type 14) of one line at 2,50, the stock entry
    ''' note (NES) with the line that took it in, the stock in the product and in its supplier link.
    ''' Returns the entry line (StockBody) ID.
    ''' </summary>
    Private Shared Function Entrada(ByVal produto As String, ByVal quantidade As Decimal) As Long
        ' The supplier's manual code is passed to CInt further down, so it must be numeric.
        Dim fornecedor As String = NovoFornecedor()
        Dim idFornecedor As Long = CLng(Valor("SELECT Codigo FROM FORNECEDORES WHERE Codigo_Manual = @p0", fornecedor))
        Dim idProduto As Long = CLng(Valor("SELECT Cod_Auto FROM PRODUTOS WHERE Codigo = @p0", produto))
        ' The invoice total is quantity times 2,50: for 6 units, 15.
        Dim compra As Long = NovaFaturaFornecedor(fornecedor, quantidade * 2.5D)
        Dim codigo As String = CStr(Valor("SELECT Codigo FROM DOCUMENTO_CB WHERE Codigo_Auto = @p0", compra))
        ' SCOPE_IDENTITY returns the ID of the line just inserted in the same batch, which later
        ' becomes the entry's DocLineID and part of its Code.
        Dim linha As Long = CLng(Valor("INSERT INTO DOCUMENTO_LN (Codigo, Linha, Cod_Prod, Quantidade, Preco_Unit, Preco_Total) VALUES (@p0, 1, @p1, @p2, 2.5, @p3); SELECT CAST(SCOPE_IDENTITY() AS BIGINT)", compra, produto, quantidade, quantidade * 2.5D))
        ' A NES header (DocTypeID 37) tied to the purchase invoice and its supplier, active and
        ' not archived.
        Dim nes As Long = CLng(Valor("INSERT INTO StockHeader (Code, DocDate, DocTypeID, DocTypeCode, FromDocID, FromDocCode, SupplierID, SupplierCode, Lines, IsActive, IsDeleted, IsArchived) VALUES (@p0, GETDATE(), 37, 'NES', @p1, @p2, @p3, @p4, 1, 1, 0, 0); SELECT CAST(SCOPE_IDENTITY() AS BIGINT)",
                                     NovoCodigo("NES T"), compra, codigo, idFornecedor, fornecedor))
        ' The INSERT ... SELECT copies the header's ID and Code into the line. The line's Code is
        ' "product ID-invoice line ID". IQuantity and Quantity both start at the full quantity and
        ' OQuantity at 0, so nothing has left yet.
        Dim id As Long = CLng(Valor("INSERT INTO StockBody (Code, StockHeaderID, StockHeaderCode, Type, DocTypeID, DocTypeCode, DocID, DocCode, DocLineID, DocLineCode, SupplierID, SupplierCode, ProductID, ProductCode, StockDate, ZQuantity, BQuantity, IQuantity, OQuantity, Quantity, IsActive, IsDeleted, IsArchived) " &
                                    "SELECT @p0, ID, Code, 'I', 14, 'FTF', @p1, @p2, @p3, 1, @p4, @p5, @p6, @p7, GETDATE(), 0, 0, @p8, 0, @p8, 1, 0, 0 FROM StockHeader WHERE ID = @p9; SELECT CAST(SCOPE_IDENTITY() AS BIGINT)",
                                    idProduto & "-" & linha, compra, codigo, linha, idFornecedor, fornecedor, idProduto, produto, quantidade, nes))
        ' The stock is set, not added to, so the product holds exactly the entry's quantity
        ' regardless of what NovoProduto gave it.
        Exec("UPDATE PRODUTOS SET Existencias = @p1, Existen_Dispon = @p1 WHERE Cod_Auto = @p0", idProduto, quantidade)
        Exec("INSERT INTO PRODUTOS_FORNECEDORES (CodPrdAuto, CodFornAuto, CodProduto, CodFornecedor, NomeFornecedor, Ref_Forn, Stock, PrecoValor) VALUES (@p0, @p1, @p2, @p3, @p4, @p2, @p5, 2.5)",
             idProduto, idFornecedor, produto, CInt(fornecedor), "Fornecedor " & fornecedor, quantidade)
        Return id
    End Function

    ''' <summary>The row of the stock list (FrmStock's grid) whose first cell is the line's ID, made the current one.</summary>
    Private Shared Function Seleciona(ByVal frm As Global.Brirobex.FrmStock, ByVal id As Long) As DataGridViewRow
        ' The first DataGridView found under SgcStockHeader is taken as the stock list.
        Dim grelha = Todos(Ctl(Of Control)(frm, "SgcStockHeader")).OfType(Of DataGridView)().First()
        ' Cell 0 holds the line ID; both sides are compared as strings. First throws if the line
        ' is not listed.
        Dim linha = grelha.Rows.Cast(Of DataGridViewRow)().First(Function(r) CStr(r.Cells(0).Value) = CStr(id))
        grelha.CurrentCell = linha.Cells(0)
        ' Setting CurrentCell is what the context menu items (CmsiNSD, CmsiNPS, CmsiNRSArchive)
        ' act on.
        Espera(100)
        Return linha
    End Function

    <Fact>
    Public Sub FrmStockListaAsEntradasDoMes()
        Dim produto As String = NovoProduto("Stock", 0D, 1D)
        Dim id As Long = Entrada(produto, 6D)
        Using j As New Dialogos, frm = AbreDoPrincipal(Of Global.Brirobex.FrmStock)("BtnItemStock")
            Dim linha = Seleciona(frm, id)
            Dim celulas = linha.Cells.Cast(Of DataGridViewCell)().Select(Function(c) Convert.ToString(c.Value)).ToList()
            Assert.Contains("I", celulas)
            Assert.Contains(produto, celulas)
            Assert.Empty(j.Mensagens)
        End Using
    End Sub

    <Fact>
    Public Sub FrmStockCriaNotaDeStockDanificado()
        Dim produto As String = NovoProduto("Stock", 0D, 1D)
        Dim id As Long = Entrada(produto, 6D)
        Using j As New Dialogos, frm As New Global.Brirobex.FrmStock
            Abre(frm)
            Seleciona(frm, id)
            ' The input box is answered with 2 before the menu item opens it.
            j.Entradas.Enqueue("2")
            Ctl(Of ToolStripMenuItem)(frm, "CmsiNSD").PerformClick()
            Espera()
            Assert.True(j.Viu("Criada Nota de Stock Danificado: "), String.Join(" | ", j.Mensagens))
        End Using
        ' The damaged note's line points back to the entry through IID; exactly one must exist, of
        ' type D, with 2 out.
        Dim r = Linhas("SELECT h.DocTypeID, b.Type, b.OQuantity FROM StockBody b JOIN StockHeader h ON h.ID = b.StockHeaderID WHERE b.IID = @p0", id).Rows
        Assert.Equal(1, r.Count)
        Assert.Equal("D", CStr(r(0)("Type")))
        Assert.Equal(2D, CDec(r(0)("OQuantity")))
        ' The damaged goods leave the entry line and the product's stock, and are kept in StockDamaged.
        Assert.Equal(4D, CDec(Valor("SELECT Quantity FROM StockBody WHERE ID = @p0", id)))
        ' 6 in, 2 damaged: the entry keeps 4, StockDamaged holds 2 and the product's stock falls
        ' to 4.
        Assert.Equal(2D, CDec(Valor("SELECT SUM(Quantity) FROM StockDamaged WHERE ProductCode = @p0", produto)))
        Assert.Equal(4D, Existencias(produto))
    End Sub

    <Fact>
    Public Sub RequisicaoDeStockAbreAEncomendaEEArquivada()
        Dim produto As String = NovoProduto("Stock", 0D, 2D)
        ' The requisition below reuses the entry's product and supplier IDs.
        Dim e = Linhas("SELECT ProductID, SupplierID, SupplierCode FROM StockBody WHERE ID = @p0", Entrada(produto, 6D)).Rows(0)
        ' Nothing available and a minimum of 2: 3 requested suggest an order of 5, at 2,50 each.
        Exec("UPDATE PRODUTOS SET Existen_Dispon = 0 WHERE Codigo = @p0", produto)
        Exec("UPDATE PRODUTOS_FORNECEDORES SET Ref_Forn = NULL WHERE CodProduto = @p0", produto)
        ' A NRS header (DocTypeID 39) with one line of type R, IQuantity and Quantity 3, coded
        ' "product ID-R".
        Dim nrs As Long = CLng(Valor("INSERT INTO StockHeader (Code, DocDate, DocTypeID, DocTypeCode, Lines, IsActive, IsDeleted, IsArchived) VALUES (@p0, GETDATE(), 39, 'NRS', 1, 1, 0, 0); SELECT CAST(SCOPE_IDENTITY() AS BIGINT)", NovoCodigo("NRS T")))
        Dim id As Long = CLng(Valor("INSERT INTO StockBody (Code, StockHeaderID, StockHeaderCode, Type, SupplierID, SupplierCode, ProductID, ProductCode, StockDate, ZQuantity, BQuantity, IQuantity, OQuantity, Quantity, IsActive, IsDeleted, IsArchived) " &
                                    "SELECT @p0, ID, Code, 'R', @p1, @p2, @p3, @p4, GETDATE(), 0, 0, 3, 0, 3, 1, 0, 0 FROM StockHeader WHERE ID = @p5; SELECT CAST(SCOPE_IDENTITY() AS BIGINT)",
                                    e("ProductID") & "-R", e("SupplierID"), e("SupplierCode"), e("ProductID"), produto, nrs))
        ' These locals are set inside the Outros handler and checked after the click, since the
        ' wizard is shown and cancelled within CmsiNPS's handler.
        Dim pedido As Boolean = False, proposta As Decimal() = Nothing, previa As String = Nothing
        Using j As New Dialogos, frm As New Global.Brirobex.FrmStock
            ' The restock wizard opens on the requisition's row, priced on the suggested quantity (and is cancelled).
            j.Outros = Function(f As Form)
                           If TypeOf f IsNot Global.Brirobex.FrmStockAsk Then Return False
                           pedido = True
                           ' The suggested line is found by product ID in DgvStockAsk. Its
                           ' quantity and total are kept as a two-element array.
                           Dim l = Ctl(Of DataGridView)(f, "DgvStockAsk").Rows.Cast(Of DataGridViewRow)().First(Function(x) Convert.ToString(x.Cells("ColProductID").Value) = CStr(e("ProductID")))
                           proposta = {CDec(l.Cells("ColQuantity").Value), CDec(l.Cells("ColTotal").Value)}
                           ' The preview shows it too, with no supplier's reference.
                           Ctl(Of Button)(f, "BtnSubmit").PerformClick()
                           ' Only the second level of TrvStockAsk's nodes is joined, one text per
                           ' line; the product code must appear in it.
                           previa = String.Join(vbLf, Ctl(Of TreeView)(f, "TrvStockAsk").Nodes.Cast(Of TreeNode)().SelectMany(Function(n) n.Nodes.Cast(Of TreeNode)()).Select(Function(n) n.Text))
                           ' Setting DialogResult closes the modal wizard, so no order is
                           ' submitted.
                           f.DialogResult = DialogResult.Cancel
                           Return True
                       End Function
            Abre(frm)
            Seleciona(frm, id)
            Ctl(Of ToolStripMenuItem)(frm, "CmsiNPS").PerformClick()
            Espera()
            Assert.True(pedido, String.Join(" | ", j.Mensagens))
            ' xUnit compares the arrays element by element, in order.
            Assert.Equal(New Decimal() {5D, 12.5D}, proposta)
            Assert.Contains(produto, previa)
            ' Archiving the requisition turns its line into type M and sets IsArchived, checked
            ' after the form is disposed.
            Ctl(Of ToolStripMenuItem)(frm, "CmsiNRSArchive").PerformClick()
            Espera()
            Assert.True(j.Viu("Requisição de Stock Arquivada: "), String.Join(" | ", j.Mensagens))
        End Using
        Dim r = Linhas("SELECT Type, IsArchived FROM StockBody WHERE ID = @p0", id).Rows(0)
        Assert.Equal("M", CStr(r("Type")))
        Assert.True(CBool(r("IsArchived")))
    End Sub

    <Fact>
    Public Sub NotaDeStockDanificadoRecusaMaisDoQueAsExistencias()
        Dim produto As String = NovoProduto("Stock", 0D, 1D)
        Dim id As Long = Entrada(produto, 6D)
        ' The stock is cut to 1 while the entry still holds 6, so a note of 2 exceeds the stock
        ' but not the entry.
        Exec("UPDATE PRODUTOS SET Existencias = 1 WHERE Codigo = @p0", produto)
        Using j As New Dialogos, frm As New Global.Brirobex.FrmStock
            Abre(frm)
            Seleciona(frm, id)
            ' A negative quantity makes no note at all.
            j.Entradas.Enqueue("-2")
            Ctl(Of ToolStripMenuItem)(frm, "CmsiNSD").PerformClick()
            Espera()
            ' The second attempt is queued and clicked only after the first has finished.
            j.Entradas.Enqueue("2")
            Ctl(Of ToolStripMenuItem)(frm, "CmsiNSD").PerformClick()
            Espera()
            Assert.True(j.Viu("Erro ao atualizar existencias de produto (<0)!"), String.Join(" | ", j.Mensagens))
        End Using
        ' After both attempts the entry still holds 6 and no line points to it, so neither attempt
        ' wrote anything.
        Assert.Equal(6D, CDec(Valor("SELECT Quantity FROM StockBody WHERE ID = @p0", id)))
        Assert.Equal(0, CInt(Valor("SELECT COUNT(*) FROM StockBody WHERE IID = @p0", id)))
    End Sub

    ''' <summary>An invoice of a customer that took quantity of the entry line out of stock (an exit note, NSS, line O). Returns the exit line's barcode.</summary>
    Private Shared Function Saida(ByVal entrada As Long, ByVal quantidade As Decimal) As String
        ' The entry's document, supplier and product fields are copied into the exit line so it
        ' can be traced back.
        Dim e = Linhas("SELECT Code, DocID, DocCode, DocLineID, ProductID, ProductCode, SupplierID, SupplierCode FROM StockBody WHERE ID = @p0", entrada).Rows(0)
        Dim cliente As String = NovoCliente()
        Dim idCliente As Long = CLng(Valor("SELECT Codigo FROM CLIENTES WHERE Codigo_Manual = @p0", cliente))
        ' The sale is priced at 4 per unit: for 2 units, a total of 8.
        Dim fatura As Long = NovaFatura(cliente, quantidade * 4D)
        Dim codigoFatura As String = CStr(Valor("SELECT Codigo FROM DOCUMENTO_CB WHERE Codigo_Auto = @p0", fatura))
        ' The line ID comes from a query on the invoice's Codigo alone; the next statement gives
        ' that line the product and quantity.
        Dim linhaFatura As Long = CLng(Valor("SELECT Codigo_Auto FROM DOCUMENTO_LN WHERE Codigo = @p0", fatura))
        Exec("UPDATE DOCUMENTO_LN SET Cod_Prod = @p1, Quantidade = @p2 WHERE Codigo_Auto = @p0", linhaFatura, e("ProductCode"), quantidade)
        ' The NSS header (DocTypeID 38) is created already archived and tied to the customer's
        ' invoice.
        Dim nss As Long = CLng(Valor("INSERT INTO StockHeader (Code, DocDate, DocTypeID, DocTypeCode, FromDocID, FromDocCode, ClientID, ClientCode, Lines, IsActive, IsDeleted, IsArchived) VALUES (@p0, GETDATE(), 38, 'NSS', @p1, @p2, @p3, @p4, 1, 1, 0, 1); SELECT CAST(SCOPE_IDENTITY() AS BIGINT)",
                                     NovoCodigo("NSS T"), fatura, codigoFatura, idCliente, cliente))
        ' The exit's Code, used as the tracking barcode, is "product ID-invoice line ID" followed
        ' by OA.
        Dim codigo As String = e("ProductID").ToString() & "-" & linhaFatura & "OA"
        ' The exit line records the entry (IID, ICode), the purchase (IDoc fields) and the sale
        ' (Doc and ODoc fields). It takes OQuantity = quantity and Quantity 0, archived.
        Exec("INSERT INTO StockBody (Code, StockHeaderID, StockHeaderCode, Type, IID, ICode, IDocTypeID, IDocTypeCode, IDocID, IDocCode, IDocLineID, IDocLineCode, DocTypeID, DocTypeCode, DocID, DocCode, DocLineID, DocLineCode, " &
             "ODocTypeID, ODocTypeCode, ODocID, ODocCode, ODocLineID, ODocLineCode, ClientID, ClientCode, SupplierID, SupplierCode, ProductID, ProductCode, StockDate, ZQuantity, BQuantity, IQuantity, OQuantity, Quantity, IsActive, IsDeleted, IsArchived) " &
             "SELECT @p0, ID, Code, 'O', @p1, @p2, 14, 'FTF', @p3, @p4, @p5, 1, 1, 'FT', @p6, @p7, @p8, 1, 1, 'FT', @p6, @p7, @p8, 1, @p9, @p10, @p11, @p12, @p13, @p14, GETDATE(), 0, 0, 0, @p15, 0, 1, 0, 1 FROM StockHeader WHERE ID = @p16",
             codigo, entrada, e("Code"), e("DocID"), e("DocCode"), e("DocLineID"), fatura, codigoFatura, linhaFatura, idCliente, cliente, e("SupplierID"), e("SupplierCode"), e("ProductID"), e("ProductCode"), quantidade, nss)
        ' The entry gives up the same quantity: 6 in and 2 out leave Quantity 4 and OQuantity 2.
        ' The product's stock is not touched here.
        Exec("UPDATE StockBody SET OQuantity = OQuantity + @p1, Quantity = Quantity - @p1 WHERE ID = @p0", entrada, quantidade)
        Return codigo
    End Function

    <Fact>
    Public Sub RastreioDeStockMostraDeOndeVeioASaida()
        Dim produto As String = NovoProduto("Stock", 0D, 1D)
        Dim id As Long = Entrada(produto, 6D)
        Dim codigo As String = Saida(id, 2D)
        Using j As New Dialogos, frm As New Global.Brirobex.FrmStockTracking(Nothing)
            Abre(frm)
            Ctl(Of TextBox)(frm, "TxtBarCode").Text = codigo
            Ctl(Of Button)(frm, "BtnBarCode").PerformClick()
            Espera()
            Assert.Empty(j.Mensagens)
            Dim texto As String = Ctl(Of RichTextBox)(frm, "RtbData").Text
            Assert.Contains(produto, texto)
            ' The exit must lead back to the entry's Code. The expected 37.50% agrees with (4 -
            ' 2,50) / 4, the per-unit sale and purchase prices set up by Saida and Entrada.
            Assert.True(texto.Contains(CStr(Valor("SELECT Code FROM StockBody WHERE ID = @p0", id))) AndAlso texto.Contains("37.50%"), texto)
        End Using
    End Sub

    <Fact>
    Public Sub RastreioDeStockMostraUmaSaidaSemValor()
        Dim produto As String = NovoProduto("Stock", 0D, 1D)
        Dim codigo As String = Saida(Entrada(produto, 6D), 2D)
        ' The invoice line was given away: a sale total of 0.
        Exec("UPDATE DOCUMENTO_LN SET Preco_Total = 0 WHERE Codigo_Auto = (SELECT ODocLineID FROM StockBody WHERE Code = @p0)", codigo)
        Using j As New Dialogos, frm As New Global.Brirobex.FrmStockTracking(Nothing)
            Abre(frm)
            Ctl(Of TextBox)(frm, "TxtBarCode").Text = codigo
            Ctl(Of Button)(frm, "BtnBarCode").PerformClick()
            Espera()
            ' A zero sale total must still produce the report without any message.
            Assert.Empty(j.Mensagens)
            Assert.Contains(produto, Ctl(Of RichTextBox)(frm, "RtbData").Text)
        End Using
    End Sub

    <Fact>
    Public Sub RastreioDeStockSoSegueSaidas()
        Dim produto As String = NovoProduto("Stock", 0D, 1D)
        Dim id As Long = Entrada(produto, 6D)
        Using j As New Dialogos, frm As New Global.Brirobex.FrmStockTracking(Nothing)
            Abre(frm)
            ' The entry's own Code is given instead of an exit's; the screen must refuse it with
            ' its message.
            Ctl(Of TextBox)(frm, "TxtBarCode").Text = CStr(Valor("SELECT Code FROM StockBody WHERE ID = @p0", id))
            Ctl(Of Button)(frm, "BtnBarCode").PerformClick()
            Espera()
            Assert.True(j.Viu("Não foi possível obter informação de stock!"), String.Join(" | ", j.Mensagens))
        End Using
    End Sub

    <Fact>
    Public Sub StockValorizadoMostraOValorDaEntrada()
        Dim produto As String = NovoProduto("Stock", 0D, 1D)
        Entrada(produto, 6D)
        Using j As New Dialogos, frm As New Global.Brirobex.FrmStockValued
            Abre(frm)
            Ctl(Of TextBox)(frm, "TxtProductCode").Text = produto
            ' The refresh runs only for the product code typed into TxtProductCode.
            Ctl(Of Button)(frm, "BtnRefresh").PerformClick()
            Espera()
            Assert.Empty(j.Mensagens)
            Dim grelha = Ctl(Of DataGridView)(frm, "DgvData")
            Dim linha = grelha.Rows.Cast(Of DataGridViewRow)().First(Function(r) r.Cells.Cast(Of DataGridViewCell)().Any(Function(c) Convert.ToString(c.Value) = produto))
            Dim celulas = linha.Cells.Cast(Of DataGridViewCell)().Select(Function(c) Convert.ToString(c.Value)).ToList()
            ' 6 units at 2,50 give 15. StartsWith accepts the value in whatever decimal format the
            ' grid shows.
            Assert.True(celulas.Any(Function(c) c.StartsWith("15")), String.Join(" | ", celulas))
        End Using
    End Sub

    <Fact>
    Public Sub StockValorizadoSoExportaOsProdutos()
        Using j As New Dialogos, frm As New Global.Brirobex.FrmStockValued
            Abre(frm)
            ' With ChkProducts cleared, the XML export must stop with its message before producing
            ' anything.
            Ctl(Of CheckBox)(frm, "ChkProducts").Checked = False
            Ctl(Of Button)(frm, "BtnXML").PerformClick()
            Espera()
            Assert.True(j.Viu("Os Produtos têm que estar selecionados!"), String.Join(" | ", j.Mensagens))
        End Using
    End Sub

    <Fact>
    Public Sub CustoDasMercadoriasVendidasMostraAVendaDoMes()
        Dim produto As String = NovoProduto("Stock", 0D, 1D)
        Dim id As Long = Entrada(produto, 6D)
        Saida(id, 2D)
        ' The cost of what was sold is the product's average cost in its price table.
        Exec("INSERT INTO TBPRECOS_LN (ID_CB, CodProduto, Preco, Preco_Medio, Visivel) VALUES (1, @p0, 4, 2.5, 1)", produto)
        ' Only one exit points to this entry, so its ODocCode is the sale invoice created by
        ' Saida.
        Dim fatura As String = CStr(Valor("SELECT ODocCode FROM StockBody WHERE IID = @p0", id))
        Using j As New Dialogos, frm As New Global.Brirobex.FrmStockTALNENIX
            Abre(frm)
            Ctl(Of Button)(frm, "BtnRefresh").PerformClick()
            Espera()
            Assert.Empty(j.Mensagens)
            Dim grelha = Ctl(Of DataGridView)(frm, "DgvData")
            ' FirstOrDefault plus the next assertion turns a missing invoice into a message with
            ' the grid's row count instead of a null reference.
            Dim linha = grelha.Rows.Cast(Of DataGridViewRow)().FirstOrDefault(Function(r) r.Cells.Cast(Of DataGridViewCell)().Any(Function(c) Convert.ToString(c.Value) = fatura))
            Assert.True(linha IsNot Nothing, fatura & " não está na lista de " & grelha.RowCount)
            Dim celulas = linha.Cells.Cast(Of DataGridViewCell)().Select(Function(c) Convert.ToString(c.Value)).ToList()
            ' Cells 3 and 4 of the invoice's row are 2 × 4 = 8 sold and 2 × 2,50 = 5 of cost,
            ' shown with three decimals and a comma.
            Assert.Equal(New String() {"8,000", "5,000"}, celulas.Skip(3).Take(2).ToArray())
        End Using
    End Sub

End Class

End Namespace
