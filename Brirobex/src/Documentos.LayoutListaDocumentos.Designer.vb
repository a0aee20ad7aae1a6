Partial Class Documentos
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart4()

        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Documentos))
        Dim DataGridViewCellStyle59 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle60 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle61 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle62 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle63 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle64 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        PesquisaToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {CódigoDaFacturaToolStripMenuItem, CódigoClienteToolStripMenuItem, NomeClienteToolStripMenuItem, DataDeEmissaoToolStripMenuItem})
        resources.ApplyResources(PesquisaToolStripMenuItem, "PesquisaToolStripMenuItem")
        PesquisaToolStripMenuItem.Name = "PesquisaToolStripMenuItem"
        CódigoDaFacturaToolStripMenuItem.Checked = True
        CódigoDaFacturaToolStripMenuItem.CheckOnClick = True
        CódigoDaFacturaToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        CódigoDaFacturaToolStripMenuItem.Name = "CódigoDaFacturaToolStripMenuItem"
        resources.ApplyResources(CódigoDaFacturaToolStripMenuItem, "CódigoDaFacturaToolStripMenuItem")
        CódigoClienteToolStripMenuItem.CheckOnClick = True
        CódigoClienteToolStripMenuItem.Name = "CódigoClienteToolStripMenuItem"
        resources.ApplyResources(CódigoClienteToolStripMenuItem, "CódigoClienteToolStripMenuItem")
        NomeClienteToolStripMenuItem.CheckOnClick = True
        NomeClienteToolStripMenuItem.Name = "NomeClienteToolStripMenuItem"
        resources.ApplyResources(NomeClienteToolStripMenuItem, "NomeClienteToolStripMenuItem")
        DataDeEmissaoToolStripMenuItem.CheckOnClick = True
        DataDeEmissaoToolStripMenuItem.Name = "DataDeEmissaoToolStripMenuItem"
        resources.ApplyResources(DataDeEmissaoToolStripMenuItem, "DataDeEmissaoToolStripMenuItem")
        ToolStripTextBox1.BackColor = System.Drawing.Color.Beige
        resources.ApplyResources(ToolStripTextBox1, "ToolStripTextBox1")
        ToolStripTextBox1.Name = "ToolStripTextBox1"
        cboMeses.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(cboMeses, "cboMeses")
        cboMeses.Items.AddRange(New Object() {resources.GetString("cboMeses.Items"), resources.GetString("cboMeses.Items1"), resources.GetString("cboMeses.Items2"), resources.GetString("cboMeses.Items3"), resources.GetString("cboMeses.Items4"), resources.GetString("cboMeses.Items5"), resources.GetString("cboMeses.Items6"), resources.GetString("cboMeses.Items7"), resources.GetString("cboMeses.Items8"), resources.GetString("cboMeses.Items9"), resources.GetString("cboMeses.Items10"), resources.GetString("cboMeses.Items11"), resources.GetString("cboMeses.Items12")})
        cboMeses.Name = "cboMeses"
        cboAnos.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(cboAnos, "cboAnos")
        cboAnos.Name = "cboAnos"
        DOCUMENTO_CBDataGridView.AllowUserToAddRows = False
        DOCUMENTO_CBDataGridView.AllowUserToDeleteRows = False
        DOCUMENTO_CBDataGridView.AllowUserToResizeRows = False
        DataGridViewCellStyle59.BackColor = System.Drawing.Color.Beige
        DOCUMENTO_CBDataGridView.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle59
        DOCUMENTO_CBDataGridView.AutoGenerateColumns = False
        DOCUMENTO_CBDataGridView.BackgroundColor = System.Drawing.SystemColors.Control
        DOCUMENTO_CBDataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        DOCUMENTO_CBDataGridView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Emitir, IMG, CodigoAutoDataGridViewTextBoxColumn, CodDoc, CodDocFor, Cod_Cliente, Nome_Cliente, DataDocFor, DataEmissao, Data_Pedido, Data_Entrega, RequisicaoDataGridViewTextBoxColumn, AreaTotalDataGridViewTextBoxColumn, NLinhasDataGridViewTextBoxColumn, TotalPCDataGridViewTextBoxColumn, ModificadoDataGridViewTextBoxColumn, ObservacoesDataGridViewTextBoxColumn, CBarrasDataGridViewTextBoxColumn, PesoTotalDataGridViewTextBoxColumn, OPrintedDataGridViewCheckBoxColumn, ValorBaseDataGridViewTextBoxColumn, DescontosDataGridViewTextBoxColumn, CstTranspDataGridViewTextBoxColumn, ValorTotalDataGridViewTextBoxColumn, ValorIvaDataGridViewTextBoxColumn, AgrvEnergeticoDataGridViewTextBoxColumn, GrandTotal, DescontoPPDataGridViewCheckBoxColumn, PercentDescontoPPDataGridViewTextBoxColumn, ValorDescPPDataGridViewTextBoxColumn, PercentDescontoGlobalDataGridViewTextBoxColumn, DescontosGlobaisDataGridViewCheckBoxColumn, CodReciboDataGridViewTextBoxColumn, Export_GRM, CodGRMDataGridViewTextBoxColumn, ExportGTDataGridViewCheckBoxColumn, CodGTDataGridViewTextBoxColumn, ExportGTODataGridViewCheckBoxColumn, CodGTODataGridViewTextBoxColumn, ExportOPDataGridViewCheckBoxColumn, CodOPDataGridViewTextBoxColumn, ExportOPNCDataGridViewCheckBoxColumn, CodOPNCDataGridViewTextBoxColumn, ExportOPMDataGridViewCheckBoxColumn, CodOPMDataGridViewTextBoxColumn, TotalVDDataGridViewTextBoxColumn, CodObraDataGridViewTextBoxColumn, ViaturaDataGridViewTextBoxColumn, LocalCargaDataGridViewTextBoxColumn, LocalDescargaDataGridViewTextBoxColumn, DataCargaDataGridViewTextBoxColumn, HoraCargaDataGridViewTextBoxColumn, NomeDataGridViewTextBoxColumn, MoradaDataGridViewTextBoxColumn, LocalidadeDataGridViewTextBoxColumn, CodPostalDataGridViewTextBoxColumn, CidadeDataGridViewTextBoxColumn, PaisDataGridViewTextBoxColumn, MesmoDestinoDataGridViewCheckBoxColumn, TipoDocDataGridViewTextBoxColumn, Export_FT, CodFTDataGridViewTextBoxColumn, CriadoDataGridViewTextBoxColumn, CodOrcDataGridViewTextBoxColumn, ExportORCDataGridViewCheckBoxColumn, CodOPMTDataGridViewTextBoxColumn, ExportOPMTDataGridViewCheckBoxColumn, CodNTDDataGridViewTextBoxColumn, ExportNTDDataGridViewCheckBoxColumn, CodNTCDataGridViewTextBoxColumn, ExportNTCDataGridViewCheckBoxColumn, CodVNDDataGridViewTextBoxColumn, ExportVNDDataGridViewCheckBoxColumn, Pronto, Executing, OptimizadoDataGridViewCheckBoxColumn, AreaOptzDataGridViewTextBoxColumn})
        DOCUMENTO_CBDataGridView.ContextMenuStrip = ctxmnuDocs
        DOCUMENTO_CBDataGridView.DataSource = DOCUMENTO_CBBindingSource
        resources.ApplyResources(DOCUMENTO_CBDataGridView, "DOCUMENTO_CBDataGridView")
        DOCUMENTO_CBDataGridView.Name = "DOCUMENTO_CBDataGridView"
        DOCUMENTO_CBDataGridView.ReadOnly = True
        DOCUMENTO_CBDataGridView.RowHeadersVisible = False
        DOCUMENTO_CBDataGridView.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DOCUMENTO_CBDataGridView.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Emitir.DataPropertyName = "Emitir"
        resources.ApplyResources(Emitir, "Emitir")
        Emitir.Name = "Emitir"
        Emitir.ReadOnly = True
        IMG.DataPropertyName = "IMG"
        DataGridViewCellStyle60.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        IMG.DefaultCellStyle = DataGridViewCellStyle60
        resources.ApplyResources(IMG, "IMG")
        IMG.Name = "IMG"
        IMG.ReadOnly = True
        CodigoAutoDataGridViewTextBoxColumn.DataPropertyName = "Codigo_Auto"
        resources.ApplyResources(CodigoAutoDataGridViewTextBoxColumn, "CodigoAutoDataGridViewTextBoxColumn")
        CodigoAutoDataGridViewTextBoxColumn.Name = "CodigoAutoDataGridViewTextBoxColumn"
        CodigoAutoDataGridViewTextBoxColumn.ReadOnly = True
        CodDoc.DataPropertyName = "Codigo"
        resources.ApplyResources(CodDoc, "CodDoc")
        CodDoc.Name = "CodDoc"
        CodDoc.ReadOnly = True
        CodDocFor.DataPropertyName = "CodDocFor"
        resources.ApplyResources(CodDocFor, "CodDocFor")
        CodDocFor.Name = "CodDocFor"
        CodDocFor.ReadOnly = True
        Cod_Cliente.DataPropertyName = "Cod_Cliente"
        resources.ApplyResources(Cod_Cliente, "Cod_Cliente")
        Cod_Cliente.Name = "Cod_Cliente"
        Cod_Cliente.ReadOnly = True
        Nome_Cliente.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Nome_Cliente.DataPropertyName = "Nome_Cliente"
        resources.ApplyResources(Nome_Cliente, "Nome_Cliente")
        Nome_Cliente.Name = "Nome_Cliente"
        Nome_Cliente.ReadOnly = True
        DataDocFor.DataPropertyName = "DataDocFor"
        DataGridViewCellStyle61.Format = "d"
        DataGridViewCellStyle61.NullValue = Nothing
        DataDocFor.DefaultCellStyle = DataGridViewCellStyle61
        resources.ApplyResources(DataDocFor, "DataDocFor")
        DataDocFor.Name = "DataDocFor"
        DataDocFor.ReadOnly = True
        DataEmissao.DataPropertyName = "DataEmissao"
        DataGridViewCellStyle62.Format = "d"
        DataEmissao.DefaultCellStyle = DataGridViewCellStyle62
        resources.ApplyResources(DataEmissao, "DataEmissao")
        DataEmissao.Name = "DataEmissao"
        DataEmissao.ReadOnly = True
        Data_Pedido.DataPropertyName = "Data_Pedido"
        DataGridViewCellStyle63.Format = "d"
        Data_Pedido.DefaultCellStyle = DataGridViewCellStyle63
        resources.ApplyResources(Data_Pedido, "Data_Pedido")
        Data_Pedido.Name = "Data_Pedido"
        Data_Pedido.ReadOnly = True
        Data_Entrega.DataPropertyName = "Data_Entrega"
        DataGridViewCellStyle64.Format = "d"
        Data_Entrega.DefaultCellStyle = DataGridViewCellStyle64
        resources.ApplyResources(Data_Entrega, "Data_Entrega")
        Data_Entrega.Name = "Data_Entrega"
        Data_Entrega.ReadOnly = True
        RequisicaoDataGridViewTextBoxColumn.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        RequisicaoDataGridViewTextBoxColumn.DataPropertyName = "Requisicao"
        resources.ApplyResources(RequisicaoDataGridViewTextBoxColumn, "RequisicaoDataGridViewTextBoxColumn")
        RequisicaoDataGridViewTextBoxColumn.Name = "RequisicaoDataGridViewTextBoxColumn"
        RequisicaoDataGridViewTextBoxColumn.ReadOnly = True
        AreaTotalDataGridViewTextBoxColumn.DataPropertyName = "Area_Total"
        resources.ApplyResources(AreaTotalDataGridViewTextBoxColumn, "AreaTotalDataGridViewTextBoxColumn")
        AreaTotalDataGridViewTextBoxColumn.Name = "AreaTotalDataGridViewTextBoxColumn"
        AreaTotalDataGridViewTextBoxColumn.ReadOnly = True
        NLinhasDataGridViewTextBoxColumn.DataPropertyName = "N_Linhas"
        resources.ApplyResources(NLinhasDataGridViewTextBoxColumn, "NLinhasDataGridViewTextBoxColumn")
        NLinhasDataGridViewTextBoxColumn.Name = "NLinhasDataGridViewTextBoxColumn"
        NLinhasDataGridViewTextBoxColumn.ReadOnly = True
        TotalPCDataGridViewTextBoxColumn.DataPropertyName = "Total_PC"
        resources.ApplyResources(TotalPCDataGridViewTextBoxColumn, "TotalPCDataGridViewTextBoxColumn")
        TotalPCDataGridViewTextBoxColumn.Name = "TotalPCDataGridViewTextBoxColumn"
        TotalPCDataGridViewTextBoxColumn.ReadOnly = True
        ModificadoDataGridViewTextBoxColumn.DataPropertyName = "Modificado"
        resources.ApplyResources(ModificadoDataGridViewTextBoxColumn, "ModificadoDataGridViewTextBoxColumn")
        ModificadoDataGridViewTextBoxColumn.Name = "ModificadoDataGridViewTextBoxColumn"
        ModificadoDataGridViewTextBoxColumn.ReadOnly = True
        ObservacoesDataGridViewTextBoxColumn.DataPropertyName = "Observacoes"
        resources.ApplyResources(ObservacoesDataGridViewTextBoxColumn, "ObservacoesDataGridViewTextBoxColumn")
        ObservacoesDataGridViewTextBoxColumn.Name = "ObservacoesDataGridViewTextBoxColumn"
        ObservacoesDataGridViewTextBoxColumn.ReadOnly = True
        CBarrasDataGridViewTextBoxColumn.DataPropertyName = "CBarras"
        resources.ApplyResources(CBarrasDataGridViewTextBoxColumn, "CBarrasDataGridViewTextBoxColumn")
        CBarrasDataGridViewTextBoxColumn.Name = "CBarrasDataGridViewTextBoxColumn"
        CBarrasDataGridViewTextBoxColumn.ReadOnly = True
        PesoTotalDataGridViewTextBoxColumn.DataPropertyName = "Peso_Total"
        resources.ApplyResources(PesoTotalDataGridViewTextBoxColumn, "PesoTotalDataGridViewTextBoxColumn")
        PesoTotalDataGridViewTextBoxColumn.Name = "PesoTotalDataGridViewTextBoxColumn"
        PesoTotalDataGridViewTextBoxColumn.ReadOnly = True
        OPrintedDataGridViewCheckBoxColumn.DataPropertyName = "OPrinted"
        resources.ApplyResources(OPrintedDataGridViewCheckBoxColumn, "OPrintedDataGridViewCheckBoxColumn")
        OPrintedDataGridViewCheckBoxColumn.Name = "OPrintedDataGridViewCheckBoxColumn"
        OPrintedDataGridViewCheckBoxColumn.ReadOnly = True
        ValorBaseDataGridViewTextBoxColumn.DataPropertyName = "Valor_Base"
        resources.ApplyResources(ValorBaseDataGridViewTextBoxColumn, "ValorBaseDataGridViewTextBoxColumn")
        ValorBaseDataGridViewTextBoxColumn.Name = "ValorBaseDataGridViewTextBoxColumn"
        ValorBaseDataGridViewTextBoxColumn.ReadOnly = True
        DescontosDataGridViewTextBoxColumn.DataPropertyName = "Descontos"
        resources.ApplyResources(DescontosDataGridViewTextBoxColumn, "DescontosDataGridViewTextBoxColumn")
        DescontosDataGridViewTextBoxColumn.Name = "DescontosDataGridViewTextBoxColumn"
        DescontosDataGridViewTextBoxColumn.ReadOnly = True
        CstTranspDataGridViewTextBoxColumn.DataPropertyName = "CstTransp"
        resources.ApplyResources(CstTranspDataGridViewTextBoxColumn, "CstTranspDataGridViewTextBoxColumn")
        CstTranspDataGridViewTextBoxColumn.Name = "CstTranspDataGridViewTextBoxColumn"
        CstTranspDataGridViewTextBoxColumn.ReadOnly = True
        ValorTotalDataGridViewTextBoxColumn.DataPropertyName = "ValorTotal"
        resources.ApplyResources(ValorTotalDataGridViewTextBoxColumn, "ValorTotalDataGridViewTextBoxColumn")
        ValorTotalDataGridViewTextBoxColumn.Name = "ValorTotalDataGridViewTextBoxColumn"
        ValorTotalDataGridViewTextBoxColumn.ReadOnly = True
        ValorIvaDataGridViewTextBoxColumn.DataPropertyName = "ValorIva"
        resources.ApplyResources(ValorIvaDataGridViewTextBoxColumn, "ValorIvaDataGridViewTextBoxColumn")
        ValorIvaDataGridViewTextBoxColumn.Name = "ValorIvaDataGridViewTextBoxColumn"
        ValorIvaDataGridViewTextBoxColumn.ReadOnly = True
        AgrvEnergeticoDataGridViewTextBoxColumn.DataPropertyName = "AgrvEnergetico"
        resources.ApplyResources(AgrvEnergeticoDataGridViewTextBoxColumn, "AgrvEnergeticoDataGridViewTextBoxColumn")
        AgrvEnergeticoDataGridViewTextBoxColumn.Name = "AgrvEnergeticoDataGridViewTextBoxColumn"
        AgrvEnergeticoDataGridViewTextBoxColumn.ReadOnly = True
        GrandTotal.DataPropertyName = "GrandTotal"
        resources.ApplyResources(GrandTotal, "GrandTotal")
        GrandTotal.Name = "GrandTotal"
        GrandTotal.ReadOnly = True
        DescontoPPDataGridViewCheckBoxColumn.DataPropertyName = "Desconto_PP"
        resources.ApplyResources(DescontoPPDataGridViewCheckBoxColumn, "DescontoPPDataGridViewCheckBoxColumn")
        DescontoPPDataGridViewCheckBoxColumn.Name = "DescontoPPDataGridViewCheckBoxColumn"
        DescontoPPDataGridViewCheckBoxColumn.ReadOnly = True
        PercentDescontoPPDataGridViewTextBoxColumn.DataPropertyName = "PercentDescontoPP"
        resources.ApplyResources(PercentDescontoPPDataGridViewTextBoxColumn, "PercentDescontoPPDataGridViewTextBoxColumn")
        PercentDescontoPPDataGridViewTextBoxColumn.Name = "PercentDescontoPPDataGridViewTextBoxColumn"
        PercentDescontoPPDataGridViewTextBoxColumn.ReadOnly = True
        ValorDescPPDataGridViewTextBoxColumn.DataPropertyName = "ValorDescPP"
        resources.ApplyResources(ValorDescPPDataGridViewTextBoxColumn, "ValorDescPPDataGridViewTextBoxColumn")
        ValorDescPPDataGridViewTextBoxColumn.Name = "ValorDescPPDataGridViewTextBoxColumn"
        ValorDescPPDataGridViewTextBoxColumn.ReadOnly = True
        PercentDescontoGlobalDataGridViewTextBoxColumn.DataPropertyName = "PercentDescontoGlobal"
        resources.ApplyResources(PercentDescontoGlobalDataGridViewTextBoxColumn, "PercentDescontoGlobalDataGridViewTextBoxColumn")
        PercentDescontoGlobalDataGridViewTextBoxColumn.Name = "PercentDescontoGlobalDataGridViewTextBoxColumn"
        PercentDescontoGlobalDataGridViewTextBoxColumn.ReadOnly = True
        DescontosGlobaisDataGridViewCheckBoxColumn.DataPropertyName = "DescontosGlobais"
        resources.ApplyResources(DescontosGlobaisDataGridViewCheckBoxColumn, "DescontosGlobaisDataGridViewCheckBoxColumn")
        DescontosGlobaisDataGridViewCheckBoxColumn.Name = "DescontosGlobaisDataGridViewCheckBoxColumn"
        DescontosGlobaisDataGridViewCheckBoxColumn.ReadOnly = True
        CodReciboDataGridViewTextBoxColumn.DataPropertyName = "CodRecibo"
        resources.ApplyResources(CodReciboDataGridViewTextBoxColumn, "CodReciboDataGridViewTextBoxColumn")
        CodReciboDataGridViewTextBoxColumn.Name = "CodReciboDataGridViewTextBoxColumn"
        CodReciboDataGridViewTextBoxColumn.ReadOnly = True
        Export_GRM.DataPropertyName = "Export_GRM"
        resources.ApplyResources(Export_GRM, "Export_GRM")
        Export_GRM.Name = "Export_GRM"
        Export_GRM.ReadOnly = True
        CodGRMDataGridViewTextBoxColumn.DataPropertyName = "CodGRM"
        resources.ApplyResources(CodGRMDataGridViewTextBoxColumn, "CodGRMDataGridViewTextBoxColumn")
        CodGRMDataGridViewTextBoxColumn.Name = "CodGRMDataGridViewTextBoxColumn"
        CodGRMDataGridViewTextBoxColumn.ReadOnly = True
        ExportGTDataGridViewCheckBoxColumn.DataPropertyName = "Export_GT"
        resources.ApplyResources(ExportGTDataGridViewCheckBoxColumn, "ExportGTDataGridViewCheckBoxColumn")
        ExportGTDataGridViewCheckBoxColumn.Name = "ExportGTDataGridViewCheckBoxColumn"
        ExportGTDataGridViewCheckBoxColumn.ReadOnly = True
        CodGTDataGridViewTextBoxColumn.DataPropertyName = "CodGT"
        resources.ApplyResources(CodGTDataGridViewTextBoxColumn, "CodGTDataGridViewTextBoxColumn")
        CodGTDataGridViewTextBoxColumn.Name = "CodGTDataGridViewTextBoxColumn"
        CodGTDataGridViewTextBoxColumn.ReadOnly = True
        ExportGTODataGridViewCheckBoxColumn.DataPropertyName = "Export_GTO"
        resources.ApplyResources(ExportGTODataGridViewCheckBoxColumn, "ExportGTODataGridViewCheckBoxColumn")
        ExportGTODataGridViewCheckBoxColumn.Name = "ExportGTODataGridViewCheckBoxColumn"
        ExportGTODataGridViewCheckBoxColumn.ReadOnly = True
        CodGTODataGridViewTextBoxColumn.DataPropertyName = "CodGTO"
        resources.ApplyResources(CodGTODataGridViewTextBoxColumn, "CodGTODataGridViewTextBoxColumn")
        CodGTODataGridViewTextBoxColumn.Name = "CodGTODataGridViewTextBoxColumn"
        CodGTODataGridViewTextBoxColumn.ReadOnly = True
        ExportOPDataGridViewCheckBoxColumn.DataPropertyName = "Export_OP"
        resources.ApplyResources(ExportOPDataGridViewCheckBoxColumn, "ExportOPDataGridViewCheckBoxColumn")
        ExportOPDataGridViewCheckBoxColumn.Name = "ExportOPDataGridViewCheckBoxColumn"
        ExportOPDataGridViewCheckBoxColumn.ReadOnly = True
        CodOPDataGridViewTextBoxColumn.DataPropertyName = "CodOP"
        resources.ApplyResources(CodOPDataGridViewTextBoxColumn, "CodOPDataGridViewTextBoxColumn")
        CodOPDataGridViewTextBoxColumn.Name = "CodOPDataGridViewTextBoxColumn"
        CodOPDataGridViewTextBoxColumn.ReadOnly = True
        ExportOPNCDataGridViewCheckBoxColumn.DataPropertyName = "Export_OPNC"
        resources.ApplyResources(ExportOPNCDataGridViewCheckBoxColumn, "ExportOPNCDataGridViewCheckBoxColumn")
        ExportOPNCDataGridViewCheckBoxColumn.Name = "ExportOPNCDataGridViewCheckBoxColumn"
        ExportOPNCDataGridViewCheckBoxColumn.ReadOnly = True
        CodOPNCDataGridViewTextBoxColumn.DataPropertyName = "CodOPNC"
        resources.ApplyResources(CodOPNCDataGridViewTextBoxColumn, "CodOPNCDataGridViewTextBoxColumn")
        CodOPNCDataGridViewTextBoxColumn.Name = "CodOPNCDataGridViewTextBoxColumn"
        CodOPNCDataGridViewTextBoxColumn.ReadOnly = True
        ExportOPMDataGridViewCheckBoxColumn.DataPropertyName = "Export_OPM"
        resources.ApplyResources(ExportOPMDataGridViewCheckBoxColumn, "ExportOPMDataGridViewCheckBoxColumn")
        ExportOPMDataGridViewCheckBoxColumn.Name = "ExportOPMDataGridViewCheckBoxColumn"
        ExportOPMDataGridViewCheckBoxColumn.ReadOnly = True
        CodOPMDataGridViewTextBoxColumn.DataPropertyName = "CodOPM"
        resources.ApplyResources(CodOPMDataGridViewTextBoxColumn, "CodOPMDataGridViewTextBoxColumn")
        CodOPMDataGridViewTextBoxColumn.Name = "CodOPMDataGridViewTextBoxColumn"
        CodOPMDataGridViewTextBoxColumn.ReadOnly = True
        TotalVDDataGridViewTextBoxColumn.DataPropertyName = "Total_VD"
        resources.ApplyResources(TotalVDDataGridViewTextBoxColumn, "TotalVDDataGridViewTextBoxColumn")
        TotalVDDataGridViewTextBoxColumn.Name = "TotalVDDataGridViewTextBoxColumn"
        TotalVDDataGridViewTextBoxColumn.ReadOnly = True
        CodObraDataGridViewTextBoxColumn.DataPropertyName = "Cod_Obra"
        resources.ApplyResources(CodObraDataGridViewTextBoxColumn, "CodObraDataGridViewTextBoxColumn")
        CodObraDataGridViewTextBoxColumn.Name = "CodObraDataGridViewTextBoxColumn"
        CodObraDataGridViewTextBoxColumn.ReadOnly = True
        ViaturaDataGridViewTextBoxColumn.DataPropertyName = "Viatura"
        resources.ApplyResources(ViaturaDataGridViewTextBoxColumn, "ViaturaDataGridViewTextBoxColumn")
        ViaturaDataGridViewTextBoxColumn.Name = "ViaturaDataGridViewTextBoxColumn"
        ViaturaDataGridViewTextBoxColumn.ReadOnly = True
        LocalCargaDataGridViewTextBoxColumn.DataPropertyName = "Local_Carga"
        resources.ApplyResources(LocalCargaDataGridViewTextBoxColumn, "LocalCargaDataGridViewTextBoxColumn")
        LocalCargaDataGridViewTextBoxColumn.Name = "LocalCargaDataGridViewTextBoxColumn"
        LocalCargaDataGridViewTextBoxColumn.ReadOnly = True
        LocalDescargaDataGridViewTextBoxColumn.DataPropertyName = "Local_Descarga"
        resources.ApplyResources(LocalDescargaDataGridViewTextBoxColumn, "LocalDescargaDataGridViewTextBoxColumn")
        LocalDescargaDataGridViewTextBoxColumn.Name = "LocalDescargaDataGridViewTextBoxColumn"
        LocalDescargaDataGridViewTextBoxColumn.ReadOnly = True
        DataCargaDataGridViewTextBoxColumn.DataPropertyName = "Data_Carga"
        resources.ApplyResources(DataCargaDataGridViewTextBoxColumn, "DataCargaDataGridViewTextBoxColumn")
        DataCargaDataGridViewTextBoxColumn.Name = "DataCargaDataGridViewTextBoxColumn"
        DataCargaDataGridViewTextBoxColumn.ReadOnly = True
        HoraCargaDataGridViewTextBoxColumn.DataPropertyName = "Hora_Carga"
        resources.ApplyResources(HoraCargaDataGridViewTextBoxColumn, "HoraCargaDataGridViewTextBoxColumn")
        HoraCargaDataGridViewTextBoxColumn.Name = "HoraCargaDataGridViewTextBoxColumn"
        HoraCargaDataGridViewTextBoxColumn.ReadOnly = True
        NomeDataGridViewTextBoxColumn.DataPropertyName = "Nome"
        resources.ApplyResources(NomeDataGridViewTextBoxColumn, "NomeDataGridViewTextBoxColumn")
        NomeDataGridViewTextBoxColumn.Name = "NomeDataGridViewTextBoxColumn"
        NomeDataGridViewTextBoxColumn.ReadOnly = True
        MoradaDataGridViewTextBoxColumn.DataPropertyName = "Morada"
        resources.ApplyResources(MoradaDataGridViewTextBoxColumn, "MoradaDataGridViewTextBoxColumn")
        MoradaDataGridViewTextBoxColumn.Name = "MoradaDataGridViewTextBoxColumn"
        MoradaDataGridViewTextBoxColumn.ReadOnly = True
        LocalidadeDataGridViewTextBoxColumn.DataPropertyName = "Localidade"
        resources.ApplyResources(LocalidadeDataGridViewTextBoxColumn, "LocalidadeDataGridViewTextBoxColumn")
        LocalidadeDataGridViewTextBoxColumn.Name = "LocalidadeDataGridViewTextBoxColumn"
        LocalidadeDataGridViewTextBoxColumn.ReadOnly = True
        CodPostalDataGridViewTextBoxColumn.DataPropertyName = "Cod_Postal"
        resources.ApplyResources(CodPostalDataGridViewTextBoxColumn, "CodPostalDataGridViewTextBoxColumn")
        CodPostalDataGridViewTextBoxColumn.Name = "CodPostalDataGridViewTextBoxColumn"
        CodPostalDataGridViewTextBoxColumn.ReadOnly = True
        CidadeDataGridViewTextBoxColumn.DataPropertyName = "Cidade"
        resources.ApplyResources(CidadeDataGridViewTextBoxColumn, "CidadeDataGridViewTextBoxColumn")
        CidadeDataGridViewTextBoxColumn.Name = "CidadeDataGridViewTextBoxColumn"
        CidadeDataGridViewTextBoxColumn.ReadOnly = True
        PaisDataGridViewTextBoxColumn.DataPropertyName = "Pais"
        resources.ApplyResources(PaisDataGridViewTextBoxColumn, "PaisDataGridViewTextBoxColumn")
        PaisDataGridViewTextBoxColumn.Name = "PaisDataGridViewTextBoxColumn"
        PaisDataGridViewTextBoxColumn.ReadOnly = True
        MesmoDestinoDataGridViewCheckBoxColumn.DataPropertyName = "Mesmo_Destino"
        resources.ApplyResources(MesmoDestinoDataGridViewCheckBoxColumn, "MesmoDestinoDataGridViewCheckBoxColumn")
        MesmoDestinoDataGridViewCheckBoxColumn.Name = "MesmoDestinoDataGridViewCheckBoxColumn"
        MesmoDestinoDataGridViewCheckBoxColumn.ReadOnly = True
        TipoDocDataGridViewTextBoxColumn.DataPropertyName = "Tipo_Doc"
        resources.ApplyResources(TipoDocDataGridViewTextBoxColumn, "TipoDocDataGridViewTextBoxColumn")
        TipoDocDataGridViewTextBoxColumn.Name = "TipoDocDataGridViewTextBoxColumn"
        TipoDocDataGridViewTextBoxColumn.ReadOnly = True
        Export_FT.DataPropertyName = "Export_FT"
        resources.ApplyResources(Export_FT, "Export_FT")
        Export_FT.Name = "Export_FT"
        Export_FT.ReadOnly = True
        Export_FT.ThreeState = True
        CodFTDataGridViewTextBoxColumn.DataPropertyName = "CodFT"
        resources.ApplyResources(CodFTDataGridViewTextBoxColumn, "CodFTDataGridViewTextBoxColumn")
        CodFTDataGridViewTextBoxColumn.Name = "CodFTDataGridViewTextBoxColumn"
        CodFTDataGridViewTextBoxColumn.ReadOnly = True
        CriadoDataGridViewTextBoxColumn.DataPropertyName = "Criado"
        resources.ApplyResources(CriadoDataGridViewTextBoxColumn, "CriadoDataGridViewTextBoxColumn")
        CriadoDataGridViewTextBoxColumn.Name = "CriadoDataGridViewTextBoxColumn"
        CriadoDataGridViewTextBoxColumn.ReadOnly = True
        CodOrcDataGridViewTextBoxColumn.DataPropertyName = "CodOrc"
        resources.ApplyResources(CodOrcDataGridViewTextBoxColumn, "CodOrcDataGridViewTextBoxColumn")
        CodOrcDataGridViewTextBoxColumn.Name = "CodOrcDataGridViewTextBoxColumn"
        CodOrcDataGridViewTextBoxColumn.ReadOnly = True
        ExportORCDataGridViewCheckBoxColumn.DataPropertyName = "Export_ORC"
        resources.ApplyResources(ExportORCDataGridViewCheckBoxColumn, "ExportORCDataGridViewCheckBoxColumn")
        ExportORCDataGridViewCheckBoxColumn.Name = "ExportORCDataGridViewCheckBoxColumn"
        ExportORCDataGridViewCheckBoxColumn.ReadOnly = True
        CodOPMTDataGridViewTextBoxColumn.DataPropertyName = "CodOPMT"
        resources.ApplyResources(CodOPMTDataGridViewTextBoxColumn, "CodOPMTDataGridViewTextBoxColumn")
        CodOPMTDataGridViewTextBoxColumn.Name = "CodOPMTDataGridViewTextBoxColumn"
        CodOPMTDataGridViewTextBoxColumn.ReadOnly = True
        ExportOPMTDataGridViewCheckBoxColumn.DataPropertyName = "Export_OPMT"
        resources.ApplyResources(ExportOPMTDataGridViewCheckBoxColumn, "ExportOPMTDataGridViewCheckBoxColumn")
        ExportOPMTDataGridViewCheckBoxColumn.Name = "ExportOPMTDataGridViewCheckBoxColumn"
        ExportOPMTDataGridViewCheckBoxColumn.ReadOnly = True
        CodNTDDataGridViewTextBoxColumn.DataPropertyName = "CodNTD"
        resources.ApplyResources(CodNTDDataGridViewTextBoxColumn, "CodNTDDataGridViewTextBoxColumn")
        CodNTDDataGridViewTextBoxColumn.Name = "CodNTDDataGridViewTextBoxColumn"
        CodNTDDataGridViewTextBoxColumn.ReadOnly = True
        ExportNTDDataGridViewCheckBoxColumn.DataPropertyName = "Export_NTD"
        resources.ApplyResources(ExportNTDDataGridViewCheckBoxColumn, "ExportNTDDataGridViewCheckBoxColumn")
        ExportNTDDataGridViewCheckBoxColumn.Name = "ExportNTDDataGridViewCheckBoxColumn"
        ExportNTDDataGridViewCheckBoxColumn.ReadOnly = True
        CodNTCDataGridViewTextBoxColumn.DataPropertyName = "CodNTC"
        resources.ApplyResources(CodNTCDataGridViewTextBoxColumn, "CodNTCDataGridViewTextBoxColumn")
        CodNTCDataGridViewTextBoxColumn.Name = "CodNTCDataGridViewTextBoxColumn"
        CodNTCDataGridViewTextBoxColumn.ReadOnly = True
        ExportNTCDataGridViewCheckBoxColumn.DataPropertyName = "Export_NTC"
        resources.ApplyResources(ExportNTCDataGridViewCheckBoxColumn, "ExportNTCDataGridViewCheckBoxColumn")
        ExportNTCDataGridViewCheckBoxColumn.Name = "ExportNTCDataGridViewCheckBoxColumn"
        ExportNTCDataGridViewCheckBoxColumn.ReadOnly = True
        CodVNDDataGridViewTextBoxColumn.DataPropertyName = "CodVND"
        resources.ApplyResources(CodVNDDataGridViewTextBoxColumn, "CodVNDDataGridViewTextBoxColumn")
        CodVNDDataGridViewTextBoxColumn.Name = "CodVNDDataGridViewTextBoxColumn"
        CodVNDDataGridViewTextBoxColumn.ReadOnly = True
        ExportVNDDataGridViewCheckBoxColumn.DataPropertyName = "Export_VND"
        resources.ApplyResources(ExportVNDDataGridViewCheckBoxColumn, "ExportVNDDataGridViewCheckBoxColumn")
        ExportVNDDataGridViewCheckBoxColumn.Name = "ExportVNDDataGridViewCheckBoxColumn"
        ExportVNDDataGridViewCheckBoxColumn.ReadOnly = True
        Pronto.DataPropertyName = "Pronto"
        resources.ApplyResources(Pronto, "Pronto")
        Pronto.Name = "Pronto"
        Pronto.ReadOnly = True
        Executing.DataPropertyName = "Executing"
        resources.ApplyResources(Executing, "Executing")
        Executing.Name = "Executing"
        Executing.ReadOnly = True
        OptimizadoDataGridViewCheckBoxColumn.DataPropertyName = "Optimizado"
        resources.ApplyResources(OptimizadoDataGridViewCheckBoxColumn, "OptimizadoDataGridViewCheckBoxColumn")
        OptimizadoDataGridViewCheckBoxColumn.Name = "OptimizadoDataGridViewCheckBoxColumn"
        OptimizadoDataGridViewCheckBoxColumn.ReadOnly = True
        AreaOptzDataGridViewTextBoxColumn.DataPropertyName = "AreaOptz"
        resources.ApplyResources(AreaOptzDataGridViewTextBoxColumn, "AreaOptzDataGridViewTextBoxColumn")
        AreaOptzDataGridViewTextBoxColumn.Name = "AreaOptzDataGridViewTextBoxColumn"
        AreaOptzDataGridViewTextBoxColumn.ReadOnly = True
        GridLinhas.AllowUserToAddRows = False
        GridLinhas.AllowUserToDeleteRows = False
        GridLinhas.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        resources.ApplyResources(GridLinhas, "GridLinhas")
        GridLinhas.Name = "GridLinhas"
        GridLinhas.ReadOnly = True
        GridLinhas.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        GridWork1.AllowUserToAddRows = False
        GridWork1.AllowUserToDeleteRows = False
        GridWork1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        resources.ApplyResources(GridWork1, "GridWork1")
        GridWork1.Name = "GridWork1"
        GridWork1.ReadOnly = True
        GridWork1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        GridWork2.AllowUserToAddRows = False
        GridWork2.AllowUserToDeleteRows = False
        GridWork2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        resources.ApplyResources(GridWork2, "GridWork2")
        GridWork2.Name = "GridWork2"
        GridWork2.ReadOnly = True
        GridWork2.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        GridWork3.AllowUserToAddRows = False
        GridWork3.AllowUserToDeleteRows = False
        GridWork3.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        resources.ApplyResources(GridWork3, "GridWork3")
        GridWork3.Name = "GridWork3"
        GridWork3.ReadOnly = True
        GridWork3.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Painel_DocCB.Controls.Add(DGAnosMeses)
        Painel_DocCB.Controls.Add(GridDocLN)
        Painel_DocCB.Controls.Add(GridDocCB)
        Painel_DocCB.Controls.Add(GridWork3)
        Painel_DocCB.Controls.Add(GridWork2)
        Painel_DocCB.Controls.Add(GridWork1)
        Painel_DocCB.Controls.Add(GridLinhas)
        Painel_DocCB.Controls.Add(DOCUMENTO_CBDataGridView)
        Painel_DocCB.Controls.Add(MenuStrip2)
        resources.ApplyResources(Painel_DocCB, "Painel_DocCB")
        Painel_DocCB.Name = "Painel_DocCB"
        DGAnosMeses.AllowUserToAddRows = False
        DGAnosMeses.AllowUserToDeleteRows = False
        DGAnosMeses.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        resources.ApplyResources(DGAnosMeses, "DGAnosMeses")
        DGAnosMeses.Name = "DGAnosMeses"
        DGAnosMeses.ReadOnly = True
        DGAnosMeses.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        GridDocLN.AllowUserToAddRows = False
        GridDocLN.AllowUserToDeleteRows = False
        GridDocLN.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        resources.ApplyResources(GridDocLN, "GridDocLN")
        GridDocLN.Name = "GridDocLN"
        GridDocLN.ReadOnly = True
        GridDocLN.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        GridDocCB.AllowUserToAddRows = False
        GridDocCB.AllowUserToDeleteRows = False
        GridDocCB.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        resources.ApplyResources(GridDocCB, "GridDocCB")
        GridDocCB.Name = "GridDocCB"
        GridDocCB.ReadOnly = True
        GridDocCB.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        resources.ApplyResources(PrintPreviewDialog1, "PrintPreviewDialog1")
        PrintPreviewDialog1.Name = "PrintPreviewDialog1"
        PrintPreviewDialog1.ShowIcon = False
        PrintPreviewDialog1.UseAntiAlias = True
        PrintDialog1.AllowCurrentPage = True
        PrintDialog1.AllowSelection = True
        PrintDialog1.AllowSomePages = True
        PrintDialog1.PrintToFile = True
        PrintDialog1.ShowHelp = True
        PrintDialog1.UseEXDialog = True
        Painel_Pesq_Artigo.Controls.Add(PRODUTOSDataGridView)
        Painel_Pesq_Artigo.Controls.Add(DataGridView3)
        Painel_Pesq_Artigo.Controls.Add(DataGridView4)
        Painel_Pesq_Artigo.Controls.Add(DataGridView5)
        Painel_Pesq_Artigo.Controls.Add(DataGridView6)
        Painel_Pesq_Artigo.Controls.Add(DataGridView7)
        Painel_Pesq_Artigo.Controls.Add(DataGridView8)
        Painel_Pesq_Artigo.Controls.Add(DataGridView9)
        Painel_Pesq_Artigo.Controls.Add(MenuStrip4)
        resources.ApplyResources(Painel_Pesq_Artigo, "Painel_Pesq_Artigo")
        Painel_Pesq_Artigo.Name = "Painel_Pesq_Artigo"
        DataGridView3.AllowUserToAddRows = False
        DataGridView3.AllowUserToDeleteRows = False
        DataGridView3.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        resources.ApplyResources(DataGridView3, "DataGridView3")
        DataGridView3.Name = "DataGridView3"
        DataGridView3.ReadOnly = True
        DataGridView3.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        DataGridView4.AllowUserToAddRows = False
        DataGridView4.AllowUserToDeleteRows = False
        DataGridView4.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        resources.ApplyResources(DataGridView4, "DataGridView4")
        DataGridView4.Name = "DataGridView4"
        DataGridView4.ReadOnly = True
        DataGridView4.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        DataGridView5.AllowUserToAddRows = False
        DataGridView5.AllowUserToDeleteRows = False
        DataGridView5.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        resources.ApplyResources(DataGridView5, "DataGridView5")
        DataGridView5.Name = "DataGridView5"
        DataGridView5.ReadOnly = True
        DataGridView5.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        DataGridView6.AllowUserToAddRows = False
        DataGridView6.AllowUserToDeleteRows = False
        DataGridView6.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        resources.ApplyResources(DataGridView6, "DataGridView6")
        DataGridView6.Name = "DataGridView6"
        DataGridView6.ReadOnly = True
        DataGridView6.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        DataGridView7.AllowUserToAddRows = False
        DataGridView7.AllowUserToDeleteRows = False
        DataGridView7.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        resources.ApplyResources(DataGridView7, "DataGridView7")
        DataGridView7.Name = "DataGridView7"
        DataGridView7.ReadOnly = True
        DataGridView7.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        DataGridView8.AllowUserToAddRows = False
        DataGridView8.AllowUserToDeleteRows = False
        DataGridView8.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        resources.ApplyResources(DataGridView8, "DataGridView8")
        DataGridView8.Name = "DataGridView8"
        DataGridView8.ReadOnly = True
        DataGridView8.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        DataGridView9.AllowUserToAddRows = False
        DataGridView9.AllowUserToDeleteRows = False
        DataGridView9.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        resources.ApplyResources(DataGridView9, "DataGridView9")
        DataGridView9.Name = "DataGridView9"
        DataGridView9.ReadOnly = True
        DataGridView9.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        MenuStrip4.AllowMerge = False
        resources.ApplyResources(MenuStrip4, "MenuStrip4")
        MenuStrip4.Items.AddRange(New System.Windows.Forms.ToolStripItem() {ToolStripMenuItem9, ToolStripMenuItem2, ToolStripTextBox4})
        MenuStrip4.Name = "MenuStrip4"
        MenuStrip4.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        ToolStripMenuItem9.Image = My.Resources.Resources.cancel
        ToolStripMenuItem9.Name = "ToolStripMenuItem9"
        resources.ApplyResources(ToolStripMenuItem9, "ToolStripMenuItem9")
        ToolStripMenuItem2.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {SubCategoriaToolStripMenuItem, CategoriaToolStripMenuItem, DescriçãoToolStripMenuItem})
        ToolStripMenuItem2.Image = My.Resources.Resources.find1
        ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        resources.ApplyResources(ToolStripMenuItem2, "ToolStripMenuItem2")
        SubCategoriaToolStripMenuItem.Name = "SubCategoriaToolStripMenuItem"
        resources.ApplyResources(SubCategoriaToolStripMenuItem, "SubCategoriaToolStripMenuItem")
        CategoriaToolStripMenuItem.Name = "CategoriaToolStripMenuItem"
        resources.ApplyResources(CategoriaToolStripMenuItem, "CategoriaToolStripMenuItem")
        DescriçãoToolStripMenuItem.Checked = True
        DescriçãoToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        DescriçãoToolStripMenuItem.Name = "DescriçãoToolStripMenuItem"
        resources.ApplyResources(DescriçãoToolStripMenuItem, "DescriçãoToolStripMenuItem")
        resources.ApplyResources(ToolStripTextBox4, "ToolStripTextBox4")
        ToolStripTextBox4.Name = "ToolStripTextBox4"
        TmrInEditLock.Interval = 10000
        OBRASBindingSource.DataMember = "OBRAS"
        OBRASBindingSource.DataSource = BrirobexDataSet
        VIATURASBindingSource.DataMember = "VIATURAS"
        VIATURASBindingSource.DataSource = BrirobexDataSet
        CLIENTESBindingSource.DataMember = "CLIENTES"
        CLIENTESBindingSource.DataSource = BrirobexDataSet
        OBRASTableAdapter.ClearBeforeFill = True
        PRODUTOSTableAdapter.ClearBeforeFill = True
        MODO_CALCULOTableAdapter.ClearBeforeFill = True
        ABRVDOCSTableAdapter.ClearBeforeFill = True
        CLIENTESTableAdapter.ClearBeforeFill = True
        DOCUMENTO_CBTableAdapter.ClearBeforeFill = True
        DOCUMENTO_BTableAdapter.ClearBeforeFill = True
        DOCUMENTO_LNTableAdapter.ClearBeforeFill = True
        PERFIL_VD_DOCUMENTOTableAdapter.ClearBeforeFill = True
        DOCUMENTO_WORK_CBTableAdapter.ClearBeforeFill = True
        DOCUMENTO_WORK_LNTableAdapter.ClearBeforeFill = True
        FORNECEDORESTableAdapter.ClearBeforeFill = True
        '
        'TableAdapterManager
        '
        TableAdapterManager.ABRVDOCSTableAdapter = ABRVDOCSTableAdapter
        TableAdapterManager.AGRAVAMENTOS_LINHATableAdapter = Nothing
        TableAdapterManager.ARMAZENSTableAdapter = Nothing
        TableAdapterManager.BackupDataSetBeforeUpdate = False
        TableAdapterManager.BANCOSTableAdapter = Nothing
        TableAdapterManager.CATEGORIASTableAdapter = Nothing
        TableAdapterManager.CAVALETESTableAdapter = Nothing
        TableAdapterManager.CLIENTESTableAdapter = CLIENTESTableAdapter
        TableAdapterManager.COND_PAGAMENTOTableAdapter = Nothing
        TableAdapterManager.CONFIGURACOESTableAdapter = Nothing
        TableAdapterManager.CONTACTOSTableAdapter = Nothing
        TableAdapterManager.CONTAS_SNCTableAdapter = Nothing
        TableAdapterManager.CORESTableAdapter = Nothing
        TableAdapterManager.DELETEPASSTableAdapter = Nothing
        TableAdapterManager.DEPARTAMENTOSTableAdapter = Nothing
        TableAdapterManager.DESCONTOS_CLIENTES_WORKSTableAdapter = Nothing
        TableAdapterManager.Descontos_SubCategoriaTableAdapter = Nothing
        TableAdapterManager.DOCFINAL_CBTableAdapter = Nothing
        TableAdapterManager.DOCFINAL_LNTableAdapter = Nothing
        TableAdapterManager.DOCUMENTO_BTableAdapter = DOCUMENTO_BTableAdapter
        TableAdapterManager.DOCUMENTO_CBTableAdapter = DOCUMENTO_CBTableAdapter
        TableAdapterManager.DOCUMENTO_LNTableAdapter = DOCUMENTO_LNTableAdapter
        TableAdapterManager.DOCUMENTO_WORK_CBTableAdapter = DOCUMENTO_WORK_CBTableAdapter
        TableAdapterManager.DOCUMENTO_WORK_LN_2TableAdapter = Nothing
        TableAdapterManager.DOCUMENTO_WORK_LN_3TableAdapter = Nothing
        TableAdapterManager.DOCUMENTO_WORK_LNTableAdapter = DOCUMENTO_WORK_LNTableAdapter
        TableAdapterManager.EMPRESA1TableAdapter = Nothing
        TableAdapterManager.EMPRESATableAdapter = Nothing
        TableAdapterManager.FABRICANTES_MAQUINASTableAdapter = Nothing
        TableAdapterManager.FORNECEDORESTableAdapter = FORNECEDORESTableAdapter
        TableAdapterManager.FUNCIONARIOSTableAdapter = FUNCIONARIOSTableAdapter
        TableAdapterManager.GRUPOS_CLIENTESTableAdapter = Nothing
        TableAdapterManager.ISENCOES_IVATableAdapter = Nothing
        TableAdapterManager.LETRAS_CBTableAdapter = Nothing
        TableAdapterManager.LETRAS_LNTableAdapter = Nothing
        TableAdapterManager.LINHA_MAQUINASTableAdapter = Nothing
        TableAdapterManager.LOTES_TEMP_CBTableAdapter = Nothing
        TableAdapterManager.LOTES_TEMP_LNTableAdapter = Nothing
        TableAdapterManager.MAQUINASTableAdapter = Nothing
        TableAdapterManager.MODO_CALCULOTableAdapter = MODO_CALCULOTableAdapter
        TableAdapterManager.ModulosTableAdapter = Nothing
        TableAdapterManager.OBRASTableAdapter = OBRASTableAdapter
        TableAdapterManager.ON_USERSTableAdapter = Nothing
        TableAdapterManager.ORDEM_PROD_MAN_CBTableAdapter = Nothing
        TableAdapterManager.ORDEM_PROD_MAN_LNTableAdapter = Nothing
        TableAdapterManager.ORDEM_WORK_MAN_CBTableAdapter = Nothing
        TableAdapterManager.ORDEM_WORK_MAN_LNTableAdapter = Nothing
        TableAdapterManager.PAGAMENTO_AUTO_CLI_CBTableAdapter = Nothing
        TableAdapterManager.PAGAMENTO_AUTO_CLI_LNTableAdapter = Nothing
        TableAdapterManager.PAGAMENTO_AUTO_FORN_CBTableAdapter = Nothing
        TableAdapterManager.PAGAMENTO_AUTO_FORN_LNTableAdapter = Nothing
        TableAdapterManager.PAGAMENTOS_COMISSOES_CBTableAdapter = Nothing
        TableAdapterManager.PAGAMENTOS_COMISSOES_LNTableAdapter = Nothing
        TableAdapterManager.PAISESTableAdapter = Nothing
        TableAdapterManager.PERFIL_VD_DOCUMENTOTableAdapter = PERFIL_VD_DOCUMENTOTableAdapter
        TableAdapterManager.PRODUTOS_CLIENTESTableAdapter = Nothing
        TableAdapterManager.PRODUTOS_COMPOSTOSTableAdapter = Nothing
        TableAdapterManager.PRODUTOS_FORNECEDORESTableAdapter = Nothing
        TableAdapterManager.PRODUTOSTableAdapter = PRODUTOSTableAdapter
        TableAdapterManager.RECIBOS_CBTableAdapter = Nothing
        TableAdapterManager.RECIBOS_FOR_CBTableAdapter = Nothing
        TableAdapterManager.RECIBOS_FOR_LNTableAdapter = Nothing
        TableAdapterManager.RECIBOS_LNTableAdapter = Nothing
        TableAdapterManager.SMSSTableAdapter = Nothing
        TableAdapterManager.TALAO_DEPOSITO_CBTableAdapter = Nothing
        TableAdapterManager.TALAO_DEPOSITO_LNTableAdapter = Nothing
        TableAdapterManager.TBPRECOS_CBTableAdapter = Nothing
        TableAdapterManager.TBPRECOS_LNTableAdapter = Nothing
        TableAdapterManager.TIPO_MOEDATableAdapter = Nothing
        TableAdapterManager.TIPO_RAPPELTableAdapter = Nothing
        TableAdapterManager.TIPOS_ARTIGOSTableAdapter = Nothing
        TableAdapterManager.TIPOS_CLIENTETableAdapter = Nothing
        TableAdapterManager.TIPOS_DESCONTOSTableAdapter = Nothing
        TableAdapterManager.TIPOS_DOCUMENTOSTableAdapter = Nothing
        TableAdapterManager.TIPOS_IVATableAdapter = Nothing
        TableAdapterManager.TIPOS_PRODUTOS_INVENTARIOTableAdapter = Nothing
        TableAdapterManager.TIPOS_PRODUTOSTableAdapter = Nothing
        TableAdapterManager.TRANSFORM_CBTableAdapter = Nothing
        TableAdapterManager.TRANSFORM_LNTableAdapter = Nothing
        TableAdapterManager.UMEDIDATableAdapter = Nothing
        TableAdapterManager.UpdateOrder = Brirobex.BrirobexDatasetTableAdapters.TableAdapterManager.UpdateOrderOption.InsertUpdateDelete
        TableAdapterManager.VIATURASTableAdapter = VIATURASTableAdapter
        TableAdapterManager.ZONASTableAdapter = Nothing
        FUNCIONARIOSTableAdapter.ClearBeforeFill = True
        VIATURASTableAdapter.ClearBeforeFill = True
        ISENCOES_IVATableAdapter.ClearBeforeFill = True
        COND_PAGAMENTOTableAdapter.ClearBeforeFill = True
        resources.ApplyResources(btnOutrosDestinos, "btnOutrosDestinos")
        btnOutrosDestinos.Name = "btnOutrosDestinos"
        btnOutrosDestinos.UseVisualStyleBackColor = True
        '
        'Documentos
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Painel_Pesq_Artigo)
        Me.Controls.Add(Painel_DocCB)
        Me.Controls.Add(Panel2)
        Me.Controls.Add(DOCUMENTO_CBBindingNavigator)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "Documentos"
        CType(PRODUTOSDataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(DOCUMENTO_BBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(DOCUMENTO_CBBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(BrirobexDataSet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(DGWorks, System.ComponentModel.ISupportInitialize).EndInit()
        CType(DOCUMENTO_LNBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(BindingNavigator1, System.ComponentModel.ISupportInitialize).EndInit()
        BindingNavigator1.ResumeLayout(False)
        BindingNavigator1.PerformLayout()
        CType(DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(DGPrecoWorks, System.ComponentModel.ISupportInitialize).EndInit()
        CType(PERFIL_VD_DOCUMENTOBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(PERFIL_VD_FACTURABindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        ctxmnuDocs.ResumeLayout(False)
        Panel2.ResumeLayout(False)
        TabControl1.ResumeLayout(False)
        TabPage1.ResumeLayout(False)
        TabPage1.PerformLayout()
        TabAddressTo.ResumeLayout(False)
        TapAddressToInvoiceAddress.ResumeLayout(False)
        grpDestino.ResumeLayout(False)
        grpDestino.PerformLayout()
        TapAddressToSendAddress.ResumeLayout(False)
        GrpAddressTo.ResumeLayout(False)
        GrpAddressTo.PerformLayout()
        GroupBox2.ResumeLayout(False)
        GroupBox2.PerformLayout()
        grpViatura.ResumeLayout(False)
        grpViatura.PerformLayout()
        GroupBox5.ResumeLayout(False)
        GroupBox5.PerformLayout()
        CType(COND_PAGAMENTOBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        GroupBox1.ResumeLayout(False)
        GroupBox1.PerformLayout()
        CType(FUNCIONARIOSBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        TabPage2.ResumeLayout(False)
        TabPage2.PerformLayout()
        CType(ISENCOES_IVABindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        GroupBox3.ResumeLayout(False)
        GroupBox3.PerformLayout()
        CType(MODO_CALCULOBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(AdvTree1, System.ComponentModel.ISupportInitialize).EndInit()
        MenuWork.ResumeLayout(False)
        CType(DOCUMENTO_LNDataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(FORNECEDORESBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(TRANSFORM_CBDataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(TRANSFORM_CBBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(DGridAgravamentos, System.ComponentModel.ISupportInitialize).EndInit()
        CType(PRODUTOSBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(DOCUMENTO_CBBindingNavigator, System.ComponentModel.ISupportInitialize).EndInit()
        DOCUMENTO_CBBindingNavigator.ResumeLayout(False)
        DOCUMENTO_CBBindingNavigator.PerformLayout()
        CType(DOCUMENTO_WORK_LNBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(DOCUMENTO_WORK_CBBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        MenuStrip2.ResumeLayout(False)
        MenuStrip2.PerformLayout()
        CType(DOCUMENTO_CBDataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(GridLinhas, System.ComponentModel.ISupportInitialize).EndInit()
        CType(GridWork1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(GridWork2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(GridWork3, System.ComponentModel.ISupportInitialize).EndInit()
        Painel_DocCB.ResumeLayout(False)
        Painel_DocCB.PerformLayout()
        CType(DGAnosMeses, System.ComponentModel.ISupportInitialize).EndInit()
        CType(GridDocLN, System.ComponentModel.ISupportInitialize).EndInit()
        CType(GridDocCB, System.ComponentModel.ISupportInitialize).EndInit()
        Painel_Pesq_Artigo.ResumeLayout(False)
        Painel_Pesq_Artigo.PerformLayout()
        CType(DataGridView3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(DataGridView4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(DataGridView5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(DataGridView6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(DataGridView7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(DataGridView8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(DataGridView9, System.ComponentModel.ISupportInitialize).EndInit()
        MenuStrip4.ResumeLayout(False)
        MenuStrip4.PerformLayout()
        CType(OBRASBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(VIATURASBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(CLIENTESBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
