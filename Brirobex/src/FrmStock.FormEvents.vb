' Hosts two date pickers in the stock menu strip, opens the database context once the form is
' shown, and reloads the stock header table whenever a filter changes. Load builds the controls
' and hides the grid and menu, Shown opens the context, loads the data and reveals them, and
' Closed closes the context and clears the data. The filter handler runs only while the grid is
' visible, so nothing is queried before Shown succeeds. The grid's style events pick fonts per
' column and colours per row, reusing fonts from a shared cache.
Imports BrirobexComponents
Imports System.Collections.Generic

Partial Public Class FrmStock
 Inherits System.Windows.Forms.Form

#Region "Form Members"

 ''' <summary>
 ''' Cache of derived fonts keyed by base font, style and size, so the per-cell style callbacks
 ''' reuse one Font object instead of creating a new one each time.
 ''' </summary>
 Private ReadOnly _cellFonts As New Dictionary(Of Tuple(Of Font, FontStyle, Single), Font)

 ''' <summary>
 ''' A size of 0 keeps the base font's size. For example, a 9pt base with Bold and size 0 gives a
 ''' 9pt bold font, while size 8 gives an 8pt font of the same family.
 ''' </summary>
 Private Function GetCellFont(baseFont As Font, style As FontStyle, Optional size As Single = 0) As Font
   Dim lKey = Tuple.Create(baseFont, style, size)
   Dim lFont As Font = Nothing
   If Not Me._cellFonts.TryGetValue(lKey, lFont) Then
     lFont = If(size = 0, New Font(baseFont, style), New Font(baseFont.FontFamily, size, style))
     Me._cellFonts.Add(lKey, lFont)
   End If
   Return lFont
 End Function

#End Region

