Imports System.Data.SqlClient
Imports MessageBox = BrirobexComponents.MessageBox

''' <summary>
''' Imports documents of the current type (tpDoc) from an Excel workbook: the first sheet, titles
''' in row 1 (Entidade, or Cliente/Fornecedor, Artigo, Quantidade and optionally Preco, Descricao,
''' Requisicao), one line per row. Each entity (and requisition) becomes one document, not issued,
''' with a provisional number, the entity's data, the products' VAT rates and its totals; all of
''' them or none are written. Importar closes with OK and Documentos reloads its list.
''' </summary>
Public Class ImportExcel

    ''' <summary>
    ''' Every imported document gets this type. IsClienteByTipoDoc also uses it to choose between
    ''' the CLIENTES and FORNECEDORES tables.
    ''' </summary>
    Private ReadOnly TpDoc As Integer
    ''' <summary>The rows of the sheet, one column per title.</summary>
    Public Dados As DataTable

    Public Sub New(ByVal tpDoc As Integer)
        InitializeComponent()
        Me.TpDoc = tpDoc
    End Sub

    Private Sub ImportExcel_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - FECHAR")
    End Sub

    ''' <summary>Reads the first sheet of the workbook into Dados; numbers stay numbers.</summary>
    Public Sub Le(ByVal ficheiro As String)
        ' Every column is typed Object, so a cell can hold either a Decimal or a trimmed string.
        Dim dt As New DataTable
        Using livro As New ClosedXML.Excel.XLWorkbook(ficheiro)
            Dim folha = livro.Worksheet(1)
            ' The column count comes from the last used column, and the titles come from row 1,
            ' trimmed. A repeated title makes Columns.Add throw, which BtnAbrir_Click reports.
            Dim ultima As Integer = folha.LastColumnUsed().ColumnNumber()
            For c As Integer = 1 To ultima
                dt.Columns.Add(folha.Cell(1, c).GetFormattedString().Trim, GetType(Object))
            Next
            ' RowsUsed leaves out empty rows, and Skip(1) drops the title row.
            For Each linha In folha.RowsUsed().Skip(1)
                Dim r As DataRow = dt.NewRow()
                For c As Integer = 1 To ultima
                    Dim celula = linha.Cell(c)
                    ' Numeric cells become Decimal, and everything else, dates included, becomes
                    ' its formatted text.
                    r(c - 1) = If(celula.Value.IsNumber, CObj(CDec(celula.Value.GetNumber())), celula.GetFormattedString().Trim)
                Next
                dt.Rows.Add(r)
            Next
        End Using
        Dados = dt
        DataGridView1.DataSource = dt
        BtnImportar.Enabled = dt.Rows.Count > 0
    End Sub

    ''' <summary>
    ''' Returns the first column whose title equals any of the names, ignoring case, or Nothing when
    ''' none match. Accents must still match, which is why both spellings are passed.
    ''' </summary>
    Private Function Coluna(ByVal ParamArray nomes() As String) As DataColumn
        For Each dc As DataColumn In Dados.Columns
            If nomes.Any(Function(n) String.Equals(n, dc.ColumnName, StringComparison.OrdinalIgnoreCase)) Then Return dc
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Blank or null gives 0 and a Decimal passes through unchanged. In text, every '.' and ','
    ''' becomes the current decimal separator, so "2,5" and "2.5" both give 2.5. "1.234,5" ends up
    ''' with two separators, Parse throws, and the whole import rolls back.
    ''' </summary>
    Private Shared Function Numero(ByVal valor As Object) As Decimal
        If valor Is Nothing OrElse IsDBNull(valor) OrElse valor.ToString.Trim.Length = 0 Then Return 0D
        If TypeOf valor Is Decimal Then Return CDec(valor)
        Return Decimal.Parse(valor.ToString.Trim.Replace(".", Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator).Replace(",", Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator))
    End Function

    ''' <summary>
    ''' The extra arguments alternate name and value, and a Nothing value is sent as DBNull. Every
    ''' command joins the context's connection and transaction, so all writes commit or roll back
    ''' together.
    ''' </summary>
    Private Shared Function Comando(ByVal ctx As Model.ModelContext, ByVal sql As String, ByVal ParamArray pares() As Object) As SqlCommand
        Dim cmd As New SqlCommand(sql, ctx.SqlConnection, ctx.SqlTransaction)
        For i As Integer = 0 To pares.Length - 1 Step 2
            cmd.Parameters.AddWithValue(CStr(pares(i)), If(pares(i + 1), DBNull.Value))
        Next
        Return cmd
    End Function

    ''' <summary>
    ''' Returns the first row of the result, or Nothing when there is none.
    ''' </summary>
    Private Shared Function Registo(ByVal ctx As Model.ModelContext, ByVal sql As String, ByVal ParamArray pares() As Object) As DataRow
        Dim dt As New DataTable
        Call New SqlDataAdapter(Comando(ctx, sql, pares)).Fill(dt)
        Return If(dt.Rows.Count = 0, Nothing, dt.Rows(0))
    End Function

    ''' <summary>Creates the documents of Dados; returns how many, or 0 after a message.</summary>
    Public Function Importa() As Integer
        ' The entity column may be titled Entidade, Cliente or Fornecedor. The first match in
        ' sheet order wins.
        Dim colEntidade As DataColumn = Coluna("Entidade", "Cliente", "Fornecedor"), colArtigo As DataColumn = Coluna("Artigo"), colQuant As DataColumn = Coluna("Quantidade")
        Dim colPreco As DataColumn = Coluna("Preco", "Preço"), colDesc As DataColumn = Coluna("Descricao", "Descrição"), colReq As DataColumn = Coluna("Requisicao", "Requisição")
        If colEntidade Is Nothing OrElse colArtigo Is Nothing OrElse colQuant Is Nothing Then
            MessageBox.Show("A folha tem de ter as colunas Entidade, Artigo e Quantidade!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return 0
        End If
        ' Rows with an empty entity are skipped. The key is the entity plus a tab plus the
        ' requisition, so rows (C1,R1), (C1,R2), (C1,R1) give two documents with two lines and one
        ' line. Groups keep the order in which they first appear.
        Dim grupos = Dados.Rows.Cast(Of DataRow).Where(Function(r) r(colEntidade).ToString.Length > 0).
            GroupBy(Function(r) r(colEntidade).ToString & vbTab & If(colReq Is Nothing, "", r(colReq).ToString)).ToList()
        Dim cliente As Boolean = Funcoes_Partilhadas.IsClienteByTipoDoc(TpDoc)
        ' The stamp is "user : dd/MM/yyyy - H:mm", with the hour unpadded, e.g. "9:05".
        Dim criado As String = Principal.lblUser.Text & " : " & Now.ToString("dd/MM/yyyy") & " - " & Now.Hour & ":" & Now.ToString("mm")
        Dim ctx As New Model.ModelContext(My.Settings.BrirobexConnectionString)
        ' If the connection or the transaction cannot start, 0 is returned before anything is
        ' written.
        If Not ctx.Open() OrElse Not ctx.BeginTransaction() Then
            MessageBox.Show("Erro ao aceder a base de dados!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return 0
        End If
        Dim codigos As New List(Of String)
        Try
            For Each grupo In grupos
                Dim linhas As List(Of DataRow) = grupo.ToList()
                Dim codEntidade As String = linhas(0)(colEntidade).ToString
                ' The entity is looked up by Codigo_Manual, with its payment-condition description
                ' taken by subquery. A missing entity throws, which also undoes documents already
                ' inserted in this run.
                Dim ent As DataRow = Registo(ctx, If(cliente, "SELECT Nome_Cliente AS Nome, Morada, Localidade, Cod_Postal, Cidade, Pais, NIF, (SELECT Descricao FROM COND_PAGAMENTO WHERE Codigo = c.Pagamento) AS Pagamento FROM CLIENTES c WHERE Codigo_Manual = @Codigo",
                                                    "SELECT Nome, Morada, Localidade, Cod_Postal, Cidade, Pais, NIF, (SELECT Descricao FROM COND_PAGAMENTO WHERE Codigo = f.Pagamento) AS Pagamento FROM FORNECEDORES f WHERE Codigo_Manual = @Codigo"), "@Codigo", codEntidade)
                If ent Is Nothing Then Throw New ApplicationException("A entidade " & codEntidade & " não existe!")
                Dim contador As Integer = 0
                ' The provisional code is stored as Codigo, and contador, as GetTempNextCode2
                ' leaves it, is stored as INTNUMERO.
                Dim codigo As String = Model.DocumentoCbTable.GetTempNextCode2(ctx, TpDoc, True, contador)
                If String.IsNullOrEmpty(codigo) Then Throw New ApplicationException("Erro ao obter código do novo documento!")
                ' The header is inserted not issued, with Emitir 0 and InvoiceStatus 'N', and bar
                ' code '*O-' + code + '*'. The requisition comes from the group's first row, which
                ' shares it with the rest through the key. SCOPE_IDENTITY returns the new
                ' Codigo_Auto, which the lines use as their Codigo.
                Dim id As Long = CLng(Comando(ctx, "INSERT INTO DOCUMENTO_CB (Codigo, INTNUMERO, Tipo_Doc, DataEmissao, Emitir, InvoiceStatus, Pronto, Executing, OPrinted, Liquidado, InEdit, CONTENCIOSO, " &
                    "CBarras, Criado, Modificado, Cod_Cliente, Nome_Cliente, Nome, Morada, Localidade, Cod_Postal, Cidade, Pais, NIF, Cond_Pagamento, Requisicao) " &
                    "VALUES (@Codigo, @Numero, @Tipo, GETDATE(), 0, 'N', 0, 0, 0, 0, 0, 0, '*O-' + @Codigo + '*', @Criado, @Criado, @Entidade, @Nome, @Nome, @Morada, @Localidade, " &
                    "@Cod_Postal, @Cidade, @Pais, @NIF, @Pagamento, @Requisicao); SELECT CAST(SCOPE_IDENTITY() AS BIGINT)",
                    "@Codigo", codigo, "@Numero", contador, "@Tipo", TpDoc, "@Criado", criado, "@Entidade", codEntidade, "@Nome", ent("Nome"), "@Morada", ent("Morada"),
                    "@Localidade", ent("Localidade"), "@Cod_Postal", ent("Cod_Postal"), "@Cidade", ent("Cidade"), "@Pais", ent("Pais"), "@NIF", ent("NIF"),
                    "@Pagamento", ent("Pagamento"), "@Requisicao", If(colReq Is Nothing, "", linhas(0)(colReq).ToString)).ExecuteScalar())
                ' These sums collect the already rounded line values, so the header totals equal
                ' the sum of the lines.
                Dim base As Decimal = 0, iva As Decimal = 0
                For n As Integer = 0 To linhas.Count - 1
                    Dim r As DataRow = linhas(n)
                    ' LEFT JOINs keep a product that has no VAT type or sale unit, with rate 0 or
                    ' a null unit.
                    Dim prod As DataRow = Registo(ctx, "SELECT p.Descricao, u.Descricao AS UMedida, ISNULL(t.Taxa, 0) AS Taxa FROM PRODUTOS p LEFT JOIN TIPOS_IVA t ON t.Codigo = p.IVA " &
                                                      "LEFT JOIN UMEDIDA u ON u.Cod_UM = p.UM_Venda WHERE p.Codigo = @Codigo", "@Codigo", r(colArtigo).ToString)
                    If prod Is Nothing Then Throw New ApplicationException("O artigo " & r(colArtigo).ToString & " não existe!")
                    Dim quantidade As Decimal = Numero(r(colQuant))
                    Dim preco As Decimal = If(colPreco Is Nothing, 0D, Numero(r(colPreco)))
                    ' Both values are rounded to cents, halves away from zero. Quantity 3 at 1.235
                    ' gives 3.705, stored as 3.71, and 23% of that is 0.8533, stored as 0.85.
                    Dim total As Decimal = Math.Round(quantidade * preco, 2, MidpointRounding.AwayFromZero)
                    Dim valorIva As Decimal = Math.Round(total * CDec(prod("Taxa")) / 100D, 2, MidpointRounding.AwayFromZero)
                    ' A non-empty description in the sheet wins over the product's own.
                    Dim descricao As String = If(colDesc IsNot Nothing AndAlso r(colDesc).ToString.Length > 0, r(colDesc).ToString, prod("Descricao").ToString)
                    ' Lines are numbered from 1 in group order. PrecoBase equals the price and all
                    ' discounts are 0.
                    Comando(ctx, "INSERT INTO DOCUMENTO_LN (Codigo, Linha, Cod_Prod, Descricao, UMedida, Quantidade, Preco_Unit, PrecoBase, Preco_Total, Descontos, Desconto_1, Desconto_2, Desconto_3, " &
                        "Taxa_Iva, Valor_Iva, Requisicao) VALUES (@Id, @Linha, @Artigo, @Descricao, @UMedida, @Quantidade, @Preco, @Preco, @Total, 0, 0, 0, 0, @Taxa, @Iva, @Requisicao)",
                        "@Id", id, "@Linha", n + 1, "@Artigo", r(colArtigo).ToString, "@Descricao", descricao, "@UMedida", prod("UMedida"), "@Quantidade", quantidade, "@Preco", preco,
                        "@Total", total, "@Taxa", prod("Taxa"), "@Iva", valorIva, "@Requisicao", If(colReq Is Nothing, "", r(colReq).ToString)).ExecuteNonQuery()
                    base += total
                    iva += valorIva
                Next
                ' ValorTotal is the base, while GrandTotal, Total_Sem_Retencao and VPendente are
                ' base plus VAT. Lines of 3.71 and 10.00 with VAT of 0.85 and 2.30 give 13.71,
                ' 3.15 and 16.86.
                Comando(ctx, "UPDATE DOCUMENTO_CB SET N_Linhas = @N, Valor_Base = @Base, Descontos = 0, ValorTotal = @Base, ValorIva = @Iva, GrandTotal = @Total, " &
                    "Total_Sem_Retencao = @Total, Valor_Retencao = 0, VPendente = @Total WHERE Codigo_Auto = @Id",
                    "@N", linhas.Count, "@Base", base, "@Iva", iva, "@Total", base + iva, "@Id", id).ExecuteNonQuery()
                codigos.Add(codigo)
            Next
            ' A failed commit is turned into an exception, so the catch rolls back like any other
            ' error.
            If Not ctx.CommitTransaction() Then Throw New ApplicationException("Erro ao gravar os documentos!")
        Catch ex As Exception
            ' Nothing from this run is kept. Returning 0 keeps the form open with the sheet still
            ' loaded.
            ctx.RollbackTransaction()
            ctx.Close()
            Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - ERRO - " & ex.Message)
            MessageBox.Show("Nenhum documento foi importado!" & vbCrLf & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return 0
        End Try
        ctx.Close()
        Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - Importados: " & String.Join(", ", codigos))
        ' This also returns 0 without any message when no row has an entity, since the loop then
        ' creates nothing.
        Return codigos.Count
    End Function

    Private Sub BtnAbrir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAbrir.Click
        If OpenFileDialog1.ShowDialog() <> DialogResult.OK Then Exit Sub
        Try
            Le(OpenFileDialog1.FileName)
        Catch ex As Exception
            MessageBox.Show("Erro ao ler o ficheiro Excel!" & vbCrLf & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    ''' <summary>
    ''' A result of 0 leaves the form open, whether Importa showed an error or found nothing to
    ''' import.
    ''' </summary>
    Private Sub BtnImportar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnImportar.Click
        Dim n As Integer = Importa()
        If n = 0 Then Exit Sub
        MessageBox.Show(n & " documento(s) importado(s).", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

End Class
