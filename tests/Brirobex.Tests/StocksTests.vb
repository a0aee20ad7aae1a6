''' <summary>
''' Stock and production screens (Principal, ribbons Production and Reports).
''' </summary>
Public Class StocksTests

    Public Sub New()
        Rec.Prepara()
    End Sub

    ''' <summary>A pending order note (type 3, nothing exported) with one product line.</summary>
    Private Shared Function NovaOrdem(ByVal produto As String, ByVal quantidade As Decimal) As String
        Dim id As Long = NovaFaturaArtigo(NovoClienteNum(), produto, quantidade, 10D, 3)
        Exec("UPDATE DOCUMENTO_CB SET Codigo = 'OF ' + Codigo, Data_Entrega = GETDATE(), Pronto = 0 WHERE Codigo_Auto = @p0", id)
        Return Codigo(id)
    End Function

    <Fact>
    Public Sub OrdensPendentesImprimeTodasAsOrdensComAsLinhas()
        Dim produto As String = NovoProduto("Geral")
        Dim ordem As String = NovaOrdem(produto, 3D)
        Using j As New Janelas, frm As New Brirobex.OrdensPendentes
            Abre(frm)
            Ctl(Of ToolStripMenuItem)(frm, "TodasToolStripMenuItem").PerformClick()
            Espera()
            Dim texto As String = j.Relatorio("OrdensPendentes")
            Assert.NotNull(texto)
            Assert.Contains(ordem, texto)
            Assert.Contains("Vidro " & produto, texto)
        End Using
    End Sub

    <Fact>
    Public Sub MapaDeNecessidadesSomaOQueAsOrdensPedem()
        Dim produto As String = NovoProduto("Geral", 4D)
        NovaOrdem(produto, 3D)
        NovaOrdem(produto, 2D)
        Using j As New Janelas, frm As New Brirobex.OrdensPendentes
            Abre(frm)
            Ctl(Of ToolStripMenuItem)(frm, "MapaDeNecessidadesToolStripMenuItem").PerformClick()
            Espera()
            Dim texto As String = j.Relatorio("OrdensPendentes_Stocks")
            Dim linha As String = texto.Split(ChrW(10)).First(Function(l) l.StartsWith(produto))
            Assert.Equal(New String() {produto, "Vidro " & produto, "5,000", "4,000", "0,000", "-1,000"}, linha.Split(New String() {" | "}, StringSplitOptions.None))
        End Using
    End Sub

    <Fact>
    Public Sub MapaDeTrabalhosGravaUmNovoCompromisso()
        Dim mensagem As String = "Reunião " & CodigoNumerico()
        Dim inicio As Date = Date.Today.AddHours(10)
        Using j As New Janelas, frm As New Brirobex.Mapa_Trabalhos
            j.Outros = Function(f)
                           Dim caixa = f.Controls.Cast(Of Control)().SelectMany(Function(c) {c}.Concat(c.Controls.Cast(Of Control)())).OfType(Of TextBox)().FirstOrDefault()
                           If caixa Is Nothing Then Return False
                           caixa.Text = mensagem
                           f.AcceptButton.PerformClick()
                           Return True
                       End Function
            Abre(frm)
            Dim calendario As Object = Ctl(Of Object)(frm, "CalendarView1")
            calendario.DateSelectionStart = inicio
            calendario.DateSelectionEnd = inicio.AddHours(1)
            Ctl(Of Object)(frm, "InContentAddAppContextItem").RaiseClick()
            Espera()
            Assert.Empty(j.Mensagens)
        End Using
        Dim r = Linhas("SELECT Utilizador, DataInicio, DataFim FROM COMPROMISSOS WHERE Descricao = @p0", mensagem).Rows
        Assert.Equal(1, r.Count)
        Assert.Equal("admin", r(0)("Utilizador"))
        Assert.Equal(inicio, CDate(r(0)("DataInicio")))
    End Sub

End Class
