Option Strict Off
Option Explicit On

Namespace BrirobexDatasetTableAdapters
    
    Partial Public Class CONFIGURACOESTableAdapter
        Inherits Global.System.ComponentModel.Component
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"),  _
         Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter"),  _
         Global.System.ComponentModel.DataObjectMethodAttribute(Global.System.ComponentModel.DataObjectMethodType.Insert, true)>  _
        Public Overloads Overridable Function Insert( _
                    ByVal Usar_Planning As Global.System.Nullable(Of Boolean),  _
                    ByVal Usar_Agravamentos As Global.System.Nullable(Of Boolean),  _
                    ByVal AgrDimensionaisMin As Global.System.Nullable(Of Decimal),  _
                    ByVal Ins_Abrev_Docs As Global.System.Nullable(Of Boolean),  _
                    ByVal Ins_Ano_Docs As Global.System.Nullable(Of Boolean),  _
                    ByVal Var_Peso_Vidro As Global.System.Nullable(Of Decimal),  _
                    ByVal Vd_Duplo_Base As String,  _
                    ByVal Caixa_base As String,  _
                    ByVal Vd_Duplo_Preco_Base As Global.System.Nullable(Of Decimal),  _
                    ByVal AllowZcut As Global.System.Nullable(Of Boolean),  _
                    ByVal Forca_Vertical As Global.System.Nullable(Of Boolean),  _
                    ByVal Forca_Horizontal As Global.System.Nullable(Of Boolean),  _
                    ByVal Horizontal_Vertical As Global.System.Nullable(Of Boolean),  _
                    ByVal Mostra_Medidas As Global.System.Nullable(Of Boolean),  _
                    ByVal Mostra_Posicao As Global.System.Nullable(Of Boolean),  _
                    ByVal Mostra_OP As Global.System.Nullable(Of Boolean),  _
                    ByVal Mostra_Numeracao As Global.System.Nullable(Of Boolean),  _
                    ByVal Maquina_Esquerda As Global.System.Nullable(Of Boolean),  _
                    ByVal Maquina_Direita As Global.System.Nullable(Of Boolean),  _
                    ByVal Forca_Tamanho As Global.System.Nullable(Of Boolean),  _
                    ByVal AgrEnergetico As Global.System.Nullable(Of Decimal),  _
                    ByVal LocReports As String,  _
                    ByVal LocReportsExpress As String,  _
                    ByVal Vd_Triplo_Base As String,  _
                    ByVal Caixa_Trp_Base As String,  _
                    ByVal Vd_Trp_Preco_Base As Global.System.Nullable(Of Decimal),  _
                    ByVal ArtigoLivre As String,  _
                    ByVal LigarContabilidade As Global.System.Nullable(Of Boolean),  _
                    ByVal AreaVSmin As Global.System.Nullable(Of Decimal),  _
                    ByVal AreaVTmin As Global.System.Nullable(Of Decimal),  _
                    ByVal ExportCurso As Global.System.Nullable(Of Boolean),  _
                    ByVal Actualiza_Automatico As Global.System.Nullable(Of Boolean),  _
                    ByVal BuildID As String,  _
                    ByVal Pasta_Actual As String,  _
                    ByVal dta As String,  _
                    ByVal dtv As String,  _
                    ByVal dti As String,  _
                    ByVal Desbloquear As String,  _
                    ByVal DesbloqueiaCurso As Global.System.Nullable(Of Boolean),  _
                    ByVal Contabilidade As String,  _
                    ByVal ContPath As String,  _
                    ByVal Controla_Stock_Compra As Global.System.Nullable(Of Boolean),  _
                    ByVal SDLotes As Global.System.Nullable(Of Boolean),  _
                    ByVal PrintDocSeccao As Global.System.Nullable(Of Boolean),  _
                    ByVal PCorte As Global.System.Nullable(Of Boolean),  _
                    ByVal PDuplo As Global.System.Nullable(Of Boolean),  _
                    ByVal PTempera As Global.System.Nullable(Of Boolean),  _
                    ByVal VID As String,  _
                    ByVal strInforap As String,  _
                    ByVal CEmitir As String,  _
                    ByVal ImgProds As String,  _
                    ByVal GravaCurso As Global.System.Nullable(Of Boolean),  _
                    ByVal IIO As Global.System.Nullable(Of Boolean),  _
                    ByVal ArredondaCM As Global.System.Nullable(Of Boolean),  _
                    ByVal TConhece As Global.System.Nullable(Of Boolean),  _
                    ByVal MinTemperado As Global.System.Nullable(Of Decimal),  _
                    ByVal AgrAMVS As Global.System.Nullable(Of Integer),  _
                    ByVal LimAgrAMVS As Global.System.Nullable(Of Decimal),  _
                    ByVal AgrAMVD As Global.System.Nullable(Of Integer),  _
                    ByVal LimAgrAMVD As Global.System.Nullable(Of Decimal),  _
                    ByVal AgrAMVT As Global.System.Nullable(Of Integer),  _
                    ByVal LimAgrAMVT As Global.System.Nullable(Of Decimal),  _
                    ByVal AgrAMVTMP As Global.System.Nullable(Of Integer),  _
                    ByVal LimAgrAMVTMP As Global.System.Nullable(Of Decimal),  _
                    ByVal AgravaWorks As Global.System.Nullable(Of Boolean),  _
                    ByVal DescontosTotais As Global.System.Nullable(Of Boolean),  _
                    ByVal AgravaAcum As Global.System.Nullable(Of Boolean),  _
                    ByVal ArredondaCmWorks As Global.System.Nullable(Of Boolean),  _
                    ByVal GravaLinhaCurso As Global.System.Nullable(Of Boolean),  _
                    ByVal DescontosTProd As Global.System.Nullable(Of Boolean),  _
                    ByVal PrintOPT As Global.System.Nullable(Of Boolean),  _
                    ByVal PdfPrinter As String,  _
                    ByVal CreditPass As String,  _
                    ByVal DesbloqueiaCliente As String,  _
                    ByVal AreaMinPrecoBase As Global.System.Nullable(Of Boolean),  _
                    ByVal BloqCliAutoLmCredito As Global.System.Nullable(Of Boolean),  _
                    ByVal PassConfs As String,  _
                    ByVal PassEditDoc As String,  _
                    ByVal Corta_Vidros_Extra As Global.System.Nullable(Of Boolean),  _
                    ByVal Usar_Lote_Interno As Global.System.Nullable(Of Boolean),  _
                    ByVal Percent_Extra As Global.System.Nullable(Of Integer),  _
                    ByVal FS_Paga As Global.System.Nullable(Of Boolean),  _
                    ByVal CGuiasWBS As Global.System.Nullable(Of Boolean),  _
                    ByVal SubUserAT As String,  _
                    ByVal SubUserATpwd As String,  _
                    ByVal PWDCertPFX As String,  _
                    ByVal SMTP As String,  _
                    ByVal FROMEMAIL As String,  _
                    ByVal USERNAME As String,  _
                    ByVal USERPASS As String,  _
                    ByVal EMAILNOTIFICAR As String,  _
                    ByVal NOTIFICACHEQUES As String,  _
                    ByVal NOTIFICALETRAS As String,  _
                    ByVal BD_updateServer As String,  _
                    ByVal BD_updateFileName As String,  _
                    ByVal BD_changesFileName As String,  _
                    ByVal BD_updateUserName As String,  _
                    ByVal BD_updatePassword As String,  _
                    ByVal EMAILNOTIFICARSEPA As String,  _
                    ByVal COBRADIARIO As String,  _
                    ByVal CobrancasDiarias As Global.System.Nullable(Of Boolean),  _
                    ByVal Pasta_Emails_Enviados As String,  _
                    ByVal CobraSemanal As String,  _
                    ByVal CobrancasSemanais As Global.System.Nullable(Of Boolean)) As Integer
            If (Usar_Planning.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(0).Value = CType(Usar_Planning.Value,Boolean)
            Else
                Me.Adapter.InsertCommand.Parameters(0).Value = Global.System.DBNull.Value
            End If
            If (Usar_Agravamentos.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(1).Value = CType(Usar_Agravamentos.Value,Boolean)
            Else
                Me.Adapter.InsertCommand.Parameters(1).Value = Global.System.DBNull.Value
            End If
            If (AgrDimensionaisMin.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(2).Value = CType(AgrDimensionaisMin.Value,Decimal)
            Else
                Me.Adapter.InsertCommand.Parameters(2).Value = Global.System.DBNull.Value
            End If
            If (Ins_Abrev_Docs.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(3).Value = CType(Ins_Abrev_Docs.Value,Boolean)
            Else
                Me.Adapter.InsertCommand.Parameters(3).Value = Global.System.DBNull.Value
            End If
            If (Ins_Ano_Docs.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(4).Value = CType(Ins_Ano_Docs.Value,Boolean)
            Else
                Me.Adapter.InsertCommand.Parameters(4).Value = Global.System.DBNull.Value
            End If
            If (Var_Peso_Vidro.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(5).Value = CType(Var_Peso_Vidro.Value,Decimal)
            Else
                Me.Adapter.InsertCommand.Parameters(5).Value = Global.System.DBNull.Value
            End If
            If (Vd_Duplo_Base Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(6).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(6).Value = CType(Vd_Duplo_Base,String)
            End If
            If (Caixa_base Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(7).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(7).Value = CType(Caixa_base,String)
            End If
            If (Vd_Duplo_Preco_Base.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(8).Value = CType(Vd_Duplo_Preco_Base.Value,Decimal)
            Else
                Me.Adapter.InsertCommand.Parameters(8).Value = Global.System.DBNull.Value
            End If
            If (AllowZcut.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(9).Value = CType(AllowZcut.Value,Boolean)
            Else
                Me.Adapter.InsertCommand.Parameters(9).Value = Global.System.DBNull.Value
            End If
            If (Forca_Vertical.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(10).Value = CType(Forca_Vertical.Value,Boolean)
            Else
                Me.Adapter.InsertCommand.Parameters(10).Value = Global.System.DBNull.Value
            End If
            If (Forca_Horizontal.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(11).Value = CType(Forca_Horizontal.Value,Boolean)
            Else
                Me.Adapter.InsertCommand.Parameters(11).Value = Global.System.DBNull.Value
            End If
            If (Horizontal_Vertical.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(12).Value = CType(Horizontal_Vertical.Value,Boolean)
            Else
                Me.Adapter.InsertCommand.Parameters(12).Value = Global.System.DBNull.Value
            End If
            If (Mostra_Medidas.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(13).Value = CType(Mostra_Medidas.Value,Boolean)
            Else
                Me.Adapter.InsertCommand.Parameters(13).Value = Global.System.DBNull.Value
            End If
            If (Mostra_Posicao.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(14).Value = CType(Mostra_Posicao.Value,Boolean)
            Else
                Me.Adapter.InsertCommand.Parameters(14).Value = Global.System.DBNull.Value
            End If
            If (Mostra_OP.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(15).Value = CType(Mostra_OP.Value,Boolean)
            Else
                Me.Adapter.InsertCommand.Parameters(15).Value = Global.System.DBNull.Value
            End If
            If (Mostra_Numeracao.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(16).Value = CType(Mostra_Numeracao.Value,Boolean)
            Else
                Me.Adapter.InsertCommand.Parameters(16).Value = Global.System.DBNull.Value
            End If
            If (Maquina_Esquerda.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(17).Value = CType(Maquina_Esquerda.Value,Boolean)
            Else
                Me.Adapter.InsertCommand.Parameters(17).Value = Global.System.DBNull.Value
            End If
            If (Maquina_Direita.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(18).Value = CType(Maquina_Direita.Value,Boolean)
            Else
                Me.Adapter.InsertCommand.Parameters(18).Value = Global.System.DBNull.Value
            End If
            If (Forca_Tamanho.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(19).Value = CType(Forca_Tamanho.Value,Boolean)
            Else
                Me.Adapter.InsertCommand.Parameters(19).Value = Global.System.DBNull.Value
            End If
            If (AgrEnergetico.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(20).Value = CType(AgrEnergetico.Value,Decimal)
            Else
                Me.Adapter.InsertCommand.Parameters(20).Value = Global.System.DBNull.Value
            End If
            If (LocReports Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(21).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(21).Value = CType(LocReports,String)
            End If
            If (LocReportsExpress Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(22).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(22).Value = CType(LocReportsExpress,String)
            End If
            If (Vd_Triplo_Base Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(23).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(23).Value = CType(Vd_Triplo_Base,String)
            End If
            If (Caixa_Trp_Base Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(24).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(24).Value = CType(Caixa_Trp_Base,String)
            End If
            If (Vd_Trp_Preco_Base.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(25).Value = CType(Vd_Trp_Preco_Base.Value,Decimal)
            Else
                Me.Adapter.InsertCommand.Parameters(25).Value = Global.System.DBNull.Value
            End If
            If (ArtigoLivre Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(26).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(26).Value = CType(ArtigoLivre,String)
            End If
            If (LigarContabilidade.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(27).Value = CType(LigarContabilidade.Value,Boolean)
            Else
                Me.Adapter.InsertCommand.Parameters(27).Value = Global.System.DBNull.Value
            End If
            If (AreaVSmin.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(28).Value = CType(AreaVSmin.Value,Decimal)
            Else
                Me.Adapter.InsertCommand.Parameters(28).Value = Global.System.DBNull.Value
            End If
            If (AreaVTmin.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(29).Value = CType(AreaVTmin.Value,Decimal)
            Else
                Me.Adapter.InsertCommand.Parameters(29).Value = Global.System.DBNull.Value
            End If
            If (ExportCurso.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(30).Value = CType(ExportCurso.Value,Boolean)
            Else
                Me.Adapter.InsertCommand.Parameters(30).Value = Global.System.DBNull.Value
            End If
            If (Actualiza_Automatico.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(31).Value = CType(Actualiza_Automatico.Value,Boolean)
            Else
                Me.Adapter.InsertCommand.Parameters(31).Value = Global.System.DBNull.Value
            End If
            If (BuildID Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(32).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(32).Value = CType(BuildID,String)
            End If
            If (Pasta_Actual Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(33).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(33).Value = CType(Pasta_Actual,String)
            End If
            If (dta Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(34).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(34).Value = CType(dta,String)
            End If
            If (dtv Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(35).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(35).Value = CType(dtv,String)
            End If
            If (dti Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(36).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(36).Value = CType(dti,String)
            End If
            If (Desbloquear Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(37).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(37).Value = CType(Desbloquear,String)
            End If
            If (DesbloqueiaCurso.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(38).Value = CType(DesbloqueiaCurso.Value,Boolean)
            Else
                Me.Adapter.InsertCommand.Parameters(38).Value = Global.System.DBNull.Value
            End If
            If (Contabilidade Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(39).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(39).Value = CType(Contabilidade,String)
            End If
            If (ContPath Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(40).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(40).Value = CType(ContPath,String)
            End If
            If (Controla_Stock_Compra.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(41).Value = CType(Controla_Stock_Compra.Value,Boolean)
            Else
                Me.Adapter.InsertCommand.Parameters(41).Value = Global.System.DBNull.Value
            End If
            If (SDLotes.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(42).Value = CType(SDLotes.Value,Boolean)
            Else
                Me.Adapter.InsertCommand.Parameters(42).Value = Global.System.DBNull.Value
            End If
            If (PrintDocSeccao.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(43).Value = CType(PrintDocSeccao.Value,Boolean)
            Else
                Me.Adapter.InsertCommand.Parameters(43).Value = Global.System.DBNull.Value
            End If
            If (PCorte.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(44).Value = CType(PCorte.Value,Boolean)
            Else
                Me.Adapter.InsertCommand.Parameters(44).Value = Global.System.DBNull.Value
            End If
            If (PDuplo.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(45).Value = CType(PDuplo.Value,Boolean)
            Else
                Me.Adapter.InsertCommand.Parameters(45).Value = Global.System.DBNull.Value
            End If
            If (PTempera.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(46).Value = CType(PTempera.Value,Boolean)
            Else
                Me.Adapter.InsertCommand.Parameters(46).Value = Global.System.DBNull.Value
            End If
            If (VID Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(47).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(47).Value = CType(VID,String)
            End If
            If (strInforap Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(48).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(48).Value = CType(strInforap,String)
            End If
            If (CEmitir Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(49).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(49).Value = CType(CEmitir,String)
            End If
            If (ImgProds Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(50).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(50).Value = CType(ImgProds,String)
            End If
            If (GravaCurso.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(51).Value = CType(GravaCurso.Value,Boolean)
            Else
                Me.Adapter.InsertCommand.Parameters(51).Value = Global.System.DBNull.Value
            End If
            If (IIO.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(52).Value = CType(IIO.Value,Boolean)
            Else
                Me.Adapter.InsertCommand.Parameters(52).Value = Global.System.DBNull.Value
            End If
            If (ArredondaCM.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(53).Value = CType(ArredondaCM.Value,Boolean)
            Else
                Me.Adapter.InsertCommand.Parameters(53).Value = Global.System.DBNull.Value
            End If
            If (TConhece.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(54).Value = CType(TConhece.Value,Boolean)
            Else
                Me.Adapter.InsertCommand.Parameters(54).Value = Global.System.DBNull.Value
            End If
            If (MinTemperado.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(55).Value = CType(MinTemperado.Value,Decimal)
            Else
                Me.Adapter.InsertCommand.Parameters(55).Value = Global.System.DBNull.Value
            End If
            If (AgrAMVS.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(56).Value = CType(AgrAMVS.Value,Integer)
            Else
                Me.Adapter.InsertCommand.Parameters(56).Value = Global.System.DBNull.Value
            End If
            If (LimAgrAMVS.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(57).Value = CType(LimAgrAMVS.Value,Decimal)
            Else
                Me.Adapter.InsertCommand.Parameters(57).Value = Global.System.DBNull.Value
            End If
            If (AgrAMVD.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(58).Value = CType(AgrAMVD.Value,Integer)
            Else
                Me.Adapter.InsertCommand.Parameters(58).Value = Global.System.DBNull.Value
            End If
            If (LimAgrAMVD.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(59).Value = CType(LimAgrAMVD.Value,Decimal)
            Else
                Me.Adapter.InsertCommand.Parameters(59).Value = Global.System.DBNull.Value
            End If
            If (AgrAMVT.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(60).Value = CType(AgrAMVT.Value,Integer)
            Else
                Me.Adapter.InsertCommand.Parameters(60).Value = Global.System.DBNull.Value
            End If
            If (LimAgrAMVT.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(61).Value = CType(LimAgrAMVT.Value,Decimal)
            Else
                Me.Adapter.InsertCommand.Parameters(61).Value = Global.System.DBNull.Value
            End If
            If (AgrAMVTMP.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(62).Value = CType(AgrAMVTMP.Value,Integer)
            Else
                Me.Adapter.InsertCommand.Parameters(62).Value = Global.System.DBNull.Value
            End If
            If (LimAgrAMVTMP.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(63).Value = CType(LimAgrAMVTMP.Value,Decimal)
            Else
                Me.Adapter.InsertCommand.Parameters(63).Value = Global.System.DBNull.Value
            End If
            If (AgravaWorks.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(64).Value = CType(AgravaWorks.Value,Boolean)
            Else
                Me.Adapter.InsertCommand.Parameters(64).Value = Global.System.DBNull.Value
            End If
            If (DescontosTotais.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(65).Value = CType(DescontosTotais.Value,Boolean)
            Else
                Me.Adapter.InsertCommand.Parameters(65).Value = Global.System.DBNull.Value
            End If
            If (AgravaAcum.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(66).Value = CType(AgravaAcum.Value,Boolean)
            Else
                Me.Adapter.InsertCommand.Parameters(66).Value = Global.System.DBNull.Value
            End If
            If (ArredondaCmWorks.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(67).Value = CType(ArredondaCmWorks.Value,Boolean)
            Else
                Me.Adapter.InsertCommand.Parameters(67).Value = Global.System.DBNull.Value
            End If
            If (GravaLinhaCurso.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(68).Value = CType(GravaLinhaCurso.Value,Boolean)
            Else
                Me.Adapter.InsertCommand.Parameters(68).Value = Global.System.DBNull.Value
            End If
            If (DescontosTProd.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(69).Value = CType(DescontosTProd.Value,Boolean)
            Else
                Me.Adapter.InsertCommand.Parameters(69).Value = Global.System.DBNull.Value
            End If
            If (PrintOPT.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(70).Value = CType(PrintOPT.Value,Boolean)
            Else
                Me.Adapter.InsertCommand.Parameters(70).Value = Global.System.DBNull.Value
            End If
            If (PdfPrinter Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(71).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(71).Value = CType(PdfPrinter,String)
            End If
            If (CreditPass Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(72).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(72).Value = CType(CreditPass,String)
            End If
            If (DesbloqueiaCliente Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(73).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(73).Value = CType(DesbloqueiaCliente,String)
            End If
            If (AreaMinPrecoBase.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(74).Value = CType(AreaMinPrecoBase.Value,Boolean)
            Else
                Me.Adapter.InsertCommand.Parameters(74).Value = Global.System.DBNull.Value
            End If
            If (BloqCliAutoLmCredito.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(75).Value = CType(BloqCliAutoLmCredito.Value,Boolean)
            Else
                Me.Adapter.InsertCommand.Parameters(75).Value = Global.System.DBNull.Value
            End If
            If (PassConfs Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(76).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(76).Value = CType(PassConfs,String)
            End If
            If (PassEditDoc Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(77).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(77).Value = CType(PassEditDoc,String)
            End If
            If (Corta_Vidros_Extra.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(78).Value = CType(Corta_Vidros_Extra.Value,Boolean)
            Else
                Me.Adapter.InsertCommand.Parameters(78).Value = Global.System.DBNull.Value
            End If
            If (Usar_Lote_Interno.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(79).Value = CType(Usar_Lote_Interno.Value,Boolean)
            Else
                Me.Adapter.InsertCommand.Parameters(79).Value = Global.System.DBNull.Value
            End If
            If (Percent_Extra.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(80).Value = CType(Percent_Extra.Value,Integer)
            Else
                Me.Adapter.InsertCommand.Parameters(80).Value = Global.System.DBNull.Value
            End If
            If (FS_Paga.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(81).Value = CType(FS_Paga.Value,Boolean)
            Else
                Me.Adapter.InsertCommand.Parameters(81).Value = Global.System.DBNull.Value
            End If
            If (CGuiasWBS.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(82).Value = CType(CGuiasWBS.Value,Boolean)
            Else
                Me.Adapter.InsertCommand.Parameters(82).Value = Global.System.DBNull.Value
            End If
            If (SubUserAT Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(83).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(83).Value = CType(SubUserAT,String)
            End If
            If (SubUserATpwd Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(84).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(84).Value = CType(SubUserATpwd,String)
            End If
            If (PWDCertPFX Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(85).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(85).Value = CType(PWDCertPFX,String)
            End If
            If (SMTP Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(86).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(86).Value = CType(SMTP,String)
            End If
            If (FROMEMAIL Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(87).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(87).Value = CType(FROMEMAIL,String)
            End If
            If (USERNAME Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(88).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(88).Value = CType(USERNAME,String)
            End If
            If (USERPASS Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(89).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(89).Value = CType(USERPASS,String)
            End If
            If (EMAILNOTIFICAR Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(90).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(90).Value = CType(EMAILNOTIFICAR,String)
            End If
            If (NOTIFICACHEQUES Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(91).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(91).Value = CType(NOTIFICACHEQUES,String)
            End If
            If (NOTIFICALETRAS Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(92).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(92).Value = CType(NOTIFICALETRAS,String)
            End If
            If (BD_updateServer Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(93).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(93).Value = CType(BD_updateServer,String)
            End If
            If (BD_updateFileName Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(94).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(94).Value = CType(BD_updateFileName,String)
            End If
            If (BD_changesFileName Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(95).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(95).Value = CType(BD_changesFileName,String)
            End If
            If (BD_updateUserName Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(96).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(96).Value = CType(BD_updateUserName,String)
            End If
            If (BD_updatePassword Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(97).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(97).Value = CType(BD_updatePassword,String)
            End If
            If (EMAILNOTIFICARSEPA Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(98).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(98).Value = CType(EMAILNOTIFICARSEPA,String)
            End If
            If (COBRADIARIO Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(99).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(99).Value = CType(COBRADIARIO,String)
            End If
            If (CobrancasDiarias.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(100).Value = CType(CobrancasDiarias.Value,Boolean)
            Else
                Me.Adapter.InsertCommand.Parameters(100).Value = Global.System.DBNull.Value
            End If
            If (Pasta_Emails_Enviados Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(101).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(101).Value = CType(Pasta_Emails_Enviados,String)
            End If
            If (CobraSemanal Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(102).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(102).Value = CType(CobraSemanal,String)
            End If
            If (CobrancasSemanais.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(103).Value = CType(CobrancasSemanais.Value,Boolean)
            Else
                Me.Adapter.InsertCommand.Parameters(103).Value = Global.System.DBNull.Value
            End If
            Dim previousConnectionState As Global.System.Data.ConnectionState = Me.Adapter.InsertCommand.Connection.State
            If ((Me.Adapter.InsertCommand.Connection.State And Global.System.Data.ConnectionState.Open)  _
                        <> Global.System.Data.ConnectionState.Open) Then
                Me.Adapter.InsertCommand.Connection.Open
            End If
            Try 
                Dim returnValue As Integer = Me.Adapter.InsertCommand.ExecuteNonQuery
                Return returnValue
            Finally
                If (previousConnectionState = Global.System.Data.ConnectionState.Closed) Then
                    Me.Adapter.InsertCommand.Connection.Close
                End If
            End Try
        End Function
        
    End Class
    
End Namespace
