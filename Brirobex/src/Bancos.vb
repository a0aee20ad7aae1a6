''' <summary>Banks of the receipts, payments and SEPA direct debits. Maintenance of BANCOS (TabelaSimples).</summary>
Public Class Bancos
    Inherits TabelaSimples

    Private ReadOnly BANCOSTableAdapter As New BrirobexDatasetTableAdapters.BANCOSTableAdapter()

    Public Sub New()
        MyBase.New()
        Configura("Bancos", Me.BrirobexDataSet.BANCOS, "ID:Código", "Nome:Banco", "Agencia:Agência", "NumConta:N.º Conta", "NIB:NIB", "IBAN:IBAN", "SWIFT:SWIFT", "Activo:Activo", "SEPA:SEPA")
    End Sub

    ''' <summary>
    ''' Carrega and Grava share one adapter and the same BANCOS table, so Grava sends back the
    ''' changes made to the rows filled here.
    ''' </summary>
    Protected Overrides Sub Carrega()
        Me.BANCOSTableAdapter.Fill(Me.BrirobexDataSet.BANCOS)
    End Sub

    Protected Overrides Sub Grava()
        Me.BANCOSTableAdapter.Update(Me.BrirobexDataSet.BANCOS)
    End Sub

End Class
