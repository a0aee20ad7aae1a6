''' <summary>
''' Map of the customer receipts ("Clientes") or supplier payments ("Fornecedores") of the period,
''' with the way each was paid, opened from the toolbar of the receipts and payments screens.
''' </summary>
Public Class MapaPagamentos
    Inherits ListagemPeriodo

    Private ReadOnly Fornecedores As Boolean

    Public Sub New(ByVal tipo As String)
        MyBase.New()
        ' Any tipo other than "Fornecedores", Nothing included, gives the customer map.
        Fornecedores = (tipo = "Fornecedores")
        Me.Text = If(Fornecedores, "Mapa de Pagamentos a Fornecedores", "Mapa de Recebimentos de Clientes")
        Relatorio = "MapaPagamentos"
        ColunaTotal = "Valor"
        LblFiltro.Text = If(Fornecedores, "Fornecedor :", "Cliente :")
    End Sub

    Protected Overrides Function Consulta() As String
        ' Pagamento shows the first set flag in CASE order, so a row with both Numerario and
        ' Cheque set shows 'Numerário'. Rows with status 'A' are left out and a NULL status is
        ' kept. The end date counts in full, because rows are taken up to the start of the next
        ' day. An empty @Filtro matches every row.
        Dim sql As String = "SELECT p.Codigo, p.Data_Emissao AS Data, p.Cod_Cliente AS Entidade, p.Nome_Cliente AS Nome,
    CASE WHEN p.Numerario = 1 THEN 'Numerário' WHEN p.Cheque = 1 THEN 'Cheque' WHEN p.Transferencia = 1 THEN 'Transferência'
        WHEN p.Multibanco = 1 THEN 'Multibanco' WHEN p.Letras = 1 THEN 'Letra' WHEN p.PgPConta = 1 THEN 'Conta Corrente' ELSE '' END AS Pagamento,
    p.Num_Cheque AS Cheque, p.Banco, p.Valor_Pagamento AS Valor
FROM PAGAMENTO_AUTO_CLI_CB p
WHERE ISNULL(p.PaymentStatus, 'N') <> 'A' AND p.Data_Emissao >= @DataInicio AND p.Data_Emissao < DATEADD(DAY, 1, @DataFim)
    AND (@Filtro = '' OR p.Cod_Cliente LIKE '%' + @Filtro + '%' OR p.Nome_Cliente LIKE '%' + @Filtro + '%')
ORDER BY p.Data_Emissao, p.Codigo"
        ' This is a plain text swap of the table and column names. The aliases stay the same, so
        ' the supplier query returns the same column names as the customer query.
        If Fornecedores Then sql = sql.Replace("PAGAMENTO_AUTO_CLI_CB", "PAGAMENTO_AUTO_FORN_CB").Replace("Cod_Cliente", "Cod_Fornecedor").Replace("Nome_Cliente", "Nome_Fornecedor")
        Return sql
    End Function
End Class
