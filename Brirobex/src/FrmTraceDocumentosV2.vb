' Shows, as a tree, how one document relates to the documents it was exported to or from. Each
' top-level node is a numbered group keyed by document type, its children are documents of that
' type, and their children are the document's lines with the rows they map to. The constructor
' only stores the id; Shown opens the model context, reads the document and its export tracking,
' and builds the tree; Closed closes the context that Shown opened.
Imports System.Drawing.Drawing2D
Imports System.ComponentModel
Imports MessageBox = BrirobexComponents.MessageBox

Public Class FrmTraceDocumentosV2

    ''' <summary>
    ''' Created and opened in the Shown handler, reused for every table read while the tree is
    ''' built, and closed in the Closed handler.
    ''' </summary>
    Dim _modelContext As Brirobex.Model.ModelContext
    ''' <summary>
    ''' Id of the document being traced; it is passed as the second constructor argument of
    ''' DocumentoCbTable.
    ''' </summary>
    Dim _id As Long

    ''' <summary>
    ''' Only stores the id; no database access happens until the form is shown.
    ''' </summary>
    Public Sub New(ByVal id As Long)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        _id = id

    End Sub

    Private Sub FrmTraceDocumentosV2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.WindowState = FormWindowState.Normal
        Principal.Refresh()
    End Sub


    ''' <summary>
    ''' All reading and tree building run here, after the form is first displayed. Any error shows a
    ''' message and leaves the sub, so the tree may stay empty or partly filled.
    ''' </summary>
    Private Sub FrmTraceDocumentosV2_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown

        '************************************************
        'DEFINIÇÕES INICIAIS / ABERTURA DA BASE DE DADOS
        '************************************************

        _modelContext = New Brirobex.Model.ModelContext(My.Settings.BrirobexConnectionString)

        If _modelContext.Open = False Then
            ' Log entry format: user, date, time, form title, the step "INICIO" and the error
            ' text.
            Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & "INICIO" & " - " & "Erro ao aceder a base de dados!")
            MessageBox.Show("Erro ao aceder a base de dados!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            ' This is the only failure that closes the form; later errors only show a message and
            ' leave the form open.
            Me.Close()
            Exit Sub
        End If

        '***********************************
        ' LER DOCUMENTO
        '***********************************

        Dim documentoCb As Brirobex.Model.DocumentoCbTable
        documentoCb = New Brirobex.Model.DocumentoCbTable(_modelContext, Me._id, Nothing)
        ' On failure the form stays open with an empty tree.
        If documentoCb.Refresh = False Then
            MessageBox.Show("Erro ao ler documento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If


        '***********************************
        ' LER EXPORTAÇÕES
        '***********************************

        Dim de As Brirobex.Model.DocumentExportTable
        ' Filled alongside tr and keyed by type id, then document id, then line id. Each value is
        ' a pair of comma-separated lists: row ids (Key) and labels (Value).
        Dim documentTrackingExport As Dictionary(Of Integer, Dictionary(Of Long, Dictionary(Of Long, KeyValuePair(Of String, String))))
        ' Keyed by type id, then document id. Each value is either "---" or a string such as
        ' "1N@ABC 12", which is a digit, a status letter, "@" and display text.
        Dim tr As Dictionary(Of Integer, Dictionary(Of Long, String))

        de = New Brirobex.Model.DocumentExportTable(Me._modelContext, Nothing, Nothing)
        de.Init()
        ' Starts as Nothing; if it is still Nothing after the call, no line gets an export column
        ' (see the check before the line loop).
        documentTrackingExport = Nothing
        tr = de.DocumentTracking2(documentoCb, documentTrackingExport)
        If IsNothing(tr) = True Then
            MessageBox.Show("Erro ao ler tabela de exportações!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        If tr.Count = 0 Then
            MessageBox.Show("Erro ao ler tabela de exportações #2!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        ' Guarantees the first group has at least one entry, because the "---" tests below index
        ' its first value without further checks.
        If tr.Item(tr.Keys.ElementAtOrDefault(0)).Count = 0 Then
            MessageBox.Show("Erro ao ler tabela de exportações #3", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        ' Clearing happens before BeginUpdate, so an earlier tree is removed even if a later step
        ' fails.
        TlvTracking.Nodes.Clear()

        TlvTracking.BeginUpdate()

        TlvTracking.SuspendLayout()
        ' Any Exit Sub inside this block still runs the Finally part, so the control always gets
        ' ResumeLayout and EndUpdate.
        Try

        Dim i As Integer
        i = 1
        For Each x As KeyValuePair(Of Integer, Dictionary(Of Long, String)) In tr

            Dim node As WinControls.ListView.TreeListNode
            ' Groups are labelled 1, 2, 3… in the dictionary's enumeration order.
            node = New WinControls.ListView.TreeListNode(i.ToString)
            node.Font = New Font("Consolas", 8, FontStyle.Bold)
            node.ImageIndex = 1
            node.SelectedImageIndex = 1
            node.ExpandAll()

            Dim abr As Brirobex.Model.TiposDocumentosTable
            abr = Nothing
            ' The test reads the first value of the first group, not of x, so every group takes
            ' the same branch. When there are exports, the type of group x is read from x.Key and
            ' must have a non-empty abbreviation.
            If tr.Item(tr.Keys.ElementAtOrDefault(0)).Item(tr.Item(tr.Keys.ElementAtOrDefault(0)).Keys.ElementAtOrDefault(0)) <> "---" Then
                abr = New Brirobex.Model.TiposDocumentosTable(Me._modelContext, Nothing, x.Key)
                If abr.Refresh() = False Then
                    MessageBox.Show("Erro ao ler tipo de documento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End If
                If IsNothing(abr.Abreviatura) Then
                    MessageBox.Show("Erro ao ler obter abreviatura de tipo de documento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End If
                If abr.Abreviatura.Trim.Length = 0 Then
                    MessageBox.Show("Erro ao ler obter abreviatura de tipo de documento (vazio)!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End If
            End If

            'ESTE DOCUMENTO NÃO TEM EXPORTAÇÕES
            If tr.Item(tr.Keys.ElementAtOrDefault(0)).Item(tr.Item(tr.Keys.ElementAtOrDefault(0)).Keys.ElementAtOrDefault(0)) = "---" Then

                ' With no exports, the type comes from the traced document itself, and one child
                ' node describing that document is built.
                abr = documentoCb.GetTipoDocumento
                If IsNothing(abr) Then
                    MessageBox.Show("Erro ao ler tipo de documento (" & documentoCb.EntityId2 & ")!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End If
                If IsNothing(abr.EntityId) Then
                    MessageBox.Show("Erro ao ler tipo de documento (não encontrado) (" & documentoCb.EntityId2 & ")!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End If

                node.SubItems.Add(abr.Abreviatura.Trim)

                Dim nodeAux As WinControls.ListView.TreeListNode
                nodeAux = New WinControls.ListView.TreeListNode(String.Empty.ToString)

                nodeAux.SubItems.Add(String.Empty)
                nodeAux.SubItems.Add(documentoCb.Codigo)
                nodeAux.SubItems.Add(String.Empty)
                ' The fourth sub-item is "OK" when the document is marked to be issued and "--"
                ' otherwise.
                nodeAux.SubItems.Add(If(documentoCb.Emitir, "OK", "--"))
                nodeAux.SubItems.Add(documentoCb.InvoiceStatus)
                nodeAux.Font = New Font("Consolas", 8, FontStyle.Bold)
                nodeAux.ImageIndex = 2
                nodeAux.SelectedImageIndex = 2
                nodeAux.ExpandAll()

                ' Status "A" switches the node to image 0; every other status keeps image 2.
                If documentoCb.InvoiceStatus = "A" Then
                    nodeAux.ImageIndex = 0
                    nodeAux.SelectedImageIndex = 0
                End If

                node.Nodes.Add(nodeAux)

            Else


                node.SubItems.Add(abr.Abreviatura.Trim)

                ' Each entry is one document of this type. Its value is checked step by step: not
                ' Nothing, not blank, containing "@", exactly two parts, a two-character prefix, a
                ' numeric first character and a status of A, N or E.
                For Each y As KeyValuePair(Of Long, String) In x.Value

                    If IsNothing(y.Value) Then
                        MessageBox.Show("Erro ao ler obter informação de documento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Exit Sub
                    End If
                    If y.Value.Trim.Length = 0 Then
                        MessageBox.Show("Erro ao ler obter informação de documento (vazio)!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Exit Sub
                    End If
                    If y.Value.Trim.IndexOf("@") = -1 Then
                        MessageBox.Show("Erro ao ler obter informação de documento (dados incorretos)!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Exit Sub
                    End If
                    Dim item2 As String()
                    item2 = y.Value.Trim.Split("@")
                    ' Exactly one "@" is allowed, so the display text itself cannot contain "@".
                    If item2.Count <> 2 Then
                        MessageBox.Show("Erro ao ler obter informação de documento (dados incorretos #2)!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Exit Sub
                    End If
                    If item2(0).Length <> 2 Then
                        MessageBox.Show("Erro ao ler obter informação de documento (dados incorretos #3)!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Exit Sub
                    End If

                    If IsNumeric(item2(0)(0).ToString) = False Then
                        MessageBox.Show("Erro ao ler obter informação de documento (dados incorretos #4)!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Exit Sub
                    End If
                    If item2(0)(1) <> "A" And item2(0)(1) <> "N" And item2(0)(1) <> "E" Then
                        MessageBox.Show("Erro ao ler obter informação de documento (dados incorretos #5)!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Exit Sub
                    End If

                    Dim emitir As Integer
                    ' Example: "1N@ABC 12" gives emitir 1, status "N" and text "ABC 12", which
                    ' shows as "Final" and "Normal".
                    emitir = CInt(item2(0)(0).ToString)
                    Dim invoiceStatus As String
                    invoiceStatus = item2(0)(1).ToString
                    Dim texto As String
                    texto = item2(1)

                    Dim objDoc As WinControls.ListView.TreeListNode
                    objDoc = New WinControls.ListView.TreeListNode(String.Empty.ToString)

                    objDoc.SubItems.Add(String.Empty)
                    objDoc.SubItems.Add(texto)
                    objDoc.SubItems.Add(String.Empty)
                    objDoc.SubItems.Add(If(emitir <> 0, "Final", "Temp"))
                    ' E maps to "Eliminado", A to "Anulado" and anything else to "Normal"; the raw
                    ' letter is also kept in the next sub-item.
                    objDoc.SubItems.Add(If(invoiceStatus = "E", "Eliminado", If(invoiceStatus = "A", "Anulado", "Normal")))
                    objDoc.SubItems.Add(invoiceStatus)
                    ' A leading digit of 0 means a temporary document, which is drawn in gray.
                    If emitir = "0" Then
                        objDoc.ForeColor = Color.Gray
                    End If
                    ' The node for the traced document itself is highlighted in bold with a cyan
                    ' background.
                    If y.Key.ToString = documentoCb.EntityId.ToString Then
                        objDoc.Font = New Font("Consolas", 8, FontStyle.Bold)
                        objDoc.BackColor = Color.Cyan
                    Else
                        objDoc.Font = New Font("Consolas", 8, FontStyle.Regular)
                    End If

                    objDoc.ImageIndex = 2
                    objDoc.SelectedImageIndex = 2
                    objDoc.ExpandAll()

                    ' Both cancelled (A, yellow) and eliminated (E, red) documents use image 0. A
                    ' red or yellow colour set here replaces the cyan highlight.
                    If invoiceStatus = "A" Then
                        objDoc.ImageIndex = 0
                        objDoc.SelectedImageIndex = 0
                        objDoc.BackColor = Color.Yellow
                    ElseIf invoiceStatus = "E" Then
                        objDoc.ImageIndex = 0
                        objDoc.SelectedImageIndex = 0
                        objDoc.BackColor = Color.Red
                    End If

                    '***********************************
                    ' LER LINHAS DO DOCUMENTO
                    '***********************************

                    Dim documentoLn As Dictionary(Of String, Brirobex.Model.DocumentoLnTable)
                    documentoLn = Nothing

                    ' Eliminated documents are not read again; an empty dictionary means no line
                    ' nodes are added for them.
                    If invoiceStatus = "E" Then

                        documentoLn = New Dictionary(Of String, Brirobex.Model.DocumentoLnTable)

                    Else

                        Dim documentoCb2 As Brirobex.Model.DocumentoCbTable
                        ' Each listed document is loaded by its own id (y.Key) so its lines can be
                        ' shown.
                        documentoCb2 = New Brirobex.Model.DocumentoCbTable(Me._modelContext, y.Key, Nothing)
                        If documentoCb2.Refresh = False Then
                            MessageBox.Show("Erro ao ler documento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            Exit Sub
                        End If

                        documentoLn = documentoCb2.GetLines
                        If IsNothing(documentoLn) Then
                            MessageBox.Show("Erro ao ler corpo do documento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            Exit Sub
                        End If

                    End If

                    If documentoLn.Count > 0 And IsNothing(documentTrackingExport) = False Then
                        For Each z As KeyValuePair(Of String, Brirobex.Model.DocumentoLnTable) In documentoLn
                            Dim objLinha As WinControls.ListView.TreeListNode
                            objLinha = New WinControls.ListView.TreeListNode(String.Empty.ToString)
                            objLinha.SubItems.Add(String.Empty)
                            objLinha.SubItems.Add("    " + z.Value.Linha.ToString.Trim.PadLeft(3, " ").Substring(0, 3) + " - " + z.Value.Descricao.Trim.PadRight(45, " ").Substring(0, 45) + " " + z.Value.Quantidade.ToString.Trim.PadLeft(10, ".").Substring(0, 10))


                            ' The lookup is by type id, document id, and then the id of this line.
                            ' Only the first matching entry adds a column.
                            If documentTrackingExport.Keys.Contains(CInt(abr.EntityId)) = True Then
                                If documentTrackingExport(CInt(abr.EntityId)).Keys.Contains(y.Key) = True Then
                                    If documentTrackingExport(CInt(abr.EntityId))(y.Key).Count > 0 Then

                                        For Each t In documentTrackingExport(CInt(abr.EntityId))(y.Key)

                                            If z.Value.EntityId = t.Key Then

                                                If t.Value.Key.Trim.Length > 0 Then

                                                    ' Row ids and labels are paired by position.
                                                    ' Example: Key "10,11" and Value "DOC A,DOC B" give
                                                    ' "DOC A" padded to 12, " # ", line of row 10, " |
                                                    ' ", then the same for row 11. If a row's Linha is
                                                    ' Nothing, "???" is shown instead.
                                                    Dim rr As String() = t.Value.Key.Split(",")
                                                    Dim ll As String() = t.Value.Value.Split(",")
                                                    Dim txt As String = String.Empty
                                                    Dim cntr As Integer
                                                    For cntr = 0 To rr.Count - 1
                                                        Dim a As New Brirobex.Model.DocumentoLnTable(Me._modelContext, rr(cntr), Nothing)
                                                        a.Refresh()
                                                        txt = txt + ll(cntr).Trim.PadRight(12, " ").Substring(0, 12) & " # " & If(IsNothing(a.Linha), "???", a.Linha)
                                                        If cntr < (rr.Count - 1) Then
                                                            txt = txt + " | "
                                                        End If
                                                    Next

                                                    objLinha.SubItems.Add(txt)

                                                End If

                                                ' Stops after the first matching line entry, so each
                                                ' line gets at most one export column.
                                                Exit For

                                            End If

                                        Next

                                    End If

                                End If
                            End If

                            objLinha.Font = New Font("Consolas", 7, FontStyle.Regular)
                            objLinha.ForeColor = Color.DarkSlateGray
                            objDoc.Nodes.Add(objLinha)
                            ' The document node is collapsed after each line is added, so its
                            ' lines start hidden.
                            objDoc.CollapseAll()

                        Next
                    End If

                    node.Nodes.Add(objDoc)

                Next

            End If

            TlvTracking.Nodes.Add(node)

            i = i + 1

        Next

        TlvTracking.CheckBoxes = False
        ' Check boxes are turned off, then the first node is marked checked.
        If TlvTracking.Nodes.Count > 0 Then TlvTracking.Nodes.Item(0).Checked = True

        ' Adds 100 blank nodes after the real groups, so the list always ends with 100 empty rows.
        For c As Integer = 1 To 100
            Dim objEmpty As WinControls.ListView.TreeListNode
            objEmpty = New WinControls.ListView.TreeListNode(String.Empty)
            TlvTracking.Nodes.Add(objEmpty)
        Next

        Finally
        TlvTracking.ResumeLayout()
        TlvTracking.EndUpdate()
        End Try

        TlvTracking.Scrollable = True

    End Sub

    Private Sub FrmTraceDocumentosV2_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        ' Closes the context created in Shown. The context is also created when opening it failed,
        ' so this call runs in that case too.
        _modelContext.Close()
    End Sub

End Class
