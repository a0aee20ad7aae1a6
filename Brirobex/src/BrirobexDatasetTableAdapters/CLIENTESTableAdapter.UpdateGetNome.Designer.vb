Option Strict Off
Option Explicit On

Namespace BrirobexDatasetTableAdapters
    
    Partial Public Class CLIENTESTableAdapter
        Inherits Global.System.ComponentModel.Component
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"),  _
         Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter"),  _
         Global.System.ComponentModel.DataObjectMethodAttribute(Global.System.ComponentModel.DataObjectMethodType.Update, true)>  _
        Public Overridable Overloads Function Update( _
                    ByVal Nome_Cliente As String,  _
                    ByVal Nome_Firma As String,  _
                    ByVal Morada As String,  _
                    ByVal Localidade As String,  _
                    ByVal Cod_Postal As String,  _
                    ByVal Cidade As String,  _
                    ByVal Distrito As String,  _
                    ByVal Email As String,  _
                    ByVal Telefone_1 As String,  _
                    ByVal Telefone_2 As String,  _
                    ByVal Telemovel As String,  _
                    ByVal Fax As String,  _
                    ByVal Morada_2 As String,  _
                    ByVal Localidade_2 As String,  _
                    ByVal Cod_Postal_2 As String,  _
                    ByVal Cidade_2 As String,  _
                    ByVal Distrito_2 As String,  _
                    ByVal NIF As String,  _
                    ByVal Contacto As String,  _
                    ByVal Data_Criacao As Global.System.Nullable(Of Date),  _
                    ByVal Criado_por As String,  _
                    ByVal Pais As String,  _
                    ByVal Moeda As String,  _
                    ByVal Observacoes As String,  _
                    ByVal Activo As Global.System.Nullable(Of Boolean),  _
                    ByVal Zona_Cliente As Global.System.Nullable(Of Integer),  _
                    ByVal Nome_Banco As String,  _
                    ByVal NIB As String,  _
                    ByVal Morada_Banco As String,  _
                    ByVal Localidade_Banco As String,  _
                    ByVal Cod_Postal_Banco As String,  _
                    ByVal Distrito_Banco As String,  _
                    ByVal Grupo_Clientes As Global.System.Nullable(Of Byte),  _
                    ByVal Pagamento As String,  _
                    ByVal Tipo_Rappel As String,  _
                    ByVal Limite_Credito As Global.System.Nullable(Of Decimal),  _
                    ByVal Preco_Grossista As Global.System.Nullable(Of Boolean),  _
                    ByVal Dias_Pagamento As Global.System.Nullable(Of Short),  _
                    ByVal Desconto_PP As Global.System.Nullable(Of Decimal),  _
                    ByVal Tipo_Cliente As Global.System.Nullable(Of Byte),  _
                    ByVal Tipo_IVA As String,  _
                    ByVal Serie_Facturas As String,  _
                    ByVal NCopias As Global.System.Nullable(Of Byte),  _
                    ByVal Codigo_Manual As String,  _
                    ByVal IBAN As String,  _
                    ByVal SWIFT As String,  _
                    ByVal Nacional As Global.System.Nullable(Of Boolean),  _
                    ByVal Estrangeiro As Global.System.Nullable(Of Boolean),  _
                    ByVal Desconto_1 As Global.System.Nullable(Of Decimal),  _
                    ByVal Desconto_2 As Global.System.Nullable(Of Decimal),  _
                    ByVal Desconto_3 As Global.System.Nullable(Of Decimal),  _
                    ByVal ClientePP As Global.System.Nullable(Of Boolean),  _
                    ByVal www As String,  _
                    ByVal Tb_Precos As Global.System.Nullable(Of Long),  _
                    ByVal SelfBillingIndicator As Global.System.Nullable(Of Integer),  _
                    ByVal RIsencao As String,  _
                    ByVal Morada_3 As String,  _
                    ByVal Localidade_3 As String,  _
                    ByVal Cod_Postal_3 As String,  _
                    ByVal Cidade_3 As String,  _
                    ByVal Distrito_3 As String,  _
                    ByVal Pais_3 As String,  _
                    ByVal VEND As String,  _
                    ByVal DescVS As Global.System.Nullable(Of Decimal),  _
                    ByVal DescVD As Global.System.Nullable(Of Decimal),  _
                    ByVal DescVT As Global.System.Nullable(Of Decimal),  _
                    ByVal DescPC As Global.System.Nullable(Of Decimal),  _
                    ByVal DescVTp As Global.System.Nullable(Of Decimal),  _
                    ByVal Percent_Retencao As Global.System.Nullable(Of Decimal),  _
                    ByVal DataSEPA As Global.System.Nullable(Of Date),  _
                    ByVal IdSepa As String,  _
                    ByVal ContratoSEPA As Global.System.Nullable(Of Boolean),  _
                    ByVal Mandato_SEPA As String,  _
                    ByVal Email_Cobr_Diario As Global.System.Nullable(Of Boolean),  _
                    ByVal Emal_Cobranca As Global.System.Nullable(Of Boolean),  _
                    ByVal PagAtrasoBloqueiaDocs As Global.System.Nullable(Of Boolean),  _
                    ByVal Original_Codigo As Long,  _
                    ByVal Original_Nome_Cliente As String,  _
                    ByVal Original_Nome_Firma As String,  _
                    ByVal Original_Morada As String,  _
                    ByVal Original_Localidade As String,  _
                    ByVal Original_Cod_Postal As String,  _
                    ByVal Original_Cidade As String,  _
                    ByVal Original_Distrito As String,  _
                    ByVal Original_Email As String,  _
                    ByVal Original_Telefone_1 As String,  _
                    ByVal Original_Telefone_2 As String,  _
                    ByVal Original_Telemovel As String,  _
                    ByVal Original_Fax As String,  _
                    ByVal Original_Morada_2 As String,  _
                    ByVal Original_Localidade_2 As String,  _
                    ByVal Original_Cod_Postal_2 As String,  _
                    ByVal Original_Cidade_2 As String,  _
                    ByVal Original_Distrito_2 As String,  _
                    ByVal Original_NIF As String,  _
                    ByVal Original_Contacto As String,  _
                    ByVal Original_Data_Criacao As Global.System.Nullable(Of Date),  _
                    ByVal Original_Criado_por As String,  _
                    ByVal Original_Pais As String,  _
                    ByVal Original_Moeda As String,  _
                    ByVal Original_Observacoes As String,  _
                    ByVal Original_Activo As Global.System.Nullable(Of Boolean),  _
                    ByVal Original_Zona_Cliente As Global.System.Nullable(Of Integer),  _
                    ByVal Original_Nome_Banco As String,  _
                    ByVal Original_NIB As String,  _
                    ByVal Original_Morada_Banco As String,  _
                    ByVal Original_Localidade_Banco As String,  _
                    ByVal Original_Cod_Postal_Banco As String,  _
                    ByVal Original_Distrito_Banco As String,  _
                    ByVal Original_Grupo_Clientes As Global.System.Nullable(Of Byte),  _
                    ByVal Original_Pagamento As String,  _
                    ByVal Original_Tipo_Rappel As String,  _
                    ByVal Original_Limite_Credito As Global.System.Nullable(Of Decimal),  _
                    ByVal Original_Preco_Grossista As Global.System.Nullable(Of Boolean),  _
                    ByVal Original_Dias_Pagamento As Global.System.Nullable(Of Short),  _
                    ByVal Original_Desconto_PP As Global.System.Nullable(Of Decimal),  _
                    ByVal Original_Tipo_Cliente As Global.System.Nullable(Of Byte),  _
                    ByVal Original_Tipo_IVA As String,  _
                    ByVal Original_Serie_Facturas As String,  _
                    ByVal Original_NCopias As Global.System.Nullable(Of Byte),  _
                    ByVal Original_Codigo_Manual As String,  _
                    ByVal Original_IBAN As String,  _
                    ByVal Original_SWIFT As String,  _
                    ByVal Original_Nacional As Global.System.Nullable(Of Boolean),  _
                    ByVal Original_Estrangeiro As Global.System.Nullable(Of Boolean),  _
                    ByVal Original_Desconto_1 As Global.System.Nullable(Of Decimal),  _
                    ByVal Original_Desconto_2 As Global.System.Nullable(Of Decimal),  _
                    ByVal Original_Desconto_3 As Global.System.Nullable(Of Decimal),  _
                    ByVal Original_ClientePP As Global.System.Nullable(Of Boolean),  _
                    ByVal Original_www As String,  _
                    ByVal Original_Tb_Precos As Global.System.Nullable(Of Long),  _
                    ByVal Original_SelfBillingIndicator As Global.System.Nullable(Of Integer),  _
                    ByVal Original_RIsencao As String,  _
                    ByVal Original_Morada_3 As String,  _
                    ByVal Original_Localidade_3 As String,  _
                    ByVal Original_Cod_Postal_3 As String,  _
                    ByVal Original_Cidade_3 As String,  _
                    ByVal Original_Distrito_3 As String,  _
                    ByVal Original_Pais_3 As String,  _
                    ByVal Original_VEND As String,  _
                    ByVal Original_DescVS As Global.System.Nullable(Of Decimal),  _
                    ByVal Original_DescVD As Global.System.Nullable(Of Decimal),  _
                    ByVal Original_DescVT As Global.System.Nullable(Of Decimal),  _
                    ByVal Original_DescPC As Global.System.Nullable(Of Decimal),  _
                    ByVal Original_DescVTp As Global.System.Nullable(Of Decimal),  _
                    ByVal Original_Percent_Retencao As Global.System.Nullable(Of Decimal),  _
                    ByVal Original_DataSEPA As Global.System.Nullable(Of Date),  _
                    ByVal Original_IdSepa As String,  _
                    ByVal Original_ContratoSEPA As Global.System.Nullable(Of Boolean),  _
                    ByVal Original_Mandato_SEPA As String,  _
                    ByVal Original_Email_Cobr_Diario As Global.System.Nullable(Of Boolean),  _
                    ByVal Original_Emal_Cobranca As Global.System.Nullable(Of Boolean),  _
                    ByVal Original_PagAtrasoBloqueiaDocs As Global.System.Nullable(Of Boolean)) As Integer
            Return Me.Update(Nome_Cliente, Nome_Firma, Morada, Localidade, Cod_Postal, Cidade, Distrito, Email, Telefone_1, Telefone_2, Telemovel, Fax, Morada_2, Localidade_2, Cod_Postal_2, Cidade_2, Distrito_2, NIF, Contacto, Data_Criacao, Criado_por, Pais, Moeda, Observacoes, Activo, Zona_Cliente, Nome_Banco, NIB, Morada_Banco, Localidade_Banco, Cod_Postal_Banco, Distrito_Banco, Grupo_Clientes, Pagamento, Tipo_Rappel, Limite_Credito, Preco_Grossista, Dias_Pagamento, Desconto_PP, Tipo_Cliente, Tipo_IVA, Serie_Facturas, NCopias, Codigo_Manual, IBAN, SWIFT, Nacional, Estrangeiro, Desconto_1, Desconto_2, Desconto_3, ClientePP, www, Tb_Precos, SelfBillingIndicator, RIsencao, Morada_3, Localidade_3, Cod_Postal_3, Cidade_3, Distrito_3, Pais_3, VEND, DescVS, DescVD, DescVT, DescPC, DescVTp, Percent_Retencao, DataSEPA, IdSepa, ContratoSEPA, Mandato_SEPA, Email_Cobr_Diario, Emal_Cobranca, PagAtrasoBloqueiaDocs, Original_Codigo, Original_Nome_Cliente, Original_Nome_Firma, Original_Morada, Original_Localidade, Original_Cod_Postal, Original_Cidade, Original_Distrito, Original_Email, Original_Telefone_1, Original_Telefone_2, Original_Telemovel, Original_Fax, Original_Morada_2, Original_Localidade_2, Original_Cod_Postal_2, Original_Cidade_2, Original_Distrito_2, Original_NIF, Original_Contacto, Original_Data_Criacao, Original_Criado_por, Original_Pais, Original_Moeda, Original_Observacoes, Original_Activo, Original_Zona_Cliente, Original_Nome_Banco, Original_NIB, Original_Morada_Banco, Original_Localidade_Banco, Original_Cod_Postal_Banco, Original_Distrito_Banco, Original_Grupo_Clientes, Original_Pagamento, Original_Tipo_Rappel, Original_Limite_Credito, Original_Preco_Grossista, Original_Dias_Pagamento, Original_Desconto_PP, Original_Tipo_Cliente, Original_Tipo_IVA, Original_Serie_Facturas, Original_NCopias, Original_Codigo_Manual, Original_IBAN, Original_SWIFT, Original_Nacional, Original_Estrangeiro, Original_Desconto_1, Original_Desconto_2, Original_Desconto_3, Original_ClientePP, Original_www, Original_Tb_Precos, Original_SelfBillingIndicator, Original_RIsencao, Original_Morada_3, Original_Localidade_3, Original_Cod_Postal_3, Original_Cidade_3, Original_Distrito_3, Original_Pais_3, Original_VEND, Original_DescVS, Original_DescVD, Original_DescVT, Original_DescPC, Original_DescVTp, Original_Percent_Retencao, Original_DataSEPA, Original_IdSepa, Original_ContratoSEPA, Original_Mandato_SEPA, Original_Email_Cobr_Diario, Original_Emal_Cobranca, Original_PagAtrasoBloqueiaDocs, Original_Codigo)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"),  _
         Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter")>  _
        Public Overridable Function GetNome(ByVal Param1 As String) As Object
            Dim command As Global.System.Data.SqlClient.SqlCommand = Me.CommandCollection(7)
            If (Param1 Is Nothing) Then
                command.Parameters(0).Value = Global.System.DBNull.Value
            Else
                command.Parameters(0).Value = CType(Param1,String)
            End If
            Dim previousConnectionState As Global.System.Data.ConnectionState = command.Connection.State
            If ((command.Connection.State And Global.System.Data.ConnectionState.Open)  _
                        <> Global.System.Data.ConnectionState.Open) Then
                command.Connection.Open
            End If
            Dim returnValue As Object
            Try 
                returnValue = command.ExecuteScalar
            Finally
                If (previousConnectionState = Global.System.Data.ConnectionState.Closed) Then
                    command.Connection.Close
                End If
            End Try
            If ((returnValue Is Nothing)  _
                        OrElse (returnValue.GetType Is GetType(Global.System.DBNull))) Then
                Return Nothing
            Else
                Return CType(returnValue,Object)
            End If
        End Function
    End Class
    
End Namespace
