Imports System.Data.SqlClient
Imports Brirobex.Model

Partial Public Class Tree_Export_Doc

    ''' <summary>
    ''' Creates, inside the export transaction, the header of the new document of type
    ''' TpDocDestino from the header of CodDocSelec: same entity, addresses, terms, notes and series, a new
    ''' number, issue date now, not issued and with zero totals (Inicia_Exportacao computes them from
    ''' the lines). Returns the new Codigo_Auto and leaves its code in _novoDocumento and in
    ''' _dataExported; 0 or less on failure.
    ''' </summary>
    Private Function Exporta_Documento_CB(ByVal CodDocSelec As String, ByVal TpDocDestino As Integer) As Integer
        Dim numero As Integer = 0
        ' The returned code becomes the new document's Codigo, and numero is read after the call
        ' as its INTNUMERO. An empty code stops the export before anything is written.
        Dim codigo As String = DocumentoCbTable.GetTempNextCode2(_modelContext, TpDocDestino, True, numero)
        If String.IsNullOrEmpty(codigo) Then
            BrirobexComponents.MessageBox.Show("Erro ao obter código do novo documento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return -1
        End If

        ' The same list is used as the INSERT column list and as the SELECT list over the source
        ' row, so each column copies into itself. Both sides stay aligned only while this single
        ' constant feeds both.
        Const copiados As String = "Cod_Cliente, Nome_Cliente, Nome, Morada, Localidade, Cod_Postal, Cidade, Pais, NIF, Vendedor, DESC_VENDEDOR, Requisicao, " &
            "Observacoes, ObservInternas, Cod_Obra, Cond_Pagamento, Moeda, MoedaSec, Cambio, Percent_Retencao, Desconto_PP, PercentDescontoPP, DescontosGlobais, " &
            "PercentDescontoGlobal, Data_Pedido, Data_Entrega, Viatura, Local_Carga, Local_Descarga, Data_Carga, Hora_Carga, Mesmo_Destino, AddressTo_Name, " &
            "AddressTo_Detail, AddressTo_City, AddressTo_PostalCode, AddressTo_Country, RIsencao, CodDocFor, DataDocFor, SEPA, TipoDespesa, Serie"
        Dim campoCodigo As String = GetCodeFieldByDocumentType(TpDocDestino)
        Dim campoExport As String = GetExportFieldByDocumentType(TpDocDestino)
        ' The code field and export field are added only when the destination type has a code
        ' field. The code field gets the new code and the export field gets 1. An empty
        ' campoCodigo adds nothing to either side.
        Dim extraCampos As String = If(campoCodigo.Length > 0, ", " & campoCodigo & ", " & campoExport, "")
        Dim extraValores As String = If(campoCodigo.Length > 0, ", @Codigo, 1", "")
        ' The INSERT reads from the source row matched by @Origem. The second statement returns
        ' the identity of the new row in the same batch. CBarras is the new code wrapped as '*O-'
        ' + code + '*'.
        Dim sql As String = "INSERT INTO DOCUMENTO_CB (Codigo, INTNUMERO, Tipo_Doc, DataEmissao, Emitir, InvoiceStatus, Pronto, Executing, OPrinted, Liquidado, InEdit, " &
            "CONTENCIOSO, CBarras, Criado, Modificado, Valor_Base, Descontos, ValorTotal, ValorIva, GrandTotal, Total_Sem_Retencao, Valor_Retencao, VPendente, " &
            copiados & extraCampos & ") SELECT @Codigo, @Numero, @Tipo, GETDATE(), 0, 'N', 0, 0, 0, 0, 0, 0, '*O-' + @Codigo + '*', @Criado, @Criado, " &
            "0, 0, 0, 0, 0, 0, 0, 0, " & copiados & extraValores & " FROM DOCUMENTO_CB WHERE Codigo = @Origem; SELECT CAST(SCOPE_IDENTITY() AS BIGINT)"

        ' The stamp is used for both Criado and Modificado. The hour is not padded, so 09:05 is
        ' written as 9:05.
        Dim criado As String = My.Forms.Principal.lblUser.Text & " : " & Now.ToString("dd/MM/yyyy") & " - " & Now.Hour & ":" & Now.ToString("mm")
        Dim parametros As New Dictionary(Of SqlParameter, Object) From {
            {New SqlParameter("@Codigo", SqlDbType.VarChar, 20), codigo}, {New SqlParameter("@Numero", SqlDbType.Int), numero},
            {New SqlParameter("@Tipo", SqlDbType.Int), TpDocDestino}, {New SqlParameter("@Criado", SqlDbType.VarChar, 100), criado},
            {New SqlParameter("@Origem", SqlDbType.VarChar, 20), CodDocSelec}}
        Dim sucesso As Boolean = False
        Dim id As Object = _modelContext.ExecuteScalar(sql, parametros, sucesso)
        If Not sucesso OrElse IsNothing(id) Then
            ' Only a query failure is logged. A Nothing result shows the message without logging.
            If Not sucesso Then _modelContext.LogException(_modelContext.LastException)
            BrirobexComponents.MessageBox.Show("Erro ao criar cabeçalho do documento de destino!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return -1
        End If

        ' Inicia_Exportacao reads these fields after the return. _novoDocumento feeds the export
        ' record and origin updates, and _codDocAuto feeds the totals and barcode updates.
        _novoDocumento = codigo
        _dataExported.Add(codigo)
        _newCodINT = CStr(numero)
        ' The counter holds the next number, so numero 41 stores "42".
        _contadorDocumento = CStr(numero + 1)
        _codDocAuto = CStr(id)
        Return CInt(id)
    End Function

End Class
