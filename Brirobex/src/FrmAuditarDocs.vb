''' <summary>
''' Audits final documents issued within a date range: each filter click loads the header records
''' for that range, checks each line's signature and each header's signature and hash, and fills two
''' grids with red, yellow or green status images and running totals. The model context opened in
''' the constructor is shared by every run, while each run replaces the entity context and the
''' cached header dictionary. Clicking a header row then selects the first line row whose code cell
''' matches the header's code cell.
''' </summary>
Public Class FrmAuditarDocs

    Private _modelContext As Model.ModelContext
    Private _context As Model.EntityContext(Of Model.DocFinalCbTable)
    Private _docFinalCbList As Dictionary(Of String, Model.DocFinalCbTable) = Nothing

    Public Sub New()
        ' The connection is opened before InitializeComponent, so it is ready before any control
        ' event can fire.
        _modelContext = New Model.ModelContext(My.Settings.BrirobexConnectionString)
        _modelContext.Open()
        InitializeComponent()

    End Sub

    Private Sub BtnFilter_Click(sender As Object, e As EventArgs) Handles BtnFilter.Click

        Dim total As Long = 0
        Dim totalValidBoth As Long = 0
        Dim totalUnknown As Long = 0
        Dim totalInvalidBoth As Long = 0
        Dim totalValidAT As Long = 0
        Dim totalInvalidAT As Long = 0

        DtpFilterDateBegin.Format = DateTimePickerFormat.Custom
        DtpFilterDateBegin.CustomFormat = "yyyy-MM-dd HH:mm:ss"
        ' The begin value is truncated to midnight so the whole first day is included, e.g.
        ' 14:30:10 becomes 00:00:00 of the same day; the picker shows the full pattern only while
        ' the string is built, then returns to date-only.
        DtpFilterDateBegin.Value = New Date(DtpFilterDateBegin.Value.Year, DtpFilterDateBegin.Value.Month, DtpFilterDateBegin.Value.Day, 0, 0, 0)
        Dim filterDateBeginStr As String = DtpFilterDateBegin.Value.ToString("yyyy-MM-dd HH:mm:ss")
        DtpFilterDateBegin.CustomFormat = "yyyy-MM-dd"

        DtpFilterDateEnd.Format = DateTimePickerFormat.Custom
        DtpFilterDateEnd.CustomFormat = "yyyy-MM-dd HH:mm:ss"
        ' The end value is pushed to 23:59:59, so documents issued at any second of the last day
        ' fall inside the range.
        DtpFilterDateEnd.Value = New Date(DtpFilterDateEnd.Value.Year, DtpFilterDateEnd.Value.Month, DtpFilterDateEnd.Value.Day, 23, 59, 59)
        Dim filterDateEndStr As String = DtpFilterDateEnd.Value.ToString("yyyy-MM-dd HH:mm:ss")
        DtpFilterDateEnd.CustomFormat = "yyyy-MM-dd"

        TxtDateTime.Text = Now.ToString("yyyy-MM-dd HH:mm:ss")

        PgbLoad.Visible = True
        PgbLoad.Value = 0
        DgvDocFinalCb.Rows.Clear()
        DgvDocFinalLn.Rows.Clear()

        _context = New Model.EntityContext(Of Model.DocFinalCbTable)(_modelContext, New Model.DocFinalCbTable(_modelContext, Nothing, Nothing))
        Dim search As Dictionary(Of String, Object) = New Dictionary(Of String, Object)
        ' The range is passed as a two-element array of the begin and end strings, in that order.
        search.Add("DataEmissao", New String() {(filterDateBeginStr), (filterDateEndStr)})

        _docFinalCbList = _context.List(search, Nothing)

        ' Nothing means retrieval failed and zero means the range is empty; both hide the progress
        ' bar and stop before any grid row is added.
        If IsNothing(_docFinalCbList) Then
            BrirobexComponents.MessageBox.Show("Erro ao obter documentos!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            PgbLoad.Visible = False
            Return
        End If

        If _docFinalCbList.Count = 0 Then
            BrirobexComponents.MessageBox.Show("Não existem documentos!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            PgbLoad.Visible = False
            Return
        End If

        Dim count = 0

        For Each documentCb As Model.DocFinalCbTable In _docFinalCbList.Values

            total += 1

            Dim docFinalLnList As Dictionary(Of String, Model.DocFinalLnTable) = documentCb.GetLines

            ' A header without a line dictionary ends the whole run, leaving rows and totals from
            ' earlier headers on screen.
            If IsNothing(docFinalLnList) Then
                BrirobexComponents.MessageBox.Show("Não existem linhas para o documento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                PgbLoad.Visible = False
                Return
            End If

            Dim validCb As Integer = -1

            Dim totalUnknownLn As Integer = 0
            Dim totalValidLn As Integer = 0
            Dim totalInvalidLn As Integer = 0

            For Each docFinalLn As Model.DocFinalLnTable In docFinalLnList.Values
                Dim img As Image = Nothing

                ' A missing or blank RSHA1 counts as unknown without calling VerifySignature;
                ' otherwise -1 is unknown (yellow), 0 is invalid (red) and any other value is
                ' valid (green).
                If IsNothing(docFinalLn.RSHA1) Then
                    img = My.Resources.amarelo
                    totalUnknownLn += 1
                Else
                    If docFinalLn.RSHA1.Trim = "" Then
                        img = My.Resources.amarelo
                        totalUnknownLn += 1
                    Else
                        validCb = docFinalLn.VerifySignature()
                        If validCb = -1 Then
                            img = My.Resources.amarelo
                            totalUnknownLn += 1
                        Else
                            If validCb = 0 Then
                                img = My.Resources.vermelho
                                totalInvalidLn += 1
                            Else
                                img = My.Resources.verde
                                totalValidLn += 1
                            End If
                        End If
                    End If
                End If

                DgvDocFinalLn.Rows.Add(docFinalLn.EntityId, documentCb.EntityId2, docFinalLn.Linha, img)

            Next

            Dim signatureCb As Integer = -1
            Dim validBothImg As Image = Nothing

            Dim validLn As Integer = -1
            Dim cbImg As Image = Nothing
            ' The lines roll up by priority: any invalid line makes the header red (-1), else any
            ' unknown line makes it yellow (0), else green (1); e.g. valid, unknown, valid gives
            ' yellow and 0. A header with no lines ends up green.
            If totalInvalidLn > 0 Then
                cbImg = My.Resources.vermelho
                validLn = -1
            Else
                If totalUnknownLn > 0 Then
                    cbImg = My.Resources.amarelo
                    validLn = 0
                Else
                    cbImg = My.Resources.verde
                    validLn = 1
                End If
            End If

            ' The header signature is mapped to 1 for valid, -1 for invalid and 0 for unknown,
            ' which differs from VerifySignature's own 1/0/-1 encoding.
            Dim validATCb As Integer

            If IsNothing(documentCb.RSHA1) Then
                validBothImg = My.Resources.amarelo
                validATCb = 0
            Else
                If documentCb.RSHA1.Trim = "" Then
                    validBothImg = My.Resources.amarelo
                    validATCb = 0
                Else
                    signatureCb = documentCb.VerifySignature()
                    If signatureCb = -1 Then
                        validBothImg = My.Resources.amarelo
                        validATCb = 0
                    Else
                        If signatureCb = 0 Then
                            validBothImg = My.Resources.vermelho
                            validATCb = -1
                        Else
                            validBothImg = My.Resources.verde
                            validATCb = 1
                        End If
                    End If
                End If
            End If

            If validATCb = 1 And validLn = 1 Then
                totalValidBoth += 1
            Else
                If validATCb = -1 Or validLn = -1 Then
                    totalInvalidBoth += 1
                Else
                    totalUnknown += 1
                End If
            End If

            ' The hash check is counted apart from the signature totals, so valid plus invalid AT
            ' always equals total.
            Dim validHash As Boolean = documentCb.VerifyHash()
            Dim validHashImg As Image = Nothing
            If Not validHash Then
                validHashImg = My.Resources.vermelho
                totalInvalidAT += 1
            Else
                validHashImg = My.Resources.verde
                totalValidAT += 1
            End If

            DgvDocFinalCb.Rows.Add(documentCb.EntityId, documentCb.EntityId2, validBothImg, cbImg, validHashImg)

            count += 1
            ' The percentage is computed as a Double and converted to Integer with banker's
            ' rounding, e.g. 1 of 3 gives 33 and 2 of 3 gives 67; the last header gives 100.
            PgbLoad.Value = (count * 100) / _docFinalCbList.Count

            ' Totals are refreshed after every header, and DoEvents repaints them and the progress
            ' bar; it also lets other UI events run mid-loop.
            TxtTotal.Text = total
            TxtTotalValid.Text = totalValidBoth
            TxtTotalUnknown.Text = totalUnknown
            TxtTotalInvalid.Text = totalInvalidBoth

            TxtTotalValidAT.Text = totalValidAT
            TxtTotalInvalidAT.Text = totalInvalidAT

            Application.DoEvents()
        Next

        PgbLoad.Visible = False

    End Sub

    Private Sub DgvDocFinalCb_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DgvDocFinalCb.CellClick

        ' Matching needs exactly one selected header row and a filled line grid.
        If DgvDocFinalCb.SelectedRows.Count <> 1 Then
            Return
        End If

        If DgvDocFinalLn.Rows.Count = 0 Then
            Return
        End If

        DgvDocFinalLn.ClearSelection()

        Dim i As Integer
        For i = 0 To DgvDocFinalLn.Rows.Count - 1
            ' Codes are compared as strings. The first match becomes the current cell, which
            ' scrolls it into view; if nothing matches, the line grid stays without a selection.
            If DgvDocFinalLn.Rows(i).Cells("DgvDocFinalLnCode").Value.ToString() = DgvDocFinalCb.SelectedRows(0).Cells("DgvDocFinalCbCode").Value.ToString() Then
                DgvDocFinalLn.CurrentCell = DgvDocFinalLn.Rows(i).Cells("DgvDocFinalLnCode")
                DgvDocFinalLn.Rows(i).Selected = True
                Return
            End If
        Next


    End Sub
End Class
