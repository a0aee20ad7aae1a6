' Builds the dashboard of the main menu form. Carrega_Grafico sums issued documents per month for
' the current year and the two years before, and binds each year to a series of Chart1. A click on
' a section icon hides the other panels, shows one panel at zero height and starts a timer, whose
' tick then grows that panel and sets the section image in PictureBox19. Hovering over a shortcut
' label highlights it, and a click runs a button on Principal. Verifica_BrirobexOptimizer reads a
' flag from CONFIGURACOES, and Label27_Click uses it to decide whether to start an external
' executable.
Imports System.Data.SqlClient
Partial Public Class MenuPrincipal
    Inherits DevComponents.DotNetBar.Office2007Form

    ''' <summary>
    ''' PictureBox19 is shared by all five timer ticks, so it shows the image of whichever section
    ''' was animated last.
    ''' </summary>
    Friend WithEvents PictureBox19 As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' Declared WithEvents so that the Handles clauses below can attach to them; each label has a
    ''' hover pair (blue and hand cursor, then black and default) and a click handler that runs a
    ''' button on Principal.
    ''' </summary>
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    ''' <summary>
    ''' Clicking this icon opens Panel5 through Timer5, and its image swaps between two resources on
    ''' mouse enter and leave.
    ''' </summary>
    Friend WithEvents PictureBox14 As System.Windows.Forms.PictureBox

    ''' <summary>
    ''' Runs three grouped queries, each filling its own DataSet, and binds each result to one chart
    ''' series named after its year, so the current year can be compared with the same months of the
    ''' two previous years.
    ''' </summary>
    Private Sub Carrega_Grafico()

        'String de Ligação
        Dim conStr As String = My.Settings.BrirobexConnectionString

        ' Current year, every month that has rows; only documents with TIPO_DOC = 1, EMITIR = 1
        ' and an INVOICESTATUS other than 'A' are summed.
        Dim sqlQuery As String = "SELECT MONTH(DataEmissao) AS Meses, SUM(GrandTotal) AS GrandTotal FROM DOCUMENTO_CB WHERE (YEAR(DataEmissao) = YEAR(GETDATE())) AND TIPO_DOC = 1 AND EMITIR = 1 AND INVOICESTATUS <> 'A' GROUP BY MONTH(DataEmissao) ORDER BY Meses"
        ' The previous year is cut at the current month so both series cover the same span: in
        ' May, MONTH(GETDATE()) is 5 and only months 1 to 5 of last year come back.
        Dim sqlQuery_Lastyear As String = "SELECT MONTH(DataEmissao) AS Meses, SUM(GrandTotal) AS GrandTotal FROM DOCUMENTO_CB WHERE (YEAR(DataEmissao) = YEAR(GETDATE()) - 1) AND (MONTH(DataEmissao) <= MONTH(GETDATE()))  AND TIPO_DOC = 1 AND EMITIR = 1 AND INVOICESTATUS <> 'A' GROUP BY MONTH(DataEmissao) ORDER BY Meses"
        ' Same filter and month cut as the previous query, two years back.
        Dim sqlQuery_2year As String = "SELECT MONTH(DataEmissao) AS Meses, SUM(GrandTotal) AS GrandTotal FROM DOCUMENTO_CB WHERE (YEAR(DataEmissao) = YEAR(GETDATE()) - 2) AND (MONTH(DataEmissao) <= MONTH(GETDATE()))  AND TIPO_DOC = 1 AND EMITIR = 1 AND INVOICESTATUS <> 'A' GROUP BY MONTH(DataEmissao) ORDER BY Meses"

        ' One connection is shared by all three commands, so the queries run one after another on
        ' it.
        Dim objConnection As New SqlConnection(conStr)
        Dim objCommand As New SqlCommand(sqlQuery, objConnection)
        Dim objCommand_Lasyear As New SqlCommand(sqlQuery_Lastyear, objConnection)
        Dim objCommand_tyear As New SqlCommand(sqlQuery_2year, objConnection)

        ' Opens database connection
        objCommand.Connection.Open()
        ' The Try starts after Open, so the Finally below closes the connection that was opened,
        ' whether filling and binding succeed or throw.
        Try

        Dim objAdapter As New SqlDataAdapter()
        objAdapter.SelectCommand = objCommand
        Dim objAdapter_lastyear As New SqlDataAdapter()
        objAdapter_lastyear.SelectCommand = objCommand_Lasyear
        Dim objAdapter_2yeage As New SqlDataAdapter()
        objAdapter_2yeage.SelectCommand = objCommand_tyear


        Dim objDataSet As New DataSet()
        Dim objDataSet_lastyear As New DataSet()
        Dim objDataSet_2year As New DataSet()
        ' The adapter leaves an already open connection open after Fill, so the same connection
        ' serves all three fills until the Finally closes it.
        objAdapter.Fill(objDataSet, "DOCUMENTO_CB")
        objAdapter_lastyear.Fill(objDataSet_lastyear, "DOCUMENTO_CB")
        objAdapter_2yeage.Fill(objDataSet_2year, "DOCUMENTO_CB")

        ' Each DataView wraps the only table of its DataSet and is the source the chart binds to.
        Dim objDataView As New DataView(objDataSet.Tables(0))
        Dim objDataView_lastyear As New DataView(objDataSet_lastyear.Tables(0))
        Dim objDataView_2year As New DataView(objDataSet_2year.Tables(0))

        ' The series are renamed to the years, so the legend shows years; in 2024 they become
        ' "2024", "2023" and "2022".
        Chart1.Series("Series 1").Name = DateTime.Today.Year.ToString()
        Chart1.Series("Series 2").Name = (DateTime.Today.Year - 1).ToString()
        Chart1.Series("Series 3").Name = (DateTime.Today.Year - 2).ToString()

        ' The series are looked up by their new year names, since the renames above replaced
        ' "Series 1" to "Series 3". X is the month number and Y the summed GrandTotal, and a month
        ' with no documents has no row and so no point.
        Chart1.Series(DateTime.Today.Year.ToString()).Points.DataBindXY(objDataView, "Meses", objDataView, "GrandTotal")
        Chart1.Series((DateTime.Today.Year - 1).ToString()).Points.DataBindXY(objDataView_lastyear, "Meses", objDataView_lastyear, "GrandTotal")
        Chart1.Series((DateTime.Today.Year - 2).ToString()).Points.DataBindXY(objDataView_2year, "Meses", objDataView_2year, "GrandTotal")



        Finally
        ' Close the connection.
        objCommand.Connection.Close()
        End Try

    End Sub
    ''' <summary>
    ''' Shows only Panel4 and starts Timer4; the panel grows inside Timer4_Tick, about 50 ms after
    ''' this click.
    ''' </summary>
    Private Sub PictureBox15_Click(sender As System.Object, e As System.EventArgs) Handles PictureBox15.Click
        Panel1.Visible = False
        Panel2.Visible = False
        Panel3.Visible = False
        Panel4.Visible = True
        Panel5.Visible = False

        ' Height 0 lets the tick loop grow the panel from nothing; if the height were already
        ' above 347 the loop would not run and the panel would appear at once.
        Panel4.Height = 0
        Timer4.Interval = 50
        Timer4.Enabled = True
    End Sub

    ''' <summary>
    ''' Same sequence as PictureBox15_Click, for Panel5 and Timer5.
    ''' </summary>
    Private Sub PictureBox14_Click(sender As System.Object, e As System.EventArgs) Handles PictureBox14.Click
        Panel1.Visible = False
        Panel2.Visible = False
        Panel3.Visible = False
        Panel4.Visible = False
        Panel5.Visible = True

        Panel5.Height = 0
        Timer5.Interval = 50
        Timer5.Enabled = True
    End Sub

    ''' <summary>
    ''' Restores the icon image and sets the form cursor back to default when the pointer leaves.
    ''' </summary>
    Private Sub PictureBox15_MouseLeave(sender As Object, e As System.EventArgs) Handles PictureBox15.MouseLeave
        PictureBox15.Image = My.Resources.products

        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' The cursor is set on the whole form, not on the picture box, so the leave handler must reset
    ''' it.
    ''' </summary>
    Private Sub PictureBox14_MouseEnter(sender As Object, e As System.EventArgs) Handles PictureBox14.MouseEnter
        PictureBox14.Image = My.Resources.cabinet_gl

        Me.Cursor = Cursors.Hand
    End Sub

    Private Sub PictureBox14_MouseLeave(sender As Object, e As System.EventArgs) Handles PictureBox14.MouseLeave
        PictureBox14.Image = My.Resources.cabinet1

        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Hover highlight used by every shortcut label in this class: blue text and a hand cursor on
    ''' enter, black and default on leave.
    ''' </summary>
    Private Sub Label3_MouseEnter(sender As Object, e As System.EventArgs) Handles Label3.MouseEnter
        Label3.ForeColor = Color.Blue

        Me.Cursor = Cursors.Hand
    End Sub

    Private Sub Label3_MouseLeave(sender As Object, e As System.EventArgs) Handles Label3.MouseLeave
        Label3.ForeColor = Color.Black

        Me.Cursor = Cursors.Default
    End Sub

    Private Sub Label4_MouseEnter(sender As Object, e As System.EventArgs) Handles Label4.MouseEnter
        Label4.ForeColor = Color.Blue

        Me.Cursor = Cursors.Hand
    End Sub

    Private Sub Label4_MouseLeave(sender As Object, e As System.EventArgs) Handles Label4.MouseLeave
        Label4.ForeColor = Color.Black

        Me.Cursor = Cursors.Default
    End Sub


    Private Sub Label5_MouseEnter(sender As Object, e As System.EventArgs) Handles Label5.MouseEnter
        Label5.ForeColor = Color.Blue

        Me.Cursor = Cursors.Hand
    End Sub

    Private Sub Label5_MouseLeave(sender As Object, e As System.EventArgs) Handles Label5.MouseLeave
        Label5.ForeColor = Color.Black

        Me.Cursor = Cursors.Default
    End Sub

    Private Sub Label19_MouseEnter(sender As Object, e As System.EventArgs) Handles Label19.MouseEnter
        Label19.ForeColor = Color.Blue

        Me.Cursor = Cursors.Hand
    End Sub

    Private Sub Label19_MouseLeave(sender As Object, e As System.EventArgs) Handles Label19.MouseLeave, Label18.MouseLeave
        Label19.ForeColor = Color.Black

        Me.Cursor = Cursors.Default
    End Sub

    Private Sub Label18_MouseEnter(sender As Object, e As System.EventArgs) Handles Label18.MouseEnter
        Label18.ForeColor = Color.Blue

        Me.Cursor = Cursors.Hand
    End Sub

    Private Sub Label18_MouseLeave(sender As Object, e As System.EventArgs) Handles Label18.MouseLeave
        Label18.ForeColor = Color.Black

        Me.Cursor = Cursors.Default
    End Sub

    Private Sub Label17_MouseEnter(sender As Object, e As System.EventArgs) Handles Label17.MouseEnter
        Label17.ForeColor = Color.Blue

        Me.Cursor = Cursors.Hand
    End Sub

    Private Sub Label17_MouseLeave(sender As Object, e As System.EventArgs) Handles Label17.MouseLeave
        Label17.ForeColor = Color.Black

        Me.Cursor = Cursors.Default
    End Sub

    Private Sub Label21_MouseEnter(sender As Object, e As System.EventArgs) Handles Label21.MouseEnter
        Label21.ForeColor = Color.Blue

        Me.Cursor = Cursors.Hand
    End Sub

    Private Sub Label21_MouseLeave(sender As Object, e As System.EventArgs) Handles Label21.MouseLeave
        Label21.ForeColor = Color.Black

        Me.Cursor = Cursors.Default
    End Sub

    Private Sub Label20_MouseEnter(sender As Object, e As System.EventArgs) Handles Label20.MouseEnter
        Label20.ForeColor = Color.Blue

        Me.Cursor = Cursors.Hand
    End Sub

    Private Sub Label32_MouseEnter(sender As Object, e As System.EventArgs) Handles Label32.MouseEnter
        Label32.ForeColor = Color.Blue

        Me.Cursor = Cursors.Hand
    End Sub

    Private Sub Label20_MouseLeave(sender As Object, e As System.EventArgs) Handles Label20.MouseLeave
        Label20.ForeColor = Color.Black

        Me.Cursor = Cursors.Default
    End Sub

    Private Sub Label25_MouseEnter(sender As Object, e As System.EventArgs) Handles Label25.MouseEnter
        Label25.ForeColor = Color.Blue

        Me.Cursor = Cursors.Hand
    End Sub

    Private Sub Label25_MouseLeave(sender As Object, e As System.EventArgs) Handles Label25.MouseLeave
        Label25.ForeColor = Color.Black

        Me.Cursor = Cursors.Default
    End Sub

    Private Sub Label24_MouseEnter(sender As Object, e As System.EventArgs) Handles Label24.MouseEnter
        Label24.ForeColor = Color.Blue

        Me.Cursor = Cursors.Hand
    End Sub

    Private Sub Label24_MouseLeave(sender As Object, e As System.EventArgs) Handles Label24.MouseLeave
        Label24.ForeColor = Color.Black

        Me.Cursor = Cursors.Default
    End Sub

    Private Sub Label23_MouseEnter(sender As Object, e As System.EventArgs) Handles Label23.MouseEnter
        Label23.ForeColor = Color.Blue

        Me.Cursor = Cursors.Hand
    End Sub

    Private Sub Label23_MouseLeave(sender As Object, e As System.EventArgs) Handles Label23.MouseLeave
        Label23.ForeColor = Color.Black

        Me.Cursor = Cursors.Default
    End Sub

    Private Sub Label22_MouseEnter(sender As Object, e As System.EventArgs) Handles Label22.MouseEnter
        Label22.ForeColor = Color.Blue

        Me.Cursor = Cursors.Hand
    End Sub

    Private Sub Label22_MouseLeave(sender As Object, e As System.EventArgs) Handles Label22.MouseLeave
        Label22.ForeColor = Color.Black

        Me.Cursor = Cursors.Default
    End Sub

    Private Sub Label8_MouseEnter(sender As Object, e As System.EventArgs) Handles Label8.MouseEnter
        Label8.ForeColor = Color.Blue

        Me.Cursor = Cursors.Hand
    End Sub

    Private Sub Label8_MouseLeave(sender As Object, e As System.EventArgs) Handles Label8.MouseLeave
        Label8.ForeColor = Color.Black

        Me.Cursor = Cursors.Default
    End Sub

    Private Sub Label7_MouseEnter(sender As Object, e As System.EventArgs) Handles Label7.MouseEnter
        Label7.ForeColor = Color.Blue

        Me.Cursor = Cursors.Hand
    End Sub

    Private Sub Label7_MouseLeave(sender As Object, e As System.EventArgs) Handles Label7.MouseLeave
        Label7.ForeColor = Color.Black

        Me.Cursor = Cursors.Default
    End Sub

    Private Sub Label6_MouseEnter(sender As Object, e As System.EventArgs) Handles Label6.MouseEnter
        Label6.ForeColor = Color.Blue

        Me.Cursor = Cursors.Hand
    End Sub

    Private Sub Label6_MouseLeave(sender As Object, e As System.EventArgs) Handles Label6.MouseLeave
        Label6.ForeColor = Color.Black

        Me.Cursor = Cursors.Default
    End Sub

    Private Sub Label10_MouseEnter(sender As Object, e As System.EventArgs) Handles Label10.MouseEnter
        Label10.ForeColor = Color.Blue

        Me.Cursor = Cursors.Hand
    End Sub

    Private Sub Label10_MouseLeave(sender As Object, e As System.EventArgs) Handles Label10.MouseLeave
        Label10.ForeColor = Color.Black

        Me.Cursor = Cursors.Default
    End Sub

    Private Sub Label9_MouseEnter(sender As Object, e As System.EventArgs) Handles Label9.MouseEnter
        Label9.ForeColor = Color.Blue

        Me.Cursor = Cursors.Hand
    End Sub

    Private Sub Label9_MouseLeave(sender As Object, e As System.EventArgs) Handles Label9.MouseLeave
        Label9.ForeColor = Color.Black

        Me.Cursor = Cursors.Default
    End Sub

    Private Sub Label15_MouseEnter(sender As Object, e As System.EventArgs) Handles Label15.MouseEnter
        Label15.ForeColor = Color.Blue

        Me.Cursor = Cursors.Hand
    End Sub

    Private Sub Label15_MouseLeave(sender As Object, e As System.EventArgs) Handles Label15.MouseLeave
        Label15.ForeColor = Color.Black

        Me.Cursor = Cursors.Default
    End Sub


    Private Sub Label28_MouseEnter(sender As Object, e As System.EventArgs) Handles Label28.MouseEnter
        Label28.ForeColor = Color.Blue

        Me.Cursor = Cursors.Hand
    End Sub

    Private Sub Label28_MouseLeave(sender As Object, e As System.EventArgs) Handles Label28.MouseLeave
        Label28.ForeColor = Color.Black

        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Each of the five ticks follows one pattern: set the section image, grow its panel one pixel
    ''' at a time, then disable its timer so the animation runs once per click.
    ''' </summary>
    Private Sub Timer1_Tick(sender As System.Object, e As System.EventArgs) Handles Timer1.Tick
        PictureBox19.Image = My.Resources.cashbox

        Timer1.Interval = 700
        ' Stops once the height passes 347, so a panel starting at 0 takes 348 steps and ends at
        ' height 348.
        While Panel1.Height <= 347
            Panel1.Height += 1
            ' DoEvents lets the form repaint after every step so the growth is visible; it also
            ' processes pending clicks, so a click on another icon during the loop runs its
            ' handler before this loop finishes.
            Application.DoEvents()
        End While

        ' Turning the timer off here keeps the tick from firing again after the panel has reached
        ' full height.
        Timer1.Enabled = False
    End Sub

    ''' <summary>
    ''' Same pattern for Panel2, with the shopping image.
    ''' </summary>
    Private Sub Timer2_Tick(sender As System.Object, e As System.EventArgs) Handles Timer2.Tick
        PictureBox19.Image = My.Resources.shopping1

        Timer2.Interval = 700
        While Panel2.Height <= 347
            Panel2.Height += 1
            Application.DoEvents()
        End While

        Timer2.Enabled = False
    End Sub

    ''' <summary>
    ''' Same pattern for Panel3, with the industria image.
    ''' </summary>
    Private Sub Timer3_Tick(sender As System.Object, e As System.EventArgs) Handles Timer3.Tick
        PictureBox19.Image = My.Resources.industria

        Timer3.Interval = 700
        While Panel3.Height <= 347
            Panel3.Height += 1
            Application.DoEvents()
        End While

        Timer3.Enabled = False
    End Sub

    ''' <summary>
    ''' Same pattern for Panel4, started by PictureBox15_Click.
    ''' </summary>
    Private Sub Timer4_Tick(sender As System.Object, e As System.EventArgs) Handles Timer4.Tick
        PictureBox19.Image = My.Resources.products

        Timer4.Interval = 700
        While Panel4.Height <= 347
            Panel4.Height += 1
            Application.DoEvents()
        End While

        Timer4.Enabled = False
    End Sub

    ''' <summary>
    ''' Same pattern for Panel5, started by PictureBox14_Click.
    ''' </summary>
    Private Sub Timer5_Tick(sender As System.Object, e As System.EventArgs) Handles Timer5.Tick
        PictureBox19.Image = My.Resources.cabinet1

        Timer5.Interval = 700
        While Panel5.Height <= 347
            Panel5.Height += 1
            Application.DoEvents()
        End While

        Timer5.Enabled = False
    End Sub

    ''' <summary>
    ''' Each label click runs the click of one ButtonItem on Principal, so the shortcut and that
    ''' button share one code path; changing what a shortcut opens means changing the ButtonItem
    ''' number here.
    ''' </summary>
    Private Sub Label3_Click(sender As System.Object, e As System.EventArgs) Handles Label3.Click
        Principal.ButtonItem23.RaiseClick()
    End Sub

    Private Sub Label4_Click(sender As System.Object, e As System.EventArgs) Handles Label4.Click
        Principal.ButtonItem28.RaiseClick()
    End Sub

    Private Sub Label5_Click(sender As System.Object, e As System.EventArgs) Handles Label5.Click
        Principal.ButtonItem29.RaiseClick()
    End Sub

    Private Sub Label19_Click(sender As System.Object, e As System.EventArgs) Handles Label19.Click
        Principal.ButtonItem30.RaiseClick()
    End Sub

    Private Sub Label18_Click(sender As System.Object, e As System.EventArgs) Handles Label18.Click
        Principal.ButtonItem31.RaiseClick()
    End Sub

    Private Sub Label17_Click(sender As System.Object, e As System.EventArgs) Handles Label17.Click
        Principal.ButtonItem32.RaiseClick()
    End Sub

    Private Sub Label21_Click(sender As System.Object, e As System.EventArgs) Handles Label21.Click
        Principal.ButtonItem33.RaiseClick()
    End Sub

    Private Sub Label20_Click(sender As System.Object, e As System.EventArgs) Handles Label20.Click
        Principal.ButtonItem34.RaiseClick()
    End Sub

    Private Sub Label25_Click(sender As System.Object, e As System.EventArgs) Handles Label25.Click
        Principal.ButtonItem27.RaiseClick()
    End Sub

    Private Sub Label24_Click(sender As System.Object, e As System.EventArgs) Handles Label24.Click
        Principal.ButtonItem46.RaiseClick()
    End Sub

    Private Sub Label23_Click(sender As System.Object, e As System.EventArgs) Handles Label23.Click
        Principal.ButtonItem52.RaiseClick()
    End Sub

    Private Sub Label22_Click(sender As System.Object, e As System.EventArgs) Handles Label22.Click
        Principal.ButtonItem53.RaiseClick()
    End Sub

    Private Sub Label8_Click(sender As System.Object, e As System.EventArgs) Handles Label8.Click
        Principal.ButtonItem58.RaiseClick()
    End Sub

    Private Sub Label7_Click(sender As System.Object, e As System.EventArgs) Handles Label7.Click
        Principal.ButtonItem59.RaiseClick()
    End Sub

    Private Sub Label12_Click(sender As System.Object, e As System.EventArgs)

    End Sub

    Private Sub Label10_Click(sender As System.Object, e As System.EventArgs) Handles Label10.Click
        Principal.ButtonItem19.RaiseClick()
    End Sub

    Private Sub Label9_Click(sender As System.Object, e As System.EventArgs) Handles Label9.Click
        Principal.ButtonItem20.RaiseClick()
    End Sub

    Private Sub Label15_Click(sender As System.Object, e As System.EventArgs) Handles Label15.Click

        Principal.ButtonItem21.RaiseClick()
    End Sub


    Private Sub Label28_Click(sender As System.Object, e As System.EventArgs) Handles Label28.Click
        Principal.ButtonItem25.RaiseClick()
    End Sub


    ''' <summary>
    ''' Declared without a return type, so it returns Object holding a Boolean; callers compare it
    ''' with True. Any failure gives False after a warning.
    ''' </summary>
    Private Function Verifica_BrirobexOptimizer()

        'Variavel ligação SQL
        Dim sqlCon As SqlConnection = Nothing

        'String de Ligação
        Dim conStr As String = My.Settings.BrirobexConnectionString

        ' Holding the scalar in a Boolean converts the database value when it is assigned.
        Dim result As Boolean

        Try

            'Efectua Ligação SQL
            sqlCon = New SqlConnection(conStr)

            'Efectua instancia ao Objecto CMD
            Dim sqlSelect As New SqlCommand

            'Define o tipo de comando para SQL de texto
            sqlSelect.CommandType = CommandType.Text

            'Define o comando sql a Efectuar
            sqlSelect.CommandText = "SELECT IIO FROM CONFIGURACOES"

            'Define a ligação que o comando tem de utilizar
            sqlSelect.Connection = sqlCon

            'Abre a ligação
            sqlCon.Open()

            ' ExecuteScalar reads only the first column of the first row. No rows gives Nothing,
            ' which converts to False; a NULL comes back as DBNull, whose conversion to Boolean
            ' throws and falls into the Catch.
            result = sqlSelect.ExecuteScalar

            ' Returning inside the Try still runs the Finally, so the connection is closed before
            ' the caller gets the value.
            Return result

        Catch ex As Exception
            ' Covers connection, query and conversion errors alike; the user is warned and the
            ' flag is treated as off.
            BrirobexComponents.MessageBox.Show("Erro ao verificar estado do Brirobex Optimizer!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        Finally
            sqlCon.Close()
        End Try

    End Function

    ''' <summary>
    ''' Starts the external optimizer only when the IIO flag read by Verifica_BrirobexOptimizer is
    ''' True; otherwise it shows a permission message.
    ''' </summary>
    Private Sub Label27_Click(sender As System.Object, e As System.EventArgs)

        If Verifica_BrirobexOptimizer() = True Then
            'Abrir o BrirobexOptimizer.
            Try
                ' The executable is looked up in the application's startup folder; if it can't be
                ' started, the Catch below shows a warning instead of letting the exception
                ' escape.
                Process.Start(Application.StartupPath & "\BrirobexOptimizer.exe")
            Catch
                BrirobexComponents.MessageBox.Show("Erro ao executar optimizador!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End Try
        Else
            ' Shown both when the flag is False and when reading it failed, since the function
            ' returns False in both cases.
            BrirobexComponents.MessageBox.Show("Não tem permissões para utilizar o optimizador indepente!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If

    End Sub

    Private Sub Label11_Click(sender As System.Object, e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Same forwarding pattern, to ButtonItem12.
    ''' </summary>
    Private Sub Label30_Click(sender As System.Object, e As System.EventArgs) Handles Label30.Click
        Principal.ButtonItem12.RaiseClick()
    End Sub

    Private Sub Label31_Click(sender As System.Object, e As System.EventArgs) Handles Label31.Click
        Principal.ButtonItem38.RaiseClick()
    End Sub

    ''' <summary>
    ''' Same hover highlight as the other shortcut labels.
    ''' </summary>
    Private Sub Label31_MouseEnter(sender As Object, e As System.EventArgs) Handles Label31.MouseEnter
        Label31.ForeColor = Color.Blue

        Me.Cursor = Cursors.Hand
    End Sub

    Private Sub Label31_MouseLeave(sender As Object, e As System.EventArgs) Handles Label31.MouseLeave
        Label31.ForeColor = Color.Black

        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Forwards to ButtonItem89; its hover pair is split around the Label20 handlers above and the
    ''' leave handler below.
    ''' </summary>
    Private Sub Label32_Click(sender As System.Object, e As System.EventArgs) Handles Label32.Click
        Principal.ButtonItem89.RaiseClick()
    End Sub

    Private Sub Label32_MouseLeave(sender As Object, e As System.EventArgs) Handles Label32.MouseLeave
        Label32.ForeColor = Color.Black

        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' MouseHover fires only after the pointer rests on the label, so the underline and hand cursor
    ''' appear with a short delay, unlike the MouseEnter labels. A new Font is built from the
    ''' current one because a Font's style can't be changed in place.
    ''' </summary>
    Private Sub LabelX1_MouseHover(sender As Object, e As System.EventArgs) Handles LabelX1.MouseHover
        Me.Cursor = Cursors.Hand
        LabelX1.Font = New System.Drawing.Font(LabelX1.Font, FontStyle.Underline)
    End Sub

    Private Sub LabelX6_MouseHover(sender As Object, e As System.EventArgs) Handles LabelX6.MouseHover
        Me.Cursor = Cursors.Hand
        LabelX6.Font = New System.Drawing.Font(LabelX6.Font, FontStyle.Underline)
    End Sub

    Private Sub LabelX9_MouseHover(sender As Object, e As System.EventArgs) Handles LabelX9.MouseHover
        Me.Cursor = Cursors.Hand
        LabelX9.Font = New System.Drawing.Font(LabelX9.Font, FontStyle.Underline)
    End Sub

    Private Sub LabelX12_MouseHover(sender As Object, e As System.EventArgs) Handles LabelX12.MouseHover
        Me.Cursor = Cursors.Hand
        LabelX12.Font = New System.Drawing.Font(LabelX12.Font, FontStyle.Underline)
    End Sub


    Private Sub LabelX15_MouseHover(sender As Object, e As System.EventArgs) Handles LabelX15.MouseHover
        Me.Cursor = Cursors.Hand
        LabelX15.Font = New System.Drawing.Font(LabelX15.Font, FontStyle.Underline)
    End Sub

    ' --------------------------------------- Icones ------------------------------------- '
    Private Sub LabelX1_MouseLeave(sender As Object, e As System.EventArgs) Handles LabelX1.MouseLeave
        ' Setting FontStyle.Regular replaces the whole style, so any bold or italic the label had
        ' before is dropped too, not only the underline.
        Me.Cursor = Cursors.Arrow
        LabelX1.Font = New System.Drawing.Font(LabelX1.Font, FontStyle.Regular)
    End Sub

    Private Sub LabelX6_MouseLeave(sender As Object, e As System.EventArgs) Handles LabelX6.MouseLeave
        Me.Cursor = Cursors.Arrow
        LabelX6.Font = New System.Drawing.Font(LabelX6.Font, FontStyle.Regular)
    End Sub

    Private Sub LabelX9_MouseLeave(sender As Object, e As System.EventArgs) Handles LabelX9.MouseLeave
        Me.Cursor = Cursors.Arrow
        LabelX9.Font = New System.Drawing.Font(LabelX9.Font, FontStyle.Regular)
    End Sub

    Private Sub LabelX12_MouseLeave(sender As Object, e As System.EventArgs) Handles LabelX12.MouseLeave
        Me.Cursor = Cursors.Arrow
        LabelX12.Font = New System.Drawing.Font(LabelX12.Font, FontStyle.Regular)
    End Sub

    ''' <summary>
    ''' Same reset as the other LabelX leave handlers, for the last icon label.
    ''' </summary>
    Private Sub LabelX15_MouseLeave(sender As Object, e As System.EventArgs) Handles LabelX15.MouseLeave
        Me.Cursor = Cursors.Arrow
        LabelX15.Font = New System.Drawing.Font(LabelX15.Font, FontStyle.Regular)
    End Sub

End Class
