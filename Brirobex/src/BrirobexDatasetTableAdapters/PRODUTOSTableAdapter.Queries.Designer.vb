Namespace BrirobexDatasetTableAdapters

    Partial Public Class PRODUTOSTableAdapter
        Inherits Global.System.ComponentModel.Component

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"), _
         Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter"), _
         Global.System.ComponentModel.DataObjectMethodAttribute(Global.System.ComponentModel.DataObjectMethodType.Update, True)> _
        Public Overloads Overridable Function Update( _
                    ByVal Codigo As String, _
                    ByVal Descricao As String, _
                    ByVal Categoria As String, _
                    ByVal Tipo_Prod_1 As Global.System.Nullable(Of Boolean), _
                    ByVal Tipo_Prod_2 As Global.System.Nullable(Of Boolean), _
                    ByVal Tipo_Prod_3 As Global.System.Nullable(Of Boolean), _
                    ByVal Tipo_Prod_4 As Global.System.Nullable(Of Boolean), _
                    ByVal Tipo_Prod_5 As Global.System.Nullable(Of Boolean), _
                    ByVal Tipo_Prod_6 As Global.System.Nullable(Of Boolean), _
                    ByVal Peso As Global.System.Nullable(Of Double), _
                    ByVal Cor As String, _
                    ByVal Espessura As Global.System.Nullable(Of Double), _
                    ByVal Recorte_X1 As Global.System.Nullable(Of Double), _
                    ByVal Recorte_Y1 As Global.System.Nullable(Of Double), _
                    ByVal Recorte_X2 As Global.System.Nullable(Of Double), _
                    ByVal Recorte_Y2 As Global.System.Nullable(Of Double), _
                    ByVal Distancia_Min As Global.System.Nullable(Of Double), _
                    ByVal Molatura As Global.System.Nullable(Of Double), _
                    ByVal Transv_X As Global.System.Nullable(Of Double), _
                    ByVal Transv_Y As Global.System.Nullable(Of Double), _
                    ByVal Desperdicio_X As Global.System.Nullable(Of Double), _
                    ByVal Desperdicio_Y As Global.System.Nullable(Of Double), _
                    ByVal Rec_Aut_Form As Global.System.Nullable(Of Double), _
                    ByVal Ang_Rec_Aut As Global.System.Nullable(Of Integer), _
                    ByVal Armazem As String, _
                    ByVal Cavalete As String, _
                    ByVal Med_X As Global.System.Nullable(Of Double), _
                    ByVal Med_Y As Global.System.Nullable(Of Double), _
                    ByVal Transv_XY As String, _
                    ByVal Desperdicio As Global.System.Nullable(Of Boolean), _
                    ByVal Notas As String, _
                    ByVal UM_Compra As Global.System.Nullable(Of Integer), _
                    ByVal UM_Venda As Global.System.Nullable(Of Integer), _
                    ByVal IVA As String, _
                    ByVal Fornecedor As Global.System.Nullable(Of Integer), _
                    ByVal Ref_Forn As String, _
                    ByVal Pelicula As Global.System.Nullable(Of Double), _
                    ByVal Espessura2 As Global.System.Nullable(Of Double), _
                    ByVal Camara As Global.System.Nullable(Of Double), _
                    ByVal Pelicula2 As Global.System.Nullable(Of Double), _
                    ByVal Espessura3 As Global.System.Nullable(Of Double), _
                    ByVal Existen_Encom As Global.System.Nullable(Of Decimal), _
                    ByVal Existen_Min As Global.System.Nullable(Of Decimal), _
                    ByVal CBarras As String, _
                    ByVal Modificado As String, _
                    ByVal TpPeca As Global.System.Nullable(Of Boolean), _
                    ByVal GrupoContab As Global.System.Nullable(Of Decimal), _
                    ByVal Move_Stock As Global.System.Nullable(Of Boolean), _
                    ByVal Prioritario As Global.System.Nullable(Of Integer), _
                    ByVal Tipo As String, _
                    ByVal Quant_Etiq_Print As Global.System.Nullable(Of Integer), _
                    ByVal SubCategoria As String, _
                    ByVal QtCaixa As Global.System.Nullable(Of Decimal), _
                    ByVal TpTemperado As Global.System.Nullable(Of Boolean), _
                    ByVal TpArtigo As String, _
                    ByVal Visivel As Global.System.Nullable(Of Boolean), _
                    ByVal Composto As Global.System.Nullable(Of Boolean), _
                    ByVal CInterno As Global.System.Nullable(Of Boolean), _
                    ByVal TipoInventario As String, _
                    ByVal FichaTecnica As String, _
                    ByVal Original_Cod_Auto As Long, _
                    ByVal Original_Codigo As String, _
                    ByVal Original_Descricao As String, _
                    ByVal Original_Categoria As String, _
                    ByVal Original_Tipo_Prod_1 As Global.System.Nullable(Of Boolean), _
                    ByVal Original_Tipo_Prod_2 As Global.System.Nullable(Of Boolean), _
                    ByVal Original_Tipo_Prod_3 As Global.System.Nullable(Of Boolean), _
                    ByVal Original_Tipo_Prod_4 As Global.System.Nullable(Of Boolean), _
                    ByVal Original_Tipo_Prod_5 As Global.System.Nullable(Of Boolean), _
                    ByVal Original_Tipo_Prod_6 As Global.System.Nullable(Of Boolean), _
                    ByVal Original_Peso As Global.System.Nullable(Of Double), _
                    ByVal Original_Cor As String, _
                    ByVal Original_Espessura As Global.System.Nullable(Of Double), _
                    ByVal Original_Recorte_X1 As Global.System.Nullable(Of Double), _
                    ByVal Original_Recorte_Y1 As Global.System.Nullable(Of Double), _
                    ByVal Original_Recorte_X2 As Global.System.Nullable(Of Double), _
                    ByVal Original_Recorte_Y2 As Global.System.Nullable(Of Double), _
                    ByVal Original_Distancia_Min As Global.System.Nullable(Of Double), _
                    ByVal Original_Molatura As Global.System.Nullable(Of Double), _
                    ByVal Original_Transv_X As Global.System.Nullable(Of Double), _
                    ByVal Original_Transv_Y As Global.System.Nullable(Of Double), _
                    ByVal Original_Desperdicio_X As Global.System.Nullable(Of Double), _
                    ByVal Original_Desperdicio_Y As Global.System.Nullable(Of Double), _
                    ByVal Original_Rec_Aut_Form As Global.System.Nullable(Of Double), _
                    ByVal Original_Ang_Rec_Aut As Global.System.Nullable(Of Integer), _
                    ByVal Original_Armazem As String, _
                    ByVal Original_Cavalete As String, _
                    ByVal Original_Med_X As Global.System.Nullable(Of Double), _
                    ByVal Original_Med_Y As Global.System.Nullable(Of Double), _
                    ByVal Original_Transv_XY As String, _
                    ByVal Original_Desperdicio As Global.System.Nullable(Of Boolean), _
                    ByVal Original_Notas As String, _
                    ByVal Original_UM_Compra As Global.System.Nullable(Of Integer), _
                    ByVal Original_UM_Venda As Global.System.Nullable(Of Integer), _
                    ByVal Original_IVA As String, _
                    ByVal Original_Fornecedor As Global.System.Nullable(Of Integer), _
                    ByVal Original_Ref_Forn As String, _
                    ByVal Original_Pelicula As Global.System.Nullable(Of Double), _
                    ByVal Original_Espessura2 As Global.System.Nullable(Of Double), _
                    ByVal Original_Camara As Global.System.Nullable(Of Double), _
                    ByVal Original_Pelicula2 As Global.System.Nullable(Of Double), _
                    ByVal Original_Espessura3 As Global.System.Nullable(Of Double), _
                    ByVal Original_Existen_Encom As Global.System.Nullable(Of Decimal), _
                    ByVal Original_Existen_Min As Global.System.Nullable(Of Decimal), _
                    ByVal Original_CBarras As String, _
                    ByVal Original_Modificado As String, _
                    ByVal Original_TpPeca As Global.System.Nullable(Of Boolean), _
                    ByVal Original_GrupoContab As Global.System.Nullable(Of Decimal), _
                    ByVal Original_Move_Stock As Global.System.Nullable(Of Boolean), _
                    ByVal Original_Prioritario As Global.System.Nullable(Of Integer), _
                    ByVal Original_Tipo As String, _
                    ByVal Original_Quant_Etiq_Print As Global.System.Nullable(Of Integer), _
                    ByVal Original_SubCategoria As String, _
                    ByVal Original_QtCaixa As Global.System.Nullable(Of Decimal), _
                    ByVal Original_TpTemperado As Global.System.Nullable(Of Boolean), _
                    ByVal Original_TpArtigo As String, _
                    ByVal Original_Visivel As Global.System.Nullable(Of Boolean), _
                    ByVal Original_Composto As Global.System.Nullable(Of Boolean), _
                    ByVal Original_CInterno As Global.System.Nullable(Of Boolean), _
                    ByVal Original_TipoInventario As String, _
                    ByVal Original_FichaTecnica As String) As Integer
            Return Me.Update(Codigo, Descricao, Categoria, Tipo_Prod_1, Tipo_Prod_2, Tipo_Prod_3, Tipo_Prod_4, Tipo_Prod_5, Tipo_Prod_6, Peso, Cor, Espessura, Recorte_X1, Recorte_Y1, Recorte_X2, Recorte_Y2, Distancia_Min, Molatura, Transv_X, Transv_Y, Desperdicio_X, Desperdicio_Y, Rec_Aut_Form, Ang_Rec_Aut, Armazem, Cavalete, Med_X, Med_Y, Transv_XY, Desperdicio, Notas, UM_Compra, UM_Venda, IVA, Fornecedor, Ref_Forn, Pelicula, Espessura2, Camara, Pelicula2, Espessura3, Existen_Encom, Existen_Min, CBarras, Modificado, TpPeca, GrupoContab, Move_Stock, Prioritario, Tipo, Quant_Etiq_Print, SubCategoria, QtCaixa, TpTemperado, TpArtigo, Visivel, Composto, CInterno, TipoInventario, FichaTecnica, Original_Cod_Auto, Original_Codigo, Original_Descricao, Original_Categoria, Original_Tipo_Prod_1, Original_Tipo_Prod_2, Original_Tipo_Prod_3, Original_Tipo_Prod_4, Original_Tipo_Prod_5, Original_Tipo_Prod_6, Original_Peso, Original_Cor, Original_Espessura, Original_Recorte_X1, Original_Recorte_Y1, Original_Recorte_X2, Original_Recorte_Y2, Original_Distancia_Min, Original_Molatura, Original_Transv_X, Original_Transv_Y, Original_Desperdicio_X, Original_Desperdicio_Y, Original_Rec_Aut_Form, Original_Ang_Rec_Aut, Original_Armazem, Original_Cavalete, Original_Med_X, Original_Med_Y, Original_Transv_XY, Original_Desperdicio, Original_Notas, Original_UM_Compra, Original_UM_Venda, Original_IVA, Original_Fornecedor, Original_Ref_Forn, Original_Pelicula, Original_Espessura2, Original_Camara, Original_Pelicula2, Original_Espessura3, Original_Existen_Encom, Original_Existen_Min, Original_CBarras, Original_Modificado, Original_TpPeca, Original_GrupoContab, Original_Move_Stock, Original_Prioritario, Original_Tipo, Original_Quant_Etiq_Print, Original_SubCategoria, Original_QtCaixa, Original_TpTemperado, Original_TpArtigo, Original_Visivel, Original_Composto, Original_CInterno, Original_TipoInventario, Original_FichaTecnica, Original_Cod_Auto)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"), _
         Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter"), _
         Global.System.ComponentModel.DataObjectMethodAttribute(Global.System.ComponentModel.DataObjectMethodType.Update, False)> _
        Public Overridable Function DecrementaExistencias(ByVal Quantidade As Global.System.Nullable(Of Integer), ByVal Cbarras As String) As Integer
            Dim _dbCommand As Global.System.Data.SqlClient.SqlCommand = Me.CommandCollection(1)
            If (Quantidade.HasValue = True) Then
                _dbCommand.Parameters(0).Value = CType(Quantidade.Value, Integer)
            Else
                _dbCommand.Parameters(0).Value = Global.System.DBNull.Value
            End If
            If (Cbarras Is Nothing) Then
                _dbCommand.Parameters(1).Value = Global.System.DBNull.Value
            Else
                _dbCommand.Parameters(1).Value = CType(Cbarras, String)
            End If
            Dim previousConnectionState As Global.System.Data.ConnectionState = _dbCommand.Connection.State
            If ((_dbCommand.Connection.State And Global.System.Data.ConnectionState.Open) _
                        <> Global.System.Data.ConnectionState.Open) Then
                _dbCommand.Connection.Open()
            End If
            Dim returnValue As Integer
            Try
                returnValue = _dbCommand.ExecuteNonQuery
            Finally
                If (previousConnectionState = Global.System.Data.ConnectionState.Closed) Then
                    _dbCommand.Connection.Close()
                End If
            End Try
            Return returnValue
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"), _
         Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter")> _
        Public Overridable Function GetCBarrasByCodigo(ByVal Codigo As String) As Object
            Dim command As Global.System.Data.SqlClient.SqlCommand = Me.CommandCollection(24)
            If (Codigo Is Nothing) Then
                command.Parameters(0).Value = Global.System.DBNull.Value
            Else
                command.Parameters(0).Value = CType(Codigo, String)
            End If
            Dim previousConnectionState As Global.System.Data.ConnectionState = command.Connection.State
            If ((command.Connection.State And Global.System.Data.ConnectionState.Open) _
                        <> Global.System.Data.ConnectionState.Open) Then
                command.Connection.Open()
            End If
            Dim returnValue As Object
            Try
                returnValue = command.ExecuteScalar
            Finally
                If (previousConnectionState = Global.System.Data.ConnectionState.Closed) Then
                    command.Connection.Close()
                End If
            End Try
            If ((returnValue Is Nothing) _
                        OrElse (returnValue.GetType Is GetType(Global.System.DBNull))) Then
                Return Nothing
            Else
                Return CType(returnValue, Object)
            End If
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"), _
         Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter")> _
        Public Overridable Function GetCodigo(ByVal Param1 As String) As Object
            Dim command As Global.System.Data.SqlClient.SqlCommand = Me.CommandCollection(25)
            If (Param1 Is Nothing) Then
                command.Parameters(0).Value = Global.System.DBNull.Value
            Else
                command.Parameters(0).Value = CType(Param1, String)
            End If
            Dim previousConnectionState As Global.System.Data.ConnectionState = command.Connection.State
            If ((command.Connection.State And Global.System.Data.ConnectionState.Open) _
                        <> Global.System.Data.ConnectionState.Open) Then
                command.Connection.Open()
            End If
            Dim returnValue As Object
            Try
                returnValue = command.ExecuteScalar
            Finally
                If (previousConnectionState = Global.System.Data.ConnectionState.Closed) Then
                    command.Connection.Close()
                End If
            End Try
            If ((returnValue Is Nothing) _
                        OrElse (returnValue.GetType Is GetType(Global.System.DBNull))) Then
                Return Nothing
            Else
                Return CType(returnValue, Object)
            End If
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"), _
         Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter")> _
        Public Overridable Function GetDescricao(ByVal Param1 As String) As String
            Dim command As Global.System.Data.SqlClient.SqlCommand = Me.CommandCollection(26)
            If (Param1 Is Nothing) Then
                command.Parameters(0).Value = Global.System.DBNull.Value
            Else
                command.Parameters(0).Value = CType(Param1, String)
            End If
            Dim previousConnectionState As Global.System.Data.ConnectionState = command.Connection.State
            If ((command.Connection.State And Global.System.Data.ConnectionState.Open) _
                        <> Global.System.Data.ConnectionState.Open) Then
                command.Connection.Open()
            End If
            Dim returnValue As Object
            Try
                returnValue = command.ExecuteScalar
            Finally
                If (previousConnectionState = Global.System.Data.ConnectionState.Closed) Then
                    command.Connection.Close()
                End If
            End Try
            If ((returnValue Is Nothing) _
                        OrElse (returnValue.GetType Is GetType(Global.System.DBNull))) Then
                Return Nothing
            Else
                Return CType(returnValue, String)
            End If
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"), _
         Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter")> _
        Public Overridable Function GetEspessura(ByVal Param1 As String) As Global.System.Nullable(Of Double)
            Dim command As Global.System.Data.SqlClient.SqlCommand = Me.CommandCollection(27)
            If (Param1 Is Nothing) Then
                command.Parameters(0).Value = Global.System.DBNull.Value
            Else
                command.Parameters(0).Value = CType(Param1, String)
            End If
            Dim previousConnectionState As Global.System.Data.ConnectionState = command.Connection.State
            If ((command.Connection.State And Global.System.Data.ConnectionState.Open) _
                        <> Global.System.Data.ConnectionState.Open) Then
                command.Connection.Open()
            End If
            Dim returnValue As Object
            Try
                returnValue = command.ExecuteScalar
            Finally
                If (previousConnectionState = Global.System.Data.ConnectionState.Closed) Then
                    command.Connection.Close()
                End If
            End Try
            If ((returnValue Is Nothing) _
                        OrElse (returnValue.GetType Is GetType(Global.System.DBNull))) Then
                Return New Global.System.Nullable(Of Double)()
            Else
                Return New Global.System.Nullable(Of Double)(CType(returnValue, Double))
            End If
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"), _
         Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter")> _
        Public Overridable Function GetQuantidade(ByVal CBarras As String) As Object
            Dim command As Global.System.Data.SqlClient.SqlCommand = Me.CommandCollection(28)
            If (CBarras Is Nothing) Then
                command.Parameters(0).Value = Global.System.DBNull.Value
            Else
                command.Parameters(0).Value = CType(CBarras, String)
            End If
            Dim previousConnectionState As Global.System.Data.ConnectionState = command.Connection.State
            If ((command.Connection.State And Global.System.Data.ConnectionState.Open) _
                        <> Global.System.Data.ConnectionState.Open) Then
                command.Connection.Open()
            End If
            Dim returnValue As Object
            Try
                returnValue = command.ExecuteScalar
            Finally
                If (previousConnectionState = Global.System.Data.ConnectionState.Closed) Then
                    command.Connection.Close()
                End If
            End Try
            If ((returnValue Is Nothing) _
                        OrElse (returnValue.GetType Is GetType(Global.System.DBNull))) Then
                Return Nothing
            Else
                Return CType(returnValue, Object)
            End If
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"), _
         Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter")> _
        Public Overridable Function GetQuantidadePecas(ByVal CodProd As String) As Object
            Dim command As Global.System.Data.SqlClient.SqlCommand = Me.CommandCollection(29)
            If (CodProd Is Nothing) Then
                command.Parameters(0).Value = Global.System.DBNull.Value
            Else
                command.Parameters(0).Value = CType(CodProd, String)
            End If
            Dim previousConnectionState As Global.System.Data.ConnectionState = command.Connection.State
            If ((command.Connection.State And Global.System.Data.ConnectionState.Open) _
                        <> Global.System.Data.ConnectionState.Open) Then
                command.Connection.Open()
            End If
            Dim returnValue As Object
            Try
                returnValue = command.ExecuteScalar
            Finally
                If (previousConnectionState = Global.System.Data.ConnectionState.Closed) Then
                    command.Connection.Close()
                End If
            End Try
            If ((returnValue Is Nothing) _
                        OrElse (returnValue.GetType Is GetType(Global.System.DBNull))) Then
                Return Nothing
            Else
                Return CType(returnValue, Object)
            End If
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"), _
         Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter"), _
         Global.System.ComponentModel.DataObjectMethodAttribute(Global.System.ComponentModel.DataObjectMethodType.Update, False)> _
        Public Overridable Function UpdateExistencias(ByVal Existencias As Global.System.Nullable(Of Integer), ByVal CodProd As String) As Integer
            Dim _dbCommand As Global.System.Data.SqlClient.SqlCommand = Me.CommandCollection(30)
            If (Existencias.HasValue = True) Then
                _dbCommand.Parameters(0).Value = CType(Existencias.Value, Integer)
            Else
                _dbCommand.Parameters(0).Value = Global.System.DBNull.Value
            End If
            If (CodProd Is Nothing) Then
                _dbCommand.Parameters(1).Value = Global.System.DBNull.Value
            Else
                _dbCommand.Parameters(1).Value = CType(CodProd, String)
            End If
            Dim previousConnectionState As Global.System.Data.ConnectionState = _dbCommand.Connection.State
            If ((_dbCommand.Connection.State And Global.System.Data.ConnectionState.Open) _
                        <> Global.System.Data.ConnectionState.Open) Then
                _dbCommand.Connection.Open()
            End If
            Dim returnValue As Integer
            Try
                returnValue = _dbCommand.ExecuteNonQuery
            Finally
                If (previousConnectionState = Global.System.Data.ConnectionState.Closed) Then
                    _dbCommand.Connection.Close()
                End If
            End Try
            Return returnValue
        End Function
    End Class

End Namespace
