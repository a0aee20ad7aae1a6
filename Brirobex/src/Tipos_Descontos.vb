''' <summary>Discount types. Maintenance of TIPOS_DESCONTOS (TabelaSimples).</summary>
Public Class Tipos_Descontos
    Inherits TabelaSimples

    ''' <summary>
    ''' One adapter serves both overrides: Carrega fills BrirobexDataSet.TIPOS_DESCONTOS and Grava
    ''' sends that same table's changes back with Update. It is the same table the constructor hands
    ''' to Configura.
    ''' </summary>
    Private ReadOnly TIPOS_DESCONTOSTableAdapter As New BrirobexDatasetTableAdapters.TIPOS_DESCONTOSTableAdapter()

    Public Sub New()
        MyBase.New()
        Configura("Tipos de Descontos", Me.BrirobexDataSet.TIPOS_DESCONTOS, "Codigo:Código", "Descricao:Descrição")
    End Sub

    Protected Overrides Sub Carrega()
        Me.TIPOS_DESCONTOSTableAdapter.Fill(Me.BrirobexDataSet.TIPOS_DESCONTOS)
    End Sub

    Protected Overrides Sub Grava()
        Me.TIPOS_DESCONTOSTableAdapter.Update(Me.BrirobexDataSet.TIPOS_DESCONTOS)
    End Sub

End Class
