' Lets the user pick a customer and one or more products, then opens a FastReport listing that
' customer's document lines for those products. Loading the form and the refresh button fill both
' grids from the typed dataset. The two search boxes refill a grid by name or NIF, or by code or
' description, according to which menu item in each pair is checked. The report button reads the
' grid selections, builds a SQL SELECT, loads the report file, points its connections at the
' application connection string and replaces the ADOQuery1 command before showing it.
Imports FastReport

Public Class MapaClienteProduto

    Private Sub CLIENTESBindingNavigatorSaveItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Validate pushes the value of the cell being edited into the binding source, so EndEdit
        ' and Update also write that last change.
        Me.Validate()
        Me.CLIENTESBindingSource.EndEdit()
        Me.CLIENTESTableAdapter.Update(Me.BrirobexDataSet.CLIENTES)

    End Sub

    Private Sub MapaClienteProduto_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Products are loaded with FillByDistinctCodigo here, but clearing the product search box
        ' uses FillByDistinctCodigoTodos, so the two lists come from different adapter queries.
        Me.PRODUTOSTableAdapter.FillByDistinctCodigo(Me.BrirobexDataSet.PRODUTOS)
        Me.CLIENTESTableAdapter.Fill(Me.BrirobexDataSet.CLIENTES)

    End Sub

    Private Sub ToolStripButton2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        ' Repeats the Load fills, which drops any search filter even though the search text boxes
        ' keep their text.
        Me.PRODUTOSTableAdapter.FillByDistinctCodigo(Me.BrirobexDataSet.PRODUTOS)
        Me.CLIENTESTableAdapter.Fill(Me.BrirobexDataSet.CLIENTES)
    End Sub

    Private Sub NomeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NomeToolStripMenuItem.Click
        ' Each pair of menu items acts as a radio choice read by the TextChanged handlers below;
        ' switching the choice does not re-run the search until the text changes.
        Me.NIFToolStripMenuItem.Checked = False
        Me.NomeToolStripMenuItem.Checked = True
    End Sub

    Private Sub NIFToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NIFToolStripMenuItem.Click
        Me.NomeToolStripMenuItem.Checked = False
        Me.NIFToolStripMenuItem.Checked = True
    End Sub

    Private Sub CodigoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CodigoToolStripMenuItem.Click
        Me.DescricaoToolStripMenuItem.Checked = False
        Me.CodigoToolStripMenuItem.Checked = True
    End Sub

    Private Sub DescricaoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DescricaoToolStripMenuItem.Click
        Me.CodigoToolStripMenuItem.Checked = False
        Me.DescricaoToolStripMenuItem.Checked = True
    End Sub

    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        Dim i As Integer
        Dim k As Integer
        Dim Cod As String
        Dim Condicao As String
        Dim linhas As Integer
        Cod = ""
        Condicao = ""
        linhas = 0

        ' If several customer rows are selected, the last one in grid order wins; if none is
        ' selected, k stays 0 and the query filters on Cod_Cliente '0'. A CodCliente value that is
        ' not an integer makes CInt throw.
        For row = 0 To Me.CLIENTESDataGridView.RowCount - 1
            If Me.CLIENTESDataGridView.Rows(row).Selected = True Then
                k = CInt(Me.CLIENTESDataGridView.Rows(row).Cells.Item("CodCliente").Value.ToString)
            End If
        Next

        ' The count of selected products only decides which branch builds the IN list, and zero
        ' stops before any report work.
        For row = 0 To Me.PRODUTOSDataGridView.RowCount - 1
            If Me.PRODUTOSDataGridView.Rows(row).Selected = True Then
                linhas += 1
            End If
        Next

        If linhas = 0 Then
            BrirobexComponents.MessageBox.Show("Nenhum produto seleccionado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        If linhas > 1 Then
            For row = 0 To Me.PRODUTOSDataGridView.RowCount - 1
                If Me.PRODUTOSDataGridView.Rows(row).Selected = True Then
                    ' Each code is quoted, with single quotes doubled so it cannot end the
                    ' literal, and followed by a comma. Codes A1 and B2 give 'A1','B2', and the
                    ' next line strips that trailing comma.
                    Cod = Cod & "'" & Me.PRODUTOSDataGridView.Rows(row).Cells.Item("CodProduto").Value.ToString.Replace("'", "''") & "',"
                End If
            Next
            Cod = Cod.Remove(Cod.Length - 1, 1)
            ' Joins document lines to their headers on Codigo = Codigo_Auto, keeps only Tipo_Doc
            ' 1, 11 and 13 for the chosen customer, and sorts by product code so each product's
            ' lines stay together.
            Condicao = "SELECT dbo.DOCUMENTO_CB.Tipo_Doc, dbo.DOCUMENTO_CB.Codigo AS CodFactura, dbo.DOCUMENTO_CB.Cod_Cliente, dbo.DOCUMENTO_CB.Nome_Cliente, dbo.DOCUMENTO_CB.DataEmissao, dbo.DOCUMENTO_LN.Cod_Prod, dbo.DOCUMENTO_LN.Descricao, dbo.DOCUMENTO_LN.Quantidade, dbo.DOCUMENTO_LN.Preco_M2, dbo.DOCUMENTO_LN.Desconto_1, dbo.DOCUMENTO_LN.Desconto_2, dbo.DOCUMENTO_LN.Desconto_3 FROM dbo.DOCUMENTO_LN INNER JOIN dbo.DOCUMENTO_CB ON dbo.DOCUMENTO_LN.Codigo = dbo.DOCUMENTO_CB.Codigo_Auto WHERE (dbo.DOCUMENTO_LN.Cod_Prod IN (" & Cod.ToString & ")) AND (dbo.DOCUMENTO_CB.Cod_Cliente = '" & k.ToString & "') AND (dbo.DOCUMENTO_CB.Tipo_Doc IN ('1', '11', '13')) ORDER BY dbo.DOCUMENTO_LN.Cod_Prod"
        Else
            For row = 0 To Me.PRODUTOSDataGridView.RowCount - 1
                If Me.PRODUTOSDataGridView.Rows(row).Selected = True Then
                    ' With exactly one selected row, this builds a single quoted code, so the
                    ' query below has the same form as the multi-product one.
                    Cod = "'" & Me.PRODUTOSDataGridView.Rows(row).Cells.Item("CodProduto").Value.ToString.Replace("'", "''") & "'"
                End If
            Next
            Condicao = "SELECT dbo.DOCUMENTO_CB.Tipo_Doc, dbo.DOCUMENTO_CB.Codigo AS CodFactura, dbo.DOCUMENTO_CB.Cod_Cliente, dbo.DOCUMENTO_CB.Nome_Cliente, dbo.DOCUMENTO_CB.DataEmissao, dbo.DOCUMENTO_LN.Cod_Prod, dbo.DOCUMENTO_LN.Descricao, dbo.DOCUMENTO_LN.Quantidade, dbo.DOCUMENTO_LN.Preco_M2, dbo.DOCUMENTO_LN.Desconto_1, dbo.DOCUMENTO_LN.Desconto_2, dbo.DOCUMENTO_LN.Desconto_3 FROM dbo.DOCUMENTO_LN INNER JOIN dbo.DOCUMENTO_CB ON dbo.DOCUMENTO_LN.Codigo = dbo.DOCUMENTO_CB.Codigo_Auto WHERE (dbo.DOCUMENTO_LN.Cod_Prod IN (" & Cod.ToString & ")) AND (dbo.DOCUMENTO_CB.Cod_Cliente = '" & k.ToString & "') AND (dbo.DOCUMENTO_CB.Tipo_Doc IN ('1', '11', '13')) ORDER BY dbo.DOCUMENTO_LN.Cod_Prod"
        End If


        Dim reportFile2 As New Report
        Try
            ' The report file is read from the folder in the Reports setting. A failure here or
            ' while setting the connections is reported as a missing file.
            reportFile2.Load(My.Settings.Reports.ToString & "\Mapa_Produtos_Cliente.frx")
            ' Every connection in the report dictionary is overwritten, so the connection saved in
            ' the report design is never used.
            For i = 0 To reportFile2.Dictionary.Connections.Count - 1
                reportFile2.Dictionary.Connections(i).ConnectionString = My.Settings.BrirobexConnectionString
            Next

        Catch ex As Exception
            BrirobexComponents.MessageBox.Show("Ficheiro de relatório não encontrado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            reportFile2.Dispose()
            Exit Sub
        End Try

        Try
            ' If ADOQuery1 is absent or is not a TableDataSource, the assignment fails and the
            ' catch reports missing report fields.
            CType(reportFile2.GetDataSource("ADOQuery1"), FastReport.Data.TableDataSource).SelectCommand = Condicao
        Catch ex As Exception
            BrirobexComponents.MessageBox.Show("Campos do relatório não encontrados!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            reportFile2.Dispose()
            Exit Sub
        End Try

        ' PreviewSettings is shared configuration, so this button set also applies to any later
        ' preview in the same process.
        FastReport.Utils.Config.PreviewSettings.Buttons = (PreviewButtons.Print Or PreviewButtons.Open Or PreviewButtons.Save Or PreviewButtons.Email Or PreviewButtons.Find Or PreviewButtons.Zoom Or PreviewButtons.Outline Or PreviewButtons.PageSetup Or PreviewButtons.Edit Or PreviewButtons.Watermark Or PreviewButtons.Navigator Or PreviewButtons.Close Or PreviewButtons.Design)

        reportFile2.Show()
        reportFile2.Dispose()
    End Sub

    ''' <summary>
    ''' The typed text is wrapped in % wildcards for a contains-style match, and empty text restores
    ''' the full customer list. If neither menu item is checked, the grid is left as it is.
    ''' </summary>
    Private Sub txtClientSearch_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtClientSearch.TextChanged
        If Me.NomeToolStripMenuItem.Checked = True Then
            If txtClientSearch.Text = "" Then
                Me.CLIENTESTableAdapter.Fill(Me.BrirobexDataSet.CLIENTES)
                Exit Sub
            Else
                Me.CLIENTESTableAdapter.FillByNome(Me.BrirobexDataSet.CLIENTES, "%" & txtClientSearch.Text & "%")
            End If
        End If
        If Me.NIFToolStripMenuItem.Checked = True Then
            If txtClientSearch.Text = "" Then
                Me.CLIENTESTableAdapter.Fill(Me.BrirobexDataSet.CLIENTES)
                Exit Sub
            Else
                Me.CLIENTESTableAdapter.FillByNIF(Me.BrirobexDataSet.CLIENTES, "%" & txtClientSearch.Text & "%")
            End If
        End If
    End Sub

    Private Sub txtProdSearch_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtProdSearch.TextChanged
        ' Works like the customer search: % wildcards around the text, and empty text reloads the
        ' distinct product list.
        If Me.CodigoToolStripMenuItem.Checked = True Then
            If txtProdSearch.Text = "" Then
                Me.PRODUTOSTableAdapter.FillByDistinctCodigoTodos(Me.BrirobexDataSet.PRODUTOS)
                Exit Sub
            Else
                Me.PRODUTOSTableAdapter.FillByCodigoTodos(Me.BrirobexDataSet.PRODUTOS, "%" & txtProdSearch.Text & "%")
            End If
        End If
        If Me.DescricaoToolStripMenuItem.Checked = True Then
            If txtProdSearch.Text = "" Then
                Me.PRODUTOSTableAdapter.FillByDistinctCodigoTodos(Me.BrirobexDataSet.PRODUTOS)
                Exit Sub
            Else
                Me.PRODUTOSTableAdapter.FillByDescricaoTodos(Me.BrirobexDataSet.PRODUTOS, "%" & txtProdSearch.Text & "%")
            End If
        End If
    End Sub
End Class
