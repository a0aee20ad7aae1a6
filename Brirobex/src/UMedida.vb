''' <summary>Units of measure of the products. Maintenance of UMEDIDA (TabelaSimples).</summary>
Public Class UMedida
    Inherits TabelaSimples

    ''' <summary>
    ''' One adapter serves both Carrega and Grava, so loading and saving UMEDIDA share the same
    ''' table mapping.
    ''' </summary>
    Private ReadOnly UMEDIDATableAdapter As New BrirobexDatasetTableAdapters.UMEDIDATableAdapter()

    Public Sub New()
        MyBase.New()
        ' Each "Column:Caption" pair couples a UMEDIDA column name with the Portuguese caption
        ' shown for it.
        Configura("Unidades de Medida", Me.BrirobexDataSet.UMEDIDA, "Cod_UM:Código", "Descricao:Descrição")
    End Sub

    Protected Overrides Sub Carrega()
        Me.UMEDIDATableAdapter.Fill(Me.BrirobexDataSet.UMEDIDA)
    End Sub

    Protected Overrides Sub Grava()
        ' Update sends back only the rows added, changed or deleted since the last Fill.
        Me.UMEDIDATableAdapter.Update(Me.BrirobexDataSet.UMEDIDA)
    End Sub

End Class
