Imports System.IO

Namespace Documentos

''' <summary>
''' Import of documents from an Excel workbook (Documentos, menu "Importar Excel", the ImportExcel
''' dialog): the user opens the workbook in the dialog, sees its rows and imports them. Uses the
''' test support of Apoio.vb (Apoio, Dialogos).
''' </summary>
<Collection("Forms")>
Public Class ImportExcelTests

    Public Sub New()
        Prepara()
    End Sub

    <Fact>
    Public Sub ImportaOsDocumentosDoLivro()
        Dim cliente As String = NovoCodigo("9").Substring(0, 9)
        Exec("INSERT INTO CLIENTES (Nome_Cliente, Codigo_Manual, NIF, Morada, Localidade, Cod_Postal, Cidade, Pais, Activo, Moeda, Pagamento) VALUES (@p0, @p1, '123456789', 'Rua Um', 'Lisboa', '1000-001', 'Lisboa', 'Portugal', 1, 'EUR', '30')",
             "Cliente " & cliente, cliente)
        Dim produto As String = NovoCodigo("P")
        Exec("INSERT INTO PRODUTOS (Codigo, Descricao, Visivel, TipoInventario, Tipo, TpArtigo, IVA) VALUES (@p0, @p1, 1, 'M', 'P', 'Produto', 'NOR')", produto, "Produto " & produto)
        ' The workbook: titles in row 1, two lines for the customer.
        Dim livro As String = Path.Combine(Path.GetTempPath(), "importar_" & cliente & ".xlsx")
        Using wb As New ClosedXML.Excel.XLWorkbook()
            Dim folha = wb.AddWorksheet("Folha1")
            folha.Cell(1, 1).Value = "Entidade" : folha.Cell(1, 2).Value = "Artigo" : folha.Cell(1, 3).Value = "Quantidade" : folha.Cell(1, 4).Value = "Preco"
            folha.Cell(2, 1).Value = cliente : folha.Cell(2, 2).Value = produto : folha.Cell(2, 3).Value = 2 : folha.Cell(2, 4).Value = 12.5
            folha.Cell(3, 1).Value = cliente : folha.Cell(3, 2).Value = produto : folha.Cell(3, 3).Value = 1 : folha.Cell(3, 4).Value = 10
            wb.SaveAs(livro)
        End Using
        Using d As New Dialogos()
            Dim linhasVistas As Integer = -1
            d.Outros = Function(f As Form)
                           If Not TypeOf f Is Global.Brirobex.ImportExcel Then Return False
                           Dim dlg = DirectCast(f, Global.Brirobex.ImportExcel)
                           If f.Tag Is Nothing Then
                               ' The workbook chosen (what Abrir Ficheiro... does with the file
                               ' picked in the system's file dialog), read inside the shown dialog.
                               f.Tag = "aberto"
                               f.BeginInvoke(New Action(Sub() dlg.Le(livro)))
                           ElseIf CStr(f.Tag) = "aberto" AndAlso dlg.Dados IsNot Nothing Then
                               ' The sheet's rows read and shown: Importar.
                               f.Tag = "importado"
                               linhasVistas = dlg.Dados.Rows.Count
                               f.BeginInvoke(New Action(Sub() Ctl(Of ToolStripButton)(f, "BtnImportar").PerformClick()))
                           End If
                           Return CStr(f.Tag) = "importado"
                       End Function
            Ctl(Of Object)(Principal, "ButtonItem30").RaiseClick()
            Principal.ChildDocumentos.Dispose()
            Dim frm As New Global.Brirobex.Documentos
            Abre(frm)
            Ctl(Of ToolStripMenuItem)(frm, "ImportarExcelToolStripMenuItem").PerformClick()
            Espera(300)
            frm.Close()
            Assert.True(d.Viu("1 documento(s) importado(s)"), String.Join(" | ", d.Mensagens))
            Assert.Equal(2, linhasVistas)
            Dim doc = Linhas("SELECT Codigo_Auto, Codigo, Emitir, Cond_Pagamento, ValorTotal, GrandTotal FROM DOCUMENTO_CB WHERE Tipo_Doc = 1 AND Cod_Cliente = @p0", cliente)
            Assert.Equal(1, doc.Rows.Count)
            Assert.StartsWith("TFT ", CStr(doc.Rows(0)("Codigo")))
            Assert.False(CBool(doc.Rows(0)("Emitir")))
            ' The customer's payment terms, by their description as the documents name them.
            Assert.Equal("30 dias", CStr(doc.Rows(0)("Cond_Pagamento")))
            Assert.Equal(35D, CDec(doc.Rows(0)("ValorTotal")))
            Assert.Equal(43.05D, CDec(doc.Rows(0)("GrandTotal")))
            Assert.Equal(3D, CDec(Valor("SELECT SUM(Quantidade) FROM DOCUMENTO_LN WHERE Codigo = @p0", doc.Rows(0)("Codigo_Auto"))))
        End Using
    End Sub

End Class

End Namespace
