Imports System.IO
Imports Brirobex.Tests.MasterData

''' <summary>
''' The listings, current accounts, accounting export, menus, messages and tools that Principal's
''' buttons open: each window is opened by its button and then on its own.
''' </summary>
Public Class MapasTests

    ''' <summary>
    ''' xUnit creates a new instance for every Fact, so Prepara runs before each test in this class.
    ''' </summary>
    Public Sub New()
        Prepara()
    End Sub

    ''' <summary>
    ''' The window a click opens as Principal's child (Principal is not shown in tests, so the child
    ''' never loads): checked, closed, and the same window opened on its own.
    ''' </summary>
    Private Shared Function PorBotao(Of T As Form)(ByVal clique As Action) As T
        ' Any T children left open are disposed first, so the Single below can only find the
        ' window this click opens. Single throws if the click opens none or more than one.
        For Each f As Form In Principal.MdiChildren
            If TypeOf f Is T Then f.Dispose()
        Next
        ' The click creates the window as an MDI child of Principal. It is checked and disposed
        ' straight away, and a fresh standalone instance is the one the test uses.
        clique()
        Principal.MdiChildren.OfType(Of T)().Single().Dispose()
        ' Activator.CreateInstance(Of T) requires T to have a parameterless constructor. Abre then
        ' opens it outside Principal, so its load code actually runs.
        Dim frm As T = Activator.CreateInstance(Of T)()
        Abre(frm)
        Return frm
    End Function

    ''' <summary>
    ''' Overload for buttons found by name on Principal; the click is raised on that control rather
    ''' than performed through the UI.
    ''' </summary>
    Private Shared Function PorBotao(Of T As Form)(ByVal botao As String) As T
        Return PorBotao(Of T)(Sub() Ctl(Of Object)(Principal, botao).RaiseClick())
    End Function

    ''' <summary>Runs a period listing (ListagemPeriodo) for the dates and filter; its rows.</summary>
    Private Shared Function Filtra(ByVal frm As Global.Brirobex.ListagemPeriodo, ByVal inicio As Date, ByVal fim As Date, Optional ByVal filtro As String = Nothing) As DataRow()
        ' Both pickers are set before Filtrar, so a one-day range is passed as inicio = fim.
        frm.DtpInicio.Value = inicio
        frm.DtpFim.Value = fim
        ' With no filtro the text box keeps whatever it holds, so the listing runs with its own
        ' default filter.
        If filtro IsNot Nothing Then frm.TxtFiltro.Text = filtro
        frm.BtnFiltrar.PerformClick()
        Espera(100)
        ' The grid must be bound to a DataTable after the filter. If DataSource is Nothing, the
        ' CType yields Nothing and .Rows throws. The rows are copied to an array, so later
        ' rebinding does not change the result.
        Return CType(frm.DgvListagem.DataSource, DataTable).Rows.Cast(Of DataRow)().ToArray()
    End Function

    ''' <summary>Imprimir of a period listing: the rows of its preview.</summary>
    Private Shared Function Imprime(ByVal j As Dialogos, ByVal frm As Global.Brirobex.ListagemPeriodo, ByVal relatorio As String) As String
        ' The preview is read through the Dialogos j, which records the report by name. The
        ' NotNull assert fails if no report with that name was produced.
        frm.BtnImprimir.PerformClick()
        Espera()
        ' Runs SemMensagens on j before the report is read.
        SemMensagens(j)
        Dim texto As String = j.Relatorio(relatorio)
        Assert.NotNull(texto)
        Return texto
    End Function

    ''' <summary>
    ''' Whole days from the date to today, positive for past dates. For example, a date 20 days ago
    ''' gives 20. The result is passed as the dias argument of the invoice helpers.
    ''' </summary>
    Private Shared Function Dias(ByVal data As Date) As Integer
        Return (Date.Today - data).Days
    End Function

    <Fact>
    Public Sub Top10ClientesListaEImprimeOClienteDeMaiorVenda()
        Dim cliente As String = NovoCliente()
        ' The amount is 9,000,000 plus the numeric customer code divided by 1000. This puts the
        ' new customer far above any other in the range. CDec(cliente) needs the code to be
        ' numeric.
        NovaFatura(cliente, 9000000D + CDec(cliente) / 1000D)
        Using j As New Dialogos, frm = PorBotao(Of Global.Brirobex.Top10Clientes)("ButtonItem50")
            ' Start and end are the same day, ten days back, and the new customer is expected in
            ' the first row.
            Dim linhas = Filtra(frm, Date.Today.AddDays(-10), Date.Today.AddDays(-10))
            Assert.Equal(cliente, CStr(linhas(0)("Codigo")))
            Assert.StartsWith("Total : ", frm.LblTotal.Text)
            Assert.Contains("Cliente " & cliente, Imprime(j, frm, "Top10Clientes"))
        End Using
    End Sub

    <Fact>
    Public Sub ListagemComFimAntesDoInicioAvisaENaoConsulta()
        Using j As New Dialogos, frm As New Global.Brirobex.Vendas_Por_Cliente
            Abre(frm)
            frm.DtpInicio.Value = Date.Today
            ' The end date is one day before the start, which must produce the warning and no
            ' query.
            frm.DtpFim.Value = Date.Today.AddDays(-1)
            frm.BtnFiltrar.PerformClick()
            Espera(100)
            Assert.True(j.Viu("A data final não pode ser anterior à data inicial!"))
            ' DataSource staying Nothing shows the listing was never bound.
            Assert.Null(frm.DgvListagem.DataSource)
        End Using
    End Sub

    <Fact>
    Public Sub RecapitulativoDeClientesSomaPorNifAcimaDoMontante()
        Dim cliente As String = NovoCliente()
        ' A NIF built from a fresh code, so the Single below matches only this test's row.
        Dim nif As String = "5" & NovoCodigo().Substring(1)
        Exec("UPDATE CLIENTES SET NIF = @p0 WHERE Codigo_Manual = @p1", nif, cliente)
        ' Both invoices are dated 30 June of last year, in the period the button's default filter
        ' must cover, since Filtrar runs with the dates unchanged.
        Dim dia As Integer = Dias(New Date(Date.Today.Year - 1, 6, 30))
        NovaFatura(cliente, 20000D, dias:=dia)
        NovaFatura(cliente, 10000D, dias:=dia)
        Using j As New Dialogos, frm = PorBotao(Of Global.Brirobex.Recapitulativo)("ButtonItem8")
            frm.BtnFiltrar.PerformClick()
            Espera(100)
            Dim linha = CType(frm.DgvListagem.DataSource, DataTable).Rows.Cast(Of DataRow)().Single(Function(r) CStr(r("NIF")) = nif)
            ' (20000 + 10000) × 1.23 = 36900, assuming the same 23% tax the accounting export line
            ' shows on 100.00 → 123.00. Both invoices are summed under one NIF.
            Assert.Equal(36900D, CDec(linha("Total")))
            Assert.Contains(nif, Imprime(j, frm, "Recapitulativo"))
        End Using
    End Sub

    <Fact>
    Public Sub RecapitulativoDeFornecedoresSomaPelaDataDoDocumento()
        Dim fornecedor As String = NovoFornecedor()
        Dim nif As String = "5" & NovoCodigo().Substring(1)
        Exec("UPDATE FORNECEDORES SET NIF = @p0 WHERE Codigo_Manual = @p1", nif, fornecedor)
        Dim ft As Long = NovaFaturaFornecedor(fornecedor, 30000D)
        ' Only DataDocFor is moved to last year. The row must still appear, so the supplier
        ' listing goes by this date.
        Exec("UPDATE DOCUMENTO_CB SET DataDocFor = @p0 WHERE Codigo_Auto = @p1", New Date(Date.Today.Year - 1, 6, 30), ft)
        Using j As New Dialogos, frm = PorBotao(Of Global.Brirobex.RecapitulativoFor)("ButtonItem66")
            frm.BtnFiltrar.PerformClick()
            Espera(100)
            Dim linha = CType(frm.DgvListagem.DataSource, DataTable).Rows.Cast(Of DataRow)().Single(Function(r) CStr(r("NIF")) = nif)
            Assert.Equal(36900D, CDec(linha("Total")))
            Assert.Contains("Fornecedor " & fornecedor, Imprime(j, frm, "RecapitulativoFor"))
        End Using
    End Sub

    <Fact>
    Public Sub ComprasDeArtigosSomaAsLinhasDoArtigo()
        Dim produto As String = NovoProduto("Compras")
        ' Quantity 2 at 50 gives Valor 100 in the listing.
        NovaFaturaArtigo(NovoFornecedor(), produto, 2D, 50D, 14)
        Using j As New Dialogos, frm = PorBotao(Of Global.Brirobex.ComprasArtigos)("ButtonItem49")
            Dim linha = Filtra(frm, Date.Today.AddDays(-5), Date.Today, produto).Single()
            Assert.Equal(2D, CDec(linha("Quantidade")))
            Assert.Equal(100D, CDec(linha("Valor")))
            Assert.Contains(produto, Imprime(j, frm, "ComprasArtigos"))
        End Using
    End Sub

    <Fact>
    Public Sub VendasPorClienteDescontaANotaDeCredito()
        Dim cliente As String = NovoCliente()
        NovaFatura(cliente, 100D)
        ' tipo 11 is the credit note. It is counted as a document and subtracted: (100 − 40) ×
        ' 1.23 = 73.8.
        NovaFatura(cliente, 40D, tipo:=11)
        Using j As New Dialogos, frm = PorBotao(Of Global.Brirobex.Vendas_Por_Cliente)("ButtonItem98")
            Dim linha = Filtra(frm, Date.Today.AddDays(-10), Date.Today, cliente).Single()
            Assert.Equal(2, CInt(linha("Documentos")))
            Assert.Equal(73.8D, CDec(linha("Total")))
            Assert.Contains("Cliente " & cliente, Imprime(j, frm, "Vendas_Por_Cliente"))
        End Using
    End Sub

    <Fact>
    Public Sub AnaliseDeClientesMostraVendasEDividaPendente()
        Dim cliente As String = NovoCliente()
        NovaFatura(cliente, 100D)
        Using j As New Dialogos, frm = PorBotao(Of Global.Brirobex.AnaliseCliente)("ButtonItem51")
            Dim linha = Filtra(frm, Date.Today.AddDays(-10), Date.Today, cliente).Single()
            ' 100 plus tax is 123, and with no payment the whole sale is still pending.
            Assert.Equal(123D, CDec(linha("Vendas")))
            Assert.Equal(123D, CDec(linha("Pendente")))
            Assert.Contains("Cliente " & cliente, Imprime(j, frm, "AnaliseCliente"))
        End Using
    End Sub

    <Fact>
    Public Sub BalanceteDeClientesAbateORecibo()
        Dim cliente As String = NovoCliente()
        NovaFatura(cliente, 100D)
        ' A receipt of 23 is written directly to the payments table, dated today, so it falls in
        ' the filter range.
        Exec("INSERT INTO PAGAMENTO_AUTO_CLI_CB (Codigo, Cod_Cliente, Nome_Cliente, Valor_Pagamento, Data_Emissao, PaymentStatus) VALUES (@p0, @p1, 'Cliente', 23, @p2, 'N')", "RG T" & NovoCodigo(), cliente, Date.Today)
        Using j As New Dialogos, frm = PorBotao(Of Global.Brirobex.Balancete)("ButtonItem90")
            Dim linha = Filtra(frm, Date.Today.AddDays(-10), Date.Today, cliente).Single()
            Assert.Equal(123D, CDec(linha("Debito")))
            Assert.Equal(23D, CDec(linha("Credito")))
            ' Saldo = Debito − Credito: 123 − 23 = 100.
            Assert.Equal(100D, CDec(linha("Saldo")))
            Assert.Contains("Cliente " & cliente, Imprime(j, frm, "Balancete"))
        End Using
    End Sub

    <Fact>
    Public Sub BalanceteDeFornecedoresAbateOPagamento()
        Dim fornecedor As String = NovoFornecedor()
        NovaFaturaFornecedor(fornecedor, 100D)
        Exec("INSERT INTO PAGAMENTO_AUTO_FORN_CB (Codigo, Cod_Fornecedor, Nome_Fornecedor, Valor_Pagamento, Data_Emissao, PaymentStatus) VALUES (@p0, @p1, 'Fornecedor', 23, @p2, 'N')", "PG T" & NovoCodigo(), fornecedor, Date.Today)
        Using j As New Dialogos, frm = PorBotao(Of Global.Brirobex.Balancete_FOR)("ButtonItem91")
            Dim linha = Filtra(frm, Date.Today.AddDays(-10), Date.Today, fornecedor).Single()
            Assert.Equal(100D, CDec(linha("Saldo")))
            Assert.Contains("Fornecedor " & fornecedor, Imprime(j, frm, "Balancete_FOR"))
        End Using
    End Sub

    <Fact>
    Public Sub ContaCorrenteDeClientePedeOClienteETrazOSaldoAnterior()
        Dim cliente As String = NovoCliente()
        ' The older invoice is 20 days back, outside the 10-day filter below, so it enters only
        ' the previous balance. The newer one, 2 days back, is the only row listed.
        Dim antiga As String = CStr(Valor("SELECT Codigo FROM DOCUMENTO_CB WHERE Codigo_Auto = @p0", NovaFatura(cliente, 100D, dias:=20)))
        Dim nova As String = CStr(Valor("SELECT Codigo FROM DOCUMENTO_CB WHERE Codigo_Auto = @p0", NovaFatura(cliente, 50D, dias:=2)))
        Using j As New Dialogos, frm = PorBotao(Of Global.Brirobex.ContaCorrente_ClientesNEW)("ButtonItem72")
            frm.BtnFiltrar.PerformClick()
            Espera(100)
            ' Filtering before a customer is entered must give this warning.
            Assert.True(j.Viu("Tem de indicar o cliente (código)!"))
            ' The warning is cleared so it does not count in the SemMensagens check inside
            ' Imprime.
            j.Mensagens.Clear()
            Dim linha = Filtra(frm, Date.Today.AddDays(-10), Date.Today, cliente).Single()
            Assert.Equal(nova, CStr(linha("Documento")))
            ' The balance carries the older invoice forward: 123 + 61.5 = 184.5. The label shows
            ' it with comma decimals and the euro sign.
            Assert.Equal(184.5D, CDec(linha("Saldo")))
            Assert.Equal("Saldo : 184,50 €", frm.LblTotal.Text)
            Dim texto As String = Imprime(j, frm, "ContaCorrente_Clientes")
            Assert.Contains(nova, texto)
            ' The printout lists only the period's documents, so the older invoice code must not
            ' appear.
            Assert.DoesNotContain(antiga, texto)
        End Using
    End Sub

    <Fact>
    Public Sub ContaCorrenteDeFornecedorMostraODocumentoDoFornecedor()
        Dim fornecedor As String = NovoFornecedor()
        Dim ft As Long = NovaFaturaFornecedor(fornecedor, 100D)
        ' For supplier invoices, the Documento column shows CodDocFor rather than the internal
        ' Codigo.
        Dim documento As String = CStr(Valor("SELECT CodDocFor FROM DOCUMENTO_CB WHERE Codigo_Auto = @p0", ft))
        Using j As New Dialogos, frm = PorBotao(Of Global.Brirobex.ContaCorrente_FornecedoresNEW)("ButtonItem73")
            Dim linha = Filtra(frm, Date.Today.AddDays(-10), Date.Today, fornecedor).Single()
            Assert.Equal(documento, CStr(linha("Documento")))
            Assert.Equal(123D, CDec(linha("Saldo")))
            Assert.Contains(documento, Imprime(j, frm, "ContaCorrente_Fornecedores"))
        End Using
    End Sub

    <Fact>
    Public Sub ExportacaoParaAContabilidadeEscreveOFicheiroEMarcaAsVendas()
        Dim cliente As String = NovoCliente()
        ' 4000 days back keeps this invoice on a day no other test uses, so the one-day range
        ' exports it alone.
        Dim dia As Integer = 4000
        Dim ft As Long = NovaFatura(cliente, 100D, dias:=dia)
        Dim codigo As String = CStr(Valor("SELECT Codigo FROM DOCUMENTO_CB WHERE Codigo_Auto = @p0", ft))
        Dim pasta As String = Apoio.Pasta("contabilidade")
        ' The current ContPath is kept and restored in the Finally, so other tests see the
        ' original export folder.
        Dim antes As Object = Valor("SELECT ContPath FROM CONFIGURACOES")
        Exec("UPDATE CONFIGURACOES SET ContPath = @p0", pasta)
        Try
            Using j As New Dialogos, frm = PorBotao(Of Global.Brirobex.Exporta_InfologiaNEW)(Sub() Clica(Ctl(Of Control)(Principal, "ButtonX22")))
                Filtra(frm, Date.Today.AddDays(-dia), Date.Today.AddDays(-dia))
                frm.BtnExportar.PerformClick()
                Espera()
                Assert.True(j.Viu("registos exportados para"), String.Join(" | ", j.Mensagens))
                ' After export the grid is empty. The exported sales are marked, as the ExportCont
                ' check below confirms, and drop out of the listing.
                Assert.Empty(CType(frm.DgvListagem.DataSource, DataTable).Rows)
            End Using
        Finally
            ' Runs even if the export asserts fail.
            Exec("UPDATE CONFIGURACOES SET ContPath = @p0", antes)
        End Try
        ' Exactly one export file must exist in the fresh folder. It is read as ISO-8859-1.
        Dim linhas = File.ReadAllLines(Directory.GetFiles(pasta, "Infologia_Vendas_*.txt").Single(), Text.Encoding.GetEncoding("ISO-8859-1"))
        Assert.Equal("Id;Documento;Data;Tipo;Entidade;Nome;NIF;Valor;Iva;Total", linhas(0))
        ' Fields are separated by semicolons, dates are yyyy-MM-dd and amounts use a dot with two
        ' decimals. Here 100.00 net, 23.00 tax, 123.00 total.
        Assert.Contains(ft & ";" & codigo & ";" & Date.Today.AddDays(-dia).ToString("yyyy-MM-dd") & ";1;" & cliente & ";Cliente " & cliente & ";123456789;100.00;23.00;123.00", linhas)
        Assert.True(CBool(Valor("SELECT ExportCont FROM DOCUMENTO_CB WHERE Codigo_Auto = @p0", ft)))
    End Sub

    <Fact>
    Public Sub MenuDasGuiasDeFornecedoresAbreODocumentoEscolhido()
        Using j As New Dialogos, frm = PorBotao(Of Global.Brirobex.mnuGuiasFornecedores)("ButtonItem53")
            ' The menu window must offer one button per visible, enabled sub-item of the toolbar
            ' button, with the same texts in the same order.
            Dim itens = Principal.ButtonItem53.SubItems.Cast(Of DevComponents.DotNetBar.BaseItem)().Where(Function(i) i.Visible AndAlso i.Enabled).Select(Function(i) i.Text).ToArray()
            Dim botoes = frm.FlowLayoutPanel1.Controls.OfType(Of Button)().ToArray()
            Assert.Equal(itens, botoes.Select(Function(b) b.Text).ToArray())
            ' Existing Documentos children are disposed so the Single after the click counts only
            ' the one the button opened.
            For Each f As Form In Principal.MdiChildren.OfType(Of Global.Brirobex.Documentos)().ToArray()
                f.Dispose()
            Next
            botoes(0).PerformClick()
            Espera()
            Assert.True(frm.IsDisposed)
            ' Choosing a button closes the menu window and opens one Documentos child.
            Assert.Single(Principal.MdiChildren.OfType(Of Global.Brirobex.Documentos)())
        End Using
        ' The Documentos child opened by the click is disposed so it does not leak into later
        ' tests.
        For Each f As Form In Principal.MdiChildren.OfType(Of Global.Brirobex.Documentos)().ToArray()
            f.Dispose()
        Next
    End Sub

    <Fact>
    Public Sub MenuDasEncomendasOfereceOsBotoesDasEncomendas()
        ' This menu is opened by calling Principal's menu handler by name through Chama, not by a
        ' button.
        Using j As New Dialogos, frm = PorBotao(Of Global.Brirobex.mnuEncomendas)(Sub() Chama(Principal, "EncomendasToolStripMenuItem_Click", Principal, EventArgs.Empty))
            Dim itens = {Principal.ButtonItem60, Principal.ButtonItem46, Principal.ButtonItem83}.Where(Function(i) i.Visible AndAlso i.Enabled).Select(Function(i) i.Text).ToArray()
            Assert.Equal(itens, frm.FlowLayoutPanel1.Controls.OfType(Of Button)().Select(Function(b) b.Text).ToArray())
        End Using
    End Sub

    <Fact>
    Public Sub MensagemInternaFicaGravadaParaODestinatario()
        Dim destino As String = "u" & NovoCodigo()
        ' The recipient is identified by Apelido, which is the value picked in CboPara and stored
        ' in SmsTo.
        Exec("INSERT INTO FUNCIONARIOS (Nome, Apelido, Nivel, Activo) VALUES ('Destino', @p0, 2, 1)", destino)
        Dim assunto As String = "Assunto " & NovoCodigo()
        Using j As New Dialogos, frm = PorBotao(Of Global.Brirobex.Smss)("ButtonItem25")
            Mostra(frm.CboPara)
            frm.CboPara.SelectedItem = destino
            frm.TxtAssunto.Text = assunto
            frm.TxtNova.Text = "Olá"
            frm.BtnEnviar.PerformClick()
            Espera()
            ' Exactly one message, the confirmation, must be shown. Any extra dialog fails the
            ' assert.
            Assert.Equal({"Mensagem enviada."}, j.Mensagens.ToArray())
            Assert.Contains(CType(frm.DgvEnviadas.DataSource, DataTable).Rows.Cast(Of DataRow)(), Function(r) CStr(r("Assunto")) = assunto)
        End Using
        Dim sms = Linhas("SELECT SmsFrom, SmsMgs, Visto FROM SMSS WHERE SmsTo = @p0 AND Assunto = @p1", destino, assunto).Rows.Cast(Of DataRow)().Single()
        Assert.Equal("admin", sms("SmsFrom"))
        Assert.Equal("Olá", sms("SmsMgs"))
        ' A new message is stored as not yet seen by the recipient.
        Assert.False(CBool(sms("Visto")))
    End Sub

    <Fact>
    Public Sub MensagemRecebidaMostradaFicaVista()
        Dim assunto As String = "Assunto " & NovoCodigo()
        ' The insert and SCOPE_IDENTITY run in one batch, so the id returned is this row's. It is
        ' cast to BIGINT to match Long.
        Dim id As Long = CLng(Valor("INSERT INTO SMSS (SmsFrom, SmsTo, Data, Assunto, SmsMgs, Visto) VALUES ('outro', 'admin', GETDATE(), @p0, 'Texto lido', 0); SELECT CAST(SCOPE_IDENTITY() AS BIGINT)", assunto))
        Using j As New Dialogos, frm As New Global.Brirobex.Smss
            Abre(frm)
            Dim linha = frm.DgvRecebidas.Rows.Cast(Of DataGridViewRow)().Single(Function(r) CLng(r.Cells("Codigo_Auto").Value) = id)
            ' OnCellClick is invoked directly on the Assunto cell of that row. This shows the text
            ' and marks the message as seen.
            Chama(frm.DgvRecebidas, "OnCellClick", New DataGridViewCellEventArgs(linha.Cells("Assunto").ColumnIndex, linha.Index))
            Assert.Equal("Texto lido", frm.TxtMensagem.Text)
        End Using
        Assert.True(CBool(Valor("SELECT Visto FROM SMSS WHERE Codigo_Auto = @p0", id)))
    End Sub

    <Fact>
    Public Sub MensagemPorLerAvisadaPeloRelogioDoPrincipal_OAvisoAbreAsMensagens()
        Exec("INSERT INTO SMSS (SmsFrom, SmsTo, Data, Assunto, SmsMgs, Visto) VALUES ('outro', 'admin', GETDATE(), @p0, 'Por ler', 0)", "Assunto " & NovoCodigo())
        ' The count is read after the insert and includes every unread message for admin, which is
        ' the number the notice must state.
        Dim porLer As Integer = CInt(Valor("SELECT COUNT(*) FROM SMSS WHERE SmsTo = 'admin' AND Visto = 0"))
        ' Open Smss children are disposed so the Single below finds only the one opened from the
        ' notice.
        For Each f As Form In Principal.MdiChildren.OfType(Of Global.Brirobex.Smss)().ToList()
            f.Dispose()
        Next
        ' A notice from an earlier tick of the 5-minute clock tells an older count.
        For Each f As Form In Application.OpenForms.OfType(Of Global.Brirobex.ToastFormSMS)().ToList()
            f.Close()
        Next
        Dim aviso As Global.Brirobex.ToastFormSMS = Nothing
        ' A 50 ms interval makes the clock fire within the 10-second polling loop instead of after
        ' minutes.
        Principal.smsTimer.Interval = 50
        Try
            Dim fim As DateTime = DateTime.Now.AddSeconds(10)
            Do While aviso Is Nothing AndAlso DateTime.Now < fim
                Espera(50)
                aviso = Application.OpenForms.OfType(Of Global.Brirobex.ToastFormSMS)().FirstOrDefault()
            Loop
        Finally
            ' 300000 ms is the 5-minute interval. It is restored even if no notice appears.
            Principal.smsTimer.Interval = 300000
        End Try
        Assert.NotNull(aviso)
        Assert.Equal("Tem " & porLer & " mensagens novas na sua caixa postal. Deseja visualizar agora?", aviso.LblMensagem.Text)
        ' Clicking the notice text closes the notice and opens the messages window.
        Chama(aviso.LblMensagem, "OnClick", EventArgs.Empty)
        Assert.True(aviso.IsDisposed)
        Principal.MdiChildren.OfType(Of Global.Brirobex.Smss)().Single().Dispose()
        For Each f As Form In Application.OpenForms.OfType(Of Global.Brirobex.ToastFormSMS)().ToList()
            f.Close()
        Next
    End Sub

    <Fact>
    Public Sub AlteracaoDaPasswordGravaANovaEAcusaAActualErrada()
        Dim utilizador As String = "u" & NovoCodigo()
        ' Password and security code are stored through SimpleCrypt, so the final check compares
        ' encrypted values.
        Exec("INSERT INTO FUNCIONARIOS (Nome, Apelido, Nivel, Activo, User_Pass, Sec_Code) VALUES ('Utilizador', @p0, 2, 1, @p1, @p2)", utilizador, Global.Brirobex.SimpleCrypt("velha"), Global.Brirobex.SimpleCrypt("1234"))
        ' The password window works on the user named in lblUser. It is set to the new user and
        ' reset to admin in the Finally.
        Principal.lblUser.Text = utilizador
        Try
            Using j As New Dialogos, frm = PorBotao(Of Global.Brirobex.Alt_Login)(Sub() Clica(Ctl(Of Control)(Principal, "ButtonX13")))
                frm.TxtActual.Text = "errada"
                frm.TxtNova.Text = "nova"
                frm.TxtConfirma.Text = "nova"
                frm.BtnGravar.PerformClick()
                Espera()
                Assert.True(j.Viu("A password actual não está correcta."))
                frm.TxtActual.Text = "velha"
                frm.BtnGravar.PerformClick()
                Espera()
                Assert.True(j.Viu("Password alterada com sucesso."))
                Assert.True(frm.IsDisposed)
            End Using
        Finally
            Principal.lblUser.Text = "admin"
        End Try
        ' TrimEnd removes trailing spaces the column may keep, so only the encrypted text is
        ' compared.
        Assert.Equal(Global.Brirobex.SimpleCrypt("nova"), CStr(Valor("SELECT User_Pass FROM FUNCIONARIOS WHERE Apelido = @p0", utilizador)).TrimEnd())
    End Sub

    <Fact>
    Public Sub EncomendasOnlineSemATabelaAvisam()
        Using j As New Dialogos, frm = PorBotao(Of Global.Brirobex.PedidosOnline)("ButtonItem83")
            ' Without the table, opening the window must report the query error instead of failing
            ' silently.
            Assert.True(j.Viu("Erro ao consultar os dados!"))
        End Using
    End Sub

    <Fact>
    Public Sub AlteracoesDaVersaoVemDoServidorDeActualizacoes()
        ' The update server of this machine (scripts/services.sh); the password is kept encoded.
        Dim senha As New String("atualizacoes".Select(Function(c) ChrW(AscW(c) + 128)).ToArray())
        ' The changes file, user and password are set before the window opens, and the window must
        ' load the text with no message shown.
        Exec("UPDATE CONFIGURACOES SET BD_changesFileName = 'http://updates.brisavio.example:8080/UPDATES/alteracoes.txt', BD_updateUserName = 'brirobex', BD_updatePassword = @p0", senha)
        Using j As New Dialogos, frm = PorBotao(Of Global.Brirobex.VerChanges)("ButtonItem11")
            SemMensagens(j)
            Assert.Contains("Alterações desta versão.", frm.TxtAlteracoes.Text)
        End Using
    End Sub

    <Fact>
    Public Sub MapaDoClienteMostraAMoradaEOEnderecoDoMapa()
        Using j As New Dialogos, clientes As New Global.Brirobex.Clientes
            ' The customer form is never opened. Only its text boxes are filled before its toolbar
            ' button opens the map.
            clientes.MoradaTextBox.Text = "Rua Um 5"
            clientes.LocalidadeTextBox.Text = "Lisboa"
            clientes.Cod_PostalMaskedTextBox.Text = "1000-001"
            clientes.CidadeTextBox.Text = "Lisboa"
            Dim frm = PorBotao(Of Global.Brirobex.Mapa)(Sub() clientes.ToolStripButton5.PerformClick())
            ' The address is shown on three lines: street, locality, then postal code and city.
            Assert.Equal("Rua Um 5" & vbCrLf & "Lisboa" & vbCrLf & "1000-001 Lisboa", frm.MoradaTextBox.Text)
            ' The search query is the same parts joined by comma and space, percent-encoded:
            ' spaces become %20 and commas %2C.
            Assert.Equal("https://www.openstreetmap.org/search?query=Rua%20Um%205%2C%20Lisboa%2C%201000-001%20Lisboa", frm.Endereco())
            ' Closed here because the map window is not part of the Using block.
            frm.Close()
        End Using
    End Sub

    <Fact>
    Public Sub BotaoSaftAbreOEcraDoSaftComALigacao()
        For Each f As Form In Principal.MdiChildren.OfType(Of Global.Brirobex.frmSaft)().ToArray()
            f.Dispose()
        Next
        Ctl(Of Object)(Principal, "ButtonItem38").RaiseClick()
        ' Only the opening is checked. The child is disposed directly and no standalone instance
        ' is created, unlike PorBotao.
        Principal.MdiChildren.OfType(Of Global.Brirobex.frmSaft)().Single().Dispose()
    End Sub

End Class
