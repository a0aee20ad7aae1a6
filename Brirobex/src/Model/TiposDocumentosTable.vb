Namespace Model
    ''' <summary>A document type (TIPOS_DOCUMENTOS): Codigo is the Tipo_Doc of the documents; Contador numbers the temporary codes.</summary>
    Public Class TiposDocumentosTable
        Inherits AbstractEntity

        ''' <summary>
        ''' Backing field of the auto key. Only this class or derived ones can set it, through the
        ''' Protected setter.
        ''' </summary>
        Private _Codigo_Auto As Long
        Public Property Codigo_Auto As Long
            Get
                Return _Codigo_Auto
            End Get
            Protected Set(value As Long)
                _Codigo_Auto = value
            End Set
        End Property
        ''' <summary>
        ''' Codigo is nullable even though TableMetaSetup declares it as the second key.
        ''' </summary>
        Public Property Codigo As Integer?
        Public Property Descricao As String
        Public Property Abreviatura As String
        Public Property TmpAbrv As String
        Public Property Contador As Integer?
        Public Property NCopias As Byte?

        Public Sub New(modelContext As ModelContext, Optional ByVal id As Object = Nothing, Optional ByVal id2 As Object = Nothing)
            MyBase.New(modelContext, id, id2)
        End Sub

        Protected Overrides Sub TableMetaSetup()
            TableName = "TIPOS_DOCUMENTOS"
            TableKey = "Codigo_Auto"
            TableKey2 = "Codigo"
            TableIsKeyAuto = True
        End Sub
    End Class
End Namespace
