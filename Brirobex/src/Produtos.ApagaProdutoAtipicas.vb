' Runs the product form's actions: customer special prices, guarded product deletion, customer and
' supplier name lookups, the category report, subcategory and warehouse filters, and input
' filtering for numeric boxes. Product deletion goes from btnApagarArtigo_Click through the
' reserved-code check and Le_Tipo_Inventario to a confirmation, then Apaga_Produto, which deletes
' only when Verifica-style counting finds no document lines. Special-price editing moves through
' add or double-click, then save or cancel, and these steps share m_blnCloseEnabled, so the
' window's close button stays disabled while a row is open. Most user actions first write a line
' through Escreve_Log, built from the user label on Principal, the current time and this form's
' caption.
Imports System.Data.SqlClient
Imports System.Drawing.Drawing2D
Imports BrirobexComponents

Partial Public Class Produtos
    Inherits System.Windows.Forms.Form

#Region "Declarations"
#End Region

    ''' <summary>
    ''' Expects User_Level.Text to hold at least one character, since only its first one is read. F2
    ''' opens a new product only for levels starting with "1" or "2". Level "3" and any other first
    ''' character leave the key without effect.
    ''' </summary>
    Private Sub PRODUTOSDataGridView_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles PRODUTOSDataGridView.KeyDown
        Select Case Principal.User_Level.Text.Substring(0, 1)
            Case "1"
                If e.KeyCode = Keys.F2 Then Me.BindingNavigatorAddNewItem.PerformClick()
            Case "2"
                If e.KeyCode = Keys.F2 Then Me.BindingNavigatorAddNewItem.PerformClick()
            Case "3"
        End Select
    End Sub

    ''' <summary>
    ''' Writes the log line first and then opens the label-printing form as a child of Principal.
    ''' </summary>
    Private Sub ToolStripButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton4.Click
        Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & "Imprimir Etiquetas Produtos")
        Principal.AddChildForm(Of Etiquetas_Artigos)(sender, True, Nothing)
    End Sub

    ''' <summary>
    ''' Deletes a single special-price row by its CodAuto key and then refills the PRODUTOS_CLIENTES
    ''' table so the grid drops the row. A failure is only reported in a message box. The result is
    ''' always 0, and the caller ignores it. ToolStripButton10 passes text, which VB converts to
    ''' Integer at the call, outside this method's Try.
    ''' </summary>
    Public Function Apaga_Atipica_Produto_Cliente(ByVal CodAtipica As Integer)

        Dim myConnection As SqlConnection = Nothing
        Dim ConnString As String = My.Settings.BrirobexConnectionString

        Dim SQLcmd As SqlCommand
        Dim SQLquery As String = String.Empty
        Dim RetVal As String
        Try
            myConnection = New SqlConnection(ConnString)
            SQLcmd = New SqlCommand
            SQLcmd.CommandType = CommandType.Text

            SQLcmd.CommandText = "DELETE FROM PRODUTOS_CLIENTES" & _
                              " WHERE (CodAuto = @CodAuto)"
            ' The key is sent as a parameter rather than concatenated into the SQL text.
            SQLcmd.Parameters.AddWithValue("@CodAuto", CodAtipica)
            SQLcmd.Connection = myConnection
            myConnection.Open()
            RetVal = SQLcmd.ExecuteNonQuery
        Catch ex As Exception
            MsgBox("Ocorreu um erro ao apagar a linha.", MsgBoxStyle.Exclamation, Application.ProductName)
        Finally
            myConnection.Close()
        End Try
        ' Runs after the Finally block, so the refill happens whether or not the delete succeeded.
        Me.PRODUTOS_CLIENTESTableAdapter.Fill(Me.BrirobexDataSet.PRODUTOS_CLIENTES)
        Return 0
    End Function

    ''' <summary>
    ''' Any check of "Fixo" disables both period dates, because a fixed special price needs no date
    ''' range. The Click handler below repeats the same logic, so both events leave the pickers in
    ''' the same state.
    ''' </summary>
    Private Sub FixoCheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FixoCheckBox1.CheckedChanged
        If FixoCheckBox1.Checked Then
            Data_FinalDateTimePicker1.Enabled = False
            Data_InicialDateTimePicker1.Enabled = False
        Else
            Data_FinalDateTimePicker1.Enabled = True
            Data_InicialDateTimePicker1.Enabled = True
        End If
    End Sub

    Private Sub FixoCheckBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FixoCheckBox1.Click
        If FixoCheckBox1.Checked Then
            Data_FinalDateTimePicker1.Enabled = False
            Data_InicialDateTimePicker1.Enabled = False
        Else
            Data_FinalDateTimePicker1.Enabled = True
            Data_InicialDateTimePicker1.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Returns how many document lines use this product code. For example, a product on 3 invoice
    ''' lines gives 3. Because myResult starts at 0 and a failure only shows a message, an error
    ''' also returns 0, which callers cannot tell apart from "never used".
    ''' </summary>
    Public Function Verifica_Produto_Documentos(ByVal CodProd As String)

        Dim myConnection As SqlConnection = Nothing
        Dim ConnString As String = My.Settings.BrirobexConnectionString

        Dim SQLcmd As SqlCommand
        Dim SQLquery As String = String.Empty
        Dim myResult As Integer = 0

        Try
            myConnection = New SqlConnection(ConnString)
            SQLcmd = New SqlCommand
            SQLcmd.CommandType = CommandType.Text

            SQLquery = "select count(*) from documento_ln where cod_prod = @CodProd"

            SQLcmd.CommandText = SQLquery
            SQLcmd.Parameters.AddWithValue("@CodProd", CodProd)
            SQLcmd.Connection = myConnection
            myConnection.Open()
            myResult = SQLcmd.ExecuteScalar
        Catch ex As Exception
            MsgBox("Ocorreu um erro ao verificar se produto já foi usado nos documentos", MsgBoxStyle.Exclamation, Application.ProductName)
        Finally
            myConnection.Close()
        End Try
        myConnection.Close()
        Return myResult
    End Function

    ''' <summary>
    ''' Deletes a product only when no document line references its code. If the count is 2, for
    ''' example, the user is told the product was already invoiced and nothing is removed. The code
    ''' text drives the usage check, while the auto key drives both deletes. The result is always 0,
    ''' so the caller cannot learn whether anything was deleted.
    ''' </summary>
    Public Function Apaga_Produto(ByVal CodProd_Auto As String, ByVal CodProd As String)

        Dim myConnection As SqlConnection = Nothing
        Dim ConnString As String = My.Settings.BrirobexConnectionString
        Dim SQLcmd As SqlCommand
        Dim SQLquery As String = String.Empty
        Dim RetVal2 As String
        Dim RetVal As String
        Dim myResult As Integer
        Try
            myConnection = New SqlConnection(ConnString)
            SQLcmd = New SqlCommand
            SQLcmd.CommandType = CommandType.Text

            ' The same count query as Verifica_Produto_Documentos is repeated here so the check
            ' and the deletes share one open connection.
            SQLquery = "select count(*) from documento_ln where cod_prod = @CodProd"
            SQLcmd.CommandText = SQLquery
            SQLcmd.Parameters.AddWithValue("@CodProd", CodProd)
            SQLcmd.Connection = myConnection
            myConnection.Open()

            myResult = SQLcmd.ExecuteScalar

            If myResult = 0 Then
                ' The deletion is logged only after the usage check passes, so refused attempts
                ' leave no log entry.
                Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & "Apagar Produto : " & CodProd)
                '1º apagar o produto em produtos fornecedores
                SQLcmd.CommandType = CommandType.Text
                SQLcmd.CommandText = "DELETE FROM PRODUTOS_fornecedores WHERE CodPrdAuto = @CodPrdAuto"
                ' The Clear removes @CodProd, which was left on the reused command by the count
                ' query. The second delete adds no parameter and reuses @CodPrdAuto from this
                ' step.
                SQLcmd.Parameters.Clear()
                SQLcmd.Parameters.AddWithValue("@CodPrdAuto", CodProd_Auto)
                SQLcmd.Connection = myConnection
                ' The supplier links go first and the product row second, following the numbered
                ' steps. The two statements run with no transaction, so if the second one fails,
                ' the first delete still stands.
                RetVal2 = SQLcmd.ExecuteNonQuery

                '2º apagar o produto do stock
                SQLcmd.CommandType = CommandType.Text
                SQLcmd.CommandText = "DELETE FROM PRODUTOS WHERE Cod_Auto = @CodPrdAuto"
                SQLcmd.Connection = myConnection
                RetVal = SQLcmd.ExecuteNonQuery
            Else
                MsgBox("Este produto já foi usado na facturação, não pode ser apagado!", MsgBoxStyle.Exclamation, Application.ProductName)
            End If
        Catch ex As Exception
            MsgBox("Ocorreu um erro ao apagar o artigo.", MsgBoxStyle.Exclamation, Application.ProductName)
        Finally
            myConnection.Close()
        End Try

        myConnection.Close()
        Return 0
    End Function

    ''' <summary>
    ''' Returns the product's TipoInventario, or the literal text "NULL" when no row matches, the
    ''' column is DBNull, or any error occurs. The caller treats that text as a failed read. The
    ''' Using blocks dispose the command and the connection on every path.
    ''' </summary>
    Private Function Le_Tipo_Inventario(ByVal Codigo As String) As String
        Dim Resultado As String = "NULL"
        Using myConnection As New SqlConnection(My.Settings.BrirobexConnectionString)
            Using SQLcmd As New SqlCommand("SELECT TipoInventario FROM Produtos WHERE Codigo = @Codigo", myConnection)
                SQLcmd.CommandType = CommandType.Text
                ' A Nothing code is sent as an empty string, so the query simply finds no row.
                SQLcmd.Parameters.AddWithValue("@Codigo", If(Codigo, String.Empty))
                Try
                    myConnection.Open()
                    Dim Valor As Object = SQLcmd.ExecuteScalar()
                    If Valor IsNot Nothing AndAlso Not IsDBNull(Valor) Then Resultado = Valor.ToString()
                Catch ex As Exception
                    Resultado = "NULL"
                End Try
            End Using
        End Using
        Return Resultado
    End Function

    Private Sub btnApagarArtigo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApagarArtigo.Click
        ''VERIFICAR SE PODE SER ELIMINADO
        If (Me.CodigoTextBox.Text.Trim = "LIVRE" Or Me.CodigoTextBox.Text.Trim = "FSE" Or Me.CodigoTextBox.Text.Trim = "AFT") Then
            MsgBox("Não é permitida a remoção do Artigo em Questão!", MsgBoxStyle.Exclamation, Application.ProductName)
            Exit Sub
        End If

        Dim TipoInventario As String = Le_Tipo_Inventario(Me.CodigoTextBox.Text.Trim)
        ' A missing product, a null inventory type or a failed read all stop the deletion here.
        If TipoInventario.Trim = "NULL" Then
            MsgBox("Erro ao ler Tipo de Inventário do Artigo em Questão!", MsgBoxStyle.Exclamation, Application.ProductName)
            Exit Sub
        End If
        ' Type "F" blocks removal. Every other type value goes on to the user's confirmation.
        If TipoInventario.Trim = "F" Then
            MsgBox("Não é permitida a remoção do Artigo em Questão!", MsgBoxStyle.Exclamation, Application.ProductName)
            Exit Sub
        Else
            If MsgBox("Deseja apagar este artigo?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, Application.ProductName) = MsgBoxResult.Yes Then
                ' Apaga_Produto receives the untrimmed code text, while the type lookup above used
                ' the trimmed one. The product grid refill and the Arvore call run after any
                ' confirmed attempt, even one refused for prior use.
                Apaga_Produto(Me.Cod_AutoTextBox.Text, Me.CodigoTextBox.Text)
                Me.PRODUTOSTableAdapter.Fill(Me.BrirobexDataSet.PRODUTOS)
                Arvore()
            End If
        End If


    End Sub

    ''' <summary>
    ''' Only digits, comma, period and control keys such as Backspace pass. A period is swallowed
    ''' and replaced by a comma through SendKeys, so typing "12.5" produces "12,5". The sent comma
    ''' re-enters this handler and passes the filter.
    ''' </summary>
    Private Sub PrecoTextBox1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles PrecoTextBox1.KeyPress
        If "0123456789,.".IndexOf(e.KeyChar) = -1 And Not Char.IsControl(e.KeyChar) Then
            e.Handled = True
        End If
        If e.KeyChar = "." Then
            e.Handled = True
            SendKeys.Send(",")
        End If
    End Sub

    ''' <summary>
    ''' Allows digits only, plus control keys, so the text is always a numeric client code or empty.
    ''' </summary>
    Private Sub CodClienteTextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CodClienteTextBox.KeyPress
        If "0123456789".IndexOf(e.KeyChar) = -1 And Not Char.IsControl(e.KeyChar) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Looks up the client name by the manual code. When no client matches, ExecuteScalar yields
    ''' Nothing and that is what is returned. An error shows a message and returns the initial empty
    ''' string.
    ''' </summary>
    Public Function Get_Nome_Cliente(ByVal CodCliente As String)
        Dim myConnection As SqlConnection = Nothing
        Dim ConnString As String = My.Settings.BrirobexConnectionString
        Dim myData As String = String.Empty
        Dim SQLcmd As SqlCommand
        Try
            myConnection = New SqlConnection(ConnString)
            SQLcmd = New SqlCommand
            SQLcmd.CommandType = CommandType.Text

            SQLcmd.CommandText = "SELECT NOME_CLIENTE FROM CLIENTES " & _
                                  "WHERE (CODIGO_MANUAL = @CodCliente)"
            SQLcmd.Parameters.AddWithValue("@CodCliente", If(CodCliente, String.Empty))
            SQLcmd.Connection = myConnection
            myConnection.Open()
            myData = SQLcmd.ExecuteScalar
        Catch ex As Exception
            MsgBox("Ocorreu um erro ao verificar nome do cliente!", MsgBoxStyle.Exclamation, Application.ProductName)
        Finally
            myConnection.Close()
        End Try
        Return myData
    End Function

    ''' <summary>
    ''' Works like Get_Nome_Cliente, using the FORNECEDORES table and its NOME column.
    ''' </summary>
    Public Function Get_Nome_Fornecedor(ByVal CodFornecedor As String)
        Dim myConnection As SqlConnection = Nothing
        Dim ConnString As String = My.Settings.BrirobexConnectionString
        Dim myData As String = String.Empty
        Dim SQLcmd As SqlCommand
        Try
            myConnection = New SqlConnection(ConnString)
            SQLcmd = New SqlCommand
            SQLcmd.CommandType = CommandType.Text

            SQLcmd.CommandText = "SELECT NOME FROM FORNECEDORES " & _
                                  "WHERE (CODIGO_MANUAL = @CodFornecedor)"
            SQLcmd.Parameters.AddWithValue("@CodFornecedor", If(CodFornecedor, String.Empty))
            SQLcmd.Connection = myConnection
            myConnection.Open()
            myData = SQLcmd.ExecuteScalar
        Catch ex As Exception
            MsgBox("Ocorreu um erro ao verificar nome do fornecedor!", MsgBoxStyle.Exclamation, Application.ProductName)
        Finally
            myConnection.Close()
        End Try
        Return myData
    End Function

    Private Sub CodClienteTextBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CodClienteTextBox.TextChanged
        ' Runs one database lookup per change to the text, including every keystroke and every
        ' value set from the client grid.
        Me.NomeClienteTextBox.Text = Get_Nome_Cliente(Me.CodClienteTextBox.Text)
    End Sub

    ''' <summary>
    ''' Toggles between the product grid and the client picker grid, swapping which menu strip is
    ''' shown. CLIENTES is refilled only when the picker opens, so each opening shows current
    ''' clients.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        If Not Me.CLIENTESDataGridView.Visible Then
            Me.CLIENTESTableAdapter.Fill(Me.BrirobexDataSet.CLIENTES)
            Me.CLIENTESDataGridView.Visible = True
            Me.PRODUTOSDataGridView.Visible = False
            MenuStrip1.Visible = True
            MenuStrip2.Visible = False
        Else
            Me.PRODUTOSDataGridView.Visible = True
            Me.CLIENTESDataGridView.Visible = False
            MenuStrip1.Visible = False
            MenuStrip2.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Starts a new special-price row. The grid is hidden so the bound editors show the new row,
    ''' and both dates default to today. The close button is disabled until save or cancel turns it
    ''' back on.
    ''' </summary>
    Private Sub ToolStripButton9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton9.Click
        Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & "Adicionar Preço Especial Produto : " & Me.CodigoTextBox.Text)
        Me.PRODUTOS_CLIENTESDataGridView.Visible = False
        Me.PRODUTOS_CLIENTESBindingSource1.AddNew()
        Me.Data_FinalDateTimePicker1.Text = Date.Today
        Me.Data_InicialDateTimePicker1.Text = Date.Today
        m_blnCloseEnabled = False : EnableCloseButton(Me.Handle.ToInt32, m_blnCloseEnabled)
    End Sub

    Private Sub ToolStripButton10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton10.Click
        If MsgBox("Deseja apagar a linha seleccionada?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, Application.ProductName) = MsgBoxResult.Yes Then
            ' The delete runs before the log line, so the log entry is written even if the delete
            ' failed.
            Apaga_Atipica_Produto_Cliente(Me.CodAutoTextBox1.Text)
            Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & "Apagar Preço Especial Produto : " & Me.CodigoTextBox.Text)
        End If
    End Sub

    Private Sub ToolStripButton11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton11.Click
        ' Validate commits the focused editor's value before anything is read or saved.
        Me.Validate()
        Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & "Gravar Preço Especial Produto : " & Me.CodigoTextBox.Text)

        ' Keeps only the first 10 characters of the displayed text, the date part, so "dd/MM/yyyy
        ' hh:mm:ss" becomes "dd/MM/yyyy". This needs the text to be at least 10 characters long,
        ' or Remove throws.
        Me.Data_InicialDateTimePicker1.Text = Me.Data_InicialDateTimePicker1.Text.Remove(10, Me.Data_InicialDateTimePicker1.Text.Length - 10)
        Me.Data_FinalDateTimePicker1.Text = Me.Data_FinalDateTimePicker1.Text.Remove(10, Me.Data_FinalDateTimePicker1.Text.Length - 10)

        ' WriteValue pushes the trimmed picker values into the bound row before the dates are
        ' compared and the row is committed.
        Me.Data_InicialDateTimePicker1.DataBindings.Item(0).WriteValue()
        Me.Data_FinalDateTimePicker1.DataBindings.Item(0).WriteValue()
        ' A final date earlier than the initial date resets the final date to today and leaves
        ' without saving. The grid stays hidden and the close button stays disabled, so the user
        ' can correct the date and save again.
        If Me.Data_FinalDateTimePicker1.Value < Me.Data_InicialDateTimePicker1.Value Then
            MsgBox("Período de datas inválido, verifique a data final.", MsgBoxStyle.Exclamation, Application.ProductName)
            Me.Data_FinalDateTimePicker1.Text = Date.Today
            Me.Data_FinalDateTimePicker1.Text = Me.Data_FinalDateTimePicker1.Text.Remove(10, Me.Data_FinalDateTimePicker1.Text.Length - 10)
            Me.Data_FinalDateTimePicker1.DataBindings.Item(0).WriteValue()
            Exit Sub
        Else
            ' EndEdit commits the pending row in the binding source, and Update then writes the
            ' PRODUTOS_CLIENTES changes to the database.
            Me.PRODUTOS_CLIENTESBindingSource1.EndEdit()
            Me.PRODUTOS_CLIENTESTableAdapter.Update(Me.BrirobexDataSet.PRODUTOS_CLIENTES)
            Me.PRODUTOS_CLIENTESDataGridView.Visible = True
        End If
        m_blnCloseEnabled = True : EnableCloseButton(Me.Handle.ToInt32, m_blnCloseEnabled)
    End Sub

    Private Sub ToolStripButton12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton12.Click
        Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & "Cancelar Preço Especial Produto")
        ' Discards the pending new or edited row and returns to the grid. The close button is
        ' enabled again.
        Me.PRODUTOS_CLIENTESBindingSource1.CancelEdit()
        Me.PRODUTOS_CLIENTESDataGridView.Visible = True
        m_blnCloseEnabled = True : EnableCloseButton(Me.Handle.ToInt32, m_blnCloseEnabled)
    End Sub

    ''' <summary>
    ''' A double-click on cell content enters edit mode for the current special-price row by hiding
    ''' the grid. The close button is disabled as in the add path.
    ''' </summary>
    Private Sub PRODUTOS_CLIENTESDataGridView_CellContentDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles PRODUTOS_CLIENTESDataGridView.CellContentDoubleClick
        Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & "Editar Preço Especial Produto Venda : " & Me.CodigoTextBox.Text)
        Me.PRODUTOS_CLIENTESDataGridView.Visible = False
        m_blnCloseEnabled = False : EnableCloseButton(Me.Handle.ToInt32, m_blnCloseEnabled)
    End Sub

    ''' <summary>
    ''' A double-click on the cell itself takes the same edit path as a double-click on its content.
    ''' </summary>
    Private Sub PRODUTOS_CLIENTESDataGridView_CellDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles PRODUTOS_CLIENTESDataGridView.CellDoubleClick
        Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & "Editar Preço Especial Produto Venda : " & Me.CodigoTextBox.Text)
        Me.PRODUTOS_CLIENTESDataGridView.Visible = False
        m_blnCloseEnabled = False : EnableCloseButton(Me.Handle.ToInt32, m_blnCloseEnabled)
    End Sub


    Private Sub CLIENTESDataGridView_CellContentDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles CLIENTESDataGridView.CellContentDoubleClick

        ' Setting the code fires CodClienteTextBox_TextChanged, which fills in the client name.
        ' The view then returns to the product grid.
        Me.CodClienteTextBox.Text = CLIENTESDataGridView.CurrentRow.Cells("CodCli").Value
        MenuStrip1.Visible = False
        CLIENTESDataGridView.Visible = False
        PRODUTOSDataGridView.Visible = True
        MenuStrip2.Visible = True
    End Sub
    Private Sub CLIENTESDataGridView_CellDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles CLIENTESDataGridView.CellDoubleClick
        ' Same selection as the content double-click, for clicks outside the cell content.
        Me.CodClienteTextBox.Text = CLIENTESDataGridView.CurrentRow.Cells("CodCli").Value
        MenuStrip1.Visible = False
        CLIENTESDataGridView.Visible = False
        PRODUTOSDataGridView.Visible = True
        MenuStrip2.Visible = True
    End Sub


    ''' <summary>
    ''' Code and description search are exclusive choices. The search handler is called directly
    ''' with Nothing arguments, so TextBox1_TextChanged must not rely on sender or e.
    ''' </summary>
    Private Sub CódigoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CódigoToolStripMenuItem.Click
        Me.CódigoToolStripMenuItem.Checked = True
        Me.DescriçãoToolStripMenuItem.Checked = False
        TextBox1_TextChanged(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Mirror of the code option: selects description search and reruns the filter.
    ''' </summary>
    Private Sub DescriçãoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DescriçãoToolStripMenuItem.Click
        Me.CódigoToolStripMenuItem.Checked = False
        Me.DescriçãoToolStripMenuItem.Checked = True
        TextBox1_TextChanged(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Loads the category listing layout from the Reports folder and points every report connection
    ''' at the application's connection string. The ADOQuery1 query is replaced with visible
    ''' products sorted by description. Any failure while loading, connecting or casting is reported
    ''' as "file not found".
    ''' </summary>
    Private Sub ListagemGeralPorCategoriasToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListagemGeralPorCategoriasToolStripMenuItem.Click
        Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & "Click " & ListagemGeralPorCategoriasToolStripMenuItem.Text)

        Dim Report1 As New FastReport.Report
        Try
            Report1.Load(My.Settings.Reports.ToString & "\" & "Listagem_categorias.frx")
            For count As Integer = 0 To Report1.Dictionary.Connections.Count - 1
                Report1.Dictionary.Connections(count).ConnectionString() = My.Settings.BrirobexConnectionString
            Next
            DirectCast(Report1.GetDataSource("ADOQuery1"), FastReport.Data.TableDataSource).SelectCommand = "SELECT * FROM PRODUTOS where Visivel = 1 order by Descricao"
        Catch
            BrirobexComponents.MessageBox.Show("Ficheiro de relatório não encontrado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Report1.Dispose()
            Exit Sub
        End Try
        FastReport.Utils.Config.PreviewSettings.Buttons = FastReport.PreviewButtons.All
        ' Show returns before Dispose runs, so the report is released after its preview is shown.
        Report1.Show()
        Report1.Dispose()

    End Sub

    Private Sub ListagemGeralDePreçosToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListagemGeralDePreçosToolStripMenuItem.Click
        ' Writes only the log line for this menu entry.
        Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & "Click " & ListagemGeralDePreçosToolStripMenuItem.Text)
    End Sub

    Private Sub ListagemVendaDeArtigosToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListagemVendaDeArtigosToolStripMenuItem.Click
        ' Writes only the log line for this menu entry.
        Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & "Click " & ListagemVendaDeArtigosToolStripMenuItem.Text)
    End Sub

    Private Sub ListagemGeralDePreçosDeCompraToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListagemGeralDePreçosDeCompraToolStripMenuItem.Click
        ' Writes only the log line for this menu entry.
        Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & "Click " & ListagemGeralDePreçosDeCompraToolStripMenuItem.Text)
    End Sub

    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        ' Writes only the log line for printing a product.
        Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & "Imprimir Produto")

    End Sub

    ''' <summary>
    ''' Applies the same numeric filter and period-to-comma swap as the price box.
    ''' </summary>
    Private Sub StockTextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If "0123456789,.".IndexOf(e.KeyChar) = -1 And Not Char.IsControl(e.KeyChar) Then
            e.Handled = True
        End If
        If e.KeyChar = "." Then
            e.Handled = True
            SendKeys.Send(",")
        End If
    End Sub

    Private Sub ArmazemComboBox_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ArmazemComboBox.SelectedValueChanged
        ' Apostrophes are doubled so a warehouse name such as A'B becomes 'A''B' and keeps the
        ' filter expression valid.
        CAVALETESBindingSource.Filter = "Armazem = '" & ArmazemComboBox.Text.Replace("'", "''") & "'"

        Try
            ' A failure while setting the sort is ignored, and the filter set above stays in
            ' force.
            CAVALETESBindingSource.Sort = "Armazem"
        Catch
        End Try

    End Sub

    ''' <summary>
    ''' Reloads the subcategory list for the typed or selected category each time the text changes,
    ''' through a subquery on the category description. Errors are silently ignored, which leaves
    ''' ComboBox1 with its previous items.
    ''' </summary>
    Private Sub CategoriaComboBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CategoriaComboBox.TextChanged
        Dim myConn As New SqlConnection(My.Settings.BrirobexConnectionString)

        Try
            myConn.Open()
            Dim Da As New SqlDataAdapter("select DESCRICAO from SUBCATEGORIAS WHERE CODE_CATEGORIA = (SELECT COD_CATEGORIA FROM CATEGORIAS WHERE DESCRICAO = @Categoria)", myConn)
            Da.SelectCommand.Parameters.AddWithValue("@Categoria", CategoriaComboBox.Text)
            Dim ds As New DataSet
            Da.Fill(ds, "SUBCATEGORIAS")
            ComboBox1.DataSource = ds.Tables("SUBCATEGORIAS").DefaultView
            ComboBox1.DisplayMember = "DESCRICAO"
            ComboBox1.ValueMember = "DESCRICAO"
        Catch

        Finally
            myConn.Close()
        End Try


    End Sub

    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click
        ' Width 170 is the only state test. At that width the picture enlarges to 400x340 at the
        ' form corner, and any other width returns it to the 170x120 thumbnail at (240, 9).
        If PictureBox1.Width = 170 Then
            PictureBox1.Width = 400
            PictureBox1.Height = 340
            PictureBox1.Location = New Point(9, 9)
        Else
            PictureBox1.Width = 170
            PictureBox1.Height = 120
            PictureBox1.Location = New Point(240, 9)
        End If
    End Sub

    Private Sub PictureBox1_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.MouseEnter
        ' The hand cursor is set on the whole form while the pointer is over the picture, which
        ' marks the picture as clickable.
        Me.Cursor = Cursors.Hand
    End Sub

    Private Sub PictureBox1_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.MouseLeave
        ' Restores the default cursor once the pointer leaves the picture.
        Me.Cursor = Cursors.Default
    End Sub

End Class
