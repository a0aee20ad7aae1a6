''' <summary>
''' Quantity and value bought of each product in the period, from the lines of supplier invoices,
''' debit notes and credit notes (subtracted), dated by the supplier document date.
''' </summary>
Public Class ComprasArtigos
    Inherits ListagemPeriodo

    Public Sub New()
        MyBase.New()
        Me.Text = "Resumo de Compras Artigos"
        Relatorio = "ComprasArtigos"
        ColunaTotal = "Valor"
        LblFiltro.Text = "Artigo :"
    End Sub

    Protected Overrides Function Consulta() As String
        Return "SELECT l.Cod_Prod AS Artigo, MAX(l.Descricao) AS Descricao,
    SUM(CASE WHEN d.Tipo_Doc = '18' THEN -1 ELSE 1 END * l.Quantidade) AS Quantidade,
    SUM(CASE WHEN d.Tipo_Doc = '18' THEN -1 ELSE 1 END * l.Preco_Total) AS Valor
FROM DOCUMENTO_LN l INNER JOIN DOCUMENTO_CB d ON l.Codigo = d.Codigo_Auto
WHERE d.InvoiceStatus <> 'A' AND d.Tipo_Doc IN ('14', '17', '18')
    AND ISNULL(d.DataDocFor, d.DataEmissao) >= @DataInicio AND ISNULL(d.DataDocFor, d.DataEmissao) < DATEADD(DAY, 1, @DataFim)
    AND (@Filtro = '' OR l.Cod_Prod LIKE '%' + @Filtro + '%' OR l.Descricao LIKE '%' + @Filtro + '%')
GROUP BY l.Cod_Prod
ORDER BY l.Cod_Prod"
    End Function
End Class
