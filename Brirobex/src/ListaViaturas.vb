''' <summary>The vehicles list that Viaturas opens. Printed by Listagem_Viaturas.frx.</summary>
Public Class ListaViaturas
    Inherits ListaConsulta

    Public Sub New()
        MyBase.New()
        Me.Text = "Listagem de Viaturas"
        Consulta = "SELECT [Código] AS Codigo, Descricao, Matricula FROM VIATURAS ORDER BY Descricao"
        Relatorio = "Listagem_Viaturas"
        Cabecalhos = New String() {"Codigo:Código", "Descricao:Descrição", "Matricula:Matrícula"}
    End Sub

End Class
