Imports System.Data.SqlClient
Imports MessageBox = BrirobexComponents.MessageBox
''' <summary>
''' Export to the accounting program: the sales, purchases, receipts or payments of the period not
''' yet exported (ExportCont = 0) are written, one line each separated by ";", to a text file in the
''' accounting folder (CONFIGURACOES.ContPath) and then marked as exported.
''' </summary>
Public Class Exporta_InfologiaNEW
    Inherits ListagemPeriodo

    Friend LblTipo As New Label With {.Text = "Exportar :", .AutoSize = True, .Margin = New Padding(3, 8, 3, 3)}
    Friend WithEvents CboTipo As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .Width = 110}
    Friend WithEvents BtnExportar As New Button With {.Text = "Exportar", .Size = New Size(75, 24)}

    Public Sub New()
        MyBase.New()
        Me.Text = "Exportação para a Contabilidade"
        ' Every query in Consulta aliases its grand total as Total, so this one column name serves
        ' all four kinds.
        ColunaTotal = "Total"
        LblFiltro.Visible = False
        TxtFiltro.Visible = False
        CboTipo.Items.AddRange(New Object() {"Vendas", "Compras", "Recebimentos", "Pagamentos"})
        CboTipo.SelectedIndex = 0
        PnlFiltros.Controls.AddRange(New Control() {LblTipo, CboTipo, BtnExportar})
        ' The label and combo are moved ahead of the inherited filter controls, and the button
        ' stays after them.
        PnlFiltros.Controls.SetChildIndex(LblTipo, 0)
        PnlFiltros.Controls.SetChildIndex(CboTipo, 1)
    End Sub

    Private Sub Exporta_InfologiaNEW_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Users whose level starts with "3" can list pending records but not export them.
        BtnExportar.Enabled = Principal.User_Level.Text.Substring(0, 1) <> "3"
    End Sub

    ''' <summary>
    ''' Clearing Dados makes the user reload the list after changing the kind, so the Ids later
    ''' flagged always belong to the table that Tabela picks.
    ''' </summary>
    Private Sub CboTipo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CboTipo.SelectedIndexChanged
        Dados = Nothing
        DgvListagem.DataSource = Nothing
        LblTotal.Text = String.Empty
    End Sub

    ''' <summary>Table whose ExportCont flag the chosen kind of export sets, by its Codigo_Auto.</summary>
    Private Function Tabela() As String
        ' Receipts (index 2) and payments (index 3) have their own tables, while sales and
        ' purchases (0 and 1) both flag DOCUMENTO_CB, so this must pick the same table that
        ' Consulta reads for the same index.
        Return If(CboTipo.SelectedIndex = 2, "PAGAMENTO_AUTO_CLI_CB", If(CboTipo.SelectedIndex = 3, "PAGAMENTO_AUTO_FORN_CB", "DOCUMENTO_CB"))
    End Function

    Protected Overrides Function Consulta() As String
        Select Case CboTipo.SelectedIndex
            Case 0
                ' Sales are only issued documents that are not annulled (InvoiceStatus 'A') and
                ' not yet exported. Adding a day to @DataFim and using "<" takes in the whole last
                ' day even when DataEmissao carries a time.
                Return "SELECT d.Codigo_Auto AS Id, d.Codigo AS Documento, d.DataEmissao AS Data, d.Tipo_Doc AS Tipo, d.Cod_Cliente AS Entidade,
    d.Nome_Cliente AS Nome, d.NIF, d.ValorTotal AS Valor, d.ValorIva AS Iva, d.GrandTotal AS Total
FROM DOCUMENTO_CB d
WHERE d.EMITIR = 1 AND d.InvoiceStatus <> 'A' AND ISNULL(d.ExportCont, 0) = 0 AND d.Tipo_Doc IN ('1', '10', '11', '13', '33', '34')
    AND d.DataEmissao >= @DataInicio AND d.DataEmissao < DATEADD(DAY, 1, @DataFim)
ORDER BY d.DataEmissao, d.Codigo"
            Case 1
                ' Purchases prefer the supplier's own document number and date and fall back to
                ' the internal ones; the date filter and the ordering use the same fallback.
                Return "SELECT d.Codigo_Auto AS Id, ISNULL(d.CodDocFor, d.Codigo) AS Documento, ISNULL(d.DataDocFor, d.DataEmissao) AS Data, d.Tipo_Doc AS Tipo,
    d.Cod_Cliente AS Entidade, d.Nome_Cliente AS Nome, d.NIF, d.ValorTotal AS Valor, d.ValorIva AS Iva, d.GrandTotal AS Total
FROM DOCUMENTO_CB d
WHERE d.InvoiceStatus <> 'A' AND ISNULL(d.ExportCont, 0) = 0 AND d.Tipo_Doc IN ('14', '17', '18')
    AND ISNULL(d.DataDocFor, d.DataEmissao) >= @DataInicio AND ISNULL(d.DataDocFor, d.DataEmissao) < DATEADD(DAY, 1, @DataFim)
