' Maintains customer records on this form: it starts new records with a generated numeric code,
' reads and updates single CLIENTES values, deletes a customer only when no documents reference
' it, and prints listings and labels for the rows selected in the grid. Each database helper opens
' its own SqlConnection from the Brirobex connection string, runs one command and closes the
' connection in Finally, showing a message box instead of raising errors. The sort column in
' clickedColumn decides the ORDER BY for reports and is passed on to the vendor and zone listing
' forms. The first character of Principal.User_Level decides whether F2 and delete act. NewCliente
' is set when a record is added and cleared when editing is cancelled.
Imports System.Net.WebRequestMethods
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions
Imports DevComponents.DotNetBar.SuperGrid
Imports System.Drawing.Printing
Imports FastReport

Partial Public Class Clientes
    Inherits DevComponents.DotNetBar.Office2007Form

    ''' <summary>
    ''' Reads FAZ_RETENCAO from the first EMPRESA row and converts it to Boolean. If the query
    ''' fails, a warning is shown and 0 is stored, so the function returns False.
    ''' </summary>
    Private Function Verifica_Se_Empresa_Faz_Retencao()
        Dim conn As SqlConnection = Nothing
        Dim result As Boolean = False
        Dim connString As String = My.Settings.BrirobexConnectionString
        Try
            conn = New SqlConnection(connString)

            Dim selectSQL As New SqlCommand
            selectSQL.CommandType = CommandType.Text
            selectSQL.CommandText = "SELECT FAZ_RETENCAO FROM EMPRESA"
            selectSQL.Connection = conn
            conn.Open()
            result = selectSQL.ExecuteScalar
        Catch ex As Exception
            BrirobexComponents.MessageBox.Show("Erro ao verificar se empresa pode fazer retenção na fonte!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            result = 0
        Finally
            ' If the SqlConnection constructor itself throws, conn is still Nothing when this line
            ' runs.
            conn.Close()
        End Try
        Return result
    End Function

    Private Sub BindingNavigatorAddNewItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BindingNavigatorAddNewItem.Click
        ' The new row is added to the binding source before the fields are filled, so the values
        ' below go into the new record rather than the one being viewed.
        CLIENTESBindingSource.AddNew()
        Me.NewCliente = True
        TextBox1.Text = Principal.lblUser.Text
        ' Gerar_Novo_Codigo queries the database, so the proposed code reflects the codes saved
        ' when the button is clicked.
        Codigo_ManualTextBox.Text = Gerar_Novo_Codigo.ToString()
        PaisComboBox.Text = "Portugal"
        MoedaComboBox.Text = "Euro"
        ' Panel1 is hidden and edit mode is turned on while the new record is filled. Cancel
        ' (ToolStripButton2) and refresh (ToolStripButton1) show Panel1 again.
        Panel1.Visible = False
        ApplyFormEditMode(True)
    End Sub

    ''' <summary>
    ''' Proposes the next free manual code: the highest CODIGO_MANUAL read as an integer, plus one,
    ''' then moved up until Verifica_Novo_Codigo reports it unused. For example, if the highest code
    ''' is 57 and 58 already exists as text, the result is 59. If an error is caught, a message is
    ''' shown and newCode is returned as it stood at that point.
    ''' </summary>
    Private Function Gerar_Novo_Codigo()
        Dim newCode As String = String.Empty
        Dim Valido As Boolean = True
        Dim conn As SqlConnection = Nothing
        Dim connString As String = My.Settings.BrirobexConnectionString

        Try
            conn = New SqlConnection(connString)

            Dim selectSQL As New SqlCommand
            selectSQL.CommandType = CommandType.Text
            selectSQL.CommandText = "SELECT TOP 1 CAST(CODIGO_MANUAL AS INT) AS CODIGO FROM CLIENTES ORDER BY CAST(CODIGO_MANUAL AS INT) DESC"
            selectSQL.Connection = conn
            conn.Open()

            newCode = selectSQL.ExecuteScalar
            ' With no customers, ExecuteScalar returns Nothing. Starting from 0 makes the first
            ' code 1.
            If newCode = Nothing Then
                newCode = 0
            End If
            ' Strips every non-digit character so that CLng can parse the value. Removing the
            ' characters joins the remaining digits rather than rounding them.
            Dim reg As New Regex("[^\d]")
            newCode = reg.Replace(newCode, "")
            newCode = CLng(newCode) + 1
            Valido = Verifica_Novo_Codigo(newCode)

            ' Valido is True while the candidate is taken. The loop therefore ends on the first
            ' code for which COUNT(*) returned 0.
            While Valido
                newCode = CLng(newCode) + 1
                Valido = Verifica_Novo_Codigo(newCode)
            End While
        Catch ex As Exception
            BrirobexComponents.MessageBox.Show("Erro ao gerar código do cliente!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            conn.Close()
        End Try
        Return newCode
    End Function

    ''' <summary>
    ''' Sets TIPO_CLIENTE to 2 on every row whose CODIGO_MANUAL matches, then confirms to the user.
    ''' </summary>
    Private Sub Actualiza_Tipo_Cliente(CodCliente As String)
        Dim nErros As Boolean = False
        Dim conn As SqlConnection = Nothing
        Dim connString As String = My.Settings.BrirobexConnectionString

        Try
            conn = New SqlConnection(connString)

            Dim selectSQL As New SqlCommand
            selectSQL.CommandType = CommandType.Text
            selectSQL.CommandText = "UPDATE CLIENTES SET TIPO_CLIENTE = 2 WHERE CODIGO_MANUAL = @Codigo"
            selectSQL.Parameters.AddWithValue("@Codigo", CodCliente.ToString)
            selectSQL.Connection = conn
            conn.Open()
            selectSQL.ExecuteScalar()

        Catch ex As Exception
            BrirobexComponents.MessageBox.Show("Erro ao desbloquear cliente!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            nErros = True
        Finally
            conn.Close()
            ' The confirmation is shown in Finally only when the Catch did not run, so the user
            ' sees either the error or the success message, never both.
            If nErros = False Then
                BrirobexComponents.MessageBox.Show("Cliente desbloqueado com sucesso!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Returns TIPO_CLIENTE for the given manual code as a string. It keeps "0" when the query
    ''' fails. When no row matches, ExecuteScalar gives Nothing, which becomes a Nothing string.
    ''' </summary>
    Private Function Verifica_Cliente_Bloqueado(CodigoCli As String) As String
        Dim TipoCli As String = 0
        Dim conn As SqlConnection = Nothing
        Dim connString As String = My.Settings.BrirobexConnectionString

        Try
            conn = New SqlConnection(connString)

            Dim selectSQL As New SqlCommand
            selectSQL.CommandType = CommandType.Text
            selectSQL.CommandText = "SELECT TIPO_CLIENTE FROM CLIENTES WHERE CODIGO_MANUAL = @Codigo"
            selectSQL.Parameters.AddWithValue("@Codigo", If(CodigoCli, String.Empty))
            selectSQL.Connection = conn
            conn.Open()
            TipoCli = selectSQL.ExecuteScalar

        Catch ex As Exception
            BrirobexComponents.MessageBox.Show("Erro ao verificar tipo de cliente!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            conn.Close()
        End Try
        Return TipoCli
    End Function

    ''' <summary>
    ''' Returns True when the code is already used by a client. If the query fails, the code is
    ''' reported as taken.
    ''' </summary>
    Private Function Verifica_Novo_Codigo(ByVal Codigo As String)
        ' The value -1 marks a failed query. Any value other than 0, including -1, is treated as
        ' "code exists" below.
        Dim Existe As Integer = 0
        Dim conn As SqlConnection = Nothing
        Dim connString As String = My.Settings.BrirobexConnectionString

        Try
            conn = New SqlConnection(connString)

            Dim selectSQL As New SqlCommand
            selectSQL.CommandType = CommandType.Text
            selectSQL.CommandText = "SELECT COUNT (*) FROM CLIENTES WHERE CODIGO_MANUAL = @Codigo"
            selectSQL.Parameters.AddWithValue("@Codigo", If(Codigo, String.Empty))
            selectSQL.Connection = conn
            conn.Open()

            Existe = selectSQL.ExecuteScalar

        Catch ex As Exception
            BrirobexComponents.MessageBox.Show("Erro ao verificar código do cliente!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Existe = -1
        Finally
            conn.Close()
        End Try
        If Existe = 0 Then
            Verifica_Novo_Codigo = False
        Else
            Verifica_Novo_Codigo = True
        End If
        Return Verifica_Novo_Codigo
    End Function

    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        ' CancelEdit discards the pending changes on the current binding-source item, including a
        ' row just created by AddNew. This handler then puts the form back in view mode on the
        ' first tab.
        CLIENTESBindingSource.CancelEdit()
        Panel1.Visible = True
        ApplyFormEditMode(False)
        SuperTabControl1.SelectedTabIndex = 0
        Me.NewCliente = False
    End Sub

    Private Sub GroupBox3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupBox3.Click
        ' Clicking any of the three group boxes hides the rappel-type grid.
        TIPO_RAPPELDataGridView.Visible = False
    End Sub

    Private Sub GroupBox2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupBox2.Click
        TIPO_RAPPELDataGridView.Visible = False
    End Sub

    Private Sub GroupBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupBox1.Click
        TIPO_RAPPELDataGridView.Visible = False
    End Sub

    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        ' Reloads the whole CLIENTES table from the database, replacing any unsaved changes in the
        ' dataset, and leaves edit mode.
        Me.CLIENTESTableAdapter.Fill(BrirobexDataSet.CLIENTES)
        Panel1.Visible = True
        ApplyFormEditMode(False)
    End Sub

    Private Sub CLIENTESBindingNavigator_KeyDown(sender As Object, e As KeyEventArgs) Handles CLIENTESBindingNavigator.KeyDown
        ' Only the first character of the user-level label is tested. Levels 1 and 2 map F2 to the
        ' add-new button. Level 3 and any other value ignore the key.
        Select Case Principal.User_Level.Text.Substring(0, 1)
            Case 1 'ADMIN
                If e.KeyCode = Keys.F2 Then
                    BindingNavigatorAddNewItem.PerformClick()
                End If
            Case 2 ' USER VENDEDOR
                If e.KeyCode = Keys.F2 Then
                    BindingNavigatorAddNewItem.PerformClick()
                End If
            Case 3 'USER VIEWER
        End Select
    End Sub

    Private Sub SuperGridControl1_KeyDown(sender As Object, e As KeyEventArgs) Handles SuperGridControl1.KeyDown
        ' Same F2 rule as the navigator handler, so the shortcut also works while the grid has
        ' focus.
        Select Case Principal.User_Level.Text.Substring(0, 1)
            Case 1 'ADMIN
                If e.KeyCode = Keys.F2 Then
                    BindingNavigatorAddNewItem.PerformClick()
                End If
            Case 2 ' USER VENDEDOR
                If e.KeyCode = Keys.F2 Then
                    BindingNavigatorAddNewItem.PerformClick()
                End If
            Case 3 'USER VIEWER
        End Select
    End Sub

    Private Sub CLIENTESBindingNavigator_MouseHover(sender As Object, e As EventArgs) Handles CLIENTESBindingNavigator.MouseHover

    End Sub

    Private Sub EstrangeiroRadioButton_CheckedChanged(sender As Object, e As EventArgs) Handles EstrangeiroRadioButton.CheckedChanged
        ' Foreign customers have free-form postal codes. Both masks are removed, and the bank
        ' postal code and NIB fields are cleared.
        If EstrangeiroRadioButton.Checked Then
            Cod_PostalMaskedTextBox.Mask = ""
            Cod_Postal_BancoMaskedTextBox.Mask = ""
            Cod_Postal_BancoMaskedTextBox.Clear()
            NIBMaskedTextBox.Clear()
        End If
    End Sub

    Private Sub NacionalRadioButton_CheckedChanged(sender As Object, e As EventArgs) Handles NacionalRadioButton.CheckedChanged
        If NacionalRadioButton.Checked Then
            ' National customers get the masked postal code format 0000-000 for both the customer
            ' and the bank address. The bank postal code box is enabled again.
            Cod_PostalMaskedTextBox.Mask = "0000-000"
            Cod_Postal_BancoMaskedTextBox.Mask = "0000-000"
            Cod_Postal_BancoMaskedTextBox.Enabled = True
        End If
    End Sub

    Private Sub Desconto_1TextBox_GotFocus(sender As Object, e As EventArgs) Handles Desconto_1TextBox.GotFocus
        ' Selecting the whole value on focus lets a typed discount replace the old one instead of
        ' being appended to it.
        Desconto_1TextBox.SelectAll()
    End Sub

    Private Sub Desconto_2TextBox_GotFocus(sender As Object, e As EventArgs) Handles Desconto_2TextBox.GotFocus
        Desconto_2TextBox.SelectAll()
    End Sub

    Private Sub Desconto_3TextBox_GotFocus(sender As Object, e As EventArgs) Handles Desconto_3TextBox.GotFocus
        Desconto_3TextBox.SelectAll()
    End Sub

    Private Sub Desconto_PPTextBox_GotFocus(sender As Object, e As EventArgs) Handles Desconto_PPTextBox.GotFocus
        Desconto_PPTextBox.SelectAll()
    End Sub

    Private Sub ToolStripButton5_Click(sender As Object, e As EventArgs) Handles ToolStripButton5.Click
        ' The address is copied into Principal members before the map child form is created.
        Principal.Rua = MoradaTextBox.Text
        Principal.Localidade = LocalidadeTextBox.Text
        Principal.Cidade = CidadeTextBox.Text
        Principal.CodPostal = Cod_PostalMaskedTextBox.Text
        Principal.AddChildForm(Of Mapa)(sender, True, Nothing)
    End Sub

    Private Sub GeralToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles GeralToolStripMenuItem.Click
        Dim SQLCommand As String = String.Empty
        Dim Relatorio As New Report
        ' clickedColumn "NADA" or "0" sorts by code, and "1" sorts by name. Any other value leaves
        ' SQLCommand empty.
        Select Case clickedColumn
            Case "NADA"
                SQLCommand = "SELECT * FROM CLIENTES ORDER BY CODIGO_MANUAL"
            Case "0" 'codigo
                SQLCommand = "SELECT * FROM CLIENTES ORDER BY CODIGO_MANUAL"
            Case "1" 'nome
                SQLCommand = "SELECT * FROM CLIENTES ORDER BY NOME_CLIENTE"
        End Select

        Try
            ' The report file is loaded from the folder in My.Settings.Reports. Every data
            ' connection stored in the report is then pointed at the application's database.
            Relatorio.Load(My.Settings.Reports + "\ListagemClientes.frx")
            For i As Integer = 0 To Relatorio.Dictionary.Connections.Count - 1
                Relatorio.Dictionary.Connections.Item(i).ConnectionString = My.Settings.BrirobexConnectionString
            Next
        Catch
            ' A failed load or connection update ends the handler here, so no query is assigned
            ' and no preview opens.
            BrirobexComponents.MessageBox.Show("Ficheiro de relatório não encontrado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End Try

        ' Replaces the query of the report's ADOQuery1 data source, so the report prints the rows
        ' chosen above rather than its saved query.
        CType(Relatorio.GetDataSource("ADOQuery1"), FastReport.Data.TableDataSource).SelectCommand = SQLCommand
        ' PreviewSettings is a static FastReport configuration, so this button set also applies to
        ' any later preview in the process.
        FastReport.Utils.Config.PreviewSettings.Buttons = (PreviewButtons.Print Or PreviewButtons.Open Or PreviewButtons.Save Or PreviewButtons.Email Or PreviewButtons.Find Or PreviewButtons.Zoom Or PreviewButtons.Outline Or PreviewButtons.PageSetup Or PreviewButtons.Edit Or PreviewButtons.Watermark Or PreviewButtons.Navigator Or PreviewButtons.Close Or PreviewButtons.Design)
        Relatorio.Show()
        ' Show is not given a modal flag here. The report object is disposed right after Show
        ' returns.
        Relatorio.Dispose()
    End Sub

    Private Sub SeleccionadosToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SeleccionadosToolStripMenuItem.Click

        Dim Relatorio As New Report
        Dim SQLCommand As String = String.Empty

        Dim i As Integer
        Dim SelectedRowsCount As Integer
        Dim RowsCount As Integer
        Dim ClientList As String = ""
        SelectedRowsCount = 0

        ' The first pass only counts selected rows. The count decides between an IN list and a
        ' single equality comparison.
        RowsCount = SuperGridControl1.PrimaryGrid.Rows.Count
        For i = 0 To RowsCount - 1
            Dim rowsg3 As GridRow = TryCast(SuperGridControl1.PrimaryGrid.GridPanel.Rows(i), GridRow)
            If rowsg3.IsSelected = True Then
                SelectedRowsCount = SelectedRowsCount + 1
            End If
        Next

        If SelectedRowsCount > 1 Then
            'várias linhas selecionadas

            For i = 0 To RowsCount - 1
                Dim CliRow As GridRow = TryCast(SuperGridControl1.PrimaryGrid.GridPanel.Rows(i), GridRow)
                If CliRow.IsSelected Then
                    ' Each selected code is wrapped in quotes, and embedded quotes are doubled for
                    ' SQL. For example, codes 12 and O'Neil give '12','O''Neil', after the
                    ' trailing comma is removed below.
                    ClientList = ClientList + "'" + CliRow.Cells("Codigo_Manual").Value.ToString.Replace("'", "''") + "',"
                End If
            Next
            ' Every selected row adds a trailing comma, so exactly one comma is removed. This
            ' branch runs only when at least two rows are selected, so the list is never empty
            ' here.
            ClientList = ClientList.Remove(ClientList.Length - 1, 1)
            Select Case clickedColumn
                Case "NADA"
                    SQLCommand = "SELECT * FROM CLIENTES WHERE CODIGO_MANUAL IN (" + ClientList + ") ORDER BY CODIGO_MANUAL"
                Case "0" 'codigo
                    SQLCommand = "SELECT * FROM CLIENTES WHERE CODIGO_MANUAL IN (" + ClientList + ") ORDER BY CODIGO_MANUAL"
                Case "1" 'nome
                    SQLCommand = "SELECT * FROM CLIENTES WHERE CODIGO_MANUAL IN (" + ClientList + ") ORDER BY NOME_CLIENTE"
            End Select
        Else

            For i = 0 To RowsCount - 1
                Dim CliRow As GridRow = TryCast(SuperGridControl1.PrimaryGrid.GridPanel.Rows(i), GridRow)
                If CliRow.IsSelected Then
                    ClientList = ClientList + "'" + CliRow.Cells("Codigo_Manual").Value.ToString.Replace("'", "''") + "'"
                End If
            Next
            ' With no selected row, the comparison becomes "= NULL". Under SQL Server's default
            ' ANSI_NULLS setting, this matches no row, and the report opens empty.
            If ClientList = "" Then ClientList = "NULL"
            Select Case clickedColumn
                Case "NADA"
                    SQLCommand = "SELECT * FROM CLIENTES WHERE CODIGO_MANUAL = " + ClientList + " ORDER BY CODIGO_MANUAL"
                Case "0" 'codigo
                    SQLCommand = "SELECT * FROM CLIENTES WHERE CODIGO_MANUAL = " + ClientList + " ORDER BY CODIGO_MANUAL"
                Case "1" 'nome
                    SQLCommand = "SELECT * FROM CLIENTES WHERE CODIGO_MANUAL = " + ClientList + " ORDER BY NOME_CLIENTE"
            End Select
        End If

        Try
            Relatorio.Load(My.Settings.Reports + "\ListagemClientes.frx")
            For i = 0 To Relatorio.Dictionary.Connections.Count - 1
                Relatorio.Dictionary.Connections.Item(i).ConnectionString = My.Settings.BrirobexConnectionString
            Next
        Catch
            BrirobexComponents.MessageBox.Show("Ficheiro de relatório não encontrado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End Try

        CType(Relatorio.GetDataSource("ADOQuery1"), FastReport.Data.TableDataSource).SelectCommand = SQLCommand
        FastReport.Utils.Config.PreviewSettings.Buttons = (PreviewButtons.Print Or PreviewButtons.Open Or PreviewButtons.Save Or PreviewButtons.Email Or PreviewButtons.Find Or PreviewButtons.Zoom Or PreviewButtons.Outline Or PreviewButtons.PageSetup Or PreviewButtons.Edit Or PreviewButtons.Watermark Or PreviewButtons.Navigator Or PreviewButtons.Close Or PreviewButtons.Design)

        Relatorio.Show()
        Relatorio.Dispose()
    End Sub

    Private Sub VendedorToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles VendedorToolStripMenuItem.Click

        ' The current sort column is passed as the only argument of the vendor listing form.
        Principal.AddChildFormArgs(GetType(ListaClientesVendedor), sender, {clickedColumn}, True, Nothing)

    End Sub

    Private Sub ZonaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ZonaToolStripMenuItem.Click
        ' The zone listing form receives the same sort-column argument.
        Principal.AddChildFormArgs(GetType(ListaClientesZona), sender, {clickedColumn}, True, Nothing)
    End Sub

    Private Sub ToolStripButton3_Click(sender As Object, e As EventArgs) Handles BindingNavigatorDeleteItem.Click
        Dim SelectedRowsCount As Integer = 0
        Dim j As Integer
        Dim SuperGridRowsCount As Integer

        ' Deleting is limited to one customer. With none selected, the handler still deletes the
        ' record shown in CodigoTextBox.
        SuperGridRowsCount = SuperGridControl1.PrimaryGrid.Rows.Count
        For j = 0 To SuperGridRowsCount - 1
            Dim rowsg3 As GridRow = TryCast(SuperGridControl1.PrimaryGrid.GridPanel.Rows(j), GridRow)
            If rowsg3.IsSelected = True Then
                SelectedRowsCount = SelectedRowsCount + 1
            End If
        Next

        If SelectedRowsCount > 1 Then
            BrirobexComponents.MessageBox.Show("Seleccione apenas um cliente!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Else
            'verifica nivel de utilizador
            Select Case Principal.User_Level.Text.Substring(0, 1)
                ' Levels 1 and 2 may delete after confirming. Level 3 has no branch, so nothing
                ' happens for that user.
                Case 1 'ADMIN
                    If BrirobexComponents.MessageBox.Show("Deseja apagar o cliente ?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                        Apaga_Cliente(CodigoTextBox.Text)
                        ' The table is refilled after each confirmed attempt, whether the customer
                        ' was deleted or refused, so the grid reflects the database.
                        Me.CLIENTESTableAdapter.Fill(BrirobexDataSet.CLIENTES)
                    End If
                Case 2 ' USER VENDEDOR
                    If BrirobexComponents.MessageBox.Show("Deseja apagar o cliente ?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                        Apaga_Cliente(CodigoTextBox.Text)
                        Me.CLIENTESTableAdapter.Fill(BrirobexDataSet.CLIENTES)
                    End If
                Case 3 'USER VIEWER
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Takes the automatic CODIGO key, not the manual code. It first maps that key to CODIGO_MANUAL
    ''' and counts the DOCUMENTO_CB rows that reference the customer. It deletes only when that
    ''' count is zero. The function returns 0 in every case.
    ''' </summary>
    Private Function Apaga_Cliente(ByVal Codigo_Auto As String)

        Dim conn As SqlConnection = Nothing
        Dim strSQL As String = String.Empty
        Dim connString As String = My.Settings.BrirobexConnectionString
        Dim SelectQuery As SqlCommand

        Try
            conn = New SqlConnection(connString)
            SelectQuery = New SqlCommand

            SelectQuery.CommandType = CommandType.Text
            ' If no client has this CODIGO, the subquery yields NULL, the count is 0, and the
            ' delete below affects no row.
            SelectQuery.CommandText = "SELECT COUNT(*) FROM DOCUMENTO_CB WHERE COD_CLIENTE = (SELECT CODIGO_MANUAL FROM CLIENTES WHERE CODIGO = @Codigo)"
            SelectQuery.Parameters.AddWithValue("@Codigo", If(Codigo_Auto, String.Empty))
            SelectQuery.Connection = conn
            conn.Open()
            If CInt(SelectQuery.ExecuteScalar) > 0 Then 'verifica se já existem documentos com aquele cliente
                BrirobexComponents.MessageBox.Show("Já existem documentos deste cliente no sistema, não pode ser apagado.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                SelectQuery.CommandType = CommandType.Text
                ' The same command object is reused. The @Codigo parameter added for the count
                ' query stays in its Parameters collection and supplies the key for the DELETE.
                SelectQuery.CommandText = "DELETE FROM CLIENTES WHERE CODIGO = @Codigo"
                SelectQuery.Connection = conn
                SelectQuery.ExecuteNonQuery()
            End If

        Catch ex As Exception
            BrirobexComponents.MessageBox.Show("Erro ao apagar cliente!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            conn.Close()
        End Try
        Return 0
    End Function

    ''' <summary>
    ''' Prints address labels for the selected grid rows with Etiqueta_Clientes.frx. It uses the
    ''' same selection rules as the Seleccionados listing but adds no ORDER BY.
    ''' </summary>
    Private Sub EtiquetasToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EtiquetasToolStripMenuItem.Click
        Dim Relatorio As New Report
        Dim SelectedRowsCount As Integer
        Dim RowsCount As Integer
        Dim i As Integer
        Dim ClientList As String = String.Empty
        Dim SQLCommand As String = String.Empty
        SelectedRowsCount = 0

        RowsCount = SuperGridControl1.PrimaryGrid.Rows.Count
        For i = 0 To RowsCount - 1
            Dim rowsg3 As GridRow = TryCast(SuperGridControl1.PrimaryGrid.GridPanel.Rows(i), GridRow)
            If rowsg3.IsSelected = True Then
                SelectedRowsCount = SelectedRowsCount + 1
            End If
        Next

        If SelectedRowsCount > 1 Then
            'várias linhas selecionadas

            For i = 0 To RowsCount - 1
                Dim CliRow As GridRow = TryCast(SuperGridControl1.PrimaryGrid.GridPanel.Rows(i), GridRow)
                If CliRow.IsSelected Then
                    ClientList = ClientList + "'" + CliRow.Cells("Codigo_Manual").Value.ToString.Replace("'", "''") + "',"
                End If
            Next
            ClientList = ClientList.Remove(ClientList.Length - 1, 1)
            ' Without an ORDER BY, the label order is left to the database.
            SQLCommand = "SELECT * FROM CLIENTES WHERE CODIGO_MANUAL IN (" + ClientList + ")"
        Else

            For i = 0 To RowsCount - 1
                Dim CliRow As GridRow = TryCast(SuperGridControl1.PrimaryGrid.GridPanel.Rows(i), GridRow)
                If CliRow.IsSelected Then
                    ClientList = ClientList + "'" + CliRow.Cells("Codigo_Manual").Value.ToString.Replace("'", "''") + "'"
                End If
            Next
            ' As in the listing, no selection produces "= NULL", which matches no rows, so no
            ' labels are produced.
            If ClientList = "" Then ClientList = "NULL"
            SQLCommand = "SELECT * FROM CLIENTES WHERE CODIGO_MANUAL = " + ClientList
        End If

        Try
            ' Carregar o relatório
            Relatorio.Load(My.Settings.Reports + "\Etiqueta_Clientes.frx")

            For i = 0 To Relatorio.Dictionary.Connections.Count - 1
                Relatorio.Dictionary.Connections.Item(i).ConnectionString = My.Settings.BrirobexConnectionString
            Next
        Catch
            BrirobexComponents.MessageBox.Show("Ficheiro de relatório não encontrado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End Try

        ' The label report's ADOQuery1 source is given the selection query in place of its stored
        ' one.
        CType(Relatorio.GetDataSource("ADOQuery1"), FastReport.Data.TableDataSource).SelectCommand = SQLCommand
        FastReport.Utils.Config.PreviewSettings.Buttons = (PreviewButtons.Print Or PreviewButtons.Open Or PreviewButtons.Save Or PreviewButtons.Email Or PreviewButtons.Find Or PreviewButtons.Zoom Or PreviewButtons.Outline Or PreviewButtons.PageSetup Or PreviewButtons.Edit Or PreviewButtons.Watermark Or PreviewButtons.Navigator Or PreviewButtons.Close Or PreviewButtons.Design)
        Relatorio.Show()
        Relatorio.Dispose()
    End Sub

End Class
