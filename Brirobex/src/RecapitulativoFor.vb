''' <summary>
''' Recapitulative statement of suppliers: per tax number, the year's purchases (credit notes
''' subtracted) whose total with VAT is above the amount given in the filter box.
''' </summary>
Public Class RecapitulativoFor
    Inherits ListagemPeriodo

    Public Sub New()
        MyBase.New()
        Me.Text = "Mapa Recapitulativo de Fornecedores"
        Relatorio = "RecapitulativoFor"
        ColunaTotal = "Total"
        LblFiltro.Text = "Montante superior a :"
        TxtFiltro.Text = "25000"
        FiltroNumerico = True
        DtpInicio.Value = New Date(Date.Today.Year - 1, 1, 1)
        DtpFim.Value = New Date(Date.Today.Year - 1, 12, 31)
    End Sub

    Protected Overrides Function Consulta() As String
        Return "SELECT f.NIF, MAX(f.Nome) AS Fornecedor,
    SUM(CASE WHEN d.Tipo_Doc = '18' THEN -1 ELSE 1 END * d.ValorTotal) AS Valor,
    SUM(CASE WHEN d.Tipo_Doc = '18' THEN -1 ELSE 1 END * d.ValorIva) AS Iva,
    SUM(CASE WHEN d.Tipo_Doc = '18' THEN -1 ELSE 1 END * d.GrandTotal) AS Total
FROM DOCUMENTO_CB d INNER JOIN FORNECEDORES f ON f.Codigo_Manual = d.Cod_Cliente
WHERE d.InvoiceStatus <> 'A' AND d.Tipo_Doc IN ('14', '17', '18')
    AND ISNULL(d.DataDocFor, d.DataEmissao) >= @DataInicio AND ISNULL(d.DataDocFor, d.DataEmissao) < DATEADD(DAY, 1, @DataFim)
GROUP BY f.NIF
HAVING SUM(CASE WHEN d.Tipo_Doc = '18' THEN -1 ELSE 1 END * d.GrandTotal) > CONVERT(DECIMAL(18, 2), @Filtro)
ORDER BY f.NIF"
    End Function
End Class
