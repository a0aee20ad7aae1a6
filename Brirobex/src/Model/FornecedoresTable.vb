' Holds one supplier row from the "fornecedores" table as typed properties and describes its
' columns to the AbstractEntity base through TableMetaSetup. The Get methods look up related
' records: country, VAT regime, VAT exemption, payment terms, per-product supplier data, unsettled
' documents and a credit figure. Every lookup first requires the entity to have an id, to have
' been loaded from the database and not to be deleted. Single-record lookups return Nothing when
' the query or Refresh fails, and an initialised empty record when there is nothing to find.
Imports System.Data.SqlClient

Namespace Model
''' <summary>
''' Each column is a private backing field with a plain property. Several fields start with a
''' non-null default, so a new, unloaded supplier already carries those values.
''' </summary>
Public Class FornecedoresTable
    Inherits AbstractEntity
    Private _Codigo As Int64
    Public Property Codigo As Int64
        Get
            Return Me._Codigo
        End Get
        Protected Set(ByVal Value As Int64)
            Me._Codigo = Value
        End Set
    End Property
    Private _Nome As String
    Public Property Nome As String
        Get
            Return Me._Nome
        End Get
        Set(ByVal Value As String)
            Me._Nome = Value
        End Set
    End Property
    Private _Morada As String
    Public Property Morada As String
        Get
            Return Me._Morada
        End Get
        Set(ByVal Value As String)
            Me._Morada = Value
        End Set
    End Property
    Private _Localidade As String
    Public Property Localidade As String
        Get
            Return Me._Localidade
        End Get
        Set(ByVal Value As String)
            Me._Localidade = Value
        End Set
    End Property
    Private _Cod_Postal As String
    Public Property Cod_Postal As String
        Get
            Return Me._Cod_Postal
        End Get
        Set(ByVal Value As String)
            Me._Cod_Postal = Value
        End Set
    End Property
    Private _Cidade As String
    Public Property Cidade As String
        Get
            Return Me._Cidade
        End Get
        Set(ByVal Value As String)
            Me._Cidade = Value
        End Set
    End Property
    Private _Distrito As String
    Public Property Distrito As String
        Get
            Return Me._Distrito
        End Get
        Set(ByVal Value As String)
            Me._Distrito = Value
        End Set
    End Property
    Private _Email As String
    Public Property Email As String
        Get
            Return Me._Email
        End Get
        Set(ByVal Value As String)
            Me._Email = Value
        End Set
    End Property
    Private _Telefone_1 As String
    Public Property Telefone_1 As String
        Get
            Return Me._Telefone_1
        End Get
        Set(ByVal Value As String)
            Me._Telefone_1 = Value
        End Set
    End Property
    Private _Telefone_2 As String
    Public Property Telefone_2 As String
        Get
            Return Me._Telefone_2
        End Get
        Set(ByVal Value As String)
            Me._Telefone_2 = Value
        End Set
    End Property
    Private _Telemovel As String
    Public Property Telemovel As String
        Get
            Return Me._Telemovel
        End Get
        Set(ByVal Value As String)
            Me._Telemovel = Value
        End Set
    End Property
    Private _Fax As String
    Public Property Fax As String
        Get
            Return Me._Fax
        End Get
        Set(ByVal Value As String)
            Me._Fax = Value
        End Set
    End Property
    Private _NIF As String
    Public Property NIF As String
        Get
            Return Me._NIF
        End Get
        Set(ByVal Value As String)
            Me._NIF = Value
        End Set
    End Property
    ''' <summary>
    ''' Nullable, so a missing creation date stays distinct from a real date.
    ''' </summary>
    Private _Data_Criacao As System.Nullable(Of Date)
    Public Property Data_Criacao As System.Nullable(Of Date)
        Get
            Return Me._Data_Criacao
        End Get
        Set(ByVal Value As System.Nullable(Of Date))
            Me._Data_Criacao = Value
        End Set
    End Property
    Private _Criado_por As String
    Public Property Criado_por As String
        Get
            Return Me._Criado_por
        End Get
        Set(ByVal Value As String)
            Me._Criado_por = Value
        End Set
    End Property
    Private _Pais As String
    Public Property Pais As String
        Get
            Return Me._Pais
        End Get
        Set(ByVal Value As String)
            Me._Pais = Value
        End Set
    End Property
    Private _Moeda As String
    Public Property Moeda As String
        Get
            Return Me._Moeda
        End Get
        Set(ByVal Value As String)
            Me._Moeda = Value
        End Set
    End Property
    Private _Pagamento As String
    Public Property Pagamento As String
        Get
            Return Me._Pagamento
        End Get
        Set(ByVal Value As String)
            Me._Pagamento = Value
        End Set
    End Property
    ''' <summary>
    ''' Nullable Short. No range check is made here, so any Short value, or none, is accepted.
    ''' </summary>
    Private _Dia_Pagamento As System.Nullable(Of Short)
    Public Property Dia_Pagamento As System.Nullable(Of Short)
        Get
            Return Me._Dia_Pagamento
        End Get
        Set(ByVal Value As System.Nullable(Of Short))
            Me._Dia_Pagamento = Value
        End Set
    End Property
    ''' <summary>
    ''' Defaults to False rather than Nothing, so a new supplier starts inactive until this is set.
    ''' </summary>
    Private _Activo As System.Nullable(Of Boolean) = False
    Public Property Activo As System.Nullable(Of Boolean)
        Get
            Return Me._Activo
        End Get
        Set(ByVal Value As System.Nullable(Of Boolean))
            Me._Activo = Value
        End Set
    End Property
    Private _Nome_Banco As String
    Public Property Nome_Banco As String
        Get
            Return Me._Nome_Banco
        End Get
        Set(ByVal Value As String)
            Me._Nome_Banco = Value
        End Set
    End Property
    Private _NIB As String
    Public Property NIB As String
        Get
            Return Me._NIB
        End Get
        Set(ByVal Value As String)
            Me._NIB = Value
        End Set
    End Property
    Private _Morada_Banco As String
    Public Property Morada_Banco As String
        Get
            Return Me._Morada_Banco
        End Get
        Set(ByVal Value As String)
            Me._Morada_Banco = Value
        End Set
    End Property
    Private _Localidade_Banco As String
    Public Property Localidade_Banco As String
        Get
            Return Me._Localidade_Banco
        End Get
        Set(ByVal Value As String)
            Me._Localidade_Banco = Value
        End Set
    End Property
    Private _Cod_Postal_Banco As String
    Public Property Cod_Postal_Banco As String
        Get
            Return Me._Cod_Postal_Banco
        End Get
        Set(ByVal Value As String)
            Me._Cod_Postal_Banco = Value
        End Set
    End Property
    Private _Distrito_Banco As String
    Public Property Distrito_Banco As String
        Get
            Return Me._Distrito_Banco
        End Get
        Set(ByVal Value As String)
            Me._Distrito_Banco = Value
        End Set
    End Property
    Private _Regime_IVA As String
    Public Property Regime_IVA As String
        Get
            Return Me._Regime_IVA
        End Get
        Set(ByVal Value As String)
            Me._Regime_IVA = Value
        End Set
    End Property
    Private _Serie_Facturas As String
    Public Property Serie_Facturas As String
        Get
            Return Me._Serie_Facturas
        End Get
        Set(ByVal Value As String)
            Me._Serie_Facturas = Value
        End Set
    End Property
    ''' <summary>
    ''' Defaults to 3. No upper bound is enforced beyond the Byte range of 0 to 255.
    ''' </summary>
    Private _NCopias As System.Nullable(Of Byte) = 3
    Public Property NCopias As System.Nullable(Of Byte)
        Get
            Return Me._NCopias
        End Get
        Set(ByVal Value As System.Nullable(Of Byte))
            Me._NCopias = Value
        End Set
    End Property
    ''' <summary>
    ''' Starts at 0.0 instead of Nothing. Desconto_1 to Desconto_3 and Percent_Retencao use the same
    ''' default.
    ''' </summary>
    Private _Desconto_PP As System.Nullable(Of Decimal) = 0.0
    Public Property Desconto_PP As System.Nullable(Of Decimal)
        Get
            Return Me._Desconto_PP
        End Get
        Set(ByVal Value As System.Nullable(Of Decimal))
            Me._Desconto_PP = Value
        End Set
    End Property
    Private _Percent_IRS_Serie_A As System.Nullable(Of Decimal)
    Public Property Percent_IRS_Serie_A As System.Nullable(Of Decimal)
        Get
            Return Me._Percent_IRS_Serie_A
        End Get
        Set(ByVal Value As System.Nullable(Of Decimal))
            Me._Percent_IRS_Serie_A = Value
        End Set
    End Property
    Private _Codigo_Manual As String
    Public Property Codigo_Manual As String
        Get
            Return Me._Codigo_Manual
        End Get
        Set(ByVal Value As String)
            Me._Codigo_Manual = Value
        End Set
    End Property
    ''' <summary>
    ''' Its registered text size is 50, wider than the 25 registered for NIB.
    ''' </summary>
    Private _IBAN As String
    Public Property IBAN As String
        Get
            Return Me._IBAN
        End Get
        Set(ByVal Value As String)
            Me._IBAN = Value
        End Set
    End Property
    Private _SWIFT As String
    Public Property SWIFT As String
        Get
            Return Me._SWIFT
        End Get
        Set(ByVal Value As String)
            Me._SWIFT = Value
        End Set
    End Property
    ''' <summary>
    ''' Nacional defaults to True and Estrangeiro to False. Nothing here keeps the two flags
    ''' opposite, so callers that change one must set the other themselves.
    ''' </summary>
    Private _Nacional As System.Nullable(Of Boolean) = True
    Public Property Nacional As System.Nullable(Of Boolean)
        Get
            Return Me._Nacional
        End Get
        Set(ByVal Value As System.Nullable(Of Boolean))
            Me._Nacional = Value
        End Set
    End Property
    Private _Estrangeiro As System.Nullable(Of Boolean) = False
    Public Property Estrangeiro As System.Nullable(Of Boolean)
        Get
            Return Me._Estrangeiro
        End Get
        Set(ByVal Value As System.Nullable(Of Boolean))
            Me._Estrangeiro = Value
        End Set
    End Property
    Private _Desconto_1 As System.Nullable(Of Decimal) = 0.0
    Public Property Desconto_1 As System.Nullable(Of Decimal)
        Get
            Return Me._Desconto_1
        End Get
        Set(ByVal Value As System.Nullable(Of Decimal))
            Me._Desconto_1 = Value
        End Set
    End Property
    Private _Desconto_2 As System.Nullable(Of Decimal) = 0.0
    Public Property Desconto_2 As System.Nullable(Of Decimal)
        Get
            Return Me._Desconto_2
        End Get
        Set(ByVal Value As System.Nullable(Of Decimal))
            Me._Desconto_2 = Value
        End Set
    End Property
    Private _Desconto_3 As System.Nullable(Of Decimal) = 0.0
    Public Property Desconto_3 As System.Nullable(Of Decimal)
        Get
            Return Me._Desconto_3
        End Get
        Set(ByVal Value As System.Nullable(Of Decimal))
            Me._Desconto_3 = Value
        End Set
    End Property
    Private _Contacto As String
    Public Property Contacto As String
        Get
            Return Me._Contacto
        End Get
        Set(ByVal Value As String)
            Me._Contacto = Value
        End Set
    End Property
    Private _www As String
    Public Property www As String
        Get
            Return Me._www
        End Get
        Set(ByVal Value As String)
            Me._www = Value
        End Set
    End Property
    Private _FornecedorPP As System.Nullable(Of Boolean) = False
    Public Property FornecedorPP As System.Nullable(Of Boolean)
        Get
            Return Me._FornecedorPP
        End Get
        Set(ByVal Value As System.Nullable(Of Boolean))
            Me._FornecedorPP = Value
        End Set
    End Property
    Private _Observacoes As String
    Public Property Observacoes As String
        Get
            Return Me._Observacoes
        End Get
        Set(ByVal Value As String)
            Me._Observacoes = Value
        End Set
    End Property
    ''' <summary>
    ''' An Int32 that defaults to 0, not a Boolean, so values other than 0 and 1 can be stored.
    ''' </summary>
    Private _SelfBillingIndicator As System.Nullable(Of Int32) = 0
    Public Property SelfBillingIndicator As System.Nullable(Of Int32)
        Get
            Return Me._SelfBillingIndicator
        End Get
        Set(ByVal Value As System.Nullable(Of Int32))
            Me._SelfBillingIndicator = Value
        End Set
    End Property
    Private _RIsencao As String
    Public Property RIsencao As String
        Get
            Return Me._RIsencao
        End Get
        Set(ByVal Value As String)
            Me._RIsencao = Value
        End Set
    End Property
    Private _observ2 As String
    Public Property observ2 As String
        Get
            Return Me._observ2
        End Get
        Set(ByVal Value As String)
            Me._observ2 = Value
        End Set
    End Property
    Private _observ3 As String
    Public Property observ3 As String
        Get
            Return Me._observ3
        End Get
        Set(ByVal Value As String)
            Me._observ3 = Value
        End Set
    End Property
    Private _Percent_Retencao As System.Nullable(Of Decimal) = 0.0
    Public Property Percent_Retencao As System.Nullable(Of Decimal)
        Get
            Return Me._Percent_Retencao
        End Get
        Set(ByVal Value As System.Nullable(Of Decimal))
            Me._Percent_Retencao = Value
        End Set
    End Property
    ''' <summary>
    ''' Its text size is registered as 4. GetIsencaoIVA matches it against the exemption table's
    ''' Codigo column.
    ''' </summary>
    Private _RIsencaoCode As String
    Public Property RIsencaoCode As String
        Get
            Return Me._RIsencaoCode
        End Get
        Set(ByVal Value As String)
            Me._RIsencaoCode = Value
        End Set
    End Property
    ''' <summary>
    ''' Both ids go straight to the base constructor. With no ids, the object is a new record.
    ''' TableKey is "Codigo" and TableKey2 is "Codigo_Manual", so id and id2 line up with those two
    ''' keys.
    ''' </summary>
    Public Sub New(ByVal modelContext As ModelContext, Optional ByVal id As Object = Nothing, Optional ByVal id2 As Object = Nothing)
        MyBase.New(modelContext, id, id2)
    End Sub
    ''' <summary>
    ''' Registers the table name, both key columns, the auto-key flag and a size for each text
    ''' column and each decimal column. Every Add uses a distinct column name. Adding the same name
    ''' twice to these dictionaries would throw if they are standard Dictionary instances.
    ''' </summary>
    Protected Overrides Sub TableMetaSetup()
        Me.TableName = "fornecedores"
        Me.TableKey = "Codigo"
        Me.TableKey2 = "Codigo_Manual"
        ' Auto key: Codigo is left to the database, while Codigo_Manual is the second,
        ' caller-supplied key.
        Me.TableIsKeyAuto = True
        Me.TableFieldTextSizes.Add("Nome", 150)
        Me.TableFieldTextSizes.Add("Morada", 100)
        Me.TableFieldTextSizes.Add("Localidade", 100)
        Me.TableFieldTextSizes.Add("Cod_Postal", 10)
        Me.TableFieldTextSizes.Add("Cidade", 100)
        Me.TableFieldTextSizes.Add("Distrito", 50)
        Me.TableFieldTextSizes.Add("Email", 100)
        Me.TableFieldTextSizes.Add("Telefone_1", 25)
        Me.TableFieldTextSizes.Add("Telefone_2", 25)
        Me.TableFieldTextSizes.Add("Telemovel", 25)
        Me.TableFieldTextSizes.Add("Fax", 25)
        Me.TableFieldTextSizes.Add("NIF", 20)
        Me.TableFieldTextSizes.Add("Criado_por", 50)
        Me.TableFieldTextSizes.Add("Pais", 30)
        Me.TableFieldTextSizes.Add("Moeda", 3)
        Me.TableFieldTextSizes.Add("Pagamento", 3)
        Me.TableFieldTextSizes.Add("Nome_Banco", 100)
        Me.TableFieldTextSizes.Add("NIB", 25)
        Me.TableFieldTextSizes.Add("Morada_Banco", 100)
        Me.TableFieldTextSizes.Add("Localidade_Banco", 50)
        Me.TableFieldTextSizes.Add("Cod_Postal_Banco", 8)
        Me.TableFieldTextSizes.Add("Distrito_Banco", 50)
        Me.TableFieldTextSizes.Add("Regime_IVA", 3)
        Me.TableFieldTextSizes.Add("Serie_Facturas", 1)
        ' GetCredito reads this entry to size its @Codigo_Manual SQL parameter at 10.
        Me.TableFieldTextSizes.Add("Codigo_Manual", 10)
        Me.TableFieldTextSizes.Add("IBAN", 50)
        Me.TableFieldTextSizes.Add("SWIFT", 50)
        Me.TableFieldTextSizes.Add("Contacto", 100)
        Me.TableFieldTextSizes.Add("www", 100)
        Me.TableFieldTextSizes.Add("Observacoes", 300)
        Me.TableFieldTextSizes.Add("RIsencao", 150)
        Me.TableFieldTextSizes.Add("observ2", 250)
        Me.TableFieldTextSizes.Add("observ3", 250)
        Me.TableFieldTextSizes.Add("RIsencaoCode", 4)
        ' The decimal columns all register the same 18.2 value.
        Me.TableFieldDecimalSizes.Add("Desconto_PP", 18.2)
        Me.TableFieldDecimalSizes.Add("Percent_IRS_Serie_A", 18.2)
        Me.TableFieldDecimalSizes.Add("Desconto_1", 18.2)
        Me.TableFieldDecimalSizes.Add("Desconto_2", 18.2)
        Me.TableFieldDecimalSizes.Add("Desconto_3", 18.2)
        Me.TableFieldDecimalSizes.Add("Percent_Retencao", 18.2)
    End Sub
    ''' <summary>
    ''' Returns Nothing in three cases: the guard fails, the stored country code cannot be loaded,
    ''' or Refresh reports failure. A blank code is not an error and returns an initialised empty
    ''' PaisesTable. This lets callers tell "no country set" apart from "lookup failed".
    ''' </summary>
    Public Function GetPais() As PaisesTable
        ' Non-short-circuit Or evaluates all three checks. They only read properties, so the
        ' result is the same as a short-circuit check.
        If (IsNothing(EntityId) Or IsNothing(EntityLastDatabaseLoad) Or EntityIsDeleted) Then
            Return Nothing
        End If
        ' A null Pais is treated as an empty string so that Trim below cannot fail on Nothing.
        Dim paisId As String = If(IsNothing(Pais), "", Pais)
        Dim paisTable As New PaisesTable(ModelContext, paisId)
        ' Trim lets a code of only spaces count as blank. For example, "   " becomes "" and takes
        ' the empty-record branch, and the table built with the id is discarded.
        If (paisId.Trim() = "") Then
            paisTable = New PaisesTable(ModelContext)
            paisTable.Init()
            Return paisTable
        Else
            ' Refresh loads the row for paisId. If it returns False, for example because the code
            ' has no matching row, the method returns Nothing, not a partly filled object.
            If (Not paisTable.Refresh()) Then
                Return Nothing
            End If
            Return paisTable
        End If
    End Function
    ''' <summary>
    ''' Same pattern as GetPais, keyed by Regime_IVA. Blank gives an initialised empty
    ''' TiposIvaTable, a failed Refresh gives Nothing, and a success gives the loaded record.
    ''' </summary>
    Public Function GetRegimeIVA() As TiposIvaTable
        If (IsNothing(EntityId) Or IsNothing(EntityLastDatabaseLoad) Or EntityIsDeleted) Then
            Return Nothing
        End If
        Dim regimeId As String = If(IsNothing(Regime_IVA), "", Regime_IVA)
        Dim regimeIvaTable As New TiposIvaTable(ModelContext, regimeId)
        If (regimeId.Trim() = "") Then
            regimeIvaTable = New TiposIvaTable(ModelContext)
            regimeIvaTable.Init()
            Return regimeIvaTable
        Else
            If (Not regimeIvaTable.Refresh()) Then
                Return Nothing
            End If
            Return regimeIvaTable
        End If
    End Function
    ''' <summary>
    ''' Queries through EntityContext.List with a where filter instead of loading by id. There is no
    ''' blank check, so a null RIsencaoCode searches for Codigo = "".
    ''' </summary>
    Public Function GetIsencaoIVA() As IsencoesIvaTable
        If (IsNothing(EntityId) Or IsNothing(EntityLastDatabaseLoad) Or EntityIsDeleted) Then
            Return Nothing
        End If
        Dim isencaoId As String = If(IsNothing(RIsencaoCode), "", RIsencaoCode)
        Dim table As New EntityContext(Of IsencoesIvaTable)(ModelContext, New IsencoesIvaTable(ModelContext))
        Dim where As New Dictionary(Of String, Object)
        where.Add("Codigo", isencaoId)
        Dim listEntityIVA As Dictionary(Of String, IsencoesIvaTable) = table.List(where)
        ' Nothing from List is treated as a query failure. An empty dictionary means no match and
        ' yields an initialised empty record.
        If (IsNothing(listEntityIVA)) Then
            Return Nothing
        ElseIf (listEntityIVA.Count = 0) Then
            Dim isencaoTable = New IsencoesIvaTable(ModelContext)
            isencaoTable.Init()
            Return isencaoTable
        Else
            ' When several rows match, the result is the last value the dictionary enumerates.
            Return listEntityIVA.Values.Last()
        End If
    End Function
    Public Function GetCondPagamento() As CondPagamentoTable
        If (IsNothing(EntityId) Or IsNothing(EntityLastDatabaseLoad) Or EntityIsDeleted) Then
            Return Nothing
        End If
        Dim pagamentoId As String = If(IsNothing(Pagamento), "", Pagamento)
        Dim condicaoTable As New CondPagamentoTable(ModelContext, pagamentoId)
        If (pagamentoId.Trim() = "") Then
            condicaoTable = New CondPagamentoTable(ModelContext)
            condicaoTable.Init()
            Return condicaoTable
        Else
            If (Not condicaoTable.Refresh()) Then
                Return Nothing
            End If
            Return condicaoTable
        End If
    End Function
    ''' <summary>
    ''' Finds the supplier-product row that matches both this supplier's EntityId2 and the product's
    ''' EntityId2. produto must not be Nothing, because its EntityId2 is read without a check.
    ''' </summary>
    Public Function GetAtipica(ByVal produto As ProdutosTable) As ProdutosFornecedoresTable
        If (IsNothing(EntityId) Or IsNothing(EntityLastDatabaseLoad) Or EntityIsDeleted) Then
            Return Nothing
        End If
        Dim tableContext As New EntityContext(Of ProdutosFornecedoresTable)(ModelContext, New ProdutosFornecedoresTable(ModelContext))
        Dim where As New Dictionary(Of String, Object)
        where.Add("CodFornecedor", EntityId2)
        where.Add("CodProduto", produto.EntityId2)
        Dim listEntityAtipico As Dictionary(Of String, ProdutosFornecedoresTable) = tableContext.List(where)
        ' List returning Nothing ends the lookup with Nothing. Zero rows yields a fresh,
        ' initialised ProdutosFornecedoresTable, and several rows yield the last enumerated.
        If (IsNothing(listEntityAtipico)) Then
            Return Nothing
        ElseIf (listEntityAtipico.Count = 0) Then
            Dim entityAtipico = New ProdutosFornecedoresTable(ModelContext)
            entityAtipico.Init()
            Return entityAtipico
        Else
            Return listEntityAtipico.Values.Last()
        End If
    End Function
    ''' <summary>
    ''' Runs the same filtered query three times, changing only Tipo_Doc (14, then 17, then 18). It
    ''' merges the results into one dictionary. If any of the three queries returns Nothing, the
    ''' whole method returns Nothing, so a partial list is never returned.
    ''' </summary>
    Public Function GetDocumentoCbPorLiquidarList() As Dictionary(Of String, DocumentoCbTable)
        If (IsNothing(EntityId) Or IsNothing(EntityLastDatabaseLoad) Or EntityIsDeleted) Then
            Return Nothing
        End If
        Dim table As New EntityContext(Of DocumentoCbTable)(ModelContext, New DocumentoCbTable(ModelContext))
        ' Each query sorts by DataDocFor, then DataEmissao, then Codigo, all ascending. That order
        ' holds only within one Tipo_Doc's results, not across the merged dictionary.
        Dim order As New Dictionary(Of String, String)
        order.Add("DataDocFor", "ASC")
        order.Add("DataEmissao", "ASC")
        order.Add("Codigo", "ASC")
        Dim where As New Dictionary(Of String, Object)
        ' The supplier is matched through the Cod_Cliente column using this entity's EntityId2.
        ' Each row must also have Emitir True, InvoiceStatus "N" and Liquidado False.
        where.Add("Cod_Cliente", EntityId2)
        where.Add("Emitir", True)
        where.Add("InvoiceStatus", "N")
        where.Add("Liquidado", False)
        where.Add("Tipo_Doc", 14)
        Dim recibosDict As Dictionary(Of String, DocumentoCbTable) = table.List(where, order)
        If (IsNothing(recibosDict)) Then
            Return Nothing
        End If
        ' The where dictionary is reused, and assigning through the indexer overwrites the
        ' Tipo_Doc filter. Every other condition stays the same for the second and third queries.
        where("Tipo_Doc") = 17
        Dim notasCredDict As Dictionary(Of String, DocumentoCbTable) = table.List(where, order)
        If (IsNothing(notasCredDict)) Then
            Return Nothing
        End If
        where("Tipo_Doc") = 18
        Dim debitoDict As Dictionary(Of String, DocumentoCbTable) = table.List(where, order)
        If (IsNothing(debitoDict)) Then
            Return Nothing
        End If
        ' Rows are added in this order: Tipo_Doc 17 first, then 18, then 14. Dictionary.Add throws
        ' ArgumentException if two queries return the same key.
        Dim listEntityDocsPorLiquidar As New Dictionary(Of String, DocumentoCbTable)
        For Each keyValue As KeyValuePair(Of String, DocumentoCbTable) In notasCredDict
            listEntityDocsPorLiquidar.Add(keyValue.Key, keyValue.Value)
        Next
        For Each keyValue As KeyValuePair(Of String, DocumentoCbTable) In debitoDict
            listEntityDocsPorLiquidar.Add(keyValue.Key, keyValue.Value)
        Next
        For Each keyValue As KeyValuePair(Of String, DocumentoCbTable) In recibosDict
            listEntityDocsPorLiquidar.Add(keyValue.Key, keyValue.Value)
        Next
        Return listEntityDocsPorLiquidar
    End Function
    ''' <summary>
    ''' Returns the NaoReconciliado value of the supplier's most recent payment row whose
    ''' PaymentStatus is not 'A'. "Most recent" means the highest Codigo_Auto. It returns -1 when
    ''' the query fails and 0 when no row exists.
    ''' </summary>
    Public Function GetCredito() As Double
        Dim success As Boolean
        ' This guard also requires EntityId2 and Codigo_Manual. Returning Nothing from a Double
        ' function gives 0, so a guard failure looks the same as a zero credit.
        If (IsNothing(EntityId) Or IsNothing(EntityId2) Or IsNothing(Codigo_Manual) Or IsNothing(EntityLastDatabaseLoad) Or EntityIsDeleted) Then
            Return Nothing
        End If
        ' The SQL type is derived from the declared type of the Codigo_Manual property, so the
        ' parameter matches the column the value is compared against.
        Dim dbTypeCodigo_Manual As SqlDbType = GetDBType(GetPropertyType("Codigo_Manual"))
        Dim sqlParams As New Dictionary(Of SqlParameter, Object)
        ' The PagamentoAutoFornCbTable is built and initialised only so that its TableName can be
        ' put into the SQL text. The supplier value itself goes in as a parameter.
        Dim pAF As New PagamentoAutoFornCbTable(ModelContext)
        pAF.Init()
        ' Example: rows with Codigo_Auto 5 (status 'A') and 4 (status 'P', NaoReconciliado NULL)
        ' return 0, because row 5 is excluded and ISNULL turns the NULL of row 4 into 0.
        Dim sql As String = "SELECT TOP(1) ISNULL(NaoReconciliado, 0) FROM " & pAF.TableName & " WHERE PaymentStatus <> 'A' AND Cod_Fornecedor = @Codigo_Manual ORDER BY Codigo_Auto DESC"
        ' TableMetaSetup registers Codigo_Manual with size 10, so this branch builds the parameter
        ' with that length.
        If (TableFieldTextSizes.ContainsKey("Codigo_Manual")) Then
            sqlParams.Add(New SqlParameter("@Codigo_Manual", dbTypeCodigo_Manual, TableFieldTextSizes.Item("Codigo_Manual")), Codigo_Manual)
        Else
            sqlParams.Add(New SqlParameter("@Codigo_Manual", dbTypeCodigo_Manual), Codigo_Manual)
            If (TableFieldTextSizes.ContainsKey("Codigo_Manual")) Then
                sqlParams.First.Key.Precision = Math.Truncate(TableFieldDecimalSizes.Item("Codigo_Manual"))
                sqlParams.First.Key.Scale = (TableFieldDecimalSizes.Item("Codigo_Manual") - Math.Truncate(TableFieldDecimalSizes.Item("Codigo_Manual")))
            End If
        End If
        ' The success flag is passed to ExecuteScalar, and the result is trusted only when the
        ' call reports success.
        Dim resCred As Object = ModelContext.ExecuteScalar(sql, sqlParams, success)
        If (success) Then
            ' With no matching row, ExecuteScalar yields no value, and CDbl of Nothing in Visual
            ' Basic gives 0.
            Return CDbl(resCred)
        Else
            ' A failed query logs ModelContext.LastException and returns -1. Callers must check
            ' for -1 before treating the result as a credit amount.
            ModelContext.LogException(ModelContext.LastException)
            Return -1
        End If
    End Function
End Class
End Namespace
