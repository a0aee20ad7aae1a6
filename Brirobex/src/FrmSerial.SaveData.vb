Imports Brirobex.Model
Imports TorviDex
Imports MessageBox = BrirobexComponents.MessageBox

Partial Public Class FrmSerial
    Inherits System.Windows.Forms.Form

#Region "PrivateMethods"

    ''' <summary>
    ''' Validates the form, then saves the series and the document type lines of both grids in one
    ''' transaction. It returns True only after a successful commit. Every failure path rolls back,
    ''' writes a log line, shows a message, re-enables TmrCounters and returns False. A new exit
    ''' point must do the same.
    ''' </summary>
    Private Function _SaveData() As Boolean
        ' TmrCounters stays off for the whole save. Each Return below sets it back to True first,
        ' including the success path.
        TmrCounters.Enabled = False

        'inicio da transação
        If _modelContext.BeginTransaction = False Then
            Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & _
                                            " : " & _
                                            Now.ToShortDateString & _
                                            " - " & _
                                            Now.ToLongTimeString & _
                                            " @ " & _
                                            Me.Text & _
                                            " - ERRO - Erro ao iniciar transação!")
            MessageBox.Show("Erro ao iniciar transação!", _
                            Application.ProductName, _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Exclamation)
            ' TmrCounters was switched off at the top of this method, so it has to be switched
            ' back on before this early return. Otherwise it would stay off after a save that
            ' never started.
            TmrCounters.Enabled = True
            ' No rollback is called on this path, because BeginTransaction reported that no
            ' transaction was opened. Every later failure path does roll back before returning.
            Return False
        End If

        ' Only when _id > 0 are the series and its lines reloaded from the database inside the
        ' transaction. Otherwise _serial and _serialDocTypeList keep what the form already holds.
        If _id > 0 Then
            'carregamento da série
            _serial = New SerialTable(_modelContext, _id, Nothing)
            ' The SerialTable the form held before is replaced just above, before this read. So
            ' anything kept only in that earlier copy is gone by the time the control values are
            ' copied into _serial below.
            If _serial.Refresh = False Then
                ' Rollback comes before the log line and the modal message, so the transaction is
                ' already closed while the user reads the warning. Every later failure path keeps
                ' this same order.
                _modelContext.RollbackTransaction()
                Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & _
                                                " : " & _
                                                Now.ToShortDateString & _
                                                " - " & _
                                                Now.ToLongTimeString & _
                                                " @ " & _
                                                Me.Text & _
                                                " - ERRO - Erro ao ler série de documentos!")
                MessageBox.Show("Erro ao ler série de documentos!", _
                                Application.ProductName, _
                                MessageBoxButtons.OK, _
                                MessageBoxIcon.Exclamation)
                TmrCounters.Enabled = True
                ' On this return, _serial is left pointing at the new SerialTable whose Refresh
                ' failed, not at the object the form had before the save began.
                Return False
            End If

            'carregamento dos tipos de documento de série
            _serialDocTypeList = _serial.GetLines
            ' IsNothing catches only a Nothing result. An empty collection passes this check, and
            ' then ContainsKey is False for every grid row, so each row with a lookup ID other
            ' than -1 is inserted as a new line below.
            If IsNothing(_serialDocTypeList) = True Then
                _modelContext.RollbackTransaction()
                Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & _
                                                " : " & _
                                                Now.ToShortDateString & _
                                                " - " & _
                                                Now.ToLongTimeString & _
                                                " @ " & _
                                                Me.Text & _
                                                " - ERRO - Erro ao ler tipos de documento de série!")
                MessageBox.Show("Erro ao ler tipos de documento de série!", _
                                Application.ProductName, _
                                MessageBoxButtons.OK, _
                                MessageBoxIcon.Exclamation)
                TmrCounters.Enabled = True
                ' When this path returns, _serial already holds the refreshed series, but
                ' _serialDocTypeList is Nothing, because the failed GetLines result was stored in
                ' it before the check.
                Return False
            End If
        End If

        'obter a data de servidor
        Dim _date As DateTime?
        ' CreatedAt and UpdatedAt come from this server date, not from the local clock. Local Now
        ' is used only in the log text.
        _date = _serial.GetDate
        ' _date is a nullable DateTime. Nothing here means the server date could not be read, so
        ' the save stops before any row has been written.
        If IsNothing(_date) = True Then
            _modelContext.RollbackTransaction()
            Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & _
                                            " : " & _
                                            Now.ToShortDateString & _
                                            " - " & _
                                            Now.ToLongTimeString & _
                                            " @ " & _
                                            Me.Text & _
                                            " - ERRO - Erro ao obter data do servidor!")
            MessageBox.Show("Erro ao obter data do servidor!", _
                            Application.ProductName, _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Exclamation)
            TmrCounters.Enabled = True
            Return False
        End If

        'obter o utilizador que esta a guardar o registo
        Dim _user As String
        ' The value later stored in CreatedBy or UpdatedBy is this raw label text. Only the blank
        ' check below trims it, so any leading or trailing spaces in the label are kept in the
        ' saved value.
        _user = Principal.lblUser.Text
        ' A blank logged-in user name rejects the save. The name is written to CreatedBy or
        ' UpdatedBy.
        If _user.Trim.Length = 0 Then
            ' A label holding only spaces, such as "   ", trims to length 0 and ends the save
            ' here, before any validation of the form fields.
            _modelContext.RollbackTransaction()
            Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & _
                                            " : " & _
                                            Now.ToShortDateString & _
                                            " - " & _
                                            Now.ToLongTimeString & _
                                            " @ " & _
                                            Me.Text & _
                                            " - ERRO - Erro ao obter utilizador!")
            MessageBox.Show("Erro ao obter utilizador!", _
                            Application.ProductName, _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Exclamation)
            TmrCounters.Enabled = True
            Return False
        End If

        'validações
        If IsNothing(_serial) = True Then
            _modelContext.RollbackTransaction()
            Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & _
                                            " : " & _
                                            Now.ToShortDateString & _
                                            " - " & _
                                            Now.ToLongTimeString & _
                                            " @ " & _
                                            Me.Text & _
                                            " - ERRO - Erro ao obter dados de processo!")
            MessageBox.Show("Erro ao obter dados de processo!", _
                            Application.ProductName, _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Exclamation)
            TmrCounters.Enabled = True
            Return False
        End If
        ' The code is trimmed before both checks, so "  S1  " counts as two characters. Codes
        ' longer than 8 characters after trimming are rejected.
        If String.IsNullOrWhiteSpace(TxtSerialCode.Text.Trim) Then
            ' With "   " typed in the code box, Trim gives an empty string, so the save stops here
            ' and the rollback discards only the transaction that was just opened.
            _modelContext.RollbackTransaction()
            Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & _
                                            " : " & _
                                            Now.ToShortDateString & _
                                            " - " & _
                                            Now.ToLongTimeString & _
                                            " @ " & _
                                            Me.Text & _
                                            " - ERRO - Erro ao obter código!")
            MessageBox.Show("Erro ao obter código!", _
                            Application.ProductName, _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Exclamation)
            TmrCounters.Enabled = True
            Return False
        ElseIf TxtSerialCode.Text.Trim.Length > 8 Then
            ' A 9-character code such as "ABCDEFGHI" ends here. It shows the same message as an
            ' empty code, so neither the user nor the log can tell which of the two code rules
            ' failed.
            _modelContext.RollbackTransaction()
            Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & _
                                            " : " & _
                                            Now.ToShortDateString & _
                                            " - " & _
                                            Now.ToLongTimeString & _
                                            " @ " & _
                                            Me.Text & _
                                            " - ERRO - Erro ao obter código!")
            MessageBox.Show("Erro ao obter código!", _
                            Application.ProductName, _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Exclamation)
            TmrCounters.Enabled = True
            Return False
        End If
        ' The description follows the same pattern as the code: it is trimmed first, then checked
        ' for blank, then for length, here with a limit of 255 instead of 8.
        If String.IsNullOrWhiteSpace(TxtSerialDescription.Text.Trim) Then
            _modelContext.RollbackTransaction()
            Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & _
                                            " : " & _
                                            Now.ToShortDateString & _
                                            " - " & _
                                            Now.ToLongTimeString & _
                                            " @ " & _
                                            Me.Text & _
                                            " - ERRO - Erro ao obter Descrição!")
            MessageBox.Show("Erro ao obter Descrição!", _
                            Application.ProductName, _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Exclamation)
            TmrCounters.Enabled = True
            Return False
        ElseIf TxtSerialDescription.Text.Trim.Length > 255 Then
            ' After trimming, a description of 255 characters passes and one of 256 fails. Leading
            ' and trailing spaces never count toward the limit, because they are removed before
            ' the length is read.
            _modelContext.RollbackTransaction()
            Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & _
                                            " : " & _
                                            Now.ToShortDateString & _
                                            " - " & _
                                            Now.ToLongTimeString & _
                                            " @ " & _
                                            Me.Text & _
                                            " - ERRO - Erro ao obter Descrição!")
            MessageBox.Show("Erro ao obter Descrição!", _
                            Application.ProductName, _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Exclamation)
            TmrCounters.Enabled = True
            Return False
        End If
        If IsNothing(CmbTypes.SelectedIndex) = True Then
            _modelContext.RollbackTransaction()
            Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & _
                                            " : " & _
                                            Now.ToShortDateString & _
                                            " - " & _
                                            Now.ToLongTimeString & _
                                            " @ " & _
                                            Me.Text & _
                                            " - ERRO - Erro ao obter Tipo!")
            MessageBox.Show("Erro ao obter Tipo!", _
                            Application.ProductName, _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Exclamation)
            TmrCounters.Enabled = True
            Return False
        ElseIf CmbTypes.SelectedIndex <= 0 Then
            ' Both -1 (nothing selected) and 0 (the first item in the list) are refused here. Only
            ' an index of 1 or more reaches the Type field set further down.
            _modelContext.RollbackTransaction()
            Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & _
                                            " : " & _
                                            Now.ToShortDateString & _
                                            " - " & _
                                            Now.ToLongTimeString & _
                                            " @ " & _
                                            Me.Text & _
                                            " - ERRO - Erro ao obter Tipo!")
            MessageBox.Show("Erro ao obter Tipo!", _
                            Application.ProductName, _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Exclamation)
            TmrCounters.Enabled = True
            Return False
        End If
        If IsNothing(CmbPeriods.SelectedIndex) = True Then
            _modelContext.RollbackTransaction()
            Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & _
                                            " : " & _
                                            Now.ToShortDateString & _
                                            " - " & _
                                            Now.ToLongTimeString & _
                                            " @ " & _
                                            Me.Text & _
                                            " - ERRO - Erro ao obter Periodo!")
            MessageBox.Show("Erro ao obter Periodo!", _
                            Application.ProductName, _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Exclamation)
            TmrCounters.Enabled = True
            Return False
        ElseIf CmbPeriods.SelectedIndex <= 0 Then
            ' The period combo follows the same range rule as the type combo: an index of 0 or -1
            ' ends the save, and 1 or more passes on to the Period field.
            _modelContext.RollbackTransaction()
            Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & _
                                            " : " & _
                                            Now.ToShortDateString & _
                                            " - " & _
                                            Now.ToLongTimeString & _
                                            " @ " & _
                                            Me.Text & _
                                            " - ERRO - Erro ao obter Periodo!")
            MessageBox.Show("Erro ao obter Periodo!", _
                            Application.ProductName, _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Exclamation)
            TmrCounters.Enabled = True
            Return False
        End If
        If IsNothing(DtpSerialBeginDate.Value) = True Then
            _modelContext.RollbackTransaction()
            Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & _
                                            " : " & _
                                            Now.ToShortDateString & _
                                            " - " & _
                                            Now.ToLongTimeString & _
                                            " @ " & _
                                            Me.Text & _
                                            " - ERRO - Erro ao obter Data Inicial!")
            MessageBox.Show("Erro ao obter Data Inicial!", _
                            Application.ProductName, _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Exclamation)
            TmrCounters.Enabled = True
            Return False
        End If
        If IsNothing(DtpSerialEndDate.Value) = True Then
            _modelContext.RollbackTransaction()
            Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & _
                                            " : " & _
                                            Now.ToShortDateString & _
                                            " - " & _
                                            Now.ToLongTimeString & _
                                            " @ " & _
                                            Me.Text & _
                                            " - ERRO - Erro ao obter Data Final!")
            MessageBox.Show("Erro ao obter Data Final!", _
                            Application.ProductName, _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Exclamation)
            TmrCounters.Enabled = True
            Return False
        End If
        If IsNothing(ChkSerialIsImport.Checked) = True Then
            _modelContext.RollbackTransaction()
            Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & _
                                            " : " & _
                                            Now.ToShortDateString & _
                                            " - " & _
                                            Now.ToLongTimeString & _
                                            " @ " & _
                                            Me.Text & _
                                            " - ERRO - Erro ao obter Informação de Importação!")
            MessageBox.Show("Erro ao obter Informação de Importação!", _
                            Application.ProductName, _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Exclamation)
            TmrCounters.Enabled = True
            Return False
        End If
        If IsNothing(ChkSerialIsBoxVAT.Checked) = True Then
            _modelContext.RollbackTransaction()
            Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & _
                                            " : " & _
                                            Now.ToShortDateString & _
                                            " - " & _
                                            Now.ToLongTimeString & _
                                            " @ " & _
                                            Me.Text & _
                                            " - ERRO - Erro ao obter Informação de Regime de Caixa!")
            MessageBox.Show("Erro ao obter Informação de Regime de Caixa!", _
                            Application.ProductName, _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Exclamation)
            TmrCounters.Enabled = True
            Return False
        End If
        If IsNothing(ChkSerialIsActive.Checked) = True Then
            _modelContext.RollbackTransaction()
            Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & _
                                            " : " & _
                                            Now.ToShortDateString & _
                                            " - " & _
                                            Now.ToLongTimeString & _
                                            " @ " & _
                                            Me.Text & _
                                            " - ERRO - Erro ao obter Informação de Estado!")
            MessageBox.Show("Erro ao obter Informação de Estado!", _
                            Application.ProductName, _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Exclamation)
            TmrCounters.Enabled = True
            Return False
        End If
        If IsNothing(_date) = True Then
            _modelContext.RollbackTransaction()
            Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & _
                                            " : " & _
                                            Now.ToShortDateString & _
                                            " - " & _
                                            Now.ToLongTimeString & _
                                            " @ " & _
                                            Me.Text & _
                                            " - ERRO - Erro ao obter Data de Servidor!")
            MessageBox.Show("Erro ao obter Data de Servidor!", _
                            Application.ProductName, _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Exclamation)
            TmrCounters.Enabled = True
            Return False
        End If
        If String.IsNullOrWhiteSpace(_user) Then
            _modelContext.RollbackTransaction()
            Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & _
                                            " : " & _
                                            Now.ToShortDateString & _
                                            " - " & _
                                            Now.ToLongTimeString & _
                                            " @ " & _
                                            Me.Text & _
                                            " - ERRO - Erro ao obter Urtilizador!")
            MessageBox.Show("Erro ao obter obter Urtilizador!", _
                            Application.ProductName, _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Exclamation)
            TmrCounters.Enabled = True
            Return False
        End If

        'passagem dos dados do formulário para a classe
        With _serial
            ' The trimmed texts are what get stored, matching the lengths checked above.
            .Code = TxtSerialCode.Text.Trim
            ' The stored description is the trimmed text, so it is never longer than the 255
            ' characters allowed by the check above.
            .Description = TxtSerialDescription.Text.Trim
            ' Type and Period store the combo's SelectedIndex itself, not an item value.
            ' Reordering or inserting combo items changes what gets saved for new series.
            .Type = CmbTypes.SelectedIndex
            .Period = CmbPeriods.SelectedIndex
            ' DateTimePicker.Value carries a time of day as well as the date. It is copied without
            ' truncation into both BeginDate and EndDate, so the time shown in each picker is
            ' saved with it.
            .BeginDate = DtpSerialBeginDate.Value
            .EndDate = DtpSerialEndDate.Value
            ' _ApplyFormMode never enables ChkSerialIsImport or ChkSerialIsBoxVAT, so the user
            ' cannot change these flags in any state it sets. The values copied here are whatever
            ' the boxes held when the form was filled.
            .IsImport = ChkSerialIsImport.Checked
            .IsBoxVAT = ChkSerialIsBoxVAT.Checked
            ' The default flag is stored as True or Nothing (NULL), never False. The UPDATE above
            ' relies on this encoding when it resets the other series.
            If ChkSerialIsDefault.Checked = False Then
                .IsDefault = Nothing
            Else
                .IsDefault = True
            End If
            ' IsActive is stored as the plain checkbox value, so unlike IsDefault it can be False.
            .IsActive = ChkSerialIsActive.Checked
            ' Saving always clears the deleted mark on the series.
            .IsDeleted = False
            ' ID = 0 marks a series not yet stored. It gets the creation stamp and empty update
            ' fields. An existing series keeps the CreatedAt and CreatedBy loaded by Refresh and
            ' only gets the update stamp.
            If _serial.ID = 0 Then
                ' For a new series, the creation stamp is the server date read above and the
                ' logged-in user. The lines inserted further down copy these same two values from
                ' _serial, so a new series and its new lines share one creation stamp.
                .CreatedAt = _date
                .CreatedBy = _user
                .UpdatedAt = Nothing
                .UpdatedBy = Nothing
            Else
                ' An existing series gets a fresh UpdatedAt and UpdatedBy on every save, even when
                ' the only change was the active or default box.
                .UpdatedAt = _date
                .UpdatedBy = _user
            End If
        End With

        'atribuição de omissão a série
        If _serial.IsDefault = True Then
            ' _updateIsDefault starts False. Unless ExecuteNonQuery reports success through its
            ' third argument, the check below treats the reset as failed and abandons the save.
            Dim _updateIsDefault As Boolean
            _updateIsDefault = False
            ' This clears IsDefault on every row of serial, including the one being saved. The
            ' Save below then writes True back for this series only, so at most one series ends up
            ' as default. Example: series A is default and B is saved with the box checked; A
            ' becomes NULL and B becomes True. It must run before the series Save, or it would
            ' wipe the new flag. Because it runs inside the transaction, a later rollback restores
            ' the old default. The third argument receives the success flag.
            _modelContext.ExecuteNonQuery("UPDATE serial SET IsDefault = NULL", Nothing, _updateIsDefault)
            If _updateIsDefault = False Then
                ' At this point neither the series nor any line has been written in this save.
                ' Rolling back here therefore undoes only the reset of the default flag on the
                ' other series.
                _modelContext.RollbackTransaction()
                ' LastException is logged before the log line, so the database error is kept
                ' alongside the user-facing message.
                _modelContext.LogException(_modelContext.LastException)
                Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & _
                                                " : " & _
                                                Now.ToShortDateString & _
                                                " - " & _
                                                Now.ToLongTimeString & _
                                                " @ " & _
                                                Me.Text & _
                                                " - ERRO - Erro ao atribuir omissão a Série!")
                MessageBox.Show("Erro ao atribuir omissão a Série!", _
                                Application.ProductName, _
                                MessageBoxButtons.OK, _
                                MessageBoxIcon.Exclamation)
                TmrCounters.Enabled = True
                ' As on every failed path, the control values just copied into _serial, including
                ' the new IsDefault, stay in that object after the return.
                Return False
            End If
        End If

        'gravação da série
        If String.IsNullOrWhiteSpace(_serial.ATCode) = True Then
            ' A series without an ATCode is saved with no column list, while the branch below
            ' names only four columns. _ApplyFormMode unlocks code, description and dates only for
            ' a new series or a saved series with a blank ATCode, so the two places follow the
            ' same split.
            If _serial.Save(Nothing) = False Then
                _modelContext.RollbackTransaction()
                ' LastException is the context's stored error from the failed Save. It is logged
                ' after the rollback, and the user message below never includes it.
                _modelContext.LogException(_modelContext.LastException)
                Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & _
                                                " : " & _
                                                Now.ToShortDateString & _
                                                " - " & _
                                                Now.ToLongTimeString & _
                                                " @ " & _
                                                Me.Text & _
                                                " - ERRO - Erro ao gravar Série!")
                ' The user sees only this fixed text. The database error reaches only the log,
                ' through LogException just above.
                MessageBox.Show("Erro ao gravar Série!", _
                                Application.ProductName, _
                                MessageBoxButtons.OK, _
                                MessageBoxIcon.Exclamation)
                TmrCounters.Enabled = True
                Return False
            End If
        Else
            ' These four names match what can still change for a series that has an ATCode:
            ' _ApplyFormMode enables only the active and default boxes in that state, and
            ' UpdatedAt and UpdatedBy carry the stamp set above.
            If _serial.Save({"IsDefault", "IsActive", "UpdatedAt", "UpdatedBy"}) = False Then
                _modelContext.RollbackTransaction()
                _modelContext.LogException(_modelContext.LastException)
                Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & _
                                                " : " & _
                                                Now.ToShortDateString & _
                                                " - " & _
                                                Now.ToLongTimeString & _
                                                " @ " & _
                                                Me.Text & _
                                                " - ERRO - Erro ao atualizar Série!")
                ' This text differs from the other branch ("atualizar" here, "gravar" there), so
                ' the log shows which kind of series save failed.
                MessageBox.Show("Erro ao atualizar Série!", _
                                Application.ProductName, _
                                MessageBoxButtons.OK, _
                                MessageBoxIcon.Exclamation)
                TmrCounters.Enabled = True
                Return False
            End If
        End If

        'gravação dos tipos de documento de série
        ' 1 tab
        For Each row As DataGridViewRow In DgvSerialDocType1.Rows
            ' A cell holding DBNull is not Nothing, so it would pass this check and reach the
            ' lookup. Only a cell with no value at all is skipped.
            If IsNothing(row.Cells("DgvSerialDocTypeDocTypeID1").Value) = False Then
                'obter ID do tipo de documento de série
                Dim _serialDocTypeID As Integer
                ' -1 is the lookup failure signal and aborts the whole save. Any other ID that is
                ' not among the loaded lines leads to an insert.
                _serialDocTypeID = _serial.GetLineIDFromDocTypeID(row.Cells("DgvSerialDocTypeDocTypeID1").Value)
                If _serialDocTypeID = -1 Then
                    ' This rollback also undoes the series row saved above, the default reset and
                    ' every line already written from earlier rows of this grid.
                    _modelContext.RollbackTransaction()
                    _modelContext.LogException(_modelContext.LastException)
                    Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & _
                                                    " : " & _
                                                    Now.ToShortDateString & _
                                                    " - " & _
                                                    Now.ToLongTimeString & _
                                                    " @ " & _
                                                    Me.Text & _
                                                    " - ERRO - Erro ao procurar ID de Tipo de Documento de Série!")
                    ' Only this fixed text reaches the user. The error behind the failed lookup is
                    ' in LastException, which was logged just before.
                    MessageBox.Show("Erro ao procurar ID de Tipo de Documento de Série!", _
                                    Application.ProductName, _
                                    MessageBoxButtons.OK, _
                                    MessageBoxIcon.Exclamation)
                    TmrCounters.Enabled = True
                    Return False
                End If

                Dim _hasATRepresentation As Boolean
                ' Because of its initializer, this variable is reset to Nothing, the enum's zero
                ' value, on every pass. It is read only when _hasATRepresentation is True.
                Dim _serialDocTypeAT As SeriesWSProxy.TipoDocEnum = Nothing
                ' A loop-body local whose Dim has no initializer keeps its value from the previous
                ' pass in VB. This explicit reset stops one row's mapping flag from carrying over
                ' to the next row.
                _hasATRepresentation = False
                ' The cell value is converted to Integer here. A non-numeric cell fails at this
                ' point rather than in the enum lookup.
                Dim _docTypeID As Integer = row.Cells("DgvSerialDocTypeDocTypeID1").Value
                ' The grid's numeric ID is parsed into TipoDocumento from its string form. A
                ' number with no named member still parses and then just misses the translator
                ' lookup. Types without a translation get ATDocTypeCode = Nothing instead of a tax
                ' authority code.
                If DocumentoCbTable.TorviDexDocTypeTranslator.Keys.Contains([Enum].Parse(GetType(DocumentoCbTable.TipoDocumento), CStr(_docTypeID))) = True Then
                    ' For a _docTypeID of 5, CStr gives "5", and Enum.Parse reads that as the
                    ' numeric value 5 rather than as a member name. The translator is then indexed
                    ' with the same parsed value that Contains has just found.
                    _serialDocTypeAT = DocumentoCbTable.TorviDexDocTypeTranslator([Enum].Parse(GetType(DocumentoCbTable.TipoDocumento), CStr(_docTypeID)))
                    _hasATRepresentation = True
                End If

                ' Lines already stored for this series are updated. Any other document type in the
                ' grid is inserted as a new line.
                If _serialDocTypeList.ContainsKey(_serialDocTypeID) = False Then
                    Dim _serialDocType As SerialDocTypeTable
                    ' No ID is passed here, so this object is the new line that the Save below
                    ' writes, rather than one that is read back from the database.
                    _serialDocType = New SerialDocTypeTable(_modelContext, Nothing, Nothing)
                    With _serialDocType
                        ' Init runs before any field is set, so every value assigned in this With
                        ' block overrides whatever Init leaves in the same field.
                        .Init()
                        ' The line code joins the document type code and the series code with "@".
                        ' For example, type "ABC" in series "S1" gives "ABC@S1". A series code
                        ' change therefore does not rename lines that already exist.
                        .Code = row.Cells("DgcSerialDocTypeDocTypeCode1").Value & "@" & _serial.Code
                        ' The line's ATCode is an empty string, not Nothing.
                        ' String.IsNullOrWhiteSpace, the test used for the series' ATCode, reads
                        ' either one as blank.
                        .ATCode = String.Empty
                        ' EntityId is read after the series Save above, so a newly inserted series
                        ' already has the ID its lines must reference. The series Save must stay
                        ' ahead of both grid loops.
                        .SerialID = _serial.EntityId
                        ' _serial.Code was set from the trimmed text box above, so SerialCode
                        ' matches the part after "@" in the line Code.
                        .SerialCode = _serial.Code
                        ' DocTypeID takes the raw cell object, and VB converts it on assignment.
                        ' The same cell was already converted to the Integer _docTypeID above, so
                        ' a value that cannot be converted would have failed there first.
                        .DocTypeID = row.Cells("DgvSerialDocTypeDocTypeID1").Value
                        .DocTypeCode = row.Cells("DgcSerialDocTypeDocTypeCode1").Value
                        ' The flag, not the enum value, decides this branch. The enum's zero value
                        ' cannot be told apart from a real mapping to the member with value zero.
                        If _hasATRepresentation = False Then
                            .ATDocTypeCode = Nothing
                        Else
                            ' ToString on the enum gives the member's name text, not its number,
                            ' so ATDocTypeCode stores that name.
                            .ATDocTypeCode = _serialDocTypeAT.ToString
                        End If
                        ' A new line starts numbering at 1, with no counter update recorded yet.
                        .Start = 1
                        .Counter = 1
                        .CounterUpdatedAt = Nothing
                        .CounterUpdatedBy = Nothing
                        ' The cell value is negated directly, so an empty or non-boolean cell
                        ' decides the flag through VB conversion. As with the series, the flag is
                        ' stored as True or Nothing.
                        If Not row.Cells("DgcSerialDocTypeIsDefault1").Value Then
                            .IsDefault = Nothing
                        Else
                            .IsDefault = True
                        End If
                        ' IsActive comes from the cell as left by _ApplyFormMode. That method
                        ' forces True and locks the cell for IDs 26, 27, 32, 35, 36 and 37 to 43,
                        ' and forces False for 2, 28, 30 and 31, so those locked values are what
                        ' get saved.
                        .IsActive = row.Cells("DgcSerialDocTypeIsActive1").Value
                        .IsDeleted = False
                        ' New lines copy the series' creation stamp. On an existing series that is
                        ' the original CreatedAt and CreatedBy, not the current server date and
                        ' user.
                        .CreatedAt = _serial.CreatedAt
                        .CreatedBy = _serial.CreatedBy
                        ' A new line has no update and no deletion yet, so all four of these
                        ' stamps start as Nothing.
                        .UpdatedAt = Nothing
                        .UpdatedBy = Nothing
                        .DeletedAt = Nothing
                        .DeletedBy = Nothing
                    End With
                    ' A failed insert rolls back the series too, including the IsDefault reset.
                    If _serialDocType.Save(Nothing) = False Then
                        _modelContext.RollbackTransaction()
                        _modelContext.LogException(_modelContext.LastException)
                        Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & _
                                                        " : " & _
                                                        Now.ToShortDateString & _
                                                        " - " & _
                                                        Now.ToLongTimeString & _
                                                        " @ " & _
                                                        Me.Text & _
                                                        " - ERRO - Erro ao gravar Tipo de Documento de Série!")
                        ' Insert failures and update failures of a line share this text, so the
                        ' log cannot tell them apart. Only a failed reload uses the different
                        ' "ler" message.
                        MessageBox.Show("Erro ao gravar Tipo de Documento de Série!", _
                                        Application.ProductName, _
                                        MessageBoxButtons.OK, _
                                        MessageBoxIcon.Exclamation)
                        TmrCounters.Enabled = True
                        Return False
                    End If
                Else
                    ' An existing line is reloaded and only its IsDefault and IsActive are
                    ' written. Code, counters and the AT mapping stay as stored.
                    Dim _serialDocType As New SerialDocTypeTable(_modelContext, _serialDocTypeID, Nothing)
                    ' Refresh reloads the stored line by the ID found above. If it fails, the
                    ' whole save is rolled back, including the series and any lines already saved
                    ' from earlier rows.
                    If _serialDocType.Refresh = False Then
                        _modelContext.RollbackTransaction()
                        _modelContext.LogException(_modelContext.LastException)
                        Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & _
                                                        " : " & _
                                                        Now.ToShortDateString & _
                                                        " - " & _
                                                        Now.ToLongTimeString & _
                                                        " @ " & _
                                                        Me.Text & _
                                                        " - ERRO - Erro ao ler Tipo de Documento de Série!")
                        MessageBox.Show("Erro ao ler Tipo de Documento de Série!", _
                                        Application.ProductName, _
                                        MessageBoxButtons.OK, _
                                        MessageBoxIcon.Exclamation)
                        TmrCounters.Enabled = True
                        Return False
                    End If
                    ' Unlike the series, nothing here clears the default flag on other lines.
                    ' Several lines can be saved with IsDefault = True.
                    If Not row.Cells("DgcSerialDocTypeIsDefault1").Value Then
                        _serialDocType.IsDefault = Nothing
                    Else
                        _serialDocType.IsDefault = True
                    End If
                    ' The cell value is written as is, so the forced values that _ApplyFormMode
                    ' placed in locked cells are saved for existing lines too, not only for new
                    ' ones.
                    _serialDocType.IsActive = row.Cells("DgcSerialDocTypeIsActive1").Value
                    If _serialDocType.Save({"IsDefault", "IsActive"}) = False Then
                        _modelContext.RollbackTransaction()
                        _modelContext.LogException(_modelContext.LastException)
                        Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & _
                                                        " : " & _
                                                        Now.ToShortDateString & _
                                                        " - " & _
                                                        Now.ToLongTimeString & _
                                                        " @ " & _
                                                        Me.Text & _
                                                        " - ERRO - Erro ao gravar Tipo de Documento de Série!")
                        MessageBox.Show("Erro ao gravar Tipo de Documento de Série!", _
                                        Application.ProductName, _
                                        MessageBoxButtons.OK, _
                                        MessageBoxIcon.Exclamation)
                        TmrCounters.Enabled = True
                        Return False
                    End If
                End If
            End If
        Next

        ' 2 tab
        For Each row As DataGridViewRow In DgvSerialDocType2.Rows
            ' Rows with an empty document type ID cell are skipped here too.
            If IsNothing(row.Cells("DgvSerialDocTypeDocTypeID2").Value) = False Then
                'obter ID do tipo de documento de série
                Dim _serialDocTypeID As Integer
                ' _LoadInitialData gives each loaded document type exactly one row, in only one of
                ' the two grids. This loop therefore does not look up a type that the first loop
                ' already handled.
                _serialDocTypeID = _serial.GetLineIDFromDocTypeID(row.Cells("DgvSerialDocTypeDocTypeID2").Value)
                If _serialDocTypeID = -1 Then
                    ' A failure here also undoes every line written from the first grid, as well
                    ' as the series itself and the default reset.
                    _modelContext.RollbackTransaction()
                    _modelContext.LogException(_modelContext.LastException)
                    Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & _
                                                    " : " & _
                                                    Now.ToShortDateString & _
                                                    " - " & _
                                                    Now.ToLongTimeString & _
                                                    " @ " & _
                                                    Me.Text & _
                                                    " - ERRO - Erro ao procurar ID de Tipo de Documento de Série!")
                    MessageBox.Show("Erro ao procurar ID de Tipo de Documento de Série!", _
                                    Application.ProductName, _
                                    MessageBoxButtons.OK, _
                                    MessageBoxIcon.Exclamation)
                    TmrCounters.Enabled = True
                    Return False
                End If

                Dim _hasATRepresentation As Boolean
                Dim _serialDocTypeAT As SeriesWSProxy.TipoDocEnum = Nothing
                ' As in the first grid, this flag must be reset on each pass, because a loop-body
                ' local without an initializer would keep the previous row's value.
                _hasATRepresentation = False
                Dim _docTypeID As Integer = row.Cells("DgvSerialDocTypeDocTypeID2").Value
                ' The parsing works as in the first grid: CStr turns an ID such as 12 into "12",
                ' and Enum.Parse reads that text as the number 12.
                If DocumentoCbTable.TorviDexDocTypeTranslator.Keys.Contains([Enum].Parse(GetType(DocumentoCbTable.TipoDocumento), CStr(_docTypeID))) = True Then
                    _serialDocTypeAT = DocumentoCbTable.TorviDexDocTypeTranslator([Enum].Parse(GetType(DocumentoCbTable.TipoDocumento), CStr(_docTypeID)))
                    _hasATRepresentation = True
                End If

                ' A new line for this grid is built the same way as in the first grid.
                If _serialDocTypeList.ContainsKey(_serialDocTypeID) = False Then
                    Dim _serialDocType As SerialDocTypeTable
                    ' As in the first grid, no ID is passed, so the Save below writes this object
                    ' as a new line.
                    _serialDocType = New SerialDocTypeTable(_modelContext, Nothing, Nothing)
                    With _serialDocType
                        .Init()
                        ' The & operator treats a Nothing code cell as an empty string, so for
                        ' series "S1" the line code would then be "@S1".
                        .Code = row.Cells("DgcSerialDocTypeDocTypeCode2").Value & "@" & _serial.Code
                        .SerialID = _serial.EntityId
                        .SerialCode = _serial.Code
                        .DocTypeID = row.Cells("DgvSerialDocTypeDocTypeID2").Value
                        .DocTypeCode = row.Cells("DgcSerialDocTypeDocTypeCode2").Value
                        ' Here too the choice rests on the mapping flag rather than on the enum
                        ' value.
                        If _hasATRepresentation = False Then
                            .ATDocTypeCode = Nothing
                        Else
                            .ATDocTypeCode = _serialDocTypeAT.ToString
                        End If
                        .Start = 1
                        .Counter = 1
                        .CounterUpdatedAt = Nothing
                        .CounterUpdatedBy = Nothing
                        If Not row.Cells("DgcSerialDocTypeIsDefault2").Value Then
                            .IsDefault = Nothing
                        Else
                            .IsDefault = True
                        End If
                        .IsActive = row.Cells("DgcSerialDocTypeIsActive2").Value
                        .IsDeleted = False
                        .CreatedAt = _serial.CreatedAt
                        .CreatedBy = _serial.CreatedBy
                        .UpdatedAt = Nothing
                        .UpdatedBy = Nothing
                        .DeletedAt = Nothing
                        .DeletedBy = Nothing
                    End With
                    ' A failed insert here also discards the lines from the first grid, because
                    ' they were written in the same transaction.
                    If _serialDocType.Save(Nothing) = False Then
                        _modelContext.RollbackTransaction()
                        _modelContext.LogException(_modelContext.LastException)
                        Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & _
                                                        " : " & _
                                                        Now.ToShortDateString & _
                                                        " - " & _
                                                        Now.ToLongTimeString & _
                                                        " @ " & _
                                                        Me.Text & _
                                                        " - ERRO - Erro ao gravar Tipo de Documento de Série!")
                        MessageBox.Show("Erro ao gravar Tipo de Documento de Série!", _
                                        Application.ProductName, _
                                        MessageBoxButtons.OK, _
                                        MessageBoxIcon.Exclamation)
                        TmrCounters.Enabled = True
                        Return False
                    End If
                Else
                    ' An existing line in this grid likewise gets only IsDefault and IsActive
                    ' written.
                    Dim _serialDocType As New SerialDocTypeTable(_modelContext, _serialDocTypeID, Nothing)
                    ' The line is reloaded by the ID that GetLineIDFromDocTypeID returned for this
                    ' row, the same way as for existing lines in the first grid.
                    If _serialDocType.Refresh = False Then
                        _modelContext.RollbackTransaction()
                        _modelContext.LogException(_modelContext.LastException)
                        Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & _
                                                        " : " & _
                                                        Now.ToShortDateString & _
                                                        " - " & _
                                                        Now.ToLongTimeString & _
                                                        " @ " & _
                                                        Me.Text & _
                                                        " - ERRO - Erro ao ler Tipo de Documento de Série!")
                        MessageBox.Show("Erro ao ler Tipo de Documento de Série!", _
                                        Application.ProductName, _
                                        MessageBoxButtons.OK, _
                                        MessageBoxIcon.Exclamation)
                        TmrCounters.Enabled = True
                        Return False
                    End If
                    If Not row.Cells("DgcSerialDocTypeIsDefault2").Value Then
                        _serialDocType.IsDefault = Nothing
                    Else
                        _serialDocType.IsDefault = True
                    End If
                    _serialDocType.IsActive = row.Cells("DgcSerialDocTypeIsActive2").Value
                    ' Only IsDefault and IsActive are passed, the same two columns written for
                    ' existing lines in the first grid.
                    If _serialDocType.Save({"IsDefault", "IsActive"}) = False Then
                        _modelContext.RollbackTransaction()
                        _modelContext.LogException(_modelContext.LastException)
                        Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & _
                                                        " : " & _
                                                        Now.ToShortDateString & _
                                                        " - " & _
                                                        Now.ToLongTimeString & _
                                                        " @ " & _
                                                        Me.Text & _
                                                        " - ERRO - Erro ao gravar Tipo de Documento de Série!")
                        MessageBox.Show("Erro ao gravar Tipo de Documento de Série!", _
                                        Application.ProductName, _
                                        MessageBoxButtons.OK, _
                                        MessageBoxIcon.Exclamation)
                        TmrCounters.Enabled = True
                        Return False
                    End If
                End If
            End If
        Next

        'fim da transacção
        If _modelContext.CommitTransaction = False Then
            ' A rollback is attempted even after the commit itself fails. The order is the same as
            ' on the other failure paths: rollback, then the log line, then the message.
            _modelContext.RollbackTransaction()
            Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & _
                                            " : " & _
                                            Now.ToShortDateString & _
                                            " - " & _
                                            Now.ToLongTimeString & _
                                            " @ " & _
                                            Me.Text & _
                                            " - ERRO - Erro ao submeter transação!")
            MessageBox.Show("Erro ao submeter transação!", _
                            Application.ProductName, _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Exclamation)
            TmrCounters.Enabled = True
            Return False
        Else
            ' This is the only path that returns True.
            TmrCounters.Enabled = True
            ' This method never changes _id. After a new series is committed, _id is still 0, so a
            ' later call skips the reload from the database and works on the _serial and
            ' _serialDocTypeList the form already holds.
            Return True
        End If
    End Function

#End Region

End Class
