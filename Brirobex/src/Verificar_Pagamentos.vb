''' <summary>
''' The receipts (customer documents) and payments (supplier documents) that settle a document,
''' fully or in part, with the state of each receipt ("A" = cancelled).
''' </summary>
Public Class Verificar_Pagamentos
    Inherits ListaConsulta

    Public Sub New(ByVal codDoc As String)
        MyBase.New()
        Me.Text = "Pagamentos do Documento " & codDoc
        Me.StartPosition = FormStartPosition.CenterParent
        Parametros("@Codigo") = codDoc
        Consulta = "SELECT cb.Codigo AS Recibo, cb.Data_Emissao AS Data, ln.Valor_Recibo, ln.VDesconto, ln.VPago, ln.VPendente, ISNULL(cb.PaymentStatus, 'N') AS Estado " &
            "FROM PAGAMENTO_AUTO_CLI_LN ln INNER JOIN PAGAMENTO_AUTO_CLI_CB cb ON ln.Codigo = cb.Codigo_Auto WHERE ln.Cod_Recibo = @Codigo " &
            "UNION ALL SELECT cb.Codigo, cb.Data_Emissao, ln.Valor_Recibo, ln.VDesconto, ln.VPago, ln.VPendente, ISNULL(cb.PaymentStatus, 'N') " &
            "FROM PAGAMENTO_AUTO_FORN_LN ln INNER JOIN PAGAMENTO_AUTO_FORN_CB cb ON ln.Codigo = cb.Codigo_Auto WHERE ln.Cod_Recibo = @Codigo " &
            "ORDER BY Data"
        Cabecalhos = New String() {"Valor_Recibo:Valor Documento", "VDesconto:Desconto", "VPago:Valor Pago", "VPendente:Valor Pendente"}
    End Sub

End Class
