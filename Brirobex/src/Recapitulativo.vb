''' <summary>
''' Recapitulative statement of customers: per tax number, the year's net sales (credit notes
''' subtracted) whose total with VAT is above the amount given in the filter box (25 000 by default).
''' </summary>
Public Class Recapitulativo
    Inherits ListagemPeriodo

    Public Sub New()
        MyBase.New()
        Me.Text = "Mapa Recapitulativo de Clientes"
        Relatorio = "Recapitulativo"
        ColunaTotal = "Total"
        LblFiltro.Text = "Montante superior a :"
        TxtFiltro.Text = "25000"
        FiltroNumerico = True
        DtpInicio.Value = New Date(Date.Today.Year - 1, 1, 1)
        DtpFim.Value = New Date(Date.Today.Year - 1, 12, 31)
    End Sub

    Protected Overrides Function Consulta() As String
        Return "SELECT c.NIF, MAX(c.Nome_Cliente) AS Cliente,
    SUM(CASE WHEN d.Tipo_Doc IN ('11', '34') THEN -1 ELSE 1 END * d.ValorTotal) AS Valor,
    SUM(CASE WHEN d.Tipo_Doc IN ('11', '34') THEN -1 ELSE 1 END * d.ValorIva) AS Iva,
    SUM(CASE WHEN d.Tipo_Doc IN ('11', '34') THEN -1 ELSE 1 END * d.GrandTotal) AS Total
FROM DOCUMENTO_CB d INNER JOIN CLIENTES c ON c.Codigo_Manual = d.Cod_Cliente
WHERE d.EMITIR = 1 AND d.InvoiceStatus <> 'A' AND d.Tipo_Doc IN ('1', '10', '11', '13', '33', '34')
    AND d.DataEmissao >= @DataInicio AND d.DataEmissao < DATEADD(DAY, 1, @DataFim)
GROUP BY c.NIF
HAVING SUM(CASE WHEN d.Tipo_Doc IN ('11', '34') THEN -1 ELSE 1 END * d.GrandTotal) > CONVERT(DECIMAL(18, 2), @Filtro)
ORDER BY c.NIF"
    End Function
End Class
