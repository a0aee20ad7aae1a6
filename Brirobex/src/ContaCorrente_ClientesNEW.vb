''' <summary>
''' Current account statement of one customer (by code): the documents and receipts of the period
''' with the running balance, which carries the balance of everything before the start date.
''' </summary>
Public Class ContaCorrente_ClientesNEW
    Inherits ListagemPeriodo

    Public Sub New()
        MyBase.New()
        Me.Text = "Conta Corrente de Clientes"
        Relatorio = "ContaCorrente_Clientes"
        LblFiltro.Text = "Cliente (código) :"
        FiltroObrigatorio = True
        DtpInicio.Value = New Date(Date.Today.Year, 1, 1)
    End Sub

    ''' <summary>The balance at the end date: the running balance of the last row.</summary>
    Protected Overrides Function Total(ByVal dt As DataTable) As String
        If dt.Rows.Count = 0 Then Return String.Empty
        Return "Saldo : " & FormatNumber(dt.Rows(dt.Rows.Count - 1)("Saldo"), 2) & " €"
    End Function

    Protected Overrides Function Consulta() As String
        Return "SELECT s.Data, s.Documento, s.Tipo, s.Debito, s.Credito, s.Saldo
FROM (SELECT m.Data, m.Documento, m.Tipo, m.Debito, m.Credito,
        SUM(m.Debito - m.Credito) OVER (ORDER BY m.Data, m.Documento ROWS UNBOUNDED PRECEDING) AS Saldo
    FROM (SELECT d.DataEmissao AS Data, d.Codigo AS Documento, t.Descricao AS Tipo,
            CASE WHEN d.Tipo_Doc IN ('11', '34') THEN 0 ELSE d.GrandTotal END AS Debito,
            CASE WHEN d.Tipo_Doc IN ('11', '34') THEN d.GrandTotal ELSE 0 END AS Credito
        FROM DOCUMENTO_CB d INNER JOIN TIPOS_DOCUMENTOS t ON d.Tipo_Doc = t.Codigo
        WHERE d.EMITIR = 1 AND d.InvoiceStatus <> 'A' AND d.Tipo_Doc IN ('1', '10', '11', '33', '34')
            AND d.Cod_Cliente = @Filtro AND d.DataEmissao < DATEADD(DAY, 1, @DataFim)
        UNION ALL
        SELECT Data_Emissao, Codigo, 'Recibo', 0, Valor_Pagamento
        FROM PAGAMENTO_AUTO_CLI_CB
        WHERE ISNULL(PaymentStatus, 'N') <> 'A' AND Cod_Cliente = @Filtro AND Data_Emissao < DATEADD(DAY, 1, @DataFim)) m) s
WHERE s.Data >= @DataInicio
ORDER BY s.Data, s.Documento"
    End Function
End Class
