''' <summary>Payment conditions of customers, suppliers and documents. Maintenance of COND_PAGAMENTO (TabelaSimples).</summary>
Public Class Cond_Pagamento
    Inherits TabelaSimples

    ''' <summary>
    ''' The same adapter serves Carrega, which loads the table, and Grava, which writes its changes
    ''' back.
    ''' </summary>
    Private ReadOnly COND_PAGAMENTOTableAdapter As New BrirobexDatasetTableAdapters.COND_PAGAMENTOTableAdapter()

    Public Sub New()
        MyBase.New()
        Configura("Condições de Pagamento", Me.BrirobexDataSet.COND_PAGAMENTO, "Codigo:Código", "Descricao:Descrição")
    End Sub

    Protected Overrides Sub Carrega()
        Me.COND_PAGAMENTOTableAdapter.Fill(Me.BrirobexDataSet.COND_PAGAMENTO)
    End Sub

    Protected Overrides Sub Grava()
        ' Update sends the table's added, changed and deleted rows, so unchanged rows are not
        ' written.
        Me.COND_PAGAMENTOTableAdapter.Update(Me.BrirobexDataSet.COND_PAGAMENTO)
    End Sub

End Class
