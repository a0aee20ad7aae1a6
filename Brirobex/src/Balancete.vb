''' <summary>
''' Trial balance of the customers' current accounts in the period: debit (invoices, debit notes),
''' credit (credit notes, receipts) and balance of each customer.
''' </summary>
Public Class Balancete
    Inherits ListagemPeriodo

    Public Sub New()
        MyBase.New()
        Me.Text = "Balancete de Clientes"
        ' ColunaTotal names the Saldo column that Consulta returns, and it is set after
        ' MyBase.New, so the base constructor's value is replaced.
        Relatorio = "Balancete"
        ColunaTotal = "Saldo"
    End Sub

    Protected Overrides Function Consulta() As String
        ' Types '11' and '34' go to Credito, the other listed types go to Debito, and receipts add
        ' to Credito. Saldo is Debito minus Credito, so an invoice of 100 and a receipt of 30 give
        ' 70. The next-day bound includes the whole of @DataFim, and an empty @Filtro lists every
        ' customer.
        Return "SELECT m.Cod_Cliente AS Codigo, MAX(c.Nome_Cliente) AS Cliente,
    SUM(m.Debito) AS Debito, SUM(m.Credito) AS Credito, SUM(m.Debito - m.Credito) AS Saldo
FROM (SELECT Cod_Cliente, CASE WHEN Tipo_Doc IN ('11', '34') THEN 0 ELSE GrandTotal END AS Debito,
        CASE WHEN Tipo_Doc IN ('11', '34') THEN GrandTotal ELSE 0 END AS Credito
    FROM DOCUMENTO_CB
    WHERE EMITIR = 1 AND InvoiceStatus <> 'A' AND Tipo_Doc IN ('1', '10', '11', '33', '34')
        AND DataEmissao >= @DataInicio AND DataEmissao < DATEADD(DAY, 1, @DataFim)
    UNION ALL
    SELECT Cod_Cliente, 0, Valor_Pagamento
    FROM PAGAMENTO_AUTO_CLI_CB
    WHERE ISNULL(PaymentStatus, 'N') <> 'A' AND Data_Emissao >= @DataInicio AND Data_Emissao < DATEADD(DAY, 1, @DataFim)) m
LEFT JOIN CLIENTES c ON c.Codigo_Manual = m.Cod_Cliente
WHERE @Filtro = '' OR m.Cod_Cliente LIKE '%' + @Filtro + '%' OR c.Nome_Cliente LIKE '%' + @Filtro + '%'
GROUP BY m.Cod_Cliente
ORDER BY m.Cod_Cliente"
    End Function
End Class
