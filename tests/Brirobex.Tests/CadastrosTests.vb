Imports System.Reflection

Namespace MasterData

''' <summary>
''' The windows the master data screens open: the form letters to customers and to
''' suppliers, a customer's contacts, the product picker of a composite and the small tables'
''' listings, each opened by its caller.
''' </summary>
Public Class CadastrosTests

    Public Sub New()
        Prepara()
    End Sub

    ''' <summary>
    ''' The window a click opens as Principal's child (Principal is not shown in tests, so the child
    ''' never loads): closed, and the same window made again from it and opened on its own.
    ''' </summary>
    Private Shared Function Filho(Of T As Form)(ByVal clique As Action, ByVal criar As Func(Of T, T)) As T
        ' Any window of type T left from an earlier test is disposed first, so the Single below
        ' finds only the one this click opens.
        For Each f As Form In Principal.MdiChildren
            If TypeOf f Is T Then f.Dispose()
        Next
        clique()
        ' Single throws if the click opened no window of type T or more than one.
        Dim oculto As T = Principal.MdiChildren.OfType(Of T)().Single()
        ' criar builds the new window from the hidden one. The callers pass its Filtro value, so
        ' the window opened on its own carries what the caller selected.
        Dim frm As T = criar(oculto)
        ' The hidden child is disposed only after criar has read it, so it does not stay among
        ' Principal's children for the next call.
        oculto.Dispose()
        Return Abre(frm)
    End Function

    ''' <summary>Narrows the customers' grid to one name with the filter box of its column; the grid's view.</summary>
    Private Shared Function FiltraCliente(ByVal frm As Global.Brirobex.Clientes, ByVal nome As String) As DataGridView
        Dim grelha = frm.SuperGridControl1
        ' The first DataGridView among the grid's controls is taken as the view its rows are
        ' counted and selected in.
        Dim vista = Todos(grelha).OfType(Of DataGridView)().First()
        ' The index of the Nome_Cliente column in PrimaryGrid, searched over the view's column
        ' count. First throws if no column has that name.
        Dim coluna As Integer = Enumerable.Range(0, vista.ColumnCount).First(Function(i) grelha.PrimaryGrid.Columns(i).Name = "Nome_Cliente")
        ' The filter boxes are taken in column order: the box at the same index as Nome_Cliente
        ' filters that column.
        Todos(grelha).OfType(Of TextBox)().ElementAt(coluna).Text = nome
        ' Espera lets the filter apply before the rows are counted.
        Espera()
        ' The name holds the new customer's code, so exactly one row must remain.
        Assert.Equal(1, vista.RowCount)
        ' The current cell and the selected row are both set on that one customer so the menu
        ' actions and the double click act on it.
        vista.CurrentCell = vista.Rows(0).Cells(coluna)
        vista.Rows(0).Selected = True
        Espera()
        Return vista
    End Function

    <Fact>
    Public Sub CartaTipo_AoClienteSeleccionado_PreVisualizadaComOsSeusDados()
        Dim codigo As String = ClientesTests.NovoCliente()
        Using j As New Dialogos, clientes = Abre(New Global.Brirobex.Clientes)
            FiltraCliente(clientes, "Cliente " & codigo)
            ' The letter is made again from the hidden child's Filtro, the selection of the one
            ' filtered customer.
            Dim carta = Filho(Of Global.Brirobex.CartaTipo)(Sub() Clica(clientes, "CartaTiposToolStripMenuItem"), Function(x) New Global.Brirobex.CartaTipo(Ctl(Of String)(x, "Filtro")))
            ' One recipient, because the grid was narrowed to one customer.
            Assert.Equal("1 destinatário(s)", carta.LblDestinatarios.Text)
            carta.AssuntoTextBox.Text = "Nova tabela de preços"
            carta.TextoTextBox.Text = "Junto enviamos a tabela de " & codigo & "."
            Clica(carta, "Button1")
            SemMensagens(j)
            ' folha is the text j holds for the CartaTipo report. The asserts look in it for the
            ' customer's name, postal line, subject and body.
            Dim folha As String = j.Relatorio("CartaTipo")
            Assert.Contains("Cliente " & codigo, folha)
            Assert.Contains("1000-001 Lisboa", folha)
            Assert.Contains("Assunto: Nova tabela de preços", folha)
            Assert.Contains("Junto enviamos a tabela de " & codigo & ".", folha)
            carta.Close()
        End Using
    End Sub

    <Fact>
    Public Sub CartaTipoFOR_AoFornecedorSeleccionado_PreVisualizadaComOsSeusDados()
        Dim codigo As String = FornecedoresTests.NovoFornecedor()
        Using j As New Dialogos, fornecedores = Abre(New Global.Brirobex.Fornecedores)
            Clica(fornecedores, "NomeClienteToolStripMenuItem")
            fornecedores.ToolStripTextBox1.Text = "Fornecedor " & codigo
            Espera()
            ' Exactly one supplier must remain after the name filter, and row 0 is then the one
            ' the letter is for.
            Assert.Equal(1, fornecedores.FORNECEDORESBindingSource.Count)
            fornecedores.FORNECEDORESDataGridView.Rows(0).Selected = True
            Dim carta = Filho(Of Global.Brirobex.CartaTipoFOR)(Sub() Clica(fornecedores, "CartasTipoToolStripMenuItem"), Function(x) New Global.Brirobex.CartaTipoFOR(Ctl(Of String)(x, "Filtro")))
            carta.TextoTextBox.Text = "Pedimos a vossa tabela."
            Clica(carta, "Button1")
            SemMensagens(j)
            Dim folha As String = j.Relatorio("CartaTipoFOR")
            Assert.Contains("Fornecedor " & codigo, folha)
            Assert.Contains("4700-001 Braga", folha)
            carta.Close()
        End Using
    End Sub

    <Fact>
    Public Sub Contactos_DeUmCliente_GravaUmContactoNovo()
        Dim codigo As String = ClientesTests.NovoCliente()
        Using j As New Dialogos, clientes = Abre(New Global.Brirobex.Clientes)
            Dim vista = FiltraCliente(clientes, "Cliente " & codigo)
            ' OnCellDoubleClick is protected, so it is called through reflection to raise the
            ' double click on row 0 in the current cell's column, as a user's double click would.
            GetType(DataGridView).GetMethod("OnCellDoubleClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(vista, New Object() {New DataGridViewCellEventArgs(vista.CurrentCell.ColumnIndex, 0)})
            Espera()
            ' The contacts' window is modal: the steps in it are posted, so they run inside its loop.
            j.Outros = Function(f)
                           ' Only a Contactos window is taken; any other form gets False.
                           If Not TypeOf f Is Global.Brirobex.Contactos Then Return False
                           f.BeginInvoke(New Action(Sub()
                                                        Dim c = CType(f, Global.Brirobex.Contactos)
                                                        Clica(c, "BindingNavigatorAddNewItem")
                                                        Escreve(c.NomeTextBox, "Armazém de " & codigo)
                                                        Escreve(c.MoradaTextBox, "Rua Três")
                                                        Escreve(c.CidadeTextBox, "Porto")
                                                        Clica(c, "ContactosBindingNavigatorSaveItem")
                                                        ' Closing the modal window lets the click that
                                                        ' opened it return.
                                                        c.Close()
                                                    End Sub))
                           Return True
                       End Function
            ' This click opens the modal Contactos window that the function above handles.
            Clica(clientes, "ToolStripButton8")
            SemMensagens(j)
        End Using
        ' Contacts are keyed by "C" plus the customer's code, so code 17 gives entity "C17". The
        ' query runs after the Using, so the forms are closed by then.
        Dim r = Linhas("SELECT Nome, Morada, Cidade FROM CONTACTOS WHERE Entidade = @p0", "C" & codigo).Rows
        Assert.Equal(1, r.Count)
        Assert.Equal("Armazém de " & codigo, r(0)("Nome"))
        Assert.Equal("Rua Três", r(0)("Morada"))
        Assert.Equal("Porto", r(0)("Cidade"))
    End Sub

    <Fact>
    Public Sub PickProdutos_EscolheOComponenteDeUmComposto()
        Dim codigo As String = ProdutosTests.NovoProduto()
        Dim componente As String = ProdutosTests.NovoProduto()
        ' The Dialogos here answers Yes to the question about marking the product as composite.
        Using j As New Dialogos("Deseja marcar como produto composto", DialogResult.Yes), frm = AbreFilho(New Global.Brirobex.Produtos)
            frm.ToolStripTextBox1.Text = codigo
            Espera()
            ' Double click on column 1 of row 0 of the product grid, after the filter on the new
            ' product's code.
            GetType(DataGridView).GetMethod("OnCellDoubleClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(frm.PRODUTOSDataGridView, New Object() {New DataGridViewCellEventArgs(1, 0)})
            Espera()
            Clica(frm, "ToolStripButton3")
            Clica(frm, "ToolStripButton5")
            ' The component's code is searched and confirmed directly, without posting, when
            ' PickProdutos is offered.
            j.Outros = Function(f)
                           If Not TypeOf f Is Global.Brirobex.PickProdutos Then Return False
                           Ctl(Of TextBox)(f, "TxtPesquisa").Text = componente
                           Ctl(Of Button)(f, "BtnOK").PerformClick()
                           Return True
                       End Function
            Dim grelha = frm.PRODUTOS_COMPOSTOSDataGridView
            Mostra(grelha)
            ' The composite grid's current row, at the binding source's position, is the row the
            ' picker fills.
            Dim linha As Integer = frm.PRODUTOS_COMPOSTOSBindingSource.Position
            ' Double click in column 2 of that row opens PickProdutos, which the handler answers,
            ' so column 2 then holds the component's code.
            GetType(DataGridView).GetMethod("OnCellDoubleClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(grelha, New Object() {New DataGridViewCellEventArgs(2, linha)})
            Espera()
            Assert.Equal(componente, grelha.Rows(linha).Cells(2).Value)
            grelha.Rows(linha).Cells("Quant").Value = 1
            Clica(frm, "ToolStripButton7")
            frm.Close()
        End Using
        ' The saved composite row has the component's code in CodComposto.
        Assert.Equal(componente, Valor("SELECT CodComposto FROM PRODUTOS_COMPOSTOS WHERE CodProd = @p0", codigo))
    End Sub

    ''' <summary>The small tables' listings (ListaConsulta) share one path: the vehicles' one stands for them.</summary>
    <Fact>
    Public Sub ListaViaturas_MostraEPreVisualizaAViaturaCriada()
        ' The number in the description tells this vehicle apart from the others in VIATURAS for
        ' the Select and the DELETE.
        Dim nome As String = "Carrinha " & Numero()
        Exec("INSERT INTO VIATURAS (Descricao, Matricula) VALUES (@p0, '12-AB-34')", nome)
        Using j As New Dialogos, viaturas = Abre(New Global.Brirobex.Viaturas)
            Dim lista = Filho(Of Global.Brirobex.ListaViaturas)(Sub() Clica(viaturas, "ToolStripButton3"), Function(x) New Global.Brirobex.ListaViaturas)
            Dim linhas = CType(lista.DataGridView1.DataSource, DataTable).Select("Descricao = '" & nome & "'")
            ' Single throws unless exactly one listed row has the description.
            Assert.Equal("12-AB-34", linhas.Single()("Matricula"))
            Clica(lista, "ToolStripButton2")
            SemMensagens(j)
            ' The listing shows each vehicle as its description and plate joined by " | ".
            Assert.Contains(nome & " | 12-AB-34", j.Relatorio("Listagem_Viaturas"))
            lista.Close()
        End Using
        ' The row is removed after the Using, when the windows are already closed.
        Exec("DELETE FROM VIATURAS WHERE Descricao = @p0", nome)
    End Sub

End Class

End Namespace