#Region "Form Events"

 Private Sub FrmStock_Load(sender As Object, e As EventArgs) Handles MyBase.Load

   ' Para DateTimePicker

   Dim lDtpDateBegin = New ToolStripControlHost(_dtpDateBegin)
   Dim lDtpDateEnd = New ToolStripControlHost(_dtpDateEnd)

   ' MinDate and MaxDate are set before Value, so the stored filter date is checked against the
   ' final range.
   _dtpDateBegin.Width = 100
   _dtpDateBegin.Format = DateTimePickerFormat.Custom
   _dtpDateBegin.CustomFormat = "yyyy-MM-dd"
   _dtpDateBegin.MinDate = #1/1/2000#
   _dtpDateBegin.MaxDate = #12/31/2050 11:59:59 PM#
   _dtpDateBegin.Value = _stockHeaderFilterDateBegin.Value
   ' The handler is attached only after the initial Value is assigned, so setting up the picker
   ' does not raise a filter change.
   AddHandler _dtpDateBegin.ValueChanged, AddressOf Me._dtpDateBegin_ValueChanged

   _dtpDateEnd.Width = 100
   _dtpDateEnd.Format = DateTimePickerFormat.Custom
   _dtpDateEnd.CustomFormat = "yyyy-MM-dd"
   _dtpDateEnd.MinDate = #1/1/2000#
   _dtpDateEnd.MaxDate = #12/31/2050 11:59:59 PM#
   _dtpDateEnd.Value = _stockHeaderFilterDateEnd.Value
   AddHandler _dtpDateEnd.ValueChanged, AddressOf Me._dtpDateEnd_ValueChanged

   ' Controlos

   Me.MnuStock.SuspendLayout()
   ' Both pickers are added inside one suspend/resume pair, so the menu strip lays itself out
   ' once.
   Me.MnuStock.Items.Add(lDtpDateBegin)
   Me.MnuStock.Items.Add(lDtpDateEnd)
   Me.MnuStock.ResumeLayout()

   LoadFormStruct(True)
   ClearFormData(True)

   ' The grid and menu stay hidden until Shown has loaded data. The filter handler tests the
   ' grid's visibility, so combo events raised during setup do not run queries.
   Me.SgcStockHeader.Visible = False

   MnuStock.Visible = False

   ' Definir permissões para o botão VE e TALNENIX
   'Temporariamente para entrar em produção
   Me.TxtLegend.Text = "Ask | Back | Damaged | Input | Manual | Output | Request"
   ' The context is only created here. It is opened in Shown and closed and released in Closed.
   Me._modelContext = New Model.ModelContext(My.Settings.BrirobexConnectionString)
   ' The two menu items are enabled only when the logged-in user label matches one of two fixed
   ' names.
   If (Principal.lblUser.Text = "Tiago" Or Principal.lblUser.Text = "Administrador") Then
     Me.tsmiValued.Enabled = True
     Me.tsmiTALNENIX.Enabled = True
   Else
     Me.tsmiValued.Enabled = False
     Me.tsmiTALNENIX.Enabled = False
   End If
 End Sub

 Private Sub FrmStock_Shown(sender As Object, e As EventArgs) Handles Me.Shown

   ' Abertura de conexão à base de dados (Entity Framework)

   If Me._modelContext.Open = False Then
     ' If the context fails to open, the user is warned and the form is closed. The startup log
     ' line below is still written afterwards.
     Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - INICIO" & " - Erro ao aceder a base de dados!")
     BrirobexComponents.MessageBox.Show("Erro ao aceder a base de dados!",
               Application.ProductName,
               MessageBoxButtons.OK,
               MessageBoxIcon.Warning)
     Me.Close()

   Else
     LoadFormData(True)
     ChangeFormMode(FormModeEnum.Master, Nothing)

     Me.SgcStockHeader.Visible = True
     MnuStock.Visible = True
   End If

   Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - INICIO")
 End Sub

 Private Sub FrmStock_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

   Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - FECHO")
 End Sub

 Private Sub FrmStock_Closed(sender As Object, e As EventArgs) Handles Me.Closed

   ' The context is set to Nothing after closing, and the text-changed handler checks for Nothing
   ' before querying.
   Me._modelContext.Close()
   Me._modelContext = Nothing

   ClearFormData(True)
 End Sub

 Private Sub BtnToolbarCancel_Click(sender As Object, e As EventArgs) Handles BtnToolbarCancel.Click

   Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - Click: " & BtnToolbarCancel.Name)

   ' In detail mode, Cancel drops the current stock header and returns to the master list. In any
   ' other mode it closes the form.
   If Me._formMode = FormModeEnum.Detail Then
     Me._stockHeader = Nothing
     ChangeFormMode(FormModeEnum.Master, Nothing)

   Else
     Me.Close()
   End If
 End Sub

 Private Sub LblStockFind_DoubleClick(sender As Object, e As EventArgs) Handles LblStockFind.DoubleClick

   Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - DClick: " & LblStockFind.Name)
 End Sub

 Private Sub TxtStockFilter_TextChanged(sender As Object, e As EventArgs)

   ' Reuses the stored filter fields rather than reading the controls, so the query matches the
   ' last filter applied by the combo handler.
   If Not IsNothing(Me._modelContext) Then

     Me._stockHeaderDataTable = LoadStockHeader(Me._stockFilterMaxRows, Me._stockFilterType, Me._stockHeaderFilterDateBegin, Me._stockHeaderFilterDateEnd)
     ' A Nothing table means the read failed. The grid is not reloaded in that case.
     If IsNothing(Me._stockHeaderDataTable) Then
       Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - ERRO" & " - Erro ao ler stocks!")
       BrirobexComponents.MessageBox.Show("Erro ao ler stocks!",
                 Application.ProductName,
                 MessageBoxButtons.OK,
                 MessageBoxIcon.Warning)
       Return
     End If

     LoadControlData(Me.SgcStockHeader, Nothing)
   End If
 End Sub

 Private Sub CmbStockHeaderFilter_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CmbStockMaxRowsFilter.SelectedIndexChanged,
                                                                                                 CmbStockTypeFilter.SelectedIndexChanged,
                                                                                                 CmbStockMaxRowsFilter.TextChanged

   If Me.SgcStockHeader.Visible Then

     ' Keeps only the text before the first '.' or ','. For example, "150.7" gives 150, and
     ' non-numeric text gives 0.
     Me._stockFilterMaxRows = If(IsNumeric(Me.CmbStockMaxRowsFilter.Text),
                                 CInt(Me.CmbStockMaxRowsFilter.Text.Split("."c)(0).Split(","c)(0)),
                                 0)
     ' The type filter is the combo's index, which is -1 when nothing is selected.
     Me._stockFilterType = Me.CmbStockTypeFilter.SelectedIndex
     Me._stockHeaderFilterDateBegin = Me._dtpDateBegin.Value
     Me._stockHeaderFilterDateEnd = Me._dtpDateEnd.Value

     Me._stockHeaderDataTable = LoadStockHeader(Me._stockFilterMaxRows, Me._stockFilterType, Me._stockHeaderFilterDateBegin, Me._stockHeaderFilterDateEnd)
     ' On a failed read, the user is warned and the grid is left without a reload.
     If IsNothing(Me._stockHeaderDataTable) Then
       Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - ERRO" & " - Erro ao ler stocks!")
       BrirobexComponents.MessageBox.Show("Erro ao ler stocks!",
                 Application.ProductName,
                 MessageBoxButtons.OK,
                 MessageBoxIcon.Warning)
       Return
     End If

     LoadControlData(Me.SgcStockHeader, Nothing)
   End If
 End Sub

 Private Sub SgcStockHeader_GetCellStyle(sender As Object, e As DevComponents.DotNetBar.SuperGrid.GridGetCellStyleEventArgs) Handles SgcStockHeader.GetCellStyle
   ' Columns 0–2 are regular, 3–9 bold, 10–15 italic, 16–17 bold, 18–20 regular, 21 bold, and
   ' 22–26 regular at 8pt. Columns 27 and above keep their font. For example, column 12 gets
   ' italic.
   If e.GridCell.ColumnIndex < 3 Then
     e.Style.Font = GetCellFont(e.Style.Font, FontStyle.Regular)
   ElseIf e.GridCell.ColumnIndex < 10 Then
     e.Style.Font = GetCellFont(e.Style.Font, FontStyle.Bold)
   ElseIf e.GridCell.ColumnIndex < 16 Then
     e.Style.Font = GetCellFont(e.Style.Font, FontStyle.Italic)
   ElseIf e.GridCell.ColumnIndex < 18 Then
     e.Style.Font = GetCellFont(e.Style.Font, FontStyle.Bold)
   ElseIf e.GridCell.ColumnIndex < 21 Then
     e.Style.Font = GetCellFont(e.Style.Font, FontStyle.Regular)
   ElseIf e.GridCell.ColumnIndex < 22 Then
     e.Style.Font = GetCellFont(e.Style.Font, FontStyle.Bold)
   ElseIf e.GridCell.ColumnIndex < 27 Then
     e.Style.Font = GetCellFont(e.Style.Font, FontStyle.Regular, 8)
   End If
 End Sub

 Private Sub SgcStockHeader_GetRowCellStyle(sender As Object, e As DevComponents.DotNetBar.SuperGrid.GridGetRowCellStyleEventArgs) Handles SgcStockHeader.GetRowCellStyle

   ' Only the Default style type is coloured, so other style states keep their own look.
   If e.StyleType = DevComponents.DotNetBar.SuperGrid.Style.StyleType.Default Then

     Dim lSgrDoc = DirectCast(e.GridRow, DevComponents.DotNetBar.SuperGrid.GridRow)

     If Not IsNothing(lSgrDoc) Then

       ' Column 26 is tested first, so an "A" there greys the row whatever code column 3 holds.
       ' Otherwise, the first matching code in column 3 picks the colours, and unlisted codes
       ' leave the row unstyled.
       If lSgrDoc.GetCell(26).Value = "A" Then
         e.Style.Background.Color1 = Color.LightGray
         e.Style.TextColor = Color.Gray


       ElseIf lSgrDoc.GetCell(3).Value = "I" Then
         e.Style.Background.Color1 = Color.FromArgb(183, 255, 183)
         e.Style.TextColor = Color.DarkGreen

       ElseIf lSgrDoc.GetCell(3).Value = "O" Then
         e.Style.Background.Color1 = Color.FromArgb(255, 183, 183)
         e.Style.TextColor = Color.DarkRed

       ElseIf lSgrDoc.GetCell(3).Value = "R" Then
         e.Style.Background.Color1 = Color.LightYellow
         e.Style.TextColor = Color.FromArgb(78, 60, 17)

       ElseIf lSgrDoc.GetCell(3).Value = "E" Then
         e.Style.Background.Color1 = Color.FromArgb(175, 255, 250)
         e.Style.TextColor = Color.DarkBlue

       ElseIf lSgrDoc.GetCell(3).Value = "D" Then
         e.Style.Background.Color1 = Color.Beige
         e.Style.TextColor = Color.OrangeRed

       ElseIf lSgrDoc.GetCell(3).Value = "B" Then
         e.Style.Background.Color1 = Color.FromArgb(224, 246, 229)
         e.Style.TextColor = Color.Indigo

       End If

     End If
   End If
 End Sub

#End Region

#Region "SuperGridControl Command CRUD Events"

#End Region

End Class
