' Each BtnOk click on the Resumo_Vendas form runs Actualiza, the handler's only step.
Imports System.CodeDom.Compiler
Imports System.Data.SqlClient
Imports DevComponents.DotNetBar

Partial Public Class Resumo_Vendas
    Inherits DevComponents.DotNetBar.Office2007Form

    Private Sub BtnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOk.Click
        ' The sender and event arguments go unused.
        Actualiza()
    End Sub
End Class
