''' <summary>
''' Maintains bills (LETRAS_CB rows) and their renewals (LETRAS_LN rows) through bound grids and
''' edit boxes, and prints three FastReport reports from them. Each table's grid is hidden while a
''' row is edited in the boxes, and it comes back on save or cancel. NewLetra is set by adding a
''' bill and cleared by load, save, cancel and opening a bill; it decides whether saving stamps the
''' creator as well as the modifier. The constructor's mode string decides whether a double-clicked
''' bill opens here for editing or is handed back to the caller with DialogResult.OK. Optional code,
''' client and value given to the constructor are copied into the boxes of each newly added bill.
''' </summary>
Public Class Letras

    ''' <summary>
    ''' Mode from the constructor: "Create" makes double-clicking a bill open it here; any other
    ''' value makes the form close and return the current bill to its caller.
    ''' </summary>
    Dim TpEntrada As String
    ''' <summary>
    ''' True only between adding a bill and saving, cancelling or opening one; the save handler uses
    ''' it to fill the Created box as well as the Modified box.
    ''' </summary>
    Dim NewLetra As Boolean = False
    ''' <summary>
    ''' Defaults for a new bill's code, client and value; each is "" unless the caller passes it, so
    ''' by default the boxes of a new bill stay blank.
    ''' </summary>
    Dim LCodigo As String
    Dim LCliente As String
    Dim LValor As String

    Sub New(ByVal Tp_Entrada As String, Optional ByVal Codigo As String = "", Optional ByVal Cliente As String = "", Optional ByVal Valor As String = "")
        TpEntrada = Tp_Entrada
        LCodigo = Codigo
        LCliente = Cliente
        LValor = Valor
        InitializeComponent()
    End Sub


    ''' <summary>
    ''' Checks bank, code, value and client in that order and stops at the first empty one with a
    ''' warning. Trim makes a box holding only spaces count as empty, while the bank test compares
    ''' the combo text untrimmed.
    ''' </summary>
    Private Sub LETRAS_CBBindingNavigatorSaveItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LETRAS_CBBindingNavigatorSaveItem.Click

        Dim Hora As String
        Dim Minuto As String
        Dim Dia As String
        Dim Mes As String

        If BancoComboBox.Text = "" Then
            BrirobexComponents.MessageBox.Show("Não seleccionou nenhum banco!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        If Trim(CodigoTextBox.Text) = "" Then
            BrirobexComponents.MessageBox.Show("Não introduziu o número da letra!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        If Trim(ValorTextBox.Text) = "" Then
            BrirobexComponents.MessageBox.Show("Não introduziu o valor da letra!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        If Trim(ClienteTextBox.Text) = "" Then
            BrirobexComponents.MessageBox.Show("Não introduziu o cliente da letra!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        ' WriteValue pushes each picker's date into the bound row now, before the dates are
        ' compared and the row is committed.
        DataLetraDateTimePicker.DataBindings(0).WriteValue()
        DataVencimentoDateTimePicker.DataBindings(0).WriteValue()

        ' Equal dates pass; only a due date strictly earlier than the bill date is refused, and
        ' then nothing is saved.
        If CDate(DataVencimentoDateTimePicker.Text) < CDate(DataLetraDateTimePicker.Text) Then
            BrirobexComponents.MessageBox.Show("A data de vencimento não pode ser inferior à data da letra!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        ' Each part is zero-padded to two digits by hand: hour 7 and minute 5 give "07:05", day 3
        ' and month 9 give "03/09"; the year is used as it comes.
        Hora = Date.Now.Hour.ToString
        If Hora.Length = 1 Then
            Hora = "0" & Hora
        End If

        Minuto = Date.Now.Minute.ToString
        If Minuto.Length = 1 Then
            Minuto = "0" & Minuto
        End If

        Dia = Date.Now.Date.Day.ToString
        If Dia.Length = 1 Then
            Dia = "0" & Dia
        End If

        Mes = Date.Now.Date.Month.ToString
        If Mes.Length = 1 Then
            Mes = "0" & Mes
        End If

        ' A new bill gets the same stamp in Created and Modified; an existing bill keeps its
        ' Created text and only Modified changes. The stamp reads user " : " dd/mm/yyyy " - "
        ' hh:mm.
        If NewLetra Then
            CriadoTextBox.Text = Principal.lblUser.Text + " : " + Dia + "/" + Mes + "/" + Date.Now.Date.Year.ToString + " - " + Hora + ":" + Minuto
            ModificadoTextBox.Text = Principal.lblUser.Text + " : " + Dia + "/" + Mes + "/" + Date.Now.Date.Year.ToString + " - " + Hora + ":" + Minuto
        Else
            ModificadoTextBox.Text = Principal.lblUser.Text + " : " + Dia + "/" + Mes + "/" + Date.Now.Date.Year.ToString + " - " + Hora + ":" + Minuto
        End If

        ' Validate closes pending edits in the controls, EndEdit commits the current row to the
        ' DataTable, and only then Update sends the table's added, changed and deleted rows to the
        ' database, so the typed values are in the row before it is written.
        Me.Validate()

        Me.LETRAS_CBBindingSource.EndEdit()

        Me.LETRAS_CBTableAdapter.Update(Me.BrirobexDataset.LETRAS_CB)
        ' The saved bill now has its database ID: the boxes and the renewals' list (kept on the old,
        ' temporary ID under Mono) are read again from the row.
        Me.LETRAS_CBBindingSource.ResetBindings(False)

        ' The grid comes back and NewLetra clears, so saving the same bill again is treated as an
        ' edit and leaves Created alone.
        Me.LETRAS_CBDataGridView.Visible = True

        NewLetra = False

    End Sub

    ''' <summary>
    ''' Fills banks, bills and renewals into the shared dataset; both bank adapters fill the same
    ''' BANCOS table.
    ''' </summary>
    Private Sub Letras_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.WindowState = FormWindowState.Normal

        Principal.Refresh()

        Me.BANCOSTableAdapter.Fill(Me.BrirobexDataset.BANCOS)
        Me.BancosTableAdapter1.Fill(Me.BrirobexDataset.BANCOS)

        Me.LETRAS_CBTableAdapter.Fill(Me.BrirobexDataset.LETRAS_CB)

        Me.LETRAS_LNTableAdapter.Fill(Me.BrirobexDataset.LETRAS_LN)

        NewLetra = False

    End Sub

    ''' <summary>
    ''' Lets through digits, comma, dot and control keys such as Backspace, and swallows any other
    ''' key. A dot is swallowed too and a comma is sent instead, so typing "12.5" leaves "12,5" in
    ''' the box.
    ''' </summary>
    Private Sub ValorTextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ValorTextBox.KeyPress

        If Not "0123456789,.".IndexOf(e.KeyChar) > -1 Then
            If Not Char.IsControl(e.KeyChar) Then
                e.Handled = True
            End If
        End If

        ' SendKeys raises a new key press for the comma, which this handler then lets through
        ' because comma is in the allowed list.
        If e.KeyChar = "." Then
            e.Handled = True
            System.Windows.Forms.SendKeys.Send(",")
        End If

    End Sub

    ''' <summary>
    ''' Same filter and dot-to-comma swap as ValorTextBox_KeyPress, for the renewal's value box.
    ''' </summary>
    Private Sub ValorTextBox1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ValorTextBox1.KeyPress

        If Not "0123456789,.".IndexOf(e.KeyChar) > -1 Then
            If Not Char.IsControl(e.KeyChar) Then
                e.Handled = True
            End If
        End If

        If e.KeyChar = "." Then
            e.Handled = True
            System.Windows.Forms.SendKeys.Send(",")
        End If

    End Sub

    ''' <summary>
    ''' Same filter and swap, for the cheque value box.
    ''' </summary>
    Private Sub ValorChequeTextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ValorChequeTextBox.KeyPress

        If Not "0123456789,.".IndexOf(e.KeyChar) > -1 Then
            If Not Char.IsControl(e.KeyChar) Then
                e.Handled = True
            End If
        End If

        If e.KeyChar = "." Then
            e.Handled = True
            System.Windows.Forms.SendKeys.Send(",")
        End If

    End Sub

    ''' <summary>
    ''' Same filter and swap, for the cheque number box, which therefore also accepts comma.
    ''' </summary>
    Private Sub NumChequeTextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles NumChequeTextBox.KeyPress

        If Not "0123456789,.".IndexOf(e.KeyChar) > -1 Then
            If Not Char.IsControl(e.KeyChar) Then
                e.Handled = True
            End If
        End If

        If e.KeyChar = "." Then
            e.Handled = True
            System.Windows.Forms.SendKeys.Send(",")
        End If

    End Sub

    ''' <summary>
    ''' Saves the renewals with the same date check and time stamp as the bill's save, then commits
    ''' and updates the LETRAS_LN table. None of the bill's required-field checks run here.
    ''' </summary>
    Private Sub ToolStripButton6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton6.Click

        Dim Hora As String
        Dim Minuto As String
        Dim Dia As String
        Dim Mes As String

        ' Pushes both renewal dates into the bound row before they are compared.
        DataLetraDateTimePicker1.DataBindings(0).WriteValue()
        DataVencimentoDateTimePicker1.DataBindings(0).WriteValue()

        If CDate(DataVencimentoDateTimePicker1.Text) < CDate(DataLetraDateTimePicker1.Text) Then
            BrirobexComponents.MessageBox.Show("A data de vencimento não pode ser inferior à data da letra!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        Hora = Date.Now.Hour.ToString
        If Hora.Length = 1 Then
            Hora = "0" & Hora
        End If

        Minuto = Date.Now.Minute.ToString
        If Minuto.Length = 1 Then
            Minuto = "0" & Minuto
        End If

        Dia = Date.Now.Date.Day.ToString
        If Dia.Length = 1 Then
            Dia = "0" & Dia
        End If

        Mes = Date.Now.Date.Month.ToString
        If Mes.Length = 1 Then
            Mes = "0" & Mes
        End If

        ' The stamp is written to the bill's Modified box; this handler neither commits nor
        ' updates LETRAS_CB.
        ModificadoTextBox.Text = Principal.lblUser.Text + " : " + Dia + "/" + Mes + "/" + Date.Now.Date.Year.ToString + " - " + Hora + ":" + Minuto

        Me.Validate()

        Me.LETRAS_LNBindingSource.EndEdit()

        Me.LETRAS_LNTableAdapter.Update(Me.BrirobexDataset.LETRAS_LN)

        Me.LETRAS_LNDataGridView.Visible = True

    End Sub

    ''' <summary>
    ''' Drops uncommitted changes to the current renewal, including a row just added, and shows the
    ''' renewal grid again.
    ''' </summary>
    Private Sub ToolStripButton8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton8.Click

        Me.LETRAS_LNBindingSource.CancelEdit()
        Me.LETRAS_LNDataGridView.Visible = True

    End Sub

    ''' <summary>
    ''' Adds a renewal row and hides the grid so the row is filled in through the boxes.
    ''' </summary>
    Private Sub ToolStripButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton4.Click

        Me.LETRAS_LNBindingSource.AddNew()
        ' Mono shows the new row in the boxes before ID_CB is filled: they read it again, or saving
        ' would write the empty box over ID_CB.
        Me.LETRAS_LNBindingSource.ResetBindings(False)
        Me.LETRAS_LNDataGridView.Visible = False

    End Sub

    ''' <summary>
    ''' Adds a bill, hides the grid and marks the bill as new for the save stamp.
    ''' </summary>
    Private Sub BindingNavigatorAddNewItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BindingNavigatorAddNewItem.Click

        Me.LETRAS_CBBindingSource.AddNew()
        Me.LETRAS_CBDataGridView.Visible = False

        NewLetra = True

        ' Lets pending window messages run before the boxes are written with the caller's
        ' defaults.
        Application.DoEvents()

        ' The boxes are written, not the row, so these values reach the row through the boxes'
        ' bindings when saving; with no constructor values they are blank.
        CodigoTextBox.Text = LCodigo
        ClienteTextBox.Text = LCliente
        ValorTextBox.Text = LValor

    End Sub

    ''' <summary>
    ''' Cancels the renewal edit first, then the bill edit, so both pending rows are dropped;
    ''' NewLetra clears so the next save counts as an edit.
    ''' </summary>
    Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click

        Me.LETRAS_LNBindingSource.CancelEdit()
        Me.LETRAS_CBBindingSource.CancelEdit()
        Me.LETRAS_CBDataGridView.Visible = True

        NewLetra = False

    End Sub

    ''' <summary>
    ''' The content and plain cell double-click events both run this logic, so a double-click
    ''' anywhere in a row works. In "Create" mode the row opens in the boxes for editing; otherwise
    ''' the form closes with OK and the caller reads the current bill.
    ''' </summary>
    Private Sub LETRAS_CBDataGridView_CellContentDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles LETRAS_CBDataGridView.CellContentDoubleClick

        If TpEntrada = "Create" Then
            Me.LETRAS_CBDataGridView.Visible = False
            NewLetra = False
        Else
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        End If

    End Sub

    ''' <summary>
    ''' Same logic as the content double-click handler above.
    ''' </summary>
    Private Sub LETRAS_CBDataGridView_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles LETRAS_CBDataGridView.CellDoubleClick

        If TpEntrada = "Create" Then
            Me.LETRAS_CBDataGridView.Visible = False
            NewLetra = False
        Else
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        End If

    End Sub

    ''' <summary>
    ''' Only a grid error with exactly this message text is silenced; an error with any other text
    ''' still throws.
    ''' </summary>
    Private Sub LETRAS_CBDataGridView_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles LETRAS_CBDataGridView.DataError
        If e.Exception.Message = "O índice 0 não contém um valor." Then
            e.ThrowException = False
        End If
    End Sub

    ''' <summary>
    ''' Hides the renewal grid so the current renewal is edited in the boxes; both double-click
    ''' events do the same.
    ''' </summary>
    Private Sub LETRAS_LNDataGridView_CellContentDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles LETRAS_LNDataGridView.CellContentDoubleClick

        Me.LETRAS_LNDataGridView.Visible = False

    End Sub

    Private Sub LETRAS_LNDataGridView_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles LETRAS_LNDataGridView.CellDoubleClick

        Me.LETRAS_LNDataGridView.Visible = False

    End Sub

    ''' <summary>
    ''' Same exact-message filter as the bill grid's DataError handler.
    ''' </summary>
    Private Sub LETRAS_LNDataGridView_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles LETRAS_LNDataGridView.DataError
        If e.Exception.Message = "O índice 0 não contém um valor." Then
            e.ThrowException = False
        End If
    End Sub

    ''' <summary>
    ''' Opens the client picker as a modal dialog and, on OK, copies the second cell of its current
    ''' row into the client box. The picker is disposed either way, because a form shown with
    ''' ShowDialog is not disposed when it closes.
    ''' </summary>
    Private Sub ButtonX1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonX1.Click

        Dim PickCliente As PickCliente

        PickCliente = New Brirobex.PickCliente("1")

        If PickCliente.ShowDialog = Windows.Forms.DialogResult.OK Then
            ClienteTextBox.Text = PickCliente.CLIENTESDataGridView.CurrentRow.Cells(1).Value.ToString
        End If

        PickCliente.Dispose()

    End Sub

    ''' <summary>
    ''' Prints the current bill with its renewals. Any load failure shows a message in the
    ''' configured language and stops; a language outside the five cases shows nothing but still
    ''' stops.
    ''' </summary>
    Private Sub ToolStripButton7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton7.Click

        Dim rpt = New FastReport.Report

        Try
            rpt.Load(My.Settings.Reports.ToString + "\LetrasLN.frx")

            ' Every connection stored in the report file is pointed at the application's
            ' connection string, so the report reads the same database as the form.
            For c As Integer = 0 To rpt.Dictionary.Connections.Count - 1
                rpt.Dictionary.Connections(c).ConnectionString = My.Settings.BrirobexConnectionString
            Next

        Catch

            Select Case My.Settings.idioma

                Case "de-DE"
                    BrirobexComponents.MessageBox.Show("Ficheiro de relatório não encontrado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Case "fr-FR"
                    BrirobexComponents.MessageBox.Show("Ficheiro de relatório não encontrado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Case "en-EN"
                    BrirobexComponents.MessageBox.Show("Report file not found!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Case "pt-PT"
                    BrirobexComponents.MessageBox.Show("Ficheiro de relatório não encontrado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Case "es-ES"
                    BrirobexComponents.MessageBox.Show("Archivo no encontrado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)

            End Select

            Exit Sub

        End Try

        Try
            ' Codes go into quoted SQL literals with each ' doubled, so a code A'1 becomes 'A''1'.
            ' ADOQuery1 gets renewals by the renewal box's code, and ADOQuery2 gets the bill by
            ' the bill box's code.
            CType(rpt.GetDataSource("ADOQuery1"), FastReport.Data.TableDataSource).SelectCommand = "SELECT * FROM LETRAS_LN WHERE CODIGO = '" + CodigoTextBox1.Text.Replace("'", "''") + "'"
            CType(rpt.GetDataSource("ADOQuery2"), FastReport.Data.TableDataSource).SelectCommand = "SELECT * FROM LETRAS_CB WHERE CODIGO = '" + CodigoTextBox.Text.Replace("'", "''") + "'"
        Catch ex As Exception
            Select Case My.Settings.idioma

                Case "de-DE"
                    BrirobexComponents.MessageBox.Show("Campos de relátório não encontrados!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Case "fr-FR"
                    BrirobexComponents.MessageBox.Show("Campos de relátório não encontradoso!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Case "en-EN"
                    BrirobexComponents.MessageBox.Show("Report filds not found!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Case "pt-PT"
                    BrirobexComponents.MessageBox.Show("Campos de relátório não encontrados!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Case "es-ES"
                    BrirobexComponents.MessageBox.Show("Campos del informe no encuentrados!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)

            End Select

            Exit Sub

        End Try

        ' This preview setting is global to FastReport, so it also holds for every later report
        ' preview in the process.
        FastReport.Utils.Config.PreviewSettings.Buttons = FastReport.PreviewButtons.All
        rpt.Show()

    End Sub

    ''' <summary>
    ''' Prints only the current bill, found by the code in the bill box, with quotes doubled as in
    ''' the renewal report.
    ''' </summary>
    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click

        Dim rpt = New FastReport.Report

        Try
            rpt.Load(My.Settings.Reports.ToString + "\LetrasCB.frx")

            For c As Integer = 0 To rpt.Dictionary.Connections.Count - 1
                rpt.Dictionary.Connections(c).ConnectionString = My.Settings.BrirobexConnectionString
            Next

        Catch

            Select Case My.Settings.idioma

                Case "de-DE"
                    BrirobexComponents.MessageBox.Show("Ficheiro de relatório não encontrado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Case "fr-FR"
                    BrirobexComponents.MessageBox.Show("Ficheiro de relatório não encontrado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Case "en-EN"
                    BrirobexComponents.MessageBox.Show("Report file not found!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Case "pt-PT"
                    BrirobexComponents.MessageBox.Show("Ficheiro de relatório não encontrado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Case "es-ES"
                    BrirobexComponents.MessageBox.Show("Archivo no encontrado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)

            End Select

            Exit Sub

        End Try

        Try
            CType(rpt.GetDataSource("ADOQuery1"), FastReport.Data.TableDataSource).SelectCommand = "SELECT * FROM LETRAS_CB WHERE CODIGO = '" + CodigoTextBox.Text.Replace("'", "''") + "'"
        Catch ex As Exception
            Select Case My.Settings.idioma

                Case "de-DE"
                    BrirobexComponents.MessageBox.Show("Campos de relátório não encontrados!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Case "fr-FR"
                    BrirobexComponents.MessageBox.Show("Campos de relátório não encontradoso!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Case "en-EN"
                    BrirobexComponents.MessageBox.Show("Report filds not found!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Case "pt-PT"
                    BrirobexComponents.MessageBox.Show("Campos de relátório não encontrados!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Case "es-ES"
                    BrirobexComponents.MessageBox.Show("Campos del informe no encuentrados!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)

            End Select

            Exit Sub

        End Try

        FastReport.Utils.Config.PreviewSettings.Buttons = FastReport.PreviewButtons.All
        rpt.Show()

    End Sub

    ''' <summary>
    ''' Portfolio report of bills and renewals due today or later, sorted by due date.
    ''' </summary>
    Private Sub ToolStripButton9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton9.Click

        Dim rpt = New FastReport.Report
        ' Assigning a Date to a String uses the current culture's short date format; the SQL below
        ' parses that text with style 105, dd-mm-yyyy.
        Dim DataHoje As String = Date.Today.Date
        Dim SQLCmd As String

        ' Four parts are joined by UNION ALL: bills due today, renewals due today, bills due later
        ' and renewals due later. Renewals take their client from the bill through ID_CB, and the
        ' right outer join keeps a renewal with no matching bill, leaving its client NULL.
        ' Converting to VARCHAR style 105 and back drops the time, so a due time of 15:30 today
        ' still counts as today. The final ORDER BY sorts all four parts together.
        SQLCmd = "SELECT Codigo, Cliente,  DataVencimento, Valor FROM LETRAS_CB WHERE " & _
                    "(CONVERT(SMALLDATETIME,CONVERT(VARCHAR(10),DataVencimento,105),105) = " & _
                    "CONVERT(SMALLDATETIME, '" & DataHoje & "', 105)) " & _
                    " UNION ALL " & _
                    "SELECT dbo.LETRAS_LN.Codigo, dbo.LETRAS_CB.Cliente, dbo.LETRAS_LN.DataVencimento, dbo.LETRAS_LN.Valor " & _
                    "FROM dbo.LETRAS_CB RIGHT OUTER JOIN " & _
                    " dbo.LETRAS_LN ON dbo.LETRAS_CB.ID = dbo.LETRAS_LN.ID_CB WHERE " & _
                    "(CONVERT(SMALLDATETIME,CONVERT(VARCHAR(10),dbo.LETRAS_LN.DataVencimento,105),105) = " & _
                    "CONVERT(SMALLDATETIME, '" & DataHoje & "', 105))  " & _
                    " UNION ALL  " & _
                    "SELECT Codigo, Cliente,  DataVencimento, Valor FROM LETRAS_CB WHERE " & _
                    "(CONVERT(SMALLDATETIME,CONVERT(VARCHAR(10),DataVencimento,105),105) > " & _
                    "CONVERT(SMALLDATETIME, '" & DataHoje & "', 105)) " & _
                    " UNION ALL   " & _
                    "SELECT dbo.LETRAS_LN.Codigo, dbo.LETRAS_CB.Cliente, dbo.LETRAS_LN.DataVencimento, dbo.LETRAS_LN.Valor " & _
                    " FROM dbo.LETRAS_CB RIGHT OUTER JOIN " & _
                    " dbo.LETRAS_LN ON dbo.LETRAS_CB.ID = dbo.LETRAS_LN.ID_CB  WHERE " & _
                    "(CONVERT(SMALLDATETIME,CONVERT(VARCHAR(10),dbo.LETRAS_LN.DataVencimento,105),105) > " & _
                    "CONVERT(SMALLDATETIME, '" & DataHoje & "', 105))  " & _
                    " order by DataVencimento"

        Try
            rpt.Load(My.Settings.Reports.ToString + "\LetrasCarteira.frx")

            For c As Integer = 0 To rpt.Dictionary.Connections.Count - 1
                rpt.Dictionary.Connections(c).ConnectionString = My.Settings.BrirobexConnectionString
            Next

        Catch

            Select Case My.Settings.idioma

                Case "de-DE"
                    BrirobexComponents.MessageBox.Show("Ficheiro de relatório não encontrado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Case "fr-FR"
                    BrirobexComponents.MessageBox.Show("Ficheiro de relatório não encontrado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Case "en-EN"
                    BrirobexComponents.MessageBox.Show("Report file not found!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Case "pt-PT"
                    BrirobexComponents.MessageBox.Show("Ficheiro de relatório não encontrado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Case "es-ES"
                    BrirobexComponents.MessageBox.Show("Archivo no encontrado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)

            End Select

            Exit Sub

        End Try

        Try
            ' The built query replaces the command of the report's ADOQuery1; a failure here shows
            ' the fields message and stops.
            CType(rpt.GetDataSource("ADOQuery1"), FastReport.Data.TableDataSource).SelectCommand = SQLCmd

        Catch ex As Exception
            Select Case My.Settings.idioma

                Case "de-DE"
                    BrirobexComponents.MessageBox.Show("Campos de relátório não encontrados!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Case "fr-FR"
                    BrirobexComponents.MessageBox.Show("Campos de relátório não encontradoso!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Case "en-EN"
                    BrirobexComponents.MessageBox.Show("Report filds not found!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Case "pt-PT"
                    BrirobexComponents.MessageBox.Show("Campos de relátório não encontrados!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Case "es-ES"
                    BrirobexComponents.MessageBox.Show("Campos del informe no encuentrados!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)

            End Select

            Exit Sub

        End Try

        ' Same global preview setting as in the other two reports.
        FastReport.Utils.Config.PreviewSettings.Buttons = FastReport.PreviewButtons.All
        rpt.Show()

    End Sub
End Class
