' Represents one row of the "produtos" table: nullable fields mirror the columns, the constructor
' fills defaults for a new product, and TableMetaSetup gives the base entity the table name, the
' two keys and the column sizes. The Get* helpers load related records through ModelContext. Each
' helper first requires a loaded, undeleted entity with an id and returns Nothing otherwise. They
' match on different keys: price lines use Codigo through EntityId2, supplier rows use EntityId,
' and the purchase-document query binds Codigo as a parameter sized from the text-size table that
' TableMetaSetup fills.
Imports System.Data.SqlClient

Namespace Model
  ''' <summary>
  ''' EntityId, EntityId2, EntityLastDatabaseLoad, EntityIsDeleted, ModelContext and the
  ''' TableName/TableKey metadata used here are not declared in this class and come from
  ''' AbstractEntity.
  ''' </summary>
  Public Class ProdutosTable : Inherits AbstractEntity

#Region "Campos"

#Region "Private"

    ''' <summary>
    ''' Backing field for TableKey. It is the only non-nullable numeric field, so a new entity holds
    ''' 0 until the database assigns the auto key.
    ''' </summary>
    Private _Cod_Auto As Int64
    ''' <summary>
    ''' Backing field for TableKey2. GetLastIssuedFaturaFornecedorDocumentoCb matches this value
    ''' against Documento_Ln.Cod_Prod.
    ''' </summary>
    Private _Codigo As String
    Private _Descricao As String
    Private _Categoria As String
    ''' <summary>
    ''' Nullable Booleans let Nothing stand for a NULL column. The constructor sets all six
    ''' Tipo_Prod flags to False, so only an explicit assignment or a database load makes them
    ''' Nothing.
    ''' </summary>
    Private _Tipo_Prod_1 As Boolean?
    Private _Tipo_Prod_2 As Boolean?
    Private _Tipo_Prod_3 As Boolean?
    Private _Tipo_Prod_4 As Boolean?
    Private _Tipo_Prod_5 As Boolean?
    Private _Tipo_Prod_6 As Boolean?
    Private _Peso As Double?

    Private _Cor As String
    Private _Espessura As Double?

    Private _Recorte_X1 As Double?
    Private _Recorte_Y1 As Double?
    Private _Recorte_X2 As Double?
    Private _Recorte_Y2 As Double?
    Private _Distancia_Min As Double?
    Private _Molatura As Double?
    Private _Transv_X As Double?
    Private _Transv_Y As Double?
    Private _Desperdicio_X As Double?
    Private _Desperdicio_Y As Double?
    Private _Rec_Aut_Form As Double?
    ''' <summary>
    ''' An integer, unlike the Double measurements around it. The constructor starts it at 0.
    ''' </summary>
    Private _Ang_Rec_Aut As Int32?
    Private _Armazem As String
    Private _Cavalete As String
    Private _Med_X As Double?
    Private _Med_Y As Double?
    Private _Transv_XY As String
    Private _Desperdicio As Boolean?
    Private _Notas As String
    ''' <summary>
    ''' The purchase and sale unit codes are stored as integers. GetCompraUMedida and
    ''' GetVendaUMedida turn them into string keys to load UMedidaTable.
    ''' </summary>
    Private _UM_Compra As Int32?
    Private _UM_Venda As Int32?
    Private _IVA As String
    ''' <summary>
    ''' Holds the supplier as an integer. GetProdutosFornecedores does not read it; that method
    ''' lists supplier rows by the product's Cod_Auto instead.
    ''' </summary>
    Private _Fornecedor As Int32?
    Private _Ref_Forn As String
    Private _Pelicula As Double?
    Private _Espessura2 As Double?
    Private _Camara As Double?
    Private _Pelicula2 As Double?
    Private _Espessura3 As Double?
    ''' <summary>
    ''' The four stock quantities are Decimal, not Double. TableMetaSetup gives each of them the
    ''' decimal size 18.3D.
    ''' </summary>
    Private _Existencias As Decimal?
    Private _Existen_Dispon As Decimal?
    Private _Existen_Encom As Decimal?
    Private _Existen_Min As Decimal?
    Private _CBarras As String
    Private _Modificado As String
    Private _TpPeca As Boolean?
    Private _GrupoContab As Decimal?
    Private _Move_Stock As Boolean?
    Private _Prioritario As Int32?
    Private _Tipo As String
    Private _Quant_Etiq_Print As Int32?
    Private _SubCategoria As String
    Private _QtCaixa As Decimal?
    Private _TpTemperado As Boolean?
    Private _TpArtigo As String
    Private _Visivel As Boolean?
    Private _Composto As Boolean?
    Private _CInterno As Boolean?
    Private _TipoInventario As String
    Private _FichaTecnica As String

#End Region

  ''' <summary>
  ''' Every property below passes its backing field straight through. There is no validation,
  ''' trimming or length check, so the sizes declared in TableMetaSetup are not enforced on
  ''' assignment.
  ''' </summary>
  Public Property Cod_Auto As Int64
    Get
      Return (_Cod_Auto)
    End Get
    Set(Value As Int64)
      _Cod_Auto = (Value)
    End Set
  End Property
  Public Property Codigo As String
    Get
      Return (_Codigo)
    End Get
    Set(Value As String)
      _Codigo = (Value)
    End Set
  End Property
  Public Property Descricao As String
    Get
      Return (_Descricao)
    End Get
    Set(Value As String)
      _Descricao = (Value)
    End Set
  End Property
  Public Property Categoria As String
    Get
      Return (_Categoria)
    End Get
    Set(Value As String)
      _Categoria = (Value)
    End Set
  End Property
  Public Property Tipo_Prod_1 As Boolean?
    Get
      Return (_Tipo_Prod_1)
    End Get
    Set(Value As Boolean?)
      _Tipo_Prod_1 = (Value)
    End Set
  End Property
  Public Property Tipo_Prod_2 As Boolean?
    Get
      Return (_Tipo_Prod_2)
    End Get
    Set(Value As Boolean?)
      _Tipo_Prod_2 = (Value)
    End Set
  End Property
  Public Property Tipo_Prod_3 As Boolean?
    Get
      Return (_Tipo_Prod_3)
    End Get
    Set(Value As Boolean?)
      _Tipo_Prod_3 = (Value)
    End Set
  End Property
  Public Property Tipo_Prod_4 As Boolean?
    Get
      Return (_Tipo_Prod_4)
    End Get
    Set(Value As Boolean?)
      _Tipo_Prod_4 = (Value)
    End Set
  End Property
  Public Property Tipo_Prod_5 As Boolean?
    Get
      Return (_Tipo_Prod_5)
    End Get
    Set(Value As Boolean?)
      _Tipo_Prod_5 = (Value)
    End Set
  End Property
  Public Property Tipo_Prod_6 As Boolean?
    Get
      Return (_Tipo_Prod_6)
    End Get
    Set(Value As Boolean?)
      _Tipo_Prod_6 = (Value)
    End Set
  End Property
  Public Property Peso As Double?
    Get
      Return (_Peso)
    End Get
    Set(Value As Double?)
      _Peso = (Value)
    End Set
  End Property

  Public Property Cor As String
    Get
      Return (_Cor)
    End Get
    Set(Value As String)
      _Cor = (Value)
    End Set
  End Property
  Public Property Espessura As Double?
    Get
      Return (_Espessura)
    End Get
    Set(Value As Double?)
      _Espessura = (Value)
    End Set
  End Property

  Public Property Recorte_X1 As Double?
    Get
      Return (_Recorte_X1)
    End Get
    Set(Value As Double?)
      _Recorte_X1 = (Value)
    End Set
  End Property
  Public Property Recorte_Y1 As Double?
    Get
      Return (_Recorte_Y1)
    End Get
    Set(Value As Double?)
      _Recorte_Y1 = (Value)
    End Set
  End Property
  Public Property Recorte_X2 As Double?
    Get
      Return (_Recorte_X2)
    End Get
    Set(Value As Double?)
      _Recorte_X2 = (Value)
    End Set
  End Property
  Public Property Recorte_Y2 As Double?
    Get
      Return (_Recorte_Y2)
    End Get
    Set(Value As Double?)
      _Recorte_Y2 = (Value)
    End Set
  End Property
  Public Property Distancia_Min As Double?
    Get
      Return (_Distancia_Min)
    End Get
    Set(Value As Double?)
      _Distancia_Min = (Value)
    End Set
  End Property
  Public Property Molatura As Double?
    Get
      Return (_Molatura)
    End Get
    Set(Value As Double?)
      _Molatura = (Value)
    End Set
  End Property
  Public Property Transv_X As Double?
    Get
      Return (_Transv_X)
    End Get
    Set(Value As Double?)
      _Transv_X = (Value)
    End Set
  End Property
  Public Property Transv_Y As Double?
    Get
      Return (_Transv_Y)
    End Get
    Set(Value As Double?)
      _Transv_Y = (Value)
    End Set
  End Property
  Public Property Desperdicio_X As Double?
    Get
      Return (_Desperdicio_X)
    End Get
    Set(Value As Double?)
      _Desperdicio_X = (Value)
    End Set
  End Property
  Public Property Desperdicio_Y As Double?
    Get
      Return (_Desperdicio_Y)
    End Get
    Set(Value As Double?)
      _Desperdicio_Y = (Value)
    End Set
  End Property
  Public Property Rec_Aut_Form As Double?
    Get
      Return (_Rec_Aut_Form)
    End Get
    Set(Value As Double?)
      _Rec_Aut_Form = (Value)
    End Set
  End Property
  Public Property Ang_Rec_Aut As Int32?
    Get
      Return (_Ang_Rec_Aut)
    End Get
    Set(Value As Int32?)
      _Ang_Rec_Aut = (Value)
    End Set
  End Property
  Public Property Armazem As String
    Get
      Return (_Armazem)
    End Get
    Set(Value As String)
      _Armazem = (Value)
    End Set
  End Property
  Public Property Cavalete As String
    Get
      Return (_Cavalete)
    End Get
    Set(Value As String)
      _Cavalete = (Value)
    End Set
  End Property
  Public Property Med_X As Double?
    Get
      Return (_Med_X)
    End Get
    Set(Value As Double?)
      _Med_X = (Value)
    End Set
  End Property
  Public Property Med_Y As Double?
    Get
      Return (_Med_Y)
    End Get
    Set(Value As Double?)
      _Med_Y = (Value)
    End Set
  End Property
  Public Property Transv_XY As String
    Get
      Return (_Transv_XY)
    End Get
    Set(Value As String)
      _Transv_XY = (Value)
    End Set
  End Property
  Public Property Desperdicio As Boolean?
    Get
      Return (_Desperdicio)
    End Get
    Set(Value As Boolean?)
      _Desperdicio = (Value)
    End Set
  End Property
  Public Property Notas As String
    Get
      Return (_Notas)
    End Get
    Set(Value As String)
      _Notas = (Value)
    End Set
  End Property
  Public Property UM_Compra As Int32?
    Get
      Return (_UM_Compra)
    End Get
    Set(Value As Int32?)
      _UM_Compra = (Value)
    End Set
  End Property
  Public Property UM_Venda As Int32?
    Get
      Return (_UM_Venda)
    End Get
    Set(Value As Int32?)
      _UM_Venda = (Value)
    End Set
  End Property
  Public Property IVA As String
    Get
      Return (_IVA)
    End Get
    Set(Value As String)
      _IVA = (Value)
    End Set
  End Property
  Public Property Fornecedor As Int32?
    Get
      Return (_Fornecedor)
    End Get
    Set(Value As Int32?)
      _Fornecedor = (Value)
    End Set
  End Property
  Public Property Ref_Forn As String
    Get
      Return (_Ref_Forn)
    End Get
    Set(Value As String)
      _Ref_Forn = (Value)
    End Set
  End Property
  Public Property Pelicula As Double?
    Get
      Return (_Pelicula)
    End Get
    Set(Value As Double?)
      _Pelicula = (Value)
    End Set
  End Property
  Public Property Espessura2 As Double?
    Get
      Return (_Espessura2)
    End Get
    Set(Value As Double?)
      _Espessura2 = (Value)
    End Set
  End Property
  Public Property Camara As Double?
    Get
      Return (_Camara)
    End Get
    Set(Value As Double?)
      _Camara = (Value)
    End Set
  End Property
  Public Property Pelicula2 As Double?
    Get
      Return (_Pelicula2)
    End Get
    Set(Value As Double?)
      _Pelicula2 = (Value)
    End Set
  End Property
  Public Property Espessura3 As Double?
    Get
      Return (_Espessura3)
    End Get
    Set(Value As Double?)
      _Espessura3 = (Value)
    End Set
  End Property
  Public Property Existencias As Decimal?
    Get
      Return (_Existencias)
    End Get
    Set(Value As Decimal?)
      _Existencias = (Value)
    End Set
  End Property
  Public Property Existen_Dispon As Decimal?
    Get
      Return (_Existen_Dispon)
    End Get
    Set(Value As Decimal?)
      _Existen_Dispon = (Value)
    End Set
  End Property
  Public Property Existen_Encom As Decimal?
    Get
      Return (_Existen_Encom)
    End Get
    Set(Value As Decimal?)
      _Existen_Encom = (Value)
    End Set
  End Property
  Public Property Existen_Min As Decimal?
    Get
      Return (_Existen_Min)
    End Get
    Set(Value As Decimal?)
      _Existen_Min = (Value)
    End Set
  End Property
  Public Property CBarras As String
    Get
      Return (_CBarras)
    End Get
    Set(Value As String)
      _CBarras = (Value)
    End Set
  End Property
  Public Property Modificado As String
    Get
      Return (_Modificado)
    End Get
    Set(Value As String)
      _Modificado = (Value)
    End Set
  End Property
  Public Property TpPeca As Boolean?
    Get
      Return (_TpPeca)
    End Get
    Set(Value As Boolean?)
      _TpPeca = (Value)
    End Set
  End Property
  Public Property GrupoContab As Decimal?
    Get
      Return (_GrupoContab)
    End Get
    Set(Value As Decimal?)
      _GrupoContab = (Value)
    End Set
  End Property
  Public Property Move_Stock As Boolean?
    Get
      Return (_Move_Stock)
    End Get
    Set(Value As Boolean?)
      _Move_Stock = (Value)
    End Set
  End Property
  Public Property Prioritario As Int32?
    Get
      Return (_Prioritario)
    End Get
    Set(Value As Int32?)
      _Prioritario = (Value)
    End Set
  End Property
  Public Property Tipo As String
    Get
      Return (_Tipo)
    End Get
    Set(Value As String)
      _Tipo = (Value)
    End Set
  End Property
  Public Property Quant_Etiq_Print As Int32?
    Get
      Return (_Quant_Etiq_Print)
    End Get
    Set(Value As Int32?)
      _Quant_Etiq_Print = (Value)
    End Set
  End Property
  Public Property SubCategoria As String
    Get
      Return (_SubCategoria)
    End Get
    Set(Value As String)
      _SubCategoria = (Value)
    End Set
  End Property
  Public Property QtCaixa As Decimal?
    Get
      Return (_QtCaixa)
    End Get
    Set(Value As Decimal?)
      _QtCaixa = (Value)
    End Set
  End Property
  Public Property TpTemperado As Boolean?
    Get
      Return (_TpTemperado)
    End Get
    Set(Value As Boolean?)
      _TpTemperado = (Value)
    End Set
  End Property
  Public Property TpArtigo As String
    Get
      Return (_TpArtigo)
    End Get
    Set(Value As String)
      _TpArtigo = (Value)
    End Set
  End Property
  Public Property Visivel As Boolean?
    Get
      Return (_Visivel)
    End Get
    Set(Value As Boolean?)
      _Visivel = (Value)
    End Set
  End Property
  Public Property Composto As Boolean?
    Get
      Return (_Composto)
    End Get
    Set(Value As Boolean?)
      _Composto = (Value)
    End Set
  End Property
  Public Property CInterno As Boolean?
    Get
      Return (_CInterno)
    End Get
    Set(Value As Boolean?)
      _CInterno = (Value)
    End Set
  End Property
  Public Property TipoInventario As String
    Get
      Return (_TipoInventario)
    End Get
    Set(Value As String)
      _TipoInventario = (Value)
    End Set
  End Property
  Public Property FichaTecnica As String
    Get
      Return (_FichaTecnica)
    End Get
    Set(Value As String)
      _FichaTecnica = (Value)
    End Set
  End Property

