''' <summary>Picks a product (Produtos: the component of a composite product); Artig is its code.</summary>
Public Class PickProdutos
    Inherits Escolha

    Public Artig As String = String.Empty

    Public Sub New()
        MyBase.New()
        Me.Text = "Escolher Artigo"
        Consulta = "SELECT Codigo, Descricao, Categoria FROM PRODUTOS ORDER BY Codigo"
        Pesquisa = New String() {"Codigo", "Descricao"}
        Cabecalhos = New String() {"Codigo:Código", "Descricao:Descrição"}
    End Sub

    Protected Overrides Sub Escolhido(ByVal linha As DataGridViewRow)
        Artig = linha.Cells("Codigo").Value.ToString
    End Sub

End Class
