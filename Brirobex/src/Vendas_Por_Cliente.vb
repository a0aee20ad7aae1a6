''' <summary>Net sales of each customer in the period (credit notes subtracted), by code or name.</summary>
Public Class Vendas_Por_Cliente
    Inherits ListagemPeriodo

    Public Sub New()
        MyBase.New()
        Me.Text = "Vendas por Cliente"
        Relatorio = "Vendas_Por_Cliente"
        ColunaTotal = "Total"
    End Sub

    Protected Overrides Function Consulta() As String
        ' Types 11 and 34 are multiplied by -1, so each customer's sums are net. An invoice of 100
        ' and a credit note of 30 give 70, while Documentos still counts 2. Cancelled documents
        ' (status 'A') and rows with EMITIR other than 1 are skipped. The end bound is midnight
        ' after @DataFim, so the whole last day counts. An empty @Filtro matches everyone.
        Return "SELECT d.Cod_Cliente AS Codigo, MAX(d.Nome_Cliente) AS Cliente, COUNT(*) AS Documentos,
    SUM(CASE WHEN d.Tipo_Doc IN ('11', '34') THEN -1 ELSE 1 END * d.ValorTotal) AS Valor,
    SUM(CASE WHEN d.Tipo_Doc IN ('11', '34') THEN -1 ELSE 1 END * d.ValorIva) AS Iva,
    SUM(CASE WHEN d.Tipo_Doc IN ('11', '34') THEN -1 ELSE 1 END * d.GrandTotal) AS Total
FROM DOCUMENTO_CB d
WHERE d.EMITIR = 1 AND d.InvoiceStatus <> 'A' AND d.Tipo_Doc IN ('1', '10', '11', '13', '33', '34')
    AND d.DataEmissao >= @DataInicio AND d.DataEmissao < DATEADD(DAY, 1, @DataFim)
    AND (@Filtro = '' OR d.Cod_Cliente LIKE '%' + @Filtro + '%' OR d.Nome_Cliente LIKE '%' + @Filtro + '%')
GROUP BY d.Cod_Cliente
ORDER BY d.Cod_Cliente"
    End Function
End Class
