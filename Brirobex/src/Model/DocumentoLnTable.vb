Namespace Model
    ''' <summary>A document line (DOCUMENTO_LN); Codigo is the Codigo_Auto of its header.</summary>
    Public Class DocumentoLnTable
        Inherits AbstractEntity

        Private _Codigo_Auto As Long
        Public Property Codigo_Auto As Long
            Get
                Return _Codigo_Auto
            End Get
            Protected Set(value As Long)
                _Codigo_Auto = value
            End Set
        End Property
        Public Property Codigo As Long?
        Public Property Linha As Integer?
        Public Property Cod_Prod As String
        Public Property Descricao As String
        Public Property TpProd As String
        Public Property UMedida As String
        Public Property CBarras As String
        Public Property Referencia As String
        Public Property Ref_Forn As String
        Public Property CodFornecedor As Integer?
        Public Property Cod_Lote As String
        Public Property Requisicao As String
        Public Property Quantidade As Decimal?
        Public Property Largura As Double?
        Public Property Altura As Double?
        Public Property Area As Decimal?
        Public Property Area_Unit As Decimal?
        Public Property Peso_Unit As Double?
        Public Property Peso_TL As Double?
        Public Property Preco_M2 As Decimal?
        Public Property Preco_Unit As Decimal?
        Public Property PrecoBase As Decimal?
        Public Property PrecoManual As Boolean?
        Public Property MdCalc As String
        Public Property ChMdCalc As Boolean?
        Public Property Desconto_1 As Decimal?
        Public Property Desconto_2 As Decimal?
        Public Property Desconto_3 As Decimal?
        Public Property Descontos As Decimal?
        Public Property Preco_Total As Decimal?
        Public Property Taxa_Iva As Decimal?
        Public Property Valor_Iva As Decimal?
        Public Property TaxCode As String
        Public Property TaxCountryRegion As String
        Public Property RIsencao As String
        Public Property RIsencaoCode As String
        Public Property CodWork As String
        Public Property Notas As String
        Public Property CaixaDp As String
        Public Property Cod_Prod_Dp As String
        Public Property ValorCXDP As Decimal?
        Public Property CaixaTrp As String
        Public Property Cod_Prod_Trp As String
        Public Property ValorCXTP As Decimal?
        Public Property ArestaMM As Integer?
        Public Property ArestaMM_2 As Integer?
        Public Property ArestaMM_3 As Integer?
        Public Property NArestasLarg As Integer?
        Public Property NArestasAlt As Integer?
        Public Property NPerfilAlt As Integer?
        Public Property NPerfilLarg As Integer?
        Public Property Instalacao As String
        Public Property Forma As String
        Public Property Prioritario As Boolean?
        Public Property Agravamentos As Boolean?
        Public Property Decalado As Boolean?
        Public Property QuantProduzir As Integer?
        Public Property QuantProduzido As Integer?
        Public Property Quant_Seguranca As Integer?
        Public Property CPrdDesc As String
        Public Property QtCPrd As String
        Public Property Imagem As Byte()
        Public Property Valor1 As Decimal?
        Public Property Valor2 As Decimal?
        Public Property Valor3 As Decimal?
        Public Property Optimizado As Boolean?
        Public Property Optimizado2 As Boolean?
        Public Property Optimizado3 As Boolean?
        Public Property AreaOptz As Decimal?
        Public Property Area_Unit_Optz As Decimal?
        Public Property Area_Total_Optz As Decimal?
        Public Property Peso_Unit_Optz As Decimal?
        Public Property Peso_Total_Optz As Decimal?
        Public Property LargOpti_1 As Integer?
        Public Property AltOpti_1 As Integer?
        Public Property LargOpti_2 As Integer?
        Public Property AltOpti_2 As Integer?
        Public Property LargOpti_3 As Integer?
        Public Property AltOpti_3 As Integer?
        Public Property Executing As Boolean?
        Public Property Pronto As Boolean?
        Public Property CodFT As String
        Public Property Export_FT As Boolean?
        Public Property CodORC As String
        Public Property Export_ORC As Boolean?
        Public Property CodGRM As String
        Public Property Export_GRM As Boolean?
        Public Property CodGT As String
        Public Property Export_GT As Boolean?
        Public Property CodGTO As String
        Public Property Export_GTO As Boolean?
        Public Property CodNTD As String
        Public Property Export_NTD As Boolean?
        Public Property CodNTC As String
        Public Property Export_NTC As Boolean?
        Public Property CodVND As String
        Public Property Export_VND As Boolean?
        Public Property CodDEV As String
        Public Property Export_DEV As Boolean?
        Public Property CodOP As String
        Public Property Export_OP As Boolean?
        Public Property CodOPM As String
        Public Property Export_OPM As Boolean?
        Public Property CodOPNC As String
        Public Property Export_OPNC As Boolean?
        Public Property CodOPMT As String
        Public Property Export_OPMT As Boolean?
        Public Property CodEMP As String
        Public Property Export_EMP As Boolean?
        Public Property CodENC As String
        Public Property Export_ENC As Boolean?
        Public Property Cod_NC As String
        Public Property Export_NC As Boolean?
        Public Property CodFT_FC As String
        Public Property Export_FT_FC As Boolean?
        Public Property CodGRM_FC As String
        Public Property Export_GRM_FC As Boolean?
        Public Property CodGT_FC As String
        Public Property Export_GT_FC As Boolean?
        Public Property CodGTO_FC As String
        Public Property Export_GTO_FC As Boolean?
        Public Property CodVND_FC As String
        Public Property Export_VND_FC As Boolean?

        ''' <summary>
        ''' The constructor only forwards the context and the two optional identifiers to
        ''' AbstractEntity. Any lookup or loading by those identifiers happens in the base class.
        ''' </summary>
        Public Sub New(modelContext As ModelContext, Optional ByVal id As Object = Nothing, Optional ByVal id2 As Object = Nothing)
            MyBase.New(modelContext, id, id2)
        End Sub

        ''' <summary>
        ''' These values bind the entity to DOCUMENTO_LN with Codigo_Auto as its auto key. Text
        ''' limits are recorded for two columns only: 30 for Cod_Prod and 4 for RIsencaoCode.
        ''' </summary>
        Protected Overrides Sub TableMetaSetup()
            TableName = "DOCUMENTO_LN"
            TableKey = "Codigo_Auto"
            TableIsKeyAuto = True
            TableFieldTextSizes.Add("Cod_Prod", 30)
            TableFieldTextSizes.Add("RIsencaoCode", 4)
        End Sub

        Public Function GetProduto() As ProdutosTable
            ' An entity that is not loaded returns Nothing before any lookup, so an unset Cod_Prod
            ' is never used to search for a product. Otherwise the related product is fetched by
            ' Cod_Prod.
            If Not IsLoaded Then Return Nothing
            Return GetRelated(Of ProdutosTable)(Cod_Prod, True)
        End Function

        Public Function GetIsencaoIva() As IsencoesIvaTable
            ' This works like GetProduto but is keyed by RIsencaoCode. UpdateRIsencao treats a
            ' Nothing result as a failed lookup and stops before saving.
            If Not IsLoaded Then Return Nothing
            Return GetRelated(Of IsencoesIvaTable)(RIsencaoCode, True)
        End Function

        ''' <summary>
        ''' The VAT type of the line: the product's (PRODUTOS.IVA) when its rate is the line's,
        ''' else the active type of that rate in the line's region. Failures are told in message.
        ''' </summary>
        Public Function GetTipoIva3(ByRef message As String) As TiposIvaTable
            ' Every failure path assigns message and returns Nothing. On success message is left
            ' as the caller passed it, so callers should test the returned value, not the text.
            If Not IsLoaded Then message = "Document Line Not Loaded" : Return Nothing
            ' A rate is required because both the product check and the fallback search compare
            ' against Taxa_Iva.
            If Not Taxa_Iva.HasValue Then message = "Empty Document Line VAT Tax" : Return Nothing
            Dim produto = GetProduto()
            ' The product's own VAT type is preferred, but only if it loads, is active and has
            ' exactly the line's rate. For example, a product type at 23 on a line at 6 is
            ' rejected and the search below runs instead.
            If produto IsNot Nothing AndAlso Not String.IsNullOrWhiteSpace(produto.IVA) Then
                Dim tipo As New TiposIvaTable(ModelContext, produto.IVA)
                If tipo.Refresh() AndAlso tipo.Taxa = Taxa_Iva AndAlso tipo.Activo = True Then Return tipo
            End If
            ' This reads every active VAT type whose rate equals the line's. Nothing here means
            ' the read itself failed, which is different from an empty result that reaches the
            ' not-found message below.
            Dim tipos = ListOf(Of TiposIvaTable)(New Dictionary(Of String, Object) From {{"Taxa", Taxa_Iva}, {"Activo", True}})
            If IsNothing(tipos) Then message = "Error Reading VAT Types" : Return Nothing
            ' A line with a blank TaxCountryRegion accepts the first type returned. Otherwise the
            ' first type whose region equals the line's region wins. The order depends on the
            ' collection ListOf returns.
            Dim found = tipos.Values.FirstOrDefault(Function(t) String.IsNullOrWhiteSpace(TaxCountryRegion) OrElse t.TaxCountryRegion = TaxCountryRegion)
            ' If no type matches the region, any active type with the same rate is accepted. So a
            ' line at 6 whose region has no type still gets a 6 type from another region.
            If found Is Nothing Then found = tipos.Values.FirstOrDefault()
            ' The rate is formatted with the invariant culture, so 6.5 appears as "6.5" whatever
            ' the current locale is. found stays Nothing and is returned as such.
            If found Is Nothing Then message = "No VAT Type For Document Line VAT Tax " & Taxa_Iva.Value.ToString(Globalization.CultureInfo.InvariantCulture)
            Return found
        End Function

        ''' <summary>Sets the exemption text from ISENCOES_IVA for a 0% line, clears it otherwise, and saves both columns.</summary>
        Public Function UpdateRIsencao() As Boolean
            ' When the entity is not loaded, the method returns False and nothing is saved.
            If Not IsLoaded Then Return False
            ' A null rate counts as 0 and takes the exemption branch. Any non-zero rate clears
            ' both the text and the code, since an exemption applies only to 0% lines.
            If If(Taxa_Iva, 0D) <> 0D Then
                RIsencao = Nothing
                RIsencaoCode = Nothing
            ElseIf Not String.IsNullOrWhiteSpace(RIsencaoCode) Then
                Dim isencao = GetIsencaoIva()
                ' If the exemption row cannot be found, the method returns False before Save, so
                ' neither column is written.
                If isencao Is Nothing Then Return False
                RIsencao = isencao.Mencao_Doc
            End If
            ' Only the two exemption columns are passed to Save, and its result becomes the
            ' method's result.
            Return Save("RIsencao", "RIsencaoCode")
        End Function
    End Class
End Namespace
