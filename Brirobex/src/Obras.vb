''' <summary>Works (building sites) that documents name in Cod_Obra. Maintenance of OBRAS (TabelaSimples).</summary>
Public Class Obras
    Inherits TabelaSimples

    Private ReadOnly OBRASTableAdapter As New BrirobexDatasetTableAdapters.OBRASTableAdapter()

    Public Sub New()
        MyBase.New()
        Configura("Obras", Me.BrirobexDataSet.OBRAS, "Codigo:Código", "Descricao:Descrição")
    End Sub

    Protected Overrides Sub Carrega()
        Me.OBRASTableAdapter.Fill(Me.BrirobexDataSet.OBRAS)
    End Sub

    Protected Overrides Sub Grava()
        Me.OBRASTableAdapter.Update(Me.BrirobexDataSet.OBRAS)
    End Sub

End Class
