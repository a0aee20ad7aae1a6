Imports System.IO

''' <summary>
''' The master data and system screens (Principal, ribbon Master data, backstage tables, users,
''' settings and tools).
''' </summary>
Public Class TabelasTests

    ''' <summary>
    ''' xUnit builds a new instance for every test, so each test starts after Apoio.Prepara with
    ''' User_Level set to administrator, whatever an earlier test left there.
    ''' </summary>
    Public Sub New()
        Apoio.Prepara()
        Ctl(Of Object)(Apoio.Principal, "User_Level").Text = "1 - Administrador"
    End Sub

    <Fact>
    Public Sub NivelDeConsultaNaoPodeGravarNemCriar()
        ' The level is lowered before the form is created, so Paises opens under "3 - Consulta";
        ' the Finally puts administrator back even when an assertion throws.
        Ctl(Of Object)(Apoio.Principal, "User_Level").Text = "3 - Consulta"
        Try
            Using frm As New Brirobex.Paises
                Abre(frm)
                Assert.False(Ctl(Of ToolStripItem)(frm, "BindingNavigatorAddNewItem").Enabled)
                Assert.False(Ctl(Of ToolStripItem)(frm, "PAISESBindingNavigatorSaveItem").Enabled)
            End Using
        Finally
            Ctl(Of Object)(Apoio.Principal, "User_Level").Text = "1 - Administrador"
        End Try
    End Sub

    <Fact>
    Public Sub ListagemDeCoresImprimeAsCores()
        ' The colour name carries Numero()'s value, so the Contains check below looks for this
        ' test's row rather than for any colour already in CORES.
        Dim cor As String = "Cor " & Numero()
        ' The row goes straight into CORES before the form opens, so the form's data already holds
        ' it when the listing is printed.
        Exec("INSERT INTO CORES (Desc_Cor) VALUES (@p0)", cor)
        Using j As New Dialogos, frm As New Brirobex.Cores
            Abre(frm)
            Ctl(Of ToolStripItem)(frm, "ToolStripButton1").PerformClick()
            Espera()
            ' Relatorio is looked up by report name and can give Nothing, hence the NotNull check
            ' before Contains.
            Dim texto As String = j.Relatorio("Listagem_Cores")
            Assert.NotNull(texto)
            Assert.Contains(cor, texto)
        End Using
    End Sub

    ''' <summary>After a click on the third column's header, the general and selected listings still list the supplier.</summary>
    <Fact>
    Public Sub ListagensDeFornecedoresOrdenadasPorOutraColuna()
        Dim fornecedor As String = NovoFornecedor()
        Using j As New Dialogos, frm As New Brirobex.Fornecedores
            Abre(frm)
            Dim grelha = frm.FORNECEDORESDataGridView
            ' OnColumnHeaderMouseClick is protected on DataGridView, so reflection with Instance
            ' Or NonPublic raises it as a real header click would; column index 2 is the third
            ' column and row index -1 is the header row.
            GetType(DataGridView).GetMethod("OnColumnHeaderMouseClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(grelha, New Object() {New DataGridViewCellMouseEventArgs(2, -1, 0, 0, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))})
            Ctl(Of ToolStripMenuItem)(frm, "GeralToolStripMenuItem").PerformClick()
            Espera()
            Assert.Contains("Fornecedor " & fornecedor, j.Relatorio("ListagemFornecedores"))
            grelha.ClearSelection()
            ' ClearSelection first leaves only the supplier's row selected, found by its
            ' CodigoManual cell; First throws if that row isn't in the grid.
            grelha.Rows.Cast(Of DataGridViewRow)().First(Function(r) CStr(r.Cells("CodigoManual").Value) = fornecedor).Selected = True
            Ctl(Of ToolStripMenuItem)(frm, "SeleccionadosToolStripMenuItem").PerformClick()
            Espera()
            ' The selected listing is checked through the last text captured by Dialogos instead
            ' of by report name.
            Assert.Contains("Fornecedor " & fornecedor, j.Textos.Last())
        End Using
    End Sub

    <Fact>
    Public Sub ListagemGeralDeClientesImprimeOsClientes()
        ' NovoClienteNum's value is what the listing is expected to print after "Cliente ".
        Dim cliente As String = NovoClienteNum()
        Using j As New Dialogos, frm As New Brirobex.Clientes
            Abre(frm)
            Ctl(Of ToolStripMenuItem)(frm, "GeralToolStripMenuItem").PerformClick()
            Espera()
            Dim texto As String = j.Relatorio("ListagemClientes")
            Assert.NotNull(texto)
            Assert.Contains("Cliente " & cliente, texto)
        End Using
    End Sub

End Class
