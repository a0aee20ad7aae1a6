' Holds the context-menu, discount and unlock handlers of the Documentos form. Two handlers build
' FastReport reports with SQL text set at run time: one compares each line of the selected
' document with a price taken from another document type, and one lists every document shown in
' DOCUMENTO_CBDataGridView. The discount button asks for a percentage and rewrites every line of
' the open document in SQL, either from the line total or from PRECO_M2 times a measure. After a
' successful discount it calls Actualiza_Linhas, Calcula_Totais_Documento and Carrega_Linhas, in
' that order, to refresh the form. The open document is identified by Codigo_AutoTextBox, and the
' grid row by Nrow.
Imports Brirobex.Funcoes_Partilhadas
Imports System.Data.SqlClient
Imports System.Data.Odbc
Imports System.Collections.Generic
Imports Brirobex.MensagensAlerta
Imports Brirobex.Variaveis_Publicas
Imports BrirobexComponents
Imports System.Drawing.Printing

Partial Public Class Documentos
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each report handler below declares a local variable with this same name, so inside those
    ''' methods the local instance is used and this field is not touched.
    ''' </summary>
    Protected WithEvents Report As FastReport.Report

#Region " OBJECTOS_MENU_CONTEXTUAL_FICHEIROS"

    ''' <summary>
    ''' Builds a per-line margin report for the grid row at Nrow, pairing each line with the most
    ''' recent matching line of a tipo_doc 14 document.
    ''' </summary>
    Private Sub MargensDeDocumentoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MargensDeDocumentoToolStripMenuItem.Click
        '' exemplo de relatório de stocks
        Dim codDoc_Auto As Long

        ' testar se existe documento seleccionado
        If DOCUMENTO_CBDataGridView.RowCount = 0 Then
            ' With no rows there is no document to report on, so the handler stops after the
            ' warning.
            BrirobexComponents.MessageBox.Show("Nenhum documento seleccionado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        Else
            ' pega no codigo auto do documento.
            codDoc_Auto = CStr(GetCodigoAutoDocumento(DOCUMENTO_CBDataGridView.Rows(Nrow).Cells("CodDoc").Value.ToString))

            Dim query As String = String.Empty
            ' The new report is loaded, given its query, shown and disposed within this method.
            Dim Report As New FastReport.Report

#Region "linha_do_documento"
            ' obtem linha do documento
            query = String.Empty
            ' Returns one row per line of the document. The upc columns come from the OUTER APPLY
            ' below and feed the margin columns.
            query &= "SELECT" & vbCrLf
            query &= "    dcb.Codigo" & vbCrLf
            query &= "    ,dln.Linha" & vbCrLf
            query &= "    ,dln.Cod_Prod" & vbCrLf
            query &= "    ,p.Descricao" & vbCrLf
            query &= "    ,dln.Quantidade" & vbCrLf
            query &= "    ,upc.codigo AS PrecoCompraDocumento" & vbCrLf
            query &= "    ,ISNULL(upc.datadocfor ,upc.dataemissao) AS PrecoCompraData" & vbCrLf
            ' Counts whole days from the supplier document date, or from the emission date when
            ' that is null, up to the server's current date.
            query &= "    ,DATEDIFF(day, ISNULL(upc.datadocfor ,upc.dataemissao), GETDATE()) AS PrecoCompraDias" & vbCrLf
            query &= "    ,upc.preco_unit AS PrecoCompraUnit" & vbCrLf
            ' The selling unit price is the line total divided by its quantity, rounded to 3
            ' places.
            query &= "    ,CAST(ROUND(dln.Preco_Total / dln.Quantidade, 3) AS DECIMAL(18,3)) AS PrecoVendaUnit" & vbCrLf
            query &= "    ,CAST(ROUND((dln.Preco_Total / dln.Quantidade) - upc.preco_unit, 3) AS" &
    " DECIMAL(18,3)) AS MargemUnitaria" & vbCrLf
            ' The percentage is a ratio, not times 100. For example, selling unit 30 and cost unit
            ' 25 give MargemUnitaria 5.000 and MargemPercent 0.200.
            query &= "    ,CAST(ROUND(((dln.Preco_Total / dln.Quantidade) - upc.preco_unit) / upc.preco_unit, 3)" &
    " AS DECIMAL(18,3)) AS MargemPercent" & vbCrLf
            query &= "    ,dln.Preco_Total AS PrecoVenda" & vbCrLf
            ' The total margin is unrounded. With Preco_Total 120, Quantidade 4 and cost unit 25
            ' it gives 120 - 100 = 20.
            query &= "    ,dln.Preco_Total - (upc.preco_unit * dln.Quantidade) AS Margem" & vbCrLf
            query &= "FROM Documento_Ln dln" & vbCrLf
            query &= "LEFT OUTER JOIN Documento_Cb dcb ON dln.Codigo = dcb.Codigo_Auto" & vbCrLf
            query &= "LEFT OUTER JOIN Produtos p ON dln.Cod_Prod = p.Codigo" & vbCrLf
            ' OUTER APPLY keeps lines that have no matching row. Their upc columns are NULL, so
            ' every column computed from upc.preco_unit is NULL as well.
            query &= "OUTER APPLY" & vbCrLf
            query &= "    (" & vbCrLf
            ' TOP(1) together with ORDER BY dataemissao DESC picks the line from the latest
            ' emission date.
            query &= "        SELECT TOP(1)" & vbCrLf
            query &= "            dvcb.codigo AS codigo" & vbCrLf
            query &= "            ,dvcb.dataemissao AS dataemissao" & vbCrLf
            query &= "            ,dvcb.DataDocFor AS datadocfor" & vbCrLf
            ' The reference unit price is that line's total over its quantity, cast to
            ' DECIMAL(18,3).
            query &= "            ,ROUND(CAST(dvln.preco_total / dvln.quantidade AS DECIMAL(18,3)), 3) AS" &
    " preco_unit" & vbCrLf
            query &= "        FROM documento_ln dvln" & vbCrLf
            query &= "        LEFT OUTER JOIN documento_cb dvcb ON dvln.codigo = dvcb.codigo_auto" & vbCrLf
            query &= "        WHERE" & vbCrLf
            ' Only emitted documents and lines whose export_ntc is 0 count, and only lines for the
            ' same product as the outer line.
            query &= "            dvcb.tipo_doc = 14 AND" & vbCrLf
            query &= "            dvcb.emitir = 1 AND" & vbCrLf
            query &= "            dvcb.export_ntc = 0 AND" & vbCrLf
            query &= "            dvln.export_ntc = 0 AND" & vbCrLf
            query &= "            dvln.cod_prod = dln.Cod_Prod" & vbCrLf
            query &= "        ORDER BY" & vbCrLf
            query &= "            dvcb.dataemissao DESC" & vbCrLf
            query &= "    ) upc -- UltimoPrecoCusto" & vbCrLf

            ' codDoc_Auto is a Long, so the concatenated text can only be a number.
            query &= "WHERE dcb.Codigo_Auto = " & codDoc_Auto.ToString() & vbCrLf

            query &= "ORDER BY dcb.Codigo_Auto, dln.Codigo_Auto" & vbCrLf

#End Region
            Try
                ' Any exception while loading or changing connections, not only a missing file,
                ' ends in the "not found" message.
                Report.Load(My.Settings.Reports & "\StockOrcamentoMargem.frx")

                ' Define Conneção por defeito
                For i As Integer = 0 To Report.Dictionary.Connections.Count - 1
                    ' Every connection stored in the .frx is pointed at the application's own
                    ' database before the query runs. The report must also define a table data
                    ' source named ADOQuery1 for the next step.
                    Report.Dictionary.Connections(i).ConnectionString = My.Settings.BrirobexConnectionString
                Next
            Catch
                BrirobexComponents.MessageBox.Show("Ficheiro de relatório não encontrado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End Try

            'Define Query do Relatorio
            CType(Report.GetDataSource("ADOQuery1"), FastReport.Data.TableDataSource).SelectCommand = query

            ' define numero de botões visiveis na pre-visualização
            FastReport.Utils.Config.PreviewSettings.Buttons = FastReport.PreviewButtons.All

            ' PreviewSettings.Buttons was set on the global FastReport config, so the setting
            ' stays for later previews. The report is disposed once Show returns.
            Report.Show()
            Report.Dispose()
        End If

    End Sub

    ''' <summary>
    ''' Lists every document currently in the grid, not just the selected one. With an empty grid
    ''' nothing happens.
    ''' </summary>
    Private Sub ListagemDeDocumentosToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListagemDeDocumentosToolStripMenuItem.Click
        Dim codDoc_Auto As String = String.Empty
        Dim Report As FastReport.Report

        ' pega no codigo auto do documento.
        If DOCUMENTO_CBDataGridView.RowCount <> 0 Then
            For Each row As DataGridViewRow In Me.DOCUMENTO_CBDataGridView.Rows
                ' Takes the third cell of each row, doubles any single quote and appends "','".
                ' For rows A and B this gives A','B','.
                codDoc_Auto += row.Cells(2).Value.ToString.Replace("'", "''") & "','"
            Next
            ' Dropping the last two characters and prefixing a quote turns A','B',' into 'A','B'
            ' for the IN list.
            codDoc_Auto = "'" & codDoc_Auto.Remove(codDoc_Auto.Length - 2, 2)
            ' define qual o report a fazer
            Report = New FastReport.Report
            Try
                Report.Load(My.Settings.Reports & "\ListaDocumentos.frx")

                ' Define Conneção por defeito
                For i As Integer = 0 To Report.Dictionary.Connections.Count - 1
                    Report.Dictionary.Connections(i).ConnectionString = My.Settings.BrirobexConnectionString
                Next
            Catch
                BrirobexComponents.MessageBox.Show("Ficheiro de relatório não encontrado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End Try

            Try
                With CType(Report.GetDataSource("ADOQuery1"), FastReport.Data.TableDataSource)
                    ' Only the four listed idiomas assign msg, so any other value leaves msg
                    ' holding whatever it held before.
                    Dim idioma = My.Settings.idioma
                    'Configura a mensagem de acordo com o idioma definido
                    Select Case idioma
                        Case "de-DE"
                            msg = "Deseja incluir na listagem os documentos temporários?"
                        Case "fr-FR"
                            msg = "Deseja incluir na listagem os documentos temporários?"
                        Case "en-EN"
                            msg = "Do you wish to include the temporary documents?"
                        Case "pt-PT"
                            msg = "Deseja incluir na listagem os documentos temporários?"
                    End Select

                    ' Answering No limits the list to documents with EMITIR = 1. Yes keeps
                    ' temporary documents too. Both orders are by DataEmissao.
                    If BrirobexComponents.MessageBox.Show(msg, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                        .SelectCommand = "SELECT * FROM DOCUMENTO_CB WHERE CODIGO_AUTO IN (" & codDoc_Auto & ") AND (EMITIR = 1) order by DataEmissao"
                    Else
                        .SelectCommand = "SELECT * FROM DOCUMENTO_CB WHERE CODIGO_AUTO IN (" & codDoc_Auto & ") order by DataEmissao"
                    End If
                End With

                ' The report's mmDocumento text object is given the form caption as its heading.
                Dim t As FastReport.TextObject = CType(Report.FindObject("mmDocumento"), FastReport.TextObject)
                t.Text = Me.Text
            Catch
                ' A missing ADOQuery1 data source or mmDocumento object raises an exception inside
                ' this Try, and the report is not shown.
                BrirobexComponents.MessageBox.Show("Campos do relatório não encontrados!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End Try

            ' define numero de botões visiveis na pre-visualização
            FastReport.Utils.Config.PreviewSettings.Buttons = FastReport.PreviewButtons.All

            ' Unlike the margin report, this report is not disposed after Show.
            Report.Show()
        End If
    End Sub

#End Region

#Region " INTRODUÇÃO_LINHAS_SECUNDARIO"

    ''' <summary>
    ''' Reloads DOCUMENTO_LN with the lines of the document selected in AdvTree1, then reads that
    ''' document's VAT exemption.
    ''' </summary>
    Private Sub AdvTree1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            ' Cells(7) of the selected node holds the Codigo_Auto. Any failure is ignored and
            ' leaves the lines grid as it was.
            Me.DOCUMENTO_LNTableAdapter.FillByCodSelec(Me.BrirobexDataSet.DOCUMENTO_LN, CLng(Me.AdvTree1.SelectedNode.Cells(7).Text.ToString))
            ' para detectar se é isento de iva
            RIsencaoCodeDatabaseRead(CLng(Me.AdvTree1.SelectedNode.Cells(7).Text.ToString))
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Asks for one discount percentage and applies it to every line of the open document.
    ''' </summary>
    Private Sub btnAdicionaDesconto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdicionaDesconto.Click
        Dim xdesc As String = Nothing
        ' xdesc starts as Nothing, which is not numeric, so the prompt always shows at least once.
        ' Non-numeric text asks again.
        Do While Not IsNumeric(xdesc)
            xdesc = InputBox("Aplicar desconto a todas as linhas." & vbCrLf & "Introduza o valor de desconto a aplicar :", Application.ProductName)
            ' Cancel or an empty answer returns an empty string, which equals Nothing in a VB
            ' string comparison, so the handler exits without changes.
            If xdesc = Nothing Then
                Exit Sub
            End If
        Loop
        ' tenta verificar percentagem desconto maior que 100.
        If Val(xdesc.Replace(",", ".")) > 100 Then
            BrirobexComponents.MessageBox.Show("Percentagem de desconto inválida!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        ' verifica se factor de desconto por total se linha ou por precp_vidro
        If Verifica_Descontos_Totais() = True Then
            ' A comma or a period reads as the decimal mark in any culture, so the value applied
            ' is the one checked against 100 above.
            Aplica_Desconto_Total_Linha(Val(xdesc.Replace(",", ".")))
        Else
            Aplica_Desconto_Preco_Vidro(Val(xdesc.Replace(",", ".")))
        End If

    End Sub

    ''' <summary>
    ''' Applies VDesco to every line of the document whose CODIGO is Codigo_AutoTextBox, using each
    ''' line's current total as the base.
    ''' </summary>
    Private Sub Aplica_Desconto_Total_Linha(ByVal VDesco As Double)
        Dim Sqlconn As SqlConnection = Nothing
        Dim SqlCMD As SqlCommand
        Dim SqlReturn As Integer = 0
        Dim Connection_String As String = My.Settings.BrirobexConnectionString

        Try
            Sqlconn = New SqlConnection(Connection_String)
            SqlCMD = New SqlCommand
            SqlCMD.CommandType = CommandType.Text

            ' Restores the gross total first. SQL evaluates PRECO_TOTAL+DESCONTOS with the old
            ' DESCONTOS, so a line stored at 90 net after a discount of 10 goes back to 100. The
            ' Replace keeps VDesco in period-decimal form for SQL, so 12,5 under pt-PT becomes
            ' 12.5.
            SqlCMD.CommandText = "UPDATE DOCUMENTO_LN SET DESCONTO_1=" & VDesco.ToString.Replace(",", ".") & ",DESCONTO_2=0,DESCONTO_3=0,PRECO_TOTAL=PRECO_TOTAL+DESCONTOS WHERE CODIGO = @codigo"
            ' The parameter stays in the command's Parameters collection, so every later statement
            ' that reuses SqlCMD still binds @codigo.
            SqlCMD.Parameters.AddWithValue("@codigo", Me.Codigo_AutoTextBox.Text)
            SqlCMD.Connection = Sqlconn
            Sqlconn.Open()
            SqlReturn = SqlCMD.ExecuteNonQuery()

            SqlCMD.CommandType = CommandType.Text
            ' This must follow the restore. Taking the discount from an already discounted total
            ' would compound it. At 20%, the gross 100 gives DESCONTOS 20.
            SqlCMD.CommandText = "UPDATE DOCUMENTO_LN SET DESCONTOS=PRECO_TOTAL*DESCONTO_1/100 WHERE CODIGO = @codigo"
            SqlCMD.Connection = Sqlconn
            SqlReturn = SqlCMD.ExecuteNonQuery()

            SqlCMD.CommandType = CommandType.Text
            SqlCMD.CommandText = "UPDATE DOCUMENTO_LN SET PRECO_TOTAL=round(PRECO_TOTAL-DESCONTOS,2) WHERE CODIGO = @codigo"
            SqlCMD.Connection = Sqlconn
            SqlReturn = SqlCMD.ExecuteNonQuery()

            SqlCMD.CommandType = CommandType.Text
            ' VAT is taken from the net total. For example, net 80 at TAXA_IVA 23 gives 18.40.
            SqlCMD.CommandText = "UPDATE DOCUMENTO_LN SET VALOR_IVA=round(PRECO_TOTAL*TAXA_IVA/100,2) WHERE CODIGO = @codigo"
            SqlCMD.Connection = Sqlconn
            SqlReturn = SqlCMD.ExecuteNonQuery()
        Catch vErr As Exception
            Dim idioma = My.Settings.idioma
            'Configura a mensagem de acordo com o idioma definido
            Select Case idioma
                Case "de-DE"
                    msg = "Erro ao aplicar desconto às linhas!"
                Case "fr-FR"
                    msg = "Erro ao aplicar desconto às linhas!"
                Case "en-EN"
                    msg = "Error applying discount!"
                Case "pt-PT"
                    msg = "Erro ao aplicar desconto às linhas!"
            End Select
            BrirobexComponents.MessageBox.Show(msg, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            SqlReturn = 99999
        Finally
            ' The connection is closed on both paths. On success only, the form then refreshes.
            Sqlconn.Close()
            If SqlReturn <> 99999 Then
                Dim idioma = My.Settings.idioma
                'Configura a mensagem de acordo com o idioma definido
                Select Case idioma
                    Case "de-DE"
                        msg = "Desconto aplicado às linhas com sucesso!"
                    Case "fr-FR"
                        msg = "Desconto aplicado às linhas com sucesso!"
                    Case "en-EN"
                        msg = "Discount applyed sucefully!"
                    Case "pt-PT"
                        msg = "Desconto aplicado às linhas com sucesso!"
                End Select
                BrirobexComponents.MessageBox.Show(msg, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                ' The lines are refreshed first, then the document totals are recalculated from
                ' them. Any error while reloading the lines is ignored.
                Actualiza_Linhas()
                Calcula_Totais_Documento(Me.Codigo_AutoTextBox.Text, Me.Cod_ClienteTextBox.Text)
                Try
                    Carrega_Linhas(Me.Codigo_AutoTextBox.Text)
                Catch
                End Try
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Does the same as Aplica_Desconto_Total_Linha, but first rebuilds each line total from
    ''' PRECO_M2 and a measure chosen by the product's calculation mode.
    ''' </summary>
    Private Sub Aplica_Desconto_Preco_Vidro(ByVal VDesco As Double)
        Dim Sqlconn As SqlConnection = Nothing
        Dim SqlCMD As SqlCommand
        Dim SqlReturn As Integer = 0
        Dim Connection_String As String = My.Settings.BrirobexConnectionString

        Try
            Sqlconn = New SqlConnection(Connection_String)
            SqlCMD = New SqlCommand
            SqlCMD.CommandType = CommandType.Text

            ' This is the same restore step as the total-line method: DESCONTO_1 is replaced, the
            ' other two discounts are cleared and the old DESCONTOS is added back.
            SqlCMD.CommandText = "UPDATE DOCUMENTO_LN SET DESCONTO_1=" & VDesco.ToString.Replace(",", ".") & ",DESCONTO_2=0,DESCONTO_3=0,PRECO_TOTAL=PRECO_TOTAL+DESCONTOS WHERE CODIGO = @codigo"
            SqlCMD.Parameters.AddWithValue("@codigo", Me.Codigo_AutoTextBox.Text)
            SqlCMD.Connection = Sqlconn
            Sqlconn.Open()
            SqlReturn = SqlCMD.ExecuteNonQuery()

            'abre conneção 2
            'cria dataset a partir da query para trabalhar os preços de vidro.
            ''' ler todas as linhas 
            Dim Sqlconn_2 As New SqlConnection(My.Settings.BrirobexConnectionString)
            ' The lines are read after the restore, on a separate connection that the adapter
            ' opens and closes itself. Only COD_PROD and CODIGO_AUTO are used from this snapshot.
            Dim SqlDa_2 As New SqlDataAdapter("SELECT * FROM DOCUMENTO_LN WHERE CODIGO = @codigo", Sqlconn_2)
            SqlDa_2.SelectCommand.Parameters.AddWithValue("@codigo", Me.Codigo_AutoTextBox.Text)
            Dim SQLDS_2 As New DataSet
            SqlDa_2.Fill(SQLDS_2, "DOCUMENTO_LN")

            ''' loop para ler todas as linhas de documento
            For Each row As DataRow In SQLDS_2.Tables("DOCUMENTO_LN").Rows
                Dim TIPO As String
                ' GetModoCalculo picks the measure that rebuilds PRECO_TOTAL from PRECO_M2: "1"
                ' uses peso_tl, "2" QUANTIDADE and "3" AREA. For example, PRECO_M2 20 by AREA 2.5
                ' gives 50, and a 10% DESCONTO_1 then gives DESCONTOS 5. Mode 4 and any other mode
                ' keep the total restored above. After the loop PRECO_TOTAL becomes 45, net of
                ' DESCONTOS.
                TIPO = GetModoCalculo(row.Item("COD_PROD").ToString)

                ' GetModoCalculo returns text, so the mode is compared with the strings "1", "2",
                ' "3" and "4".
                If TIPO = CStr(1) Then ' preco por kilo

                    SqlCMD.CommandType = CommandType.Text
                    ' Each rebuild targets one line by its CODIGO_AUTO, while the statements
                    ' before and after the loop cover the whole document by CODIGO.
                    SqlCMD.CommandText = "UPDATE DOCUMENTO_LN SET PRECO_TOTAL=((PRECO_M2*peso_tl)) WHERE CODIGO_AUTO = " & row.Item("CODIGO_AUTO").ToString
                    SqlCMD.Connection = Sqlconn
                    SqlReturn = SqlCMD.ExecuteNonQuery()

                    SqlCMD.CommandType = CommandType.Text
                    SqlCMD.CommandText = "UPDATE DOCUMENTO_LN SET DESCONTOS=(PRECO_total*DESCONTO_1/100) WHERE CODIGO_auto = " & row.Item("CODIGO_AUTO").ToString
                    SqlCMD.Connection = Sqlconn
                    SqlReturn = SqlCMD.ExecuteNonQuery()

                ElseIf TIPO = CStr(2) Then ' quantidades

                    SqlCMD.CommandType = CommandType.Text
                    SqlCMD.CommandText = "UPDATE DOCUMENTO_LN SET PRECO_TOTAL=((PRECO_M2*QUANTIDADE)) WHERE CODIGO_AUTO = " & row.Item("CODIGO_AUTO").ToString
                    SqlCMD.Connection = Sqlconn
                    SqlReturn = SqlCMD.ExecuteNonQuery()

                    SqlCMD.CommandType = CommandType.Text
                    SqlCMD.CommandText = "UPDATE DOCUMENTO_LN SET DESCONTOS=(PRECO_total*DESCONTO_1/100) WHERE CODIGO_auto = " & row.Item("CODIGO_AUTO").ToString
                    SqlCMD.Connection = Sqlconn
                    SqlReturn = SqlCMD.ExecuteNonQuery()

                ElseIf TIPO = CStr(3) Then ' area

                    SqlCMD.CommandType = CommandType.Text
                    SqlCMD.CommandText = "UPDATE DOCUMENTO_LN SET PRECO_TOTAL=((PRECO_M2*AREA)) WHERE CODIGO_AUTO = " & row.Item("CODIGO_AUTO").ToString
                    SqlCMD.Connection = Sqlconn
                    SqlReturn = SqlCMD.ExecuteNonQuery()

                    SqlCMD.CommandType = CommandType.Text
                    SqlCMD.CommandText = "UPDATE DOCUMENTO_LN SET DESCONTOS=(PRECO_total*DESCONTO_1/100) WHERE CODIGO_auto = " & row.Item("CODIGO_AUTO").ToString
                    SqlCMD.Connection = Sqlconn
                    SqlReturn = SqlCMD.ExecuteNonQuery()

                ElseIf TIPO = CStr(4) Then ' volumes


                End If
            Next

            ' As in Aplica_Desconto_Total_Linha, every line's discount is taken from its gross
            ' total and the total is left net of it.
            SqlCMD.CommandType = CommandType.Text
            SqlCMD.CommandText = "UPDATE DOCUMENTO_LN SET DESCONTOS=PRECO_TOTAL*DESCONTO_1/100 WHERE CODIGO = @codigo"
            SqlCMD.Connection = Sqlconn
            SqlReturn = SqlCMD.ExecuteNonQuery()

            SqlCMD.CommandType = CommandType.Text
            SqlCMD.CommandText = "UPDATE DOCUMENTO_LN SET PRECO_TOTAL=round(PRECO_TOTAL-DESCONTOS,2) WHERE CODIGO = @codigo"
            SqlCMD.Connection = Sqlconn
            SqlReturn = SqlCMD.ExecuteNonQuery()

            SqlCMD.CommandType = CommandType.Text
            ' VAT runs after the loop, so it is taken from the net totals of every line.
            SqlCMD.CommandText = "UPDATE DOCUMENTO_LN SET VALOR_IVA=round(PRECO_TOTAL*TAXA_IVA/100,2) WHERE CODIGO = @codigo"
            SqlCMD.Connection = Sqlconn
            SqlReturn = SqlCMD.ExecuteNonQuery()
        Catch vErr As Exception
            Dim idioma = My.Settings.idioma
            'Configura a mensagem de acordo com o idioma definido
            Select Case idioma
                Case "de-DE"
                    msg = "Erro ao aplicar desconto às linhas!"
                Case "fr-FR"
                    msg = "Erro ao aplicar desconto às linhas!"
                Case "en-EN"
                    msg = "Error applying discount!"
                Case "pt-PT"
                    msg = "Erro ao aplicar desconto às linhas!"
            End Select
            BrirobexComponents.MessageBox.Show(msg, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            SqlReturn = 99999
        Finally
            Sqlconn.Close()
            If SqlReturn <> 99999 Then
                Dim idioma = My.Settings.idioma
                'Configura a mensagem de acordo com o idioma definido
                Select Case idioma
                    Case "de-DE"
                        msg = "Desconto aplicado às linhas com sucesso!"
                    Case "fr-FR"
                        msg = "Desconto aplicado às linhas com sucesso!"
                    Case "en-EN"
                        msg = "Discount applyed sucefully!"
                    Case "pt-PT"
                        msg = "Desconto aplicado às linhas com sucesso!"
                End Select
                BrirobexComponents.MessageBox.Show(msg, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                Actualiza_Linhas()
                Calcula_Totais_Documento(Me.Codigo_AutoTextBox.Text, Me.Cod_ClienteTextBox.Text)
                Try
                    Carrega_Linhas(Me.Codigo_AutoTextBox.Text)
                Catch
                End Try
            End If
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Clears the INEDIT flag of the open document, but only when InEditCheck returns "_legacy" and
    ''' the password dialog returns OK.
    ''' </summary>
    Private Sub DesbloquearDocumentoAbertoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DesbloquearDocumentoAbertoToolStripMenuItem.Click
        Dim ret As String = InEditCheck(False)
        If Not IsNothing(ret) Then
            ' A Nothing result does nothing. Any other value only shows the message asking the
            ' user to close the document on every workstation and wait before reopening it.
            If ret = "_legacy" Then
                Dim InEditPassForm As New InEditPass
                Dim resultPassword As System.Windows.Forms.DialogResult
                resultPassword = InEditPassForm.ShowDialog()

                If resultPassword = Windows.Forms.DialogResult.OK Then
                    ' The unlock attempt is logged with user, date, time, form caption and
                    ' document code before the confirmation is asked.
                    Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & "Desbloquear Documento Aberto" & Me.CodigoTextBox2.Text)

                    Dim result As System.Windows.Forms.DialogResult = _
                        BrirobexComponents.MessageBox.Show("Atenção, só deverá efectuar este passo caso o documento bloqueado não esteja aberto por nenhum utilizador!" + vbCrLf + "Deseja continuar?", Application.ProductName, _
                            MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                    If result = Windows.Forms.DialogResult.Yes Then


                        Dim SqlconN As SqlConnection = Nothing
                        Dim SqlCMD As SqlCommand
                        Dim conn_string As String = My.Settings.BrirobexConnectionString
                        Dim s As String = String.Empty

                        Try
                            SqlconN = New SqlConnection(conn_string)
                            SqlCMD = New SqlCommand
                            SqlCMD.CommandType = CommandType.Text
                            ' The statement matches on CODIGO, the code from CodigoTextBox2, so
                            ' every header row with that code is unlocked.
                            SqlCMD.CommandText = "UPDATE DOCUMENTO_CB SET INEDIT = 0 WHERE CODIGO = @codigo"
                            SqlCMD.Parameters.AddWithValue("@codigo", Me.CodigoTextBox2.Text)
                            SqlCMD.Connection = SqlconN

                            SqlconN.Open()
                            s = CStr(SqlCMD.ExecuteScalar())
                        Catch ex As Exception
                            '' mensagem de erro ao executar a operação desejada.
                            BrirobexComponents.MessageBox.Show("Erro ao desbloquear documento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Finally
                            SqlconN.Close()
                            BrirobexComponents.MessageBox.Show("Documento desbloqueado", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                        End Try
                    End If
                End If
            Else
                ' Shown for any InEditCheck result other than Nothing and "_legacy".
                BrirobexComponents.MessageBox.Show("Certifique-se que o documento está fechado em todos os postos." & vbCrLf & "Aguarde 1 minuto e abra, novamente, o documento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        End If


    End Sub

    Private Function Desbloqueia_Doc_aberto(ByVal CodDocAberto As String)

    End Function

    ''' <summary>
    ''' Logs the request, then opens EstadoOrdem as a child form of Principal for the grid row at
    ''' Nrow.
    ''' </summary>
    Private Sub EstadoDoDocumentoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EstadoDoDocumentoToolStripMenuItem.Click
        Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & "Estado Documento " & Me.CodigoTextBox2.Text)
        ' The CodDoc text goes to EstadoOrdem as it is shown in the grid, without the Codigo_Auto
        ' lookup used by the margin report.
        Principal.AddChildFormArgs(GetType(EstadoOrdem), sender, New Object() {DOCUMENTO_CBDataGridView.Rows(Nrow).Cells("CodDoc").Value.ToString}, True, Nothing)
    End Sub

    ''' <summary>
    ''' Lets only the digits 0 to 9 and control keys such as Backspace reach the text box, so
    ''' decimal separators and minus signs are refused.
    ''' </summary>
    Private Sub Quant_SegurancaTextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        'verifica se  é  numérico
        If "0123456789".IndexOf(e.KeyChar) = -1 And Not Char.IsControl(e.KeyChar) Then
            ' Setting Handled stops the character from being inserted.
            e.Handled = True
            Return
        End If
    End Sub

End Class
