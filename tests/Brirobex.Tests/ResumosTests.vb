Imports System.IO
Imports System.Reflection
Imports System.Xml.Linq

''' <summary>
''' Answers the message boxes and reads the report previews that the screens open while it is
''' alive (a Windows Forms timer, so it also runs inside their modal loops).
''' </summary>
Friend NotInheritable Class Janelas
    Implements IDisposable

    Private ReadOnly _relogio As New System.Windows.Forms.Timer With {.Interval = 60}
    Private ReadOnly _regras As New List(Of KeyValuePair(Of String, DialogResult))
    Public ReadOnly Mensagens As New List(Of String)
    ''' <summary>Each preview shown: its name and the text of its rows, one line per row.</summary>
    Public ReadOnly Relatorios As New List(Of KeyValuePair(Of String, String))
    ''' <summary>Other modal forms: return True when handled.</summary>
    Public Outros As Func(Of Form, Boolean)

    Public Sub New()
        AddHandler _relogio.Tick, AddressOf Tick
        _relogio.Start()
    End Sub

    Public Function Responde(ByVal texto As String, ByVal resposta As DialogResult) As Janelas
        _regras.Add(New KeyValuePair(Of String, DialogResult)(texto, resposta))
        Return Me
    End Function

    Public Function Viu(ByVal texto As String) As Boolean
        Return Mensagens.Any(Function(m) m.Contains(texto))
    End Function

    ''' <summary>The text of the last preview whose name holds <paramref name="nome"/>, or Nothing.</summary>
    Public Function Relatorio(ByVal nome As String) As String
        Return Relatorios.Where(Function(r) r.Key.Contains(nome)).Select(Function(r) r.Value).LastOrDefault()
    End Function

    Private Sub Tick(ByVal sender As Object, ByVal e As EventArgs)
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If Not f.Visible Then Continue For
            Dim tipo As String = f.GetType().Name
            If tipo = "MessageBoxForm" Then
                Dim texto As String = CStr(f.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(f))
                If f.Tag Is Nothing Then
                    f.Tag = "visto"
                    Mensagens.Add(texto)
                End If
                Dim botoes = f.Controls.OfType(Of Button)().ToList()
                Dim quer As DialogResult = _regras.Where(Function(r) texto.Contains(r.Key)).Select(Function(r) r.Value).DefaultIfEmpty(DialogResult.OK).First()
                Dim botao = botoes.FirstOrDefault(Function(b) b.DialogResult = quer)
                If botao Is Nothing Then botao = botoes.FirstOrDefault(Function(b) b.DialogResult = DialogResult.No OrElse b.DialogResult = DialogResult.OK)
                If botao IsNot Nothing Then botao.PerformClick() Else f.Close()
            ElseIf tipo = "PreviewForm" Then
                Relatorios.Add(New KeyValuePair(Of String, String)(f.Text, Texto(f)))
                f.Close()
            ElseIf f.Modal AndAlso Outros IsNot Nothing Then
                Outros(f)
            End If
        Next
    End Sub

    ''' <summary>The rows of the prepared report a preview shows, as text.</summary>
    Private Shared Function Texto(ByVal f As Form) As String
        Dim rep = f.GetType().GetField("report", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(f)
        Dim linhas As New List(Of String)
        For Each pagina In CType(rep.GetType().GetField("Pages").GetValue(rep), IEnumerable)
            For Each linha In CType(pagina.GetType().GetField("Rows").GetValue(pagina), IEnumerable)
                Dim celulas = CType(linha.GetType().GetField("Cells").GetValue(linha), String())
                linhas.Add(String.Join(" | ", celulas))
            Next
        Next
        Return String.Join(vbLf, linhas)
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        _relogio.Stop()
        _relogio.Dispose()
    End Sub
End Class

Friend Module Misc

    Private _ultimo As Long

    ''' <summary>A new numeric code: the program orders customers by CAST(Codigo_Manual AS INT).</summary>
    Public Function CodigoNumerico() As String
        Dim n As Long = Math.Max(DateTime.Now.Ticks \ 10000 Mod 80000000L + 10000000L, _ultimo + 1)
        _ultimo = n
        Return n.ToString()
    End Function

    Public Function NovoClienteNum(Optional ByVal zona As Object = Nothing) As String
        Dim codigo As String = CodigoNumerico()
        Exec("INSERT INTO CLIENTES (Nome_Cliente, Codigo_Manual, NIF, Morada, Localidade, Cod_Postal, Cidade, Pais, Email, Activo, Moeda, Zona_Cliente, Nacional, Estrangeiro, Email_Cobr_Diario, PagAtrasoBloqueiaDocs, ContratoSEPA, Pagamento, Tipo_IVA) VALUES (@p0, @p1, '123456789', 'Rua Um', 'Lisboa', '1000-001', 'Lisboa', 'Portugal', 'cliente@example.com', 1, 'EUR', @p2, 1, 0, 0, 0, 0, 'PP', 'NOR')",
             "Cliente " & codigo, codigo, zona)
        Return codigo
    End Function

    Private _produto As Integer

    ''' <summary>Clicks a control as the user does, also on a window that is not shown (PerformClick needs a visible control).</summary>
    Public Sub Clica(ByVal c As Control)
        GetType(Control).GetMethod("OnClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(c, New Object() {EventArgs.Empty})
    End Sub

    ''' <summary>A visible stocked product of a category (created when missing), VAT 23%.</summary>
    Public Function NovoProduto(ByVal categoria As String, Optional ByVal existencias As Decimal = 10D, Optional ByVal minimo As Decimal = 2D) As String
        _produto += 1
        Dim codigo As String = "T" & CodigoNumerico() & _produto.ToString()
        If CInt(Valor("SELECT COUNT(*) FROM CATEGORIAS WHERE Descricao = @p0", categoria)) = 0 Then Exec("INSERT INTO CATEGORIAS (Descricao) VALUES (@p0)", categoria)
        Exec("INSERT INTO PRODUTOS (Codigo, Descricao, Categoria, IVA, UM_Venda, UM_Compra, Existencias, Existen_Dispon, Existen_Encom, Existen_Min, Visivel, Move_Stock, Tipo, TipoInventario, Armazem) VALUES (@p0, @p1, @p2, 'NOR', 1, 1, @p3, @p3, 0, @p4, 1, 1, 'P', 'M', 'A1')",
             codigo, "Vidro " & codigo, categoria, existencias, minimo)
        Return codigo
    End Function

    ''' <summary>An issued document (invoice by default) of one product line at 23% VAT, in DOCUMENTO_* or DOCFINAL_*.</summary>
    Public Function NovaFaturaArtigo(ByVal cliente As String, ByVal produto As String, ByVal quantidade As Decimal, ByVal preco As Decimal, Optional ByVal tipo As Integer = 1, Optional ByVal tabela As String = "DOCUMENTO", Optional ByVal vendedor As Object = Nothing) As Long
        Dim base As Decimal = quantidade * preco
        Dim iva As Decimal = Math.Round(base * 0.23D, 2)
        Dim codigo As String = If(tipo = 14, "FTF ", "FT ") & "T" & CodigoNumerico() & "/1"
        Dim id As Long = CLng(Valor("INSERT INTO " & tabela & "_CB (Codigo, Cod_Cliente, Nome_Cliente, Tipo_Doc, DataEmissao, DataVencimento, Emitir, InvoiceStatus, Liquidado, ValorTotal, Valor_Base, ValorIva, GrandTotal, Total_Sem_Retencao, Vendedor, CodDocFor, DataDocFor, Hash, HashControl) " &
                                    "VALUES (@p0, @p1, @p2, @p3, @p4, @p4, 1, 'N', 0, @p5, @p5, @p6, @p7, @p5, @p8, @p0, @p4, 'AbCd', '1'); SELECT CAST(SCOPE_IDENTITY() AS BIGINT)",
                                    codigo, cliente, "Cliente " & cliente, tipo, Date.Today.AddDays(-2), base, iva, base + iva, vendedor))
        Exec("INSERT INTO " & tabela & "_LN (Codigo, Cod_Prod, Descricao, Quantidade, Preco_M2, Preco_Unit, Preco_Total, Taxa_Iva, Valor_Iva, TpProd, UMedida, Area) VALUES (@p0, @p1, @p2, @p3, @p4, @p4, @p5, 23, @p6, 'VD', 'm2', @p3)",
             id, produto, "Vidro " & produto, quantidade, preco, base, iva)
        Return id
    End Function

    Public Function Codigo(ByVal id As Long, Optional ByVal tabela As String = "DOCUMENTO") As String
        Return CStr(Valor("SELECT Codigo FROM " & tabela & "_CB WHERE Codigo_Auto = @p0", id))
    End Function

End Module

''' <summary>
''' The sales and purchase summaries, the home dashboard and Principal's tools (Principal, ribbon
''' Reports and Tools, and the home screen).
''' </summary>
Public Class ResumosTests

    Public Sub New()
        Rec.Prepara()
    End Sub

    Private Shared Sub Periodo(ByVal frm As Form, ByVal inicio As Date, ByVal fim As Date, Optional ByVal nomeInicio As String = "DtpData_Inicio", Optional ByVal nomeFim As String = "DtpData_Fim")
        Ctl(Of DateTimePicker)(frm, nomeInicio).Value = inicio
        Ctl(Of DateTimePicker)(frm, nomeFim).Value = fim
    End Sub

    <Fact>
    Public Sub ResumoDeVendasPorDataListaAFaturaEImprimeODetalhe()
        Dim cliente As String = NovoClienteNum()
        Dim ft As Long = NovaFatura(cliente, 200D)
        Dim codigo As String = CStr(Valor("SELECT Codigo FROM DOCUMENTO_CB WHERE Codigo_Auto = @p0", ft))

        Using j As New Janelas, frm As New Brirobex.Resumo_Vendas
            Abre(frm)
            Periodo(frm, Date.Today.AddDays(-30), Date.Today)
            Ctl(Of Button)(frm, "BtnOk").PerformClick()
            Espera()
            Dim grelha = Ctl(Of DataGridView)(frm, "ResumoVendasDataGridView")
            Assert.Contains(grelha.Rows.Cast(Of DataGridViewRow)(), Function(r) CStr(r.Cells("Codigo").Value) = codigo)
            Ctl(Of CheckBox)(frm, "chkResumido").Checked = False
            Ctl(Of ToolStripMenuItem)(frm, "GeralToolStripMenuItem").PerformClick()
            Espera()
            Assert.Empty(j.Mensagens)
            Dim texto As String = j.Relatorio("Resumo_De_Vendas_Detalhado")
            Assert.NotNull(texto)
            Assert.Contains(codigo, texto)
            Assert.Contains("FACTURAS", texto)
            ' By date, the header names none of the (hidden) picker's customers.
            Dim filtro = Ctl(Of DataGridView)(frm, "FiltroDataGridView")
            Assert.NotEmpty(filtro.SelectedRows)
            Assert.DoesNotContain(CStr(filtro.SelectedRows(0).Cells(1).Value), texto.Split(CChar(vbLf)))
        End Using
    End Sub

    <Fact>
    Public Sub ResumoDeVendasComFimAntesDoInicioNaoMostraVendas()
        Dim cliente As String = NovoClienteNum()
        NovaFatura(cliente, 80D)
        Using j As New Janelas, frm As New Brirobex.Resumo_Vendas
            Abre(frm)
            Periodo(frm, Date.Today, Date.Today.AddDays(-30))
            Ctl(Of Button)(frm, "BtnOk").PerformClick()
            Espera()
            Assert.Equal(0, Ctl(Of DataGridView)(frm, "ResumoVendasDataGridView").Rows.Cast(Of DataGridViewRow)().Count(Function(r) Not r.IsNewRow))
        End Using
    End Sub

    <Fact>
    Public Sub ResumoDeVendasPorClienteImprimeAgrupadoPorTipo()
        Dim cliente As String = NovoClienteNum()
        Dim ft As String = Codigo(NovaFatura(cliente, 120D))
        Using j As New Janelas, frm As New Brirobex.Resumo_Vendas
            Abre(frm)
            Periodo(frm, Date.Today.AddDays(-30), Date.Today)
            Ctl(Of ComboBox)(frm, "GbConsulta").SelectedIndex = 1
            Espera()
            Dim filtro = Ctl(Of DataGridView)(frm, "FiltroDataGridView")
            filtro.ClearSelection()
            filtro.Rows.Cast(Of DataGridViewRow)().First(Function(r) CStr(r.Cells(0).Value) = cliente).Selected = True
            Ctl(Of CheckBox)(frm, "chkResumido").Checked = False
            Ctl(Of ToolStripMenuItem)(frm, "AgrupadoToolStripMenuItem").PerformClick()
            Espera()
            Dim texto As String = j.Relatorio("Resumo_De_Vendas_AG")
            Assert.NotNull(texto)
            Assert.Contains(ft, texto)
            Assert.Contains("Cliente " & cliente, texto)
        End Using
    End Sub

    <Fact>
    Public Sub ResumoDeComprasImprimeOResumoPorTipo()
        Dim fornecedor As String = CodigoNumerico()
        Dim ftf As Long = NovaFaturaArtigo(fornecedor, NovoProduto("Compras"), 2D, 50D, 14)
        Using j As New Janelas, frm As New Brirobex.Resumo_Compras
            Abre(frm)
            Periodo(frm, Date.Today.AddDays(-30), Date.Today)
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
        Dim categoria As String = "Cat" & CodigoNumerico()
        Dim produto As String = NovoProduto(categoria)
        NovaFaturaArtigo(NovoClienteNum(), produto, 3D, 10D)
        Using j As New Janelas, frm As New Brirobex.VendasCategoria
            Abre(frm)
            Periodo(frm, Date.Today.AddDays(-30), Date.Today, "dtpData_Inicio", "dtpData_Fim")
            Ctl(Of Control)(frm, "ComboBoxEx1").Text = categoria
            Ctl(Of ToolStripItem)(frm, "ToolStripButton1").PerformClick()
            Espera()
            Dim grelha = Ctl(Of DataGridView)(frm, "DataGridViewX1")
            Assert.Equal(produto, CStr(grelha.Rows(0).Cells("Cod_Prod").Value))
            Assert.Equal(30D, CDec(grelha.Rows(0).Cells("Preco_Total").Value))
            Dim texto As String = j.Relatorio("Resumo_De_Vendas_Categoria")
            Assert.Contains(produto, texto)
            Assert.Contains("Categoria : " & categoria, texto)
        End Using
    End Sub

    <Fact>
    Public Sub VendasPorVendedorImprimeAsVendasDoGrupo()
        Dim grupo As Integer = CInt(Valor("INSERT INTO GRUPOS_CLIENTES (Descricao) VALUES ('Grupo teste'); SELECT CAST(SCOPE_IDENTITY() AS INT)"))
        Dim contab As Integer = CInt(CodigoNumerico().Substring(3))
        Dim vendedor As Integer = CInt(Valor("INSERT INTO FUNCIONARIOS (Nome, Apelido, Nivel, Activo, Vendedor, CodContabilistico, Grupo_Clientes) VALUES ('Vendedor teste', @p0, 2, 1, 1, @p1, @p2); SELECT CAST(SCOPE_IDENTITY() AS INT)", "v" & contab, contab, grupo))
        Dim ft As String = Codigo(NovaFaturaArtigo(NovoClienteNum(), NovoProduto("Geral"), 1D, 99D, vendedor:=vendedor))
        Using j As New Janelas, frm As New Brirobex.VendasPorGrupoClientes
            Abre(frm)
            Periodo(frm, Date.Today.AddDays(-30), Date.Today, "DataInicial", "DataFinal")
            Dim grelha = Ctl(Of DataGridView)(frm, "GRUPOS_CLIENTESDataGridView")
            grelha.CurrentCell = grelha.Rows.Cast(Of DataGridViewRow)().First(Function(r) CInt(r.Cells(0).Value) = grupo).Cells(0)
            Ctl(Of ToolStripItem)(frm, "ToolStripButton1").PerformClick()
            Espera()
            Dim texto As String = j.Relatorio("VendasPorVendedor")
            Assert.NotNull(texto)
            Assert.Contains(ft, texto)
            Assert.Contains("Vendedor : Grupo teste", texto)
        End Using
    End Sub

    <Fact>
    Public Sub MapaClienteProdutoImprimeAsVendasDoArtigoAoCliente()
        Dim cliente As String = NovoClienteNum()
        Dim produto As String = NovoProduto("Geral")
        Dim ft As String = Codigo(NovaFaturaArtigo(cliente, produto, 4D, 12.5D))
        Using j As New Janelas, frm As New Brirobex.MapaClienteProduto
            Abre(frm)
            Dim clientes = Ctl(Of DataGridView)(frm, "CLIENTESDataGridView")
            Dim produtos = Ctl(Of DataGridView)(frm, "PRODUTOSDataGridView")
            clientes.ClearSelection()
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
        Dim zona As Integer = CInt(Valor("INSERT INTO ZONAS (Descricao) VALUES ('Zona teste'); SELECT CAST(SCOPE_IDENTITY() AS INT)"))
        Dim cliente As String = NovoClienteNum(zona)
        Using j As New Janelas, frm As New Brirobex.ListaClientesZona
            Abre(frm)
            Dim grelha = Ctl(Of DataGridView)(frm, "ZONASDataGridView")
            grelha.ClearSelection()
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
        Using j As New Janelas, frm As New Brirobex.Intrastat
            Abre(frm)
            Periodo(frm, Date.Today.AddDays(-30), Date.Today)
            Ctl(Of ComboBox)(frm, "GbConsulta").SelectedIndex = 0
            Ctl(Of ToolStripItem)(frm, "btnImprimir").PerformClick()
            Espera()
            Dim texto As String = j.Relatorio("Listagem_Intrastat")
            Assert.NotNull(texto)
            Assert.Contains("LISTAGEM INTRASTAT", texto)
            Assert.Contains("VD | m2", texto)
        End Using
    End Sub

    <Fact>
    Public Sub SaftDeFaturacaoDoMesTemAEstruturaDoFicheiro()
        Dim cliente As String = NovoClienteNum()
        Dim produto As String = NovoProduto("Geral")
        Dim ft As String = Codigo(NovaFaturaArtigo(cliente, produto, 2D, 40D, tabela:="DOCFINAL"), "DOCFINAL")
        Dim atcud As String = "AAAA0001-" & CodigoNumerico()
        Exec("UPDATE DOCFINAL_CB SET ATCUD = @p0 WHERE Codigo = @p1", atcud, ft)
        Dim ficheiro As String = Path.Combine(Path.GetTempPath(), "saft_" & CodigoNumerico() & ".xml")
        Using j As New Janelas, frm As New Brirobex.frmSaft
            j.Outros = Function(f) AceitaFicheiro(f, ficheiro)
            Abre(frm)
            Periodo(frm, Date.Today.AddDays(-20), Date.Today, "DtpInicio", "DtpFinal")
            Ctl(Of Button)(frm, "Button1").PerformClick()
            Espera()
            Assert.True(j.Viu("Ficheiro SAF-T criado com sucesso!"), String.Join(" / ", j.Mensagens))
        End Using
        Dim ns As XNamespace = "urn:OECD:StandardAuditFile-Tax:PT_1.04_01"
        Dim doc = XDocument.Load(ficheiro)
        Assert.Equal(New String() {"Header", "MasterFiles", "SourceDocuments"}, doc.Root.Elements().Select(Function(e) e.Name.LocalName).ToArray())
        Assert.Equal("999999990", doc.Root.Element(ns + "Header").Element(ns + "TaxRegistrationNumber").Value)
        Dim mf = doc.Root.Element(ns + "MasterFiles")
        Assert.Contains(mf.Elements(ns + "Customer"), Function(c) c.Element(ns + "CustomerID").Value = cliente)
        Assert.Contains(mf.Elements(ns + "Product"), Function(p) p.Element(ns + "ProductCode").Value = produto)
        Assert.Contains(mf.Element(ns + "TaxTable").Elements(ns + "TaxTableEntry"), Function(t) t.Element(ns + "TaxCode").Value = "NOR" AndAlso t.Element(ns + "TaxPercentage").Value = "23.00")
        Dim fatura = doc.Root.Element(ns + "SourceDocuments").Element(ns + "SalesInvoices").Elements(ns + "Invoice").Single(Function(i) i.Element(ns + "InvoiceNo").Value = ft)
        Assert.Equal("FT", fatura.Element(ns + "InvoiceType").Value)
        Assert.Equal(atcud, fatura.Element(ns + "ATCUD").Value)
        Dim linha = fatura.Element(ns + "Line")
        Assert.Equal(produto, linha.Element(ns + "ProductCode").Value)
        Assert.Equal("80.00", linha.Element(ns + "CreditAmount").Value)
        Assert.Equal("98.40", fatura.Element(ns + "DocumentTotals").Element(ns + "GrossTotal").Value)
        File.Delete(ficheiro)
    End Sub

    <Fact>
    Public Sub MenuPrincipalAlertaStockMinimoEAbreOsDetalhes()
        Dim produto As String = NovoProduto("Geral", 0D, 5D)
        Using j As New Janelas, frm As New Brirobex.MenuPrincipal
            Abre(frm)
            Assert.True(Ctl(Of Control)(frm, "GroupPanel5").Visible)
            Assert.Contains("atingiram o stock minimo", Ctl(Of Control)(frm, "LabelX14").Text)
            Clica(Ctl(Of Control)(frm, "LabelX15"))
            Espera()
            Dim texto As String = j.Relatorio("Stock_Minimo")
            Assert.NotNull(texto)
            Assert.Contains(produto, texto)
        End Using
    End Sub

    <Fact>
    Public Sub MenuPrincipalAlertaLetrasAVencerEMostraAsLetras()
        Dim letra As String = "LT " & CodigoNumerico()
        Exec("INSERT INTO LETRAS_CB (Codigo, Cliente, DataVencimento, Valor) VALUES (@p0, 'Cliente das letras', @p1, 321.5)", letra, Date.Today)
        ' The alert compares the culture's short date with style 105 (dd-mm-yyyy), as on the
        ' Portuguese Windows the program was written for.
        Dim cultura = CType(Threading.Thread.CurrentThread.CurrentCulture.Clone(), Globalization.CultureInfo)
        cultura.DateTimeFormat.ShortDatePattern = "dd-MM-yyyy"
        Threading.Thread.CurrentThread.CurrentCulture = cultura
        Using j As New Janelas, frm As New Brirobex.MenuPrincipal
            Abre(frm)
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
        Dim pasta As String = Path.Combine(If(Environment.GetEnvironmentVariable("BRIROBEX_STATE"), "/tmp/brirobex"), "mail")
        Dim inicio As DateTime = DateTime.Now
        Exec("UPDATE CONFIGURACOES SET NOTIFICACHEQUES = NULL")
        Exec("INSERT INTO PAGAMENTO_AUTO_CLI_CB (Codigo, Cod_Cliente, Nome_Cliente, Cheque, Num_Cheque, DataCheque, Depositado, PaymentStatus, Valor_Pagamento, Data_Emissao) VALUES (@p0, '1', 'Cliente cheque', 1, 'CH-77', @p1, 0, 'N', 55, @p1)", "RG T" & CodigoNumerico(), Date.Today)
        Using j As New Janelas, frm As New Brirobex.MenuPrincipal
            Abre(frm)
            Assert.Contains("cheque(s) a depositar hoje", Ctl(Of Control)(frm, "LabelX2").Text)
            Dim fim As DateTime = DateTime.Now.AddSeconds(20)
            Do While DateTime.Now < fim AndAlso Not (Directory.Exists(pasta) AndAlso Directory.GetFiles(pasta).Any(Function(f) File.GetLastWriteTime(f) >= inicio AndAlso File.ReadAllText(f).Contains("RepCheques.pdf")))
                Espera(200)
            Loop
        End Using
        Assert.Equal(Date.Today, CDate(Valor("SELECT NOTIFICACHEQUES FROM CONFIGURACOES")).Date)
        Assert.True(Directory.GetFiles(pasta).Any(Function(f) File.GetLastWriteTime(f) >= inicio AndAlso File.ReadAllText(f).Contains("RepCheques.pdf")))
    End Sub

    <Fact>
    Public Sub VerificacaoDeEncomendasOnlineSemATabelaEscondeOAviso()
        Using frm As New Brirobex.MenuPrincipal
            Abre(frm)
            Ctl(Of Control)(frm, "PanelEx1").Visible = True
            Dim relogio = Ctl(Of System.Windows.Forms.Timer)(frm, "EncOnlineTimer")
            frm.GetType().GetMethod("EncOnlineTimer_Tick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(frm, New Object() {relogio, EventArgs.Empty})
            Assert.False(Ctl(Of Control)(frm, "PanelEx1").Visible)
        End Using
    End Sub

    <Fact>
    Public Sub EstiloEIdiomaFicamGravados()
        Dim p = Rec.Principal
        Using j As New Janelas
            j.Responde("reiniciar", DialogResult.No).Responde("neu starten", DialogResult.No)
            Ctl(Of Object)(p, "ButtonItem16").RaiseClick()
            Assert.Equal("4", CStr(Definicoes("Estilo")))
            Clica(Ctl(Of Control)(p, "ButtonX23"))
            Espera()
            Assert.Equal("de-DE", CStr(Definicoes("idioma")))
            Assert.True(j.Viu("neu starten"))
        End Using
        Definicoes("idioma") = "pt-PT"
        Definicoes("Estilo") = "7"
    End Sub

    <Fact>
    Public Sub BotaoDaBarraEncolheEExpandeOsAtalhos()
        Dim p = Rec.Principal
        Dim ribbon = Ctl(Of Object)(p, "RibbonControl1")
        Ctl(Of Object)(p, "ButtonItem22").RaiseClick()
        Dim antes As Boolean = ribbon.Expanded
        Ctl(Of Object)(p, "ButtonItem22").RaiseClick()
        Assert.NotEqual(antes, CBool(ribbon.Expanded))
    End Sub

    <Fact>
    Public Sub CopiaDeSegurancaPeloProcedimentoGravaOFicheiro()
        Dim ficheiro As String = Path.Combine(Path.GetTempPath(), "copia_" & CodigoNumerico() & ".bak")
        Using j As New Janelas
            j.Outros = Function(f) AceitaFicheiro(f, ficheiro)
            Clica(Ctl(Of Control)(Rec.Principal, "ButtonX28"))
            Espera()
            Assert.DoesNotContain(j.Mensagens, Function(m) m.Contains("Erro"))
        End Using
        Assert.True(File.Exists(ficheiro))
        Assert.True(New FileInfo(ficheiro).Length > 0)
        File.Delete(ficheiro)
    End Sub

    <Fact>
    Public Sub VerificacaoDeActualizacoesPerguntaQuandoHaNovaVersao()
        ' The update server of this machine (scripts/services.sh); the password is kept encoded.
        Dim senha As New String("atualizacoes".Select(Function(c) ChrW(AscW(c) + 128)).ToArray())
        Exec("UPDATE CONFIGURACOES SET BD_updateServer = 'updates.brisavio.example', BD_updateFileName = 'http://updates.brisavio.example:8080/UPDATES/brirobex.txt', BD_updateUserName = 'brirobex', BD_updatePassword = @p0", senha)
        Using j As New Janelas, p As New Brirobex.Principal
            j.Responde("nova actualização", DialogResult.No)
            p.CheckUpdate()
            Espera()
            Assert.True(j.Viu("Existe uma nova actualização do programa."), String.Join(" / ", j.Mensagens))
        End Using
    End Sub

    ''' <summary>Answers a save-file dialog with the given path.</summary>
    Friend Shared Function AceitaFicheiro(ByVal f As Form, ByVal caminho As String) As Boolean
        Dim nome = Todos(f).OfType(Of ComboBox)().FirstOrDefault(Function(c) c.Visible AndAlso c.DropDownStyle = ComboBoxStyle.DropDown)
        If nome Is Nothing Then Return False
        nome.Text = caminho
        Dim botao = Todos(f).OfType(Of Button)().FirstOrDefault(Function(b) b.Visible AndAlso (b.Text.Replace("&", "") = "Save" OrElse b.Text.Replace("&", "") = "Open" OrElse b.Text.Replace("&", "") = "OK"))
        If botao Is Nothing Then Return False
        botao.PerformClick()
        Return True
    End Function

    Private Shared Function Todos(ByVal c As Control) As IEnumerable(Of Control)
        Return c.Controls.Cast(Of Control)().SelectMany(Function(x) {x}.Concat(Todos(x)))
    End Function

End Class
