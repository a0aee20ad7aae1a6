Namespace Model

    ''' <summary>
    ''' Classe de mapeamento da Tabela bancos 
    ''' </summary>
    Public Class BancosTable
        Inherits AbstractEntity

        ''' <summary>
        ''' Backing field for ID; only the ID property below reads or writes it.
        ''' </summary>
        Private _ID As Integer

        ''' <summary>
        ''' Any code can read ID, but only this class and its subclasses can assign it, because the
        ''' setter is Protected.
        ''' </summary>
        Public Property ID As Integer
            Get
                Return _ID
            End Get
            Protected Set(value As Integer)
                _ID = value
            End Set
        End Property

        Public Property Nome() As String

        Public Property Agencia() As String

        Public Property NumConta() As String

        Public Property NIB() As String

        Public Property IBAN() As String

        Public Property SWIFT() As String

        Public Property Activo() As System.Nullable(Of Boolean)

        Public Property SEPA() As System.Nullable(Of Boolean)

        Sub New(modelContext As ModelContext, Optional id As Object = Nothing, Optional id2 As Object = Nothing)
            ' The base constructor receives the context, id and id2 unchanged and finishes before
            ' the two defaults below are assigned.
            MyBase.New(modelContext, id, id2)
            ' Integer 0 converts to False, so a new bank starts inactive and not SEPA rather than
            ' Nothing, even though both properties allow Nothing.
            Activo = 0
            SEPA = 0
        End Sub

        Protected Overrides Sub TableMetaSetup()
            ' ID is named as the main key and Nome as the second key.
            TableName = "bancos"
            TableKey = "ID"
            TableKey2 = "Nome"
            TableIsKeyAuto = True
            ' Each of the six String properties gets a size here; Activo and SEPA are Booleans and
            ' get no entry.
            TableFieldTextSizes.Add("Nome", 100)
            TableFieldTextSizes.Add("Agencia", 150)
            TableFieldTextSizes.Add("NumConta", 50)
            TableFieldTextSizes.Add("NIB", 50)
            TableFieldTextSizes.Add("IBAN", 50)
            TableFieldTextSizes.Add("SWIFT", 50)
        End Sub

        Public Overrides Function Clone() As Object
            Throw New NotImplementedException()
        End Function

    End Class


End Namespace
