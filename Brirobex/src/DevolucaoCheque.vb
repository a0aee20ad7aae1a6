Imports System.Data.SqlClient
Imports Brirobex.Model
Imports MessageBox = BrirobexComponents.MessageBox
''' <summary>
''' Return of a cheque or bill: lists the valid receipts paid by cheque or bill and, for the one
''' chosen, voids the receipt with the reason given, so the documents it paid are pending again,
''' as the receipts screen does when a receipt is voided.
''' </summary>
Public Class DevolucaoCheque
    Inherits ListagemPeriodo

    ''' <summary>
    ''' The button is added to the inherited filter panel in the constructor.
    ''' </summary>
    Friend WithEvents BtnDevolver As New Button With {.Text = "Devolver", .Size = New Size(75, 24)}

    Public Sub New()
        MyBase.New()
        Me.Text = "Devolução de Cheque/Letra"
        LblFiltro.Text = "Cliente / Cheque :"
        ' The listed period starts six months back by default.
        DtpInicio.Value = Date.Today.AddMonths(-6)
        PnlFiltros.Controls.Add(BtnDevolver)
    End Sub

    Private Sub DevolucaoCheque_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Users whose level starts with "3" can list the receipts but cannot void them.
        BtnDevolver.Enabled = Principal.User_Level.Text.Substring(0, 1) <> "3"
    End Sub

    Protected Overrides Function Consulta() As String
        ' A NULL PaymentStatus counts as 'N', so only receipts not yet voided ('A') are listed.
        ' The end bound < DATEADD(DAY, 1, @DataFim) takes in the whole last day: DataFim 31/03
        ' includes everything before 01/04 00:00. An empty filter lists every receipt. Otherwise
        ' the text may appear anywhere in the customer code, the name or the cheque number.
        Return "SELECT p.Codigo_Auto AS Id, p.Codigo AS Recibo, p.Data_Emissao AS Data, p.Cod_Cliente AS Cliente, p.Nome_Cliente AS Nome,
    CASE WHEN p.Letras = 1 THEN 'Letra' ELSE 'Cheque' END AS Pagamento, p.Num_Cheque AS Numero, p.Banco,
    p.DataCheque AS Data_Cheque, p.Valor_Pagamento AS Valor
FROM PAGAMENTO_AUTO_CLI_CB p
WHERE ISNULL(p.PaymentStatus, 'N') <> 'A' AND (p.Cheque = 1 OR p.Letras = 1)
    AND p.Data_Emissao >= @DataInicio AND p.Data_Emissao < DATEADD(DAY, 1, @DataFim)
    AND (@Filtro = '' OR p.Cod_Cliente LIKE '%' + @Filtro + '%' OR p.Nome_Cliente LIKE '%' + @Filtro + '%' OR p.Num_Cheque LIKE '%' + @Filtro + '%')
