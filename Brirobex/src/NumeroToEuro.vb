''' <summary>Amount in euros written out in words for receipts and payments.</summary>
Public Module NumeroToEuro

    Public Function NumberToEuro(ByVal Valor As Decimal) As String
        Return Funcoes_Partilhadas.Ext(Valor)
    End Function

End Module
