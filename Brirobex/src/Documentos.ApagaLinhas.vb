' Deletes document lines from the Documentos form and runs small single-value lookups against the
' database. Each lookup opens its own SqlConnection, runs one parameterised query, shows a warning
' on error and returns a fallback value. The Delete key, the context-menu item and the delete
' button all block credit notes (type "11") and ask for confirmation. Each then calls
' Apaga_Linha_OP with the line code held in Codigo_AutoTextBox1. Apaga_Linha_OP removes the line's
' dependent rows and the line itself inside one controller transaction, and the caller then
' reloads the line display. Expanding a tree node sets AVidro and reloads the lines for that
' node's code.
Imports Brirobex.Configuracoes
Imports Brirobex.PrintManager
Imports Brirobex.Utilities

Imports System.Data.SqlClient
Imports Brirobex.ModeloObjectos
Imports System.Math
Imports System.Drawing.Printing
Imports DevComponents.DotNetBar.SuperGrid
Imports DevComponents.AdvTree

Partial Public Class Documentos
    Inherits System.Windows.Forms.Form

'------------------------------------------------------------------------------------------
'Rotinas e Funções
'------------------------------------------------------------------------------------------
Private Function GetCodigoAutoDocumento(ByVal CodDocumento As String)
    ' 
    ' --------------------------------------------------------------------------------------------------
    ' DEVOLVE O CODIGO AUTOMÁTICO DE UM DOCUMENTO
    ' --------------------------------------------------------------------------------------------------

    ' Declarações
    Dim objConn As SqlConnection = Nothing
    Dim CodAutodoc As String = String.Empty
    Dim StrConnection As String = My.Settings.BrirobexConnectionString

    '
    '
    Try

        objConn = New SqlConnection(StrConnection)
        Dim selCommand As New SqlCommand
        selCommand.CommandType = CommandType.Text
        selCommand.CommandText = "SELECT codigo_auto FROM DOCUMENTO_CB WHERE CODIGO = @Codigo"
        ' If() replaces a Nothing code with an empty string, so AddWithValue always receives a
        ' value, and a missing code simply matches no row.
        selCommand.Parameters.AddWithValue("@Codigo", If(CodDocumento, String.Empty))
        selCommand.Connection = objConn
        objConn.Open()

        ' ExecuteScalar returns the first column of the first row, or Nothing when no document
        ' matches. A DBNull value cannot convert to String, so it throws and lands in the Catch,
        ' leaving the result as the empty string.
        CodAutodoc = selCommand.ExecuteScalar

    Catch ex As Exception
        ' On any failure the user is warned and the function still returns, giving the empty
        ' string or whatever was assigned before the error.
        BrirobexComponents.MessageBox.Show("Erro ao verificar codigo automático do documento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)

    Finally
        ' Finally closes the connection on both the success and the error path, so each lookup
        ' leaves no connection open.
        objConn.Close()
    End Try
    '
    ' RESULTADO
    ' 
    Return CodAutodoc

End Function
''' <summary>
''' Reacts to a node being expanded in the lines tree by choosing the glass layer from the node
''' caption and reloading that node's document lines and its exemption data.
''' </summary>
Private Sub AdvTree1_AfterExpand(sender As Object, e As AdvTreeNodeEventArgs)

    ' The caption picks the layer: "1º" gives 1, "2º" gives 2, "3º" gives 3. Any other caption,
    ' including a normal line node, falls back to 1.
    Select Case e.Node.Text
        Case "1º" : AVidro = 1
        Case "2º" : AVidro = 2
        Case "3º" : AVidro = 3
        Case Else
            AVidro = 1
    End Select

    ' Selecting the expanded node makes the menu handler's prompt, which reads
    ' AdvTree1.SelectedNode, describe this node.
    AdvTree1.SelectedNode = e.Node

    Try
        If e.Node.Cells.Item(12).Text.ToString IsNot Nothing Then
        End If
        ' Cell 8 must hold a whole-number code. If the text is not numeric, or the node has too
        ' few cells, the conversion throws and the empty Catch leaves the grid unchanged.
        Me.DOCUMENTO_LNTableAdapter.FillByCodSelec(Me.BrirobexDataSet.DOCUMENTO_LN, CLng(e.Node.Cells(8).Text.ToString))
        ' The same cell 8 code drives the exemption read, so the lines and the exemption data stay
        ' tied to one record.
        RIsencaoCodeDatabaseRead(CLng(e.Node.Cells(8).Text.ToString))
    Catch ex As Exception

    End Try

End Sub

''' <summary>
''' Reports whether any DOCUMENTO_CB row already uses the given code, by counting matches rather
''' than fetching a row.
''' </summary>
Private Function VerificaCodigoDocumento(ByVal CodDocumento As String)
    '
    ' --------------------------------------------------------------------------------------------------
    ' VERIFICA SE UM CODIGO DE DOCUMENTO JÁ EXISTE
    ' --------------------------------------------------------------------------------------------------
    '
    ' Declarações
    Dim objConn As SqlConnection = Nothing
    ' The initial True is overwritten on every path, by the count test or by the error handler.
    Dim Val As Boolean = True
    Dim StrConnection As String = My.Settings.BrirobexConnectionString
    '
    '
    Try

        objConn = New SqlConnection(StrConnection)
        Dim selCommand As New SqlCommand
        selCommand.CommandType = CommandType.Text
        selCommand.CommandText = "SELECT COUNT(*) FROM DOCUMENTO_CB WHERE CODIGO = @Codigo"
        selCommand.Parameters.AddWithValue("@Codigo", If(CodDocumento, String.Empty))
        selCommand.Connection = objConn
        objConn.Open()

        ' Any count above zero means the code is taken. For example, a count of 2 from duplicated
        ' data still returns True.
        If CInt(selCommand.ExecuteScalar) > 0 Then
            Val = True
        Else
            Val = False
        End If


    Catch ex As Exception
        BrirobexComponents.MessageBox.Show("Erro ao verificar codigo do documento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        ' An error reports False, the same answer as "code is free", so a caller cannot tell a
        ' failed check from an unused code.
        Val = False
    Finally
        objConn.Close()
    End Try
    '
    ' RESULTADO
    ' 
    Return Val

End Function
''' <summary>
''' Same count-based existence test as VerificaCodigoDocumento, but against client receipts in
''' RECIBOS_CB.
''' </summary>
Private Function VerificaCodigoReciboCliente(ByVal CodDocumento As String)
    '
    ' --------------------------------------------------------------------------------------------------
    ' VERIFICA SE UM CODIGO DE RECIBO JÁ EXISTE
    ' --------------------------------------------------------------------------------------------------
    '
    ' Declarações
    Dim objConn As SqlConnection = Nothing
    Dim Val As Boolean = True
    Dim StrConnection As String = My.Settings.BrirobexConnectionString
    '
    '
    Try

        objConn = New SqlConnection(StrConnection)
        Dim selCommand As New SqlCommand
        selCommand.CommandType = CommandType.Text
        selCommand.CommandText = "SELECT COUNT(*) FROM RECIBOS_CB WHERE CODIGO = @Codigo"
        selCommand.Parameters.AddWithValue("@Codigo", If(CodDocumento, String.Empty))
        selCommand.Connection = objConn
        objConn.Open()

        If CInt(selCommand.ExecuteScalar) > 0 Then
            Val = True
        Else
            Val = False
        End If


    Catch ex As Exception
        BrirobexComponents.MessageBox.Show("Erro ao verificar codigo do recibo!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        ' As in the other checks, a database error yields False.
        Val = False
    Finally
        objConn.Close()
    End Try
    '
    ' RESULTADO
    ' 
    Return Val

End Function
''' <summary>
''' Looks up the work category code (TIPOTR) of a transformation by its description text in
''' TRANSFORM_CB.
''' </summary>
Private Function Get_Categoria_Trabalho(ByVal DescricaoTrab As String)
    '
    ' --------------------------------------------------------------------------------------------------
    ' Devolve o código de categoria de trabalho 
    ' --------------------------------------------------------------------------------------------------
    '
    ' Declarações
    Dim objConn As SqlConnection = Nothing
    Dim CodCategoria As String = String.Empty
    Dim StrConnection As String = My.Settings.BrirobexConnectionString

    '
    ' INSTRUÇÕES
    '
    Try

        objConn = New SqlConnection(StrConnection)
        Dim selCommand As New SqlCommand
        selCommand.CommandType = CommandType.Text
        ' Matching is by description, so if several rows share a description, ExecuteScalar
        ' returns the TIPOTR of whichever row comes first.
        selCommand.CommandText = "SELECT TIPOTR FROM TRANSFORM_CB WHERE DESCRICAO = @Descricao"
        selCommand.Parameters.AddWithValue("@Descricao", If(DescricaoTrab, String.Empty))
        selCommand.Connection = objConn
        objConn.Open()

        ' The conversion rule from GetCodigoAutoDocumento applies: no match gives Nothing, and a
        ' DBNull value throws and leaves the empty string.
        CodCategoria = selCommand.ExecuteScalar

    Catch ex As Exception
        BrirobexComponents.MessageBox.Show("Erro ao verificar categoria do trabalho!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)

    Finally
        objConn.Close()
    End Try
    '
    ' RESULTADO
    ' 
    Return CodCategoria

End Function
''' <summary>
''' Existence test for supplier receipt codes in RECIBOS_FOR_CB, following the same count pattern
''' and the same False-on-error rule.
''' </summary>
Private Function VerificaCodigoReciboFornecedor(ByVal CodDocumento As String)
    '
    ' --------------------------------------------------------------------------------------------------
    ' VERIFICA SE UM CODIGO DE RECIBO DE FORNECEDOR JÁ EXISTE
    ' --------------------------------------------------------------------------------------------------
    '
    ' Declarações
    Dim objConn As SqlConnection = Nothing
    Dim Val As Boolean = True
    Dim StrConnection As String = My.Settings.BrirobexConnectionString
    '
    '
    Try

        objConn = New SqlConnection(StrConnection)
        Dim selCommand As New SqlCommand
        selCommand.CommandType = CommandType.Text
        selCommand.CommandText = "SELECT COUNT(*) FROM RECIBOS_FOR_CB WHERE CODIGO = @Codigo"
        selCommand.Parameters.AddWithValue("@Codigo", If(CodDocumento, String.Empty))
        selCommand.Connection = objConn
        objConn.Open()

        If CInt(selCommand.ExecuteScalar) > 0 Then
            Val = True
        Else
            Val = False
        End If


    Catch ex As Exception
        BrirobexComponents.MessageBox.Show("Erro ao verificar codigo do documento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Val = False
    Finally
        objConn.Close()
    End Try
    '
    ' RESULTADO
    ' 
    Return Val

End Function

''' <summary>
''' Sets OPrinted = 1 on every DOCUMENTO_CB row whose code appears in the delimited list, in one
''' UPDATE. It always returns 0, so the return value says nothing about success.
''' </summary>
Private Function MarcaImpresso(ByVal Registos As String)
    '
    ' --------------------------------------------------------------------------------------------------
    ' marca um documento como impresso
    ' --------------------------------------------------------------------------------------------------
    '
    ' Declarações
    Dim objConn As SqlConnection = Nothing
    Dim StrConnection As String = My.Settings.BrirobexConnectionString
    '
    ' INSTRUÇÕES
    '
    Try
        '
        objConn = New SqlConnection(StrConnection)
        Dim updateCommand As New SqlCommand
        updateCommand.CommandType = CommandType.Text
        ' The list is split on the three-character separator quote-comma-quote. For example,
        ' A','B','C gives A, B and C, while Nothing or an empty string gives one empty code.
        Dim Codigos() As String = If(Registos, String.Empty).Split(New String() {"','"}, StringSplitOptions.None)
        Dim NomesParametros As New List(Of String)
        ' Each code gets its own numbered parameter. Three codes produce @Codigo0, @Codigo1 and
        ' @Codigo2, so the values never enter the SQL text.
        For Indice As Integer = 0 To Codigos.Length - 1
            NomesParametros.Add("@Codigo" & Indice)
            updateCommand.Parameters.AddWithValue("@Codigo" & Indice, Codigos(Indice))
        Next
        ' Only the generated parameter names are joined into the IN list. The example above yields
        ' IN(@Codigo0,@Codigo1,@Codigo2).
        updateCommand.CommandText = "UPDATE DOCUMENTO_CB SET OPrinted = 1 WHERE (Codigo IN(" & String.Join(",", NomesParametros) & "))"
        updateCommand.Connection = objConn
        objConn.Open()
        updateCommand.ExecuteNonQuery()

    Catch ex As Exception
        BrirobexComponents.MessageBox.Show("Erro ao marcar documento como impresso!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)

    Finally
        objConn.Close()
    End Try
    '
    ' RESULTADO
    ' 
    Return 0

End Function
''' <summary>
''' Deletes the current line when Delete is pressed. Nothing happens while the document is marked as
''' issued, executing or ready.
''' </summary>
Private Sub AdvTree1_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles AdvTree1.KeyDown
    '
    If (EmitirCheckBox.Checked = True Or ChkExecuting.Checked = True Or ChkPronto.Checked = True) Then
        '
    Else
        '
        Select Case e.KeyCode
            '
            Case Keys.Delete
                '
                If lblTipoDoc.Text = "11" Then
                    ' Não elimina linhas de uma nota de crédito na alteração de um documento
                    BrirobexComponents.MessageBox.Show("Não é possível apagar linhas de Notas de Crédito", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ' Credit notes keep all their lines, so the handler stops before asking the
                    ' user anything.
                    Return
                End If
                '
                If BrirobexComponents.MessageBox.Show("Deseja apagar a linha seleccionada?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> System.Windows.Forms.DialogResult.No Then
                    ' confirmei
                    Apaga_Linha_OP(Me.Codigo_AutoTextBox1.Text)
                    ' After the delete, the line display is rebuilt by Actualiza_Linhas. Any
                    ' answer other than No counts as confirmation.
                    Actualiza_Linhas()
                End If
                '
        End Select

    End If

End Sub
''' <summary>
''' Removes one document line and the rows that depend on it, using the line's Codigo_Auto. Returns
''' False if the transaction cannot start or any delete fails, and True after the commit.
''' </summary>
Private Function Apaga_Linha_OP(ByVal LinhaOP As String) As Boolean

    ' 
    ' --------------------------------------------------------------------------------------------------
    ' REMOVER LINHA DE UM DOCUMENTO
    ' --------------------------------------------------------------------------------------------------
    '
    Dim Sql As String
    Dim mobjConnection As SqlConnection = Nothing
    Dim StrConn As String = My.Settings.BrirobexConnectionString
    Dim StrSql As String = String.Empty
    Dim objCommand, objcommand4 As SqlCommand
    Dim Encontrou As Boolean = False
    Dim Val As Boolean = True
    Dim ContainerCode As String
    Dim CodDocAUTO As String
    Dim CodVidro As String = Me.Vd1.SelectedValue
    Dim Qtd As String = Me.QuantidadeTextBox.Text
    Dim MsgStock As String = String.Empty
    Dim StrContainerID As String = String.Empty
    '
    ' --------------
    ' transacao
    ' --------------
    '
    Dim objTrx As New DocumentosController(My.Settings.BrirobexConnectionString, Principal.lblUser.Text)
    ' Nothing is deleted unless the controller's transaction starts, so a failure here leaves the
    ' database untouched.
    If objTrx.ModelContext.BeginTransaction = False Then
        BrirobexComponents.MessageBox.Show("Erro ao iniciar transação para atualização de stock disponível!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Return False
    End If
    '
    ' -------------------------------------------------
    ' 1. APAGA DADOS
    ' -------------------------------------------------
    '
    Try
        '
        ' Create the connection
        mobjConnection = New SqlClient.SqlConnection(StrConn)
        ' This connection is opened and then closed in Finally. The DELETE statements themselves
        ' run on the controller's connection so that they share its transaction.
        mobjConnection.Open()
        '
        ' Sql Command
        objCommand = New SqlClient.SqlCommand
        objcommand4 = New SqlClient.SqlCommand
        '
        ' ----------------------------------------
        ' TECNOLOGIA OFFSET
        '
        ' 1. APAGA DESDOBRAMENTOS DA LINHA :
        ' Ex: sempre que uma determinada linha de
        ' um documento aparecer 1 vez, 2 vezes ou
        ' 3 vezes
        ' ----------------------------------------
        '
        objCommand.CommandType = CommandType.Text
        ' Dependent rows go first, starting with the first breakdown table keyed by
        ' CodLinhaDocumento, and the line itself is removed last.
        objCommand.CommandText = "DELETE FROM DOCUMENTO_WORK_LN WHERE (CodLinhaDocumento = @LinhaOP)"
        ' The @LinhaOP parameter is added once here. The following three statements reuse the same
        ' command object and therefore this parameter, with only the text changing.
        objCommand.Parameters.AddWithValue("@LinhaOP", If(LinhaOP, String.Empty))
        objCommand.Connection = objTrx.ModelContext.SqlConnection
        objCommand.Transaction = objTrx.ModelContext.SqlTransaction
        CodDocAUTO = objCommand.ExecuteNonQuery()
        '
        ' 2. APAGA DESDOBRAMENTOS DA LINHA :
        ' Ex: sempre que uma determinada linha de
        ' um documento aparecer 1 vez, 2 vezes ou
        ' 3 vezes
        ' ----------------------------------
        objCommand.CommandType = CommandType.Text
        ' Second breakdown table, removed with the same parameter and inside the same transaction.
        objCommand.CommandText = "DELETE FROM DOCUMENTO_WORK_LN_2 WHERE (CodLinhaDocumento = @LinhaOP)"
        objCommand.Connection = objTrx.ModelContext.SqlConnection
        objCommand.Transaction = objTrx.ModelContext.SqlTransaction
        CodDocAUTO = objCommand.ExecuteNonQuery()
        '
        ' 3. APAGA DESDOBRAMENTOS DA LINHA :
        ' sempre que uma determinada linha de
        ' um documento aparecer 1 vez, 2 vezes ou
        ' 3 vezes
        ' ----------------------------------
        objCommand.CommandType = CommandType.Text
        ' Third breakdown table, so all three levels of a line's breakdown disappear together.
        objCommand.CommandText = "DELETE FROM DOCUMENTO_WORK_LN_3 WHERE (CodLinhaDocumento = @LinhaOP)"
        objCommand.Connection = objTrx.ModelContext.SqlConnection
        objCommand.Transaction = objTrx.ModelContext.SqlTransaction
        CodDocAUTO = objCommand.ExecuteNonQuery()
        '
        ' 4. APAGA AGRAVAMENTOS
        ' --------------------------------------
        objCommand.CommandType = CommandType.Text
        ' Surcharge rows for the line are keyed by Codigo rather than CodLinhaDocumento, but they
        ' take the same line value.
        objCommand.CommandText = "DELETE FROM AGRAVAMENTOS_LINHA WHERE (Codigo = @LinhaOP)"
        objCommand.Connection = objTrx.ModelContext.SqlConnection
        objCommand.Transaction = objTrx.ModelContext.SqlTransaction
        CodDocAUTO = objCommand.ExecuteNonQuery()
        '
        ' -----------------------------------------
        ' 5. Apaga a linha do documento
        ' -----------------------------------------
        '
        objcommand4.CommandType = CommandType.Text
        ' objcommand4 is a separate command, so it needs its own @LinhaOP parameter added before
        ' it runs.
        objcommand4.CommandText = "DELETE FROM DOCUMENTO_LN WHERE (Codigo_Auto = @LinhaOP)"
        objcommand4.Parameters.AddWithValue("@LinhaOP", If(LinhaOP, String.Empty))
        objcommand4.Connection = objTrx.ModelContext.SqlConnection
        objcommand4.Transaction = objTrx.ModelContext.SqlTransaction
        CodDocAUTO = objcommand4.ExecuteNonQuery()

    Catch ex As Exception
        ' Any failure rolls back every delete already run, so the line never ends up half removed.
        ' Exit Function still runs the Finally block first.
        objTrx.ModelContext.RollbackTransaction()
        BrirobexComponents.MessageBox.Show("Ocorreu um erro ao apagar a linha." & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Val = False
        Apaga_Linha_OP = False
        Exit Function
    Finally
        mobjConnection.Close()
    End Try

    If Val Then
        '
        ' Check Doruments types
        ' =====================
        ' 1 FA-Factura
        ' 2 FAST-Factura Simplificada 
        ' 3 FN-Factura Recibo 
        ' 4 GR-Guia de Remessa 
        ' 5 GT-Guia de Transporte 
        ' 6 GC-Guia de Consignação 
        ' 7 ORC-Orçamento 
        ' 8 SR-Service Repair 
        ' 9 ECF-Encomenda a Fornecedor
        ' 10 PO-Encomenda POS
        ' 11 NC-Nota de Credito 
        ' 12 Pro - Folha de Produção  
        ' 13 FT- Filme Técnico 
        ' 14 DB-Débito a Fornecedor 
        ' 16 PL-Picking list 
        ' 17 CRT-Carta Porte 
        ' 18 REC - Recibo 
        ' 19 ND-Nota de Débito 
        ' 20 EX-Estudos e Experiências 
        ' --------------------------------------------------

        Select Case Me.lblTipoDoc.Text
            Case "1"
                '   1 FA-Factura
            Case "4"
                ' 4 GR-Guia de Remessa 
            Case "6"
                ' 6 GC-Guia de Consignação 
            Case "7"
                ' 7 ORC-Orçamento 
            Case "9"
                ' 9 Encomenda fornecedor
            Case "8"
                ' 8 SR-Service Repair 
            Case "10"
                ' 10 PO-Encomenda POS
            Case "13"
                ' 13 FT- Filme Técnico 
            Case "18"
                ' 18 REC - Recibo 
            Case "20"
                ' 20 EX - Estudos e Experiências
            Case "11"
                ' 11 NC-Nota de Credito 
            Case "19"
                ' 19 ND-Nota de Débito 
            Case "14"
                ' 14 DB-Débito a Fornecedor 
            Case "16"
                ' 16 PL-Picking list 
            Case "17"
                ' 17 CRT-Carta Porte 
            Case "22"
                ' 22 req-Requisições internas 
            Case "24"
            Case "23"
                ' 23 Vendas por marketing 
            Case "3"
                ' 3 FN-Factura Recibo 
            Case "5"
                ' 5 GT-Guia de Transporte 
        End Select
        '
    End If
    '
    objTrx.ModelContext.CommitTransaction()

    ' Warns the user only when a stock message has been collected. An empty message shows nothing.
    If MsgStock.Trim.Length > 0 Then
        BrirobexComponents.MessageBox.Show(MsgStock, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
    End If
    '
    Return True

End Function
''' <summary>
''' Context-menu delete. It shows the selected item reference and sequence in the prompt, writes log
''' entries, deletes the line, then reloads the lines and recalculates the totals.
''' </summary>
Private Sub RemoverLinhaToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles RemoverLinhaToolStripMenuItem.Click
    '
    ' Não permite apagar uma linha de um documento emitido
    ' --------------------------------------------------------
    If (EmitirCheckBox.Checked = True Or ChkExecuting.Checked = True Or ChkPronto.Checked = True) Then
        ' A document marked as issued, executing or ready keeps its lines.
        Return
    End If
    '
    ' APAGANDO LINHA DO DOCUMENTO
    ' -------------------------------
    Try
        '
        Dim RefItem As String = Trim(AdvTree1.SelectedNode.Cells(1).Text.ToString)
        ' Cells 0 and 1 of the selected node supply the sequence and reference shown in the
        ' prompt. If no node is selected, this throws and the empty Catch ends the handler
        ' silently.
        Dim Seq As String = AdvTree1.SelectedNode.Cells(0).Text.ToString
        ' The line code comes from Codigo_AutoTextBox1, not from the tree node, so the deleted
        ' line is the one bound to that text box.
        Dim CodLinhadoc As String = Codigo_AutoTextBox1.Text
        '
        Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - Apagar Linha de Documento " & Me.CodigoTextBox2.Text)
        '
        If lblTipoDoc.Text = "11" Then
            ' Não elimina linhas de uma nota de crédito na alteração de um documento
            BrirobexComponents.MessageBox.Show("Não é possível apagar linhas de Notas de Crédito", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            ' The log entry written just above records the attempt even when a credit-note refusal
            ' stops the handler here.
            Return
        End If
        '
        ' Delete selected line
        ' ======================================
        If BrirobexComponents.MessageBox.Show("Deseja apagar a linha ? " & vbCrLf & RefItem & vbCrLf & "Linha : " & Seq, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then
            '
            ' SIM, confirmei
            Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - Linha de Documento Apagada " & Me.CodigoTextBox2.Text)
            '
            ' Call delete function
            ' ====================
            Apaga_Linha_OP(CodLinhadoc)
            '
            ' Refresh the records
            ' ====================
            Me.DOCUMENTO_LNTableAdapter.FillLinhasDoc(Me.BrirobexDataSet.DOCUMENTO_LN, CLng(Me.Codigo_AutoTextBox.Text))
            ' The lines are reloaded from the database by the header code in Codigo_AutoTextBox,
            ' whatever Apaga_Linha_OP returned, so the grid shows what is actually stored.
            Actualiza_Linhas()

            ' Update Doc Totals
            '
            Calcula_Totais_Documento(Codigo_AutoTextBox.Text, Cod_ClienteTextBox.Text)

        End If

    Catch
    End Try


End Sub
''' <summary>
''' Button delete. It applies the credit-note rule and a confirmation, logs, deletes the line held
''' in Codigo_AutoTextBox1 and rebuilds the line display.
''' </summary>
Private Sub btnDeleteLinha_Click(sender As System.Object, e As EventArgs) Handles btnDeleteLinha.Click


    ' Type "11" is the credit note, whose lines cannot be removed while the document is being
    ' edited.
    If lblTipoDoc.Text = "11" Then
        ' Não elimina linhas de uma nota de crédito na alteração de um documento
        BrirobexComponents.MessageBox.Show("Não é possível apagar linhas de Notas de Crédito", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Return
    End If
    '
    If BrirobexComponents.MessageBox.Show("Deseja apagar a linha seleccionada ?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then
        '
        ' Escreve log 
        ' ===========
        Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - Apagar linha do documento - Documento " & Me.CodigoTextBox2.Text)
        ' 
        ' SIM, confirmei
        ' ---------------
        Apaga_Linha_OP(Me.Codigo_AutoTextBox1.Text)
        ' Only Actualiza_Linhas runs here. The line table is not refilled and the totals are not
        ' recalculated as they are in the menu handler.
        Actualiza_Linhas()

    End If

End Sub

End Class
