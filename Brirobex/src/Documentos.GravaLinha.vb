' Saves the line being edited on the document form, then brings the header, the line numbering,
' the grid, the tree and the totals into line with the stored data. GravaLinha controls the order
' of work. It checks the quantity, stamps the header, commits the bound DOCUMENTO_LN row and finds
' the stored line's key. It then builds that line's description and barcode, reloads and renumbers
' the lines, reselects the line and stores its exemption code. Each helper opens its own
' SqlConnection and runs one parameterised command against DOCUMENTO_CB or DOCUMENTO_LN. Each
' helper closes the connection in Finally and either swallows or reports its own errors. The
' form-level flag NovoPedido decides whether the saved line counts as an insert or an edit, and
' GravaLinha clears it after a successful save.
Imports System.Data.SqlClient
Imports DevComponents.AdvTree

Partial Public Class Documentos
    Inherits System.Windows.Forms.Form

#Region "Edicao de Linhas"

    ''' <summary>
    ''' Returns 0 when the quantity is rejected and nothing is saved. Otherwise it returns the error
    ''' flag, which is True when the save, its follow-up calls or the exemption update failed.
    ''' </summary>
    Private Function GravaLinha()
        '---------------------------------------------------------
        ' Actualiza nº doc de origem com o nº de doc orcamento
        '---------------------------------------------------------
        Dim linha As String = String.Empty
        Dim postopos As Integer
        Dim LinhaAct As String = String.Empty
        Dim Vd1Tag As String
        Dim Qnt As String = QuantidadeTextBox.Text
        Dim ErroAtribuiRef As Boolean
        ErroAtribuiRef = False
        Dim csel As DevComponents.AdvTree.Node
        Dim UltNLinha As String = String.Empty
        Dim UltCodOrcLinha As String = String.Empty
        Dim dia As String
        Dim mes As String
        Dim minutos As String
        Dim SelVendTipoDoc As String = Vd1.SelectedValue
        Dim CodCliente As String
        Dim LCodLinhaActualIsencao As String
        Dim SCodLinhaActualIsencao As Object

        ' OrElse keeps empty text from reaching the Double conversion. Text that is not a number
        ' is rejected the same way.
        If QuantidadeTextBox.Text.Length = 0 OrElse Not IsNumeric(QuantidadeTextBox.Text) OrElse CType(QuantidadeTextBox.Text, Double) = 0 Then
            ' msg is a form-level field, so a language setting not listed in this Select leaves
            ' msg holding whatever text it last had.
            Select Case My.Settings.idioma

                Case "de-DE"
                    msg = "Tem de introduzir a quantidade de artigos!"
                Case "fr-FR"
                    msg = "Tem de introduzir a quantidade de artigos!"
                Case "en-EN"
                    msg = "You must enter the products quantity!"
                Case "pt-PT"
                    msg = "Tem de introduzir a quantidade de artigos!"

            End Select
            BrirobexComponents.MessageBox.Show(msg, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            ' Leaving here skips the header stamp as well, so a rejected quantity changes nothing
            ' in the database.
            Return 0
        End If

        ' Minute, day and month are padded to two digits, but the hour is not. For example, 9:05
        ' on the 3rd of February becomes "03/02/… - 9:05".
        minutos = Date.Now.Minute.ToString

        If minutos.Length = 1 Then
            minutos = "0" & minutos
        End If

        dia = Date.Now.Date.Day.ToString

        If dia.Length = 1 Then
            dia = "0" & dia
        End If

        mes = Date.Now.Date.Month.ToString

        If mes.Length = 1 Then
            mes = "0" & mes
        End If

        ModificadoTextBox.Text = Principal.lblUser.Text & " : " & dia & "/" & mes & "/" & Date.Now.Date.Year.ToString & " - " & Date.Now.Hour.ToString & ":" & minutos

        ' Writes the stamp to the header row whose CODIGO_AUTO matches. This happens before the
        ' line is saved, so the header is stamped even if the line save fails.
        Actualizar_Modificado(ModificadoTextBox.Text, Codigo_AutoTextBox.Text) 'TextBox do ult acto do documento

        ' Copies the document key into the bound boxes, so the history and line rows carry the key
        ' of the open document.
        CodigoTextBox1.Text = Codigo_AutoTextBox.Text 'Database do Historico
        Codigo_AutoTextBox1.Text = Codigo_AutoTextBox.Text 'Databse Linha

        ' InStr is 1-based and Substring is 0-based, which keeps the text between the first and
        ' second hyphen. For "A-12-3": InStr gives 2, Substring(2) gives "12-3", InStr then gives
        ' 3, and Substring(0, 2) gives "12". Text without a second hyphen keeps everything after
        ' the first one.
        postopos = InStr(CodigoTextBox2.Text, "-")
        linha = CodigoTextBox2.Text.Substring(postopos, CodigoTextBox2.Text.Length - postopos)
        postopos = InStr(linha, "-")

        If postopos > 0 Then
            linha = linha.Substring(0, postopos - 1)
        End If

        ' The barcode label wraps the line key. For example, key 57 shows as "*L-57*".
        CBarrasLabel1.Text = "*L-" & Codigo_AutoTextBox3.Text & "*"

        UMedidaTextBox.Text = Get_UMedida(MdCalcComboBox.SelectedValue.ToString)

        ' If reading the selection fails, LastVd1 keeps its previous value.
        Try
            LastVd1 = Vd1.SelectedValue
        Catch

        End Try

        LastRef = ReferenciaTextBox.Text
        LastNotas = NotasTextBox.Text

        'Validacoes para nao repetir ao editar(nao mudam mais apartir da primeira linha inserida)
        LastPM2 = Preco_M2TextBox.Text

        If PrecoManualCheckBox.Checked = True Then
            LastPManual = True
        Else
            LastPManual = False
        End If

        ' Validate commits pending control edits. WriteValue then pushes the quantity text into
        ' the bound row through the box's first binding, so the save below sees the value that was
        ' checked above.
        Me.Validate()

        QuantidadeTextBox.DataBindings(0).WriteValue()

        UltCodOrcLinha = String.Empty
        ' These values are captured before the save because the Fill calls in Finally reload the
        ' bound table, after which the controls may show a different row.
        LinhaAct = Codigo_AutoTextBox2.Text
        Qnt = QuantidadeTextBox.Text
        CodCliente = Cod_ClienteTextBox.Text
        ' The VDescricaoProd setting decides whether the barcode update receives the combo's value
        ' or its displayed text.
        Vd1Tag = If(My.Settings.VDescricaoProd, Convert.ToString(Vd1.SelectedValue), Vd1.Text)
        SCodLinhaActualIsencao = RIsencaoComboBox.SelectedItem
        LCodLinhaActualIsencao = RIsencaoCodeFromRIsencaoComboBox()

        Try
            Me.Validate()
            ' EndEdit commits the current bound row, and Update sends its insert or change to
            ' DOCUMENTO_LN. This must come before GetLastLine, so that a new row already has its
            ' key.
            Me.DOCUMENTO_LNBindingSource.EndEdit()
            Me.DOCUMENTO_LNTableAdapter.Update(Me.BrirobexDataSet.DOCUMENTO_LN)

            ' For a new line, the highest Codigo_Auto of this document is taken as the row just
            ' inserted. For an edit, the key captured in LinhaAct is used instead.
            UltCodOrcLinha = GetLastLine(Codigo_AutoTextBox.Text)

            If NovoPedido = True Then
                Cria_Descricao_da_Linha(UltCodOrcLinha)
            Else
                Cria_Descricao_da_Linha(LinhaAct)
            End If

            Actualiza_CodBarras_Linha(If(NovoPedido = True, UltCodOrcLinha, LinhaAct), Vd1Tag)

            If NovoPedido = True Then
                UltNLinha = UltCodOrcLinha
            Else
                UltNLinha = LinhaAct
            End If

        Catch
            ErroAtribuiRef = True
        Finally
            ' The lines are reloaded first, so that the renumbering walks grid rows that match the
            ' database.
            DOCUMENTO_LNTableAdapter.FillLinhasDoc(Me.BrirobexDataSet.DOCUMENTO_LN, Codigo_AutoTextBox.Text)
            Actualiza_Indice_Linhas()
            If ErroAtribuiRef = False Then

                Select Case lblTipoDoc.Text

                    Case "1", _
                    "4", _
                    "6", _
                    "7", _
                    "8", _
                    "9", _
                    "10", _
                    "11", _
                    "13", _
                    "17", _
                    "19", _
                    "14", _
                    "16", _
                    "18", _
                    "20", _
                    "22", _
                    "24", _
                    "23", _
                    "3"

                    Case "5"

                End Select

            End If

        End Try

        DisableTXTs()

        ' Only a newly inserted line that was stored updates the origin code. The flag is then
        ' cleared, so the next save of this line counts as an edit.
        If NovoPedido = True AndAlso ErroAtribuiRef = False Then
            Actualiza_CodOrigem(CodigoTextBox2.Text, Codigo_AutoTextBox.Text)
        End If
        If ErroAtribuiRef = False Then NovoPedido = False

        'FOCUS na linha guardada....
        '--------------------------------------------------------------------------------------
        'SALIENTAR A LINHA EM LUGAR DO TRUQUE (selcionar a linha quando refresca)
        '--------------------------------------------------------------------------------------

        Actualiza_Linhas()
        Calcula_Totais_Documento(Codigo_AutoTextBox.Text, Cod_ClienteTextBox.Text)

        ' Cell 7 of each node holds a line key. The loop does not stop at the first match, so the
        ' last matching node becomes the selection.
        For Each csel In AdvTree1.Nodes
            If csel.Cells.Item(7).Text = LinhaAct Then
                AdvTree1.SelectedNode = csel
            End If
        Next
        Try
            If Not IsNothing(AdvTree1.SelectedNode) Then
                ' Refills DOCUMENTO_LN with just the selected line, so the bound edit boxes show
                ' it. Errors here are ignored.
                Me.DOCUMENTO_LNTableAdapter.FillByCodSelec(Me.BrirobexDataSet.DOCUMENTO_LN, AdvTree1.SelectedNode.Cells.Item(7).Text.ToString)
            End If
        Catch

        End Try

        '--------------------------------------------------------------------------------------
        RIsencaoComboBox.SelectedItem = SCodLinhaActualIsencao

        ' And evaluates both operands, but CLng only runs inside, after IsNumeric has passed. An
        ' empty UltNLinha from a failed save skips the update. A failed update turns the result
        ' into an error.
        If Not IsNothing(LCodLinhaActualIsencao) And IsNumeric(UltNLinha) Then
            If CLng(UltNLinha) > 0 Then
                If Not RIsencaoCodeDatabaseUpdate(CLng(UltNLinha), LCodLinhaActualIsencao) Then
                    ErroAtribuiRef = True
                End If
            End If
        End If

        Return ErroAtribuiRef

    End Function

    ''' <summary>
    ''' Reads the INEDIT flag of the header whose CODIGO matches. ExecuteScalar gives Nothing when
    ''' no row matches, and CBool(Nothing) is False. A DBNull value makes CBool throw, which is
    ''' caught, so the result is also False.
    ''' </summary>
    Private Function Verifica_Documento_Editado(ByVal CodDoc As String)

        Dim connOrc As SqlConnection = Nothing
        Dim sqlcmmorc As SqlCommand
        Dim editado As Boolean = False
        Dim connectionString As String

        connectionString = My.Settings.BrirobexConnectionString
        Try
            connOrc = New SqlConnection(connectionString)
            sqlcmmorc = New SqlCommand()

            With sqlcmmorc
                .CommandType = CommandType.Text
                .CommandText = "SELECT INEDIT FROM DOCUMENTO_CB WHERE CODIGO = @CodDoc"
                .Parameters.AddWithValue("@CodDoc", If(CodDoc, String.Empty))
                .Connection = connOrc
            End With

            ' Open connection.
            connOrc.Open()

            ' Execute query.
            editado = CBool(sqlcmmorc.ExecuteScalar())

        Catch myException As Exception

            ' Error.
        Finally
            connOrc.Close()
        End Try

        Return editado


    End Function

    ''' <summary>
    ''' Sets INEDIT to 1 for the matching header. It always returns 0, and database errors are
    ''' swallowed, so callers cannot tell whether a row changed.
    ''' </summary>
    Private Function Set_Documento_Edit_True(ByVal CodDoc As String)

        Dim connOrc As SqlConnection = Nothing
        Dim sqlcmmorc As SqlCommand
        Dim editado As Boolean = False
        Dim connectionString As String

        connectionString = My.Settings.BrirobexConnectionString
        Try
            connOrc = New SqlConnection(connectionString)
            sqlcmmorc = New SqlCommand()

            With sqlcmmorc
                .CommandType = CommandType.Text
                .CommandText = "UPDATE DOCUMENTO_CB SET INEDIT = 1 WHERE CODIGO = @CodDoc"
                .Parameters.AddWithValue("@CodDoc", If(CodDoc, String.Empty))
                .Connection = connOrc
            End With

            ' Open connection.
            connOrc.Open()

            ' Execute query.
            editado = sqlcmmorc.ExecuteNonQuery()

        Catch myException As Exception

            ' Error.
        Finally
            connOrc.Close()
        End Try

        Return 0


    End Function

    ''' <summary>
    ''' Counterpart of Set_Documento_Edit_True: it clears INEDIT to 0, with the same fixed return of
    ''' 0 and silent error handling.
    ''' </summary>
    Private Function Set_Documento_Edit_False(ByVal CodDoc As String)

        Dim connOrc As SqlConnection = Nothing
        Dim sqlcmmorc As SqlCommand
        Dim editado As Boolean = False
        Dim connectionString As String

        connectionString = My.Settings.BrirobexConnectionString
        Try
            connOrc = New SqlConnection(connectionString)
            sqlcmmorc = New SqlCommand()

            With sqlcmmorc
                .CommandType = CommandType.Text
                .CommandText = "UPDATE DOCUMENTO_CB SET INEDIT = 0 WHERE CODIGO = @CodDoc"
                .Parameters.AddWithValue("@CodDoc", If(CodDoc, String.Empty))
                .Connection = connOrc
            End With

            ' Open connection.
            connOrc.Open()

            ' Execute query.
            editado = sqlcmmorc.ExecuteNonQuery()

        Catch myException As Exception

            ' Error.
        Finally
            connOrc.Close()
        End Try

        Return 0


    End Function


    ''' <summary>
    ''' Valor is sent as a string parameter, so SQL Server converts it to the VPENDENTE column type.
    ''' A failed conversion is swallowed like any other error, and 0 is returned either way.
    ''' </summary>
    Private Function Actualiza_Valor_Pendente(ByVal CodDoc As String, ByVal Valor As String)

        Dim connOrc As SqlConnection = Nothing
        Dim sqlcmmorc As SqlCommand
        Dim connectionString As String

        connectionString = My.Settings.BrirobexConnectionString
        Try
            connOrc = New SqlConnection(connectionString)
            sqlcmmorc = New SqlCommand()

            With sqlcmmorc
                .CommandType = CommandType.Text
                .CommandText = "UPDATE DOCUMENTO_CB SET VPENDENTE = @Valor WHERE CODIGO = @CodDoc"
                .Parameters.AddWithValue("@Valor", If(Valor, String.Empty))
                .Parameters.AddWithValue("@CodDoc", If(CodDoc, String.Empty))
                .Connection = connOrc
            End With

            ' Open connection.
            connOrc.Open()

            ' Execute query.
            sqlcmmorc.ExecuteNonQuery()

        Catch myException As Exception

            ' Error.
        Finally
            connOrc.Close()
        End Try

        Return 0


    End Function

    Private Sub Actualiza_Preco_Especial(ByVal CodCliente As String, ByVal CodProd As String, ByVal Preco As String)

        Dim connInsPrec As SqlConnection = Nothing
        Dim sqlcmmPRec As SqlCommand
        Dim connectionString As String


        connectionString = My.Settings.BrirobexConnectionString
        Try
            connInsPrec = New SqlConnection(connectionString)
            sqlcmmPRec = New SqlCommand()
            Select Case lblTipoDoc.Text

                Case "1", _
                "2", _
                "3", _
                "4", _
                "5", _
                "6", _
                "7", _
                "8", _
                "9", _
                "10", _
                "11", _
                "12", _
                "13", _
                "19", _
                "14", _
                "15", _
                "16", _
                "17", _
                "18", _
                "20", _
                "21", _
                "22", _
                "23", _
                "24"
            End Select
            Exit Sub

        Catch ex As Exception
            Select Case My.Settings.idioma

                Case "de-DE"
                    msg = "Erro ao actualizar preço especial."
                Case "fr-FR"
                    msg = "Erro ao actualizar preço especial."
                Case "en-EN"
                    msg = "Error updating special price."
                Case "pt-PT"
                    msg = "Erro ao actualizar preço especial."

            End Select


            BrirobexComponents.MessageBox.Show(msg, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

        Finally
            connInsPrec.Close()
        End Try

    End Sub

    Private Function GetLastLine(ByVal CodAutoDoc As String)

        Dim connOrc As SqlConnection = Nothing
        Dim sqlcmmorc As SqlCommand
        Dim Linha As String = String.Empty
        Dim connectionString As String

        connectionString = My.Settings.BrirobexConnectionString
        Try
            connOrc = New SqlConnection(connectionString)
            sqlcmmorc = New SqlCommand()

            With sqlcmmorc
                .CommandType = CommandType.Text
                .CommandText = "SELECT TOP 1 Codigo_Auto FROM DOCUMENTO_LN WHERE Codigo = @CodAutoDoc ORDER BY Codigo_Auto DESC "
                .Parameters.AddWithValue("@CodAutoDoc", If(CodAutoDoc, String.Empty))
                .Connection = connOrc
            End With

            ' Open connection.
            connOrc.Open()

            ' Execute query.
            Linha = sqlcmmorc.ExecuteScalar()

        Catch myException As Exception

            ' Error.
        Finally
            connOrc.Close()
        End Try

        Return Linha

    End Function

    ''' <summary>
    ''' Despite the parameter name, this takes a line key and returns that line's LINHA position.
    ''' After a renumbering, the third grid row gives "3". An unknown key makes ExecuteScalar return
    ''' Nothing.
    ''' </summary>
    Private Function GetLinha(ByVal CodAutoDoc As String)

        Dim connOrc As SqlConnection = Nothing
        Dim sqlcmmorc As SqlCommand
        Dim Linha As String = String.Empty
        Dim connectionString As String

        connectionString = My.Settings.BrirobexConnectionString
        Try
            connOrc = New SqlConnection(connectionString)
            sqlcmmorc = New SqlCommand()

            With sqlcmmorc
                .CommandType = CommandType.Text
                .CommandText = "SELECT linha FROM DOCUMENTO_LN WHERE Codigo_auto = @CodAutoDoc"
                .Parameters.AddWithValue("@CodAutoDoc", If(CodAutoDoc, String.Empty))
                .Connection = connOrc
            End With

            ' Open connection.
            connOrc.Open()

            ' Execute query.
            Linha = sqlcmmorc.ExecuteScalar()

        Catch myException As Exception

            ' Error.
        Finally
            connOrc.Close()
        End Try

        Return Linha

    End Function

    Private Function Actualiza_Indice_Linhas()

        Dim connOrc As SqlConnection = Nothing
        Dim sqlcmmorc As SqlCommand
        Dim pendente As String = String.Empty
        Dim i As Integer
        Dim connectionString As String

        For i = 0 To DOCUMENTO_LNDataGridView.RowCount - 1

            connectionString = My.Settings.BrirobexConnectionString
            Try
                connOrc = New SqlConnection(connectionString)
                sqlcmmorc = New SqlCommand()

                With sqlcmmorc
                    .CommandType = CommandType.Text
                    .CommandText = "UPDATE DOCUMENTO_LN SET LINHA = @Linha WHERE CODIGO_AUTO = @CodAuto"
                    .Parameters.AddWithValue("@Linha", (i + 1).ToString)
                    ' The key comes from the row's record: under Mono a grid on a tab never shown (a document
                    ' opened from the list) has rows but no cell values.
                    .Parameters.AddWithValue("@CodAuto", CType(DOCUMENTO_LNDataGridView.Rows(i).DataBoundItem, DataRowView)("Codigo_Auto").ToString)
                    .Connection = connOrc
                End With

                ' Open connection.
                connOrc.Open()

                ' Execute query.
                pendente = sqlcmmorc.ExecuteNonQuery()

            Catch myException As Exception
                ' The message appears once for every row that fails, not once per call.
                BrirobexComponents.MessageBox.Show("Erro ao actualizar indices de linha!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Finally
                connOrc.Close()
            End Try

        Next

        Return 0


    End Function

    ''' <summary>
    ''' Updates the header row whose CODIGO_AUTO matches. On failure it shows a message but still
    ''' returns 0, so GravaLinha carries on with the line save.
    ''' </summary>
    Private Function Actualizar_Modificado(ByVal Moddedby As String, ByVal CodAuto As String)

        Dim connOrc As SqlConnection = Nothing
        Dim sqlcmmorc As SqlCommand
        Dim pendente As String = String.Empty
        Dim connectionString As String

        connectionString = My.Settings.BrirobexConnectionString
        Try
            connOrc = New SqlConnection(connectionString)
            sqlcmmorc = New SqlCommand()

            With sqlcmmorc
                .CommandType = CommandType.Text
                .CommandText = "UPDATE DOCUMENTO_CB SET MODIFICADO = @Moddedby WHERE CODIGO_AUTO = @CodAuto"
                .Parameters.AddWithValue("@Moddedby", If(Moddedby, String.Empty))
                .Parameters.AddWithValue("@CodAuto", If(CodAuto, String.Empty))
                .Connection = connOrc
            End With

            ' Open connection.
            connOrc.Open()

            ' Execute query.
            pendente = sqlcmmorc.ExecuteNonQuery()

        Catch myException As Exception
            BrirobexComponents.MessageBox.Show("Erro ao actualizar dados da ultima modificação!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            connOrc.Close()
        End Try

        Return 0

    End Function

#End Region

End Class
