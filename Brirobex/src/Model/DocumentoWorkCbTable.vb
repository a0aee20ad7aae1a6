Namespace Model
    ''' <summary>The work header of a document (DOCUMENTO_WORK_CB), tied to it by its code.</summary>
    Public Class DocumentoWorkCbTable
        Inherits AbstractEntity

        ''' <summary>
        ''' Backing field for Codigo_Auto; because the property's setter is Protected, code outside
        ''' the class hierarchy can read the key but never assign it.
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
        Public Property CodDocumento As String

        ''' <summary>
        ''' id and id2 go straight to AbstractEntity; EntityContext.Query creates instances with
        ''' both as Nothing and then fills them from a row.
        ''' </summary>
        Public Sub New(modelContext As ModelContext, Optional ByVal id As Object = Nothing, Optional ByVal id2 As Object = Nothing)
            MyBase.New(modelContext, id, id2)
        End Sub

        ''' <summary>
        ''' Gives the base class the table name, the key column and its auto flag; CodDocumento's
        ''' size of 20 is the only text size registered.
        ''' </summary>
        Protected Overrides Sub TableMetaSetup()
            TableName = "DOCUMENTO_WORK_CB"
            TableKey = "Codigo_Auto"
            TableIsKeyAuto = True
            TableFieldTextSizes.Add("CodDocumento", 20)
        End Sub
    End Class
End Namespace
