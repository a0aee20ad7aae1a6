''' <summary>
''' State of a document (an order): whether it is issued, in production, ready or printed, and
''' for each line whether it went into a transport guide, a delivery note or an invoice.
''' </summary>
Public Class EstadoOrdem
    Inherits ListaConsulta

    Public Sub New(ByVal codDoc As String)
        MyBase.New()
        Me.Text = "Estado do Documento " & codDoc
        Parametros("@Codigo") = codDoc
        Consulta = "SELECT Linha, Cod_Prod, Descricao, Quantidade, Export_GT, Export_GRM, Export_FT FROM DOCUMENTO_LN " &
            "WHERE Codigo = (SELECT Codigo_Auto FROM DOCUMENTO_CB WHERE Codigo = @Codigo) ORDER BY Linha"
        Cabecalhos = New String() {"Cod_Prod:Artigo", "Descricao:Descrição", "Export_GT:Em Guia", "Export_GRM:Em Guia Remessa", "Export_FT:Facturada"}
    End Sub

    Protected Overrides Function Resumo() As String
        Dim dt As DataTable = Le("SELECT Nome_Cliente, DataEmissao, Data_Entrega, Emitir, Executing, Pronto, OPrinted FROM DOCUMENTO_CB WHERE Codigo = @Codigo")
        If dt.Rows.Count = 0 Then Return "Documento não encontrado!"
        Dim r As DataRow = dt.Rows(0)
        Return r("Nome_Cliente").ToString & "    Emissão: " & Data(r("DataEmissao")) & "    Entrega: " & Data(r("Data_Entrega")) & vbCrLf &
            "Emitido: " & SimNao(r("Emitir")) & "    Em execução: " & SimNao(r("Executing")) & "    Pronto: " & SimNao(r("Pronto")) & "    Impresso: " & SimNao(r("OPrinted"))
    End Function

    Private Shared Function Data(ByVal valor As Object) As String
        Return If(IsDBNull(valor), "", CDate(valor).ToShortDateString)
    End Function

    Private Shared Function SimNao(ByVal valor As Object) As String
        Return If(Not IsDBNull(valor) AndAlso CBool(valor), "Sim", "Não")
    End Function

End Class
