Namespace BrirobexDatasetTableAdapters
    
    Partial Public Class PRODUTOSTableAdapter
        Inherits Global.System.ComponentModel.Component
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"),  _
         Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter"),  _
         Global.System.ComponentModel.DataObjectMethodAttribute(Global.System.ComponentModel.DataObjectMethodType.Insert, true)>  _
        Public Overloads Overridable Function Insert(ByVal Codigo As String, ByVal Descricao As String, ByVal Categoria As String, ByVal Tipo_Prod_1 As Global.System.Nullable(Of Boolean), ByVal Tipo_Prod_2 As Global.System.Nullable(Of Boolean), ByVal Tipo_Prod_3 As Global.System.Nullable(Of Boolean), ByVal Tipo_Prod_4 As Global.System.Nullable(Of Boolean), ByVal Tipo_Prod_5 As Global.System.Nullable(Of Boolean), ByVal Tipo_Prod_6 As Global.System.Nullable(Of Boolean), ByVal Peso As Global.System.Nullable(Of Double), ByVal Cor As String, ByVal Espessura As Global.System.Nullable(Of Double), ByVal Recorte_X1 As Global.System.Nullable(Of Double), ByVal Recorte_Y1 As Global.System.Nullable(Of Double), ByVal Recorte_X2 As Global.System.Nullable(Of Double), ByVal Recorte_Y2 As Global.System.Nullable(Of Double), ByVal Distancia_Min As Global.System.Nullable(Of Double), ByVal Molatura As Global.System.Nullable(Of Double), ByVal Transv_X As Global.System.Nullable(Of Double), ByVal Transv_Y As Global.System.Nullable(Of Double), ByVal Desperdicio_X As Global.System.Nullable(Of Double), ByVal Desperdicio_Y As Global.System.Nullable(Of Double), ByVal Rec_Aut_Form As Global.System.Nullable(Of Double), ByVal Ang_Rec_Aut As Global.System.Nullable(Of Integer), ByVal Armazem As String, ByVal Cavalete As String, ByVal Med_X As Global.System.Nullable(Of Double), ByVal Med_Y As Global.System.Nullable(Of Double), ByVal Transv_XY As String, ByVal Desperdicio As Global.System.Nullable(Of Boolean), ByVal Notas As String, ByVal UM_Compra As Global.System.Nullable(Of Integer), ByVal UM_Venda As Global.System.Nullable(Of Integer), ByVal IVA As String, ByVal Fornecedor As Global.System.Nullable(Of Integer), ByVal Ref_Forn As String, ByVal Pelicula As Global.System.Nullable(Of Double), ByVal Espessura2 As Global.System.Nullable(Of Double), ByVal Camara As Global.System.Nullable(Of Double), ByVal Pelicula2 As Global.System.Nullable(Of Double), ByVal Espessura3 As Global.System.Nullable(Of Double), ByVal Existen_Encom As Global.System.Nullable(Of Decimal), ByVal Existen_Min As Global.System.Nullable(Of Decimal), ByVal CBarras As String, ByVal Modificado As String, ByVal TpPeca As Global.System.Nullable(Of Boolean), ByVal GrupoContab As Global.System.Nullable(Of Decimal), ByVal Move_Stock As Global.System.Nullable(Of Boolean), ByVal Prioritario As Global.System.Nullable(Of Integer), ByVal Tipo As String, ByVal Quant_Etiq_Print As Global.System.Nullable(Of Integer), ByVal SubCategoria As String, ByVal QtCaixa As Global.System.Nullable(Of Decimal), ByVal TpTemperado As Global.System.Nullable(Of Boolean), ByVal TpArtigo As String, ByVal Visivel As Global.System.Nullable(Of Boolean), ByVal Composto As Global.System.Nullable(Of Boolean), ByVal CInterno As Global.System.Nullable(Of Boolean), ByVal TipoInventario As String, ByVal FichaTecnica As String) As Integer
            If (Codigo Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(0).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(0).Value = CType(Codigo,String)
            End If
            If (Descricao Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(1).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(1).Value = CType(Descricao,String)
            End If
            If (Categoria Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(2).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(2).Value = CType(Categoria,String)
            End If
            If (Tipo_Prod_1.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(3).Value = CType(Tipo_Prod_1.Value,Boolean)
            Else
                Me.Adapter.InsertCommand.Parameters(3).Value = Global.System.DBNull.Value
            End If
            If (Tipo_Prod_2.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(4).Value = CType(Tipo_Prod_2.Value,Boolean)
            Else
                Me.Adapter.InsertCommand.Parameters(4).Value = Global.System.DBNull.Value
            End If
            If (Tipo_Prod_3.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(5).Value = CType(Tipo_Prod_3.Value,Boolean)
            Else
                Me.Adapter.InsertCommand.Parameters(5).Value = Global.System.DBNull.Value
            End If
            If (Tipo_Prod_4.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(6).Value = CType(Tipo_Prod_4.Value,Boolean)
            Else
                Me.Adapter.InsertCommand.Parameters(6).Value = Global.System.DBNull.Value
            End If
            If (Tipo_Prod_5.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(7).Value = CType(Tipo_Prod_5.Value,Boolean)
            Else
                Me.Adapter.InsertCommand.Parameters(7).Value = Global.System.DBNull.Value
            End If
            If (Tipo_Prod_6.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(8).Value = CType(Tipo_Prod_6.Value,Boolean)
            Else
                Me.Adapter.InsertCommand.Parameters(8).Value = Global.System.DBNull.Value
            End If
            If (Peso.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(9).Value = CType(Peso.Value,Double)
            Else
                Me.Adapter.InsertCommand.Parameters(9).Value = Global.System.DBNull.Value
            End If
            If (Cor Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(10).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(10).Value = CType(Cor,String)
            End If
            If (Espessura.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(11).Value = CType(Espessura.Value,Double)
            Else
                Me.Adapter.InsertCommand.Parameters(11).Value = Global.System.DBNull.Value
            End If
            If (Recorte_X1.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(12).Value = CType(Recorte_X1.Value,Double)
            Else
                Me.Adapter.InsertCommand.Parameters(12).Value = Global.System.DBNull.Value
            End If
            If (Recorte_Y1.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(13).Value = CType(Recorte_Y1.Value,Double)
            Else
                Me.Adapter.InsertCommand.Parameters(13).Value = Global.System.DBNull.Value
            End If
            If (Recorte_X2.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(14).Value = CType(Recorte_X2.Value,Double)
            Else
                Me.Adapter.InsertCommand.Parameters(14).Value = Global.System.DBNull.Value
            End If
            If (Recorte_Y2.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(15).Value = CType(Recorte_Y2.Value,Double)
            Else
                Me.Adapter.InsertCommand.Parameters(15).Value = Global.System.DBNull.Value
            End If
            If (Distancia_Min.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(16).Value = CType(Distancia_Min.Value,Double)
            Else
                Me.Adapter.InsertCommand.Parameters(16).Value = Global.System.DBNull.Value
            End If
            If (Molatura.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(17).Value = CType(Molatura.Value,Double)
            Else
                Me.Adapter.InsertCommand.Parameters(17).Value = Global.System.DBNull.Value
            End If
            If (Transv_X.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(18).Value = CType(Transv_X.Value,Double)
            Else
                Me.Adapter.InsertCommand.Parameters(18).Value = Global.System.DBNull.Value
            End If
            If (Transv_Y.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(19).Value = CType(Transv_Y.Value,Double)
            Else
                Me.Adapter.InsertCommand.Parameters(19).Value = Global.System.DBNull.Value
            End If
            If (Desperdicio_X.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(20).Value = CType(Desperdicio_X.Value,Double)
            Else
                Me.Adapter.InsertCommand.Parameters(20).Value = Global.System.DBNull.Value
            End If
            If (Desperdicio_Y.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(21).Value = CType(Desperdicio_Y.Value,Double)
            Else
                Me.Adapter.InsertCommand.Parameters(21).Value = Global.System.DBNull.Value
            End If
            If (Rec_Aut_Form.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(22).Value = CType(Rec_Aut_Form.Value,Double)
            Else
                Me.Adapter.InsertCommand.Parameters(22).Value = Global.System.DBNull.Value
            End If
            If (Ang_Rec_Aut.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(23).Value = CType(Ang_Rec_Aut.Value,Integer)
            Else
                Me.Adapter.InsertCommand.Parameters(23).Value = Global.System.DBNull.Value
            End If
            If (Armazem Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(24).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(24).Value = CType(Armazem,String)
            End If
            If (Cavalete Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(25).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(25).Value = CType(Cavalete,String)
            End If
            If (Med_X.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(26).Value = CType(Med_X.Value,Double)
            Else
                Me.Adapter.InsertCommand.Parameters(26).Value = Global.System.DBNull.Value
            End If
            If (Med_Y.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(27).Value = CType(Med_Y.Value,Double)
            Else
                Me.Adapter.InsertCommand.Parameters(27).Value = Global.System.DBNull.Value
            End If
            If (Transv_XY Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(28).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(28).Value = CType(Transv_XY,String)
            End If
            If (Desperdicio.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(29).Value = CType(Desperdicio.Value,Boolean)
            Else
                Me.Adapter.InsertCommand.Parameters(29).Value = Global.System.DBNull.Value
            End If
            If (Notas Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(30).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(30).Value = CType(Notas,String)
            End If
            If (UM_Compra.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(31).Value = CType(UM_Compra.Value,Integer)
            Else
                Me.Adapter.InsertCommand.Parameters(31).Value = Global.System.DBNull.Value
            End If
            If (UM_Venda.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(32).Value = CType(UM_Venda.Value,Integer)
            Else
                Me.Adapter.InsertCommand.Parameters(32).Value = Global.System.DBNull.Value
            End If
            If (IVA Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(33).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(33).Value = CType(IVA,String)
            End If
            If (Fornecedor.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(34).Value = CType(Fornecedor.Value,Integer)
            Else
                Me.Adapter.InsertCommand.Parameters(34).Value = Global.System.DBNull.Value
            End If
            If (Ref_Forn Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(35).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(35).Value = CType(Ref_Forn,String)
            End If
            If (Pelicula.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(36).Value = CType(Pelicula.Value,Double)
            Else
                Me.Adapter.InsertCommand.Parameters(36).Value = Global.System.DBNull.Value
            End If
            If (Espessura2.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(37).Value = CType(Espessura2.Value,Double)
            Else
                Me.Adapter.InsertCommand.Parameters(37).Value = Global.System.DBNull.Value
            End If
            If (Camara.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(38).Value = CType(Camara.Value,Double)
            Else
                Me.Adapter.InsertCommand.Parameters(38).Value = Global.System.DBNull.Value
            End If
            If (Pelicula2.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(39).Value = CType(Pelicula2.Value,Double)
            Else
                Me.Adapter.InsertCommand.Parameters(39).Value = Global.System.DBNull.Value
            End If
            If (Espessura3.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(40).Value = CType(Espessura3.Value,Double)
            Else
                Me.Adapter.InsertCommand.Parameters(40).Value = Global.System.DBNull.Value
            End If
            If (Existen_Encom.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(41).Value = CType(Existen_Encom.Value,Decimal)
            Else
                Me.Adapter.InsertCommand.Parameters(41).Value = Global.System.DBNull.Value
            End If
            If (Existen_Min.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(42).Value = CType(Existen_Min.Value,Decimal)
            Else
                Me.Adapter.InsertCommand.Parameters(42).Value = Global.System.DBNull.Value
            End If
            If (CBarras Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(43).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(43).Value = CType(CBarras,String)
            End If
            If (Modificado Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(44).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(44).Value = CType(Modificado,String)
            End If
            If (TpPeca.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(45).Value = CType(TpPeca.Value,Boolean)
            Else
                Me.Adapter.InsertCommand.Parameters(45).Value = Global.System.DBNull.Value
            End If
            If (GrupoContab.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(46).Value = CType(GrupoContab.Value,Decimal)
            Else
                Me.Adapter.InsertCommand.Parameters(46).Value = Global.System.DBNull.Value
            End If
            If (Move_Stock.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(47).Value = CType(Move_Stock.Value,Boolean)
            Else
                Me.Adapter.InsertCommand.Parameters(47).Value = Global.System.DBNull.Value
            End If
            If (Prioritario.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(48).Value = CType(Prioritario.Value,Integer)
            Else
                Me.Adapter.InsertCommand.Parameters(48).Value = Global.System.DBNull.Value
            End If
            If (Tipo Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(49).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(49).Value = CType(Tipo,String)
            End If
            If (Quant_Etiq_Print.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(50).Value = CType(Quant_Etiq_Print.Value,Integer)
            Else
                Me.Adapter.InsertCommand.Parameters(50).Value = Global.System.DBNull.Value
            End If
            If (SubCategoria Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(51).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(51).Value = CType(SubCategoria,String)
            End If
            If (QtCaixa.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(52).Value = CType(QtCaixa.Value,Decimal)
            Else
                Me.Adapter.InsertCommand.Parameters(52).Value = Global.System.DBNull.Value
            End If
            If (TpTemperado.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(53).Value = CType(TpTemperado.Value,Boolean)
            Else
                Me.Adapter.InsertCommand.Parameters(53).Value = Global.System.DBNull.Value
            End If
            If (TpArtigo Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(54).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(54).Value = CType(TpArtigo,String)
            End If
            If (Visivel.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(55).Value = CType(Visivel.Value,Boolean)
            Else
                Me.Adapter.InsertCommand.Parameters(55).Value = Global.System.DBNull.Value
            End If
            If (Composto.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(56).Value = CType(Composto.Value,Boolean)
            Else
                Me.Adapter.InsertCommand.Parameters(56).Value = Global.System.DBNull.Value
            End If
            If (CInterno.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(57).Value = CType(CInterno.Value,Boolean)
            Else
                Me.Adapter.InsertCommand.Parameters(57).Value = Global.System.DBNull.Value
            End If
            If (TipoInventario Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(58).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(58).Value = CType(TipoInventario,String)
            End If
            If (FichaTecnica Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(59).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(59).Value = CType(FichaTecnica,String)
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
