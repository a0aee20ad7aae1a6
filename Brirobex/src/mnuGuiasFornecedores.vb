''' <summary>
''' Menu of the supplier guides (Principal's ButtonItem53): one button for each of its visible
''' document buttons (guia DP, remessa, devolução, empréstimo, transporte), which closes the menu
''' and opens that document as the ribbon button does. mnuEncomendas is the orders' menu.
''' </summary>
Public Class mnuGuiasFornecedores

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>The Principal buttons the menu offers.</summary>
    Protected Overridable Function Opcoes() As IEnumerable(Of DevComponents.DotNetBar.BaseItem)
        Return Principal.ButtonItem53.SubItems
    End Function

    Private Sub mnuGuiasFornecedores_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        For Each item As DevComponents.DotNetBar.BaseItem In Opcoes()
            If Not (item.Visible AndAlso item.Enabled) Then Continue For
            Dim opcao As DevComponents.DotNetBar.BaseItem = item
            Dim botao As New Button With {.Text = item.Text, .Width = 220, .Height = 32}
            AddHandler botao.Click, Sub()
                                        Me.Close()
                                        opcao.RaiseClick()
                                    End Sub
            FlowLayoutPanel1.Controls.Add(botao)
        Next
    End Sub

    Private Sub mnuGuiasFornecedores_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - FECHAR")
    End Sub

End Class