ORDER BY ISNULL(d.DataDocFor, d.DataEmissao), d.Codigo"
            Case Else
                ' A null PaymentStatus counts as 'N', so it is not excluded as annulled.
                Dim sql As String = "SELECT p.Codigo_Auto AS Id, p.Codigo AS Documento, p.Data_Emissao AS Data, 'RC' AS Tipo, p.Cod_Cliente AS Entidade,
    p.Nome_Cliente AS Nome, p.Valor_Pagamento AS Total
FROM PAGAMENTO_AUTO_CLI_CB p
WHERE ISNULL(p.PaymentStatus, 'N') <> 'A' AND ISNULL(p.ExportCont, 0) = 0
    AND p.Data_Emissao >= @DataInicio AND p.Data_Emissao < DATEADD(DAY, 1, @DataFim)
ORDER BY p.Data_Emissao, p.Codigo"
                ' Payments reuse the receipt query by text substitution: type 'PG', the supplier
                ' table and its Cod_Fornecedor and Nome_Fornecedor columns.
                If CboTipo.SelectedIndex = 3 Then sql = sql.Replace("'RC'", "'PG'").Replace("PAGAMENTO_AUTO_CLI_CB", "PAGAMENTO_AUTO_FORN_CB").Replace("Cod_Cliente", "Cod_Fornecedor").Replace("Nome_Cliente", "Nome_Fornecedor")
                Return sql
        End Select
    End Function

    ''' <summary>A value as written to the file: dates as yyyy-MM-dd, numbers with a decimal point.</summary>
    Private Shared Function Campo(ByVal valor As Object) As String
        If IsDBNull(valor) Then Return String.Empty
        If TypeOf valor Is Date Then Return CDate(valor).ToString("yyyy-MM-dd")
        ' Numbers always get two decimals and a point whatever the culture: 1234.5 is written as
        ' "1234.50".
        If TypeOf valor Is Decimal OrElse TypeOf valor Is Double Then Return CDec(valor).ToString("0.00", Globalization.CultureInfo.InvariantCulture)
        ' A ";" inside text would split the field in the file, so it becomes ",".
        Return valor.ToString.Replace(";", ",")
    End Function

    Private Sub BtnExportar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnExportar.Click
        If Dados Is Nothing OrElse Dados.Rows.Count = 0 Then
            MessageBox.Show("Não existem documentos por exportar!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        ' With no configured folder, or one that does not exist, the user picks one, and
        ' cancelling ends the export with nothing changed.
        Dim pasta As String = Executa_Query_Retorna_Scalar_String("SELECT ContPath FROM CONFIGURACOES", "", "Erro ao ler a pasta da contabilidade!", "")
        If String.IsNullOrEmpty(pasta) OrElse Not IO.Directory.Exists(pasta) Then
            Using dlg As New FolderBrowserDialog With {.Description = "Escolha a pasta para onde vai exportar"}
                If dlg.ShowDialog() <> DialogResult.OK Then Exit Sub
                pasta = dlg.SelectedPath
            End Using
        End If

        Dim linhas As New List(Of String)
        ' The header line holds the query's column aliases: ten columns for sales and purchases,
        ' seven for receipts and payments.
        linhas.Add(String.Join(";", Dados.Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName)))
        For Each r As DataRow In Dados.Rows
            linhas.Add(String.Join(";", r.ItemArray.Select(AddressOf Campo)))
        Next
        ' The kind name and a timestamp to the second keep each export in its own file, for
        ' example Infologia_Vendas_yyyyMMdd_HHmmss.txt.
        Dim ficheiro As String = IO.Path.Combine(pasta, "Infologia_" & CboTipo.Text & "_" & Now.ToString("yyyyMMdd_HHmmss") & ".txt")

        Using cn As New SqlConnection(My.Settings.BrirobexConnectionString)
            cn.Open()
            ' All flags are set in one transaction, and the file is written before the commit, so
            ' a failure in any update or in the write rolls back every flag and the records stay
            ' pending.
            Dim tr As SqlTransaction = cn.BeginTransaction()
            Try
                For Each r As DataRow In Dados.Rows
                    Dim cmd As New SqlCommand("UPDATE " & Tabela() & " SET ExportCont = 1 WHERE Codigo_Auto = @Id", cn, tr)
                    cmd.Parameters.Add("@Id", SqlDbType.BigInt).Value = r("Id")
                    cmd.ExecuteNonQuery()
                Next
                ' ISO-8859-1 stores Portuguese accented letters as one byte each.
                IO.File.WriteAllLines(ficheiro, linhas, System.Text.Encoding.GetEncoding("ISO-8859-1"))
                tr.Commit()
            Catch ex As Exception
                tr.Rollback()
                Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - ERRO - " & ex.Message)
                MessageBox.Show("Erro ao exportar para a contabilidade!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End Try
        End Using
        ' After the commit these records no longer match the ExportCont = 0 filter in Consulta.
        Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - EXPORTADO - " & ficheiro)
        MessageBox.Show(Dados.Rows.Count & " registos exportados para " & ficheiro, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Actualiza()
    End Sub
End Class
