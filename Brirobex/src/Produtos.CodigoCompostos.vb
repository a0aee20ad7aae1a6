' Handlers in the partial Produtos form that react to a product code change, manage the product's
' component (composto) grid, print category listings and create sub-categories. When the code
' changes, the form loads the product's image and decides whether stock fields apply. It then
' fills the stock figures, sets the impairment/damaged button and builds a price grid from one
' parameterized UNION query. Component rows follow an add, then save or cancel cycle, tracked by
' NewComposto and m_blnCloseEnabled, and the form's close button stays disabled until that cycle
' ends. Form-level state shared across handlers includes EditReg, novoprod, hit, CatSelec and
' SubCatSelec.
Imports System.Data.SqlClient
Imports Brirobex.Model

Partial Public Class Produtos
    Inherits System.Windows.Forms.Form

    Private Sub CodigoTextBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CodigoTextBox.TextChanged

        ' Keep the previous image so it can be disposed only after the PictureBox points at its
        ' replacement; disposing it first would leave the control drawing a disposed image.
        Dim oldImage As Image = Me.PictureBox1.Image
        Try
            ' The file image is copied into a new Bitmap inside Using, so the file is released
            ' when fileImage is disposed and the displayed copy does not hold it open. A missing
            ' file, bad path or unreadable image all fall to the Catch.
            Using fileImage As Image = Image.FromFile(GetImgProds() & "\" & Me.CodigoTextBox.Text & ".png")
                Me.PictureBox1.Image = New Bitmap(fileImage)
            End Using
        Catch ex As Exception
            Me.PictureBox1.Image = My.Resources.noimage
        End Try
        ' Runs on both the loaded and the fallback path, so each code change releases the image
        ' shown before it.
        If oldImage IsNot Nothing Then oldImage.Dispose()

        'Artigos com código do sistema
        'NÃO VERIFICA EXISTÊNCIAS
        If CodigoTextBox.Text.Trim = My.Settings.ArtigoLivre.ToString Or CodigoTextBox.Text.Trim = My.Settings.ArtigoFSE.ToString Or CodigoTextBox.Text.Trim = My.Settings.ArtigoAFT.ToString Then

            ' The three system article codes from settings skip every stock query and the price
            ' grid: stock controls are hidden and the handler returns here. For example, if the
            ' trimmed text equals My.Settings.ArtigoLivre, nothing below runs.
            ApplyScreenMode("NoStock")
            Exit Sub

        Else
            'Verifica o tipo de inventário do produto para alterar informações sobre existência
            If Not EditReg AndAlso (CodigoTextBox.Text.Trim.Length > 0) Then
                ' The product is loaded only outside edit mode and only for a non-blank code.
                ' During editing, or for an empty code, control goes straight to the default
                ' screen mode.
                Dim product = New ProdutosTable(_modelContext, Nothing, CodigoTextBox.Text.Trim)
                ' On a failed load, the cancel button (ToolStripButton3) is clicked before leaving, as on
                ' a failed save, so the screen is left in browse mode.
                If Not product.Refresh() Then
                    BrirobexComponents.MessageBox.Show("erro ao obter produto!", Application.ProductName, MessageBoxButtons.OK, _
                                          MessageBoxIcon.Warning)
                    Me.ToolStripButton3.PerformClick()
                    Exit Sub
                Else
                    ' An inventory type of "F" is treated like the system codes: stock controls
                    ' hidden, no stock figures and no price grid.
                    If product.TipoInventario = "F" Then
                        ApplyScreenMode("NoStock")
                        Exit Sub
                    End If
                End If
            End If
        End If

        ' With no argument, ApplyScreenMode shows the stock controls again. This is needed because
        ' a previous code may have left them hidden.
        ApplyScreenMode()

        ' Hidden first, then shown again only by the checks below, so it never carries over from
        ' the previous product.
        Me.BtnImparidades.Visible = False

        'Defines carregamento de existências atual
        Me.ExistenciasTextBox.Text = Executa_Query_Retorna_Scalar_String("SELECT Existencias FROM Produtos WHERE Codigo = '" & Me.CodigoTextBox.Text.Replace("'", "''") & "'", "", "Erro ao obter existências de produto!", "?")
        ' Single quotes in the code are doubled so the text stays inside the SQL literal. "?" is
        ' passed as the last argument, as with Existencias above.
        Me.Existen_DisponTextbox.Text = Executa_Query_Retorna_Scalar_String("SELECT Existen_Dispon FROM Produtos WHERE Codigo = '" & Me.CodigoTextBox.Text.Replace("'", "''") & "'", "", "Erro ao obter existências disponíveis de produto!", "?")
        Me.Existen_EncomTextBox.Text = Executa_Query_Retorna_Scalar_String("SELECT Existen_Encom FROM Produtos WHERE Codigo = '" & Me.CodigoTextBox.Text.Replace("'", "''") & "'", "", "Erro ao obter existências encomendadas de produto!", "?")


        'Testa imparidades
        impIQuant = -1
        ' All five totals are reset before the lookups, so a value from the previous product
        ' cannot survive into the test below.
        impDQuant = -1
        impRIQuant = -1
        impRDQuant = -1
        dmgQuant = -1
        ' ISNULL(SUM(...), 0) yields 0 when no rows match. A result of -1 therefore comes only
        ' from the "-1" passed as the last argument, never from real data.
        impIQuant = Executa_Query_Retorna_Scalar_String("SELECT ISNULL(SUM(DepreciationQuantity), 0) FROM Product_ImpAndDep WHERE IsActive = 1 AND Type = 'I' AND ProductCode = '" & Me.CodigoTextBox.Text.Replace("'", "''") & "'", "", "Erro ao obter Imparidades de produto (I)!", "-1")
        impDQuant = Executa_Query_Retorna_Scalar_String("SELECT ISNULL(SUM(DepreciationQuantity), 0) FROM Product_ImpAndDep WHERE IsActive = 1 AND Type = 'D' AND ProductCode = '" & Me.CodigoTextBox.Text.Replace("'", "''") & "'", "", "Erro ao obter Imparidades de produto (D)!", "-1")
        impRIQuant = Executa_Query_Retorna_Scalar_String("SELECT ISNULL(SUM(ReversalQuantity), 0) FROM Product_ImpAndDep WHERE IsActive = 1 AND Type = 'RI' AND ProductCode = '" & Me.CodigoTextBox.Text.Replace("'", "''") & "'", "", "Erro ao obter Reversão de Imparidades de produto (RI)!", "-1")
        impRDQuant = Executa_Query_Retorna_Scalar_String("SELECT ISNULL(SUM(ReversalQuantity), 0) FROM Product_ImpAndDep WHERE IsActive = 1 AND Type = 'RD' AND ProductCode = '" & Me.CodigoTextBox.Text.Replace("'", "''") & "'", "", "Erro ao obter Reversão de Imparidades de produto (RD)!", "-1")

        'Testa Danificados
        dmgQuant = Executa_Query_Retorna_Scalar_String("SELECT ISNULL(SUM(Quantity), 0) FROM StockDamaged WHERE IsActive = 1 AND IsDeleted = 0 AND IsArchived = 0 AND ProductCode = '" & Me.CodigoTextBox.Text.Replace("'", "''") & "'", "", "Erro ao obter Danificados de produto!", "-1")


        ' The button shows if any lookup returned -1, or if something is outstanding. For example,
        ' I=5 and RI=3 give 2 > 0, so it shows. With I=3, RI=3, D=RD=0 and damaged 0, it stays
        ' hidden.
        If impIQuant = -1 Or impDQuant = -1 Or impRIQuant = -1 Or impRDQuant = -1 Or dmgQuant = -1 Then
            Me.BtnImparidades.Visible = True
        ElseIf ((impIQuant - impRIQuant) > 0 Or (impDQuant - impRDQuant) > 0 Or dmgQuant > 0) Then
            Me.BtnImparidades.Visible = True
        End If

        ' The price grid is built only when novoprod is False. It is cleared first so a previous
        ' product's prices do not remain if the query fails or returns no rows.
        If Not novoprod Then
            'Preços Diferentes / Faturação Mínima e Máxima
            Me.DgvPrecos.DataSource = Nothing
            If Me.CodigoTextBox.Text.Trim.Length > 0 Then

                Dim sqlParams As New Dictionary(Of SqlClient.SqlParameter, Object)
                Dim querySuccess As Boolean = False
                Dim sqlQuery As String = String.Empty
                Dim dt As DataTable

                'Tabelas de preços normais
                sqlParams = New Dictionary(Of SqlClient.SqlParameter, Object)
                ' The same @CodProduto parameter (VarChar 30, trimmed code) feeds all four UNION
                ' blocks and both sub-selects.
                sqlParams.Add(New SqlClient.SqlParameter("@CodProduto", SqlDbType.VarChar, 30), Me.CodigoTextBox.Text.Trim)

                ' The query joins four blocks with UNION ALL, tagged Tipo 0 to 3: price tables,
                ' client prices, lowest invoiced price and highest invoiced price. The final ORDER
                ' BY groups them in that order.
                sqlQuery += "SELECT" & vbNewLine
                sqlQuery += "    0 AS 'Tipo'" & vbNewLine
                sqlQuery += "    , tpcb.Descricao AS 'Tabela'" & vbNewLine
                sqlQuery += "    , tpln.Preco AS 'Preco'" & vbNewLine
                sqlQuery += "FROM TbPrecos_Ln tpln" & vbNewLine
                ' Price lines whose header row is missing produce NULL for tpcb.Activa, so the
                ' Activa = 1 filter drops them despite the outer join.
                sqlQuery += "LEFT OUTER JOIN TbPrecos_Cb tpcb ON tpln.Id_CB = tpcb.ID" & vbNewLine
                sqlQuery += "WHERE" & vbNewLine
                sqlQuery += "    tpcb.Activa = 1" & vbNewLine
                sqlQuery += "    AND tpln.CodProduto = @CodProduto" & vbNewLine
                sqlQuery += "" & vbNewLine

                'Tabelas de preços de clientes
                sqlQuery += "UNION ALL" & vbNewLine
                sqlQuery += "" & vbNewLine
                sqlQuery += "SELECT" & vbNewLine
                sqlQuery += "    1 AS 'Tipo'" & vbNewLine
                ' CodCliente is cast to VARCHAR so it can be concatenated with the client name
                ' into the Tabela label.
                sqlQuery += "    , CAST(pc.CodCliente AS VARCHAR) + ' .: ' + pc.NomeCliente AS 'Tabela'" & vbNewLine
                sqlQuery += "    , pc.Preco AS 'Preco'" & vbNewLine
                sqlQuery += "FROM Produtos_Clientes pc" & vbNewLine
                sqlQuery += "WHERE" & vbNewLine
                sqlQuery += "    pc.CodProduto = @CodProduto" & vbNewLine
                sqlQuery += "" & vbNewLine

                'Faturação Mínima
                sqlQuery += "UNION ALL" & vbNewLine
                sqlQuery += "" & vbNewLine
                sqlQuery += "SELECT" & vbNewLine
                sqlQuery += "    Tipo" & vbNewLine
                sqlQuery += "    , Tabela" & vbNewLine
                sqlQuery += "    , Preco" & vbNewLine
                sqlQuery += "FROM" & vbNewLine
                sqlQuery += "(" & vbNewLine
                ' TOP(1) with its own ORDER BY must sit inside a derived table (dt1) to be
                ' combined by UNION ALL. It picks, among issued (Emitir = 1) type 1 or 13
                ' documents whose InvoiceStatus is not 'A', a line priced at the minimum.
                sqlQuery += "SELECT TOP(1)" & vbNewLine
                sqlQuery += "    2 AS 'Tipo'" & vbNewLine
                sqlQuery += "    , 'Faturação Mínima .: ' + dcb.Codigo AS 'Tabela'" & vbNewLine
                sqlQuery += "    , dln.Preco_Unit AS 'Preco'" & vbNewLine
                sqlQuery += "FROM Documento_Ln dln" & vbNewLine
                sqlQuery += "LEFT OUTER JOIN Documento_Cb dcb ON dln.Codigo = dcb.Codigo_Auto" & vbNewLine
                sqlQuery += "WHERE" & vbNewLine
                sqlQuery += "    dcb.Tipo_Doc IN (1, 13)" & vbNewLine
                sqlQuery += "    AND dcb.Emitir = 1" & vbNewLine
                sqlQuery += "    AND dcb.InvoiceStatus <> 'A'" & vbNewLine
                sqlQuery += "    AND dln.Cod_Prod = @CodProduto" & vbNewLine
                sqlQuery += "    AND dln.Preco_Unit = " & vbNewLine
                sqlQuery += "    (" & vbNewLine
                sqlQuery += "        SELECT" & vbNewLine
                sqlQuery += "            MIN(dln.Preco_Unit) AS 'Preco'" & vbNewLine
                sqlQuery += "        FROM Documento_Ln dln" & vbNewLine
                sqlQuery += "        LEFT OUTER JOIN Documento_Cb dcb ON dln.Codigo = dcb.Codigo_Auto" & vbNewLine
                sqlQuery += "        WHERE" & vbNewLine
                sqlQuery += "            dcb.Tipo_Doc IN (1, 13)" & vbNewLine
                sqlQuery += "            AND dcb.Emitir = 1" & vbNewLine
                sqlQuery += "            AND dcb.InvoiceStatus <> 'A'" & vbNewLine
                sqlQuery += "            AND dln.Cod_Prod = @CodProduto" & vbNewLine
                sqlQuery += "    )" & vbNewLine
                ' When several lines share the minimum price, the most recent DataEmissao wins.
                ' For example, with prices 10, 8 and 8, the later of the two 8 documents is shown.
                sqlQuery += "ORDER BY dcb.DataEmissao DESC" & vbNewLine
                sqlQuery += ") dt1" & vbNewLine
                sqlQuery += "" & vbNewLine


                ' Faturação Máxima
                sqlQuery += "UNION ALL" & vbNewLine
                sqlQuery += "" & vbNewLine
                sqlQuery += "SELECT" & vbNewLine
                sqlQuery += "    Tipo" & vbNewLine
                sqlQuery += "    , Tabela" & vbNewLine
                sqlQuery += "    , Preco" & vbNewLine
                sqlQuery += "FROM" & vbNewLine
                sqlQuery += "(" & vbNewLine
                ' Mirrors the minimum block with MAX in the sub-select, giving one row for the
                ' highest invoiced price and its latest document.
                sqlQuery += "SELECT TOP(1)" & vbNewLine
                sqlQuery += "    3 AS 'Tipo'" & vbNewLine
                sqlQuery += "    , 'Faturação Máxima .: ' + dcb.Codigo AS 'Tabela'" & vbNewLine
                sqlQuery += "    , dln.Preco_Unit AS 'Preco'" & vbNewLine
                sqlQuery += "FROM Documento_Ln dln" & vbNewLine
                sqlQuery += "LEFT OUTER JOIN Documento_Cb dcb ON dln.Codigo = dcb.Codigo_Auto" & vbNewLine
                sqlQuery += "WHERE" & vbNewLine
                sqlQuery += "    dcb.Tipo_Doc IN (1, 13)" & vbNewLine
                sqlQuery += "    AND dcb.Emitir = 1" & vbNewLine
                sqlQuery += "    AND dcb.InvoiceStatus <> 'A'" & vbNewLine
                sqlQuery += "    AND dln.Cod_Prod = @CodProduto" & vbNewLine
                sqlQuery += "    AND dln.Preco_Unit = " & vbNewLine
                sqlQuery += "    (" & vbNewLine
                sqlQuery += "        SELECT" & vbNewLine
                sqlQuery += "            MAX(dln.Preco_Unit) AS 'Preco'" & vbNewLine
                sqlQuery += "        FROM Documento_Ln dln" & vbNewLine
                sqlQuery += "        LEFT OUTER JOIN Documento_Cb dcb ON dln.Codigo = dcb.Codigo_Auto" & vbNewLine
                sqlQuery += "        WHERE" & vbNewLine
                sqlQuery += "            dcb.Tipo_Doc IN (1, 13)" & vbNewLine
                sqlQuery += "            AND dcb.Emitir = 1" & vbNewLine
                sqlQuery += "            AND dcb.InvoiceStatus <> 'A'" & vbNewLine
                sqlQuery += "            AND dln.Cod_Prod = @CodProduto" & vbNewLine
                sqlQuery += "    )" & vbNewLine
                sqlQuery += "ORDER BY dcb.DataEmissao DESC" & vbNewLine
                sqlQuery += ") dt2" & vbNewLine
                sqlQuery += "" & vbNewLine

                'Ordenação
                sqlQuery += "ORDER BY" & vbNewLine
                sqlQuery += "    Tipo ASC" & vbNewLine
                sqlQuery += "    , Preco DESC" & vbNewLine

                ' querySuccess starts False and is tested after this call to tell a failed query
                ' from an empty result.
                dt = _modelContext.ExecuteReader(sqlQuery, sqlParams, querySuccess)

                If Not querySuccess Then
                    BrirobexComponents.MessageBox.Show("Erro ao obter preços!", Application.ProductName, MessageBoxButtons.OK,
                                            MessageBoxIcon.Warning)
                    ' On failure, the grid keeps the Nothing data source set above.
                    Exit Sub
                End If

                ' With zero rows the data source is left as Nothing rather than bound to an empty
                ' table.
                If dt.Rows.Count <> 0 Then
                    DgvPrecos.DataSource = dt
                End If

            End If

        End If

    End Sub

    ''' <summary>
    ''' Nothing is turned into an empty string, so any mode other than exactly "NoStock" shows the
    ''' stock controls and enables TabPage4.
    ''' </summary>
    Private Sub ApplyScreenMode(Optional mode As String = Nothing)
        If IsNothing(mode) Then
            mode = String.Empty
        End If

        If mode = "NoStock" Then

            ExistenciasTextBox.Visible = False
            Existen_DisponTextbox.Visible = False
            Existen_MinTextBox.Visible = False
            Existen_EncomTextBox.Visible = False
            QtCaixaTextBox.Visible = False
            CInternoCheckBox.Visible = False
            Move_StockCheckBox.Visible = False
            TabPage4.Enabled = False

        Else
            ExistenciasTextBox.Visible = True
            Existen_DisponTextbox.Visible = True
            Existen_MinTextBox.Visible = True
            Existen_EncomTextBox.Visible = True
            QtCaixaTextBox.Visible = True
            CInternoCheckBox.Visible = True
            Move_StockCheckBox.Visible = True
            TabPage4.Enabled = True
        End If
    End Sub

    Private Sub ToolStripButton5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton5.Click

        ' Components can only be added to a product marked as composite. If the user declines to
        ' mark it, the handler leaves everything unchanged.
        If Not CompostoCheckBox.Checked Then
            If MsgBox("Este produto não está marcado como produto composto." & vbLf & vbCr & "Deseja marcar como produto composto ?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, Application.ProductName) = MsgBoxResult.Yes Then
                'TENTO TORNAR O PRODUTO COMPOSTO
                CompostoCheckBox.Checked = True
            Else
                'EXIT
                Exit Sub
            End If
        End If

        'PODEMOS ADICIONAR OS PRODUTOS
        NewComposto = True
        Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - Adicionar composição a Produto : " & CodigoTextBox.Text)
        ' The form's close button stays disabled while a new component row is pending. It is
        ' re-enabled when the row is saved, rejected on save, or cancelled.
        m_blnCloseEnabled = False
        modCloseBtn.EnableCloseButton(Me.Handle.ToInt32, m_blnCloseEnabled)
        ' AddNew appends the pending row. The grid becomes editable in cell mode, and the toolbar
        ' switches so that add (5) and delete (6) are off and save (7) and cancel (8) are on until
        ' one of those ends the cycle.
        Me.PRODUTOS_COMPOSTOSBindingSource.AddNew()
        Me.PRODUTOS_COMPOSTOSDataGridView.ReadOnly = False
        Me.PRODUTOS_COMPOSTOSDataGridView.SelectionMode = DataGridViewSelectionMode.CellSelect
        ToolStripButton5.Enabled = False
        ToolStripButton6.Enabled = False
        ToolStripButton7.Enabled = True
        ToolStripButton8.Enabled = True

    End Sub

    Private Sub ToolStripButton7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton7.Click

        Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - Gravar composição de Produto : " & CodigoTextBox.Text)
        ' Validate and EndEdit commit the grid's pending edit into the data table before the code
        ' check reads it and before Update sends it.
        Me.Validate()
        Me.PRODUTOS_COMPOSTOSBindingSource.EndEdit()

        'VERIFICAMOS SE ANTES DE GRAVAR O CÓDIGO INSERIDO ESTA CORRECTO
        If Verifica_Codigo_Produto(PRODUTOS_COMPOSTOSDataGridView.Rows(PRODUTOS_COMPOSTOSDataGridView.RowCount - 1).Cells(2).Value.ToString) = 0 Then
            ' NÃO EXISTE O CÓDIGO DO PRODUTO
            MsgBox("Código de produto composto inválido!", MsgBoxStyle.Exclamation, Application.ProductName)
            ' A rejected code cancels the edit and refills PRODUTOS_COMPOSTOS from the database,
            ' which discards any other unsaved change in that table. It then restores the same
            ' grid and toolbar state as cancel.
            PRODUTOS_COMPOSTOSBindingSource.CancelEdit()
            Me.PRODUTOS_COMPOSTOSDataGridView.ReadOnly = True
            Me.PRODUTOS_COMPOSTOSTableAdapter.Fill(Me.BrirobexDataSet.PRODUTOS_COMPOSTOS)
            Me.PRODUTOS_COMPOSTOSDataGridView.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            NewComposto = False
            m_blnCloseEnabled = True
            modCloseBtn.EnableCloseButton(Me.Handle.ToInt32, m_blnCloseEnabled)
            ToolStripButton5.Enabled = True
            ToolStripButton6.Enabled = True
            ToolStripButton7.Enabled = False
            ToolStripButton8.Enabled = False
        Else
            NewComposto = False
            Me.PRODUTOS_COMPOSTOSDataGridView.ReadOnly = True
            Me.PRODUTOS_COMPOSTOSDataGridView.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            ' Update sends every pending change in the PRODUTOS_COMPOSTOS table, not only the row
            ' added by ToolStripButton5.
            Me.PRODUTOS_COMPOSTOSTableAdapter.Update(Me.BrirobexDataSet.PRODUTOS_COMPOSTOS)
            m_blnCloseEnabled = True
            modCloseBtn.EnableCloseButton(Me.Handle.ToInt32, m_blnCloseEnabled)
            ToolStripButton5.Enabled = True
            ToolStripButton6.Enabled = True
            ToolStripButton7.Enabled = False
            ToolStripButton8.Enabled = False
        End If
    End Sub

    Private Sub ToolStripButton8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton8.Click

        Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - Cancelar composição de Produto : " & CodigoTextBox.Text)
        ' Cancel discards the pending row by refilling the table and returns the grid, toolbar and
        ' close button to browse state, as the rejected-save path does.
        PRODUTOS_COMPOSTOSBindingSource.CancelEdit()
        Me.PRODUTOS_COMPOSTOSDataGridView.ReadOnly = True
        Me.PRODUTOS_COMPOSTOSTableAdapter.Fill(Me.BrirobexDataSet.PRODUTOS_COMPOSTOS)
        Me.PRODUTOS_COMPOSTOSDataGridView.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        m_blnCloseEnabled = True
        NewComposto = False
        modCloseBtn.EnableCloseButton(Me.Handle.ToInt32, m_blnCloseEnabled)
        ToolStripButton5.Enabled = True
        ToolStripButton6.Enabled = True
        ToolStripButton7.Enabled = False
        ToolStripButton8.Enabled = False

    End Sub

    Private Sub ToolStripButton6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton6.Click
        ' With no current row there is nothing to name in the prompt or to delete.
        If PRODUTOS_COMPOSTOSDataGridView.CurrentRow Is Nothing Then Exit Sub
        If MsgBox("Deseja apagar o composto " & PRODUTOS_COMPOSTOSDataGridView.CurrentRow.Cells("CodComposto").Value.ToString & " do produto " & PRODUTOS_COMPOSTOSDataGridView.CurrentRow.Cells("CodProd").Value.ToString & " ?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, Application.ProductName) = MsgBoxResult.Yes Then
            Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - Apagar composição de Produto : " & CodigoTextBox.Text)
            ' The row's CodAuto value is passed as the key, and the table is refilled afterwards
            ' so the grid reflects the database.
            Delete_Produto_Composto(PRODUTOS_COMPOSTOSDataGridView.CurrentRow.Cells("CodAuto").Value.ToString)
            Me.PRODUTOS_COMPOSTOSTableAdapter.Fill(Me.BrirobexDataSet.PRODUTOS_COMPOSTOS)
        End If
    End Sub

    ''' <summary>
    ''' Opens its own connection per call and deletes the component row whose CODAUTO matches the
    ''' argument. Errors are caught and reported in a message box, and the result is 0 on both the
    ''' success and the caught-error path, so callers cannot tell them apart.
    ''' </summary>
    Public Function Delete_Produto_Composto(ByVal CodProduto As String) As Object
        Dim Cn As SqlClient.SqlConnection = Nothing
        Dim CnStr As String = My.Settings.BrirobexConnectionString
        Try
            'CRIAMOS A CONNECTION
            Cn = New SqlClient.SqlConnection(CnStr)
            ' CRIAMOS O COMMAND
            Dim cmd As New SqlClient.SqlCommand
            cmd.CommandType = CommandType.Text
            cmd.CommandText = "DELETE FROM PRODUTOS_COMPOSTOS WHERE CODAUTO = @CodAuto"
            ' AddWithValue with a String value sends an nvarchar parameter, which SQL Server
            ' converts when comparing with CODAUTO.
            cmd.Parameters.AddWithValue("@CodAuto", CodProduto)
            cmd.Connection = Cn
            Cn.Open()
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            MsgBox("Ocorreu um erro ao produto composto!", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, Application.ProductName)
        Finally
            'FECHAMOS A LIGAÇÃO
            Cn.Close()
        End Try

        Return 0
    End Function

    Private Sub PRODUTOSDataGridView_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PRODUTOSDataGridView.MouseDown
        ' The hit test is stored in the form-level hit so MouseUp can select the row that was
        ' under the pointer when the button went down.
        hit = PRODUTOSDataGridView.HitTest(e.X, e.Y) 'Used on MouseUp Event
    End Sub

    Private Sub PRODUTOSDataGridView_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PRODUTOSDataGridView.MouseUp
        ' On a right click, the selection is cleared, then the row under the pointer is selected
        ' and made current. A click outside any row gives a RowIndex of -1, and the resulting
        ' exception is swallowed, leaving nothing selected.
        If e.Button = Windows.Forms.MouseButtons.Right Then
            'Unselect all rows
            For myRows As Integer = 0 To Me.PRODUTOSDataGridView.RowCount - 1
                Me.PRODUTOSDataGridView.Rows(myRows).Selected = False
            Next
            Try
                'Select clicked cell/row
                Me.PRODUTOSDataGridView.Rows(hit.RowIndex).Selected = True
                Me.PRODUTOSDataGridView.CurrentCell = Me.PRODUTOSDataGridView.Rows(hit.RowIndex).Cells(hit.ColumnIndex)
            Catch
            End Try
        End If

    End Sub
    Private Sub DuplicarArtigoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DuplicarArtigoToolStripMenuItem.Click
        ' The copy dialog receives the current Cod_Auto and Codigo. Only an OK result triggers
        ' ToolStripButton2.
        Dim DuplicaArt As New CopiarArtigo(Cod_AutoTextBox.Text, CodigoTextBox.Text)
        If DuplicaArt.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            Me.ToolStripButton2.PerformClick()
        End If
    End Sub
    Private Sub ImprimirCategoriaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImprimirCategoriaToolStripMenuItem.Click
        Dim myreport As FastReport.Report = New FastReport.Report

        Try
            ' Every connection defined in the report file is pointed at the application's
            ' connection string, so the listing reads the same database as the form.
            myreport.Load(My.Settings.Reports.ToString & "\Listagem_categorias.frx")
            For x As Integer = 0 To myreport.Dictionary.Connections.Count - 1
                myreport.Dictionary.Connections(x).ConnectionString = My.Settings.BrirobexConnectionString
            Next

            Dim DS As FastReport.Data.TableDataSource = myreport.GetDataSource("ADOQuery1")
            ' Lists only visible products of the selected category (quotes doubled), ordered by
            ' description.
            DS.SelectCommand = "SELECT * FROM PRODUTOS WHERE CATEGORIA = '" & Replace(CatSelec, "'", "''") & "' and Visivel = 1 order by Descricao"
        Catch
            ' Any failure while loading or configuring the report shows this message, whatever its
            ' cause.
            BrirobexComponents.MessageBox.Show("Ficheiro de relatório não encontrado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End Try

        FastReport.Utils.Config.PreviewSettings.Buttons = FastReport.PreviewButtons.All
        ' Disposal follows Show, so the report object is released once the preview call returns.
        myreport.Show()
        myreport.Dispose()
    End Sub
    Private Sub ImprimirSubCategoriaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImprimirSubCategoriaToolStripMenuItem.Click
        Dim myreport As FastReport.Report = New FastReport.Report

        Try

            myreport.Load(My.Settings.Reports.ToString & "\Listagem_categorias.frx")
            For x As Integer = 0 To myreport.Dictionary.Connections.Count - 1
                myreport.Dictionary.Connections(x).ConnectionString = My.Settings.BrirobexConnectionString
            Next

            Dim DS As FastReport.Data.TableDataSource = myreport.GetDataSource("ADOQuery1")
            ' Same report file as the category listing, with the query further narrowed to
            ' SubCatSelec.
            DS.SelectCommand = "SELECT * FROM PRODUTOS WHERE CATEGORIA = '" & Replace(CatSelec, "'", "''") & "' and  SubCategoria = '" & Replace(SubCatSelec, "'", "''") & "' and Visivel = 1 order by Descricao"
        Catch
            BrirobexComponents.MessageBox.Show("Ficheiro de relatório não encontrado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End Try

        FastReport.Utils.Config.PreviewSettings.Buttons = FastReport.PreviewButtons.All
        myreport.Show()
        myreport.Dispose()
    End Sub

    Private Sub PRODUTOS_COMPOSTOSDataGridView_CellContentDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles PRODUTOS_COMPOSTOSDataGridView.CellContentDoubleClick

        ' The product picker opens only while a new component row is pending. Otherwise
        ' double-clicks do nothing.
        If NewComposto Then
            Dim PickProduct As New PickProdutos
            If PickProduct.ShowDialog = System.Windows.Forms.DialogResult.OK Then
                ' The picked code goes into column index 2, the cell that the save handler checks
                ' with Verifica_Codigo_Produto.
                Me.PRODUTOS_COMPOSTOSDataGridView.CurrentRow.Cells(2).Value = PickProduct.Artig
                Me.PRODUTOS_COMPOSTOSDataGridView.EndEdit()
            End If

        End If
    End Sub

    Private Sub PRODUTOS_COMPOSTOSDataGridView_CellDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles PRODUTOS_COMPOSTOSDataGridView.CellDoubleClick

        If NewComposto Then
            Dim PickProduct As New PickProdutos
            If PickProduct.ShowDialog = System.Windows.Forms.DialogResult.OK Then
                Me.PRODUTOS_COMPOSTOSDataGridView.CurrentRow.Cells(2).Value = PickProduct.Artig
                Me.PRODUTOS_COMPOSTOSDataGridView.EndEdit()
            End If

        End If

    End Sub

    Private Sub Existen_MinTextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ExistenciasTextBox.KeyPress, Existen_MinTextBox.KeyPress, Existen_DisponTextbox.KeyPress, QtCaixaTextBox.KeyPress

        ' Only digits, comma, period and control keys such as Backspace get through. A period is
        ' swallowed, and SendKeys sends a comma instead, which passes the filter when it comes
        ' back through this handler. Typing "1.5" yields "1,5".
        If "0123456789,.".IndexOf(e.KeyChar) = -1 And Not Char.IsControl(e.KeyChar) Then
            e.Handled = True
        End If
        If e.KeyChar = "." Then
            e.Handled = True
            SendKeys.Send(",")
        End If

    End Sub

    Private Sub NovaSubCategoriaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NovaSubCategoriaToolStripMenuItem.Click
        ' InputBox returns an empty string on Cancel, so cancelling ends at the blank-name check
        ' below.
        Dim myNewSubcat As String = InputBox("Introduza a Sub-Categoria a criar dentro da categoria " & CatSelec, "Criar Sub-Categoria")
        Dim myCatCode As String = ""
        Dim myNewSubcatExist As Integer = 0

        ' The category code is looked up by the selected category's description, with 0 passed as
        ' the last argument.
        myCatCode = Executa_Query_Retorna_Scalar_Integer("SELECT COD_CATEGORIA FROM CATEGORIAS WHERE DESCRICAO = '" & Replace(CatSelec, "'", "''") & "'", "", "Erro ao verificar código da categoria!", 0)
        ' Single quotes in the new name become spaces here and in the INSERT below, so the
        ' duplicate check compares exactly the text that would be stored. This lookup runs before
        ' the blank-name exit.
        myNewSubcatExist = Executa_Query_Retorna_Scalar_Integer("SELECT count(*) FROM SUBCATEGORIAS WHERE DESCRICAO = '" & myNewSubcat.Trim.Replace("'", " ") & "' AND CODE_CATEGORIA = " & myCatCode & "", "", "Erro ao verificar se sub-categoria já existe!", 0)

        If myNewSubcat.Trim.Length = 0 Then
            Exit Sub
        End If

        'VERIFICAMOS SE A SUB-CATEGORIA JÁ EXISTE
        If myNewSubcatExist > 0 Then
            BrirobexComponents.MessageBox.Show("A sub-categoria " & myNewSubcat & " já existe dentro da categoria " & CatSelec & "!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If


        ' The message arguments keep the name as typed, while the stored DESCRICAO is the trimmed
        ' text with quotes replaced by spaces.
        Executa_Query_Sem_Retorno_Com_OK("INSERT INTO SUBCATEGORIAS (DESCRICAO,CODE_CATEGORIA) VALUES ('" & myNewSubcat.Trim.Replace("'", " ") & "'," & myCatCode & ")", "Sub-Categoria " & myNewSubcat & " criada com sucesso.", "Erro ao criar a sub-categoria!")
        ' After the insert, every table adapter on the form is refilled and Arvore() is called, so
        ' lists bound to the dataset pick up the new sub-category.
        Me.TIPOS_PRODUTOS_INVENTARIOTableAdapter.Fill(Me.BrirobexDataSet.TIPOS_PRODUTOS_INVENTARIO)
        Me.TIPOS_PRODUTOSTableAdapter.Fill(Me.BrirobexDataSet.TIPOS_PRODUTOS)
        Me.PRODUTOS_COMPOSTOSTableAdapter.Fill(Me.BrirobexDataSet.PRODUTOS_COMPOSTOS)
        Me.TIPOS_ARTIGOSTableAdapter.Fill(Me.BrirobexDataSet.TIPOS_ARTIGOS)
        Me.PRODUTOS_CLIENTESTableAdapter.Fill(Me.BrirobexDataSet.PRODUTOS_CLIENTES)
        Me.PRODUTOS_FORNECEDORESTableAdapter.Fill(Me.BrirobexDataSet.PRODUTOS_FORNECEDORES)
        Me.TIPOS_IVATableAdapter.Fill(Me.BrirobexDataSet.TIPOS_IVA)
        Me.UMEDIDATableAdapter.Fill(Me.BrirobexDataSet.UMEDIDA)
        Me.CAVALETESTableAdapter.Fill(Me.BrirobexDataSet.CAVALETES)
        Me.ARMAZENSTableAdapter.Fill(Me.BrirobexDataSet.ARMAZENS)
        Me.CORESTableAdapter.Fill(Me.BrirobexDataSet.CORES)
        Me.CATEGORIASTableAdapter.Fill(Me.BrirobexDataSet.CATEGORIAS)
        Me.PRODUTOSTableAdapter.Fill(Me.BrirobexDataSet.PRODUTOS)
        Arvore()
    End Sub
End Class
