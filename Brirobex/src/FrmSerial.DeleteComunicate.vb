' Handles the delete, cancel, counter refresh and communicate actions of the serial form, which
' has two document-type grids. Deleting runs inside a _modelContext transaction. It re-reads the
' series, removes each of its document-type lines, then the series itself, and commits; on any
' failure it rolls back, shows a message and usually writes a log line. TmrCounters periodically
' copies counter values from _serial into both grids and is paused while a delete runs. The two
' communicate menu handlers validate the selected row of their grid, pass its values to
' ATDocTypeSerialComunicate and then reload the form through _LoadData.
Imports BrirobexComponents
Imports Brirobex.Model

Partial Public Class FrmSerial
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Deletes the series and all its document-type lines as one transaction after the user
    ''' confirms. The form closes only after a successful commit. Every failure path rolls back once
    ''' the transaction is open, shows a message, re-enables TmrCounters and returns. All of them
    ''' except the AT-code refusal also write a log line.
    ''' </summary>
    Private Sub BtnDelete_Click(sender As Object, e As EventArgs) Handles BtnDelete.Click
        If MessageBox.Show("Tem a certeza que deseja eliminar a série?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
            Exit Sub
        End If

        ' Stopping the timer keeps TmrCounters_Tick from calling _serial.GetCounters while _serial
        ' is being replaced and its rows deleted. It is not re-enabled on success because the form
        ' then closes.
        TmrCounters.Enabled = False

        ' No rollback on this path, since no transaction was opened.
        If Not _modelContext.BeginTransaction Then
            Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Text & " - ERRO - Erro ao iniciar transação!")
            MessageBox.Show("Erro ao iniciar transação!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            TmrCounters.Enabled = True
            Exit Sub
        End If

        ' With a positive _id the series is read again inside the transaction, so the AT-code
        ' check and the line list below reflect the stored state rather than what the form loaded
        ' earlier.
        If _id > 0 Then
            _serial = New SerialTable(_modelContext, _id, Nothing)

            If Not _serial.Refresh Then
                _modelContext.RollbackTransaction()
                Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Text & " - ERRO - Erro ao ler série de documentos!")
                MessageBox.Show("Erro ao ler série de documentos!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                TmrCounters.Enabled = True
                Exit Sub
            End If

            ' A Nothing result is treated as a read error. An empty collection passes this check
            ' and simply makes the delete loop below do nothing.
            _serialDocTypeList = _serial.GetLines()

            If IsNothing(_serialDocTypeList) Then
                _modelContext.RollbackTransaction()
                Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Text & " - ERRO - Erro ao ler tipos de documentos de série!")
                MessageBox.Show("Erro ao ler tipos de documento de série!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                TmrCounters.Enabled = True
                Exit Sub
            End If
        End If

        ' A series with a non-blank ATCode cannot be deleted. This is a rule rather than an error,
        ' so it rolls back and warns without writing to the log.
        If Not String.IsNullOrWhiteSpace(_serial.ATCode) Then
            _modelContext.RollbackTransaction()
            MessageBox.Show("Não é possível eliminar uma série comunicada à AT!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            TmrCounters.Enabled = True
            Exit Sub
        End If

        ' The lines go first and the series last. The first line that fails to delete aborts
        ' everything, and the rollback also undoes the lines already removed in this loop.
        For Each serialDocType As SerialDocTypeTable In _serialDocTypeList.Values
            If Not serialDocType.Delete() Then
                _modelContext.RollbackTransaction()
                Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Text & " - ERRO - Erro ao eliminar tipo de documento em série!")
                MessageBox.Show("Erro ao eliminar tipo de documento de série!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                TmrCounters.Enabled = True
                Exit Sub
            End If
        Next

        If Not _serial.Delete() Then
            _modelContext.RollbackTransaction()
            ' Only this failure path also records _modelContext.LastException before writing the
            ' usual log line.
            _modelContext.LogException(_modelContext.LastException)
            Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Text & " - ERRO - Erro ao eliminar Série!")
            MessageBox.Show("Erro ao eliminar Série!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            TmrCounters.Enabled = True
            Exit Sub
        End If

        ' If the commit fails, a rollback is attempted and the form stays open with the timer
        ' running again, so the user can retry.
        If Not _modelContext.CommitTransaction Then
            _modelContext.RollbackTransaction()
            Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Text & " - ERRO - Erro ao submeter transação!")
            MessageBox.Show("Erro ao submeter transação!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            TmrCounters.Enabled = True
            Exit Sub
        End If

        Close()
    End Sub

    ''' <summary>
    ''' Clicking in column 6 or 7 calls EndEdit, which commits the pending cell edit at once instead
    ''' of when the user leaves the cell. Clicks in other columns leave editing as usual.
    ''' </summary>
    Private Sub DgvSerialDocType1_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DgvSerialDocType1.CellContentClick
        If e.ColumnIndex = 6 Or e.ColumnIndex = 7 Then

            DgvSerialDocType1.EndEdit()
        End If
    End Sub

    ''' <summary>
    ''' Same behaviour as the first grid's handler. The hard-coded column indexes have to match this
    ''' grid's layout as well.
    ''' </summary>
    Private Sub DgvSerialDocType2_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DgvSerialDocType2.CellContentClick
        If e.ColumnIndex = 6 Or e.ColumnIndex = 7 Then

            DgvSerialDocType2.EndEdit()
        End If
    End Sub

    ''' <summary>
    ''' counts maps a document-type ID to a pair: Key goes to the counter column and Value to the
    ''' counter-updated column. For example, if counts holds 3 -&gt; (57, v), every row whose ID
    ''' cell is 3 shows counter 57. Rows whose ID is absent keep their old values. A Nothing result
    ''' leaves both grids untouched until the next tick.
    ''' </summary>
    Private Sub TmrCounters_Tick(sender As Object, e As EventArgs) Handles TmrCounters.Tick
        Dim counts = _serial.GetCounters()

        If IsNothing(counts) Then
            Exit Sub
        End If

        With DgvSerialDocType1
            For i = 0 To .Rows.Count - 1
                ' The ID cell is converted with CInt so that it matches the integer dictionary
                ' keys.
                If counts.ContainsKey(CInt(.Rows(i).Cells("DgvSerialDocTypeDocTypeID1").Value)) Then
                    .Rows(i).Cells("DgcSerialDocTypeCounter1").Value = counts(CInt(.Rows(i).Cells("DgvSerialDocTypeDocTypeID1").Value)).Key
                    .Rows(i).Cells("DgcSerialDocTypeCounterUpdated1").Value = counts(CInt(.Rows(i).Cells("DgvSerialDocTypeDocTypeID1").Value)).Value
                End If
            Next
        End With

        ' The second grid gets the same mapping through its columns with the 2 suffix.
        With DgvSerialDocType2
            For i = 0 To .Rows.Count - 1
                If counts.ContainsKey(CInt(.Rows(i).Cells("DgvSerialDocTypeDocTypeID2").Value)) Then
                    .Rows(i).Cells("DgcSerialDocTypeCounter2").Value = counts(CInt(.Rows(i).Cells("DgvSerialDocTypeDocTypeID2").Value)).Key
                    .Rows(i).Cells("DgcSerialDocTypeCounterUpdated2").Value = counts(CInt(.Rows(i).Cells("DgvSerialDocTypeDocTypeID2").Value)).Value
                End If
            Next
        End With
    End Sub

    ''' <summary>
    ''' Closes the form without any database call.
    ''' </summary>
    Private Sub BtnCancel_Click(sender As Object, e As EventArgs) Handles BtnCancel.Click
        Close()
    End Sub

    ''' <summary>
    ''' Checks the single selected cell of DgvSerialDocType1 before communicating it. Each failed
    ''' check shows its own message and returns without calling ATDocTypeSerialComunicate. An empty
    ''' grid returns silently.
    ''' </summary>
    Private Sub MnuComunicate1_Click(sender As Object, e As EventArgs) Handles MnuComunicate1.Click
        If DgvSerialDocType1.Rows.Count = 0 Or DgvSerialDocType1.Columns.Count = 0 Then
            Exit Sub
        End If

        ' Exactly one cell is required so that SelectedCells(0) below identifies one row.
        If DgvSerialDocType1.SelectedCells.Count <> 1 Then
            MessageBox.Show("Tem de Selecionar apenas uma célula!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        ' The selection must be in the document-type code column, because that cell's value is
        ' passed on as the code.
        If DgvSerialDocType1.Columns(DgvSerialDocType1.SelectedCells(0).ColumnIndex).Name <> "DgcSerialDocTypeDocTypeCode1" Then
            MessageBox.Show("Tem de Selecionar a célula com o Tipo de Documento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        If Not IsNumeric(DgvSerialDocType1.Rows(DgvSerialDocType1.SelectedCells(0).RowIndex).Cells("DgvSerialDocTypeDocTypeID1").Value) Then
            MessageBox.Show("O ID de Tipo de Documento tem que ser numérico!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        ' The numeric check above runs first, so this late-bound comparison only ever sees numeric
        ' values. For example, "abc" is rejected with the non-numeric message and never reaches
        ' this line.
        If DgvSerialDocType1.Rows(DgvSerialDocType1.SelectedCells(0).RowIndex).Cells("DgvSerialDocTypeDocTypeID1").Value <= 0 Then
            MessageBox.Show("O ID de Tipo de Documento tem que ser numérico positivo!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        If String.IsNullOrWhiteSpace(CStr(DgvSerialDocType1.SelectedCells(0).Value)) Then
            MessageBox.Show("O Código de Tipo de Documento não pode ser vazio!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        If String.IsNullOrWhiteSpace(CStr(DgvSerialDocType1.Rows(DgvSerialDocType1.SelectedCells(0).RowIndex).Cells("DgcSerialDocTypeATDocTypeCode1").Value)) Then
            MessageBox.Show("O Código AT de Tipo de Documento não pode ser vazio!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        ' A row that already holds an AT code is treated as registered and is refused. The ATCode
        ' passed below is therefore always blank.
        If Not String.IsNullOrWhiteSpace(CStr(DgvSerialDocType1.Rows(DgvSerialDocType1.SelectedCells(0).RowIndex).Cells("DgcSerialDocTypeATCode1").Value)) Then
            MessageBox.Show("A Série aparece como registada na base de dados do Brirobex!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        If Not IsNumeric(DgvSerialDocType1.Rows(DgvSerialDocType1.SelectedCells(0).RowIndex).Cells("DgcSerialDocTypeStart1").Value) Then
            MessageBox.Show("O Início tem que ser numérico!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        ' Start must be at least 1, so 0 fails here while 1 passes. The counter below follows the
        ' same rule.
        If DgvSerialDocType1.Rows(DgvSerialDocType1.SelectedCells(0).RowIndex).Cells("DgcSerialDocTypeStart1").Value <= 0 Then
            MessageBox.Show("O Início tem que ser numérico positivo!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        If Not IsNumeric(DgvSerialDocType1.Rows(DgvSerialDocType1.SelectedCells(0).RowIndex).Cells("DgcSerialDocTypeCounter1").Value) Then
            MessageBox.Show("O Contador tem que ser numérico!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        If DgvSerialDocType1.Rows(DgvSerialDocType1.SelectedCells(0).RowIndex).Cells("DgcSerialDocTypeCounter1").Value <= 0 Then
            MessageBox.Show("O Contador tem que ser numérico positivo!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        ' Only Nothing is rejected here. Any other value is converted with CBool in the call
        ' below.
        If IsNothing(DgvSerialDocType1.Rows(DgvSerialDocType1.SelectedCells(0).RowIndex).Cells("DgcSerialDocTypeIsActive1").Value) Then
            MessageBox.Show("O Campo Activo não pode ser vazio!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        ' Validation has already passed at this point, so these conversions operate on checked
        ' values: the ID becomes Integer, and start and counter become Long.
        Dim r = DgvSerialDocType1.Rows(DgvSerialDocType1.SelectedCells(0).RowIndex)

        ATDocTypeSerialComunicate(
            CInt(r.Cells("DgvSerialDocTypeDocTypeID1").Value),
            CStr(DgvSerialDocType1.SelectedCells(0).Value),
            CStr(r.Cells("DgcSerialDocTypeATDocTypeCode1").Value),
            CStr(r.Cells("DgcSerialDocTypeATCode1").Value),
            CLng(r.Cells("DgcSerialDocTypeStart1").Value),
            CLng(r.Cells("DgcSerialDocTypeCounter1").Value),
            CBool(r.Cells("DgcSerialDocTypeIsActive1").Value))

        ' Reloading makes the grids show whatever the communication changed. If the reload fails,
        ' the form closes rather than show stale rows.
        If Not _LoadData() Then
            Close()
        End If
    End Sub

    ''' <summary>
    ''' Mirrors MnuComunicate1_Click on DgvSerialDocType2 using the columns with the 2 suffix. Any
    ''' change to the validation rules has to be made in both handlers.
    ''' </summary>
    Private Sub MnuComunicate2_Click(sender As Object, e As EventArgs) Handles MnuComunicate2.Click
        If DgvSerialDocType2.Rows.Count = 0 Or DgvSerialDocType2.Columns.Count = 0 Then
            Exit Sub
        End If

        If DgvSerialDocType2.SelectedCells.Count <> 1 Then
            MessageBox.Show("Tem de Selecionar apenas uma célula!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        If DgvSerialDocType2.Columns(DgvSerialDocType2.SelectedCells(0).ColumnIndex).Name <> "DgcSerialDocTypeDocTypeCode2" Then
            MessageBox.Show("Tem de Selecionar a célula com o Tipo de Documento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        If Not IsNumeric(DgvSerialDocType2.Rows(DgvSerialDocType2.SelectedCells(0).RowIndex).Cells("DgvSerialDocTypeDocTypeID2").Value) Then
            MessageBox.Show("O ID de Tipo de Documento tem que ser numérico!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        ' Runs after the numeric check for the same reason as in the first grid's handler.
        If DgvSerialDocType2.Rows(DgvSerialDocType2.SelectedCells(0).RowIndex).Cells("DgvSerialDocTypeDocTypeID2").Value <= 0 Then
            MessageBox.Show("O ID de Tipo de Documento tem que ser numérico positivo!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        If String.IsNullOrWhiteSpace(CStr(DgvSerialDocType2.SelectedCells(0).Value)) Then
            MessageBox.Show("O Código de Tipo de Documento não pode ser vazio!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        If String.IsNullOrWhiteSpace(CStr(DgvSerialDocType2.Rows(DgvSerialDocType2.SelectedCells(0).RowIndex).Cells("DgcSerialDocTypeATDocTypeCode2").Value)) Then
            MessageBox.Show("O Código AT de Tipo de Documento não pode ser vazio!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        ' As in the first grid, a row that already has an AT code is refused.
        If Not String.IsNullOrWhiteSpace(CStr(DgvSerialDocType2.Rows(DgvSerialDocType2.SelectedCells(0).RowIndex).Cells("DgcSerialDocTypeATCode2").Value)) Then
            MessageBox.Show("A Série aparece como registada na base de dados do Brirobex!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        If Not IsNumeric(DgvSerialDocType2.Rows(DgvSerialDocType2.SelectedCells(0).RowIndex).Cells("DgcSerialDocTypeStart2").Value) Then
            MessageBox.Show("O Início tem que ser numérico!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        If DgvSerialDocType2.Rows(DgvSerialDocType2.SelectedCells(0).RowIndex).Cells("DgcSerialDocTypeStart2").Value <= 0 Then
            MessageBox.Show("O Início tem que ser numérico positivo!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        If Not IsNumeric(DgvSerialDocType2.Rows(DgvSerialDocType2.SelectedCells(0).RowIndex).Cells("DgcSerialDocTypeCounter2").Value) Then
            MessageBox.Show("O Contador tem que ser numérico!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        ' Counter must be at least 1, matching the start rule above.
        If DgvSerialDocType2.Rows(DgvSerialDocType2.SelectedCells(0).RowIndex).Cells("DgcSerialDocTypeCounter2").Value <= 0 Then
            MessageBox.Show("O Contador tem que ser numérico positivo!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        If IsNothing(DgvSerialDocType2.Rows(DgvSerialDocType2.SelectedCells(0).RowIndex).Cells("DgcSerialDocTypeIsActive2").Value) Then
            MessageBox.Show("O Campo Activo não pode ser vazio!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        Dim r = DgvSerialDocType2.Rows(DgvSerialDocType2.SelectedCells(0).RowIndex)

        ' The arguments come from the same row cells in the same order as the first handler.
        ATDocTypeSerialComunicate(
            CInt(r.Cells("DgvSerialDocTypeDocTypeID2").Value),
            CStr(DgvSerialDocType2.SelectedCells(0).Value),
            CStr(r.Cells("DgcSerialDocTypeATDocTypeCode2").Value),
            CStr(r.Cells("DgcSerialDocTypeATCode2").Value),
            CLng(r.Cells("DgcSerialDocTypeStart2").Value),
            CLng(r.Cells("DgcSerialDocTypeCounter2").Value),
            CBool(r.Cells("DgcSerialDocTypeIsActive2").Value))

        ' A failed reload closes the form, as in the first handler.
        If Not _LoadData() Then
            Close()
        End If
    End Sub
End Class
