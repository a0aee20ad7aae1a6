Imports System.IO
Imports Brirobex.Tests.MasterData

''' <summary>
''' Principal's Tools and Help tabs (support tickets, document audit, files into documents, about),
''' the labels, price list and customer listings opened from the master data screens, the password
''' dialogs and the dashboard's alert links.
''' </summary>
Public Class SistemaTests

    Public Sub New()
        Prepara()
    End Sub

    ''' <summary>
    ''' The window a click opens as Principal's child (Principal is not shown in tests, so the child
    ''' never loads): checked, closed, and the same window opened on its own.
    ''' </summary>
    Private Shared Function PeloBotao(Of T As Form)(ByVal clique As Action, Optional ByVal criar As Func(Of T) = Nothing) As T
        ' Every window of type T already among Principal's children is disposed first, so the
        ' Single check after the click counts only the window this click opens and not one left by
        ' an earlier test.
        For Each f As Form In Principal.MdiChildren
            If TypeOf f Is T Then f.Dispose()
        Next
        clique()
        ' Single throws when the click opened no window of type T or more than one, so this line
        ' is also the check that the button opens exactly one such window.
        Principal.MdiChildren.OfType(Of T)().Single().Dispose()
        ' With no criar the parameterless constructor of T is used; forms that need arguments,
        ' such as Imagens_Doc, pass criar instead.
        Dim frm As T = If(criar Is Nothing, Activator.CreateInstance(Of T)(), criar())
        ' The caller gets this separately opened instance and disposes it through its Using block,
        ' while the child from the click is already disposed.
        Abre(frm)
        Return frm
    End Function

    Private Shared Sub Botao(ByVal nome As String)
        ' Object is given as the type, so the named control is found whatever class it has, and
        ' its click is raised on it.
        Ctl(Of Object)(Principal, nome).RaiseClick()
    End Sub

    <Fact>
    Public Sub TicketDeAssistenciaGravaOPedidoEARespostaNaoFicaAberta()
        ' A fresh code makes the request text unique, so the query on RequestText below finds this
        ' test's ticket alone.
        Dim pedido As String = "Pedido " & NovoCodigo()
        ' The subject is looked up by its code rather than by a fixed ID, so the test does not
        ' depend on the order in which subjects were inserted.
        Dim assunto As Integer = CInt(Valor("SELECT ID FROM TicketSubject WHERE Code = 'GERAL'"))
        Using j As New Dialogos, frm = PeloBotao(Of Global.Brirobex.FrmTicket)(Sub() Botao("BtnTicket"))
            ' The form is put into its creation mode before the fields are filled; the same Save
            ' button later stores an answer.
            frm.BtnCreate.PerformClick()
            frm.CmbSubject.SelectedValue = assunto
            frm.RtfRequestText.Text = pedido
            frm.TxtDocCode.Text = "FT T/1"
            frm.BtnSave.PerformClick()
            Espera()
            ' Single fails if the save wrote no row or more than one for this request.
            Dim linha = Linhas("SELECT ID, State, RequestBy, CreatedBy, DocCode, IsArchived FROM Ticket WHERE RequestText = @p0", pedido).Rows.Cast(Of DataRow)().Single()
            ' A new ticket starts in state 0, and the requester and creator are the logged-in
            ' user.
            Assert.Equal(0, CInt(linha("State")))
            Assert.Equal("admin", CStr(linha("RequestBy")))
            Assert.Equal("FT T/1", CStr(linha("DocCode")))
            ' A successful save shows no message box at all.
            Assert.Empty(j.Mensagens)

            ' The answer: the ticket is listed first (newest); "Aberto" is refused, a closed state kept.
            Assert.Equal(CStr(linha("ID")), frm.TxtID.Text)
            ' The answer mode works on the ticket shown in TxtID, which the assertion above ties
            ' to the row just saved.
            frm.BtnResponse.PerformClick()
            ' State 0 is the open state; saving an answer with it must be refused with the message
            ' checked below, and nothing is written.
            frm.CmbState.SelectedValue = 0
            frm.RtfResponseText.Text = "Resolvido"
            frm.BtnSave.PerformClick()
            Espera()
            ' The messages seen are joined into the failure text, so a wrong dialog shows up in
            ' the test output.
            Assert.True(j.Viu("não pode ser mantido em [Aberto]"), String.Join(" / ", j.Mensagens))
            ' State 1, a closed state, is accepted, and the save stores both the state and the
            ' answering user.
            frm.CmbState.SelectedValue = 1
            frm.BtnSave.PerformClick()
            Espera()
            Assert.Equal(1, CInt(Valor("SELECT State FROM Ticket WHERE ID = @p0", linha("ID"))))
            Assert.Equal("admin", CStr(Valor("SELECT ResponseBy FROM Ticket WHERE ID = @p0", linha("ID"))))

            ' An answered ticket is archived once confirmed, and leaves the list.
            j.Responde("Confirma Arquivamento", DialogResult.Yes)
            ' Archiving asks for confirmation; the Yes answer registered just above lets it go
            ' through.
            frm.BtnArchive.PerformClick()
            Espera()
            Assert.True(CBool(Valor("SELECT IsArchived FROM Ticket WHERE ID = @p0", linha("ID"))))
            ' IDs are compared as strings, so the grid's column type and the query's column type
            ' need not match.
            Assert.DoesNotContain(CType(frm.DgvHeader.DataSource, DataTable).Rows.Cast(Of DataRow)(), Function(r) CStr(r("ID")) = CStr(linha("ID")))
        End Using
    End Sub

    <Fact>
    Public Sub AuditoriaDeDocumentosContaOsDocumentosDoDiaEOHashInvalido()
        ' Seconds since the tick epoch, taken modulo 9000, give an offset of 0 to 8999 days after
        ' 1 January 1961, so each run files its document on its own day. For example, a second
        ' count ending in 12345 gives 12345 Mod 9000 = 3345 days.
        Dim dia As Date = New Date(1961, 1, 1).AddDays(CInt(DateTime.Now.Ticks \ 10000000L Mod 9000L))
        Dim codigo As String = "FT A" & NovoCodigo() & "/1"
        ' SCOPE_IDENTITY returns the identity of the header just inserted, and the cast to BIGINT
        ' lets CLng read it. The Hash and HashControl values are the ones the unknown and invalid
        ' totals below are expected to count.
        Dim id As Long = CLng(Valor("INSERT INTO DOCFINAL_CB (Codigo, Cod_Cliente, Nome_Cliente, Tipo_Doc, DataEmissao, Emitir, InvoiceStatus, ValorTotal, GrandTotal, Hash, HashControl) VALUES (@p0, '1', 'Cliente', 1, @p1, 1, 'N', 10, 12.3, 'AbCd', '1'); SELECT CAST(SCOPE_IDENTITY() AS BIGINT)", codigo, dia))
        ' The line refers to its header by the header's identity, not by the document code.
        Exec("INSERT INTO DOCFINAL_LN (Codigo, Linha, Cod_Prod, Descricao, Quantidade, Preco_Unit, Preco_Total, Taxa_Iva) VALUES (@p0, 1, 'VTESTE', 'Vidro', 1, 10, 10, 23)", id)
        Using j As New Dialogos, frm = PeloBotao(Of Global.Brirobex.FrmAuditarDocs)(Sub() Botao("BtnAuditarDocs"))
            frm.DtpFilterDateBegin.Value = dia
            frm.DtpFilterDateEnd.Value = dia
            frm.BtnFilter.PerformClick()
            Espera()
            Assert.Empty(j.Mensagens)
            ' The filtered day holds exactly this header and its single line, and all three totals
            ' count that one document.
            Assert.Equal(1, frm.DgvDocFinalCb.Rows.Count)
            Assert.Equal(1, frm.DgvDocFinalLn.Rows.Count)
            Assert.Equal("1", frm.TxtTotal.Text)
            Assert.Equal("1", frm.TxtTotalUnknown.Text)
            Assert.Equal("1", frm.TxtTotalInvalidAT.Text)

            ' A day without documents.
            frm.DtpFilterDateBegin.Value = New Date(1960, 1, 1)
            frm.DtpFilterDateEnd.Value = New Date(1960, 1, 1)
            frm.BtnFilter.PerformClick()
            Espera()
            Assert.True(j.Viu("Não existem documentos!"))
        End Using
    End Sub

    <Fact>
    Public Sub FicheiroPdfEntraNoDocumentoDoFornecedorEVeSeNosAnexos()
        ' The part of the code from its fifth character on makes the series unique to this run;
        ' the folder and the file names are built from the same value.
        Dim serie As String = "T" & NovoCodigo().Substring(4)
        ' Two supplier invoices numbered as the program numbers them: their type's abbreviation, series and number.
        Dim ids As Long() = {7, 8}.Select(Function(n) CLng(Valor("INSERT INTO DOCUMENTO_CB (Codigo, Cod_Cliente, Nome_Cliente, Tipo_Doc, DataEmissao, DataDocFor, Emitir, InvoiceStatus) SELECT Abreviatura + ' ' + @p0, '1', 'Fornecedor', 14, @p1, @p1, 1, 'N' FROM TIPOS_DOCUMENTOS WHERE Codigo = 14; SELECT CAST(SCOPE_IDENTITY() AS BIGINT)", serie & "/" & n, Date.Today))).ToArray()
        Dim pasta As String = Path.Combine(Path.GetTempPath(), "faf_" & serie)
        Directory.CreateDirectory(pasta)
        ' For the series T123 the names are FAFT123-7.pdf and FAFT123-8.pdf, one for each invoice
        ' number above.
        Dim nomes As String() = {7, 8}.Select(Function(n) "FAF" & serie & "-" & n & ".pdf").ToArray()
        For Each nome In nomes
            ' Each file starts with a PDF header and carries its own name, so the two contents
            ' differ.
            File.WriteAllBytes(Path.Combine(pasta, nome), Text.Encoding.ASCII.GetBytes("%PDF-1.4 teste " & nome))
        Next
        ' The second invoice's file attached from its document first: the filing finds it there.
        Using d As New Dialogos
            ' The document screen opened here is used only to attach the second file to invoice 8
            ' before the filing runs.
            Dim doc = Documentos.DocumentosTests.AbreDocumentos("ButtonItem52")
            Documentos.DocumentosTests.Seleciona(doc, ids(1))
            Documentos.DocumentosTests.Anexa(doc, d, Path.Combine(pasta, nomes(1)))
            doc.Close()
        End Using
        Using d As New Dialogos, frm = PeloBotao(Of Global.Brirobex.FrmFileToDoc)(Sub() Botao("BtnFileToDoc"))
            ' The folder dialog: the folder chosen.
            d.Outros = Function(f)
                           Todos(f).OfType(Of Button)().First(Function(b) b.Text.Replace("&", "") = "OK").PerformClick()
                           Return True
                       End Function
            ' The path is set before the dialog opens, so clicking OK picks the test folder.
            frm.FbdSource.SelectedPath = pasta
            frm.BtnSource.PerformClick()
            Espera()
            ' Each file's document, and whether it is there already.
            Assert.Equal(New Dictionary(Of Long, Boolean) From {{ids(0), False}, {ids(1), True}},
                         frm.DgvData.Rows.Cast(Of DataGridViewRow)().ToDictionary(Function(r) CLng(r.Cells("DgcDocID").Value), Function(r) CBool(r.Cells("DgcIsDuplicated").Value)))
            ' Checking ChkAllNone selects every row, so both files go into the submission.
            frm.ChkAllNone.Checked = True
            frm.BtnSubmit.PerformClick()
            Espera()
            Assert.Contains("Info : === Transação Concluída com Sucesso ! ===", frm.LstLog.Items.Cast(Of String)())
        End Using
        ' After a successful submission the file of invoice 7 is no longer in the source folder,
        ' and exactly one subfolder starting with _i_ has been created there.
        Assert.False(File.Exists(Path.Combine(pasta, nomes(0))))
        Assert.Single(Directory.GetDirectories(pasta, "_i_*"))
        Directory.Delete(pasta, True)
        ' The filed file among the first invoice's attachments, as its document shows them.
        Using d As New Dialogos
            Dim doc = Documentos.DocumentosTests.AbreDocumentos("ButtonItem52")
            Documentos.DocumentosTests.Seleciona(doc, ids(0))
            ' Imagens_Doc has no parameterless constructor that fits here, so criar builds it in
            ' query mode for the first invoice's ID.
            Using anexos = PeloBotao(Of Global.Brirobex.Imagens_Doc)(Sub() Ctl(Of ToolStripMenuItem)(doc, "VisualizarImagensAnexadasAoDocumentoToolStripMenuItem").PerformClick(),
                                                                      Function() New Global.Brirobex.Imagens_Doc("Consulta", CStr(ids(0))))
                Assert.Empty(d.Mensagens)
                ' The first attachment row of invoice 7 must carry the file name that was filed
                ' from the folder.
                Assert.Equal(nomes(0), CStr(Ctl(Of DataGridView)(anexos, "DataGridView2").Rows(0).Cells("Ficheiro").Value))
            End Using
            doc.Close()
        End Using
    End Sub

    <Fact>
    Public Sub SobreMostraOsRelogiosEAvisaSemLicenca()
        Using j As New Dialogos, frm = PeloBotao(Of Global.Brirobex.AboutBox1)(Sub() Botao("ButtonItem87"))
            ' The test setup has no licence file, so opening the About box must warn about an
            ' invalid licence.
            Assert.True(j.Viu("Ficheiro de licença inválido!"))
            ' Both clocks are filled with two-digit hours, minutes and seconds.
            Assert.Matches("^\d\d:\d\d:\d\d$", frm.TxtLoginClockLocal.Text)
            Assert.Matches("^\d\d:\d\d:\d\d$", frm.TxtLoginClockServer.Text)
            ' The version shown is the running assembly's version.
            Assert.Contains(Global.Brirobex.My.Application.Info.Version.ToString(), frm.LabelVersion.Text)
        End Using
    End Sub

    <Fact>
    Public Sub ProcurarActualizacoesSemOActualizadorAvisa()
        ' The updater (BrirobexUpdater.exe) is a program of its own, not shipped with this one.
        Using j As New Dialogos
            ' The button is clicked directly, without PeloBotao, because no window is expected;
            ' only the error message box.
            Botao("ButtonItem88")
            Espera()
            ' The error must be the only message shown, with no other dialog before or after it.
            Assert.Equal({"Erro ao procurar actualizações!"}, j.Mensagens.ToArray())
        End Using
    End Sub

    <Fact>
    Public Sub EtiquetasDosArtigosMostramOArtigoEscolhido()
        Dim produto As String = NovoProduto("Geral")
        ' The Produtos form is created but not opened; its toolbar button still opens the labels
        ' window through Principal.
        Using j As New Dialogos, produtos As New Global.Brirobex.Produtos
            Dim frm = PeloBotao(Of Global.Brirobex.Etiquetas_Artigos)(Sub() Ctl(Of ToolStripItem)(produtos, "ToolStripButton4").PerformClick())
            ' Typing the product code filters the grid, so the single remaining row is the new
            ' product.
            Ctl(Of ToolStripTextBox)(frm, "ToolStripTextBox1").Text = produto
            Espera()
            Dim grelha = Ctl(Of DataGridView)(frm, "PRODUTOSDataGridView")
            Assert.Equal(1, grelha.Rows.Count)
            ' Every quantity still 0: the QR labels show no product.
            Ctl(Of ToolStripItem)(frm, "ComCódigoQRToolStripMenuItem").PerformClick()
            Espera()
            ' Relatorio gives the text of the report produced under that name, or Nothing if no
            ' report was produced.
            Dim vazia As String = j.Relatorio("Etiqueta_Produtos_QR")
            Assert.NotNull(vazia)
            Assert.DoesNotContain(produto, vazia)
            ' A label quantity of 3 is entered on the product's row; the print without QR code
            ' then stores it on the product.
            EditaCelula(grelha, 0, "Quant", 3)
            Ctl(Of ToolStripItem)(frm, "SemCódigoQRToolStripMenuItem").PerformClick()
            Espera()
            ' While the labels window is open, the quantity is kept in the database.
            Assert.Equal(3, CInt(Valor("SELECT Quant_Etiq_Print FROM PRODUTOS WHERE Codigo = @p0", produto)))
            Dim texto As String = j.Relatorio("Etiqueta_Produtos")
            Assert.NotNull(texto)
            Assert.Contains(produto, texto)
            frm.Close()
        End Using
        ' After the window is closed, the product's print quantity is back to 0.
        Assert.Equal(0, CInt(Valor("SELECT Quant_Etiq_Print FROM PRODUTOS WHERE Codigo = @p0", produto)))
    End Sub

    <Fact>
    Public Sub ListaDePrecosMostraAsTransformacoesPorTipo()
        ' The code is kept short, the "TT" prefix plus the end of a fresh code, so it is unique to
        ' this run and can be found as a node text in the tree.
        Dim tipo As String = "TT" & NovoCodigo().Substring(5)
        Exec("INSERT INTO Tipos_Transform (Codigo, Descricao) VALUES (@p0, 'Tipo de teste')", tipo)
        Exec("INSERT INTO Transform_CB (Descricao, TipoTR) VALUES (@p0, @p1)", "Lapidar " & tipo, tipo)
        Using j As New Dialogos, tabelas As New Global.Brirobex.Tabelas_Precos
            Dim frm = PeloBotao(Of Global.Brirobex.ListaDePrecos)(Sub() Ctl(Of ToolStripItem)(tabelas, "Button1").PerformClick())
            ' Each type appears once at the top of the tree, and its transformations are its child
            ' nodes.
            Dim no = Ctl(Of TreeView)(frm, "TreeView2").Nodes.Cast(Of TreeNode)().Single(Function(n) n.Text = tipo)
            Assert.Equal({"Lapidar " & tipo}, no.Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text).ToArray())
            frm.Close()
        End Using
    End Sub

    ''' <summary>A transformation clicked in the tree shows its values; its mode of calculation, changed and saved, is written.</summary>
    <Fact>
    Public Sub ListaDePrecosGravaOModoDeCalculoDaTransformacao()
        Dim tipo As String = "TT" & NovoCodigo().Substring(5)
        Exec("INSERT INTO Tipos_Transform (Codigo, Descricao) VALUES (@p0, 'Tipo de teste')", tipo)
        Dim transformacao As Long = CLng(Valor("INSERT INTO Transform_CB (Descricao, TipoTR) VALUES (@p0, @p1); SELECT CAST(SCOPE_IDENTITY() AS BIGINT)", "Biselar " & tipo, tipo))
        Exec("INSERT INTO Transform_LN (CodigoCB, Descricao, Valor) VALUES (@p0, @p1, 2.5)", transformacao, "Aresta " & tipo)
        ' Finally removes the rows even when an assertion fails: the lines first, then the header
        ' they point to, then the type.
        Try
            Using j As New Dialogos, tabelas As New Global.Brirobex.Tabelas_Precos
                Dim frm = PeloBotao(Of Global.Brirobex.ListaDePrecos)(Sub() Ctl(Of ToolStripItem)(tabelas, "Button1").PerformClick())
                Dim arvore = Ctl(Of TreeView)(frm, "TreeView2")
                Dim no = arvore.Nodes.Cast(Of TreeNode)().Single(Function(n) n.Text = tipo).Nodes(0)
                ' The event arguments describe a single left click at (0,0) on the
                ' transformation's node.
                Dim clique As New TreeNodeMouseClickEventArgs(no, MouseButtons.Left, 1, 0, 0)
                ' OnNodeMouseClick and OnNodeMouseDoubleClick are protected TreeView members, so
                ' they are invoked by name. Both are sent in the order a user's double click
                ' produces.
                Chama(arvore, "OnNodeMouseClick", clique)
                Chama(arvore, "OnNodeMouseDoubleClick", clique)
                Assert.Equal("Biselar " & tipo, Ctl(Of TextBox)(frm, "DescricaoTextBox").Text)
                ' Only this transformation's one line is listed, which shows the lines binding
                ' follows the header that was clicked.
                Assert.Equal({"Aresta " & tipo}, Ctl(Of BindingSource)(frm, "TRANSFORM_LNBindingSource").Cast(Of DataRowView)().Select(Function(r) CStr(r("Descricao"))).ToArray())
                Dim modo = Ctl(Of ComboBox)(frm, "txtCalculo2")
                ' The drop-down is raised before the pick, as it is when a user opens the list.
                Chama(modo, "OnDropDown", EventArgs.Empty)
                Escolhe(modo, "Área")
                ' The mode's code box takes the pick. .NET's EndEdit writes a changed box to the row; Mono's writes none, and
                ' its binding writes the box when the box is left. (The save's stamp is not written here: Mono writes the box
                ' without opening the row's edit, and the stand-in form writes the boxes of a row only while its edit is open.)
                Deixa(Ctl(Of TextBox)(frm, "MdCalculoTextBox1"))
                Clica(frm, "PRODUTOSBindingNavigatorSaveItem")
                SemMensagens(j)
                frm.Close()
            End Using
            ' The expected code is read from Modo_Calculo by the description 'Área', so no fixed
            ' number is assumed for that mode.
            Assert.Equal(CInt(Valor("SELECT Cod_Modo FROM Modo_Calculo WHERE Descricao = 'Área'")), CInt(Valor("SELECT MdCalculo FROM Transform_CB WHERE CodigoCB = @p0", transformacao)))
        Finally
            Exec("DELETE FROM Transform_LN WHERE CodigoCB = @p0", transformacao)
            Exec("DELETE FROM Transform_CB WHERE CodigoCB = @p0", transformacao)
            Exec("DELETE FROM Tipos_Transform WHERE Codigo = @p0", tipo)
        End Try
    End Sub

    <Fact>
    Public Sub ListaDePrecosImprimeAsTransformacoesComESemLogotipo()
        Dim tipo As String = "TT" & NovoCodigo().Substring(5)
        Exec("INSERT INTO Tipos_Transform (Codigo, Descricao) VALUES (@p0, 'Tipo de teste')", tipo)
        Dim transformacao As Long = CLng(Valor("INSERT INTO Transform_CB (Descricao, TipoTR) VALUES (@p0, @p1); SELECT CAST(SCOPE_IDENTITY() AS BIGINT)", "Polir " & tipo, tipo))
        Exec("INSERT INTO Transform_LN (CodigoCB, Descricao, Valor) VALUES (@p0, @p1, 2.5)", transformacao, "Aresta " & tipo)
        Using j As New Dialogos, tabelas As New Global.Brirobex.Tabelas_Precos
            Dim frm = PeloBotao(Of Global.Brirobex.ListaDePrecos)(Sub() Ctl(Of ToolStripItem)(tabelas, "Button1").PerformClick())
            ' Both print options run against the same data. An option starting with "Com" uses the
            ' report ListaPrecos, and the other uses ListaPrecos_SL.
            For Each opcao As String In {"ComLogotipoToolStripMenuItem", "SemLogotipoToolStripMenuItem"}
                Ctl(Of ToolStripMenuItem)(frm, opcao).PerformClick()
                Espera()
                Dim texto As String = j.Relatorio(If(opcao.StartsWith("Com"), "ListaPrecos", "ListaPrecos_SL"))
                ' When no report was produced, the failure text lists the messages shown, which
                ' usually explain why.
                Assert.True(texto IsNot Nothing, String.Join(" | ", j.Mensagens))
                Assert.Contains("Polir " & tipo, texto)
                Assert.Contains("Aresta " & tipo, texto)
            Next
            frm.Close()
        End Using
    End Sub

    <Fact>
    Public Sub ListagemDeClientesPorVendedorImprimeOsClientesDoGrupo()
        ' The groups' code is a tinyint: one group of the tests, made once.
        Exec("IF NOT EXISTS (SELECT 1 FROM GRUPOS_CLIENTES WHERE Descricao = 'Grupo vendedor') INSERT INTO GRUPOS_CLIENTES (Descricao) VALUES ('Grupo vendedor')")
        ' MIN picks a single code even if the group was ever inserted more than once.
        Dim grupo As String = CStr(Valor("SELECT MIN(Codigo) FROM GRUPOS_CLIENTES WHERE Descricao = 'Grupo vendedor'"))
        Dim cliente As String = NovoClienteNum()
        ' The new customer is moved into the test group, so the group's listing has at least this
        ' customer.
        Exec("UPDATE CLIENTES SET Grupo_Clientes = @p0 WHERE Codigo_Manual = @p1", grupo, cliente)
        Using j As New Dialogos, clientes As New Global.Brirobex.Clientes
            ' criar builds the listing through its parameterless constructor rather than leaving
            ' it to Activator.
            Dim frm = PeloBotao(Of Global.Brirobex.ListaClientesVendedor)(Sub() Ctl(Of ToolStripItem)(clientes, "VendedorToolStripMenuItem").PerformClick(), Function() New Global.Brirobex.ListaClientesVendedor())
            Dim grelha = Ctl(Of DataGridView)(frm, "GRUPOS_CLIENTESDataGridView")
            ' The selection is cleared first, so only the test group's row is selected when the
            ' listing is printed.
            grelha.ClearSelection()
            ' Codes are compared as strings because the group code was read with CStr.
            grelha.Rows.Cast(Of DataGridViewRow)().First(Function(r) CStr(r.Cells("Codigo").Value) = grupo).Selected = True
            Ctl(Of ToolStripItem)(frm, "ToolStripButton1").PerformClick()
            Espera()
            Dim texto As String = j.Relatorio("ListagemClientesVendedor")
            Assert.NotNull(texto)
            Assert.Contains("Cliente " & cliente, texto)
        End Using
    End Sub

    ''' <summary>Types a code in a password dialog and confirms it.</summary>
    Private Shared Sub Digita(ByVal f As Form, ByVal codigo As String)
        ' TextBox1 takes the code and Button2 confirms it; the three password dialogs share these
        ' control names.
        Ctl(Of TextBox)(f, "TextBox1").Text = codigo
        Ctl(Of Button)(f, "Button2").PerformClick()
    End Sub

    <Fact>
    Public Sub DesbloquearClienteComOCodigoPassaOClienteANormal()
        Dim cliente As String = NovoClienteNum()
        ' Type 4 puts the customer in the blocked state, and unblocking is expected to leave type
        ' 2.
        Exec("UPDATE CLIENTES SET Tipo_Cliente = 4 WHERE Codigo_Manual = @p0", cliente)
        Using j As New Dialogos, frm As New Global.Brirobex.Clientes
            j.Outros = Function(f)
                           ' Only the unblocking dialog is handled here; returning False leaves
                           ' any other form to Dialogos' own handling.
                           If Not TypeOf f Is Global.Brirobex.DBClientePass Then Return False
                           ' BeginInvoke posts the typing to the message loop, so it runs once the
                           ' dialog is showing and not inside the handler that is reacting to it.
                           f.BeginInvoke(New Action(Sub() Digita(f, "desbloquear")))
                           Return True
                       End Function
            Abre(frm)
            ' The customer number typed here is the one the unblock command acts on.
            Ctl(Of TextBox)(frm, "Codigo_ManualTextBox").Text = cliente
            Ctl(Of ToolStripItem)(frm, "DesbloquearClienteToolStripMenuItem").PerformClick()
            Espera()
            Assert.True(j.Viu("Cliente desbloqueado com sucesso!"), String.Join(" / ", j.Mensagens))
        End Using
        Assert.Equal(2, CInt(Valor("SELECT Tipo_Cliente FROM CLIENTES WHERE Codigo_Manual = @p0", cliente)))
    End Sub

    <Fact>
    Public Sub DocumentoPedeOCodigoDeCreditoAoClienteBloqueadoEODeEdicaoAoAlterarAViatura()
        Dim cliente As String = NovoClienteNum()
        Exec("UPDATE CLIENTES SET Tipo_Cliente = 4 WHERE Codigo_Manual = @p0", cliente)
        Dim pedidos As New List(Of String)
        ' The question about the blocked customer is answered Yes, so the save goes on and asks
        ' for the credit code.
        Using j As New Dialogos("encontra-se bloqueado", DialogResult.Yes)
            j.Outros = Function(f)
                           ' Only modal forms are recorded and answered; a non-modal form is not
                           ' handled here.
                           If Not f.Modal Then Return False
                           pedidos.Add(f.GetType().Name)
                           If TypeOf f Is Global.Brirobex.CreditPass Then
                               f.BeginInvoke(New Action(Sub() Digita(f, "credito")))
                           ElseIf TypeOf f Is Global.Brirobex.InEditPass Then
                               f.BeginInvoke(New Action(Sub() Digita(f, "editar")))
                           Else
                               ' Any other modal form, such as the vehicle change window, is
                               ' cancelled after being recorded.
                               f.DialogResult = DialogResult.Cancel
                           End If
                           Return True
                       End Function
            Dim frm = PeloBotao(Of Global.Brirobex.Documentos)(Sub() Botao("ButtonItem30"))
            Ctl(Of ToolStripItem)(frm, "BindingNavigatorAddNewItem").PerformClick()
            Espera()
            Ctl(Of TextBox)(frm, "Cod_ClienteTextBox").Text = cliente
            ' Each entry is split at ':' into a box name and a value; no value contains a colon,
            ' so element 1 is the whole value.
            For Each campo In {"txtNomeCliente:Cliente " & cliente, "NomeTextBox:Cliente " & cliente, "MoradaTextBox:Rua Um", "LocalidadeTextBox:Lisboa", "Cod_PostalTextBox:1000-001", "CidadeTextBox:Lisboa", "PaísTextBox:Portugal", "NIFTextBox:123456789"}
                Ctl(Of TextBox)(frm, campo.Split(":"c)(0)).Text = campo.Split(":"c)(1)
            Next
            ' One line, as the user enters it.
            Ctl(Of TabControl)(frm, "TabControl1").SelectedIndex = 1
            Espera()
            Ctl(Of ToolStripItem)(frm, "ToolStripButton5").PerformClick()
            Ctl(Of ComboBox)(frm, "Vd1").SelectedValue = "VTESTE"
            Ctl(Of TextBox)(frm, "QuantidadeTextBox").Text = "1"
            Ctl(Of CheckBox)(frm, "PrecoManualCheckBox").Checked = True
            Ctl(Of TextBox)(frm, "Preco_M2TextBox").Text = "10"
            Ctl(Of TextBox)(frm, "Taxa_IvaTextBox").Text = "23"
            Ctl(Of ToolStripItem)(frm, "ToolStripButton4").PerformClick()
            Espera()
            Ctl(Of ToolStripItem)(frm, "DOCUMENTO_CBBindingNavigatorSaveItem").PerformClick()
            ' The save runs through the blocked-customer question and the credit code, so it gets
            ' a longer wait.
            Espera(800)
            Assert.True(j.Viu("Este cliente encontra-se bloqueado!"), String.Join(" / ", j.Mensagens))
            ' Saving for a blocked customer asks for the credit code once and asks for no other
            ' code.
            Assert.Equal({"CreditPass"}, pedidos.ToArray())
            ' Exactly one document was saved for the customer.
            Assert.Equal(1, CInt(Valor("SELECT COUNT(*) FROM DOCUMENTO_CB WHERE Cod_Cliente = @p0", cliente)))

            ' Changing the vehicle asks for the edit code, and then opens Altera_Veiculo, which
            ' the handler cancels.
            Ctl(Of ToolStripItem)(frm, "AlterarMatriculaDataDeCargaToolStripMenuItem").PerformClick()
            Espera()
            Assert.Equal({"CreditPass", "InEditPass", "Altera_Veiculo"}, pedidos.ToArray())
            frm.Close()
        End Using
    End Sub

    <Fact>
    Public Sub CodigosDosDialogosAceitamOCertoEFecham_AoTerceiroErrado()
        ' Each dialog is paired with the code it should accept. CreditPass is built with its limit
        ' key and its prompt.
        For Each caso In {New KeyValuePair(Of Form, String)(New Global.Brirobex.DBClientePass, "desbloquear"),
                          New KeyValuePair(Of Form, String)(New Global.Brirobex.CreditPass("LimiteCredito", "Digite o código de segurança :"), "credito"),
                          New KeyValuePair(Of Form, String)(New Global.Brirobex.InEditPass, "editar")}
            Using j As New Dialogos, frm = caso.Key
                Abre(frm)
                Digita(frm, caso.Value)
                ' The right code closes the dialog with OK on the first try.
                Assert.Equal(DialogResult.OK, frm.DialogResult)
            End Using
            ' A fresh instance of the same type is built through its parameterless constructor,
            ' because the first one was disposed by the Using block above.
            Using j As New Dialogos, frm = CType(Activator.CreateInstance(caso.Key.GetType()), Form)
                Abre(frm)
                For i As Integer = 1 To 3
                    Digita(frm, "errado")
                    Espera(150)
                Next
                ' Each wrong code shows one invalid-code message, and after the third the dialog
                ' closes with Cancel.
                Assert.Equal(3, j.Mensagens.Where(Function(m) m.StartsWith("Código Inválido!")).Count())
                Assert.Equal(DialogResult.Cancel, frm.DialogResult)
            End Using
        Next
    End Sub

    ''' <summary>When the edit code can't be read (the database doesn't answer), an empty code unlocks nothing.</summary>
    <Fact>
    Public Sub CodigoDeEdicaoIlegivel_CodigoVazioNaoDesbloqueia()
        Dim antes As String = Ligacao
        ' The connection string points at port 1 on the local machine with a two-second timeout,
        ' so reading the edit code fails quickly.
        Definicoes("BrirobexConnectionString") = New System.Data.SqlClient.SqlConnectionStringBuilder(antes) With {.DataSource = "127.0.0.1,1", .ConnectTimeout = 2}.ConnectionString
        Try
            ' The dialog reads its code when it is opened, so the error message is already there
            ' before anything is typed.
            Using j As New Dialogos, frm = Abre(New Global.Brirobex.InEditPass)
                Assert.True(j.Viu("Erro ao verificar senha"), String.Join(" / ", j.Mensagens))
                Digita(frm, "")
                Espera(150)
                ' Only the unlock matters here, so the assertion does not require Cancel, just
                ' anything other than OK.
                Assert.NotEqual(DialogResult.OK, frm.DialogResult)
            End Using
        Finally
            ' The real connection string is restored even on failure, so later tests reach the
            ' database.
            Definicoes("BrirobexConnectionString") = antes
        End Try
    End Sub

    <Fact>
    Public Sub AlertasDoMenuPrincipalAbremAsListasQueRepresentam()
        Using j As New Dialogos, frm As New Global.Brirobex.MenuPrincipal
            Abre(frm)
            ' Children left by earlier tests are disposed, so the Single checks below count only
            ' what the labels open.
            For Each f As Form In Principal.MdiChildren
                f.Dispose()
            Next
            ' Customer cheques: the cheques to deposit; its "Depositar" opens the deposit slip.
            Dim viu As Boolean
            ' The cheques dialog is noted and cancelled; the deposit slip is still expected to
            ' open as a child afterwards.
            j.Outros = Function(f)
                           If Not TypeOf f Is Global.Brirobex.Verifica_Cheques Then Return False
                           viu = True
                           f.DialogResult = DialogResult.Cancel
                           Return True
                       End Function
            Clica(frm.LabelX1)
            Espera()
            Assert.True(viu)
            Assert.Single(Principal.MdiChildren.OfType(Of Global.Brirobex.TalaoDeposito)())
            ' Each alert label opens its own list as a single child of Principal.
            Clica(frm.LabelX6)
            Assert.Single(Principal.MdiChildren.OfType(Of Global.Brirobex.Pagamentos_Automaticos_FornecedoresNew)())
            Clica(frm.LabelX12)
            Assert.Single(Principal.MdiChildren.OfType(Of Global.Brirobex.Controlo_Deb_ClientesNEW)())
            ' The lists opened here are disposed, so they do not stay among Principal's children
            ' for later tests.
            For Each f As Form In Principal.MdiChildren
                f.Dispose()
            Next
        End Using
    End Sub

End Class
