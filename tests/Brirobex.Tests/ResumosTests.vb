Imports System.IO
Imports System.Reflection
Imports System.Xml.Linq

''' <summary>
''' The sales and purchase summaries, the home dashboard and Principal's tools (Principal, ribbon
''' Reports and Tools, and the home screen).
''' </summary>
Public Class ResumosTests

    ''' <summary>
    ''' xUnit builds a new instance of the class for each test, so Apoio.Prepara runs before every
    ''' test. The tests below rely on it for the shared Principal screen and for the short date form
    ''' that the letters alert compares against.
    ''' </summary>
    Public Sub New()
        Apoio.Prepara()
    End Sub

    ''' <summary>
    ''' Sets a form's two date pickers by name. The defaults fit Resumo_Vendas, Resumo_Compras and
    ''' Intrastat; VendasCategoria, VendasPorGrupoClientes and frmSaft pass their own picker names.
    ''' The end date is not checked against the start, so a test can give an end before the start.
    ''' </summary>
    Private Shared Sub Periodo(ByVal frm As Form, ByVal inicio As Date, ByVal fim As Date, Optional ByVal nomeInicio As String = "DtpData_Inicio", Optional ByVal nomeFim As String = "DtpData_Fim")
        Ctl(Of DateTimePicker)(frm, nomeInicio).Value = inicio
        Ctl(Of DateTimePicker)(frm, nomeFim).Value = fim
    End Sub

    <Fact>
    Public Sub ResumoDeVendasPorDataListaAFaturaEImprimeODetalhe()
        ' The test takes the document's visible Codigo from DOCUMENTO_CB by its Codigo_Auto,
        ' because the grid and the report show that code and not the key NovaFatura returns.
        Dim cliente As String = NovoClienteNum()
        Dim ft As Long = NovaFatura(cliente, 200D)
        Dim codigo As String = CStr(Valor("SELECT Codigo FROM DOCUMENTO_CB WHERE Codigo_Auto = @p0", ft))

        Using j As New Dialogos, frm As New Brirobex.Resumo_Vendas
            Abre(frm)
            Periodo(frm, Date.Today.AddDays(-30), Date.Today)
            ' BtnOk runs the query. Espera follows each click so that the grid and the report have
            ' caught up before the asserts read them.
            Ctl(Of Button)(frm, "BtnOk").PerformClick()
            Espera()
            Dim grelha = Ctl(Of DataGridView)(frm, "ResumoVendasDataGridView")
            Assert.Contains(grelha.Rows.Cast(Of DataGridViewRow)(), Function(r) CStr(r.Cells("Codigo").Value) = codigo)
            ' Unticking chkResumido makes the Geral menu item print the detailed report. The
            ' report name asserted below depends on it.
            Ctl(Of CheckBox)(frm, "chkResumido").Checked = False
            Ctl(Of ToolStripMenuItem)(frm, "GeralToolStripMenuItem").PerformClick()
            Espera()
            ' Dialogos records every message box the form raises, so an empty list means printing
            ' ran without an error or warning box.
            Assert.Empty(j.Mensagens)
            Dim texto As String = j.Relatorio("Resumo_De_Vendas_Detalhado")
            Assert.NotNull(texto)
            Assert.Contains(codigo, texto)
            Assert.Contains("FACTURAS", texto)
            ' By date, the header names none of the (hidden) picker's customers.
            Dim filtro = Ctl(Of DataGridView)(frm, "FiltroDataGridView")
            ' In the by-date query the filter grid still has a selected row even though it is
            ' hidden. Its name column, cell 1, is the value checked next.
            Assert.NotEmpty(filtro.SelectedRows)
            ' The report text is split on line feeds, and no whole line may equal the selected
            ' row's name. A header line naming that customer would make this fail.
            Assert.DoesNotContain(CStr(filtro.SelectedRows(0).Cells(1).Value), texto.Split(CChar(vbLf)))
        End Using
    End Sub

    <Fact>
    Public Sub ResumoDeVendasComFimAntesDoInicioNaoMostraVendas()
        Dim cliente As String = NovoClienteNum()
        NovaFatura(cliente, 80D)
        Using j As New Dialogos, frm As New Brirobex.Resumo_Vendas
            Abre(frm)
            ' The start is today and the end is thirty days back, so no document date can fall in
            ' the range. The grid is expected to be empty, not an error.
            Periodo(frm, Date.Today, Date.Today.AddDays(-30))
            Ctl(Of Button)(frm, "BtnOk").PerformClick()
            Espera()
            ' The count skips the grid's new row placeholder. A grid that allows adding rows still
            ' shows that one row when no data is loaded.
            Assert.Equal(0, Ctl(Of DataGridView)(frm, "ResumoVendasDataGridView").Rows.Cast(Of DataGridViewRow)().Count(Function(r) Not r.IsNewRow))
        End Using
    End Sub

    <Fact>
    Public Sub ResumoDeVendasPorClienteImprimeAgrupadoPorTipo()
        Dim cliente As String = NovoClienteNum()
        ' Codigo turns the Codigo_Auto from NovaFatura into the document code that the printed
        ' report shows.
        Dim ft As String = Codigo(NovaFatura(cliente, 120D))
        Using j As New Dialogos, frm As New Brirobex.Resumo_Vendas
            Abre(frm)
            Periodo(frm, Date.Today.AddDays(-30), Date.Today)
            ' Index 1 of GbConsulta switches the query to customers. Espera lets the filter grid
            ' reload with the customer list before a row is picked.
            Ctl(Of ComboBox)(frm, "GbConsulta").SelectedIndex = 1
            Espera()
            Dim filtro = Ctl(Of DataGridView)(frm, "FiltroDataGridView")
            filtro.ClearSelection()
            ' The customer's code is in cell 0 of the filter grid. First throws if the new
            ' customer is missing from the list, which fails the test at this point.
            filtro.Rows.Cast(Of DataGridViewRow)().First(Function(r) CStr(r.Cells(0).Value) = cliente).Selected = True
            Ctl(Of CheckBox)(frm, "chkResumido").Checked = False
            Ctl(Of ToolStripMenuItem)(frm, "AgrupadoToolStripMenuItem").PerformClick()
            Espera()
            Dim texto As String = j.Relatorio("Resumo_De_Vendas_AG")
            Assert.NotNull(texto)
            Assert.Contains(ft, texto)
            ' The grouped report is expected to carry a "Cliente " line followed by the customer
            ' code. That matches the names NovoClienteNum gives, as the later search test also
            ' asserts.
            Assert.Contains("Cliente " & cliente, texto)
        End Using
    End Sub

    <Fact>
    Public Sub ResumoDeComprasImprimeOResumoPorTipo()
        Dim fornecedor As String = Numero()
        ' The trailing 14 is the document type of the purchase. The assert below reads that type's
        ' description from TIPOS_DOCUMENTOS instead of hard-coding the text.
        NovaFaturaArtigo(fornecedor, NovoProduto("Compras"), 2D, 50D, 14)
        Using j As New Dialogos, frm As New Brirobex.Resumo_Compras
            Abre(frm)
            Periodo(frm, Date.Today.AddDays(-30), Date.Today)
            ' Resumo_Compras prints from a toolbar item, not from BtnOk, so the item is found as a
            ' ToolStripItem.
            Ctl(Of ToolStripItem)(frm, "btnImprimir").PerformClick()
            Espera()
            Assert.Empty(j.Mensagens)
            Dim texto As String = j.Relatorio("Resumo_De_Compras")
            Assert.NotNull(texto)
            Assert.Contains(CStr(Valor("SELECT Descricao FROM TIPOS_DOCUMENTOS WHERE Codigo = 14")), texto)
        End Using
    End Sub

    <Fact>
    Public Sub VendasPorCategoriaSomaOsArtigosDaCategoriaEImprime()
        ' A category name unique to this run keeps other tests' products out of the category
        ' totals. That is why the grid's first row can be taken as this product.
        Dim categoria As String = "Cat" & Numero()
        Dim produto As String = NovoProduto(categoria)
        NovaFaturaArtigo(NovoClienteNum(), produto, 3D, 10D)
        Using j As New Dialogos, frm As New Brirobex.VendasCategoria
            Abre(frm)
            Periodo(frm, Date.Today.AddDays(-30), Date.Today, "dtpData_Inicio", "dtpData_Fim")
            ' ComboBoxEx1 is reached as a plain Control and only its Text is set. The form is
            ' expected to read the category from that text.
            Ctl(Of Control)(frm, "ComboBoxEx1").Text = categoria
            Ctl(Of ToolStripItem)(frm, "ToolStripButton1").PerformClick()
            Espera()
            Dim grelha = Ctl(Of DataGridView)(frm, "DataGridViewX1")
            Assert.Equal(produto, CStr(grelha.Rows(0).Cells("Cod_Prod").Value))
            ' Preco_Total sums quantity times unit price for the category's lines: 3 × 10 gives
            ' 30.
            Assert.Equal(30D, CDec(grelha.Rows(0).Cells("Preco_Total").Value))
            Dim texto As String = j.Relatorio("Resumo_De_Vendas_Categoria")
            Assert.Contains(produto, texto)
            Assert.Contains("Categoria : " & categoria, texto)
        End Using
    End Sub

    <Fact>
    Public Sub VendasPorVendedorImprimeAsVendasDoGrupo()
        ' SCOPE_IDENTITY in the same batch returns the key of the group just inserted. The INT
        ' cast lets CInt read the scalar.
        Dim grupo As Integer = CInt(Valor("INSERT INTO GRUPOS_CLIENTES (Descricao) VALUES ('Grupo teste'); SELECT CAST(SCOPE_IDENTITY() AS INT)"))
        ' The accounting code is built from Numero with its first three characters dropped. The
        ' same number also feeds the Apelido "v" & contab.
        Dim contab As Integer = CInt(Numero().Substring(3))
        ' The salesperson row links to the group through Grupo_Clientes. The returned key is then
        ' stored on the invoice as the vendedor.
        Dim vendedor As Integer = CInt(Valor("INSERT INTO FUNCIONARIOS (Nome, Apelido, Nivel, Activo, Vendedor, CodContabilistico, Grupo_Clientes) VALUES ('Vendedor teste', @p0, 2, 1, 1, @p1, @p2); SELECT CAST(SCOPE_IDENTITY() AS INT)", "v" & contab, contab, grupo))
        Dim ft As String = Codigo(NovaFaturaArtigo(NovoClienteNum(), NovoProduto("Geral"), 1D, 99D, vendedor:=vendedor))
        Using j As New Dialogos, frm As New Brirobex.VendasPorGrupoClientes
            Abre(frm)
            Periodo(frm, Date.Today.AddDays(-30), Date.Today, "DataInicial", "DataFinal")
            Dim grelha = Ctl(Of DataGridView)(frm, "GRUPOS_CLIENTESDataGridView")
            ' Setting CurrentCell moves the grid's current row to the new group, and the form
            ' reads the group from that row. Selecting the row alone would not change the current
            ' row.
            grelha.CurrentCell = grelha.Rows.Cast(Of DataGridViewRow)().First(Function(r) CInt(r.Cells(0).Value) = grupo).Cells(0)
            Ctl(Of ToolStripItem)(frm, "ToolStripButton1").PerformClick()
            Espera()
            Dim texto As String = j.Relatorio("VendasPorVendedor")
            Assert.NotNull(texto)
            Assert.Contains(ft, texto)
            ' The printed header joins "Vendedor : " with the group's description, not with the
            ' salesperson's name.
            Assert.Contains("Vendedor : Grupo teste", texto)
        End Using
    End Sub

    <Fact>
    Public Sub MapaClienteProdutoImprimeAsVendasDoArtigoAoCliente()
        Dim cliente As String = NovoClienteNum()
        Dim produto As String = NovoProduto("Geral")
        Dim ft As String = Codigo(NovaFaturaArtigo(cliente, produto, 4D, 12.5D))
        Using j As New Dialogos, frm As New Brirobex.MapaClienteProduto
            Abre(frm)
            Dim clientes = Ctl(Of DataGridView)(frm, "CLIENTESDataGridView")
            Dim produtos = Ctl(Of DataGridView)(frm, "PRODUTOSDataGridView")
            clientes.ClearSelection()
            ' Both grids are searched by their named code columns. Each gets exactly one selected
            ' row, so the map covers one customer and one product.
            clientes.Rows.Cast(Of DataGridViewRow)().First(Function(r) CStr(r.Cells("CodCliente").Value) = cliente).Selected = True
            produtos.ClearSelection()
            produtos.Rows.Cast(Of DataGridViewRow)().First(Function(r) CStr(r.Cells("CodProduto").Value) = produto).Selected = True
            Ctl(Of ToolStripItem)(frm, "ToolStripButton1").PerformClick()
            Espera()
            Dim texto As String = j.Relatorio("Mapa_Produtos_Cliente")
            Assert.NotNull(texto)
            Assert.Contains(ft, texto)
        End Using
    End Sub

    <Fact>
    Public Sub ListagemDeClientesPorZonaImprimeOsClientesDaZona()
        ' A new zone keeps the listing to customers made here. NovoClienteNum(zona) places the new
        ' customer in it.
        Dim zona As Integer = CInt(Valor("INSERT INTO ZONAS (Descricao) VALUES ('Zona teste'); SELECT CAST(SCOPE_IDENTITY() AS INT)"))
        Dim cliente As String = NovoClienteNum(zona)
        Using j As New Dialogos, frm As New Brirobex.ListaClientesZona
            Abre(frm)
            Dim grelha = Ctl(Of DataGridView)(frm, "ZONASDataGridView")
            grelha.ClearSelection()
            ' The zone is found by its Codigo cell and selected after ClearSelection, so it is the
            ' only selected zone.
            grelha.Rows.Cast(Of DataGridViewRow)().First(Function(r) CInt(r.Cells("Codigo").Value) = zona).Selected = True
            Ctl(Of ToolStripItem)(frm, "ToolStripButton1").PerformClick()
            Espera()
            Dim texto As String = j.Relatorio("ListagemClientesZona")
            Assert.NotNull(texto)
            Assert.Contains("Cliente " & cliente, texto)
        End Using
    End Sub

    <Fact>
    Public Sub ResumoDeVendasDeArtigosImprimeAsAreasVendidas()
        NovaFaturaArtigo(NovoClienteNum(), NovoProduto("Geral"), 7D, 10D)
        Using j As New Dialogos, frm As New Brirobex.Intrastat
            Abre(frm)
            Periodo(frm, Date.Today.AddDays(-30), Date.Today)
            ' Index 0 is the by-document-type query of the Intrastat form. The report is expected
            ' to group sales by type, with a "VD | m2" line.
            Ctl(Of ComboBox)(frm, "GbConsulta").SelectedIndex = 0
            Ctl(Of ToolStripItem)(frm, "btnImprimir").PerformClick()
            Espera()
            Dim texto As String = j.Relatorio("Listagem_Intrastat")
            Assert.NotNull(texto)
            Assert.Contains("LISTAGEM INTRASTAT", texto)
            Assert.Contains("VD | m2", texto)
        End Using
    End Sub

    ''' <summary>A salesperson found by name in the list gives the totals of the invoices they sold.</summary>
    <Fact>
    Public Sub IntrastatPorVendedorProcuradoPeloNomeSomaAsSuasVendas()
        Dim nome As String = "Vendedor " & Numero()
        ' The whole Numero is used as the accounting code here, and it is also the value passed as
        ' vendedor. The filter by name must still find the invoice, which shows that documents
        ' carry the accounting code.
        Dim conta As Integer = CInt(Numero())
        Exec("INSERT INTO FUNCIONARIOS (Nome, Activo, Vendedor, CodContabilistico) VALUES (@p0, 1, 1, @p1)", nome, conta)
        NovaFaturaArtigo(NovoClienteNum(), NovoProduto("Geral"), 7D, 10D, vendedor:=conta)
        Using j As New Dialogos, frm As New Brirobex.Intrastat
            Abre(frm)
            Periodo(frm, Date.Today.AddDays(-30), Date.Today)
            Ctl(Of ComboBox)(frm, "GbConsulta").SelectedIndex = 1
            Espera()
            ' Typing the name into the search box filters the salesperson list. The Espera after
            ' it lets the filter run before row 0 is taken as the match.
            Ctl(Of ToolStripTextBox)(frm, "ToolStripTextBox1").Text = nome
            Espera()
            Dim lista = Ctl(Of DataGridView)(frm, "FiltroDataGridView")
            lista.ClearSelection()
            lista.Rows(0).Selected = True
            Ctl(Of Button)(frm, "BtnOk").PerformClick()
            Espera()
            ' The first result row is the VD type. Its cell 2 holds the summed quantity, 7, from
            ' the single line of seven units.
            Dim vd = Ctl(Of DataGridView)(frm, "ResumoVendasDataGridView").Rows(0)
            Assert.Equal("VD", CStr(vd.Cells(0).Value))
            Assert.Equal(7D, CDec(vd.Cells(2).Value))
        End Using
    End Sub

    ''' <summary>The listings printed with no line picked in their list run no broken query.</summary>
    <Fact>
    Public Sub ListagensSemLinhaEscolhidaNaoFalham()
        ' Each of the four listings is opened, its list is cleared of selection, and its print
        ' item is clicked. None may produce a report, and only MapaClienteProduto is expected to
        ' answer with a message.
        Using j As New Dialogos, frm As New Brirobex.ListaClientesZona
            Abre(frm)
            Ctl(Of DataGridView)(frm, "ZONASDataGridView").ClearSelection()
            Ctl(Of ToolStripItem)(frm, "ToolStripButton1").PerformClick()
            Espera()
            Assert.Empty(j.Relatorios)
        End Using
        Using j As New Dialogos, frm As New Brirobex.ListaClientesVendedor
            Abre(frm)
            Ctl(Of DataGridView)(frm, "GRUPOS_CLIENTESDataGridView").ClearSelection()
            Ctl(Of ToolStripItem)(frm, "ToolStripButton1").PerformClick()
            Espera()
            Assert.Empty(j.Relatorios)
        End Using
        Using j As New Dialogos, frm As New Brirobex.MapaClienteProduto
            Abre(frm)
            Ctl(Of DataGridView)(frm, "PRODUTOSDataGridView").ClearSelection()
            Ctl(Of ToolStripItem)(frm, "ToolStripButton1").PerformClick()
            Espera()
            ' MapaClienteProduto warns with exactly this one message when no product is picked.
            ' The other listings print nothing and show no message.
            Assert.Equal({"Nenhum produto seleccionado!"}, j.Mensagens)
            Assert.Empty(j.Relatorios)
        End Using
        Using j As New Dialogos, frm As New Brirobex.Vendedores
            Abre(frm)
            Ctl(Of DataGridView)(frm, "FUNCIONARIOSDataGridView1").ClearSelection()
            Ctl(Of ToolStripItem)(frm, "ToolStripButton3").PerformClick()
            Espera()
            Assert.Empty(j.Relatorios)
        End Using
    End Sub

    <Fact>
    Public Sub SaftDeFaturacaoDoMesTemAEstruturaDoFicheiro()
        Dim cliente As String = NovoClienteNum()
        Dim produto As String = NovoProduto("Geral")
        ' The invoice is written to DOCFINAL rather than DOCUMENTO_CB, and Codigo is told the
        ' table so it reads the code from there. The export reads DOCFINAL_CB, which is why ATCUD
        ' is set on that table next.
        Dim ft As String = Codigo(NovaFaturaArtigo(cliente, produto, 2D, 40D, tabela:="DOCFINAL"), "DOCFINAL")
        Dim atcud As String = "AAAA0001-" & Numero()
        Exec("UPDATE DOCFINAL_CB SET ATCUD = @p0 WHERE Codigo = @p1", atcud, ft)
        Dim ficheiro As String = Path.Combine(Path.GetTempPath(), "saft_" & Numero() & ".xml")
        Using j As New Dialogos, frm As New Brirobex.frmSaft
            ' Dialogos hands any other form it meets, here the save dialog, to AceitaFicheiro,
            ' which types the temp path and confirms. The export therefore lands at a path the
            ' test knows.
            j.Outros = Function(f) AceitaFicheiro(f, ficheiro)
            Abre(frm)
            Periodo(frm, Date.Today.AddDays(-20), Date.Today, "DtpInicio", "DtpFinal")
            Ctl(Of Button)(frm, "Button1").PerformClick()
            Espera()
            ' The joined messages become the failure text, so a failed export shows what the form
            ' said.
            Assert.True(j.Viu("Ficheiro SAF-T criado com sucesso!"), String.Join(" / ", j.Mensagens))
        End Using
        Dim ns As XNamespace = "urn:OECD:StandardAuditFile-Tax:PT_1.04_01"
        Dim doc = XDocument.Load(ficheiro)
        ' The root's children must be exactly these three, in this order. Extra or reordered
        ' sections fail the test.
        Assert.Equal(New String() {"Header", "MasterFiles", "SourceDocuments"}, doc.Root.Elements().Select(Function(e) e.Name.LocalName).ToArray())
        ' The header's tax registration number is compared with a fixed value expected from the
        ' test database's company settings.
        Assert.Equal("999999990", doc.Root.Element(ns + "Header").Element(ns + "TaxRegistrationNumber").Value)
        Dim mf = doc.Root.Element(ns + "MasterFiles")
        Assert.Contains(mf.Elements(ns + "Customer"), Function(c) c.Element(ns + "CustomerID").Value = cliente)
        Assert.Contains(mf.Elements(ns + "Product"), Function(p) p.Element(ns + "ProductCode").Value = produto)
        ' The tax table must hold an entry coded NOR at 23.00. The gross total below depends on
        ' that rate.
        Assert.Contains(mf.Element(ns + "TaxTable").Elements(ns + "TaxTableEntry"), Function(t) t.Element(ns + "TaxCode").Value = "NOR" AndAlso t.Element(ns + "TaxPercentage").Value = "23.00")
        ' Single fails if the invoice is missing or appears twice in SalesInvoices.
        Dim fatura = doc.Root.Element(ns + "SourceDocuments").Element(ns + "SalesInvoices").Elements(ns + "Invoice").Single(Function(i) i.Element(ns + "InvoiceNo").Value = ft)
        Assert.Equal("FT", fatura.Element(ns + "InvoiceType").Value)
        Assert.Equal(atcud, fatura.Element(ns + "ATCUD").Value)
        Dim linha = fatura.Element(ns + "Line")
        Assert.Equal(produto, linha.Element(ns + "ProductCode").Value)
        Assert.Equal("80.00", linha.Element(ns + "CreditAmount").Value)
        ' The line amount is 2 × 40 = 80.00. Adding 23% tax of 18.40 gives the gross total of
        ' 98.40.
        Assert.Equal("98.40", fatura.Element(ns + "DocumentTotals").Element(ns + "GrossTotal").Value)
        File.Delete(ficheiro)
    End Sub

    <Fact>
    Public Sub SaftDeixaDeForaODiaSeguinteAoFim()
        Dim cliente As String = NovoClienteNum()
        Dim dentro As String = NovoProduto("Geral")
        Dim fora As String = NovoProduto("Geral")
        Dim ftDentro As String = Codigo(NovaFaturaArtigo(cliente, dentro, 1D, 10D, tabela:="DOCFINAL"), "DOCFINAL")
        ' Moving the first invoice five days back puts it inside a period that ends three days
        ' ago. The second invoice keeps its issue date and falls after the end.
        Exec("UPDATE DOCFINAL_CB SET DataEmissao = @p0 WHERE Codigo = @p1", Date.Today.AddDays(-5), ftDentro)
        ' Issued (date only) the day after the period's end.
        Dim ftFora As String = Codigo(NovaFaturaArtigo(cliente, fora, 1D, 10D, tabela:="DOCFINAL"), "DOCFINAL")
        Dim ficheiro As String = Path.Combine(Path.GetTempPath(), "saft_" & Numero() & ".xml")
        Using j As New Dialogos, frm As New Brirobex.frmSaft
            j.Outros = Function(f) AceitaFicheiro(f, ficheiro)
            Abre(frm)
            ' The period runs from twenty days back to three days back, so an invoice after that
            ' end must be left out.
            Periodo(frm, Date.Today.AddDays(-20), Date.Today.AddDays(-3), "DtpInicio", "DtpFinal")
            Ctl(Of Button)(frm, "Button1").PerformClick()
            Espera()
            Assert.True(j.Viu("Ficheiro SAF-T criado com sucesso!"), String.Join(" / ", j.Mensagens))
        End Using
        Dim ns As XNamespace = "urn:OECD:StandardAuditFile-Tax:PT_1.04_01"
        Dim doc = XDocument.Load(ficheiro)
        ' MasterFiles is checked as well as SalesInvoices. A product sold only on the excluded
        ' invoice must not be listed among the products either.
        Dim produtos = doc.Root.Element(ns + "MasterFiles").Elements(ns + "Product").Select(Function(e) e.Element(ns + "ProductCode").Value).ToList()
        Dim faturas = doc.Root.Element(ns + "SourceDocuments").Element(ns + "SalesInvoices").Elements(ns + "Invoice").Select(Function(e) e.Element(ns + "InvoiceNo").Value).ToList()
        Assert.Contains(dentro, produtos)
        Assert.Contains(ftDentro, faturas)
        Assert.DoesNotContain(fora, produtos)
        Assert.DoesNotContain(ftFora, faturas)
        File.Delete(ficheiro)
    End Sub

    <Fact>
    Public Sub SaftDeGuiasComUmaGuiaSemLinhasSomaAsOutras()
        Dim cliente As String = NovoClienteNum()
        ' Both documents use tipo 8 in DOCFINAL. The test expects them among the movement-of-goods
        ' documents of the export.
        Dim comLinha As Long = NovaFaturaArtigo(cliente, NovoProduto("Geral"), 3D, 10D, tipo:=8, tabela:="DOCFINAL")
        Dim semLinhas As Long = NovaFaturaArtigo(cliente, NovoProduto("Geral"), 1D, 10D, tipo:=8, tabela:="DOCFINAL")
        ' Deleting the second guide's lines leaves a header with no lines. The export must still
        ' total the other guide instead of failing on it.
        Exec("DELETE FROM DOCFINAL_LN WHERE Codigo = @p0", semLinhas)
        ' A day of its own, so that no other test's guides are in the period.
        Dim dia As New Date(2009, 2, 17)
        ' Both guides are moved to the same fixed past day, and the export period below is that
        ' single day.
        Exec("UPDATE DOCFINAL_CB SET DataEmissao = @p0 WHERE Codigo_Auto IN (@p1, @p2)", dia, comLinha, semLinhas)
        Dim ficheiro As String = Path.Combine(Path.GetTempPath(), "saft_" & Numero() & ".xml")
        Try
            Using j As New Dialogos, frm As New Brirobex.frmSaft
                j.Outros = Function(f) AceitaFicheiro(f, ficheiro)
                Abre(frm)
                Periodo(frm, dia, dia, "DtpInicio", "DtpFinal")
                ' RadioButton2 selects the guides export, which fills MovementOfGoods instead of
                ' SalesInvoices.
                Ctl(Of RadioButton)(frm, "RadioButton2").Checked = True
                Ctl(Of Button)(frm, "Button1").PerformClick()
                Espera()
                Assert.True(j.Viu("Ficheiro SAF-T criado com sucesso!"), String.Join(" / ", j.Mensagens))
            End Using
            Dim ns As XNamespace = "urn:OECD:StandardAuditFile-Tax:PT_1.04_01"
            Dim guias = XDocument.Load(ficheiro).Root.Element(ns + "SourceDocuments").Element(ns + "MovementOfGoods")
            ' Only the three-unit guide has a line, so there is one movement line and a total of
            ' 3.00. Both guides still appear as StockMovement entries, which is why the count is
            ' 2.
            Assert.Equal("1", guias.Element(ns + "NumberOfMovementLines").Value)
            Assert.Equal("3.00", guias.Element(ns + "TotalQuantityIssued").Value)
            Assert.Equal(2, guias.Elements(ns + "StockMovement").Count())
        Finally
            ' The finally block removes both guides and the file even when an assert fails.
            ' Otherwise the rows would remain on that fixed day for later runs.
            Exec("DELETE FROM DOCFINAL_LN WHERE Codigo IN (@p0, @p1)", comLinha, semLinhas)
            Exec("DELETE FROM DOCFINAL_CB WHERE Codigo_Auto IN (@p0, @p1)", comLinha, semLinhas)
            File.Delete(ficheiro)
        End Try
    End Sub

    <Fact>
    Public Sub ResumoDeVendasPorDataDeixaDeForaODiaSeguinteAoFim()
        Dim cliente As String = NovoClienteNum()
        ' The period below ends two days ago. The test expects the dias:=3 invoice inside it and
        ' the dias:=1 invoice outside it.
        Dim dentro As String = Codigo(NovaFatura(cliente, 50D, dias:=3))
        Dim fora As String = Codigo(NovaFatura(cliente, 70D, dias:=1))
        Using j As New Dialogos, frm As New Brirobex.Resumo_Vendas
            Abre(frm)
            Periodo(frm, Date.Today.AddDays(-30), Date.Today.AddDays(-2))
            Dim grelha = Ctl(Of DataGridView)(frm, "ResumoVendasDataGridView")
            ' All four types (the default), then invoices only.
            For Each tipo As String In {"chkVD", "chkNTC", "chkNTD", Nothing}
                ' The first pass queries with the default types. At the end of each pass all three
                ' type boxes are unticked, so every later pass queries invoices only. The Nothing
                ' entry makes its pass the last.
                Ctl(Of Button)(frm, "BtnOk").PerformClick()
                Espera()
                Dim codigos = grelha.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells("Codigo").Value)).ToList()
                Assert.Contains(dentro, codigos)
                Assert.DoesNotContain(fora, codigos)
                If tipo Is Nothing Then Exit For
                For Each outro As String In {"chkVD", "chkNTC", "chkNTD"}
                    Ctl(Of CheckBox)(frm, outro).Checked = False
                Next
            Next
            ' SemMensagens asserts that none of the passes raised a message box.
            SemMensagens(j)
        End Using
    End Sub

    <Fact>
    Public Sub ResumoDeVendasPorVendedorProcuraEListaPeloCodigoDaGrelha()
        Dim contab As Integer = CInt(Numero().Substring(3))
        Dim nome As String = "Vendedor " & contab
        ' The salesperson gets no group, because this test finds them through the summary's own
        ' salesperson filter and not through a customer group.
        Exec("INSERT INTO FUNCIONARIOS (Nome, Apelido, Nivel, Activo, Vendedor, CodContabilistico) VALUES (@p0, @p1, 2, 1, 1, @p2)", nome, "v" & contab, contab)
        ' A document carries the salesperson's accounting code, as Documentos' salesperson box stores it.
        Dim cliente As String = NovoClienteNum()
        Dim ft As String = Codigo(NovaFaturaArtigo(cliente, NovoProduto("Geral"), 1D, 30D, vendedor:=contab))
        Using j As New Dialogos, frm As New Brirobex.Resumo_Vendas
            Abre(frm)
            Periodo(frm, Date.Today.AddDays(-30), Date.Today)
            ' Index 2 of GbConsulta lists salespeople in the filter grid, with code in cell 0 and
            ' name in cell 1.
            Ctl(Of ComboBox)(frm, "GbConsulta").SelectedIndex = 2
            Espera()
            Dim filtro = Ctl(Of DataGridView)(frm, "FiltroDataGridView")
            Dim caixa = Ctl(Of ToolStripTextBox)(frm, "ToolStripTextBox1")
            ' The Código menu item makes the search box match on the code. Later, the Nome item
            ' switches it to the name before the name is typed.
            Ctl(Of ToolStripMenuItem)(frm, "CódigoToolStripMenuItem").PerformClick()
            caixa.Text = contab.ToString()
            Espera()
            Assert.Contains(filtro.Rows.Cast(Of DataGridViewRow)(), Function(r) CStr(r.Cells(0).Value) = contab.ToString() AndAlso CStr(r.Cells(1).Value) = nome)
            Ctl(Of ToolStripMenuItem)(frm, "NomeToolStripMenuItem").PerformClick()
            caixa.Text = nome
            Espera()
            ' Single requires the name search to return this salesperson exactly once, and that
            ' row must still carry the accounting code as its code.
            Dim linha = filtro.Rows.Cast(Of DataGridViewRow)().Single(Function(r) CStr(r.Cells(1).Value) = nome)
            Assert.Equal(contab.ToString(), CStr(linha.Cells(0).Value))
            filtro.ClearSelection()
            linha.Selected = True
            ' The detailed query still has to list the invoice, which shows that the selected
            ' row's code matches the vendedor stored on the document.
            Ctl(Of CheckBox)(frm, "chkResumido").Checked = False
            Ctl(Of Button)(frm, "BtnOk").PerformClick()
            Espera()
            Assert.Contains(Ctl(Of DataGridView)(frm, "ResumoVendasDataGridView").Rows.Cast(Of DataGridViewRow)(), Function(r) CStr(r.Cells("Codigo").Value) = ft)
            ' A cleared box lists everyone again, with the grid's code and the name.
            caixa.Text = ""
            Espera()
            ' Convert.ToString reads a DBNull cell as an empty string, where CStr would throw.
            ' That matters now that every salesperson is listed.
            Assert.Contains(filtro.Rows.Cast(Of DataGridViewRow)(), Function(r) Convert.ToString(r.Cells(0).Value) = contab.ToString() AndAlso Convert.ToString(r.Cells(1).Value) = nome)
            ' Switching to customers, then typing and clearing the box, checks that the cleared
            ' customer list also shows the customer code in cell 0 and the name in cell 1.
            Ctl(Of ComboBox)(frm, "GbConsulta").SelectedIndex = 1
            caixa.Text = cliente : Espera()
            caixa.Text = "" : Espera()
            Assert.Contains(filtro.Rows.Cast(Of DataGridViewRow)(), Function(r) Convert.ToString(r.Cells(0).Value) = cliente AndAlso Convert.ToString(r.Cells(1).Value) = "Cliente " & cliente)
            SemMensagens(j)
        End Using
    End Sub

    <Fact>
    Public Sub ResumoDeComprasPorFornecedorSemFornecedorEscolhidoNaoListaNada()
        Using j As New Dialogos, frm As New Brirobex.Resumo_Compras
            Abre(frm)
            Periodo(frm, Date.Today.AddDays(-30), Date.Today)
            ' Index 1 lists suppliers. With the selection cleared before each query, neither the
            ' summary nor the detailed query may list anything, and SemMensagens checks that
            ' neither raised a box.
            Ctl(Of ComboBox)(frm, "GbConsulta").SelectedIndex = 1
            Espera()
            ' Summary, then detailed.
            For Each resumido As Boolean In {True, False}
                Ctl(Of CheckBox)(frm, "chkResumido").Checked = resumido
                Ctl(Of DataGridView)(frm, "FiltroDataGridView").ClearSelection()
                Ctl(Of Button)(frm, "BtnOk").PerformClick()
                Espera()
                Assert.Equal(0, Ctl(Of DataGridView)(frm, "ResumoVendasDataGridView").Rows.Cast(Of DataGridViewRow)().Count(Function(r) Not r.IsNewRow))
            Next
            SemMensagens(j)
        End Using
    End Sub

    <Fact>
    Public Sub VendasPorCategoriaNotaDeCreditoTiraAQuantidade()
        Dim categoria As String = "Cat" & Numero()
        Dim produto As String = NovoProduto(categoria)
        ' tipo:=11 creates the credit note. The category summary is expected to turn its 3 × 10
        ' into a negative quantity and total.
        NovaFaturaArtigo(NovoClienteNum(), produto, 3D, 10D, tipo:=11)
        Using j As New Dialogos, frm As New Brirobex.VendasCategoria
            Abre(frm)
            Periodo(frm, Date.Today.AddDays(-30), Date.Today, "dtpData_Inicio", "dtpData_Fim")
            Ctl(Of Control)(frm, "ComboBoxEx1").Text = categoria
            ' This test refreshes through ButtonX1, which fills the grid without printing, instead
            ' of the toolbar print item used earlier.
            Ctl(Of DevComponents.DotNetBar.ButtonX)(frm, "ButtonX1").PerformClick()
            Espera()
            Dim linha = Ctl(Of DataGridView)(frm, "DataGridViewX1").Rows(0)
            ' The credit note subtracts, so 3 units at 10 show as -3 and -30.
            Assert.Equal(-30D, CDec(linha.Cells("Preco_Total").Value))
            Assert.Equal(-3D, CDec(linha.Cells("Quantidade").Value))
        End Using
    End Sub

    <Fact>
    Public Sub VendasPorVendedorSemGrupoNaGrelhaNaoImprime()
        Using j As New Dialogos, frm As New Brirobex.VendasPorGrupoClientes
            Abre(frm)
            ' The search is switched to match on names. A name built from a fresh Numero matches
            ' no group, so the grid ends up empty.
            Ctl(Of ToolStripMenuItem)(frm, "NomeClienteToolStripMenuItem").PerformClick()
            Ctl(Of ToolStripTextBox)(frm, "ToolStripTextBox1").Text = "Nenhum grupo " & Numero()
            Espera()
            Assert.Equal(0, Ctl(Of DataGridView)(frm, "GRUPOS_CLIENTESDataGridView").Rows.Cast(Of DataGridViewRow)().Count(Function(r) Not r.IsNewRow))
            Ctl(Of ToolStripItem)(frm, "ToolStripButton1").PerformClick()
            Espera()
            ' With no group in the grid, printing is expected to produce no report and no message.
            Assert.Empty(j.Relatorios)
            SemMensagens(j)
        End Using
    End Sub

    <Fact>
    Public Sub MenuPrincipalAlertaStockMinimoEAbreOsDetalhes()
        ' The product made here is expected to trigger the minimum-stock panel on the home screen
        ' and to appear in the Stock_Minimo report.
        Dim produto As String = NovoProduto("Geral", 0D, 5D)
        Using j As New Dialogos, frm As New Brirobex.MenuPrincipal
            Abre(frm)
            Assert.True(Ctl(Of Control)(frm, "GroupPanel5").Visible)
            Assert.Contains("atingiram o stock minimo", Ctl(Of Control)(frm, "LabelX14").Text)
            ' Clica on LabelX15 opens the detail, which is expected to print the Stock_Minimo
            ' report.
            Clica(Ctl(Of Control)(frm, "LabelX15"))
            Espera()
            Dim texto As String = j.Relatorio("Stock_Minimo")
            Assert.NotNull(texto)
            Assert.Contains(produto, texto)
        End Using
    End Sub

    <Fact>
    Public Sub MenuPrincipalAlertaLetrasAVencerEMostraAsLetras()
        Dim letra As String = "LT " & Numero()
        ' The bill falls due today, and that makes the "a vencer hoje" alert show.
        Exec("INSERT INTO LETRAS_CB (Codigo, Cliente, DataVencimento, Valor) VALUES (@p0, 'Cliente das letras', @p1, 321.5)", letra, Date.Today)
        ' Clearing NOTIFICALETRAS lets the home screen send the bills notice again today.
        Exec("UPDATE CONFIGURACOES SET NOTIFICALETRAS = NULL")
        ' The start time is taken before the screen opens, so only mail files written from now on
        ' count.
        Dim pasta As String = PastaCorreio
        Dim inicio As DateTime = DateTime.Now
        ' The alert compares the culture's short date with style 105 (dd-mm-yyyy): the program's start
        ' gives that form (Prepara). The notice of the bills goes by mail, encrypted, as the screen opens.
        Using j As New Dialogos, frm As New Brirobex.MenuPrincipal
            Assert.True(PorStartTls(Sub() Abre(frm)))
            ' The mail is found as a file in PastaCorreio written after the start that mentions
            ' the attached RepLetras.pdf.
            Assert.True(Directory.GetFiles(pasta).Any(Function(f) File.GetLastWriteTime(f) >= inicio AndAlso File.ReadAllText(f).Contains("RepLetras.pdf")))
            Assert.Contains("letra(s) a vencer hoje", Ctl(Of Control)(frm, "LabelX8").Text)
            Clica(Ctl(Of Control)(frm, "LabelX9"))
            Espera()
            Dim texto As String = j.Relatorio("RepLetras")
            Assert.NotNull(texto)
            Assert.Contains(letra, texto)
        End Using
    End Sub

    <Fact>
    Public Sub MenuPrincipalEnviaOAvisoDeChequesADepositarPorEmail()
        Dim pasta As String = PastaCorreio
        Dim inicio As DateTime = DateTime.Now
        ' Clearing NOTIFICACHEQUES allows today's cheque notice. After sending, the screen stores
        ' today's date there, as the assert after the screen closes checks.
        Exec("UPDATE CONFIGURACOES SET NOTIFICACHEQUES = NULL")
        ' The cheque is dated today, not deposited, and has status N. These are the conditions the
        ' test expects the cheque alert to pick up.
        Exec("INSERT INTO PAGAMENTO_AUTO_CLI_CB (Codigo, Cod_Cliente, Nome_Cliente, Cheque, Num_Cheque, DataCheque, Depositado, PaymentStatus, Valor_Pagamento, Data_Emissao) VALUES (@p0, '1', 'Cliente cheque', 1, 'CH-77', @p1, 0, 'N', 55, @p1)", "RG T" & Numero(), Date.Today)
        Dim cifrado As Boolean = PorStartTls(
            Sub()
                Using j As New Dialogos, frm As New Brirobex.MenuPrincipal
                    Abre(frm)
                    Assert.Contains("cheque(s) a depositar hoje", Ctl(Of Control)(frm, "LabelX2").Text)
                    Dim fim As DateTime = DateTime.Now.AddSeconds(20)
                    ' The mail can be written after Abre returns, so the loop polls the folder
                    ' every 200 ms for up to twenty seconds. It stops early once a matching file
                    ' appears.
                    Do While DateTime.Now < fim AndAlso Not (Directory.Exists(pasta) AndAlso Directory.GetFiles(pasta).Any(Function(f) File.GetLastWriteTime(f) >= inicio AndAlso File.ReadAllText(f).Contains("RepCheques.pdf")))
                        Espera(200)
                    Loop
                End Using
            End Sub)
        Assert.Equal(Date.Today, CDate(Valor("SELECT NOTIFICACHEQUES FROM CONFIGURACOES")).Date)
        Assert.True(Directory.GetFiles(pasta).Any(Function(f) File.GetLastWriteTime(f) >= inicio AndAlso File.ReadAllText(f).Contains("RepCheques.pdf")))
        ' PorStartTls's result is asserted only after the form is disposed, so that the sending
        ' has finished by the time it is checked.
        Assert.True(cifrado)
    End Sub

    <Fact>
    Public Sub MenuPrincipalEnviaACobrancaDiariaPorEmailCifrado()
        Dim cliente As String = NovoClienteNum()
        Dim email As String = "cobranca" & cliente & "@example.com"
        ' The customer gets an email address, is marked for daily collection and is set to
        ' Tipo_Cliente 2. These are the settings the daily collection run is expected to select.
        Exec("UPDATE CLIENTES SET Email = @p1, Email_Cobr_Diario = 1, Tipo_Cliente = 2 WHERE Codigo_Manual = @p0", cliente, email)
        ' The invoice is 45 days old and out of Contencioso, so it is expected to count as a debt
        ' to chase.
        Exec("UPDATE DOCUMENTO_CB SET Contencioso = 0 WHERE Codigo_Auto = @p0", NovaFatura(cliente, 80D, dias:=45))
        Dim pasta As String = PastaCorreio
        ' The current CobrancasDiarias value is kept so the finally block can put it back.
        ' COBRADIARIO is cleared so today's run is not skipped.
        Dim antes As Object = Valor("SELECT CobrancasDiarias FROM CONFIGURACOES")
        Exec("UPDATE CONFIGURACOES SET CobrancasDiarias = 1, COBRADIARIO = NULL")
        Try
            Assert.True(PorStartTls(
                Sub()
                    Using j As New Dialogos, frm As New Brirobex.MenuPrincipal
                        Abre(frm)
                        Dim fim As DateTime = DateTime.Now.AddSeconds(20)
                        ' The mail is matched by its X-Envelope-To header, which names the
                        ' recipient address set above.
                        Do While DateTime.Now < fim AndAlso Not Directory.GetFiles(pasta).Any(Function(f) File.ReadAllText(f).Contains("X-Envelope-To: " & email))
                            Espera(200)
                        Loop
                    End Using
                End Sub))
            Assert.True(Directory.GetFiles(pasta).Any(Function(f) File.ReadAllText(f).Contains("X-Envelope-To: " & email)))
        Finally
            Exec("UPDATE CONFIGURACOES SET CobrancasDiarias = @p0", antes)
            Exec("UPDATE CLIENTES SET Email_Cobr_Diario = 0 WHERE Codigo_Manual = @p0", cliente)
        End Try
    End Sub

    <Fact>
    Public Sub VerificacaoDeEncomendasOnlineSemATabelaEscondeOAviso()
        Using frm As New Brirobex.MenuPrincipal
            Abre(frm)
            ' The panel is forced visible first, so the assert shows that the tick handler hid it.
            Ctl(Of Control)(frm, "PanelEx1").Visible = True
            Dim relogio = Ctl(Of System.Windows.Forms.Timer)(frm, "EncOnlineTimer")
            ' The private Tick handler is called through reflection with the form's own timer as
            ' sender, so the test does not wait for the timer to fire.
            frm.GetType().GetMethod("EncOnlineTimer_Tick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(frm, New Object() {relogio, EventArgs.Empty})
            Assert.False(Ctl(Of Control)(frm, "PanelEx1").Visible)
        End Using
    End Sub

    <Fact>
    Public Sub EstiloEIdiomaFicamGravados()
        Dim p = Apoio.Principal
        Using j As New Dialogos
            ' Both restart prompts, one per language, are answered No. The language change asks in
            ' German, which is why the second answer is needed.
            j.Responde("reiniciar", DialogResult.No).Responde("neu starten", DialogResult.No)
            ' The ribbon button is raised late-bound through Ctl(Of Object). The style it picks is
            ' expected to be saved as "4" in Definicoes.
            Ctl(Of Object)(p, "ButtonItem16").RaiseClick()
            Assert.Equal("4", CStr(Definicoes("Estilo")))
            Clica(Ctl(Of Control)(p, "ButtonX23"))
            Espera()
            Assert.Equal("de-DE", CStr(Definicoes("idioma")))
            Assert.True(j.Viu("neu starten"))
        End Using
        ' Principal is shared across tests, so the language and style are put back here. If an
        ' assert above fails, these lines do not run.
        Definicoes("idioma") = "pt-PT"
        Definicoes("Estilo") = "7"
    End Sub

    <Fact>
    Public Sub BotaoDaBarraEncolheEExpandeOsAtalhos()
        Dim p = Apoio.Principal
        Dim ribbon = Ctl(Of Object)(p, "RibbonControl1")
        Ctl(Of Object)(p, "ButtonItem22").RaiseClick()
        ' Expanded is read late-bound from the ribbon object. The first click only sets a known
        ' state, and the second must flip it.
        Dim antes As Boolean = ribbon.Expanded
        Ctl(Of Object)(p, "ButtonItem22").RaiseClick()
        Assert.NotEqual(antes, CBool(ribbon.Expanded))
    End Sub

    <Fact>
    Public Sub CopiaDeSegurancaPeloProcedimentoGravaOFicheiro()
        ' The backup goes to a temp path typed into the save dialog by AceitaFicheiro. The test
        ' then checks that the file exists and is not empty.
        Dim ficheiro As String = Path.Combine(Path.GetTempPath(), "copia_" & Numero() & ".bak")
        Using j As New Dialogos
            j.Outros = Function(f) AceitaFicheiro(f, ficheiro)
            Clica(Ctl(Of Control)(Apoio.Principal, "ButtonX28"))
            Espera()
            Assert.DoesNotContain(j.Mensagens, Function(m) m.Contains("Erro"))
        End Using
        Assert.True(File.Exists(ficheiro))
        Assert.True(New FileInfo(ficheiro).Length > 0)
        File.Delete(ficheiro)
    End Sub

    ''' <summary>A backup folder of more than seven characters (PBACKUPLOCAL/PBACKUP) gets the whole file name.</summary>
    <Fact>
    Public Sub CopiaDeSegurancaNumaPastaDeNomeLongo()
        ' The folder name is over seven characters and ends in a slash. Both PBACKUP and
        ' PBACKUPLOCAL point at it.
        Dim pasta As String = Apoio.Pasta("copias") & "/"
        Dim ficheiro As String = Path.Combine(Path.GetTempPath(), "copia_" & Numero() & ".bak")
        ' Both values are read before the update so the finally block can restore them even if the
        ' backup fails.
        Dim antes = Linhas("SELECT PBACKUP, PBACKUPLOCAL FROM CONFIGURACOES").Rows(0)
        Exec("UPDATE CONFIGURACOES SET PBACKUP = @p0, PBACKUPLOCAL = @p0", pasta)
        Try
            Using j As New Dialogos
                j.Outros = Function(f) AceitaFicheiro(f, ficheiro)
                Clica(Ctl(Of Control)(Apoio.Principal, "ButtonX28"))
                Espera()
                Assert.DoesNotContain(j.Mensagens, Function(m) m.Contains("Erro") OrElse m.Contains("Exception"))
            End Using
        Finally
            Exec("UPDATE CONFIGURACOES SET PBACKUP = @p0, PBACKUPLOCAL = @p1", antes(0), antes(1))
        End Try
        Assert.True(File.Exists(ficheiro))
        File.Delete(ficheiro)
    End Sub

    <Fact>
    Public Sub VerificacaoDeActualizacoesPerguntaQuandoHaNovaVersao()
        ' The update server of this machine (scripts/services.sh); the password is kept encoded.
        Dim senha As New String("atualizacoes".Select(Function(c) ChrW(AscW(c) + 128)).ToArray())
        ' The update server, file address, user and encoded password are written to CONFIGURACOES,
        ' and CheckUpdate reads them from there. The password goes in as the parameter built
        ' above.
        Exec("UPDATE CONFIGURACOES SET BD_updateServer = 'updates.brisavio.example', BD_updateFileName = 'http://updates.brisavio.example:8080/UPDATES/brirobex.txt', BD_updateUserName = 'brirobex', BD_updatePassword = @p0", senha)
        Using j As New Dialogos, p As New Brirobex.Principal
            ' The answer No declines the update, so the test only checks that the new-version
            ' prompt was shown.
            j.Responde("nova actualização", DialogResult.No)
            p.CheckUpdate()
            Espera()
            Assert.True(j.Viu("Existe uma nova actualização do programa."), String.Join(" / ", j.Mensagens))
        End Using
    End Sub

    ''' <summary>Answers a save-file dialog with the given path.</summary>
    Friend Shared Function AceitaFicheiro(ByVal f As Form, ByVal caminho As String) As Boolean
        ' The file name box is taken to be the first visible ComboBox with DropDown style in the
        ' dialog. A form without one is not a file dialog, and False leaves it unanswered.
        Dim nome = Todos(f).OfType(Of ComboBox)().FirstOrDefault(Function(c) c.Visible AndAlso c.DropDownStyle = ComboBoxStyle.DropDown)
        If nome Is Nothing Then Return False
        nome.Text = caminho
        ' The mnemonic "&" is removed from button texts, so "&Save" matches "Save". Save, Open and
        ' OK are the accepted confirm buttons, and the check goes by these English texts.
        Dim botao = Todos(f).OfType(Of Button)().FirstOrDefault(Function(b) b.Visible AndAlso (b.Text.Replace("&", "") = "Save" OrElse b.Text.Replace("&", "") = "Open" OrElse b.Text.Replace("&", "") = "OK"))
        If botao Is Nothing Then Return False
        botao.PerformClick()
        Return True
    End Function

    Private Shared Function Todos(ByVal c As Control) As IEnumerable(Of Control)
        ' Each control is yielded before its descendants, depth first. The sequence is lazy, so
        ' FirstOrDefault stops walking the tree at the first match.
        Return c.Controls.Cast(Of Control)().SelectMany(Function(x) {x}.Concat(Todos(x)))
    End Function

End Class
