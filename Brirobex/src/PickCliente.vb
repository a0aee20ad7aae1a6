''' <summary>
''' Picks a customer (Letras: the customer of a bill). The caller reads the chosen row of
''' CLIENTESDataGridView: cell 0 the code, cell 1 the name. tipo is "1" in its only caller, the
''' customers' list.
''' </summary>
Public Class PickCliente
    Inherits Escolha

    Public Sub New(ByVal tipo As String)
        MyBase.New()
        Me.Text = "Escolher Cliente"
        Consulta = "SELECT Codigo_Manual, Nome_Cliente, NIF, Localidade FROM CLIENTES ORDER BY Nome_Cliente"
        Pesquisa = New String() {"Codigo_Manual", "Nome_Cliente", "NIF"}
        Cabecalhos = New String() {"Codigo_Manual:Código", "Nome_Cliente:Nome"}
    End Sub

    Public ReadOnly Property CLIENTESDataGridView() As DataGridView
        Get
            Return DgvEscolha
        End Get
    End Property

End Class
