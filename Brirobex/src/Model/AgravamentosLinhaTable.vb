' Maps the agravamentos_linha table as an AbstractEntity, one instance per row, whose properties
' hold the row's columns while TableMetaSetup gives the base class the table name, the
' auto-flagged key Codigo_Auto and the sizes of the Descricao, Metodo and Valor columns.
Namespace Model

    ''' <summary>
    ''' Classe de mapeamento da Tabela agravamentos_linha 
    ''' </summary>
    Public Class AgravamentosLinhaTable
        Inherits AbstractEntity

        Private _Codigo_Auto As Long

        ''' <summary>
        ''' Codigo_Auto is the key column named in TableMetaSetup; its setter is Protected, so only
        ''' this class and its subclasses can assign it, while any caller can read it.
        ''' </summary>
        Public Property Codigo_Auto As Long
            Get
                Return _Codigo_Auto
            End Get
            Protected Set(value As Long)
                _Codigo_Auto = value
            End Set
        End Property

        Public Property Codigo() As System.Nullable(Of Long)

        Public Property Descricao() As String

        Public Property Valor() As System.Nullable(Of Decimal)

        Public Property Metodo() As String

        Sub New(modelContext As ModelContext, Optional id As Object = Nothing, Optional id2 As Object = Nothing)
            MyBase.New(modelContext, id, id2)
        End Sub

        Protected Overrides Sub TableMetaSetup()
            TableName = "agravamentos_linha"
            TableKey = "Codigo_Auto"
            TableIsKeyAuto = True
            TableFieldTextSizes.Add("Descricao", 250)
            TableFieldTextSizes.Add("Metodo", 10)
            TableFieldDecimalSizes.Add("Valor", 18.3)
        End Sub

        Public Overrides Function Clone() As Object
            Throw New NotImplementedException()
        End Function

    End Class


End Namespace
