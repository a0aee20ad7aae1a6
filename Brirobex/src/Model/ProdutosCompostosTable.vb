Namespace Model

''' <summary>
'''  Classe de mapeamento da tabela [produtos_compostos]
''' </summary>

Public Class ProdutosCompostosTable
    Inherits AbstractEntity


#Region " Campos "


    ''' <summary>
    ''' Holds the value of the primary key column, which TableMetaSetup marks as generated
    ''' automatically.
    ''' </summary>
    Private _CodAuto As Long

    ''' <summary>
    ''' Holds the product code, which TableMetaSetup registers as the second key column.
    ''' </summary>
    Private _CodProd As String

    ''' <summary>
    ''' Stored as a plain Decimal; its size entry in TableMetaSetup is 18.3, while Preco's is 18.2.
    ''' </summary>
    Private _Quantidade As Decimal

    Private _CodComposto As String

    ''' <summary>
    ''' New records start with a price of 0 rather than Nothing, so Preco reads 0 until assigned.
    ''' Nothing is still accepted through the setter.
    ''' </summary>
    Private _Preco As Decimal? = 0

#End Region

#Region " Propriedades "


    Public Property CodAuto() As Long
        Get
            Return _CodAuto
        End Get
        Set(ByVal value As Long)
            _CodAuto = value
        End Set
    End Property

    Public Property CodProd() As String
        Get
            Return _CodProd
        End Get
        Set(ByVal value As String)
            _CodProd = value
        End Set
    End Property

    Public Property Quantidade() As Decimal
        Get
            Return _Quantidade
        End Get
        Set(ByVal value As Decimal)
            _Quantidade = value
        End Set
    End Property

    Public Property CodComposto() As String
        Get
            Return _CodComposto
        End Get
        Set(ByVal value As String)
            _CodComposto = value
        End Set
    End Property

    Public Property Preco() As Decimal?
        Get
            Return _Preco
        End Get
        Set(ByVal value As Decimal?)
            _Preco = value
        End Set
    End Property


#End Region

    ''' <summary>
    ''' Hands the model context and both optional key values straight to the AbstractEntity
    ''' constructor; this class adds no setup of its own.
    ''' </summary>
    Public Sub New(modelContext As ModelContext, Optional id As Object = Nothing, Optional ByVal id2 As Object = Nothing)
        MyBase.New(modelContext, id, id2)

    End Sub

    ''' <summary>
    ''' Describes the table to the base class: its name, the two key columns and the size limits for
    ''' text and decimal fields, each keyed by the same name as a property above.
    ''' </summary>
    Protected Overrides Sub TableMetaSetup()
        TableName = "produtos_compostos"
        TableKey = "CodAuto"
        TableKey2 = "CodProd"
        TableIsKeyAuto = True

        ' Both product code columns share the same 50-character limit.
        TableFieldTextSizes.Add("CodProd", 50)
        TableFieldTextSizes.Add("CodComposto", 50)

        TableFieldDecimalSizes.Add("Quantidade", 18.3)
        TableFieldDecimalSizes.Add("Preco", 18.2)

    End Sub

    Public Overrides Function Clone() As Object
        Throw New NotImplementedException
    End Function
End Class

End Namespace
