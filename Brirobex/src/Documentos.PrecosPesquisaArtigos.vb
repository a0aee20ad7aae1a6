' Zeroes a document's line prices, fills in a line's base price, and runs a product search panel
' on the Documentos form, plus a password-guarded edit of the document's vehicle data. The
' zero-value button asks for confirmation, rewrites the stored lines through
' Atribui_Linhas_Valor_Zero, then refreshes lines and totals from the database. The search panel
' is filled by one of four grid loaders, and the filter mode is chosen by three menu items that
' each check themselves and clear the other two. Double-clicking a result writes its code into Vd1
' and hands control to VD1_VALIDA.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports System.IO.Ports
Imports Brirobex.BrirobexImports
Imports Microsoft.VisualBasic.PowerPacks
Imports System.Xml.XPath
Imports System.Xml.Serialization
Imports System.Threading.Thread
Imports Microsoft.Reporting.WinForms
Imports BrirobexComponents
Imports DevComponents.DotNetBar

Partial Public Class Documentos
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Takes the document's CODIGO from DOCUMENTO_CB and resolves it through a subquery to
    ''' CODIGO_AUTO, which keys its lines. One connection and one command are reused for five
    ''' UPDATEs run in order: lines, three work-line tables, then surcharges. There is no
    ''' transaction, so if a later statement fails, the earlier ones stay applied and only the
    ''' warning is shown.
    ''' </summary>
    Private Sub Atribui_Linhas_Valor_Zero(ByVal CodDocZ As String)
        Dim mDb As SqlConnection = Nothing
        Dim sSql As String = String.Empty
        Dim dbConnectionString As String = My.Settings.BrirobexConnectionString


        Try
            mDb = New SqlConnection(dbConnectionString)
            Dim selectCommand As New SqlCommand
            'actualiza documento line e mão de obra
            selectCommand.CommandType = CommandType.Text
            ' Clears every price, discount, value and VAT column on the lines and sets PRECOMANUAL
            ' to 1. If no header matches, the subquery yields NULL and no line is touched.
            selectCommand.CommandText = "UPDATE DOCUMENTO_LN SET PRECO_M2 = 0,PRECO_UNIT = 0,PRECO_TOTAL = 0," & _
                                        "DESCONTO_1 = 0,DESCONTO_2 = 0,DESCONTO_3 = 0, DESCONTOS = 0, VALOR1 = 0," & _
                                        "VALOR2 = 0,VALOR3 = 0,PRECOBASE=0,VALOR_IVA=0,VALORCXDP=0,VALORCXTP=0,PRECOMANUAL=1" & _
                                        " WHERE CODIGO = " & _
                                        "(SELECT CODIGO_AUTO FROM DOCUMENTO_CB WHERE CODIGO = @CodDoc)"
            ' The parameter is added once and stays in the command's Parameters collection, so
            ' every later statement that reuses @CodDoc gets the same value.
            selectCommand.Parameters.AddWithValue("@CodDoc", CodDocZ)
            selectCommand.Connection = mDb
            mDb.Open()
            selectCommand.ExecuteNonQuery()

            'actualiza mão de obra
            selectCommand.CommandType = CommandType.Text
            ' Work lines point at a line through CODLINHADOCUMENTO, so the nested subquery
            ' collects every CODIGO_AUTO of the document's lines. The _2 and _3 tables below use
            ' the same key pattern.
            selectCommand.CommandText = "UPDATE DOCUMENTO_WORK_LN SET VALOR=0,PRECO=0" & _
                                        " WHERE CODLINHADOCUMENTO IN ( SELECT CODIGO_AUTO FROM DOCUMENTO_LN WHERE " & _
                                        "CODIGO = (SELECT CODIGO_AUTO FROM DOCUMENTO_CB WHERE CODIGO = @CodDoc))"
            selectCommand.Connection = mDb
            selectCommand.ExecuteNonQuery()

            selectCommand.CommandType = CommandType.Text
            selectCommand.CommandText = "UPDATE DOCUMENTO_WORK_LN_2 SET VALOR=0,PRECO=0" & _
                                        " WHERE CODLINHADOCUMENTO IN ( SELECT CODIGO_AUTO FROM DOCUMENTO_LN WHERE " & _
                                        "CODIGO = (SELECT CODIGO_AUTO FROM DOCUMENTO_CB WHERE CODIGO = @CodDoc))"
            selectCommand.Connection = mDb
            selectCommand.ExecuteNonQuery()

            selectCommand.CommandType = CommandType.Text
            selectCommand.CommandText = "UPDATE DOCUMENTO_WORK_LN_3 SET VALOR=0,PRECO=0" & _
                                        " WHERE CODLINHADOCUMENTO IN ( SELECT CODIGO_AUTO FROM DOCUMENTO_LN WHERE " & _
                                        "CODIGO = (SELECT CODIGO_AUTO FROM DOCUMENTO_CB WHERE CODIGO = @CodDoc))"
            selectCommand.Connection = mDb
            selectCommand.ExecuteNonQuery()

            'actualiza os agravamentos
            selectCommand.CommandType = CommandType.Text
            ' Surcharge rows are matched by their CODIGO column against the line's CODIGO_AUTO,
            ' not against the document key.
            selectCommand.CommandText = "UPDATE AGRAVAMENTOS_LINHA SET VALOR=0" & _
                                        " WHERE CODIGO IN ( SELECT CODIGO_AUTO FROM DOCUMENTO_LN WHERE " & _
                                        "CODIGO = (SELECT CODIGO_AUTO FROM DOCUMENTO_CB WHERE CODIGO = @CodDoc))"
            selectCommand.Connection = mDb
            selectCommand.ExecuteNonQuery()


        Catch ex As Exception
            ' After this warning the caller carries on with its refresh, so the form shows
            ' whatever state the database was left in.
            BrirobexComponents.MessageBox.Show("Erro ao atribuir valor zero às linhas!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Finally
            mDb.Close()

        End Try

    End Sub

    ''' <summary>
    ''' Returns silently for a document that is emitted, executing or ready, so only editable
    ''' documents can be zeroed.
    ''' </summary>
    Private Sub btnVZeroLinhas_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVZeroLinhas.Click
        If EmitirCheckBox.Checked Or ChkExecuting.Checked Or ChkPronto.Checked Then Return
        ' The de-DE and fr-FR cases use the Portuguese text. For an idioma value not listed, msg
        ' keeps whatever the form field held before.
        Select Case My.Settings.idioma
            Case "de-DE"
                msg = "Atenção, a função de atribuir valor zero a todas as linhas é irreversível!" & vbCrLf _
                    & "Para voltar atrás terá de recalcular o valor das linhas uma a uma." & vbCrLf _
                    & "Deseja continuar ?"

            Case "fr-FR"
                msg = "Atenção, a função de atribuir valor zero a todas as linhas é irreversível!" & vbCrLf _
                    & "Para voltar atrás terá de recalcular o valor das linhas uma a uma." & vbCrLf _
                    & "Deseja continuar ?"
            Case "en-EN"
                msg = "Attention, the function of assigning zero value to all lines is irreversible!" & vbCrLf _
                    & "To go back will have to recalculate the value of the rows one by one." & vbCrLf _
                    & "Do you wish to continue ?"
            Case "pt-PT"
                msg = "Atenção, a função de atribuir valor zero a todas as linhas é irreversível!" & vbCrLf _
                    & "Para voltar atrás terá de recalcular o valor das linhas uma a uma." & vbCrLf _
                    & "Deseja continuar ?"
        End Select

        ' Only an explicit No cancels. The dialog offers just Yes and No.
        If BrirobexComponents.MessageBox.Show(msg, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = _
             Windows.Forms.DialogResult.No Then Exit Sub

        ' The database step takes the visible document code (CodigoTextBox2), while the refresh
        ' calls below take the auto key. Totals are recalculated only after the lines are zeroed,
        ' and the grid is reloaded last so it shows the stored result.
        Atribui_Linhas_Valor_Zero(CodigoTextBox2.Text)
        Actualiza_Linhas()
        Calcula_Totais_Documento(Codigo_AutoTextBox.Text, Cod_ClienteTextBox.Text)
        Carrega_Linhas(Codigo_AutoTextBox.Text)

    End Sub

    ''' <summary>
    ''' Chooses the price source from the document type code in lblTipoDoc. The first group reads
    ''' the selling price for the product and client, and the second reads the purchase price. For
    ''' example, "19" uses Get_Preco_Produto and "20" uses Get_Preco_Produto_Compra. A code in
    ''' neither list, such as "26", leaves both price boxes unchanged.
    ''' </summary>
    Private Sub Verifica_Preco_Base()
        Try

            Select Case lblTipoDoc.Text
                Case "1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "19", "33", "34"
                    ' A checked manual-price box keeps the typed prices. Exit Select only leaves
                    ' the Select block, so the unit of measure below is still refreshed.
                    If PrecoManualCheckBox.Checked = True Then Exit Select
                    Preco_M2TextBox.Text = Get_Preco_Produto(Vd1.SelectedValue, Cod_ClienteTextBox.Text)
                    ' The selling price is looked up a second time for the base price, whereas the
                    ' purchase branch copies the first result.
                    PrecoBaseTextBox.Text = Get_Preco_Produto(Vd1.SelectedValue, Cod_ClienteTextBox.Text)

                Case "14", "15", "16", "17", "18", "20", "21", "22", "23", "24", "25"
                    If PrecoManualCheckBox.Checked = True Then Exit Select
                    Preco_M2TextBox.Text = Get_Preco_Produto_Compra(Vd1.SelectedValue, Cod_ClienteTextBox.Text)
                    PrecoBaseTextBox.Text = Preco_M2TextBox.Text
            End Select


            ' Runs for every document type. It fails into the warning if MdCalcComboBox has no
            ' selected value.
            UMedidaTextBox.Text = Get_UMedida(Me.MdCalcComboBox.SelectedValue.ToString)
        Catch ex As Exception
            BrirobexComponents.MessageBox.Show("Erro ao verificar preço base!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub

    ''' <summary>
    ''' Writes the given price unchanged into both the per-square-metre and base price boxes for
    ''' either group of document types. Types outside both groups keep their current prices. Having
    ''' no Try block, any error reaches the caller.
    ''' </summary>
    Private Sub Verifica_Preco_Base_PManual(ByVal PrecoM2 As String)

        Dim nPrecom2 As Double
        nPrecom2 = PrecoM2.Replace(".", ",")

        ' Apostrophes in the selected product code are turned into hyphens, and the result is
        ' written back to the combo.
        Vd1.SelectedValue = Vd1.SelectedValue.Replace("'", "-")

        Select Case lblTipoDoc.Text
            Case "1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "19", "33", "34"

                Preco_M2TextBox.Text = PrecoM2
                PrecoBaseTextBox.Text = PrecoM2

            Case "14", "15", "16", "17", "18", "20", "21", "22", "23", "24", "25"

                Preco_M2TextBox.Text = PrecoM2
                PrecoBaseTextBox.Text = PrecoM2
        End Select

        UMedidaTextBox.Text = Get_UMedida(Me.MdCalcComboBox.SelectedValue.ToString)

    End Sub

    ''' <summary>
    ''' Returns the TpArtigo of the first product whose CODIGO matches. With no matching row,
    ''' ExecuteScalar returns Nothing. On an error it shows a warning and returns the empty string.
    ''' There is no declared return type, so the result is typed Object.
    ''' </summary>
    Private Function GetTpArtigo(ByVal CodArtigo As String)
        Dim mDb As SqlConnection = Nothing
        Dim SSQL As String = String.Empty
        Dim dbConnectionString As String = My.Settings.BrirobexConnectionString
        Dim mValue As String = String.Empty

        Try

            mDb = New SqlConnection(dbConnectionString)
            Dim selectCommand As New SqlCommand
            selectCommand.CommandType = CommandType.Text
            selectCommand.CommandText = "select top 1 TpArtigo from produtos where CODIGO = @CodArtigo"
            selectCommand.Parameters.AddWithValue("@CodArtigo", CodArtigo)
            selectCommand.Connection = mDb
            mDb.Open()
            mValue = selectCommand.ExecuteScalar


        Catch ex As Exception
            BrirobexComponents.MessageBox.Show("Erro ao verificar tipo de produto!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Finally
            mDb.Close()

        End Try

        Return mValue

    End Function

    ''' <summary>
    ''' Together with the next two handlers, this makes the three filter items behave as a single
    ''' choice that ToolStripTextBox4_TextChanged reads.
    ''' </summary>
    Private Sub DescriçãoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DescriçãoToolStripMenuItem.Click
        DescriçãoToolStripMenuItem.Checked = True
        CategoriaToolStripMenuItem.Checked = False
        SubCategoriaToolStripMenuItem.Checked = False
    End Sub

    Private Sub CategoriaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CategoriaToolStripMenuItem.Click
        DescriçãoToolStripMenuItem.Checked = False
        CategoriaToolStripMenuItem.Checked = True
        SubCategoriaToolStripMenuItem.Checked = False
    End Sub

    Private Sub SubCategoriaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SubCategoriaToolStripMenuItem.Click
        DescriçãoToolStripMenuItem.Checked = False
        CategoriaToolStripMenuItem.Checked = False
        SubCategoriaToolStripMenuItem.Checked = True
    End Sub

    ''' <summary>
    ''' Closes the search panel without choosing a product.
    ''' </summary>
    Private Sub ToolStripMenuItem9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem9.Click
        Me.Painel_Pesq_Artigo.Visible = False
    End Sub


    ''' <summary>
    ''' The grid is filled with all visible products before the panel appears, so it never opens
    ''' with stale results.
    ''' </summary>
    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        Fill_Grid_Artigos()
        Painel_Pesq_Artigo.Visible = True
    End Sub

    ''' <summary>
    ''' Lists every product flagged visivel = 1, ordered by description. The adapter opens and
    ''' closes the connection itself during Fill. Each call binds the grid to a new DataSet, and the
    ''' column widths are set again after each bind.
    ''' </summary>
    Private Sub Fill_Grid_Artigos()

        Dim dbConnectionString As String = My.Settings.BrirobexConnectionString
        Dim objConnection As New SqlConnection(dbConnectionString)

        Dim objCommand As New SqlDataAdapter( _
                    "SELECT  Codigo, Descricao, Categoria,SubCategoria" & _
                    " FROM Produtos where visivel = 1 ORDER BY DESCRICAO", objConnection)

        Dim DT As New DataSet
        objCommand.Fill(DT, "Produtos")
        Me.PRODUTOSDataGridView.DataSource = DT.Tables("Produtos")

        Me.PRODUTOSDataGridView.Columns("Codigo").Width = 200
        Me.PRODUTOSDataGridView.Columns("Descricao").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        Me.PRODUTOSDataGridView.Columns("Categoria").Width = 200
        Me.PRODUTOSDataGridView.Columns("SubCategoria").Width = 200

    End Sub

    Private Sub Fill_Grid_Artigos_Descricao(ByVal Descr As String)


        Dim dbConnectionString As String = My.Settings.BrirobexConnectionString
        Dim objConnection As New SqlConnection(dbConnectionString)

        Dim objCommand As New SqlDataAdapter( _
                    "SELECT  Codigo, Descricao, Categoria,SubCategoria" & _
                    " FROM Produtos where descricao like @Descr and visivel = 1 ORDER BY DESCRICAO", objConnection)
        ' Wraps the text for a contains match, so "porta" becomes "%porta%". A % or _ typed by the
        ' user also acts as a LIKE wildcard.
        objCommand.SelectCommand.Parameters.AddWithValue("@Descr", "%" & Descr & "%")

        Dim DT As New DataSet
        objCommand.Fill(DT, "Produtos")
        Me.PRODUTOSDataGridView.DataSource = DT.Tables("Produtos")

        Me.PRODUTOSDataGridView.Columns("Codigo").Width = 200
        Me.PRODUTOSDataGridView.Columns("Descricao").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        Me.PRODUTOSDataGridView.Columns("Categoria").Width = 200
        Me.PRODUTOSDataGridView.Columns("SubCategoria").Width = 200

    End Sub

    ''' <summary>
    ''' Same as the description search, but it matches on Categoria.
    ''' </summary>
    Private Sub Fill_Grid_Artigos_Categoria(ByVal Descr As String)


        Dim dbConnectionString As String = My.Settings.BrirobexConnectionString
        Dim objConnection As New SqlConnection(dbConnectionString)

        Dim objCommand As New SqlDataAdapter( _
                    "SELECT  Codigo, Descricao, Categoria,SubCategoria" & _
                    " FROM Produtos where Categoria like @Descr and visivel = 1 ORDER BY DESCRICAO", objConnection)
        objCommand.SelectCommand.Parameters.AddWithValue("@Descr", "%" & Descr & "%")

        Dim DT As New DataSet
        objCommand.Fill(DT, "Produtos")
        Me.PRODUTOSDataGridView.DataSource = DT.Tables("Produtos")

        Me.PRODUTOSDataGridView.Columns("Codigo").Width = 200
        Me.PRODUTOSDataGridView.Columns("Descricao").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        Me.PRODUTOSDataGridView.Columns("Categoria").Width = 200
        Me.PRODUTOSDataGridView.Columns("SubCategoria").Width = 200

    End Sub

    ''' <summary>
    ''' Same as the description search, but it matches on SubCategoria.
    ''' </summary>
    Private Sub Fill_Grid_Artigos_SubCategoria(ByVal Descr As String)

        Dim dbConnectionString As String = My.Settings.BrirobexConnectionString
        Dim objConnection As New SqlConnection(dbConnectionString)

        Dim objCommand As New SqlDataAdapter( _
                    "SELECT  Codigo, Descricao, Categoria,SubCategoria" & _
                    " FROM Produtos where SubCategoria like @Descr  and visivel = 1 ORDER BY DESCRICAO", objConnection)
        objCommand.SelectCommand.Parameters.AddWithValue("@Descr", "%" & Descr & "%")

        Dim DT As New DataSet
        objCommand.Fill(DT, "Produtos")
        Me.PRODUTOSDataGridView.DataSource = DT.Tables("Produtos")

        Me.PRODUTOSDataGridView.Columns("Codigo").Width = 200
        Me.PRODUTOSDataGridView.Columns("Descricao").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        Me.PRODUTOSDataGridView.Columns("Categoria").Width = 200
        Me.PRODUTOSDataGridView.Columns("SubCategoria").Width = 200


    End Sub


    Private Sub PRODUTOSDataGridView_CellContentDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles PRODUTOSDataGridView.CellContentDoubleClick

        ' Reads the code from CurrentRow, the row the double-click has just made current, rather
        ' than from the event's row index.
        Vd1.SelectedValue = Me.PRODUTOSDataGridView.CurrentRow.Cells("Codigo").Value.ToString
        Painel_Pesq_Artigo.Visible = False
        ' VD1_VALIDA runs after the panel is hidden, with Vd1 already holding the chosen code.
        VD1_VALIDA()
    End Sub


    Private Sub PRODUTOSDataGridView_CellDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles PRODUTOSDataGridView.CellDoubleClick

        Vd1.SelectedValue = Me.PRODUTOSDataGridView.CurrentRow.Cells("Codigo").Value.ToString
        Painel_Pesq_Artigo.Visible = False
        VD1_VALIDA()
    End Sub

    ''' <summary>
    ''' Re-queries on every keystroke. An empty box restores the full list. Otherwise each checked
    ''' mode runs its search, and with none checked the grid keeps its previous results.
    ''' </summary>
    Private Sub ToolStripTextBox4_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripTextBox4.TextChanged

        If Me.ToolStripTextBox4.Text = "" Then
            Fill_Grid_Artigos()
            Exit Sub
        End If

        If DescriçãoToolStripMenuItem.Checked Then
            Fill_Grid_Artigos_Descricao(Me.ToolStripTextBox4.Text)
        End If

        If CategoriaToolStripMenuItem.Checked Then
            Fill_Grid_Artigos_Categoria(Me.ToolStripTextBox4.Text)
        End If

        If SubCategoriaToolStripMenuItem.Checked Then
            Fill_Grid_Artigos_SubCategoria(Me.ToolStripTextBox4.Text)
        End If

    End Sub

    ''' <summary>
    ''' Shared by the menu item and Button1. The log line, with user, date, time, form caption, menu
    ''' text and document code, is written once the password dialog returns OK, even if the vehicle
    ''' dialog is then cancelled.
    ''' </summary>
    Private Sub AlterarMatriculaDataDeCargaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AlterarMatriculaDataDeCargaToolStripMenuItem.Click, Button1.Click
        Dim login As New InEditPass
        If login.ShowDialog() = Windows.Forms.DialogResult.OK Then

            Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Text & " - " & AlterarMatriculaDataDeCargaToolStripMenuItem.Text & " - " & Me.CodigoTextBox2.Text)

            ' The dialog receives the document code and the current vehicle, load date, load time
            ' and load and unload places as its starting values.
            Dim Altera_Veic As New Altera_Veiculo(Me.CodigoTextBox2.Text, ViaturaTextBox.Text, Data_CargaDateTimePicker.Text, Hora_CargaMaskedTextBox.Text, Local_CargaTextBox.Text, Local_DescargaTextBox.Text)

            If Altera_Veic.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' Clicks ToolStripButton2 only after a confirmed change, before the success
                ' message.
                ToolStripButton2.PerformClick()
                BrirobexComponents.MessageBox.Show("Dados da viatura modificados com sucesso!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End If

    End Sub


End Class
