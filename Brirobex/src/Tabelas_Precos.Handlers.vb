Partial Public Class Tabelas_Precos

    ''' <summary>
    ''' The button that opens the price list of glass transformations (ListaDePrecos), on the
    ''' tables' toolbar; Button1_Click opens it.
    ''' </summary>
    Friend WithEvents Button1 As New ToolStripButton("Lista de Preços")

    Private Sub Tabelas_Precos_Load_ListaPrecos(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.TBPRECOS_CBBindingNavigator.Items.Add(Button1)
    End Sub

End Class
