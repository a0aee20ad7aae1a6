''' <summary>Departments of the employees (Vendedores). Maintenance of DEPARTAMENTOS (TabelaSimples).</summary>
Public Class Departamentos
    Inherits TabelaSimples

    ''' <summary>
    ''' The adapter fills and saves DEPARTAMENTOS in the form's data set. Configura receives the
    ''' columns as "field:heading" pairs.
    ''' </summary>
    Private ReadOnly DEPARTAMENTOSTableAdapter As New BrirobexDatasetTableAdapters.DEPARTAMENTOSTableAdapter()

    Public Sub New()
        MyBase.New()
        Configura("Departamentos", Me.BrirobexDataSet.DEPARTAMENTOS, "Codigo:Código", "Descricao:Descrição")
    End Sub

    Protected Overrides Sub Carrega()
        ' Carrega reloads the table from the database. Grava sends its pending changes back
        ' through the same adapter.
        Me.DEPARTAMENTOSTableAdapter.Fill(Me.BrirobexDataSet.DEPARTAMENTOS)
    End Sub

    Protected Overrides Sub Grava()
        Me.DEPARTAMENTOSTableAdapter.Update(Me.BrirobexDataSet.DEPARTAMENTOS)
    End Sub

End Class
