Namespace Inovaxe

    ''' <summary>Document types by their TIPOS_DOCUMENTOS code (DOCUMENTO_CB.Tipo_Doc).</summary>
    Public Enum DocumentType As Integer
        ''' <summary>
        ''' Each value is the Tipo_Doc number itself. Numbers not listed, such as 2 or 14, have no
        ''' member and convert to an unnamed value. GuiasAT_wbs.Movimento tests the raw numbers 7,
        ''' 15, 19 and 20, which are GuiaReqMaterial, OrcamentoFornecedor, DevolucaoMaterial and
        ''' DevolucaoDocAssistencia here.
        ''' </summary>
        FaturaCliente = 1
        OrdemProducao = 3
        OrdemProducaoModSimplificado = 4
        OrdemProducaoNivelConformidade = 5
        OrdemProducaoNivelConformidadeModTeste = 6
        GuiaReqMaterial = 7
        GuiaTransporte = 8
        GuiaTransporteOficinaAssistencia = 9
        NotaDebitoCliente = 10
        NotaCreditoCliente = 11
        OrcamentoCliente = 12
        Vendas = 13
        OrcamentoFornecedor = 15
        GuiaReqMaterialConcessao = 16
        NotaDebitoFornecedor = 17
        NotaCreditoFornecedor = 18
        DevolucaoMaterial = 19
        DevolucaoDocAssistencia = 20
        EmprestimosMaterial = 21
        GuiaTransporteAssistencia = 22
        EncomendasFornecedor = 23
        VendasBalcao = 24
        NaoConformidade = 25
        NotaDebitoEntidadeEstrangeira = 29
        NotaCreditoEntidadeEstrangeira = 31
        FaturasAdiantamentoCliente = 33
        NotaCreditoClienteAdiantamento = 34
    End Enum

End Namespace
