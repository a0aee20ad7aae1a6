''' <summary>
''' Picks the VAT exemption reason applied to every line of a document (Documentos): the active
''' rows of ISENCOES_IVA, cell 0 of DataGridView1 being "Codigo => Mencao_Doc" as the document's
''' exemption combo shows it.
''' </summary>
Public Class RIsencoesDoc
    Inherits Escolha

    Public Sub New()
        MyBase.New()
        Me.Text = "Motivos de Isenção de IVA"
        Consulta = "SELECT Codigo + ' => ' + ISNULL(Mencao_Doc, '') AS Isencao, Norma FROM ISENCOES_IVA WHERE IsActive = 1 ORDER BY Codigo"
        Pesquisa = New String() {"Isencao", "Norma"}
        Cabecalhos = New String() {"Isencao:Motivo de Isenção"}
    End Sub

    Public ReadOnly Property DataGridView1() As DataGridView
        Get
            Return DgvEscolha
        End Get
    End Property

End Class
