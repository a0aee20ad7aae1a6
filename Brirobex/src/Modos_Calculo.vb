''' <summary>Price calculation modes of the products and price tables. Maintenance of MODO_CALCULO (TabelaSimples).</summary>
Public Class Modos_Calculo
    Inherits TabelaSimples

    Private ReadOnly MODO_CALCULOTableAdapter As New BrirobexDatasetTableAdapters.MODO_CALCULOTableAdapter()

    Public Sub New()
        MyBase.New()
        ' Configura takes the title, the MODO_CALCULO DataTable and "column:caption" pairs.
        ' Carrega and Grava use the adapter declared above on that same table.
        Configura("Modos de Cálculo", Me.BrirobexDataSet.MODO_CALCULO, "Cod_Modo:Código", "Descricao:Descrição", "Unid:Unidade")
    End Sub

    Protected Overrides Sub Carrega()
        Me.MODO_CALCULOTableAdapter.Fill(Me.BrirobexDataSet.MODO_CALCULO)
    End Sub

    Protected Overrides Sub Grava()
        ' Update writes back the added, changed and deleted rows of the DataTable.
        Me.MODO_CALCULOTableAdapter.Update(Me.BrirobexDataSet.MODO_CALCULO)
    End Sub

End Class
