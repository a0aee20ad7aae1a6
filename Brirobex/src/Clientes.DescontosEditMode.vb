' Event handlers and helpers for the customer form's grid, edit mode, discount rows and reports.
' Selected or visible grid rows are turned into quoted customer codes for a SQL filter. That
' filter is either passed to the CartaTipo child form or set as the select command of a FastReport
' loaded from the reports folder. ApplyFormEditMode switches between browsing, while Panel1 is
' shown, and editing, where fields are locked by user level, blocked status and whether the
' customer already has documents. The discount buttons add, save, cancel and delete
' Descontos_SubCategoria rows through its binding source and table adapter, and the NIF handlers
' share the Modified flag so that FormVerificaNIF runs once per change.
Imports Brirobex.Lists
Imports System.Windows.Forms
Imports System.Data
Imports System.Data.SqlClient
Imports Brirobex.BrirobexEvents
Imports Brirobex.ListViewItemComparer
Imports FastReport
Imports DevComponents.DotNetBar.SuperGrid
Imports WinControls
Imports System.ComponentModel


Partial Public Class Clientes
    Inherits DevComponents.DotNetBar.Office2007Form


    ''' <summary>
    ''' Builds a customer query from the grid rows the user has selected and opens the CartaTipo
    ''' child form with it. A first pass counts the selected rows; a second pass collects their
    ''' codes.
    ''' </summary>
    Private Sub CartaTiposToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CartaTiposToolStripMenuItem.Click

        Dim RowCount, SelectedItems, i As Integer
        Dim myWhere As String = String.Empty
        Dim myFilter As String = String.Empty

        SelectedItems = 0


        RowCount = SuperGridControl1.PrimaryGrid.Rows.Count

        For i = 0 To (RowCount - 1)
            If TryCast(SuperGridControl1.PrimaryGrid.GridPanel.Rows(i), GridRow).IsSelected = True Then
                SelectedItems = SelectedItems + 1
            End If
        Next

        ' With two or more selected rows the codes form an IN list. Otherwise at most one code is
        ' collected and compared with equality.
        If SelectedItems > 1 Then
            For i = 0 To (RowCount - 1)

                Dim gxRow As GridRow = TryCast(SuperGridControl1.PrimaryGrid.GridPanel.Rows(i), GridRow)

                If gxRow.IsSelected Then
                    ' Each code is wrapped in single quotes, with inner quotes doubled and a
                    ' trailing comma added. For example, codes 12 and A'B give '12','A''B', once
                    ' the last comma is removed.
                    myWhere = myWhere & "'" & (gxRow.Cells("Codigo_Manual").Value.ToString.Replace("'", "''")) & "',"
                End If
            Next

            ' Removing the last character is only reached when more than one row was selected, so
            ' the string always ends in the comma added above.
            myWhere = myWhere.Remove(myWhere.Length - 1, 1)

            myFilter = "SELECT * FROM CLIENTES WHERE CODIGO_MANUAL IN (" & myWhere & ") ORDER BY NOME_CLIENTE"
        Else
            For i = 0 To (RowCount - 1)

                Dim gxRow As GridRow = TryCast(SuperGridControl1.PrimaryGrid.GridPanel.Rows(i), GridRow)

                If gxRow.IsSelected Then
                    myWhere = myWhere & "'" & (gxRow.Cells("Codigo_Manual").Value.ToString.Replace("'", "''")) & "'"
                End If
            Next
            ' With no selected row the filter compares against an empty code, so only a customer
            ' with an empty code could match.
            If myWhere = "" Then myWhere = "''"

            myFilter = "SELECT * FROM CLIENTES WHERE CODIGO_MANUAL = " & myWhere & "ORDER BY NOME_CLIENTE"
        End If

        ' The query is handed over as the only element of the argument array for the new CartaTipo
        ' form.
        Principal.AddChildFormArgs(GetType(CartaTipo), sender, New Object() {myFilter}, True, Nothing)

    End Sub

    Private Sub CondiçõesDeVendaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CondiçõesDeVendaToolStripMenuItem.Click
        Dim myFilter As String = String.Empty

        ' Declaração e Inicialização de variáveis
        Dim Report As New Report

        ' clickedColumn picks the sort order: "NADA" and "0" sort by code and "1" sorts by name.
        ' Any other value leaves the select command empty.
        Select Case clickedColumn

            Case "NADA"
                myFilter = "SELECT * FROM CLIENTES ORDER BY CODIGO_MANUAL"

            Case "0"
                myFilter = "SELECT * FROM CLIENTES ORDER BY CODIGO_MANUAL"

            Case "1"
                myFilter = "SELECT * FROM CLIENTES ORDER BY NOME_CLIENTE"

        End Select

        ' A failure while loading the .frx file, or while rewriting its connections, shows the
        ' not-found warning and stops before any preview.
        Try
            Report.Load(My.Settings.Reports & "\CVenda_Clientes.frx")

            ' Each connection in the report dictionary is pointed at the application's connection
            ' string, so the report reads the same database as the form.
            For i As Integer = 0 To Report.Dictionary.Connections.Count - 1
                Report.Dictionary.Connections(i).ConnectionString = My.Settings.BrirobexConnectionString
            Next
        Catch
            BrirobexComponents.MessageBox.Show("Ficheiro de relatório não encontrado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End Try

        ' The report's ADOQuery1 source gets the chosen query. The report is then shown and
        ' disposed when Show returns.
        CType(Report.GetDataSource("ADOQuery1"), FastReport.Data.TableDataSource).SelectCommand = myFilter
        FastReport.Utils.Config.PreviewSettings.Buttons = PreviewButtons.All
        Report.Show()
        Report.Dispose()
    End Sub

    ''' <summary>
    ''' The password dialog must return OK before the customer's type is updated for the current
    ''' code and ToolStripButton1's click handler is run.
    ''' </summary>
    Private Sub DesbloquearClienteToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DesbloquearClienteToolStripMenuItem.Click
        Dim TEmpPassForm As New DBClientePass

        If TEmpPassForm.ShowDialog = Windows.Forms.DialogResult.OK Then
            Call Actualiza_Tipo_Cliente(Codigo_ManualTextBox.Text)
            ToolStripButton1.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' Lets only digits, dot, comma and control keys into the retention percentage. Every other key
    ''' is swallowed by setting Handled.
    ''' </summary>
    Private Sub Percent_RetencaoTextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Percent_RetencaoTextBox.KeyPress
        ' If '.,0123456789' doesn't contain the current keychar, 
        ' AndAlso not a keyboard control (e.g. [ENTER] or [BkSp])...
        If ".,0123456789".IndexOf(e.KeyChar) = -1 And Char.IsControl(e.KeyChar) = False Then
            e.Handled = True
        End If

        ' A dot is swallowed and a comma keystroke is queued in its place, so both separators end
        ' up as a comma. The queued comma passes the filter above.
        If e.KeyChar = "." Then
            e.Handled = True
            SendKeys.Send(",")
        End If
    End Sub

    ''' <summary>
    ''' Keeps the retention text from being empty or above 100. The replacement text is selected so
    ''' the next keystroke overwrites it.
    ''' </summary>
    Private Sub Percent_RetencaoTextBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Percent_RetencaoTextBox.TextChanged
        If Trim(Percent_RetencaoTextBox.Text) = "" Then
            Percent_RetencaoTextBox.Text = "0,00"
            Percent_RetencaoTextBox.SelectAll()
        End If

        ' Val reads digits only up to the first comma. So "101" is capped to "100", while "100,5"
        ' reads as 100 and is left as it is.
        If Val(Percent_RetencaoTextBox.Text) > 100 Then
            Percent_RetencaoTextBox.Text = "100"
            Percent_RetencaoTextBox.SelectAll()
        End If
    End Sub

    ''' <summary>
    ''' Adds a new discount row and fills its customer code from the current customer. The discount
    ''' grid stays hidden until ToolStripButton6 saves or ToolStripButton7 cancels.
    ''' </summary>
    Private Sub ToolStripButton3_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click
        Descontos_SubCategoriaBindingSource.AddNew()
        CodClienteTextBox.Text = Codigo_ManualTextBox.Text

        DataGridViewX1.Visible = False
    End Sub

    ''' <summary>
    ''' Reloads the subcategory list every time it drops down, filtered by the category description
    ''' currently in CategoriaComboBox. The description is sent as a parameter.
    ''' </summary>
    Private Sub SubCategoriaComboBox_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles SubCategoriaComboBox.DropDown
        ' Inicialização de variáveis
        Dim myConnection As String = My.Settings.BrirobexConnectionString
        Dim sqlCon As New SqlConnection(myConnection)
        Dim myadapter As New SqlDataAdapter("SELECT DESCRICAO FROM SUBCATEGORIAS WHERE CODE_CATEGORIA = (SELECT COD_CATEGORIA FROM CATEGORIAS WHERE DESCRICAO = @Descricao)", sqlCon)
        myadapter.SelectCommand.Parameters.AddWithValue("@Descricao", CategoriaComboBox.Text)

        ' criar DataSet
        Dim myDataSet As DataSet = New DataSet

        myadapter.Fill(myDataSet, "SUBCATEGORIAS")
        SubCategoriaComboBox.DataSource = myDataSet.Tables("SUBCATEGORIAS")
        SubCategoriaComboBox.DisplayMember = "DESCRICAO"
        ' The description serves as both the displayed text and the bound value, so the
        ' subcategory is stored by its text.
        SubCategoriaComboBox.ValueMember = "DESCRICAO"
    End Sub

    Private Sub ToolStripButton7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton7.Click
        ' Discards the pending discount row edit and shows the grid again.
        Descontos_SubCategoriaBindingSource.CancelEdit()
        DataGridViewX1.Visible = True
    End Sub

    Private Sub ToolStripButton6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton6.Click
        ' Validate pushes the focused control's value into its binding before EndEdit commits the
        ' row. Update then writes the table's changes to the database.
        Validate()
        Descontos_SubCategoriaBindingSource.EndEdit()
        Descontos_SubCategoriaTableAdapter.Update(BrirobexDataSet.Descontos_SubCategoria)
        DataGridViewX1.Visible = True
    End Sub

    ''' <summary>
    ''' Hiding Panel1 before calling ApplyFormEditMode makes it take its edit branch. The current
    ''' user's name is then copied into TextBox1.
    ''' </summary>
    Private Sub SuperGridControl1_CellDoubleClick(ByVal sender As Object, ByVal e As DevComponents.DotNetBar.SuperGrid.GridCellDoubleClickEventArgs) Handles SuperGridControl1.CellDoubleClick
        Panel1.Visible = False
        ApplyFormEditMode()
        TextBox1.Text = Principal.lblUser.Text
    End Sub

    ''' <summary>
    ''' After a confirmed delete the discount table is refilled from the database, so the grid no
    ''' longer shows the removed row.
    ''' </summary>
    Private Sub ToolStripButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton4.Click
        If BrirobexComponents.MessageBox.Show("Deseja apagar o desconto seleccionado ?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            Apaga_Desconto(IDTextBox.Text)
            Descontos_SubCategoriaTableAdapter.Fill(BrirobexDataSet.Descontos_SubCategoria)
        End If
    End Sub

    ''' <summary>
    ''' Deletes one Descontos_SubCategoria row by its ID, passed as a parameter. A failure only
    ''' shows a warning, and the function returns 0 whether or not the delete worked.
    ''' </summary>
    Private Function Apaga_Desconto(ByVal CodDesconto As String)
        Dim sqlConnection As SqlConnection = Nothing
        Dim sqlCmd As SqlCommand
        Dim dReader As String
        Dim strErr As String = String.Empty
        Dim strConn As String = My.Settings.BrirobexConnectionString

        Try
            sqlConnection = New SqlConnection(strConn)
            sqlCmd = New SqlCommand
            sqlCmd.CommandType = CommandType.Text
            sqlCmd.CommandText = "DELETE FROM DESCONTOS_SUBCATEGORIA WHERE ID = @ID"
            sqlCmd.Parameters.AddWithValue("@ID", CodDesconto)
            sqlCmd.Connection = sqlConnection
            sqlConnection.Open()

            dReader = sqlCmd.ExecuteScalar

        Catch ex As Exception
            BrirobexComponents.MessageBox.Show("Erro ao apagar desconto!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Finally
            sqlConnection.Close()
        End Try

        Return 0
    End Function

    ''' <summary>
    ''' Prints the table listing of customers with their balances. CD_Saldo sums Divida from
    ''' Controlo_Debito_Clientes_NEW and CA_Saldo sums Divida from vw_creditos_anteriores. Saldo
    ''' adds the two with missing sums treated as 0, so 100 and 25.5 give 125.5, and a customer with
    ''' neither gives 0.
    ''' </summary>
    Private Sub TabelaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabelaToolStripMenuItem.Click
        Dim report As New Report
        Dim query As String = String.Empty

        Dim RowCount, i As Integer
        Dim Wheres As String = ""

        query = String.Empty

        query &= "SELECT" & vbNewLine
        query &= "    *" & vbNewLine
        query &= "FROM Clientes" & vbNewLine
        query &= "LEFT OUTER JOIN" & vbNewLine
        query &= "(" & vbNewLine
        query &= "    SELECT" & vbNewLine
        query &= "        dt.Codigo_Manual" & vbNewLine
        query &= "        , dt.Nome_Cliente" & vbNewLine
        ' ISNULL maps a customer with no rows on either side to 0 instead of NULL.
        query &= "        , ISNULL(SUM(dt.CD_Saldo), 0) AS 'CD_Saldo'" & vbNewLine
        query &= "        , ISNULL(SUM(dt.CA_Saldo), 0) AS 'CA_Saldo'" & vbNewLine
        query &= "        , ISNULL(SUM(dt.CD_Saldo), 0) + ISNULL(SUM(dt.CA_Saldo), 0) AS 'Saldo'" & vbNewLine
        query &= "    FROM" & vbNewLine
        query &= "    (" & vbNewLine
        query &= "        SELECT" & vbNewLine
        query &= "            cl.Codigo_Manual" & vbNewLine
        query &= "            , cl.Nome_Cliente" & vbNewLine
        query &= "            , cd.Saldo AS 'CD_Saldo'" & vbNewLine
        query &= "            , ca.Saldo AS 'CA_Saldo'" & vbNewLine
        query &= "        FROM Clientes cl" & vbNewLine
        query &= "        LEFT OUTER JOIN" & vbNewLine
        query &= "        (" & vbNewLine
        query &= "            SELECT" & vbNewLine
        query &= "                Cod_Cliente" & vbNewLine
        query &= "                , SUM(Credito) AS Credito" & vbNewLine
        query &= "                , SUM(Debito) AS 'Debito'" & vbNewLine
        query &= "                , SUM(Divida) AS 'Saldo'" & vbNewLine
        query &= "            FROM Controlo_Debito_Clientes_NEW" & vbNewLine
        query &= "            GROUP BY Cod_Cliente" & vbNewLine
        query &= "        ) cd ON cl.Codigo_Manual = cd.Cod_Cliente" & vbNewLine
        query &= "        LEFT OUTER JOIN" & vbNewLine
        query &= "        (" & vbNewLine
        query &= "            SELECT" & vbNewLine
        query &= "                Codigo" & vbNewLine
        ' Credito, Debito and Divida from the view are cast to DECIMAL(18, 3) before summing.
        query &= "                , SUM(CAST(Credito AS DECIMAL(18, 3))) AS Credito" & vbNewLine
        query &= "                , SUM(CAST(Debito AS DECIMAL(18, 3))) AS 'Debito'" & vbNewLine
        query &= "                , ISNULL(SUM(CAST(Divida AS DECIMAL(18, 3))), 0) AS 'Saldo'" & vbNewLine
        query &= "            FROM vw_creditos_anteriores" & vbNewLine
        query &= "            GROUP BY Codigo" & vbNewLine
        ' Previous credits are joined on the customer's code, so a customer with no rows in
        ' Controlo_Debito_Clientes_NEW still gets a CA_Saldo.
        query &= "        ) ca ON cl.Codigo_Manual = ca.Codigo" & vbNewLine
        query &= "    ) dt" & vbNewLine
        query &= "    GROUP BY" & vbNewLine
        query &= "        dt.Codigo_Manual" & vbNewLine
        query &= "        , dt.Nome_Cliente" & vbNewLine
        ' The outer LEFT JOIN keeps every customer column and adds the balance columns for each
        ' code.
        query &= ") dt2 ON Clientes.Codigo_Manual = dt2.Codigo_Manual" & vbNewLine

        ' This listing uses the visible (filtered) rows, not the selected ones. More than one row
        ' builds an IN list; otherwise an equality on the single code. With no row visible the
        ' code is '', so no customer is listed.
        RowCount = SuperGridControl1.PrimaryGrid.Rows.Count

        If RowCount > 1 Then
            For i = 0 To (RowCount - 1)
                Dim gvRow As GridRow = TryCast(SuperGridControl1.PrimaryGrid.GridPanel.Rows(i), GridRow)
                If gvRow.Visible Then
                    Wheres &= "'" & gvRow.Cells("Codigo_Manual").Value.ToString.Replace("'", "''") & "',"
                End If
            Next
            ' The trailing comma is dropped; if no row was visible the list becomes '' so that the
            ' IN list is not empty.
            If Wheres <> "" Then Wheres = Wheres.Remove(Wheres.Length - 1, 1) Else Wheres = "''"

            ' A clickedColumn value other than "NADA", "0" or "1" appends no WHERE or ORDER BY
            ' clause, so every customer is listed.
            Select Case clickedColumn
                Case "NADA"
                    ' Codes are cast to int for ordering, so 2 sorts before 10.
                    query &= "WHERE Clientes.CODIGO_MANUAL IN (" & Wheres & ") ORDER BY CAST(Clientes.CODIGO_MANUAL as int)"
                Case "0"
                    query &= "WHERE Clientes.CODIGO_MANUAL IN (" & Wheres & ") ORDER BY CAST(Clientes.CODIGO_MANUAL as int)"
                Case "1"
                    query &= "WHERE Clientes.CODIGO_MANUAL IN (" & Wheres & ") ORDER BY Clientes.NOME_CLIENTE"
            End Select
        Else
            ' With at most one grid row, its code is used alone if that row is visible. Otherwise
            ' the code is ''.
            For i = 0 To (RowCount - 1)
                Dim gvRow As GridRow = TryCast(SuperGridControl1.PrimaryGrid.GridPanel.Rows(i), GridRow)
                If gvRow.Visible Then
                    Wheres &= "'" & gvRow.Cells("Codigo_Manual").Value.ToString.Replace("'", "''") & "'"
                End If
            Next
            If Wheres = "" Then Wheres = "''"
            Select Case clickedColumn
                Case "NADA"
                    query &= "WHERE Clientes.CODIGO_MANUAL = " & Wheres & " ORDER BY CAST(Clientes.CODIGO_MANUAL as int)"
                Case "0"
                    query &= "WHERE Clientes.CODIGO_MANUAL = " & Wheres & " ORDER BY CAST(Clientes.CODIGO_MANUAL as int)"
                Case "1"
                    query &= "WHERE Clientes.CODIGO_MANUAL = " & Wheres & " ORDER BY Clientes.NOME_CLIENTE"
            End Select
        End If

        Try
            report.Load(My.Settings.Reports & "\ListagemClientesTabela.frx")

            For j As Integer = 0 To report.Dictionary.Connections.Count - 1
                report.Dictionary.Connections(j).ConnectionString = My.Settings.BrirobexConnectionString
            Next
        Catch
            BrirobexComponents.MessageBox.Show("Ficheiro de relatório não encontrado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End Try

        ' The assembled query replaces ADOQuery1's select command. All preview buttons are enabled
        ' before the report is shown.
        CType(report.GetDataSource("ADOQuery1"), FastReport.Data.TableDataSource).SelectCommand = query
        FastReport.Utils.Config.PreviewSettings.Buttons = PreviewButtons.All
        report.Show()
        report.Dispose()
    End Sub

    Private Sub ToolStripButton8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton8.Click
        ' Opens the contacts dialog for this customer, keyed by "C" followed by the customer code.
        Dim ContactoForm As New Contactos("C" & Codigo_ManualTextBox.Text, "Alone")
        ContactoForm.ShowDialog()
    End Sub

    ''' <summary>
    ''' Panel1 visible means browse mode: the close button is re-enabled, and save and
    ''' ToolStripButton8 are turned off. Otherwise it is edit mode, or create mode when isCreateMode
    ''' is True. Fields are then locked according to blocked status, existing documents, company
    ''' retention and user level.
    ''' </summary>
    Private Sub ApplyFormEditMode(Optional ByVal isCreateMode As Boolean = False)
        ' Re-enable the close button...
        If Panel1.Visible = True Then
            m_blnCloseEnabled = True
            modCloseBtn.EnableCloseButton(Me.Handle.ToInt32, m_blnCloseEnabled)
            CLIENTESBindingNavigatorSaveItem.Enabled = False
            ToolStripButton1.Enabled = True
            ToolStripButton2.Enabled = False
            ToolStripButton8.Enabled = False
            ' A user level whose first character is 3 may not add or delete customers. The string
            ' is compared with the number 3 by VB conversion.
            BindingNavigatorAddNewItem.Enabled = CType(IIf(Principal.User_Level.Text.Substring(0, 1) = 3, False, True), Boolean)
            BindingNavigatorDeleteItem.Enabled = CType(IIf(Principal.User_Level.Text.Substring(0, 1) = 3, False, True), Boolean)

            SuperGridControl1.Focus()
        Else
            ' Disable the close button...
            m_blnCloseEnabled = False
            modCloseBtn.EnableCloseButton(Me.Handle.ToInt32, m_blnCloseEnabled)

            Dim codigoManual As String = Nothing
            ' The code is passed to RIsencaoCodeDatabaseRead only if its trimmed text is 1 to 10
            ' characters, numeric and between 1 and 999999999. Otherwise Nothing is passed. "0012"
            ' is passed as "0012", while "abc" or "0" give Nothing.
            If Codigo_ManualTextBox.Text.Trim().Length > 0 And Codigo_ManualTextBox.Text.Trim().Length <= 10 Then
                If IsNumeric(Codigo_ManualTextBox.Text.Trim()) Then
                    If CLng(Codigo_ManualTextBox.Text.Trim()) > 0 And CLng(Codigo_ManualTextBox.Text.Trim()) <= 999999999 Then
                        codigoManual = Codigo_ManualTextBox.Text.Trim()
                    End If
                End If
            End If
            ' If the exemption code cannot be read, the combo falls back to the item whose Codigo
            ' is "M17".
            If Not RIsencaoCodeDatabaseRead(codigoManual) Then
                BrirobexComponents.MessageBox.Show("Erro ao obter código de Regime de Isenção!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                For Each item In RIsencaoComboBox.Items
                    If CType(item, DataRowView)("Codigo") = "M17" Then
                        RIsencaoComboBox.SelectedItem = item
                        Exit For
                    End If
                Next
            End If

            If Not isCreateMode Then
                ' For an existing customer a status of "4" from Verifica_Cliente_Bloqueado also
                ' makes the credit limit read-only.
                Dim yesNo As String = Verifica_Cliente_Bloqueado(Codigo_ManualTextBox.Text)
                'Impede que o utilizador altere o tipo de cliente para bloqueado(4)
                Tipo_ClienteComboBox.Enabled = CType(IIf(yesNo = "4", False, True), Boolean)
                Limite_CreditoTextBox.ReadOnly = CType(IIf(yesNo = "4", True, False), Boolean)
                ' Impede que o utilizador altere o codigo de clientes já inseridos
                Codigo_ManualTextBox.ReadOnly = True

                ToolStripButton8.Enabled = True

                ' Once a customer has documents, the fields that identify it, together with its
                ' country, currency, VAT type, invoice series prefix and exemption, are locked.
                If HasDocuments() Then
                    ' Impede que o utilizador altere o nome e NIF de clientes já com documentos vinculados
                    Nome_ClienteTextBox.ReadOnly = True
                    Nome_FirmaTextBox.ReadOnly = True
                    NIFTextBox.ReadOnly = True

                    ' Impede que o utilizador altere o País de clientes já com documentos vinculados
                    PaisComboBox.Enabled = False

                    ' Impede que o utilizador altere a Moeda de clientes já com documentos vinculados
                    MoedaComboBox.Enabled = False

                    ' Impede que o utilizador altere o radio button de Nacional/Estrangeiro de clientes já com documentos vinculados
                    NacionalRadioButton.Enabled = False
                    EstrangeiroRadioButton.Enabled = False

                    ' Impede que o utilizador altere o Tipo de IVA de clientes já com documentos vinculados
                    Tipo_IVAComboBox.Enabled = False

                    ' Impede que o utilizador altere o prefixo da Série das Facturas de clientes já com documentos vinculados
                    Serie_FacturasTextBox.ReadOnly = True

                    ' Impede que o utilizador altere o Tipo de Isenção de clientes já com documentos vinculados
                    RIsencaoComboBox.Enabled = False
                End If
            Else
                ' Create mode unlocks the code and every field that the documents check would
                ' lock. The contacts button stays off because the customer has no saved code yet.
                Codigo_ManualTextBox.ReadOnly = False
                ToolStripButton8.Enabled = False

                Nome_ClienteTextBox.ReadOnly = False
                Nome_FirmaTextBox.ReadOnly = False
                NIFTextBox.ReadOnly = False
                PaisComboBox.Enabled = True
                MoedaComboBox.Enabled = True
                NacionalRadioButton.Enabled = True
                EstrangeiroRadioButton.Enabled = True
                Tipo_IVAComboBox.Enabled = True
                Serie_FacturasTextBox.ReadOnly = False
                RIsencaoComboBox.Enabled = True
            End If

            ' Retention can be edited only when Verifica_Se_Empresa_Faz_Retencao returns True.
            Percent_RetencaoTextBox.ReadOnly = CType(IIf(Verifica_Se_Empresa_Faz_Retencao(), False, True), Boolean)

            BindingNavigatorAddNewItem.Enabled = False
            BindingNavigatorDeleteItem.Enabled = False
            ToolStripButton1.Enabled = False
            ToolStripButton2.Enabled = True

            ' Users whose level starts with 3 can view a customer but cannot save it, because all
            ' eight group boxes are disabled.
            If Principal.User_Level.Text.Substring(0, 1) = 3 Then
                CLIENTESBindingNavigatorSaveItem.Enabled = False
                GroupBox1.Enabled = False
                GroupBox2.Enabled = False
                GroupBox3.Enabled = False
                GroupBox4.Enabled = False
                GroupBox5.Enabled = False
                GroupBox6.Enabled = False
                GroupBox7.Enabled = False
                GroupBox8.Enabled = False

                Me.Focus()
            Else
                ' For all else...
                CLIENTESBindingNavigatorSaveItem.Enabled = True
                Nome_ClienteTextBox.Focus()
            End If

            'Impedir que haja alterações aos grupos de clientes
            Grupo_ClientesComboBox.Enabled = False
            ' The customer group combo is re-enabled for one hard-coded user name, or when the
            ' VENDEDOR lookup for the user's surname returns False. Quotes in the surname are
            ' doubled before being placed in the query.
            If Principal.lblUser.Text = "Marta" Or Funcoes_Partilhadas.Executa_Query_Retorna_Scalar_Boolean("SELECT VENDEDOR FROM FUNCIONARIOS WHERE APELIDO = '" & Principal.lblUser.Text.Replace("'", "''") & "'", "", "Erro ao verificar se o utilizador é vendedor.", False) = False Then
                Grupo_ClientesComboBox.Enabled = True
            End If

        End If
    End Sub

    ''' <summary>
    ''' Counts the DOCUMENTO_CB rows for the trimmed customer code. An empty code returns False
    ''' without a query. If the query fails the count stays -1, so the method returns True and the
    ''' fields stay locked.
    ''' </summary>
    Private Function HasDocuments() As Boolean
        Dim sqlConnection As SqlConnection = Nothing
        Dim sqlCmd As SqlCommand
        Dim strConn As String = My.Settings.BrirobexConnectionString
        Dim RowsAffected As Integer = -1
        Dim codigoManual As String = Codigo_ManualTextBox.Text.Trim()
        If codigoManual.Length = 0 Then
            Return False
        End If
        Try
            sqlConnection = New SqlConnection(strConn)
            sqlCmd = New SqlCommand
            sqlCmd.CommandType = CommandType.Text
            sqlCmd.CommandText = "SELECT COUNT(*) FROM DOCUMENTO_CB WHERE COD_CLIENTE = @CodCliente"
            sqlCmd.Parameters.AddWithValue("@CodCliente", codigoManual)
            sqlCmd.Connection = sqlConnection
            sqlConnection.Open()
            RowsAffected = sqlCmd.ExecuteScalar

        Catch ex As Exception
            BrirobexComponents.MessageBox.Show("Erro ao consultar documentos do cliente!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Finally
            sqlConnection.Close()
        End Try

        If RowsAffected = 0 Then
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' NIF checks run only after the form has loaded and while saving is enabled. Modified, set by
    ''' TextChanged, is cleared before FormVerificaNIF, so each edit is checked once when focus
    ''' leaves.
    ''' </summary>
    Private Sub NIFTextBox_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles NIFTextBox.Validated
        If Not _isFormLoaded Or Not CLIENTESBindingNavigatorSaveItem.Enabled Then Exit Sub

        If NIFTextBox.Modified Then
            NIFTextBox.Modified = False
            FormVerificaNIF()
        End If
    End Sub

    Private Sub NIFTextBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NIFTextBox.TextChanged
        If Not _isFormLoaded Or Not CLIENTESBindingNavigatorSaveItem.Enabled Then Exit Sub

        NIFTextBox.Modified = True
    End Sub

    ''' <summary>
    ''' A country change re-runs the NIF check at once, without waiting for the NIF field to be
    ''' validated.
    ''' </summary>
    Private Sub PaisComboBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PaisComboBox.TextChanged
        If Not _isFormLoaded Or Not CLIENTESBindingNavigatorSaveItem.Enabled Then Exit Sub

        FormVerificaNIF()
    End Sub

End Class