#End Region

#Region "Construtores"

  ''' <summary>
  ''' id and id2 go unchanged to the base constructor. The code here only supplies defaults for
  ''' columns that a new product should not leave as NULL.
  ''' </summary>
  Public Sub New(ByVal modelContext As ModelContext, Optional ByVal id As Object = Nothing, Optional ByVal id2 As Object = Nothing)
    MyBase.New(modelContext, id, id2)

    ' Código de inicialização exclusivo...
    Me.Tipo_Prod_1 = False
    ' Flags start False and measurements start 0, so that a freshly built product carries concrete
    ' values rather than Nothing for these columns.
    Me.Tipo_Prod_2 = False
    Me.Tipo_Prod_3 = False
    Me.Tipo_Prod_4 = False
    Me.Tipo_Prod_5 = False
    Me.Tipo_Prod_6 = False
    Me.Peso = 0
    Me.Ang_Rec_Aut = 0
    Me.Desperdicio = False

    ' The extra film, thickness and chamber measurements also start at 0. Espessura and the
    ' Recorte/Med fields are not set and stay Nothing.
    Me.Pelicula = 0
    Me.Espessura2 = 0
    Me.Camara = 0
    Me.Pelicula2 = 0
    Me.Espessura3 = 0

    ' All four stock counters begin at 0 so that stock arithmetic on a new product never starts
    ' from Nothing.
    Me.Existencias = 0
    Me.Existen_Dispon = 0
    Me.Existen_Encom = 0
    Me.Existen_Min = 0

    ' TpPeca and Visivel default to True, unlike the other flags. Prioritario starts at 1 and Tipo
    ' at "A", a single character that fits the size 1 declared for Tipo.
    Me.TpPeca = True
    Me.Move_Stock = False
    Me.Prioritario = 1
    Me.Tipo = "A"

    Me.Quant_Etiq_Print = 0
    Me.TpTemperado = False
    Me.Visivel = True
    Me.Composto = False
    Me.CInterno = False
    ' "M" is one character, which fits the size 1 declared for TipoInventario in TableMetaSetup.
    Me.TipoInventario = "M"
  End Sub

