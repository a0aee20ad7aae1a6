' Gives the supplier form its printing, deletion, edit-mode and field-validation behaviour. The
' three print actions collect the CodigoManual cell of each selected grid row into a quoted code
' list. They build a SELECT on FORNECEDORES from that list, then either load a FastReport template
' pointed at the application connection string or hand the query to a CartaTipoFOR child form. The
' clickedColumn field, set by column header clicks, decides whether the listing is sorted by name
' or by manual code. ApplyFormEditMode switches between grid view and edit state, uses
' HasDocuments to lock fiscal fields once DOCUMENTO_CB has rows for the supplier, and gates
' buttons by the first character of Principal.User_Level; NIF checks run only while the form is
' loaded and saving is enabled, and the exemption combo is read and written through _modelContext.
Partial Public Class Fornecedores
    Inherits DevComponents.DotNetBar.Office2007Form


    ''' <summary>
    ''' Builds the supplier listing report for the selected rows in two passes over the grid. The
    ''' first pass only counts selected rows, and the count chooses between an IN list and a single
    ''' equality filter. The sort then follows clickedColumn.
    ''' </summary>
    Private Sub SeleccionadosToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SeleccionadosToolStripMenuItem.Click

        'Verifico se mais que uma linha está seleccionada
        'Se sim concateno todos os Códigos seleccionados e apresento apenas esses clientes
        'Caso contrário apresento um relatório vazio

        'visualizador modo preview

        'Variáveis relacionadas com o report
        Dim Reporte As New FastReport.Report
        Dim Text_Select As String = String.Empty

        'Agarro no número de linhas seleccionadas
        Dim totalRowCount As Integer
        Dim LinhasSeleccionadas As Integer
        Dim Datarow As Integer
        Dim codigosCliente As String = ""
        LinhasSeleccionadas = 0

        ' RowCount covers every grid row, so each loop visits all rows and tests Selected one by
        ' one rather than working from SelectedRows.
        totalRowCount = FORNECEDORESDataGridView.RowCount

        For Datarow = 0 To totalRowCount - 1
            If FORNECEDORESDataGridView.Rows(Datarow).Selected Then
                LinhasSeleccionadas += 1
            End If
        Next

        If LinhasSeleccionadas > 1 Then

            ' Obtenho os códigos em string -----------------------------------------------------------------------
            For Datarow = 0 To totalRowCount - 1
                If FORNECEDORESDataGridView.Rows(Datarow).Selected Then
                    ' Each code is wrapped in single quotes and followed by a comma, e.g. codes 12
                    ' and 15 give '12','15', and the Remove below drops the final comma so the
                    ' text fits inside IN (...).
                    codigosCliente += "'" & FORNECEDORESDataGridView.Rows(Datarow).Cells("CodigoManual").Value.ToString & "',"
                End If
            Next

            'Remove a última virgula
            codigosCliente = codigosCliente.Remove(codigosCliente.Length - 1, 1)
            'Verifica se está ordenado por Código
            Select Case clickedColumn
                ' Only value 1, the second grid column, sorts by NOME; NADA, 0 and any other
                ' column index all sort by CODIGO_MANUAL.
                Case "NADA"
                    Text_Select = "SELECT * FROM FORNECEDORES WHERE CODIGO_MANUAL IN (" & codigosCliente & ") ORDER BY CODIGO_MANUAL"
                Case "0"
                    'Ordenado por Código
                    Text_Select = "SELECT * FROM FORNECEDORES WHERE CODIGO_MANUAL IN (" & codigosCliente & ") ORDER BY CODIGO_MANUAL"
                Case "1"
                    'Ordenado por nome
                    Text_Select = "SELECT * FROM FORNECEDORES WHERE CODIGO_MANUAL IN (" & codigosCliente & ") ORDER BY NOME"
                Case Else
                    Text_Select = "SELECT * FROM FORNECEDORES WHERE CODIGO_MANUAL IN (" & codigosCliente & ") ORDER BY CODIGO_MANUAL"
            End Select

        Else

            'Trabalho com um registo apenas, tenho de concatenar "
            'Necessário enquanto só permitir gerar relatório de um registo
            codigosCliente = "''"
            ' The loop keeps overwriting codigosCliente, so with exactly one selected row it holds
            ' that row's quoted code; with none selected the initial quote pair is kept as the
            ' compared value.
            For Datarow = 0 To totalRowCount - 1
                If FORNECEDORESDataGridView.Rows(Datarow).Selected Then
                    codigosCliente = "'" & FORNECEDORESDataGridView.Rows(Datarow).Cells("CodigoManual").Value.ToString & "'"
                End If
            Next
            Select Case clickedColumn
                Case "NADA"
                    Text_Select = "SELECT * FROM FORNECEDORES WHERE CODIGO_MANUAL = " & codigosCliente & " ORDER BY CODIGO_MANUAL"
                Case "0"
                    'Ordenado por Código
                    Text_Select = "SELECT * FROM FORNECEDORES WHERE CODIGO_MANUAL = " & codigosCliente & " ORDER BY CODIGO_MANUAL"
                Case "1"
                    'Ordenado por nome
                    Text_Select = "SELECT * FROM FORNECEDORES WHERE CODIGO_MANUAL = " & codigosCliente & " ORDER BY NOME"
                Case Else
                    Text_Select = "SELECT * FROM FORNECEDORES WHERE CODIGO_MANUAL = " & codigosCliente & " ORDER BY CODIGO_MANUAL"
            End Select
        End If

        'Carrega o ficheiro do report
        Try
            ' The template is read from the folder in My.Settings.Reports, and every connection
            ' stored in it is repointed at the application's connection string so the report reads
            ' the same database as the form.
            Reporte.Load(My.Settings.Reports & "\ListagemFornecedores.frx")

            For i As Integer = 0 To Reporte.Dictionary.Connections.Count - 1
                Reporte.Dictionary.Connections(i).ConnectionString = My.Settings.BrirobexConnectionString
            Next
        Catch
            ' Any exception from loading or from the connection loop lands here, so the message
            ' says the file was not found whatever the cause, and no report is shown.
            BrirobexComponents.MessageBox.Show("Ficheiro de relatório não encontrado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End Try

        'carrega a query para o report
        CType(Reporte.GetDataSource("ADOQuery1"), FastReport.Data.TableDataSource).SelectCommand = Text_Select

        ' PreviewSettings is shared FastReport configuration, so this button setting applies to
        ' every preview opened afterwards, not only this one.
        FastReport.Utils.Config.PreviewSettings.Buttons = FastReport.PreviewButtons.All

        'Prepara o report e mostra-o em modo de visualização 
        Reporte.Show()

        ' Dispose runs once Show returns and releases the report object created at the start of
        ' the handler.
        Reporte.Dispose()

    End Sub

    Private Sub FORNECEDORESDataGridView_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles FORNECEDORESDataGridView.ColumnHeaderMouseClick

        ' Stores the index of the clicked header column; the print handler compares it with "0"
        ' and "1" to pick the ORDER BY column.
        clickedColumn = FORNECEDORESDataGridView.Columns(e.ColumnIndex).Index

    End Sub

    ''' <summary>
    ''' Refuses multi-row selections, then lets only users whose level text starts with 1 or 2
    ''' confirm and delete the supplier shown in CodigoTextBox; for any other level the click does
    ''' nothing.
    ''' </summary>
    Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BindingNavigatorDeleteItem.Click

        'Verifica se existem documentos. Se não, apaga.

        'Vejo se mais que uma linha seleccionada
        Dim total_linhas As Integer
        total_linhas = 0

        'Itera pelas linhas do datagrid
        Dim Datarow As Integer
        For Datarow = 0 To FORNECEDORESDataGridView.RowCount - 1
            If FORNECEDORESDataGridView.Rows(Datarow).Selected Then
                total_linhas += 1
            End If
        Next

        'Aviso ao utilizador se seleccionou mais que uma linha
        If total_linhas > 1 Then
            BrirobexComponents.MessageBox.Show("Seleccione apenas um fornecedor!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        'Texto de confirmação
        'Permite apagar
        Select Case Principal.User_Level.Text.Substring(0, 1)
            Case 1
                If BrirobexComponents.MessageBox.Show("Deseja apagar o fornecedor ?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then
                    ' The grid is refilled after Apaga_Fornecedor whether or not the delete took
                    ' place, because that function reports refusal and errors only through message
                    ' boxes and always returns 0.
                    Apaga_Fornecedor(CodigoTextBox.Text)
                    'FORNECEDORES
                    Me.FORNECEDORESTableAdapter.Fill(Me.BrirobexDataSet.FORNECEDORES)
                Else
                    Exit Sub
                End If

            Case 2
                If BrirobexComponents.MessageBox.Show("Deseja apagar o fornecedor ?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then
                    Apaga_Fornecedor(CodigoTextBox.Text)
                    'FORNECEDORES
                    Me.FORNECEDORESTableAdapter.Fill(Me.BrirobexDataSet.FORNECEDORES)
                Else
                    Exit Sub
                End If
        End Select
    End Sub

    'Trata da APAGAGEM do Fornecedor
    Private Function Apaga_Fornecedor(ByVal Codigo_Auto As String)

        ' Deletes the supplier whose CODIGO equals Codigo_Auto, but only after counting its
        ' DOCUMENTO_CB rows. The documents are matched on the supplier's CODIGO_MANUAL, found from
        ' CODIGO by a subquery, because COD_CLIENTE in DOCUMENTO_CB is compared with the manual
        ' code.
        Dim myConn As SqlClient.SqlConnection = Nothing
        Dim strSQL As String = String.Empty

        Dim myComm As SqlClient.SqlCommand
        Dim connectionString As String = My.Settings.BrirobexConnectionString

        Try

            myConn = New System.Data.SqlClient.SqlConnection(connectionString)
            myComm = New System.Data.SqlClient.SqlCommand

            '------------------------------------------------------------------------------------------------
            'Verifica se existem documentos
            '------------------------------------------------------------------------------------------------

            myComm.CommandType = CommandType.Text
            myComm.CommandText = "SELECT COUNT(*) " & _
                                 "FROM DOCUMENTO_CB " & _
                                 "WHERE COD_CLIENTE = " & _
                                 "(SELECT CODIGO_MANUAL FROM FORNECEDORES WHERE CODIGO = @Codigo)"
            ' The @Codigo parameter stays on the command and is reused by the DELETE below, which
            ' is why the second command text adds no parameter.
            myComm.Parameters.AddWithValue("@Codigo", Codigo_Auto)
            myComm.Connection = myConn

            myConn.Open()

            ' ExecuteScalar returns the count, which is turned into text and then a number; any
            ' count above zero blocks the delete and only shows the informational message.
            If CDbl(CStr(myComm.ExecuteScalar)) > 0 Then
                BrirobexComponents.MessageBox.Show("Já existem documentos deste fornecedor no sistema, não pode ser apagado.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else

                '----------------------------------------------------------------------------
                'Apaga Casa a casa
                '----------------------------------------------------------------------------

                myComm.CommandType = CommandType.Text
                myComm.CommandText = "DELETE FROM FORNECEDORES WHERE CODIGO = @Codigo"
                myComm.Connection = myConn

                ' ExecuteNonQuery returns the number of deleted rows; its text is kept in strSQL,
                ' and the function result does not depend on it.
                strSQL = CStr(myComm.ExecuteNonQuery())

            End If

        Catch ex As Exception
            ' Errors from opening, counting or deleting all end here with one generic message, and
            ' the Finally block still closes the connection.
            BrirobexComponents.MessageBox.Show("Erro ao apagar fornecedor!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Finally
            myConn.Close()
        End Try

        Return 0

    End Function


    ''' <summary>
    ''' Builds the label report for the selected suppliers with the same selection logic as the
    ''' listing, but with no ORDER BY, so the row order is left to the database.
    ''' </summary>
    Private Sub EtiquetasToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EtiquetasToolStripMenuItem.Click


        'visualizador modo preview
        Dim Reporte As New FastReport.Report

        'Variáveis relacionadas com o report
        Dim Text_Select As String = String.Empty

        'Agarro no número de linhas seleccionadas
        Dim codigosFornecedor As String = String.Empty
        Dim totalRowCount As Integer
        Dim LinhasSeleccionadas As Integer
        Dim Datarow As Integer

        'Para contar quantas linhas estão seleccionadas
        LinhasSeleccionadas = 0

        'Total de Linhas na grid
        totalRowCount = FORNECEDORESDataGridView.RowCount

        'Itera para fora a procura das seleccionadas
        For Datarow = 0 To totalRowCount - 1
            If FORNECEDORESDataGridView.Rows(Datarow).Selected Then
                LinhasSeleccionadas += 1
            End If
        Next

        'Trabalho com mais que um registo
        If LinhasSeleccionadas > 1 Then

            For Datarow = 0 To totalRowCount - 1

                'Concateno os códigos
                If FORNECEDORESDataGridView.Rows(Datarow).Selected Then
                    codigosFornecedor += "'" & FORNECEDORESDataGridView.Rows(Datarow).Cells("CodigoManual").Value.ToString & "',"
                End If
            Next

            'Remove a última virgula
            codigosFornecedor = codigosFornecedor.Remove(codigosFornecedor.Length - 1, 1)

            'Defino a query
            Text_Select = "SELECT * FROM FORNECEDORES WHERE CODIGO_MANUAL IN (" & codigosFornecedor & ")"

        Else
            'Trabalho com um registo apenas, tenho de concatenar "
            'Necessário enquanto só permitir gerar relatório de um registo
            codigosFornecedor = "''"
            ' With one selected row this gives an equality filter on its code; with none selected
            ' the initial quote pair is kept.
            For Datarow = 0 To totalRowCount - 1
                If FORNECEDORESDataGridView.Rows(Datarow).Selected Then
                    codigosFornecedor = "'" & FORNECEDORESDataGridView.Rows(Datarow).Cells("CodigoManual").Value.ToString & "'"
                End If
            Next
            'Defino a query
            Text_Select = "SELECT * FROM FORNECEDORES WHERE CODIGO_MANUAL = " & codigosFornecedor

        End If

        'Carrega o ficheiro do report
        Try
            ' Labels use their own template, and load failures are handled exactly as in the
            ' listing report.
            Reporte.Load(My.Settings.Reports & "\Etiqueta_Fornecedores.frx")

            For i As Integer = 0 To Reporte.Dictionary.Connections.Count - 1
                Reporte.Dictionary.Connections(i).ConnectionString = My.Settings.BrirobexConnectionString
            Next
        Catch
            BrirobexComponents.MessageBox.Show("Ficheiro de relatório não encontrado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End Try


        'carrega a query para o report
        CType(Reporte.GetDataSource("ADOQuery1"), FastReport.Data.TableDataSource).SelectCommand = Text_Select

        FastReport.Utils.Config.PreviewSettings.Buttons = FastReport.PreviewButtons.All

        'Prepara o report e mostra-o em modo de visualização 
        Reporte.Show()

        Reporte.Dispose()

    End Sub

    ''' <summary>
    ''' Builds the supplier query from the grid selection with the same single or IN logic, but
    ''' opens no report itself.
    ''' </summary>
    Private Sub CartasTipoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CartasTipoToolStripMenuItem.Click

        'Agarro no número de linhas seleccionadas
        Dim totalRowCount As Integer
        Dim codigosFornecedor As String = String.Empty
        Dim Select_Count As String = String.Empty
        Dim LinhasSeleccionadas As Integer
        Dim Datarow As Integer
        LinhasSeleccionadas = 0

        totalRowCount = FORNECEDORESDataGridView.RowCount

        For Datarow = 0 To totalRowCount - 1
            If FORNECEDORESDataGridView.Rows(Datarow).Selected Then
                LinhasSeleccionadas += 1
            End If
        Next

        If LinhasSeleccionadas > 1 Then

            For Datarow = 0 To totalRowCount - 1
                If FORNECEDORESDataGridView.Rows(Datarow).Selected Then
                    codigosFornecedor += "'" & FORNECEDORESDataGridView.Rows(Datarow).Cells("CodigoManual").Value.ToString & "',"
                End If
            Next

            'Remove a última virgula
            codigosFornecedor = codigosFornecedor.Remove(codigosFornecedor.Length - 1, 1)

            ' Despite the variable name, the query returns full supplier rows (SELECT *), not a
            ' count.
            Select_Count = "SELECT * FROM FORNECEDORES WHERE CODIGO_MANUAL IN (" & codigosFornecedor & ")"

        Else

            codigosFornecedor = "''"
            For Datarow = 0 To totalRowCount - 1
                If FORNECEDORESDataGridView.Rows(Datarow).Selected Then
                    codigosFornecedor = "'" & FORNECEDORESDataGridView.Rows(Datarow).Cells("CodigoManual").Value.ToString & "'"
                End If
            Next
            'Código
            Select_Count = "SELECT * FROM FORNECEDORES WHERE CODIGO_MANUAL = " & codigosFornecedor

        End If

        ' The query text goes to Principal.AddChildFormArgs inside a one-element object array,
        ' together with the CartaTipoFOR type and the clicked menu item as sender.
        Principal.AddChildFormArgs(GetType(CartaTipoFOR), sender, New Object() {Select_Count}, True, Nothing)

    End Sub

    'Método Handler para o Bug do Refresh à grid depois da sequencia: editar, actualizar, cancelar
    'Levanta uma execepção que não se manisfesta no programa
    Private Sub FORNECEDORESDataGridView_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles FORNECEDORESDataGridView.DataError

        ' Only this exact message text is silenced. Framework messages follow the current UI
        ' language, so any other error, or this one worded differently, is still raised.
        If e.Exception.Message = "O índice 0 não contém um valor." Then
            e.ThrowException = False
        End If

    End Sub


    'Só permite inserir decimais
    Private Sub Percent_RetencaoTextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Percent_RetencaoTextBox.KeyPress

        ' Keys other than digits, point and comma are swallowed unless they are control keys such
        ' as Backspace, so editing keys keep working.
        If ".,0123456789".IndexOf(e.KeyChar) = -1 _
            And Not Char.IsControl(e.KeyChar) Then

            e.Handled = True

        End If

        ' A typed point is cancelled and a comma is sent instead, which comes back through this
        ' handler and is accepted, so the box only ever receives a comma as the decimal separator.
        If e.KeyChar = "." Then
            e.Handled = True
            SendKeys.Send(",")
        End If

    End Sub

    'Valida a percentagem
    Private Sub Percent_RetencaoTextBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Percent_RetencaoTextBox.TextChanged

        ' An emptied box is reset to 0,00 and selected so the next keystroke replaces it. Setting
        ' Text raises TextChanged again, and that call finds text and goes on to the cap check.
        If Trim(Percent_RetencaoTextBox.Text) = "" Then

            Percent_RetencaoTextBox.Text = "0,00"
            Percent_RetencaoTextBox.SelectAll()

        End If

        ' Val reads only up to the first character that is not part of a number and takes "." as
        ' the decimal point, so the comma is turned into a point first: "100,5" gives 100.5 and
        ' "150,00" gives 150, and both are capped.
        If Val(Percent_RetencaoTextBox.Text.Replace(",", ".")) > 100 Then

            ' Values above 100 are replaced by 100, which raises TextChanged once more; that call
            ' finds 100, which is not above the cap, and leaves it.
            Percent_RetencaoTextBox.Text = "100"
            Percent_RetencaoTextBox.SelectAll()

        End If

    End Sub

    ''' <summary>
    ''' With Panel1 visible, the close button and navigation are re-enabled and saving is off.
    ''' Otherwise the close button is disabled and the exemption combo is loaded for the supplier.
    ''' Fields are then locked or unlocked by create mode and existing documents, and saving depends
    ''' on the user level.
    ''' </summary>
    Private Sub ApplyFormEditMode(Optional ByVal isCreateMode As Boolean = False)

        'Reativa os botões para os documentos
        If Panel1.Visible Then

            m_blnCloseEnabled = True
            EnableCloseButton(Me.Handle.ToInt32, m_blnCloseEnabled)

            FORNECEDORESBindingNavigatorSaveItem.Enabled = False
            ToolStripButton1.Enabled = True

            ToolStripButton2.Enabled = False
            ' IIf turns Add and Delete off for users whose level text starts with 3; a level text
            ' starting with 1 or 2 leaves both enabled.
            BindingNavigatorAddNewItem.Enabled = IIf(Principal.User_Level.Text.Substring(0, 1) = 3, False, True)
            BindingNavigatorDeleteItem.Enabled = IIf(Principal.User_Level.Text.Substring(0, 1) = 3, False, True)
            FORNECEDORESDataGridView.Focus()

        Else

            m_blnCloseEnabled = False
            EnableCloseButton(Me.Handle.ToInt32, m_blnCloseEnabled)

            'Nota importante- as colunas que tem o campo 'cliente' da tabela devem ser MaskedTextoBox com o seguinte Mask:
            '000 000 000
            Dim strCustomerCode As String = Nothing

            ' The manual code is used only when its trimmed text has 1 to 10 characters, is
            ' numeric and lies between 1 and 999999999; otherwise strCustomerCode stays Nothing
            ' and is passed on as Nothing.
            If Codigo_ManualTextBox.Text.Trim.Length > 0 And Codigo_ManualTextBox.Text.Trim.Length <= 10 Then
                If IsNumeric(Codigo_ManualTextBox.Text.Trim) Then
                    If CLng(Codigo_ManualTextBox.Text.Trim) > 0 And CLng(Codigo_ManualTextBox.Text.Trim) <= 999999999 Then
                        strCustomerCode = Codigo_ManualTextBox.Text.Trim()
                    End If
                End If
            End If

            'Procura a descrição de M17 quando não existe código
            If Not RIsencaoCodeDatabaseRead(strCustomerCode) Then
                ' When RIsencaoCodeDatabaseRead returns False, the user is warned and the combo
                ' falls back to the first item whose Codigo is M17, if the list has one.
                BrirobexComponents.MessageBox.Show("Erro ao obter código de Regime de Isenção!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)

                For Each quiosque As DataRowView In RIsencaoComboBox1.Items
                    If quiosque("Codigo") = "M17" Then
                        'Coloca a Combo apontada no item da lista
                        RIsencaoComboBox1.SelectedItem = quiosque
                        Exit For
                    End If
                Next
            End If

            ' For an existing supplier the manual code cannot change. When DOCUMENTO_CB already
            ' has rows for it, name, NIF, country, currency, origin, invoice series, VAT regime
            ' and exemption are locked too; only create mode sets them back to editable.
            If Not isCreateMode Then

                'Edicao de um cliente preexistente
                Codigo_ManualTextBox.ReadOnly = True

                'Com documentos em Linha
                If HasDocuments() Then

                    NomeTextBox.ReadOnly = True
                    NIFTextBox.ReadOnly = True
                    PaisComboBox.Enabled = False
                    MoedaComboBox.Enabled = False
                    NacionalRadioButton.Enabled = False
                    EstrangeiroRadioButton.Enabled = False
                    Serie_FacturasTextBox.ReadOnly = True
                    Regime_IVAComboBox.Enabled = False
                    RIsencaoComboBox1.Enabled = False

                End If

            Else

                'Edicao de novo cliente
                Codigo_ManualTextBox.ReadOnly = False

                NomeTextBox.ReadOnly = False
                NIFTextBox.ReadOnly = False
                PaisComboBox.Enabled = True
                MoedaComboBox.Enabled = True
                NacionalRadioButton.Enabled = True
                EstrangeiroRadioButton.Enabled = True
                Serie_FacturasTextBox.ReadOnly = False
                Regime_IVAComboBox.Enabled = True
                RIsencaoComboBox1.Enabled = True
            End If

            ' In edit state Add and Delete are off for every level, and the document buttons swap:
            ' ToolStripButton1 off, ToolStripButton2 on.
            BindingNavigatorAddNewItem.Enabled = False
            BindingNavigatorDeleteItem.Enabled = False

            'Desactiva os botões para os documentos
            ToolStripButton1.Enabled = False
            ToolStripButton2.Enabled = True

            ' Level 3 users get a view-only form: saving stays disabled, all eight group boxes are
            ' disabled, and focus goes to the form itself.
            If Principal.User_Level.Text.Substring(0, 1) = 3 Then
                'Saveitem na consulta
                FORNECEDORESBindingNavigatorSaveItem.Enabled = False
                Me.GroupBox1.Enabled = False
                Me.GroupBox2.Enabled = False
                Me.GroupBox3.Enabled = False
                Me.GroupBox4.Enabled = False
                Me.GroupBox5.Enabled = False
                Me.GroupBox6.Enabled = False
                Me.GroupBox7.Enabled = False
                Me.GroupBox8.Enabled = False
                Me.Focus()
            Else
                FORNECEDORESBindingNavigatorSaveItem.Enabled = True
                'Edicao
                NomeTextBox.Focus()
            End If

        End If

    End Sub

    ''' <summary>
    ''' Verifica se o fornecedor com o código manual escolhido tem documentos associados
    ''' </summary>
    Private Function HasDocuments() As Boolean
        ' Counts DOCUMENTO_CB rows whose COD_CLIENTE equals the trimmed text of
        ' Codigo_ManualTextBox; if that text is empty, it returns False without querying.
        Dim blnHasDocuments As Boolean
        Dim myConn As SqlClient.SqlConnection = Nothing
        ' The count starts at -1 and stays there if the query fails. Only an exact 0 means no
        ' documents, so an error makes the method return True and the fields stay locked.
        Dim documentCount As Integer = -1
        Dim connectionString As String = My.Settings.BrirobexConnectionString

        Dim strCustomerCode As String = Codigo_ManualTextBox.Text.Trim()
        If strCustomerCode.Length = 0 Then
            Return False

        End If

        'Verificar se existem documentos
        Try
            myConn = New System.Data.SqlClient.SqlConnection(connectionString)
            Dim myComm As New System.Data.SqlClient.SqlCommand

            myComm.CommandType = CommandType.Text
            myComm.CommandText = "SELECT COUNT(*) " & _
                                 "FROM DOCUMENTO_CB " & _
                                 "WHERE COD_CLIENTE = @CodCliente"
            myComm.Parameters.AddWithValue("@CodCliente", strCustomerCode)
            myComm.Connection = myConn

            myConn.Open()

            documentCount = CInt(myComm.ExecuteScalar)


        Catch ex As Exception
            BrirobexComponents.MessageBox.Show("Erro ao consultar documentos do fornecedor!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)

        Finally
            myConn.Close()

        End Try

        If documentCount = 0 Then
            blnHasDocuments = False
        Else
            blnHasDocuments = True
        End If
        Return blnHasDocuments
    End Function

    ''' <summary>
    ''' The NIF check runs on leaving the box only when TextChanged has marked it modified. The flag
    ''' is cleared first, so a later Validated with no new typing does not repeat the lookup.
    ''' </summary>
    Private Sub NIFTextBox_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NIFTextBox.Validated
        If (Not _isFormLoaded) Or (Not FORNECEDORESBindingNavigatorSaveItem.Enabled) Then Exit Sub

        If NIFTextBox.Modified Then
            NIFTextBox.Modified = False

            'Verificar NIF
            FormVerificaNIF()

        End If
    End Sub

    Private Sub NIFTextBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NIFTextBox.TextChanged
        ' Changes made while loading, or while saving is disabled, do not mark the box, so binding
        ' fills in view mode never trigger a lookup.
        If (Not _isFormLoaded) Or (Not FORNECEDORESBindingNavigatorSaveItem.Enabled) Then Exit Sub

        NIFTextBox.Modified = True
    End Sub

    Private Sub PaisComboBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PaisComboBox.TextChanged
        ' Changing the country re-runs the check directly: choosing Portugal after typing a NIF
        ' validates it, and choosing another country resets the box colour.
        If (Not _isFormLoaded) Or (Not FORNECEDORESBindingNavigatorSaveItem.Enabled) Then Exit Sub

        'Verificar NIF ERP
        FormVerificaNIF()
    End Sub

    ''' <summary>
    ''' Checks the NIF with Funcoes_Partilhadas.VerificaNIF and colours the box by the result: 1
    ''' green, 0 orange, -1 red, and any other value yellow with the exception text. Nothing happens
    ''' when no country is selected. An empty NIF, or any country other than Portugal (compared
    ''' case-insensitively), only resets the colour.
    ''' </summary>
    Private Sub FormVerificaNIF()

        Dim strNome As String = ""
        Dim strMorada As String = ""
        Dim strCodPostal As String = ""
        Dim strLocalidade As String = ""
        Dim exException As Exception = Nothing

        ' The country code sent to the check is fixed at PT, since only Portugal gets past the
        ' checks below.
        Dim strCustomerCountry As String = "PT"

        Dim strValueNif As String = NIFTextBox.Text.Trim()
        If Not IsNothing(PaisComboBox.SelectedValue) Then
            If strValueNif.Length = 0 Then
                NIFTextBox.BackColor = SystemColors.Window
                Exit Sub
            End If
            If String.Compare(PaisComboBox.SelectedValue.ToString.Trim(), "Portugal", True) <> 0 Then
                NIFTextBox.BackColor = SystemColors.Window
                Exit Sub
            End If

            ' The box is read-only and beige while the call runs and is made writable again as
            ' soon as it returns.
            NIFTextBox.ReadOnly = True
            NIFTextBox.BackColor = Color.Beige

            Dim intValidated As Integer = Funcoes_Partilhadas.VerificaNIF(strCustomerCountry, _
                                                                          strValueNif, _
                                                                          strNome, _
                                                                          strMorada, _
                                                                          strCodPostal, _
                                                                          strLocalidade, _
                                                                          exException)
            NIFTextBox.ReadOnly = False

            If intValidated = 0 Then
                NIFTextBox.BackColor = Color.Orange
                BrirobexComponents.MessageBox.Show("NIF não encontrado na base de dados!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            Else
                If intValidated = 1 Then

                    NIFTextBox.BackColor = Color.LightGreen
                    ' A found NIF fills only blank fields: the name and address each when empty,
                    ' and postal code with locality as a pair, only when one of them is blank and
                    ' the lookup returned both.
                    If NomeTextBox.Text.Trim.Length = 0 Then NomeTextBox.Text = strNome

                    ' Excluding prompt and literal characters makes Text hold only typed
                    ' characters, so an untouched mask reads as blank in the checks below; the
                    ' format is set back to IncludeLiterals afterwards.
                    Cod_PostalMaskedTextBox.TextMaskFormat = MaskFormat.ExcludePromptAndLiterals

                    If (MoradaTextBox.Text.Trim.Length = 0 Or _
                        Cod_PostalMaskedTextBox.Text.Trim.Length = 0 Or _
                        LocalidadeTextBox.Text.Trim.Length = 0) Then

                        If MoradaTextBox.Text.Trim.Length = 0 Then MoradaTextBox.Text = strMorada
                        If (Cod_PostalMaskedTextBox.Text.Trim.Length = 0 Or _
                            LocalidadeTextBox.Text.Trim.Length = 0) And _
                            (strCodPostal.Length > 0 And strLocalidade.Length > 0) Then
                            Cod_PostalMaskedTextBox.Text = strCodPostal
                            LocalidadeTextBox.Text = strLocalidade
                        End If
                    End If

                    Cod_PostalMaskedTextBox.TextMaskFormat = MaskFormat.IncludeLiterals

                    Exit Sub
                ElseIf intValidated = -1 Then
                    NIFTextBox.BackColor = Color.Red
                    BrirobexComponents.MessageBox.Show("NIF Inválido!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                Else
                    NIFTextBox.BackColor = Color.Yellow
                    ' exException is filled through the ByRef argument of VerificaNIF, and its
                    ' ToString, stack trace included, is shown in the message.
                    BrirobexComponents.MessageBox.Show("Erro ao Validar NIF!" + vbNewLine + _
                                    "O NIF não pode ser verificado." + vbNewLine + exException.ToString(), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End If

        End If
    End Sub

    ''' <summary>
    ''' Items other than M17 are shown as code and mention joined by " =&gt; ", e.g. Codigo AB with
    ''' Mencao_Doc Texto shows as AB =&gt; Texto, while M17 keeps the default display;
    ''' RIsencaoCodeFromRIsencaoComboBox parses this form back.
    ''' </summary>
    Private Sub RIsencaoComboBox1_Format(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ListControlConvertEventArgs) Handles RIsencaoComboBox1.Format
        Dim dRow As DataRow = DirectCast(e.ListItem, System.Data.DataRowView).Row
        If dRow("Codigo").Equals("M17") = False Then
            e.Value = dRow("Codigo") & " => " & dRow("Mencao_Doc")
        End If

    End Sub

    ''' <summary>
    ''' Obtém o código de Regime de Isenção do valor da DataSource do controlo RIsencaoComboBox1
    ''' </summary>
    ''' <returns>Código ou Null quando não pode determinar o código</returns>
    Public Function RIsencaoCodeFromRIsencaoComboBox() As String
        ' A blank selected value means M17; otherwise the code is read back from the displayed
        ' "code => mention" text. The code is accepted only if Isencoes_Iva holds a Mencao_Doc for
        ' it that equals the selected value after trimming; otherwise, or when the query fails,
        ' Nothing is returned.
        Dim strRIsencaoSelectedItem As String = Nothing
        Dim strRIsencaoCode As String = Nothing

        If Not IsNothing(RIsencaoComboBox1.SelectedValue) Then

            If RIsencaoComboBox1.SelectedValue.ToString() = " " Then
                strRIsencaoSelectedItem = "M17"
            Else
                ' IndexOf > 1 needs at least two characters before the arrow. Splitting on '='
                ' turns "AB => Texto" into "AB " and "> Texto"; a mention holding another '='
                ' gives more parts and is rejected, as is a code part longer than four characters.
                If RIsencaoComboBox1.Text.IndexOf("=>") > 1 Then
                    Dim strRIsencaoSelectedItems() As String = RIsencaoComboBox1.Text.Split("="c)
                    If strRIsencaoSelectedItems.Length = 2 Then
                        If strRIsencaoSelectedItems(0).Trim.Length <= 4 Then
                            strRIsencaoSelectedItem = strRIsencaoSelectedItems(0).Trim()
                        End If
                    End If
                End If
            End If

        End If

        If Not IsNothing(strRIsencaoSelectedItem) Then
            If strRIsencaoSelectedItem.Trim().Length > 0 Then
                Dim strQuerySelect As String = "SELECT TOP 1 Mencao_Doc" & _
                                               " FROM Isencoes_Iva" & _
                                               " WHERE Codigo = @Codigo"
                Dim parameters As New Dictionary(Of SqlClient.SqlParameter, Object)
                ' The parameter is declared VarChar(4), matching the four-character limit on the
                ' parsed code.
                parameters.Add(New SqlClient.SqlParameter("@Codigo", SqlDbType.VarChar, 4), strRIsencaoSelectedItem)
                Dim blnExecOk As Boolean = False
                Dim exReturn As Object = _modelContext.ExecuteScalar(strQuerySelect, parameters, blnExecOk)
                If blnExecOk AndAlso Not IsNothing(exReturn) Then
                    ' This cross-check ties the parsed code to the selected row: the combo's
                    ' selected value must equal the mention stored for that code, or no code is
                    ' returned.
                    If RIsencaoComboBox1.SelectedValue.ToString().Trim().Equals(exReturn.ToString().Trim()) Then
                        strRIsencaoCode = strRIsencaoSelectedItem
                    End If
                End If

            End If

        End If

        ' A missing or blank code is returned as Nothing; any other code is returned trimmed.
        If IsNothing(strRIsencaoCode) Then
            Return Nothing
        Else
            If strRIsencaoCode.Trim().Length = 0 Then
                Return Nothing
            End If
            Return strRIsencaoCode.Trim

        End If
    End Function

    ''' <summary>
    ''' Atualiza o código de Regime de Isenção para o fornecedor em edição
    ''' </summary>
    ''' <param name="codigoManual">Código manual, usado quando Codigo_ManualTextBox não tem um código válido</param>
    ''' <param name="rIsencaoCode">Código de Regime de Isenção</param>
    ''' <returns>True se executa sem erros ou False quando houver um erro de execução</returns>
    Public Function RIsencaoCodeDatabaseUpdate(Optional ByVal codigoManual As String = Nothing,
                                               Optional ByVal rIsencaoCode As String = Nothing) As Boolean

        'Nota importante- as colunas que tem o campo 'cliente' da tabela devem ser MaskedTextoBox com o seguinte Mask:
        '000 000 000

        If Codigo_ManualTextBox.Text.Trim.Length > 0 And Codigo_ManualTextBox.Text.Trim.Length <= 10 Then
            ' A valid manual code in the text box (1 to 10 characters, numeric, 1 to 999999999)
            ' overrides the codigoManual argument; the argument is used only when the box holds no
            ' such code.
            If IsNumeric(Codigo_ManualTextBox.Text.Trim) Then
                If CLng(Codigo_ManualTextBox.Text.Trim) > 0 And CLng(Codigo_ManualTextBox.Text.Trim) <= 999999999 Then
                    codigoManual = Codigo_ManualTextBox.Text.Trim
                End If
            End If
        End If

        ' With neither source numeric, e.g. an empty box and no argument, no update runs and the
        ' result is False.
        If Not IsNumeric(codigoManual) Then
            Return False
        End If

        Dim strQueryUpdate As String = "UPDATE Fornecedores SET RIsencaoCode = @rIsencaoCode WHERE Codigo_Manual = @Codigo_Manual"
        Dim parameters As New Dictionary(Of SqlClient.SqlParameter, Object)
        parameters.Add(New SqlClient.SqlParameter("@rIsencaoCode", SqlDbType.VarChar, 4), rIsencaoCode)
        ' The manual code is sent as VarChar(10), which matches the 10-character limit on the text
        ' box value.
        parameters.Add(New SqlClient.SqlParameter("@Codigo_Manual", SqlDbType.VarChar, 10), codigoManual)
        Dim blnExecOk As Boolean = False
        Dim nReturn As Long = _modelContext.ExecuteNonQuery(strQueryUpdate, parameters, blnExecOk)
        ' True needs both a successful execution and exactly one changed row, so a manual code
        ' matching no supplier (0 rows) or several rows gives False.
        If blnExecOk And nReturn = 1 Then
            Return True
        Else
            Return False
        End If

    End Function

End Class
