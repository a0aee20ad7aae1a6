Option Strict Off
Option Explicit On

Namespace BrirobexDatasetTableAdapters
    
    Partial Public Class CLIENTESTableAdapter
        Inherits Global.System.ComponentModel.Component
        
        Private _connection As Global.System.Data.SqlClient.SqlConnection
        
        Private _commandCollection() As Global.System.Data.SqlClient.SqlCommand
        
        Private WithEvents _adapter As Global.System.Data.SqlClient.SqlDataAdapter

        Private _transaction As Global.System.Data.SqlClient.SqlTransaction

        Private _clearBeforeFill As Boolean

        Public Sub New()
            MyBase.New
            Me.ClearBeforeFill = true
        End Sub

        Protected Friend ReadOnly Property Adapter() As Global.System.Data.SqlClient.SqlDataAdapter
            Get
                If (Me._adapter Is Nothing) Then
                    Me.InitAdapter
                End If
                Return Me._adapter
            End Get
        End Property

        Friend Property Connection() As Global.System.Data.SqlClient.SqlConnection
            Get
                If (Me._connection Is Nothing) Then
                    Me.InitConnection
                End If
                Return Me._connection
            End Get
            Set
                Me._connection = value
                If (Not (Me.Adapter.InsertCommand) Is Nothing) Then
                    Me.Adapter.InsertCommand.Connection = value
                End If
                If (Not (Me.Adapter.DeleteCommand) Is Nothing) Then
                    Me.Adapter.DeleteCommand.Connection = value
                End If
                If (Not (Me.Adapter.UpdateCommand) Is Nothing) Then
                    Me.Adapter.UpdateCommand.Connection = value
                End If
                Dim i As Integer = 0
                Do While (i < Me.CommandCollection.Length)
                    If (Not (Me.CommandCollection(i)) Is Nothing) Then
                        CType(Me.CommandCollection(i),Global.System.Data.SqlClient.SqlCommand).Connection = value
                    End If
                    i = (i + 1)
                Loop
            End Set
        End Property

        Friend Property Transaction() As Global.System.Data.SqlClient.SqlTransaction
            Get
                Return Me._transaction
            End Get
            Set
                Me._transaction = value
                Dim i As Integer = 0
                Do While (i < Me.CommandCollection.Length)
                    Me.CommandCollection(i).Transaction = Me._transaction
                    i = (i + 1)
                Loop
                If ((Not (Me.Adapter) Is Nothing)  _
                            AndAlso (Not (Me.Adapter.DeleteCommand) Is Nothing)) Then
                    Me.Adapter.DeleteCommand.Transaction = Me._transaction
                End If
                If ((Not (Me.Adapter) Is Nothing)  _
                            AndAlso (Not (Me.Adapter.InsertCommand) Is Nothing)) Then
                    Me.Adapter.InsertCommand.Transaction = Me._transaction
                End If
                If ((Not (Me.Adapter) Is Nothing)  _
                            AndAlso (Not (Me.Adapter.UpdateCommand) Is Nothing)) Then
                    Me.Adapter.UpdateCommand.Transaction = Me._transaction
                End If
            End Set
        End Property

        Protected ReadOnly Property CommandCollection() As Global.System.Data.SqlClient.SqlCommand()
            Get
                If (Me._commandCollection Is Nothing) Then
                    Me.InitCommandCollection
                End If
                Return Me._commandCollection
            End Get
        End Property

        Public Property ClearBeforeFill() As Boolean
            Get
                Return Me._clearBeforeFill
            End Get
            Set
                Me._clearBeforeFill = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Private Sub InitConnection()
            Me._connection = New Global.System.Data.SqlClient.SqlConnection
            Me._connection.ConnectionString = My.MySettings.Default.BrirobexConnectionString
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Private Sub InitCommandCollection()
            Me._commandCollection = New Global.System.Data.SqlClient.SqlCommand(7) {}
            Me._commandCollection(0) = New Global.System.Data.SqlClient.SqlCommand
            Me._commandCollection(0).Connection = Me.Connection
            Me._commandCollection(0).CommandText = "SELECT * FROM CLIENTES ORDER BY CAST(Codigo_Manual AS INT)"
            Me._commandCollection(0).CommandType = Global.System.Data.CommandType.Text
            Me._commandCollection(1) = New Global.System.Data.SqlClient.SqlCommand
            Me._commandCollection(1).Connection = Me.Connection
            Me._commandCollection(1).CommandText = "SELECT Activo, Cidade, Cidade_2, Cidade_3, ClientePP, Cod_Postal, Cod_Postal_2, C"& _ 
                "od_Postal_3, Cod_Postal_Banco, Codigo, Codigo_Manual, Contacto, ContratoSEPA, C"& _ 
                "riado_por, DataSEPA, Data_Criacao, DescPC, DescVD, DescVS, DescVT, DescVTp, Desc"& _ 
                "onto_1, Desconto_2, Desconto_3, Desconto_PP, Dias_Pagamento, Distrito, Distrito_"& _ 
                "2, Distrito_3, Distrito_Banco, Email, Email_Cobr_Diario, Emal_Cobranca, Estrange"& _ 
                "iro, Fax, Grupo_Clientes, IBAN, IdSepa, Limite_Credito, Localidade, Localidade_2"& _ 
                ", Localidade_3, Localidade_Banco, Mandato_SEPA, Moeda, Morada, Morada_2, Morada_"& _ 
                "3, Morada_Banco, NCopias, NIB, NIF, Nacional, Nome_Banco, Nome_Cliente, Nome_Fir"& _ 
                "ma, Observacoes, PagAtrasoBloqueiaDocs, Pagamento, Pais, Pais_3, Percent_Retenca"& _ 
                "o, Preco_Grossista, RIsencao, SWIFT, SelfBillingIndicator, Serie_Facturas, Tb_Pr"& _ 
                "ecos, Telefone_1, Telefone_2, Telemovel, Tipo_Cliente, Tipo_IVA, Tipo_Rappel, VE"& _ 
                "ND, Zona_Cliente, www FROM CLIENTES ORDER BY Nome_Cliente"
            Me._commandCollection(1).CommandType = Global.System.Data.CommandType.Text
            Me._commandCollection(2) = New Global.System.Data.SqlClient.SqlCommand
            Me._commandCollection(2).Connection = Me.Connection
            Me._commandCollection(2).CommandText = "SELECT Activo, Cidade, Cidade_2, Cidade_3, ClientePP, Cod_Postal, Cod_Postal_2, C"& _ 
                "od_Postal_3, Cod_Postal_Banco, Codigo, Codigo_Manual, Contacto, ContratoSEPA, C"& _ 
                "riado_por, DataSEPA, Data_Criacao, DescPC, DescVD, DescVS, DescVT, DescVTp, Desc"& _ 
                "onto_1, Desconto_2, Desconto_3, Desconto_PP, Dias_Pagamento, Distrito, Distrito_"& _ 
                "2, Distrito_3, Distrito_Banco, Email, Email_Cobr_Diario, Emal_Cobranca, Estrange"& _ 
                "iro, Fax, Grupo_Clientes, IBAN, IdSepa, Limite_Credito, Localidade, Localidade_2"& _ 
                ", Localidade_3, Localidade_Banco, Mandato_SEPA, Moeda, Morada, Morada_2, Morada_"& _ 
                "3, Morada_Banco, NCopias, NIB, NIF, Nacional, Nome_Banco, Nome_Cliente, Nome_Fir"& _ 
                "ma, Observacoes, PagAtrasoBloqueiaDocs, Pagamento, Pais, Pais_3, Percent_Retenca"& _ 
                "o, Preco_Grossista, RIsencao, SWIFT, SelfBillingIndicator, Serie_Facturas, Tb_Pr"& _ 
                "ecos, Telefone_1, Telefone_2, Telemovel, Tipo_Cliente, Tipo_IVA, Tipo_Rappel, VE"& _ 
                "ND, Zona_Cliente, www FROM CLIENTES WHERE (Codigo = @Param1) ORDER BY CAST(Codig"& _ 
                "o_Manual AS INT)"
            Me._commandCollection(2).CommandType = Global.System.Data.CommandType.Text
            Me._commandCollection(2).Parameters.Add(New Global.System.Data.SqlClient.SqlParameter("@Param1", Global.System.Data.SqlDbType.BigInt, 8, Global.System.Data.ParameterDirection.Input, 0, 0, "Codigo", Global.System.Data.DataRowVersion.Current, false, Nothing, "", "", ""))
            Me._commandCollection(3) = New Global.System.Data.SqlClient.SqlCommand
            Me._commandCollection(3).Connection = Me.Connection
            Me._commandCollection(3).CommandText = "SELECT Activo, Cidade, Cidade_2, Cidade_3, ClientePP, Cod_Postal, Cod_Postal_2, C"& _ 
                "od_Postal_3, Cod_Postal_Banco, Codigo, Codigo_Manual, Contacto, ContratoSEPA, C"& _ 
                "riado_por, DataSEPA, Data_Criacao, DescPC, DescVD, DescVS, DescVT, DescVTp, Desc"& _ 
                "onto_1, Desconto_2, Desconto_3, Desconto_PP, Dias_Pagamento, Distrito, Distrito_"& _ 
                "2, Distrito_3, Distrito_Banco, Email, Email_Cobr_Diario, Emal_Cobranca, Estrange"& _ 
                "iro, Fax, Grupo_Clientes, IBAN, IdSepa, Limite_Credito, Localidade, Localidade_2"& _ 
                ", Localidade_3, Localidade_Banco, Mandato_SEPA, Moeda, Morada, Morada_2, Morada_"& _ 
                "3, Morada_Banco, NCopias, NIB, NIF, Nacional, Nome_Banco, Nome_Cliente, Nome_Fir"& _ 
                "ma, Observacoes, PagAtrasoBloqueiaDocs, Pagamento, Pais, Pais_3, Percent_Retenca"& _ 
                "o, Preco_Grossista, RIsencao, SWIFT, SelfBillingIndicator, Serie_Facturas, Tb_Pr"& _ 
                "ecos, Telefone_1, Telefone_2, Telemovel, Tipo_Cliente, Tipo_IVA, Tipo_Rappel, VE"& _ 
                "ND, Zona_Cliente, www FROM CLIENTES WHERE (Codigo_Manual LIKE @Param1) ORDER BY "& _ 
                "CAST(Codigo_Manual AS INT)"
            Me._commandCollection(3).CommandType = Global.System.Data.CommandType.Text
            Me._commandCollection(3).Parameters.Add(New Global.System.Data.SqlClient.SqlParameter("@Param1", Global.System.Data.SqlDbType.VarChar, 10, Global.System.Data.ParameterDirection.Input, 0, 0, "Codigo_Manual", Global.System.Data.DataRowVersion.Current, false, Nothing, "", "", ""))
            Me._commandCollection(4) = New Global.System.Data.SqlClient.SqlCommand
            Me._commandCollection(4).Connection = Me.Connection
            Me._commandCollection(4).CommandText = "SELECT Activo, Cidade, Cidade_2, Cidade_3, ClientePP, Cod_Postal, Cod_Postal_2, C"& _ 
                "od_Postal_3, Cod_Postal_Banco, Codigo, Codigo_Manual, Contacto, ContratoSEPA, C"& _ 
                "riado_por, DataSEPA, Data_Criacao, DescPC, DescVD, DescVS, DescVT, DescVTp, Desc"& _ 
                "onto_1, Desconto_2, Desconto_3, Desconto_PP, Dias_Pagamento, Distrito, Distrito_"& _ 
                "2, Distrito_3, Distrito_Banco, Email, Email_Cobr_Diario, Emal_Cobranca, Estrange"& _ 
                "iro, Fax, Grupo_Clientes, IBAN, IdSepa, Limite_Credito, Localidade, Localidade_2"& _ 
                ", Localidade_3, Localidade_Banco, Mandato_SEPA, Moeda, Morada, Morada_2, Morada_"& _ 
                "3, Morada_Banco, NCopias, NIB, NIF, Nacional, Nome_Banco, Nome_Cliente, Nome_Fir"& _ 
                "ma, Observacoes, PagAtrasoBloqueiaDocs, Pagamento, Pais, Pais_3, Percent_Retenca"& _ 
                "o, Preco_Grossista, RIsencao, SWIFT, SelfBillingIndicator, Serie_Facturas, Tb_Pr"& _ 
                "ecos, Telefone_1, Telefone_2, Telemovel, Tipo_Cliente, Tipo_IVA, Tipo_Rappel, VE"& _ 
                "ND, Zona_Cliente, www FROM CLIENTES WHERE (NIF LIKE @Param1) ORDER BY CAST(Codig"& _ 
                "o_Manual AS INT)"
            Me._commandCollection(4).CommandType = Global.System.Data.CommandType.Text
            Me._commandCollection(4).Parameters.Add(New Global.System.Data.SqlClient.SqlParameter("@Param1", Global.System.Data.SqlDbType.VarChar, 20, Global.System.Data.ParameterDirection.Input, 0, 0, "NIF", Global.System.Data.DataRowVersion.Current, false, Nothing, "", "", ""))
            Me._commandCollection(5) = New Global.System.Data.SqlClient.SqlCommand
            Me._commandCollection(5).Connection = Me.Connection
            Me._commandCollection(5).CommandText = "SELECT Activo, Cidade, Cidade_2, Cidade_3, ClientePP, Cod_Postal, Cod_Postal_2, C"& _ 
                "od_Postal_3, Cod_Postal_Banco, Codigo, Codigo_Manual, Contacto, ContratoSEPA, C"& _ 
                "riado_por, DataSEPA, Data_Criacao, DescPC, DescVD, DescVS, DescVT, DescVTp, Desc"& _ 
                "onto_1, Desconto_2, Desconto_3, Desconto_PP, Dias_Pagamento, Distrito, Distrito_"& _ 
                "2, Distrito_3, Distrito_Banco, Email, Email_Cobr_Diario, Emal_Cobranca, Estrange"& _ 
                "iro, Fax, Grupo_Clientes, IBAN, IdSepa, Limite_Credito, Localidade, Localidade_2"& _ 
                ", Localidade_3, Localidade_Banco, Mandato_SEPA, Moeda, Morada, Morada_2, Morada_"& _ 
                "3, Morada_Banco, NCopias, NIB, NIF, Nacional, Nome_Banco, Nome_Cliente, Nome_Fir"& _ 
                "ma, Observacoes, PagAtrasoBloqueiaDocs, Pagamento, Pais, Pais_3, Percent_Retenca"& _ 
                "o, Preco_Grossista, RIsencao, SWIFT, SelfBillingIndicator, Serie_Facturas, Tb_Pr"& _ 
                "ecos, Telefone_1, Telefone_2, Telemovel, Tipo_Cliente, Tipo_IVA, Tipo_Rappel, VE"& _ 
                "ND, Zona_Cliente, www FROM CLIENTES WHERE (Nome_Cliente LIKE @Param1) ORDER BY C"& _ 
                "AST(Codigo_Manual AS INT)"
            Me._commandCollection(5).CommandType = Global.System.Data.CommandType.Text
            Me._commandCollection(5).Parameters.Add(New Global.System.Data.SqlClient.SqlParameter("@Param1", Global.System.Data.SqlDbType.VarChar, 100, Global.System.Data.ParameterDirection.Input, 0, 0, "Nome_Cliente", Global.System.Data.DataRowVersion.Current, false, Nothing, "", "", ""))
            Me._commandCollection(6) = New Global.System.Data.SqlClient.SqlCommand
            Me._commandCollection(6).Connection = Me.Connection
            Me._commandCollection(6).CommandText = "SELECT Activo, Cidade, Cidade_2, Cidade_3, ClientePP, Cod_Postal, Cod_Postal_2, C"& _ 
                "od_Postal_3, Cod_Postal_Banco, Codigo, Codigo_Manual, Contacto, ContratoSEPA, C"& _ 
                "riado_por, DataSEPA, Data_Criacao, DescPC, DescVD, DescVS, DescVT, DescVTp, Desc"& _ 
                "onto_1, Desconto_2, Desconto_3, Desconto_PP, Dias_Pagamento, Distrito, Distrito_"& _ 
                "2, Distrito_3, Distrito_Banco, Email, Email_Cobr_Diario, Emal_Cobranca, Estrange"& _ 
                "iro, Fax, Grupo_Clientes, IBAN, IdSepa, Limite_Credito, Localidade, Localidade_2"& _ 
                ", Localidade_3, Localidade_Banco, Mandato_SEPA, Moeda, Morada, Morada_2, Morada_"& _ 
                "3, Morada_Banco, NCopias, NIB, NIF, Nacional, Nome_Banco, Nome_Cliente, Nome_Fir"& _ 
                "ma, Observacoes, PagAtrasoBloqueiaDocs, Pagamento, Pais, Pais_3, Percent_Retenca"& _ 
                "o, Preco_Grossista, RIsencao, SWIFT, SelfBillingIndicator, Serie_Facturas, Tb_Pr"& _ 
                "ecos, Telefone_1, Telefone_2, Telemovel, Tipo_Cliente, Tipo_IVA, Tipo_Rappel, VE"& _ 
                "ND, Zona_Cliente, www FROM CLIENTES WHERE (Telefone_1 LIKE @Param1) ORDER BY CAS"& _ 
                "T(Codigo_Manual AS INT)"
            Me._commandCollection(6).CommandType = Global.System.Data.CommandType.Text
            Me._commandCollection(6).Parameters.Add(New Global.System.Data.SqlClient.SqlParameter("@Param1", Global.System.Data.SqlDbType.VarChar, 20, Global.System.Data.ParameterDirection.Input, 0, 0, "Telefone_1", Global.System.Data.DataRowVersion.Current, false, Nothing, "", "", ""))
            Me._commandCollection(7) = New Global.System.Data.SqlClient.SqlCommand
            Me._commandCollection(7).Connection = Me.Connection
            Me._commandCollection(7).CommandText = "SELECT DISTINCT NOME_CLIENTE FROM CLIENTES WHERE (Codigo_Manual = @Param1)"
            Me._commandCollection(7).CommandType = Global.System.Data.CommandType.Text
            Me._commandCollection(7).Parameters.Add(New Global.System.Data.SqlClient.SqlParameter("@Param1", Global.System.Data.SqlDbType.VarChar, 10, Global.System.Data.ParameterDirection.Input, 0, 0, "Codigo_Manual", Global.System.Data.DataRowVersion.Current, false, Nothing, "", "", ""))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"),  _
         Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter"),  _
         Global.System.ComponentModel.DataObjectMethodAttribute(Global.System.ComponentModel.DataObjectMethodType.Fill, true)>  _
        Public Overloads Overridable Function Fill(ByVal dataTable As BrirobexDataset.CLIENTESDataTable) As Integer
            Me.Adapter.SelectCommand = Me.CommandCollection(0)
            If (Me.ClearBeforeFill = true) Then
                dataTable.Clear
            End If
            Dim returnValue As Integer = Me.Adapter.Fill(dataTable)
            Return returnValue
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"),  _
         Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter"),  _
         Global.System.ComponentModel.DataObjectMethodAttribute(Global.System.ComponentModel.DataObjectMethodType.Fill, false)>  _
        Public Overloads Overridable Function Fill_Codigo_Nome(ByVal dataTable As BrirobexDataset.CLIENTESDataTable) As Integer
            Me.Adapter.SelectCommand = Me.CommandCollection(1)
            If (Me.ClearBeforeFill = true) Then
                dataTable.Clear
            End If
            Dim returnValue As Integer = Me.Adapter.Fill(dataTable)
            Return returnValue
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"),  _
         Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter"),  _
         Global.System.ComponentModel.DataObjectMethodAttribute(Global.System.ComponentModel.DataObjectMethodType.Fill, false)>  _
        Public Overloads Overridable Function FillByCodigoAuto(ByVal dataTable As BrirobexDataset.CLIENTESDataTable, ByVal Param1 As Long) As Integer
            Me.Adapter.SelectCommand = Me.CommandCollection(2)
            Me.Adapter.SelectCommand.Parameters(0).Value = CType(Param1,Long)
            If (Me.ClearBeforeFill = true) Then
                dataTable.Clear
            End If
            Dim returnValue As Integer = Me.Adapter.Fill(dataTable)
            Return returnValue
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"),  _
         Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter"),  _
         Global.System.ComponentModel.DataObjectMethodAttribute(Global.System.ComponentModel.DataObjectMethodType.Fill, false)>  _
        Public Overloads Overridable Function FillByCodigoMan(ByVal dataTable As BrirobexDataset.CLIENTESDataTable, ByVal Param1 As String) As Integer
            Me.Adapter.SelectCommand = Me.CommandCollection(3)
            If (Param1 Is Nothing) Then
                Me.Adapter.SelectCommand.Parameters(0).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.SelectCommand.Parameters(0).Value = CType(Param1,String)
            End If
            If (Me.ClearBeforeFill = true) Then
                dataTable.Clear
            End If
            Dim returnValue As Integer = Me.Adapter.Fill(dataTable)
            Return returnValue
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"),  _
         Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter"),  _
         Global.System.ComponentModel.DataObjectMethodAttribute(Global.System.ComponentModel.DataObjectMethodType.Fill, false)>  _
        Public Overloads Overridable Function FillByNIF(ByVal dataTable As BrirobexDataset.CLIENTESDataTable, ByVal Param1 As String) As Integer
            Me.Adapter.SelectCommand = Me.CommandCollection(4)
            If (Param1 Is Nothing) Then
                Me.Adapter.SelectCommand.Parameters(0).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.SelectCommand.Parameters(0).Value = CType(Param1,String)
            End If
            If (Me.ClearBeforeFill = true) Then
                dataTable.Clear
            End If
            Dim returnValue As Integer = Me.Adapter.Fill(dataTable)
            Return returnValue
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"),  _
         Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter"),  _
         Global.System.ComponentModel.DataObjectMethodAttribute(Global.System.ComponentModel.DataObjectMethodType.Fill, false)>  _
        Public Overloads Overridable Function FillByNome(ByVal dataTable As BrirobexDataset.CLIENTESDataTable, ByVal Param1 As String) As Integer
            Me.Adapter.SelectCommand = Me.CommandCollection(5)
            If (Param1 Is Nothing) Then
                Throw New Global.System.ArgumentNullException("Param1")
            Else
                Me.Adapter.SelectCommand.Parameters(0).Value = CType(Param1,String)
            End If
            If (Me.ClearBeforeFill = true) Then
                dataTable.Clear
            End If
            Dim returnValue As Integer = Me.Adapter.Fill(dataTable)
            Return returnValue
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"),  _
         Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter"),  _
         Global.System.ComponentModel.DataObjectMethodAttribute(Global.System.ComponentModel.DataObjectMethodType.Fill, false)>  _
        Public Overloads Overridable Function FillByTelefone(ByVal dataTable As BrirobexDataset.CLIENTESDataTable, ByVal Param1 As String) As Integer
            Me.Adapter.SelectCommand = Me.CommandCollection(6)
            If (Param1 Is Nothing) Then
                Me.Adapter.SelectCommand.Parameters(0).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.SelectCommand.Parameters(0).Value = CType(Param1,String)
            End If
            If (Me.ClearBeforeFill = true) Then
                dataTable.Clear
            End If
            Dim returnValue As Integer = Me.Adapter.Fill(dataTable)
            Return returnValue
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"),  _
         Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter")>  _
        Public Overloads Overridable Function Update(ByVal dataTable As BrirobexDataset.CLIENTESDataTable) As Integer
            Return Me.Adapter.Update(dataTable)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"),  _
         Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter")>  _
        Public Overloads Overridable Function Update(ByVal dataSet As BrirobexDataset) As Integer
            Return Me.Adapter.Update(dataSet, "CLIENTES")
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"),  _
         Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter")>  _
        Public Overloads Overridable Function Update(ByVal dataRow As Global.System.Data.DataRow) As Integer
            Return Me.Adapter.Update(New Global.System.Data.DataRow() {dataRow})
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"),  _
         Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter")>  _
        Public Overloads Overridable Function Update(ByVal dataRows() As Global.System.Data.DataRow) As Integer
            Return Me.Adapter.Update(dataRows)
        End Function
    End Class
    
End Namespace
