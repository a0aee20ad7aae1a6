Namespace Model
    ''' <summary>The signed final copy of an issued document header (DOCFINAL_CB), made by DocumentoCbTable.CopyToDocFinal.</summary>
    Public Class DocFinalCbTable
        Inherits AbstractEntity

        ''' <summary>
        ''' The key is database-generated (TableIsKeyAuto). The setter is protected, so code outside
        ''' the entity classes cannot change it.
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
        Public Property Codigo As String
        Public Property Tipo_Doc As Integer?
        Public Property DataEmissao As Date?
        Public Property Emitir As Boolean?
        Public Property InvoiceStatus As String
        Public Property SentAT As Boolean?
        Public Property Observacoes As String
        Public Property Criado As String
        Public Property Modificado As String
        Public Property Hash As String
        Public Property HashText As String
        Public Property HashControl As String
        ''' <summary>
        ''' RSHA1 holds the row signature. CopyToDocFinal leaves this column out when it copies, so
        ''' a new final row never carries the signature of the DOCUMENTO_CB row it came from.
        ''' </summary>
        Public Property RSHA1 As String

        Public Sub New(modelContext As ModelContext, Optional ByVal id As Object = Nothing, Optional ByVal id2 As Object = Nothing)
            MyBase.New(modelContext, id, id2)
        End Sub

        Protected Overrides Sub TableMetaSetup()
            TableName = "DOCFINAL_CB"
            ' Codigo_Auto is the key and the document code Codigo is the second key. SignAgain
            ' relies on this when it passes the code as id2 instead of the numeric id.
            TableKey = "Codigo_Auto"
            TableKey2 = "Codigo"
            TableIsKeyAuto = True
            TableFieldTextSizes.Add("Codigo", 20)
        End Sub

        Public Function GetLines() As Dictionary(Of String, DocFinalLnTable)
            ' Lines are matched on their Codigo, which holds this header's Codigo_Auto. Because
            ' `Or` evaluates both sides, both checks always run, and a missing id or a deleted
            ' header yields Nothing instead of an empty list.
            If IsNothing(EntityId) Or EntityIsDeleted Then Return Nothing
            Return ListOf(Of DocFinalLnTable)(New Dictionary(Of String, Object) From {{"Codigo", EntityId}}, New Dictionary(Of String, String) From {{"Linha", "ASC"}})
        End Function

        Public Function Sign() As Boolean
            Return SignRow()
        End Function

        ''' <summary>Signs again the stored final copy of a document that the program changed by SQL after issuing it.</summary>
        Public Shared Function SignAgain(ByVal connectionString As String, ByVal codigo As String) As Boolean
            Dim modelContext As New ModelContext(connectionString)
            Try
                ' AndAlso runs Sign only after the connection opens. A failed Open returns False
                ' without signing, and Finally closes the context in every case, including when
                ' Sign throws.
                Return modelContext.Open() AndAlso New DocFinalCbTable(modelContext, Nothing, codigo).Sign()
            Finally
                modelContext.Close()
            End Try
        End Function

        ''' <summary>1 valid, 0 invalid, -1 unknown.</summary>
        Public Function VerifySignature() As Integer
            Return VerifyRowSignature()
        End Function

        ''' <summary>Checks the document hash against the signed text kept with it.</summary>
        Public Function VerifyHash() As Boolean
            ' Hash and HashText come from the DOCUMENTO_CB row through CopyToDocFinal. An unknown
            ' result (-1, such as when there is no key file) returns False here, the same as an
            ' invalid one.
            Return DocumentoCbTable.VerifyText(HashText, Hash) = 1
        End Function
    End Class
End Namespace
