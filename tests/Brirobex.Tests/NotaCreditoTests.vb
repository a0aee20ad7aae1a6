Imports System.IO

Namespace Documentos

''' <summary>
''' Credit notes (Tipo_Doc 11) for an issued invoice, as the user makes them: the invoice is
''' exported to a credit note (Documentos, "Notas de Crédito", Tree_Export_Doc) and the credit note
''' is issued from the credit notes screen (Principal's ButtonItem33), where FrmCreditNoteStock asks
''' which of the goods come back to stock. Uses the test support of Apoio.vb (Apoio, Dialogos).
''' </summary>
<Collection("Forms")>
Public Class NotaCreditoTests

    Public Sub New()
        Prepara()
        ' The document signing key and the AT public key, which the program keeps beside itself
        ' (Application.StartupPath: in a test, the test host's folder).
        Dim programa As String = Path.GetDirectoryName(New Uri(GetType(Global.Brirobex.Documentos).Assembly.CodeBase).LocalPath)
        For Each ficheiro In {"ChavePrivada.xml", "ChaveCifraPublicaAT2027.cer"}
            If Not File.Exists(Path.Combine(Application.StartupPath, ficheiro)) Then File.Copy(Path.Combine(programa, ficheiro), Path.Combine(Application.StartupPath, ficheiro))
        Next
    End Sub

    ''' <summary>Clicks a Principal ribbon button and opens the Documentos window of the type it set (Principal itself is not shown in tests).</summary>
    Private Shared Function AbreDocumentos(ByVal botao As String) As Global.Brirobex.Documentos
        Ctl(Of Object)(Principal, botao).RaiseClick()
        Principal.ChildDocumentos.Dispose()
        Dim frm As New Global.Brirobex.Documentos
        Abre(frm)
        Return frm
    End Function

    Private Shared Sub Clica(ByVal frm As Object, ByVal nome As String)
        Ctl(Of ToolStripItem)(frm, nome).PerformClick()
        Espera(200)
    End Sub

    ''' <summary>Makes the document the current row of the screen's list.</summary>
    Private Shared Sub Seleciona(ByVal frm As Global.Brirobex.Documentos, ByVal id As Long)
        Clica(frm, "ToolStripButton2")
        Dim grelha = Ctl(Of DataGridView)(frm, "DOCUMENTO_CBDataGridView")
        grelha.CurrentCell = grelha.Rows.Cast(Of DataGridViewRow)().First(Function(r) CLng(r.Cells("CodigoAutoDataGridViewTextBoxColumn").Value) = id).Cells("CodDoc")
        Espera(100)
    End Sub

    ''' <summary>Checks Emitir on the open document and saves it.</summary>
    Private Shared Sub Emite(ByVal frm As Global.Brirobex.Documentos)
        Ctl(Of CheckBox)(frm, "EmitirCheckBox").Checked = True
        Clica(frm, "DOCUMENTO_CBBindingNavigatorSaveItem")
        Espera(800)
    End Sub

    ''' <summary>A customer with a numeric code (the program's codes are numbers).</summary>
    Friend Shared Function NovoCliente() As String
        Dim codigo As String = NovoCodigo("9").Substring(0, 9)
        Exec("INSERT INTO CLIENTES (Nome_Cliente, Codigo_Manual, NIF, Morada, Localidade, Cod_Postal, Cidade, Pais, Email, Activo, Moeda, ContratoSEPA) VALUES (@p0, @p1, '123456789', 'Rua Um', 'Lisboa', '1000-001', 'Lisboa', 'Portugal', 'cliente@example.com', 1, 'EUR', 0)",
             "Cliente " & codigo, codigo)
        Return codigo
    End Function

    ''' <summary>A product that moves stock.</summary>
    Friend Shared Function NovoProduto() As String
        Dim codigo As String = NovoCodigo("P")
        Exec("INSERT INTO PRODUTOS (Codigo, Descricao, Visivel, TipoInventario, Tipo, TpArtigo, IVA, Peso, Move_Stock, Existencias, Existen_Dispon) VALUES (@p0, @p1, 1, 'M', 'P', 'Produto', 'NOR', 0, 1, 0, 0)",
             codigo, "Produto " & codigo)
        Return codigo
    End Function

    ''' <summary>An invoice issued through the invoices screen: one line of the product at 40 + 23% VAT.</summary>
    Friend Shared Function FaturaEmitida(ByVal cliente As String, ByVal produto As String, ByVal quantidade As Integer) As Long
        Dim frm = AbreDocumentos("ButtonItem30")
        Clica(frm, "BindingNavigatorAddNewItem")
        Dim campos(,) As String = {{"Cod_ClienteTextBox", cliente}, {"txtNomeCliente", "Cliente " & cliente}, {"NomeTextBox", "Cliente " & cliente}, {"MoradaTextBox", "Rua Um"},
                                   {"LocalidadeTextBox", "Lisboa"}, {"Cod_PostalTextBox", "1000-001"}, {"CidadeTextBox", "Lisboa"}, {"PaísTextBox", "Portugal"}, {"NIFTextBox", "123456789"}}
        For i As Integer = 0 To campos.GetLength(0) - 1
            Ctl(Of TextBox)(frm, campos(i, 0)).Text = campos(i, 1)
        Next
        Ctl(Of TabControl)(frm, "TabControl1").SelectedIndex = 1
        Espera()
        Clica(frm, "ToolStripButton5")
        Ctl(Of ComboBox)(frm, "Vd1").SelectedValue = produto
        Ctl(Of TextBox)(frm, "QuantidadeTextBox").Text = CStr(quantidade)
        Ctl(Of CheckBox)(frm, "PrecoManualCheckBox").Checked = True
        Ctl(Of TextBox)(frm, "Preco_M2TextBox").Text = "40"
        Ctl(Of TextBox)(frm, "Desconto_1TextBox").Text = "0"
        Ctl(Of TextBox)(frm, "Taxa_IvaTextBox").Text = "23"
        Clica(frm, "ToolStripButton4")
        Dim id As Long = CLng(Ctl(Of TextBox)(frm, "Codigo_AutoTextBox").Text)
        Emite(frm)
        frm.Close()
        Return id
    End Function

    ''' <summary>
    ''' Exports the invoice to a credit note as the user does (menu "Notas de Crédito" of the
    ''' invoices screen, then OK in Tree_Export_Doc with the invoice chosen) and issues the credit
    ''' note from the credit notes screen (Editar, Emitir, Gravar). Returns its Codigo_Auto.
    ''' </summary>
    Friend Shared Function NotaDeCredito(ByVal d As Dialogos, ByVal fatura As Long, ByVal cliente As String) As Long
        Dim faturas = AbreDocumentos("ButtonItem30")
        Seleciona(faturas, fatura)
        Ctl(Of ToolStripMenuItem)(faturas, "NotasDeCréditoToolStripMenuItem").PerformClick()
        Assert.Equal(11, Principal.TpDocDestino)
        ' Principal answers with a child window; Principal is not shown in tests, so the same
        ' window is opened on its own.
        For Each f As Form In Principal.MdiChildren
            If TypeOf f Is Global.Brirobex.Tree_Export_Doc Then f.Dispose()
        Next
        Dim exportacao As New Global.Brirobex.Tree_Export_Doc("EXPORTA", CStr(Valor("SELECT Codigo FROM DOCUMENTO_CB WHERE Codigo_Auto = @p0", fatura)))
        Abre(exportacao)
        Ctl(Of ListView)(exportacao, "TreeListView").Items(0).Selected = True
        Ctl(Of Button)(exportacao, "btnOK").PerformClick()
        Espera(500)
        exportacao.Close()
        faturas.Close()
        Assert.True(d.Viu("exportado com sucesso"), String.Join(" | ", d.Mensagens))
        Dim nota As Long = CLng(Valor("SELECT MAX(Codigo_Auto) FROM DOCUMENTO_CB WHERE Tipo_Doc = 11 AND Cod_Cliente = @p0", cliente))

        Dim notas = AbreDocumentos("ButtonItem33")
        Assert.Equal("11", Ctl(Of Label)(notas, "lblTipoDoc").Text)
        Seleciona(notas, nota)
        Clica(notas, "ToolStripButton1")
        ' Same destination as the customer: the document's name is the customer's (an opened
        ' document does not fill the name box: see the report).
        Ctl(Of CheckBox)(notas, "Mesmo_DestinoCheckBox").Checked = True
        Emite(notas)
        notas.Close()
        Return nota
    End Function

    <Fact>
    Public Sub NotaDeCreditoDeUmaFaturaEmitidaComNotaDeStock()
        Dim cliente As String = NovoCliente()
        Using d As New Dialogos()
            ' None of the invoice's goods left through stock notes: the program asks to confirm
            ' that nothing comes back to stock.
            d.Responde("não existem entradas para stock", DialogResult.Yes)
            d.Outros = Function(f As Form)
                           If TypeOf f Is Global.Brirobex.FrmCreditNoteStock AndAlso f.Tag Is Nothing Then
                               f.Tag = "visto"
                               f.BeginInvoke(New Action(Sub() Ctl(Of Button)(f, "BtnSubmit").PerformClick()))
                               Return True
                           End If
                           Return False
                       End Function
            Dim fatura As Long = FaturaEmitida(cliente, NovoProduto(), 3)
            Dim nota As Long = NotaDeCredito(d, fatura, cliente)
            Dim codigo As String = CStr(Valor("SELECT Codigo FROM DOCUMENTO_CB WHERE Codigo_Auto = @p0", nota))
            Assert.True(codigo.StartsWith("NC A/"), codigo & " : " & String.Join(" | ", d.Mensagens))
            Assert.Equal(3D, CDec(Valor("SELECT SUM(Quantidade) FROM DOCUMENTO_LN WHERE Codigo = @p0", nota)))
            ' The credit note's stock note: goods returned (NED, type 42), of the customer.
            Dim notaStock = Linhas("SELECT Code, ClientCode FROM StockHeader WHERE DocTypeID = 42 AND FromDocID = @p0", nota)
            Assert.Equal(1, notaStock.Rows.Count)
            Assert.True(d.Viu("Criada Nota de Stock: " & CStr(notaStock.Rows(0)("Code"))), String.Join(" | ", d.Mensagens))
            Assert.Equal(cliente, CStr(notaStock.Rows(0)("ClientCode")))
        End Using
    End Sub

    ''' <summary>
    ''' The stock of the product before the invoice's line left it: 10 bought from a supplier (an
    ''' entry note, NES, of a supplier invoice), of which the invoice's line took its 3 (an exit
    ''' note, NSS); 7 left, in the product, its supplier link and the entry. Returns the entry's ID.
    ''' </summary>
    Friend Shared Function StockDaFatura(ByVal produto As String, ByVal fatura As Long, ByVal cliente As String) As Long
        Dim fornecedor As String = NovoCodigo("8").Substring(0, 9)
        Dim idFornecedor As Long = CLng(Valor("INSERT INTO FORNECEDORES (Nome, Codigo_Manual, NIF, Pais) VALUES (@p0, @p1, '987654321', 'Portugal'); SELECT CAST(SCOPE_IDENTITY() AS BIGINT)", "Fornecedor " & fornecedor, fornecedor))
        Dim idProduto As Long = CLng(Valor("SELECT Cod_Auto FROM PRODUTOS WHERE Codigo = @p0", produto))
        Dim compra As String = NovoCodigo("FTF T")
        Dim idCompra As Long = CLng(Valor("INSERT INTO DOCUMENTO_CB (Codigo, Tipo_Doc, Cod_Cliente, Nome_Cliente, Emitir, InvoiceStatus) VALUES (@p0, 14, @p1, @p2, 1, 'N'); SELECT CAST(SCOPE_IDENTITY() AS BIGINT)", compra, fornecedor, "Fornecedor " & fornecedor))
        Dim linhaCompra As Long = CLng(Valor("INSERT INTO DOCUMENTO_LN (Codigo, Linha, Cod_Prod, Quantidade, Preco_Unit) VALUES (@p0, 1, @p1, 10, 20); SELECT CAST(SCOPE_IDENTITY() AS BIGINT)", idCompra, produto))
        Dim linhaFatura As Long = CLng(Valor("SELECT Codigo_Auto FROM DOCUMENTO_LN WHERE Codigo = @p0", fatura))
        Dim codigoFatura As String = CStr(Valor("SELECT Codigo FROM DOCUMENTO_CB WHERE Codigo_Auto = @p0", fatura))
        Dim idCliente As Long = CLng(Valor("SELECT Codigo FROM CLIENTES WHERE Codigo_Manual = @p0", cliente))

        Dim nes As Long = CLng(Valor("INSERT INTO StockHeader (Code, DocDate, DocTypeID, DocTypeCode, FromDocID, FromDocCode, SupplierID, SupplierCode, Lines) VALUES (@p0, GETDATE(), 37, 'NES', @p1, @p2, @p3, @p4, 1); SELECT CAST(SCOPE_IDENTITY() AS BIGINT)",
                                     NovoCodigo("NES T"), idCompra, compra, idFornecedor, fornecedor))
        Dim entrada As String = idProduto & "-" & linhaCompra
        Dim idEntrada As Long = CLng(Valor("INSERT INTO StockBody (Code, StockHeaderID, StockHeaderCode, Type, DocTypeID, DocTypeCode, DocID, DocCode, DocLineID, DocLineCode, SupplierID, SupplierCode, ProductID, ProductCode, StockDate, IQuantity, OQuantity, Quantity) " &
                                           "SELECT @p0, ID, Code, 'I', 14, 'FTF', @p1, @p2, @p3, 1, @p4, @p5, @p6, @p7, DATEADD(day, -1, GETDATE()), 10, 3, 7 FROM StockHeader WHERE ID = @p8; SELECT CAST(SCOPE_IDENTITY() AS BIGINT)",
                                           entrada, idCompra, compra, linhaCompra, idFornecedor, fornecedor, idProduto, produto, nes))
        Dim nss As Long = CLng(Valor("INSERT INTO StockHeader (Code, DocDate, DocTypeID, DocTypeCode, FromDocID, FromDocCode, ClientID, ClientCode, Lines, IsArchived) VALUES (@p0, GETDATE(), 38, 'NSS', @p1, @p2, @p3, @p4, 1, 1); SELECT CAST(SCOPE_IDENTITY() AS BIGINT)",
                                     NovoCodigo("NSS T"), fatura, codigoFatura, idCliente, cliente))
        Exec("INSERT INTO StockBody (Code, StockHeaderID, StockHeaderCode, Type, IID, ICode, IDocTypeID, IDocTypeCode, IDocID, IDocCode, IDocLineID, IDocLineCode, DocTypeID, DocTypeCode, DocID, DocCode, DocLineID, DocLineCode, " &
             "ODocTypeID, ODocTypeCode, ODocID, ODocCode, ODocLineID, ODocLineCode, ClientID, ClientCode, SupplierID, SupplierCode, ProductID, ProductCode, StockDate, OQuantity, IsArchived) " &
             "SELECT @p0, ID, Code, 'O', @p1, @p2, 14, 'FTF', @p3, @p4, @p5, 1, 1, 'FT', @p6, @p7, @p8, 1, 1, 'FT', @p6, @p7, @p8, 1, @p9, @p10, @p11, @p12, @p13, @p14, GETDATE(), 3, 1 FROM StockHeader WHERE ID = @p15",
             idProduto & "-" & linhaFatura & "OA", idEntrada, entrada, idCompra, compra, linhaCompra, fatura, codigoFatura, linhaFatura, idCliente, cliente, idFornecedor, fornecedor, idProduto, produto, nss)
        Exec("UPDATE PRODUTOS SET Existencias = 7, Existen_Dispon = 7 WHERE Cod_Auto = @p0", idProduto)
        Exec("INSERT INTO PRODUTOS_FORNECEDORES (CodPrdAuto, CodFornAuto, CodProduto, CodFornecedor, NomeFornecedor, Ref_Forn, Stock, PrecoValor) VALUES (@p0, @p1, @p2, @p3, @p4, @p2, 7, 20)",
             idProduto, idFornecedor, produto, CInt(fornecedor), "Fornecedor " & fornecedor)
        Return idEntrada
    End Function

    <Fact>
    Public Sub DevolucaoDaNotaDeCreditoVoltaAoStock()
        Dim cliente As String = NovoCliente()
        Dim produto As String = NovoProduto()
        Using d As New Dialogos()
            ' Two of the invoice's three units come back: typed in the "returned" column of the
            ' invoice line's exit, then submitted.
            d.Outros = Function(f As Form)
                           If TypeOf f Is Global.Brirobex.FrmCreditNoteStock AndAlso f.Tag Is Nothing Then
                               f.Tag = "visto"
                               f.BeginInvoke(New Action(Sub()
                                                            Dim grelha = Ctl(Of DataGridView)(f, "DgvStock")
                                                            grelha.Rows.Cast(Of DataGridViewRow)().Single(Function(r) IsNumeric(r.Cells("DgcDocLineID").Value)).Cells("DgcIQuantity2").Value = "2"
                                                            Ctl(Of Button)(f, "BtnSubmit").PerformClick()
                                                        End Sub))
                               Return True
                           End If
                           Return False
                       End Function
            Dim fatura As Long = FaturaEmitida(cliente, produto, 3)
            Dim entrada As Long = StockDaFatura(produto, fatura, cliente)
            Dim nota As Long = NotaDeCredito(d, fatura, cliente)
            Assert.True(CStr(Valor("SELECT Codigo FROM DOCUMENTO_CB WHERE Codigo_Auto = @p0", nota)).StartsWith("NC A/"), String.Join(" | ", d.Mensagens))
            ' The returned goods: a line of the credit note's stock note (NED), back in the entry
            ' they came from, in the product's stock and in its supplier's.
            Assert.Equal(2D, CDec(Valor("SELECT SUM(b.Quantity) FROM StockBody b JOIN StockHeader h ON h.ID = b.StockHeaderID WHERE h.DocTypeID = 42 AND h.FromDocID = @p0 AND b.Type = 'B' AND b.IID = @p1", nota, entrada)))
            Dim origem = Linhas("SELECT Quantity, BQuantity, IsArchived FROM StockBody WHERE ID = @p0", entrada)
            Assert.Equal(9D, CDec(origem.Rows(0)("Quantity")))
            Assert.Equal(2D, CDec(origem.Rows(0)("BQuantity")))
            Assert.Equal(9D, CDec(Valor("SELECT Existencias FROM PRODUTOS WHERE Codigo = @p0", produto)))
            Assert.Equal(9D, CDec(Valor("SELECT Stock FROM PRODUTOS_FORNECEDORES WHERE CodProduto = @p0", produto)))
        End Using
    End Sub

End Class

End Namespace
