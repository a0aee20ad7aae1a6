Imports System.Reflection

''' <summary>
''' Stock and production screens (Principal, ribbons Production and Reports).
''' </summary>
Public Class StocksTests

    ''' <summary>
    ''' xUnit builds a new instance of this class for each test method, so Apoio.Prepara runs before
    ''' every test here, not once for the class.
    ''' </summary>
    Public Sub New()
        Apoio.Prepara()
    End Sub

    ''' <summary>A pending order note (type 3, nothing exported) with one product line.</summary>
    Private Shared Function NovaOrdem(ByVal produto As String, ByVal quantidade As Decimal) As String
        ' Creates a document of type 3 for a fresh client number, with one line of the given
        ' quantity at a unit price of 10. The returned id is the Codigo_Auto that the UPDATE below
        ' keys on.
        Dim id As Long = NovaFaturaArtigo(NovoClienteNum(), produto, quantidade, 10D, 3)
        ' Prefixes 'OF ' to the code, sets the delivery date to now and sets Pronto to 0. It must
        ' run before Codigo(id) so that callers get the prefixed code that the screens and reports
        ' are searched for.
        Exec("UPDATE DOCUMENTO_CB SET Codigo = 'OF ' + Codigo, Data_Entrega = GETDATE(), Pronto = 0 WHERE Codigo_Auto = @p0", id)
        Return Codigo(id)
    End Function

    <Fact>
    Public Sub OrdensPendentesImprimeTodasAsOrdensComAsLinhas()
        Dim produto As String = NovoProduto("Geral")
        Dim ordem As String = NovaOrdem(produto, 3D)
        Using j As New Dialogos, frm As New Brirobex.OrdensPendentes
            Abre(frm)
            ' Prints every pending order. Espera runs before the captured report is read, so that
            ' the click's work has finished.
            Ctl(Of ToolStripMenuItem)(frm, "TodasToolStripMenuItem").PerformClick()
            Espera()
            ' NotNull comes first, so a report that was never produced fails here and not inside
            ' Contains.
            Dim texto As String = j.Relatorio("OrdensPendentes")
            Assert.NotNull(texto)
            Assert.Contains(ordem, texto)
            Assert.Contains("Vidro " & produto, texto)
        End Using
    End Sub

    ''' <summary>An order with one line already invoiced: its lines (double-click) and the print of the current order show only the pending one.</summary>
    <Fact>
    Public Sub OrdensPendentesMostramEImprimemSoAsLinhasPorFaturar()
        Dim produto As String = NovoProduto("Geral")
        Dim faturado As String = NovoProduto("Geral")
        Dim ordem As String = NovaOrdem(produto, 3D)
        ' Adds a second line to the same order with Export_FT = 1. The subquery resolves the
        ' order's Codigo_Auto from its code, so @p0 is the order code and @p1/@p2 are the second
        ' product's code and description.
        Exec("INSERT INTO DOCUMENTO_LN (Codigo, Cod_Prod, Descricao, Quantidade, Preco_M2, Preco_Total, TpProd, Export_FT) SELECT Codigo_Auto, @p1, @p2, 1, 10, 10, 'VD', 1 FROM DOCUMENTO_CB WHERE Codigo = @p0",
             ordem, faturado, "Vidro " & faturado)
        Using j As New Dialogos, frm As New Brirobex.OrdensPendentes
            Abre(frm)
            Dim grelha = Ctl(Of DataGridView)(frm, "DataGridViewX1")
            ' Finds the row by the order's code, not by position, because the grid can also hold
            ' orders created by other tests.
            Dim linha = grelha.Rows.Cast(Of DataGridViewRow)().First(Function(r) CStr(r.Cells("Codigo").Value) = ordem)
            ' The current cell is set to the same cell before the double-click, so the current row
            ' and the clicked cell agree.
            grelha.CurrentCell = linha.Cells("Codigo")
            DuploClique(grelha, linha.Cells("Codigo"))
            ' The lines grid's DataSource is read as a DataTable. Only the first product may be
            ' there, because the Export_FT = 1 line must be absent.
            Dim linhas = CType(Ctl(Of DataGridView)(frm, "DataGridViewX2").DataSource, DataTable)
            Assert.Equal(New String() {produto}, linhas.Rows.Cast(Of DataRow)().Select(Function(r) CStr(r("Cod_Prod"))).ToArray())
            ' Prints the current order. Its text must show the pending product and not the
            ' invoiced one.
            Ctl(Of ToolStripMenuItem)(frm, "ActualToolStripMenuItem").PerformClick()
            Espera()
            Dim texto As String = j.Relatorio("OrdensPendentes")
            Assert.Contains("Vidro " & produto, texto)
            Assert.DoesNotContain(faturado, texto)
        End Using
    End Sub

    ''' <summary>"Seleccionadas" with no order selected (the right click on a header clears the selection) runs no report.</summary>
    <Fact>
    Public Sub OrdensPendentesSeleccionadasSemNenhumaAvisa()
        NovaOrdem(NovoProduto("Geral"), 1D)
        Using j As New Dialogos, frm As New Brirobex.OrdensPendentes
            Abre(frm)
            ' Leaves no order selected, which is the case under test.
            Ctl(Of DataGridView)(frm, "DataGridViewX1").ClearSelection()
            Ctl(Of ToolStripMenuItem)(frm, "SeleccionadasToolStripMenuItem").PerformClick()
            Espera()
            ' Exactly one message box with this text is expected, and the empty Relatorios list
            ' shows that no report was started.
            Assert.Equal({"Nenhuma linha seleccionada!"}, j.Mensagens)
            Assert.Empty(j.Relatorios)
        End Using
    End Sub

    <Fact>
    Public Sub MapaDeNecessidadesSomaOQueAsOrdensPedem()
        ' Two orders for the same product ask for 3 and 2 units.
        Dim produto As String = NovoProduto("Geral", 4D)
        NovaOrdem(produto, 3D)
        NovaOrdem(produto, 2D)
        Using j As New Dialogos, frm As New Brirobex.OrdensPendentes
            Abre(frm)
            Ctl(Of ToolStripMenuItem)(frm, "MapaDeNecessidadesToolStripMenuItem").PerformClick()
            Espera()
            Dim texto As String = j.Relatorio("OrdensPendentes_Stocks")
            ' The report text is split on line feeds, and the row is taken by its leading product
            ' code because other products are listed too.
            Dim linha As String = texto.Split(ChrW(10)).First(Function(l) l.StartsWith(produto))
            ' The fields are joined by ' | ': code, description, 3 + 2 = 5 ordered, 4, a zero
            ' column, and -1, which equals 4 + 0 - 5. The values use a comma as the decimal
            ' separator.
            Assert.Equal(New String() {produto, "Vidro " & produto, "5,000", "4,000", "0,000", "-1,000"}, linha.Split(New String() {" | "}, StringSplitOptions.None))
        End Using
    End Sub

    <Fact>
    Public Sub MapaDeTrabalhosGravaUmNovoCompromisso()
        ' Numero makes the description unique, so the SELECT after the form closes finds only this
        ' appointment.
        Dim mensagem As String = "Reunião " & Numero()
        Dim inicio As Date = Date.Today.AddHours(10)
        Using j As New Dialogos, frm As New Brirobex.Mapa_Trabalhos
            ' Fills the first TextBox found among the window's top-level controls and their direct
            ' children (two levels only), then presses its AcceptButton. A window with no TextBox
            ' makes the function return False.
            j.Outros = Function(f)
                           Dim caixa = f.Controls.Cast(Of Control)().SelectMany(Function(c) {c}.Concat(c.Controls.Cast(Of Control)())).OfType(Of TextBox)().FirstOrDefault()
                           If caixa Is Nothing Then Return False
                           caixa.Text = mensagem
                           f.AcceptButton.PerformClick()
                           Return True
                       End Function
            Abre(frm)
            ' Declared as Object, so CalendarView1's members are reached by late binding.
            Dim calendario As Object = Ctl(Of Object)(frm, "CalendarView1")
            calendario.DateSelectionStart = inicio
            calendario.DateSelectionEnd = inicio.AddHours(1)
            ' Adds an appointment over the selected hour, 10:00 to 11:00 today.
            Ctl(Of Object)(frm, "InContentAddAppContextItem").RaiseClick()
            Espera()
            Assert.Empty(j.Mensagens)
        End Using
        ' Queried after the form is disposed, so this checks what was stored rather than what the
        ' screen showed.
        Dim r = Linhas("SELECT Utilizador, DataInicio, DataFim FROM COMPROMISSOS WHERE Descricao = @p0", mensagem).Rows
        Assert.Equal(1, r.Count)
        Assert.Equal("admin", r(0)("Utilizador"))
        Assert.Equal(inicio, CDate(r(0)("DataInicio")))
    End Sub

    ''' <summary>
    ''' The work calendar: an order due today (at 10:00) is yellow, and a new compromisso whose message
    ''' box is cancelled is not made.
    ''' </summary>
    <Fact>
    Public Sub MapaDeTrabalhosOrdemDeHojeAmarelaECompromissoCanceladoNaoGravado()
        Dim ordem As String = NovaOrdem(NovoProduto("Geral"), 1D)
        ' Sets the delivery to 10:00 today, the case the calendar is expected to paint yellow.
        Exec("UPDATE DOCUMENTO_CB SET Data_Entrega = @p0 WHERE Codigo = @p1", Date.Today.AddHours(10), ordem)
        ' The date is 400 plus (Numero mod 3000) days ahead, so 400 to 3399 days, at 10:00. For
        ' example, Numero 12345 gives 345, so the date is 745 days ahead. This keeps the chosen
        ' hour apart from earlier compromissos, so the COUNT at the end means something.
        Dim inicio As Date = Date.Today.AddDays(400 + CInt(CLng(Numero()) Mod 3000)).AddHours(10)
        Using j As New Dialogos, frm As New Brirobex.Mapa_Trabalhos
            j.Outros = Function(f)
                           ' Looks for a button whose text, with '&' removed, is 'Cancel'. A
                           ' window lacking that button or any TextBox is not handled here.
                           Dim cancelar = Todos(f).OfType(Of Button)().FirstOrDefault(Function(b) b.Text.Replace("&", "") = "Cancel")
                           If cancelar Is Nothing OrElse Not Todos(f).OfType(Of TextBox)().Any() Then Return False
                           cancelar.PerformClick()
                           Return True
                       End Function
            Abre(frm)
            Dim calendario As Object = Ctl(Of Object)(frm, "CalendarView1")
            Dim marcacoes As Object = calendario.CalendarModel.Appointments
            ' The model's Appointments keep their items in a non-public field named 'List', read
            ' here by reflection. Single fails unless the order appears exactly once.
            Dim marcacao = CType(marcacoes.GetType().GetField("List", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(marcacoes), IEnumerable(Of DevComponents.Schedule.Model.Appointment)).Single(Function(a) a.Subject = ordem)
            Assert.Equal(DevComponents.Schedule.Model.Appointment.CategoryYellow, marcacao.CategoryColor)
            calendario.DateSelectionStart = inicio
            calendario.DateSelectionEnd = inicio.AddHours(1)
            Ctl(Of Object)(frm, "InContentAddAppContextItem").RaiseClick()
            Espera()
            Assert.Empty(j.Mensagens)
        End Using
        ' No row at the chosen start shows that the cancelled box stored nothing.
        Assert.Equal(0, CInt(Valor("SELECT COUNT(*) FROM COMPROMISSOS WHERE DataInicio = @p0", inicio)))
    End Sub

    <Fact>
    Public Sub MapaDeTrabalhosMostraAOrdemEImprimeANoVCompromisso()
        Dim produto As String = NovoProduto("Geral")
        Dim ordem As String = NovaOrdem(produto, 2D)
        ' Same offset scheme as in the previous test: 400 to 3399 days ahead at 10:00, varied by
        ' Numero.
        Dim entrega As Date = Date.Today.AddDays(400 + CInt(CLng(Numero()) Mod 3000)).AddHours(10)
        Exec("UPDATE DOCUMENTO_CB SET Data_Entrega = @p0 WHERE Codigo = @p1", entrega, ordem)
        Dim mensagem As String = Nothing
        Using j As New Dialogos, frm As New Brirobex.Mapa_Trabalhos
            j.Outros = Function(f)
                           Dim v = TryCast(f, Brirobex.VCompromisso)
                           ' Handles only VCompromisso. On later showings, a tagged window counts
                           ' as handled without acting again.
                           If v Is Nothing OrElse v.Tag IsNot Nothing Then Return v IsNot Nothing
                           v.Tag = "visto"
                           mensagem = Ctl(Of Label)(v, "lblMensagem").Text
                           ' BeginInvoke queues the btnView click, so it runs after this handler
                           ' has returned.
                           v.BeginInvoke(New Action(Sub() Clica(Ctl(Of Button)(v, "btnView"))))
                           Return True
                       End Function
            Abre(frm)
            Dim calendario As Object = Ctl(Of Object)(frm, "CalendarView1")
            ' MostraNoMes must run first: it lays out the month view and returns the centre of the
            ' order's item, which is then double-clicked.
            Rato(calendario, "OnMouseDoubleClick", MostraNoMes(frm, ordem, entrega))
            Espera()
            Assert.Contains("Documento : " & ordem, mensagem)
            ' The report that btnView is expected to produce for this order.
            Dim texto As String = j.Relatorio("Ordens_Prod_Auto_SL")
            Assert.NotNull(texto)
            Assert.Contains(ordem, texto)
            Assert.Contains("Vidro " & produto, texto)
            Assert.Empty(j.Mensagens)
        End Using
    End Sub

    ''' <summary>
    ''' The menu "Ordem de Produção Manual" of a document (the screen of Principal's ButtonItem60, type
    ''' 25): Principal answers with Tree_Export_Doc, opened here on its own (Principal is not shown in
    ''' tests); the order (type 4) takes the chosen document's lines.
    ''' </summary>
    <Fact>
    Public Sub OrdemDeProducaoManualExportadaDeUmaEncomendaComAsLinhas()
        Dim produto As String = NovoProduto("Geral")
        Dim cliente As String = NovoClienteNum()
        ' A type-25 document for a client new to this test, so the Cod_Cliente lookup below can
        ' only find this export's result.
        Dim id As Long = NovaFaturaArtigo(cliente, produto, 4D, 10D, 25)
        ' The line's sizes and the values the document screen writes on every line it saves.
        Exec("UPDATE DOCUMENTO_LN SET Linha = 1, Largura = 1000, Altura = 500, Area_Unit = 0.5, AreaOptz = 0, ArestaMM = 0, Peso_Unit = 0, Peso_TL = 0, QuantProduzir = 0, ValorCxDP = 0, ValorCxTP = 0, MdCalc = '2', QtCPrd = '0' WHERE Codigo = @p0", id)
        ' Reads the type-4 counter before the export. The new order must end in '/' and this
        ' number, and the counter must then be one higher.
        Dim numero As Integer = CInt(Valor("SELECT Contador FROM TIPOS_DOCUMENTOS WHERE Codigo = 4"))
        Using j As New Dialogos
            ' The click is kept for what it sets on Principal. Its own Documentos child is
            ' disposed at once, so only the one opened below is driven.
            Ctl(Of Object)(Principal, "ButtonItem60").RaiseClick()
            Principal.ChildDocumentos.Dispose()
            Using frm As New Brirobex.Documentos
                Abre(frm)
                Ctl(Of ToolStripMenuItem)(frm, "OrdemDeProduçãoManualToolStripMenuItem").PerformClick()
                ' Shows that the menu set up an export from type 25 to type 4.
                Assert.Equal(25, Principal.TpDocOrigem)
                Assert.Equal(4, Principal.TpDocDestino)
                ' Any Tree_Export_Doc that the menu opened under Principal is disposed, leaving
                ' only the one built below with this document's code.
                For Each f As Form In Principal.MdiChildren
                    If TypeOf f Is Brirobex.Tree_Export_Doc Then f.Dispose()
                Next
                Using exportacao As New Brirobex.Tree_Export_Doc("EXPORTA", Codigo(id))
                    Abre(exportacao)
                    ' Selects the first item and confirms. The longer Espera(500) runs before the
                    ' window is disposed.
                    Ctl(Of ListView)(exportacao, "TreeListView").Items(0).Selected = True
                    Ctl(Of Button)(exportacao, "btnOK").PerformClick()
                    Espera(500)
                End Using
                frm.Close()
            End Using
            ' On failure, every message joined by ' | ' becomes the assertion text.
            Assert.True(j.Viu("exportado com sucesso"), String.Join(" | ", j.Mensagens))
        End Using
        Dim ordem = Linhas("SELECT Codigo_Auto, Codigo FROM DOCUMENTO_CB WHERE Tipo_Doc = 4 AND Cod_Cliente = @p0", cliente)
        Assert.Equal(1, ordem.Rows.Count)
        ' Numbered by the type's counter, which moves on to the next number.
        Assert.EndsWith("/" & numero, CStr(ordem.Rows(0)("Codigo")))
        ' For example, a counter of 57 before the export gives a code ending in '/57' and a
        ' counter of 58 after it.
        Assert.Equal(numero + 1, CInt(Valor("SELECT Contador FROM TIPOS_DOCUMENTOS WHERE Codigo = 4")))
        ' The order's single line must copy the product, the quantity of 4 and the width of 1000
        ' from the source line.
        Dim ln = Linhas("SELECT Cod_Prod, Quantidade, Largura, Altura FROM DOCUMENTO_LN WHERE Codigo = @p0", ordem.Rows(0)("Codigo_Auto"))
        Assert.Equal(1, ln.Rows.Count)
        Assert.Equal(produto, CStr(ln.Rows(0)("Cod_Prod")))
        Assert.Equal(4D, CDec(ln.Rows(0)("Quantidade")))
        Assert.Equal(1000D, CDec(ln.Rows(0)("Largura")))
        ' The source line must be flagged EXPORT_OPM once it has been exported.
        Assert.True(CBool(Valor("SELECT EXPORT_OPM FROM DOCUMENTO_LN WHERE Codigo = @p0", id)))
    End Sub

    ''' <summary>
    ''' A production order printed from its screen (Documentos of type 3, "Com logotipo"): the preview,
    ''' then "print" offers the printer dialog (no printer here: it is cancelled) and the order counts as
    ''' printed, so the next print is a second copy.
    ''' </summary>
    <Fact>
    Public Sub OrdemDeProducaoImpressaFicaMarcadaEAReimpressaoESegundaVia()
        Dim ordem As String = NovaOrdem(NovoProduto("Geral"), 1D)
        ' The order's Codigo_Auto, matched later against the grid's
        ' CodigoAutoDataGridViewTextBoxColumn.
        Dim id As Long = CLng(Valor("SELECT Codigo_Auto FROM DOCUMENTO_CB WHERE Codigo = @p0", ordem))
        Dim impressora As Form = Nothing
        Using j As New Dialogos
            ' Answers Yes to the print question whenever it appears.
            j.Responde("Deseja imprimir os documentos?", DialogResult.Yes)
            j.Outros = Function(f)
                           ' The printer window is recognised by having a NumericUpDown. It is
                           ' kept for the NotNull check and then cancelled.
                           If Not Todos(f).OfType(Of NumericUpDown)().Any() Then Return False
                           impressora = f
                           Todos(f).OfType(Of Button)().First(Function(b) b.Text = "Cancel").PerformClick()
                           Return True
                       End Function
            Ctl(Of Object)(Principal, "ButtonItem29").RaiseClick()
            Principal.ChildDocumentos.Dispose()
            Using frm As New Brirobex.Documentos
                Abre(frm)
                Ctl(Of ToolStripItem)(frm, "ToolStripButton2").PerformClick()
                Espera()
                Dim grelha = Ctl(Of DataGridView)(frm, "DOCUMENTO_CBDataGridView")
                ' Makes this order the current row, so the print applies to it.
                grelha.CurrentCell = grelha.Rows.Cast(Of DataGridViewRow)().First(Function(r) CLng(r.Cells("CodigoAutoDataGridViewTextBoxColumn").Value) = id).Cells("CodDoc")
                Espera(100)
                ' The first print is expected to mark the order as printed.
                Ctl(Of ToolStripMenuItem)(frm, "ComLogotipoToolStripMenuItem").PerformClick()
                Espera()
                ' The second print of the same order must come out as the second copy.
                Ctl(Of ToolStripMenuItem)(frm, "ComLogotipoToolStripMenuItem").PerformClick()
                Espera()
                frm.Close()
            End Using
            Assert.NotNull(impressora)
            Assert.True(CBool(Valor("SELECT OPrinted FROM DOCUMENTO_CB WHERE Codigo_Auto = @p0", id)))
            ' Two captured texts, one per print: the first has the order code without '2ª VIA',
            ' and the second has '2ª VIA'.
            Assert.Equal(2, j.Textos.Count)
            Assert.Contains(ordem, j.Textos(0))
            Assert.DoesNotContain("2ª VIA", j.Textos(0))
            Assert.Contains("2ª VIA", j.Textos(1))
        End Using
    End Sub

    ''' <summary>The manual production order screen (Ordem_Prod_Man, opened on its own: no code opens it): Novo, Gravar.</summary>
    <Fact>
    Public Sub OrdemDeProducaoManualDoEcraProprioGravada()
        Dim cliente As String = NovoClienteNum()
        ' The 'OPM ' prefix plus Numero keeps the code unique for the lookup after the form
        ' closes.
        Dim codigo As String = "OPM " & Numero()
        Using j As New Dialogos, frm As New Brirobex.Ordem_Prod_Man
            Abre(frm)
            ' Adds a new record before the fields are filled. The save item then stores it.
            Ctl(Of ToolStripItem)(frm, "BindingNavigatorAddNewItem").PerformClick()
            Ctl(Of TextBox)(frm, "CodigoTextBox").Text = codigo
            Ctl(Of TextBox)(frm, "Cod_ClienteTextBox").Text = cliente
            Ctl(Of TextBox)(frm, "Nome_ClienteTextBox").Text = "Cliente " & cliente
            Ctl(Of TextBox)(frm, "RequisicaoTextBox").Text = "Req. 1"
            Ctl(Of ToolStripItem)(frm, "ORDEM_PROD_MAN_CBBindingNavigatorSaveItem").PerformClick()
            Espera()
            Assert.Empty(j.Mensagens)
        End Using
        ' Read after the form is disposed, to check the stored row.
        Dim r = Linhas("SELECT Cod_Cliente, Nome_Cliente, Requisicao FROM ORDEM_PROD_MAN_CB WHERE Codigo = @p0", codigo).Rows
        Assert.Equal(1, r.Count)
        Assert.Equal(cliente, CStr(r(0)("Cod_Cliente")))
        Assert.Equal("Req. 1", CStr(r(0)("Requisicao")))
    End Sub

    ''' <summary>
    ''' The work calendar in the month view of <paramref name="dia"/>, tall enough for each day to show an
    ''' item; returns the centre of the order's item.
    ''' </summary>
    Private Shared Function MostraNoMes(ByVal frm As Brirobex.Mapa_Trabalhos, ByVal ordem As String, ByVal dia As Date) As Point
        Dim calendario As Object = Ctl(Of Object)(frm, "CalendarView1")
        ' Switches to the month view. A height of 700 gives each day cell room to show an item.
        Ctl(Of Object)(frm, "ButtonMonth").RaiseClick()
        calendario.Height = 700
        calendario.ShowDate(dia)
        ' The result is discarded, so it is called only for its effect, before the private
        ' '_items' field is read.
        calendario.GetDateSelectionFromPoint(Point.Empty, Date.MinValue, Date.MinValue)
        ' '_items' is a non-public field whose entries pair a Rectangle Key with a Value that
        ' holds the Appointment.
        Dim itens = CType(calendario.GetType().GetField("_items", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(calendario), IEnumerable).Cast(Of Object)()
        Dim area As Rectangle = CType(itens.First(Function(i) CStr(i.Value.Appointment.Subject) = ordem).Key, Rectangle)
        ' The centre uses integer division. For example, X 140 and width 101 give 140 + 50 = 190.
        Return New Point(area.X + area.Width \ 2, area.Y + area.Height \ 2)
    End Function

    ''' <summary>A mouse event of the calendar at a point, as the user's left button gives it.</summary>
    Private Shared Sub Rato(ByVal calendario As Object, ByVal evento As String, ByVal ponto As Point)
        ' Invokes the non-public handler by name with the left button, 2 clicks for
        ' OnMouseDoubleClick and 1 otherwise, and a wheel delta of 0.
        calendario.GetType().GetMethod(evento, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(calendario, New Object() {New MouseEventArgs(MouseButtons.Left, If(evento = "OnMouseDoubleClick", 2, 1), ponto.X, ponto.Y, 0)})
    End Sub

    ''' <summary>An order dragged to the next day in the work calendar gets that delivery date.</summary>
    <Fact>
    Public Sub MapaDeTrabalhosOrdemArrastadaMudaAEntrega()
        Dim ordem As String = NovaOrdem(NovoProduto("Geral"), 1D)
        Dim entrega As Date = Date.Today.AddDays(400 + CInt(CLng(Numero()) Mod 3000)).AddHours(10)
        Exec("UPDATE DOCUMENTO_CB SET Data_Entrega = @p0 WHERE Codigo = @p1", entrega, ordem)
        Dim dias As Integer
        Using j As New Dialogos, frm As New Brirobex.Mapa_Trabalhos
            Abre(frm)
            Dim calendario As Object = Ctl(Of Object)(frm, "CalendarView1")
            Dim centro As Point = MostraNoMes(frm, ordem, entrega)
            ' One day cell to the right, or to the left from the last column.
            Dim passo As Integer = calendario.Width \ 7
            ' For example, with a width of 700 the step is 100. A centre at X 650 gives 750, which
            ' is not below 700, so the drag goes left and dias is -1.
            dias = If(centro.X + passo < calendario.Width, 1, -1)
            Dim destino As New Point(centro.X + dias * passo, centro.Y)
            ' Down at the item, then a move and release one cell over, form the drag. dias is
            ' declared outside the Using for the check at the end.
            Rato(calendario, "OnMouseDown", centro)
            Rato(calendario, "OnMouseMove", destino)
            Rato(calendario, "OnMouseUp", destino)
            Espera()
            Assert.Empty(j.Mensagens)
        End Using
        ' The delivery moves by exactly dias days and keeps its 10:00 time.
        Assert.Equal(entrega.AddDays(dias), CDate(Valor("SELECT Data_Entrega FROM DOCUMENTO_CB WHERE Codigo = @p0", ordem)))
    End Sub

    ''' <summary>
    ''' Stock valued, grouped, to yesterday: a product's impairment and depreciation make one 'G' row, and an
    ''' impairment of today, after the end date, is left out.
    ''' </summary>
    <Fact>
    Public Sub StockValorizadoAgrupadoJuntaOsAjustesAteAoFim()
        Dim produto As String = NovoProduto("Stock", 0D, 1D)
        Dim id As Long = CLng(Valor("SELECT Cod_Auto FROM PRODUTOS WHERE Codigo = @p0", produto))
        ' Three rows: an impairment of 3 three days ago, a depreciation of 2 two days ago, and an
        ' impairment of 7 today at 10:00.
        For Each a In {New Object() {"I", Date.Today.AddDays(-3), 3D}, New Object() {"D", Date.Today.AddDays(-2), 2D}, New Object() {"I", Date.Today.AddHours(10), 7D}}
            Exec("INSERT INTO Product_ImpAndDep (ProductID, ProductCode, Type, DepreciationDate, DepreciationQuantity, DepreciationAmount, IsActive) VALUES (@p0, @p1, @p2, @p3, 1, @p4, 1)", id, produto, a(0), a(1), a(2))
        Next
        Using j As New Dialogos, frm As New Brirobex.FrmStockValued
            Abre(frm)
            ' An end date of yesterday leaves out today's impairment of 7.
            Ctl(Of DateTimePicker)(frm, "DtpEnd").Value = Date.Today.AddDays(-1)
            Ctl(Of CheckBox)(frm, "ChkGroup").Checked = True
            Ctl(Of TextBox)(frm, "TxtProductCode").Text = produto
            Ctl(Of Button)(frm, "BtnRefresh").PerformClick()
            Espera()
            Assert.Empty(j.Mensagens)
            Dim grelha = Ctl(Of DataGridView)(frm, "DgvData")
            ' A single grouped row with a total of -5, the negated sum of 3 and 2. The format
            ' '0.##' drops trailing zeros.
            Assert.Equal({"G " & produto & " -5"}, grelha.Rows.Cast(Of DataGridViewRow)().Select(Function(r) r.Cells("DgcType").Value & " " & r.Cells("DgcProductCode").Value & " " & CDec(r.Cells("DgcTotal").Value).ToString("0.##")).ToArray())
        End Using
    End Sub

End Class
