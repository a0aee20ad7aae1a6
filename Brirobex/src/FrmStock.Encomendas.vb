' Turns open stock requisition lines into supplier purchase orders from the stock grid's context
' menu. The handler first checks the selected header row. It then gathers every active, unarchived
' type "R" stock body line and groups them by product, with a suggested order quantity and the
' first supplier's price, and passes them to FrmStockAsk so the user can choose suppliers and
' quantities. For each supplier the user returns, it saves one document header and then one line
' per product, archives the stock body lines each product covered, and asks DocumentosController
' to issue the document. Every record uses the form's _modelContext, and any failed read or save
' stops the whole run with a message; records saved before that point are kept.
Imports Brirobex.Model
Imports BrirobexComponents

Partial Public Class FrmStock
    Inherits System.Windows.Forms.Form

#Region "Encomendas"
    ''' <summary>
    ''' Runs in four phases: silent checks on the selected grid row, building the product and
    ''' supplier lookups, the FrmStockAsk dialog, and then document creation for each supplier. The
    ''' early checks exit without any message, so a wrong selection just does nothing.
    ''' </summary>
    Private Sub CmsiNPS_Click(sender As Object, e As EventArgs) Handles CmsiNPS.Click
        Dim id As String = String.Empty
        Dim docType As String = String.Empty
        Dim productID As String = String.Empty
        Dim productCode As String = String.Empty
        Dim productDescription As String = String.Empty
        Dim quantity As String = String.Empty
        Dim stockBodyIsArchived As String = String.Empty

        ' Requires a non-empty grid with exactly one selected row and an active row; all later
        ' cell reads use ActiveRow.RowIndex.
        If SgcStockHeader.PrimaryGrid.Rows.Count = 0 OrElse SgcStockHeader.PrimaryGrid.SelectedRowCount <> 1 OrElse
            IsNothing(SgcStockHeader.PrimaryGrid.ActiveRow) Then Exit Sub

        id = SgcStockHeader.PrimaryGrid.GetCell(SgcStockHeader.PrimaryGrid.ActiveRow.RowIndex, 0).Value

        ' Only the text before the first "." and then before the first "," is tested, so "1234.00"
        ' and "1234,5" both reduce to "1234".
        If IsNothing(id) OrElse id.Trim.Length = 0 OrElse Not IsNumeric(id.Trim.Split(".")(0).Split(",")(0)) Then _
            Exit Sub
        ' CDec then Convert.ToInt64 on the reduced text, e.g. " 1234.00 " gives 1234.
        Dim idCode As Int64 = Convert.ToInt64(CDec(id.Trim.Split(".")(0).Split(",")(0)))

        docType = SgcStockHeader.PrimaryGrid.GetCell(SgcStockHeader.PrimaryGrid.ActiveRow.RowIndex, 3).Value

        ' Column 3 must be exactly "R" after trimming; any other document type ends the handler
        ' silently.
        If IsNothing(docType) OrElse docType.Trim.Length = 0 OrElse docType.Trim <> "R" Then _
            Exit Sub

        stockBodyIsArchived = SgcStockHeader.PrimaryGrid.GetCell(SgcStockHeader.PrimaryGrid.ActiveRow.RowIndex, 28).Value
        ' Column 28 must be "N" and column 27 a positive number; otherwise nothing happens.
        If IsNothing(stockBodyIsArchived) OrElse stockBodyIsArchived.Trim.Length = 0 OrElse stockBodyIsArchived.Trim <> "N" Then
            Exit Sub
        Else
            productID = SgcStockHeader.PrimaryGrid.GetCell(SgcStockHeader.PrimaryGrid.ActiveRow.RowIndex, 27).Value
            ' A blank, non-numeric, "0" or negative value in column 27 ends the handler silently.
            If IsNothing(productID) OrElse productID.Trim.Length = 0 OrElse Not IsNumeric(productID.Trim) _
                OrElse CDec(productID) <= 0 Then Exit Sub
        End If

        ' Reads StockBodyTable through the form's shared _modelContext, which is also used for
        ' every record written below.
        Dim StockEntry = New EntityContext(Of StockBodyTable)(_modelContext, New StockBodyTable(_modelContext))

        ' None of these filters refers to the selected header row, so the list covers every open
        ' type "R" stock line, not only the lines of the selected header.
        Dim filters = New Dictionary(Of String, Object)
        filters.Add("IsActive", True)
        filters.Add("IsDeleted", False)
        filters.Add("IsArchived", False)
        filters.Add("Type", "R")

        ' Ascending ID order means the first line seen for a product creates its productList
        ' entry, and the IDs in index 12 are collected in ascending order.
        Dim order As New Dictionary(Of String, String) From
        {
            {"ID", "ASC"}
        }

        Dim stockList = StockEntry.List(filters, order)
        ' Keyed by ProductID; each value is a 13-element array built below: IDs and description,
        ' stock levels, requested quantity, suggested quantity, default supplier and price,
        ' suggested total, and the list of covered stock body IDs.
        Dim productList As New Dictionary(Of Long, Object())
        ' Keyed by ProductID, then by the supplier's position (0, 1, 2, ...) in the product's
        ' supplier list; position 0 supplies the default supplier and price.
        Dim suppliersList As New Dictionary(Of Long, Dictionary(Of Short, Object()))
        For Each stockEle As StockBodyTable In stockList.Values
            Dim product = stockEle.GetProduct
            ' A missing product or supplier aborts everything before the dialog opens, so nothing
            ' has been written yet.
            If IsNothing(product) Then
                MessageBox.Show("Erro ao obter produto!",
                                Application.ProductName,
                                MessageBoxButtons.OK,
                                MessageBoxIcon.Exclamation)
                Exit Sub
            End If

            Dim supplier = stockEle.GetSupplier
            If IsNothing(supplier) Then
                MessageBox.Show("Erro ao obter fornecedor!",
                                Application.ProductName,
                                MessageBoxButtons.OK,
                                MessageBoxIcon.Exclamation)
                Exit Sub
            End If

            ' Suppliers are fetched only the first time a product is seen; later lines for the
            ' same product reuse the cached entry.
            If Not suppliersList.ContainsKey(stockEle.ProductID) Then
                Dim prodFornecedores = product.GetProdutosFornecedores
                ' A product with no suppliers gets a message but no suppliersList key, so the
                ' message repeats for each further line of that product and the product never
                ' reaches productList.
                If prodFornecedores.Count = 0 Then
                    MessageBox.Show("O produto " & product.EntityId2 & " não tem fornecedores associados!",
                                    Application.ProductName,
                                    MessageBoxButtons.OK,
                                    MessageBoxIcon.Exclamation)
                Else
                    suppliersList.Add(stockEle.ProductID, New Dictionary(Of Short, Object()))
                    Dim prodLn As Integer = 0
                    For Each prodEle In prodFornecedores.Values

                        ' Array layout: 0 ProductID, 1 product code, 2 supplier auto code, 3
                        ' supplier code, 4 supplier name, 5 supplier reference, 6 email, 7 price.
                        ' The email comes from the current stock line's supplier, so every entry
                        ' for the product carries that one address.
                        suppliersList(stockEle.ProductID).Add(
                            prodLn,
                            {
                                stockEle.ProductID, prodEle.CodProduto, prodEle.CodFornAuto, prodEle.CodFornecedor, prodEle.NomeFornecedor,
                                prodEle.Ref_Forn, supplier.Email, prodEle.PrecoValor
                            }
                        )

                        prodLn += 1
                    Next
                End If
            End If

            If suppliersList.ContainsKey(stockEle.ProductID) Then
                If Not productList.ContainsKey(stockEle.ProductID) Then
                    ' Index 8 is the suggested order quantity, (requested + minimum) - available -
                    ' on order. Index 11 is that quantity times the first supplier's price,
                    ' rounded to 3 places. Example: 5 requested, minimum 10, available 8, on order
                    ' 2 gives 5 + 10 - 8 - 2 = 5; at price 1.25 the total is 6.250.
                    productList.Add(stockEle.ProductID,
                                    {
                                        stockEle.ProductID, stockEle.ProductCode, product.Descricao, product.Existen_Min, product.Existencias,
                                        product.Existen_Dispon, product.Existen_Encom, stockEle.Quantity,
                                        (stockEle.Quantity + product.Existen_Min) - product.Existen_Dispon - product.Existen_Encom,
                                        suppliersList(stockEle.ProductID)(0)(2), suppliersList(stockEle.ProductID)(0)(7),
                                        Math.Round((((stockEle.Quantity + product.Existen_Min) - product.Existen_Dispon - product.Existen_Encom) *
                                                    suppliersList(stockEle.ProductID)(0)(7)), 3, MidpointRounding.AwayFromZero),
                                        New List(Of Long)({stockEle.ID})
                                    }
                                    )
                Else
                    ' Later lines for the same product add only their quantity to indexes 7 and 8;
                    ' the stock levels are not counted again. Continuing the example, a second
                    ' line of 3 makes index 8 equal 8 and index 11 equal 8 × 1.25 = 10.000.
                    productList(stockEle.ProductID)(7) += stockEle.Quantity
                    productList(stockEle.ProductID)(8) += stockEle.Quantity
                    productList(stockEle.ProductID)(11) =
                        Math.Round((productList(stockEle.ProductID)(8) * suppliersList(stockEle.ProductID)(0)(7)),
                                   3, MidpointRounding.AwayFromZero)
                    ' Index 12 collects the stock body IDs that the chosen order will archive.
                    CType(productList(stockEle.ProductID)(12), List(Of Long)).Add(stockEle.ID)
                End If
            End If
        Next

        ' Outer key is used as the supplier ID for FornecedoresTable. Each inner dictionary
        ' describes one product line, read by the keys quantity, total, price, productID,
        ' productCode, productDescription, supplierProductReference and stockBodyIDs.
        Dim products As Dictionary(Of Long, Dictionary(Of Short, Dictionary(Of String, Object))) = Nothing
        Dim frm As New FrmStockAsk(Me, productList, suppliersList)
        ' Cancel exits silently. OK reads ProductAsk. Any other result leaves products as Nothing
        ' and leads to the error message below.
        Dim res As DialogResult = frm.ShowDialog(Me)

        If res = Windows.Forms.DialogResult.Cancel Then
            frm.Dispose()
            Exit Sub
        End If
        If res = Windows.Forms.DialogResult.OK Then
            products = frm.ProductAsk
        End If
        ' ProductAsk is read before Dispose, so the selection survives the form being released.
        frm.Dispose()

        If IsNothing(products) Then
            MessageBox.Show("Erro ao obter dados para encomendas!",
                            Application.ProductName,
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        If products.Count = 0 Then
            MessageBox.Show("Não foram selecionados artigos para encomendar!",
                            Application.ProductName,
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        ' The server date is read once, so all orders created in this run share the same request,
        ' delivery, issue and loading dates. Criado and Modificado use the local clock instead.
        Dim dtServer As Date? = New StockBodyTable(_modelContext).GetDate
        If Not dtServer.HasValue Then
            MessageBox.Show("Erro ao obter data do servidor!",
                            Application.ProductName,
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        ' HasValue was checked just above, so the nullable converts to a real value here.
        Dim d1 As DateTime = dtServer

        ' One purchase document is made per supplier key. Any Exit Sub inside this loop leaves
        ' documents already saved and issued for earlier suppliers in place.
        For Each FornEle In products
            Dim _Supplier As New FornecedoresTable(_modelContext, FornEle.Key)
            If Not _Supplier.Refresh Then
                MessageBox.Show("Erro ao ler fornecedor!",
                                Application.ProductName,
                                MessageBoxButtons.OK,
                                MessageBoxIcon.Exclamation)
                Exit Sub
            End If

            ' VAT type, payment condition and VAT exemption must all exist, even though the
            ' exemption mention is only used on lines when the VAT rate is 0.
            Dim vatTipe As TiposIvaTable = _Supplier.GetRegimeIVA
            If IsNothing(vatTipe) Then
                MessageBox.Show("Erro ao ler tipo de IVA!",
                                Application.ProductName,
                                MessageBoxButtons.OK,
                                MessageBoxIcon.Exclamation)
                Exit Sub
            End If

            Dim payCond As CondPagamentoTable = _Supplier.GetCondPagamento
            If IsNothing(payCond) Then
                MessageBox.Show("Erro ao ler condição de pagamento!",
                                Application.ProductName,
                                MessageBoxButtons.OK,
                                MessageBoxIcon.Exclamation)
                Exit Sub
            End If

            Dim vatExemp As IsencoesIvaTable = _Supplier.GetIsencaoIVA
            If IsNothing(vatExemp) Then
                MessageBox.Show("Erro ao ler isenção de IVA!",
                                Application.ProductName,
                                MessageBoxButtons.OK,
                                MessageBoxIcon.Exclamation)
                Exit Sub
            End If

            ' Totals are summed unrounded and rounded once after the loop, so per-line rounding
            ' differences do not accumulate.
            Dim grandQty As Decimal = 0, grandTot As Decimal = 0, grandIva As Decimal = 0, grandWeight As Decimal = 0
            For Each prodEle As Object In FornEle.Value.Values
                grandQty += prodEle("quantity")
                grandTot += prodEle("total")
                ' Example: totals of 10.00 and 6.25 at a 23% rate give 16.25 × 0.23 = 3.7375 of
                ' VAT.
                grandIva += prodEle("total") * (vatTipe.Taxa / 100)

                ' The product is read here only for its weight. A failure at this point stops the
                ' run before any record is saved for this supplier.
                Dim _Produto As New ProdutosTable(_modelContext, prodEle("productID"))
                If Not _Produto.Refresh Then
                    MessageBox.Show("Erro ao ler produto!",
                            Application.ProductName,
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Exclamation)
                    Exit Sub
                End If

                'Peso Total
                grandWeight += If(IsNothing(_Produto.Peso), 0, _Produto.Peso) * prodEle("quantity")
            Next
            ' AwayFromZero rounding to 3 places turns the 3.7375 VAT example into 3.738.
            grandQty = Math.Round(grandQty, 3, MidpointRounding.AwayFromZero)
            grandTot = Math.Round(grandTot, 3, MidpointRounding.AwayFromZero)
            grandIva = Math.Round(grandIva, 3, MidpointRounding.AwayFromZero)
            grandWeight = Math.Round(grandWeight, 3, MidpointRounding.AwayFromZero)

            ' Init runs before any field is set, and Tipo_Doc is set before the next code is
            ' requested.
            Dim _Document = New DocumentoCbTable(_modelContext)
            _Document.Init()
            _Document.Tipo_Doc = 23

            Dim numero As Integer = Nothing
            ' numero is passed in and later stored in intNumero. A Nothing code stops the run
            ' before the header is saved.
            Dim Code = _Document.GetEmissaoNextCode2(True, numero)
            If Code Is Nothing Then
                MessageBox.Show("Erro ao obter código do documento!",
                            Application.ProductName,
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Exclamation)
                Exit Sub
            End If

            _Document.Codigo = Code

            _Document.Cod_Cliente = _Supplier.EntityId2
            ' The year, month and day are rebuilt from the server date, which drops the time part,
            ' so these dates fall at midnight.
            _Document.Data_Pedido = New Date(d1.Year, d1.Month, d1.Day)
            _Document.Data_Entrega = New Date(d1.Year, d1.Month, d1.Day)
            _Document.Requisicao = Nothing

            _Document.Area_Total = 0
            ' Equals the number of products chosen for this supplier, which matches the lines
            ' written below unless a failure stops the run partway.
            _Document.N_Linhas = FornEle.Value.Count

            _Document.Total_PC = grandQty
            ' Text pattern "user : dd/MM/yyyy - HH:mm" from the local clock, with each part
            ' left-padded with "0" to two digits.
            _Document.Modificado = Principal.lblUser.Text & " : " & Date.Now.Date.Day.ToString.PadLeft(2, "0") & "/" &
                           Date.Now.Date.Month.ToString.PadLeft(2, "0") & "/" &
                           Date.Now.Date.Year.ToString & " - " & Date.Now.Hour.ToString.PadLeft(2, "0") & ":" &
                           Date.Now.Minute.ToString.PadLeft(2, "0")

            _Document.Observacoes = Nothing
            _Document.Nome_Cliente = _Supplier.Nome

            ' The barcode wraps the document code as "*O-<code>*".
            _Document.CBarras = "*O-" & Code & "*"
            _Document.Peso_Total = grandWeight
            _Document.OPrinted = False

            _Document.Valor_Base = grandTot
            _Document.Descontos = 0

            _Document.CstTransp = 0

            _Document.ValorTotal = grandTot
            _Document.ValorIva = grandIva
            _Document.AgrvEnergetico = 0
            ' No retention amount is computed (Valor_Retencao is 0), so GrandTotal, VPendente and
            ' Total_Sem_Retencao all equal net plus VAT.
            _Document.GrandTotal = grandTot + grandIva

            _Document.Desconto_PP = False
            _Document.PercentDescontoPP = 0
            _Document.ValorDescPP = 0
            _Document.PercentDescontoGlobal = 0
            _Document.DescontosGlobais = False

            _Document.DataEmissao = New Date(d1.Year, d1.Month, d1.Day)
            _Document.CodRecibo = Nothing

            _Document.Export_GRM = False
            _Document.CodGRM = Nothing

            _Document.Export_FT = False
            _Document.CodFT = Nothing

            _Document.Export_GT = False
            _Document.CodGT = Nothing

            _Document.Export_GTO = False
            _Document.CodGTO = Nothing

            _Document.Export_OP = False
            _Document.CodOP = Nothing

            _Document.Export_OPNC = False
            _Document.CodOPNC = Nothing

            _Document.Export_OPM = False
            _Document.CodOPM = Nothing

            _Document.Total_VD = 0

            _Document.Cod_Obra = String.Empty

            _Document.Viatura = Nothing
            _Document.Local_Carga = "N/ Instalações"
            _Document.Local_Descarga = "V/ Instalações"
            _Document.Data_Carga = New Date(d1.Year, d1.Month, d1.Day)
            ' Loading time comes from the server time as "HH:mm", e.g. 9:05 becomes "09:05".
            _Document.Hora_Carga = d1.Hour.ToString.PadLeft(2, "0") & ":" & d1.Minute.ToString.PadLeft(2, "0")

            _Document.Nome = _Supplier.Nome
            _Document.Morada = _Supplier.Morada
            _Document.Localidade = _Supplier.Localidade
            _Document.Cod_Postal = _Supplier.Cod_Postal
            _Document.Cidade = _Supplier.Cidade
            _Document.Pais = _Supplier.Pais

            _Document.Mesmo_Destino = False

            _Document.Criado = Principal.lblUser.Text & " : " & Date.Now.Date.Day.ToString.PadLeft(2, "0") & "/" &
                           Date.Now.Date.Month.ToString.PadLeft(2, "0") & "/" &
                           Date.Now.Date.Year.ToString & " - " & Date.Now.Hour.ToString.PadLeft(2, "0") & ":" &
                           Date.Now.Minute.ToString.PadLeft(2, "0")
            _Document.CodOrc = Nothing
            _Document.Export_ORC = False
            _Document.CodOPMT = Nothing
            _Document.Export_OPMT = False
            _Document.CodNTD = Nothing
            _Document.Export_NTD = False
            _Document.CodNTC = Nothing
            _Document.Export_NTC = False
            _Document.CodVND = Nothing
            _Document.Export_VND = False

            _Document.Pronto = False
            _Document.Executing = False

            _Document.Optimizado = False
            _Document.AreaOptz = 0

            _Document.CodDEV = Nothing
            _Document.Export_DEV = False
            _Document.CodEMP = Nothing
            _Document.Export_EMP = False
            ' The document's own code is also stored as its order code, and Export_ENC is set to
            ' True.
            _Document.CodENC = Code
            _Document.Export_ENC = True

            _Document.Liquidado = False
            _Document.CodDocFor = Nothing
            _Document.DataDocFor = d1

            _Document.Vendedor = Nothing
            _Document.ExportCont = False
            _Document.Emitir = False
            _Document.Area_Total_Optz = 0
            _Document.Peso_Total_Optz = 0

            _Document.Cod_NC = Nothing
            _Document.Export_NC = False
            _Document.Total_ML = 0
            _Document.Data_Conclusao = Nothing

            _Document.Export_FT_FC = False
            _Document.CodFT_FC = Nothing
            _Document.Export_GRM_FC = False
            _Document.CodGRM_FC = Nothing
            _Document.Export_GT_FC = False
            _Document.CodGT_FC = Nothing
            _Document.Export_GTO_FC = False
            _Document.CodGTO_FC = Nothing
            _Document.Export_VND_FC = False
            _Document.CodVND_FC = Nothing
            _Document.InvoiceStatus = "N"
            _Document.Hash = "1"
            _Document.HashControl = Nothing
            _Document.Desc_Vendedor = Nothing
            _Document.DataPago = Nothing

            _Document.Etiq_Caixa = Nothing
            _Document.Liquidado1 = Nothing
            _Document.Contencioso = False
            _Document.VPendente = grandTot + grandIva
            _Document.DataVencimento = Nothing
            _Document.Export_XML = False

            ' Stores the number that was passed to GetEmissaoNextCode2 together with the code.
            _Document.intNumero = numero
            _Document.InEdit = False
            _Document.PagoPor = Nothing
            _Document.CodPagamento = Nothing
            _Document.Taxa_Iva = Nothing
            _Document.Cond_Pagamento = payCond.Descricao
            _Document.RIsencao = Nothing

            _Document.TipoDespesa = "Normal"

            _Document.NIF = _Supplier.NIF

            _Document.Serie = Nothing
            _Document.SentAT = False
            _Document.ATDocCodeID = "VAZIO"

            ' The supplier's retention percentage is copied, but the retention value stays 0 here.
            _Document.Percent_Retencao = _Supplier.Percent_Retencao
            _Document.Valor_Retencao = 0
            _Document.Total_Sem_Retencao = grandTot + grandIva
            _Document.ObservInternas = Nothing
            _Document.SEPA = False
            _Document.EmailSEPA = Nothing
            _Document.FicheiroSEPA = Nothing
            _Document.Cambio = 0
            _Document.Moeda = _Supplier.Moeda
            _Document.MoedaSec = _Supplier.Moeda

            _Document.HashText = Nothing

            ' The header must be saved before any line, because each line reads the header's
            ' Codigo_Auto after this Save.
            If _Document.Save = False Then
                MessageBox.Show("Erro ao criar novo documento!",
                            Application.ProductName,
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Exclamation)
                Exit Sub
            End If
            ' Line numbers start at 1 and go up by one for each product written.
            Dim Linha As Integer = 1

            ' Second pass over the same product entries used for the totals, now writing one line
            ' per product.
            For Each prodEle As Object In FornEle.Value.Values
                Dim _DocLn = New DocumentoLnTable(_modelContext)
                ' The product is read again. A failure from here on leaves the saved header with
                ' only the lines written so far.
                Dim _Produto = New ProdutosTable(_modelContext, prodEle("productID"))
                If Not _Produto.Refresh Then
                    MessageBox.Show("Erro ao ler produto!",
                            Application.ProductName,
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Exclamation)
                    Exit Sub
                End If

                ' The purchase unit of measure and the calculation mode must both exist for every
                ' product, or the run stops.
                Dim _UnidadeMedida As UMedidaTable = _Produto.GetCompraUMedida
                If IsNothing(_UnidadeMedida) Then
                    MessageBox.Show("Erro ao ler unidade de medida de produto!",
                                Application.ProductName,
                                MessageBoxButtons.OK,
                                MessageBoxIcon.Exclamation)
                    Exit Sub
                End If

                Dim _ModoCalculo As ModoCalculoTable = _Produto.GetModuloCalculo
                If IsNothing(_ModoCalculo) Then
                    MessageBox.Show("Erro ao ler modo de cálculo de produto!",
                                Application.ProductName,
                                MessageBoxButtons.OK,
                                MessageBoxIcon.Exclamation)
                    Exit Sub
                End If

                _DocLn.Init()

                ' Links the line to the header through the Codigo_Auto read after the header's
                ' Save.
                _DocLn.Codigo = _Document.Codigo_Auto
                _DocLn.Cod_Prod = prodEle("productCode")
                _DocLn.Quantidade = prodEle("quantity")

                _DocLn.Largura = _Produto.Med_X
                _DocLn.Altura = _Produto.Med_Y
                _DocLn.CBarras = Nothing
                _DocLn.Area = 0
                _DocLn.Peso_Unit = If(IsNothing(_Produto.Peso), 0, _Produto.Peso)
                ' Line weight is unit weight times quantity, with a missing weight counted as 0;
                ' e.g. 2.5 × 4 = 10.
                _DocLn.Peso_TL = If(IsNothing(_Produto.Peso), 0, _Produto.Peso) * prodEle("quantity")
                _DocLn.CodWork = Nothing
                _DocLn.Notas = " "

                _DocLn.TpProd = _Produto.TpArtigo

                _DocLn.CaixaDp = Nothing
                _DocLn.Cod_Prod_Dp = Nothing
                _DocLn.CaixaTrp = Nothing
                _DocLn.Cod_Prod_Trp = Nothing
                _DocLn.Descricao = prodEle("productDescription")
                _DocLn.ArestaMM = 0


                _DocLn.Area_Unit = 0
                _DocLn.Preco_M2 = prodEle("price")
                _DocLn.Preco_Unit = prodEle("price")
                _DocLn.Descontos = 0
                _DocLn.Preco_Total = prodEle("total")
                _DocLn.Desconto_1 = 0
                _DocLn.Desconto_2 = 0
                _DocLn.Desconto_3 = 0
                _DocLn.NArestasLarg = 2
                _DocLn.NArestasAlt = 2

                _DocLn.Instalacao = "A"
                _DocLn.NPerfilAlt = 0
                _DocLn.NPerfilLarg = 0
                _DocLn.Forma = "0"
                _DocLn.Pronto = False
                _DocLn.Executing = False
                _DocLn.Optimizado = True
                _DocLn.Optimizado2 = True
                _DocLn.Optimizado3 = True
                _DocLn.Linha = Linha
                _DocLn.AreaOptz = 0

                _DocLn.Export_GRM = False
                _DocLn.Export_GT = False
                _DocLn.Export_GTO = False
                _DocLn.Export_OP = False
                _DocLn.Export_OPNC = False
                _DocLn.Export_OPM = False
                _DocLn.Export_FT = False
                _DocLn.Export_ORC = False
                _DocLn.Export_OPMT = False
                _DocLn.Export_NTD = False
                _DocLn.Export_NTC = False
                _DocLn.Export_VND = False

                _DocLn.CodGRM = Nothing
                _DocLn.CodGT = Nothing
                _DocLn.CodGTO = Nothing
                _DocLn.CodOP = Nothing
                _DocLn.CodOPNC = Nothing
                _DocLn.CodOPM = Nothing
                _DocLn.CodFT = Nothing
                _DocLn.CodORC = Nothing
                _DocLn.CodOPMT = Nothing
                _DocLn.CodNTD = Nothing
                _DocLn.CodNTC = Nothing
                _DocLn.CodVND = Nothing

                _DocLn.Prioritario = False

                _DocLn.Export_DEV = False
                _DocLn.Export_ENC = False
                _DocLn.Export_EMP = False

                _DocLn.CodDEV = Nothing
                _DocLn.CodENC = Code
                _DocLn.CodEMP = Nothing
                ' The quantity to produce is rounded down, e.g. 2.75 becomes 2.
                _DocLn.QuantProduzir = Math.Floor(prodEle("quantity"))
                _DocLn.ArestaMM_2 = 0
                _DocLn.ArestaMM_3 = 0
                _DocLn.QuantProduzido = 0
                ' The unit is taken from the calculation mode's Unid.
                _DocLn.UMedida = _ModoCalculo.Unid
                _DocLn.Valor1 = 0
                _DocLn.Valor2 = 0
                _DocLn.Valor3 = 0
                _DocLn.PrecoBase = prodEle("price")
                _DocLn.ValorCXDP = 0
                _DocLn.ValorCXTP = 0
                _DocLn.PrecoManual = False
                _DocLn.Taxa_Iva = vatTipe.Taxa
                ' Line VAT is left unrounded, while the header uses the rounded sum, so the line
                ' values may differ slightly from ValorIva.
                _DocLn.Valor_Iva = prodEle("total") * (vatTipe.Taxa / 100)
                _DocLn.Referencia = Nothing
                _DocLn.Agravamentos = False
                _DocLn.LargOpti_1 = 0
                _DocLn.LargOpti_2 = 0
                _DocLn.AltOpti_1 = 0
                _DocLn.AltOpti_2 = 0
                _DocLn.LargOpti_3 = 0
                _DocLn.AltOpti_3 = 0
                _DocLn.Decalado = False

                _DocLn.Area_Unit_Optz = 0
                _DocLn.Area_Total_Optz = 0
                _DocLn.Peso_Unit_Optz = 0
                _DocLn.Peso_Total_Optz = 0
                _DocLn.Cod_NC = Nothing
                _DocLn.Export_NC = False
                _DocLn.CodFornecedor = Nothing
                _DocLn.Export_FT_FC = False
                _DocLn.CodFT_FC = Nothing
                _DocLn.Export_GRM_FC = False
                _DocLn.CodGRM_FC = Nothing
                _DocLn.Export_GT_FC = False
                _DocLn.CodGT_FC = Nothing
                _DocLn.Export_GTO_FC = False
                _DocLn.CodGTO_FC = Nothing
                _DocLn.Export_VND_FC = False
                _DocLn.CodVND_FC = Nothing
                _DocLn.MdCalc = _ModoCalculo.Cod_Modo
                _DocLn.ChMdCalc = True
                _DocLn.CPrdDesc = "0"
                _DocLn.QtCPrd = "0"
                _DocLn.Requisicao = Nothing
                _DocLn.Quant_Seguranca = 0
                _DocLn.Cod_Lote = "0"
                ' The exemption mention is written only when the VAT rate is 0; any other rate
                ' gets an empty string.
                _DocLn.RIsencao = If(vatTipe.Taxa <> 0, String.Empty, vatExemp.Mencao_Doc)

                _DocLn.Imagem = Nothing
                _DocLn.Ref_Forn = prodEle("supplierProductReference")

                ' The first save creates the line, and the line's Codigo_Auto is read only after
                ' it.
                If _DocLn.Save = False Then
                    MessageBox.Show("Erro ao criar nova linha de documento!",
                            Application.ProductName,
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Exclamation)
                    Exit Sub
                End If

                ' The barcode needs the line's own Codigo_Auto, so it is set after the first save
                ' and written with a second save limited to CBarras.
                _DocLn.CBarras = "*L-" & _DocLn.Codigo_Auto & "*"

                If _DocLn.Save({"CBarras"}) = False Then
                    MessageBox.Show("Erro ao criar nova linha de documento!",
                            Application.ProductName,
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Exclamation)
                    Exit Sub
                End If

                ' Runs after both saves, once the line has its final state.
                If Not _DocLn.UpdateRIsencao() Then
                    MessageBox.Show("Erro ao atualizar regime de isenção de IVA da linha do documento!",
                                Application.ProductName,
                                MessageBoxButtons.OK,
                                MessageBoxIcon.Exclamation)
                    Exit Sub
                End If

                ' The covered stock body IDs arrive as one ";"-separated string, and each part is
                ' used as a StockBodyTable key.
                Dim bNotes As String() = prodEle("stockBodyIDs").ToString.Split(";")

                For Each stockBodyID In bNotes
                    Dim _Stock As New StockBodyTable(_modelContext, stockBodyID)
                    If Not _Stock.Refresh Then
                        MessageBox.Show("Erro ao ler corpo de nota de requisição de stock para arquivamento!",
                                    Application.ProductName,
                                    MessageBoxButtons.OK,
                                    MessageBoxIcon.Exclamation)
                        Exit Sub
                    End If
                    ' Archived lines no longer match the IsArchived = False filter, so later runs
                    ' will not order them again. Archiving happens one product at a time, so a
                    ' failure here leaves earlier IDs archived.
                    _Stock.IsArchived = True

                    If _Stock.Save({"IsArchived"}) = False Then
                        MessageBox.Show("Erro ao arquivar corpo de nota de requisição de stock!",
                                    Application.ProductName,
                                    MessageBoxButtons.OK,
                                    MessageBoxIcon.Exclamation)
                        Exit Sub
                    End If
                Next

                Linha += 1
            Next
            ' The controller receives the connection string from settings and the user name, not
            ' _modelContext.
            Dim _DocCont As DocumentosController = New DocumentosController(My.Settings.BrirobexConnectionString, _
                                                                               Principal.lblUser.Text)

            Dim _TimeStamp As Boolean
            ' A Nothing result counts as failure. It is logged and shown, but the loop goes on to
            ' the next supplier, and the saved document stays unissued.
            If IsNothing(_DocCont.EmitirDocumento(_Document.Codigo_Auto, _TimeStamp, Nothing, False, Nothing)) Then
                ' Log text pattern: "user : date - time @ <form caption> - message", including the
                ' document's Codigo_Auto and Codigo.
                Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & _
                            " @ " & Text & " - Ocorreram erros. O documento #" & _Document.Codigo_Auto & " - " & _
                            _Document.Codigo & " não foi emitido!")
                MessageBox.Show("Ocorreram erros. O documento não foi emitido!", Application.ProductName,
                        MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                ' On success only a log entry is written, so the user sees no message.
                Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & _
                           " @ " & Text & " - Documento #" & _Document.Codigo_Auto & " - " &
                           _Document.Codigo & " Emitido com sucesso!")
            End If
        Next
    End Sub
#End Region

End Class
