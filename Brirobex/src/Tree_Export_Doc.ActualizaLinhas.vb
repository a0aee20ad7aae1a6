Imports System.Data.SqlClient

Imports System.Collections.Generic
Imports Brirobex.Model

Imports Brirobex.Data
Imports Brirobex.Tools
Imports Brirobex.Comps

Imports System.Net.Mail
Imports TorviDex
Imports FastReport
Imports WinControls.ListView

Partial Public Class Tree_Export_Doc
    Inherits Form

#Region "UpdateTree"
    ''' <summary>
    ''' Rebuilds TreeListView with the headers of type TipoDoc that are still open for DocDestino,
    ''' each with its remaining lines. Only one text filter is applied, in the order CodDoc,
    ''' CodCliente, NomeCliente. Returns True when the tree was built, and False after logging and
    ''' showing a message.
    ''' </summary>
    Private Function ActualizaLinhas(ByVal TipoDoc As String, ByVal DocDestino As String, Optional ByVal CodDoc As String = Nothing, Optional ByVal CodCliente As String = Nothing, Optional ByVal NomeCliente As String = Nothing) As Boolean

        ' The connection comes from the model context and is neither opened nor disposed here;
        ' Fill opens and closes it as needed.
        Dim sqlConnection1 As SqlClient.SqlConnection = Me._modelContext.SqlConnection
        ' Both adapters start with Top 1 queries and keep them unless a branch below replaces
        ' their SelectCommand text. Either way the command objects, the connection and any
        ' parameters added later stay the same.
        Dim myDataAdapter As SqlClient.SqlDataAdapter
        ' Filled into DOCUMENTO_LN, whose Codigo holds the header's Codigo_Auto and whose own
        ' Codigo_Auto is the line id. In the default Top 1 pair the subquery repeats the header
        ' conditions word for word, so lines come only from the one header with the highest
        ' Codigo_Auto.
        Dim myDataAdapterLn As SqlClient.SqlDataAdapter

        ' A fresh DataSet on every call keeps the "relDocs" relation name from colliding with the
        ' one added on an earlier refresh.
        Dim myDataSet As New DataSet

        ' Every fragment starts with " AND " and ends with a space, because the header queries
        ' append "ORDER BY" straight after the filter.
        Dim filter As String = String.Empty
        ' Stays Nothing when no text filter applies, and that alone decides whether
        ' @FiltroPesquisa is added to the commands later. The search text then reaches SQL Server
        ' as a parameter value rather than as part of the statement.
        Dim filterValue As String = Nothing
        ' Used only by the lines queries; headers are ordered newest Codigo_Auto first.
        Dim orderBy As String = " ORDER BY Codigo ASC, Codigo_Auto ASC"
        ' Reset on every call and then set to 3 (document code), 1 (customer code) or 2 (customer
        ' name), so 0 means no text filter.
        _tipoPesquisa = 0

        ' A year bound is added only for a numeric value from 2000 to 2999; anything else leaves
        ' that side open. With 2020 and 2022 the filter becomes YEAR(DataEmissao) >= 2020 AND <=
        ' 2022, both years included, and a start year after the end year returns nothing.
        If (IsNumeric(ToolStripComboBoxAno1.SelectedItem) AndAlso (ToolStripComboBoxAno1.SelectedItem >= 2000 And ToolStripComboBoxAno1.SelectedItem < 3000)) Then
            ' In WHERE, DataEmissao is the table's date column, not the nvarchar alias from the
            ' SELECT list, so YEAR works on a date. With 2021 selected the fragment reads " AND
            ' YEAR(DataEmissao) >= 2021 ".
            filter &= " AND YEAR(DataEmissao) >= " & ToolStripComboBoxAno1.SelectedItem & " "
        End If

        ' Each bound is tested on its own. A non-numeric or out-of-range pick, or no selection,
        ' leaves that side open, so picking only 2022 here lists everything up to the end of 2022.
        If (IsNumeric(ToolStripComboBoxAno2.SelectedItem) AndAlso (ToolStripComboBoxAno2.SelectedItem >= 2000 And ToolStripComboBoxAno2.SelectedItem < 3000)) Then
            filter &= " AND YEAR(DataEmissao) <= " & ToolStripComboBoxAno2.SelectedItem & " "
        End If

        ' Only Nothing skips a filter. Once CodDoc is given, the customer arguments are ignored.
        If (Not IsNothing(CodDoc)) Then
            ' Document code and customer name match anywhere in the text through the surrounding
            ' '%'. Customer code must match exactly.
            filter &= " AND CODIGO LIKE '%' + @FiltroPesquisa + '%' "
            ' The surrounding wildcards make "123" match codes such as "FT123" and "1234".
            filterValue = CodDoc
            ' _tipoPesquisa is a field, so the kind of search chosen here outlives the call. It is
            ' set only together with filterValue.
            _tipoPesquisa = 3
        ElseIf (Not IsNothing(CodCliente)) Then
            ' Equality, not LIKE: customer code "42" matches only "42", never "420".
            filter &= " AND COD_CLIENTE = @FiltroPesquisa "
            filterValue = CodCliente
            _tipoPesquisa = 1
        ElseIf (Not IsNothing(NomeCliente)) Then
            ' Contains-matching, so "Silva" finds every customer name with that text anywhere
            ' inside it.
            filter &= " AND NOME_CLIENTE LIKE '%' + @FiltroPesquisa + '%' "
            filterValue = NomeCliente
            _tipoPesquisa = 2
        End If

        'Cabeçalhos Documentos
        myDataAdapter = New SqlClient.SqlDataAdapter("SELECT Top 1 Codigo_Auto, Codigo, Nome_Cliente, CONVERT(nvarchar(10), DataEmissao, 105) AS DataEmissao FROM dbo.DOCUMENTO_CB WHERE TIPO_DOC = '" & TipoDoc & "' AND EXPORT_FT = '0' AND EMITIR = '1' AND INVOICESTATUS <> 'A' AND Cod_Cliente NOT IN (SELECT Codigo_Manual  FROM CLIENTES WHERE TIPO_CLIENTE=4)" & filter & "ORDER BY CODIGO_AUTO DESC", sqlConnection1)

        'Linhas de Fatura
        myDataAdapterLn = New SqlClient.SqlDataAdapter("SELECT Codigo_Auto, Codigo, Cod_Prod, Descricao, TpProd, Linha, Quantidade, Largura, Altura FROM dbo.DOCUMENTO_LN WHERE Cod_Prod <> 'REFDOC' AND EXPORT_FT = '0' AND CODIGO IN (SELECT Top 1 CODIGO_AUTO FROM dbo.DOCUMENTO_CB WHERE TIPO_DOC = '" & TipoDoc & "' AND INVOICESTATUS <> 'A' AND EXPORT_FT = '0' AND EMITIR = '1' AND Cod_Cliente NOT IN (SELECT Codigo_Manual  FROM CLIENTES WHERE TIPO_CLIENTE=4)" & filter & "ORDER BY CODIGO_AUTO DESC)" & orderBy, sqlConnection1)

        ' When _tpExportacao is not "EXPORTA" the Else branch lists every document of the type. A
        ' DocDestino with no Case below keeps the Top 1 queries built above.
        If _tpExportacao = "EXPORTA" Then

            'Adapta comandos de seleção ao documento de destino
            Select Case DocDestino

                'FT
                Case "1"

                    ' For source types 3 to 6 the header must have Pronto = 1, and EMITIR is not
                    ' checked.
                    Select Case TipoDoc
                        ' Besides Pronto, the header needs FT, GRM and VND all unexported, and
                        ' each line needs the same three flags at '0' itself.
                        Case "3", "4", "5", "6"
                            ' Each lines query repeats header conditions in its CODIGO IN
                            ' subquery. Every line fetched must belong to a header the header
                            ' query also returns, or adding the relation below throws and the
                            ' whole load fails.
                            myDataAdapter.SelectCommand.CommandText = "SELECT Codigo_Auto, Codigo, Nome_Cliente, CONVERT(nvarchar(10), DataEmissao, 105) AS DataEmissao FROM dbo.DOCUMENTO_CB WHERE Pronto = 1 AND TIPO_DOC = '" & TipoDoc & "' AND EXPORT_FT = '0' AND EXPORT_GRM = '0' AND EXPORT_VND = '0' AND INVOICESTATUS <> 'A' AND Cod_Cliente NOT IN (SELECT Codigo_Manual  FROM CLIENTES WHERE TIPO_CLIENTE=4)" & filter & "ORDER BY CODIGO_AUTO DESC"
                            ' A line is offered only when both its own flags and its header's
                            ' flags are clear. When the header is clear but some lines carry a
                            ' flag, only the other lines are shown.
                            myDataAdapterLn.SelectCommand.CommandText = "SELECT Codigo_Auto, Codigo, Cod_Prod, Descricao, TpProd, Linha, Quantidade, Largura, Altura FROM dbo.DOCUMENTO_LN WHERE Cod_Prod <> 'REFDOC' AND EXPORT_FT = '0' AND EXPORT_GRM = '0' AND EXPORT_VND = '0' AND CODIGO IN (SELECT Codigo_Auto  FROM dbo.DOCUMENTO_CB WHERE Pronto = 1 AND TIPO_DOC = '" & TipoDoc & "' AND EXPORT_FT = '0' AND EXPORT_GRM = '0' AND EXPORT_VND = '0' AND INVOICESTATUS <> 'A' AND Cod_Cliente NOT IN (SELECT Codigo_Manual  FROM CLIENTES WHERE TIPO_CLIENTE=4)" & filter & ")" & orderBy

                        ' Any other source type, including 7, must have EMITIR = '1' to be listed
                        ' for FT.
                        Case Else
                            ' A type 7 header is listed even with EXPORT_GRM set, but its lines
                            ' still need EXPORT_GRM = '0' at line level.
                            myDataAdapter.SelectCommand.CommandText = "SELECT Codigo_Auto, Codigo, Nome_Cliente, CONVERT(nvarchar(10), DataEmissao, 105) AS DataEmissao FROM dbo.DOCUMENTO_CB WHERE TIPO_DOC = '" & TipoDoc & "' AND EXPORT_FT = '0' AND (EXPORT_GRM = '0' OR TIPO_DOC = 7) AND EXPORT_VND = '0' AND EMITIR = '1' AND INVOICESTATUS <> 'A' AND Cod_Cliente NOT IN (SELECT Codigo_Manual  FROM CLIENTES WHERE TIPO_CLIENTE=4)" & filter & "ORDER BY CODIGO_AUTO DESC"
                            ' TIPO_DOC is already fixed to TipoDoc, so the OR is always true when
                            ' TipoDoc is "7" and reduces to EXPORT_GRM = '0' otherwise. A type 7
                            ' header whose lines all carry EXPORT_GRM still yields no lines here
                            ' and is dropped from the tree.
                            myDataAdapterLn.SelectCommand.CommandText = "SELECT Codigo_Auto, Codigo, Cod_Prod, Descricao, TpProd, Linha, Quantidade, Largura, Altura FROM dbo.DOCUMENTO_LN WHERE Cod_Prod <> 'REFDOC' AND EXPORT_FT = '0' AND EXPORT_GRM = '0' AND EXPORT_VND = '0' AND CODIGO IN (SELECT Codigo_Auto FROM dbo.DOCUMENTO_CB WHERE TIPO_DOC = '" & TipoDoc & "' AND EXPORT_FT = '0' AND (EXPORT_GRM = '0' OR TIPO_DOC = 7) AND EXPORT_VND = '0' AND EMITIR = '1' AND INVOICESTATUS <> 'A' AND Cod_Cliente NOT IN (SELECT Codigo_Manual  FROM CLIENTES WHERE TIPO_CLIENTE=4)" & filter & ")" & orderBy

                    End Select

                    'OP
                Case "3"
                    ' Single-flag destinations need the destination's own EXPORT_ flag at '0' on
                    ' both the header and each line.
                    myDataAdapter.SelectCommand.CommandText = "SELECT Codigo_Auto, Codigo, Nome_Cliente, CONVERT(nvarchar(10), DataEmissao, 105) AS DataEmissao FROM dbo.DOCUMENTO_CB WHERE TIPO_DOC = '" & TipoDoc & "' AND EXPORT_OP = '0' AND EMITIR = '1' AND INVOICESTATUS <> 'A' AND Cod_Cliente NOT IN (SELECT Codigo_Manual  FROM CLIENTES WHERE TIPO_CLIENTE=4)" & filter & "ORDER BY CODIGO_AUTO DESC"
                    ' The header query and the subquery use the same condition text, so each line
                    ' returned belongs to a fetched header and the relation can be added.
                    myDataAdapterLn.SelectCommand.CommandText = "SELECT Codigo_Auto, Codigo, Cod_Prod, Descricao, TpProd, Linha, Quantidade, Largura, Altura FROM dbo.DOCUMENTO_LN WHERE Cod_Prod <> 'REFDOC' AND EXPORT_OP = '0' AND CODIGO IN (SELECT Codigo_Auto FROM dbo.DOCUMENTO_CB WHERE TIPO_DOC = '" & TipoDoc & "' AND EXPORT_OP = '0' AND EMITIR = '1' AND INVOICESTATUS <> 'A' AND Cod_Cliente NOT IN (SELECT Codigo_Manual  FROM CLIENTES WHERE TIPO_CLIENTE=4)" & filter & ")" & orderBy

                    'OPM
                Case "4"
                    ' OPM follows the OP shape with EXPORT_OPM. Any source type is accepted,
                    ' EMITIR = '1' is required, there is no Pronto check, and TIPO_CLIENTE 4
                    ' customers are left out.
                    myDataAdapter.SelectCommand.CommandText = "SELECT Codigo_Auto, Codigo, Nome_Cliente, CONVERT(nvarchar(10), DataEmissao, 105) AS DataEmissao FROM dbo.DOCUMENTO_CB WHERE TIPO_DOC = '" & TipoDoc & "' AND EXPORT_OPM = '0' AND EMITIR = '1' AND INVOICESTATUS <> 'A' AND Cod_Cliente NOT IN (SELECT Codigo_Manual  FROM CLIENTES WHERE TIPO_CLIENTE=4)" & filter & "ORDER BY CODIGO_AUTO DESC"
                    ' Lines of a header flagged EXPORT_OPM are excluded through the subquery even
                    ' when their own flag is still '0'.
                    myDataAdapterLn.SelectCommand.CommandText = "SELECT Codigo_Auto, Codigo, Cod_Prod, Descricao, TpProd, Linha, Quantidade, Largura, Altura FROM dbo.DOCUMENTO_LN WHERE Cod_Prod <> 'REFDOC' AND EXPORT_OPM = '0' AND CODIGO IN (SELECT Codigo_Auto FROM dbo.DOCUMENTO_CB WHERE TIPO_DOC = '" & TipoDoc & "' AND EXPORT_OPM = '0' AND EMITIR = '1' AND INVOICESTATUS <> 'A' AND Cod_Cliente NOT IN (SELECT Codigo_Manual  FROM CLIENTES WHERE TIPO_CLIENTE=4)" & filter & ")" & orderBy

                    'OPNC
                Case "5"
                    ' OPNC repeats the single-flag shape with EXPORT_OPNC.
                    myDataAdapter.SelectCommand.CommandText = "SELECT Codigo_Auto, Codigo, Nome_Cliente, CONVERT(nvarchar(10), DataEmissao, 105) AS DataEmissao FROM dbo.DOCUMENTO_CB WHERE TIPO_DOC = '" & TipoDoc & "' AND EXPORT_OPNC = '0' AND EMITIR = '1' AND INVOICESTATUS <> 'A' AND Cod_Cliente NOT IN (SELECT Codigo_Manual  FROM CLIENTES WHERE TIPO_CLIENTE=4)" & filter & "ORDER BY CODIGO_AUTO DESC"
                    ' Because the header flag is tested inside the subquery, a header marked as
                    ' exported hides all of its lines, whatever the line flags say.
                    myDataAdapterLn.SelectCommand.CommandText = "SELECT Codigo_Auto, Codigo, Cod_Prod, Descricao, TpProd, Linha, Quantidade, Largura, Altura FROM dbo.DOCUMENTO_LN WHERE Cod_Prod <> 'REFDOC' AND EXPORT_OPNC = '0' AND CODIGO IN (SELECT Codigo_Auto FROM dbo.DOCUMENTO_CB WHERE TIPO_DOC = '" & TipoDoc & "' AND EXPORT_OPNC = '0' AND EMITIR = '1' AND INVOICESTATUS <> 'A' AND Cod_Cliente NOT IN (SELECT Codigo_Manual  FROM CLIENTES WHERE TIPO_CLIENTE=4)" & filter & ")" & orderBy

                    'OPMT
                Case "6"
                    ' OPMT checks EXPORT_OPMT at '0' on the header and does not split source types
                    ' by Pronto.
                    myDataAdapter.SelectCommand.CommandText = "SELECT Codigo_Auto, Codigo, Nome_Cliente, CONVERT(nvarchar(10), DataEmissao, 105) AS DataEmissao FROM dbo.DOCUMENTO_CB WHERE TIPO_DOC = '" & TipoDoc & "' AND EXPORT_OPMT = '0' AND EMITIR = '1' AND INVOICESTATUS <> 'A' AND Cod_Cliente NOT IN (SELECT Codigo_Manual  FROM CLIENTES WHERE TIPO_CLIENTE=4)" & filter & "ORDER BY CODIGO_AUTO DESC"
                    ' The subquery repeats the header text, so the lines stay a subset of the
                    ' loaded headers.
                    myDataAdapterLn.SelectCommand.CommandText = "SELECT Codigo_Auto, Codigo, Cod_Prod, Descricao, TpProd, Linha, Quantidade, Largura, Altura FROM dbo.DOCUMENTO_LN WHERE Cod_Prod <> 'REFDOC' AND EXPORT_OPMT = '0' AND CODIGO IN (SELECT Codigo_Auto FROM dbo.DOCUMENTO_CB WHERE TIPO_DOC = '" & TipoDoc & "' AND EXPORT_OPMT = '0' AND EMITIR = '1' AND INVOICESTATUS <> 'A' AND Cod_Cliente NOT IN (SELECT Codigo_Manual  FROM CLIENTES WHERE TIPO_CLIENTE=4)" & filter & ")" & orderBy

                    'GRM
                Case "7"

                    ' GRM splits on source type like FT: types 3 to 6 are gated by Pronto, and all
                    ' others by EMITIR.
                    Select Case TipoDoc
                        Case "3", "4", "5", "6"
                            ' GRM from types 3 to 6 needs Pronto = 1, with none of GRM, GT, FT or
                            ' VND exported on the header.
                            myDataAdapter.SelectCommand.CommandText = "SELECT Codigo_Auto, Codigo, Nome_Cliente, CONVERT(nvarchar(10), DataEmissao, 105) AS DataEmissao FROM dbo.DOCUMENTO_CB WHERE Pronto = 1 AND TIPO_DOC = '" & TipoDoc & "' AND EXPORT_GRM = '0' AND EXPORT_GT = '0' AND EXPORT_FT = '0' AND EXPORT_VND = '0' AND INVOICESTATUS <> 'A' AND Cod_Cliente NOT IN (SELECT Codigo_Manual  FROM CLIENTES WHERE TIPO_CLIENTE=4)" & filter & "ORDER BY CODIGO_AUTO DESC"
                            ' Lines must also have EXPORT_GT at '0', so a line with that flag set
                            ' is not offered for a GRM.
                            myDataAdapterLn.SelectCommand.CommandText = "SELECT Codigo_Auto, Codigo, Cod_Prod, Descricao, TpProd, Linha, Quantidade, Largura, Altura FROM dbo.DOCUMENTO_LN WHERE Cod_Prod <> 'REFDOC' AND EXPORT_GRM = '0' AND EXPORT_GT = '0' AND EXPORT_FT = '0' AND EXPORT_VND = '0' AND CODIGO IN (SELECT Codigo_Auto FROM dbo.DOCUMENTO_CB WHERE Pronto = 1 AND TIPO_DOC = '" & TipoDoc & "' AND EXPORT_GRM = '0' AND EXPORT_FT = '0' AND EXPORT_VND = '0' AND INVOICESTATUS <> 'A' AND Cod_Cliente NOT IN (SELECT Codigo_Manual  FROM CLIENTES WHERE TIPO_CLIENTE=4)" & filter & ")" & orderBy

                        ' Other source types need EMITIR = '1' and the same four flags clear on
                        ' the header.
                        Case Else
                            ' No OR on TIPO_DOC relaxes EXPORT_GRM here, unlike the FT and VND
                            ' branches, so a type 7 source header must itself have EXPORT_GRM =
                            ' '0'.
                            myDataAdapter.SelectCommand.CommandText = "SELECT Codigo_Auto, Codigo, Nome_Cliente, CONVERT(nvarchar(10), DataEmissao, 105) AS DataEmissao FROM dbo.DOCUMENTO_CB WHERE TIPO_DOC = '" & TipoDoc & "' AND EXPORT_GRM = '0' AND EXPORT_GT = '0' AND EXPORT_FT = '0' AND EXPORT_VND = '0' AND EMITIR = '1' AND INVOICESTATUS <> 'A' AND Cod_Cliente NOT IN (SELECT Codigo_Manual  FROM CLIENTES WHERE TIPO_CLIENTE=4)" & filter & "ORDER BY CODIGO_AUTO DESC"
                            myDataAdapterLn.SelectCommand.CommandText = "SELECT Codigo_Auto, Codigo, Cod_Prod, Descricao, TpProd, Linha, Quantidade, Largura, Altura FROM dbo.DOCUMENTO_LN WHERE Cod_Prod <> 'REFDOC' AND EXPORT_GRM = '0' AND EXPORT_GT = '0' AND EXPORT_FT = '0' AND EXPORT_VND = '0' AND CODIGO IN (SELECT CODIGO_AUTO FROM dbo.DOCUMENTO_CB WHERE TIPO_DOC = '" & TipoDoc & "' AND INVOICESTATUS <> 'A' AND EXPORT_GRM = '0' AND EXPORT_FT = '0' AND EXPORT_VND = '0' AND EMITIR = '1' AND Cod_Cliente NOT IN (SELECT Codigo_Manual  FROM CLIENTES WHERE TIPO_CLIENTE=4)" & filter & ")" & orderBy
                    End Select

                    'GT
                Case "8"

                    ' GT uses the same Pronto or EMITIR split by source type as FT and GRM.
                    Select Case TipoDoc
                        Case "3", "4", "5", "6"
                            ' GT needs both the GT and GRM flags at '0' on the lines, so lines
                            ' already sent to a GRM are not offered.
                            myDataAdapter.SelectCommand.CommandText = "SELECT Codigo_Auto, Codigo, Nome_Cliente, CONVERT(nvarchar(10), DataEmissao, 105) AS DataEmissao FROM dbo.DOCUMENTO_CB WHERE Pronto = 1 AND TIPO_DOC = '" & TipoDoc & "' AND EXPORT_GT = '0' AND EXPORT_GRM = '0' AND INVOICESTATUS <> 'A' AND Cod_Cliente NOT IN (SELECT Codigo_Manual  FROM CLIENTES WHERE TIPO_CLIENTE=4)" & filter & "ORDER BY CODIGO_AUTO DESC"
                            myDataAdapterLn.SelectCommand.CommandText = "SELECT Codigo_Auto, Codigo, Cod_Prod, Descricao, TpProd, Linha, Quantidade, Largura, Altura FROM dbo.DOCUMENTO_LN WHERE Cod_Prod <> 'REFDOC' AND EXPORT_GT = '0' AND EXPORT_GRM = '0' AND CODIGO IN (SELECT Codigo_Auto FROM dbo.DOCUMENTO_CB WHERE Pronto = 1 AND TIPO_DOC = '" & TipoDoc & "' AND EXPORT_GT = '0' AND INVOICESTATUS <> 'A' AND Cod_Cliente NOT IN (SELECT Codigo_Manual  FROM CLIENTES WHERE TIPO_CLIENTE=4)" & filter & ")" & orderBy

                        ' Other source types need EMITIR = '1' in place of Pronto, with GT and GRM
                        ' both unexported on the header.
                        Case Else
                            myDataAdapter.SelectCommand.CommandText = "SELECT Codigo_Auto, Codigo, Nome_Cliente, CONVERT(nvarchar(10), DataEmissao, 105) AS DataEmissao FROM dbo.DOCUMENTO_CB WHERE TIPO_DOC = '" & TipoDoc & "' AND EXPORT_GT = '0' AND EXPORT_GRM = '0' AND EMITIR = '1' AND INVOICESTATUS <> 'A' AND Cod_Cliente NOT IN (SELECT Codigo_Manual  FROM CLIENTES WHERE TIPO_CLIENTE=4)" & filter & "ORDER BY CODIGO_AUTO DESC"
                            myDataAdapterLn.SelectCommand.CommandText = "SELECT Codigo_Auto, Codigo, Cod_Prod, Descricao, TpProd, Linha, Quantidade, Largura, Altura FROM dbo.DOCUMENTO_LN WHERE Cod_Prod <> 'REFDOC' AND EXPORT_GT = '0' AND EXPORT_GRM = '0' AND CODIGO IN (SELECT Codigo_Auto FROM dbo.DOCUMENTO_CB WHERE TIPO_DOC = '" & TipoDoc & "' AND EXPORT_GT = '0' AND EMITIR = '1' AND INVOICESTATUS <> 'A' AND Cod_Cliente NOT IN (SELECT Codigo_Manual  FROM CLIENTES WHERE TIPO_CLIENTE=4)" & filter & ")" & orderBy
                    End Select

                    'GTO
                Case "9"

                    ' GTO checks only its own EXPORT_GTO flag, so documents with EXPORT_GT or
                    ' EXPORT_GRM set can still appear here.
                    Select Case TipoDoc
                        Case "3", "4", "5", "6"
                            myDataAdapter.SelectCommand.CommandText = "SELECT Codigo_Auto, Codigo, Nome_Cliente, CONVERT(nvarchar(10), DataEmissao, 105) AS DataEmissao FROM dbo.DOCUMENTO_CB WHERE Pronto = 1 AND TIPO_DOC = '" & TipoDoc & "' AND EXPORT_GTO = '0' AND INVOICESTATUS <> 'A' AND Cod_Cliente NOT IN (SELECT Codigo_Manual  FROM CLIENTES WHERE TIPO_CLIENTE=4)" & filter & "ORDER BY CODIGO_AUTO DESC"
                            myDataAdapterLn.SelectCommand.CommandText = "SELECT Codigo_Auto, Codigo, Cod_Prod, Descricao, TpProd, Linha, Quantidade, Largura, Altura FROM dbo.DOCUMENTO_LN WHERE Cod_Prod <> 'REFDOC' AND EXPORT_GTO = '0' AND CODIGO IN (SELECT Codigo_Auto FROM dbo.DOCUMENTO_CB WHERE Pronto = 1 AND TIPO_DOC = '" & TipoDoc & "' AND EXPORT_GTO = '0' AND INVOICESTATUS <> 'A' AND Cod_Cliente NOT IN (SELECT Codigo_Manual  FROM CLIENTES WHERE TIPO_CLIENTE=4)" & filter & ")" & orderBy

                        Case Else
                            ' Sources outside 3 to 6 need EMITIR = '1' instead of Pronto = 1.
                            myDataAdapter.SelectCommand.CommandText = "SELECT Codigo_Auto, Codigo, Nome_Cliente, CONVERT(nvarchar(10), DataEmissao, 105) AS DataEmissao FROM dbo.DOCUMENTO_CB WHERE TIPO_DOC = '" & TipoDoc & "' AND EXPORT_GTO = '0' AND EMITIR = '1' AND INVOICESTATUS <> 'A' AND Cod_Cliente NOT IN (SELECT Codigo_Manual  FROM CLIENTES WHERE TIPO_CLIENTE=4)" & filter & "ORDER BY CODIGO_AUTO DESC"
                            myDataAdapterLn.SelectCommand.CommandText = "SELECT Codigo_Auto, Codigo, Cod_Prod, Descricao, TpProd, Linha, Quantidade, Largura, Altura FROM dbo.DOCUMENTO_LN WHERE Cod_Prod <> 'REFDOC' AND EXPORT_GTO = '0' AND CODIGO IN (SELECT Codigo_Auto FROM dbo.DOCUMENTO_CB WHERE TIPO_DOC = '" & TipoDoc & "' AND EXPORT_GTO = '0' AND EMITIR = '1' AND INVOICESTATUS <> 'A' AND Cod_Cliente NOT IN (SELECT Codigo_Manual  FROM CLIENTES WHERE TIPO_CLIENTE=4)" & filter & ")" & orderBy
                    End Select

                    'NTD
                Case "10"
                    ' NTD for destination 10 keeps the TIPO_CLIENTE 4 exclusion, while destination
                    ' 17, also on EXPORT_NTD, drops it.
                    myDataAdapter.SelectCommand.CommandText = "SELECT Codigo_Auto, Codigo, Nome_Cliente, CONVERT(nvarchar(10), DataEmissao, 105) AS DataEmissao FROM dbo.DOCUMENTO_CB WHERE TIPO_DOC = '" & TipoDoc & "' AND EXPORT_NTD = '0' AND EMITIR = '1' AND INVOICESTATUS <> 'A' AND Cod_Cliente NOT IN (SELECT Codigo_Manual  FROM CLIENTES WHERE TIPO_CLIENTE=4)" & filter & "ORDER BY CODIGO_AUTO DESC"
                    ' The subquery's header test matches the header query, keeping every fetched
                    ' line under a loaded header.
                    myDataAdapterLn.SelectCommand.CommandText = "SELECT Codigo_Auto, Codigo, Cod_Prod, Descricao, TpProd, Linha, Quantidade, Largura, Altura FROM dbo.DOCUMENTO_LN WHERE Cod_Prod <> 'REFDOC' AND EXPORT_NTD = '0' AND CODIGO IN (SELECT Codigo_Auto FROM dbo.DOCUMENTO_CB WHERE TIPO_DOC = '" & TipoDoc & "' AND EXPORT_NTD = '0' AND EMITIR = '1' AND INVOICESTATUS <> 'A' AND Cod_Cliente NOT IN (SELECT Codigo_Manual  FROM CLIENTES WHERE TIPO_CLIENTE=4)" & filter & ")" & orderBy

                    'NTC
                Case "11", "34"
                    ' Destinations 11 and 34 both use the EXPORT_NTC flag.
                    myDataAdapter.SelectCommand.CommandText = "SELECT Codigo_Auto, Codigo, Nome_Cliente, CONVERT(nvarchar(10), DataEmissao, 105) AS DataEmissao FROM dbo.DOCUMENTO_CB WHERE TIPO_DOC = '" & TipoDoc & "' AND EXPORT_NTC = '0' AND EMITIR = '1' AND INVOICESTATUS <> 'A' AND Cod_Cliente NOT IN (SELECT Codigo_Manual  FROM CLIENTES WHERE TIPO_CLIENTE=4)" & filter & "ORDER BY CODIGO_AUTO DESC"
                    ' Because both destinations share EXPORT_NTC, once that flag is set on a
                    ' header it is excluded for both 11 and 34.
                    myDataAdapterLn.SelectCommand.CommandText = "SELECT Codigo_Auto, Codigo, Cod_Prod, Descricao, TpProd, Linha, Quantidade, Largura, Altura FROM dbo.DOCUMENTO_LN WHERE Cod_Prod <> 'REFDOC' AND EXPORT_NTC = '0' AND CODIGO IN (SELECT Codigo_Auto FROM dbo.DOCUMENTO_CB WHERE TIPO_DOC = '" & TipoDoc & "' AND EXPORT_NTC = '0' AND EMITIR = '1' AND INVOICESTATUS <> 'A' AND Cod_Cliente NOT IN (SELECT Codigo_Manual  FROM CLIENTES WHERE TIPO_CLIENTE=4)" & filter & ")" & orderBy

                    'ORC
                Case "12"
                    ' ORC adds only EXPORT_ORC to the common EMITIR, status and customer
                    ' conditions.
                    myDataAdapter.SelectCommand.CommandText = "SELECT Codigo_Auto, Codigo, Nome_Cliente, CONVERT(nvarchar(10), DataEmissao, 105) AS DataEmissao FROM dbo.DOCUMENTO_CB WHERE TIPO_DOC = '" & TipoDoc & "' AND EXPORT_ORC = '0' AND EMITIR = '1' AND INVOICESTATUS <> 'A' AND Cod_Cliente NOT IN (SELECT Codigo_Manual  FROM CLIENTES WHERE TIPO_CLIENTE=4)" & filter & "ORDER BY CODIGO_AUTO DESC"
                    myDataAdapterLn.SelectCommand.CommandText = "SELECT Codigo_Auto, Codigo, Cod_Prod, Descricao, TpProd, Linha, Quantidade, Largura, Altura FROM dbo.DOCUMENTO_LN WHERE Cod_Prod <> 'REFDOC' AND EXPORT_ORC = '0' AND CODIGO IN (SELECT Codigo_Auto FROM dbo.DOCUMENTO_CB WHERE TIPO_DOC = '" & TipoDoc & "' AND EXPORT_ORC = '0' AND EMITIR = '1' AND INVOICESTATUS <> 'A' AND Cod_Cliente NOT IN (SELECT Codigo_Manual  FROM CLIENTES WHERE TIPO_CLIENTE=4)" & filter & ")" & orderBy

                    'VND
                Case "13" 'VND

                    ' VND splits like FT: Pronto for types 3 to 6 and EMITIR for the rest, with
                    ' VND, GRM and FT all unexported.
                    Select Case TipoDoc
                        Case "3", "4", "5", "6"
                            ' For types 3 to 6 there is no type 7 exception, so the header needs
                            ' EXPORT_GRM = '0' as well.
                            myDataAdapter.SelectCommand.CommandText = "SELECT Codigo_Auto, Codigo, Nome_Cliente, CONVERT(nvarchar(10), DataEmissao, 105) AS DataEmissao FROM dbo.DOCUMENTO_CB WHERE Pronto = 1 AND TIPO_DOC = '" & TipoDoc & "' AND EXPORT_VND = '0' AND EXPORT_GRM = '0' AND EXPORT_FT = '0' AND INVOICESTATUS <> 'A' AND Cod_Cliente NOT IN (SELECT Codigo_Manual  FROM CLIENTES WHERE TIPO_CLIENTE=4)" & filter & "ORDER BY CODIGO_AUTO DESC"
                            myDataAdapterLn.SelectCommand.CommandText = "SELECT Codigo_Auto, Codigo, Cod_Prod, Descricao, TpProd, Linha, Quantidade, Largura, Altura FROM dbo.DOCUMENTO_LN WHERE Cod_Prod <> 'REFDOC' AND EXPORT_VND = '0' AND EXPORT_GRM = '0' AND EXPORT_FT = '0' AND CODIGO IN (SELECT Codigo_Auto FROM dbo.DOCUMENTO_CB WHERE Pronto = 1 AND TIPO_DOC = '" & TipoDoc & "' AND EXPORT_VND = '0' AND EXPORT_GRM = '0' AND EXPORT_FT = '0' AND INVOICESTATUS <> 'A' AND Cod_Cliente NOT IN (SELECT Codigo_Manual  FROM CLIENTES WHERE TIPO_CLIENTE=4)" & filter & ")" & orderBy

                        Case Else
                            ' As in the FT branch, the OR lets a type 7 source header through with
                            ' EXPORT_GRM set, while its lines still need EXPORT_GRM = '0'.
                            myDataAdapter.SelectCommand.CommandText = "SELECT Codigo_Auto, Codigo, Nome_Cliente, CONVERT(nvarchar(10), DataEmissao, 105) AS DataEmissao FROM dbo.DOCUMENTO_CB WHERE TIPO_DOC = '" & TipoDoc & "' AND EXPORT_VND = '0' AND (EXPORT_GRM = '0' OR TIPO_DOC = 7) AND EXPORT_FT = '0' AND EMITIR = '1' AND INVOICESTATUS <> 'A' AND Cod_Cliente NOT IN (SELECT Codigo_Manual  FROM CLIENTES WHERE TIPO_CLIENTE=4)" & filter & "ORDER BY CODIGO_AUTO DESC"
                            myDataAdapterLn.SelectCommand.CommandText = "SELECT Codigo_Auto, Codigo, Cod_Prod, Descricao, TpProd, Linha, Quantidade, Largura, Altura FROM dbo.DOCUMENTO_LN WHERE Cod_Prod <> 'REFDOC' AND EXPORT_VND = '0' AND EXPORT_GRM = '0' AND EXPORT_FT = '0' AND CODIGO IN (SELECT Codigo_Auto FROM dbo.DOCUMENTO_CB WHERE TIPO_DOC = '" & TipoDoc & "' AND EXPORT_VND = '0' AND (EXPORT_GRM = '0' OR TIPO_DOC = 7) AND EXPORT_FT = '0' AND EMITIR = '1' AND INVOICESTATUS <> 'A' AND Cod_Cliente NOT IN (SELECT Codigo_Manual  FROM CLIENTES WHERE TIPO_CLIENTE=4)" & filter & ")" & orderBy
                    End Select

                    'RCF
                Case "14"
                    ' This destination and 16, 17, 18, 20, 22, 23 and 24 do not exclude customers
                    ' with TIPO_CLIENTE = 4. A type 16 header is listed even with EXPORT_GRM set.
                    myDataAdapter.SelectCommand.CommandText = "SELECT Codigo_Auto, Codigo, Nome_Cliente, CONVERT(nvarchar(10), DataEmissao, 105) AS DataEmissao FROM dbo.DOCUMENTO_CB WHERE TIPO_DOC = '" & TipoDoc & "' AND EXPORT_FT = '0' AND (EXPORT_GRM = '0' OR TIPO_DOC = 16) AND EXPORT_VND = '0' AND EMITIR = '1' AND INVOICESTATUS <> 'A'" & filter & "ORDER BY CODIGO_AUTO DESC"
                    ' The lines subquery uses the same relaxed header test. For TipoDoc "16" only
                    ' lines with EXPORT_GRM = '0' reach the tree, and a header left without such
                    ' lines is removed later.
                    myDataAdapterLn.SelectCommand.CommandText = "SELECT Codigo_Auto, Codigo, Cod_Prod, Descricao, TpProd, Linha, Quantidade, Largura, Altura FROM dbo.DOCUMENTO_LN WHERE Cod_Prod <> 'REFDOC' AND EXPORT_FT = '0' AND EXPORT_GRM = '0' AND EXPORT_VND = '0' AND CODIGO IN (SELECT Codigo_Auto FROM dbo.DOCUMENTO_CB WHERE TIPO_DOC = '" & TipoDoc & "' AND EXPORT_FT = '0' AND (EXPORT_GRM = '0' OR TIPO_DOC = 16) AND EXPORT_VND = '0' AND EMITIR = '1' AND INVOICESTATUS <> 'A'" & filter & ")" & orderBy

                    'GRC
                Case "16"
                    ' GRC from any source type requires EMITIR = '1' and GRM, GT, FT and VND clear
                    ' on the header, with no Pronto branch.
                    myDataAdapter.SelectCommand.CommandText = "SELECT Codigo_Auto, Codigo, Nome_Cliente, CONVERT(nvarchar(10), DataEmissao, 105) AS DataEmissao FROM dbo.DOCUMENTO_CB WHERE TIPO_DOC = '" & TipoDoc & "' AND EXPORT_GRM = '0' AND EXPORT_GT = '0' AND EXPORT_FT = '0' AND EXPORT_VND = '0' AND EMITIR = '1' AND INVOICESTATUS <> 'A'" & filter & "ORDER BY CODIGO_AUTO DESC"
                    ' Lines also need EXPORT_GT = '0', so a line with that flag is not offered for
                    ' a GRC.
                    myDataAdapterLn.SelectCommand.CommandText = "SELECT Codigo_Auto, Codigo, Cod_Prod, Descricao, TpProd, Linha, Quantidade, Largura, Altura FROM dbo.DOCUMENTO_LN WHERE Cod_Prod <> 'REFDOC' AND EXPORT_GRM = '0' AND EXPORT_GT = '0' AND EXPORT_FT = '0' AND EXPORT_VND = '0' AND CODIGO IN (SELECT Codigo_Auto FROM dbo.DOCUMENTO_CB WHERE TIPO_DOC = '" & TipoDoc & "' AND EXPORT_GRM = '0' AND EXPORT_FT = '0' AND EXPORT_VND = '0' AND EMITIR = '1' AND INVOICESTATUS <> 'A'" & filter & ")" & orderBy

                    'NTD
                Case "17"
                    ' Same as destination 10 but without the TIPO_CLIENTE 4 exclusion.
                    myDataAdapter.SelectCommand.CommandText = "SELECT Codigo_Auto, Codigo, Nome_Cliente, CONVERT(nvarchar(10), DataEmissao, 105) AS DataEmissao FROM dbo.DOCUMENTO_CB WHERE TIPO_DOC = '" & TipoDoc & "' AND EXPORT_NTD = '0' AND EMITIR = '1' AND INVOICESTATUS <> 'A'" & filter & "ORDER BY CODIGO_AUTO DESC"
                    myDataAdapterLn.SelectCommand.CommandText = "SELECT Codigo_Auto, Codigo, Cod_Prod, Descricao, TpProd, Linha, Quantidade, Largura, Altura FROM dbo.DOCUMENTO_LN WHERE Cod_Prod <> 'REFDOC' AND EXPORT_NTD = '0' AND CODIGO IN (SELECT Codigo_Auto FROM dbo.DOCUMENTO_CB WHERE TIPO_DOC = '" & TipoDoc & "' AND EXPORT_NTD = '0' AND EMITIR = '1' AND INVOICESTATUS <> 'A'" & filter & ")" & orderBy

                    'NTC
                Case "18"
                    ' Same shape as destinations 11 and 34 on EXPORT_NTC, again without the
                    ' customer exclusion.
                    myDataAdapter.SelectCommand.CommandText = "SELECT Codigo_Auto, Codigo, Nome_Cliente, CONVERT(nvarchar(10), DataEmissao, 105) AS DataEmissao FROM dbo.DOCUMENTO_CB WHERE TIPO_DOC = '" & TipoDoc & "' AND EXPORT_NTC = '0' AND EMITIR = '1' AND INVOICESTATUS <> 'A'" & filter & "ORDER BY CODIGO_AUTO DESC"
                    myDataAdapterLn.SelectCommand.CommandText = "SELECT Codigo_Auto, Codigo, Cod_Prod, Descricao, TpProd, Linha, Quantidade, Largura, Altura FROM dbo.DOCUMENTO_LN WHERE Cod_Prod <> 'REFDOC' AND EXPORT_NTC = '0' AND CODIGO IN (SELECT Codigo_Auto FROM dbo.DOCUMENTO_CB WHERE TIPO_DOC = '" & TipoDoc & "' AND EXPORT_NTC = '0' AND EMITIR = '1' AND INVOICESTATUS <> 'A'" & filter & ")" & orderBy

                    'DEV
                Case "19"

                    ' DEV for destination 19 splits on source type. Destination 20 also uses
                    ' EXPORT_DEV but has no split and no customer exclusion.
                    Select Case TipoDoc
                        Case "3", "4", "5", "6"
                            ' Types 3 to 6 need Pronto = 1 and skip the EMITIR test.
                            myDataAdapter.SelectCommand.CommandText = "SELECT Codigo_Auto, Codigo, Nome_Cliente, CONVERT(nvarchar(10), DataEmissao, 105) AS DataEmissao FROM dbo.DOCUMENTO_CB WHERE Pronto = 1 AND TIPO_DOC = '" & TipoDoc & "' AND EXPORT_DEV = '0' AND INVOICESTATUS <> 'A' AND Cod_Cliente NOT IN (SELECT Codigo_Manual  FROM CLIENTES WHERE TIPO_CLIENTE=4)" & filter & "ORDER BY CODIGO_AUTO DESC"
                            myDataAdapterLn.SelectCommand.CommandText = "SELECT Codigo_Auto, Codigo, Cod_Prod, Descricao, TpProd, Linha, Quantidade, Largura, Altura FROM dbo.DOCUMENTO_LN WHERE Cod_Prod <> 'REFDOC' AND EXPORT_DEV = '0' AND CODIGO IN (SELECT Codigo_Auto FROM dbo.DOCUMENTO_CB WHERE Pronto = 1 AND TIPO_DOC = '" & TipoDoc & "' AND EXPORT_DEV = '0' AND INVOICESTATUS <> 'A' AND Cod_Cliente NOT IN (SELECT Codigo_Manual  FROM CLIENTES WHERE TIPO_CLIENTE=4)" & filter & ")" & orderBy

                        ' Other source types need EMITIR = '1' for DEV.
                        Case Else
                            myDataAdapter.SelectCommand.CommandText = "SELECT Codigo_Auto, Codigo, Nome_Cliente, CONVERT(nvarchar(10), DataEmissao, 105) AS DataEmissao FROM dbo.DOCUMENTO_CB WHERE TIPO_DOC = '" & TipoDoc & "' AND EXPORT_DEV = '0' AND EMITIR = '1' AND INVOICESTATUS <> 'A' AND Cod_Cliente NOT IN (SELECT Codigo_Manual  FROM CLIENTES WHERE TIPO_CLIENTE=4)" & filter & "ORDER BY CODIGO_AUTO DESC"
                            myDataAdapterLn.SelectCommand.CommandText = "SELECT Codigo_Auto, Codigo, Cod_Prod, Descricao, TpProd, Linha, Quantidade, Largura, Altura FROM dbo.DOCUMENTO_LN WHERE Cod_Prod <> 'REFDOC' AND EXPORT_DEV = '0' AND CODIGO IN (SELECT Codigo_Auto FROM dbo.DOCUMENTO_CB WHERE TIPO_DOC = '" & TipoDoc & "' AND EXPORT_DEV = '0' AND EMITIR = '1' AND INVOICESTATUS <> 'A' AND Cod_Cliente NOT IN (SELECT Codigo_Manual  FROM CLIENTES WHERE TIPO_CLIENTE=4)" & filter & ")" & orderBy
                    End Select

                    'DEV
                Case "20"
                    myDataAdapter.SelectCommand.CommandText = "SELECT Codigo_Auto, Codigo, Nome_Cliente, CONVERT(nvarchar(10), DataEmissao, 105) AS DataEmissao FROM dbo.DOCUMENTO_CB WHERE TIPO_DOC = '" & TipoDoc & "' AND EXPORT_DEV = '0' AND EMITIR = '1' AND INVOICESTATUS <> 'A'" & filter & "ORDER BY CODIGO_AUTO DESC"
                    myDataAdapterLn.SelectCommand.CommandText = "SELECT Codigo_Auto, Codigo, Cod_Prod, Descricao, TpProd, Linha, Quantidade, Largura, Altura FROM dbo.DOCUMENTO_LN WHERE Cod_Prod <> 'REFDOC' AND EXPORT_DEV = '0' AND CODIGO IN (SELECT Codigo_Auto FROM dbo.DOCUMENTO_CB WHERE TIPO_DOC = '" & TipoDoc & "' AND EXPORT_DEV = '0' AND EMITIR = '1' AND INVOICESTATUS <> 'A'" & filter & ")" & orderBy

                    'EMP
                Case "21"
                    ' EMP needs EXPORT_EMP clear and EMITIR set, and it excludes TIPO_CLIENTE 4
                    ' customers.
                    myDataAdapter.SelectCommand.CommandText = "SELECT Codigo_Auto, Codigo, Nome_Cliente, CONVERT(nvarchar(10), DataEmissao, 105) AS DataEmissao FROM dbo.DOCUMENTO_CB WHERE TIPO_DOC = '" & TipoDoc & "' AND EXPORT_EMP = '0' AND EMITIR = '1' AND INVOICESTATUS <> 'A' AND Cod_Cliente NOT IN (SELECT Codigo_Manual  FROM CLIENTES WHERE TIPO_CLIENTE=4)" & filter & "ORDER BY CODIGO_AUTO DESC"
                    myDataAdapterLn.SelectCommand.CommandText = "SELECT Codigo_Auto, Codigo, Cod_Prod, Descricao, TpProd, Linha, Quantidade, Largura, Altura FROM dbo.DOCUMENTO_LN WHERE Cod_Prod <> 'REFDOC' AND EXPORT_EMP = '0' AND CODIGO IN (SELECT Codigo_Auto FROM dbo.DOCUMENTO_CB WHERE TIPO_DOC = '" & TipoDoc & "' AND EXPORT_EMP = '0' AND EMITIR = '1' AND INVOICESTATUS <> 'A' AND Cod_Cliente NOT IN (SELECT Codigo_Manual  FROM CLIENTES WHERE TIPO_CLIENTE=4)" & filter & ")" & orderBy

                    'GT
                Case "22"
                    ' Unlike destination 8, GT here has no Pronto branch and keeps TIPO_CLIENTE 4
                    ' customers.
                    myDataAdapter.SelectCommand.CommandText = "SELECT Codigo_Auto, Codigo, Nome_Cliente, CONVERT(nvarchar(10), DataEmissao, 105) AS DataEmissao FROM dbo.DOCUMENTO_CB WHERE TIPO_DOC = '" & TipoDoc & "' AND EXPORT_GT = '0' AND EXPORT_GRM = '0' AND EMITIR = '1' AND INVOICESTATUS <> 'A'" & filter & "ORDER BY CODIGO_AUTO DESC"
                    ' Lines need both GT and GRM clear, the same line rule as destination 8.
                    myDataAdapterLn.SelectCommand.CommandText = "SELECT Codigo_Auto, Codigo, Cod_Prod, Descricao, TpProd, Linha, Quantidade, Largura, Altura FROM dbo.DOCUMENTO_LN WHERE Cod_Prod <> 'REFDOC' AND EXPORT_GT = '0' AND EXPORT_GRM = '0' AND CODIGO IN (SELECT Codigo_Auto FROM dbo.DOCUMENTO_CB WHERE TIPO_DOC = '" & TipoDoc & "' AND EXPORT_GT = '0' AND EMITIR = '1' AND INVOICESTATUS <> 'A'" & filter & ")" & orderBy

                    'ENC
                Case "23"
                    ' ENC requires only EXPORT_ENC = '0' besides EMITIR and status.
                    myDataAdapter.SelectCommand.CommandText = "SELECT Codigo_Auto, Codigo, Nome_Cliente, CONVERT(nvarchar(10), DataEmissao, 105) AS DataEmissao FROM dbo.DOCUMENTO_CB WHERE TIPO_DOC = '" & TipoDoc & "' AND EXPORT_ENC = '0' AND EMITIR = '1' AND INVOICESTATUS <> 'A'" & filter & "ORDER BY CODIGO_AUTO DESC"
                    myDataAdapterLn.SelectCommand.CommandText = "SELECT Codigo_Auto, Codigo, Cod_Prod, Descricao, TpProd, Linha, Quantidade, Largura, Altura FROM dbo.DOCUMENTO_LN WHERE Cod_Prod <> 'REFDOC' AND EXPORT_ENC = '0' AND CODIGO IN (SELECT Codigo_Auto FROM dbo.DOCUMENTO_CB WHERE TIPO_DOC = '" & TipoDoc & "' AND EXPORT_ENC = '0' AND EMITIR = '1' AND INVOICESTATUS <> 'A'" & filter & ")" & orderBy

                    'RCF
                Case "24"
                    ' Destination 24 uses the same conditions as 14 in another order, and the OR
                    ' again admits type 16 headers with EXPORT_GRM set.
                    myDataAdapter.SelectCommand.CommandText = "SELECT Codigo_Auto, Codigo, Nome_Cliente, CONVERT(nvarchar(10), DataEmissao, 105) AS DataEmissao FROM dbo.DOCUMENTO_CB WHERE TIPO_DOC = '" & TipoDoc & "' AND EXPORT_VND = '0' AND (EXPORT_GRM = '0' OR TIPO_DOC = 16) AND EXPORT_FT = '0' AND EMITIR = '1' AND INVOICESTATUS <> 'A'" & filter & "ORDER BY CODIGO_AUTO DESC"
                    ' Lines need VND, GRM and FT clear with no type exception, whatever the header
                    ' test allowed.
                    myDataAdapterLn.SelectCommand.CommandText = "SELECT Codigo_Auto, Codigo, Cod_Prod, Descricao, TpProd, Linha, Quantidade, Largura, Altura FROM dbo.DOCUMENTO_LN WHERE Cod_Prod <> 'REFDOC' AND EXPORT_VND = '0' AND EXPORT_GRM = '0' AND EXPORT_FT = '0' AND CODIGO IN (SELECT Codigo_Auto FROM dbo.DOCUMENTO_CB WHERE TIPO_DOC = '" & TipoDoc & "' AND EXPORT_VND = '0' AND (EXPORT_GRM = '0' OR TIPO_DOC = 16) AND EXPORT_FT = '0' AND EMITIR = '1' AND INVOICESTATUS <> 'A'" & filter & ")" & orderBy

                    'NC
                Case "25"
                    ' NC checks the single EXPORT_NC flag and keeps the customer exclusion.
                    myDataAdapter.SelectCommand.CommandText = "SELECT Codigo_Auto, Codigo, Nome_Cliente, CONVERT(nvarchar(10), DataEmissao, 105) AS DataEmissao FROM dbo.DOCUMENTO_CB WHERE TIPO_DOC = '" & TipoDoc & "' AND EXPORT_NC = '0' AND EMITIR = '1' AND INVOICESTATUS <> 'A' AND Cod_Cliente NOT IN (SELECT Codigo_Manual  FROM CLIENTES WHERE TIPO_CLIENTE=4)" & filter & "ORDER BY CODIGO_AUTO DESC"
                    myDataAdapterLn.SelectCommand.CommandText = "SELECT Codigo_Auto, Codigo, Cod_Prod, Descricao, TpProd, Linha, Quantidade, Largura, Altura FROM dbo.DOCUMENTO_LN WHERE Cod_Prod <> 'REFDOC' AND EXPORT_NC = '0' AND CODIGO IN (SELECT Codigo_Auto FROM dbo.DOCUMENTO_CB WHERE TIPO_DOC = '" & TipoDoc & "' AND EXPORT_NC = '0' AND EMITIR = '1' AND INVOICESTATUS <> 'A' AND Cod_Cliente NOT IN (SELECT Codigo_Manual  FROM CLIENTES WHERE TIPO_CLIENTE=4)" & filter & ")" & orderBy

            End Select

        Else

            ' The filter text is placed inside the lines subquery as well, so CODIGO, COD_CLIENTE
            ' and DataEmissao there resolve against DOCUMENTO_CB, not DOCUMENTO_LN.
            myDataAdapter.SelectCommand.CommandText = "SELECT Codigo_Auto, Codigo, Nome_Cliente, CONVERT(nvarchar(10), DataEmissao, 105) AS DataEmissao FROM dbo.DOCUMENTO_CB WHERE TIPO_DOC = '" & TipoDoc & "'" & filter & "ORDER BY CODIGO_AUTO DESC"
            ' No EXPORT_, EMITIR, INVOICESTATUS or customer condition applies here. Every header
            ' of the type that matches the year and text filters is listed with all its non-REFDOC
            ' lines, and no billed lines are hidden, because the billed lookup needs EXPORTA.
            myDataAdapterLn.SelectCommand.CommandText = "SELECT Codigo_Auto, Codigo, Cod_Prod, Descricao, TpProd, Linha, Quantidade, Largura, Altura FROM dbo.DOCUMENTO_LN WHERE Cod_Prod <> 'REFDOC' AND CODIGO IN (SELECT CODIGO_AUTO FROM dbo.DOCUMENTO_CB WHERE TIPO_DOC = '" & TipoDoc & "'" & filter & ")" & orderBy

        End If

        ' Each SqlCommand has its own parameter collection, so both commands need the value. It is
        ' added only when a text filter put @FiltroPesquisa into the SQL.
        If (Not IsNothing(filterValue)) Then
            ' AddWithValue takes its type from the .NET String, so the value is sent as nvarchar.
            myDataAdapter.SelectCommand.Parameters.AddWithValue("@FiltroPesquisa", filterValue)
            myDataAdapterLn.SelectCommand.Parameters.AddWithValue("@FiltroPesquisa", filterValue)
        End If

        ' An exception from either Fill or from adding the relation leaves TreeListView as it was,
        ' because Nodes.Clear comes after them.
        Try

            ' Headers must be filled first, since the relation links DOCUMENTO_CB.Codigo_Auto to
            ' DOCUMENTO_LN.Codigo.
            myDataAdapter.Fill(myDataSet, "DOCUMENTO_CB")
            ' The table names given to Fill are the names that the relation and the loops below
            ' look up.
            myDataAdapterLn.Fill(myDataSet, "DOCUMENTO_LN")

            ' With constraints on by default, this adds a unique key on the header ids and a
            ' foreign key on the lines. A line whose header was not fetched makes Add throw, which
            ' is caught below.
            Dim relCabecalho As DataRelation = myDataSet.Relations.Add("relDocs", myDataSet.Tables("DOCUMENTO_CB").Columns("Codigo_Auto"), myDataSet.Tables("DOCUMENTO_LN").Columns("Codigo"))

            ' Maps each header id to the ids of its lines already billed. It is filled only for
            ' the destinations tested on the next line.
            Dim docsExportados As New Dictionary(Of Long, List(Of Long))

            ' This destination list must stay identical to the one in the loop below. Otherwise
            ' the dictionary lookup there fails for headers that have no entry.
            If _tpExportacao = "EXPORTA" And (DocDestino = "1" Or DocDestino = "13" Or DocDestino = "14" Or DocDestino = "24" Or DocDestino = "33" Or DocDestino = "7" Or DocDestino = "16") Then
                ' One DocumentExportTable, built on the same model context, serves the lookup for
                ' every header in the loop.
                Dim docBilled As New DocumentExportTable(Me._modelContext, Nothing, Nothing)
                ' Init is called once, before the first DocumentBilledExportStatus call.
                docBilled.Init()
                ' One lookup is made per loaded header, and an exception from any of them aborts
                ' the whole load through the outer Catch. For destination 33, which has no Case
                ' above, this runs on the single header of the Top 1 query.
                For Each docRow As DataRow In myDataSet.Tables("DOCUMENTO_CB").Rows
                    ' Only headers with a positive Codigo_Auto get an entry.
                    Dim codDocAuto As Long = CType(docRow("Codigo_Auto"), Long)
                    If (IsNumeric(codDocAuto) AndAlso codDocAuto > 0) Then
                        ' Adding the relation already made Codigo_Auto unique in the header table,
                        ' so each id passes this check only once.
                        If (Not docsExportados.Keys.Contains(codDocAuto)) Then
                            docsExportados.Add(codDocAuto, New List(Of Long))
                        End If
                        ' The ids returned are compared with the lines' Codigo_Auto below, and
                        ' matching lines are hidden.
                        Dim docsExportadosList As List(Of Long) = docBilled.DocumentBilledExportStatus(codDocAuto)

                        ' The returned list replaces the empty one added above, and it is the list
                        ' the child loop checks.
                        docsExportados(codDocAuto) = docsExportadosList
                    End If
                Next
            End If

            ' All nodes are rebuilt on every call. BeginUpdate holds repainting until EndUpdate.
            TreeListView.Nodes.Clear()
            TreeListView.BeginUpdate()

            ' One bold Font, derived from the control's font, is shared by every header node built
            ' in this call.
            Dim boldFont As New Font(TreeListView.Font, FontStyle.Bold)

            ' Headers arrive in query order, Codigo_Auto descending, so the newest document
            ' becomes the first node.
            For Each myRow As DataRow In myDataSet.Tables("DOCUMENTO_CB").Rows
                ' The header's Codigo becomes the node text, followed by the customer name and
                ' issue date as subitems.
                Dim parentNode As New TreeListNode(myRow("Codigo").ToString(), 0, 1)
                parentNode.SubItems.Add(myRow("Nome_Cliente").ToString())
                ' DataEmissao arrives already formatted by CONVERT style 105, for example a 7
                ' March 2021 date shows as "07-03-2021".
                parentNode.SubItems.Add(myRow("DataEmissao").ToString())

                ' The node joins the tree before its children are built, and an empty one is taken
                ' out again after the child loop.
                TreeListView.Nodes.Add(parentNode)
                parentNode.Font = boldFont

                ' Through the relation, GetChildRows returns only the lines whose Codigo equals
                ' this header's Codigo_Auto.
                For Each childRow As DataRow In myRow.GetChildRows(relCabecalho)

                    ' OrElse matters here. When no billed list was built, the dictionary is never
                    ' indexed, so a missing key cannot throw.
                    If Not (_tpExportacao = "EXPORTA" And (DocDestino = "1" Or DocDestino = "13" Or DocDestino = "14" Or DocDestino = "24" Or DocDestino = "33" Or DocDestino = "7" Or DocDestino = "16")) _
                    OrElse Not docsExportados(CType(myRow("Codigo_Auto"), Long)).Contains(CType(childRow("Codigo_Auto"), Long)) Then

                        If Not childRow("Cod_Prod").ToString() = "REFDOC" Then

                            ' Child columns are line number, "TpProd - Descricao", a blank that
                            ' keeps the next values aligned, then quantity, width, height, and the
                            ' line id as the last subitem.
                            Dim childNode As New TreeListNode(childRow("Linha").ToString(), 0, 1)
                            ' For example TpProd "V" with Descricao "Vidro 4mm" shows as "V -
                            ' Vidro 4mm".
                            childNode.SubItems.Add(childRow("TpProd").ToString() & " - " & childRow("Descricao").ToString())
                            childNode.SubItems.Add(" ")
                            ' Quantity, width and height are written with ToString as stored, and
                            ' no number formatting is applied here.
                            childNode.SubItems.Add(childRow("Quantidade").ToString())
                            childNode.SubItems.Add(childRow("Largura").ToString())
                            childNode.SubItems.Add(childRow("Altura").ToString())

                            ' This is the line's Codigo_Auto, the same id that was matched against
                            ' the billed list above.
                            childNode.SubItems.Add(childRow("Codigo_Auto").ToString())
                            parentNode.Nodes.Add(childNode)

                        End If

                    End If

                Next

                ' A header whose lines were all billed or filtered out has no children and is
                ' dropped, so only documents with something left to convert stay listed.
                If (parentNode.GetNodeCount(False) = 0) Then
                    ' Removal happens after the child loop, so a header is judged only by the
                    ' lines that passed both the billed check and the REFDOC test.
                    parentNode.Remove()
                End If

            Next

            ' Checkboxes are turned off, yet the first node is still marked Checked, and that
            ' state may be read elsewhere.
            TreeListView.CheckBoxes = False

            Try
                ' The empty Catch covers an empty tree, where Item(0) has no node.
                TreeListView.Nodes.Item(0).Checked = True
            Catch
            End Try

            ' EndUpdate pairs with the BeginUpdate above and lets the control repaint the rebuilt
            ' tree at once.
            TreeListView.EndUpdate()

            ' True means the tree was rebuilt, even when every header was dropped and the tree
            ' ended empty.
            Return True

        Catch ex As Exception
            ' Any failure in the queries, the relation, the billed lookup or the tree building
            ' ends here. It is logged, shown once, and the method returns False.
            _modelContext.LogException(ex)

            ' The user sees one generic message, and the exception detail goes only to
            ' LogException.
            BrirobexComponents.MessageBox.Show("Erro ao carregar linhas!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            ' No exception from the Try block leaves this method; callers learn of the failure
            ' only through this False.
            Return False
        End Try

    End Function

#End Region

End Class
