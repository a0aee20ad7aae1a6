''' <summary>The VAT rates list that Tipos_IVA opens. Printed by Listagem_Tipos_Iva.frx.</summary>
Public Class Lista_Tipos_Iva
    Inherits ListaConsulta

    Public Sub New()
        MyBase.New()
        Me.Text = "Listagem de Taxas de IVA"
        Consulta = "SELECT Codigo, Descricao, Taxa, Activo FROM TIPOS_IVA ORDER BY Codigo"
        Relatorio = "Listagem_Tipos_Iva"
        Cabecalhos = New String() {"Codigo:Código", "Descricao:Descrição", "Taxa:Taxa (%)"}
    End Sub

End Class
