''' <summary>
''' The online orders (table PEDIDOS_ONLINE, which exists only where the online shop writes it;
''' Principal shows the button only then), newest rows as the table gives them.
''' </summary>
Public Class PedidosOnline
    Inherits ListaConsulta

    Public Sub New()
        MyBase.New()
        Me.Text = "Encomendas Online"
        Consulta = "SELECT * FROM PEDIDOS_ONLINE"
    End Sub

End Class
