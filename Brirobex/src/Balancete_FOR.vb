''' <summary>
''' Trial balance of the suppliers' current accounts in the period: credit (invoices, debit notes),
''' debit (credit notes, payments) and the balance owed to each supplier.
''' </summary>
Public Class Balancete_FOR
    Inherits ListagemPeriodo

    Public Sub New()
        MyBase.New()
        Me.Text = "Balancete de Fornecedores"
        Relatorio = "Balancete_FOR"
        ColunaTotal = "Saldo"
        ' The filter text is matched against the supplier code and name in Consulta, so the
        ' caption is changed to name the supplier.
        LblFiltro.Text = "Fornecedor :"
    End Sub

    Protected Overrides Function Consulta() As String
        ' Type '18' and payments go to Debito, types '14' and '17' go to Credito, and Saldo is
        ' Credito minus Debito, the reverse of the customer balance: an invoice of 500 and a
        ' payment of 200 leave 300. Documents are dated by DataDocFor, or by DataEmissao when that
        ' is NULL. The supplier code is read from Cod_Cliente.
        Return "SELECT m.Cod_Fornecedor AS Codigo, MAX(f.Nome) AS Fornecedor,
    SUM(m.Debito) AS Debito, SUM(m.Credito) AS Credito, SUM(m.Credito - m.Debito) AS Saldo
FROM (SELECT Cod_Cliente AS Cod_Fornecedor, CASE WHEN Tipo_Doc = '18' THEN GrandTotal ELSE 0 END AS Debito,
        CASE WHEN Tipo_Doc = '18' THEN 0 ELSE GrandTotal END AS Credito
    FROM DOCUMENTO_CB
    WHERE InvoiceStatus <> 'A' AND Tipo_Doc IN ('14', '17', '18')
        AND ISNULL(DataDocFor, DataEmissao) >= @DataInicio AND ISNULL(DataDocFor, DataEmissao) < DATEADD(DAY, 1, @DataFim)
    UNION ALL
    SELECT Cod_Fornecedor, Valor_Pagamento, 0
    FROM PAGAMENTO_AUTO_FORN_CB
    WHERE ISNULL(PaymentStatus, 'N') <> 'A' AND Data_Emissao >= @DataInicio AND Data_Emissao < DATEADD(DAY, 1, @DataFim)) m
LEFT JOIN FORNECEDORES f ON f.Codigo_Manual = m.Cod_Fornecedor
WHERE @Filtro = '' OR m.Cod_Fornecedor LIKE '%' + @Filtro + '%' OR f.Nome LIKE '%' + @Filtro + '%'
GROUP BY m.Cod_Fornecedor
ORDER BY m.Cod_Fornecedor"
    End Function
End Class
