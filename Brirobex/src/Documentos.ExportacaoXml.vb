' Exports selected sales documents from the DOCUMENTO_CB grid to XML files, one file per document,
' and records each export in the database. The click handler builds a parameterised IN list from
' the selected rows and loads their headers. For each header it first asks Verifica_Exportado_XML
' whether the document was already exported, then asks for a folder and writes the file. The file
' holds the header plus data joined from CLIENTES, FUNCIONARIOS and the DOCUMENTO_LN lines. Only
' after the file is closed does it call Marca_Exportado_XML, so the check and the flag bracket
' each file.
Imports System.Xml
Imports System.Data.SqlClient

Partial Public Class Documentos
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' This exports each selected document to its own XML file and flags it as exported. The run
    ''' stops at the first document that is already flagged, or at a cancelled folder choice.
    ''' With no row selected, an empty list included, there is nothing to export.
    ''' </summary>
    Private Sub ToolStripButton10_Click(sender As Object, e As EventArgs) Handles ToolStripButton10.Click
        ' Holds the placeholder names for the SQL IN clause, kept in step with Codigos_Exportar so
        ' that placeholder @CodN matches list index N.
        Dim Documentos_Exportar As String = String.Empty
        Dim Codigos_Exportar As New List(Of String)

        ' Exiting here means the placeholder list below is never empty when the query is built.
        If DOCUMENTO_CBDataGridView.SelectedRows.Count = 0 Then Exit Sub

        If DOCUMENTO_CBDataGridView.RowCount > 0 Then
            ' Rows are scanned in grid order and only selected ones are taken. With rows 0 and 3
            ' selected, this yields "@Cod0,@Cod1," and two codes in the list.
            For i = 0 To DOCUMENTO_CBDataGridView.RowCount - 1
                If DOCUMENTO_CBDataGridView.Rows(i).Selected Then
                    ' Codigos_Exportar.Count is read before the Add on the next line, so the first
                    ' placeholder is @Cod0 and each later one is one higher.
                    Documentos_Exportar = Documentos_Exportar & "@Cod" & Codigos_Exportar.Count & ","
                    ' The grid's CodDoc cell supplies the value that is matched against the CODIGO
                    ' column in the query.
                    Codigos_Exportar.Add(DOCUMENTO_CBDataGridView.Rows(i).Cells("CodDoc").Value.ToString)
                End If
            Next
            ' Drops the trailing comma, turning "@Cod0,@Cod1," into "@Cod0,@Cod1" so the IN list
            ' is valid SQL.
            If Documentos_Exportar.Substring(Documentos_Exportar.Length - 1, 1) = "," Then Documentos_Exportar = Documentos_Exportar.Remove(Documentos_Exportar.Length - 1, 1)
        End If

        ' One connection is shared by every adapter in this handler. SqlDataAdapter.Fill opens a
        ' closed connection itself and closes it again afterwards.
        Dim datasource As String = My.Settings.BrirobexConnectionString
        Dim myConnection As SqlConnection = New SqlConnection(datasource)
        Dim DOCUMENTO_CABEC As DataSet
        Dim SQL As String = "SELECT Codigo_Auto, Codigo, Cod_Cliente, Data_Pedido, Data_Entrega, Requisicao, " & _
                            "Area_Total, Total_PC, Observacoes, Nome_Cliente, CBarras, Peso_Total, Valor_Base, " & _
                            "Descontos, CstTransp, ValorTotal, ValorIva, AgrvEnergetico, GrandTotal, " & _
                            "Desconto_PP, PercentDescontoPP, ValorDescPP, " & _
                            "PercentDescontoGlobal, DescontosGlobais, DataEmissao, " & _
                            "Total_VD, Cod_Obra, Viatura, Local_Carga, Local_Descarga, Data_Carga, Hora_Carga, " & _
                            "Nome, Morada, Localidade, Cod_Postal, Cidade, Pais, " & _
                            "Tipo_Doc, Criado, Liquidado, CodDocFor, DataDocFor, " & _
                            "Vendedor, ExportCont, Emitir, Total_ML, " & _
                            "AddressTo_Name, AddressTo_Detail, AddressTo_City, " & _
                            "AddressTo_PostalCode, AddressTo_Country " & _
                            "FROM DOCUMENTO_CB " & _
                            "WHERE CODIGO IN ( " & Documentos_Exportar & ")"
        ' The query text contains only placeholder names. The actual codes go in as parameters in
        ' the loop below, one per placeholder.
        Dim TabelaCabec As SqlDataAdapter = New SqlDataAdapter(SQL, myConnection)
        For n = 0 To Codigos_Exportar.Count - 1
            ' Parameter names are rebuilt with the same "@Cod" & index rule used for the
            ' placeholder string, so each name matches its position in the IN list.
            TabelaCabec.SelectCommand.Parameters.AddWithValue("@Cod" & n, Codigos_Exportar(n))
        Next
        DOCUMENTO_CABEC = New DataSet()
        ' Headers come back in the order the database returns them, not in grid selection order.
        ' That is the order in which files are written and checked.
        TabelaCabec.Fill(DOCUMENTO_CABEC, "DOCUMENTO_CB")
        Dim Row_DOC_CABEC As DataRow
        For Each Row_DOC_CABEC In DOCUMENTO_CABEC.Tables("DOCUMENTO_CB").Rows
            ' The check runs per document, just before its file is written. Documents handled
            ' earlier in this loop already have their files written and their flags set, and they
            ' stay that way when a later one stops the run.
            If Verifica_Exportado_XML(Row_DOC_CABEC("CODIGO").ToString) = True Then
                BrirobexComponents.MessageBox.Show("Não pode exportar este documento!" & vbLf & vbCr & _
                                            "Este documento já foi exportado.", _
                                            Application.ProductName, _
                                            MessageBoxButtons.OK, _
                                            MessageBoxIcon.Exclamation)
                ' Leaving here also skips the success message at the end, even if some files were
                ' already written.
                Exit Sub
            End If
            Dim DirFicheiro As String = String.Empty
            Dim caminho As String
            ' A new folder dialog is shown for every document, so each file can go to a different
            ' folder.
            Dim DirDialog As FolderBrowserDialog = New FolderBrowserDialog

            With DirDialog
                .RootFolder = System.Environment.SpecialFolder.Desktop
                ' Preselects this folder each time. The user's previous choice is not carried over
                ' to the next document.
                .SelectedPath = "C:\Brirobex"
                .Description = "Escolha a pasta para onde vai exportar"

                If .ShowDialog = System.Windows.Forms.DialogResult.OK Then
                    DirFicheiro = .SelectedPath.ToString()
                Else
                    ' Cancelling stops the whole run, not just the current document. Files already
                    ' written and flagged stay as they are.
                    Exit Sub
                End If
            End With

            ' Slashes in the document code are replaced because they would otherwise act as path
            ' separators. A code "A/7" becomes file "A_7.XML" in the chosen folder.
            caminho = DirFicheiro & "\" & Row_DOC_CABEC("CODIGO").ToString.Replace("/", "_") & ".XML"
            Dim xWriter As XmlTextWriter = New XmlTextWriter(caminho, Nothing)
            ' The XML declaration is written verbatim as raw text, since WriteStartDocument is
            ' never called. Indented formatting takes effect for the elements written after it.
            xWriter.WriteRaw("<?xml version= ""1.0"" encoding=""ISO-8859-1""?>")
            xWriter.Formatting = Formatting.Indented
            ' The document's shape is DOCUMENTO > CABECALHO, holding header fields, customer
            ' fields, the seller name, and then LINHAS with one LINHA per line. LINHAS therefore
            ' sits inside CABECALHO.
            xWriter.WriteStartElement("DOCUMENTO")
            xWriter.WriteStartElement("CABECALHO")
            ' Every value is converted with ToString before going through RCE. A database NULL
            ' (DBNull) becomes an empty string, so a null column produces an empty element rather
            ' than a missing one.
            xWriter.WriteElementString("Codigo_Auto", RCE(Row_DOC_CABEC("Codigo_Auto").ToString))
            xWriter.WriteElementString("Codigo", RCE(Row_DOC_CABEC("Codigo").ToString))
            xWriter.WriteElementString("Cod_Cliente", RCE(Row_DOC_CABEC("Cod_Cliente").ToString))
            xWriter.WriteElementString("Nome_Cliente", RCE(Row_DOC_CABEC("Nome_Cliente").ToString))
            xWriter.WriteElementString("DataEmissao", RCE(Row_DOC_CABEC("DataEmissao").ToString))
            xWriter.WriteElementString("Data_Pedido", RCE(Row_DOC_CABEC("Data_Pedido").ToString))
            xWriter.WriteElementString("Data_Entrega", RCE(Row_DOC_CABEC("Data_Entrega").ToString))
            xWriter.WriteElementString("Requisicao", RCE(Row_DOC_CABEC("Requisicao").ToString))
            xWriter.WriteElementString("Area_Total", RCE(Row_DOC_CABEC("Area_Total").ToString))
            xWriter.WriteElementString("Total_PC", RCE(Row_DOC_CABEC("Total_PC").ToString))
            xWriter.WriteElementString("Observacoes", RCE(Row_DOC_CABEC("Observacoes").ToString))
            xWriter.WriteElementString("CBarras", RCE(Row_DOC_CABEC("CBarras").ToString))
            xWriter.WriteElementString("Peso_Total", RCE(Row_DOC_CABEC("Peso_Total").ToString))
            xWriter.WriteElementString("Valor_Base", RCE(Row_DOC_CABEC("Valor_Base").ToString))
            xWriter.WriteElementString("Descontos", RCE(Row_DOC_CABEC("Descontos").ToString))
            xWriter.WriteElementString("CstTransp", RCE(Row_DOC_CABEC("CstTransp").ToString))
            xWriter.WriteElementString("ValorTotal", RCE(Row_DOC_CABEC("ValorTotal").ToString))
            xWriter.WriteElementString("ValorIva", RCE(Row_DOC_CABEC("ValorIva").ToString))
            xWriter.WriteElementString("AgrvEnergetico", RCE(Row_DOC_CABEC("AgrvEnergetico").ToString))
            xWriter.WriteElementString("GrandTotal", RCE(Row_DOC_CABEC("GrandTotal").ToString))
            xWriter.WriteElementString("Desconto_PP", RCE(Row_DOC_CABEC("Desconto_PP").ToString))
            xWriter.WriteElementString("PercentDescontoPP", RCE(Row_DOC_CABEC("PercentDescontoPP").ToString))
            xWriter.WriteElementString("ValorDescPP", RCE(Row_DOC_CABEC("ValorDescPP").ToString))
            xWriter.WriteElementString("Total_VD", RCE(Row_DOC_CABEC("Total_VD").ToString))
            xWriter.WriteElementString("Cod_Obra", RCE(Row_DOC_CABEC("Cod_Obra").ToString))
            xWriter.WriteElementString("Viatura", RCE(Row_DOC_CABEC("Viatura").ToString))
            xWriter.WriteElementString("Local_Carga", RCE(Row_DOC_CABEC("Local_Carga").ToString))
            xWriter.WriteElementString("Local_Descarga", RCE(Row_DOC_CABEC("Local_Descarga").ToString))
            xWriter.WriteElementString("Data_Carga", RCE(Row_DOC_CABEC("Data_Carga").ToString))
            xWriter.WriteElementString("Hora_Carga", RCE(Row_DOC_CABEC("Hora_Carga").ToString))
            xWriter.WriteElementString("AddressTo_Name", RCE(Row_DOC_CABEC("AddressTo_Name").ToString))
            xWriter.WriteElementString("AddressTo_Detail", RCE(Row_DOC_CABEC("AddressTo_Detail").ToString))
            xWriter.WriteElementString("AddressTo_City", RCE(Row_DOC_CABEC("AddressTo_City").ToString))
            xWriter.WriteElementString("AddressTo_PostalCode", RCE(Row_DOC_CABEC("AddressTo_PostalCode").ToString))
            xWriter.WriteElementString("AddressTo_Country", RCE(Row_DOC_CABEC("AddressTo_Country").ToString))

            ' The customer address written to the file comes from CLIENTES, matched by
            ' CODIGO_MANUAL against the document's Cod_Cliente. It does not use the Morada and
            ' Localidade columns selected from DOCUMENTO_CB above.
            Dim Clientesc As String = "SELECT Morada,Localidade,Cod_Postal,Cidade,Pais,NIF,Telefone_1,Telemovel " & _
                                        "FROM CLIENTES " & _
                                        "WHERE CODIGO_MANUAL = @Cod_Cliente"
            Dim TabelaCliC As SqlDataAdapter = New SqlDataAdapter(Clientesc, myConnection)
            TabelaCliC.SelectCommand.Parameters.AddWithValue("@Cod_Cliente", Row_DOC_CABEC("COD_CLIENTE").ToString)
            Dim DOCUMENTO_CliC As DataSet = New DataSet()
            TabelaCliC.Fill(DOCUMENTO_CliC, "CLIENTES")
            Dim Row_Cliente As DataRow
            ' One set of eight customer elements is written per matching CLIENTES row. No match
            ' writes none, and duplicate matches repeat the whole set inside the same CABECALHO.
            For Each Row_Cliente In DOCUMENTO_CliC.Tables("CLIENTES").Rows
                xWriter.WriteElementString("Morada", RCE(Row_Cliente("Morada").ToString))
                xWriter.WriteElementString("Localidade", RCE(Row_Cliente("Localidade").ToString))
                xWriter.WriteElementString("Cod_Postal", RCE(Row_Cliente("Cod_Postal").ToString))
                xWriter.WriteElementString("Cidade", RCE(Row_Cliente("Cidade").ToString))
                xWriter.WriteElementString("Pais", RCE(Row_Cliente("Pais").ToString))
                xWriter.WriteElementString("NIF", RCE(Row_Cliente("NIF").ToString))
                xWriter.WriteElementString("Telefone_1", RCE(Row_Cliente("Telefone_1").ToString))
                xWriter.WriteElementString("Telemovel", RCE(Row_Cliente("Telemovel").ToString))
            Next

            ' These header fields are written after the customer block, so element order in the
            ' file follows the sequence of writes here, not the SELECT column order.
            xWriter.WriteElementString("Tipo_Doc", RCE(Row_DOC_CABEC("Tipo_Doc").ToString))
            xWriter.WriteElementString("Criado", RCE(Row_DOC_CABEC("Criado").ToString))
            xWriter.WriteElementString("Liquidado", RCE(Row_DOC_CABEC("Liquidado").ToString))
            xWriter.WriteElementString("CodDocFor", RCE(Row_DOC_CABEC("CodDocFor").ToString))
            xWriter.WriteElementString("DataDocFor", RCE(Row_DOC_CABEC("DataDocFor").ToString))
            ' The Vendedor element receives the employee's name. The document stores a code that
            ' is matched against FUNCIONARIOS.CODCONTABILISTICO.
            Dim Funcionarios As String = "SELECT Nome " & _
                                        "FROM FUNCIONARIOS " & _
                                        "WHERE CODCONTABILISTICO = @Vendedor"
            Dim TabelaVendedor As SqlDataAdapter = New SqlDataAdapter(Funcionarios, myConnection)
            TabelaVendedor.SelectCommand.Parameters.AddWithValue("@Vendedor", Row_DOC_CABEC("Vendedor").ToString)
            Dim DOCUMENTO_Vendedor As DataSet = New DataSet()
            TabelaVendedor.Fill(DOCUMENTO_Vendedor, "FUNCIONARIOS")
            Dim Row_Vendedor As DataRow
            ' As with the customer, no matching employee means no Vendedor element, and several
            ' matches write several.
            For Each Row_Vendedor In DOCUMENTO_Vendedor.Tables("FUNCIONARIOS").Rows
                xWriter.WriteElementString("Vendedor", RCE(Row_Vendedor("Nome").ToString))
            Next

            xWriter.WriteElementString("ExportCont", RCE(Row_DOC_CABEC("ExportCont").ToString))
            xWriter.WriteElementString("Emitir", RCE(Row_DOC_CABEC("Emitir").ToString))
            xWriter.WriteElementString("Total_ML", RCE(Row_DOC_CABEC("Total_ML").ToString))
            ' LINHAS is opened here and stays open until the end-element calls after the line
            ' loop.
            xWriter.WriteStartElement("LINHAS")

            Dim SQLDOCLIN As String
            ' Line rows are keyed by the header's Codigo_Auto, not its Codigo. The subquery looks
            ' up Codigo_Auto from the document code so the lines can be found from the code alone.
            SQLDOCLIN = "SELECT Codigo, Cod_Prod, Quantidade, Largura, Altura, " & _
                        "CBarras, Area, Peso_Unit, Peso_TL, Notas, TpProd, " & _
                        "CaixaDp, Cod_Prod_Dp, CaixaTrp, Cod_Prod_Trp, " & _
                        "Descricao, ArestaMM, Area_Unit, Preco_M2, Preco_Unit, " & _
                        "Descontos, Preco_Total, Desconto_1, Desconto_2, Desconto_3, " & _
                        "NArestasLarg, NArestasAlt, Instalacao, " & _
                        "NPerfilAlt, NPerfilLarg, Forma, Linha, UMedida, " & _
                        "Valor1, Valor2, Valor3, PrecoBase, ValorCXDP, ValorCXTP, " & _
                        "Taxa_Iva, Valor_Iva, Referencia, MdCalc, ChMdCalc, CPrdDesc, QtCPrd " & _
                        "FROM DOCUMENTO_LN " & _
                        "WHERE CODIGO = (SELECT Codigo_Auto FROM DOCUMENTO_CB WHERE CODIGO IN (@Codigo))"
            Dim TabelaLin As SqlDataAdapter = New SqlDataAdapter(SQLDOCLIN, myConnection)
            TabelaLin.SelectCommand.Parameters.AddWithValue("@Codigo", Row_DOC_CABEC("CODIGO").ToString)
            Dim DOC_LN As DataSet = New DataSet()
            TabelaLin.Fill(DOC_LN, "DOCUMENTO_LN")
            Dim Row_DOC_LN As DataRow
            For Each Row_DOC_LN In DOC_LN.Tables("DOCUMENTO_LN").Rows
                ' Each line gets its own LINHA element, closed at the end of this loop body.
                xWriter.WriteStartElement("LINHA")
                xWriter.WriteElementString("Codigo", RCE(Row_DOC_LN("Codigo").ToString))
                xWriter.WriteElementString("TpProd", RCE(Row_DOC_LN("TpProd").ToString))
                xWriter.WriteElementString("Descricao", RCE(Row_DOC_LN("Descricao").ToString))
                xWriter.WriteElementString("Cod_Prod", RCE(Row_DOC_LN("Cod_Prod").ToString))
                xWriter.WriteElementString("Quantidade", RCE(Row_DOC_LN("Quantidade").ToString))
                xWriter.WriteElementString("Largura", RCE(Row_DOC_LN("Largura").ToString))
                xWriter.WriteElementString("Altura", RCE(Row_DOC_LN("Altura").ToString))
                xWriter.WriteElementString("CBarras", RCE(Row_DOC_LN("CBarras").ToString))
                xWriter.WriteElementString("Area", RCE(Row_DOC_LN("Area").ToString))
                xWriter.WriteElementString("Peso_Unit", RCE(Row_DOC_LN("Peso_Unit").ToString))
                xWriter.WriteElementString("Peso_TL", RCE(Row_DOC_LN("Peso_TL").ToString))
                xWriter.WriteElementString("Notas", RCE(Row_DOC_LN("Notas").ToString))
                xWriter.WriteElementString("CaixaDp", RCE(Row_DOC_LN("CaixaDp").ToString))
                xWriter.WriteElementString("Cod_Prod_Dp", RCE(Row_DOC_LN("Cod_Prod_Dp").ToString))
                xWriter.WriteElementString("CaixaTrp", RCE(Row_DOC_LN("CaixaTrp").ToString))
                xWriter.WriteElementString("Cod_Prod_Trp", RCE(Row_DOC_LN("Cod_Prod_Trp").ToString))
                xWriter.WriteElementString("ArestaMM", RCE(Row_DOC_LN("ArestaMM").ToString))
                xWriter.WriteElementString("Area_Unit", RCE(Row_DOC_LN("Area_Unit").ToString))
                xWriter.WriteElementString("Preco_M2", RCE(Row_DOC_LN("Preco_M2").ToString))
                xWriter.WriteElementString("Preco_Unit", RCE(Row_DOC_LN("Preco_Unit").ToString))
                xWriter.WriteElementString("Descontos", RCE(Row_DOC_LN("Descontos").ToString))
                xWriter.WriteElementString("Preco_Total", RCE(Row_DOC_LN("Preco_Total").ToString))
                xWriter.WriteElementString("Desconto_1", RCE(Row_DOC_LN("Desconto_1").ToString))
                xWriter.WriteElementString("Desconto_2", RCE(Row_DOC_LN("Desconto_2").ToString))
                xWriter.WriteElementString("Desconto_3", RCE(Row_DOC_LN("Desconto_3").ToString))
                xWriter.WriteElementString("NArestasLarg", RCE(Row_DOC_LN("NArestasLarg").ToString))
                xWriter.WriteElementString("NArestasAlt", RCE(Row_DOC_LN("NArestasAlt").ToString))
                xWriter.WriteElementString("Instalacao", RCE(Row_DOC_LN("Instalacao").ToString))
                xWriter.WriteElementString("NPerfilAlt", RCE(Row_DOC_LN("NPerfilAlt").ToString))
                xWriter.WriteElementString("NPerfilLarg", RCE(Row_DOC_LN("NPerfilLarg").ToString))
                xWriter.WriteElementString("Forma", RCE(Row_DOC_LN("Forma").ToString))
                xWriter.WriteElementString("Linha", RCE(Row_DOC_LN("Linha").ToString))
                xWriter.WriteElementString("UMedida", RCE(Row_DOC_LN("UMedida").ToString))
                xWriter.WriteElementString("Valor1", RCE(Row_DOC_LN("Valor1").ToString))
                xWriter.WriteElementString("Valor2", RCE(Row_DOC_LN("Valor2").ToString))
                xWriter.WriteElementString("Valor3", RCE(Row_DOC_LN("Valor3").ToString))
                xWriter.WriteElementString("PrecoBase", RCE(Row_DOC_LN("PrecoBase").ToString))
                xWriter.WriteElementString("ValorCXDP", RCE(Row_DOC_LN("ValorCXDP").ToString))
                xWriter.WriteElementString("ValorCXTP", RCE(Row_DOC_LN("ValorCXTP").ToString))
                xWriter.WriteElementString("Taxa_Iva", RCE(Row_DOC_LN("Taxa_Iva").ToString))
                xWriter.WriteElementString("Valor_Iva", RCE(Row_DOC_LN("Valor_Iva").ToString))
                xWriter.WriteElementString("Referencia", RCE(Row_DOC_LN("Referencia").ToString))
                xWriter.WriteElementString("MdCalc", RCE(Row_DOC_LN("MdCalc").ToString))
                xWriter.WriteElementString("ChMdCalc", RCE(Row_DOC_LN("ChMdCalc").ToString))
                xWriter.WriteElementString("CPrdDesc", RCE(Row_DOC_LN("CPrdDesc").ToString))
                xWriter.WriteElementString("QtCPrd", RCE(Row_DOC_LN("QtCPrd").ToString))
                ' Closes the current LINHA so the next line starts a sibling element.
                xWriter.WriteEndElement()
            Next
            ' These three calls close, in order, LINHAS, CABECALHO and DOCUMENTO, matching the
            ' three start-element calls still open.
            xWriter.WriteEndElement()
            xWriter.WriteEndElement()
            xWriter.WriteEndElement()
            ' The file is closed before the document is flagged. If writing fails with an
            ' exception first, the flag is never set.
            xWriter.Close()
            ' Setting the flag after each file means a later cancel or an already-exported stop
            ' does not undo the flags of documents finished earlier.
            Marca_Exportado_XML(Row_DOC_CABEC("CODIGO").ToString)
        Next
        ' Shown once, after the loop finishes without an early exit, however many documents were
        ' exported.
        BrirobexComponents.MessageBox.Show("Documento exportado com sucesso.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
    End Sub

    ''' <summary>
    ''' Sets EXPORT_XML to 1 on every DOCUMENTO_CB row whose CODIGO matches. It uses its own
    ''' connection, separate from the one the export handler shares among its adapters.
    ''' </summary>
    Private Function Marca_Exportado_XML(ByVal CodDocX As String)
        Dim cnnConnection As SqlConnection = Nothing
        Dim cmdCommand As SqlCommand
        Dim StrSqlQuery As String = String.Empty
        Dim Result_Execute As String
        Dim datasource As String = My.Settings.BrirobexConnectionString

        Try
            cnnConnection = New SqlConnection(datasource)

            cmdCommand = New SqlCommand

            cmdCommand.CommandType = CommandType.Text
            cmdCommand.CommandText = "UPDATE DOCUMENTO_CB " & _
                                    "SET EXPORT_XML = 1 " & _
                                    "where CODIGO = @CodDocX"
            ' The code is bound as a parameter, so slashes or quotes in it reach SQL Server as
            ' data.
            cmdCommand.Parameters.AddWithValue("@CodDocX", CodDocX)

            cmdCommand.Connection = cnnConnection
            cnnConnection.Open()
            ' The affected-row count is stored but not used further. A code that matches no row
            ' simply updates nothing, with no message.
            Result_Execute = cmdCommand.ExecuteNonQuery()

        Catch ex As Exception
            ' A failure is reported to the user but not rethrown, so the export loop carries on to
            ' the next document.
            BrirobexComponents.MessageBox.Show("Erro ao marcar documento exportado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            cnnConnection.Close()
        End Try

        ' Returns 0 whether or not the update succeeded. The caller ignores the value, so success
        ' cannot be detected from it.
        Return 0
    End Function

    ''' <summary>
    ''' Reports whether a document's EXPORT_XML flag is set, and the export handler stops the run
    ''' when this returns True.
    ''' </summary>
    Private Function Verifica_Exportado_XML(ByVal CodDocX As String)
        Dim cnnConnection As SqlConnection = Nothing
        Dim cmdCommand As SqlCommand
        Dim Result_Execute As Boolean = False
        Dim datasource As String = My.Settings.BrirobexConnectionString

        Try
            cnnConnection = New SqlConnection(datasource)

            cmdCommand = New SqlCommand

            cmdCommand.CommandType = CommandType.Text
            cmdCommand.CommandText = "SELECT EXPORT_XML FROM DOCUMENTO_CB " & _
                                    "where CODIGO = @CodDocX"
            cmdCommand.Parameters.AddWithValue("@CodDocX", CodDocX)

            cmdCommand.Connection = cnnConnection
            cnnConnection.Open()
            ' ExecuteScalar returns the first column of the first row, or Nothing when no row
            ' matches. Nothing converts to False, so an unknown code counts as not exported.
            Result_Execute = cmdCommand.ExecuteScalar()
        Catch ex As Exception
            ' The message text is chosen from the idioma setting. A value not listed here leaves
            ' msg with whatever it held before.
            Select Case My.Settings.idioma
                Case "de-DE"
                    msg = "Erro ao verificar documento exportado!"
                Case "fr-FR"
                    msg = "Erro ao verificar documento exportado!"
                Case "en-EN"
                    msg = "Error verifying exported document!"
                Case "pt-PT"
                    msg = "Erro ao verificar documento exportado!"
            End Select

            BrirobexComponents.MessageBox.Show(msg, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

            ' Any error, including a value that cannot convert to Boolean, returns True. The
            ' caller then treats the document as already exported and stops the run.
            Result_Execute = True
        Finally
            cnnConnection.Close()
        End Try

        ' The result comes straight from the EXPORT_XML value read above, or True after an error.
        Return Result_Execute
    End Function

End Class
