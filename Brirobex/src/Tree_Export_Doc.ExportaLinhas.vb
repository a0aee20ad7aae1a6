Imports System.Data.SqlClient
Partial Public Class Tree_Export_Doc
    Inherits Form

#Region "Exportar Lines"
    ''' <summary>
    ''' Copies each document line whose ID appears in Linhas into the header whose internal ID is
    ''' _codDocAuto, sending one INSERT per line through _modelContext. In "EXPORTA" mode it calls
    ''' Actualiza_CodDestino before reading, keeps the export flags and document codes, and calls
    ''' Marcar_Linhas_Exportadas_Agrupadas after all inserts. Any other mode is handled as a copy:
    ''' most flags are written as 0 and the codes as NULL. linesCount is ByRef and grows by one per
    ''' row, across calls. Every failure path returns False, and this method itself undoes nothing
    ''' that was already written.
    ''' </summary>
    Private Function Exporta_Linhas(CodDocSelec As String, Linhas As String, ByRef linesCount As Integer) As Boolean

        Dim esReader As SqlDataReader
        ' The data adapter below reuses the context's own connection, so its SELECT can join the
        ' transaction that _modelContext holds.
        Dim esConn As SqlConnection = _modelContext.SqlConnection

        Dim sSQL As String = String.Empty

        Dim Confirm_Insert As Boolean = False

        Dim sValor As String = String.Empty
        Dim sValorCmd3 As String = String.Empty
        Dim CodDoc As String = String.Empty

        Dim CodDocDestino As String = String.Empty
        Dim CodDocSelecLN As String = String.Empty


        ' The new lines get this internal header ID in their Codigo column. In
        ' GetDocumentUnexportedLinesCount, lines join to a header through dln.codigo =
        ' dcb.codigo_auto, so this ID is what attaches the copies to the destination header.
        CodDocSelecLN = _codDocAuto
        ' The destination header's code is needed later by Actualiza_CodDestino and
        ' Marcar_Linhas_Exportadas_Agrupadas, which work with the code rather than the internal
        ' ID.
        CodDocDestino = GetDocumentoCbCodeFromId(CodDocSelecLN)
        ' When the code cannot be resolved, the method stops here, before any line is read or
        ' written.
        If IsNothing(CodDocDestino) Then
            Return False
        End If
        ' Only an exact "EXPORTA" selects export behaviour. Any other value falls through to the
        ' copy behaviour, as the two catch messages show.
        If _tpExportacao = "EXPORTA" Then

            ' This runs before the SELECT is built, so the lines read below already reflect
            ' whatever it changed. A False result stops the export before any insert.
            If Actualiza_CodDestino(CodDocDestino, Linhas) = False Then
                Return False
            End If
        End If

        sSQL = String.Empty

        ' The order of these columns is a contract: the loop reads cells by index, and the INSERT
        ' writes its values in this same order. A column added or moved here must be added or
        ' moved at the same position in the INSERT list and in the VALUES list.
        sSQL &= "SELECT" & vbNewLine
        sSQL &= "    Codigo_Auto" & vbNewLine
        sSQL &= "    ,Cod_Prod" & vbNewLine
        sSQL &= "    ,Quantidade" & vbNewLine
        sSQL &= "    ,Largura" & vbNewLine
        sSQL &= "    ,Altura" & vbNewLine
        sSQL &= "    ,CBarras" & vbNewLine
        sSQL &= "    ,Area" & vbNewLine
        sSQL &= "    ,Peso_Unit" & vbNewLine
        sSQL &= "    ,Peso_TL" & vbNewLine
        sSQL &= "    ,Notas" & vbNewLine
        sSQL &= "    ,TpProd" & vbNewLine
        sSQL &= "    ,CaixaDp" & vbNewLine
        sSQL &= "    ,Cod_Prod_Dp" & vbNewLine
        sSQL &= "    ,CaixaTrp" & vbNewLine
        sSQL &= "    ,Cod_Prod_Trp" & vbNewLine
        sSQL &= "    ,Descricao" & vbNewLine
        sSQL &= "    ,ArestaMM" & vbNewLine
        sSQL &= "    ,Area_Unit" & vbNewLine
        sSQL &= "    ,Preco_M2" & vbNewLine
        sSQL &= "    ,Preco_Unit" & vbNewLine
        sSQL &= "    ,Descontos" & vbNewLine
        sSQL &= "    ,Preco_Total" & vbNewLine
        sSQL &= "    ,Desconto_1" & vbNewLine
        sSQL &= "    ,Desconto_2" & vbNewLine
        sSQL &= "    ,Desconto_3" & vbNewLine
        sSQL &= "    ,NArestasLarg" & vbNewLine
        sSQL &= "    ,NArestasAlt" & vbNewLine
        sSQL &= "    ,Instalacao" & vbNewLine
        sSQL &= "    ,NPerfilAlt" & vbNewLine
        sSQL &= "    ,NPerfilLarg" & vbNewLine
        sSQL &= "    ,Forma" & vbNewLine
        sSQL &= "    ,Pronto" & vbNewLine
        sSQL &= "    ,Executing" & vbNewLine
        sSQL &= "    ,Optimizado" & vbNewLine
        sSQL &= "    ,Optimizado2" & vbNewLine
        sSQL &= "    ,Optimizado3" & vbNewLine
        sSQL &= "    ,Linha" & vbNewLine
        sSQL &= "    ,AreaOptz" & vbNewLine
        sSQL &= "    ,Export_GRM" & vbNewLine
        sSQL &= "    ,Export_GT" & vbNewLine
        sSQL &= "    ,Export_GTO" & vbNewLine
        sSQL &= "    ,Export_OP" & vbNewLine
        sSQL &= "    ,Export_OPNC" & vbNewLine
        sSQL &= "    ,Export_OPM" & vbNewLine
        sSQL &= "    ,Export_FT" & vbNewLine
        sSQL &= "    ,Export_ORC" & vbNewLine
        sSQL &= "    ,Export_OPMT" & vbNewLine
        sSQL &= "    ,Export_NTD" & vbNewLine
        sSQL &= "    ,Export_NTC" & vbNewLine
        sSQL &= "    ,Export_VND" & vbNewLine
        ' Each document-code column is trimmed, and an empty result becomes NULL, so the IsDBNull
        ' checks in the VALUES list treat a blank code as missing. For example, '  ' gives NULL
        ' and ' A1 ' gives 'A1'. A NULL stays NULL because LEN(NULL) matches no WHEN branch and
        ' trimming NULL gives NULL.
        sSQL &= "    ,CASE LEN(RTRIM(LTRIM(CodGRM))) WHEN 0 THEN NULL ELSE RTRIM(LTRIM(CodGRM)) END" & vbNewLine
        sSQL &= "    ,CASE LEN(RTRIM(LTRIM(CodGT))) WHEN 0 THEN NULL ELSE RTRIM(LTRIM(CodGT)) END" & vbNewLine
        sSQL &= "    ,CASE LEN(RTRIM(LTRIM(CodGTO))) WHEN 0 THEN NULL ELSE RTRIM(LTRIM(CodGTO)) END" & vbNewLine
        sSQL &= "    ,CASE LEN(RTRIM(LTRIM(CodOP))) WHEN 0 THEN NULL ELSE RTRIM(LTRIM(CodOP)) END" & vbNewLine
        sSQL &= "    ,CASE LEN(RTRIM(LTRIM(CodOPNC))) WHEN 0 THEN NULL ELSE RTRIM(LTRIM(CodOPNC)) END" & vbNewLine
        sSQL &= "    ,CASE LEN(RTRIM(LTRIM(CodOPM))) WHEN 0 THEN NULL ELSE RTRIM(LTRIM(CodOPM)) END" & vbNewLine
        sSQL &= "    ,CASE LEN(RTRIM(LTRIM(CodFT))) WHEN 0 THEN NULL ELSE RTRIM(LTRIM(CodFT)) END" & vbNewLine
        sSQL &= "    ,CASE LEN(RTRIM(LTRIM(CodORC))) WHEN 0 THEN NULL ELSE RTRIM(LTRIM(CodORC)) END" & vbNewLine
        sSQL &= "    ,CASE LEN(RTRIM(LTRIM(CodOPMT))) WHEN 0 THEN NULL ELSE RTRIM(LTRIM(CodOPMT)) END" & vbNewLine
        sSQL &= "    ,CASE LEN(RTRIM(LTRIM(CodNTD))) WHEN 0 THEN NULL ELSE RTRIM(LTRIM(CodNTD)) END" & vbNewLine
        sSQL &= "    ,CASE LEN(RTRIM(LTRIM(CodNTC))) WHEN 0 THEN NULL ELSE RTRIM(LTRIM(CodNTC)) END" & vbNewLine
        sSQL &= "    ,CASE LEN(RTRIM(LTRIM(CodVND))) WHEN 0 THEN NULL ELSE RTRIM(LTRIM(CodVND)) END" & vbNewLine
        ' Prioritario sits between the code columns at position 62, which is why the flag read
        ' from cell 62 is written between CodVND and CodDEV in the INSERT.
        sSQL &= "    ,Prioritario" & vbNewLine
        sSQL &= "    ,CASE LEN(RTRIM(LTRIM(CodDEV))) WHEN 0 THEN NULL ELSE RTRIM(LTRIM(CodDEV)) END" & vbNewLine
        sSQL &= "    ,CASE LEN(RTRIM(LTRIM(CodEMP))) WHEN 0 THEN NULL ELSE RTRIM(LTRIM(CodEMP)) END" & vbNewLine
        sSQL &= "    ,CASE LEN(RTRIM(LTRIM(CodENC))) WHEN 0 THEN NULL ELSE RTRIM(LTRIM(CodENC)) END" & vbNewLine
        sSQL &= "    ,Export_DEV" & vbNewLine
        sSQL &= "    ,Export_EMP" & vbNewLine
        sSQL &= "    ,Export_ENC" & vbNewLine
        sSQL &= "    ,QuantProduzir" & vbNewLine
        sSQL &= "    ,ArestaMM_2" & vbNewLine
        sSQL &= "    ,ArestaMM_3" & vbNewLine
        sSQL &= "    ,QuantProduzido" & vbNewLine
        sSQL &= "    ,UMedida" & vbNewLine
        sSQL &= "    ,Valor1" & vbNewLine
        sSQL &= "    ,Valor2" & vbNewLine
        sSQL &= "    ,Valor3" & vbNewLine
        sSQL &= "    ,PrecoBase" & vbNewLine
        sSQL &= "    ,ValorCXDP" & vbNewLine
        sSQL &= "    ,ValorCXTP" & vbNewLine
        sSQL &= "    ,PrecoManual" & vbNewLine
        sSQL &= "    ,Taxa_Iva" & vbNewLine
        sSQL &= "    ,Valor_Iva" & vbNewLine
        sSQL &= "    ,Referencia" & vbNewLine
        sSQL &= "    ,Agravamentos" & vbNewLine
        sSQL &= "    ,Decalado" & vbNewLine
        sSQL &= "    ,LargOpti_1" & vbNewLine
        sSQL &= "    ,LargOpti_2" & vbNewLine
        sSQL &= "    ,LargOpti_3" & vbNewLine
        sSQL &= "    ,AltOpti_1" & vbNewLine
        sSQL &= "    ,AltOpti_2" & vbNewLine
        sSQL &= "    ,AltOpti_3" & vbNewLine
        ' These four optimised values fall back to '0' when NULL, so their cells (92 to 95) always
        ' hold text when they are written back.
        sSQL &= "    ,ISNULL(Area_Unit_Optz,'0')" & vbNewLine
        sSQL &= "    ,ISNULL(Area_Total_Optz,'0')" & vbNewLine
        sSQL &= "    ,ISNULL(Peso_unit_Optz,'0')" & vbNewLine
        sSQL &= "    ,ISNULL(Peso_Total_Optz,'0')" & vbNewLine
        sSQL &= "    ,Export_NC" & vbNewLine
        sSQL &= "    ,CASE LEN(RTRIM(LTRIM(Cod_NC))) WHEN 0 THEN NULL ELSE RTRIM(LTRIM(Cod_NC)) END" & vbNewLine
        sSQL &= "    ,CodFornecedor" & vbNewLine
        sSQL &= "    ,Export_FT_FC" & vbNewLine
        sSQL &= "    ,CASE LEN(RTRIM(LTRIM(CodFT_FC))) WHEN 0 THEN NULL ELSE RTRIM(LTRIM(CodFT_FC)) END" & vbNewLine
        sSQL &= "    ,Export_GRM_FC" & vbNewLine
        sSQL &= "    ,CASE LEN(RTRIM(LTRIM(CodGRM_FC))) WHEN 0 THEN NULL ELSE RTRIM(LTRIM(CodGRM_FC)) END" & vbNewLine
        sSQL &= "    ,Export_GT_FC" & vbNewLine
        sSQL &= "    ,CASE LEN(RTRIM(LTRIM(CodGT_FC))) WHEN 0 THEN NULL ELSE RTRIM(LTRIM(CodGT_FC)) END" & vbNewLine
        sSQL &= "    ,Export_GTO_FC" & vbNewLine
        sSQL &= "    ,CASE LEN(RTRIM(LTRIM(CodGTO_FC))) WHEN 0 THEN NULL ELSE RTRIM(LTRIM(CodGTO_FC)) END" & vbNewLine
        sSQL &= "    ,Export_VND_FC" & vbNewLine
        sSQL &= "    ,CASE LEN(RTRIM(LTRIM(CodVND_FC))) WHEN 0 THEN NULL ELSE RTRIM(LTRIM(CodVND_FC)) END" & vbNewLine
        sSQL &= "    ,ChMdCalc" & vbNewLine
        sSQL &= "    ,MdCalc" & vbNewLine
        sSQL &= "    ,CprdDesc" & vbNewLine
        sSQL &= "    ,QtCprd" & vbNewLine
        ' The lot, safety quantity and exemption columns get default literals when NULL, so NULL
        ' in the source becomes a value in the copy rather than an empty string.
        sSQL &= "    ,ISNULL(Cod_Lote,'0')" & vbNewLine
        sSQL &= "    ,ISNULL(Quant_Seguranca,'0')" & vbNewLine
        sSQL &= "    ,ISNULL(RIsencao,' ')" & vbNewLine
        sSQL &= "    ,Requisicao" & vbNewLine
        sSQL &= "    ,Ref_Forn" & vbNewLine
        sSQL &= "    ,ISNULL(RIsencaoCode,'M17')" & vbNewLine
        sSQL &= "FROM Documento_Ln" & vbNewLine
        sSQL &= "WHERE" & vbNewLine
        ' Linhas is placed into the IN list as it stands, so it must be a comma-separated list of
        ' line IDs. An empty Linhas makes "IN ()", which SQL Server rejects; Fill then throws and
        ' the catch returns False.
        sSQL &= " Codigo_Auto IN (" & Linhas & ")" & vbNewLine
        ' Lines are grouped by their header and then by creation ID. This order sets the insert
        ' order and the linesCount numbers given to lines with no Linha value.
        sSQL &= "ORDER BY Codigo ASC, Codigo_Auto ASC"

        'Le as linhas do documento para exportar 
        Dim esReadCmd As SqlDataAdapter = New SqlDataAdapter(sSQL, esConn)

        ' The Try covers the read, the grid binding and every insert. Any exception from them,
        ' such as a failed cast or a null cell, ends in the catch and returns False.
        Dim dsDados As New DataSet
        ' A SqlCommand on a connection with a pending local transaction must have that transaction
        ' assigned, or ADO.NET throws. That is why the SELECT command is given
        ' _modelContext.SqlTransaction before Fill runs.
        Try

            'Initialize SELECT Transaction
            esReadCmd.SelectCommand.Transaction = _modelContext.SqlTransaction

            'Carrega os dados linhas do documento a exportar para o objecto dataset
            esReadCmd.Fill(dsDados, "DOCUMENTO_LN")

            'Insere em tabela de dados para visualizar em ecrã
            GridLinhas.DataSource = dsDados.Tables("DOCUMENTO_LN")

            'Actualiza no Datagrid o estado da linha a exportar, por estar marcada a exportar
            Dim a As Integer = 0
            ' These flags are declared once, outside the row loop. Every one of them is reassigned
            ' on each row, so no value carries over from one line to the next.
            Dim newExport_FT_FC As Integer = 0
            Dim newExport_GRM_FC As Integer = 0
            Dim newExport_GT_FC As Integer = 0
            Dim newExport_GTO_FC As Integer = 0
            Dim newExport_VND_FC As Integer = 0

            Dim newExport_FT As Integer = 0
            Dim newExport_GRM As Integer = 0
            Dim newExport_GT As Integer = 0
            Dim newExport_GTO As Integer = 0
            Dim newExport_VND As Integer = 0

            Dim newExport_NC As Integer = 0
            Dim newPrioritario As Integer = 0
            Dim newExport_OPM As Integer = 0
            Dim newExport_OP As Integer = 0
            Dim newExport_ORC As Integer = 0
            Dim newExport_OPMT As Integer = 0
            Dim newExport_OPNC As Integer = 0
            Dim newExport_NTD As Integer = 0
            Dim newExport_NTC As Integer = 0
            Dim newExport_EMP As Integer = 0
            Dim newExport_ENC As Integer = 0
            Dim newExport_DEV As Integer = 0
            Dim newExport_EMP_FC As Integer = 0
            Dim newExport_LTFornPrincipal As Integer = 0
            Dim newExport_LTAuxi1 As Integer = 0
            Dim newExport_LTAuxi2 As Integer = 0
            Dim newExport_LTAuxi3 As Integer = 0
            Dim newExport_LTAuxi4 As Integer = 0
            Dim newExport_LTAuxi5 As Integer = 0
            Dim newExport_LTAuxi6 As Integer = 0
            Dim newChMdCalc As Integer = 0

            ' Rows are read back through the grid that was just bound to the filled table. The
            ' cell indexes assume the grid's columns follow the SELECT order, so cell 0 is
            ' Codigo_Auto, cell 1 is Cod_Prod, and so on up to cell 118, RIsencaoCode.
            For a = 0 To (GridLinhas.RowCount - 1)

                'La o numero de linhas a exportar (BD)
                linesCount = linesCount + 1

                ' Only a value whose text is exactly "True", as a Boolean gives, becomes 1. False,
                ' DBNull (empty text) and any other text all become 0. Cell 31 is Pronto in the
                ' SELECT, and the result is written back at the same position, into Pronto.
                If GridLinhas.Rows(a).Cells(31).Value.ToString() = "True" Then
                    newExport_FT = 1
                Else
                    newExport_FT = 0
                End If
                If GridLinhas.Rows(a).Cells(32).Value.ToString() = "True" Then
                    newExport_GRM = 1
                Else
                    newExport_GRM = 0
                End If
                If GridLinhas.Rows(a).Cells(33).Value.ToString() = "True" Then
                    newExport_GT = 1
                Else
                    newExport_GT = 0
                End If
                If GridLinhas.Rows(a).Cells(34).Value.ToString() = "True" Then
                    newExport_GTO = 1
                Else
                    newExport_GTO = 0
                End If
                If GridLinhas.Rows(a).Cells(35).Value.ToString() = "True" Then
                    newExport_VND = 1
                Else
                    newExport_VND = 0
                End If
                ' Cells 38 to 49 are the twelve Export_ columns from Export_GRM to Export_VND.
                ' Each flag read here goes back into the column at the same position, or becomes 0
                ' outside "EXPORTA" mode.
                If GridLinhas.Rows(a).Cells(38).Value.ToString() = "True" Then
                    newExport_NC = 1
                Else
                    newExport_NC = 0
                End If
                If GridLinhas.Rows(a).Cells(39).Value.ToString() = "True" Then
                    newExport_OPM = 1
                Else
                    newExport_OPM = 0
                End If
                If GridLinhas.Rows(a).Cells(40).Value.ToString() = "True" Then
                    newExport_OP = 1
                Else
                    newExport_OP = 0
                End If
                If GridLinhas.Rows(a).Cells(41).Value.ToString() = "True" Then
                    newExport_ORC = 1
                Else
                    newExport_ORC = 0
                End If
                If GridLinhas.Rows(a).Cells(42).Value.ToString() = "True" Then
                    newExport_OPMT = 1
                Else
                    newExport_OPMT = 0
                End If
                If GridLinhas.Rows(a).Cells(43).Value.ToString() = "True" Then
                    newExport_OPNC = 1
                Else
                    newExport_OPNC = 0
                End If
                If GridLinhas.Rows(a).Cells(44).Value.ToString() = "True" Then
                    newExport_NTD = 1
                Else
                    newExport_NTD = 0
                End If
                If GridLinhas.Rows(a).Cells(45).Value.ToString() = "True" Then
                    newExport_NTC = 1
                Else
                    newExport_NTC = 0
                End If
                If GridLinhas.Rows(a).Cells(46).Value.ToString() = "True" Then
                    newExport_DEV = 1
                Else
                    newExport_DEV = 0
                End If
                If GridLinhas.Rows(a).Cells(47).Value.ToString() = "True" Then
                    newExport_EMP = 1
                Else
                    newExport_EMP = 0
                End If
                If GridLinhas.Rows(a).Cells(48).Value.ToString() = "True" Then
                    newExport_ENC = 1
                Else
                    newExport_ENC = 0
                End If
                If GridLinhas.Rows(a).Cells(49).Value.ToString() = "True" Then
                    newExport_EMP_FC = 1
                Else
                    newExport_EMP_FC = 0
                End If

                ' Cell 62 is Prioritario. Its flag is written in both modes, so a copy keeps the
                ' priority of the source line.
                If GridLinhas.Rows(a).Cells(62).Value.ToString() = "True" Then
                    newPrioritario = 1
                Else
                    newPrioritario = 0
                End If
                ' Cells 66 to 68 are Export_DEV, Export_EMP and Export_ENC, written back as the
                ' three flags that follow the CodENC value.
                If GridLinhas.Rows(a).Cells(66).Value.ToString() = "True" Then
                    newExport_GRM_FC = 1
                Else
                    newExport_GRM_FC = 0
                End If
                If GridLinhas.Rows(a).Cells(67).Value.ToString() = "True" Then
                    newExport_GT_FC = 1
                Else
                    newExport_GT_FC = 0
                End If
                If GridLinhas.Rows(a).Cells(68).Value.ToString() = "True" Then
                    newExport_GTO_FC = 1
                Else
                    newExport_GTO_FC = 0
                End If
                ' Cells 80, 84 and 85 are PrecoManual, Agravamentos and Decalado. Their flags are
                ' written without a mode check, so copies keep them too.
                If GridLinhas.Rows(a).Cells(80).Value.ToString() = "True" Then
                    newExport_VND_FC = 1
                Else
                    newExport_VND_FC = 0
                End If

                If GridLinhas.Rows(a).Cells(84).Value.ToString() = "True" Then
                    newExport_FT_FC = 1
                Else
                    newExport_FT_FC = 0
                End If

                If GridLinhas.Rows(a).Cells(85).Value.ToString() = "True" Then
                    newExport_LTFornPrincipal = 1
                Else
                    newExport_LTFornPrincipal = 0
                End If
                ' Cells 96, 99, 101, 103, 105 and 107 are Export_NC and the five _FC export flags.
                ' Each one is paired in the INSERT with the code column that follows it in the
                ' SELECT.
                If GridLinhas.Rows(a).Cells(96).Value.ToString() = "True" Then
                    newExport_LTAuxi1 = 1
                Else
                    newExport_LTAuxi1 = 0
                End If

                If GridLinhas.Rows(a).Cells(99).Value.ToString() = "True" Then
                    newExport_LTAuxi2 = 1
                Else
                    newExport_LTAuxi2 = 0
                End If

                If GridLinhas.Rows(a).Cells(101).Value.ToString() = "True" Then
                    newExport_LTAuxi3 = 1
                Else
                    newExport_LTAuxi3 = 0
                End If
                If GridLinhas.Rows(a).Cells(103).Value.ToString() = "True" Then
                    newExport_LTAuxi4 = 1
                Else
                    newExport_LTAuxi4 = 0
                End If
                If GridLinhas.Rows(a).Cells(105).Value.ToString() = "True" Then
                    newExport_LTAuxi5 = 1
                Else
                    newExport_LTAuxi5 = 0
                End If
                If GridLinhas.Rows(a).Cells(107).Value.ToString() = "True" Then
                    newExport_LTAuxi6 = 1
                Else
                    newExport_LTAuxi6 = 0
                End If
                ' Cell 109 is ChMdCalc. Like Prioritario, it is copied in both modes.
                If GridLinhas.Rows(a).Cells(109).Value.ToString() = "True" Then
                    newChMdCalc = 1
                Else
                    newChMdCalc = 0
                End If


                'Inicializa variaveis SQL
                Dim esParameters As Dictionary(Of SqlParameter, Object) = Nothing
                ' ExecuteScalar sets this to False when the batch fails. The result object alone
                ' cannot tell a failure apart from an empty result.
                Dim esSuccess As Boolean = False
                Dim esScalar As Object = Nothing

                sSQL = String.Empty

                ' The column list matches the SELECT position for position, except that Codigo
                ' takes the place of Codigo_Auto. Codigo_Auto is left out so the database assigns
                ' the new line's ID.
                sSQL &= "INSERT INTO Documento_Ln" & vbNewLine
                sSQL &= "    (" & vbNewLine
                sSQL &= "        Codigo" & vbNewLine
                sSQL &= "        ,Cod_Prod" & vbNewLine
                sSQL &= "        ,Quantidade" & vbNewLine
                sSQL &= "        ,Largura" & vbNewLine
                sSQL &= "        ,Altura" & vbNewLine
                sSQL &= "        ,CBarras" & vbNewLine
                sSQL &= "        ,Area" & vbNewLine
                sSQL &= "        ,Peso_Unit" & vbNewLine
                sSQL &= "        ,Peso_TL" & vbNewLine
                sSQL &= "        ,Notas" & vbNewLine
                sSQL &= "        ,TpProd" & vbNewLine
                sSQL &= "        ,CaixaDp" & vbNewLine
                sSQL &= "        ,Cod_Prod_Dp" & vbNewLine
                sSQL &= "        ,CaixaTrp" & vbNewLine
                sSQL &= "        ,Cod_Prod_Trp" & vbNewLine
                sSQL &= "        ,Descricao" & vbNewLine
                sSQL &= "        ,ArestaMM" & vbNewLine
                sSQL &= "        ,Area_Unit" & vbNewLine
                sSQL &= "        ,Preco_M2" & vbNewLine
                sSQL &= "        ,Preco_Unit" & vbNewLine
                sSQL &= "        ,Descontos" & vbNewLine
                sSQL &= "        ,Preco_Total" & vbNewLine
                sSQL &= "        ,Desconto_1" & vbNewLine
                sSQL &= "        ,Desconto_2" & vbNewLine
                sSQL &= "        ,Desconto_3" & vbNewLine
                sSQL &= "        ,NArestasLarg" & vbNewLine
                sSQL &= "        ,NArestasAlt" & vbNewLine
                sSQL &= "        ,Instalacao" & vbNewLine
                sSQL &= "        ,NPerfilAlt" & vbNewLine
                sSQL &= "        ,NPerfilLarg" & vbNewLine
                sSQL &= "        ,Forma" & vbNewLine
                sSQL &= "        ,Pronto" & vbNewLine
                sSQL &= "        ,Executing" & vbNewLine
                sSQL &= "        ,Optimizado" & vbNewLine
                sSQL &= "        ,Optimizado2" & vbNewLine
                sSQL &= "        ,Optimizado3" & vbNewLine
                sSQL &= "        ,Linha" & vbNewLine
                sSQL &= "        ,AreaOptz" & vbNewLine
                sSQL &= "        ,Export_GRM" & vbNewLine
                sSQL &= "        ,Export_GT" & vbNewLine
                sSQL &= "        ,Export_GTO" & vbNewLine
                sSQL &= "        ,Export_OP" & vbNewLine
                sSQL &= "        ,Export_OPNC" & vbNewLine
                sSQL &= "        ,Export_OPM" & vbNewLine
                sSQL &= "        ,Export_FT" & vbNewLine
                sSQL &= "        ,Export_ORC" & vbNewLine
                sSQL &= "        ,Export_OPMT" & vbNewLine
                sSQL &= "        ,Export_NTD" & vbNewLine
                sSQL &= "        ,Export_NTC" & vbNewLine
                sSQL &= "        ,Export_VND" & vbNewLine
                sSQL &= "        ,CodGRM" & vbNewLine
                sSQL &= "        ,CodGT" & vbNewLine
                sSQL &= "        ,CodGTO" & vbNewLine
                sSQL &= "        ,CodOP" & vbNewLine
                sSQL &= "        ,CodOPNC" & vbNewLine
                sSQL &= "        ,CodOPM" & vbNewLine
                sSQL &= "        ,CodFT" & vbNewLine
                sSQL &= "        ,CodORC" & vbNewLine
                sSQL &= "        ,CodOPMT" & vbNewLine
                sSQL &= "        ,CodNTD" & vbNewLine
                sSQL &= "        ,CodNTC" & vbNewLine
                sSQL &= "        ,CodVND" & vbNewLine
                sSQL &= "        ,Prioritario" & vbNewLine
                sSQL &= "        ,CodDEV" & vbNewLine
                sSQL &= "        ,CodEMP" & vbNewLine
                sSQL &= "        ,CodENC" & vbNewLine
                sSQL &= "        ,Export_DEV" & vbNewLine
                sSQL &= "        ,Export_EMP" & vbNewLine
                sSQL &= "        ,Export_ENC" & vbNewLine
                sSQL &= "        ,QuantProduzir" & vbNewLine
                sSQL &= "        ,ArestaMM_2" & vbNewLine
                sSQL &= "        ,ArestaMM_3" & vbNewLine
                sSQL &= "        ,QuantProduzido" & vbNewLine
                sSQL &= "        ,UMedida" & vbNewLine
                sSQL &= "        ,Valor1" & vbNewLine
                sSQL &= "        ,Valor2" & vbNewLine
                sSQL &= "        ,Valor3" & vbNewLine
                sSQL &= "        ,PrecoBase" & vbNewLine
                sSQL &= "        ,ValorCXDP" & vbNewLine
                sSQL &= "        ,ValorCXTP" & vbNewLine
                sSQL &= "        ,PrecoManual" & vbNewLine
                sSQL &= "        ,Taxa_Iva" & vbNewLine
                sSQL &= "        ,Valor_Iva" & vbNewLine
                sSQL &= "        ,Referencia" & vbNewLine
                sSQL &= "        ,Agravamentos" & vbNewLine
                sSQL &= "        ,Decalado" & vbNewLine
                sSQL &= "        ,LargOpti_1" & vbNewLine
                sSQL &= "        ,LargOpti_2" & vbNewLine
                sSQL &= "        ,LargOpti_3" & vbNewLine
                sSQL &= "        ,AltOpti_1" & vbNewLine
                sSQL &= "        ,AltOpti_2" & vbNewLine
                sSQL &= "        ,AltOpti_3" & vbNewLine
                sSQL &= "        ,Area_Unit_Optz" & vbNewLine
                sSQL &= "        ,Area_Total_Optz" & vbNewLine
                sSQL &= "        ,Peso_unit_Optz" & vbNewLine
                sSQL &= "        ,Peso_Total_Optz" & vbNewLine
                sSQL &= "        ,Export_NC" & vbNewLine
                sSQL &= "        ,Cod_NC" & vbNewLine
                sSQL &= "        ,CodFornecedor" & vbNewLine
                sSQL &= "        ,Export_FT_FC" & vbNewLine
                sSQL &= "        ,CodFT_FC" & vbNewLine
                sSQL &= "        ,Export_GRM_FC" & vbNewLine
                sSQL &= "        ,CodGRM_FC" & vbNewLine
                sSQL &= "        ,Export_GT_FC" & vbNewLine
                sSQL &= "        ,CodGT_FC" & vbNewLine
                sSQL &= "        ,Export_GTO_FC" & vbNewLine
                sSQL &= "        ,CodGTO_FC" & vbNewLine
                sSQL &= "        ,Export_VND_FC" & vbNewLine
                sSQL &= "        ,CodVND_FC" & vbNewLine
                sSQL &= "        ,ChMdCalc" & vbNewLine
                sSQL &= "        ,MdCalc" & vbNewLine
                sSQL &= "        ,CprdDesc" & vbNewLine
                sSQL &= "        ,QtCprd" & vbNewLine
                sSQL &= "        ,Cod_Lote" & vbNewLine
                sSQL &= "        ,Quant_Seguranca" & vbNewLine
                sSQL &= "        ,RIsencao" & vbNewLine
                sSQL &= "        ,Requisicao" & vbNewLine
                sSQL &= "        ,Ref_Forn" & vbNewLine
                sSQL &= "        ,RIsencaoCode" & vbNewLine
                sSQL &= "    )" & vbNewLine
                sSQL &= "VALUES" & vbNewLine
                sSQL &= "    (" & vbNewLine
                ' The destination header ID goes into Codigo, which moves the copied line under
                ' the destination document.
                sSQL &= "'" & EscapeSqlText(CodDocSelecLN) & "'" & vbNewLine
                ' Every text value has its single quotes doubled, so a value such as 12'A stays
                ' inside its SQL literal.
                sSQL &= ",'" & EscapeSqlText(GridLinhas.Rows(a).Cells(1).Value.ToString()) & "'" & vbNewLine
                ' Numbers are turned into text with the current culture, which may use a comma as
                ' decimal separator. Replacing it with a point gives a literal SQL Server can
                ' convert: 12,5 becomes '12.5'.
                sSQL &= ",'" & EscapeSqlText(GridLinhas.Rows(a).Cells(2).Value.ToString().Replace(",", ".")) & "'" & vbNewLine
                sSQL &= ",'" & EscapeSqlText(GridLinhas.Rows(a).Cells(3).Value.ToString) & "'" & vbNewLine
                sSQL &= ",'" & EscapeSqlText(GridLinhas.Rows(a).Cells(4).Value.ToString) & "'" & vbNewLine
                sSQL &= ",'" & EscapeSqlText(GridLinhas.Rows(a).Cells(5).Value.ToString) & "'" & vbNewLine
                sSQL &= ",'" & EscapeSqlText(GridLinhas.Rows(a).Cells(6).Value.ToString().Replace(",", ".")) & "'" & vbNewLine
                sSQL &= ",'" & EscapeSqlText(GridLinhas.Rows(a).Cells(7).Value.ToString().Replace(",", ".")) & "'" & vbNewLine
                sSQL &= ",'" & EscapeSqlText(GridLinhas.Rows(a).Cells(8).Value.ToString().Replace(",", ".")) & "'" & vbNewLine
                ' Notes and description (cells 9 and 15) have their apostrophes removed instead of
                ' doubled. The stored text changes, so "it's" is saved as "its".
                sSQL &= ",'" & GridLinhas.Rows(a).Cells(9).Value.ToString.Replace("'", "") & "'" & vbNewLine
                sSQL &= ",'" & EscapeSqlText(GridLinhas.Rows(a).Cells(10).Value.ToString) & "'" & vbNewLine
                sSQL &= ",'" & EscapeSqlText(GridLinhas.Rows(a).Cells(11).Value.ToString) & "'" & vbNewLine
                sSQL &= ",'" & EscapeSqlText(GridLinhas.Rows(a).Cells(12).Value.ToString) & "'" & vbNewLine
                sSQL &= ",'" & EscapeSqlText(GridLinhas.Rows(a).Cells(13).Value.ToString) & "'" & vbNewLine
                sSQL &= ",'" & EscapeSqlText(GridLinhas.Rows(a).Cells(14).Value.ToString) & "'" & vbNewLine
                sSQL &= ",'" & GridLinhas.Rows(a).Cells(15).Value.ToString.Replace("'", "") & "'" & vbNewLine
                sSQL &= ",'" & EscapeSqlText(GridLinhas.Rows(a).Cells(16).Value.ToString) & "'" & vbNewLine
                sSQL &= ",'" & EscapeSqlText(GridLinhas.Rows(a).Cells(17).Value.ToString.Replace(",", ".")) & "'" & vbNewLine
                sSQL &= ",'" & EscapeSqlText(GridLinhas.Rows(a).Cells(18).Value.ToString.Replace(",", ".")) & "'" & vbNewLine
                sSQL &= ",'" & EscapeSqlText(GridLinhas.Rows(a).Cells(19).Value.ToString.Replace(",", ".")) & "'" & vbNewLine
                sSQL &= ",'" & EscapeSqlText(GridLinhas.Rows(a).Cells(20).Value.ToString.Replace(",", ".")) & "'" & vbNewLine
                sSQL &= ",'" & EscapeSqlText(GridLinhas.Rows(a).Cells(21).Value.ToString.Replace(",", ".")) & "'" & vbNewLine
                sSQL &= ",'" & EscapeSqlText(GridLinhas.Rows(a).Cells(22).Value.ToString.Replace(",", ".")) & "'" & vbNewLine
                sSQL &= ",'" & EscapeSqlText(GridLinhas.Rows(a).Cells(23).Value.ToString.Replace(",", ".")) & "'" & vbNewLine
                sSQL &= ",'" & EscapeSqlText(GridLinhas.Rows(a).Cells(24).Value.ToString.Replace(",", ".")) & "'" & vbNewLine
                sSQL &= ",'" & EscapeSqlText(GridLinhas.Rows(a).Cells(25).Value.ToString) & "'" & vbNewLine
                sSQL &= ",'" & EscapeSqlText(GridLinhas.Rows(a).Cells(26).Value.ToString) & "'" & vbNewLine
                sSQL &= ",'" & EscapeSqlText(GridLinhas.Rows(a).Cells(27).Value.ToString) & "'" & vbNewLine
                sSQL &= ",'" & EscapeSqlText(GridLinhas.Rows(a).Cells(28).Value.ToString) & "'" & vbNewLine
                sSQL &= ",'" & EscapeSqlText(GridLinhas.Rows(a).Cells(29).Value.ToString) & "'" & vbNewLine
                sSQL &= ",'" & EscapeSqlText(GridLinhas.Rows(a).Cells(30).Value.ToString) & "'" & vbNewLine
                ' In copy mode these flag positions are always written as '0', whatever the source
                ' row holds. In "EXPORTA" mode the flag read from the cell at the same position is
                ' kept.
                sSQL &= ",'" & If(_tpExportacao = "EXPORTA", newExport_FT.ToString, "0") & "'" & vbNewLine
                sSQL &= ",'" & If(_tpExportacao = "EXPORTA", newExport_GRM.ToString, "0") & "'" & vbNewLine
                sSQL &= ",'" & If(_tpExportacao = "EXPORTA", newExport_GT.ToString, "0") & "'" & vbNewLine
                sSQL &= ",'" & If(_tpExportacao = "EXPORTA", newExport_GTO.ToString, "0") & "'" & vbNewLine
                sSQL &= ",'" & If(_tpExportacao = "EXPORTA", newExport_VND.ToString, "0") & "'" & vbNewLine
                ' When the source line has no Linha, the running linesCount is used. For example,
                ' with linesCount entering at 0, a third row with a NULL Linha is written with
                ' '3'.
                sSQL &= ",'" & If(IsDBNull(GridLinhas.Rows(a).Cells(36).Value), linesCount.ToString, EscapeSqlText(GridLinhas.Rows(a).Cells(36).Value.ToString)) & "'"
                sSQL &= ",'" & EscapeSqlText(GridLinhas.Rows(a).Cells(37).Value.ToString.Replace(",", ".")) & "'" & vbNewLine
                ' The twelve Export_ flags keep their values only in "EXPORTA" mode. A copy starts
                ' with all of them at 0.
                sSQL &= ",'" & If(_tpExportacao = "EXPORTA", newExport_NC.ToString, "0") & "'" & vbNewLine
                sSQL &= ",'" & If(_tpExportacao = "EXPORTA", newExport_OPM.ToString, "0") & "'" & vbNewLine
                sSQL &= ",'" & If(_tpExportacao = "EXPORTA", newExport_OP.ToString, "0") & "'" & vbNewLine
                sSQL &= ",'" & If(_tpExportacao = "EXPORTA", newExport_ORC.ToString, "0") & "'" & vbNewLine
                sSQL &= ",'" & If(_tpExportacao = "EXPORTA", newExport_OPMT.ToString, "0") & "'" & vbNewLine
                sSQL &= ",'" & If(_tpExportacao = "EXPORTA", newExport_OPNC.ToString, "0") & "'" & vbNewLine
                sSQL &= ",'" & If(_tpExportacao = "EXPORTA", newExport_NTD.ToString, "0") & "'" & vbNewLine
                sSQL &= ",'" & If(_tpExportacao = "EXPORTA", newExport_NTC.ToString, "0") & "'" & vbNewLine
                sSQL &= ",'" & If(_tpExportacao = "EXPORTA", newExport_DEV.ToString, "0") & "'" & vbNewLine
                sSQL &= ",'" & If(_tpExportacao = "EXPORTA", newExport_EMP.ToString, "0") & "'" & vbNewLine
                sSQL &= ",'" & If(_tpExportacao = "EXPORTA", newExport_ENC.ToString, "0") & "'" & vbNewLine
                sSQL &= ",'" & If(_tpExportacao = "EXPORTA", newExport_EMP_FC.ToString, "0") & "'" & vbNewLine
                ' Each document-code column follows the same rule. In "EXPORTA" mode, when the
                ' origin type matches the column, the column gets CodDocSelec. When the
                ' destination type matches, or the cell is NULL, it gets NULL. Otherwise the line
                ' keeps its code. In copy mode the column is always NULL. For example, with origin
                ' 7 and destination 3, CodGRM gets CodDocSelec and CodOP (position 53) gets NULL.
                sSQL &= "," & If(_tpExportacao = "EXPORTA", (If(_tpDocOrigem = 7, "'" & EscapeSqlText(CodDocSelec) & "'", If(_tpDocDestino = 7 Or IsDBNull(GridLinhas.Rows(a).Cells(50).Value), "NULL", "'" & EscapeSqlText(GridLinhas.Rows(a).Cells(50).Value.ToString) & "'"))), "NULL")
                sSQL &= "," & If(_tpExportacao = "EXPORTA", (If(_tpDocOrigem = 8, "'" & EscapeSqlText(CodDocSelec) & "'", If(_tpDocDestino = 8 Or IsDBNull(GridLinhas.Rows(a).Cells(51).Value), "NULL", "'" & EscapeSqlText(GridLinhas.Rows(a).Cells(51).Value.ToString) & "'"))), "NULL")
                sSQL &= "," & If(_tpExportacao = "EXPORTA", (If(_tpDocOrigem = 9, "'" & EscapeSqlText(CodDocSelec) & "'", If(_tpDocDestino = 9 Or IsDBNull(GridLinhas.Rows(a).Cells(52).Value), "NULL", "'" & EscapeSqlText(GridLinhas.Rows(a).Cells(52).Value.ToString) & "'"))), "NULL")
                sSQL &= "," & If(_tpExportacao = "EXPORTA", (If(_tpDocOrigem = 3, "'" & EscapeSqlText(CodDocSelec) & "'", If(_tpDocDestino = 3 Or IsDBNull(GridLinhas.Rows(a).Cells(53).Value), "NULL", "'" & EscapeSqlText(GridLinhas.Rows(a).Cells(53).Value.ToString) & "'"))), "NULL")
                sSQL &= "," & If(_tpExportacao = "EXPORTA", (If(_tpDocOrigem = 5, "'" & EscapeSqlText(CodDocSelec) & "'", If(_tpDocDestino = 5 Or IsDBNull(GridLinhas.Rows(a).Cells(54).Value), "NULL", "'" & EscapeSqlText(GridLinhas.Rows(a).Cells(54).Value.ToString) & "'"))), "NULL")
                sSQL &= "," & If(_tpExportacao = "EXPORTA", (If(_tpDocOrigem = 4, "'" & EscapeSqlText(CodDocSelec) & "'", If(_tpDocDestino = 4 Or IsDBNull(GridLinhas.Rows(a).Cells(55).Value), "NULL", "'" & EscapeSqlText(GridLinhas.Rows(a).Cells(55).Value.ToString) & "'"))), "NULL")
                ' Two origin type values (1 and 14) map to CodFT, and the same pair on the
                ' destination side clears it. The NTD, NTC, VND and DEV columns below work the
                ' same way with their own pairs.
                sSQL &= "," & If(_tpExportacao = "EXPORTA", (If(_tpDocOrigem = 1 Or _tpDocOrigem = 14, "'" & EscapeSqlText(CodDocSelec) & "'", If(_tpDocDestino = 1 Or _tpDocDestino = 14 Or IsDBNull(GridLinhas.Rows(a).Cells(56).Value), "NULL", "'" & EscapeSqlText(GridLinhas.Rows(a).Cells(56).Value.ToString) & "'"))), "NULL")
                sSQL &= "," & If(_tpExportacao = "EXPORTA", (If(_tpDocOrigem = 12, "'" & EscapeSqlText(CodDocSelec) & "'", If(_tpDocDestino = 12 Or IsDBNull(GridLinhas.Rows(a).Cells(57).Value), "NULL", "'" & EscapeSqlText(GridLinhas.Rows(a).Cells(57).Value.ToString) & "'"))), "NULL")
                sSQL &= "," & If(_tpExportacao = "EXPORTA", (If(_tpDocOrigem = 6, "'" & EscapeSqlText(CodDocSelec) & "'", If(_tpDocDestino = 6 Or IsDBNull(GridLinhas.Rows(a).Cells(58).Value), "NULL", "'" & EscapeSqlText(GridLinhas.Rows(a).Cells(58).Value.ToString) & "'"))), "NULL")
                sSQL &= "," & If(_tpExportacao = "EXPORTA", (If(_tpDocOrigem = 10 Or _tpDocOrigem = 17, "'" & EscapeSqlText(CodDocSelec) & "'", If(_tpDocDestino = 10 Or _tpDocDestino = 17 Or IsDBNull(GridLinhas.Rows(a).Cells(59).Value), "NULL", "'" & EscapeSqlText(GridLinhas.Rows(a).Cells(59).Value.ToString) & "'"))), "NULL")
                sSQL &= "," & If(_tpExportacao = "EXPORTA", (If(_tpDocOrigem = 11 Or _tpDocOrigem = 18, "'" & EscapeSqlText(CodDocSelec) & "'", If(_tpDocDestino = 11 Or _tpDocDestino = 18 Or IsDBNull(GridLinhas.Rows(a).Cells(60).Value), "NULL", "'" & EscapeSqlText(GridLinhas.Rows(a).Cells(60).Value.ToString) & "'"))), "NULL")
                sSQL &= "," & If(_tpExportacao = "EXPORTA", (If(_tpDocOrigem = 13 Or _tpDocOrigem = 24, "'" & EscapeSqlText(CodDocSelec) & "'", If(_tpDocDestino = 13 Or _tpDocDestino = 24 Or IsDBNull(GridLinhas.Rows(a).Cells(61).Value), "NULL", "'" & EscapeSqlText(GridLinhas.Rows(a).Cells(61).Value.ToString) & "'"))), "NULL")
                ' Prioritario is written from its flag with no mode check.
                sSQL &= ",'" & newPrioritario.ToString & "'" & vbNewLine
                ' CodDEV, CodEMP and CodENC follow the same origin and destination rule, for types
                ' 19 or 20, 21 and 23.
                sSQL &= "," & If(_tpExportacao = "EXPORTA", (If(_tpDocOrigem = 19 Or _tpDocOrigem = 20, "'" & EscapeSqlText(CodDocSelec) & "'", If(_tpDocDestino = 19 Or _tpDocDestino = 20 Or IsDBNull(GridLinhas.Rows(a).Cells(63).Value), "NULL", "'" & EscapeSqlText(GridLinhas.Rows(a).Cells(63).Value.ToString) & "'"))), "NULL")
                sSQL &= "," & If(_tpExportacao = "EXPORTA", (If(_tpDocOrigem = 21, "'" & EscapeSqlText(CodDocSelec) & "'", If(_tpDocDestino = 21 Or IsDBNull(GridLinhas.Rows(a).Cells(64).Value), "NULL", "'" & EscapeSqlText(GridLinhas.Rows(a).Cells(64).Value.ToString) & "'"))), "NULL")
                sSQL &= "," & If(_tpExportacao = "EXPORTA", (If(_tpDocOrigem = 23, "'" & EscapeSqlText(CodDocSelec) & "'", If(_tpDocDestino = 23 Or IsDBNull(GridLinhas.Rows(a).Cells(65).Value), "NULL", "'" & EscapeSqlText(GridLinhas.Rows(a).Cells(65).Value.ToString) & "'"))), "NULL")
                sSQL &= ",'" & If(_tpExportacao = "EXPORTA", newExport_GRM_FC.ToString, "0") & "'" & vbNewLine
                sSQL &= ",'" & If(_tpExportacao = "EXPORTA", newExport_GT_FC.ToString, "0") & "'" & vbNewLine
                sSQL &= ",'" & If(_tpExportacao = "EXPORTA", newExport_GTO_FC.ToString, "0") & "'" & vbNewLine
                ' QuantProduzir is copied in "EXPORTA" mode. In copy mode it is rebuilt from
                ' Quantidade, rounded down: 2.75 gives '2', and a value that is not numeric gives
                ' '0'.
                sSQL &= ",'" & If(_tpExportacao = "EXPORTA", EscapeSqlText(GridLinhas.Rows(a).Cells(69).Value.ToString.Replace(",", ".")), If(Not IsNumeric(GridLinhas.Rows(a).Cells(2).Value), "0", Math.Floor(GridLinhas.Rows(a).Cells(2).Value).ToString.Replace(",", "."))) & "'" & vbNewLine
                sSQL &= ",'" & EscapeSqlText(GridLinhas.Rows(a).Cells(70).Value.ToString) & "'" & vbNewLine
                sSQL &= ",'" & EscapeSqlText(GridLinhas.Rows(a).Cells(71).Value.ToString) & "'" & vbNewLine
                ' QuantProduzido is kept on export and reset to '0' in a copy.
                sSQL &= ",'" & If(_tpExportacao = "EXPORTA", EscapeSqlText(GridLinhas.Rows(a).Cells(72).Value.ToString.Replace(",", ".")), "0") & "'" & vbNewLine
                sSQL &= ",'" & EscapeSqlText(GridLinhas.Rows(a).Cells(73).Value.ToString) & "'" & vbNewLine
                sSQL &= ",'" & EscapeSqlText(GridLinhas.Rows(a).Cells(74).Value.ToString.Replace(",", ".")) & "'" & vbNewLine
                sSQL &= ",'" & EscapeSqlText(GridLinhas.Rows(a).Cells(75).Value.ToString.Replace(",", ".")) & "'" & vbNewLine
                sSQL &= ",'" & EscapeSqlText(GridLinhas.Rows(a).Cells(76).Value.ToString.Replace(",", ".")) & "'" & vbNewLine
                sSQL &= ",'" & EscapeSqlText(GridLinhas.Rows(a).Cells(77).Value.ToString.Replace(",", ".")) & "'" & vbNewLine
                sSQL &= ",'" & EscapeSqlText(GridLinhas.Rows(a).Cells(78).Value.ToString.Replace(",", ".")) & "'" & vbNewLine
                sSQL &= ",'" & EscapeSqlText(GridLinhas.Rows(a).Cells(79).Value.ToString.Replace(",", ".")) & "'" & vbNewLine
                ' This position is PrecoManual (cell 80). It gets the flag with no mode check.
                sSQL &= ",'" & newExport_VND_FC.ToString & "'" & vbNewLine
                sSQL &= ",'" & EscapeSqlText(GridLinhas.Rows(a).Cells(81).Value.ToString.Replace(",", ".")) & "'" & vbNewLine
                sSQL &= ",'" & EscapeSqlText(GridLinhas.Rows(a).Cells(82).Value.ToString.Replace(",", ".")) & "'" & vbNewLine
                sSQL &= ",'" & EscapeSqlText(GridLinhas.Rows(a).Cells(83).Value.ToString) & "'" & vbNewLine
                ' Agravamentos and Decalado (cells 84 and 85) also take their flags in both modes.
                sSQL &= ",'" & newExport_FT_FC.ToString & "'" & vbNewLine
                sSQL &= ",'" & newExport_LTFornPrincipal.ToString & "'" & vbNewLine
                sSQL &= ",'" & EscapeSqlText(GridLinhas.Rows(a).Cells(86).Value.ToString) & "'" & vbNewLine
                sSQL &= ",'" & EscapeSqlText(GridLinhas.Rows(a).Cells(87).Value.ToString) & "'" & vbNewLine
                sSQL &= ",'" & EscapeSqlText(GridLinhas.Rows(a).Cells(88).Value.ToString) & "'" & vbNewLine
                sSQL &= ",'" & EscapeSqlText(GridLinhas.Rows(a).Cells(89).Value.ToString) & "'" & vbNewLine
                sSQL &= ",'" & EscapeSqlText(GridLinhas.Rows(a).Cells(90).Value.ToString) & "'" & vbNewLine
                sSQL &= ",'" & EscapeSqlText(GridLinhas.Rows(a).Cells(91).Value.ToString) & "'" & vbNewLine
                sSQL &= ",'" & EscapeSqlText(GridLinhas.Rows(a).Cells(92).Value.ToString.Replace(",", ".")) & "'" & vbNewLine
                sSQL &= ",'" & EscapeSqlText(GridLinhas.Rows(a).Cells(93).Value.ToString.Replace(",", ".")) & "'" & vbNewLine
                sSQL &= ",'" & EscapeSqlText(GridLinhas.Rows(a).Cells(94).Value.ToString.Replace(",", ".")) & "'" & vbNewLine
                sSQL &= ",'" & EscapeSqlText(GridLinhas.Rows(a).Cells(95).Value.ToString.Replace(",", ".")) & "'" & vbNewLine
                ' Export_NC (cell 96) is kept on export and reset to 0 in a copy.
                sSQL &= ",'" & If(_tpExportacao = "EXPORTA", newExport_LTAuxi1, "0") & "'" & vbNewLine
                ' Cod_NC follows the origin and destination rule with type 25.
                sSQL &= "," & If(_tpExportacao = "EXPORTA", (If(_tpDocOrigem = 25, "'" & EscapeSqlText(CodDocSelec) & "'", If(_tpDocDestino = 25 Or IsDBNull(GridLinhas.Rows(a).Cells(97).Value), "NULL", "'" & EscapeSqlText(GridLinhas.Rows(a).Cells(97).Value.ToString) & "'"))), "NULL")
                sSQL &= ",'" & EscapeSqlText(GridLinhas.Rows(a).Cells(98).Value.ToString) & "'" & vbNewLine
                sSQL &= ",'" & If(_tpExportacao = "EXPORTA", newExport_LTAuxi2.ToString, "0") & "'" & vbNewLine
                ' The five _FC code columns (cells 100 to 108) have no origin or destination rule.
                ' Each one keeps its value, or NULL when empty, in "EXPORTA" mode, and is NULL in
                ' a copy.
                sSQL &= "," & If(_tpExportacao = "EXPORTA", (If(IsDBNull(GridLinhas.Rows(a).Cells(100).Value), "NULL", "'" & EscapeSqlText(GridLinhas.Rows(a).Cells(100).Value.ToString) & "'")), "NULL")
                sSQL &= ",'" & If(_tpExportacao = "EXPORTA", newExport_LTAuxi3.ToString, "0") & "'" & vbNewLine
                sSQL &= "," & If(_tpExportacao = "EXPORTA", (If(IsDBNull(GridLinhas.Rows(a).Cells(102).Value), "NULL", "'" & EscapeSqlText(GridLinhas.Rows(a).Cells(102).Value.ToString) & "'")), "NULL")
                sSQL &= ",'" & If(_tpExportacao = "EXPORTA", newExport_LTAuxi4.ToString, "0") & "'" & vbNewLine
                sSQL &= "," & If(_tpExportacao = "EXPORTA", (If(IsDBNull(GridLinhas.Rows(a).Cells(104).Value), "NULL", "'" & EscapeSqlText(GridLinhas.Rows(a).Cells(104).Value.ToString) & "'")), "NULL")
                sSQL &= ",'" & If(_tpExportacao = "EXPORTA", newExport_LTAuxi5.ToString, "0") & "'" & vbNewLine
                sSQL &= "," & If(_tpExportacao = "EXPORTA", (If(IsDBNull(GridLinhas.Rows(a).Cells(106).Value), "NULL", "'" & EscapeSqlText(GridLinhas.Rows(a).Cells(106).Value.ToString) & "'")), "NULL")
                sSQL &= ",'" & If(_tpExportacao = "EXPORTA", newExport_LTAuxi6.ToString, "0") & "'" & vbNewLine
                sSQL &= "," & If(_tpExportacao = "EXPORTA", (If(IsDBNull(GridLinhas.Rows(a).Cells(108).Value), "NULL", "'" & EscapeSqlText(GridLinhas.Rows(a).Cells(108).Value.ToString) & "'")), "NULL")
                ' ChMdCalc takes its flag in both modes. The remaining columns are copied as text.
                sSQL &= ",'" & newChMdCalc.ToString & "'" & vbNewLine
                sSQL &= ",'" & EscapeSqlText(GridLinhas.Rows(a).Cells(110).Value.ToString) & "'" & vbNewLine
                sSQL &= ",'" & EscapeSqlText(GridLinhas.Rows(a).Cells(111).Value.ToString) & "'" & vbNewLine
                sSQL &= ",'" & EscapeSqlText(GridLinhas.Rows(a).Cells(112).Value.ToString.Replace(",", ".")) & "'" & vbNewLine
                sSQL &= ",'" & EscapeSqlText(GridLinhas.Rows(a).Cells(113).Value.ToString.Replace(",", ".")) & "'" & vbNewLine
                sSQL &= ",'" & EscapeSqlText(GridLinhas.Rows(a).Cells(114).Value.ToString.Replace(",", ".")) & "'" & vbNewLine
                sSQL &= ",'" & EscapeSqlText(GridLinhas.Rows(a).Cells(115).Value.ToString) & "'" & vbNewLine
                sSQL &= ",'" & EscapeSqlText(GridLinhas.Rows(a).Cells(116).Value.ToString) & "'" & vbNewLine
                sSQL &= ",'" & EscapeSqlText(GridLinhas.Rows(a).Cells(117).Value.ToString) & "'" & vbNewLine
                ' SELECT SCOPE_IDENTITY() runs in the same batch as the INSERT, so the scalar
                ' returned is the ID just created for this line, not one from another scope.
                sSQL &= ",'" & EscapeSqlText(GridLinhas.Rows(a).Cells(118).Value.ToString) & "') " & "SELECT SCOPE_IDENTITY()" & vbNewLine

                'Execute do comando SQL
                esScalar = _modelContext.ExecuteScalar(sSQL, esParameters, esSuccess)

                ' A failed insert stops the loop. Rows inserted before it are not removed here;
                ' what happens to them depends on the transaction held by _modelContext.
                If Not esSuccess Then

                    'Se a transacção falhou
                    _modelContext.LogException(_modelContext.LastException)

                    BrirobexComponents.MessageBox.Show("Erro ao exportar as linhas do documento (inserir)!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                    Return False

                Else

                    'Se a transacção correu bem
                    If IsNothing(esScalar) Then

                        'Não sabe código do artigo.
                        BrirobexComponents.MessageBox.Show("Erro ao exportar as linhas do documento (inserir - sem código)!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                        ' A successful insert with no identity returned is treated as a failure,
                        ' with its own message.
                        Return False

                    Else

                        'Valor de retorno
                        Dim iRet As String = esScalar.ToString

                        Confirm_Insert = True

                    End If

                End If

            Next

        Catch ex As Exception
            ' Any exception from Fill, the grid binding or a cell read lands here. A cell holding
            ' Nothing, for instance, makes ToString throw.
            _modelContext.LogException(ex)

            ' Only the wording of the message depends on the mode, so the user sees either an
            ' export error or a copy error.
            If _tpExportacao = "EXPORTA" Then

                BrirobexComponents.MessageBox.Show("Erro ao exportar as linhas do documento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Else

                BrirobexComponents.MessageBox.Show("Erro ao copiar as linhas do documento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

            End If

            Return False

        End Try
        ' Lines are marked only after every insert has succeeded, and only in "EXPORTA" mode. A
        ' copy never marks its source lines.
        If _tpExportacao = "EXPORTA" Then
            'Marca o documento exportado agrupado
            If Marcar_Linhas_Exportadas_Agrupadas(CodDocDestino, Linhas) = False Then
                Return False
            End If
        End If
        'Actualiza o contador do documento destino
        If Actualiza_Contador_Documento() = False Then
            ' The destination document's counter is updated in both modes. When it fails, the
            ' inserted lines and any marking already done remain in place.
            Return False
        Else
            ' True means every step succeeded: reading, all the inserts, the marking in "EXPORTA"
            ' mode and the counter update.
            Return True
        End If


    End Function

    ''' <summary>
    ''' Doubling each single quote keeps a value inside a single-quoted SQL literal: O'Neil becomes
    ''' O''Neil. A Nothing argument throws, but callers pass the result of ToString, which is never
    ''' Nothing for DBNull.
    ''' </summary>
    Private Shared Function EscapeSqlText(value As String) As String
        Return value.Replace("'", "''")
    End Function

#End Region

End Class