ORDER BY p.Data_Emissao DESC, p.Codigo"
    End Function

    Private Sub BtnDevolver_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDevolver.Click
        If DgvListagem.CurrentRow Is Nothing Then
            MessageBox.Show("Tem de seleccionar o recibo do cheque/letra devolvido!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        Dim recibo As String = DgvListagem.CurrentRow.Cells("Recibo").Value.ToString
        ' InputBox returns an empty string on Cancel, so Cancel or a blank reason stops here,
        ' before any database work.
        Dim motivo As String = InputBox("Motivo da devolução do recibo " & recibo & " :", Application.ProductName, "Cheque devolvido")
        If motivo.Trim.Length = 0 Then Exit Sub

        ' A new context is made for each click. The commit is tried only when Devolve returned
        ' Nothing. Any error, a failed commit included, rolls back, and the context is closed on
        ' every path.
        Dim ctx As New ModelContext(My.Settings.BrirobexConnectionString)
        Dim erro As String = Devolve(ctx, CLng(DgvListagem.CurrentRow.Cells("Id").Value), motivo.Trim)
        If erro Is Nothing AndAlso Not ctx.CommitTransaction() Then erro = "Erro ao submeter transação!"
        If erro IsNot Nothing Then ctx.RollbackTransaction()
        ctx.Close()
        If erro IsNot Nothing Then
            Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - ERRO - " & erro)
            MessageBox.Show(erro, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - DEVOLVIDO - Recibo " & recibo)
        MessageBox.Show("Recibo " & recibo & " anulado por devolução. Os documentos que pagava voltaram a ficar pendentes.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        ' Actualiza reruns the listing. The voided receipt no longer appears because its status is
        ' now 'A'.
        Actualiza()
    End Sub

    Private Shared Function Id(ByVal valor As Long) As Dictionary(Of SqlParameter, Object)
        ' A new one-entry dictionary with @Id as BigInt is built for each query.
        Return New Dictionary(Of SqlParameter, Object) From {{New SqlParameter("@Id", SqlDbType.BigInt), valor}}
    End Function

    ''' <summary>
    ''' Voids the receipt inside a transaction left open for the caller. Returns Nothing when done,
    ''' else the message of what failed or forbids it (a commission paid or an impairment reversed
    ''' on the receipt).
    ''' </summary>
    Private Function Devolve(ByVal ctx As ModelContext, ByVal reciboId As Long, ByVal motivo As String) As String
        If Not ctx.Open() OrElse Not ctx.BeginTransaction() Then Return "Erro ao iniciar transação!"
        Dim ok As Boolean
        ' The total adds the commission payments on the receipt's lines to the impairment rows
        ' that point at the receipt. Any total above zero refuses the return. For example, 1
        ' commission and 0 impairments gives 1, so the receipt is not voided.
        Dim usos As Object = ctx.ExecuteScalar("SELECT (SELECT COUNT(*) FROM CommissionPayBody WHERE PaymentLineID IN (SELECT Codigo_Auto FROM PAGAMENTO_AUTO_CLI_LN WHERE Codigo = @Id)) + (SELECT COUNT(*) FROM ImpairmentBody WHERE RDocID = @Id)", Id(reciboId), ok)
        If Not ok Then Return "Erro ao verificar comissões e imparidades do recibo!"
        If CInt(usos) > 0 Then Return "Já foi paga uma comissão ou registada uma reversão de imparidade sobre este recibo. Não é possível devolver!"

        ' Each line names the paid document (Cod_Recibo) and the amounts paid and discounted. NULL
        ' amounts are read as 0.
        Dim linhas As DataTable = ctx.ExecuteReader("SELECT Cod_Recibo, ISNULL(VPago, 0) AS VPago, ISNULL(VDesconto, 0) AS VDesconto FROM PAGAMENTO_AUTO_CLI_LN WHERE Codigo = @Id", Id(reciboId), ok)
        If Not ok Then Return "Erro ao ler as linhas do recibo!"
        For Each linha As DataRow In linhas.Rows
            Dim documento As New DocumentoCbTable(ctx, Nothing, linha("Cod_Recibo").ToString)
            If Not documento.Refresh() Then Return "Erro ao ler documento pago!"
            documento.CodPagamento = Nothing
            documento.DataPago = Nothing
            documento.PagoPor = Nothing
            ' The pending value grows by the absolute amounts paid and discounted, whatever sign
            ' they were stored with. Pending 0, VPago 100 and VDesconto -5 give 0 + 100 + 5 = 105.
            documento.VPendente = If(documento.VPendente, 0D) + Math.Abs(CDec(linha("VPago"))) + Math.Abs(CDec(linha("VDesconto")))
            documento.Liquidado = False
            ' Only the changed columns are saved. A failure returns at once, and the document
            ' saves already made stay in the open transaction for the caller to roll back.
            If Not documento.Save("CodPagamento", "DataPago", "PagoPor", "VPendente", "Liquidado") Then Return "Erro ao atualizar documento pago!"
        Next

        Dim recibo As New PagamentoAutoCliCbTable(ctx, reciboId)
        If Not recibo.Refresh() Then Return "Erro ao ler o recibo!"
        ' The void is recorded with the date from GetDate, the reason, source "D" and the current
        ' user.
        recibo.PaymentStatus = "A"
        recibo.PaymentStatusDate = recibo.GetDate()
        recibo.PaymentStatusReason = motivo
        recibo.PaymentStatusSource = "D"
        recibo.PaymentStatusSourceID = Principal.lblUser.Text
        If Not recibo.Save("PaymentStatus", "PaymentStatusDate", "PaymentStatusReason", "PaymentStatusSource", "PaymentStatusSourceID") Then Return "Erro ao atualizar estado do recibo!"

        ' The QR code is rebuilt from the updated receipt and stored in the same transaction. An
        ' error message or a failed save aborts the whole return.
        Dim qr As New AtQrCode(Nothing, recibo)
        If qr.ErrorMessage.Length > 0 OrElse Not qr.SaveMessageTextAndBytesToDatabase() Then Return "Erro na Criação de QRCode: " & qr.ErrorMessage
        Return Nothing
    End Function
End Class
