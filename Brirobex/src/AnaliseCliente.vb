''' <summary>
''' Per customer: documents and sales of the period, what was received in it, the debt still open
''' today and the date of the last sale.
''' </summary>
Public Class AnaliseCliente
    Inherits ListagemPeriodo

    Public Sub New()
        MyBase.New()
        Me.Text = "Análise de Clientes"
        Relatorio = "AnaliseCliente"
        ColunaTotal = "Vendas"
        ' The period starts on 1 January of the current year.
        DtpInicio.Value = New Date(Date.Today.Year, 1, 1)
    End Sub

    Protected Overrides Function Consulta() As String
        Return "SELECT c.Codigo_Manual AS Codigo, c.Nome_Cliente AS Cliente, c.Limite_Credito AS Limite_Credito,
    ISNULL(v.Documentos, 0) AS Documentos, ISNULL(v.Vendas, 0) AS Vendas, ISNULL(r.Recebido, 0) AS Recebido,
    ISNULL(p.Pendente, 0) AS Pendente, v.Ultima AS Ultima_Venda
FROM CLIENTES c
LEFT JOIN (SELECT Cod_Cliente, COUNT(*) AS Documentos, MAX(DataEmissao) AS Ultima,
        SUM(CASE WHEN Tipo_Doc IN ('11', '34') THEN -1 ELSE 1 END * GrandTotal) AS Vendas
    FROM DOCUMENTO_CB
    WHERE EMITIR = 1 AND InvoiceStatus <> 'A' AND Tipo_Doc IN ('1', '10', '11', '13', '33', '34')
        AND DataEmissao >= @DataInicio AND DataEmissao < DATEADD(DAY, 1, @DataFim)
    GROUP BY Cod_Cliente) v ON v.Cod_Cliente = c.Codigo_Manual
LEFT JOIN (SELECT Cod_Cliente, SUM(Valor_Pagamento) AS Recebido
    FROM PAGAMENTO_AUTO_CLI_CB
    WHERE ISNULL(PaymentStatus, 'N') <> 'A' AND Data_Emissao >= @DataInicio AND Data_Emissao < DATEADD(DAY, 1, @DataFim)
    GROUP BY Cod_Cliente) r ON r.Cod_Cliente = c.Codigo_Manual
LEFT JOIN (SELECT Cod_Cliente, SUM(VPendente) AS Pendente
    FROM DOCUMENTO_CB
    WHERE EMITIR = 1 AND InvoiceStatus <> 'A' AND Liquidado = 0 AND Tipo_Doc IN ('1', '10', '33')
    GROUP BY Cod_Cliente) p ON p.Cod_Cliente = c.Codigo_Manual
WHERE (v.Cod_Cliente IS NOT NULL OR r.Cod_Cliente IS NOT NULL OR p.Cod_Cliente IS NOT NULL)
    AND (@Filtro = '' OR c.Codigo_Manual LIKE '%' + @Filtro + '%' OR c.Nome_Cliente LIKE '%' + @Filtro + '%')
ORDER BY Vendas DESC"
    End Function
End Class
