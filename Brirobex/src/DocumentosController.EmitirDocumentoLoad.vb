' Gathers everything needed to issue one stored document and hands it back through ByRef
' parameters. It loads the company, then the document header, and from the header its payment
' condition, its client or supplier, its work header, its line dictionaries, the server date and
' the last issue date. It then asks the header for the next issue code and number and builds the
' atcud value from that number. Finally it walks the lines to find the highest VAT rate and writes
' each line's tax region and code back to storage. Every failure shows a warning and returns False
' at once.
Imports Brirobex.Model
Imports MessageBox = BrirobexComponents.MessageBox

Partial Public Class DocumentosController

#Region "EMITIR DOCUMENTO"


    ''' <summary>
    ''' Outputs are filled in the order of the steps, so after a False return the later ByRef
    ''' parameters keep whatever the caller passed in. Only one of cliente and fornecedor is
    ''' assigned, chosen by the document type, so the caller must check the result before reading
    ''' any output.
    ''' </summary>
    Public Function EmitirDocumentoLoad(ByVal documentoCbId As Int64, ByRef documentoCB As DocumentoCbTable, ByRef empresa As EmpresaTable, ByRef condPagamento As CondPagamentoTable, ByRef cliente As ClientesTable, ByRef fornecedor As FornecedoresTable, ByRef taxaIva As Decimal, ByRef documentoLnList As Dictionary(Of String, DocumentoLnTable), ByRef documentoWorkCb As DocumentoWorkCbTable, ByRef documentoWorkLnList As Dictionary(Of String, DocumentoWorkLnTable), ByRef documentoWorkLn2List As Dictionary(Of String, DocumentoWorkLn2Table), ByRef documentoWorkLn3List As Dictionary(Of String, DocumentoWorkLn3Table), ByRef clientDate As DateTime, ByRef serverDate As DateTime, ByRef lastDataEmissao As DateTime, ByRef code As String, ByRef codeNumber As Integer, ByRef atcud As String, ByVal previewMode As Boolean) As Boolean
        'load empresa
        empresa = LoadEmpresa()
        If IsNothing(empresa) Then
            MessageBox.Show("Erro ao ler empresa!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If

        'load doc
        documentoCB = New DocumentoCbTable(Me._modelContext, documentoCbId, Nothing)
        ' Every later step reads from documentoCB, so a failed refresh stops here before any
        ' lookup runs.
        If Not documentoCB.Refresh() Then
            MessageBox.Show("Erro ao ler documento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If

        condPagamento = documentoCB.GetCondPagamento()
        If IsNothing(condPagamento) Then
            MessageBox.Show("Erro ao obter condições de pagamento do documento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If

        ' The document type picks the entity. A type found in neither list is rejected rather than
        ' loaded without an entity.
        If DocumentoCbTable.TipoDocumentosCliente.Contains(documentoCB.Tipo_Doc.Value) Then
            cliente = documentoCB.GetCliente()
            If IsNothing(cliente) Then
                MessageBox.Show("Erro ao obter entidade!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If
        ElseIf DocumentoCbTable.TipoDocumentosFornecedor.Contains(documentoCB.Tipo_Doc.Value) Then
            fornecedor = documentoCB.GetFornecedor()
            If IsNothing(fornecedor) Then
                MessageBox.Show("Erro ao obter entidade!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If
        Else
            MessageBox.Show("Erro ao obter entidade para o tipo de documento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If

        documentoWorkCb = documentoCB.GetDocumentoWorkCb()
        If IsNothing(documentoWorkCb) Then
            MessageBox.Show("Erro ao obter cabeçalho de trabalhos!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If

        documentoLnList = documentoCB.GetLines()
        If IsNothing(documentoLnList) Then
            MessageBox.Show("Erro ao ler corpo do documento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If

        documentoWorkLnList = documentoCB.GetWorkLines()
        If IsNothing(documentoWorkLnList) Then
            MessageBox.Show("Erro ao ler trabalhos do documento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If

        documentoWorkLn2List = documentoCB.GetWorkLines2()
        If IsNothing(documentoWorkLn2List) Then
            MessageBox.Show("Erro ao ler trabalhos (VD) do documento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If

        documentoWorkLn3List = documentoCB.GetWorkLines3()
        If IsNothing(documentoWorkLn3List) Then
            MessageBox.Show("Erro ao ler trabalhos (VT) do documento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If

        ' clientDate comes from the local clock, while serverDate comes from documentoCB. Both are
        ' returned separately.
        clientDate = Date.Now
        Dim serverDateValue As DateTime? = documentoCB.GetDate()
        If Not serverDateValue.HasValue Then
            MessageBox.Show("Erro ao obter data do servidor!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If
        serverDate = serverDateValue.Value

        Dim lastDataEmissaoValue As DateTime? = documentoCB.GetLastDataEmissao()
        If Not lastDataEmissaoValue.HasValue Then
            MessageBox.Show("Erro ao obter data do último documento do servidor!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If
        lastDataEmissao = lastDataEmissaoValue.Value

        'if previewMode= false ==> definitivoMode = true
        code = documentoCB.GetEmissaoNextCode2(Not previewMode, codeNumber)
        If IsNothing(code) Then
            MessageBox.Show("Erro ao obter código definitivo para emissão do documento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If

        ' This depends on codeNumber from the call above, so it must stay after it.
        atcud = documentoCB.BuildATCUD(codeNumber)

        'default values
        taxaIva = 0

        ' taxaIva starts at 0 and ends as the highest line rate. For example, lines at 6, 13 and
        ' 23 give 23. With no lines, the loop is skipped, taxaIva stays 0 and the method still
        ' returns True.
        For Each documentoLn As DocumentoLnTable In documentoLnList.Values
            If IsNothing(documentoLn.Taxa_Iva) Then
                MessageBox.Show("Erro ao obter taxa de IVA de linha do documento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If

            ' Taxa_Iva is known to have a value here because of the check above, so the comparison
            ' works on real numbers.
            If documentoLn.Taxa_Iva > taxaIva Then
                taxaIva = documentoLn.Taxa_Iva.Value
            End If

            Dim outMessage As String = String.Empty
            Dim tipoIva As TiposIvaTable = documentoLn.GetTipoIva3(outMessage)
            ' GetTipoIva3 reports its own errors through outMessage. That check runs before the
            ' Nothing check, so its specific message is shown first.
            If outMessage.Length > 0 Then
                MessageBox.Show(outMessage, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If
            If IsNothing(tipoIva) Then
                MessageBox.Show("Erro ao obter Tipo de IVA de linha do documento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If

            ' The line's tax region and code are taken from its VAT type. Only these two columns
            ' are saved, and this happens for each line whether or not previewMode is set.
            documentoLn.TaxCountryRegion = tipoIva.TaxCountryRegion
            documentoLn.TaxCode = tipoIva.Tipo
            If Not documentoLn.Save("TaxCountryRegion", "TaxCode") Then
                MessageBox.Show("Erro ao obter TaxCountryRegion / TaxCode de IVA de linha do documento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If
        Next

        ' The method reaches here only after every line has a rate and a VAT type and was saved.
        Return True
    End Function

#End Region

End Class
