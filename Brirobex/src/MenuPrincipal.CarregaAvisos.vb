' Builds the main menu's start-up alerts and its hover effects. On load it counts cheques to
' deposit or cash today and tomorrow, bills of exchange due today, tomorrow or four days ahead,
' items at minimum stock and pending online orders, then shows or hides one panel per group. The
' cheque, daily-collection and monthly-collection e-mails run on the three thread fields, while
' the bills e-mail runs on the form's own thread. Each e-mail is gated by a stored "last notified"
' date string compared with today's date string. The mouse handlers only swap images, label
' colours and the cursor to give hover feedback.
Imports System.Security.Principal
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports BrirobexComponents
Imports System.Threading

Partial Public Class MenuPrincipal
    Inherits DevComponents.DotNetBar.Office2007Form

    ''' <summary>
    ''' Holds the background thread that sends the cheque e-mail; it is created and started only
    ''' from Form1_Load, and only when a notification is due.
    ''' </summary>
    Dim threadCheques As Thread
    ''' <summary>
    ''' Holds the background thread for the daily collection e-mail; it is started only when daily
    ''' collection notices are enabled and have not yet been sent today.
    ''' </summary>
    Dim threadCobraDiario As Thread
    ''' <summary>
    ''' Holds the background thread for the monthly collection e-mail; it is started only on the
    ''' last weekday of the month.
    ''' </summary>
    Dim threadCobraMensal As Thread


    ''' <summary>
    ''' Shows the highlighted image and a hand cursor while the pointer is over the picture;
    ''' PictureBox3_MouseLeave restores the normal image.
    ''' </summary>
    Private Sub PictureBox3_MouseEnter(sender As Object, e As System.EventArgs) Handles PictureBox3.MouseEnter
        PictureBox3.Image = My.Resources.industria_gl
        Me.Cursor = Cursors.Hand
    End Sub

    ''' <summary>
    ''' Switches to the highlighted products image on hover; no leave handler for this picture box
    ''' appears in this file.
    ''' </summary>
    Private Sub PictureBox15_MouseEnter(sender As Object, e As System.EventArgs) Handles PictureBox15.MouseEnter
        PictureBox15.Image = My.Resources.products_gl
        Me.Cursor = Cursors.Hand
    End Sub
    Private Sub PictureBox16_MouseEnter(sender As Object, e As System.EventArgs) Handles PictureBox16.MouseEnter
        Me.Cursor = Cursors.Hand
    End Sub
    ''' <summary>
    ''' Gives the label link-like feedback, blue text with a hand cursor, and Label30_MouseLeave
    ''' reverses both.
    ''' </summary>
    Private Sub Label30_MouseEnter(sender As Object, e As System.EventArgs) Handles Label30.MouseEnter
        Label30.ForeColor = Color.Blue
        Me.Cursor = Cursors.Hand
    End Sub
    Private Sub Label30_MouseLeave(sender As Object, e As System.EventArgs) Handles Label30.MouseLeave
        Label30.ForeColor = Color.Black
        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Puts back the normal image and the default cursor once the pointer leaves.
    ''' </summary>
    Private Sub PictureBox1_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox1.MouseLeave
        PictureBox1.Image = My.Resources.cashbox
        Me.Cursor = Cursors.Default
    End Sub
    Private Sub PictureBox2_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox2.MouseLeave
        PictureBox2.Image = My.Resources.shopping1
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub PictureBox3_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox3.MouseLeave
        PictureBox3.Image = My.Resources.industria
        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Writes a log line for the form closing, built from the user label, short date, long time,
    ''' the form title and "FECHAR". It also re-enables ButtonItem41 on Principal.
    ''' </summary>
    Private Sub MenuPrincipal_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text + " : " + Now.ToShortDateString + " - " + Now.ToLongTimeString + " @ " + Me.Text + " - FECHAR")

        Principal.ButtonItem41.Enabled = True

        Principal.Refresh()
    End Sub

    ''' <summary>
    ''' Runs every alert check in a fixed order and sets the visibility of each alert panel from the
    ''' counts. Counts for tomorrow and for four days ahead are passed as "dd-MM-yyyy" strings built
    ''' by hand, while today is passed as the implicit string form of Date.Today, which follows the
    ''' current culture.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.WindowState = FormWindowState.Maximized

        Principal.Refresh()
        ' This string is used to query today's items and to compare with the stored notification
        ' dates, so those stored values must be written in the same form, which is why the
        ' Actualiza_* calls receive it too.
        Dim dataAct As String = Date.Today.Date

        'Verifica Cheques a Depositar
        Dim Num_ChequesDeposito As Integer = 0
        ' A failed query is swallowed, so the count stays 0 and the deposit panel is treated as
        ' having nothing to show.
        Try
            Num_ChequesDeposito = Verifica_Cheques_Depositar_DiaActual(dataAct)
        Catch ex As Exception
        End Try

        ' CDate parses the culture-formatted string back into a date so one day can be added
        ' before it is reformatted.
        Dim data As Date = CDate(dataAct).AddDays(1)

        Dim data_dia As String = data.Day.ToString
        ' Pads the day and month to two digits, so a day of 5 becomes "05" and the result always
        ' has the shape dd-MM-yyyy.
        If data_dia.Length = 1 Then data_dia = "0" & data_dia
        Dim data_mes As String = data.Month.ToString
        If data_mes.Length = 1 Then data_mes = "0" & data_mes
        Dim data_ano As String = data.Year.ToString
        Dim data_amanha As String = data_dia & "-" & data_mes & "-" & data_ano

        'Verifica cheques a depositar amanha
        Dim Num_ChequesDeposito_Amanha As Integer = 0
        Try
            Num_ChequesDeposito_Amanha = Verifica_Cheques_Depositar_Amanha(data_amanha)
        Catch ex As Exception
        End Try

        ' The e-mail is sent at most once per day: it is skipped when the stored notification date
        ' already equals today's string.
        If Num_ChequesDeposito > 0 Or Num_ChequesDeposito_Amanha > 0 Then
            Dim data_notifica As String = Verifica_Data_Notifica_Cheques()
            If data_notifica <> dataAct Then
                ' The current culture and UI culture are copied onto the new thread, so dates and
                ' numbers formatted while it runs match the form's thread.
                threadCheques = New Thread(AddressOf Me.Envia_Email_Cheques)
                threadCheques.CurrentUICulture = System.Threading.Thread.CurrentThread.CurrentUICulture
                threadCheques.CurrentCulture = System.Threading.Thread.CurrentThread.CurrentCulture
                ' Start returns at once, so the notification date is recorded right after the
                ' thread starts and does not wait for the e-mail to finish.
                threadCheques.Start()

                'actualiza data da ultima notificacao por email
                Actualiza_Data_Notifica_Cheques(dataAct)
            End If
        End If

        ' With non-negative counts these four branches cover every combination, and in each of
        ' them the details link and the group panel are visible exactly when at least one count is
        ' above zero.
        If Num_ChequesDeposito = 0 And Num_ChequesDeposito_Amanha = 0 Then
            LabelX2.Text = " "
            LabelX2.Text = " "
            LabelX1.Visible = False
            GroupPanel1.Visible = False
        ElseIf Num_ChequesDeposito > 0 And Num_ChequesDeposito_Amanha = 0 Then
            LabelX2.Text = "Tem " & Num_ChequesDeposito & " cheque(s) a depositar hoje..."
            LabelX3.Text = " "
            LabelX1.Text = "detalhes"
            LabelX1.Visible = True
            GroupPanel1.Visible = True
        ElseIf Num_ChequesDeposito = 0 And Num_ChequesDeposito_Amanha > 0 Then
            LabelX2.Text = " "
            LabelX3.Text = "Tem " & Num_ChequesDeposito_Amanha & " cheque(s) a depositar amanhã..."
            LabelX1.Text = "detalhes"
            LabelX1.Visible = True
            GroupPanel1.Visible = True
        ElseIf Num_ChequesDeposito > 0 And Num_ChequesDeposito_Amanha > 0 Then
            LabelX2.Text = "Tem " & Num_ChequesDeposito & " cheque(s) a depositar hoje..."
            LabelX3.Text = "Tem " & Num_ChequesDeposito_Amanha & " cheque(s) a depositar amanhã..."
            LabelX1.Text = "detalhes"
            LabelX1.Visible = True
            GroupPanel1.Visible = True
        End If

        'verificar cheques a descontar(limite de 10 dias para descotar, ie DataEmissao+10>=DataAtual)
        'Verifica Cheques a Descontar
        Num_ChequesDeposito = Verifica_Cheques_Descontar_DiaActual(dataAct)
        ' These two calls have no Try around them, so a failure here ends Form1_Load before the
        ' bills, stock, orders, collections and chart steps run.
        Num_ChequesDeposito_Amanha = Verifica_Cheques_Descontar_Amanha(dataAct)

        ' Uses the same four-way layout as the deposit panel, with LabelX5 for today, LabelX4 for
        ' tomorrow and LabelX6 as the details link.
        If Num_ChequesDeposito = 0 And Num_ChequesDeposito_Amanha = 0 Then
            LabelX5.Text = " "
            LabelX4.Text = " "
            LabelX6.Visible = False
            GroupPanel2.Visible = False
        ElseIf Num_ChequesDeposito > 0 And Num_ChequesDeposito_Amanha = 0 Then
            LabelX5.Text = "Tem " & Num_ChequesDeposito & " cheque(s) a descontar hoje..."
            LabelX4.Text = " "
            LabelX6.Text = "detalhes"
            LabelX6.Visible = True
            GroupPanel2.Visible = True
        ElseIf Num_ChequesDeposito = 0 And Num_ChequesDeposito_Amanha > 0 Then
            LabelX5.Text = " "
            LabelX4.Text = "Tem " & Num_ChequesDeposito_Amanha & " cheque(s) a descontar amanhã..."
            LabelX6.Text = "detalhes"
            LabelX6.Visible = True
            GroupPanel2.Visible = True
        ElseIf Num_ChequesDeposito > 0 And Num_ChequesDeposito_Amanha > 0 Then
            LabelX5.Text = "Tem " & Num_ChequesDeposito & " cheque(s) a descontar hoje..."
            LabelX4.Text = "Tem " & Num_ChequesDeposito_Amanha & " cheque(s) a descontar amanhã..."
            LabelX6.Text = "detalhes"
            LabelX6.Visible = True
            GroupPanel2.Visible = True
        End If


        Dim Num_LetrasVencimento As Integer = Verifica_Letras_Vencimento_DiaActual(dataAct)

        Dim data_ As Date = CDate(dataAct).AddDays(1)

        Dim data_dia_ As String = data_.Day.ToString
        If data_dia_.Length = 1 Then data_dia_ = "0" & data_dia_
        Dim data_mes_ As String = data_.Month.ToString
        If data_mes_.Length = 1 Then data_mes_ = "0" & data_mes_
        Dim data_ano_ As String = data_.Year.ToString
        Dim data_amanha_ As String = data_dia_ & "-" & data_mes_ & "-" & data_ano_

        Dim Num_LetrasVencimento_Amanha As Integer = Verifica_Letras_Vencimento_Amanha(data_amanha_)

        ' This third window is four days after today, for example a day of 28 in a 30-day month
        ' rolls over to day 2 of the next month before the padding below.
        Dim data__ As Date = CDate(dataAct).AddDays(4)

        Dim data_dia__ As String = data__.Day.ToString
        If data_dia__.Length = 1 Then data_dia__ = "0" & data_dia__
        Dim data_mes__ As String = data__.Month.ToString
        If data_mes__.Length = 1 Then data_mes__ = "0" & data_mes__
        Dim data_ano__ As String = data__.Year.ToString
        Dim data_daqui3dias As String = data_dia__ & "-" & data_mes__ & "-" & data_ano__

        Dim Num_LetrasVencimento_3dias As Integer = Verifica_Letras_Vencimento_3Dias(data_daqui3dias)


        If Num_LetrasVencimento > 0 Or
            Num_LetrasVencimento_Amanha > 0 Or
            Num_LetrasVencimento_3dias > 0 Then
            ' Unlike the cheque e-mail, Envia_Email_Letras runs on the form's thread, so the form
            ' finishes loading only after that call returns.
            Dim data_notifica As String = Verifica_Data_Notifica_Letras()
            If data_notifica <> dataAct Then
                'envia email a notificar
                Envia_Email_Letras()

                'actualiza data da ultima notificacao por email
                Actualiza_Data_Notifica_Letras(dataAct)
            End If
        End If

        ' The eight branches list every zero or non-zero mix of the three counts. Each non-zero
        ' count fills its own label (LabelX8 for today, LabelX7 for tomorrow, LabelX13 for the
        ' third window), and the others are set to a blank space.
        If Num_LetrasVencimento = 0 And Num_LetrasVencimento_Amanha = 0 And Num_LetrasVencimento_3dias = 0 Then
            LabelX8.Text = " "
            LabelX7.Text = " "
            LabelX13.Text = " "
            LabelX9.Visible = False
            GroupPanel3.Visible = False
        ElseIf Num_LetrasVencimento > 0 And Num_LetrasVencimento_Amanha = 0 And Num_LetrasVencimento_3dias = 0 Then
            LabelX8.Text = "Tem " & Num_LetrasVencimento & " letra(s) a vencer hoje..."
            LabelX7.Text = " "
            LabelX13.Text = " "
            LabelX9.Text = "detalhes"
            LabelX9.Visible = True
            GroupPanel3.Visible = True
        ElseIf Num_LetrasVencimento = 0 And Num_LetrasVencimento_Amanha > 0 And Num_LetrasVencimento_3dias = 0 Then
            LabelX8.Text = " "
            LabelX7.Text = "Tem " & Num_LetrasVencimento_Amanha & " letra(s) a vencer amanhã..."
            LabelX13.Text = " "
            LabelX9.Text = "detalhes"
            LabelX9.Visible = True
            GroupPanel3.Visible = True
        ElseIf Num_LetrasVencimento = 0 And Num_LetrasVencimento_Amanha = 0 And Num_LetrasVencimento_3dias > 0 Then
            LabelX8.Text = " "
            LabelX7.Text = " "
            LabelX13.Text = "Tem " & Num_LetrasVencimento_3dias & " letra(s) a vencer dentro de 3 dias..."
            LabelX9.Text = "detalhes"
            LabelX9.Visible = True
            GroupPanel3.Visible = True
        ElseIf Num_LetrasVencimento > 0 And Num_LetrasVencimento_Amanha > 0 And Num_LetrasVencimento_3dias = 0 Then
            LabelX8.Text = "Tem " & Num_LetrasVencimento & " letra(s) a vencer hoje..."
            LabelX7.Text = "Tem " & Num_LetrasVencimento_Amanha & " letra(s) a vencer amanhã..."
            LabelX13.Text = " "
            LabelX9.Text = "detalhes"
            LabelX9.Visible = True
            GroupPanel3.Visible = True
        ElseIf Num_LetrasVencimento > 0 And Num_LetrasVencimento_Amanha = 0 And Num_LetrasVencimento_3dias > 0 Then
            LabelX8.Text = "Tem " & Num_LetrasVencimento & " letra(s) a vencer hoje..."
            LabelX7.Text = " "
            LabelX13.Text = "Tem " & Num_LetrasVencimento_3dias & " letra(s) a vencer dentro de 3 dias..."
            LabelX9.Text = "detalhes"
            LabelX9.Visible = True
            GroupPanel3.Visible = True
        ElseIf Num_LetrasVencimento = 0 And Num_LetrasVencimento_Amanha > 0 And Num_LetrasVencimento_3dias > 0 Then
            LabelX8.Text = " "
            LabelX7.Text = "Tem " & Num_LetrasVencimento_Amanha & " letra(s) a vencer amanhã..."
            LabelX13.Text = "Tem " & Num_LetrasVencimento_3dias & " letra(s) a vencer dentro de 3 dias..."
            LabelX9.Text = "detalhes"
            LabelX9.Visible = True
            GroupPanel3.Visible = True
        ElseIf Num_LetrasVencimento > 0 And Num_LetrasVencimento_Amanha > 0 And Num_LetrasVencimento_3dias > 0 Then
            LabelX8.Text = "Tem " & Num_LetrasVencimento & " letra(s) a vencer hoje..."
            LabelX7.Text = "Tem " & Num_LetrasVencimento_Amanha & " letra(s) a vencer amanhã..."
            LabelX13.Text = "Tem " & Num_LetrasVencimento_3dias & " letra(s) a vencer dentro de 3 dias..."
            LabelX9.Text = "detalhes"
            LabelX9.Visible = True
            GroupPanel3.Visible = True
        End If

        'verificar artigos com stock minimo
        Dim numArtigosStockMin As Integer = Verifica_Artigos_Stock_Minimo()

        ' With no item at minimum stock only the panel is hidden, and its labels keep whatever
        ' text they had.
        If numArtigosStockMin > 0 Then

            LabelX14.Text = "Tem " & numArtigosStockMin & " artigos que atingiram o stock minimo..."
            LabelX15.Text = "detalhes"
            LabelX15.Visible = True
            GroupPanel5.Visible = True
        Else

            GroupPanel5.Visible = False
        End If

        'verfica ecomendas online
        If Verifica_Encomendas_Online() > 0 Then
            ' Verifica_Encomendas_Online may already have shown a toast before this panel is set.
            PanelEx1.Visible = True
        Else
            PanelEx1.Visible = False
        End If


        'Envia Email a notificar cobrancas
        If Verifica_Notifica_Cobranca_Diaria() = True Then

            ' Only the last-sent date is checked here; whether daily notices are enabled comes
            ' from Verifica_Notifica_Cobranca_Diaria above.
            If Verifica_Data_Cobra_Diario() <> dataAct Then
                threadCobraDiario = New Thread(AddressOf Me.Envia_Email_Cobr_Diario)

                threadCobraDiario.CurrentUICulture = System.Threading.Thread.CurrentThread.CurrentUICulture
                threadCobraDiario.CurrentCulture = System.Threading.Thread.CurrentThread.CurrentCulture

                threadCobraDiario.Start()

            End If
        End If

        If Verifica_Notifica_Cobranca_Mensal() = True Then
            If Verifica_Data_Cobra_Mensal() <> dataAct Then
                ' The returned "dd-MM-yyyy" string matches dataAct only when the current culture
                ' writes today's date in that same shape.
                If Verifica_Ultimo_Dia_Util_Mes() = dataAct Then
                    threadCobraMensal = New Thread(AddressOf Me.Envia_Email_Cobr_Mensal)

                    threadCobraMensal.CurrentUICulture = System.Threading.Thread.CurrentThread.CurrentUICulture
                    threadCobraMensal.CurrentCulture = System.Threading.Thread.CurrentThread.CurrentCulture
                    threadCobraMensal.Start()
                End If
            End If

        End If

        'carrega o gráfico
        Carrega_Grafico()
    End Sub

    ''' <summary>
    ''' Finds the last weekday of the current month by taking the month's nominal length, adding one
    ''' day for February in years divisible by 4, then stepping back over weekend days. The result
    ''' is returned as a padded "dd-MM-yyyy" string.
    ''' </summary>
    Private Function Verifica_Ultimo_Dia_Util_Mes()
        '-----------------------------------------
        'VERIFICA O ULTIMO DIA UTIL DO MES
        '-----------------------------------------------------------------------------------
        Dim Mes As String, Ano As String, UltimoDia As String, DiaDaSemana As Object
        Mes = Date.Today().Date.Month

        Ano = Date.Today().Date.Year

        ' Reads two characters at position (Mes - 1) * 2 + 1 of the string, so month 2 reads
        ' positions 3 and 4, giving "28".
        UltimoDia = Mid("312831303130313130313031", (Mes - 1) * 2 + 1, 2)

        '*****FEVEREIRO, ANO BISEXTO**********
        If Mes = 2 And Ano Mod 4 = 0 Then
            UltimoDia = UltimoDia + 1
        End If
        ' **************************************
        DiaDaSemana = Weekday(UltimoDia & "-" & Mes & "-" & Ano)
        ' *******************
        While (DiaDaSemana = 1 Or DiaDaSemana = 7)
            ' *******************
            UltimoDia = UltimoDia - 1
            ' Weekday uses Sunday as day 1 and Saturday as day 7, so a month ending on a Sunday
            ' steps back twice to the Friday. The string passed to Weekday is parsed with the
            ' current culture.
            DiaDaSemana = Weekday(UltimoDia & "-" & Mes & "-" & Ano)
        End While

        'ajustar formato dos campos dia_actual / mes!!!

        If Len(UltimoDia) = 1 Then
            ' Prefixing 0 forces string concatenation, so day 9 becomes "09" and month 3 becomes
            ' "03", matching the two-digit fields built in Form1_Load.
            UltimoDia = 0 & UltimoDia
        End If

        If Len(Mes) = 1 Then
            Mes = 0 & Mes
        End If

        'VERIFICAR SE DATA DE ULTIMO DIA UTIL DO MES COINCIDE COM DATE_TODAY
        Dim ultimo_dia As String = UltimoDia.ToString & "-" & Mes.ToString & "-" & Ano.ToString

        Return ultimo_dia
        '-----------------------------------------------------------------------------------

    End Function

    ''' <summary>
    ''' Counts pending online orders in two steps. First it checks INFORMATION_SCHEMA for a
    ''' PEDIDOS_ONLINE table, returning 0 at once if the table is missing, and then it counts that
    ''' table's rows. A query error shows a warning box and leaves the count at 0.
    ''' </summary>
    Private Function Verifica_Encomendas_Online()
        Dim Connection As SqlClient.SqlConnection = Nothing
        Dim numRows As Integer = 0
        Dim connString As String = My.Settings.BrirobexConnectionString

        'verificar se tabela existe na DB
        Try
            Connection = New SqlClient.SqlConnection(connString)
            Dim Command As New SqlClient.SqlCommand
            Command.CommandType = CommandType.Text

            ' The name match returns the number of tables with that name, so any value above zero
            ' means the table exists and the second query can run.
            Command.CommandText = "SELECT COUNT(*) AS cnt FROM INFORMATION_SCHEMA.TABLES WHERE TABLE_NAME = 'PEDIDOS_ONLINE'"

            Command.Connection = Connection

            Connection.Open()
            numRows = Command.ExecuteScalar()

        Catch ex As Exception
            BrirobexComponents.MessageBox.Show("Erro ao verificar existencia de encomendas online!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Finally
            Connection.Close()
        End Try

        'Se tabela nao existe...retorna numRows = 0
        If numRows = 0 Then
            Return 0
        End If

        'SE TABELA EXISTE
        'contar numero de encomendas existentes
        numRows = 0
        Try
            Connection = New SqlClient.SqlConnection(connString)
            Dim Command As New SqlClient.SqlCommand
            Command.CommandType = CommandType.Text

            Command.CommandText = "SELECT COUNT(*) FROM PEDIDOS_ONLINE"

            Command.Connection = Connection

            Connection.Open()
            ' If this query fails, numRows stays 0, so no order is reported and no toast is shown.
            numRows = Command.ExecuteScalar()

        Catch ex As Exception
            BrirobexComponents.MessageBox.Show("Erro ao verificar existencia de encomendas online!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Finally
            Connection.Close()

            ' This runs in Finally after the connection is closed, and it shows a toast for any
            ' positive count, with the toast's size set here before Show.
            If numRows > 0 Then

                Dim toastForm As New ToastForm(5000, "Tem novas encomendas online!")
                toastForm.Height = 127
                toastForm.Width = 405
                toastForm.Show()

            End If
        End Try

        ' The caller only tests whether this value is above zero to decide whether PanelEx1 is
        ' visible.
        Return numRows
    End Function


End Class
