Namespace Model
    ''' <summary>A price table (TBPRECOS_CB) with one TBPRECOS_LN line per product.</summary>
    Public Class TbPrecosCbTable
        Inherits AbstractEntity

        ''' <summary>
        ''' ID can be set only from this class or derived ones (Protected Set), so callers cannot
        ''' assign it; TableMetaSetup marks it as the auto key.
        ''' </summary>
        Private _ID As Long
        Public Property ID As Long
            Get
                Return _ID
            End Get
            Protected Set(value As Long)
                _ID = value
            End Set
        End Property
        Public Property Descricao As String
        Public Property Activa As Boolean?
        Public Property Data_Criacao As Date?
        Public Property Modificado As String

        Public Sub New(modelContext As ModelContext, Optional ByVal id As Object = Nothing, Optional ByVal id2 As Object = Nothing)
            MyBase.New(modelContext, id, id2)
        End Sub

        Protected Overrides Sub TableMetaSetup()
            TableName = "TBPRECOS_CB"
            TableKey = "ID"
            TableIsKeyAuto = True
        End Sub

        ''' <summary>The line of the product; a blank one when the table has none, Nothing when the read fails.</summary>
        Public Function GetLine(produto As ProdutosTable) As TbPrecosLnTable
            ' An unloaded table or a missing product gives Nothing, the same result as a failed
            ' read. Or evaluates both sides, which is harmless here because IsNothing does not
            ' dereference produto.
            If Not IsLoaded Or IsNothing(produto) Then Return Nothing
            ' Lines are matched on this table's EntityId and the product's EntityId2, ordered by
            ' ID descending. When a product has several lines, the first value returned is the one
            ' kept.
            Dim lines = ListOf(Of TbPrecosLnTable)(New Dictionary(Of String, Object) From {{"Id_CB", EntityId}, {"CodProduto", produto.EntityId2}}, New Dictionary(Of String, String) From {{"ID", "DESC"}})
            If IsNothing(lines) Then Return Nothing
            ' No matching line gives a new TbPrecosLnTable created without an id on the same
            ' ModelContext, not Nothing.
            Return If(lines.Count = 0, New TbPrecosLnTable(ModelContext), lines.Values.First())
        End Function
    End Class
End Namespace
