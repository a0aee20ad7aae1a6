Imports System.Drawing
Imports System.IO

Namespace Pagamentos

''' <summary>
''' The screens that the receipts, payments, deposit slips and bills open: the payments map, the
''' deposit slip's attachments and the customer picker of a bill.
''' </summary>
Public Class PagamentosMapasTests

    ''' <summary>
    ''' Apoio.Prepara runs before each test, because xUnit builds a new instance of the class for
    ''' every test. The data lives in a database that other test classes share, so each test creates
    ''' its own customer or cheque code and filters by it.
    ''' </summary>
    Public Sub New()
        Apoio.Prepara()
    End Sub

    ''' <summary>
    ''' The receipts screen's map (its Report button, a child of Principal) lists and prints a receipt
    ''' of today; the supplier payments screen opens the suppliers' map.
    ''' </summary>
    <Fact>
    Public Sub MapaPagamentos_ListaEImprimeOReciboDoPeriodo()
        Dim cliente As String = NovoCliente()
        NovaFatura(cliente, 30D)
        ' Recibo returns the receipt's Codigo_Auto. The map and its printed text show the document
        ' code instead, so the code is read back here for the assertions.
        Dim recibo As String = CStr(Valor("SELECT Codigo FROM PAGAMENTO_AUTO_CLI_CB WHERE Codigo_Auto = @p0", RecebimentosTests.Recibo(cliente)))

        Using d As New Dialogos
            Using frm As New Global.Brirobex.Pagamentos_Automaticos_ClientesNew
                Abre(frm)
                ' Closing frm at the end of the Using does not close the map it opened. The map
                ' stays as a child of Principal, which is why it is looked up in
                ' Principal.MdiChildren.
                frm.BtnToolbarReport.PerformClick() : Espera()
            End Using
            Dim filho = Principal.MdiChildren.OfType(Of Global.Brirobex.MapaPagamentos)().Single()
            Assert.Equal("Mapa de Recebimentos de Clientes", filho.Text)
            ' The customers' map has to be disposed before the suppliers' button is pressed.
            ' Otherwise the later Single would find two MapaPagamentos children and throw.
            filho.Dispose()
            Using mapa As New Global.Brirobex.MapaPagamentos("Clientes")
                Abre(mapa)
                ' Filtering by the fresh customer code leaves out the receipts of every other test
                ' in the shared database.
                mapa.TxtFiltro.Text = cliente
                mapa.BtnFiltrar.PerformClick() : Espera()
                ' Single fails if the filter returns more than one row, so it also checks that the
                ' new customer has exactly one receipt.
                Dim linha = CType(mapa.DgvListagem.DataSource, DataTable).Rows.Cast(Of DataRow)().Single()
                Assert.Equal(recibo, linha("Codigo"))
                Assert.Equal("Numerário", linha("Pagamento"))
                ' 30 × 1,23 = 36,9. This is the whole total of the 30 invoice, and the other
                ' tests' amounts follow the same factor.
                Assert.Equal(36.9D, CDec(linha("Valor")))
                mapa.BtnImprimir.PerformClick() : Espera()
                Assert.Equal({"MapaPagamentos"}, d.Relatorios)
                ' Textos(0) is the text of the only report printed, so the receipt code must
                ' appear in the printed map.
                Assert.Contains(recibo, d.Textos(0))
            End Using

            Using frm As New Global.Brirobex.Pagamentos_Automaticos_FornecedoresNew
                Abre(frm)
                frm.BtnToolbarReport.PerformClick() : Espera()
            End Using
            filho = Principal.MdiChildren.OfType(Of Global.Brirobex.MapaPagamentos)().Single()
            Assert.Equal("Mapa de Pagamentos a Fornecedores", filho.Text)
            filho.Dispose()
            ' This is checked once, at the end, because d stays open across all three screens:
            ' none of them may show a message.
            Assert.Empty(d.Mensagens)
        End Using
    End Sub

    ''' <summary>
    ''' After a deposit slip is saved, its scanned copy (an image dropped on the attachments window)
    ''' is stored for the slip and shown when the slip's attachments are consulted.
    ''' </summary>
    <Fact>
    Public Sub TalaoDeposito_AnexoDigitalizadoGuardadoEMostrado()
        Dim cliente As String = NovoCliente()
        NovaFatura(cliente, 25D)
        Dim cheque As String = "CHA-" & NovoCodigo()
        ChequesEResumosTests.ReciboCheque(cliente, cheque)
        ' The file name carries the unique cheque code, so runs do not overwrite each other's
        ' file. It also lets the stored Ficheiro name be asserted exactly.
        Dim imagem As String = Path.Combine(Path.GetTempPath(), "talao_" & cheque & ".png")
        Using bmp As New Bitmap(40, 30)
            bmp.Save(imagem, Imaging.ImageFormat.Png)
        End Using

        Using d As New Dialogos, talao As New Global.Brirobex.TalaoDeposito
            ' The answers follow the deposit's questions: confirm the deposit of the one cheque,
            ' decline to print the slip, then accept to attach. The last answer is what opens
            ' Imagens_Taloes_Deposito.
            d.Responde("Depositar 1 cheque(s)", DialogResult.Yes).Responde("Deseja imprimir o talão?", DialogResult.No).Responde("Deseja anexar", DialogResult.Yes)
            d.Outros = Function(f)
                           Dim anexos = TryCast(f, Global.Brirobex.Imagens_Taloes_Deposito)
                           ' The Tag marks the window as handled. If the callback meets it again
                           ' it returns False, so the file is dropped and saved only once.
                           If anexos Is Nothing OrElse anexos.Tag IsNot Nothing Then Return False
                           anexos.Tag = "visto"
                           LargaFicheiro(anexos, imagem)
                           Assert.NotNull(anexos.PictureBox1.BackgroundImage)
                           ' BeginInvoke posts the save click to the message loop. It therefore
                           ' runs after the callback has returned and the window is up, not from
                           ' inside the callback.
                           anexos.BeginInvoke(New Action(AddressOf anexos.Button2.PerformClick))
                           Return True
                       End Function
            Abre(talao)
            talao.TxtFiltro.Text = cheque
            talao.BtnFiltrar.PerformClick() : Espera()
            ' After the filter the grid holds only this cheque, so row 0 is the one to deposit.
            talao.DgvListagem.Rows(0).Selected = True
            talao.BtnDepositar.PerformClick() : Espera()
            Assert.Equal("Ficheiro anexo gravado com sucesso!", d.Mensagens.Last())
        End Using

        ' A slip line points to the receipt by its code (ln.Pagamento = p.Codigo), and the receipt
        ' is found by its unique cheque number. ID_CB is the slip id that the attachments are
        ' stored under.
        Dim id As Long = CLng(Valor("SELECT ln.ID_CB FROM TALAO_DEPOSITO_LN ln INNER JOIN PAGAMENTO_AUTO_CLI_CB p ON p.Codigo = ln.Pagamento WHERE p.Num_Cheque = @p0", cheque))
        Dim a = Linhas("SELECT Ficheiro, FileType, Imagem FROM IMAGENS_TALOES_DEPOSITO WHERE Id_Documento = @p0", id).Rows.Cast(Of DataRow).Single()
        Assert.Equal(Path.GetFileName(imagem), a("Ficheiro"))
        Assert.Equal(".png", a("FileType"))
        ' The stored image is the PNG and nothing after it: its last chunk is IEND.
        Dim guardada = CType(a("Imagem"), Byte())
        ' A PNG ends with its IEND chunk: 4 length bytes, the 4 ASCII bytes "IEND", then a 4-byte
        ' CRC. So those 4 letters start at Length - 8, and any byte stored past the image would
        ' shift them and fail this check.
        Assert.Equal("IEND", System.Text.Encoding.ASCII.GetString(guardada, guardada.Length - 8, 4))
        Using d As New Dialogos, vista As New Global.Brirobex.Imagens_Taloes_Deposito("Consulta", id.ToString)
            Abre(vista)
            Assert.Equal(Path.GetFileName(imagem), vista.DataGridView1.Rows(0).Cells(0).Value)
            ' 40 × 30 is the size of the bitmap saved above, so the consulted view is showing the
            ' stored image itself.
            Assert.Equal(New Size(40, 30), vista.PictureBox1.BackgroundImage.Size)
            Assert.Empty(d.Mensagens)
        End Using
    End Sub

    ''' <summary>The bill's customer button picks a customer from the list and the bill is saved with it.</summary>
    <Fact>
    Public Sub Letra_ClienteEscolhidoNaListaDeClientes()
        Dim cliente As String = NovoCliente()
        Dim letra As String = "L" & NovoCodigo()
        ' The customer argument is empty here. In Letra_CriadaERenovada the second, third and
        ' fourth arguments come back as the bill's code, customer and value, so the customer can
        ' come only from the picker.
        Using d As New Dialogos, frm As New Global.Brirobex.Letras("Create", letra, "", "150")
            d.Outros = Function(f)
                           Dim pick = TryCast(f, Global.Brirobex.PickCliente)
                           If pick Is Nothing Then Return False
                           pick.TxtPesquisa.Text = cliente
                           ' Making row 0 current selects the customer that the typed filter
                           ' leaves first, before OK closes the picker.
                           pick.CLIENTESDataGridView.CurrentCell = pick.CLIENTESDataGridView.Rows(0).Cells(0)
                           pick.BtnOK.PerformClick()
                           Return True
                       End Function
            Abre(frm)
            frm.BindingNavigatorAddNewItem.PerformClick() : Espera()
            frm.ButtonX1.PerformClick() : Espera()
            ' ButtonX1 opens PickCliente, which the callback above answers. The text box then
            ' holds the customer's name: "Cliente " followed by the code.
            Assert.Equal("Cliente " & cliente, frm.ClienteTextBox.Text)
            ' The bank and both dates are set because a save without a bank, or with a due date
            ' before the bill date, is refused with a message
            ' (Letra_SemBancoOuVencidaAntesDaData_NaoEGravada).
            frm.BancoComboBox.SelectedIndex = 0
            frm.DataLetraDateTimePicker.Value = Date.Today
            frm.DataVencimentoDateTimePicker.Value = Date.Today.AddDays(30)
            frm.LETRAS_CBBindingNavigatorSaveItem.PerformClick() : Espera()
            Assert.Empty(d.Mensagens)
        End Using
        ' The value is read back from LETRAS_CB, so the test checks the stored row and not only
        ' the text box.
        Assert.Equal("Cliente " & cliente, Valor("SELECT Cliente FROM LETRAS_CB WHERE Codigo = @p0", letra))
    End Sub

End Class

End Namespace
