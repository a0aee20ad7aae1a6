' Loads one document series into this form and wires up its save button. When _id is zero it
' builds a new SerialTable with defaults. Otherwise it reads the stored record and its
' document-type lines, logging and reporting any read failure. The record's fields go to the text
' boxes, combos, checkboxes and audit labels, and each line fills the matching row of two
' document-type grids. The save handler logs the action, calls _SaveData and closes the form only
' when saving succeeds.
Imports Brirobex.Model

Partial Public Class FrmSerial
    Inherits System.Windows.Forms.Form

#Region "Methods"

    ' Gets data
    Private Function _LoadData() As Boolean

        ' Get serial data
        If _id = 0 Then
            ' A zero _id means a new series, so nothing is read from storage; Init runs first and
            ' the explicit assignments below then set the defaults.
            _serial = New SerialTable(_modelContext, Nothing, Nothing)
            With _serial
                .Init()
                .Code = String.Empty
                .Description = String.Empty
                .Type = 1
                .Period = 1
                ' The default validity spans the whole current calendar year, from January 1 to
                ' December 31.
                .BeginDate = New Date(Now.Year, 1, 1)
                .EndDate = New Date(Now.Year, 12, 31)
                .ATCode = Nothing
                .IsImport = False
                .IsBoxVAT = False
                .IsDefault = False
                .IsActive = True
                .IsDeleted = False
                .CreatedAt = Now
                ' The creator is the name shown in the main form's user label, trimmed, so a new
                ' series already shows its "created" audit labels below.
                .CreatedBy = Principal.lblUser.Text.Trim
                .UpdatedAt = Nothing
                .UpdatedBy = Nothing
                .DeletedAt = Nothing
                .DeletedBy = Nothing
            End With
            ' An empty dictionary, rather than Nothing, lets both grid loops below run zero times
            ' for a new series.
            _serialDocTypeList = New Dictionary(Of String, SerialDocTypeTable)
        Else
            ' Refresh loads the stored record for _id; on False the failure is logged and shown,
            ' and False tells the caller the form has no data.
            _serial = New SerialTable(_modelContext, _id, Nothing)
            If Not _serial.Refresh() Then
                Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Text & " - ERRO - Erro ao ler série de documentos!")
                BrirobexComponents.MessageBox.Show("Erro ao ler série de documentos!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If
            ' A Nothing result from GetLines is treated as a read failure, the same way as a
            ' failed Refresh.
            _serialDocTypeList = _serial.GetLines()
            If IsNothing(_serialDocTypeList) Then
                Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Text & " - ERRO - Erro ao ler série de documentos!")
                BrirobexComponents.MessageBox.Show("Erro ao ler tipos de documento de série!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If
        End If

        ' Map serial data to form
        With _serial
            TxtSerialCode.Text = If(IsNothing(.Code), String.Empty, .Code)
            TxtSerialDescription.Text = If(IsNothing(.Description), String.Empty, .Description)
            ' Period and Type are used directly as combo indexes, so the new-series default of 1
            ' selects the second entry of each list.
            CmbPeriods.SelectedIndex = If(IsNothing(.Period), 0, .Period)
            DtpSerialBeginDate.Value = If(IsNothing(.BeginDate), New Date(Date.Now.Year, 1, 1), .BeginDate)
            DtpSerialEndDate.Value = If(IsNothing(.EndDate), New Date(Date.Now.Year, 12, 31), .EndDate)
            CmbTypes.SelectedIndex = If(IsNothing(.Type), 0, .Type)
            ' A Nothing flag leaves its checkbox unchecked.
            ChkSerialIsBoxVAT.Checked = Not IsNothing(.IsBoxVAT) AndAlso .IsBoxVAT
            ChkSerialIsImport.Checked = Not IsNothing(.IsImport) AndAlso .IsImport
            ChkSerialIsActive.Checked = Not IsNothing(.IsActive) AndAlso .IsActive
            ChkSerialIsDefault.Checked = If(IsNothing(.IsDefault), False, .IsDefault)
            ' Each audit group is made visible only when its user field is set; otherwise its
            ' labels keep their designer visibility.
            If Not IsNothing(.CreatedBy) Then
                LblMainCreated.Visible = True
                LblMainCreatedAt.Visible = True
                LblMainCreatedSeparator.Visible = True
                LblMainCreatedBy.Visible = True
                LblMainCreatedAt.Text = .CreatedAt
                LblMainCreatedBy.Text = .CreatedBy
            End If
            If Not IsNothing(.UpdatedBy) Then
                LblMainSeparator1.Visible = True
                LblMainUpdated.Visible = True
                LblMainUpdatedAt.Visible = True
                LblMainUpdatedSeparator.Visible = True
                LblMainUpdatedBy.Visible = True
                LblMainUpdatedAt.Text = .UpdatedAt.Value
                LblMainUpdatedBy.Text = .UpdatedBy
            End If
            If Not IsNothing(.DeletedBy) Then
                LblMainSeparator2.Visible = True
                LblMainDeleted.Visible = True
                LblMainDeletedAt.Visible = True
                LblMainDeletedSeparator.Visible = True
                LblMainDeletedBy.Visible = True
                LblMainDeletedAt.Text = .DeletedAt.Value
                LblMainDeletedBy.Text = .DeletedBy
            End If
        End With

        ' Map serial doctype data to datagridview1
        With DgvSerialDocType1
            ' Each line is matched to a grid row by comparing DocTypeID with the row's ID cell;
            ' only the first matching row is filled, and lines with no matching row are ignored.
            For Each obj As SerialDocTypeTable In _serialDocTypeList.Values
                For idx As Integer = 0 To DgvSerialDocType1.Rows.Count - 1
                    If .Rows(idx).Cells("DgvSerialDocTypeDocTypeID1").Value = obj.DocTypeID Then
                        .Rows(idx).Cells("DgcSerialDocTypeATDocTypeCode1").Value = obj.ATDocTypeCode
                        .Rows(idx).Cells("DgcSerialDocTypeATCode1").Value = obj.ATCode
                        .Rows(idx).Cells("DgcSerialDocTypeStart1").Value = obj.Start
                        .Rows(idx).Cells("DgcSerialDocTypeCounter1").Value = obj.Counter
                        ' The counter-updated cell is cleared unless both UpdatedAt and UpdatedBy
                        ' are present. For example, a line updated at 14:05:09 by user X shows
                        ' "yyyy-MM-dd 14:05:09 .: X" with its date filled in.
                        If IsNothing(obj.UpdatedAt) Or IsNothing(obj.UpdatedBy) Then
                            .Rows(idx).Cells("DgcSerialDocTypeCounterUpdated1").Value = Nothing
                        Else
                            .Rows(idx).Cells("DgcSerialDocTypeCounterUpdated1").Value = obj.UpdatedAt.Value.ToString("yyyy-MM-dd HH:mm:ss") & " .: " & obj.UpdatedBy
                        End If
                        .Rows(idx).Cells("DgcSerialDocTypeIsActive1").Value = obj.IsActive
                        .Rows(idx).Cells("DgcSerialDocTypeIsDefault1").Value = obj.IsDefault
                        Exit For
                    End If
                Next
            Next
        End With

        ' Map serial doctype data to datagridview2
        With DgvSerialDocType2
            ' The second grid gets the same mapping through columns ending in 2, so a DocTypeID
            ' that appears in both grids fills a row in each.
            For Each obj As SerialDocTypeTable In _serialDocTypeList.Values
                For idx As Integer = 0 To DgvSerialDocType2.Rows.Count - 1
                    If .Rows(idx).Cells("DgvSerialDocTypeDocTypeID2").Value = obj.DocTypeID Then
                        .Rows(idx).Cells("DgcSerialDocTypeATDocTypeCode2").Value = obj.ATDocTypeCode
                        .Rows(idx).Cells("DgcSerialDocTypeATCode2").Value = obj.ATCode
                        .Rows(idx).Cells("DgcSerialDocTypeStart2").Value = obj.Start
                        .Rows(idx).Cells("DgcSerialDocTypeCounter2").Value = obj.Counter
                        If IsNothing(obj.UpdatedAt) Or IsNothing(obj.UpdatedBy) Then
                            .Rows(idx).Cells("DgcSerialDocTypeCounterUpdated2").Value = Nothing
                        Else
                            .Rows(idx).Cells("DgcSerialDocTypeCounterUpdated2").Value = obj.UpdatedAt.Value.ToString("yyyy-MM-dd HH:mm:ss") & " .: " & obj.UpdatedBy
                        End If
                        .Rows(idx).Cells("DgcSerialDocTypeIsActive2").Value = obj.IsActive
                        .Rows(idx).Cells("DgcSerialDocTypeIsDefault2").Value = obj.IsDefault
                        Exit For
                    End If
                Next
            Next
        End With

        ' Apply Form Mode
        _ApplyFormMode()

        ' True is reached only after the record, both grids and the form mode have been applied.
        Return True
    End Function

    ''' <summary>
    ''' Lists every TiposDocumentosTable through an EntityContext built on the shared _modelContext.
    ''' Both a Nothing result and an empty result come back as Nothing, so callers need only one
    ''' check.
    ''' </summary>
    Private Function LoadDocumentTypes() As Dictionary(Of String, TiposDocumentosTable)

        Dim oContext As EntityContext(Of TiposDocumentosTable) = New EntityContext(Of TiposDocumentosTable)(_modelContext, New TiposDocumentosTable(_modelContext, Nothing, Nothing))
        Dim Result = oContext.List(Nothing, Nothing)

        If IsNothing(Result) Then
            Return Nothing
        End If
        If Result.Count = 0 Then
            Return Nothing
        End If

        Return Result
    End Function

#End Region

#Region "Events"

    ''' <summary>
    ''' The log entry records the user, the date, the time and the form caption. If _SaveData
    ''' returns False the form stays open with its data, and it closes only after a successful save.
    ''' </summary>
    Private Sub BtnSave_Click(sender As Object, e As EventArgs) Handles BtnSave.Click
        Escreve_Log(Principal.lblUser.Text & " : " & Date.Now.ToShortDateString & " - " & Date.Now.ToLongTimeString & " @ " & Text & " - GRAVAR")
        If Not _SaveData() Then
            Return
        End If
        Close()
    End Sub

#End Region

End Class
