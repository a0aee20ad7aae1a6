Imports Brirobex.Lib
Imports Brirobex.Model
Imports System.Security.Cryptography
Imports BrirobexComponents

Partial Public Class DocumentosController

#Region " Methods "

    ''' <summary>
    ''' Runs every check needed before a document is issued and stops at the first failure, after
    ''' showing its message. Returns 1 when all checks pass and -1 on any failure. It returns 0 when
    ''' the user agrees to convert the document to a normal invoice, or when the built signature
    ''' does not verify. Preview mode skips the outright over-limit rejection, the duplicate-code
    ''' check and the maximum-sequence check.
    ''' </summary>
    Public Function EmitirDocumentoValidation(ByVal documentoCb As DocumentoCbTable, _
                                              ByVal empresa As EmpresaTable, _
                                              ByVal condPagamento As CondPagamentoTable, _
                                              ByVal cliente As ClientesTable, _
                                              ByVal fornecedor As FornecedoresTable, _
                                              ByRef taxaIva As Decimal, _
                                              ByVal documentoLnList As Dictionary(Of String, DocumentoLnTable), _
                                              ByVal documentoWorkCb As DocumentoWorkCbTable, _
                                              ByVal documentoWorkLnList As Dictionary(Of String, DocumentoWorkLnTable), _
                                              ByVal documentoWorkLn2List As Dictionary(Of String, DocumentoWorkLn2Table), _
                                              ByVal documentoWorkLn3List As Dictionary(Of String, DocumentoWorkLn3Table), _
                                              ByVal clientDate As Date, _
                                              ByVal serverDate As Date, _
                                              ByVal lastDataEmissao As Date, _
                                              ByVal code As String, _
                                              ByVal codeNumber As Integer, _
                                              ByVal atcud As String, _
                                              ByVal previewMode As Boolean) As Integer


        ' -1 marks these totals as not computed. They are only filled for the two document types
        ' checked at 364.
        Dim servicoTotal As Decimal = -1
        ' produtoTotal pairs with servicoTotal. Both are read only inside the simplified-invoice
        ' limit block, so for any other document type or company country the -1 start value is
        ' never compared with anything.
        Dim produtoTotal As Decimal = -1

        ' documentToSign and signature are set only at the very end, after every other check has
        ' passed. documentToSign holds either the built string for issuing types or the
        ' placeholder "1" for the rest.
        Dim documentToSign As String = Nothing
        Dim signature As String = Nothing
        ' Assigning Nothing to a TimeSpan gives its default, a zero span. Both differences are
        ' overwritten in the time check before they are read, so this start value never affects a
        ' result.
        Dim serverClientDiff As TimeSpan = Nothing
        Dim lastClientDiff As TimeSpan = Nothing

        '------------------------------------------------
        'CHECK DOCUMENT COUNTRY
        '------------------------------------------------

        If IsNothing(empresa) Then
            ' The company is checked first because its Country drives the limit checks further
            ' down.
            MessageBox.Show("Erro ao carregar empresa!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            ' Each failure in this method shows its own message box and returns -1 at once. The
            ' user sees at most one error per call, and later checks never run on a document that
            ' already failed.
            Return -1
        End If

        ' Country is tested for Nothing before Trim is called on it. The same Nothing-then-blank
        ' ElseIf pair guards most string fields below, because Trim on Nothing would throw instead
        ' of showing a message.
        If IsNothing(empresa.Country) Then
            MessageBox.Show("Erro ao verificar país da empresa!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return -1
        ElseIf empresa.Country.Trim.Length = 0 Then
            MessageBox.Show("Erro ao verificar país da empresa (vazio)!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return -1
        End If

        '------------------------------------------------
        'CHECK HASH CONTROL
        '------------------------------------------------

        If IsNothing(empresa.HashControl) Then
            ' HashControl only has to be a non-blank string. Its content is not compared with
            ' anything in this method.
            MessageBox.Show("Erro ao verificar hash de controlo da empresa!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return -1
        ElseIf empresa.HashControl.Trim.Length = 0 Then
            MessageBox.Show("Erro: o hash de controlo da empresa tem que ser preenchido!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return -1
        End If

        '------------------------------------------------
        'CHECK Document Values Validity
        '------------------------------------------------

        If IsNothing(documentoCb) Then
            ' Every check after this point reads members of documentoCb, so this test must stay
            ' ahead of them. A missing header would otherwise raise an exception rather than show
            ' a message.
            MessageBox.Show("Erro ao ler documento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return -1
        End If

        '--------B)----------------------
        If IsNothing(documentoCb.Codigo) Then
            ' Codigo is the header's own code field and must be non-blank. It is separate from the
            ' code parameter, which is checked near the end.
            MessageBox.Show("Erro ao obter código de documento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return -1
        ElseIf documentoCb.Codigo.Trim = "" Then
            MessageBox.Show("Erro: o código do documento tem que ser preenchido!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return -1
        End If

        '--------C)----------------------
        If IsNothing(documentoCb.Tipo_Doc) Then
            ' Tipo_Doc decides the customer or supplier branch, the simplified-invoice limits for
            ' types 13 and 24, and the ATCUD and signing steps, so a missing type stops here
            ' before any of them runs.
            MessageBox.Show("Erro ao obter tipo de documento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return -1
        End If

        '--------D)----------------------
        If documentoCb.Emitir Then
            ' A document that is already issued cannot be issued again.
            MessageBox.Show("O documento já se encontra emitido!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return -1
        End If

        '--------E)----------------------
        If IsNothing(documentoCb.InvoiceStatus) Then
            ' InvoiceStatus is tested for Nothing on its own, so the message tells a missing
            ' status apart from a wrong one.
            MessageBox.Show("Erro ao obter invoice status do documento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return -1
        ElseIf documentoCb.InvoiceStatus.Trim <> "N" Then
            ' Only documents whose trimmed status is "N" may be issued.
            MessageBox.Show("Erro: o invoice status do documento tem que ser N!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return -1
        End If


        '--------E)----------------------
        If String.IsNullOrWhiteSpace(documentoCb.Serie) Then
            ' IsNullOrWhiteSpace covers both Nothing and blank in one test, so the series needs
            ' one message where other fields use two.
            MessageBox.Show("Erro ao obter série do documento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return -1
        End If


        '--------E)----------------------
        If Not IsNothing(documentoCb.Hash) AndAlso documentoCb.Hash.Trim.Length > 4 Then
            ' A stored hash of four or fewer non-blank characters counts as not yet set. Only a
            ' longer one blocks issuing.
            MessageBox.Show("Erro: o hash do documento já se encontra definido!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return -1
        End If

        '--------F)----------------------
        If IsNothing(documentoCb.SentAT) Then
            ' SentAT is read as a nullable flag. Nothing fails here, and only after that is its
            ' value used as the condition of the ElseIf branch.
            MessageBox.Show("Erro ao obter estado de comunicação do documento à AT!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return -1
        ElseIf documentoCb.SentAT Then
            ' A document already sent to the AT cannot be issued again.
            MessageBox.Show("Erro: o documento já foi comunicado à AT!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return -1

        End If

        '--------F)----------------------
        If Not IsNothing(documentoCb.ATDocCodeID) AndAlso documentoCb.ATDocCodeID <> "VAZIO" Then
            ' Any value other than Nothing or the literal "VAZIO" means an AT code was already
            ' assigned.
            MessageBox.Show("Erro: o código de comunicação da AT para o documento já foi atribuido!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return -1
        End If

        '--------G)----------------------
        If IsNothing(documentoCb.Valor_Base) Then
            ' From here the header checks form one ElseIf chain, so only the first failing field
            ' is reported.
            MessageBox.Show("Erro ao obter valor base do documento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            ' Every branch of this chain returns, so a header that gets through it has non-null,
            ' non-negative Valor_Base, ValorTotal, GrandTotal, Total_Sem_Retencao and ValorIva.
            ' The total comparisons after the line loop rely on this.
            Return -1
        ElseIf documentoCb.Valor_Base < 0 Then
            ' Each header total may be zero, and only a negative value fails. For example,
            ' ValorTotal 0.00 passes and -0.01 fails.
            MessageBox.Show("Erro: o valor base do documento não pode ser inferior a zero!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return -1

            '--------G)----------------------
        ElseIf IsNothing(documentoCb.ValorTotal) Then
            MessageBox.Show("Erro ao obter valor total do documento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return -1
        ElseIf documentoCb.ValorTotal < 0 Then
            MessageBox.Show("Erro: o valor total do documento não pode ser inferior a zero!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return -1

            '--------G)----------------------
        ElseIf IsNothing(documentoCb.GrandTotal) Then
            MessageBox.Show("Erro ao obter grand total do documento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return -1
        ElseIf documentoCb.GrandTotal < 0 Then
            MessageBox.Show("Erro: o valor grand total do documento não pode ser inferior a zero!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return -1

            '--------G)----------------------
        ElseIf IsNothing(documentoCb.Total_Sem_Retencao) Then
            MessageBox.Show("Erro ao obter total sem retencao do documento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return -1
        ElseIf documentoCb.Total_Sem_Retencao < 0 Then
            MessageBox.Show("Erro: o valor total sem retencao do documento não pode ser inferior a zero!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return -1

            '--------G)----------------------
        ElseIf IsNothing(documentoCb.ValorIva) Then
            MessageBox.Show("Erro ao obter valor de IVA do documento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return -1
        ElseIf documentoCb.ValorIva < 0 Then
            MessageBox.Show("Erro: o valor de IVA do documento não pode ser inferior a zero!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return -1

            '--------G)----------------------
        ElseIf (documentoCb.PercentDescontoPP < 0 OrElse documentoCb.PercentDescontoPP > 100) Then
            ' PercentDescontoPP must lie between 0 and 100 inclusive. Both 0 and 100 pass, while
            ' -0.5 and 100.5 fail.
            MessageBox.Show("Erro: a percentagem de desconto PP não está fora de um intervalo válido!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return -1
        ElseIf (documentoCb.ValorDescPP < 0 OrElse (documentoCb.ValorDescPP > documentoCb.ValorTotal)) Then
            ' ValorDescPP may range from 0 up to ValorTotal inclusive. ValorTotal was already
            ' shown to be non-null and non-negative earlier in this chain. With ValorTotal 80, a
            ' discount of 80 passes and 80.01 fails.
            MessageBox.Show("Erro: o valor de desconto PP não pode ser superior ao valor total do documento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return -1
        ElseIf (documentoCb.PercentDescontoGlobal < 0 OrElse documentoCb.PercentDescontoGlobal > 100) Then
            ' The global percentage has the same 0 to 100 range as the PP percentage. It is
            ' checked on its own before the two are added.
            MessageBox.Show("Erro: a percentagem de desconto global não está fora de um intervalo válido!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return -1
        ElseIf ((documentoCb.PercentDescontoPP + documentoCb.PercentDescontoGlobal) > 100) Then
            ' The two header percentages are added, not compounded. For example, 60 and 40 sum to
            ' 100 and pass, while 60 and 50 sum to 110 and fail, even though applying one after
            ' the other would remove only 80 percent.
            MessageBox.Show("Erro: a percentagem de desconto PP somada à percentagem de desconto global é superior a 100%!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return -1


            '--------H)----------------------
        ElseIf IsNothing(documentoCb.Cond_Pagamento) Then
            ' Cond_Pagamento is the header's stored text. The condPagamento object passed in is
            ' checked separately, after the header chain.
            MessageBox.Show("Erro ao obter condições de pagamento do documento para a entidade!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return -1
        ElseIf documentoCb.Cond_Pagamento.Trim = "" Then
            MessageBox.Show("Erro: as condições de pagamento do documento para a entidade tem que ser preenchida!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return -1

            '--------H)----------------------
        ElseIf IsNothing(documentoCb.NIF) Then
            ' The NIF only has to be non-blank. Its format is not checked here.
            MessageBox.Show("Erro ao obter NIF da entidade!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return -1
        ElseIf documentoCb.NIF.Trim = "" Then
            MessageBox.Show("Erro: o NIF da entidade tem que estar preenchido!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return -1

            '--------H)----------------------
        ElseIf IsNothing(documentoCb.Nome_Cliente) Or IsNothing(documentoCb.Nome) Then
            ' Both the client name and the general name field are required. Or evaluates both
            ' IsNothing calls, which is harmless here.
            MessageBox.Show("Erro ao obter nome da entidade!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return -1
        ElseIf documentoCb.Nome_Cliente.Trim = "" Or documentoCb.Nome.Trim = "" Then
            ' Or evaluates both Trim calls. The previous branch has already ruled out Nothing for
            ' both names, so neither call can see Nothing.
            MessageBox.Show("Erro: o nome da entidade tem que estar preenchido!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return -1

            '--------H)----------------------
        ElseIf IsNothing(documentoCb.Morada) Then
            ' Address, locality, postal code, city and country of the entity each follow the same
            ' Nothing-then-blank pair, in that order, so only the first missing one is reported.
            MessageBox.Show("Erro ao obter morada da entidade!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return -1
        ElseIf documentoCb.Morada.Trim = "" Then
            MessageBox.Show("Erro: o morada da entidade tem que estar preenchido!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return -1

            '--------H)----------------------
        ElseIf IsNothing(documentoCb.Localidade) Then
            MessageBox.Show("Erro ao obter localidade da entidade!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return -1
        ElseIf documentoCb.Localidade.Trim = "" Then
            MessageBox.Show("Erro: o localidade da entidade tem que estar preenchido!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return -1

            '--------H)----------------------
        ElseIf IsNothing(documentoCb.Cod_Postal) Then
            MessageBox.Show("Erro ao obter código postal da entidade!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return -1
        ElseIf documentoCb.Cod_Postal.Trim = "" Then
            MessageBox.Show("Erro: o código postal da entidade tem que estar preenchido!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return -1

            '--------H)----------------------
        ElseIf IsNothing(documentoCb.Cidade) Then
            MessageBox.Show("Erro ao obter cidade / concelho da entidade!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return -1
        ElseIf documentoCb.Cidade.Trim = "" Then
            MessageBox.Show("Erro: o concelho / cidade da entidade tem que estar preenchido!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return -1

            '--------H)----------------------
        ElseIf IsNothing(documentoCb.Pais) Then
            MessageBox.Show("Erro ao obter país da entidade!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return -1
        ElseIf documentoCb.Pais.Trim = "" Then
            MessageBox.Show("Erro: o país da entidade tem que estar preenchido!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return -1

            '--------H)----------------------
        ElseIf IsNothing(documentoCb.Hora_Carga) Then
            MessageBox.Show("Erro ao obter hora de carga do documento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return -1
        ElseIf documentoCb.Hora_Carga.Trim = "" Then
            MessageBox.Show("Erro: a hora de carga do documento tem que estar preenchida!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return -1

            '--------H)----------------------
        ElseIf documentoCb.Hora_Carga.IndexOf(":") = -1 Then
            MessageBox.Show("Erro: a hora de carga do documento é inválida (:)!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return -1

        Else
            ' Hora_Carga must be two whole numbers around a single colon. The split is done on the
            ' trimmed value, so a third part such as seconds fails the count check.
            Dim tmp() As String = documentoCb.Hora_Carga.Trim.Split(":"c)

            '--------H)----------------------
            If tmp.Count <> 2 Then
                ' The split is done on the trimmed text. "14:30" gives two parts and passes this
                ' step, while "14:30:00" gives three parts and fails.
                MessageBox.Show("Erro: a hora de carga do documento é inválida (a:b)!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return -1
            Else
                Dim str1 As String = tmp(0)
                ' The hour part must be numeric, must hold no dot or comma, and must equal its own
                ' floor when both are left-padded to two digits. These tests run in that order,
                ' and each message marks the failing side of the colon.
                If Not IsNumeric(str1) Then
                    MessageBox.Show("Erro: a hora de carga do documento é inválida (num:b)!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return -1
                ElseIf (str1.IndexOf(".") <> -1) Or (str1.IndexOf(",") <> -1) Then
                    MessageBox.Show("Erro: a hora de carga do documento é inválida (int:b)!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return -1
                ElseIf (str1.PadLeft(2, "0"c) <> Math.Floor(CDec(str1)).ToString.PadLeft(2, "0"c)) Then
                    MessageBox.Show("Erro: a hora de carga do documento é inválida (dec:b)!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return -1
                End If
                ' The minute part goes through the same three text tests as the hour part, and its
                ' messages mark the right side of the colon.
                Dim str2 As String = tmp(1)
                If Not IsNumeric(str2) Then
                    MessageBox.Show("Erro: a hora de carga do documento é inválida (a:num)!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return -1
                ElseIf (str2.IndexOf(".") <> -1) Or (str2.IndexOf(",") <> -1) Then
                    MessageBox.Show("Erro: a hora de carga do documento é inválida (a:int)!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return -1
                ElseIf (str2.PadLeft(2, "0"c) <> Math.Floor(CDec(str2)).ToString.PadLeft(2, "0"c)) Then
                    MessageBox.Show("Erro: a hora de carga do documento é inválida (a:dec)!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return -1
                End If
                Dim v1 As Integer = CInt(str1)
                ' The range check catches negative values that pass the format checks, such as
                ' "-1".
                If (v1 < 0 Or v1 > 23) Then
                    MessageBox.Show("Erro: a hora de carga do documento é inválida ([0,23]:b)!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return -1
                End If
                ' Minutes must be 0 to 59 inclusive, checked after the hour has passed 0 to 23. So
                ' "23:59" passes, "24:00" fails on the hour and "7:60" fails on the minute.
                Dim v2 As Integer = CInt(str2)
                If (v2 < 0 Or v2 > 59) Then
                    MessageBox.Show("Erro: a hora de carga do documento é inválida (a:[0,59])!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return -1
                End If
            End If

            '--------H)----------------------
        End If


        ' A document with no lines is rejected here.
        If IsNothing(documentoCb.N_Linhas) Then
            ' N_Linhas is the header's own line count. It is checked here for presence and for
            ' being at least 1, and later compared with the number of loaded lines.
            MessageBox.Show("Erro ao obter número de linhas do documento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return -1
        ElseIf documentoCb.N_Linhas < 1 Then
            MessageBox.Show("Erro: o número de linhas do documento tem que maior que zero!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return -1

        End If


        'G) se existir condicoes de pagament
        'E) SE EXISTIR ENTIDADE

        If IsNothing(condPagamento) Then
            ' condPagamento is the payment-condition object supplied by the caller. Nothing means
            ' it could not be read, a Nothing EntityId is reported as a condition that does not
            ' exist, and Prazo1 must also be present.
            MessageBox.Show("Erro ao obter condições de pagamento do documento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return -1
        ElseIf IsNothing(condPagamento.EntityId) Then
            MessageBox.Show("Erro: condições de pagamento do documento não existentes!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return -1
        ElseIf IsNothing(condPagamento.Prazo1) Then
            MessageBox.Show("Erro: prazo de condições de pagamento do documento desconhecido!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return -1
        ElseIf DocumentoCbTable.TipoDocumentosCliente.Contains(documentoCb.Tipo_Doc) Then
            If IsNothing(cliente) Then
                MessageBox.Show("Erro ao obter entidade!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return -1
            ElseIf IsNothing(cliente.EntityId) Then
                MessageBox.Show("Erro: entidade não existente!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return -1
            End If
        ElseIf DocumentoCbTable.TipoDocumentosFornecedor.Contains(documentoCb.Tipo_Doc) Then
            If IsNothing(fornecedor) Then
                MessageBox.Show("Erro ao obter entidade!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return -1
            ElseIf IsNothing(fornecedor.EntityId) Then
                MessageBox.Show("Erro: entidade não existente!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return -1
            End If
        Else
            ' A type in neither set fails here, so every document that goes on belongs to at least
            ' one of the two sets.
            MessageBox.Show("Erro ao obter entidade para o tipo de documento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return -1

            'END CLIENTE / FORNECEDOR
        End If

        ' For these two document types, when the company Country is "PT", the services and
        ' products totals are held to the limits named in the message at 380.
        If (documentoCb.Tipo_Doc = 13 OrElse documentoCb.Tipo_Doc = 24) AndAlso empresa.Country = "PT" Then

            ' A negative result from either price getter is taken as a calculation error.
            servicoTotal = documentoCb.GetServicosPrice()
            ' The services total is fetched first. If it fails, the products total is never
            ' requested.
            If servicoTotal < 0 Then
                MessageBox.Show("Erro ao calcular preço dos serviços!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return -1
            End If
            produtoTotal = documentoCb.GetProdutosPrice()
            If produtoTotal < 0 Then
                MessageBox.Show("Erro ao calcular preço dos produtos!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return -1

            ElseIf ((servicoTotal > 100 Or produtoTotal > 1000) Or (documentoCb.Total_Sem_Retencao >= 1000)) AndAlso (Not previewMode And StrComp(empresa.Country, "PT", CompareMethod.Text) = 0) Then
                MessageBox.Show("Erro: as Facturas Simplificadas têm um limite máximo de 100€ para serviços e 1000€ para produtos!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return -1

            ElseIf ((servicoTotal > 100 Or produtoTotal > 1000) Or (documentoCb.Total_Sem_Retencao >= 1000)) AndAlso StrComp(empresa.Country, "PT", CompareMethod.Text) = 0 Then
                If MessageBox.Show("Tenha em atenção que as Facturas Simplificadas têm um limite máximo de 100€ para serviços e 1000€ para produtos!" & vbLf & vbCr & "Deseja transformar o documento em Factura Normal?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.Yes Then
                    ' 0 hands the user's Yes back to the caller. The line, time, code and
                    ' signature checks below are not run in that case.
                    Return 0
                Else
                    Return -1
                End If
            End If

        End If

        '------------------------------------------------
        'Check Total Lines
        '------------------------------------------------

        '--------G)----------------------
        If IsNothing(documentoLnList) Then
            ' documentoLnList is tested here even though EmitirDocumentoLoad already fails on
            ' Nothing, because this method takes its inputs as plain arguments from its caller.
            MessageBox.Show("Erro ao ler corpo do documento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return -1

        ElseIf documentoCb.N_Linhas <> documentoLnList.Count Then
            MessageBox.Show("Erro: o número de linhas indicado para o documento é diferente do número de linhas real!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return -1
        End If

        '------------------------------------------------
        'Check Linhas
        '------------------------------------------------

        Dim totalPrecoTotal As Decimal = 0
        Dim totalPrecoIva As Decimal = 0

        ' Each line first gets presence and range checks, then VAT type and exemption checks, then
        ' is added to the sums, and then has its discounts checked. Any failure returns at once,
        ' so the sums are compared only when every line passed.
        For Each documentoLn As DocumentoLnTable In documentoLnList.Values

            '--------H)----------------------
            If IsNothing(documentoLn.Codigo) Then
                ' Codigo and Linha must both be at least 1, so 0 fails as well as Nothing.
                MessageBox.Show("Erro ao obter código de linha do documento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return -1
            ElseIf documentoLn.Codigo < 1 Then
                MessageBox.Show("Erro: o código de linha do documento tem que ser superior a zero!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return -1

                '--------H)----------------------
            ElseIf IsNothing(documentoLn.Linha) Then
                MessageBox.Show("Erro ao obter número de linha do documento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return -1
            ElseIf documentoLn.Linha < 1 Then
                MessageBox.Show("Erro: o número de linha do documento tem que ser superior a zero!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return -1

                '--------H)----------------------
            ElseIf IsNothing(documentoLn.TpProd) Then
                ' TpProd, Cod_Prod, Descricao and MdCalc only have to be non-blank. Their values
                ' are not matched against any list here.
                MessageBox.Show("Erro ao obter tipo de produto da linha do documento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return -1
            ElseIf documentoLn.TpProd.Trim = "" Then
                MessageBox.Show("Erro: o tipo de produto da linha do documento tem que ser preenchido!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return -1

                '--------H)----------------------
            ElseIf IsNothing(documentoLn.Cod_Prod) Then
                MessageBox.Show("Erro ao obter código de produto da linha do documento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return -1
            ElseIf documentoLn.Cod_Prod.Trim = "" Then
                MessageBox.Show("Erro: o código de produto da linha do documento tem que ser preenchido!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return -1

                '--------H)----------------------
            ElseIf IsNothing(documentoLn.Descricao) Then
                MessageBox.Show("Erro ao obter descrição de produto da linha do documento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return -1
            ElseIf documentoLn.Descricao.Trim = "" Then
                MessageBox.Show("Erro: a descrição de produto da linha do documento tem que ser preenchido!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return -1

                '--------H)----------------------
            ElseIf IsNothing(documentoLn.Quantidade) Then
                MessageBox.Show("Erro ao obter quantidade de linha do documento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return -1
            ElseIf documentoLn.Quantidade <= 0 Then
                ' Quantity must be strictly positive, while prices and totals may be zero.
                MessageBox.Show("Erro: a quantidade de linha do documento tem que ser superior a zero!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return -1

                '--------H)----------------------
            ElseIf IsNothing(documentoLn.MdCalc) Then
                MessageBox.Show("Erro ao obter modo de cálculo de produto da linha do documento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return -1
            ElseIf documentoLn.MdCalc.Trim = "" Then
                MessageBox.Show("Erro: o modo de cálculo de produto da linha do documento tem que ser preenchido!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return -1

                '--------H)----------------------
            ElseIf IsNothing(documentoLn.Preco_Unit) Then
                MessageBox.Show("Erro ao obter preço unitário de linha do documento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return -1
            ElseIf documentoLn.Preco_Unit < 0 Then
                MessageBox.Show("Erro: o preço unitário de linha do documento não pode ser inferior a zero!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return -1

                '--------H)----------------------
            ElseIf IsNothing(documentoLn.PrecoBase) Then
                MessageBox.Show("Erro ao obter preço base de linha do documento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return -1
            ElseIf documentoLn.PrecoBase < 0 Then
                MessageBox.Show("Erro: o preço base de linha do documento não pode ser inferior a zero!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return -1

                '--------H)----------------------
            ElseIf IsNothing(documentoLn.Preco_Total) Then
                MessageBox.Show("Erro ao obter preço total de linha do documento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return -1
            ElseIf documentoLn.Preco_Total < 0 Then
                MessageBox.Show("Erro: o preço total de linha do documento não pode ser inferior a zero!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return -1

                '--------H)----------------------
            ElseIf IsNothing(documentoLn.Taxa_Iva) Then
                MessageBox.Show("Erro ao obter taxa de IVA de linha do documento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return -1
            ElseIf documentoLn.Taxa_Iva < 0 Then
                MessageBox.Show("Erro: a taxa de IVA de linha do documento tem que ser superior a zero!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return -1

                '--------H)----------------------
            ElseIf IsNothing(documentoLn.Valor_Iva) Then
                MessageBox.Show("Erro ao obter valor de IVA de linha do do documento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return -1
            ElseIf documentoLn.Valor_Iva < 0 Then
                MessageBox.Show("Erro: o valor de IVA de linha do documento não pode ser inferior a zero!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return -1

                '--------H)----------------------
            ElseIf IsNothing(documentoLn.TaxCode) Or IsNothing(documentoLn.TaxCountryRegion) Then
                ' TaxCode and TaxCountryRegion must both be non-null on every line, whatever the
                ' country. Or evaluates both tests, which is harmless here. The Portugal-only VAT
                ' type checks run only after this.
                MessageBox.Show("Erro ao obter tipo de IVA de documento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return -1
            Else
                ' The VAT type checks only run when the customer country equals "Portugal". Any
                ' other value skips them. The company country at 364 is compared with the code
                ' "PT" instead.
                If (documentoCb.Pais = "Portugal") Then
                    ' errorText starts empty, so any non-empty value after the call can only have
                    ' come from GetTipoIva3.
                    Dim errorText As String = String.Empty
                    ' GetTipoIva3 reports problems through errorText. A non-empty errorText
                    ' rejects the document even if a type was returned.
                    Dim tipoIva As TiposIvaTable = documentoLn.GetTipoIva3(errorText)
                    If errorText.Length > 0 Then
                        MessageBox.Show(errorText, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Return -1
                    ElseIf IsNothing(tipoIva) Then
                        MessageBox.Show("Erro ao obter Tipo de IVA de linha do documento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Return -1
                    ElseIf IsNothing(tipoIva.EntityId) Then
                        ' A returned VAT type with no EntityId is treated as not found.
                        MessageBox.Show("Erro ao obter tipo de IVA de documento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Return -1
                    End If
                    ' The line's stored tax code and region must both match the looked-up VAT
                    ' type.
                    If Not documentoLn.TaxCode.Equals(tipoIva.Tipo) Then
                        ' EmitirDocumentoLoad copies Tipo and TaxCountryRegion from the same
                        ' GetTipoIva3 lookup into the line and saves them. After a successful
                        ' load, these two comparisons fail only if the lookup now returns a
                        ' different type.
                        MessageBox.Show("Document VAT Type Different From TipoIva Type", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Return -1
                    ElseIf Not documentoLn.TaxCountryRegion.Equals(tipoIva.TaxCountryRegion) Then
                        MessageBox.Show("Document VAT Type Region Different From TipoIva Type Region", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Return -1
                    ElseIf DocumentoCbTable.TipoDocumentosCliente.Contains(documentoCb.Tipo_Doc) Then
                        ' The active-state test applies only to customer document types. Supplier
                        ' documents accept any VAT type that matches the line.
                        If IsNothing(tipoIva.Activo) Then
                            MessageBox.Show("Erro: Erro ao obter Estado de Tipo de IVA!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            Return -1
                        ElseIf Not tipoIva.Activo AndAlso tipoIva.Taxa <> 0 Then
                            MessageBox.Show("Erro: Estado de Tipo de IVA inválido!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            Return -1
                        End If
                    End If
                End If

                '--------H)----------------------
            End If
            ' Both exemption fields must be non-null on every line, even on taxed lines where they
            ' may be blank.
            If IsNothing(documentoLn.RIsencao) Then
                MessageBox.Show("Erro ao obter regime de isenção de linha do do documento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return -1
            End If
            If IsNothing(documentoLn.RIsencaoCode) Then
                MessageBox.Show("Erro ao obter código de regime de isenção de linha do do documento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return -1
            End If
            ' A line with a positive total but a zero rate or zero VAT value must carry both an
            ' exemption reason and a code. Lines with a zero total need neither filled.
            If documentoLn.Preco_Total > 0 AndAlso (documentoLn.Taxa_Iva = 0 OrElse documentoLn.Valor_Iva = 0) Then

                ' A line totalling 50.00 at rate 0 needs both fields filled, while a line
                ' totalling 0 at rate 0 needs neither. The reason text is checked before the code.
                If documentoLn.RIsencao.Trim = "" Then
                    MessageBox.Show("Erro: o regime de isenção da linha do documento tem que ser preenchido!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return -1
                ElseIf documentoLn.RIsencaoCode.Trim = "" Or documentoLn.RIsencaoCode.Trim = "M17" Then
                    MessageBox.Show("Erro: o código de regime de isenção da linha do documento tem que ser preenchido!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return -1
                End If
            End If

            ' Every line, taxed or not, needs GetIsencaoIva to return an object. Nothing rejects
            ' the whole document.
            Dim isencao As IsencoesIvaTable = documentoLn.GetIsencaoIva()
            If IsNothing(isencao) Then
                MessageBox.Show("Erro ao ler regime de isenção de IVA de linha de documento (" & documentoCb.EntityId2 & "#" & documentoLn.Linha & ")!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return -1
            End If

            ' The code "M17" skips the existence, active and date checks, but the exemption object
            ' must still have been returned above.
            If documentoLn.RIsencaoCode <> "M17" Then
                ' For any other code the exemption record must exist, be active, and be in force
                ' at serverDate, which is the server clock and not the local one.
                If IsNothing(isencao.EntityId) Then
                    MessageBox.Show("Erro ao ler regime de isenção de IVA de linha de documento (não encontrado) (" & documentoCb.EntityId2 & "#" & documentoLn.Linha & ")!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return -1
                ElseIf Not isencao.IsActive Then
                    MessageBox.Show("Erro ao utilizar regime de isenção de IVA de linha de documento (Inativo) (" & documentoCb.EntityId2 & "#" & documentoLn.Linha & ")!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return -1
                ElseIf DateDiff(DateInterval.Hour, isencao.BeginDate, serverDate) <= 0 Then
                    MessageBox.Show("Erro ao utilizar regime de isenção de IVA de linha de documento (ainda não se encontra em vigor) (" & documentoCb.EntityId2 & "#" & documentoLn.Linha & ")!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return -1
                ElseIf DateDiff(DateInterval.Hour, isencao.ExpirationDate, serverDate) >= 0 Then
                    MessageBox.Show("Erro ao utilizar regime de isenção de IVA de linha de documento (Expirado) (" & documentoCb.EntityId2 & "#" & documentoLn.Linha & ")!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return -1
                End If
            End If

            '--------H)----------------------
            totalPrecoTotal = totalPrecoTotal + documentoLn.Preco_Total
            ' Line VAT is recomputed from the rate and the line total instead of being taken from
            ' the line's Valor_Iva. Taxa_Iva is a percentage: a line of 10.00 at 23 adds 2.30.
            totalPrecoIva = totalPrecoIva + (documentoLn.Taxa_Iva / 100 * documentoLn.Preco_Total)


            ' Fixed line discounts may not exceed the gross line value, Preco_Unit times
            ' Quantidade.
            If documentoLn.Descontos < 0 OrElse (documentoLn.Descontos > (documentoLn.Preco_Unit * documentoLn.Quantidade)) Then
                ' For example, Preco_Unit 5 and Quantidade 3 give a gross value of 15, so
                ' Descontos may range from 0 to 15 and 15.01 fails.
                MessageBox.Show("Erro: os descontos de linha não podem ser inferiores a zero ou superiores ao valor total!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return -1
            End If

            ' Each of the three line percentages must lie between 0 and 100 inclusive before their
            ' sum is checked.
            If documentoLn.Desconto_1 < 0 OrElse documentoLn.Desconto_1 > 100 Then
                MessageBox.Show("Erro: o desconto de linha #1 não pode ser superior ao valor total!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return -1
            End If
            If documentoLn.Desconto_2 < 0 OrElse documentoLn.Desconto_2 > 100 Then
                MessageBox.Show("Erro: o desconto de linha #2 não pode ser superior ao valor total!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return -1
            End If
            If documentoLn.Desconto_3 < 0 OrElse documentoLn.Desconto_3 > 100 Then
                MessageBox.Show("Erro: o desconto de linha #3 não pode ser superior ao valor total!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return -1
            End If
            ' The three line percentages are checked by plain sum. Example: 50, 30 and 25 sum to
            ' 105 and are rejected.
            If ((documentoLn.Desconto_1 + documentoLn.Desconto_2 + documentoLn.Desconto_3) > 100) Then
                MessageBox.Show("Erro: a soma dos desconto de linha #1, #2 e #3 não pode ser superior ao valor total!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return -1
            End If
        Next

        ' The sums are rounded to 3 decimals here and to 2 in each comparison. Each header total
        ' may differ from the lines by up to 0.01 either way. Example: lines summing to 100.004
        ' round to 100.00, so a ValorTotal of 100.01 passes and 100.02 fails.
        totalPrecoTotal = Math.Round(totalPrecoTotal, 3, MidpointRounding.AwayFromZero)
        totalPrecoIva = Math.Round(totalPrecoIva, 3, MidpointRounding.AwayFromZero)

        ' Nothing was already ruled out for these header totals in the chain above, so .Value
        ' reads a set value.
        If Math.Abs(documentoCb.ValorTotal.Value - Math.Round(totalPrecoTotal, 2, MidpointRounding.AwayFromZero)) > 0.01 Then
            MessageBox.Show("Erro: o total do documento (ValorTotal) não coincide com o total das linhas (PrecoTotal)!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return -1
        ElseIf Math.Abs(documentoCb.ValorIva.Value - Math.Round(totalPrecoIva, 2, MidpointRounding.AwayFromZero)) > 0.01 Then
            MessageBox.Show("Erro: o total de IVA do documento (ValorIva) não coincide com o total de IVA das linhas (ValorIva)!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return -1
        ElseIf Math.Abs(documentoCb.Total_Sem_Retencao.Value - Math.Round(totalPrecoTotal + totalPrecoIva, 2, MidpointRounding.AwayFromZero)) > 0.01 Then
            MessageBox.Show("Erro: o total do documento (Total_Sem_Retencao) não coincide com o total das linhas (PrecoTotal + ValorIva)!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return -1
        End If

        '------------------------------------------------
        'Check Trabalhos
        '------------------------------------------------

        If IsNothing(documentoWorkCb) Then
            ' Only the presence of the work header and the work-line collections is checked. Their
            ' contents are not examined in this method.
            MessageBox.Show("Erro ao obter cabeçalho de trabalhos!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return -1
        ElseIf IsNothing(documentoWorkLnList) Then
            MessageBox.Show("Erro ao ler trabalhos do documento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return -1
        ElseIf IsNothing(documentoLnList) Then
            MessageBox.Show("Erro ao ler trabalhos (VD) do documento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return -1
        ElseIf IsNothing(documentoLnList) Then
            MessageBox.Show("Erro ao ler trabalhos (VT) do documento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return -1
        End If

        '------------------------------------------------
        'Time Check
        '------------------------------------------------
        If IsNothing(clientDate) Then
            MessageBox.Show("Erro ao obter data do cliente!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return -1
        ElseIf IsNothing(serverDate) Then
            MessageBox.Show("Erro ao obter data do servidor!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return -1
        ElseIf IsNothing(lastDataEmissao) Then
            MessageBox.Show("Erro ao obter data do último documento do servidor!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return -1
        Else

            ' The client and server clocks must agree within 2 minutes either way. TotalMinutes
            ' keeps fractions, so a gap of 2 minutes and 1 second fails.
            serverClientDiff = serverDate - clientDate
            If (Math.Abs(serverClientDiff.TotalMinutes) > 2) Then
                MessageBox.Show("Erro: a data do servidor e do posto não estão sincronizadas!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return -1
            End If

            ' The last issue date may equal serverDate but may not be later.
            lastClientDiff = lastDataEmissao - serverDate
            If lastClientDiff.TotalSeconds > 0 Then
                MessageBox.Show("Erro: a data do último documento no servidor é superior à data atual!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return -1
            End If
        End If

        '------------------------------------------------
        'Check Outros
        '------------------------------------------------

        If code Is Nothing Then
            ' code must be non-blank and codeNumber at least 1. The minimum-sequence check runs in
            ' both modes, unlike the checks in the next branch.
            MessageBox.Show("Erro ao obter código definitivo para emissão do documento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return -1
        ElseIf code.Trim.Length = 0 Then
            MessageBox.Show("Erro: o código definitivo para emissão do documento tem que ser preenchido!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return -1
        ElseIf codeNumber < 1 Then
            MessageBox.Show("Erro: o código numérico definitivo para emissão do documento tem que ser superior a zero!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return -1
        ElseIf Not documentoCb.CheckCodeNumberSequenceMin(code) Then
            MessageBox.Show("Erro: o código definitivo para emissão do documento não passou na validação da sequencia (Min)!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return -1
        Else
            ' Outside preview the code must not already exist and must pass the maximum-sequence
            ' check. EmitirDocumentoLoad asks for a definitive code only when previewMode is
            ' False, which is the case where these two checks apply.
            If Not previewMode Then
                If documentoCb.CheckIfCodeExists(code) Then
                    MessageBox.Show("Erro: o código definitivo para emissão do documento já existe!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return -1
                ElseIf Not documentoCb.CheckCodeNumberSequenceMax(code) Then
                    MessageBox.Show("Erro: o código definitivo para emissão do documento não passou na validação da sequencia (Max)!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return -1
                End If
            End If

            ' And binds tighter than Or. The ATCUD checks therefore apply to issuing document
            ' types when both the local and the server years are after 2022, or in any year once
            ' an atcud is supplied.
            If DocumentoCbTable.TipoDocumentosEmissao.Contains(documentoCb.Tipo_Doc) AndAlso (Now.Year > 2022 And serverDate.Year > 2022 Or Not String.IsNullOrWhiteSpace(atcud)) Then
                ' atcud can be Nothing here when the branch was entered through the year condition
                ' alone, so Nothing is reported before any string method is called on it.
                If IsNothing(atcud) Then
                    MessageBox.Show("A série de documento para emissão do documento não contém um código AT!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return -1
                ElseIf (atcud.Trim.Length < 10 Or atcud.Trim.Length > 46) Then
                    MessageBox.Show("A série de documento para emissão do documento não contém um código AT válido!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return -1
                ElseIf (atcud.IndexOf("-") < 8) Then
                    MessageBox.Show("A série de documento para emissão do documento não contém um código AT válido (-)!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return -1

                Else
                    ' The ATCUD must hold exactly one hyphen, and the part after it must parse as
                    ' an Integer equal to codeNumber. Example: "ABCDEFGH-15" passes only for
                    ' codeNumber 15, and "ABCDEFGH-015" passes as well. "ABCDEFGH-15.0" is numeric
                    ' but fails TryParse.
                    Dim tmp() As String = atcud.Split("-"c)
                    ' A second hyphen anywhere gives three parts and fails.
                    If (tmp.Length <> 2) Then
                        MessageBox.Show("A série de documento para emissão do documento não contém um código AT válido (-2)!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Return -1
                    End If
                    Dim xVal As Object = tmp(1)
                    If (Not IsNumeric(xVal)) Then
                        MessageBox.Show("A série de documento para emissão do documento não contém um código AT válido (não numérico)!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Return -1
                    End If
                    Dim numVal As Integer = 0
                    ' Or evaluates both sides. When TryParse fails, numVal is set to 0, and since
                    ' codeNumber was already required to be at least 1, the equality test fails
                    ' too, so both causes give the same message.
                    If (Not Integer.TryParse(CStr(xVal), numVal)) Or Not codeNumber.Equals(numVal) Then
                        MessageBox.Show("A série de documento para emissão do documento não contém um código AT válido (atcudNumber)!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Return -1
                    End If
                End If
            End If

            ' The value read from signature is taken after BuildDocumentHash2 has received it, and
            ' a Nothing or short value fails the tests that follow.
            signature = String.Empty

            ' Only issuing document types are signed and verified. The same set also decides
            ' whether the ATCUD checks above run.
            If DocumentoCbTable.TipoDocumentosEmissao.Contains(documentoCb.Tipo_Doc) Then

                ' BuildDocumentHash2 is called with serverDate and codeNumber, the same values the
                ' time and code checks above accepted, and with False as its third argument.
                documentToSign = documentoCb.BuildDocumentHash2(serverDate, codeNumber, False, signature)
                If IsNothing(documentToSign) Or IsNothing(signature) Then
                    MessageBox.Show("Erro ao obter hash para emissão do documento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return -1
                ElseIf (documentToSign.Trim.Length <> 172 Or signature.Trim.Length < 40) Then
                    MessageBox.Show("Erro: o hash para emissão do documento não é válido!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return -1
                Else

                    ' A failed verification returns 0, the same value as the Yes answer at 381.
                    ' The return value alone does not tell the two apart.
                    If Not documentoCb.VerifyHash(documentToSign, signature) Then
                        MessageBox.Show("Erro: a assinatura do documento não é válida!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Return 0
                    End If

                End If
            Else
                ' Document types outside TipoDocumentosEmissao are not signed, and signature stays
                ' empty.
                documentToSign = "1"
            End If

        End If


        ' 1 is reached only after every check has passed, including signature verification for
        ' issuing types. For other types the placeholder documentToSign goes through no check.
        Return 1
    End Function


#End Region

End Class
