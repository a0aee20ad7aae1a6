''' <summary>The sales zones list that Zonas opens. Printed by Listagem_Zonas.frx.</summary>
Public Class ListaZonas
    Inherits ListaConsulta

    Public Sub New()
        MyBase.New()
        Me.Text = "Listagem de Zonas"
        Consulta = "SELECT Codigo, Descricao, Mercado FROM ZONAS ORDER BY Codigo"
        Relatorio = "Listagem_Zonas"
        Cabecalhos = New String() {"Codigo:Código", "Descricao:Descrição"}
    End Sub

End Class
