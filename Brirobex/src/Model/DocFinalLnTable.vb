Namespace Model
    ''' <summary>A signed final copy of a document line (DOCFINAL_LN); Codigo is its DOCFINAL_CB header.</summary>
    Public Class DocFinalLnTable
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
        ''' <summary>
        ''' Codigo is the Codigo_Auto of the DOCFINAL_CB header. CopyToDocFinal fills it with the
        ''' new header id instead of the copied DOCUMENTO_LN value.
        ''' </summary>
        Public Property Codigo As Long?
        Public Property Linha As Integer?
        Public Property RSHA1 As String

        Public Sub New(modelContext As ModelContext, Optional ByVal id As Object = Nothing, Optional ByVal id2 As Object = Nothing)
            MyBase.New(modelContext, id, id2)
        End Sub

        ''' <summary>
        ''' There is no second key, so a line can only be loaded by its own Codigo_Auto. Lines are
        ''' reached through DocFinalCbTable.GetLines.
        ''' </summary>
        Protected Overrides Sub TableMetaSetup()
            TableName = "DOCFINAL_LN"
            TableKey = "Codigo_Auto"
            TableIsKeyAuto = True
        End Sub

        Public Function Sign() As Boolean
            Return SignRow()
        End Function

        ''' <summary>1 valid, 0 invalid, -1 unknown.</summary>
        Public Function VerifySignature() As Integer
            ' This returns three states, not a Boolean. Callers must tell -1 (cannot be checked)
            ' apart from 0 (signature does not match).
            Return VerifyRowSignature()
        End Function
    End Class
End Namespace
