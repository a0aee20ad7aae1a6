' Opens a form for one document serial and the settings it holds for each document type. The
' constructor stores the serial id, Load builds the model context, and Shown opens it, writes a
' start entry to the log, and then runs _LoadInitialData and _LoadData in that order. The form
' closes as soon as any of those steps fails. _LoadInitialData clears both grids and fills them
' with every document type, and _ApplyFormMode reads _id, _serial and _serialDocTypeList to decide
' which fields can be edited. It then styles the grid rows that are already filled, using each
' row's document type id.
Imports Brirobex.Model

Partial Public Class FrmSerial
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' An id of 0 is the default; _ApplyFormMode treats that value as a serial that does not exist
    ''' yet and unlocks its fields.
    ''' </summary>
    Public Sub New(Optional ByVal id As Integer = 0)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me._id = id
    End Sub

    Private Sub FrmSerial_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Only creates the context here; the connection is opened in Shown, so a failure can be
        ' reported once the form is visible.
        Me._modelContext = New ModelContext(My.Settings.BrirobexConnectionString)
    End Sub

    Private Sub FrmSerial_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Cursor.Current = Cursors.WaitCursor

        ' A failed open shows a warning and closes the form before anything is logged or loaded.
        If Not Me._modelContext.Open() Then
            BrirobexComponents.MessageBox.Show("Erro Inesperado ao aceder a base de dados!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Me.Close()
            Exit Sub
        End If

        Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - INICIO")

        If Not Me._LoadInitialData() Then
            Me.Close()
            Exit Sub
        End If

        ' _LoadData runs only after _LoadInitialData succeeds, so both grids already hold one row
        ' per document type when it runs.
        If Not Me._LoadData() Then
            Me.Close()
            Exit Sub
        End If
        ' Reached only when the open and both loads succeed.
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Starts by locking every serial field and then unlocks some of them per case. The types
    ''' combo, periods combo, box VAT and import checkboxes stay disabled in every branch.
    ''' </summary>
    Private Sub _ApplyFormMode()
        ' SERIE
        Me.TxtSerialCode.ReadOnly = True
        Me.TxtSerialDescription.ReadOnly = True
        Me.CmbPeriods.Enabled = False
        Me.DtpSerialBeginDate.Enabled = False
        Me.DtpSerialEndDate.Enabled = False
        Me.CmbTypes.Enabled = False
        Me.ChkSerialIsBoxVAT.Enabled = False
        Me.ChkSerialIsImport.Enabled = False
        Me.ChkSerialIsActive.Enabled = False
        Me.ChkSerialIsDefault.Enabled = False

        ' VB's Or evaluates both operands, so _serialDocTypeList must exist even when _id is 0. A
        ' serial that has no document type rows left is editable like a new one.
        If Me._id = 0 Or Me._serialDocTypeList.Count = 0 Then
            Me.TxtSerialCode.ReadOnly = False
            Me.TxtSerialDescription.ReadOnly = False
            Me.DtpSerialBeginDate.Enabled = True
            Me.DtpSerialEndDate.Enabled = True
            ' Serie
            Me.TxtSerialCode.ReadOnly = False
            Me.TxtSerialDescription.ReadOnly = False
            Me.ChkSerialIsActive.Enabled = True
            Me.ChkSerialIsDefault.Enabled = True
            ' Botões
            Me.BtnSave.Visible = True
        End If

        ' Runs after the previous If and is not exclusive of it; And evaluates both operands, so
        ' _serial must be set even when _id is 0. Example: with _id 5, an empty _serialDocTypeList
        ' and a non-blank ATCode, the first block unlocks code, description and dates. The ElseIf
        ' below then only enables the two checkboxes and never locks those fields again.
        If Me._id <> 0 And String.IsNullOrWhiteSpace(Me._serial.ATCode) Then
            Me.TxtSerialCode.ReadOnly = False
            Me.TxtSerialDescription.ReadOnly = False
            Me.DtpSerialBeginDate.Enabled = True
            Me.DtpSerialEndDate.Enabled = True
            ' Serie
            Me.ChkSerialIsActive.Enabled = True
            Me.ChkSerialIsDefault.Enabled = True
            ' Botões
            Me.BtnSave.Visible = True
            ' Delete is offered only for an existing serial whose ATCode is blank.
            Me.BtnDelete.Visible = True
        ElseIf Me._id <> 0 And Not String.IsNullOrWhiteSpace(Me._serial.ATCode) Then
            ' Serie
            Me.ChkSerialIsActive.Enabled = True
            Me.ChkSerialIsDefault.Enabled = True
            ' Botões
            Me.BtnSave.Visible = True
        End If

        ' Apply colors to documents types that can be emited
        For Each row As DataGridViewRow In Me.DgvSerialDocType1.Rows
            ' BackColor Gold Bold
            If DocumentoCbTable.TipoDocumentosEmissao.Contains(CInt(row.Cells("DgvSerialDocTypeDocTypeID1").Value)) Then
                ' Each cell gets its own new Font built from the grid's default font, so bold
                ' affects only these columns.
                row.Cells("DgcSerialDocTypeDocTypeCode1").Style.Font = New Font(Me.DgvSerialDocType1.DefaultCellStyle.Font, FontStyle.Bold)
                row.Cells("DgcSerialDocTypeATDocTypeCode1").Style.Font = New Font(Me.DgvSerialDocType1.DefaultCellStyle.Font, FontStyle.Bold)
                row.Cells("DgcSerialDocTypeATCode1").Style.Font = New Font(Me.DgvSerialDocType1.DefaultCellStyle.Font, FontStyle.Bold)
                row.Cells("DgcSerialDocTypeStart1").Style.Font = New Font(Me.DgvSerialDocType1.DefaultCellStyle.Font, FontStyle.Bold)
                row.Cells("DgcSerialDocTypeCounter1").Style.Font = New Font(Me.DgvSerialDocType1.DefaultCellStyle.Font, FontStyle.Bold)
                row.Cells("DgcSerialDocTypeIsActive1").Style.Font = New Font(Me.DgvSerialDocType1.DefaultCellStyle.Font, FontStyle.Bold)
                row.Cells("DgcSerialDocTypeIsDefault1").Style.Font = New Font(Me.DgvSerialDocType1.DefaultCellStyle.Font, FontStyle.Bold)
                row.DefaultCellStyle.BackColor = Color.Gold
            End If
        Next
        For Each row As DataGridViewRow In Me.DgvSerialDocType2.Rows
            ' BackColor Gold Bold
            If DocumentoCbTable.TipoDocumentosEmissao.Contains(CInt(row.Cells("DgvSerialDocTypeDocTypeID2").Value)) Then
                row.Cells("DgcSerialDocTypeDocTypeCode2").Style.Font = New Font(Me.DgvSerialDocType2.DefaultCellStyle.Font, FontStyle.Bold)
                row.Cells("DgcSerialDocTypeATDocTypeCode2").Style.Font = New Font(Me.DgvSerialDocType1.DefaultCellStyle.Font, FontStyle.Bold)
                row.Cells("DgcSerialDocTypeATCode2").Style.Font = New Font(Me.DgvSerialDocType2.DefaultCellStyle.Font, FontStyle.Bold)
                row.Cells("DgcSerialDocTypeStart2").Style.Font = New Font(Me.DgvSerialDocType2.DefaultCellStyle.Font, FontStyle.Bold)
                row.Cells("DgcSerialDocTypeCounter2").Style.Font = New Font(Me.DgvSerialDocType2.DefaultCellStyle.Font, FontStyle.Bold)
                row.Cells("DgcSerialDocTypeIsActive2").Style.Font = New Font(Me.DgvSerialDocType2.DefaultCellStyle.Font, FontStyle.Bold)
                row.Cells("DgcSerialDocTypeIsDefault2").Style.Font = New Font(Me.DgvSerialDocType2.DefaultCellStyle.Font, FontStyle.Bold)
                row.DefaultCellStyle.BackColor = Color.Gold
            End If
        Next

        ' Apply colors to documents types
        For Each row As DataGridViewRow In Me.DgvSerialDocType1.Rows
            ' BackColor Gray
            If New Integer() {2, 28, 30, 31}.Contains(CInt(row.Cells("DgvSerialDocTypeDocTypeID1").Value)) Then
                row.DefaultCellStyle.BackColor = Color.Gray
            End If
        Next

        For Each row As DataGridViewRow In Me.DgvSerialDocType2.Rows
            ' BackColor Gray
            If New Integer() {2, 28, 30, 31}.Contains(CInt(row.Cells("DgvSerialDocTypeDocTypeID2").Value)) Then
                row.DefaultCellStyle.BackColor = Color.Gray
            End If
        Next

        For Each row As DataGridViewRow In Me.DgvSerialDocType1.Rows
            ' Value True
            ' ReadOnly True
            ' Italic
            ' Cyan
            If New Integer() {37, 38, 39, 40, 41, 42, 43}.Contains(CInt(row.Cells("DgvSerialDocTypeDocTypeID1").Value)) Then
                ' Replaces any bold set by the Gold loop, because a cell's Font is overwritten and
                ' not combined.
                row.Cells("DgcSerialDocTypeDocTypeCode1").Style.Font = New Font(Me.DgvSerialDocType1.DefaultCellStyle.Font, FontStyle.Italic)
                row.Cells("DgcSerialDocTypeATDocTypeCode1").Style.Font = New Font(Me.DgvSerialDocType1.DefaultCellStyle.Font, FontStyle.Italic)
                row.Cells("DgcSerialDocTypeATCode1").Style.Font = New Font(Me.DgvSerialDocType1.DefaultCellStyle.Font, FontStyle.Italic)
                row.Cells("DgcSerialDocTypeStart1").Style.Font = New Font(Me.DgvSerialDocType1.DefaultCellStyle.Font, FontStyle.Italic)
                row.Cells("DgcSerialDocTypeCounter1").Style.Font = New Font(Me.DgvSerialDocType1.DefaultCellStyle.Font, FontStyle.Italic)
                row.Cells("DgcSerialDocTypeIsActive1").Style.Font = New Font(Me.DgvSerialDocType1.DefaultCellStyle.Font, FontStyle.Italic)
                row.Cells("DgcSerialDocTypeIsDefault1").Style.Font = New Font(Me.DgvSerialDocType1.DefaultCellStyle.Font, FontStyle.Italic)

                ' The active flag is forced on and locked, so the user cannot clear it for these
                ' ids.
                row.Cells("DgcSerialDocTypeIsActive1").Value = True
                row.Cells("DgcSerialDocTypeIsActive1").ReadOnly = True
                row.DefaultCellStyle.BackColor = Color.Cyan
            End If
        Next

        For Each row As DataGridViewRow In Me.DgvSerialDocType2.Rows
            ' Value True
            ' ReadOnly True
            ' Italic
            ' Cyan
            If New Integer() {37, 38, 39, 40, 41, 42, 43}.Contains(CInt(row.Cells("DgvSerialDocTypeDocTypeID2").Value)) Then
                row.Cells("DgcSerialDocTypeDocTypeCode2").Style.Font = New Font(Me.DgvSerialDocType2.DefaultCellStyle.Font, FontStyle.Italic)
                row.Cells("DgcSerialDocTypeATDocTypeCode2").Style.Font = New Font(Me.DgvSerialDocType1.DefaultCellStyle.Font, FontStyle.Italic)
                row.Cells("DgcSerialDocTypeATCode2").Style.Font = New Font(Me.DgvSerialDocType1.DefaultCellStyle.Font, FontStyle.Italic)
                row.Cells("DgcSerialDocTypeStart2").Style.Font = New Font(Me.DgvSerialDocType2.DefaultCellStyle.Font, FontStyle.Italic)
                row.Cells("DgcSerialDocTypeCounter2").Style.Font = New Font(Me.DgvSerialDocType2.DefaultCellStyle.Font, FontStyle.Italic)
                row.Cells("DgcSerialDocTypeIsActive2").Style.Font = New Font(Me.DgvSerialDocType2.DefaultCellStyle.Font, FontStyle.Italic)
                row.Cells("DgcSerialDocTypeIsDefault2").Style.Font = New Font(Me.DgvSerialDocType2.DefaultCellStyle.Font, FontStyle.Italic)

                row.Cells("DgcSerialDocTypeIsActive2").Value = True
                row.Cells("DgcSerialDocTypeIsActive2").ReadOnly = True
                row.DefaultCellStyle.BackColor = Color.Cyan
            End If
        Next

        For Each row As DataGridViewRow In Me.DgvSerialDocType1.Rows
            ' Value True
            ' ReadOnly True
            ' PaleGoldenrod
            If New Integer() {26, 27}.Contains(CInt(row.Cells("DgvSerialDocTypeDocTypeID1").Value)) Then
                ' Same forced and locked active flag as for the Cyan rows, without any font
                ' change.
                row.Cells("DgcSerialDocTypeIsActive1").Value = True
                row.Cells("DgcSerialDocTypeIsActive1").ReadOnly = True
                row.DefaultCellStyle.BackColor = Color.PaleGoldenrod
            End If
        Next

        For Each row As DataGridViewRow In Me.DgvSerialDocType2.Rows
            ' Value True
            ' ReadOnly True
            ' PaleGoldenrod
            If New Integer() {26, 27}.Contains(CInt(row.Cells("DgvSerialDocTypeDocTypeID2").Value)) Then
                row.Cells("DgcSerialDocTypeIsActive2").Value = True
                row.Cells("DgcSerialDocTypeIsActive2").ReadOnly = True
                row.DefaultCellStyle.BackColor = Color.PaleGoldenrod
            End If
        Next

        For Each row As DataGridViewRow In Me.DgvSerialDocType1.Rows
            ' Value True
            ' ReadOnly True
            ' LightPink
            If New Integer() {32, 35, 36}.Contains(CInt(row.Cells("DgvSerialDocTypeDocTypeID1").Value)) Then
                row.Cells("DgcSerialDocTypeIsActive1").Value = True
                row.Cells("DgcSerialDocTypeIsActive1").ReadOnly = True
                row.DefaultCellStyle.BackColor = Color.LightPink
            End If
        Next

        For Each row As DataGridViewRow In Me.DgvSerialDocType2.Rows
            ' Value True
            ' ReadOnly True
            ' LightPink
            If New Integer() {32, 35, 36}.Contains(CInt(row.Cells("DgvSerialDocTypeDocTypeID2").Value)) Then
                row.Cells("DgcSerialDocTypeIsActive2").Value = True
                row.Cells("DgcSerialDocTypeIsActive2").ReadOnly = True
                row.DefaultCellStyle.BackColor = Color.LightPink
            End If
        Next

        For Each row As DataGridViewRow In Me.DgvSerialDocType1.Rows
            ' Value False
            ' ReadOnly True
            ' Disable
            If New Integer() {2, 28, 30, 31}.Contains(CInt(row.Cells("DgvSerialDocTypeDocTypeID1").Value)) Then
                ' Comes last, so for these ids both flags end False and read-only whatever the
                ' grid held before.
                row.Cells("DgcSerialDocTypeIsActive1").Value = False
                row.Cells("DgcSerialDocTypeIsActive1").ReadOnly = True

                row.Cells("DgcSerialDocTypeIsDefault1").Value = False
                row.Cells("DgcSerialDocTypeIsDefault1").ReadOnly = True
            End If
        Next

        For Each row As DataGridViewRow In Me.DgvSerialDocType2.Rows
            ' Value False
            ' ReadOnly True
            ' Disable
            If New Integer() {2, 28, 30, 31}.Contains(CInt(row.Cells("DgvSerialDocTypeDocTypeID2").Value)) Then
                row.Cells("DgcSerialDocTypeIsActive2").Value = False
                row.Cells("DgcSerialDocTypeIsActive2").ReadOnly = True

                row.Cells("DgcSerialDocTypeIsDefault2").Value = False
                row.Cells("DgcSerialDocTypeIsDefault2").ReadOnly = True
            End If
        Next

    End Sub

    ''' <summary>
    ''' Returns False only when the document type load yields Nothing. Otherwise it rebuilds both
    ''' grids from scratch and returns True.
    ''' </summary>
    Private Function _LoadInitialData() As Boolean
        Dim sortValues As Integer

        ' _types and _periods are fixed lists; no other method shown here reads them.
        Me._types = New String() {"Convencional", "Eletrónica"}
        Me._periods = New String() {"Anual", "Plurianual"}

        ' The list kept in _tiposDocumentosList comes from this call, and the Nothing check below
        ' tests the result of a second call.
        Me._tiposDocumentosList = Me.LoadDocumentTypes()

        If IsNothing(Me.LoadDocumentTypes()) Then
            Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - ERRO - Erro ao ler tipos de documento!")
            BrirobexComponents.MessageBox.Show("Erro ao ler tipos de documento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End If

        ' Serie
        Me.CmbTypes.Text = Me.CmbTypes.Items(Me.CmbTypes.SelectedIndex)
        Me.CmbPeriods.Text = Me.CmbPeriods.Items(Me.CmbPeriods.SelectedIndex)

        ' Tipos de Documentos
        sortValues = 0
        ' Both grids are cleared first so that row indexes line up with the counter used in the
        ' tooltip loop.
        Me.DgvSerialDocType1.Rows.Clear()
        Me.DgvSerialDocType2.Rows.Clear()
        For Each tiposDocumentos As TiposDocumentosTable In Me._tiposDocumentosList.Values
            ' The first 15 types go to grid 1 and the rest to grid 2. Example: with 20 types,
            ' counters 0–14 fill grid 1 and counters 15–19 become rows 0–4 of grid 2.
            If sortValues < 15 Then
                ' Each new row gets the same default values except the Codigo_Auto and Abreviatura
                ' taken from the type.
                Me.DgvSerialDocType1.Rows.Add(0, CInt(tiposDocumentos.Codigo_Auto), tiposDocumentos.Abreviatura, 0, 0, String.Empty, False, False)
            Else
                Me.DgvSerialDocType2.Rows.Add(0, CInt(tiposDocumentos.Codigo_Auto), tiposDocumentos.Abreviatura, 0, 0, String.Empty, False, False)
            End If
            sortValues = sortValues + 1
        Next

        sortValues = 0
        ' Walks the same Values collection a second time in the same order. This relies on the
        ' dictionary not changing between the two loops, so counter N still points at the row
        ' added for the same type.
        For Each tiposDocumentos As TiposDocumentosTable In Me._tiposDocumentosList.Values
            If sortValues < 15 Then
                Me.DgvSerialDocType1.Rows(sortValues).Cells("DgcSerialDocTypeDocTypeCode1").ToolTipText = tiposDocumentos.Descricao
            Else
                ' Subtracting 15 turns the counter into a grid 2 row; for example, counter 16
                ' becomes row 1.
                Me.DgvSerialDocType2.Rows(sortValues - 15).Cells("DgcSerialDocTypeDocTypeCode2").ToolTipText = tiposDocumentos.Descricao
            End If
            sortValues = sortValues + 1
        Next

        Return True
    End Function
End Class
