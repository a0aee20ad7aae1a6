''' <summary>Menu of the orders: customer orders, orders to suppliers and, where it is shown, the online orders.</summary>
Public Class mnuEncomendas
    Inherits mnuGuiasFornecedores

    Public Sub New()
        MyBase.New()
        Me.Text = "Encomendas"
    End Sub

    Protected Overrides Function Opcoes() As IEnumerable(Of DevComponents.DotNetBar.BaseItem)
        Return New DevComponents.DotNetBar.BaseItem() {Principal.ButtonItem60, Principal.ButtonItem46, Principal.ButtonItem83}
    End Function

End Class
