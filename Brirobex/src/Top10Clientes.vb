''' <summary>The ten customers with the highest net sales (credit notes subtracted) in the period.</summary>
Public Class Top10Clientes
    Inherits ListagemPeriodo

    Public Sub New()
        MyBase.New()
        Me.Text = "Top 10 Clientes"
        Relatorio = "Top10Clientes"
        ColunaTotal = "Valor"
        LblFiltro.Visible = False
        TxtFiltro.Visible = False
    End Sub

    Protected Overrides Function Consulta() As String
        ' Rows of types 11 and 34 enter the sum negated, so 500 in invoices and 100 in those types
        ' give a Valor of 400. DATEADD makes @DataFim inclusive by taking everything before the
        ' following midnight.
        Return "SELECT TOP 10 d.Cod_Cliente AS Codigo, MAX(d.Nome_Cliente) AS Cliente, COUNT(*) AS Documentos,
    SUM(CASE WHEN d.Tipo_Doc IN ('11', '34') THEN -1 ELSE 1 END * d.ValorTotal) AS Valor
FROM DOCUMENTO_CB d
WHERE d.EMITIR = 1 AND d.InvoiceStatus <> 'A' AND d.Tipo_Doc IN ('1', '10', '11', '13', '33', '34')
    AND d.DataEmissao >= @DataInicio AND d.DataEmissao < DATEADD(DAY, 1, @DataFim)
GROUP BY d.Cod_Cliente
ORDER BY Valor DESC"
    End Function
End Class