#End Region

#Region "Métodos Auxiliares"

  ''' <summary>
  ''' Override that declares the table mapping. The name and key strings must match the SQL schema
  ''' exactly, as the inline notes warn.
  ''' </summary>
  Protected Overrides Sub TableMetaSetup()
    TableName = "produtos"             ' Modificar conforme as tabelas da Base de Dados SQL, caso contrario já não funciona!!
    TableKey = "Cod_Auto"             ' Modificar conforme as tabelas da Base de Dados SQL, caso contrario já não funciona!!
    ' Codigo is the secondary key. GetModuloCalculo filters on it through EntityId2.
    TableKey2 = "Codigo"             ' Modificar conforme as tabelas da Base de Dados SQL, caso contrario já não funciona!!
    ' True marks Cod_Auto as generated by the database rather than supplied by this class.
    TableIsKeyAuto = True

    ' Maximum text lengths keyed by column name. The Codigo entry (50) is also read back in
    ' GetLastIssuedFaturaFornecedorDocumentoCb to size the @Cod_Prod parameter.
    TableFieldTextSizes.Add("Codigo", 50)
    TableFieldTextSizes.Add("Descricao", 100)
    TableFieldTextSizes.Add("Categoria", 50)
    TableFieldTextSizes.Add("Cor", 20)
    TableFieldTextSizes.Add("Armazem", 50)
    TableFieldTextSizes.Add("Cavalete", 50)
    ' Transv_XY is limited to two characters, while the other dimension fields are numeric.
    TableFieldTextSizes.Add("Transv_XY", 2)
    TableFieldTextSizes.Add("Notas", 250)
    TableFieldTextSizes.Add("IVA", 3)
    TableFieldTextSizes.Add("Ref_Forn", 50)
    TableFieldTextSizes.Add("CBarras", 50)
    TableFieldTextSizes.Add("Modificado", 50)
    TableFieldTextSizes.Add("Tipo", 1)
    TableFieldTextSizes.Add("SubCategoria", 50)
    TableFieldTextSizes.Add("TpArtigo", 50)
    TableFieldTextSizes.Add("TipoInventario", 1)
    TableFieldTextSizes.Add("FichaTecnica", 250)

    ' Decimal column sizes are keyed by column name in the same way. Preco_Venda has an entry even
    ' though this class declares no property of that name.
    TableFieldDecimalSizes.Add("Existencias", 18.3D)
    TableFieldDecimalSizes.Add("Existen_Dispon", 18.3D)
    TableFieldDecimalSizes.Add("Existen_Encom", 18.3D)
    TableFieldDecimalSizes.Add("Existen_Min", 18.3D)
    TableFieldDecimalSizes.Add("GrupoContab", 14D)
    TableFieldDecimalSizes.Add("Preco_Venda", 18.4D)
    TableFieldDecimalSizes.Add("QtCaixa", 18.2D)
  End Sub


  ''' <summary>
  ''' Devolve o objecto Tabela da Unidade de Medida da Compra
  ''' </summary>
  ''' <returns></returns>
  ''' <remarks></remarks>
  Public Function GetCompraUMedida() As UMedidaTable
    ' Or evaluates all three conditions. The lookup goes ahead only for an entity that has an id,
    ' has been loaded from the database and is not deleted.
    If IsNothing(EntityId) Or IsNothing(EntityLastDatabaseLoad) Or EntityIsDeleted Then Return Nothing

    ' A null UM_Compra becomes "". Otherwise the Int32 is converted to its string form, so a value
    ' of 5 gives the key "5".
    Dim compraUMKey As String = If(IsNothing(UM_Compra), "", UM_Compra)
    Dim compraUMedida As UMedidaTable = New UMedidaTable(ModelContext, compraUMKey)

    ' Se o código estiver vazio então Buscar 
    If compraUMKey.Trim = "" Then
      compraUMedida = New UMedidaTable(ModelContext)
      compraUMedida.Init()
    Else
      ' For a non-empty key, Nothing signals that the unit row could not be loaded.
      If Not compraUMedida.Refresh() Then Return Nothing
    End If

    Return compraUMedida
  End Function

  ''' <summary>
  ''' Devolve o objecto Tabela da Unidade de Medida da Venda
  ''' </summary>
  ''' <returns></returns>
  ''' <remarks></remarks>
  Public Function GetVendaUMedida() As UMedidaTable
    ' Same guard as GetCompraUMedida: an id, a database load and a not-deleted state are all
    ' required.
    If IsNothing(EntityId) Or IsNothing(EntityLastDatabaseLoad) Or EntityIsDeleted Then Return Nothing

    ' A null UM_Venda gives "", and any other value gives its string form, such as 3 giving "3".
    Dim vendaUMKey As String = If(IsNothing(UM_Venda), "", UM_Venda)
    Dim vendaUMedida As UMedidaTable = New UMedidaTable(ModelContext, vendaUMKey)

    ' Se o código estiver vazio então Buscar 
    If vendaUMKey.Trim = "" Then
      vendaUMedida = New UMedidaTable(ModelContext)
      vendaUMedida.Init()
    Else
      ' Returns Nothing when the sale unit row fails to load.
      If Not vendaUMedida.Refresh() Then Return Nothing
    End If

    Return vendaUMedida
  End Function

  ''' <summary>
  ''' Finds the calculation mode through the product's price lines, taking the line with the highest
  ''' ID.
  ''' </summary>
  Public Function GetModuloCalculo() As ModoCalculoTable
    ' This guard does not test EntityId2, although the criteria below use it.
    If IsNothing(EntityId) Or IsNothing(EntityLastDatabaseLoad) Or EntityIsDeleted Then Return Nothing

    Dim precosLn As EntityContext(Of TbPrecosLnTable) = New EntityContext(Of TbPrecosLnTable)(ModelContext, New TbPrecosLnTable(ModelContext))
    Dim precosLnCriterea As Dictionary(Of String, Object) = New Dictionary(Of String, Object)
    ' Price lines are matched by CodProduto against EntityId2, the product Codigo, not against the
    ' numeric Cod_Auto.
    precosLnCriterea.Add("CodProduto", EntityId2)
    ' Sorting by ID descending is what makes First at the end pick the newest price line.
    Dim precosLnOrder As Dictionary(Of String, String) = New Dictionary(Of String, String) From {{"ID", "DESC"}}
    Dim precosLnEntityList As Dictionary(Of String, TbPrecosLnTable) = precosLn.List(precosLnCriterea, precosLnOrder)

    ' Returns Nothing both when the list call gives Nothing and when the product has no price
    ' lines.
    If IsNothing(precosLnEntityList) Then Return Nothing
    If precosLnEntityList.Count = 0 Then Return Nothing
    ' The calculation mode comes from the first entry only. Older price lines are ignored.
    Return precosLnEntityList.First.Value.GetModoCalculo
  End Function

  ''' <summary>
  ''' Dictionary ID as ProdutosFornecedoresTable
  ''' </summary>
  ''' <returns></returns>
  Public Function GetProdutosFornecedores() As Dictionary(Of String, ProdutosFornecedoresTable)
    ' Unlike GetModuloCalculo, this guard also requires EntityId2.
    If IsNothing(EntityId) Or IsNothing(EntityId2) Or IsNothing(EntityLastDatabaseLoad) Or EntityIsDeleted Then Return Nothing

    Dim preFornecedor As EntityContext(Of ProdutosFornecedoresTable) = New EntityContext(Of ProdutosFornecedoresTable)(ModelContext, New ProdutosFornecedoresTable(ModelContext))
    Dim preFornecedorCriterea As Dictionary(Of String, Object) = New Dictionary(Of String, Object)
    ' Supplier rows are matched by CodPrdAuto against EntityId, the numeric key.
    preFornecedorCriterea.Add("CodPrdAuto", EntityId)
    ' Ascending PrecoValor puts the lowest supplier price first in the result.
    Dim preFornecedorOrder As Dictionary(Of String, String) = New Dictionary(Of String, String) From {{"PrecoValor", "ASC"}}
    Return preFornecedor.List(preFornecedorCriterea, preFornecedorOrder)
  End Function

  ''' <summary>
  ''' Obtêm o último documento de compra emitido pelo fornercedor que seja faturado baseado neste código
  ''' </summary>
  ''' <returns></returns>
  Public Function GetLastIssuedFaturaFornecedorDocumentoCb() As DocumentoCbTable
    ' Returns the most recent qualifying purchase document header, a blank header when none is
    ' found, or Nothing on any failure.
    If IsNothing(EntityId) Or IsNothing(EntityId2) Or IsNothing(EntityLastDatabaseLoad) Or EntityIsDeleted Then Return Nothing

    Dim ret As Object
    Dim lRet As Boolean
    Dim Sql As String = String.Empty
    ' The SQL type of @Cod_Prod is taken from the Codigo property's .NET type, so it follows the
    ' field declaration.
    Dim TypeCodSql As SqlDbType = GetDBType(GetPropertyType("Codigo"))
    Dim SqlParams As Dictionary(Of SqlParameter, Object) = New Dictionary(Of SqlParameter, Object)
    ' The query returns one Codigo_Auto: the newest header by DataEmissao among those with
    ' Tipo_Doc 14 or 24, Emitir = 1 and InvoiceStatus other than 'A', that has a line whose
    ' Cod_Prod equals this product's Codigo.
    Sql &= "SELECT TOP(1)" & Environment.NewLine
    Sql &= "    dcb.Codigo_Auto" & Environment.NewLine
    Sql &= "FROM Documento_Cb dcb" & Environment.NewLine
    Sql &= "LEFT OUTER JOIN Documento_Ln dln ON dcb.Codigo_Auto = dln.Codigo" & Environment.NewLine
    Sql &= "WHERE" & Environment.NewLine
    Sql &= "    (dcb.Tipo_Doc = 14 OR dcb.Tipo_Doc = 24) AND" & Environment.NewLine
    Sql &= "    dcb.Emitir = 1 AND" & Environment.NewLine
    Sql &= "    dcb.InvoiceStatus <> 'A' AND" & Environment.NewLine
    Sql &= "    dln.Cod_Prod = @Cod_Prod" & Environment.NewLine
    Sql &= "    ORDER BY dcb.DataEmissao DESC" & Environment.NewLine
    ' Codigo is registered in TableMetaSetup, so this branch normally binds the parameter with
    ' that length of 50.
    If TableFieldTextSizes.ContainsKey("Codigo") Then
      SqlParams.Add(New SqlParameter("@Cod_Prod", TypeCodSql, TableFieldTextSizes.Item("Codigo")), Codigo)
    Else
      SqlParams.Add(New SqlParameter("@Cod_Prod", TypeCodSql), Codigo)
      If TableFieldTextSizes.ContainsKey("Codigo") Then
        SqlParams.Keys.First.Precision = CByte(Math.Truncate(TableFieldDecimalSizes.Item("Codigo")))
        SqlParams.Keys.First.Scale = CByte((TableFieldDecimalSizes.Item("Codigo")) - Math.Truncate(TableFieldDecimalSizes.Item("Codigo")))
      End If
    End If
    ' lRet reports whether the scalar query ran. The header id comes back as ret.
    ret = ModelContext.ExecuteScalar(Sql, SqlParams, lRet)
    If lRet Then
      ' With no matching row, ret gives 0 here because CDbl(Nothing) is 0 in Visual Basic, and the
      ' cb < 1 test then applies.
      Dim cb As Int64 = CLng(CDbl(ret))
      Dim cbEntity As DocumentoCbTable = New DocumentoCbTable(ModelContext)
      cbEntity.Init()
      ' When no document is found, the method returns an initialised but empty DocumentoCbTable,
      ' so callers can tell "none" apart from a failure.
      If cb < 1 Then Return cbEntity

      cbEntity = New DocumentoCbTable(ModelContext, cb)
      cbEntity.Init()
      ' The header is checked before it is loaded. Failure gives Nothing, NotExists gives the
      ' keyed entity without data, and any other result loads it through Refresh.
      Select Case cbEntity.IsInDatabase()
        Case CrudOperationsResult.Failure
          Return Nothing
        Case CrudOperationsResult.NotExists
          Return cbEntity
        Case Else
          ' Returns Nothing if loading the existing header fails.
          If Not cbEntity.Refresh() Then
            Return Nothing
          Else
            Return cbEntity
          End If
      End Select
    Else
      ' When the query fails, the last exception is logged before the method returns Nothing.
      ModelContext.LogException(ModelContext.LastException)
      Return Nothing
    End If
  End Function

  Public Overrides Function Clone() As Object
    Throw New NotImplementedException
  End Function

#End Region

  End Class
End Namespace
