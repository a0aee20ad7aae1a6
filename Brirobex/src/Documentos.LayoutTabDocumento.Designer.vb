Partial Class Documentos
    Inherits System.Windows.Forms.Form

    'O procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart2()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Documentos))
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim CodReciboLabel As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Dim Label19 As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Dim Label18 As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Dim Label17 As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Dim Label16 As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Dim Label15 As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Dim Label14 As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Dim Label13 As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Dim GrandTotalLabel As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Dim AgrvEnergeticoLabel As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Dim ValorIvaLabel As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Dim ValorTotalLabel As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Dim CstTranspLabel As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Dim DescontosLabel As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Dim Valor_BaseLabel As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Dim DataEmissaoLabel As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Dim Label24 As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Dim Label1 As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Dim Peso_TotalLabel As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Dim N_LinhasLabel As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Dim ObservacoesLabel As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Dim Total_PCLabel As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Dim Cod_ObraLabel As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Dim CodigoLabel As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Dim RequisicaoLabel As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Dim ModificadoLabel As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Dim Label32 As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Dim Label28 As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Dim Label27 As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Dim Desconto_3Label As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Dim Desconto_1Label As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Dim Label29 As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Dim Preco_TotalLabel As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Dim DescontosLabel1 As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Dim DescricaoLabel1 As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Dim Tipo_DocLabel As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Dim PaísLabel As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Dim CidadeLabel As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Dim Cod_PostalLabel As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Dim LocalidadeLabel As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Dim MoradaLabel As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Dim NomeLabel As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Dim Hora_CargaLabel As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Dim Data_CargaLabel As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Dim Local_DescargaLabel As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Dim Local_CargaLabel As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Dim ViaturaLabel As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Dim AreaOptzLabel As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Dim AreaOptzLabel1 As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Dim OptimizadoLabel As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Dim Optimizado2Label As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Dim Optimizado3Label As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Dim CriadoLabel As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Dim CodGRMLabel As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Dim CodGTLabel As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Dim CodGTOLabel As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Dim CodOPLabel As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Dim CodOPNCLabel As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Dim CodOPMLabel As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Dim CodFTLabel As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Dim CodOrcLabel As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Dim CodOPMTLabel As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Dim CodNTDLabel As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Dim CodNTCLabel As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Dim CodVNDLabel As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Dim CodDEVLabel As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Dim CodEMPLabel As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Dim CodENCLabel As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Dim QuantProduzirLabel As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Dim Taxa_IvaLabel As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Dim Label39 As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Dim Valor_IvaLabel As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Dim Label40 As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Dim ReferenciaLabel As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Dim Cod_NCLabel As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Dim MdCalcLabel As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Dim Label3 As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Dim NIFLabel As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Dim RIsencaoLabel As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Dim Label4 As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Dim Label5 As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Dim Label6 As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Dim Label7 As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Dim Label8 As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Dim Label9 As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Dim Label10 As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Dim Label11 As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Dim LblSerial As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Dim LblAddressTo_PostalCode As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Dim LblAddressTo_Detail As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Dim LblAddressTo_Name As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        '
        'CodReciboLabel
        '
        resources.ApplyResources(CodReciboLabel, "CodReciboLabel")
        CodReciboLabel.Name = "CodReciboLabel"
        '
        'Label19
        '
        resources.ApplyResources(Label19, "Label19")
        Label19.Name = "Label19"
        '
        'Label18
        '
        resources.ApplyResources(Label18, "Label18")
        Label18.Name = "Label18"
        '
        'Label17
        '
        resources.ApplyResources(Label17, "Label17")
        Label17.Name = "Label17"
        '
        'Label16
        '
        resources.ApplyResources(Label16, "Label16")
        Label16.Name = "Label16"
        '
        'Label15
        '
        resources.ApplyResources(Label15, "Label15")
        Label15.Name = "Label15"
        '
        'Label14
        '
        resources.ApplyResources(Label14, "Label14")
        Label14.Name = "Label14"
        '
        'Label13
        '
        resources.ApplyResources(Label13, "Label13")
        Label13.Name = "Label13"
        '
        'GrandTotalLabel
        '
        resources.ApplyResources(GrandTotalLabel, "GrandTotalLabel")
        GrandTotalLabel.Name = "GrandTotalLabel"
        '
        'AgrvEnergeticoLabel
        '
        resources.ApplyResources(AgrvEnergeticoLabel, "AgrvEnergeticoLabel")
        AgrvEnergeticoLabel.Name = "AgrvEnergeticoLabel"
        '
        'ValorIvaLabel
        '
        resources.ApplyResources(ValorIvaLabel, "ValorIvaLabel")
        ValorIvaLabel.Name = "ValorIvaLabel"
        '
        'ValorTotalLabel
        '
        resources.ApplyResources(ValorTotalLabel, "ValorTotalLabel")
        ValorTotalLabel.Name = "ValorTotalLabel"
        '
        'CstTranspLabel
        '
        resources.ApplyResources(CstTranspLabel, "CstTranspLabel")
        CstTranspLabel.Name = "CstTranspLabel"
        '
        'DescontosLabel
        '
        resources.ApplyResources(DescontosLabel, "DescontosLabel")
        DescontosLabel.Name = "DescontosLabel"
        '
        'Valor_BaseLabel
        '
        resources.ApplyResources(Valor_BaseLabel, "Valor_BaseLabel")
        Valor_BaseLabel.Name = "Valor_BaseLabel"
        '
        'DataEmissaoLabel
        '
        resources.ApplyResources(DataEmissaoLabel, "DataEmissaoLabel")
        DataEmissaoLabel.Name = "DataEmissaoLabel"
        '
        'Label24
        '
        resources.ApplyResources(Label24, "Label24")
        Label24.Name = "Label24"
        '
        'Label1
        '
        resources.ApplyResources(Label1, "Label1")
        Label1.Name = "Label1"
        '
        'Peso_TotalLabel
        '
        resources.ApplyResources(Peso_TotalLabel, "Peso_TotalLabel")
        Peso_TotalLabel.Name = "Peso_TotalLabel"
        '
        'N_LinhasLabel
        '
        resources.ApplyResources(N_LinhasLabel, "N_LinhasLabel")
        N_LinhasLabel.Name = "N_LinhasLabel"
        '
        'ObservacoesLabel
        '
        resources.ApplyResources(ObservacoesLabel, "ObservacoesLabel")
        ObservacoesLabel.Name = "ObservacoesLabel"
        '
        'Total_PCLabel
        '
        resources.ApplyResources(Total_PCLabel, "Total_PCLabel")
        Total_PCLabel.Name = "Total_PCLabel"
        '
        'Cod_ObraLabel
        '
        resources.ApplyResources(Cod_ObraLabel, "Cod_ObraLabel")
        Cod_ObraLabel.Name = "Cod_ObraLabel"
        '
        'CodigoLabel
        '
        resources.ApplyResources(CodigoLabel, "CodigoLabel")
        CodigoLabel.Name = "CodigoLabel"
        '
        'RequisicaoLabel
        '
        resources.ApplyResources(RequisicaoLabel, "RequisicaoLabel")
        RequisicaoLabel.Name = "RequisicaoLabel"
        '
        'ModificadoLabel
        '
        resources.ApplyResources(ModificadoLabel, "ModificadoLabel")
        ModificadoLabel.Name = "ModificadoLabel"
        '
        'Label32
        '
        resources.ApplyResources(Label32, "Label32")
        Label32.Name = "Label32"
        '
        'Label28
        '
        resources.ApplyResources(Label28, "Label28")
        Label28.Name = "Label28"
        '
        'Label27
        '
        resources.ApplyResources(Label27, "Label27")
        Label27.Name = "Label27"
        '
        'Desconto_3Label
        '
        resources.ApplyResources(Desconto_3Label, "Desconto_3Label")
        Desconto_3Label.Name = "Desconto_3Label"
        '
        'Desconto_1Label
        '
        resources.ApplyResources(Desconto_1Label, "Desconto_1Label")
        Desconto_1Label.Name = "Desconto_1Label"
        '
        'Label29
        '
        resources.ApplyResources(Label29, "Label29")
        Label29.Name = "Label29"
        '
        'Preco_TotalLabel
        '
        resources.ApplyResources(Preco_TotalLabel, "Preco_TotalLabel")
        Preco_TotalLabel.Name = "Preco_TotalLabel"
        '
        'DescontosLabel1
        '
        resources.ApplyResources(DescontosLabel1, "DescontosLabel1")
        DescontosLabel1.Name = "DescontosLabel1"
        '
        'DescricaoLabel1
        '
        resources.ApplyResources(DescricaoLabel1, "DescricaoLabel1")
        DescricaoLabel1.Name = "DescricaoLabel1"
        '
        'Tipo_DocLabel
        '
        resources.ApplyResources(Tipo_DocLabel, "Tipo_DocLabel")
        Tipo_DocLabel.Name = "Tipo_DocLabel"
        '
        'PaísLabel
        '
        resources.ApplyResources(PaísLabel, "PaísLabel")
        PaísLabel.Name = "PaísLabel"
        '
        'CidadeLabel
        '
        resources.ApplyResources(CidadeLabel, "CidadeLabel")
        CidadeLabel.Name = "CidadeLabel"
        '
        'Cod_PostalLabel
        '
        resources.ApplyResources(Cod_PostalLabel, "Cod_PostalLabel")
        Cod_PostalLabel.Name = "Cod_PostalLabel"
        '
        'LocalidadeLabel
        '
        resources.ApplyResources(LocalidadeLabel, "LocalidadeLabel")
        LocalidadeLabel.Name = "LocalidadeLabel"
        '
        'MoradaLabel
        '
        resources.ApplyResources(MoradaLabel, "MoradaLabel")
        MoradaLabel.Name = "MoradaLabel"
        '
        'NomeLabel
        '
        resources.ApplyResources(NomeLabel, "NomeLabel")
        NomeLabel.Name = "NomeLabel"
        '
        'Hora_CargaLabel
        '
        resources.ApplyResources(Hora_CargaLabel, "Hora_CargaLabel")
        Hora_CargaLabel.Name = "Hora_CargaLabel"
        '
        'Data_CargaLabel
        '
        resources.ApplyResources(Data_CargaLabel, "Data_CargaLabel")
        Data_CargaLabel.Name = "Data_CargaLabel"
        '
        'Local_DescargaLabel
        '
        resources.ApplyResources(Local_DescargaLabel, "Local_DescargaLabel")
        Local_DescargaLabel.Name = "Local_DescargaLabel"
        '
        'Local_CargaLabel
        '
        resources.ApplyResources(Local_CargaLabel, "Local_CargaLabel")
        Local_CargaLabel.Name = "Local_CargaLabel"
        '
        'ViaturaLabel
        '
        resources.ApplyResources(ViaturaLabel, "ViaturaLabel")
        ViaturaLabel.Name = "ViaturaLabel"
        '
        'AreaOptzLabel
        '
        resources.ApplyResources(AreaOptzLabel, "AreaOptzLabel")
        AreaOptzLabel.Name = "AreaOptzLabel"
        '
        'AreaOptzLabel1
        '
        resources.ApplyResources(AreaOptzLabel1, "AreaOptzLabel1")
        AreaOptzLabel1.Name = "AreaOptzLabel1"
        '
        'OptimizadoLabel
        '
        resources.ApplyResources(OptimizadoLabel, "OptimizadoLabel")
        OptimizadoLabel.Name = "OptimizadoLabel"
        '
        'Optimizado2Label
        '
        resources.ApplyResources(Optimizado2Label, "Optimizado2Label")
        Optimizado2Label.Name = "Optimizado2Label"
        '
        'Optimizado3Label
        '
        resources.ApplyResources(Optimizado3Label, "Optimizado3Label")
        Optimizado3Label.Name = "Optimizado3Label"
        '
        'CriadoLabel
        '
        resources.ApplyResources(CriadoLabel, "CriadoLabel")
        CriadoLabel.Name = "CriadoLabel"
        '
        'CodGRMLabel
        '
        resources.ApplyResources(CodGRMLabel, "CodGRMLabel")
        CodGRMLabel.Name = "CodGRMLabel"
        '
        'CodGTLabel
        '
        resources.ApplyResources(CodGTLabel, "CodGTLabel")
        CodGTLabel.Name = "CodGTLabel"
        '
        'CodGTOLabel
        '
        resources.ApplyResources(CodGTOLabel, "CodGTOLabel")
        CodGTOLabel.Name = "CodGTOLabel"
        '
        'CodOPLabel
        '
        resources.ApplyResources(CodOPLabel, "CodOPLabel")
        CodOPLabel.Name = "CodOPLabel"
        '
        'CodOPNCLabel
        '
        resources.ApplyResources(CodOPNCLabel, "CodOPNCLabel")
        CodOPNCLabel.Name = "CodOPNCLabel"
        '
        'CodOPMLabel
        '
        resources.ApplyResources(CodOPMLabel, "CodOPMLabel")
        CodOPMLabel.Name = "CodOPMLabel"
        '
        'CodFTLabel
        '
        resources.ApplyResources(CodFTLabel, "CodFTLabel")
        CodFTLabel.Name = "CodFTLabel"
        '
        'CodOrcLabel
        '
        resources.ApplyResources(CodOrcLabel, "CodOrcLabel")
        CodOrcLabel.Name = "CodOrcLabel"
        '
        'CodOPMTLabel
        '
        resources.ApplyResources(CodOPMTLabel, "CodOPMTLabel")
        CodOPMTLabel.Name = "CodOPMTLabel"
        '
        'CodNTDLabel
        '
        resources.ApplyResources(CodNTDLabel, "CodNTDLabel")
        CodNTDLabel.Name = "CodNTDLabel"
        '
        'CodNTCLabel
        '
        resources.ApplyResources(CodNTCLabel, "CodNTCLabel")
        CodNTCLabel.Name = "CodNTCLabel"
        '
        'CodVNDLabel
        '
        resources.ApplyResources(CodVNDLabel, "CodVNDLabel")
        CodVNDLabel.Name = "CodVNDLabel"
        '
        'CodDEVLabel
        '
        resources.ApplyResources(CodDEVLabel, "CodDEVLabel")
        CodDEVLabel.Name = "CodDEVLabel"
        '
        'CodEMPLabel
        '
        resources.ApplyResources(CodEMPLabel, "CodEMPLabel")
        CodEMPLabel.Name = "CodEMPLabel"
        '
        'CodENCLabel
        '
        resources.ApplyResources(CodENCLabel, "CodENCLabel")
        CodENCLabel.Name = "CodENCLabel"
        '
        'QuantProduzirLabel
        '
        resources.ApplyResources(QuantProduzirLabel, "QuantProduzirLabel")
        QuantProduzirLabel.Name = "QuantProduzirLabel"
        '
        'Taxa_IvaLabel
        '
        resources.ApplyResources(Taxa_IvaLabel, "Taxa_IvaLabel")
        Taxa_IvaLabel.Name = "Taxa_IvaLabel"
        '
        'Label39
        '
        resources.ApplyResources(Label39, "Label39")
        Label39.Name = "Label39"
        '
        'Valor_IvaLabel
        '
        resources.ApplyResources(Valor_IvaLabel, "Valor_IvaLabel")
        Valor_IvaLabel.Name = "Valor_IvaLabel"
        '
        'Label40
        '
        resources.ApplyResources(Label40, "Label40")
        Label40.Name = "Label40"
        '
        'ReferenciaLabel
        '
        resources.ApplyResources(ReferenciaLabel, "ReferenciaLabel")
        ReferenciaLabel.Name = "ReferenciaLabel"
        '
        'Cod_NCLabel
        '
        resources.ApplyResources(Cod_NCLabel, "Cod_NCLabel")
        Cod_NCLabel.Name = "Cod_NCLabel"
        '
        'MdCalcLabel
        '
        resources.ApplyResources(MdCalcLabel, "MdCalcLabel")
        MdCalcLabel.Name = "MdCalcLabel"
        '
        'Label3
        '
        resources.ApplyResources(Label3, "Label3")
        Label3.Name = "Label3"
        '
        'NIFLabel
        '
        resources.ApplyResources(NIFLabel, "NIFLabel")
        NIFLabel.Name = "NIFLabel"
        '
        'RIsencaoLabel
        '
        resources.ApplyResources(RIsencaoLabel, "RIsencaoLabel")
        RIsencaoLabel.Name = "RIsencaoLabel"
        '
        'Label4
        '
        resources.ApplyResources(Label4, "Label4")
        Label4.Name = "Label4"
        '
        'Label5
        '
        resources.ApplyResources(Label5, "Label5")
        Label5.Name = "Label5"
        '
        'Label6
        '
        resources.ApplyResources(Label6, "Label6")
        Label6.Name = "Label6"
        '
        'Label7
        '
        resources.ApplyResources(Label7, "Label7")
        Label7.Name = "Label7"
        '
        'Label8
        '
        resources.ApplyResources(Label8, "Label8")
        Label8.Name = "Label8"
        '
        'Label9
        '
        resources.ApplyResources(Label9, "Label9")
        Label9.Name = "Label9"
        '
        'Label10
        '
        resources.ApplyResources(Label10, "Label10")
        Label10.Name = "Label10"
        '
        'Label11
        '
        resources.ApplyResources(Label11, "Label11")
        Label11.Name = "Label11"
        '
        'LblSerial
        '
        resources.ApplyResources(LblSerial, "LblSerial")
        LblSerial.Name = "LblSerial"
        '
        'LblAddressTo_PostalCode
        '
        resources.ApplyResources(LblAddressTo_PostalCode, "LblAddressTo_PostalCode")
        LblAddressTo_PostalCode.Name = "LblAddressTo_PostalCode"
        '
        'LblAddressTo_Detail
        '
        resources.ApplyResources(LblAddressTo_Detail, "LblAddressTo_Detail")
        LblAddressTo_Detail.Name = "LblAddressTo_Detail"
        '
        'LblAddressTo_Name
        '
        resources.ApplyResources(LblAddressTo_Name, "LblAddressTo_Name")
        LblAddressTo_Name.Name = "LblAddressTo_Name"
        '
        'PRODUTOSDataGridView
        '
        Me.PRODUTOSDataGridView.AllowUserToAddRows = False
        Me.PRODUTOSDataGridView.AllowUserToDeleteRows = False
        Me.PRODUTOSDataGridView.AllowUserToResizeRows = False
        DataGridViewCellStyle10.BackColor = System.Drawing.Color.Beige
        Me.PRODUTOSDataGridView.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle10
        Me.PRODUTOSDataGridView.BackgroundColor = System.Drawing.SystemColors.Control
        Me.PRODUTOSDataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        resources.ApplyResources(Me.PRODUTOSDataGridView, "PRODUTOSDataGridView")
        Me.PRODUTOSDataGridView.Name = "PRODUTOSDataGridView"
        Me.PRODUTOSDataGridView.ReadOnly = True
        Me.PRODUTOSDataGridView.RowHeadersVisible = False
        Me.PRODUTOSDataGridView.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'Label41
        '
        resources.ApplyResources(Me.Label41, "Label41")
        Me.Label41.Name = "Label41"
        '
        'Data_PedidoLabel
        '
        resources.ApplyResources(Me.Data_PedidoLabel, "Data_PedidoLabel")
        Me.Data_PedidoLabel.Name = "Data_PedidoLabel"
        '
        'Data_EntregaLabel
        '
        resources.ApplyResources(Me.Data_EntregaLabel, "Data_EntregaLabel")
        Me.Data_EntregaLabel.Name = "Data_EntregaLabel"
        '
        'Label30
        '
        resources.ApplyResources(Me.Label30, "Label30")
        Me.Label30.Name = "Label30"
        '
        'Cod_ClienteLabel
        '
        resources.ApplyResources(Me.Cod_ClienteLabel, "Cod_ClienteLabel")
        Me.Cod_ClienteLabel.Name = "Cod_ClienteLabel"
        '
        'DOCUMENTO_BBindingSource
        '
        Me.DOCUMENTO_BBindingSource.DataMember = "FK__DOCUMENTO_B_Codigo"
        Me.DOCUMENTO_BBindingSource.DataSource = Me.DOCUMENTO_CBBindingSource
        '
        'DOCUMENTO_CBBindingSource
        '
        Me.DOCUMENTO_CBBindingSource.DataMember = "DOCUMENTO_CB"
        Me.DOCUMENTO_CBBindingSource.DataSource = Me.BrirobexDataSet
        '
        'BrirobexDataSet
        '
        Me.BrirobexDataSet.DataSetName = "BrirobexDataSet"
        Me.BrirobexDataSet.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'DGWorks
        '
        Me.DGWorks.AllowUserToAddRows = False
        Me.DGWorks.AllowUserToDeleteRows = False
        Me.DGWorks.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        resources.ApplyResources(Me.DGWorks, "DGWorks")
        Me.DGWorks.Name = "DGWorks"
        Me.DGWorks.ReadOnly = True
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.BackColor = System.Drawing.SystemColors.Control
        Me.ToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CódigoToolStripMenuItem, Me.NomeToolStripMenuItem, Me.ContribuinteToolStripMenuItem, Me.TelefoneToolStripMenuItem})
        resources.ApplyResources(Me.ToolStripMenuItem1, "ToolStripMenuItem1")
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        '
        'CódigoToolStripMenuItem
        '
        Me.CódigoToolStripMenuItem.Checked = True
        Me.CódigoToolStripMenuItem.CheckOnClick = True
        Me.CódigoToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CódigoToolStripMenuItem.Name = "CódigoToolStripMenuItem"
        resources.ApplyResources(Me.CódigoToolStripMenuItem, "CódigoToolStripMenuItem")
        '
        'NomeToolStripMenuItem
        '
        Me.NomeToolStripMenuItem.CheckOnClick = True
        Me.NomeToolStripMenuItem.Name = "NomeToolStripMenuItem"
        resources.ApplyResources(Me.NomeToolStripMenuItem, "NomeToolStripMenuItem")
        '
        'ContribuinteToolStripMenuItem
        '
        Me.ContribuinteToolStripMenuItem.CheckOnClick = True
        Me.ContribuinteToolStripMenuItem.Name = "ContribuinteToolStripMenuItem"
        resources.ApplyResources(Me.ContribuinteToolStripMenuItem, "ContribuinteToolStripMenuItem")
        '
        'TelefoneToolStripMenuItem
        '
        Me.TelefoneToolStripMenuItem.CheckOnClick = True
        Me.TelefoneToolStripMenuItem.Name = "TelefoneToolStripMenuItem"
        resources.ApplyResources(Me.TelefoneToolStripMenuItem, "TelefoneToolStripMenuItem")
        '
        'txtSearch
        '
        Me.txtSearch.BackColor = System.Drawing.Color.Beige
        Me.txtSearch.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.txtSearch, "txtSearch")
        Me.txtSearch.Name = "txtSearch"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        resources.ApplyResources(Me.ToolStripSeparator4, "ToolStripSeparator4")
        '
        'ToolStripButton5
        '
        Me.ToolStripButton5.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.ToolStripButton5, "ToolStripButton5")
        Me.ToolStripButton5.Name = "ToolStripButton5"
        '
        'ToolStripButton4
        '
        Me.ToolStripButton4.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.ToolStripButton4, "ToolStripButton4")
        Me.ToolStripButton4.Name = "ToolStripButton4"
        '
        'DOCUMENTO_LNBindingSource
        '
        Me.DOCUMENTO_LNBindingSource.DataMember = "FK__DOCUMENTO_LN_DOCUMENTO_CB"
        Me.DOCUMENTO_LNBindingSource.DataSource = Me.DOCUMENTO_CBBindingSource
        '
        'QuantidadeLabel
        '
        resources.ApplyResources(Me.QuantidadeLabel, "QuantidadeLabel")
        Me.QuantidadeLabel.Name = "QuantidadeLabel"
        '
        'btnDeleteLinha
        '
        Me.btnDeleteLinha.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.btnDeleteLinha, "btnDeleteLinha")
        Me.btnDeleteLinha.Name = "btnDeleteLinha"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        resources.ApplyResources(Me.ToolStripSeparator3, "ToolStripSeparator3")
        '
        'ToolStripButton9
        '
        Me.ToolStripButton9.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.ToolStripButton9, "ToolStripButton9")
        Me.ToolStripButton9.Name = "ToolStripButton9"
        '
        'BindingNavigator1
        '
        Me.BindingNavigator1.AddNewItem = Nothing
        Me.BindingNavigator1.AllowMerge = False
        resources.ApplyResources(Me.BindingNavigator1, "BindingNavigator1")
        Me.BindingNavigator1.BindingSource = Me.DOCUMENTO_LNBindingSource
        Me.BindingNavigator1.CountItem = Nothing
        Me.BindingNavigator1.DeleteItem = Nothing
        Me.BindingNavigator1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.BindingNavigator1.ImageScalingSize = New System.Drawing.Size(22, 22)
        Me.BindingNavigator1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton9, Me.ToolStripSeparator3, Me.btnDeleteLinha, Me.btnCalculaLinhas, Me.btnVZeroLinhas, Me.btnRisenIva, Me.ToolStripButton4, Me.btnAdicionaDesconto, Me.ToolStripSeparator4, Me.ToolStripButton5})
        Me.BindingNavigator1.MoveFirstItem = Nothing
        Me.BindingNavigator1.MoveLastItem = Nothing
        Me.BindingNavigator1.MoveNextItem = Nothing
        Me.BindingNavigator1.MovePreviousItem = Nothing
        Me.BindingNavigator1.Name = "BindingNavigator1"
        Me.BindingNavigator1.PositionItem = Nothing
        Me.BindingNavigator1.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        '
        'btnCalculaLinhas
        '
        Me.btnCalculaLinhas.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnCalculaLinhas.Image = My.Resources.Resources.dollar_22px
        resources.ApplyResources(Me.btnCalculaLinhas, "btnCalculaLinhas")
        Me.btnCalculaLinhas.Name = "btnCalculaLinhas"
        '
        'btnVZeroLinhas
        '
        Me.btnVZeroLinhas.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnVZeroLinhas.Image = My.Resources.Resources.clear_left
        resources.ApplyResources(Me.btnVZeroLinhas, "btnVZeroLinhas")
        Me.btnVZeroLinhas.Name = "btnVZeroLinhas"
        '
        'btnRisenIva
        '
        Me.btnRisenIva.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnRisenIva.Image = My.Resources.Resources.agt_update_recommended
        resources.ApplyResources(Me.btnRisenIva, "btnRisenIva")
        Me.btnRisenIva.Name = "btnRisenIva"
        '
        'btnAdicionaDesconto
        '
        Me.btnAdicionaDesconto.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnAdicionaDesconto.Image = My.Resources.Resources.percent_22
        resources.ApplyResources(Me.btnAdicionaDesconto, "btnAdicionaDesconto")
        Me.btnAdicionaDesconto.Name = "btnAdicionaDesconto"
        '
        'QuantidadeTextBox
        '
        Me.QuantidadeTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DOCUMENTO_LNBindingSource, "Quantidade", True))
        resources.ApplyResources(Me.QuantidadeTextBox, "QuantidadeTextBox")
        Me.QuantidadeTextBox.Name = "QuantidadeTextBox"
        Me.QuantidadeTextBox.ReadOnly = True
        '
        'Cod_ProdLabel
        '
        resources.ApplyResources(Me.Cod_ProdLabel, "Cod_ProdLabel")
        Me.Cod_ProdLabel.Name = "Cod_ProdLabel"
        '
        'CodigoTextBox1
        '
        Me.CodigoTextBox1.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DOCUMENTO_LNBindingSource, "Codigo", True))
        resources.ApplyResources(Me.CodigoTextBox1, "CodigoTextBox1")
        Me.CodigoTextBox1.Name = "CodigoTextBox1"
        Me.CodigoTextBox1.ReadOnly = True
        '
        'Codigo_AutoTextBox1
        '
        Me.Codigo_AutoTextBox1.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DOCUMENTO_LNBindingSource, "Codigo_Auto", True))
        resources.ApplyResources(Me.Codigo_AutoTextBox1, "Codigo_AutoTextBox1")
        Me.Codigo_AutoTextBox1.Name = "Codigo_AutoTextBox1"
        Me.Codigo_AutoTextBox1.ReadOnly = True
        '
        'Codigo_AutoTextBox2
        '
        Me.Codigo_AutoTextBox2.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DOCUMENTO_LNBindingSource, "Codigo_Auto", True))
        resources.ApplyResources(Me.Codigo_AutoTextBox2, "Codigo_AutoTextBox2")
        Me.Codigo_AutoTextBox2.Name = "Codigo_AutoTextBox2"
        '
        'TpProdTextBox
        '
        Me.TpProdTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DOCUMENTO_LNBindingSource, "TpProd", True))
        resources.ApplyResources(Me.TpProdTextBox, "TpProdTextBox")
        Me.TpProdTextBox.Name = "TpProdTextBox"
        Me.TpProdTextBox.ReadOnly = True
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        resources.ApplyResources(Me.DataGridView1, "DataGridView1")
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.ReadOnly = True
        Me.DataGridView1.RowHeadersVisible = False
        '
        'DGPrecoWorks
        '
        Me.DGPrecoWorks.AllowUserToAddRows = False
        Me.DGPrecoWorks.AllowUserToDeleteRows = False
        Me.DGPrecoWorks.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        resources.ApplyResources(Me.DGPrecoWorks, "DGPrecoWorks")
        Me.DGPrecoWorks.Name = "DGPrecoWorks"
        Me.DGPrecoWorks.ReadOnly = True
        '
        'ToolStripTextBox2
        '
        Me.ToolStripTextBox2.BackColor = System.Drawing.Color.Beige
        Me.ToolStripTextBox2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.ToolStripTextBox2, "ToolStripTextBox2")
        Me.ToolStripTextBox2.Name = "ToolStripTextBox2"
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.CheckOnClick = True
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        resources.ApplyResources(Me.ToolStripMenuItem6, "ToolStripMenuItem6")
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.CheckOnClick = True
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        resources.ApplyResources(Me.ToolStripMenuItem5, "ToolStripMenuItem5")
        '
        'PERFIL_VD_DOCUMENTOBindingSource
        '
        Me.PERFIL_VD_DOCUMENTOBindingSource.DataMember = "FK__PERFIL_VD__Codigo"
        Me.PERFIL_VD_DOCUMENTOBindingSource.DataSource = Me.DOCUMENTO_LNBindingSource
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Checked = True
        Me.ToolStripMenuItem4.CheckOnClick = True
        Me.ToolStripMenuItem4.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        resources.ApplyResources(Me.ToolStripMenuItem4, "ToolStripMenuItem4")
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.BackColor = System.Drawing.SystemColors.Control
        Me.ToolStripMenuItem3.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem4, Me.ToolStripMenuItem5, Me.ToolStripMenuItem6})
        resources.ApplyResources(Me.ToolStripMenuItem3, "ToolStripMenuItem3")
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        '
        'ctxmnuDocs
        '
        Me.ctxmnuDocs.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CopiarDocumentoToolStripMenuItem, Me.EstadoDoDocumentoToolStripMenuItem, Me.RastrearV2ToolStripMenuItem, Me.VerificarPagamentosToolStripMenuItem, Me.ToolStripMenuItem8, Me.BloquearExportaçõesToolStripMenuItem, Me.ToolStripMenuItem11, Me.GerarPackingListToolStripMenuItem, Me.AlterarVendedorToolStripMenuItem, Me.AlterarMatriculaDataDeCargaToolStripMenuItem, Me.AlterarDadosDeEnvioToolStripMenuItem, Me.AlterarObservaçõesDocumentoToolStripMenuItem, Me.DesbloquearDocumentoToolStripMenuItem, Me.DesbloquaToolStripMenuItem, Me.Remover2ªViaToolStripMenuItem, Me.ToolStripMenuItem15, Me.MarcaDocumentoEmContenciosoToolStripMenuItem, Me.DesmarcarDocumentoDeContenciosoToolStripMenuItem, Me.ToolStripMenuItem19, Me.MarcarDocumentoComReclamaçãoToolStripMenuItem, Me.DesmarcarDocumentoComReclamaçãoToolStripMenuItem, Me.ToolStripMenuItem21, Me.AnexarImagemAoDocumentoToolStripMenuItem, Me.VisualizarImagensAnexadasAoDocumentoToolStripMenuItem, Me.ToolStripMenuItem18, Me.MarcarDocumentoComPagamentoSEPAToolStripMenuItem, Me.DesmarcarDocumentoComPagamentoSEPAToolStripMenuItem, Me.ReenviaEmailsSEPAToolStripMenuItem, Me.ToolStripMenuItem22, Me.TsmiLiquidarDoc, Me.ApagarDocumentoToolStripMenuItem, Me.ToolStripSeparator5, Me.RastrearToolStripMenuItem, Me.PermitirReexportarToolStripMenuItem, Me.DesbloquearDocumentoAbertoToolStripMenuItem})
        Me.ctxmnuDocs.Name = "ctxmnuDocs"
        resources.ApplyResources(Me.ctxmnuDocs, "ctxmnuDocs")
        '
        'CopiarDocumentoToolStripMenuItem
        '
        Me.CopiarDocumentoToolStripMenuItem.Image = My.Resources.Resources.editcopy
        Me.CopiarDocumentoToolStripMenuItem.Name = "CopiarDocumentoToolStripMenuItem"
        resources.ApplyResources(Me.CopiarDocumentoToolStripMenuItem, "CopiarDocumentoToolStripMenuItem")
        '
        'EstadoDoDocumentoToolStripMenuItem
        '
        Me.EstadoDoDocumentoToolStripMenuItem.Name = "EstadoDoDocumentoToolStripMenuItem"
        resources.ApplyResources(Me.EstadoDoDocumentoToolStripMenuItem, "EstadoDoDocumentoToolStripMenuItem")
        '
        'RastrearV2ToolStripMenuItem
        '
        Me.RastrearV2ToolStripMenuItem.Name = "RastrearV2ToolStripMenuItem"
        resources.ApplyResources(Me.RastrearV2ToolStripMenuItem, "RastrearV2ToolStripMenuItem")
        '
        'VerificarPagamentosToolStripMenuItem
        '
        Me.VerificarPagamentosToolStripMenuItem.Name = "VerificarPagamentosToolStripMenuItem"
        resources.ApplyResources(Me.VerificarPagamentosToolStripMenuItem, "VerificarPagamentosToolStripMenuItem")
        '
        'ToolStripMenuItem8
        '
        Me.ToolStripMenuItem8.Name = "ToolStripMenuItem8"
        resources.ApplyResources(Me.ToolStripMenuItem8, "ToolStripMenuItem8")
        '
        'BloquearExportaçõesToolStripMenuItem
        '
        Me.BloquearExportaçõesToolStripMenuItem.Image = My.Resources.Resources.naoexpor
        Me.BloquearExportaçõesToolStripMenuItem.Name = "BloquearExportaçõesToolStripMenuItem"
        resources.ApplyResources(Me.BloquearExportaçõesToolStripMenuItem, "BloquearExportaçõesToolStripMenuItem")
        '
        'ToolStripMenuItem11
        '
        Me.ToolStripMenuItem11.Name = "ToolStripMenuItem11"
        resources.ApplyResources(Me.ToolStripMenuItem11, "ToolStripMenuItem11")
        '
        'GerarPackingListToolStripMenuItem
        '
        Me.GerarPackingListToolStripMenuItem.Name = "GerarPackingListToolStripMenuItem"
        resources.ApplyResources(Me.GerarPackingListToolStripMenuItem, "GerarPackingListToolStripMenuItem")
        '
        'AlterarVendedorToolStripMenuItem
        '
        Me.AlterarVendedorToolStripMenuItem.Image = My.Resources.Resources.agt_family2
        Me.AlterarVendedorToolStripMenuItem.Name = "AlterarVendedorToolStripMenuItem"
        resources.ApplyResources(Me.AlterarVendedorToolStripMenuItem, "AlterarVendedorToolStripMenuItem")
        '
        'AlterarMatriculaDataDeCargaToolStripMenuItem
        '
        Me.AlterarMatriculaDataDeCargaToolStripMenuItem.Image = My.Resources.Resources.TruckYellow24
        Me.AlterarMatriculaDataDeCargaToolStripMenuItem.Name = "AlterarMatriculaDataDeCargaToolStripMenuItem"
        resources.ApplyResources(Me.AlterarMatriculaDataDeCargaToolStripMenuItem, "AlterarMatriculaDataDeCargaToolStripMenuItem")
        '
        'AlterarDadosDeEnvioToolStripMenuItem
        '
        Me.AlterarDadosDeEnvioToolStripMenuItem.Image = My.Resources.Resources.mail_generic2
        Me.AlterarDadosDeEnvioToolStripMenuItem.Name = "AlterarDadosDeEnvioToolStripMenuItem"
        resources.ApplyResources(Me.AlterarDadosDeEnvioToolStripMenuItem, "AlterarDadosDeEnvioToolStripMenuItem")
        '
        'AlterarObservaçõesDocumentoToolStripMenuItem
        '
        Me.AlterarObservaçõesDocumentoToolStripMenuItem.Image = My.Resources.Resources.source_o
        Me.AlterarObservaçõesDocumentoToolStripMenuItem.Name = "AlterarObservaçõesDocumentoToolStripMenuItem"
        resources.ApplyResources(Me.AlterarObservaçõesDocumentoToolStripMenuItem, "AlterarObservaçõesDocumentoToolStripMenuItem")
        '
        'DesbloquearDocumentoToolStripMenuItem
        '
        Me.DesbloquearDocumentoToolStripMenuItem.Image = My.Resources.Resources.redo
        Me.DesbloquearDocumentoToolStripMenuItem.Name = "DesbloquearDocumentoToolStripMenuItem"
        resources.ApplyResources(Me.DesbloquearDocumentoToolStripMenuItem, "DesbloquearDocumentoToolStripMenuItem")
        '
        'DesbloquaToolStripMenuItem
        '
        Me.DesbloquaToolStripMenuItem.Name = "DesbloquaToolStripMenuItem"
        resources.ApplyResources(Me.DesbloquaToolStripMenuItem, "DesbloquaToolStripMenuItem")
        '
        'Remover2ªViaToolStripMenuItem
        '
        Me.Remover2ªViaToolStripMenuItem.Image = My.Resources.Resources.wordprocessing
        Me.Remover2ªViaToolStripMenuItem.Name = "Remover2ªViaToolStripMenuItem"
        resources.ApplyResources(Me.Remover2ªViaToolStripMenuItem, "Remover2ªViaToolStripMenuItem")
        '
        'ToolStripMenuItem15
        '
        Me.ToolStripMenuItem15.Name = "ToolStripMenuItem15"
        resources.ApplyResources(Me.ToolStripMenuItem15, "ToolStripMenuItem15")
        '
        'MarcaDocumentoEmContenciosoToolStripMenuItem
        '
        Me.MarcaDocumentoEmContenciosoToolStripMenuItem.Image = My.Resources.Resources.cont1
        Me.MarcaDocumentoEmContenciosoToolStripMenuItem.Name = "MarcaDocumentoEmContenciosoToolStripMenuItem"
        resources.ApplyResources(Me.MarcaDocumentoEmContenciosoToolStripMenuItem, "MarcaDocumentoEmContenciosoToolStripMenuItem")
        '
        'DesmarcarDocumentoDeContenciosoToolStripMenuItem
        '
        Me.DesmarcarDocumentoDeContenciosoToolStripMenuItem.Image = My.Resources.Resources.cont2
        Me.DesmarcarDocumentoDeContenciosoToolStripMenuItem.Name = "DesmarcarDocumentoDeContenciosoToolStripMenuItem"
        resources.ApplyResources(Me.DesmarcarDocumentoDeContenciosoToolStripMenuItem, "DesmarcarDocumentoDeContenciosoToolStripMenuItem")
        '
        'ToolStripMenuItem19
        '
        Me.ToolStripMenuItem19.Name = "ToolStripMenuItem19"
        resources.ApplyResources(Me.ToolStripMenuItem19, "ToolStripMenuItem19")
        '
        'MarcarDocumentoComReclamaçãoToolStripMenuItem
        '
        Me.MarcarDocumentoComReclamaçãoToolStripMenuItem.Name = "MarcarDocumentoComReclamaçãoToolStripMenuItem"
        resources.ApplyResources(Me.MarcarDocumentoComReclamaçãoToolStripMenuItem, "MarcarDocumentoComReclamaçãoToolStripMenuItem")
        '
        'DesmarcarDocumentoComReclamaçãoToolStripMenuItem
        '
        Me.DesmarcarDocumentoComReclamaçãoToolStripMenuItem.Name = "DesmarcarDocumentoComReclamaçãoToolStripMenuItem"
        resources.ApplyResources(Me.DesmarcarDocumentoComReclamaçãoToolStripMenuItem, "DesmarcarDocumentoComReclamaçãoToolStripMenuItem")
        '
        'ToolStripMenuItem21
        '
        Me.ToolStripMenuItem21.Name = "ToolStripMenuItem21"
        resources.ApplyResources(Me.ToolStripMenuItem21, "ToolStripMenuItem21")
        '
        'AnexarImagemAoDocumentoToolStripMenuItem
        '
        Me.AnexarImagemAoDocumentoToolStripMenuItem.Name = "AnexarImagemAoDocumentoToolStripMenuItem"
        resources.ApplyResources(Me.AnexarImagemAoDocumentoToolStripMenuItem, "AnexarImagemAoDocumentoToolStripMenuItem")
        '
        'VisualizarImagensAnexadasAoDocumentoToolStripMenuItem
        '
        Me.VisualizarImagensAnexadasAoDocumentoToolStripMenuItem.Name = "VisualizarImagensAnexadasAoDocumentoToolStripMenuItem"
        resources.ApplyResources(Me.VisualizarImagensAnexadasAoDocumentoToolStripMenuItem, "VisualizarImagensAnexadasAoDocumentoToolStripMenuItem")
        '
        'ToolStripMenuItem18
        '
        Me.ToolStripMenuItem18.Name = "ToolStripMenuItem18"
        resources.ApplyResources(Me.ToolStripMenuItem18, "ToolStripMenuItem18")
        '
        'MarcarDocumentoComPagamentoSEPAToolStripMenuItem
        '
        Me.MarcarDocumentoComPagamentoSEPAToolStripMenuItem.Name = "MarcarDocumentoComPagamentoSEPAToolStripMenuItem"
        resources.ApplyResources(Me.MarcarDocumentoComPagamentoSEPAToolStripMenuItem, "MarcarDocumentoComPagamentoSEPAToolStripMenuItem")
        '
        'DesmarcarDocumentoComPagamentoSEPAToolStripMenuItem
        '
        Me.DesmarcarDocumentoComPagamentoSEPAToolStripMenuItem.Name = "DesmarcarDocumentoComPagamentoSEPAToolStripMenuItem"
        resources.ApplyResources(Me.DesmarcarDocumentoComPagamentoSEPAToolStripMenuItem, "DesmarcarDocumentoComPagamentoSEPAToolStripMenuItem")
        '
        'ReenviaEmailsSEPAToolStripMenuItem
        '
        Me.ReenviaEmailsSEPAToolStripMenuItem.Name = "ReenviaEmailsSEPAToolStripMenuItem"
        resources.ApplyResources(Me.ReenviaEmailsSEPAToolStripMenuItem, "ReenviaEmailsSEPAToolStripMenuItem")
        '
        'ToolStripMenuItem22
        '
        Me.ToolStripMenuItem22.Name = "ToolStripMenuItem22"
        resources.ApplyResources(Me.ToolStripMenuItem22, "ToolStripMenuItem22")
        '
        'TsmiLiquidarDoc
        '
        Me.TsmiLiquidarDoc.Image = My.Resources.Resources.build1
        Me.TsmiLiquidarDoc.Name = "TsmiLiquidarDoc"
        resources.ApplyResources(Me.TsmiLiquidarDoc, "TsmiLiquidarDoc")
        '
        'ApagarDocumentoToolStripMenuItem
        '
        Me.ApagarDocumentoToolStripMenuItem.Image = My.Resources.Resources.delete
        Me.ApagarDocumentoToolStripMenuItem.Name = "ApagarDocumentoToolStripMenuItem"
        resources.ApplyResources(Me.ApagarDocumentoToolStripMenuItem, "ApagarDocumentoToolStripMenuItem")
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        resources.ApplyResources(Me.ToolStripSeparator5, "ToolStripSeparator5")
        '
        'RastrearToolStripMenuItem
        '
        Me.RastrearToolStripMenuItem.Name = "RastrearToolStripMenuItem"
        resources.ApplyResources(Me.RastrearToolStripMenuItem, "RastrearToolStripMenuItem")
        '
        'PermitirReexportarToolStripMenuItem
        '
        Me.PermitirReexportarToolStripMenuItem.Image = My.Resources.Resources.expor
        Me.PermitirReexportarToolStripMenuItem.Name = "PermitirReexportarToolStripMenuItem"
        resources.ApplyResources(Me.PermitirReexportarToolStripMenuItem, "PermitirReexportarToolStripMenuItem")
        '
        'DesbloquearDocumentoAbertoToolStripMenuItem
        '
        Me.DesbloquearDocumentoAbertoToolStripMenuItem.Name = "DesbloquearDocumentoAbertoToolStripMenuItem"
        resources.ApplyResources(Me.DesbloquearDocumentoAbertoToolStripMenuItem, "DesbloquearDocumentoAbertoToolStripMenuItem")
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.Transparent
        Me.Panel2.Controls.Add(Me.TabControl1)
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Name = "Panel2"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        resources.ApplyResources(Me.TabControl1, "TabControl1")
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        '
        'TabPage1
        '
        resources.ApplyResources(Me.TabPage1, "TabPage1")
        Me.TabPage1.Controls.Add(Me.TabAddressTo)
        Me.TabPage1.Controls.Add(Me.CmbExecutingIDocCode)
        Me.TabPage1.Controls.Add(Me.ChkExecuting)
        Me.TabPage1.Controls.Add(Me.Mesmo_DestinoCheckBox)
        Me.TabPage1.Controls.Add(Me.ChkPronto)
        Me.TabPage1.Controls.Add(CriadoLabel)
        Me.TabPage1.Controls.Add(Me.EmitirCheckBox)
        Me.TabPage1.Controls.Add(Me.CriadoTextBox)
        Me.TabPage1.Controls.Add(Me.GroupBox2)
        Me.TabPage1.Controls.Add(Me.grpViatura)
        Me.TabPage1.Controls.Add(Me.ModificadoTextBox)
        Me.TabPage1.Controls.Add(Me.OPrintedCheckBox)
        Me.TabPage1.Controls.Add(CodReciboLabel)
        Me.TabPage1.Controls.Add(Me.GroupBox5)
        Me.TabPage1.Controls.Add(Me.CodReciboTextBox)
        Me.TabPage1.Controls.Add(Me.GroupBox1)
        Me.TabPage1.Controls.Add(ModificadoLabel)
        Me.TabPage1.Controls.Add(Me.Tipo_DocTextBox)
        Me.TabPage1.Controls.Add(Tipo_DocLabel)
        Me.TabPage1.Controls.Add(Me.lblTipoDoc)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'TabAddressTo
        '
        resources.ApplyResources(Me.TabAddressTo, "TabAddressTo")
        Me.TabAddressTo.Controls.Add(Me.TapAddressToInvoiceAddress)
        Me.TabAddressTo.Controls.Add(Me.TapAddressToSendAddress)
        Me.TabAddressTo.Name = "TabAddressTo"
        Me.TabAddressTo.SelectedIndex = 0
        '
        'TapAddressToInvoiceAddress
        '
        Me.TapAddressToInvoiceAddress.Controls.Add(Me.grpDestino)
        resources.ApplyResources(Me.TapAddressToInvoiceAddress, "TapAddressToInvoiceAddress")
        Me.TapAddressToInvoiceAddress.Name = "TapAddressToInvoiceAddress"
        Me.TapAddressToInvoiceAddress.UseVisualStyleBackColor = True
        '
        'grpDestino
        '
        resources.ApplyResources(Me.grpDestino, "grpDestino")
        Me.grpDestino.Controls.Add(NIFLabel)
        Me.grpDestino.Controls.Add(Me.NIFTextBox)
        Me.grpDestino.Controls.Add(PaísLabel)
        Me.grpDestino.Controls.Add(Me.PaísTextBox)
        Me.grpDestino.Controls.Add(CidadeLabel)
        Me.grpDestino.Controls.Add(Me.CidadeTextBox)
        Me.grpDestino.Controls.Add(Cod_PostalLabel)
        Me.grpDestino.Controls.Add(Me.Cod_PostalTextBox)
        Me.grpDestino.Controls.Add(LocalidadeLabel)
        Me.grpDestino.Controls.Add(Me.LocalidadeTextBox)
        Me.grpDestino.Controls.Add(MoradaLabel)
        Me.grpDestino.Controls.Add(Me.MoradaTextBox)
        Me.grpDestino.Controls.Add(NomeLabel)
        Me.grpDestino.Controls.Add(Me.NomeTextBox)
        Me.grpDestino.Name = "grpDestino"
        Me.grpDestino.TabStop = False
        '
        'NIFTextBox
        '
        resources.ApplyResources(Me.NIFTextBox, "NIFTextBox")
        Me.NIFTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DOCUMENTO_CBBindingSource, "NIF", True))
        Me.NIFTextBox.Name = "NIFTextBox"
        '
        'PaísTextBox
        '
        resources.ApplyResources(Me.PaísTextBox, "PaísTextBox")
        Me.PaísTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DOCUMENTO_CBBindingSource, "Pais", True))
        Me.PaísTextBox.Name = "PaísTextBox"
        '
        'CidadeTextBox
        '
        resources.ApplyResources(Me.CidadeTextBox, "CidadeTextBox")
        Me.CidadeTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DOCUMENTO_CBBindingSource, "Cidade", True))
        Me.CidadeTextBox.Name = "CidadeTextBox"
        '
        'Cod_PostalTextBox
        '
        Me.Cod_PostalTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DOCUMENTO_CBBindingSource, "Cod_Postal", True))
        resources.ApplyResources(Me.Cod_PostalTextBox, "Cod_PostalTextBox")
        Me.Cod_PostalTextBox.Name = "Cod_PostalTextBox"
        '
        'LocalidadeTextBox
        '
        resources.ApplyResources(Me.LocalidadeTextBox, "LocalidadeTextBox")
        Me.LocalidadeTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DOCUMENTO_CBBindingSource, "Localidade", True))
        Me.LocalidadeTextBox.Name = "LocalidadeTextBox"
        '
        'MoradaTextBox
        '
        resources.ApplyResources(Me.MoradaTextBox, "MoradaTextBox")
        Me.MoradaTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DOCUMENTO_CBBindingSource, "Morada", True))
        Me.MoradaTextBox.Name = "MoradaTextBox"
        '
        'NomeTextBox
        '
        resources.ApplyResources(Me.NomeTextBox, "NomeTextBox")
        Me.NomeTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DOCUMENTO_CBBindingSource, "Nome", True))
        Me.NomeTextBox.Name = "NomeTextBox"
        '
        'TapAddressToSendAddress
        '
        Me.TapAddressToSendAddress.Controls.Add(Me.GrpAddressTo)
        resources.ApplyResources(Me.TapAddressToSendAddress, "TapAddressToSendAddress")
        Me.TapAddressToSendAddress.Name = "TapAddressToSendAddress"
        Me.TapAddressToSendAddress.UseVisualStyleBackColor = True
        '
        'GrpAddressTo
        '
        resources.ApplyResources(Me.GrpAddressTo, "GrpAddressTo")
        Me.GrpAddressTo.Controls.Add(Me.btnOutrosDestinos)
        Me.GrpAddressTo.Controls.Add(Me.CmbAddressTo_Country)
        Me.GrpAddressTo.Controls.Add(Me.TxtAddressTo_City)
        Me.GrpAddressTo.Controls.Add(LblAddressTo_PostalCode)
        Me.GrpAddressTo.Controls.Add(Me.TxtAddressTo_PostalCode)
        Me.GrpAddressTo.Controls.Add(LblAddressTo_Detail)
        Me.GrpAddressTo.Controls.Add(Me.TxtAddressTo_Detail)
        Me.GrpAddressTo.Controls.Add(LblAddressTo_Name)
        Me.GrpAddressTo.Controls.Add(Me.TxtAddressTo_Name)
        Me.GrpAddressTo.Name = "GrpAddressTo"
        Me.GrpAddressTo.TabStop = False
        '
        'CmbAddressTo_Country
        '
        resources.ApplyResources(Me.CmbAddressTo_Country, "CmbAddressTo_Country")
        Me.CmbAddressTo_Country.FormattingEnabled = True
        Me.CmbAddressTo_Country.Name = "CmbAddressTo_Country"
        '
        'TxtAddressTo_City
        '
        resources.ApplyResources(Me.TxtAddressTo_City, "TxtAddressTo_City")
        Me.TxtAddressTo_City.Name = "TxtAddressTo_City"
        Me.TxtAddressTo_City.ReadOnly = True
        '
        'TxtAddressTo_PostalCode
        '
        resources.ApplyResources(Me.TxtAddressTo_PostalCode, "TxtAddressTo_PostalCode")
        Me.TxtAddressTo_PostalCode.Name = "TxtAddressTo_PostalCode"
        Me.TxtAddressTo_PostalCode.ReadOnly = True
        '
        'TxtAddressTo_Detail
        '
        resources.ApplyResources(Me.TxtAddressTo_Detail, "TxtAddressTo_Detail")
        Me.TxtAddressTo_Detail.Name = "TxtAddressTo_Detail"
        Me.TxtAddressTo_Detail.ReadOnly = True
        '
        'TxtAddressTo_Name
        '
        resources.ApplyResources(Me.TxtAddressTo_Name, "TxtAddressTo_Name")
        Me.TxtAddressTo_Name.Name = "TxtAddressTo_Name"
        Me.TxtAddressTo_Name.ReadOnly = True
        '
        'CmbExecutingIDocCode
        '
        resources.ApplyResources(Me.CmbExecutingIDocCode, "CmbExecutingIDocCode")
        Me.CmbExecutingIDocCode.FormattingEnabled = True
        Me.CmbExecutingIDocCode.Name = "CmbExecutingIDocCode"
        '
        'ChkExecuting
        '
        resources.ApplyResources(Me.ChkExecuting, "ChkExecuting")
        Me.ChkExecuting.DataBindings.Add(New System.Windows.Forms.Binding("CheckState", Me.DOCUMENTO_CBBindingSource, "Executing", True))
        Me.ChkExecuting.Name = "ChkExecuting"
        Me.ChkExecuting.UseVisualStyleBackColor = True
        '
        'ChkPronto
        '
        resources.ApplyResources(Me.ChkPronto, "ChkPronto")
        Me.ChkPronto.DataBindings.Add(New System.Windows.Forms.Binding("CheckState", Me.DOCUMENTO_CBBindingSource, "Pronto", True))
        Me.ChkPronto.Name = "ChkPronto"
        Me.ChkPronto.UseVisualStyleBackColor = True
        '
        'EmitirCheckBox
        '
        resources.ApplyResources(Me.EmitirCheckBox, "EmitirCheckBox")
        Me.EmitirCheckBox.DataBindings.Add(New System.Windows.Forms.Binding("CheckState", Me.DOCUMENTO_CBBindingSource, "Emitir", True))
        Me.EmitirCheckBox.Name = "EmitirCheckBox"
        Me.EmitirCheckBox.UseVisualStyleBackColor = True
        '
        'CriadoTextBox
        '
        resources.ApplyResources(Me.CriadoTextBox, "CriadoTextBox")
        Me.CriadoTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DOCUMENTO_CBBindingSource, "Criado", True))
        Me.CriadoTextBox.Name = "CriadoTextBox"
        Me.CriadoTextBox.ReadOnly = True
        '
        'GroupBox2
        '
        resources.ApplyResources(Me.GroupBox2, "GroupBox2")
        Me.GroupBox2.Controls.Add(Me.txtObsInternas)
        Me.GroupBox2.Controls.Add(Label11)
        Me.GroupBox2.Controls.Add(Me.ProntoCheckBox)
        Me.GroupBox2.Controls.Add(Me.ObservacoesTextBox)
        Me.GroupBox2.Controls.Add(CodENCLabel)
        Me.GroupBox2.Controls.Add(CodEMPLabel)
        Me.GroupBox2.Controls.Add(Me.CodENCTextBox)
        Me.GroupBox2.Controls.Add(CodDEVLabel)
        Me.GroupBox2.Controls.Add(Me.CodEMPTextBox)
        Me.GroupBox2.Controls.Add(CodVNDLabel)
        Me.GroupBox2.Controls.Add(Me.CodDEVTextBox)
        Me.GroupBox2.Controls.Add(CodNTCLabel)
        Me.GroupBox2.Controls.Add(Me.CodVNDTextBox)
        Me.GroupBox2.Controls.Add(CodNTDLabel)
        Me.GroupBox2.Controls.Add(Me.CodNTCTextBox)
        Me.GroupBox2.Controls.Add(CodOPMTLabel)
        Me.GroupBox2.Controls.Add(Me.CodNTDTextBox)
        Me.GroupBox2.Controls.Add(Me.Label35)
        Me.GroupBox2.Controls.Add(Me.CodOPMTTextBox)
        Me.GroupBox2.Controls.Add(Me.ExecutingCheckBox)
        Me.GroupBox2.Controls.Add(Label24)
        Me.GroupBox2.Controls.Add(Me.Peso_TotalTextBox)
        Me.GroupBox2.Controls.Add(Label1)
        Me.GroupBox2.Controls.Add(Peso_TotalLabel)
        Me.GroupBox2.Controls.Add(Me.N_LinhasTextBox)
        Me.GroupBox2.Controls.Add(N_LinhasLabel)
        Me.GroupBox2.Controls.Add(ObservacoesLabel)
        Me.GroupBox2.Controls.Add(Me.Total_PCTextBox)
        Me.GroupBox2.Controls.Add(Total_PCLabel)
        Me.GroupBox2.Controls.Add(Me.CBarrasLabel2)
        Me.GroupBox2.Controls.Add(AreaOptzLabel)
        Me.GroupBox2.Controls.Add(Me.AreaOptzTextBox)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.TabStop = False
        '
        'txtObsInternas
        '
        resources.ApplyResources(Me.txtObsInternas, "txtObsInternas")
        Me.txtObsInternas.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DOCUMENTO_CBBindingSource, "ObservInternas", True))
        Me.txtObsInternas.Name = "txtObsInternas"
        '
        'ProntoCheckBox
        '
        Me.ProntoCheckBox.DataBindings.Add(New System.Windows.Forms.Binding("CheckState", Me.DOCUMENTO_CBBindingSource, "Pronto", True))
        resources.ApplyResources(Me.ProntoCheckBox, "ProntoCheckBox")
        Me.ProntoCheckBox.Name = "ProntoCheckBox"
        '
        'ObservacoesTextBox
        '
        resources.ApplyResources(Me.ObservacoesTextBox, "ObservacoesTextBox")
        Me.ObservacoesTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DOCUMENTO_CBBindingSource, "Observacoes", True))
        Me.ObservacoesTextBox.Name = "ObservacoesTextBox"
        '
        'CodENCTextBox
        '
        Me.CodENCTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DOCUMENTO_CBBindingSource, "CodENC", True))
        resources.ApplyResources(Me.CodENCTextBox, "CodENCTextBox")
        Me.CodENCTextBox.Name = "CodENCTextBox"
        '
        'CodEMPTextBox
        '
        Me.CodEMPTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DOCUMENTO_CBBindingSource, "CodEMP", True))
        resources.ApplyResources(Me.CodEMPTextBox, "CodEMPTextBox")
        Me.CodEMPTextBox.Name = "CodEMPTextBox"
        '
        'CodDEVTextBox
        '
        Me.CodDEVTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DOCUMENTO_CBBindingSource, "CodDEV", True))
        resources.ApplyResources(Me.CodDEVTextBox, "CodDEVTextBox")
        Me.CodDEVTextBox.Name = "CodDEVTextBox"
        '
        'CodVNDTextBox
        '
        Me.CodVNDTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DOCUMENTO_CBBindingSource, "CodVND", True))
        resources.ApplyResources(Me.CodVNDTextBox, "CodVNDTextBox")
        Me.CodVNDTextBox.Name = "CodVNDTextBox"
        '
        'CodNTCTextBox
        '
        Me.CodNTCTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DOCUMENTO_CBBindingSource, "CodNTC", True))
        resources.ApplyResources(Me.CodNTCTextBox, "CodNTCTextBox")
        Me.CodNTCTextBox.Name = "CodNTCTextBox"
        '
        'CodNTDTextBox
        '
        Me.CodNTDTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DOCUMENTO_CBBindingSource, "CodNTD", True))
        resources.ApplyResources(Me.CodNTDTextBox, "CodNTDTextBox")
        Me.CodNTDTextBox.Name = "CodNTDTextBox"
        '
        'Label35
        '
        resources.ApplyResources(Me.Label35, "Label35")
        Me.Label35.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DOCUMENTO_CBBindingSource, "CBarras", True))
        Me.Label35.Name = "Label35"
        '
        'CodOPMTTextBox
        '
        Me.CodOPMTTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DOCUMENTO_CBBindingSource, "CodOPMT", True))
        resources.ApplyResources(Me.CodOPMTTextBox, "CodOPMTTextBox")
        Me.CodOPMTTextBox.Name = "CodOPMTTextBox"
        '
        'ExecutingCheckBox
        '
        Me.ExecutingCheckBox.DataBindings.Add(New System.Windows.Forms.Binding("CheckState", Me.DOCUMENTO_CBBindingSource, "Executing", True))
        resources.ApplyResources(Me.ExecutingCheckBox, "ExecutingCheckBox")
        Me.ExecutingCheckBox.Name = "ExecutingCheckBox"
        '
        'Peso_TotalTextBox
        '
        Me.Peso_TotalTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DOCUMENTO_CBBindingSource, "Peso_Total", True))
        resources.ApplyResources(Me.Peso_TotalTextBox, "Peso_TotalTextBox")
        Me.Peso_TotalTextBox.Name = "Peso_TotalTextBox"
        Me.Peso_TotalTextBox.ReadOnly = True
        '
        'N_LinhasTextBox
        '
        Me.N_LinhasTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DOCUMENTO_CBBindingSource, "N_Linhas", True))
        resources.ApplyResources(Me.N_LinhasTextBox, "N_LinhasTextBox")
        Me.N_LinhasTextBox.Name = "N_LinhasTextBox"
        Me.N_LinhasTextBox.ReadOnly = True
        '
        'Total_PCTextBox
        '
        Me.Total_PCTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DOCUMENTO_CBBindingSource, "Total_PC", True))
        resources.ApplyResources(Me.Total_PCTextBox, "Total_PCTextBox")
        Me.Total_PCTextBox.Name = "Total_PCTextBox"
        Me.Total_PCTextBox.ReadOnly = True
        '
        'CBarrasLabel2
        '
        resources.ApplyResources(Me.CBarrasLabel2, "CBarrasLabel2")
        Me.CBarrasLabel2.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DOCUMENTO_CBBindingSource, "CBarras", True))
        Me.CBarrasLabel2.Name = "CBarrasLabel2"
        '
        'AreaOptzTextBox
        '
        Me.AreaOptzTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DOCUMENTO_CBBindingSource, "AreaOptz", True))
        resources.ApplyResources(Me.AreaOptzTextBox, "AreaOptzTextBox")
        Me.AreaOptzTextBox.Name = "AreaOptzTextBox"
        '
        'grpViatura
        '
        Me.grpViatura.Controls.Add(Me.Button1)
        Me.grpViatura.Controls.Add(Me.ViaturaTextBox)
        Me.grpViatura.Controls.Add(Me.Hora_CargaMaskedTextBox)
        Me.grpViatura.Controls.Add(Hora_CargaLabel)
        Me.grpViatura.Controls.Add(Data_CargaLabel)
        Me.grpViatura.Controls.Add(Me.Data_CargaDateTimePicker)
        Me.grpViatura.Controls.Add(Local_DescargaLabel)
        Me.grpViatura.Controls.Add(Me.Local_DescargaTextBox)
        Me.grpViatura.Controls.Add(Local_CargaLabel)
        Me.grpViatura.Controls.Add(Me.Local_CargaTextBox)
        Me.grpViatura.Controls.Add(ViaturaLabel)
        resources.ApplyResources(Me.grpViatura, "grpViatura")
        Me.grpViatura.Name = "grpViatura"
        Me.grpViatura.TabStop = False
        '
        'Button1
        '
        resources.ApplyResources(Me.Button1, "Button1")
        Me.Button1.Name = "Button1"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'MoedaTextBox
        '
        resources.ApplyResources(Me.MoedaTextBox, "MoedaTextBox")
        Me.MoedaTextBox.Name = "MoedaTextBox"
        Me.MoedaTextBox.ReadOnly = True
        '
        'Mesmo_DestinoCheckBox
        '
        Me.Mesmo_DestinoCheckBox.DataBindings.Add(New System.Windows.Forms.Binding("CheckState", Me.DOCUMENTO_CBBindingSource, "Mesmo_Destino", True))
        resources.ApplyResources(Me.Mesmo_DestinoCheckBox, "Mesmo_DestinoCheckBox")
        Me.Mesmo_DestinoCheckBox.ForeColor = System.Drawing.SystemColors.Highlight
        Me.Mesmo_DestinoCheckBox.Name = "Mesmo_DestinoCheckBox"
        '
        'ViaturaTextBox
        '
        Me.ViaturaTextBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.ViaturaTextBox.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.ViaturaTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DOCUMENTO_CBBindingSource, "Viatura", True))
        resources.ApplyResources(Me.ViaturaTextBox, "ViaturaTextBox")
        Me.ViaturaTextBox.Name = "ViaturaTextBox"
        '
        'Hora_CargaMaskedTextBox
        '
        Me.Hora_CargaMaskedTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DOCUMENTO_CBBindingSource, "Hora_Carga", True))
        resources.ApplyResources(Me.Hora_CargaMaskedTextBox, "Hora_CargaMaskedTextBox")
        Me.Hora_CargaMaskedTextBox.Name = "Hora_CargaMaskedTextBox"
        '
        'Data_CargaDateTimePicker
        '
        Me.Data_CargaDateTimePicker.DataBindings.Add(New System.Windows.Forms.Binding("Value", Me.DOCUMENTO_CBBindingSource, "Data_Carga", True))
        Me.Data_CargaDateTimePicker.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        resources.ApplyResources(Me.Data_CargaDateTimePicker, "Data_CargaDateTimePicker")
        Me.Data_CargaDateTimePicker.Name = "Data_CargaDateTimePicker"
        '
        'Local_DescargaTextBox
        '
        Me.Local_DescargaTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DOCUMENTO_CBBindingSource, "Local_Descarga", True))
        resources.ApplyResources(Me.Local_DescargaTextBox, "Local_DescargaTextBox")
        Me.Local_DescargaTextBox.Name = "Local_DescargaTextBox"
        '
        'Local_CargaTextBox
        '
        Me.Local_CargaTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DOCUMENTO_CBBindingSource, "Local_Carga", True))
        resources.ApplyResources(Me.Local_CargaTextBox, "Local_CargaTextBox")
        Me.Local_CargaTextBox.Name = "Local_CargaTextBox"
        '
        'CambioTextBox
        '
        resources.ApplyResources(Me.CambioTextBox, "CambioTextBox")
        Me.CambioTextBox.Name = "CambioTextBox"
        Me.CambioTextBox.ReadOnly = True
        '
        'MoedaSecTextBox
        '
        resources.ApplyResources(Me.MoedaSecTextBox, "MoedaSecTextBox")
        Me.MoedaSecTextBox.Name = "MoedaSecTextBox"
        Me.MoedaSecTextBox.ReadOnly = True
        '
        'ModificadoTextBox
        '
        resources.ApplyResources(Me.ModificadoTextBox, "ModificadoTextBox")
        Me.ModificadoTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DOCUMENTO_CBBindingSource, "Modificado", True))
        Me.ModificadoTextBox.Name = "ModificadoTextBox"
        Me.ModificadoTextBox.ReadOnly = True
        '
        'OPrintedCheckBox
        '
        resources.ApplyResources(Me.OPrintedCheckBox, "OPrintedCheckBox")
        Me.OPrintedCheckBox.DataBindings.Add(New System.Windows.Forms.Binding("CheckState", Me.DOCUMENTO_CBBindingSource, "OPrinted", True))
        Me.OPrintedCheckBox.Name = "OPrintedCheckBox"
        '
        'GroupBox5
        '
        resources.ApplyResources(Me.GroupBox5, "GroupBox5")
        Me.GroupBox5.Controls.Add(Label9)
        Me.GroupBox5.Controls.Add(Me.MoedaTextBox)
        Me.GroupBox5.Controls.Add(Label10)
        Me.GroupBox5.Controls.Add(Me.Valor_Sem_RetencaoTextbox)
        Me.GroupBox5.Controls.Add(Me.Percent_RetencaoTextbox)
        Me.GroupBox5.Controls.Add(Label5)
        Me.GroupBox5.Controls.Add(Label6)
        Me.GroupBox5.Controls.Add(Label7)
        Me.GroupBox5.Controls.Add(Me.Valor_RetencaoTextbox)
        Me.GroupBox5.Controls.Add(Label8)
        Me.GroupBox5.Controls.Add(Label4)
        Me.GroupBox5.Controls.Add(Me.cboPagamento)
        Me.GroupBox5.Controls.Add(Me.MoedaSecTextBox)
        Me.GroupBox5.Controls.Add(Me.CambioTextBox)
        Me.GroupBox5.Controls.Add(Me.DescontosTextBox)
        Me.GroupBox5.Controls.Add(Me.ValorDescPPTextBox)
        Me.GroupBox5.Controls.Add(Label19)
        Me.GroupBox5.Controls.Add(Label18)
        Me.GroupBox5.Controls.Add(Label17)
        Me.GroupBox5.Controls.Add(Label16)
        Me.GroupBox5.Controls.Add(Label15)
        Me.GroupBox5.Controls.Add(Label14)
        Me.GroupBox5.Controls.Add(Label13)
        Me.GroupBox5.Controls.Add(GrandTotalLabel)
        Me.GroupBox5.Controls.Add(Me.GrandTotalTextBox)
        Me.GroupBox5.Controls.Add(AgrvEnergeticoLabel)
        Me.GroupBox5.Controls.Add(Me.AgrvEnergeticoTextBox)
        Me.GroupBox5.Controls.Add(ValorIvaLabel)
        Me.GroupBox5.Controls.Add(Me.ValorIvaTextBox)
        Me.GroupBox5.Controls.Add(ValorTotalLabel)
        Me.GroupBox5.Controls.Add(Me.ValorTotalTextBox)
        Me.GroupBox5.Controls.Add(CstTranspLabel)
        Me.GroupBox5.Controls.Add(Me.CstTranspTextBox)
        Me.GroupBox5.Controls.Add(DescontosLabel)
        Me.GroupBox5.Controls.Add(Valor_BaseLabel)
        Me.GroupBox5.Controls.Add(Me.Valor_BaseTextBox)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.TabStop = False
        '
        'Valor_Sem_RetencaoTextbox
        '
        Me.Valor_Sem_RetencaoTextbox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DOCUMENTO_CBBindingSource, "Total_Sem_Retencao", True))
        resources.ApplyResources(Me.Valor_Sem_RetencaoTextbox, "Valor_Sem_RetencaoTextbox")
        Me.Valor_Sem_RetencaoTextbox.Name = "Valor_Sem_RetencaoTextbox"
        Me.Valor_Sem_RetencaoTextbox.ReadOnly = True
        '
        'Percent_RetencaoTextbox
        '
        Me.Percent_RetencaoTextbox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DOCUMENTO_CBBindingSource, "Percent_Retencao", True))
        resources.ApplyResources(Me.Percent_RetencaoTextbox, "Percent_RetencaoTextbox")
        Me.Percent_RetencaoTextbox.Name = "Percent_RetencaoTextbox"
        Me.Percent_RetencaoTextbox.ReadOnly = True
        '
        'Valor_RetencaoTextbox
        '
        Me.Valor_RetencaoTextbox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DOCUMENTO_CBBindingSource, "Valor_Retencao", True))
        resources.ApplyResources(Me.Valor_RetencaoTextbox, "Valor_RetencaoTextbox")
        Me.Valor_RetencaoTextbox.Name = "Valor_RetencaoTextbox"
        Me.Valor_RetencaoTextbox.ReadOnly = True
        '
        'cboPagamento
        '
        Me.cboPagamento.DataBindings.Add(New System.Windows.Forms.Binding("SelectedValue", Me.DOCUMENTO_CBBindingSource, "Cond_Pagamento", True))
        Me.cboPagamento.DataSource = Me.COND_PAGAMENTOBindingSource
        Me.cboPagamento.DisplayMember = "Descricao"
        Me.cboPagamento.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cboPagamento, "cboPagamento")
        Me.cboPagamento.FormattingEnabled = True
        Me.cboPagamento.Name = "cboPagamento"
        Me.cboPagamento.ValueMember = "Descricao"
        '
        'COND_PAGAMENTOBindingSource
        '
        Me.COND_PAGAMENTOBindingSource.DataMember = "COND_PAGAMENTO"
        Me.COND_PAGAMENTOBindingSource.DataSource = Me.BrirobexDataSet
        '
        'DescontosTextBox
        '
        Me.DescontosTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DOCUMENTO_CBBindingSource, "Descontos", True))
        resources.ApplyResources(Me.DescontosTextBox, "DescontosTextBox")
        Me.DescontosTextBox.Name = "DescontosTextBox"
        Me.DescontosTextBox.ReadOnly = True
        '
        'ValorDescPPTextBox
        '
        Me.ValorDescPPTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DOCUMENTO_CBBindingSource, "ValorDescPP", True))
        resources.ApplyResources(Me.ValorDescPPTextBox, "ValorDescPPTextBox")
        Me.ValorDescPPTextBox.Name = "ValorDescPPTextBox"
        '
        'GrandTotalTextBox
        '
        Me.GrandTotalTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DOCUMENTO_CBBindingSource, "GrandTotal", True))
        resources.ApplyResources(Me.GrandTotalTextBox, "GrandTotalTextBox")
        Me.GrandTotalTextBox.Name = "GrandTotalTextBox"
        Me.GrandTotalTextBox.ReadOnly = True
        '
        'AgrvEnergeticoTextBox
        '
        Me.AgrvEnergeticoTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DOCUMENTO_CBBindingSource, "AgrvEnergetico", True))
        resources.ApplyResources(Me.AgrvEnergeticoTextBox, "AgrvEnergeticoTextBox")
        Me.AgrvEnergeticoTextBox.Name = "AgrvEnergeticoTextBox"
        Me.AgrvEnergeticoTextBox.ReadOnly = True
        '
        'ValorIvaTextBox
        '
        Me.ValorIvaTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DOCUMENTO_CBBindingSource, "ValorIva", True))
        resources.ApplyResources(Me.ValorIvaTextBox, "ValorIvaTextBox")
        Me.ValorIvaTextBox.Name = "ValorIvaTextBox"
        Me.ValorIvaTextBox.ReadOnly = True
        '
        'ValorTotalTextBox
        '
        Me.ValorTotalTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DOCUMENTO_CBBindingSource, "ValorTotal", True))
        resources.ApplyResources(Me.ValorTotalTextBox, "ValorTotalTextBox")
        Me.ValorTotalTextBox.Name = "ValorTotalTextBox"
        Me.ValorTotalTextBox.ReadOnly = True
        '
        'CstTranspTextBox
        '
        Me.CstTranspTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DOCUMENTO_CBBindingSource, "CstTransp", True))
        resources.ApplyResources(Me.CstTranspTextBox, "CstTranspTextBox")
        Me.CstTranspTextBox.Name = "CstTranspTextBox"
        '
        'Valor_BaseTextBox
        '
        Me.Valor_BaseTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DOCUMENTO_CBBindingSource, "Valor_Base", True))
        resources.ApplyResources(Me.Valor_BaseTextBox, "Valor_BaseTextBox")
        Me.Valor_BaseTextBox.Name = "Valor_BaseTextBox"
        Me.Valor_BaseTextBox.ReadOnly = True
        '
        'CodReciboTextBox
        '
        Me.CodReciboTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DOCUMENTO_CBBindingSource, "CodRecibo", True))
        resources.ApplyResources(Me.CodReciboTextBox, "CodReciboTextBox")
        Me.CodReciboTextBox.Name = "CodReciboTextBox"
        '
        'GroupBox1
        '
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Controls.Add(LblSerial)
        Me.GroupBox1.Controls.Add(Me.CmbSerial)
        Me.GroupBox1.Controls.Add(Me.SEPACheckBox)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.TipoDespesaComboBox)
        Me.GroupBox1.Controls.Add(Me.VendedorComboBox)
        Me.GroupBox1.Controls.Add(Me.Label41)
        Me.GroupBox1.Controls.Add(Me.DataDocForDateTimePicker)
        Me.GroupBox1.Controls.Add(Me.CodDocForTextBox)
        Me.GroupBox1.Controls.Add(Me.RequisicaoTextBox)
        Me.GroupBox1.Controls.Add(Me.Export_ENCCheckBox)
        Me.GroupBox1.Controls.Add(Me.Export_EMPCheckBox)
        Me.GroupBox1.Controls.Add(Me.Export_DEVCheckBox)
        Me.GroupBox1.Controls.Add(Me.Export_VNDCheckBox)
        Me.GroupBox1.Controls.Add(Me.Export_NTCCheckBox)
        Me.GroupBox1.Controls.Add(Me.Export_NTDCheckBox)
        Me.GroupBox1.Controls.Add(Me.Export_OPMTCheckBox)
        Me.GroupBox1.Controls.Add(Me.Export_ORCCheckBox)
        Me.GroupBox1.Controls.Add(Me.Export_FTCheckBox)
        Me.GroupBox1.Controls.Add(Me.Export_OPMCheckBox)
        Me.GroupBox1.Controls.Add(Me.Export_OPNCCheckBox)
        Me.GroupBox1.Controls.Add(Me.Export_OPCheckBox)
        Me.GroupBox1.Controls.Add(Me.Export_GTOCheckBox)
        Me.GroupBox1.Controls.Add(Me.Export_GTCheckBox)
        Me.GroupBox1.Controls.Add(Me.Export_GRMCheckBox)
        Me.GroupBox1.Controls.Add(CodOrcLabel)
        Me.GroupBox1.Controls.Add(Me.CodOrcTextBox)
        Me.GroupBox1.Controls.Add(CodFTLabel)
        Me.GroupBox1.Controls.Add(DataEmissaoLabel)
        Me.GroupBox1.Controls.Add(Me.CodFTTextBox)
        Me.GroupBox1.Controls.Add(Me.DataEmissaoDateTimePicker)
        Me.GroupBox1.Controls.Add(CodOPMLabel)
        Me.GroupBox1.Controls.Add(Me.CodOPMTextBox)
        Me.GroupBox1.Controls.Add(CodOPNCLabel)
        Me.GroupBox1.Controls.Add(Me.CodOPNCTextBox)
        Me.GroupBox1.Controls.Add(CodOPLabel)
        Me.GroupBox1.Controls.Add(Me.CodOPTextBox)
        Me.GroupBox1.Controls.Add(CodGTOLabel)
        Me.GroupBox1.Controls.Add(Me.CodGTOTextBox)
        Me.GroupBox1.Controls.Add(CodGTLabel)
        Me.GroupBox1.Controls.Add(Me.CodGTTextBox)
        Me.GroupBox1.Controls.Add(CodGRMLabel)
        Me.GroupBox1.Controls.Add(Me.CodGRMTextBox)
        Me.GroupBox1.Controls.Add(Me.Button6)
        Me.GroupBox1.Controls.Add(Me.txtDescrObra)
        Me.GroupBox1.Controls.Add(Me.Button9)
        Me.GroupBox1.Controls.Add(Cod_ObraLabel)
        Me.GroupBox1.Controls.Add(Me.Cod_ObraTextBox)
        Me.GroupBox1.Controls.Add(CodigoLabel)
        Me.GroupBox1.Controls.Add(Me.CodigoTextBox2)
        Me.GroupBox1.Controls.Add(Me.txtNomeCliente)
        Me.GroupBox1.Controls.Add(Me.Nome_ClienteTextBox)
        Me.GroupBox1.Controls.Add(Me.Button7)
        Me.GroupBox1.Controls.Add(Me.Codigo_AutoTextBox)
        Me.GroupBox1.Controls.Add(Me.Cod_ClienteTextBox)
        Me.GroupBox1.Controls.Add(Me.Cod_ClienteLabel)
        Me.GroupBox1.Controls.Add(RequisicaoLabel)
        Me.GroupBox1.Controls.Add(Me.Data_PedidoDateTimePicker)
        Me.GroupBox1.Controls.Add(Me.Data_PedidoLabel)
        Me.GroupBox1.Controls.Add(Me.Data_EntregaDateTimePicker)
        Me.GroupBox1.Controls.Add(Me.Data_EntregaLabel)
        Me.GroupBox1.Controls.Add(Me.Export_NCCheckBox)
        Me.GroupBox1.Controls.Add(Me.Cod_NCTextBox)
        Me.GroupBox1.Controls.Add(Cod_NCLabel)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'CmbSerial
        '
        Me.CmbSerial.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DOCUMENTO_CBBindingSource, "Serie", True))
        Me.CmbSerial.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbSerial.FormattingEnabled = True
        resources.ApplyResources(Me.CmbSerial, "CmbSerial")
        Me.CmbSerial.Name = "CmbSerial"
        '
        'SEPACheckBox
        '
        resources.ApplyResources(Me.SEPACheckBox, "SEPACheckBox")
        Me.SEPACheckBox.DataBindings.Add(New System.Windows.Forms.Binding("CheckState", Me.DOCUMENTO_CBBindingSource, "SEPA", True))
        Me.SEPACheckBox.Name = "SEPACheckBox"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'TipoDespesaComboBox
        '
        Me.TipoDespesaComboBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DOCUMENTO_CBBindingSource, "TipoDespesa", True))
        Me.TipoDespesaComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TipoDespesaComboBox.FormattingEnabled = True
        Me.TipoDespesaComboBox.Items.AddRange(New Object() {resources.GetString("TipoDespesaComboBox.Items"), resources.GetString("TipoDespesaComboBox.Items1")})
        resources.ApplyResources(Me.TipoDespesaComboBox, "TipoDespesaComboBox")
        Me.TipoDespesaComboBox.Name = "TipoDespesaComboBox"
        '
        'VendedorComboBox
        '
        Me.VendedorComboBox.DataBindings.Add(New System.Windows.Forms.Binding("SelectedValue", Me.DOCUMENTO_CBBindingSource, "Vendedor", True))
        Me.VendedorComboBox.DataSource = Me.FUNCIONARIOSBindingSource
        Me.VendedorComboBox.DisplayMember = "Nome"
        Me.VendedorComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.VendedorComboBox.FormattingEnabled = True
        resources.ApplyResources(Me.VendedorComboBox, "VendedorComboBox")
        Me.VendedorComboBox.Name = "VendedorComboBox"
        Me.VendedorComboBox.ValueMember = "CodContabilistico"
        '
        'FUNCIONARIOSBindingSource
        '
        Me.FUNCIONARIOSBindingSource.DataMember = "FUNCIONARIOS"
        Me.FUNCIONARIOSBindingSource.DataSource = Me.BrirobexDataSet
        '
        'DataDocForDateTimePicker
        '
        Me.DataDocForDateTimePicker.DataBindings.Add(New System.Windows.Forms.Binding("Value", Me.DOCUMENTO_CBBindingSource, "DataDocFor", True))
        Me.DataDocForDateTimePicker.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        resources.ApplyResources(Me.DataDocForDateTimePicker, "DataDocForDateTimePicker")
        Me.DataDocForDateTimePicker.Name = "DataDocForDateTimePicker"
        '
        'CodDocForTextBox
        '
        Me.CodDocForTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DOCUMENTO_CBBindingSource, "CodDocFor", True))
        resources.ApplyResources(Me.CodDocForTextBox, "CodDocForTextBox")
        Me.CodDocForTextBox.Name = "CodDocForTextBox"
        '
        'RequisicaoTextBox
        '
        resources.ApplyResources(Me.RequisicaoTextBox, "RequisicaoTextBox")
        Me.RequisicaoTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DOCUMENTO_CBBindingSource, "Requisicao", True))
        Me.RequisicaoTextBox.Name = "RequisicaoTextBox"
        '
        'Export_ENCCheckBox
        '
        Me.Export_ENCCheckBox.DataBindings.Add(New System.Windows.Forms.Binding("CheckState", Me.DOCUMENTO_CBBindingSource, "Export_ENC", True))
        resources.ApplyResources(Me.Export_ENCCheckBox, "Export_ENCCheckBox")
        Me.Export_ENCCheckBox.Name = "Export_ENCCheckBox"
        Me.Export_ENCCheckBox.UseVisualStyleBackColor = True
        '
        'Export_EMPCheckBox
        '
        Me.Export_EMPCheckBox.DataBindings.Add(New System.Windows.Forms.Binding("CheckState", Me.DOCUMENTO_CBBindingSource, "Export_EMP", True))
        resources.ApplyResources(Me.Export_EMPCheckBox, "Export_EMPCheckBox")
        Me.Export_EMPCheckBox.Name = "Export_EMPCheckBox"
        Me.Export_EMPCheckBox.UseVisualStyleBackColor = True
        '
        'Export_DEVCheckBox
        '
        Me.Export_DEVCheckBox.DataBindings.Add(New System.Windows.Forms.Binding("CheckState", Me.DOCUMENTO_CBBindingSource, "Export_DEV", True))
        resources.ApplyResources(Me.Export_DEVCheckBox, "Export_DEVCheckBox")
        Me.Export_DEVCheckBox.Name = "Export_DEVCheckBox"
        Me.Export_DEVCheckBox.UseVisualStyleBackColor = True
        '
        'Export_VNDCheckBox
        '
        Me.Export_VNDCheckBox.DataBindings.Add(New System.Windows.Forms.Binding("CheckState", Me.DOCUMENTO_CBBindingSource, "Export_VND", True))
        resources.ApplyResources(Me.Export_VNDCheckBox, "Export_VNDCheckBox")
        Me.Export_VNDCheckBox.Name = "Export_VNDCheckBox"
        Me.Export_VNDCheckBox.UseVisualStyleBackColor = True
        '
        'Export_NTCCheckBox
        '
        Me.Export_NTCCheckBox.DataBindings.Add(New System.Windows.Forms.Binding("CheckState", Me.DOCUMENTO_CBBindingSource, "Export_NTC", True))
        resources.ApplyResources(Me.Export_NTCCheckBox, "Export_NTCCheckBox")
        Me.Export_NTCCheckBox.Name = "Export_NTCCheckBox"
        Me.Export_NTCCheckBox.UseVisualStyleBackColor = True
        '
        'Export_NTDCheckBox
        '
        Me.Export_NTDCheckBox.DataBindings.Add(New System.Windows.Forms.Binding("CheckState", Me.DOCUMENTO_CBBindingSource, "Export_NTD", True))
        resources.ApplyResources(Me.Export_NTDCheckBox, "Export_NTDCheckBox")
        Me.Export_NTDCheckBox.Name = "Export_NTDCheckBox"
        Me.Export_NTDCheckBox.UseVisualStyleBackColor = True
        '
        'Export_OPMTCheckBox
        '
        Me.Export_OPMTCheckBox.DataBindings.Add(New System.Windows.Forms.Binding("CheckState", Me.DOCUMENTO_CBBindingSource, "Export_OPMT", True))
        resources.ApplyResources(Me.Export_OPMTCheckBox, "Export_OPMTCheckBox")
        Me.Export_OPMTCheckBox.Name = "Export_OPMTCheckBox"
        Me.Export_OPMTCheckBox.UseVisualStyleBackColor = True
        '
        'Export_ORCCheckBox
        '
        Me.Export_ORCCheckBox.DataBindings.Add(New System.Windows.Forms.Binding("CheckState", Me.DOCUMENTO_CBBindingSource, "Export_ORC", True))
        resources.ApplyResources(Me.Export_ORCCheckBox, "Export_ORCCheckBox")
        Me.Export_ORCCheckBox.Name = "Export_ORCCheckBox"
        Me.Export_ORCCheckBox.UseVisualStyleBackColor = True
        '
        'Export_FTCheckBox
        '
        Me.Export_FTCheckBox.DataBindings.Add(New System.Windows.Forms.Binding("CheckState", Me.DOCUMENTO_CBBindingSource, "Export_FT", True))
        resources.ApplyResources(Me.Export_FTCheckBox, "Export_FTCheckBox")
        Me.Export_FTCheckBox.Name = "Export_FTCheckBox"
        Me.Export_FTCheckBox.UseVisualStyleBackColor = True
        '
        'Export_OPMCheckBox
        '
        Me.Export_OPMCheckBox.DataBindings.Add(New System.Windows.Forms.Binding("CheckState", Me.DOCUMENTO_CBBindingSource, "Export_OPM", True))
        resources.ApplyResources(Me.Export_OPMCheckBox, "Export_OPMCheckBox")
        Me.Export_OPMCheckBox.Name = "Export_OPMCheckBox"
        Me.Export_OPMCheckBox.UseVisualStyleBackColor = True
        '
        'Export_OPNCCheckBox
        '
        Me.Export_OPNCCheckBox.DataBindings.Add(New System.Windows.Forms.Binding("CheckState", Me.DOCUMENTO_CBBindingSource, "Export_OPNC", True))
        resources.ApplyResources(Me.Export_OPNCCheckBox, "Export_OPNCCheckBox")
        Me.Export_OPNCCheckBox.Name = "Export_OPNCCheckBox"
        Me.Export_OPNCCheckBox.UseVisualStyleBackColor = True
        '
        'Export_OPCheckBox
        '
        Me.Export_OPCheckBox.DataBindings.Add(New System.Windows.Forms.Binding("CheckState", Me.DOCUMENTO_CBBindingSource, "Export_OP", True))
        resources.ApplyResources(Me.Export_OPCheckBox, "Export_OPCheckBox")
        Me.Export_OPCheckBox.Name = "Export_OPCheckBox"
        Me.Export_OPCheckBox.UseVisualStyleBackColor = True
        '
        'Export_GTOCheckBox
        '
        Me.Export_GTOCheckBox.DataBindings.Add(New System.Windows.Forms.Binding("CheckState", Me.DOCUMENTO_CBBindingSource, "Export_GTO", True))
        resources.ApplyResources(Me.Export_GTOCheckBox, "Export_GTOCheckBox")
        Me.Export_GTOCheckBox.Name = "Export_GTOCheckBox"
        Me.Export_GTOCheckBox.UseVisualStyleBackColor = True
        '
        'Export_GTCheckBox
        '
        Me.Export_GTCheckBox.DataBindings.Add(New System.Windows.Forms.Binding("CheckState", Me.DOCUMENTO_CBBindingSource, "Export_GT", True))
        resources.ApplyResources(Me.Export_GTCheckBox, "Export_GTCheckBox")
        Me.Export_GTCheckBox.Name = "Export_GTCheckBox"
        Me.Export_GTCheckBox.UseVisualStyleBackColor = True
        '
        'Export_GRMCheckBox
        '
        Me.Export_GRMCheckBox.DataBindings.Add(New System.Windows.Forms.Binding("CheckState", Me.DOCUMENTO_CBBindingSource, "Export_GRM", True))
        resources.ApplyResources(Me.Export_GRMCheckBox, "Export_GRMCheckBox")
        Me.Export_GRMCheckBox.Name = "Export_GRMCheckBox"
        Me.Export_GRMCheckBox.UseVisualStyleBackColor = True
        '
        'CodOrcTextBox
        '
        Me.CodOrcTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DOCUMENTO_CBBindingSource, "CodOrc", True))
        resources.ApplyResources(Me.CodOrcTextBox, "CodOrcTextBox")
        Me.CodOrcTextBox.Name = "CodOrcTextBox"
        '
        'CodFTTextBox
        '
        Me.CodFTTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DOCUMENTO_CBBindingSource, "CodFT", True))
        resources.ApplyResources(Me.CodFTTextBox, "CodFTTextBox")
        Me.CodFTTextBox.Name = "CodFTTextBox"
        '
        'DataEmissaoDateTimePicker
        '
        resources.ApplyResources(Me.DataEmissaoDateTimePicker, "DataEmissaoDateTimePicker")
        Me.DataEmissaoDateTimePicker.DataBindings.Add(New System.Windows.Forms.Binding("Value", Me.DOCUMENTO_CBBindingSource, "DataEmissao", True))
        Me.DataEmissaoDateTimePicker.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DataEmissaoDateTimePicker.Name = "DataEmissaoDateTimePicker"
        '
        'CodOPMTextBox
        '
        Me.CodOPMTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DOCUMENTO_CBBindingSource, "CodOPM", True))
        resources.ApplyResources(Me.CodOPMTextBox, "CodOPMTextBox")
        Me.CodOPMTextBox.Name = "CodOPMTextBox"
        '
        'CodOPNCTextBox
        '
        Me.CodOPNCTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DOCUMENTO_CBBindingSource, "CodOPNC", True))
        resources.ApplyResources(Me.CodOPNCTextBox, "CodOPNCTextBox")
        Me.CodOPNCTextBox.Name = "CodOPNCTextBox"
        '
        'CodOPTextBox
        '
        Me.CodOPTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DOCUMENTO_CBBindingSource, "CodOP", True))
        resources.ApplyResources(Me.CodOPTextBox, "CodOPTextBox")
        Me.CodOPTextBox.Name = "CodOPTextBox"
        '
        'CodGTOTextBox
        '
        Me.CodGTOTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DOCUMENTO_CBBindingSource, "CodGTO", True))
        resources.ApplyResources(Me.CodGTOTextBox, "CodGTOTextBox")
        Me.CodGTOTextBox.Name = "CodGTOTextBox"
        '
        'CodGTTextBox
        '
        Me.CodGTTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DOCUMENTO_CBBindingSource, "CodGT", True))
        resources.ApplyResources(Me.CodGTTextBox, "CodGTTextBox")
        Me.CodGTTextBox.Name = "CodGTTextBox"
        '
        'CodGRMTextBox
        '
        Me.CodGRMTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DOCUMENTO_CBBindingSource, "CodGRM", True))
        resources.ApplyResources(Me.CodGRMTextBox, "CodGRMTextBox")
        Me.CodGRMTextBox.Name = "CodGRMTextBox"
        '
        'Button6
        '
        resources.ApplyResources(Me.Button6, "Button6")
        Me.Button6.Name = "Button6"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'txtDescrObra
        '
        resources.ApplyResources(Me.txtDescrObra, "txtDescrObra")
        Me.txtDescrObra.Name = "txtDescrObra"
        Me.txtDescrObra.ReadOnly = True
        '
        'Button9
        '
        resources.ApplyResources(Me.Button9, "Button9")
        Me.Button9.Name = "Button9"
        Me.Button9.UseVisualStyleBackColor = True
        '
        'Cod_ObraTextBox
        '
        Me.Cod_ObraTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DOCUMENTO_CBBindingSource, "Cod_Obra", True))
        resources.ApplyResources(Me.Cod_ObraTextBox, "Cod_ObraTextBox")
        Me.Cod_ObraTextBox.Name = "Cod_ObraTextBox"
        '
        'CodigoTextBox2
        '
        Me.CodigoTextBox2.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DOCUMENTO_CBBindingSource, "Codigo", True))
        resources.ApplyResources(Me.CodigoTextBox2, "CodigoTextBox2")
        Me.CodigoTextBox2.Name = "CodigoTextBox2"
        Me.CodigoTextBox2.ReadOnly = True
        '
        'txtNomeCliente
        '
        resources.ApplyResources(Me.txtNomeCliente, "txtNomeCliente")
        Me.txtNomeCliente.Name = "txtNomeCliente"
        Me.txtNomeCliente.ReadOnly = True
        '
        'Nome_ClienteTextBox
        '
        Me.Nome_ClienteTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DOCUMENTO_CBBindingSource, "Nome_Cliente", True))
        resources.ApplyResources(Me.Nome_ClienteTextBox, "Nome_ClienteTextBox")
        Me.Nome_ClienteTextBox.Name = "Nome_ClienteTextBox"
        '
        'Button7
        '
        resources.ApplyResources(Me.Button7, "Button7")
        Me.Button7.Name = "Button7"
        Me.Button7.UseVisualStyleBackColor = True
        '
        'Codigo_AutoTextBox
        '
        Me.Codigo_AutoTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DOCUMENTO_CBBindingSource, "Codigo_Auto", True))
        resources.ApplyResources(Me.Codigo_AutoTextBox, "Codigo_AutoTextBox")
        Me.Codigo_AutoTextBox.Name = "Codigo_AutoTextBox"
        '
        'Cod_ClienteTextBox
        '
        Me.Cod_ClienteTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DOCUMENTO_CBBindingSource, "Cod_Cliente", True))
        resources.ApplyResources(Me.Cod_ClienteTextBox, "Cod_ClienteTextBox")
        Me.Cod_ClienteTextBox.Name = "Cod_ClienteTextBox"
        '
        'Data_PedidoDateTimePicker
        '
        Me.Data_PedidoDateTimePicker.DataBindings.Add(New System.Windows.Forms.Binding("Value", Me.DOCUMENTO_CBBindingSource, "Data_Pedido", True))
        Me.Data_PedidoDateTimePicker.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        resources.ApplyResources(Me.Data_PedidoDateTimePicker, "Data_PedidoDateTimePicker")
        Me.Data_PedidoDateTimePicker.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.Data_PedidoDateTimePicker.Name = "Data_PedidoDateTimePicker"
        '
        'Data_EntregaDateTimePicker
        '
        Me.Data_EntregaDateTimePicker.DataBindings.Add(New System.Windows.Forms.Binding("Value", Me.DOCUMENTO_CBBindingSource, "Data_Entrega", True))
        Me.Data_EntregaDateTimePicker.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        resources.ApplyResources(Me.Data_EntregaDateTimePicker, "Data_EntregaDateTimePicker")
        Me.Data_EntregaDateTimePicker.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.Data_EntregaDateTimePicker.Name = "Data_EntregaDateTimePicker"
        '
        'Export_NCCheckBox
        '
        Me.Export_NCCheckBox.DataBindings.Add(New System.Windows.Forms.Binding("CheckState", Me.DOCUMENTO_CBBindingSource, "Export_NC", True))
        resources.ApplyResources(Me.Export_NCCheckBox, "Export_NCCheckBox")
        Me.Export_NCCheckBox.Name = "Export_NCCheckBox"
        Me.Export_NCCheckBox.UseVisualStyleBackColor = True
        '
        'Cod_NCTextBox
        '
        Me.Cod_NCTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DOCUMENTO_CBBindingSource, "Cod_NC", True))
        resources.ApplyResources(Me.Cod_NCTextBox, "Cod_NCTextBox")
        Me.Cod_NCTextBox.Name = "Cod_NCTextBox"
        '
        'Tipo_DocTextBox
        '
        Me.Tipo_DocTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DOCUMENTO_CBBindingSource, "Tipo_Doc", True))
        resources.ApplyResources(Me.Tipo_DocTextBox, "Tipo_DocTextBox")
        Me.Tipo_DocTextBox.Name = "Tipo_DocTextBox"
        '
        'lblTipoDoc
        '
        resources.ApplyResources(Me.lblTipoDoc, "lblTipoDoc")
        Me.lblTipoDoc.Name = "lblTipoDoc"
        '
        'TabPage2
        '
        resources.ApplyResources(Me.TabPage2, "TabPage2")
        Me.TabPage2.Controls.Add(Me.TxtExisten_Dispon)
        Me.TabPage2.Controls.Add(Me.TxtExistencias)
        Me.TabPage2.Controls.Add(Me.cboRefForn)
        Me.TabPage2.Controls.Add(Me.lblRefFor)
        Me.TabPage2.Controls.Add(RIsencaoLabel)
        Me.TabPage2.Controls.Add(Me.RIsencaoComboBox)
        Me.TabPage2.Controls.Add(Label3)
        Me.TabPage2.Controls.Add(Me.RequisicaoLNTextBox)
        Me.TabPage2.Controls.Add(Me.GroupBox3)
        Me.TabPage2.Controls.Add(Me.AdvTree1)
        Me.TabPage2.Controls.Add(Me.DOCUMENTO_LNDataGridView)
        Me.TabPage2.Controls.Add(Me.lblFornecedor)
        Me.TabPage2.Controls.Add(Me.CodFornecedorComboBox)
        Me.TabPage2.Controls.Add(ReferenciaLabel)
        Me.TabPage2.Controls.Add(Me.ReferenciaTextBox)
        Me.TabPage2.Controls.Add(Me.Vd1)
        Me.TabPage2.Controls.Add(Me.Button10)
        Me.TabPage2.Controls.Add(Me.PrioritarioCheckBox)
        Me.TabPage2.Controls.Add(Me.DescricaoTextBox1)
        Me.TabPage2.Controls.Add(Me.NotasTextBox)
        Me.TabPage2.Controls.Add(DescontosLabel1)
        Me.TabPage2.Controls.Add(Me.DescontosTextBox1)
        Me.TabPage2.Controls.Add(DescricaoLabel1)
        Me.TabPage2.Controls.Add(Me.NotasLabel)
        Me.TabPage2.Controls.Add(Me.BindingNavigator1)
        Me.TabPage2.Controls.Add(Me.QuantidadeLabel)
        Me.TabPage2.Controls.Add(Me.QuantidadeTextBox)
        Me.TabPage2.Controls.Add(Me.Cod_ProdLabel)
        Me.TabPage2.Controls.Add(Me.CodigoTextBox1)
        Me.TabPage2.Controls.Add(Me.Codigo_AutoTextBox1)
        Me.TabPage2.Controls.Add(Me.Codigo_AutoTextBox2)
        Me.TabPage2.Controls.Add(Me.TpProdTextBox)
        Me.TabPage2.Controls.Add(Me.DGPrecoWorks)
        Me.TabPage2.Controls.Add(Me.TRANSFORM_CBDataGridView)
        Me.TabPage2.Controls.Add(Me.DGWorks)
        Me.TabPage2.Controls.Add(Me.CBarrasLabel1)
        Me.TabPage2.Controls.Add(Me.Label36)
        Me.TabPage2.Controls.Add(AreaOptzLabel1)
        Me.TabPage2.Controls.Add(Optimizado3Label)
        Me.TabPage2.Controls.Add(Me.Optimizado3CheckBox)
        Me.TabPage2.Controls.Add(Optimizado2Label)
        Me.TabPage2.Controls.Add(Me.Optimizado2CheckBox)
        Me.TabPage2.Controls.Add(OptimizadoLabel)
        Me.TabPage2.Controls.Add(Me.OptimizadoCheckBox)
        Me.TabPage2.Controls.Add(Me.AreaOptzTextBox1)
        Me.TabPage2.Controls.Add(Me.Panel6)
        Me.TabPage2.Controls.Add(Me.UMedidaTextBox)
        Me.TabPage2.Controls.Add(Me.QuantProduzirTextBox)
        Me.TabPage2.Controls.Add(QuantProduzirLabel)
        Me.TabPage2.Controls.Add(Me.DGridAgravamentos)
        Me.TabPage2.Controls.Add(Me.DataGridView1)
        Me.TabPage2.Controls.Add(Me.LinhaTextBox)
        Me.TabPage2.Controls.Add(Me.CPrdDescTextBox)
        Me.TabPage2.Controls.Add(Me.QtCPrdTextBox)
        Me.TabPage2.Controls.Add(Me.Codigo_AutoTextBox3)
        Me.TabPage2.Controls.Add(Me.DescricaoTextBox)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'TxtExisten_Dispon
        '
        Me.TxtExisten_Dispon.BorderStyle = System.Windows.Forms.BorderStyle.None
        resources.ApplyResources(Me.TxtExisten_Dispon, "TxtExisten_Dispon")
        Me.TxtExisten_Dispon.Name = "TxtExisten_Dispon"
        Me.TxtExisten_Dispon.ReadOnly = True
        Me.TxtExisten_Dispon.TabStop = False
        '
        'TxtExistencias
        '
        Me.TxtExistencias.BorderStyle = System.Windows.Forms.BorderStyle.None
        resources.ApplyResources(Me.TxtExistencias, "TxtExistencias")
        Me.TxtExistencias.Name = "TxtExistencias"
        Me.TxtExistencias.ReadOnly = True
        Me.TxtExistencias.TabStop = False
        '
        'cboRefForn
        '
        Me.cboRefForn.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboRefForn.DataBindings.Add(New System.Windows.Forms.Binding("SelectedValue", Me.DOCUMENTO_LNBindingSource, "Ref_Forn", True))
        resources.ApplyResources(Me.cboRefForn, "cboRefForn")
        Me.cboRefForn.FormattingEnabled = True
        Me.cboRefForn.Name = "cboRefForn"
        '
        'lblRefFor
        '
        resources.ApplyResources(Me.lblRefFor, "lblRefFor")
        Me.lblRefFor.Name = "lblRefFor"
        '
        'RIsencaoComboBox
        '
        resources.ApplyResources(Me.RIsencaoComboBox, "RIsencaoComboBox")
        Me.RIsencaoComboBox.DataBindings.Add(New System.Windows.Forms.Binding("SelectedValue", Me.DOCUMENTO_LNBindingSource, "RIsencao", True))
        Me.RIsencaoComboBox.DataSource = Me.ISENCOES_IVABindingSource
        Me.RIsencaoComboBox.DisplayMember = "Mencao_Doc"
        Me.RIsencaoComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.RIsencaoComboBox.FormattingEnabled = True
        Me.RIsencaoComboBox.Name = "RIsencaoComboBox"
        Me.RIsencaoComboBox.ValueMember = "Mencao_Doc"
        '
        'ISENCOES_IVABindingSource
        '
        Me.ISENCOES_IVABindingSource.DataMember = "ISENCOES_IVA"
        Me.ISENCOES_IVABindingSource.DataSource = Me.BrirobexDataSet
        '
        'RequisicaoLNTextBox
        '
        Me.RequisicaoLNTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DOCUMENTO_LNBindingSource, "Requisicao", True))
        resources.ApplyResources(Me.RequisicaoLNTextBox, "RequisicaoLNTextBox")
        Me.RequisicaoLNTextBox.Name = "RequisicaoLNTextBox"
        Me.RequisicaoLNTextBox.ReadOnly = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.LblPreviousPrices)
        Me.GroupBox3.Controls.Add(Me.Preco_UnitTextBox)
        Me.GroupBox3.Controls.Add(MdCalcLabel)
        Me.GroupBox3.Controls.Add(Me.ChMdCalcCheckBox)
        Me.GroupBox3.Controls.Add(Me.Preco_M2TextBox)
        Me.GroupBox3.Controls.Add(Label40)
        Me.GroupBox3.Controls.Add(Me.ValorCXTPTextBox)
        Me.GroupBox3.Controls.Add(Valor_IvaLabel)
        Me.GroupBox3.Controls.Add(Me.ValorCXDPTextBox)
        Me.GroupBox3.Controls.Add(Label39)
        Me.GroupBox3.Controls.Add(Me.MdCalcComboBox)
        Me.GroupBox3.Controls.Add(Me.PrecoBaseTextBox)
        Me.GroupBox3.Controls.Add(Me.Valor_IvaTextBox)
        Me.GroupBox3.Controls.Add(Label27)
        Me.GroupBox3.Controls.Add(Taxa_IvaLabel)
        Me.GroupBox3.Controls.Add(Me.Desconto_2TextBox)
        Me.GroupBox3.Controls.Add(Label29)
        Me.GroupBox3.Controls.Add(Me.Taxa_IvaTextBox)
        Me.GroupBox3.Controls.Add(Desconto_1Label)
        Me.GroupBox3.Controls.Add(Label32)
        Me.GroupBox3.Controls.Add(Label28)
        Me.GroupBox3.Controls.Add(Me.PrecoManualCheckBox)
        Me.GroupBox3.Controls.Add(Me.Label30)
        Me.GroupBox3.Controls.Add(Desconto_3Label)
        Me.GroupBox3.Controls.Add(Me.Preco_TotalTextBox)
        Me.GroupBox3.Controls.Add(Me.Desconto_3TextBox)
        Me.GroupBox3.Controls.Add(Me.Desconto_1TextBox)
        Me.GroupBox3.Controls.Add(Me.Valor3TextBox)
        Me.GroupBox3.Controls.Add(Me.Valor2TextBox)
        Me.GroupBox3.Controls.Add(Me.Valor1TextBox)
        Me.GroupBox3.Controls.Add(Preco_TotalLabel)
    End Sub

End Class
