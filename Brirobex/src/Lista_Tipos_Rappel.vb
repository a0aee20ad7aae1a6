''' <summary>The rappel types list that Tipos_Rappel opens. Printed by Listagem_Tipos_Rappel.frx.</summary>
Public Class Lista_Tipos_Rappel
    Inherits ListaConsulta

    Public Sub New()
        MyBase.New()
        Me.Text = "Listagem de Tipos de Rappel"
        Consulta = "SELECT Codigo, Desconto, Limite_Inf, Limite_Sup FROM TIPO_RAPPEL ORDER BY Codigo"
        Relatorio = "Listagem_Tipos_Rappel"
        ' Each entry starts with a column of Consulta before the colon, and each of the four
        ' selected columns has one entry.
        Cabecalhos = New String() {"Codigo:Código", "Desconto:Desconto (%)", "Limite_Inf:Limite Inferior", "Limite_Sup:Limite Superior"}
    End Sub

End Class
