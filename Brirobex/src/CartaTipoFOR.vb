''' <summary>The form letter of CartaTipo for the suppliers the caller selected (CartaTipoFOR.frx).</summary>
Public Class CartaTipoFOR
    Inherits CartaTipo

    Public Sub New(ByVal selectCount As String)
        MyBase.New(selectCount)
        Me.Text = "Carta Tipo Fornecedores"
        Relatorio = "CartaTipoFOR"
    End Sub

End Class
