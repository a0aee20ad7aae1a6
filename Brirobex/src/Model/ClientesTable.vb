' Maps one row of the "clientes" table onto an AbstractEntity subclass, with one property per
' column and per-column size limits registered in TableMetaSetup. The Get helpers read related
' data through the shared ModelContext. Every helper first checks that the entity has an id, has
' been loaded from the database and is not deleted, and otherwise returns Nothing (GetCredito
' returns 0). Lookups by a blank code return a freshly initialised empty entity, while a failed
' Refresh returns Nothing, so callers must tell these two results apart. GetPrecoInfo builds on
' GetAtipica and puts the client-specific price onto the price-table line it returns.
Namespace Model
    Public Class ClientesTable
        Inherits AbstractEntity

        ''' <summary>
        ''' Backing field for Codigo; the setter is Protected, so code outside the class hierarchy
        ''' can read the key but never assign it, which fits TableIsKeyAuto being True.
        ''' </summary>
        Private _Codigo As Long
        Public Property Codigo As Long
            Get
                Return _Codigo
            End Get
            Protected Set(value As Long)
                _Codigo = value
            End Set
        End Property
        Public Property Nome_Cliente As String
        Public Property Nome_Firma As String
        Public Property Morada As String
        Public Property Localidade As String
        Public Property Cod_Postal As String
        Public Property Cidade As String
        Public Property Distrito As String
        Public Property Email As String
        Public Property Telefone_1 As String
        Public Property Telefone_2 As String
        Public Property Telemovel As String
        Public Property Fax As String
        Public Property Morada_2 As String
        Public Property Localidade_2 As String
        Public Property Cod_Postal_2 As String
        Public Property Cidade_2 As String
        Public Property Distrito_2 As String
        Public Property NIF As String
        Public Property Contacto As String
        Public Property Data_Criacao As Nullable(Of Date)
        Public Property Criado_por As String
        Public Property Pais As String
        Public Property Moeda As String
        Public Property Observacoes As String
        ''' <summary>
        ''' Property initialisers run at construction, before any load, so a new unsaved client
        ''' starts inactive, national (Nacional True, Estrangeiro False) and with Tipo_Cliente 2
        ''' until values are loaded or set.
        ''' </summary>
        Public Property Activo As Nullable(Of Boolean) = False
        Public Property Zona_Cliente As Nullable(Of Integer)
        Public Property Nome_Banco As String
        Public Property NIB As String
        Public Property Morada_Banco As String
        Public Property Localidade_Banco As String
        Public Property Cod_Postal_Banco As String
        Public Property Distrito_Banco As String
        Public Property Grupo_Clientes As Nullable(Of Byte)
        Public Property Pagamento As String
        Public Property Tipo_Rappel As String
        Public Property Limite_Credito As Nullable(Of Decimal)
        Public Property Preco_Grossista As Nullable(Of Boolean) = False
        Public Property Dias_Pagamento As Nullable(Of Int16)
        Public Property Desconto_PP As Nullable(Of Decimal)
        Public Property Tipo_Cliente As Nullable(Of Byte) = 2
        Public Property Tipo_IVA As String
        Public Property Serie_Facturas As String
        Public Property NCopias As Nullable(Of Byte)
        Public Property Codigo_Manual As String
        Public Property IBAN As String
        Public Property SWIFT As String
        Public Property Nacional As Nullable(Of Boolean) = True
        Public Property Estrangeiro As Nullable(Of Boolean) = False
        Public Property Desconto_1 As Nullable(Of Decimal)
        Public Property Desconto_2 As Nullable(Of Decimal)
        Public Property Desconto_3 As Nullable(Of Decimal)
        Public Property ClientePP As Nullable(Of Boolean) = False
        Public Property www As String
        Public Property Tb_Precos As Nullable(Of Long)
        ''' <summary>
        ''' SelfBillingIndicator and Percent_Retencao start at 0 rather than Nothing, so a new
        ''' record carries an explicit zero instead of a database null.
        ''' </summary>
        Public Property SelfBillingIndicator As Nullable(Of Integer) = 0

        Public Property RIsencao As String
        Public Property Morada_3 As String
        Public Property Localidade_3 As String
        Public Property Cod_Postal_3 As String
        Public Property Cidade_3 As String
        Public Property Distrito_3 As String
        Public Property Pais_3 As String
        Public Property VEND As String
        Public Property DescVS As Nullable(Of Decimal)
        Public Property DescVD As Nullable(Of Decimal)
        Public Property DescVT As Nullable(Of Decimal)
        Public Property DescPC As Nullable(Of Decimal)
        Public Property DescVTp As Nullable(Of Decimal)
        Public Property Percent_Retencao As Nullable(Of Decimal) = 0

        Public Property DataSEPA As Nullable(Of Date)
        Public Property IdSepa As String
        Public Property ContratoSEPA As Nullable(Of Boolean) = False
        Public Property Mandato_SEPA As String


        Public Property Email_Cobr_Diario As Nullable(Of Boolean) = False
        Public Property Emal_Cobranca As Nullable(Of Boolean) = False

        Public Property RIsencaoCode As String


        ''' <summary>
        ''' Both optional ids are passed to AbstractEntity unchanged; with neither given, the object
        ''' is an empty entity, which is how the helpers below build their blank results before
        ''' calling Init.
        ''' </summary>
        Public Sub New(modelContext As ModelContext, Optional ByVal id As Object = Nothing, Optional ByVal id2 As Object = Nothing)
            MyBase.New(modelContext, id, id2)
        End Sub

        ''' <summary>
        ''' Sets the metadata AbstractEntity needs to map this class: the table name, a primary key
        ''' plus a second key column, and length and precision limits per column.
        ''' </summary>
        Protected Overrides Sub TableMetaSetup()
            TableName = "clientes"
            TableKey = "Codigo"
            TableKey2 = "Codigo_Manual"
            ' Marks Codigo as generated by the database, which matches the Protected setter on
            ' Codigo.
            TableIsKeyAuto = True

            ' Maximum text lengths per column; sizes differ between address sets, e.g. Cod_Postal
            ' allows 15 characters but Cod_Postal_2 only 8, so check the right entry when changing
            ' a field.
            TableFieldTextSizes.Add("Nome_Cliente", 100)
            TableFieldTextSizes.Add("Nome_Firma", 100)
            TableFieldTextSizes.Add("Morada", 150)
            TableFieldTextSizes.Add("Localidade", 50)
            TableFieldTextSizes.Add("Cod_Postal", 15)
            TableFieldTextSizes.Add("Cidade", 50)
            TableFieldTextSizes.Add("Distrito", 50)
            TableFieldTextSizes.Add("Email", 100)
            TableFieldTextSizes.Add("Telefone_1", 20)
            TableFieldTextSizes.Add("Telefone_2", 20)
            TableFieldTextSizes.Add("Telemovel", 20)
            TableFieldTextSizes.Add("Fax", 20)
            TableFieldTextSizes.Add("Morada_2", 100)
            TableFieldTextSizes.Add("Localidade_2", 50)
            TableFieldTextSizes.Add("Cod_Postal_2", 8)
            TableFieldTextSizes.Add("Cidade_2", 50)
            TableFieldTextSizes.Add("Distrito_2", 50)
            TableFieldTextSizes.Add("NIF", 20)
            TableFieldTextSizes.Add("Contacto", 50)
            TableFieldTextSizes.Add("Criado_por", 50)
            TableFieldTextSizes.Add("Pais", 30)
            TableFieldTextSizes.Add("Moeda", 3)
            TableFieldTextSizes.Add("Observacoes", 250)
            TableFieldTextSizes.Add("Nome_Banco", 30)
            TableFieldTextSizes.Add("NIB", 25)
            TableFieldTextSizes.Add("Morada_Banco", 100)
            TableFieldTextSizes.Add("Localidade_Banco", 50)
            TableFieldTextSizes.Add("Cod_Postal_Banco", 10)
            TableFieldTextSizes.Add("Distrito_Banco", 50)
            TableFieldTextSizes.Add("Pagamento", 3)
            TableFieldTextSizes.Add("Tipo_Rappel", 2)
            TableFieldTextSizes.Add("Tipo_IVA", 3)
            TableFieldTextSizes.Add("Serie_Facturas", 1)
            TableFieldTextSizes.Add("Codigo_Manual", 10)
            TableFieldTextSizes.Add("IBAN", 50)
            TableFieldTextSizes.Add("SWIFT", 50)
            TableFieldTextSizes.Add("www", 100)
            TableFieldTextSizes.Add("RIsencao", 150)
            TableFieldTextSizes.Add("Morada_3", 100)
            TableFieldTextSizes.Add("Localidade_3", 50)
            TableFieldTextSizes.Add("Cod_Postal_3", 10)
            TableFieldTextSizes.Add("Cidade_3", 50)
            TableFieldTextSizes.Add("Distrito_3", 50)
            TableFieldTextSizes.Add("Pais_3", 30)
            TableFieldTextSizes.Add("VEND", 50)
            TableFieldTextSizes.Add("IdSepa", 100)
            TableFieldTextSizes.Add("Mandato_SEPA", 50)
            TableFieldTextSizes.Add("RIsencaoCode", 4)

            ' Decimal sizes pack two numbers into one value: GetCredito reads the integer part as
            ' the SQL precision (19 for Limite_Credito, 18 for the discounts), and the fractional
            ' digits hold the scale.
            TableFieldDecimalSizes.Add("Limite_Credito", 19.2D)
            TableFieldDecimalSizes.Add("Desconto_PP", 18.2D)
            TableFieldDecimalSizes.Add("Desconto_1", 18.2D)
            TableFieldDecimalSizes.Add("Desconto_2", 18.2D)
            TableFieldDecimalSizes.Add("Desconto_3", 18.2D)
            TableFieldDecimalSizes.Add("DescVS", 18.2D)
            TableFieldDecimalSizes.Add("DescVD", 18.2D)
            TableFieldDecimalSizes.Add("DescVT", 18.2D)
            TableFieldDecimalSizes.Add("DescPC", 18.2D)
            TableFieldDecimalSizes.Add("DescVTp", 18.2D)
            TableFieldDecimalSizes.Add("Percent_Retencao", 18.2D)

        End Sub

        ''' <summary>
        ''' Loads the country named by Pais, with the same blank-code and failed-refresh handling as
        ''' GetTipoIva and GetRappel.
        ''' </summary>
        Public Function GetPais() As PaisesTable
            ' Or rather than OrElse evaluates every operand, which is harmless here because each
            ' one is a simple null or flag test.
            If IsNothing(EntityId) Or IsNothing(EntityLastDatabaseLoad) Or EntityIsDeleted Then
                Return Nothing
            End If

            ' A null Pais is turned into an empty string so the Trim call below cannot fail.
            Dim PaisID As String = If(IsNothing(Pais), "", Pais)

            Dim tmp As New PaisesTable(ModelContext, PaisID)

            ' A blank or whitespace-only code gives an empty initialised PaisesTable rather than
            ' Nothing, so callers get an object whose key is unset.
            If PaisID.Trim() = "" Then
                tmp = New PaisesTable(ModelContext)
                tmp.Init()
                Return tmp
            ElseIf Not tmp.Refresh() Then
                Return Nothing
            End If

            Return tmp
        End Function

        ''' <summary>
        ''' Same lookup pattern as GetPais, keyed by Tipo_IVA: blank code gives an empty initialised
        ''' entity, failed Refresh gives Nothing.
        ''' </summary>
        Public Function GetTipoIva() As TiposIvaTable
            If IsNothing(EntityId) Or IsNothing(EntityLastDatabaseLoad) Or EntityIsDeleted Then
                Return Nothing
            End If

            Dim TipoIvaID As String = If(IsNothing(Tipo_IVA), "", Tipo_IVA)

            Dim tmp As New TiposIvaTable(ModelContext, TipoIvaID)

            If TipoIvaID.Trim() = "" Then
                tmp = New TiposIvaTable(ModelContext)
                tmp.Init()
                Return tmp
            ElseIf Not tmp.Refresh() Then
                Return Nothing
            End If

            Return tmp
        End Function

        ''' <summary>
        ''' Same lookup pattern as GetPais, keyed by Tipo_Rappel.
        ''' </summary>
        Public Function GetRappel() As TipoRappelTable
            If IsNothing(EntityId) Or IsNothing(EntityLastDatabaseLoad) Or EntityIsDeleted Then
                Return Nothing
            End If

            Dim RappelID As String = If(IsNothing(Tipo_Rappel), "", Tipo_Rappel)

            Dim tmp As New TipoRappelTable(ModelContext, RappelID)

            If RappelID.Trim() = "" Then
                tmp = New TipoRappelTable(ModelContext)
                tmp.Init()
                Return tmp
            ElseIf Not tmp.Refresh() Then
                Return Nothing
            End If

            Return tmp
        End Function

        ''' <summary>
        ''' Finds this client's special price row for a product by filtering ProdutosClientesTable
        ''' on CodCliente = EntityId2 and CodProduto = the product's EntityId2, with no ordering.
        ''' </summary>
        Public Function GetAtipica(produto As ProdutosTable) As ProdutosClientesTable
            If IsNothing(EntityId) Or IsNothing(EntityLastDatabaseLoad) Or EntityIsDeleted Then : Return Nothing : End If

            Dim ProdutoClientePrecoList = (New EntityContext(Of ProdutosClientesTable)(ModelContext, New ProdutosClientesTable(ModelContext))) _
                                               .List(New Dictionary(Of String, Object) From {
                                           {"CodCliente", EntityId2},
                                           {"CodProduto", produto.EntityId2}
                                            }, Nothing)

            ' A Nothing list is treated as a failed query and passed on as Nothing.
            If IsNothing(ProdutoClientePrecoList) Then
                Return Nothing
            End If

            ' No matching row gives an empty initialised entity; GetPrecoInfo detects this case by
            ' its missing EntityId.
            If ProdutoClientePrecoList.Count = 0 Then
                Dim tmp As New ProdutosClientesTable(ModelContext)
                tmp.Init()
                Return tmp
            End If

            ' With several matches, the one returned is whichever comes last in the dictionary's
            ' enumeration, since no OrderBy was passed.
            Return ProdutoClientePrecoList.Values.Last()
        End Function

        ''' <summary>
        ''' Returns the client's price-table line for a product, needing Tb_Precos to be set as well
        ''' as the usual loaded-entity checks.
        ''' </summary>
        Public Function GetPrecoInfo(produto As ProdutosTable) As TbPrecosLnTable
            If IsNothing(EntityId) Or IsNothing(Tb_Precos) Or IsNothing(EntityLastDatabaseLoad) Or EntityIsDeleted Then
                Return Nothing
            End If

            Dim ProdutoClientePrecoID = GetAtipica(produto)

            If IsNothing(ProdutoClientePrecoID) Then : Return Nothing : End If

            ' The blank entity from GetAtipica has no EntityId; clearing it here means "no special
            ' price" and leaves the table price untouched.
            If IsNothing(ProdutoClientePrecoID.EntityId) Then : ProdutoClientePrecoID = Nothing : End If

            ' Loads the price-table header named by Tb_Precos; if it cannot be refreshed, no line
            ' can be looked up, so the method returns Nothing.
            Dim tmp As New TbPrecosCbTable(ModelContext, Tb_Precos)

            If Not tmp.Refresh() Then
                Return Nothing
            End If

            Dim tmpLine = tmp.GetLine(produto)
            ' A missing line, or one that has no EntityId, both mean the product is not in this
            ' price table.
            If IsNothing(tmpLine) Then
                Return Nothing
            ElseIf IsNothing(tmpLine.EntityId) Then
                Return Nothing
            End If

            ' The special price overwrites Preco only on the returned in-memory line object;
            ' nothing here saves it.
            If Not IsNothing(ProdutoClientePrecoID) Then
                tmpLine.Preco = ProdutoClientePrecoID.Preco
            End If

            Return tmpLine
        End Function

        ''' <summary>
        ''' Collects the client's unsettled documents by running the same filtered query three
        ''' times, once each for Tipo_Doc 1, 10 and 11, and returns them merged in one dictionary.
        ''' </summary>
        Public Function GetDocumentoCbPorLiquidarList() As Dictionary(Of String, DocumentoCbTable)
            If IsNothing(EntityId) Or IsNothing(EntityLastDatabaseLoad) Or EntityIsDeleted Then
                Return Nothing
            End If

            Dim DocCbContext = New EntityContext(Of DocumentoCbTable)(ModelContext, New DocumentoCbTable(ModelContext))
            ' Oldest first by DataEmissao, with Codigo breaking ties between documents issued on
            ' the same date.
            Dim OrderBy = New Dictionary(Of String, String) From {{"DataEmissao", "ASC"}, {"Codigo", "ASC"}}
            Dim Filter = New Dictionary(Of String, Object) From {
                        {"Cod_Cliente", EntityId2},
                        {"Emitir", True},
                        {"InvoiceStatus", "N"},
                        {"Liquidado", False},
                        {"Tipo_Doc", 1}
                    }

            ' If any of the three queries returns Nothing, the whole method returns Nothing rather
            ' than a partial result.
            Dim DocCbList = DocCbContext.List(Filter, OrderBy)

            If IsNothing(DocCbList) Then
                Return Nothing
            End If


            ' The Filter dictionary is changed in place, so every other condition stays the same
            ' and only the document type varies between queries.
            Filter("Tipo_Doc") = 10
            Dim RecList = DocCbContext.List(Filter, OrderBy)

            If IsNothing(RecList) Then
                Return Nothing
            End If


            Filter("Tipo_Doc") = 11
            Dim NcList = DocCbContext.List(Filter, OrderBy)

            If IsNothing(NcList) Then
                Return Nothing
            End If

            ' Rows are added with types 10, then 11, then 1; Dictionary.Add throws
            ' ArgumentException if the same key appears in more than one list.
            Dim tmp As New Dictionary(Of String, DocumentoCbTable)

            For Each item In RecList
                tmp.Add(item.Key, item.Value)
            Next
            For Each item In NcList
                tmp.Add(item.Key, item.Value)
            Next
            For Each item In DocCbList
                tmp.Add(item.Key, item.Value)
            Next

            Return tmp
        End Function

        ''' <summary>
        ''' Returns the client's latest NaoReconciliado amount from the automatic-payment table: 0
        ''' when the entity lacks ids, Codigo_Manual or a database load, -1 when the query fails.
        ''' </summary>
        Public Function GetCredito() As Double
            If IsNothing(EntityId) Or IsNothing(EntityId2) Or IsNothing(Codigo_Manual) Or IsNothing(EntityLastDatabaseLoad) Or EntityIsDeleted Then
                Return 0
            End If

            ' The SQL parameter type is taken from the declared type of the Codigo_Manual
            ' property, so the parameter matches the column mapping.
            Dim CodeType = GetDBType(GetPropertyType("Codigo_Manual"))
            Dim CodeParams = New Dictionary(Of SqlClient.SqlParameter, Object)

            Dim tmp As New PagamentoAutoCliCbTable(ModelContext)
            tmp.Init()

            ' Takes the newest row (highest Codigo_Auto) whose PaymentStatus is not 'A'; ISNULL
            ' turns a null NaoReconciliado into 0. The table name comes from
            ' PagamentoAutoCliCbTable's metadata, which is why that entity is created and
            ' initialised first.
            Dim sql = "SELECT TOP(1) ISNULL(NaoReconciliado, 0) FROM " & tmp.TableName & " WHERE PaymentStatus <> 'A' AND Cod_Cliente = @Codigo_Manual ORDER BY Codigo_Auto DESC"

            ' Codigo_Manual is registered with length 10 in TableMetaSetup, so this branch runs
            ' and the parameter is sized to 10 characters.
            If TableFieldTextSizes.ContainsKey("Codigo_Manual") Then
                CodeParams.Add(New SqlClient.SqlParameter("@Codigo_Manual", CodeType, TableFieldTextSizes("Codigo_Manual")), Codigo_Manual)
            Else
                CodeParams.Add(New SqlClient.SqlParameter("@Codigo_Manual", CodeType), Codigo_Manual)
                If TableFieldTextSizes.ContainsKey("Codigo_Manual") Then
                    CodeParams.First().Key.Precision = Convert.ToByte(Math.Truncate(TableFieldDecimalSizes("Codigo_Manual")))
                    CodeParams.First().Key.Scale = Convert.ToByte(TableFieldDecimalSizes("Codigo_Manual") - Math.Truncate(TableFieldDecimalSizes("Codigo_Manual")))
                End If
            End If

            Dim success As Boolean
            ' success is passed by reference and reports whether the query ran; the returned
            ' object is only trusted when it is True.
            Dim creditCodeCount = ModelContext.ExecuteScalar(sql, CodeParams, success)

            If success Then
                Return CDbl(creditCodeCount)
            End If
            ' On failure the last exception is logged and -1 is returned, a value the 0 of the
            ' early guard cannot be confused with.
            ModelContext.LogException(ModelContext.LastException)

            Return -1
        End Function
    End Class
End Namespace
