' Copies one or more existing document lines into the current document inside a single database
' transaction. Duplicar_Linha_Documento reads the source rows listed in Codigo_AutoTextBox1 and
' binds them to GridLinhas. It then re-inserts each row, by grid cell position, under the document
' code held in Codigo_AutoTextBox, with ParametroSql turning every value into a numbered command
' parameter. After each insert, the new identity is appended to the form field LinhasDivididas,
' and Actualiza_CodBarras_Linha stamps that row's barcode and product type over a separate
' connection. The transaction is committed once after all inserts succeed, and any exception rolls
' it back.
Imports System.Data.SqlClient

Imports System.Drawing.Printing
Imports System.Runtime.InteropServices
Imports Brirobex.Tools.Email
Imports Brirobex.Tools

Imports Brirobex.BrirobexWebService
Imports QRCoder
Imports System.Drawing.Imaging

Partial Public Class Documentos
    Inherits System.Windows.Forms.Form

#Region "Variaveis Globais"

#End Region

#Region "Rotinas"

    Private Function ParametroSql(ByVal cmd As SqlCommand, ByVal valor As String) As String
        Dim nome As String = "@p" & cmd.Parameters.Count.ToString
        cmd.Parameters.AddWithValue(nome, If(valor, String.Empty))
        Return nome
    End Function

    ''' <summary>
    ''' Returns True after every selected line has been inserted and the transaction committed.
    ''' Returns False when the transaction cannot be started or when any step inside the Try throws.
    ''' The lines to copy are taken from the codes typed in Codigo_AutoTextBox1.
    ''' </summary>
    Private Function Duplicar_Linha_Documento(ByVal CodDocSelec As String) As Boolean
        Dim Volume As String = String.Empty
        Dim Factor As String = String.Empty
        Dim cmd As SqlCommand
        Dim Codigo As String = String.Empty
        Dim Err_dup As Boolean = False
        Dim msgErro_dup As String = String.Empty
        Dim Cod_Act As String = String.Empty

        ' The controller owns the connection and transaction used for every INSERT below. It
        ' receives the user name shown on the main form's label together with the connection
        ' string.
        Dim ctlDoc As DocumentosController = New DocumentosController(My.Settings.BrirobexConnectionString, Principal.lblUser.Text)

        ' When the transaction cannot be opened, nothing is read or written and the caller gets
        ' False after the warning.
        If Not ctlDoc.ModelContext.BeginTransaction Then
            BrirobexComponents.MessageBox.Show("Erro ao iniciar transação para atualização de stock disponível!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If

        Try

            ' One command object is reused for every row; its parameters are cleared and rebuilt
            ' on each pass of the loop.
            cmd = New SqlCommand

            Dim sqlcon As String = My.Settings.BrirobexConnectionString
            ' This second connection serves only the read and is never enlisted in the
            ' controller's transaction, so the SELECT sees committed data only.
            Dim conn As New SqlConnection(sqlcon)
            Dim selCmd As New SqlCommand(String.Empty, conn)
            Dim listaCodigos As New System.Collections.Generic.List(Of String)
            ' Each comma-separated code becomes its own parameter. For example, the text "12, 15"
            ' yields @p0 and @p1 and the filter "IN (@p0,@p1)". An empty textbox still yields one
            ' parameter holding an empty string.
            For Each codSel As String In Codigo_AutoTextBox1.Text.Split(","c)
                listaCodigos.Add(ParametroSql(selCmd, codSel.Trim))
            Next
            ' The column order here fixes the cell indices read in the loop below. Select position
            ' n feeds insert column n, except position 0, the source key, which is replaced by the
            ' target document code. ISNULL supplies '0' for missing optimisation areas and
            ' weights, a single space for RIsencao and the fixed code 'M17' for RIsencaoCode, so
            ' those cells never hold DBNull.
            selCmd.CommandText = "SELECT Codigo_Auto,Cod_Prod,Quantidade,Largura,Altura,CBarras,Area,Peso_Unit,Peso_TL,Notas,TpProd,CaixaDp,Cod_Prod_Dp,CaixaTrp,Cod_Prod_Trp,Descricao,ArestaMM,Area_Unit,Preco_M2,Preco_Unit,Descontos,Preco_Total,Desconto_1,Desconto_2,Desconto_3,NArestasLarg,NArestasAlt,Instalacao,NPerfilAlt,NPerfilLarg,Forma,Pronto,Executing,Optimizado,Optimizado2,Optimizado3,Linha,AreaOptz,Export_GRM,Export_GT,Export_GTO,Export_OP,Export_OPNC,Export_OPM,Export_FT,Export_ORC,Export_OPMT,Export_NTD,Export_NTC,Export_VND,CodGRM,CodGT,CodGTO,CodOP,CodOPNC,CodOPM,CodFT,CodORC,CodOPMT,CodNTD,CodNTC,CodVND,Prioritario,CodDEV,CodEMP,CodENC,Export_DEV,Export_EMP,Export_ENC,QuantProduzir,ArestaMM_2,ArestaMM_3,QuantProduzido,UMedida," & _
                                    "Valor1,Valor2,Valor3,PrecoBase,ValorCXDP,ValorCXTP,PrecoManual,Taxa_Iva,Valor_Iva,Referencia,Agravamentos,Decalado,LargOpti_1,LargOpti_2,LargOpti_3,AltOpti_1,AltOpti_2,AltOpti_3,ISNULL(Area_Unit_Optz,'0'),ISNULL(Area_Total_Optz,'0'),ISNULL(Peso_unit_Optz,'0'),ISNULL(Peso_Total_Optz,'0'),Cod_NC,Export_NC,CodFornecedor,ChMdCalc,MdCalc,CprdDesc,QtCprd,ISNULL(RIsencao,' '),ISNULL(RIsencaoCode,'M17'),Requisicao,Ref_Forn " & _
                                    "FROM DOCUMENTO_LN " & _
                                    "WHERE CODIGO_AUTO IN (" & String.Join(",", listaCodigos) & ")"
            Dim da As New SqlDataAdapter(selCmd)

            Dim ds As New DataSet
            ' Fill opens the closed connection itself, loads the rows into a table named
            ' DOCUMENTO_LN and closes the connection again.
            da.Fill(ds, "DOCUMENTO_LN")
            ' The rows are bound to GridLinhas and then read back through its cells by index, so
            ' the grid's generated column order must stay that of the SELECT list.
            GridLinhas.DataSource = ds.Tables("DOCUMENTO_LN")

            ' One INSERT is issued per selected source line. An empty result inserts nothing, and
            ' the empty transaction is still committed with True returned.
            For intReg As Integer = 0 To GridLinhas.RowCount - 1 'For linhas do grid
                ' Boolean cells become 1 or 0 by comparing their text with "True". For example, a
                ' bit value read as True prints "True" and gives 1, while a DBNull cell prints as
                ' an empty string and gives 0. Each flag is written back at the same position it
                ' was read from.
                Dim i_Export_GRM As Integer : If GridLinhas.Rows(intReg).Cells(31).Value.ToString = "True" Then : i_Export_GRM = 1 : Else : i_Export_GRM = 0 : End If
                Dim i_Export_GT As Integer : If GridLinhas.Rows(intReg).Cells(32).Value.ToString = "True" Then : i_Export_GT = 1 : Else : i_Export_GT = 0 : End If
                Dim i_Export_GTO As Integer : If GridLinhas.Rows(intReg).Cells(33).Value.ToString = "True" Then : i_Export_GTO = 1 : Else : i_Export_GTO = 0 : End If
                Dim i_Export_OP As Integer : If GridLinhas.Rows(intReg).Cells(34).Value.ToString = "True" Then : i_Export_OP = 1 : Else : i_Export_OP = 0 : End If
                Dim i_Export_OPNC As Integer : If GridLinhas.Rows(intReg).Cells(35).Value.ToString = "True" Then : i_Export_OPNC = 1 : Else : i_Export_OPNC = 0 : End If
                Dim i_Export_OPM As Integer : If GridLinhas.Rows(intReg).Cells(38).Value.ToString = "True" Then : i_Export_OPM = 1 : Else : i_Export_OPM = 0 : End If
                Dim i_Export_Ft As Integer : If GridLinhas.Rows(intReg).Cells(39).Value.ToString = "True" Then : i_Export_Ft = 1 : Else : i_Export_Ft = 0 : End If
                Dim i_Export_ORC As Integer : If GridLinhas.Rows(intReg).Cells(40).Value.ToString = "True" Then : i_Export_ORC = 1 : Else : i_Export_ORC = 0 : End If
                Dim i_Export_OPMT As Integer : If GridLinhas.Rows(intReg).Cells(41).Value.ToString = "True" Then : i_Export_OPMT = 1 : Else : i_Export_OPMT = 0 : End If
                Dim i_Export_NTD As Integer : If GridLinhas.Rows(intReg).Cells(42).Value.ToString = "True" Then : i_Export_NTD = 1 : Else : i_Export_NTD = 0 : End If
                Dim i_Export_NTC As Integer : If GridLinhas.Rows(intReg).Cells(43).Value.ToString = "True" Then : i_Export_NTC = 1 : Else : i_Export_NTC = 0 : End If
                Dim i_Export_VND As Integer : If GridLinhas.Rows(intReg).Cells(44).Value.ToString = "True" Then : i_Export_VND = 1 : Else : i_Export_VND = 0 : End If
                Dim i_Prioritario As Integer : If GridLinhas.Rows(intReg).Cells(45).Value.ToString = "True" Then : i_Prioritario = 1 : Else : i_Prioritario = 0 : End If

                Dim i_Export_DEV As Integer : If GridLinhas.Rows(intReg).Cells(46).Value.ToString = "True" Then : i_Export_DEV = 1 : Else : i_Export_DEV = 0 : End If
                Dim i_Export_EMP As Integer : If GridLinhas.Rows(intReg).Cells(47).Value.ToString = "True" Then : i_Export_EMP = 1 : Else : i_Export_EMP = 0 : End If
                Dim i_Export_ENC As Integer : If GridLinhas.Rows(intReg).Cells(48).Value.ToString = "True" Then : i_Export_ENC = 1 : Else : i_Export_ENC = 0 : End If
                Dim i_Export_NC As Integer : If GridLinhas.Rows(intReg).Cells(49).Value.ToString = "True" Then : i_Export_NC = 1 : Else : i_Export_NC = 0 : End If
                ' The later flags sit at cells 62, 66, 67, 68, 80, 84, 85, 97 and 99. Adding a bit
                ' column means placing it at the matching spot in the SELECT list, the INSERT
                ' column list and the values, and converting it here.
                Dim i_Export_OPMonta As Integer : If GridLinhas.Rows(intReg).Cells(62).Value.ToString = "True" Then : i_Export_OPMonta = 1 : Else : i_Export_OPMonta = 0 : End If
                Dim i_CprdDesc As Integer : If GridLinhas.Rows(intReg).Cells(66).Value.ToString = "True" Then : i_CprdDesc = 1 : Else : i_CprdDesc = 0 : End If
                Dim i_RIsencao As Integer : If GridLinhas.Rows(intReg).Cells(67).Value.ToString = "True" Then : i_RIsencao = 1 : Else : i_RIsencao = 0 : End If
                Dim i_Export_NC2 As Integer : If GridLinhas.Rows(intReg).Cells(68).Value.ToString = "True" Then : i_Export_NC2 = 1 : Else : i_Export_NC2 = 0 : End If

                Dim i_Executing As Integer : If GridLinhas.Rows(intReg).Cells(80).Value.ToString = "True" Then : i_Executing = 1 : Else : i_Executing = 0 : End If

                Dim i_Export_CCI As Integer : If GridLinhas.Rows(intReg).Cells(84).Value.ToString = "True" Then : i_Export_CCI = 1 : Else : i_Export_CCI = 0 : End If
                Dim i_Export_CCII As Integer : If GridLinhas.Rows(intReg).Cells(85).Value.ToString = "True" Then : i_Export_CCII = 1 : Else : i_Export_CCII = 0 : End If

                Dim i_IsPack As Integer : If GridLinhas.Rows(intReg).Cells(97).Value.ToString = "True" Then : i_IsPack = 1 : Else : i_IsPack = 0 : End If

                Dim i_Actualizado As Integer : If GridLinhas.Rows(intReg).Cells(99).Value.ToString = "True" Then : i_Actualizado = 1 : Else : i_Actualizado = 0 : End If

                ' Numeric cells are sent as strings with commas swapped for dots, so "12,5"
                ' becomes "12.5" before SQL Server converts the text to the column type. Cell 15,
                ' Descricao, has its apostrophes removed instead, and text or code cells are
                ' passed unchanged.
                cmd.CommandType = CommandType.Text
                ' Clearing restarts ParametroSql's numbering at @p0 for this row, which keeps the
                ' names unique within each statement.
                cmd.Parameters.Clear()
                '    0        1       2       3       4       5       6     7       8       9       10    11    12    13   14      15      16     17       18      19         20        21           22          23         24        25         26       27     28     29    30             31           32      33     34          35     36      37       38    39    40    41    42    43    44    45    46    47    48    49    50       51      52     53      54     55    56    57    58     59    60    61      62     63        64      65     66      67       68         69       70    71      72    73     74         75        76      77       78       79     80           81        82      83     84             85                86         87          88          89           90      91          92          93         94       95     96      97       98     99     100       101    102    103      104    105     106
                cmd.CommandText = "INSERT INTO DOCUMENTO_LN " & _
                                "(Codigo,Cod_Prod,Quantidade,Largura,Altura,CBarras,Area,Peso_Unit,Peso_TL,Notas,TpProd,CaixaDp,Cod_Prod_Dp,CaixaTrp,Cod_Prod_Trp,Descricao,ArestaMM,Area_Unit,Preco_M2,Preco_Unit,Descontos,Preco_Total,Desconto_1,Desconto_2,Desconto_3,NArestasLarg,NArestasAlt,Instalacao,NPerfilAlt,NPerfilLarg,Forma,Pronto,Executing,Optimizado,Optimizado2,Optimizado3,Linha,AreaOptz,Export_GRM,Export_GT,Export_GTO,Export_OP,Export_OPNC,Export_OPM,Export_FT,Export_ORC,Export_OPMT,Export_NTD,Export_NTC,Export_VND,CodGRM,CodGT,CodGTO,CodOP,CodOPNC,CodOPM,CodFT,CodORC,CodOPMT,CodNTD,CodNTC,CodVND,Prioritario,CodDEV,CodEMP,CodENC,Export_DEV,Export_EMP,Export_ENC,QuantProduzir,ArestaMM_2,ArestaMM_3,QuantProduzido,UMedida," & _
                                "Valor1,Valor2,Valor3,PrecoBase,ValorCXDP,ValorCXTP,PrecoManual,Taxa_Iva,Valor_Iva,Referencia,Agravamentos,Decalado,LargOpti_1,LargOpti_2,LargOpti_3,AltOpti_1,AltOpti_2,AltOpti_3,Area_Unit_Optz,Area_Total_Optz,Peso_unit_Optz,Peso_Total_Optz,cod_nc,export_nc,CodFornecedor,ChMdCalc,MdCalc,CprdDesc,QtCprd,RIsencao,RIsencaoCode,Requisicao,Ref_Forn) " & _
                                "VALUES (" + ParametroSql(cmd, Codigo_AutoTextBox.Text) + "," & _
                                ParametroSql(cmd, GridLinhas.Rows(intReg).Cells(1).Value.ToString) + "," & _
                                ParametroSql(cmd, GridLinhas.Rows(intReg).Cells(2).Value.ToString.Replace(",", ".")) + "," & _
                                ParametroSql(cmd, GridLinhas.Rows(intReg).Cells(3).Value.ToString.Replace(",", ".")) + "," & _
                                ParametroSql(cmd, GridLinhas.Rows(intReg).Cells(4).Value.ToString.Replace(",", ".")) + "," & _
                                ParametroSql(cmd, GridLinhas.Rows(intReg).Cells(5).Value.ToString) + "," & _
                                ParametroSql(cmd, GridLinhas.Rows(intReg).Cells(6).Value.ToString.Replace(",", ".")) + "," & _
                                ParametroSql(cmd, GridLinhas.Rows(intReg).Cells(7).Value.ToString.Replace(",", ".")) + "," & _
                                ParametroSql(cmd, GridLinhas.Rows(intReg).Cells(8).Value.ToString.Replace(",", ".")) + "," & _
                                ParametroSql(cmd, GridLinhas.Rows(intReg).Cells(9).Value.ToString.Replace(",", ".")) + "," & _
                                ParametroSql(cmd, GridLinhas.Rows(intReg).Cells(10).Value.ToString) + "," & _
                                ParametroSql(cmd, GridLinhas.Rows(intReg).Cells(11).Value.ToString) + "," & _
                                ParametroSql(cmd, GridLinhas.Rows(intReg).Cells(12).Value.ToString) + "," & _
                                ParametroSql(cmd, GridLinhas.Rows(intReg).Cells(13).Value.ToString) + "," & _
                                ParametroSql(cmd, GridLinhas.Rows(intReg).Cells(14).Value.ToString) + "," & _
                                ParametroSql(cmd, GridLinhas.Rows(intReg).Cells(15).Value.ToString.Replace("'", "")) + "," & _
                                ParametroSql(cmd, GridLinhas.Rows(intReg).Cells(16).Value.ToString) + "," & _
                                ParametroSql(cmd, GridLinhas.Rows(intReg).Cells(17).Value.ToString.Replace(",", ".")) + "," & _
                                ParametroSql(cmd, GridLinhas.Rows(intReg).Cells(18).Value.ToString.Replace(",", ".")) + "," & _
                                ParametroSql(cmd, GridLinhas.Rows(intReg).Cells(19).Value.ToString.Replace(",", ".")) + "," & _
                                ParametroSql(cmd, GridLinhas.Rows(intReg).Cells(20).Value.ToString.Replace(",", ".")) + "," & _
                                ParametroSql(cmd, GridLinhas.Rows(intReg).Cells(21).Value.ToString.Replace(",", ".")) + "," & _
                                ParametroSql(cmd, GridLinhas.Rows(intReg).Cells(22).Value.ToString.Replace(",", ".")) + "," & _
                                ParametroSql(cmd, GridLinhas.Rows(intReg).Cells(23).Value.ToString.Replace(",", ".")) + "," & _
                                ParametroSql(cmd, GridLinhas.Rows(intReg).Cells(24).Value.ToString.Replace(",", ".")) + "," & _
                                ParametroSql(cmd, GridLinhas.Rows(intReg).Cells(25).Value.ToString.Replace(",", ".")) + "," & _
                                ParametroSql(cmd, GridLinhas.Rows(intReg).Cells(26).Value.ToString.Replace(",", ".")) + "," & _
                                ParametroSql(cmd, GridLinhas.Rows(intReg).Cells(27).Value.ToString.Replace(",", ".")) + "," & _
                                ParametroSql(cmd, GridLinhas.Rows(intReg).Cells(28).Value.ToString.Replace(",", ".")) + "," & _
                                ParametroSql(cmd, GridLinhas.Rows(intReg).Cells(29).Value.ToString.Replace(",", ".")) + "," & _
                                ParametroSql(cmd, GridLinhas.Rows(intReg).Cells(30).Value.ToString.Replace(",", ".")) + "," & _
                                ParametroSql(cmd, i_Export_GRM.ToString) + "," & _
                                ParametroSql(cmd, i_Export_GT.ToString) + "," & _
                                ParametroSql(cmd, i_Export_GTO.ToString) + "," & _
                                ParametroSql(cmd, i_Export_OP.ToString) + "," & _
                                ParametroSql(cmd, i_Export_OPNC.ToString) + "," & _
                                ParametroSql(cmd, GridLinhas.Rows(intReg).Cells(36).Value.ToString.Replace(",", ".")) + "," & _
                                ParametroSql(cmd, GridLinhas.Rows(intReg).Cells(37).Value.ToString.Replace(",", ".")) + "," & _
                                ParametroSql(cmd, i_Export_OPM.ToString) + "," & _
                                ParametroSql(cmd, i_Export_Ft.ToString) + "," & _
                                ParametroSql(cmd, i_Export_ORC.ToString) + "," & _
                                ParametroSql(cmd, i_Export_OPMT.ToString) + "," & _
                                ParametroSql(cmd, i_Export_NTD.ToString) + "," & _
                                ParametroSql(cmd, i_Export_NTC.ToString) + "," & _
                                ParametroSql(cmd, i_Export_VND.ToString) + "," & _
                                ParametroSql(cmd, i_Prioritario.ToString) + "," & _
                                ParametroSql(cmd, i_Export_DEV.ToString) + "," & _
                                ParametroSql(cmd, i_Export_EMP.ToString) + "," & _
                                ParametroSql(cmd, i_Export_ENC.ToString) + "," & _
                                ParametroSql(cmd, i_Export_NC.ToString) + "," & _
                                ParametroSql(cmd, GridLinhas.Rows(intReg).Cells(50).Value.ToString.Replace(",", ".")) + "," & _
                                ParametroSql(cmd, GridLinhas.Rows(intReg).Cells(51).Value.ToString.Replace(",", ".")) + "," & _
                                ParametroSql(cmd, GridLinhas.Rows(intReg).Cells(52).Value.ToString.Replace(",", ".")) + "," & _
                                ParametroSql(cmd, GridLinhas.Rows(intReg).Cells(53).Value.ToString.Replace(",", ".")) + "," & _
                                ParametroSql(cmd, GridLinhas.Rows(intReg).Cells(54).Value.ToString.Replace(",", ".")) + "," & _
                                ParametroSql(cmd, GridLinhas.Rows(intReg).Cells(55).Value.ToString.Replace(",", ".")) + "," & _
                                ParametroSql(cmd, GridLinhas.Rows(intReg).Cells(56).Value.ToString.Replace(",", ".")) + "," & _
                                ParametroSql(cmd, GridLinhas.Rows(intReg).Cells(57).Value.ToString.Replace(",", ".")) + "," & _
                                ParametroSql(cmd, GridLinhas.Rows(intReg).Cells(58).Value.ToString.Replace(",", ".")) + "," & _
                                ParametroSql(cmd, GridLinhas.Rows(intReg).Cells(59).Value.ToString.Replace(",", ".")) + "," & _
                                ParametroSql(cmd, GridLinhas.Rows(intReg).Cells(60).Value.ToString.Replace(",", ".")) + "," & _
                                ParametroSql(cmd, GridLinhas.Rows(intReg).Cells(61).Value.ToString.Replace(",", ".")) + "," & _
                                ParametroSql(cmd, i_Export_OPMonta.ToString) + "," & _
                                ParametroSql(cmd, GridLinhas.Rows(intReg).Cells(63).Value.ToString.Replace(",", ".")) + "," & _
                                ParametroSql(cmd, GridLinhas.Rows(intReg).Cells(64).Value.ToString.Replace(",", ".")) + "," & _
                                ParametroSql(cmd, GridLinhas.Rows(intReg).Cells(65).Value.ToString.Replace(",", ".")) + "," & _
                                ParametroSql(cmd, i_CprdDesc.ToString) + "," & _
                                ParametroSql(cmd, i_RIsencao.ToString) + "," & _
                                ParametroSql(cmd, i_Export_NC2.ToString) + "," & _
                                ParametroSql(cmd, GridLinhas.Rows(intReg).Cells(69).Value.ToString.Replace(",", ".")) + "," & _
                                ParametroSql(cmd, GridLinhas.Rows(intReg).Cells(70).Value.ToString.Replace(",", ".")) + "," & _
                                ParametroSql(cmd, GridLinhas.Rows(intReg).Cells(71).Value.ToString.Replace(",", ".")) + "," & _
                                ParametroSql(cmd, GridLinhas.Rows(intReg).Cells(72).Value.ToString.Replace(",", ".")) + "," & _
                                ParametroSql(cmd, GridLinhas.Rows(intReg).Cells(73).Value.ToString.Replace(",", ".")) + "," & _
                                ParametroSql(cmd, GridLinhas.Rows(intReg).Cells(74).Value.ToString.Replace(",", ".")) + "," & _
                                ParametroSql(cmd, GridLinhas.Rows(intReg).Cells(75).Value.ToString.Replace(",", ".")) + "," & _
                                ParametroSql(cmd, GridLinhas.Rows(intReg).Cells(76).Value.ToString.Replace(",", ".")) + "," & _
                                ParametroSql(cmd, GridLinhas.Rows(intReg).Cells(77).Value.ToString.Replace(",", ".")) + "," & _
                                ParametroSql(cmd, GridLinhas.Rows(intReg).Cells(78).Value.ToString.Replace(",", ".")) + "," & _
                                ParametroSql(cmd, GridLinhas.Rows(intReg).Cells(79).Value.ToString.Replace(",", ".")) + "," & _
                                ParametroSql(cmd, i_Executing.ToString) + "," & _
                                ParametroSql(cmd, GridLinhas.Rows(intReg).Cells(81).Value.ToString.Replace(",", ".")) + "," & _
                                ParametroSql(cmd, GridLinhas.Rows(intReg).Cells(82).Value.ToString.Replace(",", ".")) + "," & _
                                ParametroSql(cmd, GridLinhas.Rows(intReg).Cells(83).Value.ToString.Replace(",", ".")) + "," & _
                                ParametroSql(cmd, i_Export_CCI.ToString) + "," & _
                                ParametroSql(cmd, i_Export_CCII.ToString) + "," & _
                                ParametroSql(cmd, GridLinhas.Rows(intReg).Cells(86).Value.ToString.Replace(",", ".")) + "," & _
                                ParametroSql(cmd, GridLinhas.Rows(intReg).Cells(87).Value.ToString.Replace(",", ".")) + "," & _
                                ParametroSql(cmd, GridLinhas.Rows(intReg).Cells(88).Value.ToString.Replace(",", ".")) + "," & _
                                ParametroSql(cmd, GridLinhas.Rows(intReg).Cells(89).Value.ToString.Replace(",", ".")) + "," & _
                                ParametroSql(cmd, GridLinhas.Rows(intReg).Cells(90).Value.ToString.Replace(",", ".")) + "," & _
                                ParametroSql(cmd, GridLinhas.Rows(intReg).Cells(91).Value.ToString.Replace(",", ".")) + "," & _
                                ParametroSql(cmd, GridLinhas.Rows(intReg).Cells(92).Value.ToString.Replace(",", ".")) + "," & _
                                ParametroSql(cmd, GridLinhas.Rows(intReg).Cells(93).Value.ToString.Replace(",", ".")) + "," & _
                                ParametroSql(cmd, GridLinhas.Rows(intReg).Cells(94).Value.ToString.Replace(",", ".")) + "," & _
                                ParametroSql(cmd, GridLinhas.Rows(intReg).Cells(95).Value.ToString.Replace(",", ".")) + "," & _
                                ParametroSql(cmd, GridLinhas.Rows(intReg).Cells(96).Value.ToString.Replace(",", ".")) + "," & _
                                ParametroSql(cmd, i_IsPack.ToString) + "," & _
                                ParametroSql(cmd, GridLinhas.Rows(intReg).Cells(98).Value.ToString) + "," & _
                                ParametroSql(cmd, i_Actualizado.ToString) + "," & _
                                ParametroSql(cmd, GridLinhas.Rows(intReg).Cells(100).Value.ToString) + "," & _
                                ParametroSql(cmd, GridLinhas.Rows(intReg).Cells(101).Value.ToString) + "," & _
                                ParametroSql(cmd, GridLinhas.Rows(intReg).Cells(102).Value.ToString) + "," & _
                                ParametroSql(cmd, GridLinhas.Rows(intReg).Cells(103).Value.ToString) + "," & _
                                ParametroSql(cmd, GridLinhas.Rows(intReg).Cells(104).Value.ToString) + "," & _
                                ParametroSql(cmd, GridLinhas.Rows(intReg).Cells(105).Value.ToString) + "," & _
                                ParametroSql(cmd, GridLinhas.Rows(intReg).Cells(106).Value.ToString) + ") " & _
                                "SELECT SCOPE_IDENTITY()"

                ' Attaching the controller's connection and transaction makes every insert part of
                ' one unit. That unit is rolled back as a whole on failure or committed after the
                ' loop.
                cmd.Connection = ctlDoc.ModelContext.SqlConnection
                cmd.Transaction = ctlDoc.ModelContext.SqlTransaction
                ' The statement ends with SELECT SCOPE_IDENTITY(), so this one round trip returns
                ' the identity generated for the inserted row. That identity is the new row's
                ' Codigo_Auto, converted to a string here.
                Codigo = cmd.ExecuteScalar

                LinhasDivididas = LinhasDivididas & "," & Codigo

                ' The barcode update runs on its own connection and reports its own errors, so a
                ' failure there neither stops the loop nor rolls back the transaction. Vd1.Text is
                ' passed as the code for the type lookup, so every line duplicated in one call
                ' gets the type found for that same code.
                Actualiza_CodBarras_Linha(Codigo, Vd1.Text)

            Next

        Catch ex As Exception
            ' A failure in the read, in a cell conversion or in any insert discards every row
            ' already inserted in this call. Codes already appended to LinhasDivididas are not
            ' removed.
            ctlDoc.ModelContext.RollbackTransaction()
            BrirobexComponents.MessageBox.Show("Erro ao duplicar a linha do documento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Err_dup = True
            Return False
        End Try

        If Not Err_dup Then
            ' Reached only when the Try finished without an exception. The document type shown in
            ' lblTipoDoc picks a branch before the commit.
            Select Case lblTipoDoc.Text
                Case "1" 'Encomenda Cliente 

                Case "4" 'Orçamento

                Case "6" 'Nota Credito cliente

                Case "7" 'Guia Transportação

                Case "8" 'Factura

                Case "9" 'Facturação Directa

                Case "10" 'Fat Dev Cliente

                Case "13" 'Fatura Mod 4

                Case "18" 'Vendas Dinheiro

                Case "20" 'Factura Regime Simplificado

                Case "11" 'Devolução 

                Case "19" 'Devolução (Vendas Dinheiro)

                Case "14" 'Empréstimo

                Case "16" 'Nota Devolução Fornecedor

                Case "17" 'Embalamento

                Case "22" 'Avenca

                Case "24" 'Desmontagem de produtos

                Case "23" 'Encomenda de Produçao

                Case "3" 'Recepção Mercadoria 
                    'nada

                Case "5"

            End Select

            ' The commit happens once, after all rows, so the inserted lines become visible to
            ' other connections together.
            ctlDoc.ModelContext.CommitTransaction()

            If msgErro_dup.Trim.Length > 0 Then
                BrirobexComponents.MessageBox.Show(msgErro_dup, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If

            ' True is returned only on this path, after the commit has been issued.
            Return True

        End If

    End Function

    Private Sub Actualiza_CodBarras_Linha(ByVal CodL As String, ByVal CPrd As String)
        Dim cnn As SqlConnection = Nothing
        Dim SQLSave As String = String.Empty

        Dim sqlcon As String = My.Settings.BrirobexConnectionString
        Try
            cnn = New SqlConnection(sqlcon)

            Dim cmd As SqlCommand
            cmd = New SqlCommand
            Dim mrk As String = String.Empty
            Dim tpArt As String = String.Empty

            mrk = "*L-" + CodL + "*"
            tpArt = GetTpArtigo(CPrd)

            cmd.CommandType = CommandType.Text
            ' All three values go through ParametroSql on a new command, so the placeholders are
            ' @p0, @p1 and @p2 in that order.
            cmd.CommandText = "UPDATE DOCUMENTO_LN SET CBARRAS = " & ParametroSql(cmd, mrk) & ", " & _
                                "TpProd = " & ParametroSql(cmd, tpArt) & " " & _
                            "WHERE CODIGO_AUTO = " & ParametroSql(cmd, CodL)

            cmd.Connection = cnn

            ' The connection is opened just before execution and closed in Finally, whether the
            ' update succeeds or throws.
            cnn.Open()
            Dim intReg As Integer = cmd.ExecuteNonQuery()

        Catch ex As Exception
            BrirobexComponents.MessageBox.Show("Erro ao actualizar código de barras da linha!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            cnn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Makes the Requisição item the only checked one among these six menu items, so the group
    ''' behaves as a single choice.
    ''' </summary>
    Private Sub RequisiçãoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RequisiçãoToolStripMenuItem.Click
        CódigoClienteToolStripMenuItem1.Checked = False
        NomeClienteToolStripMenuItem1.Checked = False
        DataDeEmissaoToolStripMenuItem1.Checked = False
        CódigoDaFacturaToolStripMenuItem1.Checked = False
        RequisiçãoToolStripMenuItem.Checked = True
        FacturaFornecedorToolStripMenuItem.Checked = False
    End Sub

#End Region

#Region "Menu de Contexto"

#End Region

End Class
