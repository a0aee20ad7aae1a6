''' <summary>
''' Customer documents with withholding tax in the period (invoices, debit notes and credit notes,
''' these subtracted), one row each, with the total withheld. Sibling of Retencoes_Fornecedores.
''' </summary>
Public Class Retencoes_Clientes
    Inherits ListagemPeriodo

    Public Sub New()
        MyBase.New()
        Me.Text = "Retenções de Clientes"
        Relatorio = "Retencao_Clientes"
        ColunaTotal = "Retencao"
    End Sub

    Protected Overrides Function Consulta() As String
        Return "SELECT d.Codigo, d.DataEmissao AS Data, t.Descricao AS Tipo, d.Cod_Cliente AS Cliente, d.Nome_Cliente AS Nome,
    CASE WHEN d.Tipo_Doc = '11' THEN -1 ELSE 1 END * d.ValorTotal AS Valor,
    CASE WHEN d.Tipo_Doc = '11' THEN -1 ELSE 1 END * d.ValorIva AS Iva,
    CASE WHEN d.Tipo_Doc = '11' THEN -1 ELSE 1 END * d.GrandTotal AS Total,
    d.Percent_Retencao AS Perc_Retencao,
    CASE WHEN d.Tipo_Doc = '11' THEN -1 ELSE 1 END * d.Valor_Retencao AS Retencao
FROM DOCUMENTO_CB d INNER JOIN TIPOS_DOCUMENTOS t ON d.Tipo_Doc = t.Codigo
WHERE d.Percent_Retencao > 0 AND d.EMITIR = 1 AND d.InvoiceStatus <> 'A' AND d.Tipo_Doc IN ('1', '10', '11')
    AND d.DataEmissao >= @DataInicio AND d.DataEmissao < DATEADD(DAY, 1, @DataFim)
    AND (@Filtro = '' OR d.Cod_Cliente LIKE '%' + @Filtro + '%' OR d.Nome_Cliente LIKE '%' + @Filtro + '%')
ORDER BY d.DataEmissao, d.Codigo"
    End Function
End Class
