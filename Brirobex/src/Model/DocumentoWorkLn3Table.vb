Namespace Model
    ''' <summary>A work line (DOCUMENTO_WORK_LN_3) of a document line (CodLinhaDocumento).</summary>
    Public Class DocumentoWorkLn3Table
        Inherits AbstractEntity

        ''' <summary>
        ''' Backing field of the key; only code inside the class hierarchy can assign it through the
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
        ''' Numeric link to a document line; nullable, so a row can exist without one.
        ''' </summary>
        Public Property CodLinhaDocumento As Long?
        ''' <summary>
        ''' Both flags are nullable Booleans, which keeps "not set" apart from False.
        ''' </summary>
        Public Property Executing As Boolean?
        Public Property Pronto As Boolean?

        Public Sub New(modelContext As ModelContext, Optional ByVal id As Object = Nothing, Optional ByVal id2 As Object = Nothing)
            MyBase.New(modelContext, id, id2)
        End Sub

        ''' <summary>
        ''' Only the table name, the key and the auto flag are set; with no String properties there
        ''' are no text sizes to register.
        ''' </summary>
        Protected Overrides Sub TableMetaSetup()
            TableName = "DOCUMENTO_WORK_LN_3"
            TableKey = "Codigo_Auto"
            TableIsKeyAuto = True
        End Sub
    End Class
End Namespace
