Partial Class CreditPass

    ''' <summary>
    ''' The credit-limit prompt of Documentos: the option whose code is asked (only "LimiteCredito",
    ''' the code CreditPass checks) and the text shown above the code box.
    ''' </summary>
    Public Sub New(ByVal optionName As String, ByVal prompt As String)
        Me.New()
        Me.Controls("Label1").Text = prompt
    End Sub

End Class
