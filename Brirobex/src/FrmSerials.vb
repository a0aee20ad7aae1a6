' Lists document series from the Serial table as a two-level tree: each series is a bold row of
' fixed-width columns, with a child row holding its description, filtered by a status combo and a
' code text box. Load creates a ModelContext, and Shown opens it, fills the status combo and
' queries. Every filter change, refresh or return from the edit dialog clears and rebuilds the
' whole tree through _LoadData, and any load failure closes the form. Tags chosen while building
' nodes drive colour and weight in the owner-draw handler, and node names carry the series ID that
' double-click reads back. The context lives from Load until FormClosed closes and releases it.
Imports System.Data.SqlClient

Public Class FrmSerials

#Region " Variáveis "

    ''' <summary>
    ''' Created in Load but opened only in Shown, so no query may run before Shown has opened it.
    ''' </summary>
    Private _modelContext As Model.ModelContext = Nothing
    ''' <summary>
    ''' Status captions whose leading number, before the first space, is the key _LoadData switches
    ''' on.
    ''' </summary>
    Private _states() As String = Nothing

#End Region ' Variáveis

#Region " Form "

    Private Sub FrmSerials_Load(sender As Object, e As EventArgs) _
            Handles Me.Load

        _modelContext = New Model.ModelContext(My.Settings.BrirobexConnectionString)
        ' With OwnerDrawText, TrvSerials_DrawNode paints every node's text, so the tag-based
        ' colours and fonts take effect.
        TrvSerials.DrawMode = TreeViewDrawMode.OwnerDrawText
    End Sub

    Private Sub FrmSerials_Shown(sender As Object, e As EventArgs) _
            Handles Me.Shown

        Cursor.Current = Cursors.WaitCursor
        ' If the database can't be opened, the form closes before anything is logged or loaded.
        If _modelContext.Open() = False Then
            BrirobexComponents.MessageBox.Show("Erro Inesperado ao aceder a base de dados!", _
                                            Application.ProductName, _
                                            MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Me.Close()
            Exit Sub
        End If
        Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & _
                                        DateAndTime.Now.ToShortDateString & " - " & _
                                        DateAndTime.Now.ToLongTimeString & " @ " & _
                                        Me.Text & _
                                        " - INICIO")

        ' _LoadInitialData must run first because _LoadData reads the combo's selected item, and
        ' an empty combo would give index -1. Setting that index to 0 also raises
        ' SelectedIndexChanged, so the tree is built there and again by the next call.
        If _LoadInitialData() = False Then
            Me.Close()
            Exit Sub
        End If
        If _LoadData() = False Then
            Me.Close()
            Exit Sub
        End If
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub FrmSerials_FormClosing(sender As Object, e As FormClosingEventArgs) _
            Handles Me.FormClosing

        Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & _
                                        DateAndTime.Now.ToShortDateString & " - " & _
                                        DateAndTime.Now.ToLongTimeString & " @ " & _
                                        Me.Text & _
                                        " - FECHO")
    End Sub

    Private Sub FrmSerials_FormClosed(sender As Object, e As FormClosedEventArgs) _
            Handles Me.FormClosed

        ' FormClosed runs after FormClosing, so the close entry is logged before the context is
        ' shut and the fields are cleared.
        _modelContext.Close()
        _modelContext = Nothing
        _states = Nothing
    End Sub

#End Region ' Form

#Region " TreeView_PaintNode "

    Private Sub TrvSerials_DrawNode(sender As Object, e As DrawTreeNodeEventArgs) _
            Handles TrvSerials.DrawNode

        Dim textColor As Color = Color.Black
        ' Nodes without their own font fall back to the tree's font.
        Dim textFont As Font = If(IsNothing(e.Node.NodeFont), TrvSerials.Font, e.Node.NodeFont)
        Dim backBrush As Brush = Brushes.LightYellow

        textColor = Color.Black
        ' This copy is owned by the handler, so __RestyleFont may dispose it and the final Dispose
        ' never touches the node's or tree's font.
        textFont = New Font(textFont, FontStyle.Regular)

        If IsNothing(e.Node.Tag) = False Then
            ' "SerialDescription" is tested first because every such tag also starts with
            ' "Serial"; in the other order, description rows would be drawn bold.
            If e.Node.Tag.ToString.StartsWith("SerialDescription") = True Then
                textFont = __RestyleFont(textFont, FontStyle.Regular)
            ElseIf e.Node.Tag.ToString.StartsWith("Serial") = True Then
                textFont = __RestyleFont(textFont, FontStyle.Bold)
            End If

            ' Only exact tags change colour; plain "Serial" and "SerialDescription" stay black.
            If e.Node.Tag = "Serial_Inactive" Then
                textColor = Color.Silver
            ElseIf e.Node.Tag = "Serial_ATCode" Then
                textColor = Color.SteelBlue
            ElseIf e.Node.Tag = "Serial_ATCode__IsDefault" Then
                textColor = Color.DarkGreen
            ElseIf e.Node.Tag = "SerialDescription_Inactive" Then
                textColor = Color.Silver
            ElseIf e.Node.Tag = "SerialDescription_ATCode" Then
                textColor = Color.SteelBlue
            ElseIf e.Node.Tag = "SerialDescription_ATCode__IsDefault" Then
                textColor = Color.DarkGreen
            End If
        End If

        ' A selected series row gets a yellow background, and other selected rows keep the
        ' light-yellow default. Unselected rows are filled with the window colour, and text is
        ' then drawn on top without its own background.
        If (e.State And TreeNodeStates.Selected) <> 0 Then
            If e.Node.Tag = "Serial" Or
                e.Node.Tag = "Serial_Inactive" Or
                e.Node.Tag = "Serial_ATCode" Or
                e.Node.Tag = "Serial_ATCode__IsDefault" Then

                backBrush = Brushes.Yellow
            ElseIf e.Node.Tag = "SerialDescription" Or
                    e.Node.Tag = "SerialDescription_Inactive" Or
                    e.Node.Tag = "SerialDescription_ATCode" Or
                    e.Node.Tag = "SerialDescription__IsDefault" Then

                backBrush = Brushes.LightYellow
            End If

            e.Graphics.FillRectangle(backBrush, e.Bounds)

            TextRenderer.DrawText(e.Graphics, e.Node.Text, textFont,
                                  e.Bounds, textColor, Color.Empty,
                                  TextFormatFlags.VerticalCenter)
        Else
            e.Graphics.FillRectangle(SystemBrushes.Window, e.Bounds)

            TextRenderer.DrawText(e.Graphics, e.Node.Text, textFont,
                                  e.Bounds, textColor, Color.Empty,
                                  TextFormatFlags.VerticalCenter)
        End If

        ' A new font is built on each paint, so it is released here to avoid leaking GDI handles.
        textFont.Dispose()
    End Sub

    ''' <summary>
    ''' Takes ownership of oldFont and disposes it, so callers must pass only a font they created
    ''' and must not use it afterwards.
    ''' </summary>
    Private Shared Function __RestyleFont(oldFont As Font, style As FontStyle) As Font
        Dim newFont As New Font(oldFont, style)
        oldFont.Dispose()
        Return newFont
    End Function

    Private Sub TrvSerials_DoubleClick(sender As Object, e As EventArgs) _
        Handles TrvSerials.DoubleClick

        ' Works for a click on either the series row or its description row, since the lookup
        ' climbs to the parent.
        Dim qId As Integer = __GetSerialIDFromTreeSelectedNode()

        ' Zero or -1 means no usable series is selected, so nothing opens.
        If qId > 0 Then

            ' After the modal editor closes, the tree is reloaded so changes show.
            ' TrvDownPayments_DoubleClick handles the same event, so one double-click runs both
            ' methods.
            Dim frm As New FrmSerial(qId)
            frm.ShowDialog(Me)
            BtnToolbarRefresh_Click(sender, e)
        End If

    End Sub

#End Region ' TreeView_PaintNode

#Region " Filtros "

    Private Sub CmbSerialsStatusFilter_SelectedIndexChanged(sender As Object, e As EventArgs) _
            Handles CmbSerialsStatusFilter.SelectedIndexChanged
        If _LoadData() = False Then
            Me.Close()
            Exit Sub
        End If
    End Sub

    Private Sub TxtSerialsTextFilter_TextChanged(sender As Object, e As EventArgs) _
            Handles TxtSerialsTextFilter.TextChanged

        ' Each keystroke reruns the query and rebuilds the tree.
        If _LoadData() = False Then
            Me.Close()
            Exit Sub
        End If
    End Sub

#End Region ' Filtros

#Region " Toolbar "

    Private Sub BtnToolbarNew_Click(sender As Object, e As EventArgs) _
            Handles BtnToolbarNew.Click

        ' Passes 0 where double-click passes a positive series ID, then reloads the tree once the
        ' dialog closes.
        Dim frm As New FrmSerial(0)

        frm.ShowDialog(Me)
        BtnToolbarRefresh_Click(sender, e)
    End Sub

    Private Sub BtnToolbarRefresh_Click(sender As Object, e As EventArgs) _
            Handles BtnToolbarRefresh.Click

        If _LoadData() = False Then
            Me.Close()
            Exit Sub
        End If
    End Sub

    Private Sub BtnToolbarCancel_Click(sender As Object, e As EventArgs) _
            Handles BtnToolbarCancel.Click
    End Sub

#End Region ' Toolbar

#Region " LoadData "

    Private Function _LoadInitialData() As Boolean

        ' On a null list, the method logs, warns and returns False, so Shown closes the form.
        _states = __LoadStates()

        If IsNothing(_states) Then
            Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & _
                                            DateAndTime.Now.ToShortDateString & " - " & _
                                            DateAndTime.Now.ToLongTimeString & " @ " & _
                                            Me.Text & _
                                            " - ERRO - " & _
                                            "Erro ao ler estados!")
            BrirobexComponents.MessageBox.Show("Erro ao ler estados!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If

        With CmbSerialsStatusFilter
            .Items.Clear()
            .Items.AddRange(_states)
            ' Index 0 is "2 - Ativo", so the form opens showing active series only; this
            ' assignment also raises SelectedIndexChanged.
            .SelectedIndex = 0
        End With

        Return True
    End Function

    Private Function _LoadData() As Boolean

        Dim queryOK As Boolean = False
        Dim serialsTable As DataTable = Nothing
        Dim sqlText As String = String.Empty
        Dim sqlParameters As Generic.Dictionary(Of SqlClient.SqlParameter, Object) = Nothing

        ' Cleared before querying, so a failed query leaves an empty tree.
        TrvSerials.Nodes.Clear()

        sqlText &= "SELECT" & vbNewLine
        sqlText &= "    s.ID" & vbNewLine
        sqlText &= "    , s.Code" & vbNewLine
        sqlText &= "    , s.Description" & vbNewLine
        sqlText &= "    , s.Type" & vbNewLine
        sqlText &= "    , s.Period" & vbNewLine
        sqlText &= "    , s.BeginDate" & vbNewLine
        sqlText &= "    , s.EndDate" & vbNewLine
        sqlText &= "    , s.ATCode" & vbNewLine
        sqlText &= "    , s.IsImport" & vbNewLine
        sqlText &= "    , s.IsBoxVAT" & vbNewLine
        sqlText &= "    , s.IsDefault" & vbNewLine
        sqlText &= "    , s.IsActive" & vbNewLine
        sqlText &= "    , s.IsDeleted" & vbNewLine
        sqlText &= "    , s.CreatedAt" & vbNewLine
        sqlText &= "    , s.CreatedBy" & vbNewLine
        sqlText &= "    , s.UpdatedAt" & vbNewLine
        sqlText &= "    , s.UpdatedBy" & vbNewLine
        sqlText &= "    , s.DeletedAt" & vbNewLine
        sqlText &= "    , s.DeletedBy" & vbNewLine
        sqlText &= "FROM Serial s" & vbNewLine
        sqlText &= "WHERE" & vbNewLine
        ' With an empty filter text, the pattern becomes '%%' and matches every non-null Code.
        sqlText &= "        s.Code LIKE '%' + @Filter_Text + '%'" & vbNewLine
        sqlText &= "    AND " & vbNewLine
        ' Two bit parameters express the three choices: both True gives active only, both False
        ' gives inactive only, and True with False gives either. A NULL IsActive matches none of
        ' these.
        sqlText &= "        (s.IsActive = @Filter_IsActive_1 OR s.IsActive = @Filter_IsActive_2)" & vbNewLine
        sqlText &= "ORDER BY s.ID DESC" & vbNewLine

        sqlParameters = New Generic.Dictionary(Of SqlClient.SqlParameter, Object)
        sqlParameters.Add(New SqlParameter("@Filter_Text", SqlDbType.VarChar, 8), TxtSerialsTextFilter.Text.Trim)
        ' Splitting "2 - Ativo" on spaces and taking the first piece yields "2".
        Select Case CmbSerialsStatusFilter.Items.Item(CmbSerialsStatusFilter.SelectedIndex).ToString.Split(CChar(" "))(0)
            Case "2"
                sqlParameters.Add(New SqlParameter("@Filter_IsActive_1", SqlDbType.Bit), True)
                sqlParameters.Add(New SqlParameter("@Filter_IsActive_2", SqlDbType.Bit), True)
            Case "1"
                sqlParameters.Add(New SqlParameter("@Filter_IsActive_1", SqlDbType.Bit), False)
                sqlParameters.Add(New SqlParameter("@Filter_IsActive_2", SqlDbType.Bit), False)
            Case "0"
                sqlParameters.Add(New SqlParameter("@Filter_IsActive_1", SqlDbType.Bit), True)
                sqlParameters.Add(New SqlParameter("@Filter_IsActive_2", SqlDbType.Bit), False)
        End Select

        ' queryOK reports whether the read succeeded; the returned table is used only when it is
        ' True.
        serialsTable = _modelContext.ExecuteReader(sqlText, sqlParameters, queryOK)

        If queryOK = False Then
            BrirobexComponents.MessageBox.Show("Erro ao ler Processos de Adiantamento!", _
                                            Application.ProductName, _
                                            MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            ' The exception is logged and False is returned, and every caller closes the form on
            ' False.
            _modelContext.LogException(_modelContext.LastException)
            Return False
        End If

        Dim __DownPayments As New Generic.Dictionary(Of Integer, Generic.List(Of Data.DataRow))
        Dim treeItemIndex As Integer = 0
        ' treeItemIndex tracks the position of the next top-level node so its description child
        ' can be attached.
        For Each row As DataRow In serialsTable.Rows

            Dim rowDescription As String = "   "
            Dim treeDownPayments As String = String.Empty
            Dim treeCustomer As String = String.Empty

            ' Rows with Code "0" get no node, and treeItemIndex is not advanced for them.
            If row("Code") = "0" Then
                Continue For
            End If

            ' Each column is padded and then cut to a fixed width, for example "FA1" becomes "FA1"
            ' plus 7 spaces, and a 12-character code loses its last 2 characters. Columns are
            ' separated by three spaces.
            rowDescription &= " " & row("Code").ToString.PadRight(10, " "c).Substring(0, 10)
            rowDescription &= "   " & row("Type").ToString.PadRight(13, " "c).Substring(0, 13)
            rowDescription &= "   " & row("Period").ToString.PadRight(13, " "c).Substring(0, 13)
            rowDescription &= "   " & row("BeginDate").ToString.PadRight(10, " "c).Substring(0, 10)
            rowDescription &= "   " & row("EndDate").ToString.PadRight(10, " "c).Substring(0, 10)
            If row("IsImport") = True Then
                rowDescription &= "   " & "X"
            Else
                rowDescription &= "   " & "-"
            End If
            ' Extra spaces widen each flag column past its single X or - mark.
            rowDescription &= "         "
            If row("IsBoxVAT") = True Then
                rowDescription &= "   " & "X"
            Else
                rowDescription &= "   " & "-"
            End If
            rowDescription &= "         "
            ' A NULL IsDefault is shown as "-", the same as False.
            If IsDBNull(row("IsDefault")) = True Then
                rowDescription &= "   " & "-"
            ElseIf row("IsDefault") = True Then
                rowDescription &= "   " & "X"
            Else
                rowDescription &= "   " & "-"
            End If
            rowDescription &= "         "
            rowDescription &= "   " & row("ATCode").ToString.PadRight(15, " "c).Substring(0, 15)

            Dim __treeNSerials As New TreeNode(rowDescription)
            __treeNSerials.Tag = "Serial"
            ' An inactive series always gets "_Inactive", whatever its AT code.
            ' "_ATCode__IsDefault" is chosen only when IsDefault holds True; any other AT code row
            ' gets "_ATCode". These tags are the only input TrvSerials_DrawNode uses for colour and
            ' weight.
            If row("IsActive") = False Then
                __treeNSerials.Tag &= "_Inactive"
            ElseIf IsDBNull(row("ATCode")) = False AndAlso IsDBNull(row("IsDefault")) = False AndAlso row("IsDefault") = True Then
                __treeNSerials.Tag &= "_ATCode__IsDefault"
            ElseIf IsDBNull(row("ATCode")) = False Then
                __treeNSerials.Tag &= "_ATCode"
            End If
            ' The name carries the ID, for example ID 57 gives "SerialID_57", which
            ' __GetSerialIDFromTreeSelectedNode parses back. The description child gets no name.
            __treeNSerials.Name = "SerialID_" & row("ID")
            TrvSerials.Nodes.Add(__treeNSerials)

            treeDownPayments = "          " & row("Description").PadRight(127, " ").Substring(0, 127)
            Dim __treeDownpayments As New TreeNode(treeDownPayments)
            ' The same suffix rule with a "SerialDescription" prefix gives the child its parent's
            ' colour while keeping regular weight.
            __treeDownpayments.Tag = "SerialDescription"
            If row("IsActive") = False Then
                __treeDownpayments.Tag &= "_Inactive"
            ElseIf IsDBNull(row("ATCode")) = False AndAlso IsDBNull(row("IsDefault")) = False AndAlso row("IsDefault") = True Then
                __treeDownpayments.Tag &= "_ATCode__IsDefault"
            ElseIf IsDBNull(row("ATCode")) = False Then
                __treeDownpayments.Tag &= "_ATCode"
            End If
            ' treeItemIndex equals the index of the node just added, because it grows only after
            ' each add.
            TrvSerials.Nodes(treeItemIndex).Nodes.Add(__treeDownpayments)

            treeItemIndex += 1
        Next

        Return True
    End Function

    Private Function __LoadStates() As String()

        ' The order matters: index 0 becomes the default filter, and the number before the space
        ' is the key.
        Dim resutState() As String = {"2 - Ativo", "1 - Inativo", "0 - Todos"}

        Return resutState
    End Function

    Private Function __GetSerialIDFromTreeSelectedNode() As Integer

        Dim result As Integer = 0

        If IsNothing(TrvSerials.SelectedNode) Then
            Return 0
        End If

        ' The tree has two levels, so a description row resolves to its parent series node.
        Dim serialNode As TreeNode = If(IsNothing(TrvSerials.SelectedNode.Parent), TrvSerials.SelectedNode, TrvSerials.SelectedNode.Parent)
        If IsNothing(serialNode) Then
            Return 0
        ElseIf serialNode.Name.IndexOf("SerialID_") = -1 Then
            Return 0
        ElseIf IsNumeric(serialNode.Name.Replace("SerialID_", String.Empty)) = False Then
            Return 0
        End If

        Try
            result = CInt(serialNode.Name.Replace("SerialID_", String.Empty))
        Catch ex As Exception
            Return -1
        End Try

        ' A parsed ID of zero or below is reported as -1, which callers treat like no selection.
        If result <= 0 Then
            Return -1
        End If

        Return result
    End Function

#End Region ' LoadData

    ''' <summary>
    ''' Also bound to TrvSerials.DoubleClick, so it runs on the same double-click as
    ''' TrvSerials_DoubleClick. It reloads the selected series through Model.SerialTable.Refresh. On
    ''' failure it logs and warns without reloading; on success it rebuilds the tree.
    ''' </summary>
    Private Sub TrvDownPayments_DoubleClick(sender As Object, e As EventArgs) _
            Handles TrvSerials.DoubleClick

        Dim qId As Integer = __GetSerialIDFromTreeSelectedNode()

        If qId > 0 Then

            Dim qSerial As New Model.SerialTable(_modelContext, qId, Nothing)
            If qSerial.Refresh = False Then
                Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & _
                                                DateAndTime.Now.ToShortDateString & " - " & _
                                                DateAndTime.Now.ToLongTimeString & " @ " & _
                                                Me.Text & _
                                                " - ERRO - " & _
                                                "Erro ao ler Série de Documentos!")

                BrirobexComponents.MessageBox.Show("Erro ao ler Série de Documentos!", _
                                                Application.ProductName, _
                                                MessageBoxButtons.OK, _
                                                MessageBoxIcon.Exclamation)
                Exit Sub
            End If

            BtnToolbarRefresh_Click(sender, e)
        End If

    End Sub
End Class
