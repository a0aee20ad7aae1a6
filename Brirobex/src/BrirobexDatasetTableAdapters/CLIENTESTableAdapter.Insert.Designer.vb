Option Strict Off
Option Explicit On

Namespace BrirobexDatasetTableAdapters
    
    Partial Public Class CLIENTESTableAdapter
        Inherits Global.System.ComponentModel.Component
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"),  _
         Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter"),  _
         Global.System.ComponentModel.DataObjectMethodAttribute(Global.System.ComponentModel.DataObjectMethodType.Insert, true)>  _
        Public Overridable Overloads Function Insert(ByVal Nome_Cliente As String, ByVal Nome_Firma As String, ByVal Morada As String, ByVal Localidade As String, ByVal Cod_Postal As String, ByVal Cidade As String, ByVal Distrito As String, ByVal Email As String, ByVal Telefone_1 As String, ByVal Telefone_2 As String, ByVal Telemovel As String, ByVal Fax As String, ByVal Morada_2 As String, ByVal Localidade_2 As String, ByVal Cod_Postal_2 As String, ByVal Cidade_2 As String, ByVal Distrito_2 As String, ByVal NIF As String, ByVal Contacto As String, ByVal Data_Criacao As Global.System.Nullable(Of Date), ByVal Criado_por As String, ByVal Pais As String, ByVal Moeda As String, ByVal Observacoes As String, ByVal Activo As Global.System.Nullable(Of Boolean), ByVal Zona_Cliente As Global.System.Nullable(Of Integer), ByVal Nome_Banco As String, ByVal NIB As String, ByVal Morada_Banco As String, ByVal Localidade_Banco As String, ByVal Cod_Postal_Banco As String, ByVal Distrito_Banco As String, ByVal Grupo_Clientes As Global.System.Nullable(Of Byte), ByVal Pagamento As String, ByVal Tipo_Rappel As String, ByVal Limite_Credito As Global.System.Nullable(Of Decimal), ByVal Preco_Grossista As Global.System.Nullable(Of Boolean), ByVal Dias_Pagamento As Global.System.Nullable(Of Short), ByVal Desconto_PP As Global.System.Nullable(Of Decimal), ByVal Tipo_Cliente As Global.System.Nullable(Of Byte), ByVal Tipo_IVA As String, ByVal Serie_Facturas As String, ByVal NCopias As Global.System.Nullable(Of Byte), ByVal Codigo_Manual As String, ByVal IBAN As String, ByVal SWIFT As String, ByVal Nacional As Global.System.Nullable(Of Boolean), ByVal Estrangeiro As Global.System.Nullable(Of Boolean), ByVal Desconto_1 As Global.System.Nullable(Of Decimal), ByVal Desconto_2 As Global.System.Nullable(Of Decimal), ByVal Desconto_3 As Global.System.Nullable(Of Decimal), ByVal ClientePP As Global.System.Nullable(Of Boolean), ByVal www As String, ByVal Tb_Precos As Global.System.Nullable(Of Long), ByVal SelfBillingIndicator As Global.System.Nullable(Of Integer), ByVal RIsencao As String, ByVal Morada_3 As String, ByVal Localidade_3 As String, ByVal Cod_Postal_3 As String, ByVal Cidade_3 As String, ByVal Distrito_3 As String, ByVal Pais_3 As String, ByVal VEND As String, ByVal DescVS As Global.System.Nullable(Of Decimal), ByVal DescVD As Global.System.Nullable(Of Decimal), ByVal DescVT As Global.System.Nullable(Of Decimal), ByVal DescPC As Global.System.Nullable(Of Decimal), ByVal DescVTp As Global.System.Nullable(Of Decimal), ByVal Percent_Retencao As Global.System.Nullable(Of Decimal), ByVal DataSEPA As Global.System.Nullable(Of Date), ByVal IdSepa As String, ByVal ContratoSEPA As Global.System.Nullable(Of Boolean), ByVal Mandato_SEPA As String, ByVal Email_Cobr_Diario As Global.System.Nullable(Of Boolean), ByVal Emal_Cobranca As Global.System.Nullable(Of Boolean), ByVal PagAtrasoBloqueiaDocs As Global.System.Nullable(Of Boolean)) As Integer
            If (Nome_Cliente Is Nothing) Then
                Throw New Global.System.ArgumentNullException("Nome_Cliente")
            Else
                Me.Adapter.InsertCommand.Parameters(0).Value = CType(Nome_Cliente,String)
            End If
            If (Nome_Firma Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(1).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(1).Value = CType(Nome_Firma,String)
            End If
            If (Morada Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(2).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(2).Value = CType(Morada,String)
            End If
            If (Localidade Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(3).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(3).Value = CType(Localidade,String)
            End If
            If (Cod_Postal Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(4).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(4).Value = CType(Cod_Postal,String)
            End If
            If (Cidade Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(5).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(5).Value = CType(Cidade,String)
            End If
            If (Distrito Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(6).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(6).Value = CType(Distrito,String)
            End If
            If (Email Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(7).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(7).Value = CType(Email,String)
            End If
            If (Telefone_1 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(8).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(8).Value = CType(Telefone_1,String)
            End If
            If (Telefone_2 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(9).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(9).Value = CType(Telefone_2,String)
            End If
            If (Telemovel Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(10).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(10).Value = CType(Telemovel,String)
            End If
            If (Fax Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(11).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(11).Value = CType(Fax,String)
            End If
            If (Morada_2 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(12).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(12).Value = CType(Morada_2,String)
            End If
            If (Localidade_2 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(13).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(13).Value = CType(Localidade_2,String)
            End If
            If (Cod_Postal_2 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(14).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(14).Value = CType(Cod_Postal_2,String)
            End If
            If (Cidade_2 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(15).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(15).Value = CType(Cidade_2,String)
            End If
            If (Distrito_2 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(16).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(16).Value = CType(Distrito_2,String)
            End If
            If (NIF Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(17).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(17).Value = CType(NIF,String)
            End If
            If (Contacto Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(18).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(18).Value = CType(Contacto,String)
            End If
            If (Data_Criacao.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(19).Value = CType(Data_Criacao.Value,Date)
            Else
                Me.Adapter.InsertCommand.Parameters(19).Value = Global.System.DBNull.Value
            End If
            If (Criado_por Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(20).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(20).Value = CType(Criado_por,String)
            End If
            If (Pais Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(21).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(21).Value = CType(Pais,String)
            End If
            If (Moeda Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(22).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(22).Value = CType(Moeda,String)
            End If
            If (Observacoes Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(23).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(23).Value = CType(Observacoes,String)
            End If
            If (Activo.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(24).Value = CType(Activo.Value,Boolean)
            Else
                Me.Adapter.InsertCommand.Parameters(24).Value = Global.System.DBNull.Value
            End If
            If (Zona_Cliente.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(25).Value = CType(Zona_Cliente.Value,Integer)
            Else
                Me.Adapter.InsertCommand.Parameters(25).Value = Global.System.DBNull.Value
            End If
            If (Nome_Banco Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(26).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(26).Value = CType(Nome_Banco,String)
            End If
            If (NIB Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(27).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(27).Value = CType(NIB,String)
            End If
            If (Morada_Banco Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(28).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(28).Value = CType(Morada_Banco,String)
            End If
            If (Localidade_Banco Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(29).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(29).Value = CType(Localidade_Banco,String)
            End If
            If (Cod_Postal_Banco Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(30).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(30).Value = CType(Cod_Postal_Banco,String)
            End If
            If (Distrito_Banco Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(31).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(31).Value = CType(Distrito_Banco,String)
            End If
            If (Grupo_Clientes.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(32).Value = CType(Grupo_Clientes.Value,Byte)
            Else
                Me.Adapter.InsertCommand.Parameters(32).Value = Global.System.DBNull.Value
            End If
            If (Pagamento Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(33).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(33).Value = CType(Pagamento,String)
            End If
            If (Tipo_Rappel Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(34).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(34).Value = CType(Tipo_Rappel,String)
            End If
            If (Limite_Credito.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(35).Value = CType(Limite_Credito.Value,Decimal)
            Else
                Me.Adapter.InsertCommand.Parameters(35).Value = Global.System.DBNull.Value
            End If
            If (Preco_Grossista.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(36).Value = CType(Preco_Grossista.Value,Boolean)
            Else
                Me.Adapter.InsertCommand.Parameters(36).Value = Global.System.DBNull.Value
            End If
            If (Dias_Pagamento.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(37).Value = CType(Dias_Pagamento.Value,Short)
            Else
                Me.Adapter.InsertCommand.Parameters(37).Value = Global.System.DBNull.Value
            End If
            If (Desconto_PP.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(38).Value = CType(Desconto_PP.Value,Decimal)
            Else
                Me.Adapter.InsertCommand.Parameters(38).Value = Global.System.DBNull.Value
            End If
            If (Tipo_Cliente.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(39).Value = CType(Tipo_Cliente.Value,Byte)
            Else
                Me.Adapter.InsertCommand.Parameters(39).Value = Global.System.DBNull.Value
            End If
            If (Tipo_IVA Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(40).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(40).Value = CType(Tipo_IVA,String)
            End If
            If (Serie_Facturas Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(41).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(41).Value = CType(Serie_Facturas,String)
            End If
            If (NCopias.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(42).Value = CType(NCopias.Value,Byte)
            Else
                Me.Adapter.InsertCommand.Parameters(42).Value = Global.System.DBNull.Value
            End If
            If (Codigo_Manual Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(43).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(43).Value = CType(Codigo_Manual,String)
            End If
            If (IBAN Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(44).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(44).Value = CType(IBAN,String)
            End If
            If (SWIFT Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(45).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(45).Value = CType(SWIFT,String)
            End If
            If (Nacional.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(46).Value = CType(Nacional.Value,Boolean)
            Else
                Me.Adapter.InsertCommand.Parameters(46).Value = Global.System.DBNull.Value
            End If
            If (Estrangeiro.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(47).Value = CType(Estrangeiro.Value,Boolean)
            Else
                Me.Adapter.InsertCommand.Parameters(47).Value = Global.System.DBNull.Value
            End If
            If (Desconto_1.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(48).Value = CType(Desconto_1.Value,Decimal)
            Else
                Me.Adapter.InsertCommand.Parameters(48).Value = Global.System.DBNull.Value
            End If
            If (Desconto_2.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(49).Value = CType(Desconto_2.Value,Decimal)
            Else
                Me.Adapter.InsertCommand.Parameters(49).Value = Global.System.DBNull.Value
            End If
            If (Desconto_3.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(50).Value = CType(Desconto_3.Value,Decimal)
            Else
                Me.Adapter.InsertCommand.Parameters(50).Value = Global.System.DBNull.Value
            End If
            If (ClientePP.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(51).Value = CType(ClientePP.Value,Boolean)
            Else
                Me.Adapter.InsertCommand.Parameters(51).Value = Global.System.DBNull.Value
            End If
            If (www Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(52).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(52).Value = CType(www,String)
            End If
            If (Tb_Precos.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(53).Value = CType(Tb_Precos.Value,Long)
            Else
                Me.Adapter.InsertCommand.Parameters(53).Value = Global.System.DBNull.Value
            End If
            If (SelfBillingIndicator.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(54).Value = CType(SelfBillingIndicator.Value,Integer)
            Else
                Me.Adapter.InsertCommand.Parameters(54).Value = Global.System.DBNull.Value
            End If
            If (RIsencao Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(55).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(55).Value = CType(RIsencao,String)
            End If
            If (Morada_3 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(56).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(56).Value = CType(Morada_3,String)
            End If
            If (Localidade_3 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(57).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(57).Value = CType(Localidade_3,String)
            End If
            If (Cod_Postal_3 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(58).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(58).Value = CType(Cod_Postal_3,String)
            End If
            If (Cidade_3 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(59).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(59).Value = CType(Cidade_3,String)
            End If
            If (Distrito_3 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(60).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(60).Value = CType(Distrito_3,String)
            End If
            If (Pais_3 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(61).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(61).Value = CType(Pais_3,String)
            End If
            If (VEND Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(62).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(62).Value = CType(VEND,String)
            End If
            If (DescVS.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(63).Value = CType(DescVS.Value,Decimal)
            Else
                Me.Adapter.InsertCommand.Parameters(63).Value = Global.System.DBNull.Value
            End If
            If (DescVD.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(64).Value = CType(DescVD.Value,Decimal)
            Else
                Me.Adapter.InsertCommand.Parameters(64).Value = Global.System.DBNull.Value
            End If
            If (DescVT.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(65).Value = CType(DescVT.Value,Decimal)
            Else
                Me.Adapter.InsertCommand.Parameters(65).Value = Global.System.DBNull.Value
            End If
            If (DescPC.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(66).Value = CType(DescPC.Value,Decimal)
            Else
                Me.Adapter.InsertCommand.Parameters(66).Value = Global.System.DBNull.Value
            End If
            If (DescVTp.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(67).Value = CType(DescVTp.Value,Decimal)
            Else
                Me.Adapter.InsertCommand.Parameters(67).Value = Global.System.DBNull.Value
            End If
            If (Percent_Retencao.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(68).Value = CType(Percent_Retencao.Value,Decimal)
            Else
                Me.Adapter.InsertCommand.Parameters(68).Value = Global.System.DBNull.Value
            End If
            If (DataSEPA.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(69).Value = CType(DataSEPA.Value,Date)
            Else
                Me.Adapter.InsertCommand.Parameters(69).Value = Global.System.DBNull.Value
            End If
            If (IdSepa Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(70).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(70).Value = CType(IdSepa,String)
            End If
            If (ContratoSEPA.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(71).Value = CType(ContratoSEPA.Value,Boolean)
            Else
                Me.Adapter.InsertCommand.Parameters(71).Value = Global.System.DBNull.Value
            End If
            If (Mandato_SEPA Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(72).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(72).Value = CType(Mandato_SEPA,String)
            End If
            If (Email_Cobr_Diario.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(73).Value = CType(Email_Cobr_Diario.Value,Boolean)
            Else
                Me.Adapter.InsertCommand.Parameters(73).Value = Global.System.DBNull.Value
            End If
            If (Emal_Cobranca.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(74).Value = CType(Emal_Cobranca.Value,Boolean)
            Else
                Me.Adapter.InsertCommand.Parameters(74).Value = Global.System.DBNull.Value
            End If
            If (PagAtrasoBloqueiaDocs.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(75).Value = CType(PagAtrasoBloqueiaDocs.Value,Boolean)
            Else
                Me.Adapter.InsertCommand.Parameters(75).Value = Global.System.DBNull.Value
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
