' Loads and selects the values shown by three groups of Documentos controls: the series combo, the
' exemption-regime combo and the ship-to address fields. Every read and write goes through
' _modelContext, either as EntityContext lists or as parameterised SQL run with
' ExecuteScalar/ExecuteNonQuery. Document-level data is keyed by Codigo_Auto of the current
' DOCUMENTO_CBBindingSource row, which is refreshed from the database before use. Exemption lines
' are keyed by a Documento_Ln id. The exemption combo is matched and parsed through a "Codigo =>
' Mencao_Doc" text that is built in SQL and by the Format handler. The country combo is keyed by
' ISO, so SelectCmbAddressTo and SaveAddressTo only round-trip a country present in the list bound
' by LoadCmbCmbAddressToCountries.
Imports System.Data.SqlClient
Imports BrirobexComponents

Partial Public Class Documentos
    Inherits System.Windows.Forms.Form

#Region "Model"

#End Region

    ''' <summary>
    ''' Rebinds CmbSerial in one of three modes. If code is "Normal" and EmitirCheckBox is checked,
    ''' it builds one entry with ID 0. If code is blank, it lists active, non-deleted series that
    ''' are valid now and have a line for TpDoc. Any other code lists the series with that Code. It
    ''' returns False without binding when the list is Nothing or empty or a series has no date. It
    ''' also returns False when GetLines gives Nothing, and in the selection phase that happens
    ''' after the combo is already bound.
    ''' </summary>
    Private Function LoadCmbSerial(Optional ByVal code As String = Nothing) As Boolean
        CmbSerial.DataSource = Nothing

        Dim serialTable As New Model.EntityContext(Of Model.SerialTable)(_modelContext, _
            New Model.SerialTable(_modelContext, Nothing, Nothing))

        Dim serialTables As Dictionary(Of String, Model.SerialTable) = Nothing
        Dim serialTables_1 As Dictionary(Of String, Model.SerialTable) = Nothing
        ' Records the series to select when a specific code was asked for. When several series
        ' match, the last one enumerated wins.
        Dim dropDownList_SelectVALUE_Member_ As Model.SerialTable = Nothing

        ' A Nothing code compares as not equal to "Normal", so a blank call always takes the
        ' database branch.
        If code = "Normal" And EmitirCheckBox.Checked = True Then
            Dim serialTable_ As New Model.SerialTable(_modelContext, Nothing, Nothing)
            serialTable_.Init()
            serialTable_.ID = 0
            ' The entry's Code is the last two digits of the picker's four-digit year. It is not
            ' read from the database.
            serialTable_.Code = DataEmissaoDateTimePicker.Value.Year.ToString.Substring(2, 2)
            serialTables_1 = New Dictionary(Of String, Model.SerialTable)
            serialTables_1.Add("0", serialTable_)
        Else
            Dim criteria As New Dictionary(Of String, Object)
            ' With no code, only the active/deleted flags filter the query. The date window and
            ' document-type checks are applied per series in the loop below.
            If String.IsNullOrWhiteSpace(code) Then
                criteria.Add("IsActive", True)
                criteria.Add("IsDeleted", False)
            Else
                criteria.Add("Code", code)
            End If
            Dim orderBy As New Dictionary(Of String, String)
            orderBy.Add("IsDefault", "DESC")
            orderBy.Add("ID", "DESC")
            serialTables = serialTable.List(criteria, orderBy)
            If IsNothing(serialTables) Then
                Return False
            ElseIf serialTables.Count = 0 Then
                Return False
            End If

            serialTables_1 = New Dictionary(Of String, Model.SerialTable)

            For Each serialTable_ As Model.SerialTable In serialTables.Values
                If String.IsNullOrWhiteSpace(code) Then
                    ' A series without a current date aborts the whole load, even if other series
                    ' would qualify.
                    Dim now As Date? = serialTable_.GetDate
                    If Not now.HasValue Then
                        Return False
                    End If

                    ' Both bounds are strict, so a series whose BeginDate or EndDate equals now is
                    ' left out. A series with no ATCode is also skipped.
                    If serialTable_.BeginDate < now And serialTable_.EndDate > now _
                        And Not IsNothing(serialTable_.ATCode) Then

                        Dim serialDocTypeTables As Dictionary(Of String, Model.SerialDocTypeTable) = _
                            serialTable_.GetLines
                        If IsNothing(serialDocTypeTables) Then
                            Return False
                        End If

                        ' Exit For after the first matching active line stops the same series from
                        ' being added twice. Dictionary.Add would throw on a repeated key.
                        For Each serialDocTypeTable In serialDocTypeTables.Values
                            If serialDocTypeTable.DocTypeID = TpDoc And serialDocTypeTable.IsActive() _
                                And Not serialDocTypeTable.IsDeleted() Then

                                serialTables_1.Add(serialTable_.ID, serialTable_)

                                Exit For
                            End If
                        Next
                    End If
                Else
                    ' In code mode there is no date, ATCode or document-type filter. Every series
                    ' with that Code is listed.
                    serialTables_1.Add(serialTable_.ID, serialTable_)

                    dropDownList_SelectVALUE_Member_ = serialTable_
                End If
            Next

        End If

        ' Entries are shown by their Code and keyed by their ID, so SelectedValue holds a series
        ' ID.
        With CmbSerial
            .DataSource = Model.EntityContext(Of Model.SerialTable).KeyValueDataSource(
                serialTables_1, "ID", "Code", True)
            .DisplayMember = "Value"
            .ValueMember = "Key"
            ' With EmitirCheckBox checked, "Normal" selects the ID-0 entry and any other call
            ' selects the last item in the combo.
            If EmitirCheckBox.Checked() Then
                If code = "Normal" Then
                    .SelectedValue = 0
                ElseIf .Items.Count > 0 Then
                    .SelectedValue = CType(.Items(.Items.Count - 1), _
                                           KeyValuePair(Of Object, Object)).Key
                End If
            Else
                If Not String.IsNullOrWhiteSpace(code) Then
                    ' Only reached with a non-blank code, after the early returns have guaranteed
                    ' at least one series was added, so the variable is set.
                    .SelectedValue = dropDownList_SelectVALUE_Member_.ID
                Else
                    For Each serialTable_ In serialTables_1.Values
                        If serialTable_.IsDefault Then
                            CmbSerial.SelectedValue = serialTable_.ID
                        End If
                    Next

                    For Each serialTable_ In serialTables_1.Values
                        Dim serialDocTypeTables As Dictionary(Of String, Model.SerialDocTypeTable) = _
                            serialTable_.GetLines
                        If IsNothing(serialDocTypeTables) Then
                            ' Returning here leaves the combo bound with whatever selection was
                            ' already made.
                            Return False
                        End If

                        For Each serialDocTypeTable In serialDocTypeTables.Values
                            If serialDocTypeTable.DocTypeID = TpDoc And serialDocTypeTable.IsDefault() _
                                And serialDocTypeTable.IsActive() _
                                And Not serialDocTypeTable.IsDeleted() Then

                                CmbSerial.SelectedValue = serialTable_.ID

                                Exit For
                            End If
                        Next
                    Next
                End If
            End If
        End With

        Return True
    End Function
    ''' <summary>
    ''' Decides how CmbSerial is loaded for the current document. With no current row or a DBNull
    ''' Codigo, it loads the blank-mode list. Otherwise it re-reads the document: an emitted one
    ''' loads only its stored Serie, and a non-emitted one loads the blank-mode list and then
    ''' selects the entry whose text equals the stored Serie. No value is assigned to the function
    ''' result.
    ''' </summary>
    Private Function SelectCmbSerialValue()
        If Not IsNothing(_modelContext) Then
            If IsNothing(DOCUMENTO_CBBindingSource.Current) Then
                LoadCmbSerial()
            ElseIf IsDBNull(DOCUMENTO_CBBindingSource.Current("Codigo")) Then
                LoadCmbSerial()
            Else
                ' Codigo_Auto is converted through its text to Long. The value must be numeric for
                ' the conversion to succeed.
                Dim codigoAuto As Long = _
                    DOCUMENTO_CBBindingSource.Current("Codigo_Auto").ToString
                Dim documentoCbTable As New Model.DocumentoCbTable(_modelContext, codigoAuto, Nothing)
                If Not documentoCbTable.Refresh() Then
                    ' A failed refresh only shows a warning and leaves CmbSerial as it was.
                    MessageBox.Show("Erro ao ler documento!", Application.ProductName, _
                                    MessageBoxButtons.OK, MessageBoxIcon.Warning)
                ElseIf documentoCbTable.Emitir Then
                    Dim serial As String = documentoCbTable.Serie

                    LoadCmbSerial(serial)

                Else
                    LoadCmbSerial()
                    If Not String.IsNullOrWhiteSpace(documentoCbTable.Serie) Then
                        For Each item As Object In CmbSerial.Items
                            ' Items are key/value pairs accessed late-bound. The stored Serie is
                            ' compared with the displayed Code (Value), and the selection is set
                            ' by the series ID (Key).
                            If item.Value = documentoCbTable.Serie Then
                                CmbSerial.SelectedValue = item.Key
                            End If
                        Next
                    End If
                End If
            End If
        End If
    End Function
    ''' <summary>
    ''' Shows every regime row except Codigo "M17" as "Codigo =&gt; Mencao_Doc". The "=&gt;" in that
    ''' text is what RIsencaoCodeFromRIsencaoComboBox looks for when parsing the combo's Text.
    ''' </summary>
    Private Sub RIsencaoComboBox_Format(ByVal sender As Object, ByVal e As System.Windows.Forms.ListControlConvertEventArgs) Handles RIsencaoComboBox.Format

        Dim row As DataRow = CType(e.ListItem, DataRowView).Row

        If Not row("Codigo").Equals("M17") Then
            e.Value = row("Codigo") & " => " & row("Mencao_Doc")
        End If
    End Sub 'Formatação da Combo do Regime de Isenção de IVA
    ''' <summary>
    ''' Tries column 8 of the selected tree node, then of its parent, then of its grandparent. Any
    ''' exception, such as a missing parent or text that does not convert to the Long id, moves to
    ''' the next level. A failure at the last level is silently ignored.
    ''' </summary>
    Private Sub AdvTree1_AfterNodeSelect(ByVal sender As Object, ByVal e As DevComponents.AdvTree.AdvTreeNodeEventArgs)
        Try
            ' The same cell text both fills DOCUMENTO_LN and is converted to the Documento_Ln id
            ' whose stored regime is selected in RIsencaoComboBox.
            Me.DOCUMENTO_LNTableAdapter.FillByCodSelec(Me.BrirobexDataSet.DOCUMENTO_LN, AdvTree1.SelectedNode.Cells.Item(8).Text.ToString)
            RIsencaoCodeDatabaseRead(AdvTree1.SelectedNode.Cells.Item(8).Text.ToString)
        Catch
            Try
                Me.DOCUMENTO_LNTableAdapter.FillByCodSelec(Me.BrirobexDataSet.DOCUMENTO_LN, AdvTree1.SelectedNode.Parent.Cells.Item(8).Text.ToString)
                RIsencaoCodeDatabaseRead(AdvTree1.SelectedNode.Parent.Cells.Item(8).Text.ToString)
            Catch
                Try
                    Me.DOCUMENTO_LNTableAdapter.FillByCodSelec(Me.BrirobexDataSet.DOCUMENTO_LN, AdvTree1.SelectedNode.Parent.Parent.Cells.Item(8).Text.ToString)
                    RIsencaoCodeDatabaseRead(AdvTree1.SelectedNode.Parent.Parent.Cells.Item(8).Text.ToString)
                Catch
                End Try
            End Try
        End Try
    End Sub 'Preenche a datagridview de acordo com o produto selecionado e carrega o codigo do regime de iva
    ''' <summary>
    ''' Selects the regime stored for the client or supplier named in Cod_ClienteTextBox.
    ''' lblTipoDoc.Text decides which table is read. It returns False on an unknown document type, a
    ''' failed or empty read, or when no combo row matches.
    ''' </summary>
    Private Function SetDefaultRIsencaoComboBoxSelectedValue() As Boolean
        Dim SqlCmdText As String = String.Empty
        If Model.DocumentoCbTable.TipoDocumentosCliente.Contains(lblTipoDoc.Text) = True Then
            ' ISNULL makes the result never NULL for an existing row. A missing code gives text
            ' starting with " => ", and a missing mention ends in a single space, so such rows
            ' match no combo item.
            SqlCmdText = "SELECT TOP 1 ISNULL(RIsencaoCode, '') + ' => ' + ISNULL(RIsencao, ' ')" & _
                         " FROM Clientes" & _
                         " WHERE Codigo_Manual = @Codigo_Manual"
        ElseIf Model.DocumentoCbTable.TipoDocumentosFornecedor.Contains(lblTipoDoc.Text) = True Then

            SqlCmdText = "SELECT TOP 1 ISNULL(RIsencaoCode, '') + ' => ' + ISNULL(RIsencao, ' ')" & _
                        " FROM Fornecedores" & _
                        " WHERE Codigo_Manual = @Codigo_Manual"
        Else
            MessageBox.Show("Erro ao obter Tipo de Documento para verificação de Regime de Isenção de IVA!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        End If

        Dim SqlCmdParams As New Dictionary(Of SqlParameter, Object)
        SqlCmdParams.Add(New SqlParameter("@Codigo_Manual", SqlDbType.VarChar, 10), Cod_ClienteTextBox.Text)

        Dim success As Boolean = False
        Dim result As Object = _modelContext.ExecuteScalar(SqlCmdText, SqlCmdParams, success)

        ' A failed query or a Nothing result shows a warning. Both conditions are evaluated
        ' because Or does not short-circuit.
        If success = False Or IsNothing(result) = True Then
            MessageBox.Show("Erro ao ler código de Regime de Isenção!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        Else
            Dim selectedValueSuccess As Boolean = False
            ' The first row whose "Codigo => Mencao_Doc" text equals the result exactly is
            ' selected. If none matches, the previous selection stays and False is returned.
            For Each item As Object In RIsencaoComboBox.Items
                Dim row As DataRowView = CType(item, DataRowView)
                If result.ToString.Equals(row("Codigo") & " => " & row("Mencao_Doc")) Then
                    RIsencaoComboBox.SelectedItem = item
                    selectedValueSuccess = True
                    Exit For
                End If
            Next
            Return selectedValueSuccess
        End If
    End Function


    'Função que devolve o Codigo do regime de IVA proveniente da combo RIsencaoComboBox. 
    'Prevendo confusões nas contagens de caracteres e quebras de linha.
    'Preve-se algum grau de deteção de erros, caso alguém tente "adivinhar" o valor da Base de Dados.
    Public Function RIsencaoCodeFromRIsencaoComboBox() As String
        ' Returns the regime code to save, or Nothing. A code is first taken from the selection,
        ' then confirmed against Isencoes_Iva, and only a confirmed, non-blank code is returned.
        Dim _RIsencaoCode As String = Nothing
        Dim _RIsencaoCodeGravavel As String = Nothing

        ' A SelectedValue of " " maps straight to "M17". Otherwise the Text must contain "=>" at
        ' index 2 or later and split on "=" into exactly two parts. For example, "AB1 => text"
        ' gives ["AB1 ", "> text"], so the code is "AB1". A mention containing "=" gives three or
        ' more parts, and a code part longer than four characters also yields no code.
        If Not IsNothing(RIsencaoComboBox.SelectedValue) Then
            'Segue-se a detecção baseada no formato!
            If RIsencaoComboBox.SelectedValue.ToString = " " Then
                'Trata-se do valor vazio, nunca se assumindo o código default!
                _RIsencaoCode = "M17"
            ElseIf RIsencaoComboBox.Text.IndexOf("=>") > 1 Then
                'Neste caso, close enough, para trabalhar com os métodos bonitos! :)
                Dim rIsencaoComboBoxTextSplit() As String = RIsencaoComboBox.Text.Split("=")
                'Com o separador usado está bem assente que pode apenas haver 2 elementos
                If rIsencaoComboBoxTextSplit.Length = 2 Then
                    'Aqui já temos a certeza que não é o default
                    If rIsencaoComboBoxTextSplit(0).Trim.Length <= 4 Then
                        'Apenas pra referir que o código deverá ter 4 caracteres no máximo.
                        _RIsencaoCode = rIsencaoComboBoxTextSplit(0).Trim
                    End If
                End If
            End If
        End If

        'Existindo algum código de isenção, verifica-se se o mesmo corresponde (de facto) 
        'à escolha do utilizador. Note-se que esta verificação parece "absurda", de facto. Uma vez que
        'o código de isenção não é atribuido até à gravação...No entanto, faz sentido, uma vez que se não houvesse
        'necesidade de gravar o cod. de isenção, este método poderia ser invocado mesmo depois de estar tudo gravado!
        'Neste caso, já faria sentido esta verificação.... :-)
        If Not IsNothing(_RIsencaoCode) Then
            ' A blank parsed code skips the lookup, so the method returns Nothing.
            If _RIsencaoCode.Trim.Length > 0 Then

                ' Reads the mention registered for the parsed code, so the pair can be compared
                ' with what the combo holds.
                Dim SqlCmdText_ As String = "SELECT TOP 1 Mencao_Doc" & _
                                            " FROM Isencoes_Iva" & _
                                            " WHERE Codigo = @Codigo"

                Dim SqlCmdParams_ As New Dictionary(Of SqlParameter, Object)

                ' The parameter is declared VarChar(4), matching the four-character limit applied
                ' during parsing.
                SqlCmdParams_.Add(New SqlParameter("@Codigo", SqlDbType.VarChar, 4), _RIsencaoCode)

                Dim success_ As Boolean = False

                Dim result_ As Object = _modelContext.ExecuteScalar(SqlCmdText_, SqlCmdParams_, success_)

                ' A failed query, a missing row or a mismatch all leave _RIsencaoCodeGravavel as
                ' Nothing, so the method returns Nothing.
                If success_ Then
                    If Not IsNothing(result_) Then
                        ' The code is accepted only if the combo's SelectedValue, trimmed, equals
                        ' the database mention, trimmed. The comparison is case-sensitive.
                        If RIsencaoComboBox.SelectedValue.ToString.Trim.Equals(result_.ToString.Trim) Then
                            _RIsencaoCodeGravavel = _RIsencaoCode
                        End If
                    End If
                End If
            End If
        End If

        'Verifica se o resultado deve ser interpretado como o código default!
        'Note-se que, por uma questão de simplificação teórica, esse código é no final
        'apenas retornado como Nothing!
        If IsNothing(_RIsencaoCodeGravavel) Then
            Return Nothing
        Else
            If _RIsencaoCodeGravavel.Trim.Length = 0 Then
                Return Nothing
            Else
                ' Trimmed again so surrounding spaces are never returned.
                Return _RIsencaoCodeGravavel.Trim
            End If
        End If
    End Function
    'Método que implementa a gravação na base de dados de um dado código de Regime de Isenção
    'Se o código a gravar for "Nothing" ou Zero será colocado NULL na Base de Dados!
    Public Function RIsencaoCodeDatabaseUpdate(ByVal documentoLnID As Long, ByVal rIsencaoCode As String) As Boolean
        ' Writes the code to the one Documento_Ln row with the given Codigo_Auto.
        Dim SqlCmdText_ As String = "UPDATE Documento_Ln" & _
                                   " SET RIsencaoCode = @rIsencaoCode" & _
                                   " WHERE Codigo_Auto = @Codigo_Auto"

        Dim SqlCmdParams_ As New Dictionary(Of SqlParameter, Object)

        SqlCmdParams_.Add(New SqlParameter("@rIsencaoCode", SqlDbType.VarChar, 4), rIsencaoCode)
        SqlCmdParams_.Add(New SqlParameter("@Codigo_Auto", SqlDbType.BigInt, 10), documentoLnID)

        Dim success_ As Boolean = False

        Dim result_ As Long = _modelContext.ExecuteNonQuery(SqlCmdText_, SqlCmdParams_, success_)

        ' True only when the command succeeded and exactly one row changed. An id that matches no
        ' row gives 0 and returns False.
        If success_ = True And result_ = 1 Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Selects in RIsencaoComboBox the regime stored on one Documento_Ln row, using the same
    ''' "Codigo =&gt; Mencao_Doc" text and exact-match scan as
    ''' SetDefaultRIsencaoComboBoxSelectedValue. It warns and returns False when the read fails or
    ''' yields Nothing, and returns False when no combo row matches.
    ''' </summary>
    Public Function RIsencaoCodeDatabaseRead(ByVal documentoLnID As Long) As Boolean

        Dim SqlCmdText_ As String = "SELECT TOP 1 ISNULL(RIsencaoCode, '') + ' => ' + ISNULL(RIsencao, ' ')" & _
                                    " FROM Documento_Ln" & _
                                    " WHERE Codigo_Auto = @Codigo_Auto"

        Dim SqlCmdParams_ As New Dictionary(Of SqlParameter, Object)

        SqlCmdParams_.Add(New SqlParameter("@Codigo_Auto", SqlDbType.BigInt), documentoLnID)

        Dim success_ As Boolean = False

        Dim result_ As Object = _modelContext.ExecuteScalar(SqlCmdText_, SqlCmdParams_, success_)

        If success_ = False Or IsNothing(result_) = True Then
            MessageBox.Show("Erro ao ler código de Regime de Isenção!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        Else
            Dim selectedValueSuccess As Boolean = False
            For Each item As Object In RIsencaoComboBox.Items
                Dim row As DataRowView = CType(item, DataRowView)
                If result_.ToString.Equals(row("Codigo") & " => " & row("Mencao_Doc")) Then
                    RIsencaoComboBox.SelectedItem = item
                    selectedValueSuccess = True
                    Exit For
                End If
            Next
            Return selectedValueSuccess
        End If

    End Function
    ''' <summary>
    ''' Binds CmbAddressTo_Country to every country, ordered by Nome, with each entry keyed by ISO
    ''' and shown by Nome. It returns False without binding if the list is Nothing or empty.
    ''' </summary>
    Private Function LoadCmbCmbAddressToCountries() As Boolean
        CmbAddressTo_Country.DataSource = Nothing

        Dim entityContext As New Model.EntityContext(Of Model.PaisesTable)(_modelContext, _
            New Model.PaisesTable(_modelContext, Nothing, Nothing))

        ' An empty criteria dictionary applies no filter.
        Dim criteria As New Dictionary(Of String, Object)

        Dim orderBy As New Dictionary(Of String, String)
        orderBy.Add("Nome", "ASC")
        Dim result As Dictionary(Of String, Model.PaisesTable) = entityContext.List(criteria, orderBy)
        If IsNothing(result) Then
            Return False
        ElseIf result.Count = 0 Then
            Return False
        End If

        Dim dicCmb As New Dictionary(Of String, Model.PaisesTable)
        For Each objectBaseTable As Model.PaisesTable In result.Values
            ' Countries without an ISO are left out because ISO is the key stored as
            ' AddressTo_Country. A repeated ISO would make Dictionary.Add throw.
            If Not String.IsNullOrWhiteSpace(objectBaseTable.ISO) Then

                dicCmb.Add(objectBaseTable.ISO, objectBaseTable)
            End If
        Next
        With CmbAddressTo_Country
            .DataSource = Model.EntityContext(Of Model.PaisesTable).KeyValueDataSource(dicCmb, "ISO", "Nome", True)
            .DisplayMember = "Value"
            .ValueMember = "Key"
        End With

        Return True
    End Function
    ''' <summary>
    ''' Fills the ship-to controls from the current document after clearing them. Every False return
    ''' therefore leaves them empty: no context, no current row, a DBNull Codigo, or a failed
    ''' refresh (with a warning). Only non-blank stored values are copied. True is returned once the
    ''' document is read.
    ''' </summary>
    Private Function SelectCmbAddressTo() As Boolean

        'Primeiro, nullificação!
        TxtAddressTo_Name.Text = String.Empty
        TxtAddressTo_Detail.Text = String.Empty
        TxtAddressTo_City.Text = String.Empty
        TxtAddressTo_PostalCode.Text = String.Empty
        CmbAddressTo_Country.SelectedValue = String.Empty

        If IsNothing(_modelContext) Then
            Return False
        ElseIf IsNothing(DOCUMENTO_CBBindingSource.Current) Then
            Return False
        ElseIf IsDBNull(DOCUMENTO_CBBindingSource.Current("Codigo")) Then
            Return False
        Else
            ' The document is re-read by Codigo_Auto, so the fields show stored values rather than
            ' the binding source's copy.
            Dim codigoAuto As Long = _
                DOCUMENTO_CBBindingSource.Current("Codigo_Auto").ToString
            Dim documentoCbTable As New Model.DocumentoCbTable(_modelContext, codigoAuto, Nothing)
            If Not documentoCbTable.Refresh() Then
                MessageBox.Show("Erro ao ler documento!", Application.ProductName, _
                                MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End If

            If Not String.IsNullOrWhiteSpace(documentoCbTable.AddressTo_Name) Then

                TxtAddressTo_Name.Text = documentoCbTable.AddressTo_Name

            End If

            If Not String.IsNullOrWhiteSpace(documentoCbTable.AddressTo_Detail) Then

                TxtAddressTo_Detail.Text = documentoCbTable.AddressTo_Detail

            End If

            If Not String.IsNullOrWhiteSpace(documentoCbTable.AddressTo_City) Then

                TxtAddressTo_City.Text = documentoCbTable.AddressTo_City
            End If

            If Not String.IsNullOrWhiteSpace(documentoCbTable.AddressTo_PostalCode) Then

                TxtAddressTo_PostalCode.Text = documentoCbTable.AddressTo_PostalCode

            End If

            If Not String.IsNullOrWhiteSpace(documentoCbTable.AddressTo_Country) Then
                'Since the information comes from the database!
                CmbAddressTo_Country.SelectedValue = documentoCbTable.AddressTo_Country
            End If

            Return True

        End If

    End Function
    ''' <summary>
    ''' Writes the ship-to controls back to the current document, under the same guards and refresh
    ''' as SelectCmbAddressTo. Only the five address column names are passed to Save. On a failed
    ''' save it shows a warning and returns False.
    ''' </summary>
    Private Function SaveAddressTo() As Boolean

        If IsNothing(_modelContext) Then
            Return False
        ElseIf IsNothing(DOCUMENTO_CBBindingSource.Current) Then
            Return False
        ElseIf IsDBNull(DOCUMENTO_CBBindingSource.Current("Codigo")) Then
            Return False
        Else
            Dim codigoAuto As Long = _
                DOCUMENTO_CBBindingSource.Current("Codigo_Auto").ToString
            Dim documentoCbTable As New Model.DocumentoCbTable(_modelContext, codigoAuto, Nothing)
            If Not documentoCbTable.Refresh() Then
                MessageBox.Show("Erro ao ler documento!", Application.ProductName, _
                                MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End If

            ' All five fields are reset before copying, so a control the user emptied clears the
            ' stored value instead of keeping the old one.
            documentoCbTable.AddressTo_Name = Nothing
            documentoCbTable.AddressTo_Detail = Nothing
            documentoCbTable.AddressTo_PostalCode = Nothing
            documentoCbTable.AddressTo_City = Nothing
            documentoCbTable.AddressTo_Country = Nothing


            ' Values are trimmed, and whitespace-only input leaves the field as Nothing.
            If TxtAddressTo_Name.Text.Trim.Length > 0 Then
                documentoCbTable.AddressTo_Name = TxtAddressTo_Name.Text.Trim
            End If

            If TxtAddressTo_Detail.Text.Trim.Length > 0 Then
                documentoCbTable.AddressTo_Detail = TxtAddressTo_Detail.Text.Trim
            End If

            If TxtAddressTo_PostalCode.Text.Trim.Length > 0 Then
                documentoCbTable.AddressTo_PostalCode = TxtAddressTo_PostalCode.Text.Trim
            End If

            If TxtAddressTo_City.Text.Trim.Length > 0 Then
                documentoCbTable.AddressTo_City = TxtAddressTo_City.Text.Trim

            End If

            ' The combo's key, an ISO code, is what gets stored. With no selection, the country
            ' stays Nothing.
            If Not String.IsNullOrWhiteSpace(CmbAddressTo_Country.SelectedValue) Then
                'Since the information comes from the database!

                documentoCbTable.AddressTo_Country = CmbAddressTo_Country.SelectedValue

            End If

            'Perform DB save
            If documentoCbTable.Save("AddressTo_Name", _
                                     "AddressTo_Detail", _
                                     "AddressTo_PostalCode", _
                                     "AddressTo_City", _
                                     "AddressTo_Country") = False Then
                MessageBox.Show("Erro ao Gravar Dados de Envio!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False

            Else
                Return True

            End If

        End If

    End Function

End Class
