Namespace Model
    ''' <summary>A product's price in a price table (TBPRECOS_LN); MdCalculo is its MODO_CALCULO.</summary>
    Public Class TbPrecosLnTable
        Inherits AbstractEntity

        Private _ID As Long
        Public Property ID As Long
            Get
                Return _ID
            End Get
            Protected Set(value As Long)
                _ID = value
            End Set
        End Property
        ''' <summary>
        ''' Id_CB holds the ID of the owning TBPRECOS_CB row, and CodProduto the product's second
        ''' key; GetLine filters on both.
        ''' </summary>
        Public Property Id_CB As Long?
        Public Property CodProduto As String
        Public Property Preco As Decimal?
        Public Property MdCalculo As Integer?
        Public Property Visivel As Boolean?
        Public Property Modificado As String

        Public Sub New(modelContext As ModelContext, Optional ByVal id As Object = Nothing, Optional ByVal id2 As Object = Nothing)
            MyBase.New(modelContext, id, id2)
        End Sub

        Protected Overrides Sub TableMetaSetup()
            TableName = "TBPRECOS_LN"
            TableKey = "ID"
            TableIsKeyAuto = True
            ' CodProduto is registered with a text size of 30, the only sized field of this table.
            TableFieldTextSizes.Add("CodProduto", 30)
        End Sub

        ''' <summary>
        ''' Gives Nothing for a line that is not loaded. Otherwise the mode comes from GetRelated
        ''' keyed by MdCalculo, which may itself be null.
        ''' </summary>
        Public Function GetModoCalculo() As ModoCalculoTable
            If Not IsLoaded Then Return Nothing
            Return GetRelated(Of ModoCalculoTable)(MdCalculo)
        End Function
    End Class
End Namespace
